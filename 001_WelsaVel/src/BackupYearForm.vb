' Backs up, picks or assigns company-year records through one grid form whose behaviour is chosen
' by the caller's meLoadAs mode string. LoadYearList filters the shared CompDT table into the
' grid. Enter and Escape in DGV_KeyDown then act on the result for each mode: switch the active
' company, return a list to LiftingReportForm, start a rate copy, or zip the checked years through
' backup_Year. In "user" mode, ticks made with the '+', '-', '*' and '/' keys are written to the
' usercompany table at once by UpdateUserCompany. The caller must set meLoadAs (and backpath,
' ForUser or myOldId as the mode needs) before the form loads, because Load reads them to build
' the columns.
Imports Ionic.Zip

Public Class BackupYearForm
    ''' <summary>
    ''' Mode string the caller sets before Load: "direct", "user", "selectReport",
    ''' "CopyRatesFromOtherBranch", "directBackup", or any other value, which runs a backup and then
    ''' logs out.
    ''' </summary>
    Public meLoadAs As String
    ''' <summary>
    ''' Company id active when the form opened; in "direct" mode Enter calls
    ''' mainform.PbDesktop_Click only when the chosen id differs from it.
    ''' </summary>
    Public myOldId As String
    ''' <summary>
    ''' Folder where backup_Year writes the per-year backup files and the final ZIP.
    ''' </summary>
    Public backpath As String
    ''' <summary>
    ''' User whose usercompany rows are shown and edited in "user" mode.
    ''' </summary>
    Public ForUser As Double

    ''' <summary>
    ''' Opens as an MDI child of MainMdi and makes sure mainform is shown behind it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        MdiParent = MainMdi
        mainform.Show()
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from CompDT rows of type 'ZZZZZYYYY', narrowed by an extra filter built
    ''' from the user's limits and the mode, and then puts the cursor on the active company.
    ''' </summary>
    Sub LoadYearList()
        DGV.Rows.Clear()
        Dim extracondi As String = String.Empty
        ' "0" for the company and "00" for the year mean no limit. With 5-character ids the
        ' company is the first two characters and the year is characters 4–5; otherwise the
        ' company is one character and the year is characters 2–3. For example, with company "01"
        ' and a 5-character compid the filter gains "substring(id,1,2)='01'".
        If UserPowerModule.UserPower.UserForSingleCompany <> "0" Then
            If compid.Length = 5 Then
                extracondi &= " and substring(id,1,2)='" & UserPowerModule.UserPower.UserForSingleCompany & "' "
            Else
                extracondi &= " and substring(id,1,1)='" & UserPowerModule.UserPower.UserForSingleCompany & "' "
            End If
        End If
        If UserPowerModule.UserPower.UserForSingleCompanyYear <> "00" Then
            If compid.Length = 5 Then
                extracondi &= " and substring(id,4,2)='" & UserPowerModule.UserPower.UserForSingleCompanyYear & "' "
            Else
                extracondi &= " and substring(id,2,2)='" & UserPowerModule.UserPower.UserForSingleCompanyYear & "' "
            End If
        End If

        If meLoadAs = "direct" Then
            ' In "direct" mode the year filter applies only while ChkLastYear is ticked, matching
            ' the active financial year dates.
            If ChkLastYear.Checked = True Then
                extracondi &= " and compfrom='" + Format(financialyearfrom, "dd-MM-yyyy") + "' and compto='" + Format(financialyearto, "dd-MM-yyyy") + "' "
                ChkLastYear.Visible = True
            End If

            ' If the current user has rows in CompUserDT, the filter is replaced outright,
            ' dropping the company, year and last-year parts, with an OR list of that user's ids.
            ' For example, compids 101 and 102 give " AND ( id='101' OR id='102') ".
            If CompUserDT.Rows.Count > 0 Then
                Dim REC() As DataRow = CompUserDT.Select("userid=" & currentuserID, "compid")
                If REC.Count > 0 Then
                    extracondi = String.Empty
                    Dim i As Integer = 1
                    For Each R In REC
                        extracondi += IIf(i = 1, "", " OR") & " id='" & R("compid") & "'"
                        i += 1
                    Next
                    If extracondi.Length > 0 Then extracondi = " AND (" & extracondi & ") "
                End If
            End If
        ElseIf meLoadAs = "selectReport" Then
            ' Report selection lists only years with the same dates as the active financial year.
            extracondi &= " and compfrom='" + Format(financialyearfrom, "dd-MM-yyyy") + "' and compto='" + Format(financialyearto, "dd-MM-yyyy") + "' "
        ElseIf meLoadAs = "CopyRatesFromOtherBranch" Then
            ' Rate copy lists other branches of the same financial year, so the active compid is
            ' excluded.
            extracondi &= String.Format(" and id<>'{0}' and compfrom='", compid) + Format(financialyearfrom, "dd-MM-yyyy") + "' and compto='" + Format(financialyearto, "dd-MM-yyyy") + "' "
        End If

        ' i1 counts company groups and lastcompid holds the company prefix of the previous row.
        ' Rows are sorted by id, so each change of prefix starts a new group.
        Dim i1 As Integer = 1
        Dim lastcompid As String = String.Empty
        For Each R As DataRow In CompDT.Select("type='ZZZZZYYYY' " & extracondi, "id")
            If lastcompid = String.Empty Then
                If Trim(R!ID).Length = 5 Then
                    lastcompid = Mid(R.Item("id"), 1, 2)
                Else
                    lastcompid = Mid(R.Item("id"), 1, 1)
                End If
            End If
            DGV.Rows.Add()
            With DGV.Rows(DGV.Rows.Count - 1)

                .Cells("regdetail").Value = R!regdetail
                .Cells("id").Value = R!id
                Dim nextcondi As String = String.Empty
                ' Finds the company's name row (type 'ZZZZZ') by the same prefix; 3-character ids
                ' also need len(id)=3. If several rows match, the last one's names stay in the
                ' cells.
                If Trim(R!ID).Length = 5 Then
                    nextcondi = "type='ZZZZZ' and SUBSTRING(id,1,2)='" & Mid(R.Item("id"), 1, 2) & "'"
                Else
                    nextcondi = "type='ZZZZZ' and SUBSTRING(id,1,1)='" & Mid(R.Item("id"), 1, 1) & "' and len(id)=3 "
                End If
                For Each R1 As DataRow In CompDT.Select(nextcondi, "id")
                    .Cells("lname").Value = R1!compname
                    .Cells("shname").Value = R1!shname
                Next
                ' Stored dates are parsed with DateCulture and shown as dd-MMM-yyyy; backup_Year
                ' later converts these display strings back with Convert.ToDateTime.
                .Cells("compfrom").Value = Convert.ToDateTime(R!compfrom, DateCulture).ToString("dd-MMM-yyyy")
                .Cells("compto").Value = Convert.ToDateTime(R!compto, DateCulture).ToString("dd-MMM-yyyy")
                If Not IsDBNull(R!backdate) Then
                    .Cells("backdate").Value = Format(Convert.ToDateTime(R!backdate), "dd-MM-yyyy")
                Else
                    .Cells("backdate").Value = ""
                End If

                ' Sets the initial tick for each mode: nothing for "direct" and rate copy, which
                ' have no check column. "user" ticks ids linked to ForUser in CompUserDT,
                ' "selectReport" ticks the active compid, and every other mode ticks rows whose
                ' remarkrepo is "YES".
                If meLoadAs = "direct" Or meLoadAs = "CopyRatesFromOtherBranch" Then
                ElseIf meLoadAs = "user" Then
                    If CompUserDT.Rows.Count > 0 Then
                        Dim REC() As DataRow = CompUserDT.Select("userid=" & ForUser & " and compid='" & R!id & "'")
                        Dim i2 As Integer = 0
                        While i2 < REC.Count
                            Dim R2 As DataRow = REC(i2)
                            .Cells("check").Value = True
                            Exit While
                        End While
                    End If
                ElseIf meLoadAs = "selectReport" Then
                    If Trim(R!id & String.Empty) = compid Then .Cells("check").Value = True
                Else
                    If Trim(R!remarkrepo & String.Empty) = "YES" Then .Cells("check").Value = True
                End If

                ' A prefix change moves to the next group and shows ChkLastYear. Groups with an
                ' even count get blue text, so adjacent companies alternate colours; ids 101, 102,
                ' 201 give i1 = 1, 1, 2, and only 201 turns blue.
                If Trim(R!ID).Length = 5 Then
                    If Mid(R.Item("id"), 1, 2) <> lastcompid Then
                        i1 += 1
                        ChkLastYear.Visible = True
                    End If
                Else
                    If Mid(R.Item("id"), 1, 1) <> lastcompid Then
                        i1 += 1
                        ChkLastYear.Visible = True
                    End If
                End If
                If i1 Mod 2 = 0 Then .DefaultCellStyle.ForeColor = System.Drawing.Color.Blue

            End With

            ' Remembered after the row is styled so the next row compares against this one.
            If Trim(R!ID).Length = 5 Then
                lastcompid = Mid(R.Item("id"), 1, 2)
            Else
                lastcompid = Mid(R.Item("id"), 1, 1)
            End If
        Next

        Dim positionatcurrent As Boolean = False
        ' Moves the cursor to the row of the active compid; if none matches, it falls back to the
        ' last row.
        For i1 = 0 To DGV.Rows.Count - 1
            If DGV.Rows(i1).Cells("id").Value = compid Then
                DGV.CurrentCell = DGV.Rows(i1).Cells("lname")
                positionatcurrent = True
            End If
        Next
        If Not positionatcurrent AndAlso DGV.Rows.Count > 0 Then DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells("lname")
        DGV.Refresh()
        DGV.Focus()
    End Sub
    ''' <summary>
    ''' Writes a login backup and one backup file per checked row into backpath, zips them into one
    ''' archive, and then deletes the loose files.
    ''' </summary>
    Sub backup_Year()
        ' The ZIP name uses a 24-hour HH stamp, and the per-file names below use a 12-hour hh
        ' stamp. Server data gets .bak names prefixed with ServerDataBase; local data gets .wvs
        ' names.
        Dim pth As String = backpath & "\" & ReplaceSpecialChar(CuInfo.Name) & "_Backup_" & Format(Now, "dd-MMM-yyyy_HH_mm_ss") & ".ZIP"
        If DataFrom = "server" Then
            fileNameforBackupLogin = ServerDataBase & "_hmsLogin_" & Format(Now, "dd-MMM-yyyy_hh_mm_ss") & ".bak"
        Else
            fileNameforBackupLogin = "HmsLogin_" & Format(Now, "dd-MMM-yyyy_hh_mm_ss") & ".wvs"
        End If

        ' pathforbackup and the filename variables are shared with the backup and backup_hmslogin
        ' routines called below.
        pathforbackup = backpath
        Me.Visible = False
        ' The wait forms are closed before being shown again, so each run starts with a fresh wait
        ' display.
        WaitShadow.Close() : pleasewaitform.Close()
        WaitShadow.Show() : WaitShadow.ShadoAlign(pleasewaitform)
        WaitShadow.Refresh()
        pleasewaitform.lblMsg1.Text = "Taking Backup for"
        pleasewaitform.Refresh() : Me.Refresh()
        backup_hmslogin(backpath, fileNameforBackupLogin, "")
        ' A VB array declared with upper bound Rows.Count has Rows.Count + 1 slots, so every
        ' checked row fits. bakindex counts the slots filled.
        Dim ary(DGV.Rows.Count) As String
        Dim bakindex As Integer = 0
        For i = 0 To DGV.Rows.Count - 1
            If DGV("check", i).Value = True Then
                If DataFrom = "server" Then
                    filenameforbackup = ServerDataBase & "_hms_" & DGV("id", i).Value & "_" & Format(Now, "dd-MMM-yyyy_hh_mm_ss") & ".bak"
                Else
                    filenameforbackup = "Hms_" & DGV("id", i).Value & "_" & Format(Now, "dd-MMM-yyyy_hh_mm_ss") & ".wvs"
                End If
                pleasewaitform.lblMsg2.Text = Year(Convert.ToDateTime(DGV("compfrom", i).Value)) & "-" & Year(Convert.ToDateTime(DGV("compto", i).Value))
                pleasewaitform.Refresh()
                WaitShadow.Refresh()
                Me.Refresh()
                ' A failed year backup does not stop the loop; whether a file is zipped depends
                ' only on the existence check that follows.
                Try
                    backup(backpath, filenameforbackup, DGV("id", i).Value)
                Catch ex As Exception
                    'Solving trunsaction log backup problem
                End Try

                ' Only files that really exist on disk are collected for the archive.
                If System.IO.File.Exists(backpath & "\" & filenameforbackup) Then
                    ary(bakindex) = backpath & "\" & filenameforbackup
                    bakindex += 1
                End If
            End If
        Next
        ' The login backup is added without an existence check, so a missing file throws here.
        ' Loose files are deleted only after zip.Save succeeds; on any error they stay on disk,
        ' the wait forms close, and the message replaces "Backup Complete".
        Try
            Using zip As ZipFile = New ZipFile
                zip.AddFile(backpath & "\" & fileNameforBackupLogin)
                For i = 0 To bakindex - 1
                    zip.AddFile(ary(i))
                Next
                zip.Save(pth)
            End Using

            System.IO.File.Delete(backpath & "\" & fileNameforBackupLogin)
            For i = 0 To bakindex - 1
                System.IO.File.Delete(ary(i))
            Next
        Catch ex As Exception
            WaitShadow.Close() : pleasewaitform.Close() : MsgBox(ex.Message)
            Exit Sub
        End Try

        WaitShadow.Close() : pleasewaitform.Close() : MsgBox("Backup Complete")
    End Sub
    ''' <summary>
    ''' Clicking toggles the row's tick in every mode but "direct". If the check column is absent,
    ''' the lookup throws and the empty Catch leaves the grid as it was.
    ''' </summary>
    Private Sub DGV_Click(sender As Object, e As EventArgs) Handles DGV.Click
        Try
            If meLoadAs <> "direct" Then
                If DGV("check", DGV.CurrentRow.Index).Value = True Then
                    DGV("check", DGV.CurrentRow.Index).Value = False
                Else
                    DGV("check", DGV.CurrentRow.Index).Value = True
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        ' Enter confirms the grid for the current mode.
        If e.KeyCode = Keys.Enter Then
            If meLoadAs = "direct" Then
                ' Switching company sets the shared compid, financial year dates, company name and
                ' regdt. PbDesktop_Click runs only if the company really changed, and the form
                ' closes before getcompYear and Registration run.
                compid = DGV("id", DGV.CurrentRow.Index).Value
                financialyearfrom = Convert.ToDateTime(DGV("compfrom", DGV.CurrentRow.Index).Value)
                financialyearto = Convert.ToDateTime(DGV("compto", DGV.CurrentRow.Index).Value)
                getcompname()
                If IsDBNull(DGV("regdetail", DGV.CurrentRow.Index).Value) Then
                    regdt = ""
                Else
                    regdt = DGV("regdetail", DGV.CurrentRow.Index).Value
                End If
                If myOldId <> compid Then
                    mainform.PbDesktop_Click()
                End If
                Me.Close()
                mainform.Refresh()
                getcompYear()
                Registration()
            ElseIf meLoadAs = "user" Then
            ElseIf meLoadAs = "selectReport" Then
                ' Builds "id;shname" pairs joined by commas for the checked rows, then drops the
                ' trailing comma. For example, 101/ABC and 102/XYZ give "101;ABC,102;XYZ"; no
                ' ticks give an empty string.
                Dim str As String = String.Empty
                For i = 0 To DGV.Rows.Count - 1
                    If DGV("check", i).Value = True Then
                        str += DGV("id", i).Value & ";" & DGV("shname", i).Value & ","
                    End If
                Next
                If str.Length > 0 Then str = Mid(str, 1, Len(str) - 1)
                LiftingReportForm.myYearList = str
                LiftingReportForm.Enabled = True
                Me.Close()
            ElseIf meLoadAs = "CopyRatesFromOtherBranch" Then
                ' Hands the current row's id to WavesSureForm as the rate source. The copy needs
                ' the user to type "COPY RATES" on that form, so nothing is copied here.
                ShadowForm.Close() : ShadowForm.Show()
                WavesSureForm.meLoadFor = "CopyRatesFromOtherBranch"
                WavesSureForm.meLoadAs = "CopyRatesFromOtherBranch"
                WavesSureForm.meLoadFrom = "CopyRatesFromOtherBranch"
                WavesSureForm.meLoadFromForm = Me
                WavesSureForm.meFocusTo = Me
                WavesSureForm.CompidForRateCopy = DGV("id", DGV.CurrentRow.Index).Value
                WavesSureForm.pwdText = "COPY RATES"
                WavesSureForm.lblTitle.Text = "COPY RATES"
                WavesSureForm.textToDisplay = String.Format("Copy Rates from {0} to {1}", DGV("shname", DGV.CurrentRow.Index).Value, compshort) & vbCrLf & "TO PROCEED TYPE {COPY RATES}"
                ShadowForm.ShadoAlign(WavesSureForm)
                WavesSureForm.txtSure.Focus()
                Me.Close()
            Else
                ' The backup runs only if at least one row is ticked. "directBackup" then returns
                ' to the main form; any other mode records a Log-Out and ends the application.
                Dim chkcount As Integer = 0
                For i = 0 To DGV.Rows.Count - 1
                    If DGV("check", i).Value = True Then chkcount += 1
                Next
                If chkcount > 0 Then backup_Year()
                If meLoadAs = "directBackup" Then
                    Me.Close()
                    mainform.Enabled = True
                    loadframe()
                    mainform.Activate()
                    mainform.Buttons.Button0.Focus()
                Else
                    LogIn_LogOut(New UserLogBookClass With {.WorkType = "Log-Out", .Ext = "", .TranType = "", .TranNo = "", .TranDt = "", .TranAmt = "0", .TranStatus = "", .TranParty = "", .Misc1 = "", .Misc2 = "", .Misc3 = "", .Misc4 = ""})
                    End
                End If
            End If
        End If

        ' Escape leaves without acting: it returns to the caller for each mode, clears
        ' LiftingReportForm's list for reports, or logs out and ends for the remaining modes.
        If e.KeyCode = Keys.Escape Then
            If meLoadAs = "direct" Or meLoadAs = "directBackup" Or meLoadAs = "CopyRatesFromOtherBranch" Then
                Me.Close()
                mainform.Enabled = True
                loadframe()
                mainform.Activate()
                mainform.Buttons.Button0.Focus()
            ElseIf meLoadAs = "user" Then
                userlistform.Enabled = True
                userlistform.Focus()
                Me.Close()
            ElseIf meLoadAs = "selectReport" Then
                LiftingReportForm.myYearList = String.Empty
                LiftingReportForm.Enabled = True
                Me.Close()
            Else
                LogIn_LogOut(New UserLogBookClass With {.WorkType = "Log-Out", .Ext = "", .TranType = "", .TranNo = "", .TranDt = "", .TranAmt = "0", .TranStatus = "", .TranParty = "", .Misc1 = "", .Misc2 = "", .Misc3 = "", .Misc4 = ""})
                End
            End If
        End If
    End Sub
    Private Sub DGV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV.KeyPress
        ' 43, 45, 42 and 47 are the codes for '+', '-', '*' and '/'. Each of these keys sets the
        ' check cells in every mode that has them, and in user mode writes usercompany for ForUser at once.
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        ' The keys have no effect in "direct" and rate-copy modes, which have no check column.
        If Not (meLoadAs = "direct" Or meLoadAs = "CopyRatesFromOtherBranch") Then
            If KeyAscii = 43 Then
                DGV("check", DGV.CurrentRow.Index).Value = True
                If meLoadAs = "user" Then UpdateUserCompany(ForUser, DGV("id", DGV.CurrentRow.Index).Value, True)
                ' After '+' or '-' the cursor moves to the next row's check cell, so the user can
                ' tick down the list; on the last row it stays put.
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If
            If KeyAscii = 45 Then
                DGV("check", DGV.CurrentRow.Index).Value = False

                If meLoadAs = "user" Then UpdateUserCompany(ForUser, DGV("id", DGV.CurrentRow.Index).Value, False)
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If
            If KeyAscii = 42 Then
                For i = 0 To DGV.Rows.Count - 1
                    DGV.Rows(i).Cells("check").Value = True
                    ' Setting CheckBox1 raises CheckBox1_CheckedChanged, which sets every row's
                    ' tick too but writes nothing to usercompany; the database writes come from
                    ' this loop.
                    CheckBox1.Checked = True
                    If meLoadAs = "user" Then UpdateUserCompany(ForUser, DGV("id", i).Value, True)
                Next
            ElseIf KeyAscii = 47 Then
                For i = 0 To DGV.Rows.Count - 1
                    DGV.Rows(i).Cells("check").Value = False
                    CheckBox1.Checked = False
                    If meLoadAs = "user" Then UpdateUserCompany(ForUser, DGV("id", i).Value, False)
                Next
            End If
        End If
        ' Marking every key as handled stops the grid from processing typed characters itself.
        e.Handled = True
    End Sub
    ''' <summary>
    ''' The header box ticks or clears every row in the grid only; in "user" mode these changes are
    ''' not saved to usercompany.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked = False Then
            For i = 0 To DGV.Rows.Count - 1
                DGV("check", i).Value = False
            Next
        Else
            For i = 0 To DGV.Rows.Count - 1
                DGV("check", i).Value = True
            Next
        End If
        DGV.Focus()
    End Sub
    ''' <summary>
    ''' Saves the "with last year" choice in the user settings and in uset_YearListWithLastYear,
    ''' then reloads. The date filter it controls applies only in "direct" mode.
    ''' </summary>
    Private Sub ChkLastYear_Click(sender As Object, e As EventArgs) Handles ChkLastYear.Click
        If ChkLastYear.Checked Then
            uset_YearListWithLastYear = "Y"
            UpdateUserSetting(usid, "mf1", 23, 1, "Y")
        Else
            uset_YearListWithLastYear = "N"
            UpdateUserSetting(usid, "mf1", 23, 1, "N")
        End If
        LoadYearList()
    End Sub
    ''' <summary>
    ''' Saves one user-company link by deleting any existing row and inserting a new one if check is
    ''' True. Repeated ticks therefore never leave duplicate rows, and an untick only deletes.
    ''' Returns True on success; on failure it shows the error and returns False.
    ''' </summary>
    Private Function UpdateUserCompany(uid As Double, cid As String, check As Boolean) As Boolean
        Dim YN As Boolean = False
        Try
            Dim newCon As New OleDb.OleDbConnection
            newCon.ConnectionString = connectionStringLogin
            Dim newCmd As New OleDb.OleDbCommand
            Using newCon
                newCon.Open()
                Using newCmd
                    newCmd.Connection = newCon
                    ' OleDb binds '?' placeholders by position, so parameters must be added in the
                    ' same order as the placeholders; their names are not used for matching.
                    newCmd.CommandText = "delete from usercompany where userid=? and compid=? "
                    newCmd.Parameters.AddWithValue("@userid", uid)
                    newCmd.Parameters.AddWithValue("@compid", cid)
                    newCmd.ExecuteNonQuery()
                End Using
                If check Then
                    Using newCmd
                        newCmd.Connection = newCon
                        ' The same command object is reused for the insert, so the delete's
                        ' parameters must be cleared first.
                        newCmd.Parameters.Clear()
                        newCmd.CommandText = "insert into usercompany(userid,compid,ceby,cedt) values(?,?,?,?)"
                        newCmd.Parameters.AddWithValue("@userid", uid)
                        newCmd.Parameters.AddWithValue("@compid", cid)
                        newCmd.Parameters.AddWithValue("@ceby", currentuserNAME)
                        ' The creation date is stored as the long date string of the local
                        ' culture.
                        newCmd.Parameters.AddWithValue("@cedt", Now.ToLongDateString)
                        newCmd.ExecuteNonQuery()
                    End Using
                End If
                newCon.Close()
            End Using
            YN = True
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Return YN
    End Function
    ''' <summary>
    ''' Ticked rows are painted orange-red. Unticked rows alternate between the form colour and a
    ''' shade 10 lower on each channel; for example BackColor (240,240,240) gives (230,230,230) on
    ''' odd rows. Without a check column the lookup throws and the row keeps its styles.
    ''' </summary>
    Private Sub DGV_RowPostPaint(sender As Object, e As DataGridViewRowPostPaintEventArgs) Handles DGV.RowPostPaint
        Try
            If DGV("check", e.RowIndex).Value = True Then
                DGV.Rows(e.RowIndex).DefaultCellStyle.BackColor = System.Drawing.Color.OrangeRed
            Else
                If e.RowIndex Mod 2 = 0 Then
                    DGV.Rows(e.RowIndex).DefaultCellStyle.BackColor = BackColor
                Else
                    DGV.Rows(e.RowIndex).DefaultCellStyle.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(BackColor.R - 10, BackColor.G - 10, BackColor.B - 10))
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Because the handler is Async, Load returns at the Await below and the form appears before
    ''' the year list is filled.
    ''' </summary>
    Private Async Sub BackupYearForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Left = 0
            Top = 0
            Width = mainwidth
            Height = mainheight2 - 1

            If meLoadAs = "direct" Then
                lblTitle.Text = "SELECT COMPANY / YEAR"
            ElseIf meLoadAs = "user" Or meLoadAs = "selectReport" Then
                lblTitle.Text = "SELECT COMPANY / YEAR"
            ElseIf meLoadAs = "CopyRatesFromOtherBranch" Then
                lblTitle.Text = "SELECT BRANCH FOR COPY RATES FROM IT"
            Else
                lblTitle.Text = "SELECT YEAR FOR BACKUP"
            End If
            lblTitle.Top = -1
            lblTitle.Left = -1
            lblTitle.Width = Width + 10

            panelHeader.Left = -1
            panelHeader.Top = lblTitle.Height - 1
            panelHeader.Width = Width + 10

            lblCode.Width = 150
            lblFrom.Width = 150
            lblTo.Width = 150
            CheckBox1.Left = 0
            If meLoadAs = "direct" Or meLoadAs = "CopyRatesFromOtherBranch" Then
                lblCode.Left = 0
                CheckBox1.Visible = False
            Else
                lblCode.Left = CheckBox1.Width + CheckBox1.Left
            End If
            lblName.Left = lblCode.Left + lblCode.Width
            ' Header labels are laid out from the right edge: Last at the edge, then To and From
            ' each 150 wide, and Name takes the width left over after Code.
            lblLast.Left = Width - lblLast.Width
            lblTo.Left = lblLast.Left - lblTo.Width
            lblFrom.Left = lblTo.Left - lblFrom.Width
            lblName.Width = lblFrom.Left - lblName.Left

            ' The panels share the labels' left edges, so their column bands line up under the
            ' header.
            panelBackup.Left = lblLast.Left : panelTo.Left = lblTo.Left
            panelFrom.Left = lblFrom.Left : panelComp.Left = lblName.Left
            panelBackup.Top = panelHeader.Top : panelTo.Top = panelBackup.Top
            panelFrom.Top = panelBackup.Top : panelComp.Top = panelBackup.Top
            panelBackup.Height = Height : panelTo.Height = panelBackup.Height
            panelFrom.Height = panelBackup.Height : panelComp.Height = panelBackup.Height
            ChkLastYear.Left = Width - ChkLastYear.Width - 10
            ' The saved setting restores ChkLastYear; LoadYearList reads it later.
            If uset_YearListWithLastYear = "Y" Then
                ChkLastYear.Checked = True
            Else
                ChkLastYear.Checked = False
            End If

            DGV.Top = lblTitle.Height + panelHeader.Height + 10
            DGV.Left = 0
            DGV.Width = Me.Width
            DGV.Height = Me.Height - DGV.Top - 5
            ' LoadYearList has not run yet, so this only starts the header box ticked.
            CheckBox1.Checked = True


            Try
                DGV.RowTemplate.Height = 30
                FormatDataGridView(DGV, StyleGrid.Regular, BackColor, "Arial", Color.DarkBlue, myGoldenColor, Color.Black, 5)
                DGV.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(BackColor.R - 10, BackColor.G - 10, BackColor.B - 10))

                Dim colindex As Integer = -1
                Dim column As DataGridViewColumn
                ' The check column exists only in modes that tick rows. Every other handler that
                ' reads "check" relies on this.
                If Not (meLoadAs = "direct" Or meLoadAs = "CopyRatesFromOtherBranch") Then
                    colindex += 1
                    column = New DataGridViewCheckBoxColumn
                    column.Name = "check" : column.DefaultCellStyle.ForeColor = Color.Red
                    DGV.Columns.Add(column)
                    DGV.Columns("check").Visible = True : DGV.Columns("check").DisplayIndex = colindex
                    DGV.Columns("check").Width = 50 : DGV.Columns("check").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                End If

                colindex += 1 : DGV.Columns.Add("regdetail", "")
                DGV.Columns("regdetail").Visible = True : DGV.Columns("regdetail").DisplayIndex = colindex
                DGV.Columns("regdetail").Width = 80 : DGV.Columns("regdetail").ReadOnly = True
                DGV.Columns("regdetail").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                DGV.Columns("regdetail").DefaultCellStyle.ForeColor = System.Drawing.Color.Red

                colindex += 1 : DGV.Columns.Add("id", "")
                DGV.Columns("id").Visible = True : DGV.Columns("id").DisplayIndex = colindex
                ' regdetail (80) and id (lblCode.Width − 80 = 70) together fill the 150-wide Code
                ' header.
                DGV.Columns("id").Width = lblCode.Width - 80 : DGV.Columns("id").ReadOnly = True
                DGV.Columns("id").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                colindex += 1 : DGV.Columns.Add("lname", "")
                DGV.Columns("lname").Visible = True : DGV.Columns("lname").DisplayIndex = colindex
                ' lname and the 150-wide shname together fill the Name header, so lname takes
                ' lblName.Width − 150.
                DGV.Columns("lname").Width = lblName.Width - 150 : DGV.Columns("lname").ReadOnly = True
                DGV.Columns("lname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                colindex += 1 : DGV.Columns.Add("shname", "")
                DGV.Columns("shname").Visible = True : DGV.Columns("shname").DisplayIndex = colindex
                DGV.Columns("shname").Width = 150 : DGV.Columns("shname").ReadOnly = True
                DGV.Columns("shname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                colindex += 1 : DGV.Columns.Add("compfrom", "")
                DGV.Columns("compfrom").Visible = True : DGV.Columns("compfrom").DisplayIndex = colindex
                DGV.Columns("compfrom").Width = lblFrom.Width : DGV.Columns("compfrom").ReadOnly = True
                DGV.Columns("compfrom").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                colindex += 1 : DGV.Columns.Add("compto", "")
                DGV.Columns("compto").Visible = True : DGV.Columns("compto").DisplayIndex = colindex
                DGV.Columns("compto").Width = lblTo.Width : DGV.Columns("compto").ReadOnly = True
                DGV.Columns("compto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                colindex += 1 : DGV.Columns.Add("backdate", "")
                DGV.Columns("backdate").Visible = True : DGV.Columns("backdate").DisplayIndex = colindex
                DGV.Columns("backdate").Width = lblLast.Width : DGV.Columns("backdate").ReadOnly = True
                DGV.Columns("backdate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                ' The year list is loaded only after ValidateRegistration completes.
                Dim regby As Boolean = Await ValidateRegistration()
                LoadYearList()
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try

        Catch ex As Exception

        End Try

    End Sub


End Class
