' A per-user settings screen. Load_DGV lists setting questions from DtTreeViewSetting in a grid
' and fills each row's choice from the user's saved mdoc rows, falling back to the row's default.
' Pressing Enter on a row opens the floating txtEdit over it: free text up to the row's length, or
' read-only cycling through a comma list. Escape on the grid offers to save. Saving replaces all
' of the user's TREEVIEWSET rows, then reloads the main form's setups.
Imports System.Data.OleDb
Public Class TreeViewUserSettingForm
    Public myUserId As Double, myUserName As String
    ''' <summary>
    ''' def holds the comma-separated answer list of the row being edited, or is empty when that row
    ''' takes free text.
    ''' </summary>
    Public def As String, array(200, 10) As String
    ''' <summary>
    ''' Copies of the shared colour settings, taken once in the Load handler, so the grid styling
    ''' below uses the values in force when the form opened.
    ''' </summary>
    Private colorMybaseBack As Color, colorMybaseLabelFore As Color, colorMybaseTextFore As Color, colorMybaseSelectedBack As Color, colorMybaseSelectedFore As Color, ColorMybaseSelectedForeDGV As Color
    Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub
    Private Sub TreeViewUserSettingForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call Load_Color_From_ColorMenu(ColorMenu.Register)

        colorMybaseBack = ColorFormBack
        colorMybaseLabelFore = ColorLableFore
        colorMybaseTextFore = ColorTextFore
        colorMybaseSelectedBack = ColorSelectedBack
        colorMybaseSelectedFore = ColorSelectedFore
        ColorMybaseSelectedForeDGV = ColorSelectedForeDGV
        Me.BackColor = colorMybaseBack
        Me.Left = 0
        Me.Top = 0

        Me.Width = mainwidth
        ' The form is pinned to the top-left corner and sized to the main window's working area,
        ' just under mainheight2.
        Me.Height = mainheight2 - 1
        txtEdit.Text = ""
        txtEdit.Visible = False
    End Sub

    Sub DGV_Columns()
        Try
            DGV.Columns.Clear()
            Dim colindex As Integer = 0, incre As Integer = 0
            lblSRno.Visible = True : lblSub.Visible = True
            lblOpt.Visible = True : lblChoice.Visible = True

            lblSRno.Width = 85 : lblSub.Width = 660
            lblOpt.Width = 90 : lblChoice.Width = 155
            ' The Opt column absorbs whatever screen width exceeds 1024. For example, mainwidth
            ' 1280 gives incre 256, so Opt becomes 90 + 256 - 10 = 336 pixels.
            incre = mainwidth - 1024
            lblOpt.Width = lblOpt.Width + incre - 10
            ' 28 is also the row height that DGV_KeyDown uses to place txtEdit over the current
            ' row.
            DGV.RowTemplate.Height = 28
            Call FormatDataGridView(DGV, StyleGrid.Regular, colorMybaseBack, "Arial", Color.Black, colorMybaseSelectedBack, Color.White, 4)
            ' Alternate rows are 10 units darker on each channel than the form background, for
            ' example (240,240,240) becomes (230,230,230).
            DGV.AlternatingRowsDefaultCellStyle.BackColor = Drawing.ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10)) ' shade

            '---------------------SR.No--------------------------
            DGV.Columns.Add("srno", "srno")
            DGV.Columns("srno").DisplayIndex = colindex
            DGV.Columns("srno").Width = lblSRno.Width
            DGV.Columns("srno").Visible = True
            DGV.Columns("srno").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            colindex += 1
            '---------------------Sub--------------------------
            DGV.Columns.Add("sub", "sub")
            DGV.Columns("sub").DisplayIndex = colindex
            DGV.Columns("sub").Width = lblSub.Width
            DGV.Columns("sub").Visible = True
            DGV.Columns("sub").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            colindex += 1
            '-------------------------------------------------
            DGV.Columns.Add("opt", "opt")
            DGV.Columns("opt").DisplayIndex = colindex
            DGV.Columns("opt").Width = lblOpt.Width
            DGV.Columns("opt").Visible = True
            DGV.Columns("opt").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            colindex += 1
            '---------------------choice--------------------------
            DGV.Columns.Add("choice", "choice")
            DGV.Columns("choice").DisplayIndex = colindex
            DGV.Columns("choice").Width = lblChoice.Width
            DGV.Columns("choice").Visible = True
            DGV.Columns("choice").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            DGV.Columns("choice").DefaultCellStyle.Font = New Font("Courier New", 20, FontStyle.Bold)
            DGV.Columns("choice").DefaultCellStyle.ForeColor = ColorTextFore
            DGV.Columns("choice").DefaultCellStyle.SelectionForeColor = Color.Yellow
            '---------------------serial--------------------------
            DGV.Columns.Add("serial", "serial") : DGV.Columns("serial").Visible = False
            '---------------------ans--------------------------
            DGV.Columns.Add("ans", "ans") : DGV.Columns("ans").Visible = False
            '---------------------fld--------------------------
            DGV.Columns.Add("fld", "fld") : DGV.Columns("fld").Visible = False
            '---------------------pos--------------------------
            DGV.Columns.Add("pos", "pos") : DGV.Columns("pos").Visible = False

            DGV.Columns.Add("lng", "lng") : DGV.Columns("lng").Visible = False

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Sub Load_DGV()
        Dim Query As String
        Dim rsF As DataSet
        Dim con As OleDbConnection
        Try
            Call DGV_Columns()

            Query = String.Empty
            con = New OleDbConnection

            con.ConnectionString = connectionString
            con.Open()
            ' Only the current user's rows are read. OleDb binds each ? by the order in which
            ' parameters are added, not by name.
            Query = "select * from mdoc where usedfor=? and frmtype='TREEVIEWSET' order by sno"

            Dim da As New OleDbDataAdapter(Query, con)
            da.SelectCommand.Parameters.AddWithValue("@usedfor", CStr(currentuserID))
            rsF = New DataSet
            da.Fill(rsF, "power")
            con.Close()
            '---------- to set the Screen display
            TreeViewSetting_Rearange()
            '-----------------------------------------
            For Each rw As DataRow In DtTreeViewSetting.Rows
                DGV.Rows.Add()
                With DGV.Rows(DGV.Rows.Count - 1)
                    .Cells("srno").Value = rw("sno")
                    .Cells("sub").Value = rw("question")
                    .Cells("opt").Value = rw("answer")
                    Try
                        ' If the user has any saved rows, the choice is read from the matching sno
                        ' row in the column named by fldname. If saved rows exist but none has
                        ' this sno, the choice stays blank. With no saved rows at all, the default
                        ' is used.
                        If rsF.Tables("power").Rows.Count > 0 Then
                            '-----------------
                            For Each rwp As DataRow In rsF.Tables("power").Select("sno=" & rw("sno"))
                                .Cells("choice").Value = rwp(rw("fldname"))
                            Next rwp
                        Else
                            .Cells("choice").Value = rw("default")
                        End If
                    Catch
                        .Cells("choice").Value = rw("default")
                    End Try
                    .Cells("serial").Value = rw("sno")
                    .Cells("ans").Value = rw("answer")
                    .Cells("fld").Value = rw("fldname")
                    .Cells("pos").Value = rw("position")
                    .Cells("lng").Value = rw("length")
                End With
            Next rw
        Catch ex As Exception
        End Try
    End Sub


    Private Sub DGV_Leave(sender As Object, e As EventArgs) Handles DGV.Leave
        ' Without focus, the selected row keeps the form's background and is marked only by blue
        ' text.
        DGV.DefaultCellStyle.SelectionBackColor = Me.BackColor
        DGV.DefaultCellStyle.SelectionForeColor = Color.Blue
    End Sub
    Private Sub DGV_Enter(sender As Object, e As EventArgs) Handles DGV.Enter
        DGV.DefaultCellStyle.SelectionBackColor = colorMybaseSelectedBack
        DGV.DefaultCellStyle.SelectionForeColor = ColorSelectedFore
    End Sub

    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        ' Rows with a blank srno are not editable.
        If e.KeyCode = Keys.Enter And Trim(DGV("srno", DGV.CurrentRow.Index).Value & String.Empty) <> "" Then
            ' Places the editor over the current row's on-screen position. For example, current
            ' row 7 with first visible row 3 gives (7 - 3) * 28 = 112 pixels below the grid's top.
            txtEdit.Top = (DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 28 + DGV.Top
            txtEdit.Visible = True
            ' An empty answer list means free text limited to the row's lng. Val gives 0 for a
            ' blank lng, and a TextBox treats MaxLength 0 as no fixed limit. Otherwise the box is
            ' read-only and def feeds the list cycling in txtEdit_KeyDown.
            If DGV("ans", DGV.CurrentRow.Index).Value = "" Then
                def = ""
                txtEdit.ReadOnly = False
                txtEdit.MaxLength = Val(DGV("lng", DGV.CurrentRow.Index).Value)
            Else
                txtEdit.ReadOnly = True
                def = DGV("ans", DGV.CurrentRow.Index).Value
                txtEdit.MaxLength = 250
            End If
            txtEdit.Text = DGV("choice", DGV.CurrentRow.Index).Value
            txtEdit.Focus()
            e.Handled = True
        End If
        If e.KeyCode = Keys.Escape Then
            ' Yes saves first, then reloads the setups and main form before closing. No closes
            ' without saving. Cancel keeps the form open with focus on the grid.
            reply = MsgBox("Save Changes", vbYesNoCancel)
            If reply = vbYes Then
                Call TreeViewSetting_Update()
                setupmodule.load_TreeView_Setups()
                mainform.loginload()

                mainform.Enabled = True
                mainform.Activate()

                mainform.Buttons.Button0.Focus()


                Me.Close()
            ElseIf reply = vbNo Then
                mainform.Enabled = True
                mainform.Activate()

                mainform.Buttons.Button0.Focus()
                Me.Close()
            Else
                DGV.Focus()
            End If
        End If

    End Sub
    Private Sub DGV_MouseWheel(sender As Object, e As MouseEventArgs) Handles DGV.MouseWheel
        If DGV.Rows.Count = 0 Then Exit Sub
        Dim currentScrollPosition As Integer = DGV.FirstDisplayedScrollingRowIndex
        Dim scrollLines As Integer = SystemInformation.MouseWheelScrollLines
        ' Only a single notch of exactly 120 is handled. Other deltas do not scroll, but the
        ' current cell still moves below. For example, first row 10 with 3 scroll lines goes to 13
        ' on a notch down or 7 on a notch up, clamped to the last row or 0.
        Select Case e.Delta
            Case -120 ' mouse wheel down.
                DGV.FirstDisplayedScrollingRowIndex = Math.Min(DGV.Rows.Count - 1, currentScrollPosition + scrollLines)
            Case 120
                '--------- mouse wheel up
                DGV.FirstDisplayedScrollingRowIndex = Math.Max(0, currentScrollPosition - scrollLines)
        End Select
        ' Selection follows the top visible row, so keyboard Enter then edits a row the user can
        ' see.
        DGV.CurrentCell = DGV.Rows(DGV.FirstDisplayedScrollingRowIndex).Cells("srno")
        DGV.Focus()
    End Sub


    Private Sub txtEdit_KeyDown(sender As Object, e As KeyEventArgs) Handles txtEdit.KeyDown
        ' Key handling for list answers is passed to ChangeTextForAll only when def holds a list,
        ' that is, for read-only rows.
        If def.Length > 0 Then
            ChangeTextForAll(Me, e.KeyCode, txtEdit, def)
        End If
        Select Case e.KeyCode
            Case Keys.Enter
                ' Enter commits the text to the grid only. Nothing reaches the database until the
                ' Escape/Yes path runs TreeViewSetting_Update.
                DGV("choice", DGV.CurrentRow.Index).Value = txtEdit.Text
                '--------------- moving to next row
                If DGV.Rows.Count > DGV.CurrentRow.Index + 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("srno")
                    DGV.Focus()
                Else
                    DGV.Focus()
                End If
                txtEdit.Visible = False
            ' Escape hides the editor and discards its text, leaving the cell unchanged.
            Case Keys.Escape
                DGV.Focus()
                txtEdit.Visible = False
        End Select
    End Sub
    Sub ChangeText(KeyAscii As Integer, ByRef txtbox As TextBox, ByRef text As String)
        Dim DefAry() As String, NoBlank As Int16, DefLocAry() As Int16
        Dim kwc As Int16
        ' Counts commas so the arrays can hold one slot per item.
        NoBlank = 0
        For kwc = 1 To Len(text)
            If Mid(text, kwc, 1) = "," Then NoBlank = NoBlank + 1
        Next kwc
        ReDim DefAry(NoBlank + 1)
        ReDim DefLocAry(NoBlank + 1)
        ' DefLocAry holds the 1-based positions of the commas, with slot 0 set to 0 so the first
        ' item starts at character 1.
        DefLocAry(0) = 0
        For kwc = 1 To NoBlank
            DefLocAry(kwc) = InStr(DefLocAry(kwc - 1) + 1, text, ",")
        Next kwc
        DefAry(0) = Mid(text, 1, DefLocAry(1) - 1)
        ' Splits text between consecutive commas. For example, "Yes,No,Auto" gives NoBlank 2 and
        ' commas at 4 and 7, producing "Yes", "No" and "Auto". The last item runs to the end of
        ' the text.
        For kwc = 0 To NoBlank
            If kwc = NoBlank Then
                DefAry(kwc) = Mid(text, DefLocAry(kwc) + 1, Len(text) - DefLocAry(kwc))
            Else
                DefAry(kwc) = Mid(text, DefLocAry(kwc) + 1, DefLocAry(kwc + 1) - DefLocAry(kwc) - 1)
            End If
        Next kwc
        ' Space advances the box to the next list item and wraps from the last back to the first.
        ' For example, "Auto" becomes "Yes". Text matching no item is left unchanged.
        If KeyAscii = Keys.Space Then
            For kwc = 0 To NoBlank
                If Trim(txtbox.Text) = Trim(DefAry(kwc)) And kwc = NoBlank Then
                    txtbox.Text = Trim(DefAry(0))
                    Exit For
                ElseIf Trim(txtbox.Text) = Trim(DefAry(kwc)) Then
                    txtbox.Text = Trim(DefAry(kwc + 1))
                    Exit For
                End If
            Next kwc
        End If
    End Sub
    Sub TreeViewSetting_Update()
        Dim Query As String
        Try
            Dim con As New OleDbConnection, sql_command As OleDbCommand
            con.ConnectionString = connectionString
            con.Open()

            sql_command = New OleDbCommand
            ' Saving is a full replace: all of the user's TREEVIEWSET rows are deleted, then one
            ' row is inserted per grid row. The delete and all inserts share one open connection.
            Query = "DELETE from mdoc where usedfor=? and frmtype='TREEVIEWSET'"
            sql_command.CommandText = Query : sql_command.Connection = con
            sql_command.Parameters.AddWithValue("@usedfor", CStr(currentuserID))
            sql_command.ExecuteNonQuery()

            For i As Integer = 0 To DGV.Rows.Count - 1
                ' Rows with a blank srno are not saved.
                If DGV("srno", i).Value <> "" Then
                    sql_command = New OleDbCommand
                    sql_command.Connection = con
                    Query = "insert into mdoc(frmType,usedfor,frmName,sno) values(?,?,?,?) "
                    sql_command.CommandText = Query
                    sql_command.Parameters.AddWithValue("@frmtype", "TREEVIEWSET")
                    sql_command.Parameters.AddWithValue("@usedfor", currentuserID)
                    ' The choice is written to frmName, keyed by sno, for each saved row.
                    sql_command.Parameters.AddWithValue("@frmname", DGV("choice", i).Value)
                    sql_command.Parameters.AddWithValue("@sno", DGV("srno", i).Value)
                    sql_command.ExecuteNonQuery()
                End If
            Next i
            con.Close()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
End Class
