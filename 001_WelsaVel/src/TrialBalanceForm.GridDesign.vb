' Lays out the trial balance form at run time by hiding the left and right footer panels,
' stretching the totals footer across the form just above the search panel, and fitting the main
' panel into the space above the footer. The grid's height is rounded down to whole 28-pixel rows
' and centred below the header line. The grid then gets three visible columns (name, debit,
' credit) sized from the header labels, plus hidden columns that hold values for each row. All
' sizes come from Me.Width and the panels' positions when the method is called, so the form and
' panelSearch must already be sized.
Imports System.Data.SqlClient
Imports System.Net.Http
Imports WelsaVel.SharedFunctions
Imports Newtonsoft.Json
Imports CyvaVio.CommonModels
Imports System.Net.Http.Headers
Imports CyvaVio
Imports WavesControlsLib

Partial Public Class TrialBalanceForm
    Inherits System.Windows.Forms.Form

    Public WithEvents Label31 As System.Windows.Forms.Label
    Public WithEvents Label30 As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents txtBalance As System.Windows.Forms.TextBox
    Public WithEvents txtPrintClosing As System.Windows.Forms.TextBox
    Public WithEvents txtPrintTrans As System.Windows.Forms.TextBox
    Public WithEvents txtPrintOpening As System.Windows.Forms.TextBox
    Public WithEvents lblUpto As System.Windows.Forms.Label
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

    Public Sub DGV_Design()


        panelFooterLeft.Visible = False
        panelFooterRight.Visible = False
        panelFooterTotals.Visible = True
        lblNetProfitLossAmt.Visible = False
        lblNetProfitLossHed.Visible = False


        ' The totals footer is 20 pixels wider than the form and starts at -1, so its edges run
        ' past the form's borders. It sits one pixel into the search panel.
        panelFooterTotals.Width = Me.Width + 20
        panelFooterTotals.Left = -1
        panelFooterTotals.Top = panelSearch.Top - panelFooterTotals.Height + 1


        ' The right panel is kept flush with the form's right edge and stacked just above the
        ' totals footer. The left panel fills the space from -1 up to it. Both panels are
        ' positioned even though they were hidden above.
        panelFooterRight.Left = Me.Width - (panelFooterRight.Width)
        panelFooterRight.Top = panelFooterTotals.Top - panelFooterRight.Height + 1

        panelFooterLeft.Left = -1
        panelFooterLeft.Width = panelFooterRight.Left + 1
        panelFooterLeft.Top = panelFooterRight.Top


        ' The main panel is extended down to overlap the totals footer by one pixel.
        panelMain.Height = panelFooterTotals.Top - panelMain.Top + 1

        MainMdi.ssCommand.Text = ""

        Dim rowno As Integer
        ' Int rounds down to whole 28-pixel rows after a 20-pixel margin. For example, a height of
        ' 600 and a header top of 40 give (600-40-20)/28 = 19.28, which becomes 19 rows and rowno
        ' = 532.
        rowno = Int((panelMain.Height - panelHeaderLine.Top - 20) / 28)
        rowno = rowno * 28

        With DGV
            .Width = Me.Width - 20
            .Left = 10
            ' This splits the leftover space evenly above and below the grid. With the numbers
            ' above, the top is (600-40-532)/2 + 40 = 54.
            .Top = ((panelMain.Height - panelHeaderLine.Top - rowno) / 2) + panelHeaderLine.Top
            .Height = rowno

            .RowTemplate.Height = 28

        End With

        panelHeaderLine.Left = 0
        panelHeaderLine.Width = Me.Width

        FormatDataGridView(DGV, StyleGrid.Bold, myColor.colorMybaseBack, "Courier New", myColor.colorMybaseTextFore, myColor.colorMybaseSelectedBack, myColor.colorMybaseSelectedFore, 6)
        ' Alternating rows are the base back colour darkened by 10 in each channel, so
        ' (240,240,230) becomes (230,230,220).
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(myColor.colorMybaseBack.R - 10, myColor.colorMybaseBack.G - 10, myColor.colorMybaseBack.B - 10))

        DGV.Columns.Add("glname", "glname")
        ' The name column takes whatever width the debit and credit label widths leave, minus 20.
        DGV.Columns("glname").Width = Me.Width - lblCredit.Width - lblDebit.Width - 20
        DGV.Columns("glname").Visible = True
        DGV.Columns("glname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        DGV.Columns.Add("debit", "Debit")
        DGV.Columns("debit").Width = lblCredit.Width
        DGV.Columns("debit").Visible = True
        DGV.Columns("debit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGV.Columns.Add("credit", "credit")
        DGV.Columns("credit").Width = lblDebit.Width
        DGV.Columns("credit").Visible = True
        DGV.Columns("credit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' Hidden columns carry values for each row and are addressed by name, so these names must
        ' match the code that fills and reads them.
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


        ' Both labels are centred horizontally in the space to the left of panelCredit.
        lblTop.Left = (panelCredit.Left - lblTop.Width) / 2
        lblBott.Left = (panelCredit.Left - lblBott.Width) / 2

        ' This puts the label's vertical centre at a y equal to panelMain's height.
        lblBott.Top = panelMain.Height - lblBott.Height / 2

    End Sub


End Class
