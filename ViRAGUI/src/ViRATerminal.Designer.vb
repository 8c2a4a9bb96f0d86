<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ViRATerminal
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lbTerminal = New System.Windows.Forms.ListBox
        Me.txbTerminalCmd = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'lbTerminal
        '
        Me.lbTerminal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbTerminal.Font = New System.Drawing.Font("Courier New", 8.25!)
        Me.lbTerminal.Name = "lbTerminal"
        Me.lbTerminal.TabIndex = 1
        '
        'txbTerminalCmd
        '
        Me.txbTerminalCmd.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.txbTerminalCmd.Name = "txbTerminalCmd"
        Me.txbTerminalCmd.TabIndex = 0
        '
        'ViRATerminal
        '
        Me.ClientSize = New System.Drawing.Size(420, 360)
        Me.Controls.Add(Me.lbTerminal)
        Me.Controls.Add(Me.txbTerminalCmd)
        Me.Name = "ViRATerminal"
        Me.Text = "ViRA Terminal"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbTerminal As System.Windows.Forms.ListBox
    Friend WithEvents txbTerminalCmd As System.Windows.Forms.TextBox
End Class
