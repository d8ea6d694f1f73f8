''' <summary>
''' The program's own question dialog: New MessageBox(vrsta, naslov, tekst, da, ne).ShowDialog().
''' Vrsta 1 asks a question with the two buttons given (Yes / No); vrsta 0 only informs, with one
''' button that closes it (OK).
''' </summary>
Public Class MessageBox
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button

    ''' <summary>
    ''' Any Vrsta other than 1 gives the single-button form, and Da is then ignored.
    ''' </summary>
    Public Sub New(ByVal Vrsta As Integer, ByVal Naslov As String, ByVal Tekst As String, ByVal Da As String, ByVal Ne As String)
        Label1 = New System.Windows.Forms.Label()
        Button1 = New System.Windows.Forms.Button()
        Button2 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Label1.Name = "Label1"
        Button1.Name = "Button1"
        Button2.Name = "Button2"
        Label1.Location = New System.Drawing.Point(12, 12)
        Label1.Size = New System.Drawing.Size(416, 110)
        Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Label1.Text = Tekst
        Button1.Location = New System.Drawing.Point(232, 130)
        Button1.Size = New System.Drawing.Size(95, 30)
        Button2.Location = New System.Drawing.Point(333, 130)
        Button2.Size = New System.Drawing.Size(95, 30)
        Button2.Text = Ne
        ' ShowDialog closes the form and returns a button's DialogResult when that button is
        ' clicked.
        Button2.DialogResult = System.Windows.Forms.DialogResult.No
        If Vrsta = 1 Then
            Button1.Text = Da
            Button1.DialogResult = System.Windows.Forms.DialogResult.Yes
            ' Escape answers No here. In the single-button form, Escape answers OK.
            Me.CancelButton = Button2
        Else
            Button1.Text = "OK"
            ' The lone OK button takes Button2's right-hand slot at (333, 130).
            Button1.Location = Button2.Location
            Button1.DialogResult = System.Windows.Forms.DialogResult.OK
            Button2.Visible = False
            Me.CancelButton = Button1
        End If
        ' Enter presses Button1, so it means Yes or OK.
        Me.AcceptButton = Button1
        Me.Controls.Add(Label1)
        Me.Controls.Add(Button1)
        Me.Controls.Add(Button2)
        ' 440x172 leaves a 12-pixel margin: 333 + 95 = 428 and 130 + 30 = 160.
        Me.ClientSize = New System.Drawing.Size(440, 172)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Name = "MessageBox"
        Me.Text = Naslov
        Me.ResumeLayout(False)
    End Sub
End Class
