' Fills the outgoing grid from the in-memory detail rows in dtD, loads one row back into the entry
' controls, fetches the rates valid on the entered date, and gathers that day's sales totals. Grid
' and edit boxes read from dtD, while rates and sales come from OleDb queries against the
' database. getsales calls getrates on most of its paths, so both depend on txtDate holding a
' parseable date and on myItemCode being set. An unparseable date makes Convert.ToDateTime throw,
' and the error is shown in a message box.
Imports System.Data.Common
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports WelsaVel.item_module
Partial Class bricksdetailform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds DGV_OUT from the dtD rows with vtype 2, ordered by sno. For example, two rows with
    ''' net totals 100 and 50 and bits 3 and 0 give txtOutput 150, txtOutPcs 3, lblTotOut 150 and
    ''' nsno 2.
    ''' </summary>
    Public Sub update_transporterlist_nikasi()
        ' The boxes start at "0" because the loop adds each row to their current text through Val.
        txtOutput.Text = "0"
        txtOutPcs.Text = "0"
        DGV_OUT.Rows.Clear()
        DGV_OUT.Rows.Clear()
        Dim i As Integer = 0
        Dim tot As Double = 0
        For Each dr As DataRow In dtD.Select("vtype=2", "sno")
            DGV_OUT.Rows.Add()
            With DGV_OUT.Rows(DGV_OUT.Rows.Count - 1)
                .Cells("colID").Value = dr("sno")
                .Cells("colName").Value = Trim(dr("TNAME").ToString)
                ' A zero quantity is shown as an empty cell rather than 0.
                .Cells("colqty_x1").Value = IIf(dr("qty_x1") = 0, "", dr("qty_x1"))
                .Cells("colqty_x2").Value = IIf(dr("qty_x2") = 0, "", dr("qty_x2"))
                .Cells("colqty_x3").Value = IIf(dr("qty_x3") = 0, "", dr("qty_x3"))
                .Cells("colqty_total").Value = IIf(dr("qty_total") = 0, "", dr("qty_total"))
                .Cells("colqty_bit").Value = IIf(dr("qty_bit") = 0, "", dr("qty_bit"))
                .Cells("colqty_nettotal").Value = IIf(dr("qty_nettotal") = 0, "", dr("qty_nettotal"))
                ' tot is kept separately from txtOutput and ends as the same sum, which becomes
                ' lblTotOut.
                tot = tot + dr("qty_nettotal")
                .Cells("coltrate").Value = Val(dr("trate"))
                .Cells("coltamount").Value = Val(dr("tamount"))
                txtOutput.Text = Val(txtOutput.Text) + Val(dr("qty_nettotal"))
                txtOutPcs.Text = Val(txtOutPcs.Text) + Val(dr("qty_bit"))
                i = i + 1
            End With
        Next
        lblTotOut.Text = tot
        ' nsno ends as the number of outgoing rows just added.
        nsno = i
    End Sub
    ''' <summary>
    ''' sno is the 1-based row number, so the grids are indexed with sno - 1. A typ of 1 fills the
    ''' filling controls and any other value fills the outgoing ones.
    ''' </summary>
    Public Sub update_textbox(ByVal sno As Short, ByVal typ As Short)
        Dim a As String
        Dim sql_con As New OleDbConnection
        Dim adp As OleDbDataAdapter
        sql_con.ConnectionString = connectionString
        sql_con.Open()
        a = "select * from tempbricks_mt where VAL(vtype) = " & Val(typ) & " and VAL(sno) = " & Val(sno) & " order by sno"
        adp = New OleDbDataAdapter(a, sql_con)
        Dim dsTran As DataSet = New DataSet
        adp.Fill(dsTran, "setups_Table")
        sql_con.Close()
        If typ = 1 Then
            For i = 0 To cmbFillManufName.Items.Count - 1
                ' Only the first 20 characters of each combo item are compared, trimmed, with the
                ' grid name. The loop does not stop at a match, so the last matching item is the
                ' one selected.
                If Trim(Microsoft.VisualBasic.Strings.Left(cmbFillManufName.Items(i), 20)) = Trim(DGV2.Item("colName", sno - 1).Value) Then
                    cmbFillManufName.SelectedIndex = i
                End If
            Next
            ' The transporter combo is matched only when setting.BricksTransport is "Y".
            If setting.BricksTransport = "Y" Then
                For i = 0 To cmbFillTransName.Items.Count - 1
                    If Trim(Microsoft.VisualBasic.Strings.Left(cmbFillTransName.Items(i), 20)) = Trim(DGV1.Item("colName", sno - 1).Value) Then
                        cmbFillTransName.SelectedIndex = i
                    End If
                Next
            End If
            ' If several dtD rows share this vtype and sno, the last one's values stay in the
            ' boxes. If no row matches, the boxes keep their old text.
            For Each dr As DataRow In dtD.Select("vtype=" & typ & " and sno=" & sno)
                txtFillX1.Text = dr("qty_x1").ToString
                txtFillX2.Text = dr("qty_x2").ToString
                txtFillX3.Text = dr("qty_x3").ToString
                ' The fourth box holds qty_bit, not a fourth quantity column.
                txtFillX4.Text = dr("qty_bit").ToString
            Next
        Else
            For i = 0 To cmbOutTransName.Items.Count - 1
                If Trim(Microsoft.VisualBasic.Strings.Left(cmbOutTransName.Items(i), 20)) = Trim(DGV_OUT.Item("colName", sno - 1).Value) Then
                    cmbOutTransName.SelectedIndex = i
                End If
            Next
            For Each dr As DataRow In dtD.Select("vtype=" & typ & " and sno=" & sno)
                txtOutX1.Text = dr("qty_x1").ToString
                txtOutX2.Text = dr("qty_x2").ToString
                txtOutX3.Text = dr("qty_x3").ToString
                txtOutX4.Text = dr("qty_bit").ToString
            Next
        End If
    End Sub
    ''' <summary>
    ''' Loads the rate row for the item whose DateFrom to DateTo range contains the entered date,
    ''' then stores four rate fields and shows them in Label39.
    ''' </summary>
    Public Sub getrates()
        Dim sql_con As New OleDbConnection
        Try
            Dim a As String
            Dim adp As OleDbDataAdapter
            sql_con.ConnectionString = connectionString
            sql_con.Open()
            Dim sql_com As New OleDbCommand
            sql_com.Connection = sql_con
            sql_com.CommandText = "select * from rate where code=? And DateFrom<=? and DateTo>=? order by srno "
            ' OleDb binds ? placeholders by position, so the parameters must stay in the order
            ' code, from-date, to-date. The parameter names are ignored.
            sql_com.Parameters.AddWithValue("@code", myItemCode)
            sql_com.Parameters.AddWithValue("@dfrom", Convert.ToDateTime(txtDate.Text))
            sql_com.Parameters.AddWithValue("@dto", Convert.ToDateTime(txtDate.Text))
            adp = New OleDbDataAdapter(sql_com)
            Dim ds1 As DataSet = New DataSet
            adp.Fill(ds1, "rate_Table")
            sql_con.Close()
            ' With no matching rate the rate fields keep their previous values and focus moves to
            ' the entry number.
            If ds1.Tables("rate_Table").Rows.Count = 0 Then
                MsgBox("Rates not availabel, Please first feed rate")
                txtEntryNo.Focus()
            Else
                For i = 0 To ds1.Tables("rate_Table").Rows.Count - 1
                    ' Every pass reads row 0, so the first row by srno wins however many ranges
                    ' match.
                    RateLaborOUT = ds1.Tables("rate_Table").Rows(0).Item("ratef").ToString
                    RateFIRE = ds1.Tables("rate_Table").Rows(0).Item("rateg").ToString
                    RateMnf = ds1.Tables("rate_Table").Rows(0).Item("rateh").ToString
                    RateLaborIN = ds1.Tables("rate_Table").Rows(0).Item("ratei").ToString
                Next
                ' setting.Deci sets the decimal places. For example, a Deci of 2 gives the pattern
                ' "0.00", so a rate of 12.5 shows as "12.50".
                Label39.Text = "Rates -  Labour In : " & Format(RateLaborIN, "0." & New String("0"c, setting.Deci)) & " Out : " & Format(RateLaborOUT, "0." & New String("0"c, setting.Deci)) & " Mnfs. : " & Format(RateMnf, "0." & New String("0"c, setting.Deci))

                ' A new entry moves on to the filling box and takes its item name from
                ' MyItem.Billname. Otherwise focus returns to the date.
                If meLoadAs = "new" Then
                    txtBricksFilling.Focus()
                    txtItemName.Text = MyItem.Billname
                Else
                    txtDate.Focus()
                End If
            End If
        Catch exp As Exception
            MsgBox(exp.ToString)
        Finally
            sql_con.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Checks whether another entry exists for this item and date, excluding the current entry
    ''' number. Only when none exists does it total the day's sales and open the detail panel.
    ''' </summary>
    Public Sub getsales()
        Dim sql_con As New OleDbConnection
        Try
            Dim a As String
            Dim adp As OleDbDataAdapter
            sql_con.ConnectionString = connectionString
            sql_con.Open()
            a = "select * from  bricksdetail where itemcode=? and entrydate=? and entryno<>?"
            Dim sql_com As New OleDbCommand
            sql_com.Connection = sql_con
            sql_com.CommandText = a
            sql_com.Parameters.AddWithValue("@a", Val(myItemCode))
            sql_com.Parameters.AddWithValue("@b", Convert.ToDateTime(txtDate.Text))
            sql_com.Parameters.AddWithValue("@c", Val(txtEntryNo.Text))
            adp = New OleDbDataAdapter(sql_com)
            Dim ds2 As DataSet = New DataSet
            adp.Fill(ds2, "bricksdetail_Table")
            ' Totals are rebuilt only when no other entry exists for this item and date (the
            ' current entry number is excluded). Otherwise only the
            ' rates are loaded.
            If ds2.Tables("bricksdetail_Table").Rows.Count = 0 Then

                ' The totals are reset before the sums below add to them.
                bricksfromchimni = 0
                bricksfromchatta = 0
                brickspcs = 0
                cashsale = 0
                creditsale = 0
                itemsale = 0

                ' The stored date column is matched by its trimmed text against the text in
                ' txtDate, so both must use the same date format.
                a = "select * from mdis where trim(date) = ?  "
                sql_com = New OleDbCommand(a, sql_con)
                sql_com.Parameters.AddWithValue("@d", Trim(txtDate.Text))
                adp = New OleDbDataAdapter(sql_com)
                ds2 = New DataSet
                adp.Fill(ds2, "mdis_Table")
                If ds2.Tables("mdis_Table").Rows.Count = 0 Then
                    ' Answering No leaves the panels unchanged and exits, and Finally still closes
                    ' the connection. Answering Yes loads the rates and shows zero totals.
                    reply = MsgBox("Sales not entered,Continue...?", MsgBoxStyle.YesNo)
                    If reply = vbYes Then
                        getrates()
                    Else
                        txtDate.Focus()
                        Exit Sub
                    End If
                Else
                    ' Cash sums the cash column and creditsale sums the final column over every
                    ' row for the date.
                    For i = 0 To ds2.Tables("mdis_Table").Rows.Count - 1
                        cashsale = Val(cashsale) + Val(ds2.Tables("mdis_Table").Rows(i).Item("cash").ToString)
                        creditsale = Val(creditsale) + Val(ds2.Tables("mdis_Table").Rows(i).Item("final").ToString)
                    Next
                    a = "select * from dis where trim(date) = ? and val(code) = '" & Val(myItemCode) & "' "
                    sql_com = New OleDbCommand(a, sql_con)
                    sql_com.Parameters.AddWithValue("@d", Trim(txtDate.Text))
                    adp = New OleDbDataAdapter(sql_com)
                    ds2 = New DataSet
                    adp.Fill(ds2, "dis_Table")
                    For i = 0 To ds2.Tables("dis_Table").Rows.Count - 1
                        ' Each row adds qty plus free to one bucket chosen by its batch text:
                        ' OUTSIDE, INSIDE or PCS. Any other batch adds only to itemsale. For
                        ' example, an INSIDE row with qty 1000 and free 20 adds 1020 to
                        ' bricksfromchimni.
                        bricksfromchatta = bricksfromchatta + IIf(Trim(ds2.Tables("dis_Table").Rows(i).Item("batch")) = "OUTSIDE", Val(ds2.Tables("dis_Table").Rows(i).Item("qty")) + Val(ds2.Tables("dis_Table").Rows(i).Item("free")), 0)
                        bricksfromchimni = bricksfromchimni + IIf(Trim(ds2.Tables("dis_Table").Rows(i).Item("batch")) = "INSIDE", Val(ds2.Tables("dis_Table").Rows(i).Item("qty")) + Val(ds2.Tables("dis_Table").Rows(i).Item("free")), 0)
                        brickspcs = brickspcs + IIf(Trim(ds2.Tables("dis_Table").Rows(i).Item("batch")) = "PCS", Val(ds2.Tables("dis_Table").Rows(i).Item("qty")) + Val(ds2.Tables("dis_Table").Rows(i).Item("free")), 0)
                        itemsale = itemsale + Val(ds2.Tables("dis_Table").Rows(i).Item("amount"))
                    Next
                    getrates()
                End If
                lblSalesInside.Text = Format(Val(bricksfromchimni), "0")
                lblSalesOutSide.Text = Format(Val(bricksfromchatta), "0")
                lblSalesPcs.Text = Format(brickspcs, "0")
                ' Label48 shows inside plus outside bricks, and Label47 below shows cash plus
                ' credit.
                Label48.Text = Format(Val(bricksfromchatta) + Val(bricksfromchimni), "0")
                Label49.Text = Format(brickspcs, "0")
                Label50.Text = Format(itemsale, "0.00")
                Label40.Text = Format(Val(cashsale), "0.00")
                Label41.Text = Format(Val(creditsale), "0.00")
                Label47.Text = Format(Val(creditsale + cashsale), "0.00")
                ' The detail panel is enabled and the header is locked, so the date and item
                ' cannot change once totals are loaded.
                panelAllDetail.Enabled = True

                txtBricksFilling.Focus()
                panelHeader.Enabled = False
            Else
                ' When another entry already exists, only the rates load. In new mode a warning is
                ' shown and focus goes back to the date.
                getrates()
                If meLoadAs = "new" Then
                    MsgBox("Entry available for this Date")
                    txtDate.Focus()
                End If
            End If
            sql_con.Close()
        Catch exp As Exception
            MsgBox(exp.ToString)
        Finally
            sql_con.Close()
        End Try
    End Sub

End Class
