' Builds an options dialog for exporting image properties to a photo album document, and sets its
' captions at load time from the shared Lang_code value. Form7_Load fills two checklists by index,
' one with six image property names and one with thirteen record field names, and checks the first
' property. It then applies one of three caption sets: Traditional Chinese for "04", Simplified
' Chinese for "04s", and English for every other code. The three radio-button handlers share only
' those two checklists, and they reset the check marks. They rely on the items Load has placed at
' fixed indexes.
Imports Microsoft.Office.Interop.Word 'word範圍內
Imports Microsoft.Office.Interop.PowerPoint
Partial Public Class Form7
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents is what lets the Handles clauses below bind to these controls' events. Whatever
    ''' caption the designer gave each button, checkbox and label is overwritten in Form7_Load for
    ''' every language code.
    ''' </summary>
    Friend WithEvents Button1 As System.Windows.Forms.Button
    ''' <summary>
    ''' Holds the image property choices; Form7_Load relabels indexes 0 to 5, and RadioButton1's
    ''' handler re-checks index 0 alone.
    ''' </summary>
    Friend WithEvents CheckedListBox1 As System.Windows.Forms.CheckedListBox
    ''' <summary>
    ''' Holds the record field choices; Form7_Load relabels indexes 0 to 12, and no handler here
    ''' checks a single item in this list.
    ''' </summary>
    Friend WithEvents CheckedListBox2 As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox


    ''' <summary>
    ''' CheckedChanged fires when the button is checked and again when it is unchecked, and this
    ''' handler never reads Checked, so the reset runs on both transitions.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        ' The For Each loop counts the items one by one, so c ends equal to Items.Count; with an
        ' empty list c stays 0 and the loop 0 To -1 below runs zero times.
        Dim c As Integer = 0
        Dim item As String
        ' item is declared As String, so each list element is converted to String as it is
        ' visited.
        For Each item In Me.CheckedListBox1.Items
            c = c + 1
        Next

        For counter = 0 To c - 1
            Me.CheckedListBox1.SetItemChecked(counter, False)
        Next

        c = 0

        For Each item In Me.CheckedListBox2.Items
            c = c + 1
        Next

        For counter = 0 To c - 1
            Me.CheckedListBox2.SetItemChecked(counter, False)

        Next
        ' After both lists are cleared, only index 0 is checked again, which after Form7_Load is
        ' the WinComments entry. This throws ArgumentOutOfRangeException if CheckedListBox1 has no
        ' items.
        CheckedListBox1.SetItemChecked(0, True)
    End Sub

    ''' <summary>
    ''' Same counting pattern as RadioButton1's handler, but every item in both lists ends up
    ''' checked, with no item left out.
    ''' </summary>
    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        Dim c As Integer = 0
        Dim item As String
        For Each item In Me.CheckedListBox1.Items
            c = c + 1
        Next

        For counter = 0 To c - 1
            Me.CheckedListBox1.SetItemChecked(counter, True)

        Next

        ' The count is reset before CheckedListBox2 is counted; without it, c would carry over
        ' list 1's total and index past the end of list 2.
        c = 0
        For Each item In Me.CheckedListBox2.Items
            c = c + 1
        Next

        For counter = 0 To c - 1
            Me.CheckedListBox2.SetItemChecked(counter, True)
        Next
    End Sub

    ''' <summary>
    ''' Clears every check in both lists and, unlike RadioButton1's handler, re-checks nothing.
    ''' </summary>
    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged
        Dim c As Integer = 0
        Dim item As String
        For Each item In Me.CheckedListBox1.Items
            c = c + 1
        Next

        For counter = 0 To c - 1
            Me.CheckedListBox1.SetItemChecked(counter, False)

        Next

        ' Reset for the same reason as in the other handlers, so list 2's loop uses its own item
        ' count.
        c = 0
        For Each item In Me.CheckedListBox2.Items
            c = c + 1
        Next

        For counter = 0 To c - 1
            Me.CheckedListBox2.SetItemChecked(counter, False)
        Next
    End Sub
    ''' <summary>
    ''' Sets the default check first, then relabels the list items, then applies the captions for
    ''' the current Lang_code. The language blocks are independent If statements, so for one code
    ''' more than one block can run, and the last one to run wins.
    ''' </summary>
    Private Sub Form7_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Item 0 must already exist here, because this runs before any caption is assigned.
        Me.CheckedListBox1.SetItemChecked(0, True)
        ' Assigning Items.Item by index replaces an existing entry and does not add one. The
        ' designer must therefore supply at least 6 items in list 1 and 13 in list 2, or these
        ' lines throw ArgumentOutOfRangeException. These Traditional Chinese glosses stay in place
        ' for every code except "04s".
        Me.CheckedListBox1.Items.Item(0) = "WinComments(註解)"
        Me.CheckedListBox1.Items.Item(1) = "WinTitle(標題)"
        Me.CheckedListBox1.Items.Item(2) = "WinSubject(主旨)"
        Me.CheckedListBox1.Items.Item(3) = "WinAuthor(作者)"
        Me.CheckedListBox1.Items.Item(4) = "WinKeywords(關鍵字/標記)"
        Me.CheckedListBox1.Items.Item(5) = "DateTimeOriginal(拍照日)"
        Me.CheckedListBox2.Items.Item(0) = "event(事件)"
        Me.CheckedListBox2.Items.Item(1) = "description(描述)"
        Me.CheckedListBox2.Items.Item(2) = "people(人物)"
        Me.CheckedListBox2.Items.Item(3) = "start_date(事件日期_起)"
        Me.CheckedListBox2.Items.Item(4) = "end_date(事件日期_訖)"
        Me.CheckedListBox2.Items.Item(5) = "location_solvolia(發生地點_志業體)"
        Me.CheckedListBox2.Items.Item(6) = "location(發生地點)"
        Me.CheckedListBox2.Items.Item(7) = "location_other(發生地點_其他)"
        Me.CheckedListBox2.Items.Item(8) = "keyword(關鍵字)"
        Me.CheckedListBox2.Items.Item(9) = "image_subject(影像分類)"
        Me.CheckedListBox2.Items.Item(10) = "photographer(攝影者)"
        Me.CheckedListBox2.Items.Item(11) = "provider(提供者)"
        Me.CheckedListBox2.Items.Item(12) = "remark(備註)"
        ' "04s" is also different from "04", so for that code this block runs first. The "04s"
        ' block then overwrites each caption set here: with "04s", Label1 becomes "Offline Editing
        ' Data" and then "图文编辑资料".
        If Lang_code <> "04" Then
            Me.Text = "Image Properties Export to Photo Album"
            Me.Button1.Text = "Image Properties Export to Album"
            Me.Label1.Text = "Offline Editing Data"
            Me.Button2.Text = "Metadata Font"
            Me.Button3.Text = "First Photo"
            Me.Button4.Text = "Text Font"
            Me.Button5.Text = "Open Document"
            Me.CheckBox1.Text = "Insert Page Number"
            Me.CheckBox3.Text = "Insert Header"
            Me.CheckBox4.Text = "Start a bullets list"
            Me.CheckBox2.Text = "Thumbnail photos only"
            Me.CheckBox5.Text = "Metadata in the first line (Align)"
            Me.CheckBox6.Text = "Photographic date"
            Me.CheckBox7.Text = "Photographer"
            Me.CheckBox8.Text = "No.[A-Za-Z0-9]"
            Me.Label6.Text = "BreakNextPage Count"
            Me.Label2.Text = "New Document"
            Me.Label3.Text = "Table Width(cm)"
            Me.Label4.Text = "Table Height(cm)"
            Me.Label5.Text = "Table Spacing(line)"
            Me.Label7.Text = "Figure Box Height(px)"
            Me.Label8.Text = "Page Layout Margins"
            Me.Label9.Text = "Top(cm)"
            Me.Label10.Text = "Bottom(cm)"
            Me.Label11.Text = "left(cm)"
            Me.Label12.Text = "Right(cm)"
            Me.Label13.Text = "Line spacing Exactly(pt)"
            Me.Label14.Text = "Custom Location"
            Me.Label15.Text = "Fixed text size"
            Me.Label16.Text = "Header"
            Me.Label17.Text = "Footer(cm)"
            Me.Label18.Text = "Distance(px)"
            Me.Label19.Text = "Increase the width(px)"
            Me.Label20.Text = "JPEG Quality"
            Me.Label21.Text = "Resize the image"
            Me.Label22.Text = "Header Subtitle"
            Me.Label23.Text = "Paper format"
            Me.Label24.Text = "Border color"
            Me.Label25.Text = "Header Title"
        End If
        ' This matches only the exact string "04". The checklist captions are not touched here, so
        ' the Traditional Chinese ones set at the top remain.
        If Lang_code = "04" Then
            Me.Text = "圖像摘要資訊匯出相片紙本檔"
            Me.Button1.Text = "圖像摘要資訊匯出相片紙本檔"
            Me.Label1.Text = "圖文編輯資料"
            Me.Button2.Text = "日期編號字型"
            Me.Button3.Text = "首頁標題相片"
            Me.Button4.Text = "圖說文字字型"
            Me.Button5.Text = "開啟舊檔"
            Me.CheckBox1.Text = "頁尾插入頁碼"
            Me.CheckBox3.Text = "插入資料夾當頁首"
            Me.CheckBox4.Text = "插入項目符號"
            Me.CheckBox2.Text = "以縮圖方塊顯示相片"
            Me.CheckBox5.Text = "日期編號置上  對齊"
            Me.CheckBox6.Text = "顯示拍攝日期"
            Me.CheckBox7.Text = "顯示攝影者"
            Me.CheckBox8.Text = "編號只顯示英數字"
            Me.Label6.Text = "相片跳頁張數"
            Me.Label2.Text = "新檔案"
            Me.Label3.Text = "相片表格寬度(cm)"
            Me.Label4.Text = "相片表格高度(cm)"
            Me.Label5.Text = "相片表格間距(行)"
            Me.Label7.Text = "圖說方塊高度(px)"
            Me.Label8.Text = "開新檔案版面設定自訂邊界"
            Me.Label9.Text = "上(cm)"
            Me.Label10.Text = "下(cm)"
            Me.Label11.Text = "左(cm)"
            Me.Label12.Text = "右(cm)"
            Me.Label13.Text = "圖說固定行高(pt)"
            Me.Label14.Text = "自訂圖說地點："
            Me.Label15.Text = "固定文字大小"
            Me.Label16.Text = "頁首"
            Me.Label17.Text = "頁尾(cm)"
            Me.Label18.Text = "相片與圖說間距(px)"
            Me.Label19.Text = "圖說方塊增減寬度(px)"
            Me.Label20.Text = "JPEG品質:*"
            Me.Label21.Text = "調整圖片大小後匯入"
            Me.Label22.Text = "頁首副標題"
            Me.Label23.Text = "紙本檔案格式"
            Me.Label24.Text = "表格框線色彩"
            Me.Label25.Text = "頁首標題"
        End If
        ' The Simplified block also relabels both checklists, because the captions assigned at the
        ' top of Load are Traditional Chinese.
        If Lang_code = "04s" Then
            Me.Text = "图像摘要资讯汇出相片纸本档"
            Me.Button1.Text = "图像摘要资讯汇出相片纸本档"
            Me.Label1.Text = "图文编辑资料"
            Me.Button2.Text = "日期编号字型"
            Me.Button3.Text = "首页标题相片"
            Me.Button4.Text = "图说文字字型"
            Me.Button5.Text = "打开旧档"
            Me.CheckBox1.Text = "页尾插入页码"
            Me.CheckBox3.Text = "插入资料夹当页首"
            Me.CheckBox4.Text = "插入项目符号"
            Me.CheckBox2.Text = "以缩图方块显示相片"
            Me.CheckBox5.Text = "日期编号置上  对齐"
            Me.CheckBox6.Text = "显示拍摄日期"
            Me.CheckBox7.Text = "显示摄影者"
            Me.CheckBox8.Text = "编号只显示英数字"
            Me.Label6.Text = "相片跳页张数"
            Me.Label2.Text = "新档案"
            Me.Label3.Text = "相片表格宽度(cm)"
            Me.Label4.Text = "相片表格高度(cm)"
            Me.Label5.Text = "相片表格间距(行)"
            Me.Label7.Text = "图说方块高度(px)"
            Me.Label8.Text = "开新档案版面设定自订边界"
            Me.Label9.Text = "上(cm)"
            Me.Label10.Text = "下(cm)"
            Me.Label11.Text = "左(cm)"
            Me.Label12.Text = "右(cm)"
            Me.Label13.Text = "图说固定行高(pt)"
            Me.Label14.Text = "自订图说地点："
            Me.Label15.Text = "固定文字大小"
            Me.Label16.Text = "页首"
            Me.Label17.Text = "页尾(cm)"
            Me.Label18.Text = "相片与图说间距(px)"
            Me.Label19.Text = "图说方块增减宽度(px)"
            Me.Label20.Text = "JPEG品质:*"
            Me.Label21.Text = "调整图片大小后汇入"
            Me.Label22.Text = "页首副标题"
            Me.Label23.Text = "纸本档案格式"
            Me.Label24.Text = "表格框线色彩"
            Me.Label25.Text = "页首标题"
            ' The same indexes 0 to 5 and 0 to 12 are used as above, so each simplified caption
            ' replaces its Traditional counterpart one for one.
            Me.CheckedListBox1.Items.Item(0) = "WinComments(注解)"
            Me.CheckedListBox1.Items.Item(1) = "WinTitle(标题)"
            Me.CheckedListBox1.Items.Item(2) = "WinSubject(主旨)"
            Me.CheckedListBox1.Items.Item(3) = "WinAuthor(作者)"
            Me.CheckedListBox1.Items.Item(4) = "WinKeywords(关键字/标记)"
            Me.CheckedListBox1.Items.Item(5) = "DateTimeOriginal(拍照日)"
            Me.CheckedListBox2.Items.Item(0) = "event(事件)"
            Me.CheckedListBox2.Items.Item(1) = "description(描述)"
            Me.CheckedListBox2.Items.Item(2) = "people(人物)"
            Me.CheckedListBox2.Items.Item(3) = "start_date(事件日期_起)"
            Me.CheckedListBox2.Items.Item(4) = "end_date(事件日期_讫)"
            Me.CheckedListBox2.Items.Item(5) = "location_solvolia(发生地点_志业体)"
            Me.CheckedListBox2.Items.Item(6) = "location(发生地点)"
            Me.CheckedListBox2.Items.Item(7) = "location_other(发生地点_其他)"
            Me.CheckedListBox2.Items.Item(8) = "keyword(关键字)"
            Me.CheckedListBox2.Items.Item(9) = "image_subject(影像分类)"
            Me.CheckedListBox2.Items.Item(10) = "photographer(摄影者)"
            Me.CheckedListBox2.Items.Item(11) = "provider(提供者)"
            Me.CheckedListBox2.Items.Item(12) = "remark(备注)"
        End If
        ' Runs last for every code other than "04" and "04s", so these English captions are the
        ' ones shown. They differ from the first English block in Label1, Label7 and Label19.
        If Lang_code <> "04" And Lang_code <> "04s" Then
            ' Both comparisons must hold, so "04" and "04s" skip this block. Any other code
            ' passes, including one that matched neither block above, such as "01".
            Me.Text = "Image Properties Export to Photo Album"
            Me.Button1.Text = "Image Properties Export to Album"
            Me.Label1.Text = "Image Meta Data"
            Me.Button2.Text = "Metadata Font"
            Me.Button3.Text = "First Photo"
            Me.Button4.Text = "Text Font"
            Me.Button5.Text = "Open Document"
            Me.CheckBox1.Text = "Insert Page Number"
            Me.CheckBox3.Text = "Insert Header"
            Me.CheckBox4.Text = "Start a bullets list"
            Me.CheckBox2.Text = "Thumbnail photos only"
            Me.CheckBox5.Text = "Metadata in the first line (Align)"
            Me.CheckBox6.Text = "Photographic date"
            Me.CheckBox7.Text = "Photographer"
            Me.CheckBox8.Text = "No.[A-Za-Z0-9]"
            Me.Label6.Text = "BreakNextPage Count"
            Me.Label2.Text = "New Document"
            Me.Label3.Text = "Table Width(cm)"
            Me.Label4.Text = "Table Height(cm)"
            Me.Label5.Text = "Table Spacing(line)"
            Me.Label7.Text = "Text Box Height(px)"
            Me.Label8.Text = "Page Layout Margins"
            Me.Label9.Text = "Top(cm)"
            Me.Label10.Text = "Bottom(cm)"
            Me.Label11.Text = "left(cm)"
            Me.Label12.Text = "Right(cm)"
            Me.Label13.Text = "Line spacing Exactly(pt)"
            Me.Label14.Text = "Custom Location"
            Me.Label15.Text = "Fixed text size"
            Me.Label16.Text = "Header"
            Me.Label17.Text = "Footer(cm)"
            Me.Label18.Text = "Distance(px)"
            Me.Label19.Text = "Increase the width"
            Me.Label20.Text = "JPEG Quality"
            Me.Label21.Text = "Resize the image"
            Me.Label22.Text = "Header Subtitle"
            Me.Label23.Text = "Paper format"
            Me.Label24.Text = "Border color"
            Me.Label25.Text = "Header Title"
        End If
    End Sub



End Class
