' Builds the monthly payroll attendance grid on the waves_payroll form for the month and year
' picked in the combo boxes. After the user picks a month and GetGridWithData returns True, the
' method reads the shared form tables dt_attend (one row per employee) and dt_hld (holiday days).
' It clears and rebuilds DGV_PAYROLL with fixed identity columns, one column per day of the month
' and hidden value columns. It then fills one row per employee. When Setting.PayrolCalc is "D",
' the day codes come from dt_attend; otherwise each day is looked up in the empTime table. A wait
' form is shown and the form stays disabled for the whole run.
Imports WelsaVel.Waves_APISERVICE
Imports TaxProEInvoice
Imports System.Data.DataRowExtensions
Imports System.Data.OleDb
Imports System.Data.Common
Imports System.ComponentModel
Imports System.DirectoryServices
Imports Newtonsoft.Json
Imports System.Security.Cryptography
Imports System.Net.Http
Imports Microsoft.AspNetCore.SignalR.Client
Imports WelsaVel.Ecommerce
Imports System.Web.Script.Serialization


Partial Public Class waves_payroll
    Inherits Form


    ''' <summary>
    ''' Because this is an Async Sub, callers cannot await it. Any error, including a non-numeric
    ''' year at the Integer conversion below, ends in the outer Catch, which closes the wait form,
    ''' re-enables the form and shows the exception text.
    ''' </summary>
    Public Async Sub Load_DGV_Payroll()
        Try
            ' The form stays disabled across the Await below, so the user cannot start a second
            ' load while GetGridWithData runs; both exits re-enable it.
            Enabled = False
            pleasewaitform.Show()
            pleasewaitform.Focus()
            pleasewaitform.lblMsg1.Text = "Generating List"
            Dim y As Integer = cmb_year.Text
            Dim m As Integer = cmb_mnth.SelectedIndex
            Dim monthcount As Boolean = False
            ' Index 0 is rejected along with no selection, and later code uses SelectedIndex
            ' itself as the month number, so index 1 must be January; for example, index 3 builds
            ' the days of March.
            If cmb_mnth.SelectedIndex = -1 Or cmb_mnth.SelectedIndex = 0 Then
                MessageBox.Show("Please Select the month", "Month Required", MessageBoxButtons.OKCancel, MessageBoxIcon.Information)
                cmb_year.SelectedIndex = -1
            Else
                monthcount = False
                monthcount = Await GetGridWithData()
            End If

            ' The grid is built only on a True result from GetGridWithData; a False result, or no
            ' month chosen, goes straight to closing the wait form.
            If monthcount = True Then
                lblTitle.Left = 0
                lblTitle.Width = Me.Width
                'data grid
                Dim rdays As Integer = Date.DaysInMonth(cmb_year.Text, cmb_mnth.SelectedIndex)
                Dim i As Integer
                Dim j As Integer

                ' The week-off day comes from column 36 of the first dt_attend row, so one off day
                ' serves every employee; with no rows or an empty value it is Sunday. In the Else
                ' branch this method does not assign off_day, so the off-day checks below use
                ' whatever value it holds when week_off returns.
                If (dt_attend.Rows.Count > 0) Then
                    If (dt_attend.Rows(0).Item(36).ToString() = String.Empty) Then
                        week_off("Sun")
                        off_day = "Sun"
                    Else
                        week_off(dt_attend.Rows(0).Item(36))
                    End If
                Else

                    week_off("Sun")
                    off_day = "Sun"
                End If
                Dim hd As String

                ' The grid sits between the header and footer panels, 10 pixels in from the left,
                ' 10 below the header and 20 above the footer.
                DGV_PAYROLL.Left = 10
                DGV_PAYROLL.Top = panelAttHeader.Top + panelAttHeader.Height + 10
                DGV_PAYROLL.Width = Me.Width - 20
                DGV_PAYROLL.Height = panelAttFooter.Top - DGV_PAYROLL.Top - 20
                ' Columns are rebuilt from scratch on every load, and their order matters: chk,
                ' ECODE, eNAME, empId and cmb take indexes 0 to 4. That puts Day j at index j + 4
                ' (Day 1 at 5, Day 31 at 35), the index the day-wise fill reads back.
                DGV_PAYROLL.Columns.Clear()
                DGV_PAYROLL.ColumnHeadersDefaultCellStyle.ForeColor = Color.Blue
                Dim newChk As DataGridViewCheckBoxColumn = New DataGridViewCheckBoxColumn
                newChk.Name = "chk"
                DGV_PAYROLL.Columns.Add(newChk)
                DGV_PAYROLL.Columns("chk").Width = 30

                DGV_PAYROLL.Columns.Add("ECODE", "Emp.Code")
                DGV_PAYROLL.Columns("ECODE").Width = 90
                DGV_PAYROLL.Columns("ECODE").Frozen = True
                DGV_PAYROLL.Columns("ECODE").ReadOnly = True


                DGV_PAYROLL.Columns.Add("eNAME", "Emp.Name")
                DGV_PAYROLL.Columns("eNAME").Width = 120
                DGV_PAYROLL.Columns("eNAME").Frozen = True
                DGV_PAYROLL.Columns("eNAME").ReadOnly = True

                DGV_PAYROLL.Columns.Add("empId", "")
                DGV_PAYROLL.Columns("empId").Visible = False
                ' The choice list is fixed here; this method never sets a value in this column,
                ' and the non-"D" path narrows and locks it.
                Dim com As New DataGridViewComboBoxColumn
                com.Name = "cmb"
                com.HeaderText = "Auto Choice"
                com.Items.Add("A-Absent")
                com.Items.Add("P-Present")
                com.Items.Add("O-Office_Late")
                com.Items.Add("*-Late")
                com.Items.Add("H-Half Day")
                com.Items.Add("L-Leave")
                com.Items.Add("CL-Casual Leave")
                com.Items.Add("HL-Half Casual Leave")
                com.Items.Add("WO-Work out of Office")
                com.Items.Add("HD-Half Day CL")
                com.Items.Add("OD-On duty")
                com.Items.Add("B-Blank")
                com.FlatStyle = FlatStyle.Flat
                com.Frozen = True

                DGV_PAYROLL.Columns.Add(com)

                DGV_Payroll_Design(DGV_PAYROLL, BackColor, Color.Blue, Color.Blue, Color.White, "Courier New", 10)
                DGV_PAYROLL.ColumnHeadersVisible = True

                ' VB sizes an array by its upper bound, so this one has one slot more than dt_hld
                ' has rows. That extra slot stays 0, which never equals a day from 1 to 31, so
                ' hliday(m1) stays in range after every holiday is matched; with 2 holiday rows
                ' the array is hliday(0..2).
                Dim hliday(dt_hld.Rows.Count) As Integer

                Dim m1 As Integer = 0
                ' Each "dt" value must convert to Integer, since it is compared with the day
                ' number taken from the column header.
                For i = 0 To dt_hld.Rows.Count - 1
                    hliday(i) = dt_hld.Rows(i).Item("dt")
                Next i
                ' m1 moves on only when a day matches, so holidays are found only in the order
                ' dt_hld lists them. The rows must be in ascending day order, for example day 5
                ' before day 20; otherwise a later holiday is never marked.
                For j = 1 To rdays

                    Try
                        Dim adt As DateTime = New DateTime(cmb_year.Text, cmb_mnth.SelectedIndex, j)
                        hd = adt.DayOfWeek().ToString()
                        ' The header reads "j Ddd", for example "7 Sun" for a Sunday on the 7th.
                        ' It uses the English DayOfWeek enum name whatever the culture, and the
                        ' off-day and holiday checks compare against this text.
                        hd = hd.Substring(0, 3)
                        Dim dataco As New DataGridViewTextBoxColumn
                        dataco.MaxInputLength = 5
                        dataco.Name = "Day" & j
                        dataco.HeaderText = j.ToString() + " " + hd
                        DGV_PAYROLL.Columns.Add(dataco)
                        If DGV_PAYROLL.Columns("Day" & j).HeaderText = j.ToString() + " " + off_day Then
                            ' A width below MinimumWidth stands as MinimumWidth (the grid raises it; Mono's throws).
                            DGV_PAYROLL.Columns("Day" & j).Width = DGV_PAYROLL.Columns("Day" & j).MinimumWidth
                        End If
                        DGV_PAYROLL.Columns("Day" & j).Width = 49
                        ' The first two header characters give the day: "7 Sun" yields "7 ", which
                        ' CDbl reads as 7, and "12 Tue" yields "12". Setting HeaderCell.Value also
                        ' replaces HeaderText, so holiday columns end up headed "HLD" instead of
                        ' "j Ddd", and both fills test for that.
                        If CDbl(DGV_PAYROLL.Columns("Day" & j).HeaderText.Substring(0, 2)) = hliday(m1) Then
                            DGV_PAYROLL.Columns("Day" & j).DefaultCellStyle.BackColor = Color.Maroon
                            DGV_PAYROLL.Columns("Day" & j).HeaderCell.Value = "HLD"
                            m1 = m1 + 1
                        End If
                    Catch ex As Exception
                        ' If building a day's column throws, a narrow read-only placeholder headed
                        ' "-" is added instead, and the day-wise fill writes "-" into it when it
                        ' meets that header.
                        DGV_PAYROLL.Columns.Add("---", "-")
                        DGV_PAYROLL.Columns("---").ReadOnly = True
                        DGV_PAYROLL.Columns("---").Width = 30

                    End Try

                Next j


                ' These hidden columns after the day columns carry per-employee values from
                ' dt_attend. The "D" path fills all of them; the other path fills only rem1.
                DGV_PAYROLL.Columns.Add("salIncen", "")
                DGV_PAYROLL.Columns("salIncen").Visible = False

                DGV_PAYROLL.Columns.Add("salDeduct", "")
                DGV_PAYROLL.Columns("salDeduct").Visible = False

                DGV_PAYROLL.Columns.Add("salExtra", "")
                DGV_PAYROLL.Columns("salExtra").Visible = False

                DGV_PAYROLL.Columns.Add("cl", "")
                DGV_PAYROLL.Columns("cl").Visible = False

                DGV_PAYROLL.Columns.Add("esi", "")
                DGV_PAYROLL.Columns("esi").Visible = False

                DGV_PAYROLL.Columns.Add("adv", "")
                DGV_PAYROLL.Columns("adv").Visible = False

                DGV_PAYROLL.Columns.Add("tds", "")
                DGV_PAYROLL.Columns("tds").Visible = False

                DGV_PAYROLL.Columns.Add("sct", "")
                DGV_PAYROLL.Columns("sct").Visible = False


                DGV_PAYROLL.Columns.Add("voucher", "")
                DGV_PAYROLL.Columns("voucher").Visible = False

                DGV_PAYROLL.Columns.Add("rem1", "")
                DGV_PAYROLL.Columns("rem1").Visible = False

                Try
                    ' Rows are added in dt_attend order, so grid row i always matches dt_attend
                    ' row i, and both paths rely on this when indexing.
                    DGV_PAYROLL.Rows.Clear()
                    ' Only "D", in either case, takes this path, which reads every day from
                    ' dt_attend's own columns. Any other setting, including an empty one, queries
                    ' empTime per day in the Else branch.
                    If Setting.PayrolCalc = "D" Or Setting.PayrolCalc = "d" Then 'this run when payroll calc date wise

                        For i = 0 To dt_attend.Rows.Count - 1
                            DGV_PAYROLL.Rows.Add()
                            ' Concatenating String.Empty turns a DBNull "Payrol" into "". Only an
                            ' exact "NO" after trimming leaves the row unchecked; a null or any
                            ' other value checks it.
                            If Trim(dt_attend.Rows(i).Item("Payrol") & String.Empty) = "NO" Then
                                DGV_PAYROLL.Rows(i).Cells("chk").Value = False
                            Else
                                DGV_PAYROLL.Rows(i).Cells("chk").Value = True
                            End If
                            '----------------------------------------------------
                            DGV_PAYROLL.Rows(i).Cells("ECODE").Value = dt_attend.Rows(i).Item("scode")
                            DGV_PAYROLL.Rows(i).Cells("eNAME").Value = dt_attend.Rows(i).Item(0)
                            DGV_PAYROLL.Rows(i).Cells("empId").Value = dt_attend.Rows(i).Item(1)


                            DGV_PAYROLL.Rows(i).Cells("salIncen").Value = dt_attend.Rows(i).Item("salIncen")
                            DGV_PAYROLL.Rows(i).Cells("salDeduct").Value = dt_attend.Rows(i).Item("salDeduct")
                            DGV_PAYROLL.Rows(i).Cells("salExtra").Value = dt_attend.Rows(i).Item("salExtra")
                            DGV_PAYROLL.Rows(i).Cells("cl").Value = dt_attend.Rows(i).Item("cl")
                            DGV_PAYROLL.Rows(i).Cells("esi").Value = dt_attend.Rows(i).Item("esi")
                            DGV_PAYROLL.Rows(i).Cells("adv").Value = dt_attend.Rows(i).Item("adv")
                            DGV_PAYROLL.Rows(i).Cells("tds").Value = dt_attend.Rows(i).Item("tds")
                            DGV_PAYROLL.Rows(i).Cells("sct").Value = dt_attend.Rows(i).Item("sct")

                            DGV_PAYROLL.Rows(i).Cells("voucher").Value = dt_attend.Rows(i).Item("voucher")
                            DGV_PAYROLL.Rows(i).Cells("rem1").Value = dt_attend.Rows(i).Item("rem1") & String.Empty

                            For j = 1 To rdays


                                ' A failure on one day is swallowed so the rest of the row still
                                ' fills; one example is dt_attend having fewer than j + 5 columns.
                                Try
                                    ' The header at index j + 4 decides the marking: "-" means a
                                    ' placeholder and "HLD" a holiday. "j" plus the first three
                                    ' letters of off_day, for example "14 Sun", means the week-off
                                    ' day.
                                    If DGV_PAYROLL.Columns(j + 4).HeaderText = "-" Then
                                        DGV_PAYROLL.Rows(i).Cells("---").Value = "-"
                                    ElseIf DGV_PAYROLL.Columns(j + 4).HeaderText = "HLD" Then
                                        DGV_PAYROLL.Rows(i).Cells("Day" & j).Value = "HLD"
                                        DGV_PAYROLL.Rows(i).Cells("Day" & j).Style.ForeColor = Color.White

                                    ElseIf DGV_PAYROLL.Columns(j + 4).HeaderText = j.ToString() + " " + off_day.Substring(0, 3) Then
                                        DGV_PAYROLL.Rows(i).Cells("Day" & j).Value = "OFF"
                                        DGV_PAYROLL.Rows(i).Cells("Day" & j).Style.BackColor = Color.Orange
                                        DGV_PAYROLL.Rows(i).Cells("Day" & j).Style.ForeColor = Color.Black

                                    End If


                                    ' Day j's code sits at column j + 4 of dt_attend, after the
                                    ' name at 0 and the employee id at 1. This runs after the
                                    ' holiday/off marking, so a non-empty value from dt_attend
                                    ' replaces the "HLD" or "OFF" text, while an empty one leaves it.
                                    If dt_attend.Rows(i).Item(j + 4).ToString() = "" Then
                                        If DGV_PAYROLL.Rows(i).Cells("Day" & j).Value Is Nothing Then DGV_PAYROLL.Rows(i).Cells("Day" & j).Value = dt_attend.Rows(i).Item(j + 4)
                                    Else
                                        ' Codes are upper-cased before display. "A" shows red, "*"
                                        ' shows light sky blue, and any other non-empty code shows
                                        ' light pink; each one replaces an HLD or OFF text already
                                        ' in the cell.
                                        If dt_attend.Rows(i).Item(j + 4).ToString().ToUpper() = "A" Then 'absent
                                            DGV_PAYROLL.Rows(i).Cells("Day" & j).Value = dt_attend.Rows(i).Item(j + 4).ToString().ToUpper()
                                            DGV_PAYROLL.Rows(i).Cells("Day" & j).Style.BackColor = Color.Red
                                            DGV_PAYROLL.Rows(i).Cells("Day" & j).Style.ForeColor = Color.Black
                                        ElseIf dt_attend.Rows(i).Item(j + 4).ToString() = "*" Then 'work on offc
                                            DGV_PAYROLL.Rows(i).Cells("Day" & j).Value = dt_attend.Rows(i).Item(j + 4).ToString().ToUpper()
                                            DGV_PAYROLL.Rows(i).Cells("Day" & j).Style.BackColor = Color.LightSkyBlue
                                        Else
                                            DGV_PAYROLL.Rows(i).Cells("Day" & j).Value = dt_attend.Rows(i).Item(j + 4).ToString().ToUpper()
                                            DGV_PAYROLL.Rows(i).Cells("Day" & j).Style.BackColor = Color.LightPink
                                        End If
                                    End If
                                Catch ex As Exception
                                End Try

                            Next

                        Next 'NON DATE WISE
                    Else

                        '-------This code run when payroll calc date type is specified

                        lbl_absnt_col.Visible = False
                        lbl_absnt.Visible = False
                        lbl_col.Visible = False
                        ' This path shows no choice column, so it is narrowed to the grid's minimum width and locked.
                        DGV_PAYROLL.Columns("cmb").Width = DGV_PAYROLL.Columns("cmb").MinimumWidth
                        DGV_PAYROLL.Columns("cmb").ReadOnly = True
                        For i = 0 To dt_attend.Rows.Count - 1
                            DGV_PAYROLL.Rows.Add()
                            If Trim(dt_attend.Rows(i).Item("Payrol") & String.Empty) = "NO" Then
                                DGV_PAYROLL.Rows(i).Cells("chk").Value = False
                            Else
                                DGV_PAYROLL.Rows(i).Cells("chk").Value = True
                            End If
                            ' Here ECODE takes column 1, the same value used as empID in the query
                            ' below; empId gets it too, as in the day-wise path, for the submit.
                            DGV_PAYROLL.Rows(i).Cells("ECODE").Value = dt_attend.Rows(i).Item(1)
                            DGV_PAYROLL.Rows(i).Cells("empId").Value = dt_attend.Rows(i).Item(1)
                            DGV_PAYROLL.Rows(i).Cells("eNAME").Value = dt_attend.Rows(i).Item(0)
                            DGV_PAYROLL.Rows(i).Cells("rem1").Value = dt_attend.Rows(i).Item("rem1") & String.Empty


                            'NOW PROCESS DATE WISE 
                            Dim dt As DateTime
                            Dim adp As OleDbDataAdapter
                            Dim dtt As DataTable
                            Dim cmd As OleDbCommand
                            Dim cn As OleDbConnection
                            ' One connection is opened per employee row and closed after the first
                            ' day's Fill. Later Fill calls open and close it themselves, as a
                            ' DataAdapter does for a closed connection.
                            cn = New OleDbConnection()
                            cn.ConnectionString = connectionString
                            cn.Open()
                            For j = 1 To rdays 'rdays no of days in the month
                                ' The date is built from its year, month and day parts, so the
                                ' current culture does not affect it.
                                dt = New DateTime(CInt(cmb_year.Text), cmb_mnth.SelectedIndex, j)
                                ' OleDb binds ? parameters by position, not by name, so the
                                ' employee id must be added before the date. Each day is its own
                                ' query, so an employee costs rdays round trips, 31 in a 31-day
                                ' month.
                                s = "select * from empTime where empID=? and attDate=?"
                                cmd = New OleDbCommand(s, cn)
                                cmd.Parameters.AddWithValue("?", dt_attend.Rows(i).Item(1))
                                cmd.Parameters.AddWithValue("?", dt)
                                adp = New OleDbDataAdapter(cmd)
                                dtt = New DataTable
                                adp.Fill(dtt)
                                cn.Close()
                                ' The off day is marked "OFF" only while the header still reads "j
                                ' Ddd". A holiday column, already headed "HLD", never matches, so
                                ' a holiday that falls on the off day gets only the holiday
                                ' styling.
                                If DGV_PAYROLL.Columns("Day" & j).HeaderText = j.ToString() + " " + off_day.Substring(0, 3) Then 'check whether day is holiday
                                    DGV_PAYROLL.Rows(i).Cells("Day" & j).Style.BackColor = Color.Orange
                                    DGV_PAYROLL.Rows(i).Cells("Day" & j).Value = "OFF"
                                    DGV_PAYROLL.Rows(i).Cells("Day" & j).Style.ForeColor = Color.Black

                                End If

                                ' Holiday cells in this path get no "HLD" text, only the maroon
                                ' colour and read-only state. Unlike the header loop, this
                                ' compares every row, so the order of dt_hld does not matter here.
                                If dt_hld.Rows.Count <> 0 Then
                                    ' Every dt_hld row is compared here by its day number in
                                    ' the "dt" column, its only column, as in the loop above.
                                    For Each hrow As DataRow In dt_hld.Rows
                                        If hrow.Item("dt") = j Then 'check whether days is holiday
                                            DGV_PAYROLL.Rows(i).Cells("Day" & j).Style.BackColor = Color.Maroon
                                            DGV_PAYROLL.Rows(i).Cells("Day" & j).ReadOnly = True
                                        End If
                                    Next
                                End If
                                ' When empTime has a row for that day, the fifth column of its
                                ' first row becomes the cell text, overwriting any OFF, and a pink
                                ' back colour replaces orange or maroon. With no row, the cell
                                ' keeps its off or holiday marking or stays empty.
                                If dtt.Rows.Count <> 0 Then 'check days attendence status in emp
                                    DGV_PAYROLL.Rows(i).Cells("Day" & j).Value = dtt.Rows(0).Item(4).ToString()
                                    DGV_PAYROLL.Rows(i).Cells("Day" & j).Style.BackColor = Color.LightPink
                                End If

                            Next
                        Next

                    End If

                Catch ex As Exception

                    ' A failure in either fill shows the exception text but still falls through to
                    ' the scroll and enable settings, so a partly filled grid stays on screen.
                    MsgBox(ex.ToString())

                End Try
                DGV_PAYROLL.ScrollBars = ScrollBars.Both
                ' The grid is left disabled after loading, so in this state the user cannot click,
                ' check or edit its cells.
                DGV_PAYROLL.Enabled = False
            End If
            ' This line is reached on every run that does not throw, including the no-month and
            ' False cases, so the wait form closes and the form is re-enabled.
            pleasewaitform.Close()
            Enabled = True
        Catch ex As Exception
            pleasewaitform.Close()
            Enabled = True
            MsgBox(ex.ToString())
        End Try

    End Sub

End Class
