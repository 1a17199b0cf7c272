''' <summary>
''' Tests the document export from the context menu: with all fields chosen it prints a 2x20 table
''' and one block of cell values per photo, skipping the text file; with nothing selected it prints
''' no export lines and throws nothing.
''' </summary>
Public Class WordExportTests

    <Fact>
    Public Sub ContextMenuExportWritesFolderHeaderAndPhotoRows()
        SelectFiles(Photos(), "a.jpg", "b.jpg", "notes.txt")
        ExplorerApp.My.MyProject.Forms.Form3 = Nothing ' a fresh default instance: Shown is raised once per form
        Dim f = ExplorerApp.My.MyProject.Forms.Form3
        AddHandler f.Shown, Sub(s, e) f.RadioButton2.Checked = True ' Select All: 6 EXIF and 13 caption fields
        ClickWhenShown(f, f.Button1)
        Dim steps = Printed(Sub() Viewer().ExportToWordToolStripMenuItem1.PerformClick())
        ' Stripping the text and picture prefixes leaves each value on its own line, so rows
        ' compare as plain lists.
        Dim lines = Text.RegularExpressions.Regex.Replace(steps, "Word (TypeText: |Picture \S+ )", "").Split({Environment.NewLine}, StringSplitOptions.None)
        ' 20 columns: Filename plus 6 EXIF and 13 caption fields, 1 + 6 + 13 = 20.
        For Each line In {"Folder: photos", "Word Table 2x20", "Word Cell(1,1): Filename", "Word Cell(1,2): WinComments", "Word Cell(1,8): event", "Word Cell(1,20): remark"}
            Assert.Contains(line, lines)
        Next
        ' At the default 300x200 the longer side is cut to 300; b.jpg (300x200, Orientation 6) is turned.
        Assert.Equal({"a.jpg", "300x225", "Morning walk", "Sunrise", "Hills", "Lin", "sun;hill", "2024:05:01 06:12:30", "Tea ceremony", "Guests, served ""Oolong""", "Mei"},
                     lines.SkipWhile(Function(l) l <> "a.jpg").Take(11))
        ' Blank fields still print an empty line, keeping values aligned with their headers.
        Assert.Equal({"b.jpg", "200x300", "Rice field", "Harvest", "", "Wang", "", "2023:10:12 15:40:00", "Harvest festival", "Farmers at work"},
                     lines.SkipWhile(Function(l) l <> "b.jpg").Take(10))
        Assert.DoesNotContain("Not this one", steps)
        Assert.DoesNotContain("notes.txt", steps)
    End Sub

    <Fact>
    Public Sub NothingSelectedOpensNoWord()
        SelectFiles(Photos())
        ExplorerApp.My.MyProject.Forms.Form3 = Nothing
        Dim f = ExplorerApp.My.MyProject.Forms.Form3
        Dim failure As Exception = Nothing
        ' Printed wraps the whole press, so any export line would be caught.
        Dim steps = Printed(Sub() failure = PressAndClose(f, f.Button1, Sub() Viewer().ExportToWordToolStripMenuItem1.PerformClick()))
        Assert.Null(failure)
        Assert.DoesNotContain("Word", steps)
    End Sub
End Class
