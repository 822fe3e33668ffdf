' Category picker and editor built on a grid of the supportall rows whose sgcode is 'CATEG'. The
' caller sets meLoadAs (and meLoadFrom in multiselect mode) before showing the form. That mode
' decides whether Enter hands one category, or a quoted list of checked codes, back to a waiting
' form, or whether the form edits categories. F2 adds, F3 (or Enter in "catEdit") edits and Delete
' removes, all through the hidden panelCreateCateg. Adds and edits are written to every company
' database chosen from CompDT. Category images are kept as files in the reduced photo folder and
' can be copied to or from an FTP folder on background workers. The key handlers and the save
' methods share LastKeyCode, myCatCode, myImagePath and myImageServerPath, so a save only does
' work after a key handler has opened the panel and filled those fields.
Imports System.Data.OleDb
Imports System.Net
Imports System.IO

Partial Friend Class categaryListForm
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Holds the key code that opened the edit panel: F2 stores 113 and F3 stores 114. The save
	''' handlers compare against these values to pick add or update, then reset it to Nothing (0) so
	''' a later Enter in the panel cannot repeat the save.
	''' </summary>
	Dim LastKeyCode As Integer = 0

	''' <summary>
	''' Mode string set by the caller. The values compared in this form are "addedititem",
	''' "multiselect", "catEdit", "WavesMergeForm_from", "WavesMergeForm_to" and
	''' ItemWiseCompanyForm.Name. Enter and Escape only act for these values.
	''' </summary>
	Public meLoadAs As String
	''' <summary>
	''' Only read in multiselect mode, where its Name selects which caller receives the checked
	''' codes. It has to be assigned before Enter or Escape is pressed in that mode.
	''' </summary>
	Public meLoadFrom As System.Windows.Forms.Form
	''' <summary>
	''' Code of the row last taken by Enter, F3 or Delete. Categaryupdate and Categarydelete use it
	''' as the row key.
	''' </summary>
	Public myCatCode As String
	Public myCategName As String
	''' <summary>
	''' Local image file name relative to PowerModule.MyPhotoReducedFolder, stored in column tname.
	''' An empty string means the category has no image.
	''' </summary>
	Public myImagePath As String
    ''' <summary>
    ''' Remote image file name inside the FTP upload folder, stored in column form. The save methods
    ''' turn Nothing into an empty string before writing it.
    ''' </summary>
    Public myImageServerPath As String
    Private ftpHost As String
    Private ImgUpload As String
	''' <summary>
	''' Rebuilds the grid from the database, so it is called on load and again after every add,
	''' update and delete. All bound columns are hidden except sname (plus an unbound check column
	''' in multiselect mode), and the row at catIndex is reselected. When no category exists the
	''' form closes itself and hands focus back to whichever caller the mode names.
	''' </summary>
	Public Sub Load_Categary()
		Try
			DGV.RowTemplate.Height = 28
			FormatDataGridView(DGV, StyleGrid.Bold, Me.BackColor, "Courier New", Color.Blue, Color.Blue, Color.White, 6)
            ' The alternating row colour is the form colour lightened by 5 on each channel, e.g. a
            ' BackColor of 200,200,200 gives rows of 205,205,205.
            DGV.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(BackColor.R + 5, BackColor.G + 5, BackColor.B + 5))
            Dim conn As New OleDbConnection()
            conn.ConnectionString = connectionString
            conn.Open()

            Dim sql As String = String.Empty
            Dim dSets As New DataSet

            ' Categaryadd and Categaryupdate write the same text into sname and parnam, so
            ' ordering by parnam lists the categories alphabetically by name.
            sql = "select sgcode,code,sname,parnam,tname,form,box_b,onbases from supportall where sgcode='CATEG' order by parnam "
            Dim dA As New OleDbDataAdapter(sql, conn)
            Try
                ' A failed fill is reported through ErrorInfoForm tagged "1". Failures later in
                ' the method reach the outer Catch, which reports with tag "2".
                dA.Fill(dSets, "supportall_Table")
                conn.Close()
            Catch ex As Exception
                ErrorInfoForm.lblLineNo.Text = "1"
                ErrorInfoForm.lblOnPage.Text = "Load_Categary"
                ErrorInfoForm.lblDetail.Text = "Getting categary list from database"
                ErrorInfoForm.ShowDialog()
            End Try

            ' An empty category table leaves nothing to pick, so the user is told and the form
            ' closes. In addedititem mode focus returns to the item editor's category box. In any
            ' mode other than multiselect, the group edit and delete flags are reset, loadframe
            ' runs and mainform is re-enabled.
            If dSets.Tables("supportall_Table").Rows.Count = 0 Then
                MsgBox("No Categary in database first feed CATEGARY")
                If meLoadAs = "addedititem" Then
                    itemeditform.Enabled = True
                    itemeditform.txtCateg1.Focus()
                    Me.Close()
                    ShadowForm2.Close()
                Else
                    If meLoadAs = "multiselect" Then
                        'we dont need this case
                    Else
                        checkgroupedit = 0
                        checkgroupdelete = 0
                        loadframe()
                        mainform.Enabled = True
                        mainform.Buttons.Button0.Focus()
                        ShadowForm2.Close()
                        Me.Close()
                    End If
                End If
            Else
                ' Tables(0) is the supportall_Table filled above, because it is the only table in
                ' dSets.
                DGV.DataSource = dSets.Tables(0)
                ' Every bound column is hidden first. code, onbases, box_b, tname and form stay
                ' readable through DGV.Item for the key handlers even though the user never sees
                ' them.
                For i As Integer = 0 To DGV.ColumnCount - 1
                    DGV.Columns(i).Visible = False
                Next
                If meLoadAs = "multiselect" Then
                    ' The check column is unbound and added after binding, so the ticks live only
                    ' in the grid. selectCategaryAll reads them by the name "check".
                    Dim dgv1 As New DataGridViewCheckBoxColumn()
                    dgv1.Name = "check"
                    DGV.Columns.Add(dgv1)
                    DGV.Columns("check").Visible = True
                    DGV.Columns("check").Width = 30
                    DGV.Columns("check").DisplayIndex = 0
                    DGV.Columns("sname").Visible = True
                    ' Subtracting 30 leaves exactly the width given to the check column, so the
                    ' two columns together fill the grid.
                    DGV.Columns("sname").Width = DGV.Width - 30
                Else
                    DGV.Columns("sname").Visible = True
                    DGV.Columns("sname").Width = DGV.Width
                End If
                ' catIndex is the row remembered by DGV_KeyDown. The range check skips reselection
                ' when the list has since shrunk, for example after a delete removed the last row.
                If catIndex >= 0 AndAlso catIndex < DGV.Rows.Count Then
                    DGV.Rows(catIndex).Selected = True
                    DGV.CurrentCell = DGV.Rows(catIndex).Cells("sname")
                End If
            End If


            DGV.Refresh()
            DGV.Focus()

		Catch ex As Exception
            ErrorInfoForm.lblLineNo.Text = "2"
            ErrorInfoForm.lblOnPage.Text = "Load_Categary"
            ErrorInfoForm.lblDetail.Text = "Design categary list"
            ErrorInfoForm.ShowDialog()
        End Try
	End Sub

	''' <summary>
	''' catEdit mode calls unloadframe before anything else. align then sizes the form and hides the
	''' panel, Load_Categary fills the grid, and the current cell is restored. Companies whose
	''' comptype contains "WINE STORE" also get the Type and Order boxes.
	''' </summary>
	Private Sub categaryListForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        If meLoadAs = "catEdit" Then
            unloadframe()
        End If
        align()
        lblSearch.Text = ""
        DGV.BackgroundColor = Me.BackColor
        Load_Categary()

        If DGV.RowCount > 0 Then
            ' If catIndex lies past the end of the reloaded list, the first row becomes current
            ' instead.
            If DGV.Rows.Count > 0 And catIndex < DGV.Rows.Count Then
                DGV.CurrentCell = DGV.Rows(catIndex).Cells("sname")
            Else
                DGV.CurrentCell = DGV.Rows(0).Cells("sname")
            End If
        End If
        ' The visibility of txtType set here also decides, in txtCategary_KeyPress, whether Enter
        ' saves at once or moves on to txtType.
        If InStr(comptype, "WINE STORE") > 0 Then
            txtType.Visible = True : txtOrder.Visible = True
        Else
            txtType.Visible = False : txtOrder.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' The form is a fixed 460 by 450 and centred in mainwidth by mainheight2; for example, a
    ''' mainwidth of 1024 gives Left = (1024 - 460) / 2 = 282. The panel is made 200 high when
    ''' category images are enabled so Image1 fits, otherwise 90. It stays hidden until F2, F3 or
    ''' Enter in catEdit mode opens it.
    ''' </summary>
    Private Sub align()
        Me.Height = 450 : Me.Width = 460
        Me.Left = (mainwidth - Me.Width) / 2 : Me.Top = (mainheight2 - Me.Height) / 2
        lblSearch.Text = "" 'reset search text

        If Setting.ImageCategarytoServer = "Y" Then
            panelCreateCateg.Height = 200 : panelShadow.Height = 200
            Image1.Visible = True
        Else
            panelCreateCateg.Height = 90 : panelShadow.Height = 90
            Image1.Visible = False
        End If
        panelCreateCateg.Visible = False : panelShadow.Visible = False 'Hide panel Create Categ
    End Sub
	''' <summary>
	''' Main keyboard dispatcher for the grid. Enter, Escape, F2, F3, Delete and the multiselect
	''' keys are tested in separate If blocks, not one chain, so each block decides for itself
	''' whether it applies to the pressed key.
	''' </summary>
	Private Sub DGV_KeyDown(ByVal sender As Object, ByVal EventArgs As System.Windows.Forms.KeyEventArgs) Handles DGV.KeyDown
        Dim KeyCode As Short = EventArgs.KeyCode
        ' catIndex is refreshed on every key while rows exist, which is how Load_Categary and the
        ' Load handler later return to this row.
        If DGV.Rows.Count > 0 Then
            catIndex = DGV.CurrentRow.Index
            Dim rowCode As String
            rowCode = DGV.Item("code", DGV.CurrentRow.Index).Value
        End If

        ' Arrow and page keys fall into this empty branch so they never reach the Enter branch and
        ' are left to the grid's own navigation.
        If KeyCode = System.Windows.Forms.Keys.Up Or KeyCode = System.Windows.Forms.Keys.Down Or KeyCode = System.Windows.Forms.Keys.PageUp Or KeyCode = System.Windows.Forms.Keys.PageDown Then
        ElseIf KeyCode = System.Windows.Forms.Keys.Enter Then
            If DGV.Rows.Count = 0 Then
                MsgBox("Please select any record then press enter", MsgBoxStyle.Critical)
            Else
                If meLoadAs = "multiselect" Then
                    selectCategaryAll()
                Else
                    If meLoadAs = "catEdit" Then
                        ' Rights value "N" or "H" blocks the action. This form is disabled and
                        ' StopForm is shown over WaitShadow, with this form and DGV handed over as
                        ' meLoadFrom and meFocusTo. F2, F3 and Delete follow the same pattern with
                        ' their own rights flags.
                        If UserPower.MasterMenu.CatgEdit = "N" Or UserPower.MasterMenu.CatgEdit = "H" Then
                            Me.Enabled = False
                            WaitShadow.Close()
                            WaitShadow.Show()
                            StopForm.meLoadFrom = Me
                            StopForm.meFocusTo = DGV
                            WaitShadow.ShadoAlign(StopForm)
                        Else
                            ' Enter in catEdit opens the same panel as F3 but leaves LastKeyCode
                            ' alone. The save handlers still reach Categaryupdate through their
                            ' meLoadAs = "catEdit" test.
                            myCatCode = DGV.Item("code", DGV.CurrentRow.Index).Value
                            myCategName = DGV.Item("sname", DGV.CurrentRow.Index).Value
                            DGV.Enabled = False
                            panelShadow.Visible = True : panelCreateCateg.Visible = True
                            txtCategery.Text = DGV.Item("sname", DGV.CurrentRow.Index).Value

                            ' A blank onbases shows "L" as the type. The same "L,O" letters are
                            ' what TxtType_KeyPress passes to ChangeTextForAll.
                            If Trim(DGV.Item("onbases", DGV.CurrentRow.Index).Value & String.Empty).Length > 0 Then
                                txtType.Text = DGV.Item("onbases", DGV.CurrentRow.Index).Value
                            Else
                                txtType.Text = "L"
                            End If
                            ' box_b is shown only when it is a positive number. A 0 or blank
                            ' leaves txtOrder empty, and Val turns that back into 0 on save.
                            If Val(DGV.Item("box_b", DGV.CurrentRow.Index).Value & String.Empty) > 0 Then
                                txtOrder.Text = DGV.Item("box_b", DGV.CurrentRow.Index).Value
                            Else
                                txtOrder.Text = ""
                            End If

                            ' A null tname means no image: the placeholder icon is shown and both
                            ' names are cleared so the save writes empty strings. Otherwise the
                            ' names are copied into an Images object for the worker, and any
                            ' download runs off the UI thread.
                            If Not IsDBNull(DGV.Item("tname", DGV.CurrentRow.Index).Value) Then
                                Try
                                    myImagePath = DGV.Item("tname", DGV.CurrentRow.Index).Value
                                    myImageServerPath = DGV.Item("form", DGV.CurrentRow.Index).Value
                                    Dim _DL As New Images
                                    _DL.myImageLocal = myImagePath
                                    _DL.myImageServer = myImageServerPath
                                    Dim Bg As New System.ComponentModel.BackgroundWorker
                                    AddHandler Bg.DoWork, AddressOf BgImage_DoWork
                                    Bg.RunWorkerAsync(_DL)
                                Catch ex As Exception
                                    Image1.Image = My.Resources.nophotoicon
                                    myImagePath = String.Empty
                                    myImageServerPath = String.Empty
                                End Try
                            Else
                                Image1.Image = My.Resources.nophotoicon
                                myImagePath = String.Empty
                                myImageServerPath = String.Empty
                            End If
                            txtCategery.Focus()
                        End If
                    ElseIf meLoadAs = "addedititem" Then
                        ' The chosen code and trimmed name go back to itemeditform. Focus then
                        ' moves to the first visible box in the order txtSalt, txtSalTax,
                        ' txtItemType, TxtVatGST, and falls back to txtGstType.
                        myCatCode = DGV.Item("code", DGV.CurrentRow.Index).Value
                        myCategName = DGV.Item("sname", DGV.CurrentRow.Index).Value
                        Me.Close()
                        ShadowForm2.Close()
                        itemeditform.Enabled = True
                        itemeditform.txtCateg1.Text = Trim(myCategName)
                        itemeditform.myCatgCode = myCatCode
                        If itemeditform.txtSalt.Visible Then
                            itemeditform.txtSalt.Focus()
                        ElseIf itemeditform.txtSalTax.Visible Then
                            itemeditform.txtSalTax.Focus()
                        ElseIf itemeditform.txtItemType.Visible Then
                            itemeditform.txtItemType.Focus()
                        ElseIf itemeditform.TxtVatGST.Visible Then
                            itemeditform.TxtVatGST.Focus()
                        Else
                            itemeditform.txtGstType.Focus()
                        End If

                    ElseIf meLoadAs = "WavesMergeForm_from" Then
                        ' Fills the source side of the merge with code and name and moves focus to
                        ' txtTo. The "_to" branch below fills the target and moves focus to
                        ' btnMerge.
                        WavesMergeForm.Enabled = True
                        WavesMergeForm.meMergeFrom = DGV.Item("code", DGV.CurrentRow.Index).Value
                        WavesMergeForm.txtFrom.Text = DGV.Item("sname", DGV.CurrentRow.Index).Value
                        WavesMergeForm.txtTo.Focus()
                        Me.Close()
                        ShadowForm2.Close()
                    ElseIf meLoadAs = "WavesMergeForm_to" Then
                        WavesMergeForm.Enabled = True
                        WavesMergeForm.meMergeTo = DGV.Item("code", DGV.CurrentRow.Index).Value
                        WavesMergeForm.txtTo.Text = DGV.Item("sname", DGV.CurrentRow.Index).Value
                        WavesMergeForm.btnMerge.Focus()
                        Me.Close()
                        ShadowForm2.Close()
                    ElseIf meLoadAs = ItemWiseCompanyForm.Name Then
                        ItemWiseCompanyForm.myGroupName = DGV.Item("sname", DGV.CurrentRow.Index).Value
                        ItemWiseCompanyForm.myGroupCode = DGV.Item("code", DGV.CurrentRow.Index).Value
                        ItemWiseCompanyForm.Enabled = True
                        ItemWiseCompanyForm.Update_CategaryName()
                        ItemWiseCompanyForm.DGV.Focus()
                        Me.Close()
                        ShadowForm2.Close()
                    End If
                End If
            End If
        End If

        ' Escape undoes whatever the mode started and closes the picker. When returning to an item
        ' list that had a category filter, the filter is cleared and ItemList_grid reruns so the
        ' list shows every item. StockSalesAnalysisForm gets "ALL" in its category box.
        If KeyCode = System.Windows.Forms.Keys.Escape Then
            If meLoadAs = "multiselect" Then
                If meLoadFrom.Name = itemform.Name Then
                    If Trim(newItemListForm(ifIndex).myCategCodeList & String.Empty).Length > 0 Then
                        newItemListForm(ifIndex).Enabled = True
                        newItemListForm(ifIndex).myCategCodeList = String.Empty
                        newItemListForm(ifIndex).ItemList_grid()
                        newItemListForm(ifIndex).DGV.Focus()
                    Else
                        newItemListForm(ifIndex).Enabled = True
                        newItemListForm(ifIndex).DGV.Focus()
                    End If
                ElseIf meLoadFrom.Name = BarcodePrintForm.Name Then
                    BarcodePrintForm.Enabled = True
                    BarcodePrintForm.DGV.Focus()
                ElseIf meLoadFrom.Name = StockSalesAnalysisForm.Name Then
                    StockSalesAnalysisForm.Enabled = True
                    StockSalesAnalysisForm.TxtCategary.Text = "ALL"
                    StockSalesAnalysisForm.txtGodwon.Focus()
                ElseIf meLoadFrom.Name = StockStatusForm.Name Then
                    StockStatusForm.Enabled = True
                    StockStatusForm.DGV.Focus()
                End If
                ShadowForm2.Close() : Me.Close()
                mainform.Refresh()
            ElseIf meLoadAs = "addedititem" Then
                itemeditform.Enabled = True
                ' Cancelling from the item editor resets its category code to "1" and empties the
                ' category text.
                itemeditform.myCatgCode = "1"
                itemeditform.txtCateg1.Text = ""
                itemeditform.txtCateg1.Focus()
                Me.Close()
                ShadowForm2.Close()
            ElseIf meLoadAs = "catEdit" Then
                ShadowForm2.Close()
                Me.Close()
                checkgroupedit = 0 : checkgroupdelete = 0
                loadframe()
                mainform.Enabled = True : mainform.Buttons.Button0.Focus()
            ElseIf meLoadAs = "WavesMergeForm_from" Then
                WavesMergeForm.Enabled = True
                WavesMergeForm.txtFrom.Text = ""
                WavesMergeForm.meMergeFrom = ""
                WavesMergeForm.txtFrom.Focus()
                Me.Close()
                ShadowForm2.Close()
            ElseIf meLoadAs = "WavesMergeForm_to" Then
                WavesMergeForm.Enabled = True
                WavesMergeForm.txtTo.Text = ""
                WavesMergeForm.meMergeTo = ""
                WavesMergeForm.txtTo.Focus()
                Me.Close()
                ShadowForm2.Close()
            ElseIf meLoadAs = ItemWiseCompanyForm.Name Then
                Me.Close()
                ShadowForm2.Close()
                ItemWiseCompanyForm.Enabled = True
                ItemWiseCompanyForm.DGV.Focus()
            End If
        End If

        ' F2 opens the panel for a new category. LastKeyCode = 113 routes the later save to
        ' Categaryadd. The name and image fields are cleared so nothing from a previously shown
        ' row is carried over.
        If KeyCode = System.Windows.Forms.Keys.F2 Then
            If UserPower.MasterMenu.CatgAdd = "N" Or UserPower.MasterMenu.CatgAdd = "H" Then
                Me.Enabled = False
                WaitShadow.Close()
                WaitShadow.Show()
                StopForm.meLoadFrom = Me
                StopForm.meFocusTo = DGV
                WaitShadow.ShadoAlign(StopForm)
            Else
                LastKeyCode = KeyCode
                DGV.Enabled = False
                panelShadow.Visible = True : panelCreateCateg.Visible = True
                txtCategery.Text = ""
                Image1.Image = My.Resources.nophotoicon
                myImagePath = String.Empty
                myImageServerPath = String.Empty
                txtCategery.Focus()
            End If
        End If
        ' F3 opens the same panel as Enter in catEdit and stores 114 for Categaryupdate. This
        ' branch does not refill txtType or txtOrder, so those boxes keep whatever they last held.
        If KeyCode = System.Windows.Forms.Keys.F3 Then
            If UserPower.MasterMenu.CatgEdit = "N" Or UserPower.MasterMenu.CatgEdit = "H" Then
                Me.Enabled = False
                WaitShadow.Close()
                WaitShadow.Show()
                StopForm.meLoadFrom = Me
                StopForm.meFocusTo = DGV
                WaitShadow.ShadoAlign(StopForm)
            Else
                LastKeyCode = KeyCode
                myCatCode = DGV.Item("code", DGV.CurrentRow.Index).Value
                myCategName = DGV.Item("sname", DGV.CurrentRow.Index).Value
                DGV.Enabled = False
                panelShadow.Visible = True : panelCreateCateg.Visible = True
                txtCategery.Text = DGV.Item("sname", DGV.CurrentRow.Index).Value

                If Not IsDBNull(DGV.Item("tname", DGV.CurrentRow.Index).Value) Then
                    Try
                        myImagePath = DGV.Item("tname", DGV.CurrentRow.Index).Value
                        myImageServerPath = DGV.Item("form", DGV.CurrentRow.Index).Value
                        Dim _DL As New Images
                        _DL.myImageLocal = myImagePath
                        _DL.myImageServer = myImageServerPath
                        Dim Bg As New System.ComponentModel.BackgroundWorker
                        AddHandler Bg.DoWork, AddressOf BgImage_DoWork
                        Bg.RunWorkerAsync(_DL)
                    Catch ex As Exception
                        Image1.Image = My.Resources.nophotoicon
                        myImagePath = String.Empty
                        myImageServerPath = String.Empty
                    End Try
                Else
                    Image1.Image = My.Resources.nophotoicon
                    myImagePath = String.Empty
                    myImageServerPath = String.Empty
                End If
                txtCategery.Focus()
            End If
        End If
        ' A category is deleted only when CheckOldRecord("items", "gcode2", code, 1) returns False
        ' and the user confirms. Otherwise the message says items still belong to it.
        If EventArgs.KeyCode = Keys.Delete Then
            If UserPower.MasterMenu.CatgDelete = "N" Or UserPower.MasterMenu.CatgDelete = "H" Then
                Me.Enabled = False
                WaitShadow.Close()
                WaitShadow.Show()
                StopForm.meLoadFrom = Me
                StopForm.meFocusTo = DGV
                WaitShadow.ShadoAlign(StopForm)
            Else
                myCatCode = DGV.Item("code", DGV.CurrentRow.Index).Value
                myCategName = DGV.Item("sname", DGV.CurrentRow.Index).Value
                If CheckOldRecord("items", "gcode2", myCatCode, 1) = False Then
                    reply = MsgBox("Delete Categary", MsgBoxStyle.YesNo)
                    If reply = vbYes Then
                        ' Categarydelete removes the row only from the database in
                        ' connectionString, not from every company database the way add and update
                        ' do.
                        Categarydelete()
                        DGV.Enabled = True : DGV.Focus()
                    Else
                        DGV.Enabled = True : DGV.Focus()
                    End If
                Else
                    MsgBox("Some items available under this categary!" & vbNewLine & " Can't delete this")
                End If
            End If
        End If
        ' Multiselect keys. Numpad + (107) ticks the row and - (109) unticks it; Space toggles the
        ' tick. Each of these then moves down one row, stopping at the last row. Numpad * ticks
        ' every row and / clears every row.
        If meLoadAs = "multiselect" Then
            If KeyCode = 107 Then ' "+"
                DGV.Item("check", DGV.CurrentRow.Index).Value = True
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If
            If KeyCode = 109 Then ' "-"
                DGV.Item("check", DGV.CurrentRow.Index).Value = False
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If
            If KeyCode = Keys.Space Then
                If DGV.Item("check", DGV.CurrentRow.Index).Value = True Then
                    DGV.Item("check", DGV.CurrentRow.Index).Value = False
                Else
                    DGV.Item("check", DGV.CurrentRow.Index).Value = True
                End If
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If

            If KeyCode = Keys.Multiply Then
                For r As Integer = 0 To DGV.Rows.Count - 1
                    DGV.Rows(r).Cells("check").Value = True
                Next
            ElseIf KeyCode = Keys.Divide Then
                For r As Integer = 0 To DGV.Rows.Count - 1
                    DGV.Rows(r).Cells("check").Value = False
                Next
            End If

        End If
        ' Leaving Handled False lets the grid's default key processing run after this handler.
        EventArgs.Handled = False
    End Sub
	''' <summary>
	''' Incremental search: lblSearch holds the typed prefix in upper case. Backspace (8) drops the
	''' last character, and other keys except 13, 27 and 18 are appended. A first pass paints
	''' non-matching rows Blue. A second pass makes the first matching row current and paints every
	''' match Navy. Example: with "BE" already typed, pressing r gives "BER", and the first row
	''' whose sname starts with "BER" is selected. A prefix that matches nothing is reported and its
	''' last character removed.
	''' </summary>
	Private Sub DGV_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DGV.KeyPress
		Dim KeyAscii As Short = Asc(e.KeyChar)
        Dim Result As Object = 0
		If KeyAscii = 13 Or KeyAscii = 27 Then

		Else
            If KeyAscii = 8 Then
                Dim sln As Short
				sln = Len(lblSearch.Text)
                If sln > 0 Then lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, sln - 1)
            Else
                If KeyAscii <> 27 And KeyAscii <> 13 And KeyAscii <> 18 Then lblSearch.Text = UCase(lblSearch.Text & Microsoft.VisualBasic.Chr(KeyAscii))
            End If
			Dim kk As Object
            For r As Integer = 0 To DGV.Rows.Count - 1
                kk = Len(Trim(lblSearch.Text))
                If Not (Microsoft.VisualBasic.Left(DGV.Item("Sname", r).Value & String.Empty, kk) = Trim(lblSearch.Text) And kk > 0) Then
                    DGV.Rows(r).DefaultCellStyle.ForeColor = Color.Blue
                End If
            Next

			' In multiselect mode, space (32), * (42), - (45), + (43) and / (47) drive the check
			' keys in DGV_KeyDown, so they skip this selection pass.
			If Not (KeyAscii = 27 Or KeyAscii = 13 Or KeyAscii = 18 Or meLoadAs = "multiselect" And KeyAscii = 32 Or meLoadAs = "multiselect" And KeyAscii = 42 Or meLoadAs = "multiselect" And KeyAscii = 45 Or meLoadAs = "multiselect" And KeyAscii = 43 Or meLoadAs = "multiselect" And KeyAscii = 47) Then

				kk = Len(Trim(lblSearch.Text))
                For r As Integer = 0 To DGV.Rows.Count - 1
                    ' Result works as a found flag, so only the first match is selected and
                    ' scrolled to. Scrolling keeps up to 7 rows above it, e.g. a match at row 10
                    ' shows row 3 at the top and a match at row 5 shows row 0.
                    If Microsoft.VisualBasic.Left(DGV.Item("Sname", r).Value & String.Empty, kk) = Trim(lblSearch.Text) And Result = 0 Then
                        DGV.Rows(r).Selected = True
                        DGV.CurrentCell = DGV.Rows(r).Cells("Sname")
                        DGV.FirstDisplayedScrollingRowIndex = CObj(IIf(r > 7, r - 7, 0))
                        If kk > 0 Then DGV.Rows(r).DefaultCellStyle.ForeColor = Color.Navy
                        Result = 1
                    End If
                    If Microsoft.VisualBasic.Left(DGV.Item("Sname", r).Value & String.Empty, kk) = Trim(lblSearch.Text) And kk > 0 Then
						DGV.Rows(r).DefaultCellStyle.ForeColor = Color.Navy

					End If
				Next

				' When backspace has emptied the search (kk = 0), no message is shown.
				If Result <> 1 And kk > 0 Then
                    MsgBox("Eh ! " & Trim(lblSearch.Text) & " Not found", MsgBoxStyle.Critical, "Not Found")
                    Dim sln As Short
                    sln = Len(lblSearch.Text)
                    If sln > 0 Then lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, sln - 1)
				End If
			End If
		End If
	End Sub
	''' <summary>
	''' Each wheel notch moves the top row by SystemInformation.MouseWheelScrollLines, e.g. with 3
	''' lines a top row of 10 becomes 7 on scrolling up. The result is clamped to 0 and the last
	''' row. The current cell then follows the new top row, so Enter takes the row the wheel brought
	''' to the top. Deltas other than plus or minus 120 leave the scroll position unchanged.
	''' </summary>
	Private Sub DGV_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DGV.MouseWheel
		Dim index As Integer = DGV.FirstDisplayedScrollingRowIndex
		Dim scrollLines As Integer = SystemInformation.MouseWheelScrollLines
		Select Case e.Delta
			Case 120
				DGV.FirstDisplayedScrollingRowIndex = Math.Max(0, index - scrollLines)
			Case -120
				DGV.FirstDisplayedScrollingRowIndex = Math.Min(DGV.RowCount - 1, index + scrollLines)
		End Select
        DGV.CurrentCell = DGV.Rows(DGV.FirstDisplayedScrollingRowIndex).Cells("sname")
		DGV.Focus()
	End Sub

	''' <summary>
	''' In multiselect mode any click on the grid toggles the tick of the current row, including a
	''' click on the name cell.
	''' </summary>
	Private Sub DGV_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV.Click
		If meLoadAs = "multiselect" Then
			If DGV.Item("check", DGV.CurrentRow.Index).Value = True Then DGV.Item("check", DGV.CurrentRow.Index).Value = False Else DGV.Item("check", DGV.CurrentRow.Index).Value = True
		End If
	End Sub

	''' <summary>
	''' Handles all three panel boxes. When txtType is hidden, Enter in any of them asks to save:
	''' LastKeyCode 113 adds and then calls align to reset and hide the panel, while 114 or catEdit
	''' mode updates. When txtType is visible, Enter moves focus to txtType. Escape hides the panel
	''' without saving and returns focus to the grid.
	''' </summary>
	Private Sub txtCategary_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCategery.KeyPress, txtOrder.KeyPress, txtType.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 And txtType.Visible = False Then
            reply = MsgBox("Save Categary", MsgBoxStyle.YesNo)
            If reply = vbYes Then
                If LastKeyCode = 113 Then
                    Categaryadd()
                    align()
                    DGV.Enabled = True : DGV.Focus()
                ElseIf LastKeyCode = 114 Or meLoadAs = "catEdit" Then
                    Categaryupdate()
                    DGV.Enabled = True : DGV.Focus()
                End If
            Else
                txtCategery.Focus()
            End If
            LastKeyCode = Nothing
        ElseIf KeyAscii = 13 And txtType.Visible = True Then
            txtType.Focus()
        End If
		If KeyAscii = 27 Then
            panelShadow.Visible = False : panelCreateCateg.Visible = False
            DGV.Enabled = True
            DGV.Focus()
            LastKeyCode = Nothing
		End If
		' KeyAscii is written back to KeyChar, and a value of 0 marks the key handled. The other
		' KeyPress handlers use the same pattern.
		eventArgs.KeyChar = Microsoft.VisualBasic.Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
    ''' <summary>
    ''' Runs in addition to txtCategary_KeyPress for txtType. ChangeTextForAll is called with the
    ''' letter list "L,O", and KeyAscii is written back afterwards. Enter moves to txtOrder, and
    ''' Escape closes the panel like the other boxes.
    ''' </summary>
    Private Sub TxtType_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtType.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ChangeTextForAll(Me, KeyAscii, eventSender, "L,O")
        If KeyAscii = 13 Then
            txtOrder.Focus()
        End If
        If KeyAscii = 27 Then
            panelShadow.Visible = False : panelCreateCateg.Visible = False
            DGV.Enabled = True
            DGV.Focus()
            LastKeyCode = Nothing
        End If
        eventArgs.KeyChar = Microsoft.VisualBasic.Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' txtOrder is the last box in the wine-store flow, so Enter here always asks to save, using
    ''' the same add or update choice as txtCategary_KeyPress.
    ''' </summary>
    Private Sub TxtOrder_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtOrder.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            reply = MsgBox("Save Categary", MsgBoxStyle.YesNo)
            If reply = vbYes Then
                If LastKeyCode = 113 Then
                    Categaryadd()
                    align()
                    DGV.Enabled = True : DGV.Focus()
                ElseIf LastKeyCode = 114 Or meLoadAs = "catEdit" Then
                    Categaryupdate()
                    DGV.Enabled = True : DGV.Focus()
                End If
            Else
                txtCategery.Focus()
            End If
            LastKeyCode = Nothing
        End If
        If KeyAscii = 27 Then
            panelShadow.Visible = False : panelCreateCateg.Visible = False
            DGV.Enabled = True
            DGV.Focus()
            LastKeyCode = Nothing
        End If
        eventArgs.KeyChar = Microsoft.VisualBasic.Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' The new code is the highest numeric CATEG code plus 1, or "2" when none exist. A pending
    ''' value in slipno.categ above 200 takes precedence. The row is then inserted into each company
    ''' database selected from CompDT. The image is uploaded on the UI thread when the server option
    ''' is on, and finally the panel is hidden and the grid reloaded.
    ''' </summary>
    Sub Categaryadd()
        If myImagePath Is Nothing Then
            myImagePath = String.Empty
        End If
        If myImageServerPath Is Nothing Then
            myImageServerPath = String.Empty
        End If
        anychangeindata = "Yes"
        Dim slno As String = "2"
		Dim conn As New OleDbConnection()
        conn.ConnectionString = connectionString
        conn.Open()
        Dim sql As String = String.Empty
        If DataFrom = "server" Then
            ' code is text, so it is ordered numerically: ordered as text, "9" would sort above
            ' "10". The server form casts to int and the other source uses val(code).
            sql = "SELECT TOP 1 code FROM supportall WHERE sgcode='CATEG' ORDER BY cast(code as int) DESC"
        Else
            sql = "SELECT TOP 1 code FROM supportall WHERE sgcode='CATEG' ORDER BY val(code) DESC"
        End If
        Dim dAdapters As OleDbDataAdapter = New OleDbDataAdapter(sql, conn)
        Dim dSets As DataSet = New DataSet
        dAdapters.Fill(dSets, "supt_Table")
        If dSets.Tables(0).Rows.Count > 0 Then
            slno = dSets.Tables("supt_Table").Rows(0)("code").ToString()
            ' Val and the +1 work on the number and the result goes back into the string, e.g.
            ' "57" becomes "58".
            slno = Val(slno) + 1
        End If
        Try
            ' If the srno=1 row holds a categ other than '0' and above 200, that value plus 1
            ' becomes the code, e.g. 250 gives 251. Either way categ is reset to '0' so it is used
            ' at most once. Any error in this block is discarded and the max+1 code stands.
            sql = "select categ from slipno where srno=1 and categ<>'0' "
            Dim dAs As OleDbDataAdapter
            dAs = New OleDbDataAdapter(sql, conn)
            dSets = New DataSet
            dAs.Fill(dSets, "slipno")
            If dSets.Tables("slipno").Rows.Count > 0 Then
                If Val(dSets.Tables("slipno").Rows(0)("categ") & String.Empty) > 200 Then
                    slno = Val(dSets.Tables("slipno").Rows(0)("categ") & String.Empty) + 1
                    Dim cmd1 As New OleDb.OleDbCommand
                    cmd1.Connection = conn
                    cmd1.CommandText = "update slipno set categ=? where srno=1 "
                    cmd1.Parameters.AddWithValue("@a", "0") : cmd1.ExecuteNonQuery()
                Else
                    Dim cmd1 As New OleDb.OleDbCommand
                    cmd1.Connection = conn
                    cmd1.CommandText = "update slipno set categ=? where srno=1 "
                    cmd1.Parameters.AddWithValue("@a", "0") : cmd1.ExecuteNonQuery()
                End If
            End If
        Catch ex As Exception

        End Try
        conn.Close()

        Dim cmd As New OleDbCommand
        Dim Condition As String = String.Empty
        ' With a common database, every company row sharing the current financial year dates
        ' (formatted dd-MM-yyyy) and type 'ZZZZZYYYY' is selected. Otherwise only the row whose id
        ' equals compid is selected.
        If commonDatabase Then
            Condition = "compfrom='" & Format(financialyearfrom, "dd-MM-yyyy") & "' and compto='" & Format(financialyearto, "dd-MM-yyyy") & "' AND type='ZZZZZYYYY'"
        Else
            Condition = "id='" & compid & "' and type='ZZZZZYYYY'"
        End If
        Dim CompRow() As DataRow = CompDT.Select(Condition)
        For Each RW As DataRow In CompRow
            Dim compConnectionString As String = String.Empty
            If DataFrom = "server" Then
                ' Each target database's connection string is the current one with "hms_" & compid
                ' (server) or "hms-" & compid replaced for that row's id, e.g. compid 3 and id 5
                ' turn hms_3 into hms_5. If the pattern is absent, Replace leaves the string
                ' unchanged.
                compConnectionString = Replace(connectionString, "hms_" & compid, "hms_" & RW("id"))
            Else
                compConnectionString = Replace(connectionString, "hms-" & compid, "hms-" & RW("id"))
            End If

            conn = New OleDbConnection()
            conn.ConnectionString = compConnectionString
            conn.Open()
            cmd = New OleDbCommand
            cmd.Connection = conn
            ' OleDb binds parameters by position, so the AddWithValue order must match the ?
            ' order; the @ names are not used for binding. syncs is written as 'N'.
            cmd.CommandText = "Insert Into Supportall(code,sname,parnam,sgcode,form,tname,syncs,box_b,onbases) values(?,?,?,?,?,? ,?,?,?)"
            cmd.Parameters.AddWithValue("@a", slno)
            cmd.Parameters.AddWithValue("@b", txtCategery.Text)
            cmd.Parameters.AddWithValue("@c", txtCategery.Text)
            cmd.Parameters.AddWithValue("@d", "CATEG")
            cmd.Parameters.AddWithValue("@e", myImageServerPath)
            cmd.Parameters.AddWithValue("@f", myImagePath)
            cmd.Parameters.AddWithValue("@syncs", "N")
            cmd.Parameters.AddWithValue("@g", Val(txtOrder.Text))
            cmd.Parameters.AddWithValue("@h", txtType.Text)
            cmd.ExecuteNonQuery()
            conn.Close()
        Next

        'add image to server if setup allow
        If Setting.ImageCategarytoServer = "Y" And myImagePath.Length > 0 And myImageServerPath.Length > 0 Then
            ' Uploads only when the option is "Y" and both image names are set. The wait form is
            ' shown and repainted first because the upload below blocks this thread until it
            ' finishes.
            pleasewaitform.lblMsg1.Text = "Uploading Image"
            pleasewaitform.lblMsg2.Text = "to Server"
            WaitShadow.Close()
            WaitShadow.Show()
            WaitShadow.ShadoAlign(pleasewaitform)
            pleasewaitform.Refresh()
            WaitShadow.Refresh()
            Me.Refresh()
            Try
                If Get_ServerDetails() Then
                    Dim request As System.Net.FtpWebRequest = WebRequest.Create("ftp://" & ServInfo.ftpHost & "/" & ServInfo.imgUpload & "/" & myImageServerPath)
                    request.Credentials = New NetworkCredential(ServInfo.ftpUser, ServInfo.ftpPass)
                    request.KeepAlive = True
                    request.UseBinary = True
                    request.Method = WebRequestMethods.Ftp.UploadFile
                    Dim fs As FileStream = File.OpenRead(PowerModule.MyPhotoReducedFolder & myImagePath)
                    ' VB array bounds are upper indexes, so fs.Length - 1 makes a buffer of
                    ' exactly fs.Length bytes and the whole file is read into memory.
                    Dim buffer() As Byte = New Byte(fs.Length - 1) {}
                    fs.Read(buffer, 0, buffer.Length)
                    fs.Close()
                    Dim requestStream As Stream = request.GetRequestStream()
                    requestStream.Write(buffer, 0, buffer.Length)
                    requestStream.Close()
                End If
            Catch ex As Exception
                MsgBox("Image could not be uploaded to server" & vbNewLine & ex.Message, MsgBoxStyle.Critical)
            End Try
            pleasewaitform.Close()
            WaitShadow.Close()
        End If
        ' Load_Categary reloads the grid so the new row appears and catIndex is reselected.
        panelShadow.Visible = False : panelCreateCateg.Visible = False
        txtCategery.Text = ""
        Load_Categary()
    End Sub
    ''' <summary>
    ''' Writes the panel values to the CATEG row whose code is myCatCode in every selected company
    ''' database and marks syncs 'N'. The key is the last parameter, matching the position of code=?
    ''' in the statement. The image upload is started on a BackgroundWorker. Because RunWorkerAsync
    ''' returns immediately, the wait form closes while the upload may still be running.
    ''' </summary>
    Sub Categaryupdate()
        If myImagePath Is Nothing Then
            myImagePath = String.Empty
        End If
        If myImageServerPath Is Nothing Then
            myImageServerPath = String.Empty
        End If
        Dim conn As New OleDbConnection
        anychangeindata = "Yes"
        Dim cmd As New OleDbCommand
        Dim Condition As String = String.Empty
        If commonDatabase Then
            Condition = "compfrom='" & Format(financialyearfrom, "dd-MM-yyyy") & "' and compto='" & Format(financialyearto, "dd-MM-yyyy") & "' AND type='ZZZZZYYYY'"
        Else
            Condition = "id='" & compid & "' and type='ZZZZZYYYY'"
        End If
        Dim CompRow() As DataRow = CompDT.Select(Condition)
        For Each RW As DataRow In CompRow
            Dim compConnectionString As String = String.Empty
            If DataFrom = "server" Then
                compConnectionString = Replace(connectionString, "hms_" & compid, "hms_" & RW("id"))
            Else
                compConnectionString = Replace(connectionString, "hms-" & compid, "hms-" & RW("id"))
            End If

            conn = New OleDbConnection()
            conn.ConnectionString = compConnectionString
            conn.Open()

            cmd = New OleDbCommand
            cmd.Connection = conn
            cmd.CommandText = "update Supportall set sname=?,parnam=?,form=?,tname=?,syncs=?,box_b=?,onbases=? where sgcode='CATEG' and code=? "
            cmd.Parameters.AddWithValue("@a", txtCategery.Text)
            cmd.Parameters.AddWithValue("@b", txtCategery.Text)
            cmd.Parameters.AddWithValue("@c", myImageServerPath)
            cmd.Parameters.AddWithValue("@d", myImagePath)
            cmd.Parameters.AddWithValue("@syncs", "N")
            cmd.Parameters.AddWithValue("@g", Val(txtOrder.Text))
            cmd.Parameters.AddWithValue("@h", txtType.Text)
            cmd.Parameters.AddWithValue("@code", myCatCode & String.Empty)
            cmd.ExecuteNonQuery()
            conn.Close()
        Next
        'now update image to server if setup allow
        If Setting.ImageCategarytoServer = "Y" And myImagePath.Length > 0 And myImageServerPath.Length > 0 Then
            pleasewaitform.lblMsg1.Text = "Uploading Image"
            pleasewaitform.lblMsg2.Text = "to Server"
            WaitShadow.Close()
            WaitShadow.Show()
            WaitShadow.ShadoAlign(pleasewaitform)
            pleasewaitform.Refresh()
            WaitShadow.Refresh()
            Me.Refresh()
            Try
                ' The worker gets no argument; BgImageUpload_DoWork reads myImagePath and
                ' myImageServerPath from the form when it runs.
                Dim Bg As New System.ComponentModel.BackgroundWorker With {.WorkerReportsProgress = True}
                AddHandler Bg.DoWork, AddressOf BgImageUpload_DoWork
                Bg.RunWorkerAsync()
            Catch ex As Exception

            End Try

            pleasewaitform.Close()
            WaitShadow.Close()
        End If

        panelShadow.Visible = False : panelCreateCateg.Visible = False
        txtCategery.Text = "" : Load_Categary()
    End Sub
    ''' <summary>
    ''' Deletes the CATEG row with code myCatCode from the current database only, then reloads the
    ''' grid. DGV_KeyDown has already checked for items and asked the user to confirm.
    ''' </summary>
    Sub Categarydelete()
        anychangeindata = "Yes"
        Dim conn As New OleDbConnection
        conn.ConnectionString = connectionString
        conn.Open()
        Dim sql As String = "delete from Supportall where sgcode='CATEG' and code=? "
        Dim cmd As New OleDbCommand(sql, conn)
        cmd.Parameters.AddWithValue("@code", myCatCode & String.Empty)
        cmd.ExecuteNonQuery()

        conn.Close()
        Load_Categary()
    End Sub

    ''' <summary>
    ''' Runs on the worker thread. When server details are available, UploadFileToFtp receives the
    ''' local compressed file, the remote name and the upload folder. Any exception is discarded, so
    ''' a failed upload shows no message, unlike Categaryadd.
    ''' </summary>
    Private Sub BgImageUpload_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
        Try
            If Module1.Get_ServerDetails() Then
                Dim ftpUri As String = "ftp://" & ServInfo.ftpHost & "/" & ServInfo.imgUpload & "/" & myImageServerPath
                UploadFileToFtp(PowerModule.MyPhotoReducedFolder & myImagePath, myImageServerPath, ServInfo.imgUpload)
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The chosen JPEG is shown and a compressed copy is saved to the reduced photo folder, with
    ''' 30L passed to CompressAndSaveImage. Names are built as "L" + licNo + "Categary" +
    ''' Today.Second + a random number + the file name. Today carries no time, so Second is 0, e.g.
    ''' "L12Categary0" + 4711 + "a.jpg". The local and server names come from two separate r.Next
    ''' calls and so differ. Cancelling leaves FileName empty, which restores the placeholder and
    ''' clears both names.
    ''' </summary>
    Private Sub Image1_Click(sender As Object, e As System.EventArgs) Handles Image1.Click
        Dim f As New OpenFileDialog
        f.Title = "Select Waves Format File to import"
        f.InitialDirectory = My.Application.Info.DirectoryPath & "\photo"
        f.Filter = "Image File|*.jpg"
        f.ShowDialog()
        Dim imageFile As String = f.FileName
        If imageFile.Length > 0 Then
            Dim r As New System.Random
            Image1.Image = System.Drawing.Image.FromFile(imageFile)
            myImagePath = "L" & CuInfo.licNo & "Categary" & Today.Second & r.Next & f.SafeFileName
            item_module.CompressAndSaveImage(Image1.Image, PowerModule.MyPhotoReducedFolder & myImagePath, 30L)
            myImageServerPath = "L" & CuInfo.licNo & "Categary" & Today.Second & r.Next & f.SafeFileName
        Else
            Image1.Image = My.Resources.nophotoicon
            myImagePath = String.Empty : myImageServerPath = String.Empty
        End If
    End Sub
    ''' <summary>
    ''' Comma-separated quoted codes such as '3','7', built by selectCategaryAll and handed to the
    ''' calling form.
    ''' </summary>
    Public CategaryCodeList As String
    ''' <summary>
    ''' Builds the list from ticked rows, e.g. codes 3 and 7 ticked give "'3','7'" once the trailing
    ''' comma is cut; with no ticks, the current row's code alone is used. The list is then
    ''' delivered by meLoadFrom.Name: the item list reruns ItemList_grid, the barcode form reruns
    ''' loadItems, stock status refreshes by meAt, and stock sales analysis only stores it. If no
    ''' name matches, the form stays open.
    ''' </summary>
    Private Sub selectCategaryAll()
        'Get all selected Categary code into a categary list
        CategaryCodeList = String.Empty
        For r As Integer = 0 To DGV.Rows.Count - 1
            If DGV.Item("check", r).Value = True Then
                CategaryCodeList = CategaryCodeList & "'" & DGV.Item("code", r).Value & "',"
            End If
        Next

        'if noting selected then select current row code
        If CategaryCodeList.Length > 0 Then
            CategaryCodeList = Mid(CategaryCodeList, 1, Len(CategaryCodeList) - 1)
        Else
            CategaryCodeList = "'" & DGV.Item("code", DGV.CurrentRow.Index).Value & "'"
        End If

        If meLoadFrom.Name = itemform.Name Then
            newItemListForm(ifIndex).Enabled = True
            newItemListForm(ifIndex).myCategCodeList = CategaryCodeList
            newItemListForm(ifIndex).ItemList_grid()
            newItemListForm(ifIndex).DGV.Focus()
            ShadowForm2.Close()
            Me.Close()
        ElseIf meLoadFrom.Name = BarcodePrintForm.Name Then
            BarcodePrintForm.Enabled = True
            BarcodePrintForm.myCategCodeList = CategaryCodeList
            BarcodePrintForm.loadItems()
            BarcodePrintForm.DGV.Focus()
            ShadowForm2.Close()
            Me.Close()
        ElseIf meLoadFrom.Name = StockSalesAnalysisForm.Name Then
            StockSalesAnalysisForm.Enabled = True
            StockSalesAnalysisForm.myCategCode = CategaryCodeList
            StockSalesAnalysisForm.txtGodwon.Focus()
            ShadowForm2.Close()
            Me.Close()
        ElseIf meLoadFrom.Name = StockStatusForm.Name Then
            StockStatusForm.Enabled = True
            StockStatusForm.myCategCodeList = CategaryCodeList
            If StockStatusForm.meAt = "group" Then
                StockStatusForm.updateGroupList()
            Else
                StockStatusForm.updateAlllist()
            End If
            StockStatusForm.DGV.Focus()
            ShadowForm2.Close()
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Carries the local and server image names into BgImage_DoWork through e.Argument.
    ''' </summary>
    Private Class Images
        Public myImageLocal As String = String.Empty
        Public myImageServer As String = String.Empty
    End Class
    ''' <summary>
    ''' Runs on a worker thread. An empty local name shows the placeholder, and both branches of
    ''' that test do the same. An existing local file is loaded and passed to Image1 through
    ''' BeginInvoke on the UI thread. Otherwise, when server images are enabled, a server name is
    ''' set and ServInfo.dType is "ONLINE", the file is downloaded over FTP and saved under the
    ''' local name, so the next load finds it locally, and then shown. Download errors are discarded
    ''' and the image stays as it was.
    ''' </summary>
    Public Sub BgImage_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Dim _DL As Images = e.Argument
        If _DL.myImageLocal.Length = 0 Then
            If Not Image1.Image.ToString() = My.Resources.nophotoicon.ToString() Then
                Image1.Image = My.Resources.nophotoicon
            Else
                Image1.Image = My.Resources.nophotoicon
            End If
            Exit Sub
        End If

        If File.Exists(PowerModule.MyPhotoReducedFolder & _DL.myImageLocal) Then
            Dim img As Image = Image.FromFile(PowerModule.MyPhotoReducedFolder & _DL.myImageLocal)
            Me.BeginInvoke(New MethodInvoker(Sub() Image1.Image = img))
        Else
            If Setting.ImageCategarytoServer = "Y" Then
                If _DL.myImageServer.Length > 0 Then
                    'download image from server
                    Try
                        Get_ServerDetails()
                        If ServInfo.dType = "ONLINE" Then
                            Dim Client As New System.Net.WebClient()
                            Client.Credentials = New NetworkCredential(ServInfo.ftpUser, ServInfo.ftpPass)
                            Dim Uri As String = "ftp://" & ServInfo.ftpHost & "/" & ServInfo.imgUpload & "/" & _DL.myImageServer
                            Dim Bytes() As Byte = Client.DownloadData(Uri)
                            Dim Stream1 As System.IO.FileStream = System.IO.File.Create(MyPhotoReducedFolder & _DL.myImageLocal)
                            Stream1.Write(Bytes, 0, Bytes.Length)
                            Stream1.Close()
                            Dim dlImg As Image = Image.FromFile(MyPhotoReducedFolder & _DL.myImageLocal)
                            Me.BeginInvoke(New MethodInvoker(Sub() Image1.Image = dlImg))
                        End If
                    Catch ex As Exception

                    End Try
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Hover styling for the close label; MouseLeave restores the title colour, yellow text and
    ''' size 17.
    ''' </summary>
    Private Sub LblClose_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblClose.MouseHover
        LblClose.BackColor = Color.Red
        LblClose.ForeColor = Color.White
        LblClose.Font = New Font("Arial", 18, FontStyle.Bold)
    End Sub
    Private Sub LblClose_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblClose.MouseLeave
        LblClose.BackColor = LblTitle.BackColor
        LblClose.ForeColor = Color.Yellow
        LblClose.Font = New Font("Arial", 17, FontStyle.Regular)
    End Sub
    ''' <summary>
    ''' Sends Escape to whichever control has focus, so closing goes through the same Escape
    ''' handling as the keyboard: the grid handler, or the panel boxes when the panel is open.
    ''' </summary>
    Private Sub LblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblClose.Click
        SendKeys.Send("{Esc}")
    End Sub

End Class
