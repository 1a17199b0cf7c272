<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ExplorerStyleViewer
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ExplorerStyleViewer))
        Me.exitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ExportToExcelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExportToPowerpointToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ExportToWordToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ExportToNotePadToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.PropertiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.fileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.圖像摘要資訊匯出ExcelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.圖像摘要資訊匯出PowerpointToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.圖像摘要資訊匯出WordToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.圖像摘要資訊匯出WordToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.圖像摘要資訊匯出文字檔ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.圖像摘要資訊匯出至網頁ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.檢查更新ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.人文真善美E平台ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.攝影志工手冊ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.關於3in1圖像管理系統ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LanguageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EnglishToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ChineseTraditionalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ChineseSimplifiedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SplitContainer1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'exitToolStripMenuItem
        '
        Me.exitToolStripMenuItem.Name = "exitToolStripMenuItem"
        Me.exitToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
        Me.exitToolStripMenuItem.Text = "結束(X)"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Font = New System.Drawing.Font("新細明體", 12.0!)
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 24)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.SystemColors.Control
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.ContextMenuStrip = Me.ContextMenuStrip1
        Me.SplitContainer1.Panel2.Font = New System.Drawing.Font("新細明體", 12.0!)
        Me.SplitContainer1.Size = New System.Drawing.Size(688, 442)
        Me.SplitContainer1.SplitterDistance = 250
        Me.SplitContainer1.TabIndex = 10
        Me.SplitContainer1.TabStop = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExportToExcelToolStripMenuItem, Me.ExportToPowerpointToolStripMenuItem1, Me.ExportToWordToolStripMenuItem1, Me.ExportToNotePadToolStripMenuItem1, Me.PropertiesToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(253, 114)
        '
        'ExportToExcelToolStripMenuItem
        '
        Me.ExportToExcelToolStripMenuItem.Image = CType(resources.GetObject("ExportToExcelToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ExportToExcelToolStripMenuItem.Name = "ExportToExcelToolStripMenuItem"
        Me.ExportToExcelToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
        Me.ExportToExcelToolStripMenuItem.Text = "圖像摘要資訊匯出Excel(&E)"
        '
        'ExportToPowerpointToolStripMenuItem1
        '
        Me.ExportToPowerpointToolStripMenuItem1.Image = CType(resources.GetObject("ExportToPowerpointToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.ExportToPowerpointToolStripMenuItem1.Name = "ExportToPowerpointToolStripMenuItem1"
        Me.ExportToPowerpointToolStripMenuItem1.Size = New System.Drawing.Size(252, 22)
        Me.ExportToPowerpointToolStripMenuItem1.Text = "圖像摘要資訊匯出Powerpoint(&P)"
        '
        'ExportToWordToolStripMenuItem1
        '
        Me.ExportToWordToolStripMenuItem1.Image = CType(resources.GetObject("ExportToWordToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.ExportToWordToolStripMenuItem1.Name = "ExportToWordToolStripMenuItem1"
        Me.ExportToWordToolStripMenuItem1.Size = New System.Drawing.Size(252, 22)
        Me.ExportToWordToolStripMenuItem1.Text = "圖像摘要資訊匯出Word(&W)"
        '
        'ExportToNotePadToolStripMenuItem1
        '
        Me.ExportToNotePadToolStripMenuItem1.Image = My.Resources.Resources.text
        Me.ExportToNotePadToolStripMenuItem1.Name = "ExportToNotePadToolStripMenuItem1"
        Me.ExportToNotePadToolStripMenuItem1.Size = New System.Drawing.Size(252, 22)
        Me.ExportToNotePadToolStripMenuItem1.Text = "圖像摘要資訊匯出文字檔"
        '
        'PropertiesToolStripMenuItem
        '
        Me.PropertiesToolStripMenuItem.Name = "PropertiesToolStripMenuItem"
        Me.PropertiesToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
        Me.PropertiesToolStripMenuItem.Text = "單一內容(&R)"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.fileToolStripMenuItem, Me.HelpToolStripMenuItem, Me.LanguageToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(688, 24)
        Me.MenuStrip1.TabIndex = 9
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'fileToolStripMenuItem
        '
        Me.fileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.圖像摘要資訊匯出ExcelToolStripMenuItem, Me.圖像摘要資訊匯出PowerpointToolStripMenuItem, Me.圖像摘要資訊匯出WordToolStripMenuItem, Me.圖像摘要資訊匯出WordToolStripMenuItem1, Me.圖像摘要資訊匯出文字檔ToolStripMenuItem, Me.圖像摘要資訊匯出至網頁ToolStripMenuItem, Me.exitToolStripMenuItem})
        Me.fileToolStripMenuItem.Name = "fileToolStripMenuItem"
        Me.fileToolStripMenuItem.Size = New System.Drawing.Size(58, 20)
        Me.fileToolStripMenuItem.Text = "工具(&F)"
        '
        '圖像摘要資訊匯出ExcelToolStripMenuItem
        '
        Me.圖像摘要資訊匯出ExcelToolStripMenuItem.Image = My.Resources.Resources.xls
        Me.圖像摘要資訊匯出ExcelToolStripMenuItem.Name = "圖像摘要資訊匯出ExcelToolStripMenuItem"
        Me.圖像摘要資訊匯出ExcelToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
        Me.圖像摘要資訊匯出ExcelToolStripMenuItem.Text = "圖像摘要資訊匯出Excel"
        '
        '圖像摘要資訊匯出PowerpointToolStripMenuItem
        '
        Me.圖像摘要資訊匯出PowerpointToolStripMenuItem.Image = My.Resources.Resources.ppt
        Me.圖像摘要資訊匯出PowerpointToolStripMenuItem.Name = "圖像摘要資訊匯出PowerpointToolStripMenuItem"
        Me.圖像摘要資訊匯出PowerpointToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
        Me.圖像摘要資訊匯出PowerpointToolStripMenuItem.Text = "圖像摘要資訊匯出Powerpoint"
        '
        '圖像摘要資訊匯出WordToolStripMenuItem
        '
        Me.圖像摘要資訊匯出WordToolStripMenuItem.Image = My.Resources.Resources.doc
        Me.圖像摘要資訊匯出WordToolStripMenuItem.Name = "圖像摘要資訊匯出WordToolStripMenuItem"
        Me.圖像摘要資訊匯出WordToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
        Me.圖像摘要資訊匯出WordToolStripMenuItem.Text = "圖像摘要資訊匯出Word"
        '
        '圖像摘要資訊匯出WordToolStripMenuItem1
        '
        Me.圖像摘要資訊匯出WordToolStripMenuItem1.Image = My.Resources.Resources.doc
        Me.圖像摘要資訊匯出WordToolStripMenuItem1.Name = "圖像摘要資訊匯出WordToolStripMenuItem1"
        Me.圖像摘要資訊匯出WordToolStripMenuItem1.Size = New System.Drawing.Size(237, 22)
        Me.圖像摘要資訊匯出WordToolStripMenuItem1.Text = "圖像摘要資訊匯出相片紙本檔"
        '
        '圖像摘要資訊匯出文字檔ToolStripMenuItem
        '
        Me.圖像摘要資訊匯出文字檔ToolStripMenuItem.Image = My.Resources.Resources.text
        Me.圖像摘要資訊匯出文字檔ToolStripMenuItem.Name = "圖像摘要資訊匯出文字檔ToolStripMenuItem"
        Me.圖像摘要資訊匯出文字檔ToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
        Me.圖像摘要資訊匯出文字檔ToolStripMenuItem.Text = "圖像摘要資訊匯出文字檔"
        '
        '圖像摘要資訊匯出至網頁ToolStripMenuItem
        '
        Me.圖像摘要資訊匯出至網頁ToolStripMenuItem.Image = My.Resources.Resources.ie
        Me.圖像摘要資訊匯出至網頁ToolStripMenuItem.Name = "圖像摘要資訊匯出至網頁ToolStripMenuItem"
        Me.圖像摘要資訊匯出至網頁ToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
        Me.圖像摘要資訊匯出至網頁ToolStripMenuItem.Text = "圖像摘要資訊匯出至網頁"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.檢查更新ToolStripMenuItem1, Me.人文真善美E平台ToolStripMenuItem, Me.攝影志工手冊ToolStripMenuItem, Me.關於3in1圖像管理系統ToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
        Me.HelpToolStripMenuItem.Text = "說明(&H)"
        '
        '檢查更新ToolStripMenuItem1
        '
        Me.檢查更新ToolStripMenuItem1.Image = My.Resources.Resources.update_drivers_32
        Me.檢查更新ToolStripMenuItem1.Name = "檢查更新ToolStripMenuItem1"
        Me.檢查更新ToolStripMenuItem1.Size = New System.Drawing.Size(220, 22)
        Me.檢查更新ToolStripMenuItem1.Text = "檢查更新"
        '
        '人文真善美E平台ToolStripMenuItem
        '
        Me.人文真善美E平台ToolStripMenuItem.Image = My.Resources.Resources.ie
        Me.人文真善美E平台ToolStripMenuItem.Name = "人文真善美E平台ToolStripMenuItem"
        Me.人文真善美E平台ToolStripMenuItem.Size = New System.Drawing.Size(220, 22)
        Me.人文真善美E平台ToolStripMenuItem.Text = "人文真善美園地"
        '
        '攝影志工手冊ToolStripMenuItem
        '
        Me.攝影志工手冊ToolStripMenuItem.Image = My.Resources.Resources.pdf
        Me.攝影志工手冊ToolStripMenuItem.Name = "攝影志工手冊ToolStripMenuItem"
        Me.攝影志工手冊ToolStripMenuItem.Size = New System.Drawing.Size(220, 22)
        Me.攝影志工手冊ToolStripMenuItem.Text = "人文真善美志工攝影者手冊"
        '
        '關於3in1圖像管理系統ToolStripMenuItem
        '
        Me.關於3in1圖像管理系統ToolStripMenuItem.Image = My.Resources.Resources.edit_group
        Me.關於3in1圖像管理系統ToolStripMenuItem.Name = "關於3in1圖像管理系統ToolStripMenuItem"
        Me.關於3in1圖像管理系統ToolStripMenuItem.Size = New System.Drawing.Size(220, 22)
        Me.關於3in1圖像管理系統ToolStripMenuItem.Text = "關於3in1圖像管理系統"
        '
        'LanguageToolStripMenuItem
        '
        Me.LanguageToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EnglishToolStripMenuItem, Me.ChineseTraditionalToolStripMenuItem, Me.ChineseSimplifiedToolStripMenuItem})
        Me.LanguageToolStripMenuItem.Name = "LanguageToolStripMenuItem"
        Me.LanguageToolStripMenuItem.Size = New System.Drawing.Size(58, 20)
        Me.LanguageToolStripMenuItem.Text = "語言(&L)"
        '
        'EnglishToolStripMenuItem
        '
        Me.EnglishToolStripMenuItem.MergeAction = System.Windows.Forms.MergeAction.Replace
        Me.EnglishToolStripMenuItem.Name = "EnglishToolStripMenuItem"
        Me.EnglishToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.EnglishToolStripMenuItem.Text = "English"
        '
        'ChineseTraditionalToolStripMenuItem
        '
        Me.ChineseTraditionalToolStripMenuItem.Name = "ChineseTraditionalToolStripMenuItem"
        Me.ChineseTraditionalToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.ChineseTraditionalToolStripMenuItem.Text = "Chinese(Traditional)"
        '
        'ChineseSimplifiedToolStripMenuItem
        '
        Me.ChineseSimplifiedToolStripMenuItem.Name = "ChineseSimplifiedToolStripMenuItem"
        Me.ChineseSimplifiedToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.ChineseSimplifiedToolStripMenuItem.Text = "Chinese(Simplified)"
        '
        'ExplorerStyleViewer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(688, 466)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "ExplorerStyleViewer"
        Me.Text = "3in1圖像管理系統"
        Me.SplitContainer1.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents exitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents fileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 圖像摘要資訊匯出PowerpointToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 圖像摘要資訊匯出WordToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 人文真善美E平台ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ExportToExcelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportToPowerpointToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportToWordToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PropertiesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 關於3in1圖像管理系統ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 攝影志工手冊ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 圖像摘要資訊匯出文字檔ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportToNotePadToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 檢查更新ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 圖像摘要資訊匯出ExcelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 圖像摘要資訊匯出至網頁ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LanguageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnglishToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChineseTraditionalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 圖像摘要資訊匯出WordToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChineseSimplifiedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
