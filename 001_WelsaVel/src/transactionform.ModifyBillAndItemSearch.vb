' Handles editing an existing bill or challan on the transaction form, and searching or adding
' items while editing. MODIFY_BILL_INSERT looks up the day limit and permission for the current
' document type, then either shows StopForm with the reason or opens the item grid for editing.
' Update_ModifyBill_datepartybillnosalman copies header values (bill number, date, party fields,
' sale-type tax and store) into every row of dtDis. Fill_Formula adds a formula's items one by one
' through update_itemdetail and SaveItemInDis. The search panel's three boxes drive Search_InItem
' by key: Enter moves forward, Up moves back, PageDown searches, and Escape closes the panel.
Imports System.Data.OleDb
Imports System.Math
Imports System.Drawing.Printing
Imports System.Net.Mail
Imports Newtonsoft.Json
Imports System.Web.Script.Serialization
Imports Ionic.Zip
Imports System.Drawing
Imports System.Net.Http
Imports System.Web.Script.Serialization.ScriptIgnoreAttribute

Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form

    Sub Update_ModifyBill_datepartybillnosalman()

        ' When oldType is unset it takes the current type, so the type comparison in the loop is
        ' false and tax codes stay unchanged.
        If oldType Is Nothing Then
            oldType = txtType.Text
        End If
        ' A String compared to Nothing is also true when it is empty, so a blank party field is
        ' simply rewritten as "". The rows therefore always receive strings, never Nothing.
        If MyPartyMr = Nothing Then MyPartyMr = ""
        If MyPartyCode = Nothing Then
            MyPartyCode = ""
        End If
        If MyPartyArea = Nothing Then
            MyPartyArea = ""
        End If
        If MyPartyRout = Nothing Then
            MyPartyRout = ""
        End If

        Dim dt1 As New DataTable
        ' Every row gets the same bill number, date and party fields, so header edits reach all
        ' items and no row keeps an old value.
        For Each ro As DataRow In dtDis.Rows
            ro.Item("vcn") = Trim(txtBillNo.Text)
            ' For types P, C and D, when the StockReceiveDate setting is "Y", rows are dated by
            ' the stock receive date instead of the bill date. Both texts are parsed with
            ' DateCulture, and text that does not parse throws.
            If (mdistype(TFindex) = "P" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D") And Setting.StockReceiveDate = "Y" Then
                ro!Date = Convert.ToDateTime(txtStockRecDate.Text, DateCulture)
            Else
                ro!Date = Convert.ToDateTime(txtBillDate.Text, DateCulture)
            End If

            ro.Item("codep") = MyPartyCode
            ro.Item("mr") = MyPartyMr
            ro.Item("area") = MyPartyArea
            ro.Item("rout") = MyPartyRout

            ' On a sale type change, ssta takes the new tax percent. The tax code becomes
            ' mySaleTypeTax followed by the second and third characters of the old code, so "A12"
            ' with mySaleTypeTax "B" becomes "B12".
            If oldType <> txtType.Text Then
                ro!ssta = mySaleTypeTaxPer
                ro!tax = mySaleTypeTax & Mid(ro!tax, 2, 2)
            End If
            ' The store column is overwritten only when the store has changed, so an unchanged
            ' store leaves each row's own godwon intact.
            If oldStoreFrom <> myStoreFrom Then
                ro!godwon = myStoreFrom
            End If
        Next
    End Sub
    Sub MODIFY_BILL_BUTTONS()

        ' Locks every editing panel and leaves only the modify buttons usable, for a bill that is
        ' shown but not yet being edited.
        buttonnames()
        panelModify.Visible = True
        panelShadow.Enabled = False
        panelHeader.Enabled = False
        panelTotals.Enabled = False
        panelHotKeys.Enabled = False
        panelItemBatchDetail.Enabled = False
        panelModify.Enabled = False

        panelItemDetail.Enabled = False
        panelModify.Enabled = True
        ' A converted challan ("C" or "S") puts focus on Print instead of Exit.
        If meChallanConverted = "C" Or meChallanConverted = "S" Then

            btnPrintTransation.Focus()
        Else
            btnModifyExitTransaction.Focus()
        End If

        ' The selection back colour matches the form, so the selected grid row is marked only by
        ' blue text.
        DGV.DefaultCellStyle.SelectionBackColor = Me.BackColor
        DGV.DefaultCellStyle.SelectionForeColor = Color.Blue

    End Sub
    Sub MODIFY_BILL_INSERT()
        buttonnames()

        panelModify.Visible = False
        panelShadow.Enabled = False
        panelHeader.Enabled = False
        panelTotals.Enabled = False
        panelHotKeys.Enabled = False
        panelItemBatchDetail.Enabled = False
        panelModify.Enabled = False
        ' A converted challan is never opened for editing. The modify buttons come back with Print
        ' focused, and the method stops before any permission check.
        If meChallanConverted = "C" Or meChallanConverted = "S" Then
            panelModify.Visible = True
            panelModify.Enabled = True
            btnPrintTransation.Focus()
            DGV.DefaultCellStyle.SelectionBackColor = Me.BackColor
            DGV.DefaultCellStyle.SelectionForeColor = Color.Blue

            Exit Sub
        End If
        ' 999 means no day limit. Types not listed below keep 999 and an empty module value, so
        ' they are checked only against the 999 rule.
        Dim uptoDays As Integer = 999
        Dim userPowerModule As String = String.Empty
        If Not MeAsChallan Then
            If mdistype(TFindex) = "S" Then
                uptoDays = Val(UserPower.SaleBillModifyUptoDays)
                userPowerModule = UserPower.TransactionMenu.SaleBillModify
            ElseIf mdistype(TFindex) = "P" Then
                uptoDays = Val(UserPower.PurchaseBillModifyUptoDays)
                userPowerModule = UserPower.TransactionMenu.PurchaseBillModify
            ElseIf mdistype(TFindex) = "R" Then
                uptoDays = Val(UserPower.SaleRetBillModifyUptoDays)
                userPowerModule = UserPower.TransactionMenu.SRBillModify
            ElseIf mdistype(TFindex) = "B" Then
                uptoDays = Val(UserPower.PurchaseRetBillModifyUptoDays)
                userPowerModule = UserPower.TransactionMenu.PRBillModify
            ElseIf mdistype(TFindex) = "W" Then
                uptoDays = Val(UserPower.SaleRetExpBillModifyUptoDays)
                userPowerModule = UserPower.TransactionMenu.SRWSBillModify
            ElseIf mdistype(TFindex) = "Q" Then
                uptoDays = Val(UserPower.PurchaseRetExpBillModifyUptoDays)
                userPowerModule = UserPower.TransactionMenu.PRWSBillModify
            ElseIf mdistype(TFindex) = "O" Then
                uptoDays = Val(UserPower.RepIssuBillModifyUptoDays)
                userPowerModule = UserPower.TransactionMenu.ReplaceIssueModify
            ElseIf mdistype(TFindex) = "C" Then
                uptoDays = Val(UserPower.RepRecBillModifyUptoDays)
                userPowerModule = UserPower.TransactionMenu.ReplaceReceiveModify
            End If
        ElseIf MeAsChallan Then
            If mdistype(TFindex) = "S" Then
                uptoDays = Val(UserPower.SaleChallanModifyUptoDays)
                userPowerModule = UserPower.TransactionMenu.SaleChallanModify
            ElseIf mdistype(TFindex) = "P" Then
                uptoDays = Val(UserPower.PurchaseChallanModifyUptoDays)
                userPowerModule = UserPower.TransactionMenu.PurchaseChallanModify
            ElseIf mdistype(TFindex) = "R" Then
                uptoDays = Val(UserPower.SaleRetChallanModifyUptoDays)
                userPowerModule = UserPower.TransactionMenu.SRChallanModify
            ElseIf mdistype(TFindex) = "B" Then
                uptoDays = Val(UserPower.PurchaseRetChallanModifyUptoDays)
                userPowerModule = UserPower.TransactionMenu.PRChallanModify
            ElseIf mdistype(TFindex) = "W" Then
                uptoDays = Val(UserPower.SaleRetExpChallanModifyUptoDays)
                userPowerModule = UserPower.TransactionMenu.SRWSChallanModify
            ElseIf mdistype(TFindex) = "Q" Then
                uptoDays = Val(UserPower.PurchaseRetExpChallanModifyUptoDays)
                userPowerModule = UserPower.TransactionMenu.PRWSChallanModify
            ElseIf mdistype(TFindex) = "O" Then
                uptoDays = Val(UserPower.RepIssuChallanModifyUptoDays)
                userPowerModule = UserPower.TransactionMenu.ReplaceIssueChallanModify
            ElseIf mdistype(TFindex) = "C" Then
                uptoDays = Val(UserPower.RepRecChallanModifyUptoDays)
                userPowerModule = UserPower.TransactionMenu.ReplaceReceiveChallanModify
            ElseIf mdistype(TFindex) = "L" Then
                uptoDays = Val(UserPower.OtherIssueModifyUptoDays)
                userPowerModule = UserPower.TransactionMenu.OtherIssueModify
            ElseIf mdistype(TFindex) = "D" Then
                uptoDays = Val(UserPower.OtherRecModifyUptoDays)
                userPowerModule = UserPower.TransactionMenu.OtherReceiveModify
            ElseIf mdistype(TFindex) = "V" Then
                uptoDays = Val(UserPower.SaleOrderModifyUptoDays)
                userPowerModule = UserPower.TransactionMenu.SaleOrderModify
            ElseIf mdistype(TFindex) = "X" Then
                uptoDays = Val(UserPower.PurchaseOrderModifyUptoDays)
                userPowerModule = UserPower.TransactionMenu.PurchaseOrderModify
            End If
        End If
        Dim beyondModifyCriteria As Boolean = False

        ' BillDate is the later of the last inventory bill date and the last inventory challan
        ' date, and the age check counts from it.
        Dim BillDate As DateTime = myLastTransactionDateInventoryChallan
        If myLastTransactionDateInventoryBills >= myLastTransactionDateInventoryChallan Then BillDate = myLastTransactionDateInventoryBills

        ' The age check applies only below 999. With uptoDays 5 and a bill dated 10 days before
        ' BillDate, 5 <= 10 blocks the edit, and the message shows BillDate minus 5 days.
        If Val(uptoDays) < 999 Then
            If (Val(uptoDays) <= DateDiff(DateInterval.Day, Convert.ToDateTime(txtBillDate.Text, DateCulture), BillDate)) Then beyondModifyCriteria = True
        End If
        ' An empty or zero day setting (Val gives 0) and module values "N" or "H" refuse the edit
        ' outright. An age over the limit refuses it too.
        If Val(uptoDays) = 0 Or userPowerModule = "N" Or userPowerModule = "H" Or beyondModifyCriteria = True Then
            panelModify.Visible = True
            panelModify.Enabled = True

            DGV.DefaultCellStyle.SelectionBackColor = Me.BackColor
            DGV.DefaultCellStyle.SelectionForeColor = Color.Blue
            ' The form is disabled while StopForm is shown over WaitShadow, and StopForm is told
            ' to return focus to btnModifyTransaction.
            Me.Enabled = False
            Me.Focus()
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.meLoadFrom = Me
            If Val(uptoDays) = 0 Or userPowerModule = "N" Or userPowerModule = "H" Then
                StopForm.lblMsg1.Text = "You Dont have permission"
            Else
                StopForm.lblMsg1.Text = "Allowed upto " & DateAdd(DateInterval.Day, Val(uptoDays) * -1, BillDate)
            End If
            StopForm.lblMsg2.Text = "You can't Modify"
            StopForm.meFocusTo = btnModifyTransaction
            WaitShadow.ShadoAlign(StopForm)
            Exit Sub
        Else
            ' When allowed, panelBottom grows by the height of the now-hidden modify panel to give
            ' the grid its space, and the grid is enabled for editing.
            RemoveRemarkLine()
            panelBottom.Height = panelBottom.Height + panelModify.Height
            panelItemDetail.Enabled = True
            DGV.Enabled = True
            DGV.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Loads the rate rows of type 'F' for rcode fno in srno order. It feeds each item code through
    ''' update_itemdetail and adds it with SaveItemInDis. Any exception is reported in ErrorInfoForm
    ''' as a "Loading Formula" error.
    ''' </summary>
    Public Sub Fill_Formula(fno As Double)
        Try
            Dim myconn As New OleDbConnection
            myconn.ConnectionString = CompanyModule.connectionString
            myconn.Open()
            Dim sql As String = "select * from rate where [TYPE]='F' and rcode=? order by srno "
            Dim cm As New OleDbCommand
            cm.Connection = myconn
            cm.CommandText = sql
            cm.Parameters.AddWithValue("@rcode", fno)
            Dim da As New OleDbDataAdapter(cm)
            Dim dts As New DataSet
            da.Fill(dts, "rate")
            myconn.Close()
            ' The formula panel is hidden and the grid re-enabled before the row count check, so
            ' this also happens when the formula is not found.
            panelFormula.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            If dts.Tables("rate").Rows.Count > 0 Then
                Dim i As Integer = 0
                WaitShadow.Close()
                WaitShadow.Show()
                WaitShadow.ShadoAlign(pleasewaitform)
                pleasewaitform.lblMsg1.Text = "Loading Formula"
                WaitShadow.Refresh()
                pleasewaitform.Refresh()
                Refresh()
                For Each r2 As DataRow In dts.Tables("rate").Rows
                    txtItemCode.Text = r2!code
                    MyItemCode = Val(r2!code)
                    update_itemdetail(True)
                    ' A positive multiplier scales the stored quantity edisc1, formatted to
                    ' Setting.DeciStock decimals. With edisc1 2.5, multiplier 4 and 3 decimals,
                    ' the quantity becomes "10.000".
                    If Val(txtFormulaMultiply.Text) > 0 Then

                        txtItemQty.Text = Format(Val(r2!edisc1) * Val(txtFormulaMultiply.Text), "0." & New String("0", Setting.DeciStock))
                    Else
                        txtItemQty.Text = Format(Val(r2!edisc1), "0." & New String("0", Setting.DeciStock))
                    End If

                    If i = dts.Tables("rate").Rows.Count - 1 Then
                        SaveItemInDis(False)
                    Else
                        SaveItemInDis(False)
                    End If
                    ' RowIndex moves forward once per added item, so each formula line lands in
                    ' its own grid row.
                    RowIndex += 1
                    i += 1
                Next
                pleasewaitform.Close()
                WaitShadow.Close()
                ' The formula inputs are cleared only after a successful load, so a not-found
                ' number stays in the box.
                txtFormulaNo.Text = ""
                txtFormulaMultiply.Text = ""
                txtFormulaWidth.Text = ""
            Else
                MsgBox("Formula No. Not found")
                DGV.Enabled = True
                DGV.Focus()

            End If
        Catch ex As Exception
            ErrorInfoForm.lblLineNo.Text = "0"
            ErrorInfoForm.lblOnPage.Text = "Transaction"
            ErrorInfoForm.lblDetail.Text = "Loading Formula" & vbCrLf & ex.Message
            ErrorInfoForm.ShowDialog()
        End Try
    End Sub
    ''' <summary>
    ''' Returns misc1 of the last dtDis row with this item code, or 0 when none matches.
    ''' Search_InItem uses misc1 as a 1-based grid row number.
    ''' </summary>
    Public Function ItemRepeated(code As Double) As Integer
        ItemRepeated = 0
        Dim rws() As DataRow = dtDis.Select("code=" & code)
        For Each r As DataRow In rws
            ItemRepeated = r!misc1
        Next
    End Function

    Public Sub Search_InItem(ByVal searchTxt As String, ByVal searchIn As String, ByVal searchWhere As String)
        Dim sch As String = String.Empty
        Dim SearchIn1 As String = String.Empty

        ' Builds a VB Like pattern: "IN START" becomes text*, "ANY WHERE" becomes *text*, and
        ' "EXACT" or any other value matches the text as it is.
        If searchWhere = "IN START" Then
            sch = searchTxt & "*"
        ElseIf searchWhere = "ANY WHERE" Then
            sch = "*" & searchTxt & "*"
        ElseIf searchWhere = "EXACT" Then
            sch = searchTxt
        Else
            sch = searchTxt
        End If
        ' Searching by code uses column "name" only when Setting.Itmcode is not "N". Every other
        ' choice searches billname.
        If searchIn = "PRODUCT NAME" Then
            SearchIn1 = "billname"
        ElseIf searchIn = "PRODUCT CODE" And Setting.Itmcode <> "N" Then
            SearchIn1 = "name"
        Else
            SearchIn1 = "billname"
        End If
        ' Matches are ordered by the searched column, so the first grid row selected is the
        ' alphabetically first match.
        Dim c = From row In dtDis _
            Where row(SearchIn1) Like (sch) Order By row(SearchIn1).ToString()

        Dim c1 As Object = (From item In c)
        Dim sstart As Integer = 0
        For Each s As DataRow In c1
            Try
                ' misc1 is 1-based, so misc1 10 selects grid row 9 and scrolls to show row 6
                ' first, keeping three rows visible above. Rows near the top scroll to 0.
                Dim numrow As Short = s!misc1 - 1
                DGV.Rows(numrow).Selected = True
                DGV.CurrentCell = DGV.Rows(numrow).Cells(SearchIn1)
                DGV.FirstDisplayedScrollingRowIndex = IIf(numrow > 3, numrow - 3, 0)
                sstart = 1
                Exit For
            Catch ex As Exception
            End Try
        Next
        ' With no usable match, MessageForm shows the search text as not found and returns focus
        ' to the search box.
        If sstart = 0 Then
            txtSearchText.Focus()
            MessageForm.meLoadFrom = Me
            MessageForm.meFocusTo = txtSearchText
            MessageForm.msg1 = "Sorry !"
            MessageForm.msg2 = searchTxt
            MessageForm.msg3 = "Not found"
            MessageForm.Show()
        Else
            ' On success the search box is emptied and the panel closed, so the next search starts
            ' blank.
            txtSearchText.Text = ""
            panelSearch.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Highlights whichever of the three search boxes has focus. sender is used late-bound to reach
    ''' its colours.
    ''' </summary>
    Private Sub txtSearchText_Enter(sender As Object, e As EventArgs) Handles txtSearchTextIn.Enter, txtSearchText.Enter, txtSearchWhere.Enter
        sender.ForeColor = Color.White
        sender.BackColor = Color.Blue

    End Sub
    ''' <summary>
    ''' Restores the normal blue-on-moccasin look when a search box loses focus.
    ''' </summary>
    Private Sub txtSearchText_Leave(sender As Object, e As EventArgs) Handles txtSearchTextIn.Leave, txtSearchText.Leave, txtSearchWhere.Leave
        sender.ForeColor = Color.Blue
        sender.BackColor = Color.Moccasin
    End Sub
    ''' <summary>
    ''' Escape closes the search panel, Enter moves to the "search in" box, and PageDown searches at
    ''' once with the current three values.
    ''' </summary>
    Private Sub txtSearchText_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSearchText.KeyDown
        If e.KeyCode = Keys.Escape Then
            panelShadow.Visible = False
            panelSearch.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        ElseIf e.KeyCode = Keys.Enter Then
            txtSearchTextIn.Focus()
        ElseIf e.KeyCode = Keys.PageDown Then
            Search_InItem(txtSearchText.Text, txtSearchTextIn.Text, txtSearchWhere.Text)
        End If
    End Sub
    Private Sub txtSearchTextIn_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSearchTextIn.KeyDown
        If e.KeyCode = Keys.Escape Then
            panelShadow.Visible = False
            panelSearch.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        ElseIf e.KeyCode = Keys.Enter Then
            txtSearchWhere.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            txtSearchText.Focus()
        ElseIf e.KeyCode = Keys.PageDown Then
            Search_InItem(txtSearchText.Text, txtSearchTextIn.Text, txtSearchWhere.Text)
        End If
    End Sub
    ''' <summary>
    ''' Restricts the "search in" box to the two listed choices through changeTextForAll, which is
    ''' given each key typed.
    ''' </summary>
    Private Sub txtSearchTextIn_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtSearchTextIn.KeyPress
        changeTextForAll(Me, Asc(e.KeyChar), txtSearchTextIn, "PRODUCT NAME,PRODUCT CODE")
    End Sub
    ''' <summary>
    ''' Enter here runs the search, since this is the last box in the panel.
    ''' </summary>
    Private Sub txtSearchWhere_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSearchWhere.KeyDown
        If e.KeyCode = Keys.Escape Then
            panelShadow.Visible = False
            panelSearch.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        ElseIf e.KeyCode = Keys.Enter Then
            Search_InItem(txtSearchText.Text, txtSearchTextIn.Text, txtSearchWhere.Text)
        ElseIf e.KeyCode = Keys.Up Then
            txtSearchTextIn.Focus()
        ElseIf e.KeyCode = Keys.PageDown Then
            Search_InItem(txtSearchText.Text, txtSearchTextIn.Text, txtSearchWhere.Text)
        End If
    End Sub
    ''' <summary>
    ''' Restricts the match mode box to the three modes that Search_InItem understands.
    ''' </summary>
    Private Sub txtSearchWhere_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtSearchWhere.KeyPress
        changeTextForAll(Me, Asc(e.KeyChar), txtSearchWhere, "IN START,ANY WHERE,EXACT")
    End Sub
    ''' <summary>
    ''' Empties the pay-mode rows and the item rows of dtDis. Only the rows are cleared, so both
    ''' tables keep their columns for reuse.
    ''' </summary>
    Private Sub cleartempDIS()

        myDtPayModes.Rows.Clear()
        dtDis.Rows.Clear()

    End Sub
End Class
