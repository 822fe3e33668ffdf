' Fills a GSTR-3B workbook template with the period, company GSTIN, company name and tax totals
' held in the form's shared fields, then opens the result. If the template file is not in the
' application folder, it is first extracted there from GST_NEW.ZIP. The template is then copied to
' a uniquely named file under Exports, and EPPlus writes values into fixed cells of Sheet1 and
' saves it. The shared fields (dates, the A to E totals, input, reversal and exempt-purchase
' amounts) must be filled before the call, because nothing here computes them.
Imports System.Data.SqlClient
Imports System.IO
Imports OfficeOpenXml

Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Web.Script.Serialization
Imports MaterialSkin
Imports MaterialSkin.Controls
Imports System.Web

Imports WavesWhatsApp
Imports Microsoft.AspNetCore.SignalR.Client
Imports System.Runtime.CompilerServices

Partial Public Class GstR1R2Form
    Inherits Form

    ''' <summary>
    ''' Both "excel" and "pdf" open the saved workbook. Any other value still saves the file but
    ''' opens nothing.
    ''' </summary>
    Public Function gstr3b_NEW_Export(ByVal typ As String) As Boolean
        ' Stays False if any step throws, so True means the file was written and the open step was
        ' reached.
        gstr3b_NEW_Export = False

        Try
            Dim codeBase As String = Path.Combine(My.Application.Info.DirectoryPath, "LSKJgt.DLL")
            If IO.File.Exists(codeBase) = False Then
                Dim objShell = CreateObject("Shell.Application")
                ' Extracts every item of the zip into the application folder. Option 4 suppresses
                ' the shell's progress dialog.
                objShell.NameSpace(My.Application.Info.DirectoryPath).CopyHere(objShell.NameSpace(Path.Combine(My.Application.Info.DirectoryPath, "GST_NEW.ZIP")).Items, 4)
                ' CopyHere returns before the shell has written the file, so the copy below waits
                ' for it, at most 30 seconds.
                For w As Integer = 1 To 300
                    If IO.File.Exists(codeBase) Then Exit For
                    Threading.Thread.Sleep(100)
                Next
            End If
            ' The random number in the name keeps repeated exports for the same period from
            ' reusing one file name. File.Copy overwrites anyway if two numbers collide.
            Dim rnd As New Random
            Dim exportPath As String = Path.Combine(My.Application.Info.DirectoryPath, "Exports")
            If Directory.Exists(exportPath) = False Then
                Directory.CreateDirectory(exportPath)
            End If

            Dim outputPath As String = Path.Combine(exportPath, "GSTR3B_NEW_from_" & Format(myDateFrom, "dd-MM-yyyy") & "_to_" & Format(myDateTo, "dd-MM-yyyy") & "___" & rnd.Next() & "_.xlsx")
            ' Only the copy is edited, so the template stays unchanged for later exports.
            File.Copy(codeBase, outputPath, True)

            Dim newFile As New FileInfo(outputPath)

            ' Set before the workbook work, and restored in Finally whether or not it fails.
            Me.Cursor = Cursors.WaitCursor
            Using excelPackage As New ExcelPackage(newFile)
                Dim worksheet As ExcelWorksheet = excelPackage.Workbook.Worksheets("Sheet1")

                ' Only the start date is written: its year goes to Q5 and its month name to Q6.
                worksheet.Cells(5, 17).Value = Year(myDateFrom)
                worksheet.Cells(6, 17).Value = MonthName(DateAndTime.Month(myDateFrom))

                ' Writes one GSTIN character per cell from D8 to R8. A shorter GSTIN leaves the
                ' trailing cells as they are, and characters past the 15th are ignored.
                For i = 1 To 15
                    If i <= Len(CompGSTno) Then
                        worksheet.Cells(8, 3 + i).Value = Mid(CompGSTno, i, 1)
                    End If
                Next

                worksheet.Cells(9, 4).Value = compname

                ' Rows 15 to 19 take groups A to E, with the taxable value, IGST, CGST, SGST and
                ' cess in columns D, G, J, M and P.
                worksheet.Cells(15, 4).Value = taxableA
                worksheet.Cells(15, 7).Value = IgstA
                worksheet.Cells(15, 10).Value = CgstA
                worksheet.Cells(15, 13).Value = SgstA
                worksheet.Cells(15, 16).Value = CessA

                worksheet.Cells(16, 4).Value = taxableB
                worksheet.Cells(16, 7).Value = IgstB
                worksheet.Cells(16, 10).Value = CgstB
                worksheet.Cells(16, 13).Value = SgstB
                worksheet.Cells(16, 16).Value = CessB

                worksheet.Cells(17, 4).Value = taxableC
                worksheet.Cells(17, 7).Value = IgstC
                worksheet.Cells(17, 10).Value = CgstC
                worksheet.Cells(17, 13).Value = SgstC
                worksheet.Cells(17, 16).Value = CessC

                worksheet.Cells(18, 4).Value = taxableD
                worksheet.Cells(18, 7).Value = IgstD
                worksheet.Cells(18, 10).Value = CgstD
                worksheet.Cells(18, 13).Value = SgstD
                worksheet.Cells(18, 16).Value = CessD

                worksheet.Cells(19, 4).Value = taxableE
                worksheet.Cells(19, 7).Value = IgstE
                worksheet.Cells(19, 10).Value = CgstE
                worksheet.Cells(19, 13).Value = SgstE
                worksheet.Cells(19, 16).Value = CessE

                ' Row 37 repeats the group D tax amounts in columns D, H, L and P.
                worksheet.Cells(37, 4).Value = IgstD
                worksheet.Cells(37, 8).Value = CgstD
                worksheet.Cells(37, 12).Value = SgstD
                worksheet.Cells(37, 16).Value = CessD

                worksheet.Cells(40, 4).Value = inpIgst
                worksheet.Cells(40, 8).Value = inpCgst
                worksheet.Cells(40, 12).Value = inpSgst
                worksheet.Cells(40, 16).Value = inpCess

                worksheet.Cells(43, 4).Value = RevIgst
                worksheet.Cells(43, 8).Value = RevCgst
                worksheet.Cells(43, 12).Value = RevSgst
                worksheet.Cells(43, 16).Value = RevCess

                ' Row 44 is input plus D minus reversal for each head. For example, inpIgst 1000
                ' plus IgstD 200 minus RevIgst 50 gives 1150.
                worksheet.Cells(44, 4).Value = inpIgst + IgstD - RevIgst
                worksheet.Cells(44, 8).Value = inpCgst + CgstD - RevCgst
                worksheet.Cells(44, 12).Value = inpSgst + SgstD - RevSgst
                worksheet.Cells(44, 16).Value = inpCess + CessD - RevCess

                worksheet.Cells(53, 5).Value = purExmpInter
                worksheet.Cells(53, 12).Value = purExmpIntra


                ' All four are Double. Each one is a head's liability, group A plus group D.
                Dim t1, t2, t3, t4 As Double
                t1 = (IgstA + IgstD)
                t2 = (CgstA + CgstD)
                t3 = (SgstA + SgstD)
                t4 = (CessA + CessD)

                worksheet.Cells(61, 4).Value = t1
                worksheet.Cells(62, 4).Value = t2
                worksheet.Cells(63, 4).Value = t3
                worksheet.Cells(64, 4).Value = t4

                Dim cgst As Double = inpCgst + CgstD - RevCgst
                Dim sgst As Double = inpSgst + SgstD - RevSgst
                Dim igst As Double = inpIgst + IgstD - RevIgst

                Dim t22 As Double = t2
                Dim t33 As Double = t3
                Dim t11 As Double = t1

                ' Credit applied to a head is capped at that head's liability. With cgst 1150 and
                ' t22 900, H62 gets 900. With cgst 500, H62 gets 500 and t22 keeps 400.
                If cgst <= t22 Then
                    worksheet.Cells(62, 8).Value = cgst
                    t22 = t22 - cgst
                Else
                    worksheet.Cells(62, 8).Value = t22
                    t22 = 0
                End If

                If sgst <= t33 Then
                    worksheet.Cells(63, 10).Value = sgst
                    t33 = t33 - sgst
                Else
                    worksheet.Cells(63, 10).Value = t33
                    t33 = 0
                End If

                ' IGST credit is set against the IGST liability only, with no cross-head set-off.
                If igst <= t11 Then
                    worksheet.Cells(61, 6).Value = igst
                    t11 = t11 - igst
                Else
                    worksheet.Cells(61, 6).Value = t11
                    t11 = 0
                End If

                ' Cess uses the same cap: the smaller of the net cess credit and t4.
                worksheet.Cells(64, 12).Value = Math.Min(inpCess + CessD - RevCess, t4)

                ' Saved inside the Using block, so the package is written before it is disposed.
                excelPackage.Save()

            End Using
            If typ = "excel" Then
                System.Diagnostics.Process.Start(outputPath)
            ElseIf typ = "pdf" Then
                ' No PDF is produced. The user is told this, and the Excel workbook is opened
                ' instead.
                MsgBox("PDF export is not supported directly by EPPlus. The Excel file has been generated.", MsgBoxStyle.Information)
                System.Diagnostics.Process.Start(outputPath)
            End If

            gstr3b_NEW_Export = True

        Catch ex As Exception
            ' Shows the full exception text, and the function returns False.
            MsgBox(ex.ToString)
        Finally
            Cursor = Cursors.Default
        End Try

    End Function

End Class
