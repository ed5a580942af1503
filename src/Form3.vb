' Declares the controls and components of a Windows Forms window as fields of the Partial class
' Form3, then builds the form and releases its resources. The constructor only calls
' InitializeComponent, and until a field is assigned it holds Nothing, so code that reads these
' fields should run after construction has finished. Dispose releases the components container
' first and then hands off to the base Form. The Imports statements here are scoped to this source
' file only, as all Visual Basic Imports are.
Imports Microsoft.Win32
Imports MCLHotkey
Imports System.Drawing.Drawing2D

Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#Region " windows form designer code "
    ''' <summary>
    ''' WithEvents lets methods of the class handle these objects' events with Handles clauses.
    ''' Assigning a new object to one of these fields moves those handlers to the new object
    ''' automatically, and assigning Nothing detaches them.
    ''' </summary>
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents DataGrid1 As System.Windows.Forms.DataGrid
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog2 As System.Windows.Forms.SaveFileDialog
    ''' <summary>
    ''' The hotkey component's type comes from the MCLHotkey library imported above. Because it is
    ''' WithEvents, its events can be bound with Handles clauses, just like the controls above.
    ''' </summary>
    Friend WithEvents SystemWideHotkeyComponent1 As MCLHotkey.SystemWideHotkeyComponent
    ''' <summary>
    ''' Every field from here on is declared without WithEvents, so no Handles clause can bind to
    ''' it, and its events can only be wired with AddHandler. Private fields are reachable only from
    ''' code inside Form3.
    ''' </summary>
    Private onlineHelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private toolStrip_Left As System.Windows.Forms.ToolStripButton
    Private toolStrip_Right As System.Windows.Forms.ToolStripButton
    Private toolStripSeparator21 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' A System.Windows.Forms.Timer raises Tick on the UI thread that owns the form. Its handlers
    ''' can therefore update labels such as SaveIndicator directly, without marshalling through
    ''' Invoke.
    ''' </summary>
    Private SaveIndicatorTimer As System.Windows.Forms.Timer
    Private SaveIndicator As System.Windows.Forms.ToolStripLabel
    Private selectAllToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Private toolStripSeparator20 As System.Windows.Forms.ToolStripSeparator
    Private copyAsTextToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private toolStripSeparator19 As System.Windows.Forms.ToolStripSeparator
    Private deleteToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Private pasteToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Private copyToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Private cutToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Private contextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Private selectAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private toolStripSeparator18 As System.Windows.Forms.ToolStripSeparator
    Private openLocationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private newFolderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private toolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Private treeViewFolderBrowser As System.Windows.Forms.FolderBrowserDialog
    Private moveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private renameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private deleteToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Private toolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Private openToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Private contextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Private bulkExportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private DummyRichTextBox As System.Windows.Forms.RichTextBox
    Private printToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private toolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Private emailToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private toolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Friend fields such as these two menu items can be read and reassigned by any code in the
    ''' same assembly, not only by Form3. Narrowing them to Private would break any such outside
    ''' references.
    ''' </summary>
    Friend redoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend undoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private cleanBriefToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private DropIndicator As System.Windows.Forms.Panel
    Friend toolStrip_Text As System.Windows.Forms.ToolStripButton
    Friend toolStrip_Section As System.Windows.Forms.ToolStripButton
    Private Quality As System.Windows.Forms.ColumnHeader
    Friend Category As System.Windows.Forms.ColumnHeader
    Friend Tagline As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' listView1 and the Category and Tagline column headers are Friend, while Quality is Private.
    ''' Code outside the form can therefore reach the list and two of its headers, but not the
    ''' Quality header.
    ''' </summary>
    Friend listView1 As System.Windows.Forms.ListView
    Private evidenceBarrelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private toolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Private updatedBriefsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend syncronizeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private openBaseFolderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend toolStrip_Sync As System.Windows.Forms.ToolStripButton
    Friend toolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Private sourceListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' BriefInfoBox, BaseStrip and the Info_ text boxes below are Friend, but the BS_ labels and
    ''' Info_Name are Private. Outside code can change the text boxes but not those labels.
    ''' </summary>
    Friend BriefInfoBox As System.Windows.Forms.Panel
    Private toolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Private BS_Modified As System.Windows.Forms.ToolStripLabel
    Private BS_Region As System.Windows.Forms.ToolStripLabel
    Private BS_Club As System.Windows.Forms.ToolStripLabel
    Private BS_Author As System.Windows.Forms.ToolStripLabel
    Friend BaseStrip As System.Windows.Forms.ToolStrip
    Private BS_BriefName As System.Windows.Forms.ToolStripLabel
    Private byQualityInSectionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private byCategoryInSectionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private byEvidenceInSectionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private sortByTaglineInSectionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private toolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Private toolStrip_Export As System.Windows.Forms.ToolStripButton
    Private toolStrip_Data As System.Windows.Forms.ToolStripButton
    Private toolStrip_Save As System.Windows.Forms.ToolStripButton
    Friend toolStrip2 As System.Windows.Forms.ToolStrip
    Private aboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private toolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Private contentsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private helpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private fakeEvidenceScribeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend hacksToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend toolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Private insertSectionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private toolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Private statisticsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private optionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private toolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private findToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private toolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Private deleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend pasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend copyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private cutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private editToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private exitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private toolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Private toolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Private toolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Private exportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend importToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private toolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Private saveAsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private saveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private openToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend newToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private fileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend menuStrip1 As System.Windows.Forms.MenuStrip
    Private toolStrip_Sort_Quality As System.Windows.Forms.ToolStripMenuItem
    Private toolStrip_Sort_Category As System.Windows.Forms.ToolStripMenuItem
    Private toolStrip_Sort_Evidence As System.Windows.Forms.ToolStripMenuItem
    Private toolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Private toolStrip_Paste As System.Windows.Forms.ToolStripButton
    Private toolStrip_Copy As System.Windows.Forms.ToolStripButton
    Private toolStrip_Cut As System.Windows.Forms.ToolStripButton
    Private toolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend toolStrip_Down As System.Windows.Forms.ToolStripButton
    Friend toolStrip_Up As System.Windows.Forms.ToolStripButton
    Friend toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Private toolStrip_Delete As System.Windows.Forms.ToolStripButton
    Friend toolStrip_Edit As System.Windows.Forms.ToolStripButton
    Private toolStrip_Sort_Tag As System.Windows.Forms.ToolStripMenuItem
    Private toolStrip_Sort As System.Windows.Forms.ToolStripDropDownButton
    ''' <summary>
    ''' Add, Edit, Up and Down are Friend, so other code in the assembly can enable or hide them.
    ''' Cut, Copy, Paste, Delete, Save, Data and Export are Private to Form3.
    ''' </summary>
    Friend toolStrip_Add As System.Windows.Forms.ToolStripButton
    Friend toolStrip1 As System.Windows.Forms.ToolStrip
    Private label1 As System.Windows.Forms.Label
    Friend Info_Modified As System.Windows.Forms.TextBox
    Private pictureBox1 As System.Windows.Forms.PictureBox
    Private Info_Name As System.Windows.Forms.Label
    Private label3 As System.Windows.Forms.Label
    Friend Info_Club As System.Windows.Forms.TextBox
    Private label4 As System.Windows.Forms.Label
    Friend Info_Region As System.Windows.Forms.TextBox
    Friend Info_Author As System.Windows.Forms.TextBox
    Private label2 As System.Windows.Forms.Label
    Friend panel2 As System.Windows.Forms.Panel
    ''' <summary>
    ''' SplitContainer1 is Friend, so code outside the form can read or change its layout within the
    ''' same assembly.
    ''' </summary>
    Friend SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend ImageList2 As System.Windows.Forms.ImageList
#End Region

    ''' <summary>
    ''' Each new Form3 starts with 18 here. Being an instance field, changing it on one form leaves
    ''' other open Form3 instances at their own value.
    ''' </summary>
    Private EcoViewItemHeight As Integer = 18
    ''' <summary>
    ''' Public and writable by any code holding a reference to the form. Every Form3 instance starts
    ''' with False, so the flag is True only after something explicitly sets it.
    ''' </summary>
    Public Exiting As Boolean = False

    ''' <summary>
    ''' Further setup added to this constructor belongs after InitializeComponent. In the Windows
    ''' Forms designer pattern, that call is what creates the controls, and before it the fields are
    ''' still Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is False when the call comes from a finalizer, and managed objects must not be
        ' touched then. AndAlso short-circuits, so components.Dispose is never reached when
        ' components is Nothing.
        If disposing AndAlso components IsNot Nothing Then
            ' Disposing the container disposes every component registered with it in one call, so
            ' those components need no separate cleanup here.
            components.Dispose()
        End If
        ' The base call runs whether disposing is True or False, so Form still releases its window
        ' handle and child controls. It comes last so this class's resources are released before
        ' the base form tears itself down.
        MyBase.Dispose(disposing)
    End Sub

End Class
