Partial Class NetSync
    Inherits System.Windows.Forms.Form
    
    Private button2 As System.Windows.Forms.Button
    
    Private treeView1 As System.Windows.Forms.TreeView
    Private textBox1 As System.Windows.Forms.TextBox
    Friend progressBar1 As System.Windows.Forms.ProgressBar
    Private button1 As System.Windows.Forms.Button
    ''' <summary>
    ''' Designer variable used to keep track of non-visual components.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    
    ''' <summary>
    ''' Disposes resources used by the form.
    ''' </summary>
    ''' <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    
    ''' <summary>
    ''' This method is required for Windows Forms designer support.
    ''' Do not change the method contents inside the source code editor. The Forms designer might
    ''' not be able to load this method if it was changed manually.
    ''' </summary>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NetSync))
        Me.button1 = New System.Windows.Forms.Button
        Me.progressBar1 = New System.Windows.Forms.ProgressBar
        Me.textBox1 = New System.Windows.Forms.TextBox
        Me.treeView1 = New System.Windows.Forms.TreeView
        Me.button2 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'button1
        '
        Me.button1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button1.Location = New System.Drawing.Point(224, 184)
        Me.button1.Name = "button1"
        Me.button1.Size = New System.Drawing.Size(80, 24)
        Me.button1.TabIndex = 0
        Me.button1.Text = "Close"
        Me.button1.UseVisualStyleBackColor = True
        AddHandler Me.button1.Click, AddressOf Me.Button1Click
        '
        'progressBar1
        '
        Me.progressBar1.Location = New System.Drawing.Point(8, 8)
        Me.progressBar1.Name = "progressBar1"
        Me.progressBar1.Size = New System.Drawing.Size(296, 24)
        Me.progressBar1.TabIndex = 1
        '
        'textBox1
        '
        Me.textBox1.Location = New System.Drawing.Point(8, 40)
        Me.textBox1.Multiline = True
        Me.textBox1.Name = "textBox1"
        Me.textBox1.ReadOnly = True
        Me.textBox1.Size = New System.Drawing.Size(296, 136)
        Me.textBox1.TabIndex = 2
        '
        'treeView1
        '
        Me.treeView1.Location = New System.Drawing.Point(128, 184)
        Me.treeView1.Name = "treeView1"
        Me.treeView1.Size = New System.Drawing.Size(89, 24)
        Me.treeView1.TabIndex = 4
        Me.treeView1.Visible = False
        '
        'button2
        '
        Me.button2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.button2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button2.Location = New System.Drawing.Point(8, 184)
        Me.button2.Name = "button2"
        Me.button2.Size = New System.Drawing.Size(112, 24)
        Me.button2.TabIndex = 5
        Me.button2.Text = "Updated Briefs..."
        Me.button2.UseVisualStyleBackColor = True
        AddHandler Me.button2.Click, AddressOf Me.Button2Click
        '
        'NetSync
        '
        Me.AcceptButton = Me.button1
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.button1
        Me.ClientSize = New System.Drawing.Size(312, 215)
        Me.Controls.Add(Me.button2)
        Me.Controls.Add(Me.treeView1)
        Me.Controls.Add(Me.textBox1)
        Me.Controls.Add(Me.progressBar1)
        Me.Controls.Add(Me.button1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "NetSync"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Synchronize"
        AddHandler Me.Shown, AddressOf Me.NetSyncShown
        AddHandler Me.FormClosing, AddressOf Me.NetSyncFormClosing
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
