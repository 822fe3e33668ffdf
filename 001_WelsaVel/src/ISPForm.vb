''' <summary>
''' An internet service provider's customer detail, one ISPdetail row per ledger (codep): the plan
''' (an item, picked in the item list), the bill cycle in months, the start date and the line's
''' equipment and addresses. The ledger list opens it with Ctrl+Y (meLoadAs "edit") after FillMe;
''' Enter on the comments saves, Escape leaves without saving. ISPbillingForm reads these rows.
''' </summary>
Public Class ISPForm
    Public meLoadAs As String
    ''' <summary>
    ''' The form that opened this one; Close_Me enables and activates it again, if it is set.
    ''' </summary>
    Public meLoadFrom As Form
    ''' <summary>
    ''' The ledger's codep, which keys the ISPdetail row; it must be set before FillMe or Save_Me
    ''' runs.
    ''' </summary>
    Public myPartyCode As String
    ''' <summary>
    ''' Item code of the chosen plan; 0 means no plan, which stops Enter on the plan box and blocks
    ''' saving.
    ''' </summary>
    Public myItemCode As Double

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    ''' <summary>The boxes in their tab order, paired with their ISPdetail columns.</summary>
    Private Function FieldBoxes() As List(Of KeyValuePair(Of String, TextBox))
        ' The keys are ISPdetail column names. FillMe and Save_Me both walk this list, so a box
        ' added here is loaded and saved with no other change, provided the column exists.
        Return New List(Of KeyValuePair(Of String, TextBox)) From {
            New KeyValuePair(Of String, TextBox)("bcycle", txtBillCycle), New KeyValuePair(Of String, TextBox)("edate", txtStartDate),
            New KeyValuePair(Of String, TextBox)("wanip", txtWanIp), New KeyValuePair(Of String, TextBox)("macadd", txtMacAdd),
            New KeyValuePair(Of String, TextBox)("lanipstart", txtLanIpStart), New KeyValuePair(Of String, TextBox)("lanipend", txtLanIpEnd),
            New KeyValuePair(Of String, TextBox)("APname", txtAPname), New KeyValuePair(Of String, TextBox)("APssid", txtAPssid),
            New KeyValuePair(Of String, TextBox)("APmac", txtAPmac), New KeyValuePair(Of String, TextBox)("APip", txtAPip),
            New KeyValuePair(Of String, TextBox)("cablebrand", txtCableBrand), New KeyValuePair(Of String, TextBox)("cablelength", txtCableLength),
            New KeyValuePair(Of String, TextBox)("excablebrand", txtExCableBrand), New KeyValuePair(Of String, TextBox)("excablelength", txtExCableLength),
            New KeyValuePair(Of String, TextBox)("patchcord", txtPatchCord), New KeyValuePair(Of String, TextBox)("comments", txtComments)}
    End Function

    Private Sub ISPForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight - Me.Height) / 2
    End Sub

    ''' <summary>
    ''' Loads the party's ISPdetail row, with the plan's bill name; a party with no row starts
    ''' empty, dated today.
    ''' </summary>
    Public Sub FillMe()
        Dim dt As New DataTable
        Using cn As New OleDb.OleDbConnection(CompanyModule.connectionString)
            ' A left join, so a row whose code has no item still loads, with an empty plan name.
            Dim cmd As New OleDb.OleDbCommand("select d.*,i.billname from ISPdetail as d left join items as i on i.code=d.code where d.codep=?", cn)
            cmd.Parameters.AddWithValue("@codep", myPartyCode & "")
            Dim da As New OleDb.OleDbDataAdapter(cmd)
            da.Fill(dt)
        End Using
        ' Cleared first so no value from a previously loaded party stays behind.
        For Each f In FieldBoxes()
            f.Value.Text = ""
        Next
        If dt.Rows.Count > 0 Then
            Dim dr As DataRow = dt.Rows(0)
            myItemCode = Val(dr("code") & "")
            txtPlan.Text = dr("billname") & ""
            For Each f In FieldBoxes()
                f.Value.Text = dr(f.Key) & ""
            Next
        Else
            myItemCode = 0
            txtPlan.Text = ""
            ' A party with no row gets today as its start date, in the format the start-date check
            ' accepts.
            txtStartDate.Text = Format(Today, "dd-MM-yyyy")
        End If
    End Sub

    Private Sub Save_Me()
        Using cn As New OleDb.OleDbConnection(CompanyModule.connectionString)
            cn.Open()
            ' A save replaces the party's detail: every row with this codep is deleted, then one
            ' row is inserted.
            Dim del As New OleDb.OleDbCommand("delete from ISPdetail where codep=?", cn)
            del.Parameters.AddWithValue("@codep", myPartyCode & "")
            del.ExecuteNonQuery()
            ' Columns and ? marks grow together with the parameters, in the same order, since
            ' OleDb binds by position: 2 fixed columns plus 16 boxes make 18.
            Dim cols As String = "codep,code", marks As String = "?,?"
            Dim ins As New OleDb.OleDbCommand With {.Connection = cn}
            ins.Parameters.AddWithValue("@codep", myPartyCode & "")
            ins.Parameters.AddWithValue("@code", myItemCode)
            For Each f In FieldBoxes()
                cols &= "," & f.Key
                marks &= ",?"
                ' Every box is saved as trimmed text, the bill cycle included.
                ins.Parameters.AddWithValue("@" & f.Key, Trim(f.Value.Text))
            Next
            ins.CommandText = "insert into ISPdetail(" & cols & ") values(" & marks & ")"
            ins.ExecuteNonQuery()
        End Using
    End Sub

    Private Sub Close_Me()
        Me.Close()
        ' Save and both Escape paths all go through here, so ISPindex goes down once on each
        ' close.
        ISPindex = ISPindex - 1
        If meLoadFrom IsNot Nothing Then
            meLoadFrom.Enabled = True
            meLoadFrom.Activate()
        End If
    End Sub

    Private Sub txt_Enter(sender As Object, e As EventArgs) Handles txtPlan.Enter, txtBillCycle.Enter, txtStartDate.Enter, txtWanIp.Enter, txtMacAdd.Enter,
            txtLanIpStart.Enter, txtLanIpEnd.Enter, txtAPname.Enter, txtAPssid.Enter, txtAPmac.Enter, txtAPip.Enter, txtCableBrand.Enter,
            txtCableLength.Enter, txtExCableBrand.Enter, txtExCableLength.Enter, txtPatchCord.Enter, txtComments.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub txt_Leave(sender As Object, e As EventArgs) Handles txtPlan.Leave, txtBillCycle.Leave, txtStartDate.Leave, txtWanIp.Leave, txtMacAdd.Leave,
            txtLanIpStart.Leave, txtLanIpEnd.Leave, txtAPname.Leave, txtAPssid.Leave, txtAPmac.Leave, txtAPip.Leave, txtCableBrand.Leave,
            txtCableLength.Leave, txtExCableBrand.Leave, txtExCableLength.Leave, txtPatchCord.Leave, txtComments.Leave
        sender.BackColor = Color.WhiteSmoke
        sender.ForeColor = Color.Blue
    End Sub

    Private Sub txtPlan_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPlan.KeyDown
        ' Enter moves on only after a plan is chosen; with myItemCode 0, Enter falls to the last
        ' branch and opens the item list.
        If e.KeyCode = Keys.Enter And myItemCode <> 0 Then
            e.SuppressKeyPress = True
            txtBillCycle.Focus()
        ElseIf e.KeyCode = Keys.Escape Then
            Close_Me()
        ElseIf e.KeyCode <> Keys.Tab And e.KeyCode <> Keys.ShiftKey Then
            ' Any other key opens the item list; it comes back with the plan (itemform).
            e.SuppressKeyPress = True
            ' This form stays disabled while the item list is open.
            Me.Enabled = False
            ShadowForm.Close()
            ShadowForm.Show()
            ifIndex += 1
            newItemListForm(ifIndex) = New itemform
            ' The item list gets this form's name as its meLoadAs.
            newItemListForm(ifIndex).meLoadAs = Me.Name
            ShadowForm.ShadoAlign(newItemListForm(ifIndex))
        End If
    End Sub

    Private Sub txt_KeyDown(sender As Object, e As KeyEventArgs) Handles txtBillCycle.KeyDown, txtStartDate.KeyDown, txtWanIp.KeyDown, txtMacAdd.KeyDown,
            txtLanIpStart.KeyDown, txtLanIpEnd.KeyDown, txtAPname.KeyDown, txtAPssid.KeyDown, txtAPmac.KeyDown, txtAPip.KeyDown, txtCableBrand.KeyDown,
            txtCableLength.KeyDown, txtExCableBrand.KeyDown, txtExCableLength.KeyDown, txtPatchCord.KeyDown, txtComments.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            Dim d As Date
            ' Val must be above 0: "0" or "abc" are refused, "3" is accepted.
            If sender Is txtBillCycle AndAlso Val(txtBillCycle.Text) <= 0 Then
                MsgBox("Bill cycle must be a number of months", MsgBoxStyle.Critical)
            ElseIf sender Is txtStartDate AndAlso Not Date.TryParseExact(txtStartDate.Text, "dd-MM-yyyy", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, d) Then
                MsgBox("Start date must be dd-MM-yyyy", MsgBoxStyle.Critical)
            ElseIf sender Is txtComments AndAlso myItemCode = 0 Then
                txtPlan.Focus()
            ElseIf sender Is txtComments AndAlso Val(txtBillCycle.Text) <= 0 Then
                txtBillCycle.Focus()
            ElseIf sender Is txtComments Then
                Save_Me()
                Close_Me()
            Else
                ' Moves forward through tab stops and wraps from the last box back to the first.
                Me.SelectNextControl(sender, True, True, False, True)
            End If
        ElseIf e.KeyCode = Keys.Up Then
            Me.SelectNextControl(sender, False, True, False, True)
        ElseIf e.KeyCode = Keys.Escape Then
            Close_Me()
        End If
    End Sub
End Class
