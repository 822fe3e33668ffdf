' Saves an accounting voucher and its GST detail lines to the company database as a single
' transaction. When modifying, the voucher's existing rows in vouchers, pend, pendings and
' gstdetail are deleted first; then every voucher row and every GST row is inserted. A final
' update copies a ledger code into the saved rows that have none. Any failure shows its message,
' rolls everything back and returns False, so callers only need to check the Boolean result.
Imports System.Drawing.Printing
Imports System.Net.Mail
Imports System.Web.Script.Serialization
Imports Newtonsoft.Json
Imports TaxProEInvoice
Imports TaxProEWB
Imports WelsaVel.AI
Imports WavesWhatsApp

Partial Module transactionmodule
    ''' <summary>
    ''' NewModify of "new" skips the delete step; any other value replaces an existing voucher. The
    ''' first entry of AccountVoucherListClass supplies the Voucher and Unid that key every delete,
    ''' so the list is expected to hold at least one entry.
    ''' </summary>
    Public Function InsertAccountingVoucherWithGST(ByVal NewModify As String, ByVal MyVouchers As AccountVoucherWithGstClass) As Boolean
        ' The result starts as False and becomes True only after a successful commit.
        InsertAccountingVoucherWithGST = False
        Dim Connn As New OleDb.OleDbConnection
        Connn.ConnectionString = CompanyModule.connectionString
        Connn.Open()
        ' Every command below is attached to this transaction, so the deletes and inserts are
        ' committed together or rolled back together.
        Dim Trans As OleDb.OleDbTransaction = Connn.BeginTransaction(IsolationLevel.ReadCommitted)
        Try
            ' These three hold the ledger code, voucher number and unid taken from the last
            ' voucher row that carries a TempLedgerPCode1. They are used by the pcode1 update
            ' after all inserts.
            Dim VoucherTempLedgerPCode1 As String = String.Empty
            Dim VoucherTempLedgerUnid As String = String.Empty
            Dim VoucherTempLedgerVoucherNo As Double = 0
            Dim Cmd As New OleDb.OleDbCommand
            If NewModify <> "new" Then
                '//Delete From Vouchers So That Further New Record Can Be Inserted
                Cmd = New OleDb.OleDbCommand
                Cmd.Connection = Connn
                Cmd.Transaction = Trans
                ' The unid filter is added only when the first entry has a non-empty Unid.
                ' Otherwise every vouchers row with that voucher number is deleted.
                Cmd.CommandText = "delete from vouchers where voucher=?" & IIf(MyVouchers.AccountVoucherListClass(0).Unid.Length > 0, " And unid=? ", "")
                ' OleDb binds "?" placeholders by position, not by parameter name, so voucher must
                ' be added before unid to match the SQL text.
                Cmd.Parameters.AddWithValue("@b", MyVouchers.AccountVoucherListClass(0).Voucher)
                If MyVouchers.AccountVoucherListClass(0).Unid.Length > 0 Then
                    Cmd.Parameters.AddWithValue("@c", MyVouchers.AccountVoucherListClass(0).Unid)
                End If
                Cmd.ExecuteNonQuery()

                Cmd = New OleDb.OleDbCommand
                Cmd.Connection = Connn
                Cmd.Transaction = Trans
                ' Unlike the vouchers delete, the unid filter here also removes pending rows whose
                ' unid is empty or null, so such rows tied to the voucher number are cleared too.
                Cmd.CommandText = "delete from pend where voucher=? " & IIf(MyVouchers.AccountVoucherListClass(0).Unid.Length > 0, " And (unid=? OR unid='' OR unid is null) ", "")
                Cmd.Parameters.AddWithValue("@b", MyVouchers.AccountVoucherListClass(0).Voucher)
                If MyVouchers.AccountVoucherListClass(0).Unid.Length > 0 Then
                    Cmd.Parameters.AddWithValue("@c", MyVouchers.AccountVoucherListClass(0).Unid)
                End If
                Cmd.ExecuteNonQuery()

                Cmd = New OleDb.OleDbCommand
                Cmd.Connection = Connn
                Cmd.Transaction = Trans
                ' Uses the same widened unid filter as the pend delete, applied to the pendings
                ' table.
                Cmd.CommandText = "delete from pendings where voucher=? " & IIf(MyVouchers.AccountVoucherListClass(0).Unid.Length > 0, " And (unid=? or unid='' OR unid is null) ", "")
                Cmd.Parameters.AddWithValue("@b", MyVouchers.AccountVoucherListClass(0).Voucher)
                If MyVouchers.AccountVoucherListClass(0).Unid.Length > 0 Then
                    Cmd.Parameters.AddWithValue("@c", MyVouchers.AccountVoucherListClass(0).Unid)
                End If
                Cmd.ExecuteNonQuery()

                Cmd = New OleDb.OleDbCommand
                Cmd.Connection = Connn
                Cmd.Transaction = Trans
                Cmd.CommandText = "delete from gstdetail where voucher=? "
                Cmd.Parameters.AddWithValue("@b", MyVouchers.AccountVoucherListClass(0).Voucher)
                If MyVouchers.AccountVoucherListClass(0).Unid.Length > 0 Then
                    ' The unid clause is appended after the voucher parameter has been added, so
                    ' positional order still matches: voucher first, then unid.
                    Cmd.CommandText += " and unid=? "
                    Cmd.Parameters.AddWithValue("@c", MyVouchers.AccountVoucherListClass(0).Unid)
                End If

                Cmd.ExecuteNonQuery()
            End If

            'step 2 insert into vouchers
            For Each item As AccountVoucherClass In MyVouchers.AccountVoucherListClass
                Cmd = New OleDb.OleDbCommand
                Cmd.Connection = Connn
                Cmd.Transaction = Trans
                With item
                    ' The 37 placeholders are filled strictly in the order of the AddWithValue
                    ' calls below. Adding, removing or reordering a column needs the matching
                    ' change in the parameter sequence.
                    Cmd.CommandText = "Insert into vouchers(unid,vchno,voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,mr,syncs,gene1,ccode,icode,iqty,irate,no5,ordno,pdc,entryNo,entrySno,remark3,no1,chqno,bankn,bankb,rdate) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                    Cmd.Parameters.AddWithValue("@unid", .Unid)
                    Cmd.Parameters.AddWithValue("@vchno", .Vchno)
                    Cmd.Parameters.AddWithValue("@voucher", .Voucher)
                    Cmd.Parameters.AddWithValue("@pcode", .Pcode)
                    Cmd.Parameters.AddWithValue("@e_date", .E_date)
                    Cmd.Parameters.AddWithValue("@cd", .Cd)
                    Cmd.Parameters.AddWithValue("@debit", .Debit)
                    Cmd.Parameters.AddWithValue("@credit", .Credit)
                    Cmd.Parameters.AddWithValue("@pcode1", .Pcode1)
                    Cmd.Parameters.AddWithValue("@ceby", .Ceby)
                    Cmd.Parameters.AddWithValue("@cdt", .Cdt)
                    Cmd.Parameters.AddWithValue("@cmby", .Cmby)
                    Cmd.Parameters.AddWithValue("@mdt", .Mdt)
                    Cmd.Parameters.AddWithValue("@e_no", .E_no)
                    Cmd.Parameters.AddWithValue("@eno", .Eno)
                    Cmd.Parameters.AddWithValue("@book", .Book)
                    Cmd.Parameters.AddWithValue("@type", .Type)
                    Cmd.Parameters.AddWithValue("@remark", .Remark)
                    Cmd.Parameters.AddWithValue("@remark1", .Remark1)
                    Cmd.Parameters.AddWithValue("@mr", .Mr)
                    Cmd.Parameters.AddWithValue("@syncs", .Syncs)
                    Cmd.Parameters.AddWithValue("@gene1", .Gene1)
                    Cmd.Parameters.AddWithValue("@ccode", .Ccode)
                    Cmd.Parameters.AddWithValue("@icode", .Icode)
                    Cmd.Parameters.AddWithValue("@iqty", .Iqty)
                    Cmd.Parameters.AddWithValue("@irate", .Irate)
                    Cmd.Parameters.AddWithValue("@no5", .No5)
                    Cmd.Parameters.AddWithValue("@ordno", .Ordno)
                    Cmd.Parameters.AddWithValue("@pdc", .Pdc)
                    Cmd.Parameters.AddWithValue("@entryno", .Entryno)
                    Cmd.Parameters.AddWithValue("@entrySno", .EntrySno)
                    Cmd.Parameters.AddWithValue("@remark3", .Remark3)
                    Cmd.Parameters.AddWithValue("@no1", .No1)
                    Cmd.Parameters.AddWithValue("@chqno", .Chqno)
                    Cmd.Parameters.AddWithValue("@bankn", .Bankn)
                    Cmd.Parameters.AddWithValue("@bankb", .Bankb)
                    ' A receipt date that does not parse as a date, such as an empty string, is
                    ' stored as NULL instead of causing a conversion error.
                    If IsDate(.Rdate) Then
                        Cmd.Parameters.AddWithValue("@rdate", Convert.ToDateTime(.Rdate))
                    Else
                        Cmd.Parameters.AddWithValue("@rdate", DBNull.Value)
                    End If
                End With

                Cmd.ExecuteNonQuery()
                ' Later rows overwrite earlier ones. If rows 1 and 3 both carry a
                ' TempLedgerPCode1, row 3's code, voucher and unid are the ones used in the
                ' update.
                If item.TempLedgerPCode1.Length > 0 Then
                    VoucherTempLedgerPCode1 = item.TempLedgerPCode1
                    VoucherTempLedgerVoucherNo = item.Voucher
                    VoucherTempLedgerUnid = item.Unid
                End If
            Next

            'Step 3 Insert Into GSTDetail
            For Each item As GstAccountVoucherClass In MyVouchers.GstAccountVoucherListClass
                Cmd = New OleDb.OleDbCommand
                Cmd.Connection = Connn
                Cmd.Transaction = Trans
                With item
                    ' The 31 placeholders bind by position, in the same order as the parameter
                    ' calls that follow.
                    Cmd.CommandText = "insert into gstdetail([voucher],[unid],[vchno],[vcn],[pcode],[pdate],[etype],[hsnid],[gsttype],[igstp],[sgstp],[cgstp],[qty],[unit],[amount],[taxable],[igsta],[sgsta],[cgsta],[cedt],[ceby],[cmby],[cmdt],[srno],[mybook],[mytype],[pname],[hsncode],[pamount],[invno],[invdate]) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                    Cmd.Parameters.AddWithValue("@Voucher", .Voucher)
                    Cmd.Parameters.AddWithValue("@unid", .Unid)
                    Cmd.Parameters.AddWithValue("@Vchno", .Vchno)
                    Cmd.Parameters.AddWithValue("@Vcn", .Vcn)
                    Cmd.Parameters.AddWithValue("@Pcode", .Pcode)
                    Cmd.Parameters.AddWithValue("@Pdate", .Pdate)
                    Cmd.Parameters.AddWithValue("@Etype", .Etype)
                    Cmd.Parameters.AddWithValue("@Hsnid", .Hsnid)
                    Cmd.Parameters.AddWithValue("@Gsttype", .Gsttype)
                    Cmd.Parameters.AddWithValue("@Igstp", .Igstp)
                    Cmd.Parameters.AddWithValue("@Sgstp", .Sgstp)
                    Cmd.Parameters.AddWithValue("@Cgstp", .Cgstp)
                    Cmd.Parameters.AddWithValue("@Qty", .Qty)
                    Cmd.Parameters.AddWithValue("@Unit", .Unit)
                    Cmd.Parameters.AddWithValue("@Amount", .Amount)
                    Cmd.Parameters.AddWithValue("@Taxable", .Taxable)
                    Cmd.Parameters.AddWithValue("@Igsta", .Igsta)
                    Cmd.Parameters.AddWithValue("@Sgsta", .Sgsta)
                    Cmd.Parameters.AddWithValue("@Cgsta", .Cgsta)
                    Cmd.Parameters.AddWithValue("@Cedt", .Cedt)
                    Cmd.Parameters.AddWithValue("@Ceby", .Ceby)
                    Cmd.Parameters.AddWithValue("@Cmby", .Cmby)
                    Cmd.Parameters.AddWithValue("@Cmdt", .Cmdt)
                    Cmd.Parameters.AddWithValue("@Srno", .Srno)
                    Cmd.Parameters.AddWithValue("@Mybook", .Mybook)
                    Cmd.Parameters.AddWithValue("@Mytype", .Mytype)
                    Cmd.Parameters.AddWithValue("@Pname", .Pname)
                    Cmd.Parameters.AddWithValue("@Hsncode", .Hsncode)
                    Cmd.Parameters.AddWithValue("@Pamount", .Pamount)
                    Cmd.Parameters.AddWithValue("@Invno", .Invno)
                    ' An invoice date that is not a valid date is saved as NULL, as is done for
                    ' Rdate above.
                    If IsDate(.Invdate) Then
                        Cmd.Parameters.AddWithValue("@Invdate", Convert.ToDateTime(.Invdate))
                    Else
                        Cmd.Parameters.AddWithValue("@Invdate", DBNull.Value)
                    End If
                End With
                Cmd.ExecuteNonQuery()
            Next

            ' Runs only when at least one inserted voucher row carried a TempLedgerPCode1.
            If VoucherTempLedgerPCode1.Length > 0 Then
                Cmd = New OleDb.OleDbCommand
                Cmd.Connection = Connn
                Cmd.Transaction = Trans
                ' Only rows whose pcode1 is an empty string are filled. Rows that already have a
                ' code, or whose pcode1 is NULL, are left unchanged. The update runs inside the
                ' same transaction, so it can see the rows inserted above.
                Cmd.CommandText = "update vouchers Set pcode1=? where voucher=? And unid=? And pcode1='' "
                Cmd.Parameters.AddWithValue("@a", VoucherTempLedgerPCode1)
                Cmd.Parameters.AddWithValue("@b", VoucherTempLedgerVoucherNo)
                Cmd.Parameters.AddWithValue("@c", VoucherTempLedgerUnid)
                Cmd.ExecuteNonQuery()
            End If

            ' Committing before closing makes all deletes, inserts and the update permanent at
            ' once.
            Trans.Commit()
            Connn.Close()
            InsertAccountingVoucherWithGST = True
        Catch ex As Exception
            ' The error message is shown before rollback, so the user sees it while the
            ' transaction is still open. No partial voucher remains after the rollback.
            MsgBox(ex.Message)
            Trans.Rollback()
            Connn.Close()
            ' Returning False tells the caller that nothing was saved.
            InsertAccountingVoucherWithGST = False
        End Try
    End Function
End Module
