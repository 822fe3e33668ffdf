Imports Excel = Microsoft.Office.Interop.Excel

Partial Friend Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the GSTR-2 comparison rows of DGVN (software entries beside the filed ones) to a CSV under Exports. It then opens that file in
    ''' Excel when typ is "excel".
    ''' </summary>
    Public Sub gstr2_PurchaseSummary_NEW_Export_Compare(ByVal typ As String)
        Dim f As Double
        Dim fr As System.IO.StreamWriter
        Dim dr As DataGridViewRow
        Dim myExcelapp As Excel.Application

        Dim r1 As New Random

        ' The random number keeps repeated exports for the same period from sharing a path.
        ' StreamWriter overwrites an existing file, and it throws if the Exports folder is
        ' missing.
        ExcelFileName = My.Application.Info.DirectoryPath & "\Exports\" & "GSTR2_compare_from_" & Format(myDateFrom, "dd-MM-yyyy") & "_to_" & Format(myDateTo, "dd-MM-yyyy") & "___" & r1.Next() & "_.csv"

        Dim shName As String = r1.Next() & ".csv"

        pleasewaitform.lblMsg2.Text = "Exporting to CSV"

        Try
            'Open a file in CSV format 
            fr = New System.IO.StreamWriter(ExcelFileName)
            ' The header row takes the current label texts in the same order as the 10 fields of
            ' each data row. Every field, the last one included, ends with a comma.
            fr.Write(lblParticularsHed.Text & ",")
            fr.Write(lblInfo1.Text & ",")
            fr.Write(lblInfo2.Text & ",")
            fr.Write(lblInfo3.Text & ",")
            fr.Write(lblInfo4.Text & ",")
            fr.Write(lblInfo5.Text & ",")
            fr.Write(lblAssVal.Text & ",")
            fr.Write(lblTaxVal.Text & ",")
            fr.Write(lblRAssVal.Text & ",")
            fr.Write(lblRTaxVal.Text & ",")
            fr.Write(Environment.NewLine)

            pleasewaitform.pgBar.Visible = True
            ' f counts only exported rows, so it never passes Rows.Count and stays below this
            ' Maximum.
            pleasewaitform.pgBar.Maximum = DGVN.Rows.Count + 1
            f = 0
            'Export the values from the Grid in csv 
            For Each dr In DGVN.Rows
                ' The blank separator row (no name on either side) is skipped.
                If (dr.Cells("NAME").Value & String.Empty) <> "" Or (dr.Cells("Oname").Value & String.Empty) <> "" Then
                    With dr
                        ' Adding String.Empty turns an empty cell's Nothing into "".
                        pleasewaitform.lblMsg2.Text = .Cells("invno").Value & String.Empty
                        pleasewaitform.pgBar.Value = CInt(f)
                        pleasewaitform.Refresh()

                        ' The CSV fields are never quoted, so a comma would split a field. Commas
                        ' in names become spaces. Commas in numbers are dropped, so "1,25,000.00"
                        ' is written as "125000.00".
                        fr.Write(Replace(.Cells("NAME").Value & String.Empty, ",", " ") & ",")
                        fr.Write(.Cells("gstin").Value & String.Empty & ",")
                        fr.Write(.Cells("invno").Value & String.Empty & ",")
                        fr.Write(.Cells("invdate").Value & String.Empty & ",")
                        fr.Write(Replace(.Cells("amount").Value & String.Empty, ",", "") & ",")
                        fr.Write(Replace(.Cells("Oname").Value & String.Empty, ",", " ") & ",")
                        fr.Write(.Cells("Ogstin").Value & String.Empty & ",")
                        fr.Write(.Cells("Oinvno").Value & String.Empty & ",")
                        fr.Write(.Cells("Oinvdate").Value & String.Empty & ",")
                        fr.Write(Replace(.Cells("Oinvamount").Value & String.Empty, ",", "") & ",")
                        fr.Write(Environment.NewLine)

                    End With
                    f = f + 1
                End If
            Next
            ' Closing flushes the writer and releases the file before Excel opens it.
            fr.Close()

            If typ = "excel" Then
                ' Open the CSV in Excel 
                myExcelapp = New Excel.Application()
                myExcelapp.Workbooks.Open(ExcelFileName)
                myExcelapp.Visible = True
            ElseIf typ = "pdf" Then
            Else
                Dim myProc As Process
                For Each myProc In Process.GetProcesses
                    If myProc.ProcessName = "EXCEL" Then
                        myProc.Kill()
                    End If
                Next
            End If
        Catch ex As Exception
            ' Any failure while writing or opening the file ends up here as a message box.
            MsgBox(ex.ToString)
        End Try

    End Sub
End Class
