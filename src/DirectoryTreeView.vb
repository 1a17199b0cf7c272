''' <summary>
''' The folder tree of ExplorerStyleViewer: one root node per logical drive, each folder's
''' subfolders read one level ahead when its parent is expanded, so the expand sign shows only
''' where there are some. A node's FullPath is its folder's path.
''' </summary>
Public Class DirectoryTreeView
    Inherits TreeView

    Public Sub New()
        PathSeparator = IO.Path.DirectorySeparatorChar
        Sorted = True

        ' Image 0 marks a drive, 1 a closed folder and 2 the selected (open) folder.
        ImageList = New ImageList()
        ImageList.Images.Add(My.Resources.FLOPPY)
        ImageList.Images.Add(My.Resources.CLSDFOLD)
        ImageList.Images.Add(My.Resources.OPENFOLD)

        ' A drive ("C:\", "/") already ends with the separator, and FullPath puts another one
        ' before each child ("//usr", which Mono takes for a network path). With "." added the
        ' root is still the drive itself and its children get real paths ("/./usr").
        For Each strDrive As String In Environment.GetLogicalDrives()
            Dim tnDrive As New TreeNode(strDrive & ".", 0, 0)
            Nodes.Add(tnDrive)
            AddDirectories(tnDrive)
        Next
    End Sub

    ''' <summary>
    ''' The viewer adds its AfterSelect handler only after creating and placing the tree, so the
    ''' first drive is selected once the form is shown, and its files are listed.
    ''' </summary>
    Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
        MyBase.OnVisibleChanged(e)
        If Visible And SelectedNode Is Nothing And Nodes.Count > 0 Then SelectedNode = Nodes(0)
    End Sub

    ''' <summary>
    ''' Reads the subfolders of each child of the node about to open. A child that cannot be
    ''' read is dropped.
    ''' </summary>
    Protected Overrides Sub OnBeforeExpand(ByVal tvcea As TreeViewCancelEventArgs)
        MyBase.OnBeforeExpand(tvcea)
        BeginUpdate()
        For i As Integer = tvcea.Node.Nodes.Count - 1 To 0 Step -1
            Dim tn As TreeNode = tvcea.Node.Nodes(i)
            If tn.Nodes.Count = 0 AndAlso Not AddDirectories(tn) Then tn.Remove()
        Next
        EndUpdate()
    End Sub

    ''' <summary>
    ''' Adds a node for each subfolder of the node's folder. False when the folder cannot be read.
    ''' </summary>
    Private Function AddDirectories(ByVal tn As TreeNode) As Boolean
        Dim astrDirs() As String
        Try
            astrDirs = IO.Directory.GetDirectories(tn.FullPath)
        Catch
            Return False
        End Try
        For Each strDir As String In astrDirs
            tn.Nodes.Add(New TreeNode(IO.Path.GetFileName(strDir), 1, 2))
        Next
        Return True
    End Function
End Class
