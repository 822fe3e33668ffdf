' Fills the adjustment grid with one row per payment mode matched to a ledger entry, and checks
' whether an item line would take stock below its minimum or above its maximum before the line is
' accepted. It also looks up the latest storage location for an item batch, and recalculates the
' round-off and net amount on each timer tick. Check_Minimum_Maximum returns True to stop the
' entry and hand focus back to the grid. The timer handler needs GetTotalBillValue to refresh
' lblNetAmount before it rounds that label in place.
Imports System.Data.OleDb
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Web.Script.Serialization
Imports WelsaVel.AI.OpenAI_API
Imports WelsaVel.AI.OpenAI_API.Chat

Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form

    Private Sub PanelAdjustMent_Design()
        panelAdjustment.Visible = True
        panelAdjustment.Left = 0
        panelAdjustment.Top = panelBottom.Top
        DGV_ADJUSTMENT.Rows.Clear()
        For Each mRow As DataRow In myDtPayModes.Rows
            ' A pay mode with no matching ledger id adds no row, and several matches add one row
            ' each.
            Dim LedRow1() As DataRow = ledgermodule.dtLedger.Select("id='" & mRow.Item("codep") & "'", "")
            For Each LedRow As DataRow In LedRow1
                DGV_ADJUSTMENT.Rows.Add()
                Dim mybuffrow As DataGridViewRow = DGV_ADJUSTMENT.Rows(DGV_ADJUSTMENT.Rows.Count - 1)
                ' Appending String.Empty turns a DBNull mf2 into an empty string, so the ledger
                ' name is used alone when mf2 is blank.
                If Trim(mRow.Item("mf2") & String.Empty).Length > 0 Then
                    mybuffrow.Cells("colHeadAmount").Value = LedRow.Item("lname") & " " & Trim(mRow.Item("mf2") & String.Empty)
                Else
                    mybuffrow.Cells("colHeadAmount").Value = LedRow.Item("lname")
                End If
                mybuffrow.Cells("colColonAmount").Value = ":"
                mybuffrow.Cells("colAmountAdjust").Value = mRow.Item("netamo")
            Next
        Next
    End Sub
    Private Function Check_Minimum_Maximum() As Boolean
        Check_Minimum_Maximum = False
        ' The minimum check runs only for types S or L, where stock goes out, and the maximum
        ' check only for P or D, where stock comes in; a limit of zero disables either check.
        If myItemMin > 0 And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "L") Then
            Dim myStockafter As Double = 0
            Dim myQtyAvaible As Double = myItemMaxQty
            If MyItemPack > 0 Then
                myStockafter = (myQtyAvaible / MyItemPack) - ((Val(txtItemQty1.Text) * MyItemPack) + Val(txtItemQty.Text) + Val(txtItemQtyFree.Text))
            Else
                ' With 50 available, quantity 45 and free 2, the result is 3, so a minimum of 5
                ' triggers the warning.
                myStockafter = (myQtyAvaible) - (Val(txtItemQty.Text) + Val(txtItemQtyFree.Text))
            End If
            If myStockafter <= myItemMin Then
                ' "I" only informs, while "A" lets the user cancel. Any other setting shows
                ' nothing and does not block the line.
                If Setting.StockMinimumIndicate = "I" Then
                    MsgBox("Stock Going Less than MINIMUM")
                ElseIf Setting.StockMinimumIndicate = "A" Then
                    reply = (MsgBox("Stock Going Less than MINIMUM", MsgBoxStyle.YesNo))
                    If reply = vbNo Then
                        disabletext()
                        DGV.Enabled = True
                        DGV.Focus()
                        ' Returning True tells the caller to abandon the line, after the fields
                        ' are disabled and the grid is refocused.
                        Check_Minimum_Maximum = True
                    End If
                End If
            End If
        ElseIf (myItemMax > 0) And (mdistype(TFindex) = "P" Or mdistype(TFindex) = "D") Then
            Dim myStockafter As Double = 0
            Dim myQtyAvaible As Double = myItemMaxQty
            If MyItemPack > 0 Then
                myStockafter = (myQtyAvaible / MyItemPack) + ((Val(txtItemQty1.Text) * MyItemPack) + Val(txtItemQty.Text) + Val(txtItemQtyFree.Text))
            Else
                myStockafter = (myQtyAvaible) + (Val(txtItemQty.Text) + Val(txtItemQtyFree.Text))
            End If
            If myStockafter >= myItemMax Then
                If Setting.StockMaximumIndicate = "I" Then
                    MsgBox("Stock Going Greater than MAXIMUM")
                ElseIf Setting.StockMaximumIndicate = "A" Then
                    reply = (MsgBox("Stock Going Greter than MAXIMUM", MsgBoxStyle.YesNo))
                    If reply = vbNo Then
                        disabletext()
                        DGV.Enabled = True
                        DGV.Focus()
                        Check_Minimum_Maximum = True
                    End If
                End If
            End If
        End If
        If Check_Minimum_Maximum = False Then
            ' An all-zero line is rejected for every party except the one excepted here.
            If Val(txtItemQty.Text) = 0 And Val(txtItemQty1.Text) = 0 And Val(txtItemQtyFree.Text) = 0 Then
                If MyPartyCode = "176" Then ' Damage Breakage Party Code
                Else
                    Check_Minimum_Maximum = True
                End If
            End If
        End If
    End Function
    ''' <summary>
    ''' Returns godwon from the most recent dis row for the item code and batch, or an empty string
    ''' if there is none.
    ''' </summary>
    Private Function getStore_PurchaseBases(ByVal icod As Double, ByVal batch As String) As String
        Using mycon As New OleDbConnection
        mycon.ConnectionString = CompanyModule.connectionString
        mycon.Open()
        getStore_PurchaseBases = String.Empty

        Dim mycmd As New OleDbCommand
        mycmd.Connection = mycon
        mycmd.CommandText = "select godwon from dis where code=? and batch=? order by date desc "
        ' OleDb binds the ? placeholders by position, so these parameters must stay in the same
        ' order as in the query.
        mycmd.Parameters.AddWithValue("@icod", icod)
        mycmd.Parameters.AddWithValue("@batch", batch)
        Dim mymydaten As New OleDbDataAdapter(mycmd)
        Dim dtn As New DataTable
        mymydaten.Fill(dtn)
        If dtn.Rows.Count > 0 Then
            getStore_PurchaseBases = dtn.Rows(0)!godwon
        End If
        mycon.Close()
        End Using
    End Function
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        GetTotalBillValue()

        ' Round-off is the net amount rounded to a whole number minus the net rounded to
        ' Setting.Deci places. For example, 1234.56 with Deci 2 gives 1235 - 1234.56 = 0.44.
        ' Commas are stripped because Val stops reading at the first comma.
        txtRoundOff.Text = Format(Math.Round(Val(Replace(lblNetAmount.Text, ",", "")), 0, MidpointRounding.AwayFromZero) - (Math.Round(Val(Replace(lblNetAmount.Text, ",", "")), Setting.Deci, MidpointRounding.AwayFromZero)), "0." & New String("0"c, Setting.Deci))
        ' This Math.Round overload rounds to a whole number, so 1234.56 is shown as 1235.00.
        lblNetAmount.Text = Format(Math.Round(Val(Replace(lblNetAmount.Text, ",", "")), MidpointRounding.AwayFromZero), "0." & New String("0"c, Setting.Deci))
        MyTranTotals.RoundOff = Val(txtRoundOff.Text)
        ' This reads as (oldBillamount = net) = False, so the difference is shown only when the
        ' amount has changed on a transaction that is not new.
        If oldBillamount = Val(Replace(lblNetAmount.Text, ",", "")) = False And MyCheckTransaction <> "new" Then
            ' For an old amount of 1000 and a new one of 1235, this shows "1000.00 (235.00)". An
            ' increase is shown in green, and a decrease in red.
            lblOldBillAmountAmt.Text = Format(oldBillamount, "0." & New String("0"c, Setting.Deci)) & " (" & Format(Val(Replace(lblNetAmount.Text, ",", "")) - oldBillamount, "0." & New String("0"c, Setting.Deci)) & ")"
            If Val(Replace(lblNetAmount.Text, ",", "")) - oldBillamount > 0 Then
                lblOldBillAmountHed.ForeColor = Color.Green
                lblOldBillAmountAmt.ForeColor = Color.Green
            Else
                lblOldBillAmountHed.ForeColor = Color.Red
                lblOldBillAmountAmt.ForeColor = Color.Red
            End If
            lblOldBillAmountHed.Visible = True
            lblOldBillAmountAmt.Visible = True
        Else
            lblOldBillAmountHed.Visible = False
            lblOldBillAmountAmt.Visible = False
        End If
    End Sub

End Class
