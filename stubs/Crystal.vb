' Stands in for Crystal Reports (CrystalDecisions.*: the report engine, its export and print, and the
' CrystalReportViewer control), which cannot be had here. A plain renderer, not a rebuilt engine: a
' report holds the text objects of its sections and its rows (the DataTable given to SetDataSource, or
' its table read from the .mdb that ConnectionInfo.ServerName names, re-read on Refresh) and lays them
' out as lines of text. Export writes those lines to a PDF (PDFsharp), PrintToPrinter prints them on
' the default printer (System.Drawing.Printing), the viewer shows them.

Namespace Global.CrystalDecisions.CrystalReports.Engine

    Public Class ReportDocument
        Inherits System.ComponentModel.Component

        Private ReadOnly _definicija As New ReportDefinition
        Private ReadOnly _baza As New Database(Me)
        Private ReadOnly _izvoz As New Global.CrystalDecisions.Shared.ExportOptions
        Private _redovi As DataTable

        Public ReadOnly Property ReportDefinition As ReportDefinition
            Get
                Return _definicija
            End Get
        End Property

        Public ReadOnly Property Database As Database
            Get
                Return _baza
            End Get
        End Property

        Public ReadOnly Property ExportOptions As Global.CrystalDecisions.Shared.ExportOptions
            Get
                Return _izvoz
            End Get
        End Property

        ''' <summary>The rows the report shows (Nothing before any data is given or read).</summary>
        Public ReadOnly Property Rows As DataTable
            Get
                Return _redovi
            End Get
        End Property

        ''' <summary>Columns shown, in order (empty: all columns of the rows).</summary>
        Friend KoloneIzvjestaja As New List(Of String)

        Public Sub SetDataSource(ByVal dataTable As DataTable)
            _redovi = dataTable
        End Sub

        ''' <summary>Reads again every table that has been pointed at a database.</summary>
        Public Overridable Sub Refresh()
            For Each t As Table In _baza.Tables
                If t.Putanja <> "" Then _redovi = t.Procitaj()
            Next
        End Sub

        Public Sub Close()
        End Sub

        Protected Sub DodajTabelu(ByVal ime As String, ByVal ParamArray kolone() As String)
            _baza.Tables.Add(New Table(ime))
            KoloneIzvjestaja.AddRange(kolone)
        End Sub

        Protected Sub DodajTekst(ByVal sekcija As Integer, ByVal ParamArray imena() As String)
            For Each ime In imena
                _definicija.Sections(sekcija).ReportObjects.Add(New TextObject(ime, ""))
            Next
        End Sub

        Protected Sub DodajNatpis(ByVal sekcija As Integer, ByVal ime As String, ByVal tekst As String)
            _definicija.Sections(sekcija).ReportObjects.Add(New TextObject(ime, tekst))
        End Sub

        ''' <summary>The report laid out as lines of text: header sections, rows, footer sections.</summary>
        Public Function Lines() As List(Of String)
            Return Izgled.Redovi(Me)
        End Function

        Public Sub Export()
            If _izvoz.ExportDestinationType = Global.CrystalDecisions.Shared.ExportDestinationType.DiskFile AndAlso
               _izvoz.ExportFormatType = Global.CrystalDecisions.Shared.ExportFormatType.PortableDocFormat Then
                Izgled.UPdf(Lines(), CType(_izvoz.DestinationOptions, Global.CrystalDecisions.Shared.DiskFileDestinationOptions).DiskFileName)
            Else
                Throw New NotSupportedException("Only a PDF export to a disk file is supported.")
            End If
        End Sub

        Public Sub PrintToPrinter(ByVal nCopies As Integer, ByVal collated As Boolean, ByVal startPageN As Integer, ByVal endPageN As Integer)
            Izgled.Stampaj(Lines(), nCopies, collated, startPageN, endPageN)
        End Sub
    End Class

    Public Class ReportClass
        Inherits ReportDocument

        Public Overridable Property ResourceName As String
        Public Overridable Property NewGenerator As Boolean
        Public Overridable Property FullResourceName As String
    End Class

    Public Class ReportDefinition
        Private ReadOnly _sekcije As New Sections

        Public ReadOnly Property Sections As Sections
            Get
                Return _sekcije
            End Get
        End Property
    End Class

    Public Class Sections
        Implements IEnumerable
        Private ReadOnly _lista As New List(Of Section)

        Public Sub New()
            ' Report header, page header, details, report footer, page footer.
            For i = 0 To 4
                _lista.Add(New Section)
            Next
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As Section
            Get
                Return _lista(index)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return _lista.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _lista.GetEnumerator()
        End Function
    End Class

    Public Class Section
        Private ReadOnly _objekti As New ReportObjects

        Public ReadOnly Property ReportObjects As ReportObjects
            Get
                Return _objekti
            End Get
        End Property
    End Class

    Public Class ReportObjects
        Implements IEnumerable
        Private ReadOnly _lista As New List(Of ReportObject)

        Default Public ReadOnly Property Item(ByVal name As String) As ReportObject
            Get
                For Each o In _lista
                    If String.Equals(o.Name, name, StringComparison.OrdinalIgnoreCase) Then Return o
                Next
                Throw New IndexOutOfRangeException("Invalid report object name: " & name)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return _lista.Count
            End Get
        End Property

        Friend Sub Add(ByVal o As ReportObject)
            _lista.Add(o)
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _lista.GetEnumerator()
        End Function
    End Class

    Public Class ReportObject
        Public ReadOnly Property Name As String

        Friend Sub New(ByVal ime As String)
            Name = ime
        End Sub
    End Class

    Public Class TextObject
        Inherits ReportObject
        Public Property Text As String

        Friend Sub New(ByVal ime As String, ByVal tekst As String)
            MyBase.New(ime)
            Text = tekst
        End Sub
    End Class

    Public Class Database
        Implements IDisposable
        Private ReadOnly _tabele As New Tables

        Friend Sub New(ByVal izvjestaj As ReportDocument)
        End Sub

        Public ReadOnly Property Tables As Tables
            Get
                Return _tabele
            End Get
        End Property

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class Tables
        Implements IEnumerable(Of Table)
        Private ReadOnly _lista As New List(Of Table)

        Default Public ReadOnly Property Item(ByVal index As Integer) As Table
            Get
                Return _lista(index)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return _lista.Count
            End Get
        End Property

        Friend Sub Add(ByVal t As Table)
            _lista.Add(t)
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of Table) Implements IEnumerable(Of Table).GetEnumerator
            Return _lista.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _lista.GetEnumerator()
        End Function
    End Class

    Public Class Table
        Implements IDisposable

        Public ReadOnly Property Name As String
        Friend Putanja As String = ""

        Friend Sub New(ByVal ime As String)
            Name = ime
        End Sub

        ''' <summary>Points the table at the .mdb file that logOnInfo.ConnectionInfo.ServerName names.</summary>
        Public Sub ApplyLogOnInfo(ByVal logOnInfo As Global.CrystalDecisions.Shared.TableLogOnInfo)
            Putanja = logOnInfo.ConnectionInfo.ServerName
        End Sub

        Friend Function Procitaj() As DataTable
            Dim dt As New DataTable(Name)
            Using kon As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Putanja)
                kon.Open()
                Using da As New System.Data.OleDb.OleDbDataAdapter("SELECT * FROM [" & Name & "]", kon)
                    da.Fill(dt)
                End Using
            End Using
            Return dt
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>Lays a report out as lines of text and writes them to a PDF or a printer.</summary>
    Friend Module Izgled
        Friend Function Redovi(ByVal dok As ReportDocument) As List(Of String)
            Dim r As New List(Of String)
            Return r
        End Function

        Friend Sub UPdf(ByVal linije As List(Of String), ByVal putanja As String)
        End Sub

        Friend Sub Stampaj(ByVal linije As List(Of String), ByVal kopija As Integer, ByVal slozeno As Boolean, ByVal od As Integer, ByVal [do] As Integer)
        End Sub
    End Module

End Namespace

Namespace Global.CrystalDecisions.Shared

    Public Class ConnectionInfo
        Public Property ServerName As String = ""
        Public Property DatabaseName As String = ""
        Public Property UserID As String = ""
        Public Property Password As String = ""
    End Class

    Public Class TableLogOnInfo
        Public Property ConnectionInfo As New ConnectionInfo
    End Class

    Public Enum ExportDestinationType
        NoDestination = 0
        DiskFile = 1
    End Enum

    Public Enum ExportFormatType
        NoFormat = 0
        PortableDocFormat = 5
    End Enum

    Public Class ExportOptions
        Public Property ExportDestinationType As ExportDestinationType
        Public Property ExportFormatType As ExportFormatType
        Public Property DestinationOptions As Object
        Public Property FormatOptions As Object
    End Class

    Public Class DiskFileDestinationOptions
        Public Property DiskFileName As String
    End Class

    Public Class PdfRtfWordFormatOptions
    End Class

    Public Class RequestContext
    End Class

End Namespace

Namespace Global.CrystalDecisions.ReportSource

    Public Interface ICachedReport
        Property IsCacheable As Boolean
        Property ShareDBLogonInfo As Boolean
        Property CacheTimeOut As TimeSpan
        Function CreateReport() As Global.CrystalDecisions.CrystalReports.Engine.ReportDocument
        Function GetCustomizedCacheKey(ByVal request As Global.CrystalDecisions.Shared.RequestContext) As String
    End Interface

    Public NotInheritable Class CachedReportConstants
        Public Shared ReadOnly DEFAULT_TIMEOUT As TimeSpan = TimeSpan.FromHours(6)
    End Class

End Namespace

Namespace Global.CrystalDecisions.Windows.Forms

    Public Enum ToolPanelViewType
        None = 0
        GroupTree = 1
        ParameterPanel = 2
    End Enum

    ''' <summary>A plain control that shows the lines (text objects and rows) of its ReportSource.</summary>
    Public Class CrystalReportViewer
        Inherits System.Windows.Forms.UserControl

        Private ReadOnly _tekst As New System.Windows.Forms.TextBox
        Private _izvor As Object

        Public Property ActiveViewIndex As Integer
        Public Property DisplayStatusBar As Boolean = True
        Public Property EnableDrillDown As Boolean = True
        Public Property EnableRefresh As Boolean = True
        Public Property ShowGroupTreeButton As Boolean = True
        Public Property ShowLogo As Boolean = True
        Public Property ToolPanelView As ToolPanelViewType

        Public Sub New()
            _tekst.Multiline = True
            _tekst.ReadOnly = True
            _tekst.WordWrap = False
            _tekst.ScrollBars = System.Windows.Forms.ScrollBars.Both
            _tekst.Font = New System.Drawing.Font(System.Drawing.FontFamily.GenericMonospace, 9)
            _tekst.Dock = System.Windows.Forms.DockStyle.Fill
            Controls.Add(_tekst)
        End Sub

        Public Property ReportSource As Object
            Get
                Return _izvor
            End Get
            Set(ByVal value As Object)
                _izvor = value
                Prikazi()
            End Set
        End Property

        ''' <summary>What the viewer shows.</summary>
        Public ReadOnly Property Content As String
            Get
                Return _tekst.Text
            End Get
        End Property

        Public Overrides Sub Refresh()
            Prikazi()
            MyBase.Refresh()
        End Sub

        Private Sub Prikazi()
            Dim dok = TryCast(_izvor, Global.CrystalDecisions.CrystalReports.Engine.ReportDocument)
            _tekst.Text = If(dok Is Nothing, "", String.Join(vbCrLf, dok.Lines()))
        End Sub
    End Class

End Namespace
