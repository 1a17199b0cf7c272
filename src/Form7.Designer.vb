<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form7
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
        Me.Button1 = New System.Windows.Forms.Button
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.RadioButton3 = New System.Windows.Forms.RadioButton
        Me.CheckedListBox1 = New System.Windows.Forms.CheckedListBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.CheckedListBox2 = New System.Windows.Forms.CheckedListBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.ComboBox6 = New System.Windows.Forms.ComboBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.ComboBox7 = New System.Windows.Forms.ComboBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.ComboBox3 = New System.Windows.Forms.ComboBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.ComboBox5 = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.ComboBox4 = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.TextBox5 = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.TextBox16 = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.TextBox17 = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.TextBox10 = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.TextBox13 = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.TextBox11 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.TextBox12 = New System.Windows.Forms.TextBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.TextBox6 = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.TextBox7 = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.TextBox8 = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.TextBox9 = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.TextBox14 = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.TextBox15 = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.TextBox19 = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.TextBox20 = New System.Windows.Forms.TextBox
        Me.TextBox18 = New System.Windows.Forms.TextBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.CheckBox3 = New System.Windows.Forms.CheckBox
        Me.CheckBox4 = New System.Windows.Forms.CheckBox
        Me.CheckBox5 = New System.Windows.Forms.CheckBox
        Me.ComboBox2 = New System.Windows.Forms.ComboBox
        Me.CheckBox6 = New System.Windows.Forms.CheckBox
        Me.CheckBox7 = New System.Windows.Forms.CheckBox
        Me.CheckBox8 = New System.Windows.Forms.CheckBox
        Me.FontDialog1 = New System.Windows.Forms.FontDialog
        Me.FontDialog2 = New System.Windows.Forms.FontDialog
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.OpenFileDialog2 = New System.Windows.Forms.OpenFileDialog
        Me.OpenFileDialog3 = New System.Windows.Forms.OpenFileDialog
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(12, 12)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(320, 40)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "圖像摘要資訊匯出相片紙本檔"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(12, 60)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.TabIndex = 1
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Default"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(100, 60)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.TabIndex = 2
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "Select All"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(200, 60)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.TabIndex = 3
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Text = "UnSelect All"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'CheckedListBox1
        '
        Me.CheckedListBox1.CheckOnClick = True
        Me.CheckedListBox1.FormattingEnabled = True
        Me.CheckedListBox1.Items.AddRange(New Object() {"WinComments(註解)", "WinTitle(標題)", "WinSubject(主旨)", "WinAuthor(作者)", "WinKeywords(關鍵字/標記)", "DateTimeOriginal(拍照日)"})
        Me.CheckedListBox1.Location = New System.Drawing.Point(12, 86)
        Me.CheckedListBox1.Name = "CheckedListBox1"
        Me.CheckedListBox1.Size = New System.Drawing.Size(320, 112)
        Me.CheckedListBox1.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 206)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "圖文編輯資料"
        '
        'CheckedListBox2
        '
        Me.CheckedListBox2.CheckOnClick = True
        Me.CheckedListBox2.FormattingEnabled = True
        Me.CheckedListBox2.Items.AddRange(New Object() {"event(事件)", "description(描述)", "people(人物)", "start_date(事件日期_起)", "end_date(事件日期_訖)", "location_solvolia(發生地點_志業體)", "location(發生地點)", "location_other(發生地點_其他)", "keyword(關鍵字)", "image_subject(影像分類)", "photographer(攝影者)", "provider(提供者)", "remark(備註)"})
        Me.CheckedListBox2.Location = New System.Drawing.Point(12, 226)
        Me.CheckedListBox2.Size = New System.Drawing.Size(320, 244)
        Me.CheckedListBox2.Name = "CheckedListBox2"
        Me.CheckedListBox2.TabIndex = 6
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(350, 15)
        Me.Label23.Name = "Label23"
        Me.Label23.TabIndex = 7
        Me.Label23.Text = "紙本檔案格式"
        '
        'ComboBox6
        '
        Me.ComboBox6.FormattingEnabled = True
        Me.ComboBox6.Items.AddRange(New Object() {"慈發處", "北區", "訪視1", "訪視2"})
        Me.ComboBox6.Location = New System.Drawing.Point(520, 12)
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox6.Size = New System.Drawing.Size(110, 22)
        Me.ComboBox6.TabIndex = 8
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(350, 45)
        Me.Label24.Name = "Label24"
        Me.Label24.TabIndex = 9
        Me.Label24.Text = "表格框線色彩"
        '
        'ComboBox7
        '
        Me.ComboBox7.FormattingEnabled = True
        Me.ComboBox7.Items.AddRange(New Object() {"黑色", "灰色"})
        Me.ComboBox7.Location = New System.Drawing.Point(520, 42)
        Me.ComboBox7.Name = "ComboBox7"
        Me.ComboBox7.Size = New System.Drawing.Size(110, 22)
        Me.ComboBox7.TabIndex = 10
        Me.ComboBox7.Text = "黑色"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(350, 75)
        Me.Label21.Name = "Label21"
        Me.Label21.TabIndex = 11
        Me.Label21.Text = "調整圖片大小後匯入"
        '
        'ComboBox3
        '
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Items.AddRange(New Object() {"3840x2400", "1920x1200", "1680x1050", "1280x1024", "1400x900", "1280x800", "1024x768", "800x600", "640x480", "480x320", "300x200", "135x90"})
        Me.ComboBox3.Location = New System.Drawing.Point(520, 72)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(110, 22)
        Me.ComboBox3.TabIndex = 12
        Me.ComboBox3.Text = "1024x768"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(350, 105)
        Me.Label20.Name = "Label20"
        Me.Label20.TabIndex = 13
        Me.Label20.Text = "JPEG品質:*"
        '
        'ComboBox5
        '
        Me.ComboBox5.FormattingEnabled = True
        Me.ComboBox5.Items.AddRange(New Object() {"90", "80", "70", "60", "50", "40", "30", "20", "10"})
        Me.ComboBox5.Location = New System.Drawing.Point(520, 102)
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.Size = New System.Drawing.Size(110, 22)
        Me.ComboBox5.TabIndex = 14
        Me.ComboBox5.Text = "70"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(350, 135)
        Me.Label6.Name = "Label6"
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "相片跳頁張數"
        '
        'ComboBox4
        '
        Me.ComboBox4.FormattingEnabled = True
        Me.ComboBox4.Items.AddRange(New Object() {"1", "2"})
        Me.ComboBox4.Location = New System.Drawing.Point(520, 132)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(110, 22)
        Me.ComboBox4.TabIndex = 16
        Me.ComboBox4.Text = "2"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(350, 165)
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "相片表格寬度(cm)"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(520, 162)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(110, 22)
        Me.TextBox2.TabIndex = 18
        Me.TextBox2.Text = "15"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(350, 195)
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "相片表格高度(cm)"
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(520, 192)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(110, 22)
        Me.TextBox3.TabIndex = 20
        Me.TextBox3.Text = "10"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(350, 225)
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 21
        Me.Label5.Text = "相片表格間距(行)"
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(520, 222)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(110, 22)
        Me.TextBox5.TabIndex = 22
        Me.TextBox5.Text = "5"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(350, 255)
        Me.Label7.Name = "Label7"
        Me.Label7.TabIndex = 23
        Me.Label7.Text = "圖說方塊高度(px)"
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(520, 252)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(110, 22)
        Me.TextBox4.TabIndex = 24
        Me.TextBox4.Text = "72"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(350, 285)
        Me.Label18.Name = "Label18"
        Me.Label18.TabIndex = 25
        Me.Label18.Text = "相片與圖說間距(px)"
        '
        'TextBox16
        '
        Me.TextBox16.Location = New System.Drawing.Point(520, 282)
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.Size = New System.Drawing.Size(110, 22)
        Me.TextBox16.TabIndex = 26
        Me.TextBox16.Text = "4"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(350, 315)
        Me.Label19.Name = "Label19"
        Me.Label19.TabIndex = 27
        Me.Label19.Text = "圖說方塊增減寬度(px)"
        '
        'TextBox17
        '
        Me.TextBox17.Location = New System.Drawing.Point(520, 312)
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.Size = New System.Drawing.Size(110, 22)
        Me.TextBox17.TabIndex = 28
        Me.TextBox17.Text = "14"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(350, 345)
        Me.Label13.Name = "Label13"
        Me.Label13.TabIndex = 29
        Me.Label13.Text = "圖說固定行高(pt)"
        '
        'TextBox10
        '
        Me.TextBox10.Location = New System.Drawing.Point(520, 342)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(110, 22)
        Me.TextBox10.TabIndex = 30
        Me.TextBox10.Text = "20"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(350, 375)
        Me.Label15.Name = "Label15"
        Me.Label15.TabIndex = 31
        Me.Label15.Text = "固定文字大小"
        '
        'TextBox13
        '
        Me.TextBox13.Location = New System.Drawing.Point(520, 372)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Size = New System.Drawing.Size(110, 22)
        Me.TextBox13.TabIndex = 32
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(350, 405)
        Me.Label14.Name = "Label14"
        Me.Label14.TabIndex = 33
        Me.Label14.Text = "自訂圖說地點："
        '
        'TextBox11
        '
        Me.TextBox11.Location = New System.Drawing.Point(520, 402)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(110, 22)
        Me.TextBox11.TabIndex = 34
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(660, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 35
        Me.Label2.Text = "新檔案"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(780, 12)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(170, 22)
        Me.TextBox1.TabIndex = 36
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(780, 40)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(170, 26)
        Me.Button5.TabIndex = 37
        Me.Button5.Text = "開啟舊檔"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(660, 70)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(110, 26)
        Me.Button3.TabIndex = 38
        Me.Button3.Text = "首頁標題相片"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'TextBox12
        '
        Me.TextBox12.Location = New System.Drawing.Point(780, 72)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(170, 22)
        Me.TextBox12.TabIndex = 39
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(660, 100)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(140, 26)
        Me.Button2.TabIndex = 40
        Me.Button2.Text = "日期編號字型"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(810, 100)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(140, 26)
        Me.Button4.TabIndex = 41
        Me.Button4.Text = "圖說文字字型"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(660, 135)
        Me.Label8.Name = "Label8"
        Me.Label8.TabIndex = 42
        Me.Label8.Text = "開新檔案版面設定自訂邊界"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(660, 165)
        Me.Label9.Name = "Label9"
        Me.Label9.TabIndex = 43
        Me.Label9.Text = "上(cm)"
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(720, 162)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(60, 22)
        Me.TextBox6.TabIndex = 44
        Me.TextBox6.Text = "2.54"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(800, 165)
        Me.Label10.Name = "Label10"
        Me.Label10.TabIndex = 45
        Me.Label10.Text = "下(cm)"
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(880, 162)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(60, 22)
        Me.TextBox7.TabIndex = 46
        Me.TextBox7.Text = "2"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(660, 195)
        Me.Label11.Name = "Label11"
        Me.Label11.TabIndex = 47
        Me.Label11.Text = "左(cm)"
        '
        'TextBox8
        '
        Me.TextBox8.Location = New System.Drawing.Point(720, 192)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(60, 22)
        Me.TextBox8.TabIndex = 48
        Me.TextBox8.Text = "3.18"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(800, 195)
        Me.Label12.Name = "Label12"
        Me.Label12.TabIndex = 49
        Me.Label12.Text = "右(cm)"
        '
        'TextBox9
        '
        Me.TextBox9.Location = New System.Drawing.Point(880, 192)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(60, 22)
        Me.TextBox9.TabIndex = 50
        Me.TextBox9.Text = "3.18"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(660, 225)
        Me.Label16.Name = "Label16"
        Me.Label16.TabIndex = 51
        Me.Label16.Text = "頁首"
        '
        'TextBox14
        '
        Me.TextBox14.Location = New System.Drawing.Point(720, 222)
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Size = New System.Drawing.Size(60, 22)
        Me.TextBox14.TabIndex = 52
        Me.TextBox14.Text = "0.9"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(800, 225)
        Me.Label17.Name = "Label17"
        Me.Label17.TabIndex = 53
        Me.Label17.Text = "頁尾(cm)"
        '
        'TextBox15
        '
        Me.TextBox15.Location = New System.Drawing.Point(880, 222)
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Size = New System.Drawing.Size(60, 22)
        Me.TextBox15.TabIndex = 54
        Me.TextBox15.Text = "0.5"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(660, 255)
        Me.Label25.Name = "Label25"
        Me.Label25.TabIndex = 55
        Me.Label25.Text = "頁首標題"
        '
        'TextBox19
        '
        Me.TextBox19.Location = New System.Drawing.Point(780, 252)
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.Size = New System.Drawing.Size(170, 22)
        Me.TextBox19.TabIndex = 56
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(660, 285)
        Me.Label22.Name = "Label22"
        Me.Label22.TabIndex = 57
        Me.Label22.Text = "頁首副標題"
        '
        'TextBox20
        '
        Me.TextBox20.Location = New System.Drawing.Point(780, 282)
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.Size = New System.Drawing.Size(170, 22)
        Me.TextBox20.TabIndex = 58
        '
        'TextBox18
        '
        Me.TextBox18.Location = New System.Drawing.Point(660, 312)
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.Size = New System.Drawing.Size(290, 22)
        Me.TextBox18.TabIndex = 59
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(350, 450)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.TabIndex = 60
        Me.CheckBox1.Text = "頁尾插入頁碼"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"Center(置中)", "Right(靠右)", "Outside(外側)"})
        Me.ComboBox1.Location = New System.Drawing.Point(530, 448)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(100, 22)
        Me.ComboBox1.TabIndex = 61
        Me.ComboBox1.Text = "Center(置中)"
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(350, 476)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.TabIndex = 62
        Me.CheckBox2.Text = "以縮圖方塊顯示相片"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(350, 502)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.TabIndex = 63
        Me.CheckBox3.Text = "插入資料夾當頁首"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Location = New System.Drawing.Point(350, 528)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.TabIndex = 64
        Me.CheckBox4.Text = "插入項目符號"
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Location = New System.Drawing.Point(660, 450)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.TabIndex = 65
        Me.CheckBox5.Text = "日期編號置上  對齊"
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'ComboBox2
        '
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Items.AddRange(New Object() {"Center(置中)", "Left(靠左)"})
        Me.ComboBox2.Location = New System.Drawing.Point(870, 448)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(80, 22)
        Me.ComboBox2.TabIndex = 66
        Me.ComboBox2.Text = "Center(置中)"
        '
        'CheckBox6
        '
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.Location = New System.Drawing.Point(660, 476)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.TabIndex = 67
        Me.CheckBox6.Text = "顯示拍攝日期"
        Me.CheckBox6.UseVisualStyleBackColor = True
        '
        'CheckBox7
        '
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.Location = New System.Drawing.Point(660, 502)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.TabIndex = 68
        Me.CheckBox7.Text = "顯示攝影者"
        Me.CheckBox7.UseVisualStyleBackColor = True
        '
        'CheckBox8
        '
        Me.CheckBox8.AutoSize = True
        Me.CheckBox8.Location = New System.Drawing.Point(660, 528)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.TabIndex = 69
        Me.CheckBox8.Text = "編號只顯示英數字"
        Me.CheckBox8.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.CheckFileExists = False
        Me.OpenFileDialog1.Filter = "(*.jpg;*.gif;*.tif;*.png)|*.jpg;*.gif;*.tif;*.png"
        Me.OpenFileDialog1.Multiselect = True
        '
        'OpenFileDialog2
        '
        Me.OpenFileDialog2.Filter = "Word (*.doc;*.docx)|*.doc;*.docx"
        '
        'OpenFileDialog3
        '
        Me.OpenFileDialog3.Filter = "(*.jpg;*.gif;*.tif;*.png)|*.jpg;*.gif;*.tif;*.png"
        '
        'Form7
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(960, 562)
        Me.Controls.Add(Me.CheckBox8)
        Me.Controls.Add(Me.CheckBox7)
        Me.Controls.Add(Me.CheckBox6)
        Me.Controls.Add(Me.ComboBox2)
        Me.Controls.Add(Me.CheckBox5)
        Me.Controls.Add(Me.CheckBox4)
        Me.Controls.Add(Me.CheckBox3)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.TextBox18)
        Me.Controls.Add(Me.TextBox20)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.TextBox19)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.TextBox15)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.TextBox14)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.TextBox9)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.TextBox8)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.TextBox7)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.TextBox6)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.TextBox12)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBox11)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.TextBox13)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.TextBox10)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.TextBox17)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.TextBox16)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TextBox5)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ComboBox4)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.ComboBox5)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.ComboBox3)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.ComboBox7)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.ComboBox6)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.CheckedListBox2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CheckedListBox1)
        Me.Controls.Add(Me.RadioButton3)
        Me.Controls.Add(Me.RadioButton2)
        Me.Controls.Add(Me.RadioButton1)
        Me.Controls.Add(Me.Button1)
        Me.Name = "Form7"
        Me.Tag = "1"
        Me.Text = "圖像摘要資訊匯出相片紙本檔"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox14 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox15 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox16 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox17 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox7 As System.Windows.Forms.ComboBox
End Class
