''' <summary>
''' Lets the user pick image files and metadata fields, then builds a Word document with one table
''' row per image. The first column of each row holds the filename and a resized copy of the
''' picture, and each further column holds one checked field. CheckedListBox1 items name EXIF
''' properties, read through the ASPJpeg component. CheckedListBox2 items name sidecar fields, read
''' from a ".meta" file or, when that fails, a ".xml" file. Every item text has the form key(label):
''' the key before "(" drives the lookups, and the label in parentheses becomes the column header in
''' the Chinese modes.
''' </summary>
Public Class Form3

    ''' <summary>
    ''' Restores the default selection. It clears every check in both lists, then checks the same
    ''' eight CheckedListBox2 indices that Form3_Load checks; after Load these are event,
    ''' description, people, start_date, location, location_other, keyword and photographer. Checked
    ''' is not tested, so this runs whenever the button's state changes in either direction.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        '全不選
        Dim i As Integer = 0
        ' Counts the items by enumeration so the index loop below covers 0 to count-1; with an
        ' empty list i stays 0 and that loop does not run.
        Dim str1 As String
        For Each str1 In Me.CheckedListBox1.Items
            i = i + 1
        Next
        For j As Integer = 0 To i - 1
            Me.CheckedListBox1.SetItemChecked(j, False)
        Next

        i = 0
        Dim str2 As String
        For Each str2 In Me.CheckedListBox2.Items
            i = i + 1
        Next
        For k As Integer = 0 To i - 1
            Me.CheckedListBox2.SetItemChecked(k, False)
        Next

        '預設勾選項目
        With Me.CheckedListBox2
            ' Indices, not texts, pick the defaults, so these lines need at least 11 items or
            ' SetItemChecked throws. Reordering the item texts in Form3_Load changes which fields
            ' end up checked.
            .SetItemChecked(0, True)
            .SetItemChecked(1, True)
            .SetItemChecked(2, True)
            .SetItemChecked(3, True)
            .SetItemChecked(6, True)
            .SetItemChecked(7, True)
            .SetItemChecked(8, True)
            .SetItemChecked(10, True)
        End With

    End Sub


    ''' <summary>
    ''' Checks every item in both lists, so every EXIF property and every sidecar field becomes a
    ''' column in the export. Checked is not tested here either, so this also runs when the button
    ''' is cleared.
    ''' </summary>
    Private Sub RadioButton2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        '全選
        Dim i As Integer = 0
        Dim str1 As String
        For Each str1 In Me.CheckedListBox1.Items
            i = i + 1
        Next
        For j As Integer = 0 To i - 1
            Me.CheckedListBox1.SetItemChecked(j, True)
        Next

        i = 0
        Dim str2 As String
        For Each str2 In Me.CheckedListBox2.Items
            i = i + 1
        Next
        For k As Integer = 0 To i - 1
            Me.CheckedListBox2.SetItemChecked(k, True)
        Next

    End Sub
    ''' <summary>
    ''' Clears every check in both lists. An export with nothing checked still gets the filename
    ''' column, because the table is built with the checked count plus one columns.
    ''' </summary>
    Private Sub RadioButton3_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged
        '全不選
        Dim i As Integer = 0
        Dim str1 As String
        For Each str1 In Me.CheckedListBox1.Items
            i = i + 1
        Next
        For j As Integer = 0 To i - 1
            Me.CheckedListBox1.SetItemChecked(j, False)
        Next

        i = 0
        Dim str2 As String
        For Each str2 In Me.CheckedListBox2.Items
            i = i + 1
        Next
        For k As Integer = 0 To i - 1
            Me.CheckedListBox2.SetItemChecked(k, False)
        Next

    End Sub

    ''' <summary>
    ''' Checks the default fields, then overwrites the item texts in place by index. The designer
    ''' must therefore supply at least 6 items in CheckedListBox1 and 13 in CheckedListBox2, or the
    ''' assignments throw. The keys before "(" stay the same in every language because Button1_Click
    ''' uses them as EXIF and XML names; only the labels change.
    ''' </summary>
    Private Sub Form3_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        '預設勾選項目
        With Me.CheckedListBox2
            .SetItemChecked(0, True)
            .SetItemChecked(1, True)
            .SetItemChecked(2, True)
            .SetItemChecked(3, True)
            .SetItemChecked(6, True)
            .SetItemChecked(7, True)
            .SetItemChecked(8, True)
            .SetItemChecked(10, True)
        End With

        'WinComments(註解),WinTitle(標題),WinSubject(主旨),WinAuthor(作者),WinKeywords(關鍵字/標記),DateTimeOriginal(拍照日)
        Me.CheckedListBox1.Items(0) = "WinComments(註解)"
        Me.CheckedListBox1.Items(1) = "WinTitle(標題)"
        Me.CheckedListBox1.Items(2) = "WinSubject(主旨)"
        Me.CheckedListBox1.Items(3) = "WinAuthor(作者)"
        Me.CheckedListBox1.Items(4) = "WinKeywords(關鍵字/標記)"
        Me.CheckedListBox1.Items(5) = "DateTimeOriginal(拍照日)"

        'event, description, people, start_date, end_date, location_solvolia, location, location_other, keyword, image_subject, photographer, provider, remark
        Me.CheckedListBox2.Items(0) = "event(事件)"
        Me.CheckedListBox2.Items(1) = "description(描述)"
        Me.CheckedListBox2.Items(2) = "people(人物)"
        Me.CheckedListBox2.Items(3) = "start_date(事件日期_起)"
        Me.CheckedListBox2.Items(4) = "end_date(事件日期_訖)"
        Me.CheckedListBox2.Items(5) = "location_solvolia(發生地點_志業體)"
        Me.CheckedListBox2.Items(6) = "location(發生地點)"
        Me.CheckedListBox2.Items(7) = "location_other(發生地點_其他)"
        Me.CheckedListBox2.Items(8) = "keyword(關鍵字)"
        Me.CheckedListBox2.Items(9) = "image_subject(影像分類)"
        Me.CheckedListBox2.Items(10) = "photographer(攝影者)"
        Me.CheckedListBox2.Items(11) = "provider(提供者)"
        Me.CheckedListBox2.Items(12) = "remark(備註)"

        ' Lang_code "04" changes only the captions, because the item texts set above already carry
        ' Traditional Chinese labels.
        If Lang_code = "04" Then
            Me.Text = "圖像摘要資訊匯出Word"
            Me.Button1.Text = "圖像摘要資訊匯出Word"
            Me.Label1.Text = "圖文編輯資料"
            Me.Label20.Text = "JPEG品質:*"
            Me.Label21.Text = "調整圖片大小後匯入"
        End If
        ' "04s" replaces the captions and the item labels together. The keys before "(" are kept
        ' as they are, so the lookups in Button1_Click still match.
        If Lang_code = "04s" Then
            Me.Text = "图像摘要资讯汇出Word"
            Me.Button1.Text = "图像摘要资讯汇出Word"
            Me.Label1.Text = "图文编辑资料"
            Me.Label20.Text = "JPEG品质:*"
            Me.Label21.Text = "调整图片大小后汇入"

            'WinComments(注解),WinTitle(标题),WinSubject(主旨),WinAuthor(作者),WinKeywords(关键字/标记),DateTimeOriginal(拍照日)
            Me.CheckedListBox1.Items(0) = "WinComments(注解)"
            Me.CheckedListBox1.Items(1) = "WinTitle(标题)"
            Me.CheckedListBox1.Items(2) = "WinSubject(主旨)"
            Me.CheckedListBox1.Items(3) = "WinAuthor(作者)"
            Me.CheckedListBox1.Items(4) = "WinKeywords(关键字/标记)"
            Me.CheckedListBox1.Items(5) = "DateTimeOriginal(拍照日)"

            'event, description, people, start_date, end_date, location_solvolia, location, location_other, keyword, image_subject, photographer, provider, remark
            Me.CheckedListBox2.Items(0) = "event(事件)"
            Me.CheckedListBox2.Items(1) = "description(描述)"
            Me.CheckedListBox2.Items(2) = "people(人物)"
            Me.CheckedListBox2.Items(3) = "start_date(事件日期_起)"
            Me.CheckedListBox2.Items(4) = "end_date(事件日期_讫)"
            Me.CheckedListBox2.Items(5) = "location_solvolia(发生地点_志业体)"
            Me.CheckedListBox2.Items(6) = "location(发生地点)"
            Me.CheckedListBox2.Items(7) = "location_other(发生地点_其他)"
            Me.CheckedListBox2.Items(8) = "keyword(关键字)"
            Me.CheckedListBox2.Items(9) = "image_subject(影像分类)"
            Me.CheckedListBox2.Items(10) = "photographer(摄影者)"
            Me.CheckedListBox2.Items(11) = "provider(提供者)"
            Me.CheckedListBox2.Items(12) = "remark(备注)"
        End If
        ' Any other code gets English captions. The item texts keep their Traditional Chinese
        ' labels, but in this mode the export uses only the key part as the header.
        If Lang_code <> "04" And Lang_code <> "04s" Then
            Me.Text = "Image Properties Export to Word"
            Me.Button1.Text = "Image Properties Export to Word"
            Me.Label1.Text = "Image Meta Data"
            Me.Label20.Text = "JPEG Quality"
            Me.Label21.Text = "Resize the image"
        End If
    End Sub

    ''' <summary>
    ''' Collects the file paths, opens a new visible Word document and writes the parent folder
    ''' name. It then builds a header row from the checked items. For each supported image it adds a
    ''' row with the filename, a resized picture and the metadata values, and finally closes this
    ''' form while Word stays open.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim myASPJPEG As Object = New ASPJPEGLib.ASPJpeg
        Dim fso As Object
        fso = New Microsoft.VisualBasic.FileIO.FileSystem

        'Word
        Dim WordApp As Microsoft.Office.Interop.Word.Application
        Dim doc1 As Microsoft.Office.Interop.Word.Document
        Dim Table As Object

        Dim Foldername As String = ""
        Dim name1 As String = ""
        '調整圖片大小
        Dim size_array() As String
        ' ComboBox3 holds a size such as "800x600". Only size_array(0), the part before "x", is
        ' used later, as the longest side allowed.
        size_array = Split(ComboBox3.Text, "x")

        Dim j As Integer = 0
        Dim str As String
        ' strs starts with one element and grows with ReDim Preserve for each path, so j ends as
        ' the number of files collected.
        Dim strs(0) As String

        Dim tmp_imgname As String
        ' Tag 1 takes the file list from OpenFileDialog1; any other value takes the current
        ' selection in ExplorerStyleViewer's file list.
        If Me.Tag = 1 Then  '由檔案開啟
            If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                '將所有選取的檔名存放在strs陣列
                For Each tmp_filepath As String In OpenFileDialog1.FileNames
                    ReDim Preserve strs(j)
                    strs(j) = tmp_filepath
                    j = j + 1
                Next

                ' Here Foldername is the first file's full path, file name included. The name1
                ' steps further down cut it back to the folder.
                Foldername = fso.Getfileinfo(OpenFileDialog1.FileNames(0)).fullname
                ' The compression reminder appears before Word starts, because the export itself
                ' ends by closing this form without a further message.
                If Lang_code = "04" Then MsgBox("匯出完成後Word需另存新檔，請務必點選 [工具] [壓縮圖片] ," & vbCrLf & "並設定壓縮選項後，再行儲存。", MsgBoxStyle.Information, "特別叮嚀事項")
                If Lang_code = "04s" Then MsgBox("汇出完成后Word需另存新档，请务必点选[工具] [压缩图片] ," & vbCrLf & "并设定压缩选项后，再行储存。", MsgBoxStyle.Information, "特别叮咛事项")
                If Lang_code <> "04" And Lang_code <> "04s" Then MsgBox("Export is complete, be sure to set the compression pictures option, then Save", MsgBoxStyle.Information, "Special warnings")
            Else
                If Lang_code = "04" Then MsgBox("未選取圖像資料", MsgBoxStyle.Information, "訊息")
                If Lang_code = "04s" Then MsgBox("未选取图片资料", MsgBoxStyle.Information, "讯息")
                If Lang_code <> "04" And Lang_code <> "04s" Then MsgBox("Image File is not selected", MsgBoxStyle.Information, "Message")
                Exit Sub
            End If
        Else
            For Each objLI As ListViewItem In My.Forms.ExplorerStyleViewer.flvFiles.SelectedItems
                ReDim Preserve strs(j)
                ' Each selected item's text is joined to the viewer's current directory path to
                ' give a full file path.
                strs(j) = My.Forms.ExplorerStyleViewer.dtvwDirectoryPath & IO.Path.DirectorySeparatorChar & objLI.Text
                j = j + 1
            Next
            ' With nothing selected there is nothing to export, and Word is not started.
            If j = 0 Then
                If Lang_code = "04" Then MsgBox("未選取圖像資料", MsgBoxStyle.Information, "訊息")
                If Lang_code = "04s" Then MsgBox("未选取图片资料", MsgBoxStyle.Information, "讯息")
                If Lang_code <> "04" And Lang_code <> "04s" Then MsgBox("Image File is not selected", MsgBoxStyle.Information, "Message")
                Exit Sub
            End If
            ' The trailing separator makes this path end the way a file path does, so the same
            ' name1 extraction works for both sources.
            Foldername = My.Forms.ExplorerStyleViewer.dtvwDirectoryPath & IO.Path.DirectorySeparatorChar
        End If

        Me.Tag = 1
        WordApp = New Microsoft.Office.Interop.Word.Application
        WordApp.Visible = True
        doc1 = WordApp.Documents.Add
        ' Worked example: "C:\P\Q\a.jpg" and "C:\P\Q\" both become "C:\P\Q" when cut at the last
        ' separator, and the next line keeps "Q", the folder name typed above the table.
        name1 = Mid(Foldername, 1, (InStrRev(Foldername, IO.Path.DirectorySeparatorChar) - 1))
        name1 = Mid(name1, InStrRev(name1, IO.Path.DirectorySeparatorChar) + 1)
        WordApp.Selection.Font.Size = 9
        If Lang_code = "04" Then WordApp.Selection.TypeText("資料夾：" & name1)
        If Lang_code = "04s" Then WordApp.Selection.TypeText("文件夹: " & name1)
        If Lang_code <> "04" And Lang_code <> "04s" Then WordApp.Selection.TypeText("Folder: " & name1)

        ' The table needs one column per checked item in both lists, plus column 1 for the
        ' filename and picture. With three EXIF and eight sidecar fields checked, coltotal is 11
        ' and the table gets 12 columns.
        Dim coltotal As Integer = 0
        Dim str1 As String
        For Each str1 In Me.CheckedListBox1.CheckedItems
            coltotal = coltotal + 1
        Next
        Dim str2 As String
        For Each str2 In Me.CheckedListBox2.CheckedItems
            coltotal = coltotal + 1
        Next

        ' The table starts with 2 rows; the image rows are added later with InsertRowsBelow
        ' instead of being sized up front.
        Table = doc1.Tables.Add(WordApp.Selection.Range, 2, coltotal + 1)
        Table.Columns.Item(1).Width = 135
        Table.cell(1, 1).range.Font.Size = 9

        ' Line style 1 draws single lines for both the outside and the inside borders.
        Table.Borders.OutsideLineStyle = 1
        Table.Borders.InsideLineStyle = 1

        If Lang_code = "04" Then Table.cell(1, 1).range.text = "圖檔編號"
        If Lang_code = "04s" Then Table.cell(1, 1).range.text = "文件编号"
        If Lang_code <> "04" And Lang_code <> "04s" Then Table.cell(1, 1).range.text = "Filename"

        Dim tmp_num As Integer = 1
        Dim tmp_name1 As String

        'CheckedListBox1 Header
        For Each str1 In Me.CheckedListBox1.CheckedItems
            tmp_num = tmp_num + 1
            ' Chinese modes use the label inside the parentheses, and other modes use the key
            ' before them. Example: in "WinTitle(標題)", "(" is at 9 and ")" at 12, so the label is
            ' Mid from 10 for 2 characters, "標題", and the key is Mid from 1 for 8, "WinTitle".
            ' Every item text must therefore contain both "(" and ")".
            If Lang_code = "04" Or Lang_code = "04s" Then
                tmp_name1 = Mid(str1, InStr(str1, "(") + 1, InStr(str1, ")") - InStr(str1, "(") - 1)
            Else
                tmp_name1 = Mid(str1, 1, InStr(str1, "(") - 1)
            End If
            WordApp.Selection.Tables(1).Columns(tmp_num).AutoFit()
            Table.cell(1, tmp_num).range.Font.Size = 9
            Table.cell(1, tmp_num).range.text = tmp_name1
        Next

        'CheckedListBox2 Header
        For Each str2 In Me.CheckedListBox2.CheckedItems
            ' Column numbers continue on from the EXIF headers, so the sidecar headers follow them
            ' in CheckedItems order. The value loops below must fill the cells in this same order.
            tmp_num = tmp_num + 1
            If Lang_code = "04" Or Lang_code = "04s" Then
                tmp_name1 = Mid(str2, InStr(str2, "(") + 1, InStr(str2, ")") - InStr(str2, "(") - 1)
            Else
                tmp_name1 = Mid(str2, 1, InStr(str2, "(") - 1)
            End If
            WordApp.Selection.Tables(1).Columns(tmp_num).AutoFit()
            Table.cell(1, tmp_num).range.Font.Size = 9
            Table.cell(1, tmp_num).range.text = tmp_name1
        Next

        ' Selecting the header's first cell anchors the selection, so the first InsertRowsBelow
        ' adds the image row directly under the header.
        Table.cell(1, 1).range.select()
        For Each str In strs
            '先轉檔存放到暫存檔
            Dim file As Object = fso.Getfileinfo(str)

            ' Only these extensions, compared in lower case, get a row; any other selected file is
            ' skipped without a message.
            If LCase(file.extension) = ".jpeg" Or LCase(file.extension) = ".jpg" Or LCase(file.extension) = ".gif" Or LCase(file.extension) = ".tif" Or LCase(file.extension) = ".png" Then
                ' The info collection from OpenInfo is indexed by property name and serves
                ' Orientation and the CheckedListBox1 keys. Open loads the image that is resized
                ' and saved below.
                Dim exif As Object = myASPJPEG.OpenInfo(str)
                myASPJPEG.Open(str)
                Dim W As Object
                Dim H As Object
                W = myASPJPEG.OriginalWidth
                H = myASPJPEG.OriginalHeight

                '調整圖片大小
                If W > H Then
                    ' Scales the longer side down to the limit while keeping the aspect ratio;
                    ' images already within the limit keep their size. Example: 4000x3000 with
                    ' limit 800 gives Width 800 and Height 3000*800/4000 = 600, and 1200x1600
                    ' gives Height 800 and Width 600.
                    If W > size_array(0) Then
                        myASPJPEG.Width = size_array(0)
                        myASPJPEG.Height = (H * size_array(0)) / W
                    End If
                Else
                    If H > size_array(0) Then
                        myASPJPEG.Height = size_array(0)
                        myASPJPEG.Width = (W * size_array(0)) / H
                    End If
                End If

                ' Val reads the leading number in ComboBox5's text, so "80" gives 80, and text
                ' with no leading digits gives 0.
                myASPJPEG.Quality = Val(ComboBox5.Text)

                ' Under the EXIF standard, orientation 8 needs a 90-degree counterclockwise turn
                ' and 6 a clockwise turn. Rotating here makes the inserted copy appear upright.
                If Trim(exif("Orientation").value) = "8" Then
                    myASPJPEG.RotateL()
                End If
                If Trim(exif("Orientation").value) = "6" Then
                    myASPJPEG.RotateR()
                End If

                ' A GUID name in the temp folder keeps each saved copy distinct. The copy gets a
                ' .jpg name whatever the source extension was.
                tmp_imgname = System.IO.Path.GetTempPath + Guid.NewGuid().ToString + ".jpg"
                myASPJPEG.Save(tmp_imgname)
                ' The new row takes the filename, a paragraph break and the picture in its first
                ' cell. The temp file is deleted only after AddPicture has put it into the
                ' document.
                WordApp.Selection.InsertRowsBelow()
                WordApp.Selection.TypeText(Mid(str, (InStrRev(str, IO.Path.DirectorySeparatorChar) + 1)))
                WordApp.Selection.TypeParagraph()
                WordApp.Selection.InlineShapes.AddPicture(tmp_imgname)
                System.IO.File.Delete(tmp_imgname)

                ' tmp_num restarts at 1 so the AutoFit column numbers line up with the header
                ' columns. Each MoveRight by one wdCell steps to the next column of the same row.
                tmp_num = 1
                Dim strContent As String
                For Each str1 In Me.CheckedListBox1.CheckedItems
                    tmp_num = tmp_num + 1
                    ' The key before "(" indexes the info collection; for example, "WinAuthor(作者)"
                    ' reads the "WinAuthor" entry.
                    strContent = Trim(exif(Mid(str1, 1, InStr(str1, "(") - 1)).value)
                    WordApp.Selection.MoveRight(Unit:=Microsoft.Office.Interop.Word.WdUnits.wdCell, Count:=1)
                    WordApp.Selection.Tables(1).Columns(tmp_num).AutoFit()
                    WordApp.Selection.TypeText(strContent)
                Next

                ' Create an XML document object.
                Dim XmlDoc
                ' A new DOM is created for each image, so nothing from the previous image's
                ' sidecar carries over.
                XmlDoc = CreateObject("MSXML2.DOMDocument")
                ' Turn off the asynchronous download mode.
                XmlDoc.async = False
                ' Do not resolve external entities.
                XmlDoc.resolveExternals = False
                ' Set the ServerHTTPRequest property to True. 
                XmlDoc.setProperty("ServerHTTPRequest", True)
                ' The sidecar is looked up under two names. For "C:\P\a.jpg", Meta_file is
                ' "C:\P\a.jpg.meta" (PhotographData fields) and Xml_file is "C:\P\a.xml" (axm
                ' columns). The .xml file is read only when the .meta file does not load.
                Dim Xml_file As Object = Trim(Mid(file.fullname, 1, InStrRev(file.fullname, ".") - 1)) & ".xml"
                Dim Meta_file As Object = file.fullname & ".meta"
                Dim Meta_check As Object = ""
                Dim tmp_col As Integer = 1
                Dim content As String = ""

                ' Load returns True only when the file loads and parses. Meta_check then stops the
                ' .xml fallback below from adding a second set of cells to the same row.
                If XmlDoc.Load(Meta_file) Then
                    Meta_check = "Y"

                    For Each str1 In Me.CheckedListBox2.CheckedItems
                        tmp_col = tmp_col + 1
                        content = ""

                        ' Each check compares the whole key, so "location" does not also match
                        ' "location_other". When several nodes match, the last one with non-blank
                        ' text wins. When none do, content stays empty, but the cell is still
                        ' visited, so the columns stay aligned.
                        If Mid(str1, 1, InStr(str1, "(") - 1) = "event" Then
                            Dim nodes = XmlDoc.selectNodes("/PhotographData/Field[@id='Event']")
                            For Each node As Object In nodes
                                If Trim(node.Text) <> "" Then content = Trim(node.Text)
                            Next
                        End If

                        If Mid(str1, 1, InStr(str1, "(") - 1) = "description" Then
                            Dim nodes = XmlDoc.selectNodes("/PhotographData/Field[@id='Description']")
                            For Each node As Object In nodes
                                If Trim(node.Text) <> "" Then content = Trim(node.Text)
                            Next
                        End If

                        If Mid(str1, 1, InStr(str1, "(") - 1) = "people" Then
                            Dim nodes = XmlDoc.selectNodes("/PhotographData/Field[@id='PersonName']")
                            For Each node As Object In nodes
                                If Trim(node.Text) <> "" Then content = Trim(node.Text)
                            Next
                        End If

                        If Mid(str1, 1, InStr(str1, "(") - 1) = "start_date" Then
                            Dim nodes = XmlDoc.selectNodes("/PhotographData/Field[@id='Event Date (Start)']")
                            For Each node As Object In nodes
                                If Trim(node.Text) <> "" Then content = Trim(node.Text)
                            Next
                        End If

                        If Mid(str1, 1, InStr(str1, "(") - 1) = "end_date" Then
                            ' The id strings must match the sidecar's Field ids exactly, spelling
                            ' included, or the column stays blank.
                            Dim nodes = XmlDoc.selectNodes("/PhotographData/Field[@id='Even End Date']")
                            For Each node As Object In nodes
                                If Trim(node.Text) <> "" Then content = Trim(node.Text)
                            Next
                        End If

                        If Mid(str1, 1, InStr(str1, "(") - 1) = "location_solvolia" Then
                            Dim nodes = XmlDoc.selectNodes("/PhotographData/Field[@id='SolvoLia Offices']")
                            For Each node As Object In nodes
                                If Trim(node.Text) <> "" Then content = Trim(node.Text)
                            Next
                        End If

                        If Mid(str1, 1, InStr(str1, "(") - 1) = "location" Then
                            Dim nodes = XmlDoc.selectNodes("/PhotographData/Field[@id='Occurrence location (general location)']")
                            For Each node As Object In nodes
                                If Trim(node.Text) <> "" Then content = Trim(node.Text)
                            Next
                        End If

                        If Mid(str1, 1, InStr(str1, "(") - 1) = "location_other" Then
                            Dim nodes = XmlDoc.selectNodes("/PhotographData/Field[@id='Location occur (General Other)']")
                            For Each node As Object In nodes
                                If Trim(node.Text) <> "" Then content = Trim(node.Text)
                            Next
                        End If

                        If Mid(str1, 1, InStr(str1, "(") - 1) = "keyword" Then
                            Dim nodes = XmlDoc.selectNodes("/PhotographData/Field[@id='Keywords']")
                            For Each node As Object In nodes
                                If Trim(node.Text) <> "" Then content = Trim(node.Text)
                            Next
                        End If

                        If Mid(str1, 1, InStr(str1, "(") - 1) = "image_subject" Then
                            Dim nodes = XmlDoc.selectNodes("/PhotographData/Field[@id='By Region']")
                            For Each node As Object In nodes
                                If Trim(node.Text) <> "" Then content = Trim(node.Text)
                            Next
                        End If

                        If Mid(str1, 1, InStr(str1, "(") - 1) = "photographer" Then
                            Dim nodes = XmlDoc.selectNodes("/PhotographData/Field[@id='Source Information (photographer)']")
                            For Each node As Object In nodes
                                If Trim(node.Text) <> "" Then content = Trim(node.Text)
                            Next
                        End If

                        If Mid(str1, 1, InStr(str1, "(") - 1) = "provider" Then
                            Dim nodes = XmlDoc.selectNodes("/PhotographData/Field[@id='Sources of information (provider / company name)']")
                            For Each node As Object In nodes
                                If Trim(node.Text) <> "" Then content = Trim(node.Text)
                            Next
                        End If

                        If Mid(str1, 1, InStr(str1, "(") - 1) = "remark" Then
                            Dim nodes = XmlDoc.selectNodes("/PhotographData/Field[@id='Notes']")
                            For Each node As Object In nodes
                                If Trim(node.Text) <> "" Then content = Trim(node.Text)
                            Next
                        End If

                        ' MoveRight runs once for every checked item, whatever its key, so each
                        ' header gets exactly one cell.
                        WordApp.Selection.MoveRight(Unit:=Microsoft.Office.Interop.Word.WdUnits.wdCell, Count:=1)
                        WordApp.Selection.Tables(1).Columns(tmp_col).AutoFit()
                        WordApp.Selection.TypeText(content)
                    Next
                End If

                tmp_col = 1
                ' Runs only when the .meta file failed to load and the .xml file loads. When both
                ' fail, the row's sidecar columns stay empty.
                If Meta_check <> "Y" And XmlDoc.Load(Xml_file) Then

                    For Each str1 In Me.CheckedListBox2.CheckedItems
                        tmp_col = tmp_col + 1
                        content = ""

                        ' The key becomes the column name in the XPath, for example
                        ' "/axm/table/column[@name='keyword']". As with the .meta file, the last
                        ' non-blank match is used.
                        Dim nodes = XmlDoc.selectNodes("/axm/table/column[@name='" & (Mid(str1, 1, InStr(str1, "(") - 1)) + "']")
                        For Each node As Object In nodes
                            If Trim(node.Text) <> "" Then content = Trim(node.Text)
                        Next

                        WordApp.Selection.MoveRight(Unit:=Microsoft.Office.Interop.Word.WdUnits.wdCell, Count:=1)
                        WordApp.Selection.Tables(1).Columns(tmp_col).AutoFit()
                        WordApp.Selection.TypeText(content)
                    Next
                End If

            End If

        Next

        ' Word stays open with the unsaved document; closing the form ends the export.
        Me.Close()

    End Sub

End Class
