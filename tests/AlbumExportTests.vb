Public Class AlbumExportTests

    ''' <summary>
    ''' Tools > Export to Album, one photo per page, date, number and photographer shown: each photo's
    ''' checked fields (.meta winning over .xml), then its caption, and a page break between the two.
    ''' </summary>
    <Fact>
    Public Sub AlbumExportWritesCaptionsAndFieldsOnePhotoPerPage()
        Dim folder = Photos()
        Dim v = Viewer()
        Dim f = ExplorerApp.My.MyProject.Forms.Form7
        AddHandler f.Shown, Sub()
                                f.OpenFileDialog1.InitialDirectory = Path.GetDirectoryName(folder)
                                f.ComboBox4.SelectedIndex = 0
                                f.CheckBox6.Checked = True
                                f.CheckBox7.Checked = True
                                f.CheckBox8.Checked = True
                                f.CheckedListBox2.SetItemChecked(0, True)
                                f.CheckedListBox2.SetItemChecked(1, True)
                                f.Button1.PerformClick()
                            End Sub
        ' The dialog opens above the photos, as Mono's thumbnail thread for listed photos can deadlock with Open.
        Dim timer = AnswerDialogs(Path.Combine(folder, "a.jpg"), Path.Combine(folder, "b.jpg"))
        Dim out As String
        Try
            out = Printed(Sub() v.圖像摘要資訊匯出WordToolStripMenuItem1.PerformClick())
        Finally
            timer.Dispose()
            ' Disposed here, so the dialogs it owned are not finalized with it at exit (Mono then fails in layout).
            ExplorerApp.My.MyProject.Forms.Form7 = Nothing
        End Try
        Dim steps = out.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Where(Function(l) l.StartsWith("Word TypeText") Or l.StartsWith("Word Break"))
        Assert.Equal({"Word TypeText: Morning walk" & Chr(11) & "Tea ceremony" & Chr(11) & "Guests, served ""Oolong""",
                      "Word TypeText: Date:2024/05/01  No:a  Location:Hualien  Photographer:Lin  ",
                      "Word Break 7",
                      "Word TypeText: Rice field" & Chr(11) & "Harvest festival" & Chr(11) & "Farmers at work",
                      "Word TypeText: Date:2023/10/12  No:b  Location:Chishang  Photographer:Wang  "}, steps)
        Assert.Equal({"Table Width(cm)", "Table Height(cm)"}, {f.Label3.Text, f.Label4.Text})
    End Sub

    <Fact>
    Public Sub AlbumOfTheViewersEmptySelectionHoldsTheFirstPhotoOnly()
        Dim folder = Photos()
        SelectFiles(folder)
        Viewer().dtvwDirectoryPath = folder
        Dim f = ExplorerApp.My.MyProject.Forms.Form7
        AddHandler f.Shown, Sub() f.TextBox12.Text = Path.Combine(folder, "a.jpg")
        f.Tag = 0
        Dim failure As Exception = Nothing
        Dim out As String
        Try
            out = Printed(Sub() failure = PressAndClose(f, f.Button1, Sub() f.ShowDialog()))
        Finally
            ExplorerApp.My.MyProject.Forms.Form7 = Nothing
        End Try
        Assert.Null(failure)
        Assert.Single(out.Split({vbLf}, StringSplitOptions.None).Where(Function(l) l.StartsWith("Word Picture")))
    End Sub

    <Fact>
    Public Sub LayoutChoiceSetsItsFields()
        Using f As New ExplorerApp.Form7
            f.ComboBox6.Text = "北區"
            Assert.Equal({"5", "2", "300x200", "14.8"}, {f.TextBox5.Text, f.TextBox6.Text, f.ComboBox3.Text, f.TextBox2.Text})
            Assert.True(f.CheckBox2.Checked)
            f.ComboBox6.Text = "慈發處"
            Assert.Equal({"範例公益協會", "慈善志業發展處國內慈善事務室", "1024x768", "15"}, {f.TextBox19.Text, f.TextBox20.Text, f.ComboBox3.Text, f.TextBox2.Text})
            f.ComboBox6.Text = "訪視2"
            Assert.Equal(1, f.ComboBox2.SelectedIndex)
        End Using
    End Sub
End Class
