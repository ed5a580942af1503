Partial Class Updater
	Inherits System.Windows.Forms.Form
	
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Updater))
		Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
		Me.button1 = New System.Windows.Forms.Button()
		Me.button2 = New System.Windows.Forms.Button()
		Me.Remember = New System.Windows.Forms.CheckBox()
		Me.textBox1 = New System.Windows.Forms.TextBox()
		Me.label1 = New System.Windows.Forms.Label()
		Me.SuspendLayout
		'
		'ProgressBar1
		'
		Me.ProgressBar1.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left or System.Windows.Forms.AnchorStyles.Right)
		Me.ProgressBar1.Location = New System.Drawing.Point(8, 8)
		Me.ProgressBar1.Name = "ProgressBar1"
		Me.ProgressBar1.Size = New System.Drawing.Size(343, 23)
		Me.ProgressBar1.TabIndex = 0
		'
		'button1
		'
		Me.button1.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
		Me.button1.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.button1.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.button1.Location = New System.Drawing.Point(271, 232)
		Me.button1.Name = "button1"
		Me.button1.Size = New System.Drawing.Size(80, 24)
		Me.button1.TabIndex = 2
		Me.button1.Text = "No"
		Me.button1.UseVisualStyleBackColor = true
		AddHandler Me.button1.Click, AddressOf Me.Button1Click
		'
		'button2
		'
		Me.button2.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
		Me.button2.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.button2.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.button2.Location = New System.Drawing.Point(183, 232)
		Me.button2.Name = "button2"
		Me.button2.Size = New System.Drawing.Size(80, 24)
		Me.button2.TabIndex = 3
		Me.button2.Text = "Yes"
		Me.button2.UseVisualStyleBackColor = true
		AddHandler Me.button2.Click, AddressOf Me.Button2Click
		'
		'Remember
		'
		Me.Remember.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.Remember.Location = New System.Drawing.Point(10, 236)
		Me.Remember.Name = "Remember"
		Me.Remember.Size = New System.Drawing.Size(168, 16)
		Me.Remember.TabIndex = 4
		Me.Remember.Text = "Remember this choice"
		Me.Remember.UseVisualStyleBackColor = true
		'
		'textBox1
		'
		Me.textBox1.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left or System.Windows.Forms.AnchorStyles.Right)
		Me.textBox1.Location = New System.Drawing.Point(8, 40)
		Me.textBox1.Multiline = true
		Me.textBox1.Name = "textBox1"
		Me.textBox1.ReadOnly = true
		Me.textBox1.Size = New System.Drawing.Size(343, 184)
		Me.textBox1.TabIndex = 0
		'
		'label1
		'
		Me.label1.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left or System.Windows.Forms.AnchorStyles.Right)
		Me.label1.Location = New System.Drawing.Point(8, 8)
		Me.label1.Name = "label1"
		Me.label1.Size = New System.Drawing.Size(343, 216)
		Me.label1.TabIndex = 5
		'
		'Updater
		'
		Me.AcceptButton = Me.button2
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.CancelButton = Me.button1
		Me.ClientSize = New System.Drawing.Size(359, 264)
		Me.Controls.Add(Me.label1)
		Me.Controls.Add(Me.Remember)
		Me.Controls.Add(Me.button2)
		Me.Controls.Add(Me.button1)
		Me.Controls.Add(Me.ProgressBar1)
		Me.Controls.Add(Me.textBox1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
		Me.MaximizeBox = false
		Me.MinimizeBox = false
		Me.Name = "Updater"
		Me.ShowInTaskbar = false
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Update"
		AddHandler Load, AddressOf Me.UpdaterLoad
		AddHandler FormClosing, AddressOf Me.UpdaterFormClosing
		Me.ResumeLayout(false)
		Me.PerformLayout
	End Sub
	Friend Remember As System.Windows.Forms.CheckBox
	Private button2 As System.Windows.Forms.Button
	Private ProgressBar1 As System.Windows.Forms.ProgressBar
	Private button1 As System.Windows.Forms.Button
	Private textBox1 As System.Windows.Forms.TextBox
	Private label1 As System.Windows.Forms.Label
End Class
