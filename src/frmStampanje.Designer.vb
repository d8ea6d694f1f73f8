<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStampanje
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
        Me.Viewer = New CrystalDecisions.Windows.Forms.CrystalReportViewer()
        Me.SuspendLayout()
        '
        'Viewer
        '
        Me.Viewer.ActiveViewIndex = -1
        Me.Viewer.AllowDrop = True
        Me.Viewer.AutoSize = True
        Me.Viewer.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Viewer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Viewer.Cursor = System.Windows.Forms.Cursors.Default
        Me.Viewer.DisplayStatusBar = False
        Me.Viewer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Viewer.EnableDrillDown = False
        Me.Viewer.EnableRefresh = False
        Me.Viewer.Location = New System.Drawing.Point(0, 0)
        Me.Viewer.Name = "Viewer"
        Me.Viewer.ShowGroupTreeButton = False
        Me.Viewer.ShowLogo = False
        Me.Viewer.Size = New System.Drawing.Size(1009, 741)
        Me.Viewer.TabIndex = 0
        Me.Viewer.ToolPanelView = CrystalDecisions.Windows.Forms.ToolPanelViewType.None
        '
        'frmStampanje
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1009, 741)
        Me.Controls.Add(Me.Viewer)
        Me.Name = "frmStampanje"
        Me.Text = "Pregled štampe"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents Viewer As CrystalDecisions.Windows.Forms.CrystalReportViewer
End Class
