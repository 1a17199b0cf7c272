Public Class ExcelExportTests

    ''' <summary>Exports a.jpg, b.jpg and notes.txt from the file list's context menu with the preset chosen once Form1 is shown; returns the printed lines.</summary>
    Private Shared Function Export(ByVal preset As Func(Of ExplorerApp.Form1, RadioButton)) As String()
        SelectFiles(Photos(), "a.jpg", "b.jpg", "notes.txt")
        ExplorerApp.My.MyProject.Forms.Form1 = Nothing ' a fresh default instance: Shown is raised once per form
        Dim f = ExplorerApp.My.MyProject.Forms.Form1
        AddHandler f.Shown, Sub(s, e) preset(f).Checked = True
        ClickWhenShown(f, f.Button1)
        Return Printed(Sub() Viewer().ExportToExcelToolStripMenuItem.PerformClick()).Split({Environment.NewLine}, StringSplitOptions.None)
    End Function

    <Fact>
    Public Sub ContextMenuExportWritesHeaderAndPhotoRows()
        Dim lines = Export(Function(f) f.RadioButton3) ' Select All: FileSize is B, FNumber K, ExposureTime L, event AY, description AZ
        ' Rows follow the list's order, which other tests may have sorted.
        Dim row = Function(name As String) lines.Single(Function(l) l.StartsWith("Excel A") AndAlso l.EndsWith(name)).Split(" "c)(1).Substring(1)
        Dim a = row("a.jpg"), b = row("b.jpg")
        For Each cell In {"A1 = File Name", "B1 = FileSize", "K1 = FNumber", "L1 = ExposureTime", "AY1 = event", "AZ1 = description",
                          $"B{a} = 400x300 5K", $"K{a} = 2.8", $"L{a} = 1/250s", $"AY{a} = Tea ceremony", $"AZ{a} = Guests, served ""Oolong""",
                          $"AY{b} = Harvest festival", $"AZ{b} = Farmers at work"}
            Assert.Contains("Excel " & cell, lines)
        Next
        Assert.DoesNotContain(lines, Function(l) l.StartsWith("Excel A4 ") OrElse l.Contains("Not this one"))
    End Sub

    <Fact>
    Public Sub ForAlbumRenamesChineseHeaders()
        Dim v = Viewer()
        Try
            v.ChineseTraditionalToolStripMenuItem.PerformClick()
            Dim lines = Export(Function(f) f.RadioButton2)
            Assert.Equal({"Excel A1 = 檔案名稱", "Excel B1 = 描述", "Excel C1 = 日期", "Excel D1 = 地點", "Excel E1 = 攝影者"}, lines.Take(5))
        Finally
            v.EnglishToolStripMenuItem.PerformClick()
        End Try
    End Sub

    <Fact>
    Public Sub SimplifiedChineseWritesExposureTimeAsAFraction()
        Dim v = Viewer()
        Try
            v.ChineseSimplifiedToolStripMenuItem.PerformClick()
            Dim lines = Export(Function(f) f.RadioButton3) ' ExposureTime is L
            Assert.Contains("Excel L1 = 快门", lines)
            Assert.Contains(lines, Function(l) l.StartsWith("Excel L") AndAlso l.EndsWith(" = 1/250s"))
        Finally
            v.EnglishToolStripMenuItem.PerformClick()
        End Try
    End Sub

    <Fact>
    Public Sub NothingSelectedOpensNoExcel()
        SelectFiles(Photos())
        ExplorerApp.My.MyProject.Forms.Form1 = Nothing
        Dim f = ExplorerApp.My.MyProject.Forms.Form1
        Dim failure As Exception = Nothing
        Dim steps = Printed(Sub() failure = PressAndClose(f, f.Button1, Sub() Viewer().ExportToExcelToolStripMenuItem.PerformClick()))
        Assert.Null(failure)
        Assert.DoesNotContain("Excel", steps)
    End Sub
End Class
