' Handles the ledger list form's events: it loads colours and the default period, searches as the
' user types, fills the detail panel, routes footer clicks through DGV_KeyDown and opens a
' ledger's account for a chosen period. Load copies the window colours into the colorMybase
' fields, and the Enter and Leave handlers use those copies. So Load must run before any of them.
' lblSearch holds the typed text that DirectSerch reads. slIndex and newSingleLedgerDisplayForm
' track the account forms opened from the period panel.
Imports System.IO

''' <summary>
''' The ledger list's events that the designer wires: its colours on Load, the grid's typing,
''' detail panel and painting, the footer commands (each runs its key through DGV_KeyDown, as the
''' status line names them), the close label, the party's call and WhatsApp commands (as
''' AllLedgerFormNew's) and the period panel's Ledger/Monthly buttons (as the trial balance's).
''' </summary>
Partial Friend Class ledgerform

    Private Sub ledgerform_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Focus and selection handlers read these copies rather than the shared colour values.
        Load_Color_From_ColorMenu(ColorMenu.Window1)
        colorMybaseBack = ColorFormBack
        colorMybaseLabelFore = ColorLableFore
        colorMybaseTextFore = ColorTextFore
        colorMybaseSelectedBack = ColorSelectedBack
        colorMybaseSelectedFore = ColorSelectedFore
        ColorMybaseSelectedForeDGV = ColorSelectedForeDGV
        lblTitle.Text = "LEDGER LIST"
        ' The period panel starts hidden. The default period runs from the financial year's start
        ' to the last accounts transaction date. It is written as dd-MM-yyyy because
        ' MaskedTextBox_Leave and Show_SingleLedger parse exactly that format.
        panelSelectPeriod.Visible = False
        MaskedTextBox1.Text = Format(financialyearfrom, "dd-MM-yyyy")
        MaskedTextBox2.Text = Format(myLastTransactionDateAccounts, "dd-MM-yyyy")
    End Sub

