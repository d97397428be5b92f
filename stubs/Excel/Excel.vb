' Stand-in for Microsoft Excel, reached through Microsoft.Office.Interop.Excel. Excel is a host program
' that cannot be had here; this one opens, reads and writes the workbooks itself through ClosedXML.
' Only the members the program calls are here.
Imports System.IO
Imports System.Runtime.InteropServices
Imports ClosedXML.Excel

Namespace Global.Microsoft.Office.Interop.Excel

    Public Enum XlCellType
        xlCellTypeLastCell = 11
    End Enum

    <ProgId("Excel.Application")>
    Public Class Application
        Private Shared bookCount As Integer
        Public ReadOnly Property Workbooks As New Workbooks(Me)
        Public Property ActiveCell As Range
        Public Property ActiveWorkbook As Workbook
        Public ReadOnly Property Version As String = "16.0"
        Private isVisible As Boolean

        ' A new book is named as Excel names it: Book1, Book2, ... for the whole session.
        Friend Function NextBookName() As String
            bookCount += 1
            Return "Book" & bookCount
        End Function

        ' Showing Excel puts each new, never-saved book in a file of its own in the temporary folder.
        Public Property Visible As Boolean
            Get
                Return isVisible
            End Get
            Set(value As Boolean)
                isVisible = value
                If Not value Then Return
                For Each book In Workbooks.Books
                    If book.Name IsNot Nothing AndAlso Not book.Saved Then
                        Dim fileName = Path.Combine(Path.GetTempPath(), book.Name & ".xlsx")
                        book.Book.SaveAs(fileName)
                        book.Saved = True
                        Console.WriteLine(fileName)
                    End If
                Next
            End Set
        End Property

        Public Sub Quit()
            For Each book In Workbooks.Books.ToArray()
                book.Close()
            Next
            ActiveCell = Nothing
        End Sub
    End Class

    Public Class ApplicationClass
        Inherits Application
    End Class

    Public Class Workbooks
        Private ReadOnly app As Application
        Friend ReadOnly Books As New List(Of Workbook)

        Friend Sub New(app As Application)
            Me.app = app
        End Sub

        Public Function Open(Filename As String) As Workbook
            Using stream = File.OpenRead(Filename)
                Return Opened(New Workbook(app, New XLWorkbook(stream), Nothing))
            End Using
        End Function

        Public Function Add() As Workbook
            Dim book As New XLWorkbook()
            book.AddWorksheet("Sheet1")
            Return Opened(New Workbook(app, book, app.NextBookName()))
        End Function

        Private Function Opened(book As Workbook) As Workbook
            Books.Add(book)
            app.ActiveWorkbook = book
            Return book
        End Function
    End Class

    Public Class Workbook
        Friend ReadOnly App As Application
        Friend ReadOnly Book As XLWorkbook
        ' Set only for a book made by Workbooks.Add; such a book is saved when Excel is shown.
        Friend ReadOnly Name As String
        Friend Saved As Boolean

        Friend Sub New(app As Application, book As XLWorkbook, name As String)
            Me.App = app
            Me.Book = book
            Me.Name = name
        End Sub

        Public ReadOnly Property Worksheets As Sheets
            Get
                Return New Sheets(Me)
            End Get
        End Property

        Public ReadOnly Property Sheets As Sheets
            Get
                Return New Sheets(Me)
            End Get
        End Property

        ' Nothing is written back to the file: the program closes its copies without saving.
        Public Sub Close(Optional SaveChanges As Object = Nothing)
            If Not App.Workbooks.Books.Remove(Me) Then Return
            If App.ActiveWorkbook Is Me Then App.ActiveWorkbook = Nothing
            Book.Dispose()
        End Sub
    End Class

    Public Class Sheets
        Private ReadOnly book As Workbook

        Friend Sub New(book As Workbook)
            Me.book = book
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return book.Book.Worksheets.Count
            End Get
        End Property

        ' Index is the sheet's position, from 1.
        Default Public ReadOnly Property Item(Index As Integer) As Worksheet
            Get
                Return New Worksheet(book, book.Book.Worksheet(Index))
            End Get
        End Property
    End Class

    Public Class Worksheet
        Private ReadOnly book As Workbook
        Friend ReadOnly Sheet As IXLWorksheet

        Friend Sub New(book As Workbook, sheet As IXLWorksheet)
            Me.book = book
            Me.Sheet = sheet
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return Sheet.Name
            End Get
        End Property

        Friend ReadOnly Property App As Application
            Get
                Return book.App
            End Get
        End Property

        Public Sub Activate()
            Sheet.SetTabActive()
            book.App.ActiveWorkbook = book
        End Sub

        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Me, Sheet.Range(1, 1, XLHelper.MaxRowNumber, XLHelper.MaxColumnNumber))
            End Get
        End Property

        Public ReadOnly Property Range(Cell1 As String) As Range
            Get
                Return New Range(Me, Sheet.Range(Cell1))
            End Get
        End Property
    End Class

    Public Class Range
        Private ReadOnly sheet As Worksheet
        Private ReadOnly cells As IXLRange

        Friend Sub New(sheet As Worksheet, cells As IXLRange)
            Me.sheet = sheet
            Me.cells = cells
        End Sub

        Public ReadOnly Property Row As Integer
            Get
                Return cells.RangeAddress.FirstAddress.RowNumber
            End Get
        End Property

        Public ReadOnly Property Column As Integer
            Get
                Return cells.RangeAddress.FirstAddress.ColumnNumber
            End Get
        End Property

        ' The last cell is the bottom-right corner of the used range; A1 on a blank sheet.
        Public Function SpecialCells(Type As XlCellType) As Range
            Dim used = sheet.Sheet.RangeUsed()
            If used Is Nothing Then Return New Range(sheet, sheet.Sheet.Range("A1"))
            Return New Range(sheet, used.LastCell().AsRange())
        End Function

        Public Sub [Select]()
            sheet.App.ActiveCell = New Range(sheet, cells.FirstCell().AsRange())
        End Sub

        ' The cells' text as shown, as Excel copies it: TAB between cells, CRLF after every row.
        Public Sub Copy()
            Dim text As New System.Text.StringBuilder
            For Each line In cells.Rows()
                text.Append(String.Join(vbTab, line.Cells().Select(Function(c) c.GetFormattedString())))
                text.Append(vbCrLf)
            Next
            System.Windows.Forms.Clipboard.SetText(text.ToString())
        End Sub

        ' A 2-D array fills the range from its top-left cell, one element a cell; text that reads as
        ' a number is stored as a number, as when typed into Excel.
        Public Property Value As Object
            Get
                Return cells.FirstCell().Value.ToString()
            End Get
            Set(data As Object)
                Dim ary As Array = data
                For r = 0 To Math.Min(ary.GetLength(0), cells.RowCount()) - 1
                    For c = 0 To Math.Min(ary.GetLength(1), cells.ColumnCount()) - 1
                        Dim text = If(ary.GetValue(r + ary.GetLowerBound(0), c + ary.GetLowerBound(1)), "").ToString()
                        Dim number As Double
                        Dim cell = cells.Cell(r + 1, c + 1)
                        If text = "" Then
                            cell.Value = Blank.Value
                        ElseIf Double.TryParse(text, number) Then
                            cell.Value = number
                        Else
                            cell.Value = text
                        End If
                    Next
                Next
            End Set
        End Property
    End Class

End Namespace
