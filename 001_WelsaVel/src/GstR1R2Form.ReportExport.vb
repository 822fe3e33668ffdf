' Exports the on-screen GST summary grid to an Excel workbook built with EPPlus, saved under an
' Exports folder beside the application. ReportExport writes five merged title rows from company
' fields and form labels, then a styled column header, one sheet row per grid row and a footer
' credit line, and then saves the package. The caller's OpenMode decides whether the saved file is
' opened in its associated application or only reported in a message box. The wait cursor set at
' the start is restored in Finally on every path.
Imports System.Net.Http
Imports Newtonsoft
Imports System.Web.Script.Serialization
Imports MaterialSkin
Imports MaterialSkin.Controls
Imports WavesControlsLib
Imports OfficeOpenXml
Imports OfficeOpenXml.Style
Imports System.IO
Imports TaxProEWB.API
Imports System.DirectoryServices
Imports MimeKit
Imports System.Management
Imports WavesWhatsApp

Partial Public Class GstR1R2Form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' OpenMode "excel" opens the saved workbook; any other value, including Nothing, only shows
    ''' the save path.
    ''' </summary>
    Public Sub ReportExport(OpenMode As String)
        ' The name joins the cleaned company name, year, period, date and an unpadded time, so
        ' 14:05:09 gives "_14_5_9"; the time part keeps repeated exports in the same day apart.
        Dim Filename As String = Trim(ReplaceSpecialChar(compname)) & "_" & LblYear.Text & "_" & LblPeriod.Text & "_" & Now.Date.ToString("yyyyMMdd") & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
        Dim Filepath As String = Path.Combine(My.Application.Info.DirectoryPath, "Exports")
        ' The folder must exist before the package is saved to a file inside it.
        If Not Directory.Exists(Filepath) Then Directory.CreateDirectory(Filepath)
        Dim FullFileName As String = Path.Combine(Filepath, "GST_" & Filename & ".xlsx")
        Try
            Cursor = Cursors.WaitCursor
            Dim FI As New FileInfo(FullFileName)
            Using MyExcel As New ExcelPackage(FI)
                With MyExcel
                    Dim ExSheet As ExcelWorksheet = .Workbook.Worksheets.Add("Report")
                    ExSheet.Column(1).Width = 10
                    ExSheet.Column(2).Width = 40
                    ExSheet.Column(2).Style.WrapText = True
                    For ColNo = 3 To 8
                        ExSheet.Column(ColNo).Width = 20
                    Next
                    Dim I As Integer = 1, J As Integer = 8

                    ExSheet.Cells(I, 1, I, J).Merge = True    '1st Row
                    ExSheet.Cells(I, 1).Value = CompanyModule.compname
                    With ExSheet.Cells(I, 1).Style
                        .HorizontalAlignment = ExcelHorizontalAlignment.Center    'Horizontal Alignment Center
                        .Font.Size = 14
                        .Font.Bold = True

                    End With

                    I = I + 1
                    ExSheet.Cells(I, 1, I, J).Merge = True  '2nd Row
                    ExSheet.Cells(I, 1).Value = CompanyModule.companyadd
                    ExSheet.Cells(I, 1).Style.HorizontalAlignment = ExcelHorizontalAlignment.Center

                    I = I + 1
                    ExSheet.Cells(I, 1, I, J).Merge = True  '3rd Row
                    ExSheet.Cells(I, 1).Value = CompanyModule.companyAdd1 & " " & CompanyModule.companyAdd2
                    ExSheet.Cells(I, 1).Style.HorizontalAlignment = ExcelHorizontalAlignment.Center

                    I = I + 1
                    ExSheet.Cells(I, 1, I, J).Merge = True  '4th Row
                    ExSheet.Cells(I, 1).Value = LblTitle.Text
                    With ExSheet.Cells(I, 1).Style
                        .HorizontalAlignment = ExcelHorizontalAlignment.Center

                        .Font.Bold = True
                        .Font.Size = 12

                    End With

                    I = I + 1
                    ExSheet.Cells(I, 1, I, J).Merge = True  '5th Row
                    ExSheet.Cells(I, 1).Value = "GSTIN: " & LblGstin.Text & "   Year: " & LblYear.Text & "   Period: " & LblPeriod.Text
                    ExSheet.Cells(I, 1).Style.HorizontalAlignment = ExcelHorizontalAlignment.Center

                    I = I + 1
                    ' These eight labels make the header in row 6; vbNewLine together with
                    ' WrapText splits each label over two lines in its cell.
                    Dim s_ar() As String = {"S.No.", "Section Name", "Number of" & vbNewLine & "Invoice", "Assesable" & vbNewLine & "Value", "Integrated" & vbNewLine & "Tax (IGST)", "Central" & vbNewLine & "Tax (CGST)", "State/UT" & vbNewLine & "Tax (SGST)", "Cess"}
                    For c = 0 To s_ar.Length - 1
                        ExSheet.Cells(I, c + 1).Value = s_ar(c)
                        ExSheet.Cells(I, c + 1).Style.WrapText = True
                        With ExSheet.Cells(I, c + 1).Style
                            .Fill.PatternType = ExcelFillStyle.Solid
                            .Fill.BackgroundColor.SetColor(ColorTranslator.FromOle(RGB(254, 197, 48)))
                            .Font.Color.SetColor(Color.Black)
                            .Font.Bold = True
                            .VerticalAlignment = ExcelVerticalAlignment.Center
                            ' Header alignment follows the data below: column 1 (c=0) and column 3
                            ' (c=2) are centred, the name column is left-aligned and the five
                            ' amount columns (c=3 to 7) are right-aligned.
                            If c = 1 Then
                                .HorizontalAlignment = ExcelHorizontalAlignment.Left        'Left
                            ElseIf c > 2 Then
                                .HorizontalAlignment = ExcelHorizontalAlignment.Right         'Right
                            Else
                                .HorizontalAlignment = ExcelHorizontalAlignment.Center        'center
                            End If
                        End With
                    Next

                    ' Data starts at row 7 and reads cells by column name, so a missing column
                    ' such as "taxable" throws and ends in the Catch below.
                    For i2 As Integer = 0 To DGV.Rows.Count - 1
                        I = I + 1
                        ExSheet.Cells(I, 1).Value = DGV.Rows(i2).Cells("sno").Value
                        ExSheet.Cells(I, 1).Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                        ExSheet.Cells(I, 2).Value = DGV.Rows(i2).Cells("descp").Value
                        ExSheet.Cells(I, 2).Style.HorizontalAlignment = ExcelHorizontalAlignment.Left
                        ExSheet.Cells(I, 3).Value = Val(DGV.Rows(i2).Cells("nos").Value)
                        ExSheet.Cells(I, 3).Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                        ' Commas are removed first because Val stops at the first character it
                        ' cannot read: "1,234.50" would give 1, but "1234.50" gives 1234.5, which
                        ' is stored as a number and not as text.
                        ExSheet.Cells(I, 4).Value = Val(Replace(DGV.Rows(i2).Cells("taxable").Value, ",", ""))
                        ExSheet.Cells(I, 5).Value = Val(Replace(DGV.Rows(i2).Cells("igst").Value, ",", ""))
                        ExSheet.Cells(I, 6).Value = Val(Replace(DGV.Rows(i2).Cells("cgst").Value, ",", ""))
                        ExSheet.Cells(I, 7).Value = Val(Replace(DGV.Rows(i2).Cells("sgst").Value, ",", ""))
                        ExSheet.Cells(I, 8).Value = Val(Replace(DGV.Rows(i2).Cells("cess").Value, ",", ""))

                        Using formatcell As ExcelRange = ExSheet.Cells(I, 4, I, 8)
                            formatcell.Style.HorizontalAlignment = ExcelHorizontalAlignment.Right
                            ' The amount columns are shown with two decimals, so 1234.5 appears as
                            ' 1234.50.
                            formatcell.Style.Numberformat.Format = "0.00"
                        End Using

                    Next

                    ' This leaves three blank rows after the last data row, or after the header
                    ' when the grid is empty, before the footer.
                    I = I + 4
                    ExSheet.Cells(I, 1, I, 4).Merge = True
                    ExSheet.Cells(I, 1).Value = "Our software: Nimbus 09000000001"
                    With ExSheet.Cells(I, 1).Style
                        .Font.Name = "Arial"
                        .Font.Color.SetColor(Color.Blue)
                        .HorizontalAlignment = ExcelHorizontalAlignment.Left 'left
                    End With

                    ' Saving inside the Using block means the file is complete on disk before
                    ' Process.Start opens it below.
                    .Save()
                End With
            End Using

            If OpenMode = "excel" Then
                System.Diagnostics.Process.Start(FullFileName)
            Else
                MsgBox("File Saved Successfully at: " & vbNewLine & FullFileName, vbInformation)
            End If
            ' Returning from inside Try still runs Finally, so the cursor is reset on success.
            Return

        Catch ex As Exception
            ' Any failure, including a locked file or a bad grid column, shows its message here
            ' and leaves no workbook opened.
            MsgBox("Error Exporting Report: " & ex.Message)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub


End Class
