''' <summary>
''' Lists the saved formats of the current format type in a grid and lets the user search, open,
''' create or rename them. On load, AlignMe copies the colour palette and lays out the panels, then
''' Load_DGV builds the columns and fills them from mdoc. Grid keys drive everything else: typing
''' searches by name, Escape returns to the form named in meLoadAs, Enter opens CREATEFORMATform on
''' the current row, and F2/F3 open the create panel in "new" or "edit" mode. The detail box then
''' finishes the action, using meAs and the shared FormatName/FormatDetail values set earlier.
''' </summary>
Public Class FormatListForm
    ''' <summary>
    ''' Set by the caller before showing the form; it picks where Escape returns to and, when it is
    ''' "multiselect", which keys skip the search.
    ''' </summary>
    Public meLoadAs As String
    Dim fldName As String
    ''' <summary>
    ''' Palette filled by AlignMe and read by the grid formatting, search highlighting and focus
    ''' handlers, so AlignMe must run before any of them.
    ''' </summary>
    Dim myColor As New Colors
    ''' <summary>
    ''' Either "new" (F2) or "edit" (F3); txtDetail_KeyDown branches on it when Enter is pressed.
    ''' </summary>
    Public meAs As String
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub
    Private Sub FormatListForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Grid column the type-to-search matches against; it must be set before the first key
        ' press.
        fldName = "fname"
        ' Layout comes first because Create_ColumnDGV copies the header label widths and panelDGV
        ' height that AlignMe sets.
        AlignMe()
        Load_DGV()
      


    End Sub

    Public Sub AlignMe()
        'set colors for all object
        Load_Color_From_ColorMenu(ColorMenu.Window1)
        myColor.colorMybaseBack = ColorFormBack
        myColor.colorMybaseLabelFore = ColorLableFore
        myColor.colorMybaseTextFore = ColorTextFore
        myColor.colorMybaseSelectedBack = ColorSelectedBack
        myColor.colorMybaseSelectedFore = ColorSelectedFore
        myColor.ColorMybaseSelectedForeDGV = ColorSelectedForeDGV

        Me.BackColor = myColor.colorMybaseBack
        Me.Width = mainwidth
        Me.Height = mainheight2 - 1
        Me.Left = 0
        Me.Top = 0

        'panelHeader
        panelHeader.Top = lblTitle.Height - 1
        panelHeader.Left = 0
        panelHeader.Width = Me.Width

        lblSno.Left = 10
        ' Header labels sit side by side, and the detail label takes the remaining width minus a
        ' 10px margin; the grid columns later copy these widths so they line up under the
        ' headings.
        lblName.Left = lblSno.Left + lblSno.Width
        lblDetail.Left = lblName.Left + lblName.Width
        lblDetail.Width = Me.Width - lblDetail.Left - 10

        'PANEL Footer
        panelFooter.Left = 0
        panelFooter.Top = Me.Height - panelFooter.Height + 1
        panelFooter.Width = Me.Width
        lblSearch.Text = ""



        'DGV 
        panelDGV.Left = 0
        panelDGV.Top = panelHeader.Top + panelHeader.Height - 1
        panelDGV.Width = Me.Width
        ' Fills the gap between header and footer; e.g. header bottom 80 gives DGV top 79, and
        ' with footer top 600 the height is 600-79+1=522.
        panelDGV.Height = panelFooter.Top - panelDGV.Top + 1


        DGV.Left = 10
        DGV.Width = Me.Width - 20

        'panelcreate
        panelCreate.Left = (Me.Width - panelCreate.Width) / 2
        panelCreate.Top = (Me.Height - panelCreate.Height) / 2
        panelCreate.Visible = False

        'panelshadow
        panelShadow.Left = panelCreate.Left + 15
        panelShadow.Top = panelCreate.Top + 15
        panelShadow.Visible = False
    End Sub


    Private Sub Create_ColumnDGV()
        DGV.Columns.Clear()


        ' Columns are created by name because the load, search and key handlers all read cells by
        ' "sno", "fname" and "detail".
        DGV.Columns.Add("sno", "")
        DGV.Columns("sno").DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
        DGV.Columns("sno").DisplayIndex = 0
        DGV.Columns("sno").Width = lblSno.Width

        DGV.Columns.Add("fname", "")
        DGV.Columns("fname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
        DGV.Columns("fname").DisplayIndex = 1
        DGV.Columns("fname").Width = lblName.Width

        DGV.Columns.Add("detail", "")
        DGV.Columns("detail").DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
        DGV.Columns("detail").DisplayIndex = 2
        DGV.Columns("detail").Width = lblDetail.Width


        FormatDataGridView(DGV, StyleGrid.Bold, myColor.colorMybaseBack, "Courier New", myColor.colorMybaseTextFore, myColor.colorMybaseSelectedBack, myColor.colorMybaseSelectedFore, 6)

        ' Alternating rows are 10 units darker per channel than the form background, e.g.
        ' 240,240,240 becomes 230,230,230; RGB returns an OLE colour, which FromOle converts.
        Me.DGV.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(myColor.colorMybaseBack.R - 10, myColor.colorMybaseBack.G - 10, myColor.colorMybaseBack.B - 10))

        DGV.Left = 10
        ' Sizes the grid to a whole number of 28px rows; e.g. panelDGV height 500 gives
        ' Int(480/28)=17 rows and a grid height of 476.
        Dim rowno As Integer = Int((panelDGV.Height - 20) / 28)

        DGV.Height = rowno * 28
        DGV.RowTemplate.Height = 28
        DGV.Width = Me.Width - 20

    End Sub

    Public Sub Load_DGV()

        Dim sno As Integer
        Dim con As New OleDb.OleDbConnection

        Try
            Create_ColumnDGV()
            ' Columns are rebuilt on every call, so this also runs when the list is reloaded after
            ' an edit.
            DGV.Rows.Clear()
            con.ConnectionString = connectionString
            con.Open()

            ' GROUP BY collapses mdoc rows that share a name and details into one list entry,
            ' sorted by name, for the current format type only.
            Dim Sql As String = "select frmname,details from mdoc where frmtype=? group by frmname,details order by frmname"

            Dim da As New OleDb.OleDbDataAdapter(Sql, con)
            ' OleDb binds "?" placeholders by position, not by name; appending "" turns a Nothing
            ' formatTyp into an empty string.
            da.SelectCommand.Parameters.AddWithValue("@frmtype", formatTyp & "")
            Dim ds As New DataSet
            da.Fill(ds, "mdoc")
            con.Close()

            ' The serial number is the display position (1, 2, 3, ...), not a stored value.
            sno = 1
            For Each row As DataRow In ds.Tables("mdoc").Rows


                DGV.Rows.Add()
                With DGV.Rows(DGV.Rows.Count - 1)
                    .Cells("sno").Value = sno
                    .Cells("fname").Value = row("frmname")
                    .Cells("detail").Value = row("details")

                    'sno
                    sno = sno + 1


                End With
            Next

        Catch ex As Exception
            ' Any open or query error is only shown to the user; Finally closes the connection
            ' whether or not the earlier Close ran.
            MsgBox(ex.Message)
        Finally
            con.Close()
        End Try
    End Sub

    Private Sub DGV_Enter(sender As Object, e As EventArgs) Handles DGV.Enter
        ' Selection colours are restored only while the grid has focus; on leave they match normal
        ' rows, so an unfocused grid shows no highlight.
        DGV.DefaultCellStyle.SelectionForeColor = myColor.colorMybaseSelectedFore
        DGV.DefaultCellStyle.SelectionBackColor = myColor.colorMybaseSelectedBack
        MainMdi.ssCommand.Text = "F2-New  F3-Edit"


    End Sub
    Private Sub DGV_Leave(sender As Object, e As EventArgs) Handles DGV.Leave
        DGV.DefaultCellStyle.SelectionForeColor = myColor.colorMybaseTextFore
        DGV.DefaultCellStyle.SelectionBackColor = myColor.colorMybaseBack
        MainMdi.ssCommand.Text = ""

    End Sub

    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Each caller value closes this form and gives focus back to its own grid; an
            ' unrecognised meLoadAs makes Escape do nothing.
            If meLoadAs = "FormatTypeForm" Then
                Me.Close()
                ShadowForm.Close()
                ShadowForm.Show()
                ShadowForm.ShadoAlign(FormatTypeForm)

            ElseIf meLoadAs = "modifyTransactionform" Then
                Me.Close()
                ShadowForm.Close()

                modTranForm(mTFind).Enabled = True
                modTranForm(mTFind).DGV.Focus()

            ElseIf meLoadAs = OpdRegisterForm.Name Then
                Me.Close()
                ShadowForm.Close()
                OpdRegisterForm.Enabled = True
                OpdRegisterForm.DGV.Focus()
            ElseIf meLoadAs = IPDRegisterForm.Name Then
                Me.Close()
                ShadowForm.Close()
                IPDRegisterForm.Enabled = True
                IPDRegisterForm.DGV.Focus()
            End If

        ElseIf e.KeyCode = Keys.Enter Then


            ' Enter disables this form and hands the current row's name and detail to
            ' CREATEFORMATform through FormatName/FormatDetail; Handled stops the grid from also
            ' moving to the next row.
            If DGV.CurrentRow Is Nothing Then Exit Sub
            Me.Enabled = False
            FormatName = Trim(DGV("fname", DGV.CurrentRow.Index).Value)
            FormatDetail = Trim(DGV("detail", DGV.CurrentRow.Index).Value & "")


            ShadowForm.Close()
            ShadowForm.Show()
            CREATEFORMATform.meCallFrom = Me


            CREATEFORMATform.lblTitle.Text = "FORMAT FOR .:. " & formatTyp
            CREATEFORMATform.lblName.Text = FormatName
            ShadowForm.ShadoAlign(CREATEFORMATform)
            CREATEFORMATform.panelDGV.Enabled = True
            CREATEFORMATform.DGV.Focus()
            e.Handled = True

        ElseIf e.KeyCode = Keys.F2 Then


            ' F2 starts with empty text boxes, which were cleared when the previous create or edit
            ' finished.
            meAs = "new"
            DGV.Enabled = False
            panelShadow.Visible = True
            panelCreate.Visible = True
            txtName.Focus()

        ElseIf e.KeyCode = Keys.F3 Then


            If DGV.CurrentRow Is Nothing Then Exit Sub
            meAs = "edit"
            DGV.Enabled = False
            panelShadow.Visible = True
            panelCreate.Visible = True
            ' FormatName keeps the old name here; update_Detail later uses it to find the row to
            ' rename, so F3 must set it before the edit is saved.
            FormatName = Trim(DGV("fname", DGV.CurrentRow.Index).Value)
            FormatDetail = Trim(DGV("detail", DGV.CurrentRow.Index).Value & "")
            txtName.Text = FormatName
            txtDetail.Text = FormatDetail
            txtName.Focus()

        End If
    End Sub

    Private Sub DGV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        JetLoad_KeyPress(KeyAscii, sender, Me)
        Dim afterBs As Integer
        Dim IsFind As Integer


        ' In multiselect mode these five codes pass through without touching the search text.
        If (meLoadAs = "multiselect" And KeyAscii = 32) Or (meLoadAs = "multiselect" And KeyAscii = 42) Or (meLoadAs = "multiselect" And KeyAscii = 45) Or (meLoadAs = "multiselect" And KeyAscii = 43) Or (meLoadAs = "multiselect" And KeyAscii = 47) Then

        Else
            ' Enter and Escape leave the search text unchanged; backspace drops one character,
            ' e.g. "ABC" becomes "AB", and other keys are appended in upper case.
            If KeyAscii <> 13 And KeyAscii <> 27 Then
                If KeyAscii = 8 Then
                    afterBs = Len(lblSearch.Text)
                    If afterBs > 0 Then
                        lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, afterBs - 1)
                    End If

                Else
                    If Not (KeyAscii = 27 Or KeyAscii = 13 Or KeyAscii = 18) Then
                        lblSearch.Text = UCase(lblSearch.Text & Chr(KeyAscii))
                    End If
                End If

                ' First clears the highlight on every row that does not start with the current
                ' search text; with empty text, every row is cleared.
                For I = 0 To DGV.Rows.Count - 1
                    X = Len(Trim(lblSearch.Text))
                    If Not (Microsoft.VisualBasic.Left(DGV.Item(fldName, I).Value, X) = Trim(lblSearch.Text) And X > 0) Then
                        DGV.Rows(I).DefaultCellStyle.ForeColor = myColor.colorMybaseTextFore
                    End If
                Next
                If Not (KeyAscii = 27 Or KeyAscii = 13 Or KeyAscii = 18) Then
                    X = Len(Trim(lblSearch.Text))
                    For I = 0 To DGV.Rows.Count - 1


                        ' IsFind makes only the first matching row current, scrolled so three rows
                        ' show above it (row 10 scrolls to 7, row 2 to 0). With empty search text
                        ' every row matches, so the first row is selected without a highlight.
                        If Microsoft.VisualBasic.Left(DGV.Item(fldName, I).Value, X) = Trim(lblSearch.Text) And IsFind = 0 Then
                            DGV.Rows(I).Selected = True
                            DGV.CurrentCell = DGV.Rows(I).Cells(fldName)
                            DGV.FirstDisplayedScrollingRowIndex = IIf(I > 3, I - 3, 0)

                            If X > 0 Then
                                DGV.Rows(I).DefaultCellStyle.ForeColor = myColor.ColorMybaseSelectedForeDGV
                            End If
                            IsFind = 1
                        End If

                        ' Every row starting with the search text is highlighted. Matching
                        ' compares the upper-cased search text with the stored value as it is.
                        If Microsoft.VisualBasic.Left(DGV.Item(fldName, I).Value, X) = Trim(lblSearch.Text) And X > 0 Then
                            DGV.Rows(I).DefaultCellStyle.ForeColor = myColor.ColorMybaseSelectedForeDGV
                        End If
                    Next
                    ' When nothing matches, the user is told and the last typed character is
                    ' removed, so the search text falls back to the longest prefix that matched.
                    If IsFind <> 1 And X > 0 Then
                        MsgBox("Eh ! " & Trim(lblSearch.Text) & " Not found", MsgBoxStyle.Critical, "Not Found")
                        afterBs = Len(lblSearch.Text)
                        If afterBs > 0 Then
                            lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, afterBs - 1)
                        End If
                    End If

                End If
            End If
            ' Zeroing KeyAscii marks every key handled outside the multiselect pass-through, so
            ' the grid's own key handling never sees it.
            KeyAscii = 0
        End If

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' One handler serves both text boxes through the late-bound sender, colouring whichever box
    ''' has focus.
    ''' </summary>
    Private Sub txtName_Enter(sender As Object, e As EventArgs) Handles txtName.Enter, txtDetail.Enter
        sender.forecolor = Color.White
        sender.backcolor = Color.Blue
    End Sub

    Private Sub txtName_Leave(sender As Object, e As EventArgs) Handles txtName.Leave, txtDetail.Leave
        sender.forecolor = Color.Blue
        sender.backcolor = Color.Honeydew
    End Sub


    Private Sub txtName_KeyDown(sender As Object, e As KeyEventArgs) Handles txtName.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtDetail.Focus()

        ElseIf e.KeyCode = Keys.Escape Then
            panelCreate.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        End If
    End Sub

    Private Sub txtDetail_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDetail.KeyDown
        If e.KeyCode = Keys.Enter Then
            If meAs = "new" Then
                ' A new name must not already exist in mdoc. If it is free, the name and detail
                ' become the shared values, CREATEFORMATform opens on them, and the panel is reset
                ' for the next use.
                If CheckOldRecord("mdoc", "frmName", txtName.Text, 1) = False Then
                    FormatName = Trim(txtName.Text)
                    FormatDetail = Trim(txtDetail.Text)

                    DGV.Enabled = True


                    Me.Enabled = False
                    ShadowForm.Close()
                    ShadowForm.Show()
                    CREATEFORMATform.meCallFrom = Me
                    ShadowForm.ShadoAlign(CREATEFORMATform)

                    CREATEFORMATform.lblTitle.Text = "FORMAT FOR .:. " & formatTyp
                    CREATEFORMATform.lblName.Text = FormatName
                    CREATEFORMATform.panelDGV.Enabled = True
                    CREATEFORMATform.DGV.Focus()

                    panelCreate.Visible = False
                    panelShadow.Visible = False
                    txtName.Text = ""
                    txtDetail.Text = ""

                Else
                    MsgBox("Format Name allready exist, Please use different Name")
                    txtName.Focus()

                End If

            ElseIf meAs = "edit" Then
                ' Saves the rename first, then reloads so the new name appears in its sorted
                ' position.
                update_Detail()

                Load_DGV()
                panelCreate.Visible = False
                panelShadow.Visible = False
                txtName.Text = ""
                txtDetail.Text = ""
                DGV.Enabled = True
                DGV.Focus()
            End If


        ElseIf e.KeyCode = Keys.Escape Then
            panelCreate.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        End If
    End Sub

    Private Sub update_Detail()
        Dim con As New OleDb.OleDbConnection
        con.ConnectionString = connectionString
        con.Open()
        Try
        Dim cmd As New OleDb.OleDbCommand
        cmd.Connection = con

        ' The parameter order must match the placeholders: new name, new details, old name
        ' (FormatName from F3), then format type. Only rows of the current type with the old name
        ' change.
        cmd.CommandText = "update mdoc set frmname=?,details=? where frmname=? AND frmType=?  "
        cmd.Parameters.AddWithValue("@fmrname", Trim(txtName.Text))
        cmd.Parameters.AddWithValue("@details", Trim(txtDetail.Text))
        cmd.Parameters.AddWithValue("@oldname", FormatName & "")
        cmd.Parameters.AddWithValue("@frmtype", formatTyp & "")


        cmd.ExecuteNonQuery()
        Finally
        con.Close()
        End Try

    End Sub


End Class
