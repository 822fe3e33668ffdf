' Keeps per-user preferences in module-level strings loaded from the uSet table, where column mf1
' packs settings by character position and mf10 holds a longer list. GetUserSetting slices each
' setting out of the user's row, fills blanks with defaults and lets the ledger view period
' override the period default. UpdateUserSetting writes one positional slice back into a named
' column, updating an existing row or inserting one. Both sides must use the same positions for a
' stored value to read back into the right field.
Imports System.Data.OleDb

Module UserSettingModule
    ''' <summary>
    ''' These keep their earlier values when the user has no row.
    ''' </summary>
    Public uset_ItemIndex As String
    Public uset_CustomerIndex As String
    Public uset_NarrIndex As String
    Public uset_Desktop As String
    Public uset_LedgerIndex As String
    Public uset_StudentIndex As String
    Public uset_TimberLengthType As String
    Public uset_TimberHeightType As String
    Public uset_LoadChallanItemAtRetailbilling As String
    Public uset_TabItemForm As String
    Public uset_ComplainIndex As String
    Public uset_GroupCodeListforKitchenType2 As String
    Public uset_ModifyTransPartyOrGraph As String
    Public uset_GroupIndex As String
    Public uset_SalManIndex As String
    Public uset_SingleItemLedger As String
    Public uset_PrintPageZoom As String
    Public uset_ItemListFooterShow As String
    Public uset_BalanceSheetStyle As String
    Public uset_BalanceSheetExpandLavel As String
    Public uset_CalcMaxMin As String
    Public uset_YearListWithLastYear As String
    Public uset_ListOfCompanyIndex As String
    Public uset_SelectPeriodDefaults As String

    ''' <summary>
    ''' Any database error is swallowed, so settings stay as they were before the step that failed.
    ''' </summary>
    Public Sub GetUserSetting(uid As Double)
        Dim con As New OleDbConnection
        Try
            con.ConnectionString = connectionString
            con.Open()

            Dim str As String = "Select * from uSet where uid=" & uid
            Dim da As OleDbDataAdapter = New OleDbDataAdapter(str, con)
            Dim ds As DataSet = New DataSet
            da.Fill(ds, "seting")

            For Each r As DataRow In ds.Tables("seting").Rows
                ' An empty mf1 makes every Mid below return an empty string. Mid past the end of a
                ' short string also returns empty, which is what the defaults after the loop test
                ' for.
                If IsDBNull(r!mf1) Then r!mf1 = String.Empty
                uset_ItemIndex = Mid(r!mf1, 1, 1)
                uset_CustomerIndex = Mid(r!mf1, 2, 1)
                uset_NarrIndex = Mid(r!mf1, 3, 1)
                uset_Desktop = Mid(r!mf1, 4, 1)
                uset_LedgerIndex = Mid(r!mf1, 5, 1)
                uset_StudentIndex = Mid(r!mf1, 6, 1)
                uset_TimberLengthType = Mid(r!mf1, 7, 1)
                uset_TimberHeightType = Mid(r!mf1, 8, 1)
                uset_LoadChallanItemAtRetailbilling = Mid(r!mf1, 9, 1)
                uset_TabItemForm = Mid(r!mf1, 10, 1)
                uset_ComplainIndex = Mid(r!mf1, 11, 1)
                ' Unlike the flags, this comes from mf10 and takes up to 250 characters.
                uset_GroupCodeListforKitchenType2 = Mid(r!mf10 & String.Empty, 1, 250)
                uset_ModifyTransPartyOrGraph = Mid(r!mf1, 12, 1)
                uset_GroupIndex = Mid(r!mf1, 13, 1)
                uset_SalManIndex = Mid(r!mf1, 14, 1)
                uset_SingleItemLedger = Mid(r!mf1, 15, 1)
                ' Zoom spans three characters, 16 to 18, so the flags after it start at 19.
                uset_PrintPageZoom = Mid(r!mf1, 16, 3)
                uset_ItemListFooterShow = Mid(r!mf1, 19, 1)
                uset_BalanceSheetStyle = Mid(r!mf1, 20, 1)
                uset_BalanceSheetExpandLavel = Mid(r!mf1, 21, 1)
                uset_CalcMaxMin = Mid(r!mf1, 22, 1)
                uset_YearListWithLastYear = Mid(r!mf1, 23, 1)
                uset_ListOfCompanyIndex = Mid(r!mf1, 24, 1)
                uset_SelectPeriodDefaults = Mid(r!mf1, 25, 2)
            Next
            con.Close()
            ' Defaults are applied after the loop, so they also cover a user with no row.
            If Len(uset_ItemListFooterShow) = 0 Then uset_ItemListFooterShow = "X"
            If Len(uset_CalcMaxMin) = 0 Then uset_CalcMaxMin = "X"
            If Len(uset_YearListWithLastYear) = 0 Then uset_YearListWithLastYear = "N"
            If Len(Trim(uset_BalanceSheetStyle)) = 0 Then uset_BalanceSheetStyle = "V"

            ' A restricted ledger view period replaces the stored period default. Any value not
            ' listed leaves it unchanged.
            If UserPower.LedgerViewPeriod <> "ALL" Then
                Select Case UserPower.LedgerViewPeriod
                    Case "CDO"
                        uset_SelectPeriodDefaults = "01"
                    Case "CWO"
                        uset_SelectPeriodDefaults = "03"
                    Case "CMO"
                        uset_SelectPeriodDefaults = "05"
                    Case "15D"
                        uset_SelectPeriodDefaults = "04"
                End Select
            End If

        Catch ex As Exception
        Finally
            con.Close()
        End Try
    End Sub

    Public Sub UpdateUserSetting(ByVal uid As Double, ByVal fldname As String, ByVal sPos As Integer, ByVal lng As Integer, ByVal seting As String)
        Dim con As New OleDbConnection
        Try
            ' The column name is joined into the SQL text, so only word characters are allowed.
            ' Anything else returns without writing.
            If Not System.Text.RegularExpressions.Regex.IsMatch(fldname, "^\w+$") Then Exit Sub
            con.ConnectionString = connectionString
            con.Open()
            Dim str As String = "select * from uSet where uid=" & uid
            Dim cmd As OleDbCommand = New OleDbCommand(str, con)
            Dim da As OleDbDataAdapter = New OleDbDataAdapter(cmd)
            Dim ds As DataSet = New DataSet
            da.Fill(ds, "set")
            Dim s As String = Space(250)
            If ds.Tables("set").Rows.Count > 0 Then
                For Each r As DataRow In ds.Tables("set").Rows
                    ' The 50 padding spaces let the Mid statement write past the stored text,
                    ' since that statement never lengthens a string. For example, stored "YN" with
                    ' sPos 16, lng 3 and seting "120" becomes "YN", thirteen spaces, then "120".
                    s = r(fldname) & Space(50)
                    ' Only the shorter of lng and the length of seting is replaced. A start beyond
                    ' the padded length raises an error, which the Catch swallows.
                    Mid(s, sPos, lng) = seting
                    str = "UPDATE uSet SET " & fldname & "=? where uid=" & uid
                    cmd = New OleDbCommand(str, con)
                    ' RTrim strips the padding, so stored values carry no trailing spaces.
                    cmd.Parameters.AddWithValue("@a", RTrim(s))
                    cmd.ExecuteNonQuery()
                Next
            Else
                ' A new row starts as spaces reaching past the written range, so any position can be set here.
                s = Space(sPos + lng)
                Mid(s, sPos, lng) = seting
                cmd = New OleDbCommand
                cmd.Connection = con
                cmd.CommandText = "insert into uset(uid," & fldname & ") values(?,?)"
                cmd.Parameters.AddWithValue("@uid", uid)
                cmd.Parameters.AddWithValue("@set", RTrim(s))
                cmd.ExecuteNonQuery()
            End If

            con.Close()
        Catch ex As Exception

        Finally
            con.Close()
        End Try
    End Sub


End Module
