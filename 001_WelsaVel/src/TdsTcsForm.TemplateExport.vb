' Handles the template label click on the tax-return form. In "gstr1" mode it copies a stored
' Excel workbook, fills it sheet by sheet from the form's data tables (dtB2B, dtB2BAcc, dtCDNRs,
' dtEXMP, dtHsn, dtHsnA, dtDocs) through Excel interop, saves it under Exports and opens it. Each
' sheet section runs in its own Try block, so an error there shows a message box, the export moves
' on to the next sheet, and the workbook is still saved. Most sections filter and sort a table
' with DataTable.Select, then merge consecutive rows that share a grouping key into one sheet row,
' starting at row 5. Amounts are accumulated by reading back the cell's current value. The "gstr2"
' and "gstr3b" modes hand off to other code instead.
Imports System.Data.SqlClient
Imports Ionic.Zip.ZipFile
Imports Microsoft.Office.Interop
Imports System.IO
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Export.Pdf.Section
Imports System.Math
Imports System.IO.Ports
Imports TaxProEInvoice.API
Imports Newtonsoft.Json
Imports System.Net.Http
Imports WavesWhatsApp
Imports WavesControlsLib
Imports System.Data.OleDb
Imports Microsoft.AspNetCore.SignalR.Client
Partial Public Class TdsTcsForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Dispatches on myFormName. Only "gstr1", "gstr2" and "gstr3b" do anything; any other value
    ''' leaves the click with no effect.
    ''' </summary>
    Private Sub LblTemplate_Click(sender As Object, e As EventArgs) Handles LblTemplate.Click
        ' The shadow and progress form are shown before any work starts. Every step refreshes them
        ' by hand, because the whole export runs inside this click handler on the UI thread and
        ' nothing repaints otherwise.
        If myFormName = "gstr1" Then
            WaitShadow.Show()
            WaitShadow.ShadoAlign(pleasewaitform)
            pleasewaitform.lblMsg1.Text = "Generating B2B"
            pleasewaitform.Refresh()
            WaitShadow.Refresh()
            Me.Refresh()

            ' If the template file is absent, it is extracted from GST_NEW.ZIP in the application
            ' folder. The shell namespace treats the zip as a folder, so CopyHere extracts its
            ' items into the application directory, and option 4 suppresses the shell's progress
            ' dialog. Windows paths are case-insensitive, so this check and the later copy refer
            ' to the same file despite the different casing.
            If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\lskjgtrV1-8.dll") = False Then
                Dim SA As Shell32.Shell = New Shell32.Shell
                Dim FolderF, FolderD As Shell32.Folder
                FolderF = SA.NameSpace(My.Application.Info.DirectoryPath)
                FolderD = SA.NameSpace(My.Application.Info.DirectoryPath & "\GST_NEW.ZIP")
                FolderF.CopyHere(FolderD.Items, 4)
            End If
            ' One Random instance supplies both random numbers, the output file suffix and the
            ' temp copy name, so the two names come from the same sequence.
            Dim R As Random = New Random
            ' Output path example: with myDateFrom in month 4 and R.Next returning 12345, the file
            ' is Exports\GSTR1_April12345.xlsx. The month name follows the current culture.
            Dim w As String = My.Application.Info.DirectoryPath & "\Exports\GSTR1_" & MonthName(Month(myDateFrom)) & R.Next & ".xlsx"
            Dim appExcel As New Excel.Application  'creates object for excel application
            Dim repFn As String 'report filename
            ' The template is copied under a random name into TEMP, and that copy is opened. The
            ' stored template is therefore never written to, and each export starts from its blank
            ' rows.
            repFn = R.Next & ".xlsx"
            System.IO.File.Copy(My.Application.Info.DirectoryPath & "\LSKJgtrV1-8.DLL", My.Application.Info.DirectoryPath & "\TEMP\" & repFn)   'make copy of template
            Dim workBk As Excel.Workbook = appExcel.Workbooks.Open(My.Application.Info.DirectoryPath & "\temp\" & repFn)
            'declare variables to work with worksheet
            Dim workSht As Excel.Worksheet = Nothing
            ' DisplayAlerts and AlertBeforeOverwriting are turned off so the later SaveAs over an
            ' existing path does not stop on a prompt. ScreenUpdating off speeds up the many
            ' single-cell writes, and EnableEvents off keeps workbook event code from firing while
            ' cells change.
            appExcel.AlertBeforeOverwriting = False
            appExcel.DisplayAlerts = False
            appExcel.ScreenUpdating = False
            appExcel.EnableEvents = False


            ' Shared loop state reused by every section: ss2 holds the previous row's voucher,
            ' taxp the previous row's rate key, rc counts groups opened in the current pass, and
            ' mc/mc1 are row offsets. Sheet row = 5 + offset, so an offset of -1 before a loop
            ' makes the first group land on row 5.
            Dim ss As String = String.Empty
            Dim rc, mc As Integer
            Dim ss2 As Double = 0
            Dim taxp As Double = 0
            Dim invcount As Double = 0
            Dim rntaxable As Double = 0
            Try


                Me.Cursor = Cursors.WaitCursor
                Try
                    'B2B 

                    workSht = workBk.Sheets("b2b")
                    pleasewaitform.lblMsg1.Text = "Generating B2B"
                    pleasewaitform.Refresh()
                    WaitShadow.Refresh()
                    Me.Refresh()

                    ' The bar's maximum is the number of matching sales rows: type S, a non-empty
                    ' gstno, and a tax code whose first character is T. The bar value is then set
                    ' from rc, which rises once per voucher, so it stays at or below this count.
                    pleasewaitform.pgBar.Maximum = dtB2B.Select("type='S' AND gstno<>'' AND substring(tax,1,1)='T'", "vcn").Count
                    pleasewaitform.pgBar.Value = 0
                    pleasewaitform.pgBar.Visible = True

                    ' Reset to -1 so the first group increments to 0 and writes to row 5, directly
                    ' under the template's header rows.
                    mc = -1
                    For Each dr As DataRow In dtB2B.Select("type='S' AND gstno<>'' AND substring(tax,1,1)='T'", "vcn")
                        ' A new sheet row opens when the voucher changes, when the rate key
                        ' igstp+sgstp changes, or on the first row. Example: lines (voucher 101,
                        ' key 18, taxable 100), (101, 18, 50), (101, 12, 40), (102, 18, 70) move
                        ' mc through 0, 0, 1, 2. That gives row 5 with taxable 150.00, row 6 with
                        ' 40.00 and row 7 with 70.00. Only consecutive lines merge, so the sort
                        ' order decides the grouping.
                        If ss2 <> dr("voucher") Or taxp <> Val(dr("igstp") + dr("sgstp")) Or rc = 0 Then mc += 1
                        With dr
                            ' Runs once per voucher change: it updates the running counters and
                            ' shows the current voucher number under the progress bar.
                            If ss2 <> dr("voucher") Then rntaxable += Val(Val(dr("cash") & String.Empty) + Val(dr("final") & String.Empty) + Val(dr("amtCard1") & String.Empty) + Val(dr("amtCard2") & String.Empty) + Val(dr("amtCheque") & String.Empty)) : invcount += 1 : rc += 1 : pleasewaitform.lblMsg2.Text = dr("vcn") & String.Empty : pleasewaitform.pgBar.Value = rc : pleasewaitform.pgBar.Refresh() : pleasewaitform.Refresh()
                            ' Identity columns are rewritten for every line of a group. Lines of
                            ' one voucher carry the same party and number, so the overwrite leaves
                            ' the same values.
                            workSht.Cells(5 + mc, 1).Value = dr("gstno") & String.Empty : workSht.Cells(5 + mc, 2).Value = dr("lname") & String.Empty
                            workSht.Cells(5 + mc, 3).Value = dr("vcn") & String.Empty : workSht.Cells(5 + mc, 4).Value = Format(dr("date"), "dd-MMM-yyyy")
                            ' Invoice value is the sum of the five payment fields. Concatenating
                            ' with String.Empty turns DBNull into "", which Val reads as 0.
                            ' Example: cash 500, amtCard1 1000 and the rest null give "1500.00".
                            workSht.Cells(5 + mc, 5).Value = Format(Val(dr("cash") & String.Empty) + Val(dr("final") & String.Empty) + Val(dr("amtCard1") & String.Empty) + Val(dr("amtCard2") & String.Empty) + Val(dr("amtCheque") & String.Empty), "0.00")
                            workSht.Cells(5 + mc, 6).Value = dr("paradd") : workSht.Cells(5 + mc, 7).Value = "N" : workSht.Cells(5 + mc, 8).Value = "" : workSht.Cells(5 + mc, 9).Value = "Regular" : workSht.Cells(5 + mc, 10).Value = ""
                            ' The rate shown is igstp when it is positive, otherwise cgstp+sgstp.
                            ' With igstp 0, cgstp 9 and sgstp 9 the cell reads 18.00, while the
                            ' grouping key igstp+sgstp is 9.
                            workSht.Cells(5 + mc, 11).Value = IIf(dr("igstp") > 0, Format(Val(dr("igstp")), "0.00"), Format(Val(dr("cgstp") + dr("sgstp")), "0.00"))

                            ' Flag "9" lines add to the row's taxable and cess, and any other flag
                            ' subtracts. The cell's current text is read back with Val, and a
                            ' blank cell reads as 0, so a newly opened row starts from zero. This
                            ' relies on the template rows being empty.
                            If dr("flag") = "9" Then
                                workSht.Cells(5 + mc, 12).Value = Format(Val(workSht.Cells(5 + mc, 12).Value & String.Empty) + Val(dr("taxable")), "0.00")
                                workSht.Cells(5 + mc, 13).Value = Format(Val(workSht.Cells(5 + mc, 13).Value & String.Empty) + Val(dr("cess") + dr("adcess")), "0.00")
                            Else
                                workSht.Cells(5 + mc, 12).Value = Format(Val(workSht.Cells(5 + mc, 12).Value & String.Empty) - Val(dr("taxable")), "0.00")
                                workSht.Cells(5 + mc, 13).Value = Format(Val(workSht.Cells(5 + mc, 13).Value & String.Empty) - Val(dr("cess") + dr("adcess")), "0.00")
                            End If

                            ' The current voucher and rate key are remembered so the next line can
                            ' be compared against them.
                            taxp = Val(dr("igstp") + dr("sgstp")) : ss2 = dr("voucher")
                        End With
                    Next
                    ' Grouping state is cleared so the first accounts row always opens a new
                    ' group. mc carries on from the loop above, so the accounts rows follow the
                    ' sales invoices.
                    ss2 = 0 : taxp = 0 : rc = 0

                    ' Accounts entries take every dtB2BAcc row with a GST number and a T tax code,
                    ' in table order with no sort, so merging depends on rows of one voucher being
                    ' stored together.
                    pleasewaitform.pgBar.Maximum = dtB2BAcc.Select("(gstno<>'') and substring(tax,1,1)='T'", "").Count
                    pleasewaitform.pgBar.Value = 0

                    ' Same grouping rule as the sales loop. Because mc was not reset, these rows
                    ' continue below the last sales row.
                    For Each dr As DataRow In dtB2BAcc.Select("(gstno<>'') and substring(tax,1,1)='T'", "")
                        If ss2 <> dr("voucher") Or taxp <> Val(dr("igstp") + dr("sgstp")) Or rc = 0 Then mc += 1
                        With dr
                            If ss2 <> dr("voucher") Then
                                rntaxable += Val(dr("pamount") & String.Empty)
                                invcount += 1
                                rc += 1
                                pleasewaitform.lblMsg2.Text = dr("vcn") & String.Empty
                                pleasewaitform.pgBar.Value = rc
                                pleasewaitform.pgBar.Refresh() : pleasewaitform.Refresh()
                            End If
                            workSht.Cells(5 + mc, 1).Value = dr("gstno") & String.Empty : workSht.Cells(5 + mc, 2).Value = dr("lname") & String.Empty
                            workSht.Cells(5 + mc, 3).Value = dr("vcn") & String.Empty : workSht.Cells(5 + mc, 4).Value = Format(dr("pdate"), "dd-MMM-yyyy")
                            ' For accounts entries the invoice value column takes pamount alone,
                            ' and the date comes from pdate.
                            workSht.Cells(5 + mc, 5).Value = Format(Val(dr("pamount") & String.Empty), "0.00")
                            workSht.Cells(5 + mc, 6).Value = dr("paradd")
                            workSht.Cells(5 + mc, 7).Value = "N" : workSht.Cells(5 + mc, 8).Value = "" : workSht.Cells(5 + mc, 9).Value = "Regular" : workSht.Cells(5 + mc, 10).Value = ""
                            workSht.Cells(5 + mc, 11).Value = IIf(dr("igstp") > 0, Format(Val(dr("igstp")), "0.00"), Format(Val(dr("cgstp") + dr("sgstp")), "0.00"))
                            ' Accounts taxable is always added, and the cess column is fixed at
                            ' 0.00 for every accounts line.
                            workSht.Cells(5 + mc, 12).Value = Format(Val(workSht.Cells(5 + mc, 12).Value & String.Empty) + Val(dr("taxable")), "0.00")
                            workSht.Cells(5 + mc, 13).Value = "0.00"
                            taxp = Val(dr("igstp") + dr("sgstp")) : ss2 = dr("voucher")
                        End With
                    Next
                    ' AutoFit has its own empty catch, so a formatting failure does not skip the
                    ' progress reset that follows.
                    Try
                        workSht.Columns.AutoFit()
                    Catch ex As Exception

                    End Try

                    pleasewaitform.pgBar.Visible = False
                    pleasewaitform.lblMsg1.Text = "Creating Template"
                    pleasewaitform.Refresh()

                Catch ex As Exception
                    ' The full exception text is shown, and then execution falls through to the
                    ' next sheet section.
                    MsgBox(ex.ToString)
                End Try

                Try
                    'B2CL 
                    workSht = workBk.Sheets("b2cl")
                    WaitShadow.Show()
                    WaitShadow.ShadoAlign(pleasewaitform)
                    pleasewaitform.lblMsg1.Text = "Generating B2CL"
                    pleasewaitform.Refresh()
                    WaitShadow.Refresh()
                    Me.Refresh()

                    ' B2CL takes unregistered sales (gstno empty or null) marked CENTRAL whose
                    ' five payment fields total more than 250000. Example: a CENTRAL sale
                    ' totalling 300000 lands here, while the same sale marked LOCAL, or a CENTRAL
                    ' sale of 200000, goes to b2cs instead.
                    pleasewaitform.pgBar.Maximum = dtB2B.Select("type='S' and salun='CENTRAL' AND (gstno='' or gstno is null) and (cash+final+amtcard1+amtcard2+amtCheque)>250000 and substring(tax,1,1)='T'", "vcn").Count
                    pleasewaitform.pgBar.Value = 0
                    pleasewaitform.pgBar.Visible = True

                    Dim BL, TT(DGV.Rows.Count, 7) As String : ss2 = 0 : taxp = 0 : rc = 0
                    ' The offset restarts at -1 because this is a new sheet whose data also begins
                    ' at row 5.
                    mc = -1
                    For Each dr As DataRow In dtB2B.Select("type='S' and salun='CENTRAL' AND (gstno='' or gstno is null) and (cash+final+amtcard1+amtcard2+amtCheque)>250000 and substring(tax,1,1)='T'", "vcn")
                        If ss2 <> dr("voucher") Or taxp <> Val(dr("igstp") + dr("sgstp")) Or rc = 0 Then mc += 1
                        With dr
                            If ss2 <> dr("voucher") Then
                                rntaxable += Val(Val(dr("cash") & String.Empty) + Val(dr("final") & String.Empty) + Val(dr("amtCard1") & String.Empty) + Val(dr("amtCard2") & String.Empty) + Val(dr("amtCheque") & String.Empty))
                                invcount += 1
                                rc += 1
                                pleasewaitform.lblMsg2.Text = dr("vcn") & String.Empty
                                ' In this and the later sections the bar value follows the sheet
                                ' row offset rather than the invoice count.
                                pleasewaitform.pgBar.Value = mc
                                pleasewaitform.pgBar.Refresh() : pleasewaitform.Refresh()
                            End If
                            ' This sheet has no GSTIN or party columns: the layout is number,
                            ' date, invoice value, place (paradd), an empty column 5, and the rate
                            ' in column 6.
                            workSht.Cells(5 + mc, 1).Value = dr("vcn") & String.Empty
                            workSht.Cells(5 + mc, 2).Value = Format(dr("date"), "dd-MMM-yyyy")
                            workSht.Cells(5 + mc, 3).Value = Format(Val(dr("cash") & String.Empty) + Val(dr("final") & String.Empty) + Val(dr("amtCard1") & String.Empty) + Val(dr("amtCard2") & String.Empty) + Val(dr("amtCheque") & String.Empty), "0.00")
                            workSht.Cells(5 + mc, 4).Value = dr("paradd")
                            workSht.Cells(5 + mc, 5).Value = ""
                            workSht.Cells(5 + mc, 6).Value = IIf(dr("igstp") > 0, Format(Val(dr("igstp")), "0.00"), Format(Val(dr("cgstp") + dr("sgstp")), "0.00"))
                            ' Same flag rule as b2b: flag "9" adds taxable and cess into columns 7
                            ' and 8, and other flags subtract.
                            If dr("flag") = "9" Then
                                workSht.Cells(5 + mc, 7).Value = Format(Val(workSht.Cells(5 + mc, 7).Value & String.Empty) + Val(dr("taxable")), "0.00")
                                workSht.Cells(5 + mc, 8).Value = Format(Val(workSht.Cells(5 + mc, 8).Value & String.Empty) + Val(dr("cess") + dr("adcess")), "0.00")
                            Else
                                workSht.Cells(5 + mc, 7).Value = Format(Val(workSht.Cells(5 + mc, 7).Value & String.Empty) - Val(dr("taxable")), "0.00")
                                workSht.Cells(5 + mc, 8).Value = Format(Val(workSht.Cells(5 + mc, 8).Value & String.Empty) - Val(dr("cess") + dr("adcess")), "0.00")
                            End If
                            workSht.Cells(5 + mc, 9).Value = ""
                            taxp = Val(dr("igstp") + dr("sgstp")) : ss2 = dr("voucher")
                        End With
                    Next : ss2 = 0 : taxp = 0 : rc = 0

                    ' The maximum counts the rows already written (mc + 1) plus the matching
                    ' accounts rows, so the bar continues from where the sales pass ended.
                    pleasewaitform.pgBar.Maximum = mc + 1 + dtB2BAcc.Select("etype='CENTRAL' AND (gstno='' or gstno is null) and (taxable+igstamo+cgstamo+sgstamo)>250000 and substring(tax,1,1)='T'", "").Count
                    pleasewaitform.pgBar.Value = 0

                    ' The accounts threshold is tested on taxable plus the IGST, CGST and SGST
                    ' amounts rather than on pamount. Example: taxable 240000 with igstamo 28800
                    ' sums to 268800, which is above 250000, so the row is included.
                    For Each dr As DataRow In dtB2BAcc.Select("etype='CENTRAL' AND (gstno='' or gstno is null) and (taxable+igstamo+cgstamo+sgstamo)>250000 and substring(tax,1,1)='T'", "")
                        If ss2 <> dr("voucher") Or taxp <> Val(dr("igstp") + dr("sgstp")) Or rc = 0 Then mc += 1
                        With dr
                            If ss2 <> dr("voucher") Then
                                rntaxable += Val(dr("pamount") & String.Empty)
                                invcount += 1
                                rc += 1
                                pleasewaitform.lblMsg2.Text = dr("vcn") & String.Empty
                                pleasewaitform.pgBar.Value = mc
                                pleasewaitform.pgBar.Refresh() : pleasewaitform.Refresh()
                            End If
                            workSht.Cells(5 + mc, 1).Value = dr("vcn") & String.Empty
                            workSht.Cells(5 + mc, 2).Value = Format(dr("pdate"), "dd-MMM-yyyy")
                            workSht.Cells(5 + mc, 3).Value = Format(Val(dr("pamount") & String.Empty), "0.00")
                            workSht.Cells(5 + mc, 4).Value = dr("paradd") & String.Empty
                            workSht.Cells(5 + mc, 5).Value = ""
                            workSht.Cells(5 + mc, 6).Value = IIf(dr("igstp") > 0, Format(Val(dr("igstp")), "0.00"), Format(Val(dr("cgstp") + dr("sgstp")), "0.00"))
                            ' Accounts taxable is always added, and cess is written as 0.00.
                            workSht.Cells(5 + mc, 7).Value = Format(Val(workSht.Cells(5 + mc, 7).Value & String.Empty) + Val(dr("taxable")), "0.00")
                            workSht.Cells(5 + mc, 8).Value = "0.00"
                            workSht.Cells(5 + mc, 9).Value = ""
                            taxp = Val(dr("igstp") + dr("sgstp")) : ss2 = dr("voucher")
                        End With
                    Next
                    ' Unlike b2b, AutoFit is not separately guarded here, so a failure jumps to
                    ' this section's catch after the rows are already written.
                    workSht.Columns.AutoFit()
                    pleasewaitform.pgBar.Visible = False
                    pleasewaitform.lblMsg1.Text = "Creating Template"
                    pleasewaitform.Refresh()

                Catch ex As Exception
                    MsgBox(ex.ToString)
                End Try

                Try
                    'B2CS 
                    workSht = workBk.Sheets("b2cs")
                    WaitShadow.Show()
                    WaitShadow.ShadoAlign(pleasewaitform)
                    pleasewaitform.lblMsg1.Text = "Generating B2CS"
                    pleasewaitform.Refresh()
                    WaitShadow.Refresh()
                    Me.Refresh()

                    ' B2CS takes unregistered sales that are either at most 250000 in total, or
                    ' above 250000 and LOCAL. This is exactly the unregistered sales that b2cl
                    ' does not take.
                    pleasewaitform.pgBar.Maximum = dtB2B.Select("type='S' AND (gstno='' or gstno is null) and ((cash+final+amtcard1+amtcard2+amtCheque)<=250000  or ((cash+final+amtcard1+amtcard2+amtCheque)>250000 and salun='LOCAL')) and substring(tax,1,1)='T'", "paradd").Count
                    pleasewaitform.pgBar.Value = 0
                    pleasewaitform.pgBar.Visible = True

                    Dim BL, TT(DGV.Rows.Count, 5) As String : ss2 = 0 : taxp = 0 : rc = 0
                    ' Rows here are grouped by place and rate only, not by voucher, so many
                    ' invoices collapse into one line each. csname holds the previous trimmed
                    ' paradd.
                    Dim mc1 As Integer = -1
                    Dim csname As String = String.Empty
                    ' The sort on paradd, igstp, sgstp makes equal place and rate pairs adjacent.
                    ' Example: place A at rate keys 18, 18 and 12, then place B at 18, fill rows
                    ' 5, 5, 6 and 7.
                    For Each dr As DataRow In dtB2B.Select("type='S' AND (gstno='' or gstno is null) and ((cash+final+amtcard1+amtcard2+amtCheque)<=250000  or ((cash+final+amtcard1+amtcard2+amtCheque)>250000 and salun='LOCAL')) and substring(tax,1,1)='T'", "paradd,igstp,sgstp")
                        ' A row opens when the trimmed place or the rate key changes, or on the
                        ' first row of the pass.
                        If csname <> Trim(dr("paradd") & String.Empty) Or taxp <> Val(dr("igstp") + dr("sgstp")) Or rc = 0 Then
                            mc1 += 1
                            rc += 1
                            pleasewaitform.lblMsg2.Text = "OE"
                            pleasewaitform.pgBar.Value = mc1
                            pleasewaitform.pgBar.Refresh() : pleasewaitform.Refresh()
                        End If
                        ' Every row carries "OE" in column 1. Column 3 is left empty.
                        workSht.Cells(5 + mc1, 1).Value = "OE"
                        workSht.Cells(5 + mc1, 2).Value = dr("paradd") & String.Empty
                        workSht.Cells(5 + mc1, 3).Value = ""
                        workSht.Cells(5 + mc1, 4).Value = IIf(dr("igstp") > 0, Format(Val(dr("igstp")), "0.00"), Format(Val(dr("cgstp") + dr("sgstp")), "0.00"))
                        ' Flag "9" adds taxable (column 5) and cess (column 6), and other flags
                        ' subtract. Both are accumulated across all invoices in the group.
                        If dr("flag") = "9" Then
                            workSht.Cells(5 + mc1, 5).Value = Format(Val(workSht.Cells(5 + mc1, 5).Value & String.Empty) + Val(dr("taxable")), "0.00")
                            workSht.Cells(5 + mc1, 6).Value = Format(Val(workSht.Cells(5 + mc1, 6).Value & String.Empty) + Val(dr("cess") + dr("adcess")), "0.00")
                        Else
                            workSht.Cells(5 + mc1, 5).Value = Format(Val(workSht.Cells(5 + mc1, 5).Value & String.Empty) - Val(dr("taxable")), "0.00")
                            workSht.Cells(5 + mc1, 6).Value = Format(Val(workSht.Cells(5 + mc1, 6).Value & String.Empty) - Val(dr("cess") + dr("adcess")), "0.00")
                        End If

                        workSht.Cells(5 + mc1, 7).Value = ""
                        csname = Trim(dr("paradd") & String.Empty)
                        taxp = Val(dr("igstp") + dr("sgstp"))
                    Next
                    ' Grouping state is cleared so the first accounts row opens a new line. mc1
                    ' carries on, so accounts lines follow the sales lines.
                    csname = String.Empty : taxp = 0 : rc = 0

                    ' Accounts rows qualify with pamount at most 250000, or at least 250000 and
                    ' LOCAL, and are sorted by paradd only, so rate changes within one place open
                    ' extra lines.
                    pleasewaitform.pgBar.Maximum = mc1 + 1 + dtB2BAcc.Select("(gstno='' or gstno is null) and ((pamount)<=250000 OR ((pamount)>=250000 and etype='LOCAL')) and substring(tax,1,1)='T'", "paradd").Count
                    pleasewaitform.pgBar.Value = 0

                    For Each dr As DataRow In dtB2BAcc.Select("(gstno='' or gstno is null) and ((pamount)<=250000 OR ((pamount)>=250000 and etype='LOCAL')) and substring(tax,1,1)='T'", "paradd")
                        If csname <> Trim(dr("paradd") & String.Empty) Or taxp <> Val(dr("igstp") + dr("sgstp")) Or rc = 0 Then
                            mc1 += 1
                            rc += 1
                            pleasewaitform.lblMsg2.Text = "OE"
                            pleasewaitform.pgBar.Value = mc1
                            pleasewaitform.pgBar.Refresh() : pleasewaitform.Refresh()
                        End If
                        workSht.Cells(5 + mc1, 1).Value = "OE"
                        workSht.Cells(5 + mc1, 2).Value = dr("paradd") & String.Empty
                        workSht.Cells(5 + mc1, 3).Value = ""
                        workSht.Cells(5 + mc1, 4).Value = IIf(dr("igstp") > 0, Format(Val(dr("igstp")), "0.00"), Format(Val(dr("cgstp") + dr("sgstp")), "0.00"))
                        ' Accounts taxable is always added, and cess is fixed at 0.00.
                        workSht.Cells(5 + mc1, 5).Value = Format(Val(workSht.Cells(5 + mc1, 5).Value & String.Empty) + Val(dr("taxable")), "0.00")
                        workSht.Cells(5 + mc1, 6).Value = "0.00"
                        workSht.Cells(5 + mc1, 7).Value = ""
                        csname = Trim(dr("paradd") & String.Empty)
                        taxp = Val(dr("igstp") + dr("sgstp"))
                    Next

                    workSht.Columns.AutoFit()
                    pleasewaitform.pgBar.Visible = False
                    pleasewaitform.lblMsg1.Text = "Creating Template"
                    pleasewaitform.Refresh()
                Catch ex As Exception
                    MsgBox(ex.ToString)
                End Try

                Try
                    'CDNR
                    workSht = workBk.Sheets("cdnr")
                    WaitShadow.Show()
                    WaitShadow.ShadoAlign(pleasewaitform)
                    pleasewaitform.lblMsg1.Text = "Generating CDNR"
                    pleasewaitform.Refresh()
                    WaitShadow.Refresh()
                    Me.Refresh()

                    ' CDNR takes registered returns: type R or W with a GST number and a T tax
                    ' code, sorted by voucher number.
                    pleasewaitform.pgBar.Maximum = dtB2B.Select("(type='R' OR type='W') AND (gstno<>'') and substring(tax,1,1)='T'", "vcn").Count
                    pleasewaitform.pgBar.Value = 0
                    pleasewaitform.pgBar.Visible = True

                    Dim BL, TT(DGV.Rows.Count, 2) As String : ss2 = 0 : taxp = 0 : rc = 0
                    ' The offset restarts at -1 for the cdnr sheet.
                    mc = -1
                    For Each dr As DataRow In dtB2B.Select("(type='R' OR type='W') AND (gstno<>'') and substring(tax,1,1)='T'", "vcn")
                        ' Same voucher and rate-key grouping as b2b.
                        If ss2 <> dr("voucher") Or taxp <> Val(dr("igstp") + dr("sgstp")) Or rc = 0 Then mc += 1
                        If ss2 <> dr("voucher") Then
                            If dr("flag") = "5" Then
                                rntaxable += Val(Val(dr("cash") & String.Empty) + Val(dr("final") & String.Empty) + Val(dr("amtCard1") & String.Empty) + Val(dr("amtCard2") & String.Empty) + Val(dr("amtCheque") & String.Empty))
                            Else
                                rntaxable -= Val(Val(dr("cash") & String.Empty) + Val(dr("final") & String.Empty) + Val(dr("amtCard1") & String.Empty) + Val(dr("amtCard2") & String.Empty) + Val(dr("amtCheque") & String.Empty))
                            End If

                            invcount += 1
                            rc += 1
                            pleasewaitform.lblMsg2.Text = ""
                            pleasewaitform.pgBar.Value = mc
                            pleasewaitform.pgBar.Refresh() : pleasewaitform.Refresh()
                        End If
                        workSht.Cells(5 + mc, 1).Value = dr("gstno") & String.Empty
                        workSht.Cells(5 + mc, 2).Value = dr("lname") & String.Empty
                        workSht.Cells(5 + mc, 3).Value = dr("vcn") & String.Empty
                        workSht.Cells(5 + mc, 4).Value = Format(dr("date"), "dd-MMM-yyyy")
                        ' Sales-side notes from dtB2B are always written with note type "C" in
                        ' column 5.
                        workSht.Cells(5 + mc, 5).Value = "C"
                        workSht.Cells(5 + mc, 6).Value = dr("paradd")
                        workSht.Cells(5 + mc, 7).Value = "N"
                        workSht.Cells(5 + mc, 8).Value = "Regular"
                        ' Note value is the sum of the five payment fields, formatted to two
                        ' decimals as in b2b.
                        workSht.Cells(5 + mc, 9).Value = Format(Val(dr("cash") & String.Empty) + Val(dr("final") & String.Empty) + Val(dr("amtCard1") & String.Empty) + Val(dr("amtCard2") & String.Empty) + Val(dr("amtCheque") & String.Empty), "0.00")
                        workSht.Cells(5 + mc, 10).Value = ""
                        workSht.Cells(5 + mc, 11).Value = IIf(dr("igstp") > 0, Format(Val(dr("igstp")), "0.00"), Format(Val(dr("cgstp") + dr("sgstp")), "0.00"))
                        ' In this section flag "5" is the adding case, not "9". Example: a line
                        ' with flag 5 and taxable 200 raises column 12 by 200, and any other flag
                        ' lowers it by 200.
                        If dr("flag") = "5" Then
                            workSht.Cells(5 + mc, 12).Value = Format(Val(workSht.Cells(5 + mc, 12).Value & String.Empty) + Val(dr("taxable")), "0.00")
                            workSht.Cells(5 + mc, 13).Value = Format(Val(workSht.Cells(5 + mc, 13).Value & String.Empty) + Val(dr("cess") + dr("adcess")), "0.00")
                        Else
                            workSht.Cells(5 + mc, 12).Value = Format(Val(workSht.Cells(5 + mc, 12).Value & String.Empty) - Val(dr("taxable")), "0.00")
                            workSht.Cells(5 + mc, 13).Value = Format(Val(workSht.Cells(5 + mc, 13).Value & String.Empty) - Val(dr("cess") + dr("adcess")), "0.00")
                        End If
                        taxp = Val(dr("igstp") + dr("sgstp")) : ss2 = dr("voucher")
                    Next
                    ss2 = 0 : taxp = 0 : rc = 0
                    ' The bar continues past the sales-side rows with the count of dtCDNRs rows
                    ' that have a GST number.
                    pleasewaitform.pgBar.Maximum = mc + 1 + dtCDNRs.Select("(gstno<>'')", "").Count
                    pleasewaitform.pgBar.Value = 0
                    ' Accounts notes are taken in table order, and their rows follow the
                    ' sales-side rows because mc is not reset.
                    For Each dr As DataRow In dtCDNRs.Select("(gstno<>'')", "")
                        If ss2 <> dr("voucher") Or taxp <> Val(dr("igstp") + dr("sgstp")) Or rc = 0 Then mc += 1
                        With dr
                            If ss2 <> dr("voucher") Then
                                If dr("mybook") = "DS" Then
                                    rntaxable += Val(dr("pamount") & String.Empty)
                                Else
                                    rntaxable -= Val(dr("pamount") & String.Empty)
                                End If

                                invcount += 1
                                rc += 1
                                pleasewaitform.lblMsg2.Text = ""
                                pleasewaitform.pgBar.Value = mc
                                pleasewaitform.pgBar.Refresh() : pleasewaitform.Refresh()
                            End If
                            workSht.Cells(5 + mc, 1).Value = dr("gstno") & String.Empty
                            workSht.Cells(5 + mc, 2).Value = dr("lname") & String.Empty
                            workSht.Cells(5 + mc, 3).Value = dr("vcn") & String.Empty
                            workSht.Cells(5 + mc, 4).Value = Format(dr("pdate"), "dd-MMM-yyyy")
                            workSht.Cells(5 + mc, 6).Value = dr("paradd")
                            workSht.Cells(5 + mc, 7).Value = "N"
                            workSht.Cells(5 + mc, 8).Value = "Regular"
                            ' For accounts notes the value column also sums the five payment
                            ' fields, but is formatted with CurrencyFormat instead of "0.00".
                            workSht.Cells(5 + mc, 9).Value = Format(Val(dr("cash") & String.Empty) + Val(dr("final") & String.Empty) + Val(dr("amtCard1") & String.Empty) + Val(dr("amtCard2") & String.Empty) + Val(dr("amtCheque") & String.Empty), CurrencyFormat)
                            workSht.Cells(5 + mc, 10).Value = ""
                            workSht.Cells(5 + mc, 11).Value = IIf(dr("igstp") > 0, Format(Val(dr("igstp")), "0.00"), Format(Val(dr("cgstp") + dr("sgstp")), "0.00"))
                            ' mybook "DS" marks the row "D" and adds taxable and cess, and any
                            ' other mybook marks it "C" and subtracts. Example: a DS row with
                            ' taxable 500 writes "D" and adds 500, while a non-DS row of 500
                            ' writes "C" and subtracts 500.
                            If dr("mybook") = "DS" Then
                                workSht.Cells(5 + mc, 5).Value = "D"
                                workSht.Cells(5 + mc, 12).Value = Format(Val(workSht.Cells(5 + mc, 12).Value & String.Empty) + Val(dr("taxable")), "0.00")
                                workSht.Cells(5 + mc, 13).Value = Format(Val(workSht.Cells(5 + mc, 13).Value & String.Empty) + Val(dr("cess") + dr("adcess")), "0.00")
                            Else
                                workSht.Cells(5 + mc, 5).Value = "C"
                                workSht.Cells(5 + mc, 12).Value = Format(Val(workSht.Cells(5 + mc, 12).Value & String.Empty) - Val(dr("taxable")), "0.00")
                                workSht.Cells(5 + mc, 13).Value = Format(Val(workSht.Cells(5 + mc, 13).Value & String.Empty) - Val(dr("cess") + dr("adcess")), "0.00")
                            End If
                            taxp = Val(dr("igstp") + dr("sgstp")) : ss2 = dr("voucher")
                        End With
                    Next
                    workSht.Columns.AutoFit()
                    pleasewaitform.pgBar.Visible = False
                    pleasewaitform.lblMsg1.Text = "Creating Template"
                    pleasewaitform.Refresh()
                Catch ex As Exception
                    MsgBox(ex.ToString)
                End Try

                Try
                    'CDNUR 

                    workSht = workBk.Sheets("cdnur")
                    WaitShadow.Show()
                    WaitShadow.ShadoAlign(pleasewaitform)
                    pleasewaitform.lblMsg1.Text = "Generating CDNUR"
                    pleasewaitform.Refresh()
                    WaitShadow.Refresh()
                    Me.Refresh()

                    ' CDNUR mirrors cdnr for returns with no GST number.
                    pleasewaitform.pgBar.Maximum = dtB2B.Select("(type='R' OR type='W') AND (gstno='' or gstno is null) and substring(tax,1,1)='T'", "vcn").Count
                    pleasewaitform.pgBar.Value = 0
                    pleasewaitform.pgBar.Visible = True

                    Dim BL, TT(DGV.Rows.Count, 2) As String : ss2 = 0 : taxp = 0 : rc = 0
                    ' The offset restarts at -1 for the cdnur sheet.
                    mc = -1
                    For Each dr As DataRow In dtB2B.Select("(type='R' OR type='W') AND (gstno='' or gstno is null) and substring(tax,1,1)='T'", "vcn")
                        If ss2 <> dr("voucher") Or taxp <> Val(dr("igstp") + dr("sgstp")) Or rc = 0 Then mc += 1
                        ' On a voucher change only the counters and the progress bar are updated.
                        If ss2 <> dr("voucher") Then invcount += 1 : rc += 1 : pleasewaitform.lblMsg2.Text = "" : pleasewaitform.pgBar.Value = mc : pleasewaitform.pgBar.Refresh() : pleasewaitform.Refresh()
                        ' Column 1 takes gstno, which the filter leaves empty or null, so it is
                        ' written blank.
                        workSht.Cells(5 + mc, 1).Value = dr("gstno") & String.Empty
                        workSht.Cells(5 + mc, 2).Value = dr("vcn") & String.Empty
                        workSht.Cells(5 + mc, 3).Value = Format(dr("date"), "dd-MMM-yyyy")
                        ' Sales-side rows are fixed as type "C". The value in column 6 uses
                        ' CurrencyFormat, and column 7 is left empty.
                        workSht.Cells(5 + mc, 4).Value = "C"
                        workSht.Cells(5 + mc, 5).Value = dr("paradd")
                        workSht.Cells(5 + mc, 6).Value = Format(Val(dr("cash") & String.Empty) + Val(dr("final") & String.Empty) + Val(dr("amtCard1") & String.Empty) + Val(dr("amtCard2") & String.Empty) + Val(dr("amtCheque") & String.Empty), CurrencyFormat)
                        workSht.Cells(5 + mc, 7).Value = ""
                        workSht.Cells(5 + mc, 8).Value = IIf(dr("igstp") > 0, Format(Val(dr("igstp")), "0.00"), Format(Val(dr("cgstp") + dr("sgstp")), "0.00"))
                        ' Flag "5" adds taxable (column 9) and cess (column 10), and other flags
                        ' subtract, as in cdnr.
                        If dr("flag") = "5" Then
                            workSht.Cells(5 + mc, 9).Value = Format(Val(workSht.Cells(5 + mc, 9).Value & String.Empty) + Val(dr("taxable")), "0.00")
                            workSht.Cells(5 + mc, 10).Value = Format(Val(workSht.Cells(5 + mc, 10).Value & String.Empty) + Val(dr("cess") + dr("adcess")), "0.00")
                        Else
                            workSht.Cells(5 + mc, 9).Value = Format(Val(workSht.Cells(5 + mc, 9).Value & String.Empty) - Val(dr("taxable")), "0.00")
                            workSht.Cells(5 + mc, 10).Value = Format(Val(workSht.Cells(5 + mc, 10).Value & String.Empty) - Val(dr("cess") + dr("adcess")), "0.00")
                        End If
                        taxp = Val(dr("igstp") + dr("sgstp")) : ss2 = dr("voucher")
                    Next
                    ss2 = 0 : taxp = 0 : rc = 0
                    ' The bar extends by the count of unregistered dtCDNRs rows.
                    pleasewaitform.pgBar.Maximum = mc + 1 + dtCDNRs.Select("(gstno='' or gstno is null)", "").Count
                    pleasewaitform.pgBar.Value = 0
                    ' Accounts notes without a GST number continue below the sales-side rows.
                    For Each dr As DataRow In dtCDNRs.Select("(gstno='' or gstno is null)", "")
                        If ss2 <> dr("voucher") Or taxp <> Val(dr("igstp") + dr("sgstp")) Or rc = 0 Then mc += 1
                        With dr
                            If ss2 <> dr("voucher") Then
                                invcount += 1
                                rc += 1
                                pleasewaitform.lblMsg2.Text = ""
                                pleasewaitform.pgBar.Value = mc
                                pleasewaitform.pgBar.Refresh() : pleasewaitform.Refresh()
                            End If
                            workSht.Cells(5 + mc, 1).Value = dr("gstno") & String.Empty
                            workSht.Cells(5 + mc, 2).Value = dr("vcn") & String.Empty
                            workSht.Cells(5 + mc, 3).Value = Format(dr("pdate"), "dd-MMM-yyyy")
                            workSht.Cells(5 + mc, 5).Value = dr("paradd")
                            ' Value comes from pamount here, not from the payment fields.
                            workSht.Cells(5 + mc, 6).Value = Format(Val(dr("pamount") & String.Empty), CurrencyFormat)
                            workSht.Cells(5 + mc, 7).Value = String.Empty
                            workSht.Cells(5 + mc, 8).Value = IIf(dr("igstp") > 0, Format(Val(dr("igstp")), "0.00"), Format(Val(dr("cgstp") + dr("sgstp")), "0.00"))
                            ' mybook "DS" writes "D" in column 4 and adds, and anything else
                            ' writes "C" and subtracts. Column 4 is set in this branch rather than
                            ' with the other columns.
                            If dr("mybook") = "DS" Then
                                workSht.Cells(5 + mc, 4).Value = "D"
                                workSht.Cells(5 + mc, 9).Value = Format(Val(workSht.Cells(5 + mc, 9).Value & String.Empty) + Val(dr("taxable")), "0.00")
                                workSht.Cells(5 + mc, 10).Value = Format(Val(workSht.Cells(5 + mc, 10).Value & String.Empty) + Val(dr("cess") + dr("adcess")), "0.00")
                            Else
                                workSht.Cells(5 + mc, 4).Value = "C"
                                workSht.Cells(5 + mc, 9).Value = Format(Val(workSht.Cells(5 + mc, 9).Value & String.Empty) - Val(dr("taxable")), "0.00")
                                workSht.Cells(5 + mc, 10).Value = Format(Val(workSht.Cells(5 + mc, 10).Value & String.Empty) - Val(dr("cess") + dr("adcess")), "0.00")
                            End If
                            taxp = Val(dr("igstp") + dr("sgstp")) : ss2 = dr("voucher")
                        End With
                    Next
                    workSht.Columns.AutoFit()
                    pleasewaitform.pgBar.Visible = False
                    pleasewaitform.lblMsg1.Text = "Creating Template"
                    pleasewaitform.Refresh()
                Catch ex As Exception
                    MsgBox(ex.ToString)
                End Try

                Try
                    'exempt
                    workSht = workBk.Sheets("exemp")
                    WaitShadow.Show()
                    WaitShadow.ShadoAlign(pleasewaitform)
                    pleasewaitform.lblMsg1.Text = "Generating Exempted"
                    pleasewaitform.Refresh()
                    WaitShadow.Refresh()
                    Me.Refresh()


                    ' Exempt takes sales and returns (S, R, W) whose tax code starts with E. Only
                    ' totals are produced, so the vcn sort has no effect on the result.
                    pleasewaitform.pgBar.Maximum = dtB2B.Select("(type='S' or type='R' OR type='W') and substring(tax,1,1)='E'", "vcn").Count
                    pleasewaitform.pgBar.Value = 0
                    pleasewaitform.pgBar.Visible = True
                    ' T1 is local registered, T2 central registered, T3 local unregistered and T4
                    ' central unregistered. mc is reused here only as a processed-row counter for
                    ' the bar.
                    Dim BL, TT(DGV.Rows.Count, 2) As String : Dim T1, T2, T3, T4 As Double : T1 = 0 : T2 = 0 : T3 = 0 : T4 = 0 : mc = 0
                    For Each dr As DataRow In dtB2B.Select("(type='S' or type='R' OR type='W') and substring(tax,1,1)='E'", "vcn")
                        ' "Registered" means a non-blank trimmed gstno. Rows whose salun is
                        ' neither LOCAL nor CENTRAL match no branch and are left out of all four
                        ' totals.
                        If Trim(dr("salun") & String.Empty) = "LOCAL" And Trim(dr("gstno") & String.Empty).Length > 0 Then
                            ' Flag "9" adds taxable to the total and any other flag subtracts, so
                            ' returns reduce the exempt figure.
                            If dr("flag") = "9" Then
                                T1 += Val(dr("taxable"))
                            Else
                                T1 -= Val(dr("taxable"))
                            End If
                        ElseIf Trim(dr("salun") & String.Empty) = "CENTRAL" And Trim(dr("gstno") & String.Empty).Length > 0 Then
                            If dr("flag") = "9" Then
                                T2 += Val(dr("taxable"))
                            Else
                                T2 -= Val(dr("taxable"))
                            End If
                        ElseIf Trim(dr("salun") & String.Empty) = "LOCAL" And Trim(dr("gstno") & String.Empty).Length = 0 Then
                            If dr("flag") = "9" Then
                                T3 += Val(dr("taxable"))
                            Else
                                T3 -= Val(dr("taxable"))
                            End If
                        ElseIf Trim(dr("salun") & String.Empty) = "CENTRAL" And Trim(dr("gstno") & String.Empty).Length = 0 Then
                            If dr("flag") = "9" Then
                                T4 += Val(dr("taxable"))
                            Else
                                T4 -= Val(dr("taxable"))
                            End If
                        End If
                        pleasewaitform.lblMsg2.Text = ""
                        pleasewaitform.pgBar.Value = mc
                        pleasewaitform.pgBar.Refresh() : pleasewaitform.Refresh()
                        ' Incremented after the bar update, so the bar lags one row behind the
                        ' rows processed.
                        mc += 1
                    Next : mc = 0
                    ' All dtEXMP rows are used, unfiltered. They are classified by etype instead
                    ' of salun.
                    pleasewaitform.pgBar.Maximum = dtEXMP.Rows.Count
                    pleasewaitform.pgBar.Value = 0
                    For Each dr As DataRow In dtEXMP.Rows
                        If Trim(dr("etype") & String.Empty) = "LOCAL" And Trim(dr("gstno") & String.Empty).Length > 0 Then
                            ' mybook "O" or "DS" adds taxable and every other mybook subtracts.
                            ' Example: local registered entries of O 1000 and another book 200
                            ' leave T1 at 800.
                            If dr("mybook") = "O" Or dr("mybook") = "DS" Then
                                T1 += Val(dr("taxable"))
                            Else
                                T1 -= Val(dr("taxable"))
                            End If
                        ElseIf Trim(dr("etype") & String.Empty) = "CENTRAL" And Trim(dr("gstno") & String.Empty).Length > 0 Then
                            If dr("mybook") = "O" Or dr("mybook") = "DS" Then
                                T2 += Val(dr("taxable"))
                            Else
                                T2 -= Val(dr("taxable"))
                            End If
                        ElseIf Trim(dr("etype") & String.Empty) = "LOCAL" And Trim(dr("gstno") & String.Empty).Length = 0 Then
                            If dr("mybook") = "O" Or dr("mybook") = "DS" Then
                                T3 += Val(dr("taxable"))
                            Else
                                T3 -= Val(dr("taxable"))
                            End If
                        ElseIf Trim(dr("etype") & String.Empty) = "CENTRAL" And Trim(dr("gstno") & String.Empty).Length = 0 Then
                            If dr("mybook") = "O" Or dr("mybook") = "DS" Then
                                T4 += Val(dr("taxable"))
                            Else
                                T4 -= Val(dr("taxable"))
                            End If
                        End If
                        pleasewaitform.lblMsg2.Text = ""
                        pleasewaitform.pgBar.Value = mc
                        pleasewaitform.pgBar.Refresh() : pleasewaitform.Refresh()
                        mc += 1
                    Next

                    'Central with GST No
                    workSht.Cells(5, 2).Value = "0.00"
                    ' The four fixed rows are ordered central registered (T2), local registered
                    ' (T1), central unregistered (T4) and local unregistered (T3). Column 3 takes
                    ' the total rounded to 2 places, and columns 2 and 4 are fixed at "0.00".
                    workSht.Cells(5, 3).Value = Math.Round(T2, 2)
                    workSht.Cells(5, 4).Value = "0.00"


                    'Local with GST No
                    workSht.Cells(6, 2).Value = "0.00"
                    ' Local registered total. Continuing the example above, 800 lands in row 6,
                    ' column 3.
                    workSht.Cells(6, 3).Value = Math.Round(T1, 2)
                    workSht.Cells(6, 4).Value = "0.00"


                    'Central without GST No
                    workSht.Cells(7, 2).Value = "0.00"
                    ' Central unregistered total, in row 7.
                    workSht.Cells(7, 3).Value = Math.Round(T4, 2)
                    workSht.Cells(7, 4).Value = "0.00"

                    'Local without GST No
                    workSht.Cells(8, 2).Value = "0.00"
                    ' Local unregistered total, in row 8.
                    workSht.Cells(8, 3).Value = Math.Round(T3, 2)
                    workSht.Cells(8, 4).Value = "0.00"


                    ' AutoFit here is inside the section's Try, so a failure skips only the
                    ' progress reset of this section.
                    workSht.Columns.AutoFit()
                    pleasewaitform.pgBar.Visible = False
                    pleasewaitform.lblMsg1.Text = "Creating Template"
                    pleasewaitform.Refresh()
                Catch ex As Exception
                    MsgBox(ex.ToString)
                End Try

                Try
                    'hsn
                    workSht = workBk.Sheets("hsn")
                    WaitShadow.Show()
                    WaitShadow.ShadoAlign(pleasewaitform)
                    pleasewaitform.lblMsg1.Text = "Generating HSN"
                    pleasewaitform.Refresh()
                    WaitShadow.Refresh()
                    Me.Refresh()

                    ' The bar maximum is the number of HSN rows, while the value follows the row
                    ' offset mc.
                    pleasewaitform.pgBar.Maximum = dtHsn.Rows.Count
                    pleasewaitform.pgBar.Visible = True
                    Dim BL, TT(DGV.Rows.Count, 9) As String
                    Dim commdtls As String = String.Empty
                    ' The offset restarts at -1. rc is not reset here and keeps its value from
                    ' earlier sections, so the first group opens mainly because commdtls starts
                    ' empty.
                    mc = -1
                    'commdtls = item code+desc
                    For Each dr As DataRow In dtHsn.Select("", "code,details")
                        ' A row opens whenever code concatenated with details changes. The sort on
                        ' code and details makes equal items adjacent. Example: items X, X, Y fill
                        ' rows 5, 5, 6, with X's quantities and amounts summed in row 5.
                        If commdtls <> dr("code") & dr("details") Or rc = 0 Then
                            mc += 1
                            rc += 1
                            pleasewaitform.lblMsg2.Text = ""
                            pleasewaitform.pgBar.Value = mc
                            pleasewaitform.pgBar.Refresh() : pleasewaitform.Refresh()
                        End If
                        ' Commas are stripped from code and description before they are written.
                        workSht.Cells(5 + mc, 1).Value = Replace(dr("code") & String.Empty, ",", "")
                        workSht.Cells(5 + mc, 2).Value = Replace(dr("details") & String.Empty, ",", "")
                        workSht.Cells(5 + mc, 3).Value = dr("unit") & String.Empty
                        ' Flag "9" adds quantity and amounts and any other flag subtracts. Rate
                        ' (column 6) is overwritten rather than accumulated.
                        If dr("flag") = "9" Then
                            workSht.Cells(5 + mc, 4).Value = Format(Val(workSht.Cells(5 + mc, 4).Value & String.Empty) + Val(dr("qty")), "0.00")
                            ' Column 5 is total value, meaning taxable plus the three tax amounts.
                            ' Example: taxable 1000, cgstamo 90 and sgstamo 90 add 1180.00.
                            workSht.Cells(5 + mc, 5).Value = Format(Val(workSht.Cells(5 + mc, 5).Value & String.Empty) + (Val(dr("taxable")) + Val(dr("igstamo")) + Val(dr("cgstamo")) + Val(dr("sgstamo"))), "0.00")
                            ' The rate is igstp when igstamo is positive, otherwise sgstp+cgstp.
                            ' Example: sgstp 9 and cgstp 9 give 18.00.
                            workSht.Cells(5 + mc, 6).Value = Format(IIf(Val(dr("igstamo")) > 0, Val(dr("igstp")), Val(dr("sgstp")) + Val(dr("cgstp"))), "0.00")
                            workSht.Cells(5 + mc, 7).Value = Format(Val(workSht.Cells(5 + mc, 7).Value & String.Empty) + Val(dr("taxable")), "0.00")
                            workSht.Cells(5 + mc, 8).Value = Format(Val(workSht.Cells(5 + mc, 8).Value & String.Empty) + Val(dr("igstamo")), "0.00")
                            workSht.Cells(5 + mc, 9).Value = Format(Val(workSht.Cells(5 + mc, 9).Value & String.Empty) + Val(dr("cgstamo")), "0.00")
                            workSht.Cells(5 + mc, 10).Value = Format(Val(workSht.Cells(5 + mc, 10).Value & String.Empty) + Val(dr("sgstamo")), "0.00")
                            workSht.Cells(5 + mc, 11).Value = Format(Val(workSht.Cells(5 + mc, 11).Value & String.Empty) + Val(dr("cess") + dr("adcess")), "0.00")
                        Else
                            workSht.Cells(5 + mc, 4).Value = Format(Val(workSht.Cells(5 + mc, 4).Value & String.Empty) - Val(dr("qty")), "0.00")
                            workSht.Cells(5 + mc, 5).Value = Format(Val(workSht.Cells(5 + mc, 5).Value & String.Empty) - (Val(dr("taxable")) + Val(dr("igstamo")) + Val(dr("cgstamo")) + Val(dr("sgstamo"))), "0.00")
                            workSht.Cells(5 + mc, 6).Value = Format(IIf(Val(dr("igstamo")) > 0, Val(dr("igstp")), Val(dr("sgstp")) + Val(dr("cgstp"))), "0.00")
                            workSht.Cells(5 + mc, 7).Value = Format(Val(workSht.Cells(5 + mc, 7).Value & String.Empty) - Val(dr("taxable")), "0.00")
                            workSht.Cells(5 + mc, 8).Value = Format(Val(workSht.Cells(5 + mc, 8).Value & String.Empty) - Val(dr("igstamo")), "0.00")
                            workSht.Cells(5 + mc, 9).Value = Format(Val(workSht.Cells(5 + mc, 9).Value & String.Empty) - Val(dr("cgstamo")), "0.00")
                            workSht.Cells(5 + mc, 10).Value = Format(Val(workSht.Cells(5 + mc, 10).Value & String.Empty) - Val(dr("sgstamo")), "0.00")
                            workSht.Cells(5 + mc, 11).Value = Format(Val(workSht.Cells(5 + mc, 11).Value & String.Empty) - Val(dr("cess") + dr("adcess")), "0.00")
                        End If
                        ' The stored key trims the code while the comparison above does not, so a
                        ' code with surrounding spaces never matches and opens a new row for each
                        ' line.
                        commdtls = Trim(dr("code") & String.Empty) & dr("details")
                    Next
                    ' The bar maximum grows by the accounts HSN count so the bar continues from
                    ' the sales rows.
                    commdtls = String.Empty : rc = 0 : pleasewaitform.pgBar.Maximum += dtHsnA.Rows.Count
                    ' Accounts lines are taken in table order with no sort. mc carries on from the
                    ' loop above, so they follow the sales HSN rows.
                    For Each dr As DataRow In dtHsnA.Rows
                        ' Same code plus details grouping as above, but accounts rows arrive in
                        ' table order, so only adjacent equal items merge.
                        If commdtls <> dr("code") & dr("details") Or (rc = 0) Then mc += 1 : rc += 1 : pleasewaitform.lblMsg2.Text = "" : pleasewaitform.pgBar.Value = mc : pleasewaitform.pgBar.Refresh() : pleasewaitform.Refresh()
                        workSht.Cells(5 + mc, 1).Value = Replace(dr("code") & String.Empty, ",", "")
                        workSht.Cells(5 + mc, 2).Value = Replace(dr("details") & String.Empty, ",", "")
                        workSht.Cells(5 + mc, 3).Value = dr("unit") & String.Empty
                        ' mybook "O" or "DS" adds quantity and amounts and any other book
                        ' subtracts. Cess is fixed at 0.00 for accounts rows.
                        If dr("mybook") = "O" Or dr("mybook") = "DS" Then
                            workSht.Cells(5 + mc, 4).Value = Format(Val(workSht.Cells(5 + mc, 4).Value & String.Empty) + Val(dr("qty")), "0.00")
                            workSht.Cells(5 + mc, 5).Value = Format(Val(workSht.Cells(5 + mc, 5).Value & String.Empty) + (Val(dr("taxable")) + Val(dr("igstamo")) + Val(dr("cgstamo")) + Val(dr("sgstamo"))), "0.00")
                            workSht.Cells(5 + mc, 6).Value = Format(IIf(Val(dr("igstamo")) > 0, Val(dr("igstp")), Val(dr("sgstp")) + Val(dr("cgstp"))), "0.00")
                            workSht.Cells(5 + mc, 7).Value = Format(Val(workSht.Cells(5 + mc, 7).Value & String.Empty) + Val(dr("taxable")), "0.00")
                            workSht.Cells(5 + mc, 8).Value = Format(Val(workSht.Cells(5 + mc, 8).Value & String.Empty) + Val(dr("igstamo")), "0.00")
                            workSht.Cells(5 + mc, 9).Value = Format(Val(workSht.Cells(5 + mc, 9).Value & String.Empty) + Val(dr("cgstamo")), "0.00")
                            workSht.Cells(5 + mc, 10).Value = Format(Val(workSht.Cells(5 + mc, 10).Value & String.Empty) + Val(dr("sgstamo")), "0.00")
                            workSht.Cells(5 + mc, 11).Value = "0.00"
                        Else
                            workSht.Cells(5 + mc, 4).Value = Format(Val(workSht.Cells(5 + mc, 4).Value & String.Empty) - Val(dr("qty")), "0.00")
                            workSht.Cells(5 + mc, 5).Value = Format(Val(workSht.Cells(5 + mc, 5).Value & String.Empty) - (Val(dr("taxable")) + Val(dr("igstamo")) + Val(dr("cgstamo")) + Val(dr("sgstamo"))), "0.00")
                            workSht.Cells(5 + mc, 6).Value = Format(IIf(Val(dr("igstamo")) > 0, Val(dr("igstp")), Val(dr("sgstp")) + Val(dr("cgstp"))), "0.00")
                            workSht.Cells(5 + mc, 7).Value = Format(Val(workSht.Cells(5 + mc, 7).Value & String.Empty) - Val(dr("taxable")), "0.00")
                            workSht.Cells(5 + mc, 8).Value = Format(Val(workSht.Cells(5 + mc, 8).Value & String.Empty) - Val(dr("igstamo")), "0.00")
                            workSht.Cells(5 + mc, 9).Value = Format(Val(workSht.Cells(5 + mc, 9).Value & String.Empty) - Val(dr("cgstamo")), "0.00")
                            workSht.Cells(5 + mc, 10).Value = Format(Val(workSht.Cells(5 + mc, 10).Value & String.Empty) - Val(dr("sgstamo")), "0.00")
                            workSht.Cells(5 + mc, 11).Value = "0.00"
                        End If
                        ' Key update mirrors the sales loop, including the trim on code.
                        commdtls = Trim(dr("code") & String.Empty) & dr("details")
                    Next : workSht.Columns.AutoFit()
                    ' Progress is hidden once both HSN passes have finished.
                    pleasewaitform.pgBar.Visible = False
                    pleasewaitform.lblMsg1.Text = "Creating Template"
                    pleasewaitform.Refresh()

                Catch ex As Exception
                    MsgBox(ex.ToString)
                End Try

                Try
                    'DOCS
                    workSht = workBk.Sheets("docs")
                    WaitShadow.Show()
                    WaitShadow.ShadoAlign(pleasewaitform)
                    pleasewaitform.lblMsg1.Text = "Generating Documents"
                    pleasewaitform.Refresh()
                    WaitShadow.Refresh()
                    Me.Refresh()

                    ' mc1 is the row offset, mc2 the previous document number, T1 the count of
                    ' numbers in the open range and T2 the count of cancelled ones among them.
                    ' Each sheet row records one unbroken run of numbers.
                    Dim BL, TT(DGV.Rows.Count, 2) As String
                    Dim mc1 As Integer = -1
                    Dim mc2 As String = String.Empty
                    Dim T1, T2 As Double
                    T1 = 0 : T2 = 0 : rc = 0
                    ' The maximum covers all dtDocs rows, while the bar value follows the range
                    ' row offset.
                    pleasewaitform.pgBar.Maximum = dtDocs.Rows.Count
                    pleasewaitform.pgBar.Visible = True
                    ' Sales documents (type S) are scanned in vcn order so that consecutive
                    ' numbers sit next to each other.
                    For Each dr As DataRow In dtDocs.Select("[type]='S'", "vcn")
                        ' Every document is counted into the open range first, and its
                        ' cancellation flag "Y" is counted too.
                        T1 += 1
                        If dr("canc") = "Y" Then T2 += 1
                        ' The first document opens the first range row: label, starting number,
                        ' and end, count and cancelled columns left blank until the range is
                        ' closed.
                        If rc = 0 Then
                            mc1 += 1
                            workSht.Cells(5 + mc1, 1).Value = "Invoices for outward supply"
                            workSht.Cells(5 + mc1, 2).Value = dr("vcn")
                            workSht.Cells(5 + mc1, 3).Value = ""
                            workSht.Cells(5 + mc1, 4).Value = String.Empty
                            workSht.Cells(5 + mc1, 5).Value = String.Empty
                            rc += 1
                        Else
                            ' A break is found when Get_NextAlfaNumericValue applied to the
                            ' previous number does not return the current number. The open row is
                            ' then closed with the previous number as its end.
                            If transactionmodule.Get_NextAlfaNumericValue(mc2) <> dr("vcn") Then
                                workSht.Cells(5 + mc1, 3).Value = mc2
                                ' T1 already includes the current document, which starts the next
                                ' range, so one is taken off. Example: a break found at the fourth
                                ' document writes a count of 3.
                                workSht.Cells(5 + mc1, 4).Value = T1 - 1
                                workSht.Cells(5 + mc1, 5).Value = T2
                                ' Counters restart and the current document is counted into the
                                ' new range just opened.
                                T1 = 0 : T2 = 0
                                mc1 += 1
                                workSht.Cells(5 + mc1, 1).Value = "Invoices for outward supply"
                                workSht.Cells(5 + mc1, 2).Value = dr("vcn")
                                workSht.Cells(5 + mc1, 3).Value = ""
                                workSht.Cells(5 + mc1, 4).Value = String.Empty
                                workSht.Cells(5 + mc1, 5).Value = String.Empty
                                rc += 1
                                T1 += 1
                                If dr("canc") = "Y" Then T2 += 1
                            End If
                        End If

                        ' The current number becomes the previous number for the next comparison.
                        mc2 = dr("vcn")
                        pleasewaitform.lblMsg2.Text = ""
                        pleasewaitform.pgBar.Value = mc1
                        pleasewaitform.pgBar.Refresh() : pleasewaitform.Refresh()
                    Next
                    ' The last sales range is closed after the loop with T1 unadjusted, because no
                    ' following document was counted into it.
                    workSht.Cells(5 + mc1, 3).Value = mc2
                    workSht.Cells(5 + mc1, 4).Value = T1
                    workSht.Cells(5 + mc1, 5).Value = T2
                    ' mc1 is kept, so credit note ranges are written below the sales ranges.
                    mc2 = String.Empty : rc = 0 : T1 = 0 : T2 = 0

                    ' Returns R and W are listed together as "Credit Note", sorted by type and
                    ' then by number, so a range never joins an R number to a W number out of
                    ' order.
                    For Each dr As DataRow In dtDocs.Select("[type]='R' or [type]='W' ", "[type],vcn")
                        T1 += 1
                        If dr("canc") = "Y" Then T2 += 1
                        If rc = 0 Then
                            mc1 += 1
                            workSht.Cells(5 + mc1, 1).Value = "Credit Note"
                            workSht.Cells(5 + mc1, 2).Value = dr("vcn")
                            workSht.Cells(5 + mc1, 3).Value = ""
                            workSht.Cells(5 + mc1, 4).Value = String.Empty
                            workSht.Cells(5 + mc1, 5).Value = String.Empty
                            rc += 1
                        Else
                            ' Same break test as for sales.
                            If transactionmodule.Get_NextAlfaNumericValue(mc2) <> dr("vcn") Then
                                workSht.Cells(5 + mc1, 3).Value = mc2
                                ' As before, T1 minus one excludes the document that starts the
                                ' next range.
                                workSht.Cells(5 + mc1, 4).Value = T1 - 1
                                workSht.Cells(5 + mc1, 5).Value = T2
                                T1 = 0 : T2 = 0
                                mc1 += 1
                                workSht.Cells(5 + mc1, 1).Value = "Credit Note"
                                workSht.Cells(5 + mc1, 2).Value = dr("vcn")
                                workSht.Cells(5 + mc1, 3).Value = ""
                                workSht.Cells(5 + mc1, 4).Value = String.Empty
                                workSht.Cells(5 + mc1, 5).Value = String.Empty
                                rc += 1
                                T1 += 1
                                If dr("canc") = "Y" Then T2 += 1
                            End If

                        End If

                        mc2 = dr("vcn")
                        pleasewaitform.lblMsg2.Text = ""
                        pleasewaitform.pgBar.Value = mc1
                        pleasewaitform.pgBar.Refresh() : pleasewaitform.Refresh()
                    Next
                    ' The guard skips the closing write when no R or W documents exist, so the
                    ' last sales row is not overwritten.
                    If T1 > 0 Then
                        workSht.Cells(5 + mc1, 3).Value = mc2
                        workSht.Cells(5 + mc1, 4).Value = T1
                        workSht.Cells(5 + mc1, 5).Value = T2
                    End If
                    workSht.Columns.AutoFit()
                    pleasewaitform.pgBar.Visible = False
                    pleasewaitform.lblMsg1.Text = "Creating Template"
                    pleasewaitform.Refresh()
                Catch ex As Exception
                    MsgBox(ex.ToString)
                End Try

                ' DisplayAlerts was turned off earlier, so saving over an existing path does not
                ' prompt.
                workBk.SaveAs(w) 'saves copy of the report
                workBk.Close()

                ' Excel is quit before releaseObject is called on the application, workbook and
                ' sheet references.
                appExcel.Quit()
                releaseObject(appExcel)
                releaseObject(workBk)
                releaseObject(workSht)
                ' The saved path is shown, then Process.Start opens the file with the program
                ' associated with .xlsx.
                MsgBox("File Save at " & w)

                Process.Start(w)
            Catch ex As Exception
                ' Errors outside the sheet sections, such as opening or saving the workbook, show
                ' only the message text.
                MsgBox(ex.Message)
            Finally
                ' References are cleared and the cursor is restored whether or not the export
                ' succeeded.
                appExcel = Nothing : workBk = Nothing : workSht = Nothing
                Me.Cursor = Cursors.Default
            End Try

            ' Runs after the Try in every outcome: it closes the progress form and shadow and
            ' re-enables this form.
            pleasewaitform.Close() : WaitShadow.Close() : Me.Enabled = True : DGV.Focus()
        ElseIf myFormName = "gstr2" Then
            ' This form is disabled while the comparison form is in use, and that form's mode
            ' fields are set before it is shown.
            Me.Enabled = False
            SalePurchaseRegisterForm.meLoadAs = "gst"
            ' meLoadFrom passes this form's name to the comparison form.
            SalePurchaseRegisterForm.myFormName = "gstr2comparison" : SalePurchaseRegisterForm.meLoadFrom = Me.Name : SalePurchaseRegisterForm.Show()
            SalePurchaseRegisterForm.Align_DGV_NewFormat_GSTR2_Compare()
            ' The period is copied across before Fill_Ledger_NewFormat_GSTR2_Compare is called.
            SalePurchaseRegisterForm.myDateFrom = myDateFrom : SalePurchaseRegisterForm.myDateTo = myDateTo
            SalePurchaseRegisterForm.Fill_Ledger_NewFormat_GSTR2_Compare()
        ElseIf myFormName = "gstr3b" Then
            ' The 3B return is exported by gstr3b_NEW_Export with the "excel" argument.
            gstr3b_NEW_Export("excel")
        End If

    End Sub
End Class
