' Copies loan cases, their installment schedules and their installment receipts for the date range
' importDateFrom to importDateTo out of a Jet .mdb file into the company database, showing
' progress on IndexUpdateForm as it goes. Every source table is read into an in-memory DataTable
' first, and then the code loops over those tables and runs single-row INSERTs on a second
' connection. The "New Case" pass writes mloan, dloan, pendings, pend and vouchers rows. The
' receipt pass writes vouchers and pend rows against the same installment ids. Last, the slipno
' counters are moved past the highest voucher and svoucher now stored.
Imports System
Imports System.Data.OleDb
Imports System.IO
Imports System.Security.Cryptography
Imports Ionic.Zip


Partial Module DataTransferAll
    ''' <summary>
    ''' The code reads the module-level values pathFrom, pathFromExt, importDateFrom, importDateTo
    ''' and currentuserNAME, so they must be set before this is called. Nothing is returned: the
    ''' result is the rows written to the company database. An error is reported in a message box
    ''' rather than thrown to the caller.
    ''' </summary>
    Public Sub Finance_Import_Account()

        ' Holds the ledger code of the account for the row being processed. It is set from Lid
        ' after CreateLedger runs, and then used as code, ord or pcode in every row written for
        ' that case or receipt.
        Dim Ord As String = String.Empty
        Dim ordno As String = String.Empty
        Dim pcode As String = String.Empty
        Dim pcode1 As String = String.Empty

        ' The panel is shown and refreshed before any data work starts, so the user sees it while
        ' the reads run. The loop bodies repaint it themselves because the whole import runs on
        ' the calling thread.
        IndexUpdateForm.panelIndex.Visible = True
        IndexUpdateForm.Refresh()
        IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
        ' A fixed-width font keeps the "Importing", "File Name" and "Data From" captions in line
        ' across the three lines of lblTop.
        IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
        IndexUpdateForm.lblTop.Text = "Importing : Loans" & vbCrLf & "File Name : MDB" & vbCrLf & "Data From : " & pathFrom & "\" & pathFromExt
        mainform.Refresh()
        IndexUpdateForm.lblCentre.Text = "0 %"
        IndexUpdateForm.ProgressBar1.Value = 0
        IndexUpdateForm.Refresh()

        Dim sSQL As String = String.Empty
        Dim cmd As New OleDbCommand
        Dim objDt As New DataSet

        Dim con As New OleDbConnection
        ' Opens the source .mdb named by pathFromExt through the Jet 4.0 OLE DB provider. This
        ' connection is only read from, and it stays open until every source table has been
        ' filled.
        con.ConnectionString = "provider=microsoft.jet.OLEDB.4.0;" & "data source=" & pathFromExt & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD;"
        con.Open()
        Dim conPend As New OleDbConnection
        ' Only the connection string is set here. Each INSERT or SELECT below opens conPend right
        ' before it runs and closes it right after, and a second Open without a Close in between
        ' would throw.
        conPend.ConnectionString = CompanyModule.connectionString
        ' The Try starts here so that a failing read of the source tables also reaches the closes
        ' at the end.
        Try
        cmd = New OleDbCommand
        cmd.Connection = con
        ' Selects the cases to import, ordered by voucherid, so cases are written in voucher
        ' order. [date] is bracketed because date is a reserved word in Jet SQL.
        cmd.CommandText = "select * from aaVoucher where transactionType='New Case' and [date]>=? and [date]<=? order by voucherid"
        ' OLE DB binds "?" placeholders by the order the parameters are added, not by name. The
        ' first value added fills the first "?", which here is the lower date bound.
        cmd.Parameters.AddWithValue("@a", Convert.ToDateTime(importDateFrom))
        cmd.Parameters.AddWithValue("@b", Convert.ToDateTime(importDateTo))
        Dim dtCase As New DataTable
        Dim daCase As New OleDbDataAdapter(cmd)
        daCase.Fill(dtCase)

        cmd = New OleDbCommand
        cmd.Connection = con
        ' The HP Charges rows in the date range are read now but used only later. In the receipt
        ' pass they are matched to receipts through purchaseTypeId.
        cmd.CommandText = "select * from aaVoucher where transactionType='HP Charges' and [date]>=? and [date]<=? order by voucherid"
        cmd.Parameters.AddWithValue("@a", Convert.ToDateTime(importDateFrom))
        cmd.Parameters.AddWithValue("@b", Convert.ToDateTime(importDateTo))
        Dim dtCasePurchase As New DataTable
        Dim daCasePurchase As New OleDbDataAdapter(cmd)
        daCasePurchase.Fill(dtCasePurchase)


        cmd = New OleDbCommand
        cmd.Connection = con
        ' The whole account table is loaded with no filter. Both passes then look up a row's
        ' account in memory with DataTable.Select instead of querying the .mdb again.
        cmd.CommandText = "select * from account order by accountName"
        Dim dtAccount As New DataTable
        Dim daAccount As New OleDbDataAdapter(cmd)
        daAccount.Fill(dtAccount)

        cmd = New OleDbCommand
        cmd.Connection = con
        ' All installments are loaded regardless of date, so a case in range finds every
        ' installment of its schedule, even one falling due after importDateTo.
        cmd.CommandText = "select * from aaInstallments order by voucherId"
        Dim dtInstallment As New DataTable
        Dim daInstallment As New OleDbDataAdapter(cmd)
        daInstallment.Fill(dtInstallment)

        cmd = New OleDbCommand
        cmd.Connection = con
        cmd.CommandText = "select * from aaTran order by voucherid"
        Dim dtTran As New DataTable
        Dim daTran As New OleDbDataAdapter(cmd)
        daTran.Fill(dtTran)

            ' The case pass, including the progress setup, runs only when at least one case was
            ' found. This also keeps the percentage below from dividing by a zero Maximum.
            If dtCase.Rows.Count > 0 Then
                IndexUpdateForm.ProgressBar1.Maximum = dtCase.Rows.Count
                IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & dtCase.Rows.Count
                IndexUpdateForm.Enabled = True
                Dim iCt As Integer = 0

                For Each dr As DataRow In dtCase.Rows
                    ' The filter is built from the case's accountid. For example, accountid 17
                    ' gives "accountId=17". The result is normally zero or one row.
                    Dim drs As DataRow() = dtAccount.Select("accountId=" & dr("accountid"))
                    For Each dr1 As DataRow In drs

                        CreateLedger(dr1("accountname"), dr1("address"), dr1("address2"), "", "C6", "", dr1("city"), dr1("phone"), dr1("cstno"), "")
                        ' If several account rows match, Ord ends up holding the Lid read after
                        ' the last CreateLedger call. If none match, Ord is not reassigned here.
                        Ord = Lid

                    Next
                    ' The case's voucherID is stored, unchanged, as voucher on the mloan row and
                    ' on every dloan, pendings, pend and vouchers row written for this case. That
                    ' shared value is what ties these rows together.
                    Dim pvoucher As Double = CDbl(dr("voucherID"))
                    Dim cmd2 As New OleDbCommand

                    cmd2 = New OleDbCommand
                    cmd2.Connection = conPend
                    ' The column list and the AddWithValue calls below must stay in the same order
                    ' and have the same count: 53 columns and 53 placeholders. Because binding is
                    ' positional, reordering either side alone would put values in the wrong
                    ' columns.
                    cmd2.CommandText = "INSERT INTO mloan(vcn, [edate], ltype , code , loanamount , loanint , loanPeriod , loanPeriodType , emiperyear , sno , emifromdate , extrapayment , emiAmount , schEmi , actuleEmi , totalInt , fileCharge , voucher , cedt  , ceby , cmby , cmdt ,  txtMake ,txtModel ,txtEngineNo ,txtChasisNo ,txtKeyNo ,txtVehicleNo ,txtDealerName ,txtDealerAddress ,txtBillNo ,txtBillDate ,txtInsBy ,txtInsAgent ,txtCoverNote ,txtInsAmount ,txtInsPremium ,txtPolicyNo ,txtPolicyDate ,txtG1name ,txtG1address ,txtG1city ,txtG1occup ,txtG1phone ,txtG1mobile ,txtG2name ,txtG2address ,txtG2city ,txtG2occup ,txtG2phone ,txtG2mobile ,txtG1list ,txtG2list)VALUES(? , ? , ? , ? , ? , ? , ? , ? , ? , ? , ? , ? , ? , ? , ? , ? , ? , ? , ?  , ? , ? , ?  ,  ? ,? ,? ,? ,? ,? ,? ,? ,? ,? ,? ,? ,? ,? ,? ,? ,? ,? ,? ,? ,? ,? ,? ,? ,? ,? ,? ,? ,? ,? ,?)"
                    ' Val reads the leading number of caseno, and Format pads it to five digits.
                    ' For example, "42" becomes "00042". The same padded value is written as vcn
                    ' or remark on every row of the case.
                    cmd2.Parameters.AddWithValue("@vcn", Format(Val(dr("caseno")), "00000"))
                    cmd2.Parameters.AddWithValue("@date", Convert.ToDateTime(dr("date")))
                    cmd2.Parameters.AddWithValue("@ltype", "L")
                    cmd2.Parameters.AddWithValue("@code", Ord)
                    cmd2.Parameters.AddWithValue("@loanamount", dr("disbursment"))
                    cmd2.Parameters.AddWithValue("@loanint", dr("interestrate"))
                    ' The term is stored as noofinstallments with period type "Month" and
                    ' emiperyear 1. The same count also fills schEmi and actuleEmi.
                    cmd2.Parameters.AddWithValue("@loanperiod", dr("noofinstallments"))
                    cmd2.Parameters.AddWithValue("@periodtype", "Month")
                    cmd2.Parameters.AddWithValue("@emiperyear", 1)
                    cmd2.Parameters.AddWithValue("@sno", 0)
                    cmd2.Parameters.AddWithValue("@emifromdate", dr("installmentDueDate"))
                    cmd2.Parameters.AddWithValue("@extrapayment", 0)
                    cmd2.Parameters.AddWithValue("@emiAmount", dr("installmentfirst"))
                    cmd2.Parameters.AddWithValue("@schEmi", dr("noofinstallments"))
                    cmd2.Parameters.AddWithValue("@actuleEmi", dr("noofinstallments"))
                    cmd2.Parameters.AddWithValue("@totalInt", dr("HireCharges"))
                    cmd2.Parameters.AddWithValue("@filecharge", dr("filecharges"))
                    cmd2.Parameters.AddWithValue("@voucher", pvoucher)
                    ' The creation time is formatted as "dd-MM-yyyy HH:mm:ss" and passed through
                    ' EncryptDecrypt.EncryptData, as are the user name and the empty modified-by
                    ' and modified-date values. The table receives the encrypted forms, not the
                    ' raw text.
                    cmd2.Parameters.AddWithValue("@cedt", EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
                    cmd2.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
                    cmd2.Parameters.AddWithValue("@cmby", EncryptDecrypt.EncryptData(""))
                    cmd2.Parameters.AddWithValue("@cmdt", EncryptDecrypt.EncryptData(""))
                    cmd2.Parameters.AddWithValue("@txtMake", dr("make"))
                    cmd2.Parameters.AddWithValue("@txtModel", dr("model"))
                    cmd2.Parameters.AddWithValue("@txtEngineNo", dr("EngineNo"))
                    cmd2.Parameters.AddWithValue("@txtChasisNo", dr("ChasisNo"))
                    cmd2.Parameters.AddWithValue("@txtKeyNo", dr("KeyNo"))
                    cmd2.Parameters.AddWithValue("@txtVehicleNo", dr("VehicleNo"))
                    cmd2.Parameters.AddWithValue("@txtDealerName", dr("DealerName"))
                    cmd2.Parameters.AddWithValue("@txtDealerAddress", dr("DealerAddress"))
                    cmd2.Parameters.AddWithValue("@txtBillNo", dr("billno"))
                    cmd2.Parameters.AddWithValue("@txtBillDate", dr("billdate"))
                    cmd2.Parameters.AddWithValue("@txtInsBy", dr("InsuranceCompany"))
                    cmd2.Parameters.AddWithValue("@txtInsAgent", dr("AgentName"))
                    cmd2.Parameters.AddWithValue("@txtCoverNote", dr("InsuranceCoverNote"))
                    cmd2.Parameters.AddWithValue("@txtInsAmount", dr("InsuranceAmount"))
                    cmd2.Parameters.AddWithValue("@txtInsPremium", dr("Premium"))
                    cmd2.Parameters.AddWithValue("@txtPolicyNo", dr("PolicyNo"))
                    cmd2.Parameters.AddWithValue("@txtPolicyDate", "")
                    cmd2.Parameters.AddWithValue("@txtG1name", dr("gname1") & String.Empty)
                    cmd2.Parameters.AddWithValue("@txtG1address", dr("gAddress1") & String.Empty)
                    cmd2.Parameters.AddWithValue("@txtG1city", dr("gCity1") & String.Empty)
                    cmd2.Parameters.AddWithValue("@txtG1occup", dr("gOccupation1") & String.Empty)
                    cmd2.Parameters.AddWithValue("@txtG1phone", dr("gPhone1"))
                    cmd2.Parameters.AddWithValue("@txtG1mobile", dr("gMobile1"))
                    cmd2.Parameters.AddWithValue("@txtG2name", dr("gName2"))
                    cmd2.Parameters.AddWithValue("@txtG2address", dr("gAddress2"))
                    cmd2.Parameters.AddWithValue("@txtG2city", dr("gCity2"))
                    cmd2.Parameters.AddWithValue("@txtG2occup", dr("gOccupation2"))
                    cmd2.Parameters.AddWithValue("@txtG2phone", dr("gPhone2"))
                    cmd2.Parameters.AddWithValue("@txtG2mobile", dr("gMobile2"))

                    cmd2.Parameters.AddWithValue("@txtG1list", String.Empty)
                    cmd2.Parameters.AddWithValue("@txtG2list", String.Empty)

                    ' mloan for the case is inserted before any of its dloan, pendings or pend
                    ' rows are written.
                    conPend.Open()
                    cmd2.ExecuteNonQuery()
                    conPend.Close()
                    ' Running total of hire charges over this case's schedule. It restarts at 0
                    ' for each case.
                    Dim cm14 As Double = 0
                    ' The second argument of Select sorts the matches by installmentNo. This makes
                    ' cm14 accumulate in schedule order, whatever order the source rows came in.
                    For Each drr1 As DataRow In dtInstallment.Select("voucherId=" & dr("voucherId"), "installmentNo")
                        cmd2 = New OleDbCommand
                        cmd2.Connection = conPend
                        cmd2.CommandText = "insert into dloan(vcn, edate, code, pdate, begbal, schpymt, extpymt, totpymt, interest, principal, endbal, intcom, sno, voucher, cedt , ceby, cmby, cmdt ) VALUES(?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ? , ?, ?, ? )"
                        cmd2.Parameters.AddWithValue("@vcn", Format(Val(dr("caseno")), "00000"))
                        cmd2.Parameters.AddWithValue("@edate", Convert.ToDateTime(dr("date")))
                        cmd2.Parameters.AddWithValue("@code", Ord)
                        cmd2.Parameters.AddWithValue("@pdate", Convert.ToDateTime(drr1("installmentDate")))
                        ' The opening balance is rebuilt as the balance after the payment plus the
                        ' principal part of that payment. For example, CapitalBalance 8000 and
                        ' CapitalAmt 2000 give begbal 10000, with endbal 8000.
                        cmd2.Parameters.AddWithValue("@begbal", drr1("CapitalBalance") + drr1("CapitalAmt"))
                        cmd2.Parameters.AddWithValue("@schpymt", drr1("InstallmentAmt"))
                        cmd2.Parameters.AddWithValue("@extpymt", 0)
                        cmd2.Parameters.AddWithValue("@totpymt", drr1("InstallmentAmt"))
                        cmd2.Parameters.AddWithValue("@interest", drr1("hirechargesAmt"))
                        cmd2.Parameters.AddWithValue("@principal", drr1("capitalAmt"))
                        cmd2.Parameters.AddWithValue("@endbal", drr1("CapitalBalance"))
                        ' intcom is cumulative. With hirechargesAmt 100, 100 and 90, the three
                        ' dloan rows get intcom 100, 200 and 290.
                        cm14 = cm14 + drr1("hirechargesAmt")
                        cmd2.Parameters.AddWithValue("@intcom", cm14)
                        cmd2.Parameters.AddWithValue("@sno", drr1("installmentNo"))
                        cmd2.Parameters.AddWithValue("@voucher", pvoucher)
                        cmd2.Parameters.AddWithValue("@cedt", EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
                        cmd2.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
                        cmd2.Parameters.AddWithValue("@cmby", EncryptDecrypt.EncryptData(""))
                        cmd2.Parameters.AddWithValue("@cmdt", EncryptDecrypt.EncryptData(""))
                        conPend.Open()
                        cmd2.ExecuteNonQuery()
                        conPend.Close()
                        ' The installment's own id becomes svoucher on both the pendings row and
                        ' the pend row. Receipts later write pend rows with this same
                        ' installmentid as svoucher.
                        Dim svoucher As Double = drr1("installmentid")

                        cmd2 = New OleDbCommand
                        cmd2.Connection = conPend
                        ' One due entry is written per installment, with final and balance both
                        ' set to the installment amount. The due, ready and ddate dates are all
                        ' the installment date, and rough holds the installment's hire charge.
                        cmd2.CommandText = "insert into pendings(ord,ddate,vcn,invtype,final,balance,acgroup,voucher,duedays,duedate,pdless,svoucher,mr,rout,area,itemiss,itemope,readydate,syncs,gene1,rough) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                        cmd2.Parameters.AddWithValue("@ord", Ord)
                        cmd2.Parameters.AddWithValue("@ddate", Convert.ToDateTime(drr1("installmentdate")))
                        cmd2.Parameters.AddWithValue("@vcn", Format(Val(dr("caseno")), "00000"))
                        cmd2.Parameters.AddWithValue("@invtype", "I")
                        cmd2.Parameters.AddWithValue("@final", drr1("InstallmentAmt"))
                        cmd2.Parameters.AddWithValue("@balance", drr1("InstallmentAmt"))
                        cmd2.Parameters.AddWithValue("@acgroup", "C6")
                        cmd2.Parameters.AddWithValue("@voucher", pvoucher)
                        cmd2.Parameters.AddWithValue("@duedays", 0)
                        cmd2.Parameters.AddWithValue("@duedate", Convert.ToDateTime(drr1("installmentdate")))
                        cmd2.Parameters.AddWithValue("@pdless", 0)
                        cmd2.Parameters.AddWithValue("@svoucher", svoucher)
                        cmd2.Parameters.AddWithValue("@mr", "")
                        cmd2.Parameters.AddWithValue("@rout", "")
                        cmd2.Parameters.AddWithValue("@area", "")
                        cmd2.Parameters.AddWithValue("@itemiss", 0)
                        cmd2.Parameters.AddWithValue("@itemope", 0)
                        cmd2.Parameters.AddWithValue("@readydate", Convert.ToDateTime(drr1("installmentdate")))
                        cmd2.Parameters.AddWithValue("@syncs", "N")
                        cmd2.Parameters.AddWithValue("@gene1", "")
                        cmd2.Parameters.AddWithValue("@rough", drr1("hirechargesAmt"))
                        conPend.Open()
                        cmd2.ExecuteNonQuery()
                        conPend.Close()

                        cmd2 = New OleDbCommand
                        cmd2.Connection = conPend
                        ' A type "N" pend row records the full installment amount as final, with
                        ' adjvoucher set to the case voucher itself. Receipt rows written later
                        ' use type "A" and a negative final for the same svoucher.
                        cmd2.CommandText = "insert into pend(ord,ddate,vcn,final,voucher,duedays,adjvoucher,type,svoucher,mr,rout,area,syncs,gene1) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                        cmd2.Parameters.AddWithValue("@ord", Ord)
                        cmd2.Parameters.AddWithValue("@ddate", Convert.ToDateTime(drr1("installmentdate")))
                        cmd2.Parameters.AddWithValue("@vcn", Format(Val(dr("caseno")), "00000"))
                        cmd2.Parameters.AddWithValue("@final", drr1("InstallmentAmt"))
                        cmd2.Parameters.AddWithValue("@voucher", pvoucher)
                        cmd2.Parameters.AddWithValue("@duedays", 0)
                        cmd2.Parameters.AddWithValue("@adjvoucher", pvoucher)
                        cmd2.Parameters.AddWithValue("@type", "N")
                        cmd2.Parameters.AddWithValue("@svoucher", svoucher)
                        cmd2.Parameters.AddWithValue("@mr", "")
                        cmd2.Parameters.AddWithValue("@rout", "")
                        cmd2.Parameters.AddWithValue("@area", "")
                        cmd2.Parameters.AddWithValue("@syncs", "N")
                        cmd2.Parameters.AddWithValue("@gene1", "")
                        conPend.Open()
                        cmd2.ExecuteNonQuery()
                        conPend.Close()

                    Next
                    ' The disbursement is posted as balanced vouchers rows numbered by eno: Dr Ord
                    ' for disbursment, Cr 2001 for disbursment less filecharges, and Cr 186 for
                    ' filecharges when above zero. For example, 50000 with 1000 charges gives Dr
                    ' 50000 against Cr 49000 + Cr 1000. In each row pcode1 names the account on
                    ' the other side.
                    cmd2 = New OleDbCommand
                    cmd2.Connection = conPend
                    cmd2.CommandText = "insert into vouchers(e_date,vchno,voucher,pcode,ordno,pcode1,book,type,cd,remark,remark1,chqno,bankn,bankb,eno,e_no,ceby,cdt,cmby,mdt,debit,credit,syncs,pdc,gene1,ccode,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                    cmd2.Parameters.AddWithValue("@e_date", Convert.ToDateTime(dr("date")))
                    cmd2.Parameters.AddWithValue("@vchno", "")
                    cmd2.Parameters.AddWithValue("@voucher", pvoucher)
                    cmd2.Parameters.AddWithValue("@pcode", Ord)
                    cmd2.Parameters.AddWithValue("@ordno", "C6")
                    cmd2.Parameters.AddWithValue("@pcode1", "2001")
                    cmd2.Parameters.AddWithValue("@book", "P")
                    ' The type values are written exactly as given, including the leading space: "
                    ' G" in this pass and " C" in the receipt pass.
                    cmd2.Parameters.AddWithValue("@type", " G")
                    cmd2.Parameters.AddWithValue("@cd", "Dr")
                    cmd2.Parameters.AddWithValue("@remark", Format(Val(dr("caseno")), "00000"))
                    cmd2.Parameters.AddWithValue("@remark1", "")
                    cmd2.Parameters.AddWithValue("@chqno", "")
                    cmd2.Parameters.AddWithValue("@bankn", "")
                    cmd2.Parameters.AddWithValue("@bankb", "")
                    cmd2.Parameters.AddWithValue("@eno", 1)
                    cmd2.Parameters.AddWithValue("@e_no", 1)
                    cmd2.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
                    cmd2.Parameters.AddWithValue("@cdt", EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
                    cmd2.Parameters.AddWithValue("@cmby", EncryptDecrypt.EncryptData(""))
                    cmd2.Parameters.AddWithValue("@mdt", EncryptDecrypt.EncryptData(""))
                    cmd2.Parameters.AddWithValue("@debit", Val(dr("disbursment")))
                    cmd2.Parameters.AddWithValue("@credit", 0)
                    cmd2.Parameters.AddWithValue("@syncs", "N")
                    cmd2.Parameters.AddWithValue("@pdc", "")
                    cmd2.Parameters.AddWithValue("@GENE1", "")
                    cmd2.Parameters.AddWithValue("@ccode", "")
                    cmd2.Parameters.AddWithValue("@no5", 0)
                    conPend.Open()
                    cmd2.ExecuteNonQuery()
                    conPend.Close()

                    cmd2 = New OleDbCommand
                    cmd2.Connection = conPend
                    cmd2.CommandText = "insert into vouchers(e_date,vchno,voucher,pcode,ordno,pcode1,book,type,cd,remark,remark1,chqno,bankn,bankb,eno,e_no,ceby,cdt,cmby,mdt,debit,credit,syncs,pdc,gene1,ccode,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                    cmd2.Parameters.AddWithValue("@e_date", Convert.ToDateTime(dr("date")))
                    cmd2.Parameters.AddWithValue("@vchno", "")
                    cmd2.Parameters.AddWithValue("@voucher", pvoucher)
                    cmd2.Parameters.AddWithValue("@pcode", "2001")
                    cmd2.Parameters.AddWithValue("@ordno", "C2")
                    cmd2.Parameters.AddWithValue("@pcode1", Ord)
                    cmd2.Parameters.AddWithValue("@book", "P")
                    cmd2.Parameters.AddWithValue("@type", " G")
                    cmd2.Parameters.AddWithValue("@cd", "Cr")
                    cmd2.Parameters.AddWithValue("@remark", Format(Val(dr("caseno")), "00000"))
                    cmd2.Parameters.AddWithValue("@remark1", "")
                    cmd2.Parameters.AddWithValue("@chqno", "")
                    cmd2.Parameters.AddWithValue("@bankn", "")
                    cmd2.Parameters.AddWithValue("@bankb", "")
                    cmd2.Parameters.AddWithValue("@eno", 2)
                    cmd2.Parameters.AddWithValue("@e_no", 2)
                    cmd2.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
                    cmd2.Parameters.AddWithValue("@cdt", EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
                    cmd2.Parameters.AddWithValue("@cmby", EncryptDecrypt.EncryptData(""))
                    cmd2.Parameters.AddWithValue("@mdt", EncryptDecrypt.EncryptData(""))
                    cmd2.Parameters.AddWithValue("@debit", 0)
                    ' Subtracting filecharges here keeps the credits equal to the debit once the
                    ' third row adds the charges back. With no charges, this single credit already
                    ' equals the debit.
                    cmd2.Parameters.AddWithValue("@credit", Val(dr("disbursment")) - Val(dr("filecharges")))
                    cmd2.Parameters.AddWithValue("@syncs", "N")
                    cmd2.Parameters.AddWithValue("@pdc", "")
                    cmd2.Parameters.AddWithValue("@GENE1", "")
                    cmd2.Parameters.AddWithValue("@ccode", "")
                    cmd2.Parameters.AddWithValue("@no5", 0)
                    conPend.Open()
                    cmd2.ExecuteNonQuery()
                    conPend.Close()
                    ' The third row is written only when Val(filecharges) is above zero. If
                    ' filecharges is 0 or negative, the case has just two vouchers rows.
                    If Val(dr("filecharges")) > 0 Then

                        cmd2 = New OleDbCommand
                        cmd2.Connection = conPend
                        cmd2.CommandText = "insert into vouchers(e_date,vchno,voucher,pcode,ordno,pcode1,book,type,cd,remark,remark1,chqno,bankn,bankb,eno,e_no,ceby,cdt,cmby,mdt,debit,credit,syncs,pdc,gene1,ccode,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        cmd2.Parameters.AddWithValue("@e_date", Convert.ToDateTime(dr("date")))
                        cmd2.Parameters.AddWithValue("@vchno", "")
                        cmd2.Parameters.AddWithValue("@voucher", pvoucher)
                        cmd2.Parameters.AddWithValue("@pcode", 186)
                        cmd2.Parameters.AddWithValue("@ordno", "J3")
                        cmd2.Parameters.AddWithValue("@pcode1", Ord)
                        cmd2.Parameters.AddWithValue("@book", "P")
                        cmd2.Parameters.AddWithValue("@type", " G")
                        cmd2.Parameters.AddWithValue("@cd", "Cr")
                        cmd2.Parameters.AddWithValue("@remark", Format(Val(dr("caseno")), "00000"))
                        cmd2.Parameters.AddWithValue("@remark1", "")
                        cmd2.Parameters.AddWithValue("@chqno", "")
                        cmd2.Parameters.AddWithValue("@bankn", "")
                        cmd2.Parameters.AddWithValue("@bankb", "")
                        cmd2.Parameters.AddWithValue("@eno", 3)
                        cmd2.Parameters.AddWithValue("@e_no", 3)
                        cmd2.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
                        cmd2.Parameters.AddWithValue("@cdt", EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
                        cmd2.Parameters.AddWithValue("@cmby", EncryptDecrypt.EncryptData(""))
                        cmd2.Parameters.AddWithValue("@mdt", EncryptDecrypt.EncryptData(""))
                        cmd2.Parameters.AddWithValue("@debit", 0)
                        cmd2.Parameters.AddWithValue("@credit", Val(dr("filecharges")))
                        cmd2.Parameters.AddWithValue("@syncs", "N")
                        cmd2.Parameters.AddWithValue("@pdc", "")
                        cmd2.Parameters.AddWithValue("@GENE1", "")
                        cmd2.Parameters.AddWithValue("@ccode", "")
                        cmd2.Parameters.AddWithValue("@no5", 0)
                        conPend.Open()
                        cmd2.ExecuteNonQuery()
                        conPend.Close()
                    End If

                    ' Progress uses iCt before it is incremented. With 4 cases, the centre label
                    ' shows 0, 25, 50 and 75 %.
                    IndexUpdateForm.ProgressBar1.Value = iCt
                    IndexUpdateForm.lblCentre.Text = Math.Round((iCt / IndexUpdateForm.ProgressBar1.Maximum) * 100, 0) & " %"
                    IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & iCt
                    IndexUpdateForm.Refresh()
                    iCt = iCt + 1
                Next

            End If

            ' Only receipts in the date range with a positive totalAmount are read. The pass below
            ' then writes one group of rows per receipt voucher.
            cmd = New OleDbCommand
            cmd.Connection = con
            cmd.CommandText = "select * from aaVoucher where transactionType='Installment Receipt' and [date]>=? and [date]<=? and totalAmount>0 order by voucherid"
            cmd.Parameters.AddWithValue("@a", Convert.ToDateTime(importDateFrom))
            cmd.Parameters.AddWithValue("@b", Convert.ToDateTime(importDateTo))
            Dim dtReceipt As New DataTable
            Dim daReceipt As New OleDbDataAdapter(cmd)
            daReceipt.Fill(dtReceipt)

            cmd = New OleDbCommand
            cmd.Connection = con
            ' The join adds the installment's voucherid as adjvoucher, so each receipt line knows
            ' which case voucher it pays against. The receiptAmt > 0 filter drops zero and
            ' negative lines.
            cmd.CommandText = "select r.*,i.voucherid as adjvoucher from aaReceipt as r,aaInstallments as i where i.installmentId=r.installmentId and r.transactionType='Installment Receipt' and r.[date]>=? and r.[date]<=? and r.receiptAmt>0 order by r.voucherid"
            cmd.Parameters.AddWithValue("@a", Convert.ToDateTime(importDateFrom))
            cmd.Parameters.AddWithValue("@b", Convert.ToDateTime(importDateTo))
            Dim dtReceiptDetail As New DataTable
            Dim daReceiptDetail As New OleDbDataAdapter(cmd)
            daReceiptDetail.Fill(dtReceiptDetail)
            ' All source data is now in memory, so the .mdb connection is closed before the
            ' receipt writes begin. Everything after this line uses conPend only.
            con.Close()
            ' With no receipts, Maximum becomes 0 but the loop body never runs, so the percentage
            ' is never computed with a zero divisor.
            IndexUpdateForm.ProgressBar1.Maximum = dtReceipt.Rows.Count
            IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & dtReceipt.Rows.Count
            IndexUpdateForm.Enabled = True
            ' This counter starts at 1, so with 4 receipts the centre label shows 25, 50, 75 and
            ' 100 %.
            Dim icR As Integer = 1
            For Each drR As DataRow In dtReceipt.Rows
                ' The ledger code is resolved from the receipt's own accountid, the same way as in
                ' the case pass.
                Dim drs As DataRow() = dtAccount.Select("accountId=" & drR("accountid"))
                For Each dr1 As DataRow In drs

                    CreateLedger(dr1("accountname"), dr1("address"), dr1("address2"), "", "C6", "", dr1("city"), dr1("phone"), dr1("cstno"), "")
                    Ord = Lid

                Next

                ' A receipt is posted as a pair of vouchers rows under the receipt's voucherid: Cr
                ' Ord and Dr 2001, each for the full totalAmount. The eno values are 1 and 2.
                cmd = New OleDbCommand
                cmd.Connection = conPend
                cmd.CommandText = "insert into vouchers(e_date,vchno,voucher,pcode,ordno,pcode1,book,type,cd,remark,remark1,chqno,bankn,bankb,eno,e_no,ceby,cdt,cmby,mdt,debit,credit,syncs,pdc,gene1,ccode,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(drR("date")))
                cmd.Parameters.AddWithValue("@vchno", "")
                cmd.Parameters.AddWithValue("@voucher", drR("voucherid"))
                cmd.Parameters.AddWithValue("@pcode", Ord)
                cmd.Parameters.AddWithValue("@ordno", "C6")
                cmd.Parameters.AddWithValue("@pcode1", "2001")
                cmd.Parameters.AddWithValue("@book", "R")
                cmd.Parameters.AddWithValue("@type", " C")
                cmd.Parameters.AddWithValue("@cd", "Cr")
                cmd.Parameters.AddWithValue("@remark", Format(Val(drR("caseno")), "00000"))
                cmd.Parameters.AddWithValue("@remark1", "")
                cmd.Parameters.AddWithValue("@chqno", "")
                cmd.Parameters.AddWithValue("@bankn", "")
                cmd.Parameters.AddWithValue("@bankb", "")
                cmd.Parameters.AddWithValue("@eno", 1)
                cmd.Parameters.AddWithValue("@e_no", 1)
                cmd.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
                cmd.Parameters.AddWithValue("@cdt", EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
                cmd.Parameters.AddWithValue("@cmby", EncryptDecrypt.EncryptData(""))
                cmd.Parameters.AddWithValue("@mdt", EncryptDecrypt.EncryptData(""))
                cmd.Parameters.AddWithValue("@debit", 0)
                cmd.Parameters.AddWithValue("@credit", Val(drR("totalAmount")))
                cmd.Parameters.AddWithValue("@syncs", "N")
                cmd.Parameters.AddWithValue("@pdc", "")
                cmd.Parameters.AddWithValue("@GENE1", "")
                cmd.Parameters.AddWithValue("@ccode", "")
                cmd.Parameters.AddWithValue("@no5", 0)
                conPend.Open()
                cmd.ExecuteNonQuery()
                conPend.Close()

                cmd = New OleDbCommand
                cmd.Connection = conPend
                cmd.CommandText = "insert into vouchers(e_date,vchno,voucher,pcode,ordno,pcode1,book,type,cd,remark,remark1,chqno,bankn,bankb,eno,e_no,ceby,cdt,cmby,mdt,debit,credit,syncs,pdc,gene1,ccode,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(drR("date")))
                cmd.Parameters.AddWithValue("@vchno", "")
                cmd.Parameters.AddWithValue("@voucher", drR("voucherid"))
                cmd.Parameters.AddWithValue("@pcode", "2001")
                cmd.Parameters.AddWithValue("@ordno", "C2")
                cmd.Parameters.AddWithValue("@pcode1", Ord)
                cmd.Parameters.AddWithValue("@book", "R")
                cmd.Parameters.AddWithValue("@type", " C")
                cmd.Parameters.AddWithValue("@cd", "Dr")
                cmd.Parameters.AddWithValue("@remark", Format(Val(drR("caseno")), "00000"))
                cmd.Parameters.AddWithValue("@remark1", "")
                cmd.Parameters.AddWithValue("@chqno", "")
                cmd.Parameters.AddWithValue("@bankn", "")
                cmd.Parameters.AddWithValue("@bankb", "")
                cmd.Parameters.AddWithValue("@eno", 2)
                cmd.Parameters.AddWithValue("@e_no", 2)
                cmd.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
                cmd.Parameters.AddWithValue("@cdt", EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
                cmd.Parameters.AddWithValue("@cmby", EncryptDecrypt.EncryptData(""))
                cmd.Parameters.AddWithValue("@mdt", EncryptDecrypt.EncryptData(""))
                cmd.Parameters.AddWithValue("@debit", Val(drR("totalAmount")))
                cmd.Parameters.AddWithValue("@credit", 0)
                cmd.Parameters.AddWithValue("@syncs", "N")
                cmd.Parameters.AddWithValue("@pdc", "")
                cmd.Parameters.AddWithValue("@GENE1", "")
                cmd.Parameters.AddWithValue("@ccode", "")
                cmd.Parameters.AddWithValue("@no5", 0)
                conPend.Open()
                cmd.ExecuteNonQuery()
                conPend.Close()
                ' The receipt's lines are found by the receipt voucherid. One receipt can settle
                ' several installments, which gives one pend row per line.
                Dim drs1 As DataRow() = dtReceiptDetail.Select("voucherid=" & drR("voucherid"))
                For Each dr1 As DataRow In drs1

                    cmd = New OleDbCommand
                    cmd.Connection = conPend
                    cmd.CommandText = "insert into pend(ord,ddate,vcn,final,voucher,duedays,adjvoucher,type,svoucher,mr,rout,area,syncs,gene1) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                    cmd.Parameters.AddWithValue("@ord", Ord)
                    cmd.Parameters.AddWithValue("@ddate", Convert.ToDateTime(drR("date")))
                    cmd.Parameters.AddWithValue("@vcn", Format(Val(drR("caseno")), "00000"))
                    ' The receipt amount is stored negated. For example, receiptAmt 3000 becomes
                    ' final -3000, the opposite sign to the type "N" row written for the same
                    ' installmentid.
                    cmd.Parameters.AddWithValue("@final", Val(dr1("receiptamt")) * -1)
                    cmd.Parameters.AddWithValue("@voucher", drR("voucherid"))
                    cmd.Parameters.AddWithValue("@duedays", 0)
                    ' adjvoucher is the case voucher that owns the installment, taken from the
                    ' join, while voucher is the receipt's own id.
                    cmd.Parameters.AddWithValue("@adjvoucher", dr1("adjvoucher"))
                    cmd.Parameters.AddWithValue("@type", "A")
                    cmd.Parameters.AddWithValue("@svoucher", dr1("installmentid"))
                    cmd.Parameters.AddWithValue("@mr", "")
                    cmd.Parameters.AddWithValue("@rout", "")
                    cmd.Parameters.AddWithValue("@area", "")
                    cmd.Parameters.AddWithValue("@syncs", "N")
                    cmd.Parameters.AddWithValue("@gene1", "")
                    conPend.Open()
                    cmd.ExecuteNonQuery()
                    conPend.Close()
                Next

                ' HP Charges rows are linked to a receipt when their purchaseTypeId equals the
                ' receipt's voucherid. For each match, two more vouchers rows are added to the
                ' same receipt voucher.
                Dim drchk As DataRow() = dtCasePurchase.Select("purchaseTypeId=" & drR("VOUCHERID"))
                For Each dr12 As DataRow In drchk

                    ' Each matched charge is posted as Dr Ord and Cr 185 for its totalAmount, with
                    ' eno 3 and 4 following the receipt's first two rows. Several matches for one
                    ' receipt reuse eno 3 and 4.
                    cmd = New OleDbCommand
                    cmd.Connection = conPend
                    cmd.CommandText = "insert into vouchers(e_date,vchno,voucher,pcode,ordno,pcode1,book,type,cd,remark,remark1,chqno,bankn,bankb,eno,e_no,ceby,cdt,cmby,mdt,debit,credit,syncs,pdc,gene1,ccode,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                    cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(drR("date")))
                    cmd.Parameters.AddWithValue("@vchno", "")
                    cmd.Parameters.AddWithValue("@voucher", drR("voucherid"))
                    cmd.Parameters.AddWithValue("@pcode", Ord)
                    cmd.Parameters.AddWithValue("@ordno", "C6")
                    cmd.Parameters.AddWithValue("@pcode1", "185")
                    cmd.Parameters.AddWithValue("@book", "R")
                    cmd.Parameters.AddWithValue("@type", " C")
                    cmd.Parameters.AddWithValue("@cd", "Dr")
                    cmd.Parameters.AddWithValue("@remark", Format(Val(drR("caseno")), "00000"))
                    cmd.Parameters.AddWithValue("@remark1", "")
                    cmd.Parameters.AddWithValue("@chqno", "")
                    cmd.Parameters.AddWithValue("@bankn", "")
                    cmd.Parameters.AddWithValue("@bankb", "")
                    cmd.Parameters.AddWithValue("@eno", 3)
                    cmd.Parameters.AddWithValue("@e_no", 3)
                    cmd.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
                    cmd.Parameters.AddWithValue("@cdt", EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
                    cmd.Parameters.AddWithValue("@cmby", EncryptDecrypt.EncryptData(""))
                    cmd.Parameters.AddWithValue("@mdt", EncryptDecrypt.EncryptData(""))
                    cmd.Parameters.AddWithValue("@debit", Val(dr12("totalAmount")))
                    cmd.Parameters.AddWithValue("@credit", 0)
                    cmd.Parameters.AddWithValue("@syncs", "N")
                    cmd.Parameters.AddWithValue("@pdc", "")
                    cmd.Parameters.AddWithValue("@GENE1", "")
                    cmd.Parameters.AddWithValue("@ccode", "")
                    cmd.Parameters.AddWithValue("@no5", 0)
                    conPend.Open()
                    cmd.ExecuteNonQuery()
                    conPend.Close()


                    cmd = New OleDbCommand
                    cmd.Connection = conPend
                    cmd.CommandText = "insert into vouchers(e_date,vchno,voucher,pcode,ordno,pcode1,book,type,cd,remark,remark1,chqno,bankn,bankb,eno,e_no,ceby,cdt,cmby,mdt,debit,credit,syncs,pdc,gene1,ccode,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                    cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(drR("date")))
                    cmd.Parameters.AddWithValue("@vchno", "")
                    cmd.Parameters.AddWithValue("@voucher", drR("voucherid"))
                    cmd.Parameters.AddWithValue("@pcode", "185")
                    cmd.Parameters.AddWithValue("@ordno", "J3")
                    cmd.Parameters.AddWithValue("@pcode1", Ord)
                    cmd.Parameters.AddWithValue("@book", "R")
                    cmd.Parameters.AddWithValue("@type", " C")
                    cmd.Parameters.AddWithValue("@cd", "Cr")
                    cmd.Parameters.AddWithValue("@remark", Format(Val(drR("caseno")), "00000"))
                    cmd.Parameters.AddWithValue("@remark1", "")
                    cmd.Parameters.AddWithValue("@chqno", "")
                    cmd.Parameters.AddWithValue("@bankn", "")
                    cmd.Parameters.AddWithValue("@bankb", "")
                    cmd.Parameters.AddWithValue("@eno", 4)
                    cmd.Parameters.AddWithValue("@e_no", 4)
                    cmd.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
                    cmd.Parameters.AddWithValue("@cdt", EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
                    cmd.Parameters.AddWithValue("@cmby", EncryptDecrypt.EncryptData(""))
                    cmd.Parameters.AddWithValue("@mdt", EncryptDecrypt.EncryptData(""))
                    cmd.Parameters.AddWithValue("@debit", 0)
                    cmd.Parameters.AddWithValue("@credit", Val(dr12("totalAmount")))
                    cmd.Parameters.AddWithValue("@syncs", "N")
                    cmd.Parameters.AddWithValue("@pdc", "")
                    cmd.Parameters.AddWithValue("@GENE1", "")
                    cmd.Parameters.AddWithValue("@ccode", "")
                    cmd.Parameters.AddWithValue("@no5", 0)
                    conPend.Open()
                    cmd.ExecuteNonQuery()
                    conPend.Close()

                Next
                ' Updates the progress display after each receipt. The label and bar show icR, the
                ' number of receipts finished so far.
                IndexUpdateForm.ProgressBar1.Value = icR
                IndexUpdateForm.lblCentre.Text = Math.Round((icR / IndexUpdateForm.ProgressBar1.Maximum) * 100, 0) & " %"
                IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & icR
                IndexUpdateForm.Refresh()
                icR = icR + 1
            Next


            ' After both passes, the next voucher and svoucher numbers are derived from the
            ' highest values now stored in vouchers and pend.
            Dim dt As DataTable
            Dim ds As DataTable
            cmd = New OleDbCommand
            cmd.Connection = conPend
            ' TOP 1 with a descending sort returns the single largest voucher, which is the
            ' current maximum.
            cmd.CommandText = "select top 1 voucher from vouchers order by voucher desc"
            dt = New DataTable
            Dim da2 As New OleDbDataAdapter(cmd)
            conPend.Open()
            da2.Fill(dt)
            conPend.Close()

            cmd = New OleDbCommand
            cmd.Connection = conPend
            cmd.CommandText = "select top 1 svoucher from pend order by svoucher desc"
            ds = New DataTable
            Dim da3 As New OleDbDataAdapter(cmd)
            conPend.Open()
            da3.Fill(ds)
            conPend.Close()
            ' If vouchers or pend has no rows, slipno is left unchanged.
            If dt.Rows.Count > 0 AndAlso ds.Rows.Count > 0 Then
            Dim vvoucher As Double = dt.Rows(0)("voucher")
            Dim vsvoucher As Double = ds.Rows(0)("svoucher")

            cmd = New OleDbCommand
            cmd.Connection = conPend
            cmd.CommandText = "update slipno set voucher=? , svoucher=? where srno=1"
            ' The stored counters become one past the maximums. For example, a highest voucher of
            ' 1250 and a highest svoucher of 8731 store 1251 and 8732 in the slipno row with srno
            ' 1.
            cmd.Parameters.AddWithValue("@a", vvoucher + 1)
            cmd.Parameters.AddWithValue("@b", vsvoucher + 1)
            conPend.Open()
            cmd.ExecuteNonQuery()
            conPend.Close()
            End If

        Catch Ex As Exception
            ' Every INSERT runs as its own statement, so rows written before the failure stay in
            ' the database when this message appears.
            MsgBox("Import stopped before completion: " & Ex.Message)
        End Try

        ' These closes run after both success and a caught error. Close on a connection that is
        ' already closed does nothing, so calling them again here is harmless.
        conPend.Close()
        con.Close()
    End Sub


End Module
