Imports System.Data.OleDb

''' <summary>
''' The item master's edit window. The item lists open it to add ("itemadd"), modify ("itemedit")
''' or delete ("itemdel") one item; the callers fill its boxes and the my* codes, and saveform or
''' btnSaveYes then calls itemaddd / itemupdate / itemdelete. The rows are written through
''' item_module's ItemClass, ItemInsert and Item_Update.
''' </summary>
Partial Friend Class itemeditform

    Public meLoadFrom As String
    Public meLoadAs As String
    Public meAsGst As String
    Public lastkeycode As Integer
    Public MyItemCode As Double

    ' Codes picked in the group, category, salt and HSN lists.
    Public myGroupCode As String = String.Empty
    Public myCatgCode As String = String.Empty
    Public mySaltCode As String = String.Empty
    Public myHsnCode As String = String.Empty
    Public myGSTpercent As Double
    Public myOpening As Double

    ' Rate percentages of the chosen group (ItemGroupListForm): rate A to I are worked from
    ' myRateOnBases ("MRP" or purchase rate) when the rate boxes are empty.
    Public myRateOnBases As String = String.Empty
    Public myAper As Double
    Public myBper As Double
    Public myCper As Double
    Public myDper As Double
    Public myEper As Double
    Public myFper As Double
    Public myGper As Double
    Public myHper As Double
    Public myIper As Double

    Public myImagePath As String = String.Empty
    Public MyImageServerPath As String = String.Empty

    ' The item as last read by Fill_ItemDetail; itemupdate keeps its other columns.
    Dim loadedItem As item_module.ItemClass

    Private Sub itemeditform_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        alignlabeltextbox()
        If meLoadAs = "itemadd" AndAlso lblTitle.Text = "ITEM" Then lblTitle.Text = "ADD NEW ITEM"
        If meLoadAs = "itemdel" Then lblTitle.Text = "DELETE ITEM"
    End Sub

    ''' <summary>Lays the label/box pairs out in three columns of rows, the picture at the right.</summary>
    Public Sub alignlabeltextbox()
        Dim boxes() As TextBox = {txtContinue, txtCode, txtBarcode, txtItemName, txtPacking, txtUnit, txtUnit2, txtConversion,
            txtDecimal, txtSmsCode, txtMin, txtGroup, txtCateg1, txtSalt, txtNarco, txtSchdH, txtSchh1,
            txtSalVat, txtPurVat, txtSalTax, txtPurTax, txtSalInEx, txtPurInEx, TxtVatGST, txtGstType, txtItemType,
            txtHSNSAC, txtIGSt, txtSgst, txtCgst, txtMRP, txtPRate, txtRateA, txtRateB, txtRateC, txtRateD, txtRateE,
            txtRateF, txtRateG, txtRateH, txtRateI, txtRemark1, txtRemark2}
        Dim perColumn As Integer = CInt(Math.Ceiling(boxes.Length / 3))
        For i As Integer = 0 To boxes.Length - 1
            Dim col As Integer = i \ perColumn
            Dim row As Integer = i Mod perColumn
            Dim lbl As Control = panelMain.Controls("lbl" & boxes(i).Name.Substring(3))
            Dim x As Integer = 8 + col * 280
            Dim y As Integer = 8 + row * 26
            If lbl IsNot Nothing Then lbl.Location = New Point(x, y + 3)
            boxes(i).Location = New Point(x + 95, y)
        Next
        Image1.Location = New Point(8 + 3 * 280, 8)
    End Sub

    ''' <summary>
    ''' Shows the question panel the caller names ("save" or "delete") with the shadow panel
    ''' 15 pixels below and right of it, as the other forms' Shadow does.
    ''' </summary>
    Public Sub Shadow(ByVal pnl As String)
        Dim target As Panel = Nothing
        If pnl = "save" Then
            target = panelSave
        ElseIf pnl = "delete" Then
            target = panelDelete
        End If
        If target Is Nothing Then Exit Sub
        target.Visible = True
        panelShadow.Size = target.Size
        panelShadow.Left = target.Left + 15
        panelShadow.Top = target.Top + 15
        panelShadow.Visible = True
        panelShadow.BringToFront()
        target.BringToFront()
    End Sub

    Private Sub HideShadow()
        panelSave.Visible = False
        panelDelete.Visible = False
        panelShadow.Visible = False
    End Sub

    ''' <summary>Shows the item of the given code; loaded, when given, is used instead of a fresh read.</summary>
    Public Sub Fill_ItemDetail(ByVal code As Double, ByVal loaded As item_module.ItemClass)
        If loaded Is Nothing Then loaded = GetItemDetailsAsClass(code)
        loadedItem = loaded
        MyItemCode = code
        With loaded
            txtContinue.Text = .Status
            txtCode.Text = .CodeName
            txtBarcode.Text = .Barcode
            txtItemName.Text = .Billname
            txtPacking.Text = .Packing
            txtUnit.Text = .Unit
            txtUnit2.Text = .Unit2
            txtConversion.Text = .Pack
            txtDecimal.Text = .Decimal
            txtSmsCode.Text = .Smscode
            txtMin.Text = .Minimum
            txtNarco.Text = .Narco
            txtSchdH.Text = .Schh
            txtSchh1.Text = .Schh1
            myGroupCode = .Gcode
            myCatgCode = .Gcode2
            mySaltCode = .Gcode3
            txtGroup.Text = SupportName(.Gcode)
            txtCateg1.Text = SupportName(.Gcode2)
            txtSalt.Text = SupportName(.Gcode3)
            txtSalVat.Text = Format(.Taxes.Saltax, "0.00")
            txtPurVat.Text = Format(.Taxes.Purtax, "0.00")
            txtSalTax.Text = .Taxes.Taxl
            txtPurTax.Text = .Taxes.Taxc
            txtSalInEx.Text = .Taxes.Salinex
            txtPurInEx.Text = .Taxes.Purinex
            txtGstType.Text = .Taxes.Gsttype
            txtItemType.Text = .Taxes.Itemtype
            txtIGSt.Text = Format(.Taxes.Igst, "0.00")
            txtSgst.Text = Format(.Taxes.Sgst, "0.00")
            txtCgst.Text = Format(.Taxes.Cgst, "0.00")
            myHsnCode = .Taxes.Hsn
            txtHSNSAC.Text = HsnText(.Taxes.Hsn)
            txtMRP.Text = Format(.Rates.Mrp, "0.00")
            txtPRate.Text = Format(.Rates.Prate, "0.00")
            txtRateA.Text = Format(.Rates.Ratea, "0.00")
            txtRateB.Text = Format(.Rates.Rateb, "0.00")
            txtRateC.Text = Format(.Rates.Ratec, "0.00")
            txtRateD.Text = Format(.Rates.Rated, "0.00")
            txtRateE.Text = Format(.Rates.Ratee, "0.00")
            txtRateF.Text = Format(.Rates.Ratef, "0.00")
            txtRateG.Text = Format(.Rates.Rateg, "0.00")
            txtRateH.Text = Format(.Rates.Rateh, "0.00")
            txtRateI.Text = Format(.Rates.Ratei, "0.00")
            myOpening = .Balances.Opening
            MyImageServerPath = .ImgServer
        End With
    End Sub

    ' Name of a group, category or salt code, from the support table the lists read.
    Private Function SupportName(ByVal code As String) As String
        If String.IsNullOrEmpty(code) OrElse dtSupportAll Is Nothing Then Return String.Empty
        For Each r As DataRow In dtSupportAll.Select("code='" & code.Replace("'", "''") & "'")
            Return r("sname") & String.Empty
        Next
        Return String.Empty
    End Function

    ' HSN/SAC text of the id kept in the item's hsn column.
    Private Function HsnText(ByVal id As String) As String
        If Val(id) = 0 OrElse hsnDt Is Nothing Then Return String.Empty
        For Each r As DataRow In hsnDt.Select("id=" & Val(id))
            Return r("code") & String.Empty
        Next
        Return String.Empty
    End Function

    ' Copies the boxes into the item, leaving the item's other columns as they were.
    Private Sub ReadBoxes(ByVal item As item_module.ItemClass)
        With item
            .Compcode = compid
            .Status = IIf(Trim(txtContinue.Text) = "", "Yes", Trim(txtContinue.Text))
            .CodeName = IIf(Trim(txtCode.Text) = "", Trim(txtItemName.Text), Trim(txtCode.Text))
            .Barcode = Trim(txtBarcode.Text)
            .Billname = Trim(txtItemName.Text)
            .Product = Replace(ReplaceSpecialCharWithBlank(Trim(txtItemName.Text)), " ", "")
            .Packing = Trim(txtPacking.Text)
            .Unit = Trim(txtUnit.Text)
            .Unit2 = Trim(txtUnit2.Text)
            .Pack = Val(txtConversion.Text)
            .Decimal = Val(txtDecimal.Text)
            .Smscode = Trim(txtSmsCode.Text)
            .Minimum = Val(txtMin.Text)
            .Narco = Trim(txtNarco.Text)
            .Schh = Trim(txtSchdH.Text)
            .Schh1 = Trim(txtSchh1.Text)
            .Gcode = myGroupCode
            .Gcode2 = myCatgCode
            .Gcode3 = mySaltCode
            .Taxes.Taxl = Trim(txtSalTax.Text)
            .Taxes.Taxc = Trim(txtPurTax.Text)
            .Taxes.Saltax = Val(txtSalVat.Text)
            .Taxes.Purtax = Val(txtPurVat.Text)
            .Taxes.Salinex = Trim(txtSalInEx.Text)
            .Taxes.Purinex = Trim(txtPurInEx.Text)
            .Taxes.Gsttype = Trim(txtGstType.Text)
            .Taxes.Itemtype = Trim(txtItemType.Text)
            .Taxes.Igst = Val(txtIGSt.Text)
            .Taxes.Sgst = Val(txtSgst.Text)
            .Taxes.Cgst = Val(txtCgst.Text)
            .Taxes.Hsn = myHsnCode
            .Rates.Mrp = Val(txtMRP.Text)
            .Rates.Prate = Val(txtPRate.Text)
            .Rates.Ratea = GroupRate(txtRateA, myAper)
            .Rates.Rateb = GroupRate(txtRateB, myBper)
            .Rates.Ratec = GroupRate(txtRateC, myCper)
            .Rates.Rated = GroupRate(txtRateD, myDper)
            .Rates.Ratee = GroupRate(txtRateE, myEper)
            .Rates.Ratef = GroupRate(txtRateF, myFper)
            .Rates.Rateg = GroupRate(txtRateG, myGper)
            .Rates.Rateh = GroupRate(txtRateH, myHper)
            .Rates.Ratei = GroupRate(txtRateI, myIper)
            .ImgServer = MyImageServerPath
            .Cmby = EncryptDecrypt.EncryptData(currentuserNAME)
            .Cmdt = EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss"))
        End With
    End Sub

    ' A rate box left at 0 takes the group's percentage of MRP (or of the purchase rate).
    Private Function GroupRate(ByVal box As TextBox, ByVal percent As Double) As Double
        If Val(box.Text) <> 0 OrElse percent = 0 Then Return Val(box.Text)
        Dim base As Double = IIf(UCase(myRateOnBases) = "MRP", Val(txtMRP.Text), Val(txtPRate.Text))
        Return Math.Round(base * percent / 100, 2)
    End Function

    ''' <summary>Inserts the item as a new code; MyItemCode holds the code afterwards.</summary>
    Public Sub itemaddd()
        Dim item As New item_module.ItemClass
        NewItemDefaults(item)
        ReadBoxes(item)
        item.Code = new_ItemCode()
        item.Balances.Opening = myOpening
        item.Balances.Balance = myOpening
        ItemInsert(item)
        MyItemCode = Val(item.Code)
        SaveImage()
    End Sub

    ' The columns the window has no box for, set as DataTransferAll's item import sets them, so
    ' that ItemInsert binds no empty parameter; one zero balance per store.
    Private Sub NewItemDefaults(ByVal ss As item_module.ItemClass)
        ss.Online = "Yes" : ss.Barcode2 = "" : ss.Maximum = 0 : ss.Rackno = ""
        ss.Taxes.Sgstinex = "Exclusive S/R" : ss.Taxes.Pgstinex = "Exclusive S/R"
        ss.Rates.Lprate = 0 : ss.Lbt = 0
        ss.Ceby = EncryptDecrypt.EncryptData(currentuserNAME)
        ss.Cedt = EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss"))
        ss.Edt = Now.Date : ss.Tqty = 0
        ss.TerHed = "" : ss.Images = ""
        With ss.Balances
            .Freeope = 0 : .Freebal = 0 : .O_y = 0 : .B_y = 0
            .O_a = 0 : .O_b = 0 : .O_c = 0 : .O_d = 0 : .B_a = 0 : .B_b = 0 : .B_c = 0 : .B_d = 0
            .Fo_a = 0 : .Fo_b = 0 : .Fo_c = 0 : .Fo_d = 0 : .Fb_a = 0 : .Fb_b = 0 : .Fb_c = 0 : .Fb_d = 0
        End With
        ss.SecondType = "NO" : ss.SecondName = ""
        ss.Sec1 = "" : ss.Sec2 = "" : ss.Sec3 = "" : ss.Sec4 = "" : ss.Sec5 = ""
        ss.Sec6 = "" : ss.Sec7 = "" : ss.Sec8 = "" : ss.Sec9 = "" : ss.Sec10 = ""
        ss.Syncs = "N" : ss.Fixdis = 0 : ss.Fixdis1 = 0 : ss.Salvdis = 0 : ss.Salvdis1 = 0
        ss.Saldis = 0 : ss.Onqty = 0 : ss.Salfix = 0 : ss.Halfsche = "ALLOWED" : ss.Purdis = 0
        ss.Deal = 0 : ss.Free = 0 : ss.QtrSche = "EXACT" : ss.Bedyn = "NO" : ss.Salexi = 0
        ss.Misc1 = "YPGPD" & Space(200) : ss.Misc5 = "" : ss.Misc6 = "" : ss.Rackno2 = 0 : ss.Extra = 0
        For Each drr As DataRow In dtSupportAll.Select("sgcode='GODWON' and scode<>'Z' and scode<>'Y'", "scode")
            Dim st As New StoreWiseItemBalanceClass
            st.Store = drr("scode") & String.Empty
            st.STO = 0 : st.STOF = 0 : st.STQ = 0 : st.STF = 0
            ss.StoreBalance.Add(st)
        Next
    End Sub

    ''' <summary>Writes the boxes over the item MyItemCode.</summary>
    Public Sub itemupdate()
        Dim item As item_module.ItemClass = loadedItem
        If item Is Nothing Then item = GetItemDetailsAsClass(MyItemCode)
        ReadBoxes(item)
        item.Code = MyItemCode
        Item_Update(item)
        SaveImage()
    End Sub

    ''' <summary>Deletes the item MyItemCode from the current company database.</summary>
    Public Sub itemdelete()
        Using con As New OleDbConnection(connectionString)
            con.Open()
            Using cmd As New OleDbCommand("delete from items where code=?", con)
                cmd.Parameters.AddWithValue("@code", MyItemCode)
                cmd.ExecuteNonQuery()
            End Using
        End Using
        For Each r As DataRow In itemDt.Select("code=" & MyItemCode)
            r.Delete()
        Next
        itemDt.AcceptChanges()
    End Sub

    ' The picked picture is kept next to the program under the item's code.
    Private Sub SaveImage()
        If myImagePath = "" OrElse Image1.Image Is Nothing Then Exit Sub
        Dim folder As String = IO.Path.Combine(My.Application.Info.DirectoryPath, "ItemImages")
        IO.Directory.CreateDirectory(folder)
        CompressAndSaveImage(Image1.Image, IO.Path.Combine(folder, MyItemCode & ".jpg"), 80)
    End Sub

    ''' <summary>
    ''' The rest of the save after the optical power matrix was entered: add or update as the form
    ''' was opened, then close.
    ''' </summary>
    Public Sub btnPowerSave_RestProcess()
        HideShadow()
        SaveByMode()
        Me.Close()
    End Sub

    Private Sub SaveByMode()
        If meLoadAs = "itemadd" Then
            itemaddd()
        ElseIf meLoadAs = "itemedit" Then
            itemupdate()
        End If
    End Sub

    Public Sub btnSaveYes_Click(sender As Object, e As EventArgs) Handles btnSaveYes.Click
        HideShadow()
        panelMain.Enabled = True
        SaveByMode()
        If meLoadAs = "itemedit" Then Me.Close()
    End Sub

    Private Sub btnSaveNo_Click(sender As Object, e As EventArgs) Handles btnSaveNo.Click
        HideShadow()
        panelMain.Enabled = True
        txtContinue.Focus()
    End Sub

    Private Sub btnDeleteYes_Click(sender As Object, e As EventArgs) Handles btnDeleteYes.Click
        HideShadow()
        itemdelete()
        Me.Close()
    End Sub

    Private Sub btnDeleteNo_Click(sender As Object, e As EventArgs) Handles btnDeleteNo.Click
        HideShadow()
        Me.Close()
    End Sub

    ' Group, category, salt and HSN/SAC are chosen in their lists, opened the way the other
    ' forms open them ("addedititem" / the caller's name); True when a list was opened.
    Private Function OpenPicker(ByVal box As Control) As Boolean
        If box Is txtGroup Then
            Me.Enabled = False
            ShadowForm2.Close()
            ShadowForm2.Show()
            ItemGroupListForm.loadFor = "addedititem"
            ShadowForm2.ShadoAlign(ItemGroupListForm)
            ItemGroupListForm.DGV.Focus()
        ElseIf box Is txtCateg1 Then
            Me.Enabled = False
            categaryListForm.meLoadAs = "addedititem"
            categaryListForm.meLoadFrom = Me
            ShadowForm2.ShadoAlign(categaryListForm)
            categaryListForm.DGV.Focus()
        ElseIf box Is txtSalt Then
            Me.Enabled = False
            SaltListForm.meLoadAs = "addedititem"
            SaltListForm.meLoadFrom = Me.Name
            ShadowForm2.ShadoAlign(SaltListForm)
            SaltListForm.DGV.Focus()
        ElseIf box Is txtHSNSAC Then
            Me.Enabled = False
            hsnIndex = hsnIndex + 1
            newHSNSACList(hsnIndex) = New HsnSacListForm
            newHSNSACList(hsnIndex).meCallFrom = Me.Name
            newHSNSACList(hsnIndex).loadFor = "selecthsn"
            IndexShadow = IndexShadow + 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            newShadowForm(IndexShadow).ShadoAlign(newHSNSACList(hsnIndex))
            newHSNSACList(hsnIndex).Show()
            newHSNSACList(hsnIndex).load_HSNLIST()
            newHSNSACList(hsnIndex).DGV.Focus()
        Else
            Return False
        End If
        Return True
    End Function

    ' mainform's item add disables the main window and shows ShadowForm behind this window,
    ' leaving both to it: closing gives them back.
    Private Sub itemeditform_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If meLoadFrom = mainform.Name Then
            ShadowForm.Close()
            mainform.Enabled = True
            mainform.Activate()
        End If
    End Sub

    ' Enter moves to the next box; Enter on the last box asks to save. Escape closes.
    Private Sub itemeditform_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If panelSave.Visible OrElse panelDelete.Visible Then Exit Sub
        If e.KeyCode = Keys.Escape Then
            e.Handled = True
            Me.Close()
        ElseIf e.KeyCode = Keys.Enter AndAlso TypeOf Me.ActiveControl Is TextBox Then
            e.Handled = True
            e.SuppressKeyPress = True
            If OpenPicker(Me.ActiveControl) Then
                ' The list hands the choice back and re-enables this form.
            ElseIf Me.ActiveControl Is txtRemark2 Then
                panelMain.Enabled = False
                Shadow("save")
                btnSaveYes.Focus()
            Else
                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
            End If
        End If
    End Sub
End Class
