' Looks up a customer by mobile number or scanned card and copies the match into the transaction
' header, then moves the user on to the item grid. BatchatNetwork runs the lookup off the UI
' thread, parses the JSON reply and fills the lblBachat labels, which act as a holding area. Both
' key handlers treat a non-empty lblBachatName as a successful match. They copy the labels into
' the header and clear them afterwards, so a match is used once. The lookup must therefore finish
' before any handler reads the labels.
Imports WelsaVel.transactionform
Imports CyvaVio
Imports System.Web.Script.Serialization
Imports CaldaTro

Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form


    Private Async Sub txtGeneral2_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtGeneral2.KeyPress


        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' On Escape in "all" modify mode, control goes back to the grid's last row and the header
        ' is locked. Otherwise focus only moves to txtStatus.
        If KeyAscii = System.Windows.Forms.Keys.Escape Then
            If ModifyDirectType = "all" Then
                newTranForm(TFindex).DGV.Enabled = True
                newTranForm(TFindex).panelHeader.Enabled = False
                newTranForm(TFindex).DGV.CurrentCell = newTranForm(TFindex).DGV.Rows(newTranForm(TFindex).DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
                newTranForm(TFindex).DGV.Focus()
                ModifyDirectType = ""
            Else
                txtStatus.Focus()
            End If

        End If
        ' 13 is Enter. When CustomerMobileFirst is "Y", txtGeneral2 holds the mobile number and is
        ' looked up. Otherwise Enter just moves on to txtGeneral3.
        If KeyAscii = 13 Then
            If Setting.CustomerMobileFirst = "Y" Then
                If txtGeneral2.Text.Trim.Length > 0 Then
                    ' Success is judged below by whether lblBachatName was filled, not by the
                    ' returned Boolean.
                    Dim bac As Boolean = Await BatchatNetwork(txtGeneral2.Text)
                    If lblBachatName.Text.Trim.Length > 0 Then
                        isWeldaLioInvoice = True
                        txtGeneral1.Text = lblBachatName.Text
                        txtGeneral2.Text = lblBachatMobile.Text
                        MyTranOtherDetails.MyRemark1 = lblBachatEmail.Text
                        ' The card number is taken from txtBachatScan before the holding labels
                        ' and scan box are cleared, so a later lookup cannot reuse this match.
                        WeldaLioCardno = txtBachatScan.Text


                        txtBachatScan.Text = ""
                        lblBachatName.Text = ""
                        lblBachatAdd.Text = ""
                        lblBachatMobile.Text = ""
                        lblBachatEmail.Text = ""
                        PictureBox1.Image = Nothing


                    Else

                        ' With no match, focus goes to the name box so the customer can be typed
                        ' by hand.
                        txtGeneral1.Focus()
                    End If

                End If
                ' The form moves on only when a name exists or the mobile box is blank. For
                ' example, an unmatched mobile with an empty name leaves focus on txtGeneral1.
                If txtGeneral1.Text.Trim.Length > 0 Or txtGeneral2.Text.Trim.Length = 0 Then
                    If Setting.AskDoctor = "Y" Then
                        txtGeneral4.Focus()
                    Else


                        DGV.Enabled = True


                        ' In "all" modify mode the grid already has rows, so no blank first row is
                        ' added.
                        If ModifyDirectType <> "all" Then
                            DGV.Rows.Add(1)
                            DGV.CurrentCell = DGV.Rows(0).Cells(myDgvCurrentCellName)
                        End If

                        ' Only when both Excise and ExciseAsk are "Y" does the grid stay disabled
                        ' until the excise panel is answered. Otherwise pending transactions for
                        ' the party are loaded first.
                        If Setting.Excise = "Y" And Setting.ExciseAsk = "Y" Then
                            DGV.Enabled = False
                            shado("ExciseDetail")
                            panelExciseDetail.Visible = True
                            txtExciseOn.Focus()
                        Else
                            Select_Pending_Transactions(MyPartyCode, mdistype(TFindex), myChallanToBill_ChallanNumbers + String.Empty)
                            DGV.Focus()
                        End If
                        If MyPartyCode = "2001" Then txtStatus.Text = "CASH"
                        panelHeader.Enabled = False
                    End If
                End If


            Else

                txtGeneral3.Focus()
            End If

        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        ' Nothing above changes KeyAscii, so only a null character is marked handled.
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' A first Enter with no match performs the lookup and keeps focus in the scan box. A second
    ''' Enter, once a name is shown, accepts it. Escape discards the card number.
    ''' </summary>
    Private Async Sub TxtBachatScan_KeyDown(sender As Object, e As KeyEventArgs) Handles txtBachatScan.KeyDown
        If e.KeyCode = Keys.Enter Then
            If Me.lblBachatName.Text.Trim.Length > 0 Then
                isWeldaLioInvoice = True
                txtGeneral1.Text = lblBachatName.Text
                txtGeneral2.Text = lblBachatMobile.Text
                MyTranOtherDetails.MyRemark1 = Me.lblBachatEmail.Text
                WeldaLioCardno = Me.txtBachatScan.Text
                panelWeldaLio.Visible = False
                Me.panelShadow.Visible = False
                DGV.Enabled = True
                DGV.Focus()
                txtBachatScan.Text = ""
                lblBachatName.Text = ""
                lblBachatAdd.Text = ""
                lblBachatMobile.Text = ""
                lblBachatEmail.Text = ""
                Me.PictureBox1.Image = Nothing
            ElseIf Me.txtBachatScan.Text.Trim.Length > 0 Then
                Dim bac As Boolean = Await BatchatNetwork(txtBachatScan.Text)
                DGV.Enabled = False
                txtBachatScan.Focus()
                ' Refresh repaints the labels at once so the user sees the result before pressing
                ' Enter again.
                Me.Refresh()
            End If
        ElseIf e.KeyCode = Keys.Escape Then
            WeldaLioCardno = String.Empty
            panelWeldaLio.Visible = False
            Me.panelShadow.Visible = False
            Me.DGV.Enabled = True
            Me.DGV.Focus()
            txtBachatScan.Text = ""
            lblBachatName.Text = ""
            lblBachatAdd.Text = ""
            lblBachatMobile.Text = ""
            lblBachatEmail.Text = ""
            Me.PictureBox1.Image = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when the reply's Cmobile is longer than one character. Any exception in
    ''' the fetch or the parsing ends in False, with the labels not updated by this call.
    ''' </summary>
    Private Async Function BatchatNetwork(ByVal info As String) As Task(Of Boolean)
        Dim weldaLioData As String
        Dim response As BatchatNetworkModel.BatchatNetwork
        Dim objJavascript As JavaScriptSerializer
        Dim weldaLioReturn As Boolean = False

        Try
            ' GetBatchatNetworkInfo runs on a worker thread. Await resumes on the UI thread, so the label
            ' updates below are allowed.
            Dim task As New Task(Of String)(Function()
                                                Return GetBatchatNetworkInfo(info)
                                            End Function)
            ' The task is created cold, then started on the default scheduler. Awaiting it resumes
            ' on the UI thread.
            task.Start()
            weldaLioData = Await task

            response = New BatchatNetworkModel.BatchatNetwork
            objJavascript = New JavaScriptSerializer()
            response = objJavascript.Deserialize(Of BatchatNetworkModel.BatchatNetwork)(weldaLioData)

            ' For example, a Cmobile of "" or "9" fails this test, so the labels keep whatever
            ' they held before.
            If response.Cmobile.Length > 1 Then
                lblBachatName.Text = response.Cname
                lblBachatAdd.Text = response.Cadd
                lblBachatMobile.Text = response.Cmobile
                lblBachatEmail.Text = response.Cemail
                ' Discount and image values go into form-level fields rather than onto the screen.
                WeldaLioDiscount = response.Cdis
                WeldaLioDiscountScotch = response.DisScotch
                WeldaLioImage = response.Cimage
                weldaLioReturn = True
            End If

        Catch ex As Exception

        End Try
        Return weldaLioReturn
    End Function

End Class
