''' <summary>
''' Opens folders in the viewer and checks its file list, View menu and folder tree. The listing
''' test compares row cells for a photo, a text file and a non-image .jpg, and checks that a
''' dot-named file is left out. The sort test invokes the list's protected column-click handler
''' twice. The view test clicks the first four View entries in turn, and the tree test expands the
''' selected folder node. The sort and view tests restore the list in Finally blocks.
''' </summary>
Public Class BrowseTests

    <Fact>
    Public Sub FolderListsFilesWithSizeAndExifButNotHiddenOnes()
        Dim folder = Photos()
        File.WriteAllText(Path.Combine(folder, ".hidden"), "x")
        ' Text under a .jpg name: its row must still appear, with empty title, author, subject and
        ' date cells.
        File.WriteAllText(Path.Combine(folder, "damaged.jpg"), "not a photo")
        Dim items = ShowFolder(folder).Items.Cast(Of ListViewItem)().ToDictionary(Function(i) i.Text)
        Dim photo = items("a.jpg").SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text)
        Dim info As New FileInfo(Path.Combine(folder, "a.jpg"))
        ' Cell order: name, size in N0 grouping, title, author, subject, EXIF date taken, last
        ' write time.
        Assert.Equal({"a.jpg", info.Length.ToString("N0"), "Sunrise", "Lin", "Morning walk", "2024:05:01 06:12:30", info.LastWriteTime.ToString}, photo)
        Dim text = items("notes.txt").SubItems
        Assert.Equal(New FileInfo(Path.Combine(folder, "notes.txt")).Length.ToString("N0"), text(1).Text)
        Assert.Equal({"", "", "", ""}, {text(2).Text, text(3).Text, text(4).Text, text(5).Text})
        Assert.False(items.ContainsKey(".hidden"))
        Dim damaged = items("damaged.jpg").SubItems
        Assert.Equal({"", "", "", ""}, {damaged(2).Text, damaged(3).Text, damaged(4).Text, damaged(5).Text})
    End Sub

    <Fact>
    Public Sub ColumnClickSortsByThatColumnAndTheNextClickReverses()
        Dim list = ShowFolder(Photos())
        ' OnColumnClick is protected, so reflection raises ColumnClick as a header click would.
        Dim click = list.GetType().GetMethod("OnColumnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim titles = Function() list.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(2).Text).Where(Function(t) t <> "").ToArray()
        Try
            click.Invoke(list, {New ColumnClickEventArgs(2)})
            Assert.Equal({"Sunrise", "Harvest"}, titles())
            ' Untitled rows sort last ascending and first after the reverse, since "" compares
            ' below any text.
            Assert.Equal("", list.Items(list.Items.Count - 1).SubItems(2).Text)
            click.Invoke(list, {New ColumnClickEventArgs(2)})
            Assert.Equal({"Harvest", "Sunrise"}, titles())
            Assert.Equal("", list.Items(0).SubItems(2).Text)
        Finally
            ' Back to the list's starting sort by name, which the other tests' exports follow.
            list.Sorting = SortOrder.None
            ' Setting None first makes the list re-sort, because assigning the same Sorting value
            ' changes nothing.
            list.Sorting = SortOrder.Ascending
        End Try
    End Sub

    <Fact>
    Public Sub ViewMenuSwitchesTheListAndMovesTheCheck()
        Dim v = Viewer()
        Dim list = CType(v.flvFiles, ListView)
        Dim items = v.MenuStrip1.Items.OfType(Of ToolStripMenuItem).Single(Function(m) m.Text = "View(&V)").DropDownItems.Cast(Of ToolStripMenuItem)().ToArray()
        Try
            Dim views = {View.LargeIcon, View.SmallIcon, View.List, View.Details}
            For i = 0 To 3
                Dim item = items(i)
                item.PerformClick()
                Assert.Equal(views(i), list.View)
                ' Exactly the clicked entry may be checked, so each click must clear the earlier
                ' check.
                Assert.Equal({item}, items.Where(Function(m) m.Checked))
            Next
        Finally
            items(3).PerformClick()
        End Try
    End Sub

    <Fact>
    Public Sub ExpandingAFolderShowsItsSubfolders()
        Dim folder = Photos()
        Directory.CreateDirectory(Path.Combine(folder, "sub", "inner"))
        Directory.CreateDirectory(Path.Combine(folder, "empty"))
        ShowFolder(folder)
        Dim node = CType(Viewer().SplitContainer1.Panel1.Controls(0), TreeView).SelectedNode
        ' Showing a folder also selects its tree node, whose FullPath, made absolute, is the
        ' folder.
        Assert.Equal(folder, Path.GetFullPath(node.FullPath))
        node.Expand()
        Dim children = node.Nodes.Cast(Of TreeNode)().ToDictionary(Function(n) n.Text)
        Assert.Equal({"empty", "sub"}, children.Keys.OrderBy(Function(k) k))
        ' The sub node already holds its own child, although only its parent was expanded.
        Assert.Equal("inner", children("sub").Nodes.Cast(Of TreeNode)().Single().Text)
        Assert.Equal(0, children("empty").Nodes.Count)
    End Sub
End Class
