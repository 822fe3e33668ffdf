' Writes rows of the DGVN grid to CSV files for three GSTR1 exports, each method keeping only the
' rows whose typ cell matches its section. The methods share the form's ExcelFileName, myDateFrom,
' myDateTo, DGVN and pleasewaitform, and each one overwrites ExcelFileName with the path of the
' file it just wrote. After writing, the typ argument decides what happens next: "excel" opens the
' file in a new visible Excel instance, "pdf" does nothing more, and any other value ends every
' process named EXCEL. The HSN and DOC exports first try to restore GSTR1CSV\hsn.csv by copying
' the contents of GST_NEW.ZIP beside the executable when that file is missing.
Imports WelsaVel.All_Classes
Imports Newtonsoft.Json
Imports WelsaVel.SalesBL
Imports CaldaTro
Imports System.Dynamic
Partial Friend Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Writes a header line built from four labels, then one line per row whose typ is "exempted",
    ''' with the NAME, nilrate, exempted and nongst cells in that order.
    ''' </summary>
    Public Sub gstr1EXMP_NEW_Export(ByVal typ As String)
        Dim rn As New Random
        ' The random number in the name lets repeated exports for the same date range coexist in
        ' Exports instead of overwriting one another.
        ExcelFileName = My.Application.Info.DirectoryPath & "\Exports\GSTR1_EXEMPTED_from_" & Format(myDateFrom, "dd-MM-yyyy") & "_to_" & Format(myDateTo, "dd-MM-yyyy") & "___" & rn.Next & "_.csv"
        Dim fname As String = rn.Next & ".csv"
        Dim xl As Microsoft.Office.Interop.Excel.Application
        pleasewaitform.lblMsg2.Text = "Exporting to CSV"
        Try
            Using sWriter As New System.IO.StreamWriter(ExcelFileName)
            sWriter.Write(lblMonth.Text & ",")
            sWriter.Write(lblRTaxVal.Text & ",")
            sWriter.Write(lblNVal.Text & ",")
            sWriter.Write(lblNTaxVal.Text & ",")
            sWriter.Write(Environment.NewLine)

            pleasewaitform.pgBar.Visible = True
            ' Maximum is the full row count plus one, while i counts only matching rows, so the
            ' bar value can never exceed the range however many rows are skipped.
            pleasewaitform.pgBar.Maximum = DGVN.Rows.Count + 1
            Dim i As Double = 0
            For Each r As DataGridViewRow In DGVN.Rows
                If r.Cells("typ").Value = "exempted" Then
                    With r
                        pleasewaitform.lblMsg2.Text = ""
                        pleasewaitform.pgBar.Value = i
                        pleasewaitform.Refresh()
                        ' Commas in NAME become spaces, while commas in the numeric columns are
                        ' removed outright, so a grouped figure such as 1,25,000 is written as
                        ' 125000 and each value stays one CSV field.
                        sWriter.Write(Replace(.Cells("NAME").Value, ",", " ") & String.Empty & ",")
                        sWriter.Write(Replace(.Cells("nilrate").Value, ",", "") & ",")
                        sWriter.Write(Replace(.Cells("exempted").Value, ",", "") & ",")
                        sWriter.Write(Replace(.Cells("nongst").Value, ",", "") & ",")
                        sWriter.Write(Environment.NewLine)
                    End With
                    i += 1
                End If
            Next
            ' The file has to be released before Excel opens it below; Close here and the disposal
            ' at End Using both release it.
            sWriter.Close()
            End Using
            If typ = "excel" Then
                xl = New Microsoft.Office.Interop.Excel.Application
                ' Every optional argument of Workbooks.Open is passed as Type.Missing, so Excel
                ' uses its own defaults for them.
                xl.Workbooks.Open(ExcelFileName, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing)
                xl.Visible = True
            ElseIf typ = "pdf" Then
            Else
                For Each proc In System.Diagnostics.Process.GetProcesses
                    If proc.ProcessName = "EXCEL" Then
                        proc.Kill()
                    End If
                Next
            End If

        Catch ex As Exception
            ' Any failure inside the Try, such as a missing Exports folder, is shown as the full
            ' exception text and is not rethrown.
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Copies the template GSTR1CSV\hsn.csv to a new export file, then appends one line per row
    ''' whose typ is "hsn", so the template's content stays at the top.
    ''' </summary>
    Public Sub gstr1HSN_NEW_Export(ByVal typ As String)
        If Not System.IO.File.Exists(My.Application.Info.DirectoryPath & "\GSTR1CSV\hsn.csv") Then

            Dim objShell As Shell32.Shell
            Dim fromFolder As Shell32.Folder
            Dim toFolder As Shell32.Folder
            objShell = New Shell32.Shell()
            fromFolder = objShell.NameSpace(My.Application.Info.DirectoryPath)
            toFolder = objShell.NameSpace(My.Application.Info.DirectoryPath & "\GST_NEW.ZIP")
            ' Shell.NameSpace on a zip path exposes its entries as a folder, and CopyHere with
            ' option 4 copies them into the application directory without showing a progress
            ' dialog.
            fromFolder.CopyHere(toFolder.Items, 4)
        End If
        Dim rn As New Random
        ExcelFileName = My.Application.Info.DirectoryPath & "\Exports\GSTR1_hsn_from_" & Format(myDateFrom, "dd-MM-yyyy") & "_to_" & Format(myDateTo, "dd-MM-yyyy") & "___" & rn.Next & "_.csv"
        Dim fname As String = rn.Next & ".csv"
        ' This copy runs before the Try, so if the template is still absent, the exception goes to
        ' the caller and is not shown in the message box.
        System.IO.File.Copy(My.Application.Info.DirectoryPath & "\GSTR1CSV\hsn.csv", ExcelFileName)
        Dim xl As Microsoft.Office.Interop.Excel.Application
        pleasewaitform.lblMsg2.Text = "Exporting to CSV"
        Try
            Using objWriter As System.IO.StreamWriter = System.IO.File.AppendText(ExcelFileName)

            ' Begins a new line so the first data row does not join the template's last line when
            ' that line has no trailing newline.
            objWriter.Write(Environment.NewLine)
            pleasewaitform.pgBar.Visible = True
            pleasewaitform.pgBar.Maximum = DGVN.Rows.Count + 1
            Dim i As Double = 0
            For Each r As DataGridViewRow In DGVN.Rows
                If r.Cells("typ").Value = "hsn" Then
                    With r
                        pleasewaitform.pgBar.Value = i
                        pleasewaitform.Refresh()
                        ' Appending String.Empty turns an empty cell into an empty string before
                        ' Replace. The uqc and tqty values are written as they are, without
                        ' stripping commas.
                        objWriter.Write(Replace(.Cells("NAME").Value & String.Empty, ",", "") & ",")
                        objWriter.Write(Replace(.Cells("desc").Value & String.Empty, ",", "") & ",")
                        objWriter.Write(.Cells("uqc").Value & String.Empty & ",")
                        objWriter.Write(.Cells("tqty").Value & String.Empty & ",")
                        objWriter.Write(Replace(.Cells("amount").Value, ",", "") & ",")
                        objWriter.Write(Replace(.Cells("taxable").Value, ",", "") & ",")
                        ' A "-" in a tax column is written as 0 so that the field stays numeric.
                        ' For example, igst "-" and cgst "1,200" give the fields "0," and "1200,".
                        If Trim(.Cells("igst").Value) = "-" Then
                            objWriter.Write("0,")
                        Else
                            objWriter.Write(Replace(.Cells("igst").Value, ",", "") & ",")
                        End If

                        If Trim(.Cells("cgst").Value) = "-" Then
                            objWriter.Write("0,")
                        Else
                            objWriter.Write(Replace(.Cells("cgst").Value, ",", "") & ",")
                        End If
                        If Trim(.Cells("sgst").Value) = "-" Then
                            objWriter.Write("0,")
                        Else
                            objWriter.Write(Replace(.Cells("sgst").Value, ",", "") & ",")
                        End If
                        If Trim(.Cells("cess").Value) = "-" Then
                            objWriter.Write("0,")
                        Else
                            objWriter.Write(Replace(.Cells("cess").Value, ",", "") & ",")
                        End If
                        objWriter.Write(Environment.NewLine)
                    End With
                    i += 1
                End If
            Next
            ' The writer is closed before Excel opens the file, even though the code that follows
            ' still sits inside the Using block.
            objWriter.Close()

            If typ = "excel" Then
                xl = New Microsoft.Office.Interop.Excel.Application
                xl.Workbooks.Open(ExcelFileName, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing)
                xl.Visible = True
            ElseIf typ = "pdf" Then

            Else
                For Each proc In System.Diagnostics.Process.GetProcesses
                    If proc.ProcessName = "EXCEL" Then
                        proc.Kill()
                    End If
                Next
            End If

            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Starts from an empty file instead of the template, then writes the same row selection and
    ''' column layout as the HSN export.
    ''' </summary>
    Public Sub gstr1DOC_NEW_Export(ByVal typ As String)
        ' Restores the template files in the same way as the HSN export when hsn.csv is missing.
        If Not System.IO.File.Exists(My.Application.Info.DirectoryPath & "\GSTR1CSV\hsn.csv") Then

            Dim objShell As Shell32.Shell
            Dim fromFolder As Shell32.Folder
            Dim toFolder As Shell32.Folder
            objShell = New Shell32.Shell()
            fromFolder = objShell.NameSpace(My.Application.Info.DirectoryPath)
            toFolder = objShell.NameSpace(My.Application.Info.DirectoryPath & "\GST_NEW.ZIP")
            fromFolder.CopyHere(toFolder.Items, 4)
        End If
        Dim rn As New Random
        ' With an English locale, a start date in April gives GSTR1_DOC_April followed directly by
        ' the random number, with no separator.
        ExcelFileName = My.Application.Info.DirectoryPath & "\Exports\GSTR1_DOC_" & MonthName(Month(myDateFrom)) & rn.Next & ".csv"
        ' Create makes or truncates the file, and Close releases its handle at once, so that
        ' AppendText below can open it.
        System.IO.File.Create(ExcelFileName).Close()
        Dim xl As Microsoft.Office.Interop.Excel.Application
        pleasewaitform.lblMsg2.Text = "Exporting to CSV"
        Try
            Using objWriter As System.IO.StreamWriter = System.IO.File.AppendText(ExcelFileName)

            ' Because the file starts out empty, this makes its first line blank.
            objWriter.Write(Environment.NewLine)
            pleasewaitform.pgBar.Visible = True
            pleasewaitform.pgBar.Maximum = DGVN.Rows.Count + 1
            Dim i As Double = 0
            For Each r As DataGridViewRow In DGVN.Rows
                If r.Cells("typ").Value = "hsn" Then
                    With r
                        pleasewaitform.pgBar.Value = i
                        pleasewaitform.Refresh()
                        objWriter.Write(Replace(.Cells("NAME").Value & String.Empty, ",", "") & ",")
                        objWriter.Write(Replace(.Cells("desc").Value & String.Empty, ",", "") & ",")
                        objWriter.Write(.Cells("uqc").Value & String.Empty & ",")
                        objWriter.Write(.Cells("tqty").Value & String.Empty & ",")
                        objWriter.Write(Replace(.Cells("amount").Value, ",", "") & ",")
                        objWriter.Write(Replace(.Cells("taxable").Value, ",", "") & ",")
                        ' As in the HSN export, a "-" in a tax column is written as 0 and any
                        ' other value has its commas removed.
                        If Trim(.Cells("igst").Value) = "-" Then
                            objWriter.Write("0,")
                        Else
                            objWriter.Write(Replace(.Cells("igst").Value, ",", "") & ",")
                        End If

                        If Trim(.Cells("cgst").Value) = "-" Then
                            objWriter.Write("0,")
                        Else
                            objWriter.Write(Replace(.Cells("cgst").Value, ",", "") & ",")
                        End If
                        If Trim(.Cells("sgst").Value) = "-" Then
                            objWriter.Write("0,")
                        Else
                            objWriter.Write(Replace(.Cells("sgst").Value, ",", "") & ",")
                        End If
                        If Trim(.Cells("cess").Value) = "-" Then
                            objWriter.Write("0,")
                        Else
                            objWriter.Write(Replace(.Cells("cess").Value, ",", "") & ",")
                        End If
                        objWriter.Write(Environment.NewLine)
                    End With
                    i += 1
                End If
            Next
            objWriter.Close()

            ' Excel opens the file only after the writer has been closed above.
            If typ = "excel" Then
                xl = New Microsoft.Office.Interop.Excel.Application
                xl.Workbooks.Open(ExcelFileName, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing)
                xl.Visible = True
            ElseIf typ = "pdf" Then

            Else
                ' This branch applies to any typ other than "excel" or "pdf", and it matches
                ' processes by the exact name EXCEL.
                For Each proc In System.Diagnostics.Process.GetProcesses
                    If proc.ProcessName = "EXCEL" Then
                        proc.Kill()
                    End If
                Next
            End If

            End Using
        Catch ex As Exception
            ' Exceptions from writing or from starting Excel end up here, but the earlier
            ' File.Create call is outside the Try.
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
