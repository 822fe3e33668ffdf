' Loads the stored details of the selected item (MyItemCode) into the transaction form's
' item-entry controls and form-level fields, then moves focus to the next field the user needs.
' update_itemdetail builds one OleDb query from the batch settings, the rate source and the
' company type. The variants are optical power, timber dimensions or plain. The result fills a
' DataSet table named "rate", and a second table "drs" of date-bounded rates is added when
' date-wise rates apply. From the first row the method works out the selling rate column, the
' discount precedence, the tax fields by LOCAL or CENTRAL and GST mode, the MRP, the flag
' characters in misc1 and the batch expiry. It rewrites the rate and discount boxes only when the
' rate is empty or the item or batch has changed. It reads many form fields (mdistype(TFindex),
' MyPartyCode, MyBatch, myOpti*, myTimber*, Setting), so callers must set these before calling.
Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' VISI defaults to False, and then VISIBLETEXT is called once after the query, whether or not
    ''' a row came back. Query failures are rethrown to the caller. An empty result leaves the
    ''' form-level item fields holding their previous values, while the rate, focus and old-deal
    ''' steps still run.
    ''' </summary>
    Public Sub update_itemdetail(Optional ByVal VISI As Boolean = False)
        Dim str As String = String.Empty
        Dim stitle As String = String.Empty
        Dim stitem As String = String.Empty

        Dim cconn As OleDb.OleDbConnection
        Dim ccomm As OleDb.OleDbCommand
        Dim cdadpt As OleDb.OleDbDataAdapter

        Dim cds As New DataSet
        Dim i As Int32
        ' The form-level sale-type tax percentage is set to 0 for LOCAL sales. In this method it
        ' is only read when the type is neither LOCAL nor CENTRAL.
        If txtType.Text = "LOCAL" Then
            mySaleTypeTaxPer = 0
        End If
        ' preID is the item code held in the grid row at RowIndex. Near the end it is compared
        ' with MyItemCode to decide whether the rate and discount boxes must be refilled.
        Dim preID As Double = 0
        Dim myPrevBatch As String = String.Empty
        ' The empty Catch leaves preID at 0 when the row index or the "code" cell can't be read.
        ' Any nonzero MyItemCode then counts as a changed item, so the rate is refilled.
        Try
            preID = DGV.Rows(RowIndex).Cells("code").Value
        Catch ex As Exception

        End Try

        ' All four rows point at the first row of itemDt, so itemDt must hold at least one row
        ' here or the indexer throws. Only row is later replaced with the query result, and only
        ' when that result has rows.
        Dim rs3 As DataRow = itemDt.Rows(0)
        Dim row As DataRow = itemDt.Rows(0)
        Dim taxrow As DataRow = itemDt.Rows(0)
        Dim gstrateDt As DataRow = itemDt.Rows(0)
        ' The connection is never opened explicitly. OleDbDataAdapter.Fill opens a closed
        ' connection for the duration of the fill and closes it again afterwards.
        cconn = New OleDb.OleDbConnection
        cconn.ConnectionString = connectionString
        ccomm = New OleDb.OleDbCommand
        ccomm.Connection = cconn
        Try
            ' Batch mode needs Askbatch "Y" and a chosen batch other than "new". It also needs
            ' either a document type other than V, X or v, or BatchInOrder "Y". Example: type "V"
            ' with BatchInOrder "N" skips to the item-master query. The same test gates the batch
            ' and expiry fields further down, and its inverse (MyBatch = "new") drives the focus
            ' logic.
            If (Trim(Setting.Askbatch) = "Y" And MyBatch <> "new" And (mdistype(TFindex) <> "V" And mdistype(TFindex) <> "X" And mdistype(TFindex) <> "v")) _
                Or (Trim(Setting.Askbatch) = "Y" And MyBatch <> "new" And Setting.BatchInOrder = "Y" And (mdistype(TFindex) = "V" Or mdistype(TFindex) = "X" Or mdistype(TFindex) = "v")) Then
                If Setting.RatesFrom = "B" Then
                    ' Optical power handling applies only when comptype contains "OPTICALS" and
                    ' OpticalPower is "Y". Otherwise the timber or plain query is used.
                    If InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" Then
                        If Setting.OpticalPowerMatrix = "Y" Then
                            ' In power-matrix mode the batch row must match sph, cyl, axis, addd
                            ' and the batch number. The party's special rate comes from optRate
                            ' for the same power and batch, and the special discounts come from
                            ' the party row in rate (alias t).
                            ccomm.CommandText = "select i.code,i.name,i.billname,i.packing as itempacking,i.unit,i.unit2,i.rackno,i.rackno2,i.secondName," _
                                & "i.gcode,i.gcode2,i.gcode3,i.sec1,i.sec2,i.sec3,i.sec4,i.sec5,i.sec6,i.sec7,i.sec8,b.pack,i.decimal,b.packing,b.batchno,b.mrp,b.ratea,b.rateb,b.ratec,b.rated,b.ratee,b.ratef,b.rateg,b.rateh,b.ratei,b.prate,b.lprate,b.exp,b.mfd,b.mini,b.maxi,i.taxl,i.saltax,i.salinex," _
                                & "i.taxc,i.purtax,i.purinex,i.lbt ,i.gsttype,i.sgst,i.cgst,i.igst,i.sgstinex,i.pgstinex " _
                                & ",i.fixdis,i.fixdis1,i.schh,i.narco,i.schh1, i.fixdis,i.fixdis1,i.salvdis,i.salvdis1,i.saldis,i.salfix," _
                                & "i.onqty,i.bedyn,i.salexi,i.misc1,I.EXTRA,i.misc5,i.misc6,r.ratea as splrates,t.disc1 as spldisc1,t.disc2 as spldisc2 from ((items as i" _
                                & " left join probat as b on (b.code=i.code" _
                                & " and b.sph=? and b.cyl=? " _
                                & " and b.axis=? and b.addd=? and b.batchno=?)) left join optRate as r" _
                                & " on (r.code=i.code and r.pcode=? and r.sph=? and r.cyl=? " _
                                & " and r.axis=? and r.addd=? and r.batchno=?)) left join rate as t on (t.code=i.code and t.pcode=?)" _
                                & " where i.code=? order by i.billname "
                            ' OleDb binds "?" placeholders by position and ignores the parameter
                            ' names, so these 13 values must follow the placeholder order: five
                            ' for probat, six for optRate, one for rate, then the item code.
                            ' Concatenating String.Empty turns a Nothing string into "".
                            ccomm.Parameters.AddWithValue("@bsph", myOptiSph & String.Empty)
                            ccomm.Parameters.AddWithValue("@bcyl", myOptiCyl & String.Empty)
                            ccomm.Parameters.AddWithValue("@baxis", myOptiAxis & String.Empty)
                            ccomm.Parameters.AddWithValue("@badd", myOptiAdd & String.Empty)
                            ccomm.Parameters.AddWithValue("@bbat", myItemBatch & String.Empty)
                            ccomm.Parameters.AddWithValue("@rpcode", MyPartyCode & String.Empty)
                            ccomm.Parameters.AddWithValue("@rsph", myOptiSph & String.Empty)
                            ccomm.Parameters.AddWithValue("@rcyl", myOptiCyl & String.Empty)
                            ccomm.Parameters.AddWithValue("@raxis", myOptiAxis & String.Empty)
                            ccomm.Parameters.AddWithValue("@radd", myOptiAdd & String.Empty)
                            ccomm.Parameters.AddWithValue("@rbat", myItemBatch & String.Empty)
                            ccomm.Parameters.AddWithValue("@tpcode", MyPartyCode & String.Empty)
                            ccomm.Parameters.AddWithValue("@icode", MyItemCode)
                        Else
                            ' Without the power matrix, the optical batch row is matched on the
                            ' four power values only, with no batch number. The special rate and
                            ' both discounts come from the party's row in rate.
                            ccomm.CommandText = "select i.code,i.name,i.billname,i.packing as itempacking,i.unit,i.unit2,i.rackno,i.rackno2,i.secondName," _
                                & "i.gcode,i.gcode2,i.gcode3,i.sec1,i.sec2,i.sec3,i.sec4,i.sec5,i.sec6,i.sec7,i.sec8,b.pack,i.decimal,b.packing,b.batchno,b.mrp,b.ratea,b.rateb,b.ratec,b.rated,b.ratee,b.ratef,b.rateg,b.rateh,b.ratei,b.prate,b.lprate,b.exp,b.mfd,b.mini,b.maxi,i.taxl,i.saltax,i.salinex," _
                                & "i.taxc,i.purtax,i.purinex,i.lbt ,i.gsttype,i.sgst,i.cgst,i.igst,i.sgstinex,i.pgstinex " _
                                & ",i.fixdis,i.fixdis1,i.schh,i.narco,i.schh1, i.fixdis,i.fixdis1,i.salvdis,i.salvdis1,i.saldis,i.salfix," _
                                & "i.onqty,i.bedyn,i.salexi,i.misc1,I.EXTRA,i.misc5,i.misc6,r.ratea as splrates,r.disc1 as spldisc1,r.disc2 as spldisc2 from (items as i" _
                                & " left join probat as b on (b.code=i.code" _
                                & " and b.sph=? and b.cyl=? " _
                                & " and b.axis=? and b.addd=?)) left join rate as r" _
                                & " on (r.code=i.code and r.pcode=?)" _
                                & " where i.code=? order by i.billname "
                            ' Six positional values: four powers, then party code, then item code,
                            ' matching the placeholder order above.
                            ccomm.Parameters.AddWithValue("@bsph", myOptiSph & String.Empty)
                            ccomm.Parameters.AddWithValue("@bcyl", myOptiCyl & String.Empty)
                            ccomm.Parameters.AddWithValue("@baxis", myOptiAxis & String.Empty)
                            ccomm.Parameters.AddWithValue("@badd", myOptiAdd & String.Empty)
                            ccomm.Parameters.AddWithValue("@rpcode", MyPartyCode & String.Empty)
                            ccomm.Parameters.AddWithValue("@icode", MyItemCode)
                        End If
                    ElseIf comptype = "TIMBER MERCHANT" Then
                        ' Timber batches are matched on width and height quantities only; length
                        ' and pieces play no part in the lookup.
                        ccomm.CommandText = "select i.code,i.name,i.billname,i.packing as itempacking,i.unit,i.unit2,i.rackno,i.rackno2,i.secondName," _
                                & "i.gcode,i.gcode2,i.gcode3,i.sec1,i.sec2,i.sec3,i.sec4,i.sec5,i.sec6,i.sec7,i.sec8,b.pack,i.decimal,b.packing,b.batchno,b.mrp,b.ratea,b.rateb,b.ratec,b.rated,b.ratee,b.ratef,b.rateg,b.rateh,b.ratei,b.prate,b.lprate,b.exp,b.mfd,b.mini,b.maxi,i.taxl,i.saltax,i.salinex," _
                                & "i.taxc,i.purtax,i.purinex,i.lbt ,i.gsttype,i.sgst,i.cgst,i.igst,i.sgstinex,i.pgstinex " _
                                & ",i.fixdis,i.fixdis1,i.schh,i.narco,i.schh1, i.fixdis,i.fixdis1,i.salvdis,i.salvdis1,i.saldis,i.salfix," _
                                & "i.onqty,i.bedyn,i.salexi,i.misc1,I.EXTRA,i.misc5,i.misc6,r.ratea as splrates,r.disc1 as spldisc1,r.disc2 as spldisc2 from (items as i" _
                                & " left join probat as b on (b.code=i.code" _
                                & " and b.wtQty=? and b.htQty=?)) left join rate as r" _
                                & " on (r.code=i.code and r.pcode=?)" _
                                & " where i.code=? order by i.billname "
                        ' Order is width, height, party code, item code, as the placeholders
                        ' appear in the query.
                        ccomm.Parameters.AddWithValue("@bwt", myTimberWtQty)
                        ccomm.Parameters.AddWithValue("@bht", myTimberHtQty)
                        ccomm.Parameters.AddWithValue("@rpcode", MyPartyCode & String.Empty)
                        ccomm.Parameters.AddWithValue("@icode", MyItemCode)
                    Else
                        ' In the plain batch query the party rate row must also have billname
                        ' equal to the batch text. The batch row is matched by batch number and,
                        ' when SizeStockMRPwise is "Y", also by MRP, through the extra placeholder
                        ' inserted by IIf.
                        ccomm.CommandText = "select i.code,i.name,i.billname,i.packing as itempacking,i.unit,i.unit2,i.rackno,i.rackno2,i.secondName," _
                            & "i.gcode,i.gcode2,i.gcode3,i.sec1,i.sec2,i.sec3,i.sec4,i.sec5,i.sec6,i.sec7,i.sec8,b.pack,i.decimal,b.packing,b.batchno,b.mrp,b.ratea,b.rateb,b.ratec,b.rated,b.ratee,b.ratef,b.rateg,b.rateh,b.ratei,b.prate,b.lprate,b.exp,b.mfd,b.mini,b.maxi,i.taxl,i.saltax,i.salinex," _
                            & "i.taxc,i.purtax,i.purinex,i.lbt ,i.gsttype,i.sgst,i.cgst,i.igst,i.sgstinex,i.pgstinex " _
                            & ",i.fixdis,i.fixdis1,i.schh,i.narco,i.schh1, i.fixdis,i.fixdis1,i.salvdis,i.salvdis1,i.saldis,i.salfix," _
                            & "i.onqty,i.bedyn,i.salexi,i.misc1,I.EXTRA,i.misc5,i.misc6,r.ratea as splrates,r.disc1 as spldisc1,r.disc2 as spldisc2 from (items i left join rate r" _
                            & " on (r.code=i.code and r.pcode=? and r.billname=?)) left join probat as b" _
                            & " on (b.code=i.code and b.batchno=?" & IIf(Setting.SizeStockMRPwise = "Y", " and b.mrp=? ", "") & ")" _
                            & " where i.code=? "
                        ccomm.CommandText &= " order by i.billname "
                        ' The batch text is bound twice, first for r.billname and then for
                        ' b.batchno. The optional MRP comes before the item code, following the
                        ' placeholder order.
                        ccomm.Parameters.AddWithValue("@rpcode", MyPartyCode & String.Empty)
                        ccomm.Parameters.AddWithValue("@bil", myItemBatch & String.Empty)
                        ccomm.Parameters.AddWithValue("@bat", myItemBatch & String.Empty)
                        If Setting.SizeStockMRPwise = "Y" Then
                            ' Val on the MRP textbox gives 0 for empty or non-numeric text, so
                            ' only batch rows stored with MRP 0 would then match.
                            ccomm.Parameters.AddWithValue("@mrp", Val(txtItemDetailMrp.Text))
                        End If
                        ccomm.Parameters.AddWithValue("@icode", MyItemCode)
                    End If
                Else
                    ' In these queries the price, tax and discount columns come from items. They
                    ' are aliased to the same column names used by the batch-rate queries, so the
                    ' code that reads the row does not depend on which query ran.
                    If InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" Then
                        If Setting.OpticalPowerMatrix = "Y" Then
                            ' Same power match as the batch-rate matrix query. Here the special
                            ' rate and discounts come only from the party's row in rate, not from
                            ' optRate.
                            ccomm.CommandText = "select i.code,i.batchno,i.mini,i.maxi,i.exp,i.mfd,ii.name,ii.billname,ii.packing as itempacking,ii.pack," _
                                & "ii.unit,ii.unit2,ii.rackno,ii.rackno2,ii.secondName,ii.gcode,ii.gcode2,ii.gcode3,ii.sec1,ii.sec2,ii.sec3,ii.sec4,ii.sec5,ii.sec6,ii.sec7,ii.sec8,i.packing," _
                                & "ii.mrp,ii.ratea,ii.rateb,ii.ratec,ii.rated,ii.ratee,ii.ratef,ii.rateg,ii.rateh,ii.ratei,ii.prate,ii.lprate,ii.taxl,ii.saltax,ii.salinex," _
                                & "ii.taxc,ii.purtax,ii.purinex,ii.lbt ,ii.gsttype,ii.sgst,ii.cgst,ii.igst,ii.sgstinex,ii.pgstinex " _
                                & ",ii.fixdis,ii.fixdis1,ii.schh,ii.narco,ii.schh1,ii.decimal," _
                                & " ii.fixdis,ii.fixdis1,ii.salvdis,ii.salvdis1,ii.saldis,ii.salfix," _
                                & "ii.onqty,ii.bedyn,ii.salexi,ii.misc1,ii.EXTRA,ii.misc5,ii.misc6,r.ratea as splrates,r.disc1 as spldisc1,r.disc2 as spldisc2 from (items as ii" _
                                & " left join probat as i on (i.code=ii.code" _
                                & " and i.sph=? and i.cyl=? " _
                                & " and i.axis=? and i.addd=? and i.batchno=?)) left join rate as r" _
                                & " on (r.code=ii.code and r.pcode=?) where ii.code=?" _
                                & " order by ii.billname"
                            ccomm.Parameters.AddWithValue("@isph", myOptiSph & String.Empty)
                            ccomm.Parameters.AddWithValue("@icyl", myOptiCyl & String.Empty)
                            ccomm.Parameters.AddWithValue("@iaxis", myOptiAxis & String.Empty)
                            ccomm.Parameters.AddWithValue("@iadd", myOptiAdd & String.Empty)
                            ccomm.Parameters.AddWithValue("@ibat", myItemBatch & String.Empty)
                            ccomm.Parameters.AddWithValue("@rpcode", MyPartyCode & String.Empty)
                            ccomm.Parameters.AddWithValue("@icode", MyItemCode)
                        Else
                            ' Power match without a batch number, as in the batch-rate non-matrix
                            ' optical query.
                            ccomm.CommandText = "select i.code,i.batchno,i.mini,i.maxi,i.exp,i.mfd,ii.name,ii.billname,ii.packing as itempacking,ii.pack," _
                                & "ii.unit,ii.unit2,ii.rackno,ii.rackno2,ii.secondName,ii.gcode,ii.gcode2,ii.gcode3,ii.sec1,ii.sec2,ii.sec3,ii.sec4,ii.sec5,ii.sec6,ii.sec7,ii.sec8,i.packing," _
                                & "ii.mrp,ii.ratea,ii.rateb,ii.ratec,ii.rated,ii.ratee,ii.ratef,ii.rateg,ii.rateh,ii.ratei,ii.prate,ii.lprate,ii.taxl,ii.saltax,ii.salinex," _
                                & "ii.taxc,ii.purtax,ii.purinex,ii.lbt ,ii.gsttype,ii.sgst,ii.cgst,ii.igst,ii.sgstinex,ii.pgstinex " _
                                & ",ii.fixdis,ii.fixdis1,ii.schh,ii.narco,ii.schh1,ii.decimal," _
                                & " ii.fixdis,ii.fixdis1,ii.salvdis,ii.salvdis1,ii.saldis,ii.salfix," _
                                & "ii.onqty,ii.bedyn,ii.salexi,ii.misc1,ii.EXTRA,ii.misc5,ii.misc6,r.ratea as splrates,r.disc1 as spldisc1,r.disc2 as spldisc2 from (items as ii" _
                                & " left join probat as i on (i.code=ii.code" _
                                & " and i.sph=? and i.cyl=? " _
                                & " and i.axis=? and i.addd=? )) left join rate as r" _
                                & " on (r.code=ii.code and r.pcode=?) where ii.code=?" _
                                & " order by ii.billname"
                            ccomm.Parameters.AddWithValue("@isph", myOptiSph & String.Empty)
                            ccomm.Parameters.AddWithValue("@icyl", myOptiCyl & String.Empty)
                            ccomm.Parameters.AddWithValue("@iaxis", myOptiAxis & String.Empty)
                            ccomm.Parameters.AddWithValue("@iadd", myOptiAdd & String.Empty)
                            ccomm.Parameters.AddWithValue("@rpcode", MyPartyCode & String.Empty)
                            ccomm.Parameters.AddWithValue("@icode", MyItemCode)
                        End If
                    ElseIf comptype = "TIMBER MERCHANT" Then
                        ' Timber variant of the item-rate query; the batch row is again matched on
                        ' width and height only.
                        ccomm.CommandText = "select i.code,i.batchno,i.mini,i.maxi,i.exp,i.mfd,ii.name,ii.billname,ii.packing as itempacking,ii.pack," _
                                & "ii.unit,ii.unit2,ii.rackno,ii.rackno2,ii.secondName,ii.gcode,ii.gcode2,ii.gcode3,ii.sec1,ii.sec2,ii.sec3,ii.sec4,ii.sec5,ii.sec6,ii.sec7,ii.sec8,i.packing," _
                                & "ii.mrp,ii.ratea,ii.rateb,ii.ratec,ii.rated,ii.ratee,ii.ratef,ii.rateg,ii.rateh,ii.ratei,ii.prate,ii.lprate,ii.taxl,ii.saltax,ii.salinex," _
                                & "ii.taxc,ii.purtax,ii.purinex,ii.lbt ,ii.gsttype,ii.sgst,ii.cgst,ii.igst,ii.sgstinex,ii.pgstinex " _
                                & ",ii.fixdis,ii.fixdis1,ii.schh,ii.narco,ii.schh1,ii.decimal," _
                                & " ii.fixdis,ii.fixdis1,ii.salvdis,ii.salvdis1,ii.saldis,ii.salfix," _
                                & "ii.onqty,ii.bedyn,ii.salexi,ii.misc1,ii.EXTRA,ii.misc5,ii.misc6,r.ratea as splrates,r.disc1 as spldisc1,r.disc2 as spldisc2 from (items as ii" _
                                & " left join probat as i on (i.code=ii.code" _
                                & " and i.wtQty=? and i.htQty=?)) left join rate as r" _
                                & " on (r.code=ii.code and r.pcode=?) where ii.code=?" _
                                & " order by i.billname"
                        ccomm.Parameters.AddWithValue("@iwt", myTimberWtQty)
                        ccomm.Parameters.AddWithValue("@iht", myTimberHtQty)
                        ccomm.Parameters.AddWithValue("@rpcode", MyPartyCode & String.Empty)
                        ccomm.Parameters.AddWithValue("@icode", MyItemCode)
                    Else
                        ' Min and max stock come from the item master here, not from the batch.
                        ' The rate join compares with the batch table's code (i.code), so under
                        ' standard left-join rules the party rate and discounts are found only
                        ' when a batch row matched.
                        ccomm.CommandText = "select i.code,i.batchno,ii.minimum as mini,ii.maximum as maxi,i.exp,i.mfd,ii.name,ii.billname,ii.packing as itempacking,ii.pack," _
                            & "ii.unit,ii.unit2,ii.rackno,ii.rackno2,ii.secondName,ii.gcode,ii.gcode2,ii.gcode3,ii.sec1,ii.sec2,ii.sec3,ii.sec4,ii.sec5,ii.sec6,ii.sec7,ii.sec8,i.packing," _
                            & "ii.mrp,ii.ratea,ii.rateb,ii.ratec,ii.rated,ii.ratee,ii.ratef,ii.rateg,ii.rateh,ii.ratei,ii.prate,ii.lprate,ii.taxl,ii.saltax,ii.salinex," _
                            & "ii.taxc,ii.purtax,ii.purinex,ii.lbt ,ii.gsttype,ii.sgst,ii.cgst,ii.igst,ii.sgstinex,ii.pgstinex " _
                            & ",ii.fixdis,ii.fixdis1,ii.schh,ii.narco,ii.schh1,ii.decimal," _
                            & " ii.fixdis,ii.fixdis1,ii.salvdis,ii.salvdis1,ii.saldis,ii.salfix," _
                            & "ii.onqty,ii.bedyn,ii.salexi,ii.misc1,ii.EXTRA,ii.misc5,ii.misc6,r.ratea as splrates,r.disc1 as spldisc1,r.disc2 as spldisc2 from (items as ii" _
                            & " left join probat as i on (i.batchno=? and i.code=ii.code" & IIf(Setting.SizeStockMRPwise = "Y", " and i.mrp=? ", "") & ")) " _
                            & " left join rate as r on (r.code=i.code and r.pcode=?)" _
                            & " where ii.code=? order by ii.billname"
                        ' Placeholder order differs from the batch-rate branch: batch, optional
                        ' MRP, party code, item code.
                        ccomm.Parameters.AddWithValue("@bat", myItemBatch)
                        If Setting.SizeStockMRPwise = "Y" Then
                            ccomm.Parameters.AddWithValue("@mrp", Val(txtItemDetailMrp.Text))
                        End If
                        ccomm.Parameters.AddWithValue("@rpcode", MyPartyCode & String.Empty)
                        ccomm.Parameters.AddWithValue("@icode", MyItemCode)
                    End If
                End If
            Else
                ' Batch mode is off, so everything comes from items plus the party's rate row.
                ' There are no batchno, exp or mfd columns, and the batch fields are left alone
                ' later under the same batch test.
                ccomm.CommandText = "select i.code,i.name,i.minimum as mini,i.maximum as maxi,i.billname,i.packing as itempacking,i.pack,i.unit,i.unit2,i.rackno,i.rackno2,i.secondName," _
                    & "i.sec1,i.sec2,i.sec3,i.sec4,i.sec5,i.sec6,i.sec7,i.sec8,i.gcode,i.gcode2,i.gcode3,i.packing,i.unit,i.unit2,i.rackno,i.secondName,i.sec1,i.sec2,i.sec3,i.sec4,i.sec5,i.sec6,i.sec7,i.sec8,i.mrp,i.ratea,i.rateb,i.ratec,i.rated,i.ratee,i.ratef,i.rateg,i.rateh,i.ratei,i.prate,i.lprate,i.taxl,i.saltax,i.salinex," _
                    & "i.taxc,i.purtax,i.purinex,i.lbt ,i.gsttype,i.sgst,i.cgst,i.igst,i.sgstinex,i.pgstinex " _
                    & ",i.fixdis,i.fixdis1,i.schh,i.narco,i.schh1,i.decimal," _
                    & " i.fixdis,i.fixdis1,i.salvdis,i.salvdis1,i.saldis,i.salfix," _
                    & "i.onqty,i.bedyn,i.salexi,i.misc1,I.EXTRA,i.misc5,i.misc6,r.ratea as splrates,r.disc1 as spldisc1,r.disc2 as spldisc2 from items as i left join rate as r" _
                    & " on (r.code=i.code and r.pcode=?) where i.code=? order by i.billname "
                ccomm.Parameters.AddWithValue("@rpcode", MyPartyCode & String.Empty)
                ccomm.Parameters.AddWithValue("@icode", MyItemCode)
            End If

            ' The result goes into a table named "rate". Every later read takes only its first
            ' row, even when the joins return several.
            cdadpt = New OleDb.OleDbDataAdapter(ccomm)
            cds = New DataSet

            cdadpt.Fill(cds, "rate")


        Catch ex As Exception
            ' Any query failure goes to the caller with its original stack, and none of the rest
            ' of the method runs.
            Throw
        End Try

        ' Date-wise rates load when the series uses them, or for sale documents ("S") when
        ' Series_Sale is "N". The same condition guards the later read of "drs", so that table
        ' exists whenever it is read.
        If MySeries.DateWiseRate = "YES" Or (mdistype(TFindex) = "S" AndAlso Setting.Series_Sale = "N") Then


            ' A new command is used because the previous one still holds the first query's
            ' positional parameters.
            ccomm = New OleDb.OleDbCommand
            ccomm.Connection = cconn
            ' Only general rate rows are taken: no party code, edisc1 null, and a DateFrom to
            ' DateTo range that contains the bill date. The query has no ordering, so which
            ' matching row comes first is not fixed.
            ccomm.CommandText = "select r.srno,r.DateFrom,r.DateTo,r.ratea,r.rateb,r.ratec,r.rated,r.ratee,r.ratef,r.rateg,r.rateh,r.ratei,r.mrp,r.prate,r.code,r.disc1,r.disc2 from rate as r where r.edisc1 is null and r.pcode IS NULL and r.code=? AND r.datefrom<=? and r.dateto>=? "
            ccomm.Parameters.AddWithValue("@a", MyItemCode)
            ' Convert.ToDateTime parses the bill date text with the current culture and throws a
            ' FormatException if it can't. That exception is not caught here.
            ccomm.Parameters.AddWithValue("@b", Convert.ToDateTime(txtBillDate.Text))
            ccomm.Parameters.AddWithValue("@c", Convert.ToDateTime(txtBillDate.Text))
            cdadpt = New OleDb.OleDbDataAdapter(ccomm)
            cdadpt.Fill(cds, "drs")
        End If


        cconn.Close()

        ' From here on, row and table row 0 are the same record. Both are used interchangeably
        ' below.
        If cds.Tables("rate").Rows.Count > 0 Then
            row = cds.Tables("rate").Rows().Item(0)
            ' MyItem is used in this method only as the fallback source of the pack conversion.
            MyItem = GetItemDetailsAsClass(MyItemCode)
            myItemCodeName = Trim(cds.Tables("rate").Rows(0).Item("name").ToString)
            ' VISIBLETEXT runs before any field is filled. Calling with VISI True skips it when
            ' the caller has already arranged visibility.
            If VISI = False Then

                VISIBLETEXT()
            End If


            ' RATECOL names the column used for the selling rate. A party rate label maps "A-Rate"
            ' to "I-Rate" to ratea to ratei, "M.R.P." to mrp and "Pur.Rate" to prate. "Default" or
            ' an empty label uses the Setting.BillRate letter instead, and anything unrecognised
            ' gives ratea. Example: "C-Rate" gives ratec; "Default" with BillRate "M" gives mrp.
            Dim RATECOL As String

            RATECOL = "ratea"
            If (MyPartyRate IsNot Nothing) AndAlso MyPartyRate.Length > 0 Then
                If MyPartyRate = "Default" Then
                    RATECOL = IIf(Setting.BillRate = "A", "ratea", IIf(Setting.BillRate = "B", "rateb", IIf(Setting.BillRate = "C", "ratec", IIf(Setting.BillRate = "D", "rated", IIf(Setting.BillRate = "E", "ratee", IIf(Setting.BillRate = "F", "ratef", IIf(Setting.BillRate = "G", "rateg", IIf(Setting.BillRate = "H", "rateh", IIf(Setting.BillRate = "I", "ratei", IIf(Setting.BillRate = "M", "mrp", IIf(Setting.BillRate = "P", "prate", "ratea")))))))))))
                Else
                    RATECOL = IIf(MyPartyRate = "A-Rate", "ratea", IIf(MyPartyRate = "B-Rate", "rateb", IIf(MyPartyRate = "C-Rate", "ratec", IIf(MyPartyRate = "D-Rate", "rated", IIf(MyPartyRate = "E-Rate", "ratee", IIf(MyPartyRate = "F-Rate", "ratef", IIf(MyPartyRate = "G-Rate", "rateg", IIf(MyPartyRate = "H-Rate", "rateh", IIf(MyPartyRate = "I-Rate", "ratei", IIf(MyPartyRate = "M.R.P.", "mrp", IIf(MyPartyRate = "Pur.Rate", "prate", "ratea")))))))))))
                End If
            Else
                RATECOL = IIf(Setting.BillRate = "A", "ratea", IIf(Setting.BillRate = "B", "rateb", IIf(Setting.BillRate = "C", "ratec", IIf(Setting.BillRate = "D", "rated", IIf(Setting.BillRate = "E", "ratee", IIf(Setting.BillRate = "F", "ratef", IIf(Setting.BillRate = "G", "rateg", IIf(Setting.BillRate = "H", "rateh", IIf(Setting.BillRate = "I", "ratei", IIf(Setting.BillRate = "M", "mrp", IIf(Setting.BillRate = "P", "prate", "ratea")))))))))))
            End If


            ' Purchase-side types P, B, Q, C, D and X always take the purchase rate. Other types
            ' take the party special rate when it is above 0, otherwise the RATECOL column.
            ' Example: a sale with splrates 95 and ratea 100 gives 95.
            If mdistype(TFindex) = "P" Or mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D" Or mdistype(TFindex) = "X" Then
                MyItemSrate = Val(cds.Tables("rate").Rows(0).Item("prate").ToString)
            ElseIf Val(cds.Tables("rate").Rows(0).Item("splrates") & String.Empty) > 0 Then
                MyItemSrate = Val(cds.Tables("rate").Rows(0).Item("splrates").ToString)
            Else
                MyItemSrate = Val(cds.Tables("rate").Rows(0).Item(RATECOL) & String.Empty)
            End If


            ' And binds tighter than Or, so this reads "no BAR in comptype, or BAR with a sale".
            ' With ConversionFromBatch "Y" the pack comes from the fetched row; otherwise it comes
            ' from the item class. Example: a BAR company on a purchase uses MyItem.Pack.
            If Setting.ConversionFromBatch = "Y" And (InStr(comptype, "BAR") = 0 Or InStr(comptype, "BAR") > 0 And mdistype(TFindex) = "S") Then
                MyItemPack = Val(row("pack") & String.Empty)
            Else
                MyItemPack = MyItem.Pack
            End If

            ' Discount 1 precedence: party special discount, then the party-wide item discount,
            ' then the item's fixed discount, else 0. A value of 0 or below counts as absent.
            ' Discount 2 below follows the same order with fixdis1.
            If Val(cds.Tables("rate").Rows(0).Item("spldisc1") & String.Empty) > 0 Then
                MyItemDisc1 = Val(cds.Tables("rate").Rows(0).Item("spldisc1") & String.Empty)
            ElseIf MyPartyItemDis1 > 0 Then
                MyItemDisc1 = MyPartyItemDis1
            ElseIf Val(cds.Tables("rate").Rows(0).Item("fixdis") & String.Empty) > 0 Then
                MyItemDisc1 = Val(cds.Tables("rate").Rows(0).Item("fixdis") & String.Empty)
            Else
                MyItemDisc1 = 0
            End If

            If Val(cds.Tables("rate").Rows(0).Item("spldisc2") & String.Empty) > 0 Then
                MyItemDisc2 = Val(cds.Tables("rate").Rows(0).Item("spldisc2") & String.Empty)
            ElseIf MyPartyItemDis2 > 0 Then
                MyItemDisc2 = MyPartyItemDis2
            ElseIf Val(cds.Tables("rate").Rows(0).Item("fixdis1") & String.Empty) > 0 Then
                MyItemDisc2 = Val(cds.Tables("rate").Rows(0).Item("fixdis1") & String.Empty)
            Else
                MyItemDisc2 = 0
            End If

            ' A positive date-wise discount from the first "drs" row overrides the precedence
            ' result above. A zero or negative value leaves the earlier discount in place.
            If MySeries.DateWiseRate = "YES" Or (mdistype(TFindex) = "S" AndAlso Setting.Series_Sale = "N") Then


                If (cds.Tables("drs").Rows.Count > 0) Then
                    If Val(cds.Tables("drs").Rows(0).Item("disc1") & String.Empty) > 0 Then
                        MyItemDisc1 = Val(cds.Tables("drs").Rows(0).Item("disc1") & String.Empty)
                    End If
                    If Val(cds.Tables("drs").Rows(0).Item("disc2") & String.Empty) > 0 Then
                        MyItemDisc2 = Val(cds.Tables("drs").Rows(0).Item("disc2") & String.Empty)
                    End If

                End If
            End If

            ' Volume discount 1 starts from the item's salvdis value and may be replaced by the
            ' category discount that follows.
            If Val(cds.Tables("rate").Rows(0).Item("salvdis") & String.Empty) > 0 Then
                MyItemVdis1 = Val(cds.Tables("rate").Rows(0).Item("salvdis") & String.Empty)
            Else
                MyItemVdis1 = 0
            End If
            ' With type "Y" the category discount becomes a volume discount amount: rate × percent
            ' / 100, rounded to 2 places. It is looked up through the item's gcode2 among
            ' dtSupportAll rows with sgcode "CATEG". Example: rate 250 with a Scotch percent of 4
            ' gives 10.00. If no category row matches, salvdis stays.
            If (WeldaLioDiscountScotch > 0 Or WeldaLioDiscount > 0) AndAlso Setting.WeldaLioDiscountType = "Y" Then
                Dim DR() As DataRow

                DR = dtSupportAll.Select("sgcode='CATEG' and code='" & row("gcode2") & "'", "")
                For i = 0 To DR.Length - 1
                    ' A category named "SCOTCH" uses the Scotch percent when it is above 0 and
                    ' falls back to the general percent. Every matching row assigns again, so the
                    ' last row decides the value.
                    If DR(i)("sname") = "SCOTCH" Then
                        If WeldaLioDiscountScotch > 0 Then
                            MyItemVdis1 = Math.Round(MyItemSrate * WeldaLioDiscountScotch / 100, 2)
                        Else
                            MyItemVdis1 = Math.Round(MyItemSrate * WeldaLioDiscount / 100, 2)
                        End If
                    Else
                        MyItemVdis1 = Math.Round(MyItemSrate * WeldaLioDiscount / 100, 2)
                    End If
                Next

            ElseIf (WeldaLioDiscountScotch > 0 Or WeldaLioDiscount > 0) AndAlso Setting.WeldaLioDiscountType = "N" Then
                ' With type "N" the same category test sets discount 1 as a percentage. This
                ' overrides the special, party, fixed and date-wise values chosen above.
                Dim DR() As DataRow

                DR = dtSupportAll.Select("sgcode='CATEG' and code='" & row("gcode2") & "'", "")
                For i = 0 To DR.Length - 1
                    If DR(i)("sname") = "SCOTCH" Then
                        If WeldaLioDiscountScotch > 0 Then
                            MyItemDisc1 = WeldaLioDiscountScotch
                        Else
                            MyItemDisc1 = WeldaLioDiscount
                        End If
                    Else
                        MyItemDisc1 = WeldaLioDiscount
                    End If
                Next

            End If


            ' Volume discount 2, special discount, its on-quantity threshold and the maximum
            ' discount each come straight from the item. Values of 0 or below become 0.
            If Val(cds.Tables("rate").Rows(0).Item("salvdis1") & String.Empty) > 0 Then
                MyItemVdis2 = Val(cds.Tables("rate").Rows(0).Item("salvdis1") & String.Empty)
            Else
                MyItemVdis2 = 0
            End If
            If Val(cds.Tables("rate").Rows(0).Item("saldis") & String.Empty) > 0 Then
                MyItemSpecDisc = Val(cds.Tables("rate").Rows(0).Item("saldis") & String.Empty)
            Else
                MyItemSpecDisc = 0
            End If
            If Val(cds.Tables("rate").Rows(0).Item("onqty") & String.Empty) > 0 Then
                MyItemSpecDiscOnQty = Val(cds.Tables("rate").Rows(0).Item("onqty") & String.Empty)
            Else
                MyItemSpecDiscOnQty = 0
            End If
            If Val(cds.Tables("rate").Rows(0).Item("salfix") & String.Empty) > 0 Then
                MyItemMaximumDiscount = Val(cds.Tables("rate").Rows(0).Item("salfix") & String.Empty)
            Else
                MyItemMaximumDiscount = 0
            End If
            ' Tax, MRP, excise and flag fields are reloaded only when the rate box is 0 or empty,
            ' or when the typed name differs from the bill name loaded last time. myItemName is
            ' updated further down, so re-entering the same item keeps any manual edits here.
            If Val(txtItemRate.Text) = 0 Or txtItemName.Text.Trim <> Trim(myItemName) Then
                ' Sale-side types S, R, W, O, L and V use the item's sale tax columns (saltax,
                ' taxl, salinex, sgstinex). All other types use the purchase columns (purtax,
                ' taxc, purinex, pgstinex).
                If mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L" Or mdistype(TFindex) = "V" Then
                    If txtType.Text = "LOCAL" Then
                        ' For a local GST sale the single tax box is 0 and the rate is split into
                        ' SGST and CGST. The number of decimals is DecimalGSTper. Example: sgst 9
                        ' with DecimalGSTper 2 shows "9.00".
                        If meAsGst = "yes" Then
                            txtItemDetailTax.Text = Format(0, "0." & New String("0", Setting.DecimalGSTper))
                            txtItemDetaiSGST.Text = Format(Val(row("sgst") & String.Empty), "0." & New String("0", Setting.DecimalGSTper))
                            txtItemDetaiCGST.Text = Format(Val(row("cgst") & String.Empty), "0." & New String("0", Setting.DecimalGSTper))
                            ' GST type maps "Taxable" to T, "Taxpaid" to P and anything else,
                            ' including empty, to E. Inclusive/exclusive maps "Inclusive S/R" to
                            ' IS, "Inclusive MRP" to IM and every other value to ES.
                            txtItemDetailTaxType.Text = IIf(Trim(row("gsttype") & String.Empty) = "Taxable", "T", IIf(Trim(row("gsttype") & String.Empty) = "Taxpaid", "P", "E"))
                            txtItemDetailTaxInEx.Text = IIf(Trim(row("sgstinex") & String.Empty) = "Inclusive S/R", "IS", IIf(Trim(row("sgstinex") & String.Empty) = "Inclusive MRP", "IM", IIf(Trim(row("sgstinex") & String.Empty) = "Exclusive S/R", "ES", "ES")))
                        Else
                            ' Without GST, the local sale tax percentage always shows two
                            ' decimals, whatever DecimalGSTper is.
                            txtItemDetailTax.Text = Format(row("saltax"), "0.00")

                            txtItemDetailTaxType.Text = IIf(row("taxl") = "Taxable", "T", IIf(row("taxl") = "Taxpaid", "P", "E"))
                            txtItemDetailTaxInEx.Text = IIf(row("salinex") = "Inclusive S/R", "IS", IIf(row("salinex") = "Inclusive MRP", "IM", IIf(row("salinex") = "Exclusive S/R", "ES", "ES")))
                        End If
                    ElseIf txtType.Text = "CENTRAL" Then
                        ' For central GST the whole rate goes in the tax box from igst and the
                        ' SGST and CGST boxes are zeroed. Without GST, a CENTRAL type leaves all
                        ' the tax boxes as they were.
                        If meAsGst = "yes" Then
                            txtItemDetailTax.Text = Format(Val(row("Igst") & String.Empty), "0." & New String("0", Setting.DecimalGSTper))
                            txtItemDetaiSGST.Text = Format(0, "0." & New String("0", Setting.DecimalGSTper))
                            txtItemDetaiCGST.Text = Format(0, "0." & New String("0", Setting.DecimalGSTper))
                            txtItemDetailTaxType.Text = IIf(Trim(row("gsttype") & String.Empty) = "Taxable", "T", IIf(Trim(row("gsttype") & String.Empty) = "Taxpaid", "P", "E"))
                            txtItemDetailTaxInEx.Text = IIf(Trim(row("sgstinex") & String.Empty) = "Inclusive S/R", "IS", IIf(Trim(row("sgstinex") & String.Empty) = "Inclusive MRP", "IM", IIf(Trim(row("sgstinex") & String.Empty) = "Exclusive S/R", "ES", "ES")))

                        End If

                    Else
                        ' Any other sale type takes the form-level tax percentage instead of the
                        ' item's own rate, but still takes the type and inclusive flags from the
                        ' item.
                        txtItemDetailTax.Text = Format(mySaleTypeTaxPer, "0.00")

                        txtItemDetailTaxType.Text = IIf(row("taxl") = "Taxable", "T", IIf(row("taxl") = "Taxpaid", "P", "E"))
                        txtItemDetailTaxInEx.Text = IIf(row("salinex") = "Inclusive S/R", "IS", IIf(row("salinex") = "Inclusive MRP", "IM", IIf(row("salinex") = "Exclusive S/R", "ES", "ES")))
                    End If
                Else
                    ' Purchase-side mirror of the sale block above. It reads pgstinex for GST and
                    ' purtax, taxc and purinex otherwise.
                    If txtType.Text = "LOCAL" Then
                        If meAsGst = "yes" Then
                            txtItemDetailTax.Text = Format(0, "0." & New String("0", Setting.DecimalGSTper))
                            txtItemDetaiSGST.Text = Format(Val(row("sgst") & String.Empty), "0." & New String("0", Setting.DecimalGSTper))
                            txtItemDetaiCGST.Text = Format(Val(row("cgst") & String.Empty), "0." & New String("0", Setting.DecimalGSTper))
                            txtItemDetailTaxType.Text = IIf(Trim(row("gsttype") & String.Empty) = "Taxable", "T", IIf(Trim(row("gsttype") & String.Empty) = "Taxpaid", "P", "E"))
                            txtItemDetailTaxInEx.Text = IIf(Trim(row("pgstinex") & String.Empty) = "Inclusive S/R", "IS", IIf(Trim(row("pgstinex") & String.Empty) = "Inclusive MRP", "IM", IIf(Trim(row("pgstinex") & String.Empty) = "Exclusive S/R", "ES", "ES")))
                        Else
                            ' Unlike the sale side, the non-GST purchase tax uses DecimalGSTper
                            ' places.
                            txtItemDetailTax.Text = Format(row("purtax"), "0." & New String("0", Setting.DecimalGSTper))

                            txtItemDetailTaxType.Text = IIf(row("taxc") = "Taxable", "T", IIf(row("taxc") = "Taxpaid", "P", "E"))
                            txtItemDetailTaxInEx.Text = IIf(row("purinex") = "Inclusive S/R", "IS", IIf(row("purinex") = "Inclusive MRP", "IM", IIf(row("purinex") = "Exclusive S/R", "ES", "ES")))
                        End If
                    ElseIf txtType.Text = "CENTRAL" Then
                        If meAsGst = "yes" Then
                            txtItemDetailTax.Text = Format(Val(row("igst") & String.Empty), "0." & New String("0", Setting.DecimalGSTper))
                            txtItemDetaiSGST.Text = Format(0, "0." & New String("0", Setting.DecimalGSTper))
                            txtItemDetaiCGST.Text = Format(0, "0." & New String("0", Setting.DecimalGSTper))
                            txtItemDetailTaxType.Text = IIf(Trim(row("gsttype") & String.Empty) = "Taxable", "T", IIf(Trim(row("gsttype") & String.Empty) = "Taxpaid", "P", "E"))
                            txtItemDetailTaxInEx.Text = IIf(Trim(row("pgstinex") & String.Empty) = "Inclusive S/R", "IS", IIf(Trim(row("pgstinex") & String.Empty) = "Inclusive MRP", "IM", IIf(Trim(row("pgstinex") & String.Empty) = "Exclusive S/R", "ES", "ES")))
                        End If

                    Else
                        txtItemDetailTax.Text = Format(mySaleTypeTaxPer, "0.00")

                        txtItemDetailTaxType.Text = IIf(row("taxc") = "Taxable", "T", IIf(row("taxc") = "Taxpaid", "P", "E"))
                        txtItemDetailTaxInEx.Text = IIf(row("purinex") = "Inclusive S/R", "IS", IIf(row("purinex") = "Inclusive MRP", "IM", IIf(row("purinex") = "Exclusive S/R", "ES", "ES")))
                    End If
                End If


                ' MRP comes from the batch row when rates are taken from batches, otherwise from
                ' the item master. It is formatted with Setting.Deci places and kept numerically
                ' in MyItemMrp for the refresh near the end.
                txtItemDetailLBT.Text = Format(Val(row("lbt") & String.Empty), "0.00")


                txtItemBatchMRP.Text = Format(Val(row("mrp") & String.Empty), "0." & New String("0", Setting.Deci))
                txtItemDetailMrp.Text = Format(Val(row("mrp") & String.Empty), "0." & New String("0", Setting.Deci))
                MyItemMrp = Val(row("mrp") & String.Empty)

                ' Claim fields are reset each time an item is loaded so that no claim carries over
                ' from the previous line.
                txtItemDetailClaimP.Text = "0.00"
                txtItemDetailClaimAmt.Text = "0.00"
                txtItemDetailClaimQty.Text = "0"

                ' The item's excise flag is copied as text. The excise rate is the item's own
                ' salexi when ExciseItemWise is "Y", otherwise the bill-level BED box value.
                txtExciseItemWise.Text = row("bedyn") & String.Empty
                If Setting.ExciseItemWise = "Y" Then
                    txtExciseItemWiseRate.Text = Format(Val(row("salexi") & String.Empty), "0." & New String("0", Setting.Deci))
                Else
                    txtExciseItemWiseRate.Text = Format(Val(txtBED.Text), "0." & New String("0", Setting.Deci))
                End If

                ' misc1 is read as a string of single-character flags by position. Mid returns ""
                ' when the string is shorter than the position, so a missing flag falls to the
                ' Else value. Position 1 "Y" means tax is charged on free quantity.
                If Mid(Trim(row("misc1") & Space(100)), 1, 1) = "Y" Then
                    txtTaxOnFree.Text = "YES"
                Else
                    txtTaxOnFree.Text = "NO"
                End If
                ' Position 3 "V" marks the item as VAT; anything else, including a missing
                ' character, means GST.
                If Mid(Trim(row("misc1") & Space(100)), 3, 1) = "V" Then
                    TxtVatGST.Text = "V"
                Else
                    TxtVatGST.Text = "G"
                End If

                txtExtraCharge.Text = Format(Val(row("extra") & String.Empty), "0." & New String("0", Setting.Deci))
                ' Position 2 "P" means the extra charge is per unit; otherwise it is a lump sum.
                If Mid(Trim(row("misc1") & Space(100)), 2, 1) = "P" Then
                    txtExtraOnUnit.Text = "PerUnit"
                Else
                    txtExtraOnUnit.Text = "LumSum"
                End If
                ' Position 4 "Q" means the rate is per quintal instead of per quantity.
                If Mid(Trim(row("misc1") & Space(100)), 4, 1) = "Q" Then
                    TxtRateOnBases.Text = "QUINTAL"
                Else
                    TxtRateOnBases.Text = "QTY"
                End If

                ' Position 5 gives the best-before unit, D for days or M for months, falling back
                ' to Setting.BestBeforeDayMonth. If neither gives D or M, the previous item's
                ' value is kept.
                If Mid(Trim(row("misc1") & Space(100)), 5, 1) = "D" Then
                    myItemBestBeforeType = "D"
                ElseIf Mid(Trim(row("misc1") & Space(100)), 5, 1) = "M" Then
                    myItemBestBeforeType = "M"
                ElseIf Setting.BestBeforeDayMonth = "D" Then
                    myItemBestBeforeType = "D"
                ElseIf Setting.BestBeforeDayMonth = "M" Then
                    myItemBestBeforeType = "M"
                End If
                ' The best-before period is the numeric value of the rackno2 column, in the unit
                ' chosen above.
                myItemBestBefore = Val(row("rackno2") & String.Empty)

                ' Only remarks 1 and 2 have item defaults, taken from misc5 and misc6; remarks 3
                ' to 8 are cleared for the new line.
                txtItemDetailRemark1.Text = Trim(row("misc5") & String.Empty)
                txtItemDetailRemark2.Text = Trim(row("misc6") & String.Empty)
                txtItemDetailRemark3.Text = ""
                txtItemDetailRemark4.Text = ""
                txtItemDetailRemark5.Text = ""
                txtItemDetailRemark6.Text = ""
                txtItemDetailRemark7.Text = ""
                txtItemDetailRemark8.Text = ""

                ' Both branches read mini and maxi. These come from the batch row in the
                ' batch-rate and optical or timber queries, and from the item's minimum and
                ' maximum otherwise.
                If InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" Then
                    myItemMin = Val(row("mini") & String.Empty)
                    myItemMax = Val(row("maxi") & String.Empty)
                Else
                    myItemMin = Val(row("mini") & String.Empty)
                    myItemMax = Val(row("maxi") & String.Empty)
                End If


            End If
            If Setting.ChangeSaleRateAtTheTimeOfPurchase <> "N" Then

                Dim rateonsalepur As String
                rateonsalepur = IIf(Setting.ChangeSaleRateOnBases_WhichRate = "A", "ratea", IIf(Setting.ChangeSaleRateOnBases_WhichRate = "B", "rateb", IIf(Setting.ChangeSaleRateOnBases_WhichRate = "C", "ratec", IIf(Setting.ChangeSaleRateOnBases_WhichRate = "D", "rated", IIf(Setting.ChangeSaleRateOnBases_WhichRate = "E", "ratee", IIf(Setting.ChangeSaleRateOnBases_WhichRate = "F", "ratef", IIf(Setting.ChangeSaleRateOnBases_WhichRate = "G", "rateg", IIf(Setting.ChangeSaleRateOnBases_WhichRate = "H", "rateh", IIf(Setting.ChangeSaleRateOnBases_WhichRate = "I", "ratei", IIf(Setting.ChangeSaleRateOnBases_WhichRate = "M", "mrp", IIf(Setting.ChangeSaleRateOnBases_WhichRate = "P", "prate", "ratea")))))))))))

                ' "P" is markup over purchase: (rate − prate) / prate × 100. Example: ratea 120
                ' with prate 100 gives 20.
                If Setting.ChangeSaleRateAtTheTimeOfPurchase = "P" Then

                    mySaleRateChangeOnPurchaseMrpBaseDifferenceA = ((Val(cds.Tables("rate").Rows(0).Item("ratea").ToString) - Val(cds.Tables("rate").Rows(0).Item("prate").ToString)) / Val(cds.Tables("rate").Rows(0).Item("prate").ToString)) * 100

                    mySaleRateChangeOnPurchaseMrpBaseDifferenceB = ((Val(cds.Tables("rate").Rows(0).Item("rateb").ToString) - Val(cds.Tables("rate").Rows(0).Item("prate").ToString)) / Val(cds.Tables("rate").Rows(0).Item("prate").ToString)) * 100
                    mySaleRateChangeOnPurchaseMrpBaseDifferenceC = ((Val(cds.Tables("rate").Rows(0).Item("ratec").ToString) - Val(cds.Tables("rate").Rows(0).Item("prate").ToString)) / Val(cds.Tables("rate").Rows(0).Item("prate").ToString)) * 100
                    mySaleRateChangeOnPurchaseMrpBaseDifferenceD = ((Val(cds.Tables("rate").Rows(0).Item("rated").ToString) - Val(cds.Tables("rate").Rows(0).Item("prate").ToString)) / Val(cds.Tables("rate").Rows(0).Item("prate").ToString)) * 100
                    mySaleRateChangeOnPurchaseMrpBaseDifferenceE = ((Val(cds.Tables("rate").Rows(0).Item("ratee").ToString) - Val(cds.Tables("rate").Rows(0).Item("prate").ToString)) / Val(cds.Tables("rate").Rows(0).Item("prate").ToString)) * 100
                    mySaleRateChangeOnPurchaseMrpBaseDifferenceF = ((Val(cds.Tables("rate").Rows(0).Item("ratef").ToString) - Val(cds.Tables("rate").Rows(0).Item("prate").ToString)) / Val(cds.Tables("rate").Rows(0).Item("prate").ToString)) * 100
                    mySaleRateChangeOnPurchaseMrpBaseDifferenceG = ((Val(cds.Tables("rate").Rows(0).Item("rateg").ToString) - Val(cds.Tables("rate").Rows(0).Item("prate").ToString)) / Val(cds.Tables("rate").Rows(0).Item("prate").ToString)) * 100
                    mySaleRateChangeOnPurchaseMrpBaseDifferenceH = ((Val(cds.Tables("rate").Rows(0).Item("rateh").ToString) - Val(cds.Tables("rate").Rows(0).Item("prate").ToString)) / Val(cds.Tables("rate").Rows(0).Item("prate").ToString)) * 100
                    mySaleRateChangeOnPurchaseMrpBaseDifferenceI = ((Val(cds.Tables("rate").Rows(0).Item("ratei").ToString) - Val(cds.Tables("rate").Rows(0).Item("prate").ToString)) / Val(cds.Tables("rate").Rows(0).Item("prate").ToString)) * 100

                ElseIf Setting.ChangeSaleRateAtTheTimeOfPurchase = "M" Then
                    ' "M" is the discount below MRP: (mrp − rate) / mrp × 100. Example: mrp 200
                    ' with ratea 150 gives 25.
                    mySaleRateChangeOnPurchaseMrpBaseDifferenceA = ((Val(cds.Tables("rate").Rows(0).Item("mrp").ToString) - Val(cds.Tables("rate").Rows(0).Item("ratea").ToString)) / Val(cds.Tables("rate").Rows(0).Item("mrp").ToString)) * 100
                    mySaleRateChangeOnPurchaseMrpBaseDifferenceB = ((Val(cds.Tables("rate").Rows(0).Item("mrp").ToString) - Val(cds.Tables("rate").Rows(0).Item("rateb").ToString)) / Val(cds.Tables("rate").Rows(0).Item("mrp").ToString)) * 100
                    mySaleRateChangeOnPurchaseMrpBaseDifferenceC = ((Val(cds.Tables("rate").Rows(0).Item("mrp").ToString) - Val(cds.Tables("rate").Rows(0).Item("ratec").ToString)) / Val(cds.Tables("rate").Rows(0).Item("mrp").ToString)) * 100
                    mySaleRateChangeOnPurchaseMrpBaseDifferenceD = ((Val(cds.Tables("rate").Rows(0).Item("mrp").ToString) - Val(cds.Tables("rate").Rows(0).Item("rated").ToString)) / Val(cds.Tables("rate").Rows(0).Item("mrp").ToString)) * 100
                    mySaleRateChangeOnPurchaseMrpBaseDifferenceE = ((Val(cds.Tables("rate").Rows(0).Item("mrp").ToString) - Val(cds.Tables("rate").Rows(0).Item("ratee").ToString)) / Val(cds.Tables("rate").Rows(0).Item("mrp").ToString)) * 100
                    mySaleRateChangeOnPurchaseMrpBaseDifferenceF = ((Val(cds.Tables("rate").Rows(0).Item("mrp").ToString) - Val(cds.Tables("rate").Rows(0).Item("ratef").ToString)) / Val(cds.Tables("rate").Rows(0).Item("mrp").ToString)) * 100
                    mySaleRateChangeOnPurchaseMrpBaseDifferenceG = ((Val(cds.Tables("rate").Rows(0).Item("mrp").ToString) - Val(cds.Tables("rate").Rows(0).Item("rateg").ToString)) / Val(cds.Tables("rate").Rows(0).Item("mrp").ToString)) * 100
                    mySaleRateChangeOnPurchaseMrpBaseDifferenceH = ((Val(cds.Tables("rate").Rows(0).Item("mrp").ToString) - Val(cds.Tables("rate").Rows(0).Item("rateh").ToString)) / Val(cds.Tables("rate").Rows(0).Item("mrp").ToString)) * 100
                    mySaleRateChangeOnPurchaseMrpBaseDifferenceI = ((Val(cds.Tables("rate").Rows(0).Item("mrp").ToString) - Val(cds.Tables("rate").Rows(0).Item("ratei").ToString)) / Val(cds.Tables("rate").Rows(0).Item("mrp").ToString)) * 100

                End If

            End If


            ' The code box shows the item's name column while the name box shows its billname.
            ' These run outside the tax block, so they refresh on every successful load.
            txtItemCode.Text = Trim(cds.Tables("rate").Rows(0).Item("name").ToString)
            myItemCodeName = Trim(cds.Tables("rate").Rows(0).Item("name").ToString)
            txtItemName.Text = Trim(cds.Tables("rate").Rows(0).Item("billname").ToString)
            ' The packing column comes from the batch row in batch mode and from the item master
            ' when batches are not asked.
            txtItemPacking.Text = Trim(cds.Tables("rate").Rows(0).Item("packing") & String.Empty)

            ' The info labels show the bill name and the MRP of the fetched row, formatted with
            ' Setting.Deci places.
            lblInfo1.Text = Trim(cds.Tables("rate").Rows(0).Item("billname").ToString)
            lblInfo5.Text = Format(Val(row("mrp") & String.Empty), "0." & New String("0", Setting.Deci))


            ' This bill name is what the next call compares with the typed name to decide whether
            ' the tax block is reloaded.
            myItemName = Trim(cds.Tables("rate").Rows(0).Item("billname").ToString)
            myItemDecimal = Trim(cds.Tables("rate").Rows(0).Item("decimal").ToString)

            ' The batch text is captured before the batch box may be overwritten below, so the
            ' refill test can see whether the batch changed.
            myPrevBatch = txtItemBatch.Text.Trim
            ' This is the same batch test as the query selection, so batchno, exp and mfd exist in
            ' the row whenever they are read here.
            If (Trim(Setting.Askbatch) = "Y" And MyBatch <> "new" And (mdistype(TFindex) <> "V" And mdistype(TFindex) <> "X" And mdistype(TFindex) <> "v")) _
                Or (Trim(Setting.Askbatch) = "Y" And MyBatch <> "new" And Setting.BatchInOrder = "Y" And (mdistype(TFindex) = "V" Or mdistype(TFindex) = "X" Or mdistype(TFindex) = "v")) Then
                txtItemBatch.Text = Trim(cds.Tables("rate").Rows(0).Item("batchno").ToString)
                ' Expiry is shown as dd-MM-yyyy or MM-yyyy depending on ExpiryInDateFormat. A null
                ' or non-date value leaves the box unchanged. The manufacture date below follows
                ' the same pattern with MfdInDateFormat.
                If Not IsDBNull(cds.Tables("rate").Rows(0).Item("exp")) AndAlso IsDate(cds.Tables("rate").Rows(0).Item("exp")) Then
                    If Setting.ExpiryInDateFormat = "Y" Then
                        txtItemExpMonth.Text = Format(cds.Tables("rate").Rows(0).Item("exp"), "dd-MM-yyyy")
                    Else
                        txtItemExpMonth.Text = Format(cds.Tables("rate").Rows(0).Item("exp"), "MM-yyyy")
                    End If
                End If
                If Not IsDBNull(cds.Tables("rate").Rows(0).Item("mfd")) AndAlso IsDate(cds.Tables("rate").Rows(0).Item("mfd")) Then
                    If Setting.MfdInDateFormat = "Y" Then
                        txtItemMfgMonth.Text = Format(cds.Tables("rate").Rows(0).Item("mfd"), "dd-MM-yyyy")
                    Else
                        txtItemMfgMonth.Text = Format(cds.Tables("rate").Rows(0).Item("mfd"), "MM-yyyy")
                    End If
                End If
            End If

            ' All nine rates plus the purchase and last purchase rates are kept in form fields,
            ' independent of which one became the working rate.
            myItemRateA = Val(cds.Tables("rate").Rows(0).Item("rateA").ToString)
            myItemRateB = Val(cds.Tables("rate").Rows(0).Item("rateB").ToString)
            myItemRateC = Val(cds.Tables("rate").Rows(0).Item("rateC").ToString)
            myItemRateD = Val(cds.Tables("rate").Rows(0).Item("rateD").ToString)
            myItemRateE = Val(cds.Tables("rate").Rows(0).Item("rateE").ToString)
            myItemRateF = Val(cds.Tables("rate").Rows(0).Item("rateF").ToString)
            myItemRateG = Val(cds.Tables("rate").Rows(0).Item("rateG").ToString)
            myItemRateH = Val(cds.Tables("rate").Rows(0).Item("rateH").ToString)
            myItemRateI = Val(cds.Tables("rate").Rows(0).Item("rateI").ToString)
            myItemPrate = Val(cds.Tables("rate").Rows(0).Item("prate").ToString)
            myItemLPRate = Val(cds.Tables("rate").Rows(0).Item("lprate").ToString)

            ' The schedule and narcotic markers are kept trimmed as text.
            myItemSchH = Trim(cds.Tables("rate").Rows(0).Item("schh").ToString)
            myItemNarco = Trim(cds.Tables("rate").Rows(0).Item("narco").ToString)
            myItemSchH1 = Trim(cds.Tables("rate").Rows(0).Item("schh1").ToString)

            myItemUnit = cds.Tables("rate").Rows(0).Item("unit").ToString
            myItemUnit2 = cds.Tables("rate").Rows(0).Item("unit2").ToString
            myItemRackno = cds.Tables("rate").Rows(0).Item("rackno").ToString
            myItemSecondName = cds.Tables("rate").Rows(0).Item("secondName").ToString
            myItemSec1 = cds.Tables("rate").Rows(0).Item("sec1").ToString
            myItemSec2 = cds.Tables("rate").Rows(0).Item("sec2").ToString
            myItemSec3 = cds.Tables("rate").Rows(0).Item("sec3").ToString
            myItemSec4 = cds.Tables("rate").Rows(0).Item("sec4").ToString
            myItemSec5 = cds.Tables("rate").Rows(0).Item("sec5").ToString
            myItemSec6 = cds.Tables("rate").Rows(0).Item("sec6").ToString
            myItemSec7 = cds.Tables("rate").Rows(0).Item("sec7").ToString
            myItemSec8 = cds.Tables("rate").Rows(0).Item("sec8").ToString
            ' Group codes are kept as strings; ToString already turns DBNull into "".
            myItemGcode = cds.Tables("rate").Rows(0).Item("gcode").ToString & String.Empty
            myItemGcode2 = cds.Tables("rate").Rows(0).Item("gcode2").ToString & String.Empty
            myItemGcode3 = cds.Tables("rate").Rows(0).Item("gcode3").ToString & String.Empty


        Else
            ' Nothing was found for the item code, so only the visibility reset happens. The
            ' refill below then uses the form-level values left from the previous item.
            If VISI = False Then


                VISIBLETEXT()
            End If
        End If

        ' The rate and discounts are rewritten when the rate is empty, the item differs from the
        ' grid row's code, rates depend on quantity, or batch mode is on and the batch text
        ' changed. Example: reselecting the same item on the same row with 105 typed keeps 105.
        If Val(txtItemRate.Text) = 0 Or preID <> MyItemCode Or Setting.RateOnQtyBases = "Y" Or (Setting.Askbatch = "Y" And myPrevBatch <> txtItemBatch.Text.Trim) Then
            ' Sales add the party hike percentage and use DecimalSales places. Example: rate 200
            ' with hike 5 gives "210.00". The cost box shows the last purchase rate.
            If mdistype(TFindex) = "S" Then
                txtItemRate.Text = Format(MyItemSrate + MyItemSrate * MyPartyHikeRate / 100, "0." & New String("0", Setting.DecimalSales))
                txtItemCost.Text = Format(myItemLPRate, "0." & New String("0", Setting.DecimalSales))


            ElseIf mdistype(TFindex) = "P" Then
                ' Purchases take the working rate as it is (already prate for type P), with
                ' DecimalPurchase places.
                txtItemRate.Text = Format(MyItemSrate, "0." & New String("0", Setting.DecimalPurchase))


            ElseIf mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L" Or mdistype(TFindex) = "V" Then
                ' Issue-type documents B, Q, O, L and V apply the party hike like sales but use
                ' DecimalIssues places. Receipt types R, W, C, D and X below take the rate as it
                ' is with DecimalReceives places. Any other type leaves the rate box unchanged.
                txtItemRate.Text = Format(MyItemSrate + MyItemSrate * MyPartyHikeRate / 100, "0." & New String("0", Setting.DecimalIssues))
            ElseIf mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D" Or mdistype(TFindex) = "X" Then
                txtItemRate.Text = Format(MyItemSrate, "0." & New String("0", Setting.DecimalReceives))

            End If
            ' ItemDisc "2" fills both discount boxes and "1" fills only the first. Any other value
            ' leaves both boxes unchanged.
            If Setting.ItemDisc = "2" Then
                txtItemDis1.Text = Format(MyItemDisc1, "0." & New String("0", myDecimalDiscount))
                txtItemDis2.Text = Format(MyItemDisc2, "0." & New String("0", myDecimalDiscount))
            ElseIf Setting.ItemDisc = "1" Then
                txtItemDis1.Text = Format(MyItemDisc1, "0." & New String("0", myDecimalDiscount))
            End If

            ' Volume discount boxes are filled for every type when VolumeDisAsk is "Y", for
            ' sale-side types when it is "S", and for purchase-side types when it is "P". Each box
            ' also needs its own VolumeDis setting to be other than "N".
            If Setting.VolumeDisAsk = "Y" Or (Setting.VolumeDisAsk = "S" And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L")) _
                Or (Setting.VolumeDisAsk = "P" And (mdistype(TFindex) = "P" Or mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D")) Then
                If Setting.VolumeDis1 <> "N" Then
                    txtVDis1.Text = Format(MyItemVdis1, "0.00")
                End If
                If Setting.VolumeDis2 <> "N" Then
                    txtVDis2.Text = Format(MyItemVdis2, "0.00")
                End If
            End If
        End If

        ' Both MRP boxes are always refreshed with two decimals, replacing the Setting.Deci
        ' formatting applied to the batch MRP box in the tax block.
        txtItemMrp.Text = Format(MyItemMrp, "0.00")
        txtItemBatchMRP.Text = Format(MyItemMrp, "0.00")

        ' An item name starting with "@@@" or "###" marks a free-text item: the name box is
        ' cleared, unlocked and focused so the user types the description.
        If Mid(myItemCodeName & String.Empty, 1, 3) = "@@@" Or Mid(myItemCodeName & String.Empty, 1, 3) = "###" Then
            txtItemName.Text = ""
            txtItemName.ReadOnly = False
            txtItemName.Focus()

        Else
            txtItemName.ReadOnly = True
            ' A "$$$" prefix sends the user straight to the rate box; the name stays locked.
            If Mid(myItemCodeName & String.Empty, 1, 3) = "$$$" Then
                txtItemRate.Focus()

            Else


                ' The inverse of the batch test: the user chose to enter a new batch. The batch
                ' detail panel is enabled and focus goes to the field that defines the batch for
                ' this company type.
                If (Trim(Setting.Askbatch) = "Y" And MyBatch = "new" And (mdistype(TFindex) <> "V" And mdistype(TFindex) <> "X" And mdistype(TFindex) <> "v")) _
                Or (Trim(Setting.Askbatch) = "Y" And MyBatch = "new" And Setting.BatchInOrder = "Y" And (mdistype(TFindex) = "V" Or mdistype(TFindex) = "X" Or mdistype(TFindex) = "v")) Then
                    panelItemBatchDetail.Enabled = True
                    ' Optical companies with power enabled define the batch by power, so the power
                    ' panel opens with focus on sph and the batch box disabled.
                    If InStr(comptype, "OPTICALS") > 0 Then
                        If Setting.OpticalPower = "Y" Then
                            panelOptical.Enabled = True
                            txtItemBatch.Enabled = False
                            txtSph.Enabled = True
                            txtSph.Focus()
                        Else
                            ' For sale ("S") or "L" documents with a positive BarcodeQty, the
                            ' quantity is prefilled. The user is then asked for an item-wise
                            ' salesman if SalManItemWise is "B", "I" for S or R, or "R" for P;
                            ' otherwise SaveItemInDis saves the line at once. Example: BarcodeQty
                            ' 1, type S, SalManItemWise "N" saves with quantity 1.
                            If (Setting.BarcodeWaitQty = "Y" Or UserPower.BarcodeWaitQty = "Y") And Val(Setting.BarcodeQty) > 0 And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "L") Then
                                txtItemQty.Text = Format(Val(Setting.BarcodeQty), "0." & New String("0", Setting.Deci))
                                If (Setting.SalManItemWise = "B" Or ((mdistype(TFindex) = "S" Or mdistype(TFindex) = "R") And Setting.SalManItemWise = "I")) Or (mdistype(TFindex) = "P" And Setting.SalManItemWise = "R") Then
                                    shado("itemwise")
                                    txtItemWiseSalMan.Focus()
                                Else
                                    SaveItemInDis()
                                End If
                            ElseIf Setting.MultiUnitBill = "Y" Then
                                ' In touch POS mode the main quantity box is always used.
                                ' Otherwise WaitOnUnit "2" focuses the second unit box when it is
                                ' visible.
                                If Setting.WaitOnUnit = "2" And meAsPosTouch = True Then

                                    txtItemQty.Focus()
                                ElseIf Setting.WaitOnUnit = "2" And txtItemQty1.Visible = True Then
                                    txtItemQty1.Focus()
                                Else
                                    txtItemQty.Focus()
                                End If
                            Else
                                txtItemQty.Focus()
                            End If
                        End If

                    ElseIf comptype = "TIMBER MERCHANT" Then
                        ' Timber items with AskItemWiseBatch "Y" and no secondary detail go
                        ' straight to quantity. All others open the timber panel with focus on
                        ' width.
                        If Setting.AskItemWiseBatch = "Y" And myItemSecondryDetail = "NO" Then
                            If Setting.MultiUnitBill = "Y" Then
                                If Setting.WaitOnUnit = "2" And txtItemQty1.Visible = True Then
                                    txtItemQty1.Focus()
                                Else
                                    txtItemQty.Focus()
                                End If
                            Else
                                txtItemQty.Focus()
                            End If
                        Else
                            panelTimber.Enabled = True
                            txtItemBatch.Enabled = False
                            txtWidth.Enabled = True
                            txtWidth.Focus()
                        End If

                    Else

                        ' The same shortcut applies for other companies; otherwise the batch box
                        ' is enabled for typing a new batch.
                        If Setting.AskItemWiseBatch = "Y" And myItemSecondryDetail = "NO" Then
                            If Setting.MultiUnitBill = "Y" Then
                                If Setting.WaitOnUnit = "2" And txtItemQty1.Visible = True Then
                                    txtItemQty1.Focus()
                                Else
                                    txtItemQty.Focus()
                                End If
                            Else
                                txtItemQty.Focus()
                            End If

                        Else

                            ' With Withitemintransaction "M" the new batch is prefilled with the
                            ' MRP at two decimals.
                            If Setting.Withitemintransaction = "M" Then
                                txtItemBatch.Text = Format(MyItemMrp, "0.00")
                            End If
                            txtItemBatch.Enabled = True
                            txtItemBatch.Focus()
                        End If

                    End If
                Else
                    ' An existing batch was selected: the power boxes are filled from the values
                    ' used for the lookup before the quantity or barcode steps.
                    If InStr(comptype, "OPTICALS") > 0 Then


                        txtSph.Text = myOptiSph
                        txtCyl.Text = myOptiCyl
                        txtAxis.Text = myOptiAxis
                        txtAdd.Text = myOptiAdd
                        ' Unlike the plain path below, this optical path ignores meAutoReSave and
                        ' overwrites any quantity already typed. WaitOnUnit "2" puts the barcode
                        ' quantity in the second unit box.
                        If (Setting.BarcodeWaitQty = "Y" Or UserPower.BarcodeWaitQty = "Y") And Val(Setting.BarcodeQty) > 0 And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "L") Then
                            If Setting.WaitOnUnit = "2" Then
                                txtItemQty1.Text = Format(Val(Setting.BarcodeQty), "0." & New String("0", Setting.Deci))
                            Else
                                txtItemQty.Text = Format(Val(Setting.BarcodeQty), "0." & New String("0", Setting.Deci))
                            End If
                            If (Setting.SalManItemWise = "B" Or ((mdistype(TFindex) = "S" Or mdistype(TFindex) = "R") And Setting.SalManItemWise = "I")) Or (mdistype(TFindex) = "P" And Setting.SalManItemWise = "R") Then
                                shado("itemwise")
                                txtItemWiseSalMan.Focus()
                            Else
                                SaveItemInDis()
                            End If
                        ElseIf Setting.MultiUnitBill = "Y" Then
                            If Setting.WaitOnUnit = "2" And txtItemQty1.Visible = True Then
                                txtItemQty1.Focus()
                            Else
                                txtItemQty.Focus()
                            End If
                        Else
                            txtItemQty.Focus()

                        End If
                    ElseIf comptype = "TIMBER MERCHANT" Then


                        ' For timber an existing batch still reloads all four dimension boxes and
                        ' returns focus to width for review.
                        txtWidth.Text = myTimberWtQty
                        txtHeight.Text = myTimberHtQty
                        txtLength.Text = myTimberLnQty

                        txtPcs.Text = myTimberPcsQty
                        txtWidth.Focus()
                    Else
                        ' The barcode shortcut is skipped while meAutoReSave is "yes", so
                        ' re-saving doesn't add lines on its own.
                        If (meAutoReSave <> "yes" AndAlso (Setting.BarcodeWaitQty = "Y" Or UserPower.BarcodeWaitQty = "Y")) And Val(Setting.BarcodeQty) > 0 And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "L") Then
                            ' The barcode quantity only fills an empty or zero box, keeping a
                            ' quantity already entered for this line.
                            If Val(txtItemQty.Text) = 0 Then
                                txtItemQty.Text = Format(Val(Setting.BarcodeQty), "0." & New String("0", Setting.Deci))
                            End If
                            If (Setting.SalManItemWise = "B" Or ((mdistype(TFindex) = "S" Or mdistype(TFindex) = "R") And Setting.SalManItemWise = "I")) Or (mdistype(TFindex) = "P" And Setting.SalManItemWise = "R") Then
                                ' While a listed line is being modified, the salesman prompt is
                                ' skipped and focus is left where it is.
                                If myListModify = False Then
                                    shado("itemwise")
                                    txtItemWiseSalMan.Focus()

                                End If
                            Else
                                SaveItemInDis()
                            End If
                        ElseIf Setting.MultiUnitBill = "Y" Then
                            ' Same unit-box choice as the optical path: touch POS uses the main
                            ' box, otherwise WaitOnUnit "2" picks the second box when it is
                            ' visible.
                            If Setting.WaitOnUnit = "2" And meAsPosTouch = True Then

                                txtItemQty.Focus()
                            ElseIf Setting.WaitOnUnit = "2" And txtItemQty1.Visible = True Then
                                txtItemQty1.Focus()
                            Else
                                txtItemQty.Focus()
                            End If
                        Else
                            txtItemQty.Focus()
                        End If
                    End If
                End If
            End If

        End If
        ' The previous dealings with this party for this item are loaded for sale-side types when
        ' OldDealIssue is "Y", and for purchase-side types when OldDealReceive is "Y". Types V and
        ' X load nothing.
        If (mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L") And Setting.OldDealIssue = "Y" Then
            OldDeal_DGV_LOAD(MyPartyCode, MyItemCode)
        ElseIf (mdistype(TFindex) = "P" Or mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D") And Setting.OldDealReceive = "Y" Then
            OldDeal_DGV_LOAD(MyPartyCode, MyItemCode)
        End If


    End Sub

End Class
