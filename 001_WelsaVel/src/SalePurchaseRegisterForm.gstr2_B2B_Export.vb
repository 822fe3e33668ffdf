Imports Excel = Microsoft.Office.Interop.Excel
Imports System.IO

Partial Friend Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Appends the GSTR-2 b2b rows of DGVN (typ "gstr2b2b") to a copy of the b2b.csv template, in
    ''' the same layout as the GSTR-1 b2b export.
    ''' </summary>
    Public Sub gstr2_B2B_Export(ByVal typ As String)

        If File.Exists(My.Application.Info.DirectoryPath + "\GSTR1CSV\b2b.csv") = False Then
            Dim objShell As Shell32.Shell = New Shell32.Shell
            Dim objFilesFolder As Shell32.Folder = objShell.NameSpace(My.Application.Info.DirectoryPath)
            Dim objZipZolder As Shell32.Folder = objShell.NameSpace(My.Application.Info.DirectoryPath + "\GST_NEW.ZIP")
            objFilesFolder.CopyHere(objZipZolder.Items, 4)
        End If
        Dim rn As New Random
        ExcelFileName = My.Application.Info.DirectoryPath + "\Exports\GSTR2_b2b_from_" + Format(myDateFrom, "dd-MM-yyyy") + "_to_" + Format(myDateTo, "dd-MM-yyyy") + "___" & rn.Next & "_.csv"
        Dim Path As String = rn.Next & ".csv"
        ' This copy runs before the Try, so a missing template or a name clash raises to the
        ' caller instead of reaching the message box.
        File.Copy(My.Application.Info.DirectoryPath + "\GSTR1CSV\b2b.csv", ExcelFileName)

        pleasewaitform.lblMsg2.Text = "Exporting to CSV"

        Try

            Dim tw As StreamWriter = File.AppendText(ExcelFileName)
            ' This newline starts the first record on its own line below the template's lines.
            tw.Write(Environment.NewLine)

            pleasewaitform.pgBar.Visible = True
            pleasewaitform.pgBar.Maximum = DGVN.Rows.Count + 1
            Dim mInt As Double = 0

            For Each theRow As DataGridViewRow In DGVN.Rows
                ' Only rows whose typ cell is "gstr2b2b" are written, and only they advance mInt.
                ' Any other row leaves the file and the progress bar unchanged.
                If theRow.Cells("typ").Value = "gstr2b2b" Then
                    With theRow
                        pleasewaitform.lblMsg2.Text = .Cells("invno").Value & String.Empty
                        pleasewaitform.pgBar.Value = mInt
                        pleasewaitform.Refresh()

                        tw.Write(.Cells("gstin").Value & String.Empty & ",")
                        tw.Write(.Cells("invno").Value & String.Empty & ",")
                        tw.Write(.Cells("invdate").Value & String.Empty & ",")
                        ' Commas are stripped from the money cells, for example "12,500.00"
                        ' becomes "12500.00", so that each value stays in one CSV field.
                        tw.Write(Replace(.Cells("amount").Value, ",", "") + ",")
                        tw.Write(.Cells("states").Value & ",")
                        tw.Write(.Cells("reverse").Value & ",")
                        tw.Write(.Cells("invtype").Value & ",")
                        tw.Write(.Cells("egstin").Value & ",")
                        tw.Write(Replace(.Cells("rtax").Value, ",", "") + ",")
                        tw.Write(Replace(.Cells("namount").Value, ",", "") + ",")

                        ' A "-" in ntax is written as 0. Any other value has its commas stripped.
                        If Trim(.Cells("ntax").Value) = "-" Then
                            tw.Write("0,")
                        Else
                            tw.Write(Replace(.Cells("ntax").Value, ",", "") + ",")
                        End If
                        ' Each record has 11 fields, and each field ends with a comma, the last
                        ' one included.
                        tw.Write(Environment.NewLine)
                    End With
                    mInt += 1

                End If
            Next
            tw.Close()

            ' With "excel" the CSV opens in a new visible Excel instance. With "pdf" nothing
            ' further is done.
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
            ' Errors from writing or from Excel are shown in full and are not passed on to the
            ' caller.
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
