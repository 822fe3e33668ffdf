' Sets up the complaint list form and fills its grid from the complains table joined to
' ledgername. Load turns the saved search-key setting into a sort column and bolds the matching
' header label, then AlignMe sizes the form, header, grid and popup panels. Load_Customers builds
' one SQL query from the filter controls and shared values, fills myDt and binds it to DGV, sizing
' each shown column from the header label above it. AlignMe must run before Load_Customers,
' because the column widths are read from the label widths and positions it sets.
Imports System.Data.OleDb
Partial Public Class ComplainListForm
    Inherits System.Windows.Forms.Form

    Private Sub CrmCustomerListForm_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter

    End Sub

    ''' <summary>
    ''' When the saved complaint search key is Nothing or empty, "C" is stored through
    ''' UpdateUserSetting and kept in memory, so the rest of the method always sees a value.
    ''' </summary>
    Private Sub ComplainListForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If IsNothing(uset_ComplainIndex) Then
            UpdateUserSetting(usid, "mf1", 11, 1, "C")
            uset_ComplainIndex = "C"
        ElseIf uset_ComplainIndex = String.Empty Then
            UpdateUserSetting(usid, "mf1", 11, 1, "C")
            uset_ComplainIndex = "C"
        End If
        ' Turns the key into the column that searches run on: C gives sno, N gives ledname, T
        ' gives ledcity, M gives ledmobile and A gives ledname. Any other letter falls back to
        ' sno.
        myIndexOn = IIf(uset_ComplainIndex = "C", "sno", IIf(uset_ComplainIndex = "N", "ledname", IIf(uset_ComplainIndex = "T", "ledcity", IIf(uset_ComplainIndex = "T", "city", IIf(uset_ComplainIndex = "M", "ledmobile", IIf(uset_ComplainIndex = "A", "ledname", "sno"))))))
        ' The bold header label shows which column the search key matches; "A" bolds all five
        ' because it searches anywhere. An unknown key leaves the fonts and Label4 as they are.
        If uset_ComplainIndex = "A" Then
            Label4.Text = "Find Text Anywhere:<"
            lblCode.Font = New System.Drawing.Font("Courier New", 16, FontStyle.Bold)
            lblName.Font = New System.Drawing.Font("Courier New", 16, FontStyle.Bold)
            lblCity.Font = New System.Drawing.Font("Courier New", 16, FontStyle.Bold)
            lblMoile.Font = New System.Drawing.Font("Courier New", 16, FontStyle.Bold)
            lblComplain.Font = New System.Drawing.Font("Courier New", 16, FontStyle.Bold)
        ElseIf uset_ComplainIndex = "N" Then
            Label4.Text = "        Find Name :<"
            lblCode.Font = New System.Drawing.Font("Courier New", 16, FontStyle.Regular)
            lblName.Font = New System.Drawing.Font("Courier New", 16, FontStyle.Bold)
            lblCity.Font = New System.Drawing.Font("Courier New", 16, FontStyle.Regular)
            lblMoile.Font = New System.Drawing.Font("Courier New", 16, FontStyle.Regular)
            lblComplain.Font = New System.Drawing.Font("Courier New", 16, FontStyle.Regular)
        ElseIf uset_ComplainIndex = "T" Then
            Label4.Text = "        Find City :<"
            lblCode.Font = New System.Drawing.Font("Courier New", 16, FontStyle.Regular)
            lblName.Font = New System.Drawing.Font("Courier New", 16, FontStyle.Regular)
            lblCity.Font = New System.Drawing.Font("Courier New", 16, FontStyle.Bold)
            lblMoile.Font = New System.Drawing.Font("Courier New", 16, FontStyle.Regular)
            lblComplain.Font = New System.Drawing.Font("Courier New", 16, FontStyle.Regular)
        ElseIf uset_ComplainIndex = "M" Then
            Label4.Text = "      Find Mobile :<"
            lblCode.Font = New System.Drawing.Font("Courier New", 16, FontStyle.Regular)
            lblName.Font = New System.Drawing.Font("Courier New", 16, FontStyle.Regular)
            lblCity.Font = New System.Drawing.Font("Courier New", 16, FontStyle.Regular)
            lblMoile.Font = New System.Drawing.Font("Courier New", 16, FontStyle.Bold)
            lblComplain.Font = New System.Drawing.Font("Courier New", 16, FontStyle.Regular)
        ElseIf uset_ComplainIndex = "C" Then
            Label4.Text = "        Find ID   :<"
            lblCode.Font = New System.Drawing.Font("Courier New", 16, FontStyle.Bold)
            lblName.Font = New System.Drawing.Font("Courier New", 16, FontStyle.Regular)
            lblCity.Font = New System.Drawing.Font("Courier New", 16, FontStyle.Regular)
            lblMoile.Font = New System.Drawing.Font("Courier New", 16, FontStyle.Regular)
            lblComplain.Font = New System.Drawing.Font("Courier New", 16, FontStyle.Regular)
        End If
        ' Clears any search text left over from an earlier visit.
        lblSearch.Text = ""

        AlignMe()
    End Sub

    Sub AlignMe()
        ' The form is taller or shorter depending on the meLoadFrom value that the opener set.
        If meLoadFrom = "transactionform" Then
            Me.Height = mainheight
        Else
            Me.Height = mainheight2
        End If

        Me.Width = mainwidth
        Me.Left = 0
        Me.Top = 0

        panelHeader.Left = 0
        panelHeader.Width = Me.Width
        ' The header panel sits directly below the title label.
        panelHeader.Top = lblTitle.Height
        ' Code, status and name are laid out left to right from the left edge. Date/time, remark,
        ' assign-to, complain and mobile are laid out right to left from the right edge.
        lblCode.Left = -1
        lblStatus.Left = lblCode.Left + lblCode.Width
        lblName.Left = lblStatus.Left + lblStatus.Width
        ' For example, with Me.Width 1000 and lblDateTime.Width 150 the date label starts at 851,
        ' so its right edge passes the form edge by one pixel.
        lblDateTime.Left = Me.Width - lblDateTime.Width + 1
        lblRemark.Left = lblDateTime.Left - lblRemark.Width
        lblAssignTo.Left = lblRemark.Left - lblAssignTo.Width
        lblComplain.Left = lblAssignTo.Left - lblComplain.Width
        lblMoile.Left = lblComplain.Left - lblMoile.Width
        ' For a company type containing "PETROL PUMP", name is fixed at 200 and city stretches to
        ' fill the gap before mobile. Otherwise city keeps its width and name stretches.
        If InStr(comptype, "PETROL PUMP") > 0 Then
            lblName.Width = 200
            lblCity.Left = lblName.Left + lblName.Width
            lblCity.Width = lblMoile.Left - lblCity.Left
        Else
            lblCity.Left = lblMoile.Left - lblCity.Width
            lblName.Width = lblCity.Left - lblName.Left
        End If

        panelFooter.Left = 0
        panelFooter.Width = Me.Width
        panelFooter.Top = Me.Height - panelFooter.Height

        panelDGV.Left = 0
        ' The grid panel overlaps the header by one pixel and reaches two pixels past the footer
        ' top, so no gap shows between them.
        panelDGV.Top = panelHeader.Top + panelHeader.Height - 1
        panelDGV.Width = Me.Width
        panelDGV.Height = panelFooter.Top - panelDGV.Top + 2

        DGV.Left = -1
        DGV.Width = Me.Width + 1
        ' The Double result is rounded to the nearest whole number, not truncated. A panel height
        ' of 290 gives 10.36, so 10 rows and a grid height of 280.
        Dim myCnt As Integer = panelDGV.Height / 28
        DGV.Height = (myCnt * 28)
        DGV.Top = -1
        DGV.RowTemplate.Height = 28
        DGV.BackgroundColor = Me.BackColor
        DGV.BorderStyle = BorderStyle.None

        ' Each popup panel is centred on the form and starts hidden until it is needed.
        panelDelete.Left = (Me.Width - panelDelete.Width) / 2
        panelDelete.Top = (Me.Height - panelDelete.Height) / 2
        panelDelete.Visible = False

        panelFilters.Left = (Me.Width - panelFilters.Width) / 2
        panelFilters.Top = (Me.Height - panelFilters.Height) / 2
        panelFilters.Visible = False

        panelMenu.Left = (Me.Width - panelMenu.Width) / 2
        panelMenu.Top = (Me.Height - panelMenu.Height) / 2
        panelMenu.Visible = False

        panelLabel.Left = (Me.Width - panelLabel.Width) / 2
        panelLabel.Top = (Me.Height - panelLabel.Height) / 2
        panelLabel.Visible = False

        panelRptPrint.Left = (Me.Width - panelRptPrint.Width) / 2
        panelRptPrint.Top = (Me.Height - panelRptPrint.Height) / 2
        panelRptPrint.Visible = False

        panelShadow.Visible = False
    End Sub

    Sub Load_Customers()
        Dim con As New System.Data.OleDb.OleDbConnection
        Try
            ' The wait window is closed and reopened so it shows freshly with the new message. The
            ' Refresh calls paint it now, because the query below blocks the UI thread.
            pleasewaitform.lblMsg1.Text = "Loading List"
            WaitShadow.Close()
            WaitShadow.Show()
            WaitShadow.ShadoAlign(pleasewaitform)
            pleasewaitform.Refresh()
            WaitShadow.Refresh()

            con.ConnectionString = connectionString
            con.Open()

            Dim cmd As New OleDbCommand
            cmd.Connection = con

            If DataFrom = "server" Then
                ' Server data uses isnull and + to join the ledger and complaint mobiles; other
                ' data uses &. The codep<>'' test drops complaints that have no linked party.
                cmd.CommandText = "select c.*,L.lname as ledName,l.city as ledCity,(isnull(l.mobile,'') + ' ' + isnull(c.mobile,'')) as ledMobile,l.id,s.lname as aname from (complains as c LEFT join ledgername as l on l.id=c.codep) left join ledgername as s on s.id=c.asignid where c.codep<>'' "
            Else
                cmd.CommandText = "select c.*,L.lname as ledName,l.city as ledCity,(l.mobile & ' ' & C.mobile) as ledMobile,l.id,s.lname as aname from (complains as c LEFT join ledgername as l on l.id=c.codep) left join ledgername as s on s.id=c.asignid where c.codep<>'' "
            End If

            If pend = "pending" Then
                ' OleDb binds ? placeholders by position, not by name, so every parameter must be
                ' added in the same order as its ? is appended to the text. The repeated "@edate"
                ' names are harmless for that reason.
                cmd.CommandText = cmd.CommandText + " and c.status<>'CLOSE' "
            End If

            If txtStatus.Text <> "BOTH" Then
                cmd.CommandText = cmd.CommandText + " AND c.status=? "
                cmd.Parameters.AddWithValue("@status", txtStatus.Text)
            End If

            If txtBirthDay.Text = "YES" Then
                ' The mask text is dd/MM. Chars 1-2 give the day and 4-5 the month, and Val gives
                ' 0 for non-digits. Month and day are compared together as month*100+day:
                ' "15/08" keeps rows from 15 August onwards.
                If txtBirthFrom.Text.Trim.Length = 5 Then
                    cmd.CommandText = cmd.CommandText + " and (month(c.dob)*100+day(c.dob))>=" & (Val(Mid(txtBirthFrom.Text, 4, 2)) * 100 + Val(Mid(txtBirthFrom.Text, 1, 2))) & " "
                End If

                If txtBirthTo.Text.Trim.Length = 5 Then
                    cmd.CommandText = cmd.CommandText + " and (month(c.dob)*100+day(c.dob))<=" & (Val(Mid(txtBirthTo.Text, 4, 2)) * 100 + Val(Mid(txtBirthTo.Text, 1, 2))) & " "
                End If
            End If

            If txtMarried.Text = "MARRIED" Then
                cmd.CommandText = cmd.CommandText + " and c.married='MARRIED' "
            ElseIf txtMarried.Text = "UN-MARRIED" Then
                cmd.CommandText = cmd.CommandText + " and c.married='UN-MARRIED' "
            End If

            If txtAnniv.Text = "YES" Then
                ' Anniversary bounds use the same month*100+day scheme as birthdays. A "To" of
                ' "31/12" becomes 1231, so every date up to the end of the year passes.
                If txtAnnFrom.Text.Trim.Length = 5 Then
                    cmd.CommandText = cmd.CommandText + " and (month(c.anndate)*100+day(c.anndate))>=" & (Val(Mid(txtAnnFrom.Text, 4, 2)) * 100 + Val(Mid(txtAnnFrom.Text, 1, 2))) & " "
                End If

                If txtAnnTo.Text.Trim.Length = 5 Then
                    cmd.CommandText = cmd.CommandText + " and (month(c.anndate)*100+day(c.anndate))<=" & (Val(Mid(txtAnnTo.Text, 4, 2)) * 100 + Val(Mid(txtAnnTo.Text, 1, 2))) & " "
                End If
            End If

            If txtDescText.Text.Trim.Length > 0 Then
                If txtDesc.Text = "IN START" Then
                    ' The prefix length is taken from the trimmed search text. "ABC" gives
                    ' left(c.dsc,3)=? with "ABC" bound.
                    cmd.CommandText = cmd.CommandText + " AND left(c.dsc," & Len(txtDescText.Text.Trim) & ")=? "
                    cmd.Parameters.AddWithValue("@dsc", txtDescText.Text.Trim)
                ElseIf txtDesc.Text = "EXACT" Then
                    cmd.CommandText = cmd.CommandText + " AND c.dsc=? "
                    cmd.Parameters.AddWithValue("@dsc", txtDescText.Text.Trim)
                ElseIf txtDesc.Text = "ANY WHERE" Then
                    cmd.CommandText = cmd.CommandText + " AND c.dsc LIKE ? "
                    ' The % wildcards go into the parameter value, not the SQL text, so the search
                    ' text stays bound as data.
                    cmd.Parameters.AddWithValue("@dsc", "%" & txtDescText.Text.Trim & "%")
                End If
            End If

            ' BETWEEN applies whichever of its two bounds parse as dates. AFTER, BEFORE and AS ON
            ' read only txtEntryFrom, and a date that does not parse adds no condition at all.
            If txtEntry.Text <> "ALL" Then
                If txtEntry.Text = "BETWEEN" Then
                    If IsDate(txtEntryFrom.Text) Then
                        cmd.CommandText = cmd.CommandText + " and c.edate>=? "
                        cmd.Parameters.AddWithValue("@edate", Convert.ToDateTime(txtEntryFrom.Text))
                    End If

                    If IsDate(txtEntryTo.Text) Then
                        cmd.CommandText = cmd.CommandText + " and c.edate<=? "
                        cmd.Parameters.AddWithValue("@edate", Convert.ToDateTime(txtEntryTo.Text))
                    End If
                ElseIf txtEntry.Text = "AFTER" Then
                    If IsDate(txtEntryFrom.Text) Then
                        cmd.CommandText = cmd.CommandText + " and c.edate>=? "
                        cmd.Parameters.AddWithValue("@edate", Convert.ToDateTime(txtEntryFrom.Text))
                    End If
                ElseIf txtEntry.Text = "BEFORE" Then
                    If IsDate(txtEntryFrom.Text) Then
                        cmd.CommandText = cmd.CommandText + " and c.edate<=? "
                        cmd.Parameters.AddWithValue("@edate", Convert.ToDateTime(txtEntryFrom.Text))
                    End If
                ElseIf txtEntry.Text = "AS ON" Then
                    If IsDate(txtEntryFrom.Text) Then
                        cmd.CommandText = cmd.CommandText + " and c.edate=? "
                        cmd.Parameters.AddWithValue("@edate", Convert.ToDateTime(txtEntryFrom.Text))
                    End If
                End If
            End If
            ' These three lists are pasted into the IN clauses as they are, so each must already
            ' be a valid SQL value list when it is set.
            If myDscList IsNot Nothing AndAlso myDscList.Length > 0 Then
                cmd.CommandText = cmd.CommandText + " AND c.dsc in(" & myDscList & ") "
            End If
            If myQuery2 IsNot Nothing AndAlso myQuery2.Length > 0 Then
                cmd.CommandText = cmd.CommandText + " AND c.mf1 in(" & myQuery2 & ") "
            End If

            If myQuery3 IsNot Nothing AndAlso myQuery3.Length > 0 Then
                cmd.CommandText = cmd.CommandText + " AND c.mf2 in(" & myQuery3 & ") "
            End If

            ' A positive myVoucher matches either the complaint number or the evoucher column.
            If myVoucher > 0 Then
                cmd.CommandText = cmd.CommandText + " AND (c.sno=" & myVoucher & " or c.evoucher=" & myVoucher & ") "
            End If

            ' Adding String.Empty treats a Nothing myCodep as an empty string, so only a non-blank
            ' party code limits the list to that party.
            If Trim(myCodep + String.Empty).Length > 0 Then
                cmd.CommandText = cmd.CommandText + " AND (c.codep=?) "
                cmd.Parameters.AddWithValue("@codep", myCodep)
            End If

            ' Sorting follows uset_CustomerIndex. A and N both sort by ledger name, T by city and
            ' M by mobile, each with the newest sno first within a group. Any other value sorts by
            ' sno descending only.
            If uset_CustomerIndex = "A" Then
                cmd.CommandText = cmd.CommandText + " order by l.lname,c.sno desc"
            ElseIf uset_CustomerIndex = "N" Then
                cmd.CommandText = cmd.CommandText + " order by l.lname,c.sno desc"
            ElseIf uset_CustomerIndex = "T" Then
                cmd.CommandText = cmd.CommandText + " order by l.city,c.sno desc"
            ElseIf uset_CustomerIndex = "M" Then
                cmd.CommandText = cmd.CommandText + " order by c.mobile,c.sno desc"
            ElseIf uset_CustomerIndex = "C" Then
                cmd.CommandText = cmd.CommandText + " order by c.sno desc"
            Else
                cmd.CommandText = cmd.CommandText + " order by c.sno desc"
            End If

            Dim da As New OleDbDataAdapter(cmd)
            myDt = New DataTable
            da.Fill(myDt)
            ' The connection is closed right after Fill, because the DataTable keeps the rows
            ' without it.
            con.Close()

            FormatDataGridView(DGV, StyleGrid.Bold, Me.BackColor, "Arial", Color.Blue, Color.Blue, Color.White, 2)
            ' Alternate rows are 5 units lighter on each colour channel than the form. A back
            ' colour of (240,240,240) gives (245,245,245).
            DGV.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(Me.BackColor.R + 5, Me.BackColor.G + 5, Me.BackColor.B + 5))
            DGV.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.True
            DGV.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
            DGV.CellBorderStyle = DataGridViewCellBorderStyle.Single

            ' With no rows, the grid is unbound and shows a single unbound "note" column with one
            ' hint row instead.
            If myDt.Rows.Count = 0 Then
                DGV.DataSource = Nothing
                DGV.Columns.Clear()
                DGV.Columns.Add("note", "note")
                DGV.Columns("note").Width = DGV.Width
                DGV.Columns("note").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                DGV.Rows.Add()
                DGV.Rows(0).Cells("note").Value = "Press F2 to add Complains/Suggestions"
            Else
                DGV.DataSource = myDt
                Dim i As Integer
                ' Every bound column is hidden first, so only the columns listed below show, in
                ' the order set by their DisplayIndex.
                For i = 0 To DGV.Columns.Count - 1
                    DGV.Columns(i).Visible = False
                Next

                Dim chk As DataGridViewColumn = New DataGridViewCheckBoxColumn()
                chk.Name = "check"
                DGV.Columns.Add(chk)
                DGV.Columns("check").Visible = True
                DGV.Columns("check").Width = 30
                DGV.Columns("check").DisplayIndex = 0

                DGV.Columns("sno").Visible = True
                DGV.Columns("sno").DisplayIndex = 1
                ' The 30-pixel check column plus this width together span lblCode, which keeps the
                ' first columns lined up under their header labels.
                DGV.Columns("sno").Width = lblCode.Width - 30
                DGV.Columns("sno").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                DGV.Columns("Status").Visible = True
                DGV.Columns("Status").DisplayIndex = 2
                DGV.Columns("Status").Width = lblStatus.Width

                DGV.Columns("ledName").Visible = True
                DGV.Columns("ledName").DisplayIndex = 3
                DGV.Columns("ledName").Width = lblName.Width

                DGV.Columns("ledCity").Visible = True
                DGV.Columns("ledCity").DisplayIndex = 4
                DGV.Columns("ledCity").Width = lblCity.Width

                DGV.Columns("ledmobile").Visible = True
                DGV.Columns("ledmobile").DisplayIndex = 5
                DGV.Columns("ledmobile").Width = lblMoile.Width

                DGV.Columns("complain").Visible = True
                DGV.Columns("complain").DisplayIndex = 6
                DGV.Columns("complain").Width = lblComplain.Width

                DGV.Columns("aName").Visible = True
                DGV.Columns("aName").DisplayIndex = 7
                DGV.Columns("aName").Width = lblAssignTo.Width

                DGV.Columns("remarkby").Visible = True
                DGV.Columns("remarkby").DisplayIndex = 8
                DGV.Columns("remarkby").Width = lblRemark.Width

                DGV.Columns("eDate").Visible = True
                DGV.Columns("eDate").DisplayIndex = 9
                DGV.Columns("eDate").Width = lblDateTime.Width

                ' Selection starts on the first row at the name column. This branch only runs when
                ' myDt has rows, so row 0 exists.
                DGV.CurrentCell = DGV.Rows(0).Cells("ledName")
                DGV.CurrentRow.Selected = True
            End If
            ' When there are no rows, this count includes the hint row.
            lblCount.Text = DGV.Rows.Count

            pleasewaitform.Close()
            WaitShadow.Close()
        Catch ex As Exception
            con.Close()
            pleasewaitform.Close()
            WaitShadow.Close()
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub DGV_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV.Enter
        ' sender is typed as Object, so these property calls are late-bound. When the grid has
        ' focus it uses a blue selection and puts its key hints on the main status bar.
        sender.DefaultCellStyle.SelectionBackColor = Color.Blue
        sender.DefaultCellStyle.SelectionForeColor = Color.White
        MainMdi.ssCommand.Text = "F2-New   F3-Edit   F5-Index   F6-All   F7-Asign To   F8-List of   F9-Customer Wise    F10-All"

    End Sub
    Private Sub DGV_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV.Leave
        ' When focus leaves the grid, the selection colours are inverted and the key hints are
        ' cleared.
        sender.DefaultCellStyle.SelectionBackColor = Color.White
        sender.DefaultCellStyle.SelectionForeColor = Color.Blue
        MainMdi.ssCommand.Text = ""
    End Sub

End Class
