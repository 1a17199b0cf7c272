' Stand-in for Microsoft XML Core Services (COM, "MSXML2.DOMDocument"): loads an XML file and selects nodes
' by XPath through System.Xml.
Namespace Global.MSXML2

    <System.Runtime.InteropServices.ProgId("MSXML2.DOMDocument")>
    Public Class DOMDocument
        Private doc As New Xml.XmlDocument
        Public Property [async] As Boolean = True
        Public Property resolveExternals As Boolean

        Public Sub setProperty(ByVal name As String, ByVal value As Object)
        End Sub

        ' True when the file exists and parses; False otherwise.
        Public Function Load(ByVal path As String) As Boolean
            doc = New Xml.XmlDocument
            If Not resolveExternals Then doc.XmlResolver = Nothing
            Try
                Using s = IO.File.OpenRead(path)
                    doc.Load(s)
                End Using
                Return True
            Catch
                Return False
            End Try
        End Function

        Public Function selectNodes(ByVal xpath As String) As List(Of DOMNode)
            Dim r As New List(Of DOMNode)
            For Each n As Xml.XmlNode In doc.SelectNodes(xpath)
                r.Add(New DOMNode With {.Text = n.InnerText})
            Next
            Return r
        End Function
    End Class

    Public Class DOMNode
        Public Text As String
    End Class

End Namespace
