' Keyboard-driven menu form that lists four lettered format actions in a grid. The caller sets
' meLoadAs, meLoadFrom, myFormatCode and myFormatName before showing it, because Load uses
' meLoadAs for the title and KeyDown reads the rest. Letters A to D jump to a row and act as
' Enter. Enter on the FORMAT row passes the same values on to ImportFormatForm. Escape returns to
' ImportFormatListForm only when meLoadFrom names that form.
Imports QuaveZoLibrary.QuaveZo

Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Public Class ImportFormatMenuForm
    Public meLoadAs, meLoadFrom As String
    Public myFormatCode, myFormatName As String
    Dim bi As Short

    Public Sub New()
        InitializeComponent()
        MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub ImportFormatMenuForm_Load(eventSender As Object, eventArgs As EventArgs) Handles MyBase.Load
        unloadframe()
        align()


    End Sub
    Private Sub align()
        Me.Width = 360
        Me.Height = 300
        Me.Left = 600
        ' Centres the form vertically inside mainheight2.
        Me.Top = (mainheight2 - Me.Height) / 2

        Me.panelHeader.Left = -1
        Me.panelHeader.Top = Me.lblTitle.Height - 1
        Me.panelHeader.Width = Me.Width
        FormatDataGridView(DGV, StyleGrid.Bold, Me.BackColor, "Courier New", Color.Blue, Color.Blue, Color.White, 8)
        ' Alternate rows are 10 units darker per channel, so a back colour of (240,240,240) gives
        ' (230,230,230).
        Me.DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(Me.BackColor.R - 10, Me.BackColor.G - 10, Me.BackColor.B - 10))
        With Me.DGV
            .Columns.Clear()
            .Columns.Add("sno", "")
            .Columns("sno").Width = 60
            .Columns("sno").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("sno").DisplayIndex = 0
            .Columns.Add("mnu", "")
            ' The menu column takes whatever grid width is left after the 60-pixel letter column.
            .Columns("mnu").Width = .Width - 60
            .Columns("mnu").DisplayIndex = 1
            .Columns("mnu").DefaultCellStyle.ForeColor = Color.Black
            .RowTemplate.Height = 35
        End With

        Me.lblTitle.Text = meLoadAs & " FORMAT"

        ' Rows 0 to 3 must stay in this order, since KeyDown maps A to D to these indices.
        Me.DGV.Rows.Add(4)

        Me.DGV.Rows(0).Cells("mnu").Value = "FORMAT"
        Me.DGV.Rows(1).Cells("mnu").Value = "IMPORT FORMAT"
        Me.DGV.Rows(2).Cells("mnu").Value = "EXPORT FORMAT"
        Me.DGV.Rows(3).Cells("mnu").Value = "DELETE FORMAT"

        Me.DGV.Rows(0).Cells("sno").Value = "A"
        Me.DGV.Rows(1).Cells("sno").Value = "B"
        Me.DGV.Rows(2).Cells("sno").Value = "C"
        Me.DGV.Rows(3).Cells("sno").Value = "D"

    End Sub

    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        ' Working on a copy lets a letter key be treated as Enter without altering e.KeyCode.
        Dim ky As Integer = e.KeyCode
        If e.KeyCode = Keys.A Then
            Me.DGV.CurrentCell = Me.DGV.Rows(0).Cells("mnu")
            ky = Keys.Enter
        ElseIf e.KeyCode = Keys.B Then
            Me.DGV.CurrentCell = Me.DGV.Rows(1).Cells("mnu")
            ky = Keys.Enter
        ElseIf e.KeyCode = Keys.C Then
            Me.DGV.CurrentCell = Me.DGV.Rows(2).Cells("mnu")
            ky = Keys.Enter
        ElseIf e.KeyCode = Keys.D Then
            Me.DGV.CurrentCell = Me.DGV.Rows(3).Cells("mnu")
            ky = Keys.Enter
        End If
        If ky = Keys.Escape Then

            ' From any other caller, Escape does nothing.
            If meLoadFrom = "ImportFormatListForm" Then
                ImportFormatListForm.Enabled = True
                ImportFormatListForm.DGV.Focus()
                Me.Close()
                ShadowForm1.Close()
            End If

        End If
        If ky = Keys.Enter Then
            ' Exact match on the trimmed text, so "IMPORT FORMAT" and the others do not take this
            ' branch.
            If Trim(Me.DGV("mnu", Me.DGV.CurrentRow.Index).Value) = "FORMAT" Then

                ' Disabling this menu keeps keystrokes away from it while ImportFormatForm is
                ' open.
                Me.Enabled = False
                ImportFormatForm.meLoadAs = meLoadAs
                ImportFormatForm.myFormatCode = myFormatCode
                ImportFormatForm.myFormatName = myFormatName
                ImportFormatForm.Show()
                ImportFormatForm.DGV_LEFT.Focus()


            End If

            ' Marked handled so the grid's own Enter handling does not also run.
            e.Handled = True

        End If


    End Sub


End Class
