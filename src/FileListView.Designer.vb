Partial Class FileListView

    Private Sub InitializeComponent()

        Me.SuspendLayout()
        '
        'FileListView
        '
        Me.AllowColumnReorder = True
        Me.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.ResumeLayout(False)

    End Sub
End Class
