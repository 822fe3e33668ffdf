' Fills a GSTR-3B style Excel worksheet from period totals held in the form's shared fields, then
' outputs it as an Excel file or a PDF, or saves it silently. gstr3b_NEW_Export first makes sure
' the template file exists, extracting GST_NEW.ZIP if it does not. It then copies the template
' under a random name into TEMP and opens that copy through Excel interop, so the template itself
' is not written to. Header, supply, credit and payment figures go to fixed cells on Sheet1. The
' shared fields must hold the period's totals before the call.
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices
Imports System.IO
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class TdsTcsForm
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' typ is compared with "excel" and "pdf"; any other value saves the workbook to ExcelFileName
    ''' and then ends every process named EXCEL.
    ''' </summary>
    Public Sub gstr3b_NEW_Export(ByVal typ As String)

        ' The existence check uses the lowercase name while the copy below uses LSKJgt.DLL;
        ' Windows file names ignore case, so both refer to the same file.
        Dim path As String = My.Application.Info.DirectoryPath & "\" & "lskjgt.dll"
        If (Not System.IO.File.Exists(path)) Then
            Dim shellApp = New Shell32.Shell()
            Dim destFolder = shellApp.NameSpace(My.Application.Info.DirectoryPath)
            Dim fileToCopy = shellApp.NameSpace(My.Application.Info.DirectoryPath & "\" & "GST_NEW.ZIP")

            ' A Shell namespace opened on a ZIP lists its contents, so CopyHere extracts them into
            ' the application folder; option 4 hides the progress dialog.
            destFolder.CopyHere(fileToCopy.Items(), 4)
        End If


        Dim r As New Random()

        ' The period dates in dd-MM-yyyy form plus a random number let repeated exports of the
        ' same period get separate names.
        ExcelFileName = My.Application.Info.DirectoryPath & "\Exports\GSTR3B_NEW_from_" & Format(myDateFrom, "dd-MM-yyyy") & "_to_" & Format(myDateTo, "dd-MM-yyyy") & "___" & r.Next() & "_.xls"

        Dim XcelApp As Excel.Application
        XcelApp = New Excel.Application

        Dim saveas As String
        Dim Fname As String
        ' A second r.Next() gives the TEMP working copy its own random name, independent of the
        ' export name.
        saveas = r.Next() & ".xls"

        System.IO.File.Copy(My.Application.Info.DirectoryPath & "\" & "LSKJgt.DLL", My.Application.Info.DirectoryPath & "\" & "TEMP" & "\" & saveas)

        ' The hint is set before Open because opening the workbook can bring up a macro window in
        ' front of the form.
        pleasewaitform.lblMsg2.Text = "Close Macro Enable Window by Alt+Tab"
        Dim XcelBook As Excel.Workbook = XcelApp.Workbooks.Open(My.Application.Info.DirectoryPath & "\" & "temp\" & saveas)

        Dim ExcelSheet1 As Excel.Worksheet = Nothing


        Dim k As Integer = 0

        ' k stays 0, so the PDF path is always reports\book_0.
        Dim reportFNmae As String = My.Application.Info.DirectoryPath & "\reports\" & "book_" & k
        Dim Fname1 As String = String.Empty
        Try

            Me.Cursor = Cursors.WaitCursor

            ExcelSheet1 = XcelBook.Sheets("Sheet1")

            '**********************header
            ExcelSheet1.Cells(5, 17).Value = Year(myDateFrom)
            ExcelSheet1.Cells(6, 17).Value = MonthName(Month(myDateFrom))

            ' The GSTIN goes one character per cell across columns 4 to 18 of row 8; Mid is
            ' 1-based, so the third character lands in column 6.
            ExcelSheet1.Cells(8, 4).Value = Mid(CompGSTno, 1, 1)
            ExcelSheet1.Cells(8, 5).Value = Mid(CompGSTno, 2, 1)
            ExcelSheet1.Cells(8, 6).Value = Mid(CompGSTno, 3, 1)
            ExcelSheet1.Cells(8, 7).Value = Mid(CompGSTno, 4, 1)
            ExcelSheet1.Cells(8, 8).Value = Mid(CompGSTno, 5, 1)
            ExcelSheet1.Cells(8, 9).Value = Mid(CompGSTno, 6, 1)
            ExcelSheet1.Cells(8, 10).Value = Mid(CompGSTno, 7, 1)
            ExcelSheet1.Cells(8, 11).Value = Mid(CompGSTno, 8, 1)
            ExcelSheet1.Cells(8, 12).Value = Mid(CompGSTno, 9, 1)
            ExcelSheet1.Cells(8, 13).Value = Mid(CompGSTno, 10, 1)
            ExcelSheet1.Cells(8, 14).Value = Mid(CompGSTno, 11, 1)
            ExcelSheet1.Cells(8, 15).Value = Mid(CompGSTno, 12, 1)
            ExcelSheet1.Cells(8, 16).Value = Mid(CompGSTno, 13, 1)
            ExcelSheet1.Cells(8, 17).Value = Mid(CompGSTno, 14, 1)
            ExcelSheet1.Cells(8, 18).Value = Mid(CompGSTno, 15, 1)
            ExcelSheet1.Cells(9, 4).Value = compname

            ' Rows 15 to 19 take categories A to E, with taxable value, IGST, CGST, SGST and cess
            ' in columns 4, 7, 10, 13 and 16.
            ExcelSheet1.Cells(15, 4).Value = taxableA
            ExcelSheet1.Cells(15, 7).Value = IgstA
            ExcelSheet1.Cells(15, 10).Value = CgstA
            ExcelSheet1.Cells(15, 13).Value = SgstA
            ExcelSheet1.Cells(15, 16).Value = CessA

            ExcelSheet1.Cells(16, 4).Value = taxableB
            ExcelSheet1.Cells(16, 7).Value = IgstB
            ExcelSheet1.Cells(16, 10).Value = CgstB
            ExcelSheet1.Cells(16, 13).Value = SgstB
            ExcelSheet1.Cells(16, 16).Value = CessB


            ExcelSheet1.Cells(17, 4).Value = taxableC
            ExcelSheet1.Cells(17, 7).Value = IgstC
            ExcelSheet1.Cells(17, 10).Value = CgstC
            ExcelSheet1.Cells(17, 13).Value = SgstC
            ExcelSheet1.Cells(17, 16).Value = CessC


            ExcelSheet1.Cells(18, 4).Value = taxableD
            ExcelSheet1.Cells(18, 7).Value = IgstD
            ExcelSheet1.Cells(18, 10).Value = CgstD
            ExcelSheet1.Cells(18, 13).Value = SgstD
            ExcelSheet1.Cells(18, 16).Value = CessD

            ExcelSheet1.Cells(19, 4).Value = taxableE
            ExcelSheet1.Cells(19, 7).Value = IgstE
            ExcelSheet1.Cells(19, 10).Value = CgstE
            ExcelSheet1.Cells(19, 13).Value = SgstE
            ExcelSheet1.Cells(19, 16).Value = CessE
            ' The D taxes appear again in row 37 and also feed the net credit in row 44 and the
            ' liability in rows 61 to 64.
            ExcelSheet1.Cells(37, 4).Value = IgstD
            ExcelSheet1.Cells(37, 8).Value = CgstD
            ExcelSheet1.Cells(37, 12).Value = SgstD
            ExcelSheet1.Cells(37, 16).Value = CessD

            ExcelSheet1.Cells(40, 4).Value = inpIgst
            ExcelSheet1.Cells(40, 8).Value = inpCgst
            ExcelSheet1.Cells(40, 12).Value = inpSgst
            ExcelSheet1.Cells(40, 16).Value = inpCess

            ExcelSheet1.Cells(43, 4).Value = RevIgst
            ExcelSheet1.Cells(43, 8).Value = RevCgst
            ExcelSheet1.Cells(43, 12).Value = RevSgst
            ExcelSheet1.Cells(43, 16).Value = RevCess

            ' Net credit is input plus D minus reversal; for example inpIgst 1000, IgstD 200 and
            ' RevIgst 50 give 1150.
            ExcelSheet1.Cells(44, 4).Value = inpIgst + IgstD - RevIgst
            ExcelSheet1.Cells(44, 8).Value = inpCgst + CgstD - RevCgst
            ExcelSheet1.Cells(44, 12).Value = inpSgst + SgstD - RevSgst
            ExcelSheet1.Cells(44, 16).Value = inpCess + CessD - RevCess

            ExcelSheet1.Cells(53, 5).Value = purExmpInter
            ExcelSheet1.Cells(53, 12).Value = purExmpIntra

            ' Liability for each tax is category A plus category D.
            ExcelSheet1.Cells(61, 4).Value = IgstA + IgstD
            ExcelSheet1.Cells(62, 4).Value = CgstA + CgstD
            ExcelSheet1.Cells(63, 4).Value = SgstA + SgstD
            ExcelSheet1.Cells(64, 4).Value = CessA + CessD

            Dim cgst As Double = inpCgst + CgstD - RevCgst
            Dim sgst As Double = inpSgst + SgstD - RevSgst
            Dim igst As Double = inpIgst + IgstD - RevIgst

            Dim cgstL As Double = CgstA + CgstD
            Dim sgstL As Double = SgstA + SgstD
            Dim igstL As Double = IgstA + IgstD

            ' The credit applied is the smaller of net credit and liability: credit 300 against
            ' liability 500 writes 300 and leaves 200, while credit 700 writes 500 and leaves 0.
            ' SGST and IGST below follow the same rule in their own cells.
            If (cgst <= cgstL) Then
                ExcelSheet1.Cells(62, 8).Value = cgst
                cgstL = cgstL - cgst
            Else
                ExcelSheet1.Cells(62, 8).Value = cgstL
                cgstL = 0
            End If

            If (sgst <= sgstL) Then
                ExcelSheet1.Cells(63, 10).Value = sgst
                sgstL = sgstL - sgst
            Else
                ExcelSheet1.Cells(63, 10).Value = sgstL
                sgstL = 0
            End If


            If (igst <= igstL) Then
                ExcelSheet1.Cells(61, 6).Value = igst
                igstL = igstL - igst
            Else
                ExcelSheet1.Cells(61, 6).Value = igstL
                igstL = 0
            End If
            ' Cess applies the same smaller-of rule in one step, without keeping a remainder.
            ExcelSheet1.Cells(64, 12).Value = Math.Min(inpCess + CessD - RevCess, CessA + CessD)


            If typ = "excel" Then
                XcelBook.SaveAs(ExcelFileName)
                XcelApp.Visible = True
            ElseIf typ = "pdf" Then
                ' Exports only Sheet1, pages 1 to 10, at minimum quality, including document
                ' properties and ignoring print areas, and opens the PDF afterwards.
                ExcelSheet1.ExportAsFixedFormat(Excel.XlFixedFormatType.xlTypePDF, reportFNmae, Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)
            Else
                XcelBook.SaveAs(ExcelFileName)
                For Each proc As Process In Process.GetProcesses
                    If proc.ProcessName = "EXCEL" Then
                        proc.Kill()
                    End If
                Next


            End If
            releaseObject(XcelApp)
            releaseObject(XcelBook)
            releaseObject(ExcelSheet1)

        Catch ex As Exception
            ' Any failure while filling or saving is shown as the full exception text.
            MsgBox(ex.ToString)
        Finally
            ' The Finally block clears the references and restores the cursor whether or not the
            ' export succeeded.
            XcelApp = Nothing
            XcelBook = Nothing
            ExcelSheet1 = Nothing
            Me.Cursor = Cursors.Default
        End Try


    End Sub
End Class
