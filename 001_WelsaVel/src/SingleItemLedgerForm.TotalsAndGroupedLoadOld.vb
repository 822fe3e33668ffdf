' Builds a grouped item movement summary for the SingleItemLedgerForm grid from the dis and items
' tables over a date range, and fills the total labels.
' loadVoucherOf_Single_ledgerItem_Grouped_OLD builds a parameterized OleDb query from the form's
' state fields: dates, party, store, batch and transaction type. In "dispatch" mode it also
' appends IN lists that ToSqlInList builds from comma-separated filter strings. It fills myDt,
' adds one grid row per group and sets the labels. get_Totals recomputes the sale and purchase
' labels from a DataView on its own, netting returns, which the loader's own totals do not.
Imports System.Data.OleDb

Partial Public Class SingleItemLedgerForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Turns a comma-separated string into a SQL IN body. Each token is trimmed. A quoted token is
    ''' unquoted, its doubled quotes are collapsed and then re-doubled. A plain number passes
    ''' through bare. Anything else is quoted with its quotes doubled. Example: "12, 'A''B', x'y"
    ''' gives 12,'A''B','x''y'. An empty token becomes ''.
    ''' </summary>
    Private Shared Function ToSqlInList(ByVal list As String) As String
        Dim items As New System.Collections.Generic.List(Of String)
        For Each part As String In list.Split(","c)
            Dim token As String = part.Trim()
            Dim number As Decimal
            ' The Length > 1 test keeps a lone "'" from counting as both the opening and the
            ' closing quote, so it is quoted and escaped instead.
            If token.Length > 1 AndAlso token.StartsWith("'") AndAlso token.EndsWith("'") Then
                items.Add("'" & token.Substring(1, token.Length - 2).Replace("''", "'").Replace("'", "''") & "'")
            ElseIf Decimal.TryParse(token, System.Globalization.NumberStyles.AllowLeadingSign Or System.Globalization.NumberStyles.AllowDecimalPoint, System.Globalization.CultureInfo.InvariantCulture, number) Then
                items.Add(token)
            Else
                items.Add("'" & token.Replace("'", "''") & "'")
            End If
        Next
        Return String.Join(",", items)
    End Function
    ''' <summary>
    ''' Sums qty plus free by type. Flag 5 rows go to sale returns (flg R) or purchases; flag 9 rows
    ''' go to purchase returns (flg B) or sales; other flags are ignored. Example: a sale row with
    ''' 10 qty and 2 free plus an R row with 3 gives "(12-3) = 9.00" when DeciStock is 2.
    ''' </summary>
    Private Sub get_Totals(ByVal dv As DataView)
        Dim sale As Double = 0
        Dim purc As Double = 0
        Dim returid As Double = 0
        Dim purcreturid As Double = 0

        For i As Double = 0 To dv.Count - 1
            Dim dr As DataRowView = dv(i)
            If dr.Item("flag") = "5" Then
                If dr.Item("flg") = "R" Then
                    returid = returid + dr.Item("qty") + dr.Item("free")
                Else
                    purc = purc + dr.Item("qty") + dr.Item("free")
                End If
            ElseIf dr.Item("flag") = "9" Then
                If dr.Item("flg") = "B" Then
                    purcreturid = purcreturid + dr.Item("qty") + dr.Item("free")
                Else
                    sale = sale + dr.Item("qty") + dr.Item("free")
                End If
            End If
        Next
        lblTotalSale.Text = "(" & sale & "-" & returid & ") = " & Format(sale - returid, "0." & New String("0", Val(Setting.DeciStock)))
        lblTotalPurchase.Text = "(" & purc & "-" & purcreturid & ") = " & Format(purc - purcreturid, "0." & New String("0", Val(Setting.DeciStock)))
        ' While the search label has text, opening and balance show "-". Otherwise balance is
        ' myOpe plus net purchases minus net sales.
        If lblSearch.Text.Trim.Length > 0 Then
            lblOpening.Text = "-"
            lblBalance.Text = "-"
        Else
            lblOpening.Text = Format(myOpe, "0." & New String("0", Val(Setting.DeciStock)))
            lblBalance.Text = Format(myOpe + (purc - purcreturid) - (sale - returid), "0." & New String("0", Setting.DeciStock))
        End If

    End Sub
    ''' <summary>
    ''' Resets the search state and lays out the grid. It then queries grouped movements, appends a
    ''' row per group, restores the selected row and sets the summary labels from totals gathered in
    ''' the same loop.
    ''' </summary>
    Public Sub loadVoucherOf_Single_ledgerItem_Grouped_OLD(ByVal levl As Integer)
        lblSearch.Text = ""
        myLevel = levl
        mySearchVariable = "colName"
        Label10.Text = "Find Name  :["
        ' A Nothing mode is defaulted to "no" so the later "dispatch" comparisons always have a
        ' value.
        If meLoadForParty Is Nothing Then meLoadForParty = "no"
        SetDefaultsControlStates()
        align()
        With DGV
            .Left = 5
            .Top = 100
            .Width = Width
            .RowTemplate.Height = 28
        End With
        If meLoadForParty = "dispatch" Then
            lblTitle.Text = "DISPATCH SUMMARY"
        Else
            lblTitle.Text = myItemName
        End If
        Dim db As New OleDbConnection
        db.ConnectionString = CompanyModule.connectionString
        db.Open()

        Dim cmd As New OleDbCommand
        cmd.Connection = db

        lblHedName.Text = "Product Description"
        lblHedBalance.Text = "Avg.Rate"
        ' Joins dis to items on code and drops flag '1' rows and rows whose mfritem is DELETE or
        ' CANCEL. Quantities and free are summed, rate is averaged, and balQty is a constant 0.
        cmd.CommandText = "select 0 as balQty,D.code,D.flag,D.flg,sum(D.qty) as qty,sum(D.free) as free,avg(D.rate) as rate,D.Pack,i.billname as lname,i.packing as city from dis as D,items as i WHERE D.flag<>'1' AND D.Date>=? AND D.Date<=? and i.code= D.code AND d.mfritem<>'DELETE' and D.mfritem<>'CANCEL' "

        ' Store "Y" keeps only W and Q movements; any other value excludes X, V, W and Q.
        If Trim(myStore & String.Empty) = "Y" Then
            cmd.CommandText = cmd.CommandText & " and (d.flg='W' or d.flg='Q') "
        Else
            cmd.CommandText = cmd.CommandText & " AND D.flg<>'X' AND D.flg<>'V' and d.flg<>'W' and d.flg<>'Q' "
        End If
        ' OleDb placeholders are positional, so parameters must be added in the order their ?
        ' appear. The two dates match the base query, and each later condition appends its text
        ' and its parameter together to keep that order.
        cmd.Parameters.AddWithValue("@df", myFromDate)
        cmd.Parameters.AddWithValue("@dt", myToDate)
        If Trim(myPartyCode & String.Empty).Length > 0 Then
            cmd.CommandText = cmd.CommandText & " AND D.codep=? "
            cmd.Parameters.AddWithValue("@codep", myPartyCode)
        End If
        ' Any non-empty store other than "Z", including "Y", also filters on godwon.
        If myStore <> Nothing AndAlso myStore <> "Z" Then
            cmd.CommandText = cmd.CommandText & " and D.godwon =? "
            cmd.Parameters.AddWithValue("@godwon", myStore)
        End If
        If myBatchSearch <> Nothing AndAlso myBatchSearch = "yes" AndAlso myBatch <> Nothing Then
            cmd.CommandText = cmd.CommandText & " and D.batch =? "
            cmd.Parameters.AddWithValue("@batch", myBatch)
        End If
        If myTranType <> Nothing AndAlso myTranType <> String.Empty Then
            cmd.CommandText = cmd.CommandText & " and d.flag=?  "
            cmd.Parameters.AddWithValue("@flag", myTranType)
        End If

        Dim myGroupCodeList As String, PartyDr() As DataRow, i As Integer, myPd As DataRow
        ' Dispatch filters are spliced into the text through ToSqlInList, not passed as
        ' parameters. Each non-empty list adds its own AND, so a party must appear in every
        ' non-empty codep list.
        If meLoadForParty = "dispatch" Then

            If myPartyCodeListReport.Length > 0 Then
                cmd.CommandText = cmd.CommandText & " and d.codep in (" & ToSqlInList(myPartyCodeListReport) & ") "
            End If
            If myCityCodeListReport.Length > 0 Then
                cmd.CommandText = cmd.CommandText & " and d.codep in (" & ToSqlInList(myCityCodeListReport) & ") "
            End If
            If myAreaCodeListReport.Length > 0 Then
                cmd.CommandText = cmd.CommandText & " and d.codep in (" & ToSqlInList(myAreaCodeListReport) & ") "
            End If
            If myRoutCodeListReport.Length > 0 Then
                cmd.CommandText = cmd.CommandText & " and d.codep in (" & ToSqlInList(myRoutCodeListReport) & ") "
            End If
            If myMrCodeListReport.Length > 0 Then
                cmd.CommandText = cmd.CommandText & " and d.mr in (" & ToSqlInList(myMrCodeListReport) & ") "
            End If
            ' Collects from itemDt the codes of items whose gcode is in the group list. The list
            ' is seeded with "0" so the IN clause is never empty. Example: group 3 holding items
            ' 101 and 102 gives "0,101,102".
            If myGroupCodeListReport.Length > 0 Then
                myGroupCodeList = "0"
                PartyDr = itemDt.Select("gcode in(" & ToSqlInList(myGroupCodeListReport) & ")")
                For i = 0 To PartyDr.Length - 1
                    myPd = PartyDr(i)
                    myGroupCodeList = myGroupCodeList & "," & myPd.Item("code")
                Next
                cmd.CommandText = cmd.CommandText & " and d.code in (" & ToSqlInList(myGroupCodeList) & ") "
            End If
            If myVoucherList.Length > 0 Then
                cmd.CommandText = cmd.CommandText & " and d.voucher in (" & ToSqlInList(myVoucherList) & ") "
            End If
        End If

        ' Grouping keeps separate rows per flag, flg and pack of an item. The ordering puts each
        ' item's rows together, by name, then flag, then flg.
        cmd.CommandText = cmd.CommandText & " group by D.code,D.flag,D.flg,D.Pack,i.billname,i.packing ORDER BY I.BILLname,D.flag,flg"

        Dim da = New OleDbDataAdapter(cmd)
        myDt = New DataTable
        da.Fill(myDt)
        db.Close()

        ' tranPur accumulates flag 5 rows and tranQty every other row; both feed the labels after
        ' the loop.
        Dim tranQty As Double = 0, tranPur As Double = 0, myPack As Double = 1


        Dim creditQty As Double = 0


        For Each dr1 As DataRow In myDt.Rows


            If Val(dr1("pack") & String.Empty) > 0 Then
                myPack = Val(dr1("pack") & String.Empty)
            Else
                myPack = 1
            End If


            myPack = dr1("pack")
            DGV.Rows.Add()
            With DGV.Rows(DGV.Rows.Count - 1)
                .Cells("colPcode1").Value = dr1("code")
                .Cells("colName").Value = dr1("lname").ToString
                .Cells("colCity").Value = dr1("city").ToString


                ' Flag 5 rows fill the debit column and add to BAL; all other rows fill credit and
                ' subtract. BAL is not reset in this method, so it carries on from its earlier
                ' value.
                If dr1("flag") = "5" Then
                    creditQty = dr1("qty") + dr1("free")
                    tranPur = tranPur + dr1("qty") + dr1("free")
                    BAL = BAL + dr1("qty") + dr1("free")
                    .Cells("colCredit").Value = "-"
                    ' Unit "S", or a pack that is not positive, shows the plain formatted
                    ' quantity. "B" shows boxes : total; other units show boxes : remainder.
                    ' Example with pack 12 and quantity 30: "B" gives "2 : 30", others give "2 :
                    ' 6". A zero quantity shows "-".
                    If Setting.StockInUnit <> "S" Then
                        If myPack > 0 And Setting.StockInUnit <> "S" Then
                            If Setting.StockInUnit = "B" Then
                                .Cells("colDebit").Value = IIf(Val(creditQty) = 0, "-", Val(creditQty \ myPack) & " : " & Val(creditQty) & "")
                            Else
                                .Cells("colDebit").Value = IIf(Val(creditQty) = 0, "-", Int(Val(creditQty \ myPack)) & " : " & Val(creditQty) - Int(Int(creditQty \ myPack) * myPack) & "")
                            End If
                        Else
                            .Cells("colDebit").Value = IIf(Val(creditQty) = 0, "-", Format(creditQty, "0." & New String("0", Setting.DeciStock)))
                        End If
                    Else
                        .Cells("colDebit").Value = IIf(Val(creditQty) = 0, "-", Format(creditQty, "0." & New String("0", Setting.DeciStock)))
                    End If

                Else
                    creditQty = dr1("qty") + dr1("free")
                    .Cells("colDebit").Value = "-"
                    tranQty = tranQty + dr1("qty") + dr1("free")
                    BAL = BAL - dr1("qty") - dr1("free")

                    If Setting.StockInUnit <> "S" Then
                        If myPack > 0 And Setting.StockInUnit <> "S" Then
                            If Setting.StockInUnit = "B" Then
                                .Cells("colCredit").Value = IIf(Val(creditQty) = 0, "-", Val(creditQty \ myPack) & " : " & Val(creditQty) & "")
                            Else
                                .Cells("colCredit").Value = IIf(Val(creditQty) = 0, "-", Int(Val(creditQty \ myPack)) & " : " & Val(creditQty) - Int(Int(creditQty \ myPack) * myPack) & "")
                            End If
                        Else
                            .Cells("colCredit").Value = IIf(Val(creditQty) = 0, "-", Format(creditQty, "0." & New String("0", Setting.DeciStock)))
                        End If
                    Else
                        .Cells("colCredit").Value = IIf(Val(creditQty) = 0, "-", Format(creditQty, "0." & New String("0", Setting.DeciStock)))
                    End If
                End If
                ' The balance column holds the average rate, which is why its header was set to
                ' Avg.Rate.
                .Cells("colBal").Value = Format(dr1("rate"), "0." & New String("0", Setting.DeciStock))
                If dr1("flag") = "5" Then
                    ' The flg code is mapped to a type label that depends on the flag: under flag
                    ' 5, P is Purc, while under other flags S is Sale and P is P/R. An unmatched
                    ' code gives an empty label.
                    .Cells("dtype").Value = IIf(dr1("flg") = "R", "S/R", IIf(dr1("flg") = "P", "Purc", IIf(dr1("flg") = "R", "S/R", IIf(dr1("flg") = "B", "P/R", IIf(dr1("flg") = "W", "S/RW", IIf(dr1("flg") = "Q", "P/RW", IIf(dr1("flg") = "O", "R/I", IIf(dr1("flg") = "C", "R/R", IIf(dr1("flg") = "L", "O/I", IIf(dr1("flg") = "D", "O/R", ""))))))))))

                Else

                    .Cells("dtype").Value = IIf(dr1("flg") = "S", "Sale", IIf(dr1("flg") = "P", "P/R", IIf(dr1("flg") = "R", "S/R", IIf(dr1("flg") = "B", "P/R", IIf(dr1("flg") = "W", "S/RW", IIf(dr1("flg") = "Q", "P/RW", IIf(dr1("flg") = "O", "R/I", IIf(dr1("flg") = "C", "R/R", IIf(dr1("flg") = "L", "O/I", IIf(dr1("flg") = "D", "O/R", ""))))))))))

                End If

            End With
        Next
        ' Restores the earlier selection. When the row count equals silItemIndex, the last row is
        ' chosen; with more rows, the row at that index; otherwise the first row. Scrolling keeps
        ' up to three rows above it, so index 10 shows row 7 first. The handler is then called
        ' directly to refresh what depends on the selection.
        If DGV.RowCount > 0 Then
            If DGV.Rows.Count = silItemIndex Then
                DGV.CurrentCell = DGV.Rows(silItemIndex - 1).Cells("colname")
                DGV.FirstDisplayedScrollingRowIndex = IIf(silItemIndex > 3, silItemIndex - 3, 0)
            ElseIf DGV.Rows.Count >= silItemIndex Then
                DGV.CurrentCell = DGV.Rows(silItemIndex).Cells("colname")
                DGV.FirstDisplayedScrollingRowIndex = IIf(silItemIndex > 3, silItemIndex - 3, 0)
            Else
                DGV.CurrentCell = DGV.Rows(0).Cells("colname")
            End If
            DGV_SelectionChanged(DGV, New EventArgs)
            lblCount.Text = DGV.Rows.Count
        End If

        ' These totals do not net out returns and ignore the search text. Balance is myOpe plus
        ' tranPur minus tranQty.
        lblOpening.Text = Format(myOpe, "0." & New String("0", Val(Setting.DeciStock)))
        lblTotalSale.Text = Format(tranQty, "0." & New String("0", Val(Setting.DeciStock)))
        lblTotalPurchase.Text = Format(tranPur, "0." & New String("0", Val(Setting.DeciStock)))
        lblBalance.Text = Format(myOpe + tranPur - tranQty, "0." & New String("0", Setting.DeciStock))
        ' The short company name is appended in parentheses only when it is non-empty.
        lblComp.Text = compname & IIf(compshort.Length > 0, " (" & compshort & ")", "")
        lblPeriod.Text = "From  " & Format(myFromDate, "dd-MM-yyyy") & " To " & Format(myToDate, "dd-MM-yyyy")
        ' A store name that is Nothing or empty leaves the store label blank.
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
