' Builds a grouped stock summary for the ledger grid. One query totals quantity and free units
' from dis joined to items for the chosen period and filters. A loop then folds the grouped rows
' into one row per item code, with inward and outward figures and a running balance. The result is
' bound to DGV through a DataView sorted by serno, or a "Record Not Found" placeholder row is
' shown, and the header labels receive the totals. The method reads form-level state set
' beforehand (myFromDate, myToDate, myStore, myPartyCode, myOpe, silItemIndex) and writes the
' shared myDt and BAL fields.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Windows.Forms.DataVisualization.Charting
Imports MaterialSkin
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports Microsoft.VisualBasic.ApplicationServices
Imports WavesControlsLib

Partial Public Class SingleItemLedgerForm
    Inherits System.Windows.Forms.Form

    ''flag for all, sales trans, purc trans

    Public Sub loadVoucherOf_Single_ledgerItem_Grouped_FROZEN(ByVal levl As Integer)
        ' levl is stored in myLevel, and the search field is set to lName, the alias of the item
        ' bill name in the query below; meLoadForParty defaults to "no" so the later comparison on
        ' it has a value.
        lblSearch.Text = ""
        myLevel = levl
        mySearchVariable = "lName"
        If meLoadForParty Is Nothing Then
            meLoadForParty = "no"
        End If
        align()


        Label10.Text = "Find Text Anywhere:<"
        With DGV
            .Left = 5
            .Top = 100
            .Width = Me.Width
            .RowTemplate.Height = 28
            If meLoadForParty = "dispatch" Then
                lblTitle.Text = "DISPATCH SUMMARY"
            Else
                lblTitle.Text = myItemName
            End If
        End With

        Dim dt As DataTable
        Dim da As OleDbDataAdapter
        Dim con As New OleDbConnection
        con.ConnectionString = connectionString
        con.Open()

        Dim cmd As New OleDbCommand
        cmd.Connection = con

        Dim a As Double
        Dim b As Double


        lblHedName.Text = "Product Description"
        lblHedBalance.Text = "Closing"

        ' The empty placeholder columns (colDate, colDebit, balQty and the rest) are filled by the
        ' loop below. Grouping by code, flag, flg and pack lets one item yield several grouped
        ' rows. Rows with flag '1' and items marked DELETE or CANCEL are excluded.
        cmd.CommandText = "select '' as colDate,'' as vcn,'' as dType,'' AS colDebit,'' as colCredit,'' as totRec,'' as totIsu, '' as balQty,0 as serno,D.code,D.flag,D.flg," _
            & "sum(D.qty) as qty,sum(D.free) as free,avg(D.rate) as rate,D.Pack,i.billname as lname,i.packing as city " _
            & "from dis as D,items as i WHERE D.flag<>'1' AND D.Date>=? AND D.Date<=? and i.code= D.code AND d.mfritem<>'DELETE' and D.mfritem<>'CANCEL' "


        ' A myStore of "Y" keeps only flg W and Q; any other value keeps every flg except X, V, W
        ' and Q.
        If Trim(myStore & String.Empty) = "Y" Then
            cmd.CommandText = cmd.CommandText + " and (d.flg='W' or d.flg='Q') "
        Else
            cmd.CommandText = cmd.CommandText + " AND D.flg<>'X' AND D.flg<>'V' and d.flg<>'W' and d.flg<>'Q' "
        End If

        ' OleDb binds ? placeholders by position, so parameters must be added in the same order as
        ' their ? in the text; each later filter appends its text and its parameter together to
        ' keep that order.
        cmd.Parameters.AddWithValue("@df", myFromDate)
        cmd.Parameters.AddWithValue("@dt", myToDate)

        If Trim(myPartyCode & String.Empty).Length > 0 Then
            cmd.CommandText = cmd.CommandText & " AND D.codep=? "
            cmd.Parameters.AddWithValue("@codep", myPartyCode)
        End If

        ' Any set store code other than "Z" adds a godown filter on that code; "Z" or an unset
        ' store leaves all godowns in.
        If myStore <> Nothing Then
            If myStore <> "Z" Then
                cmd.CommandText = cmd.CommandText + " and D.godwon =? "
                cmd.Parameters.AddWithValue("@godwon", myStore)
            End If
        End If

        ' The batch filter applies only when myBatchSearch is "yes" and myBatch is set.
        If myBatchSearch <> Nothing Then
            If myBatchSearch = "yes" Then
                If Not myBatch Is Nothing Then
                    cmd.CommandText = cmd.CommandText + " and D.batch =? "
                    cmd.Parameters.AddWithValue("@batch", myBatch)
                End If
            End If
        End If

        If myTranType <> Nothing Then
            If myTranType <> String.Empty Then
                cmd.CommandText = cmd.CommandText & " and d.flag=?  "
                cmd.Parameters.AddWithValue("@flag", myTranType)
            End If
        End If

        ' The loop merges consecutive rows with equal code, so this ordering decides which grouped
        ' rows are folded into one output row.
        cmd.CommandText = cmd.CommandText + " group by D.code,D.flag,D.flg,D.Pack,i.billname,i.packing ORDER BY I.BILLname,D.flag,flg"

        da = New OleDbDataAdapter(cmd)
        myDt = New DataTable
        dt = New DataTable
        da.Fill(dt)
        con.Close()

        ' a accumulates outward qty plus free and b inward qty plus free, across all items.
        a = 0
        b = 0
        Dim p As Double = 1
        Dim tmpt As Double = 0
        ' myDt takes dt's columns but no rows; a row is added only when the item code changes.
        myDt = dt.Clone
        Dim ser As Double = 1
        Dim oldname As Double = 0
        For Each drr As DataRow In dt.Rows
            ' A new code imports the current row and resets BAL; a row repeating the previous code
            ' updates that last output row instead. The imported row keeps its own flag and flg,
            ' so Dtype below comes from the first grouped row of each code.
            If oldname <> drr.Item("code") Then
                myDt.ImportRow(drr)
                BAL = 0
            End If

            Dim dr As DataRow = myDt.Rows(myDt.Rows.Count - 1)
            ' serno is overwritten on each merge, so an output row carries the counter of its last
            ' source row.
            dr("serno") = ser

            ' p falls back to 1 when pack is empty, zero or negative, so the case division below
            ' has a positive divisor.
            If Val(drr.Item("pack") & String.Empty) > 0 Then
                p = Val(drr.Item("pack") & String.Empty)
            Else
                p = 1
            End If
            ' Flag 5 counts as inward: it is added to b and BAL and shown in colDebit, while every
            ' other flag is outward in colCredit. A later group of the same code overwrites that
            ' cell, but BAL sums them all.
            If Trim(drr.Item("flag")) = "5" Then
                tmpt = drr.Item("qty") + drr.Item("free")
                b = b + drr.Item("qty") + drr.Item("free")
                BAL = BAL + drr.Item("qty") + drr.Item("free")

                ' With StockInUnit "S" the quantity is a plain number with DeciStock decimals.
                ' With "B" it shows rounded cases and total units: 25 units at pack 12 with
                ' DeciStock 2 gives "2.08 : 25". Any other setting gives whole cases and loose
                ' units, "2 : 1" (25 - 2*12). A zero quantity shows "-".
                If setupmodule.Setting.StockInUnit <> "S" Then

                    If p > 0 And setupmodule.Setting.StockInUnit <> "S" Then

                        Dim tmpCasRat = Math.Round(tmpt / p, setupmodule.Setting.DeciStock)
                        If setupmodule.Setting.StockInUnit = "B" Then

                            dr("colDebit") = IIf(Val(tmpt) = 0, "-", Val(tmpCasRat) & " : " & Val(tmpt) & "")
                        Else
                            dr("colDebit") = IIf(Val(tmpt) = 0, "-", Int(Val(tmpCasRat)) & " : " & Val(tmpt) - Int(Int(tmpCasRat) * p) & "")
                        End If
                    Else
                        dr("colDebit") = IIf(Val(tmpt) = 0, "-", Format(tmpt, "0." & StrDup(setupmodule.Setting.DeciStock, "0")))
                    End If
                Else
                    dr("colDebit") = IIf(Val(tmpt) = 0, "-", Format(tmpt, "0." & StrDup(setupmodule.Setting.DeciStock, "0")))
                End If
            Else
                tmpt = drr.Item("qty") + drr.Item("free")
                a = a + drr.Item("qty") + drr.Item("free")
                BAL = BAL - drr.Item("qty") - drr.Item("free")
                If setupmodule.Setting.StockInUnit <> "S" Then

                    If p > 0 And setupmodule.Setting.StockInUnit <> "S" Then

                        Dim tmpCasRat = Math.Round(tmpt / p, setupmodule.Setting.DeciStock)
                        If setupmodule.Setting.StockInUnit = "B" Then

                            dr("colCredit") = IIf(Val(tmpt) = 0, "-", Val(tmpCasRat) & " : " & Val(tmpt) & "")
                        Else
                            dr("colCredit") = IIf(Val(tmpt) = 0, "-", Int(Val(tmpCasRat)) & " : " & Val(tmpt) - Int(Int(tmpCasRat) * p) & "")
                        End If
                    Else
                        dr("colCredit") = IIf(Val(tmpt) = 0, "-", Format(tmpt, "0." & StrDup(setupmodule.Setting.DeciStock, "0")))
                    End If
                Else
                    dr("colCredit") = IIf(Val(tmpt) = 0, "-", Format(tmpt, "0." & StrDup(setupmodule.Setting.DeciStock, "0")))
                End If
            End If
            ' After the last grouped row of a code, balQty holds that item's inward minus outward
            ' for the period.
            dr("balQty") = Format(BAL, "0." & StrDup(setupmodule.Setting.DeciStock, "0"))

            ' Dtype maps flg to short labels; the inward list maps P to Purc, the outward list
            ' maps S to Sale and P to P/R, and an unmatched flg leaves it blank.
            If dr("flag") = "5" Then
                dr("Dtype") = IIf(dr("flg") = "R", "S/R", IIf(dr("flg") = "P", "Purc", IIf(dr("flg") = "R", "S/R", IIf(dr("flg") = "B", "P/R", IIf(dr("flg") = "W", "S/RW", IIf(dr("flg") = "Q", "P/RW", IIf(dr("flg") = "O", "R/I", IIf(dr("flg") = "C", "R/R", IIf(dr("flg") = "L", "O/I", IIf(dr("flg") = "D", "O/R", ""))))))))))
            Else
                dr("Dtype") = IIf(dr("flg") = "S", "Sale", IIf(dr("flg") = "P", "P/R", IIf(dr("flg") = "R", "S/R", IIf(dr("flg") = "B", "P/R", IIf(dr("flg") = "W", "S/RW", IIf(dr("flg") = "Q", "P/RW", IIf(dr("flg") = "O", "R/I", IIf(dr("flg") = "C", "R/R", IIf(dr("flg") = "L", "O/I", IIf(dr("flg") = "D", "O/R", ""))))))))))
            End If

            oldname = drr.Item("code")
            ser = ser + 1
        Next

        Dim bsView = New DataView
        bsView = New DataView(myDt, "", "serno", DataViewRowState.CurrentRows)


        If bsView.Count > 0 Then
            DGV.DataSource = bsView
            Call SetDefaultsControlStates()

            ' The previous selection at silItemIndex is restored. If it equals the row count, the
            ' last row is chosen; if the grid has more rows, that index is used; otherwise row 0.
            ' The grid scrolls so the selection sits up to three rows below the top.
            If DGV.Rows.Count = silItemIndex Then
                DGV.CurrentCell = DGV.Rows(silItemIndex - 1).Cells("lname")
                DGV.FirstDisplayedScrollingRowIndex = IIf(silItemIndex > 3, silItemIndex - 3, 0)
            ElseIf DGV.Rows.Count >= silItemIndex Then
                DGV.CurrentCell = DGV.Rows(silItemIndex).Cells("lname")
                DGV.FirstDisplayedScrollingRowIndex = IIf(silItemIndex > 3, silItemIndex - 3, 0)
            Else
                DGV.CurrentCell = DGV.Rows(0).Cells("lname")
            End If
            DGV_SelectionChanged(DGV, New EventArgs)
            Label7.Text = "> " & DGV.Rows.Count
        Else
            ' With no matching rows the grid gets unbound columns and one placeholder row reading
            ' "Record Not Found", with voucher set to "not".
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


            Call SetDefaultsControlStates()
            DGV.Rows.Add()
            With DGV.Rows(DGV.Rows.Count - 1)
                .Cells("colDate").Value = ""
                .Cells("vcn").Value = ""
                .Cells("city").Value = ""
                .Cells("dtype").Value = ""
                .Cells("colDebit").Value = ""
                .Cells("colCredit").Value = ""
                .Cells("balqty").Value = ""
                .Cells("totrec").Value = ""
                .Cells("totisu").Value = ""
                .Cells("totisu").Value = ""
                .Cells("lname").Value = "Record Not Found"
                .Cells("voucher").Value = "not"
                .Cells("flg").Value = ""
                .Cells("flag").Value = ""
            End With
        End If

        ' The balance is opening plus inward minus outward: opening 10, inward 30 and outward 15
        ' give 25.
        lblOpening.Text = Format((myOpe), "0." & StrDup(CInt(Val(setupmodule.Setting.DeciStock)), "0"))
        lblTotalSale.Text = Format(a, "0." & StrDup(CInt(Val(setupmodule.Setting.DeciStock)), "0"))
        lblTotalPurchase.Text = Format(b, "0." & StrDup(CInt(Val(setupmodule.Setting.DeciStock)), "0"))
        lblBalance.Text = Format((myOpe + b - a), "0." & StrDup(setupmodule.Setting.DeciStock, "0"))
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
