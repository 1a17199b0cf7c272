Public Class Form4

    ' The program's name as the main window titles it in the current language, and the assembly's version.
    Private Sub Form4_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        If Lang_code = "04" Then
            Me.Label1.Text = "3in1圖像管理系統"
        ElseIf Lang_code = "04s" Then
            Me.Label1.Text = "3in1图像管理系统"
        Else
            Me.Label1.Text = "telmevia Image Tools"
        End If
        Me.Text = Me.Label1.Text
        Me.Label2.Text = If(Lang_code = "04" Or Lang_code = "04s", "版本 ", "Version ") & System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

End Class
