' Collects a doctor's details and stores them as one row in the dname table through OleDb, either
' as a new record or as a replacement for an existing one. Callers set meLoadAs, meLoadFrom and,
' when modifying, myId, and may call Load_Detail to fill the fields from the stored row. On save,
' Add_Doctor writes the row, then the form clears itself for another entry, hands the new doctor
' back to the open transaction form, or closes. Closing re-enables the form that opened it and
' closes the topmost shadow form.
Imports System.Data.OleDb

Public Class DoctorCreateForm
    ''' <summary>
    ''' Compared with "new" and "modify"; any value other than "modify" makes Add_Doctor allocate a
    ''' fresh id.
    ''' </summary>
    Public meLoadAs As String
    ''' <summary>
    ''' Must be set before Save or Quit, since both read its Name. If it matches neither the doctor
    ''' list nor the transaction form, Quit does nothing.
    ''' </summary>
    Public meLoadFrom As Form
    ''' <summary>
    ''' Key of the dname row. In modify mode it comes from the caller; otherwise Add_Doctor assigns
    ''' it.
    ''' </summary>
    Public myId As Double
    ''' <summary>
    ''' Full path of the doctor's photo file, stored in the images column. An empty string means no
    ''' photo.
    ''' </summary>
    Public MyImagePath As String
    ''' <summary>
    ''' Set after any successful save so that Quit reloads the doctor list only when something
    ''' changed.
    ''' </summary>
    Dim myChanges As Boolean

    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub DoctorCreateForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        AlignMe()
        SetDefaultText()
    End Sub

    Private Sub AlignMe()
        Me.Width = 737
        Me.Height = 490
        ' Centres the form in the main area. For example, with mainwidth 1024 the result is (1024
        ' - 737) / 2 = 143.5, which VB rounds to 144 when assigning the integer Left.
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight - Me.Height) / 2
    End Sub

    Private Sub SetDefaultText()
        ' Defaults ask the database for the next code each time, so after save-and-continue the
        ' form proposes a code after the one just saved.
        txtCode.Text = Get_NewCode()
        txtReg.Text = ""
        txtName.Text = ""
        txtAdd1.Text = ""
        txtAdd2.Text = ""
        txtCity.Text = ""
        txtPinCode.Text = ""
        txtState.Text = ""
        txtCountry.Text = ""
        txtMobile.Text = ""
        txtPhClin.Text = ""
        txtPhResi.Text = ""
        txtPhAsist.Text = ""
        txtRemark.Text = ""
        txtNote.Text = ""
        txtEmail.Text = ""
        CheckBox1.CheckState = CheckState.Unchecked
        imgLedger.Image = My.Resources.nophotoicon
    End Sub

    ''' <summary>
    ''' One handler serves all sixteen text boxes. It uses late binding on sender to colour
    ''' whichever box gained focus.
    ''' </summary>
    Private Sub txtEmail_Enter(sender As Object, e As EventArgs) Handles txtName.Enter, txtCode.Enter, txtReg.Enter, txtAdd1.Enter, txtAdd2.Enter, txtCity.Enter, txtPinCode.Enter, txtState.Enter, txtCountry.Enter, txtMobile.Enter, txtPhClin.Enter, txtPhResi.Enter, txtPhAsist.Enter, txtEmail.Enter, txtNote.Enter, txtRemark.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub txtEmail_Leave(sender As Object, e As EventArgs) Handles txtName.Leave, txtCode.Leave, txtReg.Leave, txtAdd1.Leave, txtAdd2.Leave, txtCity.Leave, txtPinCode.Leave, txtState.Leave, txtCountry.Leave, txtMobile.Leave, txtPhClin.Leave, txtPhResi.Leave, txtPhAsist.Leave, txtEmail.Leave, txtNote.Leave, txtRemark.Leave
        sender.BackColor = Color.WhiteSmoke
        sender.ForeColor = Color.Blue
    End Sub

    ''' <summary>
    ''' Enter moves forward and Up moves back by sending Tab and Shift+Tab. Escape behaves exactly
    ''' like the Quit button.
    ''' </summary>
    Private Sub txtEmail_KeyDown(sender As Object, e As KeyEventArgs) Handles txtName.KeyDown, txtCode.KeyDown, txtReg.KeyDown, txtAdd1.KeyDown, txtAdd2.KeyDown, txtCity.KeyDown, txtPinCode.KeyDown, txtState.KeyDown, txtCountry.KeyDown, txtMobile.KeyDown, txtPhClin.KeyDown, txtPhResi.KeyDown, txtPhAsist.KeyDown, txtEmail.KeyDown, txtNote.KeyDown, txtRemark.KeyDown
        If e.KeyCode = Keys.Escape Then
            Call btnQuit_Click(btnQuit, New System.EventArgs())
        ElseIf e.KeyCode = Keys.Enter Then
            SendKeys.Send("{Tab}")
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        End If
    End Sub

    Private Sub btnSaveEmail_Enter(sender As Object, e As EventArgs) Handles btnSaveEmail.Enter, btnQuit.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub btnSaveEmail_Leave(sender As Object, e As EventArgs) Handles btnSaveEmail.Leave, btnQuit.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
        If sender.ToString.Length = 0 Then
            sender.Focus()
        End If
    End Sub

    Private Sub btnSaveEmail_KeyDown(sender As Object, e As KeyEventArgs) Handles btnSaveEmail.KeyDown, btnQuit.KeyDown
        If e.KeyCode = Keys.Escape Then
            Call btnQuit_Click(btnQuit, New System.EventArgs())
        End If
    End Sub

    Private Sub btnSaveEmail_Click(sender As Object, e As EventArgs) Handles btnSaveEmail.Click
        ' Both name and code must be non-blank after trimming, so input made only of spaces is
        ' rejected.
        If txtName.Text.Trim.Length > 0 And txtCode.Text.Trim.Length > 0 Then
            Add_Doctor()
            If meLoadAs = "new" Then
                ' A new doctor created from a transaction form is passed straight back: its id,
                ' name and city go into the transaction form at TFindex, then this form closes.
                If meLoadFrom.Name = transactionform.Name Then
                    newTranForm(TFindex).myDoctCode = myId
                    newTranForm(TFindex).txtGeneral4.Text = txtName.Text
                    newTranForm(TFindex).txtGeneral6.Text = txtCity.Text
                    Call btnQuit_Click(btnQuit, New System.EventArgs())
                Else
                    ' Clearing the image path stops the previous doctor's photo from being
                    ' attached to the next entry made in the same session.
                    myId = 0
                    MyImagePath = String.Empty
                    SetDefaultText()
                    txtCode.Focus()
                End If
            Else
                Call btnQuit_Click(btnQuit, New System.EventArgs())
            End If
        Else
            MsgBox("Doctor Name and Code is Compulsary")
            txtCode.Focus()
        End If
    End Sub

    Private Sub btnQuit_Click(sender As Object, e As EventArgs) Handles btnQuit.Click
        If meLoadFrom.Name = DoctorListForm.Name Then
            DoctorListForm.Enabled = True
            ' The list is reloaded only when a save happened while this form was open.
            If myChanges = True Then
                DoctorListForm.load_DoctorList()
            End If
            DoctorListForm.DGV.Focus()
            ' Order matters here: this form closes first, then the shadow at IndexShadow, then the
            ' index drops by one so the next close targets the shadow beneath.
            Me.Close()
            newShadowForm(IndexShadow).Close()
            IndexShadow = IndexShadow - 1
        ElseIf meLoadFrom.Name = transactionform.Name Then
            newTranForm(TFindex).Enabled = True
            newTranForm(TFindex).txtGeneral4.Focus()
            Me.Close()
            newShadowForm(IndexShadow).Close()
            IndexShadow = IndexShadow - 1
        End If
    End Sub

    Private Sub imgLedger_Click(sender As Object, e As EventArgs) Handles imgLedger.Click
        Dim open As New OpenFileDialog
        ' A name is required before choosing a photo; otherwise focus returns to the name box.
        If Not txtName.Text = String.Empty Then
            Dim R As New Random
            ' The photo file name is a random non-negative integer under the application's Photo
            ' folder. WavesPhotoForm receives this path and is expected to write the image there.
            MyImagePath = My.Application.Info.DirectoryPath + "\Photo\" + R.Next.ToString + ".jpg"
            WaitShadow.Close()
            WaitShadow.Show()
            WavesPhotoForm.myImagePath = MyImagePath
            WavesPhotoForm.meLoadAs = "new"
            WavesPhotoForm.meLoadFrom = Me.Name
            WaitShadow.ShadoAlign(WavesPhotoForm)
            WavesPhotoForm.btnOpen.Focus()
        Else
            txtName.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Returns the highest existing id plus one, or 1 when the table is empty. For example, if the
    ''' top id is 41, the result is 42.
    ''' </summary>
    Public Function Get_NewId() As Double
        Dim myConnection As New OleDbConnection
        myConnection.ConnectionString = connectionString
        myConnection.Open()
        Dim newid As Double = 1
        Dim cmdGetId As New OleDbCommand
        Dim dt As New DataTable()

        cmdGetId = New OleDbCommand
        cmdGetId.Connection = myConnection
        cmdGetId.CommandText = "select top 1 id from dname order by id desc "
        Dim da As New OleDbDataAdapter(cmdGetId)
        da.Fill(dt)
        myConnection.Close()
        If dt.Rows.Count > 0 Then
            newid = dt.Rows(0).Item("id") + 1
        End If
        Return newid
    End Function

    ''' <summary>
    ''' Takes the highest code by the database's ordering of the code column, or "000" when the
    ''' table is empty, and passes it to Get_NextAlfaNumericValue to get the following code.
    ''' </summary>
    Public Function Get_NewCode() As String
        Dim myConnection As New OleDbConnection
        myConnection.ConnectionString = connectionString
        myConnection.Open()
        Dim newcode As String = "000"
        Dim cmdGetId As New OleDbCommand
        Dim dt As New DataTable()

        cmdGetId = New OleDbCommand
        cmdGetId.Connection = myConnection
        cmdGetId.CommandText = "select top 1 code from dname order by code desc "
        Dim da As New OleDbDataAdapter(cmdGetId)
        da.Fill(dt)
        myConnection.Close()
        If dt.Rows.Count > 0 Then
            newcode = dt.Rows(0).Item("code")
        End If
        newcode = Get_NextAlfaNumericValue(newcode)
        Return newcode
    End Function

    Public Sub Add_Doctor()
        ' In modify mode the record is replaced rather than updated. The row with myId is deleted,
        ' then a new row is inserted under the same id. The delete and the insert run in one
        ' transaction on one connection.
        If meLoadAs <> "modify" Then
            ' In modify mode myId is kept so the replacement row reuses the original key.
            myId = Get_NewId()
        End If
        ' Normalises a missing path to an empty string, which Load_Detail treats as "no photo".
        If MyImagePath = Nothing Then
            MyImagePath = String.Empty
        End If

        Dim myCommand As New OleDbCommand
        Dim myConnection As OleDbConnection

        myConnection = New OleDbConnection
        myConnection.ConnectionString = connectionString
        myConnection.Open()
        Try
            Dim myTransaction As OleDbTransaction = myConnection.BeginTransaction()
            If meLoadAs = "modify" Then
                Dim delCommand As New OleDbCommand("delete from dname where id=? ", myConnection, myTransaction)
                delCommand.Parameters.AddWithValue("@id", myId)
                delCommand.ExecuteNonQuery()
            End If
        myCommand = New OleDbCommand

        myCommand.Connection = myConnection
            myCommand.Transaction = myTransaction

        ' OleDb binds the ? placeholders by position, not by name. The AddWithValue calls must
        ' therefore follow the column list exactly. For example, the 14th parameter, named
        ' "@peasist", fills phasist.
        myCommand.CommandText = "insert into dname(id,code,reg,dname,add1,add2,city,pincode,states,country,mobile,phclin,phres,phasist,email,remark,notes,status,did,ceby,cedt,cmby,cmdt,images) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
        myCommand.Parameters.AddWithValue("@id", myId)
        myCommand.Parameters.AddWithValue("@code", txtCode.Text)
        myCommand.Parameters.AddWithValue("@reg", txtReg.Text)
        myCommand.Parameters.AddWithValue("@dname", txtName.Text)
        myCommand.Parameters.AddWithValue("@add1", txtAdd1.Text)
        myCommand.Parameters.AddWithValue("@add2", txtAdd2.Text)
        myCommand.Parameters.AddWithValue("@city", txtCity.Text)
        myCommand.Parameters.AddWithValue("@pincode", txtPinCode.Text)
        myCommand.Parameters.AddWithValue("@states", txtState.Text)
        myCommand.Parameters.AddWithValue("@country", txtCountry.Text)
        myCommand.Parameters.AddWithValue("@mobile", txtMobile.Text)
        myCommand.Parameters.AddWithValue("@phclin", txtPhClin.Text)
        myCommand.Parameters.AddWithValue("@phres", txtPhResi.Text)
        myCommand.Parameters.AddWithValue("@peasist", txtPhAsist.Text)
        myCommand.Parameters.AddWithValue("@email", txtEmail.Text)
        myCommand.Parameters.AddWithValue("@remark", txtRemark.Text)
        myCommand.Parameters.AddWithValue("@notes", txtNote.Text)
        myCommand.Parameters.AddWithValue("@status", "Active")
        ' Stores the CheckState enum value (Unchecked 0, Checked 1). Load_Detail assigns it
        ' straight back to the checkbox.
        myCommand.Parameters.AddWithValue("@did", CheckBox1.CheckState)
        ' Because a modify deletes and reinserts the row, created-by and created-at are
        ' overwritten with the current user and time on every save, just like modified-by and
        ' modified-at. All four are stored encrypted.
        myCommand.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
        myCommand.Parameters.AddWithValue("@cedt", EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
        myCommand.Parameters.AddWithValue("@cmby", EncryptDecrypt.EncryptData(currentuserNAME))
        myCommand.Parameters.AddWithValue("@cmdt", EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
        myCommand.Parameters.AddWithValue("@images", MyImagePath)

        myCommand.ExecuteNonQuery()
            ' Commit is reached only if both the delete and the insert succeed. If either throws,
            ' the Finally block still closes the connection and the exception skips setting
            ' myChanges.
            myTransaction.Commit()
        Finally
            myConnection.Close()
        End Try
        myChanges = True
    End Sub

#Region "deleting the existing record"
    ''' <summary>
    ''' Removes the row with key myId on its own connection, without a transaction. It does nothing
    ''' visible if no row has that id.
    ''' </summary>
    Public Sub Delete_Doctor()
        Dim myConnection As OleDbConnection
        Dim myCommand As OleDbCommand
        myConnection = New OleDbConnection

        myConnection.ConnectionString = connectionString
        myConnection.Open()
        myCommand = New OleDbCommand
        myCommand.Connection = myConnection
        myCommand.CommandText = "delete from dname where id=? "
        myCommand.Parameters.AddWithValue("@id", myId)
        myCommand.ExecuteNonQuery()
        myConnection.Close()
    End Sub
#End Region

    ''' <summary>
    ''' Fills the controls from the row whose id is myId. When no row matches, the fields keep
    ''' whatever they held before.
    ''' </summary>
    Public Sub Load_Detail()
        Dim myConnection As New OleDbConnection
        myConnection.ConnectionString = connectionString
        myConnection.Open()
        Dim dt As New DataTable
        Dim myCommand As OleDbCommand
        Dim da As OleDbDataAdapter
        myCommand = New OleDbCommand
        myCommand.Connection = myConnection
        myCommand.CommandText = "select * from dname where id=?"
        myCommand.Parameters.AddWithValue("@id", myId)
        da = New OleDbDataAdapter(myCommand)
        da.Fill(dt)
        myConnection.Close()
        If dt.Rows.Count > 0 Then
            Dim DR As DataRow = dt.Rows(0)
            txtCode.Text = DR.Item("code")
            txtReg.Text = DR.Item("reg")
            txtName.Text = DR.Item("dname")
            txtAdd1.Text = DR.Item("add1")
            txtAdd2.Text = DR.Item("add2")
            txtCity.Text = DR.Item("city")
            txtPinCode.Text = DR.Item("pincode")
            txtState.Text = DR.Item("states")
            txtCountry.Text = DR.Item("country")
            txtMobile.Text = DR.Item("mobile")
            txtPhClin.Text = DR.Item("phclin")
            txtPhResi.Text = DR.Item("phres")
            txtPhAsist.Text = DR.Item("phasist")
            txtEmail.Text = DR.Item("email")
            txtRemark.Text = DR.Item("remark")
            txtNote.Text = DR.Item("notes")
            CheckBox1.CheckState = DR.Item("did")

            ' Concatenating with an empty string turns a database null in images into "", so the
            ' no-photo branch applies.
            MyImagePath = DR.Item("images") & String.Empty
            If MyImagePath.Length = 0 Then
                imgLedger.Image = My.Resources.nophotoicon
            Else
                ' The image is copied into a new Bitmap and the file-backed image is disposed.
                ' This releases the lock Image.FromFile holds on the file, so the photo file can
                ' later be replaced.
                Using img As Image = Image.FromFile(MyImagePath)
                    imgLedger.Image = New Bitmap(img)
                End Using
            End If
        End If
    End Sub
End Class
