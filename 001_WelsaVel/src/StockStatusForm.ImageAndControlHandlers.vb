' Loads an item photo on a background worker, keeps the stock grid's scrolling and highlight in
' step with focus, and lets the user type a new stock figure that is written to the database as a
' difference and then copied into the grid. It also checks the period and report date boxes
' against the financial year, and leads focus through the print and period panels on Enter. Shadow
' shows one named panel and lays panelShadow behind it, and the Escape handlers hide those panels
' again and give focus back to DGV. The grid's current row, myLoadList, myStore and
' myInsertStockType are read by several handlers here, so their values decide which columns and
' tables are touched.
Imports System.Data.OleDb
Imports System.ComponentModel
Imports System.IO
Partial Public Class StockStatusForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' e.Argument must hold an Images value. It tries three sources in order: an empty local name
    ''' gives the placeholder icon, then a cached file in the reduced-photo folder, then a download
    ''' from the server. When no source succeeds, Image1 keeps whatever it showed before.
    ''' </summary>
    Public Sub BgImage_DoWork(sender As Object, e As DoWorkEventArgs)
        Dim aa As Images = e.Argument
        ' Both branches assign the same placeholder, so an empty local name always ends with the
        ' placeholder shown.
        If (aa.myImageLocal.Length = 0) Then
            If Not (Image1.Image.ToString = My.Resources.nophotoicon.ToString) Then
                Image1.Image = My.Resources.nophotoicon
            Else
                Image1.Image = My.Resources.nophotoicon
            End If
            Exit Sub
        End If

        ' The local file name serves as the cache key. Plain concatenation means
        ' MyPhotoReducedFolder must already end with a path separator.
        If System.IO.File.Exists(MyPhotoReducedFolder & aa.myImageLocal) = True Then
            Image1.Image = System.Drawing.Image.FromFile(MyPhotoReducedFolder & aa.myImageLocal)
            Exit Sub
        End If
        If Setting.ImageCategarytoServer = "Y" Then
            If aa.myImageServer.Length > 0 Then
                Try
                    ' ServInfo is read straight after this call, and only an "ONLINE" type leads
                    ' to a download.
                    Get_ServerDetails()
                    If ServInfo.dType = "ONLINE" Then
                        Dim url As String = "https://" + ServInfo.ftpHost + "/" + ServInfo.imgUpload + "/" & aa.myImageServer
                        ' The file is saved under the local name, so the next call for this item
                        ' finds it at the cache check and skips the network.
                        My.Computer.Network.DownloadFile(url, MyPhotoReducedFolder & aa.myImageLocal)
                        If System.IO.File.Exists(MyPhotoReducedFolder & aa.myImageLocal) = True Then
                            Image1.Image = System.Drawing.Image.FromFile(MyPhotoReducedFolder & aa.myImageLocal)
                        End If
                    End If
                Catch ex As Exception

                End Try
            End If
        End If
    End Sub
    ''' <summary>
    ''' A wheel notch moves the first visible row by the system's lines-per-notch, clamped to the
    ''' grid. With index 10 and 3 lines, +120 gives 7. With 12 rows, -120 gives Min(11, 13) = 11.
    ''' Any other delta leaves the scroll unchanged, but the current cell is still reset.
    ''' </summary>
    Private Sub DGV_MouseWheel(sender As Object, e As MouseEventArgs) Handles DGV.MouseWheel
        If DGV.Rows.Count = 0 Then Exit Sub
        Dim index As Integer, lines As Integer
        index = DGV.FirstDisplayedScrollingRowIndex
        lines = SystemInformation.MouseWheelScrollLines
        Select Case e.Delta
            Case 120
                DGV.FirstDisplayedScrollingRowIndex = Math.Max(0, index - lines)
            Case -120
                DGV.FirstDisplayedScrollingRowIndex = Math.Min(DGV.Rows.Count - 1, index + lines)
        End Select
        ' The current cell follows the top visible row. SelectionChanged is raised by hand so that
        ' anything driven by the selection refreshes too.
        DGV.CurrentCell = DGV.Rows(DGV.FirstDisplayedScrollingRowIndex).Cells("billname")
        DGV.Focus()
        DGV_SelectionChanged(DGV, New System.EventArgs)
    End Sub

    Private Sub DGV_Leave(sender As Object, e As EventArgs) Handles DGV.Leave
        ' The selection colour is set to the form background, so a selected row only stands out
        ' while the grid has focus.
        DGV.DefaultCellStyle.SelectionBackColor = BackColor
        DGV.DefaultCellStyle.SelectionForeColor = colorMybaseTextFore
        MainMdi.ssCommand.Text = ""
    End Sub

    Private Sub DGV_Enter(sender As Object, e As EventArgs) Handles DGV.Enter
        DGV.DefaultCellStyle.SelectionBackColor = colorMybaseSelectedBack
        DGV.DefaultCellStyle.SelectionForeColor = colorMybaseSelectedFore
        ' The status bar lists the grid's shortcut keys only while the grid is focused; DGV_Leave
        ' clears it.
        MainMdi.ssCommand.Text = "F2-New  F3-Modify  F4/Enter-Register  F5-Refresh   F6-Hsn/Sac   F8-Categary  F9-Group  F10-Balance  F11-Store   Ctrl+F=Find Method"
    End Sub


    Private Sub DGV_RowPostPaint(sender As Object, e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles DGV.RowPostPaint
        Try
            ' Only lists whose myLoadList ends in "tax" colour rows, and only rows whose rowtype
            ' cell is "tax" turn red.
            If Strings.Right(myLoadList, 3) = "tax" Then
                If DGV.Rows(e.RowIndex).Cells("rowtype").Value = "tax" Then
                    DGV.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.Red
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Escape hides the editor without saving. Enter takes the typed number as the new balance and
    ''' adds the difference from the grid's "bal" cell to the stored values. With bal 40 and 55
    ''' typed, 15 is added.
    ''' </summary>
    Private Sub txtStock_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtStock.KeyDown
        Dim keyAscii As Integer = CInt(e.KeyCode)
        If e.KeyCode = Keys.Escape Then
            txtStock.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        ElseIf e.KeyCode = Keys.Enter Then
            Dim cmdText As String = String.Empty
            ' With no store set, the items or probat columns change. A non-empty store redirects
            ' the change to that store's STO_ and STQ_ columns, and the store name becomes part of
            ' the column names.
            If myStore = Nothing Then
                cmdText = "opening=opening+?,balance=balance+?"
            Else
                If myStore.Length > 0 Then
                    ' For store "S1" this gives "STO_S1=STO_S1+?,STQ_S1=STQ_S1+? ", and both
                    ' placeholders receive the same difference.
                    cmdText = "STO_" & myStore & "=STO_" & myStore & "+?,STQ_" & myStore & "=STQ_" & myStore & "+? "
                Else
                    cmdText = "opening=opening+?,balance=opening+?-b_y+o_y"
                End If
            End If
            ' OleDb placeholders are positional, so the parameters must be added in this order:
            ' the two differences, then code, then tempid in batch mode. Their names play no part.
            Using conN As New OleDbConnection
            conN.ConnectionString = connectionString
            conN.Open()
            Dim cmd As New OleDbCommand
            cmd.Connection = conN
            ' Batch mode updates the probat row picked by code and tempid. Otherwise every items
            ' row with that code is updated.
            If myInsertStockType = "batch" Then
                cmd.CommandText = "update probat set " & cmdText & " where code=? and tempid=? "
            Else
                cmd.CommandText = "update items set " & cmdText & " where code=? "
            End If
            ' Val turns empty or non-numeric text into 0. An empty box therefore subtracts the
            ' whole current balance.
            cmd.Parameters.AddWithValue("@op", Val(txtStock.Text) - Val(DGV("bal", DGV.CurrentRow.Index).Value))
            cmd.Parameters.AddWithValue("@bl", Val(txtStock.Text) - Val(DGV("bal", DGV.CurrentRow.Index).Value))
            cmd.Parameters.AddWithValue("@code", DGV("code", DGV.CurrentRow.Index).Value)
            If myInsertStockType = "batch" Then
                cmd.Parameters.AddWithValue("@tempid", DGV("tempid", DGV.CurrentRow.Index).Value)
            End If
            cmd.ExecuteNonQuery()
            conN.Close()
            End Using
            ' The grid is changed only after the update has run. op moves by the same difference,
            ' and both balance cells take the typed value, so pressing Enter again with the same
            ' number adds 0.
            DGV("op", DGV.CurrentRow.Index).Value = DGV("op", DGV.CurrentRow.Index).Value + Val(txtStock.Text) - Val(DGV("bal", DGV.CurrentRow.Index).Value)
            DGV("balance1", DGV.CurrentRow.Index).Value = Val(txtStock.Text)
            DGV("bal", DGV.CurrentRow.Index).Value = Val(txtStock.Text)
            txtStock.Visible = False
            DGV.Enabled = True
            DGV.Focus()
            DGV_SelectionChanged(DGV, New System.EventArgs)
            ' The total is rebuilt over all rows from the "balance" column, which this handler
            ' does not write.
            Dim L2Qty As Double = 0
            For i As Integer = 0 To DGV.Rows.Count - 1
                If Mid(myLoadList, 1, 6) = "value_" Then
                    ' In "value_" lists each row adds rate × balance, divided by pack when pack is
                    ' above 0. Rate 10, balance 12 and pack 6 add 20. With pack 0 the same row
                    ' adds 120.
                    If DGV("pack", i).Value > 0 Then
                        L2Qty = L2Qty + Val(DGV(Rate, i).Value) * Val(DGV("balance", i).Value) / Val(DGV("pack", i).Value)
                    Else
                        L2Qty = L2Qty + Val(DGV(Rate, i).Value) * Val(DGV("balance", i).Value)
                    End If
                Else
                    L2Qty = L2Qty + Val(DGV("balance", i).Value)
                End If
            Next
            If Mid(myLoadList, 1, 6) = "value_" Then
                ' Value totals use Setting.Deci decimals and quantity totals use
                ' Setting.DeciStock, so Deci 2 formats with "0.00".
                lblTotalQty.Text = Format(L2Qty, "0." & New String("0"c, Setting.Deci))
            Else
                lblTotalQty.Text = Format(L2Qty, "0." & New String("0"c, Setting.DeciStock))
            End If
            lblSearch.Text = ""
        End If
        ' Key codes 48 to 57 are the top-row digit keys, and 46 is the Delete key code. Every
        ' other key except Backspace, including Enter, Escape and the numpad digits, is marked
        ' handled after the work above.
        If keyAscii < Asc("0") Or keyAscii > Asc("9") Then
            If keyAscii <> 46 And keyAscii <> Keys.Back Then keyAscii = 0
        End If

        If keyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtStock_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtStock.KeyPress
        ' Only digits, the point and control characters reach the text box.
        If Not Char.IsDigit(e.KeyChar) And e.KeyChar <> "."c And Not Char.IsControl(e.KeyChar) Then e.Handled = True
    End Sub
    ''' <summary>
    ''' On leaving, the editor gets the form background with blue text, replacing the colours set on
    ''' Enter.
    ''' </summary>
    Private Sub txtStock_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStock.Leave
        sender.BackColor = BackColor
        sender.ForeColor = Color.Blue
    End Sub
    ''' <summary>
    ''' One handler colours both period date boxes and the stock editor while they have focus.
    ''' </summary>
    Private Sub txtDateFrom_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDateTo.Enter, txtDateFrom.Enter, txtStock.Enter
        sender.BackColor = Color.DarkGreen
        sender.ForeColor = Color.White
    End Sub
    ''' <summary>
    ''' An invalid date shows a message and takes focus back. A valid date outside the financial
    ''' year is passed to SwapDateIntoFinancialYear. The colours are reset in every case.
    ''' </summary>
    Private Sub txtDateFrom_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDateFrom.Leave
        If Not IsDate(txtDateFrom.Text) Then
            MsgBox("PLEASE FEED A VALID DATE")
            txtDateFrom.Focus()
        ElseIf Convert.ToDateTime(txtDateFrom.Text) < financialyearfrom Or Convert.ToDateTime(txtDateFrom.Text) > financialyearto Then
            SwapDateIntoFinancialYear(txtDateFrom)
        End If
        sender.BackColor = Color.LightYellow
        sender.ForeColor = Color.DarkGreen
    End Sub
    ''' <summary>
    ''' Same checks as the from-date box, applied to the to-date box.
    ''' </summary>
    Private Sub txtDateTo_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDateTo.Leave
        If Not IsDate(txtDateTo.Text) Then
            MsgBox("PLEASE FEED A VALID DATE")
            txtDateTo.Focus()
        ElseIf Convert.ToDateTime(txtDateTo.Text) < financialyearfrom Or Convert.ToDateTime(txtDateTo.Text) > financialyearto Then
            SwapDateIntoFinancialYear(txtDateTo)
        End If
        sender.BackColor = Color.LightYellow
        sender.ForeColor = Color.DarkGreen
    End Sub
    ''' <summary>
    ''' Escape closes the period panel and its shadow. Enter moves to the to-date box and sends Home
    ''' so that typing starts at the first character.
    ''' </summary>
    Private Sub txtDateFrom_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDateFrom.KeyDown
        If e.KeyCode = Keys.Escape Then
            panelSelectPeriod.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        End If
        If e.KeyCode = Keys.Enter Then
            txtDateTo.Focus()
            SendKeys.Send("{Home}")
        End If
    End Sub
    Private Sub txtDateTo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDateTo.KeyDown
        If e.KeyCode = Keys.Escape Then
            panelSelectPeriod.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        End If
        ' Enter moves from the to-date box to the Accept button.
        If e.KeyCode = Keys.Enter Then btnAccept.Focus()
    End Sub

    ''' <summary>
    ''' These buttons share one highlight while they have focus, and btnAll_Leave restores white and
    ''' black.
    ''' </summary>
    Private Sub btnAll_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Enter, btnAccept.Enter, btnPrintCancel.Enter, btnPrintAccept.Enter, btnValueCancel.Enter, btnValueOk.Enter, btnBatchDetail.Enter, btnRegister.Enter, btnMatrix.Enter, BtnSalesMatrix.Enter
        sender.BackColor = Color.DarkGreen
        sender.ForeColor = Color.Yellow
    End Sub
    Private Sub btnAll_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Leave, btnAccept.Leave, btnPrintCancel.Leave, btnPrintAccept.Leave, btnValueCancel.Leave, btnValueOk.Leave, btnBatchDetail.Leave, btnRegister.Leave, btnMatrix.Leave, BtnSalesMatrix.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Black
    End Sub
    ''' <summary>
    ''' Each known name shows its panel and gives panelShadow the same size, offset 15 pixels right
    ''' and down. Any other name changes nothing. Closing the panels is left to the callers.
    ''' </summary>
    Public Sub Shadow(ByVal nm As String)
        If nm = "print" Then
            panelPrintControl.Visible = True
            panelShadow.Width = panelPrintControl.Width
            panelShadow.Height = panelPrintControl.Height
            panelShadow.Left = panelPrintControl.Left + 15
            panelShadow.Top = panelPrintControl.Top + 15
            panelShadow.Visible = True
            Exit Sub
        End If
        If nm = "select" Then
            panelSelectPeriod.Visible = True
            panelShadow.Width = panelSelectPeriod.Width
            panelShadow.Height = panelSelectPeriod.Height
            panelShadow.Left = panelSelectPeriod.Left + 15
            panelShadow.Top = panelSelectPeriod.Top + 15
            panelShadow.Visible = True
            Exit Sub
        End If
        If nm = "value" Then
            panelFilter.Visible = True
            panelShadow.Width = panelFilter.Width
            panelShadow.Height = panelFilter.Height
            panelShadow.Left = panelFilter.Left + 15
            panelShadow.Top = panelFilter.Top + 15
            panelShadow.Visible = True
            Exit Sub
        End If
        If nm = "choice" Then
            ' The matrix buttons appear only when comptype contains "OPTICAL" and the power-matrix
            ' setting is "Y".
            If InStr(comptype, "OPTICAL") > 0 And Setting.OpticalPowerMatrix = "Y" Then
                panelChoice.Width = 850
                btnMatrix.Visible = True
                BtnSalesMatrix.Visible = True
            Else
                panelChoice.Width = 440
                btnMatrix.Visible = False
                BtnSalesMatrix.Visible = False
            End If
            ' The panel is centred after its width is set. A 1000-pixel form and the 440-pixel
            ' panel give Left 280, and the shadow then copies the new width.
            panelChoice.Left = (Me.Width - panelChoice.Width) / 2
            panelChoice.Visible = True
            panelShadow.Width = panelChoice.Width
            panelShadow.Height = panelChoice.Height
            panelShadow.Left = panelChoice.Left + 15
            panelShadow.Top = panelChoice.Top + 15
            panelShadow.Visible = True
            Exit Sub
        End If
        If nm = "upto" Then
            panelUpTo.Visible = True
            panelShadow.Width = panelUpTo.Width
            panelShadow.Height = panelUpTo.Height
            panelShadow.Left = panelUpTo.Left + 15
            panelShadow.Top = panelUpTo.Top + 15
            panelShadow.Visible = True
            Exit Sub
        End If
        If nm = "progress" Then
            panelProgress.Visible = True
            panelShadow.Width = panelProgress.Width
            panelShadow.Height = panelProgress.Height
            panelShadow.Left = panelProgress.Left + 15
            panelShadow.Top = panelProgress.Top + 15
            panelShadow.Visible = True
            Exit Sub
        End If
        If nm = "changesearch" Then
            panelChangeSearch.Visible = True
            panelShadow.Width = panelChangeSearch.Width
            panelShadow.Height = panelChangeSearch.Height
            panelShadow.Left = panelChangeSearch.Left + 15
            panelShadow.Top = panelChangeSearch.Top + 15
            panelShadow.Visible = True
            ' This panel is brought to the front so that the shadow stays behind it.
            panelChangeSearch.BringToFront()
            Exit Sub
        End If
    End Sub
    Private Sub txtRepDateFrom_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRepDateTo.Enter, txtRepDateFrom.Enter
        sender.BackColor = Color.DarkGreen
        sender.ForeColor = Color.White
    End Sub
    ''' <summary>
    ''' A date before the financial year keeps its first five characters and takes the year of
    ''' financialyearto. A date after the year takes the year of financialyearfrom.
    ''' </summary>
    Private Sub txtRepDateFrom_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRepDateFrom.Leave
        If Not IsDate(txtRepDateFrom.Text) Then
            MsgBox("PLEASE FEED A VALID DATE")
            txtRepDateFrom.Focus()
        ElseIf Convert.ToDateTime(txtRepDateFrom.Text) < financialyearfrom Then
            txtRepDateFrom.Text = (Mid(txtRepDateFrom.Text, 1, 5) & Year(financialyearto))
        ElseIf Convert.ToDateTime(txtRepDateFrom.Text) > financialyearto Then
            txtRepDateFrom.Text = (Mid(txtRepDateFrom.Text, 1, 5) & Year(financialyearfrom))
        End If
        sender.BackColor = Color.SandyBrown
        sender.ForeColor = Color.Black
    End Sub
    ''' <summary>
    ''' Same adjustment as the report from-date, applied to the report to-date.
    ''' </summary>
    Private Sub txtRepDateTo_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRepDateTo.Leave
        If Not IsDate(txtRepDateTo.Text) Then
            MsgBox("PLEASE FEED A VALID DATE")
            txtRepDateTo.Focus()
        ElseIf Convert.ToDateTime(txtRepDateTo.Text) < financialyearfrom Then
            txtRepDateTo.Text = (Mid(txtRepDateTo.Text, 1, 5) & Year(financialyearto))
        ElseIf Convert.ToDateTime(txtRepDateTo.Text) > financialyearto Then
            txtRepDateTo.Text = (Mid(txtRepDateTo.Text, 1, 5) & Year(financialyearfrom))
        End If
        sender.BackColor = Color.SandyBrown
        sender.ForeColor = Color.Black
    End Sub
    ''' <summary>
    ''' Space opens the combo's list. Escape closes the period and print panels and returns to the
    ''' grid.
    ''' </summary>
    Private Sub cmbAll_KeyDown(sender As Object, e As KeyEventArgs) Handles cmbReportType.KeyDown, cmbIndex.KeyDown, cmbReportTo.KeyDown, cmbQty.KeyDown, cmbValue.KeyDown, cmbBatch.KeyDown, cmbPrint.KeyDown
        If e.KeyCode = Keys.Space Then sender.DroppedDown = True
        If e.KeyCode = Keys.Escape Then
            panelSelectPeriod.Visible = False
            panelPrintControl.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        End If
    End Sub
    Private Sub cmbReportType_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbReportType.KeyPress
        If Asc(e.KeyChar) = 13 Then cmbIndex.Focus()
    End Sub
    Private Sub cmbIndex_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cmbIndex.KeyPress
        If Asc(e.KeyChar) = 13 Then cmbPrint.Focus()
    End Sub
    ''' <summary>
    ''' STOCK REGISTER and STOCK SUMMARY continue to the date boxes, then batch, value, quantity and
    ''' report-to. Other report types go straight to report-to, whose Enter moves to btnPrintAccept.
    ''' </summary>
    Private Sub cmbPrint_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbPrint.KeyPress
        If Asc(e.KeyChar) = 13 Then
            If (cmbReportType.Text = "STOCK REGISTER" Or cmbReportType.Text = "STOCK SUMMARY") Then
                txtRepDateFrom.Focus()
                SendKeys.Send("{Home}")
            Else
                cmbReportTo.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Escape here also closes the print panel. Enter moves on to the report to-date and puts the
    ''' caret at its start.
    ''' </summary>
    Private Sub txtFromDate_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRepDateFrom.KeyDown
        If e.KeyCode = Keys.Escape Then
            panelSelectPeriod.Visible = False
            panelPrintControl.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        End If
        If e.KeyCode = Keys.Enter Then
            txtRepDateTo.Focus()
            SendKeys.Send("{Home}")
        End If
    End Sub
    Private Sub txtToDate_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRepDateTo.KeyDown
        If e.KeyCode = Keys.Escape Then
            panelSelectPeriod.Visible = False
            panelPrintControl.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        End If
        ' Enter moves from the report to-date to the batch choice.
        If e.KeyCode = Keys.Enter Then cmbBatch.Focus()
    End Sub
    Private Sub cmbBatch_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbBatch.KeyPress
        If Asc(e.KeyChar) = 13 Then cmbValue.Focus()
    End Sub
    Private Sub cmbValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbValue.KeyPress
        If Asc(e.KeyChar) = 13 Then cmbQty.Focus()
    End Sub
    Private Sub cmbQty_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbQty.KeyPress
        If Asc(e.KeyChar) = 13 Then cmbReportTo.Focus()
    End Sub
    Private Sub cmbReportTo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbReportTo.KeyPress
        If Asc(e.KeyChar) = 13 Then btnPrintAccept.Focus()
    End Sub
    ''' <summary>
    ''' Runs only while the print panel is open. Register and summary need height 430 to show
    ''' panelRegister, and other types use 260. Shadow("print") is then called again so the shadow
    ''' matches the new height.
    ''' </summary>
    Private Sub cmbReportType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbReportType.SelectedIndexChanged
        If panelPrintControl.Visible Then
            If (cmbReportType.Text = "STOCK REGISTER") Then
                panelPrintControl.Height = 430
                panelRegister.Visible = True
                Shadow("print")
            ElseIf (cmbReportType.Text = "STOCK SUMMARY") Then
                panelPrintControl.Height = 430
                panelRegister.Visible = True
                Shadow("print")
            Else
                panelPrintControl.Height = 260
                panelRegister.Visible = False
                Shadow("print")
            End If
        End If
    End Sub
End Class
