Public Class TextHtmlExportTests

    ''' <summary>Leaves checked only the given items (Load has set its own defaults by the time the form is shown).</summary>
    Private Sub CheckOnly(ByVal list As CheckedListBox, ByVal ParamArray items() As Integer)
        For i As Integer = 0 To list.Items.Count - 1
            list.SetItemChecked(i, items.Contains(i))
        Next
    End Sub

    <Fact>
    Public Sub TextExportFromContextMenuWritesFolderTxt()
        Dim folder = Photos()
        SelectFiles(folder, "a.jpg", "b.jpg", "notes.txt")
        ExplorerApp.My.MyProject.Forms.Form5 = Nothing ' a fresh default instance: Shown is raised once per form
        Dim f = ExplorerApp.My.MyProject.Forms.Form5
        AddHandler f.Shown, Sub(s, e)
                                CheckOnly(f.CheckedListBox1, 3, 9, 10) ' WinTitle, FNumber, ExposureTime
                                CheckOnly(f.CheckedListBox2, 0, 1) ' event, description
                            End Sub
        ClickWhenShown(f, f.Button1)
        Viewer().ExportToNotePadToolStripMenuItem1.PerformClick()
        Dim lines = File.ReadAllLines(Path.Combine(folder, "photos.txt"))
        Assert.Equal("Filename,WinTitle,FNumber,ExposureTime,event,description", lines(0))
        Assert.Contains("a.jpg,Sunrise,2.8,1/250s,Tea ceremony,""Guests, served """"Oolong""""""", lines)
        Assert.Contains("b.jpg,Harvest,5.6,1/100s,Harvest festival,Farmers at work", lines)
        Assert.Contains("", lines) ' notes.txt
        Assert.Equal(4, lines.Length)
    End Sub

    <Fact>
    Public Sub TextExportWithNothingSelectedWritesNoFile()
        Dim folder = Photos()
        SelectFiles(folder)
        ExplorerApp.My.MyProject.Forms.Form5 = Nothing
        Dim f = ExplorerApp.My.MyProject.Forms.Form5
        Assert.Null(PressAndClose(f, f.Button1, Sub() Viewer().ExportToNotePadToolStripMenuItem1.PerformClick()))
        Assert.False(File.Exists(Path.Combine(folder, "photos.txt")))
    End Sub

    ''' <summary>The HTML export of the viewer's selection (Tag 0, as the other exports' context menu items set it).</summary>
    <Fact>
    Public Sub HtmlExportOfTheViewersSelectionWritesBesideThePhotos()
        Dim folder = Photos()
        Viewer().dtvwDirectoryPath = folder
        Dim export = Function() As Exception
                         ExplorerApp.My.MyProject.Forms.Form6 = Nothing
                         Dim f = ExplorerApp.My.MyProject.Forms.Form6
                         f.Tag = 0
                         Return PressAndClose(f, f.Button1, Sub() f.ShowDialog())
                     End Function
        SelectFiles(folder)
        Assert.Null(export())
        Assert.False(File.Exists(Path.Combine(folder, "photos.htm")))
        SelectFiles(folder, "a.jpg")
        Assert.IsType(Of ComponentModel.Win32Exception)(export()) ' Debian's Mono cannot open the page
        Assert.Contains("<img src='a.jpg' width=160 height=120px border=0>", File.ReadAllText(Path.Combine(folder, "photos.htm")))
    End Sub

    <Fact>
    Public Sub HtmlExportFromToolsMenuWritesFolderHtm()
        Dim folder = Photos()
        ExplorerApp.My.MyProject.Forms.Form6 = Nothing
        Dim f = ExplorerApp.My.MyProject.Forms.Form6
        Dim failure As Exception = Nothing
        ' Mono's file dialog is a form: fill in its file name box and press Open, as a user would.
        Using timer = AnswerDialogs(Path.Combine(folder, "a.jpg"), Path.Combine(folder, "b.jpg"))
            AddHandler f.Shown, Sub(s, e)
                                    CheckOnly(f.CheckedListBox1, 1, 5) ' WinTitle, DateTimeOriginal
                                    CheckOnly(f.CheckedListBox2, 0, 1)
                                    failure = Record.Exception(Sub() f.Button1.PerformClick())
                                    f.Close()
                                End Sub
            Viewer().圖像摘要資訊匯出至網頁ToolStripMenuItem.PerformClick()
        End Using
        Assert.IsType(Of ComponentModel.Win32Exception)(failure) ' Debian's Mono cannot open the page (PROJECT.md)
        Dim page = File.ReadAllText(Path.Combine(folder, "photos.htm"))
        Dim nl = vbCrLf ' PrintLine's line end
        Assert.Contains("<tr><td align=center>Filename</td><td align=center>WinTitle</td><td align=center>DateTimeOriginal</td><td align=center>event</td><td align=center>description</td></tr>", page)
        Assert.Contains("<tr><td>a.jpg<br>" & nl & "<img src='a.jpg' width=160 height=120px border=0></td>" & nl &
                        "<td>Sunrise&nbsp;</td><td>2024:05:01 06:12:30&nbsp;</td><td>Tea ceremony</td><td>&quot;Guests, served &quot;&quot;Oolong&quot;&quot;&quot;</td></tr>", page)
        Assert.Contains("<tr><td>b.jpg<br>" & nl & "<img src='b.jpg' width=180 height=120px border=0></td>" & nl &
                        "<td>Harvest&nbsp;</td><td>2023:10:12 15:40:00&nbsp;</td><td>Harvest festival</td><td>Farmers at work</td></tr>", page)
    End Sub
End Class
