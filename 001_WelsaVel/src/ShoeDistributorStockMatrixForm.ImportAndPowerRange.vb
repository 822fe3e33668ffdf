' Loads stock quantities into the matrix grid DGV from two sources: an Excel workbook picked by
' the user, and the dis table summed up to a chosen date. btnImport_Click opens the workbook on
' the form-level exCon and lists its sheets into sheets and txtSheet. btnImpSheet_Click must come
' after it, because it reads the named sheet through that same connection and then closes it.
' update_StockUpTo rebuilds the debit, credit and bal columns of myDt from dis and then calls
' Update_DGV. The power-range handlers copy panel text boxes into the shared horizS, horizE,
' vertS, vertE, axis, addS and addE fields.
Imports System.Data.OleDb
Imports System.IO
Partial Public Class ShoeDistributorStockMatrixForm
    Inherits Form

    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim fileName As String, o As New OpenFileDialog
        Dim strConnection As String
        o.Title = "Select Excel Format File to import"
        o.InitialDirectory = My.Application.Info.DirectoryPath & "\reports"
        o.Filter = "Excel Format File|*.xls"
        o.ShowDialog()

        fileName = o.FileName
        ' An empty FileName means the dialog was cancelled, so the grid is re-enabled and nothing
        ' is opened.
        If fileName.ToString().Length = 0 Then
            DGV.Enabled = True
            DGV.Focus()
            Return
        End If
        ' Jet 4.0 with Extended Properties Excel 5.0 reads .xls workbooks, matching the dialog
        ' filter.
        strConnection = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & fileName & ";" & "Extended Properties=Excel 5.0;"
        exCon = New OleDbConnection(strConnection)
        ' exCon stays open after this method returns; btnImpSheet_Click depends on it.
        exCon.Open()

        ' The Tables schema has one row per sheet or named range, and its TABLE_NAME is the name
        ' btnImpSheet_Click puts inside brackets in its SELECT.
        Dim sheet As DataTable = exCon.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, Nothing)


        sheets = String.Empty
        For Each dr As DataRow In sheet.Rows
            ' Builds a comma-separated list of all names, while txtSheet is left holding the last
            ' one listed.
            sheets = sheets & dr("TABLE_NAME") & ","
            txtSheet.Text = dr("TABLE_NAME")
        Next
        If sheets.Length > 0 Then
            ' Drops the trailing comma, so "Sheet1$,Sheet2$," becomes "Sheet1$,Sheet2$".
            sheets = Mid(sheets, 1, Len(sheets) - 1)
        End If
        DGV.Enabled = False
        Shadow("import")
        btnImpSheet.Focus()

    End Sub
    Private Sub btnImpSheet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImpSheet.Click
        If (txtSheet.Text.Trim.Length > 0) Then
            Try
                Dim x As String = String.Empty
                ' The sheet name is wrapped in brackets because Excel table names such as Sheet1$
                ' contain characters that need quoting.
                x = "SELECT * FROM [" & txtSheet.Text & "] "

                Dim adp As New OleDbDataAdapter(x, exCon)
                Dim dt As New DataTable
                adp.Fill(dt)
                Try
                    ' Drops rows with a null first cell. After a RemoveAt, j steps back so that
                    ' the row which slid into index j is checked too. Any exception here is
                    ' swallowed and the import goes on with whatever rows are left.
                    For j = 0 To dt.Rows.Count - 1

                        If IsDBNull(dt.Rows(j)(0)) Then
                            dt.Rows.RemoveAt(j)
                            j = j - 1
                        End If
                    Next
                Catch ex As Exception

                End Try

                ' Single-vision grids have one key column (column 0); other styles have two
                ' (columns 0 and 1), so data columns start at 1 or at 2.
                If myReportStyle = "SINGLE VISION" Or myReportStyle = "SINGLE VISION GLASS" Then
                    For j = 1 To dt.Columns.Count - 1
                        For i = 0 To dt.Rows.Count - 1
                            For k = 1 To DGV.Columns.Count - 2
                                For k1 = 1 To DGV.Rows.Count - 2
                                    ' A sheet cell is copied when its column header, with "#"
                                    ' turned into ".", equals the grid's header in row 0, and its
                                    ' first cell equals the grid row's column 0. Row 0 and the
                                    ' last row and last column of the grid are never written.
                                    If Replace(dt.Columns(j).ColumnName, "#", ".") = DGV.Rows(0).Cells(k).Value And dt.Rows(i)(0) = DGV.Rows(k1).Cells(0).Value Then
                                        DGV.Rows(k1).Cells(k).Value = dt.Rows(i)(j)

                                    End If
                                Next k1

                            Next k
                        Next i

                    Next j
                Else

                    Try
                        For j = 2 To dt.Columns.Count - 1
                            For i = 0 To dt.Rows.Count - 1
                                For k = 2 To DGV.Columns.Count - 2
                                    For k1 = 1 To DGV.Rows.Count - 2
                                        ' Same matching as the single-vision case, but the sheet
                                        ' row must match both key columns 0 and 1 of the grid row.
                                        If Replace(dt.Columns(j).ColumnName, "#", ".") = DGV.Rows(0).Cells(k).Value And dt.Rows(i)(0) = DGV.Rows(k1).Cells(0).Value And dt.Rows(i)(1) = DGV.Rows(k1).Cells(1).Value Then
                                            DGV.Rows(k1).Cells(k).Value = dt.Rows(i)(j)

                                        End If
                                    Next k1

                                Next k
                            Next i
                        Next j
                    Catch ex As Exception

                    End Try

                End If

                ' Closes the connection opened in btnImport_Click, so a second sheet import needs
                ' a new file selection first.
                exCon.Close()
                DGV.Enabled = True
                DGV.Focus()
                panelImport.Visible = False
                panelShadow.Visible = False


            Catch ex As Exception
                DGV.Enabled = True
                DGV.Focus()
                panelShadow.Visible = False
                panelImport.Visible = False
            End Try
        End If

    End Sub

    Private Sub btnImpQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImpQuit.Click
        panelShadow.Visible = False
        panelImport.Visible = False
        DGV.Focus()
    End Sub
    Private Sub txtSheet_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSheet.KeyPress
        ' Hands the comma-separated sheet list gathered in btnImport_Click to ChangeTextForAll,
        ' along with the typed key code.
        ChangeTextForAll(Me, Asc(e.KeyChar), sender, sheets)
    End Sub
    Private Sub BtnRange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Shadow("range")
        txtSphFrom.Focus()
    End Sub

    ''' <summary>
    ''' One handler serves all nine range boxes: the focused box is shown white on blue, and the
    ''' Leave handler restores blue on WhiteSmoke.
    ''' </summary>
    Private Sub txtSphFrom_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles txtSphFrom.Enter, txtSphTo.Enter, txtCylFrom.Enter, txtCylTo.Enter, txtAddFrom.Enter, txtAddTo.Enter, txtAxisFrom.Enter, txtAxisTo.Enter, TxtEyeBoth.Enter
        sender.ForeColor = Color.White
        sender.BackColor = Color.Blue
    End Sub
    Private Sub txtSphFrom_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtSphFrom.Leave, txtSphTo.Leave, txtCylFrom.Leave, txtCylTo.Leave, txtAddFrom.Leave, txtAddTo.Leave, txtAxisFrom.Leave, txtAxisTo.Leave, TxtEyeBoth.Leave
        sender.ForeColor = Color.Blue
        sender.BackColor = Color.WhiteSmoke
    End Sub
    Private Sub txtSphFrom_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtSphFrom.KeyDown, txtSphTo.KeyDown, txtCylFrom.KeyDown, txtCylTo.KeyDown, txtAddFrom.KeyDown, txtAddTo.KeyDown, txtAxisFrom.KeyDown, txtAxisTo.KeyDown, TxtEyeBoth.KeyDown

        ' Escape closes the range panel without saving, Enter moves forward like Tab, Up moves
        ' back like Shift+Tab except on the control with TabIndex 0, and PageDown jumps to the
        ' save button.
        If e.KeyCode = Keys.Escape Then
            panelPowerRange.Visible = False
            DGV.Focus()
            Exit Sub
        End If
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send("{Tab}")
            Exit Sub
        End If

        If e.KeyCode = Keys.Up And sender.TabIndex > 0 Then
            SendKeys.Send("+{Tab}")
            Exit Sub
        End If

        If e.KeyCode = Keys.PageDown Then btnPowerSaveYes.Focus()

    End Sub
    Private Sub TxtEyeBoth_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TxtEyeBoth.KeyPress
        ChangeTextForAll(Me, Asc(e.KeyChar), TxtEyeBoth, "BOTH,RIGHT/LEFT,RIGHT ONLY,LEFT ONLY")
    End Sub
    Private Sub btnPowerSaveYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPowerSaveYes.Click

        ' Both styles read the same sphere and cylinder bounds; only the multi-focal styles also
        ' read axis and the addition range. Val yields 0 for blank or non-numeric text.
        If myReportStyle = "SINGLE VISION" Or myReportStyle = "SINGLE VISION GLASS" Then
            horizS = Val(txtCylFrom.Text)
            horizE = Val(txtCylTo.Text)
            vertS = Val(txtSphFrom.Text)
            vertE = Val(txtSphTo.Text)
        Else
            horizS = Val(txtCylFrom.Text)
            horizE = Val(txtCylTo.Text)
            vertS = Val(txtSphFrom.Text)
            vertE = Val(txtSphTo.Text)

            axis = Val(txtAxisFrom.Text)
            addS = Val(txtAddFrom.Text)
            addE = Val(txtAddTo.Text)
        End If

    End Sub

    Private Sub btnPowerSaveNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPowerSaveNo.Click
        panelPowerRange.Visible = False
        panelShadow.Visible = False
        DGV.Enabled = True
        DGV.Focus()
    End Sub
    Private Sub DGV_CellValidating(ByVal sender As Object, ByVal e As DataGridViewCellValidatingEventArgs) Handles DGV.CellValidating
        If Not DGV.Rows(e.RowIndex).Cells(e.ColumnIndex).ReadOnly Then
            If DGV.Rows(e.RowIndex).Cells(e.ColumnIndex).IsInEditMode Then
                ' Accepts only whole or half values: Val("2.5") Mod 1 is 0.5 and Val("3") Mod 1 is
                ' 0, so both pass, while Val("2.25") Mod 1 is 0.25 and cancels the edit. A
                ' negative half such as -2.5 gives -0.5 and is also rejected.
                If (Val(DGV.Rows(e.RowIndex).Cells(e.ColumnIndex).EditedFormattedValue & String.Empty) Mod 1 = 0.5) = False And (Val(DGV.Rows(e.RowIndex).Cells(e.ColumnIndex).EditedFormattedValue & String.Empty) Mod 1 = 0) = False Then
                    e.Cancel = True
                End If
            End If
        End If
    End Sub
    Private Sub DGV_EditingControlShowing(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DGV.EditingControlShowing
        If Not DGV.CurrentCell.ReadOnly Then
            ' The edit control is cast to TextBox, so every editable column is expected to use
            ' text-box cells.
            AddHandler DirectCast(e.Control, TextBox).KeyPress, AddressOf TextBox_keyPress
        End If
    End Sub


    Private Sub TextBox_keyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        Dim tb As TextBox = sender
        ' And binds tighter than Or, so a key is blocked when it is neither a digit, a dot nor
        ' backspace (Asc 8), or when it is a dot and the text already has one. Typing "1.5." thus
        ' blocks the second dot.
        If InStr("1234567890.", e.KeyChar) = 0 And Not Asc(e.KeyChar) = 8 Or (e.KeyChar = "." And InStr(tb.Text, ".") > 0) Then
            e.KeyChar = Chr(0)
            e.Handled = True
        End If
    End Sub
    Private Function PowerField(ByVal p As DataRow, ByVal name As String) As String
        ' Returns Nothing when the column is absent, so the LINQ grouping below works for both
        ' batch query shapes; without power columns every power key is Nothing and rows group by
        ' flag and code alone.
        If p.Table.Columns.Contains(name) Then Return p.Field(Of String)(name)
        Return Nothing
    End Function
    Private Sub update_StockUpTo()
        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Try

            Dim sql As String = String.Empty, i As Integer
            Dim sq As String, sr As String
            ' A String compared with <> Nothing is compared as an empty string, so this is a
            ' non-empty test.
            If myStore <> Nothing Then
                If myStore <> "Z" Then
                    If InStr(myStore, ",") > 0 Then
                        sq = "STQ_" & myStore
                        sr = "STO_" & myStore
                    Else
                        sq = "STQ_" & myStore
                        sr = "STO_" & myStore
                    End If
                    lblStore.Text = "Store : " & myStoreName
                End If
            End If

            ' Each row starts from its opening stock: debit and credit are zeroed and bal is set
            ' to op before the movements are added.
            For Each row As DataRow In myDt.Rows
                row("debit") = 0
                row("credit") = 0
                row("bal") = row("op")
            Next
            ProgressBar.Maximum = myDt.Rows.Count

            lblTot.Text = "Total" & vbCrLf & (myDt.Rows.Count)
            lblPer.Text = "0 %"
            Me.Refresh()


            If Microsoft.VisualBasic.Right(myLoadList, 5) = "batch" Then
                If InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" Then
                    sql = "select sum(qty) as qty,sum(free) as free,code,sph,cyl,axis,addd,flag,batch from dis where flg<>'X' AND flg<>'V' and flg<>'W' and flg<>'Q' "
                Else
                    sql = "select sum(qty) as qty,sum(free) as free,code,batch,flag from dis where flg<>'X' AND flg<>'V' and flg<>'W' and flg<>'Q' "
                End If
                sql = sql & " and mfritem<>'DELETE' and mfritem<>'CANCEL' and date<=? "
                ' OleDb parameters bind by position, so @dt must be added before @godwon to match
                ' the order of the ? marks. The store filter is skipped when myStore is empty or
                ' "Z".
                If myStore IsNot Nothing AndAlso (myStore.Length > 0 And myStore <> "Z") Then sql &= " and godwon=? "
                If InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" Then
                    sql = sql & " group by code,sph,cyl,axis,addd,flag,batch "
                Else
                    sql = sql & " group by code,batch,flag "
                End If

                Dim cm As New OleDbCommand
                cm.Connection = cn
                cm.CommandText = sql
                cm.Parameters.AddWithValue("@dt", Convert.ToDateTime(txtUpToDate.Text))
                If myStore IsNot Nothing AndAlso (myStore.Length > 0 And myStore <> "Z") Then cm.Parameters.AddWithValue("@godwon", myStore)

                Dim da As New OleDbDataAdapter(cm)
                Dim ds As New DataSet
                da.Fill(ds, "dis")

                For i = 0 To myDt.Rows.Count - 1
                    Dim row As DataRow = myDt.Rows(i)
                    Dim qrr As String = String.Empty

                    Try

                        ' The whole dis result is regrouped for each myDt row and filtered to that
                        ' row's code, so the work grows with rows times movements.
                        Dim results = From p In ds.Tables("dis")
                                      Group By flag = p.Field(Of String)("flag"), sph = PowerField(p, "sph"),
                                                cyl = PowerField(p, "cyl"), axis = PowerField(p, "axis"),
                                                addd = PowerField(p, "addd"), code = p.Field(Of Double)("code")
                                      Into g = Group
                                      Where code = row("code")
                                      Select flag, sph, cyl, axis, addd, code, qty = g.Sum(Function(p) p.Field(Of Double)("qty")), free = g.Sum(Function(p) p.Field(Of Double)("free"))
                        For Each result In results

                            ' Flag "9" counts as an outflow. For example, with op 10 and a group
                            ' of qty 3 and free 1, debit becomes 4 and bal becomes 6; any other
                            ' flag adds to credit and to bal.
                            If result.flag = "9" Then
                                row("debit") = Val(row("debit")) + (result.qty + result.free)
                                row("bal") = Val(row("bal")) - (result.qty + result.free)
                            Else
                                row("credit") = Val(row("credit")) + (result.qty + result.free)
                                row("bal") = Val(row("bal")) + (result.qty + result.free)
                            End If
                        Next

                    Catch ex As Exception
                        MsgBox("Some problem found " & row("billname"))


                    End Try
                    ProgressBar.Value = i
                    lblCur.Text = "Current" & vbCrLf & (i + 1)
                    ' Percent is based on rows done, so with 50 rows, i = 24 shows 50 %.
                    lblPer.Text = Format(((i + 1) / myDt.Rows.Count * 100), 0) & " %"
                    lblCur.Refresh()
                    lblPer.Refresh()
                Next
                ' Pushes the recomputed myDt totals into the grid once every row is processed.
                Update_DGV()
            Else
                ' The non-batch query groups by code, flag and flg and ignores batch and power
                ' columns, so each product gets one total per flag value.
                sql = "select sum(qty) as qty,sum(free) as free,code,flag,flg from dis where flg<>'X' AND flg<>'V'  and flg<>'W' and flg<>'Q' and mfritem<>'DELETE' and mfritem<>'CANCEL' and date<=? "
                If myStore IsNot Nothing AndAlso (myStore.Length > 0 And myStore <> "Z") Then sql &= " and godwon=? "
                sql = sql & " group by code,flag,flg ORDER by code,flag "
                Dim cm As New OleDbCommand
                cm.Connection = cn
                cm.CommandText = sql
                cm.Parameters.AddWithValue("@dt", Convert.ToDateTime(txtUpToDate.Text))
                If myStore IsNot Nothing AndAlso (myStore.Length > 0 And myStore <> "Z") Then cm.Parameters.AddWithValue("@godwon", myStore)

                Dim da As New OleDbDataAdapter(cm)
                Dim ds As New DataSet
                da.Fill(ds, "dis")

                For i = 0 To myDt.Rows.Count - 1
                    Dim row As DataRow = myDt.Rows(i)
                    Try


                        Dim q1 As String = String.Empty

                        ' DataTable.Select takes this as a filter expression, so with code 1201 it
                        ' matches rows where code equals 1201.
                        q1 = "code=" & row("code") & "  "
                        Dim ns = ds.Tables("dis").Select(q1)
                        For Each qrr In ns
                            If qrr("flag") = "9" Then
                                row("debit") = Val(row("debit")) + (qrr("qty") + qrr("free"))
                                row("bal") = Val(row("bal")) - (qrr("qty") + qrr("free"))
                            Else
                                row("credit") = Val(row("credit")) + (qrr("qty") + qrr("free"))
                                row("bal") = Val(row("bal")) + (qrr("qty") + qrr("free"))
                            End If
                        Next
                    Catch ex As Exception
                        MsgBox("Some problem found " & row("billname"))

                    End Try
                    ProgressBar.Value = i
                    lblCur.Text = "Current" & vbCrLf & (i + 1)
                    lblPer.Text = Format(((i + 1) / myDt.Rows.Count * 100), 0) & " %"
                    lblCur.Refresh()
                    lblPer.Refresh()

                Next
                Update_DGV()
            End If


        Catch ex As Exception

            ' Any failure outside the per-row handlers ends the whole update with this message,
            ' leaving rows processed so far already changed.
            MsgBox("Some Errors Found in Stock Updating Process" & vbCrLf & "Please Contact Software Provider")

        End Try

        ' The connection is closed after the Try block, so it is closed whether or not the update
        ' failed inside it.
        cn.Close()
    End Sub

End Class
