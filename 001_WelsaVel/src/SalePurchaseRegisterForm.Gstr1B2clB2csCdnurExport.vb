' Exports three GSTR-1 sections (B2CL, B2CS and CDNUR) from the rows of the DGVN grid into CSV
' files, with one method per section and all three following the same path. Each method makes sure
' its header template exists under GSTR1CSV, extracting GST_NEW.ZIP with the Windows Shell if it
' does not. It then copies the template into Exports under a name built from myDateFrom, myDateTo
' and a random number. Next it appends one comma-separated line per grid row whose "typ" cell
' names that section, while updating the progress bar and label on pleasewaitform. Finally it
' opens the file in Excel, does nothing more, or ends every process named EXCEL, depending on the
' typ argument.
Partial Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form


#Region "GST NEW CSV Export"


    ''' <summary>
    ''' Writes only the grid rows whose "typ" cell is "b2cl", each as invoice number, invoice date,
    ''' amount, state, rate, taxable amount, cess and GSTIN, in that column order.
    ''' </summary>
    Public Sub gstr1B2CL_NEW_Export(typ As String)

        ' The template is checked only for this section's file, yet the whole archive is extracted
        ' into the application folder whenever it is absent.
        If Not IO.File.Exists(My.Application.Info.DirectoryPath + "\GSTR1CSV\" + "b2cl.csv") Then
            Dim newShell As New Shell32.Shell
            Dim DestinationFolder As Shell32.Folder
            Dim SourceFile As Shell32.Folder
            DestinationFolder = newShell.NameSpace(My.Application.Info.DirectoryPath)
            SourceFile = newShell.NameSpace(My.Application.Info.DirectoryPath + "\" + "GST_NEW.ZIP")
            DestinationFolder.CopyHere(SourceFile.Items, 4)

        End If

        Dim oRandom As New Random()
        ' ExcelFileName is assigned rather than declared, so it keeps the path of the most recent
        ' export after this method returns. The random number lets repeated exports over the same
        ' date range get different names, for example
        ' "GSTR1_b2cl_from_01-04-2023_to_30-04-2023___12345_.csv".
        ExcelFileName = My.Application.Info.DirectoryPath + "\Exports\" + "GSTR1_b2cl_from_" & Format(myDateFrom, "dd-MM-yyyy") & "_to_" & Format(myDateTo, "dd-MM-yyyy") & "___" & oRandom.Next() & "_.csv"
        Dim CSVFILEn As String = oRandom.Next() & ".csv"
        ' File.Copy runs before the Try, so a missing template or a name clash raises to the
        ' caller instead of reaching the message box.
        IO.File.Copy(My.Application.Info.DirectoryPath + "\GSTR1CSV\b2cl.csv", ExcelFileName)
        pleasewaitform.lblMsg2.Text = "Exporting to CSV"
        Try
            Dim CSVFILE As IO.StreamWriter
            CSVFILE = IO.File.AppendText(ExcelFileName)
            ' Starts a new line after the copied header so the first record does not run onto the
            ' header's last line.
            CSVFILE.Write(Environment.NewLine)
            pleasewaitform.pgBar.Visible = True
            ' k counts only the rows that match this section, so the bar value stays within
            ' Maximum. The +1 leaves headroom above the last value set.
            pleasewaitform.pgBar.Maximum = DGVN.Rows.Count + 1

            Dim k As Double = 0
            For Each Row As DataGridViewRow In DGVN.Rows
                If Row.Cells("typ").Value = "b2cl" Then
                    With Row

                        pleasewaitform.lblMsg2.Text = .Cells("invno").Value & String.Empty
                        pleasewaitform.pgBar.Value = k
                        pleasewaitform.Refresh()

                        CSVFILE.Write(.Cells("invno").Value & String.Empty & ",")
                        CSVFILE.Write(.Cells("invdate").Value & String.Empty & ",")
                        ' Strips grouping commas so a formatted number stays in one CSV field, for
                        ' example "1,25,000.00" becomes "125000.00". Text cells such as state and
                        ' GSTIN are written as they are, so a comma inside them would shift the
                        ' later columns.
                        CSVFILE.Write(Replace(.Cells("amount").Value, ",", "") & ",")
                        CSVFILE.Write(.Cells("states").Value & ",")
                        CSVFILE.Write(Replace(.Cells("rtax").Value, ",", "") & ",")
                        CSVFILE.Write(Replace(.Cells("namount").Value, ",", "") & ",")

                        ' A cess shown as "-" in the grid is written as 0, so the column always
                        ' holds a number.
                        If Trim(.Cells("ntax").Value) = "-" Then
                            CSVFILE.Write("0" & ",")
                        Else
                            CSVFILE.Write(Replace(.Cells("ntax").Value, ",", "") & ",")
                        End If


                        CSVFILE.Write(.Cells("egstin").Value & ",")

                        ' Each record ends with a trailing comma before the line break, giving one
                        ' more field than the values written.
                        CSVFILE.Write(Environment.NewLine)

                    End With
                    k = k + 1
                End If
            Next

            ' The writer is closed before Excel opens the file, so the data is flushed and the
            ' file is no longer held open.
            CSVFILE.Close()

            ' "excel" opens the finished CSV in a new visible Excel instance. "pdf" does nothing
            ' further. Any other value ends every running process named EXCEL, including ones this
            ' method did not start.
            If typ = "excel" Then

                Dim objExcel As Microsoft.Office.Interop.Excel.Application
                objExcel = New Microsoft.Office.Interop.Excel.Application
                objExcel.Workbooks.Open(ExcelFileName)
                objExcel.Visible = True


            ElseIf typ = "pdf" Then

            Else

                For Each p In Process.GetProcesses()
                    If p.ProcessName = "EXCEL" Then
                        p.Kill()
                    End If
                Next
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub


    ''' <summary>
    ''' Same flow as the B2CL export, but it writes only rows with "typ" equal to "b2cs". Its
    ''' columns are name, state, rate, taxable amount, cess and GSTIN, and the progress label keeps
    ''' the "Exporting to CSV" text because no invoice number is shown per row.
    ''' </summary>
    Public Sub gstr1B2CS_NEW_Export(typ As String)

        If Not IO.File.Exists(My.Application.Info.DirectoryPath + "\GSTR1CSV\" + "b2cs.csv") Then
            Dim newShell As New Shell32.Shell
            Dim DestinationFolder As Shell32.Folder
            Dim SourceFile As Shell32.Folder
            DestinationFolder = newShell.NameSpace(My.Application.Info.DirectoryPath)
            SourceFile = newShell.NameSpace(My.Application.Info.DirectoryPath + "\" + "GST_NEW.ZIP")
            DestinationFolder.CopyHere(SourceFile.Items, 4)

        End If

        Dim oRandom As New Random()


        ' Uses the same naming scheme as the other exports, with "b2cs" in the name, and
        ' overwrites the shared ExcelFileName.
        ExcelFileName = My.Application.Info.DirectoryPath + "\Exports\" + "GSTR1_b2cs_from_" & Format(myDateFrom, "dd-MM-yyyy") & "_to_" & Format(myDateTo, "dd-MM-yyyy") & "___" & oRandom.Next() & "_.csv"
        Dim CSVFILEn As String = oRandom.Next() & ".csv"

        IO.File.Copy(My.Application.Info.DirectoryPath + "\GSTR1CSV\b2cs.csv", ExcelFileName)
        pleasewaitform.lblMsg2.Text = "Exporting to CSV"
        Try
            Dim CSVFILE As IO.StreamWriter
            CSVFILE = IO.File.AppendText(ExcelFileName)
            CSVFILE.Write(Environment.NewLine)
            pleasewaitform.pgBar.Visible = True
            pleasewaitform.pgBar.Maximum = DGVN.Rows.Count + 1

            Dim k As Double = 0
            For Each Row As DataGridViewRow In DGVN.Rows
                If Row.Cells("typ").Value = "b2cs" Then
                    With Row

                        pleasewaitform.pgBar.Value = k
                        pleasewaitform.Refresh()


                        CSVFILE.Write(.Cells("NAME").Value & String.Empty & ",")
                        CSVFILE.Write(.Cells("states").Value & String.Empty & ",")
                        CSVFILE.Write(Replace(.Cells("rtax").Value, ",", "") & ",")
                        CSVFILE.Write(Replace(.Cells("namount").Value, ",", "") & ",")

                        ' A "-" in ntax becomes 0, the same rule as in the B2CL export.
                        If Trim(.Cells("ntax").Value) = "-" Then
                            CSVFILE.Write("0" & ",")
                        Else
                            CSVFILE.Write(Replace(.Cells("ntax").Value, ",", "") & ",")
                        End If


                        CSVFILE.Write(.Cells("egstin").Value & ",")

                        CSVFILE.Write(Environment.NewLine)

                    End With
                    k = k + 1
                End If
            Next

            CSVFILE.Close()

            If typ = "excel" Then

                Dim objExcel As Microsoft.Office.Interop.Excel.Application
                objExcel = New Microsoft.Office.Interop.Excel.Application
                objExcel.Workbooks.Open(ExcelFileName)
                objExcel.Visible = True

            ElseIf typ = "pdf" Then

            Else

                For Each p In Process.GetProcesses()
                    If p.ProcessName = "EXCEL" Then
                        p.Kill()
                    End If
                Next
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub


    ''' <summary>
    ''' Writes only rows with "typ" equal to "cdnur" (credit and debit notes). The columns are
    ''' GSTIN, note number, note date, document type, invoice number, invoice date, reason, state,
    ''' note amount, rate, taxable amount, cess and a fixed 0.
    ''' </summary>
    Public Sub gstr1CDNUR_NEW_Export(typ As String)

        If Not IO.File.Exists(My.Application.Info.DirectoryPath + "\GSTR1CSV\" + "cdnur.csv") Then
            Dim newShell As New Shell32.Shell
            Dim DestinationFolder As Shell32.Folder
            Dim SourceFile As Shell32.Folder
            DestinationFolder = newShell.NameSpace(My.Application.Info.DirectoryPath)
            SourceFile = newShell.NameSpace(My.Application.Info.DirectoryPath + "\" + "GST_NEW.ZIP")
            DestinationFolder.CopyHere(SourceFile.Items, 4)

        End If

        Dim oRandom As New Random()
        ExcelFileName = My.Application.Info.DirectoryPath + "\Exports\" + "GSTR1_cdnur_from_" & Format(myDateFrom, "dd-MM-yyyy") & "_to_" & Format(myDateTo, "dd-MM-yyyy") & "___" & oRandom.Next() & "_.csv"
        Dim CSVFILEn As String = oRandom.Next() & ".csv"
        IO.File.Copy(My.Application.Info.DirectoryPath + "\GSTR1CSV\cdnur.csv", ExcelFileName)
        pleasewaitform.lblMsg2.Text = "Exporting to CSV"
        Try
            Dim CSVFILE As IO.StreamWriter
            CSVFILE = IO.File.AppendText(ExcelFileName)
            CSVFILE.Write(Environment.NewLine)
            pleasewaitform.pgBar.Visible = True
            pleasewaitform.pgBar.Maximum = DGVN.Rows.Count + 1

            Dim k As Double = 0
            For Each Row As DataGridViewRow In DGVN.Rows
                If Row.Cells("typ").Value = "cdnur" Then
                    With Row

                        ' The label shows the note number, not the invoice number, so the user can
                        ' follow progress through the notes.
                        pleasewaitform.lblMsg2.Text = .Cells("cdno").Value & String.Empty
                        pleasewaitform.pgBar.Value = k
                        pleasewaitform.Refresh()

                        CSVFILE.Write(.Cells("gstin").Value & String.Empty & ",")
                        CSVFILE.Write(.Cells("cdno").Value & String.Empty & ",")
                        CSVFILE.Write(.Cells("cddate").Value & String.Empty & ",")
                        CSVFILE.Write(.Cells("doctype").Value & ",")
                        CSVFILE.Write(.Cells("invno").Value & String.Empty & ",")
                        CSVFILE.Write(.Cells("invdate").Value & String.Empty & ",")
                        CSVFILE.Write(.Cells("reason").Value & ",")
                        CSVFILE.Write(.Cells("states").Value & ",")
                        ' Only the amount, rate and taxable cells have grouping commas removed.
                        ' The reason cell is written unchanged.
                        CSVFILE.Write(Replace(.Cells("cdamount").Value, ",", "") & ",")
                        CSVFILE.Write(Replace(.Cells("rate").Value, ",", "") & ",")
                        CSVFILE.Write(Replace(.Cells("taxable").Value, ",", "") & ",")

                        ' Here the "-" to 0 rule applies to the "cess" column rather than "ntax".
                        If Trim(.Cells("cess").Value) = "-" Then
                            CSVFILE.Write("0" & ",")
                        Else
                            CSVFILE.Write(Replace(.Cells("cess").Value, ",", "") & ",")
                        End If

                        ' The last field is always the literal 0 and does not depend on any grid
                        ' cell.
                        CSVFILE.Write("0" & ",")

                        CSVFILE.Write(Environment.NewLine)

                    End With
                    k = k + 1
                End If
            Next

            CSVFILE.Close()
            ' Excel handling matches the other two exports, so a typ value other than "excel" or
            ' "pdf" also ends every EXCEL process here.
            If typ = "excel" Then

                Dim objExcel As Microsoft.Office.Interop.Excel.Application
                objExcel = New Microsoft.Office.Interop.Excel.Application
                objExcel.Workbooks.Open(ExcelFileName)
                objExcel.Visible = True

            ElseIf typ = "pdf" Then

            Else

                For Each p In Process.GetProcesses()
                    If p.ProcessName = "EXCEL" Then
                        p.Kill()
                    End If
                Next
            End If


        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

#End Region

End Class
