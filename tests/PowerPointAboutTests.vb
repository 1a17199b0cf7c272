''' <summary>
''' Tests the slide export from the file list's context menu and the About box. The export test
''' selects two photos and a text file, presses the form's button once shown, and counts slides in
''' the printed steps; the About test closes the box from an Application.Idle handler, since it
''' would otherwise wait for a user.
''' </summary>
Public Class PowerPointAboutTests

    <Fact>
    Public Sub ContextMenuExportMakesOneSlidePerPhoto()
        SelectFiles(Photos(), "a.jpg", "b.jpg", "notes.txt")
        ExplorerApp.My.MyProject.Forms.Form2 = Nothing ' a fresh default instance: Shown is raised once per form
        Dim f = ExplorerApp.My.MyProject.Forms.Form2
        ClickWhenShown(f, f.Button1)
        Dim steps = Printed(Sub() Viewer().ExportToPowerpointToolStripMenuItem1.PerformClick())
        ' Splitting on the slide marker and skipping the text before the first leaves one chunk
        ' per slide.
        Dim slides = steps.Split({"PowerPoint Slide "}, StringSplitOptions.None).Skip(1).ToArray()
        ' Only the two photos get slides; notes.txt gets none.
        Assert.Equal(2, slides.Length)
        Dim a = slides.Single(Function(s) s.Contains("PowerPoint Text a.jpg"))
        Dim b = slides.Single(Function(s) s.Contains("PowerPoint Text b.jpg"))
        ' The default size 300x200 caps the longer side; b.jpg (Orientation 6) is turned.
        Assert.Matches("PowerPoint Picture \S+ 300x225", a)
        Assert.Contains("PowerPoint Text event: Tea ceremony", a)
        Assert.Matches("PowerPoint Picture \S+ 200x300", b)
        Assert.Contains("PowerPoint Text event: Harvest festival", b)
        Assert.DoesNotContain("Not this one", steps)
        Assert.Equal(1, CInt(f.Tag))
    End Sub

    <Fact>
    Public Sub AboutShowsTheNameAndVersion()
        Dim about As Form4 = Nothing
        Dim v = Viewer()
        Dim closer As EventHandler = Sub(s, e)
                                         ' ToArray copies the list first, as closing a form
                                         ' changes it.
                                         For Each shown In Application.OpenForms.OfType(Of Form4).ToArray()
                                             about = shown
                                             about.Button1.PerformClick()
                                         Next
                                     End Sub
        ' Idle is raised while the modal box pumps messages, so the handler can reach it.
        AddHandler Application.Idle, closer
        Try
            v.關於3in1圖像管理系統ToolStripMenuItem.PerformClick()
        Finally
            RemoveHandler Application.Idle, closer
        End Try
        Assert.Equal("telmevia Image Tools", about.Label1.Text)
        Assert.Equal("Version " & GetType(ExplorerStyleViewer).Assembly.GetName().Version.ToString, about.Label2.Text)
    End Sub
End Class
