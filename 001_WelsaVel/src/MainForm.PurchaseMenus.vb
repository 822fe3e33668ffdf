' Menu click handlers on the main form that open purchase, import, meter-reading and ISP billing
' windows. Each handler follows the same path: when shortClick is 1 it only records a shortcut (a
' label text plus its own handler name in butpat) on Shortcut_ButtonForm and stops; otherwise it
' disables the main form and checks comptype. A company type of "PERSONAL ACCOUNTENT" gets the
' StopForm refusal shown through WaitShadow, and any other type gets the target window opened with
' its load settings. New and modify transaction windows are kept in shared arrays indexed by
' TFindex or mTFind, and each slot's parallel entries are filled before the form is shown.
Partial Class mainform
	Inherits System.Windows.Forms.Form

#Region "New Import JOB challan"
	Private Sub menuImportChallanOrBills_Click(sender As Object, e As EventArgs) Handles menuImportChallanOrBills.Click

		' Shortcut-recording mode: nothing is opened. The handler's own name goes into butpat so
		' the shortcut button can later be tied to this action.
		If shortClick = 1 Then
			Shortcut_ButtonForm.Text1.Text = "Job Import"
			butpat = "menuImportJob_click"
			Shortcut_ButtonForm.Activate()
			Shortcut_ButtonForm.Text1.Visible = True
			Exit Sub
		End If
		' The main form is disabled before the company-type check, so it stays disabled on both
		' the allowed path and the refused path.
		Me.Enabled = False
		If Not comptype = "PERSONAL ACCOUNTENT" Then
			' The shared default instance is reused, so these settings are assigned before Show
			' each time. Only myDataType separates this sale import from the purchase import
			' further down.
			JobImportExportForm.meLoadAs = "import"
			JobImportExportForm.myDataType = "sale"
			JobImportExportForm.meLoadFrom = Me
			JobImportExportForm.Show()
			JobImportExportForm.DGV.Focus()
		Else
			' Refusal path: StopForm is given the message texts and this form as both its origin
			' and its focus target, then is passed to WaitShadow.ShadoAlign. WaitShadow is closed
			' before Show, so a shadow already on screen does not stay in place.
			Call unloadframe()
			WaitShadow.Close()
			WaitShadow.Show()
			StopForm.lblInfo1.Text = "Sorry!"
			StopForm.lblMsg1.Text = "You are Not Authorised"
			StopForm.lblMsg2.Text = "To Use This Option"
			StopForm.meLoadFrom = Me
			StopForm.meFocusTo = Me
			WaitShadow.ShadoAlign(StopForm)
		End If

	End Sub
#End Region

#Region " WinWine Parcha import "
	Private Sub menuWineStoreParcha_Click(sender As Object, e As EventArgs) Handles menuWineStoreParcha.Click

		If shortClick = 1 Then
			Shortcut_ButtonForm.Text1.Text = "Parcha"
			butpat = "menuWineStoreParcha_click"
			Shortcut_ButtonForm.Activate()
			Shortcut_ButtonForm.Text1.Visible = True
			Exit Sub
		End If

		Me.Enabled = False
		If Not comptype = "PERSONAL ACCOUNTENT" Then
			WineStoreParchaForm.meLoadAs = "import"
			WineStoreParchaForm.myDataType = "sale"
			WineStoreParchaForm.meLoadFrom = Me
			WineStoreParchaForm.Show()
			WineStoreParchaForm.txtDateFrom.Focus()
			' Focus is set first so the Home keystroke lands in the date field and puts the caret
			' at its start.
			SendKeys.Send("{Home}")
		Else
			Call unloadframe()
			WaitShadow.Close()
			WaitShadow.Show()
			StopForm.lblInfo1.Text = "Sorry!"
			StopForm.lblMsg1.Text = "You are Not Authorised"
			StopForm.lblMsg2.Text = "To Use This Option"
			StopForm.meLoadFrom = Me
			StopForm.meFocusTo = Me
			WaitShadow.ShadoAlign(StopForm)
		End If

	End Sub
#End Region

