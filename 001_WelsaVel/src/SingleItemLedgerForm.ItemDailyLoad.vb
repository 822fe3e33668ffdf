' Builds a day-by-day stock movement ledger for one item and shows it in the DGV grid. A single
' OleDb query reads the item's rows from dis for the daily date range. It narrows them by store,
' party or group, batch and transaction type, and sums quantity and free quantity per date, flag,
' flg and pack. Those rows are folded into the form-level myDt table, one row per date, with
' purchase, purchase-return, sale and sale-return columns. An optional opening row comes first,
' and a running balance is carried forward from the opening value in BAL. The grid is then rebuilt
' from myDt, with quantities shown as plain decimals or as pack and unit pairs according to
' Setting.StockInUnit. The previous selection is restored from silItemIndex and the header labels
' are filled.
Imports System.Data.OleDb
Imports WavesControlsLib
Imports System.Runtime.InteropServices
Imports System.Math
Imports MaterialSkin
Imports MaterialSkin.Controls
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Partial Public Class SingleItemLedgerForm
    Inherits Form

    ''' <summary>
    ''' Rebuilds the grid and labels from scratch on every call, reading the item, date range,
    ''' store, party, batch and transaction filters from form-level fields; levl is only copied into
    ''' myLevel.
    ''' </summary>
    Sub loadVoucherOf_Single_Item_Daily(ByVal levl As Integer)
        Dim pac As Double

        meLoadForParty = "daily"
        lblSearch.Text = ""

        myLevel = levl
        mySearchVariable = "lName"
        If meLoadForParty Is Nothing Then
            meLoadForParty = "no"
        End If


        ' BAL takes myOpe as read after Get_Opening runs for the daily start date, and it is then
        ' used both as the opening row's value and as the seed of the running balance.
        Get_Opening(myFromDateDaily)
        BAL = myOpe

        Label10.Text = "Find Text Anywhere:<"
        ' The grid is placed below the header area and stretched to the form's width before any
        ' columns are added.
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


        Dim cn As OleDbConnection
        cn = New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Dim cm As OleDbCommand
        cm = New OleDbCommand
        cm.Connection = cn
        '''group,dispatch,dailywise,bill to bill wise,monthlywise,
        '''flg–P-PURCHASE, S-SALE, D-Purchase RETURN, R-Sale return , B-CHALLAN PURCH, G=CHALLAN SALES, X=TFR, L=STOCK ADJ,   F-Final Hisab
        cm.CommandText = "select D.code,D.flag,D.flg,sum(D.qty) as qty,sum(D.free) as free,D.Pack,d.date" & _
                               " from dis as D" & _
                               " WHERE d.code=? and D.flag<>'1' AND D.Date>=? AND D.Date<=? and d.mfritem<>'DELETE' and D.mfritem<>'CANCEL' "


        ' The flg clause adds no placeholders, so it can sit between the base text and the first
        ' three parameters without shifting their positions.
        If Trim(myStore & String.Empty) = "Y" Then
            cm.CommandText = cm.CommandText & " and (d.flg='W' or d.flg='Q') "
        ElseIf meLoadForParty = "group" Then
            cm.CommandText = cm.CommandText & " AND (D.flg='G' or D.flg='R' or d.flg='W') "
        Else
            cm.CommandText = cm.CommandText & " AND D.flg<>'X' AND D.flg<>'V' and d.flg<>'W' and d.flg<>'Q' "
        End If


        ' OleDb binds ? placeholders by position, not by name, so every AddWithValue must follow
        ' the same order as its ? in CommandText: item code, from date, to date, then party or
        ' group, store, batch and transaction type.
        cm.Parameters.AddWithValue("@ic", myItemCode)
        cm.Parameters.AddWithValue("@df", myFromDateDaily)
        cm.Parameters.AddWithValue("@dt", myToDateDaily)

        ' With a group load and a party code, the code is treated as a group code and matches
        ' every item whose gcode equals it; otherwise a non-empty party code filters on D.codep.
        If meLoadForParty = "group" AndAlso Trim(myPartyCode & String.Empty).Length > 0 Then

            cm.CommandText = cm.CommandText & " AND D.code in (select i.code from items as i where i.gcode=?) "
            cm.Parameters.AddWithValue("@pc", myPartyCode)
        ElseIf Trim(myPartyCode & String.Empty).Length > 0 Then

            cm.CommandText = cm.CommandText & " AND D.codep=? "
            cm.Parameters.AddWithValue("@pc", myPartyCode)
        End If


        ' Comparing a String with Nothing in VB treats it as empty, so an empty store skips this
        ' filter, as do Z and Y; Y already limited the rows by flg above.
        If myStore <> Nothing AndAlso myStore <> "Z" And myStore <> "Y" Then
            cm.CommandText = cm.CommandText & " and D.godwon =? "
            cm.Parameters.AddWithValue("@store", myStore)
        End If


        ' The batch filter applies only when batch search is exactly yes and a non-empty batch is
        ' set.
        If myBatchSearch <> Nothing Then
            If myBatchSearch = "yes" Then
                If myBatch <> Nothing Then
                    cm.CommandText = cm.CommandText & " and D.batch =? "
                    cm.Parameters.AddWithValue("@batch", myBatch)
                End If
            End If
        End If

        If myTranType <> Nothing Then
            If myTranType <> String.Empty Then
                cm.CommandText = cm.CommandText & " and d.flag=?  "
                cm.Parameters.AddWithValue("@tt", myTranType)
            End If
        End If

        ' Grouping by date, flag, flg and pack gives one summed row per combination, and sorting
        ' by year, month and day returns them in date order, so new ledger rows are created
        ' chronologically.
        cm.CommandText = cm.CommandText & " group by D.code,D.flag,D.flg,D.Pack,d.date ORDER BY year(d.date),month(d.datE),day(d.datE),D.flag,flg"
        Dim dr As OleDbDataAdapter

        dr = New OleDbDataAdapter(cm)
        Dim dt As DataTable

        dt = New DataTable
        dr.Fill(dt)


        cn.Close()
        ' Quantity columns are strings and are summed through Val, so an empty cell counts as 0;
        ' pack is numeric.
        myDt = New DataTable
        myDt.Columns.Add("serno", GetType(Double))
        myDt.Columns.Add("monthyear", GetType(String))

        '''purchase' Purchase Return(Every Bill)
        myDt.Columns.Add("purch", GetType(String))
        myDt.Columns.Add("pr", GetType(String))
        myDt.Columns.Add("netpurch", GetType(String))

        '''sale' Sale Return
        myDt.Columns.Add("sale", GetType(String))
        myDt.Columns.Add("sr", GetType(String))
        myDt.Columns.Add("netsale", GetType(String))

        myDt.Columns.Add("balance", GetType(String))
        myDt.Columns.Add("month", GetType(String))
        myDt.Columns.Add("year", GetType(String))
        myDt.Columns.Add("pack", GetType(Double))

        Dim totSale As Double = 0
        Dim totpurchase As Double = 0
        Dim mypack, mypurchaseprice As Double
        mypack = 1
        mypurchaseprice = 0
        ' The opening row is added only for a non-zero balance. It gets serno 0, so the
        ' running-balance pass skips it. Its monthyear starts with Opening, so the dd-MMM-yyyy
        ' lookup for dated rows can never merge into it.
        If BAL <> 0 Then
            ''Opening Part
            myDt.Rows.Add()
            With myDt.Rows(myDt.Rows.Count - 1)
                .Item("serno") = 0
                .Item("pack") = myItemPack
                .Item("monthyear") = "Opening " & Format(Convert.ToDateTime(myFromDateDaily), "dd-MMM")
                .Item("month") = Format(Convert.ToDateTime(myFromDate), "dd-MM-yyyy")
                .Item("year") = Format(Convert.ToDateTime(myFromDate), "dd-MM-yyyy")
                If Setting.StockInUnit <> "S" Then
                    If myItemPack > 0 And Setting.StockInUnit <> "S" Then
                        Dim lMat As String
                        ' lMat holds BAL divided by the pack size as text, and the next line keeps
                        ' only the part before the first dot, giving whole packs truncated toward
                        ' zero; for example BAL 25 with pack 10 gives 2.5, then 2.
                        lMat = BAL / myItemPack
                        lMat = Math.Round(Val(Split(lMat, ".", -1)(0)), Setting.DeciStock)
                        ' B shows whole packs followed by the full unit count, so 25 gives 2 : 25.
                        ' The other mode shows whole packs and the units left over, 25 - 2*10 = 5,
                        ' giving 2 : 5, and -25 gives -2 : -5.
                        If Setting.StockInUnit = "B" Then
                            .Item("balance") = IIf(Val(BAL) = 0, "-", (Val(lMat) & " : " & Val(BAL)) & "")
                        Else
                            .Item("balance") = IIf(Val(BAL) = 0, "-", (Val(lMat) & " : " & Val(BAL) - (Int(Val(lMat) * myItemPack))) & "")
                        End If
                    Else
                        ' Without a positive pack size the balance is shown as a plain number with
                        ' Setting.DeciStock decimals, e.g. 25.00 when DeciStock is 2.
                        .Item("balance") = IIf(Val(BAL) = 0, "-", Format(BAL, "0." + New String("0", Setting.DeciStock)))

                    End If
                Else
                    .Item("balance") = IIf(Val(BAL) = 0, "-", Format(BAL, "0." + New String("0", Setting.DeciStock)))

                End If
            End With
        End If
        Dim gTotqty As Double
        Dim mySerial As Double = 1

        ' Each grouped query row either adds into the existing myDt row for its date or creates
        ' that row.
        For Each dow As DataRow In dt.Rows
            Dim mCheck As Boolean = False
            ' At most one row can match, because a dated row is created only when none exists yet
            ' for that date.
            Dim dRows As DataRow() = myDt.Select("monthyear='" + Format(dow("date"), "dd-MMM-yyyy") + "'")
            For Each rwss As DataRow In dRows
                mCheck = True
                ' A missing or non-positive pack falls back to 1. The last query row seen for a
                ' date sets that date's pack, and later display divides by that value.
                If Val(dow("pack") & String.Empty) > 0 Then
                    pac = Val(dow("pack") & String.Empty)
                Else
                    pac = 1
                End If
                rwss("pack") = pac

                ' Quantity plus free quantity goes to purch for flg P or D, sale for G or L, pr
                ' for B or Q, and sr for R or W. Any other flg adds nothing, though it still
                ' creates the date row when the date is new.
                If Trim(dow("flg")) = "P" Or Trim(dow("flg")) = "D" Then
                    '' PURCHASE
                    gTotqty = dow("qty") + dow("free")
                    rwss("purch") = Val(rwss("purch") & String.Empty) + gTotqty

                ElseIf Trim(dow("flg")) = "G" Or Trim(dow("flg")) = "L" Then
                    '' sale
                    gTotqty = dow("qty") + dow("free")
                    rwss("sale") = Val(rwss("sale") & String.Empty) + gTotqty

                ElseIf Trim(dow("flg")) = "B" Or Trim(dow("flg")) = "Q" Then
                    gTotqty = dow("qty") + dow("free")
                    rwss("pr") = Val(rwss("pr") & String.Empty) + gTotqty

                ElseIf Trim(dow("flg")) = "R" Or Trim(dow("flg")) = "W" Then
                    gTotqty = dow("qty") + dow("free")
                    rwss("sr") = Val(rwss("sr") & String.Empty) + gTotqty

                End If
            Next

            ' No row existed for this date, so a new one is numbered with mySerial; serno
            ' therefore runs 1, 2, 3 in the query's date order.
            If mCheck = False Then
                myDt.Rows.Add()
                With myDt.Rows(myDt.Rows.Count - 1)
                    .Item("serno") = mySerial
                    .Item("monthyear") = Format(dow("date"), "dd-MMM-yyyy")

                    ' month keeps the full date as dd-MM-yyyy, while year keeps only the year
                    ' number.
                    .Item("month") = Format(dow("date"), "dd-MM-yyyy")
                    .Item("year") = Year(Convert.ToDateTime(dow("Date")))
                    If Val(dow("pack") & String.Empty) > 0 Then
                        pac = Val(dow("pack") & String.Empty)
                    Else
                        pac = 1
                    End If
                    .Item("pack") = pac
                    If Trim(dow("flg")) = "P" Or Trim(dow("flg")) = "D" Then
                        '' PURCHASE
                        gTotqty = dow("qty") + dow("free")
                        .Item("purch") = Val(.Item("purch") & String.Empty) + gTotqty

                    ElseIf Trim(dow("flg")) = "G" Or Trim(dow("flg")) = "L" Then
                        '' sale
                        gTotqty = dow("qty") + dow("free")
                        .Item("sale") = Val(.Item("sale") & String.Empty) + gTotqty

                    ElseIf Trim(dow("flg")) = "B" Or Trim(dow("flg")) = "Q" Then
                        gTotqty = dow("qty") + dow("free")
                        .Item("pr") = Val(.Item("pr") & String.Empty) + gTotqty

                    ElseIf Trim(dow("flg")) = "R" Or Trim(dow("flg")) = "W" Then
                        gTotqty = dow("qty") + dow("free")
                        .Item("sr") = Val(.Item("sr") & String.Empty) + gTotqty

                    End If

                    mySerial = mySerial + 1
                End With
            End If
        Next
        ' Net figures and the running balance are computed for dated rows only, with BAL carried
        ' from each row to the next. For example, with opening 100, purchase 50, purchase return 5
        ' and sale 20, net purchase is 45, net sale is 20 and the balance becomes 125.
        For Each rws As DataRow In myDt.Select("serno<>0")

            rws("netpurch") = Val(rws("purch") & String.Empty) - Val(rws("pr") & String.Empty)
            rws("netsale") = Val(rws("sale") & String.Empty) - Val(rws("sr") & String.Empty)
            BAL = BAL + Val(rws("netpurch") & String.Empty) - Val(rws("netsale") & String.Empty)
            rws("balance") = BAL
        Next
        Dim dv As New DataView
        ' CurrentRows counts every row including the opening one, so the Not Found branch is taken
        ' only when there is no opening balance and no movement.
        dv = New DataView(myDt, "", "serno", DataViewRowState.CurrentRows)
        If dv.Count > 0 Then

            ' The grid is filled row by row into unbound columns, so any earlier binding and
            ' columns are dropped first.
            DGV.DataSource = Nothing
            DGV.Columns.Clear()

            DGV.Columns.Add("colDate", "")

            '''purchase' Purchase Return(Every Bill)
            DGV.Columns.Add("purch", "")
            DGV.Columns.Add("pr", "")
            DGV.Columns.Add("netpurch", "")

            '''sale' Sale Return
            DGV.Columns.Add("sale", "")
            DGV.Columns.Add("sr", "")
            DGV.Columns.Add("netsale", "")

            DGV.Columns.Add("balqty", "")
            DGV.Columns.Add("mth", "")
            DGV.Columns.Add("yr", "")
            DGV.Columns.Add("serno", "")
            ' MonthlyViewDesign runs after every column exists and before any row is added.
            MonthlyViewDesign()
            Dim MSaled As String = String.Empty
            For Each rws As DataRow In myDt.Rows

                DGV.Rows.Add()
                With DGV.Rows(DGV.Rows.Count - 1)
                    .Cells("colDate").Value = rws("monthyear")
                    ' The opening row carries myItemPack, which may be 0, while dated rows always
                    ' carry at least 1. A zero pack takes the plain decimal branch below.
                    pac = Val(rws("pack") & String.Empty)

                    Dim purch As Double = Val(rws("purch") & String.Empty)
                    Dim pr As Double = Val(rws("pr") & String.Empty)
                    Dim netpurch As Double = Val(rws("netpurch") & String.Empty)

                    Dim sale As Double = Val(rws("sale") & String.Empty)
                    Dim sr As Double = Val(rws("sr") & String.Empty)
                    Dim netsale As Double = Val(rws("netsale") & String.Empty)
                    Dim rowBal = Val(rws("balance") & String.Empty)
                    ' Zero values show as a dash in every mode. Pack-based modes divide each
                    ' quantity by pac and round it to DeciStock places.
                    If Setting.StockInUnit <> "S" Then
                        If pac > 0 And Setting.StockInUnit <> "S" Then
                            Dim lPurch As Double = Math.Round(purch / pac, Setting.DeciStock)
                            Dim lPR As Double = Math.Round(pr / pac, Setting.DeciStock)
                            Dim lNetPurch As Double = Math.Round(netpurch / pac, Setting.DeciStock)
                            Dim lSale As Double = Math.Round(sale / pac, Setting.DeciStock)
                            Dim lSR As Double = Math.Round(sr / pac, Setting.DeciStock)
                            Dim lNetSale As Double = Math.Round(netsale / pac, Setting.DeciStock)
                            Dim lBal As Double = Math.Round(rowBal / pac, Setting.DeciStock)
                            ' B mode shows rounded packs next to total units; purchase 25 with
                            ' pack 10 shows 2.5 : 25.
                            If Setting.StockInUnit = "B" Then
                                .Cells("purch").Value = IIf(Val(purch) = 0, "-", (Val(lPurch) & " : " & Val(purch)) & "")
                                .Cells("pr").Value = IIf(Val(pr) = 0, "-", (Val(lPR) & " : " & Val(pr)) & "")
                                .Cells("netpurch").Value = IIf(Val(netpurch) = 0, "-", (Val(lNetPurch) & " : " & Val(netpurch)) & "")

                                .Cells("sale").Value = IIf(Val(sale) = 0, "-", (Val(lSale) & " : " & Val(sale)) & "")
                                .Cells("sr").Value = IIf(Val(sr) = 0, "-", (Val(lSR) & " : " & Val(sr)) & "")
                                .Cells("netsale").Value = IIf(Val(netsale) = 0, "-", (Val(lNetSale) & " : " & Val(netsale)) & "")

                                .Cells("balqty").Value = IIf(Val(rowBal) = 0, "-", (Val(lBal) & " : " & Val(rowBal)) & "")
                            Else
                                ' Other modes show whole packs by Int and the remaining units.
                                ' Purchase 25 with pack 10 gives 2 : 5. Int floors, so a net of
                                ' -25 gives -3 and a remainder of -25 + 30 = 5, shown as -3 : 5.
                                .Cells("purch").Value = IIf(Val(purch) = 0, "-", (Int(Val(lPurch)) & " : " & (Val(purch) - Int(Int(lPurch) * pac))) & "")
                                .Cells("pr").Value = IIf(Val(pr) = 0, "-", (Int(Val(lPR)) & " : " & (Val(pr) - Int(Int(lPR) * pac))) & "")
                                .Cells("netpurch").Value = IIf(Val(netpurch) = 0, "-", (Int(Val(lNetPurch)) & " : " & (Val(netpurch) - Int(Int(lNetPurch) * pac))) & "")

                                .Cells("sale").Value = IIf(Val(sale) = 0, "-", (Int(Val(lSale)) & " : " & (Val(sale) - Int(Int(lSale) * pac))) & "")
                                .Cells("sr").Value = IIf(Val(sr) = 0, "-", (Int(Val(lSR)) & " : " & (Val(sr) - Int(Int(lSR) * pac))) & "")
                                .Cells("netsale").Value = IIf(Val(netsale) = 0, "-", (Int(Val(lNetSale)) & " : " & (Val(netsale) - Int(Int(lNetSale) * pac))) & "")

                                .Cells("balqty").Value = IIf(Val(rowBal) = 0, "-", (Int(Val(lBal)) & " : " & (Val(rowBal) - Int(Int(lBal) * pac))) & "")
                            End If
                        Else
                            ' Reached when the pack size is not positive; quantities are shown as
                            ' plain numbers.
                            .Cells("purch").Value = IIf(Val(purch) = 0, "-", Format(purch, "0." + New String("0", Setting.DeciStock)))
                            .Cells("pr").Value = IIf(Val(pr) = 0, "-", Format(pr, "0." + New String("0", Setting.DeciStock)))
                            .Cells("netpurch").Value = IIf(Val(netpurch) = 0, "-", Format(netpurch, "0." + New String("0", Setting.DeciStock)))

                            .Cells("sale").Value = IIf(Val(sale) = 0, "-", Format(sale, "0." + New String("0", Setting.DeciStock)))
                            .Cells("sr").Value = IIf(Val(sr) = 0, "-", Format(sr, "0." + New String("0", Setting.DeciStock)))
                            .Cells("netsale").Value = IIf(Val(netsale) = 0, "-", Format(netsale, "0." + New String("0", Setting.DeciStock)))

                            .Cells("balqty").Value = IIf(Val(rowBal) = 0, "-", Format(rowBal, "0." + New String("0", Setting.DeciStock)))

                        End If
                    Else
                        .Cells("purch").Value = IIf(Val(purch) = 0, "-", Format(purch, "0." + New String("0", Setting.DeciStock)))
                        .Cells("pr").Value = IIf(Val(pr) = 0, "-", Format(pr, "0." + New String("0", Setting.DeciStock)))
                        .Cells("netpurch").Value = IIf(Val(netpurch) = 0, "-", Format(netpurch, "0." + New String("0", Setting.DeciStock)))
                        .Cells("sale").Value = IIf(Val(sale) = 0, "-", Format(sale, "0." + New String("0", Setting.DeciStock)))
                        .Cells("sr").Value = IIf(Val(sr) = 0, "-", Format(sr, "0." + New String("0", Setting.DeciStock)))
                        .Cells("netsale").Value = IIf(Val(netsale) = 0, "-", Format(netsale, "0." + New String("0", Setting.DeciStock)))
                        .Cells("balqty").Value = IIf(Val(rowBal) = 0, "-", Format(rowBal, "0." + New String("0", Setting.DeciStock)))
                    End If
                    .Cells("mth").Value = Format(Convert.ToDateTime(rws("month")), "dd-MM-yyyy")
                    .Cells("yr").Value = rws("year")
                    .Cells("serno").Value = rws("serno")
                End With


            Next
            ' silItemIndex equal to the row count selects the last row. A smaller index selects
            ' that row. A larger one falls back to the first row.
            If DGV.Rows.Count = silItemIndex Then
                DGV.CurrentCell = DGV.Rows(silItemIndex - 1).Cells("colDate")
                ' The selected row is scrolled to sit three rows below the top when possible; for
                ' example index 10 with 10 rows selects row 9 and shows row 7 first.
                DGV.FirstDisplayedScrollingRowIndex = IIf(silItemIndex > 3, silItemIndex - 3, 0)
            ElseIf DGV.Rows.Count >= silItemIndex Then
                DGV.CurrentCell = DGV.Rows(silItemIndex).Cells("colDate")
                DGV.FirstDisplayedScrollingRowIndex = IIf(silItemIndex > 3, silItemIndex - 3, 0)
            Else
                DGV.CurrentCell = DGV.Rows(0).Cells("colDate")
            End If

            ' Setting CurrentCell in code is followed by an explicit call to the selection
            ' handler, so whatever it updates reflects the restored row.
            DGV_SelectionChanged(DGV, New EventArgs)
            ' The count includes the opening row when one was added.
            Label7.Text = "> " & DGV.Rows.Count
        Else
            ' The same column layout is built so MonthlyViewDesign and later code find the same
            ' column names, with a single Not Found row in place of data.
            DGV.Columns.Clear()

            DGV.Columns.Add("colDate", "")

            '''purchase' Purchase Return(Every Bill)
            DGV.Columns.Add("purch", "")
            DGV.Columns.Add("pr", "")
            DGV.Columns.Add("netpurch", "")

            '''sale' Sale Return
            DGV.Columns.Add("sale", "")
            DGV.Columns.Add("sr", "")
            DGV.Columns.Add("netsale", "")

            DGV.Columns.Add("balqty", "")
            DGV.Columns.Add("mth", "")
            DGV.Columns.Add("yr", "")
            DGV.Columns.Add("serno", "")
            MonthlyViewDesign()
            DGV.Rows.Add()
            With DGV.Rows(DGV.Rows.Count - 1)
                .Cells("colDate").Value = "Not Found"
                .Cells("purch").Value = ""
                .Cells("pr").Value = ""
                .Cells("netpurch").Value = ""

                .Cells("sale").Value = ""
                .Cells("sr").Value = ""
                .Cells("netsale").Value = ""

                .Cells("balqty").Value = ""

                .Cells("mth").Value = ""
                .Cells("yr").Value = ""
                .Cells("serno").Value = ""
            End With
        End If

        lblOpening.Text = Format(myOpe, "0." & New String("0", Val(Setting.DeciStock)))
        lblTotalSale.Text = Format(totSale, "0." & New String("0", Val(Setting.DeciStock)))
        lblTotalPurchase.Text = Format(totpurchase, "0." & New String("0", Val(Setting.DeciStock)))
        lblBalance.Text = Format(myOpe + totpurchase - totSale, "0." & New String("0", Setting.DeciStock))
        ' The short company name is appended in parentheses only when it is non-empty.
        lblComp.Text = compname & IIf(compshort.Length > 0, " (" & compshort & ")", "")
        ' The period label uses myFromDate and myToDate, not the daily range used by the query.
        lblPeriod.Text = "From  " & Format(myFromDate, "dd-MM-yyyy") & " To " & Format(myToDate, "dd-MM-yyyy")
        ' A store name that is Nothing or empty leaves the store label blank.
        If myStoreName <> Nothing Then
            If myStoreName.Length > 0 Then
                lblStore.Text = "store : " + myStoreName
            Else
                lblStore.Text = ""
            End If
        Else
            lblStore.Text = ""
        End If
    End Sub

End Class
