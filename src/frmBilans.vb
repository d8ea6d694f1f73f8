''' <summary>
''' Bruto bilans (trial balance): the user picks the period and the levels to show, IzradiBilans
''' fills brutobilans in the temp mdb, and frmStampanje shows it as repBilans.
''' </summary>
Public Class frmBilans
    Private Sub frmBilans_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The whole business year is offered by default.
        DateTimePicker1.Value = DateSerial(Val(POSLOVNA_GODINA), 1, 1)
        DateTimePicker2.Value = DateSerial(Val(POSLOVNA_GODINA), 12, 31)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' IzradiBilans compares the posting dates as yyMMdd numbers.
        BILANS_OD = CInt(Format(DateTimePicker1.Value, "yyMMdd"))
        BILANS_DO = CInt(Format(DateTimePicker2.Value, "yyMMdd"))
        BILANS_ODD = Format(DateTimePicker1.Value, "dd.MM.yyyy")
        BILANS_DOO = Format(DateTimePicker2.Value, "dd.MM.yyyy")

        ProgressBar1.Visible = True
        IzradiBilans(CheckBox1.Checked, CheckBox2.Checked, CheckBox3.Checked, CheckBox4.Checked, CheckBox5.Checked,
                     "", "", "", "", 1, Trim(TextBox1.Text))
        ProgressBar1.Visible = False

        AKTIVAN_DOKUMENT = "BILANS"
        Dim frmstampa As New frmStampanje
        frmstampa.MdiParent = frmMain
        frmstampa.WindowState = FormWindowState.Maximized
        frmstampa.Show()
        Me.Close()
    End Sub
End Class
