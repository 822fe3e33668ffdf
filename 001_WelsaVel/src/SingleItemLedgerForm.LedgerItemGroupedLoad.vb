' Builds a per-item summary of stock movements for a date range and shows it in the grid. One
' OleDb query sums quantity and free quantity and averages the rate from dis joined to items, for
' each code, flag, flg and pack. Filters are added according to meLoadForParty, the store, party,
' batch and transaction type, and the dispatch code lists. Each returned row is then stamped with
' a serial number, an inward or outward quantity string, the rate and a type label, while TSal,
' Tpur and BAL are accumulated for the footer labels. An empty result is replaced by unbound
' columns and a single "Record Not Found" row.
Imports System.Data.OleDb
Imports System.Windows.Forms.DataVisualization
Imports WavesWhatsApp

Partial Public Class SingleItemLedgerForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' levl is kept in myLevel, and the search target becomes the lName column. Any meLoadForParty
    ''' value other than "dispatch" or "group" takes the general filter branches below.
    ''' </summary>
    Sub loadVoucherOf_Single_ledgerItem_Grouped(ByVal levl As Integer)
        lblSearch.Text = ""
        myLevel = levl
        mySearchVariable = "lName"
        If meLoadForParty Is Nothing Then meLoadForParty = "no"
        align()
        Label10.Text = "Find Text Anywhere:<"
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

        Dim Tpur As Double, TSal As Double
        Dim conSTR As New OleDbConnection
        conSTR.ConnectionString = connectionString
        ' The connection is opened before Try, so only a successful Open reaches the Finally that
        ' closes it. A failing query or Fill still closes the connection.
        conSTR.Open()
        Try
        Dim cmd = New OleDbCommand
        cmd.Connection = conSTR
        lblHedName.Text = "Product Description"
        lblHedBalance.Text = "Avg.Rate"

        ' The empty-string literals and the serno of 0 create the columns that the row loop writes
        ' into and the grid binds to. Flag '1' rows and items marked DELETE or CANCEL are always
        ' excluded. The two ? placeholders take the from and to dates.
        cmd.CommandText = "select '' as colDate,'' as vcn,'' as dType,'' AS colDebit,'' as colCredit,'' as totRec,'' as totIsu, '' as balQty,0 as serno,D.code,D.flag,D.flg,sum(D.qty) as qty,sum(D.free) as free,avg(D.rate) as rate,D.Pack,I.name,i.billname as lname,i.packing as city from dis as D,items as i WHERE D.flag<>'1' AND D.Date>=? AND D.Date<=? and i.code= D.code AND d.mfritem<>'DELETE' and D.mfritem<>'CANCEL' "

        ' A store value of "Y" keeps only flg W and Q. Group mode keeps the sale set (G, R, W) or
        ' the purchase set (P, B, Q), depending on myReportForSalePurchase. Every other case drops
        ' X, V, W and Q.
        If Trim(myStore & String.Empty) = "Y" Then
            cmd.CommandText = cmd.CommandText + " and (d.flg='W' or d.flg='Q') "
        ElseIf (meLoadForParty = "group") Then
            If myReportForSalePurchase = "sale" Then
                cmd.CommandText = cmd.CommandText + " AND (D.flg='G' or D.flg='R' or d.flg='W') "
            Else
                cmd.CommandText = cmd.CommandText + " AND (D.flg='P' or D.flg='B' or d.flg='Q') "
            End If
        Else
            cmd.CommandText = cmd.CommandText + " AND D.flg<>'X' AND D.flg<>'V' and d.flg<>'W' and d.flg<>'Q' "
        End If

        ' OleDb matches ? placeholders by position, not by name. Parameters must therefore be
        ' added in the order their placeholders appear: dates, then party, store, batch and flag.
        cmd.Parameters.AddWithValue("@df", myFromDate)
        cmd.Parameters.AddWithValue("@dt", myToDate)

        ' In group mode the party code is matched against the item's group code, otherwise against
        ' D.codep. A blank or Nothing code adds no condition.
        If (meLoadForParty = "group") Then
            If Trim(myPartyCode & String.Empty).Length > 0 Then
                cmd.CommandText = cmd.CommandText & " AND i.gcode=? "
                cmd.Parameters.AddWithValue("@pcode", myPartyCode)
            End If
        Else
            If Trim(myPartyCode & String.Empty).Length > 0 Then
                cmd.CommandText = cmd.CommandText & " AND D.codep=? "
                cmd.Parameters.AddWithValue("@pcode", myPartyCode)
            End If
        End If

        ' Nothing or "Z" adds no godown filter. A store of "Y" gets both the flg restriction above
        ' and godwon = 'Y'.
        If myStore <> Nothing AndAlso myStore <> "Z" Then
            cmd.CommandText = cmd.CommandText + " and D.godwon =? "
            cmd.Parameters.AddWithValue("@store", myStore)
        End If

        ' The batch filter applies only when batch search is "yes" and a batch value is set.
        If myBatchSearch <> Nothing AndAlso myBatchSearch = "yes" AndAlso myBatch <> Nothing Then
            cmd.CommandText = cmd.CommandText + " and D.batch =? "
            cmd.Parameters.AddWithValue("@batch", myBatch)
        End If

        If myTranType <> Nothing AndAlso myTranType <> String.Empty Then
            cmd.CommandText = cmd.CommandText + " and d.flag=?  "
            cmd.Parameters.AddWithValue("@flag", myTranType)
        End If
        ' The dispatch lists are concatenated straight into IN clauses, so each must already be a
        ' comma-separated list of literals. The party, city, area and route lists are all compared
        ' against d.codep.
        If meLoadForParty = "dispatch" Then
            If myPartyCodeListReport.Length > 0 Then cmd.CommandText = cmd.CommandText & " and d.codep in (" & myPartyCodeListReport & ") "
            If myCityCodeListReport.Length > 0 Then cmd.CommandText = cmd.CommandText & " and d.codep in (" & myCityCodeListReport & ") "
            If myAreaCodeListReport.Length > 0 Then cmd.CommandText = cmd.CommandText & " and d.codep in (" & myAreaCodeListReport & ") "
            If myRoutCodeListReport.Length > 0 Then cmd.CommandText = cmd.CommandText & " and d.codep in (" & myRoutCodeListReport & ") "
            If myMrCodeListReport.Length > 0 Then cmd.CommandText = cmd.CommandText & " and d.mr in (" & myMrCodeListReport & ") "

            If myGroupCodeListReport.Length > 0 Then
                ' Starting the list with "0" keeps the IN clause valid when no item belongs to the
                ' chosen groups. For example, matching items 12 and 15 give "0,12,15".
                Dim myList As String = "0"
                Dim itemRow As DataRow()
                itemRow = itemDt.Select("gcode in(" & myGroupCodeListReport & ")")
                For Each rw As DataRow In itemRow
                    myList = myList & "," & rw("code")
                Next
                cmd.CommandText = cmd.CommandText & " and d.code in (" & myList & ") "
            End If
            If myVoucherList.Length > 0 Then cmd.CommandText = cmd.CommandText & " and d.voucher in (" & myVoucherList & ") "
        End If

        ' One output row per item, transaction flag, flg and pack, ordered by bill name, then
        ' flag, then flg.
        cmd.CommandText = cmd.CommandText + " group by D.code,D.flag,D.flg,D.Pack,i.billname,i.packing,i.name ORDER BY I.BILLname,D.flag,flg"

        Dim da As New OleDbDataAdapter(cmd)
        myDt = New DataTable
        da.Fill(myDt)
        Finally
            conSTR.Close()
        End Try

        ' The totals restart at zero for each load, but BAL is not reset here and keeps
        ' accumulating from its current value.
        TSal = 0
        Tpur = 0


        Dim Pack As Double
        Dim kap As Double
        Dim Sno As Double
        Pack = 1
        kap = 0
        Sno = 1
        For Each row As DataRow In myDt.Rows
            ' serno records the query's order, and the view below sorts on it.
            row("serno") = Sno
            ' A pack that is zero, negative or non-numeric counts as 1, so the divisions below
            ' never divide by zero.
            If Val(row("pack") & String.Empty) > 0 Then
                Pack = Val(row("pack") & String.Empty)
            Else
                Pack = 1
            End If
            ' Flag "5" rows count as inward: they add to Tpur and BAL and fill the debit column.
            ' All other flags count as outward: they add to TSal, subtract from BAL and fill the
            ' credit column. Free quantity counts toward stock either way.
            If Trim(row("flag")) = "5" Then
                '----sale(5)
                kap = row("qty") + row("free")

                Tpur = Tpur + row("qty") + row("free")
                BAL = BAL + row("qty") + row("free")
                row("colCredit") = "-"

                If setting.StockInUnit <> "S" Then

                    If Pack > 0 And setting.StockInUnit <> "S" Then
                        ' Example with kap = 25, Pack = 10 and DeciStock = 2: packsQty = 2.5. "B"
                        ' shows "2.5 : 25", while other modes show "2 : 5" (25 - 2 × 10).
                        Dim packsQty As Double = Math.Round((kap / Pack), setting.DeciStock)

                        If setting.StockInUnit = "B" Then
                            row("colDebit") = IIf(Val(kap) = 0, "-", Val(packsQty) & " : " & Val(kap) & "")
                        Else
                            row("colDebit") = IIf(Val(kap) = 0, "-", Int(kap / Pack) & " : " & Val(kap) - Int(Int(kap / Pack) * Pack) & "")
                        End If
                    Else
                        row("colDebit") = IIf(Val(kap) = 0, "-", Format(kap, "0." & New String("0", setting.DeciStock)))
                    End If
                Else
                    ' With "S" the plain quantity is shown with DeciStock decimals. For example,
                    ' kap = 25 with DeciStock = 2 gives "25.00", and zero shows "-".
                    row("colDebit") = IIf(Val(kap) = 0, "-", Format(kap, "0." & New String("0", setting.DeciStock)))
                End If

            Else
                ' Mirrors the inward branch, but writes to the credit column and subtracts from
                ' BAL.
                kap = row("qty") + row("free")
                row("colDebit") = "-"
                TSal = TSal + row("qty") + row("free")
                BAL = BAL - row("qty") - row("free")

                If setting.StockInUnit <> "S" Then
                    If Pack > 0 And setting.StockInUnit <> "S" Then
                        Dim packsQty As Double = Math.Round((kap / Pack), setting.DeciStock)

                        If setting.StockInUnit = "B" Then
                            row("colCredit") = IIf(Val(kap) = 0, "-", Val(packsQty) & " : " & Val(kap) & "")
                        Else
                            ' Same pack split as the inward case: kap = 25 and Pack = 10 give "2 :
                            ' 5".
                            row("colCredit") = IIf(Val(kap) = 0, "-", Int(kap / Pack) & " : " & Val(kap) - Int(Int(kap / Pack) * Pack) & "")
                        End If
                    Else
                        row("colCredit") = IIf(Val(kap) = 0, "-", Format(kap, "0." & New String("0", setting.DeciStock)))
                    End If
                Else
                    row("colCredit") = IIf(Val(kap) = 0, "-", Format(kap, "0." & New String("0", setting.DeciStock)))
                End If
            End If

            ' balQty carries the averaged rate under the "Avg.Rate" header, formatted with
            ' DeciStock decimals.
            row("balQty") = Format(row("rate"), "0." & New String("0", setting.DeciStock))

            ' For flag "5", flg P reads "Purc". For other flags, S reads "Sale" and P reads "P/R".
            ' Any flg not listed gives an empty label.
            If row("flag") = "5" Then
                row("Dtype") = IIf(row("flg") = "R", "S/R", IIf(row("flg") = "P", "Purc", IIf(row("flg") = "R", "S/R", IIf(row("flg") = "B", "P/R", IIf(row("flg") = "W", "S/RW", IIf(row("flg") = "Q", "P/RW", IIf(row("flg") = "O", "R/I", IIf(row("flg") = "C", "R/R", IIf(row("flg") = "L", "O/I", IIf(row("flg") = "D", "O/R", ""))))))))))
            Else
                row("Dtype") = IIf(row("flg") = "S", "Sale", IIf(row("flg") = "P", "P/R", IIf(row("flg") = "R", "S/R", IIf(row("flg") = "B", "P/R", IIf(row("flg") = "W", "S/RW", IIf(row("flg") = "Q", "P/RW", IIf(row("flg") = "O", "R/I", IIf(row("flg") = "C", "R/R", IIf(row("flg") = "L", "O/I", IIf(row("flg") = "D", "O/R", ""))))))))))
            End If

            Sno = Sno + 1
        Next
        Dim myView As DataView = New DataView
        myView = New DataView(myDt, "", "serno", DataViewRowState.CurrentRows)
        If myView.Count > 0 Then
            DGV.DataSource = myView
            SetDefaultsControlStates()
            ' silItemIndex restores the previous position. When the grid has exactly that many
            ' rows, the last row is selected. When it has more, row silItemIndex is selected;
            ' otherwise row 0 is. For example, silItemIndex = 10 with 20 rows selects row 10 and
            ' scrolls so row 7 is first on screen.
            If DGV.Rows.Count = silItemIndex Then
                DGV.CurrentCell = DGV.Rows(silItemIndex - 1).Cells("lname")
                DGV.FirstDisplayedScrollingRowIndex = IIf(silItemIndex > 3, silItemIndex - 3, 0)
            ElseIf DGV.Rows.Count >= silItemIndex Then
                DGV.CurrentCell = DGV.Rows(silItemIndex).Cells("lname")
                DGV.FirstDisplayedScrollingRowIndex = IIf(silItemIndex > 3, silItemIndex - 3, 0)
            Else
                DGV.CurrentCell = DGV.Rows(0).Cells("lname")
            End If
            ' Calling the handler directly lets the code that reacts to selection run for the
            ' position set here.
            DGV_SelectionChanged(DGV, New System.EventArgs())
            Label7.Text = ">" & " " & DGV.Rows.Count
        Else
            ' The empty case rebuilds unbound columns with the same names as the bound ones, so
            ' code that addresses cells by name still finds them. The placeholder row carries
            ' voucher "not".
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
            Dim dr As DataGridViewRow = DGV.Rows(DGV.Rows.Count - 1)
            dr.Cells("colDate").Value = ""
            dr.Cells("vcn").Value = ""
            dr.Cells("city").Value = ""
            dr.Cells("dtype").Value = ""
            dr.Cells("colDebit").Value = ""
            dr.Cells("colCredit").Value = ""
            dr.Cells("balqty").Value = ""
            dr.Cells("totrec").Value = ""
            dr.Cells("totisu").Value = ""
            dr.Cells("totisu").Value = ""
            dr.Cells("lname").Value = "Record Not Found"
            dr.Cells("voucher").Value = "not"
            dr.Cells("flg").Value = ""
            dr.Cells("flag").Value = ""
        End If
        ' Balance = opening + inward − outward. For example, myOpe = 100, Tpur = 40 and TSal = 15
        ' give 125, shown with DeciStock decimals.
        lblOpening.Text = Format(myOpe, "0." & New String("0", Val(setting.DeciStock)))

        lblTotalSale.Text = Format(TSal, "0." & New String("0", Val(setting.DeciStock)))
        lblTotalPurchase.Text = Format(Tpur, "0." & New String("0", Val(setting.DeciStock)))
        lblBalance.Text = Format(myOpe + Tpur - TSal, "0." & New String("0", setting.DeciStock))
        ' The short company name is added in parentheses only when it is not empty.
        lblComp.Text = compname & IIf(compshort.Length > 0, " (" & compshort & ")", "")
        lblPeriod.Text = "From  " & Format(myFromDate, "dd-MM-yyyy") & " To " & Format(myToDate, "dd-MM-yyyy")
        ' The store label is shown only when a non-empty store name is set, and is cleared
        ' otherwise.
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
