' Recomputes closing stock quantity and value for each group row in the form's dt table up to a
' chosen date, and lets the user change the grid's search mode. update_StockUpTo_GroupWise resets
' the rows and reads summed dis movements through OleDb, using a store column and a rate column
' chosen from form state. It folds those movements into the rows by gcode and then calls
' Update_DGV to redraw the grid. The search-mode handlers save the choice as a user setting,
' reload settings to pick fldName, and also call Update_DGV.
Imports System.Data.OleDb
Imports MaterialSkin.Controls
Imports WelsaVel.CustomerForm
Partial Public Class StockStatusForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works on the shared connectionString and the form fields myStore, dt, setting and Rate. The
    ''' Try covers everything after Open, so any failure in the query or the totals shows one
    ''' message, and the connection is still closed at the end.
    ''' </summary>
    Public Sub update_StockUpTo_GroupWise()
        Dim dbConnection As New OleDbConnection
        dbConnection.ConnectionString = connectionString
        dbConnection.Open()
        Try
            Dim qry As String = String.Empty
            Dim StoreQty As String
            Dim StoreBal As String

            ' A store code other than "Z" makes the balance column the per-store STO_ column and
            ' hides the sale and purchase totals. No store, or "Z", falls back to the opening
            ' column.
            If myStore <> Nothing Then
                If myStore <> "Z" Then
                    If InStr(myStore, ",") > 0 Then
                        StoreQty = "STQ_" & myStore
                        StoreBal = "STO_" & myStore
                    Else
                        StoreQty = "STQ_" & myStore
                        StoreBal = "STO_" & myStore
                    End If
                    lblTotalSale.Visible = False
                    lblTotalPurchase.Visible = False
                    lblStore.Text = "Store : " & myStoreName
                Else
                    StoreBal = "opening"
                End If
            Else
                StoreBal = "opening"
            End If

            ' Each group row restarts from its opening quantity with zero value, so a repeated run
            ' doesn't add onto the previous totals.
            For Each dr As DataRow In dt.Rows
                dr("balance") = dr("opening")
                dr("amount") = 0
            Next
            ProgressBar.Maximum = dt.Rows.Count
            lblTot.Text = "Total" & vbCrLf & dt.Rows.Count
            lblPer.Text = "0 %"
            Me.Refresh()

            ' Maps the chosen valuation label to a rate column name, and any unlisted text,
            ' including empty, falls to lprate. The name is spliced into the SQL and is also used
            ' to read the result column.
            Rate = IIf(txtStockValueOn.Text = "A-RATE", "ratea", IIf(txtStockValueOn.Text = "B-RATE", "rateb", IIf(txtStockValueOn.Text = "C-RATE", "ratec", IIf(txtStockValueOn.Text = "D-RATE", "rated", IIf(txtStockValueOn.Text = "E-RATE", "ratee", IIf(txtStockValueOn.Text = "F-RATE", "ratef", IIf(txtStockValueOn.Text = "G-RATE", "rateg", IIf(txtStockValueOn.Text = "H-RATE", "rateh", IIf(txtStockValueOn.Text = "I-RATE", "ratei", IIf(txtStockValueOn.Text = "M.R.P.", "mrp", IIf(txtStockValueOn.Text = "PUR.RATE", "prate", "lprate")))))))))))

            ' With RatesFrom "B", the rate and opening columns come from probat, joined by optical
            ' power fields when OpticalPower is on for opticals and by batch number otherwise.
            ' Otherwise they come from items.
            If setting.RatesFrom = "B" Then
                qry = "select sum(d.qty) as qty,sum(d.free) as free,d.code,d.flag,I.gcode,b." & Rate & ",b." & StoreBal & " from dis as d,items as i,probat as b where " &
                    "d.flg<>'X' AND d.flg<>'V' and d.mfritem<>'DELETE' and d.mfritem<>'CANCEL' and d.date<=? and i.code=d.code "
                If InStr(comptype, "OPTICALS") > 0 And setting.OpticalPower = "Y" Then
                    qry = qry & " and b.code=d.code and b.sph=d.sph and b.cyl=d.cyl and b.axis=d.axis and b.addd=d.addd "
                Else
                    qry = qry & " and b.code=d.code and b.batchno=d.batch "
                End If
                If myStore IsNot Nothing AndAlso myStore.Length > 0 And myStore <> "Z" Then
                    qry = qry & " and d.godwon=? "
                End If
                ' Grouping by flag keeps inward and outward sums apart, so one code can yield
                ' several rows that the loop below handles separately.
                qry = qry & " group by d.code,d.flag,i.gcode,b." & Rate & ",b." & StoreBal & " "
            Else
                qry = "select sum(d.qty) as qty,sum(d.free) as free,d.code,d.flag,I.gcode,i." & Rate & ",i." & StoreBal & " from dis as d,items as i where " &
                    "d.flg<>'X' AND d.flg<>'V' and d.mfritem<>'DELETE' and d.mfritem<>'CANCEL' and d.date<=? and i.code=d.code "
                If myStore IsNot Nothing AndAlso myStore.Length > 0 And myStore <> "Z" Then
                    qry = qry & " and d.godwon=? "
                End If
                qry = qry & " group by d.code,d.flag,i.gcode,i." & Rate & ",i." & StoreBal & " "
            End If

            Dim cmd As New OleDbCommand
            cmd.Connection = dbConnection
            cmd.CommandText = qry
            ' OleDb binds ? markers by position, so the date must be added before the store, in
            ' the same order as in the query. Text that isn't a date throws here and ends the
            ' whole update.
            cmd.Parameters.AddWithValue("@dt", Convert.ToDateTime(txtUpToDate.Text))
            If myStore IsNot Nothing AndAlso myStore.Length > 0 And myStore <> "Z" Then
                cmd.Parameters.AddWithValue("@store", myStore)
            End If
            Dim adp As New OleDbDataAdapter(cmd)
            Dim ds As New DataSet
            adp.Fill(ds, "dis")
            Dim TotQty As Double = 0
            Dim TotAmt As Double = 0
            Dim i = 0
            ' Each dt row's code is matched against gcode, so a dt row gathers all items of its
            ' group. Example: opening 10; an item with StoreBal 3 at rate 20 adds 60; a flag 1 row
            ' with qty 5 and free 1 gives balance 16 and amount 180; a flag 9 row with qty 2 then
            ' gives 14 and 140.
            For Each drr As DataRow In dt.Select("", "parnam")
                Try
                    Dim fltrExp As String = String.Empty
                    fltrExp = "gcode='" & drr("code") & "'  "
                    Dim grp As Integer = 0
                    Dim seenOpening As New HashSet(Of String)
                    For Each drAmt As DataRow In ds.Tables("dis").Select(fltrExp)
                        ' The opening value is added once for each distinct code, rate and opening
                        ' value. Example: rows for code 5 with flags 1 and 9 add
                        ' it once. grp starts at 0, and a code that can't convert to Integer fails
                        ' this group.
                        Dim openKey As String = Convert.ToString(drAmt("code")) & "|" & Convert.ToString(drAmt(Rate)) & "|" & Convert.ToString(drAmt(StoreBal))
                        If seenOpening.Add(openKey) Then
                            drr("amount") = Val(drr("amount")) + (drAmt(StoreBal) * drAmt(Rate))
                        End If
                        If drAmt("flag") = "9" Then
                            drr("balance") = Val(drr("balance")) - (drAmt("qty") + drAmt("free"))
                            drr("amount") = Val(drr("amount")) - ((drAmt("qty") + drAmt("free")) * drAmt(Rate))
                        Else
                            drr("balance") = Val(drr("balance")) + (drAmt("qty") + drAmt("free"))
                            drr("amount") = Val(drr("amount")) + ((drAmt("qty") + drAmt("free")) * drAmt(Rate))
                        End If
                        grp = drAmt("code")
                    Next
                Catch ex As Exception
                    ' A failure inside one group reports its billname and moves on, and that group
                    ' keeps whatever it had summed so far.
                    MsgBox("Some problem found " & drr("billname"))
                End Try
                TotQty += drr("balance")
                TotAmt += drr("amount")
                ' Value takes i before it is increased, so it stays below Maximum, while the
                ' labels show i + 1. For example, row 3 of 4 reads 75 %.
                ProgressBar.Value = i
                lblCur.Text = "Current" & vbCrLf & i + 1
                lblPer.Text = Format((i + 1) / dt.Rows.Count * 100, 0) & " %"
                lblCur.Refresh()
                lblPer.Refresh()
                lblTotalQty.Refresh()
                i += 1
            Next

            lblGroupTotalQty.Text = TotQty
            ' The amount total is only written when its label has nonzero width.
            If lblGroupTotalAmount.Width > 0 Then
                lblGroupTotalAmount.Text = TotAmt
            End If
            Update_DGV()
        Catch ex As Exception
            MsgBox("Some Errors Found in Stock Updating Process" & vbCrLf & "Please Contact Software Provider")
        End Try
        dbConnection.Close()
    End Sub
    ''' <summary>
    ''' Escape closes the panel with no change, and Enter with the same choice as oldIndex also only
    ''' closes it. Enter with a new choice saves it and redraws the grid.
    ''' </summary>
    Private Sub txtSeachMethod_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSeachMethod.KeyDown
        If e.KeyCode = Keys.Escape Then
            panelShadow.Visible = False
            panelChangeSearch.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        ElseIf e.KeyCode = Keys.Enter And txtSeachMethod.Text <> oldIndex Then
            panelShadow.Visible = False
            panelChangeSearch.Visible = False
            If txtSeachMethod.Text = "FIND TEXT ANYWHERE" Then
                Label3.Text = "Find Text Anywhere:<"
                ' Stores the mode letter in the mf1 user setting, then rereads settings so that
                ' fldName follows uset_ItemIndex: "C" searches name, and every other value
                ' searches billname.
                UpdateUserSetting(usid, "mf1", 1, 1, "A")
                GetUserSetting(usid)
                fldName = IIf(uset_ItemIndex = "I", "billname", IIf(uset_ItemIndex = "C", "name", IIf(uset_ItemIndex = "A", "billname", "billname")))
                Update_DGV()
            ElseIf txtSeachMethod.Text = "FIND NAME" Then
                Label3.Text = "        Find Name :<"
                UpdateUserSetting(usid, "mf1", 1, 1, "I")
                GetUserSetting(usid)
                fldName = IIf(uset_ItemIndex = "I", "billname", IIf(uset_ItemIndex = "C", "name", IIf(uset_ItemIndex = "A", "billname", "billname")))
                Update_DGV()
            ElseIf txtSeachMethod.Text = "FIND CODE" And setting.Itmcode <> "N" Then
                Label3.Text = "        Find Code :<"
                UpdateUserSetting(usid, "mf1", 1, 1, "C")
                GetUserSetting(usid)
                fldName = IIf(uset_ItemIndex = "I", "billname", IIf(uset_ItemIndex = "C", "name", IIf(uset_ItemIndex = "A", "billname", "billname")))
                Update_DGV()
            Else
                Label3.Text = "Find Text Anywhere:<"
                UpdateUserSetting(usid, "mf1", 1, 1, "A")
                GetUserSetting(usid)
                fldName = IIf(uset_ItemIndex = "I", "billname", IIf(uset_ItemIndex = "C", "name", IIf(uset_ItemIndex = "A", "billname", "billname")))
                Update_DGV()
            End If
            DGV.Enabled = True
            DGV.Focus()
            lblSearch.Text = ""
        ElseIf e.KeyCode = Keys.Enter And txtSeachMethod.Text = oldIndex Then
            panelShadow.Visible = False
            panelChangeSearch.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        End If
    End Sub

    Private Sub txtSeachMethod_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtSeachMethod.KeyPress
        ' Offers the same choices that KeyDown accepts, leaving out FIND CODE under the same
        ' Itmcode rule.
        ChangeTextForAll(Me, Asc(e.KeyChar), txtSeachMethod, "FIND TEXT ANYWHERE,FIND NAME" & IIf(setting.Itmcode <> "N", ",FIND CODE", ""))
    End Sub
    ''' <summary>
    ''' Holds a pair of image path strings, local and server, both starting empty.
    ''' </summary>
    Private Class Images
        Public myImageLocal As String = String.Empty
        Public myImageServer As String = String.Empty
    End Class

End Class
