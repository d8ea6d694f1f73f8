<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAkrobat
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAkrobat))
        Me.Acrobat = New AxAcroPDFLib.AxAcroPDF()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.Acrobat, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Acrobat
        '
        Me.Acrobat.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Acrobat.Enabled = True
        Me.Acrobat.Location = New System.Drawing.Point(0, 0)
        Me.Acrobat.Name = "Acrobat"
        Me.Acrobat.OcxState = CType(resources.GetObject("Acrobat.OcxState"), System.Windows.Forms.AxHost.State)
        Me.Acrobat.Size = New System.Drawing.Size(1006, 674)
        Me.Acrobat.TabIndex = 0
        '
        'Timer1
        '
        Me.Timer1.Interval = 500
        '
        'frmAkrobat
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1006, 674)
        Me.Controls.Add(Me.Acrobat)
        Me.Name = "frmAkrobat"
        Me.Text = "PDF pregled dokumenra"
        CType(Me.Acrobat, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Acrobat As AxAcroPDFLib.AxAcroPDF
    Friend WithEvents Timer1 As Timer
End Class
