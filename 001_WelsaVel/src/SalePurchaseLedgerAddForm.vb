''' <summary>
''' Adds or edits a sale or purchase "type", which pairs a main ledger with a tax ledger, through a
''' keyboard-driven form. The caller sets meLoadAs ("sale" or "purchase"), meWorkAs ("add" or
''' "edit") and meLoadFrom ("mainform" or "list"); on Load, ALignMe sizes the form, sets its labels
''' and clears every box, so edit data must be filled by FillMe_Edit after Load. Enter moves focus
''' down a fixed chain of boxes and Up moves back. The two "Under" boxes open a group picker. Enter
''' on the last box validates, then TypeAdd writes one supportall row and two ledgername rows, or
''' TypeEdit updates them using the codes FillMe_Edit stored.
''' </summary>
Public Class SalePurchaseLedgerAddForm
    ''' <summary>
    ''' meLoadAs picks the labels, the picker group and the onbases value, and meWorkAs picks the
    ''' save path. myLedgerCode and myTaxLedgerCode are group codes written to sgcode/tgcode and
    ''' ordno; in this class they are assigned only in FillMe_Edit.
    ''' </summary>
    Public meLoadAs, myLedgerCode, myTaxLedgerCode, meWorkAs As String
    ''' <summary>
    ''' Decides where Escape returns focus and whether TypeAdd refreshes SalePurchaseLedgerListForm.
    ''' </summary>
    Public meLoadFrom As String
    ''' <summary>
    ''' supportall code of the type; TypeAdd computes it and TypeEdit uses it as the WHERE key.
    ''' </summary>
    Public shortcode As String
    ''' <summary>
    ''' ID values of the main and tax ledgername rows; TypeEdit updates rows by these, so
    ''' FillMe_Edit must have set them first.
    ''' </summary>
    Public ledcode, taxcode As String
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        ' Makes the form a child of MainMdi and shows mainform during construction.
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub
    Private Sub SalePurchaseLedgerAddForm1_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Runs on every Load, so any text placed in the boxes before the form first loads is
        ' wiped.
        ALignMe()

    End Sub
    Sub ALignMe()
        Me.Width = 680
        Me.Height = 330
        ' Centres the form in the main area, e.g. mainwidth 1000 gives Left = (1000 - 680) / 2 =
        ' 160.
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight2 - Me.Height) / 2
        ' Sale types hide the refund row (Label4, txtRefund), and the focus code skips txtRefund
        ' for sales. Any other meLoadAs value leaves the designer labels as they are.
        If meLoadAs = "sale" Then
            lblTitle.Text = "NEW SALE TYPE"
            Label5.Text = "Sale Under     :"
            Label6.Text = "Sale Ledger    :"
            Label4.Visible = False
            txtRefund.Visible = False
        ElseIf meLoadAs = "purchase" Then
            lblTitle.Text = "NEW PURCHASE TYPE"
            Label5.Text = "Purchase Under :"
            Label6.Text = "Purchase Ledger:"

        End If
        ' Resets the boxes to their starting values. After a successful add this readies the form
        ' for the next entry.
        txtShortName.Text = ""
        txtTax.Text = "0.00"
        txtRefund.Text = "No"
        txtUnder.Text = ""
        txtLedger.Text = ""
        txtTaxUnder.Text = ""
        txtTaxLedger.Text = ""
        txtForms.Text = ""
        txtBillHead.Text = ""

    End Sub
    '%%%%%%%%%%%%%%%%%%% ALL EVENTS GOES HERE %%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%

    Private Sub txtAll_Enter(sender As Object, e As EventArgs) Handles txtTax.Enter, txtRefund.Enter, _
            txtBillHead.Enter, txtForms.Enter, txtTaxUnder.Enter, txtLedger.Enter, txtUnder.Enter, txtTaxLedger.Enter, txtShortName.Enter
        ' sender is an Object, so BackColor and ForeColor are resolved late-bound on whichever
        ' text box raised the event.
        sender.BackColor = Color.DarkGreen
        sender.ForeColor = Color.White
    End Sub
    Private Sub txtAll_Leave(sender As Object, e As EventArgs) Handles txtTax.Leave, txtRefund.Leave, _
            txtBillHead.Leave, txtForms.Leave, txtTaxUnder.Leave, txtLedger.Leave, txtUnder.Leave, txtTaxLedger.Leave, txtShortName.Leave
        sender.BackColor = Color.Honeydew
        sender.ForeColor = Color.Blue
        ' Normalises the tax on leaving, e.g. "12.5" becomes "12.50" and non-numeric text becomes
        ' "0.00", since Val gives 0.
        If sender.Name = "txtTax" Then txtTax.Text = Format(Val(txtTax.Text), "0.00")
    End Sub
    Private Sub txtAll_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTax.KeyDown, txtRefund.KeyDown, _
            txtBillHead.KeyDown, txtForms.KeyDown, txtTaxUnder.KeyDown, txtLedger.KeyDown, txtUnder.KeyDown, txtTaxLedger.KeyDown, txtShortName.KeyDown
        ' Escape hands control back to the form that opened this one and closes both ShadowForm1
        ' and this form. If meLoadFrom is neither value, Escape does nothing.
        If e.KeyCode = Keys.Escape Then
            If meLoadFrom = "mainform" Then
                loadframe()
                mainform.Enabled = True
                mainform.Activate()
                mainform.Buttons.Button0.Focus()
                ShadowForm1.Close()
                Me.Close()
            ElseIf meLoadFrom = "list" Then
                SalePurchaseLedgerListForm.Enabled = True
                SalePurchaseLedgerListForm.DGV.Focus()
                ShadowForm1.Close()
                Me.Close()
            End If
        End If
        ' Up walks the Enter chain backwards. txtShortName, the first box, has no target. From
        ' txtUnder, purchases go back to txtRefund and sales to txtTax, because txtRefund is
        ' hidden for sales.
        If e.KeyCode = Keys.Up Then
            If sender.Name = "txtBillHead" Then
                txtForms.Focus()
            ElseIf sender.Name = "txtForms" Then
                txtTaxLedger.Focus()
            ElseIf sender.Name = "txtTaxLedger" Then
                txtTaxUnder.Focus()
            ElseIf sender.Name = "txtTaxUnder" Then
                txtLedger.Focus()
            ElseIf sender.Name = "txtLedger" Then
                txtUnder.Focus()
            ElseIf sender.Name = "txtUnder" Then
                If meLoadAs = "purchase" Then
                    txtRefund.Focus()
                Else
                    txtTax.Focus()
                End If
            ElseIf sender.Name = "txtRefund" Then
                txtTax.Focus()
            ElseIf sender.Name = "txtTax" Then
                txtShortName.Focus()
            End If
        End If
    End Sub
    Private Sub txtShortName_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtShortName.KeyPress
        Select Case Asc(e.KeyChar)
            ' Asc 13 is Enter, which advances focus here and in the other KeyPress handlers.
            Case 13
                txtTax.Focus()
        End Select
    End Sub
    Private Sub txtTax_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTax.KeyPress

        Dim KeyAscii As Int32 = Asc(e.KeyChar)
        Select Case KeyAscii
            Case 13
                ' Purchases step into the refund box next. Sales skip it because it is hidden.
                If meLoadAs = "purchase" Then
                    txtRefund.Focus()
                Else
                    txtUnder.Focus()
                End If
        End Select
        ' Allows only digits (48 to 57), '.' (46) and Backspace (8); every other key is swallowed
        ' through e.Handled. Enter is also swallowed after focus has moved. More than one '.' can
        ' be typed, and Val then stops at the second one, e.g. "1.2.3" becomes 1.2.
        If KeyAscii < 48 Or KeyAscii > 57 Then
            If KeyAscii <> 46 Then
                If KeyAscii <> 8 Then
                    KeyAscii = 0
                    e.Handled = True
                End If
            End If
        End If
    End Sub
    Private Sub txtRefund_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtRefund.KeyPress
        Dim KeyAscii As Int32 = Asc(e.KeyChar)
        ' The key and the option list "Yes,No" go to ChangeTextForAll together with the box,
        ' before Enter is checked.
        ChangeTextForAll(Me, KeyAscii, txtRefund, "Yes,No")
        Select Case KeyAscii
            Case 13
                txtUnder.Focus()
        End Select
    End Sub
    Private Sub txtUnder_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtUnder.KeyPress
        Select Case Asc(e.KeyChar)
            Case 13
                txtLedger.Focus()
            ' Any key other than Enter opens the account-group picker instead of typing. This form
            ' is disabled until the picker hands control back. The current box text seeds the
            ' picker's search, and e.Handled keeps the key itself out of the box.
            Case Else
                Me.Enabled = False
                Me.Focus()
                ShadowForm2.Close()
                ShadowForm2.Show()
                AcGroupListSimpleForm.meLoadAs = "type_ledger"
                ' if sale ledger then we usually seee all the a..b..c...g..j..here.....
                ' if sale account group then we usually see all the a..b..c
                If meLoadAs = "sale" Then
                    ' The picker group depends on meLoadAs: "J6" for sale and "J5" for purchase.
                    ' Any other value keeps the picker's previous myGroup.
                    AcGroupListSimpleForm.myGroup = "J6"
                ElseIf meLoadAs = "purchase" Then
                    AcGroupListSimpleForm.myGroup = "J5"
                End If
                ShadowForm2.ShadoAlign(AcGroupListSimpleForm) ' LOAD SHADOW FORM 
                AcGroupListSimpleForm.Label3.Text = "SELECT UNDER ACCOUNT GROUP"
                AcGroupListSimpleForm.DGV.Focus()
                AcGroupListSimpleForm.lblSearch.Text = txtUnder.Text
                AcGroupListSimpleForm.DirectSearch()
                e.Handled = True
        End Select


    End Sub
    Private Sub txtLedger_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtLedger.KeyPress
        Select Case Asc(e.KeyChar)
            Case 13
                txtTaxUnder.Focus()
        End Select
    End Sub
    Private Sub txtTaxUnder_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTaxUnder.KeyPress
        Select Case Asc(e.KeyChar)
            Case 13
                txtTaxLedger.Focus()
            ' Same picker flow as txtUnder, but with meLoadAs "type_tax" and group "D1". e.Handled
            ' is not set here.
            Case Else
                Me.Enabled = False
                Me.Focus()
                ShadowForm2.Close()
                ShadowForm2.Show()
                AcGroupListSimpleForm.meLoadAs = "type_tax"
                AcGroupListSimpleForm.myGroup = "D1"
                ShadowForm2.ShadoAlign(AcGroupListSimpleForm) ' LOAD SHADOW FORM 
                AcGroupListSimpleForm.Label3.Text = "SELECT UNDER TAX ACCOUNT GROUP"
                AcGroupListSimpleForm.DGV.Focus()
                AcGroupListSimpleForm.lblSearch.Text = txtTaxUnder.Text
                AcGroupListSimpleForm.DirectSearch()

        End Select
    End Sub
    Private Sub txtTaxLedger_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTaxLedger.KeyPress
        Select Case Asc(e.KeyChar)
            Case 13
                txtForms.Focus()
        End Select
    End Sub
    Private Sub txtForms_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtForms.KeyPress
        Select Case Asc(e.KeyChar)
            Case 13
                txtBillHead.Focus()
        End Select
    End Sub
    Private Sub txtBillHead_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtBillHead.KeyPress
        Select Case Asc(e.KeyChar)
            Case 13
                ' Enter on the last box saves only when the four account boxes are non-blank after
                ' trimming. They are checked in order Under, Ledger, Tax Under, Tax Ledger, and
                ' the first blank one gets a message built from its label text plus focus. Short
                ' name, tax, forms and bill head are not checked.
                If Trim(txtUnder.Text).Length > 0 Then
                    If Trim(txtLedger.Text).Length > 0 Then
                        If Trim(txtTaxUnder.Text).Length > 0 Then
                            If Trim(txtTaxLedger.Text).Length > 0 Then



                                reply = MsgBox("Save", MsgBoxStyle.YesNo)
                                If reply = vbYes Then
                                    ' An add keeps the form open and cleared for another entry. An
                                    ' edit closes this form and the shadow, then reloads and
                                    ' refocuses the list. A No answer returns focus to the short
                                    ' name.
                                    If meWorkAs = "add" Then
                                        TypeAdd()
                                        ALignMe()
                                        txtShortName.Focus()
                                    ElseIf meWorkAs = "edit" Then
                                        TypeEdit()
                                        ShadowForm1.Close()
                                        Me.Close()
                                        SalePurchaseLedgerListForm.Enabled = True
                                        SalePurchaseLedgerListForm.Load_Type()
                                        SalePurchaseLedgerListForm.DGV.Focus()
                                    End If
                                Else
                                    txtShortName.Focus()
                                End If


                            Else
                                MsgBox(Label8.Text & " Blank not allowed")
                                txtTaxLedger.Focus()
                            End If
                        Else
                            MsgBox(Label7.Text & " Blank not allowed")
                            txtTaxUnder.Focus()
                        End If
                    Else
                        MsgBox(Label6.Text & " Blank not allowed")
                        txtLedger.Focus()
                    End If
                Else
                    MsgBox(Label5.Text & " Blank not allowed")
                    txtUnder.Focus()
                End If
        End Select

    End Sub
    '-----------------------------------------------------NOW WORDS BUSINESS STARTS FROM HERE-----------------------------------------------------
    Sub TypeAdd(Optional ByVal typ As String = "")
        Dim mysql As String
        Dim mycmd As OleDb.OleDbCommand
        mysql = String.Empty
        Dim rm As DataRow


        ' Starting codes used when no J6/J5 row exists yet: 200, 300 and 400.
        shortcode = "200"
        ledcode = "300"
        taxcode = "400"
        Dim dscode As DataSet
        Dim cn As New OleDb.OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()

        ' Both branches run the same query over J6 and J5 rows together, so sale and purchase
        ' types share one number sequence. The server form casts code to int and the local form
        ' uses val(code), so the order is numeric, e.g. "10" sorts after "9".
        If meLoadAs = "sale" Then
            If DataFrom = "server" Then
                mysql = "select * from supportall where (left(sgcode,2) = 'J6' or left(sgcode,2) = 'J5') order by cast(code as int)"
            Else
                mysql = "select * from supportall where (left(sgcode,2) = 'J6' or left(sgcode,2) = 'J5') order by val(code)"
            End If
            Dim adp As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(mysql, cn)
            dscode = New DataSet
            adp.Fill(dscode, "supportall")
            If dscode.Tables("supportall").Rows.Count > 0 Then
                ' The last row has the highest numeric code. All three new codes are that row's
                ' code, scode and tcode plus one, e.g. 205/310/412 gives 206/311/413. Val returns
                ' a Double, which is stored back into the String fields as text like "206".
                rm = dscode.Tables("supportall").Rows(dscode.Tables("supportall").Rows.Count - 1)
                shortcode = Val(rm("code")) + 1
                ledcode = Val(rm("scode")) + 1
                taxcode = Val(rm("tcode")) + 1
            End If
        Else
            If DataFrom = "server" Then
                mysql = "select * from supportall where (left(sgcode,2) = 'J6' or left(sgcode,2) = 'J5') order by cast(code as int)"
            Else
                mysql = "select * from supportall where (left(sgcode,2) = 'J6' or left(sgcode,2) = 'J5') order by val(code)"
            End If
            Dim adp As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(mysql, cn)
            dscode = New DataSet
            adp.Fill(dscode, "supportall")
            If dscode.Tables("supportall").Rows.Count > 0 Then
                rm = dscode.Tables("supportall").Rows(dscode.Tables("supportall").Rows.Count - 1)
                shortcode = Val(rm("code")) + 1
                ledcode = Val(rm("scode")) + 1
                taxcode = Val(rm("tcode")) + 1

            End If
        End If


        ' 1 NOW SAVE THE CODE IN SUPPORTALL
        mycmd = New OleDb.OleDbCommand
        mycmd.Connection = cn
        ' OleDb matches ? placeholders by position, not by name, so the parameters must be added
        ' in exactly the column order listed.
        mycmd.CommandText = "Insert into supportall(code,parnam,sgcode,scode,sname,tgcode,tcode,tname,tax,[type],form,gcode,DISC2O,syncs,onbases) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"

        mycmd.Parameters.AddWithValue("@code", CType(shortcode, String))
        mycmd.Parameters.AddWithValue("@parnam", CType(txtShortName.Text, String))

        mycmd.Parameters.AddWithValue("@sgcode", CType(myLedgerCode, String))

        mycmd.Parameters.AddWithValue("@scode", CType(ledcode, String))
        mycmd.Parameters.AddWithValue("@sname", CType(txtLedger.Text, String))

        mycmd.Parameters.AddWithValue("@tgcode", CType(myTaxLedgerCode, String))

        mycmd.Parameters.AddWithValue("@tcode", CType(taxcode, String))
        mycmd.Parameters.AddWithValue("@tname", CType(txtTaxLedger.Text, String))

        mycmd.Parameters.AddWithValue("@tax", Val(txtTax.Text))
        ' Unless typ is given, the type is "TES" when the tax is above zero and "EES" otherwise,
        ' e.g. "5.00" gives TES and "0.00" gives EES.
        If typ.Length > 0 Then
            mycmd.Parameters.AddWithValue("@type", typ)
        Else
            If Val(txtTax.Text) > 0 Then
                mycmd.Parameters.AddWithValue("@type", "TES")
            Else
                mycmd.Parameters.AddWithValue("@type", "EES")
            End If
        End If

        mycmd.Parameters.AddWithValue("@form", CType(txtForms.Text, String))
        mycmd.Parameters.AddWithValue("@gcode", CType(txtBillHead.Text, String))
        ' Stores 0 when refund is "Yes" and 1 for anything else. FillMe_Edit reads 1 back as "No"
        ' and any other value or null as "Yes".
        mycmd.Parameters.AddWithValue("@DISC2O", IIf(txtRefund.Text = "Yes", 0, 1))
        mycmd.Parameters.AddWithValue("@syncs", "N")
        ' onbases marks the row "stype" for sale and "ptype" for any other meLoadAs.
        If meLoadAs = "sale" Then
            mycmd.Parameters.AddWithValue("@onbases", "stype")
        Else
            mycmd.Parameters.AddWithValue("@onbases", "ptype")
        End If
        mycmd.ExecuteNonQuery()

        ' THEN ADD GENERAL LEDGER FIRST 
        mycmd = New OleDb.OleDbCommand
        mycmd.Connection = cn
        ' The main ledger row gets ID ledcode under group myLedgerCode, with an "O" ref, Dr zero
        ' balances and blank contact fields. Values are bound by position, like the insert above.
        mycmd.CommandText = "INSERT INTO ledgername(ordno, ID, ordnoid, Lname,ref, [Add], add1, city,paradd,paradd1, office, office1, mobile, phone, Email, Web, confir, desi, sthed, stno, csthed, cstno, dlhed, dlno, optype,Opening, debit, credit, balance, baltype, [Group], [Image],trans,type,price,duedays,tax,limit,no1,no2,con,rate,form,addis,bddis,disc1,disc2,mr,area,rout,reasion,mob2,mob3,mob4,email2,email3,email4,syncs)VALUES(?, ?, ?, ?, ?, ?, ?, ?,?,?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?,?, ?, ?, ?, ?, ?, ?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
        mycmd.Parameters.AddWithValue("@ordno", CType(myLedgerCode, String))
        mycmd.Parameters.AddWithValue("@ID", CType(ledcode, String))
        ' Both operands are Strings, so + concatenates them, e.g. group "G" and ID "311" give
        ' "G311".
        mycmd.Parameters.AddWithValue("@ordnoid", CType(myLedgerCode + ledcode, String))
        mycmd.Parameters.AddWithValue("@lname", CType(txtLedger.Text, String))
        mycmd.Parameters.AddWithValue("@ref", "O")
        mycmd.Parameters.AddWithValue("@add", "")
        mycmd.Parameters.AddWithValue("@add1", "")
        mycmd.Parameters.AddWithValue("@city", "")
        mycmd.Parameters.AddWithValue("@paradd", "")
        mycmd.Parameters.AddWithValue("@paradd1", "")
        mycmd.Parameters.AddWithValue("@office", "")
        mycmd.Parameters.AddWithValue("@office1", "")
        mycmd.Parameters.AddWithValue("@mobile", "")
        mycmd.Parameters.AddWithValue("@phone", "")
        mycmd.Parameters.AddWithValue("@Email", "")
        mycmd.Parameters.AddWithValue("@Web", "")
        mycmd.Parameters.AddWithValue("@confir", "")
        mycmd.Parameters.AddWithValue("@desi", "")
        mycmd.Parameters.AddWithValue("@sthed", "")
        mycmd.Parameters.AddWithValue("@stno", "")
        mycmd.Parameters.AddWithValue("@csthed", "")
        mycmd.Parameters.AddWithValue("@cstno", "")
        mycmd.Parameters.AddWithValue("@dlhed", "")
        mycmd.Parameters.AddWithValue("@dlno", "")
        mycmd.Parameters.AddWithValue("@optype", "Dr")
        mycmd.Parameters.AddWithValue("@opening", "0.00")
        mycmd.Parameters.AddWithValue("@debit", "0.00")
        mycmd.Parameters.AddWithValue("@credit", "0.00")
        mycmd.Parameters.AddWithValue("@balance", "0.00")
        mycmd.Parameters.AddWithValue("@baltype", "Dr")
        mycmd.Parameters.AddWithValue("@group", "")

        mycmd.Parameters.AddWithValue("@image", "")

        mycmd.Parameters.AddWithValue("@trans", "")
        mycmd.Parameters.AddWithValue("@type", "")
        mycmd.Parameters.AddWithValue("@price", "")
        mycmd.Parameters.AddWithValue("@duedays", "0")
        mycmd.Parameters.AddWithValue("@tax", "0")
        mycmd.Parameters.AddWithValue("@limit", 0)

        mycmd.Parameters.AddWithValue("@no1", 0)
        mycmd.Parameters.AddWithValue("@no2", 0)
        mycmd.Parameters.AddWithValue("@con", "")
        mycmd.Parameters.AddWithValue("@rate", "")
        mycmd.Parameters.AddWithValue("@form", "")
        mycmd.Parameters.AddWithValue("@addis", 0)
        mycmd.Parameters.AddWithValue("@bddis", 0)
        mycmd.Parameters.AddWithValue("@disc1", 0)
        mycmd.Parameters.AddWithValue("@disc2", 0)
        mycmd.Parameters.AddWithValue("@mr", "")
        mycmd.Parameters.AddWithValue("@area", "")
        mycmd.Parameters.AddWithValue("@rout", "")
        mycmd.Parameters.AddWithValue("@reasion", "")
        mycmd.Parameters.AddWithValue("@mob2", "")
        mycmd.Parameters.AddWithValue("@mob3", "")
        mycmd.Parameters.AddWithValue("@mob4", "")
        mycmd.Parameters.AddWithValue("@email2", "")
        mycmd.Parameters.AddWithValue("@email3", "")
        mycmd.Parameters.AddWithValue("@email4", "")
        mycmd.Parameters.AddWithValue("@syncs", "N")
        mycmd.ExecuteNonQuery()

        ' AND THEN ADD TAX LEDGER SECONDLY
        mycmd = New OleDb.OleDbCommand
        mycmd.Connection = cn
        ' Same layout as the main ledger insert, but keyed by myTaxLedgerCode and taxcode with the
        ' tax ledger name.
        mycmd.CommandText = "INSERT INTO ledgername(ordno, ID, ordnoid, Lname,ref, [Add], add1, city,paradd,paradd1, office, office1, mobile, phone, Email, Web, confir, desi, sthed, stno, csthed, cstno, dlhed, dlno, optype,Opening, debit, credit, balance, baltype, [Group], [Image],trans,type,price,duedays,tax,limit,no1,no2,con,rate,form,addis,bddis,disc1,disc2,mr,area,rout,reasion,mob2,mob3,mob4,email2,email3,email4,syncs)VALUES(?, ?, ?, ?, ?, ?, ?, ?,?,?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?,?, ?, ?, ?, ?, ?, ?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
        mycmd.Parameters.AddWithValue("@ordno", CType(myTaxLedgerCode, String))
        mycmd.Parameters.AddWithValue("@ID", CType(taxcode, String))
        mycmd.Parameters.AddWithValue("@ordnoid", CType(myTaxLedgerCode + taxcode, String))
        mycmd.Parameters.AddWithValue("@lname", CType(txtTaxLedger.Text, String))
        mycmd.Parameters.AddWithValue("@ref", "O")
        mycmd.Parameters.AddWithValue("@add", "")
        mycmd.Parameters.AddWithValue("@add1", "")
        mycmd.Parameters.AddWithValue("@city", "")
        mycmd.Parameters.AddWithValue("@paradd", "")
        mycmd.Parameters.AddWithValue("@paradd1", "")
        mycmd.Parameters.AddWithValue("@office", "")
        mycmd.Parameters.AddWithValue("@office1", "")
        mycmd.Parameters.AddWithValue("@mobile", "")
        mycmd.Parameters.AddWithValue("@phone", "")
        mycmd.Parameters.AddWithValue("@Email", "")
        mycmd.Parameters.AddWithValue("@Web", "")
        mycmd.Parameters.AddWithValue("@confir", "")
        mycmd.Parameters.AddWithValue("@desi", "")
        mycmd.Parameters.AddWithValue("@sthed", "")
        mycmd.Parameters.AddWithValue("@stno", "")
        mycmd.Parameters.AddWithValue("@csthed", "")
        mycmd.Parameters.AddWithValue("@cstno", "")
        mycmd.Parameters.AddWithValue("@dlhed", "")
        mycmd.Parameters.AddWithValue("@dlno", "")
        mycmd.Parameters.AddWithValue("@optype", "Dr")
        mycmd.Parameters.AddWithValue("@opening", "0.00")
        mycmd.Parameters.AddWithValue("@debit", "0.00")
        mycmd.Parameters.AddWithValue("@credit", "0.00")
        mycmd.Parameters.AddWithValue("@balance", "0.00")
        mycmd.Parameters.AddWithValue("@baltype", "Dr")
        mycmd.Parameters.AddWithValue("@group", "")

        mycmd.Parameters.AddWithValue("@image", "")

        mycmd.Parameters.AddWithValue("@trans", "")
        mycmd.Parameters.AddWithValue("@type", "")
        mycmd.Parameters.AddWithValue("@price", "")
        mycmd.Parameters.AddWithValue("@duedays", "0")
        mycmd.Parameters.AddWithValue("@tax", "0")
        mycmd.Parameters.AddWithValue("@limit", 0)

        mycmd.Parameters.AddWithValue("@no1", 0)
        mycmd.Parameters.AddWithValue("@no2", 0)
        mycmd.Parameters.AddWithValue("@con", "")
        mycmd.Parameters.AddWithValue("@rate", "")
        mycmd.Parameters.AddWithValue("@form", "")
        mycmd.Parameters.AddWithValue("@addis", 0)
        mycmd.Parameters.AddWithValue("@bddis", 0)
        mycmd.Parameters.AddWithValue("@disc1", 0)
        mycmd.Parameters.AddWithValue("@disc2", 0)
        mycmd.Parameters.AddWithValue("@mr", "")
        mycmd.Parameters.AddWithValue("@area", "")
        mycmd.Parameters.AddWithValue("@rout", "")
        mycmd.Parameters.AddWithValue("@reasion", "")
        mycmd.Parameters.AddWithValue("@mob2", "")
        mycmd.Parameters.AddWithValue("@mob3", "")
        mycmd.Parameters.AddWithValue("@mob4", "")
        mycmd.Parameters.AddWithValue("@email2", "")
        mycmd.Parameters.AddWithValue("@email3", "")
        mycmd.Parameters.AddWithValue("@email4", "")
        mycmd.Parameters.AddWithValue("@syncs", "N")
        mycmd.ExecuteNonQuery()
        cn.Close()

        ' When opened from the list, the list reloads so the new type appears there. The mainform
        ' path does no refresh.
        If meLoadFrom = "list" Then SalePurchaseLedgerListForm.Load_Type()

    End Sub
    ''' <summary>
    ''' Updates the supportall row and both ledgername rows in place, keyed by shortcode, ledcode
    ''' and taxcode. FillMe_Edit must have run first to set those keys and both group codes.
    ''' </summary>
    Sub TypeEdit()
        Dim mysql As String
        mysql = String.Empty
        Dim mycmd As OleDb.OleDbCommand

        Dim cn As New OleDb.OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()

        mycmd = New OleDb.OleDbCommand
        mycmd.Connection = cn
        ' The WHERE placeholder comes last, so @code must be the last parameter added. Code, scode
        ' and tcode are never changed by an edit.
        mycmd.CommandText = "update supportall set parnam=?,sgcode=?,sname=?,tgcode=?,tname=?,tax=?,[type]=?,form=?,gcode=?,DISC2O=?,syncs=?,onbases=? where code=? "
        mycmd.Parameters.AddWithValue("@parnam", CType(txtShortName.Text, String))

        mycmd.Parameters.AddWithValue("@sgcode", CType(myLedgerCode, String))
        mycmd.Parameters.AddWithValue("@sname", CType(txtLedger.Text, String))
        mycmd.Parameters.AddWithValue("@tgcode", CType(myTaxLedgerCode, String))
        mycmd.Parameters.AddWithValue("@tname", CType(txtTaxLedger.Text, String))

        mycmd.Parameters.AddWithValue("@tax", Val(txtTax.Text))
        If Val(txtTax.Text) > 0 Then
            mycmd.Parameters.AddWithValue("@type", "TES")
        Else
            mycmd.Parameters.AddWithValue("@type", "EES")

        End If
        mycmd.Parameters.AddWithValue("@form", CType(txtForms.Text, String))
        mycmd.Parameters.AddWithValue("@gcode", CType(txtBillHead.Text, String))
        mycmd.Parameters.AddWithValue("@DISC2O", IIf(txtRefund.Text = "Yes", 0, 1))
        mycmd.Parameters.AddWithValue("@syncs", "N")
        If meLoadAs = "sale" Then
            mycmd.Parameters.AddWithValue("@onbases", "stype")
        Else
            mycmd.Parameters.AddWithValue("@onbases", "ptype")
        End If
        ' If shortcode is Nothing an empty string is sent, so no row matches.
        mycmd.Parameters.AddWithValue("@code", If(shortcode, String.Empty))


        mycmd.ExecuteNonQuery()

        mycmd = New OleDb.OleDbCommand
        mycmd.Connection = cn
        ' Only the name, the group (ordno) and the combined ordnoid change on each ledger row. The
        ' balances and other fields set at insert stay as they are.
        mycmd.CommandText = "Update ledgername set lname=? ,ordno=?,ordnoid=?,syncs=? where id=? "
        mycmd.Parameters.AddWithValue("@lname", CType(txtLedger.Text, String))
        mycmd.Parameters.AddWithValue("@ordno", CType(myLedgerCode, String))
        mycmd.Parameters.AddWithValue("@ordnoid", CType(myLedgerCode + ledcode, String))
        mycmd.Parameters.AddWithValue("@syncs", "N")
        mycmd.Parameters.AddWithValue("@id", If(ledcode, String.Empty))
        mycmd.ExecuteNonQuery()

        mycmd = New OleDb.OleDbCommand
        mycmd.Connection = cn
        mycmd.CommandText = "Update ledgername set lname=? ,ordno=?,ordnoid=?,syncs=? where id=? "
        mycmd.Parameters.AddWithValue("@lname", CType(txtTaxLedger.Text, String))
        mycmd.Parameters.AddWithValue("@ordno", CType(myTaxLedgerCode, String))
        mycmd.Parameters.AddWithValue("@ordnoid", CType(myTaxLedgerCode + taxcode, String))
        mycmd.Parameters.AddWithValue("@syncs", "N")
        mycmd.Parameters.AddWithValue("@id", If(taxcode, String.Empty))
        mycmd.ExecuteNonQuery()


        cn.Close()

    End Sub
    ''' <summary>
    ''' Loads one supportall row by code into the boxes and the shared fields that TypeEdit later
    ''' uses as keys. The connection closes before the values are copied. If no row matches, nothing
    ''' changes.
    ''' </summary>
    Sub FillMe_Edit(ByVal code As String)
        Dim cn As New OleDb.OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Dim mysql As String
        mysql = String.Empty
        ' Each subquery looks up the parnam of the acgroup row whose ordno equals the type's
        ' sgcode or tgcode, giving the display names for the two Under boxes. The server SQL tests
        ' equality with CASE and the local SQL with StrComp returning 0. Both return null when no
        ' group matches.
        If DataFrom = "server" Then
            mysql = "select S.*,(select parnam from acgroup as a where (case when a.ordno=s.sgcode then 0 else 1 end)=0) as ledname,(select parnam from acgroup as a where (case when a.ordno=s.tgcode then 0 else 1 end)=0) as taxledname from supportall as s where s.code=? "

         Else
            mysql = "select S.*,(select parnam from acgroup as a where strcomp(a.ordno,s.sgcode,0)=0) as ledname,(select parnam from acgroup as a where strcomp(a.ordno,s.tgcode,0)=0) as taxledname from supportall as s where s.code=? "
        End If
        Dim da As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(mysql, cn)
        da.SelectCommand.Parameters.AddWithValue("@code", If(code, String.Empty))
        Dim ds As DataSet = New DataSet
        da.Fill(ds, "type")
        cn.Close()
        If ds.Tables("type").Rows.Count > 0 Then
            Dim rm As DataRow = ds.Tables("type").Rows(0)
            shortcode = rm("code")
            txtShortName.Text = rm("parnam")
            txtTax.Text = Format(rm("tax"), "0.00")
            ' txtRefund is assigned here and then again from DISC2O below, so the DISC2O value is
            ' what the box ends up showing.
            If Not IsDBNull(rm("onbases")) Then txtRefund.Text = rm("onbases")
            myLedgerCode = rm("sgcode")
            ' Missing group names show as blank Under boxes, while myLedgerCode and
            ' myTaxLedgerCode still keep the stored codes.
            txtUnder.Text = If(IsDBNull(rm("ledname")), "", rm("ledname"))
            ledcode = rm("scode")
            txtLedger.Text = rm("sname")
            myTaxLedgerCode = rm("tgcode")
            txtTaxUnder.Text = If(IsDBNull(rm("taxledname")), "", rm("taxledname"))
            taxcode = rm("tcode")
            txtTaxLedger.Text = rm("tname")

            If Not IsDBNull(rm("form")) Then
                txtForms.Text = rm("form")
            Else
                txtForms.Text = ""
            End If
            If Not IsDBNull(rm("gcode")) Then
                txtBillHead.Text = rm("gcode")
            Else
                txtBillHead.Text = ""

            End If
            ' A DISC2O of 1 shows "No". Any other value, or null, shows "Yes", matching how
            ' TypeAdd and TypeEdit write 0 for "Yes".
            If Not IsDBNull(rm("DISC2O")) Then
                If rm("DISC2O") = 1 Then
                    txtRefund.Text = "No"
                Else
                    txtRefund.Text = "Yes"
                End If
            Else
                txtRefund.Text = "Yes"
            End If


        End If

    End Sub

End Class
