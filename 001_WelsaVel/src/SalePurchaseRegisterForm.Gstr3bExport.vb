' Fills a copy of a GSTR-3B Excel template with the company GSTIN, name and return period, the
' outward supply totals for rows A to E, input tax credit, exempt purchases, and a set-off of
' credit against tax due. Every figure comes from fields shared across the form class, and the
' method reads them without computing them, so they must be filled before it is called. The
' template is first extracted from a zip if absent, then copied to a randomly named file under
' TEMP and opened there. Depending on the type argument the result is saved as xls and shown,
' exported to PDF, or saved while Excel processes are ended.
Imports Microsoft.Office.Interop

Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports TaxProEInvoice.API
Imports Newtonsoft.Json
Imports WelsaVel.Outward
Imports System.Drawing.Imaging
Imports System.DirectoryServices.ActiveDirectory
Imports System.Web.UI.WebControls
Imports MimeKit

Imports WavesWhatsApp
Imports System.Web

Partial Class SalePurchaseRegisterForm
    Inherits Form

    Sub gstr3b_NEW_Export(ByVal typ As String)

        ' The template is taken from GST_NEW.ZIP in the application folder only when it is not
        ' already there, so later exports skip the extraction.
        If Not System.IO.File.Exists(My.Application.Info.DirectoryPath & "\lskjgt.dll") Then
            Dim ssl = New Shell32.Shell()

            Dim fold_ =
                    DirectCast(ssl.NameSpace(My.Application.Info.DirectoryPath), Shell32.Folder)

            Dim fold_2 =
                    DirectCast(ssl.NameSpace(My.Application.Info.DirectoryPath & "\GST_NEW.ZIP"), Shell32.Folder)

            ' Shell CopyHere option 4 suppresses the progress dialog while the zip contents are
            ' copied into the application folder.
            fold_.CopyHere(fold_2.Items(), 4)
        End If


        Dim rndx = New Random()
        ' Only myDateFrom and myDateTo appear in the name, and the random number makes repeated
        ' exports for the same period usually land in different files.
        Dim _name = "GSTR3B_NEW_from_" & Format(myDateFrom, "dd-MM-yyyy") & "_to_" & Format(myDateTo, "dd-MM-yyyy") & "___" _
         & rndx.Next & "_.xls"
        ExcelFileName = My.Application.Info.DirectoryPath & "\Exports\" & _name

        Dim xlsApp As Excel.Application = New Excel.Application()
        Dim bookName As String = rndx.Next & ".xls"
        ' Excel opens a TEMP copy, so the template itself is never changed; this copy and the
        ' Excel start sit outside the Try, so their failures are not caught here.
        System.IO.File.Copy(My.Application.Info.DirectoryPath & "\LSKJgt.DLL", My.Application.Info.DirectoryPath & "\TEMP\" & bookName)
        pleasewaitform.lblMsg2.Text = "Close Macro Enable Window by Alt+Tab"
        Dim xlsBook As Excel.Workbook = xlsApp.Workbooks.Open(My.Application.Info.DirectoryPath & "\temp\" & bookName)
        Dim xlsSheet As Excel.Worksheet = Nothing
        Dim imgcount As Integer = 0
        ' imgcount is still 0 here, so the PDF target is always reports\book_0.
        Dim excelfile1 As String = My.Application.Info.DirectoryPath & "\reports\book_" & imgcount
        Dim msgStr As String = String.Empty

        Try

            xlsSheet = xlsBook.Sheets("Sheet1")

            ' Year and month name come only from myDateFrom, so a range spanning months is
            ' labelled by its first month.
            xlsSheet.Cells(5, 17).Value = Year(myDateFrom)
            xlsSheet.Cells(6, 17).Value = MonthName(Month(myDateFrom))
            ' The 15 GSTIN characters go one per cell into columns D to R of row 8; a shorter
            ' value leaves the trailing cells blank because Mid returns an empty string past the
            ' end.
            xlsSheet.Cells(8, 4).Value = Mid(CompGSTno, 1, 1)
            xlsSheet.Cells(8, 5).Value = Mid(CompGSTno, 2, 1)
            xlsSheet.Cells(8, 6).Value = Mid(CompGSTno, 3, 1)
            xlsSheet.Cells(8, 7).Value = Mid(CompGSTno, 4, 1)
            xlsSheet.Cells(8, 8).Value = Mid(CompGSTno, 5, 1)
            xlsSheet.Cells(8, 9).Value = Mid(CompGSTno, 6, 1)
            xlsSheet.Cells(8, 10).Value = Mid(CompGSTno, 7, 1)
            xlsSheet.Cells(8, 11).Value = Mid(CompGSTno, 8, 1)
            xlsSheet.Cells(8, 12).Value = Mid(CompGSTno, 9, 1)
            xlsSheet.Cells(8, 13).Value = Mid(CompGSTno, 10, 1)
            xlsSheet.Cells(8, 14).Value = Mid(CompGSTno, 11, 1)
            xlsSheet.Cells(8, 15).Value = Mid(CompGSTno, 12, 1)
            xlsSheet.Cells(8, 16).Value = Mid(CompGSTno, 13, 1)
            xlsSheet.Cells(8, 17).Value = Mid(CompGSTno, 14, 1)
            xlsSheet.Cells(8, 18).Value = Mid(CompGSTno, 15, 1)

            xlsSheet.Cells(9, 4).Value = compname

            ' Rows 15 to 19 hold supply categories A to E, with taxable value, IGST, CGST, SGST
            ' and cess in columns D, G, J, M and P.
            xlsSheet.Cells(15, 4).Value = taxableA
            xlsSheet.Cells(15, 7).Value = IgstA
            xlsSheet.Cells(15, 10).Value = CgstA
            xlsSheet.Cells(15, 13).Value = SgstA
            xlsSheet.Cells(15, 16).Value = CessA

            xlsSheet.Cells(16, 4).Value = taxableB
            xlsSheet.Cells(16, 7).Value = IgstB
            xlsSheet.Cells(16, 10).Value = CgstB
            xlsSheet.Cells(16, 13).Value = SgstB
            xlsSheet.Cells(16, 16).Value = CessB

            xlsSheet.Cells(17, 4).Value = taxableC
            xlsSheet.Cells(17, 7).Value = IgstC
            xlsSheet.Cells(17, 10).Value = CgstC
            xlsSheet.Cells(17, 13).Value = SgstC
            xlsSheet.Cells(17, 16).Value = CessC

            xlsSheet.Cells(18, 4).Value = taxableD
            xlsSheet.Cells(18, 7).Value = IgstD
            xlsSheet.Cells(18, 10).Value = CgstD
            xlsSheet.Cells(18, 13).Value = SgstD
            xlsSheet.Cells(18, 16).Value = CessD

            xlsSheet.Cells(19, 4).Value = taxableE
            xlsSheet.Cells(19, 7).Value = IgstE
            xlsSheet.Cells(19, 10).Value = CgstE
            xlsSheet.Cells(19, 13).Value = SgstE
            xlsSheet.Cells(19, 16).Value = CessE

            xlsSheet.Cells(40, 4).Value = inpIgst
            xlsSheet.Cells(40, 8).Value = inpCgst
            xlsSheet.Cells(40, 12).Value = inpSgst
            xlsSheet.Cells(40, 16).Value = inpCess

            xlsSheet.Cells(53, 5).Value = purExmpInter
            xlsSheet.Cells(53, 12).Value = purExmpIntra

            ' The liability rows are written before the set-off below, so they hold the full tax
            ' due.
            xlsSheet.Cells(61, 4).Value = IgstA
            xlsSheet.Cells(62, 4).Value = CgstA
            xlsSheet.Cells(63, 4).Value = SgstA
            xlsSheet.Cells(64, 4).Value = CessA

            ' Credit used is capped at the tax due, and the form field keeps the remainder: CgstA
            ' 800 with inpCgst 500 writes 500 and leaves 300, while inpCgst 900 writes 800 and
            ' leaves 0. A second call therefore starts from the reduced CgstA, SgstA and IgstA.
            If inpCgst <= CgstA Then
                xlsSheet.Cells(62, 8).Value = inpCgst
                CgstA = CgstA - inpCgst
            Else
                xlsSheet.Cells(62, 8).Value = CgstA
                CgstA = 0
            End If

            If inpSgst <= SgstA Then
                xlsSheet.Cells(63, 10).Value = inpSgst
                SgstA = SgstA - inpSgst
            Else
                xlsSheet.Cells(63, 10).Value = SgstA
                SgstA = 0
            End If
            If inpIgst <= IgstA Then
                xlsSheet.Cells(61, 6).Value = inpIgst
                IgstA = IgstA - inpIgst
            Else
                xlsSheet.Cells(61, 6).Value = IgstA
                IgstA = 0
            End If

            ' Cess is capped the same way, but CessA is not reduced.
            xlsSheet.Cells(64, 12).Value = Math.Min(inpCess, CessA)

            If typ = "excel" Then
                xlsBook.SaveAs(ExcelFileName)
                xlsApp.Visible = True
            ElseIf typ = "pdf" Then
                ' Pages 1 to 10 are published, print areas are ignored, and the PDF opens once
                ' written.
                xlsSheet.ExportAsFixedFormat(Excel.XlFixedFormatType.xlTypePDF, excelfile1, Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)
            Else
                xlsBook.SaveAs(ExcelFileName)

                ' Every process named EXCEL is ended, including ones the user opened separately.
                For Each p As Process In System.Diagnostics.Process.GetProcesses()
                    If p.ProcessName = "EXCEL" Then p.Kill()
                Next
            End If


            ' These calls run only when the export succeeds.
            releaseObject(xlsApp)
            releaseObject(xlsBook)
            releaseObject(xlsSheet)


        Catch ex As Exception
            MsgBox(ex.ToString)
            Try
                ' A visible workbook is left open for the user; otherwise it is closed unsaved and
                ' Excel quits.
                If Not xlsApp.Visible Then
                    xlsBook.Close(False)
                    xlsApp.Quit()
                End If
            Catch
            End Try
        Finally
            xlsApp = Nothing
            xlsBook = Nothing
            xlsSheet = Nothing
        End Try
    End Sub

End Class
