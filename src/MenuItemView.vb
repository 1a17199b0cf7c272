''' <summary>
''' A ToolStripMenuItem that carries a View value in a public field.
''' </summary>
Friend Class MenuItemView
    Inherits ToolStripMenuItem
    Public View As View
End Class
