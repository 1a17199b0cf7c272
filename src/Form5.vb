' Exports image metadata as comma-separated text. A button click collects image paths, either from
' a file dialog or from the selection in ExplorerStyleViewer, and writes a header row naming every
' checked field in the two checked lists. It then writes one row per path: the file name, the
' checked EXIF values read through an ASPJpeg info object, and the checked caption fields from an
' XML sidecar, trying a .meta file first and a same-named .xml file otherwise. The load handler
' labels the lists for the current Lang_code, and three radio buttons reset, fill or clear the
' checks.
Imports Microsoft.VisualBasic.FileIO
Public Class Form5

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' The JPEG object opens each image's EXIF info in the row loop; fso is late-bound and only
        ' supplies file info objects (full name, extension, length).
        Dim oASPJPEG As Object = New ASPJPEGLib.ASPJpegClass
        Dim fso As Object = New Microsoft.VisualBasic.FileIO.FileSystem
        Dim sFullPath As String = ""
        Dim sFolder As String = ""
        Dim sOutputName As String = ""
        ' Starts with one empty element, and ReDim Preserve grows it one slot per file.
        Dim sPath_Filename(0) As String
        Dim i_item As Integer = 0

        ' A Tag of 1 takes paths from the file dialog; any other Tag takes the items selected in
        ' ExplorerStyleViewer's file list.
        If Me.Tag = 1 Then
            If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Every chosen file is kept in dialog order, and that order becomes the row order
                ' of the output.
                For Each fileName As String In OpenFileDialog1.FileNames
                    ReDim Preserve sPath_Filename(i_item)
                    sPath_Filename(i_item) = fileName
                    i_item = i_item + 1
                Next

                ' Example: "C:\Photos\Trip\a.jpg" gives sFolder "C:\Photos\Trip" and sOutputName
                ' "Trip", so the output is "C:\Photos\Trip\Trip.txt".
                sFullPath = fso.Getfileinfo(OpenFileDialog1.FileNames(0)).fullname
                sFolder = Mid(sFullPath, 1, InStrRev(sFullPath, IO.Path.DirectorySeparatorChar) - 1)
                ' A file at a drive root, such as "C:\a.jpg", leaves sFolder as "C:" with no
                ' separator, so the fixed name "3in1Image" is used instead of a folder name.
                If InStrRev(sFolder, IO.Path.DirectorySeparatorChar) = 0 Then
                    sOutputName = "3in1Image"
                Else
                    sOutputName = Trim(Mid(sFolder, InStrRev(sFolder, IO.Path.DirectorySeparatorChar) + 1))
                End If
            Else
                ' Lang_code "04" shows traditional-Chinese text, "04s" simplified, and any other
                ' code English; the sub exits before any file is opened.
                If Lang_code = "04" Then MsgBox("未選取圖像資料", MsgBoxStyle.Information, "訊息")
                If Lang_code = "04s" Then MsgBox("未选取图片资料", MsgBoxStyle.Information, "讯息")
                If Lang_code <> "04" And Lang_code <> "04s" Then MsgBox("Image File is not selected", MsgBoxStyle.Information, "Message")
                Exit Sub
            End If
        Else
            ' Each path joins the viewer's current directory with the list item's text, so every
            ' selected item must be a file in that directory.
            For Each current_selection As ListViewItem In ExplorerStyleViewer.flvFiles.SelectedItems
                ReDim Preserve sPath_Filename(i_item)
                sPath_Filename(i_item) = ExplorerStyleViewer.dtvwDirectoryPath + IO.Path.DirectorySeparatorChar + current_selection.Text
                i_item = i_item + 1
            Next
            ' With nothing selected there is nothing to export, and no file is written.
            If i_item = 0 Then
                If Lang_code = "04" Then MsgBox("未選取圖像資料", MsgBoxStyle.Information, "訊息")
                If Lang_code = "04s" Then MsgBox("未选取图片资料", MsgBoxStyle.Information, "讯息")
                If Lang_code <> "04" And Lang_code <> "04s" Then MsgBox("Image File is not selected", MsgBoxStyle.Information, "Message")
                Exit Sub
            End If
            ' A separator is appended and then cut off again, so sFolder becomes the viewer
            ' directory itself, and its last segment names the output.
            sFullPath = ExplorerStyleViewer.dtvwDirectoryPath + IO.Path.DirectorySeparatorChar
            sFolder = Mid(sFullPath, 1, InStrRev(sFullPath, IO.Path.DirectorySeparatorChar) - 1)
            If InStrRev(sFolder, IO.Path.DirectorySeparatorChar) = 0 Then
                sOutputName = "3in1Image"
            Else
                sOutputName = Trim(Mid(sFolder, InStrRev(sFolder, IO.Path.DirectorySeparatorChar) + 1))
            End If
        End If
        ' After one export, later clicks take the file-dialog branch.
        Me.Tag = 1

        ' OpenMode.Output creates or overwrites the file; file number 1 is shared by every Print,
        ' PrintLine and FileClose below.
        FileOpen(1, sFolder + IO.Path.DirectorySeparatorChar + sOutputName + ".txt", OpenMode.Output)
        Try

            ' Print writes no line break, so the header row is built piece by piece and ended by
            ' the PrintLine after both lists.
            If Lang_code = "04" Then Print(1, "檔案名稱")
            If Lang_code = "04s" Then Print(1, "文件名")
            If Lang_code <> "04" And Lang_code <> "04s" Then Print(1, "Filename")

            Dim sText As String

            For Each value As String In CheckedListBox1.CheckedItems

                ' Header example: "Model(相機)" prints "相機" when Lang_code is "04" and "Model"
                ' otherwise; a label without "(" prints as it is.
                sText = Trim(value)
                If InStr(value, "(") = 0 Then
                    sText = Trim(value)
                Else
                    If Lang_code = "04" Then
                        sText = Mid(value, InStr(value, "(") + 1, InStr(value, ")") - InStr(value, "(") - 1)
                    Else
                        sText = Mid(value, 1, InStr(value, "(") - 1)
                    End If
                End If
                Print(1, "," + sText)
            Next

            ' Caption-field headers follow the EXIF headers, in the same checked order that the
            ' data rows use below.
            For Each value As String In CheckedListBox2.CheckedItems

                sText = Trim(value)
                If InStr(value, "(") = 0 Then
                    sText = Trim(value)
                Else
                    If Lang_code = "04" Then
                        sText = Mid(value, InStr(value, "(") + 1, InStr(value, ")") - InStr(value, "(") - 1)
                    Else
                        sText = Mid(value, 1, InStr(value, "(") - 1)
                    End If
                End If

                Print(1, "," + sText)
            Next

            PrintLine(1)
            Dim Meta_check As Object

            ' One output row per collected path, in the same order as the paths were collected.
            For Each current_selection As String In sPath_Filename

                Dim File As Object
                Dim meta As Object
                Dim sField As String
                Dim exif As Object
                Dim xmlFilename As Object
                Dim XmlDoc As Object
                Dim nodes As Object
                Dim metaFilename As Object
                Dim nodeItem As Object

                File = fso.Getfileinfo(current_selection)

                ' Only .jpg, .gif, .tif and .png files, matched case-insensitively, get data; any
                ' other path produces an empty line from the PrintLine below.
                If LCase(File.extension) = ".jpg" Or LCase(File.extension) = ".gif" Or LCase(File.extension) = ".tif" Or LCase(File.extension) = ".png" Then

                    exif = oASPJPEG.OpenInfo(current_selection)
                    ' The first column is the file name after the last separator.
                    Print(1, Trim(Mid(File.fullname, InStrRev(File.fullname, IO.Path.DirectorySeparatorChar) + 1)))

                    ' This walks the same CheckedItems as the header, so each value falls under
                    ' its own header column.
                    For Each value As String In CheckedListBox1.CheckedItems
                        If value = "FileSize(大小)" Then
                            ' Example: 4000 by 3000 pixels and a length of 2,345,678 bytes give
                            ' "4000x3000 2346K"; the size is divided by 1000, not 1024.
                            sField = exif("PixelXDimension").value & "x" & exif("PixelYDimension").value & " " & Math.Round(File.length / 1000, 0) & "K"
                        ElseIf value = "FNumber(光圈)" Then
                            Dim Fnum As Double = 0
                            ' A blank FNumber leaves Fnum at 0, so the column shows 0; "2.83"
                            ' would round to 2.8.
                            If Trim(exif("FNumber").value) <> "" Then
                                Fnum = Math.Round(CDbl(exif("FNumber").value), 1)
                            End If
                            sField = Fnum
                        ElseIf value = "ExposureTime(快門)" Or value = "ExposureTime(快门)" Then
                            Dim exptime As String
                            Dim exptime_value As Double = 0
                            exptime = Trim(exif("ExposureTime").value)
                            If exptime <> "" Then
                                exptime_value = exif("ExposureTime").value
                                ' Example: 0.004 becomes 1/0.004 = 250 and prints "1/250s"; 2
                                ' prints "2s", and 0 skips the reciprocal and prints "0s".
                                If exptime_value < 1 And exptime_value <> 0 Then
                                    exptime_value = Math.Round(1 / exptime_value, 0)
                                    exptime = "1/" & CStr(exptime_value) & "s"
                                Else
                                    exptime = exptime & "s"
                                End If

                            End If
                            sField = exptime

                        ElseIf InStr(value, "(") = 0 Then
                            sField = exif(Trim(value)).value
                        Else
                            sField = exif(Mid(value, 1, InStr(value, "(") - 1)).value
                        End If

                        ' CSV escaping: quotes are doubled, then a value holding a quote or comma
                        ' is wrapped in quotes, so 'say "hi", ok' becomes '"say ""hi"", ok"' and
                        ' 'a,b' becomes '"a,b"'.
                        If InStr(sField, """") <> 0 Then sField = Replace(sField, """", """""")
                        If InStr(sField, """") <> 0 Or InStr(sField, ",") <> 0 Then sField = """" & sField & """"

                        Print(1, "," + sField)
                    Next

                    ' A new XML document is made per file; async False makes Load finish before
                    ' returning, so its Boolean result shows whether the file parsed.
                    XmlDoc = CreateObject("MSXML2.DOMDocument")
                    XmlDoc.async = False
                    XmlDoc.resolveExternals = False
                    XmlDoc.setProperty("ServerHTTPRequest", True)
                    ' The .xml sidecar replaces the extension after the last dot, so "C:\x\a.jpg"
                    ' looks for "C:\x\a.xml".
                    xmlFilename = Trim(Mid(File.fullname, 1, InStrRev(File.fullname, ".") - 1)) + ".xml"
                    ' The .meta sidecar keeps the full name, so "C:\x\a.jpg" looks for
                    ' "C:\x\a.jpg.meta".
                    metaFilename = File.fullname + ".meta"
                    Meta_check = ""
                    meta = ""
                    ' A parsed .meta file sets Meta_check to "Y", which stops the .xml fallback
                    ' below from adding a second set of caption columns.
                    If XmlDoc.Load(metaFilename) Then

                        Meta_check = "Y"
                        For Each value As String In CheckedListBox2.CheckedItems
                            ' meta is cleared per label, so each column holds only its own field's
                            ' text.
                            meta = ""
                            ' The part of the label before "(" picks the Field id to read; at most
                            ' one of these keys matches, and a label matching none still prints an
                            ' empty column, which keeps the columns aligned.
                            If Mid(value, 1, InStr(value, "(") - 1) = "event" Then
                                nodes = XmlDoc.selectNodes("/PhotographData/Field[@id='Event']")
                                ' Every non-blank matching node is trimmed and appended with no
                                ' separator, so texts "a" and "b" give "ab".
                                For Each nodeItem In nodes
                                    If Trim(nodeItem.Text) <> "" Then
                                        meta = meta & Trim(nodeItem.Text)
                                    End If
                                Next
                            End If
                            If Mid(value, 1, InStr(value, "(") - 1) = "description" Then
                                nodes = XmlDoc.selectNodes("/PhotographData/Field[@id='Description']")
                                For Each nodeItem In nodes
                                    If Trim(nodeItem.Text) <> "" Then
                                        meta = meta & Trim(nodeItem.Text)
                                    End If
                                Next
                            End If
                            If Mid(value, 1, InStr(value, "(") - 1) = "people" Then
                                nodes = XmlDoc.selectNodes("/PhotographData/Field[@id='PersonName']")
                                For Each nodeItem In nodes
                                    If Trim(nodeItem.Text) <> "" Then
                                        meta = meta & Trim(nodeItem.Text)
                                    End If
                                Next
                            End If
                            If Mid(value, 1, InStr(value, "(") - 1) = "start_date" Then
                                nodes = XmlDoc.selectNodes("/PhotographData/Field[@id='Event Date (Start)']")
                                For Each nodeItem In nodes
                                    If Trim(nodeItem.Text) <> "" Then
                                        meta = meta & Trim(nodeItem.Text)
                                    End If
                                Next
                            End If
                            If Mid(value, 1, InStr(value, "(") - 1) = "end_date" Then
                                nodes = XmlDoc.selectNodes("/PhotographData/Field[@id='Even End Date']")
                                For Each nodeItem In nodes
                                    If Trim(nodeItem.Text) <> "" Then
                                        meta = meta & Trim(nodeItem.Text)
                                    End If
                                Next
                            End If
                            If Mid(value, 1, InStr(value, "(") - 1) = "location_solvolia" Then
                                nodes = XmlDoc.selectNodes("/PhotographData/Field[@id='SolvoLia Offices']")
                                For Each nodeItem In nodes
                                    If Trim(nodeItem.Text) <> "" Then
                                        meta = meta & Trim(nodeItem.Text)
                                    End If
                                Next
                            End If
                            If Mid(value, 1, InStr(value, "(") - 1) = "location" Then
                                nodes = XmlDoc.selectNodes("/PhotographData/Field[@id='Occurrence location (general location)']")
                                For Each nodeItem In nodes
                                    If Trim(nodeItem.Text) <> "" Then
                                        meta = meta & Trim(nodeItem.Text)
                                    End If
                                Next
                            End If
                            If Mid(value, 1, InStr(value, "(") - 1) = "location_other" Then
                                nodes = XmlDoc.selectNodes("/PhotographData/Field[@id='Location occur (General Other)']")
                                For Each nodeItem In nodes
                                    If Trim(nodeItem.Text) <> "" Then
                                        meta = meta & Trim(nodeItem.Text)
                                    End If
                                Next
                            End If
                            If Mid(value, 1, InStr(value, "(") - 1) = "keyword" Then
                                nodes = XmlDoc.selectNodes("/PhotographData/Field[@id='Keywords']")
                                For Each nodeItem In nodes
                                    If Trim(nodeItem.Text) <> "" Then
                                        meta = meta & Trim(nodeItem.Text)
                                    End If
                                Next
                            End If
                            If Mid(value, 1, InStr(value, "(") - 1) = "image_subject" Then
                                nodes = XmlDoc.selectNodes("/PhotographData/Field[@id='By Region']")
                                For Each nodeItem In nodes
                                    If Trim(nodeItem.Text) <> "" Then
                                        meta = meta & Trim(nodeItem.Text)
                                    End If
                                Next
                            End If
                            If Mid(value, 1, InStr(value, "(") - 1) = "photographer" Then
                                nodes = XmlDoc.selectNodes("/PhotographData/Field[@id='Source Information (photographer)']")
                                For Each nodeItem In nodes
                                    If Trim(nodeItem.Text) <> "" Then
                                        meta = meta & Trim(nodeItem.Text)
                                    End If
                                Next
                            End If
                            If Mid(value, 1, InStr(value, "(") - 1) = "provider" Then
                                nodes = XmlDoc.selectNodes("/PhotographData/Field[@id='Sources of information (provider / company name)']")
                                For Each nodeItem In nodes
                                    If Trim(nodeItem.Text) <> "" Then
                                        meta = meta & Trim(nodeItem.Text)
                                    End If
                                Next
                            End If
                            If Mid(value, 1, InStr(value, "(") - 1) = "remark" Then
                                nodes = XmlDoc.selectNodes("/PhotographData/Field[@id='Notes']")
                                For Each nodeItem In nodes
                                    If Trim(nodeItem.Text) <> "" Then
                                        meta = meta & Trim(nodeItem.Text)
                                    End If
                                Next
                            End If
                            sField = meta
                            ' The same quote-doubling and wrapping as the EXIF columns keeps
                            ' commas in captions from splitting the column.
                            If InStr(sField, """") <> 0 Then sField = Replace(sField, """", """""")
                            If InStr(sField, """") <> 0 Or InStr(sField, ",") <> 0 Then sField = """" & sField & """"
                            Print(1, "," + sField)
                        Next
                    End If

                    meta = ""
                    ' The .xml file is tried only when no .meta parsed; if neither loads, the row
                    ' ends after the EXIF columns and is shorter than the header.
                    If Meta_check <> "Y" And XmlDoc.Load(xmlFilename) Then
                        For Each value As String In CheckedListBox2.CheckedItems
                            meta = ""
                            ' Here the label key itself, such as "keyword" from "keyword(關鍵字)", is
                            ' the column name attribute looked up in the /axm/table structure.
                            nodes = XmlDoc.selectNodes("/axm/table/column[@name='" + Mid(value, 1, InStr(value, "(") - 1) + "']")
                            For Each nodeItem In nodes
                                If Trim(nodeItem.Text) <> "" Then
                                    meta = meta & Trim(nodeItem.Text)
                                End If
                            Next
                            sField = meta
                            If InStr(sField, """") <> 0 Then sField = Replace(sField, """", """""")
                            If InStr(sField, """") <> 0 Or InStr(sField, ",") <> 0 Then sField = """" & sField & """"
                            Print(1, "," + sField)
                        Next
                    End If
                End If
                ' Ends the current row; a non-image path still gets this line, as an empty row.
                PrintLine(1)
            Next
        Finally
            ' The file is closed even when reading an image or sidecar throws, so it is complete
            ' before Notepad opens it.
            FileClose(1)
        End Try
        ' The path is wrapped in quotes so folders with spaces reach Notepad as one argument;
        ' Shell does not wait for Notepad to exit.
        Shell("notepad.exe """ + sFolder + IO.Path.DirectorySeparatorChar + sOutputName + ".txt""", AppWinStyle.NormalFocus, False)
        ' The form closes after every completed export.
        Close()

    End Sub

    ''' <summary>
    ''' Labels every list item for the current Lang_code and sets the default checks.
    ''' </summary>
    Private Sub Form5_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The default selection checks items 1 to 6, leaving FileSize and the later camera fields
        ' unchecked; RadioButton1 restores this same set.
        With CheckedListBox1
            .SetItemChecked(1, True)
            .SetItemChecked(2, True)
            .SetItemChecked(3, True)
            .SetItemChecked(4, True)
            .SetItemChecked(5, True)
            .SetItemChecked(6, True)
        End With
        ' The text before "(" in each label is the key the export matches or looks up, so it must
        ' stay the same in every language; only the part in parentheses is translated.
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

        ' For "04" only the captions change, and the traditional labels set above stay as they
        ' are.
        If Lang_code = "04" Then
            Me.Text = "圖像摘要資訊匯出文字檔"
            Button1.Text = "圖像摘要資訊匯出文字檔"
            Label2.Text = "圖文編輯資料"
            Label1.Text = "建議另存為CSV檔案類型"
        End If
        ' For "04s" the labels are rewritten with simplified text; the export matches both
        ' "ExposureTime(快門)" and "ExposureTime(快门)", so either spelling gets the shutter-speed
        ' formatting.
        If Lang_code = "04s" Then
            Me.Text = "图像摘要资讯汇出文字档"
            Button1.Text = "图像摘要资讯汇出文字档"
            Label2.Text = "图文编辑资料"
            Label1.Text = "建议另存为CSV档案类型"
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
        ' Any other Lang_code gets English captions, while the list labels keep their bilingual
        ' text.
        If Lang_code <> "04" And Lang_code <> "04s" Then
            Me.Text = "Image Properties Export to Text"
            Button1.Text = "Image Properties Export to Text"
            Label2.Text = "Image Meta Data"
            Label1.Text = "Save as a CSV file type"
        End If
    End Sub

    ''' <summary>
    ''' Resets to the load-time defaults: items 1 to 6 of the EXIF list checked and every caption
    ''' field unchecked. CheckedChanged also fires when the button loses its check, so this runs on
    ''' both transitions.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        Dim j As Integer = 0
        Dim v1 As String
        ' The items are counted by enumeration, and that count bounds the index loop that unchecks
        ' each one.
        For Each v1 In CheckedListBox1.Items
            j = j + 1
        Next
        Dim i As Integer
        For i = 0 To j - 1
            CheckedListBox1.SetItemChecked(i, False)
        Next
        ' The same six items as in the load handler are checked again after the list is cleared.
        With CheckedListBox1
            .SetItemChecked(1, True)
            .SetItemChecked(2, True)
            .SetItemChecked(3, True)
            .SetItemChecked(4, True)
            .SetItemChecked(5, True)
            .SetItemChecked(6, True)
        End With

        Dim v As String
        j = 0
        For Each v In CheckedListBox2.Items
            j = j + 1
        Next
        For i = 0 To j - 1
            CheckedListBox2.SetItemChecked(i, False)
        Next

    End Sub

    ''' <summary>
    ''' Checks every item in both lists, so the export writes every EXIF and caption column. This
    ''' also runs when the button is unchecked.
    ''' </summary>
    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged
        Dim j As Integer = 0
        Dim v1 As String
        For Each v1 In CheckedListBox1.Items
            j = j + 1
        Next
        Dim i As Integer
        For i = 0 To j - 1
            CheckedListBox1.SetItemChecked(i, True)
        Next

        Dim v As String
        j = 0
        For Each v In CheckedListBox2.Items
            j = j + 1
        Next
        For i = 0 To j - 1
            CheckedListBox2.SetItemChecked(i, True)
        Next
    End Sub

    ''' <summary>
    ''' Unchecks every item in both lists; an export then writes only the file-name column. This
    ''' also runs when the button is unchecked.
    ''' </summary>
    Private Sub RadioButton4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton4.CheckedChanged
        Dim j As Integer = 0
        Dim v1 As String
        For Each v1 In CheckedListBox1.Items
            j = j + 1
        Next
        Dim i As Integer
        For i = 0 To j - 1
            CheckedListBox1.SetItemChecked(i, False)
        Next

        Dim v As String
        j = 0
        For Each v In CheckedListBox2.Items
            j = j + 1
        Next
        For i = 0 To j - 1
            CheckedListBox2.SetItemChecked(i, False)
        Next
    End Sub
End Class
