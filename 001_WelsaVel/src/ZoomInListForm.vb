''' <summary>
''' Shows a full-window grid of the entries in CompanyModule.TableZoomInList, ordered by formindex,
''' and lets the keyboard act on the chosen row. An optional last "... SAME" row carries a menu
''' command. Loading runs AlignMe before Load_DGV because the grid's visible column widths are
''' copied from the header labels that AlignMe lays out. Escape and Enter remove table rows matching
''' the shared TFindex. Escape then returns to meLoadFromForm and meFocusTo, while Enter either runs
''' a menu command or returns to the transaction form in newTranForm(TFindex). F2 or F3, chosen by
''' meLoadAs, disables this form and opens a dynamic menu form over a shadow form.
''' </summary>
Public Class ZoomInListForm
    ''' <summary>
    ''' Expected as "NEW" or "MODIFY", compared case-sensitively; it picks the working function key
    ''' and the status hint, and its upper-cased form builds the extra row's label.
    ''' </summary>
    Public meLoadAs As String
    Public meLoadFrom As String
    ''' <summary>
    ''' Must be set before Escape is pressed, since Escape re-enables this form and focuses
    ''' meFocusTo.
    ''' </summary>
    Public meLoadFromForm As Windows.Forms.Form
    Public meFocusTo As Object
    ''' <summary>
    ''' When non-blank, adds the extra row, and Enter on that row passes this text to
    ''' mainform.buttonfunction.
    ''' </summary>
    Public myMenuCommand As String

    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub ZoomInListForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        AlignMe()
        Load_DGV()
    End Sub

    ''' <summary>
    ''' The body Panel2 gets whatever height is left between the header's bottom and the footer's
    ''' top. lblOther is pinned 10 pixels from the right edge and lblDesc stretches to meet it, so
    ''' the description column absorbs any change in width.
    ''' </summary>
    Public Sub AlignMe()
        Me.Left = 0
        Me.Top = 0
        Me.Width = mainwidth
        Me.Height = mainheight - 1
        lblTitle.Text = "ZOOM IN and OUT"
        panelHeader.Top = lblTitle.Height - 1
        panelHeader.Left = 0
        panelHeader.Width = Me.Width
        panelFooter.Left = 0
        panelFooter.Width = Me.Width
        panelFooter.Top = Me.Height - panelFooter.Height + 1
        Panel2.Left = 0
        Panel2.Width = Me.Width
        Panel2.Height = panelFooter.Top - (panelHeader.Top + panelHeader.Height)
        lblWindowNo.Left = 10
        lblNumber.Left = lblWindowNo.Left + lblWindowNo.Width
        lblOther.Left = Me.Width - lblOther.Width - 10
        lblDesc.Left = lblNumber.Left + lblNumber.Width
        lblDesc.Width = lblOther.Left - lblDesc.Left
    End Sub
    Public Sub Load_DGV()
        Dim i As Integer
        Dim RowsInGrid As Integer
        'Size It
        RowsInGrid = (Panel2.Height - 20) / 28
        DGV.Height = RowsInGrid * 28
        DGV.Top = (Panel2.Height - DGV.Height) / 2
        DGV.Width = Me.Width - 20
        DGV.Left = 10
        ' Matches the 28 used above so the rows fill the sized grid exactly.
        DGV.RowTemplate.Height = 28
        'Columns
        FormatDataGridView(DGV, StyleGrid.Bold, Me.BackColor, "Courier New", Color.Blue, Color.Blue, Color.White, 2)
        ' Alternate rows use the form's back colour lightened by 5 on each channel.
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(BackColor.R + 5, BackColor.G + 5, BackColor.B + 5))
        Try
            'Columns
            DGV.Columns.Clear()
            For i = 0 To CompanyModule.TableZoomInList.Columns.Count - 1
                DGV.Columns.Add(CompanyModule.TableZoomInList.Columns(i).ColumnName, "")
                DGV.Columns(i).Visible = False
            Next
            ' Widths come from the header labels so the four visible columns line up under them.
            DGV.Columns("type").Visible = True
            DGV.Columns("type").Width = lblWindowNo.Width
            DGV.Columns("type").DisplayIndex = 0
            DGV.Columns("no").Visible = True
            DGV.Columns("no").Width = lblNumber.Width
            DGV.Columns("no").DisplayIndex = 1
            DGV.Columns("dsc").Visible = True
            DGV.Columns("dsc").Width = lblDesc.Width
            DGV.Columns("dsc").DisplayIndex = 2
            DGV.Columns("oth").Visible = True
            DGV.Columns("oth").Width = lblOther.Width
            DGV.Columns("oth").DisplayIndex = 3
            DGV.Columns("oth").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ' An empty filter returns every row, sorted ascending by formindex.
            For Each ro As DataRow In CompanyModule.TableZoomInList.Select("", "formindex")
                DGV.Rows.Add()
                With DGV.Rows(DGV.Rows.Count - 1)
                    .Cells("ind").Value = ro("ind")
                    .Cells("type").Value = ro("type")
                    .Cells("no").Value = ro("no")
                    .Cells("dsc").Value = ro("dsc")
                    .Cells("oth").Value = ro("oth")
                    .Cells("formname").Value = ro("formname")
                    .Cells("formindex").Value = ro("formindex")
                    .Cells("comm").Value = ro("comm")
                End With
            Next
            'Add "ADD NEW ONE"
            If Trim(myMenuCommand & String.Empty).Length > 0 Then
                DGV.Rows.Add()
                With DGV.Rows(DGV.Rows.Count - 1)
                    .Cells("ind").Value = Val(CompanyModule.TableZoomInList.Rows.Count) + 1
                    .Cells("type").Value = UCase(meLoadAs) & " SAME"
                    .Cells("no").Value = ""
                    .Cells("dsc").Value = ""
                    .Cells("oth").Value = ""
                    .Cells("formname").Value = ""
                    .Cells("formindex").Value = ""
                    .Cells("comm").Value = myMenuCommand
                End With
            End If
            'Set current Cell
            DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells("type")
            DGV.Rows(DGV.Rows.Count - 1).Selected = True
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        'It will be called as Zoom in and out / Zoomin only / Show remaining list
        If e.KeyCode = Keys.Escape Then
            'This to close non closed forms
            Try
