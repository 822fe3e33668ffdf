' Builds one ItemClass from the in-memory item table. It looks up the row whose code matches,
' copies its columns into the item and into the item's nested tax, rate and balance objects, and
' then adds one balance entry for each store listed in the support table. Text columns pass
' through string concatenation so that null cells become empty text, and numeric columns go
' through Val so that blank or null cells become zero. Only the first matching row is read.
' itemDt, dtSupportAll and compid must be filled before the call.
Partial Module item_module
    ''' <summary>
    ''' The code is turned into text for a DataTable filter, so 1001 gives "code=1001". A code that
    ''' matches no row yields an ItemClass whose fields keep their defaults, and Compcode is also
    ''' left unset.
    ''' </summary>
    Function GetItemDetailsAsClass(code As Double) As ItemClass
        Dim item As New ItemClass
        ' Select returns every matching row as an array. When the array is empty, the loop body
        ' never runs.
        Dim R() As DataRow = itemDt.Select("code=" & code)
        For Each R1 As DataRow In R
            ' The company id comes from compid, not from the row, so every item is stamped with
            ' the current company.
            item.Compcode = compid
            item.Code = R1("code")
            ' Concatenating with String.Empty turns a DBNull cell into "" instead of failing on
            ' conversion, and turns any other value into its text form.
            item.Status = R1("status") & String.Empty
            item.Online = R1("online") & String.Empty
            item.CodeName = R1("name") & String.Empty
            item.Barcode = R1("barcode") & String.Empty
            item.Barcode2 = R1("barcode2") & String.Empty
            item.Billname = R1("billname") & String.Empty
            item.Product = R1("product") & String.Empty
            item.Packing = R1("packing") & String.Empty
            item.Unit = R1("unit") & String.Empty
            item.Unit2 = R1("unit2") & String.Empty

            item.Decimal = R1("decimal") & String.Empty
            item.Smscode = R1("smscode") & String.Empty
            ' Val reads the leading number of the text and ignores the rest. So "12.5 kg" gives
            ' 12.5, and "" (from a null cell) gives 0.
            item.Minimum = Val(R1("minimum") & String.Empty)
            item.Maximum = Val(R1("maximum") & String.Empty)
            item.Pack = Val(R1("pack") & String.Empty)
            item.Rackno = R1("rackno") & String.Empty
            ' Writing into item.Taxes, and later into Rates, Balances and StoreBalance, needs
            ' those nested objects to exist already, because this method never creates them.
            item.Taxes.Taxl = R1("taxl") & String.Empty
            item.Taxes.Saltax = Val(R1("saltax") & String.Empty)
            item.Taxes.Salinex = R1("salinex") & String.Empty

            item.Taxes.Taxc = R1("taxc") & String.Empty
            item.Taxes.Purtax = Val(R1("purtax") & String.Empty)
            item.Taxes.Purinex = R1("purinex") & String.Empty
            item.Taxes.Gsttype = R1("gsttype") & String.Empty
            item.Taxes.Sgst = Val(R1("sgst") & String.Empty)
            item.Taxes.Cgst = Val(R1("cgst") & String.Empty)
            item.Taxes.Igst = Val(R1("igst") & String.Empty)
            item.Taxes.Sgstinex = R1("sgstinex") & String.Empty
            item.Taxes.Pgstinex = R1("pgstinex") & String.Empty
            item.Taxes.Itemtype = R1("itemtype") & String.Empty
            item.Taxes.Hsn = R1("hsn") & String.Empty

            item.Rates.Mrp = Val(R1("mrp") & String.Empty)
            item.Rates.Prate = Val(R1("prate") & String.Empty)
            item.Rates.Lprate = Val(R1("lprate") & String.Empty)
            item.Rates.Ratea = Val(R1("rateA") & String.Empty)
            item.Rates.Rateb = Val(R1("rateB") & String.Empty)
            item.Rates.Ratec = Val(R1("rateC") & String.Empty)
            item.Rates.Rated = Val(R1("rateD") & String.Empty)
            item.Rates.Ratee = Val(R1("rateE") & String.Empty)
            item.Rates.Ratef = Val(R1("rateF") & String.Empty)
            item.Rates.Rateg = Val(R1("rateG") & String.Empty)
            item.Rates.Rateh = Val(R1("rateH") & String.Empty)
            item.Rates.Ratei = Val(R1("rateI") & String.Empty)
            item.Lbt = Val(R1("lbt") & String.Empty)
            item.Schh = R1("schh") & String.Empty
            item.Narco = R1("narco") & String.Empty
            item.Schh1 = R1("schh1") & String.Empty


            item.Ceby = R1("ceby") & String.Empty
            item.Cedt = R1("cedt") & String.Empty
            item.Cmby = R1("cmby") & String.Empty
            item.Cmdt = R1("cmdt") & String.Empty
            item.Edt = R1("edt") & String.Empty
            item.Tqty = R1("tqty") & String.Empty
            item.Gcode = R1("gcode") & String.Empty
            item.Gcode2 = R1("gcode2") & String.Empty
            item.Gcode3 = R1("gcode3") & String.Empty
            item.TerHed = R1("terhed") & String.Empty
            item.Images = R1("images") & String.Empty


            item.Balances.Opening = Val(R1("opening") & String.Empty)
            item.Balances.Balance = Val(R1("balance") & String.Empty)

            item.Balances.Freeope = Val(R1("freeope") & String.Empty)
            item.Balances.Freebal = Val(R1("freebal") & String.Empty)

            item.Balances.O_y = Val(R1("O_y") & String.Empty)
            item.Balances.B_y = Val(R1("B_y") & String.Empty)
            item.Balances.O_a = Val(R1("O_a") & String.Empty)
            item.Balances.O_b = Val(R1("O_b") & String.Empty)
            item.Balances.O_c = Val(R1("O_c") & String.Empty)
            item.Balances.O_d = Val(R1("O_d") & String.Empty)

            item.Balances.B_a = Val(R1("B_a") & String.Empty)
            item.Balances.B_b = Val(R1("B_b") & String.Empty)
            item.Balances.B_c = Val(R1("B_c") & String.Empty)
            item.Balances.B_d = Val(R1("B_d") & String.Empty)

            item.Balances.Fo_a = Val(R1("Fo_a") & String.Empty)
            item.Balances.Fo_b = Val(R1("Fo_b") & String.Empty)
            item.Balances.Fo_c = Val(R1("Fo_c") & String.Empty)
            item.Balances.Fo_d = Val(R1("Fo_d") & String.Empty)
            item.Balances.Fb_a = Val(R1("Fb_a") & String.Empty)
            item.Balances.Fb_b = Val(R1("Fb_b") & String.Empty)
            item.Balances.Fb_c = Val(R1("Fb_c") & String.Empty)
            item.Balances.Fb_d = Val(R1("Fb_d") & String.Empty)

            item.SecondType = R1("secondtype") & String.Empty
            item.SecondName = R1("secondname") & String.Empty
            item.Sec1 = R1("sec1") & String.Empty
            item.Sec2 = R1("sec2") & String.Empty
            item.Sec3 = R1("sec3") & String.Empty
            item.Sec4 = R1("sec4") & String.Empty
            item.Sec5 = R1("sec5") & String.Empty
            item.Sec6 = R1("sec6") & String.Empty
            item.Sec7 = R1("sec7") & String.Empty
            item.Sec8 = R1("sec8") & String.Empty
            item.Sec9 = R1("sec9") & String.Empty
            item.Sec10 = R1("sec10") & String.Empty

            item.Syncs = R1("syncs") & String.Empty
            item.Fixdis = Val(R1("Fixdis") & String.Empty)
            item.Fixdis1 = Val(R1("fixdis1") & String.Empty)
            item.Salvdis = Val(R1("salvdis") & String.Empty)
            item.Salvdis1 = Val(R1("salvdis1") & String.Empty)

            item.Saldis = Val(R1("saldis") & String.Empty)
            item.Onqty = Val(R1("Onqty") & String.Empty)
            item.Salfix = Val(R1("salfix") & String.Empty)
            item.Halfsche = R1("halfsche") & String.Empty
            item.Purdis = Val(R1("Purdis") & String.Empty)
            item.Deal = Val(R1("deal") & String.Empty)
            item.Free = Val(R1("Free") & String.Empty)
            item.QtrSche = R1("QtrSche") & String.Empty
            item.Bedyn = R1("bedyn") & String.Empty
            item.Salexi = Val(R1("salexi") & String.Empty)
            item.Misc1 = R1("misc1") & String.Empty
            item.Misc5 = R1("misc5") & String.Empty
            item.Misc6 = R1("misc6") & String.Empty
            ' Rackno2 goes through Val and so holds a number, unlike Rackno above, which is kept
            ' as text.
            item.Rackno2 = Val(R1("rackno2") & String.Empty)
            item.ImgServer = R1("imgserver") & String.Empty

            item.Extra = Val(R1("extra") & String.Empty)

            ' Any exception inside this block ends the store loop without an error, for example
            ' when a store code has no matching column in itemDt. Stores already added stay in the
            ' list, and the item is still returned.
            Try
                ' Stores are the support rows of group GODWON other than codes Z and Y. They are
                ' sorted by scode, so StoreBalance follows code order.
                Dim storels() As DataRow = dtSupportAll.Select("sgcode='GODWON' and scode<>'Z' and scode<>'Y'", "scode")
                For Each SR As DataRow In storels
                    Dim store As New StoreWiseItemBalanceClass
                    store.Store = SR("scode") & String.Empty
                    ' Each store's balances sit in columns named by a prefix plus the store code.
                    ' For store "A" these are sto_A, stof_A, stq_A and stf_A.
                    store.STO = Val(R1("sto_" & SR("scode")) & String.Empty)
                    store.STOF = Val(R1("stof_" & SR("scode")) & String.Empty)
                    store.STQ = Val(R1("stq_" & SR("scode")) & String.Empty)
                    store.STF = Val(R1("stf_" & SR("scode")) & String.Empty)
                    item.StoreBalance.Add(store)
                Next
            Catch ex As Exception

            End Try

            ' Leaves after the first matching row, so any further rows with the same code in
            ' itemDt are ignored.
            Exit For
        Next
        ' Returns the item filled from the first matching row, or a default item when no row
        ' matched.
        Return item
    End Function

End Module
