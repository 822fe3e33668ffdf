''' <summary>
''' Shows a grid menu of five register report kinds for the sale or purchase register. On load,
''' AlignMe picks the colour scheme, sizes and centres the form, and DGV_Menu builds the rows.
''' Escape closes this form and its shadow form. Enter disables this form and passes the register
''' type, taken from myForm, and the chosen heading to SalePurchaseRegisterPrintForm. Callers set
''' myForm and meLoadFrom before the user presses a key.
''' </summary>
Public Class SalePurchaseRegisterMenuForm
    Public myState As String
    Dim colorMybaseBack As System.Drawing.Color
    Dim colorMybaseLabelFore As System.Drawing.Color
    Dim colorMybaseTextFore As System.Drawing.Color
    Dim colorMybaseSelectedBack As System.Drawing.Color
    Dim colorMybaseSelectedFore As System.Drawing.Color
    Dim ColorMybaseSelectedForeDGV As System.Drawing.Color
    ''' <summary>
    ''' Only "VAT - SALE REGISTER" or "VAT - PURCHASE REGISTER" set the print form's myType; any
    ''' other value leaves myType as it was.
    ''' </summary>
    Public myForm As String
    Public meLoadFrom As String

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub SalePurchaseRegisterMenuForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call AlignMe()
        ' DGV_Menu must run after AlignMe because it styles the grid with the colour fields that
        ' AlignMe fills.
        Call DGV_Menu()
    End Sub
    Sub AlignMe()
        Load_Color_From_ColorMenu(ColorMenu.Window2)
        colorMybaseBack = ColorFormBack
        colorMybaseLabelFore = ColorLableFore
        colorMybaseTextFore = ColorTextFore
        colorMybaseSelectedBack = ColorSelectedBack
        colorMybaseSelectedFore = ColorSelectedFore
        ColorMybaseSelectedForeDGV = ColorSelectedForeDGV

        Me.Width = 490
        Me.Height = 300
        ' Centres the fixed 490x300 form; for example, with mainwidth 1366, Left = (1366 - 490) /
        ' 2 = 438.
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight2 - Me.Height) / 2

        Me.BackColor = colorMybaseBack
    End Sub
    Sub DGV_Menu()
        DGV.RowTemplate.Height = 30
        FormatDataGridView(DGV, StyleGrid.Bold, colorMybaseBack, "Courier New", colorMybaseTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 5)

        ' Alternate rows take the back colour darkened by 10 per channel, so a back colour of
        ' (240,240,240) gives (230,230,230).
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))

        DGV.Columns.Clear()

        DGV.Columns.Add("ind", "ind")
        DGV.Columns("ind").Width = 40
        DGV.Columns("ind").Visible = True
        DGV.Columns("ind").DefaultCellStyle.Font = New Font("Courier New", 15, FontStyle.Underline)
        DGV.Columns("ind").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        DGV.Columns.Add("heading", "heading")
        ' The heading column takes the grid width left after the 40-pixel index column.
        DGV.Columns("heading").Width = DGV.Width - 40
        DGV.Columns("heading").Visible = True
        DGV.Columns("heading").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft


        DGV.Rows.Add()
        ' Rows.Count - 1 addresses the row just added, so each letter and heading lands on the new
        ' row.
        DGV.Rows(DGV.Rows.Count - 1).Cells("ind").Value = "A"
        DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "DATE WISE REGISTER"


        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("ind").Value = "B"
        DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "DATE WISE SUMMARY"

        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("ind").Value = "C"
        DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "MONTH WISE SUMMARY"



        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("ind").Value = "D"
        DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "PARTY WISE REGISTER"


        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("ind").Value = "E"
        DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "PARTY WISE SUMMARY"
    End Sub
    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Escape Then
            ShadowForm1.Close()
            Me.Close()
            ' Only a menu opened from "vatform" hands focus back to VatAndSTListForm's grid.
            If meLoadFrom = "vatform" Then
                VatAndSTListForm.Enabled = True
                VatAndSTListForm.DGV.Focus()
            End If

        ElseIf e.KeyCode = Keys.Enter Then
            Me.Enabled = False
            ReportShadowForm.Close()
            ReportShadowForm.Show()
            If myForm = "VAT - SALE REGISTER" Then
                SalePurchaseRegisterPrintForm.myType = "sale"
            ElseIf myForm = "VAT - PURCHASE REGISTER" Then
                SalePurchaseRegisterPrintForm.myType = "purchase"
            End If

            ' The visible heading text is passed as the report type, so renaming a menu row
            ' changes what the print form receives.
            SalePurchaseRegisterPrintForm.myReportType = DGV.Item("heading", DGV.CurrentRow.Index).Value
            ReportShadowForm.ShadoAlign(SalePurchaseRegisterPrintForm)
            SalePurchaseRegisterPrintForm.txtDateFrom.Focus()
            ' Marking the key handled stops the grid from also moving the selection to the next
            ' row on Enter.
            e.Handled = True
        End If
    End Sub
End Class
