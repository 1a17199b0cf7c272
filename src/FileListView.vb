' Subclasses ListView to show one directory's files in details view, with an icon per extension
' and seven columns: name, size, four JPEG metadata fields read through the ASPJpeg component, and
' last-write time. ShowFiles fills the list and stores the directory in strDirectory, which
' OnItemActivate later joins with each item's text to launch the file. Each column click installs
' a new sorter and flips the shared oOrder field, so the direction alternates between clicks
' whichever column is clicked. Header text is fixed at construction from Lang_code, so Lang_code
' must be set before the control is created.
Imports System.IO
Imports System.Drawing
Imports ASPJPEGLib

Partial Class FileListView
    Inherits System.Windows.Forms.ListView
    ''' <summary>
    ''' Directory last passed to ShowFiles; OnItemActivate resolves item names against it.
    ''' </summary>
    Private strDirectory As String
    Dim lvwColumnSorter As ListViewColumnSorter
    ''' <summary>
    ''' Direction applied by the last column click; it starts Ascending, so the first click sorts
    ''' descending.
    ''' </summary>
    Private oOrder As SortOrder = SortOrder.Ascending

    Public Sub New()
        MyBase.New()
        InitializeComponent()

        Me.View = System.Windows.Forms.View.Details

        ' Load small and large icon image lists from resources
        Dim ilsmall As New ImageList()

        ' The order of these adds fixes the indices used by ShowFiles, so inserting or reordering
        ' an image shifts every icon after it. Index 0 (TXT) is also the fallback for unknown
        ' extensions, while ".TXT" itself maps to 14.
        With ilsmall.Images
            .Add(My.Resources.TXT)
            .Add(My.Resources.EXE)
            .Add(My.Resources.xls)
            .Add(My.Resources.ppt)
            .Add(My.Resources.doc)
            .Add(My.Resources.jpg)
            .Add(My.Resources.wav)
            .Add(My.Resources.mp3)
            .Add(My.Resources.mpg)
            .Add(My.Resources.wmv)
            .Add(My.Resources.rar)
            .Add(My.Resources.zip)
            .Add(My.Resources.pdf)
            .Add(My.Resources.psd)
            .Add(My.Resources.text)
            .Add(My.Resources.ie)
            .Add(My.Resources.ab3)
            .Add(My.Resources.bmp)
            .Add(My.Resources.gif)
        End With

        SmallImageList = ilsmall

        ' The same list serves both views, so large-icon view shows the same small images.
        LargeImageList = ilsmall

        ' Columns in the current language
        If Lang_code = "04" Then
            With Columns
                .Add("名稱", -2, HorizontalAlignment.Left)
                .Add("大小", -2, HorizontalAlignment.Right)
                .Add("標題", -2, HorizontalAlignment.Left)
                .Add("作者", -2, HorizontalAlignment.Left)
                .Add("註解", -2, HorizontalAlignment.Left)
                .Add("拍照日期", -2, HorizontalAlignment.Left)
                .Add("修改日期", -2, HorizontalAlignment.Left)
            End With
        End If
        If Lang_code = "04s" Then
            With Columns
                .Add("名称", -2, HorizontalAlignment.Left)
                .Add("大小", -2, HorizontalAlignment.Right)
                .Add("标题", -2, HorizontalAlignment.Left)
                .Add("作者", -2, HorizontalAlignment.Left)
                .Add("注解", -2, HorizontalAlignment.Left)
                .Add("拍照日期", -2, HorizontalAlignment.Left)
                .Add("修改日期", -2, HorizontalAlignment.Left)
            End With
        End If
        ' Any other value, including an unset Lang_code (VB compares Nothing as an empty string),
        ' gets English headers.
        If Lang_code <> "04" And Lang_code <> "04s" Then
            With Columns
                .Add("Name", -2, HorizontalAlignment.Left)
                .Add("Size", -2, HorizontalAlignment.Right)
                .Add("Title", -2, HorizontalAlignment.Left)
                .Add("Author", -2, HorizontalAlignment.Left)
                .Add("Comments", -2, HorizontalAlignment.Left)
                .Add("Date Taken", -2, HorizontalAlignment.Left)
                .Add("Date Modify", -2, HorizontalAlignment.Left)
            End With
        End If
    End Sub

    Protected Overrides Sub OnItemActivate(ByVal ea As EventArgs)
        MyBase.OnItemActivate(ea)

        ' Launch each selected item
        Dim lvi As ListViewItem
        ' Every selected item is launched, so activating with several selected opens several
        ' programs or documents.
        For Each lvi In SelectedItems
            Diagnostics.Process.Start(Path.Combine(strDirectory, lvi.Text))
        Next lvi
    End Sub

    ''' <summary>
    ''' Clears and refills the list for one directory; strDirectory is updated first, so a failed
    ''' listing still changes what OnItemActivate resolves against.
    ''' </summary>
    Public Sub ShowFiles(ByVal strDirectory As String)
        Me.strDirectory = strDirectory
        Items.Clear()

        ' Get directory info
        Dim di As DirectoryInfo = New DirectoryInfo(strDirectory)

        ' Get files in directory
        Dim afi() As FileInfo
        ' Declared As Object, so OpenInfo and the result's indexer are bound at run time.
        Dim oJpeg As Object = New ASPJpeg

        ' If the directory cannot be read, the list stays empty, because Items.Clear has already
        ' run.
        Try
            afi = di.GetFiles()
        Catch
            Exit Sub
        End Try
        ' Enumerate files
        Dim fi As FileInfo
        For Each fi In afi
            ' Both the Hidden and System bits must be clear for a file to be listed.
            If (fi.Attributes And FileAttributes.Hidden) = 0 And (fi.Attributes And FileAttributes.System) = 0 Then

                ' Create the ListViewItem
                Dim lvi As ListViewItem = New ListViewItem(fi.Name)

                ' Set image associated with file extension
                Select Case Path.GetExtension(fi.Name).ToUpper
                    ' The match is on the upper-cased extension only, so "photo.jpg" gets index 5,
                    ' but ".jpeg" or ".html" fall to Case Else and get index 0. ".AVI" and ".MPG"
                    ' share icon 8.
                    Case ".EXE"
                        lvi.ImageIndex = 1
                    Case ".XLS"
                        lvi.ImageIndex = 2
                    Case ".PPT"
                        lvi.ImageIndex = 3
                    Case ".DOC"
                        lvi.ImageIndex = 4
                    Case ".JPG"
                        lvi.ImageIndex = 5
                    Case ".WAV"
                        lvi.ImageIndex = 6
                    Case ".MP3"
                        lvi.ImageIndex = 7
                    Case ".AVI"
                        lvi.ImageIndex = 8
                    Case ".MPG"
                        lvi.ImageIndex = 8
                    Case ".WMV"
                        lvi.ImageIndex = 9
                    Case ".RAR"
                        lvi.ImageIndex = 10
                    Case ".ZIP"
                        lvi.ImageIndex = 11
                    Case ".PDF"
                        lvi.ImageIndex = 12
                    Case ".PSD"
                        lvi.ImageIndex = 13
                    Case ".TXT"
                        lvi.ImageIndex = 14
                    Case ".HTM"
                        lvi.ImageIndex = 15
                    Case ".AB3"
                        lvi.ImageIndex = 16
                    Case ".BMP"
                        lvi.ImageIndex = 17
                    Case ".GIF"
                        lvi.ImageIndex = 18
                    Case Else
                        lvi.ImageIndex = 0
                End Select

                ' Add file size to ListViewItem subitems
                lvi.SubItems.Add(fi.Length.ToString("N0"))

                ' Set image details associated with .jpg extension
                If Path.GetExtension(fi.Name).ToUpper = ".JPG" Then
                    ' These four values must be added in column order: Title, Author, Comments,
                    ' Date Taken. A damaged or non-image file gets four blanks like other files.
                    Try
                        ' Reads the metadata through the component, using the full path.
                        Dim oRes = oJpeg.OpenInfo(fi.FullName)
                        lvi.SubItems.Add(oRes("WinTitle").Value)
                        lvi.SubItems.Add(oRes("WinAuthor").Value)
                        lvi.SubItems.Add(oRes("WinComments").Value)
                        lvi.SubItems.Add(oRes("DateTimeOriginal").Value)
                    Catch
                        lvi.SubItems.AddRange(New String() {"", "", "", ""})
                    End Try
                Else
                    ' Blank Title, Author, Comments and Date Taken cells keep the last-write time
                    ' in the seventh column.
                    lvi.SubItems.Add("")
                    lvi.SubItems.Add("")
                    lvi.SubItems.Add("")
                    lvi.SubItems.Add("")
                End If
                ' Add file LastWrite time to ListViewItem subitems
                lvi.SubItems.Add(fi.LastWriteTime.ToString)

                ' Add ListViewItem to ListView
                Items.Add(lvi)

            End If
        Next fi

        ' Resize columns
        AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
    End Sub

    ''' <summary>
    ''' A fresh sorter is created on every click, so the only state carried between clicks is
    ''' oOrder.
    ''' </summary>
    Private Sub ListView_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles Me.ColumnClick
        ' Create an instance of a ListView column sorter and assign it 
        ' to the ListView control.
        Dim lvwColumnSorter As Object = New ListViewColumnSorter
        Me.ListViewItemSorter = lvwColumnSorter

        ' Set the column number that is to be sorted.
        lvwColumnSorter.SortColumn = e.Column

        ' Because oOrder is shared across columns, a first click on Size sorts descending and a
        ' following click on Name sorts ascending, rather than each column starting fresh.
        If oOrder = SortOrder.Ascending Then
            lvwColumnSorter.Order = SortOrder.Descending
            oOrder = SortOrder.Descending
        Else
            oOrder = SortOrder.Ascending
            lvwColumnSorter.Order = SortOrder.Ascending
        End If
        ' Perform the sort with these new sort options.
        Me.Sort()
    End Sub
End Class
