' Runs the multi-print panel of the loan list: it handles key entry and focus colours for the
' panel's fields and buttons, and on OK prints the chosen vouchers. Print_Transaction picks a
' format number from the transaction type and the meChallan flag, then builds a voucher list from
' the grid. It reads the matching master rows and, for each row, loads its detail rows into the
' shared printDtBdis and printDtMdis tables before printing every copy marked YES. A second
' routine reports whether any checked sales voucher has a transfer value other than 'A'. The
' remaining handlers mirror a date picker, relabel report controls and colour gaps in the grid's
' vcn numbering.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Data.OleDb
Imports System.Web
Imports System.Drawing.Drawing2D

Partial Public Class LoanListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' All four copy fields share this handler, passing the typed key code and the allowed option
    ''' list "YES,NO" to ChangeTextForAll.
    ''' </summary>
    Private Sub txtDUPLICATE_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEXTRACOPY.KeyPress, txtORIGINAL.KeyPress, txtTRIPLICATE.KeyPress, txtDUPLICATE.KeyPress
        ChangeTextForAll(Me, Asc(e.KeyChar), sender, "YES,NO")
    End Sub

    Private Sub txtFormatName_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFormatName.KeyPress
        ' Unlike the copy fields, the allowed values for the format name come from the
        ' formatString field instead of a fixed list.
        ChangeTextForAll(Me, Asc(e.KeyChar), Me.txtFormatName, Me.formatString)
    End Sub

    Private Sub btnMultiPrintOk_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMultiPrintCancel.Enter, btnMultiPrintOk.Enter
        ' sender is typed Object, so BackColor and ForeColor are resolved by late binding at run
        ' time; Enter and Leave swap the two colours to mark which button has focus.
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub
    Private Sub btnMultiPrintOk_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMultiPrintCancel.Leave, btnMultiPrintOk.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub
    Private Sub btnMultiPrintCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMultiPrintCancel.Click
        ' Undoes what opening the panel disabled; the Finally block of Print_Transaction performs
        ' the same teardown after a print run.
        DGV.Enabled = True
        panelSearch.Enabled = True
        Me.panelShadow.Visible = False
        panelMultiPrint.Visible = False
        DGV.Focus()
    End Sub

    Private Sub btnMultiPrintOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMultiPrintOk.Click
        ' Print_Transaction does work only when its first argument is "print", which this call
        ' supplies.
        Print_Transaction("print", Val(txtORIGINAL.Text))

    End Sub

    ''' <summary>
    ''' Prints the vouchers picked in the grid, one master row at a time, producing the ORIGINAL,
    ''' DUPLICATE, THIRD COPY and EXTRA COPY output for each copy field set to YES.
    ''' </summary>
    Sub Print_Transaction(ByVal Print_View As String, ByVal prnCopyNo As Integer)

        ' Clears the shared print tables so that rows from an earlier run cannot carry into this
        ' one.
        printDtBdis = Nothing
        printDtMdis = Nothing


        ' posFormat stays 0 when the type matches no branch. Non-challan types get odd numbers and
        ' challan types get even ones, e.g. "P" gives 3 normally and 4 in challan mode. The types
        ' L, D, V and X are mapped only in challan mode (17, 18, 20, 21), so they keep 0
        ' otherwise.
        Dim posFormat As Integer = 0
        If meChallan = False Then
            If modMDIStype(mTFind) = "S" Then
                posFormat = 1
            ElseIf modMDIStype(mTFind) = "P" Then
                posFormat = 3
            ElseIf modMDIStype(mTFind) = "R" Then
                posFormat = 5
            ElseIf modMDIStype(mTFind) = "B" Then
                posFormat = 7
            ElseIf modMDIStype(mTFind) = "W" Then
                posFormat = 9
            ElseIf modMDIStype(mTFind) = "Q" Then
                posFormat = 11
            ElseIf modMDIStype(mTFind) = "O" Then
                posFormat = 13
            ElseIf modMDIStype(mTFind) = "C" Then
                posFormat = 15
            End If
        Else
            If modMDIStype(mTFind) = "S" Then
                posFormat = 2
            ElseIf modMDIStype(mTFind) = "P" Then
                posFormat = 4
            ElseIf modMDIStype(mTFind) = "R" Then
                posFormat = 6
            ElseIf modMDIStype(mTFind) = "B" Then
                posFormat = 8
            ElseIf modMDIStype(mTFind) = "W" Then
                posFormat = 10
            ElseIf modMDIStype(mTFind) = "Q" Then
                posFormat = 12
            ElseIf modMDIStype(mTFind) = "O" Then
                posFormat = 14
            ElseIf modMDIStype(mTFind) = "C" Then
                posFormat = 16
            ElseIf modMDIStype(mTFind) = "L" Then
                posFormat = 17
            ElseIf modMDIStype(mTFind) = "D" Then
                posFormat = 18
            ElseIf modMDIStype(mTFind) = "V" Then
                posFormat = 20
            ElseIf modMDIStype(mTFind) = "X" Then
                posFormat = 21
            End If
        End If

        If Print_View = "print" Then

            Dim formatLine As String = ""
            Dim formatName As String = ""


            ' Loads the format setup once before the loop; it is reset and loaded again for every
            ' master row below.
            load_fromat_Setups(formatName, formatLine, posFormat)


            ' Disables the whole form while printing; the Finally block re-enables it even if a
            ' query or print throws.
            Me.Enabled = False
            Try
            WaitShadow.Close()
            WaitShadow.Show()
            WaitShadow.ShadoAlign(pleasewaitform)
            pleasewaitform.lblMsg1.Text = "Printing"
            pleasewaitform.Refresh()
            Me.Refresh()

            ' Starting with "0" keeps the IN list non-empty, so the SQL stays valid when nothing
            ' is selected; checked vouchers 12 and 15 give "0,12,15".
            Dim selectedVoucher As String = "0"
            For Each r1 As DataGridViewRow In DGV.Rows
                ' Or and And evaluate both sides, so the check cell is read on every row even in
                ' ALL mode.
                If txtMultiPrint.Text = "ALL" Or
                    (txtMultiPrint.Text = "SELECTED" And r1.Cells("check").Value = True) Then
                    selectedVoucher = selectedVoucher & "," & r1.Cells("voucher").Value
                End If
            Next

            ' Using closes the connection when the block exits, including on an exception.
            Using connection As New OleDbConnection
            connection.ConnectionString = connectionString
            connection.Open()
            Dim command As New OleDbCommand
            command = New OleDbCommand
            command.Connection = connection
            ' Challan mode requires a non-empty challan number; normal mode requires a non-empty
            ' vcn and account='Y'. Both modes skip cancelled rows.
            If meChallan = True Then
                command.CommandText = "select m.* from mdis as m where m.voucher in(" & selectedVoucher & ") and m.challan<>'' and m.type=? and m.canc='N'"
            Else
                command.CommandText = "select m.* from mdis as m where m.voucher in(" & selectedVoucher & ") and m.vcn<>'' and m.type=? and m.account='Y' and m.canc='N'"
            End If
            ' If(…, "") passes an empty string when the type value is Nothing, so the positional
            ' parameter always has a value.
            command.Parameters.AddWithValue("@type", If(modMDIStype(mTFind), ""))
            ' Rows are ordered first by the column named in mySearchVariable and then by the date
            ' column's year, month and day, and printing follows this order.
            command.CommandText = command.CommandText _
             & " order by M." & mySearchVariable & " ,year(M." & datename _
             & "),month(M." & datename & "),day(M." & datename & ") "

            Dim dt As New DataTable
            Dim adapter As New OleDbDataAdapter(command)
            adapter.Fill(dt)
            If dt.Rows.Count > 0 Then
                ' Clone copies only the schema, so dtMdis starts empty and is used to hold exactly
                ' one master row at a time.
                Dim dtMdis As New DataTable
                dtMdis = dt.Clone
                For Each mdisRow As DataRow In dt.Rows
                    ' Clearing before ImportRow leaves only the current master row in the table.
                    dtMdis.Rows.Clear()
                    dtMdis.ImportRow(mdisRow)
                    If meChallan = False Then
                        pleasewaitform.lblMsg2.Text = mdisRow("vcn") & " / " & mdisRow("date")
                    Else
                        pleasewaitform.lblMsg2.Text = mdisRow("challan") & " / " & mdisRow("chdate")
                    End If
                    pleasewaitform.Refresh()

                    ' A fresh command is needed for each row because OleDb parameters are
                    ' positional and the detail query binds its own two values.
                    command = New OleDbCommand

                    command.Connection = connection
                    ' Both branches run the same detail query: lines of the voucher that are not
                    ' marked DELETE or CANCEL, joined to their item and its GROUP record. Only the
                    ' second value differs, the vcn here and the challan number in challan mode.
                    ' The AddWithValue calls must follow the order of the ? markers.
                    If meChallan = False Then
                        command.CommandText = "select d.*,(d.sfrate*d.qty) as sfrateqty,i.billname,i.name,i.unit,i.unit2,i.rackno,i.secondName,i.sec1,i.sec2,i.sec3,i.sec4,i.sec5,i.sec6,i.sec7,i.sec8,i.gcode,s.sname " _
                                & "from dis as d,supportall as s,items as i " _
                                & "where voucher=?" _
                                & "  and vcn=? and mfritem<>'DELETE' and mfritem<>'CANCEL' and i.code=d.code and s.code=i.gcode and s.sgcode='GROUP'"
                        command.Parameters.AddWithValue("@voucher", mdisRow("voucher"))
                        command.Parameters.AddWithValue("@vcn", mdisRow("vcn").ToString())
                    Else
                        command.CommandText = "select d.*,(d.sfrate*d.qty) as sfrateqty,i.billname,i.name,i.unit,i.unit2,i.rackno,i.secondName,i.sec1,i.sec2,i.sec3,i.sec4,i.sec5,i.sec6,i.sec7,i.sec8,i.gcode,s.sname " _
                                & "from dis as d,supportall as s,items as i " _
                                & "where voucher=?" _
                                & "  and vcn=? and mfritem<>'DELETE' and mfritem<>'CANCEL' and i.code=d.code and s.code=i.gcode and s.sgcode='GROUP'"
                        command.Parameters.AddWithValue("@voucher", mdisRow("voucher"))
                        command.Parameters.AddWithValue("@vcn", mdisRow("challan").ToString())
                    End If

                    Dim dt1 As New DataTable
                    Dim adapter1 As New OleDbDataAdapter(command)
                    adapter1.Fill(dt1)

                    ' printDtBdis and printDtMdis are filled with copies of this row's detail and
                    ' master data before format_LaserAll is called for the row.
                    printDtBdis = New DataTable
                    printDtBdis = dt1.Copy

                    If dtMdis IsNot Nothing Then
                        printDtMdis = New DataTable
                        printDtMdis = dtMdis.Copy
                    End If

                    ' The format setup is reset and reloaded for each master row before any copy
                    ' is formatted.
                    formatName = ""
                    formatLine = ""
                    load_fromat_Setups(formatName, formatLine, posFormat)

                    ' vbp1 only receives the built document and is never shown; formatHead decides
                    ' whether output goes through print_DMPformat ("D.M.P.") or
                    ' laserPrintDocument.Print.
                    Dim vbp1 As New PrintDialog

                    If meChallan = False Then
                        ' Each copy field set to YES prints once with copy number 1 to 4; e.g.
                        ' ORIGINAL and TRIPLICATE set to YES print copies 1 and 3 only. A format
                        ' name is passed only when Setting.PrintFormatAsk is "Y".
                        If txtORIGINAL.Text = "YES" Then
                            vbp1.Document = format_LaserAll(posFormat, mdisRow("vcn"), mdisRow("voucher"), 1, meChallan, IIf(Setting.PrintFormatAsk = "Y", txtFormatName.Text, ""), "")
                            pleasewaitform.lblMsg1.Text = mdisRow("vcn")
                            pleasewaitform.lblMsg2.Text = "ORIGINAL"
                            pleasewaitform.Refresh()
                            If formatHead = "D.M.P." Then
                                print_DMPformat()
                            Else
                                laserPrintDocument.Print()
                            End If
                        End If
                        If txtDUPLICATE.Text = "YES" Then
                            vbp1.Document = format_LaserAll(posFormat, mdisRow("vcn"), mdisRow("voucher"), 2, meChallan, IIf(Setting.PrintFormatAsk = "Y", txtFormatName.Text, ""), "")
                            pleasewaitform.lblMsg1.Text = mdisRow("vcn")
                            pleasewaitform.lblMsg2.Text = "DUPLICATE"
                            pleasewaitform.Refresh()
                            If formatHead = "D.M.P." Then
                                print_DMPformat()
                            Else
                                laserPrintDocument.Print()
                            End If
                        End If
                        If txtTRIPLICATE.Text = "YES" Then
                            vbp1.Document = format_LaserAll(posFormat, mdisRow("vcn"), mdisRow("voucher"), 3, meChallan, IIf(Setting.PrintFormatAsk = "Y", txtFormatName.Text, ""), "")
                            pleasewaitform.lblMsg1.Text = mdisRow("vcn")
                            pleasewaitform.lblMsg2.Text = "THIRD COPY"
                            pleasewaitform.Refresh()
                            If formatHead = "D.M.P." Then
                                print_DMPformat()
                            Else
                                laserPrintDocument.Print()
                            End If
                        End If
                        If txtEXTRACOPY.Text = "YES" Then
                            vbp1.Document = format_LaserAll(posFormat, mdisRow("vcn"), mdisRow("voucher"), 4, meChallan, IIf(Setting.PrintFormatAsk = "Y", txtFormatName.Text, ""), "")
                            pleasewaitform.lblMsg1.Text = mdisRow("vcn")
                            pleasewaitform.lblMsg2.Text = "EXTRA COPY"
                            pleasewaitform.Refresh()
                            If formatHead = "D.M.P." Then
                                print_DMPformat()
                            Else
                                laserPrintDocument.Print()
                            End If
                        End If
                    Else
                        ' Same four-copy sequence as above, keyed and labelled by the challan
                        ' number instead of the vcn.
                        If txtORIGINAL.Text = "YES" Then
                            vbp1.Document = format_LaserAll(posFormat, mdisRow("challan"), mdisRow("voucher"), 1, meChallan, IIf(Setting.PrintFormatAsk = "Y", txtFormatName.Text, ""), "")
                            pleasewaitform.lblMsg1.Text = mdisRow("challan")
                            pleasewaitform.lblMsg2.Text = "ORIGINAL"
                            pleasewaitform.Refresh()
                            If formatHead = "D.M.P." Then
                                print_DMPformat()
                            Else
                                laserPrintDocument.Print()
                            End If
                        End If
                        If txtDUPLICATE.Text = "YES" Then
                            vbp1.Document = format_LaserAll(posFormat, mdisRow("challan"), mdisRow("voucher"), 2, meChallan, IIf(Setting.PrintFormatAsk = "Y", txtFormatName.Text, ""), "")
                            pleasewaitform.lblMsg1.Text = mdisRow("challan")
                            pleasewaitform.lblMsg2.Text = "DUPLICATE"
                            pleasewaitform.Refresh()
                            If formatHead = "D.M.P." Then
                                print_DMPformat()
                            Else
                                laserPrintDocument.Print()
                            End If
                        End If
                        If txtTRIPLICATE.Text = "YES" Then
                            vbp1.Document = format_LaserAll(posFormat, mdisRow("challan"), mdisRow("voucher"), 3, meChallan, IIf(Setting.PrintFormatAsk = "Y", txtFormatName.Text, ""), "")
                            pleasewaitform.lblMsg1.Text = mdisRow("challan")
                            pleasewaitform.lblMsg2.Text = "THIRD COPY"
                            pleasewaitform.Refresh()
                            If formatHead = "D.M.P." Then
                                print_DMPformat()
                            Else
                                laserPrintDocument.Print()
                            End If
                        End If
                        If txtEXTRACOPY.Text = "YES" Then
                            vbp1.Document = format_LaserAll(posFormat, mdisRow("challan"), mdisRow("voucher"), 4, meChallan, IIf(Setting.PrintFormatAsk = "Y", txtFormatName.Text, ""), "")
                            pleasewaitform.lblMsg1.Text = mdisRow("challan")
                            pleasewaitform.lblMsg2.Text = "EXTRA COPY"
                            pleasewaitform.Refresh()
                            If formatHead = "D.M.P." Then
                                print_DMPformat()
                            Else
                                laserPrintDocument.Print()
                            End If
                        End If


                    End If
                    ' Clears the master copy after each row so the next iteration starts without
                    ' it.
                    printDtMdis = Nothing
                Next
            End If
            End Using
            Finally
            ' Runs whether printing finished or failed, closing the wait windows and restoring the
            ' grid, search panel and focus.
            pleasewaitform.Close()
            WaitShadow.Close()
            Me.Enabled = True

            DGV.Enabled = True
            panelSearch.Enabled = True

            Me.panelShadow.Visible = False
            panelMultiPrint.Visible = False
            DGV.Focus()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Returns True when at least one checked voucher of type 'S' with account='Y' has a transfer
    ''' value that is null or not 'A'; otherwise returns False. Like Print_Transaction, it seeds the
    ''' voucher list with "0".
    ''' </summary>
    Function _xDelete() As Boolean
        _xDelete = False
        Dim connection As New OleDbConnection
        connection.ConnectionString = connectionString
        connection.Open()
        Dim chkV As String = "0"

        Dim command As New OleDbCommand
        For Each r1 As DataGridViewRow In DGV.Rows
            If r1.Cells("check").Value = True Then
                chkV = chkV & "," & r1.Cells("voucher").Value
            End If
        Next

        command = New OleDbCommand
        command.Connection = connection
        ' Unlike Print_Transaction, this query always reads the checked rows only and has no
        ' cancellation filter.
        command.CommandText = "select transfer from mdis where (transfer<>'A' or transfer is null) and voucher in(" & chkV & ") AND [type]='S' and account='Y'"
        Dim adapter As New OleDbDataAdapter(command)
        Dim dt As New DataTable
        adapter.Fill(dt)
        If dt.Rows.Count > 0 Then
            _xDelete = True
        End If

        connection.Close()

    End Function

    Private Sub DateTimePicker1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        ' Copies the picked date into the text box as day-month-year, e.g. 5 March 2024 becomes
        ' "05-03-2024".
        txtDateFrom.Text = Format(DateTimePicker1.Value, "dd-MM-yyyy")

    End Sub

    Private Sub txtFormatReport_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFormatReport.TextChanged
        ' "Dispatch Summary" switches the sort to COMPANY and relabels the button "&Items"; every
        ' other format sorts by Date and restores "&Export". The ampersand marks the access key.
        If txtFormatReport.Text = "Dispatch Summary" Then
            txtOrderReport.Text = "COMPANY"
            btnExportReport.Text = "&Items"
        Else
            txtOrderReport.Text = "Date"
            btnExportReport.Text = "&Export"
        End If
    End Sub

    Private Sub DGV_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles DGV.RowPostPaint
        Try
            ' The foreclosure, penalty and ceased views skip the gap highlighting entirely.
            If Not (meLoadAs = "foreclosure" Or meLoadAs = "penalty" Or meLoadAs = "ceased") Then
                ' Compares the vcn of the next row with this row's vcn; for 105 followed by 108
                ' the difference is 3, so row 105 turns red. On the last row the next-row lookup
                ' throws, and the empty Catch absorbs it, so the last row is never coloured. Val
                ' turns non-numeric text into 0.
                If Val(DGV.Item("vcn", e.RowIndex + 1).Value) - Val(DGV.Item("vcn", e.RowIndex).Value) > 1 Then
                    DGV.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.Red
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
