' Lets the user pick one of five colour themes from a grid, preview it on this form, save it to
' the database or cancel. Load colours the form, builds the grid and remembers the current
' Setting.Theme code. Preview and Apply both map the current row index to a code "01" to "05", set
' Setting.Theme and call AlignMe to repaint. Cancel puts back the remembered code, so a preview
' that was never applied does not stay in effect.
Imports System.Data.OleDb
Imports WelsaVel.ColorMenuModule
Public Class WavesThemeForm
    Dim colorMybaseBack As Color
    Dim colorMybaseLabelFore As Color
    Dim colorMybaseTextFore As Color
    Dim colorMybaseSelectedBack As Color
    Dim colorMybaseSelectedFore As Color
    Dim ColorMybaseSelectedForeDGV As Color
    ''' <summary>
    ''' Theme code in effect when the form loaded or when Apply last saved; Cancel restores
    ''' Setting.Theme from it.
    ''' </summary>
    Dim Original As String
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub
    Private Sub WavesThemeForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        unloadframe()
        AlignMe()
        LoadDGV()
        ' Captured after AlignMe has painted with the current theme, before any preview can change
        ' Setting.Theme.
        Original = Setting.Theme
    End Sub
    Sub AlignMe()
        Call Load_Color_From_ColorMenu(ColorMenu.Window1)
        colorMybaseBack = ColorFormBack
        colorMybaseLabelFore = ColorLableFore
        colorMybaseTextFore = ColorTextFore
        colorMybaseSelectedBack = ColorSelectedBack
        colorMybaseSelectedFore = ColorSelectedFore
        ColorMybaseSelectedForeDGV = ColorSelectedForeDGV

        Me.Width = 700
        Me.Height = 380
        ' Centres the form in the given area, e.g. mainwidth 1000 gives Left (1000 - 700) / 2 =
        ' 150.
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight2 - Me.Height) / 2

        Me.BackColor = colorMybaseBack

        lblTitle.BackColor = colorMybaseSelectedBack
        lblTitle.ForeColor = colorMybaseSelectedFore

        lblSelect.BackColor = colorMybaseBack
        lblSelect.ForeColor = colorMybaseLabelFore
        lblStyle.BackColor = colorMybaseBack
        lblStyle.ForeColor = colorMybaseLabelFore
        lblInfoHed.BackColor = colorMybaseBack
        lblInfoHed.ForeColor = colorMybaseLabelFore
        lblInfo.BackColor = colorMybaseBack
        lblInfo.ForeColor = colorMybaseTextFore

        FormatDataGridView(DGV, SharedFunctions.StyleGrid.Bold, colorMybaseBack, "Courier New", colorMybaseTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 6)
        ' Alternate rows are 10 darker on each channel, e.g. a back colour of (240, 240, 240)
        ' gives (230, 230, 230); RGB builds an OLE colour that FromOle turns back into a Color.
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
    End Sub
    Private Sub LoadDGV()
        Try
            DGV.RowTemplate.Height = 30
            Dim column As New DataGridViewCheckBoxColumn
            column.Name = "checked"
            DGV.Columns.Add(column)
            DGV.Columns("checked").Visible = True
            ' The check column is lblSelect's width plus 10 and the theme column takes the rest,
            ' so the two together fill the grid's width.
            DGV.Columns("checked").Width = lblSelect.Width + 10
            DGV.Columns("checked").DisplayIndex = 0
            DGV.Columns.Add("theme", "theme")
            DGV.Columns("theme").Visible = True
            DGV.Columns("theme").Width = DGV.Width - lblSelect.Width - 10
            DGV.Columns("theme").DisplayIndex = 1
            For i As Integer = 0 To 4
                DGV.Rows.Add()
                DGV.Rows(DGV.Rows.Count - 1).Cells("checked").Value = False
                ' Row order matters: Preview and Apply turn row index 0 to 4 into codes "01" to
                ' "05", so WHITE is "01" and BLACK is "05".
                DGV.Rows(DGV.Rows.Count - 1).Cells("theme").Value = IIf(i = 0, "WHITE", IIf(i = 1, "BLUE", IIf(i = 2, "RED", IIf(i = 3, "GREEN", IIf(i = 4, "BLACK", "")))))
            Next
        Catch myerror As Exception
            MsgBox(myerror.Message.ToString)
        End Try
    End Sub
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
        ShadowForm.Close()
        loadframe()
        mainform.Enabled = True
        mainform.Activate()
        mainform.Buttons.Button0.Focus()
        ' Runs after the form is closed and the main form is re-enabled, so the theme reverts to
        ' the remembered code.
        Setting.Theme = Original
    End Sub
    Private Sub ShutDownOptionsDataGridView_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles DGV.CellPainting
        Dim chkRectangle As Rectangle
        ' Only data cells of the "checked" column are custom drawn; header cells have index -1 and
        ' paint normally.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 AndAlso DGV.Columns(e.ColumnIndex).Name = "checked" Then
            e.PaintBackground(e.ClipBounds, True)
            chkRectangle.Width = 14
            chkRectangle.Height = 14
            ' Centres a 14 by 14 box, e.g. a cell 60 wide at X 0 gives X = (60 - 14) / 2 = 23.
            chkRectangle.X = e.CellBounds.X + (e.CellBounds.Width - chkRectangle.Width) / 2
            chkRectangle.Y = e.CellBounds.Y + (e.CellBounds.Height - chkRectangle.Height) / 2
            If IsDBNull(e.Value) OrElse e.Value = False Then
                ControlPaint.DrawRadioButton(e.Graphics, chkRectangle, ButtonState.Normal)
            Else
                ControlPaint.DrawRadioButton(e.Graphics, chkRectangle, ButtonState.Checked)
            End If
            ' Background and radio button are already drawn, so only the focus rectangle is added;
            ' Handled stops the default check box from painting over them.
            e.Paint(e.ClipBounds, DataGridViewPaintParts.Focus)
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Checks the current row and clears every other row, so the check column acts as a
    ''' single-choice group.
    ''' </summary>
    Private Sub DGV_Click(sender As Object, e As EventArgs) Handles DGV.Click
        For i As Integer = 0 To DGV.Rows.Count - 1
            If i = DGV.CurrentRow.Index Then
                DGV.Rows(i).Cells("checked").Value = True
            Else
                DGV.Rows(i).Cells("checked").Value = False
            End If
        Next
    End Sub

    Private Sub btnPreview_Click(sender As Object, e As EventArgs) Handles btnPreview.Click
        ' The code comes from the current row, not from which cell is checked; other indexes leave
        ' Setting.Theme unchanged.
        If DGV.CurrentRow.Index = 0 Then
            Setting.Theme = "01"
        ElseIf DGV.CurrentRow.Index = 1 Then
            Setting.Theme = "02"
        ElseIf DGV.CurrentRow.Index = 2 Then
            Setting.Theme = "03"
        ElseIf DGV.CurrentRow.Index = 3 Then
            Setting.Theme = "04"
        ElseIf DGV.CurrentRow.Index = 4 Then
            Setting.Theme = "05"
        End If
        AlignMe()
    End Sub
    Private Sub btnApply_Click(sender As Object, e As EventArgs) Handles btnApply.Click
        Dim connection11 As New OleDbConnection
        connection11.ConnectionString = connectionString
        connection11.Open()
        Dim cmd5 As New OleDbCommand
        cmd5.Connection = connection11
        ' No WHERE clause, so mf12 is set on every row of slipno; OleDb fills the positional ?
        ' from the single parameter.
        cmd5.CommandText = "update slipno set mf12=?"
        If DGV.CurrentRow.Index = 0 Then
            cmd5.Parameters.AddWithValue("@mf12", "01")
            Original = "01"
        ElseIf DGV.CurrentRow.Index = 1 Then
            cmd5.Parameters.AddWithValue("@mf12", "02")
            Original = "02"
        ElseIf DGV.CurrentRow.Index = 2 Then
            cmd5.Parameters.AddWithValue("@mf12", "03")
            Original = "03"
        ElseIf DGV.CurrentRow.Index = 3 Then
            cmd5.Parameters.AddWithValue("@mf12", "04")
            Original = "04"
        ElseIf DGV.CurrentRow.Index = 4 Then
            cmd5.Parameters.AddWithValue("@mf12", "05")
            Original = "05"
        End If
        Try
            cmd5.ExecuteNonQuery()
        Finally
            connection11.Close()
        End Try

        ' Keeps the live setting equal to the saved code so AlignMe repaints with it.
        Setting.Theme = Original

        AlignMe()
    End Sub

End Class
