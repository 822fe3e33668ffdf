' Copies vouchers from a Jet database file at pathFrom into the company database by driving a
' VoucherEntryForm as if a user typed each entry and pressed save. It runs two passes over one
' source connection. The first takes type-31 vouchers into the receipt book, and the second takes
' journal1 rows marked JV into the journal book. In each pass, any voucher number already present
' in the target book is skipped. Each pass claims one slot of the shared newVchForm array through
' VFindex for its whole run and gives it back when it finishes or fails.
Imports System.Data.OleDb
Imports System.IO
Imports CaldaTro

Partial Module DataTransferAll

    ''' <summary>
    ''' Two connections are in use: con_exl reads the source file and con checks the company
    ''' database for existing voucher numbers. The voucher form does the saving itself.
    ''' </summary>
    Sub PETRO1vs_Import_Account()
        Dim pid_All As String = String.Empty
        Dim type_All As String = String.Empty
        Dim mig_id_All As String = String.Empty
        Dim vchtype_All As String = String.Empty

        IndexUpdateForm.panelIndex.Visible = True
        IndexUpdateForm.Refresh()
        IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
        IndexUpdateForm.lblTop.Font = New System.Drawing.Font("Courier New", 14, System.Drawing.FontStyle.Regular)
        IndexUpdateForm.lblTop.Text = "Importing : SALES" & vbNewLine & "File Name : MDB" & vbNewLine & "Data From : " & pathFrom & "\" & pathFromExt
        mainform.Refresh()
        IndexUpdateForm.lblCentre.Text = "0 %"
        IndexUpdateForm.ProgressBar1.Value = 0
        IndexUpdateForm.Refresh()

        Dim Qr, Qr1 As String : Qr = "" : Qr1 = ""
        Dim cmd As OleDbCommand = New OleDbCommand
        Dim ds As New DataSet
        Dim mon1 As String = ""
        Dim yr1 As String = ""

        Dim grp As String

        Dim ret As String : ret = "new"     'after treatment to be modified .. doubt see treatment
        Dim con_exl As OleDbConnection = New OleDbConnection
        Dim dr As DataRow

        ' The Jet 4.0 OLE DB provider opens the .mdb at pathFrom. That provider exists only for
        ' 32-bit processes.
        con_exl.ConnectionString = "provider=microsoft.jet.OLEDB.4.0;data source=" & pathFrom & ";"
        con_exl.Open()

        'Vouchers
        cmd = New OleDbCommand
        cmd.Connection = con_exl
        ' Each detail row of a voucher gives one outer-loop row, so a voucher with three lines is
        ' visited three times. The existence check below is what keeps it from being entered three
        ' times, provided the save on the first visit stored it under book R.
        cmd.CommandText = "select d.*,v.voucher_no,v.voucher_date,v.voucher_refno,a.ac_name from (VOUCHER_tran as v left JOIN VOUCHER_detail as d on d.voudet_voucher=v.voucher_idno) left join account_master as a on a.ac_idno=d.voudet_account  where v.VOUCHER_type=31 order by d.voudet_voucher,d.voudet_serialno desc"
        Dim dtExcel As New DataTable
        Dim daExcel As OleDbDataAdapter = New OleDbDataAdapter(cmd)

        Dim con As OleDbConnection = New OleDbConnection
        con.ConnectionString = CompanyModule.connectionString
        ' If the source query or the company connection fails, the source connection is closed and
        ' the error is rethrown to the caller, so neither import pass runs.
        Try
            daExcel.Fill(dtExcel)
            con.Open()
        Catch
            con_exl.Close()
            Throw
        End Try
        Dim Sql1 As String : Sql1 = ""
        Dim rowIndex, i As Integer
        ' Records whether this method currently holds the slot newVchForm(VFindex), so a Catch
        ' releases only a slot it claimed itself.
        Dim slotTaken As Boolean = False

        Try
            If dtExcel.Rows.Count > 0 Then
                IndexUpdateForm.ProgressBar1.Maximum = dtExcel.Rows.Count
                IndexUpdateForm.lblLeft.Text = "Total Records " & vbNewLine & CType(dtExcel.Rows.Count, String)
                IndexUpdateForm.Enabled = False


                ' Claims the next slot in the shared form array. One form is reused for every
                ' voucher in this pass, then closed, and the index is stepped back.
                VFindex = VFindex + 1 : slotTaken = True
                newVchForm(VFindex) = New VoucherEntryForm

                newVchForm(VFindex).meCallFrom = mainform
                newVchForm(VFindex).meFocusTo = mainform
                newVchForm(VFindex).meNewModify = "new"
                newVchForm(VFindex).meLoadAs = "MainForm"
                newVchForm(VFindex).meVoucherBook = "RECEIPT"
                newVchForm(VFindex).Show()


                For Each dr In dtExcel.Rows
                    ' Each book numbers its vouchers apart: these go to the receipt book (R).
                    Sql1 = "select VCHNO from vouchers where vchno=? and book='R' "
                    Dim ds1 As New DataSet
                    Dim da1 As New OleDbDataAdapter(Sql1, con)
                    ' OleDb binds parameters by the order of the ? markers, not by name, so the
                    ' name given here has no effect.
                    da1.SelectCommand.Parameters.AddWithValue("@vchno", dr("voucher_no").ToString())
                    da1.Fill(ds1, "mdis")
                    If ds1.Tables("mdis").Rows.Count = 0 Then

                        newVchForm(VFindex).meVoucherBook = "RECEIPT"
                        newVchForm(VFindex).align()
                        newVchForm(VFindex).DGV_Load() : newVchForm(VFindex).DGV_SelectionChanged()  'call schemelist combo
                        ' Each voucher starts from an empty copy of
                        ' Outstanding_Adjust_TableStructure, which has the same columns and no
                        ' rows, so adjustments from the previous voucher are not carried over.
                        newVchForm(VFindex).myDt = New DataTable : newVchForm(VFindex).myDt = Outstanding_Adjust_TableStructure.Clone

                        ' A null voucher_date makes Convert.ToDateTime throw. The Catch below then
                        ' ends the rest of this pass. Valid dates are written as two-digit day,
                        ' two-digit month and four-digit year, joined by dashes.
                        newVchForm(VFindex).txtDate.Text = Format(Convert.ToDateTime(dr("voucher_date")), "dd-MM-yyyy")
                        newVchForm(VFindex).vchno = CType(dr("voucher_no"), String)
                        newVchForm(VFindex).txtVchNo.Text = CType(dr("voucher_no"), String)

                        newVchForm(VFindex).myVchChange = True
                        newVchForm(VFindex).txtDate.Focus()
                        newVchForm(VFindex).Refresh()
                        MainMdi.Refresh()

                        rowIndex = 0
                        With newVchForm(VFindex)
                            'filling partics
                            Dim dr1() As DataRow = dtExcel.Select("voudet_voucher=" & dr("voudet_voucher"))
                            Dim dr2 As DataRow
                            For indx As Integer = 0 To dr1.Length - 1
                                dr2 = dr1(indx)

                                ' Line positions handed to .di start at 1 in this pass.
                                rowIndex = rowIndex + 1


                                ' The ledger name is upper-cased and the group passed is C6. The
                                ' party code on the next line is read from Lid straight after this
                                ' call.
                                CreateLedger(UCase(dr2("ac_name")), "", "", "", "C6", "", "", "", "", "")
                                'Account
                                pid_All = Lid
                                .myPartyCode = pid_All : .LoadLedger_Detail()
                                .di = rowIndex
                                .rep = False
                                ''Transaction Type
                                If Val(dr2("voudet_DrCr")) = 2 Then
                                    .txtCD.Text = "Cr"
                                Else : .txtCD.Text = "Dr"
                                End If
                                ' The side is set on both the text box and myCurDrCr before
                                ' modifyvoucherentry(.di) runs for this line.
                                .myCurDrCr = .txtCD.Text

                                'Value

                                .modifyvoucherentry(.di)

                                .txtParty.Visible = True : .lblBalance.Visible = True
                                If .myCurDrCr = "Dr" Then
                                    ' The side is already fixed by voudet_DrCr, so the sign is
                                    ' dropped. For example, an amount of -500 on a debit line is
                                    ' entered as 500.
                                    .txtDebit.Text = Math.Abs(dr2("voudet_Amount"))
                                    .txtDebit.Visible = True : .txtCredit.Visible = False
                                    .txtDebit.Focus()
                                Else
                                    .txtCredit.Text = Math.Abs(dr2("voudet_Amount"))
                                    .txtDebit.Visible = False : .txtCredit.Visible = True
                                    .txtCredit.Focus()
                                End If

                                ' funUpdate is called once per detail row, after the party, side
                                ' and amount are in place.
                                .funUpdate() : .Refresh()
                            Next
                        End With
                        ''Narration
                        newVchForm(VFindex).txtRemark1.Text = dr("voucher_refno").ToString()
                        newVchForm(VFindex).txtRemark2.Text = ""
                        ' Calls the save handler directly, with the button as sender, just as a
                        ' click would. The narration comes from the refno of the outer row.
                        newVchForm(VFindex).btnSaveYes_Click(newVchForm(VFindex).btnSaveYes, New EventArgs)
                    End If
                Next
                ' These steps run only when the source returned rows. With no rows, the slot is
                ' never claimed and no message is shown.
                newVchForm(VFindex).Close()
                VFindex = VFindex - 1 : slotTaken = False
                pleasewaitform.Close() : WaitShadow.Close()
                MessageBox.Show("The import is complete!")
            End If

        Catch ex As Exception
            ' On any error the slot is released and the full exception text is shown. The method
            ' then goes on to the journal pass.
            If slotTaken Then
                If newVchForm(VFindex) IsNot Nothing Then newVchForm(VFindex).Close()
                VFindex = VFindex - 1 : slotTaken = False
            End If
            MsgBox(ex.ToString)
            MessageBox.Show("Import Failed, Please Select a Valid file")
        End Try

        'Journal
        cmd = New OleDbCommand
        cmd.Connection = con_exl
        ' Each journal1 row is one line. Rows sharing a vchno make up one voucher, in srno then id
        ' order.
        cmd.CommandText = "select * from journal1 where vchType='JV' order by vchno,srno,id"
        dtExcel = New DataTable
        daExcel = New OleDbDataAdapter(cmd)

        Try
            daExcel.Fill(dtExcel)
            If dtExcel.Rows.Count > 0 Then
                IndexUpdateForm.ProgressBar1.Maximum = dtExcel.Rows.Count
                IndexUpdateForm.lblLeft.Text = "Total Records " & vbNewLine & CType(dtExcel.Rows.Count, String)
                IndexUpdateForm.Enabled = False

                VFindex = VFindex + 1 : slotTaken = True
                newVchForm(VFindex) = New VoucherEntryForm

                newVchForm(VFindex).meCallFrom = mainform
                newVchForm(VFindex).meFocusTo = mainform
                newVchForm(VFindex).meNewModify = "new"
                newVchForm(VFindex).meLoadAs = "MainForm"
                ' The book is replaced with JOURNAL for every voucher before align runs.
                newVchForm(VFindex).meVoucherBook = "RECEIPT"
                newVchForm(VFindex).Show()

                For Each dr In dtExcel.Rows
                    Sql1 = "select VCHNO from vouchers where vchno=? and book='J' "
                    Dim ds1 As New DataSet
                    Dim da1 As New OleDbDataAdapter(Sql1, con)
                    da1.SelectCommand.Parameters.AddWithValue("@vchno", dr("vchno").ToString())
                    da1.Fill(ds1, "mdis")
                    If ds1.Tables("mdis").Rows.Count = 0 Then
                        newVchForm(VFindex).meVoucherBook = "JOURNAL"
                        newVchForm(VFindex).align()
                        newVchForm(VFindex).DGV_Load() : newVchForm(VFindex).DGV_SelectionChanged()  'call schemelist combo
                        newVchForm(VFindex).myDt = New DataTable : newVchForm(VFindex).myDt = Outstanding_Adjust_TableStructure.Clone

                        newVchForm(VFindex).txtDate.Text = Format(Convert.ToDateTime(dr("date")), "dd-MM-yyyy")
                        newVchForm(VFindex).txtVchNo.Text = CType(dr("vchno"), String)
                        newVchForm(VFindex).txtDate.Focus()
                        ' MULTI narration lets each line keep its own remark text, which is set
                        ' from tranDetail and vehNo inside the loop.
                        newVchForm(VFindex).meNarrType = "MULTI"

                        newVchForm(VFindex).Refresh() : MainMdi.Refresh()

                        i = 0
                        With newVchForm(VFindex)
                            'filling partics
                            Dim dr1() As DataRow = dtExcel.Select("vchno=" & dr("vchno"))
                            Dim dr2 As DataRow
                            For indx As Integer = 0 To dr1.Length - 1
                                dr2 = dr1(indx)


                                CreateLedger(dr2("ledgerAc"), "", "", "", "C6", "", "", "", "", "")
                                'Account
                                pid_All = Lid
                                .myPartyCode = pid_All : .LoadLedger_Detail()
                                ' Line positions here start at 0.
                                .di = i
                                .rep = False
                                ''Transaction Type
                                If Val(dr2("receipt")) > 0 Then
                                    .txtCD.Text = "Cr"
                                Else
                                    .txtCD.Text = "Dr"
                                End If
                                .myCurDrCr = .txtCD.Text

                                'Value
                                .modifyvoucherentry(.di)

                                .txtParty.Visible = True : .lblBalance.Visible = True
                                If .myCurDrCr = "Dr" Then
                                    .txtDebit.Text = Math.Abs(dr2("payment"))
                                    .txtDebit.Visible = True : .txtCredit.Visible = False
                                    .txtDebit.Focus()
                                Else
                                    .txtCredit.Text = Math.Abs(dr2("receipt"))
                                    .txtDebit.Visible = False : .txtCredit.Visible = True
                                    .txtCredit.Focus()
                                End If
                                ''Narration
                                .txtRemark1.Text = dr2("tranDetail").ToString()
                                .txtRemark2.Text = dr2("vehNo").ToString()
                                .funUpdate() : .Refresh()
                                i += 1
                            Next
                            ' The date is written again and focused just before saving, after all
                            ' lines are entered.
                            .txtDate.Text = Format(Convert.ToDateTime(dr("date")), "dd-MM-yyyy")
                            .txtDate.Focus()
                            .btnSaveYes_Click(.btnSaveYes, New EventArgs)

                        End With
                    End If
                Next
                newVchForm(VFindex).Close()


                VFindex = VFindex - 1 : slotTaken = False
                pleasewaitform.Close() : WaitShadow.Close()
                MessageBox.Show("The import is complete!")
            End If


        Catch ex As Exception
            If slotTaken Then
                If newVchForm(VFindex) IsNot Nothing Then newVchForm(VFindex).Close()
                VFindex = VFindex - 1 : slotTaken = False
            End If
            MsgBox(ex.ToString)
            MessageBox.Show("Import Failed, Please Select a Valid file")
        End Try

        ' The Catch blocks of both passes handle their errors without rethrowing, so these closes
        ' are reached even when a pass fails.
        con.Close()
        con_exl.Close()
    End Sub
    ''' <summary>
    ''' Returns True only when st holds at least one letter A to Z in either case, since UCase folds
    ''' lowercase and Chr(65) to Chr(90) cover A to Z. Digits play no part: "12B" gives True, while
    ''' "123" and an empty string give False.
    ''' </summary>
    Function Check_Alphanumeric(ByVal st As String) As Boolean
        Dim DummyA As Boolean = False : Dim i As Integer = 0
        For i = 1 To 26
            If InStr(UCase(st), Chr(64 + i)) > 0 Then DummyA = True
        Next : Return DummyA

    End Function

End Module
