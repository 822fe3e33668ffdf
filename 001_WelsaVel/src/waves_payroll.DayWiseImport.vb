' Imports attendance punches for the selected month from an external database and marks each day
' of the payroll grid. The format chosen in txtFormat supplies the source connection, table and,
' through imDet, the source column names that fill arr. Variable_List_ImportDaysWise must run
' before any source query is built. For each employee row, that month's local attendance is
' deleted, source punches are copied into empTIME, and each day's grid cell is set by comparing
' punch times with the scheduled times in empSalMst. The other handlers open import, area and city
' selection forms over a shadow form.
Imports Newtonsoft.Json
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.IO
Imports System.Net.Mail
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports Newtonsoft.Json.Linq
Imports System.Data.Common
Imports Newtonsoft.Json.Serialization
Imports System.Net.Http
Imports WavesWhatsApp

Partial Public Class waves_payroll
    Inherits System.Windows.Forms.Form

    Private Sub btnImport_Click(sender As System.Object, e As System.EventArgs) Handles btnImport.Click
        ' Import is offered only when txtFormatString is non-empty; otherwise the purchase message
        ' is shown and focus goes back to the edit button.
        If txtFormatString.Length > 0 Then
            ShadowForm1.Close()
            ShadowForm1.Show()
            IndexUpdateForm.meLoadAs = "import"
            ShadowForm1.ShadoAlign(IndexUpdateForm)
            ' The attendance header and footer panels are disabled before Shadow runs, and this
            ' handler does not re-enable them.
            panelAttFooter.Enabled = False
            panelAttHeader.Enabled = False
            Shadow("importDay")
            txtFormat.Focus()
            IndexUpdateForm.Close()
            ShadowForm1.Close()
            Me.Enabled = True
        Else
            MsgBox("Please Purchase Biomatric Reader Import Facility." & vbNewLine & "Call 5550100123")
            btnAttEdit.Focus()
        End If

    End Sub
    Private Sub Variable_List_ImportDaysWise()
        ' Replaces arr with the four keys the import queries read; each starts as an empty string
        ' until imDet supplies a source column name.
        arr = New Dictionary(Of String, String)
        arr.Add("PY_EMPCODE", "")
        arr.Add("PY_TIMEIN", "")
        arr.Add("PY_TIMEOUT", "")
        arr.Add("PY_DATE", "")
    End Sub
    Private Sub Import_DayWise()
        WaitShadow.Close()
        WaitShadow.Show()
        pleasewaitform.lblMsg1.Text = "Importing Attendence"
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.Refresh()
        WaitShadow.Refresh()
        Me.Refresh()
        Dim OleCon As New OleDbConnection
        Dim cmd As New OleDbCommand

        Try
            cmd = New OleDbCommand
            Variable_List_ImportDaysWise()
            mainform.Refresh()
            Dim temp_db As String = String.Empty
            Dim temp_server As String = String.Empty
            Dim temp_file_name As String = String.Empty
            Dim temp_code As Integer = 0
            Dim temp_user As String = String.Empty
            Dim temp_pass As String = String.Empty
            ' If several format rows match, the last one's values are kept. If none match, all
            ' temp values stay empty and temp_code stays 0.
            For Each dr As DataRow In impFormatDt.Select("fname='" & txtFormat.Text & "' ")
                temp_db = dr("mf4")
                temp_server = dr("mf5") & String.Empty
                temp_file_name = dr("mf6")
                temp_user = dr("mf7") & String.Empty
                temp_pass = dr("mf8") & String.Empty
                temp_code = dr("code")
            Next

            Try
                Dim temp_path As String = ""
                ' A non-empty mf5 selects SQL Server, with mf4 as the data source and mf5 as the
                ' catalog. Otherwise mf4 is opened as a Jet database file with an optional
                ' database password.
                If temp_server.Length > 0 Then
                    temp_path = "Provider=SQLOLEDB;Data Source=" & temp_db & ";Initial Catalog=" & temp_server & ";"
                    ' A user name selects SQL login; without one, Windows integrated security is
                    ' used.
                    If temp_user.Length > 0 Then
                        temp_path = temp_path & "uid=" & temp_user & ";password=" & temp_pass
                    Else
                        temp_path = temp_path & "Integrated Security=SSPI"
                    End If

                Else
                    temp_path = "provider=microsoft.jet.OLEDB.4.0;data source=" & temp_db & ";"
                    If temp_pass.Length > 0 Then
                        temp_path = temp_path & "Jet OLEDB:Database Password=" & temp_pass & ";"
                    Else
                        temp_path = temp_path & "Persist Security Info=False;"
                    End If

                End If

                OleCon = New OleDbConnection(temp_path)
                OleCon.Open()

            Catch ex As Exception
                MsgBox("Connection Error")
                pleasewaitform.Close()
                WaitShadow.Close()
                Exit Sub
            End Try

            Dim ConnetionString As New OleDbConnection
            ConnetionString.ConnectionString = connectionString
            ConnetionString.Open()
            Dim adapter As New OleDbDataAdapter
            Try

                cmd = New OleDbCommand
                cmd.Connection = ConnetionString
                cmd.CommandText = "select vari,coln from imDet where code=" & temp_code
                Dim adap As New OleDbDataAdapter(cmd)
                Dim dt As New DataTable
                adap.Fill(dt)
                For Each dr As DataRow In dt.Rows
                    ' The dictionary indexer adds any vari not already present. Any of the four
                    ' keys that imDet does not list keeps its empty string.
                    arr.Item(dr("vari")) = dr("coln")
                Next
            Catch ex As Exception
                MsgBox("Error In Getting Variable")
                pleasewaitform.Close()
                WaitShadow.Close()
                ConnetionString.Close()
                OleCon.Close()
                Exit Sub
            End Try

            For Each row As DataGridViewRow In DGV_PAYROLL.Rows
                Dim dt1 As New DataTable
                Dim dt2 As New DataTable
                Try
                    Try
                        cmd = New OleDbCommand
                        cmd.Connection = ConnetionString
                        ' empAttend is cleared by month text and year text. The empTIME delete
                        ' below instead uses the month combo's SelectedIndex as the calendar month
                        ' number.
                        cmd.CommandText = "delete from empAttend where empCode=? and empMonth=? and empYear=?"
                        cmd.Parameters.AddWithValue("@empCode", row.Cells("empId").Value & "")
                        cmd.Parameters.AddWithValue("@empMonth", cmb_mnth.Text)
                        cmd.Parameters.AddWithValue("@empYear", cmb_year.Text)
                        cmd.ExecuteNonQuery()

                        cmd = New OleDbCommand
                        cmd.Connection = ConnetionString
                        cmd.CommandText = "delete from empTime where empId=? and Month(attDate)=" _
                                 & cmb_mnth.SelectedIndex & " and Year(attDate)=" & Val(cmb_year.Text)
                        cmd.Parameters.AddWithValue("@empId", row.Cells("empId").Value & "")
                        cmd.ExecuteNonQuery()

                        ' The whole salary master is reloaded for every employee; dt1 is later
                        ' filtered by empId.
                        Dim qry_str As String = "select * from empSalMst"
                        Dim adapter2 As New OleDb.OleDbDataAdapter(qry_str, ConnetionString)
                        adapter2.Fill(dt1)

                        cmd = New OleDbCommand
                        cmd.Connection = OleCon
                        ' The source table and column names come from the format. The computed dy
                        ' column holds the day of month so the day loop can pick one day's
                        ' punches. The source is matched on the numeric ECODE, while local tables
                        ' use empId.
                        cmd.CommandText = "SELECT *,day(" & arr("PY_DATE") & ")as dy FROM [" & temp_file_name & "] where " & arr("PY_EMPCODE") & "=? and month(" & arr("PY_DATE") & ")=" & cmb_mnth.SelectedIndex & " and year(" & arr("PY_DATE") & ")=?"
                        cmd.Parameters.AddWithValue("@code", Val(row.Cells("ECODE").Value))
                        cmd.Parameters.AddWithValue("@year", Val(cmb_year.Text))
                        Dim adapter4 As New OleDb.OleDbDataAdapter(cmd)
                        adapter4.Fill(dt2)

                    Catch ex As Exception
                        MsgBox("Error In Getting Data")
                        pleasewaitform.Close()
                        WaitShadow.Close()
                        ConnetionString.Close()
                        OleCon.Close()
                        Exit Sub
                    End Try

                    Dim count1 As Integer = 0
                    Dim dtrow As DataRow
                    Dim ifrowfound As Boolean = False
                    ' The month combo's SelectedIndex must be 1 to 12 for DaysInMonth; index 3
                    ' gives the days of March.
                    For i = 1 To Date.DaysInMonth(cmb_year.Text, cmb_mnth.SelectedIndex)
                        ifrowfound = False
                        For Each dtrow In dt2.Select("dy=" & i)

                            Try
                                ' An insert failure is swallowed, and the grid status step below
                                ' still runs for the same punch.
                                s = " insert into empTIME(empid,[empname],chkintime,chkoutTime,tothour,[attDate],weekOff) values(?,?,?,?,?,?,?)"
                                cmd = New OleDbCommand(s, ConnetionString)
                                cmd.Parameters.AddWithValue("@ID", row.Cells("empId").Value)
                                cmd.Parameters.AddWithValue("@NAME", row.Cells("eNAME").Value)
                                cmd.Parameters.AddWithValue("@INTIME", Format(dtrow.Item(arr("PY_TIMEIN")), "h:mm tt"))
                                cmd.Parameters.AddWithValue("@OUTIME", Format(dtrow.Item(arr("PY_TIMEOUT")), "h:mm tt"))
                                ' Total hours is the whole-hour difference between in and out as
                                ' computed by DateDiff.
                                cmd.Parameters.AddWithValue("@TOTHR", DateDiff(DateInterval.Hour, dtrow.Item(arr("PY_TIMEIN")), dtrow.Item(arr("PY_TIMEOUT"))))
                                cmd.Parameters.AddWithValue("@DATE", Format(dtrow.Item(arr("PY_DATE")), "dd-MM-yyyy"))
                                ' The week-off value is the first three characters of the combo
                                ' text, so "Sunday" stores "Sun".
                                cmd.Parameters.AddWithValue("@HLD", cmb_weekOff.Text.Substring(0, 3))
                                cmd.ExecuteNonQuery()
                            Catch ex As Exception

                            End Try

                            Try
                                ' Only an empSalMst row with this empId can set ifrowfound. A day
                                ' with punches but no master row is therefore still marked "A"
                                ' below.
                                For Each rmem As DataRow In dt1.Select("empId='" & row.Cells("empId").Value & "' ")
                                    ' The string is parsed back with the same pattern it was
                                    ' formatted with.
                                    Dim chkintime As Date = Date.ParseExact(Format(dtrow.Item(arr("PY_TIMEIN")), "dd-MM-yyyy h:mm tt"), "dd-MM-yyyy h:mm tt", System.Globalization.CultureInfo.CurrentCulture)
                                    Dim chkouttime As Date = Date.ParseExact(Format(dtrow.Item(arr("PY_TIMEOUT")), "dd-MM-yyyy h:mm tt"), "dd-MM-yyyy h:mm tt", System.Globalization.CultureInfo.CurrentCulture)

                                    ' The punch's date, formatted as dd-MM-yyyy, is spliced into
                                    ' the format pattern as literal characters, so the scheduled
                                    ' time of day lands on the punch's date. A 9:00 AM schedule
                                    ' with a punch on day D gives 9:00 AM on day D.
                                    Dim ssInTime As Date = Date.ParseExact(Format(rmem("chkInTime"), Format(chkintime, "dd-MM-yyyy") & " h:mm tt"), "dd-MM-yyyy h:mm tt", System.Globalization.CultureInfo.CurrentCulture)
                                    Dim ssOutTime As Date = Date.ParseExact(Format(rmem("chkOutTime"), Format(chkouttime, "dd-MM-yyyy") & " h:mm tt"), "dd-MM-yyyy h:mm tt", System.Globalization.CultureInfo.CurrentCulture)

                                    ' Equal scheduled in and out times mark the day present
                                    ' without checking lateness.
                                    If ssInTime = ssOutTime Then
                                        DGV_PAYROLL.Item("Day" & DateAndTime.Day(chkintime), row.Index).Value = "P"
                                    ElseIf DateDiff(DateInterval.Minute, ssInTime, chkintime) <= Val(txtLMin.Text) And _
                                        DateDiff(DateInterval.Minute, chkouttime, ssOutTime) <= Val(txtLMin.Text) Then
                                        DGV_PAYROLL.Item("Day" & DateAndTime.Day(dtrow.Item(arr("PY_TIMEIN"))), row.Index).Value = "P"
                                    ElseIf DateDiff(DateInterval.Minute, ssInTime, chkintime) > Val(txtHMin.Text) Then
                                        DGV_PAYROLL.Item("Day" & DateAndTime.Day(dtrow.Item(arr("PY_TIMEIN"))), row.Index).Value = "H"
                                    ElseIf DateDiff(DateInterval.Minute, ssInTime, chkintime) > Val(txtLMin.Text) Then
                                        DGV_PAYROLL.Item("Day" & DateAndTime.Day(dtrow.Item(arr("PY_TIMEIN"))), row.Index).Value = "*"
                                    Else
                                        DGV_PAYROLL.Item("Day" & DateAndTime.Day(dtrow.Item(arr("PY_TIMEIN"))), row.Index).Value = "A*"
                                    End If
                                    ' When several punches fall on the same day, each later punch
                                    ' overwrites the cell.
                                    ifrowfound = True
                                Next

                            Catch ex As Exception
                                MsgBox("UpDating Attendence")
                            End Try

                            count1 = count1 + 1
                        Next

                        ' Days with no matched punch are marked absent. The empty catch ignores a
                        ' missing DayN column.
                        If ifrowfound = False Then
                            Try
                                DGV_PAYROLL.Item("Day" & i, row.Index).Value = "A"
                            Catch ex As Exception

                            End Try

                        End If

                    Next
                Catch ex As Exception
                    MsgBox(ex.ToString)
                    MessageBox.Show("Import Failed, Please Select a Valid file")
                End Try

            Next

            ' Only the local connection is closed here; the source connection is closed after the
            ' outer Try.
            ConnetionString.Close()
            MessageBox.Show("The import is complete!")


        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        ' Runs after both success and a caught outer exception, but not after the early Exit Sub
        ' paths, which do their own closing.
        pleasewaitform.Close()
        WaitShadow.Close()
        OleCon.Close()
    End Sub

    Private Sub BtnDesignation_Click(sender As System.Object, e As System.EventArgs) Handles BtnDesignation.Click
    End Sub
    Private Sub BtnArea_Click(sender As System.Object, e As System.EventArgs) Handles BtnArea.Click
        ' Closing before showing resets the shadow form before AreaListForm is aligned over it in
        ' multiselect mode.
        ShadowForm2.Close()
        ShadowForm2.Show()
        AreaListForm.meLoadAs = "multiselect"
        ' The opener's form name is passed so the list knows which form called it.
        AreaListForm.meLoadFrom = Me.Name.ToString()
        ShadowForm2.ShadoAlign(AreaListForm)
        AreaListForm.DGV.Focus()
        ' This form stays disabled when the handler returns.
        Me.Enabled = False
    End Sub

    Private Sub BtnCity_Click(sender As System.Object, e As System.EventArgs) Handles BtnCity.Click
        ' Resets the ledger index and search text before the station list opens.
        AllLedgerIDX = 0
        LedgerIdSearch = ""
        ShadowForm3.Close()
        ShadowForm3.Show()
        StationForm.meLoadAs = "multiselect"
        ' The current city list is passed in as the prior selection for the multiselect list.
        StationForm.PrevSelectedCityList = MyCityList
        StationForm.meLoadFrom = Me.Name.ToString()
        ShadowForm3.ShadoAlign(StationForm)
        StationForm.DGV.Focus()
        Me.Enabled = False
    End Sub
End Class
