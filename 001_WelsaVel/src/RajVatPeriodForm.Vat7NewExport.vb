' Builds a VAT 7A return workbook for the date range in txtFromD and txtToD, then shows it in
' Excel, exports it as a PDF, or saves it without showing it. On first use it unpacks VAT_NEW.ZIP
' beside the executable. It then copies the unpacked lshjt.dll under a random name into TEMP and
' opens that copy as the workbook, so the extracted file itself is never edited. Dealer details go
' on DealerInfo, and the rows of repDt_I, repDt_II and repDt_III fill PART-I, PART-II and PART-III
' in that order.
Imports System.IO
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class RajVatPeriodForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' typ picks the output: "excel" saves and shows Excel, "pdf" exports a PDF without saving the
    ''' workbook, and any other value saves and quits Excel.
    ''' </summary>
    Sub vat7_NEW_Export(ByVal typ As String)


        ' The unpack runs only while lshjt.dll is missing, so later calls reuse the extracted
        ' file.
        If Not IO.File.Exists(My.Application.Info.DirectoryPath & "\lshjt.dll") Then
            Dim lsapp As Shell32.Shell
            lsapp = New Shell32.Shell()

            Dim lstarget As Shell32.Folder
            Dim lssource1 As Shell32.Folder
            lstarget = lsapp.NameSpace(My.Application.Info.DirectoryPath)
            lssource1 = lsapp.NameSpace(My.Application.Info.DirectoryPath & "\VAT_NEW.ZIP")
            ' Option 4 hides the shell's progress dialog during the copy.
            lstarget.CopyHere(lssource1.Items(), 4)

        End If

        Dim rnd1 As Random
        rnd1 = New Random()
        ' The random number keeps repeated exports of the same range from overwriting each other,
        ' e.g. Vat_7A_NEW_from_01-03-2015_to_31-03-2015___123456_.xls.
        ExcelFileName = My.Application.Info.DirectoryPath & "\Exports\Vat_7A_NEW_from_" & txtFromD.Text & "_to_" & txtToD.Text & "___" & rnd1.Next & "_" & ".xls"

        Dim xlApp As New Excel.Application
        Dim Fname As String = rnd1.Next & ".xls"
        ' This copy runs before the Try, so a failure here reaches the caller rather than the
        ' message boxes below.
        File.Copy(My.Application.Info.DirectoryPath & "\LSHJT.DLL", My.Application.Info.DirectoryPath & "\TEMP\" & Fname)
        Dim xlWB As Excel.Workbook = xlApp.Workbooks.Open(My.Application.Info.DirectoryPath & "\temp\" & Fname)
        Dim xlWs As Excel.Worksheet = Nothing
        Dim i As Integer = 0
        Dim irow_num As Integer = 1
        Dim Sheet As Integer = 0 'sheet 1
        Dim Filepath As String = My.Application.Info.DirectoryPath & "\reports\book_" & Sheet
        Dim ExcelChart As String = String.Empty

        Try
            Me.Cursor = Cursors.WaitCursor


            xlWs = xlWB.Sheets("DealerInfo")
            ' The "Tin : " label is stripped so the cell holds only the number.
            xlWs.Cells(6, 4).Value = Replace(comptin, "Tin : ", "")
            ' Convert.ToDateTime throws on text it cannot parse, which lands in the outer Catch.
            xlWs.Cells(7, 4).Value = Format(Convert.ToDateTime(txtFromD.Text), "dd-MMM-yyyy")



            xlWs = xlWB.Sheets("PART-I")
            ' Rows 1 to 3 are left for the template's headings, and the counter rises before each
            ' write, so the first data row lands on row 4 and the tenth on row 13.
            irow_num = 3
            i = 1

            Try
                ' Each sheet's loop has its own Try, so a bad row shows its error and stops only
                ' that sheet, while rows already written stay and later sheets still fill.
                For rowIndex As Integer = 0 To repDt_I.Rows.Count - 1
                    Dim dr As DataRow = repDt_I.Rows(rowIndex)
                    irow_num = irow_num + 1
                    i = 1
                    xlWs.Cells(irow_num, i).Value = "Other Than Capital Goods"
                    i = i + 1
                    ' Appending String.Empty turns DBNull into an empty string, and Val then gives
                    ' 0 for blank or non-numeric amounts.
                    xlWs.Cells(irow_num, i).Value = dr.Item("lname") & String.Empty
                    i = i + 1
                    xlWs.Cells(irow_num, i).Value = dr.Item("tin") & String.Empty
                    i = i + 1
                    xlWs.Cells(irow_num, i).Value = Val(dr.Item("amount") & String.Empty)
                    i = i + 1
                    xlWs.Cells(irow_num, i).Value = Val(dr.Item("tax") & String.Empty)
                Next
            Catch exx As Exception
                MsgBox(exx.ToString)
            End Try


            xlWs = xlWB.Sheets("PART-II")
            irow_num = 3
            i = 1

            Try
                For rowIndex As Integer = 0 To repDt_II.Rows.Count - 1
                    Dim dr As DataRow = repDt_II.Rows(rowIndex)
                    irow_num = irow_num + 1
                    i = 1
                    xlWs.Cells(irow_num, i).Value = dr.Item("lname") & String.Empty
                    i = i + 1
                    xlWs.Cells(irow_num, i).Value = dr.Item("tin") & String.Empty
                    i = i + 1
                    xlWs.Cells(irow_num, i).Value = Val(dr.Item("amount") & String.Empty)
                    i = i + 1
                    xlWs.Cells(irow_num, i).Value = Val(dr.Item("tax") & String.Empty)
                Next
            Catch exx As Exception
                MsgBox(exx.ToString)
            End Try


            xlWs = xlWB.Sheets("PART-III")
            irow_num = 3
            i = 1

            Try
                For rowIndex As Integer = 0 To repDt_III.Rows.Count - 1
                    Dim dr As DataRow = repDt_III.Rows(rowIndex)
                    irow_num = irow_num + 1
                    i = 1
                    ' The form label is written only when the row has one, otherwise column 1
                    ' stays blank.
                    If (dr.Item("form") & String.Empty).ToString.Length > 0 Then
                        xlWs.Cells(irow_num, i).Value = "Inter-State Purchase against " & dr.Item("form") & String.Empty
                    End If
                    ' Column 2 is skipped, so names start in column 3 here, unlike PART-I and
                    ' PART-II.
                    i = i + 1
                    i = i + 1
                    xlWs.Cells(irow_num, i).Value = dr.Item("lname") & String.Empty
                    i = i + 1
                    xlWs.Cells(irow_num, i).Value = dr.Item("tin") & String.Empty
                    i = i + 1
                    xlWs.Cells(irow_num, i).Value = Val(dr.Item("amount") & String.Empty)
                    i = i + 1
                    xlWs.Cells(irow_num, i).Value = Val(dr.Item("tax") & String.Empty)
                Next
            Catch exx As Exception
                MsgBox(exx.ToString)
            End Try

            If typ = "excel" Then
                xlWB.SaveAs(ExcelFileName)
                xlApp.Visible = True
            ElseIf typ = "pdf" Then
                ' xlWs still points at PART-III, so only that sheet, pages 1 to 10, goes to
                ' reports\book_0, and the PDF opens after publishing.
                xlWs.ExportAsFixedFormat(Microsoft.Office.Interop.Excel.XlFixedFormatType.xlTypePDF, Filepath, Microsoft.Office.Interop.Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)
            Else
                xlWB.SaveAs(ExcelFileName)
                xlApp.Quit()
            End If

            ' These releases run only when every step above succeeded.
            releaseObject(xlApp)
            releaseObject(xlWB)
            releaseObject(xlWs)

        Catch ex As Exception
            MsgBox(ex.ToString)
            ' A failed save leaves the hidden application running; a shown one stays for the user.
            If Not xlApp.Visible Then
                xlApp.DisplayAlerts = False
                xlApp.Quit()
            End If
        Finally
            xlApp = Nothing
            xlWB = Nothing
            xlWs = Nothing
            i = Nothing
            irow_num = Nothing
            Me.Cursor = Cursors.Default
        End Try

    End Sub
End Class
