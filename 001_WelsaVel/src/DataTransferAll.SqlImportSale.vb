' Imports sales invoices from a SQL Server database into the local sales tables, with a helper
' that writes invoice line items read from an Excel sheet. SqlImport_Sale reads invoice headers
' for the chosen date range and skips invoices already on file. For each new one it takes a
' voucher number, creates the sales rep, route and customer ledgers, and inserts one mdis header
' row. It then hands the invoice to SqlImportDis_Sale for its lines. ImportDis shows the line
' pattern on its own: it inserts a stub dis row per matching sheet row and then updates that row
' with the computed amounts. Both methods share module-level state with the calls they make, such
' as Lid, itmCode, the running totals and the conSql connection.
Imports System.Data.OleDb
Imports System.IO
Imports System.Data.Common

Partial Module DataTransferAll
    ''' <summary>
    ''' Writes one dis row for each row of the workbook's Detail sheet whose invoice number equals
    ''' vcn, all under voucher vchno for ledger lid. Each row's discounts, tax rate and tax type are
    ''' derived from the sheet, and the amountT, amountE and iDis totals are kept as it goes.
    ''' </summary>
    Public Sub ImportDis(vchno As Double, vcn As String, bdate As Date, lid As String, ch_cr As String, mr As String, area As String, rout As String)
        Dim ds As New DataSet
        Dim pathStr As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & pathFromExt & ";Extended Properties=Excel 3.0;"
        Dim con As OleDbConnection = New OleDbConnection(pathStr)
        Dim sqlStr As String = "SELECT * FROM [Detail$] "
        Dim da As OleDbDataAdapter = New OleDbDataAdapter(sqlStr, con)
        ' This local conSql hides the module-level connection of the same name, so the connection
        ' opened in SqlImport_Sale is not touched here.
        Dim conSql = New OleDb.OleDbConnection()
        conSql.ConnectionString = connectionString
        conSql.Open()
        Try
            ' Jet takes the sheet's first row as column headers, which is why the columns below
            ' are read by names such as "Sales Invoice Number".
            da.Fill(ds, "sheet1")
            ' i is the sheet row's position, not a count of matches, because it grows on every
            ' row. It becomes misc1, which pairs the stub insert with its update.
            Dim i As Integer = 1
            ' These module-level totals are reset on each call, so they cover only the lines of
            ' this one invoice.
            amountT = 0
            amountE = 0
            iDis = 0
            For Each row As DataRow In ds.Tables("sheet1").Rows
                If Trim(row("Sales Invoice Number")) = vcn Then
                    rate_qty = Val(row("Gross Amount"))
                    disc1amo = Val(row("Product Special Discount")) + Val(row("Product Scheme Discount")) + Val(row("Distributor Discount"))
                    ' Worked example: a Gross Amount of 1000 and discounts of 50 + 30 + 20 give
                    ' disc1amo 100, disc1 10.00 and rate_qty_dis 900. A Tax Amount of 45 then
                    ' gives tax 5.00, so taxType is "T" and 900 is added to amountT.
                    disc1 = Math.Round((disc1amo / (rate_qty)) * 100, 2)
                    rate_qty_dis = rate_qty - disc1amo
                    taxamo = row("Tax Amount")
                    tax = Math.Round((taxamo / (rate_qty_dis)) * 100, 2)
                    taxType = IIf(Val(tax) > 0, "T", "E")
                    iDis = iDis + disc1amo

                    ' A line's net value goes to exactly one of the two totals: taxed lines to
                    ' amountT and zero-tax lines to amountE.
                    If taxType = "T" Then
                        amountT = amountT + Val(rate_qty_dis)
                        amountE = amountE + 0
                    Else
                        amountT = amountT + 0
                        amountE = amountE + Val(rate_qty_dis)
                    End If

                    ' CreateItem must run before the update below, because that update reads
                    ' itmCode for the code column.
                    CreateItem(row("Product Name"), "", Val(row("MRP")), Val(row("Selling Rate")), 0, taxType, tax, "OTHERS", "")
                    Dim sqlStr1 As String
                    ' The stub row holds only its key: misc2 1, misc1 the row position, misc3 the
                    ' user id, plus voucher, vcn and codep. The update finds the row again by
                    ' exactly these values.
                    sqlStr1 = "Insert into dis(misc2,misc1,misc3,voucher,vcn,codep) values(1," & i & "," & Val(currentuserID) & "," & vchno & ",?,?)"
                    Dim command As New OleDb.OleDbCommand(sqlStr1, conSql)
                    command.Parameters.AddWithValue("@vcn", If(vcn, ""))
                    command.Parameters.AddWithValue("@codep", If(lid, ""))
                    command.ExecuteNonQuery()

                    ' Expiry is set to ten years after today and manufacture to two months before
                    ' today, since the sheet supplies neither date.
                    Dim yearS As Date = DateAdd(DateInterval.Year, 10, Today.Date)
                    Dim yearM As Date = DateAdd(DateInterval.Month, -2, Today.Date)
                    ' The dates are written as dd-MM-yyyy text. The tax code is "TES" when the
                    ' rate is positive and "EES" otherwise.
                    sqlStr1 = "update dis set flg = 'G' " &
                              ",flag = '9' " &
                              ",vcn = ? " &
                              ",[Date] = '" & Format(bdate, "dd-MM-yyyy") & "' " &
                              ",voucher = " & Val(vchno) & " " &
                              ",codep = ? " &
                              ",code = " & Val(CStr(itmCode)) & "" &
                              ",pack  = 1 " &
                              ",qty = " & Val(row("Quantity Billed")) & "" &
                              ",free = 0" &
                              ",sed = 0" &
                              ",mrp = " & Val(row("MRP")) & "" &
                              ",Rate = " & Val(row("Selling Rate")) & "" &
                              ",disc1 = " & Val(disc1) & "" &
                              ",discamo1  = " & disc1amo & "" &
                              ",disc2 = 0" &
                              ",discamo2  = 0" &
                              ",addis = 0" &
                              ",bddis = 0" &
                              ",addisamo = 0" &
                              ",bddisamo = 0" &
                              ",abcsamo = 0" &
                              ",batch = ?" &
                              ",exp = '" & Format(yearS, "dd-MM-yyyy") & "'" &
                              ",mfd = '" & Format(yearM, "dd-MM-yyyy") & "'" &
                              ",mfrmisc1 = ?" &
                              ",ssta = " & Val(tax) & "" &
                              ",tax =  '" & IIf(Val(tax) > 0, "TES", "EES") & "'" &
                              ",sstaamo = " & taxamo & "" &
                              ",rate_qty = " & Val(rate_qty) & "" &
                              ",rate_qty_dis = " & Val(rate_qty_dis) & "" &
                              ",amount = " & Val(row("Net Amount")) & "" &
                              ",mfritem = 'A' " &
                              ",mr = ? " &
                              ",area = ? " &
                              ",rout = ? " &
                              ",godwon = 'A' where val(misc2) =1 and val(misc1)= " & i & " And Val(misc3) = " & Val(currentuserID) & " and voucher=" & vchno & " and vcn=? and codep=?"
                    ' OleDb binds "?" by position and ignores the parameter names, so the nine
                    ' values below must follow the placeholder order in the SQL: vcn, codep,
                    ' batch, mfrmisc1, mr, area, rout, then the two WHERE keys.
                    command = New OleDb.OleDbCommand(sqlStr1, conSql)
                    command.Parameters.AddWithValue("@vcn", Trim(vcn))
                    command.Parameters.AddWithValue("@codep", Trim(lid))
                    ' Mid from position 7 drops the first six characters of the batch text, so
                    ' "ABCDEF1234" becomes "1234".
                    command.Parameters.AddWithValue("@batch", Trim(Mid(row("Batch"), 7, 20)))
                    command.Parameters.AddWithValue("@mfrmisc1", Trim(ch_cr))
                    command.Parameters.AddWithValue("@mr", Trim(mr))
                    command.Parameters.AddWithValue("@area", Trim(area))
                    command.Parameters.AddWithValue("@rout", Trim(rout))
                    ' The WHERE keys are passed untrimmed, the same way the stub insert passed
                    ' them, so they match the stored row. The trimmed copies above are only the
                    ' new values being written.
                    command.Parameters.AddWithValue("@wvcn", If(vcn, ""))
                    command.Parameters.AddWithValue("@wcodep", If(lid, ""))
                    command.ExecuteNonQuery()

                End If

                i = i + 1
            Next
        Catch ex As Exception
            ' The first failure ends the loop. No transaction wraps the writes, so rows already
            ' inserted or updated stay in place.
            MsgBox(ex.ToString)
        End Try
        conSql.Close()
    End Sub
    ''' <summary>
    ''' Drives the whole sales import and updates the progress panel on IndexUpdateForm after each
    ''' invoice. The import is complete only once every row in the date range has been processed
    ''' without an exception.
    ''' </summary>
    Public Sub SqlImport_Sale()
        Dim custid As String = String.Empty
        Dim cmntID As String = String.Empty
        Dim rt As String = String.Empty
        Dim sm As String = String.Empty
        With IndexUpdateForm
            .panelIndex.Visible = True
            .Refresh()
            .lblTop.TextAlign = ContentAlignment.TopLeft
            .lblTop.Font = New Drawing.Font("Courier New", 14, FontStyle.Regular)
            .lblTop.Text = "Importing : SALES FROM SQL" & vbNewLine &
            "File Name : SALEFILE" & vbNewLine &
            "Data From : " & pathFrom & "\" & pathFromExt
            mainform.Refresh()
            .lblCentre.Text = "0 %"
            .ProgressBar1.Value = 0
            .Refresh()
        End With
        Dim sqlStr As String = String.Empty
        ' The module-level conSql is reused here, so its connection string depends on the current
        ' pathFrom and pathFromExt.
        conSql = New OleDb.OleDbConnection()
        ' Here pathFrom is the SQL Server instance and pathFromExt the catalog; ImportDis uses
        ' pathFromExt as the workbook path instead. The server's account is kept in App.config.
        conSql.ConnectionString = "Provider=SQLOLEDB;Data Source=" & pathFrom & ";Initial Catalog=" & pathFromExt & ";uid=" & Configuration.ConfigurationManager.AppSettings("SqlImportSaleUser") & ";password=" & Configuration.ConfigurationManager.AppSettings("SqlImportSalePassword")
        conSql.Open()
        Dim command As New OleDb.OleDbCommand
        command.Connection = conSql
        ' The inner joins leave out any invoice whose retailer, sales rep or market is missing.
        ' The date range includes both ends.
        command.CommandText = "select s.*,r.rtrnm,r.rtradd1,r.rtradd2,m.srpnm,b.mktnm from saleSinvoice as s,retailer as r,SalesRepresentative as m,Market as b where r.rtrid=s.rtrid and m.srpid=s.srpid and b.mktid=s.mktid and salinvdte>=? and salinvdte<=? "
        command.Parameters.AddWithValue("@a", importDateFrom)
        command.Parameters.AddWithValue("@b", importDateTo)
        Dim da As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(command)
        Dim ds As DataSet = New DataSet
        Dim conDataBase As OleDb.OleDbConnection = New OleDb.OleDbConnection()
        conDataBase.ConnectionString = connectionString
        ' conDataBase is the local database: the duplicate check and the mdis insert go there,
        ' while conSql only feeds the source adapter.
        conDataBase.Open()
        Try
            da.Fill(ds, "bill")
            With IndexUpdateForm
                ' The bar's maximum is the number of fetched invoices. With zero rows the loop
                ' never runs, so the percentage below is never computed.
                .ProgressBar1.Maximum = ds.Tables("bill").Rows.Count
                .lblLeft.Text = "Total Records " & vbNewLine & ds.Tables("bill").Rows.Count
            End With
            Dim i As Integer = 0
            For Each row As DataRow In ds.Tables("bill").Rows
                ' An invoice already in mdis as type 'S' is skipped, so running the import again
                ' over overlapping dates adds no duplicate headers.
                sqlStr = "select vcn from mdis where vcn=? and type='S'"
                Dim ds3 As DataSet = New DataSet
                Dim da3 As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(sqlStr, conDataBase)
                da3.SelectCommand.Parameters.AddWithValue("@vcn", row("salinvno").ToString)
                da3.Fill(ds3, "mdis")
                If ds3.Tables("mdis").Rows.Count = 0 Then
                    ' Invoice numbers that begin with "SAL" are booked as credit, with the net
                    ' amount in credit. All others are cash.
                    If Mid(Trim(row("SALINVNO")), 1, 3) = "SAL" Then
                        credit = Val(row("salnetamt"))
                        cash = 0
                        status = "CREDIT"
                    Else
                        credit = 0
                        cash = Val(row("salnetamt"))
                        status = "CASH"
                    End If
                    Dim vchno As Double = GetVoucherNo()
                    ' Each CreateLedger call is followed straight away by a read of Lid. Each call
                    ' must come just before its read, or the wrong ledger id would be captured.
                    CreateLedger(row("srpnm"), "", "", "", "D32", "", "", "", "", "")
                    cmntID = Lid
                    ' The route returned for the market name is used twice: as the customer
                    ' ledger's route and as the rout column of mdis.
                    rt = CreateAreaRoute(row("mktnm"), "ROUTE")
                    CreateLedger(row("rtrnm"), row("rtradd1"), row("rtradd2"), rt, "C6", "", "", "", "", "")
                    custid = Lid
                    command = New OleDb.OleDbCommand
                    command.Connection = conDataBase
                    ' The 77 placeholders (seven rows of ten, then seven) must line up one-to-one,
                    ' in order, with the 77 AddWithValue calls below.
                    command.CommandText = "Insert into mdis(type,codep,ccode,voucher,godwon,godwonto,amountp,amounte,amountt,ceby,cedt,cmby,cmdt,taxamo,itemdis,addis,bddis,addisamo,bddisamo,discount,othcode1,othamt1,otheffect1,othcode2,othamt2,otheffect2,othcode3,othamt3,otheffect3,round,cash,final,ltype,account,status,mr,area,rout,duedays,transport,lrno,lrda,nocs,pm,book,orn,odate,remark1,remark2,remark3,remark4,isuedate,gene1,gene2,gene3,gene4,gene5,gene6,salun,taxun,tax,rfndexia,bedonp,assval,bedhed,bedp,beda,ecesshed,ecessp,ecessa,hecesshed,hecessp,hecessa,canc,uncheck,[date],vcn) values(" &
                        "?,?,?,?,?,?,?,?,?,?," &
                        "?,?,?,?,?,?,?,?,?,?," &
                        "?,?,?,?,?,?,?,?,?,?," &
                        "?,?,?,?,?,?,?,?,?,?," &
                        "?,?,?,?,?,?,?,?,?,?," &
                        "?,?,?,?,?,?,?,?,?,?," &
                        "?,?,?,?,?,?,?,?,?,?," &
                        "?,?,?,?,?,?,?)"
                    command.Parameters.AddWithValue("@type", "S")
                    command.Parameters.AddWithValue("@codep", custid)
                    command.Parameters.AddWithValue("@ccode", "")
                    command.Parameters.AddWithValue("@voucher", vchno)
                    command.Parameters.AddWithValue("@godwon", "A")
                    command.Parameters.AddWithValue("@godwonto", "")
                    command.Parameters.AddWithValue("@amountp", 0)
                    command.Parameters.AddWithValue("@amounte", 0)
                    command.Parameters.AddWithValue("@amountt", 0)
                    ' The creator name and creation timestamp are stored through EncryptData. The
                    ' modifier fields are encrypted empty strings.
                    command.Parameters.AddWithValue("@ceby", EncryptData(currentuserNAME))
                    command.Parameters.AddWithValue("@cedt", EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
                    command.Parameters.AddWithValue("@cmby", EncryptData(""))
                    command.Parameters.AddWithValue("@cmdt", EncryptData(""))
                    command.Parameters.AddWithValue("@taxamo", 0)
                    command.Parameters.AddWithValue("@itemdis", 0)
                    command.Parameters.AddWithValue("@addis", row("saldisper"))
                    command.Parameters.AddWithValue("@bddis", 0)
                    command.Parameters.AddWithValue("@addisamo", row("saldisamt"))
                    command.Parameters.AddWithValue("@bddisamo", 0)
                    command.Parameters.AddWithValue("@discount", 0)
                    ' A display amount creates the "Display" ledger and leaves its id in Lid.
                    ' Otherwise Lid is cleared so that the customer id left from the earlier call
                    ' is not written as othcode1.
                    If Val(row("salvisamt")) > 0 Then
                        CreateLedger("Display", "", "", "", "J12", "", "", "", "", "")
                    Else
                        Lid = ""
                    End If

                    command.Parameters.AddWithValue("@othcode1", Lid)
                    ' The display amount is stored as a negative charge, so 50 becomes -50.
                    command.Parameters.AddWithValue("@othamt1", row("salvisamt") * -1)
                    command.Parameters.AddWithValue("@otheffect1", Setting.OthEffect1)
                    command.Parameters.AddWithValue("@othcode2", "")
                    command.Parameters.AddWithValue("@othamt2", 0)
                    command.Parameters.AddWithValue("@otheffect2", Setting.OthEffect2)
                    command.Parameters.AddWithValue("@othcode3", "")
                    command.Parameters.AddWithValue("@othamt3", 0)
                    command.Parameters.AddWithValue("@otheffect3", Setting.OthEffect3)
                    command.Parameters.AddWithValue("@round", 0)
                    ' AwayFromZero rounds 1234.5 up to 1235, where the default banker's rounding
                    ' would give 1234. Only one of cash and final is non-zero, depending on the
                    ' branch above.
                    command.Parameters.AddWithValue("@cash", Math.Round(cash, 0, MidpointRounding.AwayFromZero))
                    command.Parameters.AddWithValue("@final", Math.Round(credit, 0, MidpointRounding.AwayFromZero))
                    command.Parameters.AddWithValue("@ltype", "P")
                    command.Parameters.AddWithValue("@account", "Y")
                    command.Parameters.AddWithValue("@status", Trim(status))
                    command.Parameters.AddWithValue("@mr", cmntID)
                    command.Parameters.AddWithValue("@area", "")
                    command.Parameters.AddWithValue("@rout", rt)
                    command.Parameters.AddWithValue("@duedays", 0)
                    command.Parameters.AddWithValue("@transport", "")
                    command.Parameters.AddWithValue("@lrno", "")
                    command.Parameters.AddWithValue("@lrda", Convert.ToDateTime(row("salinvdte")))
                    command.Parameters.AddWithValue("@nocs", 0)
                    command.Parameters.AddWithValue("@pm", "")
                    command.Parameters.AddWithValue("@book", "")
                    command.Parameters.AddWithValue("@orn", "")
                    command.Parameters.AddWithValue("@odate", Convert.ToDateTime(row("salinvdte")))
                    command.Parameters.AddWithValue("@remark1", "")
                    command.Parameters.AddWithValue("@remark2", "")
                    command.Parameters.AddWithValue("@remark3", "")
                    command.Parameters.AddWithValue("@remark4", "")
                    ' isuedate gets the current time of day, not the invoice date that lrda, odate
                    ' and date use.
                    command.Parameters.AddWithValue("@isuedate", TimeOfDay)
                    command.Parameters.AddWithValue("@gene1", "")
                    command.Parameters.AddWithValue("@gene2", "")
                    command.Parameters.AddWithValue("@gene3", "")
                    command.Parameters.AddWithValue("@gene4", "")
                    command.Parameters.AddWithValue("@gene5", "")
                    command.Parameters.AddWithValue("@gene6", "")
                    command.Parameters.AddWithValue("@salun", "")
                    command.Parameters.AddWithValue("@taxun", "")
                    command.Parameters.AddWithValue("@tax", 0)
                    command.Parameters.AddWithValue("@rfndexia", 0)
                    command.Parameters.AddWithValue("@bedonp", 0)
                    command.Parameters.AddWithValue("@assval", 0)
                    command.Parameters.AddWithValue("@bedhed", 0)
                    command.Parameters.AddWithValue("@bedp", 0)
                    command.Parameters.AddWithValue("@beda", 0)
                    command.Parameters.AddWithValue("@ecesshed", 0)
                    command.Parameters.AddWithValue("@ecessp", 0)
                    command.Parameters.AddWithValue("@ecessa", 0)
                    command.Parameters.AddWithValue("@hecesshed", 0)
                    command.Parameters.AddWithValue("@hecessp", 0)
                    command.Parameters.AddWithValue("@hecessa", 0)
                    command.Parameters.AddWithValue("@canc", "N")
                    command.Parameters.AddWithValue("@uncheck", "N")
                    command.Parameters.AddWithValue("@date", Convert.ToDateTime(row("salinvdte")))
                    command.Parameters.AddWithValue("@vcn", row("salinvno"))
                    command.ExecuteNonQuery()
                    ' The voucher, invoice number and date, customer id, upper-cased status, rep
                    ' id and route are passed on for the line import. The area is passed as an
                    ' empty string.
                    SqlImportDis_Sale(vchno, row("salinvno"), row("salinvdte"), custid, UCase(status), cmntID, "", rt)

                End If
                ' The counter grows for skipped invoices too, so the bar still reaches 100 %. For
                ' example, 3 of 4 rows shows 75 %.
                i = i + 1
                With IndexUpdateForm
                    .ProgressBar1.Value = i
                    .lblCentre.Text = Math.Round((i / .ProgressBar1.Maximum) * 100, 0) & " %"
                    .lblRight.Text = "Records Update" & vbNewLine & i
                    .Refresh()
                End With
            Next
            MessageBox.Show("The import is complete!")

        Catch ex As Exception
            ' Any exception ends the import at the current invoice and shows both the error text
            ' and a failure message. Headers and lines already written are kept.
            MsgBox(ex.ToString)
            MessageBox.Show("Import Failed, Please Select a Valid file")
        End Try
        conDataBase.Close()
        conSql.Close()
    End Sub

End Module
