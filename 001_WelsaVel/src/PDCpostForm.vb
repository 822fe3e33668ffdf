' Lists post-dated cheques from the vouchers table in a grid. The user ticks the ones to deposit,
' the ticked ones are posted as dated accounting entries, and a deposit slip of the ticked rows is
' printed. On load, colours are read first, then align lays out the panels and header labels, then
' DGV_Load builds grid columns whose widths copy those labels, so that order must be kept. Enter
' on the date boxes fills the grid through VoucherModify_GridUpdate, and grid keys tick rows or
' open the save and print panels through Shadow. Save_Records posts each ticked cheque in its own
' transaction. Report drives Print_Ledger_FullPageLedger through page, row and carried-total
' fields that live on the form and persist between page events.
Imports System.Data
Imports System.Data.OleDb

Public Class PDCpostForm
    ''' <summary>
    ''' Only the value "yes", after trimming, makes the party line of a posted cheque carry no5 = 1;
    ''' any other value, Nothing included, writes 0.
    ''' </summary>
    Public meOthers As String
    ''' <summary>
    ''' Filled from GetVoucherNo in align when meNewModify is "new". In "modify" mode the duplicate
    ''' entry number check excludes this voucher.
    ''' </summary>
    Public myVoucherNo As Double
    Public myEntryNo As String
    ''' <summary>
    ''' myCBname is drawn as the centred title of each printed page, and myCBacount is drawn after
    ''' "A/C No.". myCBcode is written as pcode1 on party lines and as pcode on bank lines, and
    ''' outside pdcpost mode it filters the grid on pcode1.
    ''' </summary>
    Public myCBname As String
    Public myCBcode As String
    Public myCBgroup As String
    Public myCBacount As String

    Public myDShCode As String
    Public myDShgroup As String
    Public myCShCode As String
    Public myCShgroup As String
    Public myOpe As Double
    Public myOpType As String

    Public myPartyCode As String
    Public myPartyGroup As String
    Public myPartyName As String
    Public myPartyBalance As Double
    Public myPartyBalType As String
    Public myCurDrCr As String
    Public myPartyBalancingMethod As String
    Public myPartyAdd As String
    Public myPartyCity As String
    Public myPartyContact As String
    Public myPartyPhone As String
    Public myPartyMobile As String
    ''' <summary>
    ''' Appended to String.Empty before it is written as the mr column of every posted line, so
    ''' Nothing is stored as an empty string.
    ''' </summary>
    Public myPartyMr As String
    Public myPartyArea As String
    Public myPartyRout As String

    Public meLoadAs As String

    Public meCallFrom As System.Windows.Forms.Form
    Public meFocusTo As Object

    Public meVoucherBook As String
    Public meVoucherType As String

    ''' <summary>
    ''' Mode string that the code compares against "pdcpost", "new", "modify" and "pdcreport". It
    ''' decides whether a slip number or voucher number is generated, which date box loads the grid,
    ''' and which grid keys are active.
    ''' </summary>
    Public meNewModify As String
    Public tempVoucherFileName As String
    Public OleAdjRemark As String

    ''' <summary>
    ''' "PAY" puts the party line on the debit side and the bank and extra lines on the credit side;
    ''' any other value mirrors every side.
    ''' </summary>
    Public meAsPDC As String
    Dim dateValidated As Boolean
    Dim dbId As String
    Dim cdId As String
    ''' <summary>
    ''' Row index the save and exit dialogs restore as the grid's current cell when they are
    ''' dismissed. align and ExitVoucher reset it to 0, so it must stay below the grid's row count.
    ''' </summary>
    Public di As Short
    Dim xx As Short
    Dim rep As Boolean
    ''' <summary>
    ''' Running sums of the credit and debit columns of the loaded rows. VoucherModify_GridUpdate
    ''' zeroes and refills them and shows their total.
    ''' </summary>
    Dim dtot As Double
    Dim ctot As Double

    Dim vchno As String
    Dim oldid As Short
    Dim oldname As String
    Dim ColorMybaseBack As System.Drawing.Color
    Dim ColorMybaseFore As System.Drawing.Color
    Dim ColorMybaseSelectedFore As System.Drawing.Color
    Dim ColorMybaseSelectedBack As System.Drawing.Color
    Dim ColorMybaseSelectedForeDGV As System.Drawing.Color
    Public myDt As DataTable
    Public dtOut As DataTable
    Dim OldChq As String
    Public myVchContinueDr, myVchContinueCr As String
    Public mySeriesCr, mySeriesDr As String
    ''' <summary>
    ''' Cleared before focus leaves txtEntryNo and set again only by its Validated event, so it
    ''' tells whether the entry number passed validation.
    ''' </summary>
    Dim vchValidate As Boolean
    ''' <summary>
    ''' The duplicate entry number check in txtEntryNo_Validating runs only when this equals 13.
    ''' </summary>
    Dim myVchKey As Integer
    ''' <summary>
    ''' Print state kept between PrintPage events: rows per page, the page being drawn, the next
    ''' grid row to examine and the running serial number. Report sets them up, and the last page
    ''' resets them.
    ''' </summary>
    Dim rowPerPage As Integer
    Dim curPage As Integer
    Dim curRow As Integer
    Dim repDr As DataRow
    Dim sno As Integer
    Dim opDebit As Double
    Dim opCredit As Double
    Dim dbt As Double
    Dim cdt As Double
    ''' <summary>
    ''' Carried totals for the printout. Only carrDebit is added to while printing; all three are
    ''' zeroed at the start of Report and after the last page.
    ''' </summary>
    Dim carrDebit As Double
    Dim carrCredit As Double
    Dim carrBalance As Double

    ''' <summary>
    ''' Rebuilds the grid columns from the column list of the vouchers table, hides them all, then
    ''' shows a fixed set in a fixed order. Widths are copied from the header labels that align has
    ''' already placed.
    ''' </summary>
    Public Sub DGV_Load()
        Try
            DGV.Columns.Clear()
            ' Snaps the grid height down to a whole multiple of 22 pixels. For example, a
            ' 500-pixel gap between header and remark panels gives Int((500 - 10) / 22) = 22, so
            ' the height is 22 * 22 = 484.
            Dim x As Integer = (Int(((panelRemark.Top - panelHeader.Top - panelHeader.Height - 10) / 22)))
            x = (x * 22)

            With DGV
                .Left = 10
                .Top = panelHeader.Top + panelHeader.Height + 5
                .Width = Me.Width
                .Height = x
                .RowTemplate.Height = 25
            End With

            Dim myConn As OleDbConnection
            Dim S1 As String
            Dim dtl As DataSet

            myConn = New OleDbConnection
            myConn.ConnectionString = connectionString
            myConn.Open()
            ' The query is used only for its column list; any rows it returns are never copied
            ' into the grid.
            S1 = "select * from vouchers WHERE voucher=0"
            Dim da As New OleDbDataAdapter(S1, myConn)
            dtl = New DataSet
            da.Fill(dtl, "dis")
            myConn.Close()
            ' Each table column becomes a hidden grid column with the same name, so later code can
            ' read and write any voucher field by name through DGV.Item.
            For Each dcol As DataColumn In dtl.Tables("dis").Columns
                DGV.Columns.Add(dcol.ColumnName, dcol.ColumnName)
                DGV.Columns(dcol.ColumnName).Visible = False
            Next
            Dim i As Integer = 0

            ' The unbound check box column that marks which cheques are saved, totalled and
            ' printed. It is shown first (display index 0).
            Dim chkCol As DataGridViewCheckBoxColumn = New DataGridViewCheckBoxColumn()
            chkCol.Name = "check"
            DGV.Columns.Add(chkCol)
            DGV.Columns("check").Visible = True
            DGV.Columns("check").Width = 30
            DGV.Columns("check").DisplayIndex = i
            ' Above 300 pixels the party label's width is split between the party name and a
            ' 120-pixel city column; otherwise the name takes the width and city is hidden. Both
            ' subtract 30 for the check column.
            If lblParty.Width > 300 Then
                i = i + 1
                DGV.Columns("pname").Visible = True
                DGV.Columns("pname").Width = lblParty.Width - 120 - 30
                DGV.Columns("pname").DisplayIndex = i

                i = i + 1
                ' city is not one of the vouchers columns, so it is added here by hand;
                ' VoucherModify_GridUpdate fills it from the joined ledger name row.
                DGV.Columns.Add("city", "")
                DGV.Columns("city").Visible = True
                DGV.Columns("city").Width = 120
                DGV.Columns("city").DisplayIndex = i
            Else
                i = i + 1
                DGV.Columns("pname").Visible = True
                DGV.Columns("pname").Width = lblParty.Width - 30
                DGV.Columns("pname").DisplayIndex = i

                DGV.Columns.Add("city", "")
                DGV.Columns("city").Visible = False
            End If
            i = i + 1
            DGV.Columns("bankn").Visible = True
            DGV.Columns("bankn").Width = lblBank.Width
            DGV.Columns("bankn").DisplayIndex = i
            DGV.Columns("bankn").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            i = i + 1
            DGV.Columns("bankb").Visible = True
            DGV.Columns("bankb").Width = lblBranch.Width
            DGV.Columns("bankb").DisplayIndex = i
            DGV.Columns("bankb").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            i = i + 1
            DGV.Columns("chqno").Visible = True
            DGV.Columns("chqno").Width = lblCheque.Width
            DGV.Columns("chqno").DisplayIndex = i
            DGV.Columns("chqno").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            i = i + 1
            DGV.Columns("e_date").Visible = True
            DGV.Columns("e_date").Width = lblDate.Width
            DGV.Columns("e_date").DisplayIndex = i
            DGV.Columns("e_date").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            i = i + 1
            DGV.Columns("debit").Visible = True
            DGV.Columns("debit").Width = lblAmount.Width
            DGV.Columns("debit").DisplayIndex = i
            DGV.Columns("debit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            i = i + 1
            DGV.Columns("no1").Visible = True
            DGV.Columns("no1").Width = lblShort.Width
            DGV.Columns("no1").DisplayIndex = i
            DGV.Columns("no1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            FormatDataGridView(DGV, StyleGrid.Bold, ColorMybaseBack, "Courier New", ColorMybaseFore, ColorMybaseSelectedBack, ColorMybaseSelectedFore, 4)
            ' Alternating rows are shaded 10 units darker in each RGB channel than the form
            ' background.
            DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(ColorMybaseBack.R - 10, ColorMybaseBack.G - 10, ColorMybaseBack.B - 10))

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Clears the two outstanding tables, resets counters and sizes the form to the main window. It
    ''' then lays out every panel and label from the form's width and height. DGV_Load reads the
    ''' label widths set here, so this must run first.
    ''' </summary>
    Private Sub align()
        If myDt IsNot Nothing Then
            If myDt.Rows.Count > 0 Then
                myDt.Rows.Clear()
            End If
        End If
        If dtOut IsNot Nothing Then
            If dtOut.Rows.Count > 0 Then
                dtOut.Rows.Clear()
            End If
        End If
        di = 0
        Try
            Me.Left = 0
            Me.Top = 0

            ' mainheight2 and mainwidth give the size; the form is pinned to the top-left corner.
            Me.Height = mainheight2 - 1
            Me.Width = (mainwidth)

            Me.BackColor = ColorMybaseBack
            lblRemark1.BackColor = ColorMybaseBack
            lblRemark2.BackColor = ColorMybaseBack

            lblTotalDr.Text = ""

            With lblTitle
                .Left = 0
                .Top = 0
                .Width = (Me.Width + 10)
                .Text = "P.D.C. LIST"
            End With

            panelCompany.Left = 0
            panelCompany.Top = lblTitle.Height
            panelCompany.Width = Me.Width
            panelCompany.Visible = False

            With lblCompName
                .Left = Me.Width / 3
                .Width = (Me.Width - .Left)
                ' A single & in a label marks a mnemonic, so it is doubled to be shown literally.
                .Text = Replace(compname, "&", "&&")
            End With
            With lblCompAdd
                .Left = 0
                .Width = Me.Width
                .Text = Replace(companyadd + companyAdd1 + companyAdd2, "&", "&&")
            End With
            With lblCompFine
                .Left = 0
                .Width = Me.Width
                .Text = "From : " & Format(financialyearfrom, "dd-MM-yyyy") & " To : " & Format(financialyearto, "dd-MM-yyyy")
            End With
            panelTop.BackColor = ColorMybaseBack
            panelTop.Left = 0
            panelTop.Top = lblTitle.Height
            panelTop.Width = Me.Width

            lblAcName.Left = 5
            lblName.Left = lblAcName.Left + lblAcName.Width - 5

            lblEntryNo.Left = 5
            txtEntryNo.Left = lblEntryNo.Left + lblEntryNo.Width
            ' In pdcpost mode a fresh slip number is proposed from getnewSlipNo_Accounts; in other
            ' modes the box is left for the user to type.
            If meNewModify = "pdcpost" Then txtEntryNo.Text = getnewSlipNo_Accounts("", "")
            txtDateDeposite.Left = Me.Width - txtDateDeposite.Width - 10
            txtDateUpto.Left = txtDateDeposite.Left
            lblVchType.Left = txtDateDeposite.Left - lblVchType.Width
            lblFor.Left = txtDateUpto.Left - lblFor.Width
            ' Both date boxes start at today in dd-MM-yyyy form, which the later
            ' Convert.ToDateTime calls must be able to parse.
            txtDateDeposite.Text = Format(Today.Date, "dd-MM-yyyy")
            txtDateUpto.Text = Format(Today.Date, "dd-MM-yyyy")

            panelHeader.BackColor = ColorMybaseBack
            panelHeader.Left = 0
            panelHeader.Top = panelTop.Top + panelTop.Height - 1
            panelHeader.Width = Me.Width

            ' Column headers are laid out from the right edge leftwards, each ending where the
            ' previous one starts. For example, on a 1000-pixel form with an 80-pixel short label,
            ' lblShort starts at 915, and lblAmount, 100 wide, starts at 815. lblParty takes
            ' whatever remains from 10 up to lblBank.
            lblShort.Left = Me.Width - lblShort.Width - 5
            lblAmount.Left = lblShort.Left - lblAmount.Width
            lblDate.Left = lblAmount.Left - lblDate.Width
            lblCheque.Left = lblDate.Left - lblCheque.Width
            lblBranch.Left = lblCheque.Left - lblBranch.Width
            lblBank.Left = lblBranch.Left - lblBank.Width
            lblParty.Left = 10
            lblParty.Width = lblBank.Left - lblParty.Left

            panelFooter.BackColor = ColorMybaseBack
            panelFooter.Left = 0
            panelFooter.Top = Me.Height - panelFooter.Height + 1
            panelFooter.Width = Me.Width
            lblFooter.Width = Me.Width

            panelRemark.BackColor = ColorMybaseBack
            panelRemark.Left = 0
            panelRemark.Top = panelFooter.Top - panelRemark.Height + 1
            panelRemark.Width = Me.Width

            ' These tall panels sit behind the grid from the header down to the remark panel, each
            ' lined up with its header label.
            panelBankN.Top = panelHeader.Top
            panelBankN.Height = panelRemark.Top - panelBankN.Top

            panelBankB.Top = panelHeader.Top
            panelBankB.Height = panelRemark.Top - panelBankN.Top

            panelChe.Top = panelHeader.Top
            panelChe.Height = panelRemark.Top - panelBankN.Top

            panelDate.Top = panelHeader.Top
            panelDate.Height = panelRemark.Top - panelBankN.Top

            panelDebit.Top = panelHeader.Top
            panelDebit.Height = panelRemark.Top - panelDebit.Top + 30

            panelBankN.Left = lblBank.Left
            panelBankB.Left = lblBranch.Left
            panelChe.Left = lblCheque.Left
            panelDate.Left = lblDate.Left
            panelDebit.Left = lblAmount.Left


            ' The totals strip sits directly below the amount panel, and the selected total label
            ' is placed just left of it.
            panelTotal.Left = 0
            panelTotal.Top = panelDebit.Top + panelDebit.Height
            panelTotal.Width = Me.Width - panelTotal.Left

            lblTotalDr.Width = lblAmount.Width
            lblTotalDr.Left = lblAmount.Left
            lblTotalSelected.Left = panelDebit.Left - lblTotalSelected.Width
            lblTotalSelected.Text = String.Empty

            lblRemark1.Left = 10
            lblRemark1.Width = Me.Width - 20
            lblRemark2.Left = 10
            lblRemark2.Width = Me.Width - 20
            If meNewModify = "new" Then
                myVoucherNo = GetVoucherNo()
            End If
            ctot = 0
            dtot = 0
            di = 0

            lblRemark1.Text = ""
            lblRemark2.Text = ""

            ' The four dialog panels are centred on the form and hidden; Shadow shows one of them.
            panelChq.Left = (Me.Width - panelChq.Width) / 2
            panelChq.Top = (Me.Height - panelChq.Height) / 2
            panelChq.Visible = False

            panelSave.Left = (Me.Width - panelSave.Width) / 2
            panelSave.Top = (Me.Height - panelSave.Height) / 2
            panelSave.Visible = False

            panelExit.Left = (Me.Width - panelExit.Width) / 2
            panelExit.Top = (Me.Height - panelExit.Height) / 2
            panelExit.Visible = False

            panelPrint.Left = (Me.Width - panelPrint.Width) / 2
            panelPrint.Top = (Me.Height - panelPrint.Height) / 2
            panelPrint.Visible = False

            panelShadow.Visible = False

            ' In pdcreport mode only the deposit date is used, so the cut-off date box is hidden.
            If meNewModify = "pdcreport" Then
                txtDateUpto.Visible = False
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Creates a temporary voucher store named "tempvoucher" followed by the number and records the
    ''' name in tempVoucherFileName.
    ''' </summary>
    Private Sub GetFileName_for_TempVoucher(ByVal s As Double)
        Try
            tempVoucherFileName = "tempvoucher" & s
            Call CreateTempVoucher(tempVoucherFileName)

        Catch ex As Exception
            ' Any failure retries with the next number, so a failure for 3 moves on to
            ' tempvoucher4 and so on until CreateTempVoucher succeeds.
            GetFileName_for_TempVoucher(s + 1)
        End Try
    End Sub

    ''' <summary>
    ''' Colours are read before align because align paints panels with ColorMybaseBack; DGV_Load
    ''' follows align because it sizes columns from the labels align places.
    ''' </summary>
    Private Sub PDCpostForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        unloadframe()
        myDt = New DataTable
        ' Clone copies only the structure of the outstanding adjust table, so myDt starts with its
        ' columns and no rows.
        myDt = Outstanding_Adjust_TableStructure().Clone
        ColorMenuModule.Load_Color_From_ColorMenu(ColorMenuModule.ColorMenu.Window1)
        ColorMybaseBack = ColorMenuModule.ColorFormBack
        ColorMybaseFore = ColorMenuModule.ColorTextFore
        ColorMybaseSelectedBack = ColorMenuModule.ColorSelectedBack
        ColorMybaseSelectedFore = ColorMenuModule.ColorSelectedFore
        ColorMybaseSelectedForeDGV = ColorMenuModule.ColorSelectedForeDGV

        align()
        DGV_Load()
        DGV_SelectionChanged()

    End Sub
    ''' <summary>
    ''' Shared by the four text boxes. Date boxes get a Home key so the caret starts at the first
    ''' character, and each box takes the selected colours while it has focus.
    ''' </summary>
    Private Sub txt_Enter(ByVal Sender As Object, ByVal eventArgs As System.EventArgs) Handles txtEntryNo.Enter, txtCheque.Enter, txtDateUpto.Enter, txtDateDeposite.Enter
        If Sender.name = txtDateDeposite.Name Or Sender.Name = txtDateUpto.Name Then
            System.Windows.Forms.SendKeys.Send("{Home}")
        End If

        Sender.BackColor = ColorMybaseSelectedBack
        Sender.ForeColor = ColorMybaseSelectedFore

    End Sub
    Private Sub txt_Leave(ByVal Sender As Object, ByVal eventArgs As System.EventArgs) Handles txtEntryNo.Leave, txtCheque.Leave, txtDateUpto.Leave, txtDateDeposite.Leave
        Sender.BackColor = ColorMybaseBack
        Sender.ForeColor = ColorMybaseFore

    End Sub
    ''' <summary>
    ''' Esc closes the form directly. Enter moves focus to the deposit date, which makes txtEntryNo
    ''' validate first.
    ''' </summary>
    Private Sub txtEntryNo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtEntryNo.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 27 Then 'Esc Press
            funExittoledgers("direct")
        End If
        If KeyAscii = 13 Then
            ' Cleared here so the check after the focus change reflects only this validation pass;
            ' a cancelled validation keeps focus in txtEntryNo and leaves the flag False.
            vchValidate = False

            txtDateDeposite.Focus()
            If vchValidate = True Then
                txtDateDeposite.Visible = True
                txtDateDeposite.Focus()
            End If
        Else

            txtEntryNo.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Rejects an entry number already used in vouchers: in "new" mode against any voucher, in
    ''' "modify" mode against any voucher other than myVoucherNo. Cancelling keeps focus in the box
    ''' and shows the message through ErrorProvider1.
    ''' </summary>
    Private Sub txtEntryNo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtEntryNo.Validating
        vchValidate = False
        If txtEntryNo.Text.Trim.Length > 0 And myVchKey = 13 Then

            Dim mychkk As Boolean = False
            If meNewModify = "new" Then
                mychkk = CheckOldRecord("vouchers", "entryno", txtEntryNo.Text, 1)
            ElseIf meNewModify = "modify" Then
                mychkk = CheckOldRecord_2Field("vouchers", "entryno", txtEntryNo.Text, "=", "voucher", myVoucherNo, "<>", 1, 1)
            End If
            If mychkk = True Then
                e.Cancel = True
                Me.ErrorProvider1.SetError(sender, "Allready Exist : " & txtEntryNo.Text)
                txtEntryNo.Focus()
            End If
        End If
    End Sub
    Private Sub txtEntryNo_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEntryNo.Validated
        ' Clears any earlier duplicate message and marks the entry number as validated.
        ErrorProvider1.SetError(sender, "")
        vchValidate = True
    End Sub

    ''' <summary>
    ''' Enter in pdcpost mode moves on to the cut-off date. In other modes it loads the grid
    ''' straight away for the deposit date and moves into the grid, or reports that nothing was
    ''' found and stays on the date.
    ''' </summary>
    Private Sub txtDateDeposite_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDateDeposite.KeyDown
        If e.KeyCode = Keys.Escape Then 'Esc Press
            funExittoledgers("direct")
        ElseIf e.KeyCode = Keys.Enter Then
            If meNewModify = "pdcpost" Then
                txtDateUpto.Focus()
            Else
                VoucherModify_GridUpdate()
                If DGV.Rows.Count > 0 Then
                    ' The header panel is disabled while the grid has focus, so keys go to the
                    ' grid until the form is closed.
                    panelTop.Enabled = False
                    DGV.Enabled = True
                    DGV.Focus()
                    DGV_SelectionChanged1(DGV, New System.EventArgs)
                Else
                    MsgBox("No Pending Cheues Upto " & txtDateUpto.Text)
                    txtDateDeposite.Focus()
                End If
            End If

        ElseIf e.KeyCode = Keys.Up Then
            txtEntryNo.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Enter loads the pending cheques up to this cut-off date and moves into the grid. An empty
    ''' result reports the date and sends focus back to the deposit date.
    ''' </summary>
    Private Sub txtDateUpto_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDateUpto.KeyDown
        If e.KeyCode = Keys.Escape Then 'Esc Press
            funExittoledgers("direct")
        ElseIf e.KeyCode = Keys.Enter Then
            VoucherModify_GridUpdate()
            If DGV.Rows.Count > 0 Then
                panelTop.Enabled = False
                DGV.Enabled = True
                DGV.Focus()
                DGV_SelectionChanged1(DGV, New System.EventArgs)
            Else
                MsgBox("No Pending Cheues Upto " & txtDateUpto.Text)
                txtDateDeposite.Focus()
            End If

        ElseIf e.KeyCode = Keys.Up Then
            txtDateDeposite.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Shows the two remark columns of row id under the grid; id must be a valid grid row index.
    ''' </summary>
    Public Sub Get_Remark(ByVal id As Integer)
        lblRemark1.Text = Me.DGV("remark", id).Value
        lblRemark2.Text = Me.DGV("remark1", id).Value

    End Sub
    ''' <summary>
    ''' Posts every ticked cheque as a deposit dated txtDateDeposite under slip txtEntryNo.
    ''' txtDateDeposite must hold a date Convert.ToDateTime can parse, or the first ticked row
    ''' throws and the catch restores the form and shows the message. Returns whether every
    ''' ticked cheque was posted.
    ''' </summary>
    Public Function Save_Records() As Boolean
        ' One connection is shared by every cheque, but each cheque opens and commits its own
        ' transaction on it.
        Dim myConn As New OleDbConnection
        Dim myTrans As OleDbTransaction = Nothing
        Try
            Me.Enabled = False
            WaitShadow.Show()
            WaitShadow.ShadoAlign(pleasewaitform)
            pleasewaitform.lblMsg1.Text = "Saving Accounts"
            WaitShadow.Refresh()
            pleasewaitform.Refresh()
            Me.Refresh()
            Dim myCmd As New OleDbCommand
            myConn.ConnectionString = connectionString
            myConn.Open()
            ' A row is posted only when it has a party name and is ticked; rows left without a
            ' name, such as the blank row ExitVoucher adds, are skipped.
            For i As Integer = 0 To DGV.Rows.Count - 1
                If DGV.Item("pname", i).Value <> Nothing And DGV.Item("check", i).Value = True Then
                    pleasewaitform.lblMsg1.Text = "Saving Accounts"
                    WaitShadow.Refresh()
                    pleasewaitform.Refresh()
                    'For Accounts Last Transaction Date
                    If myLastTransactionDateAccounts < Convert.ToDateTime(txtDateDeposite.Text) Then
                        ' The stored last transaction date only moves forward; an earlier deposit
                        ' date leaves it as it is.
                        myLastTransactionDateAccounts = Convert.ToDateTime(txtDateDeposite.Text)
                    End If

                    ' Each cheque gets its own transaction, so a failure at a later cheque leaves
                    ' earlier cheques already committed.
                    myTrans = myConn.BeginTransaction()
                    myCmd = New OleDbCommand
                    myCmd.Connection = myConn
                    myCmd.Transaction = myTrans
                    ' Removes the cheque's pending post-dated lines (pdc = 'Y') for this voucher
                    ' number before the dated lines are written under the same number.
                    myCmd.CommandText = "delete from vouchers where voucher=? and pdc='Y' "
                    myCmd.Parameters.AddWithValue("@voucher", Val(DGV.Item("voucher", i).Value))
                    myCmd.ExecuteNonQuery()

                    'Dynamic Debit Part
                    myCmd = New OleDbCommand
                    myCmd.Connection = myConn
                    myCmd.Transaction = myTrans
                    ' OleDb binds ? placeholders by position, not by the @ names, so the
                    ' AddWithValue calls must stay in the same order as this column list.
                    myCmd.CommandText = "insert into vouchers(e_date,vchno,voucher,pcode,pcode1,book,type,remark,remark1,eno,e_no,ceby,cdt,cd,debit,credit,remark3,no1,syncs,pdc,slip,entrysno,mr,no5,chqno,bankn,bankb) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                    myCmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(txtDateDeposite.Text))
                    myCmd.Parameters.AddWithValue("@vchno", DGV.Item("vchno", i).Value)
                    myCmd.Parameters.AddWithValue("@voucher", Val(DGV.Item("voucher", i).Value))
                    myCmd.Parameters.AddWithValue("@pcode", DGV.Item("pcode", i).Value)
                    myCmd.Parameters.AddWithValue("@pcode1", myCBcode)
                    myCmd.Parameters.AddWithValue("@book", DGV.Item("book", i).Value)
                    myCmd.Parameters.AddWithValue("@type", DGV.Item("type", i).Value)
                    ' The remark keeps the original text and appends the cheque's own date, since
                    ' e_date now becomes the deposit date.
                    myCmd.Parameters.AddWithValue("@remark", DGV.Item("remark", i).Value & "    Date : " & Convert.ToDateTime(DGV.Item("e_date", i).Value))
                    myCmd.Parameters.AddWithValue("@remark1", DGV.Item("remark1", i).Value)
                    myCmd.Parameters.AddWithValue("@eno", 1)
                    myCmd.Parameters.AddWithValue("@e_no", 0)
                    ' The creating user and creation time are stored only in the form EncryptData
                    ' returns.
                    myCmd.Parameters.AddWithValue("@ceby", EncryptData(currentuserNAME))
                    myCmd.Parameters.AddWithValue("@cdt", EncryptData(Format(DateAndTime.Now, "dd-MM-yyyy HH:mm:ss")))
                    ' The party line carries the cheque amount plus no1. With debit 1000 and no1
                    ' 50 in PAY mode, the party is debited 1050, the bank line below is credited
                    ' 1000 and the extra line is credited 50, which balances. Otherwise the sides
                    ' are mirrored.
                    If meAsPDC = "PAY" Then
                        myCmd.Parameters.AddWithValue("@cd", "Dr")
                        myCmd.Parameters.AddWithValue("@debit", Val(DGV.Item("debit", i).Value) + Val(DGV.Item("no1", i).Value))
                        myCmd.Parameters.AddWithValue("@credit", 0)
                    Else
                        myCmd.Parameters.AddWithValue("@cd", "Cr")
                        myCmd.Parameters.AddWithValue("@debit", 0)
                        myCmd.Parameters.AddWithValue("@credit", Val(DGV.Item("debit", i).Value) + Val(DGV.Item("no1", i).Value))
                    End If

                    myCmd.Parameters.AddWithValue("@remark3", "")
                    myCmd.Parameters.AddWithValue("@no1", 0)
                    myCmd.Parameters.AddWithValue("@syncs", "N")
                    ' pdc is written empty, so these rows no longer match the pdc='Y' query that
                    ' lists pending cheques.
                    myCmd.Parameters.AddWithValue("@pdc", "")

                    myCmd.Parameters.AddWithValue("@slip", txtEntryNo.Text)
                    ' entrysno is the grid row position plus one, not a count of ticked rows, so
                    ' skipped rows leave gaps.
                    myCmd.Parameters.AddWithValue("@entrySno", i + 1)
                    myCmd.Parameters.AddWithValue("@mr", myPartyMr & String.Empty)
                    If Trim(meOthers & String.Empty) = "yes" Then
                        myCmd.Parameters.AddWithValue("@no5", 1)
                    Else
                        myCmd.Parameters.AddWithValue("@no5", 0)
                    End If

                    myCmd.Parameters.AddWithValue("@chqno", DGV.Item("chqno", i).Value)
                    myCmd.Parameters.AddWithValue("@bankn", DGV.Item("bankn", i).Value)
                    myCmd.Parameters.AddWithValue("@bankb", DGV.Item("bankb", i).Value)

                    myCmd.ExecuteNonQuery()


                    'Dynamic Credit Part
                    myCmd = New OleDbCommand
                    myCmd.Connection = myConn
                    myCmd.Transaction = myTrans
                    ' Bank line, eno 2 and e_no 1: pcode and pcode1 swap relative to the party
                    ' line, so the bank account is posted against the party for the cheque amount
                    ' without no1.
                    myCmd.CommandText = "insert into vouchers(e_date,vchno,voucher,pcode,pcode1,book,type,remark,remark1,eno,e_no,ceby,cdt,cmby,mdt,cd,debit,credit,syncs,pdc,slip,entrySno,mr,no5,chqno,bankn,bankb) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                    myCmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(txtDateDeposite.Text))
                    myCmd.Parameters.AddWithValue("@vchno", DGV.Item("vchno", i).Value)
                    myCmd.Parameters.AddWithValue("@voucher", Val(DGV.Item("voucher", i).Value))
                    myCmd.Parameters.AddWithValue("@pcode", myCBcode)
                    myCmd.Parameters.AddWithValue("@pcode1", DGV.Item("pcode", i).Value)
                    myCmd.Parameters.AddWithValue("@book", DGV.Item("book", i).Value)
                    myCmd.Parameters.AddWithValue("@type", DGV.Item("type", i).Value)
                    myCmd.Parameters.AddWithValue("@remark", DGV.Item("remark", i).Value & "    Date : " & Convert.ToDateTime(DGV.Item("e_date", i).Value))
                    myCmd.Parameters.AddWithValue("@remark1", DGV.Item("remark1", i).Value)
                    myCmd.Parameters.AddWithValue("@eno", 2)
                    myCmd.Parameters.AddWithValue("@e_no", 1)
                    myCmd.Parameters.AddWithValue("@ceby", EncryptData(currentuserNAME))
                    myCmd.Parameters.AddWithValue("@cdt", EncryptData(Format(DateAndTime.Now, "dd-MM-yyyy HH:mm:ss")))
                    myCmd.Parameters.AddWithValue("@cmby", EncryptData(""))
                    myCmd.Parameters.AddWithValue("@mdt", EncryptData(""))
                    If meAsPDC = "PAY" Then
                        myCmd.Parameters.AddWithValue("@cd", "Cr")
                        myCmd.Parameters.AddWithValue("@debit", 0)
                        myCmd.Parameters.AddWithValue("@credit", Val(DGV.Item("debit", i).Value))
                    Else
                        myCmd.Parameters.AddWithValue("@cd", "Dr")
                        myCmd.Parameters.AddWithValue("@debit", Val(DGV.Item("debit", i).Value))
                        myCmd.Parameters.AddWithValue("@credit", 0)
                    End If
                    myCmd.Parameters.AddWithValue("@syncs", "N")
                    myCmd.Parameters.AddWithValue("@pdc", "")

                    myCmd.Parameters.AddWithValue("@slip", txtEntryNo.Text)
                    myCmd.Parameters.AddWithValue("@entrySno", i + 1)
                    myCmd.Parameters.AddWithValue("@mr", myPartyMr & String.Empty)
                    myCmd.Parameters.AddWithValue("@no5", 0)
                    myCmd.Parameters.AddWithValue("@chqno", DGV.Item("chqno", i).Value)
                    myCmd.Parameters.AddWithValue("@bankn", DGV.Item("bankn", i).Value)
                    myCmd.Parameters.AddWithValue("@bankb", DGV.Item("bankb", i).Value)

                    myCmd.ExecuteNonQuery()

                    ' The third line exists only when no1 is positive; zero or blank no1 posts
                    ' just the two lines.
                    If Val(DGV.Item("no1", i).Value) > 0 Then
                        myCmd = New OleDbCommand
                        myCmd.Connection = myConn
                        myCmd.Transaction = myTrans
                        myCmd.CommandText = "insert into vouchers(e_date,vchno,voucher,pcode,pcode1,book,type,remark,remark1,eno,e_no,ceby,cdt,cmby,mdt,cd,debit,credit,syncs,pdc,slip,entrySno,mr,no5,chqno,bankn,bankb) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        myCmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(txtDateDeposite.Text))
                        myCmd.Parameters.AddWithValue("@vchno", DGV.Item("vchno", i).Value)
                        myCmd.Parameters.AddWithValue("@voucher", Val(DGV.Item("voucher", i).Value))
                        ' The extra amount is posted to the account code held in the row's remark3
                        ' column, eno 3 and e_no 2, against the party.
                        myCmd.Parameters.AddWithValue("@pcode", DGV.Item("remark3", i).Value)
                        myCmd.Parameters.AddWithValue("@pcode1", DGV.Item("pcode", i).Value)
                        myCmd.Parameters.AddWithValue("@book", DGV.Item("book", i).Value)
                        myCmd.Parameters.AddWithValue("@type", DGV.Item("type", i).Value)
                        myCmd.Parameters.AddWithValue("@remark", DGV.Item("remark", i).Value & "    Date : " & Convert.ToDateTime(DGV.Item("e_date", i).Value))
                        myCmd.Parameters.AddWithValue("@remark1", DGV.Item("remark1", i).Value)
                        myCmd.Parameters.AddWithValue("@eno", 3)
                        myCmd.Parameters.AddWithValue("@e_no", 2)
                        myCmd.Parameters.AddWithValue("@ceby", EncryptData(currentuserNAME))
                        myCmd.Parameters.AddWithValue("@cdt", EncryptData(Format(DateAndTime.Now, "dd-MM-yyyy HH:mm:ss")))
                        myCmd.Parameters.AddWithValue("@cmby", EncryptData(""))
                        myCmd.Parameters.AddWithValue("@mdt", EncryptData(""))
                        If meAsPDC = "PAY" Then
                            myCmd.Parameters.AddWithValue("@cd", "Cr")
                            myCmd.Parameters.AddWithValue("@debit", 0)
                            myCmd.Parameters.AddWithValue("@credit", Val(DGV.Item("no1", i).Value))
                        Else
                            myCmd.Parameters.AddWithValue("@cd", "Dr")
                            myCmd.Parameters.AddWithValue("@debit", Val(DGV.Item("no1", i).Value))
                            myCmd.Parameters.AddWithValue("@credit", 0)
                        End If

                        myCmd.Parameters.AddWithValue("@syncs", "N")
                        myCmd.Parameters.AddWithValue("@pdc", "")

                        myCmd.Parameters.AddWithValue("@slip", txtEntryNo.Text)
                        myCmd.Parameters.AddWithValue("@entrySno", i + 1)
                        myCmd.Parameters.AddWithValue("@mr", myPartyMr & String.Empty)
                        myCmd.Parameters.AddWithValue("@no5", 0)
                        myCmd.Parameters.AddWithValue("@chqno", DGV.Item("chqno", i).Value)
                        myCmd.Parameters.AddWithValue("@bankn", DGV.Item("bankn", i).Value)
                        myCmd.Parameters.AddWithValue("@bankb", DGV.Item("bankb", i).Value)

                        myCmd.ExecuteNonQuery()

                    End If

                    myCmd = New OleDbCommand
                    myCmd.Connection = myConn
                    myCmd.Transaction = myTrans
                    ' Clears the post-dated flag on this voucher in both pendings and pend inside
                    ' the same transaction, so the lines and the flags change together or not at
                    ' all.
                    myCmd.CommandText = "update pendings set pdc='' where voucher=? and pdc='Y' "
                    myCmd.Parameters.AddWithValue("@voucher", Val(DGV.Item("voucher", i).Value))
                    myCmd.ExecuteNonQuery()

                    myCmd = New OleDbCommand
                    myCmd.Connection = myConn
                    myCmd.Transaction = myTrans
                    myCmd.CommandText = "update pend set pdc='' where voucher=? and pdc='Y' "
                    myCmd.Parameters.AddWithValue("@voucher", Val(DGV.Item("voucher", i).Value))
                    myCmd.ExecuteNonQuery()
                    ' myTrans is set to Nothing after commit so that the catch block does not roll
                    ' back a transaction already committed.
                    myTrans.Commit()
                    myTrans = Nothing

                    ' Outstanding balances and ledger balances are updated after the commit and
                    ' outside the transaction, on their own connections.
                    UpdateOutstanding(Val(DGV.Item("voucher", i).Value), DGV.Item("pcode", i).Value)

                    pleasewaitform.lblMsg2.Text = "Updating Balance"
                    pleasewaitform.Refresh()
                    Ledger_Balance_Update(Val(DGV.Item("voucher", i).Value), "")


                End If

            Next
            myConn.Close()
            pleasewaitform.Close()
            WaitShadow.Close()
            Me.Enabled = True
            Return True
        Catch ex As Exception
            ' Rolls back only the cheque being posted when the error occurred, then restores the
            ' form and reports the error.
            If myTrans IsNot Nothing Then myTrans.Rollback()
            myConn.Close()
            pleasewaitform.Close()
            WaitShadow.Close()
            Me.Enabled = True
            MsgBox(ex.ToString)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Recomputes the balance of each bill that voucher vchnoOut adjusts (type 'A' rows in pend).
    ''' Each bill's balance is rebuilt from all non-post-dated adjustments against it for party ord.
    ''' Save_Records calls it after commit with the voucher number and the party code.
    ''' </summary>
    Public Sub UpdateOutstanding(ByVal vchnoOut As Double, ByVal ord As String)
        Dim myCmd As New OleDbCommand
        Dim myConn As New OleDbConnection
        myConn.ConnectionString = connectionString
        myConn.Open()

        myCmd = New OleDbCommand
        myCmd.Connection = myConn
        ' Finds every bill this voucher adjusts. Each one is then recalculated on its own.
        myCmd.CommandText = "select adjvoucher from pend where voucher=? AND type='A' "
        myCmd.Parameters.AddWithValue("@voucher", vchnoOut)
        Dim myDA As New OleDbDataAdapter(myCmd)
        Dim myData As New DataSet
        myDA.Fill(myData, "pend")
        For Each row As DataRow In myData.Tables("pend").Rows

            myCmd = New OleDbCommand
            myCmd.Connection = myConn
            ' Totals final over all adjustments of that bill for this party, leaving out rows
            ' still flagged as post-dated. When there are no such rows, GROUP BY returns no row at
            ' all.
            myCmd.CommandText = "select sum(final) as total from pend where adjvoucher=?  and ord=? AND type='A' and (pdc is null or pdc<>'Y') group by adjvoucher"
            myCmd.Parameters.AddWithValue("@adjvoucher", row("adjvoucher"))
            myCmd.Parameters.AddWithValue("@ord", ord & String.Empty)
            Dim myDA1 As New OleDbDataAdapter(myCmd)
            Dim myData1 As New DataSet
            myDA1.Fill(myData1, "pend")
            If myData1.Tables("pend").Rows.Count > 0 Then
                For w As Integer = 0 To myData1.Tables("pend").Rows.Count - 1
                    Dim row1 As DataRow = myData1.Tables("pend").Rows(w)

                    myCmd = New OleDbCommand
                    myCmd.Connection = myConn
                    ' Both branches add total with its sign. A total of 300 gives final - itemope
                    ' + 300, and -300 gives final - itemope - 300.
                    If row1.Item("total") > 0 Then
                        myCmd.CommandText = "update pendings set balance=(final)-itemope+" & Math.Abs(row1.Item("total")) & " where voucher=?"
                    Else
                        myCmd.CommandText = "update pendings set balance=(final)-itemope-" & Math.Abs(row1.Item("total")) & " where voucher=?"
                    End If
                    myCmd.Parameters.AddWithValue("@voucher", row.Item("adjvoucher"))
                    myCmd.ExecuteNonQuery()
                Next
            Else
                ' With no remaining adjustments, the bill's balance goes back to final - itemope.
                myCmd = New OleDbCommand
                myCmd.Connection = myConn
                myCmd.CommandText = "update pendings set balance=final-(itemope) where voucher=?"
                myCmd.Parameters.AddWithValue("@voucher", row.Item("adjvoucher"))
                myCmd.ExecuteNonQuery()
            End If

        Next
        myConn.Close()
    End Sub
    ''' <summary>
    ''' Resets the grid to a single empty row with row 0 as the remembered row.
    ''' </summary>
    Public Sub ExitVoucher()
        Me.Enabled = True
        DGV.Rows.Clear()
        DGV.Rows.Add()
        di = 0
        DGV_SelectionChanged()
    End Sub
    ''' <summary>
    ''' "direct" closes the form at once. Any other value opens the exit confirmation panel and puts
    ''' focus on its No button.
    ''' </summary>
    Private Sub funExittoledgers(ByVal tp As String)
        If tp = "direct" Then
            loadframe()
            ' Closes the instance stored at pdcIndexPost and lowers that index, then hands focus
            ' back to the main form.
            newPDCpostForm(pdcIndexPost).Close()
            pdcIndexPost = pdcIndexPost - 1
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
        Else

            Shadow("exit")
            btnExitNo.Focus()
        End If

    End Sub
    ''' <summary>
    ''' Locks the header, remark and footer panels and titles the form by meVoucherBook. A book
    ''' outside the five listed keeps its current title.
    ''' </summary>
    Public Sub controldisable()
        panelTop.Enabled = False
        panelRemark.Enabled = False
        panelFooter.Enabled = False


        If meVoucherBook = "RECEIPT" Then
            lblTitle.Text = "MODIFY RECEIPT VOUCHER"

        ElseIf meVoucherBook = "PAYMENT" Then
            lblTitle.Text = "MODIFY PAYMENT VOUCHER"

        ElseIf meVoucherBook = "JOURNAL" Then
            lblTitle.Text = "MODIFY JOURNAL VOUCHER"

        ElseIf meVoucherBook = "FEES" Then
            lblTitle.Text = "MODIFY FEES VOUCHER"

        ElseIf meVoucherBook = "SALE" Then
            lblTitle.Text = "MODIFY SALE VOUCHER"

        End If


    End Sub

    ''' <summary>
    ''' Enables each control in the form's Controls collection, which holds only its direct
    ''' children.
    ''' </summary>
    Public Sub controlEnabled(ByRef currentForm As System.Windows.Forms.Form)
        Dim myCntrl As System.Windows.Forms.Control
        For Each myCntrl In currentForm.Controls
            myCntrl.Enabled = True
        Next myCntrl
    End Sub

    Private Sub funPrint()
    End Sub

    Private Sub DGV_SelectionChanged()
    End Sub
    ''' <summary>
    ''' Reads book and type of one voucher and sets meVoucherBook and meVoucherType from them. If
    ''' the voucher is not found, both keep their old values.
    ''' </summary>
    Public Sub VoucherModify(ByVal voucherNo As Double)
        Dim myConn As OleDbConnection
        Dim myDa As OleDbDataAdapter
        Dim myDs As DataSet
        Dim mystr As String
        myConn = New OleDbConnection
        myConn.ConnectionString = connectionString
        myConn.Open()
        mystr = "select book,type from vouchers WHERE voucher=" & voucherNo
        myDa = New OleDbDataAdapter(mystr, myConn)
        myDs = New DataSet
        myDa.Fill(myDs, "voucher")
        myConn.Close()
        If myDs.Tables("voucher").Rows.Count > 0 Then
            With myDs.Tables("voucher").Rows(0)
                ' Maps the one-letter book code to its name, for example "P" to "PAYMENT". A
                ' letter not listed gives an empty string.
                meVoucherBook = IIf(.Item("book") = "R", "RECEIPT", IIf(.Item("book") = "P", "PAYMENT", IIf(.Item("book") = "J", "JOURNAL", IIf(.Item("book") = "C", "CONTRA", IIf(.Item("book") = "D", "DEBIT NOTE", IIf(.Item("book") = "E", "CREDIT NOTE", IIf(.Item("book") = "S", "SALES", IIf(.Item("book") = "A", "PURCHASE", ""))))))))

                ' A trimmed type longer than one character gives "I"; anything shorter gives "A".
                meVoucherType = IIf(Len(Trim(.Item("type"))) > 1, "I", "A")
            End With
        End If

    End Sub
    ''' <summary>
    ''' Reloads the grid. In pdcpost mode it lists the party line (eno 1) of every post-dated
    ''' cheque of the book dated on or before the cut-off date. Otherwise it lists the party lines (eno 1) of the bank account
    ''' dated exactly on the given date, optionally for one slip.
    ''' </summary>
    Public Sub VoucherModify_GridUpdate()
        ' The query needs the date boxes to hold dates Convert.ToDateTime can parse. A parse or
        ' database failure closes the connection and shows the error, leaving the grid as it was.
        Dim myConn As OleDbConnection = Nothing

        Try
            Dim myCmd As New OleDb.OleDbCommand
            Dim myDS As New DataSet
            Dim myDA As OleDbDataAdapter
            myConn = New OleDbConnection
            myConn.ConnectionString = connectionString
            myConn.Open()

            myCmd = New OleDbCommand
            myCmd.Connection = myConn

            If meNewModify = "pdcpost" Then
                myCmd.CommandText = "Select v.*,l.lname,l.city from vouchers v,ledgername l where v.e_date<=? and l.id=v.pcode and v.eno=1 and pdc='Y' and book=?  order by v.entryno,v.entrysno"
                ' Parameters are added in the order their ? placeholders appear: the cut-off date
                ' and then the book.
                myCmd.Parameters.AddWithValue("@a", Convert.ToDateTime(txtDateUpto.Text))
                myCmd.Parameters.AddWithValue("@book", meVoucherBook & String.Empty)
            Else
                ' The slip filter and its parameter are added only when an entry number is typed,
                ' so the placeholder and parameter counts always match.
                myCmd.CommandText = "Select v.*,l.lname,l.city from vouchers v,ledgername l where v.e_date=? and l.id=v.pcode and v.eno=1 and v.book=? " & IIf(txtEntryNo.Text.Trim.Length > 0, " and v.slip=? ", "") & " and pcode1=? order by v.entryno,v.entrysno"
                myCmd.Parameters.AddWithValue("@a", Convert.ToDateTime(txtDateDeposite.Text))
                myCmd.Parameters.AddWithValue("@book", meVoucherBook & String.Empty)
                If txtEntryNo.Text.Trim.Length > 0 Then myCmd.Parameters.AddWithValue("@slip", txtEntryNo.Text)
                myCmd.Parameters.AddWithValue("@pcode1", myCBcode & String.Empty)
            End If

            myDA = New OleDbDataAdapter(myCmd)
            myDA.Fill(myDS, "vch")
            myConn.Close()
            ' The grid is cleared only after the query succeeds, and both sums restart from zero
            ' for the new rows.
            DGV.Rows.Clear()
            ctot = 0
            dtot = 0

            For j As Integer = 0 To myDS.Tables("vch").Rows.Count - 1
                Dim row As DataRow = myDS.Tables("vch").Rows(j)
                DGV.Rows.Add()
                ' Every loaded cheque starts ticked, so saving or printing straight away covers
                ' all of them.
                DGV.Item("check", DGV.Rows.Count - 1).Value = True
                DGV.Item("cd", DGV.Rows.Count - 1).Value = row.Item("cd")
                DGV.Item("vchno", DGV.Rows.Count - 1).Value = row.Item("vchno")
                DGV.Item("voucher", DGV.Rows.Count - 1).Value = row.Item("voucher")
                DGV.Item("e_date", DGV.Rows.Count - 1).Value = Format(row.Item("e_date"), "dd-MM-yyyy")
                DGV.Item("pcode", DGV.Rows.Count - 1).Value = row.Item("pcode")
                DGV.Item("pcode1", DGV.Rows.Count - 1).Value = row.Item("pcode1")
                DGV.Item("book", DGV.Rows.Count - 1).Value = row.Item("book")
                DGV.Item("type", DGV.Rows.Count - 1).Value = row.Item("type")
                DGV.Item("pname", DGV.Rows.Count - 1).Value = row.Item("lname")
                DGV.Item("city", DGV.Rows.Count - 1).Value = row.Item("city")
                ' For book "R" the credit column is shown, otherwise the debit column, in the same
                ' grid column. Amounts are formatted to Setting.Deci decimals, so with 2 decimals
                ' 1500 shows as "1500.00". Zero or negative amounts show as empty.
                If meVoucherBook = "R" Then
                    DGV.Item("debit", DGV.Rows.Count - 1).Value = IIf(Val(row.Item("credit")) > 0, Format(row.Item("credit"), "0." & New String("0", Setting.Deci)), "")
                    DGV.Item("no1", DGV.Rows.Count - 1).Value = IIf(Val(row.Item("no1") & String.Empty) > 0, Format(Val(row.Item("no1") & String.Empty), "0." & New String("0", Setting.Deci)), "")
                Else
                    DGV.Item("debit", DGV.Rows.Count - 1).Value = IIf(Val(row.Item("debit")) > 0, Format(row.Item("debit"), "0." & New String("0", Setting.Deci)), "")
                    DGV.Item("no1", DGV.Rows.Count - 1).Value = IIf(Val(row.Item("no1") & String.Empty) > 0, Format(Val(row.Item("no1") & String.Empty), "0." & New String("0", Setting.Deci)), "")
                End If
                DGV.Item("remark", DGV.Rows.Count - 1).Value = row.Item("remark")
                DGV.Item("remark1", DGV.Rows.Count - 1).Value = row.Item("remark1")
                DGV.Item("e_no", DGV.Rows.Count - 1).Value = row.Item("e_no")
                DGV.Item("eno", DGV.Rows.Count - 1).Value = row.Item("eno")


                DGV.Item("ceby", DGV.Rows.Count - 1).Value = row.Item("ceby")
                DGV.Item("cedt", DGV.Rows.Count - 1).Value = row.Item("cedt")
                DGV.Item("cmby", DGV.Rows.Count - 1).Value = row.Item("cmby")
                DGV.Item("cmbdt", DGV.Rows.Count - 1).Value = row.Item("cmbdt")
                DGV.Item("remark3", DGV.Rows.Count - 1).Value = row.Item("remark3")

                DGV.Item("chqno", DGV.Rows.Count - 1).Value = row.Item("chqno")
                DGV.Item("bankn", DGV.Rows.Count - 1).Value = row.Item("bankN")
                DGV.Item("bankb", DGV.Rows.Count - 1).Value = row.Item("bankB")

                ' Both sides are summed for every loaded row, ticked or not, so the first totals
                ' equal the selected total only because all rows start ticked.
                ctot = ctot + Val(row.Item("credit"))
                dtot = dtot + Val(row.Item("debit"))

            Next
            ' Totals are shown with two decimals, whatever Setting.Deci is.
            lblTotalDr.Text = Format(Val(ctot + dtot), "0.00")

            lblTotalSelected.Text = "Selected Total : " & Format(Val(ctot + dtot), "0.00")

        Catch ex As Exception
            If myConn IsNot Nothing Then myConn.Close()
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Adds up the shown amount of each ticked row. Val reads an empty cell as 0 and stops at the
    ''' first character that is not part of a number.
    ''' </summary>
    Public Sub GetTotals()
        Dim s As Double = 0
        For Each dg As DataGridViewRow In DGV.Rows
            If dg.Cells("check").Value = True Then
                s = s + Val(dg.Cells("debit").Value)
            End If
        Next
        ' The last page of the printout reads this label back and splits it at ":", so the text
        ' needs a single colon before the amount.
        lblTotalSelected.Text = "Selected Total : " & Format(Val(s), "0.00")
    End Sub

    ''' <summary>
    ''' Focused print and view buttons are drawn white on blue, and unfocused ones blue on white.
    ''' </summary>
    Private Sub btnPrintAll_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Enter, btnView.Enter, btnPrintNo.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub
    Private Sub btnPrintAll_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Leave, btnView.Leave, btnPrintNo.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub

    ''' <summary>
    ''' Esc on any print-panel button acts as No, which also closes the form.
    ''' </summary>
    Private Sub btnPrintYes_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btnView.KeyDown, btnPrint.KeyDown, btnPrintNo.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Escape Then
            btnPrintNo_Click(btnPrintNo, New System.EventArgs())
        End If
    End Sub
    ''' <summary>
    ''' Disables this form and opens the preview, passing this form and btnView to the preview form.
    ''' </summary>
    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        Dim PrintDoc As Printing.PrintDocument
        PrintDoc = New Printing.PrintDocument
        Me.Enabled = False
        Me.Focus()
        Me.Refresh()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        WaitShadow.Refresh()
        Me.Refresh()
        pleasewaitform.lblMsg1.Text = "Generating Report"
        pleasewaitform.Refresh()
        Report("VIEW")

        pleasewaitform.Close()
        WaitShadow.Close()

    End Sub

    ''' <summary>
    ''' Prints without a preview, then goes through the No handler, which hides the panel and closes
    ''' the form.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Dim PrintDoc As Printing.PrintDocument
        PrintDoc = New Printing.PrintDocument

        panelPrint.Visible = False
        panelShadow.Visible = False
        Me.Focus()
        Me.Refresh()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        WaitShadow.Refresh()
        Me.Refresh()
        pleasewaitform.lblMsg1.Text = "Generating Report"
        pleasewaitform.Refresh()
        Report("PRINT")

        pleasewaitform.Close()
        WaitShadow.Close()
        btnPrintNo_Click(btnPrintNo, New System.EventArgs())

    End Sub

    Private Sub btnPrintNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintNo.Click
        panelPrint.Visible = False
        panelShadow.Visible = False
        funExittoledgers("direct")

    End Sub

    ''' <summary>
    ''' Shows the dialog panel for "save", "exit", "cheque" or "print". A shadow panel of the same
    ''' size sits 15 pixels lower and to the right, and the dialog is brought in front of it. Other
    ''' strings do nothing.
    ''' </summary>
    Private Sub Shadow(ByVal typ As String)
        If typ = "save" Then
            panelShadow.Width = panelSave.Width
            panelShadow.Height = panelSave.Height
            panelShadow.Left = panelSave.Left + 15
            panelShadow.Top = panelSave.Top + 15
            panelShadow.Visible = True
            panelSave.Visible = True
            panelSave.BringToFront()

        ElseIf typ = "exit" Then
            panelShadow.Width = panelExit.Width
            panelShadow.Height = panelExit.Height
            panelShadow.Left = panelExit.Left + 15
            panelShadow.Top = panelExit.Top + 15
            panelShadow.Visible = True
            panelExit.Visible = True
            panelExit.BringToFront()
        ElseIf typ = "cheque" Then
            panelShadow.Width = panelChq.Width
            panelShadow.Height = panelChq.Height
            panelShadow.Left = panelChq.Left + 15
            panelShadow.Top = panelChq.Top + 15
            panelShadow.Visible = True
            panelChq.Visible = True
            panelChq.BringToFront()

        ElseIf typ = "print" Then
            panelShadow.Width = panelPrint.Width
            panelShadow.Height = panelPrint.Height
            panelShadow.Left = panelPrint.Left + 15
            panelShadow.Top = panelPrint.Top + 15
            panelShadow.Visible = True
            panelPrint.Visible = True
            panelPrint.BringToFront()

        End If
    End Sub

    ''' <summary>
    ''' Hides the save dialog and returns focus to the grid at row di.
    ''' </summary>
    Private Sub btnSaveNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveNo.Click
        panelSave.Visible = False
        panelShadow.Visible = False
        DGV.Enabled = True
        DGV.CurrentCell = DGV.Rows(di).Cells("pname")
        DGV_SelectionChanged()
        DGV.Focus()
    End Sub

    ''' <summary>
    ''' Save_Records shows its own wait and error messages, so this handler only chooses what
    ''' follows.
    ''' </summary>
    Private Sub btnSaveYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveYes.Click
        panelSave.Visible = False
        panelShadow.Visible = False
        ' A successful save is followed straight by the print dialog; a failed one reloads the
        ' pending cheques and returns to the grid.
        If Save_Records() Then
            Shadow("print")
            btnPrint.Focus()
        Else
            VoucherModify_GridUpdate()
            DGV.Enabled = True
            DGV.Focus()
        End If
    End Sub

    Private Sub btnExitNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExitNo.Click
        panelExit.Visible = False
        panelShadow.Visible = False
        DGV.Enabled = True
        DGV.CurrentCell = DGV.Rows(di).Cells("pname")
        DGV_SelectionChanged()
        DGV.Focus()
    End Sub

    ''' <summary>
    ''' Restores the frame, closes the form and hands focus back to the main form.
    ''' </summary>
    Private Sub btnExitYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExitYes.Click
        loadframe()
        Me.Close()
        mainform.Enabled = True
        mainform.Buttons.Button0.Focus()
    End Sub

    Private Sub btnSaveNo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveYes.Enter, btnSaveNo.Enter, btnExitYes.Enter, btnExitNo.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub
    Private Sub btnSaveNo_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveYes.Leave, btnSaveNo.Leave, btnExitYes.Leave, btnExitNo.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub

    ''' <summary>
    ''' Esc on any save or exit button hides both dialogs and returns to the grid at row di.
    ''' </summary>
    Private Sub btnSaveNo_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btnSaveYes.KeyDown, btnSaveNo.KeyDown, btnExitYes.KeyDown, btnExitNo.KeyDown
        If e.KeyCode = Keys.Escape Then
            panelSave.Visible = False
            panelExit.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            DGV.CurrentCell = DGV.Rows(di).Cells("pname")
            DGV_SelectionChanged()
            DGV.Focus()
        End If
    End Sub

    ''' <summary>
    ''' A click on the check column flips the tick of the current row and refreshes the selected
    ''' total. Header clicks, with a row index of -1, are ignored.
    ''' </summary>
    Private Sub DGV_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV.CellClick
        If e.ColumnIndex = DGV.Columns("check").Index AndAlso e.RowIndex >= 0 Then
            If DGV.Item("check", DGV.CurrentRow.Index).Value = True Then
                DGV.Item("check", DGV.CurrentRow.Index).Value = False
            Else
                DGV.Item("check", DGV.CurrentRow.Index).Value = True
            End If
            GetTotals()
        End If
    End Sub

    Private Sub DGV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Esc in the grid asks for confirmation instead of closing at once.
            funExittoledgers("loop")
        End If

    End Sub
    Private Sub DGV_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DGV.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)

        ' JetLoad_KeyDown sees every key before the handling below.
        JetLoad_KeyDown(KeyAscii, sender, Me)

        ' Ticking keys and Ctrl+S (code 19) work only in pdcpost mode. Space toggles the current
        ' row, "+" (43) ticks it and "-" (45) unticks it, each moving down one row when not on the
        ' last. "*" (42) ticks all rows and "/" (47) unticks all. The selected total is refreshed
        ' after each.
        If meNewModify = "pdcpost" Then
            If KeyAscii = 19 Then 'Ctrl+S Press
                DGV.Enabled = False
                Shadow("save")
                btnSaveYes.Focus()
            End If

            If KeyAscii = 32 Then
                If DGV.Item("check", DGV.CurrentRow.Index).Value = True Then
                    DGV.Item("check", DGV.CurrentRow.Index).Value = False
                Else
                    DGV.Item("check", DGV.CurrentRow.Index).Value = True
                End If
                GetTotals()
            ElseIf KeyAscii = 43 Then
                DGV.Item("check", DGV.CurrentRow.Index).Value = True
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
                GetTotals()
            ElseIf KeyAscii = 45 Then
                DGV.Item("check", DGV.CurrentRow.Index).Value = False
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
                GetTotals()
            ElseIf KeyAscii = 42 Then
                For i As Integer = 0 To DGV.Rows.Count - 1
                    DGV.Rows(i).Cells("check").Value = True
                Next
                GetTotals()
            ElseIf KeyAscii = 47 Then
                For i As Integer = 0 To DGV.Rows.Count - 1
                    DGV.Rows(i).Cells("check").Value = False
                Next
                GetTotals()

            End If

        Else
            ' In other modes Ctrl+P (code 16) opens the print panel.
            If KeyAscii = 16 Then 'Ctrl+P Press
                DGV.Enabled = True
                Shadow("print")
                btnView.Focus()
            End If
        End If
        ' Every key is marked handled, so the grid itself never acts on typed characters.
        e.Handled = True

    End Sub

    ''' <summary>
    ''' Shows the current row's remarks. The empty catch covers moments with no current row, such as
    ''' while the grid is being cleared.
    ''' </summary>
    Private Sub DGV_SelectionChanged1(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV.SelectionChanged
        Try

            lblRemark1.Text = DGV("remark", DGV.CurrentRow.Index).Value
            lblRemark2.Text = DGV("remark1", DGV.CurrentRow.Index).Value

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Counts the ticked rows, works out the page count and either previews or prints a new
    ''' PrintDocument. Page drawing is done by Print_Ledger_FullPageLedger, one event per page,
    ''' using the form-level state reset here.
    ''' </summary>
    Public Sub Report(ByVal pp As String)
        Dim PrintDoc As Printing.PrintDocument
        PrintDoc = New Printing.PrintDocument
        Dim sPrinterName As String = String.Empty
        sno = 0
        rowPerPage = 62
        AddHandler PrintDoc.PrintPage, AddressOf Print_Ledger_FullPageLedger

        totalRows = 0
        For d As Integer = 0 To DGV.Rows.Count - 1
            If DGV.Item("check", d).Value = True Then totalRows += 1
        Next
        ' Each page after the first keeps one row free, so the page count is worked out twice.
        ' With 124 ticked rows: 124 / 62 gives 2 pages, 124 + 2 - 1 = 125 rows, and Int(125 / 62)
        ' = 2 with 124 < 125 makes 3 pages. With no ticked rows: totalRows becomes -1, Int(-1 /
        ' 62) = -1, and -62 < -1 raises it to 0.
        totalPage = Int(totalRows / rowPerPage)
        If (totalPage * rowPerPage < totalRows) Then totalPage = totalPage + 1
        totalRows = totalRows + (totalPage) - 1
        totalPage = Int(totalRows / rowPerPage)
        If (totalPage * rowPerPage < totalRows) Then totalPage = totalPage + 1
        curPage = 1
        curRow = 0
        carrDebit = 0
        carrCredit = 0
        carrBalance = 0

        ' Checks the grid's row count, ticked or not. With rows present but none ticked, a page
        ' still prints with headers and totals and no cheque rows.
        If DGV.Rows.Count > 0 Then
            If pp = "VIEW" Then
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = btnView
                PrintPriviewForm.PrintPreviewControl1.Document = PrintDoc
            ElseIf pp = "PRINT" Then
                PrintDoc.DocumentName = "AllLedgers"
                PrintDoc.Print()
            End If
        Else
            MsgBox("No record found")
        End If

    End Sub
    ''' <summary>
    ''' Draws one page: the page number and heading block, column titles, then ticked rows from
    ''' curRow until rowPerPage rows are used. It ends with either a carried-over total and
    ''' HasMorePages, or the grand total, the amount in words and a full reset of the shared print
    ''' state.
    ''' </summary>
    Public Sub Print_Ledger_FullPageLedger(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim sPrinterName As String = String.Empty
        Dim currentLine As Double = 0.0
        Dim Drawfont As Font
        Dim DrawBrush As SolidBrush
        Dim drawloc As Point
        Dim textLetter As String = String.Empty
        Dim SizeF As SizeF
        ' The page number is drawn only when there is at least one page counted, right-aligned to
        ' end at x = 750.
        If totalPage > 0 Then
            textLetter = "Page : " & curPage & " of " & totalPage
            Drawfont = New System.Drawing.Font("Courier New", 8, FontStyle.Bold)
            SizeF = e.Graphics.MeasureString(textLetter, Drawfont)
            DrawBrush = New SolidBrush(Color.Black)
            drawloc = New Point(50 + (700 - SizeF.Width), 5)
            e.Graphics.DrawString(textLetter, Drawfont, DrawBrush, drawloc)
        End If

        ' Vertical positions run 15 for the title, 30 for the account line, 55 for the name line,
        ' a rule at 80, column titles at 90 and a rule at 110. Stepping back 10 to 100 puts the
        ' first row at 115, with each row 15 lower.
        currentLine = 15
        Drawfont = New System.Drawing.Font("Times New Roman", 14, FontStyle.Bold)
        SizeF = e.Graphics.MeasureString(myCBname, Drawfont)
        DrawBrush = New SolidBrush(Color.Blue)
        drawloc = New Point(50 + (750 - SizeF.Width) / 2, currentLine)
        e.Graphics.DrawString(myCBname, Drawfont, DrawBrush, drawloc)

        currentLine = currentLine + 15
        textLetter = "A/C No.  : "
        Drawfont = New System.Drawing.Font("Courier New", 10, FontStyle.Regular)
        SizeF = e.Graphics.MeasureString(textLetter, Drawfont)
        DrawBrush = New SolidBrush(Color.Black)
        drawloc = New Point(50, currentLine)
        e.Graphics.DrawString(textLetter, Drawfont, DrawBrush, drawloc)

        textLetter = myCBacount
        Drawfont = New System.Drawing.Font("Arial", 10, FontStyle.Bold)
        SizeF = e.Graphics.MeasureString(textLetter, Drawfont)
        DrawBrush = New SolidBrush(Color.Black)
        drawloc = New Point(140, currentLine)
        e.Graphics.DrawString(textLetter, Drawfont, DrawBrush, drawloc)

        textLetter = "Date    : "
        Drawfont = New System.Drawing.Font("Courier New", 10, FontStyle.Regular)
        SizeF = e.Graphics.MeasureString(textLetter, Drawfont)
        DrawBrush = New SolidBrush(Color.Black)
        drawloc = New Point(600, currentLine)
        e.Graphics.DrawString(textLetter, Drawfont, DrawBrush, drawloc)

        textLetter = txtDateDeposite.Text
        Drawfont = New System.Drawing.Font("Arial", 10, FontStyle.Bold)
        SizeF = e.Graphics.MeasureString(textLetter, Drawfont)
        DrawBrush = New SolidBrush(Color.Black)
        drawloc = New Point(680, currentLine)
        e.Graphics.DrawString(textLetter, Drawfont, DrawBrush, drawloc)

        currentLine = currentLine + 25
        textLetter = "A/C Name :"
        Drawfont = New System.Drawing.Font("Courier New", 10, FontStyle.Regular)
        SizeF = e.Graphics.MeasureString(textLetter, Drawfont)
        DrawBrush = New SolidBrush(Color.Black)
        drawloc = New Point(50, currentLine)
        e.Graphics.DrawString(textLetter, Drawfont, DrawBrush, drawloc)

        textLetter = compname
        Drawfont = New System.Drawing.Font("Arial", 10, FontStyle.Bold)
        SizeF = e.Graphics.MeasureString(textLetter, Drawfont)
        DrawBrush = New SolidBrush(Color.Black)
        drawloc = New Point(140, currentLine)
        e.Graphics.DrawString(textLetter, Drawfont, DrawBrush, drawloc)

        textLetter = "Slip No.: "
        Drawfont = New System.Drawing.Font("Courier New", 10, FontStyle.Regular)
        SizeF = e.Graphics.MeasureString(textLetter, Drawfont)
        DrawBrush = New SolidBrush(Color.Black)
        drawloc = New Point(600, currentLine)
        e.Graphics.DrawString(textLetter, Drawfont, DrawBrush, drawloc)

        textLetter = txtEntryNo.Text
        Drawfont = New System.Drawing.Font("Arial", 10, FontStyle.Bold)
        SizeF = e.Graphics.MeasureString(textLetter, Drawfont)
        DrawBrush = New SolidBrush(Color.Black)
        drawloc = New Point(680, currentLine)
        e.Graphics.DrawString(textLetter, Drawfont, DrawBrush, drawloc)


        Dim myPen As System.Drawing.Pen
        myPen = New System.Drawing.Pen(Drawing.Color.Black, 1)
        currentLine = currentLine + 25
        Dim P1 As New Point(50, currentLine)
        Dim P2 As New Point(800, currentLine)
        e.Graphics.DrawLine(myPen, P1, P2)

        currentLine = currentLine + 10
        Drawfont = New System.Drawing.Font("Arial Narrow", 8, FontStyle.Bold)
        textLetter = "S.NO."
        SizeF = e.Graphics.MeasureString(textLetter, Drawfont)
        DrawBrush = New SolidBrush(Color.Black)
        drawloc = New Point(50 + (25 - SizeF.Width), currentLine)
        e.Graphics.DrawString(textLetter, Drawfont, DrawBrush, drawloc)

        Drawfont = New System.Drawing.Font("Arial", 8, FontStyle.Bold)
        textLetter = "CHEQUE NO."
        SizeF = e.Graphics.MeasureString(textLetter, Drawfont)
        DrawBrush = New SolidBrush(Color.Black)
        drawloc = New Point(80, currentLine)
        e.Graphics.DrawString(textLetter, Drawfont, DrawBrush, drawloc)

        textLetter = "CHEQUE DATE"
        SizeF = e.Graphics.MeasureString(textLetter, Drawfont)
        DrawBrush = New SolidBrush(Color.Black)
        drawloc = New Point(180, currentLine)
        e.Graphics.DrawString(textLetter, Drawfont, DrawBrush, drawloc)

        textLetter = "BANK NAME"
        SizeF = e.Graphics.MeasureString(textLetter, Drawfont)
        DrawBrush = New SolidBrush(Color.Black)
        drawloc = New Point(280, currentLine)
        e.Graphics.DrawString(textLetter, Drawfont, DrawBrush, drawloc)

        textLetter = "BANK BRANCH"
        SizeF = e.Graphics.MeasureString(textLetter, Drawfont)
        DrawBrush = New SolidBrush(Color.Black)
        drawloc = New Point(400, currentLine)
        e.Graphics.DrawString(textLetter, Drawfont, DrawBrush, drawloc)

        textLetter = "PARTY NAME"
        SizeF = e.Graphics.MeasureString(textLetter, Drawfont)
        DrawBrush = New SolidBrush(Color.Black)
        drawloc = New Point(500, currentLine)
        e.Graphics.DrawString(textLetter, Drawfont, DrawBrush, drawloc)

        textLetter = "AMOUNT"
        SizeF = e.Graphics.MeasureString(textLetter, Drawfont)
        DrawBrush = New SolidBrush(Color.Black)
        drawloc = New Point(680 + (80 - SizeF.Width), currentLine)
        e.Graphics.DrawString(textLetter, Drawfont, DrawBrush, drawloc)

        currentLine = currentLine + 20
        P1 = New Point(50, currentLine)
        P2 = New Point(800, currentLine)
        e.Graphics.DrawLine(myPen, P1, P2)

        currentLine = currentLine - 10

        Drawfont = New System.Drawing.Font("Arial", 8, FontStyle.Bold)
        ' Pages after the first keep one row free, matching the row per page break counted in Report.
        Dim rowsPrinted As Integer = If(curPage > 1, 1, 0)
        ' Resumes at curRow, the first grid row not examined on the previous page. Unticked rows
        ' are passed over without using a printed row.
        For r As Integer = curRow To DGV.Rows.Count - 1
            If DGV.Item("check", r).Value = True Then

                Drawfont.Dispose()
                Drawfont = New System.Drawing.Font("Arial", 8, FontStyle.Regular)
                rowsPrinted = rowsPrinted + 1
                currentLine = currentLine + 15
                sno += 1
                textLetter = sno
                SizeF = e.Graphics.MeasureString(textLetter, Drawfont)
                DrawBrush.Dispose()
                DrawBrush = New SolidBrush(Color.Black)
                drawloc = New Point(50 + (25 - SizeF.Width), currentLine)
                e.Graphics.DrawString(textLetter, Drawfont, DrawBrush, drawloc)

                textLetter = DGV.Item("chqno", r).Value & String.Empty
                SizeF = e.Graphics.MeasureString(textLetter, Drawfont)
                DrawBrush.Dispose()
                DrawBrush = New SolidBrush(Color.Black)
                drawloc = New Point(80, currentLine)
                e.Graphics.DrawString(textLetter, Drawfont, DrawBrush, drawloc)

                textLetter = DGV.Item("e_date", r).Value & String.Empty
                SizeF = e.Graphics.MeasureString(textLetter, Drawfont)
                DrawBrush.Dispose()
                DrawBrush = New SolidBrush(Color.Black)
                drawloc = New Point(180, currentLine)
                e.Graphics.DrawString(textLetter, Drawfont, DrawBrush, drawloc)

                ' Bank name, branch and party name are cut to 15, 13 and 25 characters so they
                ' stay inside their columns.
                textLetter = Mid(DGV.Item("bankn", r).Value & String.Empty, 1, 15)
                SizeF = e.Graphics.MeasureString(textLetter, Drawfont)
                DrawBrush.Dispose()
                DrawBrush = New SolidBrush(Color.Black)
                drawloc = New Point(280, currentLine)
                e.Graphics.DrawString(textLetter, Drawfont, DrawBrush, drawloc)

                textLetter = Mid(DGV.Item("bankb", r).Value & String.Empty, 1, 13)
                SizeF = e.Graphics.MeasureString(textLetter, Drawfont)
                DrawBrush.Dispose()
                DrawBrush = New SolidBrush(Color.Black)
                drawloc = New Point(400, currentLine)
                e.Graphics.DrawString(textLetter, Drawfont, DrawBrush, drawloc)


                textLetter = Mid(DGV.Item("pname", r).Value & String.Empty, 1, 25)
                SizeF = e.Graphics.MeasureString(textLetter, Drawfont)
                DrawBrush.Dispose()
                DrawBrush = New SolidBrush(Color.Black)
                drawloc = New Point(500, currentLine)
                e.Graphics.DrawString(textLetter, Drawfont, DrawBrush, drawloc)


                textLetter = DGV.Item("debit", r).Value & String.Empty
                ' carrDebit is not cleared between pages, so the carried-over figure is the
                ' running total of all pages so far.
                carrDebit = carrDebit + Val(textLetter)
                SizeF = e.Graphics.MeasureString(textLetter, Drawfont)
                DrawBrush.Dispose()
                DrawBrush = New SolidBrush(Color.Black)
                drawloc = New Point(680 + (80 - SizeF.Width), currentLine)
                e.Graphics.DrawString(textLetter, Drawfont, DrawBrush, drawloc)


            End If
            ' Once the page is full, curRow points past the last row examined, so the next
            ' PrintPage event continues from there.
            If rowsPrinted >= rowPerPage Then
                curRow = r + 1
                Exit For
            Else
                curRow = r + 1
            End If
        Next
        currentLine = currentLine + 15
        P1 = New Point(50, currentLine)
        P2 = New Point(800, currentLine)
        e.Graphics.DrawLine(myPen, P1, P2)

        'FOOTER START
        If curPage < totalPage Then

            ' More pages follow, so the page shows the running total and the next page number, and
            ' curPage moves on before the next event.
            Drawfont = New System.Drawing.Font("Arial Narrow", 8, FontStyle.Regular)
            e.HasMorePages = True
            curPage = curPage + 1
            currentLine = currentLine + 4
            textLetter = "Totals Carried Over : " & Format(carrDebit, "0.00")
            SizeF = e.Graphics.MeasureString(textLetter, Drawfont)
            DrawBrush = New SolidBrush(Color.Black)
            drawloc = New Point(150, currentLine)
            e.Graphics.DrawString(textLetter, Drawfont, DrawBrush, drawloc)

            currentLine = currentLine + 3
            Drawfont = New System.Drawing.Font("Arial", 10, FontStyle.Regular)
            textLetter = "Continue on Page " & curPage
            SizeF = e.Graphics.MeasureString(textLetter, Drawfont)
            DrawBrush = New SolidBrush(Color.Black)
            drawloc = New Point(50 + (700 - SizeF.Width), currentLine)
            e.Graphics.DrawString(textLetter, Drawfont, DrawBrush, drawloc)

        Else

            Drawfont = New System.Drawing.Font("Arial", 8, FontStyle.Regular)
            currentLine = currentLine + 4
            textLetter = "Grand Totals : "
            SizeF = e.Graphics.MeasureString(textLetter, Drawfont)
            DrawBrush = New SolidBrush(Color.Black)
            drawloc = New Point(550, currentLine)
            e.Graphics.DrawString(textLetter, Drawfont, DrawBrush, drawloc)
            ' The grand total is the text after ":" in the selected total label, for example "
            ' 1500.00" from "Selected Total : 1500.00". It is not summed from the printed rows.
            textLetter = Split(lblTotalSelected.Text, ":")(1)
            SizeF = e.Graphics.MeasureString(textLetter, Drawfont)
            DrawBrush = New SolidBrush(Color.Black)
            drawloc = New Point(680 + (80 - SizeF.Width), currentLine)
            e.Graphics.DrawString(textLetter, Drawfont, DrawBrush, drawloc)
            currentLine = currentLine + 18
            ' AmountinWords is given the numeric value of that total, so it matches what GetTotals
            ' last showed.
            textLetter = AmountinWords(Val(textLetter))
            SizeF = e.Graphics.MeasureString(textLetter, Drawfont)
            DrawBrush = New SolidBrush(Color.Black)
            drawloc = New Point(55, currentLine)
            e.Graphics.DrawString(textLetter, Drawfont, DrawBrush, drawloc)

            currentLine = currentLine + 15
            P1 = New Point(50, currentLine)
            P2 = New Point(800, currentLine)
            e.Graphics.DrawLine(myPen, P1, P2)

            currentLine = currentLine + 4
            Drawfont = New System.Drawing.Font("Arial", 7, FontStyle.Regular)
            textLetter = "**** End of document ****"
            SizeF = e.Graphics.MeasureString(textLetter, Drawfont)
            DrawBrush = New SolidBrush(Color.Black)
            drawloc = New Point(50 + (700 - SizeF.Width), currentLine)
            e.Graphics.DrawString(textLetter, Drawfont, DrawBrush, drawloc)
            ' "N" prints no time stamp, "D" the date and "T" the date and time, at the left of the
            ' end line.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    textLetter = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    textLetter = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                SizeF = e.Graphics.MeasureString(textLetter, Drawfont)
                DrawBrush = New SolidBrush(Color.Black)
                drawloc = New Point(50, currentLine)
                e.Graphics.DrawString(textLetter, Drawfont, DrawBrush, drawloc)
            End If
            ' Resets the shared print state after the last page, so a preview that renders again
            ' or a new print starts from row 0 and page 1.
            curPage = 1
            curRow = 0
            carrDebit = 0
            carrCredit = 0
            carrBalance = 0
            sno = 0
            e.HasMorePages = False

        End If

        'FOOTER ENDED HERE
    End Sub
End Class