#Region "ISP Standalone Billing"
	Public Sub menuISPBilling_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles menuISPBilling.Click

		If shortClick = 1 Then
			Shortcut_ButtonForm.Text1.Text = "ISP Billing"
			butpat = "menuISPBilling_click"
			Shortcut_ButtonForm.Activate()
			Shortcut_ButtonForm.Text1.Visible = True
			Exit Sub
		End If

		Me.Enabled = False
		If Not comptype = "PERSONAL ACCOUNTENT" Then
			' Each click opens a separate ISPbillingForm in the next free slot of
			' newISPBillingForm. For example, if ispfIndex is 2, the new window is stored at index
			' 3.
			ispfIndex = ispfIndex + 1
			newISPBillingForm(ispfIndex) = New ISPbillingForm
			newISPBillingForm(ispfIndex).meLoadAs = "billing"

			' This form takes the main form's Name as a string, while the other windows here are
			' given the form object itself.
			newISPBillingForm(ispfIndex).meLoadFrom = Me.Name
			newISPBillingForm(ispfIndex).Show()

			newISPBillingForm(ispfIndex).txtDateFrom.Focus()
			SendKeys.Send("{Home}")

		Else
			Call unloadframe()
			WaitShadow.Close()
			WaitShadow.Show()
			StopForm.lblInfo1.Text = "Sorry!"
			StopForm.lblMsg1.Text = "You are Not Authorised"
			StopForm.lblMsg2.Text = "To Use This Option"
			StopForm.meLoadFrom = Me
			StopForm.meFocusTo = Me
			WaitShadow.ShadoAlign(StopForm)
		End If
	End Sub
#End Region

#Region "Machine reading"
	Public Sub menuMachineReading_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles menuMachineReading.Click

		If shortClick = 1 Then
			Shortcut_ButtonForm.Text1.Text = "Machine Reading"
			butpat = "menuMachineReading_click"
			Shortcut_ButtonForm.Activate()
			Shortcut_ButtonForm.Text1.Visible = True
			Exit Sub
		End If


		Me.Enabled = False
		If Not comptype = "PERSONAL ACCOUNTENT" Then
			' The machine-reading and meter-reading windows are shared default instances, so they
			' get no load settings before Show.
			DSRmachineForm.Show()
			DSRmachineForm.txtEntryNo.Focus()

		Else
			Call unloadframe()
			WaitShadow.Close()
			WaitShadow.Show()
			StopForm.lblInfo1.Text = "Sorry!"
			StopForm.lblMsg1.Text = "You are Not Authorised"
			StopForm.lblMsg2.Text = "To Use This Option"
			StopForm.meLoadFrom = Me
			StopForm.meFocusTo = Me
			WaitShadow.ShadoAlign(StopForm)
		End If
	End Sub
#End Region

#Region "New Meter Reading"
	Public Sub menuNewMeterReading_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles menuNewMeterReading.Click

		If shortClick = 1 Then
			Shortcut_ButtonForm.Text1.Text = "Metre Reading"
			butpat = "menuNewMeterReading_click"
			Shortcut_ButtonForm.Activate()
			Shortcut_ButtonForm.Text1.Visible = True
			Exit Sub
		End If


		Me.Enabled = False
		If Not comptype = "PERSONAL ACCOUNTENT" Then
			MetreReadingForm.Show()
			MetreReadingForm.txtBillDate.Focus()
			SendKeys.Send("{Home}")
		Else
			Call unloadframe()
			WaitShadow.Close()
			WaitShadow.Show()
			StopForm.lblInfo1.Text = "Sorry!"
			StopForm.lblMsg1.Text = "You are Not Authorised"
			StopForm.lblMsg2.Text = "To Use This Option"
			StopForm.meLoadFrom = Me
			StopForm.meFocusTo = Me
			WaitShadow.ShadoAlign(StopForm)
		End If
	End Sub
#End Region

#Region "Modify Meter Reading"
	Public Sub menuModifyMeterReading_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles menuModifyMeterReading.Click

		If shortClick = 1 Then
			' The shortcut label matches the new-meter-reading one, but butpat stores this
			' handler's name, so both shortcuts stay distinct.
			Shortcut_ButtonForm.Text1.Text = "Metre Reading"
			butpat = "menuModifyMeterReading_click"
			Shortcut_ButtonForm.Activate()
			Shortcut_ButtonForm.Text1.Visible = True
			Exit Sub
		End If


		Me.Enabled = False
		If Not comptype = "PERSONAL ACCOUNTENT" Then
			MetreReadingModifyForm.Show()
			MetreReadingModifyForm.txtDateFrom.Focus()
			SendKeys.Send("{Home}")
		Else
			Call unloadframe()
			WaitShadow.Close()
			WaitShadow.Show()
			StopForm.lblInfo1.Text = "Sorry!"
			StopForm.lblMsg1.Text = "You are Not Authorised"
			StopForm.lblMsg2.Text = "To Use This Option"
			StopForm.meLoadFrom = Me
			StopForm.meFocusTo = Me
			WaitShadow.ShadoAlign(StopForm)
		End If
	End Sub
#End Region

