' Builds a GSTR-1 style HSN summary in DGVN from two grouped queries run over one OleDb
' connection. Row 0 is a red head row that receives the net totals at the end. The first query
' groups voucher lines from dis and mdis dated between myDateFrom and myDateTo, and can be limited
' to chosen voucher series; groups with flag "9" add to a grid row and every other flag subtracts.
' The second query groups gstdetail rows, where books O and DS add and CS subtracts. In both
' passes, consecutive rows with the same code, details, unit and combined tax rate merge into one
' grid row through the PreHSN key, which carries over from the first pass into the second.
Imports System.Data.OleDb
Partial Friend Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

    Public Sub fill_Ledger_NewFormat_GSTR1_HSN()

        Align_DGV_NewFormat_GSTR1_HSN()
        meAs = "gstr1HSN"
        btnExpotOnly.Text = "HSN Only"

        pleasewaitform.lblMsg1.Text = "Generating Summary"

        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.Refresh()
        ' Input stays blocked while the grid fills, and the Finally block turns it back on.
        ' Clearing the rows here makes the head row added below index 0, which the totals step at
        ' the end writes to.
        Me.Enabled = False
        DGVN.Rows.Clear()

        Dim SqlTxt$ = String.Empty, mywhere$ = String.Empty
        Dim connection1 As New OleDbConnection
        connection1.ConnectionString = connectionString
        connection1.Open()
        Try

        Dim whr$ = String.Empty
        Dim seriesVals As New List(Of String)
        ' MySeries.Series is a comma-separated list. Each entry becomes one OR'd test that the
        ' start of m.vcn, as long as the entry, equals a positional parameter.
        If MySeries.Series <> "" Then
            Dim v() = Split(MySeries.Series, ",")
            whr += " and ("
            For q As Int32 = 0 To v.Length - 1

                ' A quoted entry such as 'AB' has length 4, so the test compares the first 2
                ' characters of m.vcn, and the parameter is AB with the quotes removed. An
                ' unquoted AB compares 2 characters directly.
                If InStr(v(q), "'") > 0 Then
                    whr += " " + midCommand + "(m.vcn,1," & Len(v(q)) - 2 & ")=? or"
                    seriesVals.Add(Replace(v(q), "'", ""))
                Else
                    whr += " " + midCommand + "(m.vcn,1," & Len(v(q)) & ")=? or"
                    seriesVals.Add(v(q))
                End If

            Next
            ' Cuts the final "or" so the clause ends with a closing bracket instead of a dangling
            ' OR. For example " and ( x=? or y=? or" becomes " and ( x=? or y=? )".
            whr = Mid(whr, 1, Len(whr) - 2) + ")"
        End If


        ' The two statements differ only in how the type column is bracketed and in the HSN join.
        ' The non-server form compares h.nid with val(i.hsn), turning the item's hsn text into a
        ' number before matching.
        If DataFrom = "server" Then
            SqlTxt = "select 'NO' AS prt," &
                     "sum(d.qty+d.free) as qty,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,sum(d.beda) as cess,sum(d.ssex) as adcess,d.flag,d.flg,h.code,h.details,i.unit,i.hsn,d.igstp,d.sgstp,d.cgstp,(d.igstp+d.sgstp+d.cgstp)as gst " &
                     "from dis as d,mdis as m,items as i,hsnmst as h " &
                     "where i.code=d.code AND d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' and h.nid=i.hsn and d.voucher=m.voucher and d.vcn=m.vcn and m.date>=? and m.date<=? " &
                     "AND (m.[type]='S' or m.[type]='R' or m.[type]='W') and m.account='Y' and m.canc<>'Y' " & whr &
                     " group by d.flag,d.flg,h.code,h.details,i.unit,i.hsn,d.igstp,d.sgstp,d.cgstp " &
                     "order by h.code,h.details,d.flag,d.flg"

        Else
            SqlTxt = "select 'NO' AS prt," &
                     "sum(d.qty+d.free) as qty,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,sum(d.beda) as cess,sum(d.ssex) as adcess,d.flag,d.flg,h.code,h.details,i.unit,i.hsn,d.igstp,d.sgstp,d.cgstp,(d.igstp+d.sgstp+d.cgstp)as gst " &
                     "from dis as d,mdis as m,items as i,hsnmst as h " &
                     "where i.code=d.code AND d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' and h.nid=val(i.hsn) and d.voucher=m.voucher and d.vcn=m.vcn and m.date>=? and m.date<=? " &
                     "AND ([m.type]='S' or [m.type]='R' or m.[type]='W') and m.account='Y' and m.canc<>'Y' " & whr &
                     " group by d.flag,d.flg,h.code,h.details,i.unit,i.hsn,d.igstp,d.sgstp,d.cgstp " &
                     "order by h.code,h.details,d.flag,d.flg"
        End If

        Dim cmm1 As New OleDbCommand
        cmm1.Connection = connection1

        cmm1.CommandText = SqlTxt
        ' OleDb binds ? markers by position, so the two dates must come first, followed by the
        ' series values in the same order as their markers in whr.
        cmm1.Parameters.AddWithValue("@df", myDateFrom)
        cmm1.Parameters.AddWithValue("@dt", myDateTo)
        For sv As Int32 = 0 To seriesVals.Count - 1
            cmm1.Parameters.AddWithValue("@s" & sv, seriesVals(sv))
        Next

        Dim adp1 As OleDbDataAdapter

        Dim ds1 As DataSet
        adp1 = New OleDbDataAdapter(cmm1)
        ds1 = New DataSet
        adp1.Fill(ds1, "led")
        ' The head row carries typ and ORDNO "head", and its amount cells are written only after
        ' both passes finish.
        DGVN.Rows.Add()
        With DGVN.Rows(DGVN.Rows.Count - 1)
            .Cells("typ").Value = "head"
            .Cells("ORDNO").Value = "head"
            .Cells("NAME").Value = "HSN/SAC  Total"
            .Cells("NAME").Style.ForeColor = Color.Red
        End With
        Dim Tigst As Double = 0, Tcgst As Double = 0, Tsgst As Double = 0, Tcess As Double = 0, I As Int32 = 0
        Dim PreHSN$ = String.Empty, Tbill As Double = 0, pHighValue As Double = 0
        If ds1.Tables("led").Rows.Count > 0 Then
            ' The client-side sort by code, details, unit and gst replaces the SQL order, which
            ' sorts by flag. It keeps rows with the same key next to each other so they merge into
            ' one grid row.
            For Each Rw As DataRow In ds1.Tables("led").Select("", "code,details,unit,gst")


                ' The key always ends with the summed rate, at least "0", so it is never empty.
                ' The first data row therefore always adds a new grid row instead of writing into
                ' the head row. Example key: code 1001, details Rice, unit KGS, rates 0+2.5+2.5
                ' gives "1001RiceKGS5".
                If PreHSN <> Trim(Rw!code & String.Empty) & Rw!details & Trim(Rw!unit & String.Empty) & (Val(Rw!igstp) + Val(Rw!cgstp) + Val(Rw!sgstp)) Then
                    DGVN.Rows.Add()
                    I += 1
                End If

                ' Flag "9" groups add to the current grid row. Any other flag takes the mirror
                ' branch below and subtracts the same figures.
                If Rw!flag = "9" Then
                    With DGVN.Rows(DGVN.Rows.Count - 1)
                        .Cells("ORDNO").Value = ""
                        .Cells("hsn").Value = Rw!hsn & String.Empty
                        .Cells("NAME").Value = Rw!code
                        .Cells("desc").Value = Rw!details
                        .Cells("mth").Value = myDateFrom
                        .Cells("yr").Value = myDateTo
                        .Cells("uqc").Value = Rw!unit
                        ' Cells act as accumulators. The formatted text already in the cell is
                        ' read back, commas are stripped, Val turns it into a number and this
                        ' group's value is added. If the result is zero, "- " is stored in place
                        ' of a number.
                        .Cells("tqty").Value = IIf(Val(Replace(.Cells("tqty").Value & String.Empty, ",", "")) + Val(Rw!qty) <> 0, Format(Val(Replace(.Cells("tqty").Value & String.Empty, ",", "")) + Val(Rw!qty), "0.00"), "- ")
                        ' Amount is taxable plus IGST, CGST and SGST. Cess is not included here,
                        ' although the head row's amount does include it.
                        .Cells("amount").Value = Format(Val(Replace(.Cells("amount").Value, ",", "")) + (Val(Rw!taxable) + Val(Rw!igstamo) + Val(Rw!cgstamo) + Val(Rw!sgstamo)), currencyFormat)
                        ' Rate is overwritten, not summed. If IGST is positive it shows igstp;
                        ' otherwise it shows sgstp plus cgstp, so CGST 9 and SGST 9 show "18.00".
                        .Cells("rate").Value = Format(IIf(Val(Rw!igstamo) > 0, Val(Rw!igstp), Val(Rw!sgstp) + Val(Rw!cgstp)), "0.00")
                        .Cells("taxable").Value = Format(Val(Replace(.Cells("taxable").Value & String.Empty, ",", "")) + Val(Rw!taxable), currencyFormat)
                        ' The "- " placeholder is removed before Val so a cell that earlier summed
                        ' to zero restarts from 0. For example, "1,200.00" plus 300 becomes 1500
                        ' formatted, and "- " plus 0 stays "- ".
                        .Cells("igst").Value = IIf(Val(Val(Replace(Replace(.Cells("igst").Value & String.Empty, ",", ""), "- ", "")) + Rw!igstamo) <> 0, Format(Val(Replace(Replace(.Cells("igst").Value & String.Empty, ",", ""), "- ", "")) + Val(Rw!igstamo), currencyFormat), "- ")
                        .Cells("cgst").Value = IIf(Val(Val(Replace(Replace(.Cells("cgst").Value & String.Empty, ",", ""), "- ", "")) + Rw!cgstamo) <> 0, Format(Val(Replace(Replace(.Cells("cgst").Value & String.Empty, ",", ""), "- ", "")) + Val(Rw!cgstamo), currencyFormat), "- ")
                        .Cells("sgst").Value = IIf(Val(Val(Replace(Replace(.Cells("sgst").Value & String.Empty, ",", ""), "- ", "")) + Rw!sgstamo) <> 0, Format(Val(Replace(Replace(.Cells("sgst").Value & String.Empty, ",", ""), "- ", "")) + Val(Rw!sgstamo), currencyFormat), "- ")
                        .Cells("cess").Value = IIf(Val(Replace(Replace(.Cells("cess").Value & String.Empty, ",", ""), "- ", "")) + Val(Rw!cess + Rw!adcess) <> 0, Format(Val(Replace(Replace(.Cells("cess").Value & String.Empty, ",", ""), "- ", "")) + Val(Rw!cess + Rw!adcess), currencyFormat), "- ")
                        If I Mod 2 <> 0 Then
                            .DefaultCellStyle.ForeColor = Color.Purple
                        End If
                        ' Marks the fetched DataRow in the local table as placed in the grid.
                        Rw!prt = "YES"
                        .Cells("typ").Value = "hsn"
                        pHighValue += Val(Rw!taxable)
                        Tigst += Rw!igstamo
                        Tcgst += Rw!cgstamo
                        Tsgst += Rw!sgstamo
                        Tcess += Rw!cess + Rw!adcess
                        Tbill += 1
                    End With
                Else
                    With DGVN.Rows(DGVN.Rows.Count - 1)
                        .Cells("ORDNO").Value = ""
                        .Cells("hsn").Value = Rw!hsn & String.Empty
                        .Cells("NAME").Value = Rw!code
                        .Cells("desc").Value = Rw!details
                        .Cells("mth").Value = myDateFrom
                        .Cells("yr").Value = myDateTo
                        .Cells("uqc").Value = Rw!unit
                        .Cells("tqty").Value = IIf(Val(Replace(.Cells("tqty").Value & String.Empty, ",", "")) - Val(Rw!qty) <> 0, Format(Val(Replace(.Cells("tqty").Value & String.Empty, ",", "")) - Val(Rw!qty), "0.00"), "- ")
                        .Cells("amount").Value = Format(Val(Replace(.Cells("amount").Value, ",", "")) - (Val(Rw!taxable) + Val(Rw!igstamo) + Val(Rw!cgstamo) + Val(Rw!sgstamo)), currencyFormat)
                        .Cells("rate").Value = Format(IIf(Val(Rw!igstamo) > 0, Val(Rw!igstp), Val(Rw!sgstp) + Val(Rw!cgstp)), "0.00")
                        .Cells("taxable").Value = Format(Val(Replace(.Cells("taxable").Value & String.Empty, ",", "")) - Val(Rw!taxable), currencyFormat)
                        .Cells("igst").Value = IIf(Val(Val(Replace(Replace(.Cells("igst").Value & String.Empty, ",", ""), "- ", "")) - Rw!igstamo) <> 0, Format(Val(Replace(Replace(.Cells("igst").Value & String.Empty, ",", ""), "- ", "")) - Val(Rw!igstamo), currencyFormat), "- ")
                        .Cells("cgst").Value = IIf(Val(Val(Replace(Replace(.Cells("cgst").Value & String.Empty, ",", ""), "- ", "")) - Rw!cgstamo) <> 0, Format(Val(Replace(Replace(.Cells("cgst").Value & String.Empty, ",", ""), "- ", "")) - Val(Rw!cgstamo), currencyFormat), "- ")
                        .Cells("sgst").Value = IIf(Val(Val(Replace(Replace(.Cells("sgst").Value & String.Empty, ",", ""), "- ", "")) - Rw!sgstamo) <> 0, Format(Val(Replace(Replace(.Cells("sgst").Value & String.Empty, ",", ""), "- ", "")) - Val(Rw!sgstamo), currencyFormat), "- ")
                        .Cells("cess").Value = IIf(Val(Replace(Replace(.Cells("cess").Value & String.Empty, ",", ""), "- ", "")) - Val(Rw!cess + Rw!adcess) <> 0, Format(Val(Replace(Replace(.Cells("cess").Value & String.Empty, ",", ""), "- ", "")) - Val(Rw!cess + Rw!adcess), currencyFormat), "- ")

                        ' The totals move in the same direction as the row cells, so the head row
                        ' nets these groups out.
                        Tigst -= Rw!igstamo
                        Tcgst -= Rw!cgstamo
                        Tsgst -= Rw!sgstamo
                        Tcess -= Rw!cess + Rw!adcess
                        If I Mod 2 <> 0 Then
                            .DefaultCellStyle.ForeColor = Color.Purple
                        End If
                        pHighValue -= Val(Rw!taxable)

                        Rw!prt = "YES"
                        .Cells("typ").Value = "hsn"
                    End With
                End If

                ' The key is stored after the row is written, so the next DataRow joins this grid
                ' row only if it has exactly the same key. The comparison runs on the string, so
                ' any difference in details text starts a new row.
                PreHSN = Trim(Rw!code & String.Empty) & Rw!details & Trim(Rw!unit & String.Empty) & (Val(Rw!igstp) + Val(Rw!cgstp) + Val(Rw!sgstp))

            Next
        End If
        ' The second source has no cess columns, so cess and adcess are literal zeros and leave
        ' Tcess unchanged. The series filter is not applied here.
        If DataFrom = "server" Then
            SqlTxt = "select 'NO' AS prt," &
                     "sum(d.qty) as qty,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,0 as cess,0 as adcess,d.mybook,h.code,h.details,d.unit,d.hsnid,d.igstp,d.sgstp,d.cgstp,(d.igstp+d.sgstp+d.cgstp)as gst " &
                     "from gstdetail as d,hsnmst as h " &
                     "where h.nid=d.hsnid and d.pdate>=? and d.pdate<=? " &
                     "AND (d.mybook='O' or d.mybook='DS' or d.mybook='CS') " &
                     " group by d.mybook,h.code,h.details,d.unit,d.hsnid,d.igstp,d.sgstp,d.cgstp " &
                     "order by h.code,h.details,d.mybook"
        Else
            SqlTxt = "select 'NO' AS prt," &
                     "sum(d.qty) as qty,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,0 as cess,0 as adcess,d.mybook,h.code,h.details,d.unit,d.hsnid,d.igstp,d.sgstp,d.cgstp,(d.igstp+d.sgstp+d.cgstp)as gst " &
                     "from gstdetail as d,hsnmst as h " &
                     "where h.nid=d.hsnid and d.pdate>=? and d.pdate<=? " &
                     "AND (d.mybook='O' or d.mybook='DS' or d.mybook='CS') " &
                     " group by d.mybook,h.code,h.details,d.unit,d.hsnid,d.igstp,d.sgstp,d.cgstp " &
                     "order by h.code,h.details,d.mybook"
        End If


        ' A fresh command takes only the two date parameters, matching the two ? markers in this
        ' statement.
        cmm1 = New OleDbCommand
        cmm1.Connection = connection1

        cmm1.CommandText = SqlTxt
        cmm1.Parameters.AddWithValue("@df", myDateFrom)
        cmm1.Parameters.AddWithValue("@dt", myDateTo)

        adp1 = New OleDbDataAdapter(cmm1)
        ds1 = New DataSet
        adp1.Fill(ds1, "led")
        If ds1.Tables("led").Rows.Count > 0 Then
            ' PreHSN still holds the last key from the first pass. A first row here with that same
            ' key continues the existing grid row; any other key starts a new one.
            For Each Rw As DataRow In ds1.Tables("led").Select("", "code,details,unit,gst")

                If PreHSN <> Trim(Rw!code & String.Empty) & Rw!details & Trim(Rw!unit & String.Empty) & (Val(Rw!igstp) + Val(Rw!cgstp) + Val(Rw!sgstp)) Then
                    DGVN.Rows.Add()
                    I += 1
                End If

                With DGVN.Rows(DGVN.Rows.Count - 1)
                    .Cells("ORDNO").Value = ""
                    ' In this pass the hsn cell comes from hsnid, not from the item's hsn column.
                    .Cells("hsn").Value = Rw!hsnid & String.Empty
                    .Cells("NAME").Value = Rw!code
                    .Cells("desc").Value = Rw!details
                    .Cells("mth").Value = myDateFrom
                    .Cells("yr").Value = myDateTo
                    .Cells("uqc").Value = Rw!unit
                    ' Books O and DS add to the row and the totals. The WHERE clause admits only
                    ' O, DS and CS, so the CS branch below is the only other case reached.
                    If Rw!mybook = "O" Or Rw!mybook = "DS" Then
                        .Cells("tqty").Value = IIf(Val(Replace(.Cells("tqty").Value & String.Empty, ",", "")) + Val(Rw!qty) <> 0, Format(Val(Replace(.Cells("tqty").Value & String.Empty, ",", "")) + Val(Rw!qty), "0.00"), "- ")
                        .Cells("amount").Value = Format(Val(Replace(.Cells("amount").Value, ",", "")) + (Val(Rw!taxable) + Val(Rw!igstamo) + Val(Rw!cgstamo) + Val(Rw!sgstamo)), currencyFormat)
                        .Cells("rate").Value = Format(IIf(Val(Rw!igstamo) > 0, Val(Rw!igstp), Val(Rw!sgstp) + Val(Rw!cgstp)), "0.00")
                        ' Unlike the first pass, taxable shows "- " when its sum is zero.
                        .Cells("taxable").Value = IIf(Val(Replace(.Cells("taxable").Value & String.Empty, ",", "")) + Val(Rw!taxable) <> 0, Format(Val(Replace(.Cells("taxable").Value & String.Empty, ",", "")) + Val(Rw!taxable), currencyFormat), "- ")
                        .Cells("igst").Value = IIf(Val(Val(Replace(Replace(.Cells("igst").Value & String.Empty, ",", ""), "- ", "")) + Rw!igstamo) <> 0, Format(Val(Replace(Replace(.Cells("igst").Value & String.Empty, ",", ""), "- ", "")) + Val(Rw!igstamo), currencyFormat), "- ")
                        .Cells("cgst").Value = IIf(Val(Val(Replace(Replace(.Cells("cgst").Value & String.Empty, ",", ""), "- ", "")) + Rw!cgstamo) <> 0, Format(Val(Replace(Replace(.Cells("cgst").Value & String.Empty, ",", ""), "- ", "")) + Val(Rw!cgstamo), currencyFormat), "- ")
                        .Cells("sgst").Value = IIf(Val(Val(Replace(Replace(.Cells("sgst").Value & String.Empty, ",", ""), "- ", "")) + Rw!sgstamo) <> 0, Format(Val(Replace(Replace(.Cells("sgst").Value & String.Empty, ",", ""), "- ", "")) + Val(Rw!sgstamo), currencyFormat), "- ")
                        .Cells("cess").Value = IIf(Val(Replace(Replace(.Cells("cess").Value & String.Empty, ",", ""), "- ", "")) + Val(Rw!cess + Rw!adcess) <> 0, Format(Val(Replace(Replace(.Cells("cess").Value & String.Empty, ",", ""), "- ", "")) + Val(Rw!cess + Rw!adcess), currencyFormat), "- ")

                        pHighValue += Val(Rw!taxable)
                        Tigst += Rw!igstamo
                        Tcgst += Rw!cgstamo
                        Tsgst += Rw!sgstamo
                        Tcess += Rw!cess + Rw!adcess
                    ElseIf Rw!mybook = "CS" Then
                        ' Book CS reverses the same figures: each cell is reduced and a zero
                        ' result shows "- ".
                        .Cells("tqty").Value = IIf(Val(Replace(.Cells("tqty").Value & String.Empty, ",", "")) - Val(Rw!qty) <> 0, Format(Val(Replace(.Cells("tqty").Value & String.Empty, ",", "")) - Val(Rw!qty), "0.00"), "- ")
                        .Cells("amount").Value = Format(Val(Replace(.Cells("amount").Value, ",", "")) - (Val(Rw!taxable) + Val(Rw!igstamo) + Val(Rw!cgstamo) + Val(Rw!sgstamo)), currencyFormat)
                        .Cells("rate").Value = Format(IIf(Val(Rw!igstamo) > 0, Val(Rw!igstp), Val(Rw!sgstp) + Val(Rw!cgstp)), "0.00")
                        .Cells("taxable").Value = IIf(Val(Replace(.Cells("taxable").Value & String.Empty, ",", "")) - Val(Rw!taxable) <> 0, Format(Val(Replace(.Cells("taxable").Value & String.Empty, ",", "")) - Val(Rw!taxable), currencyFormat), "- ")
                        .Cells("igst").Value = IIf(Val(Val(Replace(Replace(.Cells("igst").Value & String.Empty, ",", ""), "- ", "")) - Rw!igstamo) <> 0, Format(Val(Replace(Replace(.Cells("igst").Value & String.Empty, ",", ""), "- ", "")) - Val(Rw!igstamo), currencyFormat), "- ")
                        .Cells("cgst").Value = IIf(Val(Val(Replace(Replace(.Cells("cgst").Value & String.Empty, ",", ""), "- ", "")) - Rw!cgstamo) <> 0, Format(Val(Replace(Replace(.Cells("cgst").Value & String.Empty, ",", ""), "- ", "")) - Val(Rw!cgstamo), currencyFormat), "- ")
                        .Cells("sgst").Value = IIf(Val(Val(Replace(Replace(.Cells("sgst").Value & String.Empty, ",", ""), "- ", "")) - Rw!sgstamo) <> 0, Format(Val(Replace(Replace(.Cells("sgst").Value & String.Empty, ",", ""), "- ", "")) - Val(Rw!sgstamo), currencyFormat), "- ")
                        .Cells("cess").Value = IIf(Val(Replace(Replace(.Cells("cess").Value & String.Empty, ",", ""), "- ", "")) - Val(Rw!cess + Rw!adcess) <> 0, Format(Val(Replace(Replace(.Cells("cess").Value & String.Empty, ",", ""), "- ", "")) - Val(Rw!cess + Rw!adcess), currencyFormat), "- ")

                        pHighValue -= Val(Rw!taxable)

                        Tigst -= Rw!igstamo
                        Tcgst -= Rw!cgstamo
                        Tsgst -= Rw!sgstamo
                        Tcess -= Rw!cess + Rw!adcess
                    End If

                    If I Mod 2 <> 0 Then
                        .DefaultCellStyle.ForeColor = Color.Purple
                    End If
                    Rw!prt = "YES"
                    .Cells("typ").Value = "hsn"
                    ' In this pass Tbill counts every row, including CS, while in the first pass
                    ' it counts only flag "9" rows.
                    Tbill += 1

                End With
                PreHSN = Trim(Rw!code & String.Empty) & Rw!details & Trim(Rw!unit & String.Empty) & (Val(Rw!igstp) + Val(Rw!cgstp) + Val(Rw!sgstp))


            Next


        End If


        ' The head row shows net totals. Amount is taxable plus the three GST amounts and cess, so
        ' taxable 1000, CGST 90, SGST 90 and cess 0 give 1,180.00.
        With DGVN.Rows(0)
            .Cells("amount").Value = Format(pHighValue + Tigst + Tcgst + Tsgst + Tcess, currencyFormat)
            .Cells("taxable").Value = Format(pHighValue, currencyFormat)
            .Cells("igst").Value = Format(Tigst, currencyFormat)
            .Cells("cgst").Value = Format(Tcgst, currencyFormat)
            .Cells("sgst").Value = Format(Tsgst, currencyFormat)
            .Cells("cess").Value = Format(Tcess, currencyFormat)

        End With
        ' Freezing row 0 keeps the totals in view while the HSN rows scroll.
        DGVN.Rows(0).Frozen = True

        Finally
        ' These steps run even if a query throws, so the connection is closed, the form is enabled
        ' again and the wait windows are removed.
        connection1.Close()
        Me.Enabled = True

        pleasewaitform.Close()
        WaitShadow.Close()
        End Try
        ' Focus goes to the grid after the wait windows close.
        DGVN.Focus()
    End Sub

End Class
