''' <summary>
''' The petrol pump's day-wise rates (Daily Working > Day Wise Rates): for each day of the period
''' the rates at which each product was sold, with the quantity and amount sold at that rate. After
''' the dates the products are picked in the item list (multiselect, all ticked, of the groups of
''' the metred products); the pick comes back in myItemCodeList and runs Do_Report.
''' </summary>
Public Class PetrolPumpDayWiseRatesForm
    Public myReportFor As String
    Public myReportType As String
    Public myItemCodeList As String

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub PetrolPumpDayWiseRatesForm_Load(sender As Object, e As EventArgs) Handles Me.Load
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
        txtDateTo.Text = Format(Today, "dd-MM-yyyy")
        FormatDataGridView(DGV, StyleGrid.Bold, Me.BackColor, "Courier New", Color.Blue, Color.Black, Color.White, 4)
        DGV.Columns.Clear()
        For Each col() As String In {New String() {"edate", "Date"}, New String() {"billname", "Item"}, New String() {"rate", "Rate"},
                                     New String() {"qty", "Qty"}, New String() {"amount", "Amount"}}
            DGV.Columns.Add(col(0), col(1))
            DGV.Columns(col(0)).Width = IIf(col(0) = "billname", 350, 150)
            If col(0) <> "edate" And col(0) <> "billname" Then DGV.Columns(col(0)).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Next
        DGV.ColumnHeadersVisible = True
    End Sub

    Private Sub txtDate_Enter(sender As Object, e As EventArgs) Handles txtDateFrom.Enter, txtDateTo.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub txtDate_Leave(sender As Object, e As EventArgs) Handles txtDateFrom.Leave, txtDateTo.Leave
        sender.BackColor = Color.WhiteSmoke
        sender.ForeColor = Color.Blue
    End Sub

    Private Sub txtDate_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDateFrom.KeyDown, txtDateTo.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            Dim d As Date
            If Not Date.TryParseExact(sender.Text, "dd-MM-yyyy", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, d) Then
                MsgBox("Invalid Date", MsgBoxStyle.Critical)
                Return
            End If
            If sender Is txtDateFrom Then
                txtDateTo.Focus()
            Else
                Select_Items()
            End If
        ElseIf e.KeyCode = Keys.Escape Then
            Me.Close()
            loadframe()
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
        End If
    End Sub

    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Escape Then txtDateFrom.Focus()
    End Sub

    ''' <summary>
    ''' Opens the item list in multiselect mode on the groups of the products that have a metre
    ''' (metremst), every row ticked. With no metred product the report runs for all items.
    ''' </summary>
    Private Sub Select_Items()
        Dim dt As New DataTable
        Using cn As New OleDb.OleDbConnection(CompanyModule.connectionString)
            Dim da As New OleDb.OleDbDataAdapter("select distinct i.gcode from items as i,metremst as m where i.code=m.itemcode", cn)
            da.Fill(dt)
        End Using
        Dim groups As String = String.Empty
        For Each dr As DataRow In dt.Rows
            groups &= IIf(groups.Length > 0, ",", "") & "'" & Replace(dr("gcode") & "", "'", "''") & "'"
        Next
        If groups.Length = 0 Then
            myItemCodeList = ""
            Do_Report()
            Return
        End If
        Me.Enabled = False
        ShadowForm.Close()
        ShadowForm.Show()
        ifIndex += 1
        newItemListForm(ifIndex) = New itemform
        newItemListForm(ifIndex).GroupCodeList = groups
        newItemListForm(ifIndex).meLoadAs = "multiselect"
        newItemListForm(ifIndex).meCallFrom = Me.Name
        ShadowForm.ShadoAlign(newItemListForm(ifIndex))
        For i As Integer = 0 To newItemListForm(ifIndex).DGV.Rows.Count - 1
            newItemListForm(ifIndex).DGV.Rows(i).Cells("check").Value = True
        Next
    End Sub

    ''' <summary>
    ''' Fills the grid with the sale rows (flag 9, not deleted or cancelled) of the period, of the
    ''' items in myItemCodeList when it holds any, one row per day, item and rate.
    ''' </summary>
    Public Sub Do_Report()
        Me.Enabled = True
        Dim dateFrom As Date = Date.ParseExact(txtDateFrom.Text, "dd-MM-yyyy", Globalization.CultureInfo.InvariantCulture)
        Dim dateTo As Date = Date.ParseExact(txtDateTo.Text, "dd-MM-yyyy", Globalization.CultureInfo.InvariantCulture)
        Dim sql As String = "select d.[date] as edate,i.billname,d.rate,sum(d.qty) as qty,sum(d.amount) as amount from dis as d,items as i " &
            "where i.code=d.code and d.flag='9' and (d.mfritem is null or (d.mfritem<>'DELETE' and d.mfritem<>'CANCEL')) and d.[date]>=? and d.[date]<=? "
        If myItemCodeList IsNot Nothing AndAlso myItemCodeList.Length > 0 Then
            ' Only Val results reach the SQL text, so the list can hold nothing but numbers.
            Dim codes As String = "0"
            For Each c As String In Split(myItemCodeList.Replace("'", ""), ",")
                codes &= "," & Val(c)
            Next
            sql &= " and d.code in(" & codes & ") "
        End If
        sql &= "group by d.[date],i.billname,d.rate order by d.[date],i.billname,d.rate"
        Dim dt As New DataTable
        Using cn As New OleDb.OleDbConnection(CompanyModule.connectionString)
            Dim cmd As New OleDb.OleDbCommand(sql, cn)
            cmd.Parameters.AddWithValue("@df", dateFrom)
            cmd.Parameters.AddWithValue("@dt", dateTo)
            Dim da As New OleDb.OleDbDataAdapter(cmd)
            da.Fill(dt)
        End Using

        lblTitle.Text = "DAY WISE RATES FROM " & txtDateFrom.Text & " TO " & txtDateTo.Text
        DGV.Rows.Clear()
        For Each dr As DataRow In dt.Rows
            Dim r As Integer = DGV.Rows.Add()
            DGV("edate", r).Value = Format(Convert.ToDateTime(dr("edate")), "dd-MM-yyyy")
            DGV("billname", r).Value = dr("billname") & ""
            DGV("rate", r).Value = Format(Val(dr("rate") & ""), "0.00")
            DGV("qty", r).Value = Format(Val(dr("qty") & ""), "0.00")
            DGV("amount", r).Value = Format(Val(dr("amount") & ""), "0.00")
        Next
        myItemCodeList = ""
        DGV.Focus()
    End Sub
End Class
