Imports System.Data.OleDb
Partial Class transaction_OtherDetailform
    Inherits System.Windows.Forms.Form

    ''' <summary>The boxes Enter walks, each tab's in its tab order; past the last one Enter goes to Modify.</summary>
    Private walkBoxes As Control()

    ''' <summary>
    ''' Shows the bill's other details as the bill holds them (its mdis row and attached scans): the
    ''' G.R. and order dates default to the bill's date, the due date is the bill's date plus the due
    ''' days.
    ''' </summary>
    Private Sub transaction_OtherDetailform_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call Load_Color_From_ColorMenu(ColorMenu.Window1)
        colorMybaseBack = ColorFormBack
        colorMybaseLabelFore = ColorLableFore
        colorMybaseTextFore = ColorTextFore
        colorMybaseSelectedBack = ColorSelectedBack
        colorMybaseSelectedFore = ColorSelectedFore
        ColorMybaseSelectedForeDGV = ColorSelectedForeDGV
        walkBoxes = {txtForm, txtFormNo, txtDueDays, txtDueDate, txtTransport, txtGrNo, txtGrDate, txtCases, txtPM, txtOrderBookBy, txtOrderNo, txtOrderDate, txtRemark1, txtRemark2, txtRemark3, txtRemark4, txtIssueTime, txtDispTime,
                     txtPreCarriageBy, txtPlaceOfReceipt, txtPortOfLoading, txtRemark5}
        Dim dt As New DataTable
        Using cn As New OleDbConnection(connectionString)
            Dim da As New OleDbDataAdapter("select * from mdis where voucher=? and " & IIf(meChallan, "challan", "vcn") & "=?", cn)
            da.SelectCommand.Parameters.AddWithValue("@voucher", myVoucher)
            da.SelectCommand.Parameters.AddWithValue("@no", myEntryno)
            da.Fill(dt)
            If dt.Rows.Count > 0 Then
                Dim r As DataRow = dt.Rows(0)
                txtForm.Text = r("form") & String.Empty
                txtFormNo.Text = r("formno") & String.Empty
                txtDueDays.Text = Val(r("duedays") & String.Empty)
                txtEWAYBillNo.Text = r("ewaybill") & String.Empty
                TxtEWayDate.Text = DateText(r("ewaybillDate"), Nothing)
                TxtEInvoiceNo.Text = r("eInvoiceNo") & String.Empty
                TxtEInvoiceDate.Text = DateText(r("eInvoiceDate"), Nothing)
                TxtEInvoiceIRN.Text = r("IRN") & String.Empty
                txtTransport.Text = r("transport") & String.Empty
                TxtVehicleNo.Text = r("docu1") & String.Empty
                TxtDrvMobile.Text = r("docu2") & String.Empty
                txtGrNo.Text = r("lrno") & String.Empty
                txtGrDate.Text = DateText(r("lrda"), myDate)
                txtCases.Text = r("nocs") & String.Empty
                txtPM.Text = r("pm") & String.Empty
                txtOrderBookBy.Text = r("book") & String.Empty
                txtOrderNo.Text = r("orn") & String.Empty
                txtOrderDate.Text = DateText(r("odate"), myDate)
                txtRemark1.Text = r("remark1") & String.Empty
                txtRemark2.Text = r("remark2") & String.Empty
                txtRemark3.Text = r("remark3") & String.Empty
                txtRemark4.Text = r("remark4") & String.Empty
                txtIssueTime.Text = r("isuedate") & String.Empty
                txtDispTime.Text = r("remodate") & String.Empty
                txtInvoiceNo.Text = r("salinvno") & String.Empty
                txtInvoiceDate.Text = DateText(r("salinvdt"), Nothing)
                txtInvReason.Text = r("crnorem") & String.Empty
                txtPayment.Text = r("expPayment") & String.Empty
                txtLCNo.Text = r("expLCNo") & String.Empty
                txtOriginCountry.Text = r("expOriginCountry") & String.Empty
                txtDestCountry.Text = r("expDestCountry") & String.Empty
                txtPortOfLoading.Text = r("expPortLoading") & String.Empty
                txtPortOfDischarge.Text = r("expPortDischarge") & String.Empty
                txtPreCarriageBy.Text = r("expPreCariage") & String.Empty
                txtPlaceOfReceipt.Text = r("expPlaceReceipt") & String.Empty
                txtFinalCountry.Text = r("expFinalDest") & String.Empty
                txtBLNo.Text = r("expBLNo") & String.Empty
                txtGrossWeight.Text = r("expGrossWgt") & String.Empty
                txtFlighNo.Text = r("expFlighNo") & String.Empty
                txtFOB.Text = r("expFOB") & String.Empty
                txtInsurence.Text = r("expInsur") & String.Empty
                txtRemark5.Text = r("expRemark5") & String.Empty
            End If
            Dim dtScan As New DataTable
            Dim daScan As New OleDbDataAdapter("select eFile from attech where voucher=?", cn)
            daScan.SelectCommand.Parameters.AddWithValue("@voucher", myVoucher)
            daScan.Fill(dtScan)
            DGV.Rows.Clear()
            For Each s As DataRow In dtScan.Rows
                Scan_Add(s("eFile") & String.Empty)
            Next
        End Using
        DueDate_FromDays()
    End Sub
    ''' <summary>A stored date as dd-MM-yyyy; a missing one gives the default (Nothing: empty).</summary>
    Private Function DateText(value As Object, byDefault As Date) As String
        If Not IsDBNull(value) AndAlso IsDate(value) Then Return Format(Convert.ToDateTime(value), "dd-MM-yyyy")
        If byDefault = Nothing Then Return String.Empty
        Return Format(byDefault, "dd-MM-yyyy")
    End Function
    Private Sub DueDate_FromDays()
        txtDueDate.Text = Format(DateAdd(DateInterval.Day, Val(txtDueDays.Text), myDate), "dd-MM-yyyy")
    End Sub
    ''' <summary>One attached scan in the grid: its picture (when the file is there) and its path.</summary>
    Private Sub Scan_Add(file As String)
        Dim picture As Image = Nothing
        If IO.File.Exists(file) Then
            Using fs As New IO.FileStream(file, IO.FileMode.Open, IO.FileAccess.Read)
                picture = New Bitmap(Image.FromStream(fs))
            End Using
        End If
        DGV.Rows.Add(picture, file)
    End Sub

    Private Sub Boxes_Enter(sender As Object, e As EventArgs) Handles txtCases.Enter, txtDispTime.Enter, txtDueDate.Enter, txtDueDays.Enter, txtForm.Enter, txtFormNo.Enter, _
        txtGrDate.Enter, txtGrNo.Enter, txtIssueTime.Enter, txtOrderBookBy.Enter, txtOrderDate.Enter, _
        txtOrderNo.Enter, txtPM.Enter, txtPlaceOfReceipt.Enter, txtPortOfLoading.Enter, txtPreCarriageBy.Enter, _
        txtRemark1.Enter, txtRemark2.Enter, txtRemark3.Enter, txtRemark4.Enter, txtRemark5.Enter, txtTransport.Enter
        sender.BackColor = colorMybaseSelectedBack
        sender.ForeColor = colorMybaseSelectedFore
    End Sub
    Private Sub Boxes_Leave(sender As Object, e As EventArgs) Handles txtCases.Leave, txtDispTime.Leave, txtDueDate.Leave, txtDueDays.Leave, txtForm.Leave, txtFormNo.Leave, _
        txtGrDate.Leave, txtGrNo.Leave, txtIssueTime.Leave, txtOrderBookBy.Leave, txtOrderDate.Leave, _
        txtOrderNo.Leave, txtPM.Leave, txtPlaceOfReceipt.Leave, txtPortOfLoading.Leave, txtPreCarriageBy.Leave, _
        txtRemark1.Leave, txtRemark2.Leave, txtRemark3.Leave, txtRemark4.Leave, txtRemark5.Leave, txtTransport.Leave
        sender.BackColor = Color.White
        sender.ForeColor = colorMybaseTextFore
    End Sub

    ''' <summary>
    ''' Enter moves on (a date box only with a valid dd-MM-yyyy date; the due days and the due date
    ''' set each other), Up moves back, Esc leaves as Exit does.
    ''' </summary>
    Private Sub Boxes_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCases.KeyDown, txtDispTime.KeyDown, txtDueDate.KeyDown, txtDueDays.KeyDown, txtForm.KeyDown, _
        txtFormNo.KeyDown, txtGrDate.KeyDown, txtGrNo.KeyDown, txtIssueTime.KeyDown, txtOrderBookBy.KeyDown, _
        txtOrderDate.KeyDown, txtOrderNo.KeyDown, txtPM.KeyDown, txtPlaceOfReceipt.KeyDown, txtPortOfLoading.KeyDown, _
        txtPreCarriageBy.KeyDown, txtRemark1.KeyDown, txtRemark2.KeyDown, txtRemark3.KeyDown, txtRemark4.KeyDown, _
        txtRemark5.KeyDown, txtTransport.KeyDown
        Dim at As Integer = Array.IndexOf(walkBoxes, sender)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            If TypeOf sender Is MaskedTextBox Then
                Dim d As Date
                If Not Date.TryParseExact(sender.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.None, d) Then
                    MsgBox("PLEASE FEED A VALID DATE")
                    Exit Sub
                End If
                If sender Is txtDueDate Then txtDueDays.Text = DateDiff(DateInterval.Day, myDate, d)
            End If
            If sender Is txtDueDays Then DueDate_FromDays()
            Dim nextBox As Control = WalkFrom(at, 1)
            If nextBox Is Nothing Then
                panelButton.Visible = True
                panelButton.Enabled = True
                btnModify.Focus()
            Else
                nextBox.Focus()
            End If
        ElseIf e.KeyCode = Keys.Up AndAlso WalkFrom(at, -1) IsNot Nothing Then
            WalkFrom(at, -1).Focus()
        ElseIf e.KeyCode = Keys.Escape Then
            btnExit_Click(btnExit, e)
        End If
    End Sub
    ''' <summary>The next (step 1) or previous (-1) open box of the same tab as walkBoxes(at); Nothing past its ends.</summary>
    Private Function WalkFrom(at As Integer, stepBy As Integer) As Control
        Dim j As Integer = at + stepBy
        Do While j >= 0 AndAlso j < walkBoxes.Length AndAlso walkBoxes(j).Parent Is walkBoxes(at).Parent
            If walkBoxes(j).Enabled AndAlso walkBoxes(j).Visible Then Return walkBoxes(j)
            j += stepBy
        Loop
        Return Nothing
    End Function
    ''' <summary>The due days and the cases take digits; Enter and Esc, taken by KeyDown, type nothing.</summary>
    Private Sub Boxes_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCases.KeyPress, txtDispTime.KeyPress, txtDueDate.KeyPress, txtDueDays.KeyPress, txtForm.KeyPress, _
        txtFormNo.KeyPress, txtGrDate.KeyPress, txtGrNo.KeyPress, txtIssueTime.KeyPress, txtOrderBookBy.KeyPress, _
        txtOrderDate.KeyPress, txtOrderNo.KeyPress, txtPM.KeyPress, txtPlaceOfReceipt.KeyPress, txtPortOfLoading.KeyPress, _
        txtPreCarriageBy.KeyPress, txtRemark1.KeyPress, txtRemark2.KeyPress, txtRemark3.KeyPress, txtRemark4.KeyPress, _
        txtRemark5.KeyPress, txtTransport.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        If KeyAscii = 13 Or KeyAscii = 27 Then
            e.Handled = True
        ElseIf (sender Is txtDueDays Or sender Is txtCases) AndAlso Not (Char.IsDigit(e.KeyChar) Or KeyAscii = 8) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Modify: with the boxes locked (opened from a list) it opens them at the first box; with the
    ''' boxes open it saves them with the bill (update_Transaction_otherDetail) and leaves.
    ''' </summary>
    Private Sub btnModify_Click(sender As Object, e As EventArgs) Handles btnModify.Click
        If Not panelMain.Enabled Then
            panelMain.Enabled = True
            TabControl1.SelectedIndex = 0
            txtForm.Focus()
        Else
            update_Transaction_otherDetail()
            btnExit_Click(btnExit, e)
        End If
    End Sub
    ''' <summary>Exit: closes the details and gives the screen that opened them back its keys.</summary>
    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        ShadowForm.Close()
        Me.Close()
        If meEnabledTo IsNot Nothing Then meEnabledTo.Enabled = True
        If meFocusTo IsNot Nothing Then
            meFocusTo.FindForm().Enabled = True
            meFocusTo.Focus()
        ElseIf meLoadAs = "save_tab" Then
            ' Saved with PgDn: the bill goes on to what its save does next.
            newTranForm(TFindex).Enabled = True
            newTranForm(TFindex).End_PGDN = "no"
            newTranForm(TFindex).AfterSave_Do()
        Else
            ' The bill lists that open the details (ModifyList) wait disabled, on their grid.
            For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                If Not f.Enabled AndAlso (TypeOf f Is modifyTransactionform OrElse TypeOf f Is MetreReadingModifyForm OrElse TypeOf f Is FacultyPayrolListForm) Then
                    f.Enabled = True
                    f.Controls.Find("DGV", True).FirstOrDefault()?.Focus()
                End If
            Next
        End If
    End Sub
    Private Sub Buttons_Enter(sender As Object, e As EventArgs) Handles btnModify.Enter, btnExit.Enter
        sender.ForeColor = Color.White
        sender.BackColor = Color.Green
    End Sub
    Private Sub Buttons_Leave(sender As Object, e As EventArgs) Handles btnModify.Leave, btnExit.Leave
        sender.ForeColor = Color.Navy
        sender.BackColor = Color.White
    End Sub

    ''' <summary>Each tab opens on its first box.</summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        If walkBoxes Is Nothing Then Exit Sub
        Dim first As Control = walkBoxes.FirstOrDefault(Function(b) b.Parent Is TabControl1.SelectedTab)
        If first IsNot Nothing Then first.Focus()
    End Sub
    ''' <summary>Get Current Time: the dispatch time is now.</summary>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        txtDispTime.Text = Format(Now, "dd-MM-yyyy hh:mm tt")
        txtDispTime.Focus()
    End Sub
    ''' <summary>Add Scan Document: a picture file chosen is attached (its path is saved with the bill).</summary>
    Private Sub btnAddImage_Click(sender As Object, e As EventArgs) Handles btnAddImage.Click
        Using pick As New OpenFileDialog With {.Title = "Select scan document", .Filter = "Images|*.jpg;*.jpeg;*.png;*.bmp;*.gif"}
            If pick.ShowDialog() = DialogResult.OK Then Scan_Add(pick.FileName)
        End Using
    End Sub
    ''' <summary>A scan clicked is shown whole.</summary>
    Private Sub DGV_Click(sender As Object, e As EventArgs) Handles DGV.Click
        If DGV.CurrentRow Is Nothing OrElse DGV.CurrentRow.Cells("colImage").Value Is Nothing Then Exit Sub
        PhotoViewerForm.meCallTo = Me
        PhotoViewerForm.MeFocusTo = DGV
        PhotoViewerForm.Photo.Image = DGV.CurrentRow.Cells("colImage").Value
        PhotoViewerForm.ShowDialog()
    End Sub
    ''' <summary>Enter shows the scan, Delete takes it off the bill.</summary>
    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        If DGV.CurrentRow Is Nothing Then Exit Sub
        If e.KeyCode = Keys.Enter Then
            DGV_Click(DGV, e)
            e.Handled = True
        ElseIf e.KeyCode = Keys.Delete Then
            DGV.Rows.Remove(DGV.CurrentRow)
            e.Handled = True
        End If
    End Sub

End Class
