' Turns a scanned barcode, item name or item code into a new line of the sale bill by appending a
' filled row to the MyDtDisDGV table. The Sub first picks the rate column to price from. It then
' finds the item in itemDt and, when batches are tracked, its batches in probatDt, counting those
' that still hold stock. One acceptable batch lets control fall through to the row-filling block
' at ok2; several batches hand off to LoadBatchList and return without adding anything. The new
' row takes names, pack, rates, discounts and tax codes from the item row, the chosen batch row,
' dtSupportAll and dtDateRate, and most other columns get fixed defaults.
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.FileIO
Imports Newtonsoft.Json

Partial Public Class BillingForm

    ''' <summary>
    ''' Lookup precedence is mycode (an item code) when positive, then MyBatchId (a batch tempid)
    ''' when positive, then the barcode text matched against name, barcode and barcode2. Every
    ''' failure is reported by MsgBox in the catch and is not rethrown to the caller.
    ''' </summary>
    Sub Sales_updatetemplist(ByVal barcode As String, Optional ByVal MyBatchId As Double = 0, Optional ByVal mycode As Double = 0)
        Try
            ' Holds the probatDt/itemDt column name that prices the line; it falls back to ratea
            ' whenever no mapping matches.
            Dim MyRateStr As String = "ratea"
            If MySeriesRate = "Default" Then
                MyRateStr = IIf(stp_BillRate = "A", "ratea", IIf(stp_BillRate = "B", "rateb", IIf(stp_BillRate = "C", "ratec", IIf(stp_BillRate = "D", "rated", IIf(stp_BillRate = "E", "ratee", IIf(stp_BillRate = "F", "ratef", IIf(stp_BillRate = "G", "rateg", IIf(stp_BillRate = "H", "rateh", IIf(stp_BillRate = "I", "ratei", IIf(stp_BillRate = "M", "mrp", IIf(stp_BillRate = "P", "prate", "ratea")))))))))))
            Else
                ' A named series rate maps by its label in the same way. An unrecognised label,
                ' including an empty one, prices from ratea.
                MyRateStr = IIf(MySeriesRate = "A-Rate", "ratea", IIf(MySeriesRate = "B-Rate", "rateb", IIf(MySeriesRate = "C-Rate", "ratec", IIf(MySeriesRate = "D-Rate", "rated", IIf(MySeriesRate = "E-Rate", "ratee", IIf(MySeriesRate = "F-Rate", "ratef", IIf(MySeriesRate = "G-Rate", "rateg", IIf(MySeriesRate = "H-Rate", "rateh", IIf(MySeriesRate = "I-Rate", "ratei", IIf(MySeriesRate = "M.R.P.", "mrp", IIf(MySeriesRate = "Pur.Rate", "prate", "ratea")))))))))))
            End If
            Dim itemcode As Double = 0
            ' All three rows start as the first item master row, so they are never Nothing. An
            ' empty itemDt therefore throws here and ends in the catch. itemdr supplies master
            ' fields, MRPDr supplies prices, and ExpDr supplies batch fields such as batch number,
            ' expiry and mfd.
            Dim itemdr As DataRow = itemDt.Rows(0) 'from itemmaster
            Dim MRPDr As DataRow = itemDt.Rows(0)
            Dim ExpDr As DataRow = itemDt.Rows(0)
            ' Single quotes are doubled so the scanned text stays inside the quoted literals of
            ' the DataTable.Select expressions below.
            Dim safeBarcode As String = Replace(barcode, "'", "''")
            ' In batch-barcode mode the scanned code identifies a batch, so the batch table is
            ' searched first and the item is derived from it.
            If stp_Barcode = "B" AndAlso stp_askbatch = "Y" Then
                ' Only the first matching batch is used. Its code column is the item code, which
                ' is why mycode can filter this table directly.
                Dim fBatch() As DataRow = probatDt.Select(IIf(mycode > 0, "code=" & mycode, IIf(MyBatchId > 0, "tempid=" & MyBatchId, "name='" & safeBarcode & "' or barcode='" & safeBarcode & "' or barcode2='" & safeBarcode & "'")), "")
                For Each row As DataRow In fBatch
                    itemdr = row
                    MRPDr = row
                    itemcode = row("code")
                    ' When called with mycode, MyBatchId keeps the caller's value, so a zero id
                    ' later counts every batch of the item. Otherwise the scanned batch's tempid
                    ' narrows the count to that one batch.
                    If mycode <> 0 Then
                    Else
                        MyBatchId = row("tempid")
                    End If
                    Exit For
                Next
                ' If no master row has this code, itemdr stays on the first itemDt row.
                Dim itmm() As DataRow = itemDt.Select("code=" & itemcode, "")
                For Each row As DataRow In itmm
                    itemdr = row

                    Exit For
                Next
                ' The first pass looks only at batches with stock; the flag turns true just once,
                ' for a single retry, so the loop cannot repeat forever.
                Dim allstockzero As Boolean = False
loopback3:
                Dim mycnt As Integer = 0
                Dim FilterStr As String = "code=" & itemcode & IIf(MyBatchId > 0, " and tempid=" & MyBatchId, "")
                ' On the first pass, unless the transaction mode is S, L or P, only batches whose
                ' balance + b_d - o_d is nonzero qualify. With stp_StockNegative = "N" this filter
                ' also applies on the retry, so only stocked batches can ever be found.
                If stp_StockNegative = "N" Or (allstockzero = False AndAlso stp_withitemintransaction <> "S" And stp_withitemintransaction <> "L" And stp_withitemintransaction <> "P") Then FilterStr += " AND (balance+B_D-o_d)<>0 "
                For Each row As DataRow In probatDt.Select(FilterStr, "")
                    If allstockzero = False AndAlso stp_withitemintransaction <> "S" And stp_withitemintransaction <> "L" And stp_withitemintransaction <> "P" Then
                        ' Stock is rounded to stp_deciStock places so float residue counts as
                        ' empty. For example, 0.0004 rounded to 3 places gives 0, and that batch
                        ' is skipped.
                        If Math.Round((row("balance") + row("b_d") - row("o_d")), stp_deciStock) <> 0 Then
                            ' ExpDr ends on the last qualifying batch. That batch is the only one
                            ' whenever mycnt is 1, the single case that reaches ok2 from here.
                            ExpDr = row
                            If stp_RatesFrom = "B" Then MRPDr = row
                            mycnt += 1
                        End If
                    Else
                        ExpDr = row
                        If stp_RatesFrom = "B" Then MRPDr = row
                        mycnt += 1
                    End If
                Next
                ' A single batch goes straight to the bill only if auto-select or shoe-distributor
                ' mode is on. Otherwise even one batch opens the list.
                If mycnt = 1 AndAlso stp_AutoSelectBatch = "Y" Then
                    TxtBarcode.Text = String.Empty
                    GoTo ok2
                ElseIf mycnt = 1 AndAlso stp_ShoeDistributorsWorking = "Y" Then
                    TxtBarcode.Text = String.Empty
                    GoTo ok2
                ElseIf mycnt >= 1 Then
                    ' The batch list is loaded for the user and nothing is added yet.
                    LoadBatchList(itemcode)
                    Exit Sub
                ElseIf mycnt = 0 AndAlso allstockzero = False Then
                    ' No stocked batch was found, so the scan is repeated once with zero-stock
                    ' batches allowed.
                    allstockzero = True
                    GoTo loopback3
                ElseIf mycnt = 0 Then
                    MsgBox("Not Found")
                    Exit Sub
                End If
            Else
                ' Item barcode mode: the item comes straight from the master. MyBatchId is ignored
                ' here except in the batch filter below.
                Dim fItem() As DataRow = itemDt.Select(IIf(mycode > 0, "code=" & mycode, "name='" & safeBarcode & "' or barcode='" & safeBarcode & "' or barcode2='" & safeBarcode & "'"), "")
                For Each row As DataRow In fItem
                    itemdr = row
                    MRPDr = row
                    itemcode = row("code")
                    Exit For
                Next

                ' This path runs the same two-pass batch count as above, but a single batch
                ' reaches ok2 only through auto-select.
                If stp_askbatch = "Y" AndAlso itemcode <> 0 Then
                    Dim allstockzero As Boolean = False
loopback:
                    Dim mycnt As Integer = 0
                    Dim FilterStr As String = "code=" & itemcode & IIf(MyBatchId > 0, " and tempid=" & MyBatchId, "")
                    If stp_StockNegative = "N" Or (allstockzero = False AndAlso stp_withitemintransaction <> "S" And stp_withitemintransaction <> "L" And stp_withitemintransaction <> "P") Then FilterStr += " AND (balance+B_D-o_d)<>0 "
                    For Each row As DataRow In probatDt.Select(FilterStr, "")
                        If allstockzero = False AndAlso stp_withitemintransaction <> "S" And stp_withitemintransaction <> "L" And stp_withitemintransaction <> "P" Then
                            If Math.Round((row("balance") + row("b_d") - row("o_d")), stp_deciStock) <> 0 Then
                                ExpDr = row
                                If stp_RatesFrom = "B" Then MRPDr = row
                                mycnt += 1
                            End If
                        Else
                            ExpDr = row
                            If stp_RatesFrom = "B" Then MRPDr = row
                            mycnt += 1
                        End If
                    Next
                    If mycnt = 1 AndAlso stp_AutoSelectBatch = "Y" Then
                        TxtBarcode.Text = String.Empty
                        GoTo ok2
                    ElseIf mycnt >= 1 Then
                        LoadBatchList(itemcode)
                        Exit Sub
                    ElseIf mycnt = 0 AndAlso allstockzero = False Then
                        allstockzero = True
                        GoTo loopback
                    ElseIf mycnt = 0 Then
                        MsgBox("Not Found")
                        Exit Sub
                    End If
                ElseIf itemcode = 0 Then
                    ' An unknown item leaves without any message and without adding a row.
                    Exit Sub
                Else
                    ' Without batch tracking a found item goes straight to the bill, and ExpDr
                    ' stays on the first itemDt row.
                    TxtBarcode.Text = String.Empty
                End If
            End If
ok2:
            ' Every following write targets the last row, which is the one just added.
            MyDtDisDGV.Rows.Add()
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("categName") = ""
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("sName") = ""
            ' Category and group names come from dtSupportAll; the last match wins and a blank
            ' remains if none match. categName later drives the SCOTCH discount choice.
            For Each dr As DataRow In dtSupportAll.Select("sgcode='CATEG' and code='" & itemdr("gcode2") & "'", "")
                MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("categName") = dr("sname")
            Next
            For Each dr As DataRow In dtSupportAll.Select("sgcode='GROUP' and code='" & itemdr("gcode") & "'", "")
                MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("sName") = dr("sname")
            Next
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("name") = itemdr("name")
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("billname") = itemdr("billname")
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("packing") = itemdr("packing")
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("flg") = MyDisFlg
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("flag") = MyDisFlag
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("vcn") = ""
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("Date") = Today.Date
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("voucher") = 0
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("codep") = ""
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("code") = itemcode
            ' When no batch was chosen, ExpDr is still the first itemDt row, so the pack comes
            ' from that row.
            If stp_ConversionFromBatch = "Y" Then
                MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("pack") = ExpDr("pack")
            Else
                MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("pack") = itemdr("pack")
            End If

            ' Items sold by KG take their quantity from the scale weight when a COM port is
            ' configured.
            If GetQtyComPort AndAlso MyAppComPort.Length > 0 AndAlso InStr(itemdr("unit"), "KG") > 0 Then
                Try
                    ' Invoke performs the write on the form's UI thread. A zero or non-numeric
                    ' weight removes the newly added row, which Delete drops outright because it
                    ' is still in the Added state, and the Sub then returns.
                    If Val(LiveWeight.Text) > 0 Then Invoke(Sub() MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("qty") = Val(LiveWeight.Text)) Else MsgBox("Weight not collected from scale, want to try again?") : MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1).Delete() : Exit Sub
                Catch ex As Exception
                    ' If reading the scale fails, the line still uses the default barcode
                    ' quantity.
                    MsgBox(ex.Message) : MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("qty") = Val(stp_BarcodeQty)
                End Try
            Else
                ' Val yields 0 for a non-numeric setup value, so the line would then have zero
                ' quantity and amount.
                MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("qty") = Val(stp_BarcodeQty)
            End If
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("free") = 0

            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("wtQty") = 0
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("htQty") = 0
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("lnQty") = 0
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("pcsQty") = 0
            Dim MyQtyonUnit As String
            MyQtyonUnit = "II"
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("qtyOnUnit") = MyQtyonUnit

            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("decimal") = itemdr("decimal")
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("sed") = 0
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("mrp") = MRPDr("mrp")
            ' Rate and sfRate both start from the same chosen price column of MRPDr, which is the
            ' batch row when stp_RatesFrom = "B".
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("Rate") = MRPDr(MyRateStr)
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("sfRate") = MRPDr(MyRateStr)
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("lpRate") = itemdr("lprate")
            Dim dis1 As Double = 0, dis2 As Double = 0, svdis As Double = 0, svdis1 As Double = 0

            ' Appending String.Empty turns DBNull into "", so Val gives 0. Only positive master
            ' discounts are kept.
            If Val(itemdr("fixdis") & String.Empty) > 0 Then dis1 = Val(itemdr("fixdis") & String.Empty) Else dis1 = 0
            If Val(itemdr("fixdis1") & String.Empty) > 0 Then dis2 = Val(itemdr("fixdis1") & String.Empty) Else dis2 = 0


            ' Date-wise rates override the master discounts with positive disc1/disc2 from
            ' dtDateRate for this item. When several rows match, the last one wins.
            If (MySeriesDateWiseRates = "YES" Or stp_Series_Sale = "N") AndAlso dtDateRate.Rows.Count > 0 Then
                'Fetch dis 1 and dis2, since in case of scotch we will use weldalio disc because of bachat also
                For Each dr As DataRow In dtDateRate.Select("code=" & itemcode)
                    If Val(dr("disc1") & String.Empty) > 0 Then dis1 = Val(dr("disc1") & String.Empty)
                    If Val(dr("disc2") & String.Empty) > 0 Then dis2 = Val(dr("disc2") & String.Empty)
                Next
            End If

            If Val(itemdr("salvdis") & String.Empty) > 0 Then svdis = Val(itemdr("salvdis") & String.Empty) Else svdis = 0
            ' Type Y turns the percentage into a per-unit amount on the rate, rounded to 2 places.
            ' For example, a rate of 250 at 10 gives svdis = 25. SCOTCH items use the Scotch
            ' percentage when it is set and the general one otherwise.
            If (WeldaLioDiscountScotch > 0 Or WeldaLioDiscount > 0) AndAlso stp_WeldaLioDiscountType = "Y" Then
                If MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("categName") = "SCOTCH" Then
                    If WeldaLioDiscountScotch > 0 Then
                        svdis = Math.Round(((MRPDr(MyRateStr) * WeldaLioDiscountScotch) / 100), 2)
                    Else
                        svdis = Math.Round(((MRPDr(MyRateStr) * WeldaLioDiscount) / 100), 2)
                    End If
                Else
                    svdis = Math.Round(((MRPDr(MyRateStr) * WeldaLioDiscount) / 100), 2)
                End If
            ElseIf (WeldaLioDiscountScotch > 0 Or WeldaLioDiscount > 0) AndAlso stp_WeldaLioDiscountType = "N" Then
                If MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("categName") = "SCOTCH" Then
                    If WeldaLioDiscountScotch > 0 Then
                        dis1 = WeldaLioDiscountScotch
                    Else
                        dis1 = WeldaLioDiscount
                    End If
                Else
                    ' A non-SCOTCH item gets the general percentage even when it is 0, which
                    ' replaces any master or date-wise disc1.
                    dis1 = WeldaLioDiscount
                End If
            End If

            If Val(itemdr("salvdis1") & String.Empty) > 0 Then svdis1 = Val(itemdr("salvdis1") & String.Empty) Else svdis1 = 0

            ' Only percentages and per-unit values are stored here; every discount amount column
            ' starts at 0.
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("disc1") = dis1
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("discamo1") = 0
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("disc2") = dis2
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("discamo2") = 0
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("svdis") = svdis
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("svdis1") = svdis1

            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("vdisT1") = stp_VolumeDis1
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("vdisT2") = stp_VolumeDis2
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("vdisamo") = 0

            ' Fixed default with three semicolon-terminated entries.
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("othexp") = "0,U,0,1;0,U,0,2;0,U,0,3;"
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("addis") = 0
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("bddis") = 0
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("addisamo") = 0
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("bddisamo") = 0
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("abcsamo") = 0
            If stp_askbatch = "Y" Then
                ' In shoe-distributor mode the batch supplies sph, cyl and axis in place of a
                ' batch number.
                If stp_ShoeDistributorsWorking = "Y" Then
                    MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("batch") = ""
                    MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("sph") = ExpDr("sph")
                    MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("cyl") = ExpDr("cyl")
                    MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("axis") = ExpDr("axis")
                    MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("addd") = ""
                Else
                    MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("batch") = ExpDr("batchno")
                    MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("sph") = ""
                    MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("cyl") = ""
                    MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("axis") = ""
                    MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("addd") = ""
                End If

                ' Expiry and mfd are copied from the batch only when the setup asks for them;
                ' otherwise they are stored as DBNull.
                If stp_AskExp = "Y" Then
                    MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("exp") = ExpDr("exp")
                Else
                    MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("exp") = DBNull.Value
                End If

                If stp_AskMfd = "Y" Then
                    MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("mfd") = ExpDr("mfd")
                Else
                    MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("mfd") = DBNull.Value
                End If

            Else
                MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("batch") = ""
                MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("sph") = ""
                MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("cyl") = ""
                MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("axis") = ""
                MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("addd") = ""
                MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("exp") = DBNull.Value
                MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("mfd") = DBNull.Value
            End If
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("mfrmisc1") = "CREDIT"
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("ssta") = 0
            ' The tax code combines a GST-type letter (T, P, or E for anything else) with a
            ' price-basis pair (IS, IM, or ES for anything else). For example, Taxable with
            ' Inclusive MRP gives "TIM", and blank fields give "EES".
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("tax") = IIf(Trim(itemdr("gsttype") & String.Empty) = "Taxable", "T", IIf(Trim(itemdr("gsttype") & String.Empty) = "Taxpaid", "P", "E")) & IIf(Trim(itemdr("sgstinex") & String.Empty) = "Inclusive S/R", "IS", IIf(Trim(itemdr("sgstinex") & String.Empty) = "Inclusive MRP", "IM", IIf(Trim(itemdr("sgstinex") & String.Empty) = "Exclusive S/R", "ES", "ES")))
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("sstaamo") = 0
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("igstp") = 0
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("igstt") = 0
            ' Blank tax rates become 0 through Val; tax amounts start at 0.
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("sgstp") = Val(itemdr("sgst") & String.Empty)
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("sgstt") = 0
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("cgstp") = Val(itemdr("cgst") & String.Empty)
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("cgstt") = 0 'Other Tax1
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("lbtp") = 0 'Other tax2
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("lbta") = 0
            ' Gross value is price times quantity. For example, 120 × 2 gives 240. With no
            ' discount amounts yet, the discounted value and both amount columns equal it.
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("rate_qty") = MRPDr(MyRateStr) * MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("qty")
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("rate_qty_dis") = MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("rate_qty")
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("amount") = MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("rate_qty_dis")
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("ammmount") = MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("rate_qty_dis")

            ' Rows.Count taken after the add is the line's serial number, for example 3 for the
            ' third row.
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("misc1") = MyDtDisDGV.Rows.Count
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("misc2") = 0
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("misc3") = currentuserId
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("mfritem") = "A"
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("godwon") = "A"
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("clmamt") = 0
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("clmqty") = 0
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("rem1") = ""
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("rem2") = ""
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("rem3") = ""
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("rem4") = ""
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("rem5") = ""
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("rem6") = ""
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("rem7") = ""
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("rem8") = ""

            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("bedyn") = "N"
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("bedonp") = 0
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("assval") = 0
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("bedp") = 0
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("beda") = 0
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("ecessp") = 0
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("ecessa") = 0
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("hecessp") = 0
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("hecessa") = 0

            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("exiamo") = 0
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("mr") = ""
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("area") = ""
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("rout") = ""
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("schh") = "N"
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("narco") = "N"
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("schh1") = "N"
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("challan") = ""
            If stp_MarkCheckItem <> "N" Then
                '(N)one (I)nward,(S)Sold Locally,(R)Sold Outstation,(P)urchaseChallan
                If stp_MarkCheckItem = "I" Then
                    MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("uncheck") = "U"
                ElseIf stp_MarkCheckItem = "B" Then
                    MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("uncheck") = "U"
                Else
                    MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("uncheck") = "N"
                End If
            Else
                MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("uncheck") = "N"
            End If
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("ssex") = 0
            ' The Mid statement overwrites characters in place without changing the length,
            ' leaving a 250-character field that starts with "U" and is padded with spaces.
            Dim xx As String = Space(250)
            Mid(xx, 1, 1) = "U"
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("nera") = Mid(xx, 1, 250)
            Dim yy As String = Space(250)
            ' misc5 becomes "RRN" followed by 247 spaces.
            Mid(yy, 1, 1) = "R"
            Mid(yy, 2, 1) = "R"
            Mid(yy, 3, 1) = "N"

            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("misc5") = Mid(yy, 1, 250)
            ' This equals rate_qty, since both use the same price and quantity.
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("sfrateqty") = MRPDr(MyRateStr) * MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("qty")

            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("unit") = itemdr("unit")
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("unit2") = itemdr("unit2")
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("rackno") = itemdr("rackno")

            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("secondName") = itemdr("secondName")
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("sec1") = itemdr("sec1")
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("sec2") = itemdr("sec2")
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("sec3") = itemdr("sec3")
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("sec4") = itemdr("sec4")
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("sec5") = itemdr("sec5")
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("sec6") = itemdr("sec6")
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("sec7") = itemdr("sec7")
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("sec8") = itemdr("sec8")
            MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("gcode") = itemdr("gcode")
            ' The reset is reached only when a row was fully added. Every Exit Sub and every
            ' exception leaves myItemFindCode unchanged.
            myItemFindCode = 0
        Catch ex As Exception
            ' A failure after Rows.Add leaves the new row in the table with only the columns set
            ' before the error.
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
