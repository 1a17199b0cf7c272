' Builds a Word photo album from image files when Button1 is clicked. The paths come either from
' OpenFileDialog1 or from the files selected in ExplorerStyleViewer. Word is started through COM
' interop, and the handler either appends to the existing document named in TextBox1 or creates a
' new one with margins, a header logo and text, and page numbers. An optional cover photo named in
' TextBox12 gets its own page. Each selected photo is then resized and rotated by the JPEG
' component into a temporary JPEG, framed in a one-cell table and captioned in a floating text
' box. The caption uses EXIF values and values read from an .xml or .meta file stored beside the
' photo, and a running share of page space decides when a new page starts.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Data
Imports System.Xml
Imports Microsoft.Office.Interop
Imports System.Windows.Forms
Imports System.Drawing.Imaging
Imports System.Media
Imports System.io
Imports System.Deployment
Imports System.Resources
Imports System.Runtime.InteropServices
Imports System.Security
Imports System.Configuration.Assemblies

Partial Public Class Form7
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Drives Word step by step through its Selection object. Nearly every insertion relies on the
    ''' selection sitting at the end of the story, which is why EndKey(wdStory) follows each block.
    ''' All state lives in locals of this one handler, and Me.Tag only chooses where the file list
    ''' comes from.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim strCaption, strInfo, strValue As String
        Dim strAuthor, strAuthorChars, strNoChars As String
        Dim fname As String
        Dim imgCount, lineIdx, idx As Integer
        ' imgShare is the part of a page, out of 100, that one photo claims. pageUsed is the
        ' running sum for the current page, and the page-break test in the album loop compares it
        ' with 100.
        Dim imgShare, pageUsed As Integer
        Dim strLocation, strNewPage As String
        Dim metaFile, metaLoaded, xmlFile, strPhotographer As String
        ' One JPEG component instance serves the cover photo and every album photo. Each open call
        ' loads the next image before its size, quality and rotation are set and it is saved
        ' again.
        Dim myASPJPEG As Object = New ASPJPEGLib.ASPJpegClass
        Dim FileSystemObject1
        ' FileSystemObject1 is untyped, so GetFileInfo is called late-bound. Its FullName and
        ' Extension feed the sidecar paths and the picture number below.
        FileSystemObject1 = New FileIO.FileSystem
        Dim fullname As String
        fullname = ""
        ' arrfile starts with one slot and grows with ReDim Preserve. After filling, jj equals the
        ' number of paths collected.
        Dim arrfile(0) As String
        Dim jj As Integer = 0
        Dim strDateLabel, strNoLabel, strLocationLabel, strPhotographerLabel As String
        Dim partDate, partNo, partLocation, partAuthor, strMark As String
        ' A Tag of 1 means the files are chosen in OpenFileDialog1; any other value takes the
        ' items currently selected in ExplorerStyleViewer. Tag is set to 1 further down, so every
        ' later click on this form uses the dialog.
        If Me.Tag = 1 Then
            If OpenFileDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                For Each sfile As String In OpenFileDialog1.FileNames
                    ReDim Preserve arrfile(jj)
                    arrfile(jj) = sfile
                    jj = jj + 1
                Next
                ' fullname is the full path of the first chosen file. strFolderName is cut from it
                ' later, so only the first file's folder can appear in a header.
                fullname = FileSystemObject1.Getfileinfo(OpenFileDialog1.FileNames(0)).fullname
                ' Lang_code picks the reminder text: "04" and "04s" give Chinese text in two
                ' scripts, and any other value gives English. The box is modal and appears before
                ' Word starts, so the export waits until it is dismissed.
                If Lang_code = "04" Then MsgBox("匯出完成後Word需另存新檔，請務必點選 [工具] [壓縮圖片] ," & vbCrLf & "並設定壓縮選項後，再行儲存。", MsgBoxStyle.Information, "特別叮嚀事項")
                If Lang_code = "04s" Then MsgBox("汇出完成后Word需另存新档，请务必点选[工具] [压缩图片] ," & vbCrLf & "并设定压缩选项后，再行储存。", MsgBoxStyle.Information, "特别叮咛事项")
                If Lang_code <> "04" And Lang_code <> "04s" Then MsgBox("Export is complete, be sure to set the compression pictures option, then Save", MsgBoxStyle.Information, "Special warnings")
            Else
                ' Cancelling the dialog ends the handler before Word is started, and Me.Tag keeps
                ' its old value.
                If Lang_code = "04" Then MsgBox("未選取圖像資料", MsgBoxStyle.Information, "訊息")
                If Lang_code = "04s" Then MsgBox("未选取图片资料", MsgBoxStyle.Information, "讯息")
                If Lang_code <> "04" And Lang_code <> "04s" Then MsgBox("Image File is not selected", MsgBoxStyle.Information, "Message")
                Exit Sub
            End If
        Else
            ' Each selected list item is joined to the viewer's directory with the platform
            ' separator. For example, directory D:\Trip and item a.jpg give D:\Trip\a.jpg.
            For Each item As System.Windows.Forms.ListViewItem In ExplorerStyleViewer.flvFiles.SelectedItems
                ReDim Preserve arrfile(jj)
                arrfile(jj) = ExplorerStyleViewer.dtvwDirectoryPath & IO.Path.DirectorySeparatorChar & item.Text
                jj = jj + 1
            Next
            ' Here fullname ends in a separator, so the folder name cut from it below is the
            ' directory's last segment. That is the same result a file inside the directory would
            ' give.
            fullname = ExplorerStyleViewer.dtvwDirectoryPath & IO.Path.DirectorySeparatorChar
        End If

        Me.Tag = 1
        Dim XmlDoc, oColumnNode, nodeList
        ' One late-bound MSXML DOM is reused for every .xml and .meta file, and each Load replaces
        ' the previous content, so a query must follow the Load it belongs to. With async False,
        ' Load finishes before it returns, so its True or False result tells whether the file was
        ' read and parsed.
        XmlDoc = CreateObject("MSXML2.DOMDocument")
        XmlDoc.async = False
        XmlDoc.resolveExternals = False
        XmlDoc.setProperty("ServerHTTPRequest", True)
        ' A new visible Word instance is started on every run. Nothing here saves or quits it, so
        ' the album stays open in Word for the user to save, as the reminder asks.
        Dim wdApp As New Word.Application
        Dim wdDoc As Word.Document
        wdApp.Visible = True
        Dim strVersion
        ' Val keeps the leading number of Word's version string, so "11.0" gives 11 and "15.0"
        ' gives 15. Versions 11 and 15 choose different break and cleanup steps below.
        strVersion = Val(wdApp.Version)
        ' ComboBox3 holds a size such as "1024x768". Only wArray(0), the text before the first x,
        ' is used, as the limit for the longer side of each photo in pixels.
        Dim wArray() As String = Split(ComboBox3.Text, "x")
        Dim posLeft As Integer = 0
        Dim posTop As Integer = 0
        Dim intMaxWidth As Integer = 0
        Dim intMaxHeight As Integer = 0
        Dim rgX As Integer = 0
        Dim rgY As Integer = 0
        Dim intFontSize As Integer
        ' Font.Size is a Single, and assigning it to an Integer rounds it, so 10.5 becomes 10
        ' (half to even). A number in TextBox13 overrides this value for header, title and
        ' information text.
        intFontSize = FontDialog1.Font.Size
        If IsNumeric(TextBox13.Text) = True Then
            intFontSize = Val(TextBox13.Text)
        End If
        Dim strFolderName
        ' Any TextBox1 text containing ".doc", ".docx" included, means the album is appended to
        ' that file. Only the bottom margin and footer distance are changed there; the other page
        ' settings and headers stay as the file has them.
        If InStr(LCase(TextBox1.Text), ".doc") > 0 Then
            wdDoc = wdApp.Documents.Open(Trim(TextBox1.Text))
            If IsNumeric(TextBox7.Text) = True Then
                wdDoc.PageSetup.BottomMargin = wdApp.CentimetersToPoints(Val(TextBox7.Text))
            Else
                wdDoc.PageSetup.BottomMargin = wdApp.CentimetersToPoints(2)
            End If
            If IsNumeric(TextBox15.Text) = True Then
                wdDoc.PageSetup.FooterDistance = wdApp.CentimetersToPoints(Val(TextBox15.Text))
            Else
                wdDoc.PageSetup.FooterDistance = wdApp.CentimetersToPoints(0.5)
            End If

            ' Numbering is told to continue through the break added next, so appended pages keep
            ' counting on from the existing document.
            wdApp.Selection.Sections(1).Footers(1).PageNumbers.RestartNumberingAtSection = False
            wdApp.Selection.EndKey(Unit:=Word.WdUnits.wdStory)
            ' With Word version 11, a next-page section break is inserted at the document's last
            ' character. Other versions get InsertBreak with its default type, a page break.
            ' Either way the album starts on a new page.
            If strVersion = 11 Then
                wdDoc.Characters.Last.InsertBreak(Type:=Word.WdBreakType.wdSectionBreakNextPage)
            Else
                wdApp.Selection.InsertBreak()
            End If
            ' The selection moves to the end again so everything that follows is typed after the
            ' break.
            wdApp.Selection.EndKey(Unit:=Word.WdUnits.wdStory)
        Else
            ' A new document takes its top, bottom, left and right margins and its header and
            ' footer distances from TextBox6 to 9, 14 and 15 in centimetres. When a box is not
            ' numeric, the defaults are 2.54, 2, 3.18, 3.18, 0.9 and 0.5 cm.
            wdDoc = wdApp.Documents.Add
            If IsNumeric(TextBox6.Text) = True Then
                wdDoc.PageSetup.TopMargin = wdApp.CentimetersToPoints(Val(TextBox6.Text))
            Else
                wdDoc.PageSetup.TopMargin = wdApp.CentimetersToPoints(2.54)
            End If
            If IsNumeric(TextBox7.Text) = True Then
                wdDoc.PageSetup.BottomMargin = wdApp.CentimetersToPoints(Val(TextBox7.Text))
            Else
                wdDoc.PageSetup.BottomMargin = wdApp.CentimetersToPoints(2)
            End If
            If IsNumeric(TextBox8.Text) = True Then
                wdDoc.PageSetup.LeftMargin = wdApp.CentimetersToPoints(Val(TextBox8.Text))
            Else
                wdDoc.PageSetup.LeftMargin = wdApp.CentimetersToPoints(3.18)
            End If
            If IsNumeric(TextBox9.Text) = True Then
                wdDoc.PageSetup.RightMargin = wdApp.CentimetersToPoints(Val(TextBox9.Text))
            Else
                wdDoc.PageSetup.RightMargin = wdApp.CentimetersToPoints(3.18)
            End If

            If IsNumeric(TextBox14.Text) = True Then
                wdDoc.PageSetup.HeaderDistance = wdApp.CentimetersToPoints(Val(TextBox14.Text))
            Else
                wdDoc.PageSetup.HeaderDistance = wdApp.CentimetersToPoints(0.9)
            End If

            If IsNumeric(TextBox15.Text) = True Then
                wdDoc.PageSetup.FooterDistance = wdApp.CentimetersToPoints(Val(TextBox15.Text))
            Else
                wdDoc.PageSetup.FooterDistance = wdApp.CentimetersToPoints(0.5)
            End If

            ' strFolderName is the last folder in fullname. D:\Trip\Day1\a.jpg is first cut to
            ' D:\Trip\Day1 and then to Day1, and D:\Trip\Day1\ from the explorer path also gives
            ' Day1. Only the 北區 preset uses it, when CheckBox3 is ticked.
            strFolderName = Mid(fullname, 1, InStrRev(fullname, IO.Path.DirectorySeparatorChar) - 1)
            strFolderName = Mid(strFolderName, InStrRev(strFolderName, IO.Path.DirectorySeparatorChar) + 1)
            ' ComboBox6 chooses a header preset by its exact text. 慈發處 puts the first logo
            ' resource in the primary header and, if TextBox19 or TextBox20 has text, adds two
            ' header lines in the FontDialog1 font at intFontSize.
            If ComboBox6.Text = "慈發處" Then
                wdApp.ActiveWindow.View.Type = Word.WdViewType.wdOutlineView
                wdApp.ActiveWindow.View.SeekView = Word.WdSeekView.wdSeekPrimaryHeader
                ' AddPicture takes a file path, so the embedded resource image is written to the
                ' application folder first. The file is overwritten on each run and left in place.
                Dim destFilename As String = Path.Combine(Application.StartupPath, "solvolia_logo1.jpg")
                My.Resources.solvolia_logo1.Save(destFilename)
                Dim picLogo
                picLogo = wdApp.Selection.InlineShapes.AddPicture(destFilename)
                ' ConvertToShape makes the inline logo a floating shape, so it can be placed by
                ' page coordinates: 58 by 30 points, 0.9 cm from the page top, and at the left
                ' margin.
                With picLogo.ConvertToShape
                    .WrapFormat.Type = 5
                    .WrapFormat.AllowOverlap = True
                    .width = 58
                    .Height = 30
                    .RelativeVerticalPosition = Word.WdRelativeVerticalPosition.wdRelativeVerticalPositionPage
                    .Top = wdApp.CentimetersToPoints(0.9)
                    .RelativeHorizontalPosition = Word.WdRelativeHorizontalPosition.wdRelativeHorizontalPositionPage
                    .Left = wdDoc.PageSetup.LeftMargin
                End With
                ' The view returns to the main document and then to the primary header again, so
                ' the header text inserted next goes into the header after the logo.
                wdApp.ActiveWindow.View.SeekView = Word.WdSeekView.wdSeekMainDocument
                wdApp.ActiveWindow.View.Type = Word.WdViewType.wdOutlineView
                wdApp.ActiveWindow.View.SeekView = Word.WdSeekView.wdSeekPrimaryHeader

                Dim strHeader
                ' The two boxes become two header lines. The test uses the trimmed concatenation,
                ' so nothing is inserted when both are blank.
                strHeader = TextBox19.Text & vbCrLf & TextBox20.Text
                If Trim(TextBox19.Text & TextBox20.Text) <> "" Then
                    wdApp.ActiveWindow.ActivePane.Selection.InsertAfter(strHeader)
                    With wdApp.Selection.ParagraphFormat
                        .Alignment = Word.WdParagraphAlignment.wdAlignParagraphLeft
                        .CharacterUnitLeftIndent = 0
                        .CharacterUnitRightIndent = 0
                        ' The first-line indent is measured in character units, here 6, so the
                        ' offset grows with the header font size.
                        .CharacterUnitFirstLineIndent = 6
                    End With
                    With wdApp.Selection.Font
                        .Name = FontDialog1.Font.Name
                        .Size = intFontSize
                        .NameOther = FontDialog1.Font.Name
                        .NameFarEast = FontDialog1.Font.Name
                        .Bold = FontDialog1.Font.Bold
                        .Italic = FontDialog1.Font.Italic
                        .Underline = FontDialog1.Font.Underline
                        .StrikeThrough = FontDialog1.Font.Strikeout
                    End With
                    ' Switching back to the main document before the body is built keeps the later
                    ' TypeParagraph and table calls out of the header.
                    wdApp.ActiveWindow.View.SeekView = Word.WdSeekView.wdSeekMainDocument
                End If
            End If

            ' 訪視1 and 訪視2 use the second logo resource at 47 by 24 points, placed 13 cm from the
            ' page's left edge. Their header lines get a 38-character first-line indent and a
            ' fixed 10-point size instead of intFontSize.
            If ComboBox6.Text = "訪視1" Or ComboBox6.Text = "訪視2" Then
                wdApp.ActiveWindow.View.Type = Word.WdViewType.wdOutlineView
                wdApp.ActiveWindow.View.SeekView = Word.WdSeekView.wdSeekPrimaryHeader
                Dim destFilename As String = Path.Combine(Application.StartupPath, "solvolia_logo2.png")
                My.Resources.solvolia_logo2.Save(destFilename)
                Dim picLogo
                picLogo = wdApp.Selection.InlineShapes.AddPicture(destFilename)
                With picLogo.ConvertToShape
                    .WrapFormat.Type = 5
                    .WrapFormat.AllowOverlap = True
                    .width = 47
                    .Height = 24
                    .RelativeVerticalPosition = Word.WdRelativeVerticalPosition.wdRelativeVerticalPositionPage
                    .Top = wdApp.CentimetersToPoints(0.9)
                    .RelativeHorizontalPosition = Word.WdRelativeHorizontalPosition.wdRelativeHorizontalPositionPage
                    .Left = wdApp.CentimetersToPoints(13)
                End With
                wdApp.ActiveWindow.View.SeekView = Word.WdSeekView.wdSeekMainDocument
                wdApp.ActiveWindow.View.Type = Word.WdViewType.wdOutlineView
                wdApp.ActiveWindow.View.SeekView = Word.WdSeekView.wdSeekPrimaryHeader
                Dim strHeader
                strHeader = TextBox19.Text & vbCrLf & TextBox20.Text
                If Trim(TextBox19.Text & TextBox20.Text) <> "" Then
                    wdApp.ActiveWindow.ActivePane.Selection.InsertAfter(strHeader)
                    With wdApp.Selection.ParagraphFormat
                        .Alignment = Word.WdParagraphAlignment.wdAlignParagraphLeft
                        .CharacterUnitLeftIndent = 0
                        .CharacterUnitRightIndent = 0
                        .CharacterUnitFirstLineIndent = 38
                    End With
                    With wdApp.Selection.Font
                        .Name = FontDialog1.Font.Name
                        .Size = 10
                        .NameOther = FontDialog1.Font.Name
                        .NameFarEast = FontDialog1.Font.Name
                        .Bold = FontDialog1.Font.Bold
                        .Italic = FontDialog1.Font.Italic
                        .Underline = FontDialog1.Font.Underline
                        .StrikeThrough = FontDialog1.Font.Strikeout
                    End With
                    wdApp.ActiveWindow.View.SeekView = Word.WdSeekView.wdSeekMainDocument
                End If

            End If
            ' 北區 adds no logo and centres the header. When CheckBox3 is ticked, the header text is
            ' strFolderName instead of TextBox19 and TextBox20, so the header appears even if both
            ' boxes are blank.
            If ComboBox6.Text = "北區" Then
                Dim strHeader
                strHeader = TextBox19.Text & vbCrLf & TextBox20.Text
                If Trim(TextBox19.Text & TextBox20.Text) <> "" Or CheckBox3.Checked = True Then
                    wdApp.ActiveWindow.View.Type = Word.WdViewType.wdOutlineView
                    wdApp.ActiveWindow.View.SeekView = Word.WdSeekView.wdSeekPrimaryHeader
                    If CheckBox3.Checked = True Then strHeader = strFolderName
                    wdApp.ActiveWindow.ActivePane.Selection.InsertAfter(strHeader)
                    wdApp.Selection.ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphCenter

                    With wdApp.Selection.Font
                        .Name = FontDialog1.Font.Name
                        .Size = intFontSize
                        .NameOther = FontDialog1.Font.Name
                        .NameFarEast = FontDialog1.Font.Name
                        .Bold = FontDialog1.Font.Bold
                        .Italic = FontDialog1.Font.Italic
                        .Underline = FontDialog1.Font.Underline
                        .StrikeThrough = FontDialog1.Font.Strikeout
                    End With
                    wdApp.ActiveWindow.View.SeekView = Word.WdSeekView.wdSeekMainDocument
                End If

            End If
            ' CheckBox1 adds page numbers to the first section's primary footer: ComboBox1 index 0
            ' centres them, 1 puts them right, 2 puts them outside. Any other index adds none, and
            ' the True argument numbers the first page as well.
            If CheckBox1.Checked = True Then
                If ComboBox1.SelectedIndex = 0 Then wdApp.Selection.Sections(1).Footers(1).PageNumbers.Add(Word.WdPageNumberAlignment.wdAlignPageNumberCenter, True)
                If ComboBox1.SelectedIndex = 1 Then wdApp.Selection.Sections(1).Footers(1).PageNumbers.Add(Word.WdPageNumberAlignment.wdAlignPageNumberRight, True)
                If ComboBox1.SelectedIndex = 2 Then wdApp.Selection.Sections(1).Footers(1).PageNumbers.Add(Word.WdPageNumberAlignment.wdAlignPageNumberOutside, True)
                ' Numbering continues through the section breaks added later instead of restarting
                ' at 1 in each section.
                wdApp.Selection.Sections(1).Footers(1).PageNumbers.RestartNumberingAtSection = False
            End If
            ' Only for Word 15 with CheckBox2 ticked and a new document, a next-page section break
            ' is added at the end and the selection moves past it. Under the same three
            ' conditions, one character at the story start is deleted a few steps below.
            If strVersion = 15 And CheckBox2.Checked = True And InStr(LCase(TextBox1.Text), ".doc") = 0 Then
                wdDoc.Characters.Last.InsertBreak(Type:=Word.WdBreakType.wdSectionBreakNextPage)
                wdApp.Selection.EndKey(Unit:=Word.WdUnits.wdStory)
            End If
        End If

        ' The rest of the run works in print layout. When the window has no split pane the active
        ' pane's view is set; otherwise the window's view is set.
        If wdApp.ActiveWindow.View.SplitSpecial = Word.WdSpecialPane.wdPaneNone Then
            wdApp.ActiveWindow.ActivePane.View.Type = Word.WdViewType.wdPrintView
        Else
            wdApp.ActiveWindow.View.Type = Word.WdViewType.wdPrintView
        End If

        ' Body paragraphs get exact 18-point lines with no space before or after, so every
        ' TypeParagraph used as a spacer below adds exactly 18 points. Ten blank paragraphs, for
        ' example, push the next frame 180 points down.
        With wdApp.Selection.ParagraphFormat
            .Alignment = Word.WdParagraphAlignment.wdAlignParagraphLeft
            .CharacterUnitLeftIndent = 0
            .CharacterUnitRightIndent = 0
            .CharacterUnitFirstLineIndent = 0
            .LineUnitBefore = 0
            .LineUnitAfter = 0
            .SpaceBefore = 0
            .SpaceBeforeAuto = False
            .SpaceAfter = 0
            .SpaceAfterAuto = False
            .LineSpacingRule = Word.WdLineSpacing.wdLineSpaceExactly
            .LineSpacing = 18
        End With

        ' Goes to the start of the story and deletes one character, under the same Word 15,
        ' CheckBox2 and new-document conditions as the section break added earlier.
        If strVersion = 15 And CheckBox2.Checked = True And InStr(LCase(TextBox1.Text), ".doc") = 0 Then
            wdApp.Selection.HomeKey(Unit:=Word.WdUnits.wdStory)
            wdApp.Selection.Delete()
        End If

        Dim strImagefile As String
        ' TextBox12 names an optional cover photo. fname holds that path until the album loop
        ' reuses fname for each selected file.
        fname = Trim(TextBox12.Text)
        ' Caption labels default to traditional-script Chinese, switch to simplified script for
        ' "04s", and switch to English for any other Lang_code.
        strDateLabel = "日期："
        strNoLabel = "編號："
        strLocationLabel = "地點："
        strPhotographerLabel = "攝影者："
        partDate = ""
        partNo = ""
        partLocation = ""
        partAuthor = ""
        strMark = ""

        If Lang_code = "04s" Then
            strDateLabel = "日期："
            strNoLabel = "编号："
            strLocationLabel = "地点："
            strPhotographerLabel = "摄影者："
        End If

        If Lang_code <> "04" And Lang_code <> "04s" Then
            strDateLabel = "Date:"
            strNoLabel = "No:"
            strLocationLabel = "Location:"
            strPhotographerLabel = "Photographer:"
        End If

        ' The cover photo is used when one of these extensions appears anywhere in the lowercased
        ' TextBox12 text. This is a looser test than the exact extension match in the album loop.
        If InStr(LCase(TextBox12.Text), ".jpeg") > 0 Or InStr(LCase(TextBox12.Text), ".jpg") > 0 Or InStr(LCase(TextBox12.Text), ".gif") > 0 _
            Or InStr(LCase(TextBox12.Text), ".tif") > 0 Or InStr(LCase(TextBox12.Text), ".png") > 0 Then
            Dim imgFile, imgexif, imgW, imgH, picPhoto
            Dim rotated As String
            Dim tmpWidth As Integer
            imgFile = FileSystemObject1.Getfileinfo(fname)
            imgexif = myASPJPEG.OpenInfo(fname)
            myASPJPEG.open(fname)
            ' Photos are only ever scaled down, keeping their aspect ratio, so the longer side is
            ' at most wArray(0) pixels. With a limit of 1024, 4000×3000 becomes 1024×768 and
            ' 3000×4000 becomes 768×1024, while smaller photos keep their size. A square photo
            ' takes the second branch.
            imgW = myASPJPEG.OriginalWidth
            imgH = myASPJPEG.OriginalHeight
            If imgW > imgH Then
                If imgW > wArray(0) Then
                    myASPJPEG.Width = wArray(0)
                    myASPJPEG.Height = imgH * wArray(0) / imgW
                End If
            Else
                If imgH > wArray(0) Then
                    myASPJPEG.Height = wArray(0)
                    myASPJPEG.Width = imgW * wArray(0) / imgH
                End If
            End If

            ' Quality comes from ComboBox5 through Val, so non-numeric text gives 0.
            myASPJPEG.Quality = Val(ComboBox5.Text)

            ' An EXIF orientation of 8 is turned left and 6 is turned right, so the saved JPEG
            ' stands upright. Any other value leaves the image unrotated.
            If Trim(imgexif("Orientation").value) = "8" Then
                myASPJPEG.RotateL()
            End If

            If Trim(imgexif("Orientation").value) = "6" Then
                myASPJPEG.RotateR()
            End If

            ' AddPicture needs a file, so the processed image is saved under a new GUID name in
            ' the temp folder. The file is deleted once Word has the picture.
            strImagefile = IO.Path.GetTempPath() & System.Guid.NewGuid().ToString & ".jpg"
            myASPJPEG.Save(strImagefile)
            ' imgW and imgH were read before any rotation, so a photo turned upright from 6 or 8
            ' still has its landscape dimensions. rotated therefore joins imgH > imgW in every
            ' portrait test below.
            rotated = "N"

            If Trim(imgexif("Orientation").value) = "6" Or Trim(imgexif("Orientation").value) = "8" Then
                rotated = "Y"
            End If
            ' A portrait cover photo gets ten blank 18-point paragraphs (180 points) above it, and
            ' a landscape one gets eighteen (324 points). This moves the frame down the cover
            ' page.
            For idx = 1 To 10
                wdApp.Selection.TypeParagraph()
            Next

            If Not (rotated = "Y" Or imgH > imgW) Then
                For idx = 1 To 8
                    wdApp.Selection.TypeParagraph()
                Next
            End If

            ' The frame size comes from TextBox2 and TextBox3 in centimetres, 15 by 9.8 by
            ' default. Word converts these to about 425 by 278 points, and the Integer variables
            ' round the results.
            If IsNumeric(TextBox2.Text) = True Then
                intMaxWidth = wdApp.CentimetersToPoints(Val(TextBox2.Text))
            Else
                intMaxWidth = wdApp.CentimetersToPoints(15)
            End If

            If IsNumeric(TextBox3.Text) = True Then
                intMaxHeight = wdApp.CentimetersToPoints(Val(TextBox3.Text))
            Else
                intMaxHeight = wdApp.CentimetersToPoints(9.8)
            End If
            ' tmpWidth keeps the width before any swap. The caption boxes always use it, so
            ' captions are equally wide for portrait and landscape photos.
            tmpWidth = intMaxWidth

            ' Portrait photos get the frame turned on its side, so with the defaults it becomes
            ' 278 points wide and 425 tall.
            If rotated = "Y" Or imgH > imgW Then
                intMaxWidth = intMaxHeight
                intMaxHeight = tmpWidth
            End If
            ' A one-cell table is the photo frame: centred, at least intMaxHeight tall so it can
            ' grow, and bordered with line style 1. When ComboBox7 reads 灰色 the outside border is
            ' RGB(191,191,191); any other text gives black.
            With CObj(wdDoc.Tables.Add(wdApp.Selection.Range, 1, 1))
                .Rows.HeightRule = Word.WdRowHeightRule.wdRowHeightAtLeast
                .Rows.Alignment = Word.WdRowAlignment.wdAlignRowCenter
                .Columns.Width = intMaxWidth
                .Rows.Height = intMaxHeight
                .Borders.OutsideLineStyle = 1
                .Borders.InsideLineStyle = 1
                If ComboBox7.Text = "灰色" Then
                    .Borders.OutsideColor = RGB(191, 191, 191)
                Else
                    .Borders.OutsideColor = Word.WdColor.wdColorBlack
                End If
                ' posLeft and posTop are the frame's position on the page in points, and rgX and
                ' rgY are its centre. For example, posTop 200 with height 278 gives rgY 339. The
                ' caption box below is placed from posTop and intMaxHeight.
                posLeft = .Range.Information(Word.WdInformation.wdHorizontalPositionRelativeToPage)
                posTop = .Range.Information(Word.WdInformation.wdVerticalPositionRelativeToPage)
                rgY = posTop + intMaxHeight / 2
                rgX = posLeft + intMaxWidth / 2
                ' Without CheckBox2, the photo is added at the selection as an inline picture and
                ' then converted to a floating shape. Its Top and Left are set to Word's special
                ' top and centre position constants rather than to point values.
                If CheckBox2.Checked = False Then
                    picPhoto = wdApp.Selection.InlineShapes.AddPicture(strImagefile)
                    ' AddPicture with default arguments embeds the image, so the temporary file
                    ' can be removed straight away.
                    File.Delete(strImagefile)
                    With picPhoto.ConvertToShape
                        .Top = Word.WdShapePosition.wdShapeTop
                        .left = Word.WdShapePosition.wdShapeCenter
                    End With
                End If
                ' Moving to the end of the story takes the selection out of the table, so the next
                ' paragraph is typed below the frame.
                wdApp.Selection.EndKey(Unit:=Word.WdUnits.wdStory)
            End With
            wdApp.Selection.TypeParagraph()
            ' With CheckBox2 ticked, the photo is held instead in a grey-bordered text box whose
            ' top-left corner is the frame's centre: 90 by 135 points for portrait, 135 by 90 for
            ' landscape. The temp file was kept until now because the inline branch above was
            ' skipped.
            If CheckBox2.Checked = True Then
                If rotated = "Y" Or imgH > imgW Then
                    With wdDoc.Shapes.AddTextbox(Microsoft.Office.Core.MsoTextOrientation.msoTextOrientationVertical, rgX, rgY, 90, 135)
                        .Select()
                    End With
                Else
                    With wdDoc.Shapes.AddTextbox(Microsoft.Office.Core.MsoTextOrientation.msoTextOrientationVertical, rgX, rgY, 135, 90)
                        .Select()
                    End With
                End If
                wdApp.Selection.ShapeRange.Line.ForeColor.RGB = RGB(191, 191, 191)
                ' Turns the shape selection into a range selection, and the picture that follows
                ' is added at that selection.
                wdApp.Selection.Range.Select()
                wdApp.Selection.InlineShapes.AddPicture(strImagefile)
                File.Delete(strImagefile)
            End If

            Dim intCaptionGap, intCaptionWiden, intCaptionHeight As Integer
            intCaptionGap = 4
            ' Unlike the frame sizes, these three values are read as points, not centimetres: gap
            ' 4, widen 14 and height 72 when a box is not numeric.
            If IsNumeric(TextBox16.Text) = True Then intCaptionGap = Val(TextBox16.Text)
            intCaptionWiden = 14
            If IsNumeric(TextBox17.Text) = True Then intCaptionWiden = Val(TextBox17.Text)
            intCaptionHeight = 72
            If IsNumeric(TextBox4.Text) = True Then intCaptionHeight = Val(TextBox4.Text)

            ' The caption box is centred on the page and widened by intCaptionWiden points on each
            ' side. It sits intCaptionGap points below the frame and is intCaptionHeight points tall. On
            ' a 595-point-wide page with a 425-point tmpWidth and the defaults, left = (595 −
            ' 425) / 2 − 14 = 71 and width = 425 + 28 = 453.
            With wdDoc.Shapes.AddTextbox(Microsoft.Office.Core.MsoTextOrientation.msoTextOrientationHorizontal, (wdDoc.PageSetup.PageWidth - _
                tmpWidth) / 2 - intCaptionWiden, posTop + intMaxHeight + intCaptionGap, tmpWidth + 2 * intCaptionWiden, intCaptionHeight)
                .Select()
            End With

            ' The caption box just added is selected, then made borderless and unfilled. Text
            ' typed from here on goes into it, with exact line spacing from TextBox10 or 20
            ' points.
            wdApp.Selection.Range.Select()
            wdApp.Selection.ShapeRange.Line.Visible = False
            wdApp.Selection.ShapeRange.Fill.Visible = False
            wdApp.Selection.ParagraphFormat.LineSpacingRule = Word.WdLineSpacing.wdLineSpaceExactly
            If IsNumeric(TextBox10.Text) = True Then
                wdApp.Selection.ParagraphFormat.LineSpacing = Val(TextBox10.Text)
            Else
                wdApp.Selection.ParagraphFormat.LineSpacing = 20
            End If

            ' Two files beside the photo are tried. D:\a\IMG_1.jpg gives D:\a\IMG_1.xml, with the
            ' extension replaced, and D:\a\IMG_1.jpg.meta, with a suffix appended.
            xmlFile = Trim(Mid(imgFile.fullname, 1, InStrRev(imgFile.fullname, ".") - 1)) & ".xml"
            metaFile = imgFile.fullname + ".meta"
            metaLoaded = ""
            strLocation = ""
            strPhotographer = ""
            ' For the cover photo the .meta file takes precedence, and the .xml values are read
            ' only when the .meta file could not be loaded. For each field the last non-empty node
            ' found is the one kept.
            If XmlDoc.Load(metaFile) Then
                metaLoaded = "Y"
                nodeList = XmlDoc.selectNodes("/PhotographData/Field[@id='Source Information (photographer)']")
                For Each oColumnNode In nodeList
                    If Trim(oColumnNode.Text) <> "" Then strPhotographer = Trim(oColumnNode.Text)
                Next

                nodeList = XmlDoc.selectNodes("/PhotographData/Field[@id='Occurrence location (general location)']")
                For Each oColumnNode In nodeList
                    ' Only the text after the last slash of the location is kept, so
                    ' Region/City/Site gives Site. Text without a slash is kept whole, because
                    ' InStrRev then returns 0.
                    If Trim(oColumnNode.Text) <> "" Then strLocation = Trim(Mid(oColumnNode.Text, InStrRev(oColumnNode.Text, "/") + 1))
                Next
            End If

            ' And does not short-circuit, so the .xml file is loaded even when the .meta file was.
            ' Only the test result decides whether its values are read.
            If metaLoaded <> "Y" And XmlDoc.Load(xmlFile) Then
                nodeList = XmlDoc.selectNodes("/axm/table/column[@name='photographer']")
                For Each oColumnNode In nodeList
                    If Trim(oColumnNode.Text) <> "" Then strPhotographer = Trim(oColumnNode.Text)
                Next

                nodeList = XmlDoc.selectNodes("/axm/table/column[@name='location']")
                For Each oColumnNode In nodeList
                    If Trim(oColumnNode.Text) <> "" Then strLocation = Trim(Mid(oColumnNode.Text, InStrRev(oColumnNode.Text, "/") + 1))
                Next
            End If
            partDate = ""
            partNo = ""
            partLocation = ""
            partAuthor = ""
            strMark = ""

            ' strMark prefixes every caption part with ◎, but only for the 慈發處 preset.
            If ComboBox6.Text = "慈發處" Then strMark = "◎"

            ' EXIF DateTimeOriginal has the form YYYY:MM:DD hh:mm:ss, and its first ten characters
            ' with colons turned into slashes give YYYY/MM/DD. Every part ends in two spaces, so
            ' parts can be joined directly.
            If CheckBox6.Checked = True Then partDate = strMark & strDateLabel & Replace(Mid(Trim(imgexif("DateTimeOriginal").value), 1, 10), ":", "/") & "  "
            ' The number is the file name without its folder and extension, so D:\a\IMG_0012.JPG
            ' gives IMG_0012. With CheckBox8 ticked, characters whose Asc code is zero or negative
            ' are dropped.
            If CheckBox8.Checked = True Then
                partNo = Replace(Mid(fname, InStrRev(fname, IO.Path.DirectorySeparatorChar) + 1), imgFile.extension, "")
                strNoChars = ""
                For idx = 1 To Len(partNo)
                    If Asc(Mid(partNo, idx, 1)) > 0 Then strNoChars = strNoChars & Mid(partNo, idx, 1)
                Next
                partNo = strMark & strNoLabel & strNoChars & "  "
            Else
                partNo = strMark & strNoLabel & Replace(Mid(fname, InStrRev(fname, IO.Path.DirectorySeparatorChar) + 1), imgFile.extension, "") & "  "
            End If

            ' A non-blank TextBox11 replaces the location read from the sidecar files, for every
            ' photo.
            If Trim(TextBox11.Text) <> "" Then
                partLocation = strMark & strLocationLabel & Trim(TextBox11.Text) & "  "
            Else
                partLocation = strMark & strLocationLabel & strLocation & "  "
            End If

            If ComboBox6.Text = "慈發處" And Trim(partLocation) = "" Then partLocation = strMark & strLocationLabel & "      "
            ' 訪視2 keeps the bare location, without label or mark. It is left out of the caption
            ' and typed as its own bulleted line further down.
            If ComboBox6.Text = "訪視2" Then
                partLocation = strLocation
                If Trim(TextBox11.Text) <> "" Then partLocation = Trim(TextBox11.Text)
            End If
            ' The author is the EXIF Winauthor value, or the sidecar photographer when that is
            ' blank. Only characters with a negative Asc code, spaces and ASCII letters are kept,
            ' so J.Smith-2 becomes JSmith and digits and punctuation vanish.
            strAuthor = Trim(imgexif("Winauthor").value)
            If strAuthor = "" Then strAuthor = strPhotographer
            strAuthorChars = ""
            For idx = 1 To Len(strAuthor)
                If ((Asc(Mid(strAuthor, idx, 1)) < 0) Or (Asc(Mid(strAuthor, idx, 1)) = 32) Or ((Asc(Mid(strAuthor, idx, 1)) >= Asc("A")) _
                    And (Asc(Mid(strAuthor, idx, 1)) <= Asc("Z"))) Or ((Asc(Mid(strAuthor, idx, 1)) >= Asc("a")) And (Asc(Mid(strAuthor, idx, 1)) <= _
                    Asc("z")))) Then strAuthorChars = strAuthorChars & Mid(strAuthor, idx, 1)
            Next

            If CheckBox7.Checked = True Then partAuthor = strMark & strPhotographerLabel & strAuthorChars & "  "
            ' The caption order depends on the preset. The default is date, number, location,
            ' photographer; 訪視1 uses location, date, photographer, number; 訪視2 uses date,
            ' photographer, number. Date and photographer stay empty unless CheckBox6 and
            ' CheckBox7 are ticked.
            strCaption = partDate & partNo & partLocation & partAuthor
            If ComboBox6.Text = "訪視1" Then
                strCaption = partLocation & partDate & partAuthor & partNo
            End If

            If ComboBox6.Text = "訪視2" Then
                strCaption = partDate & partAuthor & partNo
            End If
            ' CheckBox5 decides where the caption line goes. When ticked, it is typed first in the
            ' caption box; when unticked, it comes after the information lines. It uses the
            ' FontDialog2 font and is centred for ComboBox2 index 0, otherwise left-aligned.
            If CheckBox5.Checked = True Then
                With wdApp.Selection.Font
                    .Name = FontDialog2.Font.Name
                    .Size = FontDialog2.Font.Size
                    .NameOther = FontDialog2.Font.Name
                    .NameFarEast = FontDialog2.Font.Name
                    .Bold = FontDialog2.Font.Bold
                    .Italic = FontDialog2.Font.Italic
                    .Underline = FontDialog2.Font.Underline
                    .StrikeThrough = FontDialog2.Font.Strikeout
                End With
                wdApp.Selection.TypeText(strCaption)
                If ComboBox2.SelectedIndex = 0 Then
                    wdApp.Selection.ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphCenter
                Else
                    wdApp.Selection.ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphLeft
                End If
                wdApp.Selection.TypeParagraph()
            End If

            ' 訪視2 types the location as a bulleted paragraph in the FontDialog1 font at a fixed 14
            ' points. The bullet is then removed from the new paragraph so later text is not
            ' bulleted.
            If ComboBox6.Text = "訪視2" Then
                wdApp.Selection.Range.ListFormat.ApplyBulletDefault()
                wdApp.Selection.Range.ListFormat.ListTemplate.ListLevels(1).Font.Name = "Wingdings"
                wdApp.Selection.Range.ListFormat.ListTemplate.ListLevels(1).NumberFormat = "l"
                wdApp.Selection.Range.ListFormat.ListTemplate.ListLevels(1).TabPosition = wdApp.CentimetersToPoints(0.63)
                wdApp.Selection.Range.ListFormat.ListTemplate.ListLevels(1).TextPosition = wdApp.CentimetersToPoints(0.63)
                With wdApp.Selection.Font
                    .Name = FontDialog1.Font.Name
                    .Size = 14
                    .NameOther = FontDialog1.Font.Name
                    .NameFarEast = FontDialog1.Font.Name
                    .Bold = FontDialog1.Font.Bold
                    .Italic = FontDialog1.Font.Italic
                    .Underline = FontDialog1.Font.Underline
                    .StrikeThrough = FontDialog1.Font.Strikeout
                End With
                wdApp.Selection.TypeText(partLocation)
                wdApp.Selection.ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphLeft
                wdApp.Selection.TypeParagraph()
                wdApp.Selection.Range.ListFormat.RemoveNumbers()
            End If
            wdApp.Selection.ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphLeft
            ' CheckBox4 bullets the information paragraph typed next. The bullet is removed again
            ' once that paragraph ends.
            If CheckBox4.Checked = True Then
                wdApp.Selection.Range.ListFormat.ApplyBulletDefault()
                wdApp.Selection.Range.ListFormat.ListTemplate.ListLevels(1).Font.Name = "Wingdings"
                wdApp.Selection.Range.ListFormat.ListTemplate.ListLevels(1).NumberFormat = "l"
                wdApp.Selection.Range.ListFormat.ListTemplate.ListLevels(1).TabPosition = wdApp.CentimetersToPoints(0.63)
                wdApp.Selection.Range.ListFormat.ListTemplate.ListLevels(1).TextPosition = wdApp.CentimetersToPoints(0.63)
            End If

            ' CheckedListBox1 lists EXIF tags, and the text of each checked item before its first
            ' ( is the tag name, so an item Model(camera) reads EXIF Model. Every item must
            ' contain (, since InStr's 0 would give Mid a negative length, which it rejects.
            strInfo = ""
            For Each itemChecked As String In CheckedListBox1.CheckedItems
                strValue = Trim(imgexif(Mid(itemChecked, 1, InStr(itemChecked, "(") - 1)).value)
                ' Chr(11) is Word's manual line break, so all values stay in one paragraph under a
                ' single bullet. Blank values are skipped.
                If strValue <> "" Then strInfo = strInfo & strValue & Chr(11)
            Next

            ' The information lines follow the same precedence as the location: the .meta file
            ' when it loads, and the .xml file only otherwise.
            metaLoaded = ""
            If XmlDoc.Load(metaFile) Then
                metaLoaded = "Y"
                For Each itemChecked As String In CheckedListBox2.CheckedItems

                    ' In the .meta format each list key maps to a fixed Field id, and a key not
                    ' handled in this chain adds nothing. Values are appended in the order the
                    ' checked items appear, not in the order of these tests.
                    If Mid(itemChecked, 1, InStr(itemChecked, "(") - 1) = "event" Then
                        nodeList = XmlDoc.selectNodes("/PhotographData/Field[@id='Event']")
                        For Each oColumnNode In nodeList
                            If Trim(oColumnNode.Text) <> "" Then strInfo = strInfo & Trim(oColumnNode.Text) & Chr(11)
                        Next
                    End If

                    If Mid(itemChecked, 1, InStr(itemChecked, "(") - 1) = "description" Then
                        nodeList = XmlDoc.selectNodes("/PhotographData/Field[@id='Description']")
                        For Each oColumnNode In nodeList
                            If Trim(oColumnNode.Text) <> "" Then strInfo = strInfo & Trim(oColumnNode.Text) & Chr(11)
                        Next
                    End If

                    If Mid(itemChecked, 1, InStr(itemChecked, "(") - 1) = "people" Then
                        nodeList = XmlDoc.selectNodes("/PhotographData/Field[@id='PersonName']")
                        For Each oColumnNode In nodeList
                            If Trim(oColumnNode.Text) <> "" Then strInfo = strInfo & Trim(oColumnNode.Text) & Chr(11)
                        Next
                    End If

                    If Mid(itemChecked, 1, InStr(itemChecked, "(") - 1) = "start_date" Then
                        nodeList = XmlDoc.selectNodes("/PhotographData/Field[@id='Event Date (Start)']")
                        For Each oColumnNode In nodeList
                            If Trim(oColumnNode.Text) <> "" Then strInfo = strInfo & Trim(oColumnNode.Text) & Chr(11)
                        Next
                    End If

                    If Mid(itemChecked, 1, InStr(itemChecked, "(") - 1) = "end_date" Then
                        nodeList = XmlDoc.selectNodes("/PhotographData/Field[@id='Even End Date']")
                        For Each oColumnNode In nodeList
                            If Trim(oColumnNode.Text) <> "" Then strInfo = strInfo & Trim(oColumnNode.Text) & Chr(11)
                        Next
                    End If

                    If Mid(itemChecked, 1, InStr(itemChecked, "(") - 1) = "location_solvolia" Then
                        nodeList = XmlDoc.selectNodes("/PhotographData/Field[@id='Tzu Chi Offices']")
                        For Each oColumnNode In nodeList
                            If Trim(oColumnNode.Text) <> "" Then strInfo = strInfo & Trim(oColumnNode.Text) & Chr(11)
                        Next
                    End If

                    If Mid(itemChecked, 1, InStr(itemChecked, "(") - 1) = "location" Then
                        nodeList = XmlDoc.selectNodes("/PhotographData/Field[@id='Occurrence location (general location)']")
                        For Each oColumnNode In nodeList
                            If Trim(oColumnNode.Text) <> "" Then strInfo = strInfo & Trim(oColumnNode.Text) & Chr(11)
                        Next
                    End If

                    If Mid(itemChecked, 1, InStr(itemChecked, "(") - 1) = "location_other" Then
                        nodeList = XmlDoc.selectNodes("/PhotographData/Field[@id='Location occur (General Other)']")
                        For Each oColumnNode In nodeList
                            If Trim(oColumnNode.Text) <> "" Then strInfo = strInfo & Trim(oColumnNode.Text) & Chr(11)
                        Next
                    End If

                    If Mid(itemChecked, 1, InStr(itemChecked, "(") - 1) = "keyword" Then
                        nodeList = XmlDoc.selectNodes("/PhotographData/Field[@id='Keywords']")
                        For Each oColumnNode In nodeList
                            If Trim(oColumnNode.Text) <> "" Then strInfo = strInfo & Trim(oColumnNode.Text) & Chr(11)
                        Next
                    End If

                    If Mid(itemChecked, 1, InStr(itemChecked, "(") - 1) = "image_subject" Then
                        nodeList = XmlDoc.selectNodes("/PhotographData/Field[@id='By Region']")
                        For Each oColumnNode In nodeList
                            If Trim(oColumnNode.Text) <> "" Then strInfo = strInfo & Trim(oColumnNode.Text) & Chr(11)
                        Next
                    End If

                    If Mid(itemChecked, 1, InStr(itemChecked, "(") - 1) = "photographer" Then
                        nodeList = XmlDoc.selectNodes("/PhotographData/Field[@id='Source Information (photographer)']")
                        For Each oColumnNode In nodeList
                            If Trim(oColumnNode.Text) <> "" Then strInfo = strInfo & Trim(oColumnNode.Text) & Chr(11)
                        Next
                    End If

                    If Mid(itemChecked, 1, InStr(itemChecked, "(") - 1) = "provider" Then
                        nodeList = XmlDoc.selectNodes("/PhotographData/Field[@id='Sources of information (provider / company name)']")
                        For Each oColumnNode In nodeList
                            If Trim(oColumnNode.Text) <> "" Then strInfo = strInfo & Trim(oColumnNode.Text) & Chr(11)
                        Next
                    End If

                    If Mid(itemChecked, 1, InStr(itemChecked, "(") - 1) = "remark" Then
                        nodeList = XmlDoc.selectNodes("/PhotographData/Field[@id='Notes']")
                        For Each oColumnNode In nodeList
                            If Trim(oColumnNode.Text) <> "" Then strInfo = strInfo & Trim(oColumnNode.Text) & Chr(11)
                        Next
                    End If
                Next
            End If

            If metaLoaded <> "Y" And XmlDoc.Load(xmlFile) Then
                For Each itemChecked As String In CheckedListBox2.CheckedItems
                    ' In the .xml format the list key is used directly as the column name, so any
                    ' key can be read without a mapping.
                    nodeList = XmlDoc.selectNodes("/axm/table/column[@name='" & Mid(itemChecked, 1, InStr(itemChecked, "(") - 1) & "']")
                    For Each oColumnNode In nodeList
                        strValue = Trim(oColumnNode.Text)
                        If strValue <> "" Then strInfo = strInfo & strValue & Chr(11)
                    Next
                Next
            End If

            With wdApp.Selection.Font
                .Name = FontDialog1.Font.Name
                .Size = intFontSize
                .NameOther = FontDialog1.Font.Name
                .NameFarEast = FontDialog1.Font.Name
                .Bold = FontDialog1.Font.Bold
                .Italic = FontDialog1.Font.Italic
                .Underline = FontDialog1.Font.Underline
                .StrikeThrough = FontDialog1.Font.Strikeout
            End With
            ' The trailing Chr(11) is cut off. An empty result is first set to two spaces, so the
            ' cut leaves one space and the paragraph is still typed.
            If strInfo = "" Then strInfo = "  "
            wdApp.Selection.TypeText(Mid(strInfo, 1, Len(strInfo) - 1))

            wdApp.Selection.ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphLeft
            wdApp.Selection.TypeParagraph()
            wdApp.Selection.Range.ListFormat.RemoveNumbers()

            If CheckBox5.Checked = False Then
                With wdApp.Selection.Font
                    .Name = FontDialog2.Font.Name
                    .Size = FontDialog2.Font.Size
                    .NameOther = FontDialog2.Font.Name
                    .NameFarEast = FontDialog2.Font.Name
                    .Bold = FontDialog2.Font.Bold
                    .Italic = FontDialog2.Font.Italic
                    .Underline = FontDialog2.Font.Underline
                    .StrikeThrough = FontDialog2.Font.Strikeout
                End With
                wdApp.Selection.TypeText(strCaption)
                If ComboBox2.SelectedIndex = 0 Then
                    wdApp.Selection.ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphCenter
                Else
                    wdApp.Selection.ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphLeft
                End If
                wdApp.Selection.TypeParagraph()
            End If

            ' A borderless, unfilled text box of the caption width is placed at the top margin
            ' plus the header distance. Its height is TextBox3 in centimetres, or 9.8 when that is
            ' not a number.
            With wdDoc.Shapes.AddTextbox(Microsoft.Office.Core.MsoTextOrientation.msoTextOrientationHorizontal, (wdDoc.PageSetup.PageWidth - _
                tmpWidth) / 2 - intCaptionWiden, wdDoc.PageSetup.TopMargin + wdDoc.PageSetup.HeaderDistance, tmpWidth + 2 * intCaptionWiden, wdApp.CentimetersToPoints(IIf(IsNumeric(TextBox3.Text), Val(TextBox3.Text), 9.8)))
                .Select()
            End With
            wdApp.Selection.Range.Select()
            wdApp.Selection.ShapeRange.Line.Visible = False
            wdApp.Selection.ShapeRange.Fill.Visible = False
            ' After the cover block, the selection leaves the text box for the end of the
            ' document. A section break (Word 11) or a page break then separates the cover from
            ' the album pages.
            wdApp.Selection.EndKey(Unit:=Word.WdUnits.wdStory)
            If strVersion = 11 Then
                wdDoc.Characters.Last.InsertBreak(Type:=Word.WdBreakType.wdSectionBreakNextPage)
            Else
                wdApp.Selection.InsertBreak()
            End If
            wdApp.Selection.EndKey(Unit:=Word.WdUnits.wdStory)
        End If

        ' Page bookkeeping starts fresh for the album. With pageUsed at 0, the first photo never
        ' triggers a break, since its share is at most 80.
        imgShare = 0
        pageUsed = 0
        imgCount = 0
        lineIdx = 0
        strNewPage = "Y"
        ' fname now takes each collected path in turn, replacing the cover path.
        For Each fname In arrfile
            ' An empty explorer selection leaves one empty slot, which names no photo.
            If fname = "" Then Continue For
            Dim imgFile
            imgFile = FileSystemObject1.Getfileinfo(fname)
            ' Only these five exact extensions are placed. Any other file is skipped and counts
            ' toward neither imgCount nor page space.
            If LCase(imgFile.extension) = ".jpeg" Or LCase(imgFile.extension) = ".jpg" Or LCase(imgFile.extension) = ".gif" _
                Or LCase(imgFile.extension) = ".tif" Or LCase(imgFile.extension) = ".png" Then
                Dim imgexif, imgW, imgH, picPhoto
                Dim rotated As String
                Dim tmpWidth As Integer
                ' imgCount counts placed photos only, so imgCount = 1 marks the first photo that
                ' really lands in the album.
                imgCount = imgCount + 1
                imgexif = myASPJPEG.OpenInfo(fname)
                myASPJPEG.open(fname)
                imgW = myASPJPEG.OriginalWidth
                imgH = myASPJPEG.OriginalHeight
                If imgW > imgH Then
                    If imgW > wArray(0) Then
                        myASPJPEG.Width = wArray(0)
                        myASPJPEG.Height = imgH * wArray(0) / imgW
                    End If
                Else
                    If imgH > wArray(0) Then
                        myASPJPEG.Height = wArray(0)
                        myASPJPEG.Width = imgW * wArray(0) / imgH
                    End If
                End If
                myASPJPEG.Quality = Val(ComboBox5.Text)

                If Trim(imgexif("Orientation").value) = "8" Then
                    myASPJPEG.RotateL()
                End If

                If Trim(imgexif("Orientation").value) = "6" Then
                    myASPJPEG.RotateR()
                End If

                strImagefile = IO.Path.GetTempPath() & System.Guid.NewGuid().ToString & ".jpg"
                myASPJPEG.Save(strImagefile)
                ' strNewPage drops to N here and goes back to Y only when this photo starts a new
                ' page.
                strNewPage = "N"
                rotated = "N"
                If Trim(imgexif("Orientation").value) = "6" Or Trim(imgexif("Orientation").value) = "8" Then
                    rotated = "Y"
                End If

                ' With ComboBox4 index 0, every photo claims 80 of 100, so each photo after the
                ' first breaks to a new page. With index 1, portraits claim 80 and landscapes 40:
                ' two landscapes fit (80), a third makes 120 and breaks, and the count restarts at
                ' 40. Any other index leaves imgShare at 0, so pages never break.
                If ComboBox4.SelectedIndex = 0 Then imgShare = 80
                If ComboBox4.SelectedIndex = 1 Then
                    If rotated = "Y" Or imgH > imgW Then
                        imgShare = 80
                    Else
                        imgShare = 40
                    End If
                End If
                pageUsed = pageUsed + imgShare
                ' The break comes before the photo is placed, and pageUsed restarts at this
                ' photo's own share.
                If pageUsed > 100 Then
                    If strVersion = 11 Then
                        wdDoc.Characters.Last.InsertBreak(Type:=Word.WdBreakType.wdSectionBreakNextPage)
                    Else
                        wdApp.Selection.InsertBreak()
                    End If
                    wdApp.Selection.EndKey(Unit:=Word.WdUnits.wdStory)
                    pageUsed = imgShare
                    strNewPage = "Y"
                End If

                ' TextBox18 is a page title, typed above the first photo and at the top of each
                ' page that a break starts. It is centred at 12-point line spacing, and spacing
                ' and alignment go back to 18 points and left afterwards.
                If Trim(TextBox18.Text) <> "" And (strNewPage = "Y" Or imgCount = 1) Then
                    With wdApp.Selection
                        .Font.Name = FontDialog1.Font.Name
                        .Font.Size = intFontSize
                        .Font.NameOther = FontDialog1.Font.Name
                        .Font.NameFarEast = FontDialog1.Font.Name
                        .Font.Bold = FontDialog1.Font.Bold
                        .Font.Italic = FontDialog1.Font.Italic
                        .Font.Underline = FontDialog1.Font.Underline
                        .Font.StrikeThrough = FontDialog1.Font.Strikeout
                        .ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphCenter
                        .ParagraphFormat.LineSpacing = 12
                        .TypeText(vbCrLf & Trim(TextBox18.Text) & vbCrLf)
                    End With
                    wdApp.Selection.TypeParagraph()
                    wdApp.Selection.ParagraphFormat.LineSpacing = 18
                    wdApp.Selection.ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphLeft
                End If

                ' The frame size is recomputed for every photo because the portrait swap below
                ' overwrites intMaxWidth and intMaxHeight.
                If IsNumeric(TextBox2.Text) = True Then
                    intMaxWidth = wdApp.CentimetersToPoints(Val(TextBox2.Text))
                Else
                    intMaxWidth = wdApp.CentimetersToPoints(15)
                End If

                If IsNumeric(TextBox3.Text) = True Then
                    intMaxHeight = wdApp.CentimetersToPoints(Val(TextBox3.Text))
                Else
                    intMaxHeight = wdApp.CentimetersToPoints(9.8)
                End If
                tmpWidth = intMaxWidth

                If rotated = "Y" Or imgH > imgW Then
                    intMaxWidth = intMaxHeight
                    intMaxHeight = tmpWidth
                End If

                ' A portrait photo that is first on its page is pushed down by seven blank
                ' 18-point paragraphs (126 points). Landscape photos and later photos on the page
                ' get none.
                If (imgCount = 1 Or strNewPage = "Y") And (rotated = "Y" Or imgH > imgW) Then
                    For idx = 1 To 7
                        wdApp.Selection.TypeParagraph()
                    Next
                End If

                With CObj(wdDoc.Tables.Add(wdApp.Selection.Range, 1, 1))
                    .Rows.HeightRule = Word.WdRowHeightRule.wdRowHeightAtLeast
                    .Rows.Alignment = Word.WdRowAlignment.wdAlignRowCenter
                    .Columns.Width = intMaxWidth
                    .Rows.Height = intMaxHeight
                    .Borders.OutsideLineStyle = 1
                    .Borders.InsideLineStyle = 1
                    If ComboBox7.Text = "灰色" Then
                        .Borders.OutsideColor = RGB(191, 191, 191)
                    Else
                        .Borders.OutsideColor = Word.WdColor.wdColorBlack
                    End If
                    ' Position is read after this frame exists, so with two landscapes on a page
                    ' the second frame's posTop lies below the first's and its caption box follows
                    ' it.
                    posLeft = .Range.Information(Word.WdInformation.wdHorizontalPositionRelativeToPage)
                    posTop = .Range.Information(Word.WdInformation.wdVerticalPositionRelativeToPage)
                    rgY = posTop + intMaxHeight / 2
                    rgX = posLeft + intMaxWidth / 2
                    If CheckBox2.Checked = False Then
                        picPhoto = wdApp.Selection.InlineShapes.AddPicture(strImagefile)
                        File.Delete(strImagefile)
                        With picPhoto.ConvertToShape
                            .Top = Word.WdShapePosition.wdShapeTop
                            .left = Word.WdShapePosition.wdShapeCenter
                        End With
                    End If
                    wdApp.Selection.EndKey(Unit:=Word.WdUnits.wdStory)
                End With
                wdApp.Selection.TypeParagraph()
                wdApp.Selection.EndKey(Unit:=Word.WdUnits.wdStory)

                ' When ComboBox4 reads 2, the first photo on a page is followed by TextBox5 minus
                ' 2 blank paragraphs (6 gives 4), or three when TextBox5 is not numeric, and then
                ' a space. A value of 2 or less adds no paragraphs.
                If ComboBox4.Text = "2" And (imgCount = 1 Or strNewPage = "Y") Then
                    If IsNumeric(TextBox5.Text) = True Then
                        For lineIdx = 1 To Val(TextBox5.Text) - 2
                            wdApp.Selection.TypeParagraph()
                        Next
                    Else
                        wdApp.Selection.TypeParagraph()
                        wdApp.Selection.TypeParagraph()
                        wdApp.Selection.TypeParagraph()
                    End If
                    wdApp.Selection.TypeText(" ")
                End If

                ' Holds the photo in a text box centred on the frame, as for the cover photo.
                If CheckBox2.Checked = True Then
                    If rotated = "Y" Or imgH > imgW Then
                        With wdDoc.Shapes.AddTextbox(Microsoft.Office.Core.MsoTextOrientation.msoTextOrientationVertical, rgX, rgY, 90, 135)
                            .Select()
                        End With
                    Else
                        With wdDoc.Shapes.AddTextbox(Microsoft.Office.Core.MsoTextOrientation.msoTextOrientationVertical, rgX, rgY, 135, 90)
                            .Select()
                        End With
                    End If
                    wdApp.Selection.ShapeRange.Line.ForeColor.RGB = RGB(191, 191, 191)
                    wdApp.Selection.Range.Select()
                    wdApp.Selection.InlineShapes.AddPicture(strImagefile)
                    File.Delete(strImagefile)
                End If

                Dim intCaptionGap, intCaptionWiden, intCaptionHeight As Integer
                intCaptionGap = 4
                If IsNumeric(TextBox16.Text) = True Then intCaptionGap = Val(TextBox16.Text)
                intCaptionWiden = 14
                If IsNumeric(TextBox17.Text) = True Then intCaptionWiden = Val(TextBox17.Text)
                intCaptionHeight = 72
                If IsNumeric(TextBox4.Text) = True Then intCaptionHeight = Val(TextBox4.Text)

                ' Uses this photo's posTop and frame height, so each caption box sits just below
                ' its own frame, even when two photos share a page.
                With wdDoc.Shapes.AddTextbox(Microsoft.Office.Core.MsoTextOrientation.msoTextOrientationHorizontal, (wdDoc.PageSetup.PageWidth - _
                    tmpWidth) / 2 - intCaptionWiden, posTop + intMaxHeight + intCaptionGap, tmpWidth + 2 * intCaptionWiden, intCaptionHeight)
                    .Select()
                End With

                wdApp.Selection.Range.Select()
                wdApp.Selection.ShapeRange.Line.Visible = False
                wdApp.Selection.ShapeRange.Fill.Visible = False
                wdApp.Selection.ParagraphFormat.LineSpacingRule = Word.WdLineSpacing.wdLineSpaceExactly
                If IsNumeric(TextBox10.Text) = True Then
                    wdApp.Selection.ParagraphFormat.LineSpacing = Val(TextBox10.Text)
                Else
                    wdApp.Selection.ParagraphFormat.LineSpacing = 20
                End If

                ' In the album loop the .xml file is read first and the .meta file second, so a
                ' non-empty .meta value replaces the .xml one field by field. The cover photo
                ' instead skips the .xml values whenever the .meta file loads.
                xmlFile = Trim(Mid(imgFile.fullname, 1, InStrRev(imgFile.fullname, ".") - 1)) & ".xml"
                metaFile = imgFile.fullname + ".meta"
                strLocation = ""
                strPhotographer = ""
                If XmlDoc.Load(xmlFile) Then
                    nodeList = XmlDoc.selectNodes("/axm/table/column[@name='photographer']")
                    For Each oColumnNode In nodeList
                        If Trim(oColumnNode.Text) <> "" Then strPhotographer = Trim(oColumnNode.Text)
                    Next

                    nodeList = XmlDoc.selectNodes("/axm/table/column[@name='location']")
                    For Each oColumnNode In nodeList
                        If Trim(oColumnNode.Text) <> "" Then strLocation = Trim(Mid(oColumnNode.Text, InStrRev(oColumnNode.Text, "/") + 1))
                    Next
                End If

                If XmlDoc.Load(metaFile) Then
                    nodeList = XmlDoc.selectNodes("/PhotographData/Field[@id='Source Information (photographer)']")
                    For Each oColumnNode In nodeList
                        If Trim(oColumnNode.Text) <> "" Then strPhotographer = Trim(oColumnNode.Text)
                    Next

                    nodeList = XmlDoc.selectNodes("/PhotographData/Field[@id='Occurrence location (general location)']")
                    For Each oColumnNode In nodeList
                        If Trim(oColumnNode.Text) <> "" Then strLocation = Trim(Mid(oColumnNode.Text, InStrRev(oColumnNode.Text, "/") + 1))
                    Next
                End If

                ' Caption parts are rebuilt from scratch for each photo, by the same rules as for
                ' the cover photo.
                partDate = ""
                partNo = ""
                partLocation = ""
                partAuthor = ""
                strMark = ""

                If ComboBox6.Text = "慈發處" Then strMark = "◎"

                If CheckBox6.Checked = True Then partDate = strMark & strDateLabel & Replace(Mid(Trim(imgexif("DateTimeOriginal").value), 1, 10), ":", "/") & "  "
                If CheckBox8.Checked = True Then
                    partNo = Replace(Mid(fname, InStrRev(fname, IO.Path.DirectorySeparatorChar) + 1), imgFile.extension, "")
                    strNoChars = ""
                    For idx = 1 To Len(partNo)
                        If Asc(Mid(partNo, idx, 1)) > 0 Then strNoChars = strNoChars & Mid(partNo, idx, 1)
                    Next
                    partNo = strMark & strNoLabel & strNoChars & "  "
                Else
                    partNo = strMark & strNoLabel & Replace(Mid(fname, InStrRev(fname, IO.Path.DirectorySeparatorChar) + 1), imgFile.extension, "") & "  "
                End If

                If Trim(TextBox11.Text) <> "" Then
                    partLocation = strMark & strLocationLabel & Trim(TextBox11.Text) & "  "
                Else
                    partLocation = strMark & strLocationLabel & strLocation & "  "
                End If

                If ComboBox6.Text = "慈發處" And Trim(partLocation) = "" Then partLocation = strMark & strLocationLabel & "      "
                If ComboBox6.Text = "訪視2" Then
                    partLocation = strLocation
                    If Trim(TextBox11.Text) <> "" Then partLocation = Trim(TextBox11.Text)
                End If
                strAuthor = Trim(imgexif("Winauthor").value)
                If strAuthor = "" Then strAuthor = strPhotographer
                strAuthorChars = ""
                For idx = 1 To Len(strAuthor)
                    If ((Asc(Mid(strAuthor, idx, 1)) < 0) Or (Asc(Mid(strAuthor, idx, 1)) = 32) Or ((Asc(Mid(strAuthor, idx, 1)) >= Asc("A")) _
                        And (Asc(Mid(strAuthor, idx, 1)) <= Asc("Z"))) Or ((Asc(Mid(strAuthor, idx, 1)) >= Asc("a")) And (Asc(Mid(strAuthor, idx, 1)) <= _
                        Asc("z")))) Then strAuthorChars = strAuthorChars & Mid(strAuthor, idx, 1)
                Next

                If CheckBox7.Checked = True Then partAuthor = strMark & strPhotographerLabel & strAuthorChars & "  "
                strCaption = partDate & partNo & partLocation & partAuthor
                If ComboBox6.Text = "訪視1" Then
                    strCaption = partLocation & partDate & partAuthor & partNo
                End If

                If ComboBox6.Text = "訪視2" Then
                    strCaption = partDate & partAuthor & partNo
                End If
                If CheckBox5.Checked = True Then
                    With wdApp.Selection.Font
                        .Name = FontDialog2.Font.Name
                        .Size = FontDialog2.Font.Size
                        .NameOther = FontDialog2.Font.Name
                        .NameFarEast = FontDialog2.Font.Name
                        .Bold = FontDialog2.Font.Bold
                        .Italic = FontDialog2.Font.Italic
                        .Underline = FontDialog2.Font.Underline
                        .StrikeThrough = FontDialog2.Font.Strikeout
                    End With
                    wdApp.Selection.TypeText(strCaption)
                    If ComboBox2.SelectedIndex = 0 Then
                        wdApp.Selection.ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphCenter
                    Else
                        wdApp.Selection.ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphLeft
                    End If
                    wdApp.Selection.TypeParagraph()
                End If

                If ComboBox6.Text = "訪視2" Then
                    wdApp.Selection.Range.ListFormat.ApplyBulletDefault()
                    wdApp.Selection.Range.ListFormat.ListTemplate.ListLevels(1).Font.Name = "Wingdings"
                    wdApp.Selection.Range.ListFormat.ListTemplate.ListLevels(1).NumberFormat = "l"
                    wdApp.Selection.Range.ListFormat.ListTemplate.ListLevels(1).TabPosition = wdApp.CentimetersToPoints(0.63)
                    wdApp.Selection.Range.ListFormat.ListTemplate.ListLevels(1).TextPosition = wdApp.CentimetersToPoints(0.63)
                    With wdApp.Selection.Font
                        .Name = FontDialog1.Font.Name
                        .Size = 14
                        .NameOther = FontDialog1.Font.Name
                        .NameFarEast = FontDialog1.Font.Name
                        .Bold = FontDialog1.Font.Bold
                        .Italic = FontDialog1.Font.Italic
                        .Underline = FontDialog1.Font.Underline
                        .StrikeThrough = FontDialog1.Font.Strikeout
                    End With
                    wdApp.Selection.TypeText(partLocation)
                    wdApp.Selection.ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphLeft
                    wdApp.Selection.TypeParagraph()
                    wdApp.Selection.Range.ListFormat.RemoveNumbers()
                End If
                wdApp.Selection.ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphLeft
                If CheckBox4.Checked = True Then
                    wdApp.Selection.Range.ListFormat.ApplyBulletDefault()
                    wdApp.Selection.Range.ListFormat.ListTemplate.ListLevels(1).Font.Name = "Wingdings"
                    wdApp.Selection.Range.ListFormat.ListTemplate.ListLevels(1).NumberFormat = "l"
                    wdApp.Selection.Range.ListFormat.ListTemplate.ListLevels(1).TabPosition = wdApp.CentimetersToPoints(0.63)
                    wdApp.Selection.Range.ListFormat.ListTemplate.ListLevels(1).TextPosition = wdApp.CentimetersToPoints(0.63)
                End If

                strInfo = ""
                For Each itemChecked As String In CheckedListBox1.CheckedItems
                    strValue = Trim(imgexif(Mid(itemChecked, 1, InStr(itemChecked, "(") - 1)).value)
                    If strValue <> "" Then strInfo = strInfo & strValue & Chr(11)
                Next

                ' And does not short-circuit, so both files are loaded each time. This block runs
                ' only when the .meta load failed and the .xml load succeeded, and the .meta file
                ' is loaded again just below.
                If Not XmlDoc.Load(metaFile) And XmlDoc.Load(xmlFile) Then
                    For Each itemChecked As String In CheckedListBox2.CheckedItems
                        nodeList = XmlDoc.selectNodes("/axm/table/column[@name='" & Mid(itemChecked, 1, InStr(itemChecked, "(") - 1) & "']")
                        For Each oColumnNode In nodeList
                            strValue = Trim(oColumnNode.Text)
                            If strValue <> "" Then strInfo = strInfo & strValue & Chr(11)
                        Next
                    Next
                End If

                ' A .meta file that loads adds its mapped fields after any .xml values. The same
                ' keys can therefore appear from both sources only if the .xml block above ran,
                ' which it does only when this load fails.
                If XmlDoc.Load(metaFile) Then
                    For Each itemChecked As String In CheckedListBox2.CheckedItems

                        If Mid(itemChecked, 1, InStr(itemChecked, "(") - 1) = "event" Then
                            nodeList = XmlDoc.selectNodes("/PhotographData/Field[@id='Event']")
                            For Each oColumnNode In nodeList
                                If Trim(oColumnNode.Text) <> "" Then strInfo = strInfo & Trim(oColumnNode.Text) & Chr(11)
                            Next
                        End If

                        If Mid(itemChecked, 1, InStr(itemChecked, "(") - 1) = "description" Then
                            nodeList = XmlDoc.selectNodes("/PhotographData/Field[@id='Description']")
                            For Each oColumnNode In nodeList
                                If Trim(oColumnNode.Text) <> "" Then strInfo = strInfo & Trim(oColumnNode.Text) & Chr(11)
                            Next
                        End If

                        If Mid(itemChecked, 1, InStr(itemChecked, "(") - 1) = "people" Then
                            nodeList = XmlDoc.selectNodes("/PhotographData/Field[@id='PersonName']")
                            For Each oColumnNode In nodeList
                                If Trim(oColumnNode.Text) <> "" Then strInfo = strInfo & Trim(oColumnNode.Text) & Chr(11)
                            Next
                        End If

                        If Mid(itemChecked, 1, InStr(itemChecked, "(") - 1) = "start_date" Then
                            nodeList = XmlDoc.selectNodes("/PhotographData/Field[@id='Event Date (Start)']")
                            For Each oColumnNode In nodeList
                                If Trim(oColumnNode.Text) <> "" Then strInfo = strInfo & Trim(oColumnNode.Text) & Chr(11)
                            Next
                        End If

                        If Mid(itemChecked, 1, InStr(itemChecked, "(") - 1) = "end_date" Then
                            nodeList = XmlDoc.selectNodes("/PhotographData/Field[@id='Even End Date']")
                            For Each oColumnNode In nodeList
                                If Trim(oColumnNode.Text) <> "" Then strInfo = strInfo & Trim(oColumnNode.Text) & Chr(11)
                            Next
                        End If

                        If Mid(itemChecked, 1, InStr(itemChecked, "(") - 1) = "location_solvolia" Then
                            nodeList = XmlDoc.selectNodes("/PhotographData/Field[@id='Tzu Chi Offices']")
                            For Each oColumnNode In nodeList
                                If Trim(oColumnNode.Text) <> "" Then strInfo = strInfo & Trim(oColumnNode.Text) & Chr(11)
                            Next
                        End If

                        If Mid(itemChecked, 1, InStr(itemChecked, "(") - 1) = "location" Then
                            nodeList = XmlDoc.selectNodes("/PhotographData/Field[@id='Occurrence location (general location)']")
                            For Each oColumnNode In nodeList
                                If Trim(oColumnNode.Text) <> "" Then strInfo = strInfo & Trim(oColumnNode.Text) & Chr(11)
                            Next
                        End If

                        If Mid(itemChecked, 1, InStr(itemChecked, "(") - 1) = "location_other" Then
                            nodeList = XmlDoc.selectNodes("/PhotographData/Field[@id='Location occur (General Other)']")
                            For Each oColumnNode In nodeList
                                If Trim(oColumnNode.Text) <> "" Then strInfo = strInfo & Trim(oColumnNode.Text) & Chr(11)
                            Next
                        End If

                        If Mid(itemChecked, 1, InStr(itemChecked, "(") - 1) = "keyword" Then
                            nodeList = XmlDoc.selectNodes("/PhotographData/Field[@id='Keywords']")
                            For Each oColumnNode In nodeList
                                If Trim(oColumnNode.Text) <> "" Then strInfo = strInfo & Trim(oColumnNode.Text) & Chr(11)
                            Next
                        End If

                        If Mid(itemChecked, 1, InStr(itemChecked, "(") - 1) = "image_subject" Then
                            nodeList = XmlDoc.selectNodes("/PhotographData/Field[@id='By Region']")
                            For Each oColumnNode In nodeList
                                If Trim(oColumnNode.Text) <> "" Then strInfo = strInfo & Trim(oColumnNode.Text) & Chr(11)
                            Next
                        End If

                        If Mid(itemChecked, 1, InStr(itemChecked, "(") - 1) = "photographer" Then
                            nodeList = XmlDoc.selectNodes("/PhotographData/Field[@id='Source Information (photographer)']")
                            For Each oColumnNode In nodeList
                                If Trim(oColumnNode.Text) <> "" Then strInfo = strInfo & Trim(oColumnNode.Text) & Chr(11)
                            Next
                        End If

                        If Mid(itemChecked, 1, InStr(itemChecked, "(") - 1) = "provider" Then
                            nodeList = XmlDoc.selectNodes("/PhotographData/Field[@id='Sources of information (provider / company name)']")
                            For Each oColumnNode In nodeList
                                If Trim(oColumnNode.Text) <> "" Then strInfo = strInfo & Trim(oColumnNode.Text) & Chr(11)
                            Next
                        End If

                        If Mid(itemChecked, 1, InStr(itemChecked, "(") - 1) = "remark" Then
                            nodeList = XmlDoc.selectNodes("/PhotographData/Field[@id='Notes']")
                            For Each oColumnNode In nodeList
                                If Trim(oColumnNode.Text) <> "" Then strInfo = strInfo & Trim(oColumnNode.Text) & Chr(11)
                            Next
                        End If
                    Next
                End If

                With wdApp.Selection.Font
                    .Name = FontDialog1.Font.Name
                    .Size = intFontSize
                    .NameOther = FontDialog1.Font.Name
                    .NameFarEast = FontDialog1.Font.Name
                    .Bold = FontDialog1.Font.Bold
                    .Italic = FontDialog1.Font.Italic
                    .Underline = FontDialog1.Font.Underline
                    .StrikeThrough = FontDialog1.Font.Strikeout
                End With
                ' The trailing Chr(11) is dropped, and an empty result becomes one space so a
                ' paragraph is still typed.
                If strInfo = "" Then strInfo = "  "
                wdApp.Selection.TypeText(Mid(strInfo, 1, Len(strInfo) - 1))
                wdApp.Selection.ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphLeft
                wdApp.Selection.TypeParagraph()
                wdApp.Selection.Range.ListFormat.RemoveNumbers()

                If CheckBox5.Checked = False Then
                    With wdApp.Selection.Font
                        .Name = FontDialog2.Font.Name
                        .Size = FontDialog2.Font.Size
                        .NameOther = FontDialog2.Font.Name
                        .NameFarEast = FontDialog2.Font.Name
                        .Bold = FontDialog2.Font.Bold
                        .Italic = FontDialog2.Font.Italic
                        .Underline = FontDialog2.Font.Underline
                        .StrikeThrough = FontDialog2.Font.Strikeout
                    End With
                    wdApp.Selection.TypeText(strCaption)
                    If ComboBox2.SelectedIndex = 0 Then
                        wdApp.Selection.ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphCenter
                    Else
                        wdApp.Selection.ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphLeft
                    End If
                    wdApp.Selection.TypeParagraph()
                End If
                ' Each photo ends with the selection at the end of the document, where the next
                ' photo's break, spacing and table are added.
                wdApp.Selection.EndKey(Unit:=Word.WdUnits.wdStory)
            End If
        Next
        ' Closing the form leaves the Word instance and its unsaved album open for the user.
        Close()
    End Sub

End Class
