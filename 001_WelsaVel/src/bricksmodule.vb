''' <summary>
''' Holds module-wide values for bricks entries and finds the next entry number. br_detail reads the
''' largest entryno among bricksdetail rows whose misc4 matches the requested kind and leaves that
''' number plus one in br_entryno.
''' </summary>
Module bricksmodule
    Public repotype As String
    Public br_voucher As Double
    Public br_entryno As Double
    Public bsno As Double
    Public nsno As Short
    Public checkbricksManuf As String
    Public RateLaborOUT As Double
    Public RateFiller As Double
    Public RateLaborIN As Double
    Public RateMnf As Double
    Public RateFIRE As Double
    Public modifyBricksvoucher As Double
    ''' <summary>
    ''' "E" uses rows with misc4 0 and "M" rows with misc4 5; any other code leaves br_entryno
    ''' unchanged.
    ''' </summary>
    Sub br_detail(ByVal detail As String)
        Dim br_sql As String = ""
        Dim br_da As OleDb.OleDbDataAdapter
        Dim br_ds As New DataSet
        Dim br_cn As New OleDb.OleDbConnection
        On Error Resume Next
        br_cn.ConnectionString = connectionString
        br_cn.Open()

        Select Case detail
            Case "E"
                br_entryno = 1
                br_sql = "select top 1 entryno from bricksdetail WHERE misc4=0 order by entryno desc"
                br_da = New OleDb.OleDbDataAdapter(br_sql, br_cn)
                br_da.Fill(br_ds, "bricks")
                ' A latest entryno of 41 gives 42; with no matching row the error is skipped and
                ' br_entryno stays 1.
                br_entryno = br_ds.Tables("bricks").Rows(0).Item("entryno") + 1
            Case "M"
                br_entryno = 1
                br_sql = "select top 1 entryno from bricksdetail WHERE misc4=5 order by entryno desc"
                br_da = New OleDb.OleDbDataAdapter(br_sql, br_cn)
                br_da.Fill(br_ds, "bricks")
                br_entryno = br_ds.Tables("bricks").Rows(0).Item("entryno") + 1
        End Select
        br_cn.Close()
    End Sub
    Sub update_BricksAccounts()

    End Sub
End Module
