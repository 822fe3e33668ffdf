Option Strict Off
Imports System.Drawing

''' <summary>
''' Cell formatting for the report exports. The exports write a value into a cell of an Excel
''' worksheet and then call one of these routines with the row, the column and the sheet, so the
''' sheet stays late-bound (Excel.Worksheet, or the EPPlus ExcelWorksheet for the overloads that
''' take a StyleExcelAlign).
''' The first style says what the cell is: TopHeading (bold heading), SubHeading (plain text),
''' Ledger (italic), Merge (bold, merged and centred title band). The second style gives the frame:
''' TopHeading draws a thin border round the cell, SubHeading a thin bottom edge, Ledger and Merge
''' none. The font is 10 points plus iIncreaseFont, as in SharedFunctions.FormatRow.
''' </summary>
Public Module SharedExport

    Public Enum StyleExcel
        TopHeading
        SubHeading
        Ledger
        Merge
    End Enum

    Public Enum StyleExcelAlign
        Left
        Centre
        Right
    End Enum

    Public Enum FontStype
        Bold
        Italic
    End Enum

    ' Excel's own constants (XlBordersIndex, XlLineStyle, XlBorderWeight, XlHAlign).
    Private Const xlEdgeLeft As Integer = 7
    Private Const xlEdgeTop As Integer = 8
    Private Const xlEdgeBottom As Integer = 9
    Private Const xlEdgeRight As Integer = 10
    Private Const xlContinuous As Integer = 1
    Private Const xlThin As Integer = 2
    Private Const xlHAlignCenter As Integer = -4108

    Public Const BaseFontSize As Integer = 10

    ''' <summary>
    ''' Formats the cell (row, col). With StyleExcel.Merge the title band is merged: from the
    ''' leftmost filled cell of the row before col (the exports write the title in column 1 or 2
    ''' and pass the last column of the report) through col.
    ''' </summary>
    Public Sub FormatRow(ByVal row As Integer, ByVal col As Integer, ByVal sheet As Object, ByVal style As StyleExcel,
                         ByVal frame As StyleExcel, ByVal colorFont As Color, ByVal colorBack As Color,
                         Optional ByVal iIncreaseFont As Integer = 0)
        Dim rng As Object
        If style = StyleExcel.Merge Then
            rng = sheet.Range(sheet.Cells(row, TitleStart(row, col, sheet)), sheet.Cells(row, col))
        Else
            rng = sheet.Cells(row, col)
        End If
        ApplyStyle(rng, style, frame, colorFont, colorBack, iIncreaseFont)
    End Sub

    ''' <summary>Formats the cells of one row from col through toCol and merges them.</summary>
    Public Sub FormatRow_Merge(ByVal row As Integer, ByVal col As Integer, ByVal sheet As Object, ByVal style As StyleExcel,
                               ByVal frame As StyleExcel, ByVal colorFont As Color, ByVal colorBack As Color,
                               ByVal iIncreaseFont As Integer, ByVal toCol As Integer)
        Dim rng As Object = sheet.Range(sheet.Cells(row, col), sheet.Cells(row, toCol))
        rng.MergeCells = True
        ApplyStyle(rng, style, frame, colorFont, colorBack, iIncreaseFont)
    End Sub

    ''' <summary>Formats the cells of one column from row through toRow and merges them.</summary>
    Public Sub FormatColumn_Merge(ByVal row As Integer, ByVal col As Integer, ByVal sheet As Object, ByVal style As StyleExcel,
                                  ByVal frame As StyleExcel, ByVal colorFont As Color, ByVal colorBack As Color,
                                  ByVal iIncreaseFont As Integer, ByVal toRow As Integer)
        Dim rng As Object = sheet.Range(sheet.Cells(row, col), sheet.Cells(toRow, col))
        rng.MergeCells = True
        ApplyStyle(rng, style, frame, colorFont, colorBack, iIncreaseFont)
    End Sub

    ''' <summary>
    ''' The profit and loss layout: the font style is given apart. A Merge cell spans col through
    ''' col + mergeCols; any other style formats the one cell.
    ''' </summary>
    Public Sub FormatRow_Merge_PL(ByVal row As Integer, ByVal col As Integer, ByVal sheet As Object, ByVal style As StyleExcel,
                                  ByVal frame As StyleExcel, ByVal colorFont As Color, ByVal colorBack As Color,
                                  ByVal fontStyle As FontStype, ByVal iIncreaseFont As Integer, ByVal mergeCols As Integer)
        Dim rng As Object
        If style = StyleExcel.Merge Then
            rng = sheet.Range(sheet.Cells(row, col), sheet.Cells(row, col + mergeCols))
            rng.MergeCells = True
        Else
            rng = sheet.Cells(row, col)
        End If
        ApplyStyle(rng, style, frame, colorFont, colorBack, iIncreaseFont)
        rng.Font.Bold = (fontStyle = FontStype.Bold)
        rng.Font.Italic = (fontStyle = FontStype.Italic)
    End Sub

    ''' <summary>The EPPlus exports (item_module): the second argument is the alignment.</summary>
    Public Sub FormatRow(ByVal row As Integer, ByVal col As Integer, ByVal sheet As OfficeOpenXml.ExcelWorksheet, ByVal style As StyleExcel,
                         ByVal align As StyleExcelAlign, ByVal colorFont As Color, ByVal colorBack As Color,
                         Optional ByVal iIncreaseFont As Integer = 0)
        Global.WavesEPP.SharedExportEPPlus.FormatRow(row, col, sheet, CType(CInt(style), Global.WavesEPP.SharedExportEPPlus.StyleExcel),
                                                     CType(CInt(align), Global.WavesEPP.SharedExportEPPlus.StyleExcelAlign),
                                                     colorFont, colorBack, iIncreaseFont)
    End Sub

    ''' <summary>
    ''' The column where a merged title band starts: the leftmost cell before col that holds a
    ''' value, else col itself.
    ''' </summary>
    Friend Function TitleStart(ByVal row As Integer, ByVal col As Integer, ByVal sheet As Object) As Integer
        Dim first As Integer = col
        For c As Integer = col - 1 To 1 Step -1
            Dim v As Object = sheet.Cells(row, c).Value
            If v IsNot Nothing AndAlso Not IsDBNull(v) AndAlso CStr(v).Length > 0 Then first = c
        Next
        Return first
    End Function

    Private Sub ApplyStyle(ByVal rng As Object, ByVal style As StyleExcel, ByVal frame As StyleExcel,
                           ByVal colorFont As Color, ByVal colorBack As Color, ByVal iIncreaseFont As Integer)
        rng.Font.Size = BaseFontSize + iIncreaseFont
        rng.Font.Bold = (style = StyleExcel.TopHeading OrElse style = StyleExcel.Merge)
        rng.Font.Italic = (style = StyleExcel.Ledger)
        rng.Font.Color = ColorTranslator.ToOle(colorFont)
        ' A transparent back colour leaves the cell unfilled.
        If colorBack.A <> 0 Then rng.Interior.Color = ColorTranslator.ToOle(colorBack)
        If style = StyleExcel.Merge Then
            rng.MergeCells = True
            rng.HorizontalAlignment = xlHAlignCenter
        End If
        Select Case frame
            Case StyleExcel.TopHeading
                For Each edge As Integer In {xlEdgeLeft, xlEdgeTop, xlEdgeBottom, xlEdgeRight}
                    rng.Borders(edge).LineStyle = xlContinuous
                    rng.Borders(edge).Weight = xlThin
                Next
            Case StyleExcel.SubHeading
                rng.Borders(xlEdgeBottom).LineStyle = xlContinuous
                rng.Borders(xlEdgeBottom).Weight = xlThin
        End Select
    End Sub

End Module
