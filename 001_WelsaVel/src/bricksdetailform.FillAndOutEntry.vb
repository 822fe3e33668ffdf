' Takes keyboard entry of filling rows (vtype 1) and out rows (vtype 2), writes each line straight
' into the shared DataTable dtD, and then redraws the grids from it. Pressing Enter in the last
' quantity box does one of two things. Normally it appends a row numbered from bsno or nsno. If
' editmode was set by clicking a grid row, it overwrites the row with that sno instead. Names,
' codes and order fields are cut from fixed positions in the combo box text, and amounts are
' products of the three quantity boxes and the current rates. The update buttons only hide the
' entry panels, since the rows are already in dtD.
Partial Friend Class bricksdetailform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The fill list refreshes recompute both labels: lblTotTpt sums qty_nettotal and lblTotManu
    ''' sums qty_total.
    ''' </summary>
    Public WithEvents lblTotTpt As Label
    Public WithEvents lblTotManu As Label


    ''' <summary>
    ''' Enter commits the filling line, either rewriting the vtype 1 row whose sno is bsno or
    ''' appending one numbered bsno+1. Example: X1=10, X2=5, X3=4, X4=15, RateMnf=3 and
    ''' RateLaborIN=2 give qty_total 200, qty_nettotal 185, mamount 600 and tamount 370. The maker
    ''' amount uses the gross product, and the carrier amount uses the product less the bit count.
    ''' </summary>
    Private Sub txtFillx4_KeyDown(sender As Object, e As KeyEventArgs) Handles txtFillX4.KeyDown
        If e.KeyCode = Keys.Enter And editmode = True Then
            Dim drr() As DataRow
            ' If no row matches, the loop does nothing, but the lists are still refreshed and the
            ' boxes cleared.
            drr = dtD.Select("vtype=1 and sno=" & bsno)
            For Each dR As DataRow In drr
                ' Appending an empty string turns each value into text before it is stored. This
                ' edit leaves voucher, date and the order number and name fields unchanged.
                dR("mname") = Microsoft.VisualBasic.Left(cmbFillManufName.Text, 20) & ""

                ' Combo text is read by position: the first 20 characters give the name, and the
                ' code is the numeric value of the last 20 (the last 10 for the carrier). Val
                ' stops at the first non-numeric character and gives 0 for blank text.
                dR("mcode") = Val(Microsoft.VisualBasic.Right(cmbFillManufName.Text, 20)) & ""

                dR("TNAME") = Microsoft.VisualBasic.Left(cmbFillTransName.Text, 20) & ""

                dR("tcode") = Val(Microsoft.VisualBasic.Right(cmbFillTransName.Text, 10)) & ""

                dR("qty_x1") = Val(txtFillX1.Text) & ""
                dR("qty_x2") = Val(txtFillX2.Text) & ""
                dR("qty_x3") = Val(txtFillX3.Text) & ""
                dR("qty_total") = Val(txtFillX1.Text) * Val(txtFillX2.Text) * Val(txtFillX3.Text) & ""
                dR("qty_bit") = Val(txtFillX4.Text) & ""
                dR("qty_nettotal") = (Val(txtFillX1.Text) * Val(txtFillX2.Text) * Val(txtFillX3.Text)) - Val(txtFillX4.Text) & ""

                dR("mrate") = Val(RateMnf) & ""
                dR("mamount") = Val(Val(txtFillX1.Text) * Val(txtFillX2.Text) * Val(txtFillX3.Text) * Val(RateMnf)) & ""
                dR("trate") = Val(RateLaborIN) & ""
                dR("tamount") = Val(((Val(txtFillX1.Text) * Val(txtFillX2.Text) * Val(txtFillX3.Text)) - Val(txtFillX4.Text)) * Val(RateLaborIN))
            Next

            ' The maker refresh runs last, so its recount of bsno and its totals in
            ' txtBricksFilling and txtFillBit are the ones that remain.
            update_transporterlist_bharai()
            update_manufacturerlist_bharai()
            txtFillX1.Text = "0"
            txtFillX2.Text = "0"
            txtFillX3.Text = "0"
            txtFillX4.Text = "0"
            cmbFillTransName.Focus()
            editmode = False

        ElseIf e.KeyCode = Keys.Enter And editmode = False Then

            ' After each refresh bsno equals the number of filling rows, so with three rows the
            ' new row gets sno 4.
            bsno = bsno + 1
            dtD.Rows.Add()
            Dim dR As DataRow = dtD.Rows(dtD.Rows.Count - 1)
            dR("vtype") = 1
            dR("sno") = bsno
            dR("voucher") = myVoucherNo
            ' Convert.ToDateTime throws on unparseable text. By then the row is already added with
            ' vtype and sno set, and bsno is already raised.
            dR("Date") = Convert.ToDateTime(txtDate.Text)


            dR("entryno") = txtEntryNo.Text
            dR("itemcode") = myItemCode

            dR("mname") = Microsoft.VisualBasic.Left(cmbFillManufName.Text, 20)
            dR("mcode") = Val(Microsoft.VisualBasic.Right(cmbFillManufName.Text, 20))
            ' For a 100-character combo text, mordno is characters 61 to 80 (Left 20 of the last
            ' 40), and mordname is characters 41 to 70 (Right 30 of the first 70).
            dR("mordno") = Microsoft.VisualBasic.Left(Microsoft.VisualBasic.Right(cmbFillManufName.Text, 40), 20)
            dR("mordname") = Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Left(cmbFillManufName.Text, 70), 30)

            dR("TNAME") = Microsoft.VisualBasic.Left(cmbFillTransName.Text, 20)
            dR("tcode") = Val(Microsoft.VisualBasic.Right(cmbFillTransName.Text, 10))
            dR("tordno") = Microsoft.VisualBasic.Left(Microsoft.VisualBasic.Right(cmbFillTransName.Text, 40), 20)
            dR("tordname") = Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Left(cmbFillTransName.Text, 70), 30)

            dR("qty_x1") = Val(txtFillX1.Text)
            dR("qty_x2") = Val(txtFillX2.Text)
            dR("qty_x3") = Val(txtFillX3.Text)
            dR("qty_total") = Val(txtFillX1.Text) * Val(txtFillX2.Text) * Val(txtFillX3.Text)
            dR("qty_bit") = Val(txtFillX4.Text)
            dR("qty_nettotal") = (Val(txtFillX1.Text) * Val(txtFillX2.Text) * Val(txtFillX3.Text)) - Val(txtFillX4.Text)

            dR("mrate") = Val(RateMnf)
            dR("mamount") = Val(Val(txtFillX1.Text) * Val(txtFillX2.Text) * Val(txtFillX3.Text) * Val(RateMnf))
            dR("trate") = Val(RateLaborIN)
            dR("tamount") = Val(((Val(txtFillX1.Text) * Val(txtFillX2.Text) * Val(txtFillX3.Text)) - Val(txtFillX4.Text)) * Val(RateLaborIN))

            update_transporterlist_bharai()
            update_manufacturerlist_bharai()
            txtFillX1.Text = "0"
            txtFillX2.Text = "0"
            txtFillX3.Text = "0"
            txtFillX4.Text = "0"

            ' Focus goes back to the carrier combo when it is shown, otherwise to the maker combo.
            If cmbFillTransName.Visible = True Then
                cmbFillTransName.Focus()
            Else
                cmbFillManufName.Focus()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Only hides the entry panel and its shadow and re-enables the main panel; each line was
    ''' already written to dtD on Enter.
    ''' </summary>
    Private Sub updatebutton_Click(eventSender As Object, eventArgs As EventArgs) Handles btnFillUpdate.Click
        panelInputDetail.Visible = False
        panelShadow.Visible = False
        panelAllDetail.Enabled = True


        txtFillLineX.Focus()

    End Sub


    ''' <summary>
    ''' colID holds the row's sno. Setting editmode and bsno here makes the next Enter in txtFillX4
    ''' overwrite that row, whose values are loaded through update_textbox with type 1.
    ''' </summary>
    Private Sub DGV1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGV1.CellClick
        If e.RowIndex < 0 Then Exit Sub
        editmode = True
        bsno = DGV1("colID", e.RowIndex).Value
        update_textbox(bsno, 1)
        cmbFillTransName.Focus()
    End Sub

    Private Sub DGV1_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV1.KeyDown
        If e.KeyCode = Keys.Escape Then
            cmbFillTransName.Focus()
        End If
    End Sub

    Private Sub DGV2_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGV2.CellClick
        If e.RowIndex < 0 Then Exit Sub
        editmode = True
        bsno = DGV2("colID", e.RowIndex).Value
        update_textbox(bsno, 1)
        cmbFillManufName.Focus()
    End Sub

    Private Sub DGV2_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV2.KeyDown
        If e.KeyCode = Keys.Escape Then
            cmbOutTransName.Focus()
        End If
    End Sub

    ''' <summary>
    ''' sender is late bound, so the colours apply to whichever listed control raised the event.
    ''' </summary>
    Private Sub txtOut_Enter(sender As Object, e As EventArgs) Handles txtOutX1.Enter, txtOutX2.Enter, txtOutX3.Enter, txtOutX4.Enter, cmbOutTransName.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White

    End Sub

    Private Sub txtOut_Leave(sender As Object, e As EventArgs) Handles txtOutX1.Leave, txtOutX2.Leave, txtOutX3.Leave, txtOutX4.Leave, cmbOutTransName.Leave
        sender.BackColor = Color.Honeydew
        sender.ForeColor = Color.Blue

    End Sub


    ''' <summary>
    ''' Enter and Up send Tab and Shift+Tab to step through the out fields. txtOutX4 is not listed,
    ''' so its Enter is handled by txtOutx4_KeyDown.
    ''' </summary>
    Private Sub txtOut_KeyDown(sender As Object, e As KeyEventArgs) Handles cmbOutTransName.KeyDown, txtOutX1.KeyDown, txtOutX2.KeyDown, txtOutX3.KeyDown

        If e.KeyCode = Keys.Escape Then
            ' Answering No leaves the out panel open and focus where it was.
            reply = MsgBox("Want to Exit", MsgBoxStyle.YesNo)

            If reply = vbYes Then
                panelAllDetail.Enabled = True
                txtOutput.Focus()
                panelShadow.Visible = False
                panelOutputDetail.Visible = False
            End If

            Exit Sub
        ElseIf e.KeyCode = Keys.Enter Then
            SendKeys.Send("{Tab}")
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        End If

    End Sub

    ''' <summary>
    ''' Follows the same commit pattern for vtype 2 rows keyed by nsno, priced with RateLaborOUT
    ''' only. The bit count is stored, but qty_nettotal and tamount both use the plain product:
    ''' X1=10, X2=5, X3=4, X4=15 and rate 2 give qty_nettotal 200 and tamount 400.
    ''' </summary>
    Private Sub txtOutx4_KeyDown(sender As Object, e As KeyEventArgs) Handles txtOutX4.KeyDown
        If e.KeyCode = Keys.Enter And editmode = True Then
            Dim rw As Integer = 0
            Dim drr() As DataRow
            drr = dtD.Select("vtype=2 and sno=" & nsno)
            For Each dR As DataRow In drr
                rw = rw + 1

                dR("tname") = Microsoft.VisualBasic.Left(cmbOutTransName.Text, 20)
                dR("tcode") = Val(Microsoft.VisualBasic.Right(cmbOutTransName.Text, 10))

                dR("qty_x1") = Val(txtOutX1.Text)
                dR("qty_x2") = Val(txtOutX2.Text)
                dR("qty_x3") = Val(txtOutX3.Text)
                dR("qty_total") = Val(txtOutX1.Text) * Val(txtOutX2.Text) * Val(txtOutX3.Text)
                dR("qty_bit") = Val(txtOutX4.Text)
                dR("qty_nettotal") = Val(txtOutX1.Text) * Val(txtOutX2.Text) * Val(txtOutX3.Text)

                dR("trate") = Val(RateLaborOUT)
                dR("tamount") = Val(Val(txtOutX1.Text) * Val(txtOutX2.Text) * Val(txtOutX3.Text) * Val(RateLaborOUT))


            Next

            nsno = rw
            update_transporterlist_nikasi()

            txtOutX1.Text = "0"

            txtOutX2.Text = "0"
            txtOutX3.Text = "0"
            txtOutX4.Text = "0"

            cmbOutTransName.Focus()
            editmode = False
        ElseIf e.KeyCode = Keys.Enter And editmode = False Then
            nsno = nsno + 1

            dtD.Rows.Add()
            Dim dR As DataRow = dtD.Rows(dtD.Rows.Count - 1)
            dR("vtype") = 2
            dR("sno") = nsno
            ' Out rows store the numeric value of myVoucherNo, whereas filling rows store it as it
            ' is.
            dR("voucher") = Val(myVoucherNo)
            dR("Date") = Convert.ToDateTime(txtDate.Text)


            dR("entryno") = txtEntryNo.Text
            dR("itemcode") = myItemCode
            dR("tname") = Microsoft.VisualBasic.Left(cmbOutTransName.Text, 20)
            dR("tcode") = Val(Microsoft.VisualBasic.Right(cmbOutTransName.Text, 10))
            dR("tordno") = Microsoft.VisualBasic.Left(Microsoft.VisualBasic.Right(cmbOutTransName.Text, 40), 20)
            dR("tordname") = Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Left(cmbOutTransName.Text, 70), 30)

            dR("qty_x1") = Val(txtOutX1.Text)
            dR("qty_x2") = Val(txtOutX2.Text)
            dR("qty_x3") = Val(txtOutX3.Text)
            dR("qty_total") = Val(txtOutX1.Text) * Val(txtOutX2.Text) * Val(txtOutX3.Text)
            dR("qty_bit") = Val(txtOutX4.Text)
            dR("qty_nettotal") = Val(txtOutX1.Text) * Val(txtOutX2.Text) * Val(txtOutX3.Text)

            dR("trate") = Val(RateLaborOUT)
            dR("tamount") = Val(Val(txtOutX1.Text) * Val(txtOutX2.Text) * Val(txtOutX3.Text) * Val(RateLaborOUT))

            update_transporterlist_nikasi()

            txtOutX1.Text = "0"
            txtOutX2.Text = "0"
            txtOutX3.Text = "0"
            txtOutX4.Text = "0"

            cmbOutTransName.Focus()

        End If
    End Sub

    Private Sub nupdatebutton_Click(eventSender As Object, eventArgs As EventArgs) Handles btnOutUpdate.Click

        panelOutputDetail.Visible = False
        panelShadow.Visible = False
        panelAllDetail.Enabled = True

        txtOutLineX.Focus()

    End Sub

    ''' <summary>
    ''' Puts the clicked row's sno in nsno and loads it with type 2, so the next Enter in txtOutX4
    ''' overwrites it.
    ''' </summary>
    Private Sub DGV_OUT_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGV_OUT.CellClick
        If e.RowIndex < 0 Then Exit Sub
        editmode = True
        nsno = DGV_OUT("colID", e.RowIndex).Value
        update_textbox(nsno, 2)
        cmbOutTransName.Focus()
    End Sub
    Private Sub DGV_OUT_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV_OUT.KeyDown
        If e.KeyCode = Keys.Escape Then
            cmbOutTransName.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the carrier grid from every vtype 1 row in sno order, adding the text box totals up
    ''' again from zero.
    ''' </summary>
    Public Sub update_transporterlist_bharai()
        txtBricksFilling.Text = "0"
        txtFillBit.Text = "0"
        DGV1.Rows.Clear()
        DGV1.Rows.Clear()


        ' The carrier grid is filled only when Setting.BricksTransport is Y. Otherwise it stays
        ' empty and bsno is recounted by the maker list refresh.
        If Setting.BricksTransport = "Y" Then
            Dim rw As Integer = 0
            Dim totnettotal As Double = 0
            For Each dR As DataRow In Me.dtD.Select("vtype=1", "sno")

                DGV1.Rows.Add()
                Dim rowa As DataGridViewRow = DGV1.Rows(DGV1.Rows.Count - 1)
                rowa.Cells("colID").Value = dR("sno")
                rowa.Cells("colName").Value = Trim(dR("TNAME").ToString)


                ' IIf shows zero quantities as blank cells; both of its branches are evaluated.
                rowa.Cells("colqty_x1").Value = IIf((dR("qty_x1")) = 0, "", (dR("qty_x1")))
                rowa.Cells("colqty_x2").Value = IIf((dR("qty_x2")) = 0, "", (dR("qty_x2")))
                rowa.Cells("colqty_x3").Value = IIf((dR("qty_x3")) = 0, "", (dR("qty_x3")))
                rowa.Cells("colqty_bit").Value = IIf((dR("qty_bit")) = 0, "", (dR("qty_bit")))
                rowa.Cells("colqty_nettotal").Value = IIf((dR("qty_nettotal")) = 0, "", (dR("qty_nettotal")))


                ' lblTotTpt totals the net quantity, so it excludes the bit count.
                totnettotal += dR("qty_nettotal")

                rowa.Cells("coltrate").Value = Val(dR("trate"))
                rowa.Cells("coltamount").Value = Val(dR("tamount"))

                txtBricksFilling.Text = Val(txtBricksFilling.Text) + Val(dR("qty_nettotal"))
                txtFillBit.Text = Val(txtFillBit.Text) + Val(dR("qty_bit"))

                rw = rw + 1
            Next
            lblTotTpt.Text = totnettotal

            bsno = rw
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the maker grid from every vtype 1 row in sno order. Its net column and lblTotManu
    ''' show qty_total, while the text box totals still add qty_nettotal and qty_bit.
    ''' </summary>
    Public Sub update_manufacturerlist_bharai()
        txtBricksFilling.Text = "0"
        txtFillBit.Text = "0"
        DGV2.Rows.Clear()
        DGV2.Rows.Clear()
        Dim totnettotal As Double = 0

        For Each dr As DataRow In Me.dtD.Select("vtype=1", "sno")

            DGV2.Rows.Add()
            Dim rowa As DataGridViewRow = DGV2.Rows(DGV2.Rows.Count - 1)
            rowa.Cells("colID").Value = dr("sno")
            rowa.Cells("colName").Value = Trim(dr("mname").ToString)

            rowa.Cells("colqty_x1").Value = IIf(dr("qty_x1") = 0, "", dr("qty_x1"))
            rowa.Cells("colqty_x2").Value = IIf(dr("qty_x2") = 0, "", dr("qty_x2"))
            rowa.Cells("colqty_x3").Value = IIf(dr("qty_x3") = 0, "", dr("qty_x3"))
            rowa.Cells("colqty_nettotal").Value = IIf(dr("qty_total") = 0, "", dr("qty_total"))
            totnettotal += dr("qty_total")

            rowa.Cells("colmrate").Value = Val(dr("mrate"))
            rowa.Cells("colmamount").Value = Val(dr("mamount"))

            txtBricksFilling.Text = Val(txtBricksFilling.Text) + Val(dr("qty_nettotal"))

            txtFillBit.Text = Val(txtFillBit.Text) + Val(dr("qty_bit"))
        Next

        lblTotManu.Text = totnettotal
        ' bsno becomes the filling row count whether or not the carrier grid was filled.
        bsno = Me.dtD.Select("vtype=1").Length

    End Sub


End Class
