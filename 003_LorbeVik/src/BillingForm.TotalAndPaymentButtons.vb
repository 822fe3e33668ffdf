' Works out the bill's net total with the configured round-off and drives the payment stage of the
' billing form. The save button opens the payment panel, each payment button sets MyStatus and
' MyPartyCode, and Update_DataTable_Mdis turns the totals and the payment amounts into a one-row
' header table. When BackgroundWorker1 finishes, a bill that saved starts the account-update
' worker and then either asks about printing or calls Resume_Bill. Printing replays the text
' commands in MyPrintResponse through the shared ExecuteCommand parser. The grid handlers open the
' quantity, rate and discount editors, scroll the item grid and send focus back to the barcode
' box.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Drawing.Printing
Imports System.Text.RegularExpressions
Partial Public Class BillingForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the displayed net amount from netbillamount, then applies the round-off mode held in
    ''' stp_RoundOffSalesIssue. It stores the chosen adjustment in roundOff and, when the customer
    ''' display is on, sends that display the item list and the final amount.
    ''' </summary>
    Sub GetTotalBillValue()
        QtyTotal_Label.Text = totalQty
        ' otherTotal is reset here, so the first net figure is netbillamount formatted to stp_deci
        ' decimals. For example, 123.456 with stp_deci = 2 becomes "123.46".
        otherTotal = 0
        lblNetAmount.Text = Format(netbillamount + otherTotal, "0." & StrDup(stp_deci, "0"))

        If stp_RoundOffSalesIssue = "A" Then
            ' Rounds to the nearest whole unit, with midpoints going away from zero. The
            ' adjustment is whole minus exact: 123.46 gives 123 − 123.46 = -0.46, and 123.50 gives
            ' +0.50.
            txtRoundOff.Text = Format(Math.Round(Val(lblNetAmount.Text), 0, MidpointRounding.AwayFromZero) - Math.Round(Val(lblNetAmount.Text), stp_deci, MidpointRounding.AwayFromZero), "0." & StrDup(stp_deci, "0"))
        ElseIf stp_RoundOffSalesIssue = "O" Then
            txtRoundOff.Text = Format(Math.Round(Val(lblNetAmount.Text), 0, MidpointRounding.AwayFromZero) - Math.Round(Val(lblNetAmount.Text), stp_deci, MidpointRounding.AwayFromZero), "0." & StrDup(stp_deci, "0"))
        ElseIf stp_RoundOffSalesIssue = "L" Then
            ' Fix drops the fraction, so the adjustment is never positive for a positive net:
            ' 123.46 gives -0.46.
            txtRoundOff.Text = Format(Fix(Val(lblNetAmount.Text)) - Math.Round(Val(lblNetAmount.Text), stp_deci, MidpointRounding.AwayFromZero), "0." & StrDup(stp_deci, "0"))
        ElseIf stp_RoundOffSalesIssue = "U" Then
            ' Ceiling takes the net up to the next whole unit: 123.46 gives 124 − 123.46 = 0.54,
            ' and a net that is already whole gives 0.
            txtRoundOff.Text = Format(Math.Ceiling(Math.Round(Val(lblNetAmount.Text), stp_deci, MidpointRounding.AwayFromZero)) - Math.Round(Val(lblNetAmount.Text), stp_deci, MidpointRounding.AwayFromZero), "0." & StrDup(stp_deci, "0"))
        ElseIf stp_RoundOffSalesIssue = "M" Then
            ' In this mode the round-off the user typed into txtRoundOff is kept and only
            ' reformatted. An empty or non-numeric entry is shown as zero.
            If Val(txtRoundOff.Text) <> 0 Then
                txtRoundOff.Text = Format(Val(txtRoundOff.Text), "0." & StrDup(stp_deci, "0"))
            Else
                txtRoundOff.Text = Format(0, "0." & StrDup(stp_deci, "0"))
            End If
        ElseIf stp_RoundOffSalesIssue = "N" Then
            txtRoundOff.Text = Format(0, "0." & StrDup(stp_deci, "0"))
        End If

        ' Adds the round-off to the net, so 123.46 with -0.46 shows 123.00. Because the format
        ' string has no thousands separator, Val can read these labels back without stopping at a
        ' comma.
        lblNetAmount.Text = Format(Val(lblNetAmount.Text) + Val(txtRoundOff.Text), "0." & StrDup(stp_deci, "0"))
        roundOff = Val(txtRoundOff.Text)

        If Not MeAsChallan Then
            If CustomerDisplay Then
                Dim js As New System.Web.Script.Serialization.JavaScriptSerializer()
                Dim ee As String = js.Serialize(CustomerDisplayItemList)
                ' The item list is sent as a JSON string. Commas are removed before Val, because
                ' Val stops reading at the first comma.
                MyCustomerDisplayForm.UpdateItems(ee, Val(Replace(lblNetAmount.Text, ",", "")))
            End If

        End If


    End Sub


    'Start:: Payments 
    Private Sub ReturnFromPayment_PictureBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReturnFromPayment_PictureBox.Click
        ' Closing the payment panel returns the cashier to barcode entry.
        PanelPayments.Visible = False
        TxtBarcode.Focus()
    End Sub
    Sub AlignPanelPayments()
        ' Centres the panel with a 50-pixel margin on each side and gives it the search panel's
        ' vertical position and height.
        PanelPayments.Width = Me.Width - 100
        PanelPayments.Left = (Me.Width - PanelPayments.Width) / 2
        PanelPayments.Top = PanelSearch.Top
        PanelPayments.Height = PanelSearch.Height
    End Sub
    Private Sub SaveBill_PictureBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveBill_PictureBox.Click
        ' Payment is allowed while the licence date plus one year is today or later. Otherwise the
        ' cashier is sent back to scanning.
        If DateAdd(DateInterval.Year, 1, software.softLicDate) >= Today.Date Then
            TotalItem_Label1.Text = MyDtDisDGV.Rows.Count
            TotalQtyFinal_Label.Text = QtyTotal_Label.Text
            LblBillAmount.Text = Format(Val(lblNetAmount.Text), "0." & StrDup(stp_deci, "0"))
            ' Resets the received amount for this payment attempt.
            txtRec.Text = 0
            Saving_Label.Text = lblTotalItemDiscount.Text
            AlignPanelPayments()
            PanelPayments.Visible = True
            PanelPayments.BringToFront()
            ' Disabling Panel1 stops the bill from being edited while the payment panel is open.
            Panel1.Enabled = False
            DGV_pay.Enabled = True
            DGV_pay.Focus()
        Else
            MsgBox("Please renew your license for continue!")
            TxtBarcode.Focus()
        End If

    End Sub
    Private Sub Button_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles GoGopay_Button.Enter
        ' sender is late-bound, so any focused control with BackColor and ForeColor gets the
        ' inverted highlight. Button_Leave restores the colours.
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub
    Private Sub Button_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles GoGopay_Button.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub

    'End:: Payments 

    Private Sub DGV_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV.CellDoubleClick
        ' Double-clicking the "disc" column opens PanelQty with the row's current discount. Any
        ' other column opens the quantity/rate editor, but only for rows with a positive quantity.
        If DGV.Columns(e.ColumnIndex).Name = "disc" Then
            PanelQty.Visible = True
            Qty_TextBox.Text = DGV.Rows(DGV.CurrentRow.Index).Cells("disc").Value
            Qty_TextBox.Focus()
            QtyChange_Button.Text = "Change Discount"
        Else
            ' Appending String.Empty turns an empty cell into a string, so Val returns 0 and the
            ' row goes to barcode focus instead.
            If Val(DGV.Rows(DGV.CurrentRow.Index).Cells("qty").Value & String.Empty) > 0 Then
                If DGV.Columns(e.ColumnIndex).Name = "disc" Then Exit Sub
                ' A new QtyRateChangeUC is made for each double-click, centred on the form and
                ' filled from the current row. Its BtnChange is wired to QtyChange_Button_Click
                ' before the control is added to the form.
                QtyRateChange = New LorbeVik.QtyRateChangeUC
                QtyRateChange.Left = (Me.Width - QtyRateChange.Width) / 2
                QtyRateChange.Top = (Me.Height - QtyRateChange.Height) / 2
                QtyRateChange.TitleBar1.TitleText = DGV.Rows(DGV.CurrentRow.Index).Cells("billname").Value
                QtyRateChange.Sno = DGV.Rows(DGV.CurrentRow.Index).Cells("sno").Value
                QtyRateChange.Qty = DGV.Rows(DGV.CurrentRow.Index).Cells("qty").Value
                QtyRateChange.Rate = DGV.Rows(DGV.CurrentRow.Index).Cells("rate").Value
                AddHandler QtyRateChange.BtnChange.Click, AddressOf QtyChange_Button_Click
                QtyRateChange.Show()
                Me.Controls.Add(QtyRateChange)
                QtyRateChange.BringToFront()
                QtyRateChange.TxtQty.Focus()
                QtyChange_Button.Text = "Change Qty"
            Else
                TxtBarcode.Focus()
            End If
        End If

    End Sub
    Private Sub DGV_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV.DoubleClick
        If Val(DGV.Rows(DGV.CurrentRow.Index).Cells("qty").Value & String.Empty) > 0 Then
        Else
            TxtBarcode.Focus()
        End If
    End Sub
    Private Sub DGV_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV.Click
        TxtBarcode.Focus()
    End Sub
    Private Sub DGV_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DGV.MouseWheel
        Dim FirstDisplayedRowBeforeScroll As Integer = DGV.FirstDisplayedScrollingRowIndex
        ' Scrolls by the user's system setting for lines per wheel notch instead of the grid's
        ' default step.
        Dim NumberOfLinesToScroll As Integer = SystemInformation.MouseWheelScrollLines

        Try
            ' Only a single notch (±120) moves the grid. Other delta values leave the position
            ' unchanged.
            Select Case e.Delta
                Case -120
                    ' If this scrolls past the last row, setting the index throws. The empty Catch
                    ' then leaves the view where it was.
                    DGV.FirstDisplayedScrollingRowIndex = FirstDisplayedRowBeforeScroll + NumberOfLinesToScroll
                Case 120
                    DGV.FirstDisplayedScrollingRowIndex = Math.Max(0, FirstDisplayedRowBeforeScroll - NumberOfLinesToScroll)
                Case Else
            End Select
        Catch ex As Exception

        End Try
        ' Moves the current cell to the top visible row, so the selection follows the scroll, and
        ' then gives focus back to the barcode box.
        If DGV.FirstDisplayedScrollingRowIndex >= 0 Then
            DGV.CurrentCell = DGV.Rows(DGV.FirstDisplayedScrollingRowIndex).Cells("billname")
        End If
        TxtBarcode.Focus()
    End Sub

    Private Sub Cash_Button_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GoGopay_Button.KeyDown
        ' Escape on the pay button closes the payment panel through the same handler as the return
        ' picture box.
        If e.KeyCode = Keys.Escape Then
            ReturnFromPayment_PictureBox_Click(ReturnFromPayment_PictureBox, New EventArgs)
        End If
    End Sub
    Private Sub Cash_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Acts only when the bill has at least one item and a non-zero net amount.
        If MyDtDisDGV.Rows.Count > 0 Then
            If Val(lblNetAmount.Text) <> 0 Then
                PanelPayments.Enabled = False
                PanelProgress.Visible = True
                PanelProgress.BringToFront()
                ' Refresh repaints at once, so the progress panel shows before any longer work
                ' that follows.
                Refresh()
                ' Update_DataTable_Mdis reads MyStatus: with "CASH" it records the whole net as
                ' cash and sets final to 0.
                MyStatus = "CASH"
                MyPartyCode = "2001"
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sends a payment request for the pending amount to the customer's mobile through the web
    ''' service. The panel is locked for the length of the synchronous call.
    ''' </summary>
    Private Sub GoGopay_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoGopay_Button.Click
        PanelPayments.Enabled = False
        PanelProgress.Visible = True
        PanelProgress.BringToFront()
        Dim sd As New Random()
        ' A new random value in [0,1) is appended to the licence number and CompId to form the
        ' wavesId for this request.
        myWavesId = sd.NextDouble

        Dim js As New System.Web.Script.Serialization.JavaScriptSerializer()
        ' The points sent are the total item discount shown on the bill, and the amount is the
        ' pending amount rather than the net.
        Dim p = New With {.merchantUpi = "merchant@exampleupi", .merchantName = compname + " " + compshort, .merchantMobile = compMobile, .merchantCode = CuInfo.licNo & CompId, .merchantImage = "-", .desc = "Pay to Sample Store, Lakeside, against invoice no 12345", .amount = Val(LblPendingAmount.Text), .wavesInfo = New With {.points = Val(lblTotalItemDiscount.Text), .wavesId = CuInfo.licNo & CompId & myWavesId}}
        Dim FCMjsonData As String = js.Serialize(p)
        ' p goes in as an object under eKyc.mymsg, so the serialized JSON nests it as an object
        ' and not as a quoted string.
        Dim fcm = New With {.eKyc = New With {.mymsg = p, .imgname = "-", .title = "Payment", .loginid = CuInfo.licNo, .branch = CompId, .tomobile = CustomerMobile_Label.Text}}
        FCMjsonData = js.Serialize(fcm)

        Dim myService As New myWebService.appLoginSer1
        myService.SendFCMData_RenrelixPaymentfromWaves(FCMjsonData)

        PanelPayments.Enabled = True
        PanelProgress.Visible = False
    End Sub
    Private Sub Card_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If MyDtDisDGV.Rows.Count > 0 Then
            If Val(lblNetAmount.Text) <> 0 Then
                PanelPayments.Enabled = False
                PanelProgress.Visible = True
                PanelProgress.BringToFront()
                Refresh()
                ' With "CREDIT", Update_DataTable_Mdis sets cash to 0 and puts the whole net in
                ' final. Card_Button_Click and Paytm_Button_Click differ only in MyPartyCode.
                MyStatus = "CREDIT"
                MyPartyCode = "2028"
            End If
        End If
    End Sub
    Private Sub Paytm_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If MyDtDisDGV.Rows.Count > 0 Then
            If Val(lblNetAmount.Text) <> 0 Then
                PanelPayments.Enabled = False
                PanelProgress.Visible = True
                PanelProgress.BringToFront()
                Refresh()
                MyStatus = "CREDIT"
                MyPartyCode = "2029"
            End If
        End If
    End Sub

    Private Sub DGVBatch_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGVBatch.CellContentClick

    End Sub

    ''' <summary>
    ''' Draws one page. HasMorePages stays false, so printing ends after these commands.
    ''' </summary>
    Private Sub pd_PrintPage(sender As Object, e As PrintPageEventArgs)
        e.Graphics.TextRenderingHint = TextRenderingHint.ClearTypeGridFit
        e.Graphics.SmoothingMode = SmoothingMode.AntiAlias

        ' Each string in MyPrintResponse is drawn in order. A command that fails inside
        ' ExecuteCommand is skipped and does not stop the rest.
        For Each cmd In MyPrintResponse
            ExecuteCommand(e.Graphics, cmd)
        Next
    End Sub
    ''' <summary>
    ''' Parses one command of the form Name(arg, arg, ...) and draws it in black on g. Names other
    ''' than DrawText, DrawLine and DrawBox draw nothing, and any parse or conversion error is
    ''' swallowed.
    ''' </summary>
    Public Shared Sub ExecuteCommand(ByVal g As System.Drawing.Graphics, ByVal cmd As String)
        Try


            ' The greedy pattern captures everything from the first "(" to the last ")", so
            ' brackets inside quoted text stay part of the arguments.
            Dim match As Match = Regex.Match(cmd, "\((.*)\)")
            If Not match.Success Then Exit Sub
            ' Splits only on commas followed by an even number of single quotes, so a comma inside
            ' a quoted argument such as 'Total, net' does not split it.
            Dim paras As String() = Regex.Split(match.Groups(1).Value, ",(?=(?:[^']*'[^']*')*[^']*$)")
            For i As Integer = 0 To paras.Length - 1
                ' Spaces are trimmed first, then the surrounding quotes, so ' Arial ' becomes "
                ' Arial " with its inner spaces kept.
                paras(i) = paras(i).Trim().Trim("'"c)
            Next

            Select Case True
                Case cmd.StartsWith("DrawText")
                    Dim x As Single = CSng(paras(0))
                    Dim y As Single = CSng(paras(1))
                    Dim w As Single = CSng(paras(2))
                    Dim face As String = paras(3)
                    Dim size As Single = CSng(paras(4))
                    Dim style As Integer = CInt(paras(5))
                    Dim align As Integer = CInt(paras(6))
                    ' The text is the eleventh argument. Arguments 7 to 9 are read by the split
                    ' but not used here.
                    Dim text As String = paras(10)

                    ' Style 1 is bold. Any other value gives regular text.
                    Dim s As FontStyle = CType(If(style = 1, FontStyle.Bold, FontStyle.Regular), FontStyle)
                    Using ft As New Font(face, size, s)
                        Dim sf As New StringFormat()
                        Select Case align
                            Case 1
                                sf.Alignment = StringAlignment.Far
                            Case 2
                                sf.Alignment = StringAlignment.Center
                            Case Else
                                sf.Alignment = StringAlignment.Near
                        End Select

                        ' The box is w wide and twice the font size high. Text that needs more
                        ' room is clipped by DrawString.
                        Dim rf As New RectangleF(x, y, w, size * 2)
                        g.DrawString(text, ft, Brushes.Black, rf, sf)
                    End Using

                Case cmd.StartsWith("DrawLine")

                    Dim x1 As Single = CSng(paras(0))
                    Dim y1 As Single = CSng(paras(1))
                    Dim x2 As Single = CSng(paras(2))
                    Dim y2 As Single = CSng(paras(3))
                    Dim width As Single = CSng(paras(4))

                    Using p As New Pen(Color.Black, width)
                        g.DrawLine(p, x1, y1, x2, y2)
                    End Using

                Case cmd.StartsWith("DrawBox")
                    Dim x As Single = CSng(paras(0))
                    Dim y As Single = CSng(paras(1))
                    ' DrawBox takes two corners, not a size: DrawBox(10,20,110,70,1) draws a
                    ' 100×50 rectangle at (10,20) with a 1-unit pen.
                    Dim w As Single = CSng(paras(2)) - x
                    Dim h As Single = CSng(paras(3)) - y
                    Dim width As Single = CSng(paras(4))

                    Using p As New Pen(Color.Black, width)
                        g.DrawRectangle(p, x, y, w, h)
                    End Using


            End Select

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fills MyDtMdis with one header row for the bill, using dtMdis's schema. It also copies the
    ''' payment modes into printDtPayModes, which is a new empty table when myDtPayModes is Nothing.
    ''' </summary>
    Private Sub Update_DataTable_Mdis()
        printDtPayModes = New DataTable
        If myDtPayModes IsNot Nothing Then
            printDtPayModes = New DataTable

            printDtPayModes = myDtPayModes.Copy
        End If

        Try
            MyDtMdis = New DataTable
            ' Clone copies only the columns of dtMdis, so MyDtMdis starts empty before the single
            ' row is added.
            MyDtMdis = dtMdis.Clone
            MyDtMdis.Rows.Add()

            Dim Dr As DataRow = MyDtMdis.Rows(0)
            Dr("invtype") = "G"
            Dr("type") = Trim(MyMdisType)
            Dr("codep") = Trim(MyPartyCode)
            Dr("ccode") = String.Empty
            Dr("dcode") = 0
            Dr("unid") = myUniqueId
            Dr("voucher") = MyVoucherNo
            Dr("svoucher") = MySVoucherNo
            Dr("godwon") = myStoreFrom
            Dr("godwonto") = myStoreTo
            Dr("amountp") = totalTAXPAID
            Dr("amounte") = totalEXEMPTED
            Dr("amountt") = totalTAXABLE
            ' The creator name and creation time are stored encrypted. The modifier fields hold
            ' encrypted empty strings.
            Dr("ceby") = EncryptData(currentuserNAME)
            Dr("cedt") = EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss"))
            Dr("cmby") = EncryptData("")
            Dr("cmdt") = EncryptData("")
            Dr("taxamo") = totalvat
            Dr("igstt") = totalIgst
            Dr("sgstt") = totalSgst
            Dr("cgstt") = totalCgst
            Dr("itemdis") = totalitemdisc
            Dr("addis") = billdis1
            Dr("bddis") = billdis2
            Dr("addisamo") = totalbilldiscount
            Dr("bddisamo") = totalbilldiscount2
            Dr("discount") = totalbilldiscount + totalbilldiscount2

            Dr("othname1") = String.Empty
            Dr("othcode1") = String.Empty
            Dr("othamt1") = MyOtherAmt1
            Dr("otheffect1") = stp_othEffect1
            Dr("othname2") = String.Empty
            Dr("othcode2") = String.Empty
            Dr("othamt2") = MyOtherAmt2
            Dr("otheffect2") = stp_othEffect2
            Dr("othname3") = String.Empty
            Dr("othcode3") = ""
            Dr("othamt3") = 0
            Dr("otheffect3") = ""

            ' The round-off is read from the text box that GetTotalBillValue last formatted.
            Dr("round") = Val(txtRoundOff.Text)

            If Trim(MyStatus) = "CASH" Then
                Dr("cash") = Val(lblNetAmount.Text)
                Dr("final") = 0
            ElseIf Trim(MyStatus) = "CREDIT" Then
                Dr("cash") = 0
                Dr("final") = Val(lblNetAmount.Text)
            ElseIf Trim(MyStatus) = "SPLIT" Then
                ' For a split payment, cash is the amount received minus the change returned.
                ' final is what the received amounts do not cover: net 500 with cash 300 and card
                ' 150 gives cash 300 and final 50.
                Dr("cash") = myCashReceived - MyCashReceivedReturn
                Dr("final") = Val(lblNetAmount.Text) - (myCashReceived + myCard1Amount + myCard2Amount + myChequeAmount - MyCashReceivedReturn)
            Else
                Dr("cash") = 0
                Dr("final") = Val(lblNetAmount.Text)
            End If

            Dr("ltype") = "P"
            Dr("account") = "Y"
            Dr("status") = Trim(MyStatus)
            Dr("mr") = String.Empty
            Dr("area") = String.Empty
            Dr("rout") = String.Empty
            Dr("form") = String.Empty
            Dr("formno") = String.Empty
            Dr("duedays") = 0
            Dr("ewaybill") = String.Empty
            Dr("transport") = String.Empty
            Dr("lrno") = String.Empty
            Dr("lrda") = MyBillDate
            Dr("nocs") = 0
            Dr("pm") = String.Empty
            Dr("book") = String.Empty
            Dr("orn") = String.Empty
            Dr("odate") = MyBillDate
            Dr("remark1") = String.Empty
            Dr("remark2") = String.Empty
            Dr("remark3") = String.Empty
            Dr("remark4") = String.Empty

            ' The issue time uses a 12-hour clock with AM/PM. The displayed timestamp also
            ' includes the date.
            myIssueTime = Format(TimeOfDay, "hh:mm:ss tt")
            myDispTime = Format(Now, "dd-MM-yyyy hh:mm:ss tt")
            Dr("isuedate") = myIssueTime
            Dr("remodate") = myDispTime

            Dr("expPayment") = String.Empty
            Dr("expLCNo") = String.Empty
            Dr("expOriginCountry") = String.Empty
            Dr("expDestCountry") = String.Empty
            Dr("expPortLoading") = String.Empty
            Dr("expPortDischarge") = String.Empty
            Dr("expPreCariage") = String.Empty
            Dr("expPlaceReceipt") = String.Empty
            Dr("expFinalDest") = String.Empty
            Dr("expBLNo") = String.Empty
            Dr("expGrossWgt") = String.Empty
            Dr("expFlighNo") = String.Empty
            Dr("expFOB") = String.Empty
            Dr("expInsur") = String.Empty
            Dr("expRemark5") = String.Empty
            Dr("gene1") = CustomerName_Label.Text
            Dr("gene2") = CustomerMobile_Label.Text
            Dr("gene3") = CustomerAdd_Label.Text
            Dr("gene4") = String.Empty
            Dr("gene5") = String.Empty
            Dr("gene6") = String.Empty
            Dr("salun") = "LOCAL"
            Dr("taxun") = String.Empty
            Dr("tax") = 0
            Dr("rfndexia") = 0

            Dr("bedonp") = myExciseMRP
            Dr("assval") = myExciseAssTot
            Dr("bedhed") = myExciseBEDHed
            Dr("bedp") = myExciseBED
            Dr("beda") = myExciseBEDTot
            Dr("ecesshed") = myExciseECHed
            Dr("ecessp") = myExciseEC
            Dr("ecessa") = myExciseECTot
            Dr("hecesshed") = myExciseHECHed
            Dr("hecessp") = myExciseHEC
            Dr("hecessa") = myExciseHECTot

            Dr("canc") = "N"
            ' The bill is marked "U" when stp_MarkCheckBill is "B", or when it is "I" and the type
            ' is S or L. Every other case is marked "N".
            If Not stp_MarkCheckBill = "N" Then
                If stp_MarkCheckBill = "I" And (MyMdisType = "S" Or MyMdisType = "L") Then
                    Dr("uncheck") = "U"
                ElseIf stp_MarkCheckBill = "B" Then
                    Dr("uncheck") = "U"
                Else
                    Dr("uncheck") = "N"
                End If
            Else
                Dr("uncheck") = "N"
            End If
            Dr("amtRcv") = myCashReceived
            Dr("amtCard1") = myCard1Amount
            Dr("amtCard2") = myCard2Amount
            Dr("amtCheque") = myChequeAmount
            Dr("amtRtn") = MyCashReceivedReturn
            Dr("PrtNo") = 0
            Dr("sexiamo") = totalExtraSSex
            Dr("syncs") = "N"
            Dr("misc4") = String.Empty

            Dr("entryno") = String.Empty
            Dr("chlno") = String.Empty
            Dr("pDate") = MyBillDate
            ' Type "S" fills the date and vcn fields. Other types put the same date and
            ' transaction number in chdate and challan.
            If MyMdisType = "S" Then
                Dr("date") = MyBillDate
                Dr("vcn") = MyTranNo
            Else
                Dr("chdate") = MyBillDate
                Dr("challan") = MyTranNo
            End If

            ' Clearing Dr releases only the local reference. The row stays in MyDtMdis.
            Dr = Nothing


        Catch ex As Exception

        End Try

    End Sub
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork

    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted

        ' The progress overlay is removed and the payment panel re-enabled before the result is
        ' checked, so a failed save can be retried from the same panel.
        PanelProgress.Visible = False
        PanelPayments.Enabled = True
        If BillSaveStatus = False Then
            MsgBox("Bill Not Save, Please try again")
            Exit Sub
        End If


        ' A separate worker runs BgwAccountUpdate_DoWork without waiting. The print prompt or
        ' Resume_Bill carries on straight away.
        Dim BgwAccountUpdate As New BackgroundWorker
        AddHandler BgwAccountUpdate.DoWork, AddressOf Me.BgwAccountUpdate_DoWork
        BgwAccountUpdate.RunWorkerAsync()

        ' Printing needs the user's print permission. With the ask option on, an OK/Cancel panel
        ' tagged "print" is shown with Cancel focused; otherwise, or without permission,
        ' Resume_Bill is called directly.
        If pwd_UserPrintBill = "Y" Then
            If pwd_PrintAskInERPBilling = "Y" Then
                PanelPayments.Visible = False
                Label16.Text = "Print"
                PanelProgress.Visible = False
                OkCancle_Task = "print"
                PanelOkCancel.Visible = True
                Cancle_Button.Focus()
            Else
                Resume_Bill()
            End If
        Else
            Resume_Bill()
        End If
    End Sub

    Private Sub BgwAccountUpdate_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)

    End Sub

End Class
