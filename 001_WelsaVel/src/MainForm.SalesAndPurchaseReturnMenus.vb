' Menu handlers on the main form open sale and purchase return entry windows, their book windows,
' and a sales return import window. Each handler first checks shortcut-recording mode: when
' shortClick is 1 it stores its own name in butpat, labels Shortcut_ButtonForm and returns.
' Otherwise it disables the main form and refuses the personal-accountant company type, and the
' new-entry handlers also refuse users whose UserPower flag is "N" or "H", showing StopForm over
' WaitShadow. New entries take the next TFindex slot and fill parallel arrays before creating a
' transactionform, while book windows take the next mTFind slot. When series numbering is on,
' MultiSeriesForm is laid over the new entry form, which is disabled.
Imports System.Data.SqlClient

Imports MaterialSkin
Imports MaterialSkin.Controls

Imports System.Drawing.Imaging
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.DataVisualization.Charting

Imports System.Web.Script.Serialization
Imports System.Web.UI.HtmlControls
Imports Google.Apis.Auth.OAuth2
Imports Google.Apis.Gmail.v1
Imports Google.Apis.Gmail.v1.Data


Imports MimeKit.Text
Imports System.Net.Mail
Imports System.Data.OleDb
Imports System.Net.Http
Imports Newtonsoft.Json

Imports Microsoft.AspNetCore.SignalR.Client
Imports WelsaVel.GeneralModule


Partial Friend Class mainform
    Inherits System.Windows.Forms.Form
