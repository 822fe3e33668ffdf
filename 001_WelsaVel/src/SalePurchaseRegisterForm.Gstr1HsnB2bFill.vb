' Builds an HSN-wise summary of business-to-business outward supplies in the DGVN grid for the
' period myDateFrom to myDateTo. A red header row is added first at index 0 and receives the grand
' totals at the end. Two passes then add rows. The first reads invoice detail lines (dis joined
' with mdis, items and hsnmst) and keeps only parties whose ledger has a GST number. The second
' reads gstdetail rows. In both passes rows are sorted by HSN code, description, unit and rate,
' and consecutive rows with the same key merge into one grid row by re-parsing and adding to the
' text already in its cells.
Imports System.Data.OleDb
Imports MaterialSkin
Imports MaterialSkin.Controls
Imports System.ComponentModel
Imports Newtonsoft.Json
Imports System.Web.Script.Serialization
Imports System.Text.RegularExpressions
Imports Google.Apis.Gmail.v1.Data

Partial Friend Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Needs myDateFrom, myDateTo, DataFrom, MySeries, dtLedger and currencyFormat set beforehand,
    ''' since both queries, the party lookup and the number formatting read them.
    ''' </summary>
    Public Sub fill_Ledger_NewFormat_GSTR1_HSN_B2B()
        Align_DGV_NewFormat_GSTR1_HSN()
        meAs = "gstr1HSN"
        btnExpotOnly.Text = "HSN Only (B2B)"
        pleasewaitform.lblMsg1.Text = "Generating Summary"
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.Refresh()
        ' Disabling the form blocks input while the queries run; the Finally block re-enables it
        ' even if a query throws.
        Me.Enabled = False
        ' Clearing first makes the header added below land at index 0, which the totals step at
        ' the end writes to by index.
        DGVN.Rows.Clear()
        Dim sql As String = String.Empty
        Dim sqlHead As String = String.Empty
        Dim mc As OleDbConnection = New OleDbConnection
        mc.ConnectionString = connectionString
        ' Opening inside the Try means a failed Open still reaches the Finally cleanup that
        ' restores the form.
        Try
        mc.Open()
        Dim condition As String = String.Empty
        ' An empty series adds no filter. Otherwise each comma-separated entry becomes a prefix
        ' test on m.vcn using the substring function named in midCommand, and the tests are joined
        ' with or. An entry that already contains a quote is taken as a quoted literal, so its two
        ' quote characters are left out of the length and it is pasted as is; a bare entry is
        ' wrapped in quotes.
        If MySeries.Series <> "" Then
            Dim sn() As String = Split(MySeries.Series, ",")
            condition += " and ("
            For i As Integer = 0 To sn.Length - 1
                If InStr(sn(i), "'") > 0 Then
                    condition += " " & midCommand & "(m.vcn,1," & Len(sn(i)) - 2 & ")=" & sn(i) & " or"
                Else
                    condition += " " & midCommand & "(m.vcn,1," & Len(sn(i)) & ")='" & sn(i) & "' or"
                End If
            Next
            ' Drops the trailing "or" and closes the bracket. Example: Series "AB,CDE" gives " and
            ' ( X(m.vcn,1,2)='AB' or X(m.vcn,1,3)='CDE' )", where X is the text in midCommand; the
            ' entry "'AB'" has length 4, so it also tests 2 characters.
            condition = Mid(condition, 1, Len(condition) - 2) + ")"
        End If
        ' The two texts differ in the HSN join: the non-server text compares h.nid with
        ' val(i.hsn), the numeric value of the item's hsn text, while the server text compares the
        ' fields directly. Both drop CANCEL and DELETE lines and cancelled vouchers, keep only
        ' types S, R and W with account 'Y', and group by flag, flg, HSN, unit, rates and party
        ' code codep, so one HSN can come back as several rows.
        If DataFrom = "server" Then
            sql = "select 'NO' AS prt,sum(d.qty+d.free) as qty,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,sum(d.beda) as cess,sum(d.ssex) as adcess,d.flag,d.flg,h.code,h.details,i.unit,i.hsn,d.igstp,d.sgstp,d.cgstp,(d.igstp+d.sgstp+d.cgstp)as gst,d.codep from dis as d,mdis as m,items as i,hsnmst as h " &
         "where i.code=d.code AND d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' and h.nid=i.hsn and d.voucher=m.voucher and d.vcn=m.vcn and m.date>=? " &
         "and m.date<=? AND (m.[type]='S' or m.[type]='R' or m.[type]='W') and m.account='Y' and m.canc<>'Y' " & condition & " group by d.flag,d.flg,h.code,h.details,i.unit,i.hsn,d.igstp,d.sgstp,d.cgstp,d.codep order by h.code,h.details,d.flag,d.flg"
        Else
            sql = "select 'NO' AS prt,sum(d.qty+d.free) as qty,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,sum(d.beda) as cess,sum(d.ssex) as adcess,d.flag,d.flg,h.code,h.details,i.unit,i.hsn,d.igstp,d.sgstp,d.cgstp,(d.igstp+d.sgstp+d.cgstp)as gst,d.codep from dis as d,mdis as m,items as i,hsnmst as h " &
         "where i.code=d.code AND d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' and h.nid=val(i.hsn) and d.voucher=m.voucher and d.vcn=m.vcn and m.date>=? " &
         "and m.date<=? AND ([m.type]='S' or [m.type]='R' or m.[type]='W') and m.account='Y' and m.canc<>'Y' " & condition & " group by d.flag,d.flg,h.code,h.details,i.unit,i.hsn,d.igstp,d.sgstp,d.cgstp,d.codep order by h.code,h.details,d.flag,d.flg"
        End If
        Dim cm_Grouping As OleDbCommand = New OleDbCommand
        cm_Grouping.Connection = mc
        cm_Grouping.CommandText = sql
        ' OleDb binds ? markers by position, not by name, so @df must be added before @dt to match
        ' the m.date>=? and m.date<=? order.
        cm_Grouping.Parameters.AddWithValue("@df", myDateFrom)
        cm_Grouping.Parameters.AddWithValue("@dt", myDateTo)
        Dim da_Grouping As OleDbDataAdapter = New OleDbDataAdapter(cm_Grouping)
        Dim ds_Grouping As DataSet = New DataSet
        da_Grouping.Fill(ds_Grouping, "led")
        DGVN.Rows.Add()
        ' The header goes in before any data row so it sits at index 0; its typ is "head" and its
        ' totals are written only after both passes.
        With DGVN.Rows(DGVN.Rows.Count - 1)
            .Cells("typ").Value = "head"
            .Cells("ORDNO").Value = "head"
            .Cells("NAME").Value = "HSN/SAC (B2B) Total"
            .Cells("NAME").Style.ForeColor = Color.Red
        End With
        ' Four party columns are added to the result and filled from dtLedger rows whose id equals
        ' the row's codep. If several ledger rows match, the last one's values stay; with no match
        ' the new columns are left unset.
        If ds_Grouping.Tables("led").Columns.Count > 0 Then
            ds_Grouping.Tables("led").Columns.Add("lname", GetType(String))
            ds_Grouping.Tables("led").Columns.Add("paradd", GetType(String))
            ds_Grouping.Tables("led").Columns.Add("gstno", GetType(String))
            ds_Grouping.Tables("led").Columns.Add("gsttype", GetType(String))
            For Each dr As DataRow In ds_Grouping.Tables("led").Rows
                Dim ldr() As DataRow = dtLedger.Select("id='" & dr("codep") & "' ")
                For Each dr2 As DataRow In ldr
                    dr("lname") = dr2("lname")
                    dr("paradd") = dr2("paradd")
                    dr("gstno") = dr2("gstno")
                    dr("gsttype") = dr2("gsttype")
                Next
            Next
        End If
        ' Running totals for the header row: amtS collects IGST, amtR CGST, amtD SGST, amtC cess
        ' plus additional cess, and _taxable the taxable value. cnt numbers grid rows for
        ' alternate colouring, and myItemCode holds the merge key of the previous dataset row.
        Dim amtS As Double = 0
        Dim amtR As Double = 0
        Dim amtD As Double = 0
        Dim amtC As Double = 0
        Dim cnt As Integer = 0
        Dim myItemCode As String = String.Empty
        Dim _totalRunRowAmount As Double = 0
        Dim _taxable As Double = 0
        If ds_Grouping.Tables("led").Rows.Count > 0 Then
            ' Only rows with a non-empty gstno take part. Sorting by code, details, unit and gst
            ' puts rows that share a merge key next to each other, which matters because merging
            ' only compares with the immediately previous row.
            For Each dr As DataRow In ds_Grouping.Tables("led").Select("gstno<>''", "code,details,unit,gst")
                ' The key is trimmed code, description, trimmed unit and the sum of the three
                ' rates, and a new grid row starts only when it changes. Example: two parties each
                ' billing code 1001 "Widget" in NOS at 9+9 both give "1001WidgetNOS18", so the
                ' second adds into the first's row. The key always ends in a number, so it never
                ' equals the empty starting value and the first data row never writes into the
                ' header.
                If myItemCode <> Trim(dr("code") & String.Empty) & dr("details") & Trim(dr("unit") & String.Empty) & (Val(dr("igstp")) + Val(dr("cgstp")) + Val(dr("sgstp"))) Then
                    DGVN.Rows.Add()
                    cnt += 1
                End If
                ' Flag "9" rows add to the grid row and the header totals; rows with any other
                ' flag subtract the same figures, so a merged row shows the net of both.
                If dr("flag") = "9" Then
                    With DGVN.Rows(DGVN.Rows.Count - 1)
                        .Cells("ORDNO").Value = ""
                        .Cells("hsn").Value = dr("hsn") & String.Empty
                        .Cells("NAME").Value = dr("code")
                        .Cells("desc").Value = dr("details")
                        .Cells("mth").Value = myDateFrom
                        .Cells("yr").Value = myDateTo
                        .Cells("uqc").Value = dr("unit")
                        ' Each cell accumulates by reading back its own formatted text: commas are
                        ' stripped and, for the tax cells, the "- " placeholder too, before Val
                        ' turns it into a number. A zero result is written as "- " rather than
                        ' 0.00. Example: tqty holding "12.00" plus a row quantity of 3 becomes
                        ' "15.00"; holding "3.00" minus 3 becomes "- ".
                        .Cells("tqty").Value = IIf(Val(Replace(.Cells("tqty").Value & String.Empty, ",", "")) + Val(dr("qty")) <> 0, Format(Val(Replace(.Cells("tqty").Value & String.Empty, ",", "")) + Val(dr("qty")), "0.00"), "- ")
                        ' Amount is taxable value plus the three GST amounts, without cess. It has
                        ' no "- " form, so only commas are stripped before adding.
                        .Cells("amount").Value = Format(Val(Replace(.Cells("amount").Value, ",", "")) + (Val(dr("taxable")) + Val(dr("igstamo")) + Val(dr("cgstamo")) + Val(dr("sgstamo"))), currencyFormat)
                        ' Rate comes from the current dataset row and is not accumulated: the IGST
                        ' rate when IGST was charged, otherwise CGST plus SGST. Example: igstamo
                        ' 0, cgstp 9, sgstp 9 gives "18.00".
                        .Cells("rate").Value = Format(IIf(Val(dr("igstamo")) > 0, Val(dr("igstp")), Val(dr("sgstp")) + Val(dr("cgstp"))), "0.00")
                        .Cells("taxable").Value = Format(Val(Replace(.Cells("taxable").Value & String.Empty, ",", "")) + Val(dr("taxable")), currencyFormat)
                        .Cells("igst").Value = IIf(Val(Val(Replace(Replace(.Cells("igst").Value & String.Empty, ",", ""), "- ", "")) + dr("igstamo")) <> 0, Format(Val(Replace(Replace(.Cells("igst").Value & String.Empty, ",", ""), "- ", "")) + Val(dr("igstamo")), currencyFormat), "- ")
                        .Cells("cgst").Value = IIf(Val(Val(Replace(Replace(.Cells("cgst").Value & String.Empty, ",", ""), "- ", "")) + dr("cgstamo")) <> 0, Format(Val(Replace(Replace(.Cells("cgst").Value & String.Empty, ",", ""), "- ", "")) + Val(dr("cgstamo")), currencyFormat), "- ")
                        .Cells("sgst").Value = IIf(Val(Val(Replace(Replace(.Cells("sgst").Value & String.Empty, ",", ""), "- ", "")) + dr("sgstamo")) <> 0, Format(Val(Replace(Replace(.Cells("sgst").Value & String.Empty, ",", ""), "- ", "")) + Val(dr("sgstamo")), currencyFormat), "- ")
                        ' Cess combines the cess and additional cess sums of the row.
                        .Cells("cess").Value = IIf(Val(Replace(Replace(.Cells("cess").Value & String.Empty, ",", ""), "- ", "")) + Val(dr("cess") + dr("adcess")) <> 0, Format(Val(Replace(Replace(.Cells("cess").Value & String.Empty, ",", ""), "- ", "")) + Val(dr("cess") + dr("adcess")), currencyFormat), "- ")
                        'Srl No, HSN, Description, UQC, Total Quantity, Total Value, Taxable Value, IGST, CGST, SGST/UTGST and Cess
                        If cnt Mod 2 <> 0 Then
                            ' Colour follows cnt, which changes only when a new grid row starts,
                            ' so alternate HSN rows are purple and every contribution merged into
                            ' a row keeps that row's colour.
                            .DefaultCellStyle.ForeColor = Color.Purple
                        End If
                        dr("prt") = "YES"
                        .Cells("typ").Value = "hsn"
                        ' The header totals move in the same direction as the grid cells: added
                        ' here for flag "9", subtracted in the other branch.
                        _taxable += Val(dr("taxable"))
                        amtS += dr("igstamo")
                        amtR += dr("cgstamo")
                        amtD += dr("sgstamo")
                        amtC += (dr("cess") + dr("adcess"))
                        _totalRunRowAmount += 1
                    End With
                Else
                    ' Same updates as the flag "9" branch with every figure subtracted; a group
                    ' whose subtractions exceed its additions shows negative values.
                    With DGVN.Rows(DGVN.Rows.Count - 1)
                        .Cells("ORDNO").Value = ""
                        .Cells("hsn").Value = dr("hsn") & String.Empty
                        .Cells("NAME").Value = dr("code")
                        .Cells("desc").Value = dr("details")
                        .Cells("mth").Value = myDateFrom
                        .Cells("yr").Value = myDateTo
                        .Cells("uqc").Value = dr("unit")
                        .Cells("tqty").Value = IIf(Val(Replace(.Cells("tqty").Value & String.Empty, ",", "")) - Val(dr("qty")) <> 0, Format(Val(Replace(.Cells("tqty").Value & String.Empty, ",", "")) - Val(dr("qty")), "0.00"), "- ")
                        .Cells("amount").Value = Format(Val(Replace(.Cells("amount").Value, ",", "")) - (Val(dr("taxable")) + Val(dr("igstamo")) + Val(dr("cgstamo")) + Val(dr("sgstamo"))), currencyFormat)
                        .Cells("rate").Value = Format(IIf(Val(dr("igstamo")) > 0, Val(dr("igstp")), Val(dr("sgstp")) + Val(dr("cgstp"))), "0.00")
                        .Cells("taxable").Value = Format(Val(Replace(.Cells("taxable").Value & String.Empty, ",", "")) - Val(dr("taxable")), currencyFormat)
                        .Cells("igst").Value = IIf(Val(Val(Replace(Replace(.Cells("igst").Value & String.Empty, ",", ""), "- ", "")) - dr("igstamo")) <> 0, Format(Val(Replace(Replace(.Cells("igst").Value & String.Empty, ",", ""), "- ", "")) - Val(dr("igstamo")), currencyFormat), "- ")
                        .Cells("cgst").Value = IIf(Val(Val(Replace(Replace(.Cells("cgst").Value & String.Empty, ",", ""), "- ", "")) - dr("cgstamo")) <> 0, Format(Val(Replace(Replace(.Cells("cgst").Value & String.Empty, ",", ""), "- ", "")) - Val(dr("cgstamo")), currencyFormat), "- ")
                        .Cells("sgst").Value = IIf(Val(Val(Replace(Replace(.Cells("sgst").Value & String.Empty, ",", ""), "- ", "")) - dr("sgstamo")) <> 0, Format(Val(Replace(Replace(.Cells("sgst").Value & String.Empty, ",", ""), "- ", "")) - Val(dr("sgstamo")), currencyFormat), "- ")
                        .Cells("cess").Value = IIf(Val(Replace(Replace(.Cells("cess").Value & String.Empty, ",", ""), "- ", "")) - Val(dr("cess") + dr("adcess")) <> 0, Format(Val(Replace(Replace(.Cells("cess").Value & String.Empty, ",", ""), "- ", "")) - Val(dr("cess") + dr("adcess")), currencyFormat), "- ")
                        amtS -= dr("igstamo")
                        amtR -= dr("cgstamo")
                        amtD -= dr("sgstamo")
                        amtC -= (dr("cess") + dr("adcess"))
                        If cnt Mod 2 <> 0 Then
                            .DefaultCellStyle.ForeColor = Color.Purple
                        End If
                        _taxable -= Val(dr("taxable"))
                        dr("prt") = "YES"
                        .Cells("typ").Value = "hsn"
                    End With
                End If
                ' The key is saved after the row is written, so the next dataset row is compared
                ' with this one.
                myItemCode = Trim(dr("code") & String.Empty) & dr("details") & Trim(dr("unit") & String.Empty) & (Val(dr("igstp")) + Val(dr("cgstp")) + Val(dr("sgstp")))
            Next
        End If
        ' The second pass reads gstdetail rows booked as O, DS or CS within the same dates, and
        ' both branches send the same text. Cess and additional cess come back as 0, so this pass
        ' leaves the cess figures and amtC unchanged. HSN comes from d.hsnid and unit from d.unit,
        ' not from the items table.
        If DataFrom = "server" Then
            sql = "select 'NO' AS prt,sum(d.qty) as qty,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,0 as cess,0 as adcess,d.mybook,h.code,h.details,d.unit,d.hsnid,d.igstp,d.sgstp,d.cgstp,(d.igstp+d.sgstp+d.cgstp)as gst from gstdetail as d,hsnmst as h " &
           "where h.nid=d.hsnid and d.pdate>=? and d.pdate<=? AND (d.mybook='O' or d.mybook='DS' or d.mybook='CS')  group by d.mybook,h.code,h.details,d.unit,d.hsnid,d.igstp,d.sgstp,d.cgstp order by h.code,h.details,d.mybook"
        Else
            sql = "select 'NO' AS prt,sum(d.qty) as qty,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,0 as cess,0 as adcess,d.mybook,h.code,h.details,d.unit,d.hsnid,d.igstp,d.sgstp,d.cgstp,(d.igstp+d.sgstp+d.cgstp)as gst from gstdetail as d,hsnmst as h " &
           "where h.nid=d.hsnid and d.pdate>=? and d.pdate<=? AND (d.mybook='O' or d.mybook='DS' or d.mybook='CS')  group by d.mybook,h.code,h.details,d.unit,d.hsnid,d.igstp,d.sgstp,d.cgstp order by h.code,h.details,d.mybook"
        End If
        ' A fresh command gets the two dates again in the same order for its two ? markers, and
        ' ds_Grouping is replaced, discarding the first pass's table.
        cm_Grouping = New OleDbCommand
        cm_Grouping.Connection = mc
        cm_Grouping.CommandText = sql
        cm_Grouping.Parameters.AddWithValue("@df", myDateFrom)
        cm_Grouping.Parameters.AddWithValue("@dt", myDateTo)
        Dim da_GSTR1 As OleDbDataAdapter = New OleDbDataAdapter(cm_Grouping)
        ds_Grouping = New DataSet
        da_GSTR1.Fill(ds_Grouping, "led")
        ' No gstno filter applies here, and rows use the same sort order. myItemCode is not reset
        ' after the first pass, so if the first gstdetail row has the same key as the last invoice
        ' row, its figures are added into that same grid row; a match with any earlier,
        ' non-adjacent key starts a new row instead.
        For Each dr As DataRow In ds_Grouping.Tables("led").Select("", "code,details,unit,gst")
            If myItemCode <> Trim(dr("code") & String.Empty) & dr("details") & Trim(dr("unit") & String.Empty) & (Val(dr("igstp")) + Val(dr("cgstp")) + Val(dr("sgstp"))) Then
                DGVN.Rows.Add()
                cnt += 1
            End If
            With DGVN.Rows(DGVN.Rows.Count - 1)
                .Cells("ORDNO").Value = ""
                .Cells("hsn").Value = dr("hsnid") & String.Empty
                .Cells("NAME").Value = dr("code")
                .Cells("desc").Value = dr("details")
                .Cells("mth").Value = myDateFrom
                .Cells("yr").Value = myDateTo
                .Cells("uqc").Value = dr("unit")
                ' O and DS add and CS subtracts; the SQL returns only these three books, so every
                ' row takes one of the two branches.
                If dr("mybook") = "O" Or dr("mybook") = "DS" Then
                    .Cells("tqty").Value = IIf(Val(Replace(.Cells("tqty").Value & String.Empty, ",", "")) + Val(dr("qty")) <> 0, Format(Val(Replace(.Cells("tqty").Value & String.Empty, ",", "")) + Val(dr("qty")), "0.00"), "- ")
                    .Cells("amount").Value = Format(Val(Replace(.Cells("amount").Value, ",", "")) + (Val(dr("taxable")) + Val(dr("igstamo")) + Val(dr("cgstamo")) + Val(dr("sgstamo"))), currencyFormat)
                    .Cells("rate").Value = Format(IIf(Val(dr("igstamo")) > 0, Val(dr("igstp")), Val(dr("sgstp")) + Val(dr("cgstp"))), "0.00")
                    ' Unlike the invoice pass, a taxable sum of zero shows "- " here.
                    .Cells("taxable").Value = IIf(Val(Replace(.Cells("taxable").Value & String.Empty, ",", "")) + Val(dr("taxable")) <> 0, Format(Val(Replace(.Cells("taxable").Value & String.Empty, ",", "")) + Val(dr("taxable")), currencyFormat), "- ")
                    .Cells("igst").Value = IIf(Val(Val(Replace(Replace(.Cells("igst").Value & String.Empty, ",", ""), "- ", "")) + dr("igstamo")) <> 0, Format(Val(Replace(Replace(.Cells("igst").Value & String.Empty, ",", ""), "- ", "")) + Val(dr("igstamo")), currencyFormat), "- ")
                    .Cells("cgst").Value = IIf(Val(Val(Replace(Replace(.Cells("cgst").Value & String.Empty, ",", ""), "- ", "")) + dr("cgstamo")) <> 0, Format(Val(Replace(Replace(.Cells("cgst").Value & String.Empty, ",", ""), "- ", "")) + Val(dr("cgstamo")), currencyFormat), "- ")
                    .Cells("sgst").Value = IIf(Val(Val(Replace(Replace(.Cells("sgst").Value & String.Empty, ",", ""), "- ", "")) + dr("sgstamo")) <> 0, Format(Val(Replace(Replace(.Cells("sgst").Value & String.Empty, ",", ""), "- ", "")) + Val(dr("sgstamo")), currencyFormat), "- ")
                    .Cells("cess").Value = IIf(Val(Replace(Replace(.Cells("cess").Value & String.Empty, ",", ""), "- ", "")) + Val(dr("cess") + dr("adcess")) <> 0, Format(Val(Replace(Replace(.Cells("cess").Value & String.Empty, ",", ""), "- ", "")) + Val(dr("cess") + dr("adcess")), currencyFormat), "- ")
                    _taxable += Val(dr("taxable"))
                    amtS += dr("igstamo")
                    amtR += dr("cgstamo")
                    amtD += dr("sgstamo")
                    amtC += (dr("cess") + dr("adcess"))
                Else
                    If dr("mybook") = "CS" Then
                        .Cells("tqty").Value = IIf(Val(Replace(.Cells("tqty").Value & String.Empty, ",", "")) - Val(dr("qty")) <> 0, Format(Val(Replace(.Cells("tqty").Value & String.Empty, ",", "")) - Val(dr("qty")), "0.00"), "- ")
                        .Cells("amount").Value = Format(Val(Replace(.Cells("amount").Value, ",", "")) - (Val(dr("taxable")) + Val(dr("igstamo")) + Val(dr("cgstamo")) + Val(dr("sgstamo"))), currencyFormat)
                        .Cells("rate").Value = Format(IIf(Val(dr("igstamo")) > 0, Val(dr("igstp")), Val(dr("sgstp")) + Val(dr("cgstp"))), "0.00")
                        .Cells("taxable").Value = IIf(Val(Replace(.Cells("taxable").Value & String.Empty, ",", "")) - Val(dr("taxable")) <> 0, Format(Val(Replace(.Cells("taxable").Value & String.Empty, ",", "")) - Val(dr("taxable")), currencyFormat), "- ")
                        .Cells("igst").Value = IIf(Val(Val(Replace(Replace(.Cells("igst").Value & String.Empty, ",", ""), "- ", "")) - dr("igstamo")) <> 0, Format(Val(Replace(Replace(.Cells("igst").Value & String.Empty, ",", ""), "- ", "")) - Val(dr("igstamo")), currencyFormat), "- ")
                        .Cells("cgst").Value = IIf(Val(Val(Replace(Replace(.Cells("cgst").Value & String.Empty, ",", ""), "- ", "")) - dr("cgstamo")) <> 0, Format(Val(Replace(Replace(.Cells("cgst").Value & String.Empty, ",", ""), "- ", "")) - Val(dr("cgstamo")), currencyFormat), "- ")
                        .Cells("sgst").Value = IIf(Val(Val(Replace(Replace(.Cells("sgst").Value & String.Empty, ",", ""), "- ", "")) - dr("sgstamo")) <> 0, Format(Val(Replace(Replace(.Cells("sgst").Value & String.Empty, ",", ""), "- ", "")) - Val(dr("sgstamo")), currencyFormat), "- ")
                        .Cells("cess").Value = IIf(Val(Replace(Replace(.Cells("cess").Value & String.Empty, ",", ""), "- ", "")) - Val(dr("cess") + dr("adcess")) <> 0, Format(Val(Replace(Replace(.Cells("cess").Value & String.Empty, ",", ""), "- ", "")) - Val(dr("cess") + dr("adcess")), currencyFormat), "- ")
                        _taxable -= Val(dr("taxable"))
                        amtS -= dr("igstamo")
                        amtR -= dr("cgstamo")
                        amtD -= dr("sgstamo")
                        amtC -= (dr("cess") + dr("adcess"))
                    End If
                End If
                ' Colour and the "hsn" marker are applied for every book here, outside the add and
                ' subtract branches.
                If cnt Mod 2 <> 0 Then
                    .DefaultCellStyle.ForeColor = Color.Purple
                End If
                dr("prt") = "YES"
                .Cells("typ").Value = "hsn"
                _totalRunRowAmount += 1
            End With
            myItemCode = Trim(dr("code") & String.Empty) & dr("details") & Trim(dr("unit") & String.Empty) & (Val(dr("igstp")) + Val(dr("cgstp")) + Val(dr("sgstp")))
        Next
        ' Header row 0 gets the grand totals from the running doubles, not from grid text. Its
        ' amount also includes cess, and with no rows from either pass every total is written as
        ' zero.
        With DGVN.Rows(0)
            .Cells("amount").Value = Format(_taxable + amtS + amtR + amtD + amtC, currencyFormat)
            .Cells("taxable").Value = Format(_taxable, currencyFormat)
            .Cells("igst").Value = Format(amtS, currencyFormat)
            .Cells("cgst").Value = Format(amtR, currencyFormat)
            .Cells("sgst").Value = Format(amtD, currencyFormat)
            .Cells("cess").Value = Format(amtC, currencyFormat)
        End With
        ' Freezing keeps the totals row in view at the top while the grid scrolls.
        DGVN.Rows(0).Frozen = True
        Finally
        ' Runs whether or not a query throws: the connection is closed, the form is re-enabled and
        ' the wait screens are closed. With no Catch, an error still reaches the caller, and the
        ' Focus call after the block is then skipped.
        mc.Close()
        Me.Enabled = True
        pleasewaitform.Close()
        WaitShadow.Close()
        End Try
        DGVN.Focus()
    End Sub
End Class
