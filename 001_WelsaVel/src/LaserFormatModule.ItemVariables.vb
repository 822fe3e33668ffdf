' Builds the printed text for one item-line placeholder of a bill layout. The sub reads the
' current line row disDs.Rows(rowno), finds that line's row in the item master table itemDt, and
' sets the shared Print_Text from the placeholder name in Vari_Name. Quantities, discount amounts,
' tax amounts and a signed line amount are read into locals once, before a single Select Case
' picks the placeholder, so every amount field on a line uses the same figures. A few placeholders
' query the probat and subDis tables through OLE DB on a connection built from connectionString.
' rowno, Vari_Name, Vari_Length and Vari_Deci must hold the line and field before each call, and
' rateaXqty is the only running total this sub adds to.
Imports System.Drawing.Printing
Imports WelsaVel.modBillFormating
Imports System.Data.OleDb

Partial Module LaserFormatModule

    ''' <summary>
    ''' Sets Print_Text for the placeholder Vari_Name from the transaction row disDs.Rows(rowno) and
    ''' its item master row.
    ''' </summary>
    Public Sub get_Variables_value_ITEMS_LASER(ByVal sn As Integer, ByRef vchno As Double)

        ' All numeric locals start at 0 on each call. Any value a branch below does not assign
        ' enters the formulas as 0, such as bqty and rqty when StockInUnit is neither M nor B.
        Dim qty As Double, rqty As Double, boxfree As Double, rateQty As Double
        ' Holds the sstaamo column. The net amount fields add it, and the inclusive taxable value
        ' subtracts it.
        Dim tamt As Double
        Dim bqty As Double, pcsQty As Double
        ' The two volume discount amounts. They are worked out only in the non-merge branch and
        ' are subtracted in every amount field.
        Dim vdis As Double, vdis1 As Double
        Dim sgstP As Double, cgstp As Double, igstp As Double
        ' The two item discount amounts and the additional and bill-level discount amounts, as
        ' stored on the line. BI_AMODIS and BI_NETAMO subtract only the first two, while the B net
        ' variants and BI_TAXABLE subtract all four.
        Dim discAmo1 As Double, discAmo2 As Double
        Dim addisAmo As Double, bddisAmo As Double
        ' Points at the item master row for this line's code, or at Nothing once both lookup
        ' passes fail. Every case that reads item needs the lookup to have found a row.
        Dim item As DataRow

        ' The outer Try covers the lookup, the local reads and every case. A column absent from
        ' the row, a DBNull where a number is expected, or a failed query all end in the message
        ' at the bottom.
        Try
        ' Every bare .Item call below reads this line row, so rowno must index an existing row of
        ' disDs.
        With disDs.Rows(rowno)

            ' One connection is shared by the lookups below. Cases either open and close it
            ' themselves or leave it to the adapter.
            Dim tmpConn As New OleDbConnection
            ' Each querying case builds a fresh command on this variable, so the parameters added
            ' for one query never carry into another.
            Dim tmpCmd As New OleDbCommand

            ' Setting the string does not open the connection. Only BI_CLOSING and the
            ' BI_EXTRADETAIL cases open it by hand; the batch cases leave opening to the adapter.
            tmpConn.ConnectionString = connectionString
            Dim CheckItem As Boolean
            ' Counts lookup passes, and the Loop Until test allows at most two.
            Dim LookupPass As Integer = 0
            ' Finds the item master row for this line's code. When no row matches, the item table
            ' is reloaded with DataTable_Items(0, "") and the lookup runs again. The loop ends
            ' once a matching row is found or after the second pass, and exceptions inside it
            ' are swallowed so the next pass runs.
            Do
                ' Cleared at the start of each pass so that a failed second pass is not mistaken
                ' for a match.
                CheckItem = False
                LookupPass = LookupPass + 1
                Try
                    ' This gives item a value before the filter runs. The For Each then replaces
                    ' it with the first row matching the code.
                    item = itemDt.Rows(0)
                    ' The filter is built by concatenating the code, so the code must be numeric
                    ' for this expression to parse.
                    For Each item In itemDt.Select("code=" & .Item("code"))
                        CheckItem = True
                        Exit For
                    Next
                    ' No match on the first pass reloads the item table before trying again. On
                    ' the second pass the reload still runs, but the loop then ends without
                    ' another lookup.
                    If CheckItem = False Then
                        DataTable_Items(0, "")
                    Else
                        ' Exit Do leaves the loop with CheckItem True, so the reset to Nothing
                        ' below is skipped.
                        Exit Do
                    End If
                Catch EX As Exception

                End Try

            Loop Until LookupPass >= 2
            ' Clearing item means a code that matched nothing does not keep the row taken from
            ' Rows(0). Cases that read item then fail into the outer Catch and show its message.
            If CheckItem = False Then
                item = Nothing
            End If

            ' In ITEM merge mode the volume discount columns are not read, so vdis and vdis1 stay
            ' 0. The amount fields then subtract no volume discount.
            If ftp_MergeOn = "ITEM" Then
                ' These reads convert the column straight to Double. A DBNull in qty, free,
                ' rate_qty, sstaamo or the four discount amount columns therefore sends the call
                ' to the outer Catch.
                qty = .Item("qty")
                If Setting.StockInUnit = "M" Then
                    ' With stock kept in the small unit, qty is split into whole packs and a loose
                    ' remainder. Example: qty 25, pack 12 gives bqty 2 and rqty 1. If StockInUnit
                    ' is neither M nor B, both stay 0.
                    rqty = .Item("qty") - (Int(.Item("qty") / .Item("pack")) * .Item("pack"))
                    bqty = Int(.Item("qty") / .Item("pack"))
                ElseIf Setting.StockInUnit = "B" Then
                    rqty = .Item("qty")
                    ' With stock kept in packs, bqty can be fractional (25 / 12 = 2.0833) and rqty
                    ' is the whole qty.
                    bqty = .Item("qty") / .Item("pack")
                End If
                ' Free quantity is printed by BI_FQTY and added to qty by BI_TOTQTY and
                ' BI_QTYFREE.
                boxfree = .Item("free")
                ' rate_qty is the line amount that the discounts are taken from. It may have its
                ' sign flipped below for returns, and it is the base for every amount and
                ' discount-percent field.
                rateQty = .Item("rate_qty")
                tamt = .Item("sstaamo")
                ' Val on the text form turns blank or null into 0, not an exception.
                sgstp = Val(.Item("sgstt") & String.Empty)
                cgstp = Val(.Item("cgstt") & String.Empty)
                igstp = Val(.Item("igstt") & String.Empty)

                discAmo1 = .Item("discamo1")
                discAmo2 = .Item("discamo2")
                addisAmo = .Item("addisamo")
                bddisAmo = .Item("bddisamo")
            Else
                pcsQty = Val(.Item("pcsQty") & String.Empty)
                ' The non-merge branch repeats the same reads and adds the volume discounts, which
                ' need the vdisT1 and vdisT2 type codes.
                qty = .Item("qty")
                ' Same pack split as in the ITEM merge branch above.
                If Setting.StockInUnit = "M" Then
                    rqty = .Item("qty") - (Int(.Item("qty") / .Item("pack")) * .Item("pack"))
                    bqty = Int(.Item("qty") / .Item("pack"))
                ElseIf Setting.StockInUnit = "B" Then
                    rqty = .Item("qty")
                    bqty = .Item("qty") / .Item("pack")
                End If
                boxfree = .Item("free")
                rateQty = .Item("rate_qty")
                tamt = .Item("sstaamo")
                sgstp = Val(.Item("sgstt") & String.Empty)
                cgstp = Val(.Item("cgstt") & String.Empty)
                igstp = Val(.Item("igstt") & String.Empty)


                discAmo1 = .Item("discamo1")
                discAmo2 = .Item("discamo2")
                addisAmo = .Item("addisamo")
                bddisAmo = .Item("bddisamo")

                ' vdisT1 = "U" means a per-unit discount (qty × svdis); "L" means a lump sum.
                ' Example: qty 10, svdis 2 gives 20. Any other code gives 0.
                If Trim(.Item("vdisT1") & String.Empty) = "U" Then
                    vdis = Val(.Item("qty") * .Item("svdis"))
                ElseIf Trim(.Item("vdisT1") & String.Empty) = "L" Then
                    vdis = Val(.Item("svdis"))
                Else
                    vdis = 0
                End If

                ' The second volume discount follows the same U and L rule using svdis1, and both
                ' amounts are subtracted together. Example: qty 10, svdis 2 with type U and svdis1
                ' 15 with type L give vdis 20 and vdis1 15.
                If Trim(.Item("vdisT2") & String.Empty) = "U" Then
                    vdis1 = Val(.Item("qty") * .Item("svdis1"))
                ElseIf Trim(.Item("vdisT2") & String.Empty) = "L" Then
                    vdis1 = Val(.Item("svdis1"))
                Else
                    vdis1 = 0
                End If
            End If


            ' Return-type rows (flag 5 on S and L vouchers, flag 9 on P and D vouchers) make
            ' rateQty negative. Only BI_AMOUNT and the volume-discount percentages show the sign,
            ' because the net and taxable fields take Math.Abs of it.
            If (tranType = "S" And .Item("flag") = "5") Or (tranType = "L" And .Item("flag") = "5") Or (tranType = "P" And .Item("flag") = "9") Or (tranType = "D" And .Item("flag") = "9") Then
                ' Only the local copy changes. The rate_qty column in the row keeps its stored
                ' sign.
                rateQty = rateQty * (-1)
            End If

            ' Exactly one case runs per call. Cases that assign Print_Text on only some branches
            ' leave it as it was before the call: BI_UNITOFRATE, BI_RATEONUNIT, BI_TAXABLE,
            ' BI_CHALLANDATE and the date fields at unlisted widths.
            Select Case Vari_Name

                ' Printer control codes: ESC E and ESC F turn bold on and off, SI and DC2
                ' condensed, SO and DC4 double width, ESC -1 and ESC -0 underline.
                Case "BOLDON"
                    Print_Text = Chr(27) + "E"

                Case "BOLDOF"
                    Print_Text = Chr(27) + "F"

                Case "COMPON"
                    Print_Text = Chr(15)

                Case "COMPOF"
                    Print_Text = Chr(18)

                Case "DOUBON"
                    Print_Text = Chr(14)

                Case "DOUBOF"
                    Print_Text = Chr(20)

                Case "UNDON"
                    Print_Text = Chr(27) + "-1"

                Case "UNDOF"
                    Print_Text = Chr(27) + "-0"

                ' SPACE gives an empty string, the same as an unknown name but without the
                ' message.
                Case "SPACE"
                    Print_Text = ""

                Case "BI_SRNO"
                    ' Serial numbers are rebuilt over every row on each call. Rows starting with
                    ' "###" get a blank serial and do not advance the count. Example: item,
                    ' ###note, item gives 1, "", 2.
                    Dim newSrNoTable As New DataTable
                    newSrNoTable.Columns.Add("srno", GetType(String))
                    newSrNoTable.Columns.Add("misc1", GetType(Double))
                    ' sr counts only numbered rows. It starts at 1 and advances after each row
                    ' that is not marked with "###".
                    Dim sr As Double = 1
                    Dim rowsNo As DataRow
                    For Each row As DataRow In disDs.Rows
                        newSrNoTable.Rows.Add()
                        rowsNo = newSrNoTable.Rows(newSrNoTable.Rows.Count - 1)
                        ' The "###" test reads name and billname from each transaction row, not
                        ' from the item master.
                        If Mid(row.Item("name") & String.Empty, 1, 3) = "###" Or Mid(row.Item("billname") & String.Empty, 1, 3) = "###" Then
                            rowsNo.Item("srno") = ""
                            rowsNo.Item("misc1") = row.Item("misc1")
                        Else
                            rowsNo.Item("srno") = sr
                            rowsNo.Item("misc1") = row.Item("misc1")
                            sr = sr + 1
                        End If
                        rowsNo = Nothing
                    Next
                    Print_Text = rowno + 1
                    ' The value from the serial table replaces the rowno + 1 set on the line
                    ' above.
                    Print_Text = newSrNoTable.Rows(rowno).Item("srno")


                Case "BI_PHOTO"
                    ' Prints the images value from where "PHOTO" first occurs to the end.
                    If InStr(Trim(item("images") & String.Empty), "PHOTO") > 0 Then
                        ' Mid from the position of PHOTO, with the full length as its count,
                        ' returns the rest of the text. Example: "IMG PHOTO7" has PHOTO at 5 and
                        ' prints "PHOTO7".
                        Print_Text = Mid(Trim(item("images") & String.Empty), InStr(Trim(item("images") & String.Empty), "PHOTO"), Len(Trim(item("images") & String.Empty)))
                    Else
                        Print_Text = String.Empty
                    End If

                Case "BI_COMP"
                    ' The group comes from the line's own gcode. Category and salt below read
                    ' gcode2 and gcode3 from the item master row instead. Each name is the result
                    ' of Get_NameFrom_SupportAll for that code and kind, cut to the field width.
                    Print_Text = Left(Get_NameFrom_SupportAll(.Item("gcode"), "GROUP"), Vari_Length)


                Case "BI_CATEG"
                    Print_Text = Left(Get_NameFrom_SupportAll(item.Item("gcode2"), "CATEG"), Vari_Length)


                Case "BI_PROD"

                    ' Names starting with "@@@" or "###" print the line's rem1 instead of the
                    ' master billname.
                    If Mid(item.Item("name") & String.Empty, 1, 3) = "@@@" Or _
                    Mid(item.Item("billname") & String.Empty, 1, 3) = "@@@" Or _
                    Mid(item.Item("name") & String.Empty, 1, 3) = "###" Or _
                    Mid(item.Item("billname") & String.Empty, 1, 3) = "###" Then
                        ' rem1 is read from the line row, so for marked items the printed name
                        ' comes from the line and not from the master.
                        Print_Text = Left(.Item("rem1"), Vari_Length)
                    Else
                        ' Unmarked items print the master billname, cut to the field width.
                        Print_Text = Left(item.Item("billname"), Vari_Length)
                    End If

                Case "BI_PRODPACK"

                    ' Only "@@@" is tested here. Lines marked "###" are blanked by the check after
                    ' the Select, as happens for every placeholder other than BI_PROD.
                    If Mid(item.Item("name") & String.Empty, 1, 3) = "@@@" Or _
                   Mid(item.Item("billname") & String.Empty, 1, 3) = "@@@" Then
                        ' Here Vari_Deci sets how many characters of packing are printed, not a
                        ' number of decimals.
                        Print_Text = Left(.Item("rem1"), Vari_Length) + " " + Left(item.Item("packing"), Vari_Deci)
                    Else
                        ' The name and packing are joined by one space, so the text can run to
                        ' Vari_Length + 1 + Vari_Deci characters. Example: width 10 and Vari_Deci
                        ' 5 allow up to 16.
                        Print_Text = Left(item.Item("billname"), Vari_Length) + " " + Left(item.Item("packing"), Vari_Deci)
                    End If

                Case "BI_SALT"
                    Print_Text = Left(Get_NameFrom_SupportAll(item.Item("gcode3"), "SALT"), Vari_Length)


                Case "BI_HSNSAC"
                    ' hsn holds an nid into hsnDt and is printed only when its value is above 1.
                    ' If several rows match, the last one printed wins.
                    If Trim(item.Item("hsn") & String.Empty).Length > 0 And Val(item.Item("hsn") & String.Empty) > 1 Then

                        ' The Val test above makes sure the value starts with a number above 1.
                        ' The filter compares that value with the nid column of hsnDt.
                        Dim hsn() As DataRow = hsnDt.Select("nid=" & item.Item("hsn"))
                        Dim i As Integer
                        For i = 0 To hsn.Length - 1
                            Print_Text = Left(hsn(i).Item("code"), Vari_Length)
                        Next
                    Else
                        Print_Text = String.Empty
                    End If

                Case "BI_PRODCODE"
                    ' Prints the master's name column, which is the column the "###" and "@@@"
                    ' markers are tested on elsewhere.
                    Print_Text = Left(item.Item("name"), Vari_Length)

                Case "BI_PACKING"

                    Print_Text = Left(item.Item("packing"), Vari_Length)

                Case "BI_PACKINGB"
                    Print_Text = String.Empty
                    Dim batchTable As New DataTable
                    tmpCmd = New OleDbCommand
                    tmpCmd.Connection = tmpConn
                    ' The query returns every batch of the code. The line's batch is matched
                    ' afterwards in memory by DataTable.Select.
                    tmpCmd.CommandText = "select code,batchno,packing from probat where code=?"
                    ' OLE DB binds ? placeholders by position, so the @code name is only a label,
                    ' and the AddWithValue order must follow the order of the ? marks in the SQL.
                    tmpCmd.Parameters.AddWithValue("@code", .Item("code"))
                    Dim batchAdp As New OleDbDataAdapter(tmpCmd)
                    batchAdp.Fill(batchTable)
                    ' Only the batch matching this line counts. If several rows match, the last
                    ' wins, and no match leaves the field blank. Fill opens and closes the closed
                    ' connection itself.
                    For Each r As DataRow In batchTable.Select("code=" & .Item("code") & " And batchno='" & .Item("batch") & "'")
                        Print_Text = Left(r.Item("packing"), Vari_Length)
                    Next

                Case "BI_RACK"
                    Print_Text = Left(item.Item("rackno"), Vari_Length)

                Case "BI_UNIT1"
                    Print_Text = Left(item.Item("unit"), Vari_Length)

                Case "BI_UNIT2"
                    Print_Text = Left(item.Item("unit2"), Vari_Length)

                Case "BI_CONVERSION"
                    ' Prints the line's pack, the factor the quantity splits divide by, as text
                    ' cut to the width.
                    Print_Text = Left(.Item("pack"), Vari_Length)

                Case "BI_CLOSING"
                    ' For shoe distributors with batch entry, the closing balance is summed over
                    ' all probat rows with this code and the line's axis value. Otherwise it comes
                    ' from the item master.
                    If Setting.Askbatch = "Y" AndAlso Setting.ShoeDistributorsWorking = "Y" Then
                        tmpCmd = New OleDbCommand
                        tmpCmd.Connection = tmpConn
                        tmpCmd.CommandText = "select balance From probat where code=? and axis=? "
                        ' code is taken from the item master row and axis from the line, and they
                        ' bind to the two ? marks in that order.
                        tmpCmd.Parameters.AddWithValue("@code", item("code"))
                        tmpCmd.Parameters.AddWithValue("@axis", .Item("axis"))
                        Dim table As New DataTable
                        Dim adp As New OleDbDataAdapter(tmpCmd)
                        ' The connection is opened by hand here, so Fill leaves it open. The Close
                        ' after Fill is needed before another call opens it again.
                        tmpConn.Open()
                        adp.Fill(table)
                        tmpConn.Close()
                        Dim addBalance As Double = 0
                        ' Example: two probat rows with balances 4 and 6 give 10.00 at Vari_Deci
                        ' 2.
                        For Each row As DataRow In table.Rows
                            addBalance = addBalance + Val(row.Item("balance") & String.Empty)
                        Next
                        ' The pattern is "0." followed by Vari_Deci zeros. Example: Vari_Deci 2
                        ' gives "0.00", and 3.456 prints "3.46".
                        Print_Text = Format(addBalance, "0." & New String("0"c, Vari_Deci))
                    Else
                        ' Val on the text makes a null master balance print as zero.
                        Print_Text = Format(Val(item.Item("balance") & String.Empty), "0." & New String("0"c, Vari_Deci))
                    End If


                Case "BI_UNITOFRATE"
                    ' RateOnUnit 1 and 2 pick the same label. qty of at least one pack shows
                    ' unit2, and no whole packs shows unit. When neither holds, Print_Text keeps
                    ' its earlier value.
                    If Setting.RateOnUnit = "2" And qty >= .Item("pack") Then
                        Print_Text = Left(item.Item("unit2") & String.Empty, Vari_Length)
                    ElseIf Setting.RateOnUnit = "1" And qty >= .Item("pack") Then
                        Print_Text = Left(item.Item("unit2") & String.Empty, Vari_Length)
                    ElseIf Setting.RateOnUnit = "2" And bqty = 0 Then
                        Print_Text = Left(item.Item("unit") & String.Empty, Vari_Length)
                    ElseIf Setting.RateOnUnit = "1" And bqty = 0 Then
                        Print_Text = Left(item.Item("unit") & String.Empty, Vari_Length)
                    End If

                Case "BI_BATCH"
                    ' With ITEM merge, the batch text comes from the merged columns. ALL gives the
                    ' whole list. FromTo joins the first and last batch with "X" for shoe
                    ' distributors and " To " otherwise, for example "B1 To B5". A failure while
                    ' reading them shows the message and leaves the field blank.
                    If ftp_MergeOn = "ITEM" Then
                        ' Starts blank, so a merge basis other than ALL, FromTo or With QTY prints
                        ' nothing.
                        Print_Text = ""
                        Try
                            If ftp_MergeOnBases = "ALL" Then
                                Print_Text = Left(.Item("batch_merge") & String.Empty, Vari_Length)
                            ElseIf ftp_MergeOnBases = "FromTo" Then
                                If Setting.ShoeDistributorsWorking = "Y" Then
                                    If Trim(.Item("batch_merge2") & String.Empty).Length > 0 Then
                                        Print_Text = Left(.Item("batch_merge") & "X" & .Item("batch_merge2") & String.Empty, Vari_Length)
                                    Else
                                        Print_Text = Left(.Item("batch_merge") & String.Empty, Vari_Length)
                                    End If
                                Else
                                    If Trim(.Item("batch_merge2") & String.Empty).Length > 0 Then
                                        Print_Text = Left(.Item("batch_merge") & " To " & .Item("batch_merge2") & String.Empty, Vari_Length)
                                    Else
                                        Print_Text = Left(.Item("batch_merge") & String.Empty, Vari_Length)
                                    End If
                                End If
                            ElseIf ftp_MergeOnBases = "With QTY" Then
                                ' With QTY prints the batch_mergeq column as stored, cut to the
                                ' width.
                                Print_Text = Left(.Item("batch_mergeq") & String.Empty, Vari_Length)
                            End If
                        Catch ex As Exception
                            ' This message is shown instead of the outer one, and the placeholder
                            ' still prints blank.
                            MsgBox("May be Item Merge on In PAGE SETUP")
                        End Try

                    Else
                        ' Outside ITEM merge the line's own batch prints, and a DBNull batch
                        ' prints blank.
                        If Not IsDBNull(.Item("batch")) Then
                            Print_Text = Left(.Item("batch") & String.Empty, Vari_Length)
                        Else
                            Print_Text = ""
                        End If
                    End If

                Case "BI_QTY"
                    ' With no decimals requested, ToString prints the natural form, so 12 stays
                    ' "12".
                    If Vari_Deci > 0 Then
                        Print_Text = Format(qty, "0." & New String("0"c, Vari_Deci))
                    Else
                        Print_Text = qty.ToString
                    End If

                Case "BI_QTYUNIT1"
                    ' When quantities are entered per unit rather than split by conversion, UNIT1
                    ' is the whole qty and UNIT2 comes from rem5. Otherwise they are the loose and
                    ' pack parts worked out above.
                    If Setting.MultiUnitBill = "Y" AndAlso Setting.MultiQuantityOnConversionBase = "N" Then
                        ' Example with M stock: qty 25 and pack 12 print 1 here and 2 for
                        ' BI_QTYUNIT2.
                        Print_Text = Format(qty, "0." & New String("0"c, Vari_Deci))
                    Else
                        Print_Text = Format(rqty, "0." & New String("0"c, Vari_Deci))
                    End If


                Case "BI_QTYUNIT2"
                    If Setting.MultiUnitBill = "Y" AndAlso Setting.MultiQuantityOnConversionBase = "N" Then
                        ' rem5 prints as its numeric value without the Vari_Deci pattern. Text
                        ' that does not start with a number prints 0.
                        Print_Text = Val(.Item("rem5"))
                    Else
                        Print_Text = Format(bqty, "0." & New String("0"c, Vari_Deci))
                    End If

                Case "BI_FQTY"
                    Print_Text = Format(boxfree, "0." & New String("0"c, Vari_Deci))

                Case "BI_TOTQTY"
                    ' Example: qty 10 and free 2 print 12 in the Vari_Deci pattern.
                    Print_Text = Format(qty + boxfree, "0." & New String("0"c, Vari_Deci))

                Case "BI_QTYFREE"
                    ' qty Mod 1 > 0 means qty has a fractional part, so it gets fixed decimals.
                    ' Free quantity is appended with "+", for example qty 10 and free 2 give
                    ' "10+2". Zero free prints qty alone.
                    If qty Mod 1 > 0 And Vari_Deci > 0 Then
                        Print_Text = Format(qty, "0." & New String("0"c, Vari_Deci))
                    Else
                        ' Whole quantities print in their natural form, and so does any quantity
                        ' when Vari_Deci is 0.
                        Print_Text = qty
                    End If
                    If boxfree = 0 Then
                        ' Exit Select still lets the "###" check after the Select run.
                        Exit Select
                    End If
                    ' A negative free amount appends nothing, because both IIf calls test boxfree
                    ' > 0. Example: qty 10.5 and free 1.5 at Vari_Deci 2 give "10.50+1.50".
                    If boxfree Mod 1 > 0 And Vari_Deci > 0 Then
                        Print_Text = Print_Text & IIf(boxfree > 0, "+" & Format(boxfree, "0." & New String("0"c, Vari_Deci)), "")
                    Else
                        Print_Text = Print_Text & IIf(boxfree > 0, "+" & boxfree, "")
                    End If

                ' Cases come from the batch's packing. Example: qty 27, packing 12 gives 2. No
                ' matching batch, packing of 0 or less, or a zero result prints blank.
                Case "BI_WINECASE"
                    Print_Text = String.Empty
                    Dim batchTable As New DataTable
                    tmpCmd = New OleDbCommand
                    tmpCmd.Connection = tmpConn
                    tmpCmd.CommandText = "select code,batchno,packing from probat where code=?"
                    tmpCmd.Parameters.AddWithValue("@code", .Item("code"))
                    Dim batchAdp As New OleDbDataAdapter(tmpCmd)
                    batchAdp.Fill(batchTable)
                    ' A batch row counts only when both the code and the line's batch text match.
                    ' Packing is read from each matching row.
                    For Each r As DataRow In batchTable.Select("code=" & .Item("code") & " And batchno='" & .Item("batch") & "'")
                        If Val(r.Item("packing") & String.Empty) > 0 Then
                            Print_Text = Int(.Item("qty") / r.Item("packing"))
                        End If
                    Next
                    ' Val on the text covers both outcomes: an empty string and a computed 0 both
                    ' read as 0, so either one prints blank.
                    If Val(Print_Text) = 0 Then
                        Print_Text = String.Empty
                    End If

                Case "BI_WINELOOSE"
                    Print_Text = String.Empty
                    Dim batchTable As New DataTable
                    tmpCmd = New OleDbCommand
                    tmpCmd.Connection = tmpConn
                    tmpCmd.CommandText = "select code,batchno,packing from probat where code=?"
                    tmpCmd.Parameters.AddWithValue("@code", .Item("code"))
                    Dim batchAdp As New OleDbDataAdapter(tmpCmd)
                    batchAdp.Fill(batchTable)
                    For Each r As DataRow In batchTable.Select("code=" & .Item("code") & " And batchno='" & .Item("batch") & "'")
                        If Val(r.Item("packing") & String.Empty) > 0 Then
                            ' The loose remainder after whole cases: 27 - 2 × 12 = 3. A zero
                            ' remainder prints blank.
                            Print_Text = .Item("qty") - (Int(.Item("qty") / r.Item("packing")) * r.Item("packing"))
                        End If
                    Next
                    If Val(Print_Text) = 0 Then
                        Print_Text = String.Empty
                    End If

                Case "BI_TWIDH"
                    ' The dimension columns print as stored, formatted to Vari_Deci. BI_THEIGHT,
                    ' BI_TLENGTH and BI_TPCS do the same with htQty, lnQty and pcsQty.
                    Print_Text = Format(.Item("wtQty"), "0." & New String("0"c, Vari_Deci))


                Case "BI_THEIGHT"
                    Print_Text = Format(.Item("htQty"), "0." & New String("0"c, Vari_Deci))

                Case "BI_TLENGTH"
                    Print_Text = Format(.Item("lnQty"), "0." & New String("0"c, Vari_Deci))

                Case "BI_TPCS"
                    Print_Text = Format(.Item("pcsQty"), "0." & New String("0"c, Vari_Deci))

                Case "BI_THXL"
                    ' Each dimension is followed by the first or second character of qtyOnUnit as
                    ' its unit letter. Padding with Space(200) keeps Mid from failing on a short
                    ' or empty value. Example: htQty 6, lnQty 4, "FI" gives "6F x 4I".
                    Print_Text = .Item("htQty") & Mid(.Item("qtyOnUnit") & Space(200), 1, 1) & " x " & .Item("lnQty") & Mid(.Item("qtyOnUnit") & Space(200), 2, 1)

                Case "BI_THXLFT"
                    Dim l, w As Double
                    ' Only items whose master secondType is YES get an area. Other items print
                    ' blank.
                    If Trim(item.Item("secondType")) = "YES" Then
                        l = CDbl(Math.Round(IIf(Mid(.Item("qtyOnUnit") & Space(200), 1, 1) = "F", Val(.Item("htQty")), Val(.Item("htQty")) / 12), 2))
                        w = CDbl(Math.Round(IIf(Mid(.Item("qtyOnUnit") & Space(200), 2, 1) = "F", Val(.Item("lnQty")), Val(.Item("lnQty")) / 12), 2))
                        Print_Text = .Item("htQty") & Mid(.Item("qtyOnUnit") & Space(200), 1, 1) & " x " & .Item("lnQty") & Mid(.Item("qtyOnUnit") & Space(200), 2, 1) & "=" & l * w & " Sqft"
                    Else
                        Print_Text = String.Empty
                    End If

                Case "BI_TSQFT"
                    Dim l, w As Double
                    If Trim(item.Item("secondType")) = "YES" Then
                        l = CDbl(Math.Round(IIf(Mid(.Item("qtyOnUnit") & Space(200), 1, 1) = "F", Val(.Item("htQty")), Val(.Item("htQty")) / 12), 2))
                        w = CDbl(Math.Round(IIf(Mid(.Item("qtyOnUnit") & Space(200), 2, 1) = "F", Val(.Item("lnQty")), Val(.Item("lnQty")) / 12), 2))
                        ' The area prints as the raw product, without the Vari_Deci pattern.
                        ' Example: 36 and 48 with unit letters "II" give 3 × 4 = 12.
                        Print_Text = l * w
                    Else
                        Print_Text = String.Empty
                    End If

                Case "BI_ITEMBOXNO"
                    ' Prints the box number only when sed is above 0.
                    Print_Text = IIf(.Item("sed") > 0, .Item("sed"), "")

                Case "BI_RATE"
                    Print_Text = Format(.Item("rate"), "0." & New String("0"c, Vari_Deci))

                Case "BI_RATE-DISI1"
                    If Val(.Item("disc1")) <> 0 Then
                        ' Rate less the disc1 percent. Example: 100 at 10 gives 90.00.
                        Print_Text = Format(.Item("rate") - ((.Item("rate") * .Item("disc1")) / 100), "0." & New String("0"c, Vari_Deci))
                    Else
                        Print_Text = Format(.Item("rate"), "0." & New String("0"c, Vari_Deci))
                    End If

                Case "BI_RATEA"
                    ' With RatesFrom B the rate is whatever GetRates_FromProbat returns for the
                    ' column name ratea, the code, batch, sph, cyl, axis, addd, wtQty, htQty and
                    ' mrp of the line. Any other setting prints the item master's ratea.
                    If Setting.RatesFrom = "B" Then
                        Print_Text = Format(GetRates_FromProbat("ratea", .Item("code"), .Item("batch") & String.Empty, .Item("sph") & String.Empty, _
                                                                .Item("cyl") & String.Empty, .Item("axis") & String.Empty, .Item("addd") & String.Empty, _
                                                                 .Item("wtQty") & String.Empty, .Item("htQty") & String.Empty, .Item("mrp")), "0." & New String("0"c, Vari_Deci))
                    Else
                        Print_Text = Format(item.Item("ratea"), "0." & New String("0"c, Vari_Deci))
                    End If

                Case "BI_RATEB"
                    If Setting.RatesFrom = "B" Then
                        ' Same as BI_RATEA for rateb, except that the columns are passed as they
                        ' are read, without joining String.Empty.
                        Print_Text = Format(GetRates_FromProbat("rateb", .Item("code"), .Item("batch"), .Item("sph"), .Item("cyl"), .Item("axis"), .Item("addd"), _
                                                                 .Item("wtQty"), .Item("htQty"), .Item("mrp")), "0." & New String("0"c, Vari_Deci))
                    Else
                        Print_Text = Format(item.Item("rateb"), "0." & New String("0"c, Vari_Deci))
                    End If

                Case "BI_RATEC"
                    If Setting.RatesFrom = "B" Then
                        Print_Text = Format(GetRates_FromProbat("ratec", .Item("code"), .Item("batch"), .Item("sph"), .Item("cyl"), .Item("axis"), .Item("addd"), _
                                                                 .Item("wtQty"), .Item("htQty"), .Item("mrp")), "0." & New String("0"c, Vari_Deci))
                    Else
                        Print_Text = Format(item.Item("ratec"), "0." & New String("0"c, Vari_Deci))
                    End If

                Case "BI_RATED"
                    Print_Text = Format(item.Item("rated"), "0." & New String("0"c, Vari_Deci))

                Case "BI_RATEE"
                    Print_Text = Format(item.Item("ratee"), "0." & New String("0"c, Vari_Deci))

                Case "BI_RATEF"
                    Print_Text = Format(item.Item("ratef"), "0." & New String("0"c, Vari_Deci))

                Case "BI_RATEG"
                    Print_Text = Format(item.Item("rateg"), "0." & New String("0"c, Vari_Deci))

                Case "BI_RATEH"
                    Print_Text = Format(item.Item("rateh"), "0." & New String("0"c, Vari_Deci))

                Case "BI_RATEI"
                    Print_Text = Format(item.Item("ratei"), "0." & New String("0"c, Vari_Deci))


                Case "BI_RATEAxQTY"
                    ' Example: qty 3 and ratea 40 print 120.00 and add 120 to rateaXqty.
                    Print_Text = Format(Val(.Item("qty")) * Val(item.Item("ratea")), "0." & New String("0"c, Vari_Deci))
                    ' rateaXqty accumulates across every line that prints this field. It is not
                    ' reset here.
                    rateaXqty = rateaXqty + (Val(.Item("qty")) * Val(item.Item("ratea")))

                Case "BI_RATEU1"
                    ' With the rate entered per unit1, unit2's rate is rate × pack (5 × 12 = 60).
                    ' With the rate entered per unit2, unit1's rate is rate / pack.
                    If Setting.RateOnUnit = "1" Then
                        Print_Text = Format(.Item("rate"), "0." & New String("0"c, Vari_Deci))
                    Else
                        Print_Text = Format(.Item("rate") / .Item("pack"), "0." & New String("0"c, Vari_Deci))
                    End If

                Case "BI_RATEU2"
                    If Setting.RateOnUnit = "2" Then
                        Print_Text = Format(.Item("rate"), "0." & New String("0"c, Vari_Deci))
                    Else
                        ' With RateOnUnit 2 the rate is already per unit2. Every other setting,
                        ' including 1 and I, multiplies by pack, and BI_RATEU1 likewise divides
                        ' for any setting other than 1.
                        Print_Text = Format(.Item("rate") * .Item("pack"), "0." & New String("0"c, Vari_Deci))
                    End If

                Case "BI_RATEONUNIT"

                    ' Uses the same conditions as BI_UNITOFRATE, so the printed rate matches the
                    ' printed unit. Example: RateOnUnit 1, rate 5, pack 12, qty 24 gives 60.00 per
                    ' unit2.
                    If Setting.RateOnUnit = "2" And qty >= .Item("pack") Then
                        Print_Text = Format(.Item("rate"), "0." & New String("0"c, Vari_Deci))
                    ElseIf Setting.RateOnUnit = "1" And qty >= .Item("pack") Then
                        Print_Text = Format(.Item("rate") * .Item("pack"), "0." & New String("0"c, Vari_Deci))
                    ElseIf Setting.RateOnUnit = "2" And bqty = 0 Then
                        Print_Text = Format(.Item("rate") / .Item("pack"), "0." & New String("0"c, Vari_Deci))
                    ElseIf Setting.RateOnUnit = "1" And bqty = 0 Then
                        Print_Text = Format(.Item("rate"), "0." & New String("0"c, Vari_Deci))
                    End If

                Case "BI_VATRATE"

                    ' When RateOnUnit is "I" and the 5th character of misc5 is "Q", sfrate is
                    ' printed multiplied by 100.
                    If Setting.RateOnUnit = "I" AndAlso Mid(.Item("misc5"), 5, 1) = "Q" Then
                        Print_Text = Format(.Item("sfrate") * 100, "0." & New String("0"c, Vari_Deci))
                    Else
                        Print_Text = Format(.Item("sfrate"), "0." & New String("0"c, Vari_Deci))
                    End If

                Case "BI_RATEGST"

                    If Setting.RateOnUnit = "I" AndAlso Mid(.Item("misc5"), 5, 1) = "Q" Then
                        Dim sgstP_inRate As Double
                        ' For tax type TES, the GST percent is added onto the rate: IGST when it
                        ' is above 0, otherwise SGST + CGST. Example: sfrate 100 with 9 + 9 gives
                        ' 118.00. Other tax types print the rate alone.
                        If .Item("tax") = "TES" Then
                            sgstP_inRate = 0
                            ' Example in this Q branch: sfrate 1.5 becomes 150, and IGST 18 adds
                            ' 27, so 177.00 prints.
                            sgstP_inRate = ((.Item("sfrate") * 100) * (IIf(.Item("igstp") > 0, .Item("igstp"), (.Item("sgstp") + .Item("cgstp"))))) / 100
                            Print_Text = Format((.Item("sfrate") * 100) + (sgstP_inRate), "0." & New String("0"c, Vari_Deci))
                        Else
                            Print_Text = Format((.Item("sfrate") * 100), "0." & New String("0"c, Vari_Deci))
                        End If

                    Else
                        Dim sgstP_inRate As Double
                        If .Item("tax") = "TES" Then
                            sgstP_inRate = 0
                            sgstP_inRate = ((.Item("sfrate") * (IIf(.Item("igstp") > 0, .Item("igstp"), (.Item("sgstp") + .Item("cgstp"))))) / 100)
                            Print_Text = Format(.Item("sfrate") + (sgstP_inRate), "0." & New String("0"c, Vari_Deci))
                        Else
                            Print_Text = Format(.Item("sfrate"), "0." & New String("0"c, Vari_Deci))
                        End If
                    End If

                Case "BI_VATRATE2"
                    ' Example: sfrate 5 and pack 12 give 60.00.
                    Print_Text = Format(.Item("sfrate") * .Item("pack"), "0." & New String("0"c, Vari_Deci))

                Case "BI_MRP"
                    Print_Text = Format(.Item("mrp"), "0." & New String("0"c, Vari_Deci))

                Case "BI_MRPxQTY"
                    ' Val on both columns makes a blank qty or MRP count as 0. Example: qty 3 and
                    ' MRP 25 give 75.00.
                    Print_Text = Format(Val(.Item("qty")) * Val(.Item("mrp")), "0." & New String("0"c, Vari_Deci))


                Case "BI_AMOUNT"
                    ' Unlike the net fields this keeps the return sign, so a return line of 500
                    ' prints -500.00.
                    Print_Text = Format(rateQty, "0." & New String("0"c, Vari_Deci))


                Case "BI_AMODIS"
                    ' Abs keeps return rows positive. Example: 1000 less 50 and 20 discounts, no
                    ' volume discount, gives 930.00.
                    Print_Text = Format(Math.Abs(rateQty) - discAmo1 - discAmo2 - vdis - vdis1, "0." & New String("0"c, Vari_Deci))


                Case "BI_NETAMO"
                    ' sgstP and sgstp are the same variable, because VB names ignore case. Like
                    ' cgstp and igstp, it holds the GST amount read from the sgstt, cgstt and
                    ' igstt columns, not a percentage. Example: 1000 gross, 50 disc1, 0 others, 0
                    ' tamt, 85.5 + 85.5 GST gives 1121.00.
                    Print_Text = Format(Math.Abs(rateQty) - discAmo1 - discAmo2 - vdis - vdis1 + tamt + sgstP + cgstp + igstp, "0." & New String("0"c, Vari_Deci))


                Case "BI_NETAMOB"
                    ' This also subtracts the additional and bill-level discount amounts.
                    ' BI_NETAMOBC then adds beda and ssex on top.
                    Print_Text = Format(Math.Abs(rateQty) - discAmo1 - discAmo2 - vdis - vdis1 - addisAmo - bddisAmo + tamt + sgstP + cgstp + igstp, "0." & New String("0"c, Vari_Deci))

                Case "BI_NETAMOBC"
                    ' beda and ssex go through Val, so a blank excise or extra amount adds 0.
                    ' Example: 930 after all discounts and taxes, with beda 10 and ssex 5, gives
                    ' 945.00.
                    Print_Text = Format(Math.Abs(rateQty) - discAmo1 - discAmo2 - vdis - vdis1 - addisAmo - bddisAmo + tamt + sgstP + cgstp + igstp + Val(.Item("beda") & String.Empty) + Val(.Item("ssex") & String.Empty), "0." & New String("0"c, Vari_Deci))


                Case "BI_BAMOUNT"
                    ' Multiplies sfrate by qty with no return sign and no discount. Example:
                    ' sfrate 50 and qty 4 give 200.00.
                    Print_Text = Format(.Item("sfrate") * qty, "0." & New String("0"c, Vari_Deci))


                Case "BI_TAX"
                    Print_Text = Format(.Item("ssta"), "0." & New String("0"c, Vari_Deci))


                Case "BI_GST"
                    ' The percent columns decide here. A positive IGST prints alone; otherwise
                    ' SGST + CGST prints, so 9 + 9 gives 18.00.
                    If Val(.Item("igstp") & String.Empty) > 0 Then
                        Print_Text = Format(Val(.Item("igstp") & String.Empty), "0." & New String("0"c, Vari_Deci))
                    Else
                        Print_Text = Format(Val(.Item("sgstp") & String.Empty) + Val(.Item("cgstp") & String.Empty), "0." & New String("0"c, Vari_Deci))
                    End If


                Case "BI_IGST"
                    Print_Text = Format(Val(.Item("igstp") & String.Empty), "0." & New String("0"c, Vari_Deci))


                Case "BI_SGST"
                    Print_Text = Format(Val(.Item("sgstp") & String.Empty), "0." & New String("0"c, Vari_Deci))


                Case "BI_CGST"
                    Print_Text = Format(Val(.Item("cgstp") & String.Empty), "0." & New String("0"c, Vari_Deci))


                ' BI_IGSTAMO, BI_SGSTAMO and BI_CGSTAMO print the same columns the amount locals
                ' were read from, so they match what the net amount fields add.
                Case "BI_IGSTAMO"
                    Print_Text = Format(Val(.Item("igstt") & String.Empty), "0." & New String("0"c, Vari_Deci))


                Case "BI_SGSTAMO"
                    Print_Text = Format(Val(.Item("sgstt") & String.Empty), "0." & New String("0"c, Vari_Deci))


                Case "BI_CGSTAMO"
                    Print_Text = Format(Val(.Item("cgstt") & String.Empty), "0." & New String("0"c, Vari_Deci))


                Case "BI_GSTAMO"
                    ' Sum of the three amount columns. Example: 85.5 + 85.5 + 0 gives 171.00.
                    Print_Text = Format(Val(.Item("cgstt") & String.Empty) + Val(.Item("sgstt") & String.Empty) + Val(.Item("igstt") & String.Empty), "0." & New String("0"c, Vari_Deci))

                Case "BI_TAXABLE"
                    ' When characters 2–3 of the tax code are "IS", the taxes are inside the
                    ' discounted amount and are subtracted out. When they are "ES", the discounted
                    ' amount is the taxable value. Any other code leaves Print_Text unchanged.
                    If Mid(.Item("tax"), 2, 2) = "IS" Then
                        ' Example: 1000 less a 100 discount, with 45 + 45 GST inside it and no
                        ' sstaamo, prints 810.00.
                        Print_Text = Format(Math.Abs(rateQty) - discAmo1 - discAmo2 - vdis - vdis1 - addisAmo - bddisAmo - (tamt + sgstP + cgstp + igstp), "0." & New String("0"c, Vari_Deci))
                    ElseIf Mid(.Item("tax"), 2, 2) = "ES" Then
                        Print_Text = Format(Math.Abs(rateQty) - discAmo1 - discAmo2 - vdis - vdis1 - addisAmo - bddisAmo, "0." & New String("0"c, Vari_Deci))
                    End If
                    ' Tax on margin overrides both results above with the stored margin amount.
                    If Setting.TaxOnMargin = "Y" Then
                        Print_Text = Format(Math.Abs(.Item("ammmount")), "0." & New String("0"c, Vari_Deci))
                    End If

                Case "BI_NONTAXABLE"
                    ' Example: 1000 discounted amount with 800 taxable prints 200.00.
                    Print_Text = Format(Math.Abs(.Item("rate_qty_dis")) - Math.Abs(.Item("ammmount")), "0." & New String("0"c, Vari_Deci))

                Case "BI_TAXHEAD"
                    ' Example: tax code TES with ssta 18 prints "TES 18.00" at Vari_Deci 2.
                    Print_Text = .Item("tax") & " " & Format(.Item("ssta"), "0." & New String("0"c, Vari_Deci))


                Case "BI_TAXTYPE"
                    ' Prints the tax code as stored, without cutting it to Vari_Length.
                    Print_Text = .Item("tax")


                Case "BI_TAXAMO"
                    ' tamt is the sstaamo column read before the Select.
                    Print_Text = Format(tamt, "0." & New String("0"c, Vari_Deci))


                Case "BI_DISP1"
                    ' The percent fields print the stored disc1 and disc2 columns. The amount
                    ' fields print the discount amounts read before the Select.
                    Print_Text = Format(.Item("disc1"), "0." & New String("0"c, Vari_Deci))

                Case "BI_DISA1"
                    Print_Text = Format(discAmo1, "0." & New String("0"c, Vari_Deci))


                Case "BI_DISP2"
                    Print_Text = Format(.Item("disc2"), "0." & New String("0"c, Vari_Deci))

                Case "BI_DISA2"
                    Print_Text = Format(discAmo2, "0." & New String("0"c, Vari_Deci))


                Case "BI_VDIS1"
                    ' VolumeDisAsk N forces zero for the printed volume-discount rate, whatever
                    ' svdis holds.
                    If Setting.VolumeDisAsk <> "N" Then
                        Print_Text = Format(.Item("svdis"), "0." & New String("0"c, Vari_Deci))
                    Else
                        Print_Text = Format(0, "0." & New String("0"c, Vari_Deci))
                    End If

                Case "BI_VDIS2"
                    If Setting.VolumeDisAsk <> "N" Then
                        Print_Text = Format(.Item("svdis1"), "0." & New String("0"c, Vari_Deci))
                    Else
                        Print_Text = Format(0, "0." & New String("0"c, Vari_Deci))
                    End If


                Case "BI_VDISA1"
                    ' This works the amount out again from the columns instead of using vdis, so
                    ' it also prints in ITEM merge mode, where vdis stays 0. Here vdisT1 is
                    ' compared without Trim.
                    If .Item("vdisT1") = "U" Then
                        Print_Text = Format(.Item("qty") * .Item("svdis"), "0." & New String("0"c, Vari_Deci))
                    ElseIf .Item("vdisT1") = "L" Then
                        Print_Text = Format(.Item("svdis"), "0." & New String("0"c, Vari_Deci))
                    Else
                        Print_Text = Format(0, "0." & New String("0"c, Vari_Deci))
                    End If

                Case "BI_VDISA2"
                    If .Item("vdisT2") = "U" Then
                        Print_Text = Format(.Item("qty") * .Item("svdis1"), "0." & New String("0"c, Vari_Deci))
                    ElseIf .Item("vdisT2") = "L" Then
                        Print_Text = Format(.Item("svdis1"), "0." & New String("0"c, Vari_Deci))
                    Else
                        Print_Text = Format(0, "0." & New String("0"c, Vari_Deci))
                    End If

                Case "BI_VDISAMO"
                    If Setting.VolumeDisAsk <> "N" Then
                        ' Prints the stored vdisamo column, not vdis + vdis1.
                        Print_Text = Format(.Item("vdisamo"), "0." & New String("0"c, Vari_Deci))
                    Else
                        Print_Text = Format(0, "0." & New String("0"c, Vari_Deci))
                    End If


                ' The discount amount is rounded to Vari_Deci before it is divided by rateQty.
                ' Example: 20 off 200 gives 10.00. A return row's negative rateQty makes the
                ' percent negative.
                Case "BI_VDISA1PER"
                    Dim vdisamt As Double = 0
                    If .Item("vdisT1") = "U" Then
                        ' Formatting and then taking Val rounds the amount to Vari_Deci places.
                        ' Example: qty 3 and svdis 0.333 give 0.999, which becomes 1.00 at
                        ' Vari_Deci 2.
                        vdisamt = Val(Format(.Item("qty") * .Item("svdis"), "0." & New String("0"c, Vari_Deci)))
                    ElseIf .Item("vdisT1") = "L" Then
                        vdisamt = Val(Format(.Item("svdis"), "0." & New String("0"c, Vari_Deci)))
                    Else
                        vdisamt = Val(Format(0, "0." & New String("0"c, Vari_Deci)))
                    End If
                    If vdisamt > 0 Then
                        Print_Text = Format(((vdisamt / rateQty) * 100), "0." & New String("0"c, Vari_Deci))
                    Else
                        Print_Text = Format(0, "0." & New String("0"c, Vari_Deci))
                    End If

                Case "BI_VDISA2PER"
                    Dim vdisamt As Double = 0
                    If .Item("vdisT2") = "U" Then
                        vdisamt = Val(Format(.Item("qty") * .Item("svdis1"), "0." & New String("0"c, Vari_Deci)))
                    ElseIf .Item("vdisT2") = "L" Then
                        vdisamt = Val(Format(.Item("svdis1"), "0." & New String("0"c, Vari_Deci)))
                    Else
                        vdisamt = Val(Format(0, "0." & New String("0"c, Vari_Deci)))
                    End If
                    If vdisamt > 0 Then
                        Print_Text = Format(((vdisamt / rateQty) * 100), "0." & New String("0"c, Vari_Deci))
                    Else
                        Print_Text = Format(0, "0." & New String("0"c, Vari_Deci))
                    End If

                Case "BI_VDISAMOPER"

                    Dim vdisamtper As Double = 0
                    If Setting.VolumeDisAsk <> "N" Then
                        vdisamtper = Val(Format(.Item("vdisamo"), "0." & New String("0"c, Vari_Deci)))
                    Else
                        vdisamtper = Val(Format(0, "0." & New String("0"c, Vari_Deci)))
                    End If
                    ' Example: vdisamo 50 on a line amount of 1000 gives 5.00. VolumeDisAsk N
                    ' prints 0.00.
                    If vdisamtper > 0 Then
                        Print_Text = Format(((vdisamtper / rateQty) * 100), "0." & New String("0"c, Vari_Deci))
                    Else
                        Print_Text = Format(0, "0." & New String("0"c, Vari_Deci))
                    End If

                Case "BI_EXPENSES1"
                    ' Item-wise expenses print only when the expense setting and the current
                    ' voucher type mdistype(TFindex) allow them. Otherwise the field shows "0.00".
                    If Setting.ItemWiseExpensesAsk <> "N" And (Setting.ItemWiseExpensesAsk = "Y" Or _
                     (Setting.ItemWiseExpensesAsk = "S" And mdistype(TFindex) = "S") Or
                     (Setting.ItemWiseExpensesAsk = "I" And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L")) Or _
                     (Setting.ItemWiseExpensesAsk = "P" And mdistype(TFindex) = "P") Or (Setting.ItemWiseExpensesAsk = "R" And (mdistype(TFindex) = "P" Or mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D"))) Then
                        If Trim(.Item("othexp") & String.Empty).Length > 0 Then
                            ' othexp holds up to four expense entries, each ended by ";" and
                            ' shaped "name,type,value". Type U multiplies the value by qty; any
                            ' other type uses it as is. Only text followed by ";" is captured.
                            ' Example: "Frt,U,2;Pck,L,5;" with qty 10 gives expense 1 = 20 and
                            ' expense 2 = 5.
                            If InStr(.Item("othexp"), ";") > 0 Then
                                Dim ii As Integer = 0
                                Dim MDA(3) As String
                                Dim TempStr1 As String = Trim(.Item("othexp") & String.Empty)
                                ' Each pass takes the text before the first ";" and removes it,
                                ' filling MDA in order.
                                For i = 0 To TempStr1.Length
                                    If InStr(TempStr1, ";") > 0 Then
                                        MDA(ii) = Split(TempStr1, ";")(0)
                                        ' Replace removes every copy of the entry and its ";", so
                                        ' repeated identical entries fill only one slot.
                                        TempStr1 = Replace(TempStr1, MDA(ii) + ";", "")
                                        ii = ii + 1
                                    End If
                                Next
                                If Trim(MDA(0) + String.Empty).Length > 0 Then
                                    ' An entry without a comma is skipped, leaving Print_Text as
                                    ' it was before the call.
                                    If InStr(MDA(0), ",") > 0 Then
                                        ' Fields are name, type and value. Only the type and value
                                        ' are used for the printed amount.
                                        Dim exp1 As Object = Split(MDA(0), ",")(0)
                                        Dim DisDis As String = Split(MDA(0), ",")(1)
                                        Dim DisPer As Double = Val(Split(MDA(0), ",")(2))
                                        If DisDis = "U" Then
                                            DisPer = .Item("qty") * DisPer
                                        End If
                                        If DisPer > 0 Then
                                            ' These amounts use Setting.Deci, not the field's
                                            ' Vari_Deci. The zero fallback is always "0.00".
                                            Print_Text = Format(DisPer, "0." & New String("0"c, Setting.Deci))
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
                    Else
                        Print_Text = "0.00"
                    End If

                Case "BI_EXPENSES2"
                    If Setting.ItemWiseExpensesAsk <> "N" And (Setting.ItemWiseExpensesAsk = "Y" Or _
                    (Setting.ItemWiseExpensesAsk = "S" And mdistype(TFindex) = "S") Or
                    (Setting.ItemWiseExpensesAsk = "I" And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L")) Or _
                    (Setting.ItemWiseExpensesAsk = "P" And mdistype(TFindex) = "P") Or (Setting.ItemWiseExpensesAsk = "R" And (mdistype(TFindex) = "P" Or mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D"))) Then
                        If Trim(.Item("othexp") & String.Empty).Length > 0 Then
                            If InStr(.Item("othexp"), ";") > 0 Then
                                Dim ii As Integer = 0
                                Dim MDA(3) As String
                                Dim TempStr1 As String = Trim(.Item("othexp") & String.Empty)
                                For i = 0 To TempStr1.Length
                                    If InStr(TempStr1, ";") > 0 Then
                                        MDA(ii) = Split(TempStr1, ";")(0)
                                        TempStr1 = Replace(TempStr1, MDA(ii) + ";", "")
                                        ii = ii + 1
                                    End If
                                Next
                                ' BI_EXPENSES2 reads the second entry, MDA(1), with the same rules
                                ' as expense 1.
                                If Trim(MDA(1) + String.Empty).Length > 0 Then
                                    If InStr(MDA(1), ",") > 0 Then
                                        Dim exp1 As Object = Split(MDA(1), ",")(0)
                                        Dim DisDis As String = Split(MDA(1), ",")(1)
                                        Dim DisPer As Double = Val(Split(MDA(1), ",")(2))
                                        If DisDis = "U" Then
                                            DisPer = .Item("qty") * DisPer
                                        End If
                                        If DisPer > 0 Then
                                            Print_Text = Format(DisPer, "0." & New String("0"c, Setting.Deci))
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
                    Else
                        Print_Text = "0.00"
                    End If

                Case "BI_EXPENSES3"
                    If Setting.ItemWiseExpensesAsk <> "N" And (Setting.ItemWiseExpensesAsk = "Y" Or _
                    (Setting.ItemWiseExpensesAsk = "S" And mdistype(TFindex) = "S") Or
                    (Setting.ItemWiseExpensesAsk = "I" And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L")) Or _
                    (Setting.ItemWiseExpensesAsk = "P" And mdistype(TFindex) = "P") Or (Setting.ItemWiseExpensesAsk = "R" And (mdistype(TFindex) = "P" Or mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D"))) Then
                        If Trim(.Item("othexp") & String.Empty).Length > 0 Then
                            If InStr(.Item("othexp"), ";") > 0 Then
                                Dim ii As Integer = 0
                                Dim MDA(3) As String
                                Dim TempStr1 As String = Trim(.Item("othexp") & String.Empty)
                                For i = 0 To TempStr1.Length
                                    If InStr(TempStr1, ";") > 0 Then
                                        MDA(ii) = Split(TempStr1, ";")(0)
                                        TempStr1 = Replace(TempStr1, MDA(ii) + ";", "")
                                        ii = ii + 1
                                    End If
                                Next
                                ' BI_EXPENSES3 reads the third entry, MDA(2).
                                If Trim(MDA(2) + String.Empty).Length > 0 Then
                                    If InStr(MDA(2), ",") > 0 Then
                                        Dim exp1 As Object = Split(MDA(2), ",")(0)
                                        Dim DisDis As String = Split(MDA(2), ",")(1)
                                        Dim DisPer As Double = Val(Split(MDA(2), ",")(2))
                                        If DisDis = "U" Then
                                            DisPer = .Item("qty") * DisPer
                                        End If
                                        If DisPer > 0 Then
                                            Print_Text = Format(DisPer, "0." & New String("0"c, Setting.Deci))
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
                    Else
                        Print_Text = "0.00"
                    End If

                Case "BI_EXPENSESTOT"
                    If Setting.ItemWiseExpensesAsk <> "N" And (Setting.ItemWiseExpensesAsk = "Y" Or _
                   (Setting.ItemWiseExpensesAsk = "S" And mdistype(TFindex) = "S") Or
                   (Setting.ItemWiseExpensesAsk = "I" And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L")) Or _
                   (Setting.ItemWiseExpensesAsk = "P" And mdistype(TFindex) = "P") Or (Setting.ItemWiseExpensesAsk = "R" And (mdistype(TFindex) = "P" Or mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D"))) Then
                        If Trim(.Item("othexp") & String.Empty).Length > 0 Then
                            If InStr(.Item("othexp"), ";") > 0 Then
                                Dim ii As Integer = 0
                                Dim MDA(3) As String
                                Dim TempStr1 As String = Trim(.Item("othexp") & String.Empty)
                                ' Nothing on a Double is 0. The total adds only entries whose
                                ' amount is positive.
                                Dim DisPer As Double = Nothing
                                For i = 0 To TempStr1.Length
                                    If InStr(TempStr1, ";") > 0 Then
                                        MDA(ii) = Split(TempStr1, ";")(0)
                                        TempStr1 = Replace(TempStr1, MDA(ii) + ";", "")
                                        ii = ii + 1
                                    End If
                                Next
                                ' The total covers the first three entries only, and a fourth
                                ' entry in MDA(3) is not added. Example: "Frt,U,2;Pck,L,5;" with
                                ' qty 10 gives 20 + 5 = 25.00 when Setting.Deci is 2.
                                If Trim(MDA(0) + String.Empty).Length > 0 Then
                                    If InStr(MDA(0), ",") > 0 Then
                                        Dim exp1 As Object = Split(MDA(0), ",")(0)
                                        Dim DisDis As String = Split(MDA(0), ",")(1)
                                        Dim DisPer1 As Double = Val(Split(MDA(0), ",")(2))
                                        If DisDis = "U" Then
                                            DisPer1 = .Item("qty") * DisPer1
                                        End If
                                        If DisPer1 > 0 Then
                                            DisPer = DisPer + DisPer1
                                        End If
                                    End If
                                End If
                                If Trim(MDA(1) + String.Empty).Length > 0 Then
                                    If InStr(MDA(1), ",") > 0 Then
                                        Dim exp1 As Object = Split(MDA(1), ",")(0)
                                        Dim DisDis As String = Split(MDA(1), ",")(1)
                                        Dim DisPer2 As Double = Val(Split(MDA(1), ",")(2))
                                        If DisDis = "U" Then
                                            DisPer2 = .Item("qty") * DisPer2
                                        End If
                                        If DisPer2 > 0 Then
                                            DisPer = DisPer + DisPer2
                                        End If
                                    End If
                                End If
                                If Trim(MDA(2) + String.Empty).Length > 0 Then
                                    If InStr(MDA(2), ",") > 0 Then
                                        Dim exp1 As Object = Split(MDA(2), ",")(0)
                                        Dim DisDis As String = Split(MDA(2), ",")(1)
                                        Dim DisPer3 As Double = Val(Split(MDA(2), ",")(2))
                                        If DisDis = "U" Then
                                            DisPer3 = .Item("qty") * DisPer3
                                        End If
                                        If DisPer3 > 0 Then
                                            DisPer = DisPer + DisPer3
                                        End If
                                    End If
                                End If

                                If DisPer > 0 Then
                                    Print_Text = Format(DisPer, "0." & New String("0"c, Setting.Deci))
                                Else
                                    Print_Text = "0.00"
                                End If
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
                    ' Inside the non-null branch the second IsDBNull test is always False, so the
                    ' Else formats are the ones used. Width 6 prints MMM/yy and width 5 prints
                    ' MM/yy.
                    If Not IsDBNull(.Item("exp")) Then
                        If IsDBNull(.Item("exp")) Then
                            If Vari_Length = 15 Then
                                Print_Text = Format(Convert.ToDateTime(.Item("exp").ToString()), "dd-MM-yyyy HH:mm")

                            ElseIf Vari_Length = 10 Then
                                Print_Text = Format(Convert.ToDateTime(.Item("exp").ToString()), "dd-MM-yyyy")

                            ElseIf Vari_Length = 11 Then
                                Print_Text = Format(Convert.ToDateTime(.Item("exp").ToString()), "dd-MMM-yyyy")

                            ElseIf Vari_Length = 8 Then
                                Print_Text = Format(Convert.ToDateTime(.Item("exp").ToString()), "dd-MM-yy")

                            ElseIf Vari_Length = 6 Then
                                Print_Text = Format(Convert.ToDateTime(.Item("exp").ToString()), "dd/MMM")
                            ElseIf Vari_Length = 5 Then
                                Print_Text = Format(Convert.ToDateTime(.Item("exp").ToString()), "dd/MM")
                            End If
                        Else
                            ' The format is chosen by the field width Vari_Length. A width other
                            ' than 15, 10, 11, 8, 6 or 5 leaves Print_Text unchanged.
                            If Vari_Length = 15 Then
                                ' The column is turned into text and parsed back, so the parse
                                ' follows the current culture's date format. Width 10 gives a
                                ' four-digit year, width 8 a two-digit year, width 11 the
                                ' abbreviated month name, and width 15 adds hours and minutes.
                                Print_Text = Format(Convert.ToDateTime(.Item("exp").ToString()), "dd-MM-yyyy HH:mm")

                            ElseIf Vari_Length = 10 Then
                                Print_Text = Format(Convert.ToDateTime(.Item("exp").ToString()), "dd-MM-yyyy")

                            ElseIf Vari_Length = 11 Then
                                Print_Text = Format(Convert.ToDateTime(.Item("exp").ToString()), "dd-MMM-yyyy")

                            ElseIf Vari_Length = 8 Then
                                Print_Text = Format(Convert.ToDateTime(.Item("exp").ToString()), "dd-MM-yy")

                            ElseIf Vari_Length = 6 Then
                                Print_Text = Format(Convert.ToDateTime(.Item("exp").ToString()), "MMM/yy")
                            ElseIf Vari_Length = 5 Then
                                Print_Text = Format(Convert.ToDateTime(.Item("exp").ToString()), "MM/yy")
                            End If
                        End If
                    Else
                        Print_Text = ""
                    End If

                Case "BI_MFG"
                    If Not IsDBNull(.Item("mfd")) Then
                        ' As with the expiry date, this inner test is always False here, so widths
                        ' 6 and 5 print MMM-yy and MM-yy.
                        If IsDBNull(.Item("mfd")) Then
                            If Vari_Length = 15 Then
                                Print_Text = Format(Convert.ToDateTime(.Item("mfd").ToString()), "dd-MM-yyyy HH:mm")

                            ElseIf Vari_Length = 10 Then
                                Print_Text = Format(Convert.ToDateTime(.Item("mfd").ToString()), "dd-MM-yyyy")

                            ElseIf Vari_Length = 11 Then
                                Print_Text = Format(Convert.ToDateTime(.Item("mfd").ToString()), "dd-MMM-yyyy")

                            ElseIf Vari_Length = 8 Then
                                Print_Text = Format(Convert.ToDateTime(.Item("mfd").ToString()), "dd-MM-yy")

                            ElseIf Vari_Length = 6 Then
                                Print_Text = Format(Convert.ToDateTime(.Item("mfd").ToString()), "dd-MMM")
                            ElseIf Vari_Length = 5 Then
                                Print_Text = Format(Convert.ToDateTime(.Item("mfd").ToString()), "dd-MM")
                            End If
                        Else
                            If Vari_Length = 15 Then
                                Print_Text = Format(Convert.ToDateTime(.Item("mfd").ToString()), "dd-MM-yyyy HH:mm")

                            ElseIf Vari_Length = 10 Then
                                Print_Text = Format(Convert.ToDateTime(.Item("mfd").ToString()), "dd-MM-yyyy")

                            ElseIf Vari_Length = 11 Then
                                ' The manufacture date uses the same widths and patterns as the
                                ' expiry date, except that widths 6 and 5 use "-" as the
                                ' separator.
                                Print_Text = Format(Convert.ToDateTime(.Item("mfd").ToString()), "dd-MMM-yyyy")

                            ElseIf Vari_Length = 8 Then
                                Print_Text = Format(Convert.ToDateTime(.Item("mfd").ToString()), "dd-MM-yy")

                            ElseIf Vari_Length = 6 Then
                                Print_Text = Format(Convert.ToDateTime(.Item("mfd").ToString()), "MMM-yy")
                            ElseIf Vari_Length = 5 Then
                                Print_Text = Format(Convert.ToDateTime(.Item("mfd").ToString()), "MM-yy")
                            End If
                        End If
                    Else
                        Print_Text = ""
                    End If

                Case "OT_BASE"

                    ' For "BLANK" lenses, the base is printed from the cyl column, and SPH and CYL
                    ' print blank.
                    If Trim(.Item("secondName") & String.Empty) = "BLANK" Then
                        Print_Text = Trim(.Item("cyl").ToString)
                    Else
                        Print_Text = String.Empty
                    End If

                Case "OT_SPH"

                    If Trim(.Item("secondName") & String.Empty) = "BLANK" Then
                        Print_Text = String.Empty
                    Else
                        ' Lines not marked BLANK print sph as trimmed text, and OT_CYL follows the
                        ' same BLANK rule.
                        Print_Text = Trim(.Item("sph").ToString)
                    End If

                Case "OT_CYL"

                    If Trim(.Item("secondName") & String.Empty) = "BLANK" Then
                        Print_Text = String.Empty
                    Else
                        Print_Text = Trim(.Item("cyl").ToString)
                    End If

                Case "OT_AXIS"

                    ' Axis and add print as stored text, whatever secondName holds.
                    Print_Text = Trim(.Item("axis").ToString)

                Case "OT_ADD"

                    Print_Text = Trim(.Item("addd").ToString)

                Case "BI_EXASSA"
                    ' The excise fields print their stored line columns formatted to Vari_Deci.
                    ' Only BI_EXBEDP applies a rule first.
                    Print_Text = Format(.Item("assval"), "0." & New String("0"c, Vari_Deci))


                Case "BI_EXBEDP"
                    ' With excise entered per item, the BED percent prints only when bedyn is
                    ' "YES".
                    If Setting.ExciseItemWise = "Y" Then
                        If .Item("bedyn") = "YES" Then
                            Print_Text = Format(.Item("bedp"), "0." & New String("0"c, Vari_Deci))
                        Else
                            Print_Text = Format(0, "0." & New String("0"c, Vari_Deci))
                        End If
                    Else
                        Print_Text = Format(.Item("bedp"), "0." & New String("0"c, Vari_Deci))
                    End If

                Case "BI_EXCESSP"
                    Print_Text = Format(.Item("ecessp"), "0." & New String("0"c, Vari_Deci))

                Case "BI_EXHCESSP"
                    Print_Text = Format(.Item("hecessp"), "0." & New String("0"c, Vari_Deci))

                Case "BI_EXBEDA"
                    Print_Text = Format(.Item("beda"), "0." & New String("0"c, Vari_Deci))


                Case "BI_EXCESSA"
                    Print_Text = Format(.Item("ecessa"), "0." & New String("0"c, Vari_Deci))

                Case "BI_EXHCESSA"
                    Print_Text = Format(.Item("hecessa"), "0." & New String("0"c, Vari_Deci))


                Case "BI_EXTOTA"
                    Print_Text = Format(.Item("exiamo"), "0." & New String("0"c, Vari_Deci))


                Case "BI_EXTARIF"
                    ' The tariff heading comes from the item master and prints without being cut
                    ' to the width.
                    If Not IsDBNull(item.Item("terHed")) Then
                        Print_Text = item.Item("terHed")
                    Else
                        Print_Text = ""
                    End If


                Case "BI_EXTRA"
                    Print_Text = Format(.Item("ssex"), "0." & New String("0"c, Vari_Deci))


                Case "BI_EXTRAPERUNIT"
                    ' Extra charge per unit. Example: ssex 50 over qty 10 gives 5.00.
                    Print_Text = Format(.Item("ssex") / .Item("qty"), "0." & New String("0"c, Vari_Deci))


                Case "BI_EXTRAONUNIT"
                    ' Only the first character of nera prints, and an empty value gives an empty
                    ' string.
                    Print_Text = Mid(.Item("nera") & String.Empty, 1, 1)

                Case "BI_REM1"
                    ' The remark fields print the line's rem1 to rem8, cut to Vari_Length.
                    Print_Text = Left(.Item("rem1"), Vari_Length)

                Case "BI_REM2"
                    Print_Text = Left(.Item("rem2"), Vari_Length)

                Case "BI_REM3"
                    Print_Text = Left(.Item("rem3"), Vari_Length)

                Case "BI_REM4"
                    Print_Text = Left(.Item("rem4"), Vari_Length)

                Case "BI_REM5"
                    Print_Text = Left(.Item("rem5"), Vari_Length)

                Case "BI_REM6"
                    Print_Text = Left(.Item("rem6"), Vari_Length)

                Case "BI_REM7"
                    Print_Text = Left(.Item("rem7"), Vari_Length)

                Case "BI_REM8"
                    Print_Text = Left(.Item("rem8"), Vari_Length)

                Case "BI_CHALLAN"
                    ' When ftp_IndexOn is "H", the challan prints with its number and date labels.
                    ' Otherwise only the number prints.
                    If ftp_IndexOn = "H" And Trim(.Item("challan") & String.Empty).Length > 0 Then
                        ' Example: challan C12 at width 10 prints "Ch.No.: C12 Date: " followed by
                        ' cdate in its default text form.
                        Print_Text = "Ch.No.: " + Left(.Item("challan"), Vari_Length) + " Date: " & .Item("cdate")
                    Else
                        Print_Text = Left(.Item("challan"), Vari_Length)
                    End If


                Case "BI_CHALLANDATE"
                    ' With no challan number, Print_Text is left as it was. Otherwise cdate prints
                    ' as day and month.
                    If Trim(.Item("challan") & String.Empty).Length > 0 Then
                        Print_Text = Format(.Item("cdate"), "dd-MM")
                    End If

                Case "BI_EXTRADETAIL1"
                    ' Extra details come from subDis rows whose info1 equals the batch. The last
                    ' row wins, and no row gives blank.
                    tmpConn.Open()
                    tmpCmd = New OleDbCommand
                    tmpCmd.Connection = tmpConn
                    tmpCmd.CommandText = "select info1,info2,info3,info4 from subDis where info1=?"
                    tmpCmd.Parameters.AddWithValue("@info1", .Item("batch"))
                    Dim tmpadp As New OleDbDataAdapter(tmpCmd)
                    Dim tmpDt As New DataTable
                    ' The connection was opened by hand before Fill, so it stays open until the
                    ' Close on the next line.
                    tmpadp.Fill(tmpDt)
                    tmpConn.Close()
                    Print_Text = String.Empty
                    For Each r As DataRow In tmpDt.Rows
                        Print_Text = Left(r.Item("info1"), Vari_Length)
                    Next

                Case "BI_EXTRADETAIL2"
                    ' BI_EXTRADETAIL2 to 4 run the same subDis query and differ only in which info
                    ' column they print.
                    tmpConn.Open()
                    tmpCmd = New OleDbCommand
                    tmpCmd.Connection = tmpConn
                    tmpCmd.CommandText = "select info1,info2,info3,info4 from subDis where info1=?"
                    tmpCmd.Parameters.AddWithValue("@info1", .Item("batch"))
                    Dim tmpadp As New OleDbDataAdapter(tmpCmd)
                    Dim tmpDt As New DataTable
                    tmpadp.Fill(tmpDt)
                    tmpConn.Close()
                    Print_Text = String.Empty
                    For Each r As DataRow In tmpDt.Rows
                        Print_Text = Left(r.Item("info2"), Vari_Length)
                    Next

                Case "BI_EXTRADETAIL3"
                    tmpConn.Open()
                    tmpCmd = New OleDbCommand
                    tmpCmd.Connection = tmpConn
                    tmpCmd.CommandText = "select info1,info2,info3,info4 from subDis where info1=?"
                    tmpCmd.Parameters.AddWithValue("@info1", .Item("batch"))
                    Dim tmpadp As New OleDbDataAdapter(tmpCmd)
                    Dim tmpDt As New DataTable
                    tmpadp.Fill(tmpDt)
                    tmpConn.Close()
                    Print_Text = String.Empty
                    For Each r As DataRow In tmpDt.Rows
                        Print_Text = Left(r.Item("info3"), Vari_Length)
                    Next

                Case "BI_EXTRADETAIL4"
                    tmpConn.Open()
                    tmpCmd = New OleDbCommand
                    tmpCmd.Connection = tmpConn
                    tmpCmd.CommandText = "select info1,info2,info3,info4 from subDis where info1=?"
                    tmpCmd.Parameters.AddWithValue("@info1", .Item("batch"))
                    Dim tmpadp As New OleDbDataAdapter(tmpCmd)
                    Dim tmpDt As New DataTable
                    tmpadp.Fill(tmpDt)
                    tmpConn.Close()
                    Print_Text = String.Empty
                    For Each r As DataRow In tmpDt.Rows
                        Print_Text = Left(r.Item("info4"), Vari_Length)
                    Next

                Case Else
                    Print_Text = ""
                    ' An unknown placeholder prints blank and shows its name.
                    MsgBox("Variable " & Vari_Name & " Not Found")

            End Select
            ' Lines whose name or billname starts with "###" print only BI_PROD, and every other
            ' placeholder on them is blanked, including the printer control codes. `Vari_Name =
            ' "BI_PROD" = False` parses as `(Vari_Name = "BI_PROD") = False`, so it means "not
            ' BI_PROD".
            If (Mid(.Item("name") & String.Empty, 1, 3) = "###" Or Mid(.Item("billname") & String.Empty, 1, 3) = "###") And Vari_Name = "BI_PROD" = False Then
                Print_Text = ""
            End If
        End With
        Catch ex As Exception
            ' Any failure shows the placeholder name. Print_Text keeps whatever was set before the
            ' error.
            MsgBox("Some problem found at Variable " & Vari_Name)
        End Try

    End Sub


End Module
