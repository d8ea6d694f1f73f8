Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Drawing.Printing

Partial Public Class frmKnjizenje
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' In VB the bound is the top index, so these arrays hold 101, 13 and 100 slots, starting from
    ''' 0.
    ''' </summary>
    Public Predvidjeno(100) As Integer
    ''' <summary>
    ''' Izabrano_Za_Brisanje has bound 100 like Predvidjeno, so indexes 0 through 100 are valid in
    ''' both.
    ''' </summary>
    Dim Izabrano_Za_Brisanje(100) As Long
    ''' <summary>
    ''' KontoPr and StranaPr share bound 12, giving 13 slots each, so one index can address both
    ''' together.
    ''' </summary>
    Dim KontoPr(12) As String
    Dim StranaPr(12) As Boolean
    ''' <summary>
    ''' Each of these twelve arrays has bound 99, giving 100 slots from 0 to 99, one fewer than
    ''' Predvidjeno.
    ''' </summary>
    Dim OpisRG0(99) As String, OpisRG1(99) As String, OpisRG2(99) As String
    Dim TipDokRG0(99) As String, TipDokRG1(99) As String, TipDokRG2(99) As String
    Dim OpisAG0(99) As String, OpisAG1(99) As String, OpisAG2(99) As String
    Dim TipDokAG0(99) As String, TipDokAG1(99) As String, TipDokAG2(99) As String
    Dim mRow As Integer = 0, newpage As Boolean = True
    ''' <summary>
    ''' One combo box cell is created with the form and held for its whole lifetime.
    ''' </summary>
    Dim cell As New DataGridViewComboBoxCell()
    Dim ColIndex, RowIndexA, Sort, Sakriti, Uredjivanje, Uredjenje_Stavki, SA_GRIDA, NalogKnjizen As Integer
    Dim FilterOdradjen, IndexKolone, IndexTrazenja, PromjenaIndexaComba As Integer
    Dim Dozvoljeno, MouseDownX, MouseDownY As Integer
    Dim KomboKlik2, KomboKlik3, KomboKlikA1, KomboKlikA2, KomboKlikA3 As Integer
    Dim OpisRUCNO As String = "", OpisAUTO As String = ""

    ''' <summary>
    ''' InitializeComponent must run before any control on the form is used.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally ensures the base form still disposes even when releasing the components throws.
        Try
            ' AndAlso skips components.Dispose when components is Nothing, and when disposing is
            ' False nothing here is released.
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
