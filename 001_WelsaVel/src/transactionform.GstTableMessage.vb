' Builds the GST summary grid for the current transaction. It copies the live rows of dtDis into a
' scratch table, derives an MRP value per row and negates amounts on return-flagged rows, then
' groups the rows by tax rates and tax code. Each group becomes one formatted text row of dtGst,
' followed by a totals row, and dtGst is bound to DGV_GSTS through a DataView. Row 0 of dtGst
' carries the column captions, because the grid's own column headers are hidden. txtType decides
' whether the S-GST and C-GST columns or the I-GST columns are filled and shown, and
' Setting.Excise adds the cess columns.
Partial Class transactionform
    Inherits System.Windows.Forms.Form

    Public Sub GST_TABLE_Message()
        ' Clone copies only the schema and ImportRow copies each row, so the deletions, sign
        ' changes and added column below act on dtDistax and leave dtDis unchanged.
        Dim dtDistax As New DataTable
        dtDistax = dtDis.Clone
        Dim dtDisTaxRow = dtDis.Select("mfritem<>'DELETE' and mfritem<>'CANCEL'")
        For Each dr In dtDisTaxRow
            dtDistax.ImportRow(dr)
        Next
        ' Drops rows whose name begins with "###". The loop bound is fixed when the loop starts,
        ' and Try/Catch swallows any error for a row, so a failing row is passed over and the loop
        ' goes on.
        For i1 As Integer = 0 To (dtDistax.Rows.Count - 1)
            Try
                If Mid(dtDistax.Rows(i1).Item("name"), 1, 3) = "###" Then
                    dtDistax.Rows(i1).Delete()
                    i1 -= 1
                End If
            Catch ex As Exception
            End Try
        Next
        ' The column is added only to the scratch table, so dtDis keeps its own column set.
        dtDistax.Columns.Add("mrpValue", GetType(Double))
        ' Select repeats the status filter and, by default, skips rows marked deleted by the loop
        ' above.
        For Each drDisGroup In dtDistax.Select("mfritem<>'DELETE' and mfritem<>'CANCEL'")
            ' With RateOnUnit "2" the MRP is per pack, so the unit count is divided by pack first.
            ' For example, qty 10, free 2, pack 6 and mrp 50 give (12/6)*50 = 100, against 12*50 =
            ' 600 in the other branch. For tax codes PIM and TIM, sstaamo is then subtracted.
            If Setting.RateOnUnit = "2" Then
                If drDisGroup("tax") = "PIM" Or drDisGroup("tax") = "TIM" Then
                    drDisGroup!mrpValue = ((drDisGroup!qty + drDisGroup!free) / drDisGroup!pack) * drDisGroup!mrp - drDisGroup!sstaamo
                Else
                    drDisGroup!mrpValue = ((drDisGroup!qty + drDisGroup!free) / drDisGroup!pack) * drDisGroup!mrp
                End If
            Else
                If drDisGroup("tax") = "PIM" Or drDisGroup("tax") = "TIM" Then
                    drDisGroup!mrpValue = ((drDisGroup!qty + drDisGroup!free) * drDisGroup!mrp) - drDisGroup!sstaamo
                Else
                    drDisGroup!mrpValue = ((drDisGroup!qty + drDisGroup!free) * drDisGroup!mrp)
                End If
            End If

            ' Flag 5 on S or L documents and flag 9 on P or D documents make the row's amounts
            ' negative, so it subtracts from each group sum. Only the seven columns below are
            ' flipped.
            If (mdistype(TFindex) = "S" And drDisGroup!flag = "5") Or
                   (mdistype(TFindex) = "L" And drDisGroup!flag = "5") Or
                   (mdistype(TFindex) = "P" And drDisGroup!flag = "9") Or
                   (mdistype(TFindex) = "D" And drDisGroup!flag = "9") Then
                ' mrpValue was computed from the unsigned sstaamo above, so negating it afterwards
                ' gives -(base - sstaamo); flipping sstaamo before computing mrpValue would give
                ' -(base + sstaamo) instead.
                drDisGroup!ammmount = drDisGroup!ammmount * -1
                drDisGroup!sstaamo = drDisGroup!SSTAAMO * -1

                drDisGroup!mrpValue = drDisGroup!mrpValue * -1
                drDisGroup!sgstt = drDisGroup!sgstt * -1
                drDisGroup!cgstt = drDisGroup!cgstt * -1
                drDisGroup!igstt = drDisGroup!igstt * -1
                drDisGroup!exiamo = drDisGroup!exiamo * -1
            End If
        Next
        ' Every column is added without a type, so each holds strings and the numbers go in
        ' already formatted.
        dtGst = New DataTable
        dtGst.Columns.Add("gstamt")
        dtGst.Columns.Add("sgstp")
        dtGst.Columns.Add("sgstt")
        dtGst.Columns.Add("cgstp")
        dtGst.Columns.Add("cgstt")
        dtGst.Columns.Add("cessp")
        dtGst.Columns.Add("cesst")
        dtGst.Columns.Add("rowno")

        ' Caption row at index 0. For non-LOCAL documents the cgst columns are labelled I-GST,
        ' because they later carry the I-GST figures.
        dtGst.Rows.Add()
        With dtGst.Rows(dtGst.Rows.Count - 1)
            .Item("gstamt") = "Assessable Value"
            If txtType.Text = "LOCAL" Then
                .Item("sgstp") = "S-GST%"
                .Item("sgstt") = "S-GST Amt"
                .Item("cgstp") = "C-GST%"
                .Item("cgstt") = "C-GST Amt"
            Else
                .Item("sgstp") = "S-GST%"
                .Item("sgstt") = "S-GST Amt"
                .Item("cgstp") = "I-GST%"
                .Item("cgstt") = "I-GST Amt"
            End If
            .Item("cessp") = "Cess & Ad.Cess"
            .Item("cesst") = "Total Cess"
            .Item("rowno") = ""
        End With
        ' i starts at 1 because row 0 is the caption row, so after the group loop i - 1 equals the
        ' number of group rows.
        Dim i As Integer = 1
        Dim ToSsAmount As Double = 0
        Dim ToCGSTAMU As Double = 0
        Dim ToSGSTAMU As Double = 0
        Dim toIGSTAMU As Double = 0
        Dim ToTCESSAMT As Double = 0
        ' One group forms for each distinct combination of S-GST, C-GST, I-GST, bedp, ssex and tax
        ' code, so equal rates under two tax codes give two rows. Groups are ordered by I-GST
        ' rate, then S-GST, then C-GST. Field(Of Double) throws on a null value in any of these
        ' columns.
        Dim qGST = From p In dtDistax
                   Group p By sgstp = p.Field(Of Double)("sgstp"), cgstp = p.Field(Of Double)("cgstp"),
                   igstp = p.Field(Of Double)("igstp"), cessp = p.Field(Of Double)("bedp"), adcess = p.Field(Of Double)("ssex"),
                   tax = p.Field(Of String)("tax") Into g = Group Order By igstp, sgstp, cgstp
                   Select sgstp, cgstp, igstp, tax, cessp, adcess,
                   subtotal = g.Sum(Function(p) p.Field(Of Double)("ammmount")),
                   sgstt = g.Sum(Function(p) p.Field(Of Double)("sgstt")),
                   cgstt = g.Sum(Function(p) p.Field(Of Double)("cgstt")),
                   igstt = g.Sum(Function(p) p.Field(Of Double)("igstt")),
                   cessamo = g.Sum(Function(p) p.Field(Of Double)("exiamo")),
                   adcessamo = g.Sum(Function(p) p.Field(Of Double)("ssex")),
                   mrpValue = g.Sum(Function(p) p.Field(Of Double)("mrpValue"))
        ' LOCAL rows fill the S-GST and C-GST columns. Other rows put the I-GST rate and amount in
        ' the cgst columns and leave the sgst columns blank.
        For Each rst In qGST
            If txtType.Text = "LOCAL" Then
                dtGst.Rows.Add()
                With dtGst.Rows(dtGst.Rows.Count - 1)
                    ' The format string has Setting.Deci zeros after the point: with Deci 2 it is
                    ' "0.00", so 1234.5 shows as 1234.50.
                    .Item("gstamt") = Format(rst.subtotal, "0." & New String("0", Setting.Deci))
                    .Item("sgstp") = Format(rst.sgstp, "0." & New String("0", Setting.DecimalGSTper)) & "%"
                    .Item("sgstt") = Format(rst.sgstt, "0." & New String("0", Setting.Deci))
                    .Item("cgstp") = Format(rst.cgstp, "0." & New String("0", Setting.DecimalGSTper)) & "%"
                    .Item("cgstt") = Format(rst.cgstt, "0." & New String("0", Setting.Deci))
                    .Item("cessp") = rst.cessp & "% & " & rst.adcess
                    .Item("cesst") = Format(rst.cessamo + rst.adcessamo, "0." & New String("0", Setting.Deci))
                    .Item("rowno") = i
                End With
                ' VB names are case-insensitive, so toSgSTAMU and toCGSTAMU are the ToSGSTAMU and
                ' ToCGSTAMU declared above.
                ToSsAmount += rst.subtotal
                toSgSTAMU += rst.sgstt
                toCGSTAMU += rst.cgstt
                ToTCESSAMT = ToTCESSAMT + rst.cessamo + rst.adcessamo
            Else
                dtGst.Rows.Add()
                With dtGst.Rows(dtGst.Rows.Count - 1)
                    .Item("gstamt") = Format(rst.subtotal, "0." & New String("0", Setting.Deci))
                    .Item("cgstp") = Format(rst.igstp, "0." & New String("0", Setting.DecimalGSTper)) & "%"
                    .Item("cgstt") = Format(rst.igstt, "0." & New String("0", Setting.Deci))
                    .Item("sgstp") = ""
                    .Item("sgstt") = ""
                    .Item("cessp") = rst.cessp & "% & " & rst.adcess
                    .Item("cesst") = Format(rst.cessamo + rst.adcessamo, "0." & New String("0", Setting.Deci))
                    .Item("rowno") = i
                End With
                ToSsAmount += rst.subtotal
                toIGsTAMU += rst.igstt
                ToTCESSAMT = ToTCESSAMT + rst.cessamo + rst.adcessamo
            End If
            i += 1
        Next
        ' The totals row is added only when at least one group exists. With 3 groups i is 4, so
        ' the totals row lands at index 4 and i becomes 5, which lets Rows(i - 1) point at it
        ' later.
        If i > 1 Then
            dtGst.Rows.Add()
            With dtGst.Rows(dtGst.Rows.Count - 1)
                ' With Excise "Y" the total is shown without the "Totals: " prefix.
                If Setting.Excise = "Y" Then
                    .Item("gstamt") = Format(ToSsAmount, "0." & New String("0", Setting.Deci))
                Else
                    .Item("gstamt") = "Totals: " & Format(ToSsAmount, "0." & New String("0", Setting.Deci))
                End If
                .Item("sgstp") = ""
                .Item("sgstt") = Format(toSgSTAMU, "0." & New String("0", Setting.Deci))
                .Item("cgstp") = ""
                If txtType.Text = "LOCAL" Then
                    .Item("cgstt") = Format(ToCGSTAMU, "0." & New String("0", Setting.Deci))
                Else
                    .Item("cgstt") = Format(toIGSTAMU, "0." & New String("0", Setting.Deci))
                End If
                .Item("cessp") = ""
                .Item("cesst") = Format(ToTCESSAMT, "0." & New String("0", Setting.Deci))
                .Item("rowno") = ""
                i += 1
            End With
        End If
        ' Six empty rows follow the totals, and with the alternating back colour they show as
        ' blank striped lines under the data.
        dtGst.Rows.Add()
        dtGst.Rows.Add()
        dtGst.Rows.Add()
        dtGst.Rows.Add()
        dtGst.Rows.Add()
        dtGst.Rows.Add()
        ' Clearing DataSource first drops the old binding before the new view is attached. The
        ' view's empty filter and sort keep dtGst's row order.
        DGV_GSTS.DataSource = Nothing
        Dim myview As New DataView(dtGst, "", "", DataViewRowState.CurrentRows)
        DGV_GSTS.DataSource = myview
        ' Every column starts hidden, and only the ones configured below are made visible.
        For islt As Integer = 0 To DGV_GSTS.Columns.Count - 1
            DGV_GSTS.Columns(islt).Visible = False
        Next
        DGV_GSTS.Left = -3
        DGV_GSTS.Top = -3
        DGV_GSTS.Width = panelItemBatchDetail.Width + 1
        DGV_GSTS.Height = panelItemBatchDetail.Height + 1
        DGV_GSTS.RowHeadersVisible = False
        DGV_GSTS.ColumnHeadersVisible = False
        DGV_GSTS.ScrollBars = ScrollBars.None
        ' Being disabled and editable only from code makes the grid display-only.
        DGV_GSTS.EditMode = DataGridViewEditMode.EditProgrammatically
        DGV_GSTS.Enabled = False
        DGV_GSTS.DefaultCellStyle.Font = New Font("Calibri", 13, FontStyle.Regular)
        DGV_GSTS.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        DGV_GSTS.BackgroundColor = colorMybaseBack
        DGV_GSTS.DefaultCellStyle.SelectionBackColor = Color.LightGray
        DGV_GSTS.DefaultCellStyle.SelectionForeColor = Color.Black
        DGV_GSTS.DefaultCellStyle.ForeColor = colorMybaseTextFore
        DGV_GSTS.DefaultCellStyle.BackColor = colorMybaseBack
        DGV_GSTS.BorderStyle = BorderStyle.None
        DGV_GSTS.CellBorderStyle = DataGridViewCellBorderStyle.SingleVertical
        ' Alternate rows are 10 units darker than colorMybaseBack in each of red, green and blue.
        DGV_GSTS.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))

        ' partwidth sums the fixed widths of the extra columns: 80 + 100 for cess, 2 × (70 + 100)
        ' for LOCAL GST, or 70 + 100 for I-GST. gstamt takes the rest, so a grid 801 wide, LOCAL
        ' with Excise "Y", leaves 801 - 520 = 281.
        Dim partwidth As Integer = 0
        If Setting.Excise = "Y" Then
            partwidth = 180
        End If
        If txtType.Text = "LOCAL" Then
            partwidth = partwidth + 340
        Else
            partwidth = partwidth + 170
        End If
        Dim x As Integer = 0
        DGV_GSTS.Columns("gstamt").Visible = True
        DGV_GSTS.Columns("gstamt").Width = DGV_GSTS.Width - partwidth
        ' x counts display positions, so visible columns appear in the order gstamt, cgstp, cgstt,
        ' then the sgst and cess columns when present.
        DGV_GSTS.Columns("gstamt").DisplayIndex = x
        DGV_GSTS.Columns("gstamt").HeaderText = "Assessable"
        DGV_GSTS.Columns("gstamt").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        x += 1
        DGV_GSTS.Columns("cgstp").Visible = True
        DGV_GSTS.Columns("cgstp").Width = 70
        DGV_GSTS.Columns("cgstp").DisplayIndex = x
        ' Column headers are hidden, so these HeaderText values are not displayed; the visible
        ' captions come from row 0.
        DGV_GSTS.Columns("cgstp").HeaderText = "C-GST %"
        DGV_GSTS.Columns("cgstp").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        x += 1
        DGV_GSTS.Columns("cgstt").Visible = True
        DGV_GSTS.Columns("cgstt").Width = 100
        DGV_GSTS.Columns("cgstt").DisplayIndex = x
        DGV_GSTS.Columns("cgstt").HeaderText = "C-GST AMT"
        DGV_GSTS.Columns("cgstt").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        If txtType.Text = "LOCAL" Then
            x += 1
            DGV_GSTS.Columns("sgstp").Visible = True
            DGV_GSTS.Columns("sgstp").Width = 70
            DGV_GSTS.Columns("sgstp").DisplayIndex = x
            DGV_GSTS.Columns("sgstp").HeaderText = "S-GST %"
            DGV_GSTS.Columns("sgstp").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            x += 1
            DGV_GSTS.Columns("sgstt").Visible = True
            DGV_GSTS.Columns("sgstt").Width = 100
            DGV_GSTS.Columns("sgstt").DisplayIndex = x
            DGV_GSTS.Columns("sgstt").HeaderText = "S-GST AMT"
            DGV_GSTS.Columns("sgstt").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End If
        If Setting.Excise = "Y" Then
            x += 1
            DGV_GSTS.Columns("cessp").Visible = True
            DGV_GSTS.Columns("cessp").Width = 80
            DGV_GSTS.Columns("cessp").DisplayIndex = x
            DGV_GSTS.Columns("cessp").HeaderText = "S-GST %"
            DGV_GSTS.Columns("cessp").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            x += 1
            DGV_GSTS.Columns("cesst").Visible = True
            DGV_GSTS.Columns("cesst").Width = 100
            DGV_GSTS.Columns("cesst").DisplayIndex = x
            DGV_GSTS.Columns("cesst").HeaderText = "S-GST AMT"
            DGV_GSTS.Columns("cesst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End If
        ' Row 0 is the caption row, drawn taller than the data rows.
        DGV_GSTS.Rows(0).Height = 30
        ' Colours the totals row blue. With no groups i is 1 and this colours row 0, but the grid
        ' is then hidden below.
        DGV_GSTS.Rows(i - 1).DefaultCellStyle.ForeColor = Color.Blue
        DGV_GSTS.Refresh()
        DGV_GSTS.BringToFront()
        ' The grid is shown only when at least one tax group was found.
        If i > 1 Then
            DGV_GSTS.Visible = True
        Else
            DGV_GSTS.Visible = False
        End If
    End Sub
End Class
