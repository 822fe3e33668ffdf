' Drives the filter panel and command labels of a job list grid. The Enter key moves focus through
' the filter boxes in a fixed chain that ends at the OK button. OK copies each box into form-level
' filter fields, sets job to "filter" and refills the grid through DGV_Fill, while Cancel clears
' job and refills through the same call. Other routines check batch stock for a lens power
' combination, push checked rows' amounts to a server table and then mark them locally, and fill
' grid cells while rows paint. The command labels turn clicks into keystrokes with SendKeys.
Imports System.Data.OleDb
Imports System.Math

Partial Public Class OpticalJobListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When the start number is empty, Enter skips the end-number box. This matches the OK handler,
    ''' which only uses the end number when a start number was given.
    ''' </summary>
    Private Sub txtFilterNoFrom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFilterNoFrom.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtFilterNoFrom.Text.ToString.Length > 0 Then
                txtFilterNoTo.Focus()
            Else
                txtFilterPatientName.Focus()
            End If
        End If
    End Sub

    Private Sub txtFilterNoTo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFilterNoTo.KeyDown
        If e.KeyCode = Keys.Enter Then txtFilterPatientName.Focus()
    End Sub
    Private Sub txtFilterPatientName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFilterPatientName.KeyDown
        If e.KeyCode = Keys.Enter Then txtFilterPatientMobile.Focus()
    End Sub
    Private Sub txtFilterPatientMobile_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFilterPatientMobile.KeyDown
        If e.KeyCode = Keys.Enter Then txtFilterPatientAddress.Focus()
    End Sub
    Private Sub txtFilterPatientAddress_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFilterPatientAddress.KeyDown
        If e.KeyCode = Keys.Enter Then txtFilterDoctorName.Focus()
    End Sub
    Private Sub txtFilterDoctorName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFilterDoctorName.KeyDown
        If e.KeyCode = Keys.Enter Then txtFilterDoctorRef.Focus()
    End Sub
    Private Sub txtFilterDoctorRef_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFilterDoctorRef.KeyDown
        If e.KeyCode = Keys.Enter Then txtFilterDoctorAddress.Focus()
    End Sub
    Private Sub txtFilterDoctorAddress_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFilterDoctorAddress.KeyDown
        If e.KeyCode = Keys.Enter Then txtFilterGreater.Focus()
    End Sub
    ''' <summary>
    ''' Enter moves on to the Less box. Enter is not a top-row digit, so it also falls through to
    ''' the Handled check below.
    ''' </summary>
    Private Sub txtFilterGreater_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFilterGreater.KeyDown
        Dim key As Integer
        key = e.KeyCode
        If key = Keys.Enter Then txtFilterLess.Focus()
        ' Every key outside top-row D0–D9, Delete and Backspace is marked handled. Number-pad
        ' digits have their own key codes outside D0–D9, so they are marked handled too.
        If (key < Keys.D0 Or key > Keys.D9) AndAlso key <> Keys.Delete AndAlso key <> Keys.Back Then key = 0
        If key = 0 Then e.Handled = True
    End Sub
    Private Sub txtFilterLess_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFilterLess.KeyDown
        Dim key As Integer
        key = e.KeyCode
        ' Same key rule as the Greater box, but Enter moves focus to the OK button.
        If key = Keys.Enter Then btnFilterOk.Focus()
        If (key < Keys.D0 Or key > Keys.D9) AndAlso key <> Keys.Delete AndAlso key <> Keys.Back Then key = 0
        If key = 0 Then e.Handled = True
    End Sub
    Private Sub btnFilterOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilterOk.Click

        panelFilters.Visible = False
        panelShadow.Visible = False
        Me.Refresh()

        ' The wait form is shown before any field is read, so it covers the whole search and grid
        ' refill. It is closed again after DGV_Fill returns.
        WaitShadow.Show() : WaitShadow.ShadoAlign(pleasewaitform) : pleasewaitform.lblMsg1.Text = "Searching Data" : pleasewaitform.lblMsg2.Text = "as Filter" : pleasewaitform.Refresh()
        filtFor = txtFilterFor.Text
        ' Convert.ToDateTime parses the box text using the current culture. Format then rewrites
        ' the result as a two-digit day, two-digit month and four-digit year joined by dashes.
        filtDateFrom = Format(Convert.ToDateTime(txtFilterDateFrom.Text), "dd-MM-yyyy")
        filtDateTo = Format(Convert.ToDateTime(txtFilterDateTo.Text), "dd-MM-yyyy")
        filtNoFrom = txtFilterNoFrom.Text
        filtNoTo = txtFilterNoTo.Text
        ' GET_FromToNo is only called when a start number exists. Otherwise filtNoFromTo is set to
        ' an empty string.
        If filtNoFrom.ToString.Length > 0 Then
            GET_FromToNo(filtNoFrom, filtNoTo)
        Else
            filtNoFromTo = String.Empty
        End If
        filtPatName = txtFilterPatientName.Text
        filtPatMob = txtFilterPatientMobile.Text
        filtPatAdd = txtFilterPatientAddress.Text
        filtDoctName = txtFilterDoctorName.Text
        filtDoctRef = txtFilterDoctorRef.Text
        filtDoctAdd = txtFilterDoctorAddress.Text
        ' Val reads the leading numeric part of the text, so "12abc" gives 12 and an empty box
        ' gives 0.
        filtGreater = Val(txtFilterGreater.Text)
        filtLess = Val(txtFilterLess.Text)
        ' job is set before DGV_Fill runs. Cancel sets it to an empty string before making the
        ' same call.
        job = "filter"
        DGV_Fill()
        pleasewaitform.Close() : WaitShadow.Close()
        DGV.Enabled = True : panelLabelSetting.Enabled = True : panelSearch.Enabled = True
        DGV.Focus()

    End Sub

    Private Sub btnFilterCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilterCancel.Click
        panelFilters.Visible = False
        panelShadow.Visible = False
        panelLabelSetting.Enabled = True : panelSearch.Enabled = True : DGV.Enabled = True
        DGV.Focus()
        job = ""
        DGV_Fill()
    End Sub

    ''' <summary>
    ''' Only the user with ID 1 gets past the first line. If several DEFAULT rows have sno 28, each
    ''' one overwrites the format fields, so the last row's values stay. Both branches disable this
    ''' form while the next form is open.
    ''' </summary>
    Public Sub Format_Direct_Call()
        If currentuserID <> 1 Then Exit Sub
        Dim qry = dtMdoc.Select("frmtype='DEFAULT' and sno=28", "")

        For Each dtRow In qry
            fType = dtRow.Item("misc2") & String.Empty
            fName = dtRow.Item("frmname") & String.Empty
            FormatName = fName : formatTyp = fType : FormatDetail = dtRow.Item("details") & String.Empty
        Next
        ' A stored format password equal to the user name followed by "Pass" opens the format
        ' creator directly. Any other value routes through ONLYFORSOFTform with the load purpose
        ' "format".
        If currentuserNAMEformatPASS = currentuserNAME & "Pass" Then
            ' ShadowForm is closed and then shown again before it is aligned to the form being
            ' opened.
            ShadowForm.Close() : ShadowForm.Show() : CREATEFORMATform.meCallFrom = Me
            ShadowForm.ShadoAlign(CREATEFORMATform) : CREATEFORMATform.lblName.Text = FormatName
            CREATEFORMATform.DirectCall() : Enabled = False
        Else : Enabled = False
            ShadowForm.Close() : ShadowForm.Show() : ONLYFORSOFTform.meLoadFromForm = Me : ONLYFORSOFTform.meLoadFor = "format"
            ShadowForm.ShadoAlign(ONLYFORSOFTform)
        End If
    End Sub
    ''' <summary>
    ''' Runs only when comptype contains "OPTICALS" (a case-sensitive binary compare) and the
    ''' OpticalPower setting is "Y". It shows a message if any probat row for the item code has the
    ''' given sph, cyl, axis and addd and a positive balance.
    ''' </summary>
    Private Sub getBatchAvailable(ByVal itmCode As Double, ByVal sph As String, ByVal cyl As String, ByVal axis As String, ByVal addd As String)
        Dim currentDir1 As String = String.Empty
        If Strings.InStr(comptype, "OPTICALS", CompareMethod.Binary) > 0 And setupmodule.Setting.OpticalPower = "Y" Then
            Dim conn As New OleDbConnection
            Dim ds As New DataSet
            conn.ConnectionString = connectionString
            conn.Open()
            Try
            ' The item code is passed through Val and concatenated into the query. The four powers
            ' go in as parameters.
            currentDir1 = "select * from probat where code=" & Val(itmCode) & " AND sph=? AND cyl=? AND axis=? AND addd=? and balance>0"
            Dim da6 As New OleDbDataAdapter(currentDir1, conn)
            ' OleDb binds parameters by position, not by name, so these four calls must stay in
            ' the same order as the ? marks. Adding String.Empty turns a Nothing power into an
            ' empty string.
            da6.SelectCommand.Parameters.AddWithValue("@sph", sph & String.Empty)
            da6.SelectCommand.Parameters.AddWithValue("@cyl", cyl & String.Empty)
            da6.SelectCommand.Parameters.AddWithValue("@axis", axis & String.Empty)
            da6.SelectCommand.Parameters.AddWithValue("@addd", addd & String.Empty)
            da6.Fill(ds, "probat_table")
            Finally
            ' The connection is closed even when Fill throws, and the exception then leaves this
            ' method. The row check below only runs after a successful fill.
            conn.Close()
            End Try
            If ds.Tables("probat_table").Rows.Count > 0 Then
                Dim msg As String = "Stock available for This Combination"
                MsgBox(msg, MsgBoxStyle.OkOnly)
            End If
        End If
    End Sub
