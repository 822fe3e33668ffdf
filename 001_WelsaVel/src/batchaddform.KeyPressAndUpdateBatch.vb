' Handles input on the batch entry form and saves the batch. Key presses on the cylinder and axis
' boxes can open a size or colour picker. Key presses on several choice boxes are passed to
' setupmodule.ChangeTextForAll with their allowed values. Leaving the manufacture date box derives
' the expiry date. update_batch looks up probat for an existing row and switches to edit mode if
' it finds one. It then fills a BatchClass from the form and hands it to the batch module's update
' or insert function. For stock opening it also writes the entered stock into a store column and
' writes a changed best-before period back to items, reusing one connection that is reopened and
' closed between steps.
Imports System.Data.OleDb

Partial Friend Class batchaddform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Acts only in "new" mode when the box is empty or the key is a space (code 32), and only when
    ''' both settings are "Y". It disables this form and shows SizeAndColorForm in SIZE mode over
    ''' ShadowForm3. Me.Name tells the picker which form called it. e.Handled is never set, so the
    ''' typed character still reaches the box.
    ''' </summary>
    Private Sub txtCyl_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCyl.KeyPress
        Dim keyAscii As Integer = Asc(e.KeyChar)
        If meLoadAs = "new" AndAlso (txtCyl.Text.Trim.Length = 0 Or keyAscii = 32) Then
            If setupmodule.Setting.ShoeDistributorsWorking = "Y" Then
                If setupmodule.Setting.SizeFromSizeMaster = "Y" Then
                    Me.Focus()
                    Me.Enabled = False
                    ' ShadowForm3 is closed and shown again before ShadoAlign places the picker on
                    ' it.
                    ShadowForm3.Close()
                    ShadowForm3.Show()

                    SizeAndColorForm.meLoadAs = Me.Name
                    SizeAndColorForm.meLoadFor = "SIZE"
                    ShadowForm3.ShadoAlign(SizeAndColorForm)
                    SizeAndColorForm.DGV.Focus()
                End If
            End If

        End If
    End Sub
    ''' <summary>
    ''' Same flow as the cylinder handler, with the picker opened in COLOR mode instead of SIZE.
    ''' </summary>
    Private Sub txtAxis_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAxis.KeyPress
        Dim keyAscii As Integer = Asc(e.KeyChar)
        If meLoadAs = "new" AndAlso (txtAxis.Text.Trim.Length = 0 Or keyAscii = 32) Then
            If setupmodule.Setting.ShoeDistributorsWorking = "Y" Then
                If setupmodule.Setting.SizeFromSizeMaster = "Y" Then
                    Me.Focus()
                    Me.Enabled = False
                    ShadowForm3.Close()
                    ShadowForm3.Show()
                    SizeAndColorForm.meLoadAs = Me.Name
                    SizeAndColorForm.meLoadFor = "COLOR"
                    ShadowForm3.ShadoAlign(SizeAndColorForm)
                    SizeAndColorForm.DGV.Focus()
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' The key code, the box and its comma-separated allowed values ("Yes,No" here) go to
    ''' setupmodule.ChangeTextForAll.
    ''' </summary>
    Private Sub txtDecimal_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDecimal.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        setupmodule.ChangeTextForAll(Me, KeyAscii, txtDecimal, "Yes,No")
    End Sub

    ''' <summary>
    ''' The allowed values start with D and M, which txtMfd_Leave and update_batch read as the first
    ''' letter.
    ''' </summary>
    Private Sub TxtBestBeforeType_KeyPress(ByVal sender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TxtBestBeforeType.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        setupmodule.ChangeTextForAll(Me, KeyAscii, TxtBestBeforeType, "DAYs,MONTHs")
    End Sub

    ''' <summary>
    ''' Recomputes the expiry only when both settings are "Y" and the text passes IsDate. The first
    ''' letter of the type picks the unit: "DAYs" with 30 adds 30 days, and "MONTHs" with 6 adds six
    ''' months. The result is written as dd-MM-yyyy. Any other first letter leaves txtExp unchanged.
    ''' A non-numeric period gives Val = 0, so the expiry equals the manufacture date.
    ''' </summary>
    Private Sub txtMfd_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMfd.Leave
        If setupmodule.Setting.BestBeforeDayMonthItemWise = "Y" Then
            If setupmodule.Setting.AskExp = "Y" Then
                If IsDate(txtMfd.Text) Then
                    If Mid(TxtBestBeforeType.Text, 1, 1) = "D" Then
                        txtExp.Text = Format(DateAdd(DateInterval.Day, Val(TxtBestBefore.Text), Convert.ToDateTime(txtMfd.Text)), "dd-MM-yyyy")
                    ElseIf Mid(TxtBestBeforeType.Text, 1, 1) = "M" Then
                        txtExp.Text = Format(DateAdd(DateInterval.Month, Val(TxtBestBefore.Text), Convert.ToDateTime(txtMfd.Text)), "dd-MM-yyyy")
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The tax type boxes share one list and the inclusive/exclusive boxes share another, for both
    ''' sales and purchase.
    ''' </summary>
    Private Sub txtSalType_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtSalType.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        setupmodule.ChangeTextForAll(Me, KeyAscii, txtSalType, "Taxable,Taxpaid,Exempted")
    End Sub
    Private Sub txtSalInEx_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtSalInEx.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        setupmodule.ChangeTextForAll(Me, KeyAscii, txtSalInEx, "Inlusive MRP,Exclusive MRP,Inclusive S/R,Exclusive S/R")
    End Sub
    Private Sub txtPurType_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPurType.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        setupmodule.ChangeTextForAll(Me, KeyAscii, txtPurType, "Taxable,Taxpaid,Exempted")
    End Sub
    Private Sub txtPurInEx_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPurInEx.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        setupmodule.ChangeTextForAll(Me, KeyAscii, txtPurInEx, "Inlusive MRP,Exclusive MRP,Inclusive S/R,Exclusive S/R")
    End Sub
    ''' <summary>
    ''' Saves the form as a batch row. Dates that are not asked for, or that do not parse, become
    ''' Date.MinValue instead of stopping the save.
    ''' </summary>
    Public Sub update_batch()
        If Setting.AskExp = "Y" Then
            Try
                exp = Convert.ToDateTime(txtExp.Text)
            Catch ex As Exception
                exp = Date.MinValue
            End Try
        Else
            exp = Date.MinValue
        End If

        If Setting.AskMfd = "Y" Then
            Try
                mfd = Convert.ToDateTime(txtMfd.Text)
            Catch ex As Exception
                mfd = Date.MinValue
            End Try
        Else
            mfd = Date.MinValue
        End If
        ' Keeps BC.Name from receiving Nothing.
        If myItemCodeName = Nothing Then myItemCodeName = String.Empty
        Dim cnn As OleDbConnection = New OleDbConnection
        cnn.ConnectionString = CompanyModule.connectionString
        ' Opened for the lookup and closed after Fill; later steps reopen it, and the Finally
        ' block closes it whatever path is taken.
        cnn.Open()
        Try
        Dim OcmdSelect2 As OleDbCommand = New OleDbCommand
        OcmdSelect2.Connection = cnn
        ' The key that identifies an existing row depends on the company type. Opticals with
        ' OpticalPower "Y" match on the four power fields, timber matches on width and height, and
        ' others match on batch number plus MRP when SizeStockMRPwise is "Y". OleDb binds ?
        ' placeholders by position, so parameters must be added in placeholder order; their names
        ' are ignored.
        If InStr(CompanyModule.comptype, "OPTICALS") > 0 And setupmodule.Setting.OpticalPower = "Y" Then
            OcmdSelect2.CommandText = "SELECT batchno from probat where code=" & myItemCode & " and sph=? and cyl=? and axis=? and addd=?"
            OcmdSelect2.Parameters.AddWithValue("@sph", Trim(txtSph.Text))
            OcmdSelect2.Parameters.AddWithValue("@cyl", Trim(txtCyl.Text))
            OcmdSelect2.Parameters.AddWithValue("@axis", Trim(txtAxis.Text))
            OcmdSelect2.Parameters.AddWithValue("@addd", Trim(txtAdd.Text))
        ElseIf CompanyModule.comptype = "TIMBER MERCHANT" Then
            ' Width and height go into the SQL as numbers via Val, so "12.5cm" becomes 12.5.
            OcmdSelect2.CommandText = "SELECT batchno from probat where code=" & myItemCode & " and wtQty=" & Val(txtWidth.Text) & " and htQty=" & Val(txtHeight.Text) & " "
        Else
            OcmdSelect2.CommandText = "SELECT batchno from probat  where code=" & myItemCode & " and batchno=? "
            ' The lookup uses myBatch, the batch number held by the form, not the possibly edited
            ' txtBatch text.
            OcmdSelect2.Parameters.AddWithValue("@bat", myBatch)
            If setupmodule.Setting.SizeStockMRPwise = "Y" Then
                OcmdSelect2.CommandText = OcmdSelect2.CommandText & " and mrp=? "
                OcmdSelect2.Parameters.AddWithValue("@mrp", Val(txtMrp.Text))
            End If
        End If
        Dim OcmdaSelect As OleDbDataAdapter = New OleDbDataAdapter(OcmdSelect2)
        Dim OcdsSelect As DataSet = New DataSet
        OcmdaSelect.Fill(OcdsSelect, "probat")
        cnn.Close()
        ' A matching row turns a "new" entry into an edit, so a duplicate key updates instead of
        ' inserting. meLoadAs is a form field, so the key-press handlers then stop opening the
        ' picker.
        If OcdsSelect.Tables("probat").Rows.Count > 0 Then
            meLoadAs = "edit"
        End If
        Dim BC As New batchModule.BatchClass
        BC.Tempid = myTempId
        ' Carries myBatch so the update can find the row even if txtBatch was changed.
        BC.Oldbatchno = myBatch
        BC.Code = myItemCode
        BC.Status = txtContinue.Text
        BC.Online = txtContinue.Text
        BC.Name = myItemCodeName
        BC.Barcode = txtBarcode.Text
        BC.Barcode2 = TxtBarcodeCompany.Text + ""
        BC.Batchno = txtBatch.Text

        ' Packs the type letter and the period padded to four digits, so "MONTHs" with 6 gives
        ' "M0006".
        BC.Misc1 = Mid(TxtBestBeforeType.Text, 1, 1) & Format(Val(TxtBestBefore.Text), "0000")
        If exp = Nothing Then BC.Exp = Nothing Else BC.Exp = exp
        If mfd = Nothing Then BC.Mfd = Nothing Else BC.Mfd = mfd
        BC.Billname = ""
        BC.Product = ""
        BC.Packing = txtPacking.Text
        BC.Pack = Val(txtConv.Text)
        BC.Unit = txtUnit.Text
        BC.Unit2 = txtUnit2.Text
        BC.Decimal = txtDecimal.Text
        BC.Smscode = txtSmsCode.Text
        BC.Taxes.Taxl = txtSalType.Text
        BC.Taxes.Saltax = Val(txtSalTax.Text)
        BC.Taxes.Salinex = txtSalInEx.Text
        BC.Taxes.Taxc = txtPurType.Text
        BC.Taxes.Purtax = Val(txtPurTax.Text)
        BC.Taxes.Purinex = txtPurInEx.Text

        BC.Rates.Prate = Val(txtPRate.Text)
        BC.Rates.Lprate = Val(txtLpRate.Text)
        BC.Rates.Mrp = Val(txtMrp.Text)
        BC.Rates.Ratea = Val(txtRateA.Text)
        BC.Rates.Rateb = Val(txtRateB.Text)
        BC.Rates.Ratec = Val(txtRateC.Text)
        BC.Rates.Rated = Val(txtRateD.Text)
        BC.Rates.Ratee = Val(txtRateE.Text)
        BC.Rates.Ratef = Val(txtRateF.Text)
        BC.Rates.Rateg = Val(txtRateG.Text)
        BC.Rates.Rateh = Val(txtRateH.Text)
        BC.Rates.Ratei = Val(txtRateI.Text)

        BC.Sph = txtSph.Text
        BC.Cyl = txtCyl.Text
        BC.Axis = txtAxis.Text
        BC.Addd = txtAdd.Text
        BC.Syncs = "N"

        BC.WtQty = Val(txtWidth.Text)
        BC.HtQty = Val(txtHeight.Text)
        BC.Mini = Val(txtMin.Text)
        BC.Maxi = Val(txtMax.Text)
        BC.Rackno = txtRack.Text
        ' All balances and quantities start at zero; opening stock is written separately below.
        BC.Balances.Opening = 0.0
        BC.Balances.Balance = 0.0
        BC.Balances.Freeope = 0.0
        BC.Balances.Freebal = 0.0
        BC.Balances.O_y = 0.0
        BC.Balances.B_y = 0.0
        BC.Balances.O_a = 0.0
        BC.Balances.O_b = 0.0
        BC.Balances.O_c = 0.0
        BC.Balances.O_d = 0.0
        BC.Balances.B_a = 0.0
        BC.Balances.B_b = 0.0
        BC.Balances.B_c = 0.0
        BC.Balances.B_d = 0.0
        BC.Balances.Fo_a = 0.0
        BC.Balances.Fo_b = 0.0
        BC.Balances.Fo_c = 0.0
        BC.Balances.Fo_d = 0.0
        BC.Balances.Fb_a = 0.0
        BC.Balances.Fb_b = 0.0
        BC.Balances.Fb_c = 0.0
        BC.Balances.Fb_d = 0.0
        BC.OlnQty = 0
        BC.OpcsQty = 0
        BC.RlnQty = 0
        BC.RpcsQty = 0
        BC.IlnQty = 0
        BC.IpcsQty = 0
        BC.BlnQty = 0
        BC.BpcsQty = 0

        If meLoadAs = "edit" Then
            batchModule.BatchUpdateFunction(BC)
            ' For stock opening, the entered stock goes into a store-specific column after the
            ' batch is saved.
            If meLoadFor = "StockOpening" Then
                'save in stocklocation
                Dim stoName As String = String.Empty
                ' A Nothing or empty myStore selects the "opening" column; myStore "3" selects
                ' "STO_3". The name is concatenated into the SQL, not bound.
                If myStore = Nothing Then
                    stoName = "opening"
                ElseIf myStore.Length > 0 Then
                    stoName = "STO_" & myStore
                Else
                    stoName = "opening"
                End If
                OcmdSelect2 = New OleDbCommand
                OcmdSelect2.Connection = cnn
                OcmdSelect2.CommandText = "UPDATE probat set " & stoName & "=? "
                ' The stock parameter is added first because its placeholder comes before the
                ' WHERE placeholders.
                OcmdSelect2.Parameters.AddWithValue("@a", Val(txtStock.Text))
                If InStr(CompanyModule.comptype, "OPTICALS") > 0 And setupmodule.Setting.OpticalPower = "Y" Then
                    ' The tempId filter is appended only when myTempId is greater than zero.
                    OcmdSelect2.CommandText &= " where code=" & myItemCode & " and sph=? and cyl=? and axis=? and addd=? " & IIf(myTempId > 0, " and tempId=" & myTempId & "", "")
                    OcmdSelect2.Parameters.AddWithValue("@sph", Trim(txtSph.Text))
                    OcmdSelect2.Parameters.AddWithValue("@cyl", Trim(txtCyl.Text))
                    OcmdSelect2.Parameters.AddWithValue("@axis", Trim(txtAxis.Text))
                    OcmdSelect2.Parameters.AddWithValue("@addd", Trim(txtAdd.Text))
                ElseIf CompanyModule.comptype = "TIMBER MERCHANT" Then
                    OcmdSelect2.CommandText &= " where code=" & myItemCode & " and wtQty=" & Val(txtWidth.Text) & " and htQty=" & Val(txtHeight.Text) & "  " & IIf(myTempId > 0, " and tempId=" & myTempId & "", "")
                Else
                    OcmdSelect2.CommandText &= " where code=" & myItemCode & " and batchno=? " & IIf(myTempId > 0, " and tempId=" & myTempId & "", "")
                    ' Matches on txtBatch.Text, the number just saved by BatchUpdateFunction, not
                    ' on myBatch.
                    OcmdSelect2.Parameters.AddWithValue("@bat", txtBatch.Text)
                End If

                ' Reopened because the connection was closed after the lookup.
                cnn.Open()
                OcmdSelect2.ExecuteNonQuery()
                cnn.Close()
                Update_ItemBalance()
            End If
        Else
            '<<<<<<<<---------- STOCK WIDE BALANCE ---------->>>>>>>>
            Try
                ' A new batch gets one zero balance per store row in dtSupportAll whose sgcode is
                ' GODWON, excluding scodes Z and Y, ordered by scode. An exception leaves the list
                ' partly filled, and the insert still proceeds.
                Dim dr222() As DataRow = dtSupportAll.Select("sgcode='GODWON' and scode<>'Z' and scode<>'Y'", "scode")
                For Each rowIs In dr222
                    Dim SWBAL As New item_module.StoreWiseItemBalanceClass
                    SWBAL.Store = rowIs("scode")
                    SWBAL.STO = 0.0
                    SWBAL.STOF = 0.0
                    SWBAL.STQ = 0.0
                    SWBAL.STF = 0.0

                    BC.StoreBalances.Add(SWBAL)
                Next
            Catch ex As Exception

            End Try

            ' The insert runs before the stock UPDATE, which needs the row to exist.
            batchModule.BatchInsertFunction(BC)
            If meLoadFor = "StockOpening" Then
                'save in stocklocation
                Dim stoName As String = String.Empty
                If myStore = Nothing Then
                    stoName = "opening"
                ElseIf myStore.Length > 0 Then
                    stoName = "STO_" & myStore
                Else
                    stoName = "opening"
                End If
                cnn.Open()
                OcmdSelect2 = New OleDbCommand
                OcmdSelect2.Connection = cnn
                ' The parameter is added before CommandText is set; binding still follows
                ' placeholder order, so the stock stays first. This path adds no tempId filter.
                OcmdSelect2.Parameters.AddWithValue("@a", Val(txtStock.Text))
                If InStr(CompanyModule.comptype, "OPTICALS") > 0 And setupmodule.Setting.OpticalPower = "Y" Then
                    OcmdSelect2.CommandText = "UPDATE probat set " & stoName & "=? where code=" & myItemCode & " and sph=? and cyl=? and axis=? and addd=?"
                    OcmdSelect2.Parameters.AddWithValue("@sph", Trim(txtSph.Text))
                    OcmdSelect2.Parameters.AddWithValue("@cyl", Trim(txtCyl.Text))
                    OcmdSelect2.Parameters.AddWithValue("@axis", Trim(txtAxis.Text))
                    OcmdSelect2.Parameters.AddWithValue("@addd", Trim(txtAdd.Text))
                ElseIf CompanyModule.comptype = "TIMBER MERCHANT" Then
                    OcmdSelect2.CommandText = "UPDATE probat set " & stoName & "=? where code=" & myItemCode & " and wtQty=" & Val(txtWidth.Text) & " and htQty=" & Val(txtHeight.Text) & " "
                Else
                    OcmdSelect2.CommandText = "UPDATE probat set " & stoName & "=? where code=" & myItemCode & " and batchno=?"
                    OcmdSelect2.Parameters.AddWithValue("@bat", txtBatch.Text)
                End If

                OcmdSelect2.ExecuteNonQuery()
                cnn.Close()
                Update_ItemBalance()
            End If
        End If
        ' Items are rewritten only when the type or period differs from the values held in
        ' MyOldBestBeforeType and MyOldBestBefore.
        If setupmodule.Setting.BestBeforeDayMonthItemWise = "Y" Then
            If MyOldBestBeforeType <> TxtBestBeforeType.Text Or MyOldBestBefore <> TxtBestBefore.Text Then
                cnn.Open()
                OcmdSelect2 = New OleDbCommand
                OcmdSelect2.Connection = cnn
                ' rackno2 gets the period. misc1 keeps characters 1–4 and everything from
                ' character 6, and puts the type letter fifth, so "ABCDXEF" with "M" becomes
                ' "ABCDMEF". SubstringCmd supplies the database's substring function name.
                OcmdSelect2.CommandText = "UPDATE items set rackno2=?,misc1=" & SubstringCmd & "(misc1,1,4)+?+" & SubstringCmd & "(misc1,6,200) where code=" & myItemCode & " "
                OcmdSelect2.Parameters.AddWithValue("@a", Val(TxtBestBefore.Text))
                OcmdSelect2.Parameters.AddWithValue("@b", Mid(TxtBestBeforeType.Text, 1, 1))
                OcmdSelect2.ExecuteNonQuery()
                cnn.Close()
                ' Called only after the items row has changed.
                Call DataTable_Items(myItemCode, "")
            End If
        End If
        Finally
            ' Runs on success and on any exception from Fill or ExecuteNonQuery; closing an
            ' already closed OleDbConnection is allowed.
            cnn.Close()
        End Try
    End Sub
End Class
