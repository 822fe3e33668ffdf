' Runs two panels on the payroll list: one prints a report for each chosen grid row, and one
' deletes the voucher held in myVoucher together with its sub-vouchers. While a panel is open it
' stands in front of the grid, and finishing or cancelling re-enables the grid and search panel
' and hides the panel. Printing picks a report number from meChallan and modMDIStype(mTFind), then
' builds each row's document with LaserFormatModule.format_LaserAll. Deleting reads the
' sub-vouchers from facSalaryDis, calls the FacultyPayrolForm delete routines, and then refills
' the list with Fill.
Imports System.Data.OleDb

Partial Public Class FacultyPayrolListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resets whichever multi-print button loses focus to white with blue text.
    ''' </summary>
    Private Sub btnMultiPrintOk_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMultiPrintCancel.Leave, btnMultiPrintOk.Leave
        sender.BackColor = Color.White : sender.ForeColor = Color.Blue
    End Sub

    Private Sub btnMultiPrintCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMultiPrintCancel.Click
        ' Cancelling prints nothing. It re-enables the grid and search panel and hides the shadow
        ' and print panels, so the list can be used again.
        DGV.Enabled = True : panelSearch.Enabled = True : panelShadow.Visible = False : panelMultiPrint.Visible = False : DGV.Focus()
    End Sub

    Private Sub btnMultiPrintOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMultiPrintOk.Click

        ' Val gives 0 for empty or non-numeric text, so "abc" passes 0 copies and "3" passes 3.
        Print_Transaction("print", Val(txtMultiPrintCopy.Text))

    End Sub

    ''' <summary>
    ''' Only a Print_View of "print" prints. Any other value just calls getOnLine_Printer and
    ''' returns. Report stays 0 when the type letter matches no branch.
    ''' </summary>
    Sub Print_Transaction(ByVal Print_View As String, ByVal prnCopyNo As Integer)
        Dim Report As Integer = 0

        ' In non-challan mode S, P, R, B, W, Q, O and C map to the odd numbers 1 to 15. In challan
        ' mode the same letters map to the next even number, so S gives 2 instead of 1, and L, D,
        ' V and X add 17, 18, 20 and 21.
        If meChallan = False Then
            If modMDIStype(mTFind) = "S" Then
                Report = 1

            ElseIf modMDIStype(mTFind) = "P" Then
                Report = 3

            ElseIf modMDIStype(mTFind) = "R" Then
                Report = 5

            ElseIf modMDIStype(mTFind) = "B" Then
                Report = 7

            ElseIf modMDIStype(mTFind) = "W" Then
                Report = 9

            ElseIf modMDIStype(mTFind) = "Q" Then
                Report = 11

            ElseIf modMDIStype(mTFind) = "O" Then
                Report = 13

            ElseIf modMDIStype(mTFind) = "C" Then
                Report = 15

            End If

        Else
            If modMDIStype(mTFind) = "S" Then
                Report = 2

            ElseIf modMDIStype(mTFind) = "P" Then
                Report = 4

            ElseIf modMDIStype(mTFind) = "R" Then
                Report = 6

            ElseIf modMDIStype(mTFind) = "B" Then
                Report = 8

            ElseIf modMDIStype(mTFind) = "W" Then
                Report = 10

            ElseIf modMDIStype(mTFind) = "Q" Then
                Report = 12

            ElseIf modMDIStype(mTFind) = "O" Then
                Report = 14

            ElseIf modMDIStype(mTFind) = "C" Then
                Report = 16

            ElseIf modMDIStype(mTFind) = "L" Then
                Report = 17

            ElseIf modMDIStype(mTFind) = "D" Then
                Report = 18

            ElseIf modMDIStype(mTFind) = "V" Then
                Report = 20

            ElseIf modMDIStype(mTFind) = "X" Then
                Report = 21

            End If
        End If


        getOnLine_Printer()
        If Print_View = "print" Then
            Me.Enabled = False
            ' The Finally block closes the wait forms and re-enables the form and grid even if
            ' building or printing a row throws, so the window is not left disabled.
            Try
            WaitShadow.Close() : WaitShadow.ShadoAlign(pleasewaitform)
            pleasewaitform.lblMsg1.Text = "Printing"
            pleasewaitform.Refresh()
            Me.Refresh()
            For Each drv As DataGridViewRow In DGV.Rows
                ' "ALL" prints every grid row, "SELECTED" prints only rows whose check cell is
                ' True, and any other text prints nothing.
                If txtMultiPrint.Text = "ALL" Or (txtMultiPrint.Text = "SELECTED" And drv.Cells("check").Value = True) Then
                    Dim pd As New PrintDialog
                    ' The row key passed to format_LaserAll comes from the vcn column normally and
                    ' from the challan column in challan mode. The same value is shown as the
                    ' progress message.
                    If meChallan = False Then
                        pd.Document = LaserFormatModule.format_LaserAll(Report, drv.Cells("vcn").Value, drv.Cells("voucher").Value, prnCopyNo, meChallan, IIf(Setting.PrintFormatAsk = "Y", cmbMultiPrintFomat.Text, ""), "")
                        pleasewaitform.lblMsg1.Text = drv.Cells("vcn").Value
                        pleasewaitform.Refresh()
                    Else
                        pd.Document = LaserFormatModule.format_LaserAll(Report, drv.Cells("challan").Value, drv.Cells("voucher").Value, prnCopyNo, meChallan, IIf(Setting.PrintFormatAsk = "Y", cmbMultiPrintFomat.Text, ""), "")
                        pleasewaitform.lblMsg1.Text = drv.Cells("challan").Value
                        pleasewaitform.Refresh()
                    End If

                    ' A formatHead of "D.M.P." goes to print_DMPformat; any other head prints
                    ' laserPrintDocument.
                    If modBillFormating.formatHead = "D.M.P." Then
                        print_DMPformat()
                    Else
                        laserPrintDocument.Print()
                    End If


                End If
            Next
            Finally
            pleasewaitform.Close() : WaitShadow.Close() : Me.Enabled = True
            DGV.Enabled = True : panelSearch.Enabled = True : panelShadow.Visible = False : panelMultiPrint.Visible = False : DGV.Focus()
            End Try

        End If

    End Sub

    Private Sub btnDelete_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteYes.Enter, btnDeleteNo.Enter
        sender.BackColor = Color.Blue : sender.ForeColor = Color.White
    End Sub

    Private Sub btnDelete_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteYes.Leave, btnDeleteNo.Leave
        sender.BackColor = Color.White : sender.ForeColor = Color.Blue
    End Sub

    ''' <summary>
    ''' Pressing Escape on either delete button acts as No and closes the panel without deleting.
    ''' </summary>
    Private Sub btnDelete_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btnDeleteYes.KeyDown, btnDeleteNo.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnDeleteNo_Click(btnDeleteNo, New System.EventArgs)
        End If
    End Sub

    Private Sub btnDeleteYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteYes.Click

        ' The confirmation panel is hidden before the slow work, so only the wait form shows while
        ' deleting.
        panelDelete.Visible = False : panelShadow.Visible = False
        'delete detail Entry.........
        WaitShadow.Close() : WaitShadow.Show() : pleasewaitform.lblMsg1.Text = "Deleting Entry" : WaitShadow.ShadoAlign(pleasewaitform) : pleasewaitform.Refresh()
        Me.Refresh()

        Dim ConSale As New OleDbConnection
        ConSale.ConnectionString = connectionString
        ConSale.Open()
        Dim DTSal As New DataTable
        ' The sub-voucher list is copied into DTSal, and the connection is closed in Finally even
        ' if the query fails. This happens before any delete routine runs.
        Try
        Dim cmdSale As New OleDbCommand
        cmdSale.Connection = ConSale

        ' OleDb placeholders are positional, so the single ? is bound to myVoucher by the one
        ' AddWithValue call.
        cmdSale.CommandText = "select subVoucher from facSalaryDis where voucher=?"
        cmdSale.Parameters.AddWithValue("?", myVoucher)
        Dim DASal As New OleDbDataAdapter(cmdSale)
        DASal.Fill(DTSal)
        Finally
            ConSale.Close()
        End Try

        ' Each sub-voucher row's postings are deleted, then the salary sheet itself once.
        For Each drSal As DataRow In DTSal.Rows
            Call FacultyPayrolForm.StudentVOUCHERdelete(drSal("subVoucher"))

        Next
        Call FacultyPayrolForm.delete_old_Salary(myVoucher)


        pleasewaitform.lblMsg1.Text = "Refreshing List"
        DGV.Enabled = True : DGV.Focus()

        ' Fill runs only after both delete steps, under the "Refreshing List" message, so the list
        ' it builds reflects them.
        Fill("")

        pleasewaitform.Close() : WaitShadow.Close()

    End Sub

    ''' <summary>
    ''' Closes the delete panel without touching any data and returns focus to the grid.
    ''' </summary>
    Private Sub btnDeleteNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteNo.Click
        panelDelete.Visible = False : panelShadow.Visible = False : DGV.Enabled = True : DGV.Focus()
    End Sub

End Class
