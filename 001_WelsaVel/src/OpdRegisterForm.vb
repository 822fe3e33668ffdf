' Shows O.P.D. registrations in a grid and hands one of them to the entry form. Fill_DGV reads the
' opd rows in the stored date range, joined to the consultant name. It then relabels and formats
' the grid columns and writes the patient count and fee total into the footer. On Enter the form
' disables itself and opens a new OpdRegistrationForm at the next opdIndex of the shared
' newOPDForm array. That form's Exit_Me later re-enables OpdRegisterForm and calls Fill_DGV so the
' edit shows.
Imports System.Data.OleDb
''' <summary>
''' The O.P.D. registrations (table opd) of the period myFromDate to myToDate, both today until the
''' period form sets them and calls Fill_DGV. Enter opens the row in OpdRegistrationForm to modify;
''' Escape goes back to the main menu.
''' </summary>
Public Class OpdRegisterForm
    Public meLoadAs As String
    ''' <summary>
    ''' Both bounds are compared inclusively against edate, so equal dates list one day.
    ''' </summary>
    Public myFromDate As Date = Today.Date
    Public myToDate As Date = Today.Date

    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub OpdRegisterForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Left = 0
        Me.Top = 0
        Me.Width = mainwidth
        Me.Height = mainheight2 - 1
        Fill_DGV()
    End Sub

    Public Sub Fill_DGV()
        Dim con As New OleDbConnection(connectionString)
        con.Open()
        ' OleDb matches ? placeholders by position, not by name, so the from date must be added
        ' before the to date. The left join keeps a registration whose doctcode matches no
        ' consultant, with a blank cname.
        Dim da As New OleDbDataAdapter("select o.voucher,o.opdno,o.daily,o.edate,o.etime,o.uhid,o.pname,o.age,o.agetype,o.[sex],o.mobile,o.city,c.cname,o.casualty,o.amount,o.paymode from opd as o left join consultant as c on c.id=o.doctcode where o.edate>=? and o.edate<=? order by o.opdno", con)
        da.SelectCommand.Parameters.AddWithValue("@df", myFromDate)
        da.SelectCommand.Parameters.AddWithValue("@dt", myToDate)
        Dim dt As New DataTable
        da.Fill(dt)
        con.Close()
        DGV.DataSource = dt
        DGV.Columns("voucher").Visible = False
        ' The entries are pairs of column name and header text, read two at a time. agetype gets
        ' an empty header so it sits unlabelled beside Age.
        Dim heads() As String = {"opdno", "O.P.D. No.", "daily", "Daily", "edate", "Date", "etime", "Time", "uhid", "U.H.I.D.", "pname", "Patient", "age", "Age", "agetype", "", "sex", "Sex", "mobile", "Mobile", "city", "City", "cname", "Consultant", "casualty", "Casualty", "amount", "Amount", "paymode", "Pay Mode"}
        For i As Integer = 0 To heads.Length - 1 Step 2
            DGV.Columns(heads(i)).HeaderText = heads(i + 1)
        Next
        DGV.Columns("edate").DefaultCellStyle.Format = "dd-MM-yyyy"
        DGV.Columns("pname").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        DGV.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Dim total As Double = 0
        For Each r As DataRow In dt.Rows
            ' Joining with an empty string makes a null amount blank, and Val reads blank as 0.
            ' For example, amounts 200, null and 150 total 350.00.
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
            ' Marking Enter handled keeps the grid from moving to the next row, so the row that is
            ' opened stays the current one.
            e.Handled = True
            ' This form stays disabled while the entry form is open. The entry form's Exit_Me
            ' enables it again.
            Me.Enabled = False
            opdIndex = opdIndex + 1
            newOPDForm(opdIndex) = New OpdRegistrationForm
            newOPDForm(opdIndex).myDocType = "OPD"
            newOPDForm(opdIndex).meLoadAs = "modify"
            ' Exit_Me returns here only when this Name equals the text NameOf(OpdRegisterForm)
            ' gives; otherwise it goes to the main menu.
            newOPDForm(opdIndex).meLoadFrom = Me.Name
            newOPDForm(opdIndex).myVoucher = Val(DGV.Item("voucher", DGV.CurrentRow.Index).Value & "")
            newOPDForm(opdIndex).Show()
            newOPDForm(opdIndex).txtPatientPre.Focus()
        End If
    End Sub

End Class
