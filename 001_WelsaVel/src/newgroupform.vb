''' <summary>
''' A form that adds, edits and deletes item groups stored as sgcode='GROUP' rows of the supportall
''' table, with rate percentages and GST fields. The caller sets meLoadAs, and for edits also the
''' my* fields and LoadGroup_Edit, before showing it. Key handlers move focus field by field and
''' open the group and HSN/SAC pick lists. Pressing Enter on the last field asks to save, which runs
''' groupadd or groupupdate. Add and update write the same row into every company database matched
''' in CompDT, while delete and the item status change touch only the current connectionString.
''' After each write, dataTable_SupportAll reloads the cached table.
''' </summary>
Friend Class newgroupform
    ''' <summary>
    ''' Only compared with Keys.F3 when saving, where it forces the update path, and reset to 0 when
    ''' the form closes.
    ''' </summary>
    Public lastKeyCode As Integer
    ''' <summary>
    ''' Mode string: "add" and "addfromlist" insert, "edit" updates. Load also sets a title for
    ''' "del", and the Escape handler checks "delete".
    ''' </summary>
    Public meLoadAs As String
    ''' <summary>
    ''' Handed back to ItemGroupListForm.loadFor when this form returns to the group list, so the
    ''' list reopens in the mode it had.
    ''' </summary>
    Public loadListAs As String
    ''' <summary>
    ''' myGroupCode is the supportall code used as the key by update, delete and the item status
    ''' change; groupadd sets it to the newly assigned code.
    ''' </summary>
    Public myGroupCode, mySubGroupCode As String
    ''' <summary>
    ''' Shown in txtGroupCode when editing; saves write Val(txtGroupCode.Text) to box_b, not this
    ''' field.
    ''' </summary>
    Public myGCode As Double
    Public myGroupContinue, myGroupName As String
    Public myMainGroupCode As String
    Public myMainGroupName As String
    ''' <summary>
    ''' Continue status loaded for an edit; UPdate_Stauts compares it with txtCont to decide whether
    ''' item statuses need changing.
    ''' </summary>
    Public oldStatus As String
    ''' <summary>
    ''' Saved to the disc2d column and used as the nid key when looking up the HSN/SAC code in
    ''' hsnDt.
    ''' </summary>
    Public myHsnCode As String
    Public myGSTpercent As Double

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        ' Runs once per instance: the form becomes an MDI child of MainMdi and the main form is
        ' shown behind it.
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub newgroupform_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Only plain "add" calls unloadframe; "addfromlist" is opened from the group list and
        ' leaves that frame alone. FormClosed calls loadframe only for "add", which mirrors this.
        If meLoadAs = "add" Or meLoadAs = "addfromlist" Then
            lblTitle.Text = "GROUP ADD"
            If meLoadAs = "add" Then
                unloadframe()
            End If
         
        ElseIf meLoadAs = "edit" Then
            lblTitle.Text = "GROUP MODIFY"

        ElseIf meLoadAs = "del" Then

            lblTitle.Text = "GROUP DELETE"
        End If
        ' Runs for every mode, so an edit must call LoadGroup_Edit after Load, or the reset here
        ' would clear the loaded values.
        alignlabeltextbox()
    End Sub
    ''' <summary>
    ''' Sizes and centres the form and resets the inputs to the defaults for a new group. It runs
    ''' again after each add so the next group can be typed straight away.
    ''' </summary>
    Sub alignlabeltextbox()
        Me.Width = 865

        ' The rate-percentage frame shows only when Setting.GenRates is "C". The form is 410 high
        ' with it and 265 without it.
        If Setting.GenRates = "C" Then
            Frame1.Visible = True
            Me.Height = 410
        Else
            Frame1.Visible = False
            Me.Height = 265
        End If

        ' Centres within mainwidth by mainheight2. For example, a mainwidth of 1265 gives Left =
        ' (1265 - 865) / 2 = 200.
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight2 - Me.Height) / 2

        txtGroupName.Text = ""


        txtRateBase.Text = "Purchase Rate"
        txtRateBase.ReadOnly = True
        txtMain.ReadOnly = True
        txtMain.Text = "Yes"
        txtUnderGroup.Text = ""

        ' Maps the setting code to its display text: ES gives Exclusive S/R, IS gives Inclusive
        ' S/R, EM gives Exclusive MRP, and any other value, including empty, gives Inclusive MRP.
        txtGstSalInEx.Text = IIf(Setting.SalInEx = "ES", "Exclusive S/R", IIf(Setting.SalInEx = "IS", "Inclusive S/R", IIf(Setting.SalInEx = "EM", "Exclusive MRP", "Inclusive MRP")))

        txtGstPurInEx.Text = IIf(Setting.PurInEx = "ES", "Exclusive S/R", IIf(Setting.PurInEx = "IS", "Inclusive S/R", IIf(Setting.PurInEx = "EM", "Exclusive MRP", "Inclusive MRP")))

        ' With VAT alongside GST, TxtVatGST sits at the same Top as txtGstType, and the Enter
        ' handlers on txtMain and txtUnderGroup send focus to it first.
        If Setting.VatWithGST = "Y" Then
            Label61.Text = "TAX Type  :"
            TxtVatGST.Visible = True
            TxtVatGST.Top = txtGstType.Top
        Else
            TxtVatGST.Visible = False

        End If

        txtIGSt.Text = "0.000"
        txtSgst.Text = "0.000"
        txtCgst.Text = "0.000"

    End Sub
    ''' <summary>
    ''' Inserts a new group. It picks the next code from the highest existing GROUP code, or from
    ''' the slipno counter, then inserts the same row into each company database that CompDT
    ''' matches, and reloads the cache.
    ''' </summary>
    Sub groupadd()
        anychangeindata = "Yes"
        ' Default code when no GROUP rows exist yet.
        Dim anyID As String = "2"

        Dim strsql As String = String.Empty
        If DataFrom = "server" Then
            ' The server query has no TOP 1, but it sorts descending and only Rows(0) is read, so
            ' it still yields the highest numeric code.
            strsql = "SELECT code FROM supportall WHERE sgcode='GROUP' ORDER BY cast(code as int) DESC"
        Else
            strsql = "SELECT TOP 1 code FROM supportall WHERE sgcode='GROUP' ORDER BY val(code) DESC"
        End If
        Dim sp_connection As OleDb.OleDbConnection
        Dim sp_DataAdapter As OleDb.OleDbDataAdapter
        Dim sp_DataReader As OleDb.OleDbDataReader
        Dim sp_DataSet As DataSet

        sp_connection = New OleDb.OleDbConnection
        sp_connection.ConnectionString = connectionString
        sp_connection.Open()

        sp_DataAdapter = New OleDb.OleDbDataAdapter(strsql, sp_connection)
        sp_DataSet = New DataSet
        sp_DataAdapter.Fill(sp_DataSet, "supt_Table")

        If sp_DataSet.Tables(0).Rows.Count > 0 Then
            anyID = sp_DataSet.Tables("supt_Table").Rows(0).Item("code").ToString
            ' Val turns the text into a number and the sum goes back into the String, so a highest
            ' code of "57" gives "58".
            anyID = Val(anyID) + 1
        End If

        Try
            ' The slipno row with srno=1 may hold a pending group counter. Above 200 it wins over
            ' the computed code, so grp 250 gives code 251. In every case where a row is found,
            ' the counter is reset to "0".
            strsql = "select grp from slipno where srno=1 and grp<>'0' "
            sp_DataAdapter = New OleDb.OleDbDataAdapter(strsql, sp_connection)
            sp_DataSet = New DataSet
            sp_DataAdapter.Fill(sp_DataSet, "slipno")

            If sp_DataSet.Tables("slipno").Rows.Count > 0 Then
                If Val(sp_DataSet.Tables("slipno").Rows(0).Item("grp") & String.Empty) > 200 Then
                    anyID = Val(sp_DataSet.Tables("slipno").Rows(0).Item("grp") & String.Empty) + 1
                    Dim cmd As New OleDb.OleDbCommand
                    cmd.Connection = sp_connection
                    cmd.CommandText = "update slipno set grp=? where srno=1 "
                    cmd.Parameters.AddWithValue("@a", "0")
                    cmd.ExecuteNonQuery()
                Else
                    Dim cmd As New OleDb.OleDbCommand
                    cmd.Connection = sp_connection
                    cmd.CommandText = "update slipno set grp=? where srno=1 "
                    cmd.Parameters.AddWithValue("@a", "0")
                    cmd.ExecuteNonQuery()
                End If

            End If
        Catch ex As Exception

        End Try


        ' With no parent group selected, the parent code and name are blanked so that no stale
        ' values from an earlier edit get saved.
        If txtUnderGroup.Text = "" Then
            myMainGroupCode = ""
            myMainGroupName = ""
        End If
        If itemSubGroupName = Nothing Then
            itemSubGroupName = ""
        End If

        ' A main group has no parent, so scode and tname are stored empty whatever was picked
        ' before.
        If txtMain.Text = "Yes" Then
            myMainGroupCode = ""
            itemSubGroupName = ""

        End If
        myGroupCode = anyID

        ' This connection was only for choosing the code; each company database gets its own
        ' connection in the loop below.
        sp_connection.Close()
        Dim sp_Command As New OleDb.OleDbCommand
        Dim filtergroup As String = String.Empty
        ' A shared database selects companies by financial year range, otherwise by company id.
        ' Both filters keep only rows whose type is 'ZZZZZYYYY'.
        If commonDatabase Then
            filtergroup = "compfrom='" & Format(financialyearfrom, "dd-MM-yyyy") & "' and compto='" & Format(financialyearto, "dd-MM-yyyy") & "' AND type='ZZZZZYYYY'"
        Else
            filtergroup = "id='" & compid & "' and type='ZZZZZYYYY'"
        End If

        For Each dr As DataRow In CompDT.Select(filtergroup)
            Dim connectionString1 As String = String.Empty
            If DataFrom = "server" Then
                ' Retargets the connection string by swapping the current company id for the row's
                ' id, and Replace with count 1 changes only the first match. For example, compid 3
                ' and row id 5 turn "hms_3" into "hms_5". The local form uses "hms-".
                connectionString1 = Replace(connectionString, "hms_" & compid, "hms_" & dr("id"), 1)
            Else
                connectionString1 = Replace(connectionString, "hms-" & compid, "hms-" & dr("id"), 1)
            End If

            sp_connection = New OleDb.OleDbConnection
            sp_connection.ConnectionString = connectionString1
            sp_connection.Open()

            sp_Command = New OleDb.OleDbCommand
            sp_Command.Connection = sp_connection
            ' OleDb binds ? markers by position, not by name. The AddWithValue calls below must
            ' therefore keep exactly the order of this column list.
            sp_Command.CommandText = "Insert Into Supportall(code,tgcode,sname,parnam,box_b,sgcode,scode,tname,onbases,aper,bper,cper,dper,eper,fper,gper,hper,iper,[type],ceby,cedt,cmby,cmdt,edt,syncs,misc1,misc2,misc3,misc4,misc5,disc1o,disc2o,tax,disc2d) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"

            sp_Command.Parameters.AddWithValue("@code", Trim(anyID))
            sp_Command.Parameters.AddWithValue("@tgcode", Trim(txtCont.Text))
            sp_Command.Parameters.AddWithValue("@sname", Trim(txtGroupName.Text))
            sp_Command.Parameters.AddWithValue("@parnam", Trim(txtGroupName.Text))
            sp_Command.Parameters.AddWithValue("@box_b", Val(txtGroupCode.Text))
            sp_Command.Parameters.AddWithValue("@sgcode", "GROUP")

            sp_Command.Parameters.AddWithValue("@scode", myMainGroupCode)
            sp_Command.Parameters.AddWithValue("@tname", itemSubGroupName)

            sp_Command.Parameters.AddWithValue("@onbases", txtRateBase.Text)
            sp_Command.Parameters.AddWithValue("@aper", Val(txtARate.Text))
            sp_Command.Parameters.AddWithValue("@bper", Val(txtBRate.Text))
            sp_Command.Parameters.AddWithValue("@cper", Val(txtCRate.Text))
            sp_Command.Parameters.AddWithValue("@dper", Val(txtDRate.Text))
            sp_Command.Parameters.AddWithValue("@eper", Val(txtERate.Text))
            sp_Command.Parameters.AddWithValue("@fper", Val(txtFRate.Text))
            sp_Command.Parameters.AddWithValue("@gper", Val(txtGRate.Text))
            sp_Command.Parameters.AddWithValue("@hper", Val(txtHRate.Text))
            sp_Command.Parameters.AddWithValue("@iper", Val(txtIRate.Text))
            ' type is "Y" for a main group and "N" for one under a parent group.
            sp_Command.Parameters.AddWithValue("@type", IIf((txtMain.Text = "Yes"), "Y", "N"))

            ' Creator name and timestamp are stored through EncryptData; the modifier fields start
            ' as encrypted empty strings.
            sp_Command.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
            sp_Command.Parameters.AddWithValue("@cedt", EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
            sp_Command.Parameters.AddWithValue("@cmby", EncryptDecrypt.EncryptData(""))
            sp_Command.Parameters.AddWithValue("@cmdt", EncryptDecrypt.EncryptData(""))
            sp_Command.Parameters.AddWithValue("@edt", Now.Date)


            ' syncs is reset to "N" on every insert and update.
            sp_Command.Parameters.AddWithValue("@syncs", "N")
            sp_Command.Parameters.AddWithValue("@misc1", TxtVatGST.Text)
            sp_Command.Parameters.AddWithValue("@misc2", txtGstType.Text)
            sp_Command.Parameters.AddWithValue("@misc3", txtGstSalInEx.Text)
            sp_Command.Parameters.AddWithValue("@misc4", txtGstPurInEx.Text)
            sp_Command.Parameters.AddWithValue("@misc5", txtItemType.Text)
            sp_Command.Parameters.AddWithValue("@disc10", Val(txtSgst.Text))
            sp_Command.Parameters.AddWithValue("@disc2o", Val(txtCgst.Text))
            sp_Command.Parameters.AddWithValue("@tax", Val(txtIGSt.Text))
            sp_Command.Parameters.AddWithValue("@disc2d", myHsnCode)

            ' Finally closes the connection even when the insert throws. The exception still
            ' propagates, and the remaining companies are skipped.
            Try
                sp_Command.ExecuteNonQuery()
            Finally
                sp_connection.Close()
            End Try
        Next

        ' Clears the form for the next entry, then reloads dtSupportAll so pick lists and
        ' LoadGroup_Edit see the new group.
        alignlabeltextbox()
        dataTable_SupportAll()
   

    End Sub
    ''' <summary>
    ''' Updates the GROUP row whose code is myGroupCode in every company database that CompDT
    ''' matches. The creation fields ceby, cedt and edt are left untouched.
    ''' </summary>
    Sub groupupdate()
        anychangeindata = "Yes"
        If txtUnderGroup.Text = "" Then
            myMainGroupCode = ""
            myMainGroupName = ""
        End If
        If itemSubGroupName = Nothing Then
            itemSubGroupName = ""

        End If
        ' A main group keeps no parent, so both parent fields are blanked before binding.
        If txtMain.Text = "Yes" Then
            myMainGroupCode = ""
            myMainGroupName = ""
        End If

        Dim connection As New OleDb.OleDbConnection
        Dim sp_Command As New OleDb.OleDbCommand


        Dim filtergroup As String = String.Empty
        ' Same company selection and connection retargeting as groupadd, so the group stays
        ' identical across those databases.
        If commonDatabase Then
            filtergroup = "compfrom='" & Format(financialyearfrom, "dd-MM-yyyy") & "' and compto='" & Format(financialyearto, "dd-MM-yyyy") & "' AND type='ZZZZZYYYY'"
        Else
            filtergroup = "id='" & compid & "' and type='ZZZZZYYYY'"
        End If

        For Each dr As DataRow In CompDT.Select(filtergroup)
            Dim connectionString1 As String = String.Empty
            If DataFrom = "server" Then
                connectionString1 = Replace(connectionString, "hms_" & compid, "hms_" & dr("id"), 1)
            Else
                connectionString1 = Replace(connectionString, "hms-" & compid, "hms-" & dr("id"), 1)
            End If

            connection = New OleDb.OleDbConnection
            connection.ConnectionString = connectionString1

            connection.Open()
            sp_Command = New OleDb.OleDbCommand
            sp_Command.Connection = connection
            sp_Command.CommandText = "update Supportall set tgcode=?,sname=?,parnam=?,box_b=?,sgcode=?,scode=?,tname=?,onbases=?,aper=?,bper=?,cper=?,dper=?,eper=?,fper=?,gper=?,hper=?,iper=?,[type]=?,cmby=?,cmdt=?,syncs=?,misc1=?,misc2=?,misc3=?,misc4=?,misc5=?,disc1o=?,disc2o=?,tax=?,disc2d=? where sgcode='GROUP' and code=? "
            sp_Command.Parameters.AddWithValue("@tgcode", Trim(txtCont.Text))
            sp_Command.Parameters.AddWithValue("@sname", Trim(txtGroupName.Text))
            sp_Command.Parameters.AddWithValue("@parnam", Trim(txtGroupName.Text))
            sp_Command.Parameters.AddWithValue("@box_b", Val(txtGroupCode.Text))
            sp_Command.Parameters.AddWithValue("@sgcode", "GROUP")
            sp_Command.Parameters.AddWithValue("@scode", myMainGroupCode)
            ' Here tname takes myMainGroupName, while groupadd stores itemSubGroupName in the same
            ' column.
            sp_Command.Parameters.AddWithValue("@tname", myMainGroupName)

            sp_Command.Parameters.AddWithValue("@onbases", txtRateBase.Text)

            sp_Command.Parameters.AddWithValue("@aper", Val(txtARate.Text))
            sp_Command.Parameters.AddWithValue("@bper", Val(txtBRate.Text))
            sp_Command.Parameters.AddWithValue("@cper", Val(txtCRate.Text))
            sp_Command.Parameters.AddWithValue("@dper", Val(txtDRate.Text))
            sp_Command.Parameters.AddWithValue("@eper", Val(txtERate.Text))
            sp_Command.Parameters.AddWithValue("@fper", Val(txtFRate.Text))
            sp_Command.Parameters.AddWithValue("@gper", Val(txtGRate.Text))
            sp_Command.Parameters.AddWithValue("@hper", Val(txtHRate.Text))
            sp_Command.Parameters.AddWithValue("@iper", Val(txtIRate.Text))
            sp_Command.Parameters.AddWithValue("@type", IIf((txtMain.Text = "Yes"), "Y", "N"))

            sp_Command.Parameters.AddWithValue("@cmby", EncryptDecrypt.EncryptData(currentuserNAME))
            sp_Command.Parameters.AddWithValue("@cmdt", EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
            sp_Command.Parameters.AddWithValue("@syncs", "N")
            sp_Command.Parameters.AddWithValue("@misc1", TxtVatGST.Text)
            sp_Command.Parameters.AddWithValue("@misc2", txtGstType.Text)
            sp_Command.Parameters.AddWithValue("@misc3", txtGstSalInEx.Text)
            sp_Command.Parameters.AddWithValue("@misc4", txtGstPurInEx.Text)
            sp_Command.Parameters.AddWithValue("@misc5", txtItemType.Text)
            sp_Command.Parameters.AddWithValue("@disc10", Val(txtSgst.Text))
            sp_Command.Parameters.AddWithValue("@disc2o", Val(txtCgst.Text))
            sp_Command.Parameters.AddWithValue("@tax", Val(txtIGSt.Text))
            sp_Command.Parameters.AddWithValue("@disc2d", myHsnCode)
            ' The code parameter comes last because its ? is the final marker, in the WHERE
            ' clause. If(…, "") turns a Nothing code into an empty string, which matches no
            ' ordinary group row.
            sp_Command.Parameters.AddWithValue("@code", If(myGroupCode, ""))
            ' No Try here: a failure in one database stops the loop and leaves that connection
            ' open.
            sp_Command.ExecuteNonQuery()
            connection.Close()
        Next

    
        alignlabeltextbox()
        dataTable_SupportAll()
    End Sub
    ''' <summary>
    ''' Deletes the GROUP row for myGroupCode from the current database only; On Error Resume Next
    ''' carries on past any failing step.
    ''' </summary>
    Sub groupdelete()
        On Error Resume Next
        anychangeindata = "Yes"
        Dim connection2 As OleDb.OleDbConnection

        connection2 = New OleDb.OleDbConnection
        connection2.ConnectionString = connectionString

        connection2.Open()
        Dim sql2 As String
        sql2 = "delete from supportall where sgcode='GROUP' and code=?"


        Dim command2 As New OleDb.OleDbCommand(sql2, connection2)
        ' Trim makes a code carrying stray spaces still match the stored one.
        command2.Parameters.AddWithValue("@code", Trim(myGroupCode))

        command2.ExecuteNonQuery()

        connection2.Close()
        ' Reload the cache so the deleted group vanishes from lists.
        dataTable_SupportAll()
    End Sub


    Private Sub newgroupform_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        If meLoadAs = "add" Then
            ' Undoes the unloadframe call made in Load for "add", and clears the checkgroupadd
            ' flag.
            loadframe()
            checkgroupadd = False

        End If

        lastKeyCode = 0
    End Sub
    ''' <summary>
    ''' Highlights whichever handled text box gets focus; the Leave handler restores white with blue
    ''' text.
    ''' </summary>
    Private Sub txtAll_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGroupName.Enter, txtCont.Enter, txtGroupCode.Enter, txtMain.Enter, txtUnderGroup.Enter, _
        txtARate.Enter, txtBRate.Enter, txtCRate.Enter, txtDRate.Enter, txtERate.Enter, txtFRate.Enter, _
txtGRate.Enter, txtHRate.Enter, txtIRate.Enter, txtRateBase.Enter, txtGstType.Enter, txtIGSt.Enter, _
txtSgst.Enter, txtCgst.Enter, txtGstSalInEx.Enter, txtGstPurInEx.Enter, txtItemType.Enter, txtHSNSAC.Enter

        sender.BackColor = Color.DarkGreen
        sender.ForeColor = Color.White
    End Sub
    Private Sub txtAll_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGroupName.Leave, txtCont.Leave, txtGroupCode.Leave, txtMain.Leave, txtUnderGroup.Leave, _
        txtARate.Leave, txtBRate.Leave, txtCRate.Leave, txtDRate.Leave, txtERate.Leave, txtFRate.Leave, _
 txtGRate.Leave, txtHRate.Leave, txtIRate.Leave, txtRateBase.Leave, txtGstType.Leave, txtIGSt.Leave, _
 txtSgst.Leave, txtCgst.Leave, txtGstSalInEx.Leave, txtGstPurInEx.Leave, txtItemType.Leave, txtHSNSAC.Leave

        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub

    ''' <summary>
    ''' Despite its name, this handles KeyDown for every input: Escape leaves the form and Up moves
    ''' to the previous field.
    ''' </summary>
    Private Sub AllText_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGroupName.KeyDown, txtCont.KeyDown, txtGroupCode.KeyDown, txtMain.KeyDown, txtUnderGroup.KeyDown, _
        txtARate.KeyDown, txtBRate.KeyDown, txtCRate.KeyDown, txtDRate.KeyDown, txtERate.KeyDown, txtFRate.KeyDown, _
 txtGRate.KeyDown, txtHRate.KeyDown, txtIRate.KeyDown, txtRateBase.KeyDown, txtGstType.KeyDown, txtIGSt.KeyDown, _
 txtSgst.KeyDown, txtCgst.KeyDown, txtGstSalInEx.KeyDown, txtGstPurInEx.KeyDown, txtItemType.KeyDown, txtHSNSAC.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Escape Then
            ' In list-driven modes Escape closes the form, rebuilds the shadow overlay and reopens
            ' ItemGroupListForm in loadListAs mode with focus on its grid.
            If meLoadAs = "edit" Or meLoadAs = "delete" Or meLoadAs = "addfromlist" Then
                Me.Close()
                ShadowForm3.Close()
                ShadowForm2.Close()
                ShadowForm2.Show()
                ItemGroupListForm.loadFor = loadListAs
                ShadowForm2.ShadoAlign(ItemGroupListForm)
                ItemGroupListForm.DGV.Focus()
              

            ElseIf meLoadAs = "add" Then
                Me.Close()
                ' In "add" mode the form was opened from the main form, so that form is re-enabled
                ' and focus goes to its first button.
                mainform.Enabled = True
                mainform.Buttons.Button0.Focus()

            End If

        ElseIf e.KeyCode = Keys.Up Then
            ' Shift+Tab moves focus to the previous control in tab order.
            SendKeys.Send("+{Tab}")
        End If

    End Sub

    ''' <summary>
    ''' The continue field is driven by ChangeTextForAll with the choices "YES,NO". UPdate_Stauts
    ''' later compares the final text with oldStatus.
    ''' </summary>
    Private Sub txtCont_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCont.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ChangeTextForAll(Me, KeyAscii, txtCont, "YES,NO")
        If KeyAscii = 13 Then
            txtGroupName.Focus()

        End If

    End Sub

    Private Sub txtGroupName_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtGroupName.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Enter advances only when a name has been typed, so an empty name cannot be skipped past.
        If KeyAscii = 13 AndAlso txtGroupName.Text <> "" Then
            txtGroupCode.Focus()
          
        End If

        ' Writing KeyAscii back and setting Handled when it is 0 is the pattern that suppresses a
        ' zeroed key. The same lines recur in the handlers below.
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtGroupCode_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtGroupCode.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' The check is on the group name, not on the code, so an empty code can be passed.
        If KeyAscii = 13 AndAlso txtGroupName.Text <> "" Then
            txtMain.Focus()

        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub


    Private Sub txtMain_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtMain.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' The choices are "Yes" for a main group and "Under" for a group with a parent.
        ChangeTextForAll(Me, KeyAscii, txtMain, "Yes,Under")
        If KeyAscii = 13 Then
            If txtMain.Text = "Yes" Then
                If TxtVatGST.Visible Then
                    TxtVatGST.Focus()
                Else
                    txtGstType.Focus()
                End If

            Else

                ' With "Under" and no parent chosen yet, this form is disabled and the group list
                ' opens in "maingroup" mode to pick one.
                If txtUnderGroup.Text.Trim.Length = 0 Then
                    Me.Enabled = False
                    ShadowForm2.Close()
                    ShadowForm2.Show()
                    ItemGroupListForm.loadFor = "maingroup"
                    ShadowForm2.ShadoAlign(ItemGroupListForm)
                    ItemGroupListForm.DGV.Focus()
                Else
                    txtUnderGroup.Focus()
                End If
 
            End If
        End If
      
    End Sub

    Private Sub txtUnderGroup_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtUnderGroup.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            ' Enter moves on only once a parent is filled in or the group is a main group;
            ' otherwise the parent picker opens.
            If txtUnderGroup.Text.Trim.Length > 0 Or txtMain.Text = "Yes" Then
                If TxtVatGST.Visible Then
                    TxtVatGST.Focus()
                Else
                    txtGstType.Focus()
                End If

            Else
                Me.Enabled = False
                ShadowForm2.Close()
                ShadowForm2.Show()
                ItemGroupListForm.loadFor = "maingroup"
                ShadowForm2.ShadoAlign(ItemGroupListForm)
                ItemGroupListForm.DGV.Focus()
            End If
        ElseIf KeyAscii <> 27 Then
            Me.Enabled = False
            ShadowForm2.Close()
            ShadowForm2.Show()
            ItemGroupListForm.loadFor = "maingroup"
            ShadowForm2.ShadoAlign(ItemGroupListForm)
            ItemGroupListForm.DGV.Focus()

        End If

    End Sub
    Private Sub Text10_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtRateBase.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            txtARate.Focus()

        End If
        ' This runs after the Enter check, so Enter has already moved focus to txtARate before the
        ' text is cycled.
        ChangeTextForAll(Me, KeyAscii, txtRateBase, "Purchase Rate,M.R.P.")
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' The rate fields txtARate to txtIRate form an Enter chain; the last one, txtIRate, triggers
    ''' the save prompt.
    ''' </summary>
    Private Sub Text11_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtARate.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            txtBRate.Focus()

        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub Text2_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtBRate.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            txtCRate.Focus()

        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub Text3_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCRate.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            txtDRate.Focus()

        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub Text4_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDRate.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            txtERate.Focus()

        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub Text5_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtERate.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            txtFRate.Focus()

        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub Text6_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtFRate.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            txtGRate.Focus()

        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub Text7_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtGRate.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            txtHRate.Focus()

        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub Text8_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtHRate.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            txtIRate.Focus()

        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub Text9_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtIRate.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            ' This save path is reached from txtIRate only when the rate frame is shown (GenRates
            ' "C"); otherwise txtHSNSAC asks instead.
            reply = MsgBox("Save Group", MsgBoxStyle.YesNo)
            If reply = CStr(vbYes) Then
                If meLoadAs = "add" Or meLoadAs = "addfromlist" Then
                    groupadd()

                    ' groupadd already ran alignlabeltextbox, so this second reset changes nothing
                    ' more before focus returns to the name for the next group.
                    alignlabeltextbox()
                    txtGroupName.Focus()

                ElseIf meLoadAs = "edit" Or lastKeyCode = Keys.F3 Then
                    groupupdate()
                    ' Must run before Me.Close because it reads txtCont and compares it with
                    ' oldStatus.
                    UPdate_Stauts()
                    Me.Close()
                    ShadowForm3.Close()
                    ShadowForm2.Close()
                    ShadowForm2.Show()
                    ItemGroupListForm.loadFor = loadListAs
                    ShadowForm2.ShadoAlign(ItemGroupListForm)
                    ItemGroupListForm.Enabled = True
                    ItemGroupListForm.DGV.Focus()
             
                End If
            Else
                txtGroupName.Focus()

            End If

        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Cycles a rate-base box: space toggles between "Purchase Rate" and "M.R.P. " (with a trailing
    ''' space), p or P sets "Purchase Rate", and m or M sets "M.R.P.".
    ''' </summary>
    Sub PurchaseMrp(ByRef KeyAscii As Short, ByRef textbox As TextBox)
        If KeyAscii = 32 Then
            If textbox.Text = "Purchase Rate" Then
                textbox.Text = "M.R.P. "
            Else
                textbox.Text = "Purchase Rate"
            End If
            KeyAscii = 0
        End If

        If KeyAscii = 112 Or KeyAscii = 80 Then
            textbox.Text = "Purchase Rate"
        ElseIf KeyAscii = 109 Or KeyAscii = 77 Then
            textbox.Text = "M.R.P."

        ElseIf Not KeyAscii = 102 Or Not KeyAscii = 70 Or Not KeyAscii = 109 Or Not KeyAscii = 77 Then
            If KeyAscii = 13 Or KeyAscii = 27 Or KeyAscii = 8 Then
            Else
                KeyAscii = 0
            End If
        End If
    End Sub
    ''' <summary>
    ''' Fills the form from the my* fields and the rate globals, then from the cached supportall
    ''' row, for an edit. It must run after Load, whose reset would otherwise clear it.
    ''' </summary>
    Sub LoadGroup_Edit()

        ' A missing or empty stored status shows as "YES", and oldStatus starts the same, so no
        ' status change is detected unless the user edits it.
        If myGroupContinue IsNot Nothing AndAlso myGroupContinue.Length > 0 Then
            txtCont.Text = myGroupContinue
            oldStatus = myGroupContinue
        Else
            txtCont.Text = "YES"
            oldStatus = "YES"
        End If

        txtGroupName.Text = myGroupName

        txtGroupCode.Text = myGCode

        ' An empty parent name means a main group, so for example a parent of "  " shows "Yes"
        ' with an empty under-group box.
        txtMain.Text = IIf(Trim(myMainGroupName) = "", "Yes", "Under")
        txtUnderGroup.Text = IIf(Trim(myMainGroupName) = "", "", Trim(myMainGroupName))
        If genrate_onbase.Length > 0 Then
            txtRateBase.Text = Trim(genrate_onbase)
        Else
            txtRateBase.Text = "Purchase Rate"
        End If

        ' Each rate is shown with two decimals, so 5 shows as "5.00".
        txtARate.Text = Format(aper, "0.00")
        txtBRate.Text = Format(bper, "0.00")
        txtCRate.Text = Format(cper, "0.00")
        txtDRate.Text = Format(dper, "0.00")
        txtERate.Text = Format(eper, "0.00")
        txtFRate.Text = Format(fper, "0.00")
        txtGRate.Text = Format(gper, "0.00")
        txtHRate.Text = Format(hper, "0.00")
        txtIRate.Text = Format(iper, "0.00")

        For Each dR As DataRow In dtSupportAll.Select("code='" & myGroupCode & "' and sgcode='GROUP'", "")

            ' GST fields are overwritten only when misc2 (the tax type) is stored, so rows without
            ' GST data keep the defaults from alignlabeltextbox.
            If Trim(dR("misc2") & String.Empty).Length > 0 Then

                TxtVatGST.Text = dR("misc1")
                txtGstType.Text = dR("misc2")
                txtGstSalInEx.Text = dR("misc3")
                txtGstPurInEx.Text = dR("misc4")
                txtItemType.Text = dR("misc5")

                txtIGSt.Text = Format(Val(dR("tax")), "0.000")
                txtSgst.Text = Format(Val(dR("disc1o")), "0.000")
                txtCgst.Text = Format(Val(dR("disc2o")), "0.000")

                ' Val turns the stored HSN id into a number; an empty disc2d yields 0, giving the
                ' filter "nid=0".
                myHsnCode = Val(dR("disc2d"))
                For Each dr2 As DataRow In hsnDt.Select("nid=" & myHsnCode)
                    txtHSNSAC.Text = dr2("code")
                Next

            End If
        Next

    End Sub
    ''' <summary>
    ''' Asks whether items should follow a changed continue status. If yes, it sets the status of
    ''' every item with this group code in the current database, then reloads the items cache.
    ''' </summary>
    Sub UPdate_Stauts()
        If Trim(oldStatus) <> Trim(txtCont.Text) Then

            reply = MsgBox("Want to Change Status of Items belongs to this Group", MsgBoxStyle.YesNo)
            If reply = vbYes Then

                Dim connection2 As OleDb.OleDbConnection
                Dim command As OleDb.OleDbCommand

                connection2 = New OleDb.OleDbConnection
                connection2.ConnectionString = connectionString

                connection2.Open()

                command = New OleDb.OleDbCommand
                command = New OleDb.OleDbCommand
                command.Connection = connection2
                command.CommandText = "update items set status=? where gcode=? "

                ' The form holds "YES" or "NO", while items store "Yes" or "No". Any other text
                ' adds no first parameter, leaving the code as the only bound value.
                If txtCont.Text = "YES" Then
                    command.Parameters.AddWithValue("@a", "Yes")
                ElseIf txtCont.Text = "NO" Then
                    command.Parameters.AddWithValue("@a", "No")
                End If
                command.Parameters.AddWithValue("@gcode", If(myGroupCode, ""))
                command.ExecuteNonQuery()
                connection2.Close()
                DataTable_Items(0, "")
            End If

        End If

    End Sub
    Private Sub txtGstType_KeyPress(ByVal eventSender As System.Object, ByVal E As System.Windows.Forms.KeyPressEventArgs) Handles txtGstType.KeyPress
        Dim KeyAscii As Short = Asc(E.KeyChar)

        ' "Taxpaid" is offered only when Setting.AskTaxPaid is "Y".
        If Setting.AskTaxPaid = "Y" Then
            ChangeTextForAll(Me, KeyAscii, txtGstType, "Taxable,Taxpaid,Exempted")
        Else
            ChangeTextForAll(Me, KeyAscii, txtGstType, "Taxable,Exempted")
        End If

        ' Code 24 is treated the same as Enter in these GST handlers.
        If KeyAscii = 13 Or KeyAscii = 24 Then
            txtIGSt.Focus()
        End If
    End Sub
    Private Sub TxtIgst_KeyPress(ByVal eventSender As System.Object, ByVal E As System.Windows.Forms.KeyPressEventArgs) Handles txtIGSt.KeyPress
        Dim KeyAscii As Short = Asc(E.KeyChar)
        If KeyAscii = 13 Or KeyAscii = 24 Then
            If TxtVatGST.Visible Then
                ' With VAT in use and a rate of exactly 24, the split is fixed at CGST 20.00 and
                ' SGST 4.00 instead of halving.
                If TxtVatGST.Text = "V" And Val(txtIGSt.Text) = 24 Then
                    txtCgst.Focus()
                    txtCgst.Text = "20.00"
                    txtSgst.Text = "4.00"

                Else
                    txtGstSalInEx.Focus()
                    ' IGST is halved into CGST and SGST, with decimals set by
                    ' Setting.DecimalGSTper. For example, 18 with 2 decimals gives the format
                    ' "0.00", so each becomes "9.00".
                    txtCgst.Text = Format(Val(txtIGSt.Text) / 2, "0." & New String("0", setupmodule.Setting.DecimalGSTper))
                    txtSgst.Text = Format(Val(txtIGSt.Text) / 2, "0." & New String("0", setupmodule.Setting.DecimalGSTper))
                End If
            Else
                txtGstSalInEx.Focus()
                txtCgst.Text = Format(Val(txtIGSt.Text) / 2, "0." & New String("0", setupmodule.Setting.DecimalGSTper))
                txtSgst.Text = Format(Val(txtIGSt.Text) / 2, "0." & New String("0", setupmodule.Setting.DecimalGSTper))
            End If

        End If
    End Sub
    Private Sub txtCgst_KeyPress(ByVal eventSender As System.Object, ByVal E As System.Windows.Forms.KeyPressEventArgs) Handles txtCgst.KeyPress
        Dim KeyAscii As Short = Asc(E.KeyChar)
        If KeyAscii = 13 Or KeyAscii = 24 Then
            txtSgst.Focus()
        End If
    End Sub
    Private Sub txtSgst_KeyPress(ByVal eventSender As System.Object, ByVal E As System.Windows.Forms.KeyPressEventArgs) Handles txtSgst.KeyPress
        Dim KeyAscii As Short = Asc(E.KeyChar)
        If KeyAscii = 13 Or KeyAscii = 24 Then
            txtGstSalInEx.Focus()
        End If
    End Sub
    Private Sub txtGstSalInEx_KeyPress(ByVal eventSender As System.Object, ByVal E As System.Windows.Forms.KeyPressEventArgs) Handles txtGstSalInEx.KeyPress
        Dim KeyAscii As Short = Asc(E.KeyChar)
        ' MRP-based choices appear only when Setting.AskMrpTax is "Y"; otherwise just the two S/R
        ' options are offered.
        If Setting.AskMrpTax = "Y" Then
            ChangeTextForAll(Me, KeyAscii, txtGstSalInEx, "Inclusive S/R,Inclusive MRP,Exclusive S/R,Exclusive MRP")
        Else
            ChangeTextForAll(Me, KeyAscii, txtGstSalInEx, "Inclusive S/R,Exclusive S/R")
        End If
        If KeyAscii = 13 Or KeyAscii = 24 Then
            txtGstPurInEx.Focus()
        End If
    End Sub
    Private Sub txtGstPurInEx_KeyPress(ByVal eventSender As System.Object, ByVal E As System.Windows.Forms.KeyPressEventArgs) Handles txtGstPurInEx.KeyPress
        Dim KeyAscii As Short = Asc(E.KeyChar)
        If Setting.AskMrpTax = "Y" Then
            ChangeTextForAll(Me, KeyAscii, txtGstPurInEx, "Inclusive S/R,Inclusive MRP,Exclusive S/R,Exclusive MRP")
        Else
            ChangeTextForAll(Me, KeyAscii, txtGstPurInEx, "Inclusive S/R,Exclusive S/R")
        End If

        If KeyAscii = 13 Or KeyAscii = 24 Then
            txtItemType.Focus()
        End If
    End Sub
    Private Sub txtItemType_KeyPress(ByVal eventSender As System.Object, ByVal E As System.Windows.Forms.KeyPressEventArgs) Handles txtItemType.KeyPress
        Dim KeyAscii As Short = Asc(E.KeyChar)

        ChangeTextForAll(Me, KeyAscii, txtItemType, "Goods,Service")

        If KeyAscii = 13 Or KeyAscii = 24 Then
            ' With no HSN/SAC code yet, Enter opens the HSN/SAC picker instead of moving on.
            If txtHSNSAC.Text.Trim.Length > 0 Then
                txtHSNSAC.Focus()
            Else
                callHsnList()
            End If

        End If
    End Sub
    Private Sub txtHSNSAC_KeyPress(ByVal eventSender As System.Object, ByVal E As System.Windows.Forms.KeyPressEventArgs) Handles txtHSNSAC.KeyPress
        Dim KeyAscii As Short = Asc(E.KeyChar)
        If KeyAscii = 13 Or KeyAscii = 24 Then

            If txtHSNSAC.Text.Trim.Length > 0 Then
                ' When the rate frame is in use, the save prompt waits for the end of the rate
                ' chain at txtIRate; otherwise it is asked here.
                If setupmodule.Setting.GenRates = "C" Then
                    txtRateBase.Focus()

                Else

                    reply = MsgBox("Save Group", MsgBoxStyle.YesNo)
                    If reply = CStr(vbYes) Then
                        If meLoadAs = "add" Or meLoadAs = "addfromlist" Then
                            groupadd()
                            alignlabeltextbox()
                            txtGroupName.Focus()
                        ElseIf meLoadAs = "edit" Then

                            groupupdate()
                            UPdate_Stauts()
                            Me.Close()
                            ShadowForm3.Close()
                            ShadowForm2.Close()
                            ShadowForm2.Show()
                            ItemGroupListForm.loadFor = loadListAs
                            ShadowForm2.ShadoAlign(ItemGroupListForm)
                            ItemGroupListForm.DGV.Focus()

                        End If
                    Else
                        txtGroupName.Focus()
                    End If

                End If

            Else
                callHsnList()
            End If

        ElseIf Not KeyAscii = 27 Or Not KeyAscii = 38 Then
            callHsnList()
        Else
            txtGroupName.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Opens a new HsnSacListForm in "select" mode over a new shadow form. The list gets its own
    ''' slot in newHSNSACList and newShadowForm by bumping hsnIndex and IndexShadow, and meCallFrom
    ''' tells it which form called.
    ''' </summary>
    Sub callHsnList()
        ' Disabling this form sends keystrokes to the list while it is open.
        Me.Enabled = False
        hsnIndex = hsnIndex + 1
        newHSNSACList(hsnIndex) = New HsnSacListForm
        newHSNSACList(hsnIndex).meCallFrom = Me.Name
        newHSNSACList(hsnIndex).loadFor = "select"
        IndexShadow += 1
        newShadowForm(IndexShadow) = New ShadowForm
        newShadowForm(IndexShadow).Show()
        newShadowForm(IndexShadow).ShadoAlign(newHSNSACList(hsnIndex))
        newHSNSACList(hsnIndex).Show()
        newHSNSACList(hsnIndex).load_HSNLIST()
        newHSNSACList(hsnIndex).DGV.Focus()
    End Sub

 
    ''' <summary>
    ''' Hovering turns the close label red with bold 18-point text; leaving restores the title
    ''' background and 17-point regular text.
    ''' </summary>
    Private Sub LblClose_MouseHover(sender As Object, e As EventArgs) Handles LblClose.MouseHover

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
        ' Sends Escape, so closing goes through the KeyDown Escape handling whenever one of the
        ' handled text boxes holds focus.
        SendKeys.Send("{Esc}")
    End Sub
End Class
