''' <summary>
''' Adds a partner, or edits the one whose code is in PARTNER_SIFRA when UREDJIVANJE_PART is 1, for
''' the posting windows and frmNeispravniPartneri: the partner register's own add/edit panel
''' (GroupBox1 with Button3/Button4/Button6) shown on its own. Saving or closing the panel closes
''' the window.
''' </summary>
Public Class frmDodajPartnera
    Inherits frmPartneri

    Private Sub frmDodajPartnera_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The register's grid holds every partner; the one to edit becomes its current row.
        Dim red As DataGridViewRow = Nothing
        If UREDJIVANJE_PART = 1 Then
            red = DataGridView1.Rows.Cast(Of DataGridViewRow).FirstOrDefault(Function(r) r.Cells(1).Value.ToString = PARTNER_SIFRA)
        End If
        If red Is Nothing Then
            Text = "Dodavanje partnera"
            Button3_Click(Nothing, Nothing)
        Else
            Text = "Uredjivanje partnera"
            DataGridView1.CurrentCell = red.Cells(1)
            Button4_Click(Nothing, Nothing)
            GroupBox1.Text = " Uredjivanje partnera"
        End If

        For Each c As Control In Controls
            c.Visible = c Is GroupBox1
        Next
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        ClientSize = New Size(GroupBox1.Width + 24, GroupBox1.Height + 24)
        GroupBox1.Location = New Point(12, 12)
    End Sub

    Private Sub GroupBox1_VisibleChanged(sender As Object, e As EventArgs) Handles GroupBox1.VisibleChanged
        ' Button6 (save) and Button7 (close) hide the panel.
        If Visible AndAlso Not GroupBox1.Visible Then BeginInvoke(New MethodInvoker(AddressOf Close))
    End Sub
End Class
