' Produces the printable text for one item-level variable on an invoice line, then leaves it in
' Print_Text. The caller sets rowno, Vari_Name, Vari_Length and Vari_Deci beforehand. The routine
' takes the current bill row from disDs and finds its item-master row in itemDt by code. It copies
' quantities, discounts and tax amounts from the bill row into locals, and flips the amount's sign
' for return-type flags. A Select Case on Vari_Name then builds the text: printer control codes,
' names, quantities, rates, totals, expenses, dates or extra details read from the database. Rows
' whose name begins with "###" are blanked afterwards, except for BI_PROD.
Partial Module PrintingModule
    Public Sub get_Variables_value_ITEMS_LASER(ByVal sn As Integer, ByRef vchno As Double)
        Try
            Dim myqty, psrno As Double
            Dim mcgst As Double = 0.0
            Dim msgst As Double = 0.0
            Dim migst As Double = 0.0
            Dim mdisc1, mdisc2, mfqty As Double
            Dim maddisc, mbddisc As Double
            Dim discamou, dumbamou, vdamoun As Double
            Dim mtmargnqty, mtmargnfqty As Double

            ' The bill row being printed is chosen by the module-level rowno, so the caller must
            ' set rowno before each call. Every bill-side value below comes from this row.
            Dim dr As DataRow = disDs.Rows(rowno)
            Dim itemFound As Boolean
            Dim NewItemRow As DataRow
            Dim vRows() As DataRow
            Dim I As Integer
            Dim LookupPass As Integer = 0
            ' Repeats until a matching item row is found. When none matches, DataTable_Items is
            ' called and the lookup runs again. Exceptions inside a pass are swallowed, and the
            ' loop ends at a match (Exit Do) or after the second pass.
            Do
                itemFound = False
                LookupPass = LookupPass + 1
                Try
                    ' Starts with the first item-master row as a fallback. If no code matches in
                    ' either pass, cases that read NewItemRow print that first item's fields.
                    NewItemRow = itemDt.Rows(0)
                    ' The filter puts the code value in without quotes, so it compares against a
                    ' numeric code column.
                    vRows = itemDt.Select("code=" & dr!code)
                    For I = 0 To vRows.Length - 1
                        NewItemRow = vRows(I)
                        itemFound = True
                        Exit Do
                    Next
                    If itemFound = False Then
                        ' Reloads the item table so the second pass can find items added since the
                        ' last load.
                        Call DataTable_Items()
                    End If
                Catch ex As Exception
                End Try
            Loop Until LookupPass >= 2
            ' Both branches load the same quantity, discount and GST values. Only the non-merged
            ' branch computes the two volume discounts, so in ITEM-merge mode vdamoun and discamou
            ' stay at their default of 0.
            If ftp_MergeOn = "ITEM" Then
                myqty = dr!qty
                If stp_StockInUnit = "M" Then
                    ' Splits the quantity into whole packs and leftover loose units. For example,
                    ' qty 25 with pack 12 gives mtmargnfqty = Int(25/12) = 2 and mtmargnqty = 25 −
                    ' 24 = 1.
                    mtmargnqty = dr!qty - (Int(dr!qty / dr!pack) * dr!pack)
                    mtmargnfqty = Int(dr!qty / dr!pack)
                ElseIf stp_StockInUnit = "B" Then
                    ' In mode "B" the loose count is the whole quantity, and the pack count is a
                    ' plain fraction. For example, qty 25 with pack 12 gives 25 and about 2.083.
                    mtmargnqty = dr!qty
                    mtmargnfqty = (dr!qty / dr!pack)
                End If
                ' psrno holds the free quantity, not a serial number. mfqty holds the gross line
                ' amount, and dumbamou holds the tax amount.
                psrno = dr!free
                mfqty = dr!rate_qty
                dumbamou = dr!sstaamo
                ' Appending String.Empty turns a DBNull into "", so Val returns 0 for a missing
                ' GST amount. The three GST locals are only ever used as a sum in the totals
                ' below, so which column lands in which local does not change any printed total.
                mcgst = Val(dr!sgstt & String.Empty)
                migst = Val(dr!cgstt & String.Empty)
                msgst = Val(dr!igstt & String.Empty)
                mdisc1 = dr!discamo1
                mdisc2 = dr!discamo2
                maddisc = dr!addisamo
                mbddisc = dr!bddisamo
            Else
                Dim Voldis = Val((dr!pcsQty) & String.Empty)
                myqty = dr!qty
                If stp_StockInUnit = "M" Then
                    mtmargnqty = dr!qty - (Int(dr!qty / dr!pack) * dr!pack)
                    mtmargnfqty = Int(dr!qty / dr!pack)
                ElseIf stp_StockInUnit = "B" Then
                    mtmargnqty = dr!qty
                    mtmargnfqty = (dr!qty / dr!pack)
                End If
                psrno = dr!free
                mfqty = dr!rate_qty
                dumbamou = dr!sstaamo
                mcgst = Val(dr!sgstt & String.Empty)
                migst = Val(dr!cgstt & String.Empty)
                msgst = Val(dr!igstt & String.Empty)
                mdisc1 = dr!discamo1
                mdisc2 = dr!discamo2
                maddisc = dr!addisamo
                mbddisc = dr!bddisamo
                ' Volume discount 1 has two forms. "U" is a per-unit amount multiplied by
                ' quantity: qty 10 at svdis 2 gives 20. "L" is a lump sum taken as is. Any other
                ' marker gives 0.
                If Trim(dr!vdisT1 & String.Empty) = "U" Then
                    vdamoun = Val(dr!qty * dr!svdis)
                ElseIf Trim(dr!vdisT1 & String.Empty) = "L" Then
                    vdamoun = Val(dr!svdis)
                Else
                    vdamoun = 0
                End If
                ' The second volume discount follows the same "U"/"L" rule, using svdis1 and
                ' vdisT2.
                If Trim(dr!vdisT2 & String.Empty) = "U" Then
                    discamou = Val(dr!qty * dr!svdis1)
                ElseIf Trim(dr!vdisT2 & String.Empty) = "L" Then
                    discamou = Val(dr!svdis1)
                Else
                    discamou = 0
                End If
            End If

            ' And binds tighter than Or, so this tests four flag pairs: S or L with flag "5", and
            ' P or D with flag "9". For those rows the amount is negated. Total cases below use
            ' Math.Abs, so the sign shows only in BI_AMOUNT.
            If tranType = "S" And dr!flag = "5" Or tranType = "L" And dr!flag = "5" Or tranType = "P" And dr!flag = "9" Or tranType = "D" And dr!flag = "9" Then
                mfqty = mfqty * -1
            End If
            ' Each case writes only Print_Text. A case that assigns nothing leaves Print_Text with
            ' whatever it held before the call.
            Select Case Vari_Name

                Case "BOLDON"
                    ' These cases send raw control characters for the printer rather than visible
                    ' text. They are chosen only by the variable name.
                    Print_Text = Chr(&H1B) & Chr(69)
                Case "BOLDOF"
                    Print_Text = Chr(&H1B) & Chr(70)
                Case "COMPON"
                    Print_Text = Chr(&HF)
                Case "COMPOF"
                    Print_Text = Chr(&H12)
                Case "DOUBON"
                    Print_Text = Chr(&HE)

                Case "DOUBOF"
                    Print_Text = Chr(&H14)
                Case "UNDON"
                    Print_Text = Chr(&H1B) & Chr(45) & Chr(49)
                Case "UNDOF"
                    Print_Text = Chr(&H1B) & Chr(45) & Chr(48)
                Case "SPACE"
                    ' SPACE prints a single blank character.
                    Print_Text = Chr(32)

                Case "BI_SRNO"
                    ' Rebuilds serial numbers for the whole bill on every call. This scans all
                    ' rows of disDs each time, so the cost grows with the number of lines.
                    Dim Chsrno As New DataTable
                    Chsrno.Columns.Add("srno", GetType(String))
                    Chsrno.Columns.Add("misc1", GetType(Double))

                    Dim ctr1 As Double = 1
                    For Each dRow1 As DataRow In disDs.Rows
                        Chsrno.Rows.Add()
                        Dim ddrow1 As DataRow = Chsrno.Rows(Chsrno.Rows.Count - 1)
                        ' Lines whose name or bill name starts with "###" get a blank serial and
                        ' do not advance the counter. For example, rows normal, ###, normal are
                        ' numbered "1", "", "2".
                        If Mid(dRow1!name & String.Empty, 1, 3) = "###" Or Mid(dRow1!billname & String.Empty, 1, 3) = "###" Then
                            ddrow1!srno = ""
                            ddrow1!misc1 = dRow1!misc1
                        Else
                            ddrow1!srno = ctr1
                            ddrow1!misc1 = dRow1!misc1
                            ctr1 = ctr1 + 1
                        End If
                        ddrow1 = Nothing
                    Next
                    Print_Text = rowno + 1
                    ' Picks the serial built for the current row, so the numbering skips text-only
                    ' lines.
                    Print_Text = Chsrno.Rows(rowno).Item("srno")
                Case "BI_PHOTO"
                    If Trim(NewItemRow!images & String.Empty).Length > 0 Then
                        ' Prints the image path from the first "PHOTO" to the end. For example,
                        ' "X\PHOTO\a.jpg" becomes "PHOTO\a.jpg". The length argument is the full
                        ' string length, which always covers the rest of the text.
                        Print_Text = Mid(Trim(NewItemRow!images & String.Empty), InStr(Trim(NewItemRow!images & String.Empty), "PHOTO"), Len(Trim(NewItemRow!images & String.Empty)))
                    Else
                        Print_Text = String.Empty
                    End If
                Case "BI_COMP"
                    ' The company name is looked up by the bill row's gcode under the "GROUP"
                    ' kind, then cut to Vari_Length characters.
                    Print_Text = Left(Get_NameFrom_SupportAll(dr!gcode, "GROUP"), Vari_Length)
                Case "BI_CATEG"
                    Print_Text = Left(Get_NameFrom_SupportAll(NewItemRow!gcode2, "CATEG"), Vari_Length)
                Case "BI_PROD"
                    ' Items whose master name or bill name starts with "@@@" or "###" print the
                    ' line's rem1 text instead of the master bill name. This lets one placeholder
                    ' item carry free text per line.
                    If Mid(NewItemRow!name & String.Empty, 1, 3) = "@@@" Or Mid(NewItemRow!billname & String.Empty, 1, 3) = "@@@" Or Mid(NewItemRow!name & String.Empty, 1, 3) = "###" Or Mid(NewItemRow!billname & String.Empty, 1, 3) = "###" Then
                        Print_Text = Left(dr!rem1, Vari_Length)
                    Else
                        Print_Text = Left(NewItemRow!billname, Vari_Length)
                    End If
                Case "BI_PRODPACK"
                    If Mid(NewItemRow!name & String.Empty, 1, 3) = "@@@" Or Mid(NewItemRow!billname & String.Empty, 1, 3) = "@@@" Then
                        ' Only the "@@@" marker is checked here. The packing part is cut to
                        ' Vari_Deci characters, so for this variable Vari_Deci works as a second
                        ' width, not a decimal count.
                        Print_Text = Left(dr!rem1, Vari_Length) & " " & Left(NewItemRow!packing, Vari_Deci)
                    Else
                        Print_Text = Left(NewItemRow!billname, Vari_Length) & " " & Left(NewItemRow!packing, Vari_Deci)
                    End If
                Case "BI_SALT"
                    Print_Text = Left(Get_NameFrom_SupportAll(NewItemRow!gcode3, "SALT"), Vari_Length)
                Case "BI_HSNSAC"
                    ' Needs a non-blank HSN id greater than 1. If several hsnDt rows match, the
                    ' last one's code wins. If none match, nothing is assigned.
                    If Trim(NewItemRow!hsn & String.Empty).Length > 0 And Val(NewItemRow!hsn & String.Empty) > 1 Then
                        Dim hsnRow() As DataRow
                        hsnRow = hsnDt.Select("id=" & NewItemRow!hsn)
                        Dim hsnI As Integer
                        For hsnI = 0 To hsnRow.Length - 1
                            Print_Text = Left(hsnRow(hsnI)!code, Vari_Length)
                        Next
                    Else
                        Print_Text = String.Empty
                    End If
                Case "BI_PRODCODE"
                    Print_Text = Left(NewItemRow!name, Vari_Length)
                Case "BI_PACKING"
                    Print_Text = Left(NewItemRow!packing, Vari_Length)
                Case "BI_RACK"
                    Print_Text = Left(NewItemRow!rackno, Vari_Length)
                Case "BI_UNIT1"
                    Print_Text = Left(NewItemRow!unit, Vari_Length)
                Case "BI_UNIT2"
                    Print_Text = Left(NewItemRow!unit2, Vari_Length)
                Case "BI_CONVERSION"
                    ' The pack conversion factor is printed as text, cut to Vari_Length
                    ' characters.
                    Print_Text = Left(dr!pack, Vari_Length)
                Case "BI_UNITOFRATE"
                    ' Shows the second unit when the quantity reaches at least one pack, and the
                    ' first unit when there are no whole packs. Both rate-unit settings give the
                    ' same result. For example, with pack 12, qty 30 shows unit2, and qty 5 in
                    ' mode "M" (mtmargnfqty 0) shows unit. A fractional pack count in mode "B"
                    ' below one pack matches no branch.
                    If stp_RateOnUnit = "2" And myqty >= dr!pack Then
                        Print_Text = Left(NewItemRow!unit2 & String.Empty, Vari_Length)
                    ElseIf stp_RateOnUnit = "1" And myqty >= (dr!pack) Then
                        Print_Text = Left(NewItemRow!unit2 & String.Empty, Vari_Length)
                    ElseIf stp_RateOnUnit = "2" And mtmargnfqty = 0 Then
                        Print_Text = Left(NewItemRow!unit & String.Empty, Vari_Length)
                    ElseIf stp_RateOnUnit = "1" And mtmargnfqty = 0 Then
                        Print_Text = Left(NewItemRow!unit & String.Empty, Vari_Length)
                    End If
                Case "BI_BATCH"
                    ' In merged mode the batch text comes from precomputed merge columns chosen by
                    ' ftp_MergeOnBases. The Catch covers a row that lacks those columns.
                    If ftp_MergeOn = "ITEM" Then
                        Print_Text = ""
                        Try
                            If ftp_MergeOnBases = "ALL" Then
                                Print_Text = Left(dr!batch_merge & String.Empty, Vari_Length)
                            ElseIf ftp_MergeOnBases = "FromTo" Then
                                Print_Text = Left(dr!batch_merge & " To " & dr!batch_merge2 & String.Empty, Vari_Length)
                            ElseIf ftp_MergeOnBases = "With QTY" Then
                                Print_Text = Left(dr!batch_mergeq & String.Empty, Vari_Length)
                            End If
                        Catch ex As Exception
                            MsgBox("May be Item Merge on In PAGE SETUP")
                        End Try
                    Else
                        ' Non-merged rows print the line's own batch, or blank when it is null.
                        If IsDBNull(dr!batch) = False Then
                            Print_Text = Left(dr!batch & String.Empty, Vari_Length)
                        Else
                            Print_Text = ""
                        End If
                    End If
                Case "BI_QTY"
                    ' With Vari_Deci 2 the pattern is "0.00", so 12.5 prints "12.50". With 0
                    ' decimals the value's own ToString is used, which keeps any fraction.
                    If Vari_Deci > 0 Then
                        Print_Text = Format(myqty, "0." & New String("0", Vari_Deci))
                    Else
                        Print_Text = myqty.ToString
                    End If
                Case "BI_QTYUNIT1"
                    ' Loose-unit and whole-pack counts come from the split computed before the
                    ' Select.
                    Print_Text = Format(mtmargnqty, "0." & New String("0", Vari_Deci))
                Case "BI_QTYUNIT2"
                    Print_Text = Format(mtmargnfqty, "0." & New String("0", Vari_Deci))
                Case "BI_FQTY"
                    Print_Text = Format(psrno, "0." & New String("0", Vari_Deci))
                Case "BI_TOTQTY"
                    ' Billed plus free quantity. For example, 10 + 2 prints "12.00" when Vari_Deci
                    ' is 2.
                    Print_Text = Format(myqty + psrno, "0." & New String("0", Vari_Deci))
                Case "BI_QTYFREE"
                    ' Mod 1 > 0 means the value has a fraction. Whole quantities print without
                    ' decimals even when Vari_Deci is set. For example, qty 10 and free 2 give
                    ' "10+2", while qty 10.5 gives "10.50+2".
                    If myqty Mod 1 > 0 And Vari_Deci > 0 Then
                        Print_Text = Format(myqty, "0." & New String("0", Vari_Deci))
                    Else
                        Print_Text = myqty
                    End If
                    ' A "+free" suffix is added only for a positive free quantity. A zero or
                    ' negative free quantity leaves just the billed quantity.
                    If psrno <> 0 Then
                        If psrno Mod 1 > 0 And Vari_Deci > 0 Then
                            Print_Text = Print_Text & IIf(psrno > 0, "+" & Format(psrno, "0." & New String("0", Vari_Deci)), "")
                        Else
                            Print_Text = Print_Text & IIf(psrno > 0, "+" & psrno, "")
                        End If
                    End If
                Case "BI_TWIDH"
                    Print_Text = Format(dr!wtQty, "0." & New String("0", Vari_Deci))
                Case "BI_THEIGHT"
                    Print_Text = Format(dr!htQty, "0." & New String("0", Vari_Deci))
                Case "BI_TLENGTH"
                    Print_Text = Format(dr!lnQty, "0." & New String("0", Vari_Deci))
                Case "BI_TPCS"
                    Print_Text = Format(dr!pcsQty, "0." & New String("0", Vari_Deci))
                Case "BI_THXL"
                    ' Prints height and length, each followed by its unit letter from characters 1
                    ' and 2 of qtyOnUnit. Padding with Space(200) makes Mid return a blank instead
                    ' of failing when qtyOnUnit is short or null.
                    Print_Text = dr!htQty & Mid(dr!qtyOnUnit & Space(200), 1, 1) & " x " & dr!lnQty & Mid(dr!qtyOnUnit & Space(200), 2, 1)
                Case "BI_THXLFT"
                    ' Runs only for items marked secondType "YES". Any other value prints blank.
                    If Trim(NewItemRow!secondType) = "YES" Then
                        Dim AA1, AA2 As Double
                        ' A dimension whose unit letter is "F" is used as is. Any other letter is
                        ' divided by 12, and each result is rounded to 2 decimals. For example,
                        ' height 24 with "I" and length 6 with "F" give 2 × 6, printed as "24I x
                        ' 6F=12 Sqft".
                        AA1 = Math.Round(IIf(Mid(dr!qtyOnUnit & Space(200), 1, 1) = "F", Val(dr!htQty), Val(dr!htQty) / 12), 2)
                        AA2 = Math.Round(IIf(Mid(dr!qtyOnUnit & Space(200), 2, 1) = "F", Val(dr!lnQty), Val(dr!lnQty) / 12), 2)
                        Print_Text = dr!htQty & Mid(dr!qtyOnUnit & Space(200), 1, 1) & " x " & dr!lnQty & Mid(dr!qtyOnUnit & Space(200), 2, 1) & "=" & AA1 * AA2 & " Sqft"
                    Else
                        Print_Text = String.Empty
                    End If
                Case "BI_TSQFT"
                    If Trim(NewItemRow!secondType) = "YES" Then
                        Dim AA1, AA2 As Double
                        ' Same conversion as BI_THXLFT, but only the product is printed. For
                        ' example, 24 with "I" and 6 with "F" gives 12.
                        AA1 = Math.Round(IIf(Mid(dr!qtyOnUnit & Space(200), 1, 1) = "F", Val(dr!htQty), Val(dr!htQty) / 12), 2)
                        AA2 = Math.Round(IIf(Mid(dr!qtyOnUnit & Space(200), 2, 1) = "F", Val(dr!lnQty), Val(dr!lnQty) / 12), 2)
                        Print_Text = AA1 * AA2
                    Else
                        Print_Text = String.Empty
                    End If
                Case "BI_ITEMBOXNO"
                    ' Prints the box number only when it is positive, otherwise blank.
                    Print_Text = IIf(dr!sed > 0, dr!sed, "")
                Case "BI_RATE"
                    Print_Text = Format(dr!rate, "0." & New String("0", Vari_Deci))
                Case "BI_RATE-DISI1"
                    If Val(dr!disc1) <> 0 Then
                        ' Rate less the first discount percent. For example, rate 200 with disc1
                        ' 10 prints 200 − 20 = 180.
                        Print_Text = Format(dr!rate - ((dr!rate * dr!disc1) / 100), "0." & New String("0", Vari_Deci))
                    Else
                        Print_Text = Format(dr!rate, "0." & New String("0", Vari_Deci))
                    End If
                Case "BI_RATEA"
                    Print_Text = Format(NewItemRow!ratea, "0." & New String("0", Vari_Deci))
                Case "BI_RATEB"
                    Print_Text = Format(NewItemRow!rateb, "0." & New String("0", Vari_Deci))
                Case "BI_RATEC"
                    Print_Text = Format(NewItemRow!ratec, "0." & New String("0", Vari_Deci))
                Case "BI_RATED"
                    Print_Text = Format(NewItemRow!rated, "0." & New String("0", Vari_Deci))
                Case "BI_RATEE"
                    Print_Text = Format(NewItemRow!ratee, "0." & New String("0", Vari_Deci))
                Case "BI_RATEF"
                    Print_Text = Format(NewItemRow!ratef, "0." & New String("0", Vari_Deci))
                Case "BI_RATEG"
                    Print_Text = Format(NewItemRow!rateg, "0." & New String("0", Vari_Deci))
                Case "BI_RATEH"
                    Print_Text = Format(NewItemRow!rateh, "0." & New String("0", Vari_Deci))
                Case "BI_RATEI"
                    Print_Text = Format(NewItemRow!ratei, "0." & New String("0", Vari_Deci))
                Case "BI_RATEAxQTY"
                    ' Prints list rate A times the billed quantity. It also adds that amount to
                    ' the module-level rateaXqty running total, so each use of this variable on a
                    ' row adds again.
                    Print_Text = Format(Val(dr!qty) * Val(NewItemRow!ratea), "0." & New String("0", Vari_Deci))
                    rateaXqty = rateaXqty + (Val(dr!qty) * Val(NewItemRow!ratea))
                Case "BI_RATEU1"
                    ' Converts the bill rate to a per-first-unit price. If the rate is already per
                    ' first unit (setting "1") it prints unchanged. Otherwise it is divided by
                    ' pack: rate 120 with pack 12 prints 10.
                    If stp_RateOnUnit = "1" Then
                        Print_Text = Format(dr!rate, "0." & New String("0", Vari_Deci))
                    Else
                        Print_Text = Format(dr!rate / dr!pack, "0." & New String("0", Vari_Deci))
                    End If
                Case "BI_RATEU2"
                    ' Per-second-unit price. It is unchanged under setting "2", otherwise
                    ' multiplied by pack: rate 10 with pack 12 prints 120.
                    If stp_RateOnUnit = "2" Then
                        Print_Text = Format(dr!rate, "0." & New String("0", Vari_Deci))
                    Else
                        Print_Text = Format(dr!rate * dr!pack, "0." & New String("0", Vari_Deci))
                    End If
                Case "BI_RATEONUNIT"
                    ' The rate shown matches the unit shown by BI_UNITOFRATE. At or above one pack
                    ' it is per pack: under setting "1", rate 10 with pack 12 prints 120. With no
                    ' whole packs it is per first unit: under setting "2", 120 with pack 12 prints
                    ' 10.
                    If stp_RateOnUnit = "2" And myqty >= dr!pack Then
                        Print_Text = Format(dr!rate, "0." & New String("0", Vari_Deci))
                    ElseIf stp_RateOnUnit = "1" And myqty >= (dr!pack) Then
                        Print_Text = Format(dr!rate * dr!pack, "0." & New String("0", Vari_Deci))
                    ElseIf stp_RateOnUnit = "2" And mtmargnfqty = 0 Then
                        Print_Text = Format(dr!rate / dr!pack, "0." & New String("0", Vari_Deci))
                    ElseIf stp_RateOnUnit = "1" And mtmargnfqty = 0 Then
                        Print_Text = Format(dr!rate, "0." & New String("0", Vari_Deci))
                    End If
                Case "BI_VATRATE"
                    Print_Text = Format(dr!sfrate, "0." & New String("0", Vari_Deci))
                Case "BI_VATRATE2"
                    ' sfrate times the pack factor gives the per-pack value.
                    Print_Text = Format(dr!sfrate * dr!pack, "0." & New String("0", Vari_Deci))
                Case "BI_MRP"
                    Print_Text = Format(dr!mrp, "0." & New String("0", Vari_Deci))
                Case "BI_AMOUNT"
                    ' This is the only amount variable that keeps the sign, so return rows print
                    ' negative here.
                    Print_Text = Format(mfqty, "0." & New String("0", Vari_Deci))
                Case "BI_AMODIS"
                    ' Gross amount less both percentage discounts and both volume discounts. For
                    ' example, 1000 − 50 − 0 − 20 − 0 = 930.
                    Print_Text = Format(Math.Abs(mfqty) - mdisc1 - mdisc2 - vdamoun - discamou, "0." & New String("0", Vari_Deci))
                Case "BI_NETAMO"
                    ' Adds the line tax amount and the three GST amounts to the discounted amount.
                    ' For example, 930 + 0 + 167.40 = 1097.40.
                    Print_Text = Format(Math.Abs(mfqty) - mdisc1 - mdisc2 - vdamoun - discamou + dumbamou + mcgst + migst + msgst, "0." & New String("0", Vari_Deci))
                Case "BI_NETAMOB"
                    ' Also subtracts the additional and bill-level discount amounts before adding
                    ' taxes.
                    Print_Text = Format(Math.Abs(mfqty) - mdisc1 - mdisc2 - vdamoun - discamou - maddisc - mbddisc + dumbamou + mcgst + migst + msgst, "0." & New String("0", Vari_Deci))
                Case "BI_NETAMOBC"
                    ' Adds the beda and ssex amounts on top of BI_NETAMOB. Each is read through
                    ' Val so that a null counts as 0.
                    Print_Text = Format(Math.Abs(mfqty) - mdisc1 - mdisc2 - vdamoun - discamou - maddisc - mbddisc + dumbamou + mcgst + migst + msgst + (Val(dr!beda & String.Empty)) + (Val(dr!ssex & String.Empty)), "0." & New String("0", Vari_Deci))
                Case "BI_BAMOUNT"
                    ' sfrate times the billed quantity, ignoring any free quantity.
                    Print_Text = Format(dr!sfrate * myqty, "0." & New String("0", Vari_Deci))
                Case "BI_TAX"
                    Print_Text = Format(dr!ssta, "0." & New String("0", Vari_Deci))
                Case "BI_IGST"
                    ' The *p columns hold GST percentages and the *t columns hold GST amounts.
                    ' Both are read through Val so that nulls print as zero.
                    Print_Text = Format(Val(dr!igstp & String.Empty), "0." & New String("0", Vari_Deci))
                Case "BI_SGST"
                    Print_Text = Format(Val(dr!sgstp & String.Empty), "0." & New String("0", Vari_Deci))
                Case "BI_CGST"
                    Print_Text = Format(Val(dr!cgstp & String.Empty), "0." & New String("0", Vari_Deci))
                Case "BI_IGSTAMO"
                    Print_Text = Format(Val(dr!igstt & String.Empty), "0." & New String("0", Vari_Deci))
                Case "BI_SGSTAMO"
                    Print_Text = Format(Val(dr!sgstt & String.Empty), "0." & New String("0", Vari_Deci))
                Case "BI_CGSTAMO"
                    Print_Text = Format(Val(dr!cgstt & String.Empty), "0." & New String("0", Vari_Deci))
                Case "BI_GSTAMO"
                    Print_Text = Format(Val(dr!cgstt & String.Empty) + Val(dr!sgstt & String.Empty) + Val(dr!igstt & String.Empty), "0." & New String("0", Vari_Deci))
                Case "BI_TAXABLE"
                    ' When characters 2–3 of the tax code are "IS", the taxes are taken back out
                    ' of the discounted amount. When they are "ES", the discounted amount is
                    ' already the taxable value. Any other code assigns nothing here.
                    If Mid(dr!tax, 2, 2) = "IS" Then
                        Print_Text = Format(Math.Abs(mfqty) - mdisc1 - mdisc2 - vdamoun - discamou - maddisc - mbddisc - (dumbamou + mcgst + migst + msgst), "0." & New String("0", Vari_Deci))
                    ElseIf Mid(dr!tax, 2, 2) = "ES" Then
                        Print_Text = Format(Math.Abs(mfqty) - mdisc1 - mdisc2 - vdamoun - discamou - maddisc - mbddisc, "0." & New String("0", Vari_Deci))
                    End If
                    ' With tax on margin enabled, this overrides both branches above with the
                    ' absolute stored margin amount.
                    If stp_TaxOnMargin = "Y" Then
                        Print_Text = Format(Math.Abs(dr!ammmount), "0." & New String("0", Vari_Deci))
                    End If
                Case "BI_NONTAXABLE"
                    ' The non-taxable part is the absolute discounted line value minus the
                    ' absolute taxable margin amount.
                    Print_Text = Format(Math.Abs(dr!rate_qty_dis) - Math.Abs(dr!ammmount), "0." & New String("0", Vari_Deci))
                Case "BI_TAXHEAD"
                    ' The tax code is followed by its rate, formatted to Vari_Deci places.
                    Print_Text = dr!tax & " " & Format(dr!ssta, "0." & New String("0", Vari_Deci))
                Case "BI_TAXTYPE"
                    Print_Text = dr!tax
                Case "BI_TAXAMO"
                    Print_Text = Format(dumbamou, "0." & New String("0", Vari_Deci))
                Case "BI_DISP1"
                    Print_Text = Format(dr!disc1, "0." & New String("0", Vari_Deci))
                Case "BI_DISA1"
                    Print_Text = Format(mdisc1, "0." & New String("0", Vari_Deci))
                Case "BI_DISP2"
                    Print_Text = Format(dr!disc2, "0." & New String("0", Vari_Deci))
                Case "BI_DISA2"
                    Print_Text = Format(mdisc2, "0." & New String("0", Vari_Deci))
                Case "BI_VDIS1"
                    ' Volume discount rates print as zero when volume discounts are turned off by
                    ' the setting "N".
                    If stp_VolumeDisAsk <> "N" Then
                        Print_Text = Format(dr!svdis, "0." & New String("0", Vari_Deci))
                    Else
                        Print_Text = Format(0, "0." & New String("0", Vari_Deci))
                    End If
                Case "BI_VDIS2"
                    If stp_VolumeDisAsk <> "N" Then
                        Print_Text = Format(dr!svdis1, "0." & New String("0", Vari_Deci))
                    Else
                        Print_Text = Format(0, "0." & New String("0", Vari_Deci))
                    End If
                Case "BI_VDISA1"
                    ' Recomputes discount amount 1 from the row, using the same "U" and "L" rule
                    ' as vdamoun. It does not depend on the merge mode.
                    If dr!vdisT1 = "U" Then
                        Print_Text = Format(dr!qty * dr!svdis, "0." & New String("0", Vari_Deci))
                    ElseIf dr!vdisT1 = "L" Then
                        Print_Text = Format(dr!svdis, "0." & New String("0", Vari_Deci))
                    Else
                        Print_Text = Format(0, "0." & New String("0", Vari_Deci))
                    End If
                Case "BI_VDISA2"
                    If dr!vdisT2 = "U" Then
                        Print_Text = Format(dr!qty * dr!svdis1, "0." & New String("0", Vari_Deci))
                    ElseIf dr!vdisT2 = "L" Then
                        Print_Text = Format(dr!svdis1, "0." & New String("0", Vari_Deci))
                    Else
                        Print_Text = Format(0, "0." & New String("0", Vari_Deci))
                    End If
                Case "BI_VDISAMO"
                    If stp_VolumeDisAsk <> "N" Then
                        Print_Text = Format(dr!vdisamo, "0." & New String("0", Vari_Deci))
                    Else
                        Print_Text = Format(0, "0." & New String("0", Vari_Deci))
                    End If
                Case "BI_EXPENSES1"
                    ' Expenses print only under these settings. "Y" always prints them. "S" prints
                    ' them only when MyMdisType is "S". "I" prints them when MyMdisType is "S" or
                    ' "L". Every other case prints "0.00".
                    If stp_ItemWiseExpensesAsk <> "N" And (stp_ItemWiseExpensesAsk = "Y" Or (stp_ItemWiseExpensesAsk = "S" And MyMdisType = "S") Or (stp_ItemWiseExpensesAsk = "I" And (MyMdisType = "S" Or MyMdisType = "L"))) Then
                        ' othexp holds records ending in ";", each shaped "code,type,amount". A
                        ' value with no ";" holds no complete record.
                        If Trim(dr!othexp & String.Empty).Length > 0 AndAlso InStr(dr!othexp, ";") > 0 Then
                            Dim Eww As Integer = 0
                            ' Rec has four slots (0 to 3). Records are stored in the order they
                            ' appear.
                            Dim Rec(3) As String

                            Dim ddd As String = Trim(dr!othexp & String.Empty)
                            ' Each pass peels off the first record and removes it from ddd. The
                            ' loop runs more times than there can be records, and later passes do
                            ' nothing once no ";" is left.
                            For Co As Integer = 0 To ddd.Length
                                If InStr(ddd, ";") > 0 Then
                                    Rec(Eww) = Split(ddd, ";")(0)
                                    ' Replace removes every copy of the record text. Two identical
                                    ' records collapse into one slot.
                                    ddd = Replace(ddd, Rec(Eww) & ";", "")
                                    Eww = Eww + 1
                                End If
                            Next
                            ' Expense 1 is the first record. Type "U" multiplies the amount by
                            ' quantity, and any other type uses it as a lump. For example, with
                            ' "F,U,2;C,L,50;" and qty 10, expense 1 is 20.
                            If Trim(Rec(0) & String.Empty).Length > 0 Then
                                If InStr(Rec(0), ",") > 0 Then
                                    Dim cod As String = Split(Rec(0), ",")(0)
                                    Dim typ As String = Split(Rec(0), ",")(1)
                                    Dim amo As Double = Val(Split(Rec(0), ",")(2))
                                    If typ = "U" Then
                                        amo = dr!qty * amo
                                    End If
                                    If amo > 0 Then
                                        ' Expenses use the global stp_deci places, not Vari_Deci.
                                        ' A zero or negative amount prints the literal "0.00".
                                        Print_Text = Format(amo, "0." & New String("0", stp_deci))
                                    Else
                                        Print_Text = "0.00"
                                    End If
                                End If
                            End If
                        Else
                            Print_Text = "0.00"
                        End If
                    Else
                        Print_Text = "0.00"
                    End If
                Case "BI_EXPENSES2"
                    If stp_ItemWiseExpensesAsk <> "N" And (stp_ItemWiseExpensesAsk = "Y" Or (stp_ItemWiseExpensesAsk = "S" And MyMdisType = "S") Or (stp_ItemWiseExpensesAsk = "I" And (MyMdisType = "S" Or MyMdisType = "L"))) Then
                        If Trim(dr!othexp & String.Empty).Length > 0 AndAlso InStr(dr!othexp, ";") > 0 Then
                            Dim Eww As Integer = 0
                            Dim Rec(3) As String

                            Dim ddd As String = Trim(dr!othexp & String.Empty)
                            For Co As Integer = 0 To ddd.Length
                                If InStr(ddd, ";") > 0 Then
                                    Rec(Eww) = Split(ddd, ";")(0)
                                    ddd = Replace(ddd, Rec(Eww) & ";", "")
                                    Eww = Eww + 1
                                End If
                            Next
                            ' Expense 2 is the second record. In the example above it is the lump
                            ' 50.
                            If Trim(Rec(1) & String.Empty).Length > 0 Then
                                If InStr(Rec(1), ",") > 0 Then
                                    Dim cod As String = Split(Rec(1), ",")(0)
                                    Dim typ As String = Split(Rec(1), ",")(1)
                                    Dim amo As Double = Val(Split(Rec(1), ",")(2))
                                    If typ = "U" Then
                                        amo = dr!qty * amo
                                    End If
                                    If amo > 0 Then
                                        Print_Text = Format(amo, "0." & New String("0", stp_deci))
                                    Else
                                        Print_Text = "0.00"
                                    End If
                                End If
                            End If
                        Else
                            Print_Text = "0.00"
                        End If
                    Else
                        Print_Text = "0.00"
                    End If
                Case "BI_EXPENSES3"
                    If stp_ItemWiseExpensesAsk <> "N" And (stp_ItemWiseExpensesAsk = "Y" Or (stp_ItemWiseExpensesAsk = "S" And MyMdisType = "S") Or (stp_ItemWiseExpensesAsk = "I" And (MyMdisType = "S" Or MyMdisType = "L"))) Then
                        If Trim(dr!othexp & String.Empty).Length > 0 AndAlso InStr(dr!othexp, ";") > 0 Then
                            Dim Eww As Integer = 0
                            Dim Rec(3) As String

                            Dim ddd As String = Trim(dr!othexp & String.Empty)
                            For Co As Integer = 0 To ddd.Length
                                If InStr(ddd, ";") > 0 Then
                                    Rec(Eww) = Split(ddd, ";")(0)
                                    ddd = Replace(ddd, Rec(Eww) & ";", "")
                                    Eww = Eww + 1
                                End If
                            Next
                            ' Expense 3 is the third record, parsed the same way. A missing third
                            ' record leaves Rec(2) empty, and nothing is assigned.
                            If Trim(Rec(2) & String.Empty).Length > 0 Then
                                If InStr(Rec(2), ",") > 0 Then
                                    Dim cod As String = Split(Rec(2), ",")(0)
                                    Dim typ As String = Split(Rec(2), ",")(1)
                                    Dim amo As Double = Val(Split(Rec(2), ",")(2))
                                    If typ = "U" Then
                                        amo = dr!qty * amo
                                    End If
                                    If amo > 0 Then
                                        Print_Text = Format(amo, "0." & New String("0", stp_deci))
                                    Else
                                        Print_Text = "0.00"
                                    End If
                                End If
                            End If
                        Else
                            Print_Text = "0.00"
                        End If
                    Else
                        Print_Text = "0.00"
                    End If
                Case "BI_EXPENSESTOT"
                    If stp_ItemWiseExpensesAsk <> "N" And (stp_ItemWiseExpensesAsk = "Y" Or (stp_ItemWiseExpensesAsk = "S" And MyMdisType = "S") Or (stp_ItemWiseExpensesAsk = "I" And (MyMdisType = "S" Or MyMdisType = "L"))) Then
                        If Trim(dr!othexp & String.Empty).Length > 0 AndAlso InStr(dr!othexp, ";") > 0 Then
                            Dim Eww As Integer = 0
                            Dim Rec(3) As String

                            Dim ddd As String = Trim(dr!othexp & String.Empty)
                            For Co As Integer = 0 To ddd.Length
                                If InStr(ddd, ";") > 0 Then
                                    Rec(Eww) = Split(ddd, ";")(0)
                                    ddd = Replace(ddd, Rec(Eww) & ";", "")
                                    Eww = Eww + 1
                                End If
                            Next
                            ' Sums the positive amounts of the first three records only. For the
                            ' example above, 20 + 50 = 70.
                            Dim tamo As Double = 0
                            If Trim(Rec(0) & String.Empty).Length > 0 Then
                                If InStr(Rec(0), ",") > 0 Then
                                    Dim cod As String = Split(Rec(0), ",")(0)
                                    Dim typ As String = Split(Rec(0), ",")(1)
                                    Dim amo As Double = Val(Split(Rec(0), ",")(2))
                                    If typ = "U" Then
                                        amo = dr!qty * amo
                                    End If
                                    If amo > 0 Then
                                        tamo += amo
                                    End If
                                End If
                            End If
                            If Trim(Rec(1) & String.Empty).Length > 0 Then
                                If InStr(Rec(1), ",") > 0 Then
                                    Dim cod As String = Split(Rec(1), ",")(0)
                                    Dim typ As String = Split(Rec(1), ",")(1)
                                    Dim amo As Double = Val(Split(Rec(1), ",")(2))
                                    If typ = "U" Then
                                        amo = dr!qty * amo
                                    End If
                                    If amo > 0 Then
                                        tamo += amo
                                    End If
                                End If
                            End If
                            If Trim(Rec(2) & String.Empty).Length > 0 Then
                                If InStr(Rec(2), ",") > 0 Then
                                    Dim cod As String = Split(Rec(2), ",")(0)
                                    Dim typ As String = Split(Rec(2), ",")(1)
                                    Dim amo As Double = Val(Split(Rec(2), ",")(2))
                                    If typ = "U" Then
                                        amo = dr!qty * amo
                                    End If
                                    If amo > 0 Then
                                        tamo += amo
                                    End If
                                End If
                            End If
                            ' A total of zero prints the literal "0.00" rather than a value
                            ' formatted to stp_deci places.
                            If tamo > 0 Then
                                Print_Text = Format(tamo, "0." & New String("0", stp_deci))
                            Else
                                Print_Text = "0.00"
                            End If
                        Else
                            Print_Text = "0.00"
                        End If
                    Else
                        Print_Text = "0.00"
                    End If
                Case "BI_EXP"
                    ' For a non-null date the inner IsDBNull test is False, so the Else branch
                    ' supplies the format. The pattern's width matches Vari_Length: 10 gives
                    ' "dd-MM-yyyy", 11 "dd-MMM-yyyy", 8 "dd-MM-yy", 6 "MMM/yy" and 5 "MM/yy".
                    If IsDBNull(dr!exp) = False Then
                        If IsDBNull(dr!exp) Then
                            If Vari_Length = 15 Then
                                Print_Text = Format(Convert.ToDateTime(dr!exp.ToString), "dd-MM-yyyy HH:MM")
                            ElseIf Vari_Length = 10 Then
                                Print_Text = Format(Convert.ToDateTime(dr!exp.ToString), "dd-MM-yyyy")
                            ElseIf Vari_Length = 11 Then
                                Print_Text = Format(Convert.ToDateTime(dr!exp.ToString), "dd-MMM-yyyy")
                            ElseIf Vari_Length = 8 Then
                                Print_Text = Format(Convert.ToDateTime(dr!exp.ToString), "dd-MM-yy")
                            ElseIf Vari_Length = 6 Then
                                Print_Text = Format(Convert.ToDateTime(dr!exp.ToString), "dd/MMM")
                            ElseIf Vari_Length = 5 Then
                                Print_Text = Format(Convert.ToDateTime(dr!exp.ToString), "dd/MM")
                            End If
                        Else
                            ' Other Vari_Length values match no branch, so nothing is assigned.
                            If Vari_Length = 15 Then
                                Print_Text = Format(Convert.ToDateTime(dr!exp.ToString), "dd-MM-yyyy HH:MM")
                            ElseIf Vari_Length = 10 Then
                                Print_Text = Format(Convert.ToDateTime(dr!exp.ToString), "dd-MM-yyyy")
                            ElseIf Vari_Length = 11 Then
                                Print_Text = Format(Convert.ToDateTime(dr!exp.ToString), "dd-MMM-yyyy")
                            ElseIf Vari_Length = 8 Then
                                Print_Text = Format(Convert.ToDateTime(dr!exp.ToString), "dd-MM-yy")
                            ElseIf Vari_Length = 6 Then
                                Print_Text = Format(Convert.ToDateTime(dr!exp.ToString), "MMM/yy")
                            ElseIf Vari_Length = 5 Then
                                Print_Text = Format(Convert.ToDateTime(dr!exp.ToString), "MM/yy")
                            End If
                        End If
                    Else
                        Print_Text = ""
                    End If
                Case "BI_MFG"
                    ' Manufacturing date uses the same width-to-pattern choice as BI_EXP, with "-"
                    ' separators for the short forms, such as "MMM-yy" at width 6.
                    If IsDBNull(dr!mfd) = False Then
                        If IsDBNull(dr!mfd) Then
                            If Vari_Length = 15 Then
                                Print_Text = Format(Convert.ToDateTime(dr!mfd.ToString), "dd-MM-yyyy HH:MM")
                            ElseIf Vari_Length = 10 Then
                                Print_Text = Format(Convert.ToDateTime(dr!mfd.ToString), "dd-MM-yyyy")
                            ElseIf Vari_Length = 11 Then
                                Print_Text = Format(Convert.ToDateTime(dr!mfd.ToString), "dd-MMM-yyyy")
                            ElseIf Vari_Length = 8 Then
                                Print_Text = Format(Convert.ToDateTime(dr!mfd.ToString), "dd-MM-yy")
                            ElseIf Vari_Length = 6 Then
                                Print_Text = Format(Convert.ToDateTime(dr!mfd.ToString), "dd-MMM")
                            ElseIf Vari_Length = 5 Then
                                Print_Text = Format(Convert.ToDateTime(dr!mfd.ToString), "dd-MM")
                            End If
                        Else
                            If Vari_Length = 15 Then
                                Print_Text = Format(Convert.ToDateTime(dr!mfd.ToString), "dd-MM-yyyy HH:MM")
                            ElseIf Vari_Length = 10 Then
                                Print_Text = Format(Convert.ToDateTime(dr!mfd.ToString), "dd-MM-yyyy")
                            ElseIf Vari_Length = 11 Then
                                Print_Text = Format(Convert.ToDateTime(dr!mfd.ToString), "dd-MMM-yyyy")
                            ElseIf Vari_Length = 8 Then
                                Print_Text = Format(Convert.ToDateTime(dr!mfd.ToString), "dd-MM-yy")
                            ElseIf Vari_Length = 6 Then
                                Print_Text = Format(Convert.ToDateTime(dr!mfd.ToString), "MMM-yy")
                            ElseIf Vari_Length = 5 Then
                                Print_Text = Format(Convert.ToDateTime(dr!mfd.ToString), "MM-yy")
                            End If
                        End If
                    Else
                        Print_Text = ""
                    End If
                Case "OT_SPH"
                    ' These optical fields are printed trimmed and untruncated, with no numeric
                    ' formatting.
                    Print_Text = Trim(dr!sph.ToString)
                Case "OT_CYL"
                    Print_Text = Trim(dr!cyl.ToString)
                Case "OT_AXIS"
                    Print_Text = Trim(dr!axis.ToString)
                Case "OT_ADD"
                    Print_Text = Trim(dr!addd.ToString)
                Case "BI_EXASSA"
                    Print_Text = Format(dr!assval, "0." & New String("0", Vari_Deci))
                Case "BI_EXBEDP"
                    ' With item-wise excise on, only rows flagged bedyn "YES" show their
                    ' percentage, and others show zero. With it off, the stored percentage always
                    ' prints.
                    If stp_ExciseItemWise = "Y" Then
                        If dr!bedyn = "YES" Then
                            Print_Text = Format(dr!bedp, "0." & New String("0", Vari_Deci))
                        Else
                            Print_Text = Format(0, "0." & New String("0", Vari_Deci))
                        End If
                    Else
                        Print_Text = Format(dr!bedp, "0." & New String("0", Vari_Deci))
                    End If

                Case "BI_EXCESSP"
                    Print_Text = Format(dr!ecessp, "0." & New String("0", Vari_Deci))
                Case "BI_EXHCESSP"
                    Print_Text = Format(dr!hecessp, "0." & New String("0", Vari_Deci))
                Case "BI_EXBEDA"
                    Print_Text = Format(dr!beda, "0." & New String("0", Vari_Deci))
                Case "BI_EXCESSA"
                    Print_Text = Format(dr!ecessa, "0." & New String("0", Vari_Deci))
                Case "BI_EXHCESSA"
                    Print_Text = Format(dr!hecessa, "0." & New String("0", Vari_Deci))
                Case "BI_EXTOTA"
                    Print_Text = Format(dr!exiamo, "0." & New String("0", Vari_Deci))
                Case "BI_EXTARIF"
                    ' The tariff heading comes from the item master. It is blank when null and is
                    ' not cut to Vari_Length.
                    If IsDBNull(NewItemRow!terHed) = False Then
                        Print_Text = NewItemRow!terHed
                    Else
                        Print_Text = ""
                    End If
                Case "BI_EXTRA"
                    Print_Text = Format(dr!ssex, "0." & New String("0", Vari_Deci))
                Case "BI_EXTRAPERUNIT"
                    ' Extra charge per unit is the total extra amount divided by the billed
                    ' quantity.
                    Print_Text = Format(dr!ssex / dr!qty, "0." & New String("0", Vari_Deci))
                Case "BI_EXTRAONUNIT"
                    ' Only the first character of nera is printed. Appending String.Empty turns a
                    ' null into "".
                    Print_Text = Mid(dr!nera & String.Empty, 1, 1)
                Case "BI_REM1"
                    Print_Text = Left(dr!rem1, Vari_Length)
                Case "BI_REM2"
                    Print_Text = Left(dr!rem2, Vari_Length)
                Case "BI_REM3"
                    Print_Text = Left(dr!rem3, Vari_Length)
                Case "BI_REM4"
                    Print_Text = Left(dr!rem4, Vari_Length)
                Case "BI_REM5"
                    Print_Text = Left(dr!rem5, Vari_Length)
                Case "BI_REM6"
                    Print_Text = Left(dr!rem6, Vari_Length)
                Case "BI_REM7"
                    Print_Text = Left(dr!rem7, Vari_Length)
                Case "BI_REM8"
                    Print_Text = Left(dr!rem8, Vari_Length)
                Case "BI_CHALLAN"
                    ' With ftp_IndexOn "H" and a non-blank challan, the number and its date print
                    ' together. Otherwise only the number prints, cut to Vari_Length.
                    If ftp_IndexOn = "H" And Trim(dr!challan & String.Empty).Length > 0 Then
                        Print_Text = "Ch.No.: " & Left(dr!challan, Vari_Length) & " Date: " & dr!cdate
                    Else
                        Print_Text = Left(dr!challan, Vari_Length)
                    End If
                Case "BI_CHALLANDATE"
                    ' A blank challan number leaves Print_Text unassigned here, so no date prints
                    ' for lines without a challan.
                    If Trim(dr!challan & String.Empty).Length > 0 Then
                        Print_Text = Format(dr!cdate, "dd-MM")
                    End If
                Case "BI_EXTRADETAIL1"
                    ' Each of these four variables opens its own OleDb connection with the global
                    ' connection string and reads subDis rows whose info1 equals this line's
                    ' batch.
                    Dim conn As New System.Data.OleDb.OleDbConnection
                    conn.ConnectionString = connectionString
                    conn.Open()
                    Dim cmd As New System.Data.OleDb.OleDbCommand
                    cmd.Connection = conn
                    ' OleDb binds "?" placeholders by position, so the "@info1" name given to the
                    ' parameter is only a label.
                    cmd.CommandText = "select info1,info2,info3,info4 from subDis where info1=?"
                    cmd.Parameters.AddWithValue("@info1", dr!batch & String.Empty)
                    Dim adp1 As New System.Data.OleDb.OleDbDataAdapter(cmd)
                    Dim GdDt As New DataTable
                    adp1.Fill(GdDt)
                    conn.Close()
                    Print_Text = String.Empty
                    ' Starts empty and keeps the last matching row's info1. No match prints blank.
                    For Each GdDr As DataRow In GdDt.Rows
                        Print_Text = Left(GdDr!info1, Vari_Length)
                    Next
                Case "BI_EXTRADETAIL2"
                    ' Same lookup as BI_EXTRADETAIL1, printing info2 from the last matching row.
                    Dim conn As New System.Data.OleDb.OleDbConnection
                    conn.ConnectionString = connectionString
                    conn.Open()
                    Dim cmd As New System.Data.OleDb.OleDbCommand
                    cmd.Connection = conn
                    cmd.CommandText = "select info1,info2,info3,info4 from subDis where info1=?"
                    cmd.Parameters.AddWithValue("@info1", dr!batch & String.Empty)
                    Dim adp1 As New System.Data.OleDb.OleDbDataAdapter(cmd)
                    Dim GdDt As New DataTable
                    adp1.Fill(GdDt)
                    conn.Close()
                    Print_Text = String.Empty
                    For Each GdDr As DataRow In GdDt.Rows
                        Print_Text = Left(GdDr!info2, Vari_Length)
                    Next
                Case "BI_EXTRADETAIL3"
                    ' Same lookup, printing info3 from the last matching row.
                    Dim conn As New System.Data.OleDb.OleDbConnection
                    conn.ConnectionString = connectionString
                    conn.Open()
                    Dim cmd As New System.Data.OleDb.OleDbCommand
                    cmd.Connection = conn
                    cmd.CommandText = "select info1,info2,info3,info4 from subDis where info1=?"
                    cmd.Parameters.AddWithValue("@info1", dr!batch & String.Empty)
                    Dim adp1 As New System.Data.OleDb.OleDbDataAdapter(cmd)
                    Dim GdDt As New DataTable
                    adp1.Fill(GdDt)
                    conn.Close()
                    Print_Text = String.Empty
                    For Each GdDr As DataRow In GdDt.Rows
                        Print_Text = Left(GdDr!info3, Vari_Length)
                    Next
                Case "BI_EXTRADETAIL4"
                    ' Same lookup, printing info4 from the last matching row.
                    Dim conn As New System.Data.OleDb.OleDbConnection
                    conn.ConnectionString = connectionString
                    conn.Open()
                    Dim cmd As New System.Data.OleDb.OleDbCommand
                    cmd.Connection = conn
                    cmd.CommandText = "select info1,info2,info3,info4 from subDis where info1=?"
                    cmd.Parameters.AddWithValue("@info1", dr!batch & String.Empty)
                    Dim adp1 As New System.Data.OleDb.OleDbDataAdapter(cmd)
                    Dim GdDt As New DataTable
                    adp1.Fill(GdDt)
                    conn.Close()
                    Print_Text = String.Empty
                    For Each GdDr As DataRow In GdDt.Rows
                        Print_Text = Left(GdDr!info4, Vari_Length)
                    Next
                ' An unrecognised variable name prints blank and shows a message box naming it.
                Case Else
                    Print_Text = ""
                    MsgBox("Variable " & Vari_Name & " Not Found")
            End Select
            ' Lines whose bill-row name or bill name starts with "###" are text-only lines. Every
            ' variable except BI_PROD is cleared for them, including serials, amounts and control
            ' codes, so only the rem1 text from BI_PROD prints.
            If Mid(dr!name & String.Empty, 1, 3) = "###" Or Mid(dr!billname & String.Empty, 1, 3) = "###" Then
                If Vari_Name <> "BI_PROD" Then
                    Print_Text = ""
                End If
            End If
        Catch exB As Exception
            ' Any failure in the lookup, the field reads or the case code lands here and names the
            ' variable. Print_Text keeps whatever was assigned before the failure.
            MsgBox("Some problem found at Variable " & Vari_Name)
        End Try
    End Sub
End Module
