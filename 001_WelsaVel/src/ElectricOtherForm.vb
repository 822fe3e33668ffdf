''' <summary>
''' Each handler here moves data between the form's controls and the shared elt* variables, which
''' hold one record in flat text form.
''' </summary>
Public Class ElectricOtherForm
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' The form opens as a child of MainMdi, and mainform is shown along with it.
        Me.MdiParent = MainMdi
        mainform.Show()
        ' Add any initialization after the InitializeComponent() call.
    End Sub
    ''' <summary>
    ''' Closing the form, including through Escape, copies every control into the elt* variables.
    ''' Load_Details reads these same encodings back. Radio and check states become "Yes"/"No" text.
    ''' </summary>
    Private Sub ElectricOtherForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        eltSerNo = txtSerial.Text
        eltSerDate = txtSerialDate.Text
        eltType = txtType.Text
        eltModel = txtModel.Text
        eltHP = txtHP.Text
        eltStage = txtStage.Text
        eltSlNo = txtSLno.Text
        eltInvNo = txtInvNo.Text
        eltInvDate = txtInvDate.Text
        eltDealer = txtDealer.Text
        eltPlace = txtPlace.Text
        eltWarnt = IIf(rdbWarYes.Checked, "Yes", "No")
        ' The nested IIf gives "MO" for motor only, "PO" for pump only, and "PS" when neither of
        ' those is checked.
        eltMotOnly = IIf(rdbMotOnly.Checked, "MO", IIf(rdbPumpOnly.Checked, "PO", "PS"))
        eltFault = txtFault.Text
        eltSupVolt = txtSupVolt.Text
        eltRunVolt = txtRunVolt.Text
        eltCurAmp = txtCurAmp.Text
        eltDropVolt = txtDropVolt.Text
        eltRemark = txtRemark.Text
        eltTpt = txtTransport.Text
        eltLrno = txtLRNo.Text
        eltLrDate = txtLrDate.Text
        eltCopy = IIf(chkBillCopy.Checked, "Yes", "No")
        eltCoupen = IIf(chkWarCoupen.Checked, "Yes", "No")
        eltPad = IIf(chkPad.Checked, "Yes", "No")

    End Sub


    Private Sub ElectricOtherForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Call align()
    End Sub
    Public Sub align()
        ' The size is fixed, so the centring below always works from 1000 by 500.
        Me.Width = 1000
        Me.Height = 500
        ' The "/" operator gives a Double, which is rounded when assigned to the Integer property.
        ' For example, a mainwidth of 1400 gives (1400 - 1000) / 2 = 200, and a mainwidth of 1001
        ' gives 0.5, which rounds to 0.
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight - Me.Height) / 2
    End Sub
    ''' <summary>
    ''' One handler serves all twenty text boxes, so the focused box is shown in white on dark blue.
    ''' The sender is late-bound, so it only works for controls that have BackColor and ForeColor.
    ''' </summary>
    Private Sub txtAll_Enter(sender As Object, e As EventArgs) Handles txtSerial.Enter, txtSerialDate.Enter, txtType.Enter, _
        txtModel.Enter, txtHP.Enter, txtStage.Enter, txtSLno.Enter, txtInvNo.Enter, txtInvDate.Enter, txtDealer.Enter, txtPlace.Enter, txtSupVolt.Enter, _
        txtRunVolt.Enter, txtCurAmp.Enter, txtDropVolt.Enter, txtTransport.Enter, txtRemark.Enter, txtFault.Enter, txtLrDate.Enter, txtLRNo.Enter
        sender.BackColor = System.Drawing.Color.DarkBlue
        sender.ForeColor = System.Drawing.Color.White
    End Sub
    Private Sub txtAll_Leave(sender As Object, e As EventArgs) Handles txtSerial.Leave, txtSerialDate.Leave, txtType.Leave, _
        txtModel.Leave, txtHP.Leave, txtStage.Leave, txtSLno.Leave, txtInvNo.Leave, txtInvDate.Leave, txtDealer.Leave, txtPlace.Leave, txtSupVolt.Leave, _
        txtRunVolt.Leave, txtCurAmp.Leave, txtDropVolt.Leave, txtTransport.Leave, txtRemark.Leave, txtFault.Leave, txtLrDate.Leave, txtLRNo.Leave
        ' This restores the normal black-on-white look that the Enter handler changed.
        sender.BackColor = System.Drawing.Color.White
        sender.ForeColor = System.Drawing.Color.Black
    End Sub
    Private Sub txtAll_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtSerial.KeyPress, txtSerialDate.KeyPress, txtType.KeyPress, _
        txtModel.KeyPress, txtHP.KeyPress, txtStage.KeyPress, txtSLno.KeyPress, txtInvNo.KeyPress, txtInvDate.KeyPress, txtDealer.KeyPress, txtPlace.KeyPress, txtSupVolt.KeyPress, _
        txtRunVolt.KeyPress, txtCurAmp.KeyPress, txtDropVolt.KeyPress, txtTransport.KeyPress, txtRemark.KeyPress, txtFault.KeyPress, txtLrDate.KeyPress, txtLRNo.KeyPress
        ' Character 27 is Escape. Close raises FormClosed first, so the fields are saved before
        ' the transaction form is re-enabled and its grid gets focus.
        If Asc(e.KeyChar) = 27 Then
            Me.Close()
            ' ShadowForm is closed together with this form, and newTranForm(TFindex) gets back the
            ' input that it lost while this form was open.
            ShadowForm.Close()
            newTranForm(TFindex).Enabled = True
            newTranForm(TFindex).DGV.Focus()
        End If
    End Sub

    Private Sub txtSerial_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSerial.KeyDown
        ' Only the serial box moves on when Enter is pressed; the other boxes have no such handler
        ' here.
        If e.KeyCode = Keys.Enter Then
            txtSerialDate.Focus()
        End If
    End Sub

    ''' <summary>
    ''' This fills the elt* variables from the first mdis row that matches, then pushes them into
    ''' the controls. Use it after construction, because the controls must already exist.
    ''' </summary>
    Public Sub Load_Details(ByVal voucher As Double, entry As String)
        Dim str As String
        Dim con As New OleDb.OleDbConnection
        con.ConnectionString = connectionString
        con.Open()
        ' OleDb binds "?" markers by position, not by name. The AddWithValue calls below must
        ' therefore stay in the order vcn, then voucher.
        str = "select * from  mdis where vcn=? and voucher=?"
        Dim da As New OleDb.OleDbDataAdapter(str, con)
        ' A Nothing entry is sent as an empty string, so it matches rows whose vcn is empty rather
        ' than null.
        da.SelectCommand.Parameters.AddWithValue("@vcn", If(entry, ""))
        da.SelectCommand.Parameters.AddWithValue("@voucher", voucher)
        Dim ds As New DataSet
        ' Fill and Open run before the error trap is set up, so a connection or query failure
        ' still raises an exception to the caller.
        da.Fill(ds, "mdis")
        con.Close()
        ' From here on, errors are skipped; a null column loads as an empty field.
        On Error Resume Next
        ' If no row matches, the elt* variables keep whatever they held before, for example from
        ' the last close of this form. Those old values are then shown.
        If ds.Tables("mdis").Rows.Count > 0 Then
            With ds.Tables("mdis").Rows(0)
                eltSerNo = If(IsDBNull(!eltSerNo), "", !eltSerNo)
                eltSerDate = If(IsDBNull(!eltSerDate), "", !eltSerDate)
                eltType = If(IsDBNull(!eltType), "", !eltType)
                eltModel = If(IsDBNull(!eltModel), "", !eltModel)
                eltHP = If(IsDBNull(!eltHP), "", !eltHP)
                eltStage = If(IsDBNull(!eltStage), "", !eltStage)
                eltSlNo = If(IsDBNull(!eltSlNo), "", !eltSlNo)
                eltInvNo = If(IsDBNull(!eltInvNo), "", !eltInvNo)
                eltInvDate = If(IsDBNull(!eltInvDate), "", !eltInvDate)
                eltDealer = If(IsDBNull(!eltDealer), "", !eltDealer)
                eltPlace = If(IsDBNull(!eltPlace), "", !eltPlace)
                eltWarnt = If(IsDBNull(!eltWarnt), "", !eltWarnt)
                eltMotOnly = If(IsDBNull(!eltMotOnly), "", !eltMotOnly)
                eltFault = If(IsDBNull(!eltFault), "", !eltFault)
                eltSupVolt = If(IsDBNull(!eltSupVolt), "", !eltSupVolt)
                eltRunVolt = If(IsDBNull(!eltRunVolt), "", !eltRunVolt)
                eltCurAmp = If(IsDBNull(!eltCurAmp), "", !eltCurAmp)
                eltDropVolt = If(IsDBNull(!eltDropVolt), "", !eltDropVolt)
                eltRemark = If(IsDBNull(!eltRemark), "", !eltRemark)
                eltTpt = If(IsDBNull(!eltTpt), "", !eltTpt)
                eltLrno = If(IsDBNull(!eltLrno), "", !eltLrno)
                eltLrDate = If(IsDBNull(!eltLrDate), "", !eltLrDate)
                eltCopy = If(IsDBNull(!eltCopy), "", !eltCopy)
                eltCoupen = If(IsDBNull(!eltCoupen), "", !eltCoupen)
                eltPad = If(IsDBNull(!eltPad), "", !eltPad)

            End With
        End If
        txtSerial.Text = eltSerNo
        txtSerialDate.Text = eltSerDate
        txtType.Text = eltType
        txtModel.Text = eltModel
        txtHP.Text = eltHP
        txtStage.Text = eltStage
        txtSLno.Text = eltSlNo
        txtInvNo.Text = eltInvNo
        txtInvDate.Text = eltInvDate
        txtDealer.Text = eltDealer
        txtPlace.Text = eltPlace
        ' Any value other than "Yes", including an empty string from a null column, selects the No
        ' option.
        If eltWarnt = "Yes" Then
            rdbWarYes.Checked = True
        Else
            rdbWarNo.Checked = True
        End If
        ' This reverses the encoding used at close: "MO" and "PO" pick their own options, and
        ' anything else, including an empty string, falls back to the pump set option.
        If eltMotOnly = "MO" Then
            rdbMotOnly.Checked = True
        ElseIf eltMotOnly = "PO" Then
            rdbPumpOnly.Checked = True
        Else
            rdbPumpSet.Checked = True
        End If
        txtFault.Text = eltFault
        txtSupVolt.Text = eltSupVolt
        txtRunVolt.Text = eltRunVolt
        txtCurAmp.Text = eltCurAmp
        txtDropVolt.Text = eltDropVolt
        txtRemark.Text = eltRemark
        txtTransport.Text = eltTpt
        txtLRNo.Text = eltLrno
        txtLrDate.Text = eltLrDate
        ' Each check box is set explicitly in both branches, so a box ticked earlier is cleared
        ' when the stored value is not "Yes".
        If eltCopy = "Yes" Then
            chkBillCopy.Checked = True
        Else
            chkBillCopy.Checked = False
        End If
        If eltCoupen = "Yes" Then
            chkWarCoupen.Checked = True
        Else
            chkWarCoupen.Checked = False
        End If
        If eltPad = "Yes" Then
            chkPad.Checked = True
        Else
            chkPad.Checked = False
        End If
    End Sub
End Class
