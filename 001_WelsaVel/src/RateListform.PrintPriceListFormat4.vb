' Builds and outputs a selected-products price list from the form's grid, with optional grouping
' by company or tax. The column toggles and widths entered on the form set the header text; a
' header over 100 characters prompts the user to choose landscape or a smaller font. Rows ticked
' in DGV are copied from myDt, filtered by the narcotic and schedule settings, sorted, and
' flattened into the shared table dt as "line", "group" and "item" rows. The shared fields
' RowPerPage, TotalPage, curRow and curPage are set before dt is sent to preview, printer or
' export, according to pp.
Imports System.Drawing.Printing

Partial Friend Class RateListform
    Inherits System.Windows.Forms.Form


    Sub PrintPriceList_Format4(ByVal pp As String)

        ' Enforces minimum widths of 20 for the name column and 7 for rate columns so the Space
        ' counts below never go negative.
        If Val(txtPrintNameChr.Text) < 20 Then
            txtPrintNameChr.Text = 20
        End If
        If Val(txtPrintRateChr.Text) < 7 Then
            txtPrintRateChr.Text = 7
        End If

        ' The fixed prefix is 27 characters, and the name column adds its width minus 20. Each
        ' rate label is 7 characters padded to the rate width, so a width of 10 gives 3 spaces
        ' plus " M.R.P.".
        header = "S.No.  PRODUCT DESCRIPTION " & Space(Val(txtPrintNameChr.Text) - 20)
        If txtPrintMrp.Text = "YES" Then
            header += (Space(Val(txtPrintRateChr.Text) - 7) + " M.R.P.")
        End If
        If txtPrintPurRate.Text = "YES" Then
            header += (Space(Val(txtPrintRateChr.Text) - 7) + " P.Rate")
        End If
        If txtPrintCost.Text = "YES" Then
            header += (Space(Val(txtPrintRateChr.Text) - 7) + "   Cost")
        End If
        If txtPrintRateA.Text = "YES" Then
            header += Space(Val(txtPrintRateChr.Text) - 7) + " Rate-A"
        End If
        If txtPrintRateB.Text = "YES" Then
            header += Space(Val(txtPrintRateChr.Text) - 7) + " Rate-B"
        End If
        If txtPrintRateC.Text = "YES" Then
            header += Space(Val(txtPrintRateChr.Text) - 7) + " Rate-C"
        End If
        If txtPrintRateD.Text = "YES" Then
            header += Space(Val(txtPrintRateChr.Text) - 7) + " Rate-D"
        End If
        If txtPrintRateE.Text = "YES" Then
            header += Space(Val(txtPrintRateChr.Text) - 7) + " Rate-E"
        End If
        If txtPrintRateF.Text = "YES" Then
            header += Space(Val(txtPrintRateChr.Text) - 7) + " Rate-F"
        End If
        If txtPrintRateG.Text = "YES" Then
            header += Space(Val(txtPrintRateChr.Text) - 7) + " Rate-G"
        End If
        If txtPrintRateH.Text = "YES" Then
            header += Space(Val(txtPrintRateChr.Text) - 7) + " Rate-H"
        End If
        If txtPrintRateI.Text = "YES" Then
            header += Space(Val(txtPrintRateChr.Text) - 7) + " Rate-I"
        End If

        ' Example: with a name width of 30 the prefix is 37 characters, and nine 7-wide rate
        ' columns bring the header to exactly 100, which does not prompt.
        If header.Length > 100 Then
            reply = MsgBox("Print Length is out of Paper Bounds" & vbCrLf & "Yes = Print as Landscape" & vbCrLf & "No  = Reduce Font Size", MsgBoxStyle.YesNo)
            If reply = vbYes Then
                lndScap = True
            Else
                lndScap = False
            End If
        Else
            lndScap = False
        End If

        ' Set up a PrintDocument object to use for printing.
        Dim PrintDoc4 As PrintDocument = New PrintDocument()
        AddHandler PrintDoc4.PrintPage, AddressOf priceList_Format4

        ' Landscape pages hold fewer rows, 30 instead of 45.
        If lndScap = True Then
            RowPerPage = 30
        Else
            RowPerPage = 45
        End If

        Dim item As String = String.Empty

        Dim csd As New DataTable
        csd = myDt.Clone
        ' Relies on grid row i matching myDt row i, so the grid must not be re-sorted away from
        ' myDt's order.
        For i = 0 To DGV.Rows.Count - 1
            If DGV.Item("check", i).Value = True Then
                csd.ImportRow(myDt.Rows(i))
            End If
        Next

        ' dt is rebuilt on each call so rows from an earlier run never carry over. The "tp" column
        ' marks each row's kind for output.
        dt = New DataTable
        dt.Columns.Clear()
        dt.Columns.Add("sno")
        dt.Columns.Add("cname")
        dt.Columns.Add("name")
        dt.Columns.Add("iname")
        dt.Columns.Add("packing")
        dt.Columns.Add("mrp")
        dt.Columns.Add("prate")
        dt.Columns.Add("lprate")
        dt.Columns.Add("taxt")
        dt.Columns.Add("tax")
        dt.Columns.Add("pack")
        dt.Columns.Add("ratea")
        dt.Columns.Add("rateb")
        dt.Columns.Add("ratec")
        dt.Columns.Add("rated")
        dt.Columns.Add("ratee")
        dt.Columns.Add("ratef")
        dt.Columns.Add("rateg")
        dt.Columns.Add("rateh")
        dt.Columns.Add("ratei")
        dt.Columns.Add("tp")



        Dim cName As String = String.Empty
        Dim count As Double = 0
        Dim nk As String = String.Empty

        ' Builds a DataTable filter from three optional conditions, joining later ones with " and
        ' ". For example, narcotic NO with schedule H ONLY gives "narco<>'Yes'  and schh='Yes' ".
        ' A blank value for a choice adds no condition.
        If Setting.Narco = "Y" Then
            If txtNarco.Text = "NO" Then
                nk = "narco<>'Yes' "
            ElseIf txtNarco.Text = "ONLY" Then
                nk = "narco='Yes' "
            End If
        End If

        If Setting.ScheduleH = "Y" Then
            If txtSchh.Text = "NO" Then
                If nk.Length > 0 Then
                    nk += " and schh<>'Yes' "
                Else
                    nk += " schh<>'Yes' "
                End If
            ElseIf txtSchh.Text = "ONLY" Then
                If nk.Length > 0 Then
                    nk += " and schh='Yes' "
                Else
                    nk += " schh='Yes' "
                End If
            End If
        End If

        If Setting.ScheduleH1 = "Y" Then
            If txtSchH1.Text = "NO" Then
                If nk.Length > 0 Then
                    nk += " and schh1<>'Yes' "
                Else
                    nk += " schh1<>'Yes' "
                End If
            ElseIf txtSchH1.Text = "ONLY" Then
                If nk.Length > 0 Then
                    nk += " and schh1='Yes' "
                Else
                    nk += " schh1='Yes' "
                End If
            End If
        End If

        Dim f As String = String.Empty
        ' Any index value other than NAME, COMPANY or TAX leaves the sort empty, so the filtered
        ' rows keep their table order.
        If txtPrintIndex.Text = "NAME" Then
            f = "billname"
        ElseIf txtPrintIndex.Text = "COMPANY" Then
            f = "sname,billname"
        ElseIf txtPrintIndex.Text = "TAX" Then
            f = "saltax,taxl,salinex,billname"
        End If

        ' An empty filter selects every imported row.
        Dim s() As DataRow = csd.Select(nk, f)
        For Each r As DataRow In s

            ' A group break happens when the company or tax key differs from the last item's key.
            ' With the NAME index no group rows are made. Because And and Or both evaluate every
            ' operand here, the key expressions are built even when their index is not active.
            If (cName <> (Format(Val(r("saltax")), "0.00") & "% " & r("taxl") & " " & r("salinex")) And txtPrintIndex.Text = "TAX") _
                Or (cName <> r("sname") & String.Empty And txtPrintIndex.Text = "COMPANY") Then
                ' Each group adds a separator row marked "line", then a heading row marked "group"
                ' that carries the group text in cname.
                dt.Rows.Add()
                dt.Rows(dt.Rows.Count - 1).Item("tp") = "line"
                dt.Rows.Add()
                dt.Rows(dt.Rows.Count - 1).Item("sno") = count + 1

                If txtPrintIndex.Text = "COMPANY" Then
                    dt.Rows(dt.Rows.Count - 1).Item("cname") = r("sname") & String.Empty
                ElseIf txtPrintIndex.Text = "TAX" Then
                    dt.Rows(dt.Rows.Count - 1).Item("cname") = Format(Val(r("saltax")), "0.00") & "% " & r("taxl") & " " & r("salinex")
                End If
                dt.Rows(dt.Rows.Count - 1).Item("tp") = "group"
                ' Resetting count makes item numbering restart at 1 inside each group.
                count = 0
            End If

            dt.Rows.Add()
            dt.Rows(dt.Rows.Count - 1).Item("sno") = count + 1
            dt.Rows(dt.Rows.Count - 1).Item("name") = r("name")
            dt.Rows(dt.Rows.Count - 1).Item("iname") = r("billname")
            dt.Rows(dt.Rows.Count - 1).Item("packing") = r("packing")
            dt.Rows(dt.Rows.Count - 1).Item("mrp") = r("mrp")
            dt.Rows(dt.Rows.Count - 1).Item("ratea") = r("ratea")
            dt.Rows(dt.Rows.Count - 1).Item("rateb") = r("rateb")
            dt.Rows(dt.Rows.Count - 1).Item("ratec") = r("ratec")
            dt.Rows(dt.Rows.Count - 1).Item("rated") = r("rated")
            dt.Rows(dt.Rows.Count - 1).Item("ratee") = r("ratee")
            dt.Rows(dt.Rows.Count - 1).Item("ratef") = r("ratef")
            dt.Rows(dt.Rows.Count - 1).Item("rateg") = r("rateg")
            dt.Rows(dt.Rows.Count - 1).Item("rateh") = r("rateh")
            dt.Rows(dt.Rows.Count - 1).Item("ratei") = r("ratei")
            dt.Rows(dt.Rows.Count - 1).Item("lprate") = r("lprate")
            dt.Rows(dt.Rows.Count - 1).Item("prate") = r("prate")
            ' These three columns are always left blank for this format.
            dt.Rows(dt.Rows.Count - 1).Item("taxt") = ""
            dt.Rows(dt.Rows.Count - 1).Item("tax") = ""
            dt.Rows(dt.Rows.Count - 1).Item("pack") = ""
            dt.Rows(dt.Rows.Count - 1).Item("tp") = "item"
            If txtPrintIndex.Text = "COMPANY" Then
                ' Remembers this item's key so the next row can detect a group change.
                cName = r("sname") & String.Empty
            ElseIf txtPrintIndex.Text = "TAX" Then
                cName = Format(Val(r("saltax")), "0.00") & "% " & r("taxl") & " " & r("salinex")
            End If
            count += 1
        Next

        ' Adds one page when the computed page count times rows per page falls short of the row
        ' count, so a partial last page is counted.
        TotalPage = dt.Rows.Count / RowPerPage
        If TotalPage * RowPerPage < dt.Rows.Count Then
            TotalPage += 1
        End If
        ' Shared paging position reset before the document is previewed, printed or exported.
        curRow = 1
        curPage = 1

        If dt.Rows.Count > 0 Then
            If pp = "view" Then
                ' The form stays disabled while the preview window is open; the preview receives
                ' this form and the grid as its return targets.
                Me.Enabled = False
                PrintDoc4.DefaultPageSettings.Landscape = lndScap
                PrintPriviewForm.totalPage = TotalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV
                PrintPriviewForm.PrintPreviewControl1.Document = PrintDoc4
            ElseIf pp = "print" Then
                PrintDoc4.DefaultPageSettings.Landscape = lndScap
                PrintDoc4.Print()
            ElseIf pp = "excel" Then
                ' Export is handled by a separate routine that receives the same mode string.
                priceList_Format4_export(pp)
            End If
        Else
            ' With no rows to output, nothing opens, and the grid and footer are re-enabled with
            ' focus returned to the grid.
            DGV.Enabled = True
            panelFooter.Enabled = True
            DGV.Focus()
        End If

    End Sub

End Class
