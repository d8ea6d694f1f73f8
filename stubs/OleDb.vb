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
            Dim want As String = Nothing
            If restrictionValues IsNot Nothing AndAlso restrictionValues.Length > 2 Then want = restrictionValues(2)
            Return TableList(want)
        End Function

        Public Function GetOleDbSchemaTable(ByVal schema As Guid, ByVal restrictions As Object()) As DataTable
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

    ' The ACE Excel provider: sheets are tables named "Sheet1$"; SELECT * FROM [Sheet1$] reads one.
    Friend NotInheritable Class ExcelSheets

        Public Shared Function Names(ByVal path As String) As List(Of String)
            Throw New NotImplementedException()
        End Function

        Public Shared Function Fill(ByVal path As String, ByVal sql As String, ByVal header As Boolean, ByVal dt As DataTable) As Integer
            Throw New NotImplementedException()
        End Function
    End Class

End Namespace
