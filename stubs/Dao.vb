' Stands in for the Jet/ACE DAO engine (the COM interop namespace DAO): DBEngine, Database, Recordset,
' Fields/Field, QueryDef/Parameters, TableDefs/TableDef and UpdateTypeEnum, with the members the program
' calls. An .mdb path names an SQLite file; the work is done by SQLite through Mono.Data.Sqlite, and the
' Jet SQL the program sends is translated by JetSql (below) where SQLite differs.
' Recordsets are read in full when they are opened, and every statement runs on a connection that is
' closed again at once, so several handles may be open on one file and none holds it when it is copied over.
' As in Jet's dynaset, a row of a one-table recordset is read again when it is used after the file has
' changed (a statement, another recordset's Update) since it was read.

Namespace Global.DAO

    ''' <summary>
    ''' Each DAO object here defers to the shared JetSql helper, which opens a connection for each
    ''' call, translates the SQL and converts values between SQLite storage and DAO types. DBEngine
    ''' keeps only the set of paths it has opened, and each Recordset keeps its rows in memory, each
    ''' paired with its SQLite row id and the write count JetSql held for the file when the row was
    ''' read. Edit, Update and value reads use that pair to decide whether to read a row again.
    ''' TableDefs and a TableDef's Fields are built again from the file on every access, unlike
    ''' DAO's cached collections.
    ''' </summary>
    Public Enum UpdateTypeEnum
        dbUpdateRegular = 1
        dbUpdateCurrentRecord = 2
        dbUpdateBatch = 4
    End Enum

    Public Class DBEngine
        Private ReadOnly Opened As New HashSet(Of String)

        ''' <summary>
        ''' Only the file name is taken, so every database opens read-write and shared; DAO's
        ''' exclusive, read-only and connect arguments are not available here.
        ''' </summary>
        Public Function OpenDatabase(ByVal Name As String) As Database
            Dim p As String = JetSql.FixPath(Name)
            If Not IO.File.Exists(p) Then Throw New DaoException(3024, "Could not find file '" & Name & "'.")
            Opened.Add(p)
            Return New Database(p)
        End Function

        ' A transaction keeps a copy of each file this engine has opened; Rollback puts the copies back.
        Public Sub BeginTrans()
            ' A second BeginTrans overwrites the copy, so there is one level only and Rollback
            ' returns to the latest BeginTrans, whereas DAO nests transactions and rolls back only
            ' the innermost one. A file opened after BeginTrans has no copy and is not rolled
            ' back.
            For Each p As String In Opened
                IO.File.Copy(p, p & ".trans", True)
            Next
        End Sub

        Public Sub CommitTrans()
            ' CommitTrans without a transaction passes silently here, because File.Delete ignores
            ' a missing file, whereas DAO raises error 3034. After two BeginTrans calls, the first
            ' CommitTrans deletes the only copy, so a later Rollback undoes nothing.
            For Each p As String In Opened
                IO.File.Delete(p & ".trans")
            Next
        End Sub

        Public Sub Rollback()
            For Each p As String In Opened
                ' With no copy pending, Rollback passes silently, unlike DAO's error 3034. The
                ' restored copy is not counted as a write, so an open Recordset does not read its
                ' rows again afterwards.
                If IO.File.Exists(p & ".trans") Then IO.File.Copy(p & ".trans", p, True) : IO.File.Delete(p & ".trans")
            Next
        End Sub
    End Class

    Public Class Database
        Friend ReadOnly Path As String

        Friend Sub New(ByVal p As String)
            Path = p
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return Path
            End Get
        End Property

        ''' <summary>
        ''' Only the source is taken. A table name gives an updatable recordset over all of the
        ''' table's rows, not a table-type recordset, so DAO's Seek and Index are not available.
        ''' </summary>
        Public Function OpenRecordset(ByVal Name As String) As Recordset
            Return New Recordset(Me, Name, Nothing)
        End Function

        Public Sub Execute(ByVal Query As String)
            ' Execute takes no options here, and the number of rows changed, which DAO reports as
            ' RecordsAffected, is not kept.
            JetSql.Run(Path, Query, Nothing)
        End Sub

        Public Function CreateQueryDef(ByVal Name As String, ByVal SQLText As String) As QueryDef
            ' The name is ignored, so the query is never stored in the file, whereas DAO saves a
            ' QueryDef created with a non-empty name in QueryDefs.
            Return New QueryDef(Me, SQLText)
        End Function

        Public ReadOnly Property TableDefs As TableDefs
            Get
                Return New TableDefs(Me)
            End Get
        End Property

        ''' <summary>
        ''' This does nothing, so the Database still works after Close, whereas DAO raises error
        ''' 3420 when a closed object is used.
        ''' </summary>
        Public Sub Close()
        End Sub
    End Class

    Public Class QueryDef
        Private ReadOnly db As Database
        Public SQL As String
        Public ReadOnly Parameters As Parameters

        Friend Sub New(ByVal d As Database, ByVal text As String)
            db = d
            SQL = text
            Parameters = New Parameters(JetSql.DeclaredParameters(text))
        End Sub

        Public Function OpenRecordset(Optional ByVal Type As Object = Nothing, Optional ByVal Options As Object = Nothing) As Recordset
            ' Type and Options are ignored. The recordset is read in full, and it is updatable
            ' only if it reads one table, whatever type DAO would have given.
            Return New Recordset(db, SQL, Parameters)
        End Function

        Public Sub Execute(Optional ByVal Options As Object = Nothing)
            ' Options such as dbFailOnError are ignored and any SQLite error is thrown, whereas
            ' DAO without dbFailOnError passes over rows that fail.
            JetSql.Run(db.Path, SQL, Parameters)
        End Sub

        Public Sub Close()
        End Sub
    End Class

    Public Class Parameter
        Public ReadOnly Property Name As String
        Public Property Value As Object

        Friend Sub New(ByVal n As String)
            Name = n
        End Sub
    End Class

    Public Class Parameters
        Implements IEnumerable
        Friend ReadOnly List As New List(Of Parameter)

        Friend Sub New(ByVal names As List(Of String))
            For Each n As String In names
                List.Add(New Parameter(n))
            Next
        End Sub

        ' A name the PARAMETERS header does not declare (DAO infers bracketed names) is added on first use.
        Default Public ReadOnly Property Item(ByVal Index As Object) As Parameter
            Get
                If TypeOf Index Is String Then
                    For Each p As Parameter In List
                        If String.Equals(p.Name, CStr(Index), StringComparison.OrdinalIgnoreCase) Then Return p
                    Next
                    ' A name that does not appear in the SQL at all is added too, and it binds as
                    ' Null unless a value is given; DAO raises error 3265 for a name not in the
                    ' collection.
                    Dim np As New Parameter(CStr(Index))
                    List.Add(np)
                    Return np
                End If
                ' An index out of range raises ArgumentOutOfRangeException here, not DAO's error
                ' 3265.
                Return List(CInt(Index))
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.GetEnumerator()
        End Function
    End Class

    Public Class TableDefs
        Implements IEnumerable
        Private ReadOnly db As Database

        Friend Sub New(ByVal d As Database)
            db = d
        End Sub

        Default Public ReadOnly Property Item(ByVal Index As Object) As TableDef
            Get
                ' The names are read from the file on each access, so a table created by SQL is
                ' found without the TableDefs.Refresh DAO needs. Tables named sqlite_... are left
                ' out, and DAO's MSys system tables do not exist here.
                Dim names As List(Of String) = JetSql.TableNames(db.Path)
                If TypeOf Index Is String Then
                    For Each n As String In names
                        If String.Equals(n, Trim(CStr(Index)), StringComparison.OrdinalIgnoreCase) Then Return New TableDef(db, n)
                    Next
                    Throw New DaoException(3265, "Item not found in this collection.")
                End If
                ' An index out of range raises ArgumentOutOfRangeException here, not DAO's error
                ' 3265.
                Return New TableDef(db, names(CInt(Index)))
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return JetSql.TableNames(db.Path).Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Dim l As New List(Of TableDef)
            For Each n As String In JetSql.TableNames(db.Path)
                l.Add(New TableDef(db, n))
            Next
            Return l.GetEnumerator()
        End Function
    End Class

    Public Class TableDef
        Private ReadOnly db As Database
        Public ReadOnly Property Name As String

        Friend Sub New(ByVal d As Database, ByVal n As String)
            db = d
            Name = n
        End Sub

        Public ReadOnly Property Fields As Fields
            Get
                ' Fields is built again on each access and every Field is a new object, so a
                ' property set on one, such as AllowZeroLength or DefaultValue, is lost on the
                ' next access, unlike DAO.
                Dim f As New Fields(Me)
                For Each c As JetColumn In JetSql.TableColumns(db.Path, Name)
                    f.List.Add(New Field(c))
                Next
                Return f
            End Get
        End Property

        Public Function CreateField(Optional ByVal Name As Object = Nothing, Optional ByVal Type As Object = Nothing, Optional ByVal Size As Object = Nothing) As Field
            Dim c As New JetColumn
            c.Name = CStr(Name)
            c.DaoType = If(Type Is Nothing, 10, CInt(Type))
            c.Size = If(Size Is Nothing, If(c.DaoType = 10, 255, 0), CInt(Size))
            Return New Field(c)
        End Function

        ' Fields.Append on a table's Fields adds the column to the table.
        Friend Sub AppendField(ByVal f As Field)
            JetSql.AddColumn(db.Path, Name, f)
        End Sub
    End Class

    Public Class Fields
        Implements IEnumerable
        Friend ReadOnly List As New List(Of Field)
        Private ReadOnly owner As TableDef

        Friend Sub New(ByVal t As TableDef)
            owner = t
        End Sub

        Default Public ReadOnly Property Item(ByVal Index As Object) As Field
            Get
                If TypeOf Index Is String Then
                    For Each f As Field In List
                        If String.Equals(f.Name, CStr(Index), StringComparison.OrdinalIgnoreCase) Then Return f
                    Next
                    Throw New DaoException(3265, "Item not found in this collection.")
                End If
                Dim i As Integer = CInt(Index)
                If i < 0 OrElse i >= List.Count Then Throw New DaoException(3265, "Item not found in this collection.")
                Return List(i)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Public Sub Append(ByVal [Object] As Object)
            ' On a recordset's Fields, which has no owner, Append does nothing and raises no
            ' error, whereas DAO does not allow appending to a recordset's fields.
            If owner IsNot Nothing Then owner.AppendField(CType([Object], Field))
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.GetEnumerator()
        End Function
    End Class

    ' A column of a table or of a recordset. Used as a value (rs!x, a Field given to .Value) it stands for
    ' its Value, as DAO's default member does.
    Public Class Field
        Implements IConvertible
        Friend ReadOnly Col As JetColumn
        Friend ReadOnly Rs As Recordset
        Friend ReadOnly Ordinal As Integer
        ''' <summary>
        ''' AllowZeroLength is stored but never applied, so a zero-length string is accepted in any
        ''' text column, whereas DAO raises error 3315 where AllowZeroLength is False.
        ''' </summary>
        Public AllowZeroLength As Boolean
        Public DefaultValue As Object

        Friend Sub New(ByVal c As JetColumn, Optional ByVal r As Recordset = Nothing, Optional ByVal i As Integer = 0)
            Col = c
            Rs = r
            Ordinal = i
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return Col.Name
            End Get
        End Property

        Public ReadOnly Property Type As Integer
            Get
                Return Col.DaoType
            End Get
        End Property

        Public ReadOnly Property Size As Integer
            Get
                Return Col.Size
            End Get
        End Property

        Public Property Value As Object
            Get
                ' A field that belongs to no recordset returns its DefaultValue here, whereas DAO
                ' raises an error when Value is read on a TableDef's field.
                If Rs Is Nothing Then Return DefaultValue
                Return Rs.GetValue(Ordinal)
            End Get
            Set(ByVal v As Object)
                If TypeOf v Is Field Then v = CType(v, Field).Value
                If Rs Is Nothing Then
                    DefaultValue = v
                Else
                    Rs.SetValue(Ordinal, v)
                End If
            End Set
        End Property


        ' The operators the program applies to rs!x, which the late binder looks up on the Field.
        Private Shared Function V(ByVal o As Object) As Object
            If TypeOf o Is Field Then Return CType(o, Field).Value
            Return o
        End Function
        Public Shared Operator =(ByVal a As Field, ByVal b As Object) As Object
            Dim x As Object = V(a), y As Object = V(b)
            Return CompilerServices.Operators.CompareObjectEqual(x, y, False)
        End Operator
        Public Shared Operator =(ByVal a As Object, ByVal b As Field) As Object
            Dim x As Object = V(a), y As Object = V(b)
            Return CompilerServices.Operators.CompareObjectEqual(x, y, False)
        End Operator
        Public Shared Operator <>(ByVal a As Field, ByVal b As Object) As Object
            Dim x As Object = V(a), y As Object = V(b)
            Return CompilerServices.Operators.CompareObjectNotEqual(x, y, False)
        End Operator
        Public Shared Operator <>(ByVal a As Object, ByVal b As Field) As Object
            Dim x As Object = V(a), y As Object = V(b)
            Return CompilerServices.Operators.CompareObjectNotEqual(x, y, False)
        End Operator
        Public Shared Operator <(ByVal a As Field, ByVal b As Object) As Object
            Dim x As Object = V(a), y As Object = V(b)
            Return CompilerServices.Operators.CompareObjectLess(x, y, False)
        End Operator
        Public Shared Operator <(ByVal a As Object, ByVal b As Field) As Object
            Dim x As Object = V(a), y As Object = V(b)
            Return CompilerServices.Operators.CompareObjectLess(x, y, False)
        End Operator
        Public Shared Operator >(ByVal a As Field, ByVal b As Object) As Object
            Dim x As Object = V(a), y As Object = V(b)
            Return CompilerServices.Operators.CompareObjectGreater(x, y, False)
        End Operator
        Public Shared Operator >(ByVal a As Object, ByVal b As Field) As Object
            Dim x As Object = V(a), y As Object = V(b)
            Return CompilerServices.Operators.CompareObjectGreater(x, y, False)
        End Operator
        Public Shared Operator <=(ByVal a As Field, ByVal b As Object) As Object
            Dim x As Object = V(a), y As Object = V(b)
            Return CompilerServices.Operators.CompareObjectLessEqual(x, y, False)
        End Operator
        Public Shared Operator <=(ByVal a As Object, ByVal b As Field) As Object
            Dim x As Object = V(a), y As Object = V(b)
            Return CompilerServices.Operators.CompareObjectLessEqual(x, y, False)
        End Operator
        Public Shared Operator >=(ByVal a As Field, ByVal b As Object) As Object
            Dim x As Object = V(a), y As Object = V(b)
            Return CompilerServices.Operators.CompareObjectGreaterEqual(x, y, False)
        End Operator
        Public Shared Operator >=(ByVal a As Object, ByVal b As Field) As Object
            Dim x As Object = V(a), y As Object = V(b)
            Return CompilerServices.Operators.CompareObjectGreaterEqual(x, y, False)
        End Operator
        Public Shared Operator &(ByVal a As Field, ByVal b As Object) As Object
            Dim x As Object = V(a), y As Object = V(b)
            Return CompilerServices.Operators.ConcatenateObject(x, y)
        End Operator
        Public Shared Operator &(ByVal a As Object, ByVal b As Field) As Object
            Dim x As Object = V(a), y As Object = V(b)
            Return CompilerServices.Operators.ConcatenateObject(x, y)
        End Operator
        Public Shared Operator +(ByVal a As Field, ByVal b As Object) As Object
            Dim x As Object = V(a), y As Object = V(b)
            Return CompilerServices.Operators.AddObject(x, y)
        End Operator
        Public Shared Operator +(ByVal a As Object, ByVal b As Field) As Object
            Dim x As Object = V(a), y As Object = V(b)
            Return CompilerServices.Operators.AddObject(x, y)
        End Operator
        Public Shared Operator -(ByVal a As Field, ByVal b As Object) As Object
            Dim x As Object = V(a), y As Object = V(b)
            Return CompilerServices.Operators.SubtractObject(x, y)
        End Operator
        Public Shared Operator -(ByVal a As Object, ByVal b As Field) As Object
            Dim x As Object = V(a), y As Object = V(b)
            Return CompilerServices.Operators.SubtractObject(x, y)
        End Operator
        Public Shared Operator *(ByVal a As Field, ByVal b As Object) As Object
            Dim x As Object = V(a), y As Object = V(b)
            Return CompilerServices.Operators.MultiplyObject(x, y)
        End Operator
        Public Shared Operator *(ByVal a As Object, ByVal b As Field) As Object
            Dim x As Object = V(a), y As Object = V(b)
            Return CompilerServices.Operators.MultiplyObject(x, y)
        End Operator
        Public Shared Operator /(ByVal a As Field, ByVal b As Object) As Object
            Dim x As Object = V(a), y As Object = V(b)
            Return CompilerServices.Operators.DivideObject(x, y)
        End Operator
        Public Shared Operator /(ByVal a As Object, ByVal b As Field) As Object
            Dim x As Object = V(a), y As Object = V(b)
            Return CompilerServices.Operators.DivideObject(x, y)
        End Operator

        Public Overrides Function ToString() As String
            Dim v As Object = Value
            If v Is Nothing OrElse IsDBNull(v) Then Return ""
            Return CStr(v)
        End Function

        Private Function Conv() As IConvertible
            Dim v As Object = Value
            If v Is Nothing Then Return DBNull.Value
            Return CType(v, IConvertible)
        End Function

        Public Function GetTypeCode() As TypeCode Implements IConvertible.GetTypeCode
            Return Conv().GetTypeCode()
        End Function
        Public Function ToBoolean(ByVal p As IFormatProvider) As Boolean Implements IConvertible.ToBoolean
            Return CBool(Value)
        End Function
        Public Function ToByte(ByVal p As IFormatProvider) As Byte Implements IConvertible.ToByte
            Return CByte(Value)
        End Function
        Public Function ToChar(ByVal p As IFormatProvider) As Char Implements IConvertible.ToChar
            Return CChar(Value)
        End Function
        Public Function ToDateTime(ByVal p As IFormatProvider) As Date Implements IConvertible.ToDateTime
            Return CDate(Value)
        End Function
        Public Function ToDecimal(ByVal p As IFormatProvider) As Decimal Implements IConvertible.ToDecimal
            Return CDec(Value)
        End Function
        Public Function ToDouble(ByVal p As IFormatProvider) As Double Implements IConvertible.ToDouble
            Return CDbl(Value)
        End Function
        Public Function ToInt16(ByVal p As IFormatProvider) As Short Implements IConvertible.ToInt16
            Return CShort(Value)
        End Function
        Public Function ToInt32(ByVal p As IFormatProvider) As Integer Implements IConvertible.ToInt32
            Return CInt(Value)
        End Function
        Public Function ToInt64(ByVal p As IFormatProvider) As Long Implements IConvertible.ToInt64
            Return CLng(Value)
        End Function
        Public Function ToSByte(ByVal p As IFormatProvider) As SByte Implements IConvertible.ToSByte
            Return CSByte(Value)
        End Function
        Public Function ToSingle(ByVal p As IFormatProvider) As Single Implements IConvertible.ToSingle
            Return CSng(Value)
        End Function
        Public Overloads Function ToString(ByVal p As IFormatProvider) As String Implements IConvertible.ToString
            Return ToString()
        End Function
        Public Function ToType(ByVal t As System.Type, ByVal p As IFormatProvider) As Object Implements IConvertible.ToType
            Return Conv().ToType(t, p)
        End Function
        Public Function ToUInt16(ByVal p As IFormatProvider) As UShort Implements IConvertible.ToUInt16
            Return CUShort(Value)
        End Function
        Public Function ToUInt32(ByVal p As IFormatProvider) As UInteger Implements IConvertible.ToUInt32
            Return CUInt(Value)
        End Function
        Public Function ToUInt64(ByVal p As IFormatProvider) As ULong Implements IConvertible.ToUInt64
            Return CULng(Value)
        End Function
    End Class

    Public Class Recordset
        Private ReadOnly db As Database
        Private ReadOnly cols As List(Of JetColumn)
        Private ReadOnly rows As New List(Of Object())
        Private ReadOnly rids As New List(Of Long)
        Private ReadOnly seen As New List(Of Integer) ' the file's change count when each row was read
        Private ReadOnly table As String
        Private ReadOnly flds As Fields
        Private pos As Integer
        Private mode As Integer ' 0 none, 1 Edit, 2 AddNew
        Private buf As Object()
        Private dirty As Boolean()

        Friend Sub New(ByVal d As Database, ByVal source As String, ByVal prms As Parameters)
            db = d
            Dim n As Integer = JetSql.Changes(d.Path)
            Dim r As JetResult = JetSql.Read(d.Path, source, prms)
            cols = r.Cols
            table = r.Table
            For Each row As Object() In r.Rows
                rids.Add(If(r.HasRowId AndAlso Not IsDBNull(row(0)), CLng(row(0)), -1L))
                seen.Add(n)
                Dim vals(cols.Count - 1) As Object
                Array.Copy(row, If(r.HasRowId, 1, 0), vals, 0, cols.Count)
                rows.Add(vals)
            Next
            flds = New Fields(Nothing)
            For i As Integer = 0 To cols.Count - 1
                flds.List.Add(New Field(cols(i), Me, i))
            Next
        End Sub

        Public ReadOnly Property Fields As Fields
            Get
                Return flds
            End Get
        End Property

        ' rs("x"), rs(0) and rs!x: the Field, typed Object so that rs!x can be used as a value;
        ' rs!x = v sets its Value.
        Default Public Property Item(ByVal Index As Object) As Object
            Get
                Return flds(Index)
            End Get
            Set(ByVal v As Object)
                flds(Index).Value = v
            End Set
        End Property

        Public ReadOnly Property EOF As Boolean
            Get
                Return pos >= rows.Count
            End Get
        End Property

        ''' <summary>
        ''' All rows are read when the recordset opens, so this is the full count at once, whereas
        ''' DAO counts only the rows reached until MoveLast. Rows that other handles add later never
        ''' appear.
        ''' </summary>
        Public ReadOnly Property RecordCount As Integer
            Get
                Return rows.Count
            End Get
        End Property

        Public ReadOnly Property PercentPosition As Single
            Get
                If rows.Count = 0 Then Return 0
                Return CSng(Math.Min(pos, rows.Count) * 100.0 / rows.Count)
            End Get
        End Property

        ''' <summary>
        ''' There is no MovePrevious, BOF or Bookmark here; a recordset can only be walked forward
        ''' from MoveFirst or MoveLast.
        ''' </summary>
        Public Sub MoveNext()
            If pos >= rows.Count Then Throw New DaoException(3021, "No current record.")
            mode = 0
            pos += 1
        End Sub

        Public Sub MoveFirst()
            If rows.Count = 0 Then Throw New DaoException(3021, "No current record.")
            mode = 0
            pos = 0
        End Sub

        Public Sub MoveLast(Optional ByVal Options As Integer = 0)
            If rows.Count = 0 Then Throw New DaoException(3021, "No current record.")
            mode = 0
            pos = rows.Count - 1
        End Sub

        Public Sub AddNew()
            ' Nothing checks here that the recordset can be updated; a read-only one raises error
            ' 3027 only at Update, whereas DAO raises it at AddNew or Edit.
            mode = 2
            ReDim buf(cols.Count - 1)
            ReDim dirty(cols.Count - 1)
            For i As Integer = 0 To cols.Count - 1
                buf(i) = DBNull.Value
            Next
        End Sub

        Public Sub Edit()
            If pos >= rows.Count Then Throw New DaoException(3021, "No current record.")
            mode = 1
            Fresh()
            buf = CType(rows(pos).Clone(), Object())
            ReDim dirty(cols.Count - 1)
        End Sub

        ''' <summary>
        ''' UpdateType and Force are ignored, so batch updates are not supported and every Update
        ''' writes at once.
        ''' </summary>
        Public Sub Update(Optional ByVal UpdateType As Integer = 1, Optional ByVal Force As Boolean = False)
            If mode = 0 Then Throw New DaoException(3020, "Update or CancelUpdate without AddNew or Edit.")
            If table Is Nothing Then Throw New DaoException(3027, "Cannot update. Database or object is read-only.")
            Dim names As New List(Of JetColumn)
            Dim vals As New List(Of Object)
            For i As Integer = 0 To cols.Count - 1
                ' A value set on a computed column is dropped here without error, whereas DAO
                ' refuses to change such a field.
                If dirty(i) AndAlso cols(i).IsTableColumn Then
                    names.Add(cols(i))
                    vals.Add(buf(i))
                End If
            Next
            Dim m As Integer = mode
            mode = 0
            If m = 2 Then
                Dim rid As Long
                Dim row As Object() = JetSql.Insert(db.Path, table, names, vals, cols, rid)
                Dim atEnd As Boolean = pos >= rows.Count
                rows.Add(row)
                rids.Add(rid)
                seen.Add(JetSql.Changes(db.Path))
                If atEnd Then pos = rows.Count
            Else
                rows(pos) = JetSql.UpdateRow(db.Path, table, names, vals, cols, rids(pos))
                seen(pos) = JetSql.Changes(db.Path)
            End If
        End Sub

        Public Sub CancelUpdate()
            ' With no AddNew or Edit pending this does nothing, whereas DAO raises error 3020.
            mode = 0
        End Sub

        ''' <summary>
        ''' This does nothing, so the Recordset still works after Close, whereas DAO raises error
        ''' 3420 when a closed object is used.
        ''' </summary>
        Public Sub Close()
        End Sub

        Friend Function GetValue(ByVal i As Integer) As Object
            If mode <> 0 Then Return buf(i)
            If pos >= rows.Count OrElse pos < 0 Then Throw New DaoException(3021, "No current record.")
            Fresh()
            Return rows(pos)(i)
        End Function

        ' The current row's table columns read again if the file has changed since; a row deleted since keeps what was read.
        Private Sub Fresh()
            Dim n As Integer = JetSql.Changes(db.Path)
            If table Is Nothing OrElse rids(pos) < 0 OrElse seen(pos) = n Then Return
            seen(pos) = n
            Dim row As Object() = JetSql.UpdateRow(db.Path, table, New List(Of JetColumn), Nothing, cols, rids(pos))
            ' When a row has been deleted elsewhere, reading it goes on without error here,
            ' whereas DAO raises error 3167 for a deleted record.
            If row(0) Is Nothing Then Return
            For i As Integer = 0 To cols.Count - 1
                If cols(i).IsTableColumn Then rows(pos)(i) = row(i)
            Next
        End Sub

        Friend Sub SetValue(ByVal i As Integer, ByVal v As Object)
            Dim c As JetColumn = cols(i)
            Dim cv As Object = JetSql.ToColumn(v, c.DaoType, c.Size)
            ' DAO raises error 3020 when a field is assigned without Edit or AddNew; here no error
            ' is raised.
            If mode = 0 Then
                ' Outside Edit/AddNew the value only changes the copy that was read.
                If pos < rows.Count Then rows(pos)(i) = JetSql.FromColumn(cv, c.DaoType)
                Return
            End If
            buf(i) = JetSql.FromColumn(cv, c.DaoType)
            dirty(i) = True
        End Sub
    End Class

    ' A DAO error: Err.Number-style code and the Jet message.
    Public Class DaoException
        Inherits Exception
        Public ReadOnly Code As Integer

        Public Sub New(ByVal n As Integer, ByVal msg As String)
            MyBase.New(msg)
            Code = n
            ' The error is raised as this exception type, not as the COMException the interop DAO
            ' raises, so a Catch for COMException does not see it; the Jet error number is in Code
            ' and HResult.
            HResult = n
        End Sub
    End Class

