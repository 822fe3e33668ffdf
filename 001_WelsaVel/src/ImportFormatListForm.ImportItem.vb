' Imports item records from the first sheet of an Excel file, or from a table in the company
' database, into the items table, following a saved import format. Each source row is mapped
' through the imDet rows for myFormatCode, which pair a key in the shared arr dictionary with a
' column letter. The chosen match key (item name, item code, or name plus packing) is looked up in
' items, and a new item is inserted only when it is absent. IndexUpdateForm shows progress
' throughout. Keys such as BI_PROD must already exist in arr before a row is mapped, because
' reading a missing key from a Dictionary throws.
Imports System.Security.Cryptography
Imports MaterialSkin
Imports MaterialSkin.Controls
Imports System.Data.OleDb
Imports System.IO
Partial Public Class ImportFormatListForm
    Inherits System.Windows.Forms.Form

    Private Sub Import_Item()
        ' Created empty up front so the Close at the end has an object to act on even when no
        ' Excel connection is opened; closing an unopened connection does nothing.
        Dim MyConn As OleDbConnection = New OleDbConnection
        Dim MyComm As OleDbCommand
        Try
            MyComm = New OleDbCommand
            ' Called before anything reads arr, so that the lookups by key further down find their
            ' entries.
            Variable_List_Item()

            ' Prepares the progress panel: header text naming the file and source, the percentage
            ' reset to 0 % and the bar reset to 0 before any rows are read.
            IndexUpdateForm.panelIndex.Visible = True
            IndexUpdateForm.Refresh()
            IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
            IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
            IndexUpdateForm.lblTop.Text = "Importing : ITEM FROM EXCEL" & vbCrLf & _
                                                "File Name : " & txtPath.Text & vbCrLf & _
                                                "Data From : " & DataTransferAll.pathFrom
            mainform.Refresh()
            IndexUpdateForm.lblCentre.Text = "0 %"
            IndexUpdateForm.ProgressBar1.Value = 0
            IndexUpdateForm.Refresh()

            Dim MyDataAdapter As OleDbDataAdapter
            Dim cmdString As String
            Dim dtSheet As DataTable = Nothing
            If txtFileType.Text = "EXCEL" Then
                ' Jet 4.0 OLE DB provider with Excel extended properties, so the workbook is
                ' queried like a database and each sheet appears as a table.
                cmdString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & txtPath.Text & ";Extended Properties=Excel 3.0;"
                MyConn = New OleDbConnection(cmdString)
                MyConn.Open()


                ' The schema table lists the workbook's sheets; only its first row is used below
                ' to pick the sheet to read.
                dtSheet = MyConn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, Nothing)
            End If
            'Connection with Form Table
            Dim MyDataTable As DataTable = New DataTable
            ' Second connection to the company database; it serves the imDet and items queries in
            ' every branch and, for non-Excel imports, is also the source of the data.
            Dim MyCon As OleDbConnection = New OleDbConnection()
            MyCon.ConnectionString = CompanyModule.connectionString
            MyCon.Open()

            If txtFileType.Text = "EXCEL" Then
                ' Reads the whole of the first sheet listed in the schema table, whatever its
                ' name.
                cmdString = "SELECT * FROM [" & dtSheet.Rows(0)("TABLE_NAME") & "] "
                MyDataAdapter = New OleDbDataAdapter(cmdString, MyConn)
                MyDataTable = New DataTable
            Else
                ' For a non-Excel import, txtPath holds a table name in the company database
                ' rather than a file path.
                cmdString = "SELECT * FROM [" & txtPath.Text & "] "
                MyDataAdapter = New OleDbDataAdapter(cmdString, MyCon)
                MyDataTable = New DataTable
            End If

            ' Any failure inside the row loop lands in the inner Catch, which stops the remaining
            ' rows; items already inserted stay in the table.
            Try
                MyDataAdapter.Fill(MyDataTable)
                ' The bar maximum is the total row count, so RowCount can never push Value past
                ' Maximum.
                IndexUpdateForm.ProgressBar1.Maximum = MyDataTable.Rows.Count
                IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & MyDataTable.Rows.Count

                Dim RowCount As Integer = 0
                Dim txtGroup As String = String.Empty

                ' Lowers a 1-based start line to a 0-based row index, e.g. 3 becomes 2 so the loop
                ' begins at Rows(2). Values of 1 or less are kept unchanged. The shared field
                ' itself is changed, so the lowered value remains after this call.
                If myFormatLineNo > 1 Then
                    myFormatLineNo -= 1
                End If

                For SN As Integer = CInt(Val(myFormatLineNo)) To MyDataTable.Rows.Count - 1
                    Dim row4 As DataRow = MyDataTable.Rows(SN)

                    MyComm = New OleDbCommand
                    MyComm.Connection = MyCon
                    ' Fetches the mapping for the current format: each row pairs an arr key (vari)
                    ' with a spreadsheet column letter (coln).
                    MyComm.CommandText = "select vari,coln from imDet where code=?"
                    MyComm.Parameters.AddWithValue("@code", myFormatCode)
                    Dim myImDetDa As OleDbDataAdapter = New OleDbDataAdapter(MyComm)
                    Dim myImDetDt As New DataTable
                    myImDetDa.Fill(myImDetDt)

                    For Each row5 As DataRow In myImDetDt.Rows
                        ' Asc of the column letter minus 65 gives a zero-based column index, e.g.
                        ' "A" gives 0 and "D" gives 3; only the first character is used.
                        ' Concatenating String.Empty turns a DBNull cell into an empty string.
                        ' Keys not in the mapping keep whatever value arr already held.
                        arr(row5("vari")) = row4(Asc(row5("coln")) - 65) & String.Empty
                    Next

                    ' And binds tighter than Or, so each pair tests one mode: the key for the
                    ' active txtCheck mode differs from the previous row's key. Consecutive rows
                    ' with the same key skip the lookup, e.g. rows SOAP, SOAP, OIL look up only
                    ' SOAP once and OIL once.
                    If txtGroup <> arr("BI_PROD") And txtCheck.Text = "ITEM NAME" Or txtGroup <> arr("BI_PRODCODE") And txtCheck.Text = "ITEM CODE" Or txtGroup <> (arr("BI_PROD") + " " + arr("BI_PACKING")) And txtCheck.Text = "ITEM NAME + PACKING" Then
                        MyComm = New OleDbCommand
                        MyComm.Connection = MyCon
                        ' Chooses the lookup column by match mode: billname for item name, name
                        ' for item code, and billname plus packing for the combined mode.
                        If txtCheck.Text = "ITEM NAME" Then
                            MyComm.CommandText = "select code from items WHERE billname=? "
                            MyComm.Parameters.AddWithValue("@a", arr("BI_PROD"))
                        ElseIf txtCheck.Text = "ITEM CODE" Then
                            MyComm.CommandText = "select code from items WHERE name=? "
                            MyComm.Parameters.AddWithValue("@a", arr("BI_PRODCODE"))
                        ElseIf txtCheck.Text = "ITEM NAME + PACKING" Then
                            MyComm.CommandText = "select code from items WHERE billname=? and packing=?"
                            MyComm.Parameters.AddWithValue("@a", arr("BI_PROD"))
                            ' OLE DB binds ? placeholders by position, not by name, so this second
                            ' "@a" supplies the packing value.
                            MyComm.Parameters.AddWithValue("@a", arr("BI_PACKING"))
                        End If

                        MyDataAdapter = New OleDbDataAdapter(MyComm)
                        Dim MyDataSet As New DataSet
                        MyDataAdapter.Fill(MyDataSet, "items")

                        ' No existing item matched the key, so a new one is inserted.
                        If MyDataSet.Tables("items").Rows.Count = 0 Then
                            ' New code is the highest existing code plus one, e.g. a top code of
                            ' 57 yields 58; with an empty items table it stays 1.
                            Dim maxCode As Integer = 1
                            cmdString = "select top 1 code from items ORDER BY CODE DESC"
                            MyDataAdapter = New OleDbDataAdapter(cmdString, MyCon)
                            Dim dsx As New DataSet
                            MyDataAdapter.Fill(dsx, "items")
                            If dsx.Tables("items").Rows.Count > 0 Then
                                maxCode = dsx.Tables("items").Rows(0)("code") + 1
                            End If
                            MyComm = New OleDbCommand
                            MyComm.Connection = MyCon
                            ' Parameters below must be added in exactly the order of this column
                            ' list, since each ? takes the parameter in the same position.
                            MyComm.CommandText = "INSERT INTO items(code, status, Name, barcode, billname, product, packing, unit,unit2, [Decimal], smscode, minimum, Maximum, pack,rackno, taxl, saltax, salinex, taxc, purtax, purinex,gsttype,sgst,cgst,igst,sgstinex,pgstinex,itemtype, mrp, prate, lprate,ratea,rateb,ratec,rated,ratee,ratef,rateg,rateh,ratei,ceby,cedt,cmby,cmdt,edt,tqty,gcode,gcode2,gcode3,hsn,terHed,images,opening,balance,freeope,freebal,o_y,b_y,o_a,o_b,o_c,o_d,b_a,b_b,b_c,b_d,fo_a,fo_b,fo_c,fo_d,fb_a,fb_b,fb_c,fb_d,stq_a,stq_b,stq_c,stq_d,stq_e,stq_f,stq_g,stq_h,stq_i,stq_j,stq_k,stq_l,stq_m,stq_n,stq_o,stf_a,stf_b,stf_c,stf_d,stf_e,stf_f,stf_g,stf_h,stf_i,stf_j,stf_k,stf_l,stf_m,stf_n,stf_o,sto_a,sto_b,sto_c,sto_d,sto_e,sto_f,sto_g,sto_h,sto_i,sto_j,sto_k,sto_l,sto_m,sto_n,sto_o,stof_a,stof_b,stof_c,stof_d,stof_e,stof_f,stof_g,stof_h,stof_i,stof_j,stof_k,stof_l,stof_m,stof_n,stof_o) values(?,?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                            MyComm.Parameters.AddWithValue("@code", Val(maxCode))
                            MyComm.Parameters.AddWithValue("@status", "Yes")
                            ' Name receives the item code value, while billname and product both
                            ' receive the item name.
                            MyComm.Parameters.AddWithValue("@Name", arr("BI_PRODCODE"))
                            MyComm.Parameters.AddWithValue("@barcode", arr("BI_BARCODE"))
                            MyComm.Parameters.AddWithValue("@billname", arr("BI_PROD"))
                            MyComm.Parameters.AddWithValue("@product", arr("BI_PROD"))
                            MyComm.Parameters.AddWithValue("@packing", arr("BI_PACKING") & String.Empty)
                            MyComm.Parameters.AddWithValue("@unit", arr("BI_UNIT1"))
                            MyComm.Parameters.AddWithValue("@unit2", "")
                            MyComm.Parameters.AddWithValue("@decimal", "Yes")
                            MyComm.Parameters.AddWithValue("@smscode", "")
                            MyComm.Parameters.AddWithValue("@minimum", arr("BI_MINIMUM"))
                            MyComm.Parameters.AddWithValue("@Maximum", 0)
                            MyComm.Parameters.AddWithValue("@pack", arr("BI_CONVERSION"))
                            MyComm.Parameters.AddWithValue("@rackno", "")
                            MyComm.Parameters.AddWithValue("@taxl", "Taxable")
                            MyComm.Parameters.AddWithValue("@saltax", arr("BI_TAX"))
                            ' Only the setting "ES" stores sales rates as exclusive; any other
                            ' value stores them as inclusive. Purchase and GST rates are always
                            ' stored as exclusive.
                            If setupmodule.Setting.SalInEx = "ES" Then
                                MyComm.Parameters.AddWithValue("@salinex", "Exclusive S/R")
                            Else
                                MyComm.Parameters.AddWithValue("@salinex", "Inclusive S/R")
                            End If

                            MyComm.Parameters.AddWithValue("@taxc", "Taxable")
                            MyComm.Parameters.AddWithValue("@purtax", arr("BI_TAX"))
                            MyComm.Parameters.AddWithValue("@purinex", "Exclusive S/R")

                            MyComm.Parameters.AddWithValue("@gsttype", "Taxable")
                            ' The tax rate is split evenly into SGST and CGST, with IGST holding
                            ' the full rate, e.g. BI_TAX 18 gives 9, 9 and 18. Val returns 0 for
                            ' non-numeric text.
                            MyComm.Parameters.AddWithValue("@sgst", Val(arr("BI_TAX")) / 2)
                            MyComm.Parameters.AddWithValue("@cgst", Val(arr("BI_TAX")) / 2)
                            MyComm.Parameters.AddWithValue("@igst", Val(arr("BI_TAX")))
                            MyComm.Parameters.AddWithValue("@sgstinex", "Exclusive S/R")
                            MyComm.Parameters.AddWithValue("@pgstinex", "Exclusive S/R")
                            MyComm.Parameters.AddWithValue("@itemtype", "Goods")

                            MyComm.Parameters.AddWithValue("@mrp", Val(arr("BI_MRP")))
                            MyComm.Parameters.AddWithValue("@prate", Val(arr("BI_PURRATE")))
                            MyComm.Parameters.AddWithValue("@lprate", 0)
                            MyComm.Parameters.AddWithValue("@ratea", Val(arr("BI_RATEA")))
                            MyComm.Parameters.AddWithValue("@rateb", Val(arr("BI_RATEB")))
                            MyComm.Parameters.AddWithValue("@ratec", Val(arr("BI_RATEC")))
                            MyComm.Parameters.AddWithValue("@rated", Val(arr("BI_RATED")))
                            MyComm.Parameters.AddWithValue("@ratee", Val(arr("BI_RATEE")))
                            MyComm.Parameters.AddWithValue("@ratef", Val(arr("BI_RATEF")))
                            MyComm.Parameters.AddWithValue("@rateg", Val(arr("BI_RATEG")))
                            MyComm.Parameters.AddWithValue("@rateh", Val(arr("BI_RATEH")))
                            MyComm.Parameters.AddWithValue("@ratei", Val(arr("BI_RATEI")))

                            ' The creating user and creation time are stored encrypted; the
                            ' modifier fields get an encrypted empty string.
                            MyComm.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
                            MyComm.Parameters.AddWithValue("@cedt", EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
                            MyComm.Parameters.AddWithValue("@cmby", EncryptDecrypt.EncryptData(""))
                            MyComm.Parameters.AddWithValue("@cmdt", EncryptDecrypt.EncryptData(""))
                            ' This second "@cedt" binds by position to the edt column: a DateTime
                            ' value when DataFrom is "server", otherwise the same dd-MM-yyyy
                            ' HH:mm:ss text as above, unencrypted.
                            If DataFrom = "server" Then
                                MyComm.Parameters.AddWithValue("@cedt", Now)
                            Else
                                MyComm.Parameters.AddWithValue("@cedt", Format(Now, "dd-MM-yyyy HH:mm:ss"))
                            End If
                            MyComm.Parameters.AddWithValue("@tqty", 0)
                            ' Values returned by DataTransferAll.CreateGroupCateg for the company,
                            ' category and salt text fill gcode, gcode2 and gcode3.
                            MyComm.Parameters.AddWithValue("@gcode", DataTransferAll.CreateGroupCateg(arr("BI_COMP"), "GROUP"))
                            MyComm.Parameters.AddWithValue("@gcode2", DataTransferAll.CreateGroupCateg(arr("BI_CATEG"), "CATEG"))
                            MyComm.Parameters.AddWithValue("@gcode3", DataTransferAll.CreateGroupCateg(arr("BI_SALT"), "SALT"))
                            ' The HSN/SAC text and the numeric tax rate go to
                            ' DataTransferAll.CreateHsnSacCode, whose result is stored in the hsn
                            ' column.
                            MyComm.Parameters.AddWithValue("@hsn", DataTransferAll.CreateHsnSacCode(arr("BI_HSNSAC"), "", Val(arr("BI_TAX"))))
                            MyComm.Parameters.AddWithValue("@terHed", "")
                            MyComm.Parameters.AddWithValue("@images", "")
                            ' With multi-unit billing on, opening and balance are stored in the
                            ' smaller unit, e.g. opening 5 with conversion 12 gives 60. CDbl
                            ' throws on non-numeric text, which ends the import through the inner
                            ' Catch.
                            If setupmodule.Setting.MultiUnitBill = "Y" Then
                                MyComm.Parameters.AddWithValue("@opening", CDbl(arr("BI_OPENING")) * CDbl(arr("BI_CONVERSION")))
                                MyComm.Parameters.AddWithValue("@balance", CDbl(arr("BI_OPENING")) * CDbl(arr("BI_CONVERSION")))
                            Else
                                MyComm.Parameters.AddWithValue("@opening", arr("BI_OPENING"))
                                MyComm.Parameters.AddWithValue("@balance", arr("BI_OPENING"))
                            End If
                            ' All free-quantity and per-column stock and opening breakdowns start
                            ' at zero for a new item.
                            MyComm.Parameters.AddWithValue("@freeope", 0)
                            MyComm.Parameters.AddWithValue("@freebal", 0)
                            MyComm.Parameters.AddWithValue("@o_y", 0)
                            MyComm.Parameters.AddWithValue("@b_y", 0)
                            MyComm.Parameters.AddWithValue("@o_a", 0)
                            MyComm.Parameters.AddWithValue("@o_b", 0)
                            MyComm.Parameters.AddWithValue("@o_c", 0)
                            MyComm.Parameters.AddWithValue("@o_d", 0)

                            MyComm.Parameters.AddWithValue("@b_a", 0)
                            MyComm.Parameters.AddWithValue("@b_b", 0)
                            MyComm.Parameters.AddWithValue("@b_c", 0)
                            MyComm.Parameters.AddWithValue("@b_d", 0)

                            MyComm.Parameters.AddWithValue("@fo_a", 0)
                            MyComm.Parameters.AddWithValue("@fo_b", 0)
                            MyComm.Parameters.AddWithValue("@fo_c", 0)
                            MyComm.Parameters.AddWithValue("@fo_d", 0)
                            MyComm.Parameters.AddWithValue("@fb_a", 0)
                            MyComm.Parameters.AddWithValue("@fb_b", 0)
                            MyComm.Parameters.AddWithValue("@fb_c", 0)
                            MyComm.Parameters.AddWithValue("@fb_d", 0)

                            MyComm.Parameters.AddWithValue("@stq_a", 0)
                            MyComm.Parameters.AddWithValue("@stq_b", 0)
                            MyComm.Parameters.AddWithValue("@stq_c", 0)
                            MyComm.Parameters.AddWithValue("@stq_d", 0)
                            MyComm.Parameters.AddWithValue("@stq_e", 0)
                            MyComm.Parameters.AddWithValue("@stq_f", 0)
                            MyComm.Parameters.AddWithValue("@stq_g", 0)
                            MyComm.Parameters.AddWithValue("@stq_h", 0)
                            MyComm.Parameters.AddWithValue("@stq_i", 0)
                            MyComm.Parameters.AddWithValue("@stq_j", 0)
                            MyComm.Parameters.AddWithValue("@stq_k", 0)
                            MyComm.Parameters.AddWithValue("@stq_l", 0)
                            MyComm.Parameters.AddWithValue("@stq_m", 0)
                            MyComm.Parameters.AddWithValue("@stq_n", 0)
                            MyComm.Parameters.AddWithValue("@stq_o", 0)

                            MyComm.Parameters.AddWithValue("@stf_a", 0)
                            MyComm.Parameters.AddWithValue("@stf_b", 0)
                            MyComm.Parameters.AddWithValue("@stf_c", 0)
                            MyComm.Parameters.AddWithValue("@stf_d", 0)
                            MyComm.Parameters.AddWithValue("@stf_e", 0)
                            MyComm.Parameters.AddWithValue("@stf_f", 0)
                            MyComm.Parameters.AddWithValue("@stf_g", 0)
                            MyComm.Parameters.AddWithValue("@stf_h", 0)
                            MyComm.Parameters.AddWithValue("@stf_i", 0)
                            MyComm.Parameters.AddWithValue("@stf_j", 0)
                            MyComm.Parameters.AddWithValue("@stf_k", 0)
                            MyComm.Parameters.AddWithValue("@stf_l", 0)
                            MyComm.Parameters.AddWithValue("@stf_m", 0)
                            MyComm.Parameters.AddWithValue("@stf_n", 0)
                            MyComm.Parameters.AddWithValue("@stf_o", 0)

                            MyComm.Parameters.AddWithValue("@sto_a", 0)
                            MyComm.Parameters.AddWithValue("@sto_b", 0)
                            MyComm.Parameters.AddWithValue("@sto_c", 0)
                            MyComm.Parameters.AddWithValue("@sto_d", 0)
                            MyComm.Parameters.AddWithValue("@sto_e", 0)
                            MyComm.Parameters.AddWithValue("@sto_f", 0)
                            MyComm.Parameters.AddWithValue("@sto_g", 0)
                            MyComm.Parameters.AddWithValue("@sto_h", 0)
                            MyComm.Parameters.AddWithValue("@sto_i", 0)
                            MyComm.Parameters.AddWithValue("@sto_j", 0)
                            MyComm.Parameters.AddWithValue("@sto_k", 0)
                            MyComm.Parameters.AddWithValue("@sto_l", 0)
                            MyComm.Parameters.AddWithValue("@sto_m", 0)
                            MyComm.Parameters.AddWithValue("@sto_n", 0)
                            MyComm.Parameters.AddWithValue("@sto_o", 0)

                            MyComm.Parameters.AddWithValue("@stof_a", 0)
                            MyComm.Parameters.AddWithValue("@stof_b", 0)
                            MyComm.Parameters.AddWithValue("@stof_c", 0)
                            MyComm.Parameters.AddWithValue("@stof_d", 0)
                            MyComm.Parameters.AddWithValue("@stof_e", 0)
                            MyComm.Parameters.AddWithValue("@stof_f", 0)
                            MyComm.Parameters.AddWithValue("@stof_g", 0)
                            MyComm.Parameters.AddWithValue("@stof_h", 0)
                            MyComm.Parameters.AddWithValue("@stof_i", 0)
                            MyComm.Parameters.AddWithValue("@stof_j", 0)
                            MyComm.Parameters.AddWithValue("@stof_k", 0)
                            MyComm.Parameters.AddWithValue("@stof_l", 0)
                            MyComm.Parameters.AddWithValue("@stof_m", 0)
                            MyComm.Parameters.AddWithValue("@stof_n", 0)
                            MyComm.Parameters.AddWithValue("@stof_o", 0)

                            ' Executes one insert per new item; there is no transaction, so each
                            ' row is committed on its own.
                            MyComm.ExecuteNonQuery()
                        End If
                    End If
                    ' Remembers this row's key whether or not a lookup ran, so the next row
                    ' compares against it in the test above.
                    If txtCheck.Text = "ITEM NAME" Then
                        txtGroup = arr("BI_PROD")
                    ElseIf txtCheck.Text = "ITEM CODE" Then
                        txtGroup = arr("BI_PRODCODE")
                    ElseIf txtCheck.Text = "ITEM NAME + PACKING" Then
                        txtGroup = arr("BI_PROD") + " " + arr("BI_PACKING")
                    End If
                    RowCount += 1
                    IndexUpdateForm.ProgressBar1.Value = RowCount
                    ' Percentage of the bar maximum, rounded, e.g. 50 of 200 rows gives 25 %.
                    IndexUpdateForm.lblCentre.Text = Math.Round((RowCount / IndexUpdateForm.ProgressBar1.Maximum * 100), 0) & " %"
                    IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & RowCount
                    IndexUpdateForm.Refresh()
                Next
                ' Reached only when every row from the start index has been processed without an
                ' exception.
                MessageBox.Show("The ITEM import is complete!")
            Catch ex As Exception
                ' Shows the full exception text, then a generic message; processing of the
                ' remaining rows has already stopped.
                MsgBox(ex.ToString)
                MessageBox.Show("Import Failed, Please Select a Valid file")
            End Try

            ' Closes the company connection; this is skipped if an exception escapes to the outer
            ' Catch first.
            MyCon.Close()
        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try

        ' Runs after either path, closing the Excel connection when one was opened.
        MyConn.Close()
    End Sub

    ''' <summary>
    ''' Replaces arr with a new dictionary holding every key a batch import may read, each with its
    ''' default. Any key not filled from a mapped column keeps its default.
    ''' </summary>
    Private Sub Variable_List_Batch()
        arr = New Dictionary(Of String, String)

        arr.Add("BI_PRODCODE", "")
        arr.Add("BI_PROD", "")
        arr.Add("BI_BARCODE", "")
        arr.Add("BI_BATCH", "")
        arr.Add("BI_EXP", "")
        ' Company, category and salt default to "OTHERS", so a group value is always present even
        ' without a mapped column.
        arr.Add("BI_COMP", "OTHERS")
        ' Numeric fields default to "0" so that Val and CDbl on them give 0 instead of failing on
        ' empty text.
        arr.Add("BI_PURRATE", "0")
        arr.Add("BI_MRP", "0")
        arr.Add("BI_RATEA", "0")
        arr.Add("BI_RATEB", "0")
        arr.Add("BI_RATEC", "0")
        arr.Add("BI_RATED", "0")
        arr.Add("BI_RATEE", "0")
        arr.Add("BI_RATEF", "0")
        arr.Add("BI_RATEG", "0")
        arr.Add("BI_RATEH", "0")
        arr.Add("BI_RATEI", "0")
        ' Unit defaults to "Pcs" when the source has no unit column.
        arr.Add("BI_UNIT1", "Pcs")
        arr.Add("BI_UNIT2", "")
        arr.Add("BI_CATEG", "OTHERS")
        arr.Add("BI_SALT", "OTHERS")
        arr.Add("BI_RACK", "")
        arr.Add("BI_PACKING", "")
        arr.Add("BI_PACKINGB", "")
        arr.Add("BI_TAX", "0")
        arr.Add("BI_OPENING", "0")
        arr.Add("BI_OPEMULTI", "0")
        ' Keys with the OT_ prefix start empty and are filled only when the format maps them to a
        ' column.
        arr.Add("OT_SPH", "")
        arr.Add("OT_CYL", "")
        arr.Add("OT_AXIS", "")
        arr.Add("OT_ADD", "")
        ' Conversion defaults to "0", so under multi-unit billing an unmapped conversion makes the
        ' stored opening zero.
        arr.Add("BI_CONVERSION", "0")
    End Sub

End Class
