' Writes the ledger being edited back to ledgername and deletes a ledger by id, each through one
' positional OleDb command opened and closed in the method. ledupdate reads the form's text boxes
' and several form-level values (MyLedgerId, MyOrdno, MyLedgerDebit, MyLedgerCredit, myMr and
' others) and then adds a log-book entry. Both methods set anychangeindata and, once the command
' has run, myDataChange to "yes"; btnSaveYes_Click and btnDeleteYes_Click call them and then
' reload dataTable_Ledgers and the calling list. Errors are caught and shown as a message box, so
' callers never see an exception.
Imports System.Data.OleDb

Partial Friend Class addledgerform

    ''' <summary>
    ''' Saves the edited ledger MyLedgerId, the counterpart of ledadd: the same fields go back to
    ''' ledgername, the balance is the new opening with the postings already made (MyLedgerDebit,
    ''' MyLedgerCredit; debit positive), Others-TCS is kept in exinfo10 as "ledger id;percent" or
    ''' "NO", and the modifier and time are stored encrypted. When the log book records changes
    ''' (LogBook "M" or "B") the new state is written beside the old one Load_LedgerDetail kept.
    ''' myDataChange becomes "yes" once saved.
    ''' </summary>
    Public Sub ledupdate()
        ' An empty group returns before anything is written, so myDataChange is not set here and
        ' the callers in btnSaveYes_Click skip their reload.
        If txtAcGroup.Text = "" Then
            Exit Sub
        End If
        Try
            ' The flag is set before the update runs, so it reads "Yes" even when the update then
            ' fails.
            anychangeindata = "Yes"
            ' A blank opening type defaults to "Dr" in the box itself, and that value goes to
            ' optype and decides the sign of the opening below.
            If txtOpType.Text = "" Then
                txtOpType.Text = "Dr"
            End If
            ' ref holds one letter: "B" for "Bill By Bill", "F" for "FIFO", and "O" for any other
            ' text, including an empty method.
            Dim MyRef As String = IIf(txtMethod.Text = "Bill By Bill", "B", IIf(txtMethod.Text = "FIFO", "F", "O"))
            ' The seven weekday boxes are joined Monday to Sunday with commas and stored in rate;
            ' with all boxes blank the value is six commas.
            Dim MToday As String = txtMonDay.Text & "," & txtTueDay.Text & "," & txtWedDay.Text & "," & txtThuDay.Text & "," & txtFriDay.Text & "," & txtSatDay.Text & "," & txtSunDay.Text
            ' In VB, a string compared with = to Nothing also matches an empty string, so these
            ' lines turn null values into empty strings before they are bound.
            If MyImagePath = Nothing Then MyImagePath = String.Empty
            If myMr = Nothing Then myMr = String.Empty
            If myArea = Nothing Then myArea = String.Empty
            If myRout = Nothing Then myRout = String.Empty
            If myStore = Nothing Then myStore = String.Empty
            ' For example, an opening of 1000 marked "Cr" with debits of 300 and credits of 200
            ' gives -1000 + 300 - 200 = -900, stored as balance 900 with baltype "Cr". Val reads
            ' leading digits only, so non-numeric text counts as 0.
            Dim signedBalance As Double = IIf(txtOpType.Text = "Cr", -Val(txtOpening.Text), Val(txtOpening.Text)) + MyLedgerDebit - MyLedgerCredit
            Dim othersTcs As String = "NO"
            ' Both the "YES" flag and a non-blank party ledger id are needed. With id 57 and a
            ' percent of 1.5, the stored text is "57;1.50".
            If TxtOthersTCS.Text = "YES" AndAlso Trim(MyPartyOthers_Tcs_LedgerId & String.Empty).Length > 0 Then
                othersTcs = MyPartyOthers_Tcs_LedgerId & ";" & Format(Val(TxtOtherTcsPer.Text), "0.00")
            End If

            Dim cn As New OleDbConnection(connectionString)
            cn.Open()
            ' OleDb binds "?" by position, so each AddWithValue below must follow the column order
            ' in this statement, with the id last for the where clause.
            Dim cmd As New OleDbCommand("update ledgername set ordno=?,ordnoid=?,scode=?,lname=?,mailnam=?,ref=?,[add]=?,add1=?,city=?,paradd2=?,paradd=?,paradd1=?,office=?,office1=?,mobile=?,phone=?,email=?,web=?,confir=?,desi=?,gsthead=?,gstno=?,gsttype=?,sthed=?,stno=?,csthed=?,cstno=?,dlhed=?,dlno=?,optype=?,opening=?,balance=?,baltype=?,[group]=?,[image]=?,bankn=?,bankAcc=?,bankIFSC=?,bankb=?,bankUpi=?,bankChqSer=?,trans=?,type=?,price=?,duedays=?,tax=?,limit=?,no1=?,no2=?,no3=?,con=?,status=?,rate=?,form=?,addis=?,bddis=?,disc1=?,disc2=?,misc=?,mr=?,area=?,rout=?,dsm=?,gAcc=?,reasion=?,sendsms=?,mob2=?,mob3=?,mob4=?,email2=?,email3=?,email4=?,exinfo1=?,exinfo2=?,exinfo3=?,exinfo4=?,exinfo5=?,exinfo6=?,exinfo7=?,exinfo8=?,exinfo9=?,exinfo10=?,cmby=?,cmdt=?,syncs=? where id=?", cn)
            cmd.Parameters.AddWithValue("@p0", MyOrdno)
            ' ordnoid joins the trimmed order number and the ledger id with no separator.
            cmd.Parameters.AddWithValue("@p1", Trim(MyOrdno) & MyLedgerId)
            cmd.Parameters.AddWithValue("@p2", txtLcode.Text)
            cmd.Parameters.AddWithValue("@p3", txtLName.Text)
            ' mailnam combines name, city, mobile, contact, code and GSTIN.
            ' ReplaceSpecialCharWithBlank is applied to the whole, and then every space is
            ' removed.
            cmd.Parameters.AddWithValue("@p4", Replace(ReplaceSpecialCharWithBlank(txtLName.Text + txtCity.Text + txtPhMo.Text + txtConName.Text + txtLcode.Text + txtGstin.Text), " ", ""))
            cmd.Parameters.AddWithValue("@p5", MyRef)
            cmd.Parameters.AddWithValue("@p6", txtAdd1.Text)
            cmd.Parameters.AddWithValue("@p7", txtAdd2.Text)
            cmd.Parameters.AddWithValue("@p8", txtCity.Text)
            cmd.Parameters.AddWithValue("@p9", txtPinCode.Text)
            cmd.Parameters.AddWithValue("@p10", txtState.Text)
            cmd.Parameters.AddWithValue("@p11", txtCountry.Text)
            cmd.Parameters.AddWithValue("@p12", txtPhOff1.Text)
            cmd.Parameters.AddWithValue("@p13", txtPhOff2.Text)
            cmd.Parameters.AddWithValue("@p14", txtPhMo.Text)
            cmd.Parameters.AddWithValue("@p15", TxtPhWhatsApp.Text)
            cmd.Parameters.AddWithValue("@p16", txtEmail.Text)
            cmd.Parameters.AddWithValue("@p17", txtWeb.Text)
            cmd.Parameters.AddWithValue("@p18", txtConName.Text)
            cmd.Parameters.AddWithValue("@p19", txtDesig.Text)
            cmd.Parameters.AddWithValue("@p20", txtGSTHead.Text)
            cmd.Parameters.AddWithValue("@p21", txtGstin.Text)
            cmd.Parameters.AddWithValue("@p22", txtGstType.Text)
            cmd.Parameters.AddWithValue("@p23", txtVatHead.Text)
            cmd.Parameters.AddWithValue("@p24", txtVatNo.Text)
            cmd.Parameters.AddWithValue("@p25", txtLstHed.Text)
            cmd.Parameters.AddWithValue("@p26", txtLstNo.Text)
            cmd.Parameters.AddWithValue("@p27", txtRegHed.Text)
            cmd.Parameters.AddWithValue("@p28", txtRegNo.Text)
            cmd.Parameters.AddWithValue("@p29", txtOpType.Text)
            ' opening keeps the typed amount without a sign; its side is in optype, while balance
            ' and baltype hold the combined figure.
            cmd.Parameters.AddWithValue("@p30", Val(txtOpening.Text))
            cmd.Parameters.AddWithValue("@p31", Math.Abs(signedBalance))
            cmd.Parameters.AddWithValue("@p32", IIf(signedBalance < 0, "Cr", "Dr"))
            ' The group name is stored in upper case.
            cmd.Parameters.AddWithValue("@p33", UCase(txtGroup.Text))
            cmd.Parameters.AddWithValue("@p34", MyImagePath)
            cmd.Parameters.AddWithValue("@p35", txtBankN.Text)
            cmd.Parameters.AddWithValue("@p36", TxtBankAccountNo.Text)
            cmd.Parameters.AddWithValue("@p37", TxtBankIFSC.Text)
            cmd.Parameters.AddWithValue("@p38", txtBankB.Text)
            cmd.Parameters.AddWithValue("@p39", TxtBankUPI.Text)
            cmd.Parameters.AddWithValue("@p40", TxtBankChequeSer.Text)
            cmd.Parameters.AddWithValue("@p41", txtTransport.Text)
            cmd.Parameters.AddWithValue("@p42", txtLedgerType.Text)
            cmd.Parameters.AddWithValue("@p43", txtRate.Text)
            cmd.Parameters.AddWithValue("@p44", Val(txtCreditDays.Text))
            cmd.Parameters.AddWithValue("@p45", Val(txtIntrest.Text))
            cmd.Parameters.AddWithValue("@p46", Val(txtLimitAmt.Text))
            cmd.Parameters.AddWithValue("@p47", Val(txtLimitBills.Text))
            cmd.Parameters.AddWithValue("@p48", Val(txtLimitDays.Text))
            cmd.Parameters.AddWithValue("@p49", Val(txtHikeRate.Text))
            cmd.Parameters.AddWithValue("@p50", txtCondition.Text)
            cmd.Parameters.AddWithValue("@p51", txtStatus.Text)
            cmd.Parameters.AddWithValue("@p52", MToday)
            ' form stores the format text and the combo text concatenated.
            cmd.Parameters.AddWithValue("@p53", txtFormat.Text & cmbFormat.Text)
            cmd.Parameters.AddWithValue("@p54", Val(txtBdis1.Text))
            cmd.Parameters.AddWithValue("@p55", Val(txtBdis2.Text))
            cmd.Parameters.AddWithValue("@p56", Val(txtIdis1.Text))
            cmd.Parameters.AddWithValue("@p57", Val(txtIdis2.Text))
            cmd.Parameters.AddWithValue("@p58", txtHideLedger.Text)
            cmd.Parameters.AddWithValue("@p59", myMr)
            cmd.Parameters.AddWithValue("@p60", myArea)
            cmd.Parameters.AddWithValue("@p61", myRout)
            cmd.Parameters.AddWithValue("@p62", myStore)
            cmd.Parameters.AddWithValue("@p63", myGroupOfAccount & String.Empty)
            cmd.Parameters.AddWithValue("@p64", txtNote.Text)
            cmd.Parameters.AddWithValue("@p65", txtSendSMS.Text)
            cmd.Parameters.AddWithValue("@p66", txtMob2.Text)
            cmd.Parameters.AddWithValue("@p67", txtMob3.Text)
            cmd.Parameters.AddWithValue("@p68", txtMob4.Text)
            cmd.Parameters.AddWithValue("@p69", txtEmail2.Text)
            cmd.Parameters.AddWithValue("@p70", txtEmail3.Text)
            cmd.Parameters.AddWithValue("@p71", txtEmail4.Text)
            cmd.Parameters.AddWithValue("@p72", txtExRem1.Text)
            cmd.Parameters.AddWithValue("@p73", txtExRem2.Text)
            cmd.Parameters.AddWithValue("@p74", txtExRem3.Text)
            cmd.Parameters.AddWithValue("@p75", txtExRem4.Text)
            cmd.Parameters.AddWithValue("@p76", txtExRem5.Text)
            cmd.Parameters.AddWithValue("@p77", txtExRem6.Text)
            cmd.Parameters.AddWithValue("@p78", txtExRem7.Text)
            cmd.Parameters.AddWithValue("@p79", txtExRem8.Text)
            cmd.Parameters.AddWithValue("@p80", txtExRem9.Text)
            cmd.Parameters.AddWithValue("@p81", othersTcs)
            cmd.Parameters.AddWithValue("@p82", EncryptDecrypt.EncryptData(currentuserNAME))
            ' The time is formatted as dd-MM-yyyy HH:mm:ss before it is encrypted.
            cmd.Parameters.AddWithValue("@p83", EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
            ' syncs is set to "N" on every update.
            cmd.Parameters.AddWithValue("@p84", "N")
            cmd.Parameters.AddWithValue("@id", MyLedgerId)
            cmd.ExecuteNonQuery()
            cn.Close()
            ' This is reached only after ExecuteNonQuery returns, and btnSaveYes_Click reloads the
            ' ledger table only on "yes".
            myDataChange = "yes"

            If setupmodule.Setting.LogBook = "M" Or setupmodule.Setting.LogBook = "B" Then
                Dim newBook As New PowerModule.UserLogBookClass
                newBook.WorkType = "Modify"
                newBook.Ext = compid
                newBook.TranType = "Ledger Modified"
                ' The code and name are joined by a space and trimmed, so a blank code leaves only
                ' the name.
                newBook.TranParty = Trim(txtLcode.Text & Space(1) & txtLName.Text)
                ' Misc2 carries the mobile. btnSaveYes_Click reads the same field from OldBook to
                ' decide whether a number is known for the OTP.
                newBook.Misc2 = txtPhMo.Text
                MyUserLogBook.NewBook = newBook
                SetLogBook(MyUserLogBook)
            End If
        Catch ex As Exception
            ' Any failure, including opening the connection, shows the full exception text and
            ' ends the method without setting myDataChange.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the ledger MyLedgerId from ledgername. The ledger list checks for postings before it
    ''' opens this form for a delete; the caller reloads dtLedger afterwards.
    ''' </summary>
    Public Sub delledger()
        Try
            ' As in ledupdate, the flag is set before the delete runs.
            anychangeindata = "Yes"
            Dim cn As New OleDbConnection(connectionString)
            cn.Open()
            Dim cmd As New OleDbCommand("delete from ledgername where id=?", cn)
            cmd.Parameters.AddWithValue("@id", MyLedgerId)
            ' An id that matches no row deletes nothing and raises no error, so myDataChange still
            ' becomes "yes".
            cmd.ExecuteNonQuery()
            cn.Close()
            myDataChange = "yes"
        Catch ex As Exception
            ' After this message btnDeleteYes_Click still reloads the ledger table, refreshes the
            ' caller and closes the form.
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
