' Lets the user pick a date range, copies matching dnevnikblagajne rows from the company's yearly
' knjizenja.mdb into the PeriodicniBlagajna table of a per-firm temporary database, and then opens
' the print form. Load presets the range. Button2 runs the copy, computes the balance, and stores
' the range and document name in shared variables before showing frmStampanje. The paths and year
' come from globals (appPath, FIRMA_PATH, FIRMA_SIFRA, POSLOVNA_GODINA), which must be set before
' this form is used.
Imports System.Windows.Forms
Imports DAO

Public Class frmPeriodivniBlagajna
    Private Sub frmPeriodivniBlagajna_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The start is day 01 of the month before today, in business year POSLOVNA_GODINA. In
        ' month 03 the text is "01.02." plus that year. In month 01 it is "01.12." of the same
        ' business year, not of the previous calendar year.
        DateTimePicker1.Value = CDate("01." & Format(DateAdd("m", -1, Now), "MM.") & POSLOVNA_GODINA)
        DateTimePicker2.Value = ZadnjiDanuProslomMjesecu(Now)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim dbe As New DAO.DBEngine
        Dim db As DAO.Database = Nothing
        Dim dbKnjizenje As DAO.Database
        Dim rs As DAO.Recordset
        Dim rsBL As DAO.Recordset

        Dim DatumOd As Integer
        Dim DatumDo As Integer

        ' This is opened outside the Try, so if it fails the Finally block never runs; that block
        ' relies on this handle being set.
        dbKnjizenje = dbe.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")
        Try
        ' The target table is emptied first so that each run holds only the rows for the current
        ' range.
        dbKnjizenje.Execute("delete * from PeriodicniBlagajna")
        rs = dbKnjizenje.OpenRecordset("PeriodicniBlagajna")

        ' The dates become yyMMdd integers, which compare in calendar order. For example, day 05,
        ' month 03 and a year ending in 25 give 250305.
        DatumOd = CInt(Format(DateTimePicker1.Value, "yyMMdd"))
        DatumDo = CInt(Format(DateTimePicker2.Value, "yyMMdd"))

        ' db stays Nothing until this call succeeds, and the Finally block checks for that before
        ' closing it.
        db = dbe.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb")

        ' The datum text is rebuilt from its last two, middle two and first two characters into
        ' yyMMdd, so a stored 05.03.25 becomes 250305. This pass takes only tipdok '000' rows
        ' dated exactly on the start date, in id order, so they come first in the output.
        rsBL = db.OpenRecordset("select * from dnevnikblagajne where tipdok = '000'" &
                                "and val(right(datum,2) & mid(datum, 4,2) & left(datum,2)) = '" & DatumOd & "' " &
                                " order by id")
        ' i fills rbr across both passes and keeps counting after the first loop ends.
        Dim i As Integer = 1
        Do While Not rsBL.EOF

            ' DoEvents keeps the window responsive while rows are copied one at a time.
            System.Windows.Forms.Application.DoEvents()
            rs.AddNew()
            rs.Fields("rbr").Value = i
            rs.Fields("datum").Value = rsBL.Fields("datum").Value
            rs.Fields("tem1").Value = rsBL.Fields("tem1").Value
            rs.Fields("tem2").Value = rsBL.Fields("tem2").Value
            ' Rows whose opisd is "Donos" keep opis unchanged. For all other rows, opisd and opis
            ' are joined with " - ".
            If IsDBNull(rsBL.Fields("opisd").Value) OrElse rsBL.Fields("opisd").Value <> "Donos" Then
                rs.Fields("opis").Value = rsBL.Fields("opisd").Value & " - " & rsBL.Fields("opis").Value
            Else
                rs.Fields("opis").Value = rsBL.Fields("opis").Value
            End If
            rs.Fields("ulaz").Value = rsBL.Fields("ulaz").Value
            rs.Fields("izlaz").Value = rsBL.Fields("izlaz").Value
            rs.Update(1)
            i += 1
            rsBL.MoveNext()
        Loop

        rsBL = Nothing

        ' The second pass takes every other document type within the inclusive start-to-end range,
        ' again in id order, and appends it after the first pass.
        rsBL = db.OpenRecordset("select * from dnevnikblagajne where tipdok <> '000'" &
                                "and val(right(datum,2) & mid(datum, 4,2) & left(datum,2)) >= '" & DatumOd & "' " &
                                "and val(right(datum,2) & mid(datum, 4,2) & left(datum,2)) <= '" & DatumDo & "' order by id")


        Do While Not rsBL.EOF

            System.Windows.Forms.Application.DoEvents()
            rs.AddNew()
            rs.Fields("rbr").Value = i
            rs.Fields("datum").Value = rsBL.Fields("datum").Value
            rs.Fields("tem1").Value = rsBL.Fields("tem1").Value
            rs.Fields("tem2").Value = rsBL.Fields("tem2").Value
            If IsDBNull(rsBL.Fields("opisd").Value) OrElse rsBL.Fields("opisd").Value <> "Donos" Then
                rs.Fields("opis").Value = rsBL.Fields("opisd").Value & " - " & rsBL.Fields("opis").Value
            Else
                rs.Fields("opis").Value = rsBL.Fields("opis").Value
            End If
            rs.Fields("ulaz").Value = rsBL.Fields("ulaz").Value
            rs.Fields("izlaz").Value = rsBL.Fields("izlaz").Value
            rs.Update(1)
            i += 1
            rsBL.MoveNext()
        Loop

        Dim rsSaldo As DAO.Recordset
        ' The balance is the total of ulaz minus izlaz over all copied rows. SUM returns Null on
        ' an empty table, and that case is shown as 0.00.
        rsSaldo = dbKnjizenje.OpenRecordset("select sum(ulaz - izlaz) from periodicniblagajna")
        If Not IsDBNull(rsSaldo.Fields(0).Value) Then
            Saldo_Blagajne = Format(rsSaldo.Fields(0).Value, "0.00")
        Else
            Saldo_Blagajne = Format(0, "0.00")
        End If

        Finally
            ' Both databases are closed whether the copy succeeds or throws. An exception still
            ' propagates, so the print form is not opened in that case.
            If db IsNot Nothing Then db.Close()
            dbKnjizenje.Close()
        End Try

        ' The document name and the range, formatted as dd.MM.yyyy, go into shared variables
        ' before the print form is created.
        AKTIVAN_DOKUMENT = "PERIODICNIBLAGAJNA"
        BILANS_ODD = Format(DateTimePicker1.Value, "dd.MM.yyyy")
        BILANS_DOO = Format(DateTimePicker2.Value, "dd.MM.yyyy")

        ' The print form opens as a maximized MDI child of frmMain, and then this dialog closes.
        Dim frmstampa As New frmStampanje
        frmstampa.MdiParent = frmMain
        frmstampa.WindowState = FormWindowState.Maximized
        frmstampa.Show()
        Me.Close()
    End Sub

    Private Sub CrystalReportViewer1_Load(sender As Object, e As EventArgs) Handles CrystalReportViewer1.Load

    End Sub
End Class
