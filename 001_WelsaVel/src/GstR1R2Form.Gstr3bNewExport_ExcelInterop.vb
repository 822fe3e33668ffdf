' Fills an Excel template with the form's period, company and tax totals, then saves it, shows it,
' or exports it to PDF. The template ships inside GST_NEW.ZIP and is unpacked next to the
' executable on first use. Each run then works on a randomly named copy under TEMP, so the
' unpacked file itself is never opened. Values come from form-level fields (myDateFrom, myDateTo,
' CompGSTno, compname and the A to E, inp, Rev and purExmp totals), which must be set before the
' call. The temporary copy is deleted afterwards whatever the outcome.
Partial Public Class GstR1R2Form
    Inherits System.Windows.Forms.Form


    Function gstr3b_NEW_Export_ExcelInteroop(ByVal typ As String) As Boolean
        ' The function returns False unless every step inside the Try block completes, because
        ' exceptions there are caught and reported.
        gstr3b_NEW_Export_ExcelInteroop = False

        ' The template is extracted only when it is missing. Shell CopyHere on a zip folder can
        ' return before the files are written, so the loop below polls every 100 ms for up to 300
        ' tries (about 30 seconds). It then carries on even if the file never appeared, in which
        ' case the File.Copy below throws.
        If Not IO.File.Exists(My.Application.Info.DirectoryPath & "\lskjgt.dll") Then
            Dim objShell As New Shell32.Shell
            Dim outputZipFile As Shell32.Folder
            Dim inputZipFile As Shell32.Folder

            outputZipFile = objShell.NameSpace(My.Application.Info.DirectoryPath)
            inputZipFile = objShell.NameSpace(My.Application.Info.DirectoryPath & "\GST_NEW.ZIP")
            ' Flag 4 suppresses the shell progress dialog.
            outputZipFile.CopyHere(inputZipFile.Items(), 4)
            For w As Integer = 1 To 300
                If IO.File.Exists(My.Application.Info.DirectoryPath & "\lskjgt.dll") Then Exit For
                Threading.Thread.Sleep(100)
            Next
        End If

        Dim r As New Random
        ' The random suffix keeps repeated exports for the same period from overwriting each
        ' other; ExcelFileName is a form field, so it still holds this path after the call
        ' returns.
        ExcelFileName = My.Application.Info.DirectoryPath & "\Exports\GSTR3B_NEW_from_" & Format(myDateFrom, "dd-MM-yyyy") & "_to_" & Format(myDateTo, "dd-MM-yyyy") & "___" & r.Next() & "_.xls"


        ' The copy, Excel start-up and Open all run before the Try, so a failure here propagates
        ' to the caller instead of returning False with a message.
        Dim mypath As String = r.Next() & ".xls"
        System.IO.File.Copy(My.Application.Info.DirectoryPath & "\LSKJgt.DLL", My.Application.Info.DirectoryPath & "\TEMP\" & mypath)
        Dim excelapp As New Microsoft.Office.Interop.Excel.Application

        Dim exc As Microsoft.Office.Interop.Excel.Workbook = excelapp.Workbooks.Open(My.Application.Info.DirectoryPath & "\temp\" & mypath)
        Dim wsk As Microsoft.Office.Interop.Excel.Worksheet = Nothing

        Dim i As Integer = 0
        ' i is never changed, so PDF output always targets reports\book_0.
        Dim path As String = My.Application.Info.DirectoryPath & "\reports\book_" & i
        Dim empno As String = String.Empty
        Try
            Me.Cursor = Cursors.WaitCursor

            wsk = exc.Sheets("Sheet1")

            wsk.Cells(5, 17).Value = Year(myDateFrom)
            wsk.Cells(6, 17).Value = MonthName(Month(myDateFrom))

            ' Each of the first 15 characters of CompGSTno goes into its own cell, D8 to R8; for a
            ' shorter value, Mid returns an empty string past the end, leaving those cells blank.
            wsk.Cells(8, 4).Value = Mid(CompGSTno, 1, 1)
            wsk.Cells(8, 5).Value = Mid(CompGSTno, 2, 1)
            wsk.Cells(8, 6).Value = Mid(CompGSTno, 3, 1)
            wsk.Cells(8, 7).Value = Mid(CompGSTno, 4, 1)
            wsk.Cells(8, 8).Value = Mid(CompGSTno, 5, 1)
            wsk.Cells(8, 9).Value = Mid(CompGSTno, 6, 1)
            wsk.Cells(8, 10).Value = Mid(CompGSTno, 7, 1)
            wsk.Cells(8, 11).Value = Mid(CompGSTno, 8, 1)
            wsk.Cells(8, 12).Value = Mid(CompGSTno, 9, 1)
            wsk.Cells(8, 13).Value = Mid(CompGSTno, 10, 1)
            wsk.Cells(8, 14).Value = Mid(CompGSTno, 11, 1)
            wsk.Cells(8, 15).Value = Mid(CompGSTno, 12, 1)
            wsk.Cells(8, 16).Value = Mid(CompGSTno, 13, 1)
            wsk.Cells(8, 17).Value = Mid(CompGSTno, 14, 1)
            wsk.Cells(8, 18).Value = Mid(CompGSTno, 15, 1)

            wsk.Cells(9, 4).Value = compname

            ' Rows 15 to 19 hold categories A to E, each with the taxable value in column D and
            ' IGST, CGST, SGST and cess in columns G, J, M and P.
            wsk.Cells(15, 4).Value = taxableA
            wsk.Cells(15, 7).Value = IgstA
            wsk.Cells(15, 10).Value = CgstA
            wsk.Cells(15, 13).Value = SgstA
            wsk.Cells(15, 16).Value = CessA


            wsk.Cells(16, 4).Value = taxableB
            wsk.Cells(16, 7).Value = IgstB
            wsk.Cells(16, 10).Value = CgstB
            wsk.Cells(16, 13).Value = SgstB
            wsk.Cells(16, 16).Value = CessB


            wsk.Cells(17, 4).Value = taxableC
            wsk.Cells(17, 7).Value = IgstC
            wsk.Cells(17, 10).Value = CgstC
            wsk.Cells(17, 13).Value = SgstC
            wsk.Cells(17, 16).Value = CessC

            wsk.Cells(18, 4).Value = taxableD
            wsk.Cells(18, 7).Value = IgstD
            wsk.Cells(18, 10).Value = CgstD
            wsk.Cells(18, 13).Value = SgstD
            wsk.Cells(18, 16).Value = CessD

            wsk.Cells(19, 4).Value = taxableE
            wsk.Cells(19, 7).Value = IgstE
            wsk.Cells(19, 10).Value = CgstE
            wsk.Cells(19, 13).Value = SgstE
            wsk.Cells(19, 16).Value = CessE

            ' Category D tax is repeated as a credit line in row 37, so row 44 works out available
            ' credit as input tax plus D tax minus reversals.
            wsk.Cells(37, 4).Value = IgstD
            wsk.Cells(37, 8).Value = CgstD
            wsk.Cells(37, 12).Value = SgstD
            wsk.Cells(37, 16).Value = CessD


            wsk.Cells(40, 4).Value = inpIgst
            wsk.Cells(40, 8).Value = inpCgst
            wsk.Cells(40, 12).Value = inpSgst
            wsk.Cells(40, 16).Value = inpCess

            wsk.Cells(43, 4).Value = RevIgst
            wsk.Cells(43, 8).Value = RevCgst
            wsk.Cells(43, 12).Value = RevSgst
            wsk.Cells(43, 16).Value = RevCess

            wsk.Cells(44, 4).Value = inpIgst + IgstD - RevIgst
            wsk.Cells(44, 8).Value = inpCgst + CgstD - RevCgst
            wsk.Cells(44, 12).Value = inpSgst + SgstD - RevSgst
            wsk.Cells(44, 16).Value = inpCess + CessD - RevCess

            wsk.Cells(53, 5).Value = purExmpInter
            wsk.Cells(53, 12).Value = purExmpIntra

            ' Rows 61 to 64 take payable tax per head as category A plus category D.
            wsk.Cells(61, 4).Value = IgstA + IgstD
            wsk.Cells(62, 4).Value = CgstA + CgstD
            wsk.Cells(63, 4).Value = SgstA + SgstD
            wsk.Cells(64, 4).Value = CessA + CessD

            Dim inpCgstC As Double = inpCgst + CgstD - RevCgst
            Dim inpSgstC As Double = inpSgst + SgstD - RevSgst
            Dim inpIgstC As Double = inpIgst + IgstD - RevIgst

            Dim CgstOP As Double = CgstA + CgstD
            Dim SgstOP As Double = SgstA + SgstD
            Dim IgstOP As Double = IgstA + IgstD

            ' Credit is set off against payable tax of the same head, capped at what is payable.
            ' With inpCgstC 500 and CgstOP 300, the cell gets 300 and CgstOP becomes 0; with
            ' inpCgstC 200, the cell gets 200 and 100 remains. IGST and SGST follow the same rule
            ' in their own cells.
            If inpCgstC <= CgstOP Then
                wsk.Cells(62, 8).Value = inpCgstC
                CgstOP = CgstOP - inpCgstC
            Else
                wsk.Cells(62, 8).Value = CgstOP
                CgstOP = 0
            End If

            If inpSgstC <= SgstOP Then
                wsk.Cells(63, 10).Value = inpSgstC
                SgstOP = SgstOP - inpSgstC
            Else
                wsk.Cells(63, 10).Value = SgstOP
                SgstOP = 0
            End If

            If inpIgstC <= IgstOP Then
                wsk.Cells(61, 6).Value = inpIgstC
                IgstOP = IgstOP - inpIgstC
            Else
                wsk.Cells(61, 6).Value = IgstOP
                IgstOP = 0
            End If

            ' Cess applies the same cap directly through Math.Min.
            wsk.Cells(64, 12).Value = Math.Min(inpCess + CessD - RevCess, CessA + CessD)

            ' The comparison is case-sensitive, so any value other than exactly "excel" or "pdf"
            ' saves the file and closes Excel without showing it.
            If typ = "excel" Then
                exc.SaveAs(ExcelFileName)
                ' In this branch Excel is left open and visible for the user instead of being
                ' closed.
                excelapp.Visible = True
            ElseIf typ = "pdf" Then
                ' Only pages 1 to 10 are published, and the final True opens the PDF after export.
                wsk.ExportAsFixedFormat(Microsoft.Office.Interop.Excel.XlFixedFormatType.xlTypePDF, path, Microsoft.Office.Interop.Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)
                exc.Close(False)
                excelapp.Quit()
            Else
                exc.SaveAs(ExcelFileName)
                exc.Close(False)
                excelapp.Quit()
            End If

            releaseObject(excelapp)
            releaseObject(exc)
            releaseObject(wsk)

            gstr3b_NEW_Export_ExcelInteroop = True
        Catch ex As Exception
            ' On failure the workbook is closed unsaved and Excel is told to quit; errors from
            ' that cleanup are ignored so the message already shown stays the only one.
            MsgBox(ex.Message)
            Try
                exc.Close(False)
                excelapp.Quit()
            Catch
            End Try
        Finally
            Try
                ' Runs on both success and failure. After SaveAs moves the workbook to
                ' ExcelFileName, the TEMP copy is no longer the open file. Any delete error is
                ' swallowed.
                IO.File.Delete(My.Application.Info.DirectoryPath & "\TEMP\" & mypath)
            Catch
            End Try

            excelapp = Nothing
            exc = Nothing
            wsk = Nothing
            Me.Cursor = Cursors.Default
        End Try
    End Function


End Class
