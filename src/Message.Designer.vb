Partial Class Message
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Designer variable used to keep track of non-visual components.
	''' </summary>
	Private components As System.ComponentModel.IContainer
	Private label2 As System.Windows.Forms.Label
	Private linkLabel1 As System.Windows.Forms.LinkLabel
	Private label1 As System.Windows.Forms.Label
	Private MessageTesseract As System.Windows.Forms.Panel
	Private button1 As System.Windows.Forms.Button
	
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Message))
		Me.button1 = New System.Windows.Forms.Button
		Me.MessageTesseract = New System.Windows.Forms.Panel
		Me.linkLabel1 = New System.Windows.Forms.LinkLabel
		Me.label2 = New System.Windows.Forms.Label
		Me.label1 = New System.Windows.Forms.Label
		Me.MessageTesseract.SuspendLayout()
		Me.SuspendLayout()
		'
		'button1
		'
		Me.button1.Anchor = ((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right))
		Me.button1.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.button1.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.button1.Location = New System.Drawing.Point(224, 144)
		Me.button1.Name = "button1"
		Me.button1.Size = New System.Drawing.Size(80, 24)
		Me.button1.TabIndex = 0
		Me.button1.Text = "OK"
		Me.button1.UseVisualStyleBackColor = True
		AddHandler Me.button1.Click, AddressOf Me.Button1Click
		'
		'MessageTesseract
		'
		Me.MessageTesseract.Controls.Add(Me.label1)
		Me.MessageTesseract.Controls.Add(Me.linkLabel1)
		Me.MessageTesseract.Controls.Add(Me.label2)
		Me.MessageTesseract.Location = New System.Drawing.Point(0, 0)
		Me.MessageTesseract.Name = "MessageTesseract"
		Me.MessageTesseract.Size = New System.Drawing.Size(312, 144)
		Me.MessageTesseract.TabIndex = 1
		'
		'linkLabel1
		'
		Me.linkLabel1.Location = New System.Drawing.Point(16, 70)
		Me.linkLabel1.Name = "linkLabel1"
		Me.linkLabel1.Size = New System.Drawing.Size(288, 16)
		Me.linkLabel1.TabIndex = 1
		Me.linkLabel1.TabStop = True
		Me.linkLabel1.Text = "http://www.plugins.example/milavio/resources.html"
		AddHandler Me.linkLabel1.LinkClicked, AddressOf Me.LinkLabel1LinkClicked
		'
		'label2
		'
		Me.label2.Location = New System.Drawing.Point(8, 8)
		Me.label2.Name = "label2"
		Me.label2.Size = New System.Drawing.Size(296, 56)
		Me.label2.TabIndex = 2
		Me.label2.Text = resources.GetString("label2.Text")
		'
		'label1
		'
		Me.label1.Location = New System.Drawing.Point(8, 96)
		Me.label1.Name = "label1"
		Me.label1.Size = New System.Drawing.Size(296, 48)
		Me.label1.TabIndex = 3
		Me.label1.Text = "Once you've installed the plugin, you'll be able to select any portion of the scr" & _
		    "een and have it converted to text. (For better conversion quality, zoom in first.)"
		'
		'Message
		'
		Me.AcceptButton = Me.button1
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.CancelButton = Me.button1
		Me.ClientSize = New System.Drawing.Size(312, 176)
		Me.Controls.Add(Me.MessageTesseract)
		Me.Controls.Add(Me.button1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "Message"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Milavio"
		Me.TopMost = True
		AddHandler Me.FormClosing, AddressOf Me.MessageFormClosing
		Me.MessageTesseract.ResumeLayout(False)
		Me.ResumeLayout(False)
	End Sub
	
End Class
