' Context-menu handlers that reuse the main menu's behaviour by calling PerformClick on the
' matching items, so both menus share one implementation. The help item passes a fixed web address
' to Process.Start.
Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    Sub PasteToolStripMenuItem1Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        PasteToolStripMenuItem.PerformClick()

    End Sub

    Sub DeleteToolStripMenuItem2Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DeleteToolStripMenuItem.PerformClick()

    End Sub

    Sub SelectAllToolStripMenuItem1Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SelectAllToolStripMenuItem.PerformClick()

    End Sub

    Sub OnlineHelpToolStripMenuItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Process.Start with a web address hands it to the system's default handler instead of
        ' starting a program directly.
        System.Diagnostics.Process.Start("http://help.example/milavio/help.php?p=default.htm")
    End Sub

End Class
