Option Strict Off
Imports System.Drawing
Imports OfficeOpenXml
Imports OfficeOpenXml.Style

Namespace Global.WavesEPP

    ''' <summary>
    ''' The cell formatting of SharedExport for the exports that write through EPPlus
    ''' (SingleItemLedgerForm, item_module, which imports WavesEPP). The second argument is the
    ''' horizontal alignment. The styles mean what they mean in SharedExport: TopHeading is a bold
    ''' heading with a thin border round it, SubHeading plain, Ledger italic, Merge a bold merged
    ''' title band from the leftmost filled cell of the row through col.
    ''' </summary>
    Public Module SharedExportEPPlus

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

        Public Sub FormatRow(ByVal row As Integer, ByVal col As Integer, ByVal ws As ExcelWorksheet, ByVal style As StyleExcel,
                             ByVal align As StyleExcelAlign, ByVal colorFont As Color, ByVal colorBack As Color,
                             Optional ByVal iIncreaseFont As Integer = 0)
            Dim rng As ExcelRange
            If style = StyleExcel.Merge Then
                Dim first As Integer = col
                For c As Integer = col - 1 To 1 Step -1
                    Dim v As Object = ws.Cells(row, c).Value
                    If v IsNot Nothing AndAlso CStr(v).Length > 0 Then first = c
                Next
                rng = ws.Cells(row, first, row, col)
                rng.Merge = True
            Else
                rng = ws.Cells(row, col)
            End If
            rng.Style.Font.Size = WelsaVel.SharedExport.BaseFontSize + iIncreaseFont
            rng.Style.Font.Bold = (style = StyleExcel.TopHeading OrElse style = StyleExcel.Merge)
            rng.Style.Font.Italic = (style = StyleExcel.Ledger)
            rng.Style.Font.Color.SetColor(colorFont)
            If colorBack.A <> 0 Then
                rng.Style.Fill.PatternType = ExcelFillStyle.Solid
                rng.Style.Fill.BackgroundColor.SetColor(colorBack)
            End If
            Select Case align
                Case StyleExcelAlign.Centre : rng.Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                Case StyleExcelAlign.Right : rng.Style.HorizontalAlignment = ExcelHorizontalAlignment.Right
                Case Else : rng.Style.HorizontalAlignment = ExcelHorizontalAlignment.Left
            End Select
            If style = StyleExcel.TopHeading Then rng.Style.Border.BorderAround(ExcelBorderStyle.Thin)
        End Sub

    End Module

End Namespace