#Region "New Purchase Menu"
	Public Sub newPurchaseMenu_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles newPurchaseMenu.Click

		If shortClick = 1 Then
			Shortcut_ButtonForm.Text1.Text = "Purchase Bill"
			butpat = "newPurchaseMenu_click"
			Shortcut_ButtonForm.Activate()
			Shortcut_ButtonForm.Text1.Visible = True
			Exit Sub
		End If

		Me.Enabled = False
		If Not comptype = "PERSONAL ACCOUNTENT" Then
			' Permission codes "N" and "H" block new purchase bills. StopForm's labels are not set
			' on this path, so it shows whatever text its labels already hold.
			If UserPower.TransactionMenu.PurchaseBillNew = "N" Or UserPower.TransactionMenu.PurchaseBillNew = "H" Then
				WaitShadow.Close()
				WaitShadow.Show()
				StopForm.meLoadFrom = Me
				StopForm.meFocusTo = Me
				WaitShadow.ShadoAlign(StopForm)
			Else
				' TFindex is advanced before use, so every new transaction window gets a fresh
				' slot. mdistype, disType1, disType2, transactionType and newTranForm are parallel
				' arrays at that same index. For example, going from TFindex 4 to 5 fills element
				' 5 of each array.
				TFindex = TFindex + 1
				mdistype(TFindex) = "P"
				disType1(TFindex) = "P"
				disType2(TFindex) = "5"
				transactionType(TFindex) = " PURCHASE INVOICE"
				newTranForm(TFindex) = New transactionform
				newTranForm(TFindex).MyCheckTransaction = "new"
				' These handler-name strings use the same spelling as the butpat values, naming
				' the menus for new and modify entries of this transaction kind.
				newTranForm(TFindex).myMenuMainform = "newPurchaseMenu_click"
				newTranForm(TFindex).myMenuMainFormModify = "modifyPurchaseMenu_click"
				newTranForm(TFindex).MyTransTitle = "PURCHASE INVOICE ENTRY"
				' Bill and challan entry share transactionform. They differ only in the title, the
				' transactionType text and this MeAsChallan flag.
				newTranForm(TFindex).MeAsChallan = False
				newTranForm(TFindex).Show()
				' The bill number is made editable after Show, on the window that is already
				' visible.
				newTranForm(TFindex).txtBillNo.ReadOnly = False
				newTranForm(TFindex).txtBillDate.Focus()
			End If
		Else
			Call unloadframe()
			WaitShadow.Close()
			WaitShadow.Show()
			StopForm.lblInfo1.Text = "Sorry!"
			StopForm.lblMsg1.Text = "You are Not Authorised"
			StopForm.lblMsg2.Text = "To Use This Option"
			StopForm.meLoadFrom = Me
			StopForm.meFocusTo = Me
			WaitShadow.ShadoAlign(StopForm)
		End If
	End Sub
#End Region

#Region "New Purchase challan Menu"
	Public Sub newPurchaseChallanMenu_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles newPurchaseChallanMenu.Click

		If shortClick = 1 Then
			Shortcut_ButtonForm.Text1.Text = "Purchase Challan"
			butpat = "newPurchaseChallanMenu_click"
			Shortcut_ButtonForm.Activate()
			Shortcut_ButtonForm.Text1.Visible = True
			Exit Sub
		End If

		Me.Enabled = False
		If Not comptype = "PERSONAL ACCOUNTENT" Then
			' This is the same permission gate as the purchase bill, but it reads the
			' challan-specific PurchaseChallanNew setting.
			If UserPower.TransactionMenu.PurchaseChallanNew = "N" Or UserPower.TransactionMenu.PurchaseChallanNew = "H" Then
				WaitShadow.Close()
				WaitShadow.Show()
				StopForm.meLoadFrom = Me
				StopForm.meFocusTo = Me
				WaitShadow.ShadoAlign(StopForm)
			Else
				TFindex = TFindex + 1
				mdistype(TFindex) = "P"
				disType1(TFindex) = "P"
				disType2(TFindex) = "5"
				transactionType(TFindex) = " PURCHASE CHALLAN"
				newTranForm(TFindex) = New transactionform
				newTranForm(TFindex).MyCheckTransaction = "new"
				newTranForm(TFindex).myMenuMainform = "newPurchaseChallanMenu_click"
				newTranForm(TFindex).myMenuMainFormModify = "modifyPurchasechallanMenu_click"
				newTranForm(TFindex).MyTransTitle = "PURCHASE CHALLAN ENTRY"
				newTranForm(TFindex).MeAsChallan = True
				newTranForm(TFindex).Show()
				newTranForm(TFindex).txtBillNo.ReadOnly = False
				newTranForm(TFindex).txtBillDate.Focus()
			End If
		Else
			Call unloadframe()
			WaitShadow.Close()
			WaitShadow.Show()
			StopForm.lblInfo1.Text = "Sorry!"
			StopForm.lblMsg1.Text = "You are Not Authorised"
			StopForm.lblMsg2.Text = "To Use This Option"
			StopForm.meLoadFrom = Me
			StopForm.meFocusTo = Me
			WaitShadow.ShadoAlign(StopForm)
		End If
	End Sub
