' Fills a GSTR-9 Excel workbook with sales totals for the period from myDateFrom to myDateTo and
' saves it under the Exports folder. The workbook comes from a file in the application folder,
' which is extracted from GST_NEW.ZIP when missing and then copied to TEMP under a random .xlsm
' name. Excel is driven through Interop on that copy, while an OleDb connection runs aggregate
' queries over dis, mdis and ledgername. The totals go into the "4 Outward" sheet, and the
' workbook is then saved, closed and opened with the shell. The connection stays open across all
' queries and is closed in the Finally block.
Imports System.Data.OleDb
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports TaxProEWB.API
Imports System.IO
Imports Ionic.Zip
Imports WavesControlsLib
Partial Friend Class SalePurchaseRegisterForm
    Inherits Form

    ''' <summary>
    ''' The workbook is saved to ExcelFileName when typ is "excel" or any value other than "pdf".
    ''' Before the call, the shared fields DataFrom, connectionString, CompGSTno and the date fields
    ''' must be set.
    ''' </summary>
    Public Sub gstr9_Template_Export(ByVal typ As String)
        ' Extraction runs only when the file is missing from the application folder. Shell
        ' CopyHere with option 4 unpacks GST_NEW.ZIP there without a progress dialog.
        If Not File.Exists(My.Application.Info.DirectoryPath & "\" & "lskjgtri.dll") Then
            Dim objShellApp As New Shell32.Shell
            Dim objZIPFolder As Shell32.Folder
            Dim objFolder As Shell32.Folder
            objZIPFolder = objShellApp.NameSpace(My.Application.Info.DirectoryPath)
            objFolder = objShellApp.NameSpace(My.Application.Info.DirectoryPath & "\GST_NEW.ZIP")
            objZIPFolder.CopyHere(objFolder.Items, 4)
        End If
        Dim r As Random = New Random()
        ' The month name of myDateFrom plus a random integer keeps repeated exports for the same
        ' month from likely overwriting each other.
        ExcelFileName = My.Application.Info.DirectoryPath & "\Exports\" & "GSTR9_" & MonthName(Month(myDateFrom), False) & r.Next() & ".xlsm"
        Dim app As Excel.Application
        Dim wb As Excel.Workbook
        Dim temp2 As String
        Dim xlWorkSheet1 As Excel.Worksheet

        ' The workbook opened is a copy in TEMP, so the file in the application folder is never
        ' changed. File.Copy sits outside every Try, so a missing TEMP folder or source file ends
        ' the method with an exception.
        temp2 = (r.Next()) & ".xlsm"
        File.Copy(My.Application.Info.DirectoryPath & "\" & "LSKjgtri.DLL", My.Application.Info.DirectoryPath & "\" & "TEMP" & "\" & temp2)
        app = New Excel.Application
        wb = app.Workbooks.Open(My.Application.Info.DirectoryPath & "\" & "temp" & "\" & temp2)
        xlWorkSheet1 = Nothing
        ' These settings stop Excel prompts and workbook event code while cells are written and
        ' while SaveAs overwrites.
        app.AlertBeforeOverwriting = False
        app.DisplayAlerts = False
        app.ScreenUpdating = False
        app.EnableEvents = False

        Dim strs As String = String.Empty
        Try
            ' Any failure while filling the Home sheet is ignored and the export goes on. Cell D7
            ' gets the start year plus the last two digits of the end year, in the form YYYY-YY.
            xlWorkSheet1 = CType(wb.Sheets("Home"), Excel.Worksheet)
            xlWorkSheet1.Cells(7, 2).Value = CompGSTno
            xlWorkSheet1.Cells(7, 4).Value = Year(financialyearfrom) & "-" & Mid(Year(financialyearto).ToString, 3, 2)
        Catch ex As Exception

        End Try



        ' The same five accumulators serve both sales queries and are reset before each one is
        ' summed.
        Dim cgst, sgst, igst, cess, taxable As Double
        taxable = 0
        cgst = 0
        sgst = 0
        igst = 0
        cess = 0
        Dim c As New OleDbConnection
        c.ConnectionString = connectionString
        ' The connection is opened before the outer Try, so the Finally block can close it on both
        ' the success and the error path.
        c.Open()
        Dim da As New OleDbDataAdapter

        Try
            Try
                ' The two query texts differ only in how the type column is bracketed and grouped,
                ' matching the two data sources. Both are limited to sales vouchers ('S') that are
                ' on account, not cancelled, not deleted, and whose ledger has no GST number.
                If DataFrom = "server" Then
                    strs = "select sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,sum(d.beda) as cess,sum(d.ssex) as adcess,d.flag from dis as d,mdis as m,ledgername as l where l.id=m.codep AND d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' and d.voucher=m.voucher and d.vcn=m.vcn and m.date>=? and m.date<=? AND m.[type]='S' and m.account='Y' and m.canc<>'Y' and (l.gstno='' or l.gstno is null) group by m.[type],d.flag"
                Else
                    strs = "select sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,sum(d.beda) as cess,sum(d.ssex) as adcess,d.flag from dis as d,mdis as m,ledgername as l where l.id=m.codep AND d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' and d.voucher=m.voucher and d.vcn=m.vcn and m.date>=? and m.date<=? AND [m.type]='S' and m.account='Y' and m.canc<>'Y' and (l.gstno='' or l.gstno is null) group by m.type,d.flag"
                End If


                Dim cmd1 As New OleDbCommand
                cmd1.Connection = c
                cmd1.CommandText = strs

                ' OleDb binds the '?' placeholders by position, not by name, so the start date
                ' must be added before the end date.
                cmd1.Parameters.AddWithValue("@df", myDateFrom)
                cmd1.Parameters.AddWithValue("@dt", myDateTo)


                da = New OleDbDataAdapter(cmd1)
                Dim dtSale As New DataTable
                da.Fill(dtSale)
                ' If the query returns no rows, row 7 of "4 Outward" keeps the template's values.
                If dtSale.Rows.Count > 0 Then
                    taxable = 0
                    cgst = 0
                    sgst = 0
                    igst = 0
                    cess = 0
                    For Each dr As DataRow In dtSale.Rows
                        ' Rows with flag "9" add to the totals and rows with any other flag
                        ' subtract. For example, a flag "9" row with taxable 1000 and another row
                        ' with taxable 200 write 800 to F7. Cess is the sum of the cess and adcess
                        ' columns.
                        If dr("flag") = "9" Then
                            taxable = taxable + dr("taxable")
                            cgst = cgst + dr("cgstamo")
                            sgst = sgst + dr("sgstamo")
                            igst = igst + dr("igstamo")
                            cess = cess + (dr("cess") + dr("adcess"))
                        Else
                            taxable = taxable - dr("taxable")
                            cgst = cgst - dr("cgstamo")
                            sgst = sgst - dr("sgstamo")
                            igst = igst - dr("igstamo")
                            cess = cess - (dr("cess") + dr("adcess"))
                        End If
                    Next
                    ' Columns F to J of row 7 receive taxable, CGST, SGST, IGST and cess in that
                    ' order.
                    xlWorkSheet1 = CType(wb.Sheets("4 Outward"), Excel.Worksheet)
                    xlWorkSheet1.Cells(7, 6).Value = taxable
                    xlWorkSheet1.Cells(7, 7).Value = cgst
                    xlWorkSheet1.Cells(7, 8).Value = sgst
                    xlWorkSheet1.Cells(7, 9).Value = igst
                    xlWorkSheet1.Cells(7, 10).Value = cess
                End If


            Catch ex As Exception
                ' An error shows a message and skips only this block, so the second query still
                ' runs.
                MsgBox(ex.ToString)
            End Try


            Try
                If DataFrom = "server" Then
                    ' This query matches the first except that the ledger must have a non-empty
                    ' GST number. Its totals go to row 8 instead of row 7.
                    strs = "select sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,sum(d.beda) as cess,sum(d.ssex) as adcess,d.flag from dis as d,mdis as m,ledgername as l where l.id=m.codep and d.voucher=m.voucher and d.vcn=m.vcn AND d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' and m.date>=? and m.date<=? AND m.[type]='S' and m.account='Y' and m.canc<>'Y' and (l.gstno<>'' and l.gstno is not null) group by m.[type],d.flag"
                Else
                    strs = "select sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,sum(d.beda) as cess,sum(d.ssex) as adcess,d.flag from dis as d,mdis as m,ledgername as l where l.id=m.codep and d.voucher=m.voucher and d.vcn=m.vcn AND d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' and m.date>=? and m.date<=? AND [m.type]='S' and m.account='Y' and m.canc<>'Y' and (l.gstno<>'' and l.gstno is not null) group by m.type,d.flag"
                End If

                Dim cmd1 As New OleDbCommand
                cmd1.Connection = c
                cmd1.CommandText = strs
                cmd1.Parameters.AddWithValue("@df", myDateFrom)
                cmd1.Parameters.AddWithValue("@dt", myDateTo)
                da = New OleDbDataAdapter(cmd1)
                Dim dtSale As New DataTable
                da.Fill(dtSale)
                If dtSale.Rows.Count > 0 Then
                    taxable = 0
                    cgst = 0
                    sgst = 0
                    igst = 0
                    cess = 0
                    For Each dr As DataRow In dtSale.Rows
                        If dr("flag") = "9" Then
                            taxable = taxable + dr("taxable")
                            cgst = cgst + dr("cgstamo")
                            sgst = sgst + dr("sgstamo")
                            igst = igst + dr("igstamo")
                            cess = cess + (dr("cess") + dr("adcess"))
                        Else
                            taxable = taxable - dr("taxable")
                            cgst = cgst - dr("cgstamo")
                            sgst = sgst - dr("sgstamo")
                            igst = igst - dr("igstamo")
                            cess = cess - (dr("cess") + dr("adcess"))
                        End If
                    Next
                    xlWorkSheet1 = CType(wb.Sheets("4 Outward"), Excel.Worksheet)
                    ' Row 8 uses the same column order as row 7, from taxable in F to cess in J.
                    xlWorkSheet1.Cells(8, 6).Value = taxable
                    xlWorkSheet1.Cells(8, 7).Value = cgst
                    xlWorkSheet1.Cells(8, 8).Value = sgst
                    xlWorkSheet1.Cells(8, 9).Value = igst
                    xlWorkSheet1.Cells(8, 10).Value = cess
                End If


            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try


            Dim dtr As DataTable
            Dim cmd As OleDbCommand
            Try
                If DataFrom = "server" Then
                    strs = "select 'NO' AS prt,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,sum(d.beda) as cess,sum(d.ssex) as adcess,d.flag,l.gsttype from dis as d,mdis as m,ledgername as l where l.id=m.codep and d.voucher=m.voucher and d.vcn=m.vcn AND d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' and m.date>=? and m.date<=? AND (m.[type]='R' Or m.[type]='W') and m.account='Y' and m.canc<>'Y' and (l.gstno<>'' and l.gstno is not null) group by m.[type],M.vcn,m.date,m.voucher,m.salun,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque,d.igstp,d.cgstp,d.sgstp,d.flag,d.flg,d.tax,l.lname,l.paradd,l.gstno,l.gsttype order by m.[type],m.date,m.vcn"
                Else
                    strs = "select 'NO' AS prt,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,sum(d.beda) as cess,sum(d.ssex) as adcess,d.flag,l.gsttype from dis as d,mdis as m,ledgername as l where l.id=m.codep and d.voucher=m.voucher and d.vcn=m.vcn AND d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' and m.date>=? and m.date<=? AND ([m.type]='R' or [m.type]='W') and m.account='Y' and m.canc<>'Y' and (l.gstno<>'' and l.gstno is not null) group by m.type,M.vcn,m.date,m.voucher,m.salun,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque,d.igstp,d.cgstp,d.sgstp,d.flag,d.flg,d.tax,l.lname,l.paradd,l.gstno,l.gsttype order by m.type,m.date,m.vcn"
                End If

                cmd = New OleDbCommand
                cmd.Connection = c
                cmd.CommandText = strs
                cmd.Parameters.AddWithValue("@df", myDateFrom)
                cmd.Parameters.AddWithValue("@dt", myDateTo)
                da = New OleDbDataAdapter(cmd)
                dtr = New DataTable
                da.Fill(dtr)
            Catch ex As Exception
            End Try




            If typ = "excel" Then
                wb.SaveAs(ExcelFileName)
            ElseIf typ = "pdf" Then
            Else
                wb.SaveAs(ExcelFileName)
                Dim MyProcesses As System.Diagnostics.Process()
                MyProcesses = System.Diagnostics.Process.GetProcesses()
                For Each MyProcess As System.Diagnostics.Process In MyProcesses
                    If MyProcess.ProcessName = "EXCEL" Then
                        MyProcess.Kill()
                    End If
                Next
            End If
            ' The workbook is closed and Excel quit before releaseObject is called on the
            ' application, workbook and sheet references.
            wb.Close()
            app.Quit()
            releaseObject(app)
            releaseObject(wb)
            releaseObject(xlWorkSheet1)
            MsgBox("File Save at " & ExcelFileName)
            ' The saved file is opened with the program associated with .xlsm files.
            Process.Start(ExcelFileName)


        Catch ex As Exception
            ' On any error the workbook is closed without saving and Excel is quit. Failures
            ' during this cleanup are ignored so the Finally block still runs.
            MsgBox(ex.ToString)
            Try
                wb.Close(False)
                app.Quit()
            Catch
            End Try
        Finally
            ' Closes the connection and clears these local references; the release calls happen
            ' earlier, on the normal path.
            c.Close()
            app = Nothing
            wb = Nothing
            xlWorkSheet1 = Nothing
        End Try
    End Sub
End Class
