' A module for printing routines; stampajAnalitiku takes one Konto string argument, passed by
' value.
Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Microsoft.Office.Interop
Imports Microsoft.Office
Imports System.Drawing.Printing
Imports System.Security.Cryptography
Imports System.Reflection

Module modStampanjePrinter
    Sub stampajAnalitiku(ByVal Konto As String)


    End Sub


End Module
