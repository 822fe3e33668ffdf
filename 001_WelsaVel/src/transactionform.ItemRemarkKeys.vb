' Keyboard handling for the item-detail remark text boxes 1 to 7 on the transaction form. Enter
' moves focus down the chain of remark boxes. On an empty box, Space or character code 43 opens a
' remark pick list for that box's remN column from table "dis", and code 43 also limits the list
' to the current MyItemCode. Character code 42, handled only on the first box, opens the same
' item-filtered list with columns rem2 to rem8 added. Every lookup disables this form, takes the
' next slot in the shared newSelectionListForm and newShadowForm arrays by bumping sltIndex and
' IndexShadow, and moves focus to the list's grid.
Partial Class transactionform
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Remark 1 is the only box with three lookup keys: Space gives an unfiltered list, 43 gives
    ''' one filtered by MyItemCode, and 42 gives a filtered list that also fetches the other remark
    ''' columns.
    ''' </summary>
    Private Sub txtItemDetailRemark1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtItemDetailRemark1.KeyPress
        ' Asc gives the typed character's code. Keys.Enter (13) and Keys.Space (32) have the same
        ' values as the carriage-return and space character codes, so this enum comparison works
        ' on KeyChar. Any key not listed falls through with no effect and is typed normally.
        Select Case CShort(Asc(e.KeyChar))
            ' Enter only moves focus. Handled is left False, so the key still reaches the text
            ' box, where a single-line box adds nothing.
            Case Keys.Enter
                txtItemDetailRemark2.Focus()

            Case Keys.Space
                ' A lookup opens only when the box is empty after trimming. "   " trims to length
                ' 0 and opens the list; "a" does not, so the space is typed as usual.
                If txtItemDetailRemark1.Text.Trim.Length = 0 Then
                    ' The form stays disabled when this handler returns. Nothing here turns
                    ' Enabled back on.
                    Me.Enabled = False
                    ' The counter is raised before use, so each lookup gets a fresh slot. If
                    ' sltIndex is 0, this list is stored at newSelectionListForm(1). The counter
                    ' is never lowered in this file.
                    sltIndex = sltIndex + 1 'by incriment every time e change
                    newSelectionListForm(sltIndex) = New SelectionListTemproryForm
                    ' The pick list gets both this form's name and the form object, so it can find
                    ' its caller again.
                    newSelectionListForm(sltIndex).meLoadAs = Me.Name
                    newSelectionListForm(sltIndex).meLoadFrom = Me
                    ' Column rem1 of table "dis" matches this box. The other handlers pass rem2 to
                    ' rem7 in the same way.
                    newSelectionListForm(sltIndex).myFieldName = "rem1"
                    newSelectionListForm(sltIndex).myTableName = "dis"
                    newSelectionListForm(sltIndex).myGroupBy = "yes"
                    ' meFocusTo names this text box as the focus target, which pairs the list with
                    ' the box that opened it.
                    newSelectionListForm(sltIndex).meFocusTo = txtItemDetailRemark1
                    newSelectionListForm(sltIndex).lblTitle.Text = "SELECT REMARKS"
                    ' IndexShadow is a separate counter, so shadow slots and list slots may hold
                    ' different numbers.
                    IndexShadow = IndexShadow + 1
                    newShadowForm(IndexShadow) = New ShadowForm
                    ' The shadow form is shown before ShadoAlign is called with the pick list. The
                    ' pick list itself gets no Show call here.
                    newShadowForm(IndexShadow).Show()
                    newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
                    ' Focus goes to the list's grid, so arrow keys work there straight away.
                    newSelectionListForm(sltIndex).DGV.Focus()
                    ' Setting Handled stops the space from being typed into the box that opened
                    ' the list, so the box stays empty.
                    e.Handled = True
                End If
            ' Code 43 runs the same steps as Space and adds only the item filter.
            Case 43
                If txtItemDetailRemark1.Text.Trim.Length = 0 Then
                    Me.Enabled = False
                    sltIndex = sltIndex + 1 'by incriment every time e change
                    newSelectionListForm(sltIndex) = New SelectionListTemproryForm
                    newSelectionListForm(sltIndex).meLoadAs = Me.Name
                    newSelectionListForm(sltIndex).meLoadFrom = Me
                    newSelectionListForm(sltIndex).myFieldName = "rem1"
                    newSelectionListForm(sltIndex).myTableName = "dis"
                    newSelectionListForm(sltIndex).myGroupBy = "yes"
                    newSelectionListForm(sltIndex).meFocusTo = txtItemDetailRemark1
                    ' MyItemCode is joined to the text as is, with no quotes. If MyItemCode is
                    ' 105, this gives " AND code=105". The leading " AND" means the text is added
                    ' after some other condition.
                    newSelectionListForm(sltIndex).myWhereCondition = " AND code=" & MyItemCode
                    newSelectionListForm(sltIndex).lblTitle.Text = "SELECT REMARKS"
                    IndexShadow = IndexShadow + 1
                    newShadowForm(IndexShadow) = New ShadowForm
                    newShadowForm(IndexShadow).Show()
                    newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
                    newSelectionListForm(sltIndex).DGV.Focus()
                    e.Handled = True
                End If
            ' Code 42 is handled only by this first remark box. In boxes 2 to 7 it is typed as
            ' plain text.
            Case 42
                If txtItemDetailRemark1.Text.Trim.Length = 0 Then
                    Me.Enabled = False
                    sltIndex = sltIndex + 1 'by incriment every time e change
                    newSelectionListForm(sltIndex) = New SelectionListTemproryForm
                    newSelectionListForm(sltIndex).meLoadAs = Me.Name
                    newSelectionListForm(sltIndex).meLoadFrom = Me
                    newSelectionListForm(sltIndex).myFieldName = "rem1"
                    ' Seven more column names go in one comma-separated string, rem2 through rem8,
                    ' next to rem1 as the main field.
                    newSelectionListForm(sltIndex).myExtraFieldName = "rem2,rem3,rem4,rem5,rem6,rem7,rem8"
                    newSelectionListForm(sltIndex).myTableName = "dis"
                    newSelectionListForm(sltIndex).myGroupBy = "yes"
                    newSelectionListForm(sltIndex).meFocusTo = txtItemDetailRemark1
                    ' The filter matches the one used for code 43, so both list kinds show rows
                    ' for the same item.
                    newSelectionListForm(sltIndex).myWhereCondition = " AND code=" & MyItemCode
                    newSelectionListForm(sltIndex).lblTitle.Text = "SELECT REMARKS"
                    IndexShadow = IndexShadow + 1
                    newShadowForm(IndexShadow) = New ShadowForm
                    newShadowForm(IndexShadow).Show()
                    newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
                    newSelectionListForm(sltIndex).DGV.Focus()
                    e.Handled = True
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Remark 2 has only the Enter, Space and 43 branches. A typed 42 lands in the box as text.
    ''' </summary>
    Private Sub txtItemDetailRemark2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtItemDetailRemark2.KeyPress
        Select Case CShort(Asc(e.KeyChar))
            Case Keys.Enter
                ' Enter moves from box 2 to box 3, and each handler passes focus to the next
                ' number.
                txtItemDetailRemark3.Focus()

            Case Keys.Space
                ' Only an empty or all-blank box opens the list, so a space typed inside text such
                ' as "red box" stays part of the text.
                If txtItemDetailRemark2.Text.Trim.Length = 0 Then
                    Me.Enabled = False
                    sltIndex = sltIndex + 1 'by incriment every time e change
                    newSelectionListForm(sltIndex) = New SelectionListTemproryForm
                    newSelectionListForm(sltIndex).meLoadAs = Me.Name
                    newSelectionListForm(sltIndex).meLoadFrom = Me
                    ' rem2 matches this box's number. If that pairing breaks, the list reads
                    ' another remark column.
                    newSelectionListForm(sltIndex).myFieldName = "rem2"
                    newSelectionListForm(sltIndex).myTableName = "dis"
                    newSelectionListForm(sltIndex).myGroupBy = "yes"
                    newSelectionListForm(sltIndex).meFocusTo = txtItemDetailRemark2
                    newSelectionListForm(sltIndex).lblTitle.Text = "SELECT REMARKS"
                    IndexShadow = IndexShadow + 1
                    newShadowForm(IndexShadow) = New ShadowForm
                    newShadowForm(IndexShadow).Show()
                    newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
                    newSelectionListForm(sltIndex).DGV.Focus()
                    e.Handled = True
                End If
            Case 43
                If txtItemDetailRemark2.Text.Trim.Length = 0 Then
                    Me.Enabled = False
                    ' Every lookup, whether opened by Space or by 43, takes a new slot, so opening
                    ' three lists in a row uses three slots.
                    sltIndex = sltIndex + 1 'by incriment every time e change
                    newSelectionListForm(sltIndex) = New SelectionListTemproryForm
                    newSelectionListForm(sltIndex).meLoadAs = Me.Name
                    newSelectionListForm(sltIndex).meLoadFrom = Me
                    newSelectionListForm(sltIndex).myFieldName = "rem2"
                    newSelectionListForm(sltIndex).myTableName = "dis"
                    newSelectionListForm(sltIndex).myGroupBy = "yes"
                    newSelectionListForm(sltIndex).meFocusTo = txtItemDetailRemark2
                    ' This is the same item filter as in box 1: the list shows only remarks whose
                    ' code equals MyItemCode.
                    newSelectionListForm(sltIndex).myWhereCondition = " AND code=" & MyItemCode
                    newSelectionListForm(sltIndex).lblTitle.Text = "SELECT REMARKS"
                    IndexShadow = IndexShadow + 1
                    newShadowForm(IndexShadow) = New ShadowForm
                    newShadowForm(IndexShadow).Show()
                    newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
                    newSelectionListForm(sltIndex).DGV.Focus()
                    e.Handled = True
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Remark 3 repeats box 2's pattern with rem3 and txtItemDetailRemark3.
    ''' </summary>
    Private Sub txtItemDetailRemark3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtItemDetailRemark3.KeyPress
        Select Case CShort(Asc(e.KeyChar))
            Case Keys.Enter
                ' Enter goes on to box 4.
                txtItemDetailRemark4.Focus()

            Case Keys.Space
                If txtItemDetailRemark3.Text.Trim.Length = 0 Then
                    ' The form is turned off before the pick list is built, so keys typed during
                    ' setup do not reach these boxes.
                    Me.Enabled = False
                    sltIndex = sltIndex + 1 'by incriment every time e change
                    newSelectionListForm(sltIndex) = New SelectionListTemproryForm
                    newSelectionListForm(sltIndex).meLoadAs = Me.Name
                    newSelectionListForm(sltIndex).meLoadFrom = Me
                    newSelectionListForm(sltIndex).myFieldName = "rem3"
                    newSelectionListForm(sltIndex).myTableName = "dis"
                    newSelectionListForm(sltIndex).myGroupBy = "yes"
                    ' Focus target and field name must point to the same box. Here both are box 3
                    ' and rem3.
                    newSelectionListForm(sltIndex).meFocusTo = txtItemDetailRemark3
                    newSelectionListForm(sltIndex).lblTitle.Text = "SELECT REMARKS"
                    IndexShadow = IndexShadow + 1
                    newShadowForm(IndexShadow) = New ShadowForm
                    newShadowForm(IndexShadow).Show()
                    newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
                    newSelectionListForm(sltIndex).DGV.Focus()
                    ' Handled is set only inside the empty-box branch. With text present, the
                    ' space is typed.
                    e.Handled = True
                End If
            Case 43
                If txtItemDetailRemark3.Text.Trim.Length = 0 Then
                    Me.Enabled = False
                    sltIndex = sltIndex + 1 'by incriment every time e change
                    newSelectionListForm(sltIndex) = New SelectionListTemproryForm
                    newSelectionListForm(sltIndex).meLoadAs = Me.Name
                    newSelectionListForm(sltIndex).meLoadFrom = Me
                    newSelectionListForm(sltIndex).myFieldName = "rem3"
                    newSelectionListForm(sltIndex).myTableName = "dis"
                    newSelectionListForm(sltIndex).myGroupBy = "yes"
                    newSelectionListForm(sltIndex).meFocusTo = txtItemDetailRemark3
                    ' Code 43 adds the item filter for rem3 lookups.
                    newSelectionListForm(sltIndex).myWhereCondition = " AND code=" & MyItemCode
                    newSelectionListForm(sltIndex).lblTitle.Text = "SELECT REMARKS"
                    IndexShadow = IndexShadow + 1
                    newShadowForm(IndexShadow) = New ShadowForm
                    newShadowForm(IndexShadow).Show()
                    newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
                    newSelectionListForm(sltIndex).DGV.Focus()
                    e.Handled = True
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Remark 4 follows the same scheme with rem4.
    ''' </summary>
    Private Sub txtItemDetailRemark4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtItemDetailRemark4.KeyPress
        Select Case CShort(Asc(e.KeyChar))
            Case Keys.Enter
                ' Enter carries focus on to box 5.
                txtItemDetailRemark5.Focus()

            Case Keys.Space
                If txtItemDetailRemark4.Text.Trim.Length = 0 Then
                    Me.Enabled = False
                    ' sltIndex is shared by all these handlers, so lookups from different boxes
                    ' number their slots in one series.
                    sltIndex = sltIndex + 1 'by incriment every time e change
                    newSelectionListForm(sltIndex) = New SelectionListTemproryForm
                    newSelectionListForm(sltIndex).meLoadAs = Me.Name
                    newSelectionListForm(sltIndex).meLoadFrom = Me
                    ' The rem4 column is listed grouped ("yes"), the same as every other lookup in
                    ' this file.
                    newSelectionListForm(sltIndex).myFieldName = "rem4"
                    newSelectionListForm(sltIndex).myTableName = "dis"
                    newSelectionListForm(sltIndex).myGroupBy = "yes"
                    newSelectionListForm(sltIndex).meFocusTo = txtItemDetailRemark4
                    newSelectionListForm(sltIndex).lblTitle.Text = "SELECT REMARKS"
                    IndexShadow = IndexShadow + 1
                    ' A new ShadowForm is made for each lookup and kept in the next newShadowForm
                    ' slot.
                    newShadowForm(IndexShadow) = New ShadowForm
                    newShadowForm(IndexShadow).Show()
                    newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
                    newSelectionListForm(sltIndex).DGV.Focus()
                    e.Handled = True
                End If
            Case 43
                If txtItemDetailRemark4.Text.Trim.Length = 0 Then
                    Me.Enabled = False
                    sltIndex = sltIndex + 1 'by incriment every time e change
                    newSelectionListForm(sltIndex) = New SelectionListTemproryForm
                    newSelectionListForm(sltIndex).meLoadAs = Me.Name
                    newSelectionListForm(sltIndex).meLoadFrom = Me
                    newSelectionListForm(sltIndex).myFieldName = "rem4"
                    newSelectionListForm(sltIndex).myTableName = "dis"
                    newSelectionListForm(sltIndex).myGroupBy = "yes"
                    newSelectionListForm(sltIndex).meFocusTo = txtItemDetailRemark4
                    ' The item-code filter string is rebuilt from MyItemCode at each key press, so
                    ' a change to MyItemCode shows in the next list.
                    newSelectionListForm(sltIndex).myWhereCondition = " AND code=" & MyItemCode
                    newSelectionListForm(sltIndex).lblTitle.Text = "SELECT REMARKS"
                    IndexShadow = IndexShadow + 1
                    newShadowForm(IndexShadow) = New ShadowForm
                    newShadowForm(IndexShadow).Show()
                    newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
                    newSelectionListForm(sltIndex).DGV.Focus()
                    e.Handled = True
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Remark 5 handles Enter, Space and code 43 for rem5.
    ''' </summary>
    Private Sub txtItemDetailRemark5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtItemDetailRemark5.KeyPress
        Select Case CShort(Asc(e.KeyChar))
            Case Keys.Enter
                ' Enter moves on to box 6.
                txtItemDetailRemark6.Focus()

            Case Keys.Space
                ' The trimmed length is checked again, so a box holding only spaces counts as
                ' empty.
                If txtItemDetailRemark5.Text.Trim.Length = 0 Then
                    Me.Enabled = False
                    sltIndex = sltIndex + 1 'by incriment every time e change
                    newSelectionListForm(sltIndex) = New SelectionListTemproryForm
                    newSelectionListForm(sltIndex).meLoadAs = Me.Name
                    newSelectionListForm(sltIndex).meLoadFrom = Me
                    ' rem5 pairs with txtItemDetailRemark5 through meFocusTo a few lines below.
                    newSelectionListForm(sltIndex).myFieldName = "rem5"
                    newSelectionListForm(sltIndex).myTableName = "dis"
                    newSelectionListForm(sltIndex).myGroupBy = "yes"
                    newSelectionListForm(sltIndex).meFocusTo = txtItemDetailRemark5
                    newSelectionListForm(sltIndex).lblTitle.Text = "SELECT REMARKS"
                    IndexShadow = IndexShadow + 1
                    newShadowForm(IndexShadow) = New ShadowForm
                    newShadowForm(IndexShadow).Show()
                    newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
                    ' After the list and its shadow are set up, focus goes to the list's grid.
                    newSelectionListForm(sltIndex).DGV.Focus()
                    e.Handled = True
                End If
            Case 43
                If txtItemDetailRemark5.Text.Trim.Length = 0 Then
                    Me.Enabled = False
                    sltIndex = sltIndex + 1 'by incriment every time e change
                    newSelectionListForm(sltIndex) = New SelectionListTemproryForm
                    newSelectionListForm(sltIndex).meLoadAs = Me.Name
                    newSelectionListForm(sltIndex).meLoadFrom = Me
                    newSelectionListForm(sltIndex).myFieldName = "rem5"
                    newSelectionListForm(sltIndex).myTableName = "dis"
                    newSelectionListForm(sltIndex).myGroupBy = "yes"
                    newSelectionListForm(sltIndex).meFocusTo = txtItemDetailRemark5
                    ' Only code 43 narrows rem5 choices to the current item. Space lists all
                    ' values.
                    newSelectionListForm(sltIndex).myWhereCondition = " AND code=" & MyItemCode
                    newSelectionListForm(sltIndex).lblTitle.Text = "SELECT REMARKS"
                    IndexShadow = IndexShadow + 1
                    newShadowForm(IndexShadow) = New ShadowForm
                    newShadowForm(IndexShadow).Show()
                    newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
                    newSelectionListForm(sltIndex).DGV.Focus()
                    e.Handled = True
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Remark 6 repeats the pattern with rem6.
    ''' </summary>
    Private Sub txtItemDetailRemark6_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtItemDetailRemark6.KeyPress
        Select Case CShort(Asc(e.KeyChar))
            Case Keys.Enter
                ' Enter moves on to box 7.
                txtItemDetailRemark7.Focus()

            Case Keys.Space
                If txtItemDetailRemark6.Text.Trim.Length = 0 Then
                    ' This form stays disabled after the handler ends. Re-enabling is left to
                    ' other code.
                    Me.Enabled = False
                    sltIndex = sltIndex + 1 'by incriment every time e change
                    newSelectionListForm(sltIndex) = New SelectionListTemproryForm
                    newSelectionListForm(sltIndex).meLoadAs = Me.Name
                    newSelectionListForm(sltIndex).meLoadFrom = Me
                    ' rem6 is the column listed for this box.
                    newSelectionListForm(sltIndex).myFieldName = "rem6"
                    newSelectionListForm(sltIndex).myTableName = "dis"
                    newSelectionListForm(sltIndex).myGroupBy = "yes"
                    newSelectionListForm(sltIndex).meFocusTo = txtItemDetailRemark6
                    newSelectionListForm(sltIndex).lblTitle.Text = "SELECT REMARKS"
                    IndexShadow = IndexShadow + 1
                    newShadowForm(IndexShadow) = New ShadowForm
                    newShadowForm(IndexShadow).Show()
                    newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
                    newSelectionListForm(sltIndex).DGV.Focus()
                    ' Handled stops the space from going into the empty box.
                    e.Handled = True
                End If
            Case 43
                If txtItemDetailRemark6.Text.Trim.Length = 0 Then
                    Me.Enabled = False
                    sltIndex = sltIndex + 1 'by incriment every time e change
                    newSelectionListForm(sltIndex) = New SelectionListTemproryForm
                    newSelectionListForm(sltIndex).meLoadAs = Me.Name
                    newSelectionListForm(sltIndex).meLoadFrom = Me
                    newSelectionListForm(sltIndex).myFieldName = "rem6"
                    newSelectionListForm(sltIndex).myTableName = "dis"
                    newSelectionListForm(sltIndex).myGroupBy = "yes"
                    newSelectionListForm(sltIndex).meFocusTo = txtItemDetailRemark6
                    ' The item filter is appended the same way as in the other code-43 branches.
                    newSelectionListForm(sltIndex).myWhereCondition = " AND code=" & MyItemCode
                    newSelectionListForm(sltIndex).lblTitle.Text = "SELECT REMARKS"
                    IndexShadow = IndexShadow + 1
                    newShadowForm(IndexShadow) = New ShadowForm
                    newShadowForm(IndexShadow).Show()
                    newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
                    newSelectionListForm(sltIndex).DGV.Focus()
                    e.Handled = True
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Remark 7 is the last handler here and covers Enter, Space and code 43 for rem7.
    ''' </summary>
    Private Sub txtItemDetailRemark7_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtItemDetailRemark7.KeyPress
        Select Case CShort(Asc(e.KeyChar))
            Case Keys.Enter
                ' Enter from box 7 moves focus to txtItemDetailRemark8.
                txtItemDetailRemark8.Focus()

            Case Keys.Space
                If txtItemDetailRemark7.Text.Trim.Length = 0 Then
                    Me.Enabled = False
                    ' Each lookup raises the shared slot counter once, for example from 6 to 7.
                    sltIndex = sltIndex + 1 'by incriment every time e change
                    newSelectionListForm(sltIndex) = New SelectionListTemproryForm
                    newSelectionListForm(sltIndex).meLoadAs = Me.Name
                    newSelectionListForm(sltIndex).meLoadFrom = Me
                    ' rem7 matches this box's number.
                    newSelectionListForm(sltIndex).myFieldName = "rem7"
                    newSelectionListForm(sltIndex).myTableName = "dis"
                    newSelectionListForm(sltIndex).myGroupBy = "yes"
                    newSelectionListForm(sltIndex).meFocusTo = txtItemDetailRemark7
                    newSelectionListForm(sltIndex).lblTitle.Text = "SELECT REMARKS"
                    IndexShadow = IndexShadow + 1
                    newShadowForm(IndexShadow) = New ShadowForm
                    newShadowForm(IndexShadow).Show()
                    newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
                    newSelectionListForm(sltIndex).DGV.Focus()
                    ' Handled is set only once the list is open.
                    e.Handled = True
                End If
            Case 43
                If txtItemDetailRemark7.Text.Trim.Length = 0 Then
                    Me.Enabled = False
                    sltIndex = sltIndex + 1 'by incriment every time e change
                    newSelectionListForm(sltIndex) = New SelectionListTemproryForm
                    newSelectionListForm(sltIndex).meLoadAs = Me.Name
                    newSelectionListForm(sltIndex).meLoadFrom = Me
                    newSelectionListForm(sltIndex).myFieldName = "rem7"
                    newSelectionListForm(sltIndex).myTableName = "dis"
                    newSelectionListForm(sltIndex).myGroupBy = "yes"
                    newSelectionListForm(sltIndex).meFocusTo = txtItemDetailRemark7
                    ' Code 43 limits rem7 choices to rows whose code equals MyItemCode.
                    newSelectionListForm(sltIndex).myWhereCondition = " AND code=" & MyItemCode
                    newSelectionListForm(sltIndex).lblTitle.Text = "SELECT REMARKS"
                    IndexShadow = IndexShadow + 1
                    newShadowForm(IndexShadow) = New ShadowForm
                    newShadowForm(IndexShadow).Show()
                    newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
                    newSelectionListForm(sltIndex).DGV.Focus()
                    e.Handled = True
                End If
        End Select
    End Sub

End Class
