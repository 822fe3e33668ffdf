' Stand-in for Microsoft.Office.Interop.Excel.Range, Font, Interior, Borders, Border and Style: a block of
' cells of an EPPlus worksheet; values, formats, merges, widths, fonts and borders go into the EPPlus cells.
Imports System.Drawing
Imports System.Globalization
Imports OfficeOpenXml
Imports OfficeOpenXml.Style

Namespace Global.Microsoft.Office.Interop.Excel

    Friend Enum RangeKind
        Cells
        Columns
        Rows
    End Enum

    Friend Module Limits
        Friend Const MaxRows As Integer = 1048576
        Friend Const MaxColumns As Integer = 16384
    End Module

    Public Class Range
        Implements IEnumerable

        Friend ReadOnly Owner As _Worksheet
        Friend ReadOnly R1, C1, R2, C2 As Integer
        Friend ReadOnly Kind As RangeKind

        Friend Sub New(owner As _Worksheet, r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer, kind As RangeKind)
            If r1 < 1 OrElse c1 < 1 OrElse r2 > MaxRows OrElse c2 > MaxColumns OrElse r2 < r1 OrElse c2 < c1 Then
                Throw New System.Runtime.InteropServices.COMException("Exception from HRESULT: 0x800A03EC (cell " & r1 & "," & c1 & " out of the sheet)", &H800A03EC)
            End If
            Me.Owner = owner
            Me.R1 = r1 : Me.C1 = c1 : Me.R2 = r2 : Me.C2 = c2
            Me.Kind = kind
        End Sub

        Friend ReadOnly Property Sheet As ExcelWorksheet
            Get
                Return Owner.Sheet
            End Get
        End Property

        Friend ReadOnly Property Block As ExcelRange
            Get
                Return Sheet.Cells(R1, C1, R2, C2)
            End Get
        End Property

        Private ReadOnly Property IsSingle As Boolean
            Get
                Return R1 = R2 AndAlso C1 = C2
            End Get
        End Property

        Public ReadOnly Property Worksheet As Worksheet
            Get
                Return DirectCast(Owner, Worksheet)
            End Get
        End Property

        Public ReadOnly Property Row As Integer
            Get
                Return R1
            End Get
        End Property

        Public ReadOnly Property Column As Integer
            Get
                Return C1
            End Get
        End Property

        ''' <summary>
        ''' Both arguments are ignored and the address comes as EPPlus writes it, without $ signs,
        ''' unlike Excel, whose Address gives an absolute address such as $A$1 by default.
        ''' </summary>
        Public ReadOnly Property Address(Optional RowAbsolute As Object = Nothing, Optional ColumnAbsolute As Object = Nothing) As String
            Get
                Return Block.Address
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Select Case Kind
                    Case RangeKind.Columns : Return C2 - C1 + 1
                    Case RangeKind.Rows : Return R2 - R1 + 1
                    Case Else : Return CInt(Math.Min(Integer.MaxValue, CLng(R2 - R1 + 1) * (C2 - C1 + 1)))
                End Select
            End Get
        End Property

        ''' <summary>Item(r, c) is the cell r rows and c columns into the range (1-based); on Columns/Rows, Item(n) or Item("C") is one column/row.</summary>
        Default Public ReadOnly Property Item(RowIndex As Object, Optional ColumnIndex As Object = Nothing) As Range
            Get
                If ColumnIndex Is Nothing Then
                    Select Case Kind
                        Case RangeKind.Columns
                            If TypeOf RowIndex Is String Then
                                Dim s = CStr(RowIndex)
                                If Not s.Contains(":") Then s = s & ":" & s
                                Dim a = New ExcelAddress(s)
                                Return New Range(Owner, R1, a.Start.Column, R2, a.End.Column, RangeKind.Columns)
                            End If
                            Dim c = C1 + CInt(RowIndex) - 1
                            Return New Range(Owner, R1, c, R2, c, RangeKind.Columns)
                        Case RangeKind.Rows
                            If TypeOf RowIndex Is String Then
                                Dim s = CStr(RowIndex)
                                If Not s.Contains(":") Then s = s & ":" & s
                                Dim a = New ExcelAddress(s)
                                Return New Range(Owner, a.Start.Row, C1, a.End.Row, C2, RangeKind.Rows)
                            End If
                            Dim r = R1 + CInt(RowIndex) - 1
                            Return New Range(Owner, r, C1, r, C2, RangeKind.Rows)
                        Case Else
                            If TypeOf RowIndex Is String Then
                                Dim a = New ExcelAddress(CStr(RowIndex))
                                Return New Range(Owner, R1 + a.Start.Row - 1, C1 + a.Start.Column - 1, R1 + a.End.Row - 1, C1 + a.End.Column - 1, RangeKind.Cells)
                            End If
                            Dim n = CLng(RowIndex) - 1
                            Dim w = C2 - C1 + 1
                            Dim cr = CInt(R1 + n \ w), cc = CInt(C1 + n Mod w)
                            Return New Range(Owner, cr, cc, cr, cc, RangeKind.Cells)
                    End Select
                End If
                Dim row = R1 + CInt(RowIndex) - 1
                Dim col As Integer
                If TypeOf ColumnIndex Is String Then
                    col = C1 + New ExcelAddress(CStr(ColumnIndex) & "1").Start.Column - 1
                Else
                    col = C1 + CInt(ColumnIndex) - 1
                End If
                Return New Range(Owner, row, col, row, col, RangeKind.Cells)
            End Get
        End Property

        Public ReadOnly Property Cells(Optional RowIndex As Object = Nothing, Optional ColumnIndex As Object = Nothing) As Range
            Get
                Dim all = New Range(Owner, R1, C1, R2, C2, RangeKind.Cells)
                If RowIndex Is Nothing Then Return all
                Return all.Item(RowIndex, ColumnIndex)
            End Get
        End Property

        Public ReadOnly Property Columns(Optional Index As Object = Nothing) As Range
            Get
                Dim all = New Range(Owner, R1, C1, R2, C2, RangeKind.Columns)
                If Index Is Nothing Then Return all
                Return all.Item(Index)
            End Get
        End Property

        Public ReadOnly Property Rows(Optional Index As Object = Nothing) As Range
            Get
                Dim all = New Range(Owner, R1, C1, R2, C2, RangeKind.Rows)
                If Index Is Nothing Then Return all
                Return all.Item(Index)
            End Get
        End Property

        Public ReadOnly Property EntireColumn As Range
            Get
                Return New Range(Owner, 1, C1, MaxRows, C2, RangeKind.Columns)
            End Get
        End Property

        Public ReadOnly Property EntireRow As Range
            Get
                Return New Range(Owner, R1, 1, R2, MaxColumns, RangeKind.Rows)
            End Get
        End Property

        ' ---- values ----

        ''' <summary>The value of the top-left cell, or a 1-based 2-D array for a block; setting a scalar fills every cell, an array fills the block.</summary>
        Public Property Value(Optional RangeValueDataType As Object = Nothing) As Object
            Get
                ' For a block with more than 100000 cells, the array covers only the cells inside
                ' the sheet's used area, unlike Excel, which returns an array the full size of the
                ' range.
                If IsSingle Then Return Sheet.Cells(R1, C1).Value
                Dim used = UsedPart()
                Dim rows = used.Item3 - used.Item1 + 1, cols = used.Item4 - used.Item2 + 1
                Dim arr = Array.CreateInstance(GetType(Object), {Math.Max(rows, 0), Math.Max(cols, 0)}, {1, 1})
                For r = 1 To rows
                    For c = 1 To cols
                        arr.SetValue(Sheet.Cells(used.Item1 + r - 1, used.Item2 + c - 1).Value, r, c)
                    Next
                Next
                Return arr
            End Get
            Set(v As Object)
                Dim arr = TryCast(v, Array)
                If arr IsNot Nothing AndAlso arr.Rank = 2 Then
                    Dim lr = arr.GetLowerBound(0), lc = arr.GetLowerBound(1)
                    ' Cells beyond a smaller array keep their old values in this stub, unlike
                    ' Excel, which fills them with #N/A.
                    For r = 0 To Math.Min(arr.GetLength(0), R2 - R1 + 1) - 1
                        For c = 0 To Math.Min(arr.GetLength(1), C2 - C1 + 1) - 1
                            Store(Sheet.Cells(R1 + r, C1 + c), arr.GetValue(lr + r, lc + c))
                        Next
                    Next
                    Return
                End If
                If arr IsNot Nothing AndAlso arr.Rank = 1 AndAlso Not TypeOf v Is String Then
                    ' A one-dimensional array fills the first row of the range, as in Excel
                    For c = 0 To Math.Min(arr.Length, C2 - C1 + 1) - 1
                        Store(Sheet.Cells(R1, C1 + c), arr.GetValue(arr.GetLowerBound(0) + c))
                    Next
                    Return
                End If
                Dim u = UsedPart(True)
                For r = u.Item1 To u.Item3
                    For c = u.Item2 To u.Item4
                        Store(Sheet.Cells(r, c), v)
                    Next
                Next
            End Set
        End Property

        Public Property Value2 As Object
            Get
                ' This returns the same as Value, dates included, unlike Excel, whose Value2 gives
                ' dates as serial numbers.
                Return Value
            End Get
            Set(v As Object)
                Value = v
            End Set
        End Property

        ''' <summary>The top-left cell as shown, with its number format.</summary>
        Public ReadOnly Property Text As Object
            Get
                Return Sheet.Cells(R1, C1).Text
            End Get
        End Property

        Public Property Formula As Object
            Get
                Dim cell = Sheet.Cells(R1, C1)
                If cell.Formula <> "" Then Return "=" & cell.Formula
                Return If(cell.Value Is Nothing, "", Convert.ToString(cell.Value, CultureInfo.CurrentCulture))
            End Get
            Set(v As Object)
                Value = v
            End Set
        End Property

        ''' <summary>The part of the range that holds cells: whole columns/rows are cut to the sheet's used rows/columns (or to the range's first cell when nothing is used).</summary>
        Private Function UsedPart(Optional forWrite As Boolean = False) As Tuple(Of Integer, Integer, Integer, Integer)
            Dim r1 = Me.R1, c1 = Me.C1, r2 = Me.R2, c2 = Me.C2
            If CLng(r2 - r1 + 1) * (c2 - c1 + 1) > 100000 Then
                Dim d = Sheet.Dimension
                If d Is Nothing Then
                    If forWrite Then Return Tuple.Create(r1, c1, r1, c1)
                    Return Tuple.Create(r1, c1, r1 - 1, c1 - 1)
                End If
                r2 = Math.Min(r2, d.End.Row) : c2 = Math.Min(c2, d.End.Column)
                r1 = Math.Max(r1, d.Start.Row) : c1 = Math.Max(c1, d.Start.Column)
            End If
            Return Tuple.Create(r1, c1, r2, c2)
        End Function

        ''' <summary>Puts a value in a cell as Excel takes it through Value: "=..." is a formula, text that reads as a number
        ''' becomes the number unless the cell is formatted as text ("@"), a date gets a date format.</summary>
        Friend Shared Sub Store(cell As ExcelRange, v As Object)
            If v Is Nothing OrElse TypeOf v Is DBNull Then
                cell.Value = Nothing
                Return
            End If
            If TypeOf v Is String Then
                Dim s = CStr(v)
                If s.Length > 1 AndAlso s.StartsWith("=") Then
                    cell.Formula = s.Substring(1)
                    Return
                End If
                Dim d As Double
                If cell.Style.Numberformat.Format <> "@" AndAlso s.Trim() <> "" AndAlso
                   Double.TryParse(s, NumberStyles.Float Or NumberStyles.AllowThousands, CultureInfo.CurrentCulture, d) Then
                    cell.Value = d
                Else
                    cell.Value = s
                End If
                Return
            End If
            If TypeOf v Is Date Then
                cell.Value = v
                ' The fixed day-month-year format is used only in this stub; Excel picks a date
                ' format from the system's date settings.
                If cell.Style.Numberformat.NumFmtID = 0 Then cell.Style.Numberformat.Format = "dd-mm-yyyy"
                Return
            End If
            If TypeOf v Is Decimal OrElse TypeOf v Is Single Then
                cell.Value = Convert.ToDouble(v)
                Return
            End If
            If TypeOf v Is Color Then
                Throw New ArgumentException("A Color can't be a cell value.")
            End If
            cell.Value = v
        End Sub

        Public Sub Clear()
            Block.Clear()
        End Sub

        Public Sub ClearContents()
            Dim u = UsedPart()
            For r = u.Item1 To u.Item3
                For c = u.Item2 To u.Item4
                    Sheet.Cells(r, c).Value = Nothing
                Next
            Next
        End Sub

        ' ---- merging ----

        ''' <summary>True merges the range into one cell (a merge it overlaps is taken in), False splits the merges in it.</summary>
        Public Property MergeCells As Object
            Get
                ' Any overlap with a merge gives True in this stub, unlike Excel, which gives True
                ' only when the whole range is one merged area and Null when it is partly merged.
                Return Sheet.MergedCells.Any(Function(a) a IsNot Nothing AndAlso Overlaps(New ExcelAddress(a)))
            End Get
            Set(v As Object)
                If CBool(v) Then
                    Merge()
                Else
                    UnMerge()
                End If
            End Set
        End Property

        Private Function Overlaps(a As ExcelAddress) As Boolean
            Return a.Start.Row <= R2 AndAlso a.End.Row >= R1 AndAlso a.Start.Column <= C2 AndAlso a.End.Column >= C1
        End Function

        ''' <summary>
        ''' Across is ignored, unlike Excel, where Across True merges each row of the range into its
        ''' own cell.
        ''' </summary>
        Public Sub Merge(Optional Across As Object = Nothing)
            If IsSingle Then Return
            Dim r1 = Me.R1, c1 = Me.C1, r2 = Me.R2, c2 = Me.C2
            For Each a In Sheet.MergedCells.Where(Function(m) m IsNot Nothing).ToList()
                Dim ad = New ExcelAddress(a)
                If Overlaps(ad) Then
                    r1 = Math.Min(r1, ad.Start.Row) : c1 = Math.Min(c1, ad.Start.Column)
                    r2 = Math.Max(r2, ad.End.Row) : c2 = Math.Max(c2, ad.End.Column)
                    Sheet.Cells(a).Merge = False
                End If
            Next
            Sheet.Cells(r1, c1, r2, c2).Merge = True
        End Sub

        Public Sub UnMerge()
            For Each a In Sheet.MergedCells.Where(Function(m) m IsNot Nothing).ToList()
                If Overlaps(New ExcelAddress(a)) Then Sheet.Cells(a).Merge = False
            Next
        End Sub

        ' ---- formats ----

        Public Property NumberFormat As Object
            Get
                ' This reads only the top-left cell, unlike Excel, which returns Null when the
                ' cells have different formats. WrapText, the alignments, Orientation,
                ' ColumnWidth, RowHeight and the Font, Interior and Border getters read only one
                ' cell or border in the same way.
                Return Sheet.Cells(R1, C1).Style.Numberformat.Format
            End Get
            Set(v As Object)
                Block.Style.Numberformat.Format = CStr(v)
            End Set
        End Property

        ''' <summary>The range's style; its NumberFormat is applied to the range's cells.</summary>
        Public ReadOnly Property Style As Style
            Get
                Return New Style(Me)
            End Get
        End Property

        Public Property ColumnWidth As Object
            Get
                Return Sheet.Column(C1).Width
            End Get
            Set(v As Object)
                For c = C1 To C2
                    Sheet.Column(c).Width = CDbl(v)
                Next
            End Set
        End Property

        Public Property RowHeight As Object
            Get
                Return Sheet.Row(R1).Height
            End Get
            Set(v As Object)
                ' At most 100001 rows get the new height in this stub, unlike Excel, which sets
                ' every row of the range.
                For r = R1 To Math.Min(R2, R1 + 100000)
                    Sheet.Row(r).Height = CDbl(v)
                Next
            End Set
        End Property

        Public Property WrapText As Object
            Get
                Return Sheet.Cells(R1, C1).Style.WrapText
            End Get
            Set(v As Object)
                Block.Style.WrapText = CBool(v)
            End Set
        End Property

        Public Property HorizontalAlignment As Object
            Get
                Select Case Sheet.Cells(R1, C1).Style.HorizontalAlignment
                    Case ExcelHorizontalAlignment.Left : Return XlHAlign.xlHAlignLeft
                    Case ExcelHorizontalAlignment.Center : Return XlHAlign.xlHAlignCenter
                    Case ExcelHorizontalAlignment.Right : Return XlHAlign.xlHAlignRight
                    Case ExcelHorizontalAlignment.Justify : Return XlHAlign.xlHAlignJustify
                    Case ExcelHorizontalAlignment.Fill : Return XlHAlign.xlHAlignFill
                    Case ExcelHorizontalAlignment.CenterContinuous : Return XlHAlign.xlHAlignCenterAcrossSelection
                    Case ExcelHorizontalAlignment.Distributed : Return XlHAlign.xlHAlignDistributed
                    Case Else : Return XlHAlign.xlHAlignGeneral
                End Select
            End Get
            Set(v As Object)
                Dim a As ExcelHorizontalAlignment
                Select Case CInt(v)
                    Case XlHAlign.xlHAlignLeft : a = ExcelHorizontalAlignment.Left
                    Case XlHAlign.xlHAlignCenter : a = ExcelHorizontalAlignment.Center
                    Case XlHAlign.xlHAlignRight : a = ExcelHorizontalAlignment.Right
                    Case XlHAlign.xlHAlignJustify : a = ExcelHorizontalAlignment.Justify
                    Case XlHAlign.xlHAlignFill : a = ExcelHorizontalAlignment.Fill
                    Case XlHAlign.xlHAlignCenterAcrossSelection : a = ExcelHorizontalAlignment.CenterContinuous
                    Case XlHAlign.xlHAlignDistributed : a = ExcelHorizontalAlignment.Distributed
                    Case Else : a = ExcelHorizontalAlignment.General
                End Select
                Block.Style.HorizontalAlignment = a
            End Set
        End Property

        Public Property VerticalAlignment As Object
            Get
                Select Case Sheet.Cells(R1, C1).Style.VerticalAlignment
                    Case ExcelVerticalAlignment.Top : Return XlVAlign.xlVAlignTop
                    Case ExcelVerticalAlignment.Center : Return XlVAlign.xlVAlignCenter
                    Case ExcelVerticalAlignment.Justify : Return XlVAlign.xlVAlignJustify
                    Case ExcelVerticalAlignment.Distributed : Return XlVAlign.xlVAlignDistributed
                    Case Else : Return XlVAlign.xlVAlignBottom
                End Select
            End Get
            Set(v As Object)
                Dim a As ExcelVerticalAlignment
                Select Case CInt(v)
                    Case XlVAlign.xlVAlignTop : a = ExcelVerticalAlignment.Top
                    Case XlVAlign.xlVAlignCenter : a = ExcelVerticalAlignment.Center
                    Case XlVAlign.xlVAlignJustify : a = ExcelVerticalAlignment.Justify
                    Case XlVAlign.xlVAlignDistributed : a = ExcelVerticalAlignment.Distributed
                    Case Else : a = ExcelVerticalAlignment.Bottom
                End Select
                Block.Style.VerticalAlignment = a
            End Set
        End Property

        ''' <summary>Text angle in degrees (-90 to 90), or Excel's xlHorizontal/xlVertical/xlUpward/xlDownward.</summary>
        Public Property Orientation As Object
            Get
                Dim t = Sheet.Cells(R1, C1).Style.TextRotation
                If t = 255 Then Return -4166
                Return If(t > 90, 90 - t, t)
            End Get
            Set(v As Object)
                Dim deg = CInt(v)
                Dim t As Integer
                Select Case deg
                    Case -4128 : t = 0
                    Case -4166 : t = 255
                    Case -4171 : t = 90
                    Case -4170 : t = 180
                    Case Else : t = If(deg < 0, 90 - deg, deg)
                End Select
                Block.Style.TextRotation = t
            End Set
        End Property

        Public ReadOnly Property Font As Font
            Get
                Return New Font(Me)
            End Get
        End Property

        Public ReadOnly Property Interior As Interior
            Get
                Return New Interior(Me)
            End Get
        End Property

        Public ReadOnly Property Borders As Borders
            Get
                Return New Borders(Me)
            End Get
        End Property

        ''' <summary>Fits the widths of the range's columns to the cells that hold values (rows: their heights follow the text again).</summary>
        Public Sub AutoFit()
            If Kind = RangeKind.Rows Then
                For r = R1 To Math.Min(R2, If(Sheet.Dimension Is Nothing, R1, Sheet.Dimension.End.Row))
                    Sheet.Row(r).CustomHeight = False
                Next
                Return
            End If
            Dim d = Sheet.Dimension
            If d Is Nothing Then Return
            ' A plain block of cells is fitted as if it were its columns, unlike Excel, whose
            ' AutoFit raises an error unless the range is rows or columns.
            Dim fromCol = Math.Max(C1, d.Start.Column), toCol = Math.Min(C2, d.End.Column)
            If toCol < fromCol Then Return
            Sheet.Cells(d.Start.Row, fromCol, d.End.Row, toCol).AutoFitColumns()
        End Sub

        Public Sub [Select]()
            Owner.Activate()
            Sheet.Select(Block.Address)
        End Sub

        Public Sub Activate()
            [Select]()
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Dim items As New List(Of Range)
            Select Case Kind
                Case RangeKind.Columns
                    For c = C1 To C2
                        items.Add(New Range(Owner, R1, c, R2, c, RangeKind.Columns))
                    Next
                Case RangeKind.Rows
                    For r = R1 To R2
                        items.Add(New Range(Owner, r, C1, r, C2, RangeKind.Rows))
                    Next
                Case Else
                    ' For a block with more than 100000 cells, only the cells inside the used area
                    ' are enumerated, unlike Excel, which goes through every cell of the range.
                    Dim u = UsedPart()
                    For r = u.Item1 To u.Item3
                        For c = u.Item2 To u.Item4
                            items.Add(New Range(Owner, r, c, r, c, RangeKind.Cells))
                        Next
                    Next
            End Select
            Return items.GetEnumerator()
        End Function

        ''' <summary>Excel's colour numbers are BGR (red + green*256 + blue*65536); a System.Drawing.Color is taken as it is.</summary>
        Friend Shared Function ToColor(v As Object) As Color
            If TypeOf v Is Color Then Return DirectCast(v, Color)
            Dim n = CLng(v)
            Return Color.FromArgb(CInt(n And &HFF), CInt((n >> 8) And &HFF), CInt((n >> 16) And &HFF))
        End Function

        Friend Shared Function FromRgb(argb As String) As Double
            ' No colour gives 0 (black) in this stub, so an unfilled cell's Interior.Color reads 0
            ' here, unlike Excel, which gives 16777215 (white).
            If String.IsNullOrEmpty(argb) Then Return 0
            Dim n = Convert.ToInt32(argb.Substring(Math.Max(0, argb.Length - 6)), 16)
            Return ((n >> 16) And &HFF) + ((n >> 8) And &HFF) * 256.0 + (n And &HFF) * 65536.0
        End Function
    End Class

    Public Class Style
        Private ReadOnly range As Range

        Friend Sub New(range As Range)
            Me.range = range
        End Sub

        Public Property NumberFormat As Object
            Get
                Return range.NumberFormat
            End Get
            Set(v As Object)
                range.NumberFormat = v
            End Set
        End Property
    End Class

    Public Class Font
        Private ReadOnly range As Range

        Friend Sub New(range As Range)
            Me.range = range
        End Sub

        Private ReadOnly Property First As ExcelFont
            Get
                Return range.Sheet.Cells(range.R1, range.C1).Style.Font
            End Get
        End Property

        Private ReadOnly Property All As ExcelFont
            Get
                Return range.Block.Style.Font
            End Get
        End Property

        Public Property Name As Object
            Get
                Return First.Name
            End Get
            Set(v As Object)
                All.Name = CStr(v)
            End Set
        End Property

        Public Property Size As Object
            Get
                Return CDbl(First.Size)
            End Get
            Set(v As Object)
                All.Size = CSng(v)
            End Set
        End Property

        Public Property Bold As Object
            Get
                Return First.Bold
            End Get
            Set(v As Object)
                All.Bold = CBool(v)
            End Set
        End Property

        Public Property Italic As Object
            Get
                Return First.Italic
            End Get
            Set(v As Object)
                All.Italic = CBool(v)
            End Set
        End Property

        Public Property Underline As Object
            Get
                Return First.UnderLine
            End Get
            Set(v As Object)
                ' Excel's xlUnderlineStyleNone is -4142; any other style underlines
                All.UnderLine = Not (TypeOf v Is Boolean AndAlso Not CBool(v)) AndAlso Not (Not TypeOf v Is Boolean AndAlso CInt(v) = -4142)
            End Set
        End Property

        Public Property Color As Object
            Get
                Return Range.FromRgb(First.Color.Rgb)
            End Get
            Set(v As Object)
                All.Color.SetColor(Range.ToColor(v))
            End Set
        End Property
    End Class

    Public Class Interior
        Private ReadOnly range As Range

        Friend Sub New(range As Range)
            Me.range = range
        End Sub

        Public Property Color As Object
            Get
                Return Range.FromRgb(range.Sheet.Cells(range.R1, range.C1).Style.Fill.BackgroundColor.Rgb)
            End Get
            Set(v As Object)
                Dim fill = range.Block.Style.Fill
                fill.PatternType = ExcelFillStyle.Solid
                fill.BackgroundColor.SetColor(Range.ToColor(v))
            End Set
        End Property
    End Class

    ''' <summary>The borders of a range: Borders(edge) is one; LineStyle/Weight/Color here set every border of every cell.</summary>
    Public Class Borders
        Private ReadOnly range As Range

        Friend Sub New(range As Range)
            Me.range = range
        End Sub

        Default Public ReadOnly Property Item(Index As XlBordersIndex) As Border
            Get
                Return New Border(range, {Index})
            End Get
        End Property

        Private ReadOnly Property Every As Border
            Get
                Return New Border(range, {XlBordersIndex.xlEdgeLeft, XlBordersIndex.xlEdgeTop, XlBordersIndex.xlEdgeBottom, XlBordersIndex.xlEdgeRight,
                                          XlBordersIndex.xlInsideVertical, XlBordersIndex.xlInsideHorizontal})
            End Get
        End Property

        Public Property LineStyle As Object
            Get
                Return Every.LineStyle
            End Get
            Set(v As Object)
                Every.LineStyle = v
            End Set
        End Property

        Public Property Weight As Object
            Get
                Return Every.Weight
            End Get
            Set(v As Object)
                Every.Weight = v
            End Set
        End Property

        Public Property Color As Object
            Get
                Return Every.Color
            End Get
            Set(v As Object)
                Every.Color = v
            End Set
        End Property
    End Class

    Public Class Border
        Private ReadOnly range As Range
        Private ReadOnly edges As XlBordersIndex()

        Friend Sub New(range As Range, edges As XlBordersIndex())
            Me.range = range
            Me.edges = edges
        End Sub

        ''' <summary>The EPPlus border items that make up the edges (the bottom of the last row for xlEdgeBottom, and so on).</summary>
        Private Iterator Function Items() As IEnumerable(Of ExcelBorderItem)
            Dim s = range.Sheet
            Dim r1 = range.R1, c1 = range.C1, r2 = range.R2, c2 = range.C2
            For Each e In edges
                Select Case e
                    Case XlBordersIndex.xlEdgeTop : Yield s.Cells(r1, c1, r1, c2).Style.Border.Top
                    Case XlBordersIndex.xlEdgeBottom : Yield s.Cells(r2, c1, r2, c2).Style.Border.Bottom
                    Case XlBordersIndex.xlEdgeLeft : Yield s.Cells(r1, c1, r2, c1).Style.Border.Left
                    Case XlBordersIndex.xlEdgeRight : Yield s.Cells(r1, c2, r2, c2).Style.Border.Right
                    Case XlBordersIndex.xlInsideVertical : If c2 > c1 Then Yield s.Cells(r1, c1, r2, c2 - 1).Style.Border.Right
                    Case XlBordersIndex.xlInsideHorizontal : If r2 > r1 Then Yield s.Cells(r1, c1, r2 - 1, c2).Style.Border.Bottom
                    Case XlBordersIndex.xlDiagonalDown, XlBordersIndex.xlDiagonalUp
                        Dim b = s.Cells(r1, c1, r2, c2).Style.Border
                        If e = XlBordersIndex.xlDiagonalDown Then b.DiagonalDown = True Else b.DiagonalUp = True
                        Yield b.Diagonal
                End Select
            Next
        End Function

        Private Function FirstStyle() As ExcelBorderStyle
            For Each i In Items()
                Return i.Style
            Next
            Return ExcelBorderStyle.None
        End Function

        Private Shared Function WeightOf(st As ExcelBorderStyle) As XlBorderWeight
            Select Case st
                Case ExcelBorderStyle.Hair : Return XlBorderWeight.xlHairline
                Case ExcelBorderStyle.Medium, ExcelBorderStyle.MediumDashed, ExcelBorderStyle.MediumDashDot, ExcelBorderStyle.MediumDashDotDot : Return XlBorderWeight.xlMedium
                Case ExcelBorderStyle.Thick : Return XlBorderWeight.xlThick
                Case Else : Return XlBorderWeight.xlThin
            End Select
        End Function

        Private Shared Function LineOf(st As ExcelBorderStyle) As XlLineStyle
            Select Case st
                Case ExcelBorderStyle.None : Return XlLineStyle.xlLineStyleNone
                Case ExcelBorderStyle.Dashed, ExcelBorderStyle.MediumDashed : Return XlLineStyle.xlDash
                Case ExcelBorderStyle.Dotted : Return XlLineStyle.xlDot
                Case ExcelBorderStyle.Double : Return XlLineStyle.xlDouble
                Case ExcelBorderStyle.DashDot, ExcelBorderStyle.MediumDashDot : Return XlLineStyle.xlDashDot
                Case ExcelBorderStyle.DashDotDot, ExcelBorderStyle.MediumDashDotDot : Return XlLineStyle.xlDashDotDot
                Case Else : Return XlLineStyle.xlContinuous
            End Select
        End Function

        Private Shared Function Combine(line As XlLineStyle, weight As XlBorderWeight) As ExcelBorderStyle
            Dim medium = weight = XlBorderWeight.xlMedium OrElse weight = XlBorderWeight.xlThick
            Select Case line
                Case XlLineStyle.xlLineStyleNone : Return ExcelBorderStyle.None
                Case XlLineStyle.xlDash : Return If(medium, ExcelBorderStyle.MediumDashed, ExcelBorderStyle.Dashed)
                Case XlLineStyle.xlDot : Return ExcelBorderStyle.Dotted
                Case XlLineStyle.xlDouble : Return ExcelBorderStyle.Double
                Case XlLineStyle.xlDashDot, XlLineStyle.xlSlantDashDot : Return If(medium, ExcelBorderStyle.MediumDashDot, ExcelBorderStyle.DashDot)
                Case XlLineStyle.xlDashDotDot : Return If(medium, ExcelBorderStyle.MediumDashDotDot, ExcelBorderStyle.DashDotDot)
                Case Else
                    Select Case weight
                        Case XlBorderWeight.xlHairline : Return ExcelBorderStyle.Hair
                        Case XlBorderWeight.xlMedium : Return ExcelBorderStyle.Medium
                        Case XlBorderWeight.xlThick : Return ExcelBorderStyle.Thick
                        Case Else : Return ExcelBorderStyle.Thin
                    End Select
            End Select
        End Function

        Public Property LineStyle As Object
            Get
                Return LineOf(FirstStyle())
            End Get
            Set(v As Object)
                Dim cur = FirstStyle()
                Dim st = Combine(CType(CInt(v), XlLineStyle), If(cur = ExcelBorderStyle.None, XlBorderWeight.xlThin, WeightOf(cur)))
                For Each i In Items()
                    i.Style = st
                Next
            End Set
        End Property

        Public Property Weight As Object
            Get
                Return WeightOf(FirstStyle())
            End Get
            Set(v As Object)
                Dim cur = FirstStyle()
                Dim st = Combine(If(cur = ExcelBorderStyle.None, XlLineStyle.xlContinuous, LineOf(cur)), CType(CInt(v), XlBorderWeight))
                For Each i In Items()
                    i.Style = st
                Next
            End Set
        End Property

        Public Property Color As Object
            Get
                For Each i In Items()
                    Return Range.FromRgb(i.Color.Rgb)
                Next
                Return 0
            End Get
            Set(v As Object)
                For Each i In Items()
                    If i.Style = ExcelBorderStyle.None Then i.Style = ExcelBorderStyle.Thin
                    i.Color.SetColor(Range.ToColor(v))
                Next
            End Set
        End Property
    End Class

End Namespace
