' This partial form code shows the debit and credit totals of a temporary voucher entry, removes a
' saved voucher and its linked GST, pending and bill rows, posts a balancing pair of advance rows,
' stores a tax clubbing date range, and returns control to whichever screen opened the voucher
' form. Delete_Old_Voucherentry reads the vouchers and pend rows before deleting them, so the rows
' it read can still drive the bill ledger and outstanding updates afterwards. The exit routines
' share the form's meLoadAs and meNewModify flags and the global VFindex counter, which they lower
' by one after closing the top voucher form. Each database method opens and closes its own
' OleDbConnection.
Imports WelsaVel.Module1
Imports System.Math

Imports WelsaVel.CalendarColumn
Imports System.Net.Mail
Imports System.Data.OleDb
Imports WelsaVel.PowerModule
Imports WelsaVel.ledgermodule
Imports WelsaVel.setupmodule
Imports WelsaVel.join_string_as_column

Imports WelsaVel.salestaxmodule
Imports WelsaVel.tdsmodule
Imports WelsaVel.Gstfile
Imports WelsaVel.supportrecordfilemodule

Partial Class VoucherEntryForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sums credit and debit over the tempvouchers rows whose entry number matches no and shows
    ''' both totals in the total labels. The argument is passed ByRef but is never changed here. If
    ''' any error occurs, the labels keep their previous text.
    ''' </summary>
    Public Sub modifyvoucherentry(ByRef no As Short)
        Dim conn As New OleDbConnection

        conn.ConnectionString = connectionString
        conn.Open()
        Try
            ' The number is inserted as a quoted string and compared with val(e_no). For example,
            ' no = 3 produces "where val(e_no) = '3'".
            Dim chk = "select sum(credit) as ctot,sum(debit) as dtot from tempvouchers where val(e_no) = '" & Val(no) & "' order by e_no"
            Dim cmd As New OleDbDataAdapter(chk, conn)
            Dim ad As New DataSet
            cmd.Fill(ad, "tvouc")
            ' The "0.00" format always shows two decimals. For example, a debit total of 1234.5 is
            ' shown as "1234.50".
            lblTotalDr.Text = Format(Val(ad.Tables("tvouc").Rows(0).Item("dtot").value), "0.00")
            lblTotalCr.Text = Format(Val(ad.Tables("tvouc").Rows(0).Item("ctot").value), "0.00")
        Catch ex As Exception
        End Try
        conn.Close()
    End Sub
    ''' <summary>
    ''' mvch identifies the voucher. With DontDelete True, the vouchers, pend and pendings rows are
    ''' kept, but the server payment reversal, bill ledger update, outstanding update and log book
    ''' entry still run from the rows read.
    ''' </summary>
    Public Sub Delete_Old_Voucherentry(ByVal mvch As Double, Optional ByVal DontDelete As Boolean = False)

        Dim conOfDB As New OleDbConnection
        conOfDB.ConnectionString = connectionString
        Try

            ' GST detail rows are deleted only for these four book/type pairs, and only when dtGst
            ' exists and holds rows. The type literals include a leading space, so myType must
            ' match them exactly, space included.
            If ((((myBook = "I") Or (myBook = "O")) And (myType = "K")) Or
                               (((myBook = "DS") Or (myBook = "CS")) And (myType = " S")) Or
                               (((myBook = "DP") Or (myBook = "CP")) And (myType = " P")) Or
                               (((myBook = "RC") Or (myBook = "RV")) And (myType = " Y"))) AndAlso
                               (dtGst IsNot Nothing) Then
                If dtGst.Rows.Count > 0 Then
                    Dim dcmd As New OleDbCommand
                    dcmd.Connection = conOfDB
                    dcmd.CommandText = "delete from gstdetail where voucher=" & mvch
                    conOfDB.Open()
                    dcmd.ExecuteNonQuery()
                    conOfDB.Close()
                End If
            End If
            Dim chk As String
            ' The rows are read before they are deleted so that their party codes and amounts are
            ' still available for the updates further down.
            chk = "select * from vouchers where voucher=" & mvch
            Dim cmd As New OleDbDataAdapter(chk, conOfDB)
            Dim dt As New DataTable
            conOfDB.Open()
            cmd.Fill(dt)
            conOfDB.Close()
            If DontDelete = False Then
                chk = "delete from vouchers where voucher=" & mvch
                Dim dcmd As New OleDbCommand(chk, conOfDB)
                conOfDB.Open()
                dcmd.ExecuteNonQuery()
                conOfDB.Close()
            End If
            If dt.Rows.Count > 0 Then
                Dim mPcode As String = String.Empty
                For Each row As DataRow In dt.Rows
                    ' For server imports, each row with entry number 0 has its amount reduced on
                    ' the server ("less"). A Cr row passes its credit amount and a Dr row passes
                    ' its debit amount, together with the form's date and remark1. The form's
                    ' myVoucherNo is used here rather than mvch.
                    If ImportDataFrom = "server" And row("e_no") = 0 And row("cd") = "Cr" Then
                        UpdatePaymentStatus_OnServer(row("credit"), Convert.ToDateTime(txtDate.Text, DateCulture), "less", row("remark1"), myVoucherNo)
                    ElseIf ImportDataFrom = "server" And row("e_no") = 0 And row("cd") = "Dr" Then
                        UpdatePaymentStatus_OnServer(row("debit"), Convert.ToDateTime(txtDate.Text, DateCulture), "less", row("remark1"), myVoucherNo)
                    End If
                    ' Builds a quoted, comma-separated list of party codes. For example, rows with
                    ' codes A and B give "'A','B',". Duplicate codes are repeated in the list.
                    mPcode = mPcode & "'" & row("pcode") & "',"
                Next
                If mPcode.Length > 0 Then
                    ' Drops the trailing comma, so "'A','B'," becomes "'A','B'".
                    mPcode = Mid(mPcode, 1, Len(mPcode) - 1)
                End If

                Dim mSql = ""
                ' Called with an empty SQL string and the code list built above.
                Update_Bill_Ledger(mSql, mPcode)
            End If

            ' The pend rows are also read before deletion. Only the first row's ord value is used,
            ' at the outstanding update below.
            chk = "select * from pend where voucher=" & mvch
            cmd = New OleDbDataAdapter(chk, conOfDB)
            dt = New DataTable
            conOfDB.Open()
            cmd.Fill(dt)
            conOfDB.Close()
            If DontDelete = False Then
                chk = "delete from pend where voucher=" & mvch
                Dim dcmd As New OleDbCommand(chk, conOfDB)
                conOfDB.Open()
                dcmd.ExecuteNonQuery()
                conOfDB.Close()

                ' pendings rows for the voucher are deleted alongside pend, but they are not read
                ' first.
                chk = "delete from pendings where voucher=" & mvch
                Dim pcmd As New OleDbCommand(chk, conOfDB)
                conOfDB.Open()
                pcmd.ExecuteNonQuery()
                conOfDB.Close()
            End If

            If dt.Rows.Count > 0 Then
                Ledger_Outstanding_Update(dt.Rows(0)("ord"), "")
            End If


            ' Log book settings "M" and "B" record the deletion. The amount comes from the credit
            ' label with thousands separators removed, so "1,250.00" becomes "1250.00".
            If Setting.LogBook = "M" Or Setting.LogBook = "B" Then
                Dim newUserLogBook As New UserLogBookClass
                newUserLogBook.WorkType = "Delete"
                newUserLogBook.Ext = compid
                newUserLogBook.TranType = txtVchType.Text
                newUserLogBook.TranNo = txtVchNo.Text
                newUserLogBook.TranDt = txtDate.Text
                newUserLogBook.TranAmt = Replace(lblTotalCr.Text, ",", "")
                newUserLogBook.TranStatus = ""
                newUserLogBook.TranParty = myPartyName & ", " & myPartyCity
                newUserLogBook.Misc1 = ""
                newUserLogBook.Misc2 = "Last"
                newUserLogBook.Misc3 = ""
                newUserLogBook.Misc4 = ""
                newUserLogBook.Voucher = myVoucherNo
                newUserLogBook.Unid = myUniqueId

                MyUserLogBook.NewBook = newUserLogBook
                SetLogBook(MyUserLogBook)
            End If

        Catch ex As Exception
            ' The exception text is shown in a message box. Any deletes that ran before the error
            ' stay applied.
            MsgBox(ex.ToString)
        End Try



    End Sub
    ''' <summary>
    ''' Totals rough over myDt rows whose advance is non-zero. If that total is positive, two
    ''' vouchers rows are written under myVoucherNo: a Dr row for the first dtVoucher row's party
    ''' against "185", and a mirror Cr row for "185" against that party, for the same amount, so the
    ''' pair balances.
    ''' </summary>
    Public Sub CreateVoucher_Interest()
        Try
            Dim mpcode As String
            Dim mordno As String

            ' Needs at least one row in dtVoucher. With none, the exception is caught and nothing
            ' is inserted.
            mpcode = dtVoucher.Rows(0)("pcode")
            mordno = dtVoucher.Rows(0)("ordno")
            Dim mAdvAmt As Double = 0
            For Each row As DataRow In myDt.Rows
                ' Appending String.Empty turns a null advance into "", which Val reads as 0, so
                ' such rows are skipped. For example, two advance rows with rough 100 and 50 give
                ' 150.
                If Val(row("advance") & String.Empty) <> 0 Then mAdvAmt = mAdvAmt + Val(row("rough"))
            Next

            If mAdvAmt > 0 Then

                Dim conOfDb As New OleDbConnection
                conOfDb.ConnectionString = connectionString
                conOfDb.Open()

                Dim dcmd As New OleDbCommand

                dcmd = New OleDbCommand
                dcmd.Connection = conOfDb
                ' OleDb binds "?" placeholders by position, so the AddWithValue calls must follow
                ' the column order in this list. The parameter names themselves are not used for
                ' binding.
                dcmd.CommandText = "insert into vouchers(e_date,vchno,voucher,pcode,ordno,pcode1,book,type,cd,remark,remark1," _
                & "chqno,bankn,bankb,eno,e_no,ceby,cdt,cmby,mdt,debit,credit,syncs,pdc,gene1,ccode,no5) " _
                & "values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                dcmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(txtDate.Text, DateCulture))
                dcmd.Parameters.AddWithValue("@vchno", "")
                dcmd.Parameters.AddWithValue("@voucher", myVoucherNo)
                dcmd.Parameters.AddWithValue("@pcode", mpcode)
                dcmd.Parameters.AddWithValue("@ordno", mordno)
                dcmd.Parameters.AddWithValue("@pcode1", "185")
                dcmd.Parameters.AddWithValue("@book", myBook)
                dcmd.Parameters.AddWithValue("@type", myType)
                dcmd.Parameters.AddWithValue("@cd", "Dr")
                dcmd.Parameters.AddWithValue("@remark", "")
                dcmd.Parameters.AddWithValue("@remark1", "")
                dcmd.Parameters.AddWithValue("@chqno", "")
                dcmd.Parameters.AddWithValue("@bankn", "")
                dcmd.Parameters.AddWithValue("@bankb", "")
                ' Entry numbers follow the rows already in dtVoucher. With 4 existing rows, the Dr
                ' row gets 5 and the Cr row gets 6.
                dcmd.Parameters.AddWithValue("@eno", dtVoucher.Rows.Count + 1)
                dcmd.Parameters.AddWithValue("@e_no", dtVoucher.Rows.Count + 1)
                ' A new voucher records the current user and time as creator and leaves the
                ' modifier fields blank. A modified voucher keeps the original creator and date
                ' and records the current user and time as modifier. All four values are
                ' encrypted.
                If meNewModify = "new" Then
                    dcmd.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
                    dcmd.Parameters.AddWithValue("@cdt", EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
                    dcmd.Parameters.AddWithValue("@cmby", EncryptDecrypt.EncryptData(""))
                    dcmd.Parameters.AddWithValue("@mdt", EncryptDecrypt.EncryptData(""))
                Else
                    dcmd.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(oldEntryBy))
                    dcmd.Parameters.AddWithValue("@cedt", EncryptDecrypt.EncryptData(oldEntryDate))
                    dcmd.Parameters.AddWithValue("@cmby", EncryptDecrypt.EncryptData(currentuserNAME))
                    dcmd.Parameters.AddWithValue("@cmbdt", EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
                End If
                dcmd.Parameters.AddWithValue("@debit", mAdvAmt)
                dcmd.Parameters.AddWithValue("@credit", 0)
                dcmd.Parameters.AddWithValue("@syncs", "N")
                dcmd.Parameters.AddWithValue("@pdc", "")
                dcmd.Parameters.AddWithValue("@GENE1", "")
                dcmd.Parameters.AddWithValue("@ccode", "")
                dcmd.Parameters.AddWithValue("@no5", 0)
                dcmd.ExecuteNonQuery()

                ' Second row of the pair: the same amount on the credit side, with the party codes
                ' swapped.
                dcmd = New OleDbCommand
                dcmd.Connection = conOfDb
                dcmd.CommandText = "insert into vouchers(e_date,vchno,voucher,pcode,ordno,pcode1,book,type,cd,remark,remark1," _
                & "chqno,bankn,bankb,eno,e_no,ceby,cdt,cmby,mdt,debit,credit,syncs,pdc,gene1,ccode,no5) " _
                & "values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                dcmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(txtDate.Text, DateCulture))
                dcmd.Parameters.AddWithValue("@vchno", "")
                dcmd.Parameters.AddWithValue("@voucher", myVoucherNo)
                dcmd.Parameters.AddWithValue("@pcode", "185")
                dcmd.Parameters.AddWithValue("@ordno", "J3")
                dcmd.Parameters.AddWithValue("@pcode1", mpcode)
                dcmd.Parameters.AddWithValue("@book", myBook)
                dcmd.Parameters.AddWithValue("@type", myType)
                dcmd.Parameters.AddWithValue("@cd", "Cr")
                dcmd.Parameters.AddWithValue("@remark", "")
                dcmd.Parameters.AddWithValue("@remark1", "")
                dcmd.Parameters.AddWithValue("@chqno", "")
                dcmd.Parameters.AddWithValue("@bankn", "")
                dcmd.Parameters.AddWithValue("@bankb", "")
                dcmd.Parameters.AddWithValue("@eno", dtVoucher.Rows.Count + 2)
                dcmd.Parameters.AddWithValue("@e_no", dtVoucher.Rows.Count + 2)
                If meNewModify = "new" Then
                    dcmd.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
                    dcmd.Parameters.AddWithValue("@cdt", EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
                    dcmd.Parameters.AddWithValue("@cmby", EncryptDecrypt.EncryptData(""))
                    dcmd.Parameters.AddWithValue("@mdt", EncryptDecrypt.EncryptData(""))
                Else
                    dcmd.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(oldEntryBy))
                    dcmd.Parameters.AddWithValue("@cedt", EncryptDecrypt.EncryptData(oldEntryDate))
                    dcmd.Parameters.AddWithValue("@cmby", EncryptDecrypt.EncryptData(currentuserNAME))
                    dcmd.Parameters.AddWithValue("@cmbdt", EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
                End If
                dcmd.Parameters.AddWithValue("@debit", 0)
                dcmd.Parameters.AddWithValue("@credit", mAdvAmt)
                dcmd.Parameters.AddWithValue("@syncs", "N")
                dcmd.Parameters.AddWithValue("@pdc", "")
                dcmd.Parameters.AddWithValue("@GENE1", "")
                dcmd.Parameters.AddWithValue("@ccode", "")
                dcmd.Parameters.AddWithValue("@no5", 0)
                dcmd.ExecuteNonQuery()

                ' Both inserts use one connection, which is closed only after the second insert.
                conOfDb.Close()
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Keeps one CLUBING row per voucher in supportall by deleting any existing row for myVoucherNo
    ''' and then inserting the current from and to dates.
    ''' </summary>
    Private Sub save_Taxclubing()
        Dim dcmd As New OleDbCommand
        Dim cmd As New OleDbCommand
        Dim conOfDB As New OleDbConnection
        conOfDB.ConnectionString = connectionString
        conOfDB.Open()

        cmd.Connection = conOfDB
        cmd.CommandText = "delete from supportall where sgcode='CLUBING' and code='" & myVoucherNo & "' "
        cmd.ExecuteNonQuery()


        dcmd = New OleDbCommand
        dcmd.Connection = conOfDB
        dcmd.CommandText = "insert into supportall(code,sgcode,dFrom,dTo) values(?,?,?,?) "
        ' All four parameters share the name "@a". Binding is positional, so the order of these
        ' calls sets which value goes to which column.
        dcmd.Parameters.AddWithValue("@a", myVoucherNo)
        dcmd.Parameters.AddWithValue("@a", "CLUBING")
        dcmd.Parameters.AddWithValue("@a", taxClubing_dFrom)
        dcmd.Parameters.AddWithValue("@a", taxClubing_dTo)
        dcmd.ExecuteNonQuery()

        conOfDB.Close()
    End Sub

    ''' <summary>
    ''' Leaves the voucher form according to the screen that opened it. A new entry opened from the
    ''' main form is reset for another entry instead of being closed. Every other caller gets the
    ''' top voucher form closed, VFindex lowered by one, and its own screen re-enabled or refreshed
    ''' and focused.
    ''' </summary>
    Private Sub ExitVoucher()
        If meNewModify = "new" And meLoadAs = "MainForm" Then
            ' Realigns and reloads the grid so that the next new entry starts from a fresh layout,
            ' with the top panel enabled and focus on the date.
            align()
            DGV_Load()
            DGV_SelectionChanged()

            panelTop.Enabled = True
            txtDate.Focus()

        ElseIf meLoadAs = "MainForm" Then
            loadframe()

            ' When modifying from the main form, this form closes itself and focus returns to the
            ' main form's first button.
            Me.Close()

            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()

        ElseIf meLoadAs = "Ledger" Then
            ' Closes the voucher form at the current index before lowering the index, so the index
            ' then points at the previous open voucher form, if any.
            newVchForm(VFindex).Close()
            VFindex = VFindex - 1

            newSingleLedgerDisplayForm(slIndex).Visible = True
            ' A ledger opened in "pdc" mode is reloaded with the PDC loader; otherwise the normal
            ' ledger loader is used.
            If newSingleLedgerDisplayForm(slIndex).myPosFilt = "pdc" Then
                newSingleLedgerDisplayForm(slIndex).loadVoucherOf_Single_ledger_PDC()
            Else
                newSingleLedgerDisplayForm(slIndex).loadVoucherOf_Single_ledger()
            End If
            newSingleLedgerDisplayForm(slIndex).align()

            newSingleLedgerDisplayForm(slIndex).Enabled = True
            newSingleLedgerDisplayForm(slIndex).DGV.Focus()

        ElseIf meLoadAs = "OutStanding" Then
            newVchForm(VFindex).Close()
            VFindex = VFindex - 1

            newOutStandingForm(OutIndex).Visible = True
            newOutStandingForm(OutIndex).AlignMe()
            ' The outstanding screen is realigned and refilled, so changes from this voucher
            ' appear before it gets focus.
            newOutStandingForm(OutIndex).Fill()

            newOutStandingForm(OutIndex).Enabled = True
            newOutStandingForm(OutIndex).DGV.Focus()

        ElseIf meLoadAs = "Transaction" Then

            newVchForm(VFindex).Close()
            VFindex = VFindex - 1
            ' The transaction screen is only re-enabled and focused. Its grid is not reloaded.
            newTranForm(TFindex).Enabled = True
            newTranForm(TFindex).DGV.Focus()

        ElseIf meLoadAs = "DayBook" Then
            newVchForm(VFindex).Close()
            VFindex = VFindex - 1

            Entrybookform.Visible = True
            Entrybookform.AlignMe()
            Entrybookform.loadlistOf_entrybooks()

            Entrybookform.DGV.Focus()
        ElseIf meLoadAs = "newadmissionform" Then
            newVchForm(VFindex).Close()
            VFindex = VFindex - 1

            newStudAdmForm(stdIndex).Enabled = True
            newStudAdmForm(stdIndex).txtSName.Focus()

        ElseIf meLoadAs = "taxClubing" Then
            newVchForm(VFindex).Close()
            VFindex = VFindex - 1
            VatAndSTListForm.Enabled = True
            VatAndSTListForm.DGV.Focus()
        End If
    End Sub
    ''' <summary>
    ''' When tp is "direct", closes the voucher form and returns to its caller. Unlike ExitVoucher,
    ''' the main form case always closes, and an ImportOrderForm caller is handled. Any other tp
    ''' value shows the exit prompt instead.
    ''' </summary>
    Private Sub funExittoledgers(ByVal tp As String)
        If tp = "direct" Then
            If meLoadAs = "MainForm" Then
                loadframe()

                newVchForm(VFindex).Close()
                VFindex = VFindex - 1

                mainform.Enabled = True
                mainform.Activate()
                mainform.Buttons.Button0.Focus()

            ElseIf meLoadAs = "Ledger" Then
                newVchForm(VFindex).Close()
                VFindex = VFindex - 1

                ' Here the ledger is enabled before it is made visible and reloaded, whereas
                ' ExitVoucher enables it after the reload.
                newSingleLedgerDisplayForm(slIndex).Enabled = True

                newSingleLedgerDisplayForm(slIndex).Visible = True
                If newSingleLedgerDisplayForm(slIndex).myPosFilt = "pdc" Then
                    newSingleLedgerDisplayForm(slIndex).loadVoucherOf_Single_ledger_PDC()
                Else
                    newSingleLedgerDisplayForm(slIndex).loadVoucherOf_Single_ledger()
                End If
                newSingleLedgerDisplayForm(slIndex).align()

                newSingleLedgerDisplayForm(slIndex).DGV.Focus()


            ElseIf meLoadAs = "OutStanding" Then
                newVchForm(VFindex).Close()
                VFindex = VFindex - 1

                newOutStandingForm(OutIndex).Visible = True
                newOutStandingForm(OutIndex).AlignMe()
                newOutStandingForm(OutIndex).Fill()

                newOutStandingForm(OutIndex).Enabled = True
                newOutStandingForm(OutIndex).DGV.Focus()


            ElseIf meLoadAs = "Transaction" Then

                newVchForm(VFindex).Close()
                VFindex = VFindex - 1
                newTranForm(TFindex).Enabled = True
                newTranForm(TFindex).DGV.Focus()


            ElseIf meLoadAs = "DayBook" Then
                newVchForm(VFindex).Close()
                VFindex = VFindex - 1

                Entrybookform.Visible = True
                Entrybookform.AlignMe()
                Entrybookform.loadlistOf_entrybooks()

                Entrybookform.DGV.Focus()


            ElseIf meLoadAs = "ImportOrderForm" Then
                newVchForm(VFindex).Close()
                VFindex = VFindex - 1

                ImportOrderForm.Enabled = True
                ImportOrderForm.AlignMe()

                ' The import form's own meLoadAs decides whether the order grid or the accounts
                ' grid is reloaded and focused.
                If ImportOrderForm.meLoadAs = "order" Then
                    ImportOrderForm.Load_DGV_Order()
                    ImportOrderForm.DGV.Focus()
                Else
                    ImportOrderForm.Load_DGV_Accounts()
                    ImportOrderForm.DGV_Accounts.Focus()
                End If


            ElseIf meLoadAs = "newadmissionform" Then
                newVchForm(VFindex).Close()
                VFindex = VFindex - 1

                newStudAdmForm(stdIndex).Enabled = True
                newStudAdmForm(stdIndex).txtSName.Focus()
            ElseIf meLoadAs = "taxClubing" Then
                newVchForm(VFindex).Close()
                VFindex = VFindex - 1

                VatAndSTListForm.Enabled = True
                VatAndSTListForm.DGV.Focus()
            End If
        Else
            ' Shows the exit prompt and puts focus on its No button.
            Shadow("exit")

            btnExitNo.Focus()

        End If
    End Sub

End Class
