' Shows item groups from the supportall table in a grid and hands the picked group or groups back
' to whichever form opened it. The caller sets loadFor (the mode) and meCallFrom (the caller's
' key) before showing the form, and these two strings steer the query, the visible columns, the
' window position and what Enter and Escape do. load_ItemGroupList fills myDt, the grid always
' shows a DataView over it, and typing rebuilds that view as a name filter. In "selectgroup" mode
' rows are ticked in myDt's added check column, and selectGroupAll turns the ticked rows into a
' quoted code list and a name list. Shared globals such as igIndex, aper to iper, genrate_onbase
' and uset_GroupIndex carry state to and from other forms.
Partial Friend Class ItemGroupListForm
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Key naming the form that opened this list; the Escape handler and selectGroupAll compare it
    ''' with fixed strings or with other forms' Name values to decide which form to re-enable,
    ''' refocus or feed. It also narrows the query for "stockstatus" and "itemform".
    ''' </summary>
    Public meCallFrom As String
    Public meFocusTo As Object
    ''' <summary>
    ''' Mode of the list, such as "edit", "delete", "addedititem", "selectgroup", "maingroup",
    ''' "ItemWiseCompanyForm" or the two "WavesMergeForm_" values; it picks the SQL filters, the
    ''' columns, the title, the placement and the Enter action.
    ''' </summary>
    Public loadFor As String
    ''' <summary>
    ''' Filled by selectGroupAll as quoted codes joined by commas, for example 'G1','G2', ready to
    ''' drop into an IN list; the name list beside it comes out as A,B with no quotes.
    ''' </summary>
    Public GroupCodeList As String
    Public GroupNameList As String
    ''' <summary>
    ''' Only passed on to the new item list opened when the caller is the transaction form with the
    ''' "purOrder" suffix.
    ''' </summary>
    Public PurchaseOrderBase, PurchaseOrderBase_PendingPO, PurchaseOrderBase_PendingSO As String
    ''' <summary>
    ''' Rows behind the grid plus the Boolean check column; it is rebuilt on every load, so any
    ''' ticks are lost when the list reloads.
    ''' </summary>
    Dim myDt As DataTable
    ''' <summary>
    ''' Sizes and styles the grid, queries the groups for the current mode, binds them through a
    ''' DataView, shows the columns that suit the mode, fills parent names in "S" mode and puts the
    ''' cursor back on the row saved in igIndex.
    ''' </summary>
    Public Sub load_ItemGroupList()
        With DGV
            ' Makes the right margin equal to the left one; with a form 550 wide and the grid at
            ' Left 10, the grid becomes 530 wide.
            .Width = Me.Width - DGV.Left * 2
            .RowTemplate.Height = 28
        End With
        Call FormatDataGridView(DGV, StyleGrid.Bold, BackColor, "Courier New", Color.Blue, Color.DarkGreen, Color.White, 6)
        ' Alternate rows are 10 darker in each colour channel than the form; a back colour of
        ' (240,240,240) gives (230,230,230).
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(BackColor.R - 10, BackColor.G - 10, BackColor.B - 10))
        Dim sqlstring As String = String.Empty
        ' A group-wise stock status call lists only top-level groups, those whose scode is empty
        ' or NULL, and takes every column.
        If (Setting.GroupWiseStockStatus = "Y" Or Setting.GroupWiseStockStatus = "S") And meCallFrom = "stockstatus" Then
            sqlstring = "select * From supportall as a where a.sgcode='GROUP' AND (a.scode='' or a.scode IS NULL) order by a.sname"
        Else
            ' Every other call names its columns explicitly and leaves out groups that have no
            ' name; the clauses below are appended to this base.
            sqlstring = "select sgcode,Scode,tgcode,code,sname,box_b,onbases,tname,aper,bper,cper,dper,eper,fper,gper,hper,iper,ceby,cedt,cmby,cmdt,[type],misc1,misc2,misc3,misc4,misc5,disc1o,disc2o,tax,disc2d from supportall where sgcode = 'GROUP' and sname IS NOT NULL "
            ' Picking a parent group offers only groups that have no parent themselves.
            If loadFor = "maingroup" Then
                sqlstring = sqlstring & " and scode='' "
            ElseIf loadFor = "addedititem" And Setting.GroupWiseStockStatus = "S" Then
                sqlstring = sqlstring & " and scode<>'' "
            End If
            ' Groups with tgcode 'NO' are hidden except when editing, deleting or filtering the
            ' item list; under SQL NULL rules a row whose tgcode is NULL also fails the <> test
            ' and is dropped too.
            If Not (loadFor = "edit" Or loadFor = "delete" Or (loadFor = "selectgroup" And meCallFrom = "itemform")) Then
                sqlstring = sqlstring & " and tgcode<>'NO'"
            End If
            sqlstring = sqlstring & " order by sname"
        End If
        ' The connection is opened only for the Fill and closed right after, so filtering later
        ' works purely in memory on myDt.
        Dim con As New OleDb.OleDbConnection
        con.ConnectionString = connectionString
        con.Open()
        Dim da As New OleDb.OleDbDataAdapter(sqlstring, con)
        myDt = New DataTable()
        da.Fill(myDt)
        con.Close()
        ' With no rows the grid loses its columns, so the later "S" loop and the row restore both
        ' find nothing to do.
        If myDt.Rows.Count = 0 Then
            DGV.Columns.Clear()
            MsgBox("No GROUP in database first feed GROUP")
            DGV.Focus()
        Else
            ' The column is added after Fill and its default is set afterwards, so the rows
            ' already loaded hold DBNull in check rather than False; the toggles and filters
            ' elsewhere treat DBNull as unticked for this reason.
            myDt.Columns.Add("check", GetType(Boolean))
            myDt.Columns("check").DefaultValue = False
            ' Starts with an unfiltered, unsorted view; each keystroke search later replaces it
            ' with a new view over the same myDt, so ticks survive refiltering.
            Dim DTV As New DataView(myDt, "", "", DataViewRowState.CurrentRows)
            DGV.DataSource = DTV
            ' Every column is hidden first, and then only the ones this mode needs are shown and
            ' ordered.
            For i As Integer = 0 To DGV.ColumnCount - 1
                DGV.Columns(i).Visible = False
            Next
            ' Multi-select puts the tick box first and the name second; 30 + 490 + 150 fits inside
            ' the 700-wide "S" form set by align.
            If loadFor = "selectgroup" Then
                DGV.Columns("check").Visible = True
                DGV.Columns("check").Width = 30
                DGV.Columns("check").DisplayIndex = 0
                DGV.Columns("sname").Visible = True
                DGV.Columns("sname").Width = 490
                DGV.Columns("sname").DisplayIndex = 1
                ' In "S" mode the parent group's name is shown in its own column.
                If Setting.GroupWiseStockStatus = "S" Then
                    DGV.Columns("tname").Visible = True
                    DGV.Columns("tname").Width = 150
                    DGV.Columns("tname").DisplayIndex = 2
                End If
            Else
                DGV.Columns("sname").Visible = True
                DGV.Columns("sname").Width = 520
                DGV.Columns("sname").DisplayIndex = 0
                If Setting.GroupWiseStockStatus = "S" Then
                    DGV.Columns("tname").Visible = True
                    DGV.Columns("tname").Width = 150
                    DGV.Columns("tname").DisplayIndex = 2
                End If
            End If

        End If
        ' For each row that has a parent code, tname is set from the matching group in
        ' dtSupportAll; a row with scode G5 takes the sname of the GROUP row whose code is G5.
        ' Rows with no scode, or no match, keep their queried tname, and if several rows match,
        ' the last one wins.
        If Setting.GroupWiseStockStatus = "S" Then

            For i As Integer = 0 To DGV.Rows.Count - 1
                With DGV.Rows(i)

                    ' A DBNull scode turns into an empty string through ToString, so such rows are
                    ' skipped.
                    If .Cells("scode").Value.ToString.Length > 0 Then
                        For Each dRow As DataRow In dtSupportAll.Select("sgcode='GROUP' and code='" & .Cells("scode").Value & "'")
                            .Cells("tname").Value = dRow!sname
                        Next
                    End If

                End With
            Next
        End If
        DGV.Refresh()
        ' Puts the cursor back on the row remembered in igIndex. If that index equals the row
        ' count, as after deleting the last of 5 rows (igIndex 4, 4 rows left), it lands on the
        ' new last row; any other out-of-range index is dropped silently by the empty Catch.
        If DGV.RowCount > 0 Then
            Try
                If DGV.Rows.Count = igIndex Then
                    DGV.CurrentCell = DGV.Rows(igIndex - 1D).Cells("sname")
                Else
                    DGV.CurrentCell = DGV.Rows(igIndex).Cells("sname")
                End If
            Catch ex As Exception

            End Try
            ' Shows the count of loaded rows; the keystroke filter updates the same label.
            Label4.Text = "] " & DGV.Rows.Count
        End If
    End Sub
    ''' <summary>
    ''' The backdrop shown behind this list closes together with it.
    ''' </summary>
    Private Sub ItemGroupListForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ShadowForm2.Close()
    End Sub
    ''' <summary>
    ''' align has to run before load_ItemGroupList, because the grid width is taken from the form
    ''' width that align sets.
    ''' </summary>
    Private Sub ItemGroupListForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        unloadframe()
        align()
        load_ItemGroupList()
        lblSearch.Text = ""
        DGV.BackgroundColor = BackColor
        ' Only these modes change the title; every other mode keeps the title set in the designer.
        If loadFor = "edit" Then
            lblTitle.Text = "GROUP EDIT"
        ElseIf loadFor = "delete" Then
            lblTitle.Text = "GROUP DELETE"
        ElseIf loadFor = "addedititem" Then
            lblTitle.Text = "SELECT GROUP"
        ElseIf loadFor = "selectgroup" Then
            lblTitle.Text = "SELECT GROUP"
        End If
    End Sub
    ''' <summary>
    ''' Sets the size for the mode and places the window: the picker modes sit near the right edge
    ''' and the rest are centred. With mainwidth 1366 and width 550, the picker Left is 1366 - 550 -
    ''' 65 = 751 and the centred Left is (1366 - 550) / 2 = 408.
    ''' </summary>
    Private Sub align()
        ' The wider 700 form in "S" mode leaves room for the extra 150-wide parent-name column.
        If Setting.GroupWiseStockStatus = "S" Then
            Me.Width = 700
        Else
            Me.Width = 550
        End If
        Me.Height = 458
        If (loadFor = "selectgroup") Or (loadFor = "ItemWiseCompanyForm") Then
            Me.Left = mainwidth - Me.Width - 15 - 50
            Me.Top = 40
        Else
            Me.Left = (mainwidth - Me.Width) / 2
            Me.Top = (mainheight2 - Me.Height) / 2
        End If
        lblSearch.Text = ""

        ' Header, second panel and footer run 2 pixels past the form width so that no edge gap
        ' shows.
        Me.Panel1.Width = Me.Width + 2
        Me.Panel2.Width = Me.Width + 2
        panelFooter.Width = Me.Width + 2
    End Sub

    ''' <summary>
    ''' Handles the command keys: Apps shows audit details, Enter hands the current row to the
    ''' caller for the mode, Escape returns to the caller, F2 and F3 open the group form, and End
    ''' and Home jump to the last or first row.
    ''' </summary>
    Private Sub DGV_KeyDown(ByVal sender As Object, ByVal EventArgs As System.Windows.Forms.KeyEventArgs) Handles DGV.KeyDown
        ' Any failing statement, for example reading a cell when no row is current, is skipped and
        ' execution goes on with the next line.
        On Error Resume Next
        Dim KeyCode As Short = CShort(EventArgs.KeyCode)
        Dim myGroupCode As String
        If Not DGV.CurrentRow Is Nothing Then
            ' The row index is saved in the global igIndex before any action, so that a later
            ' load_ItemGroupList can put the cursor back on the same row.
            igIndex = DGV.CurrentRow.Index
            myGroupCode = CStr(DGV("code", DGV.CurrentRow.Index).Value)
        End If

        ' The Apps key shows who created and last changed the row and when, passing each stored
        ' value through DecryptData into EntryByForm; this form is disabled until that window
        ' returns focus to the grid given in meFocusTo.
        If EventArgs.KeyCode = Keys.Apps Then
            Me.Enabled = False
            EntryByForm.meLoadFrom = Me
            EntryByForm.meFocusTo = DGV
            EntryByForm.lblEntryBy.Text = DecryptData(CStr(DGV("ceby", DGV.CurrentRow.Index).Value))
            EntryByForm.lblEntryDate.Text = DecryptData(CStr(DGV("cedt", DGV.CurrentRow.Index).Value))
            EntryByForm.lblModifyBy.Text = DecryptData(CStr(DGV("cmby", DGV.CurrentRow.Index).Value))
            EntryByForm.lblModifyDate.Text = DecryptData(CStr(DGV("cmdt", DGV.CurrentRow.Index).Value))
            ' Closing and reshowing WaitShadow resets it before it is aligned behind EntryByForm.
            WaitShadow.Close()
            WaitShadow.Show()
            WaitShadow.ShadoAlign(EntryByForm)
            EntryByForm.Focus()
        End If

        ' Navigation keys leave at once so the grid moves the row itself; igIndex still holds the
        ' row from before the move.
        If KeyCode = System.Windows.Forms.Keys.Up Or KeyCode = System.Windows.Forms.Keys.Down Or KeyCode = System.Windows.Forms.Keys.PageUp Or KeyCode = System.Windows.Forms.Keys.PageDown Then Exit Sub

        On Error Resume Next
        If KeyCode = System.Windows.Forms.Keys.Enter Then
            If DGV.Rows.Count = 0 Then
                MsgBox("Please select any record then press enter", MsgBoxStyle.Critical)
            Else
                ' In the merge picker the code goes into meMergeFrom or meMergeTo and the name
                ' into the matching text box, and focus moves on to the next field of the merge
                ' form.
                If loadFor = "WavesMergeForm_from" Then
                    WavesMergeForm.Enabled = True
                    WavesMergeForm.meMergeFrom = CStr(DGV("code", DGV.CurrentRow.Index).Value)
                    WavesMergeForm.txtFrom.Text = CStr(DGV("sname", DGV.CurrentRow.Index).Value)
                    WavesMergeForm.txtTo.Focus()
                    Me.Close()
                    ShadowForm2.Close()
                ElseIf loadFor = "WavesMergeForm_to" Then
                    WavesMergeForm.Enabled = True
                    WavesMergeForm.meMergeTo = CStr(DGV("code", DGV.CurrentRow.Index).Value)
                    WavesMergeForm.txtTo.Text = CStr(DGV("sname", DGV.CurrentRow.Index).Value)
                    WavesMergeForm.btnMerge.Focus()
                    Me.Close()
                    ShadowForm2.Close()
                ElseIf loadFor = "ItemWiseCompanyForm" Then
                    ItemWiseCompanyForm.myGroupName = CStr(DGV("sname", DGV.CurrentRow.Index).Value)
                    ItemWiseCompanyForm.myGroupCode = CStr(DGV("code", DGV.CurrentRow.Index).Value)
                    ItemWiseCompanyForm.Enabled = True
                    ItemWiseCompanyForm.Update_GroupName()
                    ItemWiseCompanyForm.DGV.Focus()
                    Me.Close()
                    ShadowForm2.Close()

                ElseIf loadFor = "maingroup" Then

                    newgroupform.myMainGroupName = CStr(DGV("sname", DGV.CurrentRow.Index).Value)
                    newgroupform.myMainGroupCode = CStr(DGV("code", DGV.CurrentRow.Index).Value)
                    newgroupform.Enabled = True
                    newgroupform.txtUnderGroup.Text = CStr(DGV("sname", DGV.CurrentRow.Index).Value)
                    If Setting.GenRates = "C" Then
                        newgroupform.txtRateBase.Focus()
                    Else
                        newgroupform.txtUnderGroup.Focus()
                    End If
                    Me.Close()
                    ShadowForm2.Close()

                ElseIf loadFor = "edit" Then
                    ' Permission "N" or "H" blocks the action: StopForm is shown instead, and
                    ' focus comes back to this grid through meFocusTo.
                    If UserPower.MasterMenu.GroupEdit = "N" Or UserPower.MasterMenu.GroupEdit = "H" Then
                        Me.Enabled = False
                        WaitShadow.Close()
                        WaitShadow.Show()
                        StopForm.meLoadFrom = Me
                        StopForm.meFocusTo = DGV
                        WaitShadow.ShadoAlign(StopForm)
                    ElseIf Trim(newgroupform.txtMain.Text) = "No" Then
                        newgroupform.myMainGroupName = CStr(DGV("tname", DGV.CurrentRow.Index).Value)
                        newgroupform.myMainGroupCode = CStr(DGV("scode", DGV.CurrentRow.Index).Value)
                        newgroupform.Enabled = True
                        newgroupform.txtUnderGroup.Text = CStr(DGV("tname", DGV.CurrentRow.Index).Value)
                        If Setting.GenRates = "C" Then
                            newgroupform.txtRateBase.Focus()
                        Else
                            newgroupform.txtMain.Text = "Yes"
                            newgroupform.txtMain.Focus()
                        End If
                        Me.Close()
                        ShadowForm2.Close()
                    Else
                        ' loadFor is "edit" throughout this branch, so loadListAs ends up as
                        ' "edit" here.
                        newgroupform.meLoadAs = "edit"
                        If loadFor = "edit" Then
                            newgroupform.loadListAs = "edit"
                        ElseIf loadFor = "delete" Then
                            newgroupform.loadListAs = "delete"
                        ElseIf loadFor = "addedititem" Then
                            newgroupform.loadListAs = "addedititem"
                        ElseIf loadFor = "selectgroup" Then
                            newgroupform.loadListAs = "selectgroup"
                        End If
                        newgroupform.myGroupCode = CStr(DGV("code", DGV.CurrentRow.Index).Value)
                        ' Fills the group form's fields and the shared globals from the row. CDbl
                        ' on a DBNull rate raises an error, On Error Resume Next skips that
                        ' assignment, and the global keeps whatever value it held before.
                        genrate_onbase = CStr(DGV("onbases", DGV.CurrentRow.Index).Value)
                        newgroupform.myGroupName = CStr(DGV("sname", DGV.CurrentRow.Index).Value)
                        newgroupform.myMainGroupName = CStr(DGV("tname", DGV.CurrentRow.Index).Value)
                        newgroupform.myMainGroupCode = CStr(DGV("scode", DGV.CurrentRow.Index).Value)
                        ' Appending String.Empty turns a DBNull box_B into "", so Val gives 0
                        ' instead of failing; "12" gives 12.
                        newgroupform.myGCode = Val(DGV("box_B", DGV.CurrentRow.Index).Value & String.Empty)
                        aper = CDbl(DGV("aper", DGV.CurrentRow.Index).Value)
                        bper = CDbl(DGV("bper", DGV.CurrentRow.Index).Value)
                        cper = CDbl(DGV("cper", DGV.CurrentRow.Index).Value)
                        dper = CDbl(DGV("dper", DGV.CurrentRow.Index).Value)
                        eper = CDbl(DGV("eper", DGV.CurrentRow.Index).Value)
                        fper = CDbl(DGV("fper", DGV.CurrentRow.Index).Value)
                        gper = CDbl(DGV("gper", DGV.CurrentRow.Index).Value)
                        hper = CDbl(DGV("hper", DGV.CurrentRow.Index).Value)
                        iper = CDbl(DGV("iper", DGV.CurrentRow.Index).Value)

                        ' All the fields are set before LoadGroup_Edit so the group form can load
                        ' from them; the list and its backdrop close first and ShadowForm3 is
                        ' reset behind the group form.
                        Me.Close()
                        ShadowForm2.Close()
                        ShadowForm3.Close()
                        ShadowForm3.Show()
                        ShadowForm3.ShadoAlign(newgroupform)
                        newgroupform.LoadGroup_Edit()
                        newgroupform.txtGroupName.Focus()
                    End If

                ElseIf loadFor = "delete" Then
                    ' Delete is checked against the same permission scheme as edit, using
                    ' GroupDelete.
                    If UserPower.MasterMenu.GroupDelete = "N" Or UserPower.MasterMenu.GroupDelete = "H" Then
                        Me.Enabled = False
                        WaitShadow.Close()
                        WaitShadow.Show()
                        StopForm.meLoadFrom = Me
                        StopForm.meFocusTo = DGV
                        WaitShadow.ShadoAlign(StopForm)
                    Else
                        ' A group still referenced by any item through gcode cannot be deleted;
                        ' the user is told and the handler stops.
                        Dim oldRecord As Boolean = CheckOldRecord("items", "gcode", CStr(DGV("code", DGV.CurrentRow.Index).Value), 1)
                        If oldRecord = False Then
                            ' The group is loaded into a disabled newgroupform so the user can see
                            ' it while answering the confirmation box.
                            newgroupform.meLoadAs = "edit"

                            newgroupform.myGroupCode = CStr(DGV("code", DGV.CurrentRow.Index).Value)
                            genrate_onbase = CStr(DGV("onbases", DGV.CurrentRow.Index).Value)
                            newgroupform.myGroupName = CStr(DGV("sname", DGV.CurrentRow.Index).Value)
                            newgroupform.myMainGroupName = CStr(DGV("tname", DGV.CurrentRow.Index).Value)
                            newgroupform.myMainGroupCode = CStr(DGV("scode", DGV.CurrentRow.Index).Value)
                            aper = CDbl(DGV("aper", DGV.CurrentRow.Index).Value)
                            bper = CDbl(DGV("bper", DGV.CurrentRow.Index).Value)
                            cper = CDbl(DGV("cper", DGV.CurrentRow.Index).Value)
                            dper = CDbl(DGV("dper", DGV.CurrentRow.Index).Value)
                            eper = CDbl(DGV("eper", DGV.CurrentRow.Index).Value)
                            fper = CDbl(DGV("fper", DGV.CurrentRow.Index).Value)
                            gper = CDbl(DGV("gper", DGV.CurrentRow.Index).Value)
                            hper = CDbl(DGV("hper", DGV.CurrentRow.Index).Value)
                            iper = CDbl(DGV("iper", DGV.CurrentRow.Index).Value)

                            Me.Enabled = False
                            ShadowForm3.Close()
                            ShadowForm3.Show()
                            ShadowForm3.ShadoAlign(newgroupform)
                            newgroupform.LoadGroup_Edit()
                            newgroupform.txtMain.Focus()
                            newgroupform.Enabled = False
                            reply = MsgBox("Delete Group", MsgBoxStyle.YesNo)

                            ' After a confirmed delete the list reloads, and igIndex moves the
                            ' cursor to the next row, or to the new last row when the deleted
                            ' group was last.
                            If reply = vbYes Then
                                newgroupform.groupdelete()
                                newgroupform.Close()
                                ShadowForm3.Close()
                                Me.Enabled = True
                                load_ItemGroupList()
                                DGV.Focus()

                            Else
                                newgroupform.Close()
                                ShadowForm3.Close()
                                Me.Enabled = True
                                DGV.Focus()

                            End If
                        Else
                            MsgBox("Some items available under this group!" & vbCrLf & "You cant's delete this")
                            ' Leaving here also skips marking the Enter key as handled below.
                            Exit Sub
                        End If

                    End If

                ElseIf loadFor = "addedititem" Then

                    ' Choosing a group for an item copies its rate basis and the nine rate values
                    ' into both the shared globals and itemeditform.
                    genrate_onbase = CStr(DGV("onbases", DGV.CurrentRow.Index).Value)
                    itemGroupName = CStr(DGV("sname", DGV.CurrentRow.Index).Value)
                    itemSubGroupName = CStr(DGV("tname", DGV.CurrentRow.Index).Value)

                    itemeditform.myRateOnBases = CStr(DGV("onbases", DGV.CurrentRow.Index).Value)
                    itemeditform.myAper = CDbl(DGV("aper", DGV.CurrentRow.Index).Value)
                    itemeditform.myBper = CDbl(DGV("bper", DGV.CurrentRow.Index).Value)
                    itemeditform.myCper = CDbl(DGV("cper", DGV.CurrentRow.Index).Value)
                    itemeditform.myDper = CDbl(DGV("dper", DGV.CurrentRow.Index).Value)
                    itemeditform.myEper = CDbl(DGV("eper", DGV.CurrentRow.Index).Value)
                    itemeditform.myFper = CDbl(DGV("fper", DGV.CurrentRow.Index).Value)
                    itemeditform.myGper = CDbl(DGV("gper", DGV.CurrentRow.Index).Value)
                    itemeditform.myHper = CDbl(DGV("hper", DGV.CurrentRow.Index).Value)
                    itemeditform.myIper = CDbl(DGV("iper", DGV.CurrentRow.Index).Value)
                    ' For a new item only, and only when the group has a non-empty misc2, the
                    ' group's tax fields are copied into the item form as its defaults.
                    If itemeditform.meLoadAs = "itemadd" Then
                        If Trim(DGV("misc2", DGV.CurrentRow.Index).Value & String.Empty).Length > 0 Then
                            itemeditform.TxtVatGST.Text = Trim(DGV("misc1", DGV.CurrentRow.Index).Value & String.Empty)
                            itemeditform.txtGstType.Text = Trim(DGV("misc2", DGV.CurrentRow.Index).Value & String.Empty)
                            itemeditform.txtSalInEx.Text = Trim(DGV("misc3", DGV.CurrentRow.Index).Value & String.Empty)
                            itemeditform.txtPurInEx.Text = Trim(DGV("misc4", DGV.CurrentRow.Index).Value & String.Empty)
                            itemeditform.txtItemType.Text = Trim(DGV("misc5", DGV.CurrentRow.Index).Value & String.Empty)
                            ' Numbers are shown with two decimals, so a tax of "18" reads 18.00,
                            ' and an empty or DBNull value reads 0.00.
                            itemeditform.txtIGSt.Text = Format(Val(DGV("tax", DGV.CurrentRow.Index).Value & String.Empty), "0.00")
                            itemeditform.txtSgst.Text = Format(Val(DGV("disc1o", DGV.CurrentRow.Index).Value & String.Empty), "0.00")
                            itemeditform.txtCgst.Text = Format(Val(DGV("disc2o", DGV.CurrentRow.Index).Value & String.Empty), "0.00")
                            itemeditform.myHsnCode = Val(DGV("disc2d", DGV.CurrentRow.Index).Value & String.Empty)
                            itemeditform.myGSTpercent = Val(DGV("tax", DGV.CurrentRow.Index).Value & String.Empty)
                            ' disc2d holds a numeric id looked up in hsnDt; the code of the
                            ' matching row fills the HSN/SAC box, and if several rows match, the
                            ' last one wins.
                            Dim drHsn() As DataRow = hsnDt.Select("id=" & itemeditform.myHsnCode, "")
                            For Each dRow2 As DataRow In drHsn
                                itemeditform.txtHSNSAC.Text = dRow2!code
                            Next

                        End If
                    End If
                    itemeditform.Enabled = True
                    itemeditform.myGroupCode = CStr(DGV("code", DGV.CurrentRow.Index).Value)
                    itemeditform.txtGroup.Text = Trim(itemGroupName)

                    ' Focus goes to the first item field that applies: category, then salt, then
                    ' whichever tax fields are visible, with GST type as the last fallback.
                    If Trim(Setting.AskCategary) = "Y" Then
                        itemeditform.txtCateg1.Focus()
                    ElseIf Trim(Setting.Salt) = "Y" Then
                        itemeditform.txtSalt.Focus()
                    ElseIf itemeditform.txtSalTax.Visible = True Then
                        itemeditform.txtSalTax.Focus()
                    ElseIf itemeditform.txtItemType.Visible = True Then
                        itemeditform.txtItemType.Focus()
                    ElseIf itemeditform.TxtVatGST.Visible = True Then
                        itemeditform.TxtVatGST.Focus()
                    Else
                        itemeditform.txtGstType.Focus()
                    End If
                    Me.Close()
                ElseIf loadFor = "selectgroup" Then
                    ' Multi-select hands every ticked group, or the current row when nothing is
                    ' ticked, to selectGroupAll.
                    selectGroupAll()

                End If
            End If

            ' Marking Enter as handled stops the grid's default move to the next row after the
            ' selection.
            EventArgs.Handled = True

        End If

        ' Escape returns to the caller without a selection, and clears any earlier choice or group
        ' filter that the caller holds for this mode.
        If KeyCode = System.Windows.Forms.Keys.Escape Then
            If loadFor = "WavesMergeForm_from" Then
                ' The merge field for this end is emptied, so no earlier code stays behind once
                ' the picker is cancelled.
                WavesMergeForm.Enabled = True
                WavesMergeForm.txtFrom.Text = ""
                WavesMergeForm.meMergeFrom = ""
                WavesMergeForm.txtFrom.Focus()
                Me.Close()
                ShadowForm2.Close()
            ElseIf loadFor = "WavesMergeForm_to" Then
                WavesMergeForm.Enabled = True
                WavesMergeForm.txtTo.Text = ""
                WavesMergeForm.meMergeTo = ""
                WavesMergeForm.txtTo.Focus()
                Me.Close()
                ShadowForm2.Close()
            ElseIf loadFor = "ItemWiseCompanyForm" Then
                Me.Close()
                ShadowForm2.Close()
                ItemWiseCompanyForm.Enabled = True
                ItemWiseCompanyForm.DGV.Focus()
            ElseIf loadFor = "maingroup" Then
                Me.Close()
                ShadowForm2.Close()
                newgroupform.Enabled = True
                ' Cancelling the parent pick sets the group form's "main" answer back to "Yes" and
                ' clears the parent text.
                newgroupform.txtMain.Text = "Yes"
                newgroupform.txtMain.Focus()
                newgroupform.txtUnderGroup.Text = ""
            ElseIf loadFor = "addedititem" Then
                itemeditform.Enabled = True
                itemeditform.txtGroup.Focus()
                Me.Close()

            ElseIf loadFor = "edit" Or loadFor = "delete" Then
                Me.Close()
                checkgroupedit = 0
                checkgroupdelete = 0
                loadframe()
                mainform.Enabled = True
                mainform.Buttons.Button0.Focus()
            ElseIf loadFor = "selectgroup" Then
                ' For these stock callers Escape abandons the report as well, so StockStatusForm
                ' closes along with this list.
                If meCallFrom = "itemwisepacking" Or meCallFrom = "itemwiseunit" Then
                    StockStatusForm.Close()
                    ShadowForm2.Close()
                    Me.Close()
                    loadframe()
                    mainform.Enabled = True
                    mainform.Activate()
                ElseIf meCallFrom = "stockstatus" Then
                    StockStatusForm.Close()
                    ShadowForm2.Close()
                    Me.Close()
                    loadframe()
                    mainform.Enabled = True
                    mainform.Activate()
                ElseIf meCallFrom = "stockstatusShoe" Then
                    ShoeDistributorStockMatrixForm.Close()
                    ShadowForm2.Close()
                    Me.Close()
                    loadframe()
                    mainform.Enabled = True
                    mainform.Activate()
                ElseIf meCallFrom = "DailyGroupReportForm" Then
                    ShadowForm2.Close()
                    Me.Close()
                    DailyGroupReportForm.Enabled = True
                    DailyGroupReportForm.txtDateFrom.Focus()
                ElseIf meCallFrom = "DailyPartyReportForm" Then
                    ShadowForm2.Close()
                    Me.Close()
                    DailyPartyReportForm.Enabled = True
                    DailyPartyReportForm.txtDateFrom.Focus()
                ElseIf meCallFrom = "DailySupplierReportForm" Then
                    ShadowForm2.Close()
                    Me.Close()
                    DailySupplierReportForm.Enabled = True
                    DailySupplierReportForm.txtDateFrom.Focus()
                ElseIf meCallFrom = "DoctorReportForm" Then
                    ShadowForm2.Close()
                    Me.Close()
                    DoctorReportForm.Enabled = True
                    DoctorReportForm.txtDateFrom.Focus()
                ElseIf meCallFrom = "DailyDiscountStatementForm" Then
                    ShadowForm2.Close()
                    Me.Close()
                    DailyDiscountStatementForm.Enabled = True
                    DailyDiscountStatementForm.txtDateFrom.Focus()
                ElseIf meCallFrom = "StockSalesAnalysisForm" Then
                    ShadowForm2.Close()
                    Me.Close()
                    StockSalesAnalysisForm.Enabled = True
                    StockSalesAnalysisForm.txtCompany.Text = "ALL"
                    StockSalesAnalysisForm.txtGodwon.Focus()
                ElseIf meCallFrom = "DailyExciseReportForm" Then
                    ShadowForm2.Close()
                    Me.Close()
                    DailyExciseReportForm.Enabled = True
                    DailyExciseReportForm.txtCompany.Text = "ALL"
                    DailyExciseReportForm.txtGodwon.Focus()
                ElseIf meCallFrom = partyPriceListForm.Name Then
                    ShadowForm2.Close()
                    Me.Close()
                    partyPriceListForm.Enabled = True
                    partyPriceListForm.myGroupCodeList = ""
                    partyPriceListForm.load_RateList()
                    partyPriceListForm.DGV.Focus()
                ElseIf meCallFrom = "itemform" Then
                    ShadowForm2.Close()
                    Me.Close()
                    mainform.Refresh()
                    If itemList_Group = "yes" Then
                        itemList_Group = "no"
                        newItemListForm(ifIndex).Enabled = True
                        GroupCodeList_ItemForm = ""
                        GroupNameList_ItemForm = ""
                        newItemListForm(ifIndex).ItemList_grid()
                        newItemListForm(ifIndex).DGV.Focus()
                    Else
                        newItemListForm(ifIndex).Enabled = True
                        newItemListForm(ifIndex).DGV.Focus()
                    End If
                ElseIf meCallFrom = "ItemOpeningBalanceForm" Then
                    ' Same idea for the opening balance form: a group filter set earlier is undone
                    ' and the full item list reloads.
                    ShadowForm2.Close()
                    Me.Close()
                    If ItemOpeningBalanceForm.myItemListFor = "group" Then
                        ItemOpeningBalanceForm.myItemListFor = "item"
                        ItemOpeningBalanceForm.Enabled = True
                        ItemOpeningBalanceForm.myGroupCodeList = ""
                        ItemOpeningBalanceForm.myGroupNameList = ""
                        ItemOpeningBalanceForm.ItemList_grid()
                        ItemOpeningBalanceForm.DGV.Focus()
                    Else
                        ItemOpeningBalanceForm.Enabled = True
                        ItemOpeningBalanceForm.DGV.Focus()

                    End If
                ElseIf meCallFrom = "ItemWiseCompanyForm" Then
                    ShadowForm2.Close()
                    Me.Close()
                    ItemWiseCompanyForm.Enabled = True
                    ItemWiseCompanyForm.meAsGroup = "no"
                    ItemWiseCompanyForm.ItemList_grid()
                    ItemWiseCompanyForm.DGV.Focus()
                ElseIf meCallFrom = "DailyItemListReportForm" Then
                    ShadowForm2.Close()
                    Me.Close()
                    DailyItemListReportForm.Enabled = True
                    DailyItemListReportForm.txtGroup.Text = "ALL"
                    DailyItemListReportForm.txtReportType.Focus()
                ElseIf meCallFrom = "BarcodePrintForm" Then
                    ShadowForm2.Close()
                    Me.Close()
                    BarcodePrintForm.Enabled = True
                    ' The Nothing test comes first so that Length is never read from a missing
                    ' list; the items reload only when a group filter was actually set.
                    If BarcodePrintForm.myGroupCodeList Is Nothing = False Then
                        If BarcodePrintForm.myGroupCodeList.Length > 0 Then
                            BarcodePrintForm.myGroupCodeList = ""
                            BarcodePrintForm.loadItems()
                        End If
                    End If
                    BarcodePrintForm.DGV.Focus()
                ElseIf meCallFrom = "NearExpiryStockReportForm" Then
                    ShadowForm2.Close()
                    Me.Close()
                    NearExpiryStockReportForm.Enabled = True
                    NearExpiryStockReportForm.txtGroup.Text = "ALL"
                    NearExpiryStockReportForm.txtSupplier.Focus()
                ElseIf meCallFrom = "SecondarySalesReportForm" Then
                    ShadowForm2.Close()
                    Me.Close()
                    SecondarySalesReportForm.Enabled = True
                    SecondarySalesReportForm.txtCompany.Text = "All"
                    SecondarySalesReportForm.btnPreviewReport.Focus()
                ElseIf meCallFrom = "DailyMrReportForm" Then
                    ShadowForm2.Close()
                    Me.Close()
                    DailyMrReportForm.Enabled = True
                    ' Resets the report's group filter to all groups and moves on to the area
                    ' field.
                    DailyMrReportForm.myGroupCodeList = String.Empty
                    DailyMrReportForm.txtGroup.Text = "ALL"
                    DailyMrReportForm.txtArea.Focus()

                ElseIf meCallFrom = "RateListform" Then
                    ShadowForm2.Close()
                    Me.Close()
                    RateListform.Enabled = True
                    RateListform.myGroupCodeList = ""
                    RateListform.load_RateList()
                    RateListform.DGV.Enabled = True
                    RateListform.DGV.Focus()
                ElseIf meCallFrom = "WineStoreParchaForm" Then
                    ShadowForm2.Close()
                    Me.Close()
                    WineStoreParchaForm.myGroupCodeList = ""
                    WineStoreParchaForm.DGV_Columns()
                    WineStoreParchaForm.get_Rates()
                    WineStoreParchaForm.Enabled = True
                    WineStoreParchaForm.DGV.Enabled = True
                    WineStoreParchaForm.DGV.Focus()
                ElseIf meCallFrom = transactionform.Name + "purOrder" Then
                    ShadowForm2.Close()
                    Me.Close()
                    newTranForm(TFindex).Enabled = True
                    newTranForm(TFindex).DGV.Enabled = True
                    newTranForm(TFindex).DGV.Focus()
                ElseIf meCallFrom = transactionform.Name + "issueAll" Then
                    ShadowForm2.Close()
                    Me.Close()
                    newTranForm(TFindex).Enabled = True
                    newTranForm(TFindex).DGV.Enabled = True
                    newTranForm(TFindex).DGV.Focus()

                ElseIf meCallFrom = modifyTransactionform.Name Then
                    ShadowForm2.Close()
                    Me.Close()
                    modTranForm(mTFind).Enabled = True
                    modTranForm(mTFind).txtCompReport.Text = "All"
                    modTranForm(mTFind).txtCompReport.Focus()
                End If

            End If
        End If

        ' F2 opens a blank group form unless this list is being used as a picker; loadListAs
        ' records the list mode for the group form.
        If KeyCode = System.Windows.Forms.Keys.F2 And loadFor <> "selectgroup" And loadFor <> "maingroup" Then

            If UserPower.MasterMenu.GroupAdd = "N" Or UserPower.MasterMenu.GroupAdd = "H" Then
                Me.Enabled = False
                WaitShadow.Close()
                WaitShadow.Show()
                StopForm.meLoadFrom = Me
                StopForm.meFocusTo = DGV
                WaitShadow.ShadoAlign(StopForm)
            Else
                newgroupform.meLoadAs = "addfromlist"
                If loadFor = "edit" Then
                    newgroupform.loadListAs = "edit"
                ElseIf loadFor = "delete" Then
                    newgroupform.loadListAs = "delete"
                ElseIf loadFor = "addedititem" Then
                    newgroupform.loadListAs = "addedititem"
                ElseIf loadFor = "selectgroup" Then
                    newgroupform.loadListAs = "selectgroup"
                ElseIf loadFor = "ItemWiseCompanyForm" Then
                    newgroupform.loadListAs = "ItemWiseCompanyForm"
                End If
                Me.Close()
                ShadowForm2.Close()
                ShadowForm3.Close()
                ShadowForm3.Show()
                ShadowForm3.ShadoAlign(newgroupform)
                newgroupform.Text = "  New Group"
                newgroupform.txtGroupName.Focus()
            End If
        End If
        ' F3 opens the highlighted group for editing in the same way as Enter in "edit" mode, and
        ' also passes on the trimmed tgcode.
        If KeyCode = System.Windows.Forms.Keys.F3 And loadFor <> "selectgroup" And loadFor <> "maingroup" Then
            If UserPower.MasterMenu.GroupEdit = "N" Or UserPower.MasterMenu.GroupEdit = "H" Then
                Me.Enabled = False
                WaitShadow.Close()
                WaitShadow.Show()
                StopForm.meLoadFrom = Me
                StopForm.meFocusTo = DGV
                WaitShadow.ShadoAlign(StopForm)
            Else
                newgroupform.meLoadAs = "edit"
                If loadFor = "edit" Then
                    newgroupform.loadListAs = "edit"
                ElseIf loadFor = "delete" Then
                    newgroupform.loadListAs = "delete"
                ElseIf loadFor = "addedititem" Then
                    newgroupform.loadListAs = "addedititem"
                ElseIf loadFor = "selectgroup" Then
                    newgroupform.loadListAs = "selectgroup"
                End If
                ' Appending String.Empty keeps a DBNull tgcode from failing; it becomes an empty
                ' string.
                newgroupform.myGroupContinue = Trim(DGV("tgcode", DGV.CurrentRow.Index).Value & String.Empty)
                newgroupform.myGroupCode = CStr(DGV("code", DGV.CurrentRow.Index).Value)
                genrate_onbase = CStr(DGV("onbases", DGV.CurrentRow.Index).Value)
                newgroupform.myGroupName = CStr(DGV("sname", DGV.CurrentRow.Index).Value)
                newgroupform.myMainGroupName = CStr(DGV("tname", DGV.CurrentRow.Index).Value)
                newgroupform.myMainGroupCode = CStr(DGV("scode", DGV.CurrentRow.Index).Value)
                aper = CDbl(DGV("aper", DGV.CurrentRow.Index).Value)
                bper = CDbl(DGV("bper", DGV.CurrentRow.Index).Value)
                cper = CDbl(DGV("cper", DGV.CurrentRow.Index).Value)
                dper = CDbl(DGV("dper", DGV.CurrentRow.Index).Value)
                eper = CDbl(DGV("eper", DGV.CurrentRow.Index).Value)
                fper = CDbl(DGV("fper", DGV.CurrentRow.Index).Value)
                gper = CDbl(DGV("gper", DGV.CurrentRow.Index).Value)
                hper = CDbl(DGV("hper", DGV.CurrentRow.Index).Value)
                iper = CDbl(DGV("iper", DGV.CurrentRow.Index).Value)

                Me.Close()
                ShadowForm2.Close()
                ShadowForm3.Close()
                ShadowForm3.Show()
                ShadowForm3.ShadoAlign(newgroupform)
                newgroupform.LoadGroup_Edit()
                newgroupform.txtGroupName.Focus()

            End If

        End If

        If KeyCode = 35 Then
            'End key
            DGV.Rows(DGV.Rows.Count - 1).Selected = True
            DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells("sname")
            DGV.Focus()
        End If

        If KeyCode = 36 Then
            'Home key
            DGV.CurrentCell = DGV.Rows(0).Cells("sname")
            DGV.Focus()
        End If
        ' Keys other than Enter stay unhandled so the grid and the KeyPress search still receive
        ' them.
        If KeyCode <> System.Windows.Forms.Keys.Enter Then EventArgs.Handled = False

    End Sub

    ''' <summary>
    ''' A click in multi-select mode flips the tick on the myDt row whose code matches the clicked
    ''' row, with DBNull counting as unticked. Storing the tick in myDt rather than in the grid cell
    ''' keeps it through later refiltering.
    ''' </summary>
    Private Sub DGV_Click(sender As Object, e As EventArgs) Handles DGV.Click
        If loadFor = "selectgroup" AndAlso DGV.CurrentRow IsNot Nothing Then
            For Each dRow As DataRow In myDt.Select("code='" & DGV("code", DGV.CurrentRow.Index).Value & "'")
                If IsDBNull(dRow!check) Then
                    dRow!check = True
                ElseIf dRow!check = False Then
                    dRow!check = True
                Else
                    dRow!check = False

                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' The status bar shows the F2 and F3 hints only while the grid has focus.
    ''' </summary>
    Private Sub DGV_Enter(sender As Object, e As EventArgs) Handles DGV.Enter
        MainMdi.ssCommand.Text = "F2-New  F3-Modify"
    End Sub
    Private Sub DGV_Leave(sender As Object, e As EventArgs) Handles DGV.Leave
        MainMdi.ssCommand.Text = ""
    End Sub

    ''' <summary>
    ''' Builds GroupCodeList and GroupNameList from the ticked rows, then passes them to the caller
    ''' named by meCallFrom and restores or opens the next form. Ticking groups G1 (A) and G2 (B)
    ''' gives 'G1','G2' and A,B.
    ''' </summary>
    Private Sub selectGroupAll()
        GroupCodeList = String.Empty
        GroupNameList = String.Empty
        ' Rows whose check is DBNull do not match "check=True", so they count as unticked.
        For Each dRow As DataRow In myDt.Select("check=True")
            GroupCodeList = GroupCodeList & "'" & dRow.Item("code") & "',"
            GroupNameList = GroupNameList & "," & dRow.Item("sname")
            ' In "S" mode a ticked group whose type is "Y" also brings in every group whose parent
            ' is that group; a sub-group that is both ticked and pulled in this way appears twice.
            If Setting.GroupWiseStockStatus = "S" Then
                If CStr(dRow.Item("type") & String.Empty) = "Y" Then
                    For Each dRow2 As DataRow In dtSupportAll.Select("sgcode='GROUP' and scode='" & dRow.Item("code") & "'")
                        GroupCodeList = GroupCodeList & "'" & dRow2.Item("code") & "',"
                        GroupNameList = GroupNameList & "," & dRow2.Item("sname")
                    Next
                End If
            End If
        Next
        If GroupCodeList.Length > 0 Then
            ' Drops the trailing comma of the code list and the leading comma of the name list:
            ' "'G1','G2'," becomes "'G1','G2'" and ",A,B" becomes "A,B".
            GroupCodeList = Mid(GroupCodeList, 1, Len(GroupCodeList) - 1)
            GroupNameList = Mid(GroupNameList, 2, Len(GroupNameList) - 1)
        Else
            ' With nothing ticked, the highlighted row alone is used, quoted in the same way.
            GroupCodeList = "'" & DGV("code", DGV.CurrentRow.Index).Value & "'"
            GroupNameList = CStr(DGV("sname", DGV.CurrentRow.Index).Value)
        End If

        If meCallFrom = "stockstatus" Then

            ' Stock status keeps a stack of group drill-downs: the index is advanced and the new
            ' list is stored at that slot, as well as in the current lists.
            StockStatusForm.myGrpIndex += 1
            StockStatusForm.mySubGroupCode(StockStatusForm.myGrpIndex) = GroupCodeList
            StockStatusForm.GroupCodeList = GroupCodeList
            StockStatusForm.myGroupWiseCodeList = GroupCodeList

            ShadowForm2.Close()
            Me.Close()
            ' In group-wise modes the next step depends on myLoadList: a value ending in "batch"
            ' or starting with "value" opens the filter panel, anything else marks the form
            ' group-wise and refreshes its group list. "valuebatch", for example, ends in "batch"
            ' and starts with "value", so focus goes to txtStockValueOn.
            If Setting.GroupWiseStockStatus = "Y" Or Setting.GroupWiseStockStatus = "S" Then
                If Microsoft.VisualBasic.Right(StockStatusForm.myLoadList, 5) = "batch" Then

                    StockStatusForm.Enabled = True
                    StockStatusForm.DGV.Enabled = False
                    StockStatusForm.panelFilter.Visible = True
                    StockStatusForm.Shadow("value")
                    If Microsoft.VisualBasic.Left(StockStatusForm.myLoadList, 5) = "value" Then
                        StockStatusForm.txtStockValueOn.Focus()
                    Else
                        StockStatusForm.TxtStockSign.Focus()
                    End If
                ElseIf Microsoft.VisualBasic.Left(StockStatusForm.myLoadList, 5) = "value" Then
                    StockStatusForm.meGroupWise = "YES"
                    StockStatusForm.Enabled = True
                    StockStatusForm.DGV.Enabled = False
                    StockStatusForm.panelFilter.Visible = True
                    StockStatusForm.Shadow("value")
                    StockStatusForm.txtStockValueOn.Focus()
                Else
                    StockStatusForm.meGroupWise = "YES"
                    StockStatusForm.updateGroupList()
                    StockStatusForm.Enabled = True
                    StockStatusForm.DGV.Focus()
                End If
            Else
                ' Without group-wise mode the "value" prefix is tested first, so reaching the
                ' batch arm means the prefix was not "value" and focus lands on TxtStockSign;
                ' other lists refresh through updateAlllist.
                If Microsoft.VisualBasic.Left(StockStatusForm.myLoadList, 5) = "value" Then
                    StockStatusForm.Enabled = True
                    StockStatusForm.DGV.Enabled = False
                    StockStatusForm.panelFilter.Visible = True
                    StockStatusForm.Shadow("value")
                    StockStatusForm.txtStockValueOn.Focus()
                ElseIf Microsoft.VisualBasic.Right(StockStatusForm.myLoadList, 5) = "batch" Then
                    StockStatusForm.Enabled = True
                    StockStatusForm.DGV.Enabled = False
                    StockStatusForm.panelFilter.Visible = True
                    StockStatusForm.Shadow("value")
                    If Microsoft.VisualBasic.Left(StockStatusForm.myLoadList, 5) = "value" Then
                        StockStatusForm.txtStockValueOn.Focus()
                    Else
                        StockStatusForm.TxtStockSign.Focus()
                    End If
                ElseIf Microsoft.VisualBasic.Right(StockStatusForm.myLoadList, 3) = "tax" Then
                    StockStatusForm.Enabled = True
                    StockStatusForm.DGV.Enabled = False
                    StockStatusForm.panelFilter.Visible = True
                    StockStatusForm.Shadow("value")
                    StockStatusForm.txtStockValueOn.Focus()
                Else
                    StockStatusForm.updateAlllist()
                    StockStatusForm.Enabled = True
                    StockStatusForm.DGV.Focus()
                End If
            End If
        ElseIf meCallFrom = "stockstatusShoe" Then
            ' The shoe matrix is rebuilt from the new group list before focus returns to it.
            ShoeDistributorStockMatrixForm.GroupCodeList = GroupCodeList
            ShadowForm2.Close()
            Me.Close()
            ShoeDistributorStockMatrixForm.Matrix_ShoeDistributor()
            ShoeDistributorStockMatrixForm.Enabled = True
            ShoeDistributorStockMatrixForm.DGV.Focus()
        ElseIf meCallFrom = StockStatusForm.Name Then
            StockStatusForm.GroupCodeList = GroupCodeList
            StockStatusForm.myGroupWiseCodeList = GroupCodeList
            ShadowForm2.Close()
            Me.Close()
            StockStatusForm.updateAlllist()
            StockStatusForm.Enabled = True
            StockStatusForm.DGV.Focus()

        ElseIf meCallFrom = "itemform" Then
            ' Sets the flag that the Escape path checks when it later clears this group filter
            ' from the item list.
            itemList_Group = "yes"
            ShadowForm2.Close()
            Me.Close()
            newItemListForm(ifIndex).Enabled = True
            GroupCodeList_ItemForm = GroupCodeList
            GroupNameList_ItemForm = GroupNameList
            newItemListForm(ifIndex).ItemList_grid()
            newItemListForm(ifIndex).DGV.Focus()
        ElseIf meCallFrom = "ItemOpeningBalanceForm" Then
            ItemOpeningBalanceForm.myItemListFor = "group"
            ShadowForm2.Close()
            Me.Close()
            ItemOpeningBalanceForm.Enabled = True
            ItemOpeningBalanceForm.myGroupCodeList = GroupCodeList
            ItemOpeningBalanceForm.myGroupNameList = GroupNameList
            ItemOpeningBalanceForm.ItemList_grid()
            ItemOpeningBalanceForm.DGV.Focus()
        ElseIf meCallFrom = "DailyGroupReportForm" Then
            DailyGroupReportForm.myGroupCode = GroupCodeList
            DailyGroupReportForm.myGroupName = GroupNameList

            ' For these two report types a new multi-select item list is opened, limited to the
            ' chosen groups, and every row it holds is pre-ticked; other report types run straight
            ' away.
            If DailyGroupReportForm.myReportType = "productpartywise" Or DailyGroupReportForm.myReportType = "productpartystatement" Then
                ShadowForm2.Close()
                Me.Close()
                ShadowForm.Close()
                ShadowForm.Show()
                ' Each opened item list takes the next slot of newItemListForm, so ifIndex
                ' identifies it for later code.
                ifIndex += 1
                newItemListForm(ifIndex) = New itemform
                newItemListForm(ifIndex).GroupCodeList = GroupCodeList
                newItemListForm(ifIndex).meLoadAs = "multiselect"
                newItemListForm(ifIndex).meCallFrom = "productpartywise"
                ShadowForm.ShadoAlign(newItemListForm(ifIndex))
                For i As Integer = 0 To newItemListForm(ifIndex).DGV.Rows.Count - 1
                    newItemListForm(ifIndex).DGV.Rows(i).Cells("check").Value = True
                Next
                mainform.Refresh()
            Else
                ShadowForm2.Close()
                Me.Close()
                mainform.Refresh()
                DailyGroupReportForm.Do_Report()
            End If

        ElseIf meCallFrom = "DailyPartyReportForm" Then
            ' The party, supplier, doctor, discount and modify-transaction callers follow the same
            ' pattern: store the group list, then open a pre-ticked item list limited to those
            ' groups.
            DailyPartyReportForm.myGroupCodeList = GroupCodeList
            ShadowForm2.Close()
            Me.Close()
            ShadowForm.Close()
            ShadowForm.Show()
            ifIndex += 1
            newItemListForm(ifIndex) = New itemform
            newItemListForm(ifIndex).GroupCodeList = GroupCodeList
            newItemListForm(ifIndex).meLoadAs = "multiselect"
            newItemListForm(ifIndex).meCallFrom = "DailyPartyReportForm"
            ShadowForm.ShadoAlign(newItemListForm(ifIndex))
            For i As Integer = 0 To newItemListForm(ifIndex).DGV.Rows.Count - 1
                newItemListForm(ifIndex).DGV.Rows(i).Cells("check").Value = True
            Next
            mainform.Refresh()

        ElseIf meCallFrom = "DailySupplierReportForm" Then
            DailySupplierReportForm.myGroupCodeList = GroupCodeList
            ShadowForm2.Close()
            Me.Close()
            ShadowForm.Close()
            ShadowForm.Show()
            ifIndex += 1
            newItemListForm(ifIndex) = New itemform
            newItemListForm(ifIndex).GroupCodeList = GroupCodeList
            newItemListForm(ifIndex).meLoadAs = "multiselect"
            newItemListForm(ifIndex).meCallFrom = "DailySupplierReportForm"
            ShadowForm.ShadoAlign(newItemListForm(ifIndex))
            For i As Integer = 0 To newItemListForm(ifIndex).DGV.Rows.Count - 1
                newItemListForm(ifIndex).DGV.Rows(i).Cells("check").Value = True
            Next
            mainform.Refresh()
        ElseIf meCallFrom = "DoctorReportForm" Then
            DoctorReportForm.myGroupCode = GroupCodeList
            ShadowForm2.Close()
            Me.Close()
            ShadowForm.Close()
            ShadowForm.Show()
            ifIndex += 1
            newItemListForm(ifIndex) = New itemform
            newItemListForm(ifIndex).GroupCodeList = GroupCodeList
            newItemListForm(ifIndex).meLoadAs = "multiselect"
            newItemListForm(ifIndex).meCallFrom = DoctorReportForm.Name
            ShadowForm.ShadoAlign(newItemListForm(ifIndex))
            For i As Integer = 0 To newItemListForm(ifIndex).DGV.Rows.Count - 1
                newItemListForm(ifIndex).DGV.Rows(i).Cells("check").Value = True
            Next
            mainform.Refresh()
        ElseIf meCallFrom = "pricelist" Then
            ShadowForm2.Close()
            Me.Close()
            RateListform.Enabled = True
            RateListform.GroupCodeList = GroupCodeList
            RateListform.load_RateList()
            RateListform.DGV.Focus()
        ElseIf meCallFrom = "WineStoreParchaForm" Then
            ShadowForm2.Close()
            Me.Close()
            WineStoreParchaForm.myGroupCodeList = GroupCodeList
            WineStoreParchaForm.DGV_Columns()
            WineStoreParchaForm.get_Rates()
            WineStoreParchaForm.Enabled = True
            WineStoreParchaForm.DGV.Focus()
        ElseIf meCallFrom = partyPriceListForm.Name Then
            ShadowForm2.Close()
            Me.Close()
            partyPriceListForm.Enabled = True
            partyPriceListForm.myGroupCodeList = GroupCodeList
            partyPriceListForm.load_RateList()
            partyPriceListForm.DGV.Focus()
        ElseIf meCallFrom = "StockSalesAnalysisForm" Then
            StockSalesAnalysisForm.myGroupCode = GroupCodeList
            StockSalesAnalysisForm.myGroupName = GroupNameList
            ShadowForm2.Close()
            Me.Close()
            mainform.Refresh()
            StockSalesAnalysisForm.Enabled = True
            StockSalesAnalysisForm.txtGodwon.Focus()
        ElseIf meCallFrom = "DailyDiscountStatementForm" Then
            DailyDiscountStatementForm.myGroupCode = GroupCodeList
            DailyDiscountStatementForm.myGroupName = GroupNameList
            ' Here the item list is opened before this form and its backdrop are closed.
            ShadowForm.Close()
            ShadowForm.Show()
            ifIndex += 1
            newItemListForm(ifIndex) = New itemform
            newItemListForm(ifIndex).GroupCodeList = GroupCodeList
            newItemListForm(ifIndex).meLoadAs = "multiselect"
            newItemListForm(ifIndex).meCallFrom = "DailyDiscountStatementForm"
            ShadowForm.ShadoAlign(newItemListForm(ifIndex))
            For i As Integer = 0 To newItemListForm(ifIndex).DGV.Rows.Count - 1
                newItemListForm(ifIndex).DGV.Rows(i).Cells("check").Value = True
            Next
            mainform.Refresh()
            ShadowForm2.Close()
            Me.Close()
            mainform.Refresh()
        ElseIf meCallFrom = "DailyExciseReportForm" Then
            DailyExciseReportForm.myGroupCode = GroupCodeList
            DailyExciseReportForm.myGroupName = GroupNameList
            ShadowForm2.Close()
            Me.Close()
            mainform.Refresh()
            DailyExciseReportForm.Enabled = True
            DailyExciseReportForm.txtGodwon.Focus()
        ElseIf meCallFrom = "ItemWiseCompanyForm" Then
            ItemWiseCompanyForm.myGroupCodeList = GroupCodeList
            ItemWiseCompanyForm.myGroupName = GroupNameList
            ShadowForm2.Close()
            Me.Close()
            mainform.Refresh()
            ItemWiseCompanyForm.Enabled = True
            ItemWiseCompanyForm.meAsGroup = "yes"
            ItemWiseCompanyForm.ItemList_grid()
            ItemWiseCompanyForm.DGV.Focus()
        ElseIf meCallFrom = "DailyItemListReportForm" Then
            DailyItemListReportForm.myGroupCodeList = GroupCodeList
            ShadowForm2.Close()
            Me.Close()
            mainform.Refresh()
            DailyItemListReportForm.Enabled = True
            DailyItemListReportForm.txtReportType.Focus()
        ElseIf meCallFrom = "BarcodePrintForm" Then
            BarcodePrintForm.Enabled = True
            BarcodePrintForm.myGroupCodeList = GroupCodeList
            BarcodePrintForm.loadItems()
            BarcodePrintForm.DGV.Focus()
            ShadowForm2.Close()
            Me.Close()
        ElseIf meCallFrom = "NearExpiryStockReportForm" Then
            NearExpiryStockReportForm.Enabled = True
            NearExpiryStockReportForm.myGroupCodeList = GroupCodeList
            NearExpiryStockReportForm.txtSupplier.Focus()
            ShadowForm2.Close()
            Me.Close()
        ElseIf meCallFrom = "SecondarySalesReportForm" Then
            SecondarySalesReportForm.Enabled = True
            ' This report keeps the chosen group codes in its myCompanyCodeList field.
            SecondarySalesReportForm.myCompanyCodeList = GroupCodeList
            SecondarySalesReportForm.btnPreviewReport.Focus()
            ShadowForm2.Close()
            Me.Close()
        ElseIf meCallFrom = "DailyMrReportForm" Then
            DailyMrReportForm.Enabled = True
            DailyMrReportForm.myGroupCodeList = GroupCodeList
            DailyMrReportForm.txtArea.Focus()
            ShadowForm2.Close()
            Me.Close()
        ElseIf meCallFrom = "RateListform" Then
            RateListform.Enabled = True
            RateListform.myGroupCodeList = GroupCodeList
            RateListform.load_RateList()
            RateListform.DGV.Enabled = True
            RateListform.DGV.Focus()
            ShadowForm2.Close()
            Me.Close()
        ElseIf meCallFrom = transactionform.Name + "purOrder" Then
            ' For a purchase order, ShadowForm2 is reset and reused behind a new pre-ticked item
            ' list, which also takes the three purchase order base values.
            ShadowForm2.Close()
            ShadowForm2.Show()
            ifIndex += 1
            newItemListForm(ifIndex) = New itemform
            newItemListForm(ifIndex).GroupCodeList = GroupCodeList
            newItemListForm(ifIndex).meLoadAs = "multiselect"
            newItemListForm(ifIndex).meCallFrom = meCallFrom
            newItemListForm(ifIndex).PurchaseOrderBase = PurchaseOrderBase
            newItemListForm(ifIndex).PurchaseOrderBase_PendingPO = PurchaseOrderBase_PendingPO
            newItemListForm(ifIndex).PurchaseOrderBase_PendingSO = PurchaseOrderBase_PendingSO
            ShadowForm2.ShadoAlign(newItemListForm(ifIndex))
            For i As Integer = 0 To newItemListForm(ifIndex).DGV.Rows.Count - 1
                newItemListForm(ifIndex).DGV.Rows(i).Cells("check").Value = True
            Next
            newTranForm(TFindex).Refresh()
            Me.Close()
        ElseIf meCallFrom = transactionform.Name + "issueAll" Then
            ' Issue-all passes the list straight to the transaction form's IssueAll.
            newTranForm(TFindex).IssueAll(GroupCodeList)
        ElseIf meCallFrom = modifyTransactionform.Name Then
            ' The modify-transaction form is disabled and keeps the list for its report while a
            ' pre-ticked item list opens over it.
            modTranForm(mTFind).Enabled = False
            modTranForm(mTFind).myGroupCodeListReport = GroupCodeList
            ShadowForm2.Close()
            Me.Close()
            ShadowForm.Close()
            ShadowForm.Show()
            ifIndex += 1
            newItemListForm(ifIndex) = New itemform
            newItemListForm(ifIndex).GroupCodeList = GroupCodeList
            newItemListForm(ifIndex).meLoadAs = "multiselect"
            newItemListForm(ifIndex).meCallFrom = meCallFrom
            ShadowForm.ShadoAlign(newItemListForm(ifIndex))
            For i As Integer = 0 To newItemListForm(ifIndex).DGV.Rows.Count - 1
                newItemListForm(ifIndex).DGV.Rows(i).Cells("check").Value = True
            Next
            mainform.Refresh()

        ElseIf meCallFrom = "itemwisepacking" Then
            ' Packing and unit setup each open CompanyWiseTaxEditForm over a new backdrop taken
            ' from the next newShadowForm slot, passing the group list and "packing" or "unit" as
            ' its mode.
            Me.Enabled = False
            IndexShadow = IndexShadow + 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            CompanyWiseTaxEditForm.meLoadFrom = Me.Name
            CompanyWiseTaxEditForm.meLoadAs = "packing"
            CompanyWiseTaxEditForm.myGroupCodeList = GroupCodeList
            newShadowForm(IndexShadow).ShadoAlign(CompanyWiseTaxEditForm)
            CompanyWiseTaxEditForm.DGV.Focus()
            ShadowForm2.Close()
            Me.Close()

        ElseIf meCallFrom = "itemwiseunit" Then
            Me.Enabled = False
            IndexShadow = IndexShadow + 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            CompanyWiseTaxEditForm.meLoadFrom = Me.Name
            CompanyWiseTaxEditForm.meLoadAs = "unit"
            CompanyWiseTaxEditForm.myGroupCodeList = GroupCodeList
            newShadowForm(IndexShadow).ShadoAlign(CompanyWiseTaxEditForm)
            CompanyWiseTaxEditForm.DGV.Focus()
            ShadowForm2.Close()
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Turns typed characters into a live name filter over myDt; in multi-select mode it also
    ''' applies the tick keys + - space * /.
    ''' </summary>
    Private Sub DGV_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DGV.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)

        ' Tab switches the search between "I" (the name starts with the text) and "A" (the text
        ' appears anywhere), saves the choice through UpdateUserSetting and clears the search
        ' text.
        If KeyAscii = 9 Then ' TAB press then
            If uset_GroupIndex = "I" Then
                Label2.Text = "Serch AnWh ["
                UpdateUserSetting(usid, "mf1", 13, 1, "A")
                uset_GroupIndex = "A"
            Else
                Label2.Text = "Serch Name ["
                UpdateUserSetting(usid, "mf1", 13, 1, "I")
                uset_GroupIndex = "I"
            End If
            lblSearch.Text = ""
        End If

        ' Keys kept out of the search text: Tab, Enter, Esc, * + - /, and space in multi-select
        ' mode, where those keys tick and untick rows. In other modes space is typed as part of
        ' the search.
        If Not ((loadFor = "selectgroup" And KeyAscii = 32) Or KeyAscii = 42 Or KeyAscii = 45 Or KeyAscii = 43 Or KeyAscii = 47 Or KeyAscii = 9) AndAlso (Not KeyAscii = 13 And Not KeyAscii = 27) Then
            Dim x As Integer
            ' Backspace removes the last search character; the view is rebuilt just below.
            If KeyAscii = 8 Then
                x = Len(lblSearch.Text) : If x > 0 Then lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, x - 1)
            ElseIf Not KeyAscii = 27 And Not KeyAscii = 13 And Not KeyAscii = 37 And Not KeyAscii = 39 And Not KeyAscii = 18 Then
                ' %, ' and [ stay out: the view's LIKE filter below reads them as pattern or quote characters.
                If Not (KeyAscii = 91) Then
                    ' The search text is kept in upper case.
                    lblSearch.Text = UCase(lblSearch.Text & Chr(KeyAscii))
                End If
            End If
            If Not KeyAscii = 27 And Not KeyAscii = 13 And Not KeyAscii = 37 And Not KeyAscii = 39 And Not KeyAscii = 18 And Not KeyAscii = 91 Then
                Dim SearchStr As String = String.Empty
                Try
                    ' In "I" mode with several words, the first word must begin the name and each
                    ' later word must begin a word inside it: "RED BOX" gives (sname like 'RED%')
                    ' and (sname like '% BOX%').
                    If uset_GroupIndex = "I" Then
                        If InStr(lblSearch.Text, " ") > 0 Then
                            Try
                                ' The loop runs up to the text length, which is more than the word
                                ' count; indexing past the last word throws, and the inner Catch
                                ' ends the loop while keeping the clauses already built.
                                For i As Integer = 0 To Len(lblSearch.Text)
                                    ' An asterisk is a wildcard in DataView LIKE, so it is wrapped
                                    ' in brackets to be matched literally.
                                    Dim strData As String = Split(Replace(lblSearch.Text, "*", "[*]"), " ")(i)
                                    If i = 0 Then
                                        SearchStr = SearchStr & " (sname like '" & strData & "%') "
                                    Else
                                        SearchStr = SearchStr & " and (sname like '% " & strData & "%') "
                                    End If
                                Next
                            Catch ex As Exception

                            End Try

                        Else
                            SearchStr = " (sname like '" & UCase(Replace(lblSearch.Text, "*", "[*]")) & "%') "
                        End If
                    Else
                        ' "A" mode differs only in letting the first word appear anywhere in the
                        ' name.
                        If InStr(lblSearch.Text, " ") > 0 Then
                            Try
                                For i As Integer = 0 To Len(lblSearch.Text)
                                    Dim strData As String = Split(Replace(lblSearch.Text, "*", "[*]"), " ")(i)
                                    If i = 0 Then
                                        SearchStr = SearchStr & " (sname like '%" & strData & "%') "
                                    Else
                                        SearchStr = SearchStr & " and (sname like '% " & strData & "%') "
                                    End If
                                Next
                            Catch ex As Exception

                            End Try

                        Else
                            SearchStr = " (sname like '%" & UCase(Replace(lblSearch.Text, "*", "[*]")) & "%') "
                        End If
                    End If
                Catch ex As Exception
                    ' If building the filter fails for any reason, a single "contains" match on
                    ' the whole text is used instead.
                    SearchStr = " (sname like '%" & UCase(Replace(lblSearch.Text, "*", "[*]")) & "%') "
                End Try

                ' A new view is sorted by name on every keystroke; it is built over the same myDt,
                ' so ticks carry over from view to view.
                Dim DTV As New DataView(myDt, SearchStr, "sname", DataViewRowState.CurrentRows)
                DGV.DataSource = DTV

                Label4.Text = "] " & DGV.Rows.Count

                ' With no match the message names the text that failed, and its last character is
                ' removed so the user can keep typing; the grid shows the empty view until the
                ' next key rebuilds it.
                If DGV.Rows.Count = 0 Then
                    MessageForm.meLoadFrom = Me
                    MessageForm.meFocusTo = DGV
                    MessageForm.msg1 = "Sorry !"
                    MessageForm.msg2 = Trim(lblSearch.Text)
                    MessageForm.msg3 = "Not found"

                    MessageForm.Show()
                    x = Len(lblSearch.Text)
                    If x > 0 Then lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, x - 1)
                End If
            End If
        End If
        If loadFor = "selectgroup" Then
            ' + ticks the current group, - unticks it and space flips it; each then moves down one
            ' row unless the cursor is already on the last row.
            If KeyAscii = 43 AndAlso DGV.CurrentRow IsNot Nothing Then
                For Each dRow As DataRow In myDt.Select("code='" & DGV("code", DGV.CurrentRow.Index).Value & "'")
                    dRow!check = True
                Next
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If

            If KeyAscii = 45 AndAlso DGV.CurrentRow IsNot Nothing Then
                For Each dRow As DataRow In myDt.Select("code='" & DGV("code", DGV.CurrentRow.Index).Value & "'")
                    dRow!check = False
                Next

                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If

            End If
            If KeyAscii = 32 AndAlso DGV.CurrentRow IsNot Nothing Then
                For Each dRow As DataRow In myDt.Select("code='" & DGV("code", DGV.CurrentRow.Index).Value & "'")
                    If IsDBNull(dRow!check) Then
                        dRow!check = True
                    ElseIf dRow!check = False Then
                        dRow!check = True
                    Else
                        dRow!check = False

                    End If
                Next
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If
            ' * ticks every row of myDt, including rows hidden by the current search; the DBNull
            ' test catches rows loaded before the check column existed.
            If KeyAscii = 42 Then
                For Each dRow As DataRow In myDt.Select("check=False or check is null")
                    dRow!check = True
                Next
            End If
            ' / unticks every row of myDt in the same way, hidden rows included.
            If KeyAscii = 47 Then
                For Each dRow As DataRow In myDt.Select("check=True or check is null")
                    dRow!check = False
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies lblSearch as a filter using the same rules as typing, then clears the text; unlike
    ''' typing, it shows no message when nothing matches.
    ''' </summary>
    Public Sub DirectSearch()
        Dim SearchStr As String = String.Empty
        Try
            If uset_GroupIndex = "I" Then
                If InStr(lblSearch.Text, " ") > 0 Then
                    Try
                        For i As Integer = 0 To Len(lblSearch.Text)
                            Dim strData As String = Split(Replace(lblSearch.Text, "*", "[*]"), " ")(i)
                            If i = 0 Then
                                SearchStr = SearchStr & " (sname like '" & strData & "%') "
                            Else
                                SearchStr = SearchStr & " and (sname like '% " & strData & "%') "
                            End If
                        Next
                    Catch ex As Exception

                    End Try

                Else
                    SearchStr = " (sname like '" & UCase(Replace(lblSearch.Text, "*", "[*]")) & "%') "
                End If
            Else
                If InStr(lblSearch.Text, " ") > 0 Then
                    Try
                        For i As Integer = 0 To Len(lblSearch.Text)
                            Dim strData As String = Split(Replace(lblSearch.Text, "*", "[*]"), " ")(i)
                            If i = 0 Then
                                SearchStr = SearchStr & " (sname like '%" & strData & "%') "
                            Else
                                SearchStr = SearchStr & " and (sname like '% " & strData & "%') "
                            End If
                        Next
                    Catch ex As Exception

                    End Try

                Else
                    SearchStr = " (sname like '%" & UCase(Replace(lblSearch.Text, "*", "[*]")) & "%') "
                End If
            End If
        Catch ex As Exception
            SearchStr = " (sname like '%" & UCase(Replace(lblSearch.Text, "*", "[*]")) & "%') "
        End Try

        Dim DTV As New DataView(myDt, SearchStr, "sname", DataViewRowState.CurrentRows)
        DGV.DataSource = DTV

        Label4.Text = "] " & DGV.Rows.Count
        lblSearch.Text = String.Empty
    End Sub

    'One click button function
    Private Sub LblNewCmd_Click(sender As Object, e As EventArgs) Handles LblNewCmd.Click
        ' A label click does not take focus, so the simulated key goes to the control that already
        ' has it, normally the grid, and runs the F2 path of DGV_KeyDown.
        SendKeys.Send("{F2}")
    End Sub
    Private Sub LblModifyCmd_Click(sender As Object, e As EventArgs) Handles LblModifyCmd.Click
        SendKeys.Send("{F3}")
    End Sub
    Private Sub LblClose_MouseHover(sender As Object, e As EventArgs) Handles LblClose.MouseHover
        ' The close label turns red and slightly larger while the mouse is over it, and goes back
        ' to the title colour when the mouse leaves.
        LblClose.BackColor = Color.Red
        LblClose.ForeColor = Color.White
        LblClose.Font = New Font("Arial", 18, FontStyle.Bold)
    End Sub

    Private Sub LblClose_MouseLeave(sender As Object, e As EventArgs) Handles LblClose.MouseLeave
        LblClose.BackColor = lblTitle.BackColor
        LblClose.ForeColor = Color.Yellow
        LblClose.Font = New Font("Arial", 17, FontStyle.Regular)
    End Sub

    Private Sub LblClose_Click(sender As Object, e As EventArgs) Handles LblClose.Click
        ' Closing by way of Esc runs the mode's Escape path, so the caller is restored exactly as
        ' after pressing the key.
        SendKeys.Send("{Esc}")
    End Sub

End Class
