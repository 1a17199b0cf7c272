' Holds the handlers of an options form whose text boxes, combo boxes and check boxes carry
' settings. Buttons open font and file dialogs, and the two file dialogs copy the chosen path into
' a text box. CheckBox2 switches three fields between two size presets. ComboBox6 applies named
' profiles that overwrite several of these fields at once. Setting CheckBox2 inside a profile
' raises its own handler, so the size fields follow the profile too.
Imports Microsoft.Office.Interop
Imports System


Partial Public Class Form7
    Inherits System.Windows.Forms.Form

    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog2 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents FontDialog2 As System.Windows.Forms.FontDialog
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog3 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox18 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox6 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox19 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox20 As System.Windows.Forms.TextBox
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' The dialog result is discarded, and the chosen font stays in FontDialog1.Font.
        FontDialog1.ShowDialog()
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' The dialog result is not checked, so on cancel TextBox1 gets whatever FileName the
        ' dialog already holds.
        OpenFileDialog2.ShowDialog()
        TextBox1.Text = OpenFileDialog2.FileName
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        FontDialog2.ShowDialog()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        OpenFileDialog3.ShowDialog()
        TextBox12.Text = OpenFileDialog3.FileName
    End Sub

    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        ' Checked gives the small preset (300x200, 14.8, 9.8), and unchecked restores 1024x768, 15
        ' and 10. CheckedChanged fires only on a real change, so setting the same value again
        ' leaves these fields alone.
        If CheckBox2.Checked Then
            ComboBox3.Text = "300x200"
            TextBox2.Text = "14.8"
            TextBox3.Text = "9.8"
        Else
            ComboBox3.Text = "1024x768"
            TextBox2.Text = "15"
            TextBox3.Text = "10"
        End If
    End Sub

    Private Sub ComboBox6_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox6.SelectedIndexChanged
        ' ComboBox2 is reset to its first entry on every selection, so it must hold at least one
        ' item. The last profile then moves it to index 1.
        ComboBox2.SelectedIndex = 0
        ' Profiles match on exact text in separate If blocks, so at most one applies. Any other
        ' text leaves every field but ComboBox2 unchanged.
        If ComboBox6.Text = "慈發處" Then
            TextBox5.Text = "4"
            TextBox6.Text = "1"
            TextBox13.Text = "12"
            ' This builds one header line with two blank fill-in fields, joined by three spaces.
            TextBox18.Text = "個案姓名：____________________" + "   " + "總號／流水號：____________________"
            TextBox19.Text = "範例公益協會"
            TextBox20.Text = "慈善志業發展處國內慈善事務室"
            CheckBox5.Checked = True
            CheckBox6.Checked = True
            CheckBox7.Checked = True
            CheckBox8.Checked = True
            CheckBox2.Checked = False
            CheckBox4.Checked = True
        End If

        If ComboBox6.Text = "北區" Then
            TextBox5.Text = "5"
            TextBox6.Text = "2"
            TextBox13.Text = ""
            TextBox18.Text = ""
            TextBox19.Text = ""
            TextBox20.Text = ""
            CheckBox5.Checked = False
            CheckBox6.Checked = False
            CheckBox7.Checked = True
            CheckBox8.Checked = True
            ' This turns CheckBox2 on, which through its handler switches to the 300x200 preset,
            ' unless it was already checked.
            CheckBox2.Checked = True
            CheckBox4.Checked = True
        End If
        ' Both visit profiles use 4 and 2.2 and clear CheckBox2 and CheckBox4. They differ in
        ' TextBox13, CheckBox5 and ComboBox2.
        If ComboBox6.Text = "訪視1" Then
            TextBox5.Text = "4"
            TextBox6.Text = "2.2"
            TextBox13.Text = "12"
            TextBox18.Text = ""
            TextBox19.Text = "2017年慈善關懷扶助計畫-"
            TextBox20.Text = "北區-中秋暨重陽活動"
            CheckBox5.Checked = True
            CheckBox6.Checked = True
            CheckBox7.Checked = True
            CheckBox8.Checked = True
            CheckBox2.Checked = False
            CheckBox4.Checked = False
        End If
        If ComboBox6.Text = "訪視2" Then
            TextBox5.Text = "4"
            TextBox6.Text = "2.2"
            TextBox13.Text = "11"
            TextBox18.Text = ""
            TextBox19.Text = "2017年志工培力-"

            TextBox20.Text = "訪視志工-北區"
            CheckBox5.Checked = False
            CheckBox6.Checked = True
            CheckBox7.Checked = True
            CheckBox8.Checked = True
            CheckBox2.Checked = False
            CheckBox4.Checked = False
            ' This must come after the reset at the top of the handler, or it would be overwritten
            ' back to index 0.
            ComboBox2.SelectedIndex = 1

        End If
    End Sub

End Class
