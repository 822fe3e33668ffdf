' A small dialog for editing one date, with the mode chosen by myWork, which the caller must set
' before the form loads. In "entryDate" mode it edits the default entry date kept in the eDates
' table. In "freezeDate" mode it edits the sales/purchase freeze date kept in slipno row 2 and in
' Setting. Load fills txtDateFrom, and Save writes the value through entryDate or freezeDate. Save
' then runs the Cancel logic, which closes this form and ShadowForm and restores whichever caller
' applies.
Imports WelsaVel.setupmodule
Imports WelsaVel.transactionmodule
Imports System.Data.OleDb
Public Class DateEditForm
    Public meLoadFrom As String
    ''' <summary>
    ''' Selects the mode. Any value other than "entryDate" or "freezeDate" leaves the box blank and
    ''' makes Save and Cancel do nothing.
    ''' </summary>
    Public myWork As String

    Public Sub New()
        InitializeComponent()
        MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub DateEditForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Width = 405
        Height = 167

        ' Centres the dialog inside the main area, using mainwidth and mainheight2 rather than
        ' this form's parent size.
        Left = (mainwidth - Width) / 2
        Top = (mainheight2 - Height) / 2

        If myWork = "entryDate" Then
            lblTitle.Text = "ENTRY DATE"
        End If

        Dim mycon1 As New OleDbConnection
        mycon1.ConnectionString = CompanyModule.connectionString
        mycon1.Open()

        Dim oledbcomm As New OleDbCommand
        oledbcomm = New OleDbCommand
        oledbcomm.Connection = mycon1


        If myWork = "entryDate" Then
            oledbcomm.CommandText = "select * from eDates where efrom='entryDate' "
            Dim da As New OleDbDataAdapter(oledbcomm)
            Dim dt As New DataTable
            da.Fill(dt)
            mycon1.Close()
            If dt.Rows.Count > 0 Then
                If IsDate(dt.Rows(0).Item("edt")) Then
                    Dim savedDate As Date = Convert.ToDateTime(dt.Rows(0).Item("edt"))
                    ' Clamps the saved date into the financial year. A date after the year end
                    ' shows financialyearto, a date before the start shows financialyearfrom, and
                    ' anything in between shows unchanged.
                    txtDateFrom.Text = IIf(savedDate >= financialyearto, Format(financialyearto, "dd-MM-yyyy"), IIf(savedDate <= financialyearfrom, Format(financialyearfrom, "dd-MM-yyyy"), Format(savedDate, "dd-MM-yyyy")))
                Else
                    ' A stored value that is not a date falls back to TODAY, clamped the same way.
                    txtDateFrom.Text = IIf(TODAY >= financialyearto, Format(financialyearto, "dd-MM-yyyy"), IIf(TODAY <= financialyearfrom, Format(financialyearfrom, "dd-MM-yyyy"), Format(TODAY, "dd-MM-yyyy")))
                End If
            Else
                ' With no saved row, TODAY is also clamped to the financial year.
                txtDateFrom.Text = IIf(TODAY >= financialyearto, Format(financialyearto, "dd-MM-yyyy"), IIf(TODAY <= financialyearfrom, Format(financialyearfrom, "dd-MM-yyyy"), Format(TODAY, "dd-MM-yyyy")))
            End If
        ElseIf myWork = "freezeDate" Then
            ' The freeze date is shown only if it parses and is later than the 1980 cut-off.
            ' Otherwise today's date is shown, and unlike entry mode it is not clamped.
            If IsDate(Setting.FreezeSalesPurchaseDate) AndAlso Convert.ToDateTime(Setting.FreezeSalesPurchaseDate) > Convert.ToDateTime("01-01-1980") Then
                txtDateFrom.Text = Format(Setting.FreezeSalesPurchaseDate, "dd-MM-yyyy")
            Else
                txtDateFrom.Text = Format(TODAY.Date, "dd-MM-yyyy")
            End If
        End If


    End Sub
    Private Sub txtDateFrom_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDateFrom.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub
    Private Sub txtDateFrom_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDateFrom.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub


    Private Sub txtDateFrom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDateFrom.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Escape behaves exactly like pressing Cancel.
            btnCancel_Click(btnCance, New EventArgs())
        ElseIf e.KeyCode = Keys.Enter Then
            btnSave.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            btnCance.Focus()
        End If
    End Sub
    Private Sub btnSave_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Enter, btnCance.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub
    Private Sub btnSave_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Leave, btnCance.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If myWork = "entryDate" Then
            entryDate()
        ElseIf myWork = "freezeDate" Then
            freezeDate()
        End If
        ' After saving, the Cancel path is reused so that closing and restoring the caller happens
        ' in one place.
        btnCancel_Click(btnCance, New EventArgs)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCance.Click
        If myWork = "entryDate" Then
            Me.Close()
            ' In entry mode the frame is reloaded and mainform is re-enabled with focus on its
            ' first button.
            ShadowForm.Close()
            loadframe()
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
        ElseIf myWork = "freezeDate" Then
            ' In freeze mode the list form and its grid are re-enabled before this dialog closes.
            VatAndSTListForm.Enabled = True
            VatAndSTListForm.DGV.Enabled = True
            Me.Close()
            ShadowForm.Close()
        End If
    End Sub
    Sub entryDate()
        Dim mycon As New OleDbConnection
        mycon.ConnectionString = CompanyModule.connectionString
        mycon.Open()

        Dim oledbcomm As New OleDbCommand
        oledbcomm = New OleDbCommand
        oledbcomm.Connection = mycon
        ' Deleting before inserting keeps a single entryDate row, which matters because Load reads
        ' only the first row.
        oledbcomm.CommandText = "delete from eDates where efrom='entryDate' "
        oledbcomm.ExecuteNonQuery()

        ' OleDb binds parameters by position, so the repeated "@a" names are harmless. The order
        ' must match edt, efrom and ceby. Convert.ToDateTime throws if the text is not a valid
        ' date in the current culture.
        oledbcomm.CommandText = "insert into eDates(edt,efrom,ceby) values(?,?,?)"
        oledbcomm.Parameters.AddWithValue("@a", Convert.ToDateTime(Me.txtDateFrom.Text))
        oledbcomm.Parameters.AddWithValue("@a", "entryDate")
        oledbcomm.Parameters.AddWithValue("@a", EncryptDecrypt.EncryptData(currentuserNAME))
        oledbcomm.ExecuteNonQuery()

        mycon.Close()
    End Sub

    Sub freezeDate()
        Dim mycon As New OleDbConnection
        mycon.ConnectionString = CompanyModule.connectionString
        mycon.Open()

        Dim oledbcomm As New OleDbCommand
        oledbcomm = New OleDbCommand
        oledbcomm.Connection = mycon

        ' Only the row with srno=2 is updated. If that row is missing, nothing is written, yet
        ' Setting below is still changed.
        oledbcomm.CommandText = "update slipno set misc18=? where srno=2"
        oledbcomm.Parameters.AddWithValue("@a", Convert.ToDateTime(Me.txtDateFrom.Text))
        oledbcomm.ExecuteNonQuery()


        ' Keeps the in-memory setting in step with the database, so the next Load in freeze mode
        ' shows the new value.
        Setting.FreezeSalesPurchaseDate = Convert.ToDateTime(Me.txtDateFrom.Text)
        mycon.Close()
    End Sub

End Class
