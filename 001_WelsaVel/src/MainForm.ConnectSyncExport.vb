' Exports the current period's unflagged vouchers and their related rows into a new Jet database
' file, flags those rows as exported, compresses the file with GZip and uploads it over FTP.
' Connect_Sync_Export runs the whole path. It copies a template database into the Temp folder and
' uses three connections: the working file, the login database and the voucher database. Each
' SELECT ... INTO ... IN statement copies rows straight into a new table in the working file. IN
' lists are built by InList, which appends positional parameters, so parameter order must follow
' the order of the ? marks.
Imports Microsoft.VisualBasic
Imports System
Imports System.Collections.Generic
Imports System.IO
Imports System.IO.Compression
Imports System.Data.OleDb
Imports System.Data
Imports System.Text.RegularExpressions
Imports WavesControlsLib
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Partial Friend Class mainform
    Inherits Form

    ''' <summary>
    ''' Rows are picked by the same flag fields that the updates later set (mdis.transfer and
    ''' vouchers.ordno1) and by the financialyearfrom..financialyearto range. A second run in the
    ''' same period therefore picks up only rows still unflagged.
    ''' </summary>
    Public Sub Connect_Sync_Export()
        Dim sql As String
        sql = String.Empty
        Dim rd As New Random
        Dim NewPath As String
        ' Random.Next returns a non-negative integer, so the working file gets a name such as
        ' Temp\123456789.mdb.
        Dim tempFilename As String = My.Application.Info.DirectoryPath & "\Temp\" & rd.Next() & ".mdb"
        ' Spaces are removed from compshort and the day_month_year of today is appended with a
        ' .wvs extension. Every run on the same day reuses this name, which is why an existing
        ' copy is deleted first.
        Dim fileName As String = Replace(compshort, " ", "") & Format(Today.Date, "dd_MM_yyyy") & ".wvs"
        NewPath = My.Application.Info.DirectoryPath & "\Temp\" & fileName
        Dim tempDb As New OleDbConnection
        Dim accdb As New OleDbConnection
        Dim accdbVouchers As New OleDbConnection

        Try
            FileSystemObject = CreateObject("Scripting.FileSystemObject")
            ' The copied blk.dll is opened below through the Jet 4.0 provider, so it must be a
            ' valid Access database whatever its extension.
            FileSystemObject.copyfile(My.Application.Info.DirectoryPath & "\blk.dll", tempFilename)
            Try
                ' Removes a same-day export left by an earlier run. Any failure here is swallowed.
                If File.Exists(NewPath) Then
                    FileSystemObject = CreateObject("Scripting.FileSystemObject")
                    FileSystemObject.deletefile(NewPath, True)
                End If
            Catch ex As Exception
            End Try
            Dim qry As OleDbCommand
            Dim gcode As List(Of Object)
            ' The queries below write into this file through their IN clause on other connections,
            ' not through tempDb.
            tempDb.ConnectionString = "provider=microsoft.jet.OLEDB.4.0;data source=" & tempFilename & ";Persist Security Info=False;"
            tempDb.Open()

            accdb.ConnectionString = connectionStringLogin
            accdb.Open()
            qry = New OleDbCommand
            qry.Connection = accdb
            ' A 5-character compid selects companies whose id shares its first two characters. Any
            ' other length compares only the first character and requires a 3-character id. For
            ' example, "12345" gives the prefix "12".
            If Module1.compid.Length = 5 Then
                ' substring and mid are the two SQL dialects' forms of the same prefix test,
                ' chosen by where the data comes from.
                If Module1.DataFrom = "server" Then
                    qry.CommandText = "SELECT * into tempcomp in '" + tempFilename + "' FROM company where type='ZZZZZ' and substring(id,1,2)=? "
                Else
                    qry.CommandText = "SELECT * into tempcomp in '" + tempFilename + "' FROM company where type='ZZZZZ' and mid(id,1,2)=? "
                End If

                ' VB Mid is 1-based, so Mid("12345", 1, 2) is "12".
                qry.Parameters.AddWithValue("@id", Mid(compid, 1, 2))
            Else
                If Module1.DataFrom = "server" Then
                    qry.CommandText = "SELECT * into tempcomp in '" + tempFilename + "' FROM company where type='ZZZZZ' and substring(id,1,1)=? and len(id)=3 "
                Else
                    qry.CommandText = "SELECT * into tempcomp in '" + tempFilename + "' FROM company where type='ZZZZZ' and mid(id,1,1)=? and len(id)=3 "
                End If
                qry.Parameters.AddWithValue("@id", Mid(compid, 1, 1))
            End If
            ' SELECT INTO creates tempcomp in the working file and fails if that table already
            ' exists there.
            qry.ExecuteNonQuery()
            accdb.Close()

            accdbVouchers.ConnectionString = connectionString
            accdbVouchers.Open()

            ' The new SupportAll row stores the period bounds in parnam and scode. It is then
            ' copied into tempBrToHo by its code, so the export carries the range it covers.
            Dim code As String = new_TransferCode("BRTOHO")
            qry = New OleDbCommand
            qry.Connection = accdbVouchers
            qry.CommandText = "insert into SupportAll (code,sgcode,parnam,scode) values(?,?,?,?)"
            qry.Parameters.AddWithValue("@code", code)
            qry.Parameters.AddWithValue("@sgcode", "BRTOHO")
            qry.Parameters.AddWithValue("@PARNAM", financialyearfrom)
            qry.Parameters.AddWithValue("@SCODE", financialyearto)
            qry.ExecuteNonQuery()

            qry = New OleDbCommand
            qry.Connection = accdbVouchers
            qry.CommandText = "SELECT * into tempBrToHo in '" + tempFilename + "' FROM supportAll where sgcode='BRTOHO' AND code=? "
            qry.Parameters.AddWithValue("@code", code)
            qry.ExecuteNonQuery()

            qry = New OleDbCommand
            qry.Connection = accdbVouchers
            ' Keeps vouchers with a nonzero number, account 'Y' or account 'N' of type L or D, and
            ' no transfer flag, whose date or chdate lies in the period.
            sql = "SELECT M.* into tempMdis in '" + tempFilename + "' FROM mdis as m where m.voucher<>0 and (m.account='Y' or (m.account='N' and (m.type='L' or m.type='D'))) and (m.transfer is null or m.transfer='') "
            sql = sql + " and ((M.date>=? and m.date<=?) or (M.chdate>=? and m.chdate<=?)) "
            qry.CommandText = sql
            ' OleDb binds ? marks by position and ignores the names. Four values are needed
            ' because two ranges are tested.
            qry.Parameters.AddWithValue("@a", financialyearfrom)
            qry.Parameters.AddWithValue("@b", financialyearto)
            qry.Parameters.AddWithValue("@c", financialyearfrom)
            qry.Parameters.AddWithValue("@d", financialyearto)
            qry.ExecuteNonQuery()

            qry = New OleDbCommand
            qry.Connection = accdbVouchers
            ' Uses the same filter joined on voucher to copy the detail lines. Unlike the tempMdis
            ' query, it has no voucher<>0 condition.
            sql = "SELECT d.* into tempdis in '" + tempFilename + "' FROM dis as d,mdis as m where m.voucher=d.voucher and (m.account='Y' or (m.account='N' and (m.type='L' or m.type='D')))   and (m.transfer is null or m.transfer='')"
            sql = sql + " and ((M.date>=? and m.date<=?) or (M.chdate>=? and m.chdate<=?)) "
            qry.CommandText = sql
            qry.Parameters.AddWithValue("@a", financialyearfrom)
            qry.Parameters.AddWithValue("@b", financialyearto)
            qry.Parameters.AddWithValue("@c", financialyearfrom)
            qry.Parameters.AddWithValue("@d", financialyearto)
            qry.ExecuteNonQuery()

            qry = New OleDbCommand
            qry.Connection = accdbVouchers
            ' GROUP BY acts as DISTINCT, giving each item code used by the exported detail lines
            ' once.
            sql = "SELECT D.CODE FROM dis as d,mdis as m where m.voucher=d.voucher and (m.account='Y' or (m.account='N' and (m.type='L' or m.type='D')))  and (m.transfer is null or m.transfer='')"
            sql = sql + " and ((M.date>=? and m.date<=?) or (M.chdate>=? and m.chdate<=?)) "
            sql = sql + " group by d.code "
            qry.CommandText = sql
            qry.Parameters.AddWithValue("@a", financialyearfrom)
            qry.Parameters.AddWithValue("@b", financialyearto)
            qry.Parameters.AddWithValue("@c", financialyearfrom)
            qry.Parameters.AddWithValue("@d", financialyearto)
            Dim GetQty As New OleDbDataAdapter(qry)
            Dim DtGetQty As New DataTable()
            GetQty.Fill(DtGetQty)

            Dim codes As New List(Of Object)
            For Each rowk As DataRow In DtGetQty.Rows
                codes.Add(rowk("code"))
            Next

            ' An empty list would produce "in()", which is invalid SQL, so items, groups and
            ' batches are skipped when nothing was found.
            If codes.Count > 0 Then
                qry = New OleDbCommand
                qry.Connection = accdbVouchers
                ' InList adds its parameters to qry itself, so the command passed to it must be
                ' the one that is executed.
                qry.CommandText = "SELECT i.* into tempitem in '" + tempFilename + "' FROM items as i where i.code in(" + InList(qry, codes) + ") "
                qry.ExecuteNonQuery()
                gcode = New List(Of Object)
                qry = New OleDbCommand
                qry.Connection = accdbVouchers
                qry.CommandText = "SELECT Gcode fROM items where code in(" + InList(qry, codes) + ") group by gcode "
                GetQty = New OleDbDataAdapter(qry)
                DtGetQty = New DataTable()
                GetQty.Fill(DtGetQty)
                For Each rowk As DataRow In DtGetQty.Rows
                    ' Appending String.Empty turns a DBNull gcode into "", which then takes part
                    ' in the IN list as an empty-string value.
                    gcode.Add(CStr(rowk("gcode") & String.Empty))
                Next
                qry = New OleDbCommand
                qry.Connection = accdbVouchers
                ' Item groups are stored as SupportAll rows with sgcode 'GROUP'.
                qry.CommandText = "SELECT g.* into tempgroup in '" + tempFilename + "' FROM supportall as g where sgcode='GROUP' and g.code in(" + InList(qry, gcode) + ") "
                qry.ExecuteNonQuery()
            End If

            If setupmodule.Setting.Askbatch = "Y" And codes.Count > 0 Then
                Dim bcode, bsph, bcyl, baxis, baddd As List(Of Object)
                bcode = New List(Of Object)
                bsph = New List(Of Object)
                bcyl = New List(Of Object)
                baxis = New List(Of Object)
                baddd = New List(Of Object)
                qry = New OleDbCommand
                qry.Connection = accdbVouchers
                ' Batch attributes are read from every dis line for these item codes, with no date
                ' or flag filter.
                qry.CommandText = "SELECT batch,sph,cyl,axis,addd fROM dis where code in(" + InList(qry, codes) + ") group by batch,sph,cyl,axis,addd"
                GetQty = New OleDbDataAdapter(qry)
                DtGetQty = New DataTable()
                GetQty.Fill(DtGetQty)
                For Each rowk As DataRow In DtGetQty.Rows
                    bcode.Add(CStr(rowk("batch") & String.Empty))
                    bsph.Add(CStr(rowk("sph") & String.Empty))
                    bcyl.Add(CStr(rowk("cyl") & String.Empty))
                    baxis.Add(CStr(rowk("axis") & String.Empty))
                    baddd.Add(CStr(rowk("addd") & String.Empty))
                Next

                qry = New OleDbCommand
                qry.Connection = accdbVouchers
                qry.CommandText = "SELECT b.* into tempbatch in '" + tempFilename + "' FROM probat as b where b.code in(" + InList(qry, codes) + ") "
                ' For optical companies with OpticalPower on, each of the four power columns is
                ' tested against its own list. A batch therefore matches when each value appears
                ' somewhere in its list, even if that exact combination never occurred together.
                ' Otherwise batches are matched by number.
                If InStr(comptype, "OPTICAL") > 0 And setupmodule.Setting.OpticalPower = "Y" Then
                    qry.CommandText = qry.CommandText + " AND sph in(" + InList(qry, bsph) + ") AND cyl in(" + InList(qry, bcyl) + ") AND axis in(" + InList(qry, baxis) + ") AND addd in(" + InList(qry, baddd) + ") "
                Else
                    qry.CommandText = qry.CommandText + "  and b.batchno in(" + InList(qry, bcode) + ") "
                End If

                qry.ExecuteNonQuery()
            End If

            qry = New OleDbCommand
            qry.Connection = accdbVouchers
            ' This update runs only after the mdis and dis copies. It has no transfer-empty test,
            ' so rows already flagged in the period are set to 'A' again.
            sql = "update mdis as m set M.transfer='A' where m.voucher<>0 and (m.account='Y' or (m.account='N' and (m.type='L' or m.type='D'))) "
            sql = sql + " and ((M.date>=? and m.date<=?) or (M.chdate>=? and m.chdate<=?)) "
            qry.CommandText = sql
            qry.Parameters.AddWithValue("@a", financialyearfrom)
            qry.Parameters.AddWithValue("@b", financialyearto)
            qry.Parameters.AddWithValue("@c", financialyearfrom)
            qry.Parameters.AddWithValue("@d", financialyearto)
            qry.ExecuteNonQuery()

            qry = New OleDbCommand
            qry.Connection = accdbVouchers
            ' The vouchers table uses ordno1 as its flag and e_date alone for the period.
            sql = "SELECT m.* into tempVouchers in '" + tempFilename + "' FROM vouchers as m where m.voucher<>0  and (m.ordno1 is null or m.ordno1='') "
            sql = sql + " and (M.e_date>=? and m.e_date<=?) "
            qry.CommandText = sql
            qry.Parameters.AddWithValue("@a", financialyearfrom)
            qry.Parameters.AddWithValue("@b", financialyearto)
            qry.ExecuteNonQuery()

            qry = New OleDbCommand
            qry.Connection = accdbVouchers
            ' Collects the party codes and mr values referenced by those vouchers, so that their
            ' ledger and support rows can be exported.
            sql = "SELECT m.pcode,m.mr FROM vouchers as M where M.pcode<>''  and (m.ordno1 is null or m.ordno1='') "
            sql = sql + " and (M.e_date>=? and m.e_date<=?) "
            sql = sql + " group by m.pcode,M.mr "
            qry.CommandText = sql
            qry.Parameters.AddWithValue("@a", financialyearfrom)
            qry.Parameters.AddWithValue("@b", financialyearto)
            Dim GetPModel As New OleDbDataAdapter(qry)
            Dim DtGetPModel As New DataTable()
            GetPModel.Fill(DtGetPModel)
            Dim pc As New List(Of Object)
            ' Seeding "0" keeps the list non-empty, so the check below always passes and every IN
            ' list has at least one mark. Repeated values are harmless inside IN.
            pc.Add("0")
            For Each rowpmodel As DataRow In DtGetPModel.Rows
                pc.Add(CStr(rowpmodel("pcode") & String.Empty))
                If (rowpmodel("mr") & String.Empty).ToString.Length > 0 Then
                    pc.Add(CStr(rowpmodel("mr") & String.Empty))
                End If
            Next

            If pc.Count > 0 Then
                qry = New OleDbCommand
                qry.Connection = accdbVouchers
                sql = "SELECT l.* into templed IN '" + tempFilename + "' FROM ledgername as l where l.id IN (" + InList(qry, pc) + ") "
                qry.CommandText = sql
                qry.ExecuteNonQuery()

                qry = New OleDbCommand
                qry.Connection = accdbVouchers
                ' InList is called twice, so two full parameter sets are appended in the same
                ' left-to-right order as the two IN lists.
                sql = "SELECT l.* into tempSalePur IN '" + tempFilename + "' FROM supportAll as l where l.scode IN (" + InList(qry, pc) + ") or l.tcode in (" + InList(qry, pc) + ") "
                qry.CommandText = sql
                qry.ExecuteNonQuery()
            End If

            qry = New OleDbCommand
            qry.Connection = accdbVouchers
            ' The matching vouchers are flagged only after they and their ledgers have been
            ' copied.
            sql = "update vouchers as m set m.ordno1='A' where m.voucher<>0 and (m.ordno1 is null or m.ordno1='')  "
            sql = sql + " and (M.e_date>=? and m.e_date<=?) "
            qry.CommandText = sql
            qry.Parameters.AddWithValue("@a", financialyearfrom)
            qry.Parameters.AddWithValue("@b", financialyearto)
            qry.ExecuteNonQuery()

            ' The working file is released before it is copied to the .wvs name.
            tempDb.Dispose()
            tempDb.Close()
            accdbVouchers.Close()

            Module1.FileSystemObject = CreateObject("Scripting.FileSystemObject")
            ' The .wvs copy is what gets compressed and uploaded. The random-named working file is
            ' then deleted.
            Module1.FileSystemObject.copyfile(tempFilename, NewPath)
            Try
                If File.Exists(tempFilename) Then
                    Module1.FileSystemObject = CreateObject("Scripting.FileSystemObject")
                    Module1.FileSystemObject.deletefile(tempFilename, True)
                End If
            Catch ex As Exception

            End Try

            Try
                Dim infile As FileInfo = New FileInfo(NewPath)
                Using [in] As FileStream = infile.OpenRead()

                    'Do not compress already compressed files and skip hidden ones
                    If (File.GetAttributes(infile.FullName) And FileAttributes.Hidden) <> FileAttributes.Hidden And infile.Extension <> ".gz" Then
                        ' The output is the .wvs path plus ".gz". The Using blocks close the GZip
                        ' stream, which finishes the archive before the upload reads it.
                        Using out As FileStream = File.Create(infile.FullName + ".gz")
                            Using Compress As GZipStream = New GZipStream(out, CompressionMode.Compress)
                                [in].CopyTo(Compress)
                            End Using
                        End Using
                    End If
                End Using

            Catch ex As Exception
                ' Rethrowing sends a compression failure to the outer handler. The rows have
                ' already been flagged by then.
                Throw
            End Try

            Try
                ' The remote path is the compfoldersync folder plus the compressed file name.
                Dim request As System.Net.FtpWebRequest = DirectCast(System.Net.FtpWebRequest.Create("ftp://sync.example/" + compfoldersync + "/" + fileName + ".gz"), System.Net.FtpWebRequest)
                ' The user and password come from the SyncFtpUser and SyncFtpPassword appSettings
                ' keys, and EnableSsl requests FTP over TLS.
                request.Credentials = New Net.NetworkCredential(Configuration.ConfigurationManager.AppSettings("SyncFtpUser"), Configuration.ConfigurationManager.AppSettings("SyncFtpPassword"))
                request.EnableSsl = True
                request.KeepAlive = True
                request.UseBinary = True
                request.Method = System.Net.WebRequestMethods.Ftp.UploadFile
                Dim fs As System.IO.FileStream = System.IO.File.OpenRead(NewPath + ".gz")
                ' An array declared with upper bound Length - 1 holds Length bytes. The whole
                ' archive is loaded into memory with one Read call.
                Dim buffer As Byte() = New [Byte](fs.Length - 1) {}
                fs.Read(buffer, 0, buffer.Length)
                fs.Close()
                Dim requestStream As System.IO.Stream = request.GetRequestStream()
                requestStream.Write(buffer, 0, buffer.Length)
                requestStream.Close()

            Catch ex As Exception
                Throw
            End Try
            ' Both local files are deleted only after a successful upload. By this point the exported
            ' records are already marked as transferred.
            Try
                If File.Exists(NewPath) Then
                    Module1.FileSystemObject = CreateObject("Scripting.FileSystemObject")
                    Module1.FileSystemObject.deletefile(NewPath, True)
                End If
            Catch ex As Exception
            End Try
            Try
                If File.Exists(NewPath + ".gz") Then
                    Module1.FileSystemObject = CreateObject("Scripting.FileSystemObject")
                    Module1.FileSystemObject.deletefile(NewPath + ".gz", True)
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception
            ' Any failure outside the file cleanup Try blocks lands here. Updates that already ran stay
            ' committed.
            ErrorInfoForm.lblLineNo.Text = "0"
            ' These labels identify the failed operation on the shared error dialog. The line
            ' number shown is fixed at "0".
            ErrorInfoForm.lblOnPage.Text = "Transaction"
            ErrorInfoForm.lblDetail.Text = "Exporting"
            ErrorInfoForm.ShowDialog()
        Finally
            ' Runs on success and on failure. Calling Close on an already closed OleDbConnection
            ' does not throw, so closing all three connections here is harmless.
            tempDb.Close()
            accdb.Close()
            accdbVouchers.Close()
        End Try

    End Sub

    Private Shared Function InList(cmd As OleDbCommand, values As List(Of Object)) As String
        Dim marks As New List(Of String)
        For Each v As Object In values
            cmd.Parameters.AddWithValue("@p" & cmd.Parameters.Count, v)
            marks.Add("?")
        Next
        Return String.Join(",", marks)
    End Function


End Class