#Region "   SALE RETURN "

	''' <summary>
	''' Opens a new sale return (credit note) entry window, passing through the same three gates as
	''' every handler here in the same order: shortcut recording, company type, then user
	''' permission.
	''' </summary>
	Sub newSalesReturnMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles newSalesReturnMenu.Click
		' In shortcut mode the click is only captured, never acted on: the handler's own name is
		' kept in butpat and the caption goes into Text1.
		If shortClick = 1 Then
			Shortcut_ButtonForm.Text1.Text = "Sale Return"
			butpat = "newSalesReturnMenu_click"
			Shortcut_ButtonForm.Activate()
			Shortcut_ButtonForm.Text1.Visible = True
			Exit Sub
		End If
		' The main form is disabled before any check runs, and this handler never sets Enabled
		' back to True on any path.
		Me.Enabled = False
		' The comparison is an exact string match, so the company type must equal this text as
		' written to be refused.
		If comptype = "PERSONAL ACCOUNTENT" Then
			unloadframe()
			WaitShadow.Close()
			WaitShadow.Show()
			StopForm.lblInfo1.Text = "Sorry!"
			StopForm.lblMsg1.Text = "You are Not Authorised"
			StopForm.lblMsg2.Text = "To Use This Option"
			StopForm.meLoadFrom = Me
			StopForm.meFocusTo = Me
			WaitShadow.ShadoAlign(StopForm)
			Exit Sub
		End If
		' Both "N" and "H" block a new sale return bill; any other value, including an empty
		' string, lets the handler continue.
		If UserPower.TransactionMenu.SRBillNew = "N" Or UserPower.TransactionMenu.SRBillNew = "H" Then
			' WaitShadow is closed and then shown, so it opens afresh even if already visible;
			' unlike the company-type branch, no StopForm label texts are set here.
			WaitShadow.Close()
			WaitShadow.Show()
			StopForm.meLoadFrom = Me
			StopForm.meFocusTo = Me
			WaitShadow.ShadoAlign(StopForm)
			Exit Sub
        End If

        ' TFindex is raised before use, so each new entry window takes the next slot; nothing here
        ' checks it against the size of the slot arrays.
        TFindex += 1
        ' mdistype, disType1, disType2 and transactionType are parallel arrays read by slot
        ' number, and all four are filled for this slot before the form is created.
        mdistype(TFindex) = "R"
        disType1(TFindex) = "R"
        disType2(TFindex) = "5"
        transactionType(TFindex) = " SALE RETURN(CREDIT NOTE)"

        ' A fresh transactionform is created on every click, so opening the menu twice gives two
        ' independent entry windows in consecutive slots.
        newTranForm(TFindex) = New transactionform
        newTranForm(TFindex).MyCheckTransaction = "new"
        ' The menu handler names are stored as strings: this handler for new entries and the book
        ' handler for the same kind of document.
        newTranForm(TFindex).myMenuMainform = "newSalesReturnMenu_click"
        newTranForm(TFindex).myMenuMainFormModify = "ModifySalesReturnmenu_click"


        newTranForm(TFindex).MyTransTitle = " SALE RETURN(CREDIT NOTE) ENTRY"
        ' False marks the bill variant; the challan handler keeps the same slot codes but sets
        ' this to True.
        newTranForm(TFindex).MeAsChallan = False
        ' The form is shown before the series check so MultiSeriesForm can be pointed at a live
        ' form and its txtBillDate box.
        newTranForm(TFindex).Show()
        ' With Series_SR set to "Y", the new entry form is disabled and MultiSeriesForm is laid
        ' over it with series code "RB", aimed at this slot's form and its bill date box.
        If Setting.Series_SR = "Y" Then
            newTranForm(TFindex).Enabled = False
            ShadowForm3.Close()
            ShadowForm3.Show()
            MultiSeriesForm.meLoadAs = "transaction"
            MultiSeriesForm.mySeriesFor = "RB"
            MultiSeriesForm.meCallTo = newTranForm(TFindex)
            MultiSeriesForm.meFocusTo = newTranForm(TFindex).txtBillDate
            ShadowForm3.ShadoAlign(MultiSeriesForm)
            MultiSeriesForm.DGV.Focus()
        End If

	End Sub

	''' <summary>
	''' Opens a new sale return challan window. It matches the bill handler except that it checks
	''' SRChallanNew, sets MeAsChallan to True and requests series code "RC".
	''' </summary>
	Sub newSaleReturnChallanMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles newSaleReturnChallanMenu.Click
		If shortClick = 1 Then
			Shortcut_ButtonForm.Text1.Text = "Sale Return Challan"
			butpat = "newSaleReturnChallanMenu_click"
			Shortcut_ButtonForm.Activate()
			Shortcut_ButtonForm.Text1.Visible = True
			Exit Sub
		End If
		Me.Enabled = False
		If comptype = "PERSONAL ACCOUNTENT" Then
			unloadframe()
			WaitShadow.Close()
			WaitShadow.Show()
			StopForm.lblInfo1.Text = "Sorry!"
			StopForm.lblMsg1.Text = "You are Not Authorised"
			StopForm.lblMsg2.Text = "To Use This Option"
			StopForm.meLoadFrom = Me
			StopForm.meFocusTo = Me
			WaitShadow.ShadoAlign(StopForm)
			Exit Sub
		End If
		' Challans have their own permission flag, so a user may be allowed bills but refused
		' challans, or the reverse.
		If UserPower.TransactionMenu.SRChallanNew = "N" Or UserPower.TransactionMenu.SRChallanNew = "H" Then
			WaitShadow.Close()
			WaitShadow.Show()
			StopForm.meLoadFrom = Me
			StopForm.meFocusTo = Me
			WaitShadow.ShadoAlign(StopForm)
			Exit Sub
		End If


        TFindex += 1
        mdistype(TFindex) = "R"
        disType1(TFindex) = "R"
        disType2(TFindex) = "5"


        transactionType(TFindex) = " SALE RETURN CHALLAN"
        newTranForm(TFindex) = New transactionform
        newTranForm(TFindex).MyCheckTransaction = "new"
        newTranForm(TFindex).myMenuMainform = "newSaleReturnChallanMenu_click"
        newTranForm(TFindex).myMenuMainFormModify = "modifySaleReturnChallanMenu_click"



        newTranForm(TFindex).MyTransTitle = " SALE RETURN CHALLAN ENTRY"
        newTranForm(TFindex).MeAsChallan = True
        newTranForm(TFindex).Show()

        ' The same Series_SR flag that governs sale return bills also governs challans; only the
        ' series code differs.
        If Setting.Series_SR = "Y" Then
            newTranForm(TFindex).Enabled = False
            ShadowForm3.Close()
            ShadowForm3.Show()
            MultiSeriesForm.meLoadAs = "transaction"
            MultiSeriesForm.mySeriesFor = "RC"
            MultiSeriesForm.meCallTo = newTranForm(TFindex)
            MultiSeriesForm.meFocusTo = newTranForm(TFindex).txtBillDate
            ShadowForm3.ShadoAlign(MultiSeriesForm)
            MultiSeriesForm.DGV.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Opens the sale return book. Only the company-type gate applies here; there is no UserPower
    ''' check.
    ''' </summary>
    Sub ModifySalesReturnmenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ModifySalesReturnmenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Sale Return Book"
            butpat = "ModifySalesReturnmenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        If comptype = "PERSONAL ACCOUNTENT" Then
            unloadframe()
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.lblInfo1.Text = "Sorry!"
            StopForm.lblMsg1.Text = "You are Not Authorised"
            StopForm.lblMsg2.Text = "To Use This Option"
            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = Me
            WaitShadow.ShadoAlign(StopForm)
            Exit Sub
        End If

        ' mTFind is a counter separate from TFindex, so book windows and entry windows fill
        ' different sets of slot arrays.
        mTFind += 1
        modifyTranHeading(mTFind) = " SALE RETURN BOOK"
        modMDIStype(mTFind) = "R"
        modTranForm(mTFind) = New modifyTransactionform
        ' False limits this book to bills; the challan book handler passes True with otherwise the
        ' same setup.
        modTranForm(mTFind).meChallan = False
        modTranForm(mTFind).Show()
        modTranForm(mTFind).txtDateFrom.Focus()

        ' SendKeys goes to the focused control, which the line above made txtDateFrom, so the
        ' caret starts at the beginning of the date.
        SendKeys.Send("{Home}")
    End Sub

    ''' <summary>
    ''' Opens the sale return challan book, differing from the bill book only in its heading and
    ''' meChallan set to True.
    ''' </summary>
    Sub modifySaleReturnChallanMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles modifySaleReturnChallanMenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Sale Ret.Chl Book "
            butpat = "modifySaleReturnChallanMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        If comptype = "PERSONAL ACCOUNTENT" Then
            unloadframe()
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.lblInfo1.Text = "Sorry!"
            StopForm.lblMsg1.Text = "You are Not Authorised"
            StopForm.lblMsg2.Text = "To Use This Option"
            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = Me
            WaitShadow.ShadoAlign(StopForm)
            Exit Sub
        End If
        mTFind += 1
        modifyTranHeading(mTFind) = " SALE RETURN BOOK CHALLAN"
        modMDIStype(mTFind) = "R"
        modTranForm(mTFind) = New modifyTransactionform
        modTranForm(mTFind).meChallan = True
        modTranForm(mTFind).Show()
        modTranForm(mTFind).txtDateFrom.Focus()
        SendKeys.Send("{Home}")
    End Sub

    ''' <summary>
    ''' Opens the sales return import window. There is no slot counter and no UserPower check, only
    ''' the company-type gate.
    ''' </summary>
    Private Sub menuImportSalesReturnApp_Click(sender As Object, e As EventArgs) Handles menuImportSalesReturnApp.Click

		If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Sales Return Import"
            butpat = "menuImportSalesReturnApp_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
		Me.Enabled = False

		If comptype = "PERSONAL ACCOUNTENT" Then
			unloadframe()
			WaitShadow.Close()
			WaitShadow.Show()
			StopForm.lblInfo1.Text = "Sorry!"
			StopForm.lblMsg1.Text = "You are Not Authorised"
			StopForm.lblMsg2.Text = "To Use This Option"
			StopForm.meLoadFrom = Me
			StopForm.meFocusTo = Me
			WaitShadow.ShadoAlign(StopForm)
			Exit Sub
		End If

		' All properties are set before Show so the form sees the import mode and the "sreturn"
		' data type from its first display.
		JobImportExportForm.meLoadAs = "import"
		JobImportExportForm.myDataType = "sreturn"

		JobImportExportForm.meLoadFrom = Me
		JobImportExportForm.Show()
		JobImportExportForm.DGV.Focus()
        
    End Sub
#End Region

#Region "   purchase return onetime  "
    ''' <summary>
    ''' Opens a new purchase return (debit note) entry window. It uses the same pattern as the sale
    ''' return bill with codes "B" and "9", the PRBillNew flag, the Series_PR flag and series code
    ''' "BB".
    ''' </summary>
    Sub newPurchReturnMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles newPurchReturnMenu.Click
		If shortClick = 1 Then
			Shortcut_ButtonForm.Text1.Text = "Purchase Return"
			butpat = "newPurchReturnMenu_click"
			Shortcut_ButtonForm.Activate()
			Shortcut_ButtonForm.Text1.Visible = True
			Exit Sub
		End If
		Me.Enabled = False

		If comptype = "PERSONAL ACCOUNTENT" Then
			unloadframe()
			WaitShadow.Close()
			WaitShadow.Show()
			StopForm.lblInfo1.Text = "Sorry!"
			StopForm.lblMsg1.Text = "You are Not Authorised"
			StopForm.lblMsg2.Text = "To Use This Option"
			StopForm.meLoadFrom = Me
			StopForm.meFocusTo = Me
			WaitShadow.ShadoAlign(StopForm)
			Exit Sub
		End If
		' As with sale returns, "N" or "H" refuses the user, and any other value passes.
		If UserPower.TransactionMenu.PRBillNew = "N" Or UserPower.TransactionMenu.PRBillNew = "H" Then
			WaitShadow.Close()
			WaitShadow.Show()
			StopForm.meLoadFrom = Me
			StopForm.meFocusTo = Me
			WaitShadow.ShadoAlign(StopForm)
			Exit Sub
        End If


        TFindex += 1
        mdistype(TFindex) = "B"
        disType1(TFindex) = "B"
        disType2(TFindex) = "9"
        transactionType(TFindex) = " PURCHASE RETURN(DEDIT NOTE)"

        newTranForm(TFindex) = New transactionform
        newTranForm(TFindex).MyCheckTransaction = "new"
        newTranForm(TFindex).myMenuMainform = "newPurchReturnMenu_click"
        newTranForm(TFindex).myMenuMainFormModify = "modifyPurchReturnMenu_click"

        newTranForm(TFindex).MyTransTitle = " PURCHASE RETURN(DEDIT NOTE) ENTRY"
        newTranForm(TFindex).MeAsChallan = False
        newTranForm(TFindex).Show()

        If Setting.Series_PR = "Y" Then
            newTranForm(TFindex).Enabled = False
            ShadowForm3.Close()
            ShadowForm3.Show()
            MultiSeriesForm.meLoadAs = "transaction"
            MultiSeriesForm.mySeriesFor = "BB"
            MultiSeriesForm.meCallTo = newTranForm(TFindex)
            MultiSeriesForm.meFocusTo = newTranForm(TFindex).txtBillDate
            ShadowForm3.ShadoAlign(MultiSeriesForm)
            MultiSeriesForm.DGV.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Opens a new purchase return challan window, gated by PRChallanNew and using series code "BC"
    ''' under the same Series_PR flag as purchase return bills.
    ''' </summary>
    Sub newPurchaseReturnChallan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles newPurchaseReturnChallan.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Purchase Return Challan"
            butpat = "newPurchaseReturnChallan_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        If comptype = "PERSONAL ACCOUNTENT" Then
            unloadframe()
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.lblInfo1.Text = "Sorry!"
            StopForm.lblMsg1.Text = "You are Not Authorised"
            StopForm.lblMsg2.Text = "To Use This Option"
            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = Me
            WaitShadow.ShadoAlign(StopForm)
            Exit Sub
        End If
        If UserPower.TransactionMenu.PRChallanNew = "N" Or UserPower.TransactionMenu.PRChallanNew = "H" Then
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = Me
            WaitShadow.ShadoAlign(StopForm)
            Exit Sub
        End If


        TFindex += 1
        mdistype(TFindex) = "B"
        disType1(TFindex) = "B"
        disType2(TFindex) = "9"
        ' CheckChallan is set for the slot only in this handler; no other handler here writes it.
        CheckChallan(TFindex) = True
        transactionType(TFindex) = " PURCHASE RETURN CHALLAN"
        newTranForm(TFindex) = New transactionform
        newTranForm(TFindex).MyCheckTransaction = "new"
        newTranForm(TFindex).myMenuMainform = "newPurchaseReturnChallan_click"
        newTranForm(TFindex).myMenuMainFormModify = "modifyPurchaseReturnChallanMenu_click"

        newTranForm(TFindex).MyTransTitle = " PURCHASE RETURN CHALLAN ENTRY"
        newTranForm(TFindex).MeAsChallan = True
        newTranForm(TFindex).Show()

        If Setting.Series_PR = "Y" Then
            newTranForm(TFindex).Enabled = False
            ShadowForm3.Close()
            ShadowForm3.Show()
            MultiSeriesForm.meLoadAs = "transaction"
            MultiSeriesForm.mySeriesFor = "BC"
            MultiSeriesForm.meCallTo = newTranForm(TFindex)
            MultiSeriesForm.meFocusTo = newTranForm(TFindex).txtBillDate
            ShadowForm3.ShadoAlign(MultiSeriesForm)
            MultiSeriesForm.DGV.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Opens the purchase return book with slot type "B". As with the other book handlers, only the
    ''' company-type gate applies.
    ''' </summary>
    Sub modifyPurchReturnMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles modifyPurchReturnMenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Purchase Return Book"
            butpat = "modifyPurchReturnMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        If comptype = "PERSONAL ACCOUNTENT" Then
            unloadframe()
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.lblInfo1.Text = "Sorry!"
            StopForm.lblMsg1.Text = "You are Not Authorised"
            StopForm.lblMsg2.Text = "To Use This Option"
            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = Me
            WaitShadow.ShadoAlign(StopForm)
            Exit Sub
        End If
        mTFind += 1
        modifyTranHeading(mTFind) = " PURCHASE RETURN BOOK"
        modMDIStype(mTFind) = "B"
        modTranForm(mTFind) = New modifyTransactionform
        modTranForm(mTFind).meChallan = False
        modTranForm(mTFind).Show()
        modTranForm(mTFind).txtDateFrom.Focus()

        ' The caret is sent to the start of the just-focused txtDateFrom box, as in the sale
        ' return books.
        SendKeys.Send("{Home}")
    End Sub

#End Region

End Class
