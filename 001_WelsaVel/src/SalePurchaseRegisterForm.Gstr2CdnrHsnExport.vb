' Writes GSTR2 credit/debit note (cdnr) rows and HSN summary rows from the DGVN grid into CSV
' files built from header templates, then acts on the result according to typ. Each routine first
' makes sure its template exists by extracting GST_NEW.ZIP into the application folder. It then
' copies the template to a new file under Exports and appends one line per matching grid row,
' updating pleasewaitform as it goes. Both routines assign the shared ExcelFileName field, so it
' names whichever export ran last. After writing, "excel" opens the file in Excel, "pdf" does
' nothing, and any other value kills every process named EXCEL.
Imports System.IO
Imports Microsoft.Office.Interop

Imports MaterialSkin
Imports excel = Microsoft.Office.Interop.Excel
Imports MaterialSkin.Controls
Imports System.Net.Mail
Imports System.Drawing.Printing
Imports Microsoft.SqlServer.Management.Smo
Imports WelsaVel.CustomerMasterForm
Imports WelsaVel.SyncData
Imports System.Management
Imports CyvaVio

Partial Friend Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

    Public Sub gstr2CDNR_NEW_Export(typ As String)
        Dim shell As Shell32.Shell
        Dim destination, source2 As Shell32.Folder

        ' The archive is extracted only when cdnr.csv is missing; Shell32 option 4 suppresses the
        ' copy progress dialog.
        If Not System.IO.File.Exists(My.Application.Info.DirectoryPath & "\GSTR1CSV\cdnr.csv") Then
            shell = New Shell32.Shell()
            destination = shell.NameSpace(My.Application.Info.DirectoryPath)
            source2 = shell.NameSpace(My.Application.Info.DirectoryPath & "\GST_NEW.ZIP")
            destination.CopyHere(source2.Items(), 4)
        End If
        Dim rnd = New Random
        ' The name holds the from and to dates as dd-MM-yyyy plus a random non-negative integer,
        ' so repeated exports over the same range get distinct files.
        ExcelFileName = My.Application.Info.DirectoryPath & "\Exports\GSTR2_cdnr_from_" & Format(Me.myDateFrom, "dd-MM-yyyy") & "_to_" & Format(Me.myDateTo, "dd-MM-yyyy") & "___" & rnd.Next & "_.csv"
        Dim excelfilepath As String = rnd.Next & ".csv"
        ' File.Copy without overwrite throws if the target exists; this runs outside the Try, so
        ' such an error reaches the caller instead of the message box.
        System.IO.File.Copy(My.Application.Info.DirectoryPath & "\GSTR1CSV\cdnr.csv", ExcelFileName)
        pleasewaitform.lblMsg2.Text = "Exporting to CSV"
        Try
            Using writer As StreamWriter = File.AppendText(ExcelFileName)
            ' Starts the first data row on its own line after the copied header.
            writer.Write(Environment.NewLine)
            pleasewaitform.pgBar.Visible = True
            ' The maximum counts every grid row plus one, but the counter only advances on cdnr
            ' rows, so the value stays in range though the bar may not fill.
            pleasewaitform.pgBar.Maximum = DGVN.Rows.Count + 1
            Dim progressBarCounter As Double = 0

            For Each dgvr As DataGridViewRow In DGVN.Rows
                ' Rows of any other typ, such as hsn2, are skipped here.
                If dgvr.Cells("typ").Value = "cdnr" Then

                    With dgvr
                        pleasewaitform.lblMsg2.Text = .Cells("cdno").Value & String.Empty
                        pleasewaitform.pgBar.Value = CInt(progressBarCounter)
                        pleasewaitform.Refresh()
                        writer.Write(.Cells("gstin").Value & String.Empty & ",")
                        writer.Write(.Cells("invno").Value & String.Empty & ",")
                        writer.Write(.Cells("invdate").Value & String.Empty & ",")
                        writer.Write(.Cells("cdno").Value & String.Empty & ",")
                        writer.Write(.Cells("cddate").Value & String.Empty & ",")
                        writer.Write(.Cells("doctype").Value & ",")
                        writer.Write(.Cells("reason").Value & ",")
                        writer.Write(.Cells("states").Value & ",")
                        ' Thousands separators are stripped from amounts so that "1,234.50" is
                        ' written as 1234.50 and does not split into two columns; text fields
                        ' above are written unchanged.
                        writer.Write(Replace(.Cells("cdamount").Value, ",", "") & ",")
                        writer.Write(Replace(.Cells("rate").Value, ",", "") & ",")
                        writer.Write(Replace(.Cells("taxable").Value, ",", "") & ",")
                        ' A "-" cess cell is written as 0 rather than copied.
                        If Trim(.Cells("cess").Value) = "-" Then
                            writer.Write("0,")
                        Else
                            writer.Write(Replace(.Cells("cess").Value, ",", "") & ",")
                        End If
                        ' Closes the row with a fixed 0 column.
                        writer.Write("0,")
                        writer.Write(Environment.NewLine)
                    End With
                    progressBarCounter = progressBarCounter + 1
                End If
            Next
            End Using

            ' The writer is already closed here, so Excel can open the finished file.
            If typ = "excel" Then
                Dim exapp As excel.Application = New excel.Application()
                exapp.Workbooks.Open(ExcelFileName)
                exapp.Visible = True
            ElseIf typ = "pdf" Then
            Else

                For Each p As Process In Process.GetProcesses()
                    If p.ProcessName = "EXCEL" Then
                        p.Kill()
                    End If
                Next
            End If
        Catch ex As Exception
            ' Any failure in writing or in the Excel step is shown as a message and not rethrown.
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub gstr2HSN_NEW_Export(typ As String)
        Dim shell As Shell32.Shell
        Dim destination, source2 As Shell32.Folder

        ' Same extraction step as the cdnr export, keyed on hsn.csv.
        If Not System.IO.File.Exists(My.Application.Info.DirectoryPath & "\GSTR1CSV\hsn.csv") Then
            shell = New Shell32.Shell()
            destination = shell.NameSpace(My.Application.Info.DirectoryPath)
            source2 = shell.NameSpace(My.Application.Info.DirectoryPath & "\GST_NEW.ZIP")
            destination.CopyHere(source2.Items(), 4)
        End If

        Dim rnd = New Random
        ' Same naming scheme as the cdnr file, with hsn in place of cdnr.
        ExcelFileName = My.Application.Info.DirectoryPath & "\Exports\GSTR2_hsn_from_" & Format(Me.myDateFrom, "dd-MM-yyyy") & "_to_" & Format(Me.myDateTo, "dd-MM-yyyy") & "___" & rnd.Next & "_.csv"
        Dim excelfilepath As String = rnd.Next & ".csv"
        ' As in the cdnr export, this copy sits outside the Try.
        System.IO.File.Copy(My.Application.Info.DirectoryPath & "\GSTR1CSV\hsn.csv", ExcelFileName)
        pleasewaitform.lblMsg2.Text = "Exporting to CSV"
        Try
            Using writer As StreamWriter = File.AppendText(ExcelFileName)
            writer.Write(Environment.NewLine)
            pleasewaitform.pgBar.Visible = True
            pleasewaitform.pgBar.Maximum = DGVN.Rows.Count + 1
            Dim progressBarCounter As Double = 0
            For Each dgvr As DataGridViewRow In DGVN.Rows
                ' Only hsn2 rows are written.
                If dgvr.Cells("typ").Value = "hsn2" Then
                    With dgvr
                        pleasewaitform.pgBar.Value = CInt(progressBarCounter)
                        pleasewaitform.Refresh()

                        ' Commas are removed from the free-text name and description so that each
                        ' row keeps the template's column count.
                        writer.Write(Replace(.Cells("NAME").Value & String.Empty, ",", "") & ",")
                        writer.Write(Replace(.Cells("desc").Value & String.Empty, ",", "") & ",")
                        writer.Write(.Cells("uqc").Value & String.Empty & ",")
                        writer.Write(.Cells("tqty").Value & String.Empty & ",")
                        writer.Write(Replace(.Cells("amount").Value, ",", "") & ",")
                        writer.Write(Replace(.Cells("taxable").Value, ",", "") & ",")
                        ' For igst, cgst, sgst and cess in turn, a "-" cell becomes 0 and any
                        ' other value has its commas removed.
                        If Trim(.Cells("igst").Value) = "-" Then
                            writer.Write("0,")
                        Else
                            writer.Write(Replace(.Cells("igst").Value, ",", "") & ",")
                        End If
                        If Trim(.Cells("cgst").Value) = "-" Then
                            writer.Write("0,")
                        Else
                            writer.Write(Replace(.Cells("cgst").Value, ",", "") & ",")
                        End If
                        If Trim(.Cells("sgst").Value) = "-" Then
                            writer.Write("0,")
                        Else
                            writer.Write(Replace(.Cells("sgst").Value, ",", "") & ",")
                        End If
                        If Trim(.Cells("cess").Value) = "-" Then
                            writer.Write("0,")
                        Else
                            writer.Write(Replace(.Cells("cess").Value, ",", "") & ",")
                        End If

                        writer.Write(Environment.NewLine)
                    End With
                    progressBarCounter = progressBarCounter + 1
                End If
            Next

            End Using
            ' Same post-write handling as the cdnr export: open in Excel, do nothing for pdf, or
            ' end EXCEL processes.
            If typ = "excel" Then
                Dim exapp As excel.Application = New excel.Application()
                exapp.Workbooks.Open(ExcelFileName)
                exapp.Visible = True
            ElseIf typ = "pdf" Then
            Else

                For Each p As Process In Process.GetProcesses()
                    If p.ProcessName = "EXCEL" Then
                        p.Kill()
                    End If
                Next
            End If
        Catch ex As Exception
            ' Errors are reported in a message box and the routine returns normally.
            MsgBox(ex.ToString)
        End Try


    End Sub

End Class
