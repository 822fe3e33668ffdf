' Builds an HSN-wise breakdown in the DGVN grid for one HSN code, one unit and one combined GST
' rate over the date range in myDateFrom and myDateTo. Two sources are read in turn over a single
' OleDb connection: item lines from dis, mdis and items, then summary lines from gstdetail joined
' to hsnmst. Each source row is folded into a grid row, where its quantity, value and taxes are
' added or subtracted according to a flag or book code. Locals keep running totals, which are
' written into the header row at index 0 only after both loops, and that row is then frozen. The
' form stays disabled behind a wait overlay for the whole run.
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Text.RegularExpressions
Imports MaterialSkin

Partial Friend Class SalePurchaseRegisterForm
    Inherits Form

    ''' <summary>
    ''' Runs synchronously on the UI thread from start to finish. It depends on the form-level
    ''' fields DataFrom, myDateFrom, myDateTo, myHsn, myHsnCode, myUnit and myHsnGst being set
    ''' before it is called.
    ''' </summary>
    Public Sub fill_Ledger_NewFormat_GSTR1_HSN_Details()
        Align_DGV_NewFormat_GSTR1_HSN_Detail()


        meAs = "gstr1HSNdetail"

        Me.btnExpotOnly.Text = "HSN Only"

        pleasewaitform.lblMsg1.Text = "Generating Summary"

        ' The overlay is closed before it is shown so that one left open earlier is reset. The
        ' Refresh call paints the message before the blocking queries begin.
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.Refresh()
        ' The integer 0 converts to False, so the user cannot interact with the form until it is
        ' re-enabled near the end.
        Me.Enabled = 0

        Dim qry_led As String = String.Empty
        Dim con As OleDbConnection
        Dim dts_lwd As DataSet
        ' Clearing the grid here ensures that the header row added below sits at index 0, which
        ' the final totals block writes to and freezes.
        DGVN.Rows.Clear()
        qry_led = String.Empty

        con = New OleDbConnection
        con.ConnectionString = CompanyModule.connectionString
        con.Open()

        Dim qry_fill_led_dts As OleDbCommand

        ' The two query texts differ only in how the type column is bracketed and are otherwise
        ' identical.
        If DataFrom = "server" Then
            ' Sums quantity plus free quantity, taxable value and each tax for each item. Lines
            ' marked CANCEL or DELETE, bills with canc 'Y' and types other than S or R are left
            ' out. Because the grouping includes flag and flg, one item can return several rows.
            ' myHsnGst is concatenated into the text rather than bound, so this query has only
            ' four placeholders.
            qry_led = "select 'NO' AS prt,sum(d.qty+d.free) as qty," &
            "sum(d.ammmount) as taxable," &
            "sum(d.igstt) as igstamo," &
            "sum(d.cgstt) as cgstamo," &
            "sum(d.sgstt) as sgstamo,sum(d.beda) as cess,sum(d.ssex) as adcess,d.flag,d.flg,i.code,i.billname,i.name,i.unit " &
            "from dis as d,mdis as m,items as i where " &
            "i.code=d.code AND " &
            "d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' and d.voucher=m.voucher and d.vcn=m.vcn and m.date>=? and m.date<=? AND " &
            "(m.[type]='S' or m.[type]='R') and m.account='Y' and m.canc<>'Y'" &
            " and i.hsn=? and i.unit=? and d.igstp+d.sgstp+d.cgstp=" & myHsnGst &
            " group by d.flag,d.flg,i.code,i.billname,i.unit,i.name order by i.billname"
        Else
            qry_led = "select 'NO' AS prt,sum(d.qty+d.free) as qty," &
            "sum(d.ammmount) as taxable," &
            "sum(d.igstt) as igstamo," &
            "sum(d.cgstt) as cgstamo," &
            "sum(d.sgstt) as sgstamo,sum(d.beda) as cess,sum(d.ssex) as adcess,d.flag,d.flg,i.code,i.billname,i.name,i.unit " &
            "from dis as d,mdis as m,items as i where " &
            "i.code=d.code AND " &
            "d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' and d.voucher=m.voucher and d.vcn=m.vcn and m.date>=? and m.date<=? AND " &
            "([m.type]='S' or [m.type]='R') and m.account='Y' and m.canc<>'Y'" &
            " and i.hsn=? and i.unit=? and d.igstp+d.sgstp+d.cgstp=" & myHsnGst &
            " group by d.flag,d.flg,i.code,i.billname,i.unit,i.name order by i.billname"
        End If

        qry_fill_led_dts = New OleDbCommand
        qry_fill_led_dts.Connection = con

        qry_fill_led_dts.CommandText = qry_led
        ' OleDb binds "?" placeholders by position and ignores these names, so the order must stay
        ' as date from, date to, HSN, unit. CDate throws if either field cannot be read as a date.
        qry_fill_led_dts.Parameters.AddWithValue("@df", CDate(myDateFrom))
        qry_fill_led_dts.Parameters.AddWithValue("@dt", CDate(myDateTo))
        ' Appending String.Empty turns a Nothing field into an empty string, so the parameter is
        ' always a string.
        qry_fill_led_dts.Parameters.AddWithValue("@hsn", myHsn & String.Empty)
        qry_fill_led_dts.Parameters.AddWithValue("@unit", myUnit & String.Empty)


        Dim da_fill_led_dts As OleDbDataAdapter = New OleDbDataAdapter(qry_fill_led_dts)
        dts_lwd = New DataSet()

        da_fill_led_dts.Fill(dts_lwd, "led")
        Dim tIgst, tCgst, tSgst, tCess As Double
        tIgst = 0 : tCgst = 0 : tSgst = 0 : tCess = 0
        ' The header row is added before any item row. Its totals cells stay blank until both
        ' sources have been processed.
        DGVN.Rows.Add()
        With DGVN.Rows(DGVN.Rows.Count - 1)
            .Cells("typ").Value = "head"
            .Cells("ORDNO").Value = "head"
            .Cells("NAME").Value = "HSN/SAC " & myHsnCode & " Total"
            .Cells("NAME").Style.ForeColor = Color.Red
        End With
        ' Used only to shade rows: a grid row whose current count is odd is drawn purple.
        Dim cnt1 As Int32 = 0
        ' Holds the code of the previous source row. A new grid row is added only when the code
        ' changes, so consecutive rows for the same item (different flag or flg) merge into one
        ' grid row.
        Dim tmpname As String = String.Empty
        Dim GstTotalQty As Double = 0

        Dim tList As Double = 0

        For Each row1 As DataRow In dts_lwd.Tables("led").Rows
            If tmpname <> Trim(row1("code") & String.Empty) Then
                DGVN.Rows.Add()
            End If

            ' Rows with flag "9" add to the grid row and to the totals, and every other flag
            ' subtracts. The grid row therefore shows the net figure. Only this branch advances
            ' cnt1 and sets the uqc cell.
            If row1("flag") = "9" Then
                cnt1 += 1
                With DGVN.Rows(DGVN.Rows.Count - 1)
                    .Cells("ORDNO").Value = ""
                    .Cells("code").Value = row1("code")
                    .Cells("NAME").Value = row1("billname")
                    .Cells("desc").Value = row1("name")
                    .Cells("mth").Value = myDateFrom
                    .Cells("yr").Value = myDateTo
                    .Cells("uqc").Value = row1("unit")
                    ' Cells hold formatted text, so commas are stripped and Val reads the number
                    ' back before adding. For example, "12.00" with qty 3 becomes "15.00". When
                    ' qty is 0 the cell is kept as it is, or set to "- " if it is empty. Val reads
                    ' "- " as 0, so later additions still work.
                    .Cells("tqty").Value = IIf(row1("qty") <> 0, Format((Val(Replace(.Cells("tqty").Value & String.Empty, ",", "")) + Val(row1("qty"))), "0.00"), IIf(.Cells("tqty").Value & String.Empty = String.Empty, "- ", .Cells("tqty").Value))
                    ' Unlike the other cells, amount has no zero guard. It adds taxable plus the
                    ' three GST amounts, and cess is not part of it.
                    .Cells("amount").Value = Format(Val(Replace(.Cells("amount").Value, ",", "")) + (Val(row1("taxable")) + Val(row1("igstamo")) + Val(row1("cgstamo")) + Val(row1("sgstamo"))), setupmodule.currencyFormat)
                    ' The taxable, tax and cess cells follow the same rule: add only a positive
                    ' value, otherwise keep the existing text or put "- " into an empty cell.
                    .Cells("taxable").Value = IIf(row1("taxable") > 0, Format(Val(Replace(.Cells("taxable").Value & String.Empty, ",", "")) + Val(row1("taxable")), setupmodule.currencyFormat), IIf(.Cells("taxable").Value & String.Empty = String.Empty, "- ", .Cells("taxable").Value))
                    .Cells("igst").Value = IIf(row1("igstamo") > 0, Format(Val(Replace(.Cells("igst").Value & String.Empty, ",", "")) + Val(row1("igstamo")), setupmodule.currencyFormat), IIf(.Cells("igst").Value & String.Empty = String.Empty, "- ", .Cells("igst").Value))
                    .Cells("cgst").Value = IIf(row1("cgstamo") > 0, Format(Val(Replace(.Cells("cgst").Value & String.Empty, ",", "")) + Val(row1("cgstamo")), setupmodule.currencyFormat), IIf(.Cells("cgst").Value & String.Empty = String.Empty, "- ", .Cells("cgst").Value))
                    .Cells("sgst").Value = IIf(row1("sgstamo") > 0, Format(Val(Replace(.Cells("sgst").Value & String.Empty, ",", "")) + Val(row1("sgstamo")), setupmodule.currencyFormat), IIf(.Cells("sgst").Value & String.Empty = String.Empty, "- ", .Cells("sgst").Value))
                    .Cells("cess").Value = IIf(Val(row1("cess") + row1("adcess")) > 0, Format(Val(Replace(.Cells("cess").Value & String.Empty, ",", "")) + Val(row1("cess") + row1("adcess")), setupmodule.currencyFormat), IIf(.Cells("cess").Value & String.Empty = String.Empty, "- ", .Cells("cess").Value))

                    If cnt1 Mod 2 <> 0 Then
                        .DefaultCellStyle.ForeColor = Color.Purple
                    End If
                    ' Marks the source row in the in-memory DataTable. The query fills prt with
                    ' the constant 'NO'.
                    row1("prt") = "YES"
                    .Cells("typ").Value = "hsnitem"
                    ' tList collects the net taxable value, which later becomes the header's
                    ' taxable figure and part of its amount.
                    tList += Val(row1("taxable"))
                    tIgst += row1("igstamo")
                    tCgst += row1("cgstamo")
                    tSgst += row1("sgstamo")
                    tCess += row1("cess") + row1("adcess")
                    GstTotalQty += 1
                End With

            Else
                With DGVN.Rows(DGVN.Rows.Count - 1)
                    .Cells("ORDNO").Value = ""
                    .Cells("code").Value = row1("code")
                    .Cells("NAME").Value = row1("billname")
                    .Cells("desc").Value = row1("name")
                    .Cells("mth").Value = myDateFrom
                    .Cells("yr").Value = myDateTo
                    ' The subtracting branch guards with qty > 0, where the adding branch uses <>
                    ' 0. For example, "15.00" less qty 5 gives "10.00".
                    .Cells("tqty").Value = IIf(row1("qty") > 0, Format(Val(Replace(.Cells("tqty").Value & String.Empty, ",", "")) - Val(row1("qty")), "0.00"), IIf(.Cells("tqty").Value & String.Empty = String.Empty, "- ", .Cells("tqty").Value))
                    .Cells("amount").Value = Format(Val(Replace(.Cells("amount").Value, ",", "")) - (Val(row1("taxable")) + Val(row1("igstamo")) + Val(row1("cgstamo")) + Val(row1("sgstamo"))), setupmodule.currencyFormat)
                    .Cells("taxable").Value = IIf(row1("taxable") > 0, Format(Val(Replace(.Cells("taxable").Value & String.Empty, ",", "")) - Val(row1("taxable")), setupmodule.currencyFormat), IIf(.Cells("taxable").Value & String.Empty = String.Empty, "- ", .Cells("taxable").Value))
                    .Cells("igst").Value = IIf(row1("igstamo") > 0, Format(Val(Replace(.Cells("igst").Value & String.Empty, ",", "")) - Val(row1("igstamo")), setupmodule.currencyFormat), IIf(.Cells("igst").Value & String.Empty = String.Empty, "- ", .Cells("igst").Value))
                    .Cells("cgst").Value = IIf(row1("cgstamo") > 0, Format(Val(Replace(.Cells("cgst").Value & String.Empty, ",", "")) - Val(row1("cgstamo")), setupmodule.currencyFormat), IIf(.Cells("cgst").Value & String.Empty = String.Empty, "- ", .Cells("cgst").Value))
                    .Cells("sgst").Value = IIf(row1("sgstamo") > 0, Format(Val(Replace(.Cells("sgst").Value & String.Empty, ",", "")) - Val(row1("sgstamo")), setupmodule.currencyFormat), IIf(.Cells("sgst").Value & String.Empty = String.Empty, "- ", .Cells("sgst").Value))
                    .Cells("cess").Value = IIf(Val(row1("cess") + row1("adcess")) > 0, Format(Val(Replace(.Cells("cess").Value & String.Empty, ",", "")) - Val(row1("cess") + row1("adcess")), setupmodule.currencyFormat), IIf(.Cells("cess").Value & String.Empty = String.Empty, "- ", .Cells("cess").Value))
                    ' Subtracts from the same running totals, so the header shows additions minus
                    ' the other flags.
                    tIgst -= row1("igstamo")
                    tCgst -= row1("cgstamo")
                    tSgst -= row1("sgstamo")
                    tCess -= row1("cess") + row1("adcess")


                    ' cnt1 is not advanced here, so a row that only ever hits this branch takes
                    ' the shade of the last "9" row's count.
                    If cnt1 Mod 2 <> 0 Then
                        .DefaultCellStyle.ForeColor = Color.Purple
                    End If
                    tList -= Val(row1("taxable"))
                    row1("prt") = "YES"
                    .Cells("typ").Value = "hsnitem"
                End With

            End If
            ' Saved after the row is processed, so the next row is compared with this one's code.
            tmpname = Trim(row1("code") & String.Empty)
        Next row1

        ' The second source is filtered by date, book, HSN, unit and rate.
        If DataFrom = "server" Then
            ' Sums quantity, taxable value and each tax from gstdetail for books O, DS and CS.
            ' Cess and additional cess come back as constant 0, so the cess cells only keep
            ' earlier text or get "- ". Here the rate is bound as a fifth parameter. The server
            ' text joins hsnmst on the unqualified hsnid.
            qry_led = "select 'NO' AS prt,sum(d.qty) as qty," &
             "sum(d.taxable) as taxable," &
             "sum(d.igsta) as igstamo," &
             "sum(d.cgsta) as cgstamo," &
             "sum(d.sgsta) as sgstamo,0 as cess,0 as adcess,d.mybook,d.unit,d.hsnid,d.igstp,d.sgstp,d.cgstp,h.code,h.details as billname from gstdetail as d,hsnmst as h where h.nid=hsnid and d.pdate>=? and d.pdate<=? AND (d.mybook='O' or d.mybook='DS' or d.mybook='CS') " &
             " and d.hsnid=? and d.unit=? and d.igstp+d.sgstp+d.cgstp=?" &
             " group by d.mybook,d.unit,d.hsnid,d.igstp,d.sgstp,d.cgstp,h.code,h.details order by d.mybook,h.details"
        Else
            qry_led = "select 'NO' AS prt,sum(d.qty) as qty," &
             "sum(d.taxable) as taxable," &
             "sum(d.igsta) as igstamo," &
             "sum(d.cgsta) as cgstamo," &
             "sum(d.sgsta) as sgstamo,0 as cess,0 as adcess,d.mybook,d.unit,d.hsnid,d.igstp,d.sgstp,d.cgstp,h.code,h.details as billname from gstdetail as d,hsnmst as h where h.nid=d.hsnid and d.pdate>=? and d.pdate<=? AND (d.mybook='O' or d.mybook='DS' or d.mybook='CS') " &
             " and d.hsnid=? and d.unit=? and d.igstp+d.sgstp+d.cgstp=?" &
             " group by d.mybook,d.unit,d.hsnid,d.igstp,d.sgstp,d.cgstp,h.code,h.details order by d.mybook,h.details"
        End If

        qry_fill_led_dts = New OleDbCommand
        qry_fill_led_dts.Connection = con

        qry_fill_led_dts.CommandText = qry_led
        ' This query has the two date placeholders, then HSN, unit and rate.
        qry_fill_led_dts.Parameters.AddWithValue("@df", CDate(myDateFrom))
        qry_fill_led_dts.Parameters.AddWithValue("@dt", CDate(myDateTo))
        ' Val converts the HSN field to a number for the hsnid comparison, where the first query
        ' passes it as text. A non-numeric value becomes 0.
        qry_fill_led_dts.Parameters.AddWithValue("@hsn", Val(myHsn))
        qry_fill_led_dts.Parameters.AddWithValue("@unit", myUnit & String.Empty)
        ' The fifth positional parameter is the combined rate, which is matched against
        ' igstp+sgstp+cgstp.
        qry_fill_led_dts.Parameters.AddWithValue("@gst", myHsnGst)


        Dim da_fill_led_dts1 As OleDbDataAdapter = New OleDbDataAdapter(qry_fill_led_dts)
        ' A new DataSet replaces the first one, so the first source's rows are no longer reachable
        ' through dts_lwd.
        dts_lwd = New DataSet()

        da_fill_led_dts1.Fill(dts_lwd, "led")
        ' The query orders by mybook first. Re-sorting in memory by billname makes rows with the
        ' same description adjacent so they merge into one grid row.
        For Each row1 As DataRow In dts_lwd.Tables("led").Select("", "billname")
            ' Rows are grouped here by billname rather than code. On the first pass tmpname still
            ' holds the last item code from the first loop.
            If tmpname <> row1("billname") Then
                DGVN.Rows.Add()
                ' In this loop the shading counter advances for each new grid row, not only for
                ' adding rows.
                cnt1 += 1
            End If
            With DGVN.Rows(DGVN.Rows.Count - 1)
                .Cells("ORDNO").Value = ""
                .Cells("code").Value = row1("code")
                .Cells("NAME").Value = row1("billname")
                .Cells("desc").Value = ""
                .Cells("mth").Value = myDateFrom
                .Cells("yr").Value = myDateTo
                .Cells("uqc").Value = row1("unit")

                ' Books O and DS add and CS subtracts. The query's book filter lets no other value
                ' through.
                If row1("mybook") = "O" Or row1("mybook") = "DS" Then
                    .Cells("tqty").Value = IIf(row1("qty") <> 0, Format(Val(Replace(.Cells("tqty").Value & String.Empty, ",", "")) + Val(row1("qty")), "0.00"), IIf(.Cells("tqty").Value & String.Empty = String.Empty, "- ", .Cells("tqty").Value))
                    .Cells("amount").Value = Format(Val(Replace(.Cells("amount").Value, ",", "")) + (Val(row1("taxable")) + Val(row1("igstamo")) + Val(row1("cgstamo")) + Val(row1("sgstamo"))), setupmodule.currencyFormat)
                    .Cells("taxable").Value = IIf(row1("taxable") > 0, Format(Val(Replace(.Cells("taxable").Value & String.Empty, ",", "")) + Val(row1("taxable")), setupmodule.currencyFormat), IIf(.Cells("taxable").Value & String.Empty = String.Empty, "- ", .Cells("taxable").Value))
                    .Cells("igst").Value = IIf(row1("igstamo") > 0, Format(Val(Replace(.Cells("igst").Value & String.Empty, ",", "")) + Val(row1("igstamo")), setupmodule.currencyFormat), IIf(.Cells("igst").Value & String.Empty = String.Empty, "- ", .Cells("igst").Value))
                    .Cells("cgst").Value = IIf(row1("cgstamo") > 0, Format(Val(Replace(.Cells("cgst").Value & String.Empty, ",", "")) + Val(row1("cgstamo")), setupmodule.currencyFormat), IIf(.Cells("cgst").Value & String.Empty = String.Empty, "- ", .Cells("cgst").Value))
                    .Cells("sgst").Value = IIf(row1("sgstamo") > 0, Format(Val(Replace(.Cells("sgst").Value & String.Empty, ",", "")) + Val(row1("sgstamo")), setupmodule.currencyFormat), IIf(.Cells("sgst").Value & String.Empty = String.Empty, "- ", .Cells("sgst").Value))
                    .Cells("cess").Value = IIf(Val(row1("cess") + row1("adcess")) > 0, Format(Val(Replace(.Cells("cess").Value & String.Empty, ",", "")) + Val(row1("cess") + row1("adcess")), setupmodule.currencyFormat), IIf(.Cells("cess").Value & String.Empty = String.Empty, "- ", .Cells("cess").Value))

                    If cnt1 Mod 2 <> 0 Then
                        .DefaultCellStyle.ForeColor = Color.Purple
                    End If
                    row1("prt") = "YES"
                    .Cells("typ").Value = "hsnitem"
                    tList += Val(row1("taxable"))
                    tIgst += row1("igstamo")
                    tCgst += row1("cgstamo")
                    tSgst += row1("sgstamo")
                    tCess += row1("cess") + row1("adcess")
                    GstTotalQty += 1
                ElseIf row1("mybook") = "CS" Then
                    ' As in the first loop, the subtracting branch only changes quantity when qty
                    ' is positive, and otherwise keeps the cell or puts "- ".
                    .Cells("tqty").Value = IIf(row1("qty") > 0, Format(Val(Replace(.Cells("tqty").Value & String.Empty, ",", "")) - Val(row1("qty")), "0.00"), IIf(.Cells("tqty").Value & String.Empty = String.Empty, "- ", .Cells("tqty").Value))
                    .Cells("amount").Value = Format(Val(Replace(.Cells("amount").Value, ",", "")) - (Val(row1("taxable")) + Val(row1("igstamo")) + Val(row1("cgstamo")) + Val(row1("sgstamo"))), setupmodule.currencyFormat)
                    .Cells("taxable").Value = IIf(row1("taxable") > 0, Format(Val(Replace(.Cells("taxable").Value & String.Empty, ",", "")) - Val(row1("taxable")), setupmodule.currencyFormat), IIf(.Cells("taxable").Value & String.Empty = String.Empty, "- ", .Cells("taxable").Value))
                    .Cells("igst").Value = IIf(row1("igstamo") > 0, Format(Val(Replace(.Cells("igst").Value & String.Empty, ",", "")) - Val(row1("igstamo")), setupmodule.currencyFormat), IIf(.Cells("igst").Value & String.Empty = String.Empty, "- ", .Cells("igst").Value))
                    .Cells("cgst").Value = IIf(row1("cgstamo") > 0, Format(Val(Replace(.Cells("cgst").Value & String.Empty, ",", "")) - Val(row1("cgstamo")), setupmodule.currencyFormat), IIf(.Cells("cgst").Value & String.Empty = String.Empty, "- ", .Cells("cgst").Value))
                    .Cells("sgst").Value = IIf(row1("sgstamo") > 0, Format(Val(Replace(.Cells("sgst").Value & String.Empty, ",", "")) - Val(row1("sgstamo")), setupmodule.currencyFormat), IIf(.Cells("sgst").Value & String.Empty = String.Empty, "- ", .Cells("sgst").Value))
                    .Cells("cess").Value = IIf(Val(row1("cess") + row1("adcess")) > 0, Format(Val(Replace(.Cells("cess").Value & String.Empty, ",", "")) - Val(row1("cess") + row1("adcess")), setupmodule.currencyFormat), IIf(.Cells("cess").Value & String.Empty = String.Empty, "- ", .Cells("cess").Value))

                    tIgst -= row1("igstamo")
                    tCgst -= row1("cgstamo")
                    tSgst -= row1("sgstamo")
                    tCess -= row1("cess") + row1("adcess")

                    If cnt1 Mod 2 <> 0 Then
                        .DefaultCellStyle.ForeColor = Color.Purple
                    End If
                    tList -= Val(row1("taxable"))
                    row1("prt") = "YES"
                    .Cells("typ").Value = "hsnitem"
                End If

                ' These steps run after either branch. Setting typ to "hsn" replaces the "hsnitem"
                ' set above, so every row from this source ends up typed "hsn".
                If cnt1 Mod 2 <> 0 Then
                    .DefaultCellStyle.ForeColor = Color.Purple
                End If
                row1("prt") = "YES"
                .Cells("typ").Value = "hsn"
                GstTotalQty += 1
            End With
            ' Keeps the description of this row so the next one can be merged into the same grid
            ' row.
            tmpname = row1("billname")
        Next row1

        ' The header is filled only after both loops. For example, a taxable total of 1000 with
        ' CGST 90 and SGST 90 gives an amount of 1180, formatted with setupmodule.currencyFormat.
        ' Cess is included in the header amount.
        With DGVN.Rows(0)

            .Cells("amount").Value = Format((tList + tIgst + tCgst + tSgst + tCess), setupmodule.currencyFormat)
            .Cells("taxable").Value = Format(tList, setupmodule.currencyFormat)
            .Cells("igst").Value = Format(tIgst, setupmodule.currencyFormat)
            .Cells("cgst").Value = Format(tCgst, setupmodule.currencyFormat)
            .Cells("sgst").Value = Format(tSgst, setupmodule.currencyFormat)
            .Cells("cess").Value = Format(tCess, setupmodule.currencyFormat)
        End With
        ' Freezing row 0 keeps the totals row in view while the item rows scroll.
        DGVN.Rows(0).Frozen = True

        con.Close()
        ' Restores input and removes the wait overlay, then moves focus to the filled grid.
        Me.Enabled = 1
        pleasewaitform.Close()
        WaitShadow.Close()
        DGVN.Focus()

    End Sub
End Class
