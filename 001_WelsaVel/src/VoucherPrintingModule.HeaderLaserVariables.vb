' Builds the text for one field of a voucher print and leaves it in the module-level Print_Text.
' The field is chosen by vari_name and shaped by vari_length and vari_deci. Most values come from
' the first row of myDtVch, the voucher table. Party extras come from ledgermodule.dtLedger, and
' company details, copy names, the page number and quantity totals come from module-level fields.
' A caller sets vari_name, vari_length and vari_deci, calls this, then reads Print_Text, one field
' at a time. An exception that escapes a case clears Print_Text and shows a message naming the
' variable.
Partial Module VoucherPrintingModule
    ''' <summary>
    ''' Rows(0) is read before any case runs, so an empty voucher table fails at once and ends in
    ''' the catch with an empty field. In general, text is cut with Left to vari_length, dates use
    ''' vari_length to pick a pattern, and numbers use vari_deci as the count of decimal places. For
    ''' example, vari_deci 2 builds the pattern "0.00".
    ''' </summary>
    Private Sub _get_Variables_value_HEADER_LASER(ByRef vchno As Double)
        Try
            Dim ss As String = String.Empty
            Dim dr As DataRow = myDtVch.Rows(0)
            ' drParty starts as the voucher row itself. If no ledger row matches, the party cases
            ' that read drParty look up "paradd", "gsthead" and "gstno" in the voucher row
            ' instead.
            Dim drParty As DataRow = myDtVch.Rows(0)
            ' The ledger filter matches id against the voucher's pcode, with the value placed
            ' inside single quotes in the filter expression.
            Dim drLoop As DataRow() = ledgermodule.dtLedger.Select("id='" & dr("pcode") & "'")
            For Each itm As DataRow In drLoop
                drParty = itm
                ' Only the first matching ledger row is kept, even when several share the id.
                Exit For
            Next


            Select Case vari_name
                Case Is = "BOLDON"
                    ' The next eight cases write fixed control sequences in on and off pairs, and
                    ' the SPACE case writes a single blank. None of these is cut to vari_length.
                    Print_Text = Chr(27) & "E"
                Case Is = "BOLDOF"
                    Print_Text = Chr(27) & "F"
                Case Is = "COMPON"
                    Print_Text = Chr(15)
                Case Is = "COMPOF"
                    Print_Text = Chr(18)
                Case Is = "DOUBON"
                    Print_Text = Chr(14)
                Case Is = "DOUBOF"
                    Print_Text = Chr(20)
                Case Is = "UNDON"
                    Print_Text = Chr(27) & "-1"
                Case Is = "UNDOF"
                    Print_Text = Chr(27) & "-0"
                Case Is = "SPACE"
                    Print_Text = " "

                Case Is = "COMPNAME"
                    ' The company cases read module-level company fields and only cut them to the
                    ' field width.
                    Print_Text = Left(compname, vari_length)
                Case Is = "COMPADD1"
                    Print_Text = Left(companyadd, vari_length)
                Case Is = "COMPADD2"
                    Print_Text = Left(companyAdd1, vari_length)
                Case Is = "COMPADDALL"
                    ' Both address lines are trimmed and joined with one space before the cut, so
                    ' a long first line can push the second line out of the field.
                    Print_Text = Left(Trim(companyadd) & " " & Trim(companyAdd1), vari_length)
                Case Is = "COMPADD2CP"
                    Print_Text = Left(Trim(companyAdd1) & " " & Trim(compcity) & " " & Trim(CompPinCode), vari_length)
                Case Is = "COMPTIN"
                    Print_Text = Left(comptin, vari_length)
                Case Is = "COMPPHONE"
                    Print_Text = Left(compphon, vari_length)
                Case Is = "COMPEMAIL"
                    Print_Text = Left(compemail, vari_length)
                Case Is = "COMPWEB"
                    Print_Text = Left(compweb, vari_length)
                Case Is = "COMPGSTIN"
                    Print_Text = Left(CompGSTno, vari_length)
                Case Is = "COMPJURI"
                    Print_Text = Left(compjuri, vari_length)

                Case Is = "PAGENO"
                    ' The page number is assigned as it stands, with no cut and no number pattern.
                    Print_Text = PageNo
                Case Is = "COPYNAME"
                    ' Copy 1, 2 and 3 each get their own name, and every copy from the fourth on
                    ' reuses the fourth name. A copy number of zero or less assigns nothing, so
                    ' Print_Text keeps its earlier value.
                    If printCopiesNo = 1 Then

                        Print_Text = Left(ftp_CopyName1, vari_length)
                    ElseIf printCopiesNo = 2 Then

                        Print_Text = Left(ftp_CopyName2, vari_length)
                    ElseIf printCopiesNo = 3 Then

                        Print_Text = Left(ftp_CopyName3, vari_length)
                    ElseIf printCopiesNo >= 4 Then

                        Print_Text = Left(ftp_CopyName4, vari_length)
                    End If

                Case Is = "BH_ENTRYHEAD"
                    ' The book code on the voucher row picks the heading. Single letters map to
                    ' the basic voucher kinds, and the two-letter codes map to the sales and
                    ' purchase debit and credit notes. Any other code prints an empty heading.
                    If dr.Item("book") = "R" Then
                        Print_Text = "RECEIPT VOUCHER"
                    ElseIf dr.Item("book") = "P" Then
                        Print_Text = "PAYMENT VOUCHER"

                    ElseIf dr.Item("book") = "C" Then
                        Print_Text = "CONTRA VOUCHER"

                    ElseIf dr.Item("book") = "J" Then
                        Print_Text = "JOURNAL VOUCHER"

                    ElseIf dr.Item("book") = "D" Then
                        Print_Text = "DEBIT NOTE VOUCHER"
                    ElseIf dr.Item("book") = "E" Then

                        Print_Text = "CREDIT NOTE VOUCHER"
                    ElseIf dr.Item("book") = "S" Then

                        Print_Text = "SALE VOUCHER"
                    ElseIf dr.Item("book") = "A" Then
                        Print_Text = "PURCHASE VOUCHER"
                    ElseIf dr.Item("book") = "I" Then
                        Print_Text = "GST INWARD VOUCHER"
                    ElseIf dr.Item("book") = "O" Then
                        Print_Text = "GST OUTWARD VOUCHER"
                    ElseIf dr.Item("book") = "DS" Then
                        Print_Text = "DEBIT NOTE SALES VOUCHER"
                    ElseIf dr.Item("book") = "DP" Then
                        Print_Text = "DEBIT NOTE PURCHASE VOUCHER"
                    ElseIf dr.Item("book") = "CS" Then
                        Print_Text = "CREDIT NOTE SALES VOUCHER"
                    ElseIf dr.Item("book") = "CP" Then
                        Print_Text = "CREDIT NOTE PURCHASE VOUCHER"
                    Else
                        Print_Text = ""
                    End If

                Case Is = "BH_PARTYCODE"
                    ' The party cases below read the voucher row, apart from BH_PARTYSTATE and
                    ' BH_PARTYGSTIN, which read the matched ledger row.
                    Print_Text = Left(dr.Item("scode").ToString, vari_length)

                Case Is = "BH_PARTYN"
                    Print_Text = Left(dr.Item("Lname").ToString, vari_length)
                    ' A vari_deci of 1 changes the name to proper case. This happens after the
                    ' cut, so the width is fixed first.
                    If vari_deci = 1 Then
                        Print_Text = StrConv(Print_Text, VbStrConv.ProperCase)
                    End If
                Case Is = "BH_PARTYA"
                    Print_Text = Left(dr.Item("Add").ToString, vari_length)
                Case Is = "BH_PARTYA1"
                    Print_Text = Left(dr.Item("add").ToString, vari_length)

                Case Is = "BH_PARTYA2"
                    Print_Text = Left(dr("Add1").ToString, vari_length)
                Case Is = "BH_PARTYA3"
                    Print_Text = Left(dr("Add2").ToString, vari_length)

                Case Is = "BH_PARTYA23"
                    ' The address parts are joined with no separator and then cut as one string.
                    ' For example, with "Lane 4" and "Ward 2" the output is "Lane 4Ward 2" before
                    ' the cut.
                    Print_Text = Left(dr("add1").ToString & dr("add2").ToString, vari_length)

                Case Is = "BH_PARADDALL"
                    Print_Text = Left(dr("add").ToString & dr("add1").ToString & dr("add2").ToString, vari_length)

                Case Is = "BH_PARTYCT"
                    Print_Text = Left(dr.Item("city").ToString, vari_length)
                Case Is = "BH_PARTYSTATE"
                    ' The state value is read from the "paradd" column of the matched ledger row.
                    Print_Text = Left(drParty("paradd").ToString(), vari_length)
                Case Is = "BH_PARTYTIN"
                    ' The heading is left-trimmed, then joined to its number with " : ". The whole
                    ' string is then cut, so a narrow field may lose the number entirely.
                    Print_Text = Left(LTrim(dr.Item("sthed").ToString) & " : " & dr.Item("stno").ToString, vari_length)

                Case Is = "BH_PARTYGSTIN"
                    Print_Text = Left(LTrim(drParty.Item("gsthead").ToString) & " : " & drParty.Item("gstno").ToString, vari_length)
                Case Is = "BH_PARTYCST"
                    Print_Text = Left(LTrim(dr.Item("csthed").ToString) & " : " & dr.Item("cstno").ToString, vari_length)

                Case Is = "BH_PARTYDL"
                    Print_Text = Left(LTrim(dr.Item("dlhed").ToString) & " : " & dr.Item("dlno").ToString, vari_length)
                Case Is = "BH_PARTYPHO"

                    Print_Text = Left("Phone : " & dr.Item("office").ToString, vari_length)
                Case Is = "BH_PARTYPHR"
                    Print_Text = Left("Res. : " & dr.Item("phone").ToString, vari_length)

                Case Is = "BH_PARTYPHM"
                    Print_Text = Left("Mobile : " & dr.Item("mobile").ToString, vari_length)
                Case Is = "BH_PARTYEMAIL"
                    Print_Text = Left(dr.Item("email").ToString, vari_length)
                Case Is = "BH_PARTYWEB"
                    Print_Text = Left(dr.Item("web").ToString, vari_length)

                Case Is = "BH_PARTYROUT"
                    ' The route and area codes are turned into names through
                    ' Get_NameFrom_SupportAll, with a kind code that tells it which list to
                    ' search.
                    Print_Text = Left(Get_NameFrom_SupportAll(dr("rout"), "ROUT"), vari_length)
                Case Is = "BH_PARTYAREA"
                    Print_Text = Left(Get_NameFrom_SupportAll(dr("area"), "AREA"), vari_length)

                Case Is = "BH_LEDBAL"
                    ' The balance is formatted to vari_deci places and then followed by a space
                    ' and the balance type. That suffix sits outside Left, so this field is never
                    ' cut.
                    Print_Text = Format(dr("balance"), "0." & StrDup(vari_deci, "0")) & " " & dr("baltype")

                Case Is = "BH_PATNM"
                    ' The six general columns each print empty when null. Otherwise they are cut
                    ' to the width.
                    If Not IsDBNull(dr("gene1")) Then
                        Print_Text = Left(dr("gene1"), vari_length)
                    Else
                        Print_Text = ""
                    End If
                Case Is = "BH_PATMOB"
                    If Not IsDBNull(dr("gene2")) Then
                        Print_Text = Left(dr("gene2"), vari_length)
                    Else
                        Print_Text = ""
                    End If
                Case Is = "BH_PATADD"
                    If Not IsDBNull(dr("gene3")) Then
                        Print_Text = Left(dr("gene3"), vari_length)
                    Else
                        Print_Text = ""
                    End If
                Case Is = "BH_DOCNM"
                    If Not IsDBNull(dr("gene4")) Then
                        Print_Text = Left(dr("gene4"), vari_length)
                    Else
                        Print_Text = ""
                    End If
                Case Is = "BH_DOCREF"
                    If Not IsDBNull(dr("gene5")) Then
                        Print_Text = Left(dr("gene5"), vari_length)
                    Else
                        Print_Text = ""
                    End If
                Case Is = "BH_DOCADD"
                    If Not IsDBNull(dr("gene6")) Then
                        Print_Text = Left(dr("gene6"), vari_length)
                    Else
                        Print_Text = ""
                    End If

                Case Is = "BH_CALC"
                    Print_Text = Left(dr("Ltype").ToString, vari_length)
                Case Is = "BH_SALESHORT"
                    ' This uses the same variAble lookup as Case Else but has no inner Try. A
                    ' failure here therefore reaches the outer catch and shows the message box.
                    Print_Text = variAble(vari_name)
                Case Is = "BH_SALENAME"
                    ' Concatenating with String.Empty turns a DBNull vcn or challan into an empty
                    ' string before the sale type name is looked up.
                    Print_Text = Get_SaleTypeName(dr("voucher"), "name", dr("vcn") & String.Empty, dr("challan") & String.Empty)
                Case Is = "BH_STATUS"
                    Print_Text = Left(dr("status").ToString, vari_length)

                Case Is = "BH_VCHNO"
                    ' A null vchno becomes empty text before the cut.
                    Print_Text = Left(dr("vchno") & String.Empty, vari_length)

                Case Is = "BH_CHEQUENO"
                    Print_Text = ""
                    ' The cheque number is taken from the first voucher row whose ordno is C1, not
                    ' from row 0. With no such row, the field stays empty.
                    Dim chr() As DataRow = myDtVch.Select("ordno='C1'")
                    For Each ch As DataRow In chr
                        Print_Text = Left(ch("chqno") & String.Empty, vari_length)
                        Exit For
                    Next
                Case Is = "BH_NOBAR"
                    ' The number is trimmed and wrapped in the same delimiter character on both
                    ' sides. The challan value is used only when vcn is null.
                    If IsDBNull(dr("vcn")) Then
                        Print_Text = Chr(42) & Trim(dr("challan")) & Chr(42)
                    Else
                        Print_Text = Chr(42) & Trim(dr("vcn")) & Chr(42)
                    End If

                Case Is = "BH_DT"
                    If IsDBNull(dr.Item("e_Date")) Then
                        ' A null date prints an empty field.
                        Print_Text = ""
                    Else
                        ' The field width picks the date pattern: 10 gives dd-MM-yyyy, 11 gives
                        ' dd-MMM-yyyy, 8 gives dd-MM-yy, 6 gives dd-MMM, and 5 gives dd-MM. Any
                        ' other width assigns nothing, so Print_Text keeps its earlier value.
                        If vari_length = 10 Then
                            Print_Text = Format(Convert.ToDateTime(dr.Item("e_date").ToString()), "dd-MM-yyyy")
                        ElseIf vari_length = 11 Then
                            Print_Text = Format(Convert.ToDateTime(dr.Item("e_date").ToString()), "dd-MMM-yyyy")
                        ElseIf vari_length = 8 Then
                            Print_Text = Format(Convert.ToDateTime(dr.Item("e_date").ToString()), "dd-MM-yy")
                        ElseIf vari_length = 6 Then
                            Print_Text = Format(Convert.ToDateTime(dr.Item("e_date").ToString()), "dd-MMM")
                        ElseIf vari_length = 5 Then
                            Print_Text = Format(Convert.ToDateTime(dr.Item("e_date").ToString()), "dd-MM")
                        End If
                        ' A positive vari_deci keeps one character at that position. For example,
                        ' with dd-MM-yyyy, a vari_deci of 4 keeps the first digit of the month.
                        If vari_deci > 0 Then
                            Print_Text = Mid(Print_Text, vari_deci, 1)
                        End If
                    End If

                Case Is = "BH_DUEDAYS"
                    Print_Text = Left(dr("duedays").ToString, vari_length)
                Case Is = "BH_DUEDATE"
                    ' The base date is chdate when the Date column is null, and Date otherwise.
                    ' Duedays is added in days, and the same width-to-pattern rule as BH_DT
                    ' applies. For example, a base of day 01 plus 15 due days with width 5 prints
                    ' day 16 of that month as "16-MM".
                    If IsDBNull(dr("Date")) Then
                        If vari_length = 10 Then
                            Print_Text = Format(DateAdd(DateInterval.Day, dr.Item("duedays"), Convert.ToDateTime(dr.Item("chdate"))), "dd-MM-yyyy")
                        ElseIf vari_length = 11 Then
                            Print_Text = Format(DateAdd(DateInterval.Day, dr.Item("duedays"), Convert.ToDateTime(dr.Item("chdate"))), "dd-MMM-yyyy")
                        ElseIf vari_length = 8 Then
                            Print_Text = Format(DateAdd(DateInterval.Day, dr.Item("duedays"), Convert.ToDateTime(dr.Item("chdate"))), "dd-MM-yy")
                        ElseIf vari_length = 6 Then
                            Print_Text = Format(DateAdd(DateInterval.Day, dr.Item("duedays"), Convert.ToDateTime(dr.Item("chdate"))), "dd-MMM")
                        ElseIf vari_length = 5 Then
                            Print_Text = Format(DateAdd(DateInterval.Day, dr.Item("duedays"), Convert.ToDateTime(dr.Item("chdate"))), "dd-MM")
                        End If
                    Else
                        If vari_length = 10 Then
                            Print_Text = Format(DateAdd(DateInterval.Day, dr.Item("duedays"), Convert.ToDateTime(dr.Item("date"))), "dd-MM-yyyy")
                        ElseIf vari_length = 11 Then
                            Print_Text = Format(DateAdd(DateInterval.Day, dr.Item("duedays"), Convert.ToDateTime(dr.Item("date"))), "dd-MMM-yyyy")
                        ElseIf vari_length = 8 Then
                            Print_Text = Format(DateAdd(DateInterval.Day, dr.Item("duedays"), Convert.ToDateTime(dr.Item("date"))), "dd-MM-yy")
                        ElseIf vari_length = 6 Then
                            Print_Text = Format(DateAdd(DateInterval.Day, dr.Item("duedays"), Convert.ToDateTime(dr.Item("date"))), "dd-MMM")
                        ElseIf vari_length = 5 Then
                            Print_Text = Format(DateAdd(DateInterval.Day, dr.Item("duedays"), Convert.ToDateTime(dr.Item("date"))), "dd-MM")
                        End If
                    End If
                Case Is = "BH_TPT"
                    Print_Text = Left(dr.Item("transport").ToString, vari_length)

                Case Is = "BH_GRNO"
                    Print_Text = Left(dr.Item("lrno").ToString, vari_length)
                Case Is = "BH_GRDT"
                    ' The lrda value is formatted directly, with the same width-to-pattern choice
                    ' as the other date fields.
                    If vari_length = 10 Then
                        Print_Text = Format(dr("lrda"), "dd-MM-yyyy")
                    ElseIf vari_length = 11 Then
                        Print_Text = Format(dr("lrda"), "dd-MMM-yyyy")
                    ElseIf vari_length = 8 Then
                        Print_Text = Format(dr("lrda"), "dd-MM-yy")
                    ElseIf vari_length = 6 Then
                        Print_Text = Format(dr("lrda"), "dd-MMM")
                    ElseIf vari_length = 5 Then
                        Print_Text = Format(dr("lrda"), "dd-MM")
                    End If

                Case Is = "BH_CASES"
                    ' The case count and pm values are assigned as they stand, with no cut.
                    Print_Text = dr("nocs")
                Case Is = "BH_PM"
                    Print_Text = dr("pm")

                Case Is = "BH_SALMAN"
                    ' The salesman code mr is resolved through Get_LnameFrom_LedgerName. An empty
                    ' selector asks for the name, and "mobile" asks for the mobile number.
                    Print_Text = Left(Get_LnameFrom_LedgerName(dr("mr"), ""), vari_length)
                Case Is = "BH_SALMANMOB"
                    Print_Text = Left(Get_LnameFrom_LedgerName(dr("mr"), "mobile"), vari_length)

                Case Is = "BH_ORDBY"

                    Print_Text = dr("book")
                Case Is = "BH_ORDNO"
                    Print_Text = dr("orn")
                Case Is = "BH_ORDDT"
                    ' A null order date prints empty. Otherwise the width picks the pattern as in
                    ' the other date cases.
                    If Not IsDBNull(dr("odate")) Then
                        If vari_length = 10 Then
                            Print_Text = Format((dr("odate")), "dd-MM-yyyy")
                        ElseIf vari_length = 11 Then
                            Print_Text = Format((dr("odate")), "dd-MMM-yyyy")
                        ElseIf vari_length = 8 Then
                            Print_Text = Format((dr("odate")), "dd-MM-yy")
                        ElseIf vari_length = 6 Then
                            Print_Text = Format((dr("odate")), "dd-MMM")
                        ElseIf vari_length = 5 Then
                            Print_Text = Format((dr("odate")), "dd-MM")
                        End If
                    Else
                        Print_Text = ""
                    End If
                Case Is = "BH_REMARKALL"
                    ' The four remarks are joined with single spaces and only the outer spaces are
                    ' trimmed. An empty middle remark therefore leaves a double space inside the
                    ' text.
                    Print_Text = Trim(dr("remark1") & " " & dr("remark2") & " " & dr("remark3") & " " & dr("remark4"))

                Case Is = "BH_REMARK1"
                    ' Concatenating with String.Empty makes a null remark print as empty text
                    ' instead of failing.
                    Print_Text = Trim(dr("remark") & String.Empty)
                Case Is = "BH_REMARK2"
                    Print_Text = Trim(dr("remark1") & String.Empty)

                Case Is = "BH_REMARK3"
                    Print_Text = Trim(dr("remark3") & String.Empty)
                Case Is = "BH_REMARK4"
                    Print_Text = Trim(dr("remark4") & String.Empty)


                Case Is = "BH_ISUETM"
                    ' The value is trimmed and assigned without a cut to vari_length.
                    Print_Text = Trim(dr("isuedate"))

                Case Is = "BF_VOUCHERTOTALDEBIT"
                    Dim ManTotal As Double = 0.0
                    ' The debit column is summed across every voucher row, not only row 0. The
                    ' result is then formatted to vari_deci places.
                    For Each dr1 As DataRow In myDtVch.Rows
                        ManTotal = ManTotal + dr1.Item("debit")
                    Next
                    Print_Text = Format(ManTotal, "0." & StrDup(vari_deci, "0"))

                Case Is = "BF_VOUCHERTOTALCREDIT"
                    Dim ManTotal As Double = 0.0
                    For Each dr1 As DataRow In myDtVch.Rows
                        ManTotal = ManTotal + dr1.Item("credit")
                    Next
                    Print_Text = Format(ManTotal, "0." & StrDup(vari_deci, "0"))

                Case Is = "BF_VOUCHERTOTAL"
                    Dim manTD As Double = 0.0
                    Dim manTC As Double = 0.0
                    For Each dr1 As DataRow In myDtVch.Rows
                        manTD = manTD + dr1.Item("debit")
                        manTC = manTC + dr1.Item("credit")
                    Next

                    ' The total prints only when both sums agree at the printed decimals. Otherwise
                    ' the mismatch text goes out in the amount's place.
                    If Format(manTD, "0." & StrDup(vari_deci, "0")) = Format(manTC, "0." & StrDup(vari_deci, "0")) Then
                        Print_Text = Format(manTD, "0." & StrDup(vari_deci, "0"))
                    Else
                        Print_Text = "Debit Credit Mismatch"
                    End If


                Case Is = "BF_GTOTAL"
                    ' Only the first row's debit and credit are added here. On that row one side
                    ' is normally the amount.
                    Print_Text = Format(dr("debit") + dr("credit"), "0." & StrDup(vari_deci, "0"))
                Case Is = "CQ_GTOTAL"
                    Print_Text = Format(dr("debit") + dr("credit"), "0." & StrDup(vari_deci, "0"))
                    ' Asterisks are added on the left to fill the field width. For example,
                    ' "1250.00" (7 characters) at width 12 becomes "*****1250.00". Text already at
                    ' or over the width is left as it is.
                    If Len(Print_Text) < vari_length Then
                        Print_Text = StrDup(vari_length - Len(Print_Text), "*") & Print_Text
                    End If

                Case Is = "CQ_GTOTALWORD1"

                    Dim a As Integer
                    Dim strNumber() As String
                    Dim mNumber As Double

                    ' The amount is the first row's debit plus credit. It is converted to words
                    ' and split on single spaces, and then the first seven words are kept for line
                    ' one.
                    mNumber = Val(dr("debit") + dr("credit"))

                    Print_Text = Module5.AmountinWords(mNumber)
                    strNumber = Split(Print_Text, " ")
                    Print_Text = String.Empty

                    ' Words with indexes 0 to 6 are appended, each followed by a space. The loop
                    ' stops early once index 6 has been added.
                    For a = 0 To strNumber.Length - 1
                        Print_Text = Print_Text & strNumber(a) & " "
                        If a = 6 Then
                            Exit For
                        End If
                    Next
                    ' After Exit For, a stays at 6. So any text of more than seven words ends with a
                    ' hyphen. Shorter text ends the loop with a equal to the word count and gets
                    ' no hyphen.
                    If a < strNumber.Length - 1 Then
                        Print_Text = Trim(Print_Text) & "-"
                    Else
                        Print_Text = Trim(Print_Text)
                    End If


                Case Is = "CQ_GTOTALWORD2"
                    Dim a As Integer
                    Dim strNumber() As String
                    Dim mNumber As Double

                    mNumber = Val(dr("debit") + dr("credit"))
                    Print_Text = Module5.AmountinWords(mNumber)
                    strNumber = Split(Print_Text, " ")
                    Print_Text = String.Empty

                    ' Line two starts at word index 7, right where CQ_GTOTALWORD1 stops. For
                    ' example, ten words give words 7 to 9 here, and seven or fewer words leave
                    ' this line empty.
                    For a = 7 To strNumber.Length - 1
                        Print_Text = Print_Text & strNumber(a) & " "
                    Next
                    Print_Text = Trim(Print_Text)

                Case Is = "BF_TOTQTY"
                    ' The module-level totals are read here and not changed. Each net total
                    ' subtracts the matching return total, so sales of 12 and returns of 2 print
                    ' as 10 when vari_deci is 0.
                    Print_Text = Format(TOTQTY - TOTQTYret, "0." & StrDup(vari_deci, "0"))
                Case Is = "BF_TOTQTY1"
                    Print_Text = Format(TOTQTY1 - TOTQTY1ret, "0." & StrDup(vari_deci, "0"))

                Case Is = "BF_TOTQTY2"
                    Print_Text = Format(TOTQTY2 - TOTQTY2ret, "0." & StrDup(vari_deci, "0"))

                Case Is = "BF_TOTQTYFREE"
                    Print_Text = Format(TOTQTYFREE - TOTQTYFREERET, "0." & StrDup(vari_deci, "0"))

                Case Is = "BF_TOTQTYSALE"
                    ' The SALE and RET cases below print the gross sale and return totals on their
                    ' own, without netting them.
                    Print_Text = Format(TOTQTY, "0." & StrDup(vari_deci, "0"))
                Case Is = "BF_TOTQTY1SALE"
                    Print_Text = Format(TOTQTY1, "0." & StrDup(vari_deci, "0"))
                Case Is = "BF_TOTQTY2SALE"
                    Print_Text = Format(TOTQTY2, "0." & StrDup(vari_deci, "0"))
                Case Is = "BF_TOTQTYSALEFREE"
                    Print_Text = Format(TOTQTYFREE, "0." & StrDup(vari_deci, "0"))

                Case Is = "BF_TOTQTYRET"
                    Print_Text = Format(TOTQTYret, "0." & StrDup(vari_deci, "0"))
                Case Is = "BF_TOTQTY1RET"
                    Print_Text = Format(TOTQTY1ret, "0." & StrDup(vari_deci, "0"))
                Case Is = "BF_TOTQTY2RET"
                    Print_Text = Format(TOTQTY2ret, "0." & StrDup(vari_deci, "0"))
                Case Is = "BF_TOTQTYRETFREE"
                    Print_Text = Format(TOTQTYFREERET, "0." & StrDup(vari_deci, "0"))

                Case Is = "BF_EXASSV"
                    ' These cases print single tax columns from the first voucher row, each to
                    ' vari_deci places.
                    Print_Text = Format(dr("assval"), "0." & StrDup(vari_deci, "0"))
                Case Is = "BF_EXBEDP"
                    Print_Text = Format(dr("bedp"), "0." & StrDup(vari_deci, "0"))
                Case Is = "BF_EXCESSP"
                    Print_Text = Format(dr("ecessp"), "0." & StrDup(vari_deci, "0"))
                Case Is = "BF_EXHCESSP"
                    Print_Text = Format(dr("hecessp"), "0." & StrDup(vari_deci, "0"))

                Case Is = "BF_EXBEDA"
                    Print_Text = Format(dr("beda"), "0." & StrDup(vari_deci, "0"))
                Case Is = "BF_EXCESSA"
                    Print_Text = Format(dr("ecessa"), "0." & StrDup(vari_deci, "0"))
                Case Is = "BF_EXHCESSA"
                    Print_Text = Format(dr("hecessa"), "0." & StrDup(vari_deci, "0"))

                Case Is = "BF_EXTOTA"
                    ' The three duty amounts are summed before formatting. BF_TAXEXI also adds
                    ' taxamo.
                    Print_Text = Format(dr("beda") + dr("ecessa") + dr("hecessa"), "0." & StrDup(vari_deci, "0"))
                Case Is = "BF_TAXEXI"
                    Print_Text = Format(dr("taxamo") + dr("beda") + dr("ecessa") + dr("hecessa"), "0." & StrDup(vari_deci, "0"))

                Case Is = "BF_TOTRATEAxQTY"
                    ' These read module-level rate-times-quantity and MRP-times-quantity totals.
                    Print_Text = Format(rateaXqty, "0." & StrDup(vari_deci, "0"))
                Case Is = "BF_TOTMRPxQTY"
                    Print_Text = Format(mrpXqty, "0." & StrDup(vari_deci, "0"))
                Case Is = "BF_TOTMRPxQTYFREE"
                    Print_Text = Format(mrpXqtyfree, "0." & StrDup(vari_deci, "0"))

                Case Is = "BF_SAVING"
                    ' The saving is the MRP total minus final plus cash. For example, an MRP total
                    ' of 1200 with final 1000 and cash 0 prints 200.00 when vari_deci is 2.
                    Print_Text = Format(mrpXqty - Val(dr("final") + dr("cash")), "0." & StrDup(vari_deci, "0"))
                Case Is = "BH_ENTRYBYUSER"
                    ' The stored entry and edit user values pass through DecryptData, and a null
                    ' value is first turned into empty text.
                    Print_Text = DecryptData(dr("ceby") & String.Empty)
                Case Is = "BH_EDITBYUSER"
                    Print_Text = DecryptData(dr("cmby") & String.Empty)
                Case Is = "BH_CURRENTUSER"
                    ' The logged-in user's name is printed as it stands, with no cut.
                    Print_Text = currentuserNAME
                Case Else
                    Try
                        ' Any other name is looked up through variAble. A failure prints empty
                        ' silently, without reaching the outer catch or its message box.
                        Print_Text = variAble(vari_name)
                    Catch ex As Exception
                        Print_Text = ""
                    End Try

            End Select

        Catch ex As Exception
            ' Any failure in a case lands here and names the variable. Print_Text is then
            ' cleared so the field prints empty.
            Print_Text = ""
            MsgBox("Some problems found in Variable " & vari_name)
        End Try
    End Sub

End Module
