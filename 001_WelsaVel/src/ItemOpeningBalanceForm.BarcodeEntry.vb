' Handles barcode scanning on the opening-balance form: each Enter in TxtBarcode adds one unit to
' the opening and balance of the scanned item. The in-memory tables change at once, and the
' database changes on a background worker. Setting.Barcode picks the lookup: "B" searches batch
' rows in probat through the database, and "I" searches the cached item rows in
' item_module.itemDt. Each scan updates itemDt and itemDtFind and accumulates a per-item line in
' BarcodeDt, which DGV displays. It then passes the item code and batch tempid in an ArgsType to
' BgwStock_DoWork, which runs the UPDATE statements. When myStore is set, the STO_ and STQ_
' columns for that store are raised alongside the overall opening and balance.
Imports System.Data.OleDb
Imports Newtonsoft.Json
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Partial Public Class ItemOpeningBalanceForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Carries the scanned item code and batch tempid from the key handler to the background
    ''' worker, so the worker does not read form state that a later scan may already have changed.
    ''' </summary>
    Public Class ArgsType
        Public Property _ItemCode As Double
        Public Property _BatchTempId As Double
    End Class

    Private Sub TxtBarcode_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtBarcode.KeyDown

        If e.KeyCode = Keys.Enter AndAlso TxtBarcode.Text.Trim.Length > 0 Then


            Dim argsVar As ArgsType = New ArgsType()

            ' When myStore is set, the column names are built from it, so a store "A" gives STO_A
            ' and STQ_A. The same names are rebuilt in BgwStock_DoWork, so both places must follow
            ' the same pattern.
            Dim qtyFld As String = "opening"
            Dim balFld As String = "balance"

            If Trim(myStore & String.Empty).Length > 0 Then
                qtyFld = "STO_" & myStore
                balFld = "STQ_" & myStore
            End If
            ' If Setting.Barcode is neither "B" nor "I", both stay 0 and no local row changes, yet
            ' the grid is rebound and the worker still runs with code 0.
            Dim MyCode As Double = 0
            Dim tempId As Double = 0
            ' Batch mode looks the barcode up in the probat table in the database rather than in a
            ' cached table, so it always sees the current batch rows.
            If Setting.Barcode = "B" Then


                Dim BatchTempDt As DataTable
                Dim command As OleDbCommand
                Using connection As OleDbConnection = New OleDbConnection
                connection.ConnectionString = connectionString
                connection.Open()

                BatchTempDt = New DataTable
                command = New OleDbCommand
                command.Connection = connection
                ' The store column names are concatenated into the text because column names
                ' cannot be parameters. The barcode value is passed twice, once for each "?"
                ' placeholder, in that order.
                command.CommandText = "select code,barcode,barcode2,tempid,opening,balance," & qtyFld & "," & balFld & " from probat where barcode=? or barcode2=? "
                command.Parameters.AddWithValue("@barcode", TxtBarcode.Text.Trim)
                command.Parameters.AddWithValue("@barcode2", TxtBarcode.Text.Trim)
                Dim adapter As OleDbDataAdapter = New OleDbDataAdapter(command)
                adapter.Fill(BatchTempDt)

                connection.Close()
                End Using

                ' Reapplies the same barcode match in memory, doubling single quotes so a barcode
                ' containing an apostrophe stays a valid filter string.
                Dim batchrows() As DataRow = BatchTempDt.Select("barcode='" & TxtBarcode.Text.Trim.Replace("'", "''") & "' or barcode2='" & TxtBarcode.Text.Trim.Replace("'", "''") & "' ")
                If batchrows.Length = 0 Then
                    MsgBox("Barcode not found.", vbExclamation, "WelsaVel")
                    TxtBarcode.SelectAll()
                    Exit Sub
                End If
                ' If several batch rows match, the last one sets MyCode and tempId. If none match,
                ' the user is warned above and nothing is updated.
                For Each itmrw As DataRow In batchrows

                    MyCode = CDbl(itmrw.Item("code"))
                    tempId = CDbl(itmrw.Item("tempid"))
                    ' These increments change only the local BatchTempDt copy. The database batch
                    ' row is raised by BgwStock_DoWork.
                    itmrw.Item("opening") = Val(itmrw.Item("opening")) + 1
                    itmrw.Item("balance") = Val(itmrw.Item("balance")) + 1
                    If Trim(myStore & String.Empty).Length > 0 Then
                        itmrw.Item(qtyFld) = Val(itmrw.Item(qtyFld)) + 1
                        itmrw.Item(balFld) = Val(itmrw.Item(balFld)) + 1
                    End If
                Next

                ' Only the item code taken from the batch row links the batch to its item. Every
                ' cached item row with that code is updated.
                Dim RowsFind() As DataRow = item_module.itemDt.Select("code=" & MyCode)
                For Each rowFound As DataRow In RowsFind
                    Dim ifFound As Boolean = False

                    ' On the first scan of the session the table is empty, so the line is created
                    ' directly without searching.
                    If BarcodeDt.Rows.Count = 0 Then
                        BarcodeDt.Rows.Add()
                        With BarcodeDt.Rows(BarcodeDt.Rows.Count - 1)
                            .Item("name") = rowFound.Item("name")
                            .Item("billname") = rowFound.Item("billname")
                            .Item("packing") = rowFound.Item("packing")
                            .Item("unit") = rowFound.Item("unit")
                            ' oldOp keeps the opening as it stood before the first scan of this
                            ' item. Later scans only raise addOp, so with an opening of 5 and
                            ' three scans the grid shows 5 + 3 while itemDt holds 8.
                            .Item("oldOp") = rowFound.Item("opening")
                            .Item("signOp") = "+"
                            .Item("addOp") = 1

                            .Item("code") = rowFound.Item("code")
                            ifFound = True
                        End With
                    Else

                        ' A line already present for this code only has addOp raised by 1. addOp
                        ' is a string column, so Val parses it before adding.
                        Dim BarcodeRows() As DataRow = BarcodeDt.Select("code=" & MyCode)
                        For Each myrw As DataRow In BarcodeRows
                            myrw("addOp") = Val(myrw("addOp")) + 1
                            ifFound = True
                        Next

                        If Not ifFound Then
                            BarcodeDt.Rows.Add()
                            With BarcodeDt.Rows(BarcodeDt.Rows.Count - 1)
                                .Item("name") = rowFound.Item("name")
                                .Item("billname") = rowFound.Item("billname")
                                .Item("packing") = rowFound.Item("packing")
                                .Item("unit") = rowFound.Item("unit")
                                .Item("oldOp") = rowFound.Item("opening")
                                .Item("signOp") = "+"
                                .Item("addOp") = 1

                                .Item("code") = rowFound.Item("code")
                            End With
                        End If

                    End If

                    ' The cached item row is raised after the grid line is built, which keeps
                    ' oldOp at the earlier value.
                    rowFound.Item("opening") = Val(rowFound.Item("opening")) + 1
                    rowFound.Item("balance") = Val(rowFound.Item("balance")) + 1
                    If Trim(myStore & String.Empty).Length > 0 Then
                        rowFound.Item(qtyFld) = Val(rowFound.Item(qtyFld)) + 1
                        rowFound.Item(balFld) = Val(rowFound.Item(balFld)) + 1
                    End If
                Next


                ' itemDtFind is a second cached item table that gets the same increments so both
                ' caches agree with the database.
                Dim RowsFind2() As DataRow = item_module.itemDtFind.Select("code=" & MyCode)
                For Each rowFound As DataRow In RowsFind2
                    rowFound.Item("opening") = Val(rowFound.Item("opening")) + 1
                    rowFound.Item("balance") = Val(rowFound.Item("balance")) + 1
                    If Trim(myStore & String.Empty).Length > 0 Then
                        rowFound.Item(qtyFld) = Val(rowFound.Item(qtyFld)) + 1
                        rowFound.Item(balFld) = Val(rowFound.Item(balFld)) + 1
                    End If
                Next
            ElseIf setting.BarCode = "I" Then

                ' Item mode matches against the cached itemDt, using the same quote doubling as
                ' the batch filter.
                Dim RowsFind() As DataRow = item_module.itemDt.Select("barcode='" & TxtBarcode.Text.Trim.Replace("'", "''") & "' or barcode2='" & TxtBarcode.Text.Trim.Replace("'", "''") & "' ")
                If RowsFind.Length = 0 Then
                    MsgBox("Barcode not found.", vbExclamation, "WelsaVel")
                    TxtBarcode.SelectAll()
                    Exit Sub
                End If
                If RowsFind.Length > 1 Then RowsFind = New DataRow() {RowsFind(RowsFind.Length - 1)}
                For Each rowFound As DataRow In RowsFind
                    ' If several items share this barcode, only the last one is kept above, so it
                    ' alone gets one unit here and MyCode, itemDtFind and the database all use
                    ' its code.
                    MyCode = CDbl(rowFound.Item("code"))
                    Dim ifFound As Boolean = False

                    If BarcodeDt.Rows.Count = 0 Then
                        BarcodeDt.Rows.Add()
                        With BarcodeDt.Rows(BarcodeDt.Rows.Count - 1)
                            .Item("name") = rowFound.Item("name")
                            .Item("billname") = rowFound.Item("billname")
                            .Item("packing") = rowFound.Item("packing")
                            .Item("unit") = rowFound.Item("unit")
                            .Item("oldOp") = rowFound.Item("opening")
                            .Item("signOp") = "+"
                            .Item("addOp") = 1

                            .Item("code") = rowFound.Item("code")
                            ifFound = True
                        End With
                    Else

                        Dim BarcodeRows() As DataRow = BarcodeDt.Select("code=" & MyCode)
                        For Each myrw As DataRow In BarcodeRows
                            myrw("addOp") = Val(myrw("addOp")) + 1
                            ifFound = True
                        Next

                        If Not ifFound Then
                            BarcodeDt.Rows.Add()
                            With BarcodeDt.Rows(BarcodeDt.Rows.Count - 1)
                                .Item("name") = rowFound.Item("name")
                                .Item("billname") = rowFound.Item("billname")
                                .Item("packing") = rowFound.Item("packing")
                                .Item("unit") = rowFound.Item("unit")
                                .Item("oldOp") = rowFound.Item("opening")
                                .Item("signOp") = "+"
                                .Item("addOp") = 1

                                .Item("code") = rowFound.Item("code")
                            End With
                        End If

                    End If

                    rowFound.Item("opening") = Val(rowFound.Item("opening")) + 1
                    rowFound.Item("balance") = Val(rowFound.Item("balance")) + 1
                    If Trim(myStore & String.Empty).Length > 0 Then
                        rowFound.Item(qtyFld) = Val(rowFound.Item(qtyFld)) + 1
                        rowFound.Item(balFld) = Val(rowFound.Item(balFld)) + 1
                    End If
                Next

                Dim RowsFind2() As DataRow = item_module.itemDtFind.Select("code=" & MyCode)
                For Each rowFound As DataRow In RowsFind2
                    rowFound.Item("opening") = Val(rowFound.Item("opening")) + 1
                    rowFound.Item("balance") = Val(rowFound.Item("balance")) + 1
                    If Trim(myStore & String.Empty).Length > 0 Then
                        rowFound.Item(qtyFld) = Val(rowFound.Item(qtyFld)) + 1
                        rowFound.Item(balFld) = Val(rowFound.Item(balFld)) + 1
                    End If
                Next
            End If

            ' Rebinding after each scan makes DGV show new BarcodeDt lines. The alignment is
            ' reapplied because rebinding regenerates the columns.
            DGV.DataSource = BarcodeDt
            DGVAlign_Barcode()


            ' In item mode tempId is still 0 here. The batch update keys on it only when
            ' Setting.AskBatch is "Y".
            argsVar._ItemCode = MyCode
            argsVar._BatchTempId = tempId

            ' A new worker is started per scan, so rapid scans can run their updates concurrently.
            ' Each UPDATE adds 1 to the stored value rather than writing a total, so the final
            ' count does not depend on their order.
            Dim bgwStock As New BackgroundWorker()

            AddHandler bgwStock.DoWork, AddressOf BgwStock_DoWork

            bgwStock.RunWorkerAsync(argsVar)

            ' Clearing and refocusing the box readies it for the next scan. On a not-found barcode
            ' the method exits earlier and selects the text instead.
            TxtBarcode.Text = String.Empty
            TxtBarcode.Focus()

        ElseIf e.KeyCode = Keys.Escape Then
            ' Escape asks for confirmation. On yes, the form closes and the main form is
            ' re-enabled, activated and given focus on its first button.
            reply = MsgBox("Cinfirm: Exit?", vbYesNo, "WelsaVel")
            If reply = vbYes Then
                Me.Close()
                loadframe()
                mainform.Enabled = True
                mainform.Activate()
                mainform.Buttons.Button0.Focus()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs off the UI thread. It adds 1 to the item, and to the batch when enabled, using the code
    ''' and tempid captured at scan time. Any exception is caught and shown to the user in a message box.
    ''' </summary>
    Public Sub BgwStock_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)
        Try
            Dim argsVar As ArgsType = CType(e.Argument, ArgsType)

            Using connection As OleDbConnection = New OleDbConnection
            connection.ConnectionString = connectionString


            connection.Open()

            Dim command As OleDbCommand = New OleDbCommand
            ' The store column names are recomputed from myStore when the worker runs rather than
            ' taken from the scan.
            Dim qtyFld As String = "opening"
            Dim balFld As String = "balance"

            If Trim(myStore & String.Empty).Length > 0 Then
                qtyFld = "STO_" & myStore
                balFld = "STQ_" & myStore
            End If


            ' The batch update depends on Setting.AskBatch, not on Setting.Barcode, so item-mode
            ' scans with AskBatch "Y" target tempid 0.
            If Setting.AskBatch = "Y" Then
                command = New OleDbCommand
                command.Connection = connection
                ' The store columns are appended only when a store is set. The WHERE clause's two
                ' placeholders are filled by the code and the tempid, in that order.
                command.CommandText = "UPDATE probat SET opening=opening+1,balance=balance+1 "
                If Trim(myStore & String.Empty).Length > 0 Then
                    command.CommandText &= "," & qtyFld & "=" & qtyFld & "+1"
                    command.CommandText &= "," & balFld & "=" & balFld & "+1"
                End If
                command.CommandText &= " where code=? and tempid=? "
                command.Parameters.AddWithValue("@code", argsVar._ItemCode)
                command.Parameters.AddWithValue("@tempid", argsVar._BatchTempId)
                command.ExecuteNonQuery()
            End If

            command = New OleDbCommand
            command.Connection = connection
            ' The item row is always raised, whatever the batch setting, and matched only by code.
            command.CommandText = "UPDATE items SET opening=opening+1,balance=balance+1 "
            If Trim(myStore & String.Empty).Length > 0 Then
                command.CommandText &= "," & qtyFld & "=" & qtyFld & "+1"
                command.CommandText &= "," & balFld & "=" & balFld & "+1"
            End If
            command.CommandText &= " where code=? "
            command.Parameters.AddWithValue("@code", argsVar._ItemCode)
            command.ExecuteNonQuery()

            connection.Close()
            End Using
        Catch ex As Exception
            ' The message box is shown from the worker thread, and the scan's in-memory increments
            ' stay even when the update fails.
            MsgBox("Stock update failed: " & ex.Message, vbExclamation, "WelsaVel")
        End Try
    End Sub
    ''' <summary>
    ''' Builds the empty scan table and sizes DGV. Columns are added without a type, so every value,
    ''' including addOp, is stored as a string.
    ''' </summary>
    Sub CreateBarcodeDt()
        BarcodeDt = New DataTable

        BarcodeDt.Columns.Add("name")
        BarcodeDt.Columns.Add("billname")
        BarcodeDt.Columns.Add("packing")
        BarcodeDt.Columns.Add("oldOp")
        BarcodeDt.Columns.Add("signOp")
        BarcodeDt.Columns.Add("addOp")
        BarcodeDt.Columns.Add("unit")
        BarcodeDt.Columns.Add("code")


        DGV.Width = Me.Width - 10

        FormatDataGridView(DGV, StyleGrid.Bold, colorMybaseBack, "Courier New", colorMybaseTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 4)
        ' The alternating row colour is the base background darkened by 10 in each of red, green
        ' and blue.
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))

        ' The space between the header bottom and the search panel, less 10, is cut down to whole
        ' rows of 28 pixels. For a gap of 310, 300 / 28 gives 10 rows and a height of 280.
        Dim fullWorkingHeight As Integer = panelSearch.Top - (panelHeader.Top + panelHeader.Height + 0000) - 10
        Dim NoofRows As Integer = Int(fullWorkingHeight / 28)
        fullWorkingHeight = NoofRows * 28


        With (DGV)
            .Left = 10
            ' The grid is centred in the full gap. For the gap of 310 and height 280, the top sits
            ' 15 pixels below the header.
            .Top = CInt((panelHeader.Top + panelHeader.Height) + (panelSearch.Top - panelHeader.Top - panelHeader.Height - fullWorkingHeight) / 2)
            .RowTemplate.Height = 28
            .Height = fullWorkingHeight

        End With

    End Sub

    ''' <summary>
    ''' Hides every column, then shows the wanted ones in a fixed order. Display indexes run from 0
    ''' up, and widths follow the header labels so the cells line up with them.
    ''' </summary>
    Sub DGVAlign_Barcode()
        For c As Integer = 0 To DGV.Columns.Count - 1
            DGV.Columns(c).Visible = False
        Next
        Dim Foldisplayindex As Integer = -1

        ' When Setting.Itmcode is "N", the name column stays hidden and billname takes display
        ' index 0. Otherwise name comes first and billname second.
        If Setting.Itmcode <> "N" Then
            Foldisplayindex += 1
            DGV.Columns("name").DisplayIndex = Foldisplayindex
            DGV.Columns("name").Width = lblCodeHed.Width
            DGV.Columns("name").Visible = True
            DGV.Columns("name").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            Foldisplayindex += 1
            DGV.Columns("billname").DisplayIndex = Foldisplayindex
            DGV.Columns("billname").Width = lblNameHed.Width
            DGV.Columns("billname").Visible = True
            DGV.Columns("billname").DefaultCellStyle.Format = Format(0, "0." & New String("0", Setting.Deci))
            DGV.Columns("billname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Else

            DGV.Columns("name").Visible = False
            Foldisplayindex += 1
            DGV.Columns("billname").DisplayIndex = Foldisplayindex
            DGV.Columns("billname").Width = lblNameHed.Width
            DGV.Columns("billname").Visible = True
            DGV.Columns("billname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End If

        Foldisplayindex += 1
        DGV.Columns("packing").DisplayIndex = Foldisplayindex
        DGV.Columns("packing").Width = lblPackingHed.Width
        DGV.Columns("packing").Visible = True
        DGV.Columns("packing").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft


        Foldisplayindex += 1
        DGV.Columns("oldOp").DisplayIndex = Foldisplayindex
        DGV.Columns("oldOp").Width = 140
        DGV.Columns("oldOp").Visible = True
        DGV.Columns("oldOp").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' With Setting.DeciStock at 2, the pattern built here is "0.00". oldOp, signOp and addOp
        ' share it.
        DGV.Columns("oldOp").DefaultCellStyle.Format = Format("0." & New String("0", Setting.DeciStock))


        Foldisplayindex += 1
        DGV.Columns("signOp").DisplayIndex = Foldisplayindex
        DGV.Columns("signOp").Width = 20
        DGV.Columns("signOp").Visible = True
        DGV.Columns("signOp").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("signOp").DefaultCellStyle.Format = Format("0." & New String("0", Setting.DeciStock))

        Foldisplayindex += 1
        DGV.Columns("addOp").DisplayIndex = Foldisplayindex
        DGV.Columns("addOp").Width = 140
        DGV.Columns("addOp").Visible = True
        DGV.Columns("addOp").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("addOp").DefaultCellStyle.Format = Format("0." & New String("0", Setting.DeciStock))


        Foldisplayindex += 1
        DGV.Columns("unit").DisplayIndex = Foldisplayindex
        DGV.Columns("unit").Width = lblUnitHed.Width
        DGV.Columns("unit").Visible = True
        DGV.Columns("unit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft


    End Sub

End Class
