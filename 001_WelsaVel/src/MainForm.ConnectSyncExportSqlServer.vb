' Exports one company's unsent transactions into a new Jet database file, then compresses it and
' uploads it over FTP. Connect_Sync_Export_SQLserver copies a template file into Temp and opens
' the copy as connSource. It then runs a series of queries against the login and company databases
' and passes each result to CreateTable_UPdateData with a temp table name. Item, group, batch,
' ledger and support rows are chosen from codes found in the exported vouchers, so those reads
' must follow the voucher reads. Exported mdis and vouchers rows are then flagged, and the file is
' copied to a dated .wvs name, gzipped, uploaded and deleted.
Imports WelsaVel.LicenseManagement.Licencing
Imports System.IO
Imports System.IO.Compression
Imports System.Net
Imports System.Security.Cryptography
Partial Friend Class mainform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments. It reads compshort, compid, comptype, compfoldersync, financialyearfrom,
    ''' financialyearto and the Setting flags from shared state, so these must be set before the
    ''' call. Failures inside the outer Try are shown through ErrorInfoForm instead of reaching the
    ''' caller.
    ''' </summary>
    Public Sub Connect_Sync_Export_SQLserver()
        Dim dt As DataTable
        ' Comma-joined list of item codes found in the exported dis rows. When it stays empty, the
        ' item, group and batch exports are all skipped.
        Dim sItemCodes As String = String.Empty
        Dim cmdText As String = String.Empty
        Dim oRandomGenerator As New Random()
        ' A random number gives each run its own working database name under Temp. That folder
        ' must already exist, or the copy below fails and lands in the outer Catch.
        Dim desPath As String = My.Application.Info.DirectoryPath & "\Temp\" & oRandomGenerator.Next() & ".mdb"
        ' Spaces are removed from compshort, then the date in dd_MM_yyyy form and ".wvs" are
        ' appended. Two runs on the same day for the same company therefore produce the same
        ' archive name.
        Dim fileZipName As String = Replace(compshort, " ", "") & Format(Today.Date, "dd_MM_yyyy") & ".wvs"
        Dim fileName As String = My.Application.Info.DirectoryPath & "\Temp\" & fileZipName
        Dim connSource As New OleDb.OleDbConnection()
        Dim connDestination As New OleDb.OleDbConnection()
        Try
            Dim cmd As OleDb.OleDbCommand
            Dim cat As DataRow
            Dim bybill As DataRow
            Dim grp As DataRow
            FileSystemObject = CreateObject("Scripting.FileSystemObject")
            ' The file copied here is opened below as a Jet database, so the copy is the empty
            ' export target that each CreateTable_UPdateData call writes into.
            FileSystemObject.copyfile(My.Application.Info.DirectoryPath & "\blk.dll", desPath)

            Try
                ' A leftover file with today's archive name is removed first, so the later copy to
                ' fileName does not meet an existing file. Errors here are ignored.
                If File.Exists(fileName) Then
                    FileSystemObject = CreateObject("Scripting.FileSystemObject")
                    FileSystemObject.deletefile(fileName, True)
                End If
            Catch ex As Exception

            End Try
            connSource = New OleDb.OleDbConnection()
            connSource.ConnectionString = "provider=microsoft.jet.OLEDB.4.0;data source=" & desPath & ";Persist Security Info=False;"
            connSource.Open()

            connDestination = New OleDb.OleDbConnection()
            ' The company lookup uses the login connection string. The connection is closed after
            ' this one query because the later reads use CompanyModule.connectionString instead.
            connDestination.ConnectionString = CompanyModule.connectionStringLogin
            connDestination.Open()
            cmd = New OleDb.OleDbCommand
            cmd.Connection = connDestination
            ' Five-character ids are matched on their first two characters, for example "AB123" is
            ' matched as "AB". Any other length is matched on its first character, and only ids of
            ' length three qualify.
            If compid.Length = 5 Then

                cmd.CommandText = "SELECT * FROM company where type='ZZZZZ' and substring(id,1,2)=? "
                cmd.Parameters.AddWithValue("@id", Mid(compid, 1, 2))
            Else
                cmd.CommandText = "SELECT * FROM company where type='ZZZZZ' and substring(id,1,1)=? and len(id)=3 "
                cmd.Parameters.AddWithValue("@id", Mid(compid, 1, 1))
            End If
            dt = New DataTable
            Dim de As New OleDb.OleDbDataAdapter(cmd)
            de.Fill(dt)
            connDestination.Close()

            CreateTable_UPdateData(connSource, dt, "tempcomp", False)

            connDestination = New OleDb.OleDbConnection()
            connDestination.ConnectionString = CompanyModule.connectionString
            connDestination.Open()

            ' The new transfer code is inserted into SupportAll with the year bounds before any
            ' data is collected. This row is committed even if a later step fails.
            Dim autoTraCode As String = new_TransferCode("BRTOHO")
            cmd = New OleDb.OleDbCommand
            cmd.Connection = connDestination
            cmd.CommandText = "insert into SupportAll (code,sgcode,parnam,scode) values(?,?,?,?)"
            cmd.Parameters.AddWithValue("@code", autoTraCode)
            cmd.Parameters.AddWithValue("@sgcode", "BRTOHO")
            cmd.Parameters.AddWithValue("@PARNAM", financialyearfrom)
            cmd.Parameters.AddWithValue("@SCODE", financialyearto)
            cmd.ExecuteNonQuery()

            cmd = New OleDb.OleDbCommand
            cmd.Connection = connDestination
            ' The row just inserted is read back so that it can be exported as tempBrToHo.
            cmd.CommandText = "SELECT * FROM supportAll where sgcode='BRTOHO' AND code=? "
            cmd.Parameters.AddWithValue("@code", autoTraCode)

            Dim ds As New OleDb.OleDbDataAdapter(cmd)
            dt = New DataTable
            ds.Fill(dt)

            CreateTable_UPdateData(connSource, dt, "tempBrToHo", False)

            Dim bondvoucher As String = String.Empty

            cmd = New OleDb.OleDbCommand
            cmd.Connection = connDestination
            ' A header qualifies when its voucher is nonzero, its account is Y (or N with type L
            ' or D), it has not been transferred, and its date or chdate falls inside the
            ' financial year.
            cmdText = "SELECT M.* FROM mdis as m where m.voucher<>0 and (m.account='Y' or (m.account='N' and (m.type='L' or m.type='D'))) and (m.transfer is null or m.transfer='') "
            cmdText += " and ((M.date>=? and m.date<=?) or (M.chdate>=? and m.chdate<=?)) "
            cmd.CommandText = cmdText
            cmd.Parameters.AddWithValue("@a", financialyearfrom)
            cmd.Parameters.AddWithValue("@b", financialyearto)
            cmd.Parameters.AddWithValue("@c", financialyearfrom)
            cmd.Parameters.AddWithValue("@d", financialyearto)

            ds = New OleDb.OleDbDataAdapter(cmd)
            dt = New DataTable
            ds.Fill(dt)
            CreateTable_UPdateData(connSource, dt, "tempMdis", False)

            cmd = New OleDb.OleDbCommand
            cmd.Connection = connDestination
            ' Detail rows are joined to their headers using the same filter as the tempMdis read,
            ' so tempDis holds the lines of exactly those vouchers.
            cmdText = "SELECT d.* FROM dis as d,mdis as m where m.voucher=d.voucher and (m.account='Y' or (m.account='N' and (m.type='L' or m.type='D')))   and (m.transfer is null or m.transfer='')"
            cmdText += " and ((M.date>=? and m.date<=?) or (M.chdate>=? and m.chdate<=?)) "
            cmd.CommandText = cmdText
            cmd.Parameters.AddWithValue("@a", financialyearfrom)
            cmd.Parameters.AddWithValue("@b", financialyearto)
            cmd.Parameters.AddWithValue("@c", financialyearfrom)
            cmd.Parameters.AddWithValue("@d", financialyearto)

            ds = New OleDb.OleDbDataAdapter(cmd)
            dt = New DataTable
            ds.Fill(dt)
            CreateTable_UPdateData(connSource, dt, "tempDis", False)

            '***********FOR OTHER ITEM MASTER TRANSFER*****CHROMATIC*******************
            cmd = New OleDb.OleDbCommand
            cmd.Connection = connDestination
            ' Distinct item codes from the same exported details drive the item, group and batch
            ' exports that follow.
            cmdText = "SELECT D.CODE FROM dis as d,mdis as m where m.voucher=d.voucher and (m.account='Y' or (m.account='N' and (m.type='L' or m.type='D')))  and (m.transfer is null or m.transfer='')"
            cmdText += " and ((M.date>=? and m.date<=?) or (M.chdate>=? and m.chdate<=?)) "
            cmdText += " group by d.code "

            cmd.CommandText = cmdText
            cmd.Parameters.AddWithValue("@a", financialyearfrom)
            cmd.Parameters.AddWithValue("@b", financialyearto)
            cmd.Parameters.AddWithValue("@c", financialyearfrom)
            cmd.Parameters.AddWithValue("@d", financialyearto)


            ds = New OleDb.OleDbDataAdapter(cmd)
            Dim dtCode As New DataTable
            ds.Fill(dtCode)
            For Each cat In dtCode.Rows
                sItemCodes = sItemCodes & cat("code") & ","
            Next
            ' The trailing comma is dropped; for example, codes 12 and 15 give "12,15," and then
            ' "12,15".
            If sItemCodes.Length > 0 Then sItemCodes = Mid(sItemCodes, 1, Len(sItemCodes) - 1)

            If sItemCodes.Length > 0 Then


                cmd = New OleDb.OleDbCommand
                cmd.Connection = connDestination
                ' Item codes are placed into the IN list as they were read, without quotes, while
                ' group and batch values are quoted below.
                cmd.CommandText = "SELECT i.* FROM items as i where i.code in(" & sItemCodes & ") "
                ds = New OleDb.OleDbDataAdapter(cmd)
                dt = New DataTable
                ds.Fill(dt)
                CreateTable_UPdateData(connSource, dt, "tempItem", False)
                Dim groupcodes As String = String.Empty
                cmd = New OleDb.OleDbCommand
                cmd.Connection = connDestination
                cmd.CommandText = "SELECT Gcode fROM items where code in(" & sItemCodes & ") group by gcode "
                ds = New OleDb.OleDbDataAdapter(cmd)
                dt = New DataTable
                ds.Fill(dt)
                For Each grp In dt.Rows
                    ' Each gcode is quoted, and embedded single quotes are doubled, so A'B becomes
                    ' 'A''B', before the final comma is trimmed.
                    groupcodes = groupcodes & "'" & Replace(grp("gcode") & "", "'", "''") & "',"
                Next
                If groupcodes.Length > 0 Then groupcodes = Mid(groupcodes, 1, Len(groupcodes) - 1)
                cmd = New OleDb.OleDbCommand
                cmd.Connection = connDestination
                cmd.CommandText = "SELECT g.* FROM supportall as g where sgcode='GROUP' and g.code in(" & groupcodes & ") "
                ds = New OleDb.OleDbDataAdapter(cmd)
                dt = New DataTable
                ds.Fill(dt)

                CreateTable_UPdateData(connSource, dt, "tempGroup", False)

            End If

            ' Batch rows are exported only when batch tracking is on and at least one item code
            ' was found, which also keeps the IN lists below from being empty.
            If Setting.Askbatch = "Y" And sItemCodes.Length > 0 Then
                Dim sBatch As String = String.Empty
                Dim sBatchsph As String = String.Empty
                Dim sBatchcyl As String = String.Empty
                Dim sBatchaxis As String = String.Empty
                Dim sBatchadd As String = String.Empty

                cmd = New OleDb.OleDbCommand
                cmd.Connection = connDestination
                ' This read has no date or transfer filter, so the batch values come from every
                ' dis row carrying those item codes, not only from the exported vouchers.
                cmd.CommandText = "SELECT batch,sph,cyl,axis,addd fROM dis where code in(" & sItemCodes & ") group by batch,sph,cyl,axis,addd"
                ds = New OleDb.OleDbDataAdapter(cmd)
                Dim dtBatchfromDis As New DataTable
                ds.Fill(dtBatchfromDis)
                For Each bybill In dtBatchfromDis.Rows
                    sBatch = sBatch & "'" & Replace(bybill("batch") & "", "'", "''") & "',"
                    sBatchsph = sBatchsph & "'" & Replace(bybill("sph") & "", "'", "''") & "',"
                    sBatchcyl = sBatchcyl & "'" & Replace(bybill("cyl") & "", "'", "''") & "',"
                    sBatchaxis = sBatchaxis & "'" & Replace(bybill("axis") & "", "'", "''") & "',"
                    sBatchadd = sBatchadd & "'" & Replace(bybill("addd") & "", "'", "''") & "',"
                Next
                If sBatch.Length > 0 Then sBatch = Mid(sBatch, 1, Len(sBatch) - 1)
                If sBatchsph.Length > 0 Then sBatchsph = Mid(sBatchsph, 1, Len(sBatchsph) - 1)
                If sBatchcyl.Length > 0 Then sBatchcyl = Mid(sBatchcyl, 1, Len(sBatchcyl) - 1)
                If sBatchaxis.Length > 0 Then sBatchaxis = Mid(sBatchaxis, 1, Len(sBatchaxis) - 1)
                If sBatchadd.Length > 0 Then sBatchadd = Mid(sBatchadd, 1, Len(sBatchadd) - 1)

                cmd = New OleDb.OleDbCommand
                cmd.Connection = connDestination
                cmd.CommandText = "SELECT b.* FROM probat as b where b.code in(" & sItemCodes & ") "
                ' For optical companies with OpticalPower set, probat is filtered by sph, cyl,
                ' axis and addd. Each column is matched against its own list independently. In all
                ' other cases it is filtered by batch number.
                If InStr(comptype, "OPTICAL") > 0 And Setting.OpticalPower = "Y" Then
                    cmd.CommandText = cmd.CommandText & " AND sph in(" & sBatchsph & ") AND cyl in(" & sBatchcyl & ") AND axis in(" & sBatchaxis & ") AND addd in(" & sBatchadd & ") "
                Else
                    cmd.CommandText = cmd.CommandText & "  and b.batchno in(" & sBatch & ") "
                End If

                ds = New OleDb.OleDbDataAdapter(cmd)
                dt = New DataTable
                ds.Fill(dt)
                CreateTable_UPdateData(connSource, dt, "tempBatch", False)
            End If


            cmd = New OleDb.OleDbCommand
            cmd.Connection = connDestination
            ' Headers in the year are flagged as transferred only after their rows have been
            ' copied. The "transfer is null or ''" filter then keeps the next run from exporting
            ' them again.
            cmdText = "update mdis set transfer='A' where voucher<>0 and (account='Y' or (account='N' and ([type]='L' or [type]='D'))) "
            cmdText += " and ((date>=? and date<=?) or (chdate>=? and chdate<=?)) "
            cmd.CommandText = cmdText
            cmd.Parameters.AddWithValue("@a", financialyearfrom)
            cmd.Parameters.AddWithValue("@b", financialyearto)
            cmd.Parameters.AddWithValue("@c", financialyearfrom)
            cmd.Parameters.AddWithValue("@d", financialyearto)
            cmd.ExecuteNonQuery()

            cmd = New OleDb.OleDbCommand
            cmd.Connection = connDestination
            ' Voucher rows in the year with an empty ordno1 are exported. The ordno1 update near
            ' the end marks them so that later runs skip them.
            cmdText = "SELECT m.* FROM vouchers as m where m.voucher<>0  and (m.ordno1 is null or m.ordno1='') "
            cmdText += " and (M.e_date>=? and m.e_date<=?) "
            cmd.CommandText = cmdText
            cmd.Parameters.AddWithValue("@a", financialyearfrom)
            cmd.Parameters.AddWithValue("@b", financialyearto)

            ds = New OleDb.OleDbDataAdapter(cmd)
            dt = New DataTable
            ds.Fill(dt)
            CreateTable_UPdateData(connSource, dt, "tempVouchers", False)

            cmd = New OleDb.OleDbCommand
            cmd.Connection = connDestination
            cmdText = "SELECT m.pcode,m.mr FROM vouchers as M where M.pcode<>''  and (m.ordno1 is null or m.ordno1='') "
            cmdText += " and (M.e_date>=? and m.e_date<=?) "
            cmdText += " group by m.pcode,M.mr "
            cmd.CommandText = cmdText
            cmd.Parameters.AddWithValue("@a", financialyearfrom)
            cmd.Parameters.AddWithValue("@b", financialyearto)

            ds = New OleDb.OleDbDataAdapter(cmd)
            Dim dtParCode As New DataTable
            ds.Fill(dtParCode)
            ' The list is seeded with '0', so it is never empty and the ledger and support reads
            ' always run. For example, pcode P1 with a blank mr gives '0','P1'.
            bondvoucher = "'0',"
            For Each tn As DataRow In dtParCode.Rows
                bondvoucher = bondvoucher & "'" & Replace(tn.Item("pcode") & "", "'", "''") & "',"
                If (tn.Item("mr") & String.Empty).ToString.Length > 0 Then
                    bondvoucher = bondvoucher & "'" & Replace(tn.Item("mr") & "", "'", "''") & "',"
                End If
            Next
            If bondvoucher.Length > 0 Then bondvoucher = Mid(bondvoucher, 1, Len(bondvoucher) - 1)

            If bondvoucher.Length > 0 Then

                cmd = New OleDb.OleDbCommand
                cmd.Connection = connDestination
                cmdText = "SELECT l.* FROM ledgername as l where l.id IN (" & bondvoucher & ") "
                cmd.CommandText = cmdText
                ds = New OleDb.OleDbDataAdapter(cmd)
                dt = New DataTable
                ds.Fill(dt)
                CreateTable_UPdateData(connSource, dt, "tempLed", False)

                cmd = New OleDb.OleDbCommand
                cmd.Connection = connDestination
                ' SupportAll rows are kept when either scode or tcode matches one of the party
                ' codes collected from the vouchers.
                cmdText = "SELECT l.* FROM supportAll as l where l.scode IN (" & bondvoucher & ") or l.tcode in (" & bondvoucher & ") "
                cmd.CommandText = cmdText
                ds = New OleDb.OleDbDataAdapter(cmd)
                dt = New DataTable
                ds.Fill(dt)
                CreateTable_UPdateData(connSource, dt, "tempSalePur", False)
            End If

            cmd = New OleDb.OleDbCommand
            cmd.Connection = connDestination
            ' This update uses the same e_date and ordno1 conditions as the tempVouchers read, so
            ' the rows marked are the rows exported.
            cmdText = "update vouchers set ordno1='A' where voucher<>0 and (ordno1 is null or ordno1='')  "
            cmdText += " and (e_date>=? and e_date<=?) "
            cmd.CommandText = cmdText
            cmd.Parameters.AddWithValue("@a", financialyearfrom)
            cmd.Parameters.AddWithValue("@b", financialyearto)
            cmd.ExecuteNonQuery()

            connSource.Dispose()
            connSource.Close()
            connDestination.Close()


            ' The working database is copied to the dated archive name only after its connection
            ' has been closed, and then the working copy is deleted.
            FileSystemObject = CreateObject("Scripting.FileSystemObject")
            FileSystemObject.copyfile(desPath, fileName)
            Try
                If File.Exists(desPath) Then
                    FileSystemObject = CreateObject("Scripting.FileSystemObject")
                    FileSystemObject.deletefile(desPath, True)
                End If
            Catch ex As Exception

            End Try

            Try
                Dim fsinfo As New FileInfo(fileName)
                Dim myfile As New FileInfo(fileName)
                ' Reading the file to be Compressed 
                Using fStream As FileStream = myfile.OpenRead()
                    ' Hidden files and files already ending in .gz are not compressed. If either
                    ' holds, no .gz is written and the upload below fails.
                    If (File.GetAttributes(myfile.FullName) And FileAttributes.Hidden) <> FileAttributes.Hidden And myfile.Extension <> ".gz" Then
                        ' Creating the compressed file
                        Using compressedFileStream As FileStream = File.Create(myfile.FullName & ".gz")
                            Using compressionStream As GZipStream = New GZipStream(compressedFileStream, CompressionMode.Compress)
                                ' Copying the file to be Compressed to compressionStream
                                fStream.CopyTo(compressionStream)
                            End Using
                        End Using
                    End If
                End Using
            Catch ex As Exception
                Throw
            End Try

            Try
                ' The upload target is the compfoldersync folder plus the archive name with ".gz"
                ' appended, matching the file written by the compression step.
                Dim request As FtpWebRequest = WebRequest.Create("ftp://files.example/" & compfoldersync & "/" & fileZipName & ".gz")
                ' The FTP user name and password are read from the application's appSettings keys
                ' SyncServerFtpUser and SyncServerFtpPassword.
                request.Credentials = New NetworkCredential(System.Configuration.ConfigurationManager.AppSettings("SyncServerFtpUser"), System.Configuration.ConfigurationManager.AppSettings("SyncServerFtpPassword"))
                request.EnableSsl = True
                request.KeepAlive = True
                request.UseBinary = True
                request.Method = WebRequestMethods.Ftp.UploadFile
                Dim fs As FileStream = File.OpenRead(fileName & ".gz")
                ' The whole archive is read into memory in one call. An upper bound of Length - 1
                ' gives a buffer of exactly Length bytes.
                Dim buffer As Byte() = New Byte(fs.Length - 1) {}
                fs.Read(buffer, 0, buffer.Length)
                fs.Close()
                Dim requeststream As Stream = request.GetRequestStream
                requeststream.Write(buffer, 0, buffer.Length)
                requeststream.Close()
            Catch ex As Exception
                Throw
            End Try

            ' The uncompressed copy is removed once the upload has succeeded. Errors here
            ' are ignored.
            Try
                If File.Exists(fileName) Then
                    FileSystemObject = CreateObject("Scripting.FileSystemObject")
                    FileSystemObject.deletefile(fileName, True)
                End If
            Catch ex As Exception

            End Try

            ' The archive is removed too, so nothing is kept locally after a successful upload.
            Try
                If File.Exists(fileName & ".gz") Then
                    FileSystemObject = CreateObject("Scripting.FileSystemObject")
                    FileSystemObject.deletefile(fileName & ".gz", True)
                End If
            Catch ex As Exception

            End Try

        Catch ex As Exception
            ' Errors in cleanup are swallowed where they occur. A compression or upload failure
            ' reaches this point after the rows are marked as sent, and its files are kept in
            ' the Temp folder.
            ErrorInfoForm.lblLineNo.Text = "0"
            ' These fixed labels identify the export step in the error dialog. The exception text
            ' itself is not passed to the form.
            ErrorInfoForm.lblOnPage.Text = "Transaction"
            ErrorInfoForm.lblDetail.Text = "Exporting"
            ErrorInfoForm.ShowDialog()
        Finally
            ' Both connections are closed again here so that they are released on the error path
            ' as well.
            connSource.Close()
            connDestination.Close()
            Try
                ' The working database is deleted if an earlier failure left it behind. Errors
                ' here are ignored.
                If File.Exists(desPath) Then File.Delete(desPath)
            Catch ex As Exception

            End Try
        End Try
    End Sub
End Class
