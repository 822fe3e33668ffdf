' Fills the shared variAble collection with named print values for one voucher's header and
' footer, keyed by names such as BH_PARTYN or BF_TOTQTY. It takes the voucher header row from
' printDtMdis or the mdis table and finds the party in ledgermodule.dtLedger, adding consignee and
' buyer rows for TRANSPORT companies. It then derives money totals and quantity counters from the
' item lines in disDs. The quantity counters and MRP products are module-level fields, not locals,
' so their values outlive the call. Keys are added in stages marked by a level counter, and one
' Catch turns any failure into a message naming the stage reached.
Imports System.Data.OleDb

Partial Module LaserFormatModule

    ''' <summary>
    ''' This method does not assign vchno; it only passes it on to getTotal_VolumeDiscount. The
    ''' voucher itself is found through printDtMdis, mdisDs and myVcn. Nothing is returned: the
    ''' results are the keys left in variAble and the module-level totals updated on the way.
    ''' </summary>
    Public Sub get_Variables_value_HEADER_LASER_Dictionary(ByRef vchno As Double)

        ' level records the last stage reached, from 0 to 9, so the Catch message can say roughly
        ' where a failure happened. It is raised by hand between blocks, so a key added later
        ' reports whatever stage precedes it.
        Dim level As Integer = 0
        ' The connection, table and command locals are reused by both the ledger-balance query and
        ' the customer query further down. Each use opens a fresh connection and closes it after
        ' the adapter Fill. bookname is reused the same way, first for the balance text and later
        ' for the product name.
        Dim connect As OleDbConnection
        Dim pdt As DataTable
        Dim pcommand As OleDbCommand
        Dim bookname As String
        Dim pcs_to_write As String
        Dim aft_final_pcs As String
        Try

            pcs_to_write = String.Empty
            aft_final_pcs = String.Empty
            Dim RowPrinted As Boolean
            ' myTrow6 is the voucher header row that most later keys read from. printDtMdis wins
            ' when it has a row; otherwise the first row of the mdis table is used. If that table
            ' is also empty, Rows(0) throws and the Catch reports level 0.
            Dim myTrow6 As DataRow = If(printDtMdis.Rows.Count = 0, mdisDs.Tables("mdis").Rows(0), printDtMdis.Rows(0))
            Dim myTrow5 As DataRow
            ' The party ledger row must exist before anything prints, so a miss reloads
            ' ledgermodule.dtLedger through dataTable_Ledgers and searches again. The loop ends
            ' when a row whose id matches codep is found; if it is still missing after one reload,
            ' an exception is raised. Rows(0) throws on an empty ledger
            ' table, which the Catch reports at level 0.
            Dim LedgerReloaded As Boolean = False
            Do
                myTrow5 = ledgermodule.dtLedger.Rows(0)
                RowPrinted = False
                ' The filter quotes codep as text, and Exit For keeps the first matching row. When
                ' none matches, myTrow5 is left as the ledger's first row, but RowPrinted stays
                ' False, so the loop goes on to reload or throw.
                For Each drDist As DataRow In ledgermodule.dtLedger.Select("id='" & myTrow6.Item("codep") & "' ")
                    myTrow5 = drDist
                    RowPrinted = True
                    Exit For
                Next
                If RowPrinted = True Then
                    Exit Do
                End If
                If LedgerReloaded = True Then
                    Throw New Exception("Party ledger " & myTrow6.Item("codep").ToString & " not found")
                End If


                ledgermodule.dataTable_Ledgers()
                LedgerReloaded = True
            Loop

            ' Consignee and buyer rows start as the ledger's first row purely as placeholders. The
            ' keys built later read them only when the matching Printed flag has become True, so
            ' the placeholder values never reach variAble.
            Dim ConsigneeRowPrinted As Boolean = False
            Dim BuyerRowPrinted As Boolean = False
            Dim ConsigneeTrow As DataRow = ledgermodule.dtLedger.Rows(0)
            Dim BuyerTrow As DataRow = ledgermodule.dtLedger.Rows(0)

            ' The consignee (by ccode) and buyer (by dcode) ledger rows are looked up only when
            ' comptype contains TRANSPORT. For other company types both flags stay False, so the
            ' consignee and buyer keys fall back to the gene fields of the header row.
            If InStr(comptype, "TRANSPORT") > 0 Then

                For Each drDist As DataRow In ledgermodule.dtLedger.Select("id='" & myTrow6.Item("ccode") & "' ")
                    ConsigneeTrow = drDist
                    ConsigneeRowPrinted = True
                    Exit For
                Next


                For Each drDist As DataRow In ledgermodule.dtLedger.Select("id='" & myTrow6.Item("dcode") & "' ")
                    BuyerTrow = drDist
                    BuyerRowPrinted = True
                    Exit For
                Next


            End If


            Dim mySubTot As Double = 0
            Dim mySubTot1 As Double = 0
            Dim mySubTot2 As Double = 0
            Dim myTax As Double = 0
            Dim mySubTotDis1 As Double = 0
            Dim mySubTotDis2 As Double = 0
            Dim mySubTotDis As Double = 0
            Dim mySubTotServ As Double = 0

            Dim mySubTotNet As Double = 0
            Dim mySubTotNet1 As Double = 0
            Dim mySubTotNet2 As Double = 0
            Dim myDisTotA1 As Double = 0
            Dim myDisTotA2 As Double = 0
            Dim mySeviceTotA As Double = 0
            Dim myTot As Double = 0
            Dim myTot1 As Double = 0
            Dim myTot2 As Double = 0
            Dim myDisTotN1 As Double = 0
            Dim myDisTotN2 As Double = 0
            Dim mySeviceTotN As Double = 0
            Dim myTotQtyConv As Double = 0

            Dim myISflag As String = String.Empty
            Dim myISflag_Ret As String = String.Empty

            If tranType = "P" Or tranType = "R" Or tranType = "W" Or tranType = "C" Or tranType = "D" Or tranType = "V" Or tranType = "X" Or tranType = "CS" Or tranType = "CP" Then
                myISflag = "5" : myISflag_Ret = "9"
            Else
                myISflag = "9" : myISflag_Ret = "5"
            End If


            ' Each of these totals sums one disDs column over the own-flag lines, skipping lines
            ' whose mfritem is DELETE or CANCEL. DataTable.Compute returns DBNull when no row
            ' matches, and the IIf turns that into 0. IIf evaluates both of its arguments, so each
            ' Compute runs twice, and a change to a filter has to be made in both copies on the
            ' line.
            mySubTotNet = IIf(IsDBNull(disDs.Compute("sum(rate_qty)", "mfritem<>'DELETE' and mfritem<>'CANCEL' AND flag='" & myISflag & "'")) = False, disDs.Compute("sum(rate_qty)", "mfritem<>'DELETE' and mfritem<>'CANCEL' AND flag='" & myISflag & "'"), 0)
            mySubTotNet1 = IIf(IsDBNull(disDs.Compute("sum(ammmount)", "mfritem<>'DELETE' and mfritem<>'CANCEL' AND flag='" & myISflag & "'")) = False, disDs.Compute("sum(ammmount)", "mfritem<>'DELETE' and mfritem<>'CANCEL' AND flag='" & myISflag & "'"), 0)

            mySubTotNet2 = IIf(IsDBNull(disDs.Compute("sum(sfrateqty)", "mfritem<>'DELETE' and mfritem<>'CANCEL' AND flag='" & myISflag & "'")) = False, disDs.Compute("sum(sfrateqty)", "mfritem<>'DELETE' and mfritem<>'CANCEL' AND flag='" & myISflag & "'"), 0)

            myDisTotA1 = IIf(IsDBNull(disDs.Compute("sum(discamo1)", "mfritem<>'DELETE' and mfritem<>'CANCEL' AND flag='" & myISflag & "'")) = False, disDs.Compute("sum(discamo1)", "mfritem<>'DELETE' and mfritem<>'CANCEL' AND flag='" & myISflag & "'"), 0)
            myDisTotA2 = IIf(IsDBNull(disDs.Compute("sum(discamo2)", "mfritem<>'DELETE' and mfritem<>'CANCEL' AND flag='" & myISflag & "'")) = False, disDs.Compute("sum(discamo2)", "mfritem<>'DELETE' and mfritem<>'CANCEL' AND flag='" & myISflag & "'"), 0)

            mySeviceTotA = IIf(IsDBNull(disDs.Compute("sum(sstaamo)", "mfritem<>'DELETE' and mfritem<>'CANCEL' AND flag='" & myISflag & "'")) = False, disDs.Compute("sum(sstaamo)", "mfritem<>'DELETE' and mfritem<>'CANCEL' and flag='" & myISflag & "'"), 0)

            ' The opposing-flag sums (myTot, myTot1, myTot2, myDisTotN1, myDisTotN2, mySeviceTotN)
            ' are filled only when have_Returns is True. Otherwise they stay 0, and the net
            ' figures below equal the own-flag sums.
            If have_Returns = True Then
                myTot = IIf(IsDBNull(disDs.Compute("sum(rate_qty)", "mfritem<>'DELETE' and mfritem<>'CANCEL' AND flag='" & myISflag_Ret & "'")) = False, disDs.Compute("sum(rate_qty)", "mfritem<>'DELETE' and mfritem<>'CANCEL' AND flag='" & myISflag_Ret & "'"), 0)
                myTot1 = IIf(IsDBNull(disDs.Compute("sum(ammmount)", "mfritem<>'DELETE' and mfritem<>'CANCEL' AND flag='" & myISflag_Ret & "'")) = False, disDs.Compute("sum(ammmount)", "mfritem<>'DELETE' and mfritem<>'CANCEL' AND flag='" & myISflag_Ret & "'"), 0)
                myTot2 = IIf(IsDBNull(disDs.Compute("sum(sfrateqty)", "mfritem<>'DELETE' and mfritem<>'CANCEL' AND flag='" & myISflag_Ret & "'")) = False, disDs.Compute("sum(sfrateqty)", "mfritem<>'DELETE' and mfritem<>'CANCEL' AND flag='" & myISflag_Ret & "'"), 0)
                myDisTotN1 = IIf(IsDBNull(disDs.Compute("sum(discamo1)", "mfritem<>'DELETE' and mfritem<>'CANCEL' AND flag='" & myISflag_Ret & "'")) = False, disDs.Compute("sum(discamo1)", "mfritem<>'DELETE' and mfritem<>'CANCEL' AND flag='" & myISflag_Ret & "'"), 0)
                myDisTotN2 = IIf(IsDBNull(disDs.Compute("sum(discamo2)", "mfritem<>'DELETE' and mfritem<>'CANCEL' AND flag='" & myISflag_Ret & "'")) = False, disDs.Compute("sum(discamo2)", "mfritem<>'DELETE' and mfritem<>'CANCEL' AND flag='" & myISflag_Ret & "'"), 0)
                mySeviceTotN = IIf(IsDBNull(disDs.Compute("sum(sstaamo)", "mfritem<>'DELETE' and mfritem<>'CANCEL' AND flag='" & myISflag_Ret & "'")) = False, disDs.Compute("sum(sstaamo)", "mfritem<>'DELETE' and mfritem<>'CANCEL' and flag='" & myISflag_Ret & "'"), 0)
            End If

            ' For tranType M or T, the own-flag sums are replaced by sums over every non-deleted,
            ' non-cancelled line whatever its flag. Lines flagged 5 and 9 are therefore added
            ' together instead of being split.
            If tranType = "M" Or tranType = "T" Then 'make on only query
                mySubTotNet = IIf(IsDBNull(disDs.Compute("sum(rate_qty)", "mfritem<>'DELETE' and mfritem<>'CANCEL' ")) = False, disDs.Compute("sum(rate_qty)", "mfritem<>'DELETE' and mfritem<>'CANCEL' "), 0)
                mySubTotNet1 = IIf(IsDBNull(disDs.Compute("sum(ammmount)", "mfritem<>'DELETE' and mfritem<>'CANCEL' ")) = False, disDs.Compute("sum(ammmount)", "mfritem<>'DELETE' and mfritem<>'CANCEL' "), 0)
                mySubTotNet2 = IIf(IsDBNull(disDs.Compute("sum(sfrateqty)", "mfritem<>'DELETE' and mfritem<>'CANCEL' ")) = False, disDs.Compute("sum(sfrateqty)", "mfritem<>'DELETE' and mfritem<>'CANCEL' "), 0)
                myDisTotA1 = IIf(IsDBNull(disDs.Compute("sum(discamo1)", "mfritem<>'DELETE' and mfritem<>'CANCEL' ")) = False, disDs.Compute("sum(discamo1)", "mfritem<>'DELETE' and mfritem<>'CANCEL' "), 0)
                myDisTotA2 = IIf(IsDBNull(disDs.Compute("sum(discamo2)", "mfritem<>'DELETE' and mfritem<>'CANCEL' ")) = False, disDs.Compute("sum(discamo2)", "mfritem<>'DELETE' and mfritem<>'CANCEL' "), 0)
                mySeviceTotA = IIf(IsDBNull(disDs.Compute("sum(sstaamo)", "mfritem<>'DELETE' and mfritem<>'CANCEL' ")) = False, disDs.Compute("sum(sstaamo)", "mfritem<>'DELETE' and mfritem<>'CANCEL' "), 0)
            End If

            If (tranType = "P" Or tranType = "D") And tranType = "isko check karna hai" Then
                mySubTot = myTot - mySubTotNet
                mySubTot1 = myTot1 - mySubTotNet1
                mySubTot2 = myTot2 - mySubTotNet2

                mySubTotDis1 = myDisTotA1 - myDisTotN1
                mySubTotDis2 = myDisTotA2 - myDisTotN2

                mySubTotServ = mySeviceTotA - mySeviceTotN
            Else
                ' Net totals are own-flag sums minus opposing-flag sums. Example: own rate_qty
                ' 1000 and return rate_qty 200 give mySubTot 800; own discamo1 50 and return 10
                ' give mySubTotDis1 40. Note that mySubTot comes from rate_qty and mySubTot1 from
                ' ammmount, which matters for the BF_SUBTOTAL keys later.
                mySubTot = mySubTotNet - myTot
                mySubTot1 = mySubTotNet1 - myTot1
                mySubTot2 = mySubTotNet2 - myTot2

                mySubTotDis1 = myDisTotA1 - myDisTotN1
                mySubTotDis2 = myDisTotA2 - myDisTotN2

                mySubTotServ = mySeviceTotA - mySeviceTotN
            End If


            mySubTot = mySubTot
            mySubTot1 = mySubTot1
            mySubTot2 = mySubTot2
            mySubTotDis1 = mySubTotDis1
            mySubTotDis2 = mySubTotDis2
            mySubTotServ = mySubTotServ

            ' mySubTotDis is the combined line discount, the sum of the first and second discount
            ' nets. Example: 40 plus 15 gives 55, published later as BF_DISA.
            mySubTotDis = mySubTotDis1 + mySubTotDis2

            Dim myPcs As Double = 0
            Dim mytpcs As Double = 0
            Dim mytpcsFree As Double = 0
            Dim TotPcsPer As Double = 0

            ' PcsQty is set only in the non-ITEM merge branch. Under ITEM merging it stays 0, so
            ' the tpcsTot counters fall back to qty.
            Dim PcsQty As Double = 0

            ' mrpXqty and mrpXqtyfree are module-level and are reset to 0 here before the loop
            ' adds to them. tpcsTot, tpcsTotRet, TotQty_Kgs, TotQty_Pcs, TOTQTY and the other
            ' quantity counters are not reset in this method, so they add onto whatever values
            ' they hold on entry.
            mrpXqty = 0
            mrpXqtyfree = 0
            ' The loop walks every disDs row. DELETE and CANCEL lines are excluded neither from
            ' the quantity counters nor from the MRP products. The counters skip only $$$ lines
            ' and depend on the OLDROW test, while the MRP products at the bottom of the loop take
            ' every row.
            For Each drDist As DataRow In disDs.Rows
                If setupmodule.ftp_MergeOn = "ITEM" Then
                    myPcs = drDist("qty")
                    If setupmodule.Setting.StockinUnit = "M" Then
                        ' When StockinUnit is M, qty is split into whole packs and a remainder.
                        ' Example: qty 25 and pack 12 give TotPcsPer Int(25/12) = 2 and mytpcs 25
                        ' - 2*12 = 1.
                        mytpcs = drDist("qty") - (Int(drDist("qty") / drDist("pack")) * drDist("pack"))
                        TotPcsPer = Int(drDist("qty") / drDist("pack"))
                    ElseIf setupmodule.Setting.StockinUnit = "B" Then
                        ' When StockinUnit is B, mytpcs keeps the whole qty and TotPcsPer is a
                        ' fractional pack count. Example: qty 25 and pack 12 give mytpcs 25 and
                        ' TotPcsPer about 2.083.
                        mytpcs = drDist("qty")
                        TotPcsPer = drDist("qty") / drDist("pack")

                    End If
                    mytpcsFree = drDist("free")


                Else

                    ' Appending String.Empty makes a DBNull pcsQty read as an empty string, which
                    ' Val turns into 0. A missing value therefore falls back to qty below rather
                    ' than throwing.
                    PcsQty = Val(drDist("pcsQty") & String.Empty)
                    myPcs = drDist("qty")
                    If setupmodule.Setting.StockinUnit = "M" Then
                        mytpcs = drDist("qty") - (Int(drDist("qty") / drDist("pack")) * drDist("pack"))
                        ' When MultiQuantityOnConversionBase is N, the pack count is not computed
                        ' from qty and pack. It is read from the line's rem5 column through Val,
                        ' so a blank rem5 gives 0. The remainder mytpcs is still derived from qty
                        ' and pack.
                        If setupmodule.Setting.MultiQuantityOnConversionBase = "N" Then
                            TotPcsPer = Val(drDist("rem5"))

                        Else
                            TotPcsPer = Int(drDist("qty") / drDist("pack"))

                        End If
                    ElseIf setupmodule.Setting.StockinUnit = "B" Then
                        mytpcs = drDist("qty")
                        If setupmodule.Setting.MultiQuantityOnConversionBase = "N" Then
                            TotPcsPer = Val(drDist("rem5"))

                        Else
                            TotPcsPer = drDist("qty") / drDist("pack")

                        End If

                    Else
                        If setupmodule.Setting.MultiQuantityOnConversionBase = "N" Then
                            TotPcsPer = Val(drDist("rem5"))

                        End If

                    End If
                    mytpcsFree = drDist("free")
                End If


                ' The quantity counters are updated only while OLDROW is below rowno + 1 and the
                ' line's billname does not start with $$$. Neither OLDROW nor rowno changes inside
                ' this loop, so the first test passes or fails for the whole voucher at once.
                If OLDROW < rowno + 1 And Not Mid(drDist("billname"), 1, 3) = "$$$" Then

                    ' A line counts as opposing when it is a flag 5 line on an S or L voucher, or
                    ' a flag 9 line on a P or D voucher. Opposing lines subtract from the kilogram
                    ' and piece totals and add to the ret counters. For other tranTypes, every
                    ' counted line goes to the main counters whatever its flag.
                    If ((tranType = "S" And drDist("flag") = "5") Or (tranType = "L" And drDist("flag") = "5") Or (tranType = "P" And drDist("flag") = "9") Or (tranType = "D" And drDist("flag") = "9")) Then
                        ' A positive pcsQty is preferred over qty for the piece tally. Example:
                        ' qty 2 with pcsQty 24 adds 24 to tpcsTotRet, while qty 2 with pcsQty 0
                        ' adds 2.
                        If PcsQty > 0 Then
                            tpcsTotRet = tpcsTotRet + PcsQty
                        Else
                            tpcsTotRet = tpcsTotRet + myPcs
                        End If

                        ' Any unit containing KGS counts toward TotQty_Kgs, and everything else
                        ' toward TotQty_Pcs. Because opposing lines subtract here, these two
                        ' totals are already net when published. TOTQTY and TOTQTYret, by
                        ' contrast, are kept apart and subtracted at output.
                        If InStr(drDist("unit"), "KGS") > 0 Then
                            TotQty_Kgs -= myPcs
                        Else
                            TotQty_Pcs -= myPcs
                        End If


                        TOTQTYret = TOTQTYret + myPcs
                        TOTQTY1ret = TOTQTY1ret + mytpcs
                        TOTQTY2ret = TOTQTY2ret + TotPcsPer
                        TOTQTYFREERET = TOTQTYFREERET + mytpcsFree
                        ' myTotQtyConv multiplies paid plus free quantity by pack, and opposing
                        ' lines subtract. Example: qty 3, free 1 and pack 12 remove 48. A blank
                        ' pack reads as 0 through Val and contributes nothing.
                        myTotQtyConv -= (drDist("qty") + drDist("free")) * Val(drDist("pack") & String.Empty)
                    Else
                        If PcsQty > 0 Then
                            tpcsTot = tpcsTot + PcsQty
                        Else
                            tpcsTot = tpcsTot + myPcs
                        End If

                        If InStr(drDist("unit"), "KGS") > 0 Then
                            TotQty_Kgs += myPcs
                        Else
                            TotQty_Pcs += myPcs
                        End If
                        TOTQTY = TOTQTY + myPcs
                        TOTQTY1 = TOTQTY1 + mytpcs
                        TOTQTY2 = TOTQTY2 + TotPcsPer
                        TOTQTYFREE = TOTQTYFREE + mytpcsFree
                        myTotQtyConv += (drDist("qty") + drDist("free")) * Val(drDist("pack") & String.Empty)
                    End If

                End If


                ' With RateOnUnit 2, qty is divided by pack before multiplying by MRP; a pack of 0
                ' or less falls back to plain mrp times qty. Example: mrp 120, qty 24 and pack 12
                ' give 240. With free 6, the free-inclusive product is 120 * 30 / 12 = 300.
                If setupmodule.Setting.RateOnUnit = "2" Then
                    mrpXqty += IIf(drDist("pack") > 0, (Val(drDist("mrp")) * (Val(drDist("qty")) / drDist("pack"))), Val(drDist("mrp")) * Val(drDist("qty")))
                    mrpXqtyfree += IIf(drDist("pack") > 0, (Val(drDist("mrp")) * ((Val(drDist("qty")) + Val(drDist("free"))) / drDist("pack"))), Val(drDist("mrp")) * (Val(drDist("qty")) + Val(drDist("free"))))

                Else
                    ' Otherwise MRP is multiplied straight by the quantity. Example: mrp 10, qty 5
                    ' and free 1 add 50 to mrpXqty and 60 to mrpXqtyfree.
                    mrpXqty += Val(drDist("mrp")) * Val(drDist("qty"))
                    mrpXqtyfree += Val(drDist("mrp")) * (Val(drDist("qty")) + Val(drDist("free")))

                End If


            Next
            level = 1


            ' These values are raw printer control sequences rather than text. They are the escape
            ' E/F pair, the escape -1/-0 pair and the single control characters 15, 18, 14 and 20,
            ' each pair switching the style named by its keys on and off.
            variAble.Add("BOLDON", Chr(27) & "E")
            variAble.Add("BOLDOF", Chr(27) & "F")
            variAble.Add("COMPON", Chr(15))
            variAble.Add("COMPOF", Chr(18))
            variAble.Add("DOUBON", Chr(14))
            variAble.Add("DOUBOF", Chr(20))
            variAble.Add("UNDON", Chr(27) & "-1")
            variAble.Add("UNDOF", Chr(27) & "-0")
            variAble.Add("SPACE", " ")

            variAble.Add("COMPNAME", compname)
            variAble.Add("COMPADD1", companyadd)
            variAble.Add("COMPADD2", companyAdd1)
            variAble.Add("COMPADD3", companyAdd2)
            ' Company values come from module-level globals. The combined address keys trim each
            ' part and join the parts with a single space. Example: companyAdd1 "A", city "B" and
            ' pin "C" give COMPADD2CP "A B C".
            variAble.Add("COMPADDALL", Trim(companyadd) & " " & Trim(companyAdd1))
            variAble.Add("COMPADD2CP", Trim(companyAdd1) & " " & Trim(compcity) & " " & Trim(CompPinCode))
            variAble.Add("COMPCITY", Trim(compcity) & "")
            variAble.Add("COMPPINCODE", Trim(CompPinCode) & "")
            variAble.Add("COMPADDCP", Trim(compcity) & " " & Trim(CompPinCode))
            variAble.Add("COMPSTATE", Trim(compstate))
            variAble.Add("COMPBRANCH", Trim(compshort))
            variAble.Add("COMPTIN", comptin)
            ' COMPGSTIN and COMPGST both hold CompGSTno, and COMPPAN and COMPPANNO both hold
            ' CompPanNo, so either key name yields the same value.
            variAble.Add("COMPGSTIN", CompGSTno)
            variAble.Add("COMPCST", compcst)
            variAble.Add("COMPGST", CompGSTno)
            variAble.Add("COMPPAN", CompPanNo)
            variAble.Add("COMPPANNO", CompPanNo)
            variAble.Add("COMPDLNO", compdlno)
            variAble.Add("COMPMDLNO", compmdlno)
            variAble.Add("COMPPHONE", compphon)
            variAble.Add("COMPMOBILE", compMobile)
            variAble.Add("COMPEMAIL", compemail)
            variAble.Add("COMPWEB", compweb)
            variAble.Add("COMPJURI", compjuri)
            ' The bank summaries stitch name, account number, IFS code and branch into one line
            ' with fixed labels. The labels print even when the bank fields are blank.
            variAble.Add("COMPBANK1ALL", CompBank1Name & " A/c. No.:" & CompBank1Acno & " IFS Code :" & CompBank1IFSC & " Branch :" & CompBank1Branch)
            variAble.Add("COMPBANK2ALL", CompBank2Name & " A/c. No.:" & CompBank2Acno & " IFS Code :" & CompBank2IFSC & " Branch :" & CompBank2Branch)


            variAble.Add("COMPBANK1NAME", CompBank1Name)
            variAble.Add("COMPBANK1ACNO", CompBank1Acno)
            variAble.Add("COMPBANK1IFSC", CompBank1IFSC)
            variAble.Add("COMPBANK1BRANCH", CompBank1Branch)
            variAble.Add("COMPBANK2NAME", CompBank2Name)
            variAble.Add("COMPBANK2ACNO", CompBank2Acno)
            variAble.Add("COMPBANK2IFSC", CompBank2IFSC)
            variAble.Add("COMPBANK2BRANCH", CompBank2Branch)
            ' Each terms line has the placeholder [COMPJURI] replaced by compjuri. Example:
            ' "Subject to [COMPJURI] courts" with compjuri "X" becomes "Subject to X courts".
            variAble.Add("COMPTERM1", Replace(CompTerms1, "[COMPJURI]", compjuri))
            variAble.Add("COMPTERM2", Replace(CompTerms2, "[COMPJURI]", compjuri))
            variAble.Add("COMPTERM3", Replace(CompTerms3, "[COMPJURI]", compjuri))
            variAble.Add("COMPTERM4", Replace(CompTerms4, "[COMPJURI]", compjuri))
            variAble.Add("COMPTERM5", Replace(CompTerms5, "[COMPJURI]", compjuri))
            variAble.Add("COMPTERM6", Replace(CompTerms6, "[COMPJURI]", compjuri))
            variAble.Add("COMPTERM7", Replace(CompTerms7, "[COMPJURI]", compjuri))
            variAble.Add("COMPDECL1", CompDecl1)
            variAble.Add("COMPDECL2", CompDecl2)
            variAble.Add("COMPDECL3", CompDecl3)
            variAble.Add("COMPDECL4", CompDecl4)


            variAble.Add("COMPLOGO", compLogoPrint & "")
            variAble.Add("PAGENO", PageNo)
            variAble.Add("BH_GROUPCODE", docType)     'Batch Code 
            ' COMPTYPE is SECOND when the Askbatch setting is Y, and NO otherwise.
            If setupmodule.Setting.Askbatch = "Y" Then variAble.Add("COMPTYPE", "SECOND") Else variAble.Add("COMPTYPE", "NO")   'Batch Code 
            variAble.Add("BH_BATCHHEAD", UCase(setupmodule.Setting.BatchHeading))   'Batch Code 
            ' BH_HEADING and BH_HEADINGTR are added empty so the voucher-type branches below can
            ' overwrite them through the indexer. A type with no branch, such as L on an account
            ' voucher, leaves them empty.
            variAble.Add("BH_HEADING", String.Empty)

            variAble.Add("BH_HEADINGTR", String.Empty)

            Dim myHead As String = String.Empty
            ' The tax heading prefix is chosen when the party has a non-blank stno and invtype is
            ' V, or a non-blank gstno and invtype is G. Every other case, including a numbered
            ' party on the other invtype, gets the retail prefix.
            If (Trim(myTrow5("stno") & String.Empty).Length > 0 And myTrow6("invtype") = "V") Or
                (Trim(myTrow5("gstno") & String.Empty).Length > 0 And myTrow6("invtype") = "G") Then
                myHead = ftp_TaxHeading
            Else
                myHead = ftp_RetailHeading

            End If
            ' BH_HEADING joins the prefix and the type heading with a space, while BH_HEADINGTR
            ' carries the type heading alone. Example: account Y and type S, with prefix T and
            ' sale invoice heading H, give "T H" and "H". Account Y picks the invoice headings;
            ' any other value picks the challan set.
            If myTrow6("account") = "Y" Then
                If myTrow6("type") = "S" Then
                    variAble("BH_HEADING") = myHead & " " & ftp_SaleInvoiceHeading   'Batch Code
                    variAble("BH_HEADINGTR") = ftp_SaleInvoiceHeading   'Batch Code
                ElseIf myTrow6("type") = "P" Then
                    variAble("BH_HEADING") = myHead & " " & ftp_PurchaseInvoiceHeading   'Batch Code
                    variAble("BH_HEADINGTR") = ftp_PurchaseInvoiceHeading   'Batch Code
                ElseIf myTrow6("type") = "R" Then
                    variAble("BH_HEADING") = myHead & " " & ftp_SaleRetrunInvoiceHeading  'Batch Code
                    variAble("BH_HEADINGTR") = ftp_SaleRetrunInvoiceHeading  'Batch Code
                ElseIf myTrow6("type") = "B" Then
                    variAble("BH_HEADING") = myHead & " " & ftp_PurchaseReturnInvoiceHeading   'Batch Code
                    variAble("BH_HEADINGTR") = ftp_PurchaseReturnInvoiceHeading   'Batch Code
                ElseIf myTrow6("type") = "W" Then
                    variAble("BH_HEADING") = myHead & " " & ftp_SaleWRInvoiceHeading   'Batch Code
                    variAble("BH_HEADINGTR") = ftp_SaleWRInvoiceHeading   'Batch Code
                ElseIf myTrow6("type") = "Q" Then
                    variAble("BH_HEADING") = myHead & " " & ftp_PurchaseWRInvoiceHeading   'Batch Code
                    variAble("BH_HEADINGTR") = ftp_PurchaseWRInvoiceHeading   'Batch Code
                ElseIf myTrow6("type") = "O" Then
                    variAble("BH_HEADING") = myHead & " " & ftp_RIInvoiceHeading   'Batch Code
                    variAble("BH_HEADINGTR") = ftp_RIInvoiceHeading   'Batch Code
                ElseIf myTrow6("type") = "C" Then
                    variAble("BH_HEADING") = myHead & " " & ftp_RRInvoiceHeading   'Batch Code
                    variAble("BH_HEADINGTR") = ftp_RRInvoiceHeading   'Batch Code
                ElseIf myTrow6("type") = "DS" Then
                    variAble("BH_HEADING") = myHead & " " & ftp_SaleDebitNoteHeading   'Batch Code
                    variAble("BH_HEADINGTR") = ftp_SaleDebitNoteHeading   'Batch Code
                ElseIf myTrow6("type") = "CS" Then
                    variAble("BH_HEADING") = myHead & " " & ftp_SaleCreditNoteHeading   'Batch Code
                    variAble("BH_HEADINGTR") = ftp_SaleCreditNoteHeading   'Batch Code
                ElseIf myTrow6("type") = "CP" Then
                    variAble("BH_HEADING") = myHead & " " & ftp_PurchaseCreditNoteHeading   'Batch Code
                    variAble("BH_HEADINGTR") = ftp_PurchaseCreditNoteHeading   'Batch Code
                ElseIf myTrow6("type") = "DP" Then
                    variAble("BH_HEADING") = myHead & " " & ftp_PurchaseDebitNoteHeading   'Batch Code
                    variAble("BH_HEADINGTR") = ftp_PurchaseDebitNoteHeading   'Batch Code
                End If
            Else
                ' The non-account branch adds headings for L, D, V and X, which the account branch
                ' lacks. It has none for DS, CS, CP and DP.
                If myTrow6("type") = "S" Then
                    variAble("BH_HEADING") = myHead & " " & ftp_SaleChallanHeading   'Batch Code
                    variAble("BH_HEADINGTR") = ftp_SaleChallanHeading   'Batch Code
                ElseIf myTrow6("type") = "P" Then
                    variAble("BH_HEADING") = myHead & " " & ftp_PurchaseChallanHeading   'Batch Code
                    variAble("BH_HEADINGTR") = ftp_PurchaseChallanHeading   'Batch Code
                ElseIf myTrow6("type") = "R" Then
                    variAble("BH_HEADING") = myHead & " " & ftp_SaleRetrunChallanHeading   'Batch Code
                    variAble("BH_HEADINGTR") = ftp_SaleRetrunChallanHeading   'Batch Code
                ElseIf myTrow6("type") = "B" Then
                    variAble("BH_HEADING") = myHead & " " & ftp_PurchaseReturnChallanHeading   'Batch Code
                    variAble("BH_HEADINGTR") = ftp_PurchaseReturnChallanHeading   'Batch Code
                ElseIf myTrow6("type") = "W" Then
                    variAble("BH_HEADING") = myHead & " " & ftp_SaleWRChallanHeading   'Batch Code
                    variAble("BH_HEADINGTR") = ftp_SaleWRChallanHeading   'Batch Code
                ElseIf myTrow6("type") = "Q" Then
                    variAble("BH_HEADING") = myHead & " " & ftp_PurchaseWRChallanHeading   'Batch Code
                    variAble("BH_HEADINGTR") = ftp_PurchaseWRChallanHeading   'Batch Code
                ElseIf myTrow6("type") = "O" Then
                    variAble("BH_HEADING") = myHead & " " & ftp_RIChallanHeading   'Batch Code
                    variAble("BH_HEADINGTR") = ftp_RIChallanHeading   'Batch Code
                ElseIf myTrow6("type") = "C" Then
                    variAble("BH_HEADING") = myHead & " " & ftp_RRChallanHeading    'Batch Code
                    variAble("BH_HEADINGTR") = ftp_RRChallanHeading    'Batch Code
                ElseIf myTrow6("type") = "L" Then
                    variAble("BH_HEADING") = myHead & " " & ftp_OtherIssueHeading   'Batch Code
                    variAble("BH_HEADINGTR") = ftp_OtherIssueHeading   'Batch Code
                ElseIf myTrow6("type") = "D" Then
                    variAble("BH_HEADING") = myHead & " " & ftp_OtherREceiveHeading   'Batch Code
                    variAble("BH_HEADINGTR") = ftp_OtherREceiveHeading   'Batch Code

                ElseIf myTrow6("type") = "V" Then
                    variAble("BH_HEADING") = myHead & " " & ftp_SaleOrderHeading   'Batch Code
                    variAble("BH_HEADINGTR") = ftp_SaleOrderHeading   'Batch Code
                ElseIf myTrow6("type") = "X" Then
                    variAble("BH_HEADING") = myHead & " " & ftp_PurchaseOrderHeading   'Batch Code
                    variAble("BH_HEADINGTR") = ftp_PurchaseOrderHeading   'Batch Code

                End If
            End If

            level = 2
            variAble.Add("BH_PARTYCODE", myTrow5("scode") & String.Empty)
            variAble.Add("BH_PARTYN", myTrow5("Lname") & String.Empty)
            ' DataRow lookups fall back to a case-insensitive match, so Add and add name the same
            ' column. BH_PARTYA and BH_PARTYA1 therefore carry the same text, as do A2 with add1
            ' and A3 with add2. BH_PARTYSTATE and BH_PARTYSTATECODE both come from paradd.
            variAble.Add("BH_PARTYA", myTrow5("Add") & String.Empty)
            variAble.Add("BH_PARTYA1", myTrow5("add") & String.Empty)
            variAble.Add("BH_PARTYA2", myTrow5("Add1") & String.Empty)
            variAble.Add("BH_PARTYA3", myTrow5("Add2") & String.Empty)
            ' The address parts are joined with a space. Example: "Street" and "Town" print as
            ' "Street Town".
            variAble.Add("BH_PARTYA23", myTrow5("add1") & " " & myTrow5("add2") & String.Empty)
            variAble.Add("BH_PARADDALL", myTrow5("add") & " " & myTrow5("add1") & " " & myTrow5("add2") & String.Empty)
            variAble.Add("BH_PARTYCT", myTrow5("city") & String.Empty)
            variAble.Add("BH_PARTYSTATE", myTrow5("paradd") & String.Empty)
            variAble.Add("BH_PARTYSTATECODE", myTrow5("paradd") & String.Empty)
            variAble.Add("BH_PARTYCOUNTRY", myTrow5("paradd1") & String.Empty)
            variAble.Add("BH_PARTYPINCODE", myTrow5("paradd2") & String.Empty)
            ' The TIN, GSTIN and PAN keys print "heading : number" with the heading left-trimmed,
            ' and are empty when the number is blank. BH_PARTYPAN is built from cstno and csthed,
            ' the same columns as BH_PARTYCST. The CST and DL keys below use the same form without
            ' the blank test, so a blank number still prints the colon.
            If Trim(myTrow5("stno") & String.Empty).Length > 0 Then variAble.Add("BH_PARTYTIN", LTrim(myTrow5("sthed").ToString) & " : " & myTrow5("stno").ToString) Else variAble.Add("BH_PARTYTIN", String.Empty)
            If Trim(myTrow5("gstno") & String.Empty).Length > 0 Then variAble.Add("BH_PARTYGSTIN", LTrim(myTrow5("gsthead").ToString) & " : " & myTrow5("gstno").ToString) Else variAble.Add("BH_PARTYGSTIN", String.Empty)
            If Trim(myTrow5("cstno") & String.Empty).Length > 0 Then variAble.Add("BH_PARTYPAN", LTrim(myTrow5("csthed").ToString) & " : " & myTrow5("cstno").ToString) Else variAble.Add("BH_PARTYPAN", String.Empty)
            variAble.Add("BH_PARTYCST", LTrim(myTrow5("csthed").ToString) & " : " & myTrow5("cstno").ToString)
            variAble.Add("BH_PARTYDL", LTrim(myTrow5("dlhed").ToString) & " : " & myTrow5("dlno").ToString)
            ' The office, residence and mobile keys carry their label even when the number is
            ' blank. The contact key that follows is left empty instead when confir is blank.
            variAble.Add("BH_PARTYPHO", "Phone : " & myTrow5("office").ToString)
            variAble.Add("BH_PARTYPHR", "Res. : " & myTrow5("phone").ToString)
            variAble.Add("BH_PARTYPHM", "Mobile : " & myTrow5("mobile").ToString)
            variAble.Add("BH_PARTYEMAIL", myTrow5("email").ToString)
            variAble.Add("BH_PARTYWEB", myTrow5("web").ToString)
            If myTrow5("confir").ToString.Trim.Length > 0 Then
                variAble.Add("BH_PARTYCONT", "Contact: " & myTrow5("confir").ToString)
            Else
                variAble.Add("BH_PARTYCONT", "")
            End If

            level = 3
            ' Route and area codes are turned into names through Get_NameFrom_SupportAll with
            ' ROUTE or AREA. This happens only when the code is present and its print setting is
            ' Y; otherwise the key is empty.
            If Trim(myTrow5("rout") & String.Empty).Length > 0 And ftp_RoutPrint = "Y" Then variAble.Add("BH_PARTYROUT", Get_NameFrom_SupportAll(myTrow5("rout"), "ROUTE")) Else variAble.Add("BH_PARTYROUT", String.Empty) 'Route Added 
            If Trim(myTrow5("area") & String.Empty).Length > 0 And ftp_AreaPrint = "Y" Then variAble.Add("BH_PARTYAREA", Get_NameFrom_SupportAll(myTrow5("area"), "AREA")) Else variAble.Add("BH_PARTYAREA", String.Empty) 'Area Added 
            ' The party balance is read fresh from the ledgername table by a parameterised query
            ' on codep. The lookup is skipped when the setting is off or the party code is 2001.
            ' The text is the balance, a space and baltype, and both BH_LEDBAL and BH_LEDBALCUR
            ' receive it; no matching row leaves both empty.
            If ftp_LedgerBalancePrint = "Y" AndAlso myTrow6("codep") <> "2001" Then
                connect = New OleDbConnection
                connect.ConnectionString = connectionString
                connect.Open()
                pcommand = New OleDbCommand()
                pcommand.Connection = connect
                pcommand.CommandText = "select * from ledgername where id=?"
                pcommand.Parameters.AddWithValue("@id", myTrow6("codep").ToString())
                Dim da As New OleDbDataAdapter(pcommand)
                pdt = New DataTable
                da.Fill(pdt)
                connect.Close()
                bookname = String.Empty
                If pdt.Rows.Count > 0 Then
                    bookname = Format(pdt.Rows(0).Item("balance"), "") & " " & pdt.Rows(0).Item("baltype")

                End If

                variAble.Add("BH_LEDBAL", bookname)
                variAble.Add("BH_LEDBALCUR", bookname)

            Else
                variAble.Add("BH_LEDBAL", String.Empty)
                variAble.Add("BH_LEDBALCUR", String.Empty)
            End If

            ' BH_DUEBEFORE asks GetOpening_Ledger for the party's figure as of the voucher date.
            ' It uses chdate when date is DBNull, the same fallback used for BH_DT.
            If ftp_LedgerBalanceDueBeforePrint = "Y" AndAlso myTrow6("codep") <> "2001" Then
                If IsDBNull(myTrow6("Date")) Then
                    variAble.Add("BH_DUEBEFORE", GetOpening_Ledger(myTrow5("id"), (myTrow6("chdate"))))
                Else
                    variAble.Add("BH_DUEBEFORE", GetOpening_Ledger(myTrow5("id"), (myTrow6("date"))))
                End If

            Else
                variAble.Add("BH_DUEBEFORE", String.Empty)
            End If

            level = 4

            variAble.Add("BH_LEDEXREM1", myTrow5("exinfo1") & String.Empty)
            variAble.Add("BH_LEDEXREM2", myTrow5("exinfo2") & String.Empty)
            variAble.Add("BH_LEDEXREM3", myTrow5("exinfo3") & String.Empty)
            variAble.Add("BH_LEDEXREM4", myTrow5("exinfo4") & String.Empty)
            variAble.Add("BH_LEDEXREM5", myTrow5("exinfo5") & String.Empty)
            variAble.Add("BH_LEDEXREM6", myTrow5("exinfo6") & String.Empty)
            variAble.Add("BH_LEDEXREM7", myTrow5("exinfo7") & String.Empty)
            variAble.Add("BH_LEDEXREM8", myTrow5("exinfo8") & String.Empty)
            variAble.Add("BH_LEDEXREM9", myTrow5("exinfo9") & String.Empty)
            variAble.Add("BH_LEDEXREM10", myTrow5("exinfo10") & String.Empty)

            ' Without a consignee ledger row, which includes every voucher of a non-TRANSPORT
            ' company, the F keys come from the header's free-text fields. The name is taken from
            ' gene1 and the GSTIN from gene2, while both the full address and the city take gene3;
            ' the remaining keys are empty.
            If ConsigneeRowPrinted = False Then
                variAble.Add("BH_PARTYCODEF", String.Empty)
                variAble.Add("BH_PARTYNF", myTrow6("gene1") & String.Empty)
                variAble.Add("BH_PARTYAF", String.Empty)
                variAble.Add("BH_PARTYA1F", String.Empty)
                variAble.Add("BH_PARTYA2F", String.Empty)
                variAble.Add("BH_PARTYA3F", String.Empty)
                variAble.Add("BH_PARTYA23F", String.Empty)
                variAble.Add("BH_PARADDALLF", myTrow6("gene3") & String.Empty)
                variAble.Add("BH_PARTYCTF", myTrow6("gene3") & String.Empty)
                variAble.Add("BH_PARTYSTATEF", String.Empty)
                variAble.Add("BH_PARTYSTATECODEF", String.Empty)
                variAble.Add("BH_PARTYCOUNTRYF", String.Empty)
                variAble.Add("BH_PARTYPINCODEF", String.Empty)
                variAble.Add("BH_PARTYTINF", String.Empty)
                variAble.Add("BH_PARTYGSTINF", myTrow6("gene2") & String.Empty)
                variAble.Add("BH_PARTYPANF", String.Empty)
                variAble.Add("BH_PARTYCSTF", String.Empty)
                variAble.Add("BH_PARTYDLF", String.Empty)
                variAble.Add("BH_PARTYPHOF", String.Empty)
                variAble.Add("BH_PARTYPHRF", String.Empty)
                variAble.Add("BH_PARTYPHMF", String.Empty)
                variAble.Add("BH_PARTYEMAILF", String.Empty)
                variAble.Add("BH_PARTYWEBF", String.Empty)

            Else
                ' With a consignee row, the F keys mirror the party keys field for field. That
                ' includes the duplicated address and state values and the unconditional CST and
                ' DL text.
                variAble.Add("BH_PARTYCODEF", ConsigneeTrow("scode") & String.Empty)
                variAble.Add("BH_PARTYNF", ConsigneeTrow("Lname") & String.Empty)
                variAble.Add("BH_PARTYAF", ConsigneeTrow("Add") & String.Empty)
                variAble.Add("BH_PARTYA1F", ConsigneeTrow("add") & String.Empty)
                variAble.Add("BH_PARTYA2F", ConsigneeTrow("Add1") & String.Empty)
                variAble.Add("BH_PARTYA3F", ConsigneeTrow("Add2") & String.Empty)
                variAble.Add("BH_PARTYA23F", ConsigneeTrow("add1") & " " & ConsigneeTrow("add2") & String.Empty)
                variAble.Add("BH_PARADDALLF", ConsigneeTrow("add") & " " & ConsigneeTrow("add1") & " " & ConsigneeTrow("add2") & String.Empty)
                variAble.Add("BH_PARTYCTF", ConsigneeTrow("city") & String.Empty)
                variAble.Add("BH_PARTYSTATEF", ConsigneeTrow("paradd") & String.Empty)
                variAble.Add("BH_PARTYSTATECODEF", ConsigneeTrow("paradd") & String.Empty)
                variAble.Add("BH_PARTYCOUNTRYF", ConsigneeTrow("paradd1") & String.Empty)
                variAble.Add("BH_PARTYPINCODEF", ConsigneeTrow("paradd2") & String.Empty)
                If Trim(ConsigneeTrow("stno") & String.Empty).Length > 0 Then variAble.Add("BH_PARTYTINF", LTrim(ConsigneeTrow("sthed").ToString) & " : " & ConsigneeTrow("stno").ToString) Else variAble.Add("BH_PARTYTINF", String.Empty)
                If Trim(ConsigneeTrow("gstno") & String.Empty).Length > 0 Then variAble.Add("BH_PARTYGSTINF", LTrim(ConsigneeTrow("gsthead").ToString) & " : " & ConsigneeTrow("gstno").ToString) Else variAble.Add("BH_PARTYGSTINF", String.Empty)
                If Trim(ConsigneeTrow("cstno") & String.Empty).Length > 0 Then variAble.Add("BH_PARTYPANF", LTrim(ConsigneeTrow("csthed").ToString) & " : " & ConsigneeTrow("cstno").ToString) Else variAble.Add("BH_PARTYPANF", String.Empty)
                variAble.Add("BH_PARTYCSTF", LTrim(ConsigneeTrow("csthed").ToString) & " : " & ConsigneeTrow("cstno").ToString)
                variAble.Add("BH_PARTYDLF", LTrim(ConsigneeTrow("dlhed").ToString) & " : " & ConsigneeTrow("dlno").ToString)
                variAble.Add("BH_PARTYPHOF", "Phone : " & ConsigneeTrow("office").ToString)
                variAble.Add("BH_PARTYPHRF", "Res. : " & ConsigneeTrow("phone").ToString)
                variAble.Add("BH_PARTYPHMF", "Mobile : " & ConsigneeTrow("mobile").ToString)
                variAble.Add("BH_PARTYEMAILF", ConsigneeTrow("email").ToString)
                variAble.Add("BH_PARTYWEBF", ConsigneeTrow("web").ToString)

            End If

            'Buyers
            If BuyerRowPrinted = False Then
                ' The buyer T keys follow the same pattern as the consignee keys. They fall back
                ' to gene4 for the name, gene5 for the GSTIN, and gene6 for both address and city.
                variAble.Add("BH_PARTYCODET", String.Empty)
                variAble.Add("BH_PARTYNT", myTrow6("gene4") & String.Empty)
                variAble.Add("BH_PARTYAT", String.Empty)
                variAble.Add("BH_PARTYA1T", String.Empty)
                variAble.Add("BH_PARTYA2T", String.Empty)
                variAble.Add("BH_PARTYA3T", String.Empty)
                variAble.Add("BH_PARTYA23T", String.Empty)
                variAble.Add("BH_PARADDALLT", myTrow6("gene6") & String.Empty)
                variAble.Add("BH_PARTYCTT", myTrow6("gene6") & String.Empty)
                variAble.Add("BH_PARTYSTATET", String.Empty)
                variAble.Add("BH_PARTYSTATECODET", String.Empty)
                variAble.Add("BH_PARTYCOUNTRYT", String.Empty)
                variAble.Add("BH_PARTYPINCODET", String.Empty)
                variAble.Add("BH_PARTYTINT", String.Empty)
                variAble.Add("BH_PARTYGSTINT", myTrow6("gene5") & String.Empty)
                variAble.Add("BH_PARTYPANT", String.Empty)
                variAble.Add("BH_PARTYCSTT", String.Empty)
                variAble.Add("BH_PARTYDLT", String.Empty)
                variAble.Add("BH_PARTYPHOT", String.Empty)
                variAble.Add("BH_PARTYPHRT", String.Empty)
                variAble.Add("BH_PARTYPHMT", String.Empty)
                variAble.Add("BH_PARTYEMAILT", String.Empty)
                variAble.Add("BH_PARTYWEBT", String.Empty)


            Else
                ' With a buyer row, the T keys repeat the party layout exactly, read from
                ' BuyerTrow.
                variAble.Add("BH_PARTYCODET", BuyerTrow("scode") & String.Empty)
                variAble.Add("BH_PARTYNT", BuyerTrow("Lname") & String.Empty)
                variAble.Add("BH_PARTYAT", BuyerTrow("Add") & String.Empty)
                variAble.Add("BH_PARTYA1T", BuyerTrow("add") & String.Empty)
                variAble.Add("BH_PARTYA2T", BuyerTrow("Add1") & String.Empty)
                variAble.Add("BH_PARTYA3T", BuyerTrow("Add2") & String.Empty)
                variAble.Add("BH_PARTYA23T", BuyerTrow("add1") & " " & BuyerTrow("add2") & String.Empty)
                variAble.Add("BH_PARADDALLT", BuyerTrow("add") & " " & BuyerTrow("add1") & " " & BuyerTrow("add2") & String.Empty)
                variAble.Add("BH_PARTYCTT", BuyerTrow("city") & String.Empty)
                variAble.Add("BH_PARTYSTATET", BuyerTrow("paradd") & String.Empty)
                variAble.Add("BH_PARTYSTATECODET", BuyerTrow("paradd") & String.Empty)
                variAble.Add("BH_PARTYCOUNTRYT", BuyerTrow("paradd1") & String.Empty)
                variAble.Add("BH_PARTYPINCODET", BuyerTrow("paradd2") & String.Empty)
                If Trim(BuyerTrow("stno") & String.Empty).Length > 0 Then variAble.Add("BH_PARTYTINT", LTrim(BuyerTrow("sthed").ToString) & " : " & BuyerTrow("stno").ToString) Else variAble.Add("BH_PARTYTINT", String.Empty)
                If Trim(BuyerTrow("gstno") & String.Empty).Length > 0 Then variAble.Add("BH_PARTYGSTINT", LTrim(BuyerTrow("gsthead").ToString) & " : " & BuyerTrow("gstno").ToString) Else variAble.Add("BH_PARTYGSTINT", String.Empty)
                If Trim(BuyerTrow("cstno") & String.Empty).Length > 0 Then variAble.Add("BH_PARTYPANT", LTrim(BuyerTrow("csthed").ToString) & " : " & BuyerTrow("cstno").ToString) Else variAble.Add("BH_PARTYPANT", String.Empty)
                variAble.Add("BH_PARTYCSTT", LTrim(BuyerTrow("csthed").ToString) & " : " & BuyerTrow("cstno").ToString)
                variAble.Add("BH_PARTYDLT", LTrim(BuyerTrow("dlhed").ToString) & " : " & BuyerTrow("dlno").ToString)
                variAble.Add("BH_PARTYPHOT", "Phone : " & BuyerTrow("office").ToString)
                variAble.Add("BH_PARTYPHRT", "Res. : " & BuyerTrow("phone").ToString)
                variAble.Add("BH_PARTYPHMT", "Mobile : " & BuyerTrow("mobile").ToString)
                variAble.Add("BH_PARTYEMAILT", BuyerTrow("email").ToString)
                variAble.Add("BH_PARTYWEBT", BuyerTrow("web").ToString)

            End If


            'GEnrl Detail 
            variAble.Add("BH_PATNM", myTrow6("gene1") & String.Empty)  '  Genrl Name
            ' The six gene fields are also published under the BH_PAT and BH_DOC keys whether or
            ' not consignee or buyer rows were found, so the same text can appear under two keys.
            variAble.Add("BH_PATMOB", myTrow6("gene2") & String.Empty)  'Genrl Mob
            variAble.Add("BH_PATADD", myTrow6("gene3") & String.Empty)  'Genrl Add
            variAble.Add("BH_DOCNM", myTrow6("gene4") & String.Empty)  'Genrl doc name
            variAble.Add("BH_DOCREF", myTrow6("gene5") & String.Empty)  'Genrl doc ref
            variAble.Add("BH_DOCADD", myTrow6("gene6") & String.Empty)  'Genrl doc add


            Dim RowPrinterCust As Boolean = False

            ' The customer lookup also uses ccode, this time converted to a number through Val and
            ' matched against customer.cid. This is separate from the consignee ledger search on
            ' the same field. Each returned row adds the BH_CUST keys and sets RowPrinterCust;
            ' when ccode is blank or nothing matches, the block below adds them empty.
            If Trim(myTrow6("ccode") & String.Empty).Length > 0 Then
                connect = New OleDbConnection
                connect.ConnectionString = connectionString
                connect.Open()
                pcommand = New OleDbCommand()
                pcommand.Connection = connect
                pcommand.CommandText = "select * from customer where cid=?"
                pcommand.Parameters.AddWithValue("@cid", Val(myTrow6("ccode") & String.Empty))
                Dim da As New OleDbDataAdapter(pcommand)
                pdt = New DataTable
                da.Fill(pdt)
                connect.Close()
                For Each dRow As DataRow In pdt.Rows
                    variAble.Add("BH_CUSTNAME", dRow("CNAME") & String.Empty)   'Batch Code 
                    variAble.Add("BH_CUSTADD1", dRow("add1") & String.Empty)   'Batch Code 
                    variAble.Add("BH_CUSTADD2", dRow("add2") & String.Empty)   'Batch Code 
                    variAble.Add("BH_CUSTADDALL", dRow("add1") & " " & dRow("add2") & String.Empty)   'Batch Code 
                    variAble.Add("BH_CUSTCITY", dRow("city") & String.Empty)   'Batch Code 
                    variAble.Add("BH_CUSTMOBILE", dRow("mobile") & String.Empty)   'Batch Code 
                    variAble.Add("BH_CUSTPHONE", dRow("phone") & String.Empty)   'Batch Code 
                    variAble.Add("BH_CUSTEMAIL", dRow("email") & String.Empty)   'Batch Code 
                    variAble.Add("BH_CUSTSTATE", dRow("state") & String.Empty)   'Batch Code 
                    variAble.Add("BH_CUSTCOUNTRY", dRow("country") & String.Empty)   'Batch Code 
                    variAble.Add("BH_CUSTFATHER", dRow("FNAME") & String.Empty)   'Batch Code 
                    variAble.Add("BH_CUSTQ1", dRow("dsc") & String.Empty)   'Batch Code 
                    variAble.Add("BH_CUSTQ2", dRow("mf1") & String.Empty)   'Batch Code 
                    variAble.Add("BH_CUSTQ3", dRow("mf2") & String.Empty)   'Batch Code 

                    RowPrinterCust = True
                Next

            End If
            If RowPrinterCust = False Then
                variAble.Add("BH_CUSTNAME", String.Empty)   'Batch Code 
                variAble.Add("BH_CUSTADD1", String.Empty)   'Batch Code 
                variAble.Add("BH_CUSTADD2", String.Empty)   'Batch Code 
                variAble.Add("BH_CUSTADDALL", String.Empty)   'Batch Code 
                variAble.Add("BH_CUSTCITY", String.Empty)   'Batch Code 
                variAble.Add("BH_CUSTMOBILE", String.Empty)   'Batch Code 
                variAble.Add("BH_CUSTPHONE", String.Empty)   'Batch Code 
                variAble.Add("BH_CUSTEMAIL", String.Empty)   'Batch Code 
                variAble.Add("BH_CUSTSTATE", String.Empty)   'Batch Code 
                variAble.Add("BH_CUSTCOUNTRY", String.Empty)   'Batch Code 
                variAble.Add("BH_CUSTFATHER", String.Empty)   'Batch Code 
                variAble.Add("BH_CUSTQ1", String.Empty)   'Batch Code 
                variAble.Add("BH_CUSTQ2", String.Empty)   'Batch Code 
                variAble.Add("BH_CUSTQ3", String.Empty)   'Batch Code 
            End If


            level = 5

            bookname = String.Empty


            ' BH_PROD is the billname of the item whose code equals the first disDs line's code,
            ' matched with an unquoted numeric filter. When several items match, the last one
            ' wins; when none does, the key is empty. An empty disDs makes Rows(0) throw, which is
            ' reported at level 5.
            For Each drDist As DataRow In item_module.itemDt.Select("code=" & disDs.Rows(0).Item("code"))
                bookname = drDist.Item("billname")
            Next

            variAble.Add("BH_PROD", bookname)
            variAble.Add("BH_CALC", myTrow6("Ltype").ToString)
            ' The LOCAL and CENTRAL markers are printed as they are. Any other salun value gets
            ' the short sale-type name from Get_SaleTypeName when the short-name setting is Y, and
            ' an empty key otherwise.
            If ftp_SaleShortNamePrint = "Y" And Trim(myTrow6("salun") & String.Empty) <> "LOCAL" And Trim(myTrow6("salun") & String.Empty) <> "CENTRAL" Then
                variAble.Add("BH_SALESHORT", Get_SaleTypeName(myTrow6("voucher"), "short", myTrow6("vcn") & String.Empty, myTrow6("challan") & String.Empty))
            ElseIf Trim(myTrow6("salun") & String.Empty) = "LOCAL" Or Trim(myTrow6("salun") & String.Empty) = "CENTRAL" Then
                variAble.Add("BH_SALESHORT", Trim(myTrow6("salun") & String.Empty))
            Else
                variAble.Add("BH_SALESHORT", "")
            End If
            If ftp_SaleNamePrint = "Y" Then variAble.Add("BH_SALENAME", Get_SaleTypeName(myTrow6("voucher"), "name", myTrow6("vcn") & String.Empty, myTrow6("challan") & String.Empty)) Else variAble.Add("BH_SALENAME", String.Empty)
            variAble.Add("BH_STATUS", myTrow6("status").ToString)
            variAble.Add("BH_ENTRYNO", myTrow6("entryno") & String.Empty)

            ' The voucher number falls back to challan when vcn is DBNull. BH_NOBAR wraps the
            ' trimmed number in asterisks, the start and stop marks a Code 39 barcode font
            ' expects.
            If IsDBNull(myTrow6("vcn")) Then
                variAble.Add("BH_NO", myTrow6("challan"))   'Batch Code 
            Else
                variAble.Add("BH_NO", myTrow6("vcn"))   'Batch Code 
            End If   'Batch Code 

            If IsDBNull(myTrow6("vcn")) = True Then
                variAble.Add("BH_NOBAR", "*" & Trim(myTrow6("challan")) & "*")
            Else
                variAble.Add("BH_NOBAR", "*" & Trim(myTrow6("vcn")) & "*")

            End If


            ' BH_DT prefers date and falls back to chdate. The value passes through ToString
            ' before Convert.ToDateTime, so the text is parsed with the current culture's date
            ' rules.
            If IsDBNull(myTrow6("Date")) Then
                variAble.Add("BH_DT", Convert.ToDateTime(myTrow6("chdate").ToString))
            Else
                variAble.Add("BH_DT", Convert.ToDateTime(myTrow6("date").ToString))
            End If


            variAble.Add("BH_DUEDAYS", myTrow6("duedays").ToString)
            ' The due date is the base date plus duedays days, using the same date or chdate
            ' fallback. A blank or zero duedays gives an empty key. Example: duedays 30 moves the
            ' voucher date forward by 30 days.
            If Val(myTrow6("duedays") & String.Empty) > 0 Then
                If IsDBNull(myTrow6("Date")) Then
                    variAble.Add("BH_DUEDATE", DateAdd(DateInterval.Day, myTrow6("duedays"), Convert.ToDateTime(myTrow6("chdate"))))   'Batch Code 
                Else
                    variAble.Add("BH_DUEDATE", DateAdd(DateInterval.Day, myTrow6("duedays"), Convert.ToDateTime(myTrow6("date"))))   'Batch Code 
                End If
            Else
                variAble.Add("BH_DUEDATE", String.Empty)
            End If

            variAble.Add("BH_EWAYBILLNO", myTrow6("ewaybill") & String.Empty)   'Batch Code
            ' The e-way bill and e-invoice dates are formatted only when IsDate accepts them, and
            ' the acknowledgement date includes a 12-hour time with AM/PM. The QR image path
            ' points into a PrintEINV folder under the application directory, with the file named
            ' after eInvoiceNo.
            If IsDate(myTrow6("ewaybilldate")) Then
                variAble.Add("BH_EWAYBILLDATE", Format(Convert.ToDateTime(myTrow6("ewaybilldate")), "dd-MM-yyyy"))   'Batch Code
            Else
                variAble.Add("BH_EWAYBILLDATE", "")
            End If
            variAble.Add("BH_EINVOICEACKNO", myTrow6("eInvoiceNo") & String.Empty)   'Batch Code
            If IsDate(myTrow6("eInvoiceDate")) Then
                variAble.Add("BH_EINVOICEACKDATE", Format(Convert.ToDateTime(myTrow6("eInvoiceDate")), "dd-MM-yyyy hh:mm tt"))   'Batch Code
            Else
                variAble.Add("BH_EINVOICEACKDATE", String.Empty)   'Batch Code
            End If
            variAble.Add("BH_EINVOICEIRN", myTrow6("IRN") & String.Empty)   'Batch Code
            If Trim(myTrow6("eInvoiceNo") & String.Empty).Length > 0 Then
                variAble.Add("BH_EINVOICEQRCODEPNG", My.Application.Info.DirectoryPath & "\PrintEINV\" & myTrow6("eInvoiceNo") & ".png")   'Batch Code
            Else
                variAble.Add("BH_EINVOICEQRCODEPNG", String.Empty)   'Batch Code
            End If

            variAble.Add("BH_TPT", myTrow6("transport").ToString)   'Batch Code
            variAble.Add("BH_VEHICLENO", myTrow6("docu1").ToString & String.Empty)   'Batch Code 
            variAble.Add("BH_DRVMOBILE", myTrow6("docu2").ToString & String.Empty)   'Batch Code 'Docu 2 and Driver Mobile No
            variAble.Add("BH_GRNO", myTrow6("lrno").ToString)   'Batch Code
            ' The GR date is printed only when a GR number is present, and the raw lrda value is
            ' used as stored.
            If Trim(myTrow6("lrno") & String.Empty).Length > 0 Then
                variAble.Add("BH_GRDT", myTrow6("lrda"))
            Else
                variAble.Add("BH_GRDT", String.Empty)   'Batch Code
            End If
            variAble.Add("BH_CASES", myTrow6("nocs"))   'Batch Code
            variAble.Add("BH_PM", myTrow6("pm"))   'Batch Code
            ' The salesman name and mobile both come from Get_LnameFrom_LedgerName on the mr
            ' field, with "" or "mobile" as the second argument. Each is controlled by its own
            ' print setting.
            If ftp_SalManNamePrint = "Y" Then variAble.Add("BH_SALMAN", Get_LnameFrom_LedgerName(myTrow6("mr"), "")) Else variAble.Add("BH_SALMAN", String.Empty)   'Batch Code
            If ftp_SalManMobilePrint = "Y" Then variAble.Add("BH_SALMANMOB", Get_LnameFrom_LedgerName(myTrow6("mr"), "mobile")) Else variAble.Add("BH_SALMANMOB", String.Empty)   'Batch Code
            variAble.Add("BH_ORDBY", myTrow6("book"))   'Batch Code
            variAble.Add("BH_ORDNO", myTrow6("orn"))   'Batch Code
            level = 6

            ' The order date needs both a non-blank order number and a non-null odate; otherwise
            ' the key is empty.
            If Trim(myTrow6("orn") & String.Empty).Length > 0 Then
                If Not IsDBNull(myTrow6("odate")) Then
                    variAble.Add("BH_ORDDT", myTrow6("odate"))   'Batch Code
                Else
                    variAble.Add("BH_ORDDT", String.Empty)
                End If
            Else
                variAble.Add("BH_ORDDT", String.Empty)
            End If
            variAble.Add("BH_MCHALLAN", myTrow6("chlno").ToString)   'Batch Code
            ' BH_REMARKALL joins the four remarks with single spaces and trims only the ends, so
            ' blank middle remarks leave gaps. Example: "A", "", "B" and "" give "A  B".
            variAble.Add("BH_REMARKALL", Trim(myTrow6("remark1") & " " & myTrow6("remark2") & " " & myTrow6("remark3") & " " & myTrow6("remark4")))   'Batch Code
            variAble.Add("BH_REMARK1", Trim(myTrow6("remark1") & String.Empty))   'Batch Code
            variAble.Add("BH_REMARK2", Trim(myTrow6("remark2") & String.Empty))   'Batch Code
            variAble.Add("BH_REMARK3", Trim(myTrow6("remark3") & String.Empty))   'Batch Code
            variAble.Add("BH_REMARK4", Trim(myTrow6("remark4") & String.Empty))   'Batch Code
            variAble.Add("BH_ISUETM", Trim(myTrow6("isuedate") & String.Empty))   'Batch Code
            variAble.Add("BH_REMTIME", Trim(myTrow6("remodate") & String.Empty))   'Batch Code
            variAble.Add("BH_CRINVNO", Trim(myTrow6("salinvno") & String.Empty))   'Batch Code
            ' The credit-note invoice date is formatted day-month-year only when it is non-null
            ' and a valid date, and is empty otherwise.
            If Not IsDBNull(myTrow6("salinvdt")) AndAlso IsDate(myTrow6("salinvdt")) Then
                variAble.Add("BH_CRINVDT", Format(myTrow6("salinvdt"), "dd-MM-yyyy"))    'Batch Code
            Else
                variAble.Add("BH_CRINVDT", "")    'Batch Code
            End If

            variAble.Add("BH_CRREASON", Trim(myTrow6("crnorem") & String.Empty))   'Batch Code

            'expPayment
            variAble.Add("BH_EXPPAYMENT", myTrow6("expPayment") & String.Empty)
            ' The export fields are copied raw. expPayment and expLCNo are read again below
            ' through Val for the BF_BARVAT keys, so any change to these columns affects both sets
            ' of keys.
            variAble.Add("BH_EXPLCNO", myTrow6("expLCNo") & String.Empty)
            variAble.Add("BH_EXPORIGINCOUNTRY", myTrow6("expOriginCountry") & String.Empty)
            variAble.Add("BH_EXPDESTCOUNTRY", myTrow6("expDestCountry") & String.Empty)
            variAble.Add("BH_EXPPORTLOADING", myTrow6("expPortLoading") & String.Empty)
            variAble.Add("BH_EXPPORTDISCHARGE", myTrow6("expPortDischarge") & String.Empty)
            variAble.Add("BH_EXPPRECARIAGE", myTrow6("expPreCariage") & String.Empty)
            variAble.Add("BH_EXPPLACERECEIPT", myTrow6("expPlaceReceipt") & String.Empty)
            variAble.Add("BH_EXPFINALDEST", myTrow6("expFinalDest") & String.Empty)
            variAble.Add("BH_EXPBLNO", myTrow6("expBLNo") & String.Empty)
            variAble.Add("BH_EXPGROSSWGT", myTrow6("expGrossWgt") & String.Empty)
            variAble.Add("BH_EXPFLIGHTNO", myTrow6("expFlighNo") & String.Empty)
            variAble.Add("BH_EXPFOB", myTrow6("expFOB") & String.Empty)
            variAble.Add("BH_EXPINSURENCE", myTrow6("expInsur") & String.Empty)
            variAble.Add("BH_EXPREMARK5", myTrow6("expRemark5") & String.Empty)


            level = 7
            Dim myItems As Double = 0
            ' BH_ITEMS counts the disDs lines whose billname does not begin with $$$. SUBSTRING in
            ' a DataTable filter is 1-based, so positions 1 to 3 are the first three characters.
            ' DELETE and CANCEL lines are not excluded from this count.
            For Each drDist As DataRow In disDs.Select("substring(billname,1,3)<>'$$$'", "")

                myItems = myItems + 1
            Next
            variAble.Add("BH_ITEMS", myItems)   'Batch Code

            Dim myNetRate As Double = 0
            ' This loop derives two figures from non-deleted, non-cancelled lines: myNetRate is
            ' rate_qty less the line's tax, and myTax keeps or removes that tax depending on the
            ' header's ltype. A line's tax is sgstt plus cgstt for LOCAL, igstt for CENTRAL, and
            ' sstaamo for any other salun. Example: LOCAL with rate_qty 1180, sgstt 90 and cgstt
            ' 90 adds 1000 to myNetRate.
            For Each drDist As DataRow In disDs.Select("mfritem<>'DELETE' and mfritem<>'CANCEL'")
                Dim myTaxamount As Double = 0
                If myTrow6("salun") = "LOCAL" Or myTrow6("salun") = "CENTRAL" Then
                    If myTrow6("salun") = "LOCAL" Then
                        myTaxamount = Val(drDist("sgstt") & String.Empty) + Val(drDist("cgstt") & String.Empty)
                    ElseIf myTrow6("salun") = "CENTRAL" Then
                        myTaxamount = Val(drDist("igstt") & String.Empty)
                    End If
                Else
                    myTaxamount = Val(drDist("sstaamo"))
                End If
                If drDist("flag") = myISflag Then


                    myNetRate = myNetRate + (Val(drDist("rate_qty")) - myTaxamount)
                    If myTrow6("ltype") = "P" Then
                        If Mid(drDist("tax"), 2, 2) = "IS" Then
                            myTax = myTax + (Val(drDist("rate_qty")) - myTaxamount)
                        Else
                            myTax = myTax + Val(drDist("rate_qty"))
                        End If
                    ElseIf myTrow6("ltype") = "I" Then
                        myTax = myTax + (Val(drDist("rate_qty")) - myTaxamount)
                    ElseIf myTrow6("ltype") = "E" Then
                        myTax = myTax + Val(drDist("rate_qty"))
                    End If

                ElseIf drDist("flag") = myISflag_Ret Then

                    ' Opposing-flag lines subtract under the same rules. Lines carrying neither
                    ' flag are ignored by both figures.
                    myNetRate = myNetRate - (Val(drDist("rate_qty")) - myTaxamount)
                    If myTrow6("ltype") = "P" Then
                        If Mid(drDist("tax"), 2, 2) = "IS" Then
                            myTax = myTax - (Val(drDist("rate_qty")) - myTaxamount)
                        Else
                            myTax = myTax - Val(drDist("rate_qty"))
                        End If
                    ElseIf myTrow6("ltype") = "I" Then
                        myTax = myTax - (Val(drDist("rate_qty")) - myTaxamount)
                    ElseIf myTrow6("ltype") = "E" Then
                        myTax = myTax - Val(drDist("rate_qty"))
                    End If

                End If

            Next
            ' BF_SUBTOTAL is the net ammmount total, while BF_SUBTOTAL1 is the net rate_qty total;
            ' the discounted subtotals start from the rate_qty figure. Example: mySubTot 1000,
            ' line discounts 40 and 15, and a volume discount of 30 give BF_SUBTOTDIS 915.
            variAble.Add("BF_SUBTOTALINC", myNetRate)   'Batch Code
            variAble.Add("BF_SUBTOTAL", mySubTot1)   'Batch Code
            variAble.Add("BF_SUBTOTAL1", mySubTot)   'Batch Code
            variAble.Add("BF_SUBTOTAL2", mySubTot2)   'Batch Code
            variAble.Add("BF_GROSSTOTAL", myTax)   'Batch Code
            ' getTotal_VolumeDiscount is called with "total" separately for each key that needs
            ' the volume discount, with vchno and myVcn passed through as given.
            variAble.Add("BF_SUBTOTDIS", mySubTot - mySubTotDis1 - mySubTotDis2 - getTotal_VolumeDiscount("total", vchno, myVcn))   'Batch Code
            ' BF_SUBTOTEXI further subtracts the bill discounts addisamo and bddisamo and adds the
            ' excise amounts beda, ecessa and hecessa. Example: 915, less bill discounts of 15,
            ' plus excise of 20 gives 920.
            variAble.Add("BF_SUBTOTEXI", mySubTot - mySubTotDis1 - mySubTotDis2 - getTotal_VolumeDiscount("total", vchno, myVcn) - myTrow6("addisamo") - myTrow6("bddisamo") + (myTrow6("beda") + myTrow6("ecessa") + myTrow6("hecessa")))   'Batch Code
            variAble.Add("BF_SUBTOTAL1DIS", mySubTot - mySubTotDis1 - mySubTotDis2 - getTotal_VolumeDiscount("total", vchno, myVcn))  'Batch Code
            variAble.Add("BF_SUBTOTAL1DIS1", mySubTot - mySubTotDis1)  'Batch Code
            variAble.Add("BF_SUBTOTAL1DIS2", mySubTot - mySubTotDis2)  'Batch Code
            variAble.Add("BF_SUBTOTAL1EXI", mySubTot + (myTrow6("beda") + myTrow6("ecessa") + myTrow6("hecessa")))  'Batch Code
            ' BF_NONTAXABLE is the gap between the rate_qty and ammmount nets. Example: nets of
            ' 1000 and 850 give 150.
            variAble.Add("BF_NONTAXABLE", mySubTot - mySubTot1)   'Batch Code
            variAble.Add("BF_DISA1", mySubTotDis1)  'Batch Code
            variAble.Add("BF_DISA2", mySubTotDis2)  'Batch Code
            variAble.Add("BF_DISA", mySubTotDis)  'Batch Code
            If setupmodule.ftp_VolumeDis1TotalPrint = "Y" Then variAble.Add("BF_VDISA1", getTotal_VolumeDiscount("BF_VDISA1", vchno, myVcn)) Else variAble.Add("BF_VDISA1", String.Empty)
            If setupmodule.ftp_VolumeDis2TotalPrint = "Y" Then variAble.Add("BF_VDISA2", getTotal_VolumeDiscount("BF_VDISA2", vchno, myVcn)) Else variAble.Add("BF_VDISA2", String.Empty)
            If setupmodule.ftp_VolumeDis12TotalPrint = "Y" Then variAble.Add("BF_VDISAMO", getTotal_VolumeDiscount("BF_VDISAMO", vchno, myVcn)) Else variAble.Add("BF_VDISAMO", String.Empty)
            variAble.Add("BF_BDISP1", myTrow6("addis"))    'Batch Code
            variAble.Add("BF_BDISP2", myTrow6("bddis"))    'Batch Code
            variAble.Add("BF_BDISA1", myTrow6("addisamo"))    'Batch Code
            variAble.Add("BF_BDISA2", myTrow6("bddisamo"))    'Batch Code
            variAble.Add("BF_BDISA", myTrow6("addisamo") + myTrow6("bddisamo"))   'Batch Code
            variAble.Add("BF_DIS", myTrow6("addisamo") + myTrow6("bddisamo") + mySubTotDis + getTotal_VolumeDiscount("total", vchno, myVcn))  'Batch Code

            variAble.Add("BF_TAXAMO", myTrow6("taxamo"))   'Batch Code
            ' The GST amounts go through Val with String.Empty appended, so DBNull reads as 0.
            ' BF_TAXAMO and most later amount keys are passed as the raw field values.
            variAble.Add("BF_IGSTAMO", Val(myTrow6("igstt") & String.Empty))   'Batch Code
            variAble.Add("BF_SGSTAMO", Val(myTrow6("sgstt") & String.Empty))   'Batch Code
            variAble.Add("BF_CGSTAMO", Val(myTrow6("cgstt") & String.Empty))   'Batch Code
            variAble.Add("BF_GSTAMO", Val(myTrow6("cgstt") & String.Empty) + Val(myTrow6("sgstt") & String.Empty) + Val(myTrow6("igstt") & String.Empty))   'Batch Code

            variAble.Add("BF_BARVAT", Val(myTrow6("expPayment") & String.Empty))   'Batch Code  VAT Amount
            variAble.Add("BF_BARVATCESS", Val(myTrow6("expLCNo") & String.Empty))   'Batch Code  VAT Cess
            variAble.Add("BF_BARVATCESSTOTAL", Val(myTrow6("expPayment") & String.Empty) + Val(myTrow6("expLCNo") & String.Empty))   'Batch Code  VAT Cess

            variAble.Add("BF_ROUND", myTrow6("round"))   'Batch Code
            ' The percentage keys read the othname fields through Val, so a leading number is kept
            ' and a value not starting with a number reads as 0. BF_OTAMO is the sum of the three
            ' other-charge amounts.
            variAble.Add("BF_OTPER1", Val(myTrow6("othname1") & String.Empty))   'Batch Code
            variAble.Add("BF_OTPER2", Val(myTrow6("othname2") & String.Empty))   'Batch Code
            variAble.Add("BF_OTPER3", Val(myTrow6("othname3") & String.Empty))   'Batch Code
            variAble.Add("BF_OTAMO1", myTrow6("othamt1"))   'Batch Code
            variAble.Add("BF_OTAMO2", myTrow6("othamt2"))   'Batch Code
            variAble.Add("BF_OTAMO3", myTrow6("othamt3"))   'Batch Code
            variAble.Add("BF_OTAMO", myTrow6("othamt1") + myTrow6("othamt2") + myTrow6("othamt3"))   'Batch Code
            level = 8
            ' Other-charge names are looked up in the ledger only when the matching code is not
            ' empty.
            If myTrow6("othcode1") <> "" Then
                variAble.Add("BF_OTNAME1", Get_LnameFrom_LedgerName(myTrow6("othcode1"), ""))
            Else
                variAble.Add("BF_OTNAME1", String.Empty)   'Batch Code
            End If
            If myTrow6("othcode2") <> "" Then
                variAble.Add("BF_OTNAME2", Get_LnameFrom_LedgerName(myTrow6("othcode2"), ""))
            Else
                variAble.Add("BF_OTNAME2", String.Empty)   'Batch Code
            End If
            If myTrow6("othcode3") <> "" Then
                variAble.Add("BF_OTNAME3", Get_LnameFrom_LedgerName(myTrow6("othcode3"), ""))
            Else
                variAble.Add("BF_OTNAME3", String.Empty)   'Batch Code
            End If
            variAble.Add("BF_TAXABLE", myTrow6("amountt"))    'Batch Code
            variAble.Add("BF_TAXPAID", myTrow6("amountp"))   'Batch Code
            variAble.Add("BF_EXEMPTED", myTrow6("amounte"))   'Batch Code
            variAble.Add("BF_CASH", myTrow6("cash"))    'Batch Code
            variAble.Add("BF_FINAL", myTrow6("final"))    'Batch Code
            ' BF_TOTAL removes the rounding from final plus cash, while BF_GTOTAL keeps it, or
            ' shows the text ** CANCEL ** for a cancelled voucher. Example: final 995, cash 5 and
            ' round 0.4 give BF_TOTAL 999.6 and BF_GTOTAL 1000.
            variAble.Add("BF_TOTAL", myTrow6("final") + myTrow6("cash") - myTrow6("round"))   'Batch Code
            If myTrow6("canc") = "Y" Then
                variAble.Add("BF_GTOTAL", "** CANCEL **")
            Else
                variAble.Add("BF_GTOTAL", myTrow6("final") + myTrow6("cash"))   'Batch Code

            End If



            'write Qr Code Print 
            If Not IsDBNull(myTrow6("VCN")) Then
                ' The amount QR text appends &am= with final, then &tn= with the voucher number,
                ' or the challan number when vcn is DBNull, after passing it through
                ' ReplaceSpecialCharWithBlank. BH_QRCODE keeps MyQrCodeString unchanged.
                variAble.Add("BH_QRCODEWITHAMOUNT", MyQrCodeString & "&am=" & myTrow6("final") & "&tn=" & ReplaceSpecialCharWithBlank(myTrow6("vcn") & String.Empty))
            ElseIf IsDBNull(myTrow6("VCN")) Then
                variAble.Add("BH_QRCODEWITHAMOUNT", MyQrCodeString & "&am=" & myTrow6("final") & "&tn=" & ReplaceSpecialCharWithBlank(myTrow6("challan") & String.Empty))
            End If
            variAble.Add("BH_QRCODE", MyQrCodeString)
            variAble.Add("BF_TOTQTYCONV", myTotQtyConv)
            ' BF_TOTQTYCONV and the kilogram and piece totals are published as accumulated.
            ' BF_TPCSTOT subtracts the opposing piece tally from the main one. Example: tpcsTot 30
            ' and tpcsTotRet 4 give 26.
            variAble.Add("BF_TPCSTOT", tpcsTot - tpcsTotRet)   'Batch Code
            variAble.Add("BF_TOTQTY_KGS", TotQty_Kgs)   'Batch Code
            variAble.Add("BF_TOTQTY_PCS", TotQty_Pcs)   'Batch Code

            ' The net quantity keys subtract the opposing counters from the main ones, while the
            ' SALE and RET keys below expose each side alone. Example: TOTQTY 50 and TOTQTYret 5
            ' give BF_TOTQTY 45, BF_TOTQTYSALE 50 and BF_TOTQTYRET 5.
            variAble.Add("BF_TOTQTY", TOTQTY - TOTQTYret)   'Batch Code
            variAble.Add("BF_TOTQTY1", TOTQTY1 - TOTQTY1ret)   'Batch Code
            variAble.Add("BF_TOTQTY2", TOTQTY2 - TOTQTY2ret)   'Batch Code
            variAble.Add("BF_TOTQTYFREE", TOTQTYFREE - TOTQTYFREERET)   'Batch Code


            variAble.Add("BF_TOTQTYSALE", TOTQTY)   'Batch Code
            variAble.Add("BF_TOTQTY1SALE", TOTQTY1)   'Batch Code
            variAble.Add("BF_TOTQTY2SALE", TOTQTY2)   'Batch Code
            variAble.Add("BF_TOTQTYSALEFREE", TOTQTYFREE)   'Batch Code

            variAble.Add("BF_TOTQTYRET", TOTQTYret)   'Batch Code
            variAble.Add("BF_TOTQTY1RET", TOTQTY1ret)   'Batch Code
            variAble.Add("BF_TOTQTY2RET", TOTQTY2ret)   'Batch Code
            variAble.Add("BF_TOTQTYRETFREE", TOTQTYFREERET)   'Batch Code

            If ftp_VatMessagePrint = "Y" Then variAble.Add("BF_TAXMESSAGE", Vat_Message(myVoucher, myVcn)) Else variAble.Add("BF_TAXMESSAGE", String.Empty)   'Batch Code
            If ftp_DiscountMessagePrint = "Y" Then variAble.Add("BF_DISMESSAGE", Dis_Message(myVoucher, myVcn)) Else variAble.Add("BF_DISMESSAGE", String.Empty) 'Dis Message Added 
            Dim mycase As Double = 0
            Dim myloose As Double = 0
            If (InStr(comptype, "WINE STORE")) > 0 Then
                For Each dDistrow As DataRow In disDs.Select("mfritem<>'DELETE' and mfritem<>'CANCEL' ")
                Next
            End If
            variAble.Add("BF_WINECASE", mycase)
            variAble.Add("BF_WINELOOSE", myloose)

            level = 9

            ' BF_EXCISEONO is 100 minus the bedonp percentage. Example: bedonp 40 gives 60.
            variAble.Add("BF_EXCISEONO", 100 - Val(myTrow6("bedonp")))   'Batch Code 'Excise 
            variAble.Add("BF_EXCISEON", myTrow6("bedonp"))  'Batch Code 'Excise 
            variAble.Add("BF_EXASSA", myTrow6("assval"))   'Batch Code
            variAble.Add("BF_EXASSV", myTrow6("assval"))   'Batch Code
            variAble.Add("BF_EXBEDP", myTrow6("bedp"))   'Batch Code
            variAble.Add("BF_EXCESSP", myTrow6("ecessp"))   'Batch Code
            variAble.Add("BF_EXHCESSP", myTrow6("hecessp"))   'Batch Code
            variAble.Add("BF_EXBEDA", myTrow6("beda"))   'Batch Code
            variAble.Add("BF_EXCESSA", myTrow6("ecessa"))   'Batch Code
            variAble.Add("BF_EXHCESSA", myTrow6("hecessa"))   'Batch Code
            ' BF_EXTOTA sums beda, ecessa and hecessa, and BF_TAXEXI adds that same sum to taxamo.
            variAble.Add("BF_EXTOTA", myTrow6("beda") + myTrow6("ecessa") + myTrow6("hecessa"))   'Batch Code
            'Tax Amt Excise 
            variAble.Add("BF_TAXEXI", myTrow6("taxamo") + myTrow6("beda") + myTrow6("ecessa") + myTrow6("hecessa"))   'Batch Code 'Excise Tax 

            variAble.Add("BF_TOTMRPxQTY", mrpXqty)
            variAble.Add("BF_TOTMRPxQTYFREE", mrpXqtyfree)
            ' BF_SAVING is the MRP value of the paid quantity less final plus cash. Example:
            ' mrpXqty 1200, final 1000 and cash 0 give 200. Free quantity is not part of this
            ' figure; it is counted only in BF_TOTMRPxQTYFREE.
            variAble.Add("BF_SAVING", mrpXqty - Val(myTrow6("final") + myTrow6("cash")))
            variAble.Add("BF_TOTEXTRA", myTrow6("sexiamo"))
            ' When the setting is Y, the unbilled amounts for the party and voucher type are
            ' fetched in two modes, T and R.
            If ftp_UnbilledAmountVariablePrint = "Y" Then
                variAble.Add("BF_UNBILLEDT", Unbilled_Amount(myTrow6("codep"), myTrow6("type"), "T"))  'Batch Code
                variAble.Add("BF_UNBILLEDR", Unbilled_Amount(myTrow6("codep"), myTrow6("type"), "R"))  'Batch Code
            Else
                variAble.Add("BF_UNBILLEDT", String.Empty)  'Batch Code
                variAble.Add("BF_UNBILLEDR", String.Empty)  'Batch Code

            End If

            ' Vat_TaxWise_Totals is asked once per tax class: T for the taxable key, E for
            ' exempted and P for tax-paid. The subtotal keys use mode A and the discount keys use
            ' mode D.
            If ftp_SubTotalSeprateTPEprint = "Y" Then
                variAble.Add("BF_SUBTAXABLE", Vat_TaxWise_Totals(myVoucher, myVcn, "T", "A"))
                variAble.Add("BF_SUBEXEMPTED", Vat_TaxWise_Totals(myVoucher, myVcn, "E", "A"))
                variAble.Add("BF_SUBTAXPAID", Vat_TaxWise_Totals(myVoucher, myVcn, "P", "A"))
            Else
                variAble.Add("BF_SUBTAXABLE", String.Empty)
                variAble.Add("BF_SUBEXEMPTED", String.Empty)
                variAble.Add("BF_SUBTAXPAID", String.Empty)
            End If
            If ftp_DiscountSeprateTPEprint = "Y" Then
                variAble.Add("BF_DISTAXABLE", Vat_TaxWise_Totals(myVoucher, myVcn, "T", "D"))
                variAble.Add("BF_DISEXEMPTED", Vat_TaxWise_Totals(myVoucher, myVcn, "E", "D"))
                variAble.Add("BF_DISTAXPAID", Vat_TaxWise_Totals(myVoucher, myVcn, "P", "D"))
            Else
                variAble.Add("BF_DISTAXABLE", String.Empty)
                variAble.Add("BF_DISEXEMPTED", String.Empty)
                variAble.Add("BF_DISTAXPAID", String.Empty)
            End If


            If ftp_ChallanNoItemWisePrint = "Y" Then variAble.Add("BH_CHALLANC", Challan_Nos("C"))         'New added cccccc
            If ftp_ChallanDtItemWisePrint = "Y" Then variAble.Add("BH_CHALLAND", Challan_Nos("D")) Else variAble.Add("BH_CHALLAND", String.Empty)
            If ftp_ChallanNoDtItemWisePrint = "Y" Then variAble.Add("BH_CHALLANCD", Challan_Nos("CD")) Else variAble.Add("BH_CHALLANCD", String.Empty)
            If ftp_GodwonNameInPrint = "Y" Then variAble.Add("BH_GODWON", Get_NameFrom_SupportAll(myTrow6("godwon"), "GODWON")) Else variAble.Add("BH_GODWON", String.Empty)
            ' The entry and edit user fields ceby and cmby pass through
            ' WelsaVel.EncryptDecrypt.DecryptData before printing, each under its own setting.
            If ftp_EntryByInPrint = "Y" Then variAble.Add("BH_ENTRYBYUSER", WelsaVel.EncryptDecrypt.DecryptData(myTrow6("ceby") & String.Empty)) Else variAble.Add("BH_ENTRYBYUSER", String.Empty)  'Entry By Added 
            If ftp_EntryEditByPrint = "Y" Then variAble.Add("BH_EDITBYUSER", WelsaVel.EncryptDecrypt.DecryptData(myTrow6("cmby") & String.Empty)) Else variAble.Add("BH_EDITBYUSER", String.Empty)  'Edit By Added 
            variAble.Add("BH_CURRENTUSER", currentuserNAME)  'Current User Name as Prepared By 

            ' The payment keys are first added with 0 or empty defaults. This lets the indexer
            ' assignments below update keys that already exist for up to six card slots.
            variAble.Add("BH_CASHRECEIVE", 0)
            variAble.Add("BH_CARD1RECEIVE", 0)
            variAble.Add("BH_CARD2RECEIVE", 0)
            variAble.Add("BH_CARD3RECEIVE", 0)
            variAble.Add("BH_CARD4RECEIVE", 0)
            variAble.Add("BH_CARD5RECEIVE", 0)
            variAble.Add("BH_CARD6RECEIVE", 0)
            variAble.Add("BH_CHEQUERECEIVE", 0)
            variAble.Add("BH_CASHRETURN", 0)
            variAble.Add("BH_CARD1NAME", String.Empty)
            variAble.Add("BH_CARD2NAME", String.Empty)
            variAble.Add("BH_CARD3NAME", String.Empty)
            variAble.Add("BH_CARD4NAME", String.Empty)
            variAble.Add("BH_CARD5NAME", String.Empty)
            variAble.Add("BH_CARD6NAME", String.Empty)
            If Not printDtPaymodes Is Nothing AndAlso printDtPaymodes.Columns.Count > 0 Then
                Dim PaymodeRowNo As Integer
                ' The paymode row with ordno C2 supplies the cash amount and retamo; if several
                ' such rows exist, the last one wins.
                For Each pRow As DataRow In printDtPaymodes.Select("ordno='C2'", "")
                    variAble("BH_CASHRECEIVE") = pRow("amount")
                    variAble("BH_CASHRETURN") = pRow("retamo")
                Next
                ' The other paymode rows are numbered from 1 in the table's order into the CARD
                ' keys. Each takes its amount from netamo and its name from the ledger row whose
                ' id matches codep. Example: two non-C2 rows fill CARD1 and CARD2, leaving CARD3
                ' to CARD6 at their defaults.
                PaymodeRowNo = 1
                For Each pRow As DataRow In printDtPaymodes.Select("ordno<>'C2'", "")
                    variAble("BH_CARD" & PaymodeRowNo & "RECEIVE") = pRow("netamo")
                    For Each pRow1 As DataRow In ledgermodule.dtLedger.Select("id='" & pRow("codep") & "'", "")
                        variAble("BH_CARD" & PaymodeRowNo & "NAME") = pRow1("lname")
                    Next
                    PaymodeRowNo = PaymodeRowNo + 1
                Next
            Else
                ' When the paymode table is Nothing or has no columns, cash and cards 1 to 5 are
                ' set to 0.
                variAble("BH_CASHRECEIVE") = 0
                variAble("BH_CASHRETURN") = 0
                variAble("BH_CARD1RECEIVE") = 0
                variAble("BH_CARD1NAME") = 0
                variAble("BH_CARD2RECEIVE") = 0
                variAble("BH_CARD2NAME") = 0
                variAble("BH_CARD3RECEIVE") = 0
                variAble("BH_CARD3NAME") = 0
                variAble("BH_CARD4RECEIVE") = 0
                variAble("BH_CARD4NAME") = 0

                variAble("BH_CARD5RECEIVE") = 0
                variAble("BH_CARD5NAME") = 0

            End If
            variAble.Add("BH_LASTRECDATE", String.Empty)
            variAble.Add("BH_LASTRECNO", String.Empty)
            variAble.Add("BH_LASTRECAMOUNT", String.Empty)
            variAble.Add("BH_LASTRECDAYS", String.Empty)
            ' With the setting on, LastReceipt_Get receives the party code and the ledger row's
            ' ordno. The first returned row supplies the date, the credit amount, and a number
            ' made of vchno and remark cut to 20 characters. BH_LASTRECDAYS counts whole days from
            ' that date to today. Example: a receipt 12 days old gives 12.
            If ftp_PrintLastReceipt = "Y" Then
                Dim LastRecDT As New DataTable
                LastRecDT = LastReceipt_Get(myTrow6("codep"), myTrow5("ordno"))
                If LastRecDT.Rows.Count > 0 Then
                    Dim LastRecRow As DataRow = LastRecDT.Rows(0)
                    variAble("BH_LASTRECDATE") = LastRecRow("e_date")
                    variAble("BH_LASTRECNO") = Trim(Mid(LastRecRow("vchno") & " " & LastRecRow("remark"), 1, 20))
                    variAble("BH_LASTRECAMOUNT") = LastRecRow("credit")
                    variAble("BH_LASTRECDAYS") = DateAndTime.DateDiff(DateInterval.Day, LastRecRow("e_date"), Today.Date)
                End If
            End If

            ' These two calls run after the keys above are in place and inside the Try, so an
            ' exception from either is reported at level 9.
            GST_TABLE_Message(myVoucher, myVcn)   'Agal lines m Variables Scan Hong  
            Dollar3Print_InFooter()
        Catch ex As Exception
            ' The Catch shows the stage, any inner exception text and the message, then returns
            ' normally. The caller is not told of the failure, and variAble keeps the keys added
            ' before it. A failure in the customer block reports level 4, since level moves to 5
            ' only after that block.
            MsgBox("Some problems found When Creatin Variable at Level " & level & vbNewLine & If(ex.InnerException Is Nothing, String.Empty, ex.InnerException.ToString) & vbNewLine & ex.Message)
        End Try

    End Sub

End Module