' Each removal shifts later rows and shortens the table, so the scan restarts from the top after
' every match until a full pass finds none; errors end it silently.
again:
                For i As Integer = 0 To CompanyModule.TableZoomInList.Rows.Count - 1
                    If CompanyModule.TableZoomInList.Rows(i)("formindex") = TFindex Then
                        CompanyModule.TableZoomInList.Rows.RemoveAt(i)
                        GoTo again
                    End If
                Next
            Catch ex As Exception

            End Try
            Me.Close()
            meLoadFromForm.Enabled = True
            meFocusTo.Focus()
        ElseIf e.KeyCode = Keys.Enter Then
            'This to close non closed forms
            If DGV("type", DGV.CurrentRow.Index).Value = "NEW SAME" Then
                ' TFindex is only ever raised to the largest formindex; e.g. TFindex 2 with
                ' indexes 1, 3, 5 becomes 5, while 7 stays 7. With a blank command the list stays
                ' open.
                For i As Integer = 0 To CompanyModule.TableZoomInList.Rows.Count - 1
                    If CompanyModule.TableZoomInList.Rows(i)("formindex") > TFindex Then
                        TFindex = CompanyModule.TableZoomInList.Rows(i)("formindex")
                    End If
                Next
                If Trim(DGV("comm", DGV.CurrentRow.Index).Value & String.Empty).Length > 0 Then
                    mainform.buttonfunction(DGV("comm", DGV.CurrentRow.Index).Value)
                    Me.Close()
                End If
            Else
                ' "MODIFY SAME" goes through the same steps as "NEW SAME".
                If DGV("type", DGV.CurrentRow.Index).Value = "MODIFY SAME" Then
                    For i As Integer = 0 To CompanyModule.TableZoomInList.Rows.Count - 1
                        If CompanyModule.TableZoomInList.Rows(i)("formindex") > TFindex Then
                            TFindex = CompanyModule.TableZoomInList.Rows(i)("formindex")
                        End If
                    Next
                    If Trim(DGV("comm", DGV.CurrentRow.Index).Value & String.Empty).Length > 0 Then
                        mainform.buttonfunction(DGV("comm", DGV.CurrentRow.Index).Value)
                        Me.Close()
                    End If
                Else
                    ' Any other row returns to the transaction form it lists: its formindex
                    ' becomes TFindex and its entries leave the table through the same restart
                    ' loop.
                    TFindex = DGV("formindex", DGV.CurrentRow.Index).Value
                    Try
