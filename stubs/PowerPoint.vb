' Stand-in for Microsoft PowerPoint's interop library: a presentation whose slides print each step (slide,
' picture with its pixel size, text) to standard output.
Namespace Global.Microsoft.Office.Interop.PowerPoint

    Public Class Application
        Public Visible As Boolean
        Public Presentations As New Presentations
    End Class

    Public Class Presentations
        Public Function Add() As Presentation
            Return New Presentation
        End Function
    End Class

    Public Class Presentation
        Public Slides As New Slides
    End Class

    Public Class Slides
        Public Function Add(ByVal Index As Integer, ByVal Layout As Integer) As Slide
            Console.WriteLine("PowerPoint Slide " & Index)
            Return New Slide
        End Function
    End Class

    Public Class Slide
        Public Shapes As New Shapes
    End Class

    Public Class Shapes
        ''' <summary>
        ''' Only reads the file's pixel size to print it; PowerPoint places the picture on the
        ''' slide.
        ''' </summary>
        Public Sub AddPicture(ByVal FileName As String, ByVal LinkToFile As Boolean, ByVal SaveWithDocument As Boolean, ByVal Left As Single, ByVal Top As Single)
            Using img As Image = Image.FromFile(FileName)
                Console.WriteLine("PowerPoint Picture " & IO.Path.GetFileName(FileName) & " " & img.Width & "x" & img.Height)
            End Using
        End Sub

        Public Function AddTextbox(ByVal Orientation As Integer, ByVal Left As Single, ByVal Top As Single, ByVal Width As Single, ByVal Height As Single) As Shape
            ' Ignores position and size, unlike PowerPoint, which puts the box there.
            Return New Shape
        End Function
    End Class

    Public Class Shape
        Public TextFrame As New TextFrame
    End Class

    Public Class TextFrame
        Public TextRange As New TextRange
    End Class

    Public Class TextRange
        ' Prints one line per paragraph (PowerPoint ends paragraphs with vbCr).
        Public WriteOnly Property Text As String
            Set(ByVal value As String)
                For Each p As String In Split(value, vbCr)
                    Console.WriteLine("PowerPoint Text " & p)
                Next
            End Set
        End Property
    End Class

End Namespace
