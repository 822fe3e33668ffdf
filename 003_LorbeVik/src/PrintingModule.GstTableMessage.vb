' Builds the GST tax summary block for a printed bill from the line items in disDs. Each line gets
' an MRP value, and the lines of return-type entries are negated. The lines are then grouped by
' tax rates and tax type, and also by a shortened HSN code when the HSN-wise summary is on. The
' groups go into a local table hdDt and are then written into variAble as numbered BF_ keys: one
' set per group, then a totals set, then blank sets up to slot 20. The header row's salun value
' decides whether split SGST/CGST columns or IGST figures are filled.
Imports System.Net.Mail
Imports System.Web
Imports Newtonsoft.Json
Imports LorbeVik.GSTR1
Imports LorbeVik.wareObj

Partial Module PrintingModule

    ''' <summary>
    ''' The result is initialised empty and never assigned again, so the trimmed return is always an
    ''' empty string. The useful output is the set of entries added to variAble.
    ''' </summary>
    Public Function GST_TABLE_Message(ByVal vch As Double, ByVal vcn As String) As String
        GST_TABLE_Message = String.Empty
        Dim ds As New DataTable
        ' Works on a copy so that the negations and the extra columns below leave disDs untouched.
        ds = disDs.Copy
        Dim hdDt As DataTable

        ' Rows whose name begins with "###" are deleted from the copy. An exception on any row is
        ' swallowed so the loop carries on.
        For i As Integer = 0 To ds.Rows.Count - 1
            Try
                If Mid(ds.Rows(i)("name"), 1, 3) = "###" Then ds.Rows(i).Delete() : i = i - 1
            Catch ex As Exception

            End Try
        Next

        ' mrpValue is quantity including free goods times MRP. For PIM and TIM tax types, sstaamo
        ' is subtracted from it.
        ds.Columns.Add("mrpValue", GetType(Double)) 'mrp value
        For Each j As DataRow In ds.Rows
            ' When stp_RateOnUnit is "2" the MRP is per pack, so units are converted to packs
            ' first. For example, qty 10, free 2, pack 6 and mrp 30 give (12/6)*30 = 60, or 55 for
            ' a PIM line with sstaamo 5. Otherwise the same line gives 12*30 = 360.
            If stp_RateOnUnit = "2" Then
                If j.Item("tax") = "PIM" Or j.Item("tax") = "TIM" Then
                    j.Item("mrpValue") = ((j.Item("qty") + j.Item("free")) / j.Item("pack")) * j.Item("mrp") - j.Item("sstaamo")
                Else
                    j.Item("mrpValue") = ((j.Item("qty") + j.Item("free")) / j.Item("pack")) * j.Item("mrp")
                End If

            Else
                If j.Item("tax") = "PIM" Or j.Item("tax") = "TIM" Then
                    j.Item("mrpValue") = (j.Item("qty") + j.Item("free")) * j.Item("mrp") - j.Item("sstaamo")
                Else
                    j.Item("mrpValue") = (j.Item("qty") + j.Item("free")) * j.Item("mrp")
                End If

            End If
            ' Flag 5 on S or L entries and flag 9 on P or D entries mark lines whose amounts,
            ' taxes, MRP value and quantities are negated. The group sums below then subtract
            ' them; for example, a line with sgstt 9 contributes -9 to its group.
            If (tranType = "S" And j.Item("flag") = "5") Or (tranType = "L" And j.Item("flag") = "5") Or (tranType = "P" And j.Item("flag") = "9") Or (tranType = "D" And j.Item("flag") = "9") Then
                j.Item("ammmount") = j.Item("ammmount") * -1
                j.Item("sstaamo") = j.Item("SSTAAMO") * -1
                j.Item("mrpValue") = j.Item("mrpValue") * -1

                j.Item("sgstt") = j.Item("sgstt") * -1
                j.Item("cgstt") = j.Item("cgstt") * -1
                j.Item("igstt") = j.Item("igstt") * -1
                j.Item("qty") = j.Item("qty") * -1
                j.Item("free") = j.Item("free") * -1

            End If
        Next


        ' All hdDt columns are untyped and so hold strings. The SGST columns are also set to ""
        ' for IGST rows.
        hdDt = New DataTable

        hdDt.Columns.Add("hsn")
        hdDt.Columns.Add("sgstp")
        hdDt.Columns.Add("sgsta")
        hdDt.Columns.Add("sgstt")
        hdDt.Columns.Add("cgstp")
        hdDt.Columns.Add("cgsta")
        hdDt.Columns.Add("cgstt")
        hdDt.Columns.Add("rowno")
        hdDt.Columns.Add("qty")
        hdDt.Columns.Add("free")
        hdDt.Columns.Add("qf")

        Dim linq = ds.AsEnumerable()
        ' The header comes from the first row of printDtMdis when it has rows, otherwise from the
        ' first row of the mdis table in mdisDs. Either table must hold at least one row.
        Dim mdis As DataRow = If(printDtMdis.Rows.Count = 0, mdisDs.Tables("mdis").Rows(0), printDtMdis.Rows(0))


        Dim itms
        ' Only invtype "G" fills hdDt. For any other type hdDt stays empty and the Else branch at
        ' the end blanks all 20 slots.
        If mdis.Item("invtype") = "G" Then
            Dim sn As Integer = 1
            If ftp_HsnWiseSummary IsNot Nothing AndAlso ftp_HsnWiseSummary = "YES" Then

                ' hsncode is added after linq was taken, but AsEnumerable reads rows lazily, so
                ' the grouping below still sees the filled column.
                ds.Columns.Add("hsncode")
                ' The HSN code is cut to 4 characters unless ftp_HsnWiseSummaryDigit gives a
                ' positive count. For example, "30049099" becomes "3004".
                Dim hsnDgt As Integer = 4
                If ftp_HsnWiseSummaryDigit IsNot Nothing AndAlso Val(ftp_HsnWiseSummaryDigit) > 0 Then
                    hsnDgt = Val(ftp_HsnWiseSummaryDigit)
                End If

                ' Each line is matched to its item by code, then to the HSN record whose id equals
                ' the item's hsn. When several records match, the last one written wins.
                For Each r As DataRow In ds.Rows
                    Dim hs() As DataRow = itemDt.Select("code=" & r.Item("code"))
                    For Each q As DataRow In hs
                        Dim hs1() As DataRow = hsnDt.Select("id=" & q.Item("hsn"))
                        For Each t As DataRow In hs1
                            r.Item("hsncode") = Left(t.Item("code"), hsnDgt)
                        Next
                    Next
                Next

                ' The tax type is part of the key, so lines with equal rates but different tax
                ' types stay in separate groups. Groups are ordered by HSN code first, then by
                ' IGST, SGST and CGST rate.
                itms = (From p In linq Group By sgstp = p.Field(Of Double)("sgstp"), cgstp = p.Field(Of Double)("cgstp"), igstp = p.Field(Of Double)("igstp"), tax = p.Field(Of String)("tax"), hsncode = p.Field(Of String)("hsncode") Into g = Group
                   Order By hsncode,
                               igstp, sgstp, cgstp
                       Select hsncode, sgstp, cgstp, igstp, tax, subtotal = g.Sum(Function(p) p.Field(Of Double)("ammmount")), sgstt = g.Sum(Function(p) p.Field(Of Double)("sgstt")), cgstt = g.Sum(Function(p) p.Field(Of Double)("cgstt")), igstt = g.Sum(Function(p) p.Field(Of Double)("igstt")), mrpValue = g.Sum(Function(p) p.Field(Of Double)("mrpValue")), qty = g.Sum(Function(p) p.Field(Of Double)("qty")), fqty = g.Sum(Function(p) p.Field(Of Double)("free")))

            Else
                ' Same grouping without the HSN code, so each distinct rate combination and tax
                ' type makes one row.
                itms = (From p In linq Group By sgstp = p.Field(Of Double)("sgstp"), cgstp = p.Field(Of Double)("cgstp"), igstp = p.Field(Of Double)("igstp"), tax = p.Field(Of String)("tax") Into g = Group
                   Order By
                               igstp, sgstp, cgstp
                       Select sgstp, cgstp, igstp, tax, subtotal = g.Sum(Function(p) p.Field(Of Double)("ammmount")), sgstt = g.Sum(Function(p) p.Field(Of Double)("sgstt")), cgstt = g.Sum(Function(p) p.Field(Of Double)("cgstt")), igstt = g.Sum(Function(p) p.Field(Of Double)("igstt")), mrpValue = g.Sum(Function(p) p.Field(Of Double)("mrpValue")), qty = g.Sum(Function(p) p.Field(Of Double)("qty")), fqty = g.Sum(Function(p) p.Field(Of Double)("free")))

            End If

            ' sn numbers the groups from 1 in output order and is stored in rowno.
            For Each p In itms
                If mdis.Item("salun") = "LOCAL" Then
                    hdDt.Rows.Add()
                    With hdDt.Rows(hdDt.Rows.Count - 1)
                        If ftp_HsnWiseSummary IsNot Nothing AndAlso ftp_HsnWiseSummary = "YES" Then
                            .Item("hsn") = p.hsncode
                        Else
                            .Item("hsn") = ""
                        End If

                        .Item("sgstp") = p.sgstp
                        ' The group's taxable subtotal goes into both sgsta and cgsta, because
                        ' each split tax is charged on the same base amount.
                        .Item("sgsta") = p.subtotal
                        .Item("sgstt") = p.sgstt
                        .Item("cgstp") = p.cgstp
                        .Item("cgsta") = p.subtotal
                        .Item("cgstt") = p.cgstt
                        .Item("qty") = p.qty
                        .Item("free") = p.fqty
                        .Item("qf") = p.qty + p.fqty
                        .Item("rowno") = sn


                    End With
                Else

                    hdDt.Rows.Add()
                    With hdDt.Rows(hdDt.Rows.Count - 1)

                        If ftp_HsnWiseSummary IsNot Nothing AndAlso ftp_HsnWiseSummary = "YES" Then
                            .Item("hsn") = p.hsncode
                        Else
                            .Item("hsn") = ""
                        End If
                        ' For non-LOCAL sales, the IGST rate and amount are placed in the cgst
                        ' columns and the sgst columns are left blank. The CGST-or-IGST keys below
                        ' then read them from one place.
                        .Item("cgstp") = p.igstp
                        .Item("cgsta") = p.subtotal
                        .Item("cgstt") = p.igstt
                        .Item("sgstp") = ""
                        .Item("sgsta") = ""
                        .Item("sgstt") = ""
                        .Item("qty") = p.qty
                        .Item("free") = p.fqty
                        .Item("qf") = p.qty + p.fqty
                        .Item("rowno") = sn
                    End With


                End If
                sn += 1
            Next
        End If

        ' Slot i matches the group's order in hdDt. A salun value that is neither LOCAL nor
        ' CENTRAL writes no keys for a row but still advances i.
        If hdDt.Rows.Count > 0 Then
            Dim i As Integer = 1
            Dim sgsttotal, cgsttotal, tqty, tfree As Double
            sgsttotal = 0
            cgsttotal = 0
            tqty = 0
            tfree = 0
            For Each p As DataRow In hdDt.Rows
                If mdis.Item("salun") = "LOCAL" Then
                    variAble.Add("BF_HSNSAC" & i, p.Item("hsn") & String.Empty)
                    variAble.Add("BF_HSNQTY" & i, p.Item("qty"))
                    variAble.Add("BF_HSNQTYFREE" & i, p.Item("free"))
                    variAble.Add("BF_HSNTOTALQF" & i, p.Item("qf"))
                    tqty += p.Item("qty")
                    tfree += p.Item("free")
                    variAble.Add("BF_SGSTP" & i, p.Item("sgstp"))
                    variAble.Add("BF_SGSTA" & i, p.Item("sgsta"))
                    ' Tax amounts are formatted to stp_deci decimals; with stp_deci 2 the format
                    ' is "0.00", so 9 prints as "9.00".
                    variAble.Add("BF_SGSTT" & i, Format(Val(p.Item("sgstt")), "0." & New String("0", stp_deci)))
                    sgsttotal += p.Item("sgstt")
                    variAble.Add("BF_CIGSTP" & i, p.Item("cgstp"))
                    variAble.Add("BF_CIGSTA" & i, p.Item("cgsta"))
                    variAble.Add("BF_CIGSTT" & i, Format(Val(p.Item("cgstt")), "0." & New String("0", stp_deci)))
                    cgsttotal += p.Item("cgstt")


                    ' The WS keys carry a variant with symbols appended, so one rate line reads
                    ' like "9% =", "1000 *", "90.00".
                    variAble.Add("BF_SGSTPWS" & i, p.Item("sgstp") & "% =")
                    variAble.Add("BF_SGSTAWS" & i, p.Item("sgsta") & " *")
                    variAble.Add("BF_SGSTTWS" & i, Format(Val(p.Item("sgstt")), "0." & New String("0", stp_deci)))
                    variAble.Add("BF_CIGSTPWS" & i, p.Item("cgstp") & "% =")
                    variAble.Add("BF_CIGSTAWS" & i, p.Item("cgsta") & " *")
                    variAble.Add("BF_CIGSTTWS" & i, Format(Val(p.Item("cgstt")), "0." & New String("0", stp_deci)))
                ElseIf mdis.Item("salun") = "CENTRAL" Then
                    variAble.Add("BF_HSNSAC" & i, p.Item("hsn") & String.Empty)
                    variAble.Add("BF_HSNQTY" & i, p.Item("qty"))
                    variAble.Add("BF_HSNQTYFREE" & i, p.Item("free"))
                    variAble.Add("BF_HSNTOTALQF" & i, p.Item("qf"))
                    tqty += p.Item("qty")
                    tfree += p.Item("free")
                    variAble.Add("BF_SGSTP" & i, "")
                    variAble.Add("BF_SGSTA" & i, "")
                    variAble.Add("BF_SGSTT" & i, "")

                    variAble.Add("BF_CIGSTP" & i, p.Item("cgstp"))
                    variAble.Add("BF_CIGSTA" & i, p.Item("cgsta"))
                    variAble.Add("BF_CIGSTT" & i, Format(Val(p.Item("cgstt")), "0." & New String("0", stp_deci)))
                    cgsttotal += p.Item("cgstt")


                    variAble.Add("BF_SGSTPWS" & i, "")
                    variAble.Add("BF_SGSTAWS" & i, "")
                    variAble.Add("BF_SGSTTWS" & i, "")
                    variAble.Add("BF_CIGSTPWS" & i, p.Item("cgstp") & "% =")
                    variAble.Add("BF_CIGSTAWS" & i, p.Item("cgsta") & " *")
                    variAble.Add("BF_CIGSTTWS" & i, Format(Val(p.Item("cgstt")), "0." & New String("0", stp_deci)))
                End If

                i += 1
            Next
            ' After the loop, i is the slot just past the last group and receives the totals. The
            ' totals are added as raw sums, not formatted with stp_deci.
            If mdis.Item("salun") = "LOCAL" Then

                variAble.Add("BF_HSNSAC" & i, "")
                variAble.Add("BF_HSNQTY" & i, tqty)
                variAble.Add("BF_HSNQTYFREE" & i, tfree)
                variAble.Add("BF_HSNTOTALQF" & i, tqty + tfree)
                variAble.Add("BF_SGSTP" & i, "Total :")
                variAble.Add("BF_SGSTA" & i, "")
                variAble.Add("BF_SGSTT" & i, sgsttotal)

                variAble.Add("BF_CIGSTP" & i, "Total :")
                variAble.Add("BF_CIGSTA" & i, "")
                variAble.Add("BF_CIGSTT" & i, cgsttotal)
                variAble.Add("BF_SGSTPWS" & i, "Total :")
                variAble.Add("BF_SGSTAWS" & i, "")
                variAble.Add("BF_SGSTTWS" & i, sgsttotal)
                variAble.Add("BF_CIGSTPWS" & i, "Total :")
                variAble.Add("BF_CIGSTAWS" & i, "")
                variAble.Add("BF_CIGSTTWS" & i, cgsttotal)

            ElseIf mdis.Item("salun") = "CENTRAL" Then
                ' CENTRAL totals leave every SGST key blank and label only the combined tax
                ' column.
                variAble.Add("BF_HSNSAC" & i, "")
                variAble.Add("BF_HSNQTY" & i, tqty)
                variAble.Add("BF_HSNQTYFREE" & i, tfree)
                variAble.Add("BF_HSNTOTALQF" & i, tqty + tfree)
                variAble.Add("BF_SGSTP" & i, "")
                variAble.Add("BF_SGSTA" & i, "")
                variAble.Add("BF_SGSTT" & i, "")

                variAble.Add("BF_CIGSTP" & i, "Total :")
                variAble.Add("BF_CIGSTA" & i, "")
                variAble.Add("BF_CIGSTT" & i, cgsttotal)
                variAble.Add("BF_SGSTPWS" & i, "")
                variAble.Add("BF_SGSTAWS" & i, "")
                variAble.Add("BF_SGSTTWS" & i, "")
                variAble.Add("BF_CIGSTPWS" & i, "Total :")
                variAble.Add("BF_CIGSTAWS" & i, "")
                variAble.Add("BF_CIGSTTWS" & i, cgsttotal)

            End If
            ' The slots after the totals are blanked up to 20. For example, with 3 groups the
            ' totals sit in slot 4 and slots 5 to 20 are empty. With 20 or more groups the totals
            ' land beyond 20 and this loop does not run.
            i += 1
            For j As Integer = i To 20
                variAble.Add("BF_HSNSAC" & j, "")
                variAble.Add("BF_HSNQTY" & j, "")
                variAble.Add("BF_HSNQTYFREE" & j, "")
                variAble.Add("BF_HSNTOTALQF" & j, "")
                variAble.Add("BF_SGSTP" & j, "")
                variAble.Add("BF_SGSTA" & j, "")
                variAble.Add("BF_SGSTT" & j, "")
                variAble.Add("BF_CIGSTP" & j, "")
                variAble.Add("BF_CIGSTA" & j, "")
                variAble.Add("BF_CIGSTT" & j, "")
                variAble.Add("BF_SGSTPWS" & j, "")
                variAble.Add("BF_SGSTAWS" & j, "")
                variAble.Add("BF_SGSTTWS" & j, "")
                variAble.Add("BF_CIGSTPWS" & j, "")
                variAble.Add("BF_CIGSTAWS" & j, "")
                variAble.Add("BF_CIGSTTWS" & j, "")

            Next
        Else
            ' With no groups, all 20 slots get empty values and no totals row is written.
            For j As Integer = 1 To 20
                variAble.Add("BF_HSNSAC" & j, "")
                variAble.Add("BF_HSNQTY" & j, "")
                variAble.Add("BF_HSNQTYFREE" & j, "")
                variAble.Add("BF_HSNTOTALQF" & j, "")
                variAble.Add("BF_SGSTP" & j, "")
                variAble.Add("BF_SGSTA" & j, "")
                variAble.Add("BF_SGSTT" & j, "")
                variAble.Add("BF_CIGSTP" & j, "")
                variAble.Add("BF_CIGSTA" & j, "")
                variAble.Add("BF_CIGSTT" & j, "")
                variAble.Add("BF_SGSTPWS" & j, "")
                variAble.Add("BF_SGSTAWS" & j, "")
                variAble.Add("BF_SGSTTWS" & j, "")
                variAble.Add("BF_CIGSTPWS" & j, "")
                variAble.Add("BF_CIGSTAWS" & j, "")
                variAble.Add("BF_CIGSTTWS" & j, "")
            Next
        End If

        Return Trim(GST_TABLE_Message)
    End Function
End Module
