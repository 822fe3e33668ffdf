''' <summary>
''' Shows one party's outstanding references in a grid and lets the user start an adjustment from
''' the selected row. On Load, AlignMe lays out the labels and overlay text boxes. Load_OutStanding
''' then builds the grid columns from those label widths. It fills rows from the calling form's
''' table and totals the adjusted amount against lblAmount. The caller must set meLoadFrom,
''' myPartyCode, entVch, myDrCr and lblAmount.Text before the form loads, because loading reads
''' them. Enter on the grid opens an edit-box chain, where ADJ.REF. hands the party context to
''' OutstandingAdjustForm; Escape on the grid re-enables the form named by meLoadFrom and closes.
''' </summary>
Public Class OutStandingCreateForm
    Public meLoadAs As String
    ''' <summary>
    ''' Compared against the exact strings "VoucherEntryForm", "AccountSingleEntryForm" and
    ''' "transactionform". It picks the source table in Load_OutStanding and which caller is
    ''' restored on Escape.
    ''' </summary>
    Public meLoadFrom As String
    Public meFocusTo As Object
    ''' <summary>
    ''' Replaced on every Load_OutStanding call, so anything held in it earlier is discarded.
    ''' </summary>
    Public myDt As DataTable
    ''' <summary>
    ''' Expected to be "Dr" or "Cr". It sets the sign convention for the adjusted total; any other
    ''' value leaves that total at 0.
    ''' </summary>
    Public myDrCr As String
    Dim myRef As String
    Public myPartyCode As String
    Public myPartyGroup As String
    Public myPartyMr As String
    Public myPartyArea As String
    Public myPartyRout As String
    ''' <summary>
    ''' Concatenated into the row filter and compared with each row's voucher column, so it must
    ''' match how vouchers are stored in the source table.
    ''' </summary>
    Public entVch As Double
    ''' <summary>
    ''' Holds the grid row that was current on the last key event; KeyPress uses it to place the
    ''' overlay boxes.
    ''' </summary>
    Dim rowIndex As Integer
    Dim Remark As String = String.Empty
    Public myVoucherDate As Date

    ''' <summary>
    ''' Only its sign matters here: a value above 0 preselects ADJ.REF. in the placeholder row,
    ''' otherwise NEW REF.
    ''' </summary>
    Public myPartyPendings As Double = 0
    ''' <summary>
    ''' AlignMe must run before Load_OutStanding, because Create_Column sizes the grid columns from
    ''' label widths that AlignMe computes.
    ''' </summary>
    Private Sub OutStandingCreateForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        myRef = "new"
        AlignMe()
        Load_OutStanding()
    End Sub
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub
    ''' <summary>
    ''' Both branches set a height of 460, so meLoadFrom does not change the size. Horizontally, the
    ''' five column labels are placed right to left from the balance label, and the task column
    ''' takes what remains.
    ''' </summary>
    Sub AlignMe()
        If meLoadFrom = "transactionform" Then
            Me.Height = 5 * 92
        Else
            Me.Height = 5 * 92
        End If
        ' For example, mainwidth 1000 gives Width 960 and Left (40 / 2) - 15 = 5.
        Me.Width = mainwidth - (2 * 20)
        Me.Left = ((mainwidth - Me.Width) / 2) - 15
        Me.Top = ((mainheight - Me.Height) / 2)

        panelHeader.Left = 0
        panelHeader.Width = Me.Width
        panelHeader.Top = lblTitle.Height

        Dim s As Double
        ' s is the width left over after the five column labels. Example: Width 960 with widths
        ' 100, 100, 120, 200 and 120 gives s = 320.
        s = Me.Width - lblTask.Width - lblReferance.Width - lblAdjustAmount.Width - lblRemark.Width - lblBalance.Width
        lblTask.Left = 10

        lblBalance.Left = Me.Width - lblBalance.Width - 10
        ' Only space beyond 50 goes to the remark column. Continuing the example, remark grows to
        ' 470, balance sits at 830, remark at 360, adjust at 240 and reference at 140, so the task
        ' width becomes 130.
        If s > 50 Then lblRemark.Width = lblRemark.Width + (s - 50)
        lblRemark.Left = lblBalance.Left - lblRemark.Width
        lblAdjustAmount.Left = lblRemark.Left - lblAdjustAmount.Width
        lblReferance.Left = lblAdjustAmount.Left - lblReferance.Width
        lblTask.Width = lblReferance.Left - lblTask.Left

        panelRef.Left = lblReferance.Left
        panelAdjAmt.Left = lblAdjustAmount.Left
        panelRemark.Left = lblRemark.Left
        panelBalance.Left = lblBalance.Left

        panelRef.Top = panelHeader.Top
        panelAdjAmt.Top = panelHeader.Top
        panelRemark.Top = panelHeader.Top
        panelBalance.Top = panelHeader.Top

        panelFooter.Left = 0
        panelFooter.Width = Me.Width
        panelFooter.Top = Me.Height - panelFooter.Height

        ' The four column panels run from the header top down to the footer, plus 2 pixels of
        ' overlap.
        panelRef.Height = panelFooter.Top - panelHeader.Top + 2
        panelAdjAmt.Height = panelFooter.Top - panelHeader.Top + 2
        panelRemark.Height = panelFooter.Top - panelHeader.Top + 2
        panelBalance.Height = panelFooter.Top - panelHeader.Top + 2

        panelDGV.Left = 0
        panelDGV.Top = panelHeader.Top + panelHeader.Height - 1
        panelDGV.Width = Me.Width
        panelDGV.Height = panelFooter.Top - panelDGV.Top + 2

        DGV.Left = 10
        DGV.Width = Me.Width - 20

        Dim rws As Integer
        ' Counts how many 28-pixel rows fit in the panel after a 20-pixel margin, and the
        ' assignment rounds to an Integer. Panel height 300 gives 280 / 28 = 10 rows, so DGV is
        ' 280 high with Top 10. Load_OutStanding later sets the row template to 22.
        rws = (panelDGV.Height - 20) / 28
        DGV.Height = rws * 28
        DGV.Top = (panelDGV.Height - DGV.Height) / 2
        DGV.RowTemplate.Height = 28
        DGV.BackgroundColor = Me.BackColor
        DGV.BorderStyle = BorderStyle.None

        ' The edit boxes are laid over the grid columns at the first row's top and stay hidden
        ' until a row is edited.
        txtTask.Left = lblTask.Left
        txtTask.Top = DGV.Top
        txtTask.Width = lblTask.Width
        txtTask.Visible = False

        txtRef.Left = lblReferance.Left
        txtRef.Top = DGV.Top
        txtRef.Width = lblReferance.Width
        txtRef.Visible = False

        txtAdjAmount.Left = lblAdjustAmount.Left
        txtAdjAmount.Top = DGV.Top
        ' The adjust-amount column is split between the amount box and the Dr/Cr type box placed
        ' to its right.
        txtAdjAmount.Width = lblAdjustAmount.Width - txtAdjType.Width
        txtAdjAmount.Visible = False

        txtAdjType.Left = txtAdjAmount.Left + txtAdjAmount.Width
        txtAdjType.Top = DGV.Top
        txtAdjType.Visible = False
        txtAdjType.BackColor = panelDGV.BackColor
        txtAdjType.ForeColor = Color.Blue

        txtRemark.Left = lblRemark.Left
        txtRemark.Top = DGV.Top
        txtRemark.Visible = False


        lblHedAdd1.Left = 5
        lblHedAdd2.Left = 5
        lblHedState.Left = 5
        lblHedCountry.Left = 5

        ' The party details are split at the form's midpoint: name and address on the left, and
        ' amount, adjusted and pending on the right.
        lblHedMarStat.Left = Me.Width / 2
        lblHedDOB.Left = lblHedMarStat.Left
        lblHedAnnDate.Left = lblHedMarStat.Left
        lblHedStatus.Left = lblHedMarStat.Left


        lblPartyName.Left = lblHedAdd1.Left + lblHedAdd1.Width
        lblPartyName.Width = lblHedMarStat.Left - lblPartyName.Left
        lblAdd.Left = lblPartyName.Left
        lblAdd.Width = lblPartyName.Width
        lblContact.Left = lblPartyName.Left
        lblContact.Width = lblPartyName.Width
        lblPhone.Left = lblPartyName.Left
        lblPhone.Width = lblPartyName.Width


        lblAdjusted.Left = lblHedMarStat.Left + lblHedMarStat.Width
        lblAdjusted.Width = Me.Width - lblAdjusted.Left - 5
        lblAmount.Left = lblAdjusted.Left
        lblAmount.Width = lblAdjusted.Width
        lblPending.Left = lblAdjusted.Left
        lblPending.Width = lblAdjusted.Width


    End Sub
    ''' <summary>
    ''' Rebuilds all 16 columns. The seven visible ones take their widths from the header labels so
    ''' they line up under them. The nine hidden ones carry each row's voucher data.
    ''' </summary>
    Sub Create_Column()
        DGV.Columns.Clear()
        DGV.Columns.Add("task", "")
        DGV.Columns.Add("no", "")
        DGV.Columns.Add("adamount", "")
        DGV.Columns.Add("adjtype", "")
        DGV.Columns.Add("remark", "")
        DGV.Columns.Add("balance", "")
        DGV.Columns.Add("baltype", "")
        DGV.Columns.Add("codep", "")
        DGV.Columns.Add("voucher", "")
        DGV.Columns.Add("svoucher", "")
        DGV.Columns.Add("sno", "")
        DGV.Columns.Add("type", "")
        DGV.Columns.Add("date", "")
        DGV.Columns.Add("amount", "")
        DGV.Columns.Add("amtType", "")
        DGV.Columns.Add("duedate", "")

        DGV.Columns("task").Visible = True
        DGV.Columns("task").DisplayIndex = 0
        DGV.Columns("task").Width = lblTask.Width
        DGV.Columns("no").Visible = True
        DGV.Columns("no").DisplayIndex = 1
        DGV.Columns("no").Width = lblReferance.Width
        DGV.Columns("adamount").Visible = True
        DGV.Columns("adamount").DisplayIndex = 2
        DGV.Columns("adamount").Width = lblAdjustAmount.Width - txtAdjType.Width
        DGV.Columns("adamount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("adjtype").Visible = True
        DGV.Columns("adjtype").DisplayIndex = 3
        DGV.Columns("adjtype").Width = txtAdjType.Width
        DGV.Columns("remark").Visible = True
        DGV.Columns("remark").DisplayIndex = 4
        DGV.Columns("remark").Width = lblRemark.Width
        DGV.Columns("remark").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        DGV.Columns("balance").Visible = True
        DGV.Columns("balance").DisplayIndex = 5
        ' 30 pixels are taken from the balance width for the baltype column beside it.
        DGV.Columns("balance").Width = lblBalance.Width - 30
        DGV.Columns("balance").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("baltype").Visible = True
        DGV.Columns("baltype").DisplayIndex = 6
        DGV.Columns("baltype").Width = 30
        DGV.Columns("baltype").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("codep").Visible = False
        DGV.Columns("voucher").Visible = False
        DGV.Columns("svoucher").Visible = False
        DGV.Columns("sno").Visible = False
        DGV.Columns("type").Visible = False
        DGV.Columns("date").Visible = False
        DGV.Columns("amount").Visible = False
        DGV.Columns("amtType").Visible = False
        DGV.Columns("duedate").Visible = False
    End Sub
    Sub Load_OutStanding()
        Try
            Create_Column()
            DGV.RowTemplate.Height = 22
            SharedFunctions.FormatDataGridView(DGV, SharedFunctions.StyleGrid.Bold, BackColor, "Courier New", Color.Blue, Color.Blue, Color.White, 4)
            ' Each colour channel is raised by 5 to produce a slightly lighter alternating row.
            DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(BackColor.R + 5, BackColor.G + 5, BackColor.B + 5))
            myDt = New DataTable
            ' The two entry forms supply a copy of their table. transactionform gets the structure
            ' only, so no rows match and only the placeholder row appears. Any other value leaves
            ' a table without columns, so the Select raises an error, which the Catch reports.
            If meLoadFrom = "VoucherEntryForm" Then
                myDt = newVchForm(VFindex).myDt.Copy
            ElseIf meLoadFrom = "AccountSingleEntryForm" Then
                myDt = newAcSEForm(SEindex).myDt.Copy
            ElseIf meLoadFrom = "transactionform" Then
                myDt = New DataTable
                myDt = Outstanding_Adjust_TableStructure.Clone

            End If

            Dim x As Double = 0

            Dim al As Boolean = False
            DGV.Rows.Clear()
            ' Keeps rows whose ord equals the party code and whose entVch column equals this
            ' voucher.
            For Each row As DataRow In myDt.Select("ord='" & myPartyCode & "' and entVch=" & entVch & "")
                ' Settled rows (balance 0) are hidden unless they belong to the current voucher.
                If row("balance") <> 0 Or row("voucher") = entVch Then
                    DGV.Rows.Add()
                    Dim dgvRow As DataGridViewRow = DGV.Rows(DGV.Rows.Count - 1)
                    dgvRow.Cells("no").Value = row("vcn")
                    dgvRow.Cells("date").Value = Format(Convert.ToDateTime(row("ddate")), "dd-MM-yy")
                    ' The sign moves into amtType. For example, final -1500 with Setting.Deci 2
                    ' shows "1500.00" and "Cr".
                    dgvRow.Cells("amount").Value = Format(Math.Abs(Val(row("final"))), "0." & New String("0", Setting.Deci))
                    dgvRow.Cells("amtType").Value = IIf(Val(row("final")) < 0, "Cr", "Dr")
                    dgvRow.Cells("duedate").Value = Format(Convert.ToDateTime(row("duedate")), "dd-MM-yy")
                    dgvRow.Cells("adamount").Value = IIf(Val(row("advance")) > 0, Format(Val(row("advance")), "0." & New String("0", Setting.Deci)), "")
                    dgvRow.Cells("adjtype").Value = row("cd") & String.Empty
                    ' The displayed balance is the absolute balance less the advance. Balance
                    ' -1000 with advance 300 shows 700.00 Cr.
                    dgvRow.Cells("balance").Value = Format(Math.Abs(Val(row("balance"))) - Val(row("advance")), "0." & New String("0", Setting.Deci))
                    dgvRow.Cells("baltype").Value = IIf(Val(row("balance")) < 0, "Cr", "Dr")
                    dgvRow.Cells("remark").Value = row("remark")
                    dgvRow.Cells("voucher").Value = row("voucher")
                    dgvRow.Cells("svoucher").Value = row("svoucher")
                    dgvRow.Cells("type").Value = row("type")
                    ' x counts each row toward myDrCr. For type N rows, the absolute balance is
                    ' added when the amount side matches and subtracted otherwise. Other types add
                    ' or subtract the advance according to cd. Example with Dr: an N Dr row of
                    ' 500, an N Cr row of 200 and a Cr advance of 100 give x = 200. Note that the
                    ' side of an N row comes from amtType, which is taken from final, not from
                    ' balance.
                    If myDrCr = "Dr" Then
                        If row("type") = "N" Then
                            If dgvRow.Cells("amtType").Value = "Dr" Then
                                x = x + Math.Abs(row("balance"))
                            Else
                                x = x - Math.Abs(row("balance"))
                            End If
                        Else
                            If row("cd") = "Dr" Then
                                x = x + row("advance")
                            Else
                                x = x - row("advance")
                            End If
                        End If
                    ElseIf myDrCr = "Cr" Then
                        If row("type") = "N" Then
                            If dgvRow.Cells("amtType").Value = "Cr" Then
                                x = x + Math.Abs(row("balance"))
                            Else
                                x = x - Math.Abs(row("balance"))
                            End If
                        Else
                            If row("cd") = "Cr" Then
                                x = x + row("advance")
                            Else
                                x = x - row("advance")
                            End If
                        End If
                    End If

                    dgvRow = Nothing
                    ' Records that the current voucher already has a grid row, so no placeholder
                    ' is needed.
                    If row("voucher") = entVch Then
                        al = True
                    End If
                End If
            Next
            ' When the voucher has no row yet, a blank type N row is appended so the user has a
            ' line to start a reference on.
            If Not al Then

                DGV.Rows.Add()
                Dim dgvRow As DataGridViewRow = DGV.Rows(DGV.Rows.Count - 1)
                dgvRow.Cells("task").Value = IIf(myPartyPendings > 0, "ADJ.REF.", "NEW REF.")
                dgvRow.Cells("no").Value = ""
                dgvRow.Cells("adamount").Value = ""
                dgvRow.Cells("adjtype").Value = ""
                dgvRow.Cells("balance").Value = ""
                dgvRow.Cells("type").Value = "N"

            End If
            ' Pending is lblAmount minus x. For example, amount 1000 and x 200 give 800.00.
            lblAdjusted.Text = Format(Val(x), "0." & New String("0", Setting.Deci))
            lblPending.Text = Format(Val(lblAmount.Text) - x, "0." & New String("0", Setting.Deci))

        Catch ex As Exception
            ' Errors are only shown; the grid keeps the rows added before the failure.
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Toggles the four value boxes but leaves txtTask alone.
    ''' </summary>
    Sub VisibleText(typ As Boolean)
        txtRef.Visible = typ
        txtAdjAmount.Visible = typ
        txtAdjType.Visible = typ
        txtRemark.Visible = typ
    End Sub
    ''' <summary>
    ''' The selection is highlighted only while the grid has focus. On Leave the selection takes the
    ''' background colours, so it is no longer visible.
    ''' </summary>
    Private Sub DGV_Enter(sender As Object, e As EventArgs) Handles DGV.Enter
        DGV.DefaultCellStyle.SelectionBackColor = Color.Blue
        DGV.DefaultCellStyle.SelectionForeColor = Color.White
    End Sub

    Private Sub DGV_Leave(sender As Object, e As EventArgs) Handles DGV.Leave
        DGV.DefaultCellStyle.SelectionBackColor = DGV.BackgroundColor
        DGV.DefaultCellStyle.SelectionForeColor = DGV.DefaultCellStyle.ForeColor
    End Sub

    ''' <summary>
    ''' rowIndex is stored before keys are handled, so KeyPress can compare it with the row the grid
    ''' moves to.
    ''' </summary>
    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        If DGV.Rows.Count > 0 Then rowIndex = DGV.CurrentRow.Index

        ' Escape restores the caller chosen by meLoadFrom. VoucherEntryForm has funUpdate called
        ' first, while AccountSingleEntryForm has its footer and remark boxes re-enabled and
        ' focused. Any other value leaves this form open.
        If e.KeyCode = Keys.Escape Then
            If meLoadFrom = "VoucherEntryForm" Then
                newVchForm(VFindex).funUpdate()
                newVchForm(VFindex).Enabled = True
                newVchForm(VFindex).Focus()
                Me.Close()
                ShadowForm3.Close()

            ElseIf meLoadFrom = "AccountSingleEntryForm" Then
                newAcSEForm(SEindex).Enabled = True
                newAcSEForm(SEindex).panelFooter.Enabled = True
                newAcSEForm(SEindex).txtRemark1.Enabled = True
                newAcSEForm(SEindex).txtRemark2.Enabled = True
                newAcSEForm(SEindex).txtRemark1.Visible = True
                newAcSEForm(SEindex).txtRemark2.Visible = True
                newAcSEForm(SEindex).txtRemark1.Focus()
                Me.Close()
                ShadowForm3.Close()
            End If
        ElseIf e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Add Then
            txtTask.Text = DGV("task", DGV.CurrentRow.Index).Value
            txtTask.Visible = True
            txtTask.Focus()
            DGV.Enabled = False
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Places the overlay boxes 22 pixels (the row template height) per row below the first
    ''' displayed row. Example: rowIndex 5, first displayed row 2 and DGV.Top 10 give 76. txtRef is
    ''' not moved. At the top row only txtTask and txtAdjAmount are reset to 0.
    ''' </summary>
    Private Sub DGV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV.KeyPress
        If DGV.Rows.Count > 0 Then
            If DGV.FirstDisplayedScrollingRowIndex > 0 Then
                If rowIndex >= DGV.CurrentRow.Index Then
                    txtTask.Top = (rowIndex - DGV.FirstDisplayedScrollingRowIndex) * 22 + DGV.Top
                    txtAdjAmount.Top = (rowIndex - DGV.FirstDisplayedScrollingRowIndex) * 22 + DGV.Top
                    txtAdjType.Top = (rowIndex - DGV.FirstDisplayedScrollingRowIndex) * 22 + DGV.Top
                    txtRemark.Top = (rowIndex - DGV.FirstDisplayedScrollingRowIndex) * 22 + DGV.Top
                End If
            Else
                If rowIndex >= DGV.CurrentRow.Index Then
                    txtTask.Top = (rowIndex - DGV.FirstDisplayedScrollingRowIndex) * 22 + DGV.Top
                    txtAdjAmount.Top = (rowIndex - DGV.FirstDisplayedScrollingRowIndex) * 22 + DGV.Top
                    txtAdjType.Top = (rowIndex - DGV.FirstDisplayedScrollingRowIndex) * 22 + DGV.Top
                    txtRemark.Top = (rowIndex - DGV.FirstDisplayedScrollingRowIndex) * 22 + DGV.Top
                Else
                    If DGV.CurrentRow.Index >= 1 Then
                        txtTask.Top = (rowIndex - DGV.FirstDisplayedScrollingRowIndex) * 22 + DGV.Top
                        txtAdjAmount.Top = (rowIndex - DGV.FirstDisplayedScrollingRowIndex) * 22 + DGV.Top
                        txtAdjType.Top = (rowIndex - DGV.FirstDisplayedScrollingRowIndex) * 22 + DGV.Top
                        txtRemark.Top = (rowIndex - DGV.FirstDisplayedScrollingRowIndex) * 22 + DGV.Top
                    Else
                        txtTask.Top = 0
                        txtAdjAmount.Top = 0
                    End If
                End If
            End If
            rowIndex = DGV.CurrentRow.Index
        End If

    End Sub

    ''' <summary>
    ''' Appending String.Empty turns an empty cell into empty text for the label.
    ''' </summary>
    Private Sub DGV_SelectionChanged(sender As Object, e As EventArgs) Handles DGV.SelectionChanged

        If DGV.CurrentRow Is Nothing Then Exit Sub
        lblInvoiceNoDispl.Text = DGV("no", DGV.CurrentRow.Index).Value & String.Empty
    End Sub
    ''' <summary>
    ''' One handler serves all five boxes and swaps their colours through the late-bound sender;
    ''' Leave reverses the swap.
    ''' </summary>
    Private Sub txtAdjAmount_Enter(sender As Object, e As EventArgs) Handles txtAdjAmount.Enter, txtRef.Enter, txtRemark.Enter, txtTask.Enter, txtAdjType.Enter
        sender.ForeColor = Color.White
        sender.BackColor = Color.Blue
    End Sub

    Private Sub txtAdjAmount_Leave(sender As Object, e As EventArgs) Handles txtAdjAmount.Leave, txtRef.Leave, txtRemark.Leave, txtTask.Leave, txtAdjType.Leave
        sender.ForeColor = Color.Blue
        sender.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' The option list is passed to ChangeTextForAll before Escape or Enter is checked. On Enter,
    ''' only ADJ.REF. does anything here.
    ''' </summary>
    Private Sub txtTask_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTask.KeyDown
        ChangeTextForAll(Me, e.KeyCode, txtTask, "ADJ.REF.,NEW REF.,CLEAR,SAVE")
        If e.KeyCode = Keys.Escape Then
            txtTask.Visible = False
            txtAdjAmount.Visible = False
            txtAdjType.Visible = False
            txtRemark.Visible = False

            DGV.Enabled = True
            DGV.Focus()
        ElseIf e.KeyCode = Keys.Enter Then
            If txtTask.Text = "ADJ.REF." Then
                ' This form stays disabled while OutstandingAdjustForm is open. That form receives
                ' this form's Name as meLoadFrom and the party and voucher context. Both its
                ' amount and its pending label start at this form's full amount.
                Me.Enabled = False
                ShadowForm3.Close()
                ShadowForm3.Show()
                OutstandingAdjustForm.meLoadAs = "pending"
                OutstandingAdjustForm.meLoadFrom = Me.Name
                OutstandingAdjustForm.myPartyCode = myPartyCode
                OutstandingAdjustForm.myPartyGroup = myPartyGroup
                OutstandingAdjustForm.myPartyMr = myPartyMr
                OutstandingAdjustForm.myPartyArea = myPartyArea
                OutstandingAdjustForm.myPartyRout = myPartyRout
                OutstandingAdjustForm.entVch = entVch
                OutstandingAdjustForm.myDrCr = myDrCr

                OutstandingAdjustForm.lblPartyName.Text = lblPartyName.Text
                OutstandingAdjustForm.lblAdd.Text = lblAdd.Text
                OutstandingAdjustForm.lblContact.Text = lblContact.Text
                OutstandingAdjustForm.lblPhone.Text = lblPhone.Text
                OutstandingAdjustForm.lblAmount.Text = Format(Val(lblAmount.Text), "0." & New String("0", Setting.Deci))
                OutstandingAdjustForm.lblPending.Text = Format(Val(lblAmount.Text), "0." & New String("0", Setting.Deci))
                ShadowForm3.ShadoAlign(OutstandingAdjustForm)
                OutstandingAdjustForm.DGV.Focus()

            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter does nothing in the reference box, so the chain cannot move on from here.
    ''' </summary>
    Private Sub txtRef_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRef.KeyDown
        If e.KeyCode = Keys.Escape Then
            txtTask.Visible = False
            txtAdjAmount.Visible = False
            txtAdjType.Visible = False
            txtRemark.Visible = False

            DGV.Enabled = True
            DGV.Focus()
        ElseIf e.KeyCode = Keys.Enter Then

        End If
    End Sub
    ''' <summary>
    ''' Enter moves through amount, type and remark. On the remark box it rebuilds the grid.
    ''' </summary>
    Private Sub txtAdjAmount_KeyDown(sender As Object, e As KeyEventArgs) Handles txtAdjAmount.KeyDown
        If e.KeyCode = Keys.Escape Then
            txtTask.Visible = False
            txtAdjAmount.Visible = False
            txtAdjType.Visible = False
            txtRemark.Visible = False

            DGV.Enabled = True
            DGV.Focus()
        ElseIf e.KeyCode = Keys.Enter Then
            txtAdjType.Focus()
        End If
    End Sub
    Private Sub txtAdjType_KeyDown(sender As Object, e As KeyEventArgs) Handles txtAdjType.KeyDown
        ChangeTextForAll(Me, e.KeyCode, txtAdjType, "Cr,Dr")
        If e.KeyCode = Keys.Escape Then
            txtTask.Visible = False
            txtAdjAmount.Visible = False
            txtAdjType.Visible = False
            txtRemark.Visible = False

            DGV.Enabled = True
            DGV.Focus()
        ElseIf e.KeyCode = Keys.Enter Then
            txtRemark.Focus()
        End If
    End Sub
    Private Sub txtRemark_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRemark.KeyDown
        If e.KeyCode = Keys.Escape Then
            txtTask.Visible = False
            txtAdjAmount.Visible = False
            txtAdjType.Visible = False
            txtRemark.Visible = False

            DGV.Enabled = True
            DGV.Focus()
        ElseIf e.KeyCode = Keys.Enter Then
            ' Reloading copies the caller's table again and recreates the columns and rows from
            ' it.
            Load_OutStanding()
        End If
    End Sub


End Class
