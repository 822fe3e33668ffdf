Imports System.Data.OleDb

''' <summary>
''' Size and colour picker of the shoe-distributor mode (SizeFromSizeMaster). meLoadAs names the form
''' it returns to (batchaddform or transactionform), meLoadFor is "SIZE" or "COLOR". The list holds
''' the sizes (cyl) or colours (axis) the batches already carry; the box above it takes a new one.
''' Enter hands the value to the caller's txtCyl (size) or txtAxis (colour), Escape returns without.
''' </summary>
Public Class SizeAndColorForm

    Public meLoadAs As String = String.Empty
    Public meLoadFor As String = String.Empty

    Private myView As DataView

    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub SizeAndColorForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Load_Color_From_ColorMenu(ColorMenu.Window10)
        Me.BackColor = ColorFormBack
        lblHeading.ForeColor = ColorLableFore
        txtNew.BackColor = ColorFormBack
        txtNew.ForeColor = ColorTextFore
        FormatDataGridView(DGV, StyleGrid.Regular, ColorFormBack, "Courier New", ColorTextFore, ColorSelectedBack, ColorSelectedFore, 2)
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight2 - Me.Height) / 2
        lblHeading.Text = IIf(meLoadFor = "COLOR", "COLOR", "SIZE")
        Load_List()
    End Sub

    ''' <summary>The distinct non-blank sizes (probat.cyl) or colours (probat.axis), sorted.</summary>
    Private Sub Load_List()
        Dim field As String = IIf(meLoadFor = "COLOR", "axis", "cyl")
        Dim cn As New OleDbConnection(CompanyModule.connectionString)
        cn.Open()
        Dim da As New OleDbDataAdapter("select distinct " & field & " as myvalue from probat where " & field & " is not null and " & field & "<>'' order by " & field, cn)
        Dim dt As New DataTable
        da.Fill(dt)
        cn.Close()
        myView = New DataView(dt, "", "myvalue", DataViewRowState.CurrentRows)
        DGV.DataSource = myView
        DGV.Columns("myvalue").Width = DGV.Width - 3
    End Sub

    Private Sub txtNew_TextChanged(sender As Object, e As EventArgs) Handles txtNew.TextChanged
        If myView Is Nothing Then Return
        myView.RowFilter = IIf(txtNew.Text.Length = 0, "", "myvalue like '" & Replace(Replace(Replace(txtNew.Text, "'", "''"), "[", "[[]"), "*", "[*]") & "*'")
    End Sub

    Private Sub txtNew_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNew.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            ' The typed value, or the first listed one when the box is blank.
            If Trim(txtNew.Text).Length > 0 Then
                ReturnValue(Trim(txtNew.Text))
            ElseIf DGV.CurrentRow IsNot Nothing Then
                ReturnValue(DGV("myvalue", DGV.CurrentRow.Index).Value & String.Empty)
            End If
        ElseIf e.KeyCode = Keys.Down AndAlso DGV.Rows.Count > 0 Then
            e.SuppressKeyPress = True
            DGV.Focus()
        ElseIf e.KeyCode = Keys.Escape Then
            e.SuppressKeyPress = True
            ReturnValue(Nothing)
        End If
    End Sub

    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            If DGV.CurrentRow IsNot Nothing Then ReturnValue(DGV("myvalue", DGV.CurrentRow.Index).Value & String.Empty)
        ElseIf e.KeyCode = Keys.Escape Then
            e.Handled = True
            ReturnValue(Nothing)
        ElseIf e.KeyCode = Keys.Up AndAlso (DGV.CurrentRow Is Nothing OrElse DGV.CurrentRow.Index = 0) Then
            e.Handled = True
            txtNew.Focus()
        End If
    End Sub

    ''' <summary>A typed character in the list starts the box, which filters the list.</summary>
    Private Sub DGV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV.KeyPress
        If Not Char.IsControl(e.KeyChar) Then
            txtNew.Focus()
            txtNew.Text &= e.KeyChar
            txtNew.SelectionStart = txtNew.Text.Length
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Closes the picker and its shadow, enables the caller and fills its size (txtCyl) or colour
    ''' (txtAxis) box. Nothing (Escape) fills nothing: the transaction entry goes back to the box the
    ''' picker was opened from, the batch form to the box before it.
    ''' </summary>
    Private Sub ReturnValue(value As String)
        Dim caller As Form
        Dim target, back As TextBox
        If meLoadAs = "batchaddform" Then
            caller = My.Forms.batchaddform
            target = IIf(meLoadFor = "COLOR", My.Forms.batchaddform.txtAxis, My.Forms.batchaddform.txtCyl)
            back = Nothing
            ShadowForm3.Close()
        Else
            caller = newTranForm(TFindex)
            target = IIf(meLoadFor = "COLOR", newTranForm(TFindex).txtAxis, newTranForm(TFindex).txtCyl)
            back = IIf(meLoadFor = "COLOR", newTranForm(TFindex).txtCyl, newTranForm(TFindex).txtSph)
            ShadowForm2.Close()
        End If
        Me.Close()
        caller.Enabled = True
        caller.Activate()
        If value IsNot Nothing Then
            target.Text = value
            target.Focus()
        ElseIf back IsNot Nothing Then
            back.Focus()
        Else
            caller.SelectNextControl(target, False, True, True, True)
        End If
    End Sub

End Class
