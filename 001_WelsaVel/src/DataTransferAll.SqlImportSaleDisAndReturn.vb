' Imports sales-return bills from a SQL Server database over OLE DB into the local mdis header
' table, and writes invoice product lines into the local dis table. SqlImport_SaleReturn opens the
' module-level conSql to the source, reads returns dated within importDateFrom to importDateTo
' together with retailer, representative and market names, and skips bills whose number already
' exists as a type 'R' header. For each new bill it creates ledgers and a route, inserts the
' header, then passes the bill to SqlImportDis_SaleReturn. SqlImportDis_Sale reads one invoice's
' products through conSql and inserts one dis row per product. Both methods share module-level
' state such as conSql, tax, taxType, amountT, amountE, iDis, itmCode, Lid and routId.
Imports System.Data.OleDb
Imports System.IO

Partial Module DataTransferAll

#Region "SQL Import"
    'SQL TO WelsaVel
    'SW1 SQL Import
#Region "Common Variables for Import Sale"

#End Region
#Region "SQL Import COMMON SUB"
    ''' <summary>
    ''' Writes the product lines of one source invoice into dis, tagged with the given voucher
    ''' number, party ledger id (lid), bill date and the mr, area and rout values. The read goes
    ''' through the module-level conSql, so that connection must already be open. The writes go
    ''' through a separate local connection.
    ''' </summary>
    Public Sub SqlImportDis_Sale(vchno As Double, vcn As String, bdate As Date, lid As String, ch_cr As String, mr As String, area As String, rout As String)
        Dim sqlsong As String
        ' Left joins keep every invoice line even when product, batch or free-quantity rows are
        ' missing, and isnull turns a missing free quantity into 0. Lines come back in their sno
        ' order, which is also stored in misc1.
        sqlsong = "select p.prdnm,p.prdccde,b.prdbatdsc,b.prdmaxrpr,b.prdpurrte,b.prdselrte,isnull(f.salfreqty,0) as fre,d.* from ((salesInvoiceProduct as d left join product as p on p.prdid=d.prdid )LEFT join productbatch as b on b.prdid=d.prdid and b.prdbatid =d.prdbatid )left join SalesInvoiceSchemeDtFreePrd as f on f.salinvno=d.salinvno and f.prdid=d.prdid and f.prdbatid=d.prdbatid where d.salinvno=? order by d.sno "
        Dim cmdSong As New OleDbDataAdapter(sqlsong, conSql)
        ' OLE DB binds parameters by position, not by name, so this value fills the single ?
        ' placeholder.
        cmdSong.SelectCommand.Parameters.AddWithValue("@salinvno", vcn)
        Dim dtsong As New DataSet
        Dim conn As New OleDbConnection
        conn.ConnectionString = connectionString
        conn.Open()
        Try
            cmdSong.Fill(dtsong, "dis")
            Dim i As Integer = 1
            ' These module-level totals are reset for each invoice, then accumulated per line.
            ' They are left in the module for other code to read after the call.
            amountT = 0 : amountE = 0 : iDis = 0
            For Each rows As DataRow In dtsong.Tables("dis").Rows
                ' The tax percent is rounded to a whole number with Math.Round's default banker's
                ' rounding. For example, 12.5 becomes 12 and is taxable ("T"), while 0.4 becomes 0
                ' and is exempt ("E").
                tax = Math.Round(rows("taxper"), 0)
                taxType = IIf(Val(tax) > 0, "T", "E")
                ' iDis collects the scheme amount plus the distributor discount for every line,
                ' whatever its tax type.
                iDis = iDis + Val(rows("salinvschamt")) + Val(rows("salinvdistamt"))
                If taxType = "T" Then
                    ' The net line value (rate times quantity, less both discounts) is added to
                    ' the taxable or exempt total according to taxType. For example, rate 10 and
                    ' qty 5 with discounts 3 and 2 add 45.
                    amountT = amountT + Val(rows("jnjsalinvrate") * rows("salinvqty") - rows("salinvschamt") - rows("salinvdistamt"))
                    amountE = amountE + 0
                Else
                    amountT = amountT + 0
                    amountE = amountE + Val(rows("jnjsalinvrate") * rows("salinvqty") - rows("salinvschamt") - rows("salinvdistamt"))
                End If
                ' CreateItem runs before the insert because the next parameters read the
                ' module-level itmCode as the item code for this line. A fixed manufacturer string
                ' is passed for every item.
                CreateItem(rows("prdnm"), rows("prdCcde"), Val(rows("prdmaxrpr")), Val(rows("prdselrte")), Val(rows("prdpurrte")), taxType, tax, "RECKITT", "")
                Dim cmd As New OleDbCommand
                cmd.Connection = conn
                ' OLE DB ignores the parameter names below, so the order of the AddWithValue calls
                ' must match this column list exactly. Adding or moving a column means moving its
                ' parameter to the same position.
                cmd.CommandText = "insert into dis (flg,flag,vcn,[date],voucher,codep,code,pack,qty,free,wtqty,htqty,lnqty,pcsqty,sed,mrp,rate,sfrate,disc1,discamo1,disc2,discamo2,svdis,svdis1,vdisamo,addis,bddis,addisamo,bddisamo,abcsamo,batch,exp,mfd,mfrmisc1,ssta,tax,sstaamo,rate_qty,rate_qty_dis,amount,ammmount,misc1,misc2,misc3,mfritem,godwon,clmamt,clmqty,rem1,rem2,rem3,rem4,sph,cyl,axis,addd,bedonp,assval,bedp,beda,ecessp,ecessa,hecessp,hecessa,exiamo,mr,area,rout,challan,uncheck)  values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                cmd.Parameters.AddWithValue("@flg", "G")
                cmd.Parameters.AddWithValue("@flag", "9")
                cmd.Parameters.AddWithValue("@vcn", vcn)
                cmd.Parameters.AddWithValue("@Date", Convert.ToDateTime(bdate))
                cmd.Parameters.AddWithValue("@voucher", vchno)
                cmd.Parameters.AddWithValue("@codep", lid)
                ' itmCode is read here, after CreateItem has run for this row.
                cmd.Parameters.AddWithValue("@code", Val(itmCode))
                cmd.Parameters.AddWithValue("@pack", 1)
                cmd.Parameters.AddWithValue("@qty", Val(rows("salinvqty")))  '' qty

                cmd.Parameters.AddWithValue("@free", Val(rows("fre"))) '' fre
                cmd.Parameters.AddWithValue("@wtQty", 0)  'wtQty
                cmd.Parameters.AddWithValue("@htQty", 0)   'htQty
                cmd.Parameters.AddWithValue("@lnQty", 0)   'lnQty
                cmd.Parameters.AddWithValue("@pcsQty", 0)   'pcsQty
                cmd.Parameters.AddWithValue("@sed", 0)   'sed
                cmd.Parameters.AddWithValue("@mrp", Val(rows("prdmaxrpr")))   'mrp
                cmd.Parameters.AddWithValue("@Rate", Val(rows("jnjsalinvrate")))   'rate
                cmd.Parameters.AddWithValue("@sfRate", 0)   'sfRate
                cmd.Parameters.AddWithValue("@disc1", 0)   'disc1
                cmd.Parameters.AddWithValue("@discamo1", 0)   'discamo1
                cmd.Parameters.AddWithValue("@disc2", 0)   'disc2
                cmd.Parameters.AddWithValue("@discamo2", 0)   'discamo2
                cmd.Parameters.AddWithValue("@svdis", Val(rows("salinvschamt")))   'svdis
                cmd.Parameters.AddWithValue("@svdis1", Val(rows("salinvdistamt")))  'svdis1    
                ' vdisamo is the sum of the two discount amounts, matching what was added to iDis
                ' for this line.
                cmd.Parameters.AddWithValue("@vdisamo", Val(rows("salinvschamt")) + Val(rows("salinvdistamt")))   'vdisamo
                cmd.Parameters.AddWithValue("@addis", 0)   'addis
                cmd.Parameters.AddWithValue("@bddis", 0)   'bddis
                cmd.Parameters.AddWithValue("@addisamo", 0)   'addisamo
                cmd.Parameters.AddWithValue("@bddisamo", 0)   'bddisamo
                cmd.Parameters.AddWithValue("@abcsamo", 0)   'abcsamo
                ' The batch number is taken from prdbatdsc starting at its second character, up to
                ' 15 characters, then trimmed. For example, "XB1234" becomes "B1234". CreateBatch
                ' gets the same text that is stored in the batch column.
                CreateBatch(itmCode, Trim(Mid(rows("prdbatdsc"), 2, 15)), rows("prdnm"), rows("prdCcde"), Val(rows("prdmaxrpr")), Val(rows("prdselrte")), Val(rows("prdpurrte")), taxType, tax)
                cmd.Parameters.AddWithValue("@batch", Trim(Mid(rows("prdbatdsc"), 2, 15)))   'batch
                ' Expiry and manufacture dates both get today's date, because the source query
                ' selects no batch dates.
                cmd.Parameters.AddWithValue("@exp", Convert.ToDateTime(Today.Date))  'exp
                cmd.Parameters.AddWithValue("@mfd", Convert.ToDateTime(Today.Date))  'mfd
                cmd.Parameters.AddWithValue("@mfrmisc1", Trim(ch_cr))   'mfrmisc1
                cmd.Parameters.AddWithValue("@ssta", tax)   'taxper
                ' The tax code is taxType followed by "ES", so it is either "TES" or "EES".
                cmd.Parameters.AddWithValue("@tax", taxType & "ES")   'tax
                cmd.Parameters.AddWithValue("@sstaamo", Val(rows("salinvtax")))   'taxamo
                ' The three amounts build on each other. Using rate 10, qty 5, scheme 3,
                ' distributor discount 2 and tax 5.4: rate_qty is 50, rate_qty_dis is 45, and
                ' amount is 50.4.
                cmd.Parameters.AddWithValue("@rate_qty", Val(rows("jnjsalinvrate") * rows("salinvqty"))) 'rate_qty
                cmd.Parameters.AddWithValue("@rate_qty_dis", Val(rows("jnjsalinvrate") * rows("salinvqty") - rows("salinvschamt") - rows("salinvdistamt")))   'rate_qty_dis
                cmd.Parameters.AddWithValue("@amount", Val(rows("jnjsalinvrate") * rows("salinvqty") - rows("salinvschamt") - rows("salinvdistamt") + rows("salinvtax")))   'amount
                ' ammmount stores the pre-tax net value, the same figure as rate_qty_dis.
                cmd.Parameters.AddWithValue("@ammmount", Val(rows("jnjsalinvrate") * rows("salinvqty") - rows("salinvschamt") - rows("salinvdistamt")))   'ammmount
                cmd.Parameters.AddWithValue("@misc1", Val(rows("sno")))    'misc1
                cmd.Parameters.AddWithValue("@misc2", 1)   'misc2
                ' misc3 records the module-level id of the current user.
                cmd.Parameters.AddWithValue("@misc3", currentuserID)   'misc3
                cmd.Parameters.AddWithValue("@mfritem", "A") 'mfritem	
                cmd.Parameters.AddWithValue("@godwon", "A")  'godwon	
                cmd.Parameters.AddWithValue("@clmamt", 0)   'clmamt	
                cmd.Parameters.AddWithValue("@clmqty", 0)   'clmqty	
                cmd.Parameters.AddWithValue("@rem1", "")  'rem1	
                cmd.Parameters.AddWithValue("@rem2", "")  'rem2	
                cmd.Parameters.AddWithValue("@rem3", "")   'rem3	
                cmd.Parameters.AddWithValue("@rem4", "")   'rem4	
                cmd.Parameters.AddWithValue("@sph", "")  'sph	
                cmd.Parameters.AddWithValue("@cyl", "")  'cyl	
                cmd.Parameters.AddWithValue("@axis", "") 'axis	
                cmd.Parameters.AddWithValue("@addd", "")   'addd	
                cmd.Parameters.AddWithValue("@bedonp", 0)   'bedonp	
                cmd.Parameters.AddWithValue("@assval", 0)   'assval	
                cmd.Parameters.AddWithValue("@bedp", 0)   'bedp	
                cmd.Parameters.AddWithValue("@beda", 0)  'beda	
                cmd.Parameters.AddWithValue("@ecessp", 0)   'ecessp	
                cmd.Parameters.AddWithValue("@ecessa", 0) 'ecessa	
                cmd.Parameters.AddWithValue("@hecessp", 0)   'hecessp	
                cmd.Parameters.AddWithValue("@hecessa", 0)   'hecessa	
                cmd.Parameters.AddWithValue("@exiamo", 0)   'exiamo	
                cmd.Parameters.AddWithValue("@mr", mr)   'mr	
                cmd.Parameters.AddWithValue("@area", area)   'area	
                cmd.Parameters.AddWithValue("@rout", rout)   'rout	
                cmd.Parameters.AddWithValue("@challan", "")  'challan	
                cmd.Parameters.AddWithValue("@uncheck", "N")  'uncheck	
                ' Each line is inserted on its own with no transaction. If an exception occurs,
                ' the loop stops at that line, the lines already written stay in dis, and the
                ' error is only shown in a message box.
                cmd.ExecuteNonQuery()
                i = i + 1
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        ' The local connection is closed after the Try block, so it closes both after success and
        ' after a caught error. conSql is left open for the caller.
        conn.Close()
    End Sub
