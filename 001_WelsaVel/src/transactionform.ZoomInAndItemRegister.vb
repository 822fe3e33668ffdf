' Handles three jobs for the transaction form: recording the open bill in a zoom-in list and
' showing the list window, opening the format-creation screen for the current transaction type,
' and an item register panel whose four buttons each open a new single-item ledger window. Zoom_In
' appends a row to TableZoomInList, and Get_TfIndex restores TFindex from that table's last row.
' The ledger buttons all increment silIndex, build a SingleItemLedgerForm in that array slot, set
' its filters, load it, and show it only when rows came back. Press_F4_Where holds the control
' that focus returns to.
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic
Imports System.DirectoryServices
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Drawing

Partial Class transactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Late-bound holder for the control the item register panel was opened from. It must be set
    ''' before any panel button is used, because the Escape and Click handlers call Focus or Name on
    ''' it. When its Name is "DGV", the item is taken from the grid's current row.
    ''' </summary>
    Public Press_F4_Where As Object

#Region "DECLARATION FOR ZOOM IN ANS OUT"


    ''' <summary>
    ''' Pushes the current bill onto TableZoomInList and shows ZoomInListForm. "ind" is the row
    ''' count after the add, so the first entry gets 1. TP only chooses the menu command: "NEW"
    ''' gives myMenuMainform, and any other value gives myMenuMainFormModify. The "type" text
    ''' instead comes from MyCheckTransaction, compared in lower case.
    ''' </summary>
    Public Sub Zoom_In(TP As String)
        TableZoomInList.Rows.Add()
        With TableZoomInList.Rows(TableZoomInList.Rows.Count - 1)
            .Item("ind") = TableZoomInList.Rows.Count
            ' Split on a space and index 0 keep the text before the first space. For example,
            ' "Sale Bill" with MyCheckTransaction "new" becomes "Sale NEW". A value with no space
            ' is kept whole.
            .Item("type") = Split(transactionType(TFindex), " ")(0) & " " & IIf(MyCheckTransaction = "new", "NEW", "MODIFY")
            .Item("no") = txtBillNo.Text
            .Item("dsc") = txtBillToName.Text
            .Item("oth") = lblNetAmount.Text
            .Item("formname") = Me.Name
            .Item("formindex") = TFindex
            .Item("comm") = If(TP = "NEW", myMenuMainform, myMenuMainFormModify)

        End With
        ' Hands the list window the load mode, the calling form's name and reference, the control
        ' to focus (DGV) and the menu command before Show is called.
        ZoomInListForm.meLoadAs = TP
        ZoomInListForm.meLoadFrom = Me.Name
        ZoomInListForm.meLoadFromForm = Me
        ZoomInListForm.meFocusTo = DGV
        ZoomInListForm.myMenuCommand = If(TP = "NEW", myMenuMainform, myMenuMainFormModify)
        ZoomInListForm.Show()
        Play_SwitchSound()
    End Sub

    ''' <summary>
    ''' Reads formindex from the last row, which is the one Zoom_In added most recently. If the
    ''' table is empty, Rows(-1) throws.
    ''' </summary>
    Private Sub Get_TfIndex()
        TFindex = TableZoomInList.Rows(TableZoomInList.Rows.Count - 1).Item("formindex")
    End Sub

#End Region


    ''' <summary>
    ''' Move to the format based on usaer have permitted or not.. If fromat is not defiend then from to choose initail par transaction and thn format.
    ''' This format lode will be use in frm bottom menu which will dirctly called the Fromat CREAET from.
    ''' </summary>
    Public Sub Format_Direct_Call()

        ' Only user ID 1 gets past this line; for every other user the method returns without
        ' doing anything.
        If currentuserID <> 1 Then Exit Sub
        Dim transactionno = 0
        ' Picks the default-format sno from MeAsChallan and the type code in mdistype(TFindex).
        ' Non-challan S through C map to odd numbers 1–15, and DS, CS, CP, DP map to 44–47.
        ' Challan S through C map to even numbers 2–16, and L, D, V, X map to 17, 18, 20, 21. For
        ' example, "P" gives 3, or 4 as a challan. A code with no branch leaves sno 0.
        If MeAsChallan = False Then

            If mdistype(TFindex) = "S" Then '(use in PHARMA ERP) this mtd will set as default format..like below 1 format also...
                transactionno = 1
            ElseIf mdistype(TFindex) = "P" Then
                transactionno = 3
            ElseIf mdistype(TFindex) = "R" Then
                transactionno = 5

            ElseIf mdistype(TFindex) = "B" Then
                transactionno = 7

            ElseIf mdistype(TFindex) = "W" Then
                transactionno = 9

            ElseIf mdistype(TFindex) = "Q" Then
                transactionno = 11

            ElseIf mdistype(TFindex) = "O" Then
                transactionno = 13

            ElseIf mdistype(TFindex) = "C" Then
                transactionno = 15

            ElseIf mdistype(TFindex) = "DS" Then
                transactionno = 44
            ElseIf mdistype(TFindex) = "CS" Then
                transactionno = 45
            ElseIf mdistype(TFindex) = "CP" Then
                transactionno = 46
            ElseIf mdistype(TFindex) = "DP" Then
                transactionno = 47

            End If
        Else

            If mdistype(TFindex) = "S" Then '(use in PHARMA ERP) this mtd will set as default format..like below 1 format also...
                transactionno = 2
            ElseIf mdistype(TFindex) = "P" Then
                transactionno = 4
            ElseIf mdistype(TFindex) = "R" Then
                transactionno = 6
            ElseIf mdistype(TFindex) = "B" Then
                transactionno = 8
            ElseIf mdistype(TFindex) = "W" Then
                transactionno = 10
            ElseIf mdistype(TFindex) = "Q" Then
                transactionno = 12
            ElseIf mdistype(TFindex) = "O" Then
                transactionno = 14
            ElseIf mdistype(TFindex) = "C" Then
                transactionno = 16
            ElseIf mdistype(TFindex) = "L" Then
                transactionno = 17
            ElseIf mdistype(TFindex) = "D" Then
                transactionno = 18
            ElseIf mdistype(TFindex) = "V" Then
                transactionno = 20
            ElseIf mdistype(TFindex) = "X" Then
                transactionno = 21

            End If
        End If

        ' The filter is built by string concatenation. Every matching row overwrites fType and
        ' FormatDetail, so the last match wins. With no match, the earlier values of these fields
        ' stay. The format name comes from cmbFormat.Text, not from the row.
        Dim DRs As DataRow() = dtMdoc.Select("frmtype='DEFAULT' and sno=" & transactionno & "", "")
        For Each dr As DataRow In DRs
            fType = dr.Item("misc2") & String.Empty
            fName = cmbFormat.Text ' BillFormat Name
            FormatName = fName
            formatTyp = fType
            FormatDetail = dr.Item("details") & String.Empty
        Next


        ' When currentuserNAMEformatPASS equals the user name followed by "Pass", CREATEFORMATform
        ' is opened directly. Otherwise ONLYFORSOFTform is loaded with meLoadFor "format".
        If currentuserNAMEformatPASS = currentuserNAME & "Pass" Then
            'chnage tothe direct format vreation form on 30-jun-2023
            ShadowForm.Close()
            ShadowForm.Show()
            CREATEFORMATform.meCallFrom = Me
            ShadowForm.ShadoAlign(CREATEFORMATform)
            CREATEFORMATform.lblName.Text = FormatName
            CREATEFORMATform.DirectCall()
            Me.Enabled = False
        Else
            Me.Enabled = False
            ShadowForm.Close()
            ShadowForm.Show()
            ONLYFORSOFTform.meLoadFromForm = Me
            ONLYFORSOFTform.meLoadFor = "format"
            ShadowForm.ShadoAlign(ONLYFORSOFTform)

        End If


    End Sub

#Region "item register"

    ''' <summary>
    ''' One Enter handler serves all four register buttons. It inverts the focused button's colours
    ''' through the late-bound sender, and the Leave handler below puts them back.
    ''' </summary>
    Private Sub btnItem_Register_SalesDetail_Enter(sender As Object, e As EventArgs) Handles btnItem_Register_Retumns.Enter, btnItem_Register_Purchase.Enter, btnItem_Register_SaleToParty.Enter, btnItem_Register_SalesDetail.Enter
        sender.ForeColor = Color.White
        sender.BackColor = Color.Blue
    End Sub

    Private Sub btnItem_Register_SalesDetail_Leave(sender As Object, e As EventArgs) Handles btnItem_Register_Retumns.Leave, btnItem_Register_Purchase.Leave, btnItem_Register_SaleToParty.Leave, btnItem_Register_SalesDetail.Leave
        sender.ForeColor = Color.Blue
        sender.BackColor = Color.White
    End Sub


    ''' <summary>
    ''' Escape hides the register panel and its shadow, re-enables panelItemDetail and returns focus
    ''' to the control stored in Press_F4_Where.
    ''' </summary>
    Private Sub btnItem_Register_SalesDetail_KeyDown(sender As Object, e As KeyEventArgs) Handles btnItem_Register_Retumns.KeyDown, btnItem_Register_Purchase.KeyDown, btnItem_Register_SaleToParty.KeyDown, btnItem_Register_SalesDetail.KeyDown
        If e.KeyCode = Keys.Escape Then
            panelItemRegister.Visible = False
            panelShadow.Visible = False
            panelItemDetail.Enabled = True
            Press_F4_Where.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Each click creates a new ledger window in the next silIndex slot, so earlier windows keep
    ''' their own slots. Type "9" covers the whole financial year, with the store and batch filters
    ''' left blank. No party code is set.
    ''' </summary>
    Private Sub btnItem_Register_SalesDetail_Click(sender As Object, e As EventArgs) Handles btnItem_Register_SalesDetail.Click
        silIndex += 1
        newSingleItemLedgerForm(silIndex) = New SingleItemLedgerForm
        newSingleItemLedgerForm(silIndex).myFromDate = financialyearfrom
        newSingleItemLedgerForm(silIndex).myToDate = financialyearto
        newSingleItemLedgerForm(silIndex).myTranType = "9"
        newSingleItemLedgerForm(silIndex).myStore = ""
        newSingleItemLedgerForm(silIndex).myStoreName = ""
        newSingleItemLedgerForm(silIndex).meFocusTo = Press_F4_Where

        ' If the panel was opened from the grid, the item code and name come from the "code" and
        ' "billname" cells of DGV.CurrentRow. Otherwise they come from MyItemCode and txtItemName.
        If Press_F4_Where.name = "DGV" Then
            newSingleItemLedgerForm(silIndex).myItemCode = DGV.Item("code", DGV.CurrentRow.Index).Value
            newSingleItemLedgerForm(silIndex).myItemName = DGV.Item("billname", DGV.CurrentRow.Index).Value
        Else
            newSingleItemLedgerForm(silIndex).myItemCode = MyItemCode
            newSingleItemLedgerForm(silIndex).myItemName = txtItemName.Text
        End If
        newSingleItemLedgerForm(silIndex).myBatchSearch = ""
        newSingleItemLedgerForm(silIndex).myBatch = ""
        newSingleItemLedgerForm(silIndex).meLoadFrom = Me.Name
        ' Loading runs after every filter property is set and before the row count below is
        ' checked, because that check needs the loaded rows.
        newSingleItemLedgerForm(silIndex).loadVoucherOf_Single_ledgerItem()
        panelItemRegister.Visible = False
        panelShadow.Visible = False
        ' The window is shown only when loading returned rows. With none, a message appears and
        ' focus goes to this form's DGV rather than to Press_F4_Where.
        If newSingleItemLedgerForm(silIndex).DGV.Rows.Count > 0 Then
            newSingleItemLedgerForm(silIndex).Show()
            newSingleItemLedgerForm(silIndex).DGV.Focus()
        Else
            MsgBox("No record found")
            DGV.Enabled = True
            DGV.Focus()
        End If
    End Sub


    ''' <summary>
    ''' Same steps as the sales detail button with type "9", except that MyPartyCode is also passed
    ''' to the ledger window.
    ''' </summary>
    Private Sub btnItem_Register_SaleToParty_Click(sender As Object, e As EventArgs) Handles btnItem_Register_SaleToParty.Click
        silIndex += 1
        newSingleItemLedgerForm(silIndex) = New SingleItemLedgerForm
        newSingleItemLedgerForm(silIndex).myFromDate = financialyearfrom
        newSingleItemLedgerForm(silIndex).myToDate = financialyearto
        newSingleItemLedgerForm(silIndex).myTranType = "9"
        newSingleItemLedgerForm(silIndex).myPartyCode = MyPartyCode
        newSingleItemLedgerForm(silIndex).myStore = ""
        newSingleItemLedgerForm(silIndex).myStoreName = ""
        newSingleItemLedgerForm(silIndex).meFocusTo = Press_F4_Where

        If Press_F4_Where.name = "DGV" Then
            newSingleItemLedgerForm(silIndex).myItemCode = DGV.Item("code", DGV.CurrentRow.Index).Value
            newSingleItemLedgerForm(silIndex).myItemName = DGV.Item("billname", DGV.CurrentRow.Index).Value
        Else
            newSingleItemLedgerForm(silIndex).myItemCode = MyItemCode
            newSingleItemLedgerForm(silIndex).myItemName = txtItemName.Text
        End If
        newSingleItemLedgerForm(silIndex).myBatchSearch = ""
        newSingleItemLedgerForm(silIndex).myBatch = ""
        newSingleItemLedgerForm(silIndex).meLoadFrom = Me.Name
        newSingleItemLedgerForm(silIndex).loadVoucherOf_Single_ledgerItem()
        panelItemRegister.Visible = False
        panelShadow.Visible = False
        If newSingleItemLedgerForm(silIndex).DGV.Rows.Count > 0 Then
            newSingleItemLedgerForm(silIndex).Show()
            newSingleItemLedgerForm(silIndex).DGV.Focus()
        Else
            MsgBox("No record found")
            DGV.Enabled = True
            DGV.Focus()
        End If

    End Sub
    ''' <summary>
    ''' Same steps as the sales detail button but with transaction type "5" and no party code.
    ''' </summary>
    Private Sub btnItem_Register_Purchase_Click(sender As Object, e As EventArgs) Handles btnItem_Register_Purchase.Click
        silIndex += 1
        newSingleItemLedgerForm(silIndex) = New SingleItemLedgerForm
        newSingleItemLedgerForm(silIndex).myFromDate = financialyearfrom
        newSingleItemLedgerForm(silIndex).myToDate = financialyearto
        newSingleItemLedgerForm(silIndex).myTranType = "5"
        newSingleItemLedgerForm(silIndex).myStore = ""
        newSingleItemLedgerForm(silIndex).myStoreName = ""
        newSingleItemLedgerForm(silIndex).meFocusTo = Press_F4_Where
        If Press_F4_Where.name = "DGV" Then
            newSingleItemLedgerForm(silIndex).myItemCode = DGV.Item("code", DGV.CurrentRow.Index).Value
            newSingleItemLedgerForm(silIndex).myItemName = DGV.Item("billname", DGV.CurrentRow.Index).Value
        Else
            newSingleItemLedgerForm(silIndex).myItemCode = MyItemCode
            newSingleItemLedgerForm(silIndex).myItemName = txtItemName.Text
        End If
        newSingleItemLedgerForm(silIndex).myBatchSearch = ""
        newSingleItemLedgerForm(silIndex).myBatch = ""
        newSingleItemLedgerForm(silIndex).meLoadFrom = Me.Name
        newSingleItemLedgerForm(silIndex).loadVoucherOf_Single_ledgerItem()
        panelItemRegister.Visible = False
        panelShadow.Visible = False

        If newSingleItemLedgerForm(silIndex).DGV.Rows.Count > 0 Then
            newSingleItemLedgerForm(silIndex).Show()
            newSingleItemLedgerForm(silIndex).DGV.Focus()
        Else
            MsgBox("No record found")
            DGV.Enabled = True
            DGV.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Transaction type "5" combined with MyPartyCode, mirroring how the party-wise sale button
    ''' adds the party to type "9".
    ''' </summary>
    Private Sub btnItem_Register_Retumns_Click(sender As Object, e As EventArgs) Handles btnItem_Register_Retumns.Click
        silIndex += 1
        newSingleItemLedgerForm(silIndex) = New SingleItemLedgerForm
        newSingleItemLedgerForm(silIndex).myFromDate = financialyearfrom
        newSingleItemLedgerForm(silIndex).myToDate = financialyearto
        newSingleItemLedgerForm(silIndex).myTranType = "5"
        newSingleItemLedgerForm(silIndex).myPartyCode = MyPartyCode
        newSingleItemLedgerForm(silIndex).myStore = ""
        newSingleItemLedgerForm(silIndex).myStoreName = ""
        newSingleItemLedgerForm(silIndex).meFocusTo = Press_F4_Where
        If Press_F4_Where.name = "DGV" Then
            newSingleItemLedgerForm(silIndex).myItemCode = DGV.Item("code", DGV.CurrentRow.Index).Value
            newSingleItemLedgerForm(silIndex).myItemName = DGV.Item("billname", DGV.CurrentRow.Index).Value
        Else
            newSingleItemLedgerForm(silIndex).myItemCode = MyItemCode
            newSingleItemLedgerForm(silIndex).myItemName = txtItemName.Text
        End If
        newSingleItemLedgerForm(silIndex).myBatchSearch = ""
        newSingleItemLedgerForm(silIndex).myBatch = ""
        newSingleItemLedgerForm(silIndex).meLoadFrom = Me.Name
        newSingleItemLedgerForm(silIndex).loadVoucherOf_Single_ledgerItem()
        ' The panel and shadow are hidden whether or not the load found rows, so the else branch
        ' below must restore focus itself.
        panelItemRegister.Visible = False
        panelShadow.Visible = False
        If newSingleItemLedgerForm(silIndex).DGV.Rows.Count > 0 Then
            newSingleItemLedgerForm(silIndex).Show()
            newSingleItemLedgerForm(silIndex).DGV.Focus()
        Else
            MsgBox("No record found")
            DGV.Enabled = True
            DGV.Focus()
        End If
    End Sub


#End Region

End Class
