' Sizes the balance sheet's group/ledger panel and grid to the form, then styles the grid and
' builds its columns. DGV_Design reads the header and footer panels' positions, so those panels
' must already be laid out before it runs. Three visible columns (name, debit, credit) are sized
' to line up with the header labels. The remaining columns are hidden and keep per-row values that
' can be read by column name.
Imports WelsaVel.SharedFunctions

Partial Friend Class BalanceSheetForm
    Inherits System.Windows.Forms.Form

    Public WithEvents txtPrintFormat As System.Windows.Forms.TextBox
    Public WithEvents Label31 As System.Windows.Forms.Label
    Public WithEvents Label30 As System.Windows.Forms.Label
    Public WithEvents panelFilter As System.Windows.Forms.Panel
    Public WithEvents txtFiltOpe As System.Windows.Forms.TextBox
    Public WithEvents txtFiltBal As System.Windows.Forms.TextBox
    Public WithEvents Label28 As System.Windows.Forms.Label
    Public WithEvents Label32 As System.Windows.Forms.Label
    Public WithEvents btnFiltCancel As System.Windows.Forms.Button
    Public WithEvents btnFiltOk As System.Windows.Forms.Button
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents Label26 As System.Windows.Forms.Label
    Public WithEvents Label27 As System.Windows.Forms.Label
    Public WithEvents lblUpto As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label21 As System.Windows.Forms.Label
    Public WithEvents LblGroupLedgerDebit As System.Windows.Forms.Label
    Public WithEvents LblGroupLedgerCredit As System.Windows.Forms.Label
    Public WithEvents Label33 As System.Windows.Forms.Label
    Public WithEvents LblGroupLedgerDebitHead As System.Windows.Forms.Label
    Public WithEvents LblGroupLedgerCreditHead As System.Windows.Forms.Label

    Sub DGV_Design()

        MainMdi.ssCommand.Text = ""

        ' The panel fills the whole form below the title label, so every later size is measured
        ' against the form's own Width and Height.
        PanelGroupsLedger.Left = 0
        PanelGroupsLedger.Top = lblTitle.Height
        PanelGroupsLedger.Height = Me.Height - PanelGroupsLedger.Top
        PanelGroupsLedger.Width = Me.Width

        ' Truncating to whole rows of 28 pixels stops a partial row showing at the bottom. For
        ' example, with a footer Top of 500 and a head Height of 60, (500 - 60 - 20) / 28 = 15, so
        ' the grid is 15 * 28 = 420 pixels tall.
        Dim Hei As Integer = Int((PanelGroupLedgerFooter.Top - PanelGroupLedgerHead.Height - 20) / 28)
        Hei = Hei * 28

        With DGV
            .Width = Me.Width - 20
            .Left = 10
            .Top = PanelGroupLedgerHead.Height + 10
            .Height = Hei
            ' The row height has to match the 28 used in the height calculation above, or the
            ' whole-row fit no longer holds.
            .RowTemplate.Height = 28
        End With

        FormatDataGridView(DGV, StyleGrid.Bold, myColor.colorMybaseBack, "Calibri", myColor.colorMybaseTextFore, myColor.colorMybaseSelectedBack, myColor.colorMybaseSelectedFore, 0)

        ' Alternating rows use the base back colour with 10 taken off each of red, green and blue,
        ' giving a slightly darker stripe. RGB builds an OLE colour value, which FromOle turns
        ' back into a Color.
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(myColor.colorMybaseBack.R - 10, myColor.colorMybaseBack.G - 10, myColor.colorMybaseBack.B - 10))

        DGV.Columns.Add("glname", "glname")
        ' The name column takes whatever width the debit and credit header labels leave. The debit
        ' and credit columns copy those labels' widths, so the grid's columns sit under the header
        ' captions.
        DGV.Columns("glname").Width = Me.Width - LblGroupLedgerDebitHead.Width - LblGroupLedgerCreditHead.Width - 20
        DGV.Columns("glname").Visible = True
        DGV.Columns("glname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        DGV.Columns.Add("debit", "Debit")
        DGV.Columns("debit").Width = LblGroupLedgerDebitHead.Width
        DGV.Columns("debit").Visible = True
        DGV.Columns("debit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGV.Columns.Add("credit", "credit")
        DGV.Columns("credit").Width = LblGroupLedgerCreditHead.Width
        DGV.Columns("credit").Visible = True
        DGV.Columns("credit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' Each hidden column is still part of every row, so values set here can be read back by
        ' column name without being displayed.
        DGV.Columns.Add("typ", "typ")
        DGV.Columns("typ").Visible = False

        DGV.Columns.Add("ordno", "ordno")
        DGV.Columns("ordno").Visible = False

        DGV.Columns.Add("grordno", "grordno")
        DGV.Columns("grordno").Visible = False

        DGV.Columns.Add("eno", "")
        DGV.Columns("eno").Visible = False

        DGV.Columns.Add("expanded", "")
        DGV.Columns("expanded").Visible = False

        DGV.Columns.Add("canExpanded", "")
        DGV.Columns("canExpanded").Visible = False

        DGV.Columns.Add("seno", "")
        DGV.Columns("seno").Visible = False

        DGV.Columns.Add("oind", "")
        DGV.Columns("oind").Visible = False

        DGV.Columns.Add("Oope", "")
        DGV.Columns("Oope").Visible = False

        DGV.Columns.Add("OopType", "")
        DGV.Columns("OopType").Visible = False

        DGV.Columns.Add("Odebit", "")
        DGV.Columns("Odebit").Visible = False

        DGV.Columns.Add("Ocredit", "")
        DGV.Columns("Ocredit").Visible = False

        DGV.Columns.Add("Obal", "")
        DGV.Columns("Obal").Visible = False

        DGV.Columns.Add("ObalType", "")
        DGV.Columns("ObalType").Visible = False

    End Sub

End Class
