' Exports a date range of business records from the main database into a new Jet database file,
' which is then copied into the Exports folder under a user-chosen name with a .wvs extension.
' Export_Transaction copies a template file to a randomly named temp .mdb and opens it as cn. It
' fills that file table by table: each query result goes to mainform.CreateTable_UPdateData with a
' temp table name and a flag that is False on the first write to that name and True on later
' writes. The YES/NO text boxes, the date range and the series lists choose which mdis and
' vouchers rows are read. While reading them, the method builds comma lists of voucher numbers and
' quoted party codes, which drive the follow-up queries for lines, items, groups, batches, ledgers
' and supportAll rows, and the exported source rows are then flagged with 'A'. SqlText quotes
' codes for IN lists and SeriesText strips the wrapper characters from series entries.
Imports System.Data.OleDb

Partial Public Class DataImportExportForm
   Inherits Form


   ''' <summary>
   ''' Runs the whole export on the UI thread. It asks for a file name, disables the form behind a
   ''' wait window, copies the selected data into the temp database, copies that file to the export
   ''' path and reports success. If an exception reaches the outer Catch, it cleans up and shows
   ''' ErrorInfoForm instead. The form is re-enabled and the wait windows closed after either
   ''' outcome. It reads form state that it does not set here: DataFrom, compid, the date and option
   ''' text boxes, the mySeries lists, Setting and comptype.
   ''' </summary>
   Public Sub Export_Transaction()
      Dim strsql As String = String.Empty
      ' mPostText is the substring function name spliced into every series filter below. Jet SQL
      ' uses mid, and a DataFrom of "server" switches it to substring, the same split used by the
      ' company query.
      Dim mPostText As String = "mid"

      If DataFrom = "server" Then mPostText = "substring"

      ' InputBox returns an empty string both on Cancel and on an empty entry, so either one ends
      ' the method here, before the form is disabled or any file is touched.
      reply = InputBox("File name for Export Format", "File Name", "")
      If reply.ToString.Length = 0 Then Exit Sub

      Me.Enabled = False

      ' The shadow window is closed before being shown again so it is not already open. The wait
      ' form is aligned on it and both are refreshed so the message paints before the long
      ' synchronous work blocks the message loop.
      WaitShadow.Close()
      WaitShadow.Show()
      pleasewaitform.lblMsg1.Text = "Exporting Data"
      WaitShadow.ShadoAlign(pleasewaitform)
      pleasewaitform.Show()
      Me.Refresh()
      pleasewaitform.Refresh()

      Dim r As New Random
      ' The working database gets a random integer name in the Temp folder, for example
      ' Temp\1804289383.mdb. Only the final export name comes from the user, so the temp file name
      ' does not depend on what was typed.
      Dim MyExcelFilename As String = My.Application.Info.DirectoryPath & "\Temp\" & CType(r.Next, String) & ".mdb"
      ' The export file is the user's reply with a .wvs extension in the Exports folder, and it is
      ' written only at the end by copying the finished temp database.
      Dim mFilename As String = My.Application.Info.DirectoryPath & "\Exports\" & reply & ".wvs"

      Dim TransfName As String = String.Empty
      ' cmd and cn are declared outside the Try so the Catch can reach them: it closes whichever
      ' connection the last command used and disposes cn.
      Dim cmd As New OleDbCommand
      Dim cn As New OleDbConnection
      Try
         FileSystemObject = CreateObject("Scripting.FileSystemObject")
         ' blk.dll is copied, not opened, to become the temp .mdb. The connection string below
         ' opens that copy with the Jet 4.0 provider, and every temp table is created inside it.
         FileSystemObject.copyfile(My.Application.Info.DirectoryPath & "\blk.dll", MyExcelFilename)
         Try
            ' An existing export with the same name is deleted first. Any exception from that
            ' delete is swallowed, so the export continues either way.
            If IO.File.Exists(mFilename) Then
               FileSystemObject = CreateObject("Scripting.FileSystemObject")
               FileSystemObject.deletefile(mFilename, True)
            End If
         Catch ex As Exception
         End Try
         cn.ConnectionString = "provider=microsoft.jet.OLEDB.4.0;data source=" & MyExcelFilename & ";Persist Security Info=False;"
         cn.Open()

         Dim da As New OleDbDataAdapter()
         Dim dt As DataTable
         Dim cnmain As New OleDbConnection
         ' Company rows come from the database behind connectionStringLogin, which is separate
         ' from the connectionString used by cnExo. cnmain is opened only for this single read and
         ' closed once the rows are copied.
         cnmain.ConnectionString = connectionStringLogin
         cnmain.Open()

         cmd = New OleDbCommand
         cmd.Connection = cnmain

         ' A five-character compid selects companies whose id starts with its first two
         ' characters. Any other length matches on the first character and also requires a
         ' three-character id. Example: compid "AB123" binds "AB", while compid "A12" binds "A".
         If compid.Length = 5 Then
            If DataFrom = "server" Then
               cmd.CommandText = "SELECT * FROM company where type='ZZZZZ' and substring(id,1,2)=? "
            Else
               cmd.CommandText = "SELECT * FROM company where type='ZZZZZ' and mid(id,1,2)=? "
            End If
            ' OleDb parameters are positional ("?"), so names such as "@id" are only labels; the
            ' order of AddWithValue calls must match the order of the placeholders.
            cmd.Parameters.AddWithValue("@id", Mid(compid, 1, 2))
         Else
            If DataFrom = "server" Then
               cmd.CommandText = "SELECT * FROM company where type='ZZZZZ' and substring(id,1,1)=? and len(id)=3 "
            Else
               cmd.CommandText = "SELECT * FROM company where type='ZZZZZ' and mid(id,1,1)=? and len(id)=3 "
            End If
            cmd.Parameters.AddWithValue("@id", Mid(compid, 1, 1))
         End If

         da = New OleDbDataAdapter(cmd)
         dt = New DataTable
         da.Fill(dt)
         ' This is the first and only write of tempcomp, so the flag is False.
         mainform.CreateTable_UPdateData(cn, dt, "tempcomp", False)
         cnmain.Close()

         Dim cnExo As New OleDbConnection
         cnExo.ConnectionString = connectionString

         ' The code returned by new_TransferCode keys a new SupportAll row that stores this
         ' export's from-date text in parnam and to-date text in scode. The same trCode is used to
         ' read that row straight back for tempBrToHo, so both statements must use it.
         Dim trCode As String = new_TransferCode("BRTOHO")

         cmd = New OleDbCommand
         cmd.Connection = cnExo
         cmd.CommandText = "insert into SupportAll (code,sgcode,parnam,scode) values(?,?,?,?)"
         cmd.Parameters.AddWithValue("@code", trCode)
         cmd.Parameters.AddWithValue("@sgcode", "BRTOHO")
         cmd.Parameters.AddWithValue("@PARNAM", txtDateFrom.Text)
         cmd.Parameters.AddWithValue("@SCODE", txtDateTo.Text)
         ' cnExo is opened and closed around each statement rather than held open for the whole
         ' method. If a statement throws while it is open, the Catch closes it through
         ' cmd.Connection.
         cnExo.Open()
         cmd.ExecuteNonQuery()
         cnExo.Close()

         cmd = New OleDbCommand
         cmd.Connection = cnExo
         cmd.CommandText = "SELECT * FROM supportAll where sgcode='BRTOHO' AND code=? "
         cmd.Parameters.AddWithValue("@code", trCode)
         da = New OleDbDataAdapter(cmd)
         dt = New DataTable
         cnExo.Open()
         da.Fill(dt)
         cnExo.Close()
         mainform.CreateTable_UPdateData(cn, dt, "tempBrToHo", False)

         ' DisCodeList starts as '0' so the ledger IN lists below are never empty. Each code added
         ' is quoted by SqlText and prefixed with a comma, giving for example '0','C01','C07'. A
         ' code is skipped when InStr already finds its quoted text anywhere in the list.
         Dim DisCodeList As String = "'0'"
         ' VouchersUpdated records whether tempVouchers has been written yet. The voucher-book
         ' sections below use it to choose the False flag on the first write and True afterwards.
         Dim VouchersUpdated As Boolean = False
         ' Document rows from mdis, with their lines, items, groups and batches, are exported only
         ' when txtInventory reads exactly "WITH INVENTORY". Every text box test in this method is
         ' an exact, case-sensitive string comparison.
         If txtInventory.Text = "WITH INVENTORY" Then

            ' Vouchers gathers voucher numbers, each followed by a comma (for example "12,15,").
            ' The trailing comma is trimmed later, and the list is spliced unquoted into several
            ' IN clauses.
            Dim Vouchers As String = String.Empty

            ' vdata plays the same role for tempMdis across the five mdis sections: whichever
            ' section runs first passes False, and every later one passes True.
            Dim vdata As Boolean = False

            If txtTfSales.Text = "YES" Then
               cmd = New OleDbCommand
               cmd.Connection = cnExo
               ' Only rows with a non-zero voucher and account 'Y' are taken. The date range is
               ' inclusive at both ends.
               strsql = "SELECT M.* FROM mdis m where m.voucher<>0 and m.account='Y' and (m.type='S') "

               strsql += " and (M.date>=? and m.date<=?) "

               ' When mySeries has entries, one prefix test per entry is ORed together. Each entry
               ' is expected to carry one wrapper character at each end, so the prefix length is
               ' Len minus 2 and SeriesText binds the inner text. Example: "'AB','XYZ'" gives and
               ' ( mid(m.vcn,1,2)=? or mid(m.vcn,1,3)=? ) with parameters AB and XYZ.
               If Trim(mySeries & String.Empty) <> "" Then
                  Dim myINV() As String = Split(mySeries, ",")
                  strsql += " and ("
                  For i As Integer = 0 To myINV.Length - 1
                     strsql += " " + mPostText + "(m.vcn,1," & Len(myINV(i)) - 2 & ")=? or"
                  Next
                  ' This cuts the last two characters, which are the final "or", leaving a
                  ' trailing space before the closing parenthesis.
                  strsql = Mid(strsql, 1, Len(strsql) - 2)
                  strsql = strsql & ")"
               End If

               cmd.CommandText = strsql
               ' The two dates are bound first because their placeholders come first in the text.
               ' Convert.ToDateTime throws on text that does not parse, and the outer Catch
               ' handles that.
               cmd.Parameters.AddWithValue("@a", Convert.ToDateTime(txtDateFrom.Text))
               cmd.Parameters.AddWithValue("@b", Convert.ToDateTime(txtDateTo.Text))
               If Trim(mySeries & String.Empty) <> "" Then
                  ' The same string is split again, so the series parameters come in the same
                  ' order and number as the placeholders built above.
                  For Each mItem As String In Split(mySeries, ",")
                     cmd.Parameters.AddWithValue("@s", SeriesText(mItem))
                  Next
               End If
               da = New OleDbDataAdapter(cmd)
               dt = New DataTable
               cnExo.Open()
               da.Fill(dt)
               cnExo.Close()

               ' This is the first write of tempMdis, because the sales section is the first that
               ' can run.
               mainform.CreateTable_UPdateData(cn, dt, "tempMdis", False)
               vdata = True
               ' For each row, these codes are added to DisCodeList: the party code codep, mr when
               ' it is not empty, and each othcode1 to othcode3 whose matching othamt is non-zero.
               ' Val returns 0 for empty or non-numeric text, so a code paired with such an amount
               ' is left out.
               For Each ro As DataRow In dt.Rows
                  Vouchers += ro("voucher") & ","
                  If InStr(DisCodeList, SqlText(ro("codep"))) = 0 Then
                     DisCodeList += "," & SqlText(ro("codep"))
                  End If
                  ' Concatenating with String.Empty turns a null column into an empty string
                  ' before the test. The & operator binds tighter than <>, so the comparison
                  ' applies to the concatenated text.
                  If ro("mr") & String.Empty <> "" Then
                     If InStr(DisCodeList, SqlText(ro("mr"))) = 0 Then
                        DisCodeList += "," & SqlText(ro("mr"))
                     End If
                  End If
                  If Val(ro("othamt1") & String.Empty) <> 0 AndAlso ro("othcode1") & String.Empty <> "" Then
                     If InStr(DisCodeList, SqlText(ro("othcode1"))) = 0 Then
                        DisCodeList += "," & SqlText(ro("othcode1"))
                     End If
                  End If
                  If Val(ro("othamt2") & String.Empty) <> 0 AndAlso ro("othcode2") & String.Empty <> "" Then
                     If InStr(DisCodeList, SqlText(ro("othcode2"))) = 0 Then
                        DisCodeList += "," & SqlText(ro("othcode2"))
                     End If
                  End If
                  If Val(ro("othamt3") & String.Empty) <> 0 AndAlso ro("othcode3") & String.Empty <> "" Then
                     If InStr(DisCodeList, SqlText(ro("othcode3"))) = 0 Then
                        DisCodeList += "," & SqlText(ro("othcode3"))
                     End If
                  End If
               Next
            End If


            ' Rows of type 'P' have no series filter: every account 'Y' row with a non-zero
            ' voucher in the date range is taken.
            If txtTfPurchase.Text = "YES" Then
               cmd = New OleDbCommand
               cmd.Connection = cnExo
               strsql = "SELECT M.* FROM mdis as m where m.voucher<>0 and (m.account='Y') and (m.type='P') "
               strsql += " and (M.date>=? and m.date<=?) "
               cmd.CommandText = strsql
               cmd.Parameters.AddWithValue("@a", Convert.ToDateTime(txtDateFrom.Text))
               cmd.Parameters.AddWithValue("@b", Convert.ToDateTime(txtDateTo.Text))
               da = New OleDbDataAdapter(cmd)
               dt = New DataTable
               cnExo.Open()
               da.Fill(dt)
               cnExo.Close()
               ' False is passed only when the sales section did not run; otherwise these rows go
               ' to the existing tempMdis with True.
               If vdata = True Then
                  mainform.CreateTable_UPdateData(cn, dt, "tempMdis", True)
               Else
                  mainform.CreateTable_UPdateData(cn, dt, "tempMdis", False)
               End If
               vdata = True

               ' Voucher numbers and party codes are collected here by the same rules as in the
               ' sales loop.
               For Each ro As DataRow In dt.Rows
                  Vouchers += ro("voucher") & ","
                  If InStr(DisCodeList, SqlText(ro("codep"))) = 0 Then
                     DisCodeList += "," & SqlText(ro("codep"))
                  End If
                  If ro("mr") & String.Empty <> "" Then
                     If InStr(DisCodeList, SqlText(ro("mr"))) = 0 Then
                        DisCodeList += "," & SqlText(ro("mr"))
                     End If
                  End If
                  If Val(ro("othamt1") & String.Empty) <> 0 AndAlso ro("othcode1") & String.Empty <> "" Then
                     If InStr(DisCodeList, SqlText(ro("othcode1"))) = 0 Then
                        DisCodeList += "," & SqlText(ro("othcode1"))
                     End If
                  End If
                  If Val(ro("othamt2") & String.Empty) <> 0 AndAlso ro("othcode2") & String.Empty <> "" Then
                     If InStr(DisCodeList, SqlText(ro("othcode2"))) = 0 Then
                        DisCodeList += "," & SqlText(ro("othcode2"))
                     End If
                  End If
                  If Val(ro("othamt3") & String.Empty) <> 0 AndAlso ro("othcode3") & String.Empty <> "" Then
                     If InStr(DisCodeList, SqlText(ro("othcode3"))) = 0 Then
                        DisCodeList += "," & SqlText(ro("othcode3"))
                     End If
                  End If
               Next

            End If

            ' Rows of type 'R' are filtered by the mySeriesSR list, using the same prefix scheme
            ' on vcn.
            If txtTfSR.Text = "YES" Then
               cmd = New OleDbCommand
               cmd.Connection = cnExo
               strsql = "SELECT M.* FROM mdis m where m.voucher<>0 and m.account='Y' and (m.type='R') "
               strsql += " and (M.date>=? and m.date<=?) "

               If Trim(mySeriesSR & String.Empty) <> "" Then
                  Dim myINV() As String = Split(mySeriesSR, ",")
                  strsql += " and ("
                  For i As Integer = 0 To myINV.Length - 1
                     strsql += " " + mPostText + "(m.vcn,1," & Len(myINV(i)) - 2 & ")=? or"
                  Next
                  ' This drops the last "or" of the generated SR filter, as in the sales section.
                  strsql = Mid(strsql, 1, Len(strsql) - 2)
                  strsql = strsql & ")"
               End If


               cmd.CommandText = strsql
               cmd.Parameters.AddWithValue("@a", Convert.ToDateTime(txtDateFrom.Text))
               cmd.Parameters.AddWithValue("@b", Convert.ToDateTime(txtDateTo.Text))
               If Trim(mySeriesSR & String.Empty) <> "" Then
                  For Each mItem As String In Split(mySeriesSR, ",")
                     cmd.Parameters.AddWithValue("@s", SeriesText(mItem))
                  Next
               End If
               da = New OleDbDataAdapter(cmd)
               dt = New DataTable
               cnExo.Open()
               da.Fill(dt)
               cnExo.Close()
               ' Whether the flag is False depends on which earlier mdis sections ran, as tracked
               ' by vdata.
               If vdata = True Then
                  mainform.CreateTable_UPdateData(cn, dt, "tempMdis", True)
               Else
                  mainform.CreateTable_UPdateData(cn, dt, "tempMdis", False)
               End If
               vdata = True

               For Each ro As DataRow In dt.Rows
                  Vouchers += ro("voucher") & ","
                  If InStr(DisCodeList, SqlText(ro("codep"))) = 0 Then
                     DisCodeList += "," & SqlText(ro("codep"))
                  End If
                  If ro("mr") & String.Empty <> "" Then
                     If InStr(DisCodeList, SqlText(ro("mr"))) = 0 Then
                        DisCodeList += "," & SqlText(ro("mr"))
                     End If
                  End If
                  If Val(ro("othamt1") & String.Empty) <> 0 AndAlso ro("othcode1") & String.Empty <> "" Then
                     If InStr(DisCodeList, SqlText(ro("othcode1"))) = 0 Then
                        DisCodeList += "," & SqlText(ro("othcode1"))
                     End If
                  End If
                  If Val(ro("othamt2") & String.Empty) <> 0 AndAlso ro("othcode2") & String.Empty <> "" Then
                     If InStr(DisCodeList, SqlText(ro("othcode2"))) = 0 Then
                        DisCodeList += "," & SqlText(ro("othcode2"))
                     End If
                  End If
                  If Val(ro("othamt3") & String.Empty) <> 0 AndAlso ro("othcode3") & String.Empty <> "" Then
                     If InStr(DisCodeList, SqlText(ro("othcode3"))) = 0 Then
                        DisCodeList += "," & SqlText(ro("othcode3"))
                     End If
                  End If
               Next
            End If

            ' Rows of type 'B' are filtered by the mySeriesPR list on vcn.
            If txtTfPR.Text = "YES" Then
               cmd = New OleDbCommand
               cmd.Connection = cnExo
               strsql = "SELECT M.* FROM mdis as m where m.voucher<>0 and (m.account='Y') and (m.type='B') "
               strsql += " and (M.date>=? and m.date<=?) "
               If Trim(mySeriesPR & String.Empty) <> "" Then
                  Dim myINV() As String = Split(mySeriesPR, ",")
                  strsql += " and ("
                  For i As Integer = 0 To myINV.Length - 1
                     strsql += " " + mPostText + "(m.vcn,1," & Len(myINV(i)) - 2 & ")=? or"
                  Next
                  strsql = Mid(strsql, 1, Len(strsql) - 2)
                  strsql = strsql & ")"
               End If
               cmd.CommandText = strsql
               cmd.Parameters.AddWithValue("@a", Convert.ToDateTime(txtDateFrom.Text))
               cmd.Parameters.AddWithValue("@b", Convert.ToDateTime(txtDateTo.Text))
               If Trim(mySeriesPR & String.Empty) <> "" Then
                  For Each mItem As String In Split(mySeriesPR, ",")
                     cmd.Parameters.AddWithValue("@s", SeriesText(mItem))
                  Next
               End If
               da = New OleDbDataAdapter(cmd)
               dt = New DataTable
               cnExo.Open()
               da.Fill(dt)
               cnExo.Close()
               If vdata = True Then
                  mainform.CreateTable_UPdateData(cn, dt, "tempMdis", True)
               Else
                  mainform.CreateTable_UPdateData(cn, dt, "tempMdis", False)
               End If
               vdata = True

               For Each ro As DataRow In dt.Rows
                  Vouchers += ro("voucher") & ","
                  If InStr(DisCodeList, SqlText(ro("codep"))) = 0 Then
                     DisCodeList += "," & SqlText(ro("codep"))
                  End If
                  If ro("mr") & String.Empty <> "" Then
                     If InStr(DisCodeList, SqlText(ro("mr"))) = 0 Then
                        DisCodeList += "," & SqlText(ro("mr"))
                     End If
                  End If
                  If Val(ro("othamt1") & String.Empty) <> 0 AndAlso ro("othcode1") & String.Empty <> "" Then
                     If InStr(DisCodeList, SqlText(ro("othcode1"))) = 0 Then
                        DisCodeList += "," & SqlText(ro("othcode1"))
                     End If
                  End If
                  If Val(ro("othamt2") & String.Empty) <> 0 AndAlso ro("othcode2") & String.Empty <> "" Then
                     If InStr(DisCodeList, SqlText(ro("othcode2"))) = 0 Then
                        DisCodeList += "," & SqlText(ro("othcode2"))
                     End If
                  End If
                  If Val(ro("othamt3") & String.Empty) <> 0 AndAlso ro("othcode3") & String.Empty <> "" Then
                     If InStr(DisCodeList, SqlText(ro("othcode3"))) = 0 Then
                        DisCodeList += "," & SqlText(ro("othcode3"))
                     End If
                  End If
               Next
            End If

            ' This section differs from the others. It takes account 'N' rows of type 'L', filters
            ' on chdate instead of date, and applies the series prefixes to challan rather than
            ' vcn. Its series list is mySeriesPR, the same list used by the section above.
            If TxtTfOI.Text = "YES" Then
               cmd = New OleDbCommand
               cmd.Connection = cnExo
               strsql = "SELECT M.* FROM mdis as m where m.voucher<>0 and (m.account='N') and (m.type='L') "
               strsql += " and (M.chdate>=? and m.chdate<=?) "
               If Trim(mySeriesPR & String.Empty) <> "" Then
                  Dim myINV() As String = Split(mySeriesPR, ",")
                  strsql += " and ("
                  For i As Integer = 0 To myINV.Length - 1
                     strsql += " " + mPostText + "(m.challan,1," & Len(myINV(i)) - 2 & ")=? or"
                  Next
                  strsql = Mid(strsql, 1, Len(strsql) - 2)
                  strsql = strsql & ")"
               End If
               cmd.CommandText = strsql
               cmd.Parameters.AddWithValue("@a", Convert.ToDateTime(txtDateFrom.Text))
               cmd.Parameters.AddWithValue("@b", Convert.ToDateTime(txtDateTo.Text))
               If Trim(mySeriesPR & String.Empty) <> "" Then
                  For Each mItem As String In Split(mySeriesPR, ",")
                     cmd.Parameters.AddWithValue("@s", SeriesText(mItem))
                  Next
               End If
               da = New OleDbDataAdapter(cmd)
               dt = New DataTable
               cnExo.Open()
               da.Fill(dt)
               cnExo.Close()
               If vdata = True Then
                  mainform.CreateTable_UPdateData(cn, dt, "tempMdis", True)
               Else
                  mainform.CreateTable_UPdateData(cn, dt, "tempMdis", False)
               End If
               vdata = True

               ' Rows from this section also add their voucher numbers to Vouchers, so the
               ' transfer update and the line, item and voucher reads below include them.
               For Each ro As DataRow In dt.Rows
                  Vouchers += ro("voucher") & ","
                  If InStr(DisCodeList, SqlText(ro("codep"))) = 0 Then
                     DisCodeList += "," & SqlText(ro("codep"))
                  End If
                  If ro("mr") & String.Empty <> "" Then
                     If InStr(DisCodeList, SqlText(ro("mr"))) = 0 Then
                        DisCodeList += "," & SqlText(ro("mr"))
                     End If
                  End If
                  If Val(ro("othamt1") & String.Empty) <> 0 AndAlso ro("othcode1") & String.Empty <> "" Then
                     If InStr(DisCodeList, SqlText(ro("othcode1"))) = 0 Then
                        DisCodeList += "," & SqlText(ro("othcode1"))
                     End If
                  End If
                  If Val(ro("othamt2") & String.Empty) <> 0 AndAlso ro("othcode2") & String.Empty <> "" Then
                     If InStr(DisCodeList, SqlText(ro("othcode2"))) = 0 Then
                        DisCodeList += "," & SqlText(ro("othcode2"))
                     End If
                  End If
                  If Val(ro("othamt3") & String.Empty) <> 0 AndAlso ro("othcode3") & String.Empty <> "" Then
                     If InStr(DisCodeList, SqlText(ro("othcode3"))) = 0 Then
                        DisCodeList += "," & SqlText(ro("othcode3"))
                     End If
                  End If
               Next
            End If
            ' Everything else in the inventory branch needs at least one voucher to have been
            ' found. With none, no lines, items, groups, batches or voucher headers are exported
            ' here, even when txtOpening is YES.
            If Vouchers.Length > 0 Then
               Vouchers = Mid(Vouchers, 1, Len(Vouchers) - 1)

               cmd = New OleDbCommand
               cmd.Connection = cnExo
               ' The source mdis rows are flagged transfer='A' right after being read, before the
               ' remaining reads, and the Catch does not undo this update. The condition accepts
               ' the account 'Y' rows and the account 'N' type 'L' rows gathered above.
               cmd.CommandText = "update mdis set transfer='A' where voucher<>0 and (account='Y' or (account='N' and type='L')) and voucher in(" & Vouchers & ") "
               cnExo.Open()
               cmd.ExecuteNonQuery()
               cnExo.Close()

               cmd = New OleDbCommand
               cmd.Connection = cnExo
               ' All dis lines of the collected vouchers go to tempdis, and this same table is
               ' then scanned for item codes.
               cmd.CommandText = "SELECT d.* FROM dis as d where d.voucher in (" & Vouchers & ") "
               da = New OleDbDataAdapter(cmd)
               dt = New DataTable
               cnExo.Open()
               da.Fill(dt)
               cnExo.Close()
               mainform.CreateTable_UPdateData(cn, dt, "tempdis", False)

               Dim StCode As String = String.Empty
               ' StCode collects the item codes found on those lines, each followed by a comma.
               ' They are spliced unquoted into the items, dis and probat IN lists.
               For Each ro As DataRow In dt.Rows
                  If InStr(StCode, "," & ro("code") & ",") = 0 Then
                     StCode += ro("code") & ","
                  End If
               Next
               If StCode.Length > 0 Then
                  StCode = Mid(StCode, 1, Len(StCode) - 1)
               End If

               ' With txtOpening "YES", every item and every GROUP row is exported regardless of
               ' StCode. With "NO", only the items used by the exported lines and their groups are
               ' exported. Any other value also takes the all-items branch at the next test.
               If StCode.Length > 0 Or txtOpening.Text = "YES" Then

                  cmd = New OleDbCommand
                  cmd.Connection = cnExo
                  If txtOpening.Text = "NO" Then
                     cmd.CommandText = "SELECT i.* FROM items as i where i.code in(" & StCode & ") "
                  Else
                     cmd.CommandText = "SELECT i.* FROM items as i  "
                  End If
                  da = New OleDbDataAdapter(cmd)
                  dt = New DataTable
                  cnExo.Open()
                  da.Fill(dt)
                  cnExo.Close()
                  mainform.CreateTable_UPdateData(cn, dt, "tempitem", False)

                  Dim StGcode As String = String.Empty

                  If txtOpening.Text = "NO" Then
                     cmd = New OleDbCommand
                     cmd.Connection = cnExo
                     ' The gcode values are read from items grouped by gcode, so each group code
                     ' appears once, quoted by SqlText, in StGcode.
                     cmd.CommandText = "SELECT Gcode fROM items where code in(" & StCode & ") group by gcode "
                     da = New OleDbDataAdapter(cmd)
                     dt = New DataTable
                     cnExo.Open()
                     da.Fill(dt)
                     cnExo.Close()
                     For Each ro As DataRow In dt.Rows
                        StGcode += SqlText(ro("gcode")) & ","
                     Next
                     If StGcode.Length > 0 Then
                        StGcode = Mid(StGcode, 1, Len(StGcode) - 1)
                     End If
                  End If

                  cmd = New OleDbCommand
                  cmd.Connection = cnExo
                  ' The IIf adds the group-code filter only when txtOpening is "NO"; otherwise
                  ' every supportall row with sgcode GROUP goes to tempGroup.
                  cmd.CommandText = "SELECT g.*  FROM supportall as g where sgcode='GROUP' " & IIf(txtOpening.Text = "NO", " and g.code in(" & StGcode & ") ", "")
                  da = New OleDbDataAdapter(cmd)
                  dt = New DataTable
                  cnExo.Open()
                  da.Fill(dt)
                  cnExo.Close()
                  mainform.CreateTable_UPdateData(cn, dt, "tempGroup", False)


               End If
               ' Batch rows from probat are exported only when Setting.Askbatch is "Y", under the
               ' same StCode or opening condition used for items.
               If Setting.Askbatch = "Y" And (StCode.Length > 0 Or txtOpening.Text = "YES") Then

                  Dim StBatchNo As String = String.Empty
                  Dim StSph As String = String.Empty
                  Dim StCyl As String = String.Empty
                  Dim StAxis As String = String.Empty
                  Dim StAdd As String = String.Empty

                  If txtOpening.Text = "NO" Then
                     cmd = New OleDbCommand
                     cmd.Connection = cnExo
                     ' This reads distinct batch and power-column combinations from dis by item
                     ' code alone, so lines from vouchers outside this export also contribute
                     ' batch numbers.
                     cmd.CommandText = "SELECT batch,sph,cyl,axis,addd fROM dis where code in(" & StCode & ") group by batch,sph,cyl,axis,addd"
                     da = New OleDbDataAdapter(cmd)
                     Dim dtBatch As New DataTable
                     cnExo.Open()
                     da.Fill(dtBatch)
                     cnExo.Close()
                     For Each ro As DataRow In dtBatch.Rows
                        StBatchNo += SqlText(ro("batch")) & ","
                        StSph += SqlText(ro("sph")) & ","
                        StCyl += SqlText(ro("cyl")) & ","
                        StAxis += SqlText(ro("axis")) & ","
                        StAdd += SqlText(ro("addd")) & ","
                     Next
                     If StBatchNo.Length > 0 Then
                        StBatchNo = Mid(StBatchNo, 1, Len(StBatchNo) - 1)
                     End If
                     If StSph.Length > 0 Then
                        StSph = Mid(StSph, 1, Len(StSph) - 1)
                     End If
                     If StCyl.Length > 0 Then
                        StCyl = Mid(StCyl, 1, Len(StCyl) - 1)
                     End If
                     If StAxis.Length > 0 Then
                        StAxis = Mid(StAxis, 1, Len(StAxis) - 1)
                     End If
                     If StAdd.Length > 0 Then
                        StAdd = Mid(StAdd, 1, Len(StAdd) - 1)
                     End If
                  End If
                  cmd = New OleDbCommand
                  cmd.Connection = cnExo
                  If txtOpening.Text = "NO" Then
                     cmd.CommandText = "SELECT b.* FROM probat as b where b.code in(" & StCode & ") "
                     ' For a comptype containing OPTICAL with Setting.OpticalPower "Y", the
                     ' batch-number filter is left out, so every probat row of the exported items
                     ' is taken. In all other cases only batches listed in StBatchNo are kept.
                     If Not (InStr(comptype, "OPTICAL") > 0 And Setting.OpticalPower = "Y") Then
                        cmd.CommandText += "  and b.batchno in(" & StBatchNo & ") "
                     End If
                  Else
                     cmd.CommandText = "SELECT b.* FROM probat as b  "
                  End If

                  da = New OleDbDataAdapter(cmd)
                  dt = New DataTable
                  cnExo.Open()
                  da.Fill(dt)
                  cnExo.Close()
                  mainform.CreateTable_UPdateData(cn, dt, "tempBatch", False)
               End If


               cmd = New OleDbCommand
               cmd.Connection = cnExo
               ' The header rows of the inventory vouchers are the first write of tempVouchers.
               ' Setting VouchersUpdated afterwards makes every later voucher-book section pass
               ' True.
               cmd.CommandText = "SELECT m.* FROM vouchers as m where m.voucher<>0 and voucher in(" & Vouchers & ") "
               da = New OleDbDataAdapter(cmd)
               dt = New DataTable
               cnExo.Open()
               da.Fill(dt)
               cnExo.Close()
               mainform.CreateTable_UPdateData(cn, dt, "tempVouchers", False)
               VouchersUpdated = True

               cmd = New OleDbCommand
               cmd.Connection = cnExo
               ' Voucher headers are flagged ordno1='A' only after they have been copied into the
               ' temp database.
               cmd.CommandText = "update vouchers set ordno1='A' where voucher<>0 and voucher in(" & Vouchers & ")  "
               cnExo.Open()
               cmd.ExecuteNonQuery()
               cnExo.Close()
            End If
         End If

         ' Vouchers1 gathers voucher numbers from the five voucher-book sections below, which run
         ' whether or not the inventory branch ran.
         Dim Vouchers1 As String = String.Empty
         If txtTfReceipt.Text = "YES" Then
            cmd = New OleDbCommand
            cmd.Connection = cnExo
            ' Receipts are rows with book 'R' and the type literal exactly as written, including
            ' its leading space, filtered on e_date. Series prefixes here apply to vchno.
            strsql = "SELECT m.* FROM vouchers as m where m.voucher<>0 and m.book='R' and m.[type]=' C' "
            strsql += " and (M.e_date>=? and m.e_date<=?) "
            If Trim(mySeriesRec & String.Empty) <> "" Then
               Dim myINV() As String = Split(mySeriesRec, ",")
               strsql += " and ("
               For i As Integer = 0 To myINV.Length - 1
                  strsql += " " + mPostText + "(m.vchno,1," & Len(myINV(i)) - 2 & ")=? or"
               Next
               strsql = Mid(strsql, 1, Len(strsql) - 2)
               strsql = strsql & ")"
            End If
            cmd.CommandText = strsql
            cmd.Parameters.AddWithValue("@a", Convert.ToDateTime(txtDateFrom.Text))
            cmd.Parameters.AddWithValue("@b", Convert.ToDateTime(txtDateTo.Text))
            If Trim(mySeriesRec & String.Empty) <> "" Then
               For Each mItem As String In Split(mySeriesRec, ",")
                  cmd.Parameters.AddWithValue("@s", SeriesText(mItem))
               Next
            End If
            da = New OleDbDataAdapter(cmd)
            dt = New DataTable
            cnExo.Open()
            da.Fill(dt)
            cnExo.Close()
            ' True is passed when tempVouchers already holds inventory headers or rows from an
            ' earlier section; otherwise this is the first write and the flag is then set.
            If VouchersUpdated = True Then
               mainform.CreateTable_UPdateData(cn, dt, "tempVouchers", True)
            Else
               mainform.CreateTable_UPdateData(cn, dt, "tempVouchers", False)
               VouchersUpdated = True
            End If
            ' Voucher-book rows contribute pcode and a non-empty mr to DisCodeList, using the same
            ' InStr duplicate check as the mdis loops.
            For Each ro As DataRow In dt.Rows
               Vouchers1 += ro("voucher") & ","

               If InStr(DisCodeList, SqlText(ro("pcode"))) = 0 Then
                  DisCodeList += "," & SqlText(ro("pcode"))
               End If
               If ro("mr") & String.Empty <> "" Then
                  If InStr(DisCodeList, SqlText(ro("mr"))) = 0 Then
                     DisCodeList += "," & SqlText(ro("mr"))
                  End If
               End If
            Next
         End If
         ' Payments are rows with book 'P' and their own type literal, filtered by mySeriesPay on
         ' vchno.
         If txtTfPayment.Text = "YES" Then
            cmd = New OleDbCommand
            cmd.Connection = cnExo
            strsql = "SELECT m.* FROM vouchers as m where m.voucher<>0 and m.book='P' and m.[type]=' G'  "
            strsql += " and (M.e_date>=? and m.e_date<=?) "
            If Trim(mySeriesPay & String.Empty) <> "" Then
               Dim myINV() As String = Split(mySeriesPay, ",")
               strsql += " and ("
               For i As Integer = 0 To myINV.Length - 1
                  strsql += " " + mPostText + "(m.vchno,1," & Len(myINV(i)) - 2 & ")=? or"
               Next
               strsql = Mid(strsql, 1, Len(strsql) - 2)
               strsql = strsql & ")"
            End If
            cmd.CommandText = strsql
            cmd.Parameters.AddWithValue("@a", Convert.ToDateTime(txtDateFrom.Text))
            cmd.Parameters.AddWithValue("@b", Convert.ToDateTime(txtDateTo.Text))
            If Trim(mySeriesPay & String.Empty) <> "" Then
               For Each mItem As String In Split(mySeriesPay, ",")
                  cmd.Parameters.AddWithValue("@s", SeriesText(mItem))
               Next
            End If
            da = New OleDbDataAdapter(cmd)
            dt = New DataTable
            cnExo.Open()
            da.Fill(dt)
            cnExo.Close()
            If VouchersUpdated = True Then
               mainform.CreateTable_UPdateData(cn, dt, "tempVouchers", True)
            Else
               mainform.CreateTable_UPdateData(cn, dt, "tempVouchers", False)
               VouchersUpdated = True
            End If
            For Each ro As DataRow In dt.Rows
               Vouchers1 += ro("voucher") & ","
               If InStr(DisCodeList, SqlText(ro("pcode"))) = 0 Then
                  DisCodeList += "," & SqlText(ro("pcode"))
               End If
               If ro("mr") & String.Empty <> "" Then
                  If InStr(DisCodeList, SqlText(ro("mr"))) = 0 Then
                     DisCodeList += "," & SqlText(ro("mr"))
                  End If
               End If
            Next
         End If
         ' Journals are rows with book 'J', filtered by mySeriesJur on vchno.
         If txtTfJournal.Text = "YES" Then
            cmd = New OleDbCommand
            cmd.Connection = cnExo
            strsql = "SELECT m.* FROM vouchers as m where m.voucher<>0 and m.book='J' and m.[type]=' Z'  "
            strsql += " and (M.e_date>=? and m.e_date<=?) "
            If Trim(mySeriesJur & String.Empty) <> "" Then
               Dim myINV() As String = Split(mySeriesJur, ",")
               strsql += " and ("
               For i As Integer = 0 To myINV.Length - 1
                  strsql += " " + mPostText + "(m.vchno,1," & Len(myINV(i)) - 2 & ")=? or"
               Next
               strsql = Mid(strsql, 1, Len(strsql) - 2)
               strsql = strsql & ")"
            End If
            cmd.CommandText = strsql
            cmd.Parameters.AddWithValue("@a", Convert.ToDateTime(txtDateFrom.Text))
            cmd.Parameters.AddWithValue("@b", Convert.ToDateTime(txtDateTo.Text))
            If Trim(mySeriesJur & String.Empty) <> "" Then
               For Each mItem As String In Split(mySeriesJur, ",")
                  cmd.Parameters.AddWithValue("@s", SeriesText(mItem))
               Next
            End If
            da = New OleDbDataAdapter(cmd)
            dt = New DataTable
            cnExo.Open()
            da.Fill(dt)
            cnExo.Close()
            If VouchersUpdated = True Then
               mainform.CreateTable_UPdateData(cn, dt, "tempVouchers", True)
            Else
               mainform.CreateTable_UPdateData(cn, dt, "tempVouchers", False)
               VouchersUpdated = True
            End If
            For Each ro As DataRow In dt.Rows
               Vouchers1 += ro("voucher") & ","
               If InStr(DisCodeList, SqlText(ro("pcode"))) = 0 Then
                  DisCodeList += "," & SqlText(ro("pcode"))
               End If
               If ro("mr") & String.Empty <> "" Then
                  If InStr(DisCodeList, SqlText(ro("mr"))) = 0 Then
                     DisCodeList += "," & SqlText(ro("mr"))
                  End If
               End If
            Next
         End If
         ' Rows with book 'E' are filtered by mySeriesCr, with the same date range and prefix
         ' scheme.
         If txtTfCrNote.Text = "YES" Then
            cmd = New OleDbCommand
            cmd.Connection = cnExo
            strsql = "SELECT m.* FROM vouchers as m where m.voucher<>0 and m.book='E' and m.[type]=' F'  "
            strsql += " and (M.e_date>=? and m.e_date<=?) "
            If Trim(mySeriesCr & String.Empty) <> "" Then
               Dim myINV() As String = Split(mySeriesCr, ",")
               strsql += " and ("
               For i As Integer = 0 To myINV.Length - 1
                  strsql += " " + mPostText + "(m.vchno,1," & Len(myINV(i)) - 2 & ")=? or"
               Next
               strsql = Mid(strsql, 1, Len(strsql) - 2)
               strsql = strsql & ")"
            End If
            cmd.CommandText = strsql
            cmd.Parameters.AddWithValue("@a", Convert.ToDateTime(txtDateFrom.Text))
            cmd.Parameters.AddWithValue("@b", Convert.ToDateTime(txtDateTo.Text))
            If Trim(mySeriesCr & String.Empty) <> "" Then
               For Each mItem As String In Split(mySeriesCr, ",")
                  cmd.Parameters.AddWithValue("@s", SeriesText(mItem))
               Next
            End If
            da = New OleDbDataAdapter(cmd)
            dt = New DataTable
            cnExo.Open()
            da.Fill(dt)
            cnExo.Close()
            If VouchersUpdated = True Then
               mainform.CreateTable_UPdateData(cn, dt, "tempVouchers", True)
            Else
               mainform.CreateTable_UPdateData(cn, dt, "tempVouchers", False)
               VouchersUpdated = True
            End If
            For Each ro As DataRow In dt.Rows
               Vouchers1 += ro("voucher") & ","
               If InStr(DisCodeList, SqlText(ro("pcode"))) = 0 Then
                  DisCodeList += "," & SqlText(ro("pcode"))
               End If
               If ro("mr") & String.Empty <> "" Then
                  If InStr(DisCodeList, SqlText(ro("mr"))) = 0 Then
                     DisCodeList += "," & SqlText(ro("mr"))
                  End If
               End If
            Next
         End If
         ' Rows with book 'D' are filtered by mySeriesDr, with the same date range and prefix
         ' scheme.
         If txtTfDrNote.Text = "YES" Then
            cmd = New OleDbCommand
            cmd.Connection = cnExo
            strsql = "SELECT m.* FROM vouchers as m where m.voucher<>0 and m.book='D' and m.[type]=' B'  "
            strsql += " and (M.e_date>=? and m.e_date<=?) "
            If Trim(mySeriesDr & String.Empty) <> "" Then
               Dim myINV() As String = Split(mySeriesDr, ",")
               strsql += " and ("
               For i As Integer = 0 To myINV.Length - 1
                  strsql += " " + mPostText + "(m.vchno,1," & Len(myINV(i)) - 2 & ")=? or"
               Next
               strsql = Mid(strsql, 1, Len(strsql) - 2)
               strsql = strsql & ")"
            End If
            cmd.CommandText = strsql
            cmd.Parameters.AddWithValue("@a", Convert.ToDateTime(txtDateFrom.Text))
            cmd.Parameters.AddWithValue("@b", Convert.ToDateTime(txtDateTo.Text))
            If Trim(mySeriesDr & String.Empty) <> "" Then
               For Each mItem As String In Split(mySeriesDr, ",")
                  cmd.Parameters.AddWithValue("@s", SeriesText(mItem))
               Next
            End If
            da = New OleDbDataAdapter(cmd)
            dt = New DataTable
            cnExo.Open()
            da.Fill(dt)
            cnExo.Close()
            If VouchersUpdated = True Then
               mainform.CreateTable_UPdateData(cn, dt, "tempVouchers", True)
            Else
               mainform.CreateTable_UPdateData(cn, dt, "tempVouchers", False)
               VouchersUpdated = True
            End If
            For Each ro As DataRow In dt.Rows
               Vouchers1 += ro("voucher") & ","
               If InStr(DisCodeList, SqlText(ro("pcode"))) = 0 Then
                  DisCodeList += "," & SqlText(ro("pcode"))
               End If
               If ro("mr") & String.Empty <> "" Then
                  If InStr(DisCodeList, SqlText(ro("mr"))) = 0 Then
                     DisCodeList += "," & SqlText(ro("mr"))
                  End If
               End If
            Next
         End If

         ' After the trailing comma is trimmed, every voucher-book row exported above is flagged
         ' ordno1='A'. Nothing is flagged when no section ran or none matched.
         If Vouchers1.Length > 0 Then
            Vouchers1 = Mid(Vouchers1, 1, Len(Vouchers1) - 1)
            cmd = New OleDbCommand
            cmd.Connection = cnExo
            cmd.CommandText = "update vouchers set ordno1='A' where voucher<>0 and voucher in(" & Vouchers1 & ") "
            cnExo.Open()
            cmd.ExecuteNonQuery()
            cnExo.Close()
         End If

         ' DisCodeList always holds at least '0', so this block always runs. With txtOpening "NO",
         ' it exports the ledgername rows whose id is in the list and the supportAll rows whose
         ' scode or tcode is in it. Otherwise it exports all ledgers and every supportAll row with
         ' a non-empty scode or tcode.
         If DisCodeList.Length > 0 Or txtOpening.Text = "YES" Then

            cmd = New OleDbCommand
            cmd.Connection = cnExo
            If txtOpening.Text = "NO" Then
               strsql = "SELECT l.* FROM ledgername as l where l.id IN (" & DisCodeList & ") "
            Else
               strsql = "SELECT l.* FROM ledgername as l "
            End If
            cmd.CommandText = strsql
            da = New OleDbDataAdapter(cmd)
            dt = New DataTable
            cnExo.Open()
            da.Fill(dt)
            cnExo.Close()
            mainform.CreateTable_UPdateData(cn, dt, "tempLed", False)

            cmd = New OleDbCommand
            cmd.Connection = cnExo
            If txtOpening.Text = "NO" Then
               strsql = "SELECT l.* FROM supportAll as l where l.scode IN (" & DisCodeList & ") or l.tcode in (" & DisCodeList & ") "
            Else
               strsql = "SELECT l.* FROM supportAll as l where l.scode<>'' or l.tcode<>'' "
            End If
            cmd.CommandText = strsql
            da = New OleDbDataAdapter(cmd)
            dt = New DataTable
            cnExo.Open()
            da.Fill(dt)
            cnExo.Close()
            mainform.CreateTable_UPdateData(cn, dt, "tempSalePur", False)

         End If

         ' cn is disposed before the temp file is copied and deleted, so no connection from this
         ' method still has that file open.
         cn.Dispose()
         cn.Close()

         FileSystemObject = CreateObject("Scripting.FileSystemObject")
         ' The finished temp database becomes the export file. The temp copy is then deleted, and
         ' any exception from that delete is ignored.
         FileSystemObject.copyfile(MyExcelFilename, mFilename)

         Try
            If IO.File.Exists(MyExcelFilename) Then
               FileSystemObject = CreateObject("Scripting.FileSystemObject")
               FileSystemObject.deletefile(MyExcelFilename, True)
            End If
         Catch ex As Exception
         End Try

         MsgBox("Data Export Completed Successfully")
      Catch ex As Exception
         ' cmd.Connection is whichever connection the last command used, either cnmain or cnExo.
         ' Only that one is closed here before cn is disposed and the temp file is removed.
         If cmd.Connection IsNot Nothing Then cmd.Connection.Close()
         cn.Dispose()
         Try
            If IO.File.Exists(MyExcelFilename) Then IO.File.Delete(MyExcelFilename)
         Catch
         End Try
         ' ErrorInfoForm is shown modally with fixed labels for this page and action.
         ErrorInfoForm.lblLineNo.Text = "0"
         ErrorInfoForm.lblOnPage.Text = "Transaction"
         ErrorInfoForm.lblDetail.Text = "Exporting"
         ErrorInfoForm.ShowDialog()
      End Try


      ' This is reached after success or after the outer Catch has handled a failure, so the form
      ' is always re-enabled and the wait windows closed.
      Me.Enabled = True
      pleasewaitform.Close()
      WaitShadow.Close()
   End Sub

   ''' <summary>
   ''' Wraps a value in single quotes and doubles any embedded quote, so O'Neil becomes 'O''Neil'
   ''' and a null value becomes ''. This is the form used for every text code placed in an IN list.
   ''' </summary>
   Private Shared Function SqlText(ByVal value As Object) As String
      Return "'" & Replace(value & String.Empty, "'", "''") & "'"
   End Function

   ''' <summary>
   ''' Drops the first and last character of a series entry, so "'AB'" becomes "AB". Math.Max keeps
   ''' the length at zero or more, so an entry of two characters or fewer gives an empty string
   ''' instead of an error.
   ''' </summary>
   Private Shared Function SeriesText(ByVal item As String) As String
      Return Mid(item, 2, Math.Max(Len(item) - 2, 0))
   End Function

End Class
