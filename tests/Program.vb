Imports System.Drawing
Imports ExplorerApp

''' <summary>
''' Drives the program as its start joins it: the main window is My.Forms' default instance, the one
''' the export forms read their folder and selection from.
''' </summary>
Friend Module Program

    Friend Function Viewer() As ExplorerStyleViewer
        Dim v As ExplorerStyleViewer = ExplorerApp.My.MyProject.Forms.ExplorerStyleViewer
        If Not v.Visible Then
            v.Show()
            Application.DoEvents()
        End If
        Return v
    End Function

    ''' <summary>A fresh copy of tests/data in a folder named "photos", so each export writes beside its own photos.</summary>
    Friend Function Photos() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName(), "photos")
        Directory.CreateDirectory(folder)
        For Each f As String In Directory.GetFiles(Path.Combine(Path.GetDirectoryName(GetType(Program).Assembly.Location), "data"))
            File.Copy(f, Path.Combine(folder, Path.GetFileName(f)))
        Next
        Return folder
    End Function

    ''' <summary>Runs an action and returns what the program and its stand-ins printed meanwhile.</summary>
    Friend Function Printed(ByVal action As Action) As String
        Dim before As TextWriter = Console.Out
        Dim sw As New StringWriter()
        Console.SetOut(sw)
        Try
            action()
        Finally
            Console.SetOut(before)
        End Try
        Return sw.ToString()
    End Function

    ''' <summary>Clicks the form's Button1 as soon as the form is shown (its dialog would otherwise wait for a user).</summary>
    Friend Sub ClickWhenShown(ByVal form As Form, ByVal button As Button)
        Dim handler As EventHandler = Nothing
        handler = Sub(s, e)
                      RemoveHandler form.Shown, handler
                      button.PerformClick()
                  End Sub
        AddHandler form.Shown, handler
    End Sub
End Module
