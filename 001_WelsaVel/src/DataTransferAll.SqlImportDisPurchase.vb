' Copies one goods-received note into the dis table as purchase lines, reading from the source
' connection conSql and writing through a second connection built from connectionString. Paid
' lines come from GRNproduct in prdorder order, then free lines from GRNproductfree, each joined
' to product, productbatch and GRNproductTax for name, prices, batch text and tax percent. For
' every line CreateItem runs, then CreateBatch, then the insert, and the code column reads the
' module-level itmCode as CreateItem left it. The module-level tax, taxType, amountT, amountE and
' iDis are overwritten here, and the free pass resets the totals without adding to them.
Imports System.Data.OleDb
Imports WelsaVel.Module1
Imports Newtonsoft.Json

Partial Module DataTransferAll
    ''' <summary>
    ''' keyno selects the goods-received note; vchno, vcn, bdate, lid, mr, area and rout are copied
    ''' unchanged into every inserted row, and ch_cr is trimmed into mfrmisc1.
    ''' </summary>
    Sub SqlImportDis_Purchase(ByVal vchno As Double, ByVal vcn As String, ByVal bdate As Date, ByVal lid As String, ByVal ch_cr As String, ByVal mr As String, ByVal area As String, ByVal rout As String, ByVal keyno As String)
        Dim strsql As String
        ' All joins are left joins, so a line with no product, batch or tax row is still returned;
        ' isnull turns a missing tax percent into 0, which later marks the line exempt.
        strsql = "select p.prdnm,p.prdccde,b.prdbatdsc,b.prdmaxrpr,b.prdpurrte,b.prdselrte,isnull(f.taxPercent,0) as taxper,d.* from ((GRNproduct as d left join product as p on p.prdid=d.prdid )LEFT join productbatch as b on b.prdid=d.prdid and b.prdbatid =d.prdbatid )left join GRNproductTax as f on f.GrnKeyNo=d.GrnKeyNo and f.prdid=d.prdid and f.prdbatid=d.prdbatid where d.GrnKeyNo=? order by d.prdorder "

        Dim adapter4 As New OleDbDataAdapter(strsql, conSql)
        ' A Nothing keyno is sent as an empty string, so the query then matches only lines whose
        ' GrnKeyNo is empty.
        adapter4.SelectCommand.Parameters.AddWithValue("@keyno", If(keyno, ""))
        Dim dataSet4 As New DataSet
        Dim srNo As Integer = 1
        ' The destination connection is opened before the Try and shared by both passes; it is
        ' closed only after the free pass.
        Dim destinationcon As New OleDbConnection
        destinationcon.ConnectionString = connectionString
        destinationcon.Open()
        Try
            ' A failure in Fill or anywhere in the loop jumps to the Catch, which skips the
            ' remaining paid lines but still lets the free pass run.
            adapter4.Fill(dataSet4, "dis")
            amountT = 0
            amountE = 0
            iDis = 0

            For Each dtrow4 As DataRow In dataSet4.Tables("dis").Rows
                ' Rounds to a whole percent with Math.Round's default to-even rule, e.g. 12.5
                ' becomes 12 and 18.0 stays 18; a value of 0 gives taxType "E".
                tax = Math.Round(dtrow4.Item("taxper"), 0)
                taxType = IIf(Val(tax) > 0, "T", "E")
                iDis = iDis + 0
                If taxType = "T" Then
                    ' The line value is rate times received quantity, e.g. rate 12.5 and quantity
                    ' 4 add 50 to amountT.
                    amountT = amountT + Val(dtrow4.Item("grnPrdRate") * dtrow4.Item("grnQtyRcv"))
                    amountE = amountE + 0
                Else
                    amountT = amountT + 0
                    amountE = amountE + Val(dtrow4.Item("grnPrdRate") * dtrow4.Item("grnQtyRcv"))
                End If
                ' CreateItem runs before the insert so that itmCode is in place when the code
                ' parameter is bound below.
                CreateItem(dtrow4.Item("prdnm"), dtrow4.Item("prdCcde"), Val(dtrow4.Item("prdmaxrpr")), Val(dtrow4.Item("prdselrte")), Val(dtrow4.Item("prdpurrte")), taxType, tax, "RECKITT", "")

                Dim insertDis As New OleDbCommand
                insertDis.Connection = destinationcon
                ' OleDb binds the question-mark placeholders by position and ignores the parameter
                ' names, so the 70 AddWithValue calls must follow the column list exactly; adding
                ' or moving a column means moving its parameter to the same place.
                insertDis.CommandText = "insert into dis (flg,flag,vcn,[date],voucher,codep,code,pack,qty,free,wtqty,htqty,lnqty,pcsqty,sed,mrp,rate,sfrate,disc1,discamo1,disc2,discamo2,svdis,svdis1,vdisamo,addis,bddis,addisamo,bddisamo,abcsamo,batch,exp,mfd,mfrmisc1,ssta,tax,sstaamo,rate_qty,rate_qty_dis,amount,ammmount,misc1,misc2,misc3,mfritem,godwon,clmamt,clmqty,rem1,rem2,rem3,rem4,sph,cyl,axis,addd,bedonp,assval,bedp,beda,ecessp,ecessa,hecessp,hecessa,exiamo,mr,area,rout,challan,uncheck)  values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                insertDis.Parameters.AddWithValue("@flg", "P")
                insertDis.Parameters.AddWithValue("@flag", "5")
                insertDis.Parameters.AddWithValue("@vcn", vcn)
                insertDis.Parameters.AddWithValue("@Date", Convert.ToDateTime(bdate))
                insertDis.Parameters.AddWithValue("@voucher", vchno)
                insertDis.Parameters.AddWithValue("@codep", lid)
                ' Val turns itmCode into a number, so a non-numeric code is stored as 0.
                insertDis.Parameters.AddWithValue("@code", Val(itmCode))
                insertDis.Parameters.AddWithValue("@pack", 1)
                ' Paid lines carry the received quantity in qty and 0 in free; the free pass does
                ' the reverse.
                insertDis.Parameters.AddWithValue("@qty", Val(dtrow4.Item("grnQtyRcv")))
                insertDis.Parameters.AddWithValue("@free", 0)
                insertDis.Parameters.AddWithValue("@wtQty", 0)
                insertDis.Parameters.AddWithValue("@htQty", 0)
                insertDis.Parameters.AddWithValue("@lnQty", 0)
                insertDis.Parameters.AddWithValue("@pcsQty", 0)
                insertDis.Parameters.AddWithValue("@sed", 0)
                insertDis.Parameters.AddWithValue("@mrp", Val(dtrow4.Item("prdmaxrpr")))
                insertDis.Parameters.AddWithValue("@Rate", Val(dtrow4.Item("grnPrdRate")))
                insertDis.Parameters.AddWithValue("@sfRate", 0)
                ' Both discount percentages are rounded to two places, e.g. 7.456 is stored as
                ' 7.46, while the discount amounts stay 0.
                insertDis.Parameters.AddWithValue("@disc1", Val(Math.Round(dtrow4.Item("grnDisPer"), 2)))
                insertDis.Parameters.AddWithValue("@discamo1", 0)
                insertDis.Parameters.AddWithValue("@disc2", Val(Math.Round(dtrow4.Item("grnPrdOthDiscPer"), 2)))
                insertDis.Parameters.AddWithValue("@discamo2", 0)
                insertDis.Parameters.AddWithValue("@svdis", 0)
                insertDis.Parameters.AddWithValue("@svdis1", 0)
                insertDis.Parameters.AddWithValue("@vdisamo", 0)
                insertDis.Parameters.AddWithValue("@addis", 0)
                insertDis.Parameters.AddWithValue("@bddis", 0)
                insertDis.Parameters.AddWithValue("@addisamo", 0)
                insertDis.Parameters.AddWithValue("@bddisamo", 0)
                insertDis.Parameters.AddWithValue("@abcsamo", 0)

                ' The batch text drops its first character and keeps up to 15 more before
                ' trimming, e.g. "X AB123 " becomes "AB123"; the same text is passed to
                ' CreateBatch and stored in the batch column.
                CreateBatch(itmCode, Trim(Mid(dtrow4.Item("prdbatdsc"), 2, 15)), dtrow4.Item("prdnm"), dtrow4.Item("prdCcde"), Val(dtrow4.Item("prdmaxrpr")), Val(dtrow4.Item("prdselrte")), Val(dtrow4.Item("prdpurrte")), taxType, tax)
                insertDis.Parameters.AddWithValue("@batch", Trim(Mid(dtrow4.Item("prdbatdsc"), 2, 15)))
                ' Expiry and manufacture dates are both set to today's date rather than taken from
                ' the source.
                insertDis.Parameters.AddWithValue("@exp", Convert.ToDateTime(Today.Date))
                insertDis.Parameters.AddWithValue("@mfd", Convert.ToDateTime(Today.Date))
                insertDis.Parameters.AddWithValue("@mfrmisc1", Trim(ch_cr))
                ' ssta holds the rounded percent and tax holds taxType plus "ES", so a taxed line
                ' stores "TES" and an exempt one "EES".
                insertDis.Parameters.AddWithValue("@ssta", tax)
                insertDis.Parameters.AddWithValue("@tax", taxType & "ES")
                ' The tax amount is copied from the source line as recorded, not recomputed from
                ' the rounded percent.
                insertDis.Parameters.AddWithValue("@sstaamo", Val(dtrow4.Item("grnPrdTax")))
                ' rate_qty and rate_qty_dis both hold the gross rate times quantity; the discount
                ' percentages above are not applied to either.
                insertDis.Parameters.AddWithValue("@rate_qty", Val(dtrow4.Item("grnPrdRate") * dtrow4.Item("grnQtyRcv")))
                insertDis.Parameters.AddWithValue("@rate_qty_dis", Val(dtrow4.Item("grnPrdRate") * dtrow4.Item("grnQtyRcv")))

                insertDis.Parameters.AddWithValue("@amount", 0)
                insertDis.Parameters.AddWithValue("@ammmount", 0)
                ' misc1 records the line's prdorder, the same value the paid query sorts by.
                insertDis.Parameters.AddWithValue("@misc1", Val(dtrow4.Item("prdorder")))
                insertDis.Parameters.AddWithValue("@misc2", 1)
                insertDis.Parameters.AddWithValue("@misc3", currentuserID)
                insertDis.Parameters.AddWithValue("@mfritem", "A")
                insertDis.Parameters.AddWithValue("@godwon", "A")
                insertDis.Parameters.AddWithValue("@clmamt", 0)
                insertDis.Parameters.AddWithValue("@clmqty", 0)
                insertDis.Parameters.AddWithValue("@rem1", "")
                insertDis.Parameters.AddWithValue("@rem2", "")
                insertDis.Parameters.AddWithValue("@rem3", "")
                insertDis.Parameters.AddWithValue("@rem4", "")
                insertDis.Parameters.AddWithValue("@sph", "")
                insertDis.Parameters.AddWithValue("@cyl", "")
                insertDis.Parameters.AddWithValue("@axis", "")
                insertDis.Parameters.AddWithValue("@addd", "")
                insertDis.Parameters.AddWithValue("@bedonp", 0)
                insertDis.Parameters.AddWithValue("@assval", 0)
                insertDis.Parameters.AddWithValue("@bedp", 0)
                insertDis.Parameters.AddWithValue("@beda", 0)
                insertDis.Parameters.AddWithValue("@ecessp", 0)
                insertDis.Parameters.AddWithValue("@ecessa", 0)
                insertDis.Parameters.AddWithValue("@hecessp", 0)
                insertDis.Parameters.AddWithValue("@hecessa", 0)
                insertDis.Parameters.AddWithValue("@exiamo", 0)
                insertDis.Parameters.AddWithValue("@mr", mr)
                insertDis.Parameters.AddWithValue("@area", area)
                insertDis.Parameters.AddWithValue("@rout", rout)
                insertDis.Parameters.AddWithValue("@challan", "")
                insertDis.Parameters.AddWithValue("@uncheck", "N")
                ' Each row is written as soon as it is built with no transaction around the loop,
                ' so rows inserted before an exception remain in dis.
                insertDis.ExecuteNonQuery()

                srNo += 1

            Next
        Catch ex As Exception
            ' The full exception text is shown to the user and not rethrown, so the caller cannot
            ' tell that the paid pass stopped early.
            MsgBox(ex.ToString)
        End Try

        ' Unlike the paid query, there is no ordering, so free rows are inserted
        ' in whatever order the source returns them.
        strsql = "select p.prdnm,p.prdccde,b.prdbatdsc,b.prdmaxrpr,b.prdpurrte,b.prdselrte,isnull(f.taxPercent,0) as taxper,d.* from ((GRNproductfree as d left join product as p on p.prdid=d.prdid )LEFT join productbatch as b on b.prdid=d.prdid and b.prdbatid =d.prdbatid )left join GRNproductTax as f on f.GrnKeyNo=d.GrnKeyNo and f.prdid=d.prdid and f.prdbatid=d.prdbatid where d.GrnKeyNo=? "
        ' The adapter and dataset are replaced for the free-line query while destinationcon stays
        ' open from the paid pass.
        adapter4 = New OleDbDataAdapter(strsql, conSql)
        adapter4.SelectCommand.Parameters.AddWithValue("@keyno", If(keyno, ""))
        dataSet4 = New DataSet
        Try
            adapter4.Fill(dataSet4, "dis")
            amountT = 0
            amountE = 0
            ' These totals are reset again here but the free loop never adds to them, so after
            ' this pass they hold 0.
            iDis = 0

            For Each dtrow As DataRow In dataSet4.Tables("dis").Rows
                ' The free line takes its own tax from the tax join, counted as exempt when it
                ' has no tax row.
                tax = Math.Round(dtrow.Item("taxper"), 0)
                ' Here taxType only feeds CreateItem and CreateBatch; the inserted row always gets
                ' "TES" and a zero percent below.
                taxType = IIf(Val(tax) > 0, "T", "E")
                CreateItem(dtrow.Item("prdnm"), dtrow.Item("prdCcde"), Val(dtrow.Item("prdmaxrpr")), Val(dtrow.Item("prdselrte")), Val(dtrow.Item("prdpurrte")), taxType, tax, "RECKITT", "")

                Dim insertDis As New OleDbCommand
                insertDis.Connection = destinationcon
                insertDis.CommandText = "insert into dis (flg,flag,vcn,[date],voucher,codep,code,pack,qty,free,wtqty,htqty,lnqty,pcsqty,sed,mrp,rate,sfrate,disc1,discamo1,disc2,discamo2,svdis,svdis1,vdisamo,addis,bddis,addisamo,bddisamo,abcsamo,batch,exp,mfd,mfrmisc1,ssta,tax,sstaamo,rate_qty,rate_qty_dis,amount,ammmount,misc1,misc2,misc3,mfritem,godwon,clmamt,clmqty,rem1,rem2,rem3,rem4,sph,cyl,axis,addd,bedonp,assval,bedp,beda,ecessp,ecessa,hecessp,hecessa,exiamo,mr,area,rout,challan,uncheck)  values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                insertDis.Parameters.AddWithValue("@flg", "P")
                insertDis.Parameters.AddWithValue("@flag", "5")
                insertDis.Parameters.AddWithValue("@vcn", vcn)
                insertDis.Parameters.AddWithValue("@Date", Convert.ToDateTime(bdate))
                insertDis.Parameters.AddWithValue("@voucher", vchno)
                insertDis.Parameters.AddWithValue("@codep", lid)
                ' As in the paid pass, the code comes from itmCode as set by the CreateItem call
                ' just above.
                insertDis.Parameters.AddWithValue("@code", Val(itmCode))
                insertDis.Parameters.AddWithValue("@pack", 1)
                insertDis.Parameters.AddWithValue("@qty", 0)
                ' Free lines store their quantity in free with qty, rate and discounts at 0, so
                ' they add no value to the voucher.
                insertDis.Parameters.AddWithValue("@free", Val(dtrow.Item("grnQtyFree")))
                insertDis.Parameters.AddWithValue("@wtQty", 0)
                insertDis.Parameters.AddWithValue("@htQty", 0)
                insertDis.Parameters.AddWithValue("@lnQty", 0)
                insertDis.Parameters.AddWithValue("@pcsQty", 0)
                insertDis.Parameters.AddWithValue("@sed", 0)
                insertDis.Parameters.AddWithValue("@mrp", Val(dtrow.Item("prdmaxrpr")))
                insertDis.Parameters.AddWithValue("@Rate", 0)
                insertDis.Parameters.AddWithValue("@sfRate", 0)
                insertDis.Parameters.AddWithValue("@disc1", 0)
                insertDis.Parameters.AddWithValue("@discamo1", 0)
                insertDis.Parameters.AddWithValue("@disc2", 0)
                insertDis.Parameters.AddWithValue("@discamo2", 0)
                insertDis.Parameters.AddWithValue("@svdis", 0)
                insertDis.Parameters.AddWithValue("@svdis1", 0)
                insertDis.Parameters.AddWithValue("@vdisamo", 0)
                insertDis.Parameters.AddWithValue("@addis", 0)
                insertDis.Parameters.AddWithValue("@bddis", 0)
                insertDis.Parameters.AddWithValue("@addisamo", 0)
                insertDis.Parameters.AddWithValue("@bddisamo", 0)
                insertDis.Parameters.AddWithValue("@abcsamo", 0)

                ' The batch is cut from prdbatdsc the same way as for paid lines, so a free line
                ' and a paid line of the same batch give CreateBatch the same batch text.
                CreateBatch(itmCode, Trim(Mid(dtrow.Item("prdbatdsc"), 2, 15)), dtrow.Item("prdnm"), dtrow.Item("prdCcde"), Val(dtrow.Item("prdmaxrpr")), Val(dtrow.Item("prdselrte")), Val(dtrow.Item("prdpurrte")), taxType, tax)
                insertDis.Parameters.AddWithValue("@batch", Trim(Mid(dtrow.Item("prdbatdsc"), 2, 15)))
                insertDis.Parameters.AddWithValue("@exp", Convert.ToDateTime(Today.Date))
                insertDis.Parameters.AddWithValue("@mfd", Convert.ToDateTime(Today.Date))
                insertDis.Parameters.AddWithValue("@mfrmisc1", Trim(ch_cr))
                insertDis.Parameters.AddWithValue("@ssta", 0)
                ' The tax fields are fixed for free lines: "TES" with zero percent and zero
                ' amount, whatever the joined tax row says.
                insertDis.Parameters.AddWithValue("@tax", "TES")
                insertDis.Parameters.AddWithValue("@sstaamo", 0)
                ' Both value columns are 0 because a free line has no rate.
                insertDis.Parameters.AddWithValue("@rate_qty", 0)
                insertDis.Parameters.AddWithValue("@rate_qty_dis", 0)

                insertDis.Parameters.AddWithValue("@amount", 0)
                insertDis.Parameters.AddWithValue("@ammmount", 0)
                ' Unlike the paid pass, misc1 takes Module1.i instead of the row's prdorder.
                insertDis.Parameters.AddWithValue("@misc1", Module1.i)
                insertDis.Parameters.AddWithValue("@misc2", 1)
                insertDis.Parameters.AddWithValue("@misc3", currentuserID)
                insertDis.Parameters.AddWithValue("@mfritem", "A")
                insertDis.Parameters.AddWithValue("@godwon", "A")
                insertDis.Parameters.AddWithValue("@clmamt", 0)
                insertDis.Parameters.AddWithValue("@clmqty", 0)
                insertDis.Parameters.AddWithValue("@rem1", "")
                insertDis.Parameters.AddWithValue("@rem2", "")
                insertDis.Parameters.AddWithValue("@rem3", "")
                insertDis.Parameters.AddWithValue("@rem4", "")
                insertDis.Parameters.AddWithValue("@sph", "")
                insertDis.Parameters.AddWithValue("@cyl", "")
                insertDis.Parameters.AddWithValue("@axis", "")
                insertDis.Parameters.AddWithValue("@addd", "")
                insertDis.Parameters.AddWithValue("@bedonp", 0)
                insertDis.Parameters.AddWithValue("@assval", 0)
                insertDis.Parameters.AddWithValue("@bedp", 0)
                insertDis.Parameters.AddWithValue("@beda", 0)
                insertDis.Parameters.AddWithValue("@ecessp", 0)
                insertDis.Parameters.AddWithValue("@ecessa", 0)
                insertDis.Parameters.AddWithValue("@hecessp", 0)
                insertDis.Parameters.AddWithValue("@hecessa", 0)
                insertDis.Parameters.AddWithValue("@exiamo", 0)
                insertDis.Parameters.AddWithValue("@mr", mr)
                insertDis.Parameters.AddWithValue("@area", area)
                insertDis.Parameters.AddWithValue("@rout", rout)
                insertDis.Parameters.AddWithValue("@challan", "")
                insertDis.Parameters.AddWithValue("@uncheck", "N")
                insertDis.ExecuteNonQuery()

                srNo += 1

            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        ' The shared connection is closed only here; an exception raised outside the two Try
        ' blocks would leave it open.
        destinationcon.Close()
    End Sub

End Module
