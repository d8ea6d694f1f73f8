Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
''' <summary>
''' Declares an empty class with no members or behavior.
''' </summary>
Public Class Pod
End Class
