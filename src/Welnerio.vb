' Lets the user pick a folder into a text box, and prints text through a shared, page-breaking
' printer helper. Closing the form sets UVOZ_UTOKU to 0. Printer.Print splits text into lines,
' queues them and starts a job on one shared PrintDocument. The page handler draws lines from the
' front of that queue top to bottom, removing each one once drawn and requesting another page when
' the space runs out.
Imports System.IO.Compression
Imports System.Data.OleDb


Partial Public Class frmWelnerio
    Inherits System.Windows.Forms.Form

    Friend WithEvents TextBox82 As System.Windows.Forms.TextBox
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog

    Private Sub Label7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
  
    Private Sub TextBox10_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub TextBox8_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub

    Private Sub TextBox9_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub TextBox7_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub TextBox11_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Label19_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        ' The path is copied only when the dialog returns OK, so Cancel leaves the text box
        ' unchanged.
        If (FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            TextBox82.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub frmWelnerio_Closed(sender As Object, e As EventArgs) Handles MyBase.Closed
        UVOZ_UTOKU = 0
    End Sub
End Class


Public Class Printer
    Shared Lines As Queue(Of String) = New Queue(Of String)()
    ''' <summary>
    ''' The size is given in inches (0.16 in), so the printed glyph height does not depend on the
    ''' device's resolution.
    ''' </summary>
    Shared _myfont As Font = New Font(SystemFonts.DefaultFont.FontFamily, 0.16F, FontStyle.Regular, GraphicsUnit.Inch)

    Shared prn As System.Drawing.Printing.PrintDocument = New System.Drawing.Printing.PrintDocument()

    ''' <summary>
    ''' The shared constructor attaches the page handler once, before any Print call can use prn.
    ''' </summary>
    Shared Sub New()
        AddHandler prn.PrintPage, AddressOf PrintPageHandler
    End Sub

    Public Shared Sub Print(text As String)
        ' Splitting with StringSplitOptions.None keeps empty entries, so blank lines print as
        ' blank rows.
        For Each line As String In text.Split({System.Environment.NewLine}, StringSplitOptions.None)
            Lines.Enqueue(line)
        Next
        prn.Print()
    End Sub

    Private Shared Sub PrintPageHandler(ByVal sender As Object, e As System.Drawing.Printing.PrintPageEventArgs)
        Dim printMeasure As StringFormat = New StringFormat()
        Dim ypos = e.PageSettings.HardMarginY

        While Lines.Count > 0
            Dim line = Lines.Peek()
            ' The size is measured within the printable width, so a wrapped line adds its full
            ' wrapped height to ypos.
            Dim size = e.Graphics.MeasureString(line, _myfont, New SizeF(e.PageBounds.Width - (e.PageSettings.HardMarginX * 2),
                                   e.PageBounds.Height - (e.PageSettings.HardMarginY * 2)), printMeasure)
            Dim rectToPrintInto =
                    New RectangleF(e.PageSettings.HardMarginX, ypos, e.PageBounds.Width - (e.PageSettings.HardMarginX * 2),
                                   e.PageBounds.Height - (e.PageSettings.HardMarginY * 2))

            ' A line that would not fit below stays queued for the next page.
            If ypos > e.PageSettings.HardMarginY AndAlso
                    ypos + size.Height > e.PageSettings.Bounds.Height - (e.PageSettings.HardMarginY * 2) Then
                ' This is reached only when something is already on the page, so each page's first
                ' line is always drawn, even one taller than the page.
                e.HasMorePages = True
                Return
            End If

            e.Graphics.DrawString(line, _myfont, Brushes.Black, rectToPrintInto)
            ' A line is dequeued only after it is drawn, so the head of the queue is always the
            ' next line to print.
            Lines.Dequeue()
            ypos += size.Height

            If ypos > e.PageSettings.Bounds.Height - (e.PageSettings.HardMarginY * 2) Then
                e.HasMorePages = True
                Return
            End If
        End While
    End Sub
End Class
