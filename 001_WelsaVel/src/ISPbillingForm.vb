''' <summary>
''' Auto Billing for an internet service provider (Sale > Auto Billing): lists the customers whose
''' next bill falls due up to the date given. A customer's plan and bill cycle (months) stand in
''' ISPdetail (ISPForm); the last bill in ISPbills, which the sale bill's save keeps at one row a
''' party. The next bill is due a cycle after the last one, or on the start date before the first.
''' Enter on a customer opens a new sale bill for that party; its save moves the customer on.
''' </summary>
Public Class ISPbillingForm
    Public meLoadAs As String
    Public meLoadFrom As String

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    ''' <summary>
    ''' The date a customer's next bill falls due: lastBill plus cycleMonths months, or the start
    ''' date (dd-MM-yyyy) when the customer was never billed; Date.MinValue for an unreadable start.
    ''' </summary>
    Public Shared Function NextBillDate(startDate As String, cycleMonths As String, lastBill As Object) As Date
        If lastBill IsNot Nothing AndAlso Not IsDBNull(lastBill) Then
            Return Convert.ToDateTime(lastBill).Date.AddMonths(CInt(Val(cycleMonths & "")))
        End If
        Dim d As Date
        If Date.TryParseExact(Trim(startDate & ""), "dd-MM-yyyy", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, d) Then Return d
        Return Date.MinValue
    End Function

    Private Sub ISPbillingForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Width = mainwidth
        Me.Height = mainheight2 - 1
        Me.Left = 0
        Me.Top = 0
        Panel2.Top = lblTitle.Height
        Panel2.Width = Me.Width
        DGV.Top = Panel2.Top + Panel2.Height
        DGV.Width = Me.Width
        DGV.Height = Me.Height - DGV.Top - 5
        txtDateFrom.Text = Format(Today, "dd-MM-yyyy")
        FormatDataGridView(DGV, StyleGrid.Bold, Me.BackColor, "Courier New", Color.Blue, Color.Black, Color.White, 4)
        DGV.Columns.Clear()
        For Each col() As String In {New String() {"lname", "Customer"}, New String() {"city", "City"}, New String() {"plan", "Plan"},
                                     New String() {"rate", "Rate"}, New String() {"bcycle", "Cycle"}, New String() {"lastbill", "Last Bill"},
                                     New String() {"duedate", "Due On"}, New String() {"codep", "codep"}}
            DGV.Columns.Add(col(0), col(1))
            DGV.Columns(col(0)).Width = IIf(col(0) = "lname" Or col(0) = "plan", 250, 130)
        Next
        DGV.Columns("rate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("bcycle").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("codep").Visible = False
        DGV.ColumnHeadersVisible = True
    End Sub

    ''' <summary>Fills the grid with the customers due up to txtDateFrom, earliest first.</summary>
    Public Sub Load_Due()
        Dim upTo As Date = Date.ParseExact(txtDateFrom.Text, "dd-MM-yyyy", Globalization.CultureInfo.InvariantCulture)
        Dim dt As New DataTable
        Using cn As New OleDb.OleDbConnection(CompanyModule.connectionString)
            Dim da As New OleDb.OleDbDataAdapter("select d.codep,d.bcycle,d.edate,l.lname,l.city,i.billname,i.ratea,b.edate as lastbill " &
                "from ((ISPdetail as d inner join ledgername as l on l.id=d.codep) left join items as i on i.code=d.code) " &
                "left join ISPbills as b on b.codep=d.codep order by l.lname", cn)
            da.Fill(dt)
        End Using
        Dim due As New List(Of KeyValuePair(Of Date, DataRow))
        For Each dr As DataRow In dt.Rows
            Dim nextBill As Date = NextBillDate(dr("edate") & "", dr("bcycle") & "", dr("lastbill"))
            If nextBill <= upTo Then due.Add(New KeyValuePair(Of Date, DataRow)(nextBill, dr))
        Next
        DGV.Rows.Clear()
        For Each kv In due.OrderBy(Function(x) x.Key)
            Dim r As Integer = DGV.Rows.Add()
            DGV("lname", r).Value = kv.Value("lname") & ""
            DGV("city", r).Value = kv.Value("city") & ""
            DGV("plan", r).Value = kv.Value("billname") & ""
            DGV("rate", r).Value = Format(Val(kv.Value("ratea") & ""), "0.00")
            DGV("bcycle", r).Value = kv.Value("bcycle") & ""
            DGV("lastbill", r).Value = If(IsDBNull(kv.Value("lastbill")), "", Format(kv.Value("lastbill"), "dd-MM-yyyy"))
            DGV("duedate", r).Value = If(kv.Key = Date.MinValue, "", Format(kv.Key, "dd-MM-yyyy"))
            DGV("codep", r).Value = kv.Value("codep") & ""
        Next
        lblTitle.Text = "AUTO BILLING : " & DGV.Rows.Count & " BILLS DUE UPTO " & txtDateFrom.Text
        If DGV.Rows.Count > 0 Then DGV.Focus()
    End Sub

    Private Sub Close_Me()
        Me.Close()
        ispfIndex = ispfIndex - 1
    End Sub

    Private Sub txtDateFrom_Enter(sender As Object, e As EventArgs) Handles txtDateFrom.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub txtDateFrom_Leave(sender As Object, e As EventArgs) Handles txtDateFrom.Leave
        sender.BackColor = Color.WhiteSmoke
        sender.ForeColor = Color.Blue
    End Sub

    Private Sub txtDateFrom_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDateFrom.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            Dim d As Date
            If Date.TryParseExact(txtDateFrom.Text, "dd-MM-yyyy", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, d) Then
                Load_Due()
            Else
                MsgBox("Invalid Date", MsgBoxStyle.Critical)
            End If
        ElseIf e.KeyCode = Keys.Escape Then
            Close_Me()
            loadframe()
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
        End If
    End Sub

    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Escape Then
            txtDateFrom.Focus()
        ElseIf e.KeyCode = Keys.Enter AndAlso DGV.CurrentRow IsNot Nothing Then
            e.Handled = True
            ' The sale bill opens as Sale > New Bill opens it, then takes this customer as its
            ' party, unless the series picker still holds it.
            Dim codep As String = DGV("codep", DGV.CurrentRow.Index).Value & ""
            Dim lastIndex As Integer = TFindex
            Close_Me()
            mainform.newsalesmenu_Click(mainform.newsalesmenu, New EventArgs())
            If TFindex > lastIndex AndAlso newTranForm(TFindex).Enabled Then
                newTranForm(TFindex).Get_LedgerDetail(codep)
                newTranForm(TFindex).MyParty_LoadInTransaction()
            End If
        End If
    End Sub
End Class
