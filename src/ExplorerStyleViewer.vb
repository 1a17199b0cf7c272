' Hosts a two-pane image file browser: a directory tree on the left and a file list on the right,
' with menus for list views, export dialogs, help links, update checks and interface language. On
' load it picks a language code from the Windows UI language, confirms that a COM component can be
' created, then builds both panes and the View menu. Selecting a tree node pushes that node's path
' into the file list. Export menu items open other forms, and some of them first copy the selected
' node's path into the public dtvwDirectoryPath field.
Imports System.Runtime.InteropServices

Public Class ExplorerStyleViewer

    ''' <summary>
    ''' Directory tree created in the load handler; the export and Properties handlers read its
    ''' SelectedNode, so they need a node to be selected.
    ''' </summary>
    Dim dtvwDirectory As DirectoryTreeView
    Public dtvwDirectoryPath As String ' 目前選擇目錄的路徑
    ''' <summary>
    ''' Declared as Object, so ShowFiles, View and SelectedItems are resolved by late binding at run
    ''' time, not checked at compile time.
    ''' </summary>
    Public flvFiles As Object
    ''' <summary>
    ''' The View menu item that currently carries the check mark; MenuOnViewSelect relies on the
    ''' load handler having set it before any click.
    ''' </summary>
    Dim mivChecked As MenuItemView

    ''' <summary>
    ''' Mirrors the shell's execute-info block field for field and in the same order; the
    ''' structure's default sequential layout is what lets Marshal.SizeOf give the size the shell
    ''' expects in cbSize.
    ''' </summary>
    Private Structure SHELLEXECUTEINFO
        Public cbSize As Integer
        Public fMask As Integer
        Public hwnd As IntPtr
        Public lpVerb As String
        Public lpFile As String
        Public lpParameters As String
        Public lpDirectory As String
        Public nShow As Integer
        Public hInstApp As IntPtr
        Public lpIDList As IntPtr
        Public lpClass As String
        Public hkeyClass As IntPtr
        Public dwHotKey As Integer
        Public hIcon As IntPtr
        Public hProcess As IntPtr
    End Structure

    ''' <summary>
    ''' A Declare with no charset modifier marshals strings as ANSI, so the runtime binds to the
    ''' A-suffixed shell entry point.
    ''' </summary>
    Private Declare Function ShellExecuteEx Lib "shell32.dll" (ByRef s As SHELLEXECUTEINFO) As Integer
    Private Const SW_SHOW As Integer = 5
    Private Const SEE_MASK_INVOKEIDLIST As Integer = 12
    Private Const SEE_MASK_FLAG_NO_UI As Integer = &H400
    Private Const SEE_MASK_NOCLOSEPROCESS As Integer = &H40
    Private Declare Function GetSystemDefaultLangID Lib "kernel32" () As Integer
    Private Declare Function GetUserDefaultUILanguage Lib "KERNEL32" () As Integer

    ''' <summary>
    ''' Wired to AfterSelect in the load handler; FullPath joins the node texts from the root with
    ''' the tree's path separator, and that string is handed straight to the file list.
    ''' </summary>
    Public Sub DirectoryTreeViewOnAfterSelect(ByVal obj As Object, ByVal tvea As TreeViewEventArgs)
        ' 若樹節點被選取，即觸發事件並更新右邊檔案列表
        flvFiles.ShowFiles(tvea.Node.FullPath)
    End Sub

    Private Sub ExplorerStyleViewer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Keeps at most the last four hex digits of the system default language ID; the other code
        ' in this class does not read this value.
        os_Lang_code = Strings.Right(Hex(GetSystemDefaultLangID()), 4)
        ui_Lang_code = Hex(GetUserDefaultUILanguage())
        ' Keeps only the last two hex digits of the UI language, so 0x0404 gives "404" and then
        ' "04", and 0x0409 gives "409" and then "09".
        Lang_code = Strings.Right(Hex(GetUserDefaultUILanguage()), 2)


        ' A UI language of 0x0804 would also shorten to "04", so the full hex string is compared
        ' here to tell Simplified Chinese apart from Traditional.
        If ui_Lang_code = "804" Then
            Lang_code = "04s"
        End If

        ' Any code other than "04" or "04s" falls back to "00". For example, "09" from 0x0409
        ' becomes "00", which selects English below.
        If (Lang_code <> "04") And Not (Lang_code = "04s") Then
            Lang_code = "00"
        End If

        ' Runs before any control is built, so a failure that exits the application happens before
        ' the window is populated.
        AspJpegDllCheck()

        ' Parallel arrays: index i in the label array names the View value at the same index, and
        ' the loop below pairs them by position.
        Dim strsView() As String = {"LargeIcon(&g)", "SmallIcon(&m)", "List(&L)", "Details(&D)"}
        Dim aview() As View = {View.LargeIcon, View.SmallIcon, View.List, View.Details}


        ' 建立ListView
        flvFiles = New FileListView
        SplitContainer1.Panel2.Controls.Add(flvFiles)
        flvFiles.Dock = DockStyle.Fill


        ' 建立TreeView
        dtvwDirectory = New DirectoryTreeView
        SplitContainer1.Panel1.Controls.Add(dtvwDirectory)
        dtvwDirectory.Dock = DockStyle.Fill


        ' 設定目錄多重檢視的事件觸發
        AddHandler dtvwDirectory.AfterSelect, AddressOf _
                                DirectoryTreeViewOnAfterSelect

        ' 建立一個選單項目
        Dim mnv As New ToolStripMenuItem("View(&V)")
        ' 將它加到MenuStrip中
        MenuStrip1.Items.Add(mnv)


        ' All three language items are cleared first so exactly one ends up checked by the three
        ' tests that follow.
        EnglishToolStripMenuItem.Checked = False
        ChineseTraditionalToolStripMenuItem.Checked = False
        ChineseSimplifiedToolStripMenuItem.Checked = False

        If Lang_code = "04" Then
            ChineseTraditionalToolStripMenuItem.Checked = True
        End If

        If Lang_code = "04s" Then
            ChineseSimplifiedToolStripMenuItem.Checked = True
            SimplifiedText()
        End If


        ' The same test as the fallback above, so English is applied whenever the code is neither
        ' Chinese variant.
        If (Lang_code <> "04") And Not (Lang_code = "04s") Then
            EnglishToolStripMenuItem.Checked = True
            EnglishText()
        End If


        Dim miv As MenuItemView
        Dim hdlr As EventHandler

        ' 定義每個選單項目的事件委派物件
        hdlr = AddressOf MenuOnViewSelect
        ' 建立四個MenuItemView選單項目

        Dim iView As Integer
        ' Index 3 is Details, so the list starts in Details view with that item checked and
        ' recorded as mivChecked.
        For iView = 0 To 3
            miv = New MenuItemView
            miv.Text = strsView(iView)
            miv.View = aview(iView)
            miv.Checked = False
            AddHandler miv.Click, hdlr

            If iView = 3 Then
                ' 設定目前的檢視為被勾選的選單項目:
                mivChecked = miv
                mivChecked.Checked = True
                ' 根據選單項目設定列表檢視
                flvFiles.View = mivChecked.View
            End If

            ' 將剛建立的選單項目加入目前的選單
            mnv.DropDownItems.Add(miv)
        Next iView

    End Sub

    ''' <summary>
    ''' Confirms the component can be created by making one instance and discarding it at once. With
    ''' On Error GoTo, any failure jumps to L0. Error 429 (cannot create the object) leads to a
    ''' registration attempt; any other error number ends the application.
    ''' </summary>
    Sub AspJpegDllCheck()
        On Error GoTo L0
        Dim registerTried As Boolean
        Dim aspJpegExist As ASPJPEGLib.ASPJpegClass
        aspJpegExist = New ASPJPEGLib.ASPJpegClass()
        aspJpegExist = Nothing
        Exit Sub
