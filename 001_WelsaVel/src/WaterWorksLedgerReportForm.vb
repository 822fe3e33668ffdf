' Builds the waterbills account register for a range of computer numbers and renders it through a
' PrintDocument, either into the preview window or straight to the printer. Report fills repDt and
' resets the shared row counter. Each PrintPage event then hands repDt, the column arrays and
' repRow to WaterWorks_PrintPage, whose result decides whether another page follows. Escape in any
' field and the Cancel button leave by the same path and re-enable the main window.
Imports System.Drawing.Printing

''' <summary>
''' Water Works > Ledgers: the customers' account register from waterbills (the bill figures the
''' bill generator works out and the deposits the receipt posting adds) for a range of computer
''' numbers, viewed or printed.
''' </summary>
Public Class WaterWorksLedgerReportForm
    Dim repDt As DataTable
    Dim repRow As Integer
    ''' <summary>
    ''' cols, heads and widths are parallel arrays: entry i of each describes one printed column,
    ''' for example "rashi" is headed "Water" and is 60 wide. Keep all three the same length when
    ''' adding a column.
    ''' </summary>
    Shared ReadOnly cols() As String = {"cno", "name", "fix", "rashi", "m_rent", "out", "rebet", "pamount", "deposit", "edate", "nout"}
    Shared ReadOnly heads() As String = {"Comp.No", "Name", "Fix", "Water", "M.Rent", "Old Out", "Rebate", "Bill Amt", "Deposit", "Rec.Date", "Outstand"}
    Shared ReadOnly widths() As Integer = {60, 170, 60, 60, 60, 70, 60, 75, 75, 85, 75}

    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub WaterWorksLedgerReportForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        unloadframe()
        ' Centres the form in the main area: with mainwidth 1000 and Width 400, Left becomes 300.
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight2 - Me.Height) / 2
    End Sub

    Private Sub txt_Enter(sender As Object, e As EventArgs) Handles txtFrom.Enter, txtTo.Enter, txtOrder.Enter
        sender.ForeColor = Color.White
        sender.BackColor = Color.Blue
    End Sub

    Private Sub txt_Leave(sender As Object, e As EventArgs) Handles txtFrom.Leave, txtTo.Leave, txtOrder.Leave
        sender.ForeColor = Color.Blue
        sender.BackColor = Color.LightCyan
    End Sub

    Private Sub txt_KeyDown(sender As Object, e As KeyEventArgs) Handles txtFrom.KeyDown, txtTo.KeyDown, txtOrder.KeyDown
        ' Enter and Up move focus forward and back by simulating Tab and Shift+Tab.
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send("{Tab}")
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        ElseIf e.KeyCode = Keys.Escape Then
            ' Escape reuses the Cancel handler so that both exits close the shadow form and
            ' restore the main window the same way.
            btnCancelReort_Click(btnCancelReort, New EventArgs)
        End If
    End Sub

    Private Sub txtOrder_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtOrder.KeyPress
        ' Keystrokes in the order box go to ChangeTextForAll along with the three sort choices it
        ' may take.
        ChangeTextForAll(Me, Asc(e.KeyChar), txtOrder, "COMPUTER NO.,TYPE,SERIES")
    End Sub

    Private Sub btn_Enter(sender As Object, e As EventArgs) Handles btnPreviewReport.Enter, btnPrintReport.Enter, btnCancelReort.Enter
        sender.ForeColor = Color.White
        sender.BackColor = Color.Blue
    End Sub

    Private Sub btn_Leave(sender As Object, e As EventArgs) Handles btnPreviewReport.Leave, btnPrintReport.Leave, btnCancelReort.Leave
        sender.ForeColor = Color.Blue
        sender.BackColor = Color.White
    End Sub

    Private Sub btnPreviewReport_Click(sender As Object, e As EventArgs) Handles btnPreviewReport.Click
        Report("view")
    End Sub

    Private Sub btnPrintReport_Click(sender As Object, e As EventArgs) Handles btnPrintReport.Click
        Report("print")
    End Sub

    Private Sub btnCancelReort_Click(sender As Object, e As EventArgs) Handles btnCancelReort.Click
        Me.Close()
        ReportShadowForm.Close()
        mainform.Enabled = True
        loadframe()
        mainform.Activate()
        mainform.Buttons.Button0.Focus()
    End Sub

    Sub Report(ByVal pp As String)
        ' Val of a blank box gives 0, so an empty From reads as computer number 0.
        repDt = WaterWorks_LoadRegister(Val(txtFrom.Text), Val(txtTo.Text), txtOrder.Text)
        If repDt.Rows.Count = 0 Then
            MsgBox("No record found")
            txtFrom.Focus()
            Exit Sub
        End If
        Dim doc As New PrintDocument
        doc.DefaultPageSettings.Landscape = True
        AddHandler doc.PrintPage, AddressOf report_LedgerPrint
        ' Both counters are reset before every render, so a new report starts at its first row and
        ' first page.
        repRow = 0
        totalPage = 1
        If pp = "view" Then
            Me.Enabled = False
            PrintPriviewForm.totalPage = totalPage
            PrintPriviewForm.Show()
            PrintPriviewForm.FromForm = Me
            PrintPriviewForm.FromFormFocus = txtFrom
            PrintPriviewForm.PrintPreviewControl1.Document = doc
        Else
            doc.DocumentName = "WAVES-WaterLedgers"
            doc.Print()
        End If
    End Sub

    Private Sub report_LedgerPrint(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        ' The eight names are the figure columns taken from cols.
        e.HasMorePages = WaterWorks_PrintPage(e, lblTitle.Text, repDt, cols, heads, widths, {"fix", "rashi", "m_rent", "out", "rebet", "pamount", "deposit", "nout"}, repRow)
        ' Once the last page is out, repRow returns to 0, so the next preview pass or print starts
        ' again from the top.
        If Not e.HasMorePages Then repRow = 0
    End Sub
End Class
