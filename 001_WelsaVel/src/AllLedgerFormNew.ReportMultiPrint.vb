' Builds one combined ledger report from the accounts ticked in the DGV grid, then previews,
' prints or exports it. For each ticked account, Report_MultiPrint reads its vouchers over a date
' range and appends rows to the form-level repDt table: name, address and date headers, an
' optional opening row, entry rows carrying a running balance, optional narration rows, then a
' line row, a total row and an optional page break. Each row's kind is tagged in the "tp" column.
' The method shares form-level state (repDt, BAL, Old_Opening, Old_Opntype, sno, rowPerPage, the
' page and carry counters) with GetOpening and the PrintPage handler Print_Ledger_MultiPrint, so
' all of it must be set before the document is previewed or printed.
Imports System.Drawing.Printing
Imports WelsaVel.Common.cmbProductSelector
Imports Newtonsoft.Json
Imports System.Drawing.Text

Partial Public Class AllLedgerFormNew
    Inherits Form

    ''' <summary>
    ''' pp picks the output: "VIEW" opens the preview form, "PRINT" sends the document straight to
    ''' the printer, and any other value is passed on to ReportExport_MULTI.
    ''' </summary>
    Public Sub Report_MultiPrint(pp As String)
        'Convert Multiple Report into DataTable
        Dim pd As New PrintDocument
        Dim sql As String = String.Empty
        Dim dts As DataTable


        ' sno and rowPerPage are form-level values, reset here before the print handler reads
        ' them; rowPerPage also drives the page count worked out after the loop.
        sno = 0
        rowPerPage = 47
        ' The handler is attached before any page is drawn, so each page rendered from pd comes
        ' from Print_Ledger_MultiPrint reading the rows built below.
        AddHandler pd.PrintPage, AddressOf Print_Ledger_MultiPrint

        ' repDt is rebuilt on every call, so an earlier report never leaks in. Only colDate is
        ' typed; every other column holds strings, so amounts are stored as already formatted
        ' text. Later writes such as "coladd1" still resolve because DataTable column lookup falls
        ' back to a case-insensitive match.
        repDt = New DataTable
        repDt.Columns.Add("colPcode1")
        repDt.Columns.Add("colID")
        repDt.Columns.Add("colDate", GetType(Date))
        repDt.Columns.Add("colType")
        repDt.Columns.Add("colGene1")
        repDt.Columns.Add("colName")
        repDt.Columns.Add("colDebit")
        repDt.Columns.Add("colCredit")
        repDt.Columns.Add("colbaltype")
        repDt.Columns.Add("colVoucher")
        repDt.Columns.Add("colVchNo")
        repDt.Columns.Add("colbook")
        repDt.Columns.Add("colTyp")
        repDt.Columns.Add("colRem1")
        repDt.Columns.Add("colRem2")
        repDt.Columns.Add("colBillNo")
        repDt.Columns.Add("colPname1")
        repDt.Columns.Add("colAdd1")
        repDt.Columns.Add("colAdd2")
        repDt.Columns.Add("colCity")
        repDt.Columns.Add("colContact")
        repDt.Columns.Add("colPhone")
        repDt.Columns.Add("colTin")
        repDt.Columns.Add("newRem")
        repDt.Columns.Add("eno")
        repDt.Columns.Add("expanded")
        repDt.Columns.Add("canExpanded")
        repDt.Columns.Add("seno")
        repDt.Columns.Add("ceby")
        repDt.Columns.Add("cdt")
        repDt.Columns.Add("cmby")
        repDt.Columns.Add("mdt")
        repDt.Columns.Add("LedType")
        repDt.Columns.Add("tp")

        ' One connection is shared by the queries for every ticked account and is closed after the
        ' loop.
        Dim cn As New OleDb.OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        For Each DR As DataGridViewRow In DGV.Rows
            ' Only rows whose "check" cell is True are reported; a DBNull check cell counts as
            ' unticked.
            If Not IsDBNull(DR.Cells("check").Value) AndAlso DR.Cells("check").Value = True Then

                ' The balance and per-account totals are reset for each account so that figures
                ' never carry from one ledger into the next.
                BAL = 0
                myDebit = 0
                myCredit = 0 : myBalance = 0
                Dim cmd1 As New OleDb.OleDbCommand
                cmd1.Connection = cn
                Dim PDTFrom As Date
                ' A blank "datefrom" falls back to financialyearfrom, and a blank "dateto" falls
                ' back to myDateUpTo.
                If Not IsDBNull(DR.Cells("datefrom").Value) Then
                    PDTFrom = Convert.ToDateTime(DR.Cells("datefrom").Value)
                Else
                    PDTFrom = financialyearfrom
                End If
                ' OleDb binds "?" placeholders by position, not by name, so the three AddWithValue
                ' calls must stay in the order pcode, from date, to date. The join to ledgername
                ' through pcode1 supplies the other party's name and code, and entries marked pdc
                ' = 'Y' are left out.
                cmd1.CommandText = "select v.pcode,v.pcode1,v.e_date,v.voucher,v.vchno,v.book,v.Remark,v.type,v.Debit,v.Credit,v.REMARK1,v.ceby,v.cdt,v.cmby,v.mdt,v.eno,v.gene1,l.lname,L.Scode from ledgername l,vouchers v  WHERE v.pcode=? AND v.e_Date>=? AND v.e_Date<=? and l.id=v.pcode1  AND (v.pdc is null or v.pdc<>'Y') "

                ' Entries are sorted by calendar day, ignoring any time part, then by voucher
                ' number and remark, so the running balance follows that order.
                cmd1.CommandText = cmd1.CommandText & " ORDER BY year(v.e_date),month(v.e_date),day(v.e_date),v.vchno, v.remark"
                cmd1.Parameters.AddWithValue("@pcode", DR.Cells("id").Value)
                cmd1.Parameters.AddWithValue("@fd", PDTFrom)
                Dim PDT_Uptodate As Date
                If Not IsDBNull(DR.Cells("dateto").Value) Then
                    PDT_Uptodate = Convert.ToDateTime(DR.Cells("dateto").Value)
                Else
                    PDT_Uptodate = myDateUpTo
                End If
                cmd1.Parameters.AddWithValue("@td", PDT_Uptodate)
                Dim da1 As New OleDb.OleDbDataAdapter(cmd1)
                Dim dt1 As New DataTable
                da1.Fill(dt1)


                ' An account with no vouchers in its range adds no rows at all, not even headers.
                If dt1.Rows.Count > 0 Then
                    ' startRow marks where this account's rows begin, so the whole block can be
                    ' removed later if its totals come out zero.
                    Dim startRow As Integer = repDt.Rows.Count
                    repDt.Rows.Add()
                    Dim rowMaster As DataRow = repDt.Rows(repDt.Rows.Count - 1)
                    rowMaster.Item("colName") = DR.Cells("lname").Value
                    rowMaster.Item("coladd1") = DR.Cells("add").Value
                    rowMaster.Item("coladd2") = DR.Cells("add1").Value
                    rowMaster.Item("colcity") = DR.Cells("city").Value

                    rowMaster.Item("tp") = "name"

                    'add address line 
                    repDt.Rows.Add()
                    rowMaster = repDt.Rows(repDt.Rows.Count - 1)

                    rowMaster.Item("colName") = DR.Cells("lname").Value
                    rowMaster.Item("coladd1") = DR.Cells("add").Value
                    rowMaster.Item("coladd2") = DR.Cells("add1").Value
                    rowMaster.Item("colcity") = DR.Cells("city").Value

                    ' The address row joins the three address cells into newrem, separated by
                    ' single spaces.
                    rowMaster.Item("newrem") = DR.Cells("add").Value & " " & DR.Cells("add1").Value & " " & DR.Cells("city").Value
                    rowMaster.Item("tp") = "address"

                    'ADD FROM DATE
                    repDt.Rows.Add()
                    rowMaster = repDt.Rows(repDt.Rows.Count - 1)
                    ' Shows the range actually queried, including any defaults chosen above, for
                    ' example "From 01-Apr-2023   To 31-Mar-2024".
                    rowMaster.Item("newrem") = "From " & Format(PDTFrom, "dd-MMM-yyyy") & "   To " & Format(PDT_Uptodate, "dd-MMM-yyyy")
                    rowMaster.Item("tp") = "date"

                    ' myOpening and myOpType are copied from the grid before GetOpening runs, and
                    ' Old_Opening and Old_Opntype are read only after that call.
                    myOpening = DR.Cells("OPENING").Value
                    myOpType = DR.Cells("optype").Value
                    GetOpening(DR.Cells("id").Value, PDTFrom)
                    ' i counts every fetched entry, including skipped ones, so seno = i - 1 is the
                    ' entry's zero-based position in dt1; the third fetched entry gets seno 2.
                    i = 1
                    ' An opening row is added only for a positive Old_Opening. The amount goes in
                    ' the debit or credit column according to its side, and "-" goes in the other.
                    If Old_Opening > 0 Then
                        'Adding Opening as first row
                        repDt.Rows.Add()
                        With repDt.Rows(repDt.Rows.Count - 1)
                            .Item("colPcode1") = "opening"

                            .Item("colDate") = PDTFrom.Date
                            .Item("colType") = "Opng"
                            .Item("colGene1") = ""
                            .Item("colName") = "OPENING BALANCE"
                            ' newRem copies the colName value set just above ("OPENING BALANCE").
                            .Item("newRem") = repDt.Rows(repDt.Rows.Count - 1).Item("colName")
                            .Item("colDebit") = IIf(Old_Opntype = "Dr", Format(Old_Opening, "0." & New String("0", Setting.Deci)), "-")
                            .Item("colCredit") = IIf(Old_Opntype = "Cr", Format(Old_Opening, "0." & New String("0", Setting.Deci)), "-")

                            .Item("colbaltype") = Format(Old_Opening, "0." & New String("0", Setting.Deci)) & " " & Trim(Old_Opntype)
                            .Item("colID") = "opening"
                            .Item("colVoucher") = "opening"
                            .Item("colVchNo") = ""
                            .Item("colbook") = "opening"
                            .Item("LedType") = "datewise"
                            .Item("tp") = "item"
                        End With

                    End If
                    Dim a7 As String = String.Empty
                    Dim a8 As String = String.Empty
                    Dim colDebit As Double = 0
                    Dim colCredit As Double = 0
                    ' firstKept makes the first kept entry start from Old_Opening; later entries
                    ' build on the magnitude of BAL.
                    Dim firstKept As Boolean = True
                    ' openType keeps the opening side for the total row, because Old_Opntype is
                    ' overwritten as the balance flips.
                    Dim openType As String = Old_Opntype
                    For Each DR1 As DataRow In dt1.Rows
                        ' When Setting.ZeroBill is "N", sale-book ("S") entries with zero debit
                        ' and credit are skipped. Skipped entries change neither the balance nor
                        ' the totals, but i still advances.
                        If Setting.ZeroBill = "N" And DR1("book").ToString = "S" And DR1("debit").ToString = 0 And DR1("credit").ToString = 0 Then
                        Else
                            repDt.Rows.Add()
                            ' BAL holds the size of the running balance and Old_Opntype its side.
                            ' With an opening of 500 Dr and a credit of 800, BAL = 500 + 0 - 800 =
                            ' -300, so the side flips to Cr and the row shows "300.00 Cr". The
                            ' first kept entry starts from Old_Opening. Any side other than
                            ' "Dr" is handled as Cr.
                            If Old_Opntype = "Dr" And firstKept Then
                                BAL = Val(Old_Opening) + Val(DR1("debit").ToString) - Val(DR1("credit").ToString)

                                If BAL < 0 Then
                                    Old_Opntype = "Cr"
                                Else
                                    Old_Opntype = "Dr"
                                End If
                            ElseIf Old_Opntype = "Cr" And firstKept Then
                                BAL = Val(Old_Opening) + Val(DR1("credit").ToString) - Val(DR1("debit").ToString)

                                If BAL < 0 Then
                                    Old_Opntype = "Dr"
                                Else
                                    Old_Opntype = "Cr"
                                End If
                            Else
                                ' Later entries work the same way from the magnitude of BAL.
                                ' Continuing the example above, 300 Cr followed by a debit of 100
                                ' gives 300 + 0 - 100 = 200, which stays Cr.
                                If Old_Opntype = "Dr" Then
                                    BAL = Math.Abs(BAL) + Val(DR1("debit").ToString) - Val(DR1("credit").ToString)
                                    If BAL < 0 Then
                                        Old_Opntype = "Cr"
                                    Else
                                        Old_Opntype = "Dr"
                                    End If
                                Else
                                    BAL = Math.Abs(BAL) + Val(DR1("credit").ToString) - Val(DR1("debit").ToString)

                                    If BAL < 0 Then
                                        Old_Opntype = "Dr"
                                    Else
                                        Old_Opntype = "Cr"
                                    End If

                                End If
                            End If

                            ' myDebit and myCredit add up the same amounts as colDebit and
                            ' colCredit below. myBalance and myBalType end up holding the last
                            ' kept entry's balance and side.
                            myDebit = myDebit + DR1("DEBIT")
                            myCredit = myCredit + DR1("credit")
                            myBalance = Math.Abs(BAL)
                            myBalType = Old_Opntype
                            firstKept = False

                            ' The short label is picked by an exact match on both the book and the
                            ' Type strings. Several Type codes begin with a space, so " C" and "C"
                            ' do not match each other. Any pair not listed gives an empty label.
                            If DR1("book").ToString = "F" Then
                                string_listitem = "FEES "

                            ElseIf DR1("book").ToString = "J" And DR1("Type").ToString = "B" Then
                                string_listitem = "Brks "

                            ElseIf DR1("book").ToString = "R" And DR1("Type").ToString = " C" Then
                                string_listitem = "Rcpt "

                            ElseIf DR1("book").ToString = "P" And DR1("Type").ToString = " G" Then
                                string_listitem = "Pymt "

                            ElseIf DR1("book").ToString = "J" And DR1("Type").ToString = " Z" Then
                                string_listitem = "Jrnl "

                            ElseIf DR1("book").ToString = "J" And DR1("Type").ToString = "YZ" Then
                                string_listitem = "Jrnl "
                            ElseIf DR1("book").ToString = "J" And DR1("Type").ToString = "Y" Then
                                string_listitem = "Jrnl "
                            ElseIf DR1("book").ToString = "C" And DR1("Type").ToString = " D" Then
                                string_listitem = "Cont "
                            ElseIf DR1("book").ToString = "D" And DR1("Type").ToString = " B" Then
                                string_listitem = "D/N  "
                            ElseIf DR1("book").ToString = "E" And DR1("Type").ToString = " F" Then
                                string_listitem = "C/N  "
                            ElseIf DR1("book").ToString = "S" And DR1("Type").ToString = " A" Then
                                string_listitem = "Sale "
                            ElseIf DR1("book").ToString = "A" And DR1("Type").ToString = " E" Then
                                string_listitem = "Purc "
                            ElseIf DR1("book").ToString = "S" And DR1("Type").ToString = "YA" Then
                                string_listitem = "Sale "
                            ElseIf DR1("book").ToString = "S" And DR1("Type").ToString = "Y" Then
                                string_listitem = "Sale "
                            ElseIf DR1("book").ToString = "A" And DR1("Type").ToString = "YE" Then
                                string_listitem = "Purc "
                            ElseIf DR1("book").ToString = "D" And DR1("Type").ToString = "YB" Then
                                string_listitem = "D/N  "
                            ElseIf DR1("book").ToString = "E" And DR1("Type").ToString = "YF" Then
                                string_listitem = "C/N  "
                            ElseIf DR1("book").ToString = "L" And DR1("Type").ToString = "YA" Then
                                string_listitem = "Issu "
                            ElseIf DR1("book").ToString = "K" And DR1("Type").ToString = "YA" Then
                                string_listitem = "Recv "
                            Else
                                string_listitem = ""
                            End If

                            If IsDBNull(DR1("REMARK").ToString) Then
                                a7 = ""
                            Else
                                a7 = Trim(DR1("REMARK").ToString)
                            End If
                            ' a8 gets a leading comma only when a7 has text and REMARK1 is not
                            ' blank. With a7 "INV5" and REMARK1 "cash", a8 is ",cash", and voucher
                            ' 12 shows as "12 INV5,cash". With a7 empty, a8 is REMARK1 trimmed,
                            ' without a comma.
                            If IsDBNull(DR1("REMARK1")) Then
                                a8 = ""
                            Else
                                If a7.Length > 0 Then
                                    If Trim(DR1("REMARK1")).Length > 0 Then
                                        a8 = "," & Trim(DR1("REMARK1").ToString)
                                    Else
                                        a8 = ""
                                    End If
                                Else
                                    a8 = Trim(DR1("REMARK1").ToString)
                                End If

                            End If

                            ' rowMaster is pointed at the entry row added above. The writes below,
                            ' up to seno, go to this row even after a narration row has been
                            ' appended.
                            rowMaster = repDt.Rows(repDt.Rows.Count - 1)
                            rowMaster.Item("tp") = "item"
                            rowMaster.Item("colPcode1") = DR1("pcode1")
                            rowMaster.Item("colDate") = Convert.ToDateTime(DR1("E_Date")).Date
                            rowMaster.Item("colType") = string_listitem
                            rowMaster.Item("colGene1") = DR1("gene1") & String.Empty
                            ' For a company type containing "PETROL PUMP" and an ordno starting
                            ' with "C6", a8 is left out of the name. In every case, a sale of book
                            ' "S" and type "YA" gets " Bill No. " placed between the voucher
                            ' number and a7.
                            If InStr(comptype, "PETROL PUMP") > 0 And Mid(DR.Cells("ordno").Value & String.Empty, 1, 2) = "C6" Then
                                If DR1("book") = "S" And DR1("type") = "YA" Then
                                    rowMaster.Item("colName") = Trim(DR1("vchno") & " Bill No. " & a7)
                                Else
                                    rowMaster.Item("colName") = Trim(DR1("vchno") & " " & a7)
                                End If
                            Else
                                If DR1("book") = "S" And DR1("type") = "YA" Then
                                    rowMaster.Item("colName") = Trim(DR1("vchno") & " Bill No. " & a7 & a8)
                                Else
                                    rowMaster.Item("colName") = Trim(DR1("vchno") & " " & a7 & a8)

                                End If
                            End If

                            rowMaster.Item("colRem1") = a7
                            rowMaster.Item("colRem2") = a8
                            rowMaster.Item("colBillNo") = DR1("REMARK") & String.Empty
                            ' A zero amount shows as "-". Otherwise the amount is formatted to
                            ' Setting.Deci decimals; with Deci 2 the pattern is "0.00", so 1234.5
                            ' shows as "1234.50".
                            rowMaster.Item("colDebit") = IIf(DR1("debit") = 0, "-", Format(DR1("debit"), "0." & New String("0", Setting.Deci)))
                            rowMaster.Item("colCredit") = IIf(DR1("credit") = 0, "-", Format(DR1("credit"), "0." & New String("0", Setting.Deci)))
                            ' The balance column shows the magnitude of BAL followed by its side,
                            ' for example "300.00 Cr".
                            rowMaster.Item("colbaltype") = Format(Math.Abs(BAL), "0." & New String("0", Setting.Deci)) & " " & Trim(Old_Opntype)
                            colDebit += Val(DR1("debit"))
                            colCredit += Val(DR1("credit"))
                            rowMaster.Item("colID") = DR1("voucher")
                            rowMaster.Item("colVoucher") = DR1("voucher")
                            If IsDBNull(DR1("vchno")) = False Then
                                rowMaster.Item("colVchno") = DR1("vchNO")

                            Else

                                rowMaster.Item("colVchno") = ""
                            End If
                            rowMaster.Item("colbook") = DR1("book")

                            rowMaster.Item("colTyp") = DR1("type")
                            rowMaster.Item("colPname1") = DR1("lname")
                            ' The ledger's scode is put in front of newRem only when ledger codes
                            ' are asked for ("Y" or "S") and are also turned on for ledgers.
                            If (Setting.AskLedgerCode = "Y" Or Setting.AskLedgerCode = "S") And Setting.LedgerCodeInLedger = "Y" Then
                                rowMaster.Item("newRem") = Trim(DR1("scode") & String.Empty) & "-" & Trim(DR1("lname") & " " & rowMaster.Item("colVchNo") & " " & rowMaster.Item("colName"))
                            Else
                                rowMaster.Item("newRem") = Trim(DR1("lname") & " " & rowMaster.Item("colVchNo") & " " & rowMaster.Item("colName"))
                            End If
                            rowMaster.Item("LedType") = "datewise"
                            rowMaster.Item("ceby") = DR1("ceby")
                            rowMaster.Item("cdt") = DR1("cdt")
                            rowMaster.Item("cmby") = DR1("cmby")
                            rowMaster.Item("mdt") = DR1("mdt")
                            rowMaster.Item("eno") = DR1("eno")
                            ' canExpanded and Expanded hold the strings "YES" and "NO", not
                            ' Booleans.
                            rowMaster.Item("canExpanded") = "YES"
                            rowMaster.Item("Expanded") = "NO"
                            ' In "Head + Narration" style, a "remark" row repeats the entry's name
                            ' text directly under it, using the same petrol pump and bill number
                            ' rules as above.
                            If txtStyle.Text = "Head + Narration" Then
                                'Adding Narraation as next row
                                repDt.Rows.Add()
                                With repDt.Rows(repDt.Rows.Count - 1)
                                    If InStr(comptype, "PETROL PUMP") > 0 And Mid(DR.Cells("ordno").Value & String.Empty, 1, 2) = "C6" Then
                                        If DR1("book") = "S" And DR1("type") = "YA" Then
                                            .Item("colName") = Trim(DR1("vchno") & " Bill No. " & a7)
                                        Else
                                            .Item("colName") = Trim(DR1("vchno") & " " & a7)
                                        End If
                                    Else
                                        If DR1("book") = "S" And DR1("type") = "YA" Then
                                            .Item("colName") = Trim(DR1("vchno") & " Bill No. " & a7 & a8)
                                        Else
                                            .Item("colName") = Trim(DR1("vchno") & " " & a7 & a8)
                                        End If
                                    End If

                                    .Item("tp") = "remark"

                                End With
                            End If
                            ' rowMaster still refers to the entry row here, not to the narration
                            ' row just added.
                            rowMaster.Item("seno") = i - 1
                            Dim r As Integer = DGV.Rows.Count - 1

                        End If
                        i = i + 1

                    Next

                    ' An account whose fetched entries total zero on both sides is dropped. Rows
                    ' added after the name, address and date rows are removed first, and the
                    ' three removals then take off those header rows.
                    If colDebit = 0 And colCredit = 0 Then
                        ' For example, with startRow 10 and rows 10 to 20 added, the loop removes
                        ' rows until the count is 13 and the three removals bring it back to 10.
                        ' The opening row goes too, so an account with an opening balance but no
                        ' movements is still dropped.
                        Do While repDt.Rows.Count > startRow + 3
                            repDt.Rows.RemoveAt(repDt.Rows.Count - 1)
                        Loop
                        repDt.Rows.RemoveAt(repDt.Rows.Count - 1)
                        repDt.Rows.RemoveAt(repDt.Rows.Count - 1)
                        repDt.Rows.RemoveAt(repDt.Rows.Count - 1)
                    Else
                        'filter no record no print
                        repDt.Rows.Add()
                        ' The "line" row carries no data apart from its tp tag.
                        repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "line"

                        repDt.Rows.Add()

                        With repDt.Rows(repDt.Rows.Count - 1)
                            ' The total row shows the opening with its original side (openType),
                            ' the debit and credit totals of the kept entries, and the closing
                            ' balance. Opening 500 Dr with one credit of 800 gives "500.00 Dr",
                            ' "-", "800.00" and "300.00 Cr".
                            .Item("colBillNo") = IIf(Old_Opening = 0, "-", Format(Old_Opening, "0." & New String("0", Setting.Deci))) & " " & openType
                            .Item("colDebit") = IIf(colDebit = 0, "-", Format(colDebit, "0." & New String("0", Setting.Deci)))
                            .Item("colCredit") = IIf(colCredit = 0, "-", Format(colCredit, "0." & New String("0", Setting.Deci)))

                            .Item("colbaltype") = Format(Math.Abs(BAL), "0." & New String("0", Setting.Deci)) & " " & Trim(Old_Opntype)
                            .Item("tp") = "total"
                        End With
                        ' A "pagebreak" row is added after each account only when txtMultiContinue
                        ' holds exactly "SEPERATE".
                        If txtMultiContinue.Text = "SEPERATE" Then
                            repDt.Rows.Add()
                            repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "pagebreak"

                        End If

                    End If

                End If

            End If

        Next


        cn.Close()
        totalRows = repDt.Rows.Count
        ' totalPage is first the ceiling of totalRows / rowPerPage. Then one row is added for
        ' every page after the first, and the ceiling is taken again. With 94 rows: 2 pages, then
        ' 95 rows, then 3 pages. With 100 rows: 3 pages, then 102 rows, still 3 pages.
        totalPage = Int(totalRows / rowPerPage)
        If totalPage * rowPerPage < totalRows Then
            totalPage = totalPage + 1
        End If
        totalRows = totalRows + totalPage - 1
        totalPage = Int(totalRows / rowPerPage)
        If totalPage * rowPerPage < totalRows Then
            totalPage = totalPage + 1
        End If
        ' The page and carry counters are reset here, so each preview or print run of the handler
        ' starts at the first row with zero carried totals.
        curPage = 1
        curRow = 0
        carrDebit = 0
        carrCredit = 0
        carrBalance = 0

        ' When no account produced rows, only a message is shown, and pd is never previewed or
        ' printed.
        If repDt.Rows.Count > 0 Then
            If pp = "VIEW" Then
                ' The calling form stays disabled while the preview is open. FromForm and
                ' FromFormFocus are set on the preview form after it is shown, and the document is
                ' attached last, once every value the handler reads is in place.
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV
                PrintPriviewForm.PrintPreviewControl1.Document = pd
            ElseIf pp = "PRINT" Then
                pd.DocumentName = "AllLedgers"
                pd.Print()
            Else
                ' Any other pp value is handed to ReportExport_MULTI after repDt and the page
                ' counts have been built.
                ReportExport_MULTI(pp)
            End If
        Else
            MsgBox("No record found")
        End If

    End Sub
End Class