L0:
        ' 429 is the Visual Basic runtime error for a component that cannot be created, which
        ' usually means it is not registered.
        If Err.Number = 429 Then
            MsgBox("The system tries to register the desired element!")
            If registerTried Then
                MsgBox("The system can not create object!")
                Application.Exit()
            Else
                ' After registration the method reports success and returns without creating the
                ' object again.
                Call RegMyServerObject()
                registerTried = True
                MsgBox("Successfully established system objects.")
                Exit Sub
            End If
        Else
            MsgBox("An Error Occurred")
            Application.Exit()
        End If
    End Sub

    ''' <summary>
    ''' Shared Click handler for all four View items: it unchecks the old item, checks the sender,
    ''' and copies the sender's View value to the file list, so exactly one item stays checked.
    ''' </summary>
    Public Sub MenuOnViewSelect(ByVal obj As Object, ByVal ea As System.EventArgs)
        ' 若使用者選另一種檢視，則取消選前一個檢視
        mivChecked.Checked = False
        ' 欄位變數指向被選的選單項目
        mivChecked = CType(obj, MenuItemView)
        ' 將目前被選的選單項目打勾
        mivChecked.Checked = True
        ' 根據選單項目設定列表檢視
        flvFiles.View = mivChecked.View
    End Sub


    Private Sub exitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles exitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub 圖像摘要資訊匯出ExcelToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 圖像摘要資訊匯出ExcelToolStripMenuItem.Click
        ' Tag 1 opens the form without touching dtvwDirectoryPath; the Export handlers further
        ' down set Tag 0 and refresh that path first.
        Form1.Tag = 1
        Form1.ShowDialog()
    End Sub

    Private Sub 圖像摘要資訊匯出PowerpointToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 圖像摘要資訊匯出PowerpointToolStripMenuItem.Click
        Form2.Tag = 1
        Form2.ShowDialog()
    End Sub

    Private Sub 圖像摘要資訊匯出WordToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 圖像摘要資訊匯出WordToolStripMenuItem.Click
        Form3.Tag = 1
        Form3.ShowDialog()
    End Sub
    Private Sub 圖像摘要資訊匯出WordToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 圖像摘要資訊匯出WordToolStripMenuItem1.Click
        Form7.Tag = 1
        Form7.ShowDialog()
    End Sub

    Private Sub 圖像摘要資訊匯出文字檔ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 圖像摘要資訊匯出文字檔ToolStripMenuItem.Click
        Form5.Tag = 1
        Form5.ShowDialog()
    End Sub

    Private Sub 圖像摘要資訊匯出至網頁ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 圖像摘要資訊匯出至網頁ToolStripMenuItem.Click
        Form6.Tag = 1
        Form6.ShowDialog()
    End Sub

    Private Sub 人文真善美E平台ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 人文真善美E平台ToolStripMenuItem.Click
        ' Process.Start with an address opens it in the system's default handler for that scheme.
        Process.Start("http://photo-portal.example")
    End Sub

    Private Sub ExportToExcelToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportToExcelToolStripMenuItem.Click
        Form1.Tag = 0
        ' The path is copied from the tree before the modal form opens, so the public field is
        ' current while the dialog runs.
        dtvwDirectoryPath = dtvwDirectory.SelectedNode.FullPath
        Form1.ShowDialog()
    End Sub

    Private Sub ExportToPowerpointToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportToPowerpointToolStripMenuItem1.Click
        Form2.Tag = 0
        dtvwDirectoryPath = dtvwDirectory.SelectedNode.FullPath
        Form2.ShowDialog()
    End Sub

    Private Sub ExportToWordToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportToWordToolStripMenuItem1.Click
        Form3.Tag = 0
        dtvwDirectoryPath = dtvwDirectory.SelectedNode.FullPath
        Form3.ShowDialog()
    End Sub

    Private Sub ExportToNotePadToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportToNotePadToolStripMenuItem1.Click
        Form5.Tag = 0
        dtvwDirectoryPath = dtvwDirectory.SelectedNode.FullPath
        Form5.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens the shell Properties sheet for a selected file by asking ShellExecuteEx to run the
    ''' "properties" verb.
    ''' </summary>
    Private Sub PropertiesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PropertiesToolStripMenuItem.Click
        Dim FileNames(0) As String
        Dim li As ListViewItem
        Dim i As Integer

        dtvwDirectoryPath = dtvwDirectory.SelectedNode.FullPath
        i = 0
        ' Builds one full path per selected item by joining the selected directory path and the
        ' item text, growing the array by one each pass.
        For Each li In flvFiles.SelectedItems
            ReDim Preserve FileNames(i)
            FileNames(i) = dtvwDirectoryPath & IO.Path.DirectorySeparatorChar & li.Text
            i = i + 1
        Next

        Dim info As New SHELLEXECUTEINFO()
        info.cbSize = Marshal.SizeOf(info)
        ' Only the first path is used. With no selection the array keeps its single element, which
        ' is Nothing, and that is what lpFile receives.
        info.lpFile = FileNames(0)
        info.nShow = SW_SHOW
        ' The verb "properties" is served by the item's context-menu handler, and this mask lets
        ' ShellExecuteEx invoke it.
        info.fMask = SEE_MASK_INVOKEIDLIST
        info.lpVerb = "properties"
        ShellExecuteEx(info)
    End Sub

    Private Sub 如何製作1024x768縮圖ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Process.Start("http://photo-portal.example/webdata/flash/如何製作1024x768縮圖.htm")

    End Sub

    Private Sub 攝影志工手冊ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 攝影志工手冊ToolStripMenuItem.Click
        Process.Start("http://photo-portal.example/webdata/manual/Photobypicture.html")
    End Sub

    Private Sub 關於3in1圖像管理系統ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 關於3in1圖像管理系統ToolStripMenuItem.Click

        Form4.ShowDialog()
    End Sub

    Private Sub 檢查更新ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 檢查更新ToolStripMenuItem1.Click

        InstallUpdateSyncWithInfo()
    End Sub

    ''' <summary>
    ''' Runs a synchronous ClickOnce update check and install, reporting each outcome in a message
    ''' box.
    ''' </summary>
    Private Sub InstallUpdateSyncWithInfo()

        ' 如果這不是一個 ClickOnce 部署, 跳出

        If Not System.Deployment.Application.ApplicationDeployment.IsNetworkDeployed Then
            ' Outside a ClickOnce deployment there is no deployment to query, so the method
            ' returns with no message.
            Return
        End If

        Dim ad As System.Deployment.Application.ApplicationDeployment = _
            System.Deployment.Application.ApplicationDeployment.CurrentDeployment

        Dim info As System.Deployment.Application.UpdateCheckInfo = Nothing

        ' 檢查是否有可用的更新. 因為這項檢查需要從網路連結，
        ' 可能會失敗，因為網路不可用, 客戶機未連接到網絡, 又或者沒有到更新伺服器的連結。

        Try
            ' Contacts the update location, so it can fail. The two catch blocks show a message
            ' and return, and info is only read once this call has succeeded.
            info = ad.CheckForDetailedUpdate()

        Catch dde As System.Deployment.Application.DeploymentDownloadException
            MessageBox.Show("新版本的應用程序不能在這個時候下載。 " & vbLf & vbLf & _
                "請檢查您的網絡連接，或稍後重試。" & vbLf & "錯誤：" & dde.Message)
            Return

        Catch ioe As InvalidOperationException
            MessageBox.Show("此應用程序無法進行更新，很可能不是一個ClickOnce應用程序錯誤： " & _
                ioe.Message)
            Return

        End Try
        ' 客戶需要下載新的更新
        If info.UpdateAvailable Then

            ' Starts as true, so a required update always installs and only the optional prompt
            ' can cancel it.
            Dim doUpdate As Boolean = True

            ' An optional update asks for confirmation, and any answer other than OK skips it. A
            ' required update only shows a notice and then proceeds.
            If Not info.IsUpdateRequired Then

                Dim dr As DialogResult = MessageBox.Show("檢測到新的版本: " & info.AvailableVersion.ToString & "，現在需要更新嗎？您也可以稍後手動更新到最新版本！", _
                    "Update Available", MessageBoxButtons.OKCancel)

                If Not (System.Windows.Forms.DialogResult.OK = dr) Then
                    doUpdate = False
                End If

            Else
                ' 顯示給使用者因為強制更新的 版本比目前安裝的另一個更新版本更高， 
                MessageBox.Show("該應用程序已檢測到從您目前的強制更新 " & _
                    "版本到另一個版本" & info.MinimumRequiredVersion.ToString & ". " & _
                    "該應用程序將現在安裝的更新和重新啟動。", _
                        "更新可用", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            If doUpdate Then
                Try
                    ' Application.Restart is reached only when Update does not throw, so the new
                    ' version starts only after a completed install.
                    ad.Update()
                    MessageBox.Show("更新完畢，將要重新啟動本程式！")
                    Application.Restart()

                Catch dde As System.Deployment.Application.DeploymentDownloadException
                    ' Shows the error to the user 
                    MessageBox.Show("無法安裝最新版本的應用程序。 " & vbLf & vbLf & _
                        "請檢查您的網絡連接，或稍後重試。")
                    Return
                End Try

            End If

        Else
            ' Shown when no update is available. It reports the version of the running assembly,
            ' not the deployment's version.
            MessageBox.Show("您目前已經使用最新的發行版本: " & _
                    System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString)
        End If


    End Sub

    ''' <summary>
    ''' Each language handler sets Lang_code, leaves only its own item checked, then rewrites the
    ''' menu and title texts.
    ''' </summary>
    Private Sub EnglishToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnglishToolStripMenuItem.Click
        Lang_code = "00"
        EnglishToolStripMenuItem.Checked = True
        ChineseTraditionalToolStripMenuItem.Checked = False
        ChineseSimplifiedToolStripMenuItem.Checked = False
        EnglishText()
    End Sub

    Private Sub ChineseTraditionalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChineseTraditionalToolStripMenuItem.Click
        Lang_code = "04"
        EnglishToolStripMenuItem.Checked = False
        ChineseTraditionalToolStripMenuItem.Checked = True
        ChineseSimplifiedToolStripMenuItem.Checked = False
        ChineseText()

    End Sub

    Private Sub ChineseSimplifiedToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChineseSimplifiedToolStripMenuItem.Click
        Lang_code = "04s"
        EnglishToolStripMenuItem.Checked = False
        ChineseTraditionalToolStripMenuItem.Checked = False
        ChineseSimplifiedToolStripMenuItem.Checked = True
        SimplifiedText()

    End Sub


    ''' <summary>
    ''' Sets Traditional Chinese texts. The three text methods assign the same set of captions, so a
    ''' caption added to one must be added to all three, or it keeps the last language's text after
    ''' a switch.
    ''' </summary>
    Private Sub ChineseText()
        fileToolStripMenuItem.Text = "工具(&F)"
        HelpToolStripMenuItem.Text = "說明(&H)"
        圖像摘要資訊匯出ExcelToolStripMenuItem.Text = "圖像摘要資訊匯出Excel"
        圖像摘要資訊匯出PowerpointToolStripMenuItem.Text = "圖像摘要資訊匯出Powerpoint"
        圖像摘要資訊匯出WordToolStripMenuItem.Text = "圖像摘要資訊匯出Word"
        圖像摘要資訊匯出WordToolStripMenuItem1.Text = "圖像摘要資訊匯出相片紙本檔"
        圖像摘要資訊匯出文字檔ToolStripMenuItem.Text = "圖像摘要資訊匯出文字檔"
        圖像摘要資訊匯出至網頁ToolStripMenuItem.Text = "圖像摘要資訊匯出至網頁"

        exitToolStripMenuItem.Text = "結束(&X)"
        檢查更新ToolStripMenuItem1.Text = "檢查更新"
        人文真善美E平台ToolStripMenuItem.Text = "人文真善美園地"
        攝影志工手冊ToolStripMenuItem.Text = "人文真善美志工攝影者手冊"
        關於3in1圖像管理系統ToolStripMenuItem.Text = "關於3in1圖像管理系統"

        Me.Text = "3in1圖像管理系統"
        LanguageToolStripMenuItem.Text = "語言(&L)"
    End Sub

    Private Sub SimplifiedText()
        fileToolStripMenuItem.Text = "工具(&F)"
        HelpToolStripMenuItem.Text = "帮助(&H)"
        圖像摘要資訊匯出ExcelToolStripMenuItem.Text = "图像摘要资讯汇出Excel"
        圖像摘要資訊匯出PowerpointToolStripMenuItem.Text = "图像摘要资讯汇出Powerpoint"
        圖像摘要資訊匯出WordToolStripMenuItem.Text = "图像摘要资讯汇出Word"
        圖像摘要資訊匯出WordToolStripMenuItem1.Text = "图像摘要资讯汇出相片纸本档"
        圖像摘要資訊匯出文字檔ToolStripMenuItem.Text = "图像摘要资讯汇出文字档"
        圖像摘要資訊匯出至網頁ToolStripMenuItem.Text = "图像摘要资讯汇出至网页"
        exitToolStripMenuItem.Text = "退出(&X)"
        檢查更新ToolStripMenuItem1.Text = "检查更新"
        人文真善美E平台ToolStripMenuItem.Text = "人文真善美园地"
        攝影志工手冊ToolStripMenuItem.Text = "人文真善美志工摄影者手册"
        關於3in1圖像管理系統ToolStripMenuItem.Text = "关于3in1图像管理系统"
        Me.Text = "3in1图像管理系统"
        LanguageToolStripMenuItem.Text = "语言(&L)"
    End Sub

    ''' <summary>
    ''' English captions. The "&amp;" before a letter marks the Alt-key shortcut, and each language
    ''' keeps the same shortcut letters.
    ''' </summary>
    Private Sub EnglishText()
        fileToolStripMenuItem.Text = "Tools(&F)"
        HelpToolStripMenuItem.Text = "Help(&H)"
        圖像摘要資訊匯出ExcelToolStripMenuItem.Text = "Image Properties Export to Excel"
        圖像摘要資訊匯出PowerpointToolStripMenuItem.Text = "Image Properties Export to Powerpoint"
        圖像摘要資訊匯出WordToolStripMenuItem.Text = "Image Properties Export to Word"
        圖像摘要資訊匯出WordToolStripMenuItem1.Text = "Image Properties Export to Album"
        圖像摘要資訊匯出文字檔ToolStripMenuItem.Text = "Image Properties Export to Text"
        圖像摘要資訊匯出至網頁ToolStripMenuItem.Text = "Image Properties Export to Htm"
        exitToolStripMenuItem.Text = "Exit(&X)"
        檢查更新ToolStripMenuItem1.Text = "Version Update"
        人文真善美E平台ToolStripMenuItem.Text = "photo-portal.example"
        攝影志工手冊ToolStripMenuItem.Text = "Photographer Manual"
        關於3in1圖像管理系統ToolStripMenuItem.Text = "About"
        Me.Text = "telmevia Image Tools"
        LanguageToolStripMenuItem.Text = "Language(&L)"
    End Sub
End Class
