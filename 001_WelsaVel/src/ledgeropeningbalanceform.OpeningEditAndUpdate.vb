' Lets the user set one ledger's opening balance and its Dr/Cr side in a popup, save both to the
' ledgername table and mirror the change into the grid and the in-memory ledger table. alignform
' sizes and places every panel from the form's own size and picks a colour scheme from the number
' of open MDI children. txtOpening takes the amount, and Enter moves focus to txtOpType. Enter
' there writes to the database, refreshes grid row MyLed_Index, recomputes the debit and credit
' totals with getDiffInOpening and updates dtLedger with Update_dtLedger. For ledgers whose
' myLedgerBalMethod is "B", it then opens the outstanding panel so the balance can be split into
' bills.
Partial Friend Class ledgeropeningbalanceform
    Inherits System.Windows.Forms.Form

    Private Sub alignform()


        ' Only forms with IsMdiChild set are counted. A count from 0 to 6 picks Window1 to
        ' Window7. At 7 or more no scheme is loaded, and the colour globals copied below keep
        ' whatever values they already had.
        Dim openFormCount As Integer = Application.OpenForms.Cast(Of Form).Count(Function(openForm) openForm.IsMdiChild)

        If openFormCount = 0 Then
            Load_Color_From_ColorMenu(ColorMenu.Window1)
        ElseIf openFormCount = 1 Then
            Load_Color_From_ColorMenu(ColorMenu.Window2)
        ElseIf openFormCount = 2 Then
            Load_Color_From_ColorMenu(ColorMenu.Window3)
        ElseIf openFormCount = 3 Then
            Load_Color_From_ColorMenu(ColorMenu.Window4)
        ElseIf openFormCount = 4 Then
            Load_Color_From_ColorMenu(ColorMenu.Window5)
        ElseIf openFormCount = 5 Then
            Load_Color_From_ColorMenu(ColorMenu.Window6)
        ElseIf openFormCount = 6 Then
            Load_Color_From_ColorMenu(ColorMenu.Window7)
        End If


        ' The chosen scheme is copied into form-level fields, which the Enter handlers later use
        ' to highlight the focused field.
        colorMybaseBack = ColorFormBack
        colorMybaseFore = ColorTextFore
        colorMybaseSelectedBack = ColorSelectedBack
        colorMybaseSelectedFore = ColorSelectedFore
        ColorMybaseSelectedForeDGV = ColorSelectedForeDGV
        Me.Height = mainheight2 - 1
        Me.Width = mainwidth
        Me.Left = 0
        Me.Top = 0
        Me.BackColor = colorMybaseBack
        'form title 
        lblTitle.Text = "LEDGERS OPENING BALANCE"
        lblTitle.Width = Me.Width + 20
        lblTitle.Left = 0
        lblTitle.Top = 0
        'panel heder 
        panelHeder.Left = -1
        panelHeder.Top = lblTitle.Top + lblTitle.Height
        panelHeder.Width = Me.Width + 20
        lblNameHed.Left = 5
        ' The column headers are laid out from right to left. Credit sits 5 pixels from the right
        ' edge, Debit sits to its left and City to the left of Debit. Name gets whatever width is
        ' left. With a width of 1000 and three 150-pixel headers: Credit 845, Debit 695, City 545,
        ' and Name is 540 wide.
        lblCreditHed.Left = Me.Width - lblCreditHed.Width - 5
        lblDebitHed.Left = lblCreditHed.Left - lblDebitHed.Width
        lblCityHed.Left = lblDebitHed.Left - lblCityHed.Width
        lblNameHed.Width = Me.Width - lblCityHed.Width - lblDebitHed.Width - lblCreditHed.Width - 10

        'Panel party detail
        panelPartyDetail.Left = -1
        ' The party detail panel sits on the bottom edge, and the search panel stacks directly
        ' above it, overlapping by one pixel.
        panelPartyDetail.Top = Me.Height - panelPartyDetail.Height + 1
        panelPartyDetail.Width = Me.Width / 2
        'panelSearch
        panelSearch.Left = -1
        panelSearch.Top = panelPartyDetail.Top - panelSearch.Height + 1
        panelSearch.Width = Me.Width + 10
        panelCity.Left = lblCityHed.Left
        panelCity.Top = panelHeder.Top
        ' Each column band runs from the header down to the search panel and sits under its header
        ' label, so the bands line up with the header columns.
        panelCity.Height = panelSearch.Top - panelCity.Top + 1
        panelDebit.Left = lblDebitHed.Left
        panelDebit.Top = panelHeder.Top
        panelDebit.Height = panelSearch.Top - panelDebit.Top + 1
        panelCredit.Left = lblCreditHed.Left
        panelCredit.Top = panelHeder.Top
        panelCredit.Height = panelSearch.Top - panelCredit.Top + 1
        lblTop.Left = panelCredit.Left + 5
        lblBott.Left = lblTop.Left
        'panel detail
        panelDetail.Width = Me.Width / 2 + 5
        panelDetail.Top = Me.Height - panelDetail.Height + 1
        ' The detail panel takes the right half and overlaps the party panel by two pixels.
        panelDetail.Left = panelPartyDetail.Left + panelPartyDetail.Width - 2
        'panel print
        panelPrint.Visible = False
        'panel Outstanding 
        panelOutStanding.BackColor = Color.White
        ' This centres the panel. The division gives a Double, which is rounded to a whole pixel
        ' when assigned.
        panelOutStanding.Left = (Me.Width - panelOutStanding.Width) / 2
        panelOutStanding.Top = (Me.Height - panelOutStanding.Height) / 2
        panelOutStanding.Visible = False

        ' When the company type does not contain FINANCE, the interest column is hidden. Due date,
        ' balance and remark are then moved left so they follow invoice amount with no gap.
        If InStr(comptype, "FINANCE") = 0 Then
            LblInterest.Visible = False
            TxtInterest.Visible = False
            PanelInterest.Visible = False
            lblDueDate.Left = lblInvoiceAmount.Left + lblInvoiceAmount.Width
            lblBalance.Left = lblDueDate.Left + lblDueDate.Width
            lblRemark.Left = lblBalance.Left + lblBalance.Width
            panelDays.Left = lblDueDate.Left
            panelBalance.Left = lblBalance.Left
            panelRemark.Left = lblRemark.Left
            txtDays.Left = lblDueDate.Left
            txtBalance.Left = lblBalance.Left
            txtBalType.Left = txtBalance.Left + txtBalance.Width
            txtRemark.Left = lblRemark.Left
        End If

        panelSelectPeriod.Visible = False
        ' The period defaults to the span from the financial year start to the last accounts
        ' transaction date.
        txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
        txtDateTo.Text = Format(myLastTransactionDateAccounts, "dd-MM-yyyy")
        ' Subtracting panelDetail.Left gives a position relative to panelDetail, matching the
        ' Debit header's screen position.
        lblDebitTotal.Left = lblDebitHed.Left - panelDetail.Left
    End Sub

    ''' <summary>
    ''' Leaving any popup field restores the popup's background with blue text. Sender is late
    ''' bound, so any control with these properties works.
    ''' </summary>
    Private Sub txtOpening_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOpening.Leave, txtOpType.Leave, txtBalOnly.Leave, txtGroupWise.Leave
        sender.BackColor = panelOpening.BackColor
        sender.ForeColor = Color.Blue
    End Sub

    Private Sub txtOpening_Enter(ByVal Sender As Object, ByVal eventArgs As System.EventArgs) Handles txtOpening.Enter
        Sender.BackColor = colorMybaseSelectedBack
        Sender.ForeColor = colorMybaseSelectedFore
        ' Home followed by Shift+End selects the whole amount, so the first keystroke replaces it.
        System.Windows.Forms.SendKeys.Send("{HOME}+{End}")
    End Sub
    Private Sub txtOpType_Enter(ByVal Sender As Object, ByVal eventArgs As System.EventArgs) Handles txtOpType.Enter, txtBalOnly.Enter, txtGroupWise.Enter
        Sender.BackColor = colorMybaseSelectedBack
        Sender.ForeColor = colorMybaseSelectedFore
    End Sub

    Private Sub Text1_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtOpening.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        On Error Resume Next
        If KeyAscii = 13 Then

            ' Enter normalises the amount to two decimals. For example, "12.5" becomes "12.50",
            ' and text with no leading digits becomes "0.00" because Val stops at the first
            ' non-numeric character.
            txtOpening.Text = Format(Val(txtOpening.Text), "0.00")
            txtOpType.Focus()
        End If
        ' Escape closes the popup without saving and hands focus back to the main grid.
        If KeyAscii = 27 Then
            panelShadow.Visible = False
            panelOpening.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        End If
        ' Only digits, the decimal point and backspace reach the text box. Every other key,
        ' including Enter and Escape once handled above, is swallowed through Handled.
        If KeyAscii < 48 Or KeyAscii > 57 Then
            If KeyAscii <> 46 Then

                If KeyAscii <> 8 Then
                    KeyAscii = 0
                End If

            End If
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtOpType_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtOpType.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Dim sql As String = String.Empty
        On Error Resume Next
        drcr(KeyAscii, txtOpType)

        If KeyAscii = 13 Then
            Dim mycon As New OleDb.OleDbConnection
            mycon.ConnectionString = connectionString
            mycon.Open()
            ' OleDb binds parameters by position, so they must be added in the order opening,
            ' optype, id. The names given are not used for matching.
            sql = "update ledgername set opening=?,optype=? where id=?"
            Dim cmd As New OleDb.OleDbCommand(sql, mycon)
            cmd.Parameters.AddWithValue("@opening", Val(txtOpening.Text))
            cmd.Parameters.AddWithValue("@optype", Trim(txtOpType.Text))
            ' A Nothing ledger id is sent as an empty string rather than as Nothing.
            cmd.Parameters.AddWithValue("@id", If(MyLedgerId, ""))
            cmd.ExecuteNonQuery()
            mycon.Close()
            ' myOutStd holds a signed balance: Dr is positive and any other type is negative. For
            ' example, 500 Cr becomes -500.
            myDrCr = Trim(txtOpType.Text)
            If myDrCr = "Dr" Then
                myOutStd = Val(txtOpening.Text)
            Else
                myOutStd = Val(txtOpening.Text) * -1
            End If
            ' With Setting.Deci = 2 the pattern is "0.00", so 1234.5 shows as 1234.50. The amount
            ' goes into the debit or credit column by type, and the other column shows "-".
            DGV.Item("opening", MyLed_Index).Value = Format(Val(txtOpening.Text), "0." & New String("0"c, Setting.Deci))
            DGV.Item("optype", MyLed_Index).Value = Trim(txtOpType.Text)
            If Trim(txtOpType.Text) = "Dr" Then
                DGV.Item("debit", MyLed_Index).Value = Format(Val(txtOpening.Text), "0." & New String("0"c, Setting.Deci))
                DGV.Item("credit", MyLed_Index).Value = "-"
            Else
                DGV.Item("debit", MyLed_Index).Value = "-"
                DGV.Item("credit", MyLed_Index).Value = Format(Val(txtOpening.Text), "0." & New String("0"c, Setting.Deci))
            End If
            ' These steps run after the UPDATE has committed, because getDiffInOpening re-reads
            ' the totals from the database rather than from the grid.
            Update_Bill_Ledger(MyLedgerId, "")
            getDiffInOpening()
            Update_dtLedger(MyLedgerId)
            ' Bill-wise ledgers go on to the outstanding panel, where the opening has to be broken
            ' into bills.
            If myLedgerBalMethod = "B" Then
                panelShadow.Visible = False
                panelOpening.Visible = False
                Shadow("out")
                lblPending.Text = Format(myOutStd, "0." & New String("0"c, Setting.Deci))
                OutStanding_Detail()

                ' The branch depends on lblPending as it stands once OutStanding_Detail has run.
                If Val(lblPending.Text) <> 0 Then
                    ' A new bill row is prefilled: dated at the financial year start, invoice
                    ' amount zero, the ledger's Dr/Cr side, and a balance equal to the absolute
                    ' pending amount. The grid and buttons are disabled so that the bill must be
                    ' entered first.
                    myRef = "new"
                    txtInvNo.Text = ""
                    txtDate.Text = Format(financialyearfrom, "dd-MM-yy")
                    txtInvAMt.Text = Format(0, "0." & New String("0"c, Setting.Deci))
                    txtInvType.Text = myDrCr
                    txtDays.Text = "0"
                    If Val(lblPending.Text) <> 0 Then
                        txtBalance.Text = Format(Math.Abs(Val(lblPending.Text)), "0." & New String("0"c, Setting.Deci))
                    Else
                        txtBalance.Text = Format(0, "0." & New String("0"c, Setting.Deci))
                    End If
                    txtBalType.Text = myDrCr
                    txtRemark.Text = ""

                    txtInvNo.Visible = True
                    txtDate.Visible = True
                    txtInvAMt.Visible = True
                    txtInvType.Visible = True
                    ' The interest field is shown only for finance companies, matching the column
                    ' layout set in alignform.
                    If InStr(comptype, "FINANCE") > 0 Then
                        TxtInterest.Visible = True
                    End If
                    txtDays.Visible = True
                    txtBalance.Visible = True
                    txtBalType.Visible = True

                    txtRemark.Visible = True
                    ODGV.Focus()
                    txtInvNo.Focus()
                    ODGV.Enabled = False
                    btnOmodify.Enabled = False
                    btnOclear.Enabled = False
                    btnOSave.Enabled = False
                    btnOQuit.Enabled = False
                Else
                    ' With nothing pending, the entry fields are hidden and the buttons
                    ' re-enabled, so the user can modify, clear, save or quit.
                    txtInvNo.Visible = False
                    txtDate.Visible = False
                    txtInvAMt.Visible = False
                    txtInvType.Visible = False
                    TxtInterest.Visible = False
                    txtDays.Visible = False
                    txtBalance.Visible = False
                    txtBalType.Visible = False

                    txtRemark.Visible = False
                    btnOmodify.Enabled = True
                    btnOclear.Enabled = True
                    btnOSave.Enabled = True
                    btnOQuit.Enabled = True
                    btnOmodify.Focus()
                End If
            Else
                ' Ledgers that are not bill-wise just close the popup once saved and return to the
                ' grid.
                DGV.Enabled = True
                DGV.Focus()
                eventArgs.Handled = False
                panelShadow.Visible = False
                panelOpening.Visible = False
            End If
        End If
        ' Escape on the type field closes the popup without writing to the database.
        If KeyAscii = 27 Then
            eventArgs.Handled = False
            panelShadow.Visible = False
            panelOpening.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        End If
    End Sub

    Private Sub getDiffInOpening()
        Dim mycon As New OleDb.OleDbConnection
        Try
            mycon.ConnectionString = connectionString
            mycon.Open()
            Dim sql As String = String.Empty

            ' Sums every nonzero opening in the database, limited to the group list when
            ' myAcGrList is set. That list is inserted as-is into the IN clause. Rows whose type
            ' is neither Dr nor Cr are left out of both totals. Example: Dr 1000 and 300 with Cr
            ' 1500 give debit 1300 and credit 1500. OpeningDiff is then -200, shown as "Difference
            ' in Opening is : 200.00 Cr".
            sql = "select id,optype,opening from ledgername where OPENING<>0 "
            If myAcGrList IsNot Nothing Then
                If myAcGrList.Length > 0 Then
                    sql = sql & " and ordno in(" & myAcGrList & ") "
                End If
            End If
            sql = sql & " order by lname "
            Dim aadap As New OleDb.OleDbDataAdapter(sql, mycon)
            Dim aDataSet As New DataSet()
            aadap.Fill(aDataSet, "ledger")
            mycon.Close()
            Dim DebitITotal As Object = 0
            Dim CreditTotal As Double = 0
            If aDataSet.Tables("ledger").Rows.Count > 0 Then

                For Each myROw As DataRow In aDataSet.Tables("ledger").Rows
                    If myROw.Item("optype") = "Dr" Then
                        DebitITotal += myROw.Item("opening")
                    ElseIf myROw.Item("optype") = "Cr" Then
                        CreditTotal += myROw.Item("opening")
                    End If

                Next
                OpeningDiff = Val(DebitITotal - CreditTotal)
                lblDebitTotal.Text = Format(DebitITotal, "0.00")
                lblCreditTotal.Text = Format(CreditTotal, "0.00")
                If DebitITotal - CreditTotal <> 0 Then
                    lblDiffrence.Text = "Difference in Opening is : " & Format(Math.Abs(OpeningDiff), "0.00") & " " & IIf(Val(DebitITotal - CreditTotal) < 0, "Cr", IIf(Val(DebitITotal - CreditTotal) > 0, "Dr", ""))
                Else
                    lblDiffrence.Text = ""
                End If
            Else
                ' With no rows, both totals show 0.00 and no difference is reported.
                lblDebitTotal.Text = Format(DebitITotal, "0.00")
                lblCreditTotal.Text = Format(CreditTotal, "0.00")
                lblDiffrence.Text = ""
            End If
        Catch ex As Exception
            ' On any failure the connection is closed and the exception text is shown in a message
            ' box.
            mycon.Close()
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the popup values into every dtLedger row with this id and recomputes its closing
    ''' balance measured from the opening side. Dr example: opening 1000, debit 200, credit 1500
    ''' gives -300, stored as 300 Cr. A result of exactly zero keeps the opening side.
    ''' </summary>
    Private Sub Update_dtLedger(ByVal id As String)
        Dim myBal As Double = 0
        Dim myRow As DataRow = Nothing
        For Each myRow In dtLedger.Select("id='" & id & "'")
            myRow("opening") = Val(txtOpening.Text)
            myRow("optype") = txtOpType.Text
            If myRow("optype") = "Dr" Then
                myBal = Val(myRow("opening")) + Val(myRow("debit")) - Val(myRow("credit"))
                myRow("balance") = Math.Abs(myBal)
                If myBal >= 0 Then
                    myRow("baltype") = "Dr"
                Else
                    myRow("baltype") = "Cr"
                End If
            Else
                myBal = Val(myRow("opening")) + Val(myRow("credit")) - Val(myRow("debit"))
                myRow("balance") = Math.Abs(myBal)
                If myBal >= 0 Then
                    myRow("baltype") = "Cr"
                Else
                    myRow("baltype") = "Dr"
                End If
            End If
        Next
    End Sub

End Class
