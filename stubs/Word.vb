' Stand-in for Microsoft Word's interop library (Microsoft.Office.Interop.Word), as Form3 and Form7 use it.
' Word is a host program: this keeps what it is given and writes each step to standard output, one line each.
Namespace Global.Microsoft.Office.Interop.Word

    Public Class Application
        Public Property Visible As Boolean
        ''' <summary>
        ''' A fixed value here; Word reports the version that is installed.
        ''' </summary>
        Public ReadOnly Property Version As String = "15.0"
        Public Property Selection As New Selection
        Public Property Documents As New Documents With {.Selection = Selection}
        Public Property ActiveWindow As New Window With {.ActivePane = New Pane With {.Selection = Selection}}

        Public Function CentimetersToPoints(Centimeters As Single) As Single
            Return Centimeters * 72 / 2.54
        End Function
    End Class

    Public Class Documents
        Friend Selection As Selection

        Public Function Add() As Document
            Selection.WriteStep("Documents.Add")
            Selection.Doc = New Document
            Return Selection.Doc
        End Function

        ''' <summary>
        ''' The file is never read: a new empty document stands in for it, unlike Word, which loads
        ''' the file.
        ''' </summary>
        Public Function Open(FileName As String) As Document
            Selection.WriteStep("Documents.Open " & FileName)
            Selection.Doc = New Document
            Return Selection.Doc
        End Function
    End Class

    Public Class Document
        Public Property PageSetup As New PageSetup
        Public Property Tables As New Tables With {.PageSetup = PageSetup}
        Public Property Characters As New Characters
        Public Property Shapes As New Shapes
    End Class

    Public Class PageSetup
        Public Property TopMargin As Single
        Public Property BottomMargin As Single
        Public Property LeftMargin As Single
        Public Property RightMargin As Single
        Public Property HeaderDistance As Single
        Public Property FooterDistance As Single
        ' A4, 21 cm.
        Public Property PageWidth As Single = 21 * 72 / 2.54
    End Class

    Public Class Selection
        Friend Doc As Document
        Private ReadOnly section As New Section
        Public Property Font As New Font
        Public Property ParagraphFormat As New ParagraphFormat
        Public Property Range As New Range
        Public Property InlineShapes As New InlineShapes
        Public Property ShapeRange As New ShapeRange

        Public ReadOnly Property Tables(Index As Integer) As Table
            Get
                Return Doc.Tables(Index)
            End Get
        End Property

        ''' <summary>
        ''' Any index gives the one section, unlike Word, which fails for a section the document
        ''' lacks; Footers and ListLevels below do the same.
        ''' </summary>
        Public ReadOnly Property Sections(Index As Integer) As Section
            Get
                Return section
            End Get
        End Property

        ' Line breaks in the text are shown as \r and \n, so each step stays on one line.
        Friend Shared Sub WriteStep(text As String)
            Console.WriteLine("Word " & Replace(Replace(text, vbCr, "\r"), vbLf, "\n"))
        End Sub

        Public Sub TypeText(Text As String)
            WriteStep("TypeText: " & Text)
        End Sub

        Public Sub InsertAfter(Text As String)
            WriteStep("InsertAfter: " & Text)
        End Sub

        Public Sub InsertBreak(Optional [Type] As WdBreakType = 7)
            WriteStep("Break " & CInt([Type]))
        End Sub

        ''' <summary>
        ''' Empty, as are the cursor and editing calls below; in Word these add paragraphs or rows,
        ''' move the selection or delete.
        ''' </summary>
        Public Sub TypeParagraph()
        End Sub

        Public Sub InsertRowsBelow()
        End Sub

        Public Sub MoveRight(Unit As WdUnits, Count As Integer)
        End Sub

        Public Sub EndKey(Unit As WdUnits)
        End Sub

        Public Sub HomeKey(Unit As WdUnits)
        End Sub

        Public Sub Delete()
        End Sub
    End Class

    Public Class Range
        Friend PageSetup As PageSetup
        Friend Name As String = "Range"
        Private textSet As String
        Public Property Font As New Font
        Public Property ListFormat As New ListFormat

        Public Property Text As String
            Get
                Return textSet
            End Get
            Set(value As String)
                textSet = value
                Selection.WriteStep(Name & ": " & value)
            End Set
        End Property

        ' Positions on the page answer from the page setup's margins.
        Public Function Information([Type] As WdInformation) As Single
            If [Type] = WdInformation.wdHorizontalPositionRelativeToPage Then Return PageSetup.LeftMargin
            Return PageSetup.TopMargin
        End Function

        Public Sub InsertBreak(Optional [Type] As WdBreakType = 7)
            Selection.WriteStep("Break " & CInt([Type]))
        End Sub

        Public Sub [Select]()
        End Sub
    End Class

    Public Class Characters
        Public Property Last As New Range
    End Class

    Public Class Font
        Public Property Name As String
        Public Property NameOther As String
        Public Property NameFarEast As String
        Public Property Size As Single
        Public Property Bold As Boolean
        Public Property Italic As Boolean
        Public Property Underline As Boolean
        Public Property StrikeThrough As Boolean
    End Class

    Public Class ParagraphFormat
        Public Property Alignment As WdParagraphAlignment
        Public Property CharacterUnitLeftIndent As Single
        Public Property CharacterUnitRightIndent As Single
        Public Property CharacterUnitFirstLineIndent As Single
        Public Property LineUnitBefore As Single
        Public Property LineUnitAfter As Single
        Public Property SpaceBefore As Single
        Public Property SpaceBeforeAuto As Boolean
        Public Property SpaceAfter As Single
        Public Property SpaceAfterAuto As Boolean
        Public Property LineSpacingRule As WdLineSpacing
        Public Property LineSpacing As Single
    End Class

    Public Class Tables
        Friend PageSetup As PageSetup
        Private ReadOnly list As New List(Of Table)

        ''' <summary>
        ''' Range is ignored and the table only appended, while Word puts the new table at that
        ''' range.
        ''' </summary>
        Public Function Add(Range As Range, NumRows As Integer, NumColumns As Integer) As Table
            Selection.WriteStep("Table " & NumRows & "x" & NumColumns)
            list.Add(New Table With {.Range = New Range With {.PageSetup = PageSetup}})
            Return list(list.Count - 1)
        End Function

        Default Public ReadOnly Property Item(Index As Integer) As Table
            Get
                Return list(Index - 1)
            End Get
        End Property
    End Class

    Public Class Table
        Private ReadOnly cells As New Dictionary(Of String, Cell)
        Public Property Range As Range
        Public Property Columns As New Columns
        Public Property Rows As New Rows
        Public Property Borders As New Borders

        ''' <summary>
        ''' Any row and column make a cell here, while Word fails for a cell outside the table.
        ''' </summary>
        Public Function Cell(Row As Integer, Column As Integer) As Cell
            Dim key As String = "Cell(" & Row & "," & Column & ")"
            If Not cells.ContainsKey(key) Then cells(key) = New Cell With {.Range = New Range With {.Name = key}}
            Return cells(key)
        End Function
    End Class

    Public Class Cell
        Public Property Range As Range
    End Class

    Public Class Columns
        Private ReadOnly list As New List(Of Column)
        Public Property Width As Single

        Default Public ReadOnly Property Item(Index As Integer) As Column
            Get
                ' Missing columns are made on demand; Word fails for an index past the table's
                ' columns.
                Do While list.Count < Index
                    list.Add(New Column)
                Loop
                Return list(Index - 1)
            End Get
        End Property
    End Class

    Public Class Column
        Public Property Width As Single

        Public Sub AutoFit()
        End Sub
    End Class

    Public Class Rows
        Public Property HeightRule As WdRowHeightRule
        Public Property Alignment As WdRowAlignment
        Public Property Height As Single
    End Class

    Public Class Borders
        Public Property OutsideLineStyle As Integer
        Public Property InsideLineStyle As Integer
        Public Property OutsideColor As Integer
    End Class

    Public Class InlineShapes
        ''' <summary>
        ''' Only reads the picture's pixel size to print it; Word inserts the picture at the
        ''' selection.
        ''' </summary>
        Public Function AddPicture(FileName As String) As InlineShape
            Using picture As Image = Image.FromFile(FileName)
                Selection.WriteStep("Picture " & FileName & " " & picture.Width & "x" & picture.Height)
            End Using
            Return New InlineShape
        End Function
    End Class

    Public Class InlineShape
        Public Function ConvertToShape() As Shape
            Return New Shape
        End Function
    End Class

    Public Class Shapes
        Public Function AddTextbox(Orientation As Global.Microsoft.Office.Core.MsoTextOrientation, Left As Single, Top As Single, Width As Single, Height As Single) As Shape
            Return New Shape With {.Left = Left, .Top = Top, .Width = Width, .Height = Height}
        End Function
    End Class

    Public Class Shape
        Public Property WrapFormat As New WrapFormat
        Public Property Left As Single
        Public Property Top As Single
        Public Property Width As Single
        Public Property Height As Single
        Public Property RelativeVerticalPosition As WdRelativeVerticalPosition
        Public Property RelativeHorizontalPosition As WdRelativeHorizontalPosition

        Public Sub [Select]()
        End Sub
    End Class

    Public Class WrapFormat
        Public Property [Type] As Integer
        Public Property AllowOverlap As Boolean
    End Class

    Public Class ShapeRange
        Public Property Line As New LineFormat
        Public Property Fill As New FillFormat
    End Class

    Public Class LineFormat
        Public Property ForeColor As New ColorFormat
        Public Property Visible As Boolean
    End Class

    Public Class ColorFormat
        Public Property RGB As Integer
    End Class

    Public Class FillFormat
        Public Property Visible As Boolean
    End Class

    Public Class ListFormat
        Public Property ListTemplate As New ListTemplate

        Public Sub ApplyBulletDefault()
        End Sub

        Public Sub RemoveNumbers()
        End Sub
    End Class

    Public Class ListTemplate
        Private ReadOnly level As New ListLevel

        Public ReadOnly Property ListLevels(Index As Integer) As ListLevel
            Get
                Return level
            End Get
        End Property
    End Class

    Public Class ListLevel
        Public Property Font As New Font
        Public Property NumberFormat As String
        Public Property TabPosition As Single
        Public Property TextPosition As Single
    End Class

    Public Class Section
        Private ReadOnly footer As New HeaderFooter

        Public ReadOnly Property Footers(Index As Integer) As HeaderFooter
            Get
                Return footer
            End Get
        End Property
    End Class

    Public Class HeaderFooter
        Public Property PageNumbers As New PageNumbers
    End Class

    Public Class PageNumbers
        Public Property RestartNumberingAtSection As Boolean

        ''' <summary>
        ''' Adds nothing, while Word puts a page number field in the footer.
        ''' </summary>
        Public Sub Add(PageNumberAlignment As WdPageNumberAlignment, FirstPage As Boolean)
        End Sub
    End Class

    Public Class Window
        Public Property View As New View
        Public Property ActivePane As Pane
    End Class

    Public Class Pane
        Public Property View As New View
        Public Property Selection As Selection
    End Class

    Public Class View
        Public Property [Type] As WdViewType
        Public Property SeekView As WdSeekView
        Public Property SplitSpecial As WdSpecialPane
    End Class

    Public Enum WdUnits
        ''' <summary>
        ''' Word numbers wdCell and wdStory differently; the calls that take them ignore them here.
        ''' </summary>
        wdCell = 1
        wdStory = 2
    End Enum

    ' InsertBreak without a type inserts a page break, 7.
    Public Enum WdBreakType
        wdSectionBreakNextPage = 2
    End Enum

    Public Enum WdViewType
        ''' <summary>
        ''' Word numbers outline and print view one higher than these.
        ''' </summary>
        wdOutlineView = 1
        wdPrintView = 2
    End Enum

    Public Enum WdSeekView
        wdSeekMainDocument = 0
        wdSeekPrimaryHeader = 1
    End Enum

    Public Enum WdSpecialPane
        wdPaneNone = 0
    End Enum

    Public Enum WdParagraphAlignment
        wdAlignParagraphLeft = 0
        wdAlignParagraphCenter = 1
    End Enum

    Public Enum WdPageNumberAlignment
        wdAlignPageNumberCenter = 1
        wdAlignPageNumberRight = 2
        ''' <summary>
        ''' Word numbers outside alignment after inside, so its value differs from this one.
        ''' </summary>
        wdAlignPageNumberOutside = 3
    End Enum

    Public Enum WdLineSpacing
        wdLineSpaceExactly = 1
    End Enum

    Public Enum WdRowHeightRule
        wdRowHeightAtLeast = 1
    End Enum

    Public Enum WdRowAlignment
        wdAlignRowCenter = 1
    End Enum

    ' Borders.OutsideColor takes either an RGB() value or this, so black is RGB 0.
    Public Enum WdColor
        wdColorBlack = 0
    End Enum

    Public Enum WdInformation
        ''' <summary>
        ''' Both differ from Word's numbers; Information only tests for the horizontal one.
        ''' </summary>
        wdHorizontalPositionRelativeToPage = 1
        wdVerticalPositionRelativeToPage = 2
    End Enum

    ' Set as a shape's Top or Left, so kept apart from real positions.
    Public Enum WdShapePosition
        ''' <summary>
        ''' Word uses values near minus one million for these.
        ''' </summary>
        wdShapeTop = -1
        wdShapeCenter = -2
    End Enum

    Public Enum WdRelativeVerticalPosition
        wdRelativeVerticalPositionPage = 1
    End Enum

    Public Enum WdRelativeHorizontalPosition
        wdRelativeHorizontalPositionPage = 1
    End Enum

End Namespace
