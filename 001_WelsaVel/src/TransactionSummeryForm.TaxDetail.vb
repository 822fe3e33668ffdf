' Builds the tax summary grid for the transaction summary form from a table of line rows.
' LoadDetail_Tax works on a copy of the input. When the form's load mode is "tax", it prepares
' DGV_tax, walks the rows in sorted order, and collapses each run of rows that share a tax and
' discount key into one grid row holding a count and running sums. In GST mode each row is first
' tagged with an HSN code found through itemDt and hsnDt, and meAsGSTtype decides whether tax goes
' to one column or is split over two. Otherwise the single ssta rate and sstaamo amount are used.
Imports System.Data.OleDb
Imports System.Data.SqlClient

Partial Public Class TransactionSummeryForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Groups the rows of dtDis1 into summary lines in DGV_tax. It does nothing unless meLoadAs is
    ''' "tax".
    ''' </summary>
    Public Sub LoadDetail_Tax(dtDis1 As DataTable)
        Dim dtDis As New DataTable
        ' Works on a copy, so the hsncodes column added below never appears in the caller's table.
        dtDis = dtDis1.Copy
        If meLoadAs = "tax" Then
            Column_DGV_TAX()
            Dim c As Integer, p As String
            ' c numbers the grid rows shown. p holds the grouping key of the previous row, and
            ' starting it empty makes the first row open a new grid line.
            c = 0 : p = String.Empty
            If meAsGST = "yes" Then
                dtDis.Columns.Add("hsncodes", GetType(String))
                For Each dr As DataRow In dtDis.Rows
                    ' Finds the item by this row's code, then that item's hsn id in hsnDt. If
                    ' several matches exist the last one wins, and a row with no match keeps
                    ' hsncodes unset.
                    For Each ro In itemDt.Select("code=" & dr("code"))
                        For Each rr In hsnDt.Select("id=" & ro("hsn"))
                            dr("hsncodes") = rr("code")
                        Next
                    Next
                Next
                ' The sort uses the same fields that make up the key at the next line, so rows
                ' with equal keys come out next to each other. This is what lets a plain compare
                ' with the previous key do the grouping.
                For Each drr As DataRow In dtDis.Select("", "flg,tax,igstp,sgstp,disc1,disc2,vdisT1,svdis,vdisT2,svdis1,hsncodes")
                    ' A key that differs from the previous row starts a new grid line. An equal
                    ' key falls to the Else branch, which adds into the last grid line.
                    If p <> drr("hsncodes") & drr("tax") & drr("igstp") & drr("sgstp") & drr("flg") & drr("disc1") & drr("disc2") & drr("vdisT1") & drr("svdis") & drr("vdisT2") & drr("svdis1") Then
                        c += 1
                        DGV_tax.Rows.Add()
                        With DGV_tax.Rows(DGV_tax.Rows.Count - 1)
                            .Cells("otax").Value = drr("tax")

                            If meAsGSTtype = "CENTRAL" Then
                                .Cells("ossta").Value = drr("igstp")
                                .Cells("taxp").Value = Format(drr("igstp"), "0.0") & "%"
                                ' For "TIS" rows the tax is taken back out of rate_qty_dis, so
                                ' amount shows the value without tax. For example, rate_qty_dis
                                ' 118 with igstt 18 gives 100.
                                If drr("tax") = "TIS" Then
                                    .Cells("amount").Value = drr("rate_qty_dis") - drr("igstt")
                                Else
                                    .Cells("amount").Value = drr("rate_qty_dis")
                                End If
                                .Cells("tax").Value = drr("igstt")
                            Else
                                ' Outside CENTRAL the rate shown is sgstp, cgstp goes in taxp1,
                                ' and the two tax amounts fill tax and tax1.
                                .Cells("ossta").Value = drr("sgstp")
                                .Cells("taxp").Value = Format(drr("sgstp"), "0.0") & "%"
                                .Cells("taxp1").Value = Format(drr("cgstp"), "0.0") & "%"
                                If drr("tax") = "TIS" Then
                                    .Cells("amount").Value = drr("rate_qty_dis") - (drr("sgstt") + drr("cgstt"))
                                Else
                                    .Cells("amount").Value = drr("rate_qty_dis")
                                End If
                                .Cells("tax").Value = drr("sgstt")
                                .Cells("tax1").Value = drr("cgstt")
                            End If

                            .Cells("sno").Value = c
                            .Cells("cnt").Value = 1
                            .Cells("name").Value = drr("hsncodes")
                            .Cells("taxtype").Value = drr("tax")

                            ' Converts quantity plus free units into packs. For example, qty 10,
                            ' free 2 and pack 6 give 2. A pack of zero or less shows 0 instead of
                            ' dividing.
                            If Val(drr("pack")) > 0 Then
                                .Cells("qtyconv").Value = Val(drr("qty") + drr("free")) / Val(drr("pack"))
                            Else
                                .Cells("qtyconv").Value = 0
                            End If

                            .Cells("qty").Value = drr("qty")
                            .Cells("dis1").Value = Format(drr("disc1"), "0.000")
                            .Cells("dis2").Value = Format(drr("disc2"), "0.000")
                            .Cells("Vdis1").Value = Format(drr("svdis"), "0.00")
                            .Cells("VTdis1").Value = drr("vdisT1")
                            .Cells("Vdis2").Value = Format(drr("svdis1"), "0.00")
                            .Cells("VTdis2").Value = drr("vdisT2")

                            ' The O-prefixed cells keep the raw discount values next to the
                            ' formatted copies above.
                            .Cells("Odis1").Value = drr("disc1")
                            .Cells("Odis2").Value = drr("disc2")
                            .Cells("OVdis1").Value = drr("svdis")
                            .Cells("OVdis2").Value = drr("svdis1")
                        End With


                    Else
                        With DGV_tax.Rows(DGV_tax.Rows.Count - 1)
                            ' Appending String.Empty before Val turns an empty cell into 0 rather
                            ' than failing, so each sum starts cleanly.
                            .Cells("cnt").Value = Val(.Cells("cnt").Value & String.Empty) + 1
                            ' A row with no usable pack adds nothing to the converted quantity of
                            ' its group.
                            If Val(drr("pack")) > 0 Then
                                .Cells("qtyconv").Value = Val(.Cells("qtyconv").Value & String.Empty) + Val(drr("qty") + drr("free")) / Val(drr("pack"))
                            End If
                            .Cells("qty").Value = Val(.Cells("qty").Value & String.Empty) + Val(drr("qty"))
                            If meAsGSTtype = "CENTRAL" Then
                                If drr("tax") = "TIS" Then
                                    .Cells("amount").Value = Val(.Cells("amount").Value & String.Empty) + (Val(drr("rate_qty_dis")) - Val(drr("igstt")))
                                Else
                                    .Cells("amount").Value = Val(.Cells("amount").Value & String.Empty) + Val(drr("rate_qty_dis"))
                                End If
                                .Cells("tax").Value = Val(.Cells("tax").Value & String.Empty) + Val(drr("igstt"))

                            Else
                                If drr("tax") = "TIS" Then
                                    .Cells("amount").Value = Val(.Cells("amount").Value & String.Empty) + (Val(drr("rate_qty_dis")) - Val(drr("sgstt") + drr("cgstt")))
                                Else
                                    .Cells("amount").Value = Val(.Cells("amount").Value & String.Empty) + Val(drr("rate_qty_dis"))
                                End If
                                .Cells("tax").Value = Val(.Cells("tax").Value & String.Empty) + Val(drr("sgstt"))
                                .Cells("tax1").Value = Val(.Cells("tax1").Value & String.Empty) + Val(drr("cgstt"))

                            End If

                        End With
                    End If
                    ' Colours the current grid line red when myMdistype is S or L with flg R or W,
                    ' or P or D with flg Q or B. The test runs for every merged row and nothing
                    ' resets the colour, so one matching row turns its whole group red.
                    If (((myMdistype = "S" Or myMdistype = "L") And (drr("flg") = "R" Or drr("flg") = "W")) Or ((myMdistype = "P" Or myMdistype = "D") And (drr("flg") = "Q" Or drr("flg") = "B"))) Then
                        DGV_tax.Rows(DGV_tax.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.Red
                    End If
                    ' Stores this row's key so the next row can tell whether it belongs to the
                    ' same group.
                    p = drr("hsncodes") & drr("tax") & drr("igstp") & drr("sgstp") & drr("flg") & drr("disc1") & drr("disc2") & drr("vdisT1") & drr("svdis") & drr("vdisT2") & drr("svdis1")
                Next
            Else
                ' Without GST the key drops the HSN and split rates and uses the single ssta rate
                ' instead. As above, the sort matches the key fields so groups are contiguous.
                For Each drr As DataRow In dtDis.Select("", "flg,tax,ssta,disc1,disc2,vdisT1,svdis,vdisT2,svdis1")
                    If p <> drr("tax") & drr("ssta") & drr("flg") & drr("disc1") & drr("disc2") & drr("vdisT1") & drr("svdis") & drr("vdisT2") & drr("svdis1") Then
                        c += 1
                        DGV_tax.Rows.Add()
                        With DGV_tax.Rows(DGV_tax.Rows.Count - 1)
                            .Cells("otax").Value = drr("tax")
                            .Cells("ossta").Value = drr("ssta")
                            .Cells("sno").Value = c
                            .Cells("cnt").Value = 1
                            ' Builds the label from the tax code. The first letter gives TAXABLE.,
                            ' TAXPAID. or EXEMPTED, and the letters after it give I/S, E/S, I/M or
                            ' E/M, with I/S for anything else. For example, "PEM" becomes
                            ' "TAXPAID. E/M".
                            .Cells("name").Value = IIf(Mid(drr("tax"), 1, 1) = "T", "TAXABLE.", IIf(Mid(drr("tax"), 1, 1) = "P", "TAXPAID.", "EXEMPTED")) & " " & IIf(Mid(drr("tax"), 2, 3) = "IS", "I/S", IIf(Mid(drr("tax"), 2, 3) = "ES", "E/S", IIf(Mid(drr("tax"), 2, 3) = "IM", "I/M", IIf(Mid(drr("tax"), 2, 3) = "EM", "E/M", "I/S"))))
                            .Cells("taxp").Value = Format(drr("ssta"), "0.00")
                            If Val(drr("pack")) > 0 Then
                                .Cells("qtyconv").Value = Val(drr("qty") + drr("free")) / Val(drr("pack"))
                            Else
                                .Cells("qtyconv").Value = 0
                            End If
                            .Cells("qty").Value = drr("qty")
                            If drr("tax") = "TIS" Then
                                ' For "TIS" rows sstaamo is subtracted, so amount excludes the
                                ' tax, as in the GST branch.
                                .Cells("amount").Value = drr("rate_qty_dis") - drr("sstaamo")
                            Else
                                .Cells("amount").Value = drr("rate_qty_dis")
                            End If

                            .Cells("tax").Value = drr("sstaamo")
                            .Cells("dis1").Value = Format(drr("disc1"), "0.000")
                            .Cells("dis2").Value = Format(drr("disc2"), "0.000")
                            .Cells("Vdis1").Value = Format(drr("svdis"), "0.00")
                            .Cells("VTdis1").Value = drr("vdisT1")
                            .Cells("Vdis2").Value = Format(drr("svdis1"), "0.00")
                            .Cells("VTdis2").Value = drr("vdisT2")

                            .Cells("Odis1").Value = drr("disc1")
                            .Cells("Odis2").Value = drr("disc2")
                            .Cells("OVdis1").Value = drr("svdis")
                            .Cells("OVdis2").Value = drr("svdis1")
                        End With
                    Else
                        With DGV_tax.Rows(DGV_tax.Rows.Count - 1)
                            ' Adds this row into the open grid line by raising the count and
                            ' summing quantity, amount and tax.
                            .Cells("cnt").Value = Val(.Cells("cnt").Value & String.Empty) + 1
                            If Val(drr("pack")) > 0 Then
                                .Cells("qtyconv").Value = Val(.Cells("qtyconv").Value & String.Empty) + Val(drr("qty") + drr("free")) / Val(drr("pack"))
                            End If
                            .Cells("qty").Value = Val(.Cells("qty").Value & String.Empty) + Val(drr("qty"))
                            If drr("tax") = "TIS" Then
                                .Cells("amount").Value = Val(.Cells("amount").Value & String.Empty) + (Val(drr("rate_qty_dis")) - Val(drr("sstaamo")))
                            Else
                                .Cells("amount").Value = Val(.Cells("amount").Value & String.Empty) + Val(drr("rate_qty_dis"))
                            End If

                            .Cells("tax").Value = Val(.Cells("tax").Value & String.Empty) + Val(drr("sstaamo"))

                        End With
                    End If
                    ' Same red marking rule as the GST branch, applied to the grid line just added
                    ' or merged into.
                    If (((myMdistype = "S" Or myMdistype = "L") And (drr("flg") = "R" Or drr("flg") = "W")) Or ((myMdistype = "P" Or myMdistype = "D") And (drr("flg") = "Q" Or drr("flg") = "B"))) Then
                        DGV_tax.Rows(DGV_tax.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.Red
                    End If
                    ' Records the non-GST key for comparison with the next sorted row.
                    p = drr("tax") & drr("ssta") & drr("flg") & drr("disc1") & drr("disc2") & drr("vdisT1") & drr("svdis") & drr("vdisT2") & drr("svdis1")

                Next
            End If

        End If
    End Sub
End Class
