Public Class WavesDynamicMenuForm
    Public meLoadAs As String
    Public meLoadFor As String
    Public meLoadFrom As Form
    ''' <summary>
    ''' Declared without a type, so it holds an Object and the FOCUS call made on Escape is resolved
    ''' at run time.
    ''' </summary>
    Public meFocusTo
    Public myMenuFrom As String
    Dim bi As Int16

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub WavesDynamicMenuForm_Load(eventSender As Object, eventArgs As EventArgs) Handles MyBase.Load
        align()

    End Sub

    Private Sub align()
        Me.Width = 530
        Me.Height = 490

        ' Centres the form inside mainwidth by mainheight; for example, a mainwidth of 1030 gives
        ' Left = (1030 - 530) / 2 = 250.
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight - Me.Height) / 2


        FormatDataGridView(DGV, StyleGrid.Bold, Me.BackColor, "Courier New", Color.Blue, Color.Blue, Color.White, 5)


        ' Alternate rows are 10 darker in each colour channel than the form, so a BackColor of
        ' (240,240,240) gives (230,230,230); RGB builds the OLE colour value that FromOle
        ' converts.
        DGV.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(Me.BackColor.R - 10, Me.BackColor.G - 10, Me.BackColor.B - 10))

        ' The columns are rebuilt on every load: sno shows the row letter, mnu fills the remaining
        ' width, and the hidden cmd and mname columns carry the handler name and the item name.
        DGV.Columns.Clear()
        DGV.Columns.Add("sno", "")
        DGV.Columns("sno").Width = 60
        DGV.Columns("sno").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGV.Columns("sno").DisplayIndex = 0

        DGV.Columns.Add("mnu", "")
        DGV.Columns("mnu").Width = DGV.Width - 60
        DGV.Columns("mnu").DisplayIndex = 1
        DGV.Columns("mnu").DefaultCellStyle.ForeColor = Color.Black
        DGV.Columns.Add("cmd", "")
        DGV.Columns("cmd").Visible = False
        DGV.Columns.Add("mname", "")
        DGV.Columns("mname").Visible = False
        DGV.RowTemplate.Height = 25
        ' Rows are added only when meLoadAs is "transaction"; any other value leaves the grid
        ' empty.
        If meLoadAs = "transaction" Then
            ' 65 is the character code of "A", so the kept top-level items are lettered A, B, C
            ' and so on.
            Dim foo As Integer = 65
            For i As Integer = 0 To mainform.transactionmenu.DropDownItems.Count - 1
                ' Separators and items whose upper-cased Name contains RENT, STITCHING or JOB are
                ' skipped, and skipped items use up no letter.
                If mainform.transactionmenu.DropDownItems.Item(i).GetType() = GetType(System.Windows.Forms.ToolStripSeparator) = False And InStr(UCase(mainform.transactionmenu.DropDownItems.Item(i).Name), "RENT") = 0 And InStr(UCase(mainform.transactionmenu.DropDownItems.Item(i).Name), "STITCHING") = 0 And InStr(UCase(mainform.transactionmenu.DropDownItems.Item(i).Name), "JOB") = 0 Then
                    DGV.Rows.Add()
                    With DGV.Rows(DGV.Rows.Count - 1)
                        .Cells("sno").Value = Chr(foo)
                        .Cells("mnu").Value = UCase(Replace(mainform.transactionmenu.DropDownItems.Item(i).ToString, "&", ""))
                        ' This text is what mainform.buttonfunction receives when the row is
                        ' chosen with Enter.
                        .Cells("cmd").Value = mainform.transactionmenu.DropDownItems.Item(i).Name + "_click"
                        .Cells("mname").Value = mainform.transactionmenu.DropDownItems.Item(i).Name
                    End With
                    foo = foo + 1
                    ' Each kept item is cast to ToolStripMenuItem, so any other non-separator item
                    ' type would make DirectCast throw.
                    GetSubItems(DirectCast(mainform.transactionmenu.DropDownItems.Item(i), ToolStripMenuItem))
                End If
            Next
        End If
    End Sub
    Private Sub GetSubItems(menu As ToolStripMenuItem)
        For i As Integer = 0 To menu.DropDownItems.Count - 1
            ' Only children whose upper-cased text contains meLoadFor get a row, placed straight
            ' after their parent's row.
            If menu.DropDownItems.Item(i).GetType() = GetType(System.Windows.Forms.ToolStripSeparator) = False And InStr(UCase(menu.DropDownItems.Item(i).ToString), meLoadFor) > 0 Then
                DGV.Rows.Add()
                With DGV.Rows(DGV.Rows.Count - 1)
                    ' The empty sno marks a child row, and only such rows run a command on Enter.
                    .Cells("sno").Value = ""
                    .Cells("mnu").Value = "---> " + UCase(Replace(menu.DropDownItems.Item(i).ToString, "&", ""))
                    .Cells("cmd").Value = menu.DropDownItems.Item(i).Name + "_click"
                    .Cells("mname").Value = menu.DropDownItems.Item(i).Name
                End With
            End If
        Next
    End Sub

    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        Dim pressedKey As Integer = e.KeyCode
        ' Letters A to N pick the top-level row whose sno shows that letter, if there is one.
        ' pressedKey becomes 13, the Enter key code, so the chosen row is then handled as Enter.
        If e.KeyCode >= Keys.A AndAlso e.KeyCode <= Keys.N Then
            If SelectLetterRow(e.KeyCode) Then pressedKey = 13
        End If


        ' Escape closes the topmost shadow form and menu form, steps both stack indices back, and
        ' returns control to the caller.
        If pressedKey = Keys.Escape Then
            newShadowForm(IndexShadow).Close()
            IndexShadow = IndexShadow - 1
            newDynamicMenuForm(dmIndex).Close()
            dmIndex = dmIndex - 1
            meLoadFrom.Enabled = True
            meFocusTo.FOCUS()
        End If
        If pressedKey = Keys.Enter Then
            Try
                ' On a lettered top-level row nothing happens, so pressing a letter key only moves
                ' the selection to that row.
                If DGV("sno", DGV.CurrentRow.Index).Value = "" Then
                    ' Before the command runs, TFindex is raised to the largest formindex found in
                    ' TableZoomInList.
                    For i As Integer = 0 To TableZoomInList.Rows.Count - 1
                        If TableZoomInList.Rows(i)("formindex") > TFindex Then
                            TFindex = TableZoomInList.Rows(i)("formindex")
                        End If
                    Next
                    mainform.buttonfunction(DGV("cmd", DGV.CurrentRow.Index).Value)
                    ' If this menu was opened from ZoomInListForm, that form is closed as well.
                    If meLoadFrom.Name = ZoomInListForm.Name Then ZoomInListForm.Close()

                    newShadowForm(IndexShadow).Close()
                    IndexShadow = IndexShadow - 1
                    newDynamicMenuForm(dmIndex).Close()
                    dmIndex = dmIndex - 1
                    e.Handled = True
                End If
            Catch ex As Exception

            End Try


        End If
    End Sub

    Private Function SelectLetterRow(letter As Keys) As Boolean
        For Each row As DataGridViewRow In DGV.Rows
            ' Keys.A to Keys.N have the same values as the character codes of "A" to "N", so Chr
            ' turns the key into its row letter; the first matching row wins.
            If row.Cells("sno").Value IsNot Nothing AndAlso row.Cells("sno").Value.ToString = Chr(CInt(letter)).ToString Then
                DGV.CurrentCell = row.Cells("mnu")
                Return True
            End If
        Next
        Return False
    End Function
End Class
