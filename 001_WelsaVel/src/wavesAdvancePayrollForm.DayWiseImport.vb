' Imports one payroll month of punch records from an external attendance database, copies them
' into the application's own tables, and marks each day cell of DGV_PAYROLL. The import format row
' chosen by txtFormat supplies the source location, database, table, credentials and a code. That
' code selects imDet rows mapping logical names such as PY_TIMEIN to source columns, and those
' mappings are kept in arr. Two connections stay open together: objConn1 reads the source and
' objcon writes the application database. For each grid row the month's old records are deleted,
' source punches are inserted into empTIME, and each day is graded against the employee master's
' check-in time.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports System.Collections.Generic

Partial Public Class wavesAdvancePayrollForm
    Inherits System.Windows.Forms.Form

    Private Sub Import_DayWise()
        ' The wait overlay is reset and shown before any work, and each exit path below, including
        ' every early Exit Sub, closes both wait forms.
        WaitShadow.Close()
        WaitShadow.Show()
        pleasewaitform.lblMsg1.Text = "Importing Attendence"
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.Refresh()
        WaitShadow.Refresh()
        Refresh()

        Dim objConn1 As New System.Data.OleDb.OleDbConnection
        Dim objcmd As System.Data.OleDb.OleDbCommand
        Dim qstr As String

        Try
            objcmd = New System.Data.OleDb.OleDbCommand
            ' Runs before imDet values are written into arr further down.
            Variable_List_ImportDaysWise()

            mainform.Refresh()
            'Def Import
            Dim tstr, dbName, ttable, uid, pwd As String
            Dim empcnt As Integer
            tstr = String.Empty
            dbName = String.Empty
            ttable = String.Empty
            empcnt = 0
            uid = String.Empty : pwd = String.Empty
            ' If several format rows match, the last one wins. If none match, all values stay
            ' empty and empcnt stays 0, so the Jet branch below gets an empty data source.
            For Each r As DataRow In impFormatDt.Select("fname='" & FilterLiteral(txtFormat.Text) & "' ")
                tstr = r("mf4")
                dbName = r("mf5") & String.Empty
                ttable = r("mf6")
                uid = r("mf7") & String.Empty : pwd = r("mf8") & String.Empty : empcnt = r("code")

            Next


            '***Creating a Connection String
            Try
                ' A non-empty database name means tstr is a SQL Server instance opened through
                ' SQLOLEDB. Otherwise tstr is treated as the path of a Jet database file.
                If dbName.Length > 0 Then
                    qstr = "Provider=SQLOLEDB;Data Source=" & tstr & ";Initial Catalog=" & dbName & ";"
                    ' With a user id the SQL login is used, otherwise Windows integrated security.
                    If uid.Length > 0 Then
                        qstr += "uid=" & uid & ";password=" & pwd
                    Else
                        qstr += "Integrated Security=SSPI"
                    End If
                Else
                    qstr = "provider=microsoft.jet.OLEDB.4.0;data source=" & tstr & ";"
                    If pwd.Length > 0 Then
                        qstr += "Jet OLEDB:Database Password=" & pwd & ";" : Else : qstr += "Persist Security Info=False;"
                    End If
                End If
                objConn1 = New System.Data.OleDb.OleDbConnection(qstr)
                ' A source that cannot be opened ends the import before the application database
                ' is touched.
                objConn1.Open() : Catch ex As Exception
                MsgBox("Connection Error") : pleasewaitform.Close() : WaitShadow.Close() : Exit Sub : End Try

            ' Second connection, to the application's own database, built from the module-level
            ' connectionString.
            Dim objcon As New System.Data.OleDb.OleDbConnection

            objcon.ConnectionString = connectionString
            objcon.Open()
            Dim adp As OleDb.OleDbDataAdapter

            adp = New OleDb.OleDbDataAdapter

            'Get Variables
            Try
                objcmd = New System.Data.OleDb.OleDbCommand
                objcmd.Connection = objcon
                ' empcnt is the format's code. Each returned row maps a logical variable to a
                ' source column name.
                objcmd.CommandText = "select vari,coln from imDet where code=" & empcnt

                Dim adp1 As OleDb.OleDbDataAdapter
                adp1 = New OleDb.OleDbDataAdapter(objcmd)
                Dim dto As New DataTable
                adp1.Fill(dto)
                For Each row As DataRow In dto.Rows
                    ' Later lookups need PY_EMPCODE, PY_TIMEIN and PY_TIMEOUT to be present in
                    ' arr.
                    arr(row("vari")) = row("coln")
                Next
            Catch ex As Exception
                MsgBox("Error In Getting Variable") : objcon.Close() : objConn1.Close() : pleasewaitform.Close() : WaitShadow.Close() : Exit Sub
            End Try

            For Each row As DataGridViewRow In DGV_PAYROLL.Rows
                Dim dtEmp As New System.Data.DataTable
                Dim dto As New System.Data.DataTable
                Try
                    Try
                        objcmd = New System.Data.OleDb.OleDbCommand
                        objcmd.Connection = objcon
                        ' The employee's month is cleared before inserting, so running the import
                        ' again replaces the month instead of adding to it.
                        objcmd.CommandText = "delete from empAttend where empCode=? and empMonth=? and empYear=?"
                        objcmd.Parameters.AddWithValue("@code", row.Cells("empId").Value & String.Empty)
                        objcmd.Parameters.AddWithValue("@month", cmb_mnth.Text)
                        objcmd.Parameters.AddWithValue("@year", cmb_year.Text)
                        objcmd.ExecuteNonQuery()
                        objcmd = New System.Data.OleDb.OleDbCommand
                        objcmd.Connection = objcon

                        ' The month number comes from cmb_mnth.SelectedIndex, so the combo must
                        ' list January at index 1 through December at index 12. DaysInMonth below
                        ' relies on the same rule.
                        objcmd.CommandText = "delete from empTime where empId=? and Month(attDate)=" & cmb_mnth.SelectedIndex & " and Year(attDate)=?"
                        objcmd.Parameters.AddWithValue("@id", row.Cells("empId").Value & String.Empty)
                        objcmd.Parameters.AddWithValue("@year", Val(cmb_year.Text))
                        objcmd.ExecuteNonQuery()

                        'TAKE FROM MASTER TABLE FOR CHECKING IF EMPLOYEE IS VALID OR TO
                        qstr = "select * from empSalMst"
                        ' The whole salary master is reloaded for every grid row. It is used later
                        ' to confirm the employee exists and to read the expected check-in time.
                        Dim dad1 As New OleDb.OleDbDataAdapter(qstr, objcon)
                        dad1.Fill(dtEmp)

                        objcmd = New System.Data.OleDb.OleDbCommand
                        objcmd.Connection = objConn1
                        ' Source identifiers are bracket-quoted through QuoteName. The computed dy
                        ' column holds the day of month of the time-in, so dto.Select can pick one
                        ' day's punches. The source is matched on the grid's ECODE cell, while the
                        ' application tables use empId.
                        objcmd.CommandText = "SELECT *,day(" & QuoteName(arr("PY_TIMEIN")) & ")as dy" & " FROM " & QuoteName(ttable) & " where " & QuoteName(arr("PY_EMPCODE")) & "=? and month(" & QuoteName(arr("PY_TIMEIN")) & ")=" & cmb_mnth.SelectedIndex & " and year(" & QuoteName(arr("PY_TIMEIN")) & ")=?"
                        ' Val turns ECODE into a number, and non-numeric text becomes 0.
                        objcmd.Parameters.AddWithValue("@code", Val(row.Cells("ECODE").Value))
                        objcmd.Parameters.AddWithValue("@year", Val(cmb_year.Text))
                        adp = New OleDb.OleDbDataAdapter(objcmd)
                        adp.Fill(dto)
                    Catch ex As Exception
                        MsgBox("Error In Getting Data") : objcon.Close() : objConn1.Close() : pleasewaitform.Close() : WaitShadow.Close() : Exit Sub
                    End Try

                    Dim j As Integer = 0
                    Dim flg As Boolean = False
                    ' i walks every calendar day of the selected month, for example 1 to 29 for a
                    ' leap-year February.
                    For i As Integer = 1 To DateTime.DaysInMonth(CInt(cmb_year.Text), cmb_mnth.SelectedIndex)
                        flg = False
                        ' When a day has several punches, each one is inserted and each one grades
                        ' the cell again, so the last one processed decides the mark.
                        For Each row1 As DataRow In dto.Select("dy=" & i)

                            Try
                                ' s is the module-level shared string from waves_module.
                                s = " insert into empTIME(empid,[empname],chkintime,chkoutTime,tothour,[attDate],weekOff) values(?,?,?,?,?,?,?)"
                                objcmd = New System.Data.OleDb.OleDbCommand(s, objcon)
                                objcmd.Parameters.AddWithValue("@ID", row.Cells("empId").Value)
                                objcmd.Parameters.AddWithValue("@NAME", row.Cells("eNAME").Value)
                                ' Times are stored as text in h:mm tt form and the date as
                                ' dd-MM-yyyy. weekOff is always written as SUN.
                                objcmd.Parameters.AddWithValue("@INTIME", Format(row1(arr("PY_TIMEIN")), "h:mm tt"))
                                objcmd.Parameters.AddWithValue("@OUTIME", Format(row1(arr("PY_TIMEOUT")), "h:mm tt"))
                                objcmd.Parameters.AddWithValue("@TOTHR", DateDiff(DateInterval.Hour, row1(arr("PY_TIMEIN")), row1(arr("PY_TIMEOUT"))))
                                objcmd.Parameters.AddWithValue("@DATE", Format(row1(arr("PY_TIMEIN")), "dd-MM-yyyy"))
                                objcmd.Parameters.AddWithValue("@HLD", "SUN")

                                objcmd.ExecuteNonQuery()
                            Catch ex As Exception
                                MsgBox("UpDating Database")
                            End Try
                            Try
                                'PROCESS ONLY EMPLOYEES THAT EXISTS IN OUR MASTER TABLE
                                For Each RW2 As DataRow In dtEmp.Select("empId='" & FilterLiteral(row.Cells("empId").Value & String.Empty) & "' ")

                                    Dim extm, dted, chkin, chkout As DateTime
                                    ' The text round trip drops seconds; it is parsed back with the
                                    ' same pattern it was formatted with.
                                    dted = Date.ParseExact(Format(row1(arr("PY_TIMEIN")), "dd-MM-yyyy h:mm tt"), "dd-MM-yyyy h:mm tt", System.Globalization.CultureInfo.CurrentCulture)
                                    ' The check-out time goes through the same text round trip, so
                                    ' it is also compared without seconds.
                                    chkout = Date.ParseExact(Format(row1(arr("PY_TIMEOUT")), "dd-MM-yyyy h:mm tt"), "dd-MM-yyyy h:mm tt", System.Globalization.CultureInfo.CurrentCulture)

                                    ' The master's check-in time of day is placed on the punch's
                                    ' date, so a master time of 9:00 AM becomes 9:00 AM on the
                                    ' punch date.
                                    extm = Date.ParseExact(Format(RW2("chkInTime"), (Format(dted, "dd-MM-yyyy") & " " & "h:mm tt")), "dd-MM-yyyy h:mm tt", System.Globalization.CultureInfo.CurrentCulture)
                                    chkin = dted

                                    ' With extm 9:00, txtLMin 10 and txtHMin 60: a 9:00 punch
                                    ' gives P. A 9:05 or 8:50 punch (lateness 5 or -10, not above
                                    ' 10) gives P, provided check-out minus check-in, negated, is
                                    ' also at most 10. A 10:30 punch (90 > 60) gives H. A 9:30
                                    ' punch (30 > 10) gives *. Anything else gives A*.
                                    If (chkin = extm) Then
                                        DGV_PAYROLL.Item("Day" & DateAndTime.Day(dted), row.Index).Value = "P"
                                    ElseIf DateDiff(DateInterval.Minute, extm, dted) <= Val(txtLMin.Text) And DateDiff(DateInterval.Minute, chkout, chkin) <= Val(txtLMin.Text) Then

                                        DGV_PAYROLL.Item("Day" & DateAndTime.Day(row1(arr("PY_TIMEIN"))), row.Index).Value = "P"
                                    ElseIf DateDiff(DateInterval.Minute, extm, dted) > Val(txtHMin.Text) Then
                                        DGV_PAYROLL.Item("Day" & DateAndTime.Day(row1(arr("PY_TIMEIN"))), row.Index).Value = "H"
                                    ElseIf DateDiff(DateInterval.Minute, extm, dted) > Val(txtLMin.Text) Then
                                        DGV_PAYROLL.Item("Day" & DateAndTime.Day(row1(arr("PY_TIMEIN"))), row.Index).Value = "*"
                                    Else
                                        DGV_PAYROLL.Item("Day" & DateAndTime.Day(row1(arr("PY_TIMEIN"))), row.Index).Value = "A*"
                                    End If

                                    ' Marks day i as graded, so the fallback A below is skipped.
                                    flg = True
                                Next
                            Catch ex As Exception
                                MsgBox("UpDating Attendence")
                            End Try
                            j += 1
                        Next
                        ' A day with no punch, or whose punches were never graded, becomes A. Any
                        ' error while setting the cell is ignored.
                        If flg = False Then
                            Try
                                DGV_PAYROLL.Item("Day" & i, row.Index).Value = "A"
                            Catch ex As Exception

                            End Try
                        End If

                    Next
                Catch ex As Exception
                    ' A failure for one employee is reported, and the loop moves on to the next
                    ' grid row.
                    MsgBox(ex.ToString())
                    MessageBox.Show("Import Failed, Please Select a Valid file")
                End Try
            Next
            objcon.Close()
            MessageBox.Show("The import is complete!")
        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try
        ' Reached after a normal finish and after an exception caught by the outer handler.
        pleasewaitform.Close()
        WaitShadow.Close()
        objConn1.Close()
    End Sub

    ''' <summary>
    ''' Wraps a name in brackets and doubles any closing bracket, so a]b becomes [a]]b]. A Nothing
    ''' name gives [].
    ''' </summary>
    Private Function QuoteName(ByVal name As String) As String
        Return "[" & (name & String.Empty).Replace("]", "]]") & "]"
    End Function

    ''' <summary>
    ''' Doubles single quotes for DataTable.Select string literals, so O'Neil becomes O''Neil.
    ''' Nothing gives an empty string.
    ''' </summary>
    Private Function FilterLiteral(ByVal value As String) As String
        Return (value & String.Empty).Replace("'", "''")
    End Function

End Class
