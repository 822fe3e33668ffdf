''' <summary>
''' Kitchen display of the open KOTs: the same tickets PendingKOTPrintForm prints (mdis rows with a
''' challan, type "S", not cancelled and not yet billed), one tile each with its lines from dis
''' (DELETE and CANCEL lines left out). A ticket leaves the display once it is billed or cancelled;
''' the Done button takes it off this display at once.
''' </summary>
Public Class KitchenDisplayForm
    ''' <summary>voucher of each ticket marked done on this display.</summary>
    Private DoneVouchers As New HashSet(Of String)

    ''' <summary>
    ''' One row per ticket line: the ticket's voucher, challan and chdate with the item name and
    ''' quantity, ordered by challan. Shared with KitchenDisplayFormType2.
    ''' </summary>
    Public Shared Function PendingKotLines() As DataTable
        Dim con As New OleDb.OleDbConnection
        con.ConnectionString = connectionString
        Dim cmd As New OleDb.OleDbCommand
        cmd.Connection = con
        cmd.CommandText = "select m.voucher,m.challan,m.chdate,i.name,d.qty from mdis as m,dis as d,items as i where m.challan<>'' and m.type=? and m.canc=? and m.account=? " &
            "and d.voucher=m.voucher and d.vcn=m.challan and d.mfritem<>'DELETE' and d.mfritem<>'CANCEL' and i.code=d.code order by m.challan"
        cmd.Parameters.AddWithValue("@type", "S")
        cmd.Parameters.AddWithValue("@canc", "N")
        cmd.Parameters.AddWithValue("@account", "N")
        Dim dt As New DataTable
        Dim da As New OleDb.OleDbDataAdapter(cmd)
        da.Fill(dt)
        Return dt
    End Function

    Private Sub KitchenDisplayForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        LoadKots()
        TimerRefresh.Start()
    End Sub

    Private Sub TimerRefresh_Tick(sender As Object, e As EventArgs) Handles TimerRefresh.Tick
        LoadKots()
    End Sub

    Private Sub KitchenDisplayForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub KitchenDisplayForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        TimerRefresh.Stop()
    End Sub

    ''' <summary>Rebuilds the tiles: one per open ticket not marked done here.</summary>
    Public Sub LoadKots()
        Dim dt As DataTable
        Try
            dt = PendingKotLines()
        Catch ex As Exception
            LblTitle.Text = "Kitchen Display (" & ex.Message & ")"
            Exit Sub
        End Try
        FlpKot.SuspendLayout()
        FlpKot.Controls.Clear()
        Dim tile As Panel = Nothing
        Dim lines As ListBox = Nothing
        Dim lastVoucher As String = Nothing
        Dim count As Integer = 0
        For Each dr As DataRow In dt.Rows
            Dim voucher As String = dr("voucher").ToString
            If DoneVouchers.Contains(voucher) Then Continue For
            If voucher <> lastVoucher Then
                lastVoucher = voucher
                count += 1
                tile = New Panel With {.Size = New Size(230, 260), .BackColor = Color.White, .Margin = New Padding(6)}
                Dim head As New Label With {.Dock = DockStyle.Top, .Height = 40, .BackColor = Color.DarkOrange, .ForeColor = Color.White,
                    .Font = New Font("Calibri", 12.0!, FontStyle.Bold), .TextAlign = ContentAlignment.MiddleCenter,
                    .Text = dr("challan") & "  " & If(IsDate(dr("chdate")), Format(Convert.ToDateTime(dr("chdate")), "dd-MM HH:mm"), "")}
                lines = New ListBox With {.Dock = DockStyle.Fill, .Font = New Font("Calibri", 12.0!), .BorderStyle = BorderStyle.None}
                Dim btnDone As New Button With {.Dock = DockStyle.Bottom, .Height = 36, .Text = "Done", .Tag = voucher,
                    .BackColor = Color.Green, .ForeColor = Color.White, .Font = New Font("Calibri", 12.0!, FontStyle.Bold)}
                AddHandler btnDone.Click, AddressOf BtnDone_Click
                tile.Controls.Add(lines)
                tile.Controls.Add(head)
                tile.Controls.Add(btnDone)
                FlpKot.Controls.Add(tile)
            End If
            lines.Items.Add(Format(Val(dr("qty") & String.Empty), "0.##") & "  x  " & dr("name"))
        Next
        FlpKot.ResumeLayout()
        LblTitle.Text = "Kitchen Display  (" & count & " open)"
    End Sub

    Private Sub BtnDone_Click(sender As Object, e As EventArgs)
        DoneVouchers.Add(CType(sender, Button).Tag.ToString)
        LoadKots()
    End Sub
End Class
