' Prints the item opening-balance report page by page, and lets the user edit an item's opening
' stock in place on the item grid. The print handler walks the report table from curRow and draws
' groups and items until rowPerPage lines are used. It then leaves the next row, the page number
' and the running total in form fields for the following PrintPage call. On the grid, Enter lays
' txtStock over the current row's balance cell. Enter in that box writes the figure to the items
' table and rewrites the row's shown and raw balance, while Escape drops it; both paths give focus
' back to the grid.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Text.RegularExpressions
Imports System.Math
Partial Public Class ItemOpeningBalanceForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Draws one page per call. The first row comes from curRow, and the grand total builds up in
    ''' carrDebit across calls, so the caller must set curRow, curPage, totalPage and carrDebit
    ''' before printing starts. HasMorePages stays True until curPage reaches totalPage.
    ''' </summary>
    Public Sub Opening_BalancePrint(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' Counts every table row drawn on this page, blank group lines included, against
        ' rowPerPage.
        Dim linesPrinted As Integer = 0
        Dim stitle As String = String.Empty

        Dim headerfont As Font
        Dim headersf As SizeF
        Dim headerBrush As SolidBrush
        Dim headerPoint As Point
        ' Width of the band used for centring and right-aligning. Rules are drawn from x=50 to
        ' x=800.
        Dim pgWidth As Integer = 800
        Dim sVal As String = String.Empty
        If totalPage > 0 Then
            sVal = "Page : " & curPage & " of " & totalPage
            headerfont = New Font("Courier New", 8, FontStyle.Bold)
            headersf = e.Graphics.MeasureString(sVal, headerfont)
            headerBrush = New SolidBrush(Color.Black)
            ' The formula reduces to 800 minus the text width, so the page number ends at x=800.
            headerPoint = New Point((pgWidth - 50 - headersf.Width) + 50, 10)
            e.Graphics.DrawString(sVal, headerfont, headerBrush, headerPoint)
        End If

        Dim strFont As Font
        Dim sizef As SizeF
        Dim myBrush As SolidBrush
        Dim myPoint As Point
        ' Running y position. It goes 30 (name), 60, 80, 100 (address lines, phone), 130 (title),
        ' 150 (rule), 160 (headings) and 185 (rule), then steps back to 175 so the first row lands
        ' at 193.
        Dim linespace As Double = 30

        strFont = New Font("Times New Roman", 20, FontStyle.Bold)
        sizef = e.Graphics.MeasureString(compname, strFont)
        myBrush = New SolidBrush(Color.Blue)
        ' Centres the text in the band: a name 200 wide starts at (800-200)/2+50 = 350.
        myPoint = New Point(((pgWidth - sizef.Width) / 2) + 50, linespace)
        e.Graphics.DrawString(compname, strFont, myBrush, myPoint)

        strFont = New Font("Courier New", 10, FontStyle.Regular)
        linespace = linespace + 30
        sizef = e.Graphics.MeasureString(companyadd, strFont)
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(((pgWidth - sizef.Width) / 2) + 50, linespace)
        e.Graphics.DrawString(companyadd, strFont, myBrush, myPoint)

        linespace = linespace + 20
        sizef = e.Graphics.MeasureString(companyAdd1, strFont)
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(((pgWidth - sizef.Width) / 2) + 50, linespace)
        e.Graphics.DrawString(companyAdd1, strFont, myBrush, myPoint)


        linespace = linespace + 20
        sizef = e.Graphics.MeasureString(compphon, strFont)
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(((pgWidth - sizef.Width) / 2) + 50, linespace)
        e.Graphics.DrawString(compphon, strFont, myBrush, myPoint)

        linespace = linespace + 30
        Dim reportstring As String = "Opening Balances as on " & Format(financialyearfrom, "dd-MM-yyyy")
        strFont = New Font("Courier New", 9, FontStyle.Regular)
        sizef = e.Graphics.MeasureString(reportstring, strFont)
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(((pgWidth - sizef.Width) / 2) + 50, linespace)
        e.Graphics.DrawString(reportstring, strFont, myBrush, myPoint)

        Dim newPen As Pen = New Pen(Color.Black, 1)
        linespace = linespace + 20
        Dim startPoint As New Point(50, linespace)
        Dim endPoint As New Point(800, linespace)
        e.Graphics.DrawLine(newPen, startPoint, endPoint)

        linespace += 10
        strFont = New Font("Courier New", 12, FontStyle.Bold)
        ' With Itmcode "A", a CODE column at x=50 pushes name and packing to 170 and 450;
        ' otherwise they sit at 50 and 350.
        If Setting.Itmcode = "A" Then
            Dim nameString As String = "CODE"
            sizef = e.Graphics.MeasureString(nameString, strFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(50, linespace)
            e.Graphics.DrawString(nameString, strFont, myBrush, myPoint)

            nameString = "PRODUCT NAME"
            sizef = e.Graphics.MeasureString(nameString, strFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(170, linespace)
            e.Graphics.DrawString(nameString, strFont, myBrush, myPoint)

            nameString = "PACKING"
            sizef = e.Graphics.MeasureString(nameString, strFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(450, linespace)
            e.Graphics.DrawString(nameString, strFont, myBrush, myPoint)

        Else
            Dim nameString As String = "PRODUCT NAME"
            sizef = e.Graphics.MeasureString(nameString, strFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(50, linespace)
            e.Graphics.DrawString(nameString, strFont, myBrush, myPoint)

            nameString = "PACKING"
            sizef = e.Graphics.MeasureString(nameString, strFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(350, linespace)
            e.Graphics.DrawString(nameString, strFont, myBrush, myPoint)
        End If

        Dim bldStr As String = "OPENING"
        sizef = e.Graphics.MeasureString(bldStr, strFont)
        myBrush = New SolidBrush(Color.Black)
        ' Right-aligns to x=710: a heading 40 wide starts at 550+(160-40) = 670. The balances and
        ' the grand total below use the same rule, so their figures line up under it.
        myPoint = New Point(550 + (160 - sizef.Width), linespace)
        e.Graphics.DrawString(bldStr, strFont, myBrush, myPoint)

        Dim unitString As String = "UNIT"
        sizef = e.Graphics.MeasureString(unitString, strFont)
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(720, linespace)
        e.Graphics.DrawString(unitString, strFont, myBrush, myPoint)

        linespace = linespace + 25

        startPoint = New Point(50, linespace)
        endPoint = New Point(800, linespace)
        e.Graphics.DrawLine(newPen, startPoint, endPoint)

        linespace -= 10
        Dim compStrFont As New Font("Arial", 12, FontStyle.Bold)

        ' Resumes where the previous page stopped. The loop only moves curRow when a page fills;
        ' on the last page it runs to the end of the table.
        For m As Integer = curRow To repDt.Rows.Count - 1
            Dim dr As DataRow = repDt.Rows(m)
            ' A groupline row prints nothing but still takes an 18-point line and counts toward
            ' the page limit.
            If dr("type") = "groupline" Then
                linesPrinted += 1
                linespace += 18
            ElseIf dr("type") = "group" Then
                strFont = New Font("Arial", 12, FontStyle.Regular)
                linesPrinted += 1
                linespace += 18
                ' Group names are cut to 40 characters, item names to 30 and packing to 8, so they
                ' stay within their columns.
                Dim w As String = Mid(dr("grpname"), 1, 40)
                sizef = e.Graphics.MeasureString(w, strFont)
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(50, linespace)
                e.Graphics.DrawString(w, strFont, myBrush, myPoint)
            ElseIf dr("type") = "item" Then
                strFont.Dispose()
                strFont = New Font("Arial", 10, FontStyle.Regular)
                linesPrinted += 1
                linespace += 18

                If Setting.Itmcode = "A" Then
                    ' Appending String.Empty turns a DBNull field into an empty string before it
                    ' is measured and drawn.
                    Dim itmcode As String = dr("name") & String.Empty
                    sizef = e.Graphics.MeasureString(itmcode, strFont)
                    myBrush = New SolidBrush(Color.Black)
                    myPoint = New Point(50, linespace)
                    e.Graphics.DrawString(itmcode, strFont, myBrush, myPoint)
                    myBrush.Dispose()

                    Dim w As String = Mid(dr("itemname") & String.Empty, 1, 30)
                    sizef = e.Graphics.MeasureString(w, strFont)
                    myBrush = New SolidBrush(Color.Black)
                    myPoint = New Point(170, linespace)
                    e.Graphics.DrawString(w, strFont, myBrush, myPoint)
                    myBrush.Dispose()

                    itmcode = Mid(dr("packing") & String.Empty, 1, 8)
                    sizef = e.Graphics.MeasureString(itmcode, strFont)
                    myBrush = New SolidBrush(Color.Black)
                    myPoint = New Point(450, linespace)
                    e.Graphics.DrawString(itmcode, strFont, myBrush, myPoint)
                    myBrush.Dispose()

                Else
                    Dim w As String = Mid(dr("itemname") & String.Empty, 1, 30)
                    sizef = e.Graphics.MeasureString(w, strFont)
                    myBrush = New SolidBrush(Color.Black)
                    myPoint = New Point(50, linespace)
                    e.Graphics.DrawString(w, strFont, myBrush, myPoint)
                    myBrush.Dispose()

                    Dim itmcode As String = Mid(dr("packing") & String.Empty, 1, 8)
                    sizef = e.Graphics.MeasureString(itmcode, strFont)
                    myBrush = New SolidBrush(Color.Black)
                    myPoint = New Point(350, linespace)
                    e.Graphics.DrawString(itmcode, strFont, myBrush, myPoint)
                    myBrush.Dispose()
                End If

                ' The balance column prints the text already formatted for display. The total
                ' instead adds the raw numeric avbalance, so the total doesn't depend on the "-"
                ' or "packs : units" display forms.
                Dim balanceString As String = dr("balance")
                sizef = e.Graphics.MeasureString(balanceString, strFont)
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(550 + (160 - sizef.Width), linespace)
                e.Graphics.DrawString(balanceString, strFont, myBrush, myPoint)
                myBrush.Dispose()

                Dim unit As String = dr("unit") & String.Empty
                sizef = e.Graphics.MeasureString(unit, strFont)
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(720, linespace)
                e.Graphics.DrawString(unit, strFont, myBrush, myPoint)
                myBrush.Dispose()
                ' Val gives 0 for text it can't parse, so a row with no numeric avbalance adds
                ' nothing.
                carrDebit += Val(dr("avbalance"))
            End If
            If linesPrinted >= rowPerPage Then
                ' The next page starts on the row after the one that filled this page.
                curRow = m + 1
                Exit For
            End If
        Next

        linespace = linespace + 25

        startPoint = New Point(50, linespace)
        endPoint = New Point(800, linespace)
        e.Graphics.DrawLine(newPen, startPoint, endPoint)

        ' Page count, not running out of rows, decides whether another page follows. totalPage
        ' must therefore agree with rowPerPage and the number of rows.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            linespace = linespace + 10
            strFont = New Font("Arial", 10, FontStyle.Regular)
            Dim sval1 As String = "Continue on Page " & curPage
            sizef = e.Graphics.MeasureString(sval1, strFont)
            myBrush = New SolidBrush(Color.Black)
            ' Right-aligns the note so it ends at x=800, like the page number.
            myPoint = New Point(50 + (750 - sizef.Width), linespace)
            e.Graphics.DrawString(sval1, strFont, myBrush, myPoint)
        Else
            linespace = linespace + 10
            sVal = "Grand Totals : "

            sizef = e.Graphics.MeasureString(sVal, strFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(300, linespace)
            e.Graphics.DrawString(sVal, strFont, myBrush, myPoint)

            ' Builds a mask with Setting.Deci zeros, e.g. Deci 2 gives "0.00", so 1234.5 prints as
            ' 1234.50.
            sVal = Format(Val(carrDebit), "0." & New String("0", Setting.Deci))
            sizef = e.Graphics.MeasureString(sVal, strFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(550 + (160 - sizef.Width), linespace)
            e.Graphics.DrawString(sVal, strFont, myBrush, myPoint)

            linespace = linespace + 19
            startPoint = New Point(50, linespace)
            endPoint = New Point(800, linespace)
            e.Graphics.DrawLine(newPen, startPoint, endPoint)

            linespace += 4
            strFont = New Font("Arial", 7, FontStyle.Regular)
            sVal = "**** End of document ****"
            sizef = e.Graphics.MeasureString(sVal, strFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(50 + (750 - sizef.Width), linespace)
            e.Graphics.DrawString(sVal, strFont, myBrush, myPoint)

            ' "D" prints only the date and "T" prints the date and time, left-aligned on the same
            ' line as the end marker.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    sVal = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    sVal = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                sizef = e.Graphics.MeasureString(sVal, strFont)
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(50, linespace)
                e.Graphics.DrawString(sVal, strFont, myBrush, myPoint)
            End If

            e.HasMorePages = False
        End If
    End Sub

    ''' <summary>
    ''' The item list's keys: Enter opens the stock box over the row's balance cell with the opening
    ''' it holds (txtStock_KeyDown saves it), or, where stock is kept in batches (Askbatch, where the
    ''' item list also refuses an opening typed inline), the item's batches in Batchform, whose Enter
    ''' on a batch or on its blank last row asks that batch's opening; Escape closes the list and
    ''' gives the main window back, as the ledger opening list does; F12 (calculator) and Ctrl+U go
    ''' to JetLoad_KeyDown as there.
    ''' </summary>
    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        ' Runs on every key before the checks below, so the shared F12 and Ctrl+U handling also
        ' sees Escape and Enter.
        JetLoadModule.JetLoad_KeyDown(e.KeyCode, DGV, Me)
        If e.KeyCode = Keys.Escape Then
            Close()
            ' The main window is re-enabled after this list closes, because it was disabled while
            ' the list was open.
            mainform.Enabled = True
            mainform.Activate()
            loadframe()
        ElseIf e.KeyCode = Keys.F4 AndAlso DGV.CurrentRow IsNot Nothing Then
            ' F4 offers the item's register (its ledger for a period) or its batches, as the item list's F4.
            DGV.Enabled = False
            Shadow("choice")
            btnRegister.Focus()
        ElseIf e.KeyCode = Keys.Enter AndAlso DGV.CurrentRow IsNot Nothing AndAlso setupmodule.Setting.Askbatch = "Y" Then
            e.Handled = True
            ShowBatches()
        ElseIf e.KeyCode = Keys.Enter AndAlso DGV.CurrentRow IsNot Nothing Then
            e.Handled = True
            ' Mono's grid still moves to the next row after an Enter marked handled (.NET stays), and
            ' txtStock_KeyDown saves on the current row: the row is put back once the grid has moved.
            Dim row As Integer = DGV.CurrentRow.Index
            ' BeginInvoke defers the reset until the grid has handled the key, and row holds the
            ' index from before any move.
            BeginInvoke(Sub() DGV.CurrentCell = DGV("billname", row))
            ' The rectangle is relative to the grid, so the grid's own Left and Top are added to
            ' place the box over the cell in the grid's container.
            Dim cell As Rectangle = DGV.GetCellDisplayRectangle(DGV.Columns("balance").Index, DGV.CurrentRow.Index, False)
            txtStock.SetBounds(DGV.Left + cell.Left, DGV.Top + cell.Top, cell.Width, cell.Height)
            ' The box is filled from the raw avbalance number, not the formatted balance text. A
            ' blank cell gives 0.
            txtStock.Text = Val(DGV("avbalance", DGV.CurrentRow.Index).Value & String.Empty)
            txtStock.Visible = True
            txtStock.BringToFront()
            ' The grid stays disabled while the box is open, so keys reach the box until Enter or
            ' Escape re-enables the grid.
            DGV.Enabled = False
            txtStock.Focus()
        End If
    End Sub

    Private Sub txtStock_KeyDown(sender As Object, e As KeyEventArgs) Handles txtStock.KeyDown
        Dim ch As Integer

        ch = e.KeyCode
        ' Escape hides the box without writing anything, so the row keeps its old figure.
        If e.KeyCode = Keys.Escape Then
            txtStock.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        ElseIf e.KeyCode = Keys.Enter Then
            Dim sq As String = String.Empty
            ' In VB, comparing a String with Nothing using = is also true for an empty string, so
            ' the store branch below runs only for a non-empty store name.
            If myStore = Nothing Then
                ' Without a store, the running balance is rebuilt from the new opening: with b_y
                ' 40 and o_y 30, a new opening of 100 gives balance 110.
                sq = "opening=?,balance=?+b_y-o_y"
            Else
                If myStore.Length > 0 Then
                    ' Strips everything but letters, digits and underscore, because the store name
                    ' becomes part of column names in the SQL text.
                    Dim storeCol As String = Regex.Replace(myStore, "[^A-Za-z0-9_]", "")
                    ' Shifts the store quantity by the change in opening before storing the new
                    ' opening. With STO 10 and STQ 25, a new opening of 15 gives STQ 30 and STO
                    ' 15.
                    sq = "STQ_" & storeCol & "=STQ_" & storeCol & "+?-STO_" & storeCol & ",STO_" & storeCol & "=?"
                Else
                    sq = "opening=?,balance=?+b_y-o_y"
                End If
            End If

            Dim cn As New OleDbConnection
            cn.ConnectionString = connectionString
            cn.Open()
            Try

            Dim cm As OleDbCommand = New OleDbCommand()
            cm.Connection = cn
            cm.CommandText = "update items set " & sq & "  where code=? "

            ' OleDb fills ? markers by position, not by name, so the order of these three values
            ' must follow the markers: the new figure twice, then the item code.
            cm.Parameters.AddWithValue("@op", Val(txtStock.Text))
            cm.Parameters.AddWithValue("@bl", Val(txtStock.Text))
            cm.Parameters.AddWithValue("@op", DGV("code", DGV.CurrentRow.Index).Value)
            cm.ExecuteNonQuery()

            Finally
                ' The connection closes even if the update throws. The exception then skips the
                ' grid refresh, so the box stays open on a failed save.
                cn.Close()
            End Try

            ' Pack size of the item, used to split the figure into packs and loose units. A value
            ' of 0 or less falls back to the plain decimal display.
            Dim lp As Double = Val(DGV("pack", DGV.CurrentRow.Index).Value)
            If Not IsDBNull(txtStock.Text) Then
                ' "S" shows the figure with Setting.DeciStock decimals, and zero shows as "-".
                If Setting.StockInUnit = "S" Then
                    If myStore <> "" And Setting.Store <> "01" Then
                        DGV.Rows(DGV.CurrentRow.Index).Cells("balance").Value = IIf(Val(txtStock.Text) = 0, "-", Format(Val(txtStock.Text), "0." & New String("0", Setting.DeciStock)))
                    Else
                        DGV.Rows(DGV.CurrentRow.Index).Cells("balance").Value = IIf(Val(Val(txtStock.Text) & String.Empty) = 0, "-", Format(Val(Val(txtStock.Text) & String.Empty), "0." & New String("0", Setting.DeciStock)))
                    End If
                Else
                    If lp > 0 And Setting.StockInUnit <> "S" Then

                        ' "B" shows the packs as a rounded decimal beside the total units: 25
                        ' units with pack 12 and DeciStock 2 gives "2.08 : 25".
                        If Setting.StockInUnit = "B" Then
                            If myStore <> "" And Setting.Store <> "01" Then
                                DGV.Rows(DGV.CurrentRow.Index).Cells("balance").Value = IIf(Val(txtStock.Text) = 0, "-", CStr(Round(Val(Val(txtStock.Text) / lp), Setting.DeciStock)) & " : " & Val(txtStock.Text) & "")
                            Else
                                DGV.Rows(DGV.CurrentRow.Index).Cells("balance").Value = IIf(Val(txtStock.Text) = 0, "-", CStr(Round(Val(Val(txtStock.Text) / lp), Setting.DeciStock)) & " : " & Val(txtStock.Text) & "")
                            End If
                        Else
                            ' The other unit setting shows whole packs and the remainder: 25 units
                            ' with pack 12 gives Int(25/12) = 2 and 25 - 2*12 = 1, so "2 : 1".
                            If myStore <> "" And Setting.Store <> "01" Then
                                DGV.Rows(DGV.CurrentRow.Index).Cells("balance").Value = IIf(Val(txtStock.Text) = 0, "-", CStr(Int(Val(Val(txtStock.Text) / lp))) & " : " & CStr(Val(txtStock.Text) - Int(Val(Val(txtStock.Text) / lp)) * lp) & "")
                            Else
                                DGV.Rows(DGV.CurrentRow.Index).Cells("balance").Value = IIf(Val(txtStock.Text) = 0, "-", CStr(Int(Val(Val(txtStock.Text) / lp))) & " : " & CStr(Val(txtStock.Text) - Int(Val(Val(txtStock.Text) / lp)) * lp) & "")
                            End If
                        End If

                    Else
                        If myStore <> "" And Setting.Store <> "01" Then
                            DGV.Rows(DGV.CurrentRow.Index).Cells("balance").Value = IIf(Val(txtStock.Text) = 0, "-", Format(Val(txtStock.Text), "0." & New String("0", Setting.DeciStock)))
                        Else
                            DGV.Rows(DGV.CurrentRow.Index).Cells("balance").Value = IIf(Val(txtStock.Text) = 0, "-", Format(Val(txtStock.Text), "0." & New String("0", Setting.DeciStock)))
                        End If
                    End If
                End If

                ' avbalance keeps the raw number. The next Enter on this row reads it back into
                ' the box.
                If Val(txtStock.Text) <> 0 Then
                    DGV.Rows(DGV.CurrentRow.Index).Cells("avbalance").Value = Val(txtStock.Text)
                Else
                    DGV.Rows(DGV.CurrentRow.Index).Cells("avbalance").Value = "0"
                End If
            Else
                DGV.Rows(DGV.CurrentRow.Index).Cells("balance").Value = "-"
                DGV.Rows(DGV.CurrentRow.Index).Cells("avbalance").Value = "0"
            End If
            txtStock.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        End If

        ' Key codes are compared with character codes here. '0' to '9' match the top-row digit
        ' keys, Asc(".") is 46 (the code of the Delete key) and vbBack is Backspace. Every other
        ' key, Enter and Escape included, is marked handled.
        If ch < Asc("0") Or ch > Asc("9") Then
            If ch <> Asc(".") And ch <> Asc(vbBack) Then
                ch = 0
            End If
        End If
        If ch = 0 Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtStock_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtStock.KeyPress
        ' Keeps digits, '.' and control characters such as Backspace. A second '.' still gets
        ' through, and Val then reads "1.2.3" as 1.2.
        If Not Char.IsDigit(e.KeyChar) And e.KeyChar <> "."c And Not Char.IsControl(e.KeyChar) Then e.Handled = True
    End Sub

    Private Sub txtStock_Leave(sender As Object, e As EventArgs) Handles txtStock.Leave
        ' sender is used late-bound to restore the form's background and show the leftover text in
        ' blue.
        sender.BackColor = Me.BackColor
        sender.ForeColor = Color.Blue
    End Sub


End Class
