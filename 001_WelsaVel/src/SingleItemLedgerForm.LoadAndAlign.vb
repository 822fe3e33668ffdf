' Lays out the single-item ledger screen and works out the item's opening quantity. When the form
' loads, align sizes the form from the shared mainwidth and mainheight values. It then places the
' panels and group boxes, sets the header labels' text and positions according to meLoadForParty
' and myLevel, lines the frm dividers up under those labels, and sizes the grid to whole 28-pixel
' rows. SetDefaultsControlStates hides every grid column, then shows chosen ones, copying each
' width from the matching header label, so the grid matches the headers only after align has set
' them. Get_Opening reads a stored opening quantity from items or probat, adds the net movement of
' dis rows dated before the given date, and leaves the result in myOpe.
Imports System.Data.OleDb

Partial Public Class SingleItemLedgerForm
    Inherits System.Windows.Forms.Form

    '########################################################################################################################################
    'All Types of Controls State Have Been Handled Here
    '########################################################################################################################################
    Sub SetDefaultsControlStates()

        Dim W As Integer
        Dim H As Integer
        Dim Ind As Integer

        ' Every column is hidden first, so only the columns named below appear, whatever columns
        ' the bound data brings.
        For Ind = 0 To DGV.Columns.Count - 1
            DGV.Columns(Ind).Visible = False
        Next

        FormatDataGridView(DGV, StyleGrid.Regular, Me.BackColor, "Verdana", Color.Blue, Color.DarkGreen, Color.White, 2)
        ' Alternating rows use the form's back colour darkened by 10 on each channel, so a back
        ' colour of (240,240,240) gives (230,230,230).
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(Me.BackColor.R - 10, Me.BackColor.G - 10, Me.BackColor.B - 10))

        ' Each shown column takes the width of the header label for the same role, so cells sit
        ' under the labels that align placed. DisplayIndex fixes the left-to-right order
        ' regardless of the data's column order.
        DGV.Columns("colDate").Visible = True
        DGV.Columns("colDate").DisplayIndex = 0
        DGV.Columns("colDate").Width = lblHedDate.Width
        DGV.Columns("colDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        DGV.Columns("vcn").Visible = True
        DGV.Columns("vcn").DisplayIndex = 1
        DGV.Columns("vcn").Width = lblHedNo.Width
        DGV.Columns("vcn").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        DGV.Columns("lname").Visible = True
        ' lname gets no width here; its width is set at the end of this method, once it is known
        ' whether the name column is shown.
        DGV.Columns("lname").DisplayIndex = 2

        DGV.Columns("city").Visible = True
        DGV.Columns("city").DisplayIndex = 3
        DGV.Columns("city").Width = LblHedCity.Width

        DGV.Columns("dtype").Visible = True
        DGV.Columns("dtype").DisplayIndex = 4
        DGV.Columns("dtype").Width = lblHedType.Width
        DGV.Columns("dtype").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        DGV.Columns("colDebit").Visible = True
        DGV.Columns("colDebit").DisplayIndex = 7
        DGV.Columns("colDebit").Width = lblHedDebit.Width
        DGV.Columns("colDebit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGV.Columns("colCredit").Visible = True
        DGV.Columns("colCredit").DisplayIndex = 8
        DGV.Columns("colCredit").Width = lblHedCredit.Width
        DGV.Columns("colCredit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        ' balqty is shown only when stock items are kept. When the setting is "N", align also
        ' hides the Balance header and its divider.
        If Setting.MaintainStockItems = "Y" Then
            DGV.Columns("balqty").Visible = True
            DGV.Columns("balqty").DisplayIndex = 9
            DGV.Columns("balqty").Width = lblHedBalance.Width
            DGV.Columns("balqty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End If

        ' totrec and totisu get alignment and widths matching Receive and Issue, but nothing here
        ' makes them visible, so the loop above leaves them hidden.
        DGV.Columns("totrec").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("totisu").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("totrec").Width = lblHedDebit.Width
        DGV.Columns("totisu").Width = lblHedCredit.Width

        ' In the level-2 views the date, bill number and type columns are dropped, and a 150-pixel
        ' name column goes first unless Itmcode is "N". The empty Catch lets the layout carry on
        ' if any of these lookups throws.
        Try
            If (meLoadForParty = "yes" Or meLoadForParty = "dispatch" Or meLoadForParty = "items" Or meLoadForParty = "monthly" Or meLoadForParty = "group") And myLevel = 2 Then
                DGV.Columns("colDate").Visible = False
                DGV.Columns("vcn").Visible = False
                DGV.Columns("dtype").Visible = False
                If Setting.Itmcode <> "N" Then
                    DGV.Columns("name").Visible = True
                    DGV.Columns("name").DisplayIndex = 0
                    DGV.Columns("name").Width = 150
                    DGV.Columns("name").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                End If
            End If
        Catch ex As Exception
        End Try

        ' At level 1 in the same views, the balance column is swapped for rate in position 9, and
        ' the Balance header is relabelled "Rate" to match.
        If (meLoadForParty = "yes" Or meLoadForParty = "dispatch" Or meLoadForParty = "items" Or meLoadForParty = "monthly" Or meLoadForParty = "group") And myLevel = 1 Then
            DGV.Columns("balqty").Visible = False
            DGV.Columns("rate").Visible = True
            DGV.Columns("rate").DisplayIndex = 9
            DGV.Columns("rate").Width = lblHedBalance.Width
            DGV.Columns("rate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            lblHedBalance.Text = "Rate"
        End If

        ' lname fills the Name header's width. When the 150-pixel name column is visible, lname
        ' gives up those 150 pixels so the two columns together span the header. If the lookup
        ' throws, the full header width is used.
        If (meLoadForParty = "yes" Or meLoadForParty = "dispatch" Or meLoadForParty = "items" Or meLoadForParty = "monthly" Or meLoadForParty = "group") And myLevel = 2 Then
            Try
                If DGV.Columns("Name").Visible = True Then
                    DGV.Columns("lname").Width = lblHedName.Width - 150
                Else
                    DGV.Columns("lname").Width = lblHedName.Width
                End If
            Catch ex As Exception
                DGV.Columns("lname").Width = lblHedName.Width
            End Try
        Else
            DGV.Columns("lname").Width = lblHedName.Width
        End If

    End Sub
    '########################################################################################################################################
    'Here also Resizing Code is added. becuase extra controls does not need to add into resizing code
    '########################################################################################################################################

    Private Sub SingleItemLedgerForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Layout happens when the form loads, using the shared screen-size values.
        align()
    End Sub


    Sub align()

        ' The form is pinned to the top-left corner. Its height comes from mainheight when
        ' meLoadFrom names one of the listed callers, and from mainheight2 otherwise, less one
        ' pixel in each case.
        Me.Left = 0
        Me.Top = 0
        If meLoadFrom = "Batchformitemform" Or meLoadFrom = "itemform" Or meLoadFrom = "Batchformtransaction" Or meLoadFrom = "transactionform" Or meLoadFrom = "BatchformItemOpeningBalanceForm" Or meLoadFrom = ledgerform.Name Then
            Me.Height = mainheight - 1 '760
        Else
            Me.Height = mainheight2 - 1
        End If
        Me.Width = mainwidth '1015

        ' lblComp takes half the form width and is right-aligned with a 5-pixel margin. For a
        ' width of 1015, 507.5 rounds to 508 on assignment, so Left is 1015 - 508 - 5 = 502.
        lblComp.Width = Me.Width / 2
        lblComp.Left = Me.Width - lblComp.Width - 5

        ' The header strip overhangs the form by a pixel on each side and sits 5 pixels below the
        ' period label. The dividers and the grid all take their tops from it.
        panelHeaderDetail.Left = -1
        panelHeaderDetail.Width = Me.Width + 2
        panelHeaderDetail.Top = lblPeriod.Top + lblPeriod.Height + 5

        panelTools.Width = mainwidth + 20

        ' In the level-2 views, which here also include "daily", both detail group boxes are
        ' hidden and the tool panel sits on the form's bottom edge. Otherwise the transaction box
        ' sits at the bottom right and the ledger box fills the rest of the bottom, with the tool
        ' panel one pixel above them.
        If (meLoadForParty = "yes" Or meLoadForParty = "dispatch" Or meLoadForParty = "items" Or meLoadForParty = "monthly" Or meLoadForParty = "daily" Or meLoadForParty = "group") And myLevel = 2 Then
            grpLedgerDetail.Visible = False
            grpTranDetail.Visible = False
            panelTools.Width = mainwidth + 20
            panelTools.Top = Me.Height - panelTools.Height + 1
        Else
            grpLedgerDetail.Visible = True
            grpTranDetail.Visible = True
            grpTranDetail.Left = Me.Width - grpTranDetail.Width
            grpTranDetail.Top = Me.Height - grpTranDetail.Height
            grpLedgerDetail.Width = Me.Width - grpTranDetail.Width
            grpLedgerDetail.Left = 5
            grpLedgerDetail.Top = Me.Height - grpLedgerDetail.Height
            panelTools.Width = mainwidth + 20
            panelTools.Top = grpLedgerDetail.Top - 1 - panelTools.Height
        End If
        txtPrintBatch.Text = "YES"
        txtAddress.Text = "NO"

        ' The print and filter panels are centred in the form and start hidden. The shadow panel
        ' copies the print panel's size and sits 15 pixels lower and further right.
        panelPrintControl.Left = (Me.Width - panelPrintControl.Width) / 2
        panelPrintControl.Top = (Me.Height - panelPrintControl.Height) / 2
        panelPrintControl.Visible = False

        panelFilter.Left = (Me.Width - panelFilter.Width) / 2
        panelFilter.Top = (Me.Height - panelFilter.Height) / 2
        panelFilter.Visible = False

        panelShadow.Width = panelPrintControl.Width
        panelShadow.Height = panelPrintControl.Height
        panelShadow.Left = panelPrintControl.Left + 15
        panelShadow.Top = panelPrintControl.Top + 15
        panelShadow.Visible = False


        ' All seven dividers start at the header strip's top. Each one's height runs down to the
        ' tool panel's top, measured from frmDebit.Top, which has just been set to the same value.
        frmBillNo.Top = panelHeaderDetail.Top
        frmREmark.Top = panelHeaderDetail.Top
        frmCity.Top = panelHeaderDetail.Top
        frmType.Top = panelHeaderDetail.Top
        frmDebit.Top = panelHeaderDetail.Top
        frmCredit.Top = panelHeaderDetail.Top
        frmBalance.Top = panelHeaderDetail.Top

        frmBillNo.Height = (panelTools.Top) - frmDebit.Top
        frmREmark.Height = (panelTools.Top) - frmDebit.Top
        frmCity.Height = (panelTools.Top) - frmDebit.Top
        frmType.Height = (panelTools.Top) - frmDebit.Top
        frmDebit.Height = (panelTools.Top) - frmDebit.Top
        frmCredit.Height = (panelTools.Top) - frmDebit.Top
        frmBalance.Height = (panelTools.Top) - frmDebit.Top

        ' Without stock items, the Balance header's width goes to the Name header, and the Balance
        ' header, its divider and the transaction box are hidden. The zero width also means that
        ' right-anchored header chains start at the form's right edge, unless a branch below
        ' resets that width.
        If Setting.MaintainStockItems = "N" Then
            lblHedName.Width = lblHedName.Width + lblHedBalance.Width
            lblHedBalance.Width = 0
            lblHedBalance.Visible = False
            frmBalance.Visible = False
            grpTranDetail.Visible = False
        End If

        lblHedNo.TextAlign = ContentAlignment.MiddleLeft
        lblHedName.TextAlign = ContentAlignment.MiddleLeft
        LblHedCity.TextAlign = ContentAlignment.MiddleLeft
        lblHedType.TextAlign = ContentAlignment.MiddleCenter

        lblHedDate.Text = "Date"
        lblHedNo.Text = "Bill No."
        lblHedName.Text = "Party Name"
        LblHedCity.Text = "City"
        lblHedType.Text = "Type"
        lblHedCredit.Text = "Issue"
        lblHedDebit.Text = "Receive"
        lblHedBalance.Text = "Balance"


        ' Date defaults to 100 pixels. The monthly and daily views relabel the headers as totals,
        ' make all eight 150 pixels wide and chain them leftwards from the form's right edge. Date
        ' then fills whatever is left between 5 and the No header.
        lblHedDate.Width = 100
        If meLoadForParty = "monthly" Or meLoadForParty = "daily" Then
            lblHedNo.TextAlign = ContentAlignment.MiddleRight
            lblHedName.TextAlign = ContentAlignment.MiddleRight
            lblHedType.TextAlign = ContentAlignment.MiddleRight
            LblHedCity.TextAlign = ContentAlignment.MiddleRight

            lblHedDate.Text = "Month"
            lblHedNo.Text = "Purchase"
            lblHedName.Text = "P/R"
            LblHedCity.Text = "Net Pur."
            lblHedType.Text = "Sale"
            lblHedDebit.Text = "S/R"
            lblHedCredit.Text = "Net Sale"
            lblHedBalance.Text = "Balance"
            lblHedDate.Width = 150
            lblHedNo.Width = 150
            lblHedName.Width = 150
            LblHedCity.Width = 150
            lblHedType.Width = 150
            lblHedCredit.Width = 150
            lblHedDebit.Width = 150
            lblHedBalance.Width = 150
            lblHedDate.Left = 5
            lblHedBalance.Left = Me.Width - lblHedBalance.Width
            lblHedCredit.Left = lblHedBalance.Left - lblHedCredit.Width
            lblHedDebit.Left = lblHedCredit.Left - lblHedDebit.Width
            lblHedType.Left = lblHedDebit.Left - lblHedType.Width
            LblHedCity.Left = lblHedType.Left - LblHedCity.Width
            lblHedName.Left = LblHedCity.Left - lblHedName.Width
            lblHedNo.Left = lblHedName.Left - lblHedNo.Width
            lblHedDate.Width = lblHedNo.Left - lblHedDate.Left
        Else
            ' In the level-2 views the Date and No headers are hidden and Name starts at 5. City
            ' keeps 150 pixels only for "items", Type collapses to zero, and Issue and Receive
            ' widen to 200. Balance keeps its current width.
            If (meLoadForParty = "yes" Or meLoadForParty = "dispatch" Or meLoadForParty = "items" Or meLoadForParty = "group") And myLevel = 2 Then
                lblHedName.Text = "Description"
                lblHedBalance.Text = "Rate"
                lblHedDate.Visible = False
                lblHedNo.Visible = False
                If meLoadForParty = "items" Then
                    LblHedCity.Width = 150
                    LblHedCity.Visible = True
                Else
                    LblHedCity.Width = 0
                    LblHedCity.Visible = False
                End If
                lblHedType.Width = 0
                lblHedType.Visible = False
                lblHedName.Left = 5
                lblHedCredit.Width = 200
                lblHedDebit.Width = 200
                lblHedBalance.Left = Me.Width - lblHedBalance.Width
                lblHedCredit.Left = lblHedBalance.Left - lblHedCredit.Width
                lblHedDebit.Left = lblHedCredit.Left - lblHedDebit.Width
                lblHedType.Left = lblHedDebit.Left - lblHedType.Width
                LblHedCity.Left = lblHedType.Left - LblHedCity.Width
            Else
                ' The default voucher layout chains Date, No and Name rightwards from 5. It chains
                ' Balance, Credit, Debit, Type and City leftwards from the form's right edge, with
                ' Type fixed at 54.
                lblHedDate.Visible = True
                lblHedNo.Visible = True
                lblHedType.Visible = True
                lblHedType.Width = 54
                lblHedDate.Left = 5
                lblHedNo.Left = lblHedDate.Left + lblHedDate.Width
                lblHedName.Left = lblHedNo.Left + lblHedNo.Width
                lblHedBalance.Left = Me.Width - lblHedBalance.Width
                lblHedCredit.Left = lblHedBalance.Left - lblHedCredit.Width
                lblHedDebit.Left = lblHedCredit.Left - lblHedDebit.Width
                lblHedType.Left = lblHedDebit.Left - lblHedType.Width
                LblHedCity.Left = lblHedType.Left - LblHedCity.Width
            End If
        End If
        ' In every branch, Name stretches to fill the gap up to City. For example, Name at 205 and
        ' City at 600 give a width of 395.
        lblHedName.Width = LblHedCity.Left - lblHedName.Left

        ' Each divider is placed from the header positions. Debit always sits directly left of
        ' Credit, and Credit directly left of Balance, so the expressions for frmDebit, frmCredit
        ' and frmBalance each give that header's own left edge plus 2.
        If meLoadForParty = "monthly" Or meLoadForParty = "daily" Then
            frmBillNo.Left = lblHedDate.Left + lblHedDate.Width
            frmREmark.Left = lblHedNo.Left + lblHedNo.Width - 2
            frmCity.Left = LblHedCity.Left - 2
            frmType.Left = lblHedType.Left - 2
            frmDebit.Left = (lblHedCredit.Left - lblHedDebit.Width) + 2
            frmCredit.Left = (lblHedBalance.Left - lblHedCredit.Width) + 2
            frmBalance.Left = Me.Width - lblHedBalance.Width + 2
        Else
            ' The level-2 views hide the bill, remark, city and type dividers. Only the amount
            ' dividers are positioned for them.
            If (meLoadForParty = "yes" Or meLoadForParty = "dispatch" Or meLoadForParty = "items" Or meLoadForParty = "group") And myLevel = 2 Then
                frmBillNo.Visible = False
                frmREmark.Visible = False
                frmCity.Visible = False
                frmType.Visible = False
                frmType.Left = lblHedType.Left - 2
                frmDebit.Left = (lblHedCredit.Left - lblHedDebit.Width) + 2
                frmCredit.Left = (lblHedBalance.Left - lblHedCredit.Width) + 2
                frmBalance.Left = (Me.Width - lblHedBalance.Width) + 2
            Else
                frmBillNo.Visible = True
                frmREmark.Visible = True
                frmType.Visible = True
                frmBillNo.Left = lblHedDate.Left + lblHedDate.Width
                frmREmark.Left = lblHedNo.Left + lblHedNo.Width - 2
                frmCity.Left = LblHedCity.Left - 2
                frmType.Left = lblHedType.Left - 2
                frmDebit.Left = (lblHedCredit.Left - lblHedDebit.Width) + 2
                frmCredit.Left = (lblHedBalance.Left - lblHedCredit.Width) + 2
                frmBalance.Left = (Me.Width - lblHedBalance.Width) + 2
            End If
        End If
        ' The grid height is the largest multiple of 28 that fits between the header strip and the
        ' tool panel, and the grid is centred in that gap. A 450-pixel gap gives k = 16, a height
        ' of 448 and a 1-pixel top offset.
        Dim hght As Integer
        hght = panelTools.Top - (panelHeaderDetail.Top + panelHeaderDetail.Height)
        Dim k As Integer
        k = hght \ 28
        DGV.Height = k * 28
        DGV.Top = panelHeaderDetail.Top + panelHeaderDetail.Height + (hght - DGV.Height) / 2
        ' The saved search mode sets the find label and fldName: "A" searches anywhere, "N"
        ' searches vcn, "L" searches lname and "T" searches dType. Any other value falls back to
        ' "A" and saves "A" back, so the next load finds a known mode.
        If UserSettingModule.uset_SingleItemLedger = "A" Then
            Label10.Text = "Find Text Anywhere:<"
            fldName = "A"
        ElseIf UserSettingModule.uset_SingleItemLedger = "N" Then
            Label10.Text = "    Find Number   :<"
            fldName = "vcn"
        ElseIf UserSettingModule.uset_SingleItemLedger = "L" Then
            Label10.Text = "    Find Name     :<"
            fldName = "lname"
        ElseIf UserSettingModule.uset_SingleItemLedger = "T" Then
            Label10.Text = "    Find Type     :<"
            fldName = "dType"
        Else
            Label10.Text = "Find Text Anywhere:<"
            UpdateUserSetting(usid, "mf1", 15, 1, "A")
            UserSettingModule.uset_SingleItemLedger = "A"
            fldName = "A"
        End If
    End Sub
    ''' <summary>
    ''' Gets the opening quantity as at myDate. It adds the stored opening column to the net
    ''' quantity of dis rows dated before myDate and leaves the total in myOpe. tbal and BAL are
    ''' reset along the way.
    ''' </summary>
    Sub Get_Opening(ByVal myDate As Date)
        ' An unset mode becomes "no", so the string comparisons below work against a value.
        If meLoadForParty Is Nothing Then
            meLoadForParty = "no"
        End If

        ' The opening column is "STO_" plus the store code when a store other than "Z" is set, and
        ' "opening" otherwise. Store "2", for example, selects STO_2. The column name is spliced
        ' into both queries' text.
        Dim op As String = String.Empty
        If myStore <> Nothing Then
            If myStore <> "Z" Then
                If InStr(myStore, ",") > 0 Then
                    op = "STO_" + myStore
                Else
                    op = "STO_" + myStore
                End If
            Else
                op = "opening"
            End If
        Else
            op = "opening"
        End If
        tbal = 0
        ' Party mode filters on codep through a placeholder. Otherwise the item code is written
        ' into the SQL as literal text.
        Dim cs As String = String.Empty
        If meLoadForParty = "yes" Then
            cs = " codep=? "
        Else
            cs = " code=" & myItemCode & " "
        End If
        ' One connection serves both commands. The Finally block closes it again, and a second
        ' Close on an already closed OleDb connection does nothing.
        Dim ObjCn As OleDb.OleDbConnection
        Dim objCmd As OleDb.OleDbCommand
        Dim ObjAdp As OleDb.OleDbDataAdapter
        Dim ObjDs As DataTable
        ObjCn = New OleDb.OleDbConnection
        ObjCn.ConnectionString = connectionString
        ObjCn.Open()
        Try
        objCmd = New OleDb.OleDbCommand
        objCmd.Connection = ObjCn
        ' OleDb binds ? placeholders by position, not by name. The codep value must be added first
        ' because cs puts its placeholder ahead of the others.
        If meLoadForParty = "yes" Then
            objCmd.Parameters.AddWithValue("@codep", myPartyCode & String.Empty)
        End If
        ' Batch searches read probat, filtered either by sph, cyl, axis and addd for optical or
        ' shoe-distributor setups, or by batch number. Every other case reads items.
        If myBatchSearch <> Nothing Then
            If myBatchSearch = "yes" Then
                If InStr(comptype, "OPTICAL") Or setupmodule.Setting.ShoeDistributorsWorking = "Y" Then
                    objCmd.CommandText = "select " & op & " AS opening from probat where " & cs & " "
                    objCmd.CommandText += " and sph=? and cyl=? and axis=? and addd=? "
                    objCmd.Parameters.AddWithValue("@sph", mySph)
                    objCmd.Parameters.AddWithValue("@cyl", myCyl)
                    objCmd.Parameters.AddWithValue("@axis", myAxis)
                    objCmd.Parameters.AddWithValue("@add", myAdd)
                ElseIf myBatch <> Nothing Then
                    objCmd.CommandText = "select " & op & " AS opening from probat where " & cs & " "
                    objCmd.CommandText += " and batchno=? "
                    objCmd.Parameters.AddWithValue("@bat", myBatch)
                Else
                    objCmd.CommandText = "select " & op & " AS opening from items where " & cs
                End If
            Else
                objCmd.CommandText = "select " & op & " AS opening from items where " & cs
            End If
        Else
            objCmd.CommandText = "select " & op & " AS opening from items where " & cs
        End If
        ObjAdp = New OleDb.OleDbDataAdapter(objCmd)
        Dim ObjDsOpening As New DataTable
        ' Fills the stored opening quantity before the movement query reuses the same connection.
        ObjAdp.Fill(ObjDsOpening)

        Dim objCmdBal As New OleDb.OleDbCommand
        objCmdBal.Connection = ObjCn
        ' Sums qty and free per flag over dis rows that match the same item or party filter and
        ' are dated before myDate. Rows with flag '1' and rows whose mfritem is DELETE or CANCEL
        ' are left out. The date placeholder follows cs's, which is why @df is added after @codep.
        objCmdBal.CommandText = "select sum(d.qty) as qty,sum(d.free) as free,d.flag from dis as D WHERE D.flag<>'1' AND D." & Trim(cs) & " AND D.Date<? and d.mfritem<>'DELETE' and D.mfritem<>'CANCEL' "
        ' Store "Y" counts only rows with flg W or Q. Any other store excludes flg X, V, W and Q.
        If Trim(myStore & String.Empty) = "Y" Then
            objCmdBal.CommandText += " and (d.flg='W' or d.flg='Q') "
        Else
            objCmdBal.CommandText += " AND D.flg<>'X' AND D.flg<>'V' and d.flg<>'W' and d.flg<>'Q' "
        End If

        If meLoadForParty = "yes" Then
            objCmdBal.Parameters.AddWithValue("@codep", myPartyCode & String.Empty)
        End If
        objCmdBal.Parameters.AddWithValue("@df", myDate)

        ' The godown filter uses the same rule as the column choice: a store that is set and is
        ' not "Z".
        If myStore <> Nothing Then
            If myStore <> "Z" Then
                objCmdBal.CommandText += " and D.godwon =? "
                objCmdBal.Parameters.AddWithValue("@godwon", myStore)
            End If
        End If

        ' The batch and optical filters are appended in the same order as their parameters, so the
        ' positional binding stays aligned.
        If myBatchSearch <> Nothing Then
            If myBatchSearch = "yes" Then
                If myBatch <> Nothing Then
                    objCmdBal.CommandText += " and D.batch =? "
                    objCmdBal.Parameters.AddWithValue("@bat", myBatch)
                End If
                If InStr(comptype, "OPTICAL") Or setupmodule.Setting.ShoeDistributorsWorking = "Y" Then
                    objCmdBal.CommandText += " and D.sph=? and D.cyl=? and D.axis=? and D.addd=? "
                    objCmdBal.Parameters.AddWithValue("@sph", mySph)
                    objCmdBal.Parameters.AddWithValue("@cyl", myCyl)
                    objCmdBal.Parameters.AddWithValue("@axis", myAxis)
                    objCmdBal.Parameters.AddWithValue("@add", myAdd)
                End If
            End If
        End If
        ' A party filter is added here only when cs is not already filtering by party. An empty
        ' code adds no filter.
        If myPartyCode <> Nothing And Not meLoadForParty = "yes" Then
            If myPartyCode <> String.Empty Then
                objCmdBal.CommandText += " and d.codep=?  "
                objCmdBal.Parameters.AddWithValue("@party", myPartyCode)
            End If
        End If
        ' A transaction type narrows the sums to that single flag.
        If myTranType <> Nothing Then
            If myTranType <> String.Empty Then
                objCmdBal.CommandText += " and d.flag=?  "
                objCmdBal.Parameters.AddWithValue("@flag", myTranType)
            End If
        End If
        ' Grouping by flag gives one row per flag, which the loop below signs.
        objCmdBal.CommandText += "  group  by D.flag"
        Dim ObjadpBal As New OleDb.OleDbDataAdapter(objCmdBal)
        Dim OBJDSTBl As New DataTable

        ObjadpBal.Fill(OBJDSTBl)
        ObjCn.Close()
        ' myOpe is only assigned when a row comes back. Val turns an empty or null opening into 0.
        If ObjDsOpening.Rows.Count > 0 Then
            myOpe = Val(ObjDsOpening.Rows(0).Item("opening") & String.Empty)
        End If
        ' Rows with flag "5" add qty plus free, and every other flag subtracts them. For example,
        ' an opening of 100, a flag-5 row with qty 20 and free 2, and another row with qty 30 and
        ' free 0 give BAL = -8 and myOpe = 92.
        BAL = 0
        For Each ro As DataRow In OBJDSTBl.Rows
            If ro.Item("flag") = "5" Then
                BAL = BAL + ro.Item("qty") + ro.Item("free")
            Else
                BAL = BAL - ro.Item("qty") - ro.Item("free")
            End If
        Next
        myOpe += BAL
        Finally
            ObjCn.Close()
        End Try

    End Sub

End Class
