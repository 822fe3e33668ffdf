''' <summary>
''' Lists account groups with debit and credit balances. Enter either adds a sub-group under the
''' selected row or renames it, depending on meLoadAs.
''' </summary>
Friend Class accountgrouplistform
    Inherits System.Windows.Forms.Form
    Dim X As Short
    ''' <summary>
    ''' "new" puts the screen in add mode. Any other value means rename mode.
    ''' </summary>
    Public meLoadAs As String

    Dim colorMybaseBack As Color
    Dim colorMybaseLabelFore As Color
    Dim colorMybaseTextFore As Color
    Dim colorMybaseSelectedBack As Color
    Dim colorMybaseSelectedFore As Color
    Dim ColorMybaseSelectedForeDGV As Color

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    Public Sub SetDefaultsControlStates()
        DGV.Columns.Clear()
        ' colID holds ordno. Enter copies it into acgrOrdno, which Text1_KeyPress then uses as the
        ' parent or the target row.
        DGV.Columns.Add("colID", "orderno")
        DGV.Columns("colID").Visible = False
        DGV.Columns.Add("colName", "Name")
        DGV.Columns("colName").Visible = True
        DGV.Columns("colName").Width = lblNameHed.Width
        DGV.Columns.Add("colDebit", "Debit")
        DGV.Columns("colDebit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("colDebit").Width = lblDebitHed.Width
        DGV.Columns.Add("colCredit", "Credit")
        DGV.Columns("colCredit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("colCredit").Width = lblCreditHed.Width
        DGV.Columns.Add("colbaltype", "")
        ' DataGridView looks up column names without regard to case, so "colBalType" finds
        ' "colbaltype".
        DGV.Columns("colbaltype").Visible = False

        DGV.Columns.Add("colGroup", "")
        DGV.Columns("colGroup").Visible = False
        DGV.Columns.Add("ceby", "")
        DGV.Columns("ceby").Visible = False
        DGV.Columns.Add("cedt", "")
        DGV.Columns("cedt").Visible = False
        DGV.Columns.Add("cmby", "")
        DGV.Columns("cmby").Visible = False
        DGV.Columns.Add("cmdt", "")
        DGV.Columns("cmdt").Visible = False
    End Sub

    Public Sub load_accountGroupList()
        ' Rows are cleared before the columns are rebuilt. Every reload, including the one after a
        ' save, recreates the columns.
        DGV.Rows.Clear()
        Call SetDefaultsControlStates()
        DGV.Rows.Clear()
        Call FormatDataGridView(DGV, StyleGrid.Bold, colorMybaseBack, "Courier New", colorMybaseTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 6)
        ' Each channel is 10 below the form back colour, so white (255) becomes 245.
        DGV.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
        Try
            Dim sqlstr As String = String.Empty
            If meLoadAs = "new" Then
                ' In add mode the rows with ordno 'I' and 'C5' are left out, so they cannot be
                ' chosen as a parent.
                sqlstr = "select * from acgroup WHERE ORDNO<>'I' and ordno<>'C5' order by parnam"
            Else
                sqlstr = "select * from acgroup order by parnam"
            End If
            Dim cn As OleDb.OleDbConnection = New OleDb.OleDbConnection
            cn.ConnectionString = connectionString
            cn.Open()

            Dim da As New OleDb.OleDbDataAdapter(sqlstr, cn)
            Dim ds As DataSet = New DataSet
            da.Fill(ds, "acgroup_Table")
            cn.Close()
            For Each dr As DataRow In ds.Tables("acgroup_Table").Rows
                DGV.Rows.Add()
                With DGV.Rows(DGV.Rows.Count - 1)
                    .Cells("colID").Value = dr.Item("ordno")
                    .Cells("colName").Value = dr.Item("parnam").ToString
                    ' A balance appears in only one column, chosen by baltype, and zero shows as
                    ' "-". With Deci = 2, a balance of 1500 Dr shows "1500.00" under Debit and "-"
                    ' under Credit.
                    .Cells("colDebit").Value = IIf(dr.Item("baltype") = "Dr", IIf(dr.Item("balance") = 0, "-", Format(dr.Item("balance"), "0." & New String("0"c, Setting.Deci))), "-")
                    .Cells("colCredit").Value = IIf(dr.Item("baltype") = "Cr", IIf(dr.Item("balance") = 0, "-", Format(dr.Item("balance"), "0." & New String("0"c, Setting.Deci))), "-")
                    ' The balance type is left blank when the balance is zero.
                    .Cells("colbaltype").Value = IIf(dr.Item("balance") = 0, "", dr.Item("baltype"))
                    .Cells("colGroup").Value = dr.Item("group").ToString
                    .Cells("ceby").Value = dr.Item("ceby")
                    .Cells("cedt").Value = dr.Item("cedt")
                    .Cells("cmby").Value = dr.Item("cmby")
                    .Cells("cmdt").Value = dr.Item("cmdt")
                End With
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' alignform must run before load_accountGroupList, because it sets the colorMybase colours
    ''' that the grid formatting reads.
    ''' </summary>
    Private Sub accountgrouplistform_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Call unloadframe()
        Call alignform()
        Call load_accountGroupList()
        panelShadow.Visible = False
        panelNewGroup.Visible = False
    End Sub

    Private Sub alignform()
        Call Load_Color_From_ColorMenu(ColorMenu.Window1)
        colorMybaseBack = ColorFormBack
        colorMybaseLabelFore = ColorLableFore
        colorMybaseTextFore = ColorTextFore
        colorMybaseSelectedBack = ColorSelectedBack
        colorMybaseSelectedFore = ColorSelectedFore
        ColorMybaseSelectedForeDGV = ColorSelectedForeDGV

        Dim defaultNoOfRows As Integer
        Me.Height = mainheight2 - 1
        Me.Width = mainwidth
        Me.Left = 0
        Me.Top = 0
        Me.BackColor = colorMybaseBack

        ' Credit is pinned 10px from the right edge and Debit sits directly to its left. Name
        ' takes the remaining width.
        panelHeader.Left = 0 : panelHeader.Top = lblTitle.Height : panelHeader.Width = Me.Width
        lblNameHed.Left = 10
        lblCreditHed.Left = Me.Width - lblCreditHed.Width - 10
        lblDebitHed.Left = lblCreditHed.Left - lblDebitHed.Width
        lblNameHed.Width = Me.Width - 20 - (lblCreditHed.Width + lblDebitHed.Width)
        panelFooter.Left = 0 : panelFooter.Top = Me.Height - panelFooter.Height + 1 : panelFooter.Width = Me.Width
        ' The two 2px panels act as column separators aligned with the Debit and Credit headers.
        panelCredit.Left = lblCreditHed.Left
        panelCredit.Top = panelHeader.Top
        panelCredit.Height = panelFooter.Top - panelCredit.Top
        panelDebit.Left = lblDebitHed.Left
        panelDebit.Top = panelHeader.Top
        panelDebit.Height = panelFooter.Top - panelDebit.Top

        ' Assigning the result of / to an Integer rounds it. With the footer at 540 and the header
        ' bottom at 80, (540-80-30)/28 = 15.36, giving 15 rows and a grid height of 420.
        defaultNoOfRows = (panelFooter.Top - (panelHeader.Top + panelHeader.Height) - 30) / 28
        DGV.Height = (defaultNoOfRows * 28)
        DGV.RowTemplate.Height = 28
        DGV.Top = panelHeader.Top + panelHeader.Height + 15
        DGV.Left = 10
        DGV.Width = Me.Width - 20

        panelNewGroup.Left = (Me.Width - panelNewGroup.Width) / 2
        panelNewGroup.Top = (Me.Height - panelNewGroup.Height) / 2
        panelNewGroup.Visible = False
        panelShadow.Width = panelNewGroup.Width
        panelShadow.Height = panelNewGroup.Height
        ' The shadow is offset 15px down and right. panelNewGroup is added to Controls before
        ' panelShadow, which keeps it in front.
        panelShadow.Left = panelNewGroup.Left + 15
        panelShadow.Top = panelNewGroup.Top + 15
        panelShadow.Visible = False
    End Sub

    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        Dim KeyCode As Short = e.KeyCode
        Dim Shift As Object = 0
        lindex = DGV.CurrentRow.Index

        ' The Apps key disables this form and shows the audit details. EntryByForm gets meLoadFrom
        ' and meFocusTo so that it can return control here.
        If e.KeyCode = Keys.Apps Then
            Me.Enabled = False
            EntryByForm.meLoadFrom = Me
            EntryByForm.meFocusTo = DGV
            EntryByForm.lblEntryBy.Text = DecryptData(DGV.Item("ceby", DGV.CurrentRow.Index).Value)
            EntryByForm.lblEntryDate.Text = DecryptData(DGV.Item("cedt", DGV.CurrentRow.Index).Value)
            EntryByForm.lblModifyBy.Text = DecryptData(DGV.Item("cmby", DGV.CurrentRow.Index).Value)
            EntryByForm.lblModifyDate.Text = DecryptData(DGV.Item("cmdt", DGV.CurrentRow.Index).Value)
            WaitShadow.Close()
            WaitShadow.Show()
            WaitShadow.ShadoAlign(EntryByForm)
            EntryByForm.Focus()
        End If

        If KeyCode = System.Windows.Forms.Keys.Escape Then
            Call loadframe()
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
            Me.Close()
        End If

        If KeyCode = System.Windows.Forms.Keys.Enter Then
            e.Handled = True

            acgrOrdno = DGV.Item("colID", DGV.CurrentRow.Index).Value
            If meLoadAs = "new" Then

                ' An AcGroupAdd right of "N" or "H" shows StopForm instead of the entry panel.
                If UserPower.MasterMenu.AcGroupAdd = "N" Or UserPower.MasterMenu.AcGroupAdd = "H" Then
                    Me.Enabled = False
                    WaitShadow.Close()
                    WaitShadow.Show()
                    StopForm.meLoadFrom = Me
                    StopForm.meFocusTo = DGV
                    WaitShadow.ShadoAlign(StopForm)
                Else
                    panelShadow.Visible = True
                    panelNewGroup.Visible = True
                    Text1.Text = ""
                    Text1.Focus()
                    ' In add mode the selected row becomes the parent, so its own name is shown
                    ' under Group.
                    Label9.Text = DGV.Item("colName", DGV.CurrentRow.Index).Value
                End If
            Else
                If UserPower.MasterMenu.AcGroupEdit = "N" Or UserPower.MasterMenu.AcGroupEdit = "H" Then
                    Me.Enabled = False
                    WaitShadow.Close()
                    WaitShadow.Show()
                    StopForm.meLoadFrom = Me
                    StopForm.meFocusTo = DGV
                    WaitShadow.ShadoAlign(StopForm)
                Else
                    panelShadow.Visible = True
                    panelNewGroup.Visible = True
                    Text1.Text = DGV.Item("colName", DGV.CurrentRow.Index).Value
                    Text1.Focus()
                    ' In rename mode the selection handler is called so that Label9 shows the
                    ' row's parent rather than the row itself.
                    Call DGV_SelectionChanged(DGV, New System.EventArgs())
                End If
            End If
            e.Handled = True

        End If
    End Sub


    Private Sub DGV_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DGV.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        Dim Flag As Object = 0
        Call JetLoad_KeyDown(KeyAscii, sender, Me)
        ' Characters in these lists never reach the search text. Every character is swallowed by
        ' the grid, including Enter, Esc and Tab.
        If KeyAscii <> 13 And KeyAscii <> 27 And KeyAscii <> 9 Then
            Dim z As Object
            Dim X As Short
            If KeyAscii = 8 Then
                X = Len(lblSearch.Text)
                If X > 0 Then
                    lblSearch.Text = Strings.Left(lblSearch.Text, X - 1)
                End If
            ElseIf KeyAscii <> 27 And KeyAscii <> 13 And KeyAscii <> 37 And KeyAscii <> 39 And KeyAscii <> 18 And KeyAscii <> 92 And KeyAscii <> 91 And KeyAscii <> 35 And KeyAscii <> 36 Then
                ' Search text is kept in upper case and matched as a prefix of colName.
                lblSearch.Text = UCase(lblSearch.Text & Chr(KeyAscii))
            End If
            For rowIndex As Integer = 0 To DGV.Rows.Count - 1
                z = Len(Trim(lblSearch.Text))
                ' Rows that no longer match go back to the normal text colour.
                If Not ((Strings.Left(DGV.Item("colName", rowIndex).Value, z) = Trim(lblSearch.Text)) And z > 0) Then
                    DGV.Rows(rowIndex).DefaultCellStyle.ForeColor = colorMybaseTextFore
                End If
            Next
            If KeyAscii <> 27 And KeyAscii <> 13 And KeyAscii <> 37 And KeyAscii <> 39 And KeyAscii <> 18 And KeyAscii <> 92 And KeyAscii <> 91 And KeyAscii <> 35 And KeyAscii <> 36 Then
                z = Len(Trim(lblSearch.Text))
                For rowIndex As Integer = 0 To DGV.Rows.Count - 1
                    ' Flag makes only the first matching row become current.
                    If (Strings.Left(DGV.Item("colName", rowIndex).Value, z) = Trim(lblSearch.Text)) And Flag = 0 Then
                        DGV.Rows(rowIndex).Selected = True
                        DGV.CurrentCell = DGV.Rows(rowIndex).Cells(1)
                        ' Up to seven rows are kept above the match. With rowIndex 20, the
                        ' first displayed row is 13.
                        DGV.FirstDisplayedScrollingRowIndex = IIf(rowIndex > 7, rowIndex - 7, 0)
                        DGV.Rows(rowIndex).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
                        Call DGV_SelectionChanged(DGV, New System.EventArgs())
                        Flag = 1
                    End If
                    If (Strings.Left(DGV.Item("colName", rowIndex).Value, z) = Trim(lblSearch.Text)) And z > 0 Then
                        DGV.Rows(rowIndex).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
                    End If
                Next
                ' When nothing matches, the last character is removed, so the search text
                ' always matches some row or is empty.
                If Flag <> 1 And z > 0 Then
                    MsgBox("Eh ! " & Trim(lblSearch.Text) & " Not found", MsgBoxStyle.Critical, "Not Found")
                    X = Len(lblSearch.Text)
                    If X > 0 Then
                        lblSearch.Text = Strings.Left(lblSearch.Text, X - 1)
                    End If
                End If
            End If
        End If
        KeyAscii = 0
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub Text1_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text1.Enter
        Text1.BackColor = System.Drawing.ColorTranslator.FromOle(Microsoft.VisualBasic.RGB(0, 70, 0))
        Text1.ForeColor = System.Drawing.ColorTranslator.FromOle(Microsoft.VisualBasic.RGB(255, 255, 255))

        ' Moves the caret past the name that rename mode filled in.
        SendKeys.Send("{End}")

    End Sub

    Private Sub Text1_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Text1.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Dim gc As OleDb.OleDbCommand = New OleDb.OleDbCommand
        Dim flag As Object
        If KeyAscii = 13 Then
            Dim cn As OleDb.OleDbConnection = New OleDb.OleDbConnection
            cn.ConnectionString = connectionString
            Try
            cn.Open()
            If meLoadAs = "new" Then
                ' Only add mode rejects a name that already exists. Rename mode performs no such
                ' check.
                Dim sqlstr As String = "select * from acgroup where parnam=? order by parnam"
                Dim da As New OleDb.OleDbDataAdapter(sqlstr, cn)
                da.SelectCommand.Parameters.AddWithValue("@parnam", Trim(Text1.Text))
                Dim ds As DataSet = New DataSet

                da.Fill(ds, "acgroup")
                If ds.Tables("acgroup").Rows.Count = 0 Then
                    If DataFrom = "server" Then
                        ' The prefix length is spliced into the SQL as a literal. The prefix and
                        ' the parent's own ordno are passed as parameters.
                        sqlstr = "select * from acgroup where substring(ordno,1," & Len(acgrOrdno) & ")=? AND ordno<>? order by ordno"
                    Else
                        sqlstr = "select * from acgroup where mid(ordno,1," & Len(acgrOrdno) & ")=? AND ordno<>? order by ordno"
                    End If

                    da = New OleDb.OleDbDataAdapter(sqlstr, cn)
                    ' OleDb parameters are positional, so the order of these two calls must match
                    ' the order of the ? marks.
                    da.SelectCommand.Parameters.AddWithValue("@prefix", Trim(acgrOrdno))
                    da.SelectCommand.Parameters.AddWithValue("@ordno", Trim(acgrOrdno))
                    ds = New DataSet

                    da.Fill(ds, "acgroup")

                    If ds.Tables("acgroup").Rows.Count > 0 Then
                        Dim rowno As Integer = 0
                        For Each dr As DataRow In ds.Tables("acgroup").Rows
                            ' Scans only the direct children, whose group is the parent's ordno, and
                            ' takes the largest numeric tail. For parent "A2" with "A21" and "A23", rowno
                            ' becomes 3.
                            If Trim(dr.Item("group").ToString) = Trim(acgrOrdno) AndAlso Val(CDbl(Strings.Right(dr.Item("ordno"), Len(Trim(dr.Item("ordno"))) - Len(Trim(acgrOrdno))))) > rowno Then
                                rowno = CDbl(Strings.Right(dr.Item("ordno"), Len(Trim(dr.Item("ordno"))) - Len(Trim(acgrOrdno))))
                            End If
                        Next
                        ' + binds tighter than &, so rowno + 1 is worked out first. "A2" with
                        ' rowno 3 gives "A24".
                        flag = Trim(acgrOrdno) & rowno + 1
                    Else
                        ' With no existing child, the first child is the parent ordno followed by
                        ' "1".
                        flag = Trim(acgrOrdno) & "1"
                    End If

                    Dim cmd As New OleDb.OleDbCommand
                    cmd.Connection = cn
                    ' The sixteen AddWithValue calls below must stay in the same order as this
                    ' column list.
                    cmd.CommandText = "insert into acgroup(ordno,parnam,[group],[date],type,opning,debit,credit,balance,optype,baltype,ceby,cedt,cmby,cmdt,edt) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                    cmd.Parameters.AddWithValue("@ordno", flag)
                    cmd.Parameters.AddWithValue("@parnam", Trim(Text1.Text))
                    cmd.Parameters.AddWithValue("@group", acgrOrdno)
                    cmd.Parameters.AddWithValue("@date", Today)
                    cmd.Parameters.AddWithValue("@type", "Y")
                    cmd.Parameters.AddWithValue("@opning", 0)
                    cmd.Parameters.AddWithValue("@debit", 0)
                    cmd.Parameters.AddWithValue("@credit", 0)
                    cmd.Parameters.AddWithValue("@balance", 0)
                    cmd.Parameters.AddWithValue("@optype", "Dr")
                    cmd.Parameters.AddWithValue("@baltype", "Dr")
                    cmd.Parameters.AddWithValue("@ceby", EncryptData(currentuserNAME))
                    ' Audit names and times are stored encrypted. The Apps key decrypts them for
                    ' display.
                    cmd.Parameters.AddWithValue("@cedt", EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
                    cmd.Parameters.AddWithValue("@cmby", EncryptData(""))
                    cmd.Parameters.AddWithValue("@cmdt", EncryptData(""))
                    cmd.Parameters.AddWithValue("@edt", Convert.ToDateTime(Format(Now(), "dd-MM-yyyy HH:mm:ss")))
                    cmd.ExecuteNonQuery()

                    Call load_accountGroupList()
                    panelNewGroup.Visible = False
                    panelShadow.Visible = False
                    DGV.Enabled = True
                    DGV.Focus()
                    Text1.Text = ""
                Else
                    MsgBox("Group allready exist")
                    Text1.Focus()
                End If
            Else
                Dim cmd As New OleDb.OleDbCommand
                cmd.Connection = cn
                ' Rename changes only the name and the modify audit fields. The ordno and group
                ' stay as they were.
                cmd.CommandText = "update acgroup set parnam=?,cmby=?,cmdt=? where ordno=? "
                cmd.Parameters.AddWithValue("@parnam", Trim(Text1.Text))
                cmd.Parameters.AddWithValue("@cmby", EncryptData(currentuserNAME))
                cmd.Parameters.AddWithValue("@cmdt", EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
                cmd.Parameters.AddWithValue("@ordno", Trim(acgrOrdno))
                cmd.ExecuteNonQuery()
                Call load_accountGroupList()
                panelNewGroup.Visible = False
                panelShadow.Visible = False
                DGV.Enabled = True
                DGV.Focus()
                Text1.Text = ""
            End If
            Catch ex As Exception
                MsgBox(ex.ToString)
            Finally
                cn.Close()
            End Try

        ElseIf KeyAscii = 27 Then
            panelShadow.Visible = False
            panelNewGroup.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    'this indicate click on another acgroup

    Private Sub DGV_SelectionChanged(sender As Object, e As EventArgs) Handles DGV.SelectionChanged
        ' Any failure, such as there being no current row, leaves both labels unchanged.
        Try
            If Trim(DGV.Item("colGroup", DGV.CurrentRow.Index).Value).Length > 0 Then
                ' The parent name comes from dtAcGroup, matched on the row's group value. An empty
                ' group shows "Main Group".
                For Each dr As DataRow In dtAcGroup.Select("ordno='" & Trim(DGV.Item("colGroup", DGV.CurrentRow.Index).Value) & "'", "")
                    Label11.Text = Trim(dr.Item("parnam"))
                    Label9.Text = Trim(dr.Item("parnam"))
                Next
            Else
                Label11.Text = "Main Group"
                Label9.Text = "Main Group"
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
