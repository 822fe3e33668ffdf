' Handles the multi-print panel and the bulk delete for the transaction grid. Keyboard handlers
' move focus through the panel and close it on Escape, while the key-press handlers pass each box
' its list of choices. Print_Transaction turns the transaction type and challan mode into a format
' number and collects the voucher keys of the chosen grid rows. It then loads the matching header
' rows, fills the shared printDtMdis and printDtBdis tables for each header, and prints every copy
' marked YES. _Delete asks for a password and confirmation, deletes each checked row through
' transactionform.deleteOldTransaction, and then reloads the grid.
Imports System.Data.OleDb
Imports System.IO.Compression
Imports MaterialSkin
Imports WelsaVel.AI
Imports WelsaVel.CompanyModule
Imports WelsaVel.LaserFormatModule
Imports WelsaVel.MultiSeriesModule
Imports WelsaVel.setupmodule
Imports WelsaVel.transactionmodule
Imports WavesREST.Classes
Imports WhatsApp.Net

Partial Class modifyTransactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One handler serves every box on the multi-print panel, so the panel can be used without the
    ''' mouse. Enter moves forward, Up moves back, and Escape closes the panel.
    ''' </summary>
    Private Sub txtMultiPrint_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMultiPrint.KeyDown, txtORIGINAL.KeyDown, txtEXTRACOPY.KeyDown, txtDUPLICATE.KeyDown, txtTRIPLICATE.KeyDown, txtFormatName.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' SendKeys imitates a Tab press so focus follows the panel's tab order; on Up,
            ' "+{Tab}" sends Shift+Tab.
            SendKeys.Send("{Tab}")
        ElseIf e.KeyCode = Keys.Escape Then
            ' Escape reverses the opening of the panel: it re-enables the grid and search panel,
            ' hides the overlay and the panel, and returns focus to the grid. These are the same
            ' steps as the cancel button, so keep the two in step.
            DGV.Enabled = True
            panelSearch.Enabled = True
            panelShadow.Visible = False
            panelMultiPrint.Visible = False
            DGV.Focus()

        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        Else

        End If
    End Sub

    Private Sub txtMultiPrint_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtMultiPrint.KeyPress
        ' The typed key goes in as its character code, and the comma-separated list gives the
        ' choices for this box. Print_Transaction compares the text with exactly "ALL" and
        ' "SELECTED".
        ChangeTextForAll(Me, Asc(e.KeyChar), txtMultiPrint, "SELECTED,ALL")
    End Sub
    Private Sub txtDUPLICATE_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDUPLICATE.KeyPress, txtEXTRACOPY.KeyPress, txtTRIPLICATE.KeyPress, txtORIGINAL.KeyPress
        ' Using sender lets one handler serve all four copy boxes. A copy is printed only when its
        ' box reads exactly "YES".
        ChangeTextForAll(Me, Asc(e.KeyChar), sender, "YES,NO")
    End Sub

    Private Sub txtFormatName_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFormatName.KeyPress
        ' formatString holds the choices for the format box. Print_Transaction passes the chosen
        ' text on only when Setting.PrintFormatAsk is "Y".
        ChangeTextForAll(Me, Asc(e.KeyChar), txtFormatName, formatString)
    End Sub

    ''' <summary>
    ''' sender is typed as Object, so these property sets are late-bound. The focused button shows
    ''' white on blue, and the Leave handler swaps the colours back.
    ''' </summary>
    Private Sub btnMultiPrintOk_Enter(sender As Object, e As System.EventArgs) Handles btnMultiPrintOk.Enter, btnMultiPrintCancel.Enter

        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub btnMultiPrintOk_Leave(sender As Object, e As System.EventArgs) Handles btnMultiPrintOk.Leave, btnMultiPrintCancel.Leave

        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub

    ''' <summary>
    ''' Cancel closes the panel without printing and restores the same state as Escape.
    ''' </summary>
    Private Sub btnMultiPrintCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnMultiPrintCancel.Click
        DGV.Enabled = True
        panelSearch.Enabled = True
        panelShadow.Visible = False
        panelMultiPrint.Visible = False
        DGV.Focus()

    End Sub

    Private Sub btnMultiPrintOk_Click(sender As System.Object, e As System.EventArgs) Handles btnMultiPrintOk.Click


        ' Only the "print" value of Print_View starts printing; any other value returns once the
        ' format number has been chosen.
        Me.Print_Transaction("print", Val(txtORIGINAL.Text))

    End Sub
    ''' <summary>
    ''' Prints every chosen voucher in turn, one header at a time. The shared printDtMdis and
    ''' printDtBdis tables hold the current header and its detail lines while each copy is built and
    ''' printed.
    ''' </summary>
    Public Sub Print_Transaction(Print_View As String, prnCopyNo As Integer)
        ' Clearing the shared tables first keeps data from an earlier print from being picked up.
        printDtBdis = Nothing
        printDtMdis = Nothing
        Dim FormatNo As Integer
        FormatNo = 0
        ' Invoice mode uses the odd format numbers 1 to 15. Challan mode uses the even numbers 2
        ' to 16, plus 17, 18, 20 and 21 for types L, D, V and X, which exist only in challan mode.
        ' For example, type "P" gives 3 as an invoice and 4 as a challan. An unmatched type leaves
        ' FormatNo at 0.
        If meChallan = False Then

            If modMDIStype(mTFind) = "S" Then
                FormatNo = 1
            ElseIf modMDIStype(mTFind) = "P" Then
                FormatNo = 3
            ElseIf modMDIStype(mTFind) = "R" Then
                FormatNo = 5
            ElseIf modMDIStype(mTFind) = "B" Then
                FormatNo = 7
            ElseIf modMDIStype(mTFind) = "W" Then
                FormatNo = 9
            ElseIf modMDIStype(mTFind) = "Q" Then
                FormatNo = 11
            ElseIf modMDIStype(mTFind) = "O" Then
                FormatNo = 13
            ElseIf modMDIStype(mTFind) = "C" Then
                FormatNo = 15
            End If

        Else
            If modMDIStype(mTFind) = "S" Then
                FormatNo = 2
            ElseIf modMDIStype(mTFind) = "P" Then
                FormatNo = 4
            ElseIf modMDIStype(mTFind) = "R" Then
                FormatNo = 6
            ElseIf modMDIStype(mTFind) = "B" Then
                FormatNo = 8
            ElseIf modMDIStype(mTFind) = "W" Then
                FormatNo = 10
            ElseIf modMDIStype(mTFind) = "Q" Then
                FormatNo = 12
            ElseIf modMDIStype(mTFind) = "O" Then
                FormatNo = 14
            ElseIf modMDIStype(mTFind) = "C" Then
                FormatNo = 16
            ElseIf modMDIStype(mTFind) = "L" Then
                FormatNo = 17
            ElseIf modMDIStype(mTFind) = "D" Then
                FormatNo = 18
            ElseIf modMDIStype(mTFind) = "V" Then
                FormatNo = 20
            ElseIf modMDIStype(mTFind) = "X" Then
                FormatNo = 21
            End If

        End If

        If Print_View = "print" Then
            Dim fileName As String, folderPath As String
            fileName = "" : folderPath = ""
            load_fromat_Setups(fileName, folderPath, FormatNo)
            ' The form is disabled while printing so nothing can be edited mid-run; the Finally
            ' block re-enables it.
            Me.Enabled = False
            Try
            ' Closing the shadow before showing it resets any shadow that is already open, and it
            ' is then aligned to the wait form.
            WaitShadow.Close() : WaitShadow.Show() : WaitShadow.ShadoAlign(pleasewaitform)
            pleasewaitform.lblMsg1.Text = "Printing"
            pleasewaitform.Refresh()
            Me.Refresh()
            ' SelectedItems starts as "0" so the IN list is never empty. With two chosen rows it
            ' becomes "0,?,?", and the SQL reads voucher in(0,?,?).
            Dim SelectedItems As String = "0"
            Dim SelectedVouchers As New List(Of Object)
            For Each dr As DataGridViewRow In DGV.Rows

                ' "ALL" takes every row whatever its check box says, and "SELECTED" takes only
                ' rows whose check cell is True. Any other text takes no rows, leaving only the
                ' literal 0 in the list.
                If txtMultiPrint.Text = "ALL" Or (txtMultiPrint.Text = "SELECTED" And dr.Cells("check").Value = True) Then
                    SelectedItems = SelectedItems & ",?"
                    SelectedVouchers.Add(dr.Cells("voucher").Value)
                End If
            Next
            ' The Using block closes the connection even when an exception escapes, before the
            ' Finally block runs.
            Using ncConnection As New OleDbConnection
            ncConnection.ConnectionString = connectionString
            ncConnection.Open()

            Dim ncCommand As New OleDbCommand
            ncCommand = New OleDbCommand
            ncCommand.Connection = ncConnection
            If meChallan = True Then
                ' Challan mode needs a non-empty challan number. Invoice mode needs a non-empty
                ' vcn and account='Y'. Both skip cancelled headers.
                ncCommand.CommandText = "select m.* from mdis as m where m.voucher in(" & SelectedItems & ") and m.challan<>'' and m.type=? and m.canc='N'"
            Else
                ncCommand.CommandText = "select m.* from mdis as m where m.voucher in(" & SelectedItems & ") and m.vcn<>'' and m.type=? and m.account='Y' and m.canc='N'"
            End If
            ' OleDb parameters are matched by position, so they must be added in the order of the
            ' placeholders: one per voucher, in grid order, then the type for m.type=?. A Nothing
            ' voucher cell is sent as DBNull.
            For Each SelectedVoucher As Object In SelectedVouchers
                ncCommand.Parameters.AddWithValue("?", If(SelectedVoucher, DBNull.Value))
            Next
            ncCommand.Parameters.AddWithValue("?", modMDIStype(mTFind))


            ' Adding the ORDER BY after the parameters is harmless because it adds no
            ' placeholders. Rows sort by the column named in mySearchVariable, then by year, month
            ' and day of the column named in datename.
            ncCommand.CommandText = ncCommand.CommandText & " order by M." & mySearchVariable & " ,year(M." & datename & "),month(M." & datename & "),day(M." & datename & ") "


            Dim ncDt As New DataTable
            Dim da As New OleDbDataAdapter(ncCommand)
            With da
                .Fill(ncDt)
            End With

            ' When nothing matches, nothing is printed, and the Finally block still restores the
            ' screen.
            If ncDt.Rows.Count > 0 Then
                Dim PrintMdisDt As New DataTable
                ' Clone copies the schema only, so PrintMdisDt can hold one header row at a time.
                PrintMdisDt = ncDt.Clone

                For Each Mdisdr As DataRow In ncDt.Rows

                    ' The table is emptied on each pass so that printDtMdis receives only the
                    ' current header.
                    PrintMdisDt.Rows.Clear()
                    PrintMdisDt.ImportRow(Mdisdr)


                    If meChallan = False Then
                        pleasewaitform.lblMsg2.Text = Mdisdr("vcn") & " / " & Mdisdr!date
                    Else
                        pleasewaitform.lblMsg2.Text = Mdisdr("challan") & " / " & Mdisdr!chdate
                    End If

                    pleasewaitform.Refresh()


                    ' Each header gets a new command so the outer query's parameters do not carry
                    ' over; it reuses the same open connection.
                    ncCommand = New OleDbCommand
                    ncCommand.Connection = ncConnection
                    If meChallan = False Then
                        ' Detail lines are joined to items and to their group name in supportall,
                        ' where sgcode='GROUP'. Lines marked DELETE or CANCEL are skipped, and
                        ' sfrateqty is computed as sfrate times qty.
                        ncCommand.CommandText = "select d.*,(d.sfrate*d.qty) as sfrateqty,i.billname,i.name,i.unit,i.unit2,i.rackno,i.secondName,i.sec1,i.sec2,i.sec3,i.sec4,i.sec5,i.sec6,i.sec7,i.sec8,i.gcode,s.sname from dis as d,supportall as s,items as i where voucher=?" & " " & " and vcn=? and mfritem<>'DELETE' and mfritem<>'CANCEL' and i.code=d.code and s.code=i.gcode and s.sgcode='GROUP'"
                        ncCommand.Parameters.AddWithValue("?", Mdisdr!voucher)
                        ncCommand.Parameters.AddWithValue("?", Mdisdr!vcn)
                    Else
                        ncCommand.CommandText = "select d.*,(d.sfrate*d.qty) as sfrateqty,i.billname,i.name,i.unit,i.unit2,i.rackno,i.secondName,i.sec1,i.sec2,i.sec3,i.sec4,i.sec5,i.sec6,i.sec7,i.sec8,i.gcode,s.sname from dis as d,supportall as s,items as i where voucher=?" & " " & " and vcn=? and mfritem<>'DELETE' and mfritem<>'CANCEL' and i.code=d.code and s.code=i.gcode and s.sgcode='GROUP'"
                        ncCommand.Parameters.AddWithValue("?", Mdisdr!voucher)
                        ' In challan mode the challan number is bound to the vcn=? placeholder.
                        ncCommand.Parameters.AddWithValue("?", Mdisdr!challan)
                    End If

                    Dim bDt As New DataTable
                    Dim da1 As New OleDbDataAdapter(ncCommand)
                    With da1
                        .Fill(bDt)
                    End With
                    ' DataTable.Copy gives the shared fields their own copies of the current
                    ' header and its lines for the printing code to read.
                    printDtBdis = New DataTable
                    printDtBdis = bDt.Copy

                    If PrintMdisDt IsNot Nothing Then
                        printDtMdis = New DataTable
                        printDtMdis = PrintMdisDt.Copy
                    End If


                    fileName = "" : folderPath = ""
                    ' The format setup is reloaded before every header, not just once before the
                    ' loop.
                    load_fromat_Setups(fileName, folderPath, FormatNo)
                    Dim docs As New PrintDialog
                    If meChallan = False Then
                        If txtORIGINAL.Text = "YES" Then
                            ' Copy numbers 1 to 4 stand for ORIGINAL, DUPLICATE, THIRD COPY and
                            ' EXTRA COPY. Each box set to YES produces one print, so ORIGINAL and
                            ' DUPLICATE both set to YES print two copies per header. The format
                            ' name is passed only when PrintFormatAsk is "Y"; otherwise "" is
                            ' passed.
                            docs.Document = format_LaserAll(FormatNo, Mdisdr!vcn, Mdisdr!voucher, 1, meChallan, IIf(Setting.PrintFormatAsk = "Y", txtFormatName.Text, ""), "")
                            pleasewaitform.lblMsg1.Text = Mdisdr!vcn
                            pleasewaitform.lblMsg2.Text = "ORIGINAL"
                            pleasewaitform.Refresh()
                            ' A formatHead of "D.M.P." sends the copy to print_DMPformat; any
                            ' other value calls laserPrintDocument.Print().
                            If formatHead = "D.M.P." Then
                                print_DMPformat()
                            Else
                                laserPrintDocument.Print()
                            End If

                        End If
                        If txtDUPLICATE.Text = "YES" Then
                            docs.Document = format_LaserAll(FormatNo, Mdisdr!vcn, Mdisdr!voucher, 2, meChallan, IIf(Setting.PrintFormatAsk = "Y", txtFormatName.Text, ""), "")
                            pleasewaitform.lblMsg1.Text = Mdisdr!vcn
                            pleasewaitform.lblMsg2.Text = "DUPLICATE"
                            pleasewaitform.Refresh()
                            If formatHead = "D.M.P." Then
                                print_DMPformat()
                            Else
                                laserPrintDocument.Print()
                            End If
                        End If
                        If txtTRIPLICATE.Text = "YES" Then
                            docs.Document = format_LaserAll(FormatNo, Mdisdr!vcn, Mdisdr!voucher, 3, meChallan, IIf(Setting.PrintFormatAsk = "Y", txtFormatName.Text, ""), "")
                            pleasewaitform.lblMsg1.Text = Mdisdr!vcn
                            pleasewaitform.lblMsg2.Text = "THIRD COPY"
                            pleasewaitform.Refresh()
                            If formatHead = "D.M.P." Then
                                print_DMPformat()
                            Else
                                laserPrintDocument.Print()
                            End If
                        End If
                        If txtEXTRACOPY.Text = "YES" Then
                            docs.Document = format_LaserAll(FormatNo, Mdisdr!vcn, Mdisdr!voucher, 4, meChallan, IIf(Setting.PrintFormatAsk = "Y", txtFormatName.Text, ""), "")
                            pleasewaitform.lblMsg1.Text = Mdisdr!vcn
                            pleasewaitform.lblMsg2.Text = "EXTRA COPY"
                            pleasewaitform.Refresh()
                            If formatHead = "D.M.P." Then
                                print_DMPformat()
                            Else
                                laserPrintDocument.Print()
                            End If
                        End If
                    Else
                        ' The challan branch matches the invoice branch, with the challan number
                        ' used in place of vcn for the format call and the wait message.
                        If txtORIGINAL.Text = "YES" Then
                            docs.Document = format_LaserAll(FormatNo, Mdisdr!challan, Mdisdr!voucher, 1, meChallan, IIf(Setting.PrintFormatAsk = "Y", txtFormatName.Text, ""), "")
                            pleasewaitform.lblMsg1.Text = Mdisdr!challan
                            pleasewaitform.lblMsg2.Text = "ORIGINAL"
                            pleasewaitform.Refresh()
                            If formatHead = "D.M.P." Then
                                print_DMPformat()
                            Else
                                laserPrintDocument.Print()
                            End If
                        End If

                        If txtDUPLICATE.Text = "YES" Then
                            docs.Document = format_LaserAll(FormatNo, Mdisdr!challan, Mdisdr!voucher, 2, meChallan, IIf(Setting.PrintFormatAsk = "Y", txtFormatName.Text, ""), "")

                            pleasewaitform.lblMsg1.Text = Mdisdr!challan
                            pleasewaitform.lblMsg2.Text = "DUPLICATE"
                            pleasewaitform.Refresh()
                            If formatHead = "D.M.P." Then
                                print_DMPformat()
                            Else
                                laserPrintDocument.Print()
                            End If
                        End If
                        If txtTRIPLICATE.Text = "YES" Then
                            docs.Document = format_LaserAll(FormatNo, Mdisdr!challan, Mdisdr!voucher, 3, meChallan, IIf(Setting.PrintFormatAsk = "Y", txtFormatName.Text, ""), "")
                            pleasewaitform.lblMsg1.Text = Mdisdr!challan
                            pleasewaitform.lblMsg2.Text = "THIRD COPY"
                            pleasewaitform.Refresh()
                            If formatHead = "D.M.P." Then
                                print_DMPformat()
                            Else
                                laserPrintDocument.Print()
                            End If
                        End If
                        If txtEXTRACOPY.Text = "YES" Then
                            docs.Document = format_LaserAll(FormatNo, Mdisdr!challan, Mdisdr!voucher, 4, meChallan, IIf(Setting.PrintFormatAsk = "Y", txtFormatName.Text, ""), "")
                            pleasewaitform.lblMsg1.Text = Mdisdr!challan
                            pleasewaitform.lblMsg2.Text = "EXTRA COPY"
                            pleasewaitform.Refresh()
                            If formatHead = "D.M.P." Then
                                print_DMPformat()
                            Else
                                laserPrintDocument.Print()
                            End If
                        End If
                    End If

                    ' The header table is cleared after all copies of a header have printed, so
                    ' each pass starts without it.
                    printDtMdis = Nothing
                Next
            End If
            End Using
            Finally

            ' The Finally block runs whether printing finishes or throws, so the wait forms close
            ' and the form, grid and search panel are enabled again.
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
    ''' Deletes every checked grid row after a password and a Yes/No confirmation, then reloads the
    ''' grid.
    ''' </summary>
    Private Sub _Delete()

        ' InputBox returns an empty string on Cancel, so the length check ends the method quietly.
        Dim Conf As String = InputBox("Type Password", "Be Carefull")

        Dim ab As Boolean

        If Conf.Length > 0 Then
            ' Only an exact match with Setting.PwdKiler goes on; a wrong password ends the method
            ' with no message.
            If Conf = Setting.PwdKiler Then
                reply = MsgBox("Confirm", MsgBoxStyle.YesNo)

                If reply = vbYes Then


                    Me.Enabled = False
                    Me.Refresh()
                    WaitShadow.Close() : WaitShadow.Show() : WaitShadow.ShadoAlign(pleasewaitform)
                    ab = False
                    ' When KillDataTransferToHO is "Y", _xDelete runs first. A True result skips
                    ' the local deletion and shows a message; otherwise ab stays False.
                    If Setting.KillDataTransferToHO = "Y" Then
                        ab = _xDelete()
                    End If

                    If ab = False Then
                        For Each DR As DataGridViewRow In DGV.Rows

                            ' Deletion goes by the check box alone; the ALL/SELECTED choice of the
                            ' print panel plays no part here.
                            If DR.Cells("check").Value = True Then
                                pleasewaitform.lblMsg1.Text = "Deleting Transaction"

                                If meChallan = False Then
                                    pleasewaitform.lblMsg2.Text = DR.Cells("vcn").Value
                                Else
                                    pleasewaitform.lblMsg2.Text = DR.Cells("challan").Value
                                End If
                                pleasewaitform.Refresh()

                                ' Each row is deleted by its voucher plus either its vcn or its
                                ' challan number, depending on the mode.
                                If meChallan = False Then
                                    transactionform.deleteOldTransaction(DR.Cells("voucher").Value, DR.Cells("vcn").Value, meChallan, True, False)
                                Else
                                    transactionform.deleteOldTransaction(DR.Cells("voucher").Value, DR.Cells("challan").Value, meChallan, True, False)
                                End If
                            End If

                        Next
                    Else
                        MsgBox("Some transaction are not transferd")
                    End If


                    ' transactionform is closed once after all the deletions, not once per row.
                    transactionform.Close()
                    pleasewaitform.Close()
                    WaitShadow.Close()
                    ' A string equal to Nothing also covers the empty string in VB, so an empty or
                    ' missing series reloads the grid with Fill("").
                    If MySeries.Series <> Nothing Then
                        Fill(MySeries.Series)
                    Else
                        Fill("")
                    End If

                    Me.Enabled = True
                    DGV.Focus()

                End If
            End If
        End If
    End Sub

End Class
