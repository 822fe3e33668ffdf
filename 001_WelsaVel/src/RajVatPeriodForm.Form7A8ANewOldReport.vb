' Builds the VAT Form 7A or 8A party-wise report for the chosen date range and sends it to
' preview, printer, export, email or SMS. It selects vouchers by book and type, looks up the
' paired ledger codes in supportall (scode for the amount, tcode for the tax), and keeps only
' vouchers that post to one of those ledgers. For each party it then totals amount and tax over
' its vouchers, negating returns. Parties are split into a part with a TIN and a part without; 7A
' also fills a third part through Report_RajVat_7A_NEW_CENTRAL_PURCHASE. The page counts,
' repDt_I/II/III and the reset cursors are shared form state that the print handlers read.
Imports System.Data.OleDb
Imports Microsoft.AspNetCore.SignalR.Client
Imports WelsaVel.AI
Imports WelsaVel.GetLedgerBalanceData
Imports MimeKit
Imports System.Net.Mail
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports Newtonsoft.Json
Imports TaxProEInvoice.API
Imports TaxProEInvoice.API.EInvoiceRequestModel
Imports WelsaVel.WhatappApi
Imports System.Data.SqlClient
Imports WelsaVel.EInvoiceModule

Partial Public Class RajVatPeriodForm
    Inherits Form

    ''' <summary>
    ''' pp picks the output: "view", "print", "excel", "email" or "sms". "wp" and any other value
    ''' build the tables and return with no output.
    ''' </summary>
    Sub Report_RajVat_7A_8A_NEW_OLD(ByVal pp As String)

        Dim prnDoc As New Printing.PrintDocument
        Dim sql As String = String.Empty
        ' Resets the shared part marker to "1" so each run starts from the first part.
        part = "1"
        ' One row per party, with every column held as text; amount and tax are stored as
        ' formatted strings and read back with Val.
        repDt = New DataTable
        repDt.Columns.Add("vcn")
        repDt.Columns.Add("date")
        repDt.Columns.Add("lname")
        repDt.Columns.Add("city")
        repDt.Columns.Add("tin")
        repDt.Columns.Add("amount")
        repDt.Columns.Add("tax")
        repDt.Columns.Add("tp")
        repDt.Columns.Add("status")
        repDt.Columns.Add("form")
        repDt.Columns.Add("mobile")

        ' If myForm matches neither name, no PrintPage handler is attached and no book or type
        ' filter is added below.
        If myForm = "VAT Form 08 A NEW" Then
            AddHandler prnDoc.PrintPage, AddressOf Report_RajVat_8A_NEW_Print
        ElseIf myForm = "VAT Form 07 A NEW" Then
            AddHandler prnDoc.PrintPage, AddressOf Report_RajVat_7A_NEW_Print
        End If
        ' The part page counts below are derived from this figure.
        rowPerPage = 30
        ' The two ? placeholders are positional, so the parameters must be added in this order:
        ' repDateFrom first, then repDateTo.
        sql = "select v.voucher,v.pcode from VOUCHERS as v,ledgername as l where l.id=v.pcode and (v.e_date>=? AND v.e_Date<=?) "


        ' 8A takes books S/E with types YA, A, YF and F; 7A takes books A/D with types YE, E, YB
        ' and B. The leading-space codes are matched exactly.
        If myForm = "VAT Form 08 A NEW" Then
            sql = sql & " and (v.book='S' or v.book='E') "
            sql = sql & " and (v.type='YA' or v.type=' A' or v.type='YF' or v.type=' F') "
        ElseIf myForm = "VAT Form 07 A NEW" Then
            sql = sql & " and (v.book='A' OR v.book='D') "
            sql = sql & " and (v.type='YE' or v.type=' E' OR v.type='YB' or v.type=' B') "
        End If
        ' txtTin narrows the result to parties with or without a stno; any other text keeps both.
        If txtTin.Text = "WITH TIN ONLY" Then
            sql = sql & " and L.stno<>'' "
        ElseIf txtTin.Text = "WITHOUT TIN ONLY" Then
            sql = sql & " and L.stno=''  "
        End If
        ' Grouping leaves one row per voucher and party pair, however many lines the voucher has.
        sql = sql & " group by v.voucher,v.pcode "


        Dim source_cn As New OleDbConnection
        source_cn.ConnectionString = connectionString
        source_cn.Open()
        Dim source_cmd As New OleDbCommand
        source_cmd.Connection = source_cn
        source_cmd.CommandText = sql
        source_cmd.Parameters.AddWithValue("@df", repDateFrom)
        source_cmd.Parameters.AddWithValue("@dt", repDateTo)
        repDa = New OleDbDataAdapter(source_cmd)
        repDs = New DataSet
        repDa.Fill(repDs, "mdis")
        Dim tot As Dictionary(Of String, Double) = New Dictionary(Of String, Double)
        Dim taxType As Dictionary(Of String, Double) = New Dictionary(Of String, Double)
        Dim taxType_LedID As Dictionary(Of String, Double) = New Dictionary(Of String, Double)
        If repDs.Tables("mdis").Rows.Count > 0 Then
            Dim tmpLedCode As String = String.Empty
            Dim tmpVcnList As String = String.Empty
            ' Builds a comma list of distinct voucher numbers, such as "101,102,105", and trims
            ' the trailing comma. Field(Of Double) needs the voucher column to be numeric.
            Dim vcn = From p In repDs.Tables("mdis") Group By voucher = p.Field(Of Double)("voucher") Into g = Group Select voucher
            For Each r In vcn
                tmpVcnList = tmpVcnList & r & ","
            Next
            If tmpVcnList.Length > 0 Then
                tmpVcnList = Mid(tmpVcnList, 1, Len(tmpVcnList) - 1)
            End If

            ' Party codes are quoted with inner single quotes doubled so they fit inside the SQL
            ' literal; for example, O'Neil becomes 'O''Neil'.
            Dim ac = From p In repDs.Tables("mdis") Group By pcode = p.Field(Of String)("pcode") Into g = Group Select pcode
            For Each r In ac
                tmpLedCode = tmpLedCode & "'" & Replace(r, "'", "''") & "',"
            Next
            If tmpLedCode.Length > 0 Then
                tmpLedCode = Mid(tmpLedCode, 1, Len(tmpLedCode) - 1)
            End If

            source_cmd = New OleDbCommand
            source_cmd.Connection = source_cn
            ' Finds the supportall rows whose scode or tcode is one of these parties, with tax
            ' above zero and a type starting with T. The sgcode filter is J62 for 8A and J52 for
            ' 7A.
            source_cmd.CommandText = "select * from supportall where (scode in (" & tmpLedCode & ") or tcode in (" & tmpLedCode & ")) and tax>0 and left(type,1)='T' "
            If myForm = "VAT Form 08 A NEW" Then
                source_cmd.CommandText = source_cmd.CommandText & " and sgcode='J62' "
            ElseIf myForm = "VAT Form 07 A NEW" Then
                source_cmd.CommandText = source_cmd.CommandText & " and sgcode='J52' "
            End If
            source_cmd.CommandText = source_cmd.CommandText & " order by tax"
            repDa = New OleDbDataAdapter(source_cmd)
            sdt = New DataTable
            repDa.Fill(sdt)
            If sdt.Rows.Count > 0 Then
                Dim tmpS As String = String.Empty
                Dim tmpC As String = String.Empty
                For Each r As DataRow In sdt.Rows
                    ' tmpS collects the scode ledgers, whose postings count as amount, and tmpC
                    ' the tcode ledgers, whose postings count as tax. Repeated codes are harmless
                    ' inside an IN list.
                    tmpS = tmpS & "'" & Replace(r("scode") & String.Empty, "'", "''") & "',"
                    tmpC = tmpC & "'" & Replace(r("tcode") & String.Empty, "'", "''") & "',"
                Next
                If tmpS.Length > 0 Then
                    tmpS = Mid(tmpS, 1, Len(tmpS) - 1)
                End If
                If tmpC.Length > 0 Then
                    tmpC = Mid(tmpC, 1, Len(tmpC) - 1)
                End If
                'Create DataSet VAT ENTRY List

                source_cmd = New OleDbCommand
                source_cmd.Connection = source_cn
                ' Keeps only the earlier vouchers that post to at least one scode or tcode ledger,
                ' and rebuilds tmpVcnList from them.
                source_cmd.CommandText = "select voucher from vouchers where (pcode in (" & tmpS & ") or pcode in (" & tmpC & ")) AND voucher in(" & tmpVcnList & ") group by voucher"

                repDa = New OleDbDataAdapter(source_cmd)
                Dim vcnDs As New DataSet
                repDa.Fill(vcnDs, "voucher")

                Dim vcn_nw = From p In vcnDs.Tables("voucher") Group By voucher = p.Field(Of Double)("voucher") Into g = Group Select voucher
                tmpVcnList = String.Empty
                For Each r In vcn_nw
                    tmpVcnList = tmpVcnList & r & ","
                Next
                If tmpVcnList.Length > 0 Then
                    tmpVcnList = Mid(tmpVcnList, 1, Len(tmpVcnList) - 1)
                End If

                source_cmd = New OleDbCommand
                source_cmd.Connection = source_cn
                ' eno=1 is each voucher's first line. The party is read from that line, grouped so
                ' each party appears once, and sorted by name and then city.
                source_cmd.CommandText = "select l.id,l.lname,l.city,l.stno,l.mobile from (VOUCHERS as v left join ledgername as l on l.id=v.pcode) where v.voucher in(" & tmpVcnList & ") and v.eno=1"
                If txtTin.Text = "WITH TIN ONLY" Then
                    source_cmd.CommandText = source_cmd.CommandText & " and L.stno<>'' "
                ElseIf txtTin.Text = "WITHOUT TIN ONLY" Then
                    source_cmd.CommandText = source_cmd.CommandText & " and L.stno='' "
                End If


                source_cmd.CommandText = source_cmd.CommandText & " group by l.id,l.lname,l.city,l.stno,l.mobile ORDER BY l.lname,l.city"

                repDa = New OleDbDataAdapter(source_cmd)
                Dim rt8_pcode As New DataTable
                repDa.Fill(rt8_pcode)

                ' Grand totals start at zero and grow by each party's row after its vouchers are
                ' summed.
                tot.Add("amount", 0)
                tot.Add("tax", 0)
                Dim tmpTaxType As String = String.Empty

                For d As Integer = 0 To rt8_pcode.Rows.Count - 1
                    Dim dr As DataRow = rt8_pcode.Rows(d)

                    source_cmd = New OleDbCommand
                    source_cmd.Connection = source_cn
                    ' Of the kept vouchers, picks those whose first line belongs to this party;
                    ' the single ? is bound to the party id.
                    source_cmd.CommandText = "select voucher from vouchers where voucher in(" & tmpVcnList & ") and pcode=? AND eno=1  group by voucher"
                    source_cmd.Parameters.AddWithValue("@pcode", dr("id") & String.Empty)

                    Dim da As New OleDbDataAdapter(source_cmd)
                    Dim dt As New DataTable
                    da.Fill(dt)
                    If dt.Rows.Count > 0 Then
                        Dim tmpVcnList_eno_1 As String = String.Empty
                        For Each r As DataRow In dt.Rows
                            tmpVcnList_eno_1 = tmpVcnList_eno_1 & r("voucher") & ","
                        Next
                        If tmpVcnList_eno_1.Length > 0 Then
                            tmpVcnList_eno_1 = Mid(tmpVcnList_eno_1, 1, Len(tmpVcnList_eno_1) - 1)
                        End If

                        ' The party's row is appended here. The loop below always writes into the
                        ' last row of repDt, which is this row.
                        repDt.Rows.Add()
                        Dim drw As DataRow = repDt.Rows(repDt.Rows.Count - 1)
                        drw("lname") = dr("lname") & String.Empty
                        drw("city") = dr("city") & String.Empty
                        drw("tin") = dr("stno") & String.Empty
                        drw("mobile") = dr("mobile") & String.Empty
                        drw("tp") = "line"

                        source_cmd = New OleDbCommand
                        source_cmd.Connection = source_cn
                        ' Reads every non-zero line of the party's vouchers, in order of date,
                        ' then remark, voucher and line number.
                        source_cmd.CommandText = "select v.* from VOUCHERS as v where v.voucher in(" & tmpVcnList_eno_1 & ") and (v.debit>0 or v.credit>0) "
                        source_cmd.CommandText = source_cmd.CommandText & " ORDER BY year(v.e_date),month(v.e_date),day(v.e_date),v.remark,v.voucher,v.e_no"

                        repDa = New OleDbDataAdapter(source_cmd)
                        Dim rtVcn As New DataTable
                        repDa.Fill(rtVcn)

                        Dim vcn_A As Integer = 0
                        'voucher with vat sale and purchase

                        For i As Integer = 0 To rtVcn.Rows.Count - 1
                            Dim dr1 As DataRow = rtVcn.Rows(i)
                            If dr1("eno") = 1 Or CInt(vcn_A) <> dr1("voucher") Then
                                If (myForm = "VAT Form 08 A NEW" And dr1("cd") = "Cr") Or (myForm = "VAT Form 07 A NEW" And dr1("cd") = "Dr") Then
                                End If
                            End If
                            ' Both lists are wrapped in commas so only a whole quoted code
                            ' matches; for example, ",'S1','S2'," contains ",'S1',". scode is
                            ' tested first, so a ledger in both lists counts as amount only.
                            If InStr("," & tmpS & ",", ",'" & Replace(dr1("pcode") & String.Empty, "'", "''") & "',") > 0 Then
                                Dim dr2 As DataRow = repDt.Rows(repDt.Rows.Count - 1)
                                ' A Dr line on 8A or a Cr line on 7A is treated as a return and
                                ' subtracted. For example, with Setting.Deci = 2, an amount of
                                ' 1000 and a return line of 200 gives "800.00".
                                If (myForm = "VAT Form 08 A NEW" And dr1("cd") = "Dr") Or (myForm = "VAT Form 07 A NEW" And dr1("cd") = "Cr") Then
                                    'sales return
                                    dr2("amount") = Format(Val(dr2("amount") & String.Empty) + (Val(dr1("debit")) + Val(dr1("credit"))) * -1, "0." & New String("0"c, Setting.Deci))
                                Else
                                    dr2("amount") = Format(Val(dr2("amount") & String.Empty) + (Val(dr1("debit")) + Val(dr1("credit"))), "0." & New String("0"c, Setting.Deci))
                                End If

                                dr2 = Nothing
                            ElseIf InStr("," & tmpC & ",", ",'" & Replace(dr1("pcode") & String.Empty, "'", "''") & "',") > 0 Then
                                Dim dr2 As DataRow = repDt.Rows(repDt.Rows.Count - 1)
                                If (myForm = "VAT Form 08 A NEW" And dr1("cd") = "Dr") Or (myForm = "VAT Form 07 A NEW" And dr1("cd") = "Cr") Then
                                    'sales return
                                    dr2("tax") = Format(Val(dr2("tax") & String.Empty) + (Val(dr1("debit")) + Val(dr1("credit"))) * -1, "0." & New String("0"c, Setting.Deci))
                                Else
                                    dr2("tax") = Format(Val(dr2("tax") & String.Empty) + (Val(dr1("debit")) + Val(dr1("credit"))), "0." & New String("0"c, Setting.Deci))
                                End If

                                dr2 = Nothing
                            End If
                            vcn_A = dr1("voucher")
                        Next
                        ' Adds this party's final amount and tax to tot; a blank cell counts as 0
                        ' through Val.
                        Dim drw1 As DataRow = repDt.Rows(repDt.Rows.Count - 1)
                        tot("amount") = Val(tot("amount") & String.Empty) + Val(drw1("amount") & String.Empty)
                        tot("tax") = Val(tot("tax") & String.Empty) + Val(drw1("tax") & String.Empty)
                        drw1 = Nothing
                    End If

                Next
            End If

        End If


        repDt_I = New DataTable
        ' Clone copies only the columns, so each part starts empty with the same schema as repDt.
        repDt_I = repDt.Clone
        repDt_II = New DataTable
        repDt_II = repDt.Clone

        For Each r As DataRow In repDt.Rows
            If (r("tin").ToString.Trim.Length > 0 And (Not Val(r("amount") & String.Empty) = 0 Or Not Val(r("tax") & String.Empty) = 0)) Then
                repDt_I.Rows.Add()
                Dim dr As DataRow = repDt_I.Rows(repDt_I.Rows.Count - 1)
                For Each c As DataColumn In repDt.Columns
                    dr(c.ColumnName) = r(c.ColumnName)
                Next
                dr = Nothing
            ElseIf (Not Val(r("amount") & String.Empty) = 0 Or Not Val(r("tax") & String.Empty) = 0) Then
                repDt_II.Rows.Add()
                Dim dr As DataRow = repDt_II.Rows(repDt_II.Rows.Count - 1)
                For Each c As DataColumn In repDt.Columns
                    dr(c.ColumnName) = r(c.ColumnName)
                Next
                dr = Nothing
            End If
        Next


        totalPage_Part_1 = repDt_I.Rows.Count / rowPerPage
        If totalPage_Part_1 * rowPerPage < repDt_I.Rows.Count Then
            totalPage_Part_1 += 1
        End If
        ' An empty part still takes one page.
        If totalPage_Part_1 = 0 Then totalPage_Part_1 = 1

        totalPage_Part_2 = repDt_II.Rows.Count / rowPerPage
        If totalPage_Part_2 * rowPerPage < repDt_II.Rows.Count Then
            totalPage_Part_2 += 1
        End If
        If totalPage_Part_2 = 0 Then totalPage_Part_2 = 1
        ' Only 7A has a third part; for 8A it takes no pages.
        If myForm = "VAT Form 07 A NEW" Then
            repDt_III = New DataTable
            repDt_III = repDt.Clone
            Report_RajVat_7A_NEW_CENTRAL_PURCHASE()

            totalPage_Part_3 = repDt_III.Rows.Count / rowPerPage
            If totalPage_Part_3 * rowPerPage < repDt_III.Rows.Count Then
                totalPage_Part_3 += 1
            End If
            If totalPage_Part_3 = 0 Then totalPage_Part_3 = 1
        Else
            totalPage_Part_3 = 0
        End If

        ' The connection stays open until the third part has been built.
        source_cn.Close()
        ' The total is the sum of the parts; for example, 2 + 1 + 1 gives 4 pages.
        totalPage = totalPage_Part_1 + totalPage_Part_2 + totalPage_Part_3
        ' Running totals and the row and page cursors are reset so the page handler starts at row
        ' 1 of page 1.
        totA = 0
        totT = 0
        curRow = 1
        curPage = 1
        If pp = "view" Then
            ' This form is disabled while the preview is open. The preview gets the page count,
            ' the form to return to and the control to focus.
            Me.Enabled = False
            PrintPriviewForm.totalPage = CInt(totalPage)
            PrintPriviewForm.Show()
            PrintPriviewForm.FromForm = Me
            PrintPriviewForm.FromFormFocus = txtFromD
            PrintPriviewForm.PrintPreviewControl1.Document = prnDoc
            Exit Sub
        ElseIf pp = "print" Then
            ' Sends the document straight to printing under a name built from myForm.
            prnDoc.DocumentName = "WAVES-" & myForm
            prnDoc.Print()
            Exit Sub
        ElseIf pp = "excel" Then
            If myForm = "VAT Form 08 A NEW" Then
                vat8_NEW_Export(pp)
            ElseIf myForm = "VAT Form 07 A NEW" Then
                vat7_NEW_Export(pp)
            End If
            Exit Sub

        ElseIf pp = "email" Then
            ' The export runs first, then Email_send is called.
            If myForm = "VAT Form 08 A NEW" Then
                vat8_NEW_Export(pp)
            ElseIf myForm = "VAT Form 07 A NEW" Then
                vat7_NEW_Export(pp)
            End If
            Email_send()
            Exit Sub
        ElseIf pp = "sms" Then
            ' SMS is sent without any export step.
            SMS_Send()
            Exit Sub
        ElseIf pp = "wp" Then

            Exit Sub
        End If
    End Sub

End Class
