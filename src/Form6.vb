' Builds an HTML table of image properties and catalogue fields for a set of image files, writes
' it as a .htm page in the images' folder, opens it and closes the form. The three radio buttons
' preset which entries in the two checked lists are ticked. Button1_Click takes the files from a
' file dialog or from the selection in ExplorerStyleViewer. It makes a header row from the ticked
' entries, then one row per file with a thumbnail, camera values read through the ASPJpeg object,
' and catalogue values from a side .meta or .xml file. Cell text passes through HtmlText and then
' Unicode_Big5. Language depends on the shared Lang_code, and all output goes through file number
' 1.
Imports ASPJPEGLib.ASPJpegClass

Public Class Form6

    ''' <summary>
    ''' Clears every entry in both lists and then ticks the first five of CheckedListBox1, which is
    ''' the same preset Form6_Load applies. CheckedChanged is raised when a button is cleared as
    ''' well as when it is chosen, so this handler also runs when the user moves to another option.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        ' The item count is taken by walking the collection. Each item is read as a String, so the
        ' lists must hold only strings.
        Dim cnt As Integer = 0
        Dim ListData As String
        For Each ListData In Me.CheckedListBox1.Items
            cnt = cnt + 1
        Next
        For j As Integer = 0 To cnt - 1
            CheckedListBox1.SetItemChecked(j, False)
        Next
        cnt = 0
        Dim ListData2 As String
        For Each ListData2 In Me.CheckedListBox2.Items
            cnt = cnt + 1
        Next
        For k As Integer = 0 To cnt - 1
            CheckedListBox2.SetItemChecked(k, False)
        Next
        ' DateTimeOriginal at index 5 stays unticked in this preset.
        With CheckedListBox1
            .SetItemChecked(0, True)
            .SetItemChecked(1, True)
            .SetItemChecked(2, True)
            .SetItemChecked(3, True)
            .SetItemChecked(4, True)
        End With
    End Sub

    ''' <summary>
    ''' Ticks every entry in both lists, so the export gets a column for each known property and
    ''' catalogue field.
    ''' </summary>
    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        Dim cnt As Integer = 0
        Dim ListData As String
        For Each ListData In Me.CheckedListBox1.Items
            cnt = cnt + 1
        Next
        For j As Integer = 0 To cnt - 1
            CheckedListBox1.SetItemChecked(j, True)
        Next
        cnt = 0
        Dim ListData2 As String
        For Each ListData2 In Me.CheckedListBox2.Items
            cnt = cnt + 1
        Next
        For k As Integer = 0 To cnt - 1
            CheckedListBox2.SetItemChecked(k, True)
        Next
    End Sub

    ''' <summary>
    ''' Clears every entry in both lists. An export run in this state writes only the Filename
    ''' column and the thumbnails.
    ''' </summary>
    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged
        Dim cnt As Integer = 0
        Dim ListData As String
        For Each ListData In Me.CheckedListBox1.Items
            cnt = cnt + 1
        Next
        For j As Integer = 0 To cnt - 1
            CheckedListBox1.SetItemChecked(j, False)
        Next
        cnt = 0
        Dim ListData2 As String
        For Each ListData2 In Me.CheckedListBox2.Items
            cnt = cnt + 1
        Next
        For k As Integer = 0 To cnt - 1
            CheckedListBox2.SetItemChecked(k, False)
        Next
    End Sub

    ''' <summary>
    ''' Ticks the default five properties, then sets the list texts. Each entry has the form
    ''' "key(label)": the part before "(" is the lookup key used by Button1_Click, and the part
    ''' inside is the header shown when Lang_code is "04".
    ''' </summary>
    Private Sub Form6_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With CheckedListBox1
            .SetItemChecked(0, True)
            .SetItemChecked(1, True)
            .SetItemChecked(2, True)
            .SetItemChecked(3, True)
            .SetItemChecked(4, True)
        End With
        ' Assigning by index replaces existing entries, so CheckedListBox1 must already hold at
        ' least six items and CheckedListBox2 at least thirteen.
        CheckedListBox1.Items(0) = "WinComments(註解)"
        CheckedListBox1.Items(1) = "WinTitle(標題)"
        CheckedListBox1.Items(2) = "WinSubject(主旨)"
        CheckedListBox1.Items(3) = "WinAuthor(作者)"
        CheckedListBox1.Items(4) = "WinKeywords(關鍵字/標記)"
        CheckedListBox1.Items(5) = "DateTimeOriginal(拍照日)"
        CheckedListBox2.Items(0) = "event(事件)"
        CheckedListBox2.Items(1) = "description(描述)"
        CheckedListBox2.Items(2) = "people(人物)"
        CheckedListBox2.Items(3) = "start_date(事件日期_起)"
        CheckedListBox2.Items(4) = "end_date(事件日期_訖)"
        CheckedListBox2.Items(5) = "location_tzuchi(發生地點_志業體)"
        CheckedListBox2.Items(6) = "location(發生地點)"
        CheckedListBox2.Items(7) = "location_other(發生地點_其他)"
        CheckedListBox2.Items(8) = "keyword(關鍵字)"
        CheckedListBox2.Items(9) = "image_subject(影像分類)"
        CheckedListBox2.Items(10) = "photographer(攝影者)"
        CheckedListBox2.Items(11) = "provider(提供者)"
        CheckedListBox2.Items(12) = "remark(備註)"

        If Lang_code = "04" Then
            Me.Text = "圖像摘要資訊匯出至網頁"
            Me.Button1.Text = "圖像摘要資訊匯出至網頁"
            Me.Label1.Text = "圖文編輯資料"
        End If
        ' The "04s" labels replace the entries set above. The keys before "(" stay the same, so
        ' lookups are unaffected.
        If Lang_code = "04s" Then
            Me.Text = "图像摘要资讯汇出至网页"
            Me.Button1.Text = "图像摘要资讯汇出至网页"
            Me.Label1.Text = "图文编辑资料"
            CheckedListBox1.Items(0) = "WinComments(注解)"
            CheckedListBox1.Items(1) = "WinTitle(标题)"
            CheckedListBox1.Items(2) = "WinSubject(主旨)"
            CheckedListBox1.Items(3) = "WinAuthor(作者)"
            CheckedListBox1.Items(4) = "WinKeywords(关键字标记)"
            CheckedListBox1.Items(5) = "DateTimeOriginal(拍照日)"
            CheckedListBox2.Items(0) = "event(事件)"
            CheckedListBox2.Items(1) = "description(描述)"
            CheckedListBox2.Items(2) = "people(人物)"
            CheckedListBox2.Items(3) = "start_date(事件日期_起)"
            CheckedListBox2.Items(4) = "end_date(事件日期_讫)"
            CheckedListBox2.Items(5) = "location_tzuchi(发生地点_志业体)"
            CheckedListBox2.Items(6) = "location(发生地点)"
            CheckedListBox2.Items(7) = "location_other(发生地点_其他)"
            CheckedListBox2.Items(8) = "keyword(关键字)"
            CheckedListBox2.Items(9) = "image_subject(影像分类)"
            CheckedListBox2.Items(10) = "photographer(摄影者)"
            CheckedListBox2.Items(11) = "provider(提供者)"
            CheckedListBox2.Items(12) = "remark(备注)"
        End If

        ' Any Lang_code other than these two values gets English captions, but the list labels
        ' keep their Chinese text.
        If Lang_code <> "04" And Lang_code <> "04s" Then
            Me.Text = "Image Properties Export to Htm"
            Me.Button1.Text = "Image Properties Export to Htm"
            Me.Label1.Text = "Image Meta Data"
        End If
    End Sub


    ''' <summary>
    ''' Collects the file list, derives the output folder and page name, writes the table and then
    ''' opens the page. The form closes only when writing finishes without an exception.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim Jpeg As Object = New ASPJPEGLib.ASPJpegClass
        Dim fso As Object = New Microsoft.VisualBasic.FileIO.FileSystem
        Dim filePath As String = ""
        Dim folderPath As String = ""
        Dim fname As String = ""
        ' fnames starts with one empty slot. Each branch below fills it from index 0, so it holds
        ' exactly the chosen files.
        Dim fnames(0) As String
        Dim xcount As Integer = 0
        If Me.Tag = 1 Then
            If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                For Each ffname As String In OpenFileDialog1.FileNames
                    ReDim Preserve fnames(xcount)
                    fnames(xcount) = ffname
                    xcount = xcount + 1
                Next
                ' Only the first chosen file decides the output folder. For
                ' "C:\Photos\Trip\a.jpg", folderPath becomes "C:\Photos\Trip" and fname becomes
                ' "Trip", so the page is "C:\Photos\Trip\Trip.htm".
                filePath = fso.Getfileinfo(OpenFileDialog1.FileNames(0)).fullname
                folderPath = Mid(filePath, 1, InStrRev(filePath, IO.Path.DirectorySeparatorChar) - 1)
                ' A folder path with no separator, such as "C:" for a file at a drive root, gives
                ' the name "3in1Image", and the page becomes "C:\3in1Image.htm".
                If InStrRev(folderPath, IO.Path.DirectorySeparatorChar) = 0 Then fname = "3in1Image" Else fname = Trim(Mid(folderPath, InStrRev(folderPath, IO.Path.DirectorySeparatorChar) + 1))
            Else
                If Lang_code = "04" Then MsgBox("未選取圖像資料", MsgBoxStyle.Information, "訊息")
                If Lang_code = "04s" Then MsgBox("未选取图片资料", MsgBoxStyle.Information, "讯息")
                If Lang_code <> "04" And Lang_code <> "04s" Then MsgBox("Image File is not selected", MsgBoxStyle.Information, "Message")
                Exit Sub
            End If
        Else
            For Each lviFile As ListViewItem In ExplorerStyleViewer.flvFiles.SelectedItems
                ReDim Preserve fnames(xcount)
                fnames(xcount) = ExplorerStyleViewer.dtvwDirectoryPath & IO.Path.DirectorySeparatorChar & lviFile.Text
                xcount = xcount + 1
            Next
            ' With nothing selected there is nothing to export, and no page is written.
            If xcount = 0 Then
                If Lang_code = "04" Then MsgBox("未選取圖像資料", MsgBoxStyle.Information, "訊息")
                If Lang_code = "04s" Then MsgBox("未选取图片资料", MsgBoxStyle.Information, "讯息")
                If Lang_code <> "04" And Lang_code <> "04s" Then MsgBox("Image File is not selected", MsgBoxStyle.Information, "Message")
                Exit Sub
            End If
            ' The trailing separator lets the same trimming give the folder itself, so the page is
            ' written into the shown folder and named after it.
            filePath = ExplorerStyleViewer.dtvwDirectoryPath & IO.Path.DirectorySeparatorChar
            folderPath = Mid(filePath, 1, InStrRev(filePath, IO.Path.DirectorySeparatorChar) - 1)
            If InStrRev(folderPath, IO.Path.DirectorySeparatorChar) = 0 Then fname = "3in1Image" Else fname = Trim(Mid(folderPath, InStrRev(folderPath, IO.Path.DirectorySeparatorChar) + 1))
        End If

        Me.Tag = 1
        ' A folder name that trims to empty falls back to "3in1_Image".
        If fname = "" Then fname = "3in1_Image"

        ' OpenMode.Output creates the page, or overwrites an existing one of the same name.
        FileOpen(1, folderPath & IO.Path.DirectorySeparatorChar & fname & ".htm", OpenMode.Output)
        ' The Finally block releases file number 1 even when reading an image or XML file throws.
        ' The exception still propagates, so the page is not opened and the form stays.
        Try
            ' The header has a Filename column and then one column per ticked entry, taken from
            ' CheckedListBox1 and then CheckedListBox2. Each data row writes its cells in the same
            ' order so the columns line up.
            PrintLine(1, "<table  BORDER=1 CELLSPACING=0 CELLPADDING=1 >")
            If Lang_code = "04" Then
                Print(1, "<tr><td align=center>檔案名稱</td>")
            End If
            If Lang_code = "04s" Then
                Print(1, "<tr><td align=center>文件名</td>")
            End If
            If Lang_code <> "04" And Lang_code <> "04s" Then
                Print(1, "<tr><td align=center>Filename</td>")
            End If
            Dim item As String
            Dim cellText As String
            For Each item In CheckedListBox1.CheckedItems
                cellText = Trim(item)
                ' With Lang_code "04", "WinTitle(標題)" has "(" at 9 and ")" at 12, so Mid(item, 10,
                ' 2) gives "標題". In every other language, the header is the key "WinTitle".
                If InStr(item, "(") = 0 Then cellText = Trim(item) Else If Lang_code = "04" Then cellText = Mid(item, InStr(item, "(") + 1, InStr(item, ")") - InStr(item, "(") - 1) Else cellText = Mid(item, 1, InStr(item, "(") - 1)
                Print(1, "<td align=center>" & cellText & "</td>")
            Next
            For Each item In CheckedListBox2.CheckedItems
                cellText = Trim(item)
                If InStr(item, "(") = 0 Then cellText = Trim(item) Else If Lang_code = "04" Then cellText = Mid(item, InStr(item, "(") + 1, InStr(item, ")") - InStr(item, "(") - 1) Else cellText = Mid(item, 1, InStr(item, "(") - 1)
                Print(1, "<td align=center>" & cellText & "</td>")
            Next
            PrintLine(1, "</tr>")
            ' Every file gets a row end. Only the four image extensions below get cells, compared
            ' case-insensitively.
            For Each ffname As String In fnames
                Dim mfile As Object = fso.Getfileinfo(ffname)
                If LCase(mfile.extension) = ".jpg" Or LCase(mfile.extension) = ".gif" Or LCase(mfile.extension) = ".tif" Or LCase(mfile.extension) = ".png" Then
                    ' OpenInfo supplies the metadata collection. Every later property lookup for
                    ' this file indexes it by key name.
                    Dim Metadatas As Object = Jpeg.OpenInfo(ffname)
                    Dim OriginWidth As Integer = 0
                    Dim OriginHeight As Integer = 0
                    ' The dimensions stored in the metadata are preferred. If either is blank or
                    ' zero, the image itself is opened and its real size is used.
                    If Trim(CStr(Metadatas("PixelXDimension").value)) <> "" And Trim(CStr(Metadatas("PixelYDimension").value)) <> "" Then
                        OriginWidth = Metadatas("PixelXDimension").value
                        OriginHeight = Metadatas("PixelYDimension").value
                    End If
                    If OriginWidth = 0 Or OriginHeight = 0 Then
                        Jpeg.open(ffname)
                        OriginWidth = Jpeg.OriginalWidth
                        OriginHeight = Jpeg.OriginalHeight
                    End If
                    ' The thumbnail is drawn 120 pixels high, with the width scaled to keep the
                    ' aspect ratio. For example, 4000x3000 gives Int(120*4000/3000) = 160.
                    OriginWidth = Int(120 * OriginWidth / OriginHeight)
                    PrintLine(1, "<tr><td>" & HtmlText(Trim(Mid(mfile.fullname, InStrRev(mfile.fullname, IO.Path.DirectorySeparatorChar) + 1))) & "<br>")
                    ' The src is the bare file name, so the browser resolves it against the folder
                    ' the page sits in.
                    PrintLine(1, "<img src='" & HtmlText(Trim(Mid(mfile.fullname, InStrRev(mfile.fullname, IO.Path.DirectorySeparatorChar) + 1))) & "' width=" & OriginWidth & " height=120px border=0></td>")
                    For Each item In CheckedListBox1.CheckedItems
                        ' Three entries are formatted specially, matched on their full text.
                        ' FileSize gives "4000x3000 2346K" for a 2,345,678-byte file, since the
                        ' length is divided by 1000 and rounded.
                        If item = "FileSize(大小)" Then
                            cellText = Metadatas("PixelXDimension").value & "x" & Metadatas("PixelYDimension").value & " " & Math.Round(mfile.length / 1000, 0) & "K"
                        ElseIf item = "FNumber(光圈)" Then
                            Dim FNumber As Double = 0.0
                            If Trim(CStr(Metadatas("FNumber").value)) <> "" Then FNumber = Math.Round(CDbl(Metadatas("FNumber").value), 1)
                            cellText = CStr(FNumber)
                        ElseIf item = "ExposureTime(快門)" Then
                            Dim ExposureText As String
                            Dim ExposureTime As Double = 0.0
                            ExposureText = Trim(Metadatas("ExposureTime").value)
                            If ExposureText <> "" Then
                                ExposureTime = Metadatas("ExposureTime").value
                                ' Exposures under one second are shown as a reciprocal, so 0.004
                                ' becomes "1/250s". A value of 2 keeps its own text and becomes
                                ' "2s".
                                If ExposureTime < 1 And ExposureTime <> 0 Then
                                    ExposureTime = Math.Round(1 / ExposureTime, 0)
                                    ExposureText = "1/" & CStr(ExposureTime) & "s"
                                Else
                                    ExposureText = ExposureText & "s"
                                End If
                            End If
                            cellText = ExposureText
                        ElseIf InStr(item, "(") = 0 Then
                            cellText = Metadatas(Trim(item)).value
                        Else
                            cellText = Metadatas(Mid(item, 1, InStr(item, "(") - 1)).value
                        End If
                        ' Quotes are doubled, and a value holding a quote or comma is wrapped in
                        ' quotes. HtmlText then turns those quotes into &quot;.
                        If InStr(cellText, Chr(34)) <> 0 Then cellText = Replace(cellText, Chr(34), Chr(34) & Chr(34))
                        If InStr(cellText, Chr(34)) <> 0 Or InStr(cellText, ",") <> 0 Then cellText = Chr(34) & cellText & Chr(34)
                        ' Camera property cells end with &nbsp;, while catalogue cells do not. An
                        ' empty value gives a cell holding only &nbsp;, which keeps the column
                        ' aligned.
                        If Trim(cellText) = "" Then Print(1, "<td>&nbsp;</td>") Else Print(1, "<td>" + Unicode_Big5(HtmlText(cellText)) + "&nbsp;</td>")
                    Next
                    ' One DOM document is used to load the catalogue data for this file. async =
                    ' False makes Load block and return whether parsing succeeded, which the
                    ' checks below rely on.
                    Dim xml, metaFile As Object
                    xml = CreateObject("MSXML2.DOMDocument")
                    xml.async = False
                    xml.resolveExternals = False
                    xml.setProperty("ServerHTTPRequest", True)
                    Dim jpgxml As Object
                    Dim metaText, metaLoaded As Object
                    ' For "C:\P\a.jpg", jpgxml is "C:\P\a.xml" and metaFile is "C:\P\a.jpg.meta".
                    jpgxml = Trim(Mid(mfile.fullname, 1, InStrRev(mfile.fullname, ".") - 1)) & ".xml"
                    metaFile = mfile.fullname + ".meta"
                    metaText = ""
                    metaLoaded = ""
                    ' The .meta file has priority. metaLoaded = "Y" marks that it loaded, and then the
                    ' .xml file is not read.
                    If xml.Load(metaFile) Then
                        metaLoaded = "Y"
                        ' Each ticked catalogue entry is matched by its key against a fixed Field
                        ' id. All non-blank matching nodes are joined with no separator, and a key
                        ' with no mapping gives an empty cell.
                        For Each item In CheckedListBox2.CheckedItems
                            metaText = ""
                            ' The key is cut at "(", so every entry in CheckedListBox2 must
                            ' contain one.
                            If Mid(item, 1, InStr(item, "(") - 1) = "event" Then
                                For Each node In xml.selectNodes("/PhotographData/Field[@id='Event']")
                                    If Trim(node.Text) <> "" Then metaText = metaText & Trim(node.Text)
                                Next
                            End If
                            If Mid(item, 1, InStr(item, "(") - 1) = "description" Then
                                For Each node In xml.selectNodes("/PhotographData/Field[@id='Description']")
                                    If Trim(node.Text) <> "" Then metaText = metaText & Trim(node.Text)
                                Next
                            End If
                            If Mid(item, 1, InStr(item, "(") - 1) = "people" Then
                                For Each node In xml.selectNodes("/PhotographData/Field[@id='PersonName']")
                                    If Trim(node.Text) <> "" Then metaText = metaText & Trim(node.Text)
                                Next
                            End If
                            If Mid(item, 1, InStr(item, "(") - 1) = "start_date" Then
                                For Each node In xml.selectNodes("/PhotographData/Field[@id='Event Date (Start)']")
                                    If Trim(node.Text) <> "" Then metaText = metaText & Trim(node.Text)
                                Next
                            End If
                            If Mid(item, 1, InStr(item, "(") - 1) = "end_date" Then
                                For Each node In xml.selectNodes("/PhotographData/Field[@id='Even End Date']")
                                    If Trim(node.Text) <> "" Then metaText = metaText & Trim(node.Text)
                                Next
                            End If
                            If Mid(item, 1, InStr(item, "(") - 1) = "location_tzuchi" Then
                                For Each node In xml.selectNodes("/PhotographData/Field[@id='Tzu Chi Offices']")
                                    If Trim(node.Text) <> "" Then metaText = metaText & Trim(node.Text)
                                Next
                            End If
                            If Mid(item, 1, InStr(item, "(") - 1) = "location" Then
                                For Each node In xml.selectNodes("/PhotographData/Field[@id='Occurrence location (general location)']")
                                    If Trim(node.Text) <> "" Then metaText = metaText & Trim(node.Text)
                                Next
                            End If
                            If Mid(item, 1, InStr(item, "(") - 1) = "location_other" Then
                                For Each node In xml.selectNodes("/PhotographData/Field[@id='Location occur (General Other)']")
                                    If Trim(node.Text) <> "" Then metaText = metaText & Trim(node.Text)
                                Next
                            End If
                            If Mid(item, 1, InStr(item, "(") - 1) = "keyword" Then
                                For Each node In xml.selectNodes("/PhotographData/Field[@id='Keywords']")
                                    If Trim(node.Text) <> "" Then metaText = metaText & Trim(node.Text)
                                Next
                            End If
                            If Mid(item, 1, InStr(item, "(") - 1) = "image_subject" Then
                                For Each node In xml.selectNodes("/PhotographData/Field[@id='By Region']")
                                    If Trim(node.Text) <> "" Then metaText = metaText & Trim(node.Text)
                                Next
                            End If
                            If Mid(item, 1, InStr(item, "(") - 1) = "photographer" Then
                                For Each node In xml.selectNodes("/PhotographData/Field[@id='Source Information (photographer)']")
                                    If Trim(node.Text) <> "" Then metaText = metaText & Trim(node.Text)
                                Next
                            End If
                            If Mid(item, 1, InStr(item, "(") - 1) = "provider" Then
                                For Each node In xml.selectNodes("/PhotographData/Field[@id='Sources of information (provider / company name)']")
                                    If Trim(node.Text) <> "" Then metaText = metaText & Trim(node.Text)
                                Next
                            End If
                            If Mid(item, 1, InStr(item, "(") - 1) = "remark" Then
                                For Each node In xml.selectNodes("/PhotographData/Field[@id='Notes']")
                                    If Trim(node.Text) <> "" Then metaText = metaText & Trim(node.Text)
                                Next
                            End If
                            cellText = CStr(metaText)
                            If InStr(cellText, Chr(34)) <> 0 Then cellText = Replace(cellText, Chr(34), Chr(34) & Chr(34))
                            If InStr(cellText, Chr(34)) <> 0 Or InStr(cellText, ",") <> 0 Then cellText = Chr(34) & cellText & Chr(34)
                            If Trim(cellText) = "" Then Print(1, "<td>&nbsp;</td>") Else Print(1, "<td>" + Unicode_Big5(HtmlText(cellText)) + "</td>")
                        Next
                    End If
                    Dim xmlText As Object
                    xmlText = ""
                    ' The .xml layout keeps one column element per field, named directly by the
                    ' entry's key. If neither file loads, the row gets no catalogue cells.
                    If metaLoaded <> "Y" And xml.Load(jpgxml) Then
                        For Each item In CheckedListBox2.CheckedItems
                            xmlText = ""
                            For Each node In xml.selectNodes("/axm/table/column[@name='" & Mid(item, 1, InStr(item, "(") - 1) & "']")
                                If Trim(node.Text) <> "" Then xmlText = xmlText & Trim(node.Text)
                            Next
                            cellText = CStr(xmlText)
                            If InStr(cellText, Chr(34)) <> 0 Then cellText = Replace(cellText, Chr(34), Chr(34) & Chr(34))
                            If InStr(cellText, Chr(34)) <> 0 Or InStr(cellText, ",") <> 0 Then cellText = Chr(34) & cellText & Chr(34)
                            If Trim(cellText) = "" Then Print(1, "<td>&nbsp;</td>") Else Print(1, "<td>" + Unicode_Big5(HtmlText(cellText)) + "</td>")
                        Next
                    End If
                End If
                ' The row is closed once per file, which is the same place the row end is written
                ' for non-image files.
                PrintLine(1, "</tr>")
            Next
            Print(1, "</table>")
        Finally
            FileClose(1)
        End Try
        ' Opens the finished page with the program that the system associates with .htm files.
        Process.Start(folderPath & IO.Path.DirectorySeparatorChar & fname & ".htm")
        Me.Close()
    End Sub
    ''' <summary>
    ''' Turns Nothing into "" and escapes the five HTML-special characters. "&amp;" is replaced
    ''' first so the entities added afterwards are not escaped again; for example, a&lt;b &amp; "c"
    ''' becomes a&amp;lt;b &amp;amp; &amp;quot;c&amp;quot;.
    ''' </summary>
    Private Function HtmlText(ByVal s As String) As String
        If s Is Nothing Then Return ""
        Return Replace(Replace(Replace(Replace(Replace(s, "&", "&amp;"), "<", "&lt;"), ">", "&gt;"), Chr(34), "&quot;"), "'", "&#39;")
    End Function
    'unicode轉big5
    Public Function Unicode_Big5(ByVal str) As Object
        Dim CharPos As Object
        Dim Big5Str As Object = ""
        Dim KeepAsIs As Object
        Dim AscCode As Object
        ' Keeps a character as is when it is printable ASCII or its Asc code falls in one of the
        ' two listed ranges. Any other character is written as a decimal character reference.
        For CharPos = 1 To Len(str)
            AscCode = Asc(Mid(str, CharPos, 1))
            ' Asc uses the current code page, so double-byte characters can give negative codes,
            ' and that is why the ranges below are negative.
            KeepAsIs = (AscCode >= 32 And AscCode <= 126)
            AscCode = Asc(Mid(str, CharPos, 1))
            If Not (KeepAsIs) Then KeepAsIs = (AscCode >= -23488 And AscCode <= -14722)
            If Not (KeepAsIs) Then KeepAsIs = (AscCode >= -14016 And AscCode <= -1579)
            ' Asc reports 63 for a character the code page cannot represent, so a 63 that is not a
            ' real "?" is forced into a character reference. For example, a line feed has Asc 10
            ' and becomes "&#10;".
            If Asc(Mid(str, CharPos, 1)) = 63 And Not (Mid(str, CharPos, 1) = "?") Then KeepAsIs = False
            If Not (KeepAsIs) Then
                ' AscW is negative for code points above 32767, so 65536 is added to it. A
                ' character with AscW of -1 is written as "&#65535;".
                If AscW(Mid(str, CharPos, 1)) < 0 Then
                    Big5Str = Big5Str & "&#" & AscW(Mid(str, CharPos, 1)) + 65536 & ";"
                Else
                    Big5Str = Big5Str & "&#" & AscW(Mid(str, CharPos, 1)) & ";"
                End If
            Else
                Big5Str = Big5Str & Mid(str, CharPos, 1)
            End If
        Next
        Return Big5Str
    End Function

End Class