#Region "Grid"
    Private Sub DGV_Enter(sender As Object, e As EventArgs) Handles DGV.Enter
        ' Selection colours show only while the grid has focus. The status line names the keys
        ' that DGV_KeyDown and the footer labels share.
        DGV.DefaultCellStyle.SelectionBackColor = colorMybaseSelectedBack
        DGV.DefaultCellStyle.SelectionForeColor = colorMybaseSelectedFore
        MainMdi.ssCommand.Text = "F2-New, F3-Modify, F4-Ledger,  F5-Refresh,  F6-O/S, F7-Show All, F8=City Area Rout, F9=Ac.Group, F10=Balance, F11=History"
    End Sub

    Private Sub DGV_Leave(sender As Object, e As EventArgs) Handles DGV.Leave
        ' Setting the selection back colour to the form's own BackColor makes the current row look
        ' unselected while focus is elsewhere, such as in the period panel.
        DGV.DefaultCellStyle.SelectionBackColor = BackColor
        DGV.DefaultCellStyle.SelectionForeColor = colorMybaseTextFore
        MainMdi.ssCommand.Text = ""
    End Sub

    ''' <summary>A click ticks or unticks the row when the list picks several ledgers.</summary>
    Private Sub DGV_Click(sender As Object, e As EventArgs) Handles DGV.Click
        If meLoadAs <> "multiselect" OrElse DGV.CurrentRow Is Nothing Then Exit Sub
        ' A check cell with no value yet does not compare equal to True, so the first click ticks
        ' it.
        DGV("check", DGV.CurrentRow.Index).Value = Not (DGV("check", DGV.CurrentRow.Index).Value = True)
    End Sub

    ''' <summary>
    ''' Typing finds the first ledger whose name starts with the typed text (DirectSerch);
    ''' Backspace takes a letter off, Space ticks the row in multiselect and Ctrl+F turns the search
    ''' between the name and anywhere (the user setting the list shows in Label1).
    ''' </summary>
    Private Sub DGV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV.KeyPress
        Dim k As Integer = Asc(e.KeyChar)
        ' Character 6 is Ctrl+F. The setting is flipped between "A" and "L" and then read back
        ' with GetUserSetting, so uset_LedgerIndex holds the new mode before Label1 is set from
        ' it. The typed search text is cleared.
        If k = 6 Then
            UpdateUserSetting(usid, "mf1", 5, 1, IIf(uset_LedgerIndex = "A", "L", "A"))
            GetUserSetting(usid)
            Label1.Text = IIf(uset_LedgerIndex = "A", "Search AnWh.[", "Search Name.[")
            lblSearch.Text = ""
        ElseIf k = 32 And meLoadAs = "multiselect" Then
            DGV_Click(DGV, EventArgs.Empty)
        ElseIf k = 8 Then
            ' Backspace on empty text leaves it empty but still runs DirectSerch again.
            If lblSearch.Text.Length > 0 Then lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, lblSearch.Text.Length - 1)
            DirectSerch()
        ElseIf k >= 32 Then
            ' Text is kept upper case, so typing "ra" searches for "RA".
            lblSearch.Text = UCase(lblSearch.Text & e.KeyChar)
            DirectSerch()
        End If
        ' Every key is marked handled, so the grid does no default handling of the character.
        e.Handled = True
    End Sub

    Private Sub DGV_MouseWheel(sender As Object, e As MouseEventArgs) Handles DGV.MouseWheel
        If DGV.Rows.Count = 0 Then Exit Sub
        Dim index As Integer = DGV.FirstDisplayedScrollingRowIndex
        Dim lines As Integer = SystemInformation.MouseWheelScrollLines
        ' Only a single notch of exactly 120 either way scrolls. Any other delta leaves the scroll
        ' position unchanged, but the current cell still moves. Example: top row 10 with 3 lines
        ' per notch gives 7 going up and 13 going down. Going down is capped at the last row.
        Select Case e.Delta
            Case 120
                DGV.FirstDisplayedScrollingRowIndex = Math.Max(0, index - lines)
            Case -120
                DGV.FirstDisplayedScrollingRowIndex = Math.Min(DGV.Rows.Count - 1, index + lines)
        End Select
        ' Moving the current cell to the top visible row makes the selection follow the scroll,
        ' which also refreshes the detail panel through SelectionChanged.
        DGV.CurrentCell = DGV.Rows(DGV.FirstDisplayedScrollingRowIndex).Cells("lname")
        DGV.Focus()
    End Sub

    ''' <summary>Debtors (C6) with a Cr balance and creditors (D31) with a Dr balance show their balance in red.</summary>
    Private Sub DGV_RowPostPaint(sender As Object, e As DataGridViewRowPostPaintEventArgs) Handles DGV.RowPostPaint
        ' Appending String.Empty turns a missing value into "" so Mid and the comparisons do not
        ' fail.
        Dim ordno As String = DGV.Item("ordno", e.RowIndex).Value & String.Empty
        Dim baltype As String = DGV.Item("baltype1", e.RowIndex).Value & String.Empty
        ' Prefixes are compared, so any ordno beginning with these codes matches; for example
        ' "C601" with "Cr".
        If (Mid(ordno, 1, 2) = "C6" And baltype = "Cr") Or (Mid(ordno, 1, 3) = "D31" And baltype = "Dr") Then
            DGV.Rows(e.RowIndex).Cells("balance1").Style.ForeColor = Color.Red
        End If
    End Sub

    ''' <summary>The detail panel shows the current ledger: address, phones, GST number, area and route, group, figures and picture.</summary>
    Private Sub DGV_SelectionChanged(sender As Object, e As EventArgs) Handles DGV.SelectionChanged
        If DGV.CurrentRow Is Nothing Then Exit Sub
        Dim i As Integer = DGV.CurrentRow.Index
        ' lblCount shows the total number of rows, not the row's position.
        lblCount.Text = DGV.Rows.Count
        lblName.Text = DGV.Item("lname", i).Value & String.Empty
        lblAddress.Text = Trim(DGV.Item("add", i).Value & " " & DGV.Item("add1", i).Value & " " & DGV.Item("city", i).Value)
        lblWhatsAppNo.Text = DGV.Item("phone", i).Value & String.Empty
        lblPhone.Text = Trim(DGV.Item("mobile", i).Value & " " & DGV.Item("office", i).Value)
        lblTin.Text = Trim(DGV.Item("gstno", i).Value & String.Empty)
        lblArea.Text = ""
        ' Single quotes are doubled so the Select filter stays valid; for example O'Neil becomes
        ' O''Neil. The label keeps the last matching row's parnam, or stays blank when none
        ' matches.
        For Each dr As DataRow In dtSupportAll.Select("sgcode='AREA' and code='" & (DGV.Item("area", i).Value & String.Empty).Replace("'", "''") & "'")
            lblArea.Text = dr("parnam") & String.Empty
        Next
        lblRout.Text = ""
        For Each dr As DataRow In dtSupportAll.Select("sgcode='ROUTE' and code='" & (DGV.Item("rout", i).Value & String.Empty).Replace("'", "''") & "'")
            lblRout.Text = dr("parnam") & String.Empty
        Next
        lblAcGroup.Text = ""
        For Each dr As DataRow In dtAcGroup.Select("ordno='" & (DGV.Item("ordno", i).Value & String.Empty).Replace("'", "''") & "'")
            lblAcGroup.Text = dr("parnam") & String.Empty
        Next
        ' Val turns a blank cell into 0, so empty figures still show as a formatted zero.
        lblOpening.Text = Format(Val(DGV.Item("opening", i).Value & String.Empty), currencyFormat) & " " & DGV.Item("optype", i).Value
        lblDebit.Text = Format(Val(DGV.Item("debit", i).Value & String.Empty), currencyFormat)
        lblCredit.Text = Format(Val(DGV.Item("credit", i).Value & String.Empty), currencyFormat)
        lblBalance.Text = Format(Val(DGV.Item("balance", i).Value & String.Empty), currencyFormat) & " " & DGV.Item("baltype", i).Value
        Dim img As String = Trim(DGV.Item("image", i).Value & String.Empty)
        Try
            ' The file name is appended straight to MyPhotoReducedFolder, so that folder value
            ' must end with a path separator.
            If img.Length > 0 AndAlso File.Exists(MyPhotoReducedFolder & img) Then
                Image1.Image = Image.FromFile(MyPhotoReducedFolder & img)
            Else
                Image1.Image = My.Resources.nophotoicon
            End If
        Catch ex As Exception
            Image1.Image = My.Resources.nophotoicon
        End Try
    End Sub

    ''' <summary>The picture large in PhotoViewerForm, a dialog over the list (which it hands back; the list stays enabled).</summary>
    Private Sub Image1_Click(sender As Object, e As EventArgs) Handles Image1.Click
        ' The viewer is told which form and grid to return to before ShowDialog blocks.
        PhotoViewerForm.meCallTo = Me
        PhotoViewerForm.MeFocusTo = DGV
        PhotoViewerForm.Photo.Image = Image1.Image
        PhotoViewerForm.ShowDialog()
    End Sub
#End Region

#Region "Commands"
    Private Sub LblNewCmd_Click(sender As Object, e As EventArgs) Handles LblNewCmd.Click
        ' Each footer label builds the KeyEventArgs of its function key and calls DGV_KeyDown
        ' directly, so clicks and keystrokes follow one path.
        DGV_KeyDown(DGV, New KeyEventArgs(Keys.F2))
    End Sub
    Private Sub LblModifyCmd_Click(sender As Object, e As EventArgs) Handles LblModifyCmd.Click
        DGV_KeyDown(DGV, New KeyEventArgs(Keys.F3))
    End Sub
    Private Sub LblLedgerCmd_Click(sender As Object, e As EventArgs) Handles LblLedgerCmd.Click
        DGV_KeyDown(DGV, New KeyEventArgs(Keys.F4))
    End Sub
    Private Sub LblRefreshCmd_Click(sender As Object, e As EventArgs) Handles LblRefreshCmd.Click
        DGV_KeyDown(DGV, New KeyEventArgs(Keys.F5))
    End Sub
    Private Sub LblOutstandingCmd_Click(sender As Object, e As EventArgs) Handles LblOutstandingCmd.Click
        DGV_KeyDown(DGV, New KeyEventArgs(Keys.F6))
    End Sub
    Private Sub LblShowAllCmd_Click(sender As Object, e As EventArgs) Handles LblShowAllCmd.Click
        DGV_KeyDown(DGV, New KeyEventArgs(Keys.F7))
    End Sub
    ''' <summary>City (and the filter picture) open F8's list of City, Area, Rout and Clear All Filter.</summary>
    Private Sub LblCityCmd_Click(sender As Object, e As EventArgs) Handles LblCityCmd.Click, PbFilter.Click
        DGV_KeyDown(DGV, New KeyEventArgs(Keys.F8))
    End Sub
    Private Sub LblGroupCmd_Click(sender As Object, e As EventArgs) Handles LblGroupCmd.Click
        DGV_KeyDown(DGV, New KeyEventArgs(Keys.F9))
    End Sub
    Private Sub LblBalOnlyCmd_Click(sender As Object, e As EventArgs) Handles LblBalOnlyCmd.Click
        DGV_KeyDown(DGV, New KeyEventArgs(Keys.F10))
    End Sub
    Private Sub LblHistoryCmd_Click(sender As Object, e As EventArgs) Handles LblHistoryCmd.Click
        DGV_KeyDown(DGV, New KeyEventArgs(Keys.F11))
    End Sub
    Private Sub LblFindCmd_Click(sender As Object, e As EventArgs) Handles LblFindCmd.Click
        ' Sends character 6, the same Ctrl+F code that DGV_KeyPress uses to switch the search
        ' mode.
        DGV_KeyPress(DGV, New KeyPressEventArgs(ChrW(6)))
    End Sub

    Private Sub LblClose_MouseHover(sender As Object, e As EventArgs) Handles LblClose.MouseHover
        LblClose.BackColor = Color.Red
        LblClose.ForeColor = Color.White
    End Sub
    Private Sub LblClose_MouseLeave(sender As Object, e As EventArgs) Handles LblClose.MouseLeave
        ' Leaving restores the title bar's back colour, so the label blends with the title again.
        LblClose.BackColor = lblTitle.BackColor
        LblClose.ForeColor = Color.Yellow
    End Sub
    Private Sub LblClose_Click(sender As Object, e As EventArgs) Handles LblClose.Click
        ' Close goes through DGV_KeyDown's Escape handling, the same as pressing Escape in the
        ' grid.
        DGV_KeyDown(DGV, New KeyEventArgs(Keys.Escape))
    End Sub

    ''' <summary>A call note of the party's numbers goes to the user's own mobile (none without one).</summary>
    Private Sub lblPhone_Click(sender As Object, e As EventArgs) Handles lblPhone.Click, PbCallPhone.Click, lblWhatsAppNo.Click, PbCallWhatsApp.Click
        If Trim(UserPower.UserMobileNo & String.Empty).Length = 0 Then Exit Sub
        Dim Args As New ArgumentNotification
        ' The phone label and phone picture send lblPhone's text. The WhatsApp label and picture
        ' send lblWhatsAppNo's text.
        Args._msg = IIf(sender Is lblPhone Or sender Is PbCallPhone, lblPhone.Text, lblWhatsAppNo.Text)
        Args._toMobile = Trim(UserPower.UserMobileNo & String.Empty)
        Args._totype = "O"
        Args._notify_type = "Call"
        Args._voucherno = 0
        Args._entry_type_for_title = "Call"
        ' A click made while the notification worker is busy is dropped, not queued.
        If Not MainMdi.bgwNotification.IsBusy Then MainMdi.bgwNotification.RunWorkerAsync(Args)
    End Sub

    ''' <summary>The party's closing balance sent on WhatsApp to its phone (its mobile when it has none).</summary>
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        If DGV.CurrentRow Is Nothing Then Exit Sub
        Dim i As Integer = DGV.CurrentRow.Index
        ' The balance is taken from the raw grid cell, not from the formatted lblBalance.
        Dim message As String = "Dear Sir," & vbNewLine & "Your closing balance is *" & DGV.Item("balance", i).Value & " " & DGV.Item("baltype", i).Value & "*" & vbNewLine & "Thanks" & vbNewLine & "_from_" & vbNewLine & GetWhatsAppCompanyInfo()
        Dim phone As String = DGV.Item("phone", i).Value & String.Empty
        If phone.Trim.Length = 0 Then phone = DGV.Item("mobile", i).Value & String.Empty
        ' The message is URL-encoded before it is handed to SendWhatsAppMessage.
        WhatsAppModule.SendWhatsAppMessage(phone, System.Web.HttpUtility.UrlEncode(message), "", "", "", "")
    End Sub
