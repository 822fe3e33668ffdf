' Collects a date range before the payroll list is shown. On load, the form applies the window
' colour scheme, hides the grid and other frames, and shows only the period-selection panel. In
' the two date boxes, the focused box is highlighted and Enter moves forward: from the start date
' to the end date, then to Accept. Escape in either box closes the form and gives control back to
' the main form.
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.Windows.Forms.DataVisualization.Charting
Partial Public Class FacultyPayrolListForm
    Inherits System.Windows.Forms.Form

    Public WithEvents panelSelectperiod As Panel
    Public WithEvents btnCancel As Button
    Public WithEvents btnAccept As Button
    Public WithEvents Label24 As Label
    Public WithEvents Label23 As Label
    Public WithEvents Label18 As Label
    Public WithEvents lblHeading As System.Windows.Forms.Label
    Public WithEvents panelUnits As Panel
    Public WithEvents panelDate As Panel
    Public WithEvents panelEntries As Panel
    Public WithEvents panelAmount As Panel
    Public WithEvents panelPrn As Panel
    Public WithEvents panelDelete As Panel
    Public WithEvents Label59 As Label
    Public WithEvents Label63 As Label
    Public WithEvents btnDeleteYes As Button
    Public WithEvents btnDeleteNo As Button
    Public WithEvents Label65 As Label

    Private Sub txtDateFrom_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDateFrom.Enter, txtDateTo.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub txtDateFrom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDateFrom.KeyDown
        ' Escape undoes the form's open state: it decrements the shared mTFind counter, re-enables
        ' the main form, and focuses its first button before closing.
        If e.KeyCode = Keys.Escape Then
            loadframe()
            mTFind -= 1
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
            Me.Close()
        End If
        If e.KeyCode = Keys.Enter Then
            ' The flag is cleared, and then focus is moved. Any handler that runs during the focus
            ' change can set it back to True. If it is still False afterwards, focus returns here
            ' and the caret is not reset.
            dateValidated = False
            txtDateTo.Focus()
            If dateValidated = False Then txtDateFrom.Focus() : Exit Sub
            SendKeys.Send("{Home}")
        End If
    End Sub

    Private Sub txtDateFrom_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDateFrom.Leave, txtDateTo.Leave
        sender.BackColor = Color.Linen
        sender.ForeColor = Color.Blue

    End Sub

    Private Sub txtDateTo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDateTo.KeyDown
        ' Same Escape exit as the start-date box, so either date box can cancel the form.
        If e.KeyCode = Keys.Escape Then
            loadframe()
            mTFind -= 1
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
            Me.Close()
        End If
        If e.KeyCode = Keys.Enter Then
            ' Same flag check as the start date. Accept gets focus only if the flag becomes True
            ' during the move.
            dateValidated = False
            btnAccept.Focus()
            If dateValidated = False Then txtDateTo.Focus() : Exit Sub
        End If
        ' Up goes back to the start date, and Home puts the caret at its first character.
        If e.KeyCode = Keys.Up Then
            txtDateFrom.Focus()
            SendKeys.Send("{Home}")
        End If
    End Sub

    Private Sub FacultyPayrolListForm_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        ' The status bar lists F6 for challan filtering only when meChallan is set.
        If meChallan Then
            MainMdi.ssCommand.Text = "F6-All/Pend.Challan, F10=Filters, Ctrl+R=Report, Ctrl+P=Print, Ctrl+D=Detail"
        Else
            MainMdi.ssCommand.Text = "F10=Filters, Ctrl+R=Report, Ctrl+P=Print, Ctrl+D=Detail"
        End If

    End Sub

    Private Sub FacultyPayrolListForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Call Load_Color_From_ColorMenu(ColorMenu.Window1) : colorMybaseBack = ColorFormBack : colorMybaseLabelFore = ColorLableFore : colorMybaseTextFore = ColorTextFore
        colorMybaseSelectedBack = ColorSelectedBack : colorMybaseSelectedFore = ColorSelectedFore : ColorMybaseSelectedForeDGV = ColorSelectedForeDGV
        ' The grid stays hidden at load, so the period panel is the only input the user sees
        ' first.
        DGV.Visible = False
        unloadframe()

        alignform()

        shado("selectperiod") : panelSelectperiod.Visible = True
        ' The graph style defaults to 2D while its selector is hidden.
        cmbGraphStyle.Text = "2D"
        cmbGraphStyle.Visible = False
        ' mySearchVariable starts as "entryno".
        mySearchVariable = "entryno"
    End Sub

End Class
