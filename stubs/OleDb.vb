' Stands in for System.Data.OleDb with the Jet 4.0 and ACE 12.0 providers (Mono's OleDb throws "not
' implemented"): a type in the program's own source takes the place of the referenced one. A Jet connection
' reads its .mdb (an SQLite file) through the DAO stand-in's engine (stubs/Dao.vb); an ACE connection whose
' Extended Properties name Excel reads the .xls/.xlsx sheets through ExcelDataReader.

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbSchemaGuid
        Public Shared ReadOnly Tables As New Guid("c8b52229-5cf3-11ce-ade5-00aa0044773d")
    End Class

    Public Class OleDbConnection
        Implements IDisposable
        Public Property ConnectionString As String
        Private isOpen As Boolean

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Friend ReadOnly Property DataSource As String
            Get
                Return ConnPart("Data Source")
            End Get
        End Property

        Friend ReadOnly Property IsExcel As Boolean
            Get
                Return ConnPart("Extended Properties").IndexOf("Excel", StringComparison.OrdinalIgnoreCase) >= 0
            End Get
        End Property

        ' HDR=NO: the first sheet row is data; otherwise it names the columns.
        Friend ReadOnly Property HasHeader As Boolean
            Get
                Return ConnPart("Extended Properties").Replace(" ", "").IndexOf("HDR=NO", StringComparison.OrdinalIgnoreCase) < 0
            End Get
        End Property

        ' A value of the connection string; a string without "=" is taken as the file itself.
        Private Function ConnPart(ByVal key As String) As String
            Dim s As String = If(ConnectionString, "")
            ' Here a string with no "=" counts as the Data Source. The real OleDbConnection
            ' rejects such a string with an ArgumentException as soon as ConnectionString is set.
            If s.IndexOf("="c) < 0 Then Return If(key = "Data Source", s.Trim(), "")
            Dim i As Integer = 0
            While i < s.Length
                Dim eq As Integer = s.IndexOf("="c, i)
                If eq < 0 Then Exit While
                Dim k As String = s.Substring(i, eq - i).Trim()
                Dim j As Integer = eq + 1
                Dim v As String
                If j < s.Length AndAlso s(j) = """"c Then
                    Dim e As Integer = s.IndexOf(""""c, j + 1)
                    If e < 0 Then e = s.Length
                    v = s.Substring(j + 1, e - j - 1)
                    j = s.IndexOf(";"c, e)
                Else
                    Dim e As Integer = s.IndexOf(";"c, j)
                    If e < 0 Then e = s.Length
                    v = s.Substring(j, e - j)
                    j = e
                End If
                If String.Equals(k, key, StringComparison.OrdinalIgnoreCase) Then Return v.Trim()
                If j < 0 Then Exit While
                i = j + 1
            End While
            Return ""
        End Function

        Public ReadOnly Property State As ConnectionState
            Get
                Return If(isOpen, ConnectionState.Open, ConnectionState.Closed)
            End Get
        End Property

        Public Sub Open()
            ' Open only checks that the Data Source file exists, and it ignores the Provider
            ' keyword. The real OleDbConnection fails when no provider is named. It also throws
            ' InvalidOperationException when Open is called on a connection that is already open,
            ' while here the connection simply stays open.
            Dim p As String = Global.DAO.JetSql.FixPath(DataSource)
            If Not IO.File.Exists(p) Then Throw New OleDbException("Could not find file '" & DataSource & "'.")
            isOpen = True
        End Sub

        Public Sub Close()
            isOpen = False
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            isOpen = False
        End Sub

        ' GetSchema("Tables", {catalog, schema, table, type}): one row per table, TABLE_NAME and TABLE_TYPE.
        Public Function GetSchema(ByVal collectionName As String, ByVal restrictionValues As String()) As DataTable
            ' GetSchema ignores collectionName and uses only the third restriction, the table
            ' name. Every row gets TABLE_TYPE "TABLE", and there are only four columns. The real
            ' "Tables" collection has more columns, such as TABLE_GUID and DESCRIPTION, and also
            ' lists views and system tables with their own types.
            Dim want As String = Nothing
            If restrictionValues IsNot Nothing AndAlso restrictionValues.Length > 2 Then want = restrictionValues(2)
            Return TableList(want)
        End Function

        Public Function GetOleDbSchemaTable(ByVal schema As Guid, ByVal restrictions As Object()) As DataTable
            ' The schema Guid and the restrictions are both ignored, so any schema request returns
            ' the same table list. The real method answers for the schema asked and filters by its
            ' restrictions.
            Return TableList(Nothing)
        End Function

        Private Function TableList(ByVal want As String) As DataTable
            If Not isOpen Then Throw New InvalidOperationException("The connection is closed.")
            Dim dt As New DataTable("Tables")
            dt.Columns.Add("TABLE_CATALOG")
            dt.Columns.Add("TABLE_SCHEMA")
            dt.Columns.Add("TABLE_NAME")
            dt.Columns.Add("TABLE_TYPE")
            Dim names As List(Of String) = If(IsExcel, ExcelSheets.Names(Global.DAO.JetSql.FixPath(DataSource)), Global.DAO.JetSql.TableNames(Global.DAO.JetSql.FixPath(DataSource)))
            For Each n As String In names
                If want Is Nothing OrElse String.Equals(n, want, StringComparison.OrdinalIgnoreCase) Then dt.Rows.Add(Nothing, Nothing, n, "TABLE")
            Next
            Return dt
        End Function
    End Class

    Public Class OleDbParameter
        Public Property ParameterName As String
        Public Property Value As Object

        Public Sub New(ByVal name As String, ByVal value As Object)
            ParameterName = name
            Me.Value = value
        End Sub
    End Class

    ' OleDb parameters are bound by position to the ? marks; their names are not used.
    Public Class OleDbParameterCollection
        Implements IEnumerable
        Friend ReadOnly List As New List(Of OleDbParameter)

        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As OleDbParameter
            Dim p As New OleDbParameter(parameterName, value)
            List.Add(p)
            Return p
        End Function

        Public Sub Clear()
            List.Clear()
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As OleDbParameter
            Get
                Return List(index)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.GetEnumerator()
        End Function
    End Class

    Public Class OleDbCommand
        Implements IDisposable
        Public Property CommandText As String
        Public Property Connection As OleDbConnection
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(ByVal cmdText As String, Optional ByVal connection As OleDbConnection = Nothing)
            CommandText = cmdText
            Me.Connection = connection
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Implements IDisposable
        Public Property SelectCommand As OleDbCommand

        Public Sub New()
        End Sub

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            SelectCommand = New OleDbCommand(selectCommandText, selectConnection)
        End Sub

        Public Sub New(ByVal selectCommand As OleDbCommand)
            Me.SelectCommand = selectCommand
        End Sub

        ' Fills (or adds) the table srcTable of the DataSet with the rows of the select command.
        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Dim dt As DataTable
            If dataSet.Tables.Contains(srcTable) Then
                dt = dataSet.Tables(srcTable)
            Else
                dt = dataSet.Tables.Add(srcTable)
            End If
            Return Fill(dt)
        End Function

        Public Function Fill(ByVal dataSet As DataSet) As Integer
            Return Fill(dataSet, "Table")
        End Function

        Public Function Fill(ByVal dataTable As DataTable) As Integer
            Dim cn As OleDbConnection = SelectCommand.Connection
            Dim vals As New List(Of Object)
            For Each p As OleDbParameter In SelectCommand.Parameters
                vals.Add(p.Value)
            Next
            If cn.IsExcel Then Return ExcelSheets.Fill(Global.DAO.JetSql.FixPath(cn.DataSource), SelectCommand.CommandText, cn.HasHeader, dataTable)
            Return Global.DAO.JetSql.Fill(Global.DAO.JetSql.FixPath(cn.DataSource), SelectCommand.CommandText, vals, dataTable)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class OleDbException
        Inherits Exception

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

    ' The ACE Excel provider: each sheet is a table named "Sheet1$"; SELECT * FROM [Sheet1$] reads one, its first
    ' row naming the columns unless HDR=NO (then F1, F2, ...). A column of numbers only (or dates only) keeps
    ' that type; any other column is text.
    Friend NotInheritable Class ExcelSheets

        Private Shared Function Open(ByVal path As String) As DataSet
            Using st As IO.Stream = IO.File.Open(path, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
                Using r As Global.ExcelDataReader.IExcelDataReader = Global.ExcelDataReader.ExcelReaderFactory.CreateReader(st)
                    Dim ds As New DataSet
                    Do
                        Dim t As DataTable = ds.Tables.Add()
                        t.ExtendedProperties("name") = r.Name
                        While r.Read()
                            While t.Columns.Count < r.FieldCount
                                t.Columns.Add("c" & t.Columns.Count, GetType(Object))
                            End While
                            Dim row(t.Columns.Count - 1) As Object
                            For k As Integer = 0 To r.FieldCount - 1
                                row(k) = If(r.GetValue(k), DBNull.Value)
                            Next
                            t.Rows.Add(row)
                        End While
                    Loop While r.NextResult()
                    Return ds
                End Using
            End Using
        End Function

        Public Shared Function Names(ByVal path As String) As List(Of String)
            Dim l As New List(Of String)
            For Each t As DataTable In Open(path).Tables
                l.Add(CStr(t.ExtendedProperties("name")) & "$")
            Next
            Return l
        End Function

        Public Shared Function Fill(ByVal path As String, ByVal sql As String, ByVal header As Boolean, ByVal dt As DataTable) As Integer
            Dim m As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(sql, "from\s+(\[[^\]]*\]|\S+)", Text.RegularExpressions.RegexOptions.IgnoreCase)
            Dim sheet As String = m.Groups(1).Value.Trim("["c, "]"c, "'"c, "`"c)
            If sheet.EndsWith("$") Then sheet = sheet.Substring(0, sheet.Length - 1)
            Dim src As DataTable = Nothing
            For Each t As DataTable In Open(path).Tables
                If String.Equals(CStr(t.ExtendedProperties("name")), sheet, StringComparison.OrdinalIgnoreCase) Then src = t
            Next
            If src Is Nothing Then Throw New OleDbException("The Microsoft Access database engine could not find the object '" & sheet & "$'.")
            Dim first As Integer = If(header AndAlso src.Rows.Count > 0, 1, 0)
            Dim map As New List(Of Integer)
            For k As Integer = 0 To src.Columns.Count - 1
                Dim nm As String = "F" & (k + 1)
                If first = 1 AndAlso Not IsDBNull(src.Rows(0)(k)) AndAlso CStr(src.Rows(0)(k)).Trim() <> "" Then nm = CStr(src.Rows(0)(k)).Trim()
                While dt.Columns.Contains(nm) AndAlso map.Contains(dt.Columns.IndexOf(nm))
                    nm &= "1"
                End While
                Dim ty As System.Type = Nothing
                For r As Integer = first To src.Rows.Count - 1
                    Dim v As Object = src.Rows(r)(k)
                    If IsDBNull(v) Then Continue For
                    ' Every row of the sheet is scanned to pick the column type. The ACE provider
                    ' instead judges a column's type from a sample of its first rows, eight by
                    ' default.
                    Dim vt As System.Type = If(TypeOf v Is Date, GetType(Date), If(TypeOf v Is String OrElse TypeOf v Is Boolean, GetType(String), GetType(Double)))
                    ty = If(ty Is Nothing OrElse ty Is vt, vt, GetType(String))
                Next
                If Not dt.Columns.Contains(nm) Then dt.Columns.Add(nm, If(ty, GetType(String)))
                map.Add(dt.Columns.IndexOf(nm))
            Next
            For r As Integer = first To src.Rows.Count - 1
                Dim dr As DataRow = dt.NewRow()
                For k As Integer = 0 To src.Columns.Count - 1
                    Dim v As Object = src.Rows(r)(k)
                    Dim ct As System.Type = dt.Columns(map(k)).DataType
                    If IsDBNull(v) Then
                        dr(map(k)) = DBNull.Value
                    ElseIf ct Is GetType(String) Then
                        dr(map(k)) = If(TypeOf v Is Date, CDate(v).ToString("dd.MM.yyyy"), Convert.ToString(v, Globalization.CultureInfo.CurrentCulture))
                    Else
                        dr(map(k)) = Convert.ChangeType(v, ct)
                    End If
                Next
                dt.Rows.Add(dr)
            Next
            dt.AcceptChanges()
            Return src.Rows.Count - first
        End Function
    End Class

End Namespace
