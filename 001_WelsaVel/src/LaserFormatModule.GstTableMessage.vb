' Builds the tax summary block of a printed invoice and writes it into the shared variAble
' collection as numbered BF_ fields. The invoice item rows and the dollar item rows are merged
' into one copy, and rows whose name starts with "###" are dropped. Each remaining row gets an MRP
' value, and rows flagged as returns have their signs flipped. The rows are then grouped by tax
' rates, tax type, VAT/GST marker and optionally HSN code, giving one display row per group in
' dt1. Those display rows fill slots 1 to 20, followed by a total row, and every unused slot up to
' 20 is set blank.
Imports System.EventArgs
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO
Imports System.Math
Imports System.IO.File
Partial Module LaserFormatModule
    Public Function GST_TABLE_Message(ByVal vch As Double, ByVal vcn As String) As String
        Dim TAX_TEXT As String = String.Empty
        Dim disDs2 As New DataTable
        ' Copy duplicates both structure and data, so the deletions, sign flips and new columns
        ' below change only disDs2 and never disDs itself.
        disDs2 = disDs.Copy
        ' ImportRow appends a copy of each dollar item row, matching columns by name, so dollar
        ' items join the same grouping and totals as the normal items.
        For Each dr As DataRow In Dt3DollarItems.Rows
            disDs2.ImportRow(dr)
        Next
        For r As Integer = 0 To disDs2.Rows.Count - 1
            Try
                ' Deletes rows whose name begins with "###" and steps the index back so the row
                ' that moves into slot r is checked next. Any exception while reading a row is
                ' swallowed, and that row is kept.
                If Mid(disDs2.Rows(r).Item("name"), 1, 3) = "###" Then
                    disDs2.Rows(r).Delete()
                    r -= 1
                End If
            Catch ex As Exception

            End Try
        Next

        Dim dt1 As DataTable

        ' Holds each row's MRP worth; it exists only on the copy and is summed per group by the
        ' queries below.
        disDs2.Columns.Add("mrpValue", GetType(Double))

        For Each dr As DataRow In disDs2.Rows
            With dr
                .Item("misc5") += Space(100)         '' making blank misc5 to default others

                ' With RateOnUnit "2", mrp is priced per pack, so units are converted to packs
                ' first. For example, qty 10, free 2, pack 6 and mrp 30 give 12 / 6 * 30 = 60. For
                ' PIM or TIM rows, sstaamo is then subtracted from that figure.
                If Setting.RateOnUnit = "2" Then
                    If dr("tax") = "PIM" Or dr("tax") = "TIM" Then
                        dr("mrpValue") = ((dr("qty") + dr("free")) / dr("pack") * dr("mrp")) - dr("sstaamo")
                    Else
                        dr("mrpValue") = ((dr("qty") + dr("free")) / dr("pack") * dr("mrp"))
                    End If
                Else
                    If dr("tax") = "PIM" Or dr("tax") = "TIM" Then
                        dr("mrpValue") = ((dr("qty") + dr("free")) * dr("mrp")) - dr("sstaamo")
                    Else
                        dr("mrpValue") = ((dr("qty") + dr("free")) * dr("mrp"))
                    End If
                End If
                ' Return-type rows (flag 5 on S or L transactions, flag 9 on P or D transactions)
                ' are negated so that the group sums net them off. For example, a 100 sale and a
                ' 30 return at the same rates sum to 70.
                If (tranType = "S" And dr("flag") = "5") Or (tranType = "L" And dr("flag") = "5") Or (tranType = "P" And dr("flag") = "9") Or (tranType = "D" And dr("flag") = "9") Then
                    dr("ammmount") *= -1
                    dr("sstaamo") *= -1
                    dr("mrpValue") *= -1
                    dr("sgstt") *= -1
                    dr("cgstt") *= -1
                    dr("igstt") *= -1
                    dr("qty") *= -1
                    dr("free") *= -1
                End If

            End With
        Next
        ' One display row per tax group. The columns are added without a type, so they hold
        ' strings, and numeric values are stored as text.
        dt1 = New DataTable
        dt1.Columns.Add("hsn")
        dt1.Columns.Add("sgstp")
        dt1.Columns.Add("sgsta")
        dt1.Columns.Add("sgstt")
        dt1.Columns.Add("cgstp")
        dt1.Columns.Add("cgsta")
        dt1.Columns.Add("cgstt")
        dt1.Columns.Add("rowno")
        dt1.Columns.Add("qty")
        dt1.Columns.Add("free")
        dt1.Columns.Add("qf")
        dt1.Columns.Add("VG")
        ' The LINQ queries over this enumerable are deferred, so grouping happens only when the
        ' query is iterated at the For Each below. That is after hsncode has been filled in.
        Dim abc = disDs2.AsEnumerable()
        ' Header values come from the first row of printDtMdis when it has rows, otherwise from
        ' the first row of the mdis table.
        Dim src = If(printDtMdis.Rows.Count = 0, mdisDs.Tables("mdis").Rows(0), printDtMdis.Rows(0))
        Dim query

        ' Only invtype "G" produces summary rows. For any other type dt1 stays empty, and all 20
        ' slots are blanked further down.
        If src("invtype") = "G" Then
            Dim rowno As Integer = 1
            If ftp_HsnWiseSummary IsNot Nothing AndAlso ftp_HsnWiseSummary = "YES" Then
                disDs2.Columns.Add("hsncode")

                ' HSN codes are cut to their first HsnDigit characters, 4 unless a positive digit
                ' count is configured. For example, "30049099" becomes "3004", so items that
                ' differ only in later digits share a group.
                Dim HsnDigit As Integer = 4             ' default digit
                If ftp_HsnWiseSummaryDigit IsNot Nothing AndAlso Val(ftp_HsnWiseSummaryDigit) > 0 Then
                    HsnDigit = Val(ftp_HsnWiseSummaryDigit)
                End If
                For Each right_Item As DataRow In disDs2.Rows
                    ' Looks up the item by code and then its HSN row by nid. If several HSN rows
                    ' match, the last one wins. Items with no HSN keep a null hsncode and are
                    ' grouped together.
                    For Each item As DataRow In itemDt.Select("code=" & right_Item("code"))
                        If Not IsDBNull(item("hsn")) AndAlso item("hsn").ToString().Trim() <> "" Then
                            For Each hsn As DataRow In hsnDt.Select("nid=" & item("hsn"))
                                right_Item("hsncode") = Left(hsn("code"), HsnDigit)
                            Next
                        End If

                    Next
                Next
                ' The fourth character of the padded misc5 is the VAT/GST marker. Ordering by it
                ' first makes all groups with one marker (for example "G") come out before those
                ' with another (for example "V"). This lets the VAT header below be inserted once,
                ' just before the first V group.
                query = From p In abc Group p By sgstp = p.Field(Of Double)("sgstp"), cgstp = p.Field(Of Double)("cgstp"),
                            igstp = p.Field(Of Double)("igstp"), tax = p.Field(Of String)("tax"), hsncode = p.Field(Of String)("hsncode"), VATGST = p.Field(Of String)("misc5").Substring(3, 1)
                    Into g = Group Order By VATGST, hsncode, igstp, sgstp, cgstp
                    Select hsncode, sgstp, cgstp, igstp, tax, vatgst,
                        subtotal = g.Sum(Function(p) p.Field(Of Double)("ammmount")), sgstt = g.Sum(Function(p) p.Field(Of Double)("sgstt")),
                        cgstt = g.Sum(Function(p) p.Field(Of Double)("cgstt")), igstt = g.Sum(Function(p) p.Field(Of Double)("igstt")),
                        mrpValue = g.Sum(Function(p) p.Field(Of Double)("mrpValue")), qty = g.Sum(Function(p) p.Field(Of Double)("qty")),
                        fqty = g.Sum(Function(p) p.Field(Of Double)("free"))
            Else

                query = From p In abc Group p By sgstp = p.Field(Of Double)("sgstp"), cgstp = p.Field(Of Double)("cgstp"),
                         igstp = p.Field(Of Double)("igstp"), tax = p.Field(Of String)("tax"), VATGST = p.Field(Of String)("misc5").Substring(3, 1)
                    Into g = Group Order By VATGST, igstp, sgstp, cgstp
                    Select sgstp, cgstp, igstp, tax, vatgst,
                         subtotal = g.Sum(Function(p) p.Field(Of Double)("ammmount")), sgstt = g.Sum(Function(p) p.Field(Of Double)("sgstt")),
                         cgstt = g.Sum(Function(p) p.Field(Of Double)("cgstt")), igstt = g.Sum(Function(p) p.Field(Of Double)("igstt")),
                         mrpValue = g.Sum(Function(p) p.Field(Of Double)("mrpValue")), qty = g.Sum(Function(p) p.Field(Of Double)("qty")),
                         fqty = g.Sum(Function(p) p.Field(Of Double)("free"))
            End If

            ' Guards the VAT header so it is added at most once, even when there are many V
            ' groups.
            Dim isvat = False
            For Each Row In query
                ' The header row is marked VG "H". The output loop copies its label cells as they
                ' are and keeps it out of the totals.
                If Setting.VatWithGST = "Y" And Row.vatgst = "V" And isvat = False Then
                    dt1.Rows.Add()
                    With dt1.Rows(dt1.Rows.Count - 1)
                        If ftp_HsnWiseSummary IsNot Nothing AndAlso ftp_HsnWiseSummary = "YES" Then
                            .Item("hsn") = Row.hsncode
                        Else
                            .Item("hsn") = ""
                        End If
                        .Item("sgstp") = "Vat%"
                        .Item("sgsta") = ""
                        .Item("sgstt") = "Vat.Amo"
                        .Item("cgstp") = "Cess%"
                        .Item("cgsta") = ""
                        .Item("cgstt") = "Cs.Amo"
                        .Item("qty") = ""
                        .Item("free") = ""
                        .Item("qf") = ""
                        .Item("VG") = "H"
                        .Item("rowno") = rowno
                    End With
                    rowno += 1
                    isvat = True
                End If

                ' For LOCAL sales both the SGST and CGST columns show the group subtotal as the
                ' taxable amount, each with its own rate and tax. Other sales put IGST into the
                ' cgst columns and leave the sgst columns blank.
                If src("salun") = "LOCAL" Then
                    dt1.Rows.Add()
                    With dt1.Rows(dt1.Rows.Count - 1)
                        If ftp_HsnWiseSummary IsNot Nothing AndAlso ftp_HsnWiseSummary = "YES" Then
                            .Item("hsn") = Row.hsncode
                        Else
                            .Item("hsn") = ""
                        End If
                        .Item("sgstp") = Row.sgstp
                        .Item("sgsta") = Row.subtotal
                        .Item("sgstt") = Row.sgstt
                        .Item("cgstp") = Row.cgstp
                        .Item("cgsta") = Row.subtotal
                        .Item("cgstt") = Row.cgstt
                        .Item("qty") = Row.qty
                        .Item("free") = Row.fqty
                        .Item("qf") = Row.qty + Row.fqty
                        .Item("rowno") = rowno
                        .Item("VG") = Row.vatgst
                    End With
                Else
                    dt1.Rows.Add()
                    With dt1.Rows(dt1.Rows.Count - 1)
                        If ftp_HsnWiseSummary IsNot Nothing AndAlso ftp_HsnWiseSummary = "YES" Then
                            .Item("hsn") = Row.hsncode
                        Else
                            .Item("hsn") = ""
                        End If
                        .Item("cgstp") = Row.igstp
                        .Item("cgsta") = Row.subtotal
                        .Item("cgstt") = Row.igstt
                        .Item("sgstp") = ""
                        .Item("sgsta") = ""
                        .Item("sgstt") = ""
                        .Item("qty") = Row.qty
                        .Item("free") = Row.fqty
                        .Item("qf") = Row.qty + Row.fqty
                        .Item("rowno") = rowno
                        .Item("VG") = Row.vatgst
                    End With
                End If
                ' rowno counts every display row, so a VAT header also takes a number.
                rowno += 1
            Next

        End If

        ' Slot numbers start at 1. Each dt1 row fills slot cnt, the totals take the next slot, and
        ' the rest up to 20 are blanked.
        If dt1.Rows.Count > 0 Then
            Dim cnt As Integer = 1
            Dim sgstt1 As Double = 0.0
            Dim cgstt1 As Double = 0.0
            Dim qty1 As Double = 0.0
            Dim free1 As Double = 0.0

            For Each dr3 As DataRow In dt1.Rows
                If src("salun") = "LOCAL" Then
                    variAble.Add("BF_HSNSAC" & cnt, dr3("hsn") & String.Empty)
                    variAble.Add("BF_HSNQTY" & cnt, dr3("qty"))
                    variAble.Add("BF_HSNQTYFREE" & cnt, dr3("free"))
                    variAble.Add("BF_HSNTOTALQF" & cnt, dr3("qf"))
                    variAble.Add("BF_SGSTP" & cnt, dr3("sgstp"))
                    variAble.Add("BF_SGSTA" & cnt, dr3("sgsta"))
                    variAble.Add("BF_CIGSTP" & cnt, dr3("cgstp"))
                    variAble.Add("BF_CIGSTA" & cnt, dr3("cgsta"))
                    ' Header cells are passed through unformatted.
                    If dr3("VG") = "H" Then
                        variAble.Add("BF_SGSTT" & cnt, dr3("sgstt"))
                        variAble.Add("BF_CIGSTT" & cnt, dr3("cgstt"))
                    Else
                        ' Data rows add to the running totals, and their tax amounts are formatted
                        ' to setting.Deci decimals. For example, with Deci 2 the format is "0.00"
                        ' and a stored "12.3" prints as "12.30".
                        qty1 += Val(dr3.Item("qty") & String.Empty)
                        free1 += Val(dr3.Item("free") & String.Empty)
                        sgstt1 += dr3("sgstt")
                        variAble.Add("BF_SGSTT" & cnt, Format(Val(dr3("sgstt")), "0." & New String("0", setting.Deci)))
                        variAble.Add("BF_CIGSTT" & cnt, Format(Val(dr3("cgstt")), "0." & New String("0", setting.Deci)))
                        cgstt1 += dr3("cgstt")
                    End If


                    ' The WS variants carry the same values in a "rate% = amount *" layout.
                    If dr3("VG") = "H" Then
                        variAble.Add("BF_SGSTTWS" & cnt, dr3("sgstt"))
                        variAble.Add("BF_CIGSTTWS" & cnt, dr3("cgstt"))
                        variAble.Add("BF_SGSTPWS" & cnt, dr3("sgstp"))
                        variAble.Add("BF_SGSTAWS" & cnt, dr3("sgsta"))
                        variAble.Add("BF_CIGSTPWS" & cnt, dr3("cgstp"))
                        variAble.Add("BF_CIGSTAWS" & cnt, dr3("cgsta"))
                    Else
                        ' Because dt1 holds text, a rate of 2.5 and an amount of 1000 become "2.5%
                        ' =" and "1000 *".
                        variAble.Add("BF_SGSTPWS" & cnt, dr3("sgstp") & "% =")
                        variAble.Add("BF_SGSTAWS" & cnt, dr3("sgsta") & " *")
                        variAble.Add("BF_CIGSTPWS" & cnt, dr3("cgstp") & "% =")
                        variAble.Add("BF_CIGSTAWS" & cnt, dr3("cgsta") & " *")
                        variAble.Add("BF_SGSTTWS" & cnt, Format(Val(dr3("sgstt")), "0." & New String("0", setting.Deci)))
                        variAble.Add("BF_CIGSTTWS" & cnt, Format(Val(dr3("cgstt")), "0." & New String("0", setting.Deci)))
                    End If
                ElseIf src("salun") = "CENTRAL" Then
                    variAble.Add("BF_HSNSAC" & cnt, dr3("hsn") & String.Empty)
                    variAble.Add("BF_HSNQTY" & cnt, dr3("qty"))
                    variAble.Add("BF_HSNQTYFREE" & cnt, dr3("free"))
                    variAble.Add("BF_HSNTOTALQF" & cnt, dr3("qf"))

                    variAble.Add("BF_SGSTP" & cnt, "")
                    variAble.Add("BF_SGSTA" & cnt, "")
                    variAble.Add("BF_SGSTT" & cnt, "")
                    variAble.Add("BF_CIGSTP" & cnt, dr3("cgstp"))
                    variAble.Add("BF_CIGSTA" & cnt, dr3("cgsta"))
                    If dr3("VG") = "H" Then
                        variAble.Add("BF_CIGSTT" & cnt, dr3("cgstt"))
                    Else
                        qty1 += dr3("qty")
                        free1 += dr3("free")
                        variAble.Add("BF_CIGSTT" & cnt, Format(Val(dr3("cgstt")), "0." & New String("0", setting.Deci)))
                        cgstt1 += dr3("cgstt")
                    End If


                    variAble.Add("BF_SGSTPWS" & cnt, "")
                    variAble.Add("BF_SGSTAWS" & cnt, "")
                    variAble.Add("BF_SGSTTWS" & cnt, "")
                    If dr3("VG") = "H" Then
                        variAble.Add("BF_CIGSTTWS" & cnt, dr3("cgstt"))
                        variAble.Add("BF_CIGSTPWS" & cnt, dr3("cgstp"))
                        variAble.Add("BF_CIGSTAWS" & cnt, dr3("cgsta"))
                    Else
                        variAble.Add("BF_CIGSTPWS" & cnt, dr3("cgstp") & "% =")
                        variAble.Add("BF_CIGSTAWS" & cnt, dr3("cgsta") & " *")
                        variAble.Add("BF_CIGSTTWS" & cnt, Format(Val(dr3("cgstt")), "0." & New String("0", setting.Deci)))
                    End If
                End If
                cnt += 1
            Next
            ' The total row sits directly after the last data row. Its qty and free totals come
            ' only from non-header rows.
            If src("salun") = "LOCAL" Then
                variAble.Add("BF_HSNSAC" & cnt, "")
                variAble.Add("BF_HSNQTY" & cnt, qty1)
                variAble.Add("BF_HSNQTYFREE" & cnt, free1)
                variAble.Add("BF_HSNTOTALQF" & cnt, qty1 + free1)
                variAble.Add("BF_SGSTP" & cnt, "Total :")
                variAble.Add("BF_SGSTA" & cnt, "")
                variAble.Add("BF_SGSTT" & cnt, sgstt1)
                variAble.Add("BF_CIGSTP" & cnt, "Total :")
                variAble.Add("BF_CIGSTA" & cnt, "")
                variAble.Add("BF_CIGSTT" & cnt, cgstt1)
                variAble.Add("BF_SGSTPWS" & cnt, "Total :")
                variAble.Add("BF_SGSTAWS" & cnt, "")
                variAble.Add("BF_SGSTTWS" & cnt, sgstt1)
                variAble.Add("BF_CIGSTPWS" & cnt, "Total :")
                variAble.Add("BF_CIGSTAWS" & cnt, "")
                variAble.Add("BF_CIGSTTWS" & cnt, cgstt1)

            ElseIf src("salun") = "CENTRAL" Then
                variAble.Add("BF_HSNSAC" & cnt, "")
                variAble.Add("BF_HSNQTY" & cnt, qty1)
                variAble.Add("BF_HSNQTYFREE" & cnt, free1)
                variAble.Add("BF_HSNTOTALQF" & cnt, qty1 + free1)
                variAble.Add("BF_SGSTP" & cnt, "")
                variAble.Add("BF_SGSTA" & cnt, "")
                variAble.Add("BF_SGSTT" & cnt, "")
                variAble.Add("BF_CIGSTP" & cnt, "Total :")
                variAble.Add("BF_CIGSTA" & cnt, "")
                variAble.Add("BF_CIGSTT" & cnt, cgstt1)
                variAble.Add("BF_SGSTPWS" & cnt, "")
                variAble.Add("BF_SGSTAWS" & cnt, "")
                variAble.Add("BF_SGSTTWS" & cnt, "")
                variAble.Add("BF_CIGSTPWS" & cnt, "Total :")
                variAble.Add("BF_CIGSTAWS" & cnt, "")
                variAble.Add("BF_CIGSTTWS" & cnt, cgstt1)
            End If

            ' Moves past the total row so padding starts at the first unused slot. If cnt is
            ' already beyond 20, the padding loop does not run.
            cnt += 1

            For i As Integer = cnt To 20
                variAble.Add("BF_HSNSAC" & i, "")
                variAble.Add("BF_HSNQTY" & i, "")
                variAble.Add("BF_HSNQTYFREE" & i, "")
                variAble.Add("BF_HSNTOTALQF" & i, "")
                variAble.Add("BF_SGSTP" & i, "")
                variAble.Add("BF_SGSTA" & i, "")
                variAble.Add("BF_SGSTT" & i, "")
                variAble.Add("BF_CIGSTP" & i, "")
                variAble.Add("BF_CIGSTA" & i, "")
                variAble.Add("BF_CIGSTT" & i, "")
                variAble.Add("BF_SGSTPWS" & i, "")
                variAble.Add("BF_SGSTAWS" & i, "")
                variAble.Add("BF_SGSTTWS" & i, "")
                variAble.Add("BF_CIGSTPWS" & i, "")
                variAble.Add("BF_CIGSTAWS" & i, "")
                variAble.Add("BF_CIGSTTWS" & i, "")
            Next
        Else
            'tax deatil
            For i As Integer = 1 To 20
                variAble.Add("BF_HSNSAC" & i, "")
                variAble.Add("BF_HSNQTY" & i, "")
                variAble.Add("BF_HSNQTYFREE" & i, "")
                variAble.Add("BF_HSNTOTALQF" & i, "")
                variAble.Add("BF_SGSTP" & i, "")
                variAble.Add("BF_SGSTA" & i, "")
                variAble.Add("BF_SGSTT" & i, "")
                variAble.Add("BF_CIGSTP" & i, "")
                variAble.Add("BF_CIGSTA" & i, "")
                variAble.Add("BF_CIGSTT" & i, "")
                variAble.Add("BF_SGSTPWS" & i, "")
                variAble.Add("BF_SGSTAWS" & i, "")
                variAble.Add("BF_SGSTTWS" & i, "")
                variAble.Add("BF_CIGSTPWS" & i, "")
                variAble.Add("BF_CIGSTAWS" & i, "")
                variAble.Add("BF_CIGSTTWS" & i, "")
            Next

        End If
        Return Trim(TAX_TEXT)
    End Function
End Module
