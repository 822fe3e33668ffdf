' Lays out and resets the voucher entry form for the book named in meVoucherBook, and is meant to
' run before entry begins. It first clears the working tables, then maps the book name to its book
' code, type code, default Dr/Cr side and color. It then sizes and stacks the panels against the
' form width and height, and issues a voucher number and unique id for a new voucher. Finally it
' fills the book picker, sets the entry date, hides the editors and pop-up panels, and hands off
' to Align_Buttons. Any exception in either stage is shown in a message box, and the routine stops
' there.
Imports System.Data.SqlClient
Imports WelsaVel.AI
Imports System.ComponentModel
Imports Google.Apis.Gmail.v1.Data
Imports MimeKit.Utils
Imports System.Data.Common
Imports System

Partial Class VoucherEntryForm
    Public Sub align()

        ' The outer Try covers the table resets and book mapping. The inner Try at the layout
        ' stage has its own catch, so a layout failure reports and ends the routine without
        ' reaching the outer handler.
        Try
            meNarrType = "SINLGE"

            ' Only the rows are removed, so the tables keep their columns for the next entry. A
            ' table that is Nothing or already empty is skipped.
            If mydt IsNot Nothing Then
                If mydt.Rows.Count > 0 Then
                    mydt.Rows.Clear()
                End If
            End If

            If dtOut IsNot Nothing Then
                If dtOut.Rows.Count > 0 Then
                    dtOut.Rows.Clear()
                End If
            End If
            di = 0
            ' Turns the one-letter VoucherBlockDay setting into a day name: S, M, T, W, H, F and R
            ' give Sunday to Saturday, with H for Thursday and R for Saturday. Any other value
            ' gives an empty string. Because IIf evaluates every argument, all seven comparisons
            ' run each time.
            myVoucherBlockDay = IIf(Setting.VoucherBlockDay = "S", "SUNDAY", IIf(Setting.VoucherBlockDay = "M", "MONDAY", IIf(Setting.VoucherBlockDay = "T", "TUESDAY", IIf(Setting.VoucherBlockDay = "W", "WEDNESDAY", IIf(Setting.VoucherBlockDay = "H", "THURSDAY", IIf(Setting.VoucherBlockDay = "F", "FRIDAY", IIf(Setting.VoucherBlockDay = "R", "SATURDAY", "")))))))

            ' Each branch sets myBook, myType, the default side shown in txtCD and a color call.
            ' Several books share a code, for example JOURNAL, FEES, TDS JOURNAL and INTEREST
            ' JOURNAL all use "J" and differ only in myType. A book name with no branch leaves
            ' myBook, myType and txtCD as they were.
            If meVoucherBook = "RECEIPT" Then
                myBook = "R"
                myType = " C"
                txtCD.Text = "Cr"
                Load_Color_From_ColorMenu(ColorMenu.Window1)
            ElseIf meVoucherBook = "PAYMENT" Then
                myBook = "P"
                myType = " G"
                txtCD.Text = "Dr"
                Load_Color_From_ColorMenu(ColorMenu.Window2)
            ElseIf meVoucherBook = "JOURNAL" Then
                myBook = "J"
                myType = " Z"
                txtCD.Text = "Cr"
                Load_Color_From_ColorMenu(ColorMenu.Window3)
            ElseIf meVoucherBook = "FEES" Then
                myBook = "J"
                myType = " B"
                txtCD.Text = "Cr"
                Load_Color_From_ColorMenu(ColorMenu.Window4)
            ElseIf meVoucherBook = "SALES" Then
                myBook = "S"
                myType = " A"
                txtCD.Text = "Dr"
                Load_Color_From_ColorMenu(ColorMenu.Window1)
            ElseIf meVoucherBook = "PURCHASE" Then
                myBook = "A"
                myType = " E"
                txtCD.Text = "Cr"
                Load_Color_From_ColorMenu(ColorMenu.Window1)
            ElseIf meVoucherBook = "CONTRA" Then
                myBook = "C"
                myType = " D"
                txtCD.Text = "Dr"
                Load_Color_From_ColorMenu(ColorMenu.Window1)
            ElseIf meVoucherBook = "DEBIT NOTE" Then
                myBook = "D"
                myType = " B"
                txtCD.Text = "Dr"
                Load_Color_From_ColorMenu(ColorMenu.Window1)
            ElseIf meVoucherBook = "CREDIT NOTE" Then
                myBook = "E"
                myType = " F"
                txtCD.Text = "Cr"
                Load_Color_From_ColorMenu(ColorMenu.Window1)
            ElseIf meVoucherBook = "TDS JOURNAL" Then
                myBook = "J"
                myType = "YZ"
                txtCD.Text = "Dr"
                Load_Color_From_ColorMenu(ColorMenu.Window1)

            ElseIf meVoucherBook = "INTEREST JOURNAL" Then
                myBook = "J"
                myType = "Y"
                txtCD.Text = "Dr"
                Load_Color_From_ColorMenu(ColorMenu.Window1)

            ElseIf meVoucherBook = "INPUT GST" Then
                myBook = "I"
                myType = "K"
                txtCD.Text = "Cr"
                Load_Color_From_ColorMenu(ColorMenu.Window1)

            ElseIf meVoucherBook = "OUTPUT GST" Then
                myBook = "O"
                myType = "K"
                txtCD.Text = "Dr"
                Load_Color_From_ColorMenu(ColorMenu.Window1)

            ElseIf meVoucherBook = "DEBIT NOTE SALES" Then
                myBook = "DS"
                myType = " S"
                txtCD.Text = "Dr"
                Load_Color_From_ColorMenu(ColorMenu.Window1)

            ElseIf meVoucherBook = "DEBIT NOTE PURCHASE" Then
                myBook = "DP"
                myType = " P"
                txtCD.Text = "Dr"
                Load_Color_From_ColorMenu(ColorMenu.Window1)

            ElseIf meVoucherBook = "CREDIT NOTE SALES" Then
                myBook = "CS"
                myType = " S"
                txtCD.Text = "Cr"
                Load_Color_From_ColorMenu(ColorMenu.Window1)

            ElseIf meVoucherBook = "CREDIT NOTE PURCHASE" Then
                myBook = "CP"
                myType = " P"
                txtCD.Text = "Cr"
                Load_Color_From_ColorMenu(ColorMenu.Window1)

            ElseIf meVoucherBook = "GST REVERSE CHARGE" Then
                myBook = "RC"
                myType = "Y"
                txtCD.Text = "Dr"
                Load_Color_From_ColorMenu(ColorMenu.Window1)
            ElseIf meVoucherBook = "GST REVERSAL" Then
                myBook = "RV"
                myType = "Y"
                txtCD.Text = "Dr"
                Load_Color_From_ColorMenu(ColorMenu.Window1)

            End If

            ' These reads come after the book branch's color load call. The Mybase colors then
            ' drive every control painted below.
            ColorMybaseBack = ColorFormBack
            ColorMybaseFore = ColorTextFore
            ColorMybaseSelectedBack = ColorSelectedBack
            ColorMybaseSelectedFore = ColorSelectedFore
            ColorMybaseSelectedForeDGV = ColorSelectedForeDGV

            ' A user right of "N" locks the date and number boxes. The date box's ReadOnly is set
            ' again further down from BackDateBillingAllowed, and that later assignment decides
            ' its final state.
            If UserPower.AccountsMenu.VoucherDateEdit = "N" Then
                txtDate.ReadOnly = True
            End If
            If UserPower.AccountsMenu.VoucherNumberEdit = "N" Then
                txtVchNo.ReadOnly = True
            End If
            Try
                Me.Left = 0
                Me.Top = 0
                ' Height takes mainheight minus one when mainheight is 654 or less, otherwise
                ' mainheight2. For example, a mainheight of 600 gives 599.
                Me.Height = IIf(mainheight <= 654, mainheight - 1, mainheight2)
                Me.Width = mainwidth

                Me.BackColor = ColorMybaseBack

                FormatDataGridView(DGV, StyleGrid.Regular, ColorMybaseBack, "Courier New", ColorMybaseFore, ColorMybaseSelectedBack, ColorMybaseSelectedFore, 4)
                ' Alternate grid rows are drawn 10 units darker per channel than the base back
                ' color. A back color of (200, 220, 240) gives (190, 210, 230).
                DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(ColorMybaseBack.R - 10, ColorMybaseBack.G - 10, ColorMybaseBack.B - 10))
                If meNewModify = "modify" Then
                    DGV.DefaultCellStyle.SelectionBackColor = Me.BackColor
                Else
                    DGV.DefaultCellStyle.SelectionBackColor = ColorSelectedBack
                End If
                DGV.DefaultCellStyle.SelectionBackColor = ColorMybaseBack
                DGV.DefaultCellStyle.SelectionForeColor = ColorMybaseFore

                txtDate.BackColor = ColorMybaseBack
                txtVchType.BackColor = ColorMybaseBack
                txtVchNo.BackColor = ColorMybaseBack
                txtCD.BackColor = ColorMybaseBack
                txtParty.BackColor = ColorMybaseBack
                txtDebit.BackColor = ColorMybaseBack
                txtCredit.BackColor = ColorMybaseBack
                txtRemark1.BackColor = ColorMybaseBack
                txtRemark2.BackColor = ColorMybaseBack

                txtDate.ForeColor = ColorMybaseFore
                txtVchType.ForeColor = ColorMybaseFore
                txtVchNo.ForeColor = ColorMybaseFore
                txtCD.ForeColor = ColorMybaseFore
                txtParty.ForeColor = ColorMybaseFore
                txtDebit.ForeColor = ColorMybaseFore
                txtCredit.ForeColor = ColorMybaseFore
                txtRemark1.ForeColor = ColorMybaseFore
                txtRemark2.ForeColor = ColorMybaseFore

                ' Totals are blanked and the amount boxes start at 0.00, so each book switch
                ' begins with nothing entered.
                lblTotalDr.Text = ""
                lblTotalCr.Text = ""
                txtDebit.Text = "0.00"
                txtCredit.Text = "0.00"
                lblBalance.Text = ""

                ' The entry editors start level with the grid top. txtDebit, txtCredit and
                ' txtParty are moved again to a fixed 230 further down.
                txtCD.Top = DGV.Top
                txtDebit.Top = DGV.Top
                txtCredit.Top = DGV.Top
                txtParty.Top = DGV.Top
                lblBalance.Top = DGV.Top

                lblTitle.Left = 0
                lblTitle.Top = 0
                lblTitle.Width = Me.Width + 10

                panelCompany.Left = 0
                panelCompany.Top = lblTitle.Height
                panelCompany.Width = Me.Width

                panelCompany.Visible = False

                ' The company name starts a third of the way across and runs to the right edge. A
                ' 1000-pixel form gives Left 333 and Width 667.
                lblCompName.Left = CInt(Me.Width / 3)
                lblCompName.Width = Me.Width - lblCompName.Left
                lblCompName.Text = compname
                lblCompAdd.Left = 0
                lblCompAdd.Width = Me.Width
                lblCompAdd.Text = companyadd + companyAdd1 + companyAdd2
                lblCompFine.Left = 0
                lblCompFine.Width = Me.Width
                ' Shows the financial year bounds in dd-MM-yyyy form after the "From :" and "To :"
                ' labels.
                lblCompFine.Text = "From : " + Format(financialyearfrom, "dd-MM-yyyy") + " To : " + Format(financialyearto, "dd-MM-yyyy")


                panelTop.BackColor = ColorMybaseBack
                panelTop.Left = -2
                panelTop.Top = lblTitle.Height
                panelTop.Width = Me.Width + 5

                ' Date and voucher number labels sit at the left with their boxes directly after
                ' them. The type and day boxes are right-aligned 10 pixels in, each with its
                ' caption just to its left.
                lblDate.Left = 5
                txtDate.Left = lblDate.Left + lblDate.Width
                lblVchNo.Left = 5
                txtVchNo.Left = lblVchNo.Left + lblVchNo.Width
                txtVchType.Left = Me.Width - txtVchType.Width - 10
                lblVchTypeHed.Left = txtVchType.Left - lblVchTypeHed.Width
                lblEntryDay.Left = Me.Width - lblEntryDay.Width - 10
                lblFor.Left = lblEntryDay.Left - lblFor.Width

                panelHeader.BackColor = ColorMybaseBack
                panelHeader.Left = -2
                panelHeader.Top = panelTop.Top + panelTop.Height - 1
                panelHeader.Width = Me.Width + 5
                ' The column headings are laid right to left: Credit at the edge, then Debit, then
                ' Balance. Particulars fills whatever width is left, starting at 15.
                lblCredit.Left = Me.Width - lblCredit.Width - 2
                lblDebit.Left = lblCredit.Left - lblDebit.Width
                lblBalanceHed.Left = lblDebit.Left - lblBalanceHed.Width

                lblPartiCulars.Left = 15
                lblPartiCulars.Width = lblBalanceHed.Left - lblPartiCulars.Left

                ' Adding panelHeader.Left (-2) turns a Left inside the header into a form
                ' position, so the debit and credit column panels line up under their headings.
                panelCredit.Left = lblCredit.Left + panelHeader.Left
                panelCredit.Top = panelHeader.Top
                panelDebit.Left = lblDebit.Left + panelHeader.Left
                panelDebit.Top = panelHeader.Top

                panelFooter.BackColor = ColorMybaseBack
                panelFooter.Left = -2
                ' Footer and button panels share the bottom edge. The remark panel sits directly
                ' above them, overlapping by one pixel.
                panelFooter.Top = Me.Height - panelFooter.Height
                panelFooter.Width = Me.Width + 5

                lblFooter.Width = Me.Width

                panelButtons.BackColor = ColorMybaseBack
                panelButtons.Top = panelFooter.Top
                panelButtons.Left = -2
                panelButtons.Width = Me.Width + 5


                panelRemark.BackColor = ColorMybaseBack
                panelRemark.Left = -2
                panelRemark.Top = panelFooter.Top - panelRemark.Height + 1
                panelRemark.Width = Me.Width + 5


                lblTotalCr.Left = Me.Width - lblTotalCr.Width - 2
                lblTotalDr.Left = lblTotalCr.Left - lblTotalDr.Width - 2


                txtRemark1.Width = Me.Width - 20
                txtRemark2.Width = Me.Width - 20


                ' The debit and credit column panels stretch from the header down to the top of
                ' the remark panel, so their height follows the form height.
                panelDebit.Height = panelRemark.Top - panelDebit.Top
                panelCredit.Height = panelRemark.Top - panelCredit.Top

                txtCD.Left = 19
                txtParty.Left = txtCD.Left + txtCD.Width + 11
                txtCredit.Left = lblCredit.Left
                txtDebit.Left = lblDebit.Left
                lblBalance.Left = lblBalanceHed.Left
                ' The party box fills the gap between the Cr/Dr box and the balance column.
                txtParty.Width = lblBalance.Left - txtParty.Left


                ' A new voucher gets a number from GetVoucherNo and a fresh random unique id. A
                ' voucher being modified keeps its existing number and id.
                If meNewModify = "new" Then
                    myVoucherNo = GetVoucherNo()
                    GetUniqueId = New UniqueRandomString
                    myUniqueId = GetUniqueId.Generate
                    ' For receipt, payment and journal code books, an ask setting of "N" or "Y"
                    ' empties vchno here. That includes FEES, TDS JOURNAL and INTEREST JOURNAL,
                    ' which map to "J". Other books take the next number, or the carried-over
                    ' myVchContinue.
                    If (myBook = "R" And (Setting.AccVchAskReceipt = "N" Or Setting.AccVchAskReceipt = "Y")) Or
                       (myBook = "P" And (Setting.AccVchAskPayment = "N" Or Setting.AccVchAskPayment = "Y")) Or
                       (myBook = "J" And (Setting.AccVchAskJournal = "N" Or Setting.AccVchAskJournal = "Y")) Then
                        vchno = String.Empty
                    Else
                        ' A new number is fetched only when no continued number is pending and
                        ' AccVchAsk is not "N". If the fetch throws, the error is dropped and
                        ' vchno and the box keep their earlier values.
                        If myVchContinue = String.Empty And Setting.AccVchAsk <> "N" Then
                            Try
                                vchno = getNew_VoucherEntryNo(myBook, myType, "")
                                txtVchNo.Text = vchno
                            Catch ex As Exception

                            End Try
                        Else
                            vchno = myVchContinue
                            txtVchNo.Text = vchno
                        End If
                    End If
                End If

                ' Running totals and the row index restart at zero for the new layout. di was also
                ' zeroed before the book mapping.
                ctot = 0
                dtot = 0
                di = 0

                ' The book picker panel hangs just below the type box near the right edge and
                ' stays hidden until opened.
                panelVchType.Left = Me.Width - panelVchType.Width - 30
                panelVchType.Top = panelTop.Top + txtVchType.Top + txtVchType.Height
                panelVchType.Visible = False

                ' Clearing the columns first means each call rebuilds a single "typ" column
                ' instead of adding another one.
                DGV_Type.Columns.Clear()

                DGV_Type.Columns.Add("typ", "")
                DGV_Type.Columns("typ").Visible = True
                DGV_Type.Columns("typ").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                DGV_Type.Columns("typ").Width = DGV_Type.Width
                DGV_Type.RowTemplate.Height = 28
                FormatDataGridView(DGV_Type, StyleGrid.Bold, panelVchType.BackColor, "Courier New", Color.Blue, Color.DarkBlue, Color.White, 7)
                DGV_Type.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(panelVchType.BackColor.R + 10, panelVchType.BackColor.G + 10, panelVchType.BackColor.B + 10))


                ' The list holds the same 19 book names as the branches above, though in a
                ' different order. A name added here without a matching branch would leave myBook
                ' and myType unchanged when chosen.
                DGV_Type.Rows.Add()
                DGV_Type.Rows(DGV_Type.Rows.Count - 1).Cells("typ").Value = "RECEIPT"
                DGV_Type.Rows.Add()
                DGV_Type.Rows(DGV_Type.Rows.Count - 1).Cells("typ").Value = "PAYMENT"
                DGV_Type.Rows.Add()
                DGV_Type.Rows(DGV_Type.Rows.Count - 1).Cells("typ").Value = "JOURNAL"
                DGV_Type.Rows.Add()
                DGV_Type.Rows(DGV_Type.Rows.Count - 1).Cells("typ").Value = "CONTRA"
                DGV_Type.Rows.Add()
                DGV_Type.Rows(DGV_Type.Rows.Count - 1).Cells("typ").Value = "FEES"
                DGV_Type.Rows.Add()
                DGV_Type.Rows(DGV_Type.Rows.Count - 1).Cells("typ").Value = "SALES"
                DGV_Type.Rows.Add()
                DGV_Type.Rows(DGV_Type.Rows.Count - 1).Cells("typ").Value = "PURCHASE"
                DGV_Type.Rows.Add()
                DGV_Type.Rows(DGV_Type.Rows.Count - 1).Cells("typ").Value = "DEBIT NOTE"
                DGV_Type.Rows.Add()
                DGV_Type.Rows(DGV_Type.Rows.Count - 1).Cells("typ").Value = "CREDIT NOTE"
                DGV_Type.Rows.Add()
                DGV_Type.Rows(DGV_Type.Rows.Count - 1).Cells("typ").Value = "TDS JOURNAL"
                DGV_Type.Rows.Add()
                DGV_Type.Rows(DGV_Type.Rows.Count - 1).Cells("typ").Value = "INTEREST JOURNAL"
                DGV_Type.Rows.Add()
                DGV_Type.Rows(DGV_Type.Rows.Count - 1).Cells("typ").Value = "INPUT GST"
                DGV_Type.Rows.Add()
                DGV_Type.Rows(DGV_Type.Rows.Count - 1).Cells("typ").Value = "OUTPUT GST"
                DGV_Type.Rows.Add()
                DGV_Type.Rows(DGV_Type.Rows.Count - 1).Cells("typ").Value = "DEBIT NOTE SALES"
                DGV_Type.Rows.Add()
                DGV_Type.Rows(DGV_Type.Rows.Count - 1).Cells("typ").Value = "DEBIT NOTE PURCHASE"
                DGV_Type.Rows.Add()
                DGV_Type.Rows(DGV_Type.Rows.Count - 1).Cells("typ").Value = "CREDIT NOTE SALES"
                DGV_Type.Rows.Add()
                DGV_Type.Rows(DGV_Type.Rows.Count - 1).Cells("typ").Value = "CREDIT NOTE PURCHASE"
                DGV_Type.Rows.Add()
                DGV_Type.Rows(DGV_Type.Rows.Count - 1).Cells("typ").Value = "GST REVERSE CHARGE"
                DGV_Type.Rows.Add()
                DGV_Type.Rows(DGV_Type.Rows.Count - 1).Cells("typ").Value = "GST REVERSAL"

                DGV_Type.Enabled = True
                ' txtVchType carries the book name that the title and print panel logic below
                ' compare against.
                txtVchType.Text = meVoucherBook

                ' A default DateTime means no date was carried over. The current date is then
                ' clamped into the financial year: a date after the year end shows the end date,
                ' and one before the start shows the start date.
                If myDateContinue = New DateTime Then
                    txtDate.Text = Format(IIf(Convert.ToDateTime(Get_DateTime("Date Only")) >= financialyearto, financialyearto, IIf(Convert.ToDateTime(Get_DateTime("Date Only")) <= financialyearfrom, financialyearfrom, Convert.ToDateTime(Get_DateTime("Date Only")))), "dd-MM-yyyy")
                Else
                    txtDate.Text = Format(myDateContinue, "dd-MM-yyyy")
                End If
                ' This assignment overrides the VoucherDateEdit lock above in both directions, so
                ' BackDateBillingAllowed alone decides whether the date can be typed.
                If UserPower.BackDateBillingAllowed = "N" Then
                    txtDate.ReadOnly = True
                Else
                    txtDate.ReadOnly = False
                End If

                ' The day label is computed by parsing the displayed date with DateCulture and
                ' naming its weekday, counting from Sunday.
                lblEntryDay.Text = WeekdayName(Weekday(Convert.ToDateTime(txtDate.Text, DateCulture), FirstDayOfWeek.Sunday), , FirstDayOfWeek.Sunday)


                ' Every entry editor is hidden until a row is being edited, and txtCD is shown
                ' again just below. Remarks survive only when the entry is being duplicated.
                txtDebit.Visible = False
                txtCredit.Visible = False
                lblBalance.Visible = False
                txtParty.Visible = False
                txtCD.Visible = False
                If meAsDuplicate = False Then
                    txtRemark1.Text = ""
                    txtRemark2.Text = ""
                End If
                txtParty.Text = ""
                txtCheque.Text = ""
                txtBankName.Text = String.Empty
                txtBankBranch.Text = String.Empty

                txtDebit.Top = 230
                txtCredit.Top = 230
                txtParty.Top = 230
                txtDebit.Height = 30
                txtCredit.Height = 30

                ' For a new voucher the title is "VOUCHER ENTRY " plus the book. When modifying, a
                ' title that lacks the book name gets " to " and the book appended, for example
                ' "VOUCHER MODIFY JOURNAL to PAYMENT". Otherwise the title is reset to "VOUCHER
                ' MODIFY " plus the book.
                If meNewModify = "new" Then
                    lblTitle.Text = "VOUCHER ENTRY " & txtVchType.Text
                ElseIf InStr(lblTitle.Text, txtVchType.Text) = 0 Then
                    lblTitle.Text = lblTitle.Text & " to " & txtVchType.Text
                Else
                    lblTitle.Text = "VOUCHER MODIFY " & txtVchType.Text
                End If

                txtCD.Visible = True

                ' Each confirm panel is centred and hidden. The division gives a Double that is
                ' rounded on assignment, so a 1000-wide form and a 301-wide panel give Left 350.
                panelSave.Left = (Me.Width - panelSave.Width) / 2
                panelSave.Top = (Me.Height - panelSave.Height) / 2
                panelSave.Visible = False


                panelExit.Left = (Me.Width - panelExit.Width) / 2
                panelExit.Top = (Me.Height - panelExit.Height) / 2
                panelExit.Visible = False

                panelDelete.Left = (Me.Width - panelDelete.Width) / 2
                panelDelete.Top = (Me.Height - panelDelete.Height) / 2
                panelDelete.Visible = False

                panelChq.Left = (Me.Width - panelChq.Width) / 2
                panelChq.Top = (Me.Height - panelChq.Height) / 2
                panelChq.Visible = False

                ' Hides the receipt print button by sliding each button one slot left and cutting
                ' the panel to btnPrintNo's old Left. The shift runs only while btnPrintVoucherYes
                ' is not yet on the receipt button's slot, and a receipt book slides the buttons
                ' back and restores the width.
                Static printWidth As Integer = panelPrint.Width
                If txtVchType.Text <> "RECEIPT" And btnPrintVoucherYes.Left <> btnPrintReceiptYes.Left Then
                    panelPrint.Width = btnPrintNo.Left
                    btnPrintNo.Left = btnPrintAdviseYes.Left
                    btnPrintAdviseYes.Left = btnPrintVoucherYes.Left
                    btnPrintVoucherYes.Left = btnPrintReceiptYes.Left
                    btnPrintReceiptYes.Visible = False
                ElseIf txtVchType.Text = "RECEIPT" And btnPrintVoucherYes.Left = btnPrintReceiptYes.Left Then
                    btnPrintVoucherYes.Left = btnPrintAdviseYes.Left
                    btnPrintAdviseYes.Left = btnPrintNo.Left
                    ' panelPrint.Width still holds btnPrintNo's earlier Left from the cut branch,
                    ' so this puts the button back in its slot.
                    btnPrintNo.Left = panelPrint.Width
                    ' printWidth is a Static captured on the first run for this form instance, so
                    ' it is the width before any cut.
                    panelPrint.Width = printWidth
                    btnPrintReceiptYes.Visible = True
                End If

                ' The print panel is centred only after its width may have changed above.
                panelPrint.Left = (Me.Width - panelPrint.Width) / 2
                panelPrint.Top = (Me.Height - panelPrint.Height) / 2
                panelPrint.Visible = False

                panelShadow.Visible = False
                ' Align_Buttons runs after every panel has its final position and size.
                Align_Buttons()
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

End Class
