' Styles the report grid's rows by report kind and opens a ledger form for the group in the
' selected row. The row-paint handler reads the form's report type and each row's "tp" marker
' cell, then sets colours, fonts and alignment on that row. A separate "last" marker is checked
' afterwards and can override the text colour for any report type. The call-summary routine takes
' the current row's group code and name plus the two date boxes, fills a new ledger form held in
' the next slot of a shared array, loads it and shows it. Option Strict is off, so cell values,
' which are Object, are compared with strings through late binding.
Option Strict OFF
Partial Public Class DailyGroupReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs after each row is drawn, so the styles set here are stored on the row and show from the
    ''' next repaint. Rows whose marker matches no branch keep whatever style they already had.
    ''' Every paint of a styled heading row creates a new Font object.
    ''' </summary>
    Private Sub DGV_RowPostPaint(sender As Object, e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs)
        ' An unrecognised report type skips the whole Select, and only the "last" check further
        ' down still runs.
        Select Case myReportType
            Case "summary"
                If DGV.Item("tp", e.RowIndex).Value = "total" Then DGV.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.Purple
            Case "salmanwise"
                If DGV.Item("tp", e.RowIndex).Value = "main" Then
                    DGV.Rows(e.RowIndex).DefaultCellStyle.SelectionForeColor = Color.Yellow
                    DGV.Rows(e.RowIndex).DefaultCellStyle.SelectionBackColor = Color.Red
                    DGV.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.Red
                    ' Only the lname cell of a main row gets the large bold font; the other cells
                    ' keep the row's font.
                    DGV.Rows(e.RowIndex).Cells("lname").Style.Font = New Font("Verdana", 14, FontStyle.Bold)
                    ' Main rows centre the sno cell while their member rows right-align it, so
                    ' heading rows and detail rows sit differently in that column.
                    DGV.Rows(e.RowIndex).Cells("sno").Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                ElseIf DGV.Item("tp", e.RowIndex).Value = "mr" Then
                    DGV.Rows(e.RowIndex).Cells("sno").Style.Alignment = DataGridViewContentAlignment.MiddleRight
                ElseIf DGV.Item("tp", e.RowIndex).Value = "total" Then
                    DGV.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.Purple
                End If
            Case "partywise"
                If DGV.Item("tp", e.RowIndex).Value = "main" Then
                    DGV.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.Red
                    DGV.Rows(e.RowIndex).DefaultCellStyle.SelectionForeColor = Color.Yellow
                    DGV.Rows(e.RowIndex).DefaultCellStyle.SelectionBackColor = Color.Red
                    DGV.Rows(e.RowIndex).Cells("lname").Style.Font = New Font("Verdana", 14, FontStyle.Bold)
                    DGV.Rows(e.RowIndex).Cells("sno").Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                ElseIf DGV.Item("tp", e.RowIndex).Value = "party" Then
                    DGV.Rows(e.RowIndex).Cells("sno").Style.Alignment = DataGridViewContentAlignment.MiddleRight
                ElseIf DGV.Item("tp", e.RowIndex).Value = "total" Then
                    DGV.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.Purple
                End If
            Case "productwise"
                If DGV.Item("tp", e.RowIndex).Value = "main" Then
                    DGV.Rows(e.RowIndex).DefaultCellStyle.SelectionForeColor = Color.Yellow
                    DGV.Rows(e.RowIndex).DefaultCellStyle.SelectionBackColor = Color.Red
                    DGV.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.Red
                    DGV.Rows(e.RowIndex).Cells("lname").Style.Font = New Font("Verdana", 14, FontStyle.Bold)
                    DGV.Rows(e.RowIndex).Cells("sno").Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                ElseIf DGV.Item("tp", e.RowIndex).Value = "item" Then
                    DGV.Rows(e.RowIndex).Cells("sno").Style.Alignment = DataGridViewContentAlignment.MiddleRight
                ElseIf DGV.Item("tp", e.RowIndex).Value = "total" Then
                    DGV.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.Purple
                End If
            Case "productpartystatement"
                If DGV.Item("tp", e.RowIndex).Value = "main" Then
                    DGV.Rows(e.RowIndex).DefaultCellStyle.SelectionForeColor = Color.Yellow
                    DGV.Rows(e.RowIndex).DefaultCellStyle.SelectionBackColor = Color.Red
                    DGV.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.Red
                    ' This report puts the heading row's big bold font on billname instead of
                    ' lname.
                    DGV.Rows(e.RowIndex).Cells("billname").Style.Font = New Font("Verdana", 14, FontStyle.Bold)
                    DGV.Rows(e.RowIndex).Cells("sno").Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                ElseIf DGV.Item("tp", e.RowIndex).Value = "item" Then
                    DGV.Rows(e.RowIndex).Cells("sno").Style.Alignment = DataGridViewContentAlignment.MiddleRight
                ElseIf DGV.Item("tp", e.RowIndex).Value = "total" Then
                    DGV.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.Purple
                End If
            Case "productpartywise"
                If DGV.Item("tp", e.RowIndex).Value = "main" Then
                    DGV.Rows(e.RowIndex).DefaultCellStyle.SelectionForeColor = Color.Yellow
                    DGV.Rows(e.RowIndex).DefaultCellStyle.SelectionBackColor = Color.Red
                    DGV.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.Red
                    DGV.Rows(e.RowIndex).Cells("lname").Style.Font = New Font("Verdana", 14, FontStyle.Bold)
                    DGV.Rows(e.RowIndex).Cells("sno").Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                ElseIf DGV.Item("tp", e.RowIndex).Value = "batch" Then
                    DGV.Rows(e.RowIndex).DefaultCellStyle.SelectionForeColor = Color.Yellow
                    DGV.Rows(e.RowIndex).DefaultCellStyle.SelectionBackColor = Color.Red
                    DGV.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.OrangeRed
                    DGV.Rows(e.RowIndex).Cells("lname").Style.Font = New Font("Verdana", 14, FontStyle.Regular)
                    DGV.Rows(e.RowIndex).Cells("sno").Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                ElseIf DGV.Item("tp", e.RowIndex).Value = "party" Then
                    DGV.Rows(e.RowIndex).Cells("sno").Style.Alignment = DataGridViewContentAlignment.MiddleRight
                ElseIf DGV.Item("tp", e.RowIndex).Value = "batchtotal" Then
                    DGV.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.Magenta
                    DGV.Rows(e.RowIndex).Cells("lname").Style.Alignment = DataGridViewContentAlignment.MiddleRight
                ElseIf DGV.Item("tp", e.RowIndex).Value = "total" Then
                    DGV.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.Purple
                    DGV.Rows(e.RowIndex).Cells("lname").Style.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
            Case "ratediff"
                ' Val turns empty or non-numeric text into 0, so only a positive parsed diff makes
                ' the row green. For example, "12.5" gives 12.5 and colours the row, while "abc"
                ' gives 0 and leaves it as it is.
                If Val(DGV.Item("diff", e.RowIndex).Value) > 0 Then
                    DGV.Rows(e.RowIndex).DefaultCellStyle.SelectionForeColor = Color.Yellow
                    DGV.Rows(e.RowIndex).DefaultCellStyle.SelectionBackColor = Color.Green
                    DGV.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.Green
                End If
                ' Appending String.Empty turns a Nothing value into an empty string before Trim.
                ' This test runs after the diff test, so a group row with a diff of 5 ends up red,
                ' not green.
                If Trim(DGV.Item("tp", e.RowIndex).Value & String.Empty) = "group" Then
                    DGV.Rows(e.RowIndex).DefaultCellStyle.SelectionForeColor = Color.Yellow
                    DGV.Rows(e.RowIndex).DefaultCellStyle.SelectionBackColor = Color.Red
                    DGV.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.Red
                ElseIf Trim(DGV.Item("tp", e.RowIndex).Value & String.Empty) = "groupTotal" Then
                    DGV.Rows(e.RowIndex).DefaultCellStyle.SelectionForeColor = Color.White
                    DGV.Rows(e.RowIndex).DefaultCellStyle.SelectionBackColor = Color.Magenta
                    DGV.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.Magenta
                    ' Group totals right-align billname rather than lname.
                    DGV.Rows(e.RowIndex).Cells("billname").Style.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
            Case "subgroupsummary"
                ' This report has three levels. Main rows are red, smain rows use 12-point italic,
                ' and imain rows use purple 10-point italic. Here the font is set on the whole row
                ' rather than on one cell.
                If DGV.Item("tp", e.RowIndex).Value = "main" Then
                    DGV.Rows(e.RowIndex).DefaultCellStyle.SelectionForeColor = Color.Yellow
                    DGV.Rows(e.RowIndex).DefaultCellStyle.SelectionBackColor = Color.Red
                    DGV.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.Red
                    DGV.Rows(e.RowIndex).Cells("sno").Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                ElseIf DGV.Item("tp", e.RowIndex).Value = "smain" Then
                    DGV.Rows(e.RowIndex).Cells("sno").Style.Alignment = DataGridViewContentAlignment.MiddleRight
                    DGV.Rows(e.RowIndex).DefaultCellStyle.Font = New Font("Verdana", 12, FontStyle.Italic)
                ElseIf DGV.Item("tp", e.RowIndex).Value = "imain" Then
                    DGV.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.Purple
                    DGV.Rows(e.RowIndex).Cells("sno").Style.Alignment = DataGridViewContentAlignment.MiddleRight
                    DGV.Rows(e.RowIndex).DefaultCellStyle.Font = New Font("Verdana", 10, FontStyle.Italic)
                ElseIf DGV.Item("tp", e.RowIndex).Value = "total" Then
                    DGV.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.Purple
                End If
        End Select

        ' Runs for every report type after the Select, so a row marked last gets pink text over
        ' any colour set above. Any exception, for instance from a grid that has no column named
        ' last, is swallowed so that painting goes on.
        Try
            If DGV.Item("last", e.RowIndex).Value = "last" Then
                DGV.Rows(e.RowIndex).DefaultCellStyle.SelectionForeColor = Color.Red
                DGV.Rows(e.RowIndex).DefaultCellStyle.SelectionBackColor = Color.Yellow
                DGV.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.Pink
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Opens a ledger for the group in the current row, over the period in the From and To date
    ''' boxes. A gcode that is empty or only whitespace does nothing. The routine reads
    ''' DGV.CurrentRow, so a current row must exist.
    ''' </summary>
    Public Sub _Call_Summary()
        If Trim(DGV.Item("gcode", DGV.CurrentRow.Index).Value & String.Empty).Length > 0 Then
            ' Only a failed date conversion below enables the form again.
            Me.Enabled = False
            ' The counter moves to a new slot before the form is created, so each call fills its
            ' own slot and earlier forms in the array are left in place.
            silIndex = silIndex + 1
            newSingleItemLedgerForm(silIndex) = New SingleItemLedgerForm

            ' If either date text does not parse, Convert.ToDateTime throws; the form is enabled
            ' again before the exception goes on, and the slot stays taken.
            Try
                newSingleItemLedgerForm(silIndex).myFromDate = Convert.ToDateTime(txtDateFrom.Text)
                newSingleItemLedgerForm(silIndex).myToDate = Convert.ToDateTime(txtDateTo.Text)
            Catch
                Me.Enabled = True
                Throw
            End Try
            ' Store and batch fields are set empty and the pack is set to 0. Only the dates, group
            ' code, name and report-for value come from this form.
            newSingleItemLedgerForm(silIndex).myStore = ""
            newSingleItemLedgerForm(silIndex).myStoreName = ""
            newSingleItemLedgerForm(silIndex).meLoadForParty = "group"
            ' The row's gcode goes in as the party code, and its sname goes in as the item name.
            newSingleItemLedgerForm(silIndex).myPartyCode = DGV.Item("gcode", DGV.CurrentRow.Index).Value
            newSingleItemLedgerForm(silIndex).myItemName = DGV.Item("sname", DGV.CurrentRow.Index).Value
            newSingleItemLedgerForm(silIndex).myItemPack = 0
            newSingleItemLedgerForm(silIndex).myBatchSearch = ""
            newSingleItemLedgerForm(silIndex).myBatch = ""
            newSingleItemLedgerForm(silIndex).myReportForSalePurchase = myReportFor
            newSingleItemLedgerForm(silIndex).meLoadFrom = Me.Name
            ' The load call comes after every assignment above, so any of these values it reads
            ' are already set. Show and the focus on the new form's grid follow the load.
            newSingleItemLedgerForm(silIndex).loadVoucherOf_Single_ledgerItem_Grouped(2)
            newSingleItemLedgerForm(silIndex).Show()
            newSingleItemLedgerForm(silIndex).DGV.Focus()
        End If
    End Sub
End Class
