' Loads one ledger row from the in-memory dtLedger table into this form for editing, and shows the
' shadowed confirmation panels. Load_LedgerDetail first fills the MyUserLogBook.OldBook log entry
' from the row. It then fills the form's text boxes and module fields, and resolves salesman,
' area, route and godown codes to names through queries on a new OleDb connection. Several
' sections sit in their own Try blocks that swallow errors, so one bad column stops only the rest
' of its block. SaveChanges locks the tab control and then calls Shadow to show the save panel
' with its offset shadow.
Imports System.Data.OleDb

Partial Friend Class addledgerform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The id is placed in a DataTable filter as a quoted string. Only the first matching row is
    ''' used because of the Exit For at the end of the loop. If no row matches, the form and the log
    ''' entry are left unchanged.
    ''' </summary>
    Public Sub Load_LedgerDetail(ByVal ledId As String)
        Dim sqlSc As String = String.Empty
        Dim LedgerRow() As DataRow = dtLedger.Select("id='" & ledId & "'")
        For Each rowLed As DataRow In LedgerRow
            ' The OldBook entry is filled from the row before any field is edited. The transaction
            ' fields are left blank here and Misc2 keeps the mobile number.
            MyUserLogBook.OldBook.WorkType = "Modify"
            MyUserLogBook.OldBook.Ext = compid
            MyUserLogBook.OldBook.TranType = "Ledger Modified"
            MyUserLogBook.OldBook.TranNo = ""
            MyUserLogBook.OldBook.TranDt = ""
            MyUserLogBook.OldBook.TranAmt = ""
            MyUserLogBook.OldBook.TranStatus = ""
            ' scode and lname are joined by one space and then trimmed, so an empty scode leaves
            ' no leading space: scode "" and lname "ABC" give " ABC", which becomes "ABC".
            MyUserLogBook.OldBook.TranParty = Trim(rowLed("scode") & String.Empty & Space(1) & rowLed("lname") & String.Empty)
            MyUserLogBook.OldBook.Misc1 = "O"
            MyUserLogBook.OldBook.Misc2 = rowLed("mobile") & String.Empty
            MyUserLogBook.OldBook.Misc3 = ""
            MyUserLogBook.OldBook.Misc4 = ""
            MyOrdno = rowLed("ordno")

            ' The group name is taken from the first dtAcGroup row with the same ordno. If there
            ' is none, txtAcGroup keeps whatever text it already had.
            Dim RowA() As DataRow = dtAcGroup.Select("ordno='" & rowLed("ordno") & "'")
            For Each rA As DataRow In RowA
                txtAcGroup.Text = rA("parnam")
                Exit For
            Next

            MyLedgerId = rowLed("id")
            txtLcode.Text = rowLed("scode") & String.Empty
            txtLName.Text = rowLed("lname")
            ' The format string has Setting.Deci zeros after the point. With Deci = 2 it is
            ' "0.00", so 1234.5 shows as "1234.50". A null or blank value goes through Val and
            ' shows as "0.00".
            txtOpening.Text = Format(Val(rowLed("opening") & ""), "0." & New String("0", Setting.Deci))
            txtOpType.Text = rowLed("optype")
            ' The ref code "B" maps to Bill By Bill and "F" maps to FIFO. Any other value,
            ' including null, maps to On Account.
            txtMethod.Text = IIf(rowLed("ref") & String.Empty = "B", "Bill By Bill", IIf(rowLed("ref") & String.Empty = "F", "FIFO", "On Account"))
            MyLedgerDebit = rowLed("debit")
            MyLedgerCredit = rowLed("credit")

            txtAdd1.Text = rowLed("add") & String.Empty
            txtAdd2.Text = rowLed("add1") & String.Empty
            txtCity.Text = rowLed("city") & String.Empty
            ' The pin code is read from paradd2, the state from paradd and the country from
            ' paradd1.
            txtPinCode.Text = rowLed("paradd2") & String.Empty
            txtState.Text = rowLed("paradd") & String.Empty
            txtCountry.Text = rowLed("paradd1") & String.Empty

            txtPhOff1.Text = rowLed("office") & String.Empty
            txtPhOff2.Text = rowLed("office1") & String.Empty
            txtPhMo.Text = rowLed("mobile") & String.Empty
            TxtPhWhatsApp.Text = rowLed("phone") & String.Empty

            txtEmail.Text = rowLed("Email") & String.Empty
            txtWeb.Text = rowLed("web") & String.Empty
            txtConName.Text = rowLed("confir") & String.Empty
            txtDesig.Text = rowLed("desi") & String.Empty
            ' A blank GST head defaults to "GSTIN", and further down a blank GST type defaults to
            ' "REGISTERED".
            If Trim(rowLed("gsthead") & String.Empty).Length > 0 Then
                txtGSTHead.Text = rowLed("gsthead") & String.Empty
            Else
                txtGSTHead.Text = "GSTIN"
            End If

            txtGstin.Text = rowLed("gstno") & String.Empty

            If Trim(rowLed("gsttype") & String.Empty).Length > 0 Then
                txtGstType.Text = rowLed("gsttype") & String.Empty
            Else
                txtGstType.Text = "REGISTERED"
            End If

            txtVatHead.Text = rowLed("sthed") & String.Empty
            txtVatNo.Text = rowLed("stno") & String.Empty
            txtLstHed.Text = rowLed("csthed") & String.Empty
            txtLstNo.Text = rowLed("cstno") & String.Empty
            txtRegHed.Text = rowLed("dlhed") & String.Empty
            txtRegNo.Text = rowLed("dlno") & String.Empty
            txtGroup.Text = rowLed("group") & String.Empty
            ' If the image file cannot be loaded, the error is ignored and imgLedger keeps its
            ' previous picture. MyImagePath is still set from the column on the next line.
            Try
                If (rowLed("image") & String.Empty).ToString().Length > 0 Then
                    imgLedger.Image = Image.FromFile(MyPhotoReducedFolder & rowLed("image") & String.Empty)
                End If
            Catch ex As Exception

            End Try
            MyImagePath = rowLed("image") & String.Empty

            ' The bank fields have their own Try block, so an error here skips only the remaining
            ' bank fields and not the sections that follow.
            Try
                txtBankN.Text = rowLed("bankn") & String.Empty
                TxtBankAccountNo.Text = rowLed("bankAcc") & String.Empty
                TxtBankIFSC.Text = rowLed("bankIFSC") & String.Empty
                txtBankB.Text = rowLed("bankb") & String.Empty
                TxtBankUPI.Text = rowLed("bankUpi") & String.Empty
                TxtBankChequeSer.Text = rowLed("bankChqSer") & String.Empty
            Catch ex As Exception

            End Try

            ' Everything from here to the gAcc lookup shares one Try block. Several assignments
            ' have no & String.Empty guard, so a null in one of those columns, or a rate value
            ' with fewer than seven parts, skips every later line in this block, including the
            ' database lookups. The title is still set afterwards.
            Try
                txtTransport.Text = rowLed("trans") & String.Empty
                txtLedgerType.Text = rowLed("type")
                txtRate.Text = rowLed("price")
                txtHikeRate.Text = rowLed("no3")
                txtCreditDays.Text = rowLed("duedays")
                txtIntrest.Text = Format(Val(rowLed("tax")), "0.00")
                txtLimitAmt.Text = Format(Val(rowLed("limit")), "0." & New String("0", Setting.Deci))
                txtLimitBills.Text = rowLed("no1")
                txtLimitDays.Text = rowLed("no2")
                txtCondition.Text = rowLed("con")
                txtStatus.Text = rowLed("status")
                ' The rate column holds seven comma-separated values in order from Monday to
                ' Sunday. For example, "1,2,3,4,5,6,7" puts "1" in Monday and "7" in Sunday.
                txtMonDay.Text = Split(rowLed("rate"), ",")(0)
                txtTueDay.Text = Split(rowLed("rate"), ",")(1)
                txtWedDay.Text = Split(rowLed("rate"), ",")(2)
                txtThuDay.Text = Split(rowLed("rate"), ",")(3)
                txtFriDay.Text = Split(rowLed("rate"), ",")(4)
                txtSatDay.Text = Split(rowLed("rate"), ",")(5)
                txtSunDay.Text = Split(rowLed("rate"), ",")(6)
                ' The form column is split at a fixed width. Characters 1 to 8 go to txtFormat and
                ' the rest goes to cmbFormat, so "ABCDEFGHXYZ" gives "ABCDEFGH" and "XYZ".
                txtFormat.Text = Mid(rowLed("form"), 1, 8)
                cmbFormat.Text = Mid(rowLed("form"), 9, Len(rowLed("form")))
                txtBdis1.Text = Format(rowLed("addis"), "0.00")
                txtBdis2.Text = Format(rowLed("bddis"), "0.00")
                txtIdis1.Text = Format(rowLed("disc1"), "0.00")
                txtIdis2.Text = Format(rowLed("disc2"), "0.00")
                If Trim(rowLed("misc") & String.Empty).Length > 0 Then
                    txtHideLedger.Text = rowLed("misc")
                Else
                    txtHideLedger.Text = "NO"
                End If
                myMr = rowLed("mr")
                myArea = rowLed("area")
                myRout = rowLed("rout") & String.Empty
                myStore = rowLed("dsm") & String.Empty
                txtNote.Text = rowLed("reasion")
                txtSendSMS.Text = rowLed("sendsms") & String.Empty
                txtMob2.Text = rowLed("mob2") & String.Empty
                txtMob3.Text = rowLed("mob3") & String.Empty
                txtMob4.Text = rowLed("mob4") & String.Empty
                txtEmail2.Text = rowLed("email2") & String.Empty
                txtEmail3.Text = rowLed("email3") & String.Empty
                txtEmail4.Text = rowLed("email4") & String.Empty
                txtExRem1.Text = rowLed("exinfo1") & String.Empty
                txtExRem2.Text = rowLed("exinfo2") & String.Empty
                txtExRem3.Text = rowLed("exinfo3") & String.Empty
                txtExRem4.Text = rowLed("exinfo4") & String.Empty
                txtExRem5.Text = rowLed("exinfo5") & String.Empty
                txtExRem6.Text = rowLed("exinfo6") & String.Empty
                txtExRem7.Text = rowLed("exinfo7") & String.Empty
                txtExRem8.Text = rowLed("exinfo8") & String.Empty
                txtExRem9.Text = rowLed("exinfo9") & String.Empty
                ' exinfo10 is read as "ledgerId;percent" only when it is non-blank, is not "NO"
                ' and contains a semicolon. For example, "45;0.1" sets YES, ledger id "45" and
                ' percent "0.10", and then looks up that ledger's name in dtLedger.
                If Trim(rowLed("exinfo10") & String.Empty).Length > 0 AndAlso Trim(rowLed("exinfo10") & String.Empty) <> "NO" AndAlso InStr(Trim(rowLed("exinfo10") & String.Empty), ";") > 0 Then
                    TxtOthersTCS.Text = "YES"
                    MyPartyOthers_Tcs_LedgerId = Split(rowLed("exinfo10"), ";")(0)
                    TxtOtherTcsPer.Text = Format(Val(Split(rowLed("exinfo10"), ";")(1)), "0.00")
                    Dim RowTcs() As DataRow = dtLedger.Select("id='" & MyPartyOthers_Tcs_LedgerId & "'")
                    For Each rA As DataRow In RowTcs
                        TxtOtherLedgerName.Text = rA("lname")
                    Next
                Else
                    TxtOthersTCS.Text = "NO"
                End If

                ' The lookups use OleDb positional "?" parameters, so only the order in which
                ' parameters are added matters and their names are ignored. The connection is
                ' closed after the four lookups.
                Dim con As New OleDbConnection
                con.ConnectionString = connectionString
                con.Open()
                ' Each lookup runs only when its source column is not DBNull. If the query returns
                ' no row, the target text box keeps its previous text.
                If IsDBNull(rowLed("mr")) = False Then
                    sqlSc = "select lname from ledgername where id=?"
                    Dim dsSaleMan As New DataSet
                    Dim adSaleMan As New OleDbDataAdapter(sqlSc, con)
                    adSaleMan.SelectCommand.Parameters.AddWithValue("@id", rowLed("mr").ToString())
                    adSaleMan.Fill(dsSaleMan, "mr")
                    If dsSaleMan.Tables("mr").Rows.Count > 0 Then
                        txtSalMan.Text = dsSaleMan.Tables("mr").Rows(0)("lname").ToString()
                    End If
                End If

                If IsDBNull(rowLed("area")) = False Then
                    sqlSc = "select sname from supportall where code=? and sgcode='AREA'"
                    Dim dsArea As New DataSet
                    Dim adArea As New OleDbDataAdapter(sqlSc, con)
                    adArea.SelectCommand.Parameters.AddWithValue("@code", rowLed("area").ToString())
                    adArea.Fill(dsArea, "area")
                    If dsArea.Tables("area").Rows.Count > 0 Then
                        txtArea.Text = dsArea.Tables("area").Rows(0)("sname").ToString()
                    End If
                End If

                If IsDBNull(rowLed("rout")) = False Then
                    sqlSc = "select sname from supportall where code=? and sgcode='ROUTE'"
                    Dim dsRout As New DataSet
                    Dim adRout As New OleDbDataAdapter(sqlSc, con)
                    adRout.SelectCommand.Parameters.AddWithValue("@code", rowLed("rout").ToString())
                    adRout.Fill(dsRout, "rout")
                    If dsRout.Tables("rout").Rows.Count > 0 Then
                        txtRout.Text = dsRout.Tables("rout").Rows(0)("sname").ToString()
                    End If
                End If

                ' The godown lookup matches on scode rather than code, and it uses myStore, which
                ' was set earlier from the dsm column.
                If IsDBNull(rowLed("dsm")) = False Then
                    sqlSc = "select scode,parnam from supportall where scode=? and sgcode='GODWON'"
                    Dim dsGodwon As New DataSet
                    Dim adGodwon As New OleDbDataAdapter(sqlSc, con)
                    adGodwon.SelectCommand.Parameters.AddWithValue("@scode", myStore)
                    adGodwon.Fill(dsGodwon, "godwon")
                    If dsGodwon.Tables("godwon").Rows.Count > 0 Then
                        txtGodwon.Text = dsGodwon.Tables("godwon").Rows(0)("parnam").ToString()
                    End If
                End If

                con.Close()

                ' gAcc holds another ledger's id. myGroupOfAccount is set only when that ledger is
                ' found in dtLedger.
                If IsDBNull(rowLed("gAcc")) = False AndAlso rowLed("gAcc").ToString.Trim.Length > 0 Then
                    Dim RowAc() As DataRow = dtLedger.Select("id='" & rowLed("gAcc") & "' ")
                    For Each rA As DataRow In RowAc
                        txtGroupOfAccount.Text = rA("lname")
                        myGroupOfAccount = rowLed("gAcc")
                    Next
                End If
            Catch ex As Exception

            End Try

            lblTitle.Text = "MODIFY LEDGER : " & txtLName.Text
            Me.Refresh()
            Exit For
        Next

    End Sub


    ''' <summary>
    ''' Shows the panel named by pnl, which is "delete", "save" or "msg". panelShadow is then given
    ''' the same size and placed 15 pixels right of and below that panel. Any other value does
    ''' nothing, and panels that are already visible are not hidden.
    ''' </summary>
    Public Sub Shadow(ByVal pnl As String)
        If pnl = "delete" Then
            panelDelete.Visible = True
            panelShadow.Left = panelDelete.Left + 15
            panelShadow.Top = panelDelete.Top + 15
            panelShadow.Width = panelDelete.Width
            panelShadow.Height = panelDelete.Height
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
    ''' Disables TabContol1 so the fields cannot be edited while the save panel is open, then gives
    ''' btnSaveYes the keyboard focus. Nothing in this method re-enables the tab control.
    ''' </summary>
    Public Sub SaveChanges()
        TabContol1.Enabled = False
        Shadow("save")
        btnSaveYes.Focus()
    End Sub

End Class
