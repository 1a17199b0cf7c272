''' <summary>
''' Checks that the main window takes its language from the locale variables at start, that the
''' language menu retitles the window and menus and keeps one language checked, and that the
''' properties and update items behave quietly. Tests that switch language restore English in a
''' Finally, because the shared main window is read in English by other tests. NativePrinted
''' captures what native code writes to file descriptor 1, which Console.SetOut redirection does not
''' reach.
''' </summary>
Public Class LanguageTests

    <Fact>
    Public Sub StartFollowsTheLocaleInEachLanguage()
        ' Saves the three variables for the Finally; LC_ALL and LC_MESSAGES are cleared so only
        ' LANG is set in the loop.
        Dim saved = {"LC_ALL", "LC_MESSAGES", "LANG"}.ToDictionary(Function(n) n, Function(n) Environment.GetEnvironmentVariable(n))
        Environment.SetEnvironmentVariable("LC_ALL", Nothing)
        Environment.SetEnvironmentVariable("LC_MESSAGES", Nothing)
        Try
            ' Each case holds a LANG value, the expected window title and the expected first
            ' column header.
            For Each c In {({"zh_TW.UTF-8", "3in1圖像管理系統", "名稱"}), ({"zh_CN.UTF-8", "3in1图像管理系统", "名称"}), ({"en_US.UTF-8", "telmevia Image Tools", "Name"})}
                Environment.SetEnvironmentVariable("LANG", c(0))
                ' A new viewer rather than the shared instance, so its start reads the LANG just
                ' set.
                Using v As New ExplorerStyleViewer()
                    v.Show()
                    Assert.Equal(c(1), v.Text)
                    Assert.Equal(c(2), CType(v.flvFiles, ListView).Columns(0).Text)
                    v.Close()
                End Using
            Next
        Finally
            ' A saved Nothing removes the variable again.
            For Each kv In saved
                Environment.SetEnvironmentVariable(kv.Key, kv.Value)
            Next
            Viewer().EnglishToolStripMenuItem.PerformClick()
        End Try
    End Sub

    <Fact>
    Public Sub LanguageMenuRetitlesMenusAndMovesTheCheck()
        Dim v = Viewer()
        ' Evaluated at each call, so it reports the check marks at that moment.
        Dim checkedItems = Function() {v.EnglishToolStripMenuItem, v.ChineseTraditionalToolStripMenuItem, v.ChineseSimplifiedToolStripMenuItem}.Where(Function(m) m.Checked)
        Try
            v.ChineseSimplifiedToolStripMenuItem.PerformClick()
            Assert.Equal({"3in1图像管理系统", "帮助(&H)", "语言(&L)"}, {v.Text, v.HelpToolStripMenuItem.Text, v.LanguageToolStripMenuItem.Text})
            Assert.Equal({v.ChineseSimplifiedToolStripMenuItem}, checkedItems())
        Finally
            ' Runs even when an assertion fails, so English is back before the checks below.
            v.EnglishToolStripMenuItem.PerformClick()
        End Try
        Assert.Equal({"telmevia Image Tools", "Help(&H)", "Language(&L)"}, {v.Text, v.HelpToolStripMenuItem.Text, v.LanguageToolStripMenuItem.Text})
        Assert.Equal({v.EnglishToolStripMenuItem}, checkedItems())
    End Sub

    Private Declare Function dup Lib "libc" (ByVal fd As Integer) As Integer
    Private Declare Function dup2 Lib "libc" (ByVal fd As Integer, ByVal fd2 As Integer) As Integer
    Private Declare Function close Lib "libc" (ByVal fd As Integer) As Integer

    ''' <summary>What native code writes to standard output (fd 1) while the action runs.</summary>
    Private Function NativePrinted(ByVal action As Action) As String
        Dim file = Path.GetTempFileName()
        ' Keeps a copy of the current standard output descriptor for restoring afterwards.
        Dim saved = dup(1)
        Using fs As New FileStream(file, FileMode.Create)
            ' Points fd 1 at the temp file, so native writes to standard output land there.
            dup2(fs.SafeFileHandle.DangerousGetHandle().ToInt32(), 1)
            Try
                action()
            Finally
                ' Restores standard output and closes the copy even if the action throws.
                dup2(saved, 1)
                close(saved)
            End Try
        End Using
        Return IO.File.ReadAllText(file)
    End Function

    <Fact>
    Public Sub PropertiesPrintsTheSelectedFilesPathAndSize()
        Dim folder = Photos()
        Dim v = Viewer()
        SelectFiles(folder)
        Assert.Equal("", NativePrinted(Sub() v.PropertiesToolStripMenuItem.PerformClick()))
        SelectFiles(folder, "a.jpg")
        ' Split on LF: the first line holds the path, the second the size.
        Dim lines = NativePrinted(Sub() v.PropertiesToolStripMenuItem.PerformClick()).Split(vbLf)
        ' GetFullPath normalises the printed path before comparing.
        Assert.Equal(Path.Combine(folder, "a.jpg"), Path.GetFullPath(lines(0).Replace("Properties: ", "")))
        Assert.Equal("Size: " & New FileInfo(Path.Combine(folder, "a.jpg")).Length & " bytes", lines(1))
    End Sub

    <Fact>
    Public Sub CheckForUpdatesReturnsQuietly()
        ' Passes if the click returns without throwing.
        Viewer().檢查更新ToolStripMenuItem1.PerformClick()
    End Sub
End Class
