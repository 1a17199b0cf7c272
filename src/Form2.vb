Public Class Form2

    ' The Field ids of the .meta file for CheckedListBox2's items, in the list's order (as Form3 maps them).
    Private ReadOnly Meta_ids() As String = {"Event", "Description", "PersonName", "Event Date (Start)", "Even End Date", "SolvoLia Offices", "Occurrence location (general location)", "Location occur (General Other)", "Keywords", "By Region", "Source Information (photographer)", "Sources of information (provider / company name)", "Notes"}

    ''' <summary>
    ''' Default checks the same CheckedListBox2 items as Form2_Load, Select All every item, UnSelect All none.
    ''' </summary>
    Private Sub RadioButton_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged, RadioButton2.CheckedChanged, RadioButton3.CheckedChanged
        If Not sender.Checked Then Exit Sub
        For i As Integer = 0 To Me.CheckedListBox1.Items.Count - 1
            Me.CheckedListBox1.SetItemChecked(i, sender Is RadioButton2)
        Next
        For i As Integer = 0 To Me.CheckedListBox2.Items.Count - 1
            Me.CheckedListBox2.SetItemChecked(i, sender Is RadioButton2)
        Next
        If sender Is RadioButton1 Then DefaultChecks()
    End Sub

    Private Sub DefaultChecks()
        '預設勾選項目: event, description, people, start_date, location, location_other, keyword, photographer
        For Each i As Integer In New Integer() {0, 1, 2, 3, 6, 7, 8, 10}
            Me.CheckedListBox2.SetItemChecked(i, True)
        Next
    End Sub

    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim items1() As String = {"WinComments(註解)", "WinTitle(標題)", "WinSubject(主旨)", "WinAuthor(作者)", "WinKeywords(關鍵字/標記)", "DateTimeOriginal(拍照日)"}
        Dim items2() As String = {"event(事件)", "description(描述)", "people(人物)", "start_date(事件日期_起)", "end_date(事件日期_訖)", "location_solvolia(發生地點_志業體)", "location(發生地點)", "location_other(發生地點_其他)", "keyword(關鍵字)", "image_subject(影像分類)", "photographer(攝影者)", "provider(提供者)", "remark(備註)"}

        ' "04" selects Traditional Chinese, "04s" Simplified Chinese, and anything else English.
        If Lang_code = "04" Then
            Me.Text = "圖像摘要資訊匯出Powerpoint"
            Me.Label1.Text = "圖文編輯資料"
            Me.Label20.Text = "JPEG品質:*"
            Me.Label21.Text = "調整圖片大小後匯入"
        ElseIf Lang_code = "04s" Then
            Me.Text = "图像摘要资讯汇出Powerpoint"
            Me.Label1.Text = "图文编辑资料"
            Me.Label20.Text = "JPEG品质:*"
            Me.Label21.Text = "调整图片大小后汇入"
            items1 = New String() {"WinComments(注解)", "WinTitle(标题)", "WinSubject(主旨)", "WinAuthor(作者)", "WinKeywords(关键字/标记)", "DateTimeOriginal(拍照日)"}
            items2 = New String() {"event(事件)", "description(描述)", "people(人物)", "start_date(事件日期_起)", "end_date(事件日期_讫)", "location_solvolia(发生地点_志业体)", "location(发生地点)", "location_other(发生地点_其他)", "keyword(关键字)", "image_subject(影像分类)", "photographer(摄影者)", "provider(提供者)", "remark(备注)"}
        Else
            Me.Text = "Image Properties Export to Powerpoint"
            Me.Label1.Text = "Image Meta Data"
            Me.Label20.Text = "JPEG Quality"
            Me.Label21.Text = "Resize the image"
        End If
        Me.Button1.Text = Me.Text

        ' The labels are set before the checks: Mono drops the check of an item that is replaced.
        For i As Integer = 0 To items1.Length - 1
            Me.CheckedListBox1.Items(i) = items1(i)
        Next
        For i As Integer = 0 To items2.Length - 1
            Me.CheckedListBox2.Items(i) = items2(i)
        Next
        DefaultChecks()
    End Sub

    ' A field's name in the text box: the label inside the parentheses in Chinese, the key before "(" otherwise.
    Private Function FieldName(ByVal item As String) As String
        If Lang_code = "04" Or Lang_code = "04s" Then Return Mid(item, InStr(item, "(") + 1, InStr(item, ")") - InStr(item, "(") - 1)
        Return Mid(item, 1, InStr(item, "(") - 1)
    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim myASPJPEG As Object = New ASPJPEGLib.ASPJpeg
        Dim PptApp As Microsoft.Office.Interop.PowerPoint.Application
        Dim pres As Microsoft.Office.Interop.PowerPoint.Presentation
        '調整圖片大小
        Dim size_array() As String = Split(ComboBox3.Text, "x")
        Dim strs As New List(Of String)

        ' Tag 1 means files are picked in the dialog. Any other value takes the selection in the
        ' explorer view.
        If Me.Tag = 1 Then  '由檔案開啟
            If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                strs.AddRange(OpenFileDialog1.FileNames)
            Else
                If Lang_code = "04" Then MsgBox("未選取圖像資料", MsgBoxStyle.Information, "訊息")
                If Lang_code = "04s" Then MsgBox("未选取图片资料", MsgBoxStyle.Information, "讯息")
                If Lang_code <> "04" And Lang_code <> "04s" Then MsgBox("Image File is not selected", MsgBoxStyle.Information, "Message")
                Exit Sub
            End If
        Else
            For Each objLI As ListViewItem In ExplorerStyleViewer.flvFiles.SelectedItems
                strs.Add(ExplorerStyleViewer.dtvwDirectoryPath & IO.Path.DirectorySeparatorChar & objLI.Text)
            Next
        End If

        Me.Tag = 1
        PptApp = New Microsoft.Office.Interop.PowerPoint.Application
        ' PowerPoint stays visible and open after this form closes.
        PptApp.Visible = True
        pres = PptApp.Presentations.Add
        Dim slide_num As Integer = 0

        For Each str As String In strs
            Dim file As New IO.FileInfo(str)
            ' Files of other types get no slide.
            If LCase(file.Extension) = ".jpeg" Or LCase(file.Extension) = ".jpg" Or LCase(file.Extension) = ".gif" Or LCase(file.Extension) = ".tif" Or LCase(file.Extension) = ".png" Then
                Dim exif As Object = myASPJPEG.OpenInfo(str)
                myASPJPEG.Open(str)
                Dim W As Object = myASPJPEG.OriginalWidth
                Dim H As Object = myASPJPEG.OriginalHeight

                ' The first number of the chosen size caps the longer side and keeps the aspect
                ' ratio; images within the cap keep their size.
                If W > H Then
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
                myASPJPEG.Quality = Val(ComboBox5.Text)

                ' Per EXIF, orientation 6 needs a quarter turn clockwise and 8 a quarter turn
                ' counterclockwise.
                If Trim(exif("Orientation").value) = "8" Then myASPJPEG.RotateL()
                If Trim(exif("Orientation").value) = "6" Then myASPJPEG.RotateR()

                Dim tmp_imgname As String = System.IO.Path.GetTempPath + Guid.NewGuid().ToString + ".jpg"
                myASPJPEG.Save(tmp_imgname)

                ' Paragraphs in PowerPoint text end with vbCr.
                Dim slide_text As String = file.Name
                For Each str1 As String In Me.CheckedListBox1.CheckedItems
                    slide_text = slide_text & vbCr & FieldName(str1) & ": " & Trim(exif(Mid(str1, 1, InStr(str1, "(") - 1)).value)
                Next

                ' The captions come from "a.jpg.meta" (PhotographData fields) or, when that does not
                ' load, from "a.xml" (axm columns named by the list key). The last non-blank node wins.
                Dim XmlDoc As Object = CreateObject("MSXML2.DOMDocument")
                XmlDoc.async = False
                XmlDoc.resolveExternals = False
                Dim Meta_check As Boolean = XmlDoc.Load(file.FullName & ".meta")
                Dim Xml_check As Boolean = Not Meta_check AndAlso XmlDoc.Load(Trim(Mid(file.FullName, 1, InStrRev(file.FullName, ".") - 1)) & ".xml")
                For Each k As Integer In Me.CheckedListBox2.CheckedIndices
                    Dim str2 As String = Me.CheckedListBox2.Items(k)
                    Dim content As String = ""
                    If Meta_check Or Xml_check Then
                        Dim xpath As String = "/axm/table/column[@name='" & Mid(str2, 1, InStr(str2, "(") - 1) & "']"
                        If Meta_check Then xpath = "/PhotographData/Field[@id='" & Meta_ids(k) & "']"
                        For Each node As Object In XmlDoc.selectNodes(xpath)
                            If Trim(node.Text) <> "" Then content = Trim(node.Text)
                        Next
                    End If
                    slide_text = slide_text & vbCr & FieldName(str2) & ": " & content
                Next

                slide_num = slide_num + 1
                ' 12 is PowerPoint's blank slide layout. The picture is embedded, so
                ' the temporary file can be deleted right after.
                Dim slide As Microsoft.Office.Interop.PowerPoint.Slide = pres.Slides.Add(slide_num, 12)
                slide.Shapes.AddPicture(tmp_imgname, False, True, 20, 20)
                slide.Shapes.AddTextbox(Microsoft.Office.Core.MsoTextOrientation.msoTextOrientationHorizontal, 380, 20, 320, 500).TextFrame.TextRange.Text = slide_text
                System.IO.File.Delete(tmp_imgname)
            End If
        Next

        Me.Close()

    End Sub

End Class
