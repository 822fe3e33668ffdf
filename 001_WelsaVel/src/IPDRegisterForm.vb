' Lists the ipd admissions whose edate falls in the period, with the consultant's and room's names
' joined in, and totals their amount. Load fills it once with today's dates; Fill_DGV is public so
' it can be run again after myFromDate and myToDate change, or after an admission is edited. Enter
' passes the row's hidden voucher to a new IPDRegistrationForm held in the shared newIPDForm array
' and disables this list; that form's Exit_Me enables it and refills it.
Imports System.Data.OleDb
''' <summary>
''' The I.P.D. registrations (table ipd) of the period myFromDate to myToDate, both today until the
''' period form sets them and calls Fill_DGV. Enter opens the row in IPDRegistrationForm to modify;
''' Escape goes back to the main menu.
''' </summary>
Public Class IPDRegisterForm
    Public meLoadAs As String
    ''' <summary>
    ''' Both dates are midnight values, and the query keeps edate&gt;=from and edate&lt;=to, so both
    ''' end days are in the range.
    ''' </summary>
    Public myFromDate As Date = Today.Date
    Public myToDate As Date = Today.Date

    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub IPDRegisterForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Left = 0
        Me.Top = 0
        Me.Width = mainwidth
        Me.Height = mainheight2 - 1
        Fill_DGV()
    End Sub

    Public Sub Fill_DGV()
        Dim con As New OleDbConnection(connectionString)
        con.Open()
        Dim da As New OleDbDataAdapter("select o.voucher,o.ipdno,o.daily,o.opdno,o.edate,o.etime,o.uhid,o.pname,o.age,o.agetype,o.[sex],o.mobile,o.city,c.cname,r.rname,o.casualty,o.amount,o.paymode from (ipd as o left join consultant as c on c.id=o.doctcode) left join room as r on r.id=o.roomid where o.edate>=? and o.edate<=? order by o.ipdno", con)
        ' OleDb fills the ? marks by position, not by name, so these two must be added in the
        ' order the marks appear.
        da.SelectCommand.Parameters.AddWithValue("@df", myFromDate)
        da.SelectCommand.Parameters.AddWithValue("@dt", myToDate)
        Dim dt As New DataTable
        da.Fill(dt)
        con.Close()
        DGV.DataSource = dt
        ' The voucher is bound but hidden; Enter reads it to open the right row.
        DGV.Columns("voucher").Visible = False
        ' Column name and header text in pairs, read two at a time; agetype gets an empty header
        ' so it reads as part of Age.
        Dim heads() As String = {"ipdno", "I.P.D. No.", "opdno", "O.P.D. No.", "daily", "Daily", "edate", "Date", "etime", "Time", "uhid", "U.H.I.D.", "pname", "Patient", "age", "Age", "agetype", "", "sex", "Sex", "mobile", "Mobile", "city", "City", "cname", "Consultant", "rname", "Room", "casualty", "Casualty", "amount", "Amount", "paymode", "Pay Mode"}
        For i As Integer = 0 To heads.Length - 1 Step 2
            DGV.Columns(heads(i)).HeaderText = heads(i + 1)
        Next
        DGV.Columns("edate").DefaultCellStyle.Format = "dd-MM-yyyy"
        DGV.Columns("pname").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        DGV.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Dim total As Double = 0
        ' Val of amount & "" counts a null amount as 0: amounts 500, null and 250.5 give 750.5,
        ' shown as "750.50".
        For Each r As DataRow In dt.Rows
            total += Val(r("amount") & "")
        Next
        lblPeriod.Text = "From " & Format(myFromDate, "dd-MM-yyyy") & " To " & Format(myToDate, "dd-MM-yyyy")
        lblTotal.Text = "Patients : " & dt.Rows.Count & "    Amount : " & Format(total, "0.00") & "  "
    End Sub

    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            loadframe()
            mainform.Enabled = True
            mainform.Activate()
        ElseIf e.KeyCode = Keys.Enter AndAlso DGV.CurrentRow IsNot Nothing Then
            e.Handled = True
            Me.Enabled = False
            ' Each Enter takes the next slot in newIPDForm; the counter is never lowered here.
            ipdIndex = ipdIndex + 1
            newIPDForm(ipdIndex) = New IPDRegistrationForm
            newIPDForm(ipdIndex).myDocType = "IPD"
            newIPDForm(ipdIndex).meLoadAs = "modify"
            ' Exit_Me in the entry form compares this against NameOf(IPDRegisterForm) to decide
            ' whether to come back here.
            newIPDForm(ipdIndex).meLoadFrom = Me.Name
            newIPDForm(ipdIndex).myVoucher = Val(DGV.Item("voucher", DGV.CurrentRow.Index).Value & "")
            newIPDForm(ipdIndex).Show()
            newIPDForm(ipdIndex).txtUHID.Focus()
        End If
    End Sub

End Class
