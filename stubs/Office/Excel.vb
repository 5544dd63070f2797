' Stand-in for Microsoft Excel, a host program that is not here: only the workbook, worksheet and
' cell members that the program calls, with the real work handed on to ClosedXML.
Imports ClosedXML.Excel

Namespace Microsoft.Office.Interop
    Public Module Interaction
        ' Opens a workbook file. Module1's own "Imports Microsoft.Office.Interop" picks this over
        ' the GetObject of Microsoft.VisualBasic, which needs COM.
        Public Function GetObject(PathName As String) As Object
            Return New Excel.Workbook(New XLWorkbook(PathName))
        End Function
    End Module
End Namespace

Namespace Microsoft.Office.Interop.Excel
    Public Class Workbook
        Private ReadOnly book As XLWorkbook

        Friend Sub New(book As XLWorkbook)
            Me.book = book
        End Sub

        Public ReadOnly Property Sheets(Index As Integer) As Worksheet
            Get
                Return New Worksheet(book.Worksheet(Index))
            End Get
        End Property

        Public Sub Save()
            book.Save()
        End Sub

        Public Sub Close()
            book.Dispose()
        End Sub
    End Class

    Public Class Worksheet
        Private ReadOnly sheet As IXLWorksheet

        Friend Sub New(sheet As IXLWorksheet)
            Me.sheet = sheet
        End Sub

        Public ReadOnly Property Cells(RowIndex As Integer, ColumnIndex As Integer) As Range
            Get
                Return New Range(sheet.Cell(RowIndex, ColumnIndex))
            End Get
        End Property
    End Class

    Public Class Range
        Private ReadOnly cell As IXLCell

        Friend Sub New(cell As IXLCell)
            Me.cell = cell
        End Sub

        ' A String, Double or DateTime; an empty cell reads as Nothing, as in Excel.
        Public Property Value As Object
            Get
                Return If("".Equals(cell.Value), Nothing, cell.Value)
            End Get
            Set(value As Object)
                cell.Value = value
            End Set
        End Property
    End Class
End Namespace
