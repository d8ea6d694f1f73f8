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

        ''' <summary>
        ''' Takes only a DataTable. Crystal Reports also accepts a DataSet, an IEnumerable or a data
        ''' reader here.
        ''' </summary>
        Public Sub SetDataSource(ByVal dataTable As DataTable)
            _redovi = dataTable
        End Sub

        ''' <summary>Reads again every table that has been pointed at a database.</summary>
        Public Overridable Sub Refresh()
            ' Only tables pointed at a file are read, and each read replaces the rows. With
            ' several tables, only the last one's rows remain.
            For Each t As Table In _baza.Tables
                If t.Putanja <> "" Then _redovi = t.Procitaj()
            Next
        End Sub

        ''' <summary>
        ''' Does nothing here, unlike Crystal Reports, which closes the loaded report and frees its
        ''' resources.
        ''' </summary>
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
                ' Crystal Reports also exports to other formats and destinations. Here anything
                ' other than a PDF on disk throws.
                Throw New NotSupportedException("Only a PDF export to a disk file is supported.")
            End If
        End Sub

        Public Sub PrintToPrinter(ByVal nCopies As Integer, ByVal collated As Boolean, ByVal startPageN As Integer, ByVal endPageN As Integer)
            ' Prints on the default printer under the report's type name, not on the printer
            ' chosen in the report's print options.
            Izgled.Stampaj(Me.GetType().Name, Lines(), nCopies, collated, startPageN, endPageN)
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

        ''' <summary>
        ''' Always exactly five sections, whatever the report. In Crystal Reports the sections come
        ''' from the report's design.
        ''' </summary>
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
            ' Only ServerName is kept, and it is used as the .mdb path. User, password and
            ' database name are ignored, unlike in Crystal Reports.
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
        Private Const SirinaKolone As Integer = 40

        Friend Function Redovi(ByVal dok As ReportDocument) As List(Of String)
            Dim r As New List(Of String)
            Dim sekcije = dok.ReportDefinition.Sections
            ' Report and page header: one line per text object; the details section's own text
            ' objects (column headings) on one line; then the rows; then the footers.
            For s = 0 To 1
                For Each o As ReportObject In sekcije(s).ReportObjects
                    If TypeOf o Is TextObject AndAlso DirectCast(o, TextObject).Text <> "" Then r.Add(DirectCast(o, TextObject).Text)
                Next
            Next
            Dim naslovi = TekstoviSekcije(sekcije(2))
            If naslovi <> "" Then r.Add(naslovi)
            If r.Count > 0 Then r.Add("")
            If dok.Rows IsNot Nothing Then r.AddRange(Tabela(dok.Rows, dok.KoloneIzvjestaja))
            For s = 3 To sekcije.Count - 1
                Dim t = TekstoviSekcije(sekcije(s))
                If t <> "" Then r.Add(t)
            Next
            Return r
        End Function

        Private Function TekstoviSekcije(ByVal sekcija As Section) As String
            Dim dijelovi As New List(Of String)
            For Each o As ReportObject In sekcija.ReportObjects
                If TypeOf o Is TextObject AndAlso DirectCast(o, TextObject).Text <> "" Then dijelovi.Add(DirectCast(o, TextObject).Text)
            Next
            Return String.Join("   ", dijelovi)
        End Function

        Private Function Tabela(ByVal dt As DataTable, ByVal kolone As List(Of String)) As List(Of String)
            Dim izabrane As New List(Of DataColumn)
            For Each k In kolone
                If dt.Columns.Contains(k) Then izabrane.Add(dt.Columns(k))
            Next
            If izabrane.Count = 0 Then
                For Each c As DataColumn In dt.Columns
                    If Not String.Equals(c.ColumnName, "ID", StringComparison.OrdinalIgnoreCase) Then izabrane.Add(c)
                Next
            End If
            Dim celije As New List(Of String())
            celije.Add(izabrane.Select(Function(c) c.ColumnName.ToUpper()).ToArray())
            For Each red As DataRow In dt.Rows
                celije.Add(izabrane.Select(Function(c) Celija(red(c))).ToArray())
            Next
            Dim sirine(izabrane.Count - 1) As Integer
            ' A report of one column (lines the program has laid out itself) takes the lines whole.
            Dim najvise = If(izabrane.Count = 1, Integer.MaxValue, SirinaKolone)
            For Each red In celije
                For i = 0 To red.Length - 1
                    sirine(i) = Math.Min(najvise, Math.Max(sirine(i), red(i).Length))
                Next
            Next
            Dim r As New List(Of String)
            For n = 0 To celije.Count - 1
                Dim dijelovi(izabrane.Count - 1) As String
                For i = 0 To izabrane.Count - 1
                    Dim v = celije(n)(i)
                    If v.Length > sirine(i) Then v = v.Substring(0, sirine(i))
                    dijelovi(i) = If(n > 0 AndAlso JeBroj(izabrane(i).DataType), v.PadLeft(sirine(i)), v.PadRight(sirine(i)))
                Next
                r.Add(String.Join(" ", dijelovi).TrimEnd())
                If n = 0 Then r.Add(New String("-"c, sirine.Sum() + sirine.Length - 1))
            Next
            Return r
        End Function

        Private Function JeBroj(ByVal t As Type) As Boolean
            Return t Is GetType(Decimal) OrElse t Is GetType(Double) OrElse t Is GetType(Single) OrElse
                   t Is GetType(Integer) OrElse t Is GetType(Long) OrElse t Is GetType(Short)
        End Function

        Private Function Celija(ByVal v As Object) As String
            If v Is Nothing OrElse IsDBNull(v) Then Return ""
            If TypeOf v Is Decimal OrElse TypeOf v Is Double OrElse TypeOf v Is Single Then Return Format(v, "#,0.00")
            If TypeOf v Is Date Then Return Format(v, "dd.MM.yyyy")
            Return CStr(v).Replace(vbCr, " ").Replace(vbLf, " ")
        End Function

        ''' <summary>Splits the lines into pages of the given height (in lines).</summary>
        Private Function Strane(ByVal linije As List(Of String), ByVal poStrani As Integer) As List(Of List(Of String))
            Dim r As New List(Of List(Of String))
            For i = 0 To Math.Max(linije.Count - 1, 0) Step poStrani
                r.Add(linije.Skip(i).Take(poStrani).ToList())
            Next
            Return r
        End Function

        ''' <summary>Font size (points) at which the widest line fits the width (points) in a monospaced font.</summary>
        Private Function Velicina(ByVal linije As List(Of String), ByVal sirina As Double) As Double
            Dim najduza = If(linije.Count = 0, 1, Math.Max(1, linije.Max(Function(l) l.Length)))
            Return Math.Max(4, Math.Min(9, sirina / (najduza * 0.61)))
        End Function

        Friend Sub UPdf(ByVal linije As List(Of String), ByVal putanja As String)
            If PdfSharp.Fonts.GlobalFontSettings.FontResolver Is Nothing Then PdfSharp.Fonts.GlobalFontSettings.FontResolver = New Fontovi
            Dim pdf As New PdfSharp.Pdf.PdfDocument
            Const Margina As Double = 36
            Dim najduza = If(linije.Count = 0, 0, linije.Max(Function(l) l.Length))
            Dim polozeno = najduza > 110
            Dim sirina = If(polozeno, 842, 595) - 2 * Margina
            Dim visina = If(polozeno, 595, 842) - 2 * Margina
            Dim vel = Velicina(linije, sirina)
            Dim font As New PdfSharp.Drawing.XFont("DejaVu Sans Mono", vel)
            For Each strana In Strane(linije, CInt(Math.Floor(visina / (vel * 1.25))))
                Dim list = pdf.AddPage()
                list.Size = PdfSharp.PageSize.A4
                If polozeno Then list.Orientation = PdfSharp.PageOrientation.Landscape
                Using g = PdfSharp.Drawing.XGraphics.FromPdfPage(list)
                    Dim y = Margina
                    For Each l In strana
                        g.DrawString(l, font, PdfSharp.Drawing.XBrushes.Black, Margina, y, PdfSharp.Drawing.XStringFormats.TopLeft)
                        y += vel * 1.25
                    Next
                End Using
            Next
            ' The program builds Windows paths (appPath & "\nalog....pdf").
            pdf.Save(putanja.Replace("\"c, IO.Path.DirectorySeparatorChar))
        End Sub

        Friend Sub Stampaj(ByVal naziv As String, ByVal linije As List(Of String), ByVal kopija As Integer, ByVal slozeno As Boolean, ByVal od As Integer, ByVal [do] As Integer)
            Using pd As New System.Drawing.Printing.PrintDocument
                pd.DocumentName = naziv
                pd.PrinterSettings.Copies = CShort(Math.Max(1, kopija))
                pd.PrinterSettings.Collate = slozeno
                Dim listovi As List(Of List(Of String)) = Nothing
                Dim font As System.Drawing.Font = Nothing
                Dim sledeca = 0
                AddHandler pd.PrintPage,
                    Sub(s As Object, e As System.Drawing.Printing.PrintPageEventArgs)
                        ' Drawn in points: Mono's PostScript printing scales text and lines alike only in this unit.
                        e.Graphics.PageUnit = System.Drawing.GraphicsUnit.Point
                        Dim okvir As New System.Drawing.RectangleF(e.MarginBounds.Left * 0.72F, e.MarginBounds.Top * 0.72F, e.MarginBounds.Width * 0.72F, e.MarginBounds.Height * 0.72F)
                        If listovi Is Nothing Then
                            Dim vel = Velicina(linije, okvir.Width)
                            font = New System.Drawing.Font(System.Drawing.FontFamily.GenericMonospace, CSng(vel))
                            ' The printer's font may run wider than the estimate: measured, it shrinks to fit.
                            Dim najsira = e.Graphics.MeasureString(linije.OrderByDescending(Function(l) l.Length).FirstOrDefault() & "", font).Width
                            If najsira > okvir.Width Then
                                font.Dispose()
                                font = New System.Drawing.Font(System.Drawing.FontFamily.GenericMonospace, CSng(vel * okvir.Width / najsira))
                            End If
                            listovi = Strane(linije, CInt(Math.Floor(okvir.Height / font.GetHeight(e.Graphics))))
                            ' Pages startPageN to endPageN; 0, 0 prints all.
                            If [do] > 0 AndAlso [do] < listovi.Count Then listovi = listovi.Take([do]).ToList()
                            If od > 0 Then sledeca = Math.Min(od, listovi.Count) - 1
                        End If
                        Dim y = okvir.Top
                        For Each l In listovi(sledeca)
                            e.Graphics.DrawString(l, font, System.Drawing.Brushes.Black, okvir.Left, y)
                            y += font.GetHeight(e.Graphics)
                        Next
                        sledeca += 1
                        e.HasMorePages = sledeca < listovi.Count
                    End Sub
                pd.Print()
                If font IsNot Nothing Then font.Dispose()
            End Using
        End Sub
    End Module

    ''' <summary>PDFsharp finds no fonts of its own on Linux: this gives it DejaVu Sans Mono (Debian fonts-dejavu-core).</summary>
    Friend Class Fontovi
        Implements PdfSharp.Fonts.IFontResolver

        Public Function ResolveTypeface(ByVal familyName As String, ByVal bold As Boolean, ByVal italic As Boolean) As PdfSharp.Fonts.FontResolverInfo Implements PdfSharp.Fonts.IFontResolver.ResolveTypeface
            Return New PdfSharp.Fonts.FontResolverInfo(If(bold, "DejaVuSansMono-Bold", "DejaVuSansMono"))
        End Function

        Public Function GetFont(ByVal faceName As String) As Byte() Implements PdfSharp.Fonts.IFontResolver.GetFont
            Return IO.File.ReadAllBytes("/usr/share/fonts/truetype/dejavu/" & faceName & ".ttf")
        End Function
    End Class

End Namespace

Namespace Global.CrystalDecisions.Shared

    Public Class ConnectionInfo
        Public Property ServerName As String = ""
    End Class

    Public Class TableLogOnInfo
        Public Property ConnectionInfo As New ConnectionInfo
    End Class

    Public Enum ExportDestinationType
        NoDestination = 0
        DiskFile = 1
    End Enum

    ''' <summary>
    ''' Only these formats exist here. Crystal Reports also has word-processor, spreadsheet, text
    ''' and other export formats.
    ''' </summary>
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

    ''' <summary>
    ''' Has no members, while the Crystal class carries a page range: UsePageRange, FirstPageNumber
    ''' and LastPageNumber.
    ''' </summary>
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

        ''' <summary>
        ''' These viewer settings are only stored. Nothing here reads them, whereas the Crystal
        ''' viewer changes its toolbar, panels and drill-down by them.
        ''' </summary>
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
                ' Setting the source lays the report out as text at once. The Crystal viewer
                ' renders formatted pages instead.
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

        ''' <summary>
        ''' Lays the current rows out again, which a plain control Refresh would not do. It does not
        ''' re-read the database.
        ''' </summary>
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
