Namespace My
    Partial Friend Class MyApplication
        ''' <summary>
        ''' The form's default instance becomes the startup form, opened when the application runs.
        ''' </summary>
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.ExplorerApp.ExplorerStyleViewer
        End Sub
    End Class
End Namespace
