<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form7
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
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Data_Author = New System.Windows.Forms.TextBox()
        Me.Data_Club = New System.Windows.Forms.TextBox()
        Me.Data_Region = New System.Windows.Forms.TextBox()
        Me.Data_About = New System.Windows.Forms.TextBox()
        Me.Label_Version = New System.Windows.Forms.Label()
        Me.panel1 = New System.Windows.Forms.Panel()
        Me.SuspendLayout()
        '
        'Data_Author
        '
        Me.Data_Author.Name = "Data_Author"
        '
        'Data_Club
        '
        Me.Data_Club.Name = "Data_Club"
        '
        'Data_Region
        '
        Me.Data_Region.Name = "Data_Region"
        '
        'Data_About
        '
        Me.Data_About.Name = "Data_About"
        '
        'Label_Version
        '
        Me.Label_Version.Name = "Label_Version"
        '
        'panel1
        '
        Me.panel1.Name = "panel1"
        '
        'Form7
        '
        Me.ClientSize = New System.Drawing.Size(400, 300)
        Me.Controls.Add(Me.Data_Author)
        Me.Controls.Add(Me.Data_Club)
        Me.Controls.Add(Me.Data_Region)
        Me.Controls.Add(Me.Data_About)
        Me.Controls.Add(Me.Label_Version)
        Me.Controls.Add(Me.panel1)
        Me.Name = "Form7"
        Me.Text = "Brief Data"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents Data_Author As System.Windows.Forms.TextBox
    Friend WithEvents Data_Club As System.Windows.Forms.TextBox
    Friend WithEvents Data_Region As System.Windows.Forms.TextBox
    Friend WithEvents Data_About As System.Windows.Forms.TextBox
    Friend WithEvents Label_Version As System.Windows.Forms.Label
    Friend WithEvents panel1 As System.Windows.Forms.Panel
End Class
