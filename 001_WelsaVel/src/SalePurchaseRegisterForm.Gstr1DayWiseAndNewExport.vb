' These two export routines write rows of the DGVN grid into CSV files under the application's
' Exports folder, then act on the typ argument. Each one keeps only the grid rows whose "typ" cell
' matches its own tag. It removes thousands separators from the numeric cells and writes one
' comma-terminated line per row, while the shared please-wait form shows progress. The day-wise
' summary writes its own header block and ends with a line copied from the grid's first row. The
' b2b export copies a template CSV and appends its rows to that copy. Both rely on form state set
' elsewhere: ExcelFileName, myDateFrom, myDateTo, the company fields and the grid contents.
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.IO
Imports Ionic.Zip
Imports System.Drawing.Printing

Partial Friend Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' typ picks the step after export: "excel" opens the file in a new Excel instance, "pdf" does
    ''' nothing more, and any other value kills every process named EXCEL.
    ''' </summary>
    Public Sub gstr1_SalesDayWiseSummary_NEW_Export(ByVal typ As String)

        Dim rn As New Random
        ' The dd-MM-yyyy range plus a random number in the name lets repeated exports of the same
        ' period produce separate files.
        ExcelFileName = My.Application.Info.DirectoryPath + "\Exports\GSTR2_SalesDayWiseSummary_from_" + Format(myDateFrom, "dd-MM-yyyy") + "_to_" + Format(myDateTo, "dd-MM-yyyy") + "___" & rn.Next & "_.csv"
        Dim Path As String = rn.Next & ".csv"

        pleasewaitform.lblMsg2.Text = "Exporting to CSV"

        Try

            Dim tw As New IO.StreamWriter(ExcelFileName)

            ' Every field is written with a trailing comma, so each CSV line ends in an empty
            ' column.
            tw.Write(compname + ",")
            tw.Write(Environment.NewLine)
            tw.Write(companyAddAllCityPincode + ",")
            tw.Write(Environment.NewLine)
            tw.Write("From: " & myDateFrom & " To: " & myDateTo & ",")
            tw.Write(Environment.NewLine)

            ' The heading texts come from the form labels in the same order as the row fields
            ' written below, so both lists must change together.
            tw.Write(lblMonth.Text + ",")
            tw.Write(lblInfo1.Text + ",")
            tw.Write(lblInfo3.Text + ",")
            tw.Write(lblInfo4.Text + ",")
            tw.Write(lblInfo5.Text + ",")
            tw.Write(lblAssVal.Text + ",")
            tw.Write(lblTaxVal.Text + ",")
            tw.Write(lblRAssVal.Text + ",")
            tw.Write(lblRTaxVal.Text + ",")
            tw.Write(lblNVal.Text + ",")
            tw.Write(lblNTaxVal.Text + ",")
            tw.Write(Environment.NewLine)

            pleasewaitform.pgBar.Visible = True
            ' mInt grows only for matching rows, so with a maximum of Rows.Count + 1 the progress
            ' value can never exceed the maximum.
            pleasewaitform.pgBar.Maximum = DGVN.Rows.Count + 1
            Dim mInt As Double = 0

            For Each theRow As DataGridViewRow In DGVN.Rows
                ' Only rows tagged "gstr1ss" reach the file; other grid rows are skipped.
                If theRow.Cells("typ").Value = "gstr1ss" Then
                    With theRow
                        pleasewaitform.lblMsg2.Text = .Cells("invno").Value & String.Empty
                        pleasewaitform.pgBar.Value = mInt
                        pleasewaitform.Refresh()

                        ' Appending String.Empty turns a Nothing cell value into an empty field
                        ' instead of failing.
                        tw.Write(.Cells("NAME").Value & String.Empty & ",")
                        tw.Write(.Cells("gstin").Value & String.Empty & ",")
                        tw.Write(.Cells("invdate").Value & String.Empty & ",")
                        ' Removing commas keeps amounts in one CSV column, for example "1,234.50"
                        ' is written as 1234.50.
                        tw.Write(Replace(.Cells("amount").Value, ",", "") + ",")
                        tw.Write(Replace(.Cells("rate").Value, ",", "") + ",")
                        tw.Write(Replace(.Cells("taxable").Value, ",", "") + ",")
                        tw.Write(Replace(.Cells("igst").Value, ",", "") + ",")
                        tw.Write(Replace(.Cells("sgst").Value, ",", "") + ",")
                        tw.Write(Replace(.Cells("cgst").Value, ",", "") + ",")
                        tw.Write(Replace(.Cells("namount").Value, ",", "") + ",")
                        ' A "-" placeholder in the ntax cell is written as 0, so the column stays
                        ' numeric.
                        If Trim(.Cells("ntax").Value) = "-" Then
                            tw.Write("0,")
                        Else
                            tw.Write(Replace(.Cells("ntax").Value, ",", "") + ",")
                        End If
                        tw.Write(Environment.NewLine)
                    End With
                    mInt += 1

                End If
            Next
            ' -----TOTAL
            With DGVN.Rows(0)
                tw.Write(.Cells("NAME").Value & String.Empty & ",")
                tw.Write(.Cells("gstin").Value & String.Empty & ",")
                tw.Write(.Cells("invdate").Value & String.Empty & ",")
                tw.Write(Replace(.Cells("amount").Value, ",", "") + ",")
                tw.Write(Replace(.Cells("rate").Value, ",", "") + ",")
                tw.Write(Replace(.Cells("taxable").Value, ",", "") + ",")
                tw.Write(Replace(.Cells("igst").Value, ",", "") + ",")
                tw.Write(Replace(.Cells("sgst").Value, ",", "") + ",")
                tw.Write(Replace(.Cells("cgst").Value, ",", "") + ",")
                tw.Write(Replace(.Cells("namount").Value, ",", "") + ",")
                If Trim(.Cells("ntax").Value) = "-" Then
                    tw.Write("0,")
                Else
                    tw.Write(Replace(.Cells("ntax").Value, ",", "") + ",")
                End If
                tw.Write(Environment.NewLine)

            End With
            ' Closing the writer flushes the file before Excel opens it.
            tw.Close()

            If typ = "excel" Then
                Dim ExcelSheetDir As String = ExcelFileName
                Dim a As New Excel.Application
                a.Workbooks.Open(ExcelSheetDir)
                a.Visible = True
            ElseIf typ = "pdf" Then
            Else
                For Each proc As Process In Process.GetProcesses
                    If proc.ProcessName = "EXCEL" Then proc.Kill()
                Next
            End If

        Catch ex As Exception
            ' Any failure is shown with full exception text, and the file may be left partly
            ' written.
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub gstr1_NEW_Export(ByVal typ As String)

        ' When the b2b template is missing, the Shell extracts GST_NEW.ZIP into the application
        ' folder. Flag 4 hides the copy progress dialog.
        If File.Exists(My.Application.Info.DirectoryPath + "\GSTR1CSV\b2b.csv") = False Then
            Dim objShell As Shell32.Shell = New Shell32.Shell
            Dim objFilesFolder As Shell32.Folder = objShell.NameSpace(My.Application.Info.DirectoryPath)
            Dim objZipZolder As Shell32.Folder = objShell.NameSpace(My.Application.Info.DirectoryPath + "\GST_NEW.ZIP")
            objFilesFolder.CopyHere(objZipZolder.Items, 4)
        End If
        Dim rn As New Random
        ExcelFileName = My.Application.Info.DirectoryPath + "\Exports\GSTR1_b2b_from_" + Format(myDateFrom, "dd-MM-yyyy") + "_to_" + Format(myDateTo, "dd-MM-yyyy") + "___" & rn.Next & "_.csv"
        Dim Path As String = rn.Next & ".csv"
        ' The template copy sits outside the Try, so a missing template or an existing destination
        ' raises the error to the caller.
        File.Copy(My.Application.Info.DirectoryPath + "\GSTR1CSV\b2b.csv", ExcelFileName)

        pleasewaitform.lblMsg2.Text = "Exporting to CSV"

        Try

            ' Appending keeps the template's header lines, and the newline below starts the data
            ' on a fresh line.
            Dim tw As StreamWriter = File.AppendText(ExcelFileName)
            tw.Write(Environment.NewLine)

            pleasewaitform.pgBar.Visible = True
            pleasewaitform.pgBar.Maximum = DGVN.Rows.Count + 1
            Dim mInt As Double = 0

            For Each theRow As DataGridViewRow In DGVN.Rows
                ' Only rows tagged "b2b" are written to this export.
                If theRow.Cells("typ").Value = "b2b" Then
                    With theRow
                        pleasewaitform.lblMsg2.Text = .Cells("invno").Value & String.Empty
                        pleasewaitform.pgBar.Value = mInt
                        pleasewaitform.Refresh()

                        tw.Write(.Cells("gstin").Value & String.Empty & ",")
                        tw.Write(.Cells("invno").Value & String.Empty & ",")
                        tw.Write(.Cells("invdate").Value & String.Empty & ",")
                        tw.Write(Replace(.Cells("amount").Value, ",", "") + ",")
                        ' The state, reverse, invtype and egstin cells are written as they are,
                        ' with no comma removal.
                        tw.Write(.Cells("states").Value & ",")
                        tw.Write(.Cells("reverse").Value & ",")
                        tw.Write(.Cells("invtype").Value & ",")
                        tw.Write(.Cells("egstin").Value & ",")
                        tw.Write(Replace(.Cells("rtax").Value, ",", "") + ",")
                        tw.Write(Replace(.Cells("namount").Value, ",", "") + ",")

                        ' The same "-" to 0 rule applies to ntax here as in the summary export.
                        If Trim(.Cells("ntax").Value) = "-" Then
                            tw.Write("0,")
                        Else
                            tw.Write(Replace(.Cells("ntax").Value, ",", "") + ",")
                        End If
                        tw.Write(Environment.NewLine)
                    End With
                    mInt += 1

                End If
            Next
            tw.Close()

            ' The handling of typ matches the summary export: open in Excel, do nothing for "pdf",
            ' or kill the EXCEL processes.
            If typ = "excel" Then
                Dim ExcelSheetDir As String = ExcelFileName
                Dim a As New Excel.Application
                a.Workbooks.Open(ExcelSheetDir)
                a.Visible = True
            ElseIf typ = "pdf" Then
            Else
                For Each proc As Process In Process.GetProcesses
                    If proc.ProcessName = "EXCEL" Then proc.Kill()
                Next
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
