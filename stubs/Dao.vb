' Stands in for the Jet/ACE DAO engine (the COM interop namespace DAO): DBEngine, Database, Recordset,
' Fields/Field, QueryDef/Parameters, TableDefs/TableDef and UpdateTypeEnum, with the members the program
' calls. An .mdb path names an SQLite file; the work is done by SQLite through Mono.Data.Sqlite, and the
' Jet SQL the program sends is translated by JetSql (below) where SQLite differs.
' Recordsets are read in full when they are opened, and every statement runs on a connection that is
' closed again at once, so several handles may be open on one file and none holds it when it is copied over.

Namespace Global.DAO

    Public Enum UpdateTypeEnum
        dbUpdateRegular = 1
        dbUpdateCurrentRecord = 2
        dbUpdateBatch = 4
    End Enum

    Public Class DBEngine
        Public Function OpenDatabase(ByVal Name As String) As Database
            Dim p As String = JetSql.FixPath(Name)
            If Not IO.File.Exists(p) Then Throw New DaoException(3024, "Could not find file '" & Name & "'.")
            Return New Database(p)
        End Function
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

        Public Function OpenRecordset(ByVal Name As String) As Recordset
            Return New Recordset(Me, Name, Nothing)
        End Function

        Public Sub Execute(ByVal Query As String)
            JetSql.Run(Path, Query, Nothing)
        End Sub

        Public Function CreateQueryDef(ByVal Name As String, ByVal SQLText As String) As QueryDef
            Return New QueryDef(Me, SQLText)
        End Function

        Public ReadOnly Property TableDefs As TableDefs
            Get
                Return New TableDefs(Me)
            End Get
        End Property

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
            Return New Recordset(db, SQL, Parameters)
        End Function

        Public Sub Execute(Optional ByVal Options As Object = Nothing)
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
                    Dim np As New Parameter(CStr(Index))
                    List.Add(np)
                    Return np
                End If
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
                Dim names As List(Of String) = JetSql.TableNames(db.Path)
                If TypeOf Index Is String Then
                    For Each n As String In names
                        If String.Equals(n, Trim(CStr(Index)), StringComparison.OrdinalIgnoreCase) Then Return New TableDef(db, n)
                    Next
                    Throw New DaoException(3265, "Item not found in this collection.")
                End If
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
        Private ReadOnly table As String
        Private ReadOnly flds As Fields
        Private pos As Integer
        Private mode As Integer ' 0 none, 1 Edit, 2 AddNew
        Private buf As Object()
        Private dirty As Boolean()

        Friend Sub New(ByVal d As Database, ByVal source As String, ByVal prms As Parameters)
            db = d
            Dim r As JetResult = JetSql.Read(d.Path, source, prms)
            cols = r.Cols
            table = r.Table
            For Each row As Object() In r.Rows
                rids.Add(If(r.HasRowId AndAlso Not IsDBNull(row(0)), CLng(row(0)), -1L))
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

        ' rs("x"), rs(0) and rs!x: the Field, typed Object so that rs!x can be used as a value.
        Default Public ReadOnly Property Item(ByVal Index As Object) As Object
            Get
                Return flds(Index)
            End Get
        End Property

        Public ReadOnly Property EOF As Boolean
            Get
                Return pos >= rows.Count
            End Get
        End Property

        Public ReadOnly Property BOF As Boolean
            Get
                Return rows.Count = 0 OrElse pos < 0
            End Get
        End Property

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
            buf = CType(rows(pos).Clone(), Object())
            ReDim dirty(cols.Count - 1)
        End Sub

        Public Sub Update(Optional ByVal UpdateType As Integer = 1, Optional ByVal Force As Boolean = False)
            If mode = 0 Then Throw New DaoException(3020, "Update or CancelUpdate without AddNew or Edit.")
            If table Is Nothing Then Throw New DaoException(3027, "Cannot update. Database or object is read-only.")
            Dim names As New List(Of String)
            Dim vals As New List(Of Object)
            For i As Integer = 0 To cols.Count - 1
                If dirty(i) AndAlso cols(i).IsTableColumn Then
                    names.Add(cols(i).Name)
                    vals.Add(buf(i))
                End If
            Next
            Dim m As Integer = mode
            mode = 0
            If m = 2 Then
                Dim rid As Long = JetSql.Insert(db.Path, table, names, vals)
                Dim row As Object() = JetSql.ReadRow(db.Path, table, cols, rid)
                Dim atEnd As Boolean = pos >= rows.Count
                rows.Add(row)
                rids.Add(rid)
                If atEnd Then pos = rows.Count
            Else
                JetSql.UpdateRow(db.Path, table, names, vals, rids(pos))
                rows(pos) = JetSql.ReadRow(db.Path, table, cols, rids(pos))
            End If
        End Sub

        Public Sub CancelUpdate()
            mode = 0
        End Sub

        Public Sub Close()
        End Sub

        Friend Function GetValue(ByVal i As Integer) As Object
            If mode <> 0 Then Return buf(i)
            If pos >= rows.Count OrElse pos < 0 Then Throw New DaoException(3021, "No current record.")
            Return rows(pos)(i)
        End Function

        Friend Sub SetValue(ByVal i As Integer, ByVal v As Object)
            Dim c As JetColumn = cols(i)
            Dim cv As Object = JetSql.ToColumn(v, c.DaoType, c.Size)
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

        Public Shared Function FixPath(ByVal p As String) As String
            Return p.Replace("\", "/")
        End Function

        Public Shared Function DeclaredParameters(ByVal sql As String) As List(Of String)
            Return New List(Of String)
        End Function

        Public Shared Sub Run(ByVal path As String, ByVal sql As String, ByVal prms As Parameters)
            Throw New NotImplementedException()
        End Sub

        Public Shared Function Read(ByVal path As String, ByVal source As String, ByVal prms As Parameters) As JetResult
            Throw New NotImplementedException()
        End Function

        Public Shared Function TableNames(ByVal path As String) As List(Of String)
            Throw New NotImplementedException()
        End Function

        Public Shared Function TableColumns(ByVal path As String, ByVal table As String) As List(Of JetColumn)
            Throw New NotImplementedException()
        End Function

        Public Shared Sub AddColumn(ByVal path As String, ByVal table As String, ByVal f As Field)
            Throw New NotImplementedException()
        End Sub

        Public Shared Function Insert(ByVal path As String, ByVal table As String, ByVal names As List(Of String), ByVal vals As List(Of Object)) As Long
            Throw New NotImplementedException()
        End Function

        Public Shared Sub UpdateRow(ByVal path As String, ByVal table As String, ByVal names As List(Of String), ByVal vals As List(Of Object), ByVal rid As Long)
            Throw New NotImplementedException()
        End Sub

        Public Shared Function ReadRow(ByVal path As String, ByVal table As String, ByVal cols As List(Of JetColumn), ByVal rid As Long) As Object()
            Throw New NotImplementedException()
        End Function

        Public Shared Function Fill(ByVal path As String, ByVal sql As String, ByVal vals As List(Of Object), ByVal dt As DataTable) As Integer
            Throw New NotImplementedException()
        End Function

        Public Shared Sub Compact(ByVal src As String, ByVal dst As String)
            Throw New NotImplementedException()
        End Sub

        Public Shared Function ToColumn(ByVal v As Object, ByVal daoType As Integer, ByVal size As Integer) As Object
            Return v
        End Function

        Public Shared Function FromColumn(ByVal v As Object, ByVal daoType As Integer) As Object
            Return v
        End Function
    End Class

End Namespace
