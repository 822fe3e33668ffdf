' When power entry is required and the upper bounds the chosen power type needs are filled in,
' this disables the form, shows a wait overlay and sets up the shared OpticalMatirxForm. It passes
' the current grid row's bill name and code, the given rate and rate name, and the power ranges,
' then shows the matrix form, builds its grid and fills rates. Single-vision types use a
' cylinder-by-sphere layout; bi-focal, progressive, contact lens and blank types also carry an
' addition range and axis.
Partial Class RateListform
    Inherits System.Windows.Forms.Form

    Sub CreatePower(task As String, rate As Double, ratename As String)
        If txtPowerReq = "YES" Then
            ' Single-vision types need both the Cyl and Sph "to" fields non-empty, while the other
            ' four types need only the Add "to" field; for example, "BLANK" with an empty Add
            ' field skips everything.
            If (txtCylTo.Length > 0 And txtSphTo.Length > 0 And (txtPowerType = "SINGLE VISION" Or txtPowerType = "SINGLE VISION GLASS")) Or ((txtAddTo.Length > 0) And (txtPowerType = "BI-FOCAL" Or txtPowerType = "PROGRESSIVE" Or txtPowerType = "CONTACT LENSE" Or txtPowerType = "BLANK")) Then
                Me.Enabled = False
                ' Closing before showing resets any overlay already on screen, and it is then
                ' aligned over the please-wait form.
                WaitShadow.Close()
                WaitShadow.Show()
                WaitShadow.ShadoAlign(pleasewaitform)
                pleasewaitform.lblMsg1.Text = "Creating " & txtPowerType
                pleasewaitform.lblMsg2.Text = "into Grid"
                ' Repainting here lets the messages appear before the matrix build keeps the UI
                ' thread busy.
                pleasewaitform.Refresh()
                WaitShadow.Refresh()
                If txtPowerType = "SINGLE VISION" Or txtPowerType = "SINGLE VISION GLASS" Then
                    With OpticalMatirxForm
                        .meLoadFrom = Me
                        .meLoadAs = task
                        .meFocusTo = DGV
                        .myReportStyle = txtPowerType
                        .myPartyCode = ""
                        .lblHoriHead.Text = "Cyl."
                        .lblV1.Text = "Sph."
                        .lblV2.Text = ""
                        ' Val turns non-numeric text into 0, so "abc" gives a range bound of 0
                        ' while "-2.5" gives -2.5.
                        .horizS = Val(txtCylFrom)
                        .horizE = Val(txtCylTo)
                        .vertS = Val(txtSphFrom)
                        .vertE = Val(txtSphTo)
                        .myEye = txtEye
                        ' CurrentRow must be set, since its index selects the item name and code.
                        .myItemName = DGV.Item("billname", DGV.CurrentRow.Index).Value
                        .myItemRate = rate
                        .myItemRateName = ratename
                        .myItemCode = DGV.Item("code", DGV.CurrentRow.Index).Value
                        .Show()
                        .Matrix_SingleVision()
                        .FillRates()
                    End With
                ElseIf txtPowerType = "BI-FOCAL" Or txtPowerType = "PROGRESSIVE" Or txtPowerType = "CONTACT LENSE" Or txtPowerType = "BLANK" Then
                    With OpticalMatirxForm
                        .meLoadFrom = Me
                        .meLoadAs = task
                        .meFocusTo = DGV
                        .myPartyCode = ""
                        .lblHoriHead.Text = "Add."
                        .lblV1.Text = "Sph."
                        .lblV2.Text = "Cyl."
                        .addS = Val(txtAddFrom)
                        .addE = Val(txtAddTo)
                        .horizS = Val(txtCylFrom)
                        .horizE = Val(txtCylTo)
                        .vertS = Val(txtSphFrom)
                        .vertE = Val(txtSphTo)
                        ' Only the "from" axis value is passed, as a single axis.
                        .axis = Val(txtAxisFrom)
                        .myEye = txtEye
                        .myReportStyle = txtPowerType
                        .myItemName = DGV.Item("billname", DGV.CurrentRow.Index).Value
                        .myItemRate = rate
                        .myItemRateName = ratename
                        .myItemCode = DGV.Item("code", DGV.CurrentRow.Index).Value

                        .Show()
                        ' For BLANK the matrix is built first and then the Sph/Cyl labels set
                        ' above are replaced with Thick and Base.
                        If txtPowerType = "BLANK" Then
                            .Matrix_BLANK()
                            .lblV1.Text = "Thick"
                            .lblV2.Text = "Base"
                        Else
                            .Matrix_BiFocal()
                        End If
                        .FillRates()
                    End With
                End If

                ' Both wait windows close only after FillRates has returned.
                pleasewaitform.Close()
                WaitShadow.Close()
            End If

        End If
    End Sub


End Class
