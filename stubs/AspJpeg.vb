' Stand-in for the AspJpeg image component (COM library ASPJPEGLib): reads EXIF through MetadataExtractor
' and opens, resizes, turns and saves pictures through System.Drawing.
Namespace Global.ASPJPEGLib

    Public Class ASPJpegClass
        Private img As Bitmap
        Public OriginalWidth, OriginalHeight, Width, Height As Integer
        Public Quality As Integer = 80

        ' The photo's EXIF, looked up by tag name.
        Public Function OpenInfo(ByVal path As String) As InfoCollection
            Return New InfoCollection(Global.MetadataExtractor.ImageMetadataReader.ReadMetadata(path))
        End Function

        ' Width and Height start at the picture's own size; Save writes the picture at Width x Height.
        Public Sub Open(ByVal path As String)
            If img IsNot Nothing Then img.Dispose()
            img = New Bitmap(path)
            OriginalWidth = img.Width : OriginalHeight = img.Height
            Width = img.Width : Height = img.Height
        End Sub

        Public Sub RotateL()
            img.RotateFlip(RotateFlipType.Rotate270FlipNone)
            Dim w As Integer = Width : Width = Height : Height = w
        End Sub

        Public Sub RotateR()
            img.RotateFlip(RotateFlipType.Rotate90FlipNone)
            Dim w As Integer = Width : Width = Height : Height = w
        End Sub

        Public Sub Save(ByVal path As String)
            Dim codec = Array.Find(Imaging.ImageCodecInfo.GetImageEncoders(), Function(c) c.FormatID = Imaging.ImageFormat.Jpeg.Guid)
            Dim params As New Imaging.EncoderParameters(1)
            params.Param(0) = New Imaging.EncoderParameter(Imaging.Encoder.Quality, CLng(Quality))
            Using bmp As New Bitmap(img, Width, Height)
                bmp.Save(path, codec, params)
            End Using
        End Sub
    End Class

    Public Class ASPJpeg
        Inherits ASPJpegClass
    End Class

    Public Class InfoCollection
        Private dirs As IEnumerable(Of Global.MetadataExtractor.Directory)

        ' EXIF tag numbers by the names the program asks for.
        Private Shared ReadOnly tags As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase) From {
            {"WinTitle", &H9C9B}, {"WinComments", &H9C9C}, {"WinAuthor", &H9C9D}, {"WinKeywords", &H9C9E}, {"WinSubject", &H9C9F},
            {"Compression", &H103}, {"Make", &H10F}, {"Model", &H110}, {"Orientation", &H112}, {"XResolution", &H11A},
            {"YResolution", &H11B}, {"ResolutionUnit", &H128}, {"Software", &H131}, {"DateTime", &H132},
            {"JPEGInterchangeFormat", &H201}, {"JPEGInterchangeFormatLength", &H202}, {"YCbCrPositioning", &H213},
            {"ExposureTime", &H829A}, {"FNumber", &H829D},
            {"ExposureProgram", &H8822}, {"ISOSpeedRatings", &H8827}, {"DateTimeOriginal", &H9003},
            {"DateTimeDigitized", &H9004}, {"CompressedBitsPerPixel", &H9102}, {"ExposureBiasValue", &H9204},
            {"MaxApertureValue", &H9205}, {"MeteringMode", &H9207}, {"LightSource", &H9208}, {"Flash", &H9209},
            {"FocalLength", &H920A}, {"SubSecTime", &H9290}, {"SubSecTimeOriginal", &H9291}, {"SubSecTimeDigitized", &H9292},
            {"ColorSpace", &HA001}, {"PixelXDimension", &HA002}, {"PixelYDimension", &HA003}, {"SensingMethod", &HA217},
            {"CustomRendered", &HA401}, {"ExposureMode", &HA402}, {"WhiteBalance", &HA403}, {"DigitalZoomRatio", &HA404},
            {"FocalLengthIn35mmFilm", &HA405}, {"SceneCaptureType", &HA406}, {"GainControl", &HA407}, {"Contrast", &HA408},
            {"Saturation", &HA409}, {"Sharpness", &HA40A}, {"SubjectDistanceRange", &HA40C}}

        Public Sub New(ByVal directories As IEnumerable(Of Global.MetadataExtractor.Directory))
            dirs = directories
        End Sub

        ' The tag's value as text: numbers as decimals, the XP tags (UTF-16LE bytes) decoded, "" when missing.
        Default Public ReadOnly Property Item(ByVal name As String) As InfoItem
            Get
                Dim r As New InfoItem
                If Not tags.ContainsKey(name) Then Return r
                For Each d In dirs
                    If TypeOf d Is Global.MetadataExtractor.Formats.Exif.ExifDirectoryBase AndAlso d.ContainsTag(tags(name)) Then
                        Dim o As Object = d.GetObject(tags(name))
                        If TypeOf o Is Global.MetadataExtractor.Rational Then
                            r.Value = CStr(CType(o, Global.MetadataExtractor.Rational).ToDouble())
                        ElseIf TypeOf o Is Byte() Then
                            r.Value = Text.Encoding.Unicode.GetString(o).TrimEnd(ChrW(0))
                        Else
                            r.Value = o.ToString()
                        End If
                        Return r
                    End If
                Next
                Return r
            End Get
        End Property
    End Class

    Public Class InfoItem
        Public Value As String = ""
    End Class

End Namespace
