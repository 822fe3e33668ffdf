' Builds and lays out the trial balance screen. The Load handler colours and sizes the form, sets
' the root of the drill-down path array ordnoArrayTB to "trailbalance", and reloads the account
' groups. Load_TrialBalance then works on copies of the ledger and group tables, folds group C5's
' opening and balance into each group coded C, and passes filling of the grid to FillDgv and
' TrialBalance_WithDetail. DGV_Trial_Design places the panels and defines DGV_Trial's columns.
' load_accountGroupList fills the second grid, DGV, with the child groups and ledgers of the group
' code at ordnoArrayTB(arrnoTB), and shares i, myPos, dtLed and dtGroup with the loader.
Imports System.Drawing.Printing
Imports WelsaVel.TransactionModule
Imports WavesWhatsApp

Partial Public Class TrialBalanceForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Places the main, search and totals panels relative to the form width, then defines
    ''' DGV_Trial's columns: three visible ones (name, debit, credit) followed by hidden columns
    ''' that carry row metadata.
    ''' </summary>
    Public Sub DGV_Trial_Design()

        panelFooterLeft.Visible = False
        panelFooterRight.Visible = False
        panelFooterTotals.Visible = True

        panelMain.Width = Me.Width + 20
        panelMain.Left = -1
        panelMain.Top = -1

        ' The credit label sits 7 pixels in from the form's right edge and the debit label 5
        ' pixels to its left; the amount panels and the total labels below take their Left values
        ' from these two labels.
        lblCredit.Left = Me.Width - lblCredit.Width - 7
        panelDebit.Left = lblCredit.Left
        lblDebit.Left = lblCredit.Left - lblDebit.Width - 5
        panelCredit.Left = lblDebit.Left

        panelHeaderLine.Left = 0
        panelHeaderLine.Width = Me.Width

        panelSearch.Left = -1
        panelSearch.Width = Me.Width + 2
        ' The order matters: the search panel goes at the bottom of panelBack, the totals panel
        ' stacks directly above it, and panelMain's height is then taken from the totals panel's
        ' Top. Each +1 overlaps neighbouring panels by one pixel.
        panelSearch.Top = panelBack.Height - panelSearch.Height + 1

        panelFooterTotals.Width = Me.Width + 20
        panelFooterTotals.Left = -1
        panelFooterTotals.Top = panelSearch.Top - panelFooterTotals.Height + 1

        panelMain.Height = panelFooterTotals.Top - panelMain.Top + 1
        lblNetProfitLossHed.Top = panelMain.Height - lblNetProfitLossHed.Height - 5
        lblNetProfitLossAmt.Top = lblNetProfitLossHed.Top

        lblCreditTotal.Left = lblCredit.Left
        lblDebitTotal.Left = lblDebit.Left


        Dim cnt As Integer
        ' The grid height is rounded down to a whole multiple of 28 pixels. For example, a
        ' 600-high panelMain, a 30-high amount label and a header line at 40 give 510 / 28 = 18.2,
        ' so Int gives 18 and the height becomes 504.
        cnt = Int((panelMain.Height - lblNetProfitLossAmt.Height - panelHeaderLine.Top - 20) / 28)
        cnt = cnt * 28
        With DGV_Trial
            .Width = Me.Width - 20
            .Left = 10
            .Top = panelHeaderLine.Top + 10
            .Height = cnt
            .RowTemplate.Height = 25
        End With

        panelHeaderLine.Left = 0
        panelHeaderLine.Width = Me.Width

        panelFooterLeft.Visible = False
        panelFooterRight.Visible = False
        panelFooterTotals.Visible = True

        lblNetProfitLossAmt.Visible = True
        lblNetProfitLossHed.Visible = True

        ' FormatDataGridView applies the shared colour set held in myColor, which alignform fills
        ' from the colour menu.
        FormatDataGridView(DGV_Trial, StyleGrid.Bold, myColor.colorMybaseBack, "Courier New", myColor.colorMybaseTextFore, myColor.colorMybaseSelectedBack, myColor.colorMybaseSelectedFore, 4)
        ' Alternate rows are the base back colour with each channel lowered by 10. RGB accepts
        ' only 0 to 255, so this needs every channel of the base colour to be at least 10.
        DGV_Trial.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(myColor.colorMybaseBack.R - 10, myColor.colorMybaseBack.G - 10, myColor.colorMybaseBack.B - 10))

        DGV_Trial.Columns.Add("glname", "glname")
        ' The name column takes whatever width is left after the two amount columns and a 20-pixel
        ' margin.
        DGV_Trial.Columns.Item("glname").Width = Me.Width - lblCredit.Width - lblDebit.Width - 20
        DGV_Trial.Columns.Item("glname").Visible = True
        DGV_Trial.Columns.Item("glname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        DGV_Trial.Columns.Add("debit", "Debit")
        DGV_Trial.Columns.Item("debit").Width = lblCredit.Width
        DGV_Trial.Columns.Item("debit").Visible = True
        DGV_Trial.Columns.Item("debit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGV_Trial.Columns.Add("credit", "credit")
        DGV_Trial.Columns.Item("credit").Width = lblDebit.Width
        DGV_Trial.Columns.Item("credit").Visible = True
        DGV_Trial.Columns.Item("credit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' typ, ordno and grordno hold a row's kind, its own code or id, and its parent group code;
        ' load_accountGroupList fills the same three columns in DGV.
        DGV_Trial.Columns.Add("typ", "typ")
        DGV_Trial.Columns.Item("typ").Visible = False
        DGV_Trial.Columns.Add("ordno", "ordno")
        DGV_Trial.Columns.Item("ordno").Visible = False
        DGV_Trial.Columns.Add("grordno", "grordno")
        DGV_Trial.Columns.Item("grordno").Visible = False
        DGV_Trial.Columns.Add("eno", "")
        DGV_Trial.Columns.Item("eno").Visible = False
        DGV_Trial.Columns.Add("expanded", "")
        DGV_Trial.Columns.Item("expanded").Visible = False
        DGV_Trial.Columns.Add("canExpanded", "")
        DGV_Trial.Columns.Item("canExpanded").Visible = False
        DGV_Trial.Columns.Add("seno", "")
        DGV_Trial.Columns.Item("seno").Visible = False

        DGV_Trial.Columns.Add("oind", "")
        DGV_Trial.Columns.Item("oind").Visible = False
        DGV_Trial.Columns.Add("Oope", "")
        DGV_Trial.Columns.Item("Oope").Visible = False
        DGV_Trial.Columns.Add("OopType", "")
        DGV_Trial.Columns.Item("OopType").Visible = False
        DGV_Trial.Columns.Add("Odebit", "")
        DGV_Trial.Columns.Item("Odebit").Visible = False
        DGV_Trial.Columns.Add("Ocredit", "")
        DGV_Trial.Columns.Item("Ocredit").Visible = False
        DGV_Trial.Columns.Add("Obal", "")
        DGV_Trial.Columns.Item("Obal").Visible = False
        DGV_Trial.Columns.Add("ObalType", "")
        DGV_Trial.Columns.Item("ObalType").Visible = False

        ' Both labels are centred horizontally in the space to the left of panelCredit. lblBott's
        ' Top is set half its own height above panelMain's height.
        lblTop.Left = (panelCredit.Left - lblTop.Width) / 2
        lblBott.Left = (panelCredit.Left - lblBott.Width) / 2
        lblBott.Top = panelMain.Height - lblBott.Height / 2
    End Sub


    Private Sub TrialBalanceForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblNetProfitLossAmt.Text = ""
        ' The report runs up to the last accounts transaction date, and the heading and the
        ' filter's To box both show this date.
        trialUptoDate = myLastTransactionDateAccounts
        lblUpto.Text = Format(trialUptoDate, "dd-MMM-yyyy")
        ALTkey = 0
        ALTkey2 = 0
        Call alignform()
        arrnoTB = 0
        ' myPos marks the current view; load_accountGroupList changes it to "group". Slot 0 of the
        ' path array holds the root marker that Load_TrialBalance checks before it rebuilds the
        ' tables.
        myPos = "trial"
        ordnoArrayTB(arrnoTB) = "trailbalance"
        Call getDiffInOpening()
        ' The group table is read again, as the balance sheet does: postings update acgroup in the
        ' database (Update_Bill_Acgroup), not the table loaded at the start.
        dataTable_AcGroup()
        ' Load_TrialBalance needs the freshly read group table, because it copies dtAcGroup at
        ' this point.
        Load_TrialBalance()
        Call designHeadingFrame()
    End Sub
    ''' <summary>
    ''' Stacks the company name, address and period labels under the title, each spanning the full
    ''' form width.
    ''' </summary>
    Sub designHeadingFrame()
        lblCompanyName.Left = 0
        lblCompanyName.Width = Me.Width
        lblCompanyName.Top = lblTitle.Height + 3

        lblCompanyAdd.Left = 0
        lblCompanyAdd.Width = Me.Width
        lblCompanyAdd.Top = lblCompanyName.Top + lblCompanyName.Height + 3

        lblCompPhone.Left = 0
        lblCompPhone.Width = Me.Width
        lblCompPhone.Top = lblCompanyAdd.Top + lblCompanyAdd.Height
        ' A single ampersand in a WinForms label marks a mnemonic and is not shown, so each one is
        ' doubled to display it literally.
        lblCompanyName.Text = Replace(compname, "&", "&&")
        lblCompanyAdd.Text = Replace(Trim(companyadd & " " & companyAdd1 & " " & companyAdd2), "&", "&&")
        ' The period runs from the start of the financial year to trialUptoDate, not to the end of
        ' the year.
        lblCompPhone.Text = "From : " & Format(financialyearfrom, "dd-MMM-yyyy") & "   To : " & Format(trialUptoDate, "dd-MMM-yyyy")

    End Sub
    ''' <summary>
    ''' Loads the balance sheet colour set into myColor, sizes the form to the main window
    ''' dimensions, and centres and hides the pop-up panels (period, print, filter).
    ''' </summary>
    Sub alignform()
        ' Color
        Load_Color_From_ColorMenu(ColorMenuModule.ColorMenu.BalanceSheet)
        myColor.colorMybaseBack = ColorFormBack
        myColor.colorMybaseLabelFore = ColorLableFore
        myColor.colorMybaseTextFore = ColorTextFore
        myColor.colorMybaseSelectedBack = ColorSelectedBack
        myColor.colorMybaseSelectedFore = ColorSelectedFore
        myColor.ColorMybaseSelectedForeDGV = ColorSelectedForeDGV

        Me.Left = 0
        Me.Top = 0
        Me.Height = mainHeight2
        Me.Width = mainWidth
        Me.BackColor = myColor.colorMybaseBack
        lblTitle.Text = "TRAIL BALANCE"
        lblTitle.Width = Me.Width
        lblUpto.Left = Me.Width - lblUpto.Width
        lblUpto.Top = 0
        ' panelBack is placed just below the phone label, at that label's position when this runs.
        panelBack.Top = lblCompPhone.Top + lblCompPhone.Height + 5
        panelBack.Height = Me.Height - panelBack.Top
        panelBack.Left = -1
        panelBack.Width = Me.Width + 2
        panelFooterLeft.Left = 5
        panelFooterLeft.Width = Me.Width / 2
        panelFooterLeft.Top = Me.Height - panelFooterLeft.Height
        panelFooterLeft.Visible = False
        panelFooterRight.Width = Me.Width / 2
        panelFooterRight.Left = Me.Width - panelFooterRight.Width - 5
        panelFooterRight.Top = Me.Height - panelFooterRight.Height
        panelFooterRight.Visible = False

        ' The amount panels reach down to the top of the footer panels.
        panelDebit.Height = panelFooterRight.Top - panelDebit.Top
        panelCredit.Height = panelFooterRight.Top - panelCredit.Top

        lblNetProfitLossAmt.Left = panelDebit.Left
        lblNetProfitLossAmt.Top = panelMain.Height - lblNetProfitLossAmt.Height - 5
        lblNetProfitLossHed.Left = panelDebit.Left - lblNetProfitLossHed.Width
        lblNetProfitLossHed.Top = panelMain.Height - lblNetProfitLossHed.Height - 5
        panelSelectPeriod.Left = (Me.Width - panelSelectPeriod.Width) / 2
        panelSelectPeriod.Top = (Me.Height - panelSelectPeriod.Height) / 2
        panelSelectPeriod.Visible = False
        panelShadow.Visible = False


        ' The period boxes default to the whole financial year. The filter's To box defaults to
        ' the report date instead.
        txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
        txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
        txtFiltFrom.Text = txtDateFrom.Text
        txtFiltTo.Text = Format(trialUptoDate, "dd-MM-yyyy")
        DateTimePicker1.Value = financialyearfrom
        DateTimePicker1.CustomFormat = Format("dd-MM-yyyy")
        DateTimePicker2.Value = financialyearto
        DateTimePicker2.CustomFormat = Format("dd-MM-yyyy")
        DGV.Visible = False
        panelPrintControl.Left = (Me.Width - panelPrintControl.Width) / 2
        panelPrintControl.Top = (Me.Height - panelPrintControl.Height) / 2
        panelPrintControl.Visible = False

        panelFilter.Left = (Me.Width - panelFilter.Width) / 2
        panelFilter.Top = (Me.Height - panelFilter.Height) / 2
        panelFilter.Visible = False

        lblTop.Text = ""
        lblBott.Text = ""
    End Sub


    ''' <summary>
    ''' Lists the sub-groups and then the ledgers of the group code at ordnoArrayTB(arrnoTB) in DGV,
    ''' and totals their debit and credit balances into the footer labels.
    ''' </summary>
    Public Sub load_accountGroupList()
        Try

            myPos = "group"
            Dim debit, credit As Double
            Call DGV_Design()

            debit = 0
            credit = 0
            ' i is a shared counter. Rows are only appended and the grid is cleared first, so i
            ' always equals the index of the row just added.
            i = 0
            DGV.Rows.Clear()
            dtGroupDetail = New Data.DataTable
            ' dtGroupDetail takes the schema of dtGroup and receives only the sub-group rows
            ' listed below; ledger rows are never imported into it.
            dtGroupDetail = dtGroup.Clone
            Dim dtr As DataRow()
            ' Selects rows whose parent group is the current code but whose own code differs,
            ' which keeps the group itself out of its list. When the filter box reads "YES", rows
            ' with a zero or negative balance are dropped as well. Results are sorted by name.
            dtr = dtGroup.Select("[group]='" & Trim(ordnoArrayTB(arrnoTB)) & "' and ordno<>'" & Trim(ordnoArrayTB(arrnoTB)) & "' " & IIf(txtFiltBal.Text = "YES", " AND balance>0 ", ""), "parnam")
            For Each dt As DataRow In dtr

                ' Only rows typed Cr or Dr count towards the totals; any other baltype is shown
                ' but not added.
                If dt("baltype") = "Cr" Then
                    credit = credit + dt("balance")
                ElseIf dt("baltype") = "Dr" Then
                    debit = debit + dt("balance")
                End If
                DGV.Rows.Add()
                DGV.Rows(i).Cells("glname").Value = dt("parnam")
                ' A zero balance shows "-" in both columns. A non-zero balance appears only in the
                ' column that matches its type.
                If dt("baltype") = "Dr" And dt("balance") <> 0 Then
                    ' With Setting.Deci = 2 the pattern is "0.00", so 1234.5 is displayed as
                    ' 1234.50.
                    DGV.Rows(i).Cells("debit").Value = Format(dt("balance"), "0." & New String("0", Setting.Deci))
                Else
                    DGV.Rows(i).Cells("debit").Value = "-"
                End If
                If dt("baltype") = "Cr" And dt("balance") <> 0 Then
                    DGV.Rows(i).Cells("credit").Value = Format(dt("balance"), "0." & New String("0", Setting.Deci))
                Else
                    DGV.Rows(i).Cells("credit").Value = "-"
                End If

                ' Group rows store their own group code in ordno, while ledger rows store the
                ' ledger id there; grordno holds the parent code in both cases.
                DGV.Rows(i).Cells("typ").Value = "groups"
                DGV.Rows(i).Cells("ordno").Value = dt("ordno")
                DGV.Rows(i).Cells("grordno").Value = dt("group")
                DGV.Rows(i).DefaultCellStyle.Font = New Font("Courier New", 14, FontStyle.Bold)
                i = i + 1
                dtGroupDetail.ImportRow(dt)
            Next
            Dim dtrd As DataRow()
            ' Ledgers come from dtLed, whose ordno is the group each ledger belongs to. They are
            ' indented four spaces and set in a smaller italic font so they stand apart from the
            ' bold group rows.
            dtrd = dtLed.Select("ordno='" & Trim(ordnoArrayTB(arrnoTB)) & "' " & IIf(txtFiltBal.Text = "YES", " AND balance>0 ", ""), "lname")
            For Each dt As DataRow In dtrd
                If dt("baltype") = "Cr" Then
                    credit = credit + dt("balance")
                ElseIf dt("baltype") = "Dr" Then
                    debit = debit + dt("balance")
                End If
                DGV.Rows.Add()
                DGV.Rows(i).Cells("glname").Value = "    " & dt("Lname")
                If dt("baltype") = "Dr" And dt("balance") <> 0 Then
                    DGV.Rows(i).Cells("debit").Value = Format(dt("balance"), "0." & New String("0", Setting.Deci))
                Else
                    DGV.Rows(i).Cells("debit").Value = "-"
                End If
                If dt("baltype") = "Cr" And dt("balance") <> 0 Then
                    DGV.Rows(i).Cells("credit").Value = Format(dt("balance"), "0." & New String("0", Setting.Deci))
                Else
                    DGV.Rows(i).Cells("credit").Value = "-"
                End If
                DGV.Rows(i).Cells("typ").Value = "ledger"
                DGV.Rows(i).Cells("ordno").Value = dt("id")
                DGV.Rows(i).Cells("grordno").Value = dt("ordno")
                DGV.Rows(i).DefaultCellStyle.Font = New Font("Courier New", 12, FontStyle.Italic)
                i = i + 1
            Next
            lblCreditTotal.Text = Format(credit, "0." & New String("0", Setting.Deci))
            lblDebitTotal.Text = Format(debit, "0." & New String("0", Setting.Deci))

            ' Calls the selection handler directly so that anything it updates matches the first
            ' row of the new list.
            Call DGV_SelectionChanged(DGV, New System.EventArgs())
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' At the root level, rebuilds dtLed and dtGroup from the shared tables and merges C5 into C
    ''' before the grid is filled; at deeper levels it only refills the grid from the existing
    ''' tables.
    ''' </summary>
    Public Sub Load_TrialBalance()
        Dim conn As New OleDb.OleDbConnection
        Dim str As String
        conn.ConnectionString = connectionString
        conn.Open()
        Try
            str = String.Empty

            If ordnoArrayTB(arrnoTB) = "trailbalance" Then
                ' Shows the key hints for this screen in the main window's status strip.
                MainMdi.ssCommand.Text = "F3-Profit and Loss A/c   F4-Detail"

                i = 0
                dtLed = New Data.DataTable

                ' DataTable.Copy copies both structure and data, so the adjustments below change
                ' only dtGroup and leave dtAcGroup as it was.
                dtLed = dtLedger.Copy()

                dtGroup = New Data.DataTable

                dtGroup = dtAcGroup.Copy

                Dim dtr As DataRow()
                dtr = dtGroup.Select("ordno='C'")
                For Each dt As DataRow In dtr
                    Dim da1 As OleDb.OleDbDataAdapter
                    Dim dt1 As DataTable

                    ' The C5 rows are read from the database on every pass of the outer loop, once
                    ' for each group coded C.
                    str = "select * from acgroup where ordno='C5'"
                    da1 = New OleDb.OleDbDataAdapter(str, conn)
                    dt1 = New DataTable
                    da1.Fill(dt1)

                    For Each dtrr As DataRow In dt1.Rows

                        ' The opening is kept on C's own side: a C5 opening of the same type is
                        ' added and one of the opposite type is subtracted.
                        If dt("optype") = "Dr" Then
                            If dtrr("optype") = "Dr" Then
                                dt("opning") = Val(dt("opning")) + Val(dtrr("opning"))
                            Else
                                dt("opning") = Val(dt("opning")) - Val(dtrr("opning"))
                            End If
                        Else
                            If dtrr("optype") = "Dr" Then
                                dt("opning") = Val(dt("opning")) - Val(dtrr("opning"))
                            Else
                                dt("opning") = Val(dt("opning")) + Val(dtrr("opning"))
                            End If
                        End If
                        ' The balance is adjusted against C's balance type in the same way, using
                        ' C5's opening and its optype.
                        If dt("baltype") = "Dr" Then
                            If dtrr("optype") = "Dr" Then
                                dt("balance") = Val(dt("balance")) + Val(dtrr("opning"))
                            Else
                                dt("balance") = Val(dt("balance")) - Val(dtrr("opning"))
                            End If
                        Else
                            If dtrr("optype") = "Dr" Then
                                dt("balance") = Val(dt("balance")) - Val(dtrr("opning"))
                            Else
                                dt("balance") = Val(dt("balance")) + Val(dtrr("opning"))
                            End If
                        End If
                        ' A negative result is made positive and marked Dr. For example, C at 1000
                        ' Cr with a C5 opening of 1500 Dr gives 1000 - 1500 = -500, which is
                        ' stored as 500 Dr.
                        If Val(dt("balance")) < 0 Then
                            dt("balance") = Math.Abs(dt("balance"))
                            dt("baltype") = "Dr"
                        End If


                    Next

                Next

            End If
            ' The connection is needed only for the C5 query, so it is closed before the grid is
            ' filled from the in-memory tables.
            conn.Close()
            FillDgv()
            ' ALTkey, reset to 0 on load, is passed on to choose how much detail
            ' TrialBalance_WithDetail puts into DGV_Trial.
            TrialBalance_WithDetail(ALTkey, DGV_Trial)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub


End Class
