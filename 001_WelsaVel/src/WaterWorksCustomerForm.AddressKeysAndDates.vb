' Handles keyboard and validation events for the address, date and query text boxes on a customer
' entry form. Pressing Space in an empty address or query box opens a selection list for that box
' instead of typing a space. To do this, the handler disables this form, fills the next slot of
' the selection-list array with a picker set up for one column, shows a shadow form in the next
' slot of the shadow array aligned to that picker, and moves focus to the picker's grid. The two
' counters, sltIndex and IndexShadow, each go up by one for every opened picker, so each opening
' uses fresh slots in both arrays. The date boxes are cleared when focus leaves them if their text
' does not parse as a date.
Partial Public Class WaterWorksCustomerForm
    Inherits System.Windows.Forms.Form

    Private Sub txtTehSil_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
               Handles txtTehsil.KeyPress
        ' Keys.Space has the value 32, the same character code Asc returns for a typed space, so
        ' this test matches only the space character.
        If Asc(e.KeyChar) = Keys.Space Then
            ' The picker opens only for an empty or whitespace-only box; once text is present,
            ' Space passes through and is typed normally, so multi-word entries still work.
            If txtTehsil.Text.Trim.Length = 0 Then
                ' Disabling the whole form keeps keyboard and mouse input away from it while the
                ' picker is in use; nothing in this handler enables it again.
                Me.Enabled = False
                ' The counter goes up before the slot is filled, so the new picker sits at the
                ' increased index; each press uses one more slot, and the array must be large
                ' enough for every picker opened this way.
                sltIndex = sltIndex + 1
                ' A new picker instance is created on every press, replacing whatever object the
                ' slot held before.
                newSelectionListForm(sltIndex) = New SelectionListTemproryForm()
                ' The caller's name and reference are handed to the picker so it can tell which
                ' form opened it and reach back to it.
                newSelectionListForm(sltIndex).meLoadAs = Me.Name
                newSelectionListForm(sltIndex).meLoadFrom = Me
                ' Field, table and grouping flag tell the picker which column of waterBills to
                ' list, here tehsil, with grouping switched on.
                newSelectionListForm(sltIndex).myFieldName = "tehsil"
                newSelectionListForm(sltIndex).myTableName = "waterBills"
                newSelectionListForm(sltIndex).myGroupBy = "yes"
                ' The picker receives this text box as its focus target, the control it is meant
                ' to return to.
                newSelectionListForm(sltIndex).meFocusTo = txtTehsil
                newSelectionListForm(sltIndex).lblTitle.Text = "SELECT TEHSIL"

                ' The shadow form has its own counter and array, which advance in step with
                ' sltIndex in every handler here.
                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm()
                newShadowForm(IndexShadow).Show()
                ' The shadow is shown first and then aligned against the picker, so it takes its
                ' position from the picker just configured.
                newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))

                ' Focus goes to the picker's grid so that following keystrokes act on the list
                ' rather than on this form.
                newSelectionListForm(sltIndex).DGV.Focus()
                ' Marking the event handled keeps the space character out of the empty box.
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same picker flow as the tehsil box, but bound to the htehsil column, so the second address
    ''' block gets its own list.
    ''' </summary>
    Private Sub txtHTehsil_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
               Handles txtHTehsil.KeyPress
        If Asc(e.KeyChar) = Keys.Space Then
            If txtHTehsil.Text.Trim.Length = 0 Then
                Me.Enabled = False
                sltIndex = sltIndex + 1
                newSelectionListForm(sltIndex) = New SelectionListTemproryForm()
                newSelectionListForm(sltIndex).meLoadAs = Me.Name
                newSelectionListForm(sltIndex).meLoadFrom = Me
                newSelectionListForm(sltIndex).myFieldName = "htehsil"
                newSelectionListForm(sltIndex).myTableName = "waterBills"
                newSelectionListForm(sltIndex).myGroupBy = "yes"
                newSelectionListForm(sltIndex).meFocusTo = txtHTehsil
                newSelectionListForm(sltIndex).lblTitle.Text = "SELECT TEHSIL"

                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm()
                newShadowForm(IndexShadow).Show()
                newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))

                newSelectionListForm(sltIndex).DGV.Focus()
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow for the city box; its list draws on the city column while its title asks for a
    ''' district.
    ''' </summary>
    Private Sub txtCity_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
               Handles txtCity.KeyPress
        If Asc(e.KeyChar) = Keys.Space Then
            If txtCity.Text.Trim.Length = 0 Then
                Me.Enabled = False
                sltIndex = sltIndex + 1
                newSelectionListForm(sltIndex) = New SelectionListTemproryForm()
                newSelectionListForm(sltIndex).meLoadAs = Me.Name
                newSelectionListForm(sltIndex).meLoadFrom = Me
                newSelectionListForm(sltIndex).myFieldName = "city"
                newSelectionListForm(sltIndex).myTableName = "waterBills"
                newSelectionListForm(sltIndex).myGroupBy = "yes"
                newSelectionListForm(sltIndex).meFocusTo = txtCity
                newSelectionListForm(sltIndex).lblTitle.Text = "SELECT DISTRICT"

                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm()
                newShadowForm(IndexShadow).Show()
                newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))

                newSelectionListForm(sltIndex).DGV.Focus()
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the city handler for the second address block, using the hcity column and the same
    ''' district title.
    ''' </summary>
    Private Sub txtHCity_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
               Handles txtHCity.KeyPress
        If Asc(e.KeyChar) = Keys.Space Then
            If txtHCity.Text.Trim.Length = 0 Then
                Me.Enabled = False
                sltIndex = sltIndex + 1
                newSelectionListForm(sltIndex) = New SelectionListTemproryForm()
                newSelectionListForm(sltIndex).meLoadAs = Me.Name
                newSelectionListForm(sltIndex).meLoadFrom = Me
                newSelectionListForm(sltIndex).myFieldName = "hcity"
                newSelectionListForm(sltIndex).myTableName = "waterBills"
                newSelectionListForm(sltIndex).myGroupBy = "yes"
                newSelectionListForm(sltIndex).meFocusTo = txtHCity
                newSelectionListForm(sltIndex).lblTitle.Text = "SELECT DISTRICT"

                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm()
                newShadowForm(IndexShadow).Show()
                newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))

                newSelectionListForm(sltIndex).DGV.Focus()
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow for the state box, listing the state column.
    ''' </summary>
    Private Sub txtState_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
               Handles txtState.KeyPress
        If Asc(e.KeyChar) = Keys.Space Then
            If txtState.Text.Trim.Length = 0 Then
                Me.Enabled = False
                sltIndex = sltIndex + 1
                newSelectionListForm(sltIndex) = New SelectionListTemproryForm()
                newSelectionListForm(sltIndex).meLoadAs = Me.Name
                newSelectionListForm(sltIndex).meLoadFrom = Me
                newSelectionListForm(sltIndex).myFieldName = "state"
                newSelectionListForm(sltIndex).myTableName = "waterBills"
                newSelectionListForm(sltIndex).myGroupBy = "yes"
                newSelectionListForm(sltIndex).meFocusTo = txtState
                newSelectionListForm(sltIndex).lblTitle.Text = "SELECT STATE"

                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm()
                newShadowForm(IndexShadow).Show()
                newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))

                newSelectionListForm(sltIndex).DGV.Focus()
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Second-block state box, listing the hstate column.
    ''' </summary>
    Private Sub txtHState_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
               Handles txtHState.KeyPress
        If Asc(e.KeyChar) = Keys.Space Then
            If txtHState.Text.Trim.Length = 0 Then
                Me.Enabled = False
                sltIndex = sltIndex + 1
                newSelectionListForm(sltIndex) = New SelectionListTemproryForm()
                newSelectionListForm(sltIndex).meLoadAs = Me.Name
                newSelectionListForm(sltIndex).meLoadFrom = Me
                newSelectionListForm(sltIndex).myFieldName = "hstate"
                newSelectionListForm(sltIndex).myTableName = "waterBills"
                newSelectionListForm(sltIndex).myGroupBy = "yes"
                newSelectionListForm(sltIndex).meFocusTo = txtHState
                newSelectionListForm(sltIndex).lblTitle.Text = "SELECT STATE"

                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm()
                newShadowForm(IndexShadow).Show()
                newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))

                newSelectionListForm(sltIndex).DGV.Focus()
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow for the country box, listing the country column.
    ''' </summary>
    Private Sub txtCountry_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
        Handles txtCountry.KeyPress
        If Asc(e.KeyChar) = Keys.Space Then
            If txtCountry.Text.Trim.Length = 0 Then
                Me.Enabled = False
                sltIndex = sltIndex + 1
                newSelectionListForm(sltIndex) = New SelectionListTemproryForm()
                newSelectionListForm(sltIndex).meLoadAs = Me.Name
                newSelectionListForm(sltIndex).meLoadFrom = Me
                newSelectionListForm(sltIndex).myFieldName = "country"
                newSelectionListForm(sltIndex).myTableName = "waterBills"
                newSelectionListForm(sltIndex).myGroupBy = "yes"
                newSelectionListForm(sltIndex).meFocusTo = txtCountry
                newSelectionListForm(sltIndex).lblTitle.Text = "SELECT COUNTRY"

                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm()
                newShadowForm(IndexShadow).Show()
                newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))

                newSelectionListForm(sltIndex).DGV.Focus()
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Second-block country box, listing the hcountry column.
    ''' </summary>
    Private Sub txtHCountry_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
                Handles txtHCountry.KeyPress
        If Asc(e.KeyChar) = Keys.Space Then
            If txtHCountry.Text.Trim.Length = 0 Then
                Me.Enabled = False
                sltIndex = sltIndex + 1
                newSelectionListForm(sltIndex) = New SelectionListTemproryForm()
                newSelectionListForm(sltIndex).meLoadAs = Me.Name
                newSelectionListForm(sltIndex).meLoadFrom = Me
                newSelectionListForm(sltIndex).myFieldName = "hcountry"
                newSelectionListForm(sltIndex).myTableName = "waterBills"
                newSelectionListForm(sltIndex).myGroupBy = "yes"
                newSelectionListForm(sltIndex).meFocusTo = txtHCountry
                newSelectionListForm(sltIndex).lblTitle.Text = "SELECT COUNTRY"

                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm()
                newShadowForm(IndexShadow).Show()
                newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))

                newSelectionListForm(sltIndex).DGV.Focus()
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' IsDate accepts any text that can be converted to a date under the current culture, so the
    ''' accepted formats and day or month order depend on system settings.
    ''' </summary>
    Private Sub txtDOB_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
                Handles txtDOB.Validating
        ' Bad text is wiped rather than rejected: e.Cancel is never set, so focus always leaves
        ' the box, and an unparseable date ends up as an empty field instead of blocking the user.
        If Not IsDate(txtDOB.Text) Then
            txtDOB.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Same clear-on-invalid rule for txtAnnDate; an empty box also fails IsDate and simply stays
    ''' empty.
    ''' </summary>
    Private Sub txtAnnDate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
                Handles txtAnnDate.Validating
        If Not IsDate(txtAnnDate.Text) Then
            txtAnnDate.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Same clear-on-invalid rule for txtDateAdd.
    ''' </summary>
    Private Sub txtDateAdd_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
                Handles txtDateAdd.Validating
        If Not IsDate(txtDateAdd.Text) Then
            txtDateAdd.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Same picker flow for the first query box, listing the dsc column of waterBills; the column
    ''' name differs from the box name, so renaming one does not carry over to the other.
    ''' </summary>
    Private Sub txtQuery1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
            Handles txtQuery1.KeyPress
        If Asc(e.KeyChar) = Keys.Space Then
            If txtQuery1.Text.Trim.Length = 0 Then
                Me.Enabled = False
                sltIndex = sltIndex + 1
                newSelectionListForm(sltIndex) = New SelectionListTemproryForm()
                newSelectionListForm(sltIndex).meLoadAs = Me.Name
                newSelectionListForm(sltIndex).meLoadFrom = Me
                newSelectionListForm(sltIndex).myFieldName = "dsc"
                newSelectionListForm(sltIndex).myTableName = "waterBills"
                newSelectionListForm(sltIndex).myGroupBy = "yes"
                newSelectionListForm(sltIndex).meFocusTo = txtQuery1
                ' The title is the only text telling the user which box the list will fill, since
                ' the query box's column name gives no hint.
                newSelectionListForm(sltIndex).lblTitle.Text = "SELECT QUERY1"

                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm()
                newShadowForm(IndexShadow).Show()
                newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))

                newSelectionListForm(sltIndex).DGV.Focus()
                e.Handled = True
            End If
        End If
    End Sub

End Class
