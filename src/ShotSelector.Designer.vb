<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ShotSelector
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pictureBox1 = New System.Windows.Forms.PictureBox
        Me.StatusPanel = New System.Windows.Forms.Panel
        Me.progressBar1 = New System.Windows.Forms.ProgressBar
        Me.label1 = New System.Windows.Forms.Label
        CType(Me.pictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'pictureBox1
        '
        Me.pictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.pictureBox1.Cursor = System.Windows.Forms.Cursors.Cross
        Me.pictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.pictureBox1.Name = "pictureBox1"
        Me.pictureBox1.Size = New System.Drawing.Size(284, 262)
        Me.pictureBox1.TabIndex = 1
        Me.pictureBox1.TabStop = False
        Me.pictureBox1.Visible = False
        AddHandler Me.pictureBox1.MouseMove, AddressOf Me.PictureBox1MouseMove
        AddHandler Me.pictureBox1.MouseDown, AddressOf Me.PictureBox1MouseDown
        AddHandler Me.pictureBox1.MouseUp, AddressOf Me.PictureBox1MouseUp
        '
        'StatusPanel
        '
        Me.StatusPanel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.StatusPanel.BackColor = System.Drawing.SystemColors.Control
        Me.StatusPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.StatusPanel.Controls.Add(Me.progressBar1)
        Me.StatusPanel.Controls.Add(Me.label1)
        Me.StatusPanel.Location = New System.Drawing.Point(48, 96)
        Me.StatusPanel.Name = "StatusPanel"
        Me.StatusPanel.Size = New System.Drawing.Size(192, 62)
        Me.StatusPanel.TabIndex = 2
        Me.StatusPanel.Visible = False
        '
        'progressBar1
        '
        Me.progressBar1.Location = New System.Drawing.Point(8, 28)
        Me.progressBar1.MarqueeAnimationSpeed = 0
        Me.progressBar1.Name = "progressBar1"
        Me.progressBar1.Size = New System.Drawing.Size(176, 24)
        Me.progressBar1.TabIndex = 1
        '
        'label1
        '
        Me.label1.Location = New System.Drawing.Point(8, 8)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(176, 16)
        Me.label1.TabIndex = 0
        Me.label1.Text = "Reading text..."
        '
        'ShotSelector
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(72, Byte), Integer), CType(CType(63, Byte), Integer), CType(CType(99, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(284, 262)
        Me.Controls.Add(Me.StatusPanel)
        Me.Controls.Add(Me.pictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "ShotSelector"
        Me.ShowInTaskbar = False
        Me.Text = "ShotSelector"
        Me.TopMost = True
        Me.TransparencyKey = System.Drawing.Color.FromArgb(CType(CType(72, Byte), Integer), CType(CType(63, Byte), Integer), CType(CType(99, Byte), Integer))
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        AddHandler Me.KeyPress, AddressOf Me.ShotSelectorKeyPress
        CType(Me.pictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private label1 As System.Windows.Forms.Label
    Private progressBar1 As System.Windows.Forms.ProgressBar
    Private StatusPanel As System.Windows.Forms.Panel
    Friend pictureBox1 As System.Windows.Forms.PictureBox

End Class
