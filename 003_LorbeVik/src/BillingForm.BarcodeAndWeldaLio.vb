' Handles keyboard entry in the billing form's barcode box. When Enter is pressed, the typed text
' is matched against commands. Single letters run form actions. Patterns such as "D3", "R-120",
' "3D-10", "ALL-5" and "3-2" delete, re-rate, discount or re-quantity rows of the bill table
' MyDtDisDGV, and any other text is added as an item. Text beginning with "-" filters an item
' lookup grid as it is typed, and Down or Enter then uses its first row. Text beginning with "."
' is sent as a card number to a web service, whose reply fills the customer labels and per-row
' discounts. Edits end with Bill_Calculations, UpdateDGV and Update_Netamounts in that order, and
' the card fields are shared between the "." reset branch and GetWeldaLioInfo.
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Web.Script.Serialization


Partial Public Class BillingForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only the first matching branch runs, so order matters. Exact commands such as "R", "E" and
    ''' "." are tested before the prefix and pattern branches. The rate ("R-") and discount ("D-",
    ''' "ALL-") branches come before the general "-" quantity branch, which would otherwise catch
    ''' their text too.
    ''' </summary>
    Private Sub TxtBarcode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtBarcode.KeyDown
        ' "R" clears the box before running the resume handler, so the command letter is not left
        ' behind for the next scan.
        If e.KeyCode = Keys.Enter AndAlso Trim(TxtBarcode.Text) = "R" Then
            TxtBarcode.Text = String.Empty
            Resume_PictureBox_Click(Resume_PictureBox, New System.EventArgs())
            Exit Sub
        ElseIf e.KeyCode = Keys.Enter AndAlso Trim(TxtBarcode.Text) = "W" Then
            ' "W" passes "wapp" to PrintTransaction and, unlike "R" and "E", leaves the box text
            ' in place.
            PrintTransaction("wapp")
            Exit Sub
        ElseIf e.KeyCode = Keys.Enter AndAlso Trim(TxtBarcode.Text) = "E" Then
            TxtBarcode.Text = String.Empty
            ' Closing with rows present and a nonzero net amount does not close at once.
            ' OkCancle_Task records which action the OK/Cancel panel will confirm. Focus starts on
            ' Cancel, so a further Enter answers Cancel rather than confirming.
            If MyDtDisDGV.Rows.Count > 0 AndAlso Val(lblNetAmount.Text) <> 0 Then
                OkCancle_Task = "CloseApp"
                PanelOkCancel.Visible = True
                Cancle_Button.Focus()
            Else
                TxtBarcode.Text = String.Empty
                CLoseApp_PictureBox_Click(CLoseApp_PictureBox, New System.EventArgs())
            End If
            Exit Sub

        ElseIf e.KeyCode = Keys.Enter AndAlso Trim(TxtBarcode.Text) = "P" Then '--Repeat Previous Invoice

            RePrintMethod()
            Exit Sub

        ElseIf e.KeyCode = Keys.Enter AndAlso Trim(TxtBarcode.Text).Length > 0 AndAlso Mid(TxtBarcode.Text, 1, 1) = "D" Then
            ' "D3" splits on "D" into "" and "3", and every row whose misc1 equals 3 gets mfritem
            ' set to "DELETE". The rows are marked rather than removed from the table.
            Dim SplitView() As String = Split(TxtBarcode.Text, "D")
            ' A number below 1, as in "D" or "D0", leaves both the text and the table untouched.
            If Val(SplitView(1)) >= 1 Then

                Dim pItems As DataRow() = MyDtDisDGV.Select("misc1=" & Val(SplitView(1)), "")
                For ij As Integer = 0 To pItems.Length - 1
                    pItems(ij)("mfritem") = "DELETE"
                Next

                TxtBarcode.Text = String.Empty
                Bill_Calculations()
                UpdateDGV()
                Update_Netamounts()
                TxtBarcode.Focus()
            End If
        ElseIf e.KeyCode = Keys.Enter AndAlso Trim(TxtBarcode.Text).Length > 0 AndAlso TxtBarcode.Text = "." Then

            ' A lone "." drops the card: every card field and customer label is reset. On each row
            ' svdis and disc1 are zeroed, so no card discount survives into the recalculation.
            isWeldaLioInvoice = False
            isWeldaLioCardValid = False
            WeldaLioCardNo = String.Empty
            WeldaLioDiscount = 0
            WeldaLioDiscountScotch = 0
            CustomerName_Label.Text = String.Empty
            CustomerAdd_Label.Text = String.Empty
            CustomerMobile_Label.Text = String.Empty
            CustomerEmail_Label.Text = String.Empty
            TxtBarcode.Text = ""

            If MyDtDisDGV.Rows.Count > 0 Then
                For Each row As DataRow In MyDtDisDGV.Rows
                    row("svdis") = 0
                    row("disc1") = 0
                Next
                Bill_Calculations()
                UpdateDGV()
                Update_Netamounts()
                Exit Sub
            End If

        ElseIf e.KeyCode = Keys.Enter AndAlso Trim(TxtBarcode.Text).Length > 0 AndAlso Trim(TxtBarcode.Text) = "A" Then
            'Start New Bill  
            StartNewBill_PictureBox5_Click(StartNewBill_PictureBox5, New System.EventArgs())


        ElseIf e.KeyCode = Keys.Enter AndAlso Trim(TxtBarcode.Text).Length > 0 AndAlso Trim(TxtBarcode.Text) = "T" Then
            ReturnProduct_PictureBox_Click(ReturnProduct_PictureBox, New System.EventArgs())

        ElseIf e.KeyCode = Keys.Enter AndAlso Trim(TxtBarcode.Text).Length > 0 AndAlso Mid(TxtBarcode.Text, 1, 1) = "." Then
            ' ".12345" has every "." removed, not just the first, and "12345" is looked up. The
            ' box is cleared after the lookup whether or not the card was found.
            TxtBarcode.Text = Replace(TxtBarcode.Text, ".", "")
            GetWeldaLioInfo(TxtBarcode.Text)
            TxtBarcode.Text = String.Empty

        ElseIf e.KeyCode = Keys.Enter AndAlso Trim(TxtBarcode.Text).Length > 2 AndAlso Mid(TxtBarcode.Text, 1, 2) = "R-" AndAlso (pwd_UserCanDecreaseSalesRate = "Y" OrElse (MyDtDisDGV.Rows.Count > 0 AndAlso MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("rate") < Val(Split(TxtBarcode.Text, "-")(1)))) Then
            ' Change Rate code here
            Try
                ' "R-120" sets the last row's rate to 120. The branch is taken only if the user
                ' may decrease rates or the new value is above the last row's current rate: with a
                ' rate of 100, "R-120" qualifies and "R-80" does not. Zero or negative values
                ' change nothing, and any exception is swallowed with the text left in the box.
                If Val(Split(TxtBarcode.Text, "-")(1)) > 0 Then
                    MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("rate") = Val(Split(TxtBarcode.Text, "-")(1))
                    TxtBarcode.Text = String.Empty
                    Bill_Calculations()
                    UpdateDGV()
                    Update_Netamounts()
                    TxtBarcode.Focus()
                End If
            Catch ex As Exception
            End Try

        ElseIf e.KeyCode = Keys.Enter AndAlso pwd_UserCanDecreaseDiscount = "Y" AndAlso Trim(TxtBarcode.Text).Length > 0 AndAlso InStr(TxtBarcode.Text, "D-") > 0 AndAlso Mid(TxtBarcode.Text, 1, 2) <> "D-" Then
            'Change Item wise Discount
            Try
                ' "3D-10" sets disc1 to 10 on rows whose misc1 is 3. It needs discount permission
                ' and text that does not start with "D-". The count check treats the prefix as a
                ' line number no larger than the row count. If GetWeldaLio_ItemWiseDiscount
                ' returns True, this branch neither clears the box nor recalculates.
                If Val(Split(TxtBarcode.Text, "D-")(1)) > 0 AndAlso MyDtDisDGV.Rows.Count >= Val(Split(TxtBarcode.Text, "D-")(0)) Then
                    Dim pd As DataRow() = MyDtDisDGV.Select("misc1=" & Split(TxtBarcode.Text, "D-")(0), "")
                    For i As Integer = 0 To pd.Length - 1
                        pd(i)("disc1") = Val(Split(TxtBarcode.Text, "D-")(1))
                    Next

                    Dim isWeldaLio As Boolean = GetWeldaLio_ItemWiseDiscount(Split(TxtBarcode.Text, "D-")(0))

                    If isWeldaLio = False Then
                        TxtBarcode.Text = String.Empty
                        Bill_Calculations()
                        UpdateDGV()
                        Update_Netamounts()
                    End If
                    TxtBarcode.Focus()
                End If
            Catch ex As Exception
            End Try

        ElseIf e.KeyCode = Keys.Enter AndAlso pwd_UserCanDecreaseDiscount = "Y" AndAlso Trim(TxtBarcode.Text).Length > 0 AndAlso InStr(TxtBarcode.Text, "ALL-") > 0 AndAlso Mid(TxtBarcode.Text, 1, 4) = "ALL-" Then
            ' All Item wise Discount
            Try
                ' "ALL-5" writes 5 into disc1 on every row. A zero or negative value leaves the
                ' rows and text unchanged.
                If Val(Split(TxtBarcode.Text, "ALL-")(1)) > 0 AndAlso MyDtDisDGV.Rows.Count >= 0 Then
                    For Each rowsd As DataRow In MyDtDisDGV.Rows
                        rowsd("disc1") = Val(Split(TxtBarcode.Text, "ALL-")(1))
                    Next
                    TxtBarcode.Text = String.Empty
                    Bill_Calculations()
                    UpdateDGV()
                    Update_Netamounts()
                    TxtBarcode.Focus()
                End If
            Catch ex As Exception
            End Try

        ElseIf e.KeyCode = Keys.Enter AndAlso Trim(TxtBarcode.Text).Length > 0 AndAlso InStr(TxtBarcode.Text, "-") > 0 AndAlso Mid(TxtBarcode.Text, 1, 1) <> "-" Then
            ' Change Qty 
            Try
                ' "3-2" sets qty to 2 on rows whose misc1 is 3, with the same line-number bound as
                ' the discount branch. The same True result from GetWeldaLio_ItemWiseDiscount
                ' suppresses clearing and recalculation.
                If Val(Split(TxtBarcode.Text, "-")(1)) > 0 AndAlso MyDtDisDGV.Rows.Count >= Val(Split(TxtBarcode.Text, "-")(0)) Then
                    Dim pd As DataRow() = MyDtDisDGV.Select("misc1=" & Split(TxtBarcode.Text, "-")(0), "")
                    For i As Integer = 0 To pd.Length - 1
                        pd(i)("qty") = Val(Split(TxtBarcode.Text, "-")(1))
                    Next
                    Dim isWeldaLio As Boolean = GetWeldaLio_ItemWiseDiscount(Split(TxtBarcode.Text, "-")(0))

                    If isWeldaLio = False Then
                        TxtBarcode.Text = String.Empty
                        Bill_Calculations()
                        UpdateDGV()
                        Update_Netamounts()
                    End If
                    TxtBarcode.Focus()
                End If
            Catch ex As Exception
            End Try

        ElseIf pwd_LessThan99AsChangeQty = "Y" AndAlso e.KeyCode = Keys.Enter AndAlso Trim(TxtBarcode.Text).Length > 0 AndAlso Trim(TxtBarcode.Text).Length <= 2 AndAlso Val(TxtBarcode.Text) > 0 AndAlso Val(TxtBarcode.Text) <= 99 Then
            ' With pwd_LessThan99AsChangeQty set to "Y", a bare number of one or two characters
            ' from 1 to 99 is a quantity, not a barcode. For example, "5" sets qty 5 on the last
            ' row, but only when that row's misc1 is positive. The box is cleared either way, and
            ' the card check gets 0 instead of a line number.
            If MyDtDisDGV.Rows.Count > 0 AndAlso Val(MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("misc1")) > 0 Then
                MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("qty") = Val(TxtBarcode.Text)
            End If
            TxtBarcode.Text = String.Empty

            Dim isWeldaLio As Boolean = GetWeldaLio_ItemWiseDiscount(0)

            If isWeldaLio = False Then
                Bill_Calculations()
                UpdateDGV()
                Update_Netamounts()
            End If
            TxtBarcode.Focus()
        ElseIf pwd_LessThan99AsChangeQty = "Y" AndAlso e.KeyCode = Keys.Enter AndAlso Trim(TxtBarcode.Text).Length > 0 AndAlso Trim(TxtBarcode.Text).Length <= 6 AndAlso Val(TxtBarcode.Text) > 0 AndAlso Val(TxtBarcode.Text) <= 99 AndAlso InStr(TxtBarcode.Text, ".") > 0 Then
            If MyDtDisDGV.Rows.Count > 0 AndAlso Val(MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("misc1")) > 0 Then
                MyDtDisDGV.Rows(MyDtDisDGV.Rows.Count - 1)("qty") = Val(TxtBarcode.Text)
            End If
            TxtBarcode.Text = String.Empty
            Dim isWeldaLio As Boolean = GetWeldaLio_ItemWiseDiscount(0)

            If isWeldaLio = False Then
                Bill_Calculations()
                UpdateDGV()
                Update_Netamounts()
            End If
            TxtBarcode.Focus()

        ElseIf e.KeyCode = Keys.Enter AndAlso Mid(TxtBarcode.Text, 1, 1) = "-" AndAlso Trim(TxtBarcode.Text).Length > 1 AndAlso DGVFind.Visible AndAlso DGVFind.Rows.Count > 0 Then
            ' With the lookup grid showing results, Enter on "-text" adds the grid's first row,
            ' which is the first match by billname. Its code goes in the third argument, while
            ' scanned text goes in the first.
            myItemFindCode = DGVFind.Rows(0).Cells("code").Value
            Sales_updatetemplist("", 0, myItemFindCode)

            ' When stp_askbatch is anything other than "N", the card discount step is skipped and
            ' totals are recalculated directly.
            If stp_askbatch = "N" Then
                Dim isWeldaLio As Boolean = GetWeldaLio_ItemWiseDiscount(0)

                If isWeldaLio = False Then
                    Bill_Calculations()
                    UpdateDGV()
                    Update_Netamounts()
                End If
            Else
                Bill_Calculations()
                UpdateDGV()
                Update_Netamounts()
            End If

        ElseIf e.KeyCode = Keys.Enter AndAlso Trim(TxtBarcode.Text).Length > 0 Then
            ' Any other non-empty text is passed to Sales_updatetemplist as a barcode, with zeros
            ' for the other two arguments.
            Sales_updatetemplist(TxtBarcode.Text, 0, 0)

            Dim isWeldaLio As Boolean = GetWeldaLio_ItemWiseDiscount(0)

            If isWeldaLio = False Then
                Bill_Calculations()
                UpdateDGV()
                Update_Netamounts()
            End If


        ElseIf e.KeyCode = Keys.Enter AndAlso Trim(TxtBarcode.Text).Length = 0 And MyDtDisDGV.Rows.Count > 0 AndAlso (stp_CustomerMobileInPOSBilling = "M" Or stp_CustomerMobileInPOSBilling = "A") Then
            '''Panel unhide here

            PanelMobileNo.Left = (Me.Width - PanelMobileNo.Width) / 2
            ' Enter on an empty box with rows in the bill either asks for a mobile number or
            ' saves. When stp_CustomerMobileInPOSBilling is "M" or "A", the mobile panel is
            ' centred and shown. Otherwise the next branch saves the bill directly.
            PanelMobileNo.Top = (Me.Height - PanelMobileNo.Height) / 2

            PanelMobileNo.Visible = True
            TxtCustMobileNo.Text = String.Empty
            TxtCustMobileNo.Focus()
        ElseIf e.KeyCode = Keys.Enter AndAlso Trim(TxtBarcode.Text).Length = 0 And MyDtDisDGV.Rows.Count > 0 Then
            SaveBill_PictureBox_Click(SaveBill_PictureBox, New System.EventArgs())

        ElseIf e.KeyCode = Keys.Down AndAlso DGVFind.Visible AndAlso DGVFind.Rows.Count > 0 Then
            ' Down moves into the lookup grid and selects row 0. The current cell is set on
            ' billname because the code column is hidden, and a hidden cell cannot be made
            ' current.
            DGVFind.Focus()
            DGVFind.Rows(0).Selected = True
            DGVFind.CurrentCell = DGVFind.Rows(0).Cells("billname")
        ElseIf e.KeyCode = Keys.F5 Then
            PbRefresh_Click(PbRefresh, New System.EventArgs())
        ElseIf e.KeyCode = Keys.F12 Then
            ' F12 disables this form while CalcForm is open. meLoadForm and meLoadObj tell the
            ' calculator which form and control it was opened from.
            Me.Enabled = False
            CalcForm.meLoadForm = Me
            CalcForm.meLoadObj = TxtBarcode
            CalcForm.Show()
            CalcForm.Activate()

        End If

    End Sub
    'TxtBarcode.TextChanged


    Private Sub TxtBarcode_TextChanged(sender As Object, e As EventArgs) Handles TxtBarcode.TextChanged
        'Select the item here 
        If Mid(TxtBarcode.Text, 1, 1) = "-" AndAlso TxtBarcode.TextLength > 1 Then
            ' The text after the leading "-" becomes a DataView RowFilter. Single quotes are
            ' doubled so the text stays inside the filter's string literals.
            Dim mItem As String = Replace(Mid(TxtBarcode.Text, 2, Len(TxtBarcode.Text)), "'", "''")

            Dim stDesign As String = String.Empty
            If InStr(mItem, " ") > 0 Then
                Try
                    ' Several words are combined with AND. Each word has "*" and "%" wrapped in
                    ' brackets so LIKE treats them as literal characters. Only billname is
                    ' searched, in the case as typed. For "-red wine" the filter is (billname like
                    ' '%red%') and (billname like '% wine%' or billname like '%wine%').
                    Dim myStrAry() As String = Split(Replace(Replace(mItem, "*", "[*]"), "%", "[%]"), " ")
                    Dim xx As Integer = myStrAry.Length
                    For i As Integer = 0 To xx
                        If i = 0 Then

                            stDesign = stDesign & " (billname like '%" & myStrAry(i) & "%') "

                        Else
                            stDesign = stDesign & " and (billname like '% " & myStrAry(i) & "%' or billname like '%" & myStrAry(i) & "%') "
                        End If
                    Next
                Catch ex As Exception

                End Try
            Else
                ' A single word is upper-cased and matched against either billname or product.
                stDesign = " (billname like '%" & UCase(Replace(Replace(mItem, "*", "[*]"), "%", "[%]")) & "%' OR product like '%" & UCase(Replace(Replace(mItem, "*", "[*]"), "%", "[%]")) & "%') "
            End If

            ' Rows of itemDtFind are filtered and sorted by billname, which makes row 0 the match
            ' used by Enter and Down.
            Dim DV As New DataView(itemDtFind, stDesign, "billname", DataViewRowState.CurrentRows)
            If DV.Count > 0 Then
                DGVFind.DataSource = DV
                DGVFind.Columns("code").Visible = False
                DGVFind.Columns("gcode").Visible = False
                DGVFind.Columns("product").Visible = False

                DGVFind.Columns("packing").Width = 50

                DGVFind.Columns("billname").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                DGVFind.Columns("billname").DefaultCellStyle.WrapMode = DataGridViewTriState.True
                DGVFind.Visible = True
            Else
                ' When nothing matches, a grid that still holds earlier results stays visible. It
                ' is hidden only when it has no rows.
                If DGVFind.Rows.Count = 0 Then
                    DGVFind.Visible = False
                    TxtBarcode.Focus()
                End If
            End If
        Else
            ' Text that does not start with "-", or is only "-", hides the grid and returns focus
            ' to the box.
            DGVFind.Visible = False
            TxtBarcode.Focus()
        End If

    End Sub
    'PbRefresh.Click 
    Private Sub PbRefresh_Click(sender As Object, e As EventArgs) Handles PbRefresh.Click
        ' The box is disabled and the progress panel shown before a new BackgroundWorker runs
        ' BgwLoadData_DoWork off the UI thread. Its RunWorkerCompleted handler is raised back on
        ' the UI thread.
        TxtBarcode.Enabled = False
        PanelProgress.Visible = True
        PanelProgress.BringToFront()
        Dim BgwLoadData As New BackgroundWorker
        AddHandler BgwLoadData.DoWork, AddressOf BgwLoadData_DoWork
        AddHandler BgwLoadData.RunWorkerCompleted, AddressOf BgwLoadData_RunWorkerCompleted
        BgwLoadData.RunWorkerAsync()
    End Sub

    Private Sub GetWeldaLioInfo(ByVal cardno As String)
        ' The request serializes to {"custinfo":{"loginid":…,"cardno":…}}, with loginid taken from
        ' CuInfo.licNo.
        Dim CardInfo = New With {.custinfo = New With {.loginid = CuInfo.licNo, .cardno = cardno}}
        Dim jss As New JavaScriptSerializer()
        Dim CardJson As String = jss.Serialize(CardInfo)

        Dim mConnection As New myWebService.appLoginSer1
        ' The web call is synchronous, so the form does not respond until the service replies.
        Dim DsCardInfo As DataSet = mConnection.Get_WeldaLioCustomerInfo(CardJson)

        ' A "Not found" reply clears the card state and labels just as the "." command does, then
        ' shows a message. A reply with no rows at all leaves the current card state and rows
        ' unchanged.
        If DsCardInfo.Tables(0).Rows.Count > 0 AndAlso DsCardInfo.Tables(0).Rows(0).Item("cname") = "Not found" Then

            isWeldaLioInvoice = False
            isWeldaLioCardValid = False
            WeldaLioCardNo = String.Empty
            WeldaLioDiscount = 0
            WeldaLioDiscountScotch = 0
            CustomerName_Label.Text = String.Empty
            CustomerAdd_Label.Text = String.Empty
            CustomerMobile_Label.Text = String.Empty
            CustomerEmail_Label.Text = String.Empty
            MsgBox("Not Found")

            Exit Sub

        End If

        If DsCardInfo.Tables(0).Rows.Count > 0 Then
            Dim row As DataRow = DsCardInfo.Tables(0).Rows(0)
            CustomerName_Label.Text = row.Item("cname")
            CustomerAdd_Label.Text = row.Item("cadd")
            CustomerMobile_Label.Text = row.Item("cmobile")
            CustomerEmail_Label.Text = row.Item("cemail")

            ' Both values act as percentages of rate in the "Y" discount mode below, and are
            ' stored as disc1 directly in the "N" mode.
            WeldaLioDiscount = row.Item("cdis")
            WeldaLioDiscountScotch = row.Item("disScotch")
            ' The card is applied and discounts are set whatever the cardstatus is. The status is
            ' only kept in isWeldaLioCardValid.
            isWeldaLioInvoice = True
            If row.Item("cardstatus") = "Y" Then
                isWeldaLioCardValid = True
            Else
                isWeldaLioCardValid = False
            End If
            WeldaLioCardNo = cardno
            ' check existing item for discount 
            ' compare it with scotch discount 
            ' else compare with normal discount

            If MyDtDisDGV.Rows.Count > 0 Then
                For Each row1 As DataRow In MyDtDisDGV.Rows
                    ' In mode "Y" the discount is stored as an amount in svdis. For example, rate
                    ' 250 with a scotch percent of 10 gives 25.00. SCOTCH rows use the scotch
                    ' percent when it is positive and the general one otherwise. Mode "N" writes
                    ' the chosen percent into disc1. Each mode leaves the other column as it was,
                    ' and when both percents are zero or the mode is neither, both columns are
                    ' zeroed.
                    If (WeldaLioDiscountScotch > 0 Or WeldaLioDiscount > 0) AndAlso stp_WeldaLioDiscountType = "Y" Then
                        If row1("categName") = "SCOTCH" Then
                            If WeldaLioDiscountScotch > 0 Then
                                row1("svdis") = Math.Round((row1("rate") * WeldaLioDiscountScotch) / 100, 2)
                            Else
                                row1("svdis") = Math.Round((row1("rate") * WeldaLioDiscount) / 100, 2)
                            End If
                        Else
                            row1("svdis") = Math.Round((row1("rate") * WeldaLioDiscount) / 100, 2)
                        End If

                    ElseIf (WeldaLioDiscountScotch > 0 Or WeldaLioDiscount > 0) AndAlso stp_WeldaLioDiscountType = "N" Then
                        If row1("categName") = "SCOTCH" Then
                            If WeldaLioDiscountScotch > 0 Then
                                row1("disc1") = WeldaLioDiscountScotch
                            Else
                                row1("disc1") = WeldaLioDiscount
                            End If
                        Else
                            row1("disc1") = WeldaLioDiscount
                        End If
                    Else
                        row1("disc1") = 0
                        row1("svdis") = 0
                    End If
                Next
                Bill_Calculations()
                UpdateDGV()
                Update_Netamounts()
            End If
            TxtBarcode.Focus()

            ' Me.Refresh repaints at once, so the new labels and grid show before the handler
            ' returns.
            Me.Refresh()
        End If
    End Sub

End Class
