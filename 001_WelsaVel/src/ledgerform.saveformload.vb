Partial Friend Class ledgerform

    ''' <summary>
    ''' Fills the list from dtLedger with the ledgers of one kind (mt, kept in myReal): "All", "CB"
    ''' (cash and bank: C1, G1, C2), "Duplicate" (ledgers whose name is used more than once) or an
    ''' account-group code matched as a prefix of ordno ("C6", "D31", ...). The choices made in the
    ''' pickers (MyLedgerFilterClass) narrow it, hidden ledgers (misc) follow myHides as in
    ''' AllLedgerFormNew, and LedgerCode_DontShow is left out. Ticked rows sort first.
    ''' </summary>
    Public Sub saveformload(ByVal mt As String)
        myReal = Trim(mt & String.Empty)
        Select Case myReal
            Case "All", ""
                SQL = "ordno<>'' "
            Case "CB"
                SQL = "(ordno='C1' OR ordno='G1' OR ordno='C2') "
            Case "Duplicate"
                Dim names As String = String.Join(",", dtLedger.AsEnumerable().
                    GroupBy(Function(r) Trim(r("lname") & String.Empty).ToUpper()).
                    Where(Function(g) g.Count() > 1).
                    Select(Function(g) "'" & Trim(g.First()("lname") & String.Empty).Replace("'", "''") & "'"))
                SQL = If(names.Length > 0, "trim(lname) in(" & names & ") ", "1=0 ")
            Case Else
                SQL = "substring(ordno,1," & Len(myReal) & ")='" & myReal.Replace("'", "''") & "' "
        End Select
        If MyLedgerFilterClass.AcGroupCodeList.Length > 0 Then SQL &= " and ordno in(" & MyLedgerFilterClass.AcGroupCodeList & ") "
        If MyLedgerFilterClass.AreaCodeList.Length > 0 Then SQL &= " and area in(" & MyLedgerFilterClass.AreaCodeList & ") "
        If MyLedgerFilterClass.RoutCodeList.Length > 0 Then SQL &= " and rout in(" & MyLedgerFilterClass.RoutCodeList & ") "
        If MyLedgerFilterClass.SalManCodeList.Length > 0 Then SQL &= " and mr in(" & MyLedgerFilterClass.SalManCodeList & ") "
        If MyLedgerFilterClass.CityCodeList.Length > 0 Then SQL &= " and city in(" & MyLedgerFilterClass.CityCodeList & ") "
        If MyLedgerFilterClass.BalanceOnly = "yes" Then SQL &= " and balance>0 "
        If Trim(myHides & String.Empty) <> "YES" Then
            If Trim(myHides & String.Empty) = "ONLY" Then
                SQL &= " and misc='YES' "
            Else
                SQL &= " and misc='NO' "
            End If
        End If
        If Trim(LedgerCode_DontShow & String.Empty).Length > 0 Then SQL &= " and id<>'" & Trim(LedgerCode_DontShow).Replace("'", "''") & "' "

        myDt = dtLedger.Copy()
        ' The ledger tables carry the tick column already, empty (LedgerModule.AddLedgerDisplayColumns): every row starts unticked.
        If Not myDt.Columns.Contains("check") Then myDt.Columns.Add("check", GetType(Boolean))
        For Each r As DataRow In myDt.Rows
            r("check") = False
        Next
        DGV.DataSource = New DataView(myDt, SQL, sqlOrder, DataViewRowState.CurrentRows)
        Create_DGV_column()
        If DGV.Rows.Count > 0 Then DGV.CurrentCell = DGV.Rows(0).Cells("lname")
    End Sub

    ''' <summary>
    ''' Puts the cursor on the row whose fldname column holds strs (a ledger just saved or looked
    ''' for), else on the first row.
    ''' </summary>
    Public Sub DGV_DirectSeek(ByVal strs As String, ByVal fldname As String)
        If DGV.Rows.Count = 0 Then Exit Sub
        For i As Integer = 0 To DGV.Rows.Count - 1
            If Convert.ToString(DGV.Item(fldname, i).Value) = Convert.ToString(strs) Then
                DGV.Rows(i).Selected = True
                DGV.CurrentCell = DGV.Rows(i).Cells("lname")
                DGV.FirstDisplayedScrollingRowIndex = IIf(i > 7, i - 7, 0)
                Exit Sub
            End If
        Next
        DGV.CurrentCell = DGV.Rows(0).Cells("lname")
    End Sub

    ''' <summary>
    ''' Moves to the first ledger whose name starts with the typed text (lblSearch) and colours
    ''' every match; when none matches the last letter typed is dropped, as AreaListForm does.
    ''' </summary>
    Public Sub DirectSerch()
        Dim found As Boolean = False
        Dim x As Integer = Len(Trim(lblSearch.Text))
        For i As Integer = 0 To DGV.Rows.Count - 1
            Dim hit As Boolean = x > 0 AndAlso String.Compare(Microsoft.VisualBasic.Left(Convert.ToString(DGV.Item("lname", i).Value), x), Trim(lblSearch.Text), True) = 0
            If hit AndAlso Not found Then
                DGV.Rows(i).Selected = True
                DGV.CurrentCell = DGV.Rows(i).Cells("lname")
                DGV.FirstDisplayedScrollingRowIndex = IIf(i > 7, i - 7, 0)
                found = True
            End If
            If hit Then DGV.Rows(i).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
        Next
        If Not found AndAlso x > 0 Then
            MsgBox("Eh ! " + Trim(lblSearch.Text) + " Not found", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Not Found")
            lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, Len(lblSearch.Text) - 1)
        End If
    End Sub

End Class
