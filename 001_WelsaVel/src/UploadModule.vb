' Reads server settings from a text file beside the executable and opens an OLE DB connection to
' SQL Server with them. It then copies the rows of a ledger DataTable into the remote ledgername
' table, one INSERT per row. Upload_Ledger calls Upload_DataConnection first, and the two share
' the module-level connection uCon, which every insert command reuses. If the settings file is
' absent, no connection is opened and the inserts run against whatever uCon already holds.
Imports System.Data.OleDb
Imports WelsaVel.Module1

Module UploadModule
    ''' <summary>
    ''' Shared by both methods and set only when the settings file is found, so on a first call
    ''' without the file it stays Nothing and executing a command on it throws.
    ''' </summary>
    Dim uCon As OleDbConnection
    Public Sub Upload_DataConnection()
        ' Becomes the marker "server" once the settings file is found; while it stays empty the
        ' whole connection step is skipped.
        Dim MyserverConn As String = String.Empty

        ' GetFiles walks the application folder and all its subfolders, but the comparison below
        ' uses the full path. Only UPLOADDATA.TXT lying directly in the application folder can
        ' match.
        For Each MyFileNames As String In My.Computer.FileSystem.GetFiles(My.Application.Info.DirectoryPath, FileIO.SearchOption.SearchAllSubDirectories, "*.txt")

            ' Both sides are upper-cased, so the match ignores case: a file named UploadData.txt
            ' in the application folder matches, while the same name in a subfolder does not.
            If UCase(Trim(MyFileNames)) = UCase(My.Application.Info.DirectoryPath & "\UPLOADDATA.TXT") Then

                MyserverConn = "server"
                ' Stops at the first match, since later files cannot change the outcome.
                Exit For
            End If
        Next

        If MyserverConn = "server" Then
            ' Uses classic VB file number 16; if that number is already open elsewhere when this
            ' runs, FileOpen fails.
            FileOpen(16, My.Application.Info.DirectoryPath & "\UPLOADDATA.TXT", OpenMode.Input)
            ' The file must hold four lines in this order: server, database, user id, password.
            ' With fewer lines, LineInput fails at end of file and FileClose below is not reached.
            Dim MyServerName As String = LineInput(16)
            Dim MyDatabaseName As String = LineInput(16)
            Dim Myuid As String = LineInput(16)
            Dim MyPWD As String = LineInput(16)
            FileClose(16)

            ' A new connection object is made on every call, so each Upload_Ledger call works on a
            ' freshly opened connection.
            uCon = New OleDbConnection
            ' The catalog is the second line with _HMSLOGIN appended, so a database line of ABC
            ' connects to ABC_HMSLOGIN. Values are joined exactly as read, so a semicolon inside
            ' any of them would split the connection string.
            uCon.ConnectionString = "Provider=SQLOLEDB;Data Source=" & MyServerName & ";Initial Catalog=" & MyDatabaseName & "_HMSLOGIN;uid=" & Myuid & ";password=" & MyPWD
            ' Open throws if the server cannot be reached or the login is refused, and that
            ' exception leaves both this method and Upload_Ledger.
            uCon.Open()
        End If
    End Sub

    ''' <summary>
    ''' Inserts every row of dt into ledgername, and dt must contain every column named below or
    ''' mRow.Item throws. An empty table still opens the connection but inserts nothing. Rows are
    ''' not wrapped in a transaction, so a failure on one row leaves the earlier rows inserted and
    ''' stops the loop.
    ''' </summary>
    Public Sub Upload_Ledger(ByVal dt As DataTable)
        Upload_DataConnection()
        For Each mRow As DataRow In dt.Rows
            ' A fresh command per row keeps parameters from piling up across rows.
            Dim UplCom As New OleDbCommand
            UplCom.Connection = uCon
            ' OLE DB uses positional ? markers, so the @ names given to AddWithValue are ignored
            ' and only the order of the calls matters; it must follow the column list exactly.
            ' Add, Group and Image are bracketed so SQL Server reads them as column names rather
            ' than keywords.
            UplCom.CommandText = "INSERT INTO ledgername(ordno, ID, ordnoid,scode, Lname,ref, [Add], add1, city, paradd2, paradd, paradd1, office, office1, mobile, phone, Email, Web, confir, desi, sthed, stno, csthed, cstno, dlhed, dlno, optype,Opening, debit, credit, balance, baltype, [Group], [Image],trans,type,price,duedays,tax,limit,no1,no2,con,status,rate,form,addis,bddis,disc1,disc2,mr,area,rout,reasion,mob2,mob3,mob4,email2,email3,email4,ceby,cedt,cmby,cmdt,edt)VALUES(?,?,?, ?, ?, ?, ?, ?, ?, ?,?,?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?,?, ?, ?, ?, ?, ?, ?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
            ' Each parameter's type is inferred from the cell's runtime type, and a DBNull cell is
            ' sent as a database NULL.
            UplCom.Parameters.AddWithValue("@ordno", mRow.Item("ordno"))
            UplCom.Parameters.AddWithValue("@ID", mRow.Item("id"))
            UplCom.Parameters.AddWithValue("@ordnoid", mRow.Item("ordnoid"))
            UplCom.Parameters.AddWithValue("@scode", mRow.Item("scode"))
            UplCom.Parameters.AddWithValue("@lname", mRow.Item("lname"))
            UplCom.Parameters.AddWithValue("@ref", mRow.Item("ref"))
            UplCom.Parameters.AddWithValue("@add", mRow.Item("add"))
            UplCom.Parameters.AddWithValue("@add1", mRow.Item("add1"))
            UplCom.Parameters.AddWithValue("@city", mRow.Item("city"))
            UplCom.Parameters.AddWithValue("@paradd2", mRow.Item("paradd2"))
            UplCom.Parameters.AddWithValue("@paradd", mRow.Item("paradd"))
            UplCom.Parameters.AddWithValue("@paradd1", mRow.Item("paradd1"))
            UplCom.Parameters.AddWithValue("@office", mRow.Item("office"))
            UplCom.Parameters.AddWithValue("@office1", mRow.Item("office1"))
            UplCom.Parameters.AddWithValue("@mobile", mRow.Item("mobile"))
            UplCom.Parameters.AddWithValue("@phone", mRow.Item("phone"))
            UplCom.Parameters.AddWithValue("@Email", mRow.Item("email"))
            UplCom.Parameters.AddWithValue("@Web", mRow.Item("web"))
            UplCom.Parameters.AddWithValue("@confir", mRow.Item("confir"))
            UplCom.Parameters.AddWithValue("@desi", mRow.Item("desi"))
            UplCom.Parameters.AddWithValue("@sthed", mRow.Item("sthed"))
            UplCom.Parameters.AddWithValue("@stno", mRow.Item("stno"))
            UplCom.Parameters.AddWithValue("@csthed", mRow.Item("csthed"))
            UplCom.Parameters.AddWithValue("@cstno", mRow.Item("cstno"))
            UplCom.Parameters.AddWithValue("@dlhed", mRow.Item("dlhed"))
            UplCom.Parameters.AddWithValue("@dlno", mRow.Item("dlno"))
            UplCom.Parameters.AddWithValue("@optype", mRow.Item("optype"))
            UplCom.Parameters.AddWithValue("@opening", mRow.Item("opening"))
            UplCom.Parameters.AddWithValue("@debit", mRow.Item("debit"))
            UplCom.Parameters.AddWithValue("@credit", mRow.Item("credit"))
            UplCom.Parameters.AddWithValue("@balance", mRow.Item("balance"))
            UplCom.Parameters.AddWithValue("@baltype", mRow.Item("baltype"))
            UplCom.Parameters.AddWithValue("@group", mRow.Item("group"))
            UplCom.Parameters.AddWithValue("@image", mRow.Item("image"))
            UplCom.Parameters.AddWithValue("@trans", mRow.Item("trans"))
            UplCom.Parameters.AddWithValue("@type", mRow.Item("type"))
            UplCom.Parameters.AddWithValue("@price", mRow.Item("price"))
            UplCom.Parameters.AddWithValue("@duedays", mRow.Item("duedays"))
            UplCom.Parameters.AddWithValue("@tax", mRow.Item("tax"))
            UplCom.Parameters.AddWithValue("@limit", mRow.Item("limit"))
            UplCom.Parameters.AddWithValue("@no1", mRow.Item("no1"))
            UplCom.Parameters.AddWithValue("@no2", mRow.Item("no2"))
            UplCom.Parameters.AddWithValue("@con", mRow.Item("con"))
            UplCom.Parameters.AddWithValue("@status", mRow.Item("status"))
            UplCom.Parameters.AddWithValue("@rate", mRow.Item("rate"))
            UplCom.Parameters.AddWithValue("@form", mRow.Item("form"))
            UplCom.Parameters.AddWithValue("@addis", mRow.Item("addis"))
            UplCom.Parameters.AddWithValue("@bddis", mRow.Item("bddis"))
            UplCom.Parameters.AddWithValue("@disc1", mRow.Item("disc1"))
            UplCom.Parameters.AddWithValue("@disc2", mRow.Item("disc2"))
            UplCom.Parameters.AddWithValue("@mr", mRow.Item("mr"))
            UplCom.Parameters.AddWithValue("@area", mRow.Item("area"))
            UplCom.Parameters.AddWithValue("@rout", mRow.Item("rout"))
            UplCom.Parameters.AddWithValue("@reasion", mRow.Item("reasion"))
            UplCom.Parameters.AddWithValue("@mob2", mRow.Item("mob2"))
            UplCom.Parameters.AddWithValue("@mob3", mRow.Item("mob3"))
            UplCom.Parameters.AddWithValue("@mob4", mRow.Item("mob4"))
            UplCom.Parameters.AddWithValue("@email2", mRow.Item("email2"))
            UplCom.Parameters.AddWithValue("@email3", mRow.Item("email3"))
            UplCom.Parameters.AddWithValue("@email4", mRow.Item("email4"))
            UplCom.Parameters.AddWithValue("@ceby", mRow.Item("ceby"))
            UplCom.Parameters.AddWithValue("@cedt", mRow.Item("cedt"))
            UplCom.Parameters.AddWithValue("@cmby", mRow.Item("cmby"))
            UplCom.Parameters.AddWithValue("@cmdt", mRow.Item("cmdt"))
            UplCom.Parameters.AddWithValue("@edt", mRow.Item("edt"))
            ' Each row runs as its own statement; any error here leaves the loop and the method.
            UplCom.ExecuteNonQuery()
        Next

    End Sub

End Module
