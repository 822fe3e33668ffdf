' Builds and lays out the stock status grid for the form. add_Columns creates the fixed set of
' named columns. updateAlllist picks the stock and opening fields for the chosen store, builds a
' query for the list type in myLoadList, fills dt and hands off to Update_DGV. alignDGV_column and
' alignDGV_column_GroupList hide every column and then reveal a chosen subset in a set order,
' sizing each to the matching header label so the grid lines up under the labels.
' ReAlign_DGVcolumn only reorders columns, using the Rate field that alignDGV_column last set.
Imports WelsaVel.appLoginSer
Imports System.Web.Script.Serialization
Partial Public Class StockStatusForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Defines the named columns the layout methods look up by name; header texts are empty because
    ''' captions come from the header labels.
    ''' </summary>
    Private Sub add_Columns()

        ' Clearing first means a repeat call rebuilds the same set instead of appending a second
        ' copy.
        DGV.Columns.Clear()
        DGV.Columns.Add("code", "")
        DGV.Columns.Add("billname", "")
        DGV.Columns.Add("batch", "")
        DGV.Columns.Add("barcode", "")
        DGV.Columns.Add("sname", "")
        DGV.Columns.Add("packing", "")
        DGV.Columns.Add("balance", "")
        DGV.Columns.Add("unit", "")
        DGV.Columns.Add("rate", "")
        DGV.Columns.Add("amount", "")
        DGV.Columns.Add("name", "")
        DGV.Columns.Add("mrp", "")
        DGV.Columns.Add("ratea", "")
        DGV.Columns.Add("rateb", "")
        DGV.Columns.Add("taxl", "")
        DGV.Columns.Add("saltax", "")
        DGV.Columns.Add("salinex", "")
        DGV.Columns.Add("prate", "")
        DGV.Columns.Add("lprate", "")
        DGV.Columns.Add("taxc", "")
        DGV.Columns.Add("purtax", "")
        DGV.Columns.Add("purinex", "")
        DGV.Columns.Add("sname", "")
        DGV.Columns.Add("images", "")
        DGV.Columns.Add("pack", "")
        DGV.Columns.Add("opening", "")
        DGV.Columns.Add("mini", "")
        DGV.Columns.Add("maxi", "")
        DGV.Columns.Add("diff", "")
        DGV.Columns.Add("o_y", "")
        DGV.Columns.Add("b_y", "")
        DGV.Columns.Add("bal", "")
        DGV.Columns.Add("terHed", "")
        DGV.Columns.Add("gcode", "")
        DGV.Columns.Add("gcode2", "")
        DGV.Columns.Add("gcode3", "")
        DGV.Columns.Add("tempid", "")
    End Sub
    ''' <summary>
    ''' Lays out the item lists. A running counter k gives each shown column the next DisplayIndex,
    ''' so visible columns stay contiguous whatever options are on. Each width is read from the
    ''' header label above it, after alignLabelofItemHeader has run.
    ''' </summary>
    Private Sub alignDGV_column()
        alignLabelofItemHeader()
        Dim k As Integer = -1
        ' Every column starts hidden, so only those switched on below appear and no leftover
        ' column from a previous layout stays visible.
        For i = 0 To DGV.Columns.Count - 1 : DGV.Columns(i).Visible = False : Next
        ' The code column leads only for Itmcode "A" or "S", and never on the value_tax list.
        If (Trim(Setting.Itmcode) = "A" Or Trim(Setting.Itmcode) = "S") And myLoadList <> "value_tax" Then
            k = k + 1
            DGV.Columns("name").DisplayIndex = k
            DGV.Columns("name").Visible = True
            DGV.Columns("name").Width = lblItemCode.Width
        End If

        k = k + 1
        DGV.Columns("billname").DisplayIndex = k
        DGV.Columns("billname").Visible = True
        DGV.Columns("billname").Width = lblProductName.Width
        ' The third column depends on WithItem: "C" shows sname, "M" shows mrp, anything else
        ' shows packing. Any list ending in "tax" always falls to packing.
        If Setting.WithItem = "C" And Microsoft.VisualBasic.Right(myLoadList, 3) <> "tax" Then
            k = k + 1
            DGV.Columns("sname").DisplayIndex = k
            DGV.Columns("sname").Visible = True
            DGV.Columns("sname").Width = lblPacking.Width
        ElseIf Setting.WithItem = "M" And Microsoft.VisualBasic.Right(myLoadList, 3) <> "tax" Then
            k = k + 1
            DGV.Columns("mrp").DisplayIndex = k
            DGV.Columns("mrp").Visible = True
            DGV.Columns("mrp").Width = lblPacking.Width
        Else
            k = k + 1
            DGV.Columns("packing").DisplayIndex = k
            DGV.Columns("packing").Visible = True
            DGV.Columns("packing").Width = lblPacking.Width
        End If

        ' Evsano is a batch-style list too, so it gets the batch columns even though its name lacks
        ' "batch".
        If InStr(myLoadList, "batch") > 0 Or myLoadList = "Evsano" Then
            ' Extra is taken out of the batch width so that exp and batchno together fill
            ' lblBatch. For example, a 150-wide label gives exp 70 and batchno 80. Without AskExp,
            ' Extra stays 0 and batchno takes the full width.
            Dim Extra As Double = 0
            If Setting.AskExp = "Y" Then
                lblBatch.Text = "Exp. " & Setting.BatchHeading
                Extra = 70
                k = k + 1
                DGV.Columns("exp").DisplayIndex = k
                DGV.Columns("exp").Visible = True
                DGV.Columns("exp").Width = CInt(Extra)
                DGV.Columns("exp").DefaultCellStyle.Format = Format("MMM-yy", "")
            End If
            k = k + 1
            DGV.Columns("batchno").DisplayIndex = k
            DGV.Columns("batchno").Visible = True
            DGV.Columns("batchno").Width = CInt(lblBatch.Width - Extra)
            ' An M.R.P heading means the batch column holds a price, so it is right-aligned like
            ' the other numbers.
            If Setting.BatchHeading = "M.R.P" Then
                DGV.Columns("batchno").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            End If
        End If
        ' The stock column always comes next, whichever optional columns came before it.
        k = k + 1

        DGV.Columns("balance1").DisplayIndex = k
        DGV.Columns("balance1").Visible = True
        ' The format pattern is "0." followed by DeciStock zeros, so a DeciStock of 3 shows 12.5
        ' as 12.500.
        DGV.Columns("balance1").DefaultCellStyle.Format = Format("0." & StrDup(Setting.DeciStock, "0"), "")
        DGV.Columns("balance1").Width = lblStock.Width
        DGV.Columns("balance1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' A zero-width unit label keeps the unit column hidden and its slot unused.
        If lblUnit.Width > 0 Then
            k = k + 1

            DGV.Columns("unit").DisplayIndex = k
            DGV.Columns("unit").Visible = True
            DGV.Columns("unit").Width = lblUnit.Width
        End If

        ' Maps the valuation choice to a rate column name. "B-RATE" gives rateb, "M.R.P." gives
        ' mrp and "PUR.RATE" gives prate. Any text not listed falls through to lprate. The result
        ' is kept in Rate for the rate column below and for ReAlign_DGVcolumn.
        Rate = IIf(txtStockValueOn.Text = "A-RATE", "ratea", IIf(txtStockValueOn.Text = "B-RATE", "rateb", IIf(txtStockValueOn.Text = "C-RATE", "ratec", IIf(txtStockValueOn.Text = "D-RATE", "rated", IIf(txtStockValueOn.Text = "E-RATE", "ratee", IIf(txtStockValueOn.Text = "F-RATE", "ratef", IIf(txtStockValueOn.Text = "G-RATE", "rateg", IIf(txtStockValueOn.Text = "H-RATE", "rateh", IIf(txtStockValueOn.Text = "I-RATE", "ratei", IIf(txtStockValueOn.Text = "M.R.P.", "mrp", IIf(txtStockValueOn.Text = "PUR.RATE", "prate", "lprate")))))))))))

        ' The minimum and maximum lists show the limit and its difference in place of rate and
        ' amount. Evsano uses the maximum layout.
        If myLoadList = "minimum" Then

            k = k + 1
            DGV.Columns("minimum").DisplayIndex = k
            DGV.Columns("minimum").Visible = True
            DGV.Columns("minimum").DefaultCellStyle.Format = Format("0." & StrDup(Setting.Deci, "0"), "")
            DGV.Columns("minimum").Width = lblRate.Width
            DGV.Columns("minimum").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            k = k + 1
            DGV.Columns("diff").DisplayIndex = k
            DGV.Columns("diff").Visible = True
            ' The 10 taken off the amount label width matches the amount column in the rate layout
            ' and in the group layout.
            DGV.Columns("diff").Width = lblAmount.Width - 10
            DGV.Columns("diff").DefaultCellStyle.Format = Format("0." & StrDup(Setting.Deci, "0"), "")
            DGV.Columns("diff").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        ElseIf myLoadList = "maximum" Or myLoadList = "Evsano" Then

            k = k + 1
            DGV.Columns("maximum").DisplayIndex = k
            DGV.Columns("maximum").Visible = True
            DGV.Columns("maximum").DefaultCellStyle.Format = Format("0." & StrDup(Setting.Deci, "0"), "")
            DGV.Columns("maximum").Width = lblRate.Width
            DGV.Columns("maximum").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            k = k + 1
            DGV.Columns("diff").DisplayIndex = k
            DGV.Columns("diff").Visible = True
            DGV.Columns("diff").Width = lblAmount.Width - 10
            DGV.Columns("diff").DefaultCellStyle.Format = Format("0." & StrDup(Setting.Deci, "0"), "")
            DGV.Columns("diff").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ElseIf lblRate.Width > 0 Then
            ' A zero-width rate label (the total and group lists) leaves rate and amount hidden, as for unit.
            k = k + 1
            ' Rate is a column name chosen above, so this branch shows whichever rate the user
            ' picked.
            DGV.Columns(Rate).DisplayIndex = k
            DGV.Columns(Rate).Visible = True
            DGV.Columns(Rate).DefaultCellStyle.Format = Format("0." & StrDup(Setting.Deci, "0"), "")
            DGV.Columns(Rate).Width = lblRate.Width
            DGV.Columns(Rate).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            k = k + 1
            DGV.Columns("amount").DisplayIndex = k
            DGV.Columns("amount").Visible = True
            DGV.Columns("amount").Width = lblAmount.Width - 10
            DGV.Columns("amount").DefaultCellStyle.Format = Format("0." & StrDup(Setting.Deci, "0"), "")
            DGV.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End If

    End Sub
    ''' <summary>
    ''' Restores the column order after the user or the grid has rearranged it. It does not change
    ''' visibility or width. It orders unit, Rate and amount unconditionally, and checks only for
    ''' "batch" in myLoadList, so Evsano and the exp column are not placed here.
    ''' </summary>
    Public Sub ReAlign_DGVcolumn()
        Dim k As Integer = -1
        If Trim(Setting.Itmcode) = "A" Or Trim(Setting.Itmcode) = "S" Then
            k = k + 1
            DGV.Columns("name").DisplayIndex = k

        End If

        k = k + 1
        DGV.Columns("billname").DisplayIndex = k

        If Setting.WithItem = "C" Then
            k = k + 1
            DGV.Columns("sname").DisplayIndex = k
        ElseIf Setting.WithItem = "M" Then
            k = k + 1
            DGV.Columns("mrp").DisplayIndex = k
        Else
            k = k + 1
            DGV.Columns("packing").DisplayIndex = k
        End If

        If InStr(myLoadList, "batch") > 0 Then
            k = k + 1
            DGV.Columns("batchno").DisplayIndex = k
        End If
        k = k + 1

        DGV.Columns("balance1").DisplayIndex = k
        k = k + 1

        DGV.Columns("unit").DisplayIndex = k

        k = k + 1
        DGV.Columns(Rate).DisplayIndex = k
        k = k + 1
        DGV.Columns("amount").DisplayIndex = k
    End Sub
    ''' <summary>
    ''' Loads the current list. It shows the wait message, picks the stock fields, builds and runs
    ''' the query into dt, and for Evsano also fetches the remote price list and the mapitem table.
    ''' It then calls Update_DGV and closes the wait forms. Any exception is shown in a message box.
    ''' </summary>
    Public Sub updateAlllist()
        Try
            meAt = "item"
            WaitShadow.Close()
            WaitShadow.Show()
            WaitShadow.ShadoAlign(pleasewaitform)
            pleasewaitform.lblMsg1.Text = "Loading Data"
            ' Repaints both forms now, because the query that follows runs on the UI thread and
            ' would otherwise block the "Loading Data" text from drawing.
            Me.Refresh() : pleasewaitform.Refresh()
            Dim myStockTable As String, myOpening As String
            ' A store value other than "Z" switches to per-store fields. For example, store 3
            ' reads STQ_3 as balance and STO_3 as opening. No store, or "Z", uses the plain
            ' balance and opening fields.
            If myStore <> Nothing Then
                If myStore <> "Z" Then
                    ' Both branches give the same names, so a comma in myStore does not change the
                    ' result.
                    If InStr(myStore, ",") > 0 Then
                        myStockTable = "STQ_" & myStore & ""
                        myOpening = "STO_" & myStore & ""
                    Else
                        myStockTable = "STQ_" & myStore & ""
                        myOpening = "STO_" & myStore & ""
                    End If
                    lblTotalSale.Visible = False
                    lblTotalPurchase.Visible = False
                    lblStore.Text = "Store : " & myStoreName
                Else
                    myStockTable = "balance"
                    myOpening = "opening"
                End If
            Else
                myStockTable = "balance"
                myOpening = "opening"
            End If

            FormatDataGridView(DGV, StyleGrid.Regular, colorMybaseBack, "Verdana", colorMybaseTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 2)

            ' Alternate rows are the base back colour darkened by 10 on each channel, so
            ' (240,240,240) becomes (230,230,230).
            DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))

            Dim sql As String = ""
            ' SqlOne and SqlTwo list the item fields the batch queries need, since those select
            ' from probat and items together rather than I.*. SqlTwo adds the item rate fields.
            Dim SqlOne As String = ",i.code,i.name,I.billname,i.product,I.packing,i.unit,I.pack,I.taxl,I.saltax,I.salinex,I.taxc,I.purtax,I.purinex,I.images,i.barcode,i.gcode,i.gcode2,i.gcode3,I.[Status],I.o_y,i.b_y,i.opening,i.rackno"
            Dim SqlTwo As String = ",i.ratea,i.rateb,i.ratec,i.rated,i.ratee,i.ratef,i.rateg,i.rateh,i.ratei,i.prate,i.lprate,i.mrp"
            ' Every query aliases the chosen opening and stock fields as op and bal, o_y and b_y
            ' as debit and credit, and puts in a blank sname and a zero amount, so the grid sees
            ' the same names for every list type.
            If myLoadList = "whole_total" Or myLoadList = "minimum" Or myLoadList = "maximum" Then

                sql = "select '' AS sname,0 AS amount, I.*,I." & myOpening & " as op, I.o_y as debit, I.b_y as credit,I." & myStockTable & " as bal from items AS I WHERE I.code <> 999999999 "

            ElseIf myLoadList = "whole_group" Then

                sql = "select '' AS sname,0 AS amount,I.*,I." & myOpening & " as op, I.o_y as debit, I.b_y as credit,I." & myStockTable & " as bal from items AS I WHERE I.code <> 999999999 and I.gcode in (" & GroupCodeList & ") "

            ElseIf myLoadList = "whole_batch" Or myLoadList = "Evsano" Then

                ' Batch lists join each probat row to its item by code. The power text is sph,
                ' cyl, axis and addd joined with slashes.
                sql = "select '' AS sname,0 AS amount,P.batchno,p.exp,P." & myOpening & " as op, P.o_y as debit, P.b_y as credit,P." & myStockTable & " as bal,P.sph +'/'+p.cyl +'/'+p.axis +'/'+p.addd as power,p.tempid" & SqlOne & SqlTwo & " from probat AS P,items as I WHERE I.code <> 999999999 and i.code=P.code and I.gcode in (" & GroupCodeList & ") "

            End If


            If myLoadList = "available_total" Then

                sql = "select '' AS sname,0 AS amount,I.*,I." & myOpening & " as op, I.o_y as debit, I.b_y as credit,I." & myStockTable & " as bal from items AS I WHERE I.code <> 999999999 "

            ElseIf myLoadList = "available_group" Then

                sql = "select '' AS sname,0 AS amount,I.*,I." & myOpening & " as op, I.o_y as debit, I.b_y as credit,I." & myStockTable & " as bal from items AS I WHERE I.code <> 999999999 and I.gcode in (" & GroupCodeList & ") "

            ElseIf myLoadList = "available_batch" Then

                sql = "select '' AS sname,0 AS amount,P.batchno,p.exp,P." & myOpening & " as op, P.o_y as debit, P.b_y as credit,P." & myStockTable & " as bal,P.sph +'/'+p.cyl +'/'+p.axis +'/'+p.addd as power,p.tempid" & SqlOne & SqlTwo & "  from probat AS P,items as I WHERE I.code <> 999999999 and i.code=P.code and I.gcode in (" & GroupCodeList & ") "

            End If

            If myLoadList = "value_total" Then

                sql = "select '' AS sname,0 AS amount,I.*,I." & myOpening & " as op, I.o_y as debit, I.b_y as credit,I." & myStockTable & " as bal from items AS I WHERE I.code <> 999999999 "

            ElseIf myLoadList = "value_group" Then

                sql = "select '' AS sname,0 AS amount,I.*,I." & myOpening & " as op, I.o_y as debit, I.b_y as credit,I." & myStockTable & " as bal from items AS I WHERE I.code <> 999999999 and I.gcode in (" & GroupCodeList & ")  "

            ElseIf myLoadList = "value_tax" Then

                sql = "select '' AS sname,0 AS amount,I.*,I." & myOpening & " as op, I.o_y as debit, I.b_y as credit,I." & myStockTable & " as bal from items AS I WHERE I.code <> 999999999 and I.gcode in (" & GroupCodeList & ")  "

            ElseIf myLoadList = "value_batch" Then

                ' With RatesFrom "M" the rates come from the item through SqlTwo. Otherwise each
                ' batch carries its own rate fields from P, and SqlTwo is left out so the names
                ' are not selected twice.
                If Setting.RatesFrom = "M" Then

                    sql = "select '' AS sname,0 AS amount,I.misc1,P.batchno,p.exp,P." & myOpening & " as opening,P." & myOpening & " as op, P.o_y as debit, P.b_y as credit,P." & myStockTable & " as bal ,P.sph +'/'+p.cyl +'/'+p.axis +'/'+p.addd as power,p.tempid " & SqlOne & SqlTwo & " from probat AS P,items as I WHERE I.code <> 999999999 and i.code=P.code and I.gcode in (" & GroupCodeList & ") "

                Else

                    sql = "select '' AS sname,0 AS amount,I.misc1,P.batchno,p.exp,P.ratea,P.rateb,P.ratec,P.rated,P.ratee,P.ratef,P.rateg,P.rateh,P.ratei,P.prate,P.lprate,P.mrp,P." & myOpening & " as opening,P." & myOpening & " as op, P.o_y as debit, P.b_y as credit,P." & myStockTable & " as bal,P.sph +'/'+p.cyl +'/'+p.axis +'/'+p.addd as power,p.tempid " & SqlOne & " from probat AS P,items as I WHERE I.code <> 999999999 and i.code=P.code and I.gcode in (" & GroupCodeList & ") "

                End If

            End If

            ' The group, category and HSN filters are added on top of any group filter already in
            ' the base query, so a row must pass all of them.
            If myGroupWiseCodeList IsNot Nothing AndAlso myGroupWiseCodeList.Length > 0 Then sql = sql + " and i.gcode in(" + myGroupWiseCodeList + ") "
            If myCategCodeList IsNot Nothing AndAlso myCategCodeList.Length > 0 Then sql = sql + " and i.gcode2 in(" + myCategCodeList + ") "
            If myHsnCodeList IsNot Nothing AndAlso myHsnCodeList.Length > 0 Then sql = sql + " and i.hsn in(" + myHsnCodeList + ") "
            ' The batch values are bound as OLE DB parameters, which match the ? marks by
            ' position. Each Add below must therefore follow the same order as its ? in the text.
            Dim batchParams As New List(Of String)
            ' Batch text filters apply only to lists ending in "batch", so Evsano never gets them.
            If Microsoft.VisualBasic.Right(myLoadList, 5) = "batch" Then
                If txtBatchAt.Text = "Exact" Then
                    If txtBatchEquel.Text.Trim.Length > 0 Then
                        sql = sql & " and P.batchno=? "
                        batchParams.Add(txtBatchEquel.Text.Trim)
                    End If
                    If txtBatchNot.Text.Trim.Length > 0 Then
                        sql = sql & " and P.batchno<>? "
                        batchParams.Add(txtBatchNot.Text.Trim)
                    End If

                ElseIf txtBatchAt.Text = "In Start" Then
                    ' For "In Start" the prefix length is put into the text while the prefix
                    ' itself is bound. Typing AB1 compares the first 3 characters of batchno with
                    ' AB1, using substring on the server and mid otherwise.
                    Dim q1 As Integer = Len(txtBatchEquel.Text.Trim)
                    Dim q2 As Integer = Len(txtBatchNot.Text.Trim)
                    If txtBatchEquel.Text.Trim.Length > 0 Then
                        If DataFrom = "server" Then
                            sql = sql & " and substring(P.batchno,1," & q1 & ")=? "
                        Else

                            sql = sql & " and mid(P.batchno,1," & q1 & ")=? "

                        End If
                        batchParams.Add(txtBatchEquel.Text.Trim)
                    End If

                    If txtBatchNot.Text.Trim.Length > 0 Then
                        If DataFrom = "server" Then
                            sql = sql & " and substring(P.batchno,1," & q2 & ")<>? "
                        Else
                            sql = sql & " and mid(P.batchno,1," & q2 & ")<>? "
                        End If
                        batchParams.Add(txtBatchNot.Text.Trim)
                    End If
                ElseIf txtBatchAt.Text = "Anywhere" Then
                    If txtBatchEquel.Text.Trim.Length > 0 Then
                        sql = sql & " and P.batchno Like ? "
                        ' For "Anywhere" the value is wrapped in % so that Like matches it at any
                        ' position, and not Like rules it out at any position.
                        batchParams.Add("%" & txtBatchEquel.Text.Trim & "%")
                    End If
                    If txtBatchNot.Text.Trim.Length > 0 Then
                        sql = sql & " and P.batchno not Like ? "
                        batchParams.Add("%" & txtBatchNot.Text.Trim & "%")
                    End If

                End If
                ' Val reads only the leading number of the MRP box, so text that does not start
                ' with a number gives 0.
                If txtMrp.Text.Trim.Length > 0 Then sql = sql & " and P.mrp=" & Val(txtMrp.Text) & " "
            End If


            ' Every list is sorted by the item field named in myIndexOn, including the batch
            ' lists.
            sql = sql & " ORDER BY I." & myIndexOn & " "


            ' The connection is opened only around Fill and closed in Finally, so a failed query
            ' does not leave it open.
            Dim DHU As New OleDb.OleDbConnection With {.ConnectionString = connectionString}
            DHU.Open()
            Dim sa As New OleDb.OleDbDataAdapter(sql, DHU)
            For Each batchValue As String In batchParams
                sa.SelectCommand.Parameters.AddWithValue("?", batchValue)
            Next
            dt = New DataTable
            Try
                sa.Fill(dt)
            Finally
                DHU.Close()
            End Try
            ' For Evsano, the shop code is sent as JSON to the remote price-list call, whose
            ' result goes into EvsanoDs. The closed connection is then reopened to load mapitem
            ' into MpDt.
            If myLoadList = "Evsano" Then
                Try

                    ' This serialises to an eKyc object holding an empty userMobile and the
                    ' configured shopCode.
                    Dim obj = New With {.eKyc = New With {.userMobile = "", .shopCode = Setting.ShopCode}}
                    Dim js = New JavaScriptSerializer()
                    Dim vds As New appLoginSer.appLoginSer1
                    EvsanoDs = New DataSet
                    Dim str As String = js.Serialize(obj)
                    EvsanoDs = vds.GetPriceListFrom_EVSANO(str)
                    ' Any failure in this block is caught and ignored, so Update_DGV still runs
                    ' with dt.
                    Dim da As New OleDb.OleDbDataAdapter("select * from mapitem", DHU)
                    MpDt = New DataTable
                    DHU.Open()
                    da.Fill(MpDt)
                    DHU.Close()
                Catch ex As Exception

                End Try
            End If

            ' The grid is filled only after dt and any Evsano data are loaded.
            Update_DGV()

            pleasewaitform.Close()
            WaitShadow.Close()
        Catch ex As Exception
            ' The wait forms are closed only on the success path above, so after an error they
            ' stay open behind this message.
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Lays out the group summary. It restyles the grid in bold Courier New and shows only the
    ''' name, stock and amount, sized to the group header labels that alignLabelofGROUPHeader sets
    ''' up first.
    ''' </summary>
    Private Sub alignDGV_column_GroupList()
        alignLabelofGROUPHeader()
        Dim k As Integer = -1
        For i = 0 To DGV.Columns.Count - 1 : DGV.Columns(i).Visible = False : Next
        FormatDataGridView(DGV, StyleGrid.Bold, colorMybaseBack, "Courier New", colorMybaseTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 6)
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))

        k = k + 1
        DGV.Columns("billname").DisplayIndex = k
        DGV.Columns("billname").Visible = True
        DGV.Columns("billname").Width = lblProductName.Width

        k = k + 1
        ' This layout reads the balance column, not balance1 used by the item layout, but it
        ' formats it with the same DeciStock pattern.
        DGV.Columns("balance").DisplayIndex = k
        DGV.Columns("balance").Visible = True
        DGV.Columns("balance").DefaultCellStyle.Format = Format("0." & StrDup(Setting.DeciStock, "0"), "")
        DGV.Columns("balance").Width = lblStock.Width
        DGV.Columns("balance").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        k = k + 1
        DGV.Columns("amount").DisplayIndex = k
        DGV.Columns("amount").Visible = True
        DGV.Columns("amount").Width = lblAmount.Width - 10
        DGV.Columns("amount").DefaultCellStyle.Format = Format("0." & StrDup(Setting.Deci, "0"), "")
        DGV.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

    End Sub

End Class
