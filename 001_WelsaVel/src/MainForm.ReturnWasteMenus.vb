' Click handlers on the main form for return menus: the purchase-return challan book, plus new
' entry and book screens for waste sale returns and waste purchase returns. Every handler follows
' one path. In shortcut mode (shortClick = 1) it only sets a caption on Shortcut_ButtonForm and
' stores its own name in butpat. Otherwise it disables the main form and stops on company type
' "PERSONAL ACCOUNTENT" by passing StopForm to WaitShadow.ShadoAlign. After a UserPower check,
' "new" handlers put a transactionform in the next newTranForm slot, indexed by TFindex, with
' matching type arrays, and may open MultiSeriesForm; "book" handlers put a modifyTransactionform
' in the next modTranForm slot, indexed by mTFind.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Net.Http
Imports Newtonsoft.Json
Imports MaterialSkin
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Configuration.ConfigurationManager

Imports Newtonsoft.Json.Linq
Imports EInvoiceNICApplication.EinvoiceLib.APITypes
Imports EInvoiceNICApplication.EinvoiceLib
Imports EInvoiceNICApplication.EInvoiceCommonLib
Imports System.Net.Mail

Imports WelsaVel.AI
Imports System.Data.SqlTypes
Imports WelsaVel.Upload
Imports WelsaVel.EIWB.EWayBill
Imports WelsaVel.EIWB.EWBClient
Imports MimeKit
Imports WelsaVel.Email
Imports WelsaVel.Communication
Imports WavesControlsLib
Imports WavesWhatsApp
Imports Microsoft.AspNetCore.SignalR.Client
Partial Friend Class mainform
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Opens the purchase-return challan book as a modifyTransactionform with display type "B" and
	''' meChallan set to True.
	''' </summary>
	Public Sub modifyPurchaseReturnChallanMenu_Click(eventSender As Object, eventArgs As EventArgs) Handles modifyPurchaseReturnChallanMenu.Click
		' In shortcut mode nothing opens: the handler only shows a caption on Shortcut_ButtonForm
		' and writes its own name, as a string, into butpat.
		If shortClick = 1 Then
			Shortcut_ButtonForm.Text1.Text = "Purchase Ret.Chl Book "
			butpat = "modifyPurchaseReturnChallanMenu_click"
			Shortcut_ButtonForm.Activate()
			Shortcut_ButtonForm.Text1.Visible = True
			Exit Sub
		End If
		' The main form is disabled before any check, and no path in this handler enables it
		' again, including both stop paths.
		Me.Enabled = False
		' The comparison uses the literal "PERSONAL ACCOUNTENT", so a matching company type is
		' refused before any form or index is touched.
		If comptype = "PERSONAL ACCOUNTENT" Then
			Call unloadframe()
			' WaitShadow is closed and shown again before it receives StopForm; meLoadFrom and
			' meFocusTo both point back at this main form.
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
		' The slot is chosen by incrementing first. For example, mTFind moves from 4 to 5, and the
		' heading, type and form all go to index 5, which keeps the three arrays aligned.
		mTFind = mTFind + 1
		modifyTranHeading(mTFind) = " PURHCASE RETURN BOOK CHALLAN"
		modMDIStype(mTFind) = "B"
		modTranForm(mTFind) = New modifyTransactionform
		modTranForm(mTFind).meChallan = True
		modTranForm(mTFind).Show()
		modTranForm(mTFind).txtDateFrom.Focus()
		' SendKeys sends Home to whichever control has focus, here txtDateFrom just after the
		' Focus call, so the caret starts at the beginning of the field.
		SendKeys.Send("{Home}")
	End Sub
	
	Public Sub newSaleReturnWasteMenu_Click(eventSender As Object, eventArgs As EventArgs) Handles newSaleReturnWasteMenu.Click
		If shortClick = 1 Then
			Shortcut_ButtonForm.Text1.Text = "Sale Return(Waste)"
			butpat = "newSaleReturnWasteMenu_click"
			Shortcut_ButtonForm.Activate()
			Shortcut_ButtonForm.Text1.Visible = True
			Exit Sub
		End If
		Me.Enabled = False
		If comptype = "PERSONAL ACCOUNTENT" Then
			Call unloadframe()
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
		' A right of "N" or "H" blocks the new waste sale-return bill and shows StopForm without
		' setting its labels here; any other value lets the entry open.
		If UserPower.TransactionMenu.SRWSBillNew = "N" Or UserPower.TransactionMenu.SRWSBillNew = "H" Then
			WaitShadow.Close()
			WaitShadow.Show()
			StopForm.meLoadFrom = Me
			StopForm.meFocusTo = Me
			WaitShadow.ShadoAlign(StopForm)
			Exit Sub
		End If
		
		' Worked case: TFindex 2 becomes 3, and mdistype(3), disType1(3), disType2(3),
		' transactionType(3) and newTranForm(3) together describe this one open entry.
		TFindex = TFindex + 1
		mdistype(TFindex) = "W"
		disType1(TFindex) = "W"
		' Both waste sale-return handlers use "W" with "5", while both waste purchase-return
		' handlers use "Q" with "9".
		disType2(TFindex) = "5"
		transactionType(TFindex) = " SALE RETURN(CREDIT NOTE)(Waste)"
		newTranForm(TFindex) = New transactionform
		newTranForm(TFindex).MyCheckTransaction = "new"
		' These strings equal the names of this handler and its matching book handler in this
		' class, so the entry form carries the names of both.
		newTranForm(TFindex).myMenuMainform = "newSaleReturnWasteMenu_click"
		newTranForm(TFindex).myMenuMainFormModify = "modifySaleReturnWasteMenu_click"
		newTranForm(TFindex).MyTransTitle = " SALE RETURN(CREDIT NOTE)(Waste) ENTRY"
		' The bill and challan variants share identical type codes, so MeAsChallan is what
		' separates them here.
		newTranForm(TFindex).MeAsChallan = False
		newTranForm(TFindex).Show()
		' For series entry, the new form is shown and then disabled, and MultiSeriesForm receives
		' it as meCallTo with txtBillDate as the control to focus next.
		If Setting.Series_SRWS = "Y" Then
			newTranForm(TFindex).Enabled = False
			ShadowForm3.Close()
			ShadowForm3.Show()
			MultiSeriesForm.meLoadAs = "transaction"
			' The series code combines the type letter with B for bill or C for challan: "WB",
			' "WC", "QB" and "QC" in this class.
			MultiSeriesForm.mySeriesFor = "WB"
			MultiSeriesForm.meCallTo = newTranForm(TFindex)
			MultiSeriesForm.meFocusTo = newTranForm(TFindex).txtBillDate
			ShadowForm3.ShadoAlign(MultiSeriesForm)
			MultiSeriesForm.DGV.Focus()
		End If
	End Sub
	
	Public Sub newSaleReturnWasteChallanMenu_Click(eventSender As Object, eventArgs As EventArgs) Handles newSaleReturnWasteChallanMenu.Click
		If shortClick = 1 Then
			Shortcut_ButtonForm.Text1.Text = "Sale Return Challan(Waste)"
			butpat = "newSaleReturnWasteChallanMenu_click"
			Shortcut_ButtonForm.Activate()
			Shortcut_ButtonForm.Text1.Visible = True
			Exit Sub
		End If
		Me.Enabled = False
		If comptype = "PERSONAL ACCOUNTENT" Then
			Call unloadframe()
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
		' The challan has its own right, SRWSChallanNew, separate from the bill right, but both
		' are blocked by the same "N" or "H" values.
		If UserPower.TransactionMenu.SRWSChallanNew = "N" Or UserPower.TransactionMenu.SRWSChallanNew = "H" Then
			WaitShadow.Close()
			WaitShadow.Show()
			StopForm.meLoadFrom = Me
			StopForm.meFocusTo = Me
			WaitShadow.ShadoAlign(StopForm)
			Exit Sub
		End If
		
		TFindex = TFindex + 1
		mdistype(TFindex) = "W"
		disType1(TFindex) = "W"
		disType2(TFindex) = "5"
		transactionType(TFindex) = " SALE RETURN (Waste) CHALLAN"
		newTranForm(TFindex) = New transactionform
		newTranForm(TFindex).MyCheckTransaction = "new"
		newTranForm(TFindex).myMenuMainform = "newSaleReturnWasteChallanMenu_click"
		newTranForm(TFindex).myMenuMainFormModify = "modifySaleReturnWasteChallanMenu_click"
		newTranForm(TFindex).MyTransTitle = " SALE RETURN CHALLAN(Waste) ENTRY"
		' This matches the waste sale-return bill handler except for the title, handler names,
		' series code and this flag set to True.
		newTranForm(TFindex).MeAsChallan = True
		newTranForm(TFindex).Show()
		' The bill and challan both follow Series_SRWS, so one setting turns series selection on
		' or off for both.
		If Setting.Series_SRWS = "Y" Then
			newTranForm(TFindex).Enabled = False
			ShadowForm3.Close()
			ShadowForm3.Show()
			MultiSeriesForm.meLoadAs = "transaction"
			MultiSeriesForm.mySeriesFor = "WC"
			MultiSeriesForm.meCallTo = newTranForm(TFindex)
			MultiSeriesForm.meFocusTo = newTranForm(TFindex).txtBillDate
			ShadowForm3.ShadoAlign(MultiSeriesForm)
			MultiSeriesForm.DGV.Focus()
		End If
	End Sub
	
	''' <summary>
	''' Opens the waste sale-return book. It takes no UserPower check here, only the shortcut and
	''' company-type checks.
	''' </summary>
	Public Sub modifySaleReturnWasteMenu_Click(eventSender As Object, eventArgs As EventArgs) Handles modifySaleReturnWasteMenu.Click
		If shortClick = 1 Then
			Shortcut_ButtonForm.Text1.Text = "Sale Return(Waste) Book"
			butpat = "modifySaleReturnWasteMenu_click"
			Shortcut_ButtonForm.Activate()
			Shortcut_ButtonForm.Text1.Visible = True
			Exit Sub
		End If
		Me.Enabled = False
		If comptype = "PERSONAL ACCOUNTENT" Then
			Call unloadframe()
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
		mTFind = mTFind + 1
		modifyTranHeading(mTFind) = " SALE RETURN(Waste) BOOK"
		' The book uses the same type letter "W" as the new waste sale-return entries, and
		' meChallan picks the bill or challan set.
		modMDIStype(mTFind) = "W"
		modTranForm(mTFind) = New modifyTransactionform
		modTranForm(mTFind).meChallan = False
		modTranForm(mTFind).Show()
		modTranForm(mTFind).txtDateFrom.Focus()
		SendKeys.Send("{Home}")
	End Sub
	
	''' <summary>
	''' Opens the waste sale-return challan book. It differs from the bill book only in heading,
	''' caption and meChallan True.
	''' </summary>
	Public Sub modifySaleReturnWasteChallanMenu_Click(eventSender As Object, eventArgs As EventArgs) Handles modifySaleReturnWasteChallanMenu.Click
		If shortClick = 1 Then
			Shortcut_ButtonForm.Text1.Text = "Sale Ret.Chl(Waste) Book "
			butpat = "modifySaleReturnWasteChallanMenu_click"
			Shortcut_ButtonForm.Activate()
			Shortcut_ButtonForm.Text1.Visible = True
			Exit Sub
		End If
		Me.Enabled = False
		If comptype = "PERSONAL ACCOUNTENT" Then
			Call unloadframe()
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
		mTFind = mTFind + 1
		modifyTranHeading(mTFind) = " SALE RETURN(Waste) BOOK CHALLAN"
		modMDIStype(mTFind) = "W"
		modTranForm(mTFind) = New modifyTransactionform
		modTranForm(mTFind).meChallan = True
		modTranForm(mTFind).Show()
		modTranForm(mTFind).txtDateFrom.Focus()
		SendKeys.Send("{Home}")
	End Sub
	
	''' <summary>
	''' Opens a new waste purchase-return bill after checking the PRWSBillNew right, which follows
	''' the same "N" or "H" blocking rule.
	''' </summary>
	Public Sub newPurchaseReturnWasteMenu_Click(eventSender As Object, eventArgs As EventArgs) Handles newPurchaseReturnWasteMenu.Click
		If shortClick = 1 Then
			Shortcut_ButtonForm.Text1.Text = "Purchase Return(Waste)"
			butpat = "newPurchaseReturnWasteMenu_click"
			Shortcut_ButtonForm.Activate()
			Shortcut_ButtonForm.Text1.Visible = True
			Exit Sub
		End If
		Me.Enabled = False
		If comptype = "PERSONAL ACCOUNTENT" Then
			Call unloadframe()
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
		If UserPower.TransactionMenu.PRWSBillNew = "N" Or UserPower.TransactionMenu.PRWSBillNew = "H" Then
			WaitShadow.Close()
			WaitShadow.Show()
			StopForm.meLoadFrom = Me
			StopForm.meFocusTo = Me
			WaitShadow.ShadoAlign(StopForm)
			Exit Sub
		End If
		
		TFindex = TFindex + 1
		' Purchase-return waste entries use type "Q" with sub-type "9", which keeps them apart
		' from the sale-return "W"/"5" pair.
		mdistype(TFindex) = "Q"
		disType1(TFindex) = "Q"
		disType2(TFindex) = "9"
		transactionType(TFindex) = " PURCHASE RETURN(DEDIT NOTE)(Waste)"
		newTranForm(TFindex) = New transactionform
		newTranForm(TFindex).MyCheckTransaction = "new"
		newTranForm(TFindex).myMenuMainform = "newPurchaseReturnWasteMenu_click"
		newTranForm(TFindex).myMenuMainFormModify = "modifyPurchaseReturnWasteMenu_click"
		newTranForm(TFindex).MyTransTitle = " PURCHASE RETURN(DEDIT NOTE)(Waste) ENTRY"
		newTranForm(TFindex).MeAsChallan = False
		newTranForm(TFindex).Show()
		' Series_PRWS governs both the purchase-return waste bill and challan, so both open
		' MultiSeriesForm when it is "Y".
		If Setting.Series_PRWS = "Y" Then
			newTranForm(TFindex).Enabled = False
			ShadowForm3.Close()
			ShadowForm3.Show()
			MultiSeriesForm.meLoadAs = "transaction"
			MultiSeriesForm.mySeriesFor = "QB"
			MultiSeriesForm.meCallTo = newTranForm(TFindex)
			MultiSeriesForm.meFocusTo = newTranForm(TFindex).txtBillDate
			ShadowForm3.ShadoAlign(MultiSeriesForm)
			MultiSeriesForm.DGV.Focus()
		End If
	End Sub
	
	''' <summary>
	''' Opens a new waste purchase-return challan, checked against PRWSChallanNew.
	''' </summary>
	Public Sub newPurchaseReturnWasteChallanMenu_Click(eventSender As Object, eventArgs As EventArgs) Handles newPurchaseReturnWasteChallanMenu.Click
		If shortClick = 1 Then
			Shortcut_ButtonForm.Text1.Text = "Purchase Ret.Chal(Waste)"
			butpat = "newPurchaseReturnWasteChallanMenu_click"
			Shortcut_ButtonForm.Activate()
			Shortcut_ButtonForm.Text1.Visible = True
			Exit Sub
		End If
		Me.Enabled = False
		If comptype = "PERSONAL ACCOUNTENT" Then
			Call unloadframe()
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
		If UserPower.TransactionMenu.PRWSChallanNew = "N" Or UserPower.TransactionMenu.PRWSChallanNew = "H" Then
			WaitShadow.Close()
			WaitShadow.Show()
			StopForm.meLoadFrom = Me
			StopForm.meFocusTo = Me
			WaitShadow.ShadoAlign(StopForm)
			Exit Sub
		End If
		
		TFindex = TFindex + 1
		mdistype(TFindex) = "Q"
		disType1(TFindex) = "Q"
		disType2(TFindex) = "9"
		' Besides MeAsChallan, this handler also marks the slot in CheckChallan at the same
		' TFindex, set before the form is created.
		CheckChallan(TFindex) = True
		transactionType(TFindex) = " PURCHASE RETURN CHALLAN(Waste)"
		newTranForm(TFindex) = New transactionform
		newTranForm(TFindex).MyCheckTransaction = "new"
		newTranForm(TFindex).myMenuMainform = "newPurchaseReturnWasteChallanMenu_click"
		newTranForm(TFindex).myMenuMainFormModify = "modifyPurchaseReturnWasteChallanMenu_click"
		newTranForm(TFindex).MyTransTitle = " PURCHASE RETURN CHALLAN(Waste) ENTRY"
		newTranForm(TFindex).MeAsChallan = True
		newTranForm(TFindex).Show()
		If Setting.Series_PRWS = "Y" Then
			newTranForm(TFindex).Enabled = False
			ShadowForm3.Close()
			ShadowForm3.Show()
			MultiSeriesForm.meLoadAs = "transaction"
			' "QC" pairs the purchase-return waste type letter with C for challan, matching the
			' challan flags set above.
			MultiSeriesForm.mySeriesFor = "QC"
			MultiSeriesForm.meCallTo = newTranForm(TFindex)
			MultiSeriesForm.meFocusTo = newTranForm(TFindex).txtBillDate
			ShadowForm3.ShadoAlign(MultiSeriesForm)
			MultiSeriesForm.DGV.Focus()
		End If
	End Sub
	
	''' <summary>
	''' Opens the waste purchase-return book as a modifyTransactionform in the next modTranForm
	''' slot.
	''' </summary>
	Public Sub modifyPurchaseReturnWasteMenu_Click(eventSender As Object, eventArgs As EventArgs) Handles modifyPurchaseReturnWasteMenu.Click
		If shortClick = 1 Then
			Shortcut_ButtonForm.Text1.Text = "Purchase Ret(Waste) Book"
			butpat = "modifyPurchaseReturnWasteMenu_click"
			Shortcut_ButtonForm.Activate()
			Shortcut_ButtonForm.Text1.Visible = True
			Exit Sub
		End If
		Me.Enabled = False
		If comptype = "PERSONAL ACCOUNTENT" Then
			Call unloadframe()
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
		mTFind = mTFind + 1
		modifyTranHeading(mTFind) = " PURCHASE RETURN(Waste) BOOK"
		' "Q" matches the type letter used by new waste purchase-return entries, and meChallan
		' False selects bills rather than challans.
		modMDIStype(mTFind) = "Q"
		modTranForm(mTFind) = New modifyTransactionform
		modTranForm(mTFind).meChallan = False
		modTranForm(mTFind).Show()
		modTranForm(mTFind).txtDateFrom.Focus()
		' As in the other book handlers, Home goes to the focused date field.
		SendKeys.Send("{Home}")
	End Sub
End Class
