' Builds a grid of dispatch entries grouped by item, party, transaction flag, sub-flag and pack,
' with quantities summed and rates averaged over the chosen date range. Filters held in form-level
' fields (store, batch, transaction type, item, and in dispatch mode the party, city, area, route,
' MR, group and voucher lists) are appended to one OleDb query. Each returned row then gets a
' serial number, an inward or outward quantity text and a short type label. The rows are bound
' through a DataView, the earlier selection is restored, and totals are shown in labels.
Imports System.Data.OleDb
Partial Public Class SingleItemLedgerForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' levl is only stored in myLevel; the grid contents depend entirely on the form fields that
    ''' must be set before this call.
    ''' </summary>
    Public Sub loadVoucherOf_Single_ledgerParty_Grouped(ByVal levl As Integer)
        lblSearch.Text = ""
        myLevel = levl
        mySearchVariable = "lName"
        ' A missing mode is treated as the ordinary item view, so the later "dispatch" checks
        ' simply fail instead of comparing against Nothing.
        If meLoadForParty Is Nothing Then
            meLoadForParty = "no"
        End If

        align()

        Me.Label10.Text = "Find Text Anywhere:<"

        With DGV
            .Left = 5
            .Top = 100
            .Width = Me.Width
            .RowTemplate.Height = 28

        End With

        If meLoadForParty = "dispatch" Then
            lblTitle.Text = "DISPATCH SUMMARY"
        Else
            lblTitle.Text = myItemName
        End If


        Dim ip As Double
        Using cn As New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Dim cmd As New OleDbCommand
        cmd.Connection = cn
        ' The balance column is relabelled because in this view balQty carries the average rate,
        ' not a running stock balance.
        lblHedName.Text = "Product Description"
        lblHedBalance.Text = "Avg.Rate"
        ' The empty-string columns and serno exist only so the DataTable has slots that the loop
        ' below fills with display text and numbering.
        cmd.CommandText = "select '' as colDate,'' as vcn,'' as dType,'' AS colDebit,'' as colCredit,'' as totRec,'' as totIsu, '' as balQty,0 as serno,D.code,d.codep,D.flag,D.flg,sum(D.qty) as qty,sum(D.free) as free,avg(D.rate) as rate,D.Pack,i.lname,i.city " &
         "from dis as D,ledgername as i " &
         "WHERE D.flag<>'1' AND D.Date>=? AND D.Date<=? and i.id= D.codep AND d.mfritem<>'DELETE' and D.mfritem<>'CANCEL' "
        ' Store code "Y" limits the rows to the W and Q sub-flags; any other value excludes X, V,
        ' W and Q.
        If Trim(myStore & String.Empty) = "Y" Then
            cmd.CommandText = cmd.CommandText & " and (d.flg='W' or d.flg='Q') "
        Else
            cmd.CommandText = cmd.CommandText & " AND D.flg<>'X' AND D.flg<>'V' and d.flg<>'W' and d.flg<>'Q' "
        End If
        ' OleDb matches "?" markers by position, so the two dates must be added first and the
        ' store, batch and flag parameters in the same order as their markers are appended.
        cmd.Parameters.AddWithValue("@df", myFromDate)
        cmd.Parameters.AddWithValue("@dt", myToDate)

        ' The item code and the code lists below are written straight into the SQL text with no
        ' marker, so they do not shift the positional parameters.
        If Trim(myItemCode & String.Empty).Length > 0 Then
            cmd.CommandText = cmd.CommandText & " AND D.code=" & myItemCode & " "
        End If
        ' Comparing a String with Nothing in VB also treats an empty string as Nothing, so a blank
        ' store adds no filter, and "Z" means all stores.
        If myStore <> Nothing Then
            If myStore <> "Z" Then
                cmd.CommandText = cmd.CommandText & " and D.godwon =? "
                cmd.Parameters.AddWithValue("@store", myStore)
            End If
        End If
        If myBatchSearch <> Nothing AndAlso myBatchSearch = "yes" Then
            If myBatch <> Nothing Then
                cmd.CommandText = cmd.CommandText & " and D.batch =? "
                cmd.Parameters.AddWithValue("@batch", myBatch)
            End If
        End If

        If myTranType <> Nothing AndAlso myTranType <> String.Empty Then
            cmd.CommandText = cmd.CommandText & " and d.flag=?  "
            cmd.Parameters.AddWithValue("@flag", myTranType)
        End If

        ' Each non-empty list narrows the rows further; the lists are ANDed, so a party must
        ' appear in every list that is given.
        If meLoadForParty = "dispatch" Then
            If myPartyCodeListReport.Length > 0 Then
                cmd.CommandText = cmd.CommandText & " and d.codep in (" & myPartyCodeListReport & ") "
            End If
            If myCityCodeListReport.Length > 0 Then
                cmd.CommandText = cmd.CommandText & " and d.codep in (" & myCityCodeListReport & ") "
            End If
            If myAreaCodeListReport.Length > 0 Then
                cmd.CommandText = cmd.CommandText & " and d.codep in (" & myAreaCodeListReport & ") "
            End If
            If myRoutCodeListReport.Length > 0 Then
                cmd.CommandText = cmd.CommandText & " and d.codep in (" & myRoutCodeListReport & ") "
            End If
            If myMrCodeListReport.Length > 0 Then
                cmd.CommandText = cmd.CommandText & " and d.mr in (" & myMrCodeListReport & ") "
            End If
            ' Group codes are turned into item codes through the in-memory itemDt table; the
            ' leading "0" keeps the IN list valid when no item matches, e.g. items 12 and 15 give
            ' "0,12,15".
            If myGroupCodeListReport.Length > 0 Then
                Dim itemCodeIn As String
                itemCodeIn = "0"
                For Each rowEdt1 In itemDt.Select("gcode in(" & myGroupCodeListReport & ")")
                    itemCodeIn = itemCodeIn & "," & rowEdt1("code")
                Next
                cmd.CommandText = cmd.CommandText & " and d.code in (" & itemCodeIn & ") "
            End If
            If myVoucherList.Length > 0 Then
                cmd.CommandText = cmd.CommandText & " and d.voucher in (" & myVoucherList & ") "
            End If

        End If
        ' The ORDER BY sets the display order, since serno is assigned in this order and the view
        ' later sorts on it.
        cmd.CommandText = cmd.CommandText & " group by D.code,d.codep,D.flag,D.flg,D.Pack,i.lname,i.city ORDER BY I.Lname,D.flag,flg"
        Dim da1 As New OleDbDataAdapter(cmd)
        myDt = New DataTable
        da1.Fill(myDt)
        cn.Close()
        End Using
        Dim tPur, tSal, pack As Double
        tSal = 0
        tPur = 0
        pack = 1
        ip = 0
        ' Serial numbers start at 1 and follow the query order.
        Dim sr As Double = 1
        For Each rowEdt As DataRow In myDt.Rows
            rowEdt("serno") = sr
            ' A missing, zero or negative pack becomes 1, so the box arithmetic below never
            ' divides by zero.
            If Val(rowEdt("pack") & String.Empty) > 0 Then
                pack = Val(rowEdt("pack") & String.Empty)
            Else
                pack = 1
            End If
            ' Flag "5" rows are shown as inward quantity in colDebit; all other flags are outward
            ' in colCredit, and free quantity counts with qty in both cases.
            If Trim(rowEdt("flag")) = "5" Then     ' Purchase Transaction
                ip = rowEdt("qty") + rowEdt("free")
                tPur = tPur + rowEdt("qty") + rowEdt("free")
                BAL = BAL + rowEdt("qty") + rowEdt("free")
                rowEdt("colCredit") = "-"
                ' StockInUnit "S" shows a plain decimal with DeciStock places; other modes show
                ' boxes and units, and a zero quantity always shows "-".
                If Setting.StockInUnit <> "S" Then
                    If pack > 0 And Setting.StockInUnit <> "S" Then
                        ' Mode "B" shows whole boxes and the total units, e.g. ip 25 and pack 10
                        ' give "2 : 25".
                        If Setting.StockInUnit = "B" Then
                            rowEdt("colDebit") = IIf(Val(ip) = 0, "-", Val(ip \ pack) & " : " & Val(ip) & "")
                        Else
                            ' Other modes show whole boxes and loose units, e.g. ip 25 and pack 10
                            ' give "2 : 5".
                            rowEdt("colDebit") = IIf(Val(ip) = 0, "-", Int(Val(ip / pack)) & " : " & Val(ip) - Int(Int(ip / pack) * pack) & "")
                        End If
                    Else
                        rowEdt("colDebit") = IIf(Val(ip) = 0, "-", Format(ip, "0." & New String("0", Setting.DeciStock)))
                    End If
                Else
                    rowEdt("colDebit") = IIf(Val(ip) = 0, "-", Format(ip, "0." & New String("0", Setting.DeciStock)))

                End If
            Else                                   '  Sale Transaction
                ip = rowEdt("qty") + rowEdt("free")
                rowEdt("colDebit") = "-"
                tSal = tSal + rowEdt("qty") + rowEdt("free")
                BAL = BAL - rowEdt("qty") - rowEdt("free")
                If Setting.StockInUnit <> "S" Then
                    If pack > 0 And Setting.StockInUnit <> "S" Then
                        If Setting.StockInUnit = "B" Then
                            rowEdt("colCredit") = IIf(Val(ip) = 0, "-", Val(ip \ pack) & " : " & Val(ip) & "")
                        Else
                            rowEdt("colCredit") = IIf(Val(ip) = 0, "-", Int(Val(ip / pack)) & " : " & Val(ip) - Int(Int(ip / pack) * pack) & "")
                        End If

                    Else
                        rowEdt("colCredit") = IIf(Val(ip) = 0, "-", Format(ip, "0." & New String("0", Setting.DeciStock)))
                    End If
                Else
                    rowEdt("colCredit") = IIf(Val(ip) = 0, "-", Format(ip, "0." & New String("0", Setting.DeciStock)))
                End If
            End If
            ' The averaged rate goes into balQty, matching the "Avg.Rate" heading set above.
            rowEdt("balQty") = Format(rowEdt("rate"), "0." & New String("0", Setting.DeciStock))
            ' The sub-flag is mapped to a short type label, with inward and outward rows using
            ' separate mappings; an unknown sub-flag gives an empty label.
            If rowEdt("flag") = "5" Then
                rowEdt("Dtype") = IIf(rowEdt("flg") = "R", "S/R", IIf(rowEdt("flg") = "P", "Purc", IIf(rowEdt("flg") = "R", "S/R", IIf(rowEdt("flg") = "B", "P/R", IIf(rowEdt("flg") = "W", "S/RW", IIf(rowEdt("flg") = "Q", "P/RW", IIf(rowEdt("flg") = "O", "R/I", IIf(rowEdt("flg") = "C", "R/R", IIf(rowEdt("flg") = "L", "O/I", IIf(rowEdt("flg") = "D", "O/R", ""))))))))))
            Else
                rowEdt("Dtype") = IIf(rowEdt("flg") = "S", "Sale", IIf(rowEdt("flg") = "P", "P/R", IIf(rowEdt("flg") = "R", "S/R", IIf(rowEdt("flg") = "B", "P/R", IIf(rowEdt("flg") = "W", "S/RW", IIf(rowEdt("flg") = "Q", "P/RW", IIf(rowEdt("flg") = "O", "R/I", IIf(rowEdt("flg") = "C", "R/R", IIf(rowEdt("flg") = "L", "O/I", IIf(rowEdt("flg") = "D", "O/R", ""))))))))))
            End If
            sr += 1
        Next


        Dim Dv As New DataView
        ' Sorting on serno keeps the query order, and a view is bound so the grid can be filtered
        ' later without changing myDt.
        Dv = New DataView(myDt, "", "serno", DataViewRowState.CurrentRows)
        If Dv.Count > 0 Then
            DGV.DataSource = Dv
            SetDefaultsControlStates()
            ' silItemIndex restores the previous position: if it equals the row count, the last
            ' row is chosen (10 rows and index 10 select row 9); with more rows, row silItemIndex
            ' is chosen, and the grid scrolls so that row sits three below the top.
            If DGV.Rows.Count = silItemIndex Then
                DGV.CurrentCell = DGV.Rows(silItemIndex - 1).Cells("lname")
                DGV.FirstDisplayedScrollingRowIndex = IIf(silItemIndex > 3, silItemIndex - 3, 0)
            ElseIf DGV.Rows.Count >= silItemIndex Then
                DGV.CurrentCell = DGV.Rows(silItemIndex).Cells("lname")
                DGV.FirstDisplayedScrollingRowIndex = IIf(silItemIndex > 3, silItemIndex - 3, 0)
            Else
                DGV.CurrentCell = DGV.Rows(0).Cells("lname")
            End If
            ' The selection handler is called directly so that anything tied to the current row is
            ' refreshed for the restored selection.
            DGV_SelectionChanged(DGV, New System.EventArgs)
            Label7.Text = "> " & DGV.Rows.Count

        Else
            ' With no data the grid is rebuilt unbound, with columns named like the query fields,
            ' so code that reads cells by name still finds them.
            DGV.DataSource = Nothing
            DGV.Columns.Clear()
            DGV.Columns.Add("colDate", "")
            DGV.Columns.Add("vcn", "")
            DGV.Columns.Add("lname", "")
            DGV.Columns.Add("city", "")
            DGV.Columns.Add("dtype", "")
            DGV.Columns.Add("colDebit", "")
            DGV.Columns.Add("colCredit", "")
            DGV.Columns.Add("balqty", "")
            DGV.Columns.Add("totrec", "")
            DGV.Columns.Add("totisu", "")
            DGV.Columns.Add("totisu", "")
            DGV.Columns.Add("voucher", "")
            DGV.Columns.Add("flg", "")
            DGV.Columns.Add("flag", "")
            SetDefaultsControlStates()
            DGV.Rows.Add()
            Dim r As DataGridViewRow
            r = DGV.Rows(DGV.Rows.Count - 1)
            r.Cells("colDate").Value = ""
            r.Cells("vcn").Value = ""
            r.Cells("city").Value = ""
            r.Cells("dtype").Value = ""
            r.Cells("colDebit").Value = ""
            r.Cells("colCredit").Value = ""
            r.Cells("balqty").Value = ""
            r.Cells("totrec").Value = ""
            r.Cells("totisu").Value = ""
            r.Cells("totisu").Value = ""
            r.Cells("lname").Value = "Record Not Found"
            ' The voucher value "not" marks the placeholder row so it can be told apart from a
            ' real record.
            r.Cells("voucher").Value = "not"
            r.Cells("flg").Value = ""
            r.Cells("flag").Value = ""
        End If

        lblOpening.Text = Format(myOpe, "0." & New String("0", Val(Setting.DeciStock)))
        lblTotalSale.Text = Format(tSal, "0." & New String("0", Val(Setting.DeciStock)))
        lblTotalPurchase.Text = Format(tPur, "0." & New String("0", Val(Setting.DeciStock)))
        ' Closing balance is opening plus inward minus outward, e.g. opening 100, purchases 40 and
        ' sales 25 give 115.
        lblBalance.Text = Format(myOpe + tPur - tSal, "0." & New String("0", Setting.DeciStock))

        ' The short company name is added in parentheses only when one exists.
        lblComp.Text = compname & IIf(compshort.Length > 0, " (" & compshort & ")", "")
        lblPeriod.Text = "From  " & Format(myFromDate, "dd-MM-yyyy") & " To " & Format(myToDate, "dd-MM-yyyy")
        If myStoreName <> Nothing Then
            If myStoreName.Length > 0 Then
                lblStore.Text = "store : " & myStoreName
            Else
                lblStore.Text = ""
            End If
        Else
            lblStore.Text = ""
        End If
    End Sub
End Class