again1:
                        For i As Integer = 0 To CompanyModule.TableZoomInList.Rows.Count - 1
                            If CompanyModule.TableZoomInList.Rows(i)("formindex") = TFindex Then
                                CompanyModule.TableZoomInList.Rows.RemoveAt(i)
                                GoTo again1
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                    'Optional Force trans no
                    newTranForm(TFindex).Enabled = True
                    ' The form is enabled on the line above before it takes focus.
                    newTranForm(TFindex).DGV.Focus()
                    'NewBillNo Call
                    If mdistype(TFindex) <> "P" Then
                        ' For types other than "P", a bill number still equal to the form's
                        ' MyTransNo is replaced with a fresh one from GetNewBillNo, built from the
                        ' form's challan flag and series; a number the user changed is kept.
                        If newTranForm(TFindex).MyTransNo = newTranForm(TFindex).txtBillNo.Text Then
                            newTranForm(TFindex).MyTransNo = GetNewBillNo(mdistype(TFindex), newTranForm(TFindex).MeAsChallan, "no", newTranForm(TFindex).MySeries.Series)
                            newTranForm(TFindex).txtBillNo.Text = newTranForm(TFindex).MyTransNo
                        End If
                    End If
                    Me.Close()
                End If
            End If
        Else
            ' Works only when meLoadAs is exactly "NEW"; the F3 branch below is identical except
            ' that it needs "MODIFY".
            If e.KeyCode = Keys.F2 And (meLoadAs) = "NEW" Then
                Me.Enabled = False
                ' Incrementing dmIndex and IndexShadow first gives each new form a fresh slot in
                ' the shared arrays.
                dmIndex = dmIndex + 1  'THIS COMPANY FORM INDEX AND THIS CALLED IN MODULE AND FOR TRANSACTION FORM U SHOULD USE
                newDynamicMenuForm(dmIndex) = New WavesDynamicMenuForm
                newDynamicMenuForm(dmIndex).meLoadAs = "transaction"
                ' The menu form gets this form and DGV to hand control back to, and meLoadFor
                ' carries the current mode.
                newDynamicMenuForm(dmIndex).meLoadFrom = Me
                newDynamicMenuForm(dmIndex).meFocusTo = DGV
                newDynamicMenuForm(dmIndex).meLoadFor = meLoadAs
                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm
                newShadowForm(IndexShadow).Show()
                ' The shadow is shown first, then aligned to the menu form, before focus moves
                ' into the menu grid.
                newShadowForm(IndexShadow).ShadoAlign(newDynamicMenuForm(dmIndex))
                newDynamicMenuForm(dmIndex).DGV.Focus()
            Else
                If e.KeyCode = Keys.F3 And (meLoadAs) = "MODIFY" Then
                    Me.Enabled = False
                    dmIndex = dmIndex + 1  'THIS COMPANY FORM INDEX AND THIS CALLED IN MODULE AND FOR TRANSACTION FORM U SHOULD USE
                    newDynamicMenuForm(dmIndex) = New WavesDynamicMenuForm
                    newDynamicMenuForm(dmIndex).meLoadAs = "transaction"
                    newDynamicMenuForm(dmIndex).meLoadFrom = Me
                    newDynamicMenuForm(dmIndex).meFocusTo = DGV
                    newDynamicMenuForm(dmIndex).meLoadFor = meLoadAs
                    IndexShadow = IndexShadow + 1
                    newShadowForm(IndexShadow) = New ShadowForm
                    newShadowForm(IndexShadow).Show()
                    newShadowForm(IndexShadow).ShadoAlign(newDynamicMenuForm(dmIndex))
                    newDynamicMenuForm(dmIndex).DGV.Focus()
                End If
            End If
        End If
    End Sub
    Private Sub DGV_Enter(sender As Object, e As EventArgs) Handles DGV.Enter
        ' Any meLoadAs other than "NEW" shows the F3 hint.
        If meLoadAs = "NEW" Then
            MainMdi.ssCommand.Text = "F2-New"
        Else
            MainMdi.ssCommand.Text = "F3-Modify"
        End If
    End Sub

    Private Sub DGV_Leave(sender As Object, e As EventArgs) Handles DGV.Leave
        ' Clearing on leave keeps the hint only while the grid has focus.
        MainMdi.ssCommand.Text = ""
    End Sub
End Class
