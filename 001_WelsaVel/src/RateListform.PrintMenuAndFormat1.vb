' Runs the rate list's print menu, the customize-rate panel and the print, preview and export
' buttons. Choosing a menu row stores its text in mySelectedMenu and opens either the customize
' panel or the print-button panel through shado. The customize text boxes step through fixed value
' lists with ChangeTextForAll and move focus with simulated Tab keys until focus reaches
' btnPrintFinal. Each final button shows the wait form, calls one of four PrintPriceList_Format
' routines with "print", "view" or "excel" according to mySelectedMenu, and then re-enables the
' form. PrintPriceList_Format1 groups the checked grid rows by sname into a page table and works
' out the page count before it prints, previews or exports.
Partial Class RateListform
    Inherits System.Windows.Forms.Form

    Public WithEvents panelShadow As Panel


    ''' <summary>
    ''' myKey starts as the pressed key, so a real Enter confirms whichever menu row is current.
    ''' Letters A to D select rows 0 to 3 and are then rewritten to Enter, so one letter both picks
    ''' and confirms an option. The letters assume the menu grid holds at least that many rows.
    ''' </summary>
    Private Sub DGV_Print_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV_Print.KeyDown
        Dim myKey As Integer = e.KeyCode
        Select Case e.KeyCode
            Case Keys.Escape
                panelMenu.Visible = False
                panelShadow.Visible = False
                DGV.Enabled = True
                DGV.Focus()
                Exit Sub
            Case Keys.A
                DGV_Print.Rows(0).Selected = True
                DGV_Print.CurrentCell = DGV_Print.Rows(0).Cells("choice")
                DGV_Print.Focus()
                myKey = Keys.Enter
            Case Keys.B
                DGV_Print.Rows(1).Selected = True
                DGV_Print.CurrentCell = DGV_Print.Rows(1).Cells("choice")
                DGV_Print.Focus()
                myKey = Keys.Enter

            Case Keys.C
                DGV_Print.Rows(2).Selected = True
                DGV_Print.CurrentCell = DGV_Print.Rows(2).Cells("choice")
                DGV_Print.Focus()
                myKey = Keys.Enter
            Case Keys.D
                DGV_Print.Rows(3).Selected = True
                DGV_Print.CurrentCell = DGV_Print.Rows(3).Cells("choice")
                DGV_Print.Focus()
                myKey = Keys.Enter
        End Select


        If myKey = Keys.Enter Then
            ' The choice comes from the "menu" column of the current row, not from the key itself.
            ' Setting CurrentCell in the letter cases is what makes the current row match the
            ' letter.
            mySelectedMenu = DGV_Print("menu", DGV_Print.CurrentRow.Index).Value


            ' A customized list first opens the customize panel with the copies box focused. Every
            ' other choice goes straight to the print-button panel. Setting e.Handled keeps Enter
            ' from also moving the grid's selection.
            If mySelectedMenu = "CUSTOMIZE PRICE LIST" Then
                panelMenu.Visible = False
                panelShadow.Visible = False
                shado("customize")
                txtPrintCopies.Focus()
                e.Handled = True
                Exit Sub
            End If


            panelMenu.Visible = False
            panelShadow.Visible = False
            shado("print")
            btnPrintFinal.Focus()
            e.Handled = True

        End If
    End Sub

    ''' <summary>
    ''' Sending Home and then Shift+End selects the whole text, so typing replaces the old value.
    ''' Sender is an Object, so BackColor and ForeColor are reached by late binding.
    ''' </summary>
    Private Sub AllPrintText_Enter(ByVal Sender As Object, ByVal eventArgs As System.EventArgs) Handles _
            txtPrintCost.Enter, txtPrintPurRate.Enter, txtPrintMrp.Enter, txtPrintRateI.Enter, txtPrintRateH.Enter,
             txtPrintRateG.Enter, txtPrintRateF.Enter, txtPrintRateE.Enter, txtPrintRateD.Enter, txtPrintRateC.Enter,
             txtPrintRateB.Enter, txtPrintRateA.Enter, txtPrintCopies.Enter, txtPrintIndex.Enter, txtPrintNameChr.Enter,
             txtPrintRateChr.Enter, txtSchH1.Enter, txtSchh.Enter, txtNarco.Enter
        Sender.BackColor = Color.DarkGreen
        Sender.ForeColor = Color.White
        SendKeys.Send("{Home}+{End}")
    End Sub


    ''' <summary>
    ''' Restores the normal colours. This handler must list the same controls as AllPrintText_Enter,
    ''' or a box stays highlighted after focus leaves it.
    ''' </summary>
    Private Sub AllPrintText_Leave(ByVal Sender As Object, ByVal eventArgs As System.EventArgs) Handles _
            txtPrintCost.Leave, txtPrintPurRate.Leave, txtPrintMrp.Leave, txtPrintRateI.Leave, txtPrintRateH.Leave,
             txtPrintRateG.Leave, txtPrintRateF.Leave, txtPrintRateE.Leave, txtPrintRateD.Leave, txtPrintRateC.Leave,
             txtPrintRateB.Leave, txtPrintRateA.Leave, txtPrintCopies.Leave, txtPrintIndex.Leave, txtPrintNameChr.Leave,
             txtPrintRateChr.Leave, txtSchH1.Leave, txtSchh.Leave, txtNarco.Leave
        Sender.BackColor = Color.BurlyWood
        Sender.ForeColor = Color.Navy

    End Sub


    ''' <summary>
    ''' TabIndex decides what each box does, so the designer's tab order is the field order.
    ''' TabIndex 1 cycles NAME, COMPANY and TAX, and TabIndex 2 to 15 cycle YES and NO. Escape
    ''' returns to the grid. Page Down, or Enter on TabIndex 15, jumps to the print buttons.
    ''' </summary>
    Private Sub txtPrintCopies_KeyDown(sender As Object, e As KeyEventArgs) Handles _
            txtPrintIndex.KeyDown, txtPrintCost.KeyDown,
             txtPrintPurRate.KeyDown, txtPrintMrp.KeyDown, txtPrintRateA.KeyDown, txtPrintRateB.KeyDown,
             txtPrintRateC.KeyDown, txtPrintRateD.KeyDown, txtPrintRateE.KeyDown, txtPrintRateF.KeyDown,
             txtPrintRateG.KeyDown, txtPrintRateH.KeyDown

        ' ChangeTextForAll is called with every key, before the Escape and navigation checks
        ' below.
        If sender.TabIndex = 1 Then
            ChangeTextForAll(Me, e.KeyCode, sender, "NAME,COMPANY,TAX")
        ElseIf sender.TabIndex > 0 And sender.TabIndex <= 15 Then
            ChangeTextForAll(Me, e.KeyCode, sender, "YES,NO")
        End If

        If e.KeyCode = Keys.Escape Then
            panelCustomizeRate.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            DGV.Focus()
            panelFooter.Enabled = True
            Exit Sub
        End If

        ' Keys.Next is Page Down. VB's And and Or evaluate both sides here.
        If e.KeyCode = Keys.Next Or (e.KeyCode = Keys.Enter And sender.TabIndex = 15) Then
            panelCustomizeRate.Visible = False
            panelShadow.Visible = False

            shado("print")
            btnPrintFinal.Focus()
            e.Handled = True
            Exit Sub
        End If


        ' Up on TabIndex 0 does nothing. Down and Enter advance only while TabIndex is below 18.
        If e.KeyCode = Keys.Up And sender.TabIndex > 0 Then
            SendKeys.Send("+{Tab}")
        ElseIf (e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter) And sender.TabIndex < 18 Then
            SendKeys.Send("{Tab}")
        End If

    End Sub

    ''' <summary>
    ''' Escape, Page Down and the arrow or Enter navigation match the handler above, except that
    ''' Down and Enter stop at TabIndex 15. Those keys exit early, so only the remaining keys reach
    ''' the digit filter at the end.
    ''' </summary>
    Private Sub txtPrintChr_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPrintNameChr.KeyDown, txtPrintRateChr.KeyDown, txtPrintCopies.KeyDown

        If e.KeyCode = Keys.Escape Then
            panelCustomizeRate.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            DGV.Focus()
            panelFooter.Enabled = True
            Exit Sub
        End If
        If e.KeyCode = Keys.Next Or (e.KeyCode = Keys.Enter And sender.TabIndex = 15) Then
            panelCustomizeRate.Visible = False
            panelShadow.Visible = False

            shado("print")
            btnPrintFinal.Focus()
            e.Handled = True
            Exit Sub
        End If

        If e.KeyCode = Keys.Up And sender.TabIndex > 0 Then
            SendKeys.Send("+{Tab}")
            Exit Sub
        ElseIf (e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter) And sender.TabIndex < 15 Then
            SendKeys.Send("{Tab}")
            Exit Sub
        End If

        ' Key codes 48 to 57 are the top-row digits 0 to 9; numpad digits are let through as well.
        If (e.KeyCode < 48 Or e.KeyCode > 57) And (e.KeyCode < Keys.NumPad0 Or e.KeyCode > Keys.NumPad9) And e.KeyCode <> Keys.Delete And e.KeyCode <> Keys.Back Then
            ' SuppressKeyPress keeps the character out of the box. For example, a letter A (code
            ' 65) is dropped, while NumPad5, Delete and Backspace get through.
            e.SuppressKeyPress = True
        End If

    End Sub
    ''' <summary>
    ''' Enter moves to the first visible box among txtNarco, txtSchh and txtSchH1, in that order, so
    ''' hidden boxes are skipped. When none of them is visible, Enter finishes at the print buttons.
    ''' Page Down always finishes there.
    ''' </summary>
    Private Sub txtPrintRateI_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPrintRateI.KeyDown
        ChangeTextForAll(Me, e.KeyCode, sender, "YES,NO")

        If e.KeyCode = Keys.Escape Then
            panelCustomizeRate.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            DGV.Focus()
            panelFooter.Enabled = True
            Exit Sub
        End If
        If e.KeyCode = Keys.Enter Then
            If txtNarco.Visible = True Then
                txtNarco.Focus()
            ElseIf txtSchh.Visible = True Then
                txtSchh.Focus()
            ElseIf txtSchH1.Visible = True Then
                txtSchH1.Focus()
            Else
                panelCustomizeRate.Visible = False
                panelShadow.Visible = False

                shado("print")
                btnPrintFinal.Focus()
                e.Handled = True
            End If

            Exit Sub
        End If

        If e.KeyCode = Keys.Next Then
            panelCustomizeRate.Visible = False
            panelShadow.Visible = False

            shado("print")
            btnPrintFinal.Focus()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The same chain continues here with a three-value list. Enter goes to txtSchh, then txtSchH1,
    ''' or else finishes. Up steps back with Shift+Tab.
    ''' </summary>
    Private Sub txtNarco_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNarco.KeyDown
        ChangeTextForAll(Me, e.KeyCode, sender, "YES,NO,ONLY")

        If e.KeyCode = Keys.Escape Then
            panelCustomizeRate.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            DGV.Focus()
            panelFooter.Enabled = True
            Exit Sub
        End If
        If e.KeyCode = Keys.Enter Then
            If txtSchh.Visible = True Then
                txtSchh.Focus()
            ElseIf txtSchH1.Visible = True Then
                txtSchH1.Focus()
            Else
                panelCustomizeRate.Visible = False
                panelShadow.Visible = False

                shado("print")
                btnPrintFinal.Focus()
                e.Handled = True
            End If

            Exit Sub
        End If

        If e.KeyCode = Keys.Next Then
            panelCustomizeRate.Visible = False
            panelShadow.Visible = False
            shado("print")
            btnPrintFinal.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        End If
    End Sub

    ''' <summary>
    ''' Enter goes on to txtSchH1 when that box is visible; otherwise it finishes at the print
    ''' buttons.
    ''' </summary>
    Private Sub txtSchh_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSchh.KeyDown
        ChangeTextForAll(Me, e.KeyCode, sender, "YES,NO,ONLY")

        If e.KeyCode = Keys.Escape Then
            panelCustomizeRate.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            DGV.Focus()
            panelFooter.Enabled = True
            Exit Sub
        End If
        If e.KeyCode = Keys.Enter Then
            If txtSchH1.Visible = True Then
                txtSchH1.Focus()
            Else
                panelCustomizeRate.Visible = False
                panelShadow.Visible = False
                shado("print")
                btnPrintFinal.Focus()
                e.Handled = True
            End If

            Exit Sub
        End If

        If e.KeyCode = Keys.Next Then
            panelCustomizeRate.Visible = False
            panelShadow.Visible = False
            shado("print")
            btnPrintFinal.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        End If
    End Sub

    ''' <summary>
    ''' This is the last box in the chain, so Enter here always finishes at the print buttons.
    ''' </summary>
    Private Sub txtSchh1_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSchH1.KeyDown
        ChangeTextForAll(Me, e.KeyCode, sender, "YES,NO,ONLY")

        If e.KeyCode = Keys.Escape Then
            panelCustomizeRate.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            DGV.Focus()
            panelFooter.Enabled = True
            Exit Sub
        End If
        If e.KeyCode = Keys.Enter Then
            panelCustomizeRate.Visible = False
            panelShadow.Visible = False

            shado("print")
            btnPrintFinal.Focus()
            e.Handled = True
        End If

        If e.KeyCode = Keys.Next Then
            panelCustomizeRate.Visible = False
            panelShadow.Visible = False
            shado("print")
            btnPrintFinal.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        End If
    End Sub


    Private Sub btnPrintFinal_Click(sender As Object, e As EventArgs) Handles btnPrintFinal.Click


        panelPrintButton.Visible = False
        panelShadow.Visible = False

        ' The form is disabled while the list is generated, which blocks input to it during the
        ' work.
        Enabled = False

        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Generating List"
        ' The explicit Refresh calls paint the wait message right away, because the list is
        ' generated on the UI thread and the screen would not repaint until it finished.
        Refresh()
        pleasewaitform.Refresh()


        panelMenu.Visible = False
        panelShadow.Visible = False

        ' The Finally block closes the wait form and re-enables the form and grid, even if
        ' printing throws. A mySelectedMenu value that matches no branch prints nothing.
        Try
        If mySelectedMenu = "COMPANY WISE LIST" Then
            PrintPriceList_Format1("print")
        ElseIf mySelectedMenu = "NAME WISE LIST" Then
            PrintPriceList_Format2("print")
        ElseIf mySelectedMenu = "TAX WISE LIST" Then
            PrintPriceList_Format3("print")
        ElseIf mySelectedMenu = "CUSTOMIZE PRICE LIST" Then
            PrintPriceList_Format4("print")
        End If

        Finally
        pleasewaitform.Close()
        WaitShadow.Close()

        Enabled = True
        DGV.Enabled = True

        DGV.Focus()

        panelFooter.Enabled = True
        End Try

    End Sub

    ''' <summary>
    ''' Preview follows the same steps as print but passes "view".
    ''' </summary>
    Private Sub btnPreviewFinal_Click(sender As Object, e As EventArgs) Handles btnPreviewFinal.Click

        panelPrintButton.Visible = False
        panelShadow.Visible = False

        Enabled = False

        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Generating List"
        Refresh()
        pleasewaitform.Refresh()


        panelMenu.Visible = False
        panelShadow.Visible = False

        If mySelectedMenu = "COMPANY WISE LIST" Then
            PrintPriceList_Format1("view")
        ElseIf mySelectedMenu = "NAME WISE LIST" Then
            PrintPriceList_Format2("view")
        ElseIf mySelectedMenu = "TAX WISE LIST" Then
            PrintPriceList_Format3("view")
        ElseIf mySelectedMenu = "CUSTOMIZE PRICE LIST" Then
            PrintPriceList_Format4("view")
        End If

        pleasewaitform.Close()
        WaitShadow.Close()


        ' Format1's "view" branch shows PrintPriviewForm and gives it this form and DGV as
        ' FromForm and FromFormFocus. The form stays disabled while that preview window is
        ' visible.
        If Not PrintPriviewForm.Visible Then Enabled = True
        DGV.Enabled = True

        panelFooter.Enabled = True
    End Sub
    ''' <summary>
    ''' Export follows the same steps with "excel". The grid gets focus back afterwards.
    ''' </summary>
    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click

        panelPrintButton.Visible = False
        panelShadow.Visible = False

        Enabled = False

        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Generating List"
        Refresh()
        pleasewaitform.Refresh()


        panelMenu.Visible = False
        panelShadow.Visible = False

        If mySelectedMenu = "COMPANY WISE LIST" Then
            PrintPriceList_Format1("excel")
        ElseIf mySelectedMenu = "NAME WISE LIST" Then
            PrintPriceList_Format2("excel")
        ElseIf mySelectedMenu = "TAX WISE LIST" Then
            PrintPriceList_Format3("excel")
        ElseIf mySelectedMenu = "CUSTOMIZE PRICE LIST" Then
            PrintPriceList_Format4("excel")
        End If

        pleasewaitform.Close()
        WaitShadow.Close()


        Enabled = True
        DGV.Enabled = True

        DGV.Focus()

        panelFooter.Enabled = True
    End Sub
    ''' <summary>
    ''' Closes the button panel without generating anything. mySelectedMenu keeps the last choice.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        panelPrintButton.Visible = False
        panelShadow.Visible = False
        DGV.Enabled = True
        panelFooter.Enabled = True

        DGV.Focus()
    End Sub

    ''' <summary>
    ''' The argument pp selects the output: "view", "print" or "excel". Any other value builds the
    ''' table but produces no output. The shared fields dt, RowPerPage, TotalPage, curRow and
    ''' curPage are what the priceList_Format1 page handler reads.
    ''' </summary>
    Sub PrintPriceList_Format1(pp As String)

        Dim pdoc As New Printing.PrintDocument

        ' Calling pdoc.Print, or showing the document in the preview control, raises PrintPage
        ' once per page, and the handler draws from dt.
        AddHandler pdoc.PrintPage, AddressOf priceList_Format1

        ' Line and group rows count toward the 45 rows per page as well as item rows.
        RowPerPage = 45

        Dim sqlstr As String = String.Empty


        clonDt = New DataTable
        ' Clone copies only the schema, replacing the table created just above. Row i of DGV is
        ' matched to row i of myDt, so the grid must keep myDt's row order.
        clonDt = myDt.Clone

        For i = 0 To DGV.Rows.Count - 1
            If DGV.Item("check", i).Value = True Then
                clonDt.ImportRow(myDt.Rows(i))
            End If
        Next

        dt = New DataTable
        dt.Columns.Clear()
        dt.Columns.Add("sno")
        dt.Columns.Add("cname")
        dt.Columns.Add("iname")
        dt.Columns.Add("name")
        dt.Columns.Add("packing")
        dt.Columns.Add("ratea")
        dt.Columns.Add("mrp")
        dt.Columns.Add("prate")
        dt.Columns.Add("lprate")
        dt.Columns.Add("taxt")
        dt.Columns.Add("tax")
        dt.Columns.Add("pack")
        dt.Columns.Add("tp")

        Dim pname As String = String.Empty
        Dim sno As Double = 0
        ' Sorting by sname and then billname keeps each group's rows together. Appending
        ' String.Empty turns a null sname into "", so leading rows with no sname get no group
        ' header.
        For Each ro As DataRow In clonDt.Select("", "sname,billname")
            If pname <> ro("sname") & String.Empty Then
                dt.Rows.Add()
                dt.Rows(dt.Rows.Count - 1)("tp") = "line"
                dt.Rows.Add()
                ' Trace for snames X, X, Y: a line row and group X with sno 1, then items 1 and 2,
                ' then a line row and group Y with sno 3, then item 1. A group row's number is one
                ' more than the item count of the previous group.
                dt.Rows(dt.Rows.Count - 1)("sno") = sno + 1
                dt.Rows(dt.Rows.Count - 1)("cname") = ro("sname")
                dt.Rows(dt.Rows.Count - 1)("tp") = "group"
                sno = 0
            End If

            dt.Rows.Add()
            dt.Rows(dt.Rows.Count - 1)("sno") = sno + 1
            dt.Rows(dt.Rows.Count - 1)("name") = ro("name")
            dt.Rows(dt.Rows.Count - 1)("iname") = ro("billname")
            dt.Rows(dt.Rows.Count - 1)("packing") = ro("packing")
            dt.Rows(dt.Rows.Count - 1)("mrp") = ro("mrp")
            dt.Rows(dt.Rows.Count - 1)("ratea") = ro("ratea")
            dt.Rows(dt.Rows.Count - 1)("prate") = ro("prate")
            dt.Rows(dt.Rows.Count - 1)("lprate") = ro("lprate")
            ' These columns are left blank in this format but are kept so that every format shares
            ' one table layout.
            dt.Rows(dt.Rows.Count - 1)("taxt") = ""
            dt.Rows(dt.Rows.Count - 1)("tax") = ""
            dt.Rows(dt.Rows.Count - 1)("pack") = ""
            dt.Rows(dt.Rows.Count - 1)("tp") = "item"
            pname = ro("sname") & String.Empty
            sno += 1
        Next

        ' Together with the check below, this gives the ceiling of rows per page. For 100 rows,
        ' 100/45 = 2.22 rounds to 2, and 90 < 100 raises it to 3. For 113 rows, 2.51 rounds to 3,
        ' and 135 is not below 113, so it stays 3.
        TotalPage = Math.Round(dt.Rows.Count / RowPerPage)
        If (TotalPage * RowPerPage) < dt.Rows.Count Then TotalPage += 1
        ' Resetting these lets the page handler start again from the first row and page on every
        ' run.
        curRow = 1
        curPage = 1

        ' When no rows were checked, nothing is produced and the grid is handed back directly.
        If dt.Rows.Count > 0 Then
            If pp = "view" Then
                Enabled = False
                PrintPriviewForm.totalPage = TotalPage
                PrintPriviewForm.Show()

                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV
                PrintPriviewForm.PrintPreviewControl1.Document = pdoc
            ElseIf pp = "print" Then
                pdoc.Print()
            ElseIf pp = "excel" Then
                ' Export reads the same dt built above rather than printing it.
                priceList_Format1_export(pp)
            End If
        Else
            DGV.Enabled = True
            panelFooter.Enabled = True
            DGV.Focus()
        End If

    End Sub

End Class
