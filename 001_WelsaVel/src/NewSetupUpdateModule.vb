' Copies setup definitions, kept in parallel module arrays indexed from 1, into dtTableSetups, one
' row per setup. CreateTable_Setups replaces the table, calls setups_Rearange before reading any
' array, then reads each array at indexes 1 to totalSetups.
Partial Module NewSetupUpdateModule
    ''' <summary>
    ''' This bounds the copy loop, so every setup array must reach index 523.
    ''' </summary>
    Public Const totalSetups As Short = 523
    Public Const totalSetups_FORMAT_PageSetting As Short = 90
    Public Const totalSetups_FORMAT_PageSetting_Label As Short = 11
    Public Const totalSetups_Def_Format As Short = 48
    Public Const total_SMSSetups As Short = 36
    Public Const howManyRowsInSlipno As Integer = 2

    ''' <summary>
    ''' The same index across these arrays describes one setup, and index 0 is never read here.
    ''' </summary>
    Public setup_Type() As String
    Public setup_style() As String
    Public setup_serial() As Int16
    Public setup_question() As String
    Public setup_fldname() As String
    Public setup_answer() As String
    Public setup_position() As Int16
    Public setup_lenght() As Int16
    Public setup_Default() As String
    Public setup_Defaultans() As String
    Public askForCreateTables As String
    Public setup_RowNo() As String
    Public foundSetup As Boolean
    Public dtTableSetups As New DataTable
    Public Sub CreateTable_Setups()
        ' A new table is built on every call, so references to the earlier instance don't see the
        ' new rows.
        dtTableSetups = New DataTable
        Dim rw As DataRow
        dtTableSetups.Columns.Clear()
        dtTableSetups.Columns.Add("serial", GetType(String))
        dtTableSetups.Columns.Add("type", GetType(String))
        dtTableSetups.Columns.Add("style", GetType(String))
        dtTableSetups.Columns.Add("question", GetType(String))
        dtTableSetups.Columns.Add("fldname", GetType(String))
        dtTableSetups.Columns.Add("answer", GetType(String))
        dtTableSetups.Columns.Add("position", GetType(String))
        dtTableSetups.Columns.Add("length", GetType(String))
        dtTableSetups.Columns.Add("position2", GetType(String))
        Call setups_Rearange()
        For I As Integer = 1 To totalSetups
            dtTableSetups.Rows.Add()
            ' Takes the row just added, which is always the last one.
            rw = dtTableSetups.Rows(dtTableSetups.Rows.Count - 1)
            ' Val turns the Int16 into a Double, which the String column stores as text, so 7
            ' becomes "7".
            rw("serial") = Val(CObj(setup_serial(I)))
            rw("type") = setup_Type(I)
            rw("style") = setup_style(I)
            rw("question") = setup_question(I)
            rw("fldname") = setup_fldname(I)
            rw("answer") = setup_answer(I)
            rw("position") = Val(CObj(setup_position(I)))
            rw("length") = Val(CObj(setup_lenght(I)))
            ' Val reads only the leading number, so "3x" gives 3 and text with no leading number
            ' gives 0.
            rw("position2") = Val(setup_RowNo(I))
        Next
    End Sub
End Module
