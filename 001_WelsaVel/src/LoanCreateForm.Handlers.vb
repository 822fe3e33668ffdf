' Gives the loan screen its keyboard behaviour and keeps the attachments grid in step with the
' document being edited. Every box and button shares one pair of focus handlers for colouring. One
' KeyPress and KeyDown pair filters characters per box and moves the focus on. The schedule grid
' reacts only to Enter, Esc and the wheel. The document fields share myImageAddUpdate, myImageSno
' and MyImagePath: Edit fills them from a grid row, Add/Update writes them into a new or matching
' row, and Add New resets them, which Add/Update and Delete both call last. SaveDocuments runs on
' a connection the caller has already opened.
Imports System.Data.OleDb

''' <summary>
''' The loan screen's keys and buttons: the boxes' colours, Enter moves on (Space or F2 steps the
''' interest and period types), Calculate fills the EMI schedule and Enter on it asks to save; the
''' attachments page (Browse through WavesPhotoForm, Add/Update, the grid's Edit and Delete) keeps
''' the documents that the save writes to imgLoan under the loan's voucher.
''' </summary>
Partial Public Class LoanCreateForm

    Private Sub txt_Enter(sender As Object, e As EventArgs) Handles txtLoanAmount.Enter, txtIntRate.Enter, txtIntType.Enter, txtPeriodType.Enter,
        txtYear.Enter, txtEMIperYear.Enter, txtFromDate.Enter, txtExtraPayment.Enter, txtEmiAmount.Enter, txtEMInumber.Enter, txtActEmiNumner.Enter,
        txtTotalInt.Enter, txtLoanNumber.Enter, txtEntryDate.Enter, txtFileCharges.Enter, txtMake.Enter, txtModel.Enter, txtEngineNo.Enter,
        txtChasisNo.Enter, txtKeyNo.Enter, txtVehicleNo.Enter, txtDealerName.Enter, txtDealerAddress.Enter, txtBillNo.Enter, txtBillDate.Enter,
        txtInsBy.Enter, txtInsAgent.Enter, txtCoverNote.Enter, txtInsAmount.Enter, txtInsPremium.Enter, txtPolicyNo.Enter, txtPolicyDate.Enter,
        txtG1name.Enter, txtG1address.Enter, txtG1city.Enter, txtG1occup.Enter, txtG1phone.Enter, txtG1mobile.Enter, txtG2name.Enter,
        txtG2address.Enter, txtG2city.Enter, txtG2occup.Enter, txtG2phone.Enter, txtG2mobile.Enter, txtDocumentName.Enter,
        btnCalculate.Enter, btnSaveYes.Enter, btnSaveNo.Enter, btnBrowse.Enter, btnDocumentAddUpdate.Enter
        ' sender is typed Object, so these property sets rely on late binding, which compiles only
        ' with Option Strict Off.
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub txt_Leave(sender As Object, e As EventArgs) Handles txtLoanAmount.Leave, txtIntRate.Leave, txtIntType.Leave, txtPeriodType.Leave,
        txtYear.Leave, txtEMIperYear.Leave, txtFromDate.Leave, txtExtraPayment.Leave, txtEmiAmount.Leave, txtEMInumber.Leave, txtActEmiNumner.Leave,
        txtTotalInt.Leave, txtLoanNumber.Leave, txtEntryDate.Leave, txtFileCharges.Leave, txtMake.Leave, txtModel.Leave, txtEngineNo.Leave,
        txtChasisNo.Leave, txtKeyNo.Leave, txtVehicleNo.Leave, txtDealerName.Leave, txtDealerAddress.Leave, txtBillNo.Leave, txtBillDate.Leave,
        txtInsBy.Leave, txtInsAgent.Leave, txtCoverNote.Leave, txtInsAmount.Leave, txtInsPremium.Leave, txtPolicyNo.Leave, txtPolicyDate.Leave,
        txtG1name.Leave, txtG1address.Leave, txtG1city.Leave, txtG1occup.Leave, txtG1phone.Leave, txtG1mobile.Leave, txtG2name.Leave,
        txtG2address.Leave, txtG2city.Leave, txtG2occup.Leave, txtG2phone.Leave, txtG2mobile.Leave, txtDocumentName.Leave,
        btnCalculate.Leave, btnSaveYes.Leave, btnSaveNo.Leave, btnBrowse.Leave, btnDocumentAddUpdate.Leave
        ' Buttons go back to blue text on white and text boxes to black on WhiteSmoke; IIf returns
        ' Object, and late binding converts it to the Color the property needs.
        sender.BackColor = IIf(TypeOf sender Is Button, Color.White, Color.WhiteSmoke)
        sender.ForeColor = IIf(TypeOf sender Is Button, Color.Blue, Color.Black)
    End Sub

    ''' <summary>Amounts, rates, periods, phones and dates take digits (a point, a dash); the rest are kept in capitals.</summary>
    Private Sub txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtLoanAmount.KeyPress, txtIntRate.KeyPress, txtIntType.KeyPress,
        txtPeriodType.KeyPress, txtYear.KeyPress, txtEMIperYear.KeyPress, txtFromDate.KeyPress, txtExtraPayment.KeyPress, txtEmiAmount.KeyPress,
        txtEMInumber.KeyPress, txtActEmiNumner.KeyPress, txtTotalInt.KeyPress, txtLoanNumber.KeyPress, txtEntryDate.KeyPress, txtFileCharges.KeyPress,
        txtMake.KeyPress, txtModel.KeyPress, txtEngineNo.KeyPress, txtChasisNo.KeyPress, txtKeyNo.KeyPress, txtVehicleNo.KeyPress,
        txtDealerName.KeyPress, txtDealerAddress.KeyPress, txtBillNo.KeyPress, txtBillDate.KeyPress, txtInsBy.KeyPress, txtInsAgent.KeyPress,
        txtCoverNote.KeyPress, txtInsAmount.KeyPress, txtInsPremium.KeyPress, txtPolicyNo.KeyPress, txtPolicyDate.KeyPress, txtG1name.KeyPress,
        txtG1address.KeyPress, txtG1city.KeyPress, txtG1occup.KeyPress, txtG1phone.KeyPress, txtG1mobile.KeyPress, txtG2name.KeyPress,
        txtG2address.KeyPress, txtG2city.KeyPress, txtG2occup.KeyPress, txtG2phone.KeyPress, txtG2mobile.KeyPress
        ' Control characters such as Backspace pass through untouched, so deleting still works in
        ' every filtered box.
        If Char.IsControl(e.KeyChar) Then Exit Sub
        ' The type boxes reject every typed character; their text changes only through the
        ' Space/F2 cycling in txt_KeyDown.
        If sender Is txtIntType Or sender Is txtPeriodType Then
            e.Handled = True
        ElseIf {txtLoanAmount, txtIntRate, txtExtraPayment, txtFileCharges, txtInsAmount, txtInsPremium}.Contains(sender) Then
            ' Only one decimal point is allowed per box: with "1500" a point gives "1500.", and a
            ' second point is refused because the text already contains one.
            If Not (Char.IsDigit(e.KeyChar) Or (e.KeyChar = "."c And Not sender.Text.Contains("."))) Then e.Handled = True
        ElseIf {txtYear, txtEMIperYear, txtG1phone, txtG1mobile, txtG2phone, txtG2mobile}.Contains(sender) Then
            ' Years, EMIs per year and phone numbers take digits only, with no point.
            If Not Char.IsDigit(e.KeyChar) Then e.Handled = True
        ElseIf {txtFromDate, txtBillDate, txtPolicyDate, txtEntryDate}.Contains(sender) Then
            ' Dates accept digits and dashes, matching the dd-MM-yyyy form the load writes;
            ' whether the text is a real date is checked only on Enter, and only for two of these
            ' boxes.
            If Not (Char.IsDigit(e.KeyChar) Or e.KeyChar = "-"c) Then e.Handled = True
        Else
            ' Every other box is upper-cased as typed; txtDocumentName is not wired to this
            ' handler, so document names keep the case typed.
            e.KeyChar = Char.ToUpper(e.KeyChar)
        End If
    End Sub

    ''' <summary>Enter moves on (a date must be a date); Space or F2 steps the interest and period types; Esc leaves the screen.</summary>
    Private Sub txt_KeyDown(sender As Object, e As KeyEventArgs) Handles txtLoanAmount.KeyDown, txtIntRate.KeyDown, txtIntType.KeyDown,
        txtPeriodType.KeyDown, txtYear.KeyDown, txtEMIperYear.KeyDown, txtFromDate.KeyDown, txtExtraPayment.KeyDown, txtEmiAmount.KeyDown,
        txtEMInumber.KeyDown, txtActEmiNumner.KeyDown, txtTotalInt.KeyDown, txtLoanNumber.KeyDown, txtEntryDate.KeyDown, txtFileCharges.KeyDown,
        txtMake.KeyDown, txtModel.KeyDown, txtEngineNo.KeyDown, txtChasisNo.KeyDown, txtKeyNo.KeyDown, txtVehicleNo.KeyDown,
        txtDealerName.KeyDown, txtDealerAddress.KeyDown, txtBillNo.KeyDown, txtBillDate.KeyDown, txtInsBy.KeyDown, txtInsAgent.KeyDown,
        txtCoverNote.KeyDown, txtInsAmount.KeyDown, txtInsPremium.KeyDown, txtPolicyNo.KeyDown, txtPolicyDate.KeyDown, txtG1name.KeyDown,
        txtG1address.KeyDown, txtG1city.KeyDown, txtG1occup.KeyDown, txtG1phone.KeyDown, txtG1mobile.KeyDown, txtG2name.KeyDown,
        txtG2address.KeyDown, txtG2city.KeyDown, txtG2occup.KeyDown, txtG2phone.KeyDown, txtG2mobile.KeyDown, txtDocumentName.KeyDown,
        listG1.KeyDown, listG2.KeyDown
        ' Esc closes the screen from any wired control, including the guarantor lists.
        If e.KeyCode = Keys.Escape Then
            e.SuppressKeyPress = True
            QuitLoan()
        ElseIf (e.KeyCode = Keys.Space Or e.KeyCode = Keys.F2) And (sender Is txtIntType Or sender Is txtPeriodType) Then
            e.SuppressKeyPress = True
            Dim kinds() As String = IIf(sender Is txtIntType, {"Flat", "Reducing"}, {"Year", "Month", "Day"})
            ' The next entry wraps around: "Month" at index 1 gives "Day", and "Day" at index 2
            ' gives (2+1) Mod 3 = 0, which is "Year". Text not in the list, such as empty text or
            ' "MONTH", gets index -1 and so yields the first entry.
            sender.Text = kinds((Array.IndexOf(kinds, sender.Text) + 1) Mod kinds.Length)
        ElseIf e.KeyCode = Keys.Enter Then
            ' Suppressing the key press keeps Enter from reaching txt_KeyPress and from beeping in
            ' a single-line box.
            e.SuppressKeyPress = True
            ' Only the from and entry dates are checked here, and IsDate follows the current
            ' culture; on failure the focus stays in the box. The save converts the entry date
            ' with Convert.ToDateTime and stores the from date as typed.
            If {txtFromDate, txtEntryDate}.Contains(sender) AndAlso Not IsDate(sender.Text) Then
                MsgBox("Invalid Date", MsgBoxStyle.Critical)
                Exit Sub
            End If
            If sender Is txtDocumentName Then
                ' The document name jumps straight to Browse instead of following the tab order.
                btnBrowse.Focus()
            Else
                ' The arguments mean forward, tab stops only, nested controls included, and wrap
                ' to the first control after the last.
                SelectNextControl(sender, True, True, True, True)
            End If
        End If
    End Sub

    ''' <summary>The period box counts years, months or days as the type says.</summary>
    Private Sub txtPeriodType_TextChanged(sender As Object, e As EventArgs) Handles txtPeriodType.TextChanged
        ' The label is padded to 14 characters so its colon lines up with the default "Loan Period
        ' :". For example, "Month" gives "Loan Months" (11 characters) plus 3 spaces, and "Day"
        ' gives "Loan Days" plus 5 spaces.
        Label18.Text = If(txtPeriodType.Text.Length > 0, ("Loan " & txtPeriodType.Text & "s").PadRight(14) & ":", "Loan Period   :")
    End Sub

    ''' <summary>Closes the screen; the loan list that opened it (Enter on a loan) takes the focus back, else the main window.</summary>
    Private Sub QuitLoan()
        Me.Close()
        ' An open loan list is re-enabled and its grid focused. Only when the screen came from the
        ' main form is the main window restored; any other opener is left as it is.
        If Application.OpenForms.OfType(Of LoanListForm).Any() Then
            LoanListForm.Enabled = True
            LoanListForm.DGV.Focus()
        ElseIf meLoadFrom = "mainform" Then
            loadframe()
            mainform.Enabled = True
            mainform.Activate()
        End If
    End Sub

    ''' <summary>The schedule is computed, not typed: Enter asks to save it, Esc goes back to the amount.</summary>
    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            ' Enter on an empty schedule does nothing. Otherwise the save panel appears over the
            ' shadow panel with Yes focused, and e.Handled stops the grid moving to the next row.
            If DGV.Rows.Count = 0 Then Exit Sub
            panelSave.Visible = True
            panelShadow.Visible = True
            panelSave.BringToFront()
            btnSaveYes.Focus()
        ElseIf e.KeyCode = Keys.Escape Then
            e.Handled = True
            ' Esc leaves the schedule and returns to the amount, the first box of the calculation
            ' inputs.
            txtLoanAmount.Focus()
        End If
    End Sub

    Private Sub DGV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV.KeyPress
        ' Every typed character is swallowed, so typing never starts a cell edit.
        e.Handled = True
    End Sub

    Private Sub DGV_MouseWheel(sender As Object, e As MouseEventArgs) Handles DGV.MouseWheel
        If DGV.Rows.Count = 0 Then Exit Sub
        Dim x As Integer = DGV.FirstDisplayedScrollingRowIndex
        ' Only a delta of exactly one notch (±120) scrolls, by the system's lines-per-notch. For
        ' example, with row 10 first and 3 lines per notch, a notch down makes row 13 first,
        ' clamped at the last row.
        If e.Delta = -120 Then
            DGV.FirstDisplayedScrollingRowIndex = Math.Min(DGV.Rows.Count - 1, x + SystemInformation.MouseWheelScrollLines)
        ElseIf e.Delta = 120 Then
            DGV.FirstDisplayedScrollingRowIndex = Math.Max(0, x - SystemInformation.MouseWheelScrollLines)
        End If
        ' The current cell follows the scroll to the first visible row, so Enter afterwards acts
        ' on what is shown.
        DGV.CurrentCell = DGV.Rows(DGV.FirstDisplayedScrollingRowIndex).Cells("sno")
        DGV.Focus()
    End Sub

    Private Sub btnSaveNo_Click(sender As Object, e As EventArgs) Handles btnSaveNo.Click
        ' No only hides the panels and returns to the grid; nothing is written.
        panelSave.Visible = False
        panelShadow.Visible = False
        DGV.Focus()
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Each tab focuses its first field; any tab other than the first two counts as the
        ' documents page.
        If TabControl1.SelectedTab Is TabPage1 Then
            txtLoanAmount.Focus()
        ElseIf TabControl1.SelectedTab Is TabPage2 Then
            txtMake.Focus()
        Else
            txtDocumentName.Focus()
        End If
    End Sub

    ''' <summary>The document's picture through the photo form, under a new name in the PHOTO folder the login makes (as the doctor form does).</summary>
    Private Sub btnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click
        Dim R As New Random
        ' The picture's file name is a random non-negative integer with .jpg, in the PHOTO folder
        ' beside the executable. It becomes MyImagePath at once, so Add/Update stores this path in
        ' the row's imgName.
        MyImagePath = IO.Path.Combine(My.Application.Info.DirectoryPath, "PHOTO", R.Next.ToString + ".jpg")
        WaitShadow.Close()
        ' The shadow form is closed and shown again so it comes up fresh over the screen before
        ' the photo form.
        WaitShadow.Show()
        ' The photo form's path, mode and caller are set before ShadoAlign is called with it.
        WavesPhotoForm.myImagePath = MyImagePath
        WavesPhotoForm.meLoadAs = "new"
        WavesPhotoForm.meLoadFrom = Me.Name
        WaitShadow.ShadoAlign(WavesPhotoForm)
        WavesPhotoForm.btnOpen.Focus()
    End Sub

    ''' <summary>Adds the named document to the grid, or writes the edited one back.</summary>
    Private Sub btnDocumentAddUpdate_Click(sender As Object, e As EventArgs) Handles btnDocumentAddUpdate.Click
        ' A blank name sends the focus back to the box, and no row is added or changed.
        If txtDocumentName.Text.Trim.Length = 0 Then
            txtDocumentName.Focus()
            Exit Sub
        End If
        Dim row As DataGridViewRow
        If myImageAddUpdate = "update" Then
            ' In update mode the row whose sno equals myImageSno is rewritten; First throws if no
            ' row has that number.
            row = DGV_Doc.Rows.Cast(Of DataGridViewRow).First(Function(r) Val(r.Cells("sno").Value & String.Empty) = myImageSno)
        Else
            ' Rows.Add returns the new row's index, so a new row numbers itself one past the
            ' previous rows, keeping sno at 1..n.
            row = DGV_Doc.Rows(DGV_Doc.Rows.Add())
            row.Cells("sno").Value = row.Index + 1
        End If
        row.Cells("imgName").Value = MyImagePath & String.Empty
        row.Cells("docName").Value = txtDocumentName.Text.Trim
        row.Cells("voucher").Value = myVoucher
        ' With no picture loaded, a 1×1 bitmap fills the image cell, so the cell always holds an
        ' Image.
        row.Cells("colImage").Value = If(PictureBox1.Image, New Bitmap(1, 1))
        ' The fields are cleared and the mode set back to add once the row is written.
        btnImageAddNew.PerformClick()
    End Sub

    ''' <summary>Leaves the document being edited: the fields empty for a new one.</summary>
    Private Sub btnImageAddNew_Click(sender As Object, e As EventArgs) Handles btnImageAddNew.Click
        myImageAddUpdate = "add"
        ' Zero matches no row, since the numbering starts at 1.
        myImageSno = 0
        MyImagePath = String.Empty
        txtDocumentName.Text = String.Empty
        PictureBox1.Image = Nothing
        btnDocumentAddUpdate.Text = "Add"
        btnImageAddNew.Visible = False
        txtDocumentName.Focus()
    End Sub

    Private Sub DGV_Doc_Click(sender As Object, e As EventArgs) Handles DGV_Doc.Click
        If DGV_Doc.CurrentRow Is Nothing Then Exit Sub
        ' A click previews the row's stored picture; TryCast gives Nothing, and so an empty box,
        ' for a cell that holds no Image.
        PictureBox1.Image = TryCast(DGV_Doc.CurrentRow.Cells("colImage").Value, Image)
    End Sub

    ''' <summary>
    ''' Double-clicking the grid also edits. The row's number, path, name and picture load into the
    ''' fields, and Add/Update later writes them back to the row with that same sno.
    ''' </summary>
    Private Sub EditToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EditToolStripMenuItem.Click, DGV_Doc.DoubleClick
        If DGV_Doc.CurrentRow Is Nothing Then Exit Sub
        With DGV_Doc.CurrentRow
            myImageAddUpdate = "update"
            myImageSno = Val(.Cells("sno").Value & String.Empty)
            MyImagePath = .Cells("imgName").Value & String.Empty
            txtDocumentName.Text = .Cells("docName").Value & String.Empty
            PictureBox1.Image = TryCast(.Cells("colImage").Value, Image)
        End With
        btnDocumentAddUpdate.Text = "Update"
        btnImageAddNew.Visible = True
        txtDocumentName.Focus()
    End Sub

    Private Sub DeleteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteToolStripMenuItem.Click
        If DGV_Doc.CurrentRow Is Nothing Then Exit Sub
        DGV_Doc.Rows.Remove(DGV_Doc.CurrentRow)
        ' The remaining rows are renumbered by position: deleting row 2 of 3 turns the old row 3
        ' into 2, which keeps sno equal to index + 1.
        For Each r As DataGridViewRow In DGV_Doc.Rows
            r.Cells("sno").Value = r.Index + 1
        Next
        ' The edit state is reset because the number being edited may now belong to another row.
        btnImageAddNew.PerformClick()
    End Sub

    ''' <summary>The attachments grid's rows in imgLoan under the loan's voucher (the save's connection).</summary>
    Private Sub SaveDocuments(con As OleDbConnection)
        ' All of the voucher's imgLoan rows are deleted and then re-inserted from the grid, so the
        ' table ends up matching the grid exactly, renumbering included. OleDb parameters are
        ' positional, so the names given are ignored and only their order counts.
        Dim cmd As New OleDbCommand("delete from imgLoan where voucher=?", con)
        cmd.Parameters.AddWithValue("@voucher", myVoucher)
        cmd.ExecuteNonQuery()
        For Each r As DataGridViewRow In DGV_Doc.Rows
            ' The placeholder row a grid shows when it allows adding rows holds no document and is
            ' skipped.
            If r.IsNewRow Then Continue For
            cmd = New OleDbCommand("insert into imgLoan(imgname,docname,sno,voucher) values(?,?,?,?)", con)
            cmd.Parameters.AddWithValue("@imgname", r.Cells("imgName").Value & String.Empty)
            cmd.Parameters.AddWithValue("@docname", r.Cells("docName").Value & String.Empty)
            ' Val turns the row number into a Double; an empty cell gives 0.
            cmd.Parameters.AddWithValue("@sno", Val(r.Cells("sno").Value & String.Empty))
            cmd.Parameters.AddWithValue("@voucher", myVoucher)
            cmd.ExecuteNonQuery()
        Next
    End Sub
End Class
