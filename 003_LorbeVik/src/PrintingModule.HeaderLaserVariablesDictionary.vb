Imports CaldaTro
Imports CaldaTro.CommonLibrary

Partial Module PrintingModule
    ''' <summary>
    ''' vchno is used only as an argument to getTotal_VolumeDiscount. The method returns nothing: it
    ''' fills variAble and adds to module-level totals. It reads printDtMdis or mdisDs, dtLedger,
    ''' disDs, itemDt and printDtPayModes, so these must already hold the current bill. Any
    ''' exception ends in a message box rather than reaching the caller.
    ''' </summary>
    Public Sub get_Variables_value_HEADER_LASER_Dictionary(ByRef vchno As Double)
        Dim I As Integer = 0
        Dim rowLeg0 As DataRow
        Dim rowLedP As DataRow
        Dim ClosingString As String
        Dim reclegP, recLegF, recLegT As Boolean
        Dim disTotal As Double
        Dim disItem As Double
        Dim discAmostItem As Double
        Dim grossTotal As Double
        Dim discAmos1Item As Double
        Dim discAmos2Item As Double
        Dim totDisItem As Double
        Dim sstaamoItem As Double
        Dim TotBilamo As Double
        Dim totAssaabl As Double
        Dim totadddisItem As Double
        Dim totbddisItem As Double
        Dim totTaxamo As Double
        Dim totBedamo As Double
        Dim totBilamoRet As Double
        Dim totAssaablRet As Double
        Dim totadddisItemRet As Double
        Dim totbddisItemRet As Double
        Dim totTaxamoRet As Double
        Dim totBedamoRet As Double
        ' TOTQTYINVERSE sums (qty + free) × pack for each counted row, adding own-side rows and
        ' subtracting return-side rows. It becomes BF_TOTQTYCONV.
        Dim TOTQTYINVERSE As Double

        Try

            Dim ownFlag As String = String.Empty
            Dim returnFlag As String = String.Empty

            ' The header row comes from printDtMdis when it has rows, and otherwise from the first
            ' row of mdisDs table "mdis". When printDtMdis is empty, that table must hold at least
            ' one row or this line throws at level 0.
            rowLeg0 = If(printDtMdis.Rows.Count = 0, mdisDs.Tables("mdis").Rows(0), printDtMdis.Rows(0))

            ' The loop exits when dtLedger holds a row whose id equals the bill's codep. A first
            ' miss reloads dtLedger through DataTable_Ledgers and searches again; a second miss
            ' ends in the Catch. Rows(0) is only a placeholder, and it needs dtLedger to have at
            ' least one row.
            Dim ledReloaded As Boolean = False
            Do
                rowLedP = dtLedger.Rows(0)
                reclegP = False

                For Each row1 As DataRow In dtLedger.Select("id='" & rowLeg0("codep") & "' ")
                    rowLedP = row1 : reclegP = True : Exit For
                Next
                If reclegP = True Then Exit Do
                If ledReloaded = True Then Throw New Exception("Ledger not found for party code " & rowLeg0("codep"))
                Call DataTable_Ledgers()
                ledReloaded = True
            Loop


            ' The two transport rows start as the first ledger row, the same placeholder used for
            ' the party row. Later code reads them only when recLegF or recLegT becomes True.
            recLegF = False : recLegT = False
            Dim rowLedT1 As DataRow = dtLedger.Rows(0)
            Dim rowLedT2 As DataRow = dtLedger.Rows(0)
            ' InStr finds "TRANSPORT" anywhere in comptype, so the search runs whenever comptype
            ' contains that text. If comptype lacks it, both flags stay False and the F/T party
            ' keys take their values from the bill's gene fields.
            If InStr(comptype, "TRANSPORT") > 0 Then
                For Each row1 As DataRow In dtLedger.Select("id='" & rowLeg0("ccode") & "' ")
                    rowLedT1 = row1 : recLegF = True : Exit For
                Next
                For Each row2 As DataRow In dtLedger.Select("id='" & rowLeg0("dcode") & "' ")
                    rowLedT2 = row2 : recLegT = True : Exit For
                Next
            End If

            disTotal = 0
            disItem = 0
            discAmostItem = 0
            grossTotal = 0
            discAmos1Item = 0
            discAmos2Item = 0
            totDisItem = 0
            sstaamoItem = 0
            TotBilamo = 0
            totAssaabl = 0
            totadddisItem = 0
            totbddisItem = 0
            totTaxamo = 0
            totBedamo = 0
            totBilamoRet = 0
            totAssaablRet = 0
            totadddisItemRet = 0
            totbddisItemRet = 0
            totTaxamoRet = 0
            totBedamoRet = 0
            TOTQTYINVERSE = 0
            ownFlag = String.Empty
            returnFlag = String.Empty

            ' ownFlag holds the flag of the rows totalled as the bill's own lines.
            ' returnFlag holds the flag of the rows subtracted as the other side. For the
            ' listed tranTypes own lines are flag "5"; for every other type they are flag "9".
            If tranType = "P" Or tranType = "R" Or tranType = "W" Or tranType = "C" Or tranType = "D" Or tranType = "V" Or tranType = "X" Then
                ownFlag = "5"
                returnFlag = "9"
            Else
                ownFlag = "9"
                returnFlag = "5"
            End If

            ' Compute returns DBNull when no row matches the filter, and the IIf check turns that
            ' into 0. IIf evaluates both of its branches, so each Compute runs twice. Deleted and
            ' cancelled rows are always left out. rate_qty feeds disTotal, ammmount feeds disItem,
            ' sfrateqty feeds discAmostItem, and discamo1 and discamo2 feed the two item
            ' discounts.
            TotBilamo = IIf(IsDBNull(disDs.Compute("sum(rate_qty)", "mfritem<>'DELETE' and mfritem<>'CANCEL' AND flag='" & ownFlag & "'")) = False, disDs.Compute("sum(rate_qty)", "mfritem<>'DELETE' and mfritem<>'CANCEL' AND flag='" & ownFlag & "'"), 0)
            totAssaabl = IIf(IsDBNull(disDs.Compute("sum(ammmount)", "mfritem<>'DELETE' and mfritem<>'CANCEL' AND flag='" & ownFlag & "'")) = False, disDs.Compute("sum(ammmount)", "mfritem<>'DELETE' and mfritem<>'CANCEL' AND flag='" & ownFlag & "'"), 0)
            totadddisItem = IIf(IsDBNull(disDs.Compute("sum(sfrateqty)", "mfritem<>'DELETE' and mfritem<>'CANCEL' AND flag='" & ownFlag & "'")) = False, disDs.Compute("sum(sfrateqty)", "mfritem<>'DELETE' and mfritem<>'CANCEL' AND flag='" & ownFlag & "'"), 0)
            totbddisItem = IIf(IsDBNull(disDs.Compute("sum(discamo1)", "mfritem<>'DELETE' and mfritem<>'CANCEL' AND flag='" & ownFlag & "'")) = False, disDs.Compute("sum(discamo1)", "mfritem<>'DELETE' and mfritem<>'CANCEL' AND flag='" & ownFlag & "'"), 0)
            totTaxamo = IIf(IsDBNull(disDs.Compute("sum(discamo2)", "mfritem<>'DELETE' and mfritem<>'CANCEL' AND flag='" & ownFlag & "'")) = False, disDs.Compute("sum(discamo2)", "mfritem<>'DELETE' and mfritem<>'CANCEL' AND flag='" & ownFlag & "'"), 0)
            totBedamo = IIf(IsDBNull(disDs.Compute("sum(sstaamo)", "mfritem<>'DELETE' and mfritem<>'CANCEL' AND flag='" & ownFlag & "'")) = False, disDs.Compute("sum(sstaamo)", "mfritem<>'DELETE' and mfritem<>'CANCEL' and flag='" & ownFlag & "'"), 0)

            ' Return totals use returnFlag and are worked out only when have_Returns
            ' is True. Otherwise they stay 0.
            If have_Returns = True Then
                totBilamoRet = IIf(IsDBNull(disDs.Compute("sum(rate_qty)", "mfritem<>'DELETE' and mfritem<>'CANCEL' AND flag='" & returnFlag & "'")) = False, disDs.Compute("sum(rate_qty)", "mfritem<>'DELETE' and mfritem<>'CANCEL' AND flag='" & returnFlag & "'"), 0)
                totAssaablRet = IIf(IsDBNull(disDs.Compute("sum(ammmount)", "mfritem<>'DELETE' and mfritem<>'CANCEL' AND flag='" & returnFlag & "'")) = False, disDs.Compute("sum(ammmount)", "mfritem<>'DELETE' and mfritem<>'CANCEL' AND flag='" & returnFlag & "'"), 0)
                totadddisItemRet = IIf(IsDBNull(disDs.Compute("sum(sfrateqty)", "mfritem<>'DELETE' and mfritem<>'CANCEL' AND flag='" & returnFlag & "'")) = False, disDs.Compute("sum(sfrateqty)", "mfritem<>'DELETE' and mfritem<>'CANCEL' AND flag='" & returnFlag & "'"), 0)
                totbddisItemRet = IIf(IsDBNull(disDs.Compute("sum(discamo1)", "mfritem<>'DELETE' and mfritem<>'CANCEL' AND flag='" & returnFlag & "'")) = False, disDs.Compute("sum(discamo1)", "mfritem<>'DELETE' and mfritem<>'CANCEL' AND flag='" & returnFlag & "'"), 0)
                totTaxamoRet = IIf(IsDBNull(disDs.Compute("sum(discamo2)", "mfritem<>'DELETE' and mfritem<>'CANCEL' AND flag='" & returnFlag & "'")) = False, disDs.Compute("sum(discamo2)", "mfritem<>'DELETE' and mfritem<>'CANCEL' AND flag='" & returnFlag & "'"), 0)
                totBedamoRet = IIf(IsDBNull(disDs.Compute("sum(sstaamo)", "mfritem<>'DELETE' and mfritem<>'CANCEL' AND flag='" & returnFlag & "'")) = False, disDs.Compute("sum(sstaamo)", "mfritem<>'DELETE' and mfritem<>'CANCEL' and flag='" & returnFlag & "'"), 0)
            End If


            ' For tranType M or T, these sums take in every row that is not deleted or cancelled,
            ' whatever its flag. They replace the flag-based own totals from above, while the
            ' return totals keep the values computed above.
            If tranType = "M" Or tranType = "T" Then
                TotBilamo = IIf(IsDBNull(disDs.Compute("sum(rate_qty)", "mfritem<>'DELETE' and mfritem<>'CANCEL' ")) = False, disDs.Compute("sum(rate_qty)", "mfritem<>'DELETE' and mfritem<>'CANCEL' "), 0)
                totAssaabl = IIf(IsDBNull(disDs.Compute("sum(ammmount)", "mfritem<>'DELETE' and mfritem<>'CANCEL' ")) = False, disDs.Compute("sum(ammmount)", "mfritem<>'DELETE' and mfritem<>'CANCEL' "), 0)
                totadddisItem = IIf(IsDBNull(disDs.Compute("sum(sfrateqty)", "mfritem<>'DELETE' and mfritem<>'CANCEL' ")) = False, disDs.Compute("sum(sfrateqty)", "mfritem<>'DELETE' and mfritem<>'CANCEL' "), 0)
                totbddisItem = IIf(IsDBNull(disDs.Compute("sum(discamo1)", "mfritem<>'DELETE' and mfritem<>'CANCEL' ")) = False, disDs.Compute("sum(discamo1)", "mfritem<>'DELETE' and mfritem<>'CANCEL' "), 0)
                totTaxamo = IIf(IsDBNull(disDs.Compute("sum(discamo2)", "mfritem<>'DELETE' and mfritem<>'CANCEL' ")) = False, disDs.Compute("sum(discamo2)", "mfritem<>'DELETE' and mfritem<>'CANCEL' "), 0)
                totBedamo = IIf(IsDBNull(disDs.Compute("sum(sstaamo)", "mfritem<>'DELETE' and mfritem<>'CANCEL' ")) = False, disDs.Compute("sum(sstaamo)", "mfritem<>'DELETE' and mfritem<>'CANCEL' "), 0)
            End If


            If (tranType = "P" Or tranType = "D") And tranType = "isko check karna hai" Then
                disTotal = totBilamoRet - TotBilamo
                disItem = totAssaablRet - totAssaabl
                discAmostItem = totadddisItemRet - totadddisItem
                discAmos1Item = totbddisItemRet - totbddisItem
                discAmos2Item = totTaxamoRet - totTaxamo
                sstaamoItem = totBedamoRet - totBedamo
            Else
                ' Each net figure is the own-side total minus the return-side total. Example: own
                ' rows with rate_qty 100 and 50 and one return row with rate_qty 30 give TotBilamo
                ' 150 and totBilamoRet 30, so disTotal is 120. When have_Returns is False, each
                ' net equals the own total.
                disTotal = TotBilamo - totBilamoRet
                disItem = totAssaabl - totAssaablRet
                discAmostItem = totadddisItem - totadddisItemRet
                discAmos1Item = totbddisItem - totbddisItemRet
                discAmos2Item = totTaxamo - totTaxamoRet
                sstaamoItem = totBedamo - totBedamoRet
            End If

            disTotal = disTotal
            disItem = disItem
            discAmostItem = discAmostItem
            discAmos1Item = discAmos1Item
            discAmos2Item = discAmos2Item
            sstaamoItem = sstaamoItem
            ' totDisItem is the sum of the two net item discounts. Example: discamo1 net 50 plus
            ' discamo2 net 30 gives 80, which is printed as BF_DISA.
            totDisItem = discAmos1Item + discAmos2Item

            ' laser wise variables
            Dim actuQty As Double = 0
            Dim actuQty1 As Double = 0
            Dim actuQty2 As Double = 0
            Dim actuQtyfree As Double = 0
            Dim pcsQty As Double = 0
            ' Only these two module-level totals are reset here. TOTQTY, tpcsTot, TotQty_Kgs,
            ' TotQty_Pcs and the other module-level quantity totals are not zeroed in this method,
            ' so they keep their value on entry and are only added to or taken from.
            mrpXqty = 0
            mrpXqtyfree = 0

            ' This loop visits every row of disDs, including deleted and cancelled ones. Only the
            ' quantity block is limited by the OLDROW test and the "$$$" name check; the MRP block
            ' runs for every row.
            For Each dRow As DataRow In disDs.Rows
                ' In ITEM mode pcsQty is never assigned, so it stays at 0. The piece totals below
                ' then fall back to actuQty.
                If ftp_MergeOn = "ITEM" Then
                    actuQty = dRow("qty")
                    If stp_StockInUnit = "M" Then
                        ' In stock unit M, qty is split into whole packs (actuQty2) and loose
                        ' units left over (actuQty1). Example: qty 25 with pack 10 gives actuQty2
                        ' = Int(2.5) = 2 and actuQty1 = 25 − 20 = 5.
                        actuQty1 = dRow("qty") - (Int(dRow("qty") / dRow("pack")) * dRow("pack"))
                        actuQty2 = Int(dRow("qty") / dRow("pack"))
                    ElseIf stp_StockInUnit = "B" Then
                        actuQty1 = dRow("qty")
                        ' In stock unit B, actuQty1 is the full qty and actuQty2 is the fractional
                        ' pack count. Example: qty 25 with pack 10 gives actuQty1 25 and actuQty2
                        ' 2.5.
                        actuQty2 = dRow("qty") / dRow("pack")
                    End If
                    actuQtyfree = dRow("free")
                Else
                    ' Appending String.Empty turns a DBNull pcsQty into an empty string, which Val
                    ' reads as 0. A row without pieces therefore counts its qty in the piece
                    ' total.
                    pcsQty = Val(dRow("pcsQty") & String.Empty)
                    actuQty = dRow("qty")
                    If stp_StockInUnit = "M" Then
                        actuQty1 = dRow("qty") - (Int(dRow("qty") / dRow("pack")) * dRow("pack"))
                        actuQty2 = Int(dRow("qty") / dRow("pack"))
                    ElseIf stp_StockInUnit = "B" Then
                        actuQty1 = dRow("qty")
                        actuQty2 = dRow("qty") / dRow("pack")
                    End If
                    actuQtyfree = dRow("free")
                End If

                ' A row counts toward the quantity totals only when OLDROW is below
                ' DmpPrintingModule.rowno + 1 and its billname does not start with "$$$". Rows
                ' with a "$$$" name are also left out of BH_ITEMS further down.
                If OLDROW < DmpPrintingModule.rowno + 1 And Mid(dRow("billname"), 1, 3) <> "$$$" Then
                    ' This picks the rows on the opposite side of the bill. For S and L,
                    ' ownFlag is "9", so flag "5" rows are returns. For P and D, ownFlag is
                    ' "5", so flag "9" rows are returns. For any other tranType every row counts
                    ' on the sale side.
                    If (tranType = "S" And dRow("flag") = "5") Or (tranType = "L" And dRow("flag") = "5") Or (tranType = "P" And dRow("flag") = "9") Or (tranType = "D" And dRow("flag") = "9") Then
                        ' A positive pcsQty is counted in place of qty for the piece total. Return
                        ' rows go to tpcsTotRet, and BF_TPCSTOT later prints tpcsTot − tpcsTotRet.
                        If pcsQty > 0 Then
                            tpcsTotRet = tpcsTotRet + pcsQty
                        Else
                            tpcsTotRet = tpcsTotRet + actuQty
                        End If

                        ' Any unit containing "KGS" goes to the kilogram total and every other
                        ' unit goes to the piece total. Return rows subtract from these totals, so
                        ' TotQty_Kgs and TotQty_Pcs are already net, unlike the TOTQTY pairs that
                        ' are netted when printed.
                        If InStr(dRow("unit"), "KGS") > 0 Then
                            TotQty_Kgs = TotQty_Kgs - actuQty
                        Else
                            TotQty_Pcs = TotQty_Pcs - actuQty
                        End If

                        TOTQTYret = TOTQTYret + actuQty
                        TOTQTY1ret = TOTQTY1ret + actuQty1
                        TOTQTY2ret = TOTQTY2ret + actuQty2
                        TOTQTYFREERET = TOTQTYFREERET + actuQtyfree
                        ' Example: a return row with qty 3, free 1 and pack 12 takes (3 + 1) × 12
                        ' = 48 off TOTQTYINVERSE. The same row on the own side would add 48. Val
                        ' with String.Empty makes a DBNull pack count as 0.
                        TOTQTYINVERSE = TOTQTYINVERSE - ((dRow("qty") + dRow("free")) * Val(dRow("pack") & String.Empty))
                    Else

                        If pcsQty > 0 Then
                            tpcsTot = tpcsTot + pcsQty
                        Else
                            tpcsTot = tpcsTot + actuQty
                        End If

                        If InStr(dRow("unit"), "KGS") > 0 Then
                            TotQty_Kgs = TotQty_Kgs + actuQty
                        Else
                            TotQty_Pcs = TotQty_Pcs + actuQty
                        End If
                        TOTQTY = TOTQTY + actuQty
                        TOTQTY1 = TOTQTY1 + actuQty1
                        TOTQTY2 = TOTQTY2 + actuQty2
                        TOTQTYFREE = TOTQTYFREE + actuQtyfree
                        TOTQTYINVERSE = TOTQTYINVERSE + ((dRow("qty") + dRow("free")) * Val(dRow("pack") & String.Empty))
                    End If
                End If
                ' With stp_RateOnUnit "2", MRP applies per pack, so qty is divided by pack when
                ' pack is positive. Example: mrp 120, qty 24 and pack 12 add 120 × 2 = 240 to
                ' mrpXqty. mrpXqtyfree works the same way with qty + free.
                If stp_RateOnUnit = "2" Then
                    mrpXqty = mrpXqty + IIf(dRow("pack") > 0, (Val(dRow("mrp")) * (Val(dRow("qty")) / dRow("pack"))), Val(dRow("mrp")) * Val(dRow("qty")))
                    mrpXqtyfree = mrpXqtyfree + IIf(dRow("pack") > 0, (Val(dRow("mrp")) * ((Val(dRow("qty")) + Val(dRow("free"))) / dRow("pack"))), Val(dRow("mrp")) * (Val(dRow("qty")) + Val(dRow("free"))))
                Else
                    ' In every other rate mode, MRP applies per unit. Example: mrp 120 and qty 24
                    ' add 2880, and free 2 brings mrpXqtyfree to 120 × 26 = 3120.
                    mrpXqty = mrpXqty + Val(dRow("mrp")) * Val(dRow("qty"))
                    mrpXqtyfree = mrpXqtyfree + Val(dRow("mrp")) * (Val(dRow("qty")) + Val(dRow("free")))
                End If

            Next


            'TOTAL LABEL VARIABLES 

            '''''''***********************LEVEL 1*******************
            I = 1


            ' These are ESC/P printer control codes. ESC E and ESC F turn bold on and off, SI (15)
            ' and DC2 (18) turn condensed print on and off, SO (14) and DC4 (20) turn double width
            ' on and off, and ESC - 1 and ESC - 0 turn underline on and off.
            variAble.Add("BOLDON", Chr(27) & Chr(69))
            variAble.Add("BOLDOF", Chr(27) & Chr(70))
            variAble.Add("COMPON", Chr(15))
            variAble.Add("COMPOF", Chr(18))
            variAble.Add("DOUBON", Chr(14))
            variAble.Add("DOUBOF", Chr(20))
            variAble.Add("UNDON", Chr(27) & Chr(45) & Chr(49))
            variAble.Add("UNDOF", Chr(27) & Chr(45) & Chr(48))
            ' SPACE holds the same single SO character as DOUBON, because appending an empty
            ' string adds nothing.
            variAble.Add("SPACE", Chr(14) & "")

            variAble.Add("COMPNAME", compname)
            variAble.Add("COMPADD1", companyadd)
            variAble.Add("COMPADD2", companyAdd1)
            variAble.Add("COMPADD3", companyAdd2)
            ' COMPADDALL and COMPADD2CP trim each part and join them with single spaces. Example:
            ' "Main Rd " and " Block 2" give "Main Rd Block 2".
            variAble.Add("COMPADDALL", Trim(companyadd) & " " & Trim(companyAdd1))
            variAble.Add("COMPADD2CP", Trim(companyAdd1) & " " & Trim(compcity) & " " & Trim(CompPinCode))
            variAble.Add("COMPCITY", Trim(compcity) & String.Empty)

            variAble.Add("COMPPINCODE", Trim(CompPinCode) & String.Empty)
            variAble.Add("COMPADDCP", Trim(compcity) & " " & Trim(CompPinCode))
            variAble.Add("COMPSTATE", Trim(compstate))
            variAble.Add("COMPBRANCH", Trim(compshort))
            variAble.Add("COMPTIN", comptin)
            variAble.Add("COMPGSTIN", CompGSTno)
            variAble.Add("COMPCST", compcst)
            variAble.Add("COMPGST", CompGSTno)
            variAble.Add("COMPPAN", CompPanNo)
            variAble.Add("COMPDLNO", compdlno)
            variAble.Add("COMPMDLNO", compmdlno)
            variAble.Add("COMPPHONE", compphon)
            variAble.Add("COMPMOBILE", compMobile)
            variAble.Add("COMPEMAIL", compemail)
            variAble.Add("COMPWEB", compweb)
            variAble.Add("COMPJURI", compjuri)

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

            ' Each term line has the placeholder text "[COMPJURI]" replaced by compjuri. Example:
            ' a term "Subject to [COMPJURI] jurisdiction" with compjuri "X" prints as "Subject to
            ' X jurisdiction". Terms without the placeholder are printed unchanged.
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

            variAble.Add("COMPLOGO", compLogoPrint & String.Empty)
            'BH MEANS BILL HEADER

            variAble.Add("PAGENO", PageNo)

            variAble.Add("BH_GROUPCODE", docType)
            ' COMPTYPE is "SECOND" when stp_askbatch is "Y" and "NO" for any other value.
            If stp_askbatch = "Y" Then
                variAble.Add("COMPTYPE", "SECOND")
            Else
                variAble.Add("COMPTYPE", "NO")
            End If
            variAble.Add("BH_BATCHHEAD", UCase(stp_BatchHeading))
            ' Both heading keys are added as empty strings first, so the branches below can set
            ' them by key. A bill type that matches no branch keeps both headings empty.
            variAble.Add("BH_HEADING", String.Empty)
            variAble.Add("BH_HEADINGTR", String.Empty)
            Dim head1 As String = String.Empty
            ' The tax heading is chosen when the party has an stno and the invoice type is "V", or
            ' a gstno and the invoice type is "G". Any other mix, including a party with neither
            ' number, gets the retail heading. head1 is then joined with a space before the
            ' type-specific heading.
            If (Trim(rowLedP("stno") & String.Empty).Length > 0 And rowLeg0("invtype") = "V") Or (Trim(rowLedP("gstno") & String.Empty).Length > 0 And rowLeg0("invtype") = "G") Then
                head1 = ftp_TaxHeading
            Else
                head1 = ftp_RetailHeading
            End If

            ' When account is "Y", types S, P, R, B, W, Q, O and C map to invoice headings. Types
            ' L, D, V and X appear only in the challan branch, so under account "Y" they keep
            ' empty headings. BH_HEADINGTR holds the type heading without head1.
            If rowLeg0("account") = "Y" Then 'TAX INVOICE
                If rowLeg0("type") = "S" Then
                    variAble("BH_HEADING") = head1 & " " & ftp_SaleInvoiceHeading
                    variAble("BH_HEADINGTR") = ftp_SaleInvoiceHeading
                ElseIf rowLeg0("type") = "P" Then
                    variAble("BH_HEADING") = head1 & " " & ftp_PurchaseInvoiceHeading
                    variAble("BH_HEADINGTR") = ftp_PurchaseInvoiceHeading
                ElseIf rowLeg0("type") = "R" Then
                    variAble("BH_HEADING") = head1 & " " & ftp_SaleRetrunInvoiceHeading
                    variAble("BH_HEADINGTR") = ftp_SaleRetrunInvoiceHeading
                ElseIf rowLeg0("type") = "B" Then
                    variAble("BH_HEADING") = head1 & " " & ftp_PurchaseReturnInvoiceHeading
                    variAble("BH_HEADINGTR") = ftp_PurchaseReturnInvoiceHeading
                ElseIf rowLeg0("type") = "W" Then
                    variAble("BH_HEADING") = head1 & " " & ftp_SaleWRInvoiceHeading
                    variAble("BH_HEADINGTR") = ftp_SaleWRInvoiceHeading
                ElseIf rowLeg0("type") = "Q" Then
                    variAble("BH_HEADING") = head1 & " " & ftp_PurchaseWRInvoiceHeading
                    variAble("BH_HEADINGTR") = ftp_PurchaseWRInvoiceHeading
                ElseIf rowLeg0("type") = "O" Then
                    variAble("BH_HEADING") = head1 & " " & ftp_RIInvoiceHeading
                    variAble("BH_HEADINGTR") = ftp_RIInvoiceHeading
                ElseIf rowLeg0("type") = "C" Then
                    variAble("BH_HEADING") = head1 & " " & ftp_RRInvoiceHeading
                    variAble("BH_HEADINGTR") = ftp_RRInvoiceHeading
                End If
            Else
                ' When account is anything other than "Y", the challan branch also covers L, D, V
                ' and X. Example: type "V" gives head1 & " " & ftp_SaleOrderHeading.
                If rowLeg0("type") = "S" Then
                    variAble("BH_HEADING") = head1 & " " & ftp_SaleChallanHeading
                    variAble("BH_HEADINGTR") = ftp_SaleChallanHeading
                ElseIf rowLeg0("type") = "P" Then
                    variAble("BH_HEADING") = head1 & " " & ftp_PurchaseChallanHeading
                    variAble("BH_HEADINGTR") = ftp_PurchaseChallanHeading
                ElseIf rowLeg0("type") = "R" Then
                    variAble("BH_HEADING") = head1 & " " & ftp_SaleRetrunChallanHeading
                    variAble("BH_HEADINGTR") = ftp_SaleRetrunChallanHeading
                ElseIf rowLeg0("type") = "B" Then
                    variAble("BH_HEADING") = head1 & " " & ftp_PurchaseReturnChallanHeading
                    variAble("BH_HEADINGTR") = ftp_PurchaseReturnChallanHeading
                ElseIf rowLeg0("type") = "W" Then
                    variAble("BH_HEADING") = head1 & " " & ftp_SaleWRChallanHeading
                    variAble("BH_HEADINGTR") = ftp_SaleWRChallanHeading
                ElseIf rowLeg0("type") = "Q" Then
                    variAble("BH_HEADING") = head1 & " " & ftp_PurchaseWRChallanHeading
                    variAble("BH_HEADINGTR") = ftp_PurchaseWRChallanHeading
                ElseIf rowLeg0("type") = "O" Then
                    variAble("BH_HEADING") = head1 & " " & ftp_RIChallanHeading
                    variAble("BH_HEADINGTR") = ftp_RIChallanHeading
                ElseIf rowLeg0("type") = "C" Then
                    variAble("BH_HEADING") = head1 & " " & ftp_RRChallanHeading
                    variAble("BH_HEADINGTR") = ftp_RRChallanHeading
                ElseIf rowLeg0("type") = "L" Then
                    variAble("BH_HEADING") = head1 & " " & ftp_OtherIssueHeading
                    variAble("BH_HEADINGTR") = ftp_OtherIssueHeading
                ElseIf rowLeg0("type") = "D" Then
                    variAble("BH_HEADING") = head1 & " " & ftp_OtherREceiveHeading
                    variAble("BH_HEADINGTR") = ftp_OtherREceiveHeading
                ElseIf rowLeg0("type") = "V" Then
                    variAble("BH_HEADING") = head1 & " " & ftp_SaleOrderHeading
                    variAble("BH_HEADINGTR") = ftp_SaleOrderHeading
                ElseIf rowLeg0("type") = "X" Then
                    variAble("BH_HEADING") = head1 & " " & ftp_PurchaseOrderHeading
                    variAble("BH_HEADINGTR") = ftp_PurchaseOrderHeading
                End If
            End If
            I = 2

            ' The party keys read the ledger row found by the search loop. Appending String.Empty
            ' prints a DBNull field as an empty string instead of throwing.
            variAble.Add("BH_PARTYCODE", rowLedP("scode") & String.Empty)
            variAble.Add("BH_PARTYN", rowLedP("Lname") & String.Empty)
            variAble.Add("BH_PARTYA", rowLedP("Add") & String.Empty)
            variAble.Add("BH_PARTYA1", rowLedP("add") & String.Empty)
            variAble.Add("BH_PARTYA2", rowLedP("Add1") & String.Empty)
            variAble.Add("BH_PARTYA3", rowLedP("Add2") & String.Empty)
            ' The parts are joined with a space. Example: "Street" and "Town" give
            ' "Street Town".
            variAble.Add("BH_PARTYA23", rowLedP("add1") & " " & rowLedP("add2"))
            variAble.Add("BH_PARADDALL", rowLedP("add") & " " & rowLedP("add1") & " " & rowLedP("add2"))
            variAble.Add("BH_PARTYCT", rowLedP("city") & String.Empty)
            variAble.Add("BH_PARTYSTATE", rowLedP("paradd") & String.Empty)
            variAble.Add("BH_PARTYSTATECODE", rowLedP("paradd") & String.Empty)
            variAble.Add("BH_PARTYCOUNTRY", rowLedP("paradd1") & String.Empty)
            variAble.Add("BH_PARTYPINCODE", rowLedP("paradd2") & String.Empty)
            ' A registration number prints as its heading, then " : ", then the number. Example:
            ' sthed " TIN" and stno "123" give "TIN : 123", because LTrim strips only the
            ' heading's leading spaces. An empty number gives an empty key.
            If (Trim(rowLedP("stno") & String.Empty).Length > 0) Then
                variAble.Add("BH_PARTYTIN", LTrim(rowLedP("sthed").ToString) & " : " & rowLedP("stno").ToString)
            Else
                variAble.Add("BH_PARTYTIN", String.Empty)
            End If

            If (Trim(rowLedP("gstno") & String.Empty).Length > 0) Then
                variAble.Add("BH_PARTYGSTIN", LTrim(rowLedP("gsthead").ToString) & " : " & rowLedP("gstno").ToString)
            Else
                variAble.Add("BH_PARTYGSTIN", String.Empty)
            End If


            If (Trim(rowLedP("cstno") & String.Empty).Length > 0) Then
                variAble.Add("BH_PARTYPAN", LTrim(rowLedP("csthed").ToString) & " : " & rowLedP("cstno").ToString)
            Else
                variAble.Add("BH_PARTYPAN", String.Empty)
            End If
            ' Unlike BH_PARTYPAN, the CST and DL keys are built without an emptiness check. A
            ' party with no cstno therefore gets the heading followed by " : ".
            variAble.Add("BH_PARTYCST", LTrim(rowLedP("csthed").ToString) & " : " & rowLedP("cstno").ToString)
            variAble.Add("BH_PARTYDL", LTrim(rowLedP("dlhed").ToString) & " : " & rowLedP("dlno").ToString)


            ' The phone keys always carry their label. An empty office number prints as "Phone :
            ' ".
            variAble.Add("BH_PARTYPHO", "Phone : " & rowLedP("office").ToString)
            variAble.Add("BH_PARTYPHR", "Res. : " & rowLedP("phone").ToString)

            variAble.Add("BH_PARTYPHM", "Mobile : " & rowLedP("mobile").ToString)
            variAble.Add("BH_PARTYEMAIL", rowLedP("email").ToString)
            variAble.Add("BH_PARTYWEB", rowLedP("web").ToString)
            ' The contact key gets its "Contact: " label only when confir holds non-blank text;
            ' otherwise it is an empty string.
            If rowLedP("confir").ToString.Trim.Length > 0 Then variAble.Add("BH_PARTYCONT", "Contact: " & rowLedP("confir").ToString) Else variAble.Add("BH_PARTYCONT", "")

            '''''''***********************LEVEL 3*******************
            I = 3
            'FOR PARTY ROUTE
            If (Trim(rowLedP("rout") & String.Empty).Length > 0 And ftp_RoutPrint = "Y") Then
                ' A route name is looked up through Get_NameFrom_SupportAll only when the party's
                ' rout field is non-blank and ftp_RoutPrint is "Y". The area block below follows
                ' the same rule with ftp_AreaPrint.
                variAble.Add("BH_PARTYROUT", Get_NameFrom_SupportAll(rowLedP("rout"), "ROUTE"))
            Else
                variAble.Add("BH_PARTYROUT", String.Empty)
            End If

            'FOR PARTY AREA
            If (Trim(rowLedP("area") & String.Empty).Length > 0 And ftp_AreaPrint = "Y") Then
                variAble.Add("BH_PARTYAREA", Get_NameFrom_SupportAll(rowLedP("area"), "AREA"))
            Else
                variAble.Add("BH_PARTYAREA", String.Empty)
            End If


            ' The live balance is read straight from the ledgername table, not from dtLedger.
            ' Party code "2001" is excluded and gets empty balance keys, as when the flag is off.
            If ftp_LedgerBalancePrint = "Y" AndAlso rowLeg0("codep") <> "2001" Then
                Dim Cn2 As New Data.OleDb.OleDbConnection
                Cn2.ConnectionString = connectionString
                Cn2.Open()
                Dim Cm2 As New Data.OleDb.OleDbCommand
                Dim Da2 As OleDb.OleDbDataAdapter
                Dim DT2 As DataTable
                Cm2.Connection = Cn2
                ' OleDb binds "?" placeholders by position, so the "@id" name does not matter.
                ' Only one parameter is added, so only one placeholder may appear in the query.
                Cm2.CommandText = "select * from ledgername where id=?"
                Cm2.Parameters.AddWithValue("@id", rowLeg0("codep") & String.Empty)
                Da2 = New OleDb.OleDbDataAdapter(Cm2)
                DT2 = New DataTable
                Da2.Fill(DT2)
                Cn2.Close()
                ClosingString = String.Empty
                ' The closing string is the balance in general format, a space, then baltype.
                ' Example: balance 1500 with baltype "Dr" gives "1500 Dr". When no row matches,
                ' both balance keys are empty strings.
                If DT2.Rows.Count > 0 Then ClosingString = Format(DT2.Rows(0)("balance"), "") & " " & DT2.Rows(0)("baltype")
                variAble.Add("BH_LEDBAL", ClosingString)
                variAble.Add("BH_LEDBALCUR", ClosingString)
            Else
                variAble.Add("BH_LEDBAL", String.Empty)
                variAble.Add("BH_LEDBALCUR", String.Empty)
            End If


            ' The due-before amount comes from GetOpening_Ledger, called with the party id and the
            ' bill date. It falls back to chdate when the Date column is DBNull, the same fallback
            ' used for BH_DT and BH_DUEDATE.
            If ftp_LedgerBalanceDueBeforePrint = "Y" AndAlso rowLeg0("codep") <> "2001" Then
                If IsDBNull(rowLeg0("Date")) Then
                    variAble.Add("BH_DUEBEFORE", GetOpening_Ledger(rowLedP("id"), rowLeg0("chdate")))
                Else
                    variAble.Add("BH_DUEBEFORE", GetOpening_Ledger(rowLedP("id"), rowLeg0("date")))
                End If
            Else
                variAble.Add("BH_DUEBEFORE", String.Empty)
            End If

            '''''''***********************LEVEL 4*******************
            I = 4
            variAble.Add("BH_LEDEXREM1", rowLedP("exinfo1") & String.Empty)
            variAble.Add("BH_LEDEXREM2", rowLedP("exinfo2") & String.Empty)
            variAble.Add("BH_LEDEXREM3", rowLedP("exinfo3") & String.Empty)
            variAble.Add("BH_LEDEXREM4", rowLedP("exinfo4") & String.Empty)
            variAble.Add("BH_LEDEXREM5", rowLedP("exinfo5") & String.Empty)
            variAble.Add("BH_LEDEXREM6", rowLedP("exinfo6") & String.Empty)
            variAble.Add("BH_LEDEXREM7", rowLedP("exinfo7") & String.Empty)
            variAble.Add("BH_LEDEXREM8", rowLedP("exinfo8") & String.Empty)
            variAble.Add("BH_LEDEXREM9", rowLedP("exinfo9") & String.Empty)
            variAble.Add("BH_LEDEXREM10", rowLedP("exinfo10") & String.Empty)

            ' When no transport "from" ledger row was found, which includes every comptype without
            ' "TRANSPORT", the F keys fall back to the bill's own text fields. gene1 becomes the
            ' name, gene2 the GSTIN and gene3 both the full address and the city. All other F keys
            ' are empty.
            If recLegF = False Then
                variAble.Add("BH_PARTYCODEF", String.Empty)
                variAble.Add("BH_PARTYNF", rowLeg0("gene1") & String.Empty)
                variAble.Add("BH_PARTYAF", String.Empty)
                variAble.Add("BH_PARTYA1F", String.Empty)
                variAble.Add("BH_PARTYA2F", String.Empty)
                variAble.Add("BH_PARTYA3F", String.Empty)
                variAble.Add("BH_PARTYA23F", String.Empty)
                variAble.Add("BH_PARADDALLF", rowLeg0("gene3") & String.Empty)
                variAble.Add("BH_PARTYCTF", rowLeg0("gene3") & String.Empty)
                variAble.Add("BH_PARTYSTATEF", String.Empty)
                variAble.Add("BH_PARTYSTATECODEF", String.Empty)
                variAble.Add("BH_PARTYCOUNTRYF", String.Empty)
                variAble.Add("BH_PARTYPINCODEF", String.Empty)
                variAble.Add("BH_PARTYTINF", String.Empty)
                variAble.Add("BH_PARTYGSTINF", rowLeg0("gene2") & String.Empty)
                variAble.Add("BH_PARTYPANF", String.Empty)
                variAble.Add("BH_PARTYCSTF", String.Empty)
                variAble.Add("BH_PARTYDLF", String.Empty)
                variAble.Add("BH_PARTYPHOF", String.Empty)
                variAble.Add("BH_PARTYPHRF", String.Empty)
                variAble.Add("BH_PARTYPHMF", String.Empty)
                variAble.Add("BH_PARTYEMAILF", String.Empty)
                variAble.Add("BH_PARTYWEBF", String.Empty)

            Else
                ' When a ledger row was found, the F keys repeat the party-key layout from
                ' rowLedT1, including the "heading : number" rule for TIN, GSTIN and PAN and the
                ' labelled phone keys.
                variAble.Add("BH_PARTYCODEF", rowLedT1("scode") & String.Empty)
                variAble.Add("BH_PARTYNF", rowLedT1("Lname") & String.Empty)
                variAble.Add("BH_PARTYAF", rowLedT1("Add") & String.Empty)
                variAble.Add("BH_PARTYA1F", rowLedT1("add") & String.Empty)
                variAble.Add("BH_PARTYA2F", rowLedT1("Add1") & String.Empty)
                variAble.Add("BH_PARTYA3F", rowLedT1("Add2") & String.Empty)
                variAble.Add("BH_PARTYA23F", rowLedT1("add1") & " " & rowLedT1("add2"))
                variAble.Add("BH_PARADDALLF", rowLedT1("add") & " " & rowLedT1("add1") & " " & rowLedT1("add2"))
                variAble.Add("BH_PARTYCTF", rowLedT1("city") & String.Empty)
                variAble.Add("BH_PARTYSTATEF", rowLedT1("paradd") & String.Empty)
                variAble.Add("BH_PARTYSTATECODEF", rowLedT1("paradd") & String.Empty)
                variAble.Add("BH_PARTYCOUNTRYF", rowLedT1("paradd1") & String.Empty)
                variAble.Add("BH_PARTYPINCODEF", rowLedT1("paradd2") & String.Empty)
                If (Trim(rowLedT1("stno") & String.Empty).Length > 0) Then
                    variAble.Add("BH_PARTYTINF", LTrim(rowLedT1("sthed").ToString) & " : " & rowLedT1("stno").ToString)
                Else
                    variAble.Add("BH_PARTYTINF", String.Empty)
                End If

                If (Trim(rowLedT1("gstno") & String.Empty).Length > 0) Then
                    variAble.Add("BH_PARTYGSTINF", LTrim(rowLedT1("gsthead").ToString) & " : " & rowLedT1("gstno").ToString)
                Else
                    variAble.Add("BH_PARTYGSTINF", String.Empty)
                End If

                If (Trim(rowLedT1("cstno") & String.Empty).Length > 0) Then
                    variAble.Add("BH_PARTYPANF", LTrim(rowLedT1("csthed").ToString) & " : " & rowLedT1("cstno").ToString)
                Else
                    variAble.Add("BH_PARTYPANF", String.Empty)
                End If
                variAble.Add("BH_PARTYCSTF", LTrim(rowLedT1("csthed").ToString) & " : " & rowLedT1("cstno").ToString)
                variAble.Add("BH_PARTYDLF", LTrim(rowLedT1("dlhed").ToString) & " : " & rowLedT1("dlno").ToString)


                variAble.Add("BH_PARTYPHOF", "Phone : " & rowLedT1("office").ToString)
                variAble.Add("BH_PARTYPHRF", "Res. : " & rowLedT1("phone").ToString)

                variAble.Add("BH_PARTYPHMF", "Mobile : " & rowLedT1("mobile").ToString)
                variAble.Add("BH_PARTYEMAILF", rowLedT1("email").ToString)
                variAble.Add("BH_PARTYWEBF", rowLedT1("web").ToString)
            End If

            ' The T keys mirror the F keys using dcode and rowLedT2. Their fallback reads gene4
            ' for the name, gene5 for the GSTIN and gene6 for the address and city.
            If recLegT = False Then
                variAble.Add("BH_PARTYCODET", String.Empty)
                variAble.Add("BH_PARTYNT", rowLeg0("gene4") & String.Empty)
                variAble.Add("BH_PARTYAT", String.Empty)
                variAble.Add("BH_PARTYA1T", String.Empty)
                variAble.Add("BH_PARTYA2T", String.Empty)
                variAble.Add("BH_PARTYA3T", String.Empty)
                variAble.Add("BH_PARTYA23T", String.Empty)
                variAble.Add("BH_PARADDALLT", rowLeg0("gene6") & String.Empty)
                variAble.Add("BH_PARTYCTT", rowLeg0("gene6") & String.Empty)
                variAble.Add("BH_PARTYSTATET", String.Empty)
                variAble.Add("BH_PARTYSTATECODET", String.Empty)
                variAble.Add("BH_PARTYCOUNTRYT", String.Empty)
                variAble.Add("BH_PARTYPINCODET", String.Empty)
                variAble.Add("BH_PARTYTINT", String.Empty)
                variAble.Add("BH_PARTYGSTINT", rowLeg0("gene5") & String.Empty)
                variAble.Add("BH_PARTYPANT", String.Empty)
                variAble.Add("BH_PARTYCSTT", String.Empty)
                variAble.Add("BH_PARTYDLT", String.Empty)
                variAble.Add("BH_PARTYPHOT", String.Empty)
                variAble.Add("BH_PARTYPHRT", String.Empty)
                variAble.Add("BH_PARTYPHMT", String.Empty)
                variAble.Add("BH_PARTYEMAILT", String.Empty)
                variAble.Add("BH_PARTYWEBT", String.Empty)

            Else
                variAble.Add("BH_PARTYCODET", rowLedT2("scode") & String.Empty)
                variAble.Add("BH_PARTYNT", rowLedT2("Lname") & String.Empty)
                variAble.Add("BH_PARTYAT", rowLedT2("Add") & String.Empty)
                variAble.Add("BH_PARTYA1T", rowLedT2("add") & String.Empty)
                variAble.Add("BH_PARTYA2T", rowLedT2("Add1") & String.Empty)
                variAble.Add("BH_PARTYA3T", rowLedT2("Add2") & String.Empty)
                variAble.Add("BH_PARTYA23T", rowLedT2("add1") & " " & rowLedT2("add2"))
                variAble.Add("BH_PARADDALLT", rowLedT2("add") & " " & rowLedT2("add1") & " " & rowLedT2("add2"))
                variAble.Add("BH_PARTYCTT", rowLedT2("city") & String.Empty)
                variAble.Add("BH_PARTYSTATET", rowLedT2("paradd") & String.Empty)
                variAble.Add("BH_PARTYSTATECODET", rowLedT2("paradd") & String.Empty)
                variAble.Add("BH_PARTYCOUNTRYT", rowLedT2("paradd1") & String.Empty)
                variAble.Add("BH_PARTYPINCODET", rowLedT2("paradd2") & String.Empty)

                If (Trim(rowLedT2("stno") & String.Empty).Length > 0) Then
                    variAble.Add("BH_PARTYTINT", LTrim(rowLedT2("sthed").ToString) & " : " & rowLedT2("stno").ToString)
                Else
                    variAble.Add("BH_PARTYTINT", String.Empty)
                End If

                If (Trim(rowLedT2("gstno") & String.Empty).Length > 0) Then
                    variAble.Add("BH_PARTYGSTINT", LTrim(rowLedT2("gsthead").ToString) & " : " & rowLedT2("gstno").ToString)
                Else
                    variAble.Add("BH_PARTYGSTINT", String.Empty)
                End If

                If (Trim(rowLedT2("cstno") & String.Empty).Length > 0) Then
                    variAble.Add("BH_PARTYPANT", LTrim(rowLedT2("csthed").ToString) & " : " & rowLedT2("cstno").ToString)
                Else
                    variAble.Add("BH_PARTYPANT", String.Empty)
                End If

                variAble.Add("BH_PARTYCSTT", LTrim(rowLedT2("csthed").ToString) & " : " & rowLedT2("cstno").ToString)
                variAble.Add("BH_PARTYDLT", LTrim(rowLedT2("dlhed").ToString) & " : " & rowLedT2("dlno").ToString)

                variAble.Add("BH_PARTYPHOT", "Phone : " & rowLedT2("office").ToString)
                variAble.Add("BH_PARTYPHRT", "Res. : " & rowLedT2("phone").ToString)

                variAble.Add("BH_PARTYPHMT", "Mobile : " & rowLedT2("mobile").ToString)
                variAble.Add("BH_PARTYEMAILT", rowLedT2("email").ToString)
                variAble.Add("BH_PARTYWEBT", rowLedT2("web").ToString)
            End If

            ' The same six gene fields are also printed under their own keys whether or not a
            ' transport ledger was found. The F and T keys therefore repeat these values only in
            ' the fallback case.
            variAble.Add("BH_PATNM", rowLeg0("gene1") & String.Empty)
            variAble.Add("BH_PATMOB", rowLeg0("gene2") & String.Empty)
            variAble.Add("BH_PATADD", rowLeg0("gene3") & String.Empty)
            variAble.Add("BH_DOCNM", rowLeg0("gene4") & String.Empty)
            variAble.Add("BH_DOCREF", rowLeg0("gene5") & String.Empty)
            variAble.Add("BH_DOCADD", rowLeg0("gene6") & String.Empty)
            Dim decider As Boolean = False
            ' The customer lookup runs only when ccode is non-blank, and it queries the customer
            ' table by cid. The same ccode also drives the transport "from" search above, and both
            ' can fill keys.
            If Trim(rowLeg0("ccode") & String.Empty).Length > 0 Then
                Dim Cn4 As OleDb.OleDbConnection
                Cn4 = New OleDb.OleDbConnection
                Cn4.ConnectionString = connectionString
                Cn4.Open()
                Dim Cm4 As New OleDb.OleDbCommand
                Dim Da4 As OleDb.OleDbDataAdapter
                Dim DT4 As DataTable
                Cm4.Connection = Cn4
                Cm4.CommandText = "select * from customer where cid=? "
                Cm4.Parameters.AddWithValue("@cid", rowLeg0("ccode"))
                Da4 = New OleDb.OleDbDataAdapter(Cm4)
                DT4 = New DataTable
                Da4.Fill(DT4)
                Cn4.Close()

                ' Each customer row found adds the BH_CUST keys and sets decider. When no row is
                ' found, or ccode is blank, decider stays False and the block below adds the same
                ' keys as empty strings, so every layout can rely on these keys existing.
                For Each dRow4 As DataRow In DT4.Rows
                    variAble.Add("BH_CUSTNAME", dRow4("CNAME") & String.Empty)
                    variAble.Add("BH_CUSTADD1", dRow4("add1") & String.Empty)
                    variAble.Add("BH_CUSTADD2", dRow4("add2") & String.Empty)
                    variAble.Add("BH_CUSTADDALL", dRow4("add1") & " " & dRow4("add2") & String.Empty)
                    variAble.Add("BH_CUSTCITY", dRow4("city") & String.Empty)
                    variAble.Add("BH_CUSTMOBILE", dRow4("mobile") & String.Empty)
                    variAble.Add("BH_CUSTPHONE", dRow4("phone") & String.Empty)
                    variAble.Add("BH_CUSTEMAIL", dRow4("email") & String.Empty)
                    variAble.Add("BH_CUSTSTATE", dRow4("state") & String.Empty)
                    variAble.Add("BH_CUSTCOUNTRY", dRow4("country") & String.Empty)
                    variAble.Add("BH_CUSTFATHER", dRow4("FNAME") & String.Empty)
                    variAble.Add("BH_CUSTQ1", dRow4("dsc") & String.Empty)
                    variAble.Add("BH_CUSTQ2", dRow4("mf1") & String.Empty)
                    variAble.Add("BH_CUSTQ3", dRow4("mf2") & String.Empty)


                    decider = True
                Next
            End If
            If decider = False Then
                variAble.Add("BH_CUSTNAME", String.Empty)
                variAble.Add("BH_CUSTADD1", String.Empty)
                variAble.Add("BH_CUSTADD2", String.Empty)
                variAble.Add("BH_CUSTADDALL", String.Empty)
                variAble.Add("BH_CUSTCITY", String.Empty)
                variAble.Add("BH_CUSTMOBILE", String.Empty)
                variAble.Add("BH_CUSTPHONE", String.Empty)
                variAble.Add("BH_CUSTEMAIL", String.Empty)
                variAble.Add("BH_CUSTSTATE", String.Empty)
                variAble.Add("BH_CUSTCOUNTRY", String.Empty)
                variAble.Add("BH_CUSTFATHER", String.Empty)
                variAble.Add("BH_CUSTQ1", String.Empty)
                variAble.Add("BH_CUSTQ2", String.Empty)
                variAble.Add("BH_CUSTQ3", String.Empty)
            End If

            I = 5

            'BH MEANS BILL HEADER


            Dim BillHSn As String = String.Empty

            ' The code is placed in the filter without quotes, so it is compared as a value. disDs
            ' must have at least one row. When several item rows match, the last one's billname is
            ' kept; with none, BH_PROD is empty.
            For Each r As DataRow In itemDt.Select("code=" & disDs.Rows(0)("code"))
                BillHSn = r("billname")
            Next
            variAble.Add("BH_PROD", BillHSn)

            variAble.Add("BH_CALC", rowLeg0("Ltype").ToString)

            ' A sale type of exactly "LOCAL" or "CENTRAL" after trimming is printed as it is,
            ' whatever the flag. Any other sale type gets the short name from Get_SaleTypeName
            ' only when ftp_SaleShortNamePrint is "Y", and an empty string otherwise.
            If ftp_SaleShortNamePrint = "Y" And Trim(rowLeg0("salun") & String.Empty) <> "LOCAL" And Trim(rowLeg0("salun") & String.Empty) <> "CENTRAL" Then
                variAble.Add("BH_SALESHORT", Get_SaleTypeName(rowLeg0("voucher"), "short", rowLeg0("vcn") & String.Empty, rowLeg0("challan") & String.Empty))
            ElseIf Trim(rowLeg0("salun") & String.Empty) = "LOCAL" Or Trim(rowLeg0("salun") & String.Empty) = "CENTRAL" Then
                variAble.Add("BH_SALESHORT", Trim(rowLeg0("salun") & String.Empty))
            Else
                variAble.Add("BH_SALESHORT", String.Empty)
            End If
            If ftp_SaleNamePrint = "Y" Then
                variAble.Add("BH_SALENAME", Get_SaleTypeName(rowLeg0("voucher"), "name", rowLeg0("vcn") & String.Empty, rowLeg0("challan") & String.Empty))
            Else
                variAble.Add("BH_SALENAME", String.Empty)
            End If

            variAble.Add("BH_STATUS", rowLeg0("status").ToString)

            variAble.Add("BH_ENTRYNO", rowLeg0("entryno") & String.Empty)
            ' The bill number is vcn, or challan when vcn is DBNull. A row with an empty but
            ' non-null vcn still prints vcn.
            If IsDBNull(rowLeg0("vcn")) Then
                variAble.Add("BH_NO", rowLeg0("challan"))
            Else
                variAble.Add("BH_NO", rowLeg0("vcn"))
            End If

            If IsDBNull(rowLeg0("vcn")) Then
                ' The barcode text wraps the trimmed number in asterisks. Example: challan " 457"
                ' with a DBNull vcn gives "*457*".
                variAble.Add("BH_NOBAR", "*" & Trim(rowLeg0("challan")) & "*")
            Else
                variAble.Add("BH_NOBAR", "*" & Trim(rowLeg0("vcn")) & "*")
            End If
            ' The bill date is taken from the date column, or from chdate when Date is DBNull. Its
            ' string form is then parsed by Convert.ToDateTime under the current culture.
            If IsDBNull(rowLeg0("Date")) Then
                variAble.Add("BH_DT", Convert.ToDateTime(rowLeg0("chdate").ToString))
            Else
                variAble.Add("BH_DT", Convert.ToDateTime(rowLeg0("date").ToString))
            End If
            variAble.Add("BH_DUEDAYS", rowLeg0("duedays").ToString)
            ' A due date is added only when duedays reads as a positive number. Example: 30 due
            ' days on a bill gives its date plus 30 days. Zero, negative or blank due days give an
            ' empty string.
            If Val(rowLeg0("duedays") & String.Empty) > 0 Then
                If IsDBNull(rowLeg0("Date")) Then
                    variAble.Add("BH_DUEDATE", DateAdd(DateInterval.Day, rowLeg0("duedays"), Convert.ToDateTime(rowLeg0("chdate"))))
                Else
                    variAble.Add("BH_DUEDATE", DateAdd(DateInterval.Day, rowLeg0("duedays"), Convert.ToDateTime(rowLeg0("date"))))
                End If
            Else
                variAble.Add("BH_DUEDATE", String.Empty)
            End If

            variAble.Add("BH_EWAYBILLNO", rowLeg0("ewaybill").ToString)
            variAble.Add("BH_TPT", rowLeg0("transport").ToString)
            variAble.Add("BH_GRNO", rowLeg0("lrno").ToString)
            ' The GR date prints only when an lrno is present, so an lrda left on a bill without
            ' an lrno is not shown.
            If Trim(rowLeg0("lrno") & String.Empty).Length > 0 Then
                variAble.Add("BH_GRDT", rowLeg0("lrda"))
            Else
                variAble.Add("BH_GRDT", String.Empty)
            End If
            variAble.Add("BH_CASES", rowLeg0("nocs"))
            variAble.Add("BH_PM", rowLeg0("pm"))
            ' Both salesman keys look up the ledger for mr through Get_LnameFrom_LedgerName. An
            ' empty second argument asks for the name and "mobile" asks for the mobile number,
            ' each only when its own flag is "Y".
            If ftp_SalManNamePrint = "Y" Then
                variAble.Add("BH_SALMAN", Get_LnameFrom_LedgerName(rowLeg0("mr"), ""))
            Else
                variAble.Add("BH_SALMAN", String.Empty)
            End If

            If ftp_SalManMobilePrint = "Y" Then
                variAble.Add("BH_SALMANMOB", Get_LnameFrom_LedgerName(rowLeg0("mr"), "mobile"))
            Else
                variAble.Add("BH_SALMANMOB", String.Empty)
            End If
            variAble.Add("BH_ORDBY", rowLeg0("book"))
            variAble.Add("BH_ORDNO", rowLeg0("orn"))

            '''''''***********************LEVEL 6*******************
            I = 6
            ' The order date prints only when there is an order number and odate is not DBNull.
            If Trim(rowLeg0("orn") & String.Empty).Length > 0 Then
                If IsDBNull(rowLeg0("odate")) = False Then
                    variAble.Add("BH_ORDDT", rowLeg0("odate"))
                Else
                    variAble.Add("BH_ORDDT", String.Empty)
                End If
            Else
                variAble.Add("BH_ORDDT", String.Empty)
            End If
            variAble.Add("BH_MCHALLAN", rowLeg0("chlno").ToString)
            ' The four remarks are joined with single spaces and the outer spaces are trimmed.
            ' Example: remarks "", "B", "" and "" give "B". Empty remarks between filled ones
            ' leave runs of spaces.
            variAble.Add("BH_REMARKALL", Trim(rowLeg0("remark1") & " " & rowLeg0("remark2") & " " & rowLeg0("remark3") & " " & rowLeg0("remark4")))
            variAble.Add("BH_REMARK1", Trim(rowLeg0("remark1")))
            variAble.Add("BH_REMARK2", Trim(rowLeg0("remark2")))
            variAble.Add("BH_REMARK3", Trim(rowLeg0("remark3")))
            variAble.Add("BH_REMARK4", Trim(rowLeg0("remark4")))
            variAble.Add("BH_ISUETM", Trim(rowLeg0("isuedate")) & String.Empty)
            variAble.Add("BH_REMTIME", Trim(rowLeg0("remodate")) & String.Empty)

            variAble.Add("BH_CRINVNO", Trim(rowLeg0("salinvno") & String.Empty))
            ' The credit-invoice date is formatted as day-month-year with dashes, but only when
            ' salinvdt is not DBNull and IsDate accepts it. Otherwise the key is an empty string.
            If IsDBNull(rowLeg0("salinvdt")) = False AndAlso IsDate(rowLeg0("salinvdt")) Then
                variAble.Add("BH_CRINVDT", Format(rowLeg0("salinvdt"), "dd-MM-yyyy"))
            Else
                variAble.Add("BH_CRINVDT", "")
            End If
            variAble.Add("BH_CRREASON", Trim(rowLeg0("crnorem") & String.Empty))

            variAble.Add("BH_EXPPAYMENT", rowLeg0("expPayment") & String.Empty)
            variAble.Add("BH_EXPLCNO", rowLeg0("expLCNo") & String.Empty)
            variAble.Add("BH_EXPORIGINCOUNTRY", rowLeg0("expOriginCountry") & String.Empty)
            variAble.Add("BH_EXPDESTCOUNTRY", rowLeg0("expDestCountry") & String.Empty)
            variAble.Add("BH_EXPPORTLOADING", rowLeg0("expPortLoading") & String.Empty)
            variAble.Add("BH_EXPPORTDISCHARGE", rowLeg0("expPortDischarge") & String.Empty)
            variAble.Add("BH_EXPPRECARIAGE", rowLeg0("expPreCariage") & String.Empty)
            variAble.Add("BH_EXPPLACERECEIPT", rowLeg0("expPlaceReceipt") & String.Empty)
            variAble.Add("BH_EXPFINALDEST", rowLeg0("expFinalDest") & String.Empty)
            variAble.Add("BH_EXPBLNO", rowLeg0("expBLNo") & String.Empty)
            variAble.Add("BH_EXPGROSSWGT", rowLeg0("expGrossWgt") & String.Empty)
            variAble.Add("BH_EXPFLIGHTNO", rowLeg0("expFlighNo") & String.Empty)
            variAble.Add("BH_EXPFOB", rowLeg0("expFOB") & String.Empty)
            variAble.Add("BH_EXPINSURENCE", rowLeg0("expInsur") & String.Empty)
            variAble.Add("BH_EXPREMARK5", rowLeg0("expRemark5") & String.Empty)


            '''''''***********************LEVEL 7*******************
            I = 7
            Dim ItemsCount As Double = 0
            ' BH_ITEMS counts rows whose billname does not start with "$$$". Deleted and cancelled
            ' rows are not filtered out here.
            For Each r As DataRow In disDs.Select("substring(billname,1,3)<>'$$$'", "")
                ItemsCount = ItemsCount + 1
            Next
            variAble.Add("BH_ITEMS", ItemsCount)

            Dim subTotalInc As Double = 0
            ' This loop rebuilds two totals without tax, from the non-deleted, non-cancelled rows.
            ' subTotalInc always removes the tax, while grossTotal removes it depending on the
            ' bill's ltype.
            For Each r As DataRow In disDs.Select("mfritem<>'DELETE' and mfritem<>'CANCEL'")
                Dim taxAmount As Double = 0
                ' For LOCAL sales the tax is sgstt plus cgstt, and for CENTRAL sales it is igstt.
                ' Any other sale type uses sstaamo. Example: a LOCAL row with rate_qty 118, sgstt
                ' 9 and cgstt 9 has taxAmount 18 and adds 100 to subTotalInc.
                If rowLeg0("salun") = "LOCAL" Or rowLeg0("salun") = "CENTRAL" Then
                    If rowLeg0("salun") = "LOCAL" Then
                        taxAmount = Val(r("sgstt") & String.Empty) + Val(r("cgstt") & String.Empty)
                    ElseIf rowLeg0("salun") = "CENTRAL" Then
                        taxAmount = Val(r("igstt") & String.Empty)
                    End If
                Else
                    taxAmount = Val(r("sstaamo"))
                End If
                ' Rows with ownFlag add and rows with returnFlag subtract. A row carrying any
                ' other flag changes neither total.
                If r("flag") = ownFlag Then
                    subTotalInc += Val(r("rate_qty")) - taxAmount
                    ' For ltype "P", the tax is removed only when characters 2 and 3 of the row's
                    ' tax code are "IS". ltype "I" always removes it and "E" never does. Any other
                    ' ltype leaves grossTotal unchanged. Example: the 118/18 row above adds 100
                    ' under "I" and 118 under "E".
                    If rowLeg0("ltype") = "P" Then
                        If Mid(r("tax"), 2, 2) = "IS" Then
                            grossTotal += Val(r("rate_qty")) - taxAmount
                        Else
                            grossTotal += Val(r("rate_qty"))
                        End If
                    ElseIf rowLeg0("ltype") = "I" Then
                        grossTotal += Val(r("rate_qty")) - taxAmount
                    ElseIf rowLeg0("ltype") = "E" Then
                        grossTotal += Val(r("rate_qty"))
                    End If
                ElseIf r("flag") = returnFlag Then
                    ' Return-side rows take out the taxAmount worked out above, as grossTotal
                    ' does.
                    subTotalInc -= Val(r("rate_qty")) - taxAmount
                    If rowLeg0("ltype") = "P" Then
                        If Mid(r("tax"), 2, 2) = "IS" Then
                            grossTotal -= Val(r("rate_qty")) - taxAmount
                        Else
                            grossTotal -= Val(r("rate_qty"))
                        End If
                    ElseIf rowLeg0("ltype") = "I" Then
                        grossTotal -= Val(r("rate_qty")) - taxAmount
                    ElseIf rowLeg0("ltype") = "E" Then
                        grossTotal -= Val(r("rate_qty"))
                    End If
                End If
            Next

            ' BF_SUBTOTAL comes from the ammmount net, BF_SUBTOTAL1 from the rate_qty net and
            ' BF_SUBTOTAL2 from the sfrateqty net, all worked out before the row loop.
            variAble.Add("BF_SUBTOTALINC", subTotalInc)
            variAble.Add("BF_SUBTOTAL", disItem)
            variAble.Add("BF_SUBTOTAL1", disTotal)
            variAble.Add("BF_SUBTOTAL2", discAmostItem)
            variAble.Add("BF_GROSSTOTAL", grossTotal)

            ' Example: disTotal 1000, item discounts 50 and 30, and a volume discount total of 20
            ' give 1000 − 50 − 30 − 20 = 900. BF_SUBTOTAL1DIS below is the same figure under
            ' another key.
            variAble.Add("BF_SUBTOTDIS", disTotal - discAmos1Item - discAmos2Item - getTotal_VolumeDiscount("total", vchno, myVcn))
            ' This extends BF_SUBTOTDIS by taking off the two bill-level discount amounts and
            ' adding back beda, ecessa and hecessa. Example: 900 − 10 − 5 + 45 gives 930.
            variAble.Add("BF_SUBTOTEXI", disTotal - discAmos1Item - discAmos2Item - getTotal_VolumeDiscount("total", vchno, myVcn) - rowLeg0("addisamo") - rowLeg0("bddisamo") + (rowLeg0("beda") + rowLeg0("ecessa") + rowLeg0("hecessa")))

            variAble.Add("BF_SUBTOTAL1DIS", disTotal - discAmos1Item - discAmos2Item - getTotal_VolumeDiscount("total", vchno, myVcn))
            ' These two keys remove only one item discount each. Example: disTotal 1000 with
            ' discounts 50 and 30 gives 950 for DIS1 and 970 for DIS2.
            variAble.Add("BF_SUBTOTAL1DIS1", disTotal - discAmos1Item)
            variAble.Add("BF_SUBTOTAL1DIS2", disTotal - discAmos2Item)
            variAble.Add("BF_SUBTOTAL1EXI", disTotal + (rowLeg0("beda") + rowLeg0("ecessa") + rowLeg0("hecessa")))
            ' BF_NONTAXABLE is the rate_qty net minus the ammmount net. Example: 1180 − 1000 gives
            ' 180.
            variAble.Add("BF_NONTAXABLE", disTotal - disItem)

            variAble.Add("BF_DISA1", discAmos1Item)
            variAble.Add("BF_DISA2", discAmos2Item)
            variAble.Add("BF_DISA", totDisItem)


            ' Each volume discount key is filled from getTotal_VolumeDiscount with its own key
            ' name as the first argument, and only when its print flag is "Y". Otherwise the key
            ' holds an empty string.
            If ftp_VolumeDis1TotalPrint = "Y" Then
                variAble.Add("BF_VDISA1", getTotal_VolumeDiscount("BF_VDISA1", vchno, myVcn))
            Else
                variAble.Add("BF_VDISA1", String.Empty)
            End If
            If ftp_VolumeDis2TotalPrint = "Y" Then
                variAble.Add("BF_VDISA2", getTotal_VolumeDiscount("BF_VDISA2", vchno, myVcn))
            Else
                variAble.Add("BF_VDISA2", String.Empty)
            End If
            If ftp_VolumeDis12TotalPrint = "Y" Then
                variAble.Add("BF_VDISAMO", getTotal_VolumeDiscount("BF_VDISAMO", vchno, myVcn))
            Else
                variAble.Add("BF_VDISAMO", String.Empty)
            End If

            variAble.Add("BF_BDISP1", rowLeg0("addis"))
            variAble.Add("BF_BDISP2", rowLeg0("bddis"))
            variAble.Add("BF_BDISA1", rowLeg0("addisamo"))
            variAble.Add("BF_BDISA2", rowLeg0("bddisamo"))
            variAble.Add("BF_BDISA", rowLeg0("addisamo") + rowLeg0("bddisamo"))

            ' BF_DIS adds every discount in one figure: the two bill-level amounts, both net item
            ' discounts and the volume discount total. Example: 10 + 5 + 80 + 20 gives 115.
            variAble.Add("BF_DIS", rowLeg0("addisamo") + rowLeg0("bddisamo") + totDisItem + getTotal_VolumeDiscount("total", vchno, myVcn))
            variAble.Add("BF_TAXAMO", rowLeg0("taxamo"))
            ' Appending String.Empty turns a DBNull GST column into an empty string, which Val
            ' reads as 0. BF_GSTAMO adds all three parts, so a bill carrying only igstt prints
            ' that amount alone.
            variAble.Add("BF_IGSTAMO", Val(rowLeg0("igstt") & String.Empty))
            variAble.Add("BF_SGSTAMO", Val(rowLeg0("sgstt") & String.Empty))
            variAble.Add("BF_CGSTAMO", Val(rowLeg0("cgstt") & String.Empty))
            variAble.Add("BF_GSTAMO", Val(rowLeg0("cgstt") & String.Empty) + Val(rowLeg0("sgstt") & String.Empty) + Val(rowLeg0("igstt") & String.Empty))

            variAble.Add("BF_ROUND", rowLeg0("round"))
            variAble.Add("BF_OTPER1", Val(rowLeg0("othname1") & String.Empty))
            variAble.Add("BF_OTPER2", Val(rowLeg0("othname2") & String.Empty))
            variAble.Add("BF_OTPER3", Val(rowLeg0("othname3") & String.Empty))
            variAble.Add("BF_OTAMO1", rowLeg0("othamt1"))
            variAble.Add("BF_OTAMO2", rowLeg0("othamt2"))
            variAble.Add("BF_OTAMO3", rowLeg0("othamt3"))
            variAble.Add("BF_OTAMO", rowLeg0("othamt1") + rowLeg0("othamt2") + rowLeg0("othamt3"))

            '''''''***********************LEVEL 8*******************
            I = 8

            If rowLeg0("othcode1") <> "" Then
                variAble.Add("BF_OTNAME1", Get_LnameFrom_LedgerName(rowLeg0("othcode1"), ""))
            Else
                variAble.Add("BF_OTNAME1", String.Empty)
            End If

            If rowLeg0("othcode2") <> "" Then
                variAble.Add("BF_OTNAME2", Get_LnameFrom_LedgerName(rowLeg0("othcode2"), ""))
            Else
                variAble.Add("BF_OTNAME2", String.Empty)
            End If
            If rowLeg0("othcode3") <> "" Then
                variAble.Add("BF_OTNAME3", Get_LnameFrom_LedgerName(rowLeg0("othcode3"), ""))
            Else
                variAble.Add("BF_OTNAME3", String.Empty)
            End If


            variAble.Add("BF_TAXABLE", rowLeg0("amountt"))
            variAble.Add("BF_TAXPAID", rowLeg0("amountp"))
            variAble.Add("BF_EXEMPTED", rowLeg0("amounte"))

            variAble.Add("BF_CASH", rowLeg0("cash"))
            variAble.Add("BF_FINAL", rowLeg0("final"))
            ' BF_TOTAL is final plus cash minus round, while BF_GTOTAL below leaves round in.
            ' Example: final 990, cash 10 and round 0.4 give a BF_TOTAL of 999.6 and a BF_GTOTAL
            ' of 1000.
            variAble.Add("BF_TOTAL", rowLeg0("final") + rowLeg0("cash") - rowLeg0("round"))


            ' A bill with canc "Y" prints the cancel text in place of its grand total. Every other
            ' amount key still carries its figures.
            If rowLeg0("canc") = "Y" Then
                variAble.Add("BF_GTOTAL", "** CANCEL **")
            Else
                variAble.Add("BF_GTOTAL", rowLeg0("final") + rowLeg0("cash"))
            End If
            ' The quantity keys read the module-level totals, which hold whatever they had on
            ' entry plus this call's loop. The plain keys print own-side minus return-side, and
            ' the SALE and RET keys print each side alone.
            variAble.Add("BF_TOTQTYCONV", TOTQTYINVERSE)
            variAble.Add("BF_TPCSTOT", tpcsTot - tpcsTotRet)
            ' The kilogram and piece totals are printed as they stand, because the loop already
            ' subtracted return rows from them.
            variAble.Add("BF_TOTQTY_KGS", TotQty_Kgs)
            variAble.Add("BF_TOTQTY_PCS", TotQty_Pcs)
            variAble.Add("BF_TOTQTY", TOTQTY - TOTQTYret)
            variAble.Add("BF_TOTQTY1", TOTQTY1 - TOTQTY1ret)
            variAble.Add("BF_TOTQTY2", TOTQTY2 - TOTQTY2ret)
            variAble.Add("BF_TOTQTYFREE", TOTQTYFREE - TOTQTYFREERET)
            variAble.Add("BF_TOTQTYSALE", TOTQTY)
            variAble.Add("BF_TOTQTY1SALE", TOTQTY1)
            variAble.Add("BF_TOTQTY2SALE", TOTQTY2)
            variAble.Add("BF_TOTQTYSALEFREE", TOTQTYFREE)
            variAble.Add("BF_TOTQTYRET", TOTQTYret)
            variAble.Add("BF_TOTQTY1RET", TOTQTY1ret)
            variAble.Add("BF_TOTQTY2RET", TOTQTY2ret)
            variAble.Add("BF_TOTQTYRETFREE", TOTQTYFREERET)

            '''''''***********************LEVEL 9*******************
            If ftp_VatMessagePrint = "Y" Then
                variAble.Add("BF_TAXMESSAGE", Vat_Message(myVoucher, myVcn))
            Else
                variAble.Add("BF_TAXMESSAGE", String.Empty)
            End If
            If ftp_DiscountMessagePrint = "Y" Then
                variAble.Add("BF_DISMESSAGE", Dis_Message(myVoucher, myVcn))
            Else
                variAble.Add("BF_DISMESSAGE", String.Empty)
            End If
            I = 9
            ' BF_EXCISEONO is the remaining share out of 100. Example: bedonp 40 gives 60; a blank
            ' bedonp is read by Val as 0 and gives 100.
            variAble.Add("BF_EXCISEONO", 100 - Val(rowLeg0("bedonp")))
            variAble.Add("BF_EXCISEON", rowLeg0("bedonp"))
            variAble.Add("BF_EXASSA", rowLeg0("assval"))
            variAble.Add("BF_EXASSV", rowLeg0("assval"))
            variAble.Add("BF_EXBEDP", rowLeg0("bedp"))
            variAble.Add("BF_EXCESSP", rowLeg0("ecessp"))
            variAble.Add("BF_EXHCESSP", rowLeg0("hecessp"))
            variAble.Add("BF_EXBEDA", rowLeg0("beda"))
            variAble.Add("BF_EXCESSA", rowLeg0("ecessa"))
            variAble.Add("BF_EXHCESSA", rowLeg0("hecessa"))
            ' BF_EXTOTA adds the three excise amounts, and BF_TAXEXI adds taxamo to them. Example:
            ' taxamo 100 with 30, 10 and 5 gives 45 and 145.
            variAble.Add("BF_EXTOTA", rowLeg0("beda") + rowLeg0("ecessa") + rowLeg0("hecessa"))
            variAble.Add("BF_TAXEXI", rowLeg0("taxamo") + rowLeg0("beda") + rowLeg0("ecessa") + rowLeg0("hecessa"))

            variAble.Add("BF_TOTMRPxQTY", mrpXqty)
            variAble.Add("BF_TOTMRPxQTYFREE", mrpXqtyfree)

            ' BF_SAVING is the MRP value of the billed quantity, not counting free goods, minus
            ' what the bill charges. Example: mrpXqty 1200 with final plus cash of 1000 gives 200.
            variAble.Add("BF_SAVING", mrpXqty - Val(rowLeg0("final") + rowLeg0("cash")))
            variAble.Add("BF_TOTEXTRA", rowLeg0("sexiamo"))

            ' Unbilled_Amount runs twice for the party and bill type, once with "T" and once with
            ' "R", only when the flag is "Y". Otherwise both keys are empty strings.
            If ftp_UnbilledAmountVariablePrint = "Y" Then
                variAble.Add("BF_UNBILLEDT", Unbilled_Amount(rowLeg0("codep"), rowLeg0("type"), "T"))
                variAble.Add("BF_UNBILLEDR", Unbilled_Amount(rowLeg0("codep"), rowLeg0("type"), "R"))
            Else
                variAble.Add("BF_UNBILLEDT", String.Empty)
                variAble.Add("BF_UNBILLEDR", String.Empty)
            End If

            If ftp_SubTotalSeprateTPEprint = "Y" Then
                ' Vat_TaxWise_Totals is called with "T", "E" or "P" for each key group. The last
                ' argument is "A" for the subtotal keys and "D" for the discount keys.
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

            If ftp_ChallanNoItemWisePrint = "Y" Then
                variAble.Add("BH_CHALLANC", Challan_Nos("C"))
            End If

            If ftp_ChallanDtItemWisePrint = "Y" Then
                variAble.Add("BH_CHALLAND", Challan_Nos("D"))
            Else
                variAble.Add("BH_CHALLAND", String.Empty)
            End If

            If ftp_ChallanNoDtItemWisePrint = "Y" Then
                variAble.Add("BH_CHALLANCD", Challan_Nos("CD"))
            Else
                variAble.Add("BH_CHALLANCD", String.Empty)
            End If

            ' The godown name is looked up through Get_NameFrom_SupportAll with the "GODWON"
            ' group, and only when its flag is "Y".
            If ftp_GodwonNameInPrint = "Y" Then
                variAble.Add("BH_GODWON", Get_NameFrom_SupportAll(rowLeg0("godwon"), "GODWON"))
            Else
                variAble.Add("BH_GODWON", String.Empty)
            End If

            If ftp_EntryByInPrint = "Y" Then
                ' The stored ceby and cmby values are passed through DecryptData before printing.
                ' Appending String.Empty first turns DBNull into an empty string.
                variAble.Add("BH_ENTRYBYUSER", DecryptData(rowLeg0("ceby") & String.Empty))
            Else
                variAble.Add("BH_ENTRYBYUSER", String.Empty)
            End If
            If ftp_EntryEditByPrint = "Y" Then
                variAble.Add("BH_EDITBYUSER", DecryptData(rowLeg0("cmby") & String.Empty))
            Else
                variAble.Add("BH_EDITBYUSER", String.Empty)
            End If
            variAble.Add("BH_CURRENTUSER", currentuserNAME)

            ' All payment keys start at 0 or an empty string, so layouts find them even when
            ' printDtPayModes has no rows. The loops below then overwrite them by key.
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

            ' The row with ordno "C2" supplies the cash received and the cash returned. If several
            ' such rows exist, the last one wins.
            For Each r As DataRow In TransactionsModule.printDtPayModes.Select("ordno='C2'", "")
                variAble("BH_CASHRECEIVE") = r("amount")
                variAble("BH_CASHRETURN") = r("retamo")
            Next

            Dim K As Integer = 1
            ' Every other payment row fills the next card slot in Select order, starting with
            ' BH_CARD1, and uses netamo where the cash row used amount. Example: two non-cash rows
            ' fill BH_CARD1RECEIVE and BH_CARD2RECEIVE.
            For Each r As DataRow In TransactionsModule.printDtPayModes.Select("ordno<>'C2'", "")
                variAble("BH_CARD" & K & "RECEIVE") = r("netamo")
                ' The card name is the lname of the dtLedger row whose id matches the payment
                ' row's codep. When none matches, the slot keeps its empty name.
                For Each r1 As DataRow In dtLedger.Select("id='" & r("codep") & "'", "")
                    variAble("BH_CARD" & K & "NAME") = r1("lname")
                Next
                K = K + 1
            Next

            ' GST_TABLE_Message is called with the current voucher and vcn only after every key
            ' above has been added.
            GST_TABLE_Message(myVoucher, myVcn)


        Catch ex As Exception
            ' The message names the last level reached in I. Example: a party missing from the
            ' ledger after the reload reports Level 0, and a failed customer query reports Level
            ' 4. The inner exception text is shown only when one exists.
            MsgBox("Some problems found When Creatin Variable at Level " & I & vbNewLine & If(ex.InnerException IsNot Nothing, ex.InnerException.ToString, String.Empty) & vbNewLine & ex.Message)
        End Try
    End Sub


End Module
