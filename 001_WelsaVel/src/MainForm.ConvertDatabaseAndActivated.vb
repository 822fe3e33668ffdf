' Copies business data from a server database into a fresh Jet .mdb file, and handles several
' main-form UI events. Both copy routines follow the same order. They make sure the Converted
' folder exists, delete any earlier hms-<compid>.mdb, copy blk.dll to that name and open it
' through Jet. Then they fill a DataTable per server table and pass each one to
' CreateTable_UPdateData, close both connections, and reopen the file exclusively to set its
' password from dbPass. The other handlers replace the customer logo and may upload it over FTP,
' show a desktop panel, refocus a button and run an invoice scan.
Imports System.IO
Imports System.Net
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports Microsoft.Win32
Imports WelsaVel.AI.Services
Imports Newtonsoft.Json

Partial Friend Class mainform
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Copies every base table reported by the server's Information_Schema, except dtproperties,
    ''' into the local .mdb. Each table keeps its own name there.
    ''' </summary>
    Public Sub ConvertDatabase_SqltoMsAccess()
        Dim acceessDbFileName As String
        Dim comm As OleDbCommand

        ' The folder must exist before blk.dll can be copied into it.
        If Not Directory.Exists(My.Application.Info.DirectoryPath & "\Converted") Then
            Directory.CreateDirectory(My.Application.Info.DirectoryPath & "\Converted")
        End If

        acceessDbFileName = My.Application.Info.DirectoryPath & "\Converted\hms-" & compid & ".mdb"
        ' Deletion errors are swallowed. The copy below then writes over the old file, since
        ' FileSystemObject.CopyFile overwrites by default.
        Try
            If IO.File.Exists(acceessDbFileName) Then IO.File.Delete(acceessDbFileName)
        Catch ex As Exception

        End Try


        FileSystemObject = CreateObject("Scripting.FileSystemObject")
        ' blk.dll is copied to the .mdb name and then opened through the Jet provider, so it
        ' serves as the starting file that tables are added to.
        FileSystemObject.copyfile(My.Application.Info.DirectoryPath & "\blk.dll", acceessDbFileName)

        Dim accessConnection As New OleDbConnection
        accessConnection.ConnectionString = "provider=microsoft.jet.OLEDB.4.0;data source=" & acceessDbFileName & ";Persist Security Info=False;"
        accessConnection.Open()

        Dim sqlServerConnection As OleDbConnection
        sqlServerConnection = New OleDbConnection
        ' The Finally block closes both connections even when a query or table copy fails part
        ' way. The Access connection was opened before this Try.
        Try
        sqlServerConnection.ConnectionString = connectionString
        sqlServerConnection.Open()
        comm = New OleDbCommand
        comm.Connection = sqlServerConnection
        ' Lists only base tables, so views are not copied.
        comm.CommandText = "Select * from Information_Schema.Tables where table_type = 'base table' and table_name <> 'dtproperties'"
        Dim adapt As OleDbDataAdapter
        adapt = New OleDbDataAdapter(comm)
        Dim tblTable As New DataTable
        adapt.Fill(tblTable)
        pleasewaitform.lblMsg1.Text = "Converting"
        pleasewaitform.pgBar.Visible = True
        ' The maximum is one more than the table count, so after the last table the bar stops one
        ' step short of full. For example, 10 tables give a maximum of 11 and a final value of 10.
        pleasewaitform.pgBar.Maximum = tblTable.Rows.Count + 1
        pleasewaitform.Refresh()
        For Each drow As DataRow In tblTable.Rows
            pleasewaitform.lblMsg2.Text = drow("table_name")
            comm = New OleDbCommand
            comm.Connection = sqlServerConnection
            ' The table name comes straight from the schema query, so server and local names match
            ' one for one.
            comm.CommandText = "Select * from " & drow("table_name")
            adapt = New OleDbDataAdapter(comm)
            Dim tbl As New DataTable
            adapt.Fill(tbl)

            ' The local table takes the same name as the server table. The False argument is
            ' passed the same way for every table.
            CreateTable_UPdateData(accessConnection, tbl, drow("table_name"), False)

            pleasewaitform.pgBar.Value += 1
            pleasewaitform.pgBar.Refresh()
        Next
        Finally
        sqlServerConnection.Close()




        accessConnection.Close()
        End Try

        ' Jet only accepts ALTER DATABASE PASSWORD on an exclusively opened file, hence the Share
        ' Deny modes. The second bracket pair is the old password, left empty because the file was
        ' just made. Any failure is ignored, and the file then stays without the new password.
        Try
            Dim acc As New OleDbConnection
            acc.ConnectionString = "provider=microsoft.jet.OLEDB.4.0;data source=" & My.Application.Info.DirectoryPath & "\Converted\hms-" & compid & ".MDB" & ";Persist Security Info=False;Mode=Share Deny Read|Share Deny Write;"
            acc.Open()
            comm = New OleDbCommand
            comm.Connection = acc
            comm.CommandText = "alter database password [" & dbPass & "][]"
            comm.ExecuteNonQuery()
            acc.Close()
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Unlike the full conversion, this copies a fixed list of twelve server tables whose names
    ''' carry a license and company prefix. Each one is stored locally under its short name.
    ''' </summary>
    Public Sub DownloadDatabase_SqltoMsAccess()

        If Not Directory.Exists(My.Application.Info.DirectoryPath & "\Converted") Then
            Directory.CreateDirectory(My.Application.Info.DirectoryPath & "\Converted")
        End If
        Dim acceessDbFileName As String


        acceessDbFileName = My.Application.Info.DirectoryPath & "\Converted\hms-" & compid & ".mdb"
        Try
            If IO.File.Exists(acceessDbFileName) Then IO.File.Delete(acceessDbFileName)
        Catch ex As Exception

        End Try


        FileSystemObject = CreateObject("Scripting.FileSystemObject")
        FileSystemObject.copyfile(My.Application.Info.DirectoryPath & "\blk.dll", acceessDbFileName)

        Dim accessConnection As New OleDbConnection
        accessConnection.ConnectionString = "provider=microsoft.jet.OLEDB.4.0;data source=" & acceessDbFileName & ";Persist Security Info=False;"
        accessConnection.Open()


        ' This runs before ServInfo is read. The server name, database, user and password held
        ' there are each passed through DecryptData before they go into the SQLOLEDB connection
        ' string.
        Get_ServerDetails()
        Dim ServerName As String = ServInfo.ip
        Dim databaseName As String = ServInfo.database
        Dim UserName As String = ServInfo.user
        Dim Password As String = ServInfo.pass
        Dim sqlServerConnection As OleDbConnection
        sqlServerConnection = New OleDbConnection
        sqlServerConnection.ConnectionString = "Provider=SQLOLEDB;Data Source=" & EncryptDecrypt.DecryptData(ServerName) & ";Initial Catalog=" & EncryptDecrypt.DecryptData(databaseName) & ";uid=" & EncryptDecrypt.DecryptData(UserName) & ";password=" & EncryptDecrypt.DecryptData(Password)
        ' This Open sits outside the Try below, so a failure here skips the Finally block.
        sqlServerConnection.Open()

        Dim comm As New OleDbCommand
        Try

        pleasewaitform.lblMsg1.Text = "Downloading"
        pleasewaitform.Refresh()
        pleasewaitform.lblMsg2.Text = "Database"
        ' Twelve matches the number of tables queried below, one bar step each.
        pleasewaitform.pgBar.Maximum = 12
        pleasewaitform.pgBar.Refresh()
        Dim adapt As OleDbDataAdapter
        comm = New OleDbCommand
        comm.Connection = sqlServerConnection
        ' Server table names are built as "l" + licNo + "_" + compid + "_" + short name. For
        ' example, licNo 12 and compid 3 give l12_3_slipno, stored locally as slipno.
        comm.CommandText = "Select * from " & "l" & CuInfo.licNo & "_" & compid & "_" & "slipno"
        adapt = New OleDbDataAdapter(comm)
        Dim tbl As New DataTable
        adapt.Fill(tbl)
        CreateTable_UPdateData(accessConnection, tbl, "slipno", False)
        pleasewaitform.pgBar.Value += 1
        pleasewaitform.pgBar.Refresh()

        comm = New OleDbCommand
        comm.Connection = sqlServerConnection
        comm.CommandText = "Select * from " & "l" & CuInfo.licNo & "_" & compid & "_" & "mdoc"
        adapt = New OleDbDataAdapter(comm)
        tbl = New DataTable
        adapt.Fill(tbl)
        CreateTable_UPdateData(accessConnection, tbl, "mdoc", False)
        pleasewaitform.pgBar.Value += 1
        pleasewaitform.pgBar.Refresh()

        comm = New OleDbCommand
        comm.Connection = sqlServerConnection
        comm.CommandText = "Select * from " & "l" & CuInfo.licNo & "_" & compid & "_" & "items"
        adapt = New OleDbDataAdapter(comm)
        tbl = New DataTable
        adapt.Fill(tbl)
        CreateTable_UPdateData(accessConnection, tbl, "items", False)
        pleasewaitform.pgBar.Value += 1
        pleasewaitform.pgBar.Refresh()

        ' Only probat is wrapped in its own Try. If it is missing or fails, the download goes on
        ' without it and the bar ends one step short.
        Try
            comm = New OleDbCommand
            comm.Connection = sqlServerConnection
            comm.CommandText = "Select * from " & "l" & CuInfo.licNo & "_" & compid & "_" & "probat"
            adapt = New OleDbDataAdapter(comm)
            tbl = New DataTable
            adapt.Fill(tbl)
            CreateTable_UPdateData(accessConnection, tbl, "probat", False)
            pleasewaitform.pgBar.Value += 1
            pleasewaitform.pgBar.Refresh()
        Catch ex As Exception

        End Try

        comm = New OleDbCommand
        comm.Connection = sqlServerConnection
        comm.CommandText = "Select * from " & "l" & CuInfo.licNo & "_" & compid & "_" & "supportall"
        adapt = New OleDbDataAdapter(comm)
        tbl = New DataTable
        adapt.Fill(tbl)
        CreateTable_UPdateData(accessConnection, tbl, "supportall", False)
        pleasewaitform.pgBar.Value += 1
        pleasewaitform.pgBar.Refresh()

        comm = New OleDbCommand
        comm.Connection = sqlServerConnection
        comm.CommandText = "Select * from " & "l" & CuInfo.licNo & "_" & compid & "_" & "hsnmst"
        adapt = New OleDbDataAdapter(comm)
        tbl = New DataTable
        adapt.Fill(tbl)
        CreateTable_UPdateData(accessConnection, tbl, "hsnmst", False)
        pleasewaitform.pgBar.Value += 1
        pleasewaitform.pgBar.Refresh()

        comm = New OleDbCommand
        comm.Connection = sqlServerConnection
        comm.CommandText = "Select * from " & "l" & CuInfo.licNo & "_" & compid & "_" & "ledgername"
        adapt = New OleDbDataAdapter(comm)
        tbl = New DataTable
        adapt.Fill(tbl)
        CreateTable_UPdateData(accessConnection, tbl, "ledgername", False)
        pleasewaitform.pgBar.Value += 1
        pleasewaitform.pgBar.Refresh()


        comm = New OleDbCommand
        comm.Connection = sqlServerConnection
        comm.CommandText = "Select * from " & "l" & CuInfo.licNo & "_" & compid & "_" & "mdis"
        adapt = New OleDbDataAdapter(comm)
        tbl = New DataTable
        adapt.Fill(tbl)
        CreateTable_UPdateData(accessConnection, tbl, "mdis", False)
        pleasewaitform.pgBar.Value += 1
        pleasewaitform.pgBar.Refresh()


        comm = New OleDbCommand
        comm.Connection = sqlServerConnection
        comm.CommandText = "Select * from " & "l" & CuInfo.licNo & "_" & compid & "_" & "dis"
        adapt = New OleDbDataAdapter(comm)
        tbl = New DataTable
        adapt.Fill(tbl)
        CreateTable_UPdateData(accessConnection, tbl, "dis", False)
        pleasewaitform.pgBar.Value += 1
        pleasewaitform.pgBar.Refresh()


        comm = New OleDbCommand
        comm.Connection = sqlServerConnection
        comm.CommandText = "Select * from " & "l" & CuInfo.licNo & "_" & compid & "_" & "vouchers"
        adapt = New OleDbDataAdapter(comm)
        tbl = New DataTable
        adapt.Fill(tbl)
        CreateTable_UPdateData(accessConnection, tbl, "vouchers", False)
        pleasewaitform.pgBar.Value += 1
        pleasewaitform.pgBar.Refresh()

        comm = New OleDbCommand
        comm.Connection = sqlServerConnection
        comm.CommandText = "Select * from " & "l" & CuInfo.licNo & "_" & compid & "_" & "pend"
        adapt = New OleDbDataAdapter(comm)
        tbl = New DataTable
        adapt.Fill(tbl)
        CreateTable_UPdateData(accessConnection, tbl, "pend", False)
        pleasewaitform.pgBar.Value += 1
        pleasewaitform.pgBar.Refresh()

        comm = New OleDbCommand
        comm.Connection = sqlServerConnection
        comm.CommandText = "Select * from " & "l" & CuInfo.licNo & "_" & compid & "_" & "pendings"
        adapt = New OleDbDataAdapter(comm)
        tbl = New DataTable
        adapt.Fill(tbl)
        CreateTable_UPdateData(accessConnection, tbl, "pendings", False)
        pleasewaitform.pgBar.Value += 1
        pleasewaitform.pgBar.Refresh()

        Finally
        sqlServerConnection.Close()

        accessConnection.Close()
        End Try


        ' Same exclusive reopen as in the full conversion. It sets the .mdb password from dbPass,
        ' and any error is discarded.
        Try
            Dim acc As New OleDbConnection
            acc.ConnectionString = "provider=microsoft.jet.OLEDB.4.0;data source=" & My.Application.Info.DirectoryPath & "\Converted\hms-" & compid & ".MDB" & ";Persist Security Info=False;Mode=Share Deny Read|Share Deny Write;"
            acc.Open()
            comm = New OleDbCommand
            comm.Connection = acc
            comm.CommandText = "alter database password [" & dbPass & "][]"
            comm.ExecuteNonQuery()
            acc.Close()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Any exception from TeamViewerQS is turned into a message asking the user to relax antivirus
    ''' settings.
    ''' </summary>
    Private Sub btnSupport_Click(sender As Object, e As EventArgs)
        Try
            TeamViewerQS()
        Catch ex As Exception
            MsgBox("Please Disable your Antivirus for some time or add Waves forlder to your antivirus settings.")
        End Try
    End Sub

    ''' <summary>
    ''' Clearing panelMain first means the desktop control is the only content shown, filling the
    ''' whole panel.
    ''' </summary>
    Public Sub PbDesktop_Click()

        panelMain.Controls.Clear()
        Dim f As New DesktopImageUserControl
        panelMain.Controls.Add(f)
        f.Dock = DockStyle.Fill
        f.Show()
    End Sub

    ''' <summary>
    ''' Picks an image file, shows it as the customer logo, saves a compressed copy and records both
    ''' file names in supportall. It can also upload the copy to the FTP server.
    ''' </summary>
    Private Sub PbCustLogo_Click(sender As Object, e As EventArgs) Handles PbCustLogo.Click
        Dim FC As New OpenFileDialog
        FC.Title = "Select Waves Format File to import"
        FC.InitialDirectory = My.Application.Info.DirectoryPath & "\photo"
        FC.Filter = "Image File|*.jpg;*.png;*.jpeg"
        FC.ShowDialog()
        Dim fileSpec As String = FC.FileName
        Dim imgSaveCode As String = String.Empty
        Dim imgServerCode As String = String.Empty
        ' A cancelled dialog leaves FileName empty. That takes the Else branch, which restores the
        ' default resource logo and leaves both names empty, so no upload happens.
        If fileSpec.Length > 0 Then
            Dim rn As New Random
            Dim oldLogo As Image = PbCustLogo.Image
            ' The image is built from an in-memory copy of the file bytes rather than from the
            ' file path.
            PbCustLogo.Image = Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(fileSpec)))
            ' The previous image is disposed only after the new one is assigned, so the PictureBox
            ' never points at a disposed image.
            If oldLogo IsNot Nothing Then oldLogo.Dispose()
            ' The local and server names are built separately. Each gets its own rn.Next value, so
            ' they usually differ. For example, licNo 12, second 7, random 5521 and file a.jpg
            ' give L12CustLogo75521a.jpg.
            imgSaveCode = "L" & CuInfo.licNo & "CustLogo" & Now.Second & rn.Next & FC.SafeFileName
            ' The compressed copy written here is the file later read for the FTP upload.
            CompressAndSaveImage(PbCustLogo.Image, MyPhotoReducedFolder & imgSaveCode, 30)
            imgServerCode = "L" & CuInfo.licNo & "CustLogo" & Now.Second & rn.Next & FC.SafeFileName
            Dim conWaves As New OleDbConnection
            conWaves.ConnectionString = connectionStringLogin
            conWaves.Open()
            Try
            Dim com As New OleDbCommand
            com.Connection = conWaves
            ' Rows are matched on the encrypted CUSTLOGO code, the same value the insert below
            ' writes. The old logo record is removed before the new one is added.
            com.CommandText = "delete from supportall where sgcode=? "
            com.Parameters.AddWithValue("@sgcode", EncryptDecrypt.EncryptData("CUSTLOGO"))
            com.ExecuteNonQuery()
            com = New OleDbCommand
            com.Connection = conWaves

            com.CommandText = "insert into supportall (parnam,sname,sgcode) values(?,?,?) "
            com.Parameters.AddWithValue("@parnam", EncryptDecrypt.EncryptData(Trim(imgSaveCode)))
            com.Parameters.AddWithValue("@sname", EncryptDecrypt.EncryptData(Trim(imgServerCode)))
            com.Parameters.AddWithValue("@sgcode", EncryptDecrypt.EncryptData("CUSTLOGO"))
            com.ExecuteNonQuery()
            Finally
            conWaves.Close()
            End Try
        Else
            PbCustLogo.Image = My.Resources.your_logo_here
            imgSaveCode = ""
            imgServerCode = ""
        End If
        ' The return value of Get_ServerDetails decides whether the upload is tried at all.
        Dim isonline As Boolean = Get_ServerDetails()
        ' All of these must hold before an upload: the setting is Y, both names are set, the
        ' server type is ONLINE and isonline is True.
        If Setting.ImageCategarytoServer = "Y" And imgSaveCode.Length > 0 And imgServerCode.Length > 0 Then
            If ServInfo.dType = "ONLINE" Then
                pleasewaitform.lblMsg1.Text = "Uploading Image"
                pleasewaitform.lblMsg2.Text = "to Server"
                WaitShadow.Close()
                WaitShadow.Show()
                WaitShadow.ShadoAlign(pleasewaitform)
                pleasewaitform.Refresh()
                WaitShadow.Refresh()
                Me.Refresh()
                Try
                    If isonline = True Then
                        ' The remote file takes imgServerCode as its name, inside the imgUpload
                        ' folder on ftpHost.
                        Dim request As FtpWebRequest = FtpWebRequest.Create(
                                "ftp://" & ServInfo.ftpHost & "/" & ServInfo.imgUpload & "/" & imgServerCode)
                        request.Credentials = New NetworkCredential(ServInfo.ftpUser, ServInfo.ftpPass)
                        request.KeepAlive = True
                        request.UseBinary = True
                        request.UsePassive = True
                        request.Method = WebRequestMethods.Ftp.UploadFile

                        Using fs As IO.FileStream = IO.File.OpenRead(MyPhotoReducedFolder & imgSaveCode)

                        ' The whole compressed file is read into one buffer sized from fs.Length
                        ' and written to the request stream in a single call.
                        Dim buffer(0 To fs.Length - 1) As Byte
                        fs.Read(buffer, 0, buffer.Length)
                        fs.Close()
                        Using requestStream As IO.Stream = request.GetRequestStream()
                        requestStream.Write(buffer, 0, buffer.Length)
                        requestStream.Close()
                        End Using
                        End Using
                    End If
                Catch ex As Exception
                    ' An upload failure is only reported. The logo record already written to
                    ' supportall stays in place.
                    MsgBox("Image could not be uploaded to server." & vbCrLf & ex.Message)
                End Try

                ' These close whether or not the upload succeeded.
                pleasewaitform.Close()
                WaitShadow.Close()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Focus moves to Buttons.Button0 every time the main form becomes active.
    ''' </summary>
    Private Sub mainform_Activated(sender As Object, e As EventArgs) Handles Me.Activated

        Buttons.Button0.Focus()



    End Sub

    ''' <summary>
    ''' Bundles a type string, a from–to date range, an item name and an integer pack value into one
    ''' object. The constructor sets them in parameter order.
    ''' </summary>
    Class TreeViewTagAsDate
        Public typeFor As String
        Public fromDate As Date
        Public toDate As Date
        Public itemname As String
        Public itempack As Integer
        Sub New(ByVal typ As String, ByVal fromd As Date, ByVal tod As Date, ByVal itemn As String, ByVal ipack As Integer)
            typeFor = typ
            fromDate = fromd
            toDate = tod
            itemname = itemn
            itempack = ipack
        End Sub
    End Class


    ''' <summary>
    ''' In shortcut mode (shortClick = 1) this only fills in and activates the shortcut button form
    ''' and records the handler name in butpat. Otherwise it scans a fixed invoice image and shows
    ''' the extracted fields.
    ''' </summary>
    Private Async Sub menuGSTnewForms_Click(sender As Object, e As EventArgs) Handles menuGSTnewForms.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "GST Returns"
            butpat = "menuGSTnewForms_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Try
            ' This modal box must be dismissed before the scan starts.
            MessageBox.Show("बिल स्कैन हो रहा है, इसमें कुछ सेकंड लग सकते हैं...", "प्रतीक्षा करें")

            Dim parser = New WelsaVel.AI.Services.InvoiceParserService()
            ' Being an Async Sub, the handler returns to the UI during the await. It resumes
            ' afterwards to show the result box.
            Dim purchaseBill = Await parser.ExtractInvoiceDataAsync("i:\BILLPIC3.jpeg")
            ' If Items is empty, Items(0) throws. The Catch shows its message, along with any scan
            ' failure, instead of the result.
            MessageBox.Show($"पार्टी का नाम: {purchaseBill.VendorName}" & vbCrLf &
                        $"बिल नंबर: {purchaseBill.InvoiceNumber}" & vbCrLf &
                        $"तारीख: {purchaseBill.InvoiceDate}" & vbCrLf &
                        $"कुल राशि: {purchaseBill.TotalAmount}" & vbCrLf &
                        $"GUARANTEE: {purchaseBill.GuaranteeFulfilled}" & vbCrLf &
                        $"ITP Value: {purchaseBill.ValueOfITP}" & vbCrLf &
                        $"आइटम्स की संख्या: {purchaseBill.Items.Count}" & vbCrLf &
                        $"Product Name: {purchaseBill.Items(0).BrandName}" & vbCrLf &
                        $"Qty Cases {purchaseBill.Items(0).QtyCases}" & vbCrLf &
                        $"Qty Bottles {purchaseBill.Items(0).QtyBottles}" & vbCrLf &
                        $"Mrp {purchaseBill.Items(0).MRP}" & vbCrLf &
                        $"Amount {purchaseBill.Items(0).Amount}",
                        "स्कैन सफलतापूर्वक पूरा हुआ!")
        Catch ex As Exception
            ' Any failure from the scan or from building the message ends up here as a plain
            ' message box.
            MessageBox.Show(ex.Message)
        End Try

    End Sub

End Class
