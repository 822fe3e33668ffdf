' Saves a water-billing customer from the form into two tables, waterBills and ledgername.
' Add_Customer reads the highest numeric ledger ID, adds one, and inserts the customer row and a
' matching ledger account under that ID, committing both together. Update_Customer rewrites the
' waterBills row found by cid, then refreshes the name, address and code columns of the ledger row
' whose id is myLedgerCode. Both methods read the form's text boxes and the first row of DGV, open
' their own connection from connectionString, and set anychangeindata and meAddNew only when every
' statement succeeds. All SQL uses positional ? placeholders, so parameter order is what binds
' values to columns.
Imports System.Data.OleDb

Partial Public Class WaterWorksCustomerForm
    Inherits System.Windows.Forms.Form


#Region "Add New Customer"
    ''' <summary>
    ''' Creates the waterBills row and its ledger account under one shared numeric ID. The two
    ''' inserts run on one connection in sequence inside one transaction.
    ''' </summary>
    Private Sub Add_Customer()
        ' The connection is created outside Try so that Finally can dispose it on every path.
        ' Disposing also closes it when an exception skips the Close call.
        Dim ConVoucher As New OleDbConnection
        Try

            ' This only guards against a Nothing value. Both branches below overwrite myLedgerCode
            ' before either insert uses it.
            If myLedgerCode Is Nothing Then myLedgerCode = String.Empty

            Dim newID As String = String.Empty
            Dim query As String = String.Empty

            ' Both queries find the numerically largest ID, not the largest text. IDs are compared
            ' as numbers: "999" and "3001" sort with "999" first as text, but both queries pick
            ' 3001. The server branch uses SQL Server's CAST and the local branch uses Access's
            ' Val, so DataFrom must match the database behind connectionString.
            If DataFrom = "server" Then
                query = "SELECT max(cast(iD as int)) AS ID FROM ledgername "
            Else
                query = "SELECT TOP 1 ID FROM ledgername ORDER BY val(ID) DESC"
            End If

            ConVoucher.ConnectionString = connectionString
            ConVoucher.Open()
            Dim com As OleDbDataAdapter = New OleDbDataAdapter(query, ConVoucher)
            Dim dsLedgerName As New DataSet
            ' Fill runs on a connection that is already open and leaves it open, so the same
            ' connection carries the transaction and both inserts.
            com.Fill(dsLedgerName, "ledgername_Table")
            ' The transaction starts after the ID lookup, so that read is not one of its
            ' statements. Only the two inserts belong to it.
            Dim tran As OleDbTransaction = ConVoucher.BeginTransaction()
            ' An empty result or a NULL maximum takes the else branch and starts numbering at 3001.
            If dsLedgerName.Tables(0).Rows.Count > 0 AndAlso Not IsDBNull(dsLedgerName.Tables(0).Rows(0)("ID")) Then
                myLedgerCode = dsLedgerName.Tables("ledgername_Table").Rows(0)("ID").ToString()
                ' Worked example: a stored maximum of "3050" gives Val 3050 + 1 = 3051. This is
                ' stored back into the string myLedgerCode as "3051", so newID becomes "C63051".
                myLedgerCode = Val(myLedgerCode) + 1 'function se code nikal rha h
                newID = "C6" & myLedgerCode
            Else
                myLedgerCode = "3001"
                newID = "C63001"
            End If

            Dim cmd As OleDbCommand = New OleDbCommand
            cmd.Connection = ConVoucher
            ' OleDb requires every command on a connection with a pending transaction to carry
            ' that transaction. Without this line ExecuteNonQuery throws.
            cmd.Transaction = tran
            ' Parameter names are ignored with ? placeholders. Each AddWithValue call must appear
            ' in the same position as its column in this list, so a new column needs a ? and a
            ' parameter added at the matching place.
            cmd.CommandText = "insert into waterBills(id,status,cno,precname,[name],mobile,phone,email,so,prefname,fname,[add],add1,post,tehsil,city ,state ,country,prehcname,hcname,prehfname,hfname,hadd1,hadd2,hpost,htehsil,hcity ,hstate ,hcountry, ceby ,dob ,married ,anndate,adddate ,dsc,S_no,m_no,c_red,o_red,consm,[avg],damount,m_rent,amount,rebet,oldac,acno,out,[size],rashi,pamount,kool,[fix],[int],[type],series,nout,deposit,[date],recpt,f_rebet,emCode,emCode2,emCode3) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?, ?, ?,?,?,?,?,?,?,?,?,?, ?, ?, ?, ?, ?,?, ?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
            ' waterBills.id gets the same value as ledgername.ID, which ties the customer row to
            ' its ledger account.
            cmd.Parameters.AddWithValue("@id", myLedgerCode)
            cmd.Parameters.AddWithValue("@status", txtStatus.Text)
            ' cno is stored as the numeric Val of the code box. For example, "0042" becomes 42 and
            ' an empty box becomes 0.
            cmd.Parameters.AddWithValue("@cno", Val(txtCode.Text))
            cmd.Parameters.AddWithValue("@precname", txtPreCname.Text)
            cmd.Parameters.AddWithValue("@name", txtCname.Text)
            cmd.Parameters.AddWithValue("@mobile", txtMobile.Text)
            cmd.Parameters.AddWithValue("@phone", txtPhone.Text)
            cmd.Parameters.AddWithValue("@email", txtEmail.Text)
            cmd.Parameters.AddWithValue("@so", txtSO.Text)
            cmd.Parameters.AddWithValue("@prefname", txtPreFname.Text)
            cmd.Parameters.AddWithValue("@fname", txtFname.Text)
            cmd.Parameters.AddWithValue("@add", txtAdd1.Text)
            cmd.Parameters.AddWithValue("@add1", txtAdd2.Text)
            cmd.Parameters.AddWithValue("@post", txtPost.Text)
            cmd.Parameters.AddWithValue("@tehsil", txtTehsil.Text)
            cmd.Parameters.AddWithValue("@city", txtCity.Text)
            cmd.Parameters.AddWithValue("@state", txtState.Text)
            cmd.Parameters.AddWithValue("@country", txtCountry.Text)
            cmd.Parameters.AddWithValue("@prehcname", txtPreHCname.Text)
            cmd.Parameters.AddWithValue("@hcname", txtHCname.Text)
            cmd.Parameters.AddWithValue("@prehfname", txtPreHFname.Text)
            cmd.Parameters.AddWithValue("@hfname", txtHFname.Text)
            cmd.Parameters.AddWithValue("@hadd1", txtHAdd1.Text)
            cmd.Parameters.AddWithValue("@hadd2", txtHAdd2.Text)
            cmd.Parameters.AddWithValue("@hpost", txtHPost.Text)
            cmd.Parameters.AddWithValue("@htehsil", txtHTehsil.Text)
            cmd.Parameters.AddWithValue("@hcity", txtHCity.Text)
            cmd.Parameters.AddWithValue("@hstate", txtHState.Text)
            cmd.Parameters.AddWithValue("@hcountry", txtHCountry.Text)
            cmd.Parameters.AddWithValue("@ceby", TxtBillGenerate.Text)

            ' A blank or unparseable date box stores NULL instead of failing. A parseable one is
            ' converted with the current culture's date rules. The same pattern repeats for
            ' anndate and adddate.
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
                cmd.Parameters.AddWithValue("@adddate", DBNull.Value)
            Else
                cmd.Parameters.AddWithValue("@adddate", Convert.ToDateTime(txtDateAdd.Text))
            End If
            cmd.Parameters.AddWithValue("@dsc", txtQuery1.Text)

            ' Billing values come from row 0 of DGV, so the grid must have at least one row or
            ' Item throws into Catch. Appending String.Empty turns an empty cell into "", and Val
            ' then turns numeric columns into numbers: "12.5" gives 12.5, "12abc" gives 12 and ""
            ' gives 0.
            cmd.Parameters.AddWithValue("@s_no", Val(DGV.Item("s_no", 0).Value & String.Empty))
            ' Columns without Val, such as m_no, avg, size, type, series, date and the emCode
            ' fields, are stored as the cell's text.
            cmd.Parameters.AddWithValue("@m_no", DGV.Item("m_no", 0).Value & String.Empty)
            cmd.Parameters.AddWithValue("@c_red", Val(DGV.Item("c_red", 0).Value & String.Empty))
            cmd.Parameters.AddWithValue("@o_red", Val(DGV.Item("o_red", 0).Value & String.Empty))
            cmd.Parameters.AddWithValue("@consm", Val(DGV.Item("consm", 0).Value & String.Empty))
            cmd.Parameters.AddWithValue("@avg", DGV.Item("avg", 0).Value & String.Empty)
            cmd.Parameters.AddWithValue("@damount", Val(DGV.Item("damount", 0).Value & String.Empty))
            cmd.Parameters.AddWithValue("@m_rent", Val(DGV.Item("m_rent", 0).Value & String.Empty))
            cmd.Parameters.AddWithValue("@amount", Val(DGV.Item("amount", 0).Value & String.Empty))
            cmd.Parameters.AddWithValue("@rebet", Val(DGV.Item("rebet", 0).Value & String.Empty))
            cmd.Parameters.AddWithValue("@oldac", Val(DGV.Item("oldac", 0).Value & String.Empty))
            cmd.Parameters.AddWithValue("@acno", Val(DGV.Item("acno", 0).Value & String.Empty))
            cmd.Parameters.AddWithValue("@out", Val(DGV.Item("out", 0).Value & String.Empty))
            cmd.Parameters.AddWithValue("@size", DGV.Item("size", 0).Value & String.Empty)
            cmd.Parameters.AddWithValue("@rashi", Val(DGV.Item("rashi", 0).Value & String.Empty))
            cmd.Parameters.AddWithValue("@pamount", Val(DGV.Item("pamount", 0).Value & String.Empty))
            cmd.Parameters.AddWithValue("@kool", Val(DGV.Item("kool", 0).Value & String.Empty))
            cmd.Parameters.AddWithValue("@fix", Val(DGV.Item("fix", 0).Value & String.Empty))
            cmd.Parameters.AddWithValue("@int", Val(DGV.Item("int", 0).Value & String.Empty))
            cmd.Parameters.AddWithValue("@type", DGV.Item("type", 0).Value & String.Empty)
            cmd.Parameters.AddWithValue("@series", DGV.Item("series", 0).Value & String.Empty)
            cmd.Parameters.AddWithValue("@nout", Val(DGV.Item("nout", 0).Value & String.Empty))
            cmd.Parameters.AddWithValue("@deposit", Val(DGV.Item("deposit", 0).Value & String.Empty))
            ' Unlike dob, this date goes in as plain text from the grid cell, with no IsDate check
            ' or conversion.
            cmd.Parameters.AddWithValue("@date", DGV.Item("date", 0).Value & String.Empty)
            cmd.Parameters.AddWithValue("@recpt", Val(DGV.Item("recpt", 0).Value & String.Empty))
            cmd.Parameters.AddWithValue("@f_rebet", Val(DGV.Item("f_rebet", 0).Value & String.Empty))
            cmd.Parameters.AddWithValue("@emCode", DGV.Item("emCode", 0).Value & String.Empty)
            cmd.Parameters.AddWithValue("@emCode2", DGV.Item("emCode2", 0).Value & String.Empty)
            cmd.Parameters.AddWithValue("@emCode3", DGV.Item("emCode3", 0).Value & String.Empty)

            ' The waterBills row is written at this point. If the ledger insert below throws, the
            ' transaction is not committed, this row is rolled back and the message box shows the error.
            cmd.ExecuteNonQuery()


            ' A fresh command keeps the ledger parameters apart from the first statement's, while
            ' reusing the same connection and transaction.
            cmd = New OleDbCommand
            cmd.Connection = ConVoucher
            cmd.Transaction = tran
            cmd.CommandText = "INSERT INTO ledgername(ordno, ID, ordnoid,scode, Lname,ref, [Add], add1, city, paradd2, paradd, paradd1, office, office1, mobile, phone, Email, Web, confir, desi, sthed, stno, csthed, cstno, dlhed, dlno, optype,Opening, debit, credit, balance, baltype, [Group], [Image],trans,type,price,duedays,tax,limit,no1,no2,con,status,rate,form,addis,bddis,disc1,disc2,mr,area,rout,reasion,mob2,mob3,mob4,email2,email3,email4,ceby,cedt,cmby,cmdt,edt,syncs)" &
            "VALUES(?,?,?, ?, ?, ?, ?, ?, ?, ?,?,?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?,?, ?, ?, ?, ?, ?, ?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
            ' ordno holds the fixed "C6" prefix and ordnoid joins it to the numeric ID. With ID
            ' 3051, ordnoid is "C63051".
            cmd.Parameters.AddWithValue("@ordno", "C6")
            cmd.Parameters.AddWithValue("@ID", myLedgerCode)
            cmd.Parameters.AddWithValue("@ordnoid", newID)
            cmd.Parameters.AddWithValue("@scode", txtCode.Text)
            cmd.Parameters.AddWithValue("@lname", txtCname.Text)
            cmd.Parameters.AddWithValue("@ref", "O")
            ' The ledger address mapping is [Add] from the father-name box, add1 from the first
            ' address line and city from the post box. Update_Customer writes the same mapping, so
            ' the two must change together.
            cmd.Parameters.AddWithValue("@add", txtFname.Text)
            cmd.Parameters.AddWithValue("@add1", txtAdd1.Text)
            cmd.Parameters.AddWithValue("@city", txtPost.Text)
            cmd.Parameters.AddWithValue("@paradd2", "")
            cmd.Parameters.AddWithValue("@paradd", "")
            cmd.Parameters.AddWithValue("@paradd1", "")
            cmd.Parameters.AddWithValue("@office", "")
            cmd.Parameters.AddWithValue("@office1", "")
            cmd.Parameters.AddWithValue("@mobile", "")
            cmd.Parameters.AddWithValue("@phone", "")
            cmd.Parameters.AddWithValue("@Email", "")
            cmd.Parameters.AddWithValue("@Web", "")
            cmd.Parameters.AddWithValue("@confir", "")
            cmd.Parameters.AddWithValue("@desi", "")
            ' A new account starts with fixed label text for the tax, CST and licence headings,
            ' leaving their number fields empty.
            cmd.Parameters.AddWithValue("@sthed", "TIN No.")
            cmd.Parameters.AddWithValue("@stno", "")
            cmd.Parameters.AddWithValue("@csthed", "CST No.")
            cmd.Parameters.AddWithValue("@cstno", "")
            cmd.Parameters.AddWithValue("@dlhed", "DL No.")
            cmd.Parameters.AddWithValue("@dlno", "")
            cmd.Parameters.AddWithValue("@optype", "Dr")
            ' Opening, debit, credit and balance all start at zero, with both opening and balance
            ' typed Dr.
            cmd.Parameters.AddWithValue("@opening", "0.00")
            cmd.Parameters.AddWithValue("@debit", "0.00")
            cmd.Parameters.AddWithValue("@credit", "0.00")
            cmd.Parameters.AddWithValue("@balance", "0.00")
            cmd.Parameters.AddWithValue("@baltype", "Dr")
            cmd.Parameters.AddWithValue("@group", "")
            cmd.Parameters.AddWithValue("@image", "")
            cmd.Parameters.AddWithValue("@trans", "")
            cmd.Parameters.AddWithValue("@type", "Retailer")
            cmd.Parameters.AddWithValue("@price", "Default")
            cmd.Parameters.AddWithValue("@duedays", "0")
            cmd.Parameters.AddWithValue("@tax", "0")
            cmd.Parameters.AddWithValue("@limit", 0)
            cmd.Parameters.AddWithValue("@no1", 0)
            cmd.Parameters.AddWithValue("@no2", 0)
            cmd.Parameters.AddWithValue("@con", "Only Indicate")
            cmd.Parameters.AddWithValue("@status", "Both")
            cmd.Parameters.AddWithValue("@rate", "")
            cmd.Parameters.AddWithValue("@form", "")
            cmd.Parameters.AddWithValue("@addis", 0)
            cmd.Parameters.AddWithValue("@bddis", 0)
            cmd.Parameters.AddWithValue("@disc1", 0)
            cmd.Parameters.AddWithValue("@disc2", 0)
            cmd.Parameters.AddWithValue("@mr", "")
            cmd.Parameters.AddWithValue("@area", "")
            cmd.Parameters.AddWithValue("@rout", "")
            cmd.Parameters.AddWithValue("@reasion", "")
            cmd.Parameters.AddWithValue("@mob2", "")
            cmd.Parameters.AddWithValue("@mob3", "")
            cmd.Parameters.AddWithValue("@mob4", "")
            cmd.Parameters.AddWithValue("@email2", "")
            cmd.Parameters.AddWithValue("@email3", "")
            cmd.Parameters.AddWithValue("@email4", "")
            ' Creator name and creation time go through EncryptDecrypt.EncryptData. The time is
            ' formatted day-month-year with a 24-hour clock before that call. The modifier fields
            ' pass through the same call with empty input, while edt stores the unencrypted date
            ' part of Now.
            cmd.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
            cmd.Parameters.AddWithValue("@cedt", EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
            cmd.Parameters.AddWithValue("@cmby", EncryptDecrypt.EncryptData(""))
            cmd.Parameters.AddWithValue("@cmdt", EncryptDecrypt.EncryptData(""))
            cmd.Parameters.AddWithValue("@edt", Now.Date)
            cmd.Parameters.AddWithValue("@syncs", "N")
            cmd.ExecuteNonQuery()
            ' The commit happens only after both inserts have run, so the customer row and its
            ' ledger row are saved together or not at all.
            tran.Commit()
            ConVoucher.Close()

            ' These flags are reached only when no statement threw, since any exception jumps
            ' straight to Catch.
            anychangeindata = "yes"
            meAddNew = "yes"
        Catch ex As Exception
            ' The error is shown in full and not rethrown, so the caller carries on as if the
            ' method had returned normally. Only the flags above reveal whether it succeeded.
            MsgBox(ex.ToString)
        Finally
            ConVoucher.Dispose()
        End Try
    End Sub
#End Region


#Region "Update Customer"

    ''' <summary>
    ''' Overwrites the customer's waterBills row and resyncs the few ledger columns that mirror form
    ''' fields, using two separate statements on one connection.
    ''' </summary>
    Private Sub Update_Customer()
        Dim ConVoucher As New OleDbConnection
        Try

            ' myLedgerCode is the key for the ledger update below and is not set in this method.
            ' Nothing becomes "" so the parameter is never null.
            If myLedgerCode Is Nothing Then myLedgerCode = String.Empty
            If myMrCode Is Nothing Then myMrCode = String.Empty

            ConVoucher.ConnectionString = connectionString
            ConVoucher.Open()

            ' No transaction is used here, so each ExecuteNonQuery takes effect on its own. If the
            ' ledger update throws, the waterBills change already made remains.
            Dim cmd As OleDbCommand = New OleDbCommand
            cmd.Connection = ConVoucher
            ' The row is found by cid through the last placeholder, while cno=? sets a new value
            ' from the code box. With cid "42" and a code box of "57", the row found as 42 is
            ' saved with cno 57.
            cmd.CommandText = "update waterBills set status=?,cno=?,precname=?,[name]=?,mobile=?,phone=?,email=?,so=?,prefname=?,fname=?,[add]=?,add1=?,post=?,tehsil=?,city =?,state =?,country =?,prehcname=?,hcname=?,prehfname=?,hfname=?,hadd1=?,hadd2=?,hpost=?,htehsil=?,hcity =?,hstate =?,hcountry =?,ceby=?,dob =?,married =?,anndate=?,adddate=?,dsc=?, " & _
                            "  S_no=?,m_no=?,c_red=?,o_red=?,consm=?,[avg]=?,damount=?,m_rent=?,amount=?,rebet=?,oldac=?,acno=?,out=?,[size]=?,rashi=?,pamount=?,kool=?,[fix]=?,[int]=?,[type]=?,series=?,nout=?,deposit=?,[date]=?,recpt=?,f_rebet=?,emCode=?,emCode2=?,emCode3=? where cno=? "
            ' The parameter order follows the insert's order without id, then adds the where value
            ' at the end.
            cmd.Parameters.AddWithValue("@status", txtStatus.Text)
            cmd.Parameters.AddWithValue("@cno", Val(txtCode.Text))
            cmd.Parameters.AddWithValue("@precname", txtPreCname.Text)
            cmd.Parameters.AddWithValue("@name", txtCname.Text)
            cmd.Parameters.AddWithValue("@mobile", txtMobile.Text)
            cmd.Parameters.AddWithValue("@phone", txtPhone.Text)
            cmd.Parameters.AddWithValue("@email", txtEmail.Text)
            cmd.Parameters.AddWithValue("@so", txtSO.Text)
            cmd.Parameters.AddWithValue("@prefname", txtPreFname.Text)
            cmd.Parameters.AddWithValue("@fname", txtFname.Text)
            cmd.Parameters.AddWithValue("@add", txtAdd1.Text)
            cmd.Parameters.AddWithValue("@add1", txtAdd2.Text)
            cmd.Parameters.AddWithValue("@post", txtPost.Text)
            cmd.Parameters.AddWithValue("@tehsil", txtTehsil.Text)
            cmd.Parameters.AddWithValue("@city", txtCity.Text)
            cmd.Parameters.AddWithValue("@state", txtState.Text)
            cmd.Parameters.AddWithValue("@country", txtCountry.Text)
            cmd.Parameters.AddWithValue("@prehcname", txtPreHCname.Text)
            cmd.Parameters.AddWithValue("@hcname", txtHCname.Text)
            cmd.Parameters.AddWithValue("@prehfname", txtPreHFname.Text)
            cmd.Parameters.AddWithValue("@hfname", txtHFname.Text)
            cmd.Parameters.AddWithValue("@hadd1", txtHAdd1.Text)
            cmd.Parameters.AddWithValue("@hadd2", txtHAdd2.Text)
            cmd.Parameters.AddWithValue("@hpost", txtHPost.Text)
            cmd.Parameters.AddWithValue("@htehsil", txtHTehsil.Text)
            cmd.Parameters.AddWithValue("@hcity", txtHCity.Text)
            cmd.Parameters.AddWithValue("@hstate", txtHState.Text)
            cmd.Parameters.AddWithValue("@hcountry", txtHCountry.Text)
            cmd.Parameters.AddWithValue("@ceby", TxtBillGenerate.Text)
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
                cmd.Parameters.AddWithValue("@adddate", DBNull.Value)
            Else
                cmd.Parameters.AddWithValue("@adddate", Convert.ToDateTime(txtDateAdd.Text))
            End If
            cmd.Parameters.AddWithValue("@dsc", txtQuery1.Text)

            ' Unlike the insert, grid values are passed as the cells hold them, without Val or
            ' appended text. Each parameter's type therefore follows the cell's value. Only the
            ' three emCode fields are forced to text.
            cmd.Parameters.AddWithValue("@s_no", DGV.Item("s_no", 0).Value)
            cmd.Parameters.AddWithValue("@m_no", DGV.Item("m_no", 0).Value)
            cmd.Parameters.AddWithValue("@c_red", DGV.Item("c_red", 0).Value)
            cmd.Parameters.AddWithValue("@o_red", DGV.Item("o_red", 0).Value)
            cmd.Parameters.AddWithValue("@consm", DGV.Item("consm", 0).Value)
            cmd.Parameters.AddWithValue("@avg", DGV.Item("avg", 0).Value)
            cmd.Parameters.AddWithValue("@damount", DGV.Item("damount", 0).Value)
            cmd.Parameters.AddWithValue("@m_rent", DGV.Item("m_rent", 0).Value)
            cmd.Parameters.AddWithValue("@amount", DGV.Item("amount", 0).Value)
            cmd.Parameters.AddWithValue("@rebet", DGV.Item("rebet", 0).Value)
            cmd.Parameters.AddWithValue("@oldac", DGV.Item("oldac", 0).Value)
            cmd.Parameters.AddWithValue("@acno", DGV.Item("acno", 0).Value)
            cmd.Parameters.AddWithValue("@out", DGV.Item("out", 0).Value)
            cmd.Parameters.AddWithValue("@size", DGV.Item("size", 0).Value)
            cmd.Parameters.AddWithValue("@rashi", DGV.Item("rashi", 0).Value)
            cmd.Parameters.AddWithValue("@pamount", DGV.Item("pamount", 0).Value)
            cmd.Parameters.AddWithValue("@kool", DGV.Item("kool", 0).Value)
            cmd.Parameters.AddWithValue("@fix", DGV.Item("fix", 0).Value)
            cmd.Parameters.AddWithValue("@int", DGV.Item("int", 0).Value)
            cmd.Parameters.AddWithValue("@type", DGV.Item("type", 0).Value)
            cmd.Parameters.AddWithValue("@series", DGV.Item("series", 0).Value)
            cmd.Parameters.AddWithValue("@nout", DGV.Item("nout", 0).Value)
            cmd.Parameters.AddWithValue("@deposit", DGV.Item("deposit", 0).Value)
            cmd.Parameters.AddWithValue("@date", DGV.Item("date", 0).Value)
            cmd.Parameters.AddWithValue("@recpt", DGV.Item("recpt", 0).Value)
            cmd.Parameters.AddWithValue("@f_rebet", DGV.Item("f_rebet", 0).Value)
            cmd.Parameters.AddWithValue("@emCode", DGV.Item("emCode", 0).Value & String.Empty)
            cmd.Parameters.AddWithValue("@emCode2", DGV.Item("emCode2", 0).Value & String.Empty)
            cmd.Parameters.AddWithValue("@emCode3", DGV.Item("emCode3", 0).Value & String.Empty)
            ' This is the final positional parameter and fills the where cno=? condition.
            cmd.Parameters.AddWithValue("@cid", CStr(cid))
            cmd.ExecuteNonQuery()

            cmd = New OleDbCommand
            cmd.Connection = ConVoucher
            ' Only name, the two address columns, city and scode are resynced. Balances, audit
            ' fields and the ordno prefix keep the values written at creation.
            cmd.CommandText = "update ledgername set lname=?,[add]=?,add1=?,city=?,scode=? where id=? "
            cmd.Parameters.AddWithValue("@lname", txtCname.Text)
            cmd.Parameters.AddWithValue("@add", txtFname.Text)
            cmd.Parameters.AddWithValue("@add1", txtAdd1.Text)
            cmd.Parameters.AddWithValue("@city", txtPost.Text)
            ' The name @code does not matter because position binds it to scode. The value is
            ' numeric, so "0042" is stored as 42.
            cmd.Parameters.AddWithValue("@code", Val(txtCode.Text))
            ' The ledger row is found by myLedgerCode, which must already hold the ID of this
            ' customer's ledger account.
            cmd.Parameters.AddWithValue("@id", myLedgerCode)
            cmd.ExecuteNonQuery()

            ConVoucher.Close()

            ' These flags are set only when both updates succeed, the same as in Add_Customer.
            anychangeindata = "yes"
            meAddNew = "yes"
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            ConVoucher.Dispose()
        End Try
    End Sub

#End Region


End Class
