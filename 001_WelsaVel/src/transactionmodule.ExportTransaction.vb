' Exports vouchers for use outside the program, in two ways. Export_Transaction copies a template
' to a randomly named Jet database under Temp, fills it with the voucher's company, detail,
' ledger, item, group and optionally batch rows, then copies it to Exports under the user's name
' with a .wvs extension. Export_Transaction_CSV writes a flat comma-separated sheet of one or more
' vouchers straight into Exports. Both return the export path, or an empty string when the user
' gives no name. ChangePswExportedFile sets a password on a Jet file, so it can only run once the
' export has closed all its connections to that file.
Partial Module transactionmodule

    Function Export_Transaction(ByVal voucherNo As Double) As String
        ' An empty answer, which is also what InputBox returns on Cancel, exits before any file is
        ' touched.
        reply = InputBox("File name for Export Format", "File Name")
        Dim fileTempName As String = String.Empty
        If reply.ToString.Length = 0 Then
            Return fileTempName
        End If
        Dim rannum As New Random
        ' Random.Next is never negative, so the temp name is a plain number such as
        ' "Temp\1234567.mdb".
        Dim fileName As String = My.Application.Info.DirectoryPath & "\Temp\" & rannum.Next & ".mdb"
        fileTempName = My.Application.Info.DirectoryPath & "\Exports\" & reply & ".wvs"
        Dim msg As String = String.Empty
        Dim connTemp As New OleDb.OleDbConnection
        Dim connlogin As New OleDb.OleDbConnection
        Dim conn As New OleDb.OleDbConnection
        Try
            FileSystemObject = CreateObject("Scripting.FileSystemObject")
            ' The template is copied to a .mdb path and then opened with the Jet provider, so it
            ' has to be a Jet database file.
            FileSystemObject.copyfile((My.Application.Info.DirectoryPath & "\blk.dll"), fileName)
            Try
                ' An older export with the same name is removed first. A failed delete is ignored,
                ' and the later copyfile then works on whatever file is there.
                If IO.File.Exists(fileTempName) Then
                    FileSystemObject = CreateObject("Scripting.FileSystemObject")
                    FileSystemObject.deletefile(fileTempName, True)
                End If
            Catch ex As Exception

            End Try
            connTemp.ConnectionString = "provider=microsoft.jet.OLEDB.4.0;data source=" & fileName & ";Persist Security Info=False;"
            connTemp.Open()

            connlogin.ConnectionString = connectionStringLogin
            connlogin.Open()
            Dim cmd As New OleDb.OleDbCommand
            cmd.Connection = connlogin
            ' A five-character compid selects companies whose id starts with the same first two
            ' characters. Any other length uses the first character and ids of length three. For
            ' example, "AB123" matches ids beginning "AB".
            If compid.Length = 5 Then
                ' When DataFrom is "server", the server dialect's substring is used; otherwise
                ' Access's mid. Both take the same one-based start and length.
                If DataFrom = "server" Then
                    cmd.CommandText = "SELECT * FROM company where type='ZZZZZ' and substring(id,1,2)=? "
                Else
                    cmd.CommandText = "SELECT * FROM company where type='ZZZZZ' and mid(id,1,2)=? "
                End If
                cmd.Parameters.AddWithValue("@id", Mid(compid, 1, 2))
            Else
                If DataFrom = "server" Then
                    cmd.CommandText = "SELECT * FROM company where type='ZZZZZ' and substring(id,1,1)=? AND len(id)=3 "
                Else
                    cmd.CommandText = "SELECT * FROM company where type='ZZZZZ' and mid(id,1,1)=? AND len(id)=3 "
                End If
                cmd.Parameters.AddWithValue("@id", Mid(compid, 1, 1))
            End If
            Dim dt_temp As New DataTable
            Dim da_temp As New OleDb.OleDbDataAdapter(cmd)
            da_temp.Fill(dt_temp)
            ' Each result set is handed to mainform.CreateTable_UPdateData with the temp
            ' connection and a target table name, so every table in the export comes from one
            ' query here.
            mainform.CreateTable_UPdateData(connTemp, dt_temp, "tempcomp", False)
            connlogin.Close()

            'dis
            conn.ConnectionString = connectionString
            conn.Open()
            cmd = New OleDb.OleDbCommand
            cmd.Connection = conn

            ' Detail rows are exported except those with codep '165' whose flg is 'D'.
            cmd.CommandText = "SELECT * FROM dis where voucher=? AND (codep<>'165' or (codep='165' and flg<>'D'))"
            cmd.Parameters.AddWithValue("@voucher", voucherNo)
            dt_temp = New DataTable
            da_temp = New OleDb.OleDbDataAdapter(cmd)
            da_temp.Fill(dt_temp)
            mainform.CreateTable_UPdateData(connTemp, dt_temp, "tempdis", False)
            'ledger
            cmd = New OleDb.OleDbCommand
            cmd.Connection = conn
            ' Ledger rows come from the Mdis side of the voucher, joined on codep, rather than
            ' from dis.
            cmd.CommandText = "SELECT l.* FROM ledgername as l, Mdis as d where l.id=d.codep and d.voucher=? "
            cmd.Parameters.AddWithValue("@voucher", voucherNo)
            dt_temp = New DataTable
            da_temp = New OleDb.OleDbDataAdapter(cmd)
            da_temp.Fill(dt_temp)
            mainform.CreateTable_UPdateData(connTemp, dt_temp, "templed", False)
            'item
            cmd = New OleDb.OleDbCommand
            cmd.Connection = conn
            ' Grouping by code yields each item code once. The codes are joined unquoted, so the
            ' IN list below expects numeric codes.
            cmd.CommandText = "SELECT code fROM dis where voucher=? group by code"
            cmd.Parameters.AddWithValue("@voucher", voucherNo)
            da_temp = New OleDb.OleDbDataAdapter(cmd)
            dt_temp = New DataTable
            da_temp.Fill(dt_temp)
            Dim codelist As String = String.Empty
            For Each rowDT As DataRow In dt_temp.Rows
                codelist = codelist & rowDT.Item("code") & ","
            Next
            ' Drops the trailing comma: codes 12 and 15 give "12,15," and then "12,15". With no
            ' rows the list becomes NULL, and IN (NULL) matches no items.
            If codelist.Length > 0 Then codelist = Mid(codelist, 1, Len(codelist) - 1) Else codelist = "NULL"

            cmd = New OleDb.OleDbCommand
            cmd.Connection = conn
            cmd.CommandText = "SELECT i.* FROM items as i where i.code in(" & codelist & ") "
            dt_temp = New DataTable
            da_temp = New OleDb.OleDbDataAdapter(cmd)
            da_temp.Fill(dt_temp)
            mainform.CreateTable_UPdateData(connTemp, dt_temp, "tempitem", False)

            'group
            cmd = New OleDb.OleDbCommand
            cmd.Connection = conn
            ' Group codes are collected from the same items and quoted, because supportall.code is
            ' compared as text.
            cmd.CommandText = "SELECT Gcode fROM items where code in(" & codelist & ") group by gcode "
            da_temp = New OleDb.OleDbDataAdapter(cmd)
            dt_temp = New DataTable
            da_temp.Fill(dt_temp)
            Dim codelist2 As String = String.Empty
            For Each rowDT As DataRow In dt_temp.Rows
                codelist2 = codelist2 & "'" & rowDT.Item("gcode") & "',"
            Next
            If codelist2.Length > 0 Then codelist2 = Mid(codelist2, 1, Len(codelist2) - 1) Else codelist2 = "NULL"
            cmd = New OleDb.OleDbCommand
            cmd.Connection = conn
            ' Only supportall rows marked GROUP are taken, so other kinds of entries sharing a
            ' code are left out.
            cmd.CommandText = "SELECT g.* FROM supportall as g where g.code in(" & codelist2 & ") and sgcode='GROUP'"

            dt_temp = New DataTable
            da_temp = New OleDb.OleDbDataAdapter(cmd)
            da_temp.Fill(dt_temp)
            mainform.CreateTable_UPdateData(connTemp, dt_temp, "tempgroup", False)

            'batch
            Dim batchcount As Double = 0
            ' Batch data is exported only when the Askbatch setting is "Y". Otherwise batchcount
            ' stays 0.
            If setupmodule.Setting.Askbatch = "Y" Then
                cmd = New OleDb.OleDbCommand
                cmd.Connection = conn
                ' Each distinct combination of batch and the four optical columns on the voucher
                ' yields one row here. The values are split into five separate lists.
                cmd.CommandText = "SELECT batch,sph,cyl,axis,addd fROM dis where voucher=? group by batch,sph,cyl,axis,addd"
                cmd.Parameters.AddWithValue("@voucher", voucherNo)

                da_temp = New OleDb.OleDbDataAdapter(cmd)
                Dim dt_batch As New DataTable
                da_temp.Fill(dt_batch)
                Dim codelist_batch As String = String.Empty
                Dim codelist_sph As String = String.Empty
                Dim codelist_cyl As String = String.Empty
                Dim codelist_axis As String = String.Empty
                Dim codelist_add As String = String.Empty
                For Each rowDT As DataRow In dt_batch.Rows
                    codelist_batch = codelist_batch & "'" & rowDT.Item("batch") & "',"
                    codelist_sph = codelist_sph & "'" & rowDT.Item("sph") & "',"
                    codelist_cyl = codelist_cyl & "'" & rowDT.Item("cyl") & "',"
                    codelist_axis = codelist_axis & "'" & rowDT.Item("axis") & "',"
                    codelist_add = codelist_add & "'" & rowDT.Item("addd") & "',"
                Next
                If codelist_batch.Length > 0 Then codelist_batch = Mid(codelist_batch, 1, Len(codelist_batch) - 1)
                If codelist_sph.Length > 0 Then codelist_sph = Mid(codelist_sph, 1, Len(codelist_sph) - 1) Else codelist_sph = "NULL"
                If codelist_cyl.Length > 0 Then codelist_cyl = Mid(codelist_cyl, 1, Len(codelist_cyl) - 1) Else codelist_cyl = "NULL"
                If codelist_axis.Length > 0 Then codelist_axis = Mid(codelist_axis, 1, Len(codelist_axis) - 1) Else codelist_axis = "NULL"
                If codelist_add.Length > 0 Then codelist_add = Mid(codelist_add, 1, Len(codelist_add) - 1) Else codelist_add = "NULL"
                cmd = New OleDb.OleDbCommand
                cmd.Connection = conn
                cmd.CommandText = "SELECT b.* FROM probat as b where b.code in(" & codelist & ") "


                ' For optical companies with OpticalPower on, each of the four columns is tested
                ' against its own list on its own, not as a combined tuple. A batch can pass by
                ' matching values taken from different voucher lines.
                If InStr(comptype, "OPTICAL") > 0 And setupmodule.Setting.OpticalPower = "Y" Then
                    cmd.CommandText = cmd.CommandText & " AND sph in(" & codelist_sph & ") AND cyl in(" & codelist_cyl & ") AND axis in(" & codelist_axis & ") AND addd in(" & codelist_add & ") "
                End If
                cmd.CommandText = cmd.CommandText & " ORDER BY B.CODE"

                dt_temp = New DataTable
                da_temp = New OleDb.OleDbDataAdapter(cmd)
                da_temp.Fill(dt_temp)
                ' The row count read here is kept to check the temp table after it has been
                ' written.
                batchcount = dt_temp.Rows.Count
                mainform.CreateTable_UPdateData(connTemp, dt_temp, "tempbatch", False)
            End If
            conn.Close()
            Try
                cmd = New OleDb.OleDbCommand
                cmd.Connection = connTemp
                ' Reads the batch table back from the temp file and warns when its row count
                ' differs from what was fetched. Any error in this read skips the check without a
                ' message.
                cmd.CommandText = "SELECT b.* FROM TEMPBATCH as b "
                dt_temp = New DataTable
                da_temp = New OleDb.OleDbDataAdapter(cmd)
                da_temp.Fill(dt_temp)
                If batchcount <> dt_temp.Rows.Count Then MsgBox(setupmodule.Setting.BatchHeading & " not exported properly")
            Catch ex As Exception
            End Try
            ' The temp connection must be closed before the file is copied, or the copy could miss
            ' data or fail on the lock.
            connTemp.Close()
            connTemp.Dispose()
            FileSystemObject = CreateObject("Scripting.FileSystemObject")
            ' The finished database reaches Exports only by this copy. The temp file is then
            ' deleted, and a failed delete is ignored.
            FileSystemObject.copyfile(fileName, fileTempName)
            Try
                If IO.File.Exists(fileName) Then
                    FileSystemObject = CreateObject("Scripting.FileSystemObject")
                    FileSystemObject.deletefile(fileName, True)
                End If
            Catch ex As Exception
            End Try
            MsgBox("Data Export Completed Successfully")
        Catch ex As Exception
            ' Any failure is shown in ErrorInfoForm, with the exception message in the line-number
            ' label. The export path is still returned afterward.
            ErrorInfoForm.lblLineNo.Text = ex.Message
            ErrorInfoForm.lblOnPage.Text = "Transaction"
            ErrorInfoForm.lblDetail.Text = "Exporting"
            ErrorInfoForm.ShowDialog()
        Finally
            ' Close is called on all three connections. Closing one that is already closed, or was
            ' never opened, does nothing.
            connTemp.Close()
            connlogin.Close()
            conn.Close()
        End Try

        Return fileTempName
    End Function

    ''' <summary>
    ''' voucherNo is placed directly inside IN(...), so it may hold several voucher numbers
    ''' separated by commas, such as "101,102".
    ''' </summary>
    Function Export_Transaction_CSV(ByVal voucherNo As String, ByVal opn As String) As String
        reply = InputBox("File name for Export Format", "File Name")
        Dim fileTempName As String = String.Empty
        If reply.ToString.Length = 0 Then
            Return fileTempName
        End If
        Dim rannum As New Random
        ' fileName is built, but rows are written straight to fileTempName under Exports.
        Dim fileName As String = My.Application.Info.DirectoryPath & "\Temp\" & rannum.Next & ".csv"
        fileTempName = My.Application.Info.DirectoryPath & "\Exports\" & reply & ".csv"
        Dim msg As String = String.Empty
        Dim conn As New OleDb.OleDbConnection
        conn.ConnectionString = connectionString
        conn.Open()
        Dim NewFile As IO.StreamWriter = Nothing
        Try

            Dim cmd As New OleDb.OleDbCommand
            cmd = New OleDb.OleDbCommand
            cmd.Connection = conn
            ' Rows are kept only where both the ledger and the item exist, because of the inner
            ' joins. They are ordered by bill number, then misc1.
            cmd.CommandText = "SELECT d.*,l.lname,l.city,i.name,i.billname,i.packing,i.hsn FROM dis as d,ledgername as l,items as i where i.code=d.code and l.id=d.codep and d.voucher in(" & voucherNo & ") ORDER by d.vcn,d.misc1"
            Dim dt_exp As New DataTable
            Dim da_exp As New OleDb.OleDbDataAdapter(cmd)
            da_exp.Fill(dt_exp)

            If IO.File.Exists(fileTempName) Then
                IO.File.Delete(fileTempName)
            End If
            NewFile = New IO.StreamWriter(fileTempName)

            NewFile.Write("Name,City,Bill No.,Date,")
            ' The Item Code column appears only when Itmcode is not "N", and the matching data
            ' field is written under the same test. The header and the rows stay aligned only if
            ' both tests agree.
            NewFile.Write(IIf(setupmodule.Setting.Itmcode <> "N", "Item Code,", ""))
            NewFile.Write("Product Name,Packing,Batch,Exp.,MRP,Quantity,Free,Rate,Disc1%,Disc2%,Vdis1,Vdis2,Amount,GST%,HSN/SAC")
            NewFile.Write(Environment.NewLine)

            For Each rowExp As DataRow In dt_exp.Rows
                ' Concatenating with String.Empty turns DBNull into an empty string. Commas are
                ' replaced by spaces so a value cannot split into two columns: "Main St, East"
                ' becomes "Main St  East".
                NewFile.Write(Replace(rowExp.Item("lname") & String.Empty, ",", " ") & String.Empty & ",")
                NewFile.Write(Replace(rowExp.Item("city") & String.Empty, ",", " ") & String.Empty & ",")
                NewFile.Write(Replace(rowExp.Item("vcn") & String.Empty, ",", " ") & String.Empty & ",")
                NewFile.Write(Replace(Format(rowExp.Item("date"), "dd-MMM-yyyy"), ",", " ") & String.Empty & ",")
                If setupmodule.Setting.Itmcode <> "N" Then NewFile.Write(Replace(rowExp.Item("name") & String.Empty, ",", " ") & String.Empty & ",")
                NewFile.Write(Replace(rowExp.Item("billname") & String.Empty, ",", " ") & String.Empty & ",")
                NewFile.Write(Replace(rowExp.Item("packing") & String.Empty, ",", " ") & String.Empty & ",")
                NewFile.Write(Replace(rowExp.Item("batch") & String.Empty, ",", " ") & String.Empty & ",")

                ' Expiry is written as month and year only when the value is a date; otherwise the
                ' field is left empty.
                If IsDate(rowExp.Item("exp")) Then
                    NewFile.Write(Replace(Format(rowExp.Item("exp"), "MMM-yyyy"), ",", " ") & String.Empty & ",")
                Else
                    NewFile.Write(String.Empty & ",")
                End If

                NewFile.Write(Replace(rowExp.Item("mrp") & String.Empty, ",", " ") & String.Empty & ",")
                NewFile.Write(Replace(rowExp.Item("qty") & String.Empty, ",", " ") & String.Empty & ",")
                NewFile.Write(Replace(rowExp.Item("free") & String.Empty, ",", " ") & String.Empty & ",")
                NewFile.Write(Replace(rowExp.Item("rate") & String.Empty, ",", " ") & String.Empty & ",")
                NewFile.Write(Replace(rowExp.Item("disc1") & String.Empty, ",", " ") & String.Empty & ",")
                NewFile.Write(Replace(rowExp.Item("disc2") & String.Empty, ",", " ") & String.Empty & ",")
                NewFile.Write(Replace(rowExp.Item("svdis") & String.Empty, ",", " ") & String.Empty & ",")
                NewFile.Write(Replace(rowExp.Item("svdis1") & String.Empty, ",", " ") & String.Empty & ",")
                NewFile.Write(Replace(rowExp.Item("amount") & String.Empty, ",", " ") & String.Empty & ",")
                ' IGST is used when above zero; otherwise SGST and CGST are added. For example, 9
                ' and 9 give 18.
                If Val(rowExp.Item("igstp") & String.Empty) > 0 Then
                    NewFile.Write(Replace(rowExp.Item("igstp"), ",", " ") & String.Empty & ",")
                Else
                    NewFile.Write(Replace(Val(rowExp.Item("sgstp") & String.Empty) + Val(rowExp.Item("cgstp") & String.Empty), ",", " ") & String.Empty & ",")
                End If
                ' Looks up the item's hsn id in hsnDt and writes only the first match's code. With
                ' no match, nothing is written, and that row has one field fewer than the others.
                Dim find() As DataRow = hsnDt.Select("id=" & Val(rowExp.Item("hsn") & String.Empty) & "")
                For Each rowFind As DataRow In find
                    NewFile.Write(Replace(rowFind.Item("code"), ",", " ") & String.Empty & ",")
                    Exit For
                Next
                NewFile.Write(Environment.NewLine)

            Next
            NewFile.Close()

            MsgBox("Data Export Completed Successfully")
            ' When opn is "yes", the sheet is opened with whatever program Windows associates with
            ' .csv.
            If opn = "yes" Then System.Diagnostics.Process.Start(fileTempName)
        Catch ex As Exception
            ' A failure returns an empty string, so callers cannot tell an error from a cancelled
            ' name prompt.
            fileTempName = String.Empty
            ErrorInfoForm.lblLineNo.Text = ex.Message
            ErrorInfoForm.lblOnPage.Text = "Transaction"
            ErrorInfoForm.lblDetail.Text = "Exporting"
            ErrorInfoForm.ShowDialog()
        Finally
            ' Closing here also releases the file when writing stopped partway.
            If NewFile IsNot Nothing Then NewFile.Close()
            conn.Close()
        End Try

        Return fileTempName
    End Function

    Sub ChangePswExportedFile(ByVal filename As String)
        Dim addconn As New OleDb.OleDbConnection
        ' Share Deny Read and Share Deny Write open the file exclusively, which Jet requires
        ' before it will change a database password.
        addconn.ConnectionString = "provider=microsoft.jet.OLEDB.4.0;data source=" & filename & ";Persist Security Info=False;Mode=Share Deny Read|Share Deny Write;"
        addconn.Open()
        Dim cmd As New OleDb.OleDbCommand
        cmd.Connection = addconn
        ' In Jet's ALTER DATABASE PASSWORD, the first bracket holds the new password and the
        ' second the current one.
        cmd.CommandText = "alter database password [" & dbPass & "][]"
        cmd.ExecuteNonQuery()
        addconn.Close()
        addconn.Dispose()
    End Sub

End Module