End Namespace

Namespace Global.DAO

    ' A column of a table (from its declared type) or of a query result.
    Friend Class JetColumn
        Public Name As String
        Public DaoType As Integer = 10
        Public Size As Integer
        Public IsTableColumn As Boolean
    End Class

    Friend Class JetResult
        Public Cols As New List(Of JetColumn)
        Public Rows As New List(Of Object())
        Public Table As String
        Public HasRowId As Boolean
    End Class

    ' The engine: connections, Jet SQL translation, value conversion.
    Friend NotInheritable Class JetSql

        Shared Sub New()
            For Each t As System.Type In {GetType(FnLeft), GetType(FnRight), GetType(FnMid), GetType(FnMid2), GetType(FnVal),
                    GetType(FnFormat), GetType(FnCDate), GetType(FnCCur), GetType(FnCInt), GetType(FnCDbl), GetType(FnCStr),
                    GetType(FnUCase), GetType(FnLCase), GetType(FnLen), GetType(FnIsNull), GetType(FnNum), GetType(FnLike),
                    GetType(FnSum), GetType(FnLast), GetType(FnFirst), GetType(NoCase)}
                Mono.Data.Sqlite.SqliteFunction.RegisterFunction(t)
            Next
        End Sub

        ' Backslashes become slashes; a name that differs only in case from an existing file or folder
        ' finds it, as on Windows.
        Public Shared Function FixPath(ByVal p As String) As String
            p = If(p, "").Replace("\", "/")
            If p = "" OrElse IO.File.Exists(p) OrElse IO.Directory.Exists(p) Then Return p
            Dim dir As String = IO.Path.GetDirectoryName(p)
            Dim name As String = IO.Path.GetFileName(p)
            If String.IsNullOrEmpty(dir) OrElse dir = p Then Return p
            dir = FixPath(dir)
            If IO.Directory.Exists(dir) Then
                For Each e As String In IO.Directory.GetFileSystemEntries(dir)
                    If String.Equals(IO.Path.GetFileName(e), name, StringComparison.OrdinalIgnoreCase) Then Return e
                Next
            End If
            Return IO.Path.Combine(dir, name)
        End Function

        Public Shared Function Connect(ByVal path As String) As Mono.Data.Sqlite.SqliteConnection
            path = FixPath(path)
            If Not IO.File.Exists(path) Then Throw New DaoException(3024, "Could not find file '" & path & "'.")
            Dim cn As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & path)
            cn.Open()
            Using c As New Mono.Data.Sqlite.SqliteCommand("PRAGMA synchronous=OFF", cn)
                c.ExecuteNonQuery()
            End Using
            Return cn
        End Function

        ' ---- SQL text ------------------------------------------------------------------------------

        Private Shared ReadOnly Keywords As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
            "select", "from", "where", "and", "or", "not", "on", "in", "by", "set", "having", "as", "like", "is",
            "between", "values", "when", "then", "else", "order", "group", "update", "delete", "into", "exists", "case"}

        Private Shared ReadOnly FnNames As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
            {"left", "JLEFT"}, {"right", "JRIGHT"}, {"mid", "JMID"}, {"val", "JVAL"}, {"format", "JFORMAT"},
            {"cdate", "JCDATE"}, {"ccur", "JCCUR"}, {"cint", "JCINT"}, {"clng", "JCINT"}, {"cdbl", "JCDBL"},
            {"cstr", "JCSTR"}, {"ucase", "JUCASE"}, {"lcase", "JLCASE"}, {"len", "JLEN"}, {"isnull", "JISNULL"},
            {"sum", "JSUM"}, {"last", "JLAST"}, {"first", "JFIRST"}}

        Private Shared Function Tokenize(ByVal s As String) As List(Of String)
            Dim t As New List(Of String)
            Dim i As Integer = 0
            While i < s.Length
                Dim c As Char = s(i)
                Dim j As Integer = i + 1
                If c = "'"c OrElse c = """"c Then
                    While j < s.Length
                        If s(j) = c Then
                            If j + 1 < s.Length AndAlso s(j + 1) = c Then
                                j += 2
                                Continue While
                            End If
                            j += 1
                            Exit While
                        End If
                        j += 1
                    End While
                    If c = """"c Then
                        ' Jet also takes "..." for a text literal.
                        t.Add("'" & s.Substring(i + 1, Math.Max(0, j - i - 2)).Replace("""""", """").Replace("'", "''") & "'")
                        i = j
                        Continue While
                    End If
                ElseIf c = "["c Then
                    j = s.IndexOf("]"c, i)
                    j = If(j < 0, s.Length, j + 1)
                ElseIf Char.IsLetter(c) OrElse c = "_"c Then
                    While j < s.Length AndAlso (Char.IsLetterOrDigit(s(j)) OrElse s(j) = "_"c)
                        j += 1
                    End While
                ElseIf Char.IsDigit(c) Then
                    While j < s.Length AndAlso (Char.IsDigit(s(j)) OrElse s(j) = "."c)
                        j += 1
                    End While
                ElseIf Char.IsWhiteSpace(c) Then
                    While j < s.Length AndAlso Char.IsWhiteSpace(s(j))
                        j += 1
                    End While
                ElseIf j < s.Length AndAlso (s.Substring(i, 2) = "<=" OrElse s.Substring(i, 2) = ">=" OrElse s.Substring(i, 2) = "<>" OrElse s.Substring(i, 2) = "!=") Then
                    j += 1
                End If
                t.Add(s.Substring(i, j - i))
                i = j
            End While
            Return t
        End Function

        Private Shared Function IsWs(ByVal t As String) As Boolean
            Return t.Length > 0 AndAlso Char.IsWhiteSpace(t(0))
        End Function

        Private Shared Function IsId(ByVal t As String) As Boolean
            Return t.Length > 0 AndAlso (Char.IsLetter(t(0)) OrElse t(0) = "_"c)
        End Function

        Private Shared Function IsName(ByVal t As String) As Boolean
            Return (IsId(t) AndAlso Not Keywords.Contains(t)) OrElse t.StartsWith("[")
        End Function

        Private Shared Function Unbracket(ByVal t As String) As String
            If t.StartsWith("[") Then Return t.Trim("["c, "]"c)
            Return t
        End Function

        Private Shared Function NextTok(ByVal t As List(Of String), ByVal i As Integer) As Integer
            i += 1
            While i < t.Count AndAlso IsWs(t(i))
                i += 1
            End While
            Return i
        End Function

        Private Shared Function PrevTok(ByVal t As List(Of String), ByVal i As Integer) As Integer
            i -= 1
            While i >= 0 AndAlso IsWs(t(i))
                i -= 1
            End While
            Return i
        End Function

        Private Shared Function Match(ByVal t As List(Of String), ByVal i As Integer) As Integer
            Dim d As Integer = 0
            For k As Integer = i To t.Count - 1
                If t(k) = "(" Then d += 1
                If t(k) = ")" Then
                    d -= 1
                    If d = 0 Then Return k
                End If
            Next
            Return t.Count - 1
        End Function

        Private Shared Function MatchBack(ByVal t As List(Of String), ByVal i As Integer) As Integer
            Dim d As Integer = 0
            For k As Integer = i To 0 Step -1
                If t(k) = ")" Then d += 1
                If t(k) = "(" Then
                    d -= 1
                    If d = 0 Then Return k
                End If
            Next
            Return 0
        End Function

        ' The operand (a name, a literal, a call or a bracketed group) that ends at token e.
        Private Shared Function OperandStart(ByVal t As List(Of String), ByVal e As Integer) As Integer
            Dim s As Integer = e
            If t(e) = ")" Then
                s = MatchBack(t, e)
                Dim p As Integer = PrevTok(t, s)
                If p >= 0 AndAlso IsName(t(p)) AndAlso Not t(p).StartsWith("[") Then s = p
            End If
            Dim d As Integer = PrevTok(t, s)
            While d > 0 AndAlso t(d) = "." AndAlso IsName(t(PrevTok(t, d)))
                s = PrevTok(t, d)
                d = PrevTok(t, s)
            End While
            Return s
        End Function

        ' The operand that starts at token s; returns its last token.
        Private Shared Function OperandEnd(ByVal t As List(Of String), ByVal s As Integer) As Integer
            If s >= t.Count Then Return t.Count - 1
            If t(s) = "(" Then Return Match(t, s)
            Dim n As Integer = NextTok(t, s)
            If IsName(t(s)) AndAlso Not t(s).StartsWith("[") AndAlso n < t.Count AndAlso t(n) = "(" Then Return Match(t, n)
            Dim e As Integer = s
            While n + 1 < t.Count AndAlso t(n) = "." AndAlso IsName(t(NextTok(t, n)))
                e = NextTok(t, n)
                n = NextTok(t, e)
            End While
            Return e
        End Function

        Private Shared Function Joined(ByVal t As List(Of String), ByVal a As Integer, ByVal b As Integer) As String
            Dim sb As New Text.StringBuilder
            For k As Integer = a To b
                sb.Append(t(k))
            Next
            Return sb.ToString()
        End Function

        Private Shared Sub Replace(ByVal t As List(Of String), ByVal a As Integer, ByVal b As Integer, ByVal text As String)
            t.RemoveRange(a, b - a + 1)
            t.Insert(a, text)
        End Sub

        ' The index of the first top-level keyword kw at or after token i, or -1.
        Private Shared Function FindTop(ByVal t As List(Of String), ByVal kw As String, ByVal i As Integer) As Integer
            Dim d As Integer = 0
            For k As Integer = i To t.Count - 1
                If t(k) = "(" Then d += 1
                If t(k) = ")" Then d -= 1
                If d = 0 AndAlso String.Equals(t(k), kw, StringComparison.OrdinalIgnoreCase) Then Return k
            Next
            Return -1
        End Function

        ' Names the PARAMETERS header declares, in order.
        Public Shared Function DeclaredParameters(ByVal sql As String) As List(Of String)
            Dim names As New List(Of String)
            StripParameters(sql, names)
            Return names
        End Function

        Private Shared Function StripParameters(ByVal sql As String, ByVal names As List(Of String)) As String
            Dim s As String = sql.TrimStart()
            If Not s.StartsWith("PARAMETERS", StringComparison.OrdinalIgnoreCase) Then Return sql
            Dim e As Integer = s.IndexOf(";"c)
            If e < 0 Then Return sql
            For Each decl As String In s.Substring(10, e - 10).Split(","c)
                Dim tk As List(Of String) = Tokenize(decl.Trim())
                If tk.Count > 0 AndAlso tk(0) <> "(" Then names.Add(Unbracket(tk(0)))
            Next
            Return s.Substring(e + 1)
        End Function

        ' Jet SQL to SQLite. prmNames are the QueryDef's parameter names (bound as @name); an OleDb ? mark
        ' becomes @q0, @q1, ... in order. columns gives a table's columns.
        Public Shared Function Translate(ByVal sql As String, ByVal prmNames As IList(Of String), ByVal columns As Func(Of String, List(Of JetColumn))) As String
            Dim declared As New List(Of String)
            sql = StripParameters(sql, declared)
            Dim names As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            names.UnionWith(declared)
            If prmNames IsNot Nothing Then names.UnionWith(prmNames)
            Dim t As List(Of String) = Tokenize(sql.Trim().TrimEnd(";"c))
            If t.Count = 0 Then Return ""
            Dim verb As String = t(0).ToLowerInvariant()

            If verb = "create" OrElse verb = "alter" Then Return TranslateDdl(t)

            ' DELETE * FROM, DISTINCTROW
            If verb = "delete" Then
                Dim n As Integer = NextTok(t, 0)
                If n < t.Count AndAlso t(n) = "*" Then t.RemoveRange(1, n)
            End If
            For k As Integer = t.Count - 1 To 0 Step -1
                If String.Equals(t(k), "distinctrow", StringComparison.OrdinalIgnoreCase) Then t.RemoveAt(k) : If k < t.Count AndAlso IsWs(t(k)) Then t.RemoveAt(k)
            Next

            ' parameters, functions
            Dim q As Integer = 0
            For k As Integer = 0 To t.Count - 1
                Dim x As String = t(k)
                Dim prv As Integer = PrevTok(t, k)
                Dim nxt As Integer = NextTok(t, k)
                Dim call_ As Boolean = nxt < t.Count AndAlso t(nxt) = "("
                If x = "?" Then
                    t(k) = "@q" & q
                    q += 1
                ElseIf (IsId(x) OrElse x.StartsWith("[")) AndAlso Not call_ AndAlso names.Contains(Unbracket(x)) AndAlso Not (prv >= 0 AndAlso (t(prv) = "." OrElse String.Equals(t(prv), "as", StringComparison.OrdinalIgnoreCase))) Then
                    t(k) = "@" & Unbracket(x)
                ElseIf IsId(x) AndAlso call_ AndAlso FnNames.ContainsKey(x) Then
                    t(k) = FnNames(x)
                End If
            Next

            ' Val(...) compared with a quoted number compares as numbers, as in Jet.
            For k As Integer = 0 To t.Count - 1
                If t(k) = "=" OrElse t(k) = "<>" OrElse t(k) = "<" OrElse t(k) = ">" OrElse t(k) = "<=" OrElse t(k) = ">=" Then
                    Dim a As Integer = PrevTok(t, k), b As Integer = NextTok(t, k)
                    If a < 0 OrElse b >= t.Count Then Continue For
                    Dim ls As Integer = OperandStart(t, a), re As Integer = OperandEnd(t, b)
                    If t(b).StartsWith("'") AndAlso String.Equals(t(ls), "JVAL", StringComparison.Ordinal) Then
                        t(b) = "JVAL(" & t(b) & ")"
                    ElseIf t(a).StartsWith("'") AndAlso String.Equals(t(b), "JVAL", StringComparison.Ordinal) Then
                        t(a) = "JVAL(" & t(a) & ")"
                    End If
                End If
            Next

            Dim table As String = Nothing
            Dim fromAt As Integer = FindTop(t, "from", 0)
            If verb = "update" Then
                table = Unbracket(t(NextTok(t, 0)))
            ElseIf fromAt >= 0 AndAlso NextTok(t, fromAt) < t.Count Then
                table = Unbracket(t(NextTok(t, fromAt)))
            End If
            Dim tcols As List(Of JetColumn) = If(table Is Nothing OrElse columns Is Nothing, New List(Of JetColumn), columns(table))
            Dim isCol As Func(Of String, JetColumn) = Function(n) tcols.Find(Function(c) String.Equals(c.Name, n, StringComparison.OrdinalIgnoreCase))

            ' An alias used again later in the same SELECT list stands for its expression.
            If verb = "select" AndAlso fromAt > 0 Then
                Dim aliases As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                Dim st As Integer = 1
                Dim k As Integer = 1
                Dim d As Integer = 0
                While k <= fromAt
                    If t(k) = "(" Then d += 1
                    If t(k) = ")" Then d -= 1
                    If d = 0 AndAlso (t(k) = "," OrElse k = fromAt) Then
                        Dim asAt As Integer = -1
                        For m As Integer = st To k - 1
                            If String.Equals(t(m), "as", StringComparison.OrdinalIgnoreCase) Then asAt = m
                        Next
                        Dim exprEnd As Integer = If(asAt > 0, asAt - 1, k - 1)
                        For m As Integer = st To exprEnd
                            Dim nm As String = Unbracket(t(m))
                            If (IsId(t(m)) OrElse t(m).StartsWith("[")) AndAlso aliases.ContainsKey(nm) AndAlso isCol(nm) Is Nothing Then
                                Dim pv As Integer = PrevTok(t, m), nx As Integer = NextTok(t, m)
                                If Not (pv >= 0 AndAlso t(pv) = ".") AndAlso Not (nx < t.Count AndAlso t(nx) = "(") Then t(m) = "(" & aliases(nm) & ")"
                            End If
                        Next
                        If asAt > 0 Then
                            Dim an As Integer = NextTok(t, asAt)
                            If an < k Then aliases(Unbracket(t(an))) = Joined(t, st, asAt - 1).Trim()
                        End If
                        st = k + 1
                    End If
                    k += 1
                End While
            End If

            ' UPDATE ... SET numericColumn = expr: a text such as Format(x,'0.00') or '12,35' becomes a number.
            If verb = "update" Then
                Dim setAt As Integer = FindTop(t, "set", 0)
                Dim whereAt As Integer = FindTop(t, "where", 0)
                If whereAt < 0 Then whereAt = t.Count
                Dim k As Integer = NextTok(t, setAt)
                While setAt > 0 AndAlso k < whereAt
                    Dim eq As Integer = NextTok(t, k)
                    If eq >= whereAt OrElse t(eq) <> "=" Then Exit While
                    Dim c As JetColumn = isCol(Unbracket(t(k)))
                    Dim s As Integer = NextTok(t, eq), e As Integer = s, d As Integer = 0
                    While e < whereAt
                        If t(e) = "(" Then d += 1
                        If t(e) = ")" Then d -= 1
                        If d = 0 AndAlso t(e) = "," Then Exit While
                        e += 1
                    End While
                    Dim last As Integer = PrevTok(t, e)
                    If c IsNot Nothing AndAlso c.DaoType <> 10 AndAlso c.DaoType <> 12 AndAlso last >= s Then
                        Dim n As Integer = t.Count
                        Replace(t, s, last, "JNUM(" & Joined(t, s, last) & ")")
                        e -= n - t.Count
                        whereAt -= n - t.Count
                    End If
                    k = NextTok(t, e)
                End While
            End If

            ' a & b: text concatenation in which Null counts as ''.
            Dim amp As Integer = t.IndexOf("&")
            While amp >= 0
                Dim a As Integer = PrevTok(t, amp), b As Integer = NextTok(t, amp)
                Dim ls As Integer = OperandStart(t, a), re As Integer = OperandEnd(t, b)
                Replace(t, ls, re, "(ifnull(" & Joined(t, ls, a) & ",'') || ifnull(" & Joined(t, b, re) & ",''))")
                amp = t.IndexOf("&")
            End While
            ' Text cut by Left/Right/Mid compares without case, as Jet's text does.
            For k As Integer = t.Count - 1 To 0 Step -1
                If (t(k) = "JLEFT" OrElse t(k) = "JRIGHT" OrElse t(k) = "JMID") AndAlso NextTok(t, k) < t.Count AndAlso t(NextTok(t, k)) = "(" Then t.Insert(Match(t, NextTok(t, k)) + 1, " COLLATE NOCASE")
            Next
            ' The / operator is passed on unchanged, so 10/3 with two whole numbers gives 3 in
            ' SQLite, whereas Jet gives 3.33333333333333.
            Return Joined(t, 0, t.Count - 1)
        End Function

        ' CREATE TABLE with Jet types; ALTER TABLE t ALTER COLUMN c COUNTER(1,1) restarts the numbering.
        Private Shared Function TranslateDdl(ByVal t As List(Of String)) As String
            If String.Equals(t(0), "alter", StringComparison.OrdinalIgnoreCase) Then
                Dim tb As String = Unbracket(t(NextTok(t, NextTok(t, 0))))
                For k As Integer = 0 To t.Count - 1
                    If String.Equals(t(k), "counter", StringComparison.OrdinalIgnoreCase) OrElse String.Equals(t(k), "autoincrement", StringComparison.OrdinalIgnoreCase) Then
                        Return "UPDATE sqlite_sequence SET seq = (SELECT ifnull(max(_rowid_),0) FROM [" & tb & "]) WHERE name = '" & tb.Replace("'", "''") & "'"
                    End If
                Next
                ' ALTER TABLE t ADD [COLUMN] c type
                Dim addAt As Integer = FindTop(t, "add", 0)
                If addAt > 0 Then
                    Dim c As Integer = NextTok(t, addAt)
                    If String.Equals(t(c), "column", StringComparison.OrdinalIgnoreCase) Then c = NextTok(t, c)
                    Return "ALTER TABLE [" & tb & "] ADD COLUMN " & t(c) & " " & JetType(t, NextTok(t, c))
                End If
                Return Joined(t, 0, t.Count - 1)
            End If
            Dim open As Integer = t.IndexOf("(")
            If open < 0 Then Return Joined(t, 0, t.Count - 1)
            Dim sb As New Text.StringBuilder(Joined(t, 0, open))
            Dim k2 As Integer = NextTok(t, open)
            Dim close As Integer = Match(t, open)
            Dim first As Boolean = True
            While k2 < close
                Dim nm As String = t(k2)
                Dim ty As Integer = NextTok(t, k2)
                Dim e As Integer = ty, d As Integer = 0
                While e < close
                    If t(e) = "(" Then d += 1
                    If t(e) = ")" Then d -= 1
                    If d = 0 AndAlso t(e) = "," Then Exit While
                    e += 1
                End While
                If Not first Then sb.Append(", ")
                first = False
                If ty < e Then
                    Dim rest As Integer = If(NextTok(t, ty) < e AndAlso t(NextTok(t, ty)) = "(", Match(t, NextTok(t, ty)), ty)
                    sb.Append(nm & " " & JetType(t, ty))
                    If rest + 1 < e Then sb.Append(Joined(t, rest + 1, e - 1))
                Else
                    sb.Append(nm)
                End If
                k2 = NextTok(t, e)
            End While
            sb.Append(")")
            Return sb.ToString()
        End Function

        ' The SQLite declaration of the Jet type at token i (with its "(n)").
        Private Shared Function JetType(ByVal t As List(Of String), ByVal i As Integer) As String
            Dim w As String = t(i).ToLowerInvariant()
            Dim n As Integer = NextTok(t, i)
            Dim size As Integer = 255
            If n < t.Count AndAlso t(n) = "(" Then size = CInt(Val(t(NextTok(t, n))))
            Select Case w
                Case "autoincrement", "counter", "identity" : Return "INTEGER PRIMARY KEY AUTOINCREMENT"
                Case "text", "char", "varchar", "nvarchar", "nchar", "string", "alphanumeric" : Return "TEXT(" & size & ") COLLATE NOCASE"
                Case "memo", "longtext", "note", "longchar" : Return "MEMO COLLATE NOCASE"
                Case "currency", "money" : Return "CURRENCY"
                Case "integer", "int", "long", "int4", "integer4" : Return "INTEGER"
                Case "smallint", "short", "integer2" : Return "SHORT"
                Case "byte", "tinyint" : Return "BYTE"
                Case "bit", "yesno", "logical", "boolean" : Return "BIT"
                Case "single", "real", "float4", "ieeesingle" : Return "SINGLE"
                Case "double", "float", "float8", "number", "ieeedouble" : Return "DOUBLE"
                Case "datetime", "date", "time", "timestamp" : Return "DATETIME"
                Case Else : Return t(i)
            End Select
        End Function

        Public Shared Function Decl(ByVal daoType As Integer, ByVal size As Integer) As String
            Select Case daoType
                Case 1 : Return "BIT"
                Case 2 : Return "BYTE"
                Case 3 : Return "SHORT"
                Case 4 : Return "INTEGER"
                Case 5 : Return "CURRENCY"
                Case 6 : Return "SINGLE"
                Case 7 : Return "DOUBLE"
                Case 8 : Return "DATETIME"
                Case 12 : Return "MEMO COLLATE NOCASE"
                Case Else : Return "TEXT(" & If(size > 0, size, 255) & ") COLLATE NOCASE"
            End Select
        End Function

        ' A declared SQLite type as DAO's type code and size.
        Public Shared Function Column(ByVal name As String, ByVal decl As String) As JetColumn
            Dim c As New JetColumn With {.Name = name, .IsTableColumn = True}
            Dim d As String = If(decl, "").ToUpperInvariant()
            Dim kinds As String(,) = {{"COUNTER", "4", "4"}, {"AUTOINC", "4", "4"}, {"LONGTEXT", "12", "0"}, {"MEMO", "12", "0"}, {"NOTE", "12", "0"},
                {"CURRENCY", "5", "8"}, {"MONEY", "5", "8"}, {"BIT", "1", "1"}, {"YESNO", "1", "1"}, {"BOOL", "1", "1"}, {"LOGICAL", "1", "1"},
                {"TINYINT", "2", "1"}, {"BYTE", "2", "1"}, {"SMALLINT", "3", "2"}, {"SHORT", "3", "2"}, {"INT", "4", "4"}, {"LONG", "4", "4"},
                {"SINGLE", "6", "4"}, {"REAL", "6", "4"}, {"DOUBLE", "7", "8"}, {"FLOAT", "7", "8"}, {"NUMERIC", "7", "8"}, {"DECIMAL", "20", "16"},
                {"DATE", "8", "8"}, {"TIME", "8", "8"}, {"CHAR", "10", "255"}, {"TEXT", "10", "255"}}
            For k As Integer = 0 To kinds.GetLength(0) - 1
                If d.Contains(kinds(k, 0)) Then
                    c.DaoType = CInt(kinds(k, 1))
                    c.Size = CInt(kinds(k, 2))
                    Exit For
                End If
            Next
            If c.DaoType = 10 Then
                Dim p As Integer = d.IndexOf("("c)
                c.Size = If(p > 0, CInt(Val(d.Substring(p + 1))), 255)
            End If
            Return c
        End Function

        ' ---- running statements --------------------------------------------------------------------

        Private Shared Function ColumnsOf(ByVal cn As Mono.Data.Sqlite.SqliteConnection, ByVal table As String) As List(Of JetColumn)
            Dim l As New List(Of JetColumn)
            Using c As New Mono.Data.Sqlite.SqliteCommand("PRAGMA table_info([" & table.Trim() & "])", cn)
                Using r As Mono.Data.Sqlite.SqliteDataReader = c.ExecuteReader()
                    While r.Read()
                        l.Add(Column(r.GetString(1), If(r.IsDBNull(2), "", r.GetString(2))))
                    End While
                End Using
            End Using
            Return l
        End Function

        Private Shared Function Command(ByVal cn As Mono.Data.Sqlite.SqliteConnection, ByVal sql As String, ByVal prms As Parameters, ByVal posVals As IList(Of Object)) As Mono.Data.Sqlite.SqliteCommand
            Dim names As New List(Of String)
            If prms IsNot Nothing Then
                For Each p As Parameter In prms.List
                    names.Add(p.Name)
                Next
            End If
            Dim c As New Mono.Data.Sqlite.SqliteCommand(Translate(sql, names, Function(tb) ColumnsOf(cn, tb)), cn)
            If prms IsNot Nothing Then
                For Each p As Parameter In prms.List
                    c.Parameters.Add(New Mono.Data.Sqlite.SqliteParameter("@" & p.Name, Bindable(p.Value)))
                Next
            End If
            If posVals IsNot Nothing Then
                For k As Integer = 0 To posVals.Count - 1
                    c.Parameters.Add(New Mono.Data.Sqlite.SqliteParameter("@q" & k, Bindable(posVals(k))))
                Next
            End If
            Return c
        End Function

        ' A value as SQLite stores it: dates as Jet writes them into text, decimals as numbers.
        Private Shared Function Bindable(ByVal v As Object) As Object
            If TypeOf v Is Field Then v = CType(v, Field).Value
            If v Is Nothing OrElse IsDBNull(v) Then Return DBNull.Value
            If TypeOf v Is Date Then Return DateText(CDate(v))
            If TypeOf v Is Decimal OrElse TypeOf v Is Single Then Return CDbl(v)
            If TypeOf v Is Boolean Then Return If(CBool(v), -1L, 0L)
            Return v
        End Function

        Private Shared Function DateText(ByVal d As Date) As String
            Return d.ToString(If(d.TimeOfDay = TimeSpan.Zero, "dd.MM.yyyy", "dd.MM.yyyy HH:mm:ss"), Globalization.CultureInfo.InvariantCulture)
        End Function

        Public Shared Sub Run(ByVal path As String, ByVal sql As String, ByVal prms As Parameters)
            Using cn As Mono.Data.Sqlite.SqliteConnection = Connect(path)
                Using c As Mono.Data.Sqlite.SqliteCommand = Command(cn, sql, prms, Nothing)
                    c.ExecuteNonQuery()
                End Using
            End Using
            Changed(path)
        End Sub

        ' How many times each file (a Database's path) has been written through the engine.
        Private Shared ReadOnly Writes As New Concurrent.ConcurrentDictionary(Of String, Integer)

        Public Shared Function Changes(ByVal path As String) As Integer
            Dim n As Integer
            Writes.TryGetValue(path, n)
            Return n
        End Function

        Private Shared Sub Changed(ByVal path As String)
            Writes.AddOrUpdate(path, 1, Function(k, n) n + 1)
        End Sub

        Private Shared Function IsTableName(ByVal s As String) As Boolean
            s = s.Trim()
            Return s.IndexOfAny({" "c, vbTab, vbCr, vbLf, "("c}) < 0
        End Function

        Public Shared Function Read(ByVal path As String, ByVal source As String, ByVal prms As Parameters) As JetResult
            Using cn As Mono.Data.Sqlite.SqliteConnection = Connect(path)
                Return Read(cn, source, prms, Nothing)
            End Using
        End Function

        Private Shared Function Read(ByVal cn As Mono.Data.Sqlite.SqliteConnection, ByVal source As String, ByVal prms As Parameters, ByVal posVals As IList(Of Object)) As JetResult
            Dim res As New JetResult
            Dim sql As String
            If IsTableName(source) Then
                res.Table = source.Trim().Trim("["c, "]"c)
                sql = "SELECT _rowid_, * FROM [" & res.Table & "]"
                res.HasRowId = True
            Else
                ' A one-table SELECT without GROUP BY gets the row id as a hidden first column, so Edit and
                ' AddNew can write the row back.
                sql = StripParameters(source, New List(Of String))
                Dim t As List(Of String) = Tokenize(sql.Trim())
                Dim fromAt As Integer = FindTop(t, "from", 0)
                If t.Count > 0 AndAlso String.Equals(t(0), "select", StringComparison.OrdinalIgnoreCase) AndAlso fromAt > 0 AndAlso FindTop(t, "group", 0) < 0 AndAlso FindTop(t, "distinct", 0) < 0 AndAlso FindTop(t, "union", 0) < 0 Then
                    Dim tb As Integer = NextTok(t, fromAt)
                    Dim after As Integer = NextTok(t, tb)
                    If tb < t.Count AndAlso IsName(t(tb)) AndAlso (after >= t.Count OrElse t(after) <> ",") Then
                        res.Table = Unbracket(t(tb))
                        res.HasRowId = True
                        t.Insert(1, " _rowid_ AS [__rowid__],")
                        sql = Joined(t, 0, t.Count - 1)
                    End If
                End If
            End If
            Dim tcols As List(Of JetColumn) = If(res.Table Is Nothing, Nothing, ColumnsOf(cn, res.Table))
            If tcols IsNot Nothing AndAlso tcols.Count = 0 Then Throw New DaoException(3078, "The Microsoft Jet database engine cannot find the input table or query '" & res.Table & "'.")
            Using c As Mono.Data.Sqlite.SqliteCommand = Command(cn, sql, prms, posVals)
                Using r As Mono.Data.Sqlite.SqliteDataReader = c.ExecuteReader()
                    Dim first As Integer = If(res.HasRowId, 1, 0)
                    For k As Integer = first To r.FieldCount - 1
                        Dim nm As String = r.GetName(k)
                        Dim tc As JetColumn = If(tcols Is Nothing, Nothing, tcols.Find(Function(x) String.Equals(x.Name, nm, StringComparison.OrdinalIgnoreCase)))
                        res.Cols.Add(If(tc IsNot Nothing, New JetColumn With {.Name = nm, .DaoType = tc.DaoType, .Size = tc.Size, .IsTableColumn = True}, New JetColumn With {.Name = nm, .DaoType = 0}))
                    Next
                    While r.Read()
                        Dim row(r.FieldCount - 1) As Object
                        For k As Integer = 0 To r.FieldCount - 1
                            Dim v As Object
                            Try
                                v = r.GetValue(k)
                            Catch ex As Exception
                                v = r.GetString(k)
                            End Try
                            If k >= first Then
                                Dim jc As JetColumn = res.Cols(k - first)
                                If jc.DaoType = 0 Then v = Expr(v) Else v = FromColumn(v, jc.DaoType)
                            End If
                            row(k) = v
                        Next
                        res.Rows.Add(row)
                    End While
                End Using
            End Using
            ' A computed column takes its type from its values.
            For k As Integer = 0 To res.Cols.Count - 1
                Dim jc As JetColumn = res.Cols(k)
                If jc.DaoType <> 0 Then Continue For
                jc.DaoType = 10
                For Each row As Object() In res.Rows
                    Dim v As Object = row(k + If(res.HasRowId, 1, 0))
                    If v Is Nothing OrElse IsDBNull(v) Then Continue For
                    jc.DaoType = If(TypeOf v Is Integer, 4, If(TypeOf v Is Long, 16, If(TypeOf v Is Decimal, 5, If(TypeOf v Is Double, 7, If(TypeOf v Is Boolean, 1, If(TypeOf v Is Date, 8, 10))))))
                    Exit For
                Next
                If jc.DaoType = 10 Then jc.Size = 255
            Next
            Return res
        End Function

        ' A computed value: a count as Long (Integer), a number as Currency (Decimal), as Jet gives them for
        ' sums and differences of the program's currency columns.
        Private Shared Function Expr(ByVal v As Object) As Object
            If TypeOf v Is Long AndAlso CLng(v) >= Integer.MinValue AndAlso CLng(v) <= Integer.MaxValue Then Return CInt(v)
            ' A computed Double such as 10/3.0 comes back here as the Decimal 3.3333, whereas Jet
            ' returns a Double with all its digits.
            If TypeOf v Is Double AndAlso Math.Abs(CDbl(v)) < 900000000000000.0 Then Return Math.Round(CDec(CDbl(v)), 4)
            Return v
        End Function

        ' OleDbDataAdapter.Fill: the rows of sql (with ? bound in order) into dt.
        Public Shared Function Fill(ByVal path As String, ByVal sql As String, ByVal vals As List(Of Object), ByVal dt As DataTable) As Integer
            Dim res As JetResult
            Using cn As Mono.Data.Sqlite.SqliteConnection = Connect(path)
                res = Read(cn, sql, Nothing, vals)
            End Using
            Dim first As Integer = If(res.HasRowId, 1, 0)
            Dim map(res.Cols.Count - 1) As Integer
            For k As Integer = 0 To res.Cols.Count - 1
                Dim nm As String = res.Cols(k).Name
                If Not dt.Columns.Contains(nm) Then dt.Columns.Add(nm, ClrType(res.Cols(k).DaoType))
                map(k) = dt.Columns.IndexOf(nm)
            Next
            For Each row As Object() In res.Rows
                Dim dr As DataRow = dt.NewRow()
                For k As Integer = 0 To res.Cols.Count - 1
                    Dim v As Object = row(k + first)
                    dr(map(k)) = If(v Is Nothing, DBNull.Value, v)
                Next
                dt.Rows.Add(dr)
            Next
            dt.AcceptChanges()
            Return res.Rows.Count
        End Function

        Private Shared Function ClrType(ByVal daoType As Integer) As System.Type
            Select Case daoType
                Case 1 : Return GetType(Boolean)
                Case 2 : Return GetType(Byte)
                Case 3 : Return GetType(Short)
                Case 4 : Return GetType(Integer)
                Case 5 : Return GetType(Decimal)
                Case 6 : Return GetType(Single)
                Case 7 : Return GetType(Double)
                Case 8 : Return GetType(Date)
                Case 16 : Return GetType(Long)
                Case Else : Return GetType(String)
            End Select
        End Function

        Public Shared Function TableNames(ByVal path As String) As List(Of String)
            Dim l As New List(Of String)
            Using cn As Mono.Data.Sqlite.SqliteConnection = Connect(path)
                Using c As New Mono.Data.Sqlite.SqliteCommand("SELECT name FROM sqlite_master WHERE type = 'table' AND name NOT LIKE 'sqlite_%' ORDER BY name COLLATE NOCASE", cn)
                    Using r As Mono.Data.Sqlite.SqliteDataReader = c.ExecuteReader()
                        While r.Read()
                            l.Add(r.GetString(0))
                        End While
                    End Using
                End Using
            End Using
            Return l
        End Function

        Public Shared Function TableColumns(ByVal path As String, ByVal table As String) As List(Of JetColumn)
            Using cn As Mono.Data.Sqlite.SqliteConnection = Connect(path)
                Return ColumnsOf(cn, table)
            End Using
        End Function

        ' TableDef.Fields.Append: the new column, with the field's DefaultValue for the rows added later.
        Public Shared Sub AddColumn(ByVal path As String, ByVal table As String, ByVal f As Field)
            Dim sql As String = "ALTER TABLE [" & table & "] ADD COLUMN [" & f.Name & "] " & Decl(f.Type, f.Size)
            Dim dv As Object = f.DefaultValue
            If dv IsNot Nothing AndAlso Not IsDBNull(dv) AndAlso CStr(dv) <> "" Then
                Dim s As String = CStr(dv).Trim(""""c, "'"c)
                sql &= " DEFAULT " & If(f.Type <> 10 AndAlso f.Type <> 12 AndAlso IsNumeric(s), Str(Val(s)).Trim(), "'" & s.Replace("'", "''") & "'")
            End If
            Using cn As Mono.Data.Sqlite.SqliteConnection = Connect(path)
                Using c As New Mono.Data.Sqlite.SqliteCommand(sql, cn)
                    c.ExecuteNonQuery()
                End Using
            End Using
        End Sub

        ' AddNew's Update: the new row, read back as the recordset's columns; rid gets its row id.
        Public Shared Function Insert(ByVal path As String, ByVal table As String, ByVal cols As List(Of JetColumn), ByVal vals As List(Of Object), ByVal rsCols As List(Of JetColumn), ByRef rid As Long) As Object()
            Using cn As Mono.Data.Sqlite.SqliteConnection = Connect(path)
                Dim sql As String
                If cols.Count = 0 Then
                    sql = "INSERT INTO [" & table & "] DEFAULT VALUES"
                Else
                    Dim n As New List(Of String), p As New List(Of String)
                    For k As Integer = 0 To cols.Count - 1
                        n.Add("[" & cols(k).Name & "]")
                        p.Add("@v" & k)
                    Next
                    sql = "INSERT INTO [" & table & "] (" & String.Join(",", n) & ") VALUES (" & String.Join(",", p) & ")"
                End If
                Using c As New Mono.Data.Sqlite.SqliteCommand(sql, cn)
                    For k As Integer = 0 To cols.Count - 1
                        c.Parameters.Add(New Mono.Data.Sqlite.SqliteParameter("@v" & k, Bindable(ToColumn(vals(k), cols(k).DaoType, cols(k).Size))))
                    Next
                    c.ExecuteNonQuery()
                End Using
                Using c As New Mono.Data.Sqlite.SqliteCommand("SELECT last_insert_rowid()", cn)
                    rid = CLng(c.ExecuteScalar())
                End Using
                Changed(path)
                Return ReadRow(cn, table, rsCols, rid)
            End Using
        End Function

        ' Edit's Update: the row written back and read again.
        Public Shared Function UpdateRow(ByVal path As String, ByVal table As String, ByVal cols As List(Of JetColumn), ByVal vals As List(Of Object), ByVal rsCols As List(Of JetColumn), ByVal rid As Long) As Object()
            Using cn As Mono.Data.Sqlite.SqliteConnection = Connect(path)
                If cols.Count = 0 Then Return ReadRow(cn, table, rsCols, rid)
                Dim n As New List(Of String)
                For k As Integer = 0 To cols.Count - 1
                    n.Add("[" & cols(k).Name & "] = @v" & k)
                Next
                Using c As New Mono.Data.Sqlite.SqliteCommand("UPDATE [" & table & "] SET " & String.Join(",", n) & " WHERE _rowid_ = @rid", cn)
                    For k As Integer = 0 To cols.Count - 1
                        c.Parameters.Add(New Mono.Data.Sqlite.SqliteParameter("@v" & k, Bindable(ToColumn(vals(k), cols(k).DaoType, cols(k).Size))))
                    Next
                    c.Parameters.Add(New Mono.Data.Sqlite.SqliteParameter("@rid", rid))
                    c.ExecuteNonQuery()
                End Using
                Changed(path)
                Return ReadRow(cn, table, rsCols, rid)
            End Using
        End Function

        ' The stored row rid, in the recordset's columns (a computed column keeps Null).
        Private Shared Function ReadRow(ByVal cn As Mono.Data.Sqlite.SqliteConnection, ByVal table As String, ByVal cols As List(Of JetColumn), ByVal rid As Long) As Object()
            Dim row(cols.Count - 1) As Object
            Using c As New Mono.Data.Sqlite.SqliteCommand("SELECT * FROM [" & table & "] WHERE _rowid_ = @rid", cn)
                c.Parameters.Add(New Mono.Data.Sqlite.SqliteParameter("@rid", rid))
                Using r As Mono.Data.Sqlite.SqliteDataReader = c.ExecuteReader()
                    If r.Read() Then
                        For k As Integer = 0 To cols.Count - 1
                            row(k) = DBNull.Value
                            If Not cols(k).IsTableColumn Then Continue For
                            For m As Integer = 0 To r.FieldCount - 1
                                If String.Equals(r.GetName(m), cols(k).Name, StringComparison.OrdinalIgnoreCase) Then
                                    Dim v As Object
                                    Try
                                        v = r.GetValue(m)
                                    Catch ex As Exception
                                        v = r.GetString(m)
                                    End Try
                                    row(k) = FromColumn(v, cols(k).DaoType)
                                    Exit For
                                End If
                            Next
                        Next
                    End If
                End Using
            End Using
            Return row
        End Function

        ' CompactDatabase: a copy whose autonumbers go on from the highest number left, as after Jet's compaction.
        Public Shared Sub Compact(ByVal src As String, ByVal dst As String)
            src = FixPath(src)
            dst = FixPath(dst)
            If Not IO.File.Exists(src) Then Throw New DaoException(3024, "Could not find file '" & src & "'.")
            ' An existing destination file is overwritten, whereas DAO's CompactDatabase raises
            ' error 3204 when the destination exists.
            IO.File.Copy(src, dst, True)
            Using cn As Mono.Data.Sqlite.SqliteConnection = Connect(dst)
                Dim tables As New List(Of String)
                Using c As New Mono.Data.Sqlite.SqliteCommand("SELECT name FROM sqlite_master WHERE name = 'sqlite_sequence'", cn)
                    If c.ExecuteScalar() Is Nothing Then Return
                End Using
                Using c As New Mono.Data.Sqlite.SqliteCommand("SELECT name FROM sqlite_sequence", cn)
                    Using r As Mono.Data.Sqlite.SqliteDataReader = c.ExecuteReader()
                        While r.Read()
                            tables.Add(r.GetString(0))
                        End While
                    End Using
                End Using
                For Each tb As String In tables
                    Using c As New Mono.Data.Sqlite.SqliteCommand("UPDATE sqlite_sequence SET seq = (SELECT ifnull(max(_rowid_),0) FROM [" & tb & "]) WHERE name = @n", cn)
                        c.Parameters.Add(New Mono.Data.Sqlite.SqliteParameter("@n", tb))
                        c.ExecuteNonQuery()
                    End Using
                Next
                Using c As New Mono.Data.Sqlite.SqliteCommand("VACUUM", cn)
                    c.ExecuteNonQuery()
                End Using
            End Using
        End Sub

        ' ---- values ----------------------------------------------------------------------------------

        ' A number written as text: the locale's form first (as Jet reads it), then the invariant one.
        Public Shared Function ParseNumber(ByVal s As String, ByRef d As Double) As Boolean
            s = s.Trim()
            If s = "" Then Return False
            Return Double.TryParse(s, Globalization.NumberStyles.Any, Globalization.CultureInfo.CurrentCulture, d) OrElse
                Double.TryParse(s, Globalization.NumberStyles.Any, Globalization.CultureInfo.InvariantCulture, d)
        End Function

        Public Shared Function ParseDate(ByVal s As String, ByRef d As Date) As Boolean
            s = s.Trim()
            Return Date.TryParseExact(s, {"dd.MM.yyyy", "d.M.yyyy", "dd.MM.yyyy HH:mm:ss", "d.M.yyyy H:mm:ss", "dd.MM.yy", "yyyy-MM-dd", "yyyy-MM-dd HH:mm:ss"},
                                      Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, d) OrElse
                Date.TryParse(s, Globalization.CultureInfo.CurrentCulture, Globalization.DateTimeStyles.None, d)
        End Function

        ' A value assigned to a field, as the column of DAO type daoType keeps it (Jet's conversions).
        Public Shared Function ToColumn(ByVal v As Object, ByVal daoType As Integer, ByVal size As Integer) As Object
            If TypeOf v Is Field Then v = CType(v, Field).Value
            If v Is Nothing OrElse IsDBNull(v) Then Return DBNull.Value
            Dim d As Double
            Select Case daoType
                Case 10, 12
                    Dim s As String
                    If TypeOf v Is Date Then
                        s = DateText(CDate(v))
                    ElseIf TypeOf v Is Boolean Then
                        s = If(CBool(v), "True", "False")
                    Else
                        s = CStr(v)
                    End If
                    ' Text longer than the column is cut short without error; for example, 300
                    ' characters into TEXT(255) keeps the first 255. DAO raises error 3163
                    ' instead.
                    If daoType = 10 AndAlso size > 0 AndAlso s.Length > size Then s = s.Substring(0, size)
                    Return s
                Case 1
                    If TypeOf v Is String Then
                        Dim b As Boolean
                        If Boolean.TryParse(CStr(v), b) Then Return If(b, -1L, 0L)
                        If ParseNumber(CStr(v), d) Then Return If(d <> 0, -1L, 0L)
                        Return DBNull.Value
                    End If
                    Return If(CBool(v), -1L, 0L)
                Case 8
                    If TypeOf v Is Date Then Return CDate(v).ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
                    Dim dt As Date
                    If TypeOf v Is String AndAlso ParseDate(CStr(v), dt) Then Return dt.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
                    If IsNumeric(v) Then Return Date.FromOADate(CDbl(v)).ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
                    Return DBNull.Value
                Case Else
                    If TypeOf v Is String Then
                        ' Text that reads as no number is stored as Null here, as is unreadable
                        ' text for a Yes/No column and anything unreadable as a date; DAO raises
                        ' error 3421 instead.
                        If Not ParseNumber(CStr(v), d) Then Return DBNull.Value
                    ElseIf TypeOf v Is Boolean Then
                        d = If(CBool(v), -1, 0)
                    ElseIf TypeOf v Is Date Then
                        d = CDate(v).ToOADate()
                    Else
                        d = CDbl(v)
                    End If
                    Select Case daoType
                        ' No range is checked, so 300 is stored in a Byte column, whereas DAO
                        ' rejects it. Reading it back then fails in FromColumn, because CByte(300)
                        ' raises OverflowException.
                        Case 2, 3, 4, 16 : Return CLng(Math.Round(d, MidpointRounding.ToEven))
                        Case 5 : Return CDbl(Math.Round(CDec(d), 4))
                        Case 6 : Return CDbl(CSng(d))
                        Case Else : Return d
                    End Select
            End Select
        End Function

        ' A stored value as DAO returns it for the column type.
        Public Shared Function FromColumn(ByVal v As Object, ByVal daoType As Integer) As Object
            If v Is Nothing OrElse IsDBNull(v) Then Return DBNull.Value
            If TypeOf v Is Byte() Then Return v
            Dim d As Double
            Select Case daoType
                Case 10, 12
                    If TypeOf v Is String Then Return v
                    If TypeOf v Is Date Then Return DateText(CDate(v))
                    Return Convert.ToString(v, Globalization.CultureInfo.CurrentCulture)
                Case 8
                    Dim dt As Date
                    If TypeOf v Is Date Then Return v
                    If TypeOf v Is String AndAlso ParseDate(CStr(v), dt) Then Return dt
                    If Not TypeOf v Is String Then Return Date.FromOADate(Convert.ToDouble(v))
                    Return DBNull.Value
                Case 1
                    If TypeOf v Is Boolean Then Return v
                    If TypeOf v Is String Then Return ParseNumber(CStr(v), d) AndAlso d <> 0
                    Return Convert.ToDouble(v) <> 0
            End Select
            If TypeOf v Is String Then
                If Not ParseNumber(CStr(v), d) Then Return DBNull.Value
            ElseIf TypeOf v Is Boolean Then
                d = If(CBool(v), -1, 0)
            Else
                d = Convert.ToDouble(v)
            End If
            Select Case daoType
                Case 2 : Return CByte(d)
                Case 3 : Return CShort(d)
                Case 4 : Return CInt(d)
                Case 5 : Return Math.Round(If(TypeOf v Is Decimal, CDec(v), CDec(d)), 4)
                Case 6 : Return CSng(d)
                Case 16 : Return CLng(d)
                Case 20 : Return CDec(d)
                Case Else : Return d
            End Select
        End Function

        ' A value seen by a Jet function: text as text, numbers as Double.
        Friend Shared Function Num(ByVal v As Object) As Object
            If v Is Nothing OrElse IsDBNull(v) Then Return DBNull.Value
            If TypeOf v Is String Then
                Dim d As Double
                If ParseNumber(CStr(v), d) Then Return d
                Return DBNull.Value
            End If
            Return Convert.ToDouble(v)
        End Function

        Friend Shared Function Text(ByVal v As Object) As String
            If v Is Nothing OrElse IsDBNull(v) Then Return Nothing
            If TypeOf v Is Double Then Return CDbl(v).ToString(Globalization.CultureInfo.CurrentCulture)
            Return Convert.ToString(v, Globalization.CultureInfo.CurrentCulture)
        End Function

        ' Jet's Format(): a number pattern ('0.00', '#,0.00') or a date pattern ('MM-yy', 'dd.MM.yyyy'),
        ' a date given as dd.MM.yyyy text.
        Friend Shared Function JetFormat(ByVal v As Object, ByVal fmt As String) As Object
            If v Is Nothing OrElse IsDBNull(v) Then Return DBNull.Value
            If fmt Is Nothing Then Return Text(v)
            Dim isDate As Boolean = fmt.IndexOfAny({"d"c, "M"c, "y"c, "h"c, "H"c, "s"c}) >= 0 AndAlso fmt.IndexOfAny({"0"c, "#"c}) < 0
            If isDate Then
                Dim dt As Date
                If TypeOf v Is String Then
                    If Not ParseDate(CStr(v), dt) Then Return v
                ElseIf TypeOf v Is Date Then
                    dt = CDate(v)
                Else
                    dt = Date.FromOADate(Convert.ToDouble(v))
                End If
                ' The pattern goes to .NET, where mm means minutes and MM means months. In Jet's
                ' Format, mm is the month and nn the minutes, so 'mm.yyyy' gives minutes here and
                ' 'nn' is not minutes.
                Return dt.ToString(fmt, Globalization.CultureInfo.CurrentCulture)
            End If
            Dim n As Object = Num(v)
            If IsDBNull(n) Then Return v
            Return CDec(CDbl(n)).ToString(fmt, Globalization.CultureInfo.CurrentCulture)
        End Function

    End Class

    ' ---- Jet's functions, registered with SQLite --------------------------------------------------

    <Mono.Data.Sqlite.SqliteFunction(Name:="JLEFT", Arguments:=2, FuncType:=Mono.Data.Sqlite.FunctionType.Scalar)>
    Friend Class FnLeft
        Inherits Mono.Data.Sqlite.SqliteFunction
        Public Overrides Function Invoke(ByVal a As Object()) As Object
            Dim s As String = JetSql.Text(a(0))
            If s Is Nothing Then Return DBNull.Value
            Return Left(s, CInt(Math.Max(0, Val(JetSql.Text(a(1))))))
        End Function
    End Class

    <Mono.Data.Sqlite.SqliteFunction(Name:="JRIGHT", Arguments:=2, FuncType:=Mono.Data.Sqlite.FunctionType.Scalar)>
    Friend Class FnRight
        Inherits Mono.Data.Sqlite.SqliteFunction
        Public Overrides Function Invoke(ByVal a As Object()) As Object
            Dim s As String = JetSql.Text(a(0))
            If s Is Nothing Then Return DBNull.Value
            Return Right(s, CInt(Math.Max(0, Val(JetSql.Text(a(1))))))
        End Function
    End Class

    <Mono.Data.Sqlite.SqliteFunction(Name:="JMID", Arguments:=3, FuncType:=Mono.Data.Sqlite.FunctionType.Scalar)>
    Friend Class FnMid
        Inherits Mono.Data.Sqlite.SqliteFunction
        Public Overrides Function Invoke(ByVal a As Object()) As Object
            Dim s As String = JetSql.Text(a(0))
            If s Is Nothing Then Return DBNull.Value
            Return Mid(s, CInt(Math.Max(1, Val(JetSql.Text(a(1))))), CInt(Math.Max(0, Val(JetSql.Text(a(2))))))
        End Function
    End Class

    <Mono.Data.Sqlite.SqliteFunction(Name:="JMID", Arguments:=2, FuncType:=Mono.Data.Sqlite.FunctionType.Scalar)>
    Friend Class FnMid2
        Inherits Mono.Data.Sqlite.SqliteFunction
        Public Overrides Function Invoke(ByVal a As Object()) As Object
            Dim s As String = JetSql.Text(a(0))
            If s Is Nothing Then Return DBNull.Value
            Return Mid(s, CInt(Math.Max(1, Val(JetSql.Text(a(1))))))
        End Function
    End Class

    ' Val: the number at the start of the text (blanks skipped), 0 if none.
    <Mono.Data.Sqlite.SqliteFunction(Name:="JVAL", Arguments:=1, FuncType:=Mono.Data.Sqlite.FunctionType.Scalar)>
    Friend Class FnVal
        Inherits Mono.Data.Sqlite.SqliteFunction
        Public Overrides Function Invoke(ByVal a As Object()) As Object
            If a(0) Is Nothing OrElse IsDBNull(a(0)) Then Return DBNull.Value
            Dim v As Double = If(TypeOf a(0) Is String, Val(CStr(a(0))), Convert.ToDouble(a(0)))
            ' A whole number is Jet's "2026", not "2026.0", when it is joined to text with &.
            If v = Math.Floor(v) AndAlso Math.Abs(v) < 1.0E+15 Then Return CLng(v)
            Return v
        End Function
    End Class

    <Mono.Data.Sqlite.SqliteFunction(Name:="JFORMAT", Arguments:=2, FuncType:=Mono.Data.Sqlite.FunctionType.Scalar)>
    Friend Class FnFormat
        Inherits Mono.Data.Sqlite.SqliteFunction
        Public Overrides Function Invoke(ByVal a As Object()) As Object
            Return JetSql.JetFormat(a(0), JetSql.Text(a(1)))
        End Function
    End Class

    ' CDate: a sortable form of the date (dd.MM.yyyy text sorts as a date).
    <Mono.Data.Sqlite.SqliteFunction(Name:="JCDATE", Arguments:=1, FuncType:=Mono.Data.Sqlite.FunctionType.Scalar)>
    Friend Class FnCDate
        Inherits Mono.Data.Sqlite.SqliteFunction
        Public Overrides Function Invoke(ByVal a As Object()) As Object
            Dim d As Date
            If a(0) Is Nothing OrElse IsDBNull(a(0)) Then Return DBNull.Value
            If TypeOf a(0) Is String AndAlso JetSql.ParseDate(CStr(a(0)), d) Then Return d.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
            If TypeOf a(0) Is String Then Return a(0)
            Return Date.FromOADate(Convert.ToDouble(a(0))).ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
        End Function
    End Class

    <Mono.Data.Sqlite.SqliteFunction(Name:="JCCUR", Arguments:=1, FuncType:=Mono.Data.Sqlite.FunctionType.Scalar)>
    Friend Class FnCCur
        Inherits Mono.Data.Sqlite.SqliteFunction
        Public Overrides Function Invoke(ByVal a As Object()) As Object
            Dim n As Object = JetSql.Num(a(0))
            If IsDBNull(n) Then Return n
            Return CDbl(Math.Round(CDec(CDbl(n)), 4))
        End Function
    End Class

    <Mono.Data.Sqlite.SqliteFunction(Name:="JCINT", Arguments:=1, FuncType:=Mono.Data.Sqlite.FunctionType.Scalar)>
    Friend Class FnCInt
        Inherits Mono.Data.Sqlite.SqliteFunction
        Public Overrides Function Invoke(ByVal a As Object()) As Object
            Dim n As Object = JetSql.Num(a(0))
            If IsDBNull(n) Then Return n
            ' No range is checked, so CInt(40000) gives 40000 here, whereas Jet raises an
            ' overflow; CLng is mapped here as well.
            Return CLng(Math.Round(CDbl(n), MidpointRounding.ToEven))
        End Function
    End Class

    <Mono.Data.Sqlite.SqliteFunction(Name:="JCDBL", Arguments:=1, FuncType:=Mono.Data.Sqlite.FunctionType.Scalar)>
    Friend Class FnCDbl
        Inherits Mono.Data.Sqlite.SqliteFunction
        Public Overrides Function Invoke(ByVal a As Object()) As Object
            Return JetSql.Num(a(0))
        End Function
    End Class

    ' JNUM: a value written into a number column; text in the locale's form becomes its number.
    <Mono.Data.Sqlite.SqliteFunction(Name:="JNUM", Arguments:=1, FuncType:=Mono.Data.Sqlite.FunctionType.Scalar)>
    Friend Class FnNum
        Inherits Mono.Data.Sqlite.SqliteFunction
        Public Overrides Function Invoke(ByVal a As Object()) As Object
            If TypeOf a(0) Is Long Then Return a(0)
            Return JetSql.Num(a(0))
        End Function
    End Class

    <Mono.Data.Sqlite.SqliteFunction(Name:="JCSTR", Arguments:=1, FuncType:=Mono.Data.Sqlite.FunctionType.Scalar)>
    Friend Class FnCStr
        Inherits Mono.Data.Sqlite.SqliteFunction
        Public Overrides Function Invoke(ByVal a As Object()) As Object
            Dim s As String = JetSql.Text(a(0))
            Return If(s Is Nothing, CObj(DBNull.Value), s)
        End Function
    End Class

    <Mono.Data.Sqlite.SqliteFunction(Name:="JUCASE", Arguments:=1, FuncType:=Mono.Data.Sqlite.FunctionType.Scalar)>
    Friend Class FnUCase
        Inherits Mono.Data.Sqlite.SqliteFunction
        Public Overrides Function Invoke(ByVal a As Object()) As Object
            Dim s As String = JetSql.Text(a(0))
            Return If(s Is Nothing, CObj(DBNull.Value), s.ToUpperInvariant())
        End Function
    End Class

    <Mono.Data.Sqlite.SqliteFunction(Name:="JLCASE", Arguments:=1, FuncType:=Mono.Data.Sqlite.FunctionType.Scalar)>
    Friend Class FnLCase
        Inherits Mono.Data.Sqlite.SqliteFunction
        Public Overrides Function Invoke(ByVal a As Object()) As Object
            Dim s As String = JetSql.Text(a(0))
            Return If(s Is Nothing, CObj(DBNull.Value), s.ToLowerInvariant())
        End Function
    End Class

    <Mono.Data.Sqlite.SqliteFunction(Name:="JLEN", Arguments:=1, FuncType:=Mono.Data.Sqlite.FunctionType.Scalar)>
    Friend Class FnLen
        Inherits Mono.Data.Sqlite.SqliteFunction
        Public Overrides Function Invoke(ByVal a As Object()) As Object
            Dim s As String = JetSql.Text(a(0))
            Return If(s Is Nothing, CObj(DBNull.Value), CLng(s.Length))
        End Function
    End Class

    <Mono.Data.Sqlite.SqliteFunction(Name:="JISNULL", Arguments:=1, FuncType:=Mono.Data.Sqlite.FunctionType.Scalar)>
    Friend Class FnIsNull
        Inherits Mono.Data.Sqlite.SqliteFunction
        Public Overrides Function Invoke(ByVal a As Object()) As Object
            Return If(a(0) Is Nothing OrElse IsDBNull(a(0)), -1L, 0L)
        End Function
    End Class

    ' LIKE as Jet does it: case-insensitive for every letter; % * any text, _ ? one character, # a digit, [..] a set.
    <Mono.Data.Sqlite.SqliteFunction(Name:="like", Arguments:=2, FuncType:=Mono.Data.Sqlite.FunctionType.Scalar)>
    Friend Class FnLike
        Inherits Mono.Data.Sqlite.SqliteFunction
        Public Overrides Function Invoke(ByVal a As Object()) As Object
            Dim pat As String = JetSql.Text(a(0)), s As String = JetSql.Text(a(1))
            If pat Is Nothing OrElse s Is Nothing Then Return DBNull.Value
            Dim rx As New Text.StringBuilder("^")
            Dim i As Integer = 0
            While i < pat.Length
                Dim c As Char = pat(i)
                Select Case c
                    ' % and _ act as wildcards here alongside * and ?. Through DAO, which uses
                    ' ANSI-89 patterns, % and _ match only themselves, so the pattern 'A_1' here
                    ' also matches 'AB1'.
                    Case "%"c, "*"c : rx.Append(".*")
                    Case "_"c, "?"c : rx.Append(".")
                    Case "#"c : rx.Append("[0-9]")
                    Case "["c
                        Dim e As Integer = pat.IndexOf("]"c, i + 1)
                        If e < 0 Then
                            rx.Append("\[")
                        Else
                            Dim body As String = pat.Substring(i + 1, e - i - 1)
                            If body.StartsWith("!") Then body = "^" & body.Substring(1)
                            rx.Append("[" & body.Replace("\", "\\") & "]")
                            i = e
                        End If
                    Case Else : rx.Append(Text.RegularExpressions.Regex.Escape(c.ToString()))
                End Select
                i += 1
            End While
            rx.Append("$")
            Return If(Text.RegularExpressions.Regex.IsMatch(s, rx.ToString(), Text.RegularExpressions.RegexOptions.IgnoreCase Or Text.RegularExpressions.RegexOptions.Singleline Or Text.RegularExpressions.RegexOptions.CultureInvariant), 1L, 0L)
        End Function
    End Class

    ' Sum in decimals (Jet's Currency), so that sums of amounts come out exact; text amounts are read as numbers.
    <Mono.Data.Sqlite.SqliteFunction(Name:="JSUM", Arguments:=1, FuncType:=Mono.Data.Sqlite.FunctionType.Aggregate)>
    Friend Class FnSum
        Inherits Mono.Data.Sqlite.SqliteFunction
        Public Overrides Sub [Step](ByVal a As Object(), ByVal stepNumber As Integer, ByRef contextData As Object)
            Dim n As Object = JetSql.Num(a(0))
            If IsDBNull(n) Then Return
            Dim d As Decimal
            Try
                d = CDec(CDbl(n))
            Catch ex As OverflowException
                Return
            End Try
            contextData = If(contextData Is Nothing, d, CDec(contextData) + d)
        End Sub
        Public Overrides Function Final(ByVal contextData As Object) As Object
            If contextData Is Nothing Then Return DBNull.Value
            Return CDbl(CDec(contextData))
        End Function
    End Class

    <Mono.Data.Sqlite.SqliteFunction(Name:="JLAST", Arguments:=1, FuncType:=Mono.Data.Sqlite.FunctionType.Aggregate)>
    Friend Class FnLast
        Inherits Mono.Data.Sqlite.SqliteFunction
        Public Overrides Sub [Step](ByVal a As Object(), ByVal stepNumber As Integer, ByRef contextData As Object)
            contextData = New Object() {a(0)}
        End Sub
        Public Overrides Function Final(ByVal contextData As Object) As Object
            If contextData Is Nothing Then Return DBNull.Value
            Return CType(contextData, Object())(0)
        End Function
    End Class

    <Mono.Data.Sqlite.SqliteFunction(Name:="JFIRST", Arguments:=1, FuncType:=Mono.Data.Sqlite.FunctionType.Aggregate)>
    Friend Class FnFirst
        Inherits Mono.Data.Sqlite.SqliteFunction
        Public Overrides Sub [Step](ByVal a As Object(), ByVal stepNumber As Integer, ByRef contextData As Object)
            If contextData Is Nothing Then contextData = New Object() {a(0)}
        End Sub
        Public Overrides Function Final(ByVal contextData As Object) As Object
            If contextData Is Nothing Then Return DBNull.Value
            Return CType(contextData, Object())(0)
        End Function
    End Class

    ' Text columns are declared COLLATE NOCASE; here NOCASE compares every letter without case (č = Č)
    ' and, as Jet's text comparison, without trailing blanks ('01 ' = '01'), ordered as the invariant
    ' culture orders them.
    <Mono.Data.Sqlite.SqliteFunction(Name:="NOCASE", FuncType:=Mono.Data.Sqlite.FunctionType.Collation)>
    Friend Class NoCase
        Inherits Mono.Data.Sqlite.SqliteFunction
        Public Overrides Function Compare(ByVal a As String, ByVal b As String) As Integer
            a = a.TrimEnd(" "c) : b = b.TrimEnd(" "c)
            If String.Equals(a, b, StringComparison.OrdinalIgnoreCase) Then Return 0
            Dim c As Integer = Globalization.CultureInfo.InvariantCulture.CompareInfo.Compare(a, b, Globalization.CompareOptions.IgnoreCase)
            If c = 0 Then c = String.Compare(a, b, StringComparison.OrdinalIgnoreCase)
            Return c
        End Function
    End Class

End Namespace
