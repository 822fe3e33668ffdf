' Reads a comma-separated transaction file into an in-memory table of string columns, then feeds
' each row marked T into the open transaction entry form as an item line. Import_Transaction_CSV_1
' drives the work: it resets the progress panel, opens a database connection and calls
' Import_Transaction_CSV to fill the shared TextFileTable. For each marked row it then looks up
' the item code in the items table, creating the item through the item edit form when there is no
' match. It then fills batch, tax, quantity, rate and discount on newTranForm(TFindex) and saves
' the line, moving RowIndex down one grid row per imported row. Columns are named by position
' (Column0, Column1 and so on), following the field order in the file.
Imports System.Data.OleDb
Imports System.IO
Imports System.Data.SqlClient

Partial Public Class ImportFormatListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills TextFileTable from the file in txtPath.Text, with every value held as a string and the
    ''' column count fixed by the first kept line.
    ''' </summary>
    Private Sub Import_Transaction_CSV()
        Dim parser As New FileIO.TextFieldParser(txtPath.Text)
        parser.TextFieldType = FileIO.FieldType.Delimited
        parser.SetDelimiters(",")

        Dim dr As DataRow
        Dim dc As DataColumn
        Dim UBound As Integer
        Dim currentRow As String()

        ' Clearing the table makes the first loop build a new column set on each call. If the file
        ' has no data, TextFileTable stays Nothing, so the caller's Select throws and lands in its
        ' Catch.
        TextFileTable = Nothing
        While Not parser.EndOfData
            Try
                ' The file's first line is skipped. The next readable line fixes how many columns
                ' the table gets, and it is kept as the first data row.
                currentRow = parser.ReadFields()
                currentRow = parser.ReadFields()
                'If line is not nothing
                If Not currentRow Is Nothing Then
                    'if the TextFileTable is null, (first line) create columns
                    If TextFileTable Is Nothing Then
                        'Initialize TextFileTable and find out how many columns we should have
                        TextFileTable = New DataTable("TextFileTable")
                        ' For example, a line of 27 fields gives UBound 26 and columns Column0 to
                        ' Column26. Column26, the barcode, is the highest column the caller reads.
                        UBound = currentRow.GetUpperBound(0)

                        'Add columns to TextFileTable
                        For Column As Integer = 0 To UBound
                            dc = New DataColumn
                            ' String columns make the caller's filter column0='T' a plain text
                            ' comparison.
                            dc.DataType = System.Type.GetType("System.String")
                            dc.ColumnName = "Column" & Column
                            dc.Caption = "Column" & Column
                            dc.ReadOnly = True
                            dc.Unique = False
                            TextFileTable.Columns.Add(dc)
                        Next
                    End If
                    dr = TextFileTable.NewRow
                    For Column As Integer = 0 To UBound
                        dr("Column" & Column) = currentRow(Column).ToString
                    Next
                    TextFileTable.Rows.Add(dr)
                    ' Once the first row is stored, this loop ends, and the second loop reads
                    ' everything after it.
                    Exit While
                End If
            Catch ex As FileIO.MalformedLineException
                ' After a malformed line the loop starts over, so the next pass again throws away
                ' one line before keeping the one after it.
                MsgBox("Line " & ex.Message & "is not valid and will be skipped.")
            End Try
        End While

        While Not parser.EndOfData
            Try
                ' Store the next record
                currentRow = parser.ReadFields()
                'If line is not nothing
                If Not currentRow Is Nothing Then
                    'add a new row to the datatable
                    dr = TextFileTable.NewRow
                    'For every element in currentROw()
                    Try
                        ' A row shorter than the first one throws an index error that the empty
                        ' Catch swallows. The fields read so far are kept and the rest stay
                        ' DBNull; for example, a 20-field row leaves Column20 to Column26 empty.
                        ' Fields past UBound in a longer row are ignored.
                        For Column As Integer = 0 To UBound
                            'Place value in dr("Column0") where Column = number)
                            dr("Column" & Column) = currentRow(Column).ToString
                        Next
                    Catch exp As Exception

                    End Try
                    TextFileTable.Rows.Add(dr)
                End If
            Catch ex As FileIO.MalformedLineException
                MsgBox("Line " & ex.Message & "is not valid and will be skipped.")
            End Try
        End While
        ' Disposing the parser closes the file it holds open.
        parser.Dispose()
    End Sub

    ''' <summary>
    ''' Imports the transaction file line by line into newTranForm(TFindex), which must already be
    ''' open, with TFindex and RowIndex pointing at the form and the grid row to fill.
    ''' </summary>
    Private Sub Import_Transaction_CSV_1()
        Dim oledbConn As New OleDbConnection

        Try
            Dim oleb_cmd As New OleDbCommand
            Dim oleda As OleDbDataAdapter

            Variable_List_Transaction()

            IndexUpdateForm.panelIndex.Visible = True
            IndexUpdateForm.Refresh()
            IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
            IndexUpdateForm.lblTop.Font = New System.Drawing.Font("Courier New", 14.0!, System.Drawing.FontStyle.Regular)
            ' The label shows the file path from txtPath.Text and the source from
            ' DataTransferAll.pathFrom.
            IndexUpdateForm.lblTop.Text = "Importing : TRANSACTION FROM CSV" & vbCrLf & "File Name : " & txtPath.Text & vbCrLf & "Data From : " & DataTransferAll.pathFrom

            mainform.Refresh()
            IndexUpdateForm.lblCentre.Text = "0 %"
            IndexUpdateForm.ProgressBar1.Value = 0
            IndexUpdateForm.Refresh()
            Dim dt As New DataTable

            Dim oconn As New OleDbConnection
            oconn.ConnectionString = CompanyModule.connectionString
            oconn.Open()
            Try
                Dim ReadLine As String

                ' The progress bar and record count are reset to zero and are not advanced later
                ' in this method.
                IndexUpdateForm.ProgressBar1.Maximum = 0
                IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & 0

                ReadLine = String.Empty

                If myFormatLineNo >= 1 Then
                    myFormatLineNo -= 1
                End If
                Call Import_Transaction_CSV()

                ' Only rows whose first field is exactly T are imported; all other rows in the
                ' table are skipped.
                For Each dr As DataRow In TextFileTable.Select("column0='T'")
                    oleb_cmd = New OleDbCommand
                    oleb_cmd.Connection = oconn
                    If txtCheck.Text = "ITEM NAME" Then
                        ' OleDb binds ? placeholders by position, so the parameter name has no
                        ' effect. If txtCheck.Text matches none of the three choices, the command
                        ' has no text, Fill throws, and the import stops in the Catch.
                        oleb_cmd.CommandText = "select code from items WHERE billname=? "
                        oleb_cmd.Parameters.AddWithValue("@a", dr("column5"))
                    ElseIf txtCheck.Text = "ITEM CODE" Then
                        oleb_cmd.CommandText = "select code from items WHERE name=? "
                        oleb_cmd.Parameters.AddWithValue("@a", dr("column3"))
                    ElseIf txtCheck.Text = "ITEM NAME + PACKING" Then
                        oleb_cmd.CommandText = "select code from items WHERE billname=? and packing=?"
                        oleb_cmd.Parameters.AddWithValue("@a", dr("column5"))
                        ' Both parameters share one name. Only the order of adding them matters:
                        ' bill name first, then packing.
                        oleb_cmd.Parameters.AddWithValue("@a", dr("column6"))
                    End If

                    oleda = New OleDbDataAdapter(oleb_cmd)
                    Dim ds As New DataSet
                    oleda.Fill(ds, "items")

                    ' When no item matches, the item is created on the spot from the row's fields
                    ' and its new code is handed to the transaction form.
                    If ds.Tables("items").Rows.Count = 0 Then
                        ShadowForm.Close()
                        ShadowForm.Show()
                        itemeditform.meLoadFrom = Me.Name
                        itemeditform.meLoadAs = "itemadd"
                        ShadowForm.ShadoAlign(itemeditform)
                        itemeditform.txtContinue.Focus()
                        itemeditform.txtCode.Text = dr("column3")
                        itemeditform.txtBarcode.Text = dr("column26") & String.Empty
                        itemeditform.txtItemName.Text = dr("column5")
                        itemeditform.txtPacking.Text = dr("column6") & String.Empty
                        itemeditform.txtSalVat.Text = dr("column12")
                        itemeditform.txtPurVat.Text = dr("column12")

                        ' Appending String.Empty turns DBNull into an empty string, so Val returns
                        ' 0 instead of throwing. With column10 = 1 and column12 = 5, the item is
                        ' Inclusive S/R on sales, Exclusive S/R on purchase, and Taxable on both.
                        If Val(dr("column10") & String.Empty) = 1 Then
                            itemeditform.txtSalInEx.Text = "Inclusive S/R"
                            itemeditform.txtPurInEx.Text = "Exclusive S/R"
                            If Val(dr("column12") & String.Empty) > 0 Then
                                itemeditform.txtSalTax.Text = "Taxable"
                                itemeditform.txtPurTax.Text = "Taxable"
                            Else
                                itemeditform.txtSalTax.Text = "Exempted"
                                itemeditform.txtPurTax.Text = "Exempted"
                            End If
                        ElseIf Val(dr("column10") & String.Empty) = 0 Then
                            itemeditform.txtSalInEx.Text = "Inclusive S/R"
                            itemeditform.txtPurInEx.Text = "Inclusive MRP"
                            If Val(dr("column12") & String.Empty) > 0 Then
                                itemeditform.txtSalTax.Text = "Taxpaid"
                                itemeditform.txtPurTax.Text = "Taxpaid"
                            Else
                                itemeditform.txtSalTax.Text = "Exempted"
                                itemeditform.txtPurTax.Text = "Exempted"
                            End If
                        End If

                        itemeditform.txtMRP.Text = Val(dr("column16"))
                        itemeditform.txtPRate.Text = Val(dr("column14"))
                        itemeditform.txtRateA.Text = Val(dr("column16"))
                        itemeditform.txtRateB.Text = 0
                        itemeditform.txtRateC.Text = 0
                        itemeditform.txtRateD.Text = 0
                        itemeditform.txtRateE.Text = 0
                        itemeditform.txtRateF.Text = 0
                        itemeditform.txtRateG.Text = 0
                        itemeditform.txtRateH.Text = 0
                        itemeditform.txtRateI.Text = 0

                        ' The group named in column7 is passed to CreateGroupCateg, and the code
                        ' it returns is stored as the item's group.
                        itemeditform.myGroupCode = DataTransferAll.CreateGroupCateg(dr("column7"), "GROUP")
                        itemeditform.txtGroup.Text = dr("column7") & String.Empty
                        itemeditform.txtUnit.Text = String.Empty

                        itemeditform.Refresh()

                        ' Cancelling or leaving the box empty returns an empty string, which Val
                        ' turns into a conversion of 0.
                        Dim AA As String = InputBox("Please Type Conversion of " & dr("column5"), "Conversion", "", 10, (Module1.mainheight - 100) / 2)
                        itemeditform.txtConversion.Text = Val(AA & String.Empty)

                        itemeditform.Refresh()
                        ' itemaddd saves the item. Its MyItemCode must be read before the form is
                        ' closed on the next lines.
                        itemeditform.itemaddd()
                        newTranForm(TFindex).MyItemCode = itemeditform.MyItemCode
                        itemeditform.Close()
                        ShadowForm.Close()
                        newTranForm(TFindex).Refresh()
                    Else
                        ' If several items match, the first returned row's code is used.
                        newTranForm(TFindex).MyItemCode = ds.Tables("items").Rows(0)("code")
                    End If

                    ' Marking the batch as new lets the check after SaveItemInDis finish an
                    ' automatic batch entry.
                    newTranForm(TFindex).MyBatch = "new"
                    newTranForm(TFindex).update_itemdetail(False)
                    newTranForm(TFindex).txtItemDetailTax.Text = dr("column12")

                    ' The short codes follow the item form's choices: ES for Exclusive S/R, IM for
                    ' Inclusive MRP, T for Taxable, P for Taxpaid and E for Exempted.
                    If Val(dr("column10") & String.Empty) = 1 Then
                        newTranForm(TFindex).txtItemDetailTaxInEx.Text = "ES"
                        If Val(dr("column12") & String.Empty) > 0 Then
                            newTranForm(TFindex).txtItemDetailTaxType.Text = "T"
                        Else
                            newTranForm(TFindex).txtItemDetailTaxType.Text = "E"
                        End If
                    ElseIf Val(dr("column10") & String.Empty) = 0 Then
                        newTranForm(TFindex).txtItemDetailTaxInEx.Text = "IM"
                        If Val(dr("column12") & String.Empty) > 0 Then
                            newTranForm(TFindex).txtItemDetailTaxType.Text = "P"
                        Else
                            newTranForm(TFindex).txtItemDetailTaxType.Text = "E"
                        End If
                    End If

                    ' Under an M.R.P batch heading the line's MRP (column16) is its batch, made here
                    ' with the line's rate (column14) and tax (column12) when the item has none yet.
                    If setupmodule.Setting.BatchHeading = "M.R.P" Then
                        Call DataTransferAll.CreateBatch(newTranForm(TFindex).MyItemCode, dr("column16"), String.Empty, String.Empty, Val(dr("column16")), Val(dr("column14")), 0, newTranForm(TFindex).txtItemDetailTaxType.Text, Val(dr("column12")))

                        newTranForm(TFindex).txtItemDetailMrp.Text = Val(dr("column16") & String.Empty)
                        newTranForm(TFindex).txtItemBatch.Text = dr("column16")
                        newTranForm(TFindex).myItemBatch = dr("column16")
                    Else
                        newTranForm(TFindex).txtItemDetailMrp.Text = Val(dr("column16") & String.Empty)
                        ' Without an M.R.P batch heading, the batch name comes from column8, while
                        ' the MRP is still taken from column16.
                        newTranForm(TFindex).txtItemBatch.Text = dr("column8")
                        newTranForm(TFindex).myItemBatch = dr("column8")
                    End If
                    newTranForm(TFindex).getBatchAvailable()

                    If setupmodule.Setting.AskExp = "Y" Then
                        ' Mid takes six characters starting at the fourth. For example, a value
                        ' abcdefghij gives defghi, and a shorter value gives whatever is left
                        ' after the third character.
                        newTranForm(TFindex).txtItemExpMonth.Text = Mid(dr("column9"), 4, 6)
                    End If

                    newTranForm(TFindex).txtItemQty.Text = dr("column20")
                    newTranForm(TFindex).txtItemQtyFree.Text = dr("column21")
                    newTranForm(TFindex).txtItemRate.Text = dr("column14")
                    newTranForm(TFindex).txtItemDis1.Text = dr("column22")
                    newTranForm(TFindex).txtItemDis2.Text = 0
                    newTranForm(TFindex).txtVDis1.Text = 0
                    newTranForm(TFindex).txtVDis2.Text = 0
                    ' SaveItemInDis(False) commits the line from the detail boxes set above.
                    ' Quantity, free quantity, rate and first discount come from columns 20, 21,
                    ' 14 and 22.
                    newTranForm(TFindex).SaveItemInDis(False)

                    ' When the batch is still new and batch prompting is on, the batch form is
                    ' saved and closed here so the import can go on without user input.
                    If (newTranForm(TFindex).MyBatch = "new") And (setupmodule.Setting.Askbatch = "Y") Then
                        batchaddform.update_batch()
                        batchaddform.Close()
                        ShadowForm2.Close()
                        newTranForm(TFindex).Enabled = True
                        newTranForm(TFindex).list1_refresh("1")
                        ' The grid cursor moves to the row below the current RowIndex, before
                        ' RowIndex itself is advanced.
                        newTranForm(TFindex).DGV.CurrentCell = newTranForm(TFindex).DGV.Rows(newTranForm(TFindex).RowIndex + 1).Cells("billname")
                        newTranForm(TFindex).DGV.Focus()
                        newTranForm(TFindex).MyBatch = ""
                    End If
                    newTranForm(TFindex).Refresh()
                    ' Advancing RowIndex makes the next imported row land on the next grid line.
                    newTranForm(TFindex).RowIndex += 1
                Next

                MessageBox.Show("The import is complete!")

            Catch ex As Exception
                ' Any failure inside the loop stops the rest of the import, but lines already
                ' saved stay in the transaction form.
                MsgBox(ex.ToString())
                MessageBox.Show("Import Failed, Please Select a Valid file")
            End Try
            ' This close runs after both success and the inner Catch, because that Catch does not
            ' rethrow.
            oconn.Close()
        Catch ex As Exception
            ' This Catch covers failures before the inner Try, such as opening the connection, and
            ' in that case the open connection is not closed.
            MsgBox(ex.ToString)
        End Try

        oledbConn.Close()
    End Sub
End Class