#End Region

#Region "Modify Purchase Menu"
	Public Sub modifyPurchaseMenu_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles modifyPurchaseMenu.Click

		If shortClick = 1 Then
			Shortcut_ButtonForm.Text1.Text = "Purchase Modify"
			butpat = "modifyPurchaseMenu_click"
			Shortcut_ButtonForm.Activate()
			Shortcut_ButtonForm.Text1.Visible = True
			Exit Sub
		End If

		Me.Enabled = False
		If Not comptype = "PERSONAL ACCOUNTENT" Then
			' The modify windows use their own counter and arrays, separate from TFindex. CInt
			' converts mTFind wherever it indexes modifyTranHeading, modMDIStype and modTranForm.
			mTFind = mTFind + 1
			modifyTranHeading(CInt(mTFind)) = " PURCHASE BOOK"
			modMDIStype(CInt(mTFind)) = "P"
			modTranForm(CInt(mTFind)) = New modifyTransactionform
			' meChallan=False selects the purchase book. The challan handler below sets True and
			' uses the " PURCHASE BOOK CHALLAN" heading.
			modTranForm(CInt(mTFind)).meChallan = False
			modTranForm(CInt(mTFind)).Show()
			modTranForm(CInt(mTFind)).txtDateFrom.Focus()
			SendKeys.Send("{Home}")
		Else
			Call unloadframe()
			WaitShadow.Close()
			WaitShadow.Show()
			StopForm.lblInfo1.Text = "Sorry!"
			StopForm.lblMsg1.Text = "You are Not Authorised"
			StopForm.lblMsg2.Text = "To Use This Option"
			StopForm.meLoadFrom = Me
			StopForm.meFocusTo = Me
			WaitShadow.ShadoAlign(StopForm)
		End If
	End Sub
#End Region

#Region "Modify Purchase challan Menu"
	Public Sub modifyPurchasechallanMenu_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles modifyPurchasechallanMenu.Click

		If shortClick = 1 Then
			Shortcut_ButtonForm.Text1.Text = "Pur.Challan Modify"
			butpat = "modifyPurchasechallanMenu_click"
			Shortcut_ButtonForm.Activate()
			Shortcut_ButtonForm.Text1.Visible = True
			Exit Sub
		End If

		Me.Enabled = False
		If Not comptype = "PERSONAL ACCOUNTENT" Then
			mTFind = mTFind + 1
			modifyTranHeading(CInt(mTFind)) = " PURCHASE BOOK CHALLAN"
			modMDIStype(CInt(mTFind)) = "P"
			modTranForm(CInt(mTFind)) = New modifyTransactionform
			' The heading and this flag are both set for the same mTFind slot before Show, so the
			' window opens as the challan book.
			modTranForm(CInt(mTFind)).meChallan = True
			modTranForm(CInt(mTFind)).Show()
			modTranForm(CInt(mTFind)).txtDateFrom.Focus()
			SendKeys.Send("{Home}")
		Else
			Call unloadframe()
			WaitShadow.Close()
			WaitShadow.Show()
			StopForm.lblInfo1.Text = "Sorry!"
			StopForm.lblMsg1.Text = "You are Not Authorised"
			StopForm.lblMsg2.Text = "To Use This Option"
			StopForm.meLoadFrom = Me
			StopForm.meFocusTo = Me
			WaitShadow.ShadoAlign(StopForm)
		End If
	End Sub
#End Region

	Private Sub menuImportPurchaseApp_Click(sender As Object, e As EventArgs) Handles menuImportPurchaseApp.Click

		If shortClick = 1 Then
			Shortcut_ButtonForm.Text1.Text = "Purchase Import"
			butpat = "menuImportPurchaseApp_click"
			Shortcut_ButtonForm.Activate()
			Shortcut_ButtonForm.Text1.Visible = True
			Exit Sub
		End If

		Me.Enabled = False
		If Not comptype = "PERSONAL ACCOUNTENT" Then
			JobImportExportForm.meLoadAs = "import"
			' This is the same shared import window as the job import, switched to purchase data
			' through myDataType.
			JobImportExportForm.myDataType = "purchase"
			JobImportExportForm.meLoadFrom = Me
			JobImportExportForm.Show()
			JobImportExportForm.DGV.Focus()
		Else
			Call unloadframe()
			WaitShadow.Close()
			WaitShadow.Show()
			StopForm.lblInfo1.Text = "Sorry!"
			StopForm.lblMsg1.Text = "You are Not Authorised"
			StopForm.lblMsg2.Text = "To Use This Option"
			StopForm.meLoadFrom = Me
			StopForm.meFocusTo = Me
			WaitShadow.ShadoAlign(StopForm)
		End If
	End Sub

End Class