#Region "UPDATE STATUS ONLINE"

    ''' <summary>
    ''' Reads the server details, decrypts them and opens the shared ieConn with a SQL Server OLE DB
    ''' connection string. Any exception is swallowed, and a False result from Get_ServerDetails
    ''' leaves ieConn as it was. Callers must therefore check ieConn's state themselves, as
    ''' Update_StatusOnline does.
    ''' </summary>
    Private Sub ImpoExpo_DataConnection()
        Try
            Dim bb As Boolean = Get_ServerDetails()
            If bb = True Then
                Dim ipp As String = DecryptData(ServInfo.ip)
                Dim dbb As String = DecryptData(ServInfo.database)
                Dim uid As String = DecryptData(ServInfo.user)
                Dim pass As String = DecryptData(ServInfo.pass)

                ieConn = New OleDbConnection
                ieConn.ConnectionString = "Provider=SQLOLEDB;Data Source=" & ipp & ";Initial Catalog=" & dbb & ";uid=" & uid & ";password=" & pass

                ieConn.Open()
            End If


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' For each checked grid row, the server update runs first and the local update second, on two
    ''' separate connections. If the server connection is not open, nothing is written and a message
    ''' is shown instead.
    ''' </summary>
    Private Sub Update_StatusOnline()
        Me.Enabled = False
        WaitShadow.Close() : WaitShadow.Show() : pleasewaitform.lblMsg1.Text = "Updating Status" : pleasewaitform.lblMsg2.Text = "Online"
        WaitShadow.ShadoAlign(pleasewaitform) : pleasewaitform.Refresh() : WaitShadow.Refresh() : Me.Refresh()
        ImpoExpo_DataConnection()
        Try
            If ieConn IsNot Nothing AndAlso ieConn.State = ConnectionState.Open Then
                Dim cmd As New OleDbCommand
                Using cn As New OleDbConnection
                cn.ConnectionString = connectionString : cn.Open()
                For Each DGVRow As System.Windows.Forms.DataGridViewRow In DGV.Rows
                    If DGVRow.Cells("colCheck").Value = True Then
                        pleasewaitform.lblMsg2.Text = "Online - " & DGVRow.Cells("challan").Value
                        pleasewaitform.Refresh()
                        ' The command object is reused between rows. After the local update below
                        ' it holds no parameters, so this row's five server parameters bind
                        ' cleanly.
                        cmd.Connection = ieConn

                        ' The server table name is built from the licence number and company id.
                        ' The parameters follow the ? order: three amounts, the fixed status "D",
                        ' then the challan.
                        cmd.CommandText = "update l" & CuInfo.licNo & "_" & compid & "_ordermdis set amountt=?,amounte=?,amountp=?,uncheck=? where challan=? "
                        cmd.Parameters.AddWithValue("@t", DGVRow.Cells("amountt").Value)
                        cmd.Parameters.AddWithValue("@e", DGVRow.Cells("amounte").Value)
                        cmd.Parameters.AddWithValue("@p", DGVRow.Cells("amountp").Value)
                        cmd.Parameters.AddWithValue("@u", "D")
                        cmd.Parameters.AddWithValue("@V ", DGVRow.Cells("challan").Value)
                        cmd.ExecuteNonQuery()

                        ' A fresh command is created so the local update does not carry over the
                        ' five server parameters.
                        cmd = New OleDbCommand : cmd.Connection = cn
                        cmd.CommandText = "UPDATE mdis set uncheck='Y' where voucher=?"
                        cmd.Parameters.AddWithValue("@v", DGVRow.Cells("voucher").Value)
                        cmd.ExecuteNonQuery()
                        ' The parameters are cleared so the next row's server update starts with
                        ' an empty list on this same object.
                        cmd.Parameters.Clear()

                        ' The grid cell is updated to match the local change without refilling the
                        ' grid.
                        DGVRow.Cells("uncheck").Value = "Y"
                    End If
                Next
                cn.Close()
                End Using
            Else
                MsgBox("Server connection not available. Status was not updated.", MsgBoxStyle.OkOnly)
            End If

        Catch ex As Exception
            MsgBox("Status update failed: " & ex.Message, MsgBoxStyle.OkOnly)
        End Try
        ' Runs whether or not the update succeeded, because the Catch above handles errors.
        WaitShadow.Close() : pleasewaitform.Close() : Me.Enabled = True : DGV.Focus()
        ' The shared server connection is closed after every attempt, so the next call opens it
        ' again through ImpoExpo_DataConnection.
        If ieConn IsNot Nothing Then ieConn.Close()
    End Sub
#End Region
    Private Sub DGV_RowPostPaint(sender As Object, e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles DGV.RowPostPaint
        ' Val gives 0 for an empty, zero or non-numeric prtno, so all of these rows are painted
        ' red.
        If Val(DGV.Item("prtno", e.RowIndex).Value & String.Empty) = 0 Then DGV.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.Red

        ' The salesman name is filled from dtLedger when the salesman cell is blank but mr holds
        ' an id. Once the cell is filled, later repaints skip the lookup.
        If Trim(DGV.Item("salesman", e.RowIndex).Value & String.Empty).Length = 0 And
            Trim(DGV.Item("mr", e.RowIndex).Value & String.Empty).Length > 0 Then
            ' The trimmed mr value is quoted into the DataTable filter expression. If several
            ' ledger rows match, the last one's lname is kept.
            Dim qrylgr = dtLedger.Select("id='" & Trim(DGV.Item("mr", e.RowIndex).Value & String.Empty) & "'")
            For Each dtrowlgr In qrylgr
                DGV.Item("salesman", e.RowIndex).Value = dtrowlgr.Item("lname")
            Next

        End If
    End Sub
    ''' <summary>
    ''' Each command label sends a keystroke to the control that has focus, so the form's key
    ''' handling performs the command. This one sends Enter.
    ''' </summary>
    Private Sub LblModifyCmd_Click(sender As Object, e As EventArgs) Handles LblModifyCmd.Click
        SendKeys.Send("{Enter}")
    End Sub

    Private Sub LblLedgerCmd_Click(sender As Object, e As EventArgs) Handles LblLedgerCmd.Click
        SendKeys.Send("{F4}")
    End Sub

    Private Sub LblRefreshCmd_Click(sender As Object, e As EventArgs) Handles LblRefreshCmd.Click
        SendKeys.Send("{F5}")
    End Sub

    Private Sub LblShowALlCmd_Click(sender As Object, e As EventArgs) Handles LblShowAllCmd.Click
        SendKeys.Send("{F6}")
    End Sub
    Private Sub LblFindCmd_Click(sender As Object, e As EventArgs) Handles LblFindCmd.Click
        ' In SendKeys syntax, ^ applies Ctrl to the keys in the parentheses that follow.
        SendKeys.Send("^(F)")
    End Sub
    ''' <summary>
    ''' Has no Handles clause, so nothing shown here links it to a label click.
    ''' </summary>
    Private Sub LblCityCmd_Click(sender As Object, e As EventArgs)
        SendKeys.Send("{F8}")
    End Sub
    Private Sub LblHistoryCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SendKeys.Send("{F11}")
    End Sub
    Private Sub LblTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblTool.Click
        SendKeys.Send("{Enter}")
    End Sub
    ''' <summary>
    ''' Takes the same parameters as the standard EventHandler signature.
    ''' </summary>
    Public Delegate Sub TextChangedEventHandler(ByVal sender As System.Object, ByVal e As System.EventArgs)
End Class
