' Keeps a cash-desk journal in two DAO Access files: a per-firm, per-year temporary
' knjizenjaTMP.mdb where rows are edited, and the year's knjizenja.mdb where they are stored.
' Saving replaces the stored rows for the picker's date and BLAGAJNAD with the temporary rows.
' DnevnikSPremljen compares the two copies, and the new, open and close actions use it to decide
' whether to offer a save first. SpremiNalogBL posts the temporary dnevniktmpbl rows into dnevnik
' under an order number and writes a header row with running totals to nalozi in both files. Each
' handler opens and closes its own databases, and the grids reload through the date picker, Timer3
' and the refresh routines.
Partial Public Class frmDnevnikBlagajne
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    ''' <summary>
    ''' One-shot timer: ToolStripButton8 enables it after clearing the temporary tables, and
    ''' Timer3_Tick disables it again before reloading the grids.
    ''' </summary>
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents ToolStripLabel3 As System.Windows.Forms.ToolStripLabel
    ''' <summary>
    ''' Its text is the cash balance as a number; the print and preview handlers append " KM" to it
    ''' before storing it in ModQUAVIRIA.SaldoBlagajne.
    ''' </summary>
    Friend WithEvents Label6 As System.Windows.Forms.Label

    ''' <summary>
    ''' A single report instance kept for the form's lifetime, so each print sets its logon and text
    ''' objects again before printing.
    ''' </summary>
    Private Dok As New repDnevnikBlagajna

    ''' <summary>
    ''' Returns the order number used. "U PRIPREMI" gets a new number from BROJNALOGA. Any other
    ''' number has its dnevnik and nalozi rows deleted first, so posting it again rewrites the order
    ''' rather than duplicating it.
    ''' </summary>
    Private Function SpremiNalogBL(ByVal BrojNalogaA As String, ByVal OpisNaloga As String, ByVal DatumOtvaranja As DateTime, ByVal DatumZatvaranja As DateTime, ByVal TekuciDuguje As Decimal, ByVal TekuciPotrazuje As Decimal) As String
        Dim BrNaloga As String

        SpremiNalogBL = ""

        Dim Appw As New DAO.DBEngine

        Dim DBTmp As DAO.Database = Appw.OpenDatabase(appPath + "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")
        Dim SecRsTmp As DAO.Recordset = DBTmp.OpenRecordset("select * from dnevniktmpbl order by id")

        Dim DB As DAO.Database = Appw.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb")
        Dim SecRs As DAO.Recordset = DB.OpenRecordset("dnevnik")

        If BrojNalogaA = "U PRIPREMI" Then
            BrNaloga = BROJNALOGA()
        Else
            BrNaloga = BrojNalogaA
            DB.Execute("delete from dnevnik where brojnaloga = '" & Replace(BrojNalogaA, "'", "''") & "'")
            DB.Execute("delete from nalozi where brojnaloga = '" & Replace(BrojNalogaA, "'", "''") & "'")
        End If

        Dim ZagUk As Decimal
        Dim ZagUkP As Decimal

        ' Columns from index 2 onward are copied by position, so dnevniktmpbl and dnevnik must
        ' keep the same column order. Field 1 always receives the order number.
        While Not SecRsTmp.EOF
            Application.DoEvents()
            SecRs.AddNew()

            SecRs.Fields(1).Value = BrNaloga

            For i As Integer = 2 To (SecRsTmp.Fields.Count - 1)
                SecRs.Fields(i).Value = SecRsTmp.Fields(i).Value
            Next

            ' The posting date always comes from DATUM_ZAKLJUCENJA, replacing whatever the copied
            ' temporary column held.
            SecRs.Fields("datumknjizenja").Value = CDate(ModQUAVIRIA.DATUM_ZAKLJUCENJA)
            SecRs.Fields("url").Value = 0

            SecRs.Update()

            ' The order number is also written back into the temporary row, so the temporary copy
            ' shows the same number as the stored one.
            SecRsTmp.Edit()
            SecRsTmp.Fields(1).Value = BrNaloga
            SecRsTmp.Update()
            SecRsTmp.MoveNext()
        End While
        SecRsTmp = Nothing
        SecRs = Nothing

        SecRs = DB.OpenRecordset("nalozi")
        SecRsTmp = DBTmp.OpenRecordset("nalozi")
        ZagUk = 0
        ZagUkP = 0

        ' Carried-forward totals cover only orders whose numeric value (Val) is below this one.
        ' The rows just inserted under BrNaloga therefore do not count toward their own opening
        ' balance.
        Dim rstZU As DAO.Recordset = DB.OpenRecordset("select sum(duguje), sum(potrazuje) from dnevnik where val(brojnaloga) < val(" & "'" & Replace(BrNaloga, "'", "''") & "')")

        ' When no earlier orders exist, both sums come back as DBNull and the opening totals stay
        ' zero.
        If IsDBNull(rstZU.Fields(0).Value) And IsDBNull(rstZU.Fields(1).Value) Then
            ZagUk = 0
            ZagUkP = 0
        Else
            ZagUk = ZbirIliNula(rstZU.Fields(0).Value)
            ZagUkP = ZbirIliNula(rstZU.Fields(1).Value)
        End If

        ' Header columns by position: 5–7 are opening debit, credit and balance; 8–10 are this
        ' order's debit, credit and balance; 11–13 are the closing totals. For example, opening
        ' 1000/400 and current 200/50 give 600, 150, 1200, 450 and 750.
        SecRs.AddNew()
        SecRs.Fields(1).Value = BrNaloga
        SecRs.Fields(2).Value = OpisNaloga
        SecRs.Fields(3).Value = CDate(DatumOtvaranja)
        SecRs.Fields(4).Value = CDate(DatumZatvaranja)
        SecRs.Fields(5).Value = CDec(ZagUk)
        SecRs.Fields(6).Value = CDec(ZagUkP)
        SecRs.Fields(7).Value = CDec(ZagUk - ZagUkP)
        SecRs.Fields(8).Value = CDec(TekuciDuguje)
        SecRs.Fields(9).Value = CDec(TekuciPotrazuje)
        SecRs.Fields(10).Value = CDec(TekuciDuguje - TekuciPotrazuje)
        SecRs.Fields(11).Value = CDec(ZagUk + TekuciDuguje)
        SecRs.Fields(12).Value = CDec(ZagUkP + TekuciPotrazuje)
        SecRs.Fields(13).Value = CDec(ZagUk + TekuciDuguje - (ZagUkP + TekuciPotrazuje))
        SecRs.Fields(14).Value = PJ_SIFRA
        SecRs.Fields(15).Value = 0
        SecRs.Fields(16).Value = POSLOVNA_GODINA
        SecRs.Update()

        ' The temporary nalozi table is emptied, so it always ends up holding just the header of
        ' the order posted last, identical to the row written above.
        DBTmp.Execute("delete from nalozi")
        SecRsTmp.AddNew()
        SecRsTmp.Fields(1).Value = BrNaloga
        SecRsTmp.Fields(2).Value = OpisNaloga
        SecRsTmp.Fields(3).Value = CDate(DatumOtvaranja)
        SecRsTmp.Fields(4).Value = CDate(DatumZatvaranja)
        SecRsTmp.Fields(5).Value = CDec(ZagUk)
        SecRsTmp.Fields(6).Value = CDec(ZagUkP)
        SecRsTmp.Fields(7).Value = CDec(ZagUk - ZagUkP)
        SecRsTmp.Fields(8).Value = CDec(TekuciDuguje)
        SecRsTmp.Fields(9).Value = CDec(TekuciPotrazuje)
        SecRsTmp.Fields(10).Value = CDec(TekuciDuguje - TekuciPotrazuje)
        SecRsTmp.Fields(11).Value = CDec(ZagUk + TekuciDuguje)
        SecRsTmp.Fields(12).Value = CDec(ZagUkP + TekuciPotrazuje)
        SecRsTmp.Fields(13).Value = CDec(ZagUk + TekuciDuguje - (ZagUkP + TekuciPotrazuje))
        SecRsTmp.Fields(14).Value = PJ_SIFRA
        SecRsTmp.Fields(15).Value = 0
        SecRsTmp.Fields(16).Value = POSLOVNA_GODINA
        SecRsTmp.Update()

        SpremiNalogBL = BrNaloga

        DB.Close()
        DBTmp.Close()

    End Function

    Private Sub DateTimePicker1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        ' Changing the date reloads the journal grid. DataGridView1_DataBindingComplete may set
        ' the date again from the first row.
        Datagrid1REFRESH()
    End Sub

    ''' <summary>
    ''' Prints one copy of the report straight to the default printer. The report's first table is
    ''' pointed at the temporary file, and header and footer text objects are filled from the picker
    ''' date, ToolStripLabel2, the firm name and the balance.
    ''' </summary>
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ModQUAVIRIA.SaldoBlagajne = Label6.Text & " KM"

        Dim Appw As New DAO.DBEngine
        Dim DBTmp As DAO.Database = Appw.OpenDatabase(appPath + "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")
        Dim SecRsTmp As DAO.Recordset = DBTmp.OpenRecordset("select * from dnevnikblagajne order by id")

        Dim Dataser As String
        Dataser = appPath + "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb"
        Dim myConnectionInfo As New CrystalDecisions.Shared.ConnectionInfo()
        Dim myTableLogonInfo As New CrystalDecisions.Shared.TableLogOnInfo()
        Dim tx As CrystalDecisions.CrystalReports.Engine.TextObject
        With myConnectionInfo
            .ServerName = Dataser
        End With

        myTableLogonInfo.ConnectionInfo = myConnectionInfo

        ' The connection must be applied before Refresh, so the report reads the temporary file of
        ' the current firm and year.
        Dok.Database.Tables(0).ApplyLogOnInfo(myTableLogonInfo)

        tx = Dok.ReportDefinition.Sections(1).ReportObjects("Text30")
        tx.Text = Format(DateTimePicker1.Value, "dd.MM.yyyy") & " god."

        tx = Dok.ReportDefinition.Sections(1).ReportObjects("Text31")
        tx.Text = ToolStripLabel2.Text

        tx = Dok.ReportDefinition.Sections(1).ReportObjects("Text8")
        tx.Text = ModQUAVIRIA.FIRMA_NAZIV

        tx = Dok.ReportDefinition.Sections(4).ReportObjects("Text21")
        tx.Text = ModQUAVIRIA.SaldoBlagajne


        tx = Dok.ReportDefinition.Sections(4).ReportObjects("Text27")
        tx.Text = ModQUAVIRIA.SaldoBlagajne

        Dok.Refresh()


        ' One copy, uncollated; page range 0 to 0 prints every page.
        Dok.PrintToPrinter(1, False, 0, 0)
        DBTmp.Close()

    End Sub

    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        Dim Appw As New DAO.DBEngine
        Dim DBTmp As DAO.Database = Appw.OpenDatabase(appPath + "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")
        Dim SecRsTmp As DAO.Recordset = DBTmp.OpenRecordset("dnevnikblagajne")
        ' The turnover is the sum of ulaz over rows whose tipdok is not '000'. Rows with '000' are
        ' summed apart as DonosPara1. A sum over no rows returns DBNull and is stored as 0.
        SecRsTmp = DBTmp.OpenRecordset("select sum(ulaz) from dnevnikblagajne where tipdok <> '000' ")

        If IsDBNull(SecRsTmp.Fields(0).Value) Then
            ModQUAVIRIA.PrometBlagajne = 0
        Else
            ModQUAVIRIA.PrometBlagajne = SecRsTmp.Fields(0).Value
        End If

        SecRsTmp = DBTmp.OpenRecordset("select sum(ulaz) from dnevnikblagajne where tipdok = '000' ")
        If IsDBNull(SecRsTmp.Fields(0).Value) Then
            ModQUAVIRIA.DonosPara1 = 0
        Else
            ModQUAVIRIA.DonosPara1 = SecRsTmp.Fields(0).Value
        End If


        ModQUAVIRIA.SaldoBlagajne = Label6.Text & " KM"

        ' These ModQUAVIRIA values are set before frmStampanje is shown. Closing it first and then
        ' showing it again makes it open fresh, maximized and owned by frmMain.
        ModQUAVIRIA.PRIKAZ_PDF = 0

        frmStampanje.Close()

        frmStampanje.WindowState = FormWindowState.Maximized
        frmStampanje.Show(frmMain)



        DBTmp.Close()
    End Sub

    Private Sub DataGridView1_RowLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.RowLeave

    End Sub

    Private Sub DataGridView1_DataBindingComplete(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles DataGridView1.DataBindingComplete
        On Error Resume Next
        ' An empty grid has no first row, and the error is ignored so the date stays
        ' unchanged. A different date raises ValueChanged and reloads the grid, once this binding
        ' is done: under Mono a grid bound again inside this event stays empty.
        BeginInvoke(New Action(Of Date)(Sub(d) DateTimePicker1.Value = d), CDate(DataGridView1.Rows(0).Cells(2).Value))
    End Sub

    ''' <summary>
    ''' Copies every temporary row into the stored dnevnikblagajne table. The stored rows for the
    ''' same date and BLAGAJNAD are deleted first, so saving the same day twice leaves one copy.
    ''' </summary>
    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        Me.Cursor = Cursors.WaitCursor

        Dim p As String

        Dim Appw As New DAO.DBEngine
        Dim DBTmp As DAO.Database = Appw.OpenDatabase(appPath + "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")
        Dim SecRsTmp As DAO.Recordset = DBTmp.OpenRecordset("select * from dnevnikblagajne order by id")

        ' With DAO, RecordCount is 0 only for an empty recordset, even before the records are
        ' fully read, so this check is enough to detect an empty journal.
        If SecRsTmp.RecordCount = 0 Then
            Me.Cursor = Cursors.Default
            DBTmp.Close()
            MsgBox("Dnevnik je prazan.")
            Exit Sub
        End If

        Dim DB As DAO.Database = Appw.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb")
        Dim SecRs As DAO.Recordset


        ' The date is compared as a "dd.MM.yyyy" string. DnevnikSPremljen uses the same format, so
        ' both select the same stored rows.
        p = "delete * from dnevnikblagajne where datum = " & "'" & Format(DateTimePicker1.Value, "dd.MM.yyyy") & "'" & " and vrsta = " & BLAGAJNAD
        DB.Execute(p)


        SecRs = DB.OpenRecordset("dnevnikblagajne")
        While Not SecRsTmp.EOF

            With SecRs
                .AddNew()
                ' Field 0 is not copied, so the destination table fills its own id. The bound
                ' comes from the destination's field count.
                For i As Integer = 1 To (SecRs.Fields.Count - 1)
                    .Fields(i).Value = SecRsTmp.Fields(i).Value
                Next
                .Update()
            End With

            SecRsTmp.MoveNext()
        End While

        DB.Close()
        DBTmp.Close()
        Me.Cursor = Cursors.Default

        MsgBox("Dnevnik blagajne je uspjesno spremljen")
    End Sub

    Private Sub ToolStripButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click

        ' The first prompt warns that a journal still "U PRIPREMI" in DataGridView2 will be lost.
        ' The second prompt offers to save. Answering No there still clears both temporary tables.
        If Label3.Text = "U PRIPREMI" And DataGridView2.Rows.Count > 0 Then
            Dim y As Integer = MsgBox("Tekuci dnevnik nije knjizen u finansijsko knjigovodstvo" & vbCrLf & "Istice bi biti izbrisan" & "Da li zelite da nastavite ?", MsgBoxStyle.YesNo)

            If y = vbNo Then Exit Sub
        End If


        Dim v As Integer = DnevnikSPremljen()
        If v = 0 Then
            Dim ii As Integer = MsgBox("Tekuci dnevnik nije spremljen." & vbCrLf & "Da li zelite da ga spremite ?", MsgBoxStyle.YesNoCancel)
            If ii = vbCancel Then Exit Sub
            If ii = vbYes Then ToolStripButton7_Click(Nothing, Nothing)

        End If

        Dim Appw As New DAO.DBEngine
        Dim DBTmp As DAO.Database = Appw.OpenDatabase(appPath + "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")

        DBTmp.Execute("delete * from dnevnikblagajne")
        DBTmp.Execute("delete * from dnevniktmpbl")
        DBTmp.Close()


        ' The grids are not reloaded here directly; Timer3 reloads them on its next tick.
        Timer3.Enabled = True
    End Sub

    Private Sub ToolStripButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click
        ' Same unsaved-changes check as for a new journal, before frmOpenDB is shown with the
        ' journal label in its title.
        Dim v As Integer = DnevnikSPremljen()
        If v = 0 Then
            Dim ii As Integer = MsgBox("Tekuci dnevnik nije spremljen." & vbCrLf & "Da li zelite da ga spremite ?", MsgBoxStyle.YesNoCancel)
            If ii = vbCancel Then Exit Sub
            If ii = vbYes Then ToolStripButton7_Click(Nothing, Nothing)

        End If


        frmOpenDB.Text = "Otvori dnevnik blagajne " & ToolStripLabel2.Text

        frmOpenDB.Show(frmMain)
    End Sub

    Private Sub Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer3.Tick
        ' Disabled first so the tick runs once per enable. Errors from either refresh are skipped
        ' so the tab reset and cursor restore still happen.
        Timer3.Enabled = False
        On Error Resume Next
        Datagrid1REFRESH()
        Datagrid2REFRESH()
        TabControl1.SelectedIndex = 0

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Returns 1 when the temporary journal is empty, or when the values of every field except
    ''' field 0, joined in id order, match the same join over the stored rows for the picker date
    ''' and BLAGAJNAD. Otherwise it returns 0. Field 0 is skipped because ids differ between the two
    ''' files. For example, temporary rows ("A", 5) and stored rows ("A", 5) both give "A5", which
    ''' counts as saved.
    ''' </summary>
    Private Function DnevnikSPremljen() As Integer
        Me.Cursor = Cursors.WaitCursor
        DnevnikSPremljen = 0
        Dim SecRsTmp As DAO.Recordset
        Dim SecRs As DAO.Recordset
        Dim v As String, Tmp As String
        v = ""
        Tmp = ""

        Dim Appw As New DAO.DBEngine
        Dim DBTmp As DAO.Database = Appw.OpenDatabase(appPath + "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")
        SecRsTmp = DBTmp.OpenRecordset("select * from dnevnikblagajne order by id")

        If SecRsTmp.RecordCount = 0 Then
            DnevnikSPremljen = 1
            DBTmp.Close()
            Me.Cursor = Cursors.Default
            Exit Function
        End If
        While Not SecRsTmp.EOF
            Application.DoEvents()
            For i As Integer = 1 To (SecRsTmp.Fields.Count - 1)
                v = v & SecRsTmp.Fields(i).Value
            Next
            SecRsTmp.MoveNext()
        End While
        DBTmp.Close()

        Dim DB As DAO.Database = Appw.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb")
        SecRs = DB.OpenRecordset("select * from dnevnikblagajne where datum = " & "'" & Format(DateTimePicker1.Value, "dd.MM.yyyy") & "'" & " and vrsta = " & BLAGAJNAD & " order by id")
        While Not SecRs.EOF
            Application.DoEvents()
            For i As Integer = 1 To (SecRs.Fields.Count - 1)
                Tmp = Tmp & SecRs.Fields(i).Value
            Next
            SecRs.MoveNext()
        End While
        DB.Close()

        If v = Tmp Then DnevnikSPremljen = 1
        Me.Cursor = Cursors.Default
    End Function


    ''' <summary>
    ''' Cancel keeps the form open, Yes saves then closes, and No closes without saving.
    ''' </summary>
    Private Sub frmDnevnikBlagajne_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Dim v As Integer = DnevnikSPremljen()


        If v = 0 Then
            Dim ii As Integer = MsgBox("Tekuci dnevnik nije spremljen." & vbCrLf & "Da li zelite da ga spremite ?", MsgBoxStyle.YesNoCancel)
            If ii = vbCancel Then
                e.Cancel = True
                Exit Sub
            End If
            If ii = vbYes Then ToolStripButton7_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub DataGridView1_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.RowEnter

    End Sub

    Private Sub DataGridView1_RowValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DataGridView1.RowValidating

    End Sub

    Private Sub DataGridView1_RowHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.RowHeaderMouseClick
        ' Cells(3) holds the row's ordinal number, the same one ToolStripButton5 renumbers.
        ToolStripLabel3.Text = "Odabrana stavka redni broj " & DataGridView1.CurrentRow.Cells(3).Value
    End Sub

    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        If DataGridView1.CurrentRow Is Nothing Then Exit Sub
        Dim i As Integer = MsgBox("Da li ste sigurni da zelite da izbrisete stavku pod rednim brojem " & DataGridView1.CurrentRow.Cells(3).Value, MsgBoxStyle.YesNo)
        If i = vbNo Then Exit Sub
        Dim Appw As New DAO.DBEngine
        Dim DBTmp As DAO.Database = Appw.OpenDatabase(appPath + "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")
        ' The row is deleted from the temporary table by its id in Cells(0), not by its ordinal.
        DBTmp.Execute("delete from dnevnikblagajne where id = " & DataGridView1.CurrentRow.Cells(0).Value)

        ' Ordinals in column 3 are rewritten from 1 in id order to leave no gap. For example,
        ' deleting ordinal 2 of three rows makes the old 3 become 2.
        Dim SecRsTmp As DAO.Recordset = DBTmp.OpenRecordset("select * from dnevnikblagajne order by id")
        Dim br As Integer
        br = 1
        While Not SecRsTmp.EOF
            SecRsTmp.Edit()
            SecRsTmp.Fields(3).Value = br
            SecRsTmp.Update()
            br = br + 1
            SecRsTmp.MoveNext()
        End While
        DBTmp.Close()
        Datagrid1REFRESH()
    End Sub


End Class
