' Stand-in for Microsoft Excel (COM, "Excel.Application"): one workbook with one sheet that keeps its cells
' and prints each cell to standard output as it is set.
Namespace Global.Excel

    <System.Runtime.InteropServices.ProgId("Excel.Application")>
    Public Class Application
        Public Visible As Boolean
        Public Workbooks As New Workbooks
    End Class

    Public Class Workbooks
        Public Function Add() As Workbook
            Return New Workbook
        End Function
    End Class

    Public Class Workbook
        Private sheet As New Worksheet
        ''' <summary>
        ''' Any index returns the one sheet, unlike Excel, which fails for a sheet the workbook
        ''' lacks.
        ''' </summary>
        Public Function Worksheets(ByVal index As Integer) As Worksheet
            Return sheet
        End Function
    End Class

    Public Class Worksheet
        Public Cells As New Dictionary(Of String, Object)
        Public Function Range(ByVal address As String) As Range
            Return New Range(Me, address)
        End Function
        Public Function Columns(ByVal address As String) As Range
            Return New Range(Me, address)
        End Function
    End Class

    Public Class Range
        Private sheet As Worksheet
        Private address As String
        Public Font As New Font
        Public Sub New(ByVal sheet As Worksheet, ByVal address As String)
            Me.sheet = sheet
            Me.address = address
        End Sub
        Public Property Value As Object
            Get
                Return If(sheet.Cells.ContainsKey(address), sheet.Cells(address), Nothing)
            End Get
            Set(ByVal v As Object)
                sheet.Cells(address) = v
                Console.WriteLine("Excel " & address & " = " & CStr(v))
            End Set
        End Property
        ''' <summary>
        ''' Empty here; Excel fits column widths to their contents.
        ''' </summary>
        Public Sub AutoFit()
        End Sub
    End Class

    Public Class Font
        Public Bold As Boolean
    End Class

End Namespace
