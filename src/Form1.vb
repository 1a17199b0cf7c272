' Exports image metadata to a new, visible Excel workbook. Button1_Click gathers image paths and
' writes one bold header per checked entry of CheckedListBox1, then of CheckedListBox2. It then
' fills one row per .jpg, .gif, .tif or .png file. EXIF values come from ASPJpeg's OpenInfo, keyed
' by the text before "(" in each CheckedListBox1 entry; CheckedListBox2 values come from a .meta
' XML sidecar or, failing that, a .xml file beside the image. Form1_Load sets entry labels and
' captions by Lang_code, and the four radio buttons apply check presets. The header pass and the
' data pass walk the checked entries in the same order with the same column cursor, so values line
' up under their headers.
Imports System.Math
Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic
Public Class Form1
    ''' <summary>
    ''' Works in three passes that share the intCol cursor: headers, then for each file the EXIF
    ''' columns, then the XML columns. When done the form closes and Excel stays open.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' Starts with one empty slot and grows with ReDim Preserve for each path found, so once a
        ' path is found its length equals the number of paths.
        Dim strFilePath(0) As String
        Dim intI As Integer = 0
        Dim selectedPath As String
        ' A Tag of 1 takes paths from the file dialog; any other Tag value takes the files
        ' currently selected in ExplorerStyleViewer's list.
        If Me.Tag = 1 Then
            'Perform process for the first time
            If OpenFileDialog1.ShowDialog() = DialogResult.OK Then

                ' FileNames lists each picked file, so several images can be exported in one run
                ' when the dialog allows it.
                For Each selectedPath In OpenFileDialog1.FileNames
                    ReDim Preserve strFilePath(intI)
                    strFilePath(intI) = selectedPath
                    intI = intI + 1
                Next
            Else
                ' Cancelling the dialog shows a notice in the language chosen by Lang_code and
                ' returns before Excel is started.
                If Lang_code = "04" Then
                    MsgBox("未選取圖像資料", vbInformation, "訊息")
                End If
                If Lang_code = "04s" Then
                    MsgBox("未选取图片资料", vbInformation, "讯息")
                End If
                If (Lang_code <> "04" And Lang_code <> "04s") Then
                    MsgBox("Image File is not selected", vbInformation, "Message")
                End If
                Exit Sub
            End If
        Else
            'Perform process for from the second time trigger by explorerstyleviewer
            For Each lviFile As ListViewItem In ExplorerStyleViewer.flvFiles.SelectedItems
                ReDim Preserve strFilePath(intI)

                ' Each selected entry is joined to the viewer's current directory, e.g. directory
                ' C:\Photos and entry a.jpg give C:\Photos\a.jpg.
                strFilePath(intI) = ExplorerStyleViewer.dtvwDirectoryPath & IO.Path.DirectorySeparatorChar & lviFile.Text
                intI = intI + 1
            Next
            ' With nothing selected there is nothing to export, and Excel is not started.
            If intI = 0 Then
                If Lang_code = "04" Then MsgBox("未選取圖像資料", vbInformation, "訊息")
                If Lang_code = "04s" Then MsgBox("未选取图片资料", vbInformation, "讯息")
                If (Lang_code <> "04" And Lang_code <> "04s") Then MsgBox("Image File is not selected", vbInformation, "Message")
                Exit Sub
            End If
        End If
        ' From here Tag is 1, so any later run of this handler on the same form instance uses the
        ' dialog path.
        Me.Tag = 1

        ' Declared without types, these are Object and late-bound, so calls such as OpenInfo and
        ' Getfileinfo resolve at run time.
        Dim jp, fs
        jp = New ASPJPEGLib.ASPJpegClass
        fs = New Microsoft.VisualBasic.FileIO.FileSystem

        Dim xlapp, xlbook, xlsheet
        ' Starts a new Excel instance through COM, adds a workbook, and writes everything to its
        ' first worksheet.
        xlapp = CreateObject("Excel.Application")
        xlbook = xlapp.Workbooks.add
        xlsheet = xlbook.worksheets(1)
        ' Visibility lets the user watch rows fill and keeps the workbook on screen after this
        ' form closes.
        xlapp.Visible = True

        With xlsheet
            ' The three tests cover every Lang_code value exactly once, so A1 always gets one
            ' localised heading.
            If Lang_code = "04" Then .Range("A1").Value = "檔案名稱"
            If Lang_code = "04s" Then .Range("A1").Value = "文件名"
            If (Lang_code <> "04" And Lang_code <> "04s") Then .Range("A1").Value = "File Name"
            .Range("A1").Font.Bold = True
        End With

        ' intCol is an ASCII code used as the column cursor. 66 is "B", because column A holds the
        ' file name. Codes 66-90 give B-Z, 91-116 give AA-AZ (code minus 26), and 117-142 give
        ' BA-BZ (code minus 52). With all 62 items ticked, the last column is code 127, "BK".
        Dim intCol As Integer = 66, strfield As String = ""
        ' First header pass: one column per checked CheckedListBox1 entry, in the same order the
        ' data pass below reads them.
        For Each item As String In CheckedListBox1.CheckedItems
            If intCol < 91 Then
                strfield = Chr(intCol)
            ElseIf intCol < 117 Then
                strfield = "A" & Chr(intCol - 26)
            ElseIf intCol < 143 Then
                strfield = "B" & Chr(intCol - 52)
            End If
            Dim stitle As String
            stitle = Trim(item)
            ' Entries without "(" are used trimmed. Otherwise "04" and "04s" take the text inside
            ' the parentheses and other codes take the text before "(", e.g. "FNumber(光圈)" gives
            ' 光圈 or FNumber.
            If InStr(item, "(") = 0 Then
                stitle = Trim(item)
            Else
                If Lang_code = "04" Or Lang_code = "04s" Then
                    stitle = Mid(item, InStr(item, "(") + 1, InStr(item, ")") - InStr(item, "(") - 1)
                Else
                    stitle = Mid(item, 1, InStr(item, "(") - 1)
                End If
            End If
            ' While RadioButton2 is checked, some localised headers are renamed, e.g. 標題 becomes
            ' 地點. These only match under "04" or "04s", because other codes keep the part before
            ' "(" such as WinTitle.
            If RadioButton2.Checked And stitle = "註解" Then stitle = "描述"
            If RadioButton2.Checked And stitle = "作者" Then stitle = "攝影者"
            If RadioButton2.Checked And stitle = "拍照日" Then stitle = "日期"
            If RadioButton2.Checked And stitle = "標題" Then stitle = "地點"
            If RadioButton2.Checked And stitle = "注解" Then stitle = "描述"
            If RadioButton2.Checked And stitle = "标题" Then stitle = "地点"
            xlsheet.Range(strfield & "1").Value = stitle
            xlsheet.Range(strfield & "1").Font.Bold = True

            intCol += 1
        Next

        ' Second header pass: intCol continues from the first pass, so CheckedListBox2 columns
        ' follow the EXIF columns directly. No RadioButton2 renaming applies here.
        For Each item As String In CheckedListBox2.CheckedItems
            If intCol < 91 Then
                strfield = Chr(intCol)
            ElseIf intCol < 117 Then
                strfield = "A" & Chr(intCol - 26)
            ElseIf intCol < 143 Then
                strfield = "B" & Chr(intCol - 52)
            End If
            Dim stitle As String
            stitle = Trim(item)
            If InStr(item, "(") = 0 Then
                stitle = Trim(item)
            Else
                If Lang_code = "04" Or Lang_code = "04s" Then
                    stitle = Mid(item, InStr(item, "(") + 1, InStr(item, ")") - InStr(item, "(") - 1)
                Else
                    stitle = Mid(item, 1, InStr(item, "(") - 1)
                End If
            End If
            xlsheet.Range(strfield & "1").Value = stitle
            xlsheet.Range(strfield & "1").Font.Bold = True

            intCol += 1
        Next

        ' Data starts in row 2, directly under the headers.
        Dim intRowI As Integer = 2
        ' Files with other extensions are skipped without advancing intRowI, so written rows stay
        ' contiguous.
        For Each selectedPath In strFilePath
            Dim file = fs.Getfileinfo(selectedPath)

            ' LCase makes the extension test case-insensitive, so .JPG also counts.
            If LCase(file.extension) = ".jpg" Or LCase(file.extension) = ".gif" Or LCase(file.extension) = ".tif" Or LCase(file.extension) = ".png" Then
                Dim exif = jp.OpenInfo(selectedPath)
                ' Column A gets the full path from FileInfo.FullName.
                xlsheet.Range("A" & intRowI.ToString()).Value = file.fullname

                ' Resetting the cursor to 66 ("B") for each row keeps the values aligned with the
                ' headers written above.
                intCol = 66
                For Each item As String In CheckedListBox1.CheckedItems
                    If intCol < 91 Then
                        strfield = Chr(intCol)
                    ElseIf intCol < 117 Then
                        strfield = "A" & Chr(intCol - 26)
                    ElseIf intCol < 143 Then
                        strfield = "B" & Chr(intCol - 52)
                    End If
                    ' Matched by exact label, which is the same under every Lang_code. Writes
                    ' pixel size plus size in thousands of bytes, e.g. 4000x3000 pixels and
                    ' 2,345,678 bytes give "4000x3000 2346K".
                    If item = "FileSize(大小)" Then
                        xlsheet.Range(strfield & intRowI.ToString()).Value = exif("PixelXDimension").value & "x" & exif("PixelYDimension").value & " " & System.Math.Round(file.length / 1000, 0) & "K"
                    ElseIf item = "FNumber(光圈)" Then
                        ' A blank FNumber gives 0; otherwise the value is rounded to one decimal,
                        ' e.g. 2.79 gives 2.8.
                        Dim var As Double = 0
                        If Trim(exif("FNumber").value) <> "" Then
                            var = Math.Round(CDbl(exif("FNumber").value), 1)
                        End If
                        xlsheet.Range(strfield & intRowI.ToString()).Value = var
                    ElseIf item = "ExposureTime(快門)" Or item = "ExposureTime(快门)" Then
                        Dim val As Double = 0
                        Dim var As String
                        var = Trim(exif("ExposureTime").value)
                        If var <> "" Then
                            val = exif("ExposureTime").value
                            ' Values below one second become a rounded reciprocal, e.g. 0.004
                            ' gives "1/250s". One second or more, or zero, keeps the raw text with
                            ' "s" appended, e.g. "2" gives "2s". A blank value leaves the cell
                            ' empty.
                            If val < 1 And val <> 0 Then
                                val = Math.Round(1 / val, 0)
                                var = "1/" & val & "s"
                            Else
                                var = var & "s"
                            End If
                        End If
                        xlsheet.Range(strfield & intRowI.ToString()).Value = var
                    Else
                        ' Any other entry uses its text before "(" as the EXIF key, e.g.
                        ' "Model(相機)" reads exif("Model").
                        If InStr(item, "(") = 0 Then
                            xlsheet.Range(strfield & intRowI.ToString()).Value = exif(Trim(item)).value
                        Else
                            xlsheet.Range(strfield & intRowI.ToString()).Value = exif(Mid(item, 1, InStr(item, "(") - 1)).value
                        End If
                    End If
                    intCol += 1
                Next
                Dim xml As Object
                ' Loading is synchronous, so Load's return value tells whether the file was found
                ' and parsed, and external references are not resolved. One document object serves
                ' both the .meta and the .xml attempt.
                xml = CreateObject("MSXML2.DOMDocument")
                With (xml)
                    .async = False
                    .resolveExternals = False
                    .setProperty("ServerHTTPRequest", True)
                End With

                Dim xmlfile, xmlfilemeta

                ' For C:\p\a.jpg the fallback is C:\p\a.xml and the preferred sidecar is
                ' C:\p\a.jpg.meta. Only the last dot counts, so a.b.jpg gives a.b.xml.
                xmlfile = Trim((Mid(file.fullname, 1, InStrRev(file.fullname, ".") - 1))) & ".xml"
                xmlfilemeta = (file.fullname + ".meta")

                Dim ret
                ret = ""
                Dim strtag
                strtag = ""
                Dim node

                ' strtag becomes "Y" only when the .meta file loads, and that blocks the .xml
                ' branch below.
                If xml.Load(xmlfilemeta) Then
                    strtag = "Y"
                    For Each item As String In CheckedListBox2.CheckedItems
                        ret = ""
                        ' The key is the entry's text before "(", e.g. "event(事件)" gives event.
                        ' Each key maps to one Field id, and non-blank matching nodes are trimmed
                        ' and joined with no separator.
                        If Mid(item, 1, InStr(item, "(") - 1) = "event" Then
                            For Each node In xml.selectNodes("/PhotographData/Field[@id='Event']")
                                If Trim(node.Text) <> "" Then ret = ret & Trim(node.Text)
                            Next
                        End If
                        If Mid(item, 1, InStr(item, "(") - 1) = "description" Then
                            For Each node In xml.selectNodes("/PhotographData/Field[@id='Description']")
                                If Trim(node.Text) <> "" Then ret = ret & Trim(node.Text)
                            Next
                        End If
                        If Mid(item, 1, InStr(item, "(") - 1) = "people" Then
                            For Each node In xml.selectNodes("/PhotographData/Field[@id='PersonName']")
                                If Trim(node.Text) <> "" Then ret = ret & Trim(node.Text)
                            Next
                        End If
                        If Mid(item, 1, InStr(item, "(") - 1) = "start_date" Then
                            For Each node In xml.selectNodes("/PhotographData/Field[@id='Event Date (Start)']")
                                If Trim(node.Text) <> "" Then ret = ret & Trim(node.Text)
                            Next
                        End If
                        If Mid(item, 1, InStr(item, "(") - 1) = "end_date" Then
                            For Each node In xml.selectNodes("/PhotographData/Field[@id='Even End Date']")
                                If Trim(node.Text) <> "" Then ret = ret & Trim(node.Text)
                            Next
                        End If
                        If Mid(item, 1, InStr(item, "(") - 1) = "location_solvolia" Then
                            For Each node In xml.selectNodes("/PhotographData/Field[@id='SolvoLia Offices']")
                                If Trim(node.Text) <> "" Then ret = ret & Trim(node.Text)
                            Next
                        End If
                        If Mid(item, 1, InStr(item, "(") - 1) = "location" Then
                            For Each node In xml.selectNodes("/PhotographData/Field[@id='Occurrence location (general location)']")
                                If Trim(node.Text) <> "" Then ret = ret & Trim(node.Text)
                            Next
                        End If
                        If Mid(item, 1, InStr(item, "(") - 1) = "location_other" Then
                            For Each node In xml.selectNodes("/PhotographData/Field[@id='Location occur (General Other)']")
                                If Trim(node.Text) <> "" Then ret = ret & Trim(node.Text)
                            Next
                        End If
                        If Mid(item, 1, InStr(item, "(") - 1) = "keyword" Then
                            For Each node In xml.selectNodes("/PhotographData/Field[@id='Keywords']")
                                If Trim(node.Text) <> "" Then ret = ret & Trim(node.Text)
                            Next
                        End If
                        If Mid(item, 1, InStr(item, "(") - 1) = "image_subject" Then
                            For Each node In xml.selectNodes("/PhotographData/Field[@id='By Region']")
                                If Trim(node.Text) <> "" Then ret = ret & Trim(node.Text)
                            Next
                        End If
                        If Mid(item, 1, InStr(item, "(") - 1) = "photographer" Then
                            For Each node In xml.selectNodes("/PhotographData/Field[@id='Source Information (photographer)']")
                                If Trim(node.Text) <> "" Then ret = ret & Trim(node.Text)
                            Next
                        End If
                        If Mid(item, 1, InStr(item, "(") - 1) = "provider" Then
                            For Each node In xml.selectNodes("/PhotographData/Field[@id='Sources of information (provider / company name)']")
                                If Trim(node.Text) <> "" Then ret = ret & Trim(node.Text)
                            Next
                        End If
                        If Mid(item, 1, InStr(item, "(") - 1) = "remark" Then
                            For Each node In xml.selectNodes("/PhotographData/Field[@id='Notes']")
                                If Trim(node.Text) <> "" Then ret = ret & Trim(node.Text)
                            Next
                        End If

                        ' Every checked CheckedListBox2 entry gets a cell, blank when its key
                        ' matches none of the ids above, so later values stay under their headers.
                        If intCol < 91 Then
                            strfield = Chr(intCol)
                        ElseIf intCol < 117 Then
                            strfield = "A" & Chr(intCol - 26)
                        ElseIf intCol < 143 Then
                            strfield = "B" & Chr(intCol - 52)
                        End If
                        xlsheet.Range(strfield & intRowI.ToString()).Value = ret

                        intCol += 1
                    Next
                End If

                Dim metaxml
                metaxml = ""
                ' VB's And evaluates both sides, so the .xml load runs even after a successful
                ' .meta load; its columns are written only when the .meta file did not load. If
                ' neither loads, this row's CheckedListBox2 columns stay empty.
                If strtag <> "Y" And xml.Load(xmlfile) Then
                    For Each item As String In CheckedListBox2.CheckedItems
                        metaxml = ""
                        ' The entry key becomes the XPath attribute, e.g. "keyword(關鍵字)" selects
                        ' /axm/table/column[@name='keyword']. Matching texts are joined as in the
                        ' .meta branch.
                        For Each node In xml.selectNodes("/axm/table/column[@name='" & Mid(item, 1, InStr(item, "(") - 1) & "']")
                            If Trim(node.Text) <> "" Then metaxml = metaxml & Trim(node.Text)
                        Next

                        If intCol < 91 Then
                            strfield = Chr(intCol)
                        ElseIf intCol < 117 Then
                            strfield = "A" & Chr(intCol - 26)
                        ElseIf intCol < 143 Then
                            strfield = "B" & Chr(intCol - 52)
                        End If
                        xlsheet.Range(strfield & intRowI.ToString()).Value = metaxml
                        intCol += 1
                    Next
                End If


                ' Runs once per written row and covers only columns A to Z, so columns from AA
                ' onward keep their default width.
                xlsheet.Columns("A:Z").AutoFit

                ' Advances only after a supported file's row has been written.
                intRowI += 1
            End If

        Next

        ' Only the sheet reference is dropped; the workbook stays open and unsaved in the visible
        ' Excel window when the form closes.
        xlsheet = Nothing
        Me.Close()
    End Sub

    ''' <summary>
    ''' The export splits these labels on "(", so the text before "(" must stay the exact EXIF key
    ''' or XML key. Entry 8 of CheckedListBox1 is checked but keeps the text it already had.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With (CheckedListBox1)
            .SetItemChecked(0, True)
            .SetItemChecked(1, True)
            .SetItemChecked(2, True)
            .SetItemChecked(3, True)
            .SetItemChecked(4, True)
            .SetItemChecked(5, True)
            .SetItemChecked(6, True)
            .SetItemChecked(7, True)
            .SetItemChecked(8, True)
            .SetItemChecked(9, True)
            .SetItemChecked(10, True)
            .SetItemChecked(11, True)
        End With
        ' These labels apply first for every Lang_code. The "04s" branch below replaces them;
        ' other codes keep them and show the part before "(" as the header.
        CheckedListBox1.Items.Item(0) = "FileSize(大小)"
        CheckedListBox1.Items.Item(1) = "WinComments(註解)"
        CheckedListBox1.Items.Item(2) = "DateTimeOriginal(拍照日)"
        CheckedListBox1.Items.Item(3) = "WinTitle(標題)"
        CheckedListBox1.Items.Item(4) = "WinSubject(主旨)"
        CheckedListBox1.Items.Item(5) = "WinAuthor(作者)"
        CheckedListBox1.Items.Item(6) = "WinKeywords(關鍵字/標記)"
        CheckedListBox1.Items.Item(7) = "Model(相機)"
        CheckedListBox1.Items.Item(9) = "FNumber(光圈)"
        CheckedListBox1.Items.Item(10) = "ExposureTime(快門)"
        CheckedListBox1.Items.Item(11) = "FocalLength(焦距)"


        CheckedListBox2.Items.Item(0) = "event(事件)"
        CheckedListBox2.Items.Item(1) = "description(描述)"
        CheckedListBox2.Items.Item(2) = "people(人物)"
        CheckedListBox2.Items.Item(3) = "start_date(事件日期_起)"
        CheckedListBox2.Items.Item(4) = "end_date(事件日期_訖)"
        CheckedListBox2.Items.Item(5) = "location_solvolia(發生地點_志業體)"
        CheckedListBox2.Items.Item(6) = "location(發生地點)"
        CheckedListBox2.Items.Item(7) = "location_other(發生地點_其他)"
        CheckedListBox2.Items.Item(8) = "keyword(關鍵字)"
        CheckedListBox2.Items.Item(9) = "image_subject(影像分類)"
        CheckedListBox2.Items.Item(10) = "photographer(攝影者)"
        CheckedListBox2.Items.Item(11) = "provider(提供者)"
        CheckedListBox2.Items.Item(12) = "remark(備註)"

        ' Only captions change here; the "04" branch keeps the labels set above.
        If Lang_code = "04" Then
            Me.Text = "圖像摘要資訊匯出Excel"
            Button1.Text = "圖像摘要資訊匯出Excel"
            Label1.Text = "圖文編輯資料"
        End If
        If Lang_code = "04s" Then
            Me.Text = "图像摘要资讯汇出Excel"
            Button1.Text = "图像摘要资讯汇出Excel"
            Label1.Text = "图文编辑资料"
            CheckedListBox1.Items.Item(0) = "FileSize(大小)"
            CheckedListBox1.Items.Item(1) = "WinComments(注解)"
            CheckedListBox1.Items.Item(2) = "DateTimeOriginal(拍照日)"
            CheckedListBox1.Items.Item(3) = "WinTitle(标题)"
            CheckedListBox1.Items.Item(4) = "WinSubject(主旨)"
            CheckedListBox1.Items.Item(5) = "WinAuthor(作者)"
            CheckedListBox1.Items.Item(6) = "WinKeywords(关键字/标记)"
            CheckedListBox1.Items.Item(7) = "Model(相机)"
            CheckedListBox1.Items.Item(9) = "FNumber(光圈)"
            CheckedListBox1.Items.Item(10) = "ExposureTime(快门)"
            CheckedListBox1.Items.Item(11) = "FocalLength(焦距)"


            CheckedListBox2.Items.Item(0) = "event(事件)"
            CheckedListBox2.Items.Item(1) = "description(描述)"
            CheckedListBox2.Items.Item(2) = "people(人物)"
            CheckedListBox2.Items.Item(3) = "start_date(事件日期_起)"
            CheckedListBox2.Items.Item(4) = "end_date(事件日期_讫)"
            CheckedListBox2.Items.Item(5) = "location_solvolia(发生地点_志业体)"
            CheckedListBox2.Items.Item(6) = "location(发生地点)"
            CheckedListBox2.Items.Item(7) = "location_other(发生地点_其他)"
            CheckedListBox2.Items.Item(8) = "keyword(关键字)"
            CheckedListBox2.Items.Item(9) = "image_subject(影像分类)"
            CheckedListBox2.Items.Item(10) = "photographer(摄影者)"
            CheckedListBox2.Items.Item(11) = "provider(提供者)"
            CheckedListBox2.Items.Item(12) = "remark(备注)"
        End If
        If (Lang_code <> "04" And Lang_code <> "04s") Then
            Me.Text = "Image Properties Export to Excel"
            Button1.Text = "Image Properties Export to Excel"
            Label1.Text = "Image Meta Data"
        End If
    End Sub

    ''' <summary>
    ''' CheckedChanged fires on both checking and unchecking, and the handler never tests Checked,
    ''' so it applies its preset on any change. It counts the entries with For Each, then checks
    ''' every entry in both lists.
    ''' </summary>
    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged
        Dim intI As Integer = 0
        For Each item As String In CheckedListBox1.Items
            intI += 1
        Next
        For intI2 As Integer = 0 To intI - 1
            CheckedListBox1.SetItemChecked(intI2, True)
        Next
        intI = 0
        For Each item As String In CheckedListBox2.Items
            intI += 1
        Next
        For intI2 As Integer = 0 To intI - 1
            CheckedListBox2.SetItemChecked(intI2, True)
        Next
    End Sub

    ''' <summary>
    ''' Follows the same counting pattern as RadioButton3_CheckedChanged but clears every entry in
    ''' both lists.
    ''' </summary>
    Private Sub RadioButton4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton4.CheckedChanged
        Dim intI As Integer = 0
        For Each item As String In CheckedListBox1.Items
            intI += 1
        Next
        For intI2 As Integer = 0 To intI - 1
            CheckedListBox1.SetItemChecked(intI2, False)
        Next
        intI = 0
        For Each item As String In CheckedListBox2.Items
            intI += 1
        Next
        For intI2 As Integer = 0 To intI - 1
            CheckedListBox2.SetItemChecked(intI2, False)
        Next
    End Sub

    ''' <summary>
    ''' Restores the Form1_Load default: entries 0 to 11 of CheckedListBox1 checked and nothing
    ''' checked in CheckedListBox2.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        Dim intI As Integer = 0
        For Each item As String In CheckedListBox1.Items
            intI += 1
        Next
        For intI2 As Integer = 0 To intI - 1
            CheckedListBox1.SetItemChecked(intI2, False)
        Next
        With (CheckedListBox1)
            .SetItemChecked(0, True)
            .SetItemChecked(1, True)
            .SetItemChecked(2, True)
            .SetItemChecked(3, True)
            .SetItemChecked(4, True)
            .SetItemChecked(5, True)
            .SetItemChecked(6, True)
            .SetItemChecked(7, True)
            .SetItemChecked(8, True)
            .SetItemChecked(9, True)
            .SetItemChecked(10, True)
            .SetItemChecked(11, True)
        End With

        intI = 0
        For Each item As String In CheckedListBox2.Items
            intI += 1
        Next
        For intI2 As Integer = 0 To intI - 1
            CheckedListBox2.SetItemChecked(intI2, False)
        Next
    End Sub

    ''' <summary>
    ''' Checks only CheckedListBox1 entries 1, 2, 3 and 5 and leaves CheckedListBox2 unchanged.
    ''' While this button is checked, Button1_Click renames those headers.
    ''' </summary>
    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        Dim intI As Integer = 0
        For Each item As String In CheckedListBox1.Items
            intI += 1
        Next
        For intI2 As Integer = 0 To intI - 1
            CheckedListBox1.SetItemChecked(intI2, False)
        Next
        With (CheckedListBox1)
            .SetItemChecked(1, True)
            .SetItemChecked(2, True)
            .SetItemChecked(3, True)
            .SetItemChecked(5, True)
        End With
    End Sub

End Class
