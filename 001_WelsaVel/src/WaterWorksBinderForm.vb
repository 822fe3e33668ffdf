' Loads the bill register for the chosen computer-number range and order, then either previews it
' or sends it to the printer as a landscape document. Report fills repDt and resets repRow, and it
' attaches report_BinderPrint to the PrintPage event. Each PrintPage call hands the table, the
' column arrays and repRow to WaterWorks_PrintPage, which decides whether more pages follow.
' repRow is the shared cursor between these calls, so it has to be 0 before each new document
' starts.
Imports System.Drawing.Printing

''' <summary>
''' Water Works > Binder: the office register of the bills (waterbills) of a range of computer
''' numbers, in the order they are filed, headed with the deposit date the bills carry, viewed or
''' printed.
''' </summary>
Public Class WaterWorksBinderForm
    Dim repDt As DataTable
    ''' <summary>
    ''' Row index carried from one PrintPage call to the next within a single document run.
    ''' </summary>
    Dim repRow As Integer
    ''' <summary>
    ''' cols, heads and widths are read side by side, so entry i of each describes the same printed
    ''' column. All three must keep the same length and order, which is ten entries now.
    ''' </summary>
    Shared ReadOnly cols() As String = {"s_no", "cno", "name", "add", "series", "type", "pamount", "kool", "deposit", "nout"}
    Shared ReadOnly heads() As String = {"S.No", "Comp.No", "Name", "Address", "Series", "Type", "Bill Amt", "After Dt", "Deposit", "Outstand"}
    Shared ReadOnly widths() As Integer = {50, 60, 170, 170, 55, 60, 75, 75, 75, 75}

    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub WaterWorksBinderForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        unloadframe()
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight2 - Me.Height) / 2
    End Sub

    Private Sub txt_Enter(sender As Object, e As EventArgs) Handles txtDeposite.Enter, txtFrom.Enter, txtTo.Enter, txtOrder.Enter
        sender.ForeColor = Color.White
        sender.BackColor = Color.Blue
    End Sub

    Private Sub txt_Leave(sender As Object, e As EventArgs) Handles txtDeposite.Leave, txtFrom.Leave, txtTo.Leave, txtOrder.Leave
        sender.ForeColor = Color.Blue
        sender.BackColor = Color.LightCyan
    End Sub

    Private Sub txt_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDeposite.KeyDown, txtFrom.KeyDown, txtTo.KeyDown, txtOrder.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter moves to the next field and Up moves back one, because "+{Tab}" is Shift+Tab.
            SendKeys.Send("{Tab}")
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        ElseIf e.KeyCode = Keys.Escape Then
            ' Escape closes the form in the same way as the Cancel button.
            btnCancelReort_Click(btnCancelReort, New EventArgs)
        End If
    End Sub

    Private Sub txtOrder_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtOrder.KeyPress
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
        repDt = WaterWorks_LoadRegister(Val(txtFrom.Text), Val(txtTo.Text), txtOrder.Text)
        ' When the register is empty, the method stops before any document is built, and the form
        ' stays enabled.
        If repDt.Rows.Count = 0 Then
            MsgBox("No record found")
            txtDeposite.Focus()
            Exit Sub
        End If
        Dim doc As New PrintDocument
        doc.DefaultPageSettings.Landscape = True
        AddHandler doc.PrintPage, AddressOf report_BinderPrint
        ' Resetting here makes every preview or print start at the first row of the newly loaded
        ' table.
        repRow = 0
        totalPage = 1
        If pp = "view" Then
            ' The form stays disabled while the preview window is open.
            Me.Enabled = False
            PrintPriviewForm.totalPage = totalPage
            PrintPriviewForm.Show()
            PrintPriviewForm.FromForm = Me
            PrintPriviewForm.FromFormFocus = txtDeposite
            PrintPriviewForm.PrintPreviewControl1.Document = doc
        Else
            doc.DocumentName = "WAVES-WaterBinder"
            doc.Print()
        End If
    End Sub

    Private Sub report_BinderPrint(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        ' The fourth-from-last argument lists four of the cols names separately from the rest.
        e.HasMorePages = WaterWorks_PrintPage(e, lblTitle.Text & "   Deposite Date : " & txtDeposite.Text, repDt, cols, heads, widths, {"pamount", "kool", "deposit", "nout"}, repRow)
        ' Once no pages remain, repRow goes back to 0, so a later run of this document starts
        ' again from the first row.
        If Not e.HasMorePages Then repRow = 0
    End Sub
End Class
