' Imports a transaction file into the form. The user picks a .wvs file, which is copied to a
' randomly named .mdb under the Temp folder and opened through the Jet OLE DB provider. A panel
' then collects the matching basis (item name or item code) and whether to list all imported items
' or only unmatched ones. Check_ItemMapping reads the copy's tempitem rows and either hands them
' to MapItemForm for mapping or, when every item already has a mapping, offers to run
' Import_Transaction. Check_BatchMapping creates a batch in the main database from the import
' file's tempbatch data when no such batch exists. The form-level importFileName and im carry the
' temporary copy from one step to the next, so Import_TransactionControl must run first.
Imports System.Data.OleDb
Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form

    Public Sub Import_TransactionControl()

        Dim importFile As New OpenFileDialog
        importFile.Title = "Select file to import"
        importFile.InitialDirectory = My.Application.Info.DirectoryPath & "\Exports"
        importFile.Filter = "WVS File|*.wvs"
        ' The dialog's result is not checked; FileName stays empty when it is cancelled, so the
        ' length test below skips the copy.
        importFile.ShowDialog()
        Dim tempFileName As String = importFile.FileName
        ' Random.Next gives a non-negative integer, so the temporary copy is named like
        ' Temp\tmp123456.mdb; Check_ItemMapping later opens this path.
        Dim r As New Random()

        'connection created for Temperory file
        importFileName = My.Application.Info.DirectoryPath & "\Temp\tmp" & r.Next & ".mdb"
        'copy selected file to temperory file
        If tempFileName.ToString.Length > 0 Then
            Try
                ' The copy goes through the late-bound COM FileSystemObject, so any copy failure
                ' lands in the Catch and leaves the import panel hidden.
                FileSystemObject = CreateObject("Scripting.FileSystemObject")
                FileSystemObject.copyfile(tempFileName, importFileName)

                shado("import")

                ' The panel is shown only after the copy succeeded, with focus moved to the
                ' matching-basis box.
                panelImport.Visible = True
                txtImportFrom.Text = tempFileName
                txtImportBase.Focus()
            Catch ex As Exception
                MsgBox("Import file could not be opened" & vbNewLine & ex.Message)
            End Try

        End If
    End Sub
    ''' <summary>
    ''' Shared by the three import boxes; sender is a late-bound Object, so BackColor is resolved at
    ''' run time on whichever box gained focus.
    ''' </summary>
    Private Sub txtImportFrom_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtImportShow.Enter, txtImportBase.Enter, txtImportFrom.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub txtImportFrom_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtImportShow.Leave, txtImportBase.Leave, txtImportFrom.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub
    ''' <summary>
    ''' Up moves to the previous control with Shift+Tab except at tab index 0. Enter in the file box
    ''' advances to the basis box. Escape closes the panel and its shadow and returns to the grid.
    ''' </summary>
    Private Sub txtImportFrom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtImportShow.KeyDown, txtImportBase.KeyDown, txtImportFrom.KeyDown
        If e.KeyCode = Keys.Up And sender.TabIndex > 0 Then
            SendKeys.Send("+{Tab}")
        ElseIf e.KeyCode = Keys.Enter And sender.Name = "txtImportFrom" Then
            txtImportBase.Focus()
        ElseIf e.KeyCode = Keys.Escape Then
            panelImport.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        End If
    End Sub
    ''' <summary>
    ''' txtImportBase is also handled by the shared KeyDown handler above, so both run on each key;
    ''' "Item Code" is the value Check_ItemMapping tests for code matching.
    ''' </summary>
    Private Sub txtImportBase_KeyDown(sender As Object, e As KeyEventArgs) Handles txtImportBase.KeyDown
        ChangeTextForAll(Me, e.KeyCode, txtImportBase, "Item Name,Item Code")

        If e.KeyCode = Keys.Enter Then
            txtImportShow.Focus()
        End If
    End Sub
    Private Sub txtImportShow_KeyDown(sender As Object, e As KeyEventArgs) Handles txtImportShow.KeyDown
        ChangeTextForAll(Me, e.KeyCode, txtImportShow, "All,Un-Matched")

        If e.KeyCode = Keys.Enter Then
            Check_ItemMapping()
        End If
    End Sub

    ''' <summary>
    ''' Reopens the import connection on the temporary copy and builds the list of imported items to
    ''' send to the mapping form.
    ''' </summary>
    Private Sub Check_ItemMapping()
        Dim dt As New DataTable
        Dim cmd As New OleDbCommand

        panelImport.Visible = False
        panelShadow.Visible = False

        ' An earlier import may have left im open on an older temporary file, so it is closed
        ' before being replaced.
        If im.State = ConnectionState.Open Then
            im.Close()
        End If
        im = New OleDbConnection
        im.ConnectionString = "provider=microsoft.jet.OLEDB.4.0;data source=" & importFileName & ";Persist Security Info=False;"
        im.Open()

        Dim dataG As String
        ' Any text other than "All" takes the unmatched-only path.
        If txtImportShow.Text = "All" Then
            dataG = "select i.*,i.billname as item_name,i.name as item_code,s.sname as sname from tempitem as i left join tempgroup as s on s.code=i.gcode "
            Dim adpt As New OleDbDataAdapter(dataG, im)
            Dim tableImportItem As New DataTable
            adpt.Fill(tableImportItem)
            ' This form stays disabled while MapItemForm is open; that form is told the matching
            ' basis and this form's name as its caller.
            Me.Enabled = False
            MapItemForm.myItemSearchBase = txtImportBase.Text
            MapItemForm.meLoadAs = Me.Name
            MapItemForm.Show()
            MapItemForm.Load_DGV_Order(tableImportItem)
            MapItemForm.DGV.Focus()
        Else
            dataG = "select i.*,i.billname as item_name,i.name as item_code,s.sname as sname from tempitem as i left join tempgroup as s on s.code=i.gcode "
            Dim ada As New OleDbDataAdapter(dataG, im)
            Dim dtNewItem As New DataTable()
            ada.Fill(dtNewItem)
            ' Clone copies only the columns, so dt starts empty with the same schema and collects
            ' just the unmatched rows.
            dt = dtNewItem.Clone
            Dim cn As New OleDbConnection
            cn.ConnectionString = connectionString
            cn.Open()

            For Each rmain As DataRow In dtNewItem.Rows
                cmd = New OleDbCommand
                cmd.Connection = cn
                ' Matching by code happens only when the basis is Item Code and Setting.Itmcode is
                ' "A"; otherwise items are matched by name, even when Item Code was chosen.
                If txtImportBase.Text = "Item Code" And Setting.Itmcode = "A" Then '-----ITEMCODE MATCHING 
                    ' An item counts as matched only when mapitem holds a row for it whose
                    ' myitemname is not empty.
                    cmd.CommandText = "select mapitemname,mapitemcname from mapitem where mapitemcname=? and myitemname<>''"
                    cmd.Parameters.AddWithValue("@a", rmain.Item("item_code"))
                Else
                    cmd.CommandText = "select mapitemname,mapitemcname from mapitem where mapitemname=? AND myitemname<>'' "
                    cmd.Parameters.AddWithValue("@a", rmain.Item("item_name"))
                End If

                Dim adp As New OleDbDataAdapter(cmd)
                Dim tbl As New DataTable
                adp.Fill(tbl)
                ' For example, if tempitem has 3 rows and 2 of them have mappings, dt ends with 1
                ' row and the mapping form opens with that row alone.
                If tbl.Rows.Count = 0 Then
                    dt.Rows.Add()
                    For Each col As DataColumn In dt.Columns
                        ' Values are copied by column name, which lines up because dt was cloned
                        ' from the same table.
                        dt.Rows(dt.Rows.Count - 1)(col.ColumnName) = rmain(col.ColumnName)
                    Next
                End If
            Next
            cn.Close()
            ' With no unmatched items there is nothing to map, so the user is offered to start the
            ' import directly.
            If dt.Rows.Count > 0 Then
                Me.Enabled = False
                MapItemForm.myItemSearchBase = txtImportBase.Text
                MapItemForm.meLoadAs = Me.Name
                MapItemForm.Show()
                MapItemForm.Load_DGV_Order(dt)
                MapItemForm.DGV.Focus()
            Else
                reply = MsgBox("All Items Matched" & vbNewLine & "Start Import", MsgBoxStyle.OkCancel)
                If reply = DialogResult.OK Then
                    Import_Transaction()
                Else
                    panelImport.Visible = False
                    panelShadow.Visible = False
                    DGV.Enabled = True
                    DGV.Focus()
                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' code and name identify the item in the main database, while imCode is the item's code inside
    ''' the import file; im must already be open.
    ''' </summary>
    Private Sub Check_BatchMapping(ByVal code As String, ByVal name As String, ByVal billname As String, ByVal batch As String, ByVal sph As String, ByVal cyl As String, ByVal axis As String, ByVal addd As String, ByVal imCode As Double)

        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Dim cmd As New OleDbCommand
        cmd.Connection = cn
        ' For optical companies with optical power enabled, a batch is identified by sph, cyl,
        ' axis and addd instead of a batch number.
        If InStr(CompanyModule.comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" Then
            cmd.CommandText = "select code from probat where code=? AND sph=? AND cyl=? AND axis=? AND addd=?"
            cmd.Parameters.AddWithValue("@code", code)
            cmd.Parameters.AddWithValue("@sph", sph)
            cmd.Parameters.AddWithValue("@cyl", cyl)
            cmd.Parameters.AddWithValue("@axis", axis)
            cmd.Parameters.AddWithValue("@addd", addd)
        Else
            cmd.CommandText = "select code from probat where code=? AND batchno=?"
            cmd.Parameters.AddWithValue("@code", code)
            cmd.Parameters.AddWithValue("@batchno", batch)
        End If

        Dim adp As New OleDbDataAdapter(cmd)
        Dim tbl As New DataTable
        adp.Fill(tbl)
        cn.Close()
        ' The batch is built from the import file only when the main database has no matching
        ' batch.
        If tbl.Rows.Count = 0 Then
            cmd = New OleDbCommand
            cmd.Connection = im
            If InStr(CompanyModule.comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" Then
                cmd.CommandText = "select * from tempbatch where code=? AND sph=? AND cyl=? AND axis=? AND addd=?"
                cmd.Parameters.AddWithValue("@code", imCode)
                cmd.Parameters.AddWithValue("@sph", sph)
                cmd.Parameters.AddWithValue("@cyl", cyl)
                cmd.Parameters.AddWithValue("@axis", axis)
                cmd.Parameters.AddWithValue("@addd", addd)
            Else
                cmd.CommandText = "select * from tempbatch where code=? AND batchno=?"
                cmd.Parameters.AddWithValue("@code", imCode)
                cmd.Parameters.AddWithValue("@batchno", batch.Trim)
            End If

            adp = New OleDbDataAdapter(cmd)
            Dim tblbat As New DataTable
            ' batchStarted separates a failure reading tempbatch from a failure while batchaddform
            ' is creating the batch, so the right message is shown.
            Dim batchStarted As Boolean = False
            Try
                adp.Fill(tblbat)
                If tblbat.Rows.Count > 0 Then
                    batchStarted = True
                    ' batchaddform is filled in code and saved through update_batch, then closed
                    ' without user input.
                    batchaddform.meLoadAs = "new"
                    If InStr(CompanyModule.comptype, "OPTICALS") > 0 AndAlso Setting.OpticalPower = "Y" Then
                        batchaddform.mySph = sph
                        batchaddform.myCyl = cyl
                        batchaddform.myAxis = axis
                        batchaddform.myAdd = addd
                    End If
                    batchaddform.meLoadFrom = Me.Name
                    batchaddform.myItemName = billname
                    batchaddform.myBatch = batch
                    batchaddform.myItemCode = code
                    batchaddform.myItemCodeName = name
                    batchaddform.alignMe()
                    batchaddform.getBatct_UpdateForm(MyItemCode, tblbat)
                    batchaddform.update_batch()
                    batchaddform.Close()
                End If
            Catch ex As Exception
                ' A failure after creation began closes the half-filled form. A failure before it
                ' is reported as the batch table missing from the import file.
                If batchStarted Then
                    batchaddform.Close()
                    MsgBox(Setting.BatchHeading & " could not be created" & vbNewLine & ex.Message)
                Else
                    MsgBox(Setting.BatchHeading & " file not available in import file")
                End If

            End Try

        End If

    End Sub


End Class
