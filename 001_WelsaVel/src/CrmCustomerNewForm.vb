' Adds or edits one row of the customer table through a single data-entry form whose captions and
' visible fields change with the company type (school, petrol pump, optical or general) and with
' the consignee setting. A caller sets meLoadAs to "new" or "modify" and meLoadFrom to say who
' opened it before the form loads; in modify mode it also sets myDr and calls Load_CustomerInfo
' once the form has loaded. Keyboard handlers move between fields and open pick lists, and on the
' last field they show a save prompt whose Yes button calls Add_Customer or Update_Customer. After
' a save or on Escape the form closes and passes the result and focus back to the transaction
' form, the optical detail form or the customer list, as meLoadFrom decides. A separate path
' prints or previews a blank paper version of the form.
Imports System.Data.OleDb
Imports System.Drawing.Printing

Public Class CrmCustomerNewForm
    ''' <summary>
    ''' meLoadAs picks the mode. "new" makes AlignMe propose the next code and makes saving insert a
    ''' row. "modify" makes saving update the row named by cid. Any other value shows the EDIT
    ''' title, but the save button then does nothing. meLoadFrom decides where Escape and a
    ''' successful add return: "transactionform", the optical detail form's Name, or otherwise the
    ''' customer list.
    ''' </summary>
    Public meLoadAs, meLoadFrom As String
    ''' <summary>
    ''' Ledger id stored in the lcode column. Load_CustomerInfo fills it from the row and AlignMe
    ''' clears it. Both save methods turn Nothing into an empty string before writing it.
    ''' </summary>
    Public myLedgerCode As String
    ''' <summary>
    ''' Stored in the mrcode column. AlignMe clears it, Load_CustomerInfo loads it and both save
    ''' methods write it back, turning Nothing into an empty string first.
    ''' </summary>
    Public myMrCode As String
    ''' <summary>
    ''' Customer row to edit. It must be set before Load_CustomerInfo is called, because that method
    ''' reads every column it copies by name, so a row lacking one of them makes that call fail.
    ''' </summary>
    Public myDr As DataRow
    ''' <summary>
    ''' Row id from the cid column. Add_Customer sets it to the new id and Load_CustomerInfo to the
    ''' edited row's id. Update_Customer's WHERE clause, the modify-mode duplicate checks and the
    ''' hand-off to the transaction and optical forms all read it.
    ''' </summary>
    Dim cid As Double
    ''' <summary>
    ''' Becomes "yes" after a successful insert and is never reset in this class. Every later Escape
    ''' therefore still reloads the customer list, or enables and focuses the transaction grid.
    ''' </summary>
    Dim meAddNew As String = String.Empty
    ''' <summary>
    ''' Code text of the record last saved. On Escape back to the customer list it is passed to
    ''' SearchDirect; it stays empty if nothing was saved.
    ''' </summary>
    Dim mySearchName As String = String.Empty
    ''' <summary>
    ''' Outcome of the last Add_Customer or Update_Customer. Each clears it at the start and sets it
    ''' only after the database write, and for updates the grid copy too, finished without an
    ''' exception.
    ''' </summary>
    Dim mySaveOk As Boolean = False

    Public Sub New()
        InitializeComponent()
        ' The MDI parent is set in the constructor, so the form opens as a child window of
        ' MainMdi.
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    ''' <summary>
    ''' Runs AlignMe first and only then binds the state suggestions. AlignMe blanks every field, so
    ''' any record data has to be put in after this handler has run (see Load_CustomerInfo).
    ''' </summary>
    Private Sub CrmCustomerNewForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call AlignMe()
        ledgermodule.StatesCode()
        ' Suggest mode only shows a drop-down of matching entries; text that matches none of them
        ' is still accepted.
        txtState.AutoCompleteMode = AutoCompleteMode.Suggest
        txtState.AutoCompleteSource = AutoCompleteSource.CustomSource
        txtState.AutoCompleteCustomSource = ledgermodule.autoCompleteState

    End Sub
    ''' <summary>
    ''' Lays out the form and resets it to a blank record: size and position, the title and name
    ''' caption by company type, a proposed code in new mode, hidden dialog panels, empty fields,
    ''' and the fields hidden for petrol-pump or consignee setups. btnSaveYes calls it again after a
    ''' plain add, which readies the form for the next entry.
    ''' </summary>
    Private Sub AlignMe()
        Me.Width = 890
        ' Petrol-pump setups use only a few fields, so the form is cut to 180 pixels high; the
        ' unused fields are hidden further down.
        If InStr(comptype, "PETROL PUMP") > 0 Then
            Me.Height = 180
        Else
            Me.Height = 560
        End If

        ' Centres the 890-pixel form in the main window area. With mainwidth 1366, Left becomes
        ' (1366 - 890) / 2 = 238.
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight - Me.Height) / 2
        panelMain.Left = 0
        ' The main panel starts just under the title label and fills the rest of the form's height
        ' and width.
        panelMain.Top = lblTitle.Height
        panelMain.Height = Me.Height - panelMain.Top
        panelMain.Width = Me.Width


        Dim cn As New OleDbConnection
        Dim da As OleDbDataAdapter
        Dim ds As DataSet
        Dim strsql As String
        cn.ConnectionString = connectionString
        cn.Open()

        ' IIf evaluates every branch but uses only the chosen text. The school and petrol-pump
        ' tests here are exact matches, while the layout code below only checks that comptype
        ' contains "PETROL PUMP".
        Label6.Text = IIf(comptype = "SCHOOL", "Student Name  :", IIf(comptype = "PETROL PUMP", "Vehicle No.   :", IIf(setupmodule.Setting.CRMasConsignee = "Y", "Consignee Name:", "Customer Name :")))
        If meLoadAs = "new" Then
            lblTitle.Text = "ADD " & IIf(comptype = "SCHOOL", "STUDENT", IIf(comptype = "PETROL PUMP", "VEHICLE", IIf(setupmodule.Setting.CRMasConsignee = "Y", "CONSIGNEE  ", "CUSTOMER")))
            ' Proposes the next code as the highest stored code plus one: a top code of 10045
            ' gives 10046, and an empty table gives 10001. This is only a default;
            ' txtCode_Validating checks whatever code is finally typed.
            strsql = "select top 1 code from customer order by code desc"
            da = New OleDbDataAdapter(strsql, cn)
            ds = New DataSet
            da.Fill(ds, "cust")
            If ds.Tables("cust").Rows.Count > 0 Then
                ' Val reads only the leading number of the stored code, so a code with no leading
                ' digits counts as 0 and the proposal becomes 1.
                txtCode.Text = Val(ds.Tables("cust").Rows(0)("code")) + 1
            Else
                txtCode.Text = "10001"
            End If

            txtDateAdd.Text = Format(Today, "dd-MM-yyyy")

        Else
            lblTitle.Text = "EDIT " & IIf(comptype = "SCHOOL", "STUDENT", IIf(comptype = "PETROL PUMP", "VEHICLE", IIf(setupmodule.Setting.CRMasConsignee = "Y", "CONSIGNEE  ", "CUSTOMER")))
        End If
        ' The connection is only needed for the code lookup above, so it is closed before the
        ' layout work below.
        cn.Close()

        ' The save, print and message panels are centred on the form and hidden; Shadow later
        ' shows one of them with its drop shadow.
        panelSave.Left = (Me.Width - panelSave.Width) / 2
        panelSave.Top = (Me.Height - panelSave.Height) / 2
        panelSave.Visible = False

        panelPrint.Left = (Me.Width - panelPrint.Width) / 2
        panelPrint.Top = (Me.Height - panelPrint.Height) / 2
        panelPrint.Visible = False

        panelMessage.Left = (Me.Width - panelMessage.Width) / 2
        panelMessage.Top = (Me.Height - panelMessage.Height) / 2
        panelMessage.Visible = False

        ' Clearing every field here is what lets AlignMe also serve as the reset after a save.
        ' txtMarried is set to UN-MARRIED; when that changes its text, txtMarried_TextChanged
        ' clears and disables the anniversary date.
        panelShadow.Visible = False
        txtCname.Text = ""
        txtMobile.Text = ""
        txtPhone.Text = ""
        txtEmail.Text = ""
        txtFname.Text = ""
        txtAdd1.Text = ""
        txtAdd2.Text = ""
        txtCity.Text = ""
        TxtPincode.Text = ""
        txtState.Text = ""
        txtCountry.Text = ""
        txtLedger.Text = ""
        myLedgerCode = ""
        txtSalMan.Text = ""
        myMrCode = ""
        txtDOB.Text = ""
        txtMarried.Text = "UN-MARRIED"
        txtAnnDate.Text = ""
        txtDateAdd.Text = Format(Today, "dd-MM-yyyy")
        txtQuery1.Text = ""
        txtQuery2.Text = ""
        txtQuery3.Text = ""

        txtQuery1.AutoCompleteMode = AutoCompleteMode.Suggest
        txtQuery1.AutoCompleteSource = AutoCompleteSource.CustomSource
        ' Query1 suggests from ledgermodule.autoCompleteDescCrm. Query2 and Query3 get no
        ' suggestion list and offer only the space-key pick lists.
        txtQuery1.AutoCompleteCustomSource = ledgermodule.autoCompleteDescCrm
        ' Petrol-pump layout: the ledger label and box move up into the e-mail row, and the print,
        ' SMS and e-mail links and most fields are hidden. The status, code, name, mobile and
        ' ledger boxes stay visible.
        If InStr(comptype, "PETROL PUMP") > 0 Then
            Label1.Top = Label19.Top
            txtLedger.Top = txtEmail.Top
            linkPrint.Visible = False

            Label2.Visible = False
            txtPhone.Visible = False
            linkSms.Visible = False
            Label19.Visible = False
            txtEmail.Visible = False
            linkEmail.Visible = False

            Label14.Visible = False
            txtFname.Visible = False
            Label3.Visible = False
            txtAdd1.Visible = False
            Label4.Visible = False
            txtAdd2.Visible = False
            Label5.Visible = False
            txtCity.Visible = False
            Label12.Visible = False
            txtState.Visible = False
            Label13.Visible = False
            txtCountry.Visible = False
            Label9.Visible = False
            txtSalMan.Visible = False
            Label8.Visible = False
            txtDOB.Visible = False
            Label7.Visible = False
            txtMarried.Visible = False
            Label15.Visible = False
            txtAnnDate.Visible = False
            Label16.Visible = False
            txtDateAdd.Visible = False
            Label17.Visible = False
            txtQuery1.Visible = False
            Label21.Visible = False
            txtQuery2.Visible = False
            Label22.Visible = False
            txtQuery3.Visible = False
        Else
            ' Consignee setups reuse fields for other data. Fname is captioned as the PAN number,
            ' Query1 as the ECC number and Query2 as the GSTIN, while the salesman, birth,
            ' marriage, anniversary and entry-date fields are hidden. The values still go to the
            ' same columns: fname, dsc and mf1.
            If setupmodule.Setting.CRMasConsignee = "Y" Then
                Label14.Text = "PAN Number    :"
                Label9.Visible = False
                txtSalMan.Visible = False
                Label8.Visible = False
                txtDOB.Visible = False
                Label7.Visible = False
                txtMarried.Visible = False
                Label15.Visible = False
                txtAnnDate.Visible = False
                Label16.Visible = False
                txtDateAdd.Visible = False

                Label17.Text = "ECC Number    :"
                Label21.Text = "GSTIN         :"
            End If
        End If
    End Sub
    ''' <summary>
    ''' Copies myDr into the boxes for editing. Call it after the form has loaded, since the Load
    ''' handler's AlignMe blanks every box, and set myDr first. Text columns are joined with
    ''' String.Empty so that a DBNull becomes an empty string instead of raising an error.
    ''' </summary>
    Public Sub Load_CustomerInfo()
        ' cid is read without a null check; it names the row that Update_Customer will later
        ' rewrite.
        cid = myDr("cid")
        txtStatus.Text = myDr("status") & String.Empty
        txtCode.Text = myDr("code") & String.Empty
        txtCname.Text = myDr("cname") & String.Empty
        txtMobile.Text = myDr("mobile") & String.Empty
        txtPhone.Text = myDr("phone") & String.Empty
        txtEmail.Text = myDr("email") & String.Empty
        txtFname.Text = myDr("fname") & String.Empty
        txtAdd1.Text = myDr("add1") & String.Empty
        txtAdd2.Text = myDr("add2") & String.Empty
        txtCity.Text = myDr("city") & String.Empty
        ' The pincode is kept in the mf3 column, the same one both save methods write it to.
        TxtPincode.Text = myDr("mf3") & String.Empty
        txtState.Text = myDr("state") & String.Empty
        txtCountry.Text = myDr("country") & String.Empty
        myLedgerCode = myDr("lcode") & String.Empty
        ' Only the ledger id is stored, so the ledger's display name is looked up in ledgername by
        ' id. An empty id, or an id with no matching row, leaves txtLedger as AlignMe cleared it.
        If myLedgerCode.Length > 0 Then
            Dim cn As New OleDbConnection
            cn.ConnectionString = connectionString
            cn.Open()
            Dim strSql As String
            Dim da As OleDbDataAdapter
            Dim ds As DataSet
            strSql = "select lname from ledgername where id=?"
            ds = New DataSet
            da = New OleDbDataAdapter(strSql, cn)
            ' OleDb binds ? placeholders by position, so the parameter name here is only a label.
            da.SelectCommand.Parameters.AddWithValue("@id", myLedgerCode)
            da.Fill(ds, "led")
            cn.Close()
            If ds.Tables("led").Rows.Count > 0 Then
                txtLedger.Text = ds.Tables("led").Rows(0)("lname").ToString
            End If
        End If
        myMrCode = myDr("mrcode") & String.Empty
        ' Dates are shown as dd-MM-yyyy, and a null date shows as an empty box, which the save
        ' methods turn back into DBNull.
        If Not IsDBNull(myDr("dob")) Then
            txtDOB.Text = Format(myDr("dob"), "dd-MM-yyyy")
        Else
            txtDOB.Text = ""
        End If
        ' Setting this text runs txtMarried_TextChanged, which clears the anniversary box when the
        ' value is UN-MARRIED. The anniversary date is loaded after this line, so that clearing
        ' never wipes the stored date.
        txtMarried.Text = myDr("married")
        If Not IsDBNull(myDr("anndate")) Then
            txtAnnDate.Text = Format(myDr("anndate"), "dd-MM-yyyy")
        Else
            txtAnnDate.Text = ""
        End If
        If Not IsDBNull(myDr("edate")) Then
            txtDateAdd.Text = Format(myDr("edate"), "dd-MM-yyyy")
        Else
            txtDateAdd.Text = ""
        End If
        ' Query1, Query2 and Query3 map to the dsc, mf1 and mf2 columns, the same mapping the save
        ' methods use.
        txtQuery1.Text = myDr("dsc") & String.Empty
        txtQuery2.Text = myDr("mf1") & String.Empty
        txtQuery3.Text = myDr("mf2") & String.Empty

    End Sub
    ''' <summary>
    ''' Shared highlight for every text box: the focused box turns white on blue, and txtCname_Leave
    ''' restores blue on white smoke. sender is typed Object, so these property sets are resolved
    ''' late, at run time.
    ''' </summary>
    Private Sub txtCname_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCname.Enter, txtCode.Enter, txtMobile.Enter, txtPhone.Enter, txtEmail.Enter, txtFname.Enter, txtAdd1.Enter, txtAdd2.Enter, txtCity.Enter, txtState.Enter, txtQuery2.Enter, txtQuery3.Enter, txtCountry.Enter, txtQuery1.Enter, txtDOB.Enter, txtMarried.Enter, txtAnnDate.Enter, txtDateAdd.Enter, txtLedger.Enter, txtSalMan.Enter, txtStatus.Enter, TxtPincode.Enter
        sender.ForeColor = Color.White
        sender.BackColor = Color.Blue


    End Sub
    Private Sub txtCname_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCname.Leave, txtCode.Leave, txtMobile.Leave, txtPhone.Leave, txtEmail.Leave, txtFname.Leave, txtAdd1.Leave, txtAdd2.Leave, txtCity.Leave, txtState.Leave, txtQuery2.Leave, txtQuery3.Leave, txtCountry.Leave, txtQuery1.Leave, txtDOB.Leave, txtMarried.Leave, txtAnnDate.Leave, txtDateAdd.Leave, txtLedger.Leave, txtSalMan.Leave, txtStatus.Leave, TxtPincode.Leave
        sender.ForeColor = Color.Blue
        sender.BackColor = Color.WhiteSmoke
    End Sub
    ''' <summary>
    ''' One key handler serves every box and relies on TabIndex order: 0 is the first field and 21
    ''' the last. Up steps back, Down or Enter steps forward, and Enter on the last field or
    ''' PageDown opens the save prompt. Escape closes the form and returns to whichever form opened
    ''' it.
    ''' </summary>
    Private Sub txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCname.KeyDown, txtCode.KeyDown, txtMobile.KeyDown, txtEmail.KeyDown, txtFname.KeyDown, txtAdd1.KeyDown, txtAdd2.KeyDown, txtCity.KeyDown, txtState.KeyDown, txtCountry.KeyDown, txtQuery2.KeyDown, txtQuery3.KeyDown, txtQuery1.KeyDown, txtDOB.KeyDown, txtMarried.KeyDown, txtAnnDate.KeyDown, txtDateAdd.KeyDown, txtStatus.KeyDown, txtPhone.KeyDown, txtLedger.KeyDown, txtSalMan.KeyDown, TxtPincode.KeyDown

        ' On the controls with TabIndex 0 and 15, ChangeTextForAll receives txtStatus or
        ' txtMarried, together with the comma list of allowed values for that box.
        If sender.TabIndex = 0 Then
            Call ChangeTextForAll(Me, e.KeyCode, txtStatus, "ACTIVE,DEACTIVE,CONVERTED")
        ElseIf sender.TabIndex = 15 Then
            Call ChangeTextForAll(Me, e.KeyCode, txtMarried, "UN-MARRIED,MARRIED")
        End If
        ' Each branch closes this form and ShadowForm3, then re-enables the form named by
        ' meLoadFrom and gives it focus.
        If e.KeyCode = Keys.Escape Then
            If meLoadFrom = "transactionform" Then
                Me.Close()
                ShadowForm3.Close()

                newTranForm(TFindex).Enabled = True
                ' After an add, the transaction grid is enabled and focused; otherwise focus goes
                ' back to the transaction form's first general field.
                If meAddNew = "yes" Then
                    newTranForm(TFindex).DGV.Enabled = True
                    newTranForm(TFindex).DGV.Focus()
                Else
                    newTranForm(TFindex).txtGeneral1.Focus()
                End If
            ElseIf meLoadFrom = OpticalDetailForm.Name Then
                Me.Close()
                ShadowForm3.Close()
                OpticalDetailForm.Enabled = True
                OpticalDetailForm.txtPatName.Focus()
            Else
                Me.Close()
                ShadowForm3.Close()
                CrmCustomerListForm.Enabled = True
                ' If anything was added, the list and the vehicle table are reloaded first, and
                ' then the list is searched for the last saved code. With nothing saved,
                ' mySearchName is empty.
                If meAddNew = "yes" Then
                    CrmCustomerListForm.Load_Customers()
                    ledgermodule.DataTable_VehicleNo()
                End If
                CrmCustomerListForm.SearchDirect(mySearchName)
                CrmCustomerListForm.DGV.Focus()
            End If
        End If
        ' SendKeys sends Shift+Tab or Tab, so moves follow the TabIndex order of the controls that
        ' can take focus, and hidden fields are skipped.
        If e.KeyCode = Keys.Up And sender.TabIndex > 0 Then
            SendKeys.Send("+{Tab}")
        ElseIf (e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter) And sender.TabIndex < 21 Then
            SendKeys.Send("{Tab}")
        ElseIf (e.KeyCode = Keys.Enter And sender.TabIndex = 21) Or e.KeyCode = Keys.Next Then
            panelMain.Enabled = False
            Call Shadow("save")
            btnSaveYes.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Pressing space in an empty City box opens a pick list instead of typing a space. The list is
    ''' a SelectionListTemproryForm over the city column of customer, with myGroupBy "yes", and it
    ''' returns to txtCity. sltIndex and IndexShadow are incremented so that the list and its
    ''' ShadowForm get fresh slots in the shared arrays. A space after other text is typed normally.
    ''' </summary>
    Private Sub txtCity_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCity.KeyPress
        If Asc(e.KeyChar) = 32 Then
            If txtCity.Text.Trim.Length = 0 Then
                Me.Enabled = False
                sltIndex = sltIndex + 1
                newSelectionListForm(sltIndex) = New SelectionListTemproryForm
                newSelectionListForm(sltIndex).meLoadAs = Me.Name
                newSelectionListForm(sltIndex).meLoadFrom = Me
                newSelectionListForm(sltIndex).myFieldName = "city"
                newSelectionListForm(sltIndex).myTableName = "customer"
                newSelectionListForm(sltIndex).myGroupBy = "yes"
                newSelectionListForm(sltIndex).meFocusTo = txtCity
                newSelectionListForm(sltIndex).lblTitle.Text = "SELECT CITY"

                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm
                newShadowForm(IndexShadow).Show()
                newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
                newSelectionListForm(sltIndex).DGV.Focus()
                ' Marks the space as handled so it is not entered into the box.
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same pick list as for City, over the state column and returning to txtState.
    ''' </summary>
    Private Sub txtState_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtState.KeyPress
        If Asc(e.KeyChar) = 32 Then
            If txtState.Text.Trim.Length = 0 Then
                Me.Enabled = False
                sltIndex = sltIndex + 1
                newSelectionListForm(sltIndex) = New SelectionListTemproryForm
                newSelectionListForm(sltIndex).meLoadAs = Me.Name
                newSelectionListForm(sltIndex).meLoadFrom = Me
                newSelectionListForm(sltIndex).myFieldName = "state"
                newSelectionListForm(sltIndex).myTableName = "customer"
                newSelectionListForm(sltIndex).myGroupBy = "yes"
                newSelectionListForm(sltIndex).meFocusTo = txtState
                newSelectionListForm(sltIndex).lblTitle.Text = "SELECT STATE"

                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm
                newShadowForm(IndexShadow).Show()
                newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
                newSelectionListForm(sltIndex).DGV.Focus()
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same pick list, over the country column and returning to txtCountry.
    ''' </summary>
    Private Sub txtCountry_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCountry.KeyPress, TxtPincode.KeyPress
        If Asc(e.KeyChar) = 32 Then
            If txtCountry.Text.Trim.Length = 0 Then
                Me.Enabled = False
                sltIndex = sltIndex + 1
                newSelectionListForm(sltIndex) = New SelectionListTemproryForm
                newSelectionListForm(sltIndex).meLoadAs = Me.Name
                newSelectionListForm(sltIndex).meLoadFrom = Me
                newSelectionListForm(sltIndex).myFieldName = "country"
                newSelectionListForm(sltIndex).myTableName = "customer"
                newSelectionListForm(sltIndex).myGroupBy = "yes"
                newSelectionListForm(sltIndex).meFocusTo = txtCountry
                newSelectionListForm(sltIndex).lblTitle.Text = "SELECT COUNTRY"

                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm
                newShadowForm(IndexShadow).Show()
                newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
                newSelectionListForm(sltIndex).DGV.Focus()
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Any key except Escape or Enter opens a ledger search window instead of typing. The key
    ''' itself becomes the starting search text through lblSearch and DirectSerch. The window gets
    ''' this form's Name as meLoadAs and is loaded with saveformload(real).
    ''' </summary>
    Private Sub txtLedger_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLedger.KeyPress
        ' Escape (27) and Enter (13) never open the search; Enter is handled below only in
        ' petrol-pump setups.
        If Asc(e.KeyChar) <> 27 And Asc(e.KeyChar) <> 13 Then
            Me.Enabled = False
            Me.Focus()
            real = "C6"
            IndexShadow = IndexShadow + 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            ledIndex = ledIndex + 1
            newLedgerForm(ledIndex) = New ledgerform
            newLedgerForm(ledIndex).meLoadAs = Me.Name
            newShadowForm(IndexShadow).ShadoAlign(newLedgerForm(ledIndex))
            newLedgerForm(ledIndex).saveformload(Trim(real))
            newLedgerForm(ledIndex).DGV.Focus()
            newLedgerForm(ledIndex).lblSearch.Text = e.KeyChar
            newLedgerForm(ledIndex).DirectSerch()
            e.Handled = True
        ElseIf Asc(e.KeyChar) = 13 And InStr(comptype, "PETROL PUMP") > 0 Then
            panelMain.Enabled = False
            Call Shadow("save")
            btnSaveNo.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Text that IsDate rejects is wiped when the box loses focus. The saves therefore only meet an
    ''' empty box or a parseable date, and they store an empty box as DBNull.
    ''' </summary>
    Private Sub txtDOB_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDOB.Validating
        If IsDate(txtDOB.Text) = False Then
            txtDOB.Text = ""
        End If
    End Sub
    Private Sub txtAnnDate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAnnDate.Validating
        If IsDate(txtAnnDate.Text) = False Then
            txtAnnDate.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Same rule for the entry date. Because the save methods check IsDate again, an empty entry
    ''' date is stored as null.
    ''' </summary>
    Private Sub txtDateAdd_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDateAdd.Validating
        If IsDate(txtDateAdd.Text) = False Then
            txtDateAdd.Text = ""
        End If
    End Sub


    ''' <summary>
    ''' Space in an empty Query1 box lists the stored dsc values. Query2 and Query3 below do the
    ''' same for mf1 and mf2.
    ''' </summary>
    Private Sub txtQuery1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtQuery1.KeyPress
        If Asc(e.KeyChar) = 32 Then
            If txtQuery1.Text.Trim.Length = 0 Then
                Me.Enabled = False
                sltIndex = sltIndex + 1
                newSelectionListForm(sltIndex) = New SelectionListTemproryForm
                newSelectionListForm(sltIndex).meLoadAs = Me.Name
                newSelectionListForm(sltIndex).meLoadFrom = Me
                newSelectionListForm(sltIndex).myFieldName = "dsc"
                newSelectionListForm(sltIndex).myTableName = "customer"
                newSelectionListForm(sltIndex).myGroupBy = "yes"
                newSelectionListForm(sltIndex).meFocusTo = txtQuery1
                newSelectionListForm(sltIndex).lblTitle.Text = "SELECT QUERY1"

                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm
                newShadowForm(IndexShadow).Show()
                newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
                newSelectionListForm(sltIndex).DGV.Focus()
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Pick list over the mf1 column, returning to txtQuery2.
    ''' </summary>
    Private Sub txtQuery2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtQuery2.KeyPress
        If Asc(e.KeyChar) = 32 Then
            If txtQuery2.Text.Trim.Length = 0 Then
                Me.Enabled = False
                sltIndex = sltIndex + 1
                newSelectionListForm(sltIndex) = New SelectionListTemproryForm
                newSelectionListForm(sltIndex).meLoadAs = Me.Name
                newSelectionListForm(sltIndex).meLoadFrom = Me
                newSelectionListForm(sltIndex).myFieldName = "mf1"
                newSelectionListForm(sltIndex).myTableName = "customer"
                newSelectionListForm(sltIndex).myGroupBy = "yes"
                newSelectionListForm(sltIndex).meFocusTo = txtQuery2
                newSelectionListForm(sltIndex).lblTitle.Text = "SELECT QUERY2"

                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm
                newShadowForm(IndexShadow).Show()
                newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
                newSelectionListForm(sltIndex).DGV.Focus()
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Pick list over the mf2 column, returning to txtQuery3.
    ''' </summary>
    Private Sub txtQuery3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtQuery3.KeyPress
        If Asc(e.KeyChar) = 32 Then
            If txtQuery3.Text.Trim.Length = 0 Then
                Me.Enabled = False
                sltIndex = sltIndex + 1
                newSelectionListForm(sltIndex) = New SelectionListTemproryForm
                newSelectionListForm(sltIndex).meLoadAs = Me.Name
                newSelectionListForm(sltIndex).meLoadFrom = Me
                newSelectionListForm(sltIndex).myFieldName = "mf2"
                newSelectionListForm(sltIndex).myTableName = "customer"
                newSelectionListForm(sltIndex).myGroupBy = "yes"
                newSelectionListForm(sltIndex).meFocusTo = txtQuery3
                newSelectionListForm(sltIndex).lblTitle.Text = "SELECT QUERY3"

                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm
                newShadowForm(IndexShadow).Show()
                newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
                newSelectionListForm(sltIndex).DGV.Focus()
                e.Handled = True
            End If
        End If
    End Sub


    ''' <summary>
    ''' Inserts the form's contents as a new customer row. The new cid is the highest stored cid
    ''' plus one, so a top cid of 230 gives 231; an empty table keeps the starting value 101. On
    ''' success it sets anychangeindata, meAddNew and mySaveOk. Any exception closes the connection,
    ''' shows the full exception text and leaves mySaveOk False.
    ''' </summary>
    Private Sub Add_Customer()
        mySaveOk = False
        Dim cn As New OleDbConnection
        Try
            cn.ConnectionString = connectionString
            cn.Open()

            ' Both ids may still be Nothing if AlignMe and Load_CustomerInfo never set them, so an
            ' empty string is written instead of a Nothing parameter.
            If myLedgerCode Is Nothing Then
                myLedgerCode = String.Empty
            End If
            If myMrCode Is Nothing Then
                myMrCode = String.Empty
            End If
            ''''''''''''''''''''''' CUSTOMER'''''''''''''''''''''
            cid = 101
            Dim strSql As String
            Dim cmd As OleDbCommand
            Dim da As OleDbDataAdapter
            Dim ds As DataSet
            strSql = "select top 1 cid from customer order by cid desc"
            da = New OleDbDataAdapter(strSql, cn)
            ds = New DataSet
            da.Fill(ds, "cust")
            If ds.Tables("cust").Rows.Count > 0 Then
                cid = Val(ds.Tables("cust").Rows(0)("cid")) + 1
            End If
            ' Set before the insert runs; Escape later searches the customer list for this code.
            mySearchName = txtCode.Text
            ' OleDb ignores parameter names and binds the 31 ? marks in order. The AddWithValue
            ' calls below must follow the column list exactly, and adding or moving a column means
            ' changing both.
            strSql = "insert into customer(cid,status,code,cname,mobile,phone,email,fname,add1,add2,city ,state ,country ,lcode ,mrcode ,dob ,married ,anndate,edate ,dsc ,mf1 ,mf2 ,mf3 ,mf4 ,mf5 ,mf6 ,mf7 ,mf8 ,mf9 ,mf10, syncs) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
            cmd = New OleDbCommand
            cmd.Connection = cn
            cmd.CommandText = strSql
            cmd.Parameters.AddWithValue("@cid", cid)
            cmd.Parameters.AddWithValue("@status", txtStatus.Text)
            ' code is stored as the number Val reads from the box: "00123" is saved as 123, and
            ' any text after the digits is dropped.
            cmd.Parameters.AddWithValue("@code", Val(txtCode.Text))
            cmd.Parameters.AddWithValue("@cname", txtCname.Text)
            cmd.Parameters.AddWithValue("@mobile", txtMobile.Text)
            cmd.Parameters.AddWithValue("@phone", txtPhone.Text)
            cmd.Parameters.AddWithValue("@email", txtEmail.Text)
            cmd.Parameters.AddWithValue("@fname", txtFname.Text)
            cmd.Parameters.AddWithValue("@add1", txtAdd1.Text)
            cmd.Parameters.AddWithValue("@add2", txtAdd2.Text)
            cmd.Parameters.AddWithValue("@city", txtCity.Text)
            cmd.Parameters.AddWithValue("@state", txtState.Text)
            cmd.Parameters.AddWithValue("@country", txtCountry.Text)
            cmd.Parameters.AddWithValue("@lcode", myLedgerCode)
            cmd.Parameters.AddWithValue("@mrcode", myMrCode)
            ' Blank or unparseable date text is stored as DBNull; otherwise Convert.ToDateTime
            ' parses it using the current culture.
            If Not IsDate(txtDOB.Text) Then
                cmd.Parameters.AddWithValue("@dob", DBNull.Value)
            Else
                cmd.Parameters.AddWithValue("@dob", Convert.ToDateTime(txtDOB.Text))
            End If
            cmd.Parameters.AddWithValue("@married", txtMarried.Text)
            If Not IsDate(txtAnnDate.Text) Then
                cmd.Parameters.AddWithValue("@anndate", DBNull.Value)
            Else
                cmd.Parameters.AddWithValue("@anndate", Convert.ToDateTime(txtAnnDate.Text))
            End If
            If Not IsDate(txtDateAdd.Text) Then
                cmd.Parameters.AddWithValue("@edate", DBNull.Value)
            Else
                cmd.Parameters.AddWithValue("@edate", Convert.ToDateTime(txtDateAdd.Text))
            End If
            cmd.Parameters.AddWithValue("@dsc", txtQuery1.Text)
            cmd.Parameters.AddWithValue("@mf1", txtQuery2.Text)
            cmd.Parameters.AddWithValue("@mf2", txtQuery3.Text)
            ' The pincode goes into mf3, and mf4 to mf10 are written as empty strings.
            cmd.Parameters.AddWithValue("@mf3", TxtPincode.Text)
            cmd.Parameters.AddWithValue("@mf4", String.Empty)
            cmd.Parameters.AddWithValue("@mf5", String.Empty)
            cmd.Parameters.AddWithValue("@mf6", String.Empty)
            cmd.Parameters.AddWithValue("@mf7", String.Empty)
            cmd.Parameters.AddWithValue("@mf8", String.Empty)
            cmd.Parameters.AddWithValue("@mf9", String.Empty)
            cmd.Parameters.AddWithValue("@mf10", String.Empty)
            ' Every insert writes syncs as "N", and Update_Customer does the same on every update.
            cmd.Parameters.AddWithValue("@syncs", "N")
            cmd.ExecuteNonQuery()

            cn.Close()

            anychangeindata = "yes"
            meAddNew = "yes"
            mySaveOk = True

        Catch ex As Exception
            cn.Close()
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Rewrites the row whose cid came from Load_CustomerInfo with the box values. It then copies
    ''' the same values into the current row of CrmCustomerListForm.DGV, so the list shows the
    ''' change without a reload. Errors are handled as in Add_Customer: the connection is closed,
    ''' the exception is shown and mySaveOk stays False.
    ''' </summary>
    Private Sub Update_Customer()
        mySaveOk = False
        Dim cn As New OleDbConnection
        Try
            cn.ConnectionString = connectionString
            cn.Open()

            If myLedgerCode Is Nothing Then
                myLedgerCode = String.Empty
            End If
            If myMrCode Is Nothing Then
                myMrCode = String.Empty
            End If

            ''''''''''''''''''''''' CUSTOMER'''''''''''''''''''''
            mySearchName = txtCode.Text
            Dim strSql As String
            Dim cmd As OleDbCommand
            ' The 30 ? marks are bound in order by the AddWithValue calls below. cid is appended
            ' as text rather than passed as a parameter, so it is not one of them.
            strSql = "update customer set status=?,code=?,cname=?,mobile=?,phone=?,email=?,fname=?,add1=?,add2=?,city =?,state =?,country =?,lcode =?,mrcode =?,dob =?,married =?,anndate=?,edate =?,dsc =?,mf1 =?,mf2 =?,mf3 =?,mf4 =?,mf5 =?,mf6 =?,mf7 =?,mf8 =?,mf9 =?,mf10=?,syncs=? where cid=" & cid
            cmd = New OleDbCommand
            cmd.Connection = cn
            cmd.CommandText = strSql

            cmd.Parameters.AddWithValue("@status", txtStatus.Text)
            cmd.Parameters.AddWithValue("@code", Val(txtCode.Text))
            cmd.Parameters.AddWithValue("@cname", txtCname.Text)
            cmd.Parameters.AddWithValue("@mobile", txtMobile.Text)
            cmd.Parameters.AddWithValue("@phone", txtPhone.Text)
            cmd.Parameters.AddWithValue("@email", txtEmail.Text)
            cmd.Parameters.AddWithValue("@fname", txtFname.Text)
            cmd.Parameters.AddWithValue("@add1", txtAdd1.Text)
            cmd.Parameters.AddWithValue("@add2", txtAdd2.Text)
            cmd.Parameters.AddWithValue("@city", txtCity.Text)
            cmd.Parameters.AddWithValue("@state", txtState.Text)
            cmd.Parameters.AddWithValue("@country", txtCountry.Text)
            cmd.Parameters.AddWithValue("@lcode", myLedgerCode)
            cmd.Parameters.AddWithValue("@mrcode", myMrCode)
            If Not IsDate(txtDOB.Text) Then
                cmd.Parameters.AddWithValue("@dob", DBNull.Value)
            Else
                cmd.Parameters.AddWithValue("@dob", Convert.ToDateTime(txtDOB.Text))
            End If
            cmd.Parameters.AddWithValue("@married", txtMarried.Text)
            If Not IsDate(txtAnnDate.Text) Then
                cmd.Parameters.AddWithValue("@anndate", DBNull.Value)
            Else
                cmd.Parameters.AddWithValue("@anndate", Convert.ToDateTime(txtAnnDate.Text))
            End If
            If Not IsDate(txtDateAdd.Text) Then
                cmd.Parameters.AddWithValue("@edate", DBNull.Value)
            Else
                cmd.Parameters.AddWithValue("@edate", Convert.ToDateTime(txtDateAdd.Text))
            End If
            cmd.Parameters.AddWithValue("@dsc", txtQuery1.Text)
            cmd.Parameters.AddWithValue("@mf1", txtQuery2.Text)
            cmd.Parameters.AddWithValue("@mf2", txtQuery3.Text)
            cmd.Parameters.AddWithValue("@mf3", TxtPincode.Text)
            cmd.Parameters.AddWithValue("@mf4", String.Empty)
            cmd.Parameters.AddWithValue("@mf5", String.Empty)
            cmd.Parameters.AddWithValue("@mf6", String.Empty)
            cmd.Parameters.AddWithValue("@mf7", String.Empty)
            cmd.Parameters.AddWithValue("@mf8", String.Empty)
            cmd.Parameters.AddWithValue("@mf9", String.Empty)
            cmd.Parameters.AddWithValue("@mf10", String.Empty)
            cmd.Parameters.AddWithValue("@syncs", "N")
            cmd.ExecuteNonQuery()

            cn.Close()

            ''''''UPDATING GRID IN CUSTOMER MODULE

            CrmCustomerListForm.DGV("code", CrmCustomerListForm.DGV.CurrentRow.Index).Value = txtCode.Text
            ' Grid cells are addressed by column name in the list's current row. If that row or a
            ' named column is missing, the Catch reports the error after the database has already
            ' been updated, and mySaveOk stays False.
            CrmCustomerListForm.DGV("status", CrmCustomerListForm.DGV.CurrentRow.Index).Value = txtStatus.Text
            CrmCustomerListForm.DGV("code", CrmCustomerListForm.DGV.CurrentRow.Index).Value = Val(txtCode.Text)
            CrmCustomerListForm.DGV("cname", CrmCustomerListForm.DGV.CurrentRow.Index).Value = txtCname.Text
            CrmCustomerListForm.DGV("mobile", CrmCustomerListForm.DGV.CurrentRow.Index).Value = txtMobile.Text
            CrmCustomerListForm.DGV("phone", CrmCustomerListForm.DGV.CurrentRow.Index).Value = txtPhone.Text
            CrmCustomerListForm.DGV("email", CrmCustomerListForm.DGV.CurrentRow.Index).Value = txtEmail.Text
            CrmCustomerListForm.DGV("fname", CrmCustomerListForm.DGV.CurrentRow.Index).Value = txtFname.Text
            CrmCustomerListForm.DGV("add1", CrmCustomerListForm.DGV.CurrentRow.Index).Value = txtAdd1.Text
            CrmCustomerListForm.DGV("add2", CrmCustomerListForm.DGV.CurrentRow.Index).Value = txtAdd2.Text
            CrmCustomerListForm.DGV("city", CrmCustomerListForm.DGV.CurrentRow.Index).Value = txtCity.Text
            CrmCustomerListForm.DGV("state", CrmCustomerListForm.DGV.CurrentRow.Index).Value = txtState.Text
            CrmCustomerListForm.DGV("country", CrmCustomerListForm.DGV.CurrentRow.Index).Value = txtCountry.Text
            CrmCustomerListForm.DGV("lcode", CrmCustomerListForm.DGV.CurrentRow.Index).Value = myLedgerCode
            CrmCustomerListForm.DGV("mrcode", CrmCustomerListForm.DGV.CurrentRow.Index).Value = myMrCode
            ' The grid receives DBNull or a DateTime exactly as the database did, so its date
            ' cells match the stored row.
            If Not IsDate(txtDOB.Text) Then
                CrmCustomerListForm.DGV("dob", CrmCustomerListForm.DGV.CurrentRow.Index).Value = DBNull.Value
            Else
                CrmCustomerListForm.DGV("dob", CrmCustomerListForm.DGV.CurrentRow.Index).Value = Convert.ToDateTime(txtDOB.Text)
            End If
            CrmCustomerListForm.DGV("married", CrmCustomerListForm.DGV.CurrentRow.Index).Value = txtMarried.Text
            If Not IsDate(txtAnnDate.Text) Then
                CrmCustomerListForm.DGV("anndate", CrmCustomerListForm.DGV.CurrentRow.Index).Value = DBNull.Value
            Else
                CrmCustomerListForm.DGV("anndate", CrmCustomerListForm.DGV.CurrentRow.Index).Value = Convert.ToDateTime(txtAnnDate.Text)
            End If
            If Not IsDate(txtDateAdd.Text) Then
                CrmCustomerListForm.DGV("edate", CrmCustomerListForm.DGV.CurrentRow.Index).Value = DBNull.Value
            Else
                CrmCustomerListForm.DGV("edate", CrmCustomerListForm.DGV.CurrentRow.Index).Value = Convert.ToDateTime(txtDateAdd.Text)
            End If
            CrmCustomerListForm.DGV("dsc", CrmCustomerListForm.DGV.CurrentRow.Index).Value = txtQuery1.Text
            CrmCustomerListForm.DGV("mf1", CrmCustomerListForm.DGV.CurrentRow.Index).Value = txtQuery2.Text
            CrmCustomerListForm.DGV("mf2", CrmCustomerListForm.DGV.CurrentRow.Index).Value = txtQuery3.Text

            anychangeindata = "yes"
            mySaveOk = True

        Catch ex As Exception
            cn.Close()
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Shows one of three dialog panels, chosen by name ("print", "save" or "msg"), and places
    ''' panelShadow behind it as a drop shadow of the same size, 15 pixels right and down. Any other
    ''' name does nothing. Callers hide the panels again by setting both Visible properties to
    ''' False.
    ''' </summary>
    Public Sub Shadow(ByVal pnl As String)
        If pnl = "print" Then
            panelPrint.Visible = True
            ' Example: panelPrint at Left 300, Top 200 puts the shadow at 315, 215.
            panelShadow.Left = panelPrint.Left + 15
            panelShadow.Top = panelPrint.Top + 15
            panelShadow.Width = panelPrint.Width
            panelShadow.Height = panelPrint.Height
            panelShadow.Visible = True
        ElseIf pnl = "save" Then
            panelSave.Visible = True
            panelShadow.Left = panelSave.Left + 15
            panelShadow.Top = panelSave.Top + 15
            panelShadow.Width = panelSave.Width
            panelShadow.Height = panelSave.Height
            panelShadow.Visible = True
        ElseIf pnl = "msg" Then
            panelMessage.Visible = True
            panelShadow.Left = panelMessage.Left + 15
            panelShadow.Top = panelMessage.Top + 15
            panelShadow.Width = panelMessage.Width
            panelShadow.Height = panelMessage.Height
            panelShadow.Visible = True
        End If

    End Sub
    ''' <summary>
    ''' Same highlight scheme as the text boxes, for the four buttons; on leave the back colour
    ''' becomes white rather than white smoke.
    ''' </summary>
    Private Sub btnSaveYes_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveYes.Enter, btnSaveNo.Enter, btnView.Enter, btnPrint.Enter
        sender.ForeColor = Color.White
        sender.BackColor = Color.Blue
    End Sub
    Private Sub btnSaveYes_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveYes.Leave, btnSaveNo.Leave, btnView.Leave, btnPrint.Leave
        sender.ForeColor = Color.Blue
        sender.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' Runs the save the prompt asked for. In new mode it shows "Saving Customer", inserts the row,
    ''' refreshes the vehicle table and restores the form, then on success may send an SMS, open the
    ''' optical power form and pass the new customer to the opening form. In modify mode it updates,
    ''' and on success closes and returns to the customer list.
    ''' </summary>
    Private Sub btnSaveYes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveYes.Click
        If meLoadAs = "new" Then
            panelShadow.Visible = False
            panelSave.Visible = False
            lblMsg.Text = "Saving Customer"
            Call Shadow("msg")
            ' Add_Customer catches and reports its own errors; after a failed insert the SMS,
            ' optical and hand-off steps below are skipped. meAddNew becomes "yes" only when the
            ' insert went through.
            Call Add_Customer()
            ledgermodule.DataTable_VehicleNo()

            panelShadow.Visible = False
            panelMessage.Visible = False
            panelMain.Enabled = True
            txtStatus.Focus()

            ' Refresh redraws the form now, with the message panel already hidden, before the SMS
            ' and hand-off steps run.
            Refresh()
            If Not mySaveOk Then
                Exit Sub
            End If
            ' SmsCrmEntry "S" sends the welcome SMS at once, "A" asks first, and any other value
            ' sends nothing. The greeting falls back to "Sir," when the name box is blank.
            If setupmodule.Setting.SmsCrmEntry = "S" Then
                SmsSend(setupmodule.Setting.SmsSenderid, txtMobile.Text, "Dear " & If(txtCname.Text.Trim.Length > 0, txtCname.Text, "Sir,") & " Thanks for Connecting with us. Your id is " & txtCode.Text & " from " & setupmodule.Setting.SmsSignature, False, "")
            ElseIf setupmodule.Setting.SmsCrmEntry = "A" Then
                reply = MsgBox("Send SMS", MsgBoxStyle.YesNo)
                If reply = vbYes Then
                    SmsSend(setupmodule.Setting.SmsSenderid, txtMobile.Text, "Dear " & If(txtCname.Text.Trim.Length > 0, txtCname.Text, "Sir,") & " Thanks for Connecting with us. Your id is " & txtCode.Text & " from " & setupmodule.Setting.SmsSignature, False, "")
                End If
            End If

            ' Optical setups open the power-detail form for the new cid, unless this form was
            ' itself opened from the optical detail form.
            If InStr(comptype, "OPTICAL") > 0 And (meLoadFrom <> OpticalDetailForm.Name) Then
                WaitShadow.Close()
                WaitShadow.Show()
                OpticalPowerDetailForm.myCusCode = cid
                OpticalPowerDetailForm.meLoadAs = "new"
                OpticalPowerDetailForm.meLoadFrom = Me.Name
                WaitShadow.ShadoAlign(OpticalPowerDetailForm)
                OpticalPowerDetailForm.txtR_sph.Focus()
            End If
            ' Hand-off to the transaction form: its first general field gets the name and
            ' myCustCode gets the new cid. Petrol-pump setups then load the vehicle party. Other
            ' setups also fill the mobile and address, then either focus txtGeneral4 or open the
            ' item grid.
            If meLoadFrom = "transactionform" Then
                newTranForm(TFindex).Enabled = True
                newTranForm(TFindex).txtGeneral1.Text = txtCname.Text
                newTranForm(TFindex).myCustCode = cid
                If InStr(comptype, "PETROL PUMP") > 0 Then
                    newTranForm(TFindex).myVehicle_LoadPartyinTransactio(True)
                    newTranForm(TFindex).txtGeneral2.Focus()
                Else
                    newTranForm(TFindex).txtGeneral2.Text = txtMobile.Text
                    newTranForm(TFindex).txtGeneral3.Text = txtAdd1.Text

                    If newTranForm(TFindex).txtGeneral4.Visible = True Then
                        newTranForm(TFindex).txtGeneral4.Focus()
                    Else
                        newTranForm(TFindex).DGV.Enabled = True

                        ' Unless ModifyDirectType is "all", one empty row is added and the current
                        ' cell is set to row 0 at the first displayed column, so entry starts in
                        ' the grid.
                        If newTranForm(TFindex).ModifyDirectType <> "all" Then
                            newTranForm(TFindex).DGV.Rows.Add(1)
                            newTranForm(TFindex).DGV.CurrentCell = newTranForm(TFindex).DGV.Rows(0).Cells(newTranForm(TFindex).DGV.FirstDisplayedCell.ColumnIndex)
                        End If
                        ' With both Excise and ExciseAsk set to "Y", the grid stays disabled and
                        ' the excise panel is shown first. Otherwise pending transactions for the
                        ' party are selected and the grid is focused.
                        If setupmodule.Setting.Excise = "Y" And setupmodule.Setting.ExciseAsk = "Y" Then
                            newTranForm(TFindex).DGV.Enabled = False
                            newTranForm(TFindex).shado("ExciseDetail")
                            newTranForm(TFindex).panelExciseDetail.Visible = True
                            newTranForm(TFindex).txtExciseOn.Focus()
                        Else
                            Select_Pending_Transactions(newTranForm(TFindex).MyPartyCode, mdistype(TFindex), String.Empty)
                            newTranForm(TFindex).DGV.Focus()
                        End If

                        If newTranForm(TFindex).MyPartyCode = "2001" Then
                            newTranForm(TFindex).txtStatus.Text = "CASH"
                        End If
                        ' The header and bill date are locked once the grid has been opened this
                        ' way.
                        newTranForm(TFindex).panelHeader.Enabled = False
                        newTranForm(TFindex).txtBillDate.Enabled = False
                    End If
                End If
                Me.Close()
                ShadowForm3.Close()
            Else
                ' Opened from the optical detail form: the name, the mobile and an address made of
                ' add1, add2 and city joined by single spaces are copied over, and myCustCode gets
                ' the new cid. For example, add1 "A", an empty add2 and city "C" give "A  C", with
                ' two spaces.
                If meLoadFrom = OpticalDetailForm.Name Then
                    OpticalDetailForm.Enabled = True
                    OpticalDetailForm.txtPatName.Text = txtCname.Text
                    OpticalDetailForm.myCustCode = cid
                    OpticalDetailForm.myCustName = txtCname.Text
                    OpticalDetailForm.myCustMobile = txtMobile.Text
                    OpticalDetailForm.myCustAdd = Trim(txtAdd1.Text) & " " & Trim(txtAdd2.Text) & " " & Trim(txtCity.Text)
                    OpticalDetailForm.txtPatMobile.Text = txtMobile.Text
                    OpticalDetailForm.txtPatAdd.Text = Trim(txtAdd1.Text) & " " & Trim(txtAdd2.Text) & " " & Trim(txtCity.Text)
                    Me.Close()
                    ShadowForm3.Close()
                    OpticalDetailForm.Enabled = True
                    OpticalDetailForm.txtPatAdd.Focus()
                Else
                    ' Opened from the list: AlignMe resets the form with a freshly proposed code
                    ' so another customer can be entered, and meLoadAs stays "new".
                    Call AlignMe()
                End If
            End If
        ElseIf meLoadAs = "modify" Then
            panelShadow.Visible = False
            panelSave.Visible = False
            lblMsg.Text = "Updating Customer"
            Call Shadow("msg")
            ' On failure the panels are hidden and the form stays open with focus on txtStatus, so
            ' the entry can be corrected and saved again.
            Call Update_Customer()
            If Not mySaveOk Then
                panelShadow.Visible = False
                panelMessage.Visible = False
                panelMain.Enabled = True
                txtStatus.Focus()
                Exit Sub
            End If
            ledgermodule.DataTable_VehicleNo()
            Me.Close()
            ShadowForm3.Close()
            CrmCustomerListForm.Enabled = True
            CrmCustomerListForm.DGV.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Cancels the save prompt without writing anything and returns focus to the first field.
    ''' </summary>
    Private Sub btnSaveNo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveNo.Click
        panelSave.Visible = False
        panelShadow.Visible = False
        panelMain.Enabled = True
        txtStatus.Focus()
    End Sub
    ''' <summary>
    ''' Escape on either prompt button acts as No.
    ''' </summary>
    Private Sub btnDeleteNo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btnSaveNo.KeyDown, btnSaveYes.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnSaveNo_Click(btnSaveNo, New System.EventArgs)
        End If
    End Sub


    ''' <summary>
    ''' Choosing UN-MARRIED clears and disables the anniversary date, so an unmarried record is
    ''' saved with a null anndate; any other value enables the box again.
    ''' </summary>
    Private Sub txtMarried_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMarried.TextChanged
        If txtMarried.Text = "UN-MARRIED" Then
            txtAnnDate.Enabled = False
            txtAnnDate.Text = String.Empty
        Else
            txtAnnDate.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Preview path: a PrintDocument drawn by BlankForm_Print is handed to PrintPriviewForm, which
    ''' also gets this form and btnView as FromForm and FromFormFocus. This form is disabled first,
    ''' and the shared totalPage value is passed on unchanged.
    ''' </summary>
    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        Dim pd As PrintDocument
        pd = New PrintDocument()
        AddHandler pd.PrintPage, AddressOf BlankForm_Print
        Me.Enabled = False

        PrintPriviewForm.totalPage = totalPage
        PrintPriviewForm.Show()
        PrintPriviewForm.FromForm = Me
        PrintPriviewForm.FromFormFocus = btnView
        PrintPriviewForm.PrintPreviewControl1.Document = pd
    End Sub
    ''' <summary>
    ''' Print path: the user picks a printer and the number of copies in a PrintDialog, and Cancel
    ''' prints nothing. Either way the print panel and shadow are hidden afterwards and focus
    ''' returns to the first field.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Dim pd As PrintDocument
        pd = New PrintDocument()
        AddHandler pd.PrintPage, AddressOf BlankForm_Print
        pd.DocumentName = "WAVES-CustomerInfoForm"
        Dim pdi As New PrintDialog
        pdi.Document = pd
        pdi.AllowSomePages = True
        If pdi.ShowDialog() = DialogResult.OK Then
            ' The document takes the settings chosen in the dialog, including the copy count.
            pd.PrinterSettings = pdi.PrinterSettings
            pd.PrinterSettings.Copies = pdi.PrinterSettings.Copies
            pd.Print()
        End If
        panelPrint.Visible = False
        panelShadow.Visible = False
        panelMain.Enabled = True
        txtStatus.Focus()
    End Sub
    ''' <summary>
    ''' Escape on the print or preview button closes the print panel without printing.
    ''' </summary>
    Private Sub btnView_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btnView.KeyDown, btnPrint.KeyDown
        If e.KeyCode = Keys.Escape Then
            panelPrint.Visible = False
            panelShadow.Visible = False
            panelMain.Enabled = True
            txtStatus.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Draws a blank, single-page customer information form to be filled in by hand: a company
    ''' header, labelled dotted lines, an office-use section and, for optical setups, a power grid.
    ''' It reads nothing from the boxes. Content lies between x = 50 and x = 800; centred items
    ''' start at x = 50 + (750 - width) / 2, and yPos moves down the page step by step.
    ''' </summary>
    Public Sub BlankForm_Print(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim TextString As String = String.Empty
        TextString = "Page : 1 of 1"

        Dim printFont As System.Drawing.Font = New Font("Courier New", 10, FontStyle.Regular)
        Dim stringSize As SizeF = New SizeF(e.Graphics.MeasureString(TextString, printFont))
        Dim printBrush As System.Drawing.Brush = New SolidBrush(Color.Black)
        ' Right-aligned at x = 800: x = 50 + 750 - width, so a string 130 wide starts at 670.
        Dim printPoint As Point = New Point(CInt(50.0F + (750.0F - stringSize.Width)), 10)
        e.Graphics.DrawString(TextString, printFont, printBrush, printPoint)

        '''''COMPANY 

        Dim yPos As Double = 30
        printFont = New Font("Times New Roman", 12, FontStyle.Bold)
        stringSize = New SizeF(e.Graphics.MeasureString(compshort, printFont))
        printBrush = New SolidBrush(Color.Blue)
        ' Centred: a name 300 wide starts at 50 + (750 - 300) / 2 = 275.
        printPoint = New Point(CInt(50.0F + (750.0F - stringSize.Width) / 2.0F), CInt(yPos))
        e.Graphics.DrawString(compshort, printFont, printBrush, printPoint)


        ' The company name, address lines and phone come from shared values and are centred one
        ' below another.
        yPos += 20

        printFont = New Font("Times New Roman", 24, FontStyle.Bold)
        stringSize = New SizeF(e.Graphics.MeasureString(compname, printFont))
        printBrush = New SolidBrush(Color.Blue)

        printPoint = New Point(CInt(50.0F + (750.0F - stringSize.Width) / 2.0F), CInt(yPos))
        e.Graphics.DrawString(compname, printFont, printBrush, printPoint)
        printFont = New Font("Arial", 10, FontStyle.Regular)
        yPos += 40
        stringSize = New SizeF(e.Graphics.MeasureString(companyadd, printFont))
        printBrush = New SolidBrush(Color.Black)
        printPoint = New Point(CInt(50.0F + (750.0F - stringSize.Width) / 2.0F), CInt(yPos))
        e.Graphics.DrawString(companyadd, printFont, printBrush, printPoint)
        yPos += 20
        stringSize = New SizeF(e.Graphics.MeasureString(companyAdd1, printFont))
        printBrush = New SolidBrush(Color.Black)
        printPoint = New Point(CInt(50.0F + (750.0F - stringSize.Width) / 2.0F), CInt(yPos))
        e.Graphics.DrawString(companyAdd1, printFont, printBrush, printPoint)
        yPos += 20
        stringSize = New SizeF(e.Graphics.MeasureString(compphon, printFont))
        printBrush = New SolidBrush(Color.Black)
        printPoint = New Point(CInt(50.0F + (750.0F - stringSize.Width) / 2.0F), CInt(yPos))
        e.Graphics.DrawString(compphon, printFont, printBrush, printPoint)

        yPos += 30

        ' The title says STUDENT only when comptype equals SCHOOL exactly.
        TextString = IIf(comptype = "SCHOOL", "STUDENT", "CUSTOMER") & " INFORMATION FORM"

        printFont = New Font("Courier New", 14, FontStyle.Bold)
        stringSize = New SizeF(e.Graphics.MeasureString(TextString, printFont))
        printBrush = New SolidBrush(Color.Black)
        printPoint = New Point(CInt(50.0F + (750.0F - stringSize.Width) / 2.0F), CInt(yPos))
        e.Graphics.DrawString(TextString, printFont, printBrush, printPoint)
        Dim drawPen As Pen = New Pen(Drawing.Color.Black, 1)
        Dim Point As Point
        Dim Point1 As Point

        yPos += 30
        Point = New Point(50, CInt(yPos))
        Point1 = New Point(800, CInt(yPos))
        e.Graphics.DrawLine(drawPen, Point, Point1)
        yPos += 25
        '''''''''''''''''''''''''''line1
        printFont = New Font("Courier New", 12, FontStyle.Bold)
        ' Courier New is fixed-width, so the space-padded labels line up their colons in one
        ' column.
        TextString = "Name          :.........................................................."

        stringSize = New SizeF(e.Graphics.MeasureString(TextString, printFont))
        printBrush = New SolidBrush(Color.Black)
        printPoint = New Point(50, CInt(yPos))
        e.Graphics.DrawString(TextString, printFont, printBrush, printPoint)

        yPos += 30
        TextString = "Mobile        :................."
        stringSize = New SizeF(e.Graphics.MeasureString(TextString, printFont))
        printBrush = New SolidBrush(Color.Black)
        printPoint = New Point(50, CInt(yPos))
        e.Graphics.DrawString(TextString, printFont, printBrush, printPoint)

        TextString = "Phone    :............................."
        stringSize = New SizeF(e.Graphics.MeasureString(TextString, printFont))
        printBrush = New SolidBrush(Color.Black)
        printPoint = New Point(400, CInt(yPos))
        e.Graphics.DrawString(TextString, printFont, printBrush, printPoint)

        yPos += 30
        TextString = "E-Mail        :.........................................................."
        stringSize = New SizeF(e.Graphics.MeasureString(TextString, printFont))
        printBrush = New SolidBrush(Color.Black)
        printPoint = New Point(50, CInt(yPos))
        e.Graphics.DrawString(TextString, printFont, printBrush, printPoint)

        yPos += 30
        TextString = "Father Name   :.........................................................."
        stringSize = New SizeF(e.Graphics.MeasureString(TextString, printFont))
        printBrush = New SolidBrush(Color.Black)
        printPoint = New Point(50, CInt(yPos))
        e.Graphics.DrawString(TextString, printFont, printBrush, printPoint)

        yPos += 30
        TextString = "Address       :.........................................................."
        stringSize = New SizeF(e.Graphics.MeasureString(TextString, printFont))
        printBrush = New SolidBrush(Color.Black)
        printPoint = New Point(50, CInt(yPos))
        e.Graphics.DrawString(TextString, printFont, printBrush, printPoint)

        yPos += 30
        TextString = "City          :................."
        stringSize = New SizeF(e.Graphics.MeasureString(TextString, printFont))
        printBrush = New SolidBrush(Color.Black)
        printPoint = New Point(50, CInt(yPos))
        e.Graphics.DrawString(TextString, printFont, printBrush, printPoint)
        ' City, State and Country share one row, at x = 50, 400 and 600.
        TextString = "State  :.........."
        stringSize = New SizeF(e.Graphics.MeasureString(TextString, printFont))
        printBrush = New SolidBrush(Color.Black)
        printPoint = New Point(400, CInt(yPos))
        e.Graphics.DrawString(TextString, printFont, printBrush, printPoint)
        TextString = "Country :..........."
        stringSize = New SizeF(e.Graphics.MeasureString(TextString, printFont))
        printBrush = New SolidBrush(Color.Black)
        printPoint = New Point(600, CInt(yPos))
        e.Graphics.DrawString(TextString, printFont, printBrush, printPoint)

        yPos += 30
        TextString = "Date of Birth :.........................................................."
        stringSize = New SizeF(e.Graphics.MeasureString(TextString, printFont))
        printBrush = New SolidBrush(Color.Black)
        printPoint = New Point(50, CInt(yPos))
        e.Graphics.DrawString(TextString, printFont, printBrush, printPoint)

        yPos += 30
        TextString = "Married       :  Yes/No"
        stringSize = New SizeF(e.Graphics.MeasureString(TextString, printFont))
        printBrush = New SolidBrush(Color.Black)
        printPoint = New Point(50, CInt(yPos))
        e.Graphics.DrawString(TextString, printFont, printBrush, printPoint)

        yPos += 30
        TextString = "Ann.Date      :.........................................................."
        stringSize = New SizeF(e.Graphics.MeasureString(TextString, printFont))
        printBrush = New SolidBrush(Color.Black)
        printPoint = New Point(50, CInt(yPos))
        e.Graphics.DrawString(TextString, printFont, printBrush, printPoint)

        yPos += 30
        TextString = "Feedback      :.........................................................."
        stringSize = New SizeF(e.Graphics.MeasureString(TextString, printFont))
        printBrush = New SolidBrush(Color.Black)
        printPoint = New Point(50, CInt(yPos))
        e.Graphics.DrawString(TextString, printFont, printBrush, printPoint)

        yPos += 40
        Point = New Point(50, CInt(yPos))
        Point1 = New Point(800, CInt(yPos))
        e.Graphics.DrawLine(drawPen, Point, Point1)
        ' The office-use section sits between two ruled lines, with its heading centred.
        yPos += 50
        TextString = "Office Use Only"
        stringSize = New SizeF(e.Graphics.MeasureString(TextString, printFont))
        printBrush = New SolidBrush(Color.Black)
        printPoint = New Point(CInt(50.0F + (750.0F - stringSize.Width) / 2.0F), CInt(yPos))
        e.Graphics.DrawString(TextString, printFont, printBrush, printPoint)
        yPos += 40
        Point = New Point(50, CInt(yPos))
        Point1 = New Point(800, CInt(yPos))
        e.Graphics.DrawLine(drawPen, Point, Point1)

        yPos += 30
        TextString = IIf(comptype = "SCHOOL", "STUDENT ", "CUSTOMER") & " Code  :........................................................"
        stringSize = New SizeF(e.Graphics.MeasureString(TextString, printFont))
        printBrush = New SolidBrush(Color.Black)
        printPoint = New Point(50, CInt(yPos))
        e.Graphics.DrawString(TextString, printFont, printBrush, printPoint)

        yPos += 30
        TextString = "Notes          :........................................................"
        stringSize = New SizeF(e.Graphics.MeasureString(TextString, printFont))
        printBrush = New SolidBrush(Color.Black)
        printPoint = New Point(50, CInt(yPos))
        e.Graphics.DrawString(TextString, printFont, printBrush, printPoint)

        yPos += 40
        Point = New Point(50, CInt(yPos))
        Point1 = New Point(800, CInt(yPos))
        e.Graphics.DrawLine(drawPen, Point, Point1)
        ' InStr returns the position of the match, and any non-zero value counts as True, so this
        ' block runs whenever comptype contains OPTICAL.
        If InStr(comptype, "OPTICAL") Then
            yPos += 30
            TextString = "POWER DETAIL"
            stringSize = New SizeF(e.Graphics.MeasureString(TextString, printFont))
            printBrush = New SolidBrush(Color.Black)
            printPoint = New Point(CInt(50.0F + (750.0F - stringSize.Width) / 2.0F), CInt(yPos))
            e.Graphics.DrawString(TextString, printFont, printBrush, printPoint)
            yPos += 20
            Dim yPos1 As Integer = yPos
            ' Draws three rows by six columns of boxes, each 100 by 50. x = 50 + i * 100 for i = 1
            ' to 6 gives columns starting at 150, 250 and so on up to 650, ending at 750. Rows
            ' start at yPos1, yPos1 + 50 and yPos1 + 100. The first column holds the RE and LE
            ' labels, and the top row holds the five headings.
            For j As Integer = 0 To 2
                For i As Integer = 1 To 6  'sph,cyl,axis,add,vision
                    e.Graphics.DrawRectangle(drawPen, 50 + (i * 100), yPos1 + (j * 50), 100, 50)
                Next
            Next

            yPos += 15
            TextString = "SPH"
            ' Each heading is measured in bold Arial 15 but drawn in regular Arial 15, then
            ' centred in its 100-wide column at x = column left + (100 - width) / 2.
            stringSize = New SizeF(e.Graphics.MeasureString(TextString, New Font("Arial", 15, FontStyle.Bold)))
            printBrush = New SolidBrush(Color.Black)
            printPoint = New Point(CInt(250.0F + (100.0F - stringSize.Width) / 2.0F), CInt(yPos))
            e.Graphics.DrawString(TextString, New Font("Arial", 15), printBrush, printPoint)
            TextString = "CYL"
            stringSize = New SizeF(e.Graphics.MeasureString(TextString, New Font("Arial", 15, FontStyle.Bold)))
            printBrush = New SolidBrush(Color.Black)
            printPoint = New Point(CInt(350.0F + (100.0F - stringSize.Width) / 2.0F), CInt(yPos))
            e.Graphics.DrawString(TextString, New Font("Arial", 15), printBrush, printPoint)
            TextString = "AXIS"
            stringSize = New SizeF(e.Graphics.MeasureString(TextString, New Font("Arial", 15, FontStyle.Bold)))
            printBrush = New SolidBrush(Color.Black)
            printPoint = New Point(CInt(450.0F + (100.0F - stringSize.Width) / 2.0F), CInt(yPos))
            e.Graphics.DrawString(TextString, New Font("Arial", 15), printBrush, printPoint)
            TextString = "ADD"
            stringSize = New SizeF(e.Graphics.MeasureString(TextString, New Font("Arial", 15, FontStyle.Bold)))
            printBrush = New SolidBrush(Color.Black)
            printPoint = New Point(CInt(550.0F + (100.0F - stringSize.Width) / 2.0F), CInt(yPos))
            e.Graphics.DrawString(TextString, New Font("Arial", 15), printBrush, printPoint)
            TextString = "VISION"
            stringSize = New SizeF(e.Graphics.MeasureString(TextString, New Font("Arial", 15, FontStyle.Bold)))
            printBrush = New SolidBrush(Color.Black)
            printPoint = New Point(CInt(650.0F + (100.0F - stringSize.Width) / 2.0F), CInt(yPos))
            e.Graphics.DrawString(TextString, New Font("Arial", 15), printBrush, printPoint)
            ' RE and LE go in the first column, whose left edge is at 150, in the second and third
            ' rows, 50 apart.
            yPos += 50
            TextString = "RE"
            stringSize = New SizeF(e.Graphics.MeasureString(TextString, New Font("Arial", 15, FontStyle.Bold)))
            printBrush = New SolidBrush(Color.Black)
            printPoint = New Point(CInt(150.0F + (100.0F - stringSize.Width) / 2.0F), CInt(yPos))
            e.Graphics.DrawString(TextString, New Font("Arial", 15), printBrush, printPoint)
            yPos += 50
            TextString = "LE"
            stringSize = New SizeF(e.Graphics.MeasureString(TextString, New Font("Arial", 15, FontStyle.Bold)))
            printBrush = New SolidBrush(Color.Black)
            printPoint = New Point(CInt(150.0F + (100.0F - stringSize.Width) / 2.0F), CInt(yPos))
            e.Graphics.DrawString(TextString, New Font("Arial", 15), printBrush, printPoint)
            yPos += 80
            TextString = "Lense Type     :........................................................"
            stringSize = New SizeF(e.Graphics.MeasureString(TextString, printFont))
            printBrush = New SolidBrush(Color.Black)
            printPoint = New Point(50, CInt(yPos))
            e.Graphics.DrawString(TextString, printFont, printBrush, printPoint)
            yPos += 30
            TextString = "Frame Type     :........................................................"
            stringSize = New SizeF(e.Graphics.MeasureString(TextString, printFont))
            printBrush = New SolidBrush(Color.Black)
            printPoint = New Point(50, CInt(yPos))
            e.Graphics.DrawString(TextString, printFont, printBrush, printPoint)
            yPos += 40
            Point = New Point(50, CInt(yPos))
            Point1 = New Point(800, CInt(yPos))
            e.Graphics.DrawLine(drawPen, Point, Point1)
        End If
        yPos += 5
        TextString = "**** End of Document ****"

        stringSize = New SizeF(e.Graphics.MeasureString(TextString, printFont))
        printBrush = New SolidBrush(Color.Black)
        ' The closing line is right-aligned at 800, like the page number.
        printPoint = New Point(CInt(50.0F + (750.0F - stringSize.Width)), CInt(yPos))
        e.Graphics.DrawString(TextString, printFont, printBrush, printPoint)


        ' The form is always one page, so printing stops after this page.
        e.HasMorePages = False
    End Sub
    ''' <summary>
    ''' Disables the main panel and shows the print panel with btnPrint focused; btnView on the same
    ''' panel previews instead.
    ''' </summary>
    Private Sub linkPrint_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles linkPrint.LinkClicked
        panelMain.Enabled = False
        Call Shadow("print")
        btnPrint.Focus()
    End Sub
    ''' <summary>
    ''' Opens the SMS form prefilled with the mobile number and the same welcome text used after an
    ''' add. ShadowForm2 is closed and shown again behind it, and this form is disabled.
    ''' </summary>
    Private Sub linkSms_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles linkSms.LinkClicked
        Me.Enabled = False
        ShadowForm2.Close()
        ShadowForm2.Show()
        WavesSMSForm.meLoadFrom = Me.Name
        WavesSMSForm.meFocusTo = txtCname
        WavesSMSForm.txtTo.Text = txtMobile.Text
        WavesSMSForm.txtMessage.Text = "Dear " & If(txtCname.Text.Trim.Length > 0, txtCname.Text, "Sir,") & " Thanks for Connecting with us. Your id is " & txtCode.Text & " from " & setupmodule.Setting.SmsSignature
        ShadowForm2.ShadoAlign(WavesSMSForm)
        WavesSMSForm.txtTo.Focus()
    End Sub
    ''' <summary>
    ''' Opens the mail form prefilled with the e-mail address, a blank subject and a greeting signed
    ''' with compname. Get_email_id is called last, after the form has been aligned and focused.
    ''' </summary>
    Private Sub linkEmail_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles linkEmail.LinkClicked
        Me.Enabled = False
        ShadowForm2.Close()
        ShadowForm2.Show()
        WavesMailerForm.meLoadFrom = Me.Name
        WavesMailerForm.meFocusTo = txtCname
        WavesMailerForm.txtTo.Text = txtEmail.Text
        WavesMailerForm.txtSubject.Text = ""
        WavesMailerForm.txtMessage.Text = "Dear " & If(txtCname.Text.Trim.Length > 0, txtCname.Text, "Sir,") & vbNewLine & vbNewLine & vbNewLine & "Thanks From " & compname
        ShadowForm2.ShadoAlign(WavesMailerForm)
        WavesMailerForm.txtTo.Focus()
        WavesMailerForm.Get_email_id()
    End Sub
    Private Sub txtMobile_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMobile.Validated
        If InStr(comptype, "PETROL PUMP") > 0 Then
        End If
    End Sub

    ''' <summary>
    ''' Checks that the typed code is not already in use: in new mode against every row, and in
    ''' modify mode against rows other than the current cid. A clash shows the name of the customer
    ''' that owns the code and puts focus back on txtCode.
    ''' </summary>
    Private Sub txtCode_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCode.Validating
        If meLoadAs = "new" Then
            If txtCode.Text.Length > 0 Then
                Dim cmd As OleDbCommand
                Dim da As OleDbDataAdapter
                Dim ds As DataSet
                Dim strsql As String
                Dim cn As New OleDbConnection
                cn.ConnectionString = connectionString
                cn.Open()


                strsql = "SELECT cname,city,mobile from customer WHERE code=?"
                cmd = New OleDbCommand
                cmd.Connection = cn
                cmd.CommandText = strsql
                ' The code is matched as the box text, while the saves store Val of it.
                cmd.Parameters.AddWithValue("@a", txtCode.Text)
                da = New OleDbDataAdapter(cmd)
                ds = New DataSet
                da.Fill(ds, "crm")
                cn.Close()
                If ds.Tables("crm").Rows.Count > 0 Then
                    MsgBox("Customer Code exist in" & vbNewLine & ds.Tables("crm").Rows(0)("cname") & vbNewLine & "Duplicate not Allow")
                    txtCode.Focus()
                End If
            End If

        ElseIf meLoadAs = "modify" Then
            If txtCode.Text.Length > 0 Then
                Dim cmd As OleDbCommand
                Dim da As OleDbDataAdapter
                Dim ds As DataSet
                Dim strsql As String
                Dim cn As New OleDbConnection
                cn.ConnectionString = connectionString
                cn.Open()
                ' Excluding the current cid lets an edited customer keep its own code.
                strsql = "SELECT cname,city,mobile from customer WHERE code=? and cid<>?"
                cmd = New OleDbCommand
                cmd.Connection = cn
                cmd.CommandText = strsql
                cmd.Parameters.AddWithValue("@a", txtCode.Text)
                cmd.Parameters.AddWithValue("@b", cid)
                da = New OleDbDataAdapter(cmd)
                ds = New DataSet
                da.Fill(ds, "crm")
                cn.Close()
                If ds.Tables("crm").Rows.Count > 0 Then
                    MsgBox("Item Code exist in" & vbNewLine & ds.Tables("crm").Rows(0)("cname") & vbNewLine & "Duplicate not Allow")
                    txtCode.Focus()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Petrol-pump setups only, where this box is captioned Vehicle No.: once the name is accepted,
    ''' the customer table is searched for the same cname. If one is found, a warning is shown and
    ''' focus returns to the name box.
    ''' </summary>
    Private Sub txtCname_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCname.Validated
        If InStr(comptype, "PETROL PUMP") > 0 Then
            Dim cn As New OleDbConnection
            cn.ConnectionString = connectionString
            cn.Open()
            Dim dt As New DataTable
            Dim cmd As New OleDbCommand
            Dim da As OleDbDataAdapter
            cmd.Connection = cn
            ' The cid exclusion is appended as text only in modify mode; in new mode every row is
            ' compared.
            cmd.CommandText = "select cname from customer where cname=? " & If(meLoadAs = "modify", " and cid<>" & cid, "")
            cmd.Parameters.AddWithValue("@cname", txtCname.Text)
            da = New OleDbDataAdapter(cmd)
            da.Fill(dt)
            cn.Close()
            If dt.Rows.Count > 0 Then
                MsgBox("Allready Entered, Please Check Carefuly")
                txtCname.Focus()
            End If
        End If
    End Sub
End Class
