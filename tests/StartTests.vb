''' <summary>
''' Checks the window after start: a filled tree with a selection, a seven-column detail list, a
''' four-item View menu and exactly one language checked, whichever one start picked.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub MainWindowOpensWithTreeListAndMenus()
        Dim v = Viewer()
        Dim tree = CType(v.SplitContainer1.Panel1.Controls(0), TreeView)
        Assert.NotEqual(0, tree.Nodes.Count)
        Assert.NotNull(tree.SelectedNode)
        Dim list = CType(v.flvFiles, ListView)
        Assert.Equal(7, list.Columns.Count)
        Assert.Equal(View.Details, list.View)
        Dim viewMenu = v.MenuStrip1.Items.OfType(Of ToolStripMenuItem).Single(Function(m) m.Text = "View(&V)")
        Assert.Equal(4, viewMenu.DropDownItems.Count)
        Dim checks = {v.EnglishToolStripMenuItem, v.ChineseTraditionalToolStripMenuItem, v.ChineseSimplifiedToolStripMenuItem}.Count(Function(m) m.Checked)
        Assert.Equal(1, checks)
    End Sub
End Class