#End Region

#Region "Sale Return"
    ''' <summary>
    ''' Drives the whole sales-return import and reports progress on IndexUpdateForm's labels and
    ''' progress bar. The bar's maximum is the number of source bills, so it also counts bills that
    ''' are skipped as duplicates.
    ''' </summary>
    Public Sub SqlImport_SaleReturn()
        Dim sqlsong As String = String.Empty
        Dim Mr As String = String.Empty
        Dim CheckResult As String = String.Empty
        IndexUpdateForm.panelIndex.Visible = True
        IndexUpdateForm.Refresh()
        IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
        IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
        ' pathFrom and pathFromExt hold the server and database names here, as the connection
        ' string below shows, not a file path.
        IndexUpdateForm.lblTop.Text = "Importing : " & "SALES RETURN FROM SQL" & vbNewLine & "File Name : " & "SALEFILE" & vbNewLine & "Data From : " & pathFrom & "\" & pathFromExt
        mainform.Refresh()
        IndexUpdateForm.lblCentre.Text = "0 %"
        IndexUpdateForm.ProgressBar1.Value = 0
        IndexUpdateForm.Refresh()
        Dim chk As String = String.Empty
        conSql = New OleDb.OleDbConnection()
        ' Connects to SQL Server with Windows integrated security. pathFrom is the data source and
        ' pathFromExt is the initial catalog.
        conSql.ConnectionString = "Provider=SQLOLEDB;Data Source=" & (pathFrom) & ";Initial Catalog=" & (pathFromExt) & ";Integrated Security = SSPI;"
        conSql.Open()
        Dim cmd As New OleDb.OleDbCommand
        cmd.Connection = conSql
        ' The implicit joins drop any return that has no matching retailer, representative or
        ' market row. Both date bounds are inclusive.
        cmd.CommandText = "select s.*,r.rtrnm,r.rtradd1,r.rtradd2,m.srpnm,b.mktnm from salesReturn as s,retailer as r,SalesRepresentative as m,Market as b where r.rtrid=s.rtrid and m.srpid=s.srpid and b.mktid=s.mktid and srDate>=? and srDate<=? "
        cmd.Parameters.AddWithValue("@a", DataTransferAll.importDateFrom)
        cmd.Parameters.AddWithValue("@b", DataTransferAll.importDateTo)
        Dim cmdsales As New OleDbDataAdapter(cmd)
        Dim ds As New DataSet
        Dim conn As New OleDbConnection
        conn.ConnectionString = CompanyModule.connectionString
        conn.Open()
        Try
            cmdsales.Fill(ds, "bill")
            IndexUpdateForm.ProgressBar1.Maximum = ds.Tables("bill").Rows.Count
            IndexUpdateForm.lblLeft.Text = "Total Records " & vbNewLine & ds.Tables("bill").Rows.Count
            Dim i As Integer = 0
            For Each rows As DataRow In ds.Tables("bill").Rows
                ' The duplicate check looks in the local database for a return header with the
                ' same bill number. If one exists, the bill is skipped, so running the same date
                ' range again does not create second copies.
                sqlsong = "select vcn from mdis where vcn=? and type='R'"
                Dim rch As New DataSet
                Dim cmdrch As New OleDbDataAdapter(sqlsong, conn)
                cmdrch.SelectCommand.Parameters.AddWithValue("@vcn", rows("srno").ToString())
                cmdrch.Fill(rch, "mdis")
                If rch.Tables("mdis").Rows.Count = 0 Then
                    ' Every imported return is treated as fully on credit: the return amount goes
                    ' to credit and cash is 0.
                    credit = Val(rows("srAmt"))
                    cash = 0
                    status = "CREDIT"
                    Dim Vno As Double = GetVoucherNo()
                    ' The representative's ledger is created first, and the module-level Lid is
                    ' read straight after it as the mr value. The order matters because the next
                    ' CreateLedger call is followed by another read of Lid.
                    CreateLedger(rows("srpnm"), "", "", "", "D32", "", "", "", "", "")
                    Mr = Lid
                    ' CreateAreaRoute runs for the market name, and routId is then read as the
                    ' route id. That route id is passed to the retailer's ledger and stored in the
                    ' header's rout column.
                    CreateAreaRoute(rows("mktnm"), "ROUTE")
                    CheckResult = routId
                    CreateLedger(rows("rtrnm"), rows("rtradd1"), rows("rtradd2"), CheckResult, "C6", "", "", "", "", "")
                    ' chk keeps the retailer's ledger id, which becomes the header's codep and the
                    ' party for the line import.
                    chk = Lid
                    cmd = New OleDb.OleDbCommand
                    cmd.Connection = conn
                    ' As with the line insert, OLE DB binds parameters by position, so the order
                    ' of the AddWithValue calls below must match this column list.
                    cmd.CommandText = "Insert into mdis(type,codep,ccode,voucher,godwon,godwonto,amountp,amounte,amountt,ceby,cedt,cmby,cmdt,taxamo,itemdis,addis,bddis,addisamo,bddisamo,discount,othcode1,othamt1,otheffect1,othcode2,othamt2,otheffect2,othcode3,othamt3,otheffect3,round,cash,final,ltype,account,status,mr,area,rout,duedays,transport,lrno,lrda,nocs,pm,book,orn,odate,remark1,remark2,remark3,remark4,isuedate,gene1,gene2,gene3,gene4,gene5,gene6,salun,taxun,tax,rfndexia,bedonp,assval,bedhed,bedp,beda,ecesshed,ecessp,ecessa,hecesshed,hecessp,hecessa,canc,uncheck,[date],vcn) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                    cmd.Parameters.AddWithValue("@type", "R")
                    cmd.Parameters.AddWithValue("@codep", chk)
                    cmd.Parameters.AddWithValue("@ccode", "")
                    cmd.Parameters.AddWithValue("@voucher", Vno)
                    cmd.Parameters.AddWithValue("@godwon", "A")
                    cmd.Parameters.AddWithValue("@godwonto", "")
                    cmd.Parameters.AddWithValue("@amountp", 0)
                    cmd.Parameters.AddWithValue("@amounte", 0)
                    cmd.Parameters.AddWithValue("@amountt", 0)
                    ' The creator name and the timestamp, formatted as text, are passed through
                    ' EncryptDecrypt.EncryptData before they are stored. The modifier fields
                    ' receive the same call on empty strings.
                    cmd.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
                    cmd.Parameters.AddWithValue("@cedt", EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
                    cmd.Parameters.AddWithValue("@cmby", EncryptDecrypt.EncryptData(""))
                    cmd.Parameters.AddWithValue("@cmdt", EncryptDecrypt.EncryptData(""))
                    cmd.Parameters.AddWithValue("@taxamo", 0)
                    cmd.Parameters.AddWithValue("@itemdis", 0)
                    cmd.Parameters.AddWithValue("@addis", 0)   'addis
                    cmd.Parameters.AddWithValue("@bddis", 0)   'bddis
                    cmd.Parameters.AddWithValue("@addisamo", 0)   'addisamo
                    cmd.Parameters.AddWithValue("@bddisamo", 0)  'bddisamo
                    cmd.Parameters.AddWithValue("@discount", 0)
                    cmd.Parameters.AddWithValue("@othcode1", "")
                    cmd.Parameters.AddWithValue("@othamt1", 0)
                    cmd.Parameters.AddWithValue("@otheffect1", Setting.OthEffect1)
                    cmd.Parameters.AddWithValue("@othcode2", "")
                    cmd.Parameters.AddWithValue("@othamt2", 0)
                    cmd.Parameters.AddWithValue("@otheffect2", Setting.OthEffect2)
                    cmd.Parameters.AddWithValue("@othcode3", "")
                    cmd.Parameters.AddWithValue("@othamt3", 0)
                    cmd.Parameters.AddWithValue("@otheffect3", Setting.OthEffect3)
                    cmd.Parameters.AddWithValue("@round", 0)
                    ' Both totals are rounded to whole units with midpoint rounding away from
                    ' zero. For example, a credit of 152.5 is stored as 153 in final, and cash
                    ' stays 0.
                    cmd.Parameters.AddWithValue("@cash", Math.Round(cash, 0, MidpointRounding.AwayFromZero))
                    cmd.Parameters.AddWithValue("@final", Math.Round(credit, 0, MidpointRounding.AwayFromZero))
                    cmd.Parameters.AddWithValue("@ltype", "P")
                    cmd.Parameters.AddWithValue("@account", "Y")
                    cmd.Parameters.AddWithValue("@status", Trim(status))
                    cmd.Parameters.AddWithValue("@mr", Mr)
                    cmd.Parameters.AddWithValue("@area", "")
                    cmd.Parameters.AddWithValue("@rout", CheckResult)
                    cmd.Parameters.AddWithValue("@duedays", 0)
                    cmd.Parameters.AddWithValue("@transport", "")
                    cmd.Parameters.AddWithValue("@lrno", "")
                    cmd.Parameters.AddWithValue("@lrda", Convert.ToDateTime(rows("srDate")))
                    cmd.Parameters.AddWithValue("@nocs", 0)
                    cmd.Parameters.AddWithValue("@pm", "")
                    cmd.Parameters.AddWithValue("@book", "")
                    cmd.Parameters.AddWithValue("@orn", "")
                    cmd.Parameters.AddWithValue("@odate", Convert.ToDateTime(rows("srDate")))
                    cmd.Parameters.AddWithValue("@remark1", "")
                    cmd.Parameters.AddWithValue("@remark2", "")
                    cmd.Parameters.AddWithValue("@remark3", "")
                    cmd.Parameters.AddWithValue("@remark4", "")
                    ' isuedate stores the current time of day, not the bill date.
                    cmd.Parameters.AddWithValue("@isuedate", TimeOfDay)
                    cmd.Parameters.AddWithValue("@gene1", "")
                    cmd.Parameters.AddWithValue("@gene2", "")
                    cmd.Parameters.AddWithValue("@gene3", "")
                    cmd.Parameters.AddWithValue("@gene4", "")
                    cmd.Parameters.AddWithValue("@gene5", "")
                    cmd.Parameters.AddWithValue("@gene6", "")
                    cmd.Parameters.AddWithValue("@salun", "")
                    cmd.Parameters.AddWithValue("@taxun", "")
                    cmd.Parameters.AddWithValue("@tax", 0)
                    cmd.Parameters.AddWithValue("@rfndexia", 0)
                    cmd.Parameters.AddWithValue("@bedonp", 0)
                    cmd.Parameters.AddWithValue("@assval", 0)
                    cmd.Parameters.AddWithValue("@bedhed", 0)
                    cmd.Parameters.AddWithValue("@bedp", 0)
                    cmd.Parameters.AddWithValue("@beda", 0)
                    cmd.Parameters.AddWithValue("@ecesshed", 0)
                    cmd.Parameters.AddWithValue("@ecessp", 0)
                    cmd.Parameters.AddWithValue("@ecessa", 0)
                    cmd.Parameters.AddWithValue("@hecesshed", 0)
                    cmd.Parameters.AddWithValue("@hecessp", 0)
                    cmd.Parameters.AddWithValue("@hecessa", 0)
                    cmd.Parameters.AddWithValue("@canc", "N")
                    cmd.Parameters.AddWithValue("@uncheck", "N")
                    ' The bill's srDate fills date, lrda and odate, and the source bill number
                    ' becomes vcn, the key that the duplicate check looks for.
                    cmd.Parameters.AddWithValue("@date", Convert.ToDateTime(rows("srDate")))
                    cmd.Parameters.AddWithValue("@vcn", rows("srno"))
                    cmd.ExecuteNonQuery()
                    ' The header is written first, then the return's lines are imported under the
                    ' same voucher number, retailer, representative and route. The status is
                    ' passed in upper case.
                    SqlImportDis_SaleReturn(Vno, rows("srno"), rows("srdate"), chk, UCase(status), Mr, "", CheckResult)
                End If
                i = i + 1
                IndexUpdateForm.ProgressBar1.Value = i
                ' The percentage uses Math.Round's default banker's rounding. For example, 3 of 8
                ' bills gives 37.5, which is shown as "38 %".
                IndexUpdateForm.lblCentre.Text = Math.Round((i / IndexUpdateForm.ProgressBar1.Maximum) * 100, 0) & " %"
                IndexUpdateForm.lblRight.Text = "Records Update" & vbNewLine & i
                IndexUpdateForm.Refresh()
            Next
            MessageBox.Show("The import is complete!")
        Catch ex As Exception
            ' An exception ends the loop at the failing bill. Headers already inserted stay in
            ' place, and both messages are shown.
            MsgBox(ex.ToString)
            MessageBox.Show("Import Failed, Please Select a Valid file")
        End Try
        ' Both connections are closed after the Try block, including after a caught error.
        conn.Close()
        conSql.Close()
    End Sub
#End Region

#End Region
End Module
