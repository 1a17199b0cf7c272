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

    ''' <summary>
    ''' Opens the folder in the viewer's tree, node by node from the first drive, and selects it, so
    ''' the file list shows it. Each folder on the way is closed and opened again, which makes the tree
    ''' read the subfolders of its children anew (the test folders are newer than the tree).
    ''' </summary>
    Friend Function ShowFolder(ByVal folder As String) As ListView
        Dim v As ExplorerStyleViewer = Viewer()
        Dim tree As TreeView = CType(v.SplitContainer1.Panel1.Controls(0), TreeView)
        Dim node As TreeNode = tree.Nodes(0)
        For Each part As String In folder.Split(Path.DirectorySeparatorChar).Where(Function(p) p <> "")
            For Each child As TreeNode In node.Nodes
                child.Nodes.Clear()
            Next
            node.Collapse()
            node.Expand()
            node = node.Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = part)
        Next
        tree.SelectedNode = node
        Return CType(v.flvFiles, ListView)
    End Function

    ''' <summary>Shows the folder and selects the named files in the list, as a user does before the context menu.</summary>
    Friend Sub SelectFiles(ByVal folder As String, ByVal ParamArray names() As String)
        For Each item As ListViewItem In ShowFolder(folder).Items
            item.Selected = names.Contains(item.Text)
        Next
    End Sub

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

    ''' <summary>
    ''' Answers Mono's file dialogs (forms of type DialogForm) with the given files, typed as a user types them,
    ''' and closes its message boxes, for as long as the returned timer runs.
    ''' </summary>
    Friend Function AnswerDialogs(ByVal ParamArray files() As String) As Timer
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   For Each o As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If o.GetType().Name = "DialogForm" Then
                                           ' The folder box is a ComboBox too, of a type derived from it.
                                           Dim names = o.Controls.OfType(Of ComboBox).Last(Function(c) c.GetType() Is GetType(ComboBox))
                                           names.Text = String.Join(" ", files.Select(Function(n) """" & n & """"))
                                           o.Controls.OfType(Of Button).Single(Function(b) b.Text = "Open").PerformClick()
                                       ElseIf o.GetType().Name = "MessageBoxForm" Then
                                           o.Close()
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Return timer
    End Function

    ''' <summary>
    ''' Opens the export form through show, presses its button once it is shown and closes it, closing message
    ''' boxes meanwhile; returns what the press threw.
    ''' </summary>
    Friend Function PressAndClose(ByVal form As Form, ByVal button As Button, ByVal show As Action) As Exception
        Dim failure As Exception = Nothing
        Using timer = AnswerDialogs()
            AddHandler form.Shown, Sub(s, e)
                                       failure = Record.Exception(Sub() button.PerformClick())
                                       form.Close()
                                   End Sub
            show()
        End Using
        Return failure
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
