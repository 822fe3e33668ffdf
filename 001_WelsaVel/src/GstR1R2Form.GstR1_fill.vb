' Builds the GST-R1 summary grid. A wait dialog is shown, the header labels are laid out, and
' GstR1_GetData is awaited; when it returns True, the form's DataTables (dtB2B, dtB2BAcc, dtCDNRs,
' dtEXMP, dtHsn, dtHsnA, dtDocs) are folded into numbered rows of DGV. Each summary section resets
' one shared set of local accumulators, walks one or two filtered and sorted row sets, adds or
' subtracts taxable value, IGST, CGST, SGST and cess for each row, and writes one grid row in
' which zero totals show as blank cells. The "Total of 1 to 6" row re-reads the text already
' written to the grid, so it must run after rows 1 to 6 and before the HSN rows. The Document
' Summary then splits sorted voucher numbers from dtDocs into runs of consecutive numbers, with
' one grid row per run.
Imports System.Data.Odbc
Imports System.Diagnostics.Eventing
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports Ionic.Zip
Imports MaterialSkin.Controls
Imports Newtonsoft.Json
Imports WavesWhatsApp.WavesWhatsApp


Partial Public Class GstR1R2Form
    ''' <summary>
    ''' Async Sub, so the caller gets control back at the Await while data loads. Grid rows are only
    ''' added after GstR1_GetData returns True. The wait dialog is closed and the form re-enabled on
    ''' both outcomes.
    ''' </summary>
    Public Async Sub GstR1_fill()
        ' The dialog is shown and repainted with Refresh before the data call, so its message is
        ' visible while the UI thread is busy.
        pleasewaitform.Show()
        pleasewaitform.lblMsg1.Text = "Getting Data"
        pleasewaitform.Refresh()

        LblTitle.Text = "GST-R1"

        ' Only the month numbers are compared, not the years. April to June gives "April-June". A
        ' range inside one month, such as the 1st to the 20th of May, gives just "May".
        If DateAndTime.Month(myDateFrom) <> DateAndTime.Month(myDateTo) Then
            LblPeriod.Text = DateAndTime.MonthName(DateAndTime.Month(myDateFrom)) + "-" + DateAndTime.MonthName(DateAndTime.Month(myDateTo))
        Else
            LblPeriod.Text = DateAndTime.MonthName(DateAndTime.Month(myDateFrom))
        End If

        ' The panel is sized to the four header labels plus a 30 pixel margin and pinned 5 pixels
        ' from the form's right edge. For example, labels 100, 60, 120 and 200 wide give a width
        ' of 510; on a 1200 wide form its Left becomes 685.
        TableLayoutPanel1.Width = LblGstin.Width + LblYear.Width + LblPeriod.Width + LblCompname.Width + 30
        TableLayoutPanel1.Left = Width - TableLayoutPanel1.Width - 5

        ' Everything up to the matching End If depends on GstR1_GetData returning True. On False
        ' the grid gets no new rows and control falls straight to closing the wait dialog.
        If Await GstR1_GetData() Then

            pleasewaitform.lblMsg2.Text = "Generating View"
            pleasewaitform.Refresh()


            ' Accumulators shared by every summary section. ps holds the previous row's voucher
            ' for change detection, and nos counts vouchers. The tax fields are signed running
            ' totals and are set back to 0 before each section.
            Dim ps As Double = 0
            Dim pc As Integer = 0
            Dim nos As Double = 0
            Dim tax As Double = 0
            Dim cgstamo As Double = 0
            Dim sgstamo As Double = 0
            Dim igstamo As Double = 0
            Dim cess As Double = 0

            ' lastBill remembers the previous voucher number in the Document Summary loops, where
            ' it is used to detect breaks in numbering.
            Dim lastBill As String = String.Empty

            Dim docCount As Double = 0
            Dim cancelCount As Double = 0

            'checking registered party's gstin
            For Each dr As DataRow In dtB2B.Select("type='S' AND gstno<>'' AND substring(tax,1,1)='T'", "vcn")
                ' Section 1 uses sales rows (type S) that have a GSTIN and whose tax code starts
                ' with T. Because rows are sorted by vcn, lines of one voucher sit next to each
                ' other. nos therefore rises only when the voucher differs from the previous row:
                ' vouchers 5, 5, 7 count as 2.
                If ps <> dr("voucher") Then
                    nos += 1
                    pc += 1
                End If
                ' Rows with flag "9" add to the totals and all other flags subtract. A flag 9 row
                ' of 1000 taxable and another row of 200 leave tax at 800. Cess here includes the
                ' additional cess column.
                If dr("flag") = "9" Then
                    tax += Val(dr("taxable"))
                    igstamo += Val(dr("igstamo"))
                    cgstamo += Val(dr("cgstamo"))
                    sgstamo += Val(dr("sgstamo"))
                    cess += Val(dr("cess")) + Val(dr("adcess"))
                Else
                    tax -= Val(dr("taxable"))
                    igstamo -= Val(dr("igstamo"))
                    cgstamo -= Val(dr("cgstamo"))
                    sgstamo -= Val(dr("sgstamo"))
                    cess -= Val(dr("cess")) + Val(dr("adcess"))
                End If
                ' ps is not reset between the two loops of a section. If the last sales voucher
                ' equals the first account voucher, that voucher is not counted twice.
                ps = dr("voucher")
            Next

            ' Account entries for section 1 are filtered only by a non-empty GSTIN and a tax code
            ' starting with T, with no sort order. Their nos count therefore depends on the
            ' table's own row order.
            For Each dr As DataRow In dtB2BAcc.Select("(gstno<>'') and substring(tax,1,1)='T'", "")
                If ps <> dr("voucher") Then
                    nos += 1
                    pc += 1
                End If
                ' For account rows, the book code decides the sign: "O" adds and anything else
                ' subtracts. These rows carry no cess, so cess is left unchanged either way.
                If dr("mybook") = "O" Then
                    tax += Val(dr("taxable"))
                    igstamo += Val(dr("igstamo"))
                    cgstamo += Val(dr("cgstamo"))
                    sgstamo += Val(dr("sgstamo"))
                    cess += 0
                Else
                    tax -= Val(dr("taxable"))
                    igstamo -= Val(dr("igstamo"))
                    cgstamo -= Val(dr("cgstamo"))
                    sgstamo -= Val(dr("sgstamo"))
                    cess -= 0
                End If
                ps = dr("voucher")
            Next

            ' Each section appends one row and then fills it through the last index. This relies
            ' on Rows.Add putting the new row at the end.
            DGV.Rows.Add()
            With DGV.Rows(DGV.Rows.Count - 1)
                .Cells("sno").Value = "1"
                .Cells("descp").Value = "B2B Invoices - 4A, 4B, 4C, 6B, 6C"
                ' The whole row is left blank when no voucher was counted. Inside the branch, each
                ' tax column that nets to exactly 0 is also blanked, so the later total treats it
                ' as 0.
                If nos > 0 Then
                    .Cells("nos").Value = nos
                    .Cells("taxable").Value = Format(tax, currencyFormat)
                    If igstamo <> 0 Then
                        .Cells("igst").Value = Format(igstamo, currencyFormat)
                    Else
                        .Cells("igst").Value = ""
                    End If
                    If cgstamo <> 0 Then
                        .Cells("cgst").Value = Format(cgstamo, currencyFormat)
                    Else
                        .Cells("cgst").Value = ""
                    End If
                    If sgstamo <> 0 Then
                        .Cells("sgst").Value = Format(sgstamo, currencyFormat)
                    Else
                        .Cells("sgst").Value = ""
                    End If
                    If cess <> 0 Then
                        .Cells("cess").Value = Format(cess, currencyFormat)
                    Else
                        .Cells("cess").Value = ""
                    End If
                Else
                    .Cells("nos").Value = ""
                    .Cells("taxable").Value = ""
                    .Cells("igst").Value = ""
                    .Cells("cgst").Value = ""
                    .Cells("sgst").Value = ""
                    .Cells("cess").Value = ""

                End If


            End With


            'Bill WiseExemption
            ps = 0
            ' Reset before section 2, so section 1's totals and voucher tracking do not leak into
            ' the large B2C figures.
            pc = 0
            nos = 0
            tax = 0
            cgstamo = 0
            sgstamo = 0
            igstamo = 0
            cess = 0
            ' Section 2 uses sales without a GSTIN, marked CENTRAL, whose cash, final, card and
            ' cheque amounts add up to more than 100000; ISNULL counts a missing payment column as
            ' 0. Example: 60000 cash plus 50000 card on a CENTRAL bill gives 110000, so the bill
            ' belongs here.
            For Each dr As DataRow In dtB2B.Select("type='S' and salun='CENTRAL' AND (gstno='' or gstno is null) and (ISNULL(cash,0)+ISNULL(final,0)+ISNULL(amtcard1,0)+ISNULL(amtcard2,0)+ISNULL(amtCheque,0))>100000 and substring(tax,1,1)='T'", "vcn")
                If ps <> dr("voucher") Then
                    nos += 1
                    pc += 1
                End If
                If dr("flag") = "9" Then
                    tax += Val(dr("taxable"))
                    igstamo += Val(dr("igstamo"))
                    cgstamo += Val(dr("cgstamo"))
                    sgstamo += Val(dr("sgstamo"))
                    cess += Val(dr("cess")) + Val(dr("adcess"))
                Else
                    tax -= Val(dr("taxable"))
                    igstamo -= Val(dr("igstamo"))
                    cgstamo -= Val(dr("cgstamo"))
                    sgstamo -= Val(dr("sgstamo"))
                    cess -= Val(dr("cess")) + Val(dr("adcess"))
                End If
                ps = dr("voucher")
            Next

            ' Account rows qualify for section 2 on a different measure from sales rows: taxable
            ' plus IGST, CGST and SGST must exceed 100000, with etype CENTRAL and no GSTIN.
            For Each dr As DataRow In dtB2BAcc.Select("etype='CENTRAL' AND (gstno='' or gstno is null) and (taxable+igstamo+cgstamo+sgstamo)>100000 and substring(tax,1,1)='T'", "")
                If ps <> dr("voucher") Then
                    nos += 1
                    pc += 1
                End If
                If dr("mybook") = "O" Then
                    tax += Val(dr("taxable"))
                    igstamo += Val(dr("igstamo"))
                    cgstamo += Val(dr("cgstamo"))
                    sgstamo += Val(dr("sgstamo"))
                    cess += 0
                Else
                    tax -= Val(dr("taxable"))
                    igstamo -= Val(dr("igstamo"))
                    cgstamo -= Val(dr("cgstamo"))
                    sgstamo -= Val(dr("sgstamo"))
                    cess -= 0
                End If
                ps = dr("voucher")
            Next


            DGV.Rows.Add()
            With DGV.Rows(DGV.Rows.Count - 1)
                .Cells("sno").Value = "2"
                .Cells("descp").Value = "B2C(Large) Invoices - 5A, 5B"
                .Cells("nos").Value = nos
                ' When nos is 0, the count written just above is overwritten with a blank in the
                ' Else branch.
                If nos > 0 Then
                    .Cells("nos").Value = nos
                    .Cells("taxable").Value = Format(tax, currencyFormat)
                    If igstamo <> 0 Then
                        .Cells("igst").Value = Format(igstamo, currencyFormat)
                    Else
                        .Cells("igst").Value = ""
                    End If
                    If cgstamo <> 0 Then
                        .Cells("cgst").Value = Format(cgstamo, currencyFormat)
                    Else
                        .Cells("cgst").Value = ""
                    End If
                    If sgstamo <> 0 Then
                        .Cells("sgst").Value = Format(sgstamo, currencyFormat)
                    Else
                        .Cells("sgst").Value = ""
                    End If
                    If cess <> 0 Then
                        .Cells("cess").Value = Format(cess, currencyFormat)
                    Else
                        .Cells("cess").Value = ""
                    End If
                Else
                    .Cells("nos").Value = ""
                    .Cells("taxable").Value = ""
                    .Cells("igst").Value = ""
                    .Cells("cgst").Value = ""
                    .Cells("sgst").Value = ""
                    .Cells("cess").Value = ""

                End If

            End With

            'Unregistered Parties
            lastBill = String.Empty
            ' Reset before section 3 (small B2C).
            ps = 0
            pc = 0
            nos = 0
            tax = 0
            cgstamo = 0
            sgstamo = 0
            igstamo = 0
            cess = 0

            ' Section 3 takes the unregistered sales that section 2 left out: payment total up to
            ' 100000 whatever the region, or above 100000 when marked LOCAL. A 150000 LOCAL bill
            ' lands here, while the same bill marked CENTRAL goes to section 2. Rows are sorted by
            ' paradd, not by vcn.
            For Each dr As DataRow In dtB2B.Select("type='S' AND (gstno='' or gstno is null) and ((ISNULL(cash,0)+ISNULL(final,0)+ISNULL(amtcard1,0)+ISNULL(amtcard2,0)+ISNULL(amtCheque,0))<=100000  or ((ISNULL(cash,0)+ISNULL(final,0)+ISNULL(amtcard1,0)+ISNULL(amtcard2,0)+ISNULL(amtCheque,0))>100000 and salun='LOCAL')) and substring(tax,1,1)='T'", "paradd")
                If ps <> dr("voucher") Then
                    nos += 1
                    pc += 1
                End If
                If dr("flag") = "9" Then
                    tax += Val(dr("taxable"))
                    igstamo += Val(dr("igstamo"))
                    cgstamo += Val(dr("cgstamo"))
                    sgstamo += Val(dr("sgstamo"))
                    cess += Val(dr("cess")) + Val(dr("adcess"))
                Else
                    tax -= Val(dr("taxable"))
                    igstamo -= Val(dr("igstamo"))
                    cgstamo -= Val(dr("cgstamo"))
                    sgstamo -= Val(dr("sgstamo"))
                    cess -= Val(dr("cess")) + Val(dr("adcess"))
                End If
                ps = dr("voucher")
            Next

            ' Account rows qualify with pamount up to 100000, or as LOCAL rows with pamount
            ' above 100000.
            For Each dr As DataRow In dtB2BAcc.Select("(gstno='' or gstno is null) and ((pamount)<=100000 OR ((pamount)>100000 and etype='LOCAL')) and substring(tax,1,1)='T'", "paradd")
                If ps <> dr("voucher") Then
                    nos += 1
                    pc += 1
                End If
                If dr("mybook") = "O" Then
                    tax += Val(dr("taxable"))
                    igstamo += Val(dr("igstamo"))
                    cgstamo += Val(dr("cgstamo"))
                    sgstamo += Val(dr("sgstamo"))
                    cess += 0
                Else
                    tax -= Val(dr("taxable"))
                    igstamo -= Val(dr("igstamo"))
                    cgstamo -= Val(dr("cgstamo"))
                    sgstamo -= Val(dr("sgstamo"))
                    cess -= 0
                End If
                ps = dr("voucher")
            Next

            DGV.Rows.Add()
            With DGV.Rows(DGV.Rows.Count - 1)
                ' Row 3 uses the same blank-on-zero layout as rows 1 and 2.
                .Cells("sno").Value = "3"
                .Cells("descp").Value = "B2C(Small) Details - 7"
                .Cells("nos").Value = nos
                If nos > 0 Then
                    .Cells("nos").Value = nos
                    .Cells("taxable").Value = Format(tax, currencyFormat)
                    If igstamo <> 0 Then
                        .Cells("igst").Value = Format(igstamo, currencyFormat)
                    Else
                        .Cells("igst").Value = ""
                    End If
                    If cgstamo <> 0 Then
                        .Cells("cgst").Value = Format(cgstamo, currencyFormat)
                    Else
                        .Cells("cgst").Value = ""
                    End If
                    If sgstamo <> 0 Then
                        .Cells("sgst").Value = Format(sgstamo, currencyFormat)
                    Else
                        .Cells("sgst").Value = ""
                    End If
                    If cess <> 0 Then
                        .Cells("cess").Value = Format(cess, currencyFormat)
                    Else
                        .Cells("cess").Value = ""
                    End If
                Else
                    .Cells("nos").Value = ""
                    .Cells("taxable").Value = ""
                    .Cells("igst").Value = ""
                    .Cells("cgst").Value = ""
                    .Cells("sgst").Value = ""
                    .Cells("cess").Value = ""
                End If

            End With


            'CDNR

            ps = 0
            ' Reset before section 4 (notes to registered parties).
            pc = 0
            nos = 0
            tax = 0
            cgstamo = 0
            sgstamo = 0
            igstamo = 0
            cess = 0

            ' Section 4 takes return, note and related voucher types (R, W, DS, CS) with a GSTIN
            ' and a tax code starting with T. Their flag decides the sign exactly as for sales.
            For Each dr As DataRow In dtB2B.Select("(type='R' OR type='W' or type='DS' or type='CS') AND (gstno<>'') and substring(tax,1,1)='T'", "vcn")
                If ps <> dr("voucher") Then
                    nos += 1
                    pc += 1
                End If
                If dr("flag") = "9" Then
                    tax += Val(dr("taxable"))
                    igstamo += Val(dr("igstamo"))
                    cgstamo += Val(dr("cgstamo"))
                    sgstamo += Val(dr("sgstamo"))
                    cess += Val(dr("cess")) + Val(dr("adcess"))
                Else
                    tax -= Val(dr("taxable"))
                    igstamo -= Val(dr("igstamo"))
                    cgstamo -= Val(dr("cgstamo"))
                    sgstamo -= Val(dr("sgstamo"))
                    cess -= Val(dr("cess")) + Val(dr("adcess"))
                End If
                ps = dr("voucher")
            Next

            ' Note entries from dtCDNRs with a GSTIN. Here the book code "DS" adds and every other
            ' code subtracts. No tax-code filter is applied to this table.
            For Each dr As DataRow In dtCDNRs.Select("(gstno<>'')", "")
                If ps <> dr("voucher") Then
                    nos += 1
                    pc += 1
                End If
                If dr("mybook") = "DS" Then
                    tax += Val(dr("taxable"))
                    igstamo += Val(dr("igstamo"))
                    cgstamo += Val(dr("cgstamo"))
                    sgstamo += Val(dr("sgstamo"))
                    cess += 0
                Else
                    tax -= Val(dr("taxable"))
                    igstamo -= Val(dr("igstamo"))
                    cgstamo -= Val(dr("cgstamo"))
                    sgstamo -= Val(dr("sgstamo"))
                    cess -= 0
                End If
                ps = dr("voucher")
            Next


            DGV.Rows.Add()
            With DGV.Rows(DGV.Rows.Count - 1)
                .Cells("sno").Value = "4"
                .Cells("descp").Value = "Credit/Debit Notes(Registered) - 9B"
                .Cells("nos").Value = nos
                If nos > 0 Then
                    .Cells("nos").Value = nos
                    .Cells("taxable").Value = Format(tax, currencyFormat)
                    If igstamo <> 0 Then
                        .Cells("igst").Value = Format(igstamo, currencyFormat)
                    Else
                        .Cells("igst").Value = ""
                    End If
                    If cgstamo <> 0 Then
                        .Cells("cgst").Value = Format(cgstamo, currencyFormat)
                    Else
                        .Cells("cgst").Value = ""
                    End If
                    If sgstamo <> 0 Then
                        .Cells("sgst").Value = Format(sgstamo, currencyFormat)
                    Else
                        .Cells("sgst").Value = ""
                    End If
                    If cess <> 0 Then
                        .Cells("cess").Value = Format(cess, currencyFormat)
                    Else
                        .Cells("cess").Value = ""
                    End If
                Else
                    .Cells("nos").Value = ""
                    .Cells("taxable").Value = ""
                    .Cells("igst").Value = ""
                    .Cells("cgst").Value = ""
                    .Cells("sgst").Value = ""
                    .Cells("cess").Value = ""

                End If
            End With

            ' Reset before section 5, the unregistered counterpart of section 4.
            ps = 0
            pc = 0
            nos = 0
            tax = 0
            cgstamo = 0
            sgstamo = 0
            igstamo = 0
            cess = 0

            ' Same voucher types as section 4, but only rows with an empty or null GSTIN. Between
            ' them, the two sections split the taxable note rows by GSTIN.
            For Each dr As DataRow In dtB2B.Select("(type='R' OR type='W' or type='DS' or type='CS') AND (gstno='' or gstno is null) and substring(tax,1,1)='T'", "vcn")
                If ps <> dr("voucher") Then
                    nos += 1
                    pc += 1
                End If
                If dr("flag") = "9" Then
                    tax += Val(dr("taxable"))
                    igstamo += Val(dr("igstamo"))
                    cgstamo += Val(dr("cgstamo"))
                    sgstamo += Val(dr("sgstamo"))
                    cess += Val(dr("cess")) + Val(dr("adcess"))
                Else
                    tax -= Val(dr("taxable"))
                    igstamo -= Val(dr("igstamo"))
                    cgstamo -= Val(dr("cgstamo"))
                    sgstamo -= Val(dr("sgstamo"))
                    cess -= Val(dr("cess")) + Val(dr("adcess"))
                End If
                ps = dr("voucher")
            Next


            ' Notes from dtCDNRs without a GSTIN, signed the same way as in section 4.
            For Each dr As DataRow In dtCDNRs.Select("(gstno='' or gstno is null)", "")
                If ps <> dr("voucher") Then
                    nos += 1
                    pc += 1
                End If
                If dr("mybook") = "DS" Then
                    tax += Val(dr("taxable"))
                    igstamo += Val(dr("igstamo"))
                    cgstamo += Val(dr("cgstamo"))
                    sgstamo += Val(dr("sgstamo"))
                    cess += 0
                Else
                    tax -= Val(dr("taxable"))
                    igstamo -= Val(dr("igstamo"))
                    cgstamo -= Val(dr("cgstamo"))
                    sgstamo -= Val(dr("sgstamo"))
                    cess -= 0
                End If
                ps = dr("voucher")
            Next

            DGV.Rows.Add()
            With DGV.Rows(DGV.Rows.Count - 1)
                .Cells("sno").Value = "5"
                .Cells("descp").Value = "Credit/Debit Notes(Unregistered) - 9B"
                .Cells("nos").Value = nos
                If nos > 0 Then
                    .Cells("nos").Value = nos
                    .Cells("taxable").Value = Format(tax, currencyFormat)
                    If igstamo <> 0 Then
                        .Cells("igst").Value = Format(igstamo, currencyFormat)
                    Else
                        .Cells("igst").Value = ""
                    End If
                    If cgstamo <> 0 Then
                        .Cells("cgst").Value = Format(cgstamo, currencyFormat)
                    Else
                        .Cells("cgst").Value = ""
                    End If
                    If sgstamo <> 0 Then
                        .Cells("sgst").Value = Format(sgstamo, currencyFormat)
                    Else
                        .Cells("sgst").Value = ""
                    End If
                    If cess <> 0 Then
                        .Cells("cess").Value = Format(cess, currencyFormat)
                    Else
                        .Cells("cess").Value = ""
                    End If
                Else
                    .Cells("nos").Value = ""
                    .Cells("taxable").Value = ""
                    .Cells("igst").Value = ""
                    .Cells("cgst").Value = ""
                    .Cells("sgst").Value = ""
                    .Cells("cess").Value = ""

                End If
            End With

            ' Reset before section 6. This section counts no vouchers, so ps and nos stay at 0.
            ps = 0
            pc = 0
            nos = 0
            tax = 0
            cgstamo = 0
            sgstamo = 0
            igstamo = 0
            cess = 0

            ' Section 6 covers all sale and note types whose tax code starts with E, the
            ' complement of the T filter used in sections 1 to 5. Flag 9 adds and other flags
            ' subtract.
            For Each dr As DataRow In dtB2B.Select("(type='S' or type='R' OR type='W' or type='DS' or type='CS') and substring(tax,1,1)='E'", "vcn")
                If dr("flag") = "9" Then
                    tax += Val(dr("taxable"))
                    igstamo += Val(dr("igstamo"))
                    cgstamo += Val(dr("cgstamo"))
                    sgstamo += Val(dr("sgstamo"))
                    cess += Val(dr("cess")) + Val(dr("adcess"))
                Else
                    tax -= Val(dr("taxable"))
                    igstamo -= Val(dr("igstamo"))
                    cgstamo -= Val(dr("cgstamo"))
                    sgstamo -= Val(dr("sgstamo"))
                    cess -= Val(dr("cess")) + Val(dr("adcess"))
                End If
            Next

            ' Every row of dtEXMP is taken unfiltered. Both "O" and "DS" books add, and any other
            ' book subtracts.
            For Each dr As DataRow In dtEXMP.Rows
                If dr("mybook") = "O" Or dr("mybook") = "DS" Then
                    tax += Val(dr("taxable"))
                    igstamo += Val(dr("igstamo"))
                    cgstamo += Val(dr("cgstamo"))
                    sgstamo += Val(dr("sgstamo"))
                    cess += 0
                Else
                    tax -= Val(dr("taxable"))
                    igstamo -= Val(dr("igstamo"))
                    cgstamo -= Val(dr("cgstamo"))
                    sgstamo -= Val(dr("sgstamo"))
                    cess -= 0
                End If
            Next

            DGV.Rows.Add()
            With DGV.Rows(DGV.Rows.Count - 1)
                .Cells("sno").Value = "6"
                .Cells("descp").Value = "Exempted (Nil Rated)"
                ' No document count is shown for exempt supplies. Each amount cell is blanked on
                ' its own when it nets to 0, since no nos condition guards this row.
                .Cells("nos").Value = ""
                If tax <> 0 Then
                    .Cells("taxable").Value = Format(tax, currencyFormat)
                Else
                    .Cells("taxable").Value = ""
                End If
                If igstamo <> 0 Then
                    .Cells("igst").Value = Format(igstamo, currencyFormat)
                Else
                    .Cells("igst").Value = ""
                End If
                If cgstamo <> 0 Then
                    .Cells("cgst").Value = Format(cgstamo, currencyFormat)
                Else
                    .Cells("cgst").Value = ""
                End If
                If sgstamo <> 0 Then
                    .Cells("sgst").Value = Format(sgstamo, currencyFormat)
                Else
                    .Cells("sgst").Value = ""
                End If
                If cess <> 0 Then
                    .Cells("cess").Value = Format(cess, currencyFormat)
                Else
                    .Cells("cess").Value = ""
                End If
            End With

            ' Totals are rebuilt from the grid text rather than from earlier accumulators, which
            ' were reset section by section.
            tax = 0
            cgstamo = 0
            sgstamo = 0
            igstamo = 0
            cess = 0
            ' Sums every row present in DGV at this point. It must run after row 6 and before rows
            ' 7 onward are added, or the HSN figures would be counted too.
            For i As Integer = 0 To DGV.Rows.Count - 1
                With DGV.Rows(i)
                    ' Appending String.Empty turns a Nothing cell into "". Commas are stripped so
                    ' Val can read formatted amounts: "1,25,000.00" becomes 125000, and a blank
                    ' cell gives 0.
                    tax += Val(Replace(.Cells("taxable").Value & String.Empty, ",", ""))
                    igstamo += Val(Replace(.Cells("igst").Value & String.Empty, ",", ""))
                    cgstamo += Val(Replace(.Cells("cgst").Value & String.Empty, ",", ""))
                    sgstamo += Val(Replace(.Cells("sgst").Value & String.Empty, ",", ""))
                    cess += Val(Replace(.Cells("cess").Value & String.Empty, ",", ""))
                End With
            Next

            ' The total row carries no serial number, and its label is right-aligned under the
            ' description column.
            DGV.Rows.Add()
            With DGV.Rows(DGV.Rows.Count - 1)
                .Cells("sno").Value = ""
                .Cells("descp").Value = "Total of 1 to 6"
                .Cells("descp").Style.Alignment = DataGridViewContentAlignment.MiddleRight

                .Cells("nos").Value = ""
                ' Taxable value is always printed here, even when 0. The tax columns still blank
                ' out when they are 0.
                .Cells("taxable").Value = Format(tax, currencyFormat)
                If igstamo <> 0 Then
                    .Cells("igst").Value = Format(igstamo, currencyFormat)
                Else
                    .Cells("igst").Value = ""
                End If
                If cgstamo <> 0 Then
                    .Cells("cgst").Value = Format(cgstamo, currencyFormat)
                Else
                    .Cells("cgst").Value = ""
                End If
                If sgstamo <> 0 Then
                    .Cells("sgst").Value = Format(sgstamo, currencyFormat)
                Else
                    .Cells("sgst").Value = ""
                End If
                If cess <> 0 Then
                    .Cells("cess").Value = Format(cess, currencyFormat)
                Else
                    .Cells("cess").Value = ""
                End If
                ' The colour marks the total row apart from the section rows.
                .DefaultCellStyle.ForeColor = Color.DarkGoldenrod
            End With


            ' lastGst holds the previous HSN key (trimmed code plus details) for counting distinct
            ' HSN lines.
            Dim lastGst As String = String.Empty
            ps = 0

            nos = 0
            tax = 0
            cess = 0

            pc = 0
            cgstamo = 0
            sgstamo = 0
            igstamo = 0

            ' Section 7 covers HSN rows that have a GSTIN, sorted by code, details and rate. All
            ' rows sharing a code and details sit together, so each such pair is counted once.
            For Each dr In dtHsn.Select("gstno<>''", "code,details,gst")
                ' The key omits the rate. For example, rows (1001, A, 5), (1001, A, 12) and (1002,
                ' B, 5) give nos 2. Appending String.Empty guards against a null code.
                If lastGst <> Trim(dr("code") & String.Empty) & dr("details") Then
                    nos += 1
                    pc += 1
                End If
                If dr("flag") = "9" Then
                    tax += Val(dr("taxable"))
                    igstamo += Val(dr("igstamo"))
                    cgstamo += Val(dr("cgstamo"))
                    sgstamo += Val(dr("sgstamo"))
                    cess += Val(dr("cess")) + Val(dr("adcess"))
                Else
                    tax -= Val(dr("taxable"))
                    igstamo -= Val(dr("igstamo"))
                    cgstamo -= Val(dr("cgstamo"))
                    sgstamo -= Val(dr("sgstamo"))
                    cess -= Val(dr("cess")) + Val(dr("adcess"))
                End If
                ' The key is stored after the amounts, so the next row is compared with this one.
                lastGst = Trim(dr("code") & String.Empty) & dr("details")
            Next

            ' dtHsnA amounts are added but never counted in nos. If no dtHsn row has a GSTIN, the
            ' row below is still filled when dtHsnA has rows.
            For Each dr As DataRow In dtHsnA.Rows()
                If dr("mybook") = "O" Or dr("mybook") = "DS" Then
                    tax += Val(dr("taxable"))
                    igstamo += Val(dr("igstamo"))
                    cgstamo += Val(dr("cgstamo"))
                    sgstamo += Val(dr("sgstamo"))
                    cess += 0
                Else
                    tax -= Val(dr("taxable"))
                    igstamo -= Val(dr("igstamo"))
                    cgstamo -= Val(dr("cgstamo"))
                    sgstamo -= Val(dr("sgstamo"))
                    cess -= 0
                End If
            Next
            ' Row 7 is shown when either source produced data. The extra check is needed because
            ' dtHsnA rows never raise nos.
            DGV.Rows.Add()
            With DGV.Rows(DGV.Rows.Count - 1)
                .Cells("sno").Value = "7"
                .Cells("descp").Value = "HSN-wise Summary of Outward Supplies - 12 (B2B)"
                If nos > 0 Or dtHsnA.Rows.Count > 0 Then
                    .Cells("nos").Value = nos
                    .Cells("taxable").Value = Format(tax, currencyFormat)
                    If igstamo <> 0 Then
                        .Cells("igst").Value = Format(igstamo, currencyFormat)
                    Else
                        .Cells("igst").Value = ""
                    End If
                    If cgstamo <> 0 Then
                        .Cells("cgst").Value = Format(cgstamo, currencyFormat)
                    Else
                        .Cells("cgst").Value = ""
                    End If
                    If sgstamo <> 0 Then
                        .Cells("sgst").Value = Format(sgstamo, currencyFormat)
                    Else
                        .Cells("sgst").Value = ""
                    End If
                    If cess <> 0 Then
                        .Cells("cess").Value = Format(cess, currencyFormat)
                    Else
                        .Cells("cess").Value = ""
                    End If
                Else
                    .Cells("nos").Value = ""
                    .Cells("taxable").Value = ""
                    .Cells("igst").Value = ""
                    .Cells("cgst").Value = ""
                    .Cells("sgst").Value = ""
                    .Cells("cess").Value = ""
                End If

            End With

            ' Reset before section 8 (HSN lines without a GSTIN).
            lastGst = String.Empty
            ps = 0

            nos = 0
            tax = 0
            cess = 0

            pc = 0
            cgstamo = 0
            sgstamo = 0
            igstamo = 0

            ' Same grouping as section 7, limited to rows whose GSTIN is empty or null. No
            ' separate account table is merged in here.
            For Each dr In dtHsn.Select("gstno='' or gstno is null", "code,details,gst")
                If lastGst <> Trim(dr("code") & String.Empty) & dr("details") Then
                    nos += 1
                    pc += 1
                End If
                If dr("flag") = "9" Then
                    tax += Val(dr("taxable"))
                    igstamo += Val(dr("igstamo"))
                    cgstamo += Val(dr("cgstamo"))
                    sgstamo += Val(dr("sgstamo"))
                    cess += Val(dr("cess")) + Val(dr("adcess"))
                Else
                    tax -= Val(dr("taxable"))
                    igstamo -= Val(dr("igstamo"))
                    cgstamo -= Val(dr("cgstamo"))
                    sgstamo -= Val(dr("sgstamo"))
                    cess -= Val(dr("cess")) + Val(dr("adcess"))
                End If
                lastGst = Trim(dr("code") & String.Empty) & dr("details")
            Next


            DGV.Rows.Add()
            With DGV.Rows(DGV.Rows.Count - 1)
                .Cells("sno").Value = "8"
                .Cells("descp").Value = "HSN-wise Summary of Outward Supplies - 12 (B2C)"
                ' Unlike row 7, this row depends on nos alone.
                If nos > 0 Then
                    .Cells("nos").Value = nos
                    .Cells("taxable").Value = Format(tax, currencyFormat)
                    If igstamo <> 0 Then
                        .Cells("igst").Value = Format(igstamo, currencyFormat)
                    Else
                        .Cells("igst").Value = ""
                    End If
                    If cgstamo <> 0 Then
                        .Cells("cgst").Value = Format(cgstamo, currencyFormat)
                    Else
                        .Cells("cgst").Value = ""
                    End If
                    If sgstamo <> 0 Then
                        .Cells("sgst").Value = Format(sgstamo, currencyFormat)
                    Else
                        .Cells("sgst").Value = ""
                    End If
                    If cess <> 0 Then
                        .Cells("cess").Value = Format(cess, currencyFormat)
                    Else
                        .Cells("cess").Value = ""
                    End If
                Else
                    .Cells("nos").Value = ""
                    .Cells("taxable").Value = ""
                    .Cells("igst").Value = ""
                    .Cells("cgst").Value = ""
                    .Cells("sgst").Value = ""
                    .Cells("cess").Value = ""

                End If

            End With

            'Document Summarys
            lastBill = String.Empty
            ' Reset the range trackers before the invoice ranges. pc = 0 marks that no range row
            ' has been opened yet.
            docCount = 0
            cancelCount = 0
            pc = 0

            ' The heading row relabels the columns for the rows below: nos holds the count,
            ' taxable the first number, igst the last number, and cess the cancelled count.
            DGV.Rows.Add()
            With DGV.Rows(DGV.Rows.Count - 1)
                .Cells("sno").Value = "9"
                .Cells("descp").Value = "Document Summary"
                .Cells("nos").Value = "Count"
                .Cells("taxable").Value = "Start from"
                .Cells("igst").Value = "Last no."
                .Cells("cgst").Value = ""
                .Cells("sgst").Value = ""
                .Cells("cess").Value = "Canceled"
                .DefaultCellStyle.ForeColor = Color.OrangeRed
            End With

            ' Sales documents sorted by vcn are split into runs of consecutive numbers, with one
            ' grid row per run.
            For Each dr As DataRow In dtDocs.Select("[type]='S'", "vcn")
                ' The current document is counted before the branch. When it starts a new run, the
                ' closing code below takes it back out of the previous run.
                docCount += 1
                If dr("canc") = "Y" Then
                    cancelCount += 1
                End If

                ' The first document always opens a run. Only its starting number is known yet, so
                ' the count, last number and cancellations are filled when the run closes.
                If pc = 0 Then
                    DGV.Rows.Add()
                    With DGV.Rows(DGV.Rows.Count - 1)
                        .Cells("sno").Value = ""
                        .Cells("descp").Value = "Invoices for outward supply"
                        .Cells("descp").Style.Alignment = DataGridViewContentAlignment.MiddleRight
                        .Cells("nos").Value = ""
                        .Cells("taxable").Value = dr("vcn")
                        .Cells("igst").Value = ""
                        .Cells("cgst").Value = ""
                        .Cells("sgst").Value = ""
                        .Cells("cess").Value = ""
                    End With
                    pc += 1
                ElseIf Get_NextAlfaNumericValue(lastBill) <> dr("vcn") Then
                    With DGV.Rows(DGV.Rows.Count - 1)
                        ' docCount already includes the current document, which belongs to the new
                        ' run, so one is taken off. For A1, A2, A3, A5 this writes 3.
                        .Cells("nos").Value = docCount - 1
                        .Cells("igst").Value = lastBill
                        .Cells("cgst").Value = ""
                        .Cells("sgst").Value = ""
                        ' The current document's cancellation is also taken back out, since it is
                        ' re-counted for the new run below.
                        .Cells("cess").Value = cancelCount - If(dr("canc") = "Y", 1, 0)
                        docCount = 0
                        cancelCount = 0
                    End With
                    i += 1
                    ' Opens the row for the run that starts at this document.
                    DGV.Rows.Add()
                    With DGV.Rows(DGV.Rows.Count - 1)
                        .Cells("sno").Value = ""
                        .Cells("descp").Value = "Invoices for outward supply"
                        .Cells("descp").Style.Alignment = DataGridViewContentAlignment.MiddleRight
                        .Cells("nos").Value = ""
                        .Cells("taxable").Value = dr("vcn")
                        .Cells("igst").Value = ""
                        .Cells("cgst").Value = ""
                        .Cells("sgst").Value = ""
                        .Cells("cess").Value = ""
                    End With
                    pc += 1
                    ' After the reset, the current document becomes the first member of the new
                    ' run.
                    docCount += 1
                    If dr("canc") = "Y" Then
                        cancelCount += 1
                    End If
                End If
                ' lastBill always ends as the previous vcn, so the next row is tested against it
                ' and the final run knows its last number.
                lastBill = dr("vcn")
            Next
            ' The last run is never closed inside the loop, so its count, last number and
            ' cancellations are written here. When there were no documents, no rows were added and
            ' nothing is written.
            If docCount > 0 Then
                With DGV.Rows(DGV.Rows.Count - 1)
                    .Cells("nos").Value = docCount
                    .Cells("igst").Value = lastBill
                    .Cells("cgst").Value = ""
                    .Cells("sgst").Value = ""
                    .Cells("cess").Value = cancelCount
                End With
            End If
            ' Reset before the credit-note ranges, so they start a fresh set of rows.
            lastBill = String.Empty
            docCount = 0
            cancelCount = 0
            pc = 0

            ' Credit note ranges use types R, W and CS. DS is left for the debit note ranges
            ' below. The run-splitting logic matches the invoice loop.
            For Each dr As DataRow In dtDocs.Select("[type]='R' OR [type]='W' OR [type]='CS'", "vcn")
                docCount += 1
                If dr("canc") = "Y" Then
                    cancelCount += 1
                End If

                If pc = 0 Then
                    DGV.Rows.Add()
                    With DGV.Rows(DGV.Rows.Count - 1)
                        .Cells("sno").Value = ""
                        .Cells("descp").Value = "Credit Notes"
                        .Cells("descp").Style.Alignment = DataGridViewContentAlignment.MiddleRight

                        .Cells("nos").Value = ""
                        .Cells("taxable").Value = dr("vcn")
                        .Cells("igst").Value = ""
                        .Cells("cgst").Value = ""
                        .Cells("sgst").Value = ""
                        .Cells("cess").Value = ""
                    End With
                    pc += 1
                ElseIf Get_NextAlfaNumericValue(lastBill) <> dr("vcn") Then
                    With DGV.Rows(DGV.Rows.Count - 1)
                        .Cells("nos").Value = docCount - 1
                        .Cells("igst").Value = lastBill
                        .Cells("cgst").Value = ""
                        .Cells("sgst").Value = ""
                        .Cells("cess").Value = cancelCount - If(dr("canc") = "Y", 1, 0)
                        docCount = 0
                        cancelCount = 0
                    End With
                    i += 1
                    DGV.Rows.Add()
                    With DGV.Rows(DGV.Rows.Count - 1)
                        .Cells("sno").Value = ""
                        .Cells("descp").Value = "Credit Notes"
                        .Cells("descp").Style.Alignment = DataGridViewContentAlignment.MiddleRight
                        .Cells("nos").Value = ""
                        .Cells("taxable").Value = dr("vcn")
                        .Cells("igst").Value = ""
                        .Cells("cgst").Value = ""
                        .Cells("sgst").Value = ""
                        .Cells("cess").Value = ""
                    End With
                    pc += 1
                    docCount += 1
                    If dr("canc") = "Y" Then
                        cancelCount += 1
                    End If
                End If
                lastBill = dr("vcn")
            Next

            ' Closes the final credit-note run, as for invoices.
            If docCount > 0 Then
                With DGV.Rows(DGV.Rows.Count - 1)
                    .Cells("nos").Value = docCount
                    .Cells("igst").Value = lastBill
                    .Cells("cgst").Value = ""
                    .Cells("sgst").Value = ""
                    .Cells("cess").Value = cancelCount
                End With
            End If

            ' Reset before the debit-note ranges.
            lastBill = String.Empty
            docCount = 0
            cancelCount = 0
            pc = 0

            ' Debit notes are type DS only, grouped into consecutive runs the same way.
            For Each dr As DataRow In dtDocs.Select("[type]='DS'", "vcn")
                docCount += 1
                If dr("canc") = "Y" Then
                    cancelCount += 1
                End If

                If pc = 0 Then
                    DGV.Rows.Add()
                    With DGV.Rows(DGV.Rows.Count - 1)
                        .Cells("sno").Value = ""
                        .Cells("descp").Value = "Debit Notes"
                        .Cells("descp").Style.Alignment = DataGridViewContentAlignment.MiddleRight

                        .Cells("nos").Value = ""
                        .Cells("taxable").Value = dr("vcn")
                        .Cells("igst").Value = ""
                        .Cells("cgst").Value = ""
                        .Cells("sgst").Value = ""
                        .Cells("cess").Value = ""
                    End With
                    pc += 1
                ElseIf Get_NextAlfaNumericValue(lastBill) <> dr("vcn") Then
                    With DGV.Rows(DGV.Rows.Count - 1)
                        .Cells("nos").Value = docCount - 1
                        .Cells("igst").Value = lastBill
                        .Cells("cgst").Value = ""
                        .Cells("sgst").Value = ""
                        .Cells("cess").Value = cancelCount - If(dr("canc") = "Y", 1, 0)
                        docCount = 0
                        cancelCount = 0
                    End With
                    i += 1
                    DGV.Rows.Add()
                    With DGV.Rows(DGV.Rows.Count - 1)
                        .Cells("sno").Value = ""
                        .Cells("descp").Value = "Debit Notes"
                        .Cells("descp").Style.Alignment = DataGridViewContentAlignment.MiddleRight
                        .Cells("nos").Value = ""
                        .Cells("taxable").Value = dr("vcn")
                        .Cells("igst").Value = ""
                        .Cells("cgst").Value = ""
                        .Cells("sgst").Value = ""
                        .Cells("cess").Value = ""
                    End With
                    pc += 1
                    docCount += 1
                    If dr("canc") = "Y" Then
                        cancelCount += 1
                    End If
                End If
                lastBill = dr("vcn")
            Next
            ' Closes the final debit-note run, if any debit note was found.
            If docCount > 0 Then
                With DGV.Rows(DGV.Rows.Count - 1)
                    .Cells("nos").Value = docCount
                    .Cells("igst").Value = lastBill
                    .Cells("cgst").Value = ""
                    .Cells("sgst").Value = ""
                    .Cells("cess").Value = cancelCount
                End With
            End If

        End If

        ' Runs whether or not data was loaded, so the wait dialog never stays open after a failed
        ' load.
        pleasewaitform.Close()
        ' Re-enables the form and moves focus to the grid so the user can move through the rows.
        Enabled = True
        DGV.Focus()

    End Sub

End Class
