<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormDocViRA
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormDocViRA))
        Me.Label2 = New System.Windows.Forms.Label
        Me.txbDescriptionDetailed = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txbReason = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txbSolution = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cbCategorie = New System.Windows.Forms.ComboBox
        Me.cbDescription = New System.Windows.Forms.ComboBox
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 153)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(127, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Detaillierte Beschreibung:"
        '
        'txbDescriptionDetailed
        '
        Me.txbDescriptionDetailed.BackColor = System.Drawing.Color.Black
        Me.txbDescriptionDetailed.ForeColor = System.Drawing.Color.White
        Me.txbDescriptionDetailed.Location = New System.Drawing.Point(12, 169)
        Me.txbDescriptionDetailed.Multiline = True
        Me.txbDescriptionDetailed.Name = "txbDescriptionDetailed"
        Me.txbDescriptionDetailed.ReadOnly = True
        Me.txbDescriptionDetailed.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txbDescriptionDetailed.Size = New System.Drawing.Size(527, 101)
        Me.txbDescriptionDetailed.TabIndex = 5
        Me.txbDescriptionDetailed.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(166, 126)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(95, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Kurzbeschreibung:"
        '
        'txbReason
        '
        Me.txbReason.BackColor = System.Drawing.Color.Black
        Me.txbReason.ForeColor = System.Drawing.Color.DarkOrange
        Me.txbReason.Location = New System.Drawing.Point(12, 289)
        Me.txbReason.Multiline = True
        Me.txbReason.Name = "txbReason"
        Me.txbReason.ReadOnly = True
        Me.txbReason.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txbReason.Size = New System.Drawing.Size(527, 112)
        Me.txbReason.TabIndex = 10
        Me.txbReason.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(4, 273)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(50, 13)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Ursache:"
        '
        'txbSolution
        '
        Me.txbSolution.BackColor = System.Drawing.Color.Black
        Me.txbSolution.ForeColor = System.Drawing.Color.Yellow
        Me.txbSolution.Location = New System.Drawing.Point(15, 420)
        Me.txbSolution.Multiline = True
        Me.txbSolution.Name = "txbSolution"
        Me.txbSolution.ReadOnly = True
        Me.txbSolution.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txbSolution.Size = New System.Drawing.Size(524, 117)
        Me.txbSolution.TabIndex = 12
        Me.txbSolution.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(4, 404)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(42, 13)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Abhilfe:"
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(13, 10)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(198, 99)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 13
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 126)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 13)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Kategorie:"
        '
        'cbCategorie
        '
        Me.cbCategorie.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCategorie.FormattingEnabled = True
        Me.cbCategorie.Location = New System.Drawing.Point(68, 123)
        Me.cbCategorie.Name = "cbCategorie"
        Me.cbCategorie.Size = New System.Drawing.Size(93, 21)
        Me.cbCategorie.TabIndex = 16
        '
        'cbDescription
        '
        Me.cbDescription.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDescription.FormattingEnabled = True
        Me.cbDescription.Location = New System.Drawing.Point(260, 123)
        Me.cbDescription.Name = "cbDescription"
        Me.cbDescription.Size = New System.Drawing.Size(278, 21)
        Me.cbDescription.TabIndex = 17
        '
        'FormDocViRA
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(555, 549)
        Me.Controls.Add(Me.cbDescription)
        Me.Controls.Add(Me.cbCategorie)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.txbSolution)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txbReason)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txbDescriptionDetailed)
        Me.Controls.Add(Me.Label2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.Name = "FormDocViRA"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ViRA - Tipps und Optimierungen"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txbDescriptionDetailed As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txbReason As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txbSolution As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbCategorie As System.Windows.Forms.ComboBox
    Friend WithEvents cbDescription As System.Windows.Forms.ComboBox
End Class