#End Region

#Region "Period panel"
    Private Sub btnSelect_Enter(sender As Object, e As EventArgs) Handles btnLedger.Enter, btnCancel.Enter, btnMonthly.Enter
        ' sender is used late-bound. This works because every control wired here is a button.
        sender.BackColor = Color.DarkGreen
        sender.ForeColor = Color.Yellow
    End Sub
    Private Sub btnSelect_Leave(sender As Object, e As EventArgs) Handles btnLedger.Leave, btnCancel.Leave, btnMonthly.Leave
        sender.BackColor = Color.WhiteSmoke
        sender.ForeColor = Color.Black
    End Sub

    Private Sub MaskedTextBox_Enter(sender As Object, e As EventArgs) Handles MaskedTextBox1.Enter, MaskedTextBox2.Enter
        sender.BackColor = colorMybaseSelectedBack
        sender.ForeColor = colorMybaseSelectedFore
    End Sub
    ''' <summary>A date outside the financial year takes the year's other end year (as the trial balance's period).</summary>
    Private Sub MaskedTextBox_Leave(sender As Object, e As EventArgs) Handles MaskedTextBox1.Leave, MaskedTextBox2.Leave
        Dim box As MaskedTextBox = sender
        Dim d As Date
        ' Text that does not parse as dd-MM-yyyy is left as typed. Otherwise Mid keeps the first
        ' six characters (day, month and both dashes) and replaces only the year. A date before
        ' the year's start gets the closing year, and a date after its end gets the opening year.
        If Date.TryParseExact(box.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, d) Then
            If d < financialyearfrom Then
                box.Text = Mid(box.Text, 1, 6) & Year(financialyearto)
            ElseIf d > financialyearto Then
                box.Text = Mid(box.Text, 1, 6) & Year(financialyearfrom)
            End If
        End If
        box.BackColor = colorMybaseBack
        box.ForeColor = colorMybaseTextFore
    End Sub
    Private Sub MaskedTextBox_KeyDown(sender As Object, e As KeyEventArgs) Handles MaskedTextBox1.KeyDown, MaskedTextBox2.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnCancel_Click(btnCancel, EventArgs.Empty)
        ElseIf e.KeyCode = Keys.Enter Then
            ' Enter moves from the first date to the second, then to the Ledger button.
            If sender Is MaskedTextBox1 Then MaskedTextBox2.Focus() Else btnLedger.Focus()
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Cancel hides the panel and its shadow and gives the grid back its input and focus.
        panelSelectPeriod.Visible = False
        panelShadow.Visible = False
        DGV.Enabled = True
        DGV.Focus()
    End Sub

    Private Sub btnLedger_Click(sender As Object, e As EventArgs) Handles btnLedger.Click
        Show_SingleLedger("datewise")
    End Sub
    Private Sub btnMonthly_Click(sender As Object, e As EventArgs) Handles btnMonthly.Click
        Show_SingleLedger("monthly")
    End Sub

    ''' <summary>The current ledger's account for the period, day-wise or month-wise; an empty one says so and comes back.</summary>
    Private Sub Show_SingleLedger(ByVal dateMonth As String)
        If DGV.CurrentRow Is Nothing Then Exit Sub
        ' Each account form takes the next slot in newSingleLedgerDisplayForm. An empty result
        ' gives the slot back below.
        slIndex = slIndex + 1
        newSingleLedgerDisplayForm(slIndex) = New singleledgerform
        With newSingleLedgerDisplayForm(slIndex)
            .meLoadAs = Me.Name
            .meCallTo = Me
            .meFocusTo = DGV
            .meDate_Month = dateMonth
            ' The dates are parsed straight into the new form's fields. A failed parse leaves
            ' Date.MinValue there.
            Date.TryParseExact(MaskedTextBox1.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, .myFromDate)
            Date.TryParseExact(MaskedTextBox2.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, .myToDate)
            .MyPartyCode = Trim(DGV.Item("id", DGV.CurrentRow.Index).Value & String.Empty)
            .MyPartyUnder = Trim(DGV.Item("ordno", DGV.CurrentRow.Index).Value & String.Empty)
            ' Vouchers are loaded before the form is shown, so its row count can decide whether to
            ' show it at all.
            If dateMonth = "monthly" Then .loadVoucherOf_Single_Monthly() Else .loadVoucherOf_Single_ledger()
        End With
        panelSelectPeriod.Visible = False
        panelShadow.Visible = False
        ' The list is disabled while the account form is open. meCallTo and meFocusTo tell that
        ' form which list and grid to return to.
        If newSingleLedgerDisplayForm(slIndex).DGV.Rows.Count > 0 Then
            Me.Enabled = False
            newSingleLedgerDisplayForm(slIndex).Show()
            newSingleLedgerDisplayForm(slIndex).DGV.Focus()
        Else
            ' With no rows the form is closed unseen, and the grid is re-enabled and focused as
            ' Cancel does.
            newSingleLedgerDisplayForm(slIndex).Close()
            slIndex = slIndex - 1
            MsgBox("No record found")
            DGV.Enabled = True
            DGV.Focus()
        End If
    End Sub
#End Region

End Class
