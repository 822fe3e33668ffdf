' Keeps the bill's rows table (MyDtDisDGV), the on-screen grid and the customer display item list
' in step, and handles the billing screen's toolbar and confirm-panel commands. The table is the
' source of truth. After any edit (delete mark, quantity, discount or rate change) the handlers
' run Bill_Calculations, UpdateDGV and Update_Netamounts in that order, so that totals and grid
' agree. UpdateDGV also renumbers live rows in misc1, and the delete and quantity handlers find a
' row again by that number, so they rely on UpdateDGV having run after the last change. The shared
' OkCancle_Task string tells the Ok and Cancel buttons which pending action ("resume", "CloseApp"
' or "print") they are confirming.
Imports System.Web.Script.Serialization
Imports WavesControlsLib

Partial Public Class BillingForm
    Inherits System.Windows.Forms.Form

#Region "Variables Defination"

    'Weldalio


    'challan

#End Region


#Region "Form Functions"

    ''' <summary>
    ''' Copies table row i into grid row i and into display item i, with tempsno as the shared
    ''' position. sno counts only rows not marked DELETE, so live, deleted, live rows get serials 1,
    ''' blank, 2.
    ''' </summary>
    Public Sub UpdateDGV()
        Try
            Dim sno, tempsno As Integer
            If MyDtDisDGV.Rows.Count > 0 Then
                tempsno = 0

                sno = 0
                For Each DtDisDGVdr As DataRow In MyDtDisDGV.Rows
                    Dim isNew As Boolean = True
                    Dim CItem As ItemModule.CustomerDisplayItemClass = New ItemModule.CustomerDisplayItemClass
                    ' An existing display item at this position is updated in place. If the index
                    ' is past the end, the exception is swallowed and the fresh item is appended
                    ' after the row is filled (isNew stays True).
                    If CustomerDisplayItemList.Count > 0 Then
                        Try
                            CItem = CustomerDisplayItemList(tempsno)
                            isNew = False
                        Catch ex As Exception

                        End Try
                    End If

                    ' Grid rows are added only when the table has more rows than the grid already
                    ' holds.
                    If DGV.Rows.Count <= tempsno Then
                        DGV.Rows.Add()
                    End If

                    Dim r As DataGridViewRow = DGV.Rows(tempsno)

                    If Not MeAsChallan Then
                        ' Image, image server and unit come from the item master, looked up by
                        ' code, and only for sales screens with the customer display on.
                        If CustomerDisplay Then
                            Dim ItemDr() As DataRow = itemDt.Select("code=" & DtDisDGVdr("code") & "", "")
                            For Each irrow As DataRow In ItemDr
                                CItem.Image = irrow("images") & String.Empty
                                CItem.ImgServer = irrow("imgServer") & String.Empty
                                CItem.ItemUnit = irrow("unit") & String.Empty
                            Next
                        End If
                    End If

                    ' When stp_ItemInHindi is "Y" and the row has non-blank packing text, that
                    ' text replaces billname on screen and on the display, in a larger bold font.
                    If stp_ItemInHindi = "Y" AndAlso Trim(DtDisDGVdr("packing") & String.Empty).Length > 0 Then
                        r.Cells("billname").Value = DtDisDGVdr("packing")
                        r.Cells("billname").Style.Font = New Drawing.Font("Arial", 18, System.Drawing.FontStyle.Bold)
                        CItem.ProductName = DtDisDGVdr("packing")
                    Else
                        r.Cells("billname").Value = DtDisDGVdr("billname")
                        CItem.ProductName = DtDisDGVdr("billname")
                    End If

                    r.Cells("batch").Value = DtDisDGVdr("batch")
                    CItem.ItemSize = DtDisDGVdr("batch")

                    ' The cells are blanked when the flag is off, so a reused grid row does not
                    ' keep values from an earlier bill.
                    If stp_ShoeDistributorsWorking = "Y" Then
                        r.Cells("sph").Value = DtDisDGVdr("sph")
                        r.Cells("cyl").Value = DtDisDGVdr("cyl")
                        r.Cells("axis").Value = DtDisDGVdr("axis")
                    Else
                        r.Cells("sph").Value = ""
                        r.Cells("cyl").Value = ""
                        r.Cells("axis").Value = ""
                    End If

                    ' With quantity read from the COM port, qty is shown to three decimals, e.g.
                    ' 1.5 becomes "1.500".
                    If GetQtyComPort = True Then
                        r.Cells("qty").Value = Format(Val(DtDisDGVdr("qty") & String.Empty), "0.000")
                        CItem.ItemQty = Format(Val(DtDisDGVdr("qty") & String.Empty), "0.000")
                    Else
                        r.Cells("qty").Value = DtDisDGVdr("qty")
                        CItem.ItemQty = DtDisDGVdr("qty")
                    End If

                    ' The pattern is built from stp_DecimalSales: with 2 it is "0.00", so a rate
                    ' of 12.5 shows as "12.50".
                    r.Cells("rate").Value = Format(Val(DtDisDGVdr("rate")), "0." & New String("0", stp_DecimalSales))
                    CItem.ItemRate = Format(Val(DtDisDGVdr("rate")), "0." & New String("0", stp_DecimalSales))

                    ' Discount cells show only positive values; zero leaves the cell empty rather
                    ' than "0.00".
                    If Val(DtDisDGVdr("disc1")) > 0 Then
                        r.Cells("disc").Value = Format(Val(DtDisDGVdr("disc1")), "0.00")
                    Else
                        r.Cells("disc").Value = String.Empty
                    End If

                    If Val(DtDisDGVdr("svdis")) > 0 Then
                        r.Cells("vdis").Value = Format(Val(DtDisDGVdr("svdis")), "0.00")
                    Else
                        r.Cells("vdis").Value = String.Empty
                    End If

                    ' Return lines (flg "R") show their amount negated and in red. For example,
                    ' rate_qty_dis 250 with two decimals shows as "-250.00".
                    If DtDisDGVdr("flg") = "R" Then
                        r.Cells("amount").Value = Format(Val(DtDisDGVdr("rate_qty_dis")) * -1, "0." & New String("0", stp_DecimalSales))
                        r.DefaultCellStyle.ForeColor = Color.Red

                        CItem.ItemAmount = Format(Val(DtDisDGVdr("rate_qty_dis")) * -1, "0." & New String("0", stp_DecimalSales))
                    Else
                        r.Cells("amount").Value = Format(Val(DtDisDGVdr("rate_qty_dis")), "0." & New String("0", stp_DecimalSales))
                        CItem.ItemAmount = Format(Val(DtDisDGVdr("rate_qty_dis")), "0." & New String("0", stp_DecimalSales))
                    End If

                    ' The GST cell is the sum of the SGST and CGST percentages, then a space and
                    ' two characters of tax starting at the second, e.g. 9 and 9 give "18 " plus
                    ' those characters.
                    r.Cells("gst").Value = (DtDisDGVdr("sgstp") + DtDisDGVdr("cgstp")) & " " & Mid(DtDisDGVdr("tax"), 2, 2)

                    ' Deleted lines stay in the table and grid, struck through and red. misc1 is
                    ' set to 0, so they no longer match any serial lookup.
                    If DtDisDGVdr("mfritem") = "DELETE" Then
                        r.DefaultCellStyle.Font = New Drawing.Font("Arial", 12, FontStyle.Bold Or FontStyle.Strikeout)
                        r.DefaultCellStyle.ForeColor = Color.Red
                        DtDisDGVdr("misc1") = 0
                        r.Cells("sno").Value = ""
                        CItem.IsDeleted = True
                    Else
                        sno = sno + 1
                        DtDisDGVdr("misc1") = sno
                        r.Cells("sno").Value = DtDisDGVdr("misc1")
                        CItem.Sno = DtDisDGVdr("misc1")
                    End If

                    r = Nothing

                    tempsno = tempsno + 1

                    If isNew Then
                        CustomerDisplayItemList.Add(CItem)
                    End If
                Next

                ' tempsno is at least 1 here because the table had rows, so this selects the last
                ' line written.
                DGV.CurrentCell = DGV.Rows(tempsno - 1).Cells("billname")
                DGV.Rows(tempsno - 1).Selected = True
            Else
                ' An empty bill resets the display list and rebuilds the grid as cnt blank rows.
                CustomerDisplayItemList = New List(Of ItemModule.CustomerDisplayItemClass)
                DGV.Rows.Clear()
                DGV.Rows.Add(cnt)
            End If
        Catch exp As Exception
            ' On an error the grid is left as far as it got and the message is shown.
            MsgBox(exp.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Asks for confirmation only when the bill has lines. Ok_Button reads "resume" to know what to
    ''' do.
    ''' </summary>
    Private Sub Resume_PictureBox_Click(sender As Object, e As EventArgs) Handles Resume_PictureBox.Click

        If MyDtDisDGV.Rows.Count > 0 Then
            OkCancle_Task = "resume"
            PanelOkCancel.Visible = True
            PanelOkCancel.BringToFront()
            Cancle_Button.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Clears the current bill and its Weldalio and customer state, and puts the screen back
    ''' in sale mode (G/9).
    ''' </summary>
    Private Sub Resume_Bill()
        isWeldaLioInvoice = False
        isWeldaLioCardValid = False
        WeldaLioCardNo = String.Empty
        WeldaLioDiscount = 0
        WeldaLioDiscountScotch = 0

        CustomerName_Label.Text = String.Empty
        CustomerAdd_Label.Text = String.Empty
        CustomerMobile_Label.Text = String.Empty
        CustomerEmail_Label.Text = String.Empty

        MyDisFlg = "G"
        MyDisFlag = "9"
        ' The mode change is painted before the table is cleared and recalculated.
        Me.Refresh()

        ' Clearing the table first makes UpdateDGV take its empty branch, which resets the grid
        ' and display list.
        MyDtDisDGV.Rows.Clear()
        PaymentDGVLoad()
        UpdateDGV()
        Bill_Calculations()
        Update_Netamounts()
        GetTotalBillValue()
        PanelPayments.Visible = False
        PanelOkCancel.Visible = False
        TxtBarcode.Focus()

        If Not MeAsChallan Then

            ' The customer display is sent an empty serialized list with 0, so it shows no items.
            If CustomerDisplay AndAlso CustomerDisplayScreen > 0 Then
                MyCustomerDisplayForm.Show()
                CustomerDisplayItemList = New List(Of ItemModule.CustomerDisplayItemClass)
                Dim serializer As New JavaScriptSerializer()
                MyCustomerDisplayForm.UpdateItems(serializer.Serialize(CustomerDisplayItemList), 0)
            End If

        End If

    End Sub

    ''' <summary>
    ''' One handler serves both confirm buttons and highlights whichever has focus. The Leave
    ''' handler restores the colour.
    ''' </summary>
    Private Sub Ok_Button_Enter(sender As Object, e As EventArgs) Handles Ok_Button.Enter, Cancle_Button.Enter
        sender.BackColor = Color.Blue
    End Sub

    Private Sub Ok_Button_Leave(sender As Object, e As EventArgs) Handles Ok_Button.Leave, Cancle_Button.Leave
        sender.BackColor = Color.DarkRed
    End Sub

    ''' <summary>
    ''' "print" prints and then clears the bill. "CloseApp" closes the form only when its label
    ''' reads "Close", which StartNewBill sets on extra windows; otherwise UpdateStockProcess runs.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Ok_Button.Click

        If OkCancle_Task = "resume" Then
            Resume_Bill()
        ElseIf OkCancle_Task = "CloseApp" Then
            If CloseApp_Label.Text = "Close" Then
                Me.Close()
            Else
                UpdateStockProcess()
            End If
        ElseIf OkCancle_Task = "print" Then
            PrintTransaction("")
            Resume_Bill()
        End If

    End Sub

    ''' <summary>
    ''' Cancelling a print prompt still clears the bill, just without printing. Other prompts only
    ''' hide the panel.
    ''' </summary>
    Private Sub Cancle_Button_Click(sender As Object, e As EventArgs) Handles Cancle_Button.Click
        If OkCancle_Task = "print" Then
            Resume_Bill()
        Else
            PanelOkCancel.Visible = False
            TxtBarcode.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Opens a further, independent billing window. Its close control is set to the plain "Close"
    ''' state, so confirming CloseApp there closes only that window.
    ''' </summary>
    Private Sub StartNewBill_PictureBox5_Click(sender As Object, e As EventArgs) Handles StartNewBill_PictureBox5.Click
        TxtBarcode.Text = ""
        Dim MyNewBilling As New BillingForm
        MyNewBilling.Show()
        MyNewBilling.TxtBarcode.Focus()
        MyNewBilling.CLoseApp_PictureBox.Image = My.Resources.close_icon_png_29
        MyNewBilling.CloseApp_Label.Text = "Close"
    End Sub

    Private Sub DeleteItem_PictureBox_Click(sender As Object, e As EventArgs) Handles DeleteItem_PictureBox.Click
        ' Only lines with a positive serial qualify, so blank rows and already-deleted lines are
        ' ignored.
        If Val(DGV.Rows(DGV.CurrentRow.Index).Cells("sno").Value & String.Empty) > 0 Then

            Dim myDtr() As DataRow = MyDtDisDGV.Select("misc1=" & DGV.Rows(DGV.CurrentRow.Index).Cells("sno").Value & "", "")
            For Each DtDr1 As DataRow In myDtr
                ' Lines are marked rather than removed, and Bill_Calculations runs before
                ' UpdateDGV renumbers the remaining serials.
                DtDr1("mfritem") = "DELETE"
            Next
            Bill_Calculations()
            UpdateDGV()
            Update_Netamounts()
            PanelQty.Visible = False
            TxtBarcode.Focus()
        End If


    End Sub


    ''' <summary>
    ''' Toggles between return mode (R/5) and sale mode (G/9). The PbRefresh image shows which mode
    ''' is active.
    ''' </summary>
    Private Sub ReturnProduct_PictureBox_Click(sender As Object, e As EventArgs) Handles ReturnProduct_PictureBox.Click
        TxtBarcode.Text = ""
        If MyDisFlg = "R" Then
            MyDisFlg = "G"
            MyDisFlag = "9"
            PbRefresh.Image = My.Resources.boxborder
            Me.Refresh()
        Else
            MyDisFlg = "R"
            MyDisFlag = "5"
            PbRefresh.Image = Nothing
        End If
    End Sub

    Private Sub RePrint_PictureBox_Click(sender As Object, e As EventArgs) Handles RePrint_PictureBox.Click
        RePrintMethod()
    End Sub

    Private Sub LogOff_PictureBox_Click(sender As Object, e As EventArgs) Handles LogOff_PictureBox.Click
        ' The user session is closed on the login form. This form is hidden and disabled rather
        ' than closed, and the login panel is readied for new input.
        MyLoginForm.CloseUser(currentuserId)
        LoginTask = "Log-Off"
        MyLoginForm.Visible = True
        Me.Hide()
        Me.Enabled = False
        MyLoginForm.PanelProgress.Visible = False
        MyLoginForm.Panel_Login.Visible = True
        MyLoginForm.TxtInput.Text = String.Empty
        MyLoginForm.TxtInput.Focus()
    End Sub


    Private Sub Qty_TextBox_KeyDown(sender As Object, e As KeyEventArgs) Handles Qty_TextBox.KeyDown
        ' Enter (13) applies the value through QtyChange_Button_Old_Click. Esc (27) closes the
        ' panel without changing anything.
        If e.KeyCode = 13 Then
            QtyChange_Button_Old_Click(QtyChange_Button, New EventArgs)

        ElseIf e.KeyCode = 27 Then
            PanelQty.Visible = False
            TxtBarcode.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Not bound to a click event. It takes both
    ''' quantity and rate from QtyRateChange.
    ''' </summary>
    Private Sub QtyChange_Button_Click(sender As Object, e As EventArgs)
        Dim tempDr() As DataRow
        ' The current grid row's serial matches the table row's misc1, as numbered by the last
        ' UpdateDGV.
        tempDr = MyDtDisDGV.Select("misc1=" & DGV.Rows(DGV.CurrentRow.Index).Cells("sno").Value & "", "")
        For Each Dr As DataRow In tempDr
            Dr.Item("qty") = QtyRateChange.Qty
            Dr.Item("rate") = QtyRateChange.Rate
        Next
        Bill_Calculations()
        UpdateDGV()
        Update_Netamounts()
        QtyRateChange.Visible = False
        PanelQty.Visible = False
        TxtBarcode.Focus()
    End Sub

    Private Sub QtyChange_Button_Old_Click(sender As Object, e As EventArgs) Handles QtyChange_Button.Click
        Dim tempDr() As DataRow
        tempDr = MyDtDisDGV.Select("misc1=" & DGV.Rows(DGV.CurrentRow.Index).Cells("sno").Value & "", "")
        For Each Dr As DataRow In tempDr
            ' The button caption decides whether the typed value replaces qty or disc1. Val turns
            ' non-numeric text into 0, so "abc" sets the field to 0.
            If QtyChange_Button.Text = "Change Qty" Then
                Dr.Item("qty") = Val(Qty_TextBox.Text)
            ElseIf QtyChange_Button.Text = "Change Discount" Then
                Dr.Item("disc1") = Val(Qty_TextBox.Text)
            End If
        Next
        Bill_Calculations()
        UpdateDGV()
        Update_Netamounts()
        QtyRateChange.Visible = False
        PanelQty.Visible = False
        TxtBarcode.Focus()
    End Sub

#End Region

End Class
