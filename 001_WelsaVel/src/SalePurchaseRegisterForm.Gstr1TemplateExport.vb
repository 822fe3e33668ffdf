' Builds a multi-sheet Excel workbook from a template file by driving Excel through COM interop.
' The template is copied to a randomly named file under TEMP and opened from there, so the source
' file is only ever read. Eight sections run in a fixed order: b2b, b2cl, b2cs, cdnr, cdnur,
' exemp, hsn and docs. Each one calls a fill routine that reloads the shared grid DGVN, then
' copies the grid rows whose "typ" cell matches that section into the sheet of the same name,
' starting at row 5. The wait form and its progress bar are updated throughout, and at the end the
' workbook is saved according to typ, Excel is shut down, and the output path is shown and opened.
Imports System.IO
Imports Microsoft.Office.Interop

Partial Friend Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' typ selects the save behaviour at the end. "excel" saves only, "pdf" skips saving, and any
    ''' other value saves and then ends every process named EXCEL. The method reads and writes
    ''' form-level state: ExcelFileName, myDateFrom, DGVN, WaitShadow and pleasewaitform.
    ''' </summary>
    Public Sub gstr1_Template_Export(typ As String)
        Dim objrow1, objrow2 As DataGridViewRow

        ' When the template file is not in the application directory, the contents of GST_NEW.ZIP
        ' are extracted into that directory through the Windows Shell namespace. This lets the
        ' File.Copy below find the template.
        If File.Exists(My.Application.Info.DirectoryPath + "\lskjgtrV1-8.dll") = False Then
            Dim shell As New Shell32.Shell
            Dim Folder_New As Shell32.Folder
            Dim Items_New As Shell32.Folder
            Folder_New = shell.NameSpace(My.Application.Info.DirectoryPath)
            Items_New = shell.NameSpace(My.Application.Info.DirectoryPath + "\GST_NEW.ZIP")
            ' Option 4 asks the shell not to show its progress dialog while it extracts the
            ' archive.
            Folder_New.CopyHere(Items_New.Items, 4)
        End If
        Dim rand As New Random
        ' The output name combines the month name of myDateFrom with a non-negative random
        ' integer. For example, an April start date and a random value of 123456 give
        ' Exports\GSTR1_April123456.xlsx.
        ExcelFileName = My.Application.Info.DirectoryPath + "\Exports\GSTR1_" + MonthName(Month(myDateFrom)) & rand.Next() & ".xlsx"
        Dim app As New Excel.Application
        ' This is a second, separate random draw, used only to name the working copy of the
        ' template.
        Dim sGeneratedName As String = rand.Next() & ".xlsx"
        ' File.Copy does not overwrite an existing file. A clash with an existing name in TEMP
        ' therefore throws here, before the outer Try, and leaves the method with Excel already
        ' started.
        File.Copy(My.Application.Info.DirectoryPath + "\LSKJgtrV1-8.DLL", My.Application.Info.DirectoryPath + "\TEMP\" + sGeneratedName)
        Dim wb As Excel.Workbook = app.Workbooks.Open(My.Application.Info.DirectoryPath + "\temp\" + sGeneratedName)
        Dim ws As Excel.Worksheet = Nothing
        Dim sCode As String

        ' With alerts off, SaveAs overwrites without prompting. Screen updating is turned off to
        ' speed up the many single-cell writes, and events are off so that workbook event handlers
        ' do not run while cells are being filled.
        app.AlertBeforeOverwriting = False
        app.DisplayAlerts = False
        app.ScreenUpdating = False
        app.EnableEvents = False

        ' Each section below has its own Try, so an error in one sheet is reported and the
        ' remaining sheets are still produced. Errors in saving or closing fall through to the
        ' outer Catch.
        sCode = String.Empty
        Try
            Dim i As Integer

            Try 'b2b
                ' This call must come before reading DGVN, because the grid holds whatever the
                ' most recent fill routine loaded. Every later section repeats the same
                ' reload-then-read order with its own fill routine.
                Call fill_Ledger_NewFormat_GSTR1_b2b()

                ws = wb.Sheets("b2b")
                WaitShadow.Show()
                WaitShadow.ShadoAlign(pleasewaitform)
                pleasewaitform.lblMsg1.Text = "Generating B2B"
                pleasewaitform.Refresh()
                WaitShadow.Refresh()
                Me.Refresh()
                ' i counts only the rows that match the section, so it never exceeds
                ' DGVN.Rows.Count. The +2 keeps every Value assignment within the bar's range.
                pleasewaitform.pgBar.Maximum = DGVN.Rows.Count + 2
                pleasewaitform.pgBar.Visible = True

                Dim template(DGVN.Rows.Count, 11) As String

                ' Every section resets i, so each sheet is written from row 5 down. The rows above
                ' 5 keep whatever the template already holds.
                i = 0
                For Each oRow As DataGridViewRow In DGVN.Rows
                    ' Rows are picked by the exact, case-sensitive text in the "typ" cell. Rows
                    ' from the other sections are skipped and do not advance i.
                    If oRow.Cells("typ").Value = "b2b" Then
                        With oRow
                            pleasewaitform.lblMsg2.Text = .Cells("invno").Value & String.Empty
                            pleasewaitform.pgBar.Value = i
                            pleasewaitform.pgBar.Refresh()
                            pleasewaitform.Refresh()

                            ' Appending String.Empty turns a Nothing cell value into an empty
                            ' string instead of writing nothing to the sheet.
                            ws.Cells(5 + i, 1).Value = .Cells("gstin").Value & String.Empty
                            ws.Cells(5 + i, 2).Value = .Cells("NAME").Value & String.Empty
                            ws.Cells(5 + i, 3).Value = .Cells("invno").Value & String.Empty
                            ws.Cells(5 + i, 4).Value = .Cells("invdate").Value & String.Empty
                            ' Thousands separators are removed before Val, because Val stops at
                            ' the first character it cannot read. The value is then cut to two
                            ' decimals through Format and read back as a number. For example,
                            ' "1,234.567" becomes "1234.567", then 1234.567, then "1234.57", and
                            ' finally 1234.57.
                            ws.Cells(5 + i, 5).Value = Val(Format(Val(Replace(.Cells("amount").Value, ",", "")), "0.00"))
                            ws.Cells(5 + i, 6).Value = .Cells("states").Value
                            ws.Cells(5 + i, 7).Value = .Cells("reverse").Value
                            ws.Cells(5 + i, 8).Value = ""

                            ws.Cells(5 + i, 9).Value = .Cells("invtype").Value
                            ws.Cells(5 + i, 10).Value = .Cells("egstin").Value
                            ws.Cells(5 + i, 11).Value = Val(Format(Val(Replace(.Cells("rtax").Value, ",", "")), "0.00"))
                            ws.Cells(5 + i, 12).Value = Val(Format(Val(Replace(.Cells("namount").Value, ",", "")), "0.00"))
                            ' A cell holding just "-" is written as 0. Any other text goes through
                            ' the same comma-strip and two-decimal path as the amount.
                            If Trim(.Cells("ntax").Value) = "-" Then
                                ws.Cells(5 + i, 13).Value = Val("0.00")
                            Else
                                ws.Cells(5 + i, 13).Value = Val(Format(Val(Replace(.Cells("ntax").Value, ",", "")), "0.00"))
                            End If

                        End With

                        i = i + 1
                    End If
                Next

                Try
                    ' A failure in AutoFit is swallowed here, so the B2B section still finishes
                    ' and is not reported as an error.
                    ws.Columns.AutoFit()
                Catch ex As Exception

                End Try
                pleasewaitform.pgBar.Visible = False
                pleasewaitform.lblMsg1.Text = "Creating Template"
                pleasewaitform.Refresh()
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try

            Try 'b2cl
                ' From this section on, amounts are rounded with Math.Round to two places, not
                ' through Format. For a value such as "2,500.456", both approaches give 2500.46.
                fill_Ledger_NewFormat_GSTR1_B2CL()
                ws = wb.Sheets("b2cl")
                WaitShadow.Show()
                WaitShadow.ShadoAlign(pleasewaitform)
                pleasewaitform.lblMsg1.Text = "Generating B2CL"
                pleasewaitform.Refresh()
                WaitShadow.Refresh()
                Me.Refresh()
                pleasewaitform.pgBar.Maximum = DGVN.Rows.Count + 2
                pleasewaitform.pgBar.Visible = True

                Dim template(DGVN.Rows.Count, 7) As String

                i = 0

                For Each oRow As DataGridViewRow In DGVN.Rows

                    If oRow.Cells("typ").Value = "b2cl" Then

                        With oRow
                            pleasewaitform.lblMsg2.Text = .Cells("invno").Value & String.Empty
                            pleasewaitform.pgBar.Value = i
                            pleasewaitform.pgBar.Refresh()
                            pleasewaitform.Refresh()

                            ' This layout puts the invoice number, date, amount and state in
                            ' columns 1–4. Columns 5 and 9 are cleared to empty text, and the two
                            ' tax values and the second amount fill columns 6–8.
                            ws.Cells(5 + i, 1).Value = .Cells("invno").Value & String.Empty
                            ws.Cells(5 + i, 2).Value = .Cells("invdate").Value & String.Empty
                            ws.Cells(5 + i, 3).Value = Math.Round(Val(Replace(.Cells("amount").Value, ",", "")), 2)
                            ws.Cells(5 + i, 4).Value = .Cells("states").Value
                            ws.Cells(5 + i, 5).Value = ""
                            ws.Cells(5 + i, 6).Value = Math.Round(Val(Replace(.Cells("rtax").Value, ",", "")), 2)
                            ws.Cells(5 + i, 7).Value = Math.Round(Val(Replace(.Cells("namount").Value, ",", "")), 2)
                            If Trim(.Cells("ntax").Value) = "-" Then
                                ' The "-" marker becomes a plain 0 here. Other values are rounded
                                ' to two places.
                                ws.Cells(5 + i, 8).Value = 0
                            Else
                                ws.Cells(5 + i, 8).Value = Math.Round(Val(Replace(.Cells("ntax").Value, ",", "")), 2)
                            End If
                            ws.Cells(5 + i, 9).Value = ""
                        End With

                        i = i + 1
                    End If
                Next
                ws.Columns.AutoFit()
                pleasewaitform.pgBar.Visible = False
                pleasewaitform.lblMsg1.Text = "Creating Template"
                pleasewaitform.Refresh()
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try


            Try 'b2cs

                Call fill_Ledger_NewFormat_GSTR1_B2CS()
                ws = wb.Sheets("b2cs")
                WaitShadow.Show()
                WaitShadow.ShadoAlign(pleasewaitform)
                pleasewaitform.lblMsg1.Text = "Generating B2CS"
                pleasewaitform.Refresh()
                WaitShadow.Refresh()
                Me.Refresh()
                pleasewaitform.pgBar.Maximum = DGVN.Rows.Count + 2
                pleasewaitform.pgBar.Visible = True

                Dim template(DGVN.Rows.Count, 5) As String

                i = 0


                For Each oRow As DataGridViewRow In DGVN.Rows

                    If oRow.Cells("typ").Value = "b2cs" Then

                        With oRow
                            ' The progress label shows the NAME cell for this section. The b2b and
                            ' b2cl sections show the invoice number instead.
                            pleasewaitform.lblMsg2.Text = .Cells("NAME").Value & String.Empty
                            pleasewaitform.pgBar.Value = i
                            pleasewaitform.pgBar.Refresh()
                            pleasewaitform.Refresh()

                            ' NAME and states are written as text, column 3 is cleared, the two
                            ' tax figures and the amount go to columns 4–6, and egstin goes to
                            ' column 7.
                            ws.Cells(5 + i, 1).Value = .Cells("NAME").Value & String.Empty
                            ws.Cells(5 + i, 2).Value = .Cells("states").Value & String.Empty
                            ws.Cells(5 + i, 3).Value = ""
                            ws.Cells(5 + i, 4).Value = Math.Round(Val(Replace(.Cells("rtax").Value, ",", "")), 2)
                            ws.Cells(5 + i, 5).Value = Math.Round(Val(Replace(.Cells("namount").Value, ",", "")), 2)
                            If Trim(.Cells("ntax").Value) = "-" Then
                                ws.Cells(5 + i, 6).Value = 0
                            Else
                                ws.Cells(5 + i, 6).Value = Math.Round(Val(Replace(.Cells("ntax").Value, ",", "")), 2)
                            End If
                            ws.Cells(5 + i, 7).Value = .Cells("egstin").Value

                        End With

                        i = i + 1
                    End If
                Next
                ws.Columns.AutoFit()
                pleasewaitform.pgBar.Visible = False
                pleasewaitform.lblMsg1.Text = "Creating Template"
                pleasewaitform.Refresh()
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try

            Try 'cdnr

                ' The credit/debit note rows are read from the cd* columns of the reloaded grid.
                Call Fill_Ledger_NewFormat_GSTR1_cdnr()
                ws = wb.Sheets("cdnr")
                WaitShadow.Show()
                WaitShadow.ShadoAlign(pleasewaitform)
                pleasewaitform.lblMsg1.Text = "Generating CDNR"
                pleasewaitform.Refresh()
                WaitShadow.Refresh()
                Me.Refresh()
                pleasewaitform.pgBar.Maximum = DGVN.Rows.Count + 2
                pleasewaitform.pgBar.Visible = True

                Dim template(DGVN.Rows.Count, 2) As String

                i = 0


                For Each oRow As DataGridViewRow In DGVN.Rows

                    If oRow.Cells("typ").Value = "cdnr" Then

                        With oRow
                            pleasewaitform.lblMsg2.Text = ""
                            pleasewaitform.pgBar.Value = i
                            pleasewaitform.pgBar.Refresh()
                            pleasewaitform.Refresh()

                            ' Columns 7 and 8 always receive the fixed values "N" and "Regular".
                            ' Column 10 is cleared. Rate, taxable value and cess follow in columns
                            ' 11–13.
                            ws.Cells(5 + i, 1).Value = .Cells("gstin").Value & String.Empty
                            ws.Cells(5 + i, 2).Value = .Cells("NAME").Value & String.Empty
                            ws.Cells(5 + i, 3).Value = .Cells("cdno").Value & String.Empty
                            ws.Cells(5 + i, 4).Value = .Cells("cddate").Value & String.Empty
                            ws.Cells(5 + i, 5).Value = .Cells("doctype").Value
                            ws.Cells(5 + i, 6).Value = .Cells("states").Value
                            ws.Cells(5 + i, 7).Value = "N"
                            ws.Cells(5 + i, 8).Value = "Regular"
                            ws.Cells(5 + i, 9).Value = Math.Round(Val(Replace(.Cells("cdamount").Value, ",", "")), 2)
                            ws.Cells(5 + i, 10).Value = ""
                            ws.Cells(5 + i, 11).Value = Math.Round(Val(Replace(.Cells("rate").Value, ",", "")), 2)
                            ws.Cells(5 + i, 12).Value = Math.Round(Val(Replace(.Cells("taxable").Value, ",", "")), 2)
                            ' A cess of "-" is written as Val("0.00"), which is 0. Any other cess
                            ' is rounded to two places.
                            If Trim(.Cells("cess").Value) = "-" Then
                                ws.Cells(5 + i, 13).Value = Val("0.00")
                            Else
                                ws.Cells(5 + i, 13).Value = Math.Round(Val(Replace(.Cells("cess").Value, ",", "")), 2)
                            End If
                        End With

                        i = i + 1
                    End If
                Next
                ws.Columns.AutoFit()
                pleasewaitform.pgBar.Visible = False
                pleasewaitform.lblMsg1.Text = "Creating Template"
                pleasewaitform.Refresh()
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try

            Try 'cdnur

                ' This section mirrors the cdnr one but with fewer columns. There is no NAME
                ' column, so every field sits one column further left, and column 7 is the cleared
                ' slot.
                Call Fill_Ledger_NewFormat_GSTR1_cdnur()
                ws = wb.Sheets("cdnur")
                WaitShadow.Show()
                WaitShadow.ShadoAlign(pleasewaitform)
                pleasewaitform.lblMsg1.Text = "Generating CDNUR"
                pleasewaitform.Refresh()
                WaitShadow.Refresh()
                Me.Refresh()
                pleasewaitform.pgBar.Maximum = DGVN.Rows.Count + 2
                pleasewaitform.pgBar.Visible = True

                Dim template(DGVN.Rows.Count, 2) As String

                i = 0


                For Each oRow As DataGridViewRow In DGVN.Rows

                    If oRow.Cells("typ").Value = "cdnur" Then

                        With oRow
                            pleasewaitform.lblMsg2.Text = ""
                            pleasewaitform.pgBar.Value = i
                            pleasewaitform.pgBar.Refresh()
                            pleasewaitform.Refresh()

                            ws.Cells(5 + i, 1).Value = .Cells("gstin").Value & String.Empty
                            ws.Cells(5 + i, 2).Value = .Cells("cdno").Value & String.Empty
                            ws.Cells(5 + i, 3).Value = .Cells("cddate").Value & String.Empty
                            ws.Cells(5 + i, 4).Value = .Cells("doctype").Value
                            ws.Cells(5 + i, 5).Value = .Cells("states").Value
                            ws.Cells(5 + i, 6).Value = Math.Round(Val(Replace(.Cells("cdamount").Value, ",", "")), 2)
                            ws.Cells(5 + i, 7).Value = ""
                            ws.Cells(5 + i, 8).Value = Math.Round(Val(Replace(.Cells("rate").Value, ",", "")), 2)
                            ws.Cells(5 + i, 9).Value = Math.Round(Val(Replace(.Cells("taxable").Value, ",", "")), 2)
                            ' The cess handling is the same as in cdnr: "-" gives 0, and anything
                            ' else is rounded to two places.
                            If Trim(.Cells("cess").Value) = "-" Then
                                ws.Cells(5 + i, 10).Value = Val("0.00")
                            Else
                                ws.Cells(5 + i, 10).Value = Math.Round(Val(Replace(.Cells("cess").Value, ",", "")), 2)
                            End If
                        End With

                        i = i + 1
                    End If
                Next
                ws.Columns.AutoFit()
                pleasewaitform.pgBar.Visible = False
                pleasewaitform.lblMsg1.Text = "Creating Template"
                pleasewaitform.Refresh()
            Catch ex As Exception

                MsgBox(ex.ToString)
            End Try

            Try 'exempted

                Call fill_Ledger_NewFormat_GSTR1_Exempted()
                ws = wb.Sheets("exemp")
                WaitShadow.Show()
                WaitShadow.ShadoAlign(pleasewaitform)
                pleasewaitform.lblMsg1.Text = "Generating Exempted"
                pleasewaitform.Refresh()
                WaitShadow.Refresh()
                Me.Refresh()
                pleasewaitform.pgBar.Maximum = DGVN.Rows.Count + 2
                pleasewaitform.pgBar.Visible = True

                Dim template(DGVN.Rows.Count, 2) As String

                i = 0

                For Each oRow As DataGridViewRow In DGVN.Rows

                    ' Here the match is on the word "exempted", while the target sheet is named
                    ' "exemp".
                    If oRow.Cells("typ").Value = "exempted" Then

                        With oRow
                            pleasewaitform.lblMsg2.Text = ""
                            pleasewaitform.pgBar.Value = i
                            pleasewaitform.pgBar.Refresh()
                            pleasewaitform.Refresh()

                            ' Only columns 2–4 are written, so column 1 of each row keeps whatever
                            ' the template holds there. Each of the three amounts is
                            ' comma-stripped and rounded to two places.
                            ws.Cells(5 + i, 2).Value = Math.Round(Val(Replace(.Cells("nilrate").Value, ",", "")), 2)
                            ws.Cells(5 + i, 3).Value = Math.Round(Val(Replace(.Cells("exempted").Value, ",", "")), 2)
                            ws.Cells(5 + i, 4).Value = Math.Round(Val(Replace(.Cells("nongst").Value, ",", "")), 2)

                        End With

                        i = i + 1
                    End If
                Next
                ws.Columns.AutoFit()
                pleasewaitform.pgBar.Visible = False
                pleasewaitform.lblMsg1.Text = "Creating Template"
                pleasewaitform.Refresh()
            Catch ex As Exception

                MsgBox(ex.ToString)
            End Try


            Try 'hsn

                Call fill_Ledger_NewFormat_GSTR1_HSN()
                ws = wb.Sheets("hsn")
                WaitShadow.Show()
                WaitShadow.ShadoAlign(pleasewaitform)
                pleasewaitform.lblMsg1.Text = "Generating HSN"
                pleasewaitform.Refresh()
                WaitShadow.Refresh()
                Me.Refresh()
                pleasewaitform.pgBar.Maximum = DGVN.Rows.Count + 2
                pleasewaitform.pgBar.Visible = True

                Dim template(DGVN.Rows.Count, 9) As String

                i = 0

                For Each oRow As DataGridViewRow In DGVN.Rows

                    If oRow.Cells("typ").Value = "hsn" Then

                        With oRow
                            pleasewaitform.lblMsg2.Text = ""
                            pleasewaitform.pgBar.Value = i
                            pleasewaitform.pgBar.Refresh()
                            pleasewaitform.Refresh()

                            ' Commas are removed from the name and description text itself, not
                            ' only from the numeric cells. For example, "Tea, green" is written as
                            ' "Tea green".
                            ws.Cells(5 + i, 1).Value = Replace(.Cells("NAME").Value & String.Empty, ",", "")
                            ws.Cells(5 + i, 2).Value = Replace(.Cells("desc").Value & String.Empty, ",", "")
                            ws.Cells(5 + i, 3).Value = .Cells("uqc").Value & String.Empty
                            ' The quantity is written as text as it stands, without the numeric
                            ' parsing applied to the amounts.
                            ws.Cells(5 + i, 4).Value = .Cells("tqty").Value & String.Empty
                            ws.Cells(5 + i, 5).Value = Math.Round(Val(Replace(.Cells("amount").Value, ",", "")), 2)
                            ws.Cells(5 + i, 6).Value = Math.Round(Val(Replace(.Cells("taxable").Value, ",", "")), 2)
                            ' Each of the four tax columns (igst, cgst, sgst, cess) is handled on
                            ' its own. A "-" in any one of them gives 0 in that column only.
                            If Trim(.Cells("igst").Value) = "-" Then
                                ws.Cells(5 + i, 7).Value = 0
                            Else
                                ws.Cells(5 + i, 7).Value = Math.Round(Val(Replace(.Cells("igst").Value, ",", "")), 2)
                            End If
                            If Trim(.Cells("cgst").Value) = "-" Then
                                ws.Cells(5 + i, 8).Value = 0
                            Else
                                ws.Cells(5 + i, 8).Value = Math.Round(Val(Replace(.Cells("cgst").Value, ",", "")), 2)

                            End If
                            If Trim(.Cells("sgst").Value) = "-" Then
                                ws.Cells(5 + i, 9).Value = 0
                            Else
                                ws.Cells(5 + i, 9).Value = Math.Round(Val(Replace(.Cells("sgst").Value, ",", "")), 2)
                            End If
                            If Trim(.Cells("cess").Value) = "-" Then
                                ws.Cells(5 + i, 10).Value = 0
                            Else
                                ws.Cells(5 + i, 10).Value = Math.Round(Val(Replace(.Cells("cess").Value, ",", "")), 2)

                            End If
                        End With

                        i = i + 1
                    End If
                Next
                ws.Columns.AutoFit()
                pleasewaitform.pgBar.Visible = False
                pleasewaitform.lblMsg1.Text = "Creating Template"
                pleasewaitform.Refresh()
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try

            Try 'docs

                Call fill_Ledger_NewFormat_GSTR1_DOC()
                ws = wb.Sheets("docs")
                WaitShadow.Show()
                WaitShadow.ShadoAlign(pleasewaitform)
                pleasewaitform.lblMsg1.Text = "Generating Documents"
                pleasewaitform.Refresh()
                WaitShadow.Refresh()
                Me.Refresh()
                pleasewaitform.pgBar.Maximum = DGVN.Rows.Count + 2
                pleasewaitform.pgBar.Visible = True

                Dim template(DGVN.Rows.Count, 2) As String

                i = 0


                For Each oRow As DataGridViewRow In DGVN.Rows

                    If oRow.Cells("typ").Value = "docs" Then

                        With oRow
                            pleasewaitform.lblMsg2.Text = ""
                            pleasewaitform.pgBar.Value = i
                            pleasewaitform.pgBar.Refresh()
                            pleasewaitform.Refresh()


                            ' The name and the serial-from value have their commas removed. The
                            ' serial-to, total count and cancelled count are copied as text
                            ' unchanged.
                            ws.Cells(5 + i, 1).Value = Replace(.Cells("NAME").Value & String.Empty, ",", "")
                            ws.Cells(5 + i, 2).Value = Replace(.Cells("srfrom").Value & String.Empty, ",", "")
                            ws.Cells(5 + i, 3).Value = .Cells("srto").Value & String.Empty
                            ws.Cells(5 + i, 4).Value = .Cells("totalcount").Value & String.Empty
                            ws.Cells(5 + i, 5).Value = .Cells("canc").Value & String.Empty


                        End With

                        i = i + 1
                    End If
                Next
                ws.Columns.AutoFit()
                pleasewaitform.pgBar.Visible = False
                pleasewaitform.lblMsg1.Text = "Creating Template"
                pleasewaitform.Refresh()
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try

            ' Only "excel" and values other than "pdf" write the workbook to ExcelFileName. With
            ' "pdf", the filled copy in TEMP is closed without saving it under the export name.
            If typ = "excel" Then
                wb.SaveAs(ExcelFileName)
            ElseIf typ <> "pdf" Then
                wb.SaveAs(ExcelFileName)

                Dim objProcess As Process
                For Each objProcess In Process.GetProcesses()
                    If objProcess.ProcessName = "EXCEL" Then
                        objProcess.Kill()

                    End If
                Next
            End If
            ' The workbook is closed before Quit so that Excel can shut down. The COM references
            ' are then handed to releaseObject in the order app, wb, ws.
            wb.Close()
            app.Quit()

            releaseObject(app)
            releaseObject(wb)
            releaseObject(ws)
            ' The message and Process.Start both use ExcelFileName, which the shell opens with the
            ' program registered for .xlsx files.
            MsgBox("File Save at " & ExcelFileName)
            Process.Start(ExcelFileName)
        Catch ex As Exception
            ' This catches errors from saving, closing, releasing or opening the file. The
            ' per-sheet errors were already handled inside their own sections.
            MsgBox(ex.ToString)
        Finally
            ' Clearing the locals drops this method's references to the COM objects whether or not
            ' the export succeeded.
            app = Nothing
            wb = Nothing
            ws = Nothing
        End Try

    End Sub
End Class
