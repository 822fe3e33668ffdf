' Reads rows from an Excel sheet or a database table and feeds each row into the open transaction
' form as a new item line. A mapping stored in imDet for the chosen format code links each
' variable name in arr to a source column letter. The mapping is applied to each row, and the
' product is looked up in items in the way txtCheck selects. When no match exists, a new items
' record is inserted first. The item code, batch, quantities, rates and discounts then go onto
' transactionmodule.newTranForm(TFindex), and IndexUpdateForm shows progress.
Imports System.Data.OleDb

Partial Public Class ImportFormatListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens coni on the Excel file only when txtFileType is "EXCEL", and always opens conn on the
    ''' application database. conn serves every lookup and insert. The inner Try reports row-level
    ''' failures and still closes conn. The outer Try catches setup failures, such as a workbook
    ''' that cannot be opened or a sheet list with no rows.
    ''' </summary>
    Private Sub Import_Transaction()
        ' Created unopened so that coni.Close at the end is always valid: closing a connection
        ' that was never opened does nothing.
        Dim coni As New OleDb.OleDbConnection
        Dim cmd As OleDbCommand
        Dim sql As String

        Try
            cmd = New OleDb.OleDbCommand
            ' Called before any UI or connection work, and before the row loop reads arr.
            Variable_List_Transaction()

            ' Shows the progress panel with the file path and source, and resets the counter and
            ' bar to zero before any data is read.
            IndexUpdateForm.panelIndex.Visible = True
            IndexUpdateForm.Refresh()
            IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
            IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
            IndexUpdateForm.lblTop.Text = "Importing : TRANSACTION FROM EXCEL" + vbCrLf + "File Name : " + txtPath.Text + vbCrLf + "Data From : " + pathFrom
            mainform.Refresh()
            IndexUpdateForm.lblCentre.Text = "0 %"
            IndexUpdateForm.ProgressBar1.Value = 0
            IndexUpdateForm.Refresh()


            '**********excel connection string
            sql = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + txtPath.Text + ";Extended Properties='Excel 8.0;HDR=Yes;IMEX=2;';"
            Dim dtSheet As DataTable = Nothing
            If txtFileType.Text = "EXCEL" Then
                coni = New OleDb.OleDbConnection(sql)
                coni.Open()
                ' The schema table lists the workbook's sheets; only its first row is used below
                ' to pick the sheet to read.
                dtSheet = coni.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, Nothing)
            End If
            Dim dt1 As New DataTable


            ' conn is the application database; for non-Excel input the source table is also read
            ' through it.
            Dim conn As New OleDbConnection
            conn.ConnectionString = connectionString
            conn.Open()

            Dim sdap As OleDbDataAdapter
            If txtFileType.Text = "EXCEL" Then
                ' Reads the whole first listed sheet; if the workbook lists no sheets, Rows(0)
                ' throws and the outer Catch reports it.
                sql = "SELECT * FROM [" & dtSheet.Rows(0)("TABLE_NAME") & "] "
                sdap = New OleDbDataAdapter(sql, coni)
                dt1 = New DataTable
            Else
                ' For non-Excel input, txtPath.Text is used as a table name in the application
                ' database rather than as a file path.
                sql = "SELECT * FROM [" + txtPath.Text + "] "
                sdap = New OleDbDataAdapter(sql, conn)
                dt1 = New DataTable
            End If


            Try
                sdap.Fill(dt1)
                IndexUpdateForm.ProgressBar1.Maximum = dt1.Rows.Count
                IndexUpdateForm.lblLeft.Text = "Total Records " + vbNewLine + CStr(dt1.Rows.Count)
                Dim k As Integer = 0

                Dim toFLD As String = String.Empty


                ' myFormatLineNo is treated as a 1-based start line and converted in place to a
                ' 0-based row index: 3 becomes 2, so reading starts at dt1.Rows(2), and 0 stays 0.
                ' Because the shared field itself is decremented, it holds the 0-based value after
                ' this call.
                If myFormatLineNo >= 1 Then
                    myFormatLineNo -= 1
                End If

                For i As Integer = CInt(Val(myFormatLineNo)) To dt1.Rows.Count - 1
                    Dim mydr As DataRow
                    mydr = dt1.Rows(i)
                    cmd = New OleDb.OleDbCommand
                    cmd.Connection = conn
                    ' The column mapping for myFormatCode is re-read from imDet for every row.
                    ' Each imDet row pairs a variable name (vari) with a source column letter
                    ' (coln).
                    cmd.CommandText = "select vari,coln from imDet where code=?"
                    cmd.Parameters.AddWithValue("@code", myFormatCode)

                    sdap = New OleDb.OleDbDataAdapter(cmd)
                    Dim dtpp As New DataTable
                    sdap.Fill(dtpp)

                    For Each DR As DataRow In dtpp.Rows
                        ' Asc takes the first character of the letter, and subtracting 65 ("A")
                        ' gives a 0-based column index: "C" is 67 - 65 = 2, the third column.
                        ' Appending String.Empty makes a DBNull cell an empty string, so arr holds
                        ' text for every mapped variable.
                        arr(DR("vari")) = mydr.Item(Asc(DR("coln")) - 65) & String.Empty
                    Next

                    cmd = New OleDb.OleDbCommand
                    cmd.Connection = conn

                    ' txtCheck decides how an existing product is recognised: by bill name, by the
                    ' name column holding the product code, or by bill name plus packing. If
                    ' txtCheck holds any other value, no query text is set.
                    If txtCheck.Text = "ITEM NAME" Then

                        cmd.CommandText = "select code from items WHERE billname=? "
                        cmd.Parameters.AddWithValue("@a", arr("BI_PROD"))

                    ElseIf txtCheck.Text = "ITEM CODE" Then

                        ' "ITEM CODE" compares BI_PRODCODE against the name column, the same
                        ' column the insert below fills from BI_PRODCODE, so imported items can be
                        ' found again this way.
                        cmd.CommandText = "select code from items WHERE name=? "
                        cmd.Parameters.AddWithValue("@a", arr("BI_PRODCODE"))


                    ElseIf txtCheck.Text = "ITEM NAME + PACKING" Then

                        ' OleDb binds ? placeholders by position, so both parameters can share the
                        ' name "@a"; their order must follow billname then packing.
                        cmd.CommandText = "select code from items WHERE billname=? and packing=?"
                        cmd.Parameters.AddWithValue("@a", arr("BI_PROD"))
                        cmd.Parameters.AddWithValue("@a", arr("BI_PACKING"))

                    End If

                    sdap = New OleDb.OleDbDataAdapter(cmd)
                    Dim dts As New DataSet
                    sdap.Fill(dts, "items")

                    ' No matching product, so a new items record is created before the line is
                    ' added; otherwise the existing code is reused in the Else branch.
                    If dts.Tables("items").Rows.Count = 0 Then
                        ' New code is the highest existing code plus one, or 1 for an empty table:
                        ' a top code of 57 gives 58.
                        Dim maxid As Integer = 1
                        sql = "select top 1 code from items ORDER BY CODE DESC"
                        Dim sdap7 As New OleDbDataAdapter(sql, conn)
                        Dim ds7 As New DataSet
                        sdap7.Fill(ds7, "items")
                        If ds7.Tables("items").Rows.Count > 0 Then
                            maxid = ds7.Tables("items").Rows(0)("code") + 1
                        End If

                        cmd = New OleDb.OleDbCommand
                        cmd.Connection = conn
                        ' The value list must hold exactly one ? per column, in the same order as
                        ' the column list, because the parameters added below are bound by
                        ' position, not by name.
                        cmd.CommandText = "INSERT INTO items(code, status, Name, barcode, billname, product, packing, unit,unit2, [Decimal], smscode, minimum, Maximum, pack,rackno, taxl, saltax, salinex, taxc, purtax, purinex, mrp, prate, lprate,ratea,rateb,ratec,rated,ratee,ratef,rateg,rateh,ratei,ceby,cedt,cmby,cmdt,edt,tqty,gcode,gcode2,gcode3,terHed,images,opening,balance,freeope,freebal,o_y,b_y,o_a,o_b,o_c,o_d,b_a,b_b,b_c,b_d,fo_a,fo_b,fo_c,fo_d,fb_a,fb_b,fb_c,fb_d,stq_a,stq_b,stq_c,stq_d,stq_e,stq_f,stq_g,stq_h,stq_i,stq_j,stq_k,stq_l,stq_m,stq_n,stq_o,stf_a,stf_b,stf_c,stf_d,stf_e,stf_f,stf_g,stf_h,stf_i,stf_j,stf_k,stf_l,stf_m,stf_n,stf_o,sto_a,sto_b,sto_c,sto_d,sto_e,sto_f,sto_g,sto_h,sto_i,sto_j,sto_k,sto_l,sto_m,sto_n,sto_o,stof_a,stof_b,stof_c,stof_d,stof_e,stof_f,stof_g,stof_h,stof_i,stof_j,stof_k,stof_l,stof_m,stof_n,stof_o) values(?,?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"

                        cmd.Parameters.AddWithValue("@code", Val(maxid))

                        ' Fixed defaults are used for fields the import format does not carry:
                        ' active status, decimal allowed, taxable, exclusive tax and empty text
                        ' fields.
                        cmd.Parameters.AddWithValue("@status", "Yes")
                        cmd.Parameters.AddWithValue("@Name", arr("BI_PRODCODE"))
                        cmd.Parameters.AddWithValue("@barcode", arr("BI_BARCODE"))
                        cmd.Parameters.AddWithValue("@billname", arr("BI_PROD"))
                        cmd.Parameters.AddWithValue("@product", arr("BI_PROD"))
                        cmd.Parameters.AddWithValue("@packing", arr("BI_PACKING") & String.Empty)
                        cmd.Parameters.AddWithValue("@unit", arr("BI_UNIT1"))

                        cmd.Parameters.AddWithValue("@unit2", "")

                        cmd.Parameters.AddWithValue("@decimal", "Yes")
                        cmd.Parameters.AddWithValue("@smscode", "")
                        cmd.Parameters.AddWithValue("@minimum", 0)
                        cmd.Parameters.AddWithValue("@Maximum", 0)
                        cmd.Parameters.AddWithValue("@pack", arr("BI_CONVERSION"))
                        cmd.Parameters.AddWithValue("@rackno", "")
                        cmd.Parameters.AddWithValue("@taxl", "Taxable")
                        cmd.Parameters.AddWithValue("@saltax", arr("BI_TAX"))
                        cmd.Parameters.AddWithValue("@salinex", "Exclusive S/R")
                        cmd.Parameters.AddWithValue("@taxc", "Taxable")
                        cmd.Parameters.AddWithValue("@purtax", arr("BI_TAX"))
                        cmd.Parameters.AddWithValue("@purinex", "Exclusive S/R")
                        cmd.Parameters.AddWithValue("@mrp", Val(arr("BI_MRP")))
                        cmd.Parameters.AddWithValue("@prate", Val(arr("BI_PURRATE")))
                        cmd.Parameters.AddWithValue("@lprate", 0)
                        cmd.Parameters.AddWithValue("@ratea", Val(arr("BI_RATEA")))
                        cmd.Parameters.AddWithValue("@rateb", Val(arr("BI_RATEB")))
                        cmd.Parameters.AddWithValue("@ratec", Val(arr("BI_RATEC")))
                        cmd.Parameters.AddWithValue("@rated", Val(arr("BI_RATED")))
                        cmd.Parameters.AddWithValue("@ratee", Val(arr("BI_RATEE")))
                        cmd.Parameters.AddWithValue("@ratef", Val(arr("BI_RATEF")))
                        cmd.Parameters.AddWithValue("@rateg", Val(arr("BI_RATEG")))
                        cmd.Parameters.AddWithValue("@rateh", Val(arr("BI_RATEH")))
                        cmd.Parameters.AddWithValue("@ratei", Val(arr("BI_RATEI")))
                        ' Creator name and creation time are stored encrypted; the modified-by and
                        ' modified-date fields are filled with encrypted empty strings.
                        cmd.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
                        cmd.Parameters.AddWithValue("@cedt", EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
                        cmd.Parameters.AddWithValue("@cmby", EncryptDecrypt.EncryptData(""))
                        cmd.Parameters.AddWithValue("@cmdt", EncryptDecrypt.EncryptData(""))

                        ' This second "@cedt" fills the edt column, because position, not name,
                        ' decides the target. Unlike cedt, it is stored as plain "dd-MM-yyyy
                        ' HH:mm:ss" text.
                        cmd.Parameters.AddWithValue("@cedt", Format(Now, "dd-MM-yyyy HH:mm:ss"))
                        cmd.Parameters.AddWithValue("@tqty", 0)

                        ' Company, category and salt values each go through CreateGroupCateg with
                        ' their own kind, and the result is stored as gcode, gcode2 and gcode3.
                        cmd.Parameters.AddWithValue("@gcode", CreateGroupCateg(arr("BI_COMP"), "GROUP"))
                        cmd.Parameters.AddWithValue("@gcode2", CreateGroupCateg(arr("BI_CATEG"), "CATEG"))
                        cmd.Parameters.AddWithValue("@gcode3", CreateGroupCateg(arr("BI_SALT"), "SALT"))
                        cmd.Parameters.AddWithValue("@terHed", "")
                        cmd.Parameters.AddWithValue("@images", "")

                        'multiunit or single unit
                        If Setting.MultiUnitBill = "Y" Then
                            cmd.Parameters.AddWithValue("@opening", CDbl(arr("BI_OPENING")) * CDbl(arr("BI_CONVERSION")))
                            cmd.Parameters.AddWithValue("@balance", CDbl(arr("BI_OPENING")) * CDbl(arr("BI_CONVERSION")))
                        Else
                            cmd.Parameters.AddWithValue("@opening", arr("BI_OPENING"))
                            cmd.Parameters.AddWithValue("@balance", arr("BI_OPENING"))
                        End If

                        ' The remaining opening, balance, free and stock breakdown columns all
                        ' start at zero for a new item.
                        cmd.Parameters.AddWithValue("@freeope", 0)
                        cmd.Parameters.AddWithValue("@freebal", 0)
                        cmd.Parameters.AddWithValue("@o_y", 0)
                        cmd.Parameters.AddWithValue("@b_y", 0)

                        cmd.Parameters.AddWithValue("@o_a", 0)
                        cmd.Parameters.AddWithValue("@o_b", 0)
                        cmd.Parameters.AddWithValue("@o_c", 0)
                        cmd.Parameters.AddWithValue("@o_d", 0)
                        cmd.Parameters.AddWithValue("@b_a", 0)
                        cmd.Parameters.AddWithValue("@b_b", 0)
                        cmd.Parameters.AddWithValue("@b_c", 0)
                        cmd.Parameters.AddWithValue("@b_d", 0)
                        cmd.Parameters.AddWithValue("@fo_a", 0)
                        cmd.Parameters.AddWithValue("@fo_b", 0)
                        cmd.Parameters.AddWithValue("@fo_c", 0)
                        cmd.Parameters.AddWithValue("@fo_d", 0)
                        cmd.Parameters.AddWithValue("@fb_a", 0)
                        cmd.Parameters.AddWithValue("@fb_b", 0)
                        cmd.Parameters.AddWithValue("@fb_c", 0)
                        cmd.Parameters.AddWithValue("@fb_d", 0)
                        cmd.Parameters.AddWithValue("@stq_a", 0)
                        cmd.Parameters.AddWithValue("@stq_b", 0)
                        cmd.Parameters.AddWithValue("@stq_c", 0)
                        cmd.Parameters.AddWithValue("@stq_d", 0)
                        cmd.Parameters.AddWithValue("@stq_e", 0)
                        cmd.Parameters.AddWithValue("@stq_f", 0)
                        cmd.Parameters.AddWithValue("@stq_g", 0)
                        cmd.Parameters.AddWithValue("@stq_h", 0)
                        cmd.Parameters.AddWithValue("@stq_i", 0)
                        cmd.Parameters.AddWithValue("@stq_j", 0)
                        cmd.Parameters.AddWithValue("@stq_k", 0)
                        cmd.Parameters.AddWithValue("@stq_l", 0)
                        cmd.Parameters.AddWithValue("@stq_m", 0)
                        cmd.Parameters.AddWithValue("@stq_n", 0)
                        cmd.Parameters.AddWithValue("@stq_o", 0)
                        cmd.Parameters.AddWithValue("@stf_a", 0)
                        cmd.Parameters.AddWithValue("@stf_b", 0)
                        cmd.Parameters.AddWithValue("@stf_c", 0)
                        cmd.Parameters.AddWithValue("@stf_d", 0)
                        cmd.Parameters.AddWithValue("@stf_e", 0)
                        cmd.Parameters.AddWithValue("@stf_f", 0)
                        cmd.Parameters.AddWithValue("@stf_g", 0)
                        cmd.Parameters.AddWithValue("@stf_h", 0)
                        cmd.Parameters.AddWithValue("@stf_i", 0)
                        cmd.Parameters.AddWithValue("@stf_j", 0)
                        cmd.Parameters.AddWithValue("@stf_k", 0)
                        cmd.Parameters.AddWithValue("@stf_l", 0)
                        cmd.Parameters.AddWithValue("@stf_m", 0)
                        cmd.Parameters.AddWithValue("@stf_n", 0)
                        cmd.Parameters.AddWithValue("@stf_o", 0)
                        cmd.Parameters.AddWithValue("@sto_a", 0)
                        cmd.Parameters.AddWithValue("@sto_b", 0)
                        cmd.Parameters.AddWithValue("@sto_c", 0)
                        cmd.Parameters.AddWithValue("@sto_d", 0)
                        cmd.Parameters.AddWithValue("@sto_e", 0)
                        cmd.Parameters.AddWithValue("@sto_f", 0)
                        cmd.Parameters.AddWithValue("@sto_g", 0)
                        cmd.Parameters.AddWithValue("@sto_h", 0)
                        cmd.Parameters.AddWithValue("@sto_i", 0)
                        cmd.Parameters.AddWithValue("@sto_j", 0)
                        cmd.Parameters.AddWithValue("@sto_k", 0)
                        cmd.Parameters.AddWithValue("@sto_l", 0)
                        cmd.Parameters.AddWithValue("@sto_m", 0)
                        cmd.Parameters.AddWithValue("@sto_n", 0)
                        cmd.Parameters.AddWithValue("@sto_o", 0)
                        cmd.Parameters.AddWithValue("@stof_a", 0)
                        cmd.Parameters.AddWithValue("@stof_b", 0)
                        cmd.Parameters.AddWithValue("@stof_c", 0)
                        cmd.Parameters.AddWithValue("@stof_d", 0)

                        cmd.Parameters.AddWithValue("@stof_e", 0)
                        cmd.Parameters.AddWithValue("@stof_f", 0)
                        cmd.Parameters.AddWithValue("@stof_g", 0)
                        cmd.Parameters.AddWithValue("@stof_h", 0)
                        cmd.Parameters.AddWithValue("@stof_i", 0)
                        cmd.Parameters.AddWithValue("@stof_j", 0)
                        cmd.Parameters.AddWithValue("@stof_k", 0)
                        cmd.Parameters.AddWithValue("@stof_l", 0)
                        cmd.Parameters.AddWithValue("@stof_m", 0)
                        cmd.Parameters.AddWithValue("@stof_n", 0)
                        cmd.Parameters.AddWithValue("@stof_o", 0)
                        cmd.ExecuteNonQuery()

                        ' Code and batch are set on the transaction form before update_itemdetail
                        ' runs, so that call works with the item just created.
                        transactionmodule.newTranForm(TFindex).MyItemCode = CInt(maxid)
                        If Setting.Askbatch = "Y" Then
                            transactionmodule.newTranForm(TFindex).MyBatch = "old"

                            ' When the batch column is headed M.R.P, the batch is shown as a
                            ' number with Setting.Deci decimals: with Deci = 2, "12.5" becomes
                            ' "12.50". Otherwise the raw text is used.
                            If Setting.BatchHeading = "M.R.P" Then
                                transactionmodule.newTranForm(TFindex).myItemBatch = Format(Val(arr("BI_BATCH")), "0." & New String("0", CInt(Setting.Deci)))
                                transactionmodule.newTranForm(TFindex).txtItemBatch.Text = Format(Val(arr("BI_BATCH")), "0." & New String("0", CInt(Setting.Deci)))
                            Else
                                transactionmodule.newTranForm(TFindex).myItemBatch = arr("BI_BATCH")
                                transactionmodule.newTranForm(TFindex).txtItemBatch.Text = arr("BI_BATCH")
                            End If
                        End If

                        ' Quantity, free quantity, rate and the four discount fields from the row
                        ' are written after update_itemdetail. SaveItemInDis then commits the
                        ' line, and RowIndex moves to the next grid row.
                        transactionmodule.newTranForm(TFindex).update_itemdetail(False)

                        transactionmodule.newTranForm(TFindex).txtItemQty.Text = arr("BI_QTY")
                        transactionmodule.newTranForm(TFindex).txtItemQtyFree.Text = arr("BI_FQTY")
                        transactionmodule.newTranForm(TFindex).txtItemRate.Text = arr("BI_RATE")
                        transactionmodule.newTranForm(TFindex).txtItemDis1.Text = arr("BI_DISP1")
                        transactionmodule.newTranForm(TFindex).txtItemDis2.Text = arr("BI_DISP2")
                        transactionmodule.newTranForm(TFindex).txtVDis1.Text = arr("BI_VDIS1")
                        transactionmodule.newTranForm(TFindex).txtVDis2.Text = arr("BI_VDIS2")
                        transactionmodule.newTranForm(TFindex).SaveItemInDis(False)

                        transactionmodule.newTranForm(TFindex).Refresh()
                        transactionmodule.newTranForm(TFindex).RowIndex += 1

                    Else
                        ' Existing item: its code is taken from the first matching row, even if
                        ' the lookup returned several.
                        transactionmodule.newTranForm(TFindex).MyItemCode = CDbl(dts.Tables("items").Rows(0)("code"))
                        If Setting.Askbatch = "Y" Then
                            transactionmodule.newTranForm(TFindex).MyBatch = "old"

                            If Setting.BatchHeading = "M.R.P" Then
                                transactionmodule.newTranForm(TFindex).myItemBatch = Format(Val(arr("BI_BATCH")), "0." & New String("0", CInt(Setting.Deci)))
                                transactionmodule.newTranForm(TFindex).txtItemBatch.Text = Format(Val(arr("BI_BATCH")), "0." & New String("0", CInt(Setting.Deci)))
                            Else
                                transactionmodule.newTranForm(TFindex).myItemBatch = arr("BI_BATCH")
                                transactionmodule.newTranForm(TFindex).txtItemBatch.Text = arr("BI_BATCH")
                            End If


                            'For Barcode
                            If Setting.Barcode = "B" AndAlso Trim(arr("BI_BARCODE") & String.Empty).Length > 0 Then
                                transactionmodule.newTranForm(TFindex).txtItemCode.Text = arr("BI_BARCODE") & String.Empty
                                transactionmodule.newTranForm(TFindex).getCodeItemDetail(0)

                            End If

                        End If


                        ' The same order as for a new item: details, then the row's quantity, rate
                        ' and discount values, then SaveItemInDis and the row advance.
                        transactionmodule.newTranForm(TFindex).update_itemdetail(False)

                        transactionmodule.newTranForm(TFindex).txtItemQty.Text = arr("BI_QTY")
                        transactionmodule.newTranForm(TFindex).txtItemQtyFree.Text = arr("BI_FQTY")
                        transactionmodule.newTranForm(TFindex).txtItemRate.Text = arr("BI_RATE")
                        transactionmodule.newTranForm(TFindex).txtItemDis1.Text = arr("BI_DISP1")
                        transactionmodule.newTranForm(TFindex).txtItemDis2.Text = arr("BI_DISP2")
                        transactionmodule.newTranForm(TFindex).txtVDis1.Text = arr("BI_VDIS1")
                        transactionmodule.newTranForm(TFindex).txtVDis2.Text = arr("BI_VDIS2")
                        transactionmodule.newTranForm(TFindex).SaveItemInDis(False)

                        If Setting.Askbatch = "Y" Then
                        End If

                        transactionmodule.newTranForm(TFindex).Refresh()
                        transactionmodule.newTranForm(TFindex).RowIndex += 1
                    End If

                    ' k counts rows handled in this run and drives the bar, the percentage (3 of
                    ' 12 gives 25 %) and the "Records Update" counter.
                    k = k + 1

                    IndexUpdateForm.ProgressBar1.Value = k
                    IndexUpdateForm.lblCentre.Text = CStr(Math.Round((k / IndexUpdateForm.ProgressBar1.Maximum) * 100, 0)) + " %"
                    IndexUpdateForm.lblRight.Text = "Records Update" + vbNewLine + CStr(k)
                    IndexUpdateForm.Refresh()

                Next
                ' Reached only when every row from the start index was processed without an
                ' exception.
                MessageBox.Show("The import is complete!")
            Catch ex As Exception
                'this error will come when file is different of EXCEL
                MsgBox(ex.ToString)
                ' Any failure inside the row loop stops the import at that row. Lines already
                ' saved on the transaction form stay there, and the exception text is shown before
                ' this message.
                MessageBox.Show("Import Failed, Please Select a Valid file")
            End Try
            ' Runs after both success and row-level failure. It is skipped only when the outer
            ' Catch handles an error raised before the inner Try.
            conn.Close()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        ' Closes the Excel connection on every path, including non-Excel input, where coni is the
        ' unopened connection created at the start.
        coni.Close()

    End Sub

End Class
