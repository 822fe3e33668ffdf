' Loads the item and HSN master tables from the OLE DB database into module-level DataTables that
' item screens share, and keeps related counters, form slots and lookup lists. DataTable_Items
' either rebuilds itemDt completely or refreshes one code or a list of codes in place, can append
' items from a second firm's database, and then rebuilds the name autocomplete list and the
' column-reduced itemDtFind copy. Two upload helpers send a local file out: one over FTP after a
' directory-listing check, the other base64-encoded inside JSON to a web service. Most failures
' end in a message box and are not rethrown.
Imports Newtonsoft.Json
Imports System.Data.OleDb
Imports System.IO
Imports EClass = WelsaVel.ExcelControl

Partial Module item_module
    Public NameKey_ItemEditForm As Integer
#Region "Item"
    ''' <summary>
    ''' Each form array has 101 slots, indexes 0 to 100.
    ''' </summary>
    Public newItemListForm(100) As itemform
    Public newSingleItemLedgerForm(100) As SingleItemLedgerForm
    Public ifIndex, silIndex As Integer
    Public iIndex, iIndexFrame, igIndex, catIndex As Double
    ''' <summary>
    ''' DataTable_Items replaces this with a new collection on each load, so callers that keep the
    ''' old instance do not see new names.
    ''' </summary>
    Public autoCompleteItemName As New AutoCompleteStringCollection()
    Public itemList_Group As String
    Public GroupCodeList_ItemForm, GroupNameList_ItemForm As String
    Public StoreCodeList As String
    Public deci As Short
    Public checkgroupadd, checkgroupedit As Integer
    Public checkgroupdelete As Short
    Public CheckCategary As Short
    Public ItemQty, ItemFQty As Double
    Public itemGroupName, itemSubGroupName As String
    Public gper, eper, cper, aper, bper, dper, fper, hper, iper As Double
    Public genrate_onbase As String
    Dim myFilename As String = String.Empty
    Dim myMsg As String = String.Empty
    ''' <summary>
    ''' itemDt is the shared item cache built by DataTable_Items; itemDtFind is a copy of it cut
    ''' down to the lookup columns and rebuilt after every load; hsnDt is replaced by
    ''' DataTable_HSNSAC.
    ''' </summary>
    Public itemDt, itemDtFind, dtItemClone, hsnDt As DataTable
    Public ItemCodeSearch As Double = 0
    ''' <summary>
    ''' DataTable_Items empties this after a code-list refresh.
    ''' </summary>
    Public ItemCodesDataTable As String = String.Empty

    Public Sub formatofnumbers(ByRef textbox As TextBox)
        ' Val turns non-numeric text into 0, so with Setting.Deci = 2, "12.5" becomes "12.50" and
        ' "abc" becomes "0.00".
        textbox.Text = Format(Val(textbox.Text), "0." & New String("0"c, Setting.Deci))
    End Sub

    Public Sub UploadFileToFtpDirect(filePath As String, ftpUrl As String, ftpUsername As String, ftpPassword As String)
        Dim request As Net.FtpWebRequest = CType(Net.WebRequest.Create(ftpUrl), Net.FtpWebRequest)
        request.Method = Net.WebRequestMethods.Ftp.UploadFile
        request.Credentials = New Net.NetworkCredential(ftpUsername, ftpPassword)
        request.UseBinary = True
        request.UsePassive = True
        request.KeepAlive = False
        request.Timeout = 60000 ' Set a timeout value (in milliseconds) as per your requirement.
        Try
            ' Check that the folder can be listed
            Dim folderCheckRequest As Net.FtpWebRequest = Nothing
            ' This ListDirectory request uses the same URL as the upload, so if it fails the
            ' WebException handler runs and no bytes are sent.
            folderCheckRequest = CType(Net.WebRequest.Create(ftpUrl), Net.FtpWebRequest)
            folderCheckRequest.Credentials = New Net.NetworkCredential(ftpUsername, ftpPassword)
            folderCheckRequest.Method = Net.WebRequestMethods.Ftp.ListDirectory
            Dim folderCheckResponse As Net.FtpWebResponse = CType(folderCheckRequest.GetResponse(), Net.FtpWebResponse)
            folderCheckResponse.Close()

            ' Upload the file
            Using fileStream As FileStream = File.OpenRead(filePath)
                Using requestStream As Stream = request.GetRequestStream()
                    ' The file is copied in 4096-byte blocks. The last read returns 0 and writes
                    ' nothing before the loop ends.
                    Dim buffer(4095) As Byte
                    Dim bytesRead As Integer
                    Do
                        bytesRead = fileStream.Read(buffer, 0, buffer.Length)
                        requestStream.Write(buffer, 0, bytesRead)
                    Loop While bytesRead <> 0
                End Using
            End Using

            ' The upload only completes and reports its status once the request stream is closed
            ' and the response is read.
            Dim response As Net.FtpWebResponse = CType(request.GetResponse(), Net.FtpWebResponse)
            response.Close()

        Catch ex As Net.WebException
            ' An FTP server reply gives a status description, but a failure with no reply, such as
            ' a timeout, only has the exception message.
            Dim response As Net.FtpWebResponse = TryCast(ex.Response, Net.FtpWebResponse)
            If response IsNot Nothing Then
                MessageBox.Show("FTP Error: " & response.StatusDescription)
            Else
                MessageBox.Show("Web Exception: " & ex.Message)
            End If
        Catch ex As Exception
            MessageBox.Show("General Error: " & ex.Message)
        End Try
    End Sub


    Sub UploadFileToFtp(LocalFilePath As String, ServerFileName As String, FolderName As String)
        ' This read is outside the Try, so a missing or locked file raises to the caller instead
        ' of showing a message.
        Dim data As Byte() = File.ReadAllBytes(LocalFilePath)
        Try
            Dim base64FileData As String = Convert.ToBase64String(data)

            ' The service receives one JSON object named eKyc that holds the login, branch, user,
            ' target file and folder names, and the file content as base64 text.
            Dim myImageData = New With {.eKyc = New With {.loginid = CuInfo.licNo, .branch = compid, .mobileno = currentuserNAME, .fileName = ServerFileName, .folderName = FolderName, .imageData = base64FileData}}
            Dim serializer = New System.Web.Script.Serialization.JavaScriptSerializer()
            Dim json = serializer.Serialize(myImageData)

            Dim loginService As New WelsaVel.appLoginSer.appLoginSer1()
            loginService.UploadImagefile(json)
        Catch ex As Exception
            MessageBox.Show("Error: " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' With a code above 0 only that item is refreshed, with a non-empty code list only those items
    ''' are refreshed, and otherwise itemDt is rebuilt. Both refresh paths need itemDt to be loaded
    ''' already.
    ''' </summary>
    Sub DataTable_Items(Optional ByVal myItemCode As Double = 0, Optional ByVal myItemCodeList As String = "")
        Try
            Dim cn As New OleDbConnection
            cn.ConnectionString = connectionString
            cn.Open()
            Dim cmd As New OleDbCommand
            cmd = New OleDbCommand
            cmd.Connection = cn
            cmd.CommandText = "select * from items"

            Dim adp As OleDbDataAdapter = New OleDbDataAdapter(cmd)
            ' Only the first cached row with this code is removed, and then the fresh row is
            ' appended from the database.
            If myItemCode > 0 Then
                Dim orows As DataRow() = itemDt.Select("code=" & myItemCode)
                For Each row As DataRow In orows
                    itemDt.Rows.Remove(row)
                    Exit For
                Next
                cmd.CommandText += " where code=" & myItemCode
                adp.Fill(itemDt)
            ElseIf myItemCodeList.Length > 0 Then
                ' The list is expected to end with a separator, so "12,15," becomes "12,15". A
                ' single-character list is left as it is.
                If myItemCodeList.Length > 1 Then myItemCodeList = Mid(myItemCodeList, 1, Len(myItemCodeList) - 1)
                Dim orows As DataRow() = itemDt.Select("code in(" & myItemCodeList & ") ")
                For Each row As DataRow In orows
                    itemDt.Rows.Remove(row)
                Next
                Dim codeParams As New List(Of String)
                ' Each code becomes its own positional "?" parameter in order. For "12,15" the
                ' query ends "where code in(?,?)" with values 12 and 15.
                For Each codeText As String In Split(myItemCodeList, ",")
                    codeParams.Add("?")
                    cmd.Parameters.AddWithValue("p" & codeParams.Count, Val(codeText))
                Next
                cmd.CommandText += " where code in(" & Join(codeParams.ToArray(), ",") & ")"
                adp.Fill(itemDt)
                ItemCodesDataTable = String.Empty
            Else
                itemDt = New DataTable
                adp.Fill(itemDt)
            End If
            ' This runs after whichever branch above ran, and it appends every row of the items
            ' table in the file hms-<code>.MDB in the data folder to itemDt.
            If Setting.MultiFirmBilling = "Y" Then
                Dim cnMultiFirm As New OleDbConnection
                cnMultiFirm.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " + My.Application.Info.DirectoryPath + "\data\" + "hms-" & Setting.MultiFirmBillingCode & ".MDB;Jet OLEDB:Database Password=" & dbPass & ";"
                cnMultiFirm.Open()
                cmd = New OleDbCommand
                cmd.Connection = cnMultiFirm
                cmd.CommandText = "select * from items"
                adp = New OleDbDataAdapter(cmd)
                adp.Fill(itemDt)
                cnMultiFirm.Close()
            End If
            cn.Close()
            ' Every bill name is added again from scratch. Any error stops the loop silently and
            ' leaves a partial list.
            If DataFrom <> "onlineserver" Then
                Try
                    autoCompleteItemName = New AutoCompleteStringCollection()
                    autoCompleteItemName.Clear()
                    For Each row As DataRow In itemDt.Rows
                        autoCompleteItemName.Add(row("billname"))
                    Next
                Catch ex As Exception
                End Try
            End If

            itemDtFind = New DataTable
            itemDtFind = itemDt.Copy
            ' Columns are read by position from itemDt, which does not change, while removal is by
            ' name from itemDtFind. This keeps the positions valid as the copy loses columns. Each
            ' error is swallowed for each column.
            For i As Integer = 0 To itemDtFind.Columns.Count
                Try
                    Dim dc As DataColumn
                    dc = itemDt.Columns(i)
                    ' Besides the listed names, any column whose name contains STQ_ or STO_ is
                    ' kept.
                    If UCase(dc.ColumnName) = "CODE" Or
        UCase(dc.ColumnName) = "COMPCODE" Or
        UCase(dc.ColumnName) = "NAME" Or
        UCase(dc.ColumnName) = "BILLNAME" Or
        UCase(dc.ColumnName) = "PACKING" Or
        UCase(dc.ColumnName) = "PRODUCT" Or
        UCase(dc.ColumnName) = "GCODE" Or
        UCase(dc.ColumnName) = "GCODE2" Or
        UCase(dc.ColumnName) = "GCODE3" Or
        UCase(dc.ColumnName) = "STATUS" Or
        UCase(dc.ColumnName) = "BALANCE" Or
        UCase(dc.ColumnName) = "HSN" Or
        UCase(dc.ColumnName) = "BARCODE" Or
        UCase(dc.ColumnName) = "BARCODE2" Or
        UCase(dc.ColumnName) = "SECONDTYPE" Or
        UCase(dc.ColumnName) = "SECONDNAME" Or
        UCase(dc.ColumnName) = "B_D" Or
        UCase(dc.ColumnName) = "O_D" Or
        UCase(dc.ColumnName) = "UNIT" Or
        UCase(dc.ColumnName) = "UNIT2" Or
        UCase(dc.ColumnName) = "RATEA" Or
        UCase(dc.ColumnName) = "RATEB" Or
        UCase(dc.ColumnName) = "RATEC" Or
        UCase(dc.ColumnName) = "MRP" Or
        UCase(dc.ColumnName) = "PRATE" Or
        UCase(dc.ColumnName) = "LPRATE" Or
        UCase(dc.ColumnName) = "RATED" Or
        UCase(dc.ColumnName) = "RATEE" Or
        UCase(dc.ColumnName) = "RATEF" Or
        UCase(dc.ColumnName) = "RATEG" Or
        UCase(dc.ColumnName) = "RATEH" Or
        UCase(dc.ColumnName) = "RATEI" Or
        UCase(dc.ColumnName) = "OPENING" Or
                        InStr(UCase(dc.ColumnName), "STQ_") > 0 Or InStr(UCase(dc.ColumnName), "STO_") > 0 Then

                    Else
                        itemDtFind.Columns.Remove(dc.ColumnName)
                    End If
                Catch ex As Exception
                End Try
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Sub DataTable_Probat()
        Try
            Dim cn As New OleDbConnection
            cn.ConnectionString = connectionString
            Dim cmd As New OleDbCommand
            cmd = New OleDbCommand
            cmd.Connection = cn
            cmd.CommandText = "select * from probat"
            Dim adp As OleDbDataAdapter = New OleDbDataAdapter(cmd)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Sub DataTable_HSNSAC()
        Try
            Dim cn As New OleDbConnection
            cn.ConnectionString = connectionString
            cn.Open()
            Dim cmd As New OleDbCommand
            cmd = New OleDbCommand
            cmd.Connection = cn
            ' Each call replaces hsnDt with the whole HSN table, sorted by code and then by
            ' details.
            cmd.CommandText = "select * from hsnmst order by code,details"
            Dim adp As OleDbDataAdapter = New OleDbDataAdapter(cmd)
            hsnDt = New DataTable
            adp.Fill(hsnDt)
            cn.Close()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


#End Region


End Module
