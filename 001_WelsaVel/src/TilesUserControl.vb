''' <summary>
''' Shows a day's business summary as colored tiles for a date the user picks within the financial
''' year. Loading the control or pressing the previous or next button clamps the date, then starts a
''' BackgroundWorker whose DoWork runs GetHomeDataNew and whose completion runs Design_Tiles.
''' GetHomeDataNew reads grouped bill rows for the day and order rows for the following days from
''' the mdis table. It folds them into day totals and per-ledger and per-ceby breakdowns, and stores
''' the result in the MyHomeDataNewList field. Design_Tiles reads that same field on the UI thread
''' and rebuilds the flow panel, so it depends on the data pass having finished first.
''' </summary>
Public Class TilesUserControl
    ''' <summary>
    ''' Sets the picker's range to the financial year, picks a starting day inside it and starts the
    ''' first background load.
    ''' </summary>
    Private Sub TilesUserControl_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Setting MaxDate below the picker's current MinDate, or MinDate above its current
            ' MaxDate, throws, so if this order fails the catch tries the opposite one.
            TileDate.MaxDate = financialyearto
            TileDate.MinDate = financialyearfrom
        Catch ex As Exception
            TileDate.MinDate = financialyearfrom
            TileDate.MaxDate = financialyearto
        End Try
        ' Whichever order succeeded above, both bounds are assigned once more here so the picker
        ' ends with exactly the financial year as its range.
        TileDate.MaxDate = financialyearto
        TileDate.MinDate = financialyearfrom
        ' Today is clamped into the year: a today before the year's start shows the first day, a
        ' today after its end shows the last day, and any day inside is shown as is.
        If Today <= financialyearfrom Then
            TileDate.Value = financialyearfrom
        ElseIf Today >= financialyearto Then
            TileDate.Value = financialyearto
        Else
            TileDate.Value = Today
        End If
        ' DoWork gathers data off the UI thread; RunWorkerCompleted is raised back on the thread
        ' that started the worker, which is where Design_Tiles touches the controls.
        Dim objBackgroundWorker As New System.ComponentModel.BackgroundWorker
        AddHandler objBackgroundWorker.DoWork, AddressOf BgwDesigns_DoWork
        AddHandler objBackgroundWorker.RunWorkerCompleted, AddressOf BgwDesigns_RunWorkerCompleted
        objBackgroundWorker.RunWorkerAsync()
    End Sub
    ''' <summary>
    ''' Shared between the two halves of a reload: GetHomeDataNew replaces it with freshly built
    ''' sections and Design_Tiles reads Sales, Purchase and SalesReturn from it afterwards.
    ''' </summary>
    Dim MyHomeDataNewList As New HomeDataNewListClass
    ''' <summary>
    ''' Runs two queries for the picked day, folds the bill rows into section totals and returns the
    ''' filled list as JSON, or the exception text if anything throws.
    ''' </summary>
    Public Function GetHomeDataNew() As String
        Dim jss As New System.Web.Script.Serialization.JavaScriptSerializer
        Dim strHomeData As String = String.Empty
        Try
            Dim ObjConnection As New OleDb.OleDbConnection
            ObjConnection.ConnectionString = connectionString
            Dim msl As String = "mdis"
            ' Formatting to day-month-year text and parsing it back yields the picked day at
            ' midnight with any time of day dropped, so the equality test on [date] compares whole
            ' days.
            Dim SDT As String = Format(TileDate.Value, "dd-MM-yyyy")

            Dim ObjCmd As New OleDb.OleDbCommand

            ObjCmd = New OleDb.OleDbCommand
            ObjCmd.Connection = ObjConnection
            ' One row per group of date, codep, ceby, isbachat, type and account, with cash and
            ' final summed and cnt counting the group's isbachat values; bills whose canc is 'Y'
            ' are left out. prt and drt start as 'NO' to serve as working flags later, and lname
            ' starts empty to be filled from the ledger table.
            ObjCmd.CommandText = "select 'NO'as prt,'NO' as drt,codep,[date],sum(cash)as cash,sum(final)as credit,ceby,isbachat,count(isbachat) as cnt,'' as lname,[type],account " &
                "from " & msl & " where [date]=? AND canc<>'Y' group by date,codep,ceby,isbachat,[type],account order by ceby,codep"
            ' OleDb binds ? markers by position, not by the @ names, so parameters must be added
            ' in the order the markers appear.
            ObjCmd.Parameters.AddWithValue("@a", CDate(Date.ParseExact(SDT, "dd-MM-yyyy", Globalization.CultureInfo.InvariantCulture)))
            Dim da As New OleDb.OleDbDataAdapter(ObjCmd)
            Dim dtBills As New DataTable
            ' The connection is opened once and both adapters fill over it; it is closed after the
            ' second fill.
            ObjConnection.Open()
            da.Fill(dtBills)


            ObjCmd = New OleDb.OleDbCommand
            ObjCmd.Connection = ObjConnection
            ' Orders of type V with account 'N' whose Odate falls between the picked day and three
            ' days later, both ends inclusive, so the window spans four calendar days.
            ObjCmd.CommandText = "select 'NO'as prt,'NO' as drt,codep,[date],sum(cash)as cash,sum(final)as credit,ceby,isbachat,count(isbachat) as cnt,'' as lname,[type],account " &
                "from " & msl & " where [Odate]>=? AND [Odate]<=? and [type]='V' and account='N' group by date,codep,ceby,isbachat,[type],account order by ceby,codep"
            ObjCmd.Parameters.AddWithValue("@a", CDate(Date.ParseExact(SDT, "dd-MM-yyyy", Globalization.CultureInfo.InvariantCulture)))
            ' The upper bound is the picked day plus three days; for a picked day D the rows run
            ' from D to D+3.
            ObjCmd.Parameters.AddWithValue("@b", DateAdd(DateInterval.Day, 3, CDate(Date.ParseExact(SDT, "dd-MM-yyyy", Globalization.CultureInfo.InvariantCulture))))

            da = New OleDb.OleDbDataAdapter(ObjCmd)
            Dim dtOrders As New DataTable
            da.Fill(dtOrders)
            ObjConnection.Close()

            ' A fresh list is made on every call so sections from an earlier date never carry
            ' over.
            MyHomeDataNewList = New HomeDataNewListClass


            ' All four sections, sale orders included, are built only when the day has at least
            ' one bill row; otherwise the new list keeps its sections unset.
            If dtBills.Rows.Count > 0 Then
                Dim MyHomeData As New HomeDataNewClass
                MyHomeData.Header = "SaleBills"
                MyHomeData.HeaderTitle = "Sale Bills"
                ' This first pass prepares every bill row in place; it has to run before the
                ' grouping passes below, which compare ceby and lname.
                For Each row As DataRow In dtBills.Select("", "ceby,codep")
                    ' ceby is replaced by the text EncryptDecrypt.DecryptData returns, so grouping
                    ' and tile titles use that text.
                    row("ceby") = EncryptDecrypt.DecryptData(row("ceby"))


                    ' Looks up the codep in the ledger table among 'Pay Mode' entries; when
                    ' several match, the last one's lname is kept.
                    Dim dr As DataRow() = ledgermodule.dtLedger.Select("id='" & row("codep") & "' and type='Pay Mode' ")
                    For Each row2 As DataRow In dr
                        row("lname") = row2("lname")
                    Next

                    ' A row with credit above zero and no pay-mode name is filed under "Z-Credit",
                    ' which sorts after names starting A to Y in the lname-ordered passes.
                    If Val(row("credit") & String.Empty) > 0 Then
                        If Trim(row("lname") & String.Empty).Length = 0 Then
                            row("lname") = "Z-Credit"
                        End If
                    End If

                Next
                ' Day Total gathers every sale bill row; its Detail receives one ledger entry per
                ' distinct lname.
                Dim DayTotal As New HomeDataCLass
                With DayTotal
                    .SalMan = "Day Total"
                End With

                ' Rows come sorted by lname, so the Detail entries follow name order.
                For Each row As DataRow In dtBills.Select("type='S' and account='Y'", "lname")
                    ' drt turns 'YES' once a row has been counted into a ledger, so later rows
                    ' with the same lname skip making a second entry for it.
                    If row("drt") = "NO" Then
                        Dim DLedger As New HomeDataSecondClass
                        With DLedger
                            .Ledger = row("lname")
                        End With
                        ' Single quotes in the name are doubled so the filter literal stays valid,
                        ' e.g. A'B becomes 'A''B'.
                        For Each row2 As DataRow In dtBills.Select("lname='" & Replace(row("lname") & String.Empty, "'", "''") & "' and type='S' and account='Y'")
                            ' isbachat 'Y' rows feed the B counters and all others the G counters;
                            ' the Tot counters get both. Example: a Y row with cnt 2, cash 100,
                            ' credit 50 and an N row with cnt 3, cash 200, credit 0 give Bno 2,
                            ' Bamt 150, Gno 3, Gamt 200, Totno 5, Totamt 350.
                            If row2("isbachat") = "Y" Then
                                DLedger.Bno += row2("cnt")
                                DLedger.Bamt += (row2("cash") + row2("credit"))
                                DayTotal.Bno += row2("cnt")
                                DayTotal.Bamt += (row2("cash") + row2("credit"))
                                ' Isbachat on the total becomes True as soon as any one counted
                                ' row has isbachat 'Y'.
                                DayTotal.Isbachat = True
                            Else
                                DLedger.Gno += row2("cnt")
                                DLedger.Gamt += (row2("cash") + row2("credit"))
                                DayTotal.Gno += row2("cnt")
                                DayTotal.Gamt += (row2("cash") + row2("credit"))
                            End If
                            DLedger.Totno += row2("cnt")
                            DLedger.Totamt += (row2("cash") + row2("credit"))
                            DayTotal.Totno += row2("cnt")
                            DayTotal.Totamt += (row2("cash") + row2("credit"))
                            row2("drt") = "YES"
                        Next
                        DayTotal.Detail.Add(DLedger)
                    End If
                Next
                ' Day Total goes in before the per-ceby totals, so it is the first sales tile.
                MyHomeData.Data.Add(DayTotal)

                ' The second pass builds one total per ceby; rows come ordered by ceby then lname.
                For Each row0 As DataRow In dtBills.Select("type='S' and account='Y'", "ceby,lname")
                    ' prt turns 'YES' on every row of a ceby once that ceby has been processed, so
                    ' later rows of the same ceby skip making a second total.
                    If row0("prt") = "NO" Then
                        Dim DayTotalCeby As New HomeDataCLass
                        With DayTotalCeby
                            .SalMan = row0("ceby")
                        End With
                        ' For the current ceby, each not yet marked row starts a ledger entry that
                        ' collects all rows with the same lname and ceby, giving one entry per
                        ' ceby and lname pair.
                        For Each row As DataRow In dtBills.Select("type='S' and account='Y'", "")
                            If row("ceby") = row0("ceby") Then
                                If row("prt") = "NO" Then
                                    Dim DLedger As New HomeDataSecondClass
                                    With DLedger
                                        .Ledger = row("lname")
                                    End With
                                    For Each row2 As DataRow In dtBills.Select("lname='" & Replace(row("lname") & String.Empty, "'", "''") & "' and type='S' and account='Y'")
                                        ' The filter matches rows of every ceby with this lname,
                                        ' so this check keeps the entry to the current ceby.
                                        If row2("ceby") = row("ceby") Then
                                            If row2("isbachat") = "Y" Then
                                                DLedger.Bno += row2("cnt")
                                                DLedger.Bamt += (row2("cash") + row2("credit"))
                                                DayTotalCeby.Bno += row2("cnt")
                                                DayTotalCeby.Bamt += (row2("cash") + row2("credit"))
                                                DayTotalCeby.Isbachat = True
                                            Else
                                                DLedger.Gno += row2("cnt")
                                                DLedger.Gamt += (row2("cash") + row2("credit"))
                                                DayTotalCeby.Gno += row2("cnt")
                                                DayTotalCeby.Gamt += (row2("cash") + row2("credit"))
                                            End If
                                            DLedger.Totno += row2("cnt")
                                            DLedger.Totamt += (row2("cash") + row2("credit"))
                                            DayTotalCeby.Totno += row2("cnt")
                                            DayTotalCeby.Totamt += (row2("cash") + row2("credit"))
                                            ' Marking here is what stops both the inner row loop
                                            ' and the outer row0 loop from repeating this pair.
                                            row2("prt") = "YES"
                                        End If

                                    Next
                                    DayTotalCeby.Detail.Add(DLedger)
                                End If
                            End If

                        Next
                        MyHomeData.Data.Add(DayTotalCeby)
                    End If

                Next
                ' Sales.Data now holds Day Total first, then one total per ceby.
                MyHomeDataNewList.Sales = MyHomeData

                ' Purchase bills (type 'P') get only a day total. They reuse the drt flag, which
                ' the sales pass set only on type 'S' rows, so every 'P' row still starts at 'NO'.
                MyHomeData = New HomeDataNewClass
                MyHomeData.Header = "PurchaseBills"
                MyHomeData.HeaderTitle = "Purchase Bills"
                DayTotal = New HomeDataCLass
                With DayTotal
                    .SalMan = "Day Total"
                End With

                For Each row As DataRow In dtBills.Select("type='P' and account='Y'", "lname")
                    If row("drt") = "NO" Then
                        Dim DLedger As New HomeDataSecondClass
                        With DLedger
                            .Ledger = row("lname")
                        End With
                        For Each row2 As DataRow In dtBills.Select("lname='" & Replace(row("lname") & String.Empty, "'", "''") & "' and type='P' and account='Y'")
                            If row2("isbachat") = "Y" Then
                                DLedger.Bno += row2("cnt")
                                DLedger.Bamt += (row2("cash") + row2("credit"))
                                DayTotal.Bno += row2("cnt")
                                DayTotal.Bamt += (row2("cash") + row2("credit"))
                                DayTotal.Isbachat = True
                            Else
                                DLedger.Gno += row2("cnt")
                                DLedger.Gamt += (row2("cash") + row2("credit"))
                                DayTotal.Gno += row2("cnt")
                                DayTotal.Gamt += (row2("cash") + row2("credit"))
                            End If
                            DLedger.Totno += row2("cnt")
                            DLedger.Totamt += (row2("cash") + row2("credit"))
                            DayTotal.Totno += row2("cnt")
                            DayTotal.Totamt += (row2("cash") + row2("credit"))
                            row2("drt") = "YES"
                        Next
                        DayTotal.Detail.Add(DLedger)

                    End If
                Next
                MyHomeData.Data.Add(DayTotal)
                MyHomeDataNewList.Purchase = MyHomeData

                ' Sale returns (type 'R') follow the same day-total pattern as purchases.
                MyHomeData = New HomeDataNewClass
                MyHomeData.Header = "SaleReturnBills"
                MyHomeData.HeaderTitle = "Sale Return Bills"
                DayTotal = New HomeDataCLass
                With DayTotal
                    .SalMan = "Day Total"
                End With

                For Each row As DataRow In dtBills.Select("type='R' and account='Y'", "lname")
                    If row("drt") = "NO" Then
                        Dim DLedger As New HomeDataSecondClass
                        With DLedger
                            .Ledger = row("lname")
                        End With
                        For Each row2 As DataRow In dtBills.Select("lname='" & Replace(row("lname") & String.Empty, "'", "''") & "' and type='R' and account='Y'")
                            If row2("isbachat") = "Y" Then
                                DLedger.Bno += row2("cnt")
                                DLedger.Bamt += (row2("cash") + row2("credit"))
                                DayTotal.Bno += row2("cnt")
                                DayTotal.Bamt += (row2("cash") + row2("credit"))
                                DayTotal.Isbachat = True
                            Else
                                DLedger.Gno += row2("cnt")
                                DLedger.Gamt += (row2("cash") + row2("credit"))
                                DayTotal.Gno += row2("cnt")
                                DayTotal.Gamt += (row2("cash") + row2("credit"))
                            End If
                            DLedger.Totno += row2("cnt")
                            DLedger.Totamt += (row2("cash") + row2("credit"))
                            DayTotal.Totno += row2("cnt")
                            DayTotal.Totamt += (row2("cash") + row2("credit"))
                            row2("drt") = "YES"
                        Next
                        DayTotal.Detail.Add(DLedger)
                    End If
                Next
                MyHomeData.Data.Add(DayTotal)
                MyHomeDataNewList.SalesReturn = MyHomeData

                ' Sale orders come from the order rows, where lname is still empty, so they are
                ' grouped by codep and named from the ledger table instead.
                MyHomeData = New HomeDataNewClass
                MyHomeData.Header = "SaleOrders"
                MyHomeData.HeaderTitle = "Sale Orders"
                DayTotal = New HomeDataCLass
                With DayTotal
                    .SalMan = "Day Total"
                End With

                For Each row As DataRow In dtOrders.Select("type='V'", "lname")
                    If row("drt") = "NO" Then
                        Dim DLedger As New HomeDataSecondClass
                        With DLedger
                            ' Matches on id only, with no 'Pay Mode' condition; the last match's
                            ' lname is kept, and with no match Ledger stays at its default.
                            Dim dr As DataRow() = ledgermodule.dtLedger.Select("id='" & row("codep") & "'")
                            For Each rowLedger In dr
                                .Ledger = rowLedger("lname")
                            Next
                        End With
                        ' Collects every order row of this codep; each is then marked so the outer
                        ' loop does not start another entry for it.
                        For Each row2 As DataRow In dtOrders.Select("codep='" & row("codep") & "' and type='V' ")
                            If row2("isbachat") = "Y" Then
                                DLedger.Bno += row2("cnt")
                                DLedger.Bamt += (row2("cash") + row2("credit"))
                                DayTotal.Bno += row2("cnt")
                                DayTotal.Bamt += (row2("cash") + row2("credit"))
                                DayTotal.Isbachat = True
                            Else
                                DLedger.Gno += row2("cnt")
                                DLedger.Gamt += (row2("cash") + row2("credit"))
                                DayTotal.Gno += row2("cnt")
                                DayTotal.Gamt += (row2("cash") + row2("credit"))
                            End If
                            DLedger.Totno += row2("cnt")
                            DLedger.Totamt += (row2("cash") + row2("credit"))
                            DayTotal.Totno += row2("cnt")
                            DayTotal.Totamt += (row2("cash") + row2("credit"))
                            row2("drt") = "YES"
                        Next
                        DayTotal.Detail.Add(DLedger)
                    End If
                Next
                MyHomeData.Data.Add(DayTotal)
                MyHomeDataNewList.SalesOrders = MyHomeData
            End If
            ' Serializes the whole list, with every section built above, into a JSON string.
            strHomeData = jss.Serialize(MyHomeDataNewList)
        Catch ex As Exception
            ' On any exception the exception text is returned in place of JSON, and the field
            ' keeps whatever was assigned before the failure.
            strHomeData = ex.ToString
        End Try
        Return strHomeData
    End Function
    ''' <summary>
    ''' Rebuilds the flow panel from the MyHomeDataNewList field: a heading label, then one tile per
    ''' total for sales, purchases and sale returns in turn.
    ''' </summary>
    Public Sub Design_Tiles()
        Dim MyColorList As Dictionary(Of String, String) = GetColorList()
        Dim MyBackColorRandom As Random = New Random()
        ' Old tiles are removed first so each reload replaces the view rather than adding to it.
        FlTile.Controls.Clear()

        FlTile.FlowDirection = FlowDirection.LeftToRight

        Dim LblSales As New Label
        LblSales.Text = "Sales"
        LblSales.Font = New Font("Segoe UI Semibold", 15, FontStyle.Bold)
        LblSales.ForeColor = ColorTranslator.FromHtml("#3f3b3b")
        ' The heading is nearly the panel's full width, so in a left-to-right flow it takes a row
        ' of its own above its tiles.
        LblSales.Width = FlTile.Width - 30S
        LblSales.Height = 35
        LblSales.TextAlign = ContentAlignment.BottomLeft
        FlTile.Controls.Add(LblSales)

        For Each HomeData As HomeDataCLass In MyHomeDataNewList.Sales.Data
            Dim MyTileSalesUC As New TileSalesUC
            ' Only the sales tiles get MyHeader set.
            MyTileSalesUC.MyHeader = "Sales"
            MyTileSalesUC.LblTitle.Text = HomeData.SalMan
            ' Count is the B and G counts added, e.g. Bno 2 and Gno 3 show 5; the amount below
            ' adds Bamt and Gamt and formats the sum with currencyFormatRounded.
            MyTileSalesUC.LblCount.Text = HomeData.Bno + HomeData.Gno
            MyTileSalesUC.LblAmount.Text = Format(HomeData.Bamt + HomeData.Gamt, currencyFormatRounded)
            MyTileSalesUC.BringToFront()
            MyTileSalesUC.Anchor = AnchorStyles.None

            ' Random.Next(1, 20) returns 1 to 19, and the number is used as the dictionary key, so
            ' the color list needs entries keyed by those numbers as text.
            Dim BackColor = ColorTranslator.FromHtml(MyColorList(MyBackColorRandom.Next(1, 20)))
            ' The count strip is drawn 20 steps lighter in each channel than the tile, e.g. a back
            ' color of (100, 50, 30) gives (120, 70, 50).
            Dim LineColor As Color = ColorTranslator.FromOle(RGB(BackColor.R + 20, BackColor.G + 20, BackColor.B + 20))

            MyTileSalesUC.PanelBack.BackColor = BackColor
            MyTileSalesUC.PanelBack.BorderColor = BackColor
            MyTileSalesUC.LblCount.BackColor = LineColor
            ' Half of the panel width less 30 puts two tiles side by side, e.g. a 630 wide panel
            ' gives 300 wide tiles under a 600 wide heading.
            MyTileSalesUC.Width = (FlTile.Width - 30) / 2

            FlTile.Controls.Add(MyTileSalesUC)
        Next
        ' The purchase section repeats the sales layout with its own heading color.
        Dim LblPurchase As New Label
        LblPurchase.Text = "Purchase"
        LblPurchase.Font = New Font("Segoe UI Semibold", 15, FontStyle.Bold)
        LblPurchase.ForeColor = ColorTranslator.FromHtml("#086972")
        LblPurchase.Width = FlTile.Width - 30S
        LblPurchase.Height = 35
        LblPurchase.TextAlign = ContentAlignment.BottomLeft
        FlTile.Controls.Add(LblPurchase)
        For Each HomeData As HomeDataCLass In MyHomeDataNewList.Purchase.Data
            Dim MyTileSalesUC As New TileSalesUC

            MyTileSalesUC.LblTitle.Text = HomeData.SalMan
            MyTileSalesUC.LblCount.Text = HomeData.Bno + HomeData.Gno
            MyTileSalesUC.LblAmount.Text = Format(HomeData.Bamt + HomeData.Gamt, currencyFormatRounded)
            MyTileSalesUC.BringToFront()
            MyTileSalesUC.Anchor = AnchorStyles.None

            Dim BackColor = ColorTranslator.FromHtml(MyColorList(MyBackColorRandom.Next(1, 20)))
            Dim LineColor As Color = ColorTranslator.FromOle(RGB(BackColor.R + 20, BackColor.G + 20, BackColor.B + 20))

            MyTileSalesUC.PanelBack.BackColor = BackColor
            MyTileSalesUC.PanelBack.BorderColor = BackColor
            MyTileSalesUC.LblCount.BackColor = LineColor
            MyTileSalesUC.Width = (FlTile.Width - 30) / 2

            FlTile.Controls.Add(MyTileSalesUC)
        Next
        ' The sale return section repeats the same layout.
        Dim LblSalesReturn As New Label
        LblSalesReturn.Text = "Sales Return"
        LblSalesReturn.Font = New Font("Segoe UI Semibold", 15, FontStyle.Bold)
        LblSalesReturn.ForeColor = ColorTranslator.FromHtml("#086972")
        LblSalesReturn.Width = FlTile.Width - 30S
        LblSalesReturn.Height = 35
        LblSalesReturn.TextAlign = ContentAlignment.BottomLeft
        FlTile.Controls.Add(LblSalesReturn)
        For Each HomeData As HomeDataCLass In MyHomeDataNewList.SalesReturn.Data
            Dim MyTileSalesUC As New TileSalesUC

            MyTileSalesUC.LblTitle.Text = HomeData.SalMan
            MyTileSalesUC.LblCount.Text = HomeData.Bno + HomeData.Gno
            MyTileSalesUC.LblAmount.Text = Format(HomeData.Bamt + HomeData.Gamt, currencyFormatRounded)
            MyTileSalesUC.BringToFront()
            MyTileSalesUC.Anchor = AnchorStyles.None

            Dim BackColor = ColorTranslator.FromHtml(MyColorList(MyBackColorRandom.Next(1, 20)))
            Dim LineColor As Color = ColorTranslator.FromOle(RGB(BackColor.R + 20, BackColor.G + 20, BackColor.B + 20))

            MyTileSalesUC.PanelBack.BackColor = BackColor
            MyTileSalesUC.PanelBack.BorderColor = BackColor
            MyTileSalesUC.LblCount.BackColor = LineColor
            MyTileSalesUC.Width = (FlTile.Width - 30) / 2

            FlTile.Controls.Add(MyTileSalesUC)
        Next

    End Sub

    ''' <summary>
    ''' After the step a fresh background load runs for the new day, as in Load.
    ''' </summary>
    Private Sub TileDatePrev_Click(sender As Object, e As EventArgs) Handles TileDatePrev.Click
        ' The date steps back one day and is then clamped to the financial year. On the year's
        ' first day it stays, as the picker refuses a value below its MinDate.
        If DateAdd(DateInterval.Day, -1, TileDate.Value) >= financialyearfrom Then TileDate.Value = DateAdd(DateInterval.Day, -1, TileDate.Value)
        If TileDate.Value <= financialyearfrom Then
            TileDate.Value = financialyearfrom
        ElseIf TileDate.Value >= financialyearto Then
            TileDate.Value = financialyearto
        End If
        Dim objBackgroundWorker As New System.ComponentModel.BackgroundWorker
        AddHandler objBackgroundWorker.DoWork, AddressOf BgwDesigns_DoWork
        AddHandler objBackgroundWorker.RunWorkerCompleted, AddressOf BgwDesigns_RunWorkerCompleted
        objBackgroundWorker.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Steps one day forward and reloads. Past the year's last day the picker refuses the new value
    ''' and throws; the empty Catch swallows it, so no reload starts.
    ''' </summary>
    Private Sub TileDateNext_Click(sender As Object, e As EventArgs) Handles TileDateNext.Click
        Try
            TileDate.Value = DateAdd(DateInterval.Day, 1, TileDate.Value)
            If TileDate.Value <= financialyearfrom Then
                TileDate.Value = financialyearfrom
            ElseIf TileDate.Value >= financialyearto Then
                TileDate.Value = financialyearto
            End If
            ' Each reload uses a new worker with the same two handlers, as in Load and the
            ' previous-day button.
            Dim objBackgroundWorker As New System.ComponentModel.BackgroundWorker
            AddHandler objBackgroundWorker.DoWork, AddressOf BgwDesigns_DoWork
            AddHandler objBackgroundWorker.RunWorkerCompleted, AddressOf BgwDesigns_RunWorkerCompleted
            objBackgroundWorker.RunWorkerAsync()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Runs the data pass off the UI thread; its work lands in the MyHomeDataNewList field that the
    ''' completion handler reads.
    ''' </summary>
    Public Sub BgwDesigns_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        GetHomeDataNew()
    End Sub

    ''' <summary>
    ''' Raised only after DoWork ends, so Design_Tiles sees the finished field.
    ''' </summary>
    Private Sub BgwDesigns_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        Design_Tiles()
    End Sub
End Class
