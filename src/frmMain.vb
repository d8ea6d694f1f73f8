' Declares the main window's menus, toolbar buttons, labels, combo boxes, picture box and button
' as controls whose events the form can handle, plus private integer and string fields that hold
' state for each form instance. The Imports bring the Crystal Reports engine, threading, printing,
' SQL Server and OLE DB client, and 2D drawing namespaces into scope, so the class can use their
' types without qualifying them.
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Threading
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Typed as the IContainer interface, so any container implementation can be assigned; it holds
    ''' Nothing until something assigns it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Friend makes each control reachable from other code in the same assembly, and WithEvents
    ''' lets Handles clauses bind to its events; assigning a different instance to one of these
    ''' fields detaches the handlers from the old control and attaches them to the new one.
    ''' </summary>
    Friend WithEvents ContentsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents HelpMenu As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As ToolStripSeparator
    Friend WithEvents AboutToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ArrangeIconsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CloseAllToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents NewWindowToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents WindowsMenu As ToolStripMenuItem
    Friend WithEvents CascadeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TileVerticalToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TileHorizontalToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OptionsToolStripMenuItem As ToolStripMenuItem
    ''' <summary>
    ''' The field has the same name as its type, so inside frmMain the bare name ToolTip in an
    ''' expression refers to this field, not the class.
    ''' </summary>
    Friend WithEvents ToolTip As ToolTip
    Friend WithEvents PrintPreviewToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PrintToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents PrintSetupToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SaveAsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FileMenu As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    ''' <summary>
    ''' Same naming as ToolTip: within the form, an unqualified MenuStrip in an expression means
    ''' this field.
    ''' </summary>
    Friend WithEvents MenuStrip As MenuStrip
    Friend WithEvents EditMenu As ToolStripMenuItem
    Friend WithEvents UndoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RedoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents CutToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CopyToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ViewMenu As ToolStripMenuItem
    Friend WithEvents ToolBarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents StatusBarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolsMenu As ToolStripMenuItem
    Friend WithEvents NewToolStripButton As ToolStripButton
    Friend WithEvents OpenToolStripButton As ToolStripButton
    Friend WithEvents SaveToolStripButton As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents PrintToolStripButton As ToolStripButton
    Friend WithEvents PrintPreviewToolStripButton As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    ''' <summary>
    ''' Same naming as ToolTip: within the form, an unqualified ToolStrip in an expression means
    ''' this field.
    ''' </summary>
    Friend WithEvents ToolStrip As ToolStrip
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Label1 As Label
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents ComboBox2 As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents ComboBox3 As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents MojProfilUMiterouToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RegistracijaProgramaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AzuriratjPodatkeOPartnerimaUDnevnikuKnjizenjaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PopraviSifrePartenaraToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItem6 As ToolStripMenuItem
    Friend WithEvents Azurirati4700SaPodacimaOPartnerimaIOsnovicomPDVaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents IspraviKontaKupacaDaBuduBezAnaltikePoPoslovnimJedinicamaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As ToolStripSeparator
    Friend WithEvents ZamjenaStarihKontaSaNovimToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem12 As ToolStripSeparator
    Friend WithEvents DodajKorisnikaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PromijeniSifruToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem13 As ToolStripSeparator
    Friend WithEvents SravniStanjeDnevnikaNaDvijeDecimaleToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem14 As ToolStripSeparator
    Friend WithEvents ZakljucajGodinuZaDaljnjeIzmjeneToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Label5 As Label
    Friend WithEvents Button22 As Button
    Friend WithEvents ZamijeniKontoSaKontomUDnevnikuKnjizenjaToolStripMenuItem As ToolStripMenuItem

    'Gašenje djece bez ikakvog pitanja
    Private PorukaIzlazak As Integer
    'Ako ima zabrane knjiženja znači da nisu zatvorena knjiženja
    Private KnjizenjaImaju As Integer
    ''' <summary>
    ''' Declared as Integer rather than Boolean, so its states are whatever values the code assigns;
    ''' it starts at 0.
    ''' </summary>
    Private ZipovanjeZavrseno As Integer
    'Jeste li sigurni da i vi želite završiti sa poslom - onemogućava prikaz više puta
    Private Pitao As Integer
    'Zakljucna Knjizenja Za Rad
    Private ZAKKNJ As String
    ''' <summary>
    ''' As a String field it starts as Nothing, so code that reads it before any assignment gets
    ''' Nothing.
    ''' </summary>
    Private PSSTANJE As String
    'Redni broj firme
    Private IndexFirme As Integer
    ''' <summary>
    ''' Private instance Integer that starts at 0, so other forms cannot read it directly and each
    ''' frmMain has its own value.
    ''' </summary>
    Private IndexGodine As Integer
    ''' <summary>
    ''' Like the other Integer state fields, it starts at 0 for every new frmMain.
    ''' </summary>
    Private Vraceno As Integer

    ''' <summary>
    ''' An instance field rather than Shared, so every new frmMain starts it again at 0 instead of
    ''' continuing from an earlier window.
    ''' </summary>
    Private m_ChildFormNumber As Integer


End Class
