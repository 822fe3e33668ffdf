' Shows a lettered menu of seven rent reports in a grid, centred on the main window, and passes
' the chosen entry's text to RentReportsForm as its report type. On load, unloadframe runs first
' and then align builds the grid. In DGV_KeyDown, a letter key A to G moves to that row and is
' then treated as Enter. Escape closes the menu and gives control back to mainform.
Imports WelsaVel.SharedFunctions

Public Class RentReportMenuForm
    Dim bi As Short
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        MdiParent = MainMdi
        mainform.Show()
    End Sub
    Private Sub RentReportMenuForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        unloadframe()
        align()
    End Sub
    Private Sub align()
        Me.Width = 360
        Me.Height = 450
        ' Centres the fixed 360 by 450 size, e.g. a mainwidth of 1000 gives Left = (1000 - 360) /
        ' 2 = 320.
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight2 - Me.Height) / 2

        FormatDataGridView(DGV, StyleGrid.Bold, Me.BackColor, "Courier New", Color.Blue, Color.Blue, Color.White, 8)
        ' Alternate rows take the form's back colour with each channel lowered by 10, so
        ' 240,240,240 becomes 230,230,230.
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(Me.BackColor.R - 10, Me.BackColor.G - 10, Me.BackColor.B - 10))

        ' Clearing first stops repeated calls from stacking duplicate columns.
        DGV.Columns.Clear()

        DGV.Columns.Add("sno", "")
        DGV.Columns("sno").Width = 60
        DGV.Columns("sno").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGV.Columns("sno").DisplayIndex = 0


        DGV.Columns.Add("mnu", "")
        ' The menu column fills the grid width left over beside the 60-pixel letter column.
        DGV.Columns("mnu").Width = DGV.Width - 60
        DGV.Columns("mnu").DisplayIndex = 1
        DGV.Columns("mnu").DefaultCellStyle.ForeColor = Color.Black


        DGV.RowTemplate.Height = 35

        ' Row indices 0 to 6 must stay in step with letters A to G here and in DGV_KeyDown.
        DGV.Rows.Add(7)
        DGV.Rows(0).Cells("mnu").Value = "Collection Report"
        DGV.Rows(1).Cells("mnu").Value = "Payment Report"
        DGV.Rows(2).Cells("mnu").Value = "Booking Report"
        DGV.Rows(3).Cells("mnu").Value = "Delevery Report"
        DGV.Rows(4).Cells("mnu").Value = "Receive Report"
        DGV.Rows(5).Cells("mnu").Value = "Item Wise Delevery"
        DGV.Rows(6).Cells("mnu").Value = "Item Wise Receive"


        DGV.Rows(0).Cells("sno").Value = "A"
        DGV.Rows(1).Cells("sno").Value = "B"
        DGV.Rows(2).Cells("sno").Value = "C"
        DGV.Rows(3).Cells("sno").Value = "D"
        DGV.Rows(4).Cells("sno").Value = "E"
        DGV.Rows(5).Cells("sno").Value = "F"
        DGV.Rows(6).Cells("sno").Value = "G"
    End Sub
    Private Sub DGV_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles DGV.KeyDown
        Dim tmpKeycode As Integer
        ' A copy of the key code lets letter keys be rewritten as 13 (Enter) without touching
        ' e.KeyCode.
        tmpKeycode = e.KeyCode

        If e.KeyCode = Keys.A Then
            DGV.CurrentCell = DGV.Rows(0).Cells("mnu")
            tmpKeycode = 13
        ElseIf e.KeyCode = Keys.B Then
            DGV.CurrentCell = DGV.Rows(1).Cells("mnu")
            tmpKeycode = 13
        ElseIf e.KeyCode = Keys.C Then
            DGV.CurrentCell = DGV.Rows(2).Cells("mnu")
            tmpKeycode = 13
        ElseIf e.KeyCode = Keys.D Then
            DGV.CurrentCell = DGV.Rows(3).Cells("mnu")
            tmpKeycode = 13
        ElseIf e.KeyCode = Keys.E Then
            DGV.CurrentCell = DGV.Rows(4).Cells("mnu")
            tmpKeycode = 13
        ElseIf e.KeyCode = Keys.F Then
            DGV.CurrentCell = DGV.Rows(5).Cells("mnu")
            tmpKeycode = 13
        ElseIf e.KeyCode = Keys.G Then
            DGV.CurrentCell = DGV.Rows(6).Cells("mnu")
            tmpKeycode = 13
        End If

        If tmpKeycode = Keys.Escape Then
            Me.Close()
            ShadowForm.Close()
            loadframe()
            mainform.Enabled = True

            mainform.Buttons.Button0.Focus()

        End If

        ' The report type is the trimmed menu text of the current row, so B sends "Payment Report"
        ' and renaming a row changes what RentReportsForm receives.
        If tmpKeycode = Keys.Enter Then
            ShadowForm.Close()

            RentReportsForm.myReportType = Trim(CStr(DGV.Item("mnu", DGV.CurrentRow.Index).Value))
            ReportShadowForm.Close()
            ReportShadowForm.Show()
            ReportShadowForm.ShadoAlign(RentReportsForm)

            RentReportsForm.txtDateFrom.Focus()
            Me.Close()

        End If
    End Sub

End Class
