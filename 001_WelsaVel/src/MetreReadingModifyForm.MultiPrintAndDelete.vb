' Prints the transactions listed in the grid in bulk, one or more copies each, and deletes the
' checked ones. The OK button runs Print_Transaction. It turns the type code at
' modMDIStype(mTFind) and the meChallan flag into a format number, gathers voucher numbers from
' the grid, and reads the matching mdis header rows. For each header it loads the dis detail rows
' into the form fields printDtBdis and printDtMdis, then prints every copy whose field reads
' "YES". _Delete asks for a password and a confirmation, may hand off to _xDelete, deletes the
' checked rows through transactionform, and then refills the grid.
Imports System.Data.OleDb

Partial Public Class MetreReadingModifyForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One handler serves all four copy fields and passes the allowed values "YES,NO" to
    ''' ChangeTextForAll. Print_Transaction prints a copy only when its field reads exactly "YES",
    ''' so any other text skips that copy.
    ''' </summary>
    Private Sub txtDUPLICATE_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDUPLICATE.KeyPress, txtEXTRACOPY.KeyPress, txtORIGINAL.KeyPress, txtTRIPLICATE.KeyPress
        Call ChangeTextForAll(Me, Asc(e.KeyChar), sender, "YES,NO")
    End Sub

    ''' <summary>
    ''' The chosen format name is used only when Setting.PrintFormatAsk is "Y"; otherwise
    ''' format_LaserAll receives an empty string.
    ''' </summary>
    Private Sub txtFormatName_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFormatName.KeyPress
        Call ChangeTextForAll(Me, Asc(e.KeyChar), txtFormatName, formatString)
    End Sub

    ''' <summary>
    ''' A focused button shows white on blue; the Leave handler below swaps the colours back.
    ''' </summary>
    Private Sub btnMultiPrintOk_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMultiPrintOk.Enter, btnMultiPrintCancel.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub
    Private Sub btnMultiPrintOk_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMultiPrintOk.Leave, btnMultiPrintCancel.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub
    ''' <summary>
    ''' Returns to the grid the same way the Finally block of Print_Transaction does, without
    ''' printing anything.
    ''' </summary>
    Private Sub btnMultiPrintCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMultiPrintCancel.Click
        DGV.Enabled = True
        panelSearch.Enabled = True
        panelShadow.Visible = False
        panelMultiPrint.Visible = False
        DGV.Focus()
    End Sub
    Private Sub btnMultiPrintOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMultiPrintOk.Click
        Call Print_Transaction("print", Val(txtORIGINAL.Text))
    End Sub

    ''' <summary>
    ''' Only Print_View = "print" does any printing; any other value just clears the two shared
    ''' tables and works out formatType.
    ''' </summary>
    Public Sub Print_Transaction(ByVal Print_View As String, ByVal prnCopyNo As Integer)
        printDtBdis = Nothing
        printDtMdis = Nothing
        ' Stays 0 when the type code matches none of the branches below.
        Dim formatType As Integer = 0
        ' Normal vouchers get odd format numbers and challans get even ones for the same code. For
        ' example, "P" gives 3 normally and 4 as a challan. Only the challan branch knows L, D, V
        ' and X (17, 18, 20, 21), and no branch yields 19.
        If meChallan = False Then
            If modMDIStype(mTFind) = "S" Then
                formatType = 1
            ElseIf modMDIStype(mTFind) = "P" Then
                formatType = 3
            ElseIf modMDIStype(mTFind) = "R" Then
                formatType = 5
            ElseIf modMDIStype(mTFind) = "B" Then
                formatType = 7
            ElseIf modMDIStype(mTFind) = "W" Then
                formatType = 9
            ElseIf modMDIStype(mTFind) = "Q" Then
                formatType = 11
            ElseIf modMDIStype(mTFind) = "O" Then
                formatType = 13
            ElseIf modMDIStype(mTFind) = "C" Then
                formatType = 15
            End If
        Else
            If modMDIStype(mTFind) = "S" Then
                formatType = 2
            ElseIf modMDIStype(mTFind) = "P" Then
                formatType = 4
            ElseIf modMDIStype(mTFind) = "R" Then
                formatType = 6
            ElseIf modMDIStype(mTFind) = "B" Then
                formatType = 8
            ElseIf modMDIStype(mTFind) = "W" Then
                formatType = 10
            ElseIf modMDIStype(mTFind) = "Q" Then
                formatType = 12
            ElseIf modMDIStype(mTFind) = "O" Then
                formatType = 14
            ElseIf modMDIStype(mTFind) = "C" Then
                formatType = 16
            ElseIf modMDIStype(mTFind) = "L" Then
                formatType = 17
            ElseIf modMDIStype(mTFind) = "D" Then
                formatType = 18
            ElseIf modMDIStype(mTFind) = "V" Then
                formatType = 20
            ElseIf modMDIStype(mTFind) = "X" Then
                formatType = 21
            End If

        End If
        If Print_View = "print" Then
            Dim aL_Fname As String = "", aL_Pname As String = ""
            ' Loads the setup for formatType once before printing starts; it is loaded again for
            ' every header row further down.
            load_fromat_Setups(aL_Fname, aL_Pname, formatType)
            ' The form stays disabled while printing; the Finally block re-enables it and restores
            ' the panels even if a query or print throws.
            Me.Enabled = False
            Try
            ' Closing before showing resets any overlay left open, so it can be aligned freshly
            ' over pleasewaitform.
            WaitShadow.Close()
            WaitShadow.Show()
            WaitShadow.ShadoAlign(pleasewaitform)
            pleasewaitform.lblMsg1.Text = "Printing"
            pleasewaitform.Refresh()
            Me.Refresh()
            ' Starting the list with "0" means the IN clause is never empty. With SELECTED and
            ' checked vouchers 12 and 15 the list becomes "0,12,15"; with no matches it stays "0",
            ' so only a voucher 0 could match.
            Dim vcns As String = "0"
            For Each R As DataGridViewRow In DGV.Rows
                ' ALL takes every grid row. SELECTED takes only rows whose check cell is True. Any
                ' other text selects nothing.
                If txtMultiPrint.Text = "ALL" Or (txtMultiPrint.Text = "SELECTED" And R.Cells("check").Value = True) Then
                    vcns = vcns & "," & R.Cells("voucher").Value
                End If
            Next
            ' The Using block closes the connection before Finally runs, whether the loop ends
            ' normally or throws.
            Using cnMP As New OleDbConnection
            cnMP.ConnectionString = connectionString
            cnMP.Open()
            Dim cmdMP As New OleDbCommand
            cmdMP = New OleDbCommand
            cmdMP.Connection = cnMP
            ' Challan mode requires a non-empty challan number. Voucher mode requires a non-empty
            ' vcn and account = 'Y'. Both exclude cancelled rows and filter by type.
            If meChallan Then
                cmdMP.CommandText = "select m.* from mdis as m where m.voucher in(" & vcns & ") and m.challan<>'' and m.type=? and m.canc='N'"
            Else
                cmdMP.CommandText = "select m.* from mdis as m where m.voucher in(" & vcns & ") and m.vcn<>'' and m.type=? and m.account='Y' and m.canc='N'"
            End If
            ' Rows print in order of the column named by mySearchVariable, then by the date column
            ' named by datename, compared by year, month and day so any time part is ignored.
            cmdMP.CommandText &= " order by M." & mySearchVariable & " ," & "year(M." & datename & "),month(M." & datename & "),day(M." & datename & ") "
            ' OleDb binds ? markers by position, not by name, so this value fills the single ? in
            ' the header query.
            cmdMP.Parameters.AddWithValue("@type", modMDIStype(mTFind))
            Dim tblMP As New DataTable
            Dim dMP As New OleDbDataAdapter(cmdMP)
            dMP.Fill(tblMP)
            ' With no matching headers nothing prints, but Finally still closes the wait forms and
            ' restores the grid.
            If tblMP.Rows.Count > 0 Then
                Dim printMulti As New DataTable
                ' Clone copies only the schema. printMulti is cleared and refilled so it holds
                ' exactly one header row per pass.
                printMulti = tblMP.Clone
                For Each RowMulti As DataRow In tblMP.Rows
                    printMulti.Rows.Clear()
                    printMulti.ImportRow(RowMulti)
                    If Not meChallan Then
                        pleasewaitform.lblMsg2.Text = RowMulti("vcn") & " / " & RowMulti("date")
                    Else
                        pleasewaitform.lblMsg2.Text = RowMulti("challan") & " / " & RowMulti("chdate")
                    End If
                    pleasewaitform.Refresh()
                    cmdMP = New OleDbCommand
                    cmdMP.Connection = cnMP
                    ' Inner joins to items by code and to supportall by group code with sgcode
                    ' 'GROUP'. A detail line whose item or group is missing is therefore left out,
                    ' as are lines marked DELETE or CANCEL in mfritem. sfrateqty is sfrate times
                    ' qty.
                    cmdMP.CommandText = "select d.*,(d.sfrate*d.qty) as sfrateqty,i.billname,i.name,i.unit,i.unit2,i.rackno,i.secondName,i.sec1,i.sec2,i.sec3,i.sec4,i.sec5,i.sec6,i.sec7,i.sec8,i.gcode,s.sname from dis as d,supportall as s,items as i where voucher=?  and vcn=? and mfritem<>'DELETE' and mfritem<>'CANCEL' and i.code=d.code and s.code=i.gcode and s.sgcode='GROUP'"
                    ' These two values must be added in this order to match the voucher ? and then
                    ' the vcn ?.
                    cmdMP.Parameters.AddWithValue("@voucher", RowMulti("voucher"))
                    ' In challan mode the detail vcn column is matched against the header's
                    ' challan number.
                    If Not meChallan Then
                        cmdMP.Parameters.AddWithValue("@vcn", CStr(RowMulti("vcn")))
                    Else
                        cmdMP.Parameters.AddWithValue("@vcn", CStr(RowMulti("challan")))
                    End If
                    Dim tblME As New DataTable
                    Dim dME As New OleDbDataAdapter(cmdMP)
                    dME.Fill(tblME)
                    ' The detail and header tables for the current row are put into the form-level
                    ' fields before format_LaserAll is called for its copies. printDtMdis is
                    ' cleared again once those copies are done.
                    printDtBdis = New DataTable
                    printDtBdis = tblME.Copy
                    If Not printMulti Is Nothing Then
                        printDtMdis = New DataTable
                        printDtMdis = printMulti.Copy
                    End If
                    aL_Pname = ""
                    aL_Fname = ""
                    ' Both names are cleared before each reload so values from the previous row do
                    ' not carry over.
                    load_fromat_Setups(aL_Pname, aL_Fname, formatType)
                    ' The dialog only holds the document returned by format_LaserAll and is never
                    ' shown here. The actual output goes through laserPrintDocument or
                    ' print_DMPformat.
                    Dim pd As New PrintDialog()
                    If Not meChallan Then
                        ' Copy numbers 1 to 4 stand for ORIGINAL, DUPLICATE, THIRD COPY and EXTRA
                        ' COPY, and each is checked on its own. For example, ORIGINAL and
                        ' TRIPLICATE set to "YES" print copies 1 and 3 of every voucher.
                        If txtORIGINAL.Text = "YES" Then
                            pd.Document = format_LaserAll(formatType, RowMulti("vcn"), RowMulti("voucher"), 1, meChallan, IIf(Setting.PrintFormatAsk = "Y", Me.txtFormatName.Text, ""), "")
                            pleasewaitform.lblMsg1.Text = RowMulti("vcn")
                            pleasewaitform.lblMsg2.Text = "ORIGINAL"
                            pleasewaitform.Refresh()
                            ' When formatHead is "D.M.P." the DMP routine prints; any other value
                            ' sends laserPrintDocument to the printer.
                            If formatHead = "D.M.P." Then
                                print_DMPformat()
                            Else
                                laserPrintDocument.Print()
                            End If
                        End If
                        If txtDUPLICATE.Text = "YES" Then
                            pd.Document = format_LaserAll(formatType, RowMulti("vcn"), RowMulti("voucher"), 2, meChallan, IIf(Setting.PrintFormatAsk = "Y", Me.txtFormatName.Text, ""), "")
                            pleasewaitform.lblMsg1.Text = RowMulti("vcn")
                            pleasewaitform.lblMsg2.Text = "DUPLICATE"
                            pleasewaitform.Refresh()
                            If formatHead = "D.M.P." Then
                                print_DMPformat()
                            Else
                                laserPrintDocument.Print()
                            End If
                        End If
                        If txtTRIPLICATE.Text = "YES" Then
                            pd.Document = format_LaserAll(formatType, RowMulti("vcn"), RowMulti("voucher"), 3, meChallan, IIf(Setting.PrintFormatAsk = "Y", Me.txtFormatName.Text, ""), "")
                            pleasewaitform.lblMsg1.Text = RowMulti("vcn")
                            pleasewaitform.lblMsg2.Text = "THIRD COPY"
                            pleasewaitform.Refresh()
                            If formatHead = "D.M.P." Then
                                print_DMPformat()
                            Else
                                laserPrintDocument.Print()
                            End If
                        End If
                        If txtEXTRACOPY.Text = "YES" Then
                            pd.Document = format_LaserAll(formatType, RowMulti("vcn"), RowMulti("voucher"), 4, meChallan, IIf(Setting.PrintFormatAsk = "Y", Me.txtFormatName.Text, ""), "")
                            pleasewaitform.lblMsg1.Text = RowMulti("vcn")
                            pleasewaitform.lblMsg2.Text = "EXTRA COPY"
                            pleasewaitform.Refresh()
                            If formatHead = "D.M.P." Then
                                print_DMPformat()
                            Else
                                laserPrintDocument.Print()
                            End If
                        End If
                    Else
                        ' Same four-copy sequence as above, but keyed and labelled by the challan
                        ' number instead of vcn.
                        If txtORIGINAL.Text = "YES" Then
                            pd.Document = format_LaserAll(formatType, RowMulti("challan"), RowMulti("voucher"), 1, meChallan, IIf(Setting.PrintFormatAsk = "Y", Me.txtFormatName.Text, ""), "")
                            pleasewaitform.lblMsg1.Text = RowMulti("challan")
                            pleasewaitform.lblMsg2.Text = "ORIGINAL"
                            pleasewaitform.Refresh()
                            If formatHead = "D.M.P." Then
                                print_DMPformat()
                            Else
                                laserPrintDocument.Print()
                            End If
                        End If
                        If txtDUPLICATE.Text = "YES" Then
                            pd.Document = format_LaserAll(formatType, RowMulti("challan"), RowMulti("voucher"), 2, meChallan, IIf(Setting.PrintFormatAsk = "Y", Me.txtFormatName.Text, ""), "")
                            pleasewaitform.lblMsg1.Text = RowMulti("challan")
                            pleasewaitform.lblMsg2.Text = "DUPLICATE"
                            pleasewaitform.Refresh()
                            If formatHead = "D.M.P." Then
                                print_DMPformat()
                            Else
                                laserPrintDocument.Print()
                            End If
                        End If
                        If txtTRIPLICATE.Text = "YES" Then
                            pd.Document = format_LaserAll(formatType, RowMulti("challan"), RowMulti("voucher"), 3, meChallan, IIf(Setting.PrintFormatAsk = "Y", Me.txtFormatName.Text, ""), "")
                            pleasewaitform.lblMsg1.Text = RowMulti("challan")
                            pleasewaitform.lblMsg2.Text = "THIRD COPY"
                            pleasewaitform.Refresh()
                            If formatHead = "D.M.P." Then
                                print_DMPformat()
                            Else
                                laserPrintDocument.Print()
                            End If
                        End If
                        If txtEXTRACOPY.Text = "YES" Then
                            pd.Document = format_LaserAll(formatType, RowMulti("challan"), RowMulti("voucher"), 4, meChallan, IIf(Setting.PrintFormatAsk = "Y", Me.txtFormatName.Text, ""), "")
                            pleasewaitform.lblMsg1.Text = RowMulti("challan")
                            pleasewaitform.lblMsg2.Text = "EXTRA COPY"
                            pleasewaitform.Refresh()
                            If formatHead = "D.M.P." Then
                                print_DMPformat()
                            Else
                                laserPrintDocument.Print()
                            End If
                        End If
                    End If
                    ' Cleared after the row's copies so the next row starts without the previous
                    ' header table.
                    printDtMdis = Nothing
                Next
            End If
            End Using
            Finally
            ' Runs on success and on exceptions, restoring the same UI state as the Cancel button
            ' plus re-enabling the form.
            pleasewaitform.Close()
            WaitShadow.Close()
            Me.Enabled = True
            DGV.Enabled = True
            panelSearch.Enabled = True
            panelShadow.Visible = False
            panelMultiPrint.Visible = False
            DGV.Focus()
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Deletes every checked grid row after a password and Yes/No confirmation. It ignores the
    ''' ALL/SELECTED choice used for printing.
    ''' </summary>
    Private Sub _Delete()
        Dim pass As String
        Dim myTrans As Boolean
        pass = InputBox("Type Password", "Be Carefull", "")
        ' An empty answer, including a cancelled InputBox, returns without doing anything.
        If pass.Length > 0 Then
            ' Only text equal to Setting.PwdKiler goes on; a wrong password returns silently.
            If pass = Setting.PwdKiler Then
                reply = MsgBox("Confirm", vbYesNo)
                If reply = vbYes Then
                    Me.Enabled = False
                    Me.Refresh()
                    WaitShadow.Close()
                    WaitShadow.Show()
                    WaitShadow.ShadoAlign(pleasewaitform)
                    myTrans = False
                    ' When KillDataTransferToHO is "Y", _xDelete decides. A True result skips
                    ' local deletion and shows a message. Otherwise myTrans stays False and
                    ' deletion goes ahead.
                    If Setting.KillDataTransferToHO = "Y" Then
                        myTrans = _xDelete()
                    End If
                    If myTrans = False Then
                        For Each R As DataGridViewRow In DGV.Rows
                            ' Only rows whose check cell is True are deleted, one call per row.
                            If R.Cells("check").Value = True Then
                                pleasewaitform.lblMsg1.Text = "Deleting Transaction"
                                If Not meChallan Then
                                    pleasewaitform.lblMsg2.Text = R.Cells("vcn").Value
                                Else
                                    pleasewaitform.lblMsg2.Text = R.Cells("challan").Value
                                End If
                                pleasewaitform.Refresh()
                                If Not meChallan Then
                                    ' Passes the voucher and either vcn or challan, matching how
                                    ' the header was keyed. The trailing flags are always True and
                                    ' False here.
                                    transactionform.deleteOldTransaction(R.Cells("voucher").Value, R.Cells("vcn").Value, meChallan, True, False)
                                Else
                                    transactionform.deleteOldTransaction(R.Cells("voucher").Value, R.Cells("challan").Value, meChallan, True, False)
                                End If
                            End If
                        Next
                    Else
                        MsgBox("Some transaction are not transferd")
                    End If
                    ' transactionform is closed once after the loop, even when no row was deleted.
                    transactionform.Close()
                    pleasewaitform.Close()
                    WaitShadow.Close()
                    ' Reloads the grid for the current series, or with an empty series when none
                    ' is set, so deleted rows disappear.
                    If Not mySeries = Nothing Then
                        Call Fill(mySeries)
                    Else
                        Call Fill("")
                    End If
                    Me.Enabled = True
                    DGV.Focus()
                End If
            End If
        End If
    End Sub
End Class
