' Stand-in for Microsoft.Office.Interop.Excel.Worksheet (and _Worksheet, its interface in the interop
' assembly, here its base class): one EPPlus worksheet.
Imports System.Runtime.InteropServices
Imports OfficeOpenXml

Namespace Global.Microsoft.Office.Interop.Excel

    Public Class _Worksheet
        Friend ReadOnly Book As Workbook
        Friend ReadOnly Sheet As ExcelWorksheet

        Friend Sub New(book As Workbook, sheet As ExcelWorksheet)
            Me.Book = book
            Me.Sheet = sheet
        End Sub

        Public Property Name As String
            Get
                Return Sheet.Name
            End Get
            Set(value As String)
                Sheet.Name = value
            End Set
        End Property

        Public ReadOnly Property Parent As Workbook
            Get
                Return Book
            End Get
        End Property

        Public ReadOnly Property Application As Application
            Get
                Return Book.Application
            End Get
        End Property

        ''' <summary>All cells of the sheet, or with a row and column the one cell there (Cells(r, c)).</summary>
        Public ReadOnly Property Cells(Optional RowIndex As Object = Nothing, Optional ColumnIndex As Object = Nothing) As Range
            Get
                Dim all = New Range(Me, 1, 1, Limits.MaxRows, Limits.MaxColumns, RangeKind.Cells)
                If RowIndex Is Nothing Then Return all
                Return all.Item(RowIndex, ColumnIndex)
            End Get
        End Property

        ''' <summary>All columns, or one (Columns(3), Columns("C"), Columns("C:E")).</summary>
        Public ReadOnly Property Columns(Optional Index As Object = Nothing) As Range
            Get
                Dim all = New Range(Me, 1, 1, Limits.MaxRows, Limits.MaxColumns, RangeKind.Columns)
                If Index Is Nothing Then Return all
                Return all.Item(Index)
            End Get
        End Property

        Public ReadOnly Property Rows(Optional Index As Object = Nothing) As Range
            Get
                Dim all = New Range(Me, 1, 1, Limits.MaxRows, Limits.MaxColumns, RangeKind.Rows)
                If Index Is Nothing Then Return all
                Return all.Item(Index)
            End Get
        End Property

        ''' <summary>Range("A1"), Range("A1:D4") or Range(cell1, cell2): the block that holds both.</summary>
        Public ReadOnly Property Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
            Get
                Dim a = ToRange(Cell1)
                If Cell2 Is Nothing Then Return a
                Dim b = ToRange(Cell2)
                Return New Range(Me, Math.Min(a.R1, b.R1), Math.Min(a.C1, b.C1), Math.Max(a.R2, b.R2), Math.Max(a.C2, b.C2), RangeKind.Cells)
            End Get
        End Property

        Private Function ToRange(cell As Object) As Range
            If TypeOf cell Is Range Then Return DirectCast(cell, Range)
            Dim addr = New ExcelAddress(CStr(cell))
            Return New Range(Me, addr.Start.Row, addr.Start.Column, addr.End.Row, addr.End.Column, RangeKind.Cells)
        End Function

        Public ReadOnly Property UsedRange As Range
            Get
                Dim d = Sheet.Dimension
                If d Is Nothing Then Return New Range(Me, 1, 1, 1, 1, RangeKind.Cells)
                Return New Range(Me, d.Start.Row, d.Start.Column, d.End.Row, d.End.Column, RangeKind.Cells)
            End Get
        End Property

        Public Sub Activate()
            Book.ActiveWs = Sheet
            Book.Owner.Active = Book
        End Sub

        ''' <summary>
        ''' Replace is ignored and the sheet simply becomes the active one; in Excel, Replace:=False
        ''' adds the sheet to the sheets already selected.
        ''' </summary>
        Public Sub [Select](Optional Replace As Object = Nothing)
            Activate()
        End Sub

        ''' <summary>Publishes the sheet as a PDF (".pdf" added to a name without it); From/To pick pages.</summary>
        Public Sub ExportAsFixedFormat(Type As XlFixedFormatType, Optional Filename As Object = Nothing, Optional Quality As Object = Nothing,
                                       Optional IncludeDocProperties As Object = Nothing, Optional IgnorePrintAreas As Object = Nothing,
                                       Optional From As Object = Nothing, Optional [To] As Object = Nothing, Optional OpenAfterPublish As Object = Nothing,
                                       Optional FixedFormatExtClassPtr As Object = Nothing)
            ' Quality, IncludeDocProperties and IgnorePrintAreas are not passed on, so they have
            ' no effect here, unlike Excel.
            PdfExport.Export({Sheet}.ToList(), Type, Filename, If(Book.FullName <> "", Book.FullName, Book.Name), From, [To], OpenAfterPublish)
        End Sub
    End Class

    Public Class Worksheet
        Inherits _Worksheet

        Friend Sub New(book As Workbook, sheet As ExcelWorksheet)
            MyBase.New(book, sheet)
        End Sub
    End Class

End Namespace
