' Handles closing of the booking form. On each close attempt it reads whether the current order is
' posted and temporarily saved, and stores that in shared globals. It then saves the column widths
' of three grids to an INI file next to the application. It removes unfinished rows from the entry
' grid. If the order was not temporarily saved, it asks once whether to save, and a Yes answer
' keeps the form open.
Imports System.Data.SqlClient
Partial Public Class frmKnjizenje
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Control fields of the form, declared WithEvents so handlers can attach to them through
    ''' Handles clauses.
    ''' </summary>
    Friend WithEvents ToolStripButton15 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton16 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton17 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton18 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton19 As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents ToolStripButton20 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton21 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Button511 As System.Windows.Forms.Button
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton22 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton23 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton8 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox19 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SakrijKolonuToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrikažiKoloneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton24 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton25 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton26 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Timer8 As System.Windows.Forms.Timer
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton27 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
    Friend WithEvents Label66 As System.Windows.Forms.Label

    Private Sub ContextMenuStrip1_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs)

    End Sub

    Private Sub ZakljuciToolStripMenuItem_Click(sender As Object, e As EventArgs)

    End Sub


    ''' <summary>
    ''' Steps run in a fixed order: globals are updated before the early exit for special forms, and
    ''' grid cleanup runs before the prompt, so even a cancelled close leaves the grid without blank
    ''' rows and with adding disabled.
    ''' </summary>
    Private Sub frmKnjizenje_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Cursor = Cursors.WaitCursor

        ' Both results are compared with 1 below, and together they decide whether the order
        ' number is published and whether the user is prompted.
        NalogKnjizen = NalogProknjizen()
        NalogPSpremljen = NalogSpremljenPrivremeno()

        ' The Label3 number becomes the active posted order only when both values are 1; otherwise
        ' these globals stay as they were unless the prompt sets them.
        If NalogKnjizen = 1 And NalogPSpremljen = 1 Then
            FIRMA_AKTIVAN_NALOG_BROJ = Label3.Text
            FIRMA_AKTIVAN_NALO_PROKNJIZEN = 1
        End If

        'ako posebne forme mijenjaju nalog
        If PDV_PRIJAVA = 1 Or IZVOD_KNJ = 1 Then Exit Sub

        'SPREMANJE KARAKTERISTIKA GRIDA
        On Error Resume Next
        ' From here on errors are skipped one statement at a time, so a failed INI write or grid
        ' access does not stop the close.
        Dim k As Integer, ini As IniFile
        ini = New IniFile(appPath & "\quaviria.ini")
        ' Each width goes under one section per grid, keyed by Str(k), which adds a leading space,
        ' so column 3 is stored under key " 3". This loop starts at 1, so the first column of
        ' DataGridPart is never saved.
        For k = 1 To DataGridPart.Columns.Count - 1
            ini.PutINISetting("KNJIZENJEDATAGRID3", Str(k), DataGridPart.Columns(k).Width)
        Next
        For k = 0 To DataGridView2.Columns.Count - 1
            ini.PutINISetting("KNJIZENJEDATAGRID2", Str(k), DataGridView2.Columns(k).Width)
        Next
        For k = 0 To DataGridKonto.Columns.Count - 1
            ini.PutINISetting("KNJIZENJEDATAGRID5", Str(k), DataGridKonto.Columns(k).Width)
        Next

        Panel1.Visible = False
        Panel2.Visible = False

        IZ_KNJIZENJA = 0
        ' Commits any cell still being edited, so a value just typed into column 18 counts in the
        ' check below.
        DataGridView2.EndEdit()
        If DataGridView2.RowCount > 0 Then
            ' The loop runs backwards because RemoveAt shifts later rows up. With rows 1 and 3
            ' blank, removing row 3 first leaves row 1 at its index.
            For k = DataGridView2.Rows.Count - 1 To 0 Step -1
                If DataGridView2.Rows(k).Cells(18).Value.ToString() = "" Then
                    DataGridView2.Rows.RemoveAt(k)
                End If
            Next
        End If
        ' Disabling user additions keeps a new blank entry row from showing again after the
        ' cleanup.
        DataGridView2.AllowUserToAddRows = False

        If NalogPSpremljen = 1 Then
        Else
            ' Once PITAO is 1, later close attempts skip the question and proceed.
            If PITAO = 0 Then
                ' The cursor is reset before the message box so the user does not answer under a
                ' wait cursor.
                Me.Cursor = Cursors.Default
                Dim odgovor As Integer = MsgBox("Nalog nije privremeno spremljen !" & Chr(13) & Chr(10) & "Ukoliko ga ne spremite nećete " & Chr(13) & Chr(10) & "imati promjene koje su učinjene." & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "Da li želite spremiti promjene koje ste učinili", vbYesNo)
                PITAO = 1
                ' 7 is the vbNo result. On No, the close goes on without saving and the main form
                ' swaps the order menu for the file menu. On Yes, the close is cancelled and the
                ' order is marked active but not posted.
                If odgovor = 7 Then
                    frmMain.NalogToolStripMenuItem.Visible = False
                    frmMain.FileMenu.Visible = True
                Else
                    e.Cancel = True
                    FIRMA_AKTIVAN_NALOG_BROJ = Label3.Text
                    FIRMA_AKTIVAN_NALO_PROKNJIZEN = 0
                End If
            End If
        End If

5:
1000:
        ' Restores the normal cursor that was set to waiting at the start of the handler.
        Me.Cursor = Cursors.Default

    End Sub

End Class
