<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class firmwareUpdate
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lbInfo = New System.Windows.Forms.ListBox
        Me.SuspendLayout()
        '
        'lbInfo
        '
        Me.lbInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbInfo.Name = "lbInfo"
        Me.lbInfo.TabIndex = 0
        '
        'firmwareUpdate
        '
        Me.ClientSize = New System.Drawing.Size(360, 220)
        Me.Controls.Add(Me.lbInfo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "firmwareUpdate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Firmware Update"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lbInfo As System.Windows.Forms.ListBox
End Class
