' Stands in for the Access DAO interop (Microsoft.Office.Interop.Access.Dao), of which the program only calls
' DBEngine.CompactDatabase: here it writes a copy of the SQLite file, with the autonumber counters of emptied
' tables reset as Jet's compaction does.

Namespace Global.Microsoft.Office.Interop.Access.Dao

    Public Class DBEngine
        Public Sub CompactDatabase(ByVal SrcName As String, ByVal DstName As String, Optional ByVal DstLocale As Object = Nothing, Optional ByVal Options As Object = Nothing, Optional ByVal SrcLocale As Object = Nothing)
            Global.DAO.JetSql.Compact(SrcName, DstName)
        End Sub
    End Class

End Namespace
