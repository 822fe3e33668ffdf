' Creates or edits one WhatsApp template row in the WABATemplate table through OLE DB, inside the
' main MDI window. The caller sets myTemplateTask to "new" for an insert; any other value updates
' the row whose id is MyTemplateId. Closing re-enables the template list form and focuses its
' grid. A successful save closes this form and then reloads that list through Load_Template.
Imports System.Data.OleDb
Public Class WhatsAppTemplateNewForm
    ''' <summary>
    ''' "new" makes BtnSave_Click insert; any other value, including the empty default, makes it
    ''' update the row at MyTemplateId.
    ''' </summary>
    Public myTemplateTask As String = String.Empty
    Public MyTemplateId As Double = 0

    Public Sub New()
        InitializeComponent()
        MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub BtnClose_Click(sender As Object, e As EventArgs) Handles BtnClose.Click
        Me.Close()
        WhatsAppTemplateListForm.Enabled = True
        WhatsAppTemplateListForm.DGV.Focus()
    End Sub

    Private Sub WhatsAppTemplateNewForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Centers the form on mainwidth and mainheight: a width of 1000 and a form width of 400
        ' give Left = 300.
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight - Me.Height) / 2
        ' The custom title bar's close button runs the same handler, so the list form is
        ' re-enabled either way.
        AddHandler TitleBar1.BtnClose.Click, AddressOf BtnClose_Click
    End Sub

    Private Sub TxtName_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtName.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter moves focus on like Tab, so the name box never takes a newline.
            SendKeys.Send("{Tab}")
        ElseIf e.KeyCode = Keys.Escape Then
            BtnClose_Click(BtnClose, New EventArgs)
        End If
    End Sub

    Private Sub TxtTemplate_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtTemplate.KeyPress
        ' Ctrl+S arrives as control character 19 and Escape as 27.
        Dim n As Integer = Asc(e.KeyChar)
        If n = 19 Then
            ' 19 is for Ctrl+S
            BtnSave_Click(BtnSave, New EventArgs)
        ElseIf n = 27 Then
            BtnClose_Click(BtnClose, New EventArgs)
        End If
    End Sub

    Private Sub TxtTemplate_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtTemplate.KeyDown
        If e.KeyCode = Keys.F1 Then
            ' This form stays disabled while the field list is open. meLoadFrom tells that list
            ' which form opened it.
            Enabled = False
            FormatFieldListForm.meLoadFrom = Name
            FormatFieldListForm.Show()
            FormatFieldListForm.DGV.Focus()
        End If
    End Sub

    Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
        ' The form is disabled during the save to block repeat clicks. Each exit path that keeps
        ' the form open enables it again.
        Enabled = False
        ' Only the name and used-for boxes are required. The template text and header may be
        ' empty.
        If TxtName.Texts.Length = 0 Or TxtUsedFor.Texts.Length = 0 Then
            Enabled = True
            If MessageBox.Show("Please enter the value", "Some Value Required", MessageBoxButtons.OKCancel, MessageBoxIcon.Error) = DialogResult.OK Then
                TxtName.Focus()
            End If
            Exit Sub
        Else
                Try
                    Using cn As OleDbConnection = New OleDbConnection
                    cn.ConnectionString = connectionString
                    cn.Open()
                    Dim cmd As OleDbCommand = New OleDbCommand
                    If myTemplateTask = "new" Then
                        cmd = New OleDbCommand
                        cmd.Connection = cn
                        ' The new id is the highest existing id plus one. An empty table gives 1,
                        ' and a top id of 7 gives 8.
                        cmd.CommandText = "select top 1 id from WABATemplate order by id desc"
                        Dim itextilestable As DataTable = New DataTable
                        Dim textileadapter As OleDbDataAdapter = New OleDbDataAdapter(cmd)

                        textileadapter.Fill(itextilestable)
                        Dim id As Double = 1
                        If itextilestable.Rows.Count > 0 Then
                            id = itextilestable.Rows(0).Item("id") + 1
                        End If
                        cmd = New OleDbCommand()
                        cmd.Connection = cn
                        ' OLE DB binds ? placeholders by position, not by name, so the parameters
                        ' must be added in column order.
                        cmd.CommandText = "insert into WABATemplate(id,smsid,template,usedfor,tHeader) values(?,?,?,?,?)"
                        cmd.Parameters.AddWithValue("@id", id)
                        cmd.Parameters.AddWithValue("@smsid", TxtName.Texts)
                        cmd.Parameters.AddWithValue("@template", TxtTemplate.Texts)
                        cmd.Parameters.AddWithValue("@usedofr", TxtUsedFor.Texts)
                        cmd.Parameters.AddWithValue("@tHeader", CmbHeader.Text)
                        cmd.ExecuteNonQuery()
                    Else
                        s = "update WABATemplate set smsId=?,template=?,usedfor=?,tHeader=? " +
                    "where id=?"
                        cmd = New OleDbCommand()
                        cmd.Connection = cn
                        cmd.CommandText = s
                        cmd.Parameters.AddWithValue("@smsid", TxtName.Texts)
                        cmd.Parameters.AddWithValue("@template", TxtTemplate.Texts)
                        cmd.Parameters.AddWithValue("@usedofr", TxtUsedFor.Texts)
                        cmd.Parameters.AddWithValue("@tHeader", CmbHeader.Text)
                        ' The id is added last because it fills the final ? in the where clause.
                        cmd.Parameters.AddWithValue("@id", MyTemplateId)
                        cmd.ExecuteNonQuery()
                    End If
                    cn.Close()
                    End Using
                Catch ex As Exception
                    ' On failure the form stays open with the entered text, so the user can retry.
                    Enabled = True
                    MessageBox.Show(ex.Message, "Save Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End Try

            End If
        Me.Close()
        ' Runs after Close so the list form is re-enabled before its grid is reloaded.
        BtnClose_Click(BtnClose, New EventArgs)
        WhatsAppTemplateListForm.Load_Template()
        WhatsAppTemplateListForm.DGV.Focus()
    End Sub

End Class
