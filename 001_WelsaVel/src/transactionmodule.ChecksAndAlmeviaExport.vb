' Imports rows from temporary item, batch, group and sale/purchase ledger tables into the
' company's tables, posts sales JSON from a background worker, and builds the shared working
' tables for voucher entry. The import functions read staged rows through the connection passed
' in. They then look each one up in the company database through a separate connection opened from
' CompanyModule.connectionString. A match has its code reused; a miss gets a new code and an
' insert. CheckItem_Old calls CheckItemGroup before inserting an item and CheckBatch after it. The
' two worker handlers share the module-level JSON and response fields, so DoWork must finish
' before RunWorkerCompleted reads them.
Imports System.Data.OleDb
Imports System.Runtime.CompilerServices

Imports Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System.IO
Imports SR = WelsaVel.My.Resources.Strings
Imports System.Text
Imports System.Data.Common
Imports System.Text.RegularExpressions
Imports System.ComponentModel
Imports Newtonsoft.Json
Imports System.Net

Partial Module transactionmodule
    ''' <summary>
    ''' Returns the company item code for the staged item whose code equals the given code. It
    ''' returns 0 when tempItem has no such row. If several staged rows match, the code from the
    ''' last one processed is returned. openingType controls whether staged opening quantities are
    ''' copied ("YES") or set to zero.
    ''' </summary>
    Function CheckItem_Old(ByVal cn As OleDbConnection, ByVal code As Double, ByVal openingType As String) As Double
        Dim tempcn As New OleDbConnection
        ' tempcn is a second connection used only for the company tables. It is opened and closed
        ' around each single command, while cn is used only to read the staged row.
        tempcn.ConnectionString = CompanyModule.connectionString
        Dim itemCode As Double = 0
        Dim cmdItem As New OleDbCommand
        cmdItem = New OleDbCommand
        cmdItem.Connection = cn
        ' code is a Double concatenated straight into the SQL text, so its default string form
        ' must match how tempItem stores the code.
        cmdItem.CommandText = "select * from tempItem where code=" & code
        Dim daItem As New OleDbDataAdapter(cmdItem)
        Dim dt As New DataTable
        daItem.Fill(dt)
        If dt.Rows.Count > 0 Then
            For Each ro As DataRow In dt.Rows
                cmdItem = New OleDbCommand
                cmdItem.Connection = tempcn
                ' An existing item counts as the same only when name, bill name and packing all
                ' match exactly; any difference in one of them leads to a new item being inserted.
                cmdItem.CommandText = "select code from items where [name]=? and billname=? and packing=? "
                cmdItem.Parameters.AddWithValue("@a", ro.Item("name"))
                cmdItem.Parameters.AddWithValue("@b", ro.Item("billname"))
                cmdItem.Parameters.AddWithValue("@c", ro.Item("packing"))
                Dim da As New OleDbDataAdapter(cmdItem)
                Dim tbl As New DataTable
                tempcn.Open()
                da.Fill(tbl)
                tempcn.Close()
                If tbl.Rows.Count > 0 Then
                    itemCode = tbl.Rows(0).Item("code")
                    cmdItem = New OleDbCommand
                    cmdItem.Connection = tempcn
                    ' Setting syncs to "N" on the reused item flags it as changed, in the same way
                    ' the insert branch does by copying the staged row.
                    cmdItem.CommandText = "update items set syncs=? where code=? "
                    cmdItem.Parameters.AddWithValue("@a", "N")
                    cmdItem.Parameters.AddWithValue("@b", itemCode)
                    tempcn.Open()
                    cmdItem.ExecuteNonQuery()
                    tempcn.Close()
                    ' Batches are imported only when the batch setting is "Y". CheckBatch receives
                    ' both the staged code, to find tempBatch rows, and the company code, to write
                    ' into probat.
                    If setupmodule.Setting.Askbatch = "Y" Then
                        CheckBatch(cn, code, itemCode, openingType)
                    End If
                Else
                    ' The new code is taken before the group is resolved, and the insert below
                    ' writes it into the CODE column in place of the staged value.
                    itemCode = new_ItemCode()
                    Dim itemGroupCode As String = CheckItemGroup(cn, ro.Item("gcode"))
                    Dim field1, field2 As String
                    field1 = String.Empty
                    field2 = String.Empty
                    For Each col As DataColumn In dt.Columns
                        ' Columns whose names start with STD or STC, in any case, are left out of
                        ' both the column list and the values. For example, columns code, name,
                        ' stdRate give field1 "[code],[name]," and field2 "?,?,"; the next step
                        ' trims the trailing commas.
                        If Not (Mid(UCase(col.ColumnName), 1, 3) = "STD" Or Mid(UCase(col.ColumnName), 1, 3) = "STC") Then
                            field1 = field1 + "[" + col.ColumnName + "],"
                            field2 = field2 + "?" + ","
                        End If
                    Next
                    ' The guard avoids calling Mid with a negative length when every column was
                    ' excluded, though the insert would then have an empty column list.
                    If field1.Length > 0 Then
                        field1 = Mid(field1, 1, Len(field1) - 1)
                        field2 = Mid(field2, 1, Len(field2) - 1)
                    End If
                    cmdItem = New OleDbCommand
                    cmdItem.Connection = tempcn
                    cmdItem.CommandText = "insert into items(" & field1 & ") Values(" & field2 & ")"
                    ' OleDb binds "?" placeholders by position and ignores parameter names, so
                    ' this loop must apply exactly the same exclusion test, in the same column
                    ' order, as the loop that built field1.
                    For Each col As DataColumn In dt.Columns
                        If Not (Mid(UCase(col.ColumnName), 1, 3) = "STD" Or Mid(UCase(col.ColumnName), 1, 3) = "STC") Then
                            If UCase(col.ColumnName) = "CODE" Then
                                cmdItem.Parameters.AddWithValue("@" & col.ColumnName, itemCode)
                            ElseIf UCase(col.ColumnName) = "GCODE" Then
                                cmdItem.Parameters.AddWithValue("@" & col.ColumnName, itemGroupCode)
                            ElseIf UCase(col.ColumnName) = "OPENING" Then
                                ' Only the literal "YES" copies the staged opening value; any
                                ' other text, including "Yes" or an empty string, inserts 0.
                                If openingType = "YES" Then
                                    cmdItem.Parameters.AddWithValue("@" & col.ColumnName, ro.Item(col.ColumnName))
                                Else
                                    cmdItem.Parameters.AddWithValue("@" & col.ColumnName, 0)
                                End If
                            ElseIf IsDBNull(ro.Item(col.ColumnName)) Then
                                cmdItem.Parameters.AddWithValue("@" & col.ColumnName, DBNull.Value)
                            ElseIf ro.Item(col.ColumnName).ToString.Length = 0 Then
                                cmdItem.Parameters.AddWithValue("@" & col.ColumnName, ro.Item(col.ColumnName))
                            Else
                                cmdItem.Parameters.AddWithValue("@" & col.ColumnName, ro.Item(col.ColumnName))
                            End If
                        End If
                    Next
                    tempcn.Open()
                    cmdItem.ExecuteNonQuery()
                    tempcn.Close()
                    If setupmodule.Setting.Askbatch = "Y" Then
                        CheckBatch(cn, code, itemCode, openingType)
                    End If
                End If
            Next
        End If
        ' After an insert, the returned code is the freshly generated one, not the staged code
        ' passed in.
        Return itemCode
    End Function
    ''' <summary>
    ''' Copies missing batch rows for one staged item into probat under the company item code
    ''' newcode. Any exception is reported in a message box and swallowed, so the caller carries on
    ''' as if the batch import had succeeded.
    ''' </summary>
    Public Sub CheckBatch(ByVal cn As OleDbConnection, ByVal code As Double, ByVal newcode As Double, ByVal openingType As String)
        Dim tempcn As New OleDbConnection
        tempcn.ConnectionString = CompanyModule.connectionString
        Try
            Dim cmdItem As New OleDbCommand
            cmdItem = New OleDbCommand
            cmdItem.Connection = cn
            ' All tempBatch rows carrying the staged item code are processed, each checked
            ' separately against probat.
            cmdItem.CommandText = "select * from tempBatch where code=" & code
            Dim daItem As New OleDbDataAdapter(cmdItem)
            Dim dt As New DataTable
            daItem.Fill(dt)
            If dt.Rows.Count > 0 Then
                For Each row As DataRow In dt.Rows
                    cmdItem = New OleDbCommand
                    cmdItem.Connection = tempcn
                    cmdItem.CommandText = "select code from probat where code=? "
                    cmdItem.Parameters.AddWithValue("@a", newcode)
                    ' For optical companies with power tracking turned on, a batch is identified
                    ' by sph, cyl, axis and addd; otherwise it is identified by batchno alone. The
                    ' extra placeholders are appended after code=? so that the parameter order
                    ' matches.
                    If InStr(CompanyModule.comptype, "OPTICAL") > 0 And setupmodule.Setting.OpticalPower = "Y" Then
                        cmdItem.CommandText = cmdItem.CommandText & " and sph=? and cyl=? and axis=? and addd=? "
                        cmdItem.Parameters.AddWithValue("@b", row.Item("sph"))
                        cmdItem.Parameters.AddWithValue("@c", row.Item("cyl"))
                        cmdItem.Parameters.AddWithValue("@d", row.Item("axis"))
                        cmdItem.Parameters.AddWithValue("@e", row.Item("addd"))
                    Else
                        cmdItem.CommandText = cmdItem.CommandText & " and batchno=? "
                        cmdItem.Parameters.AddWithValue("@b", row.Item("batchno"))
                    End If

                    Dim daItem2 As New OleDbDataAdapter(cmdItem)
                    Dim dt2 As New DataTable
                    tempcn.Open()
                    daItem2.Fill(dt2)
                    tempcn.Close()
                    ' A matching probat row means the batch already exists, and nothing is written
                    ' for it.
                    If dt2.Rows.Count > 0 Then
                        Dim readorNot As Double = dt2.Rows(0).Item("code")
                    Else
                        Dim field1, field2 As String
                        field1 = String.Empty
                        field2 = String.Empty
                        For Each col As DataColumn In dt.Columns
                            ' TEMPID is excluded here as well as STD/STC columns, so the staged
                            ' table's own row id is not copied into probat.
                            If Not (Mid(UCase(col.ColumnName), 1, 3) = "STD" Or Mid(UCase(col.ColumnName), 1, 3) = "STC" Or UCase(col.ColumnName) = "TEMPID") Then
                                field1 = field1 & "[" & col.ColumnName & "]" & ","
                                field2 = field2 & "?" & ","
                            End If
                        Next
                        If field1.Length > 0 Then
                            field1 = Mid(field1, 1, Len(field1) - 1)
                            field2 = Mid(field2, 1, Len(field2) - 1)
                        End If
                        cmdItem = New OleDbCommand
                        cmdItem.Connection = tempcn
                        cmdItem.CommandText = "insert into probat(" & field1 & ") Values(" & field2 & ")"
                        For Each col As DataColumn In dt.Columns
                            If Not (Mid(UCase(col.ColumnName), 1, 3) = "STD" Or Mid(UCase(col.ColumnName), 1, 3) = "STC" Or UCase(col.ColumnName) = "TEMPID") Then
                                If UCase(col.ColumnName) = "CODE" Then
                                    cmdItem.Parameters.AddWithValue("@" & col.ColumnName, newcode)
                                ElseIf UCase(col.ColumnName) = "OPENING" Then
                                    If openingType = "YES" Then
                                        cmdItem.Parameters.AddWithValue("@" & col.ColumnName, row.Item(col.ColumnName))
                                    Else
                                        cmdItem.Parameters.AddWithValue("@" & col.ColumnName, 0)
                                    End If
                                ElseIf IsDBNull(row.Item(col.ColumnName)) Then
                                    cmdItem.Parameters.AddWithValue("@" & col.ColumnName, DBNull.Value)
                                ElseIf row.Item(col.ColumnName).ToString.Length = 0 Then
                                    cmdItem.Parameters.AddWithValue("@" & col.ColumnName, row.Item(col.ColumnName))
                                Else
                                    cmdItem.Parameters.AddWithValue("@" & col.ColumnName, row.Item(col.ColumnName))
                                End If
                            End If
                        Next
                        tempcn.Open()
                        cmdItem.ExecuteNonQuery()
                        tempcn.Close()
                    End If
                Next
            End If
        Catch ex As Exception
            tempcn.Close()
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the company group code in supportAll (sgcode 'GROUP') for the staged group with the
    ''' given code, or an empty string when tempGroup has no such row. A Nothing code is sent as an
    ''' empty string.
    ''' </summary>
    Function CheckItemGroup(ByVal cn As OleDbConnection, ByVal code As String) As String
        Dim tempcn As New OleDbConnection
        tempcn.ConnectionString = CompanyModule.connectionString
        Dim itemGroupCode As String = String.Empty
        Dim cmdItem As New OleDbCommand
        cmdItem = New OleDbCommand
        cmdItem.Connection = cn
        cmdItem.CommandText = "select * from tempGroup where code=? "
        cmdItem.Parameters.AddWithValue("@a", If(code, String.Empty))
        Dim daItem As New OleDbDataAdapter(cmdItem)
        Dim dt As New DataTable
        daItem.Fill(dt)
        If dt.Rows.Count > 0 Then
            For Each ro As DataRow In dt.Rows
                cmdItem = New OleDbCommand
                cmdItem.Connection = tempcn
                ' Groups are matched by parnam alone, within the GROUP rows of supportAll.
                cmdItem.CommandText = "select code from supportAll where parnam=? and sgcode='GROUP' "
                cmdItem.Parameters.AddWithValue("@a", ro.Item("parnam"))
                Dim da As New OleDbDataAdapter(cmdItem)
                Dim tbl As New DataTable
                Try
                    tempcn.Open()
                    da.Fill(tbl)
                Finally
                    tempcn.Close()
                End Try
                If tbl.Rows.Count > 0 Then
                    ' The Try/Finally blocks around each command make sure tempcn is closed even
                    ' if that command throws. The exception still propagates to CheckItem_Old.
                    itemGroupCode = tbl.Rows(0).Item("code")
                    cmdItem = New OleDbCommand
                    cmdItem.Connection = tempcn
                    cmdItem.CommandText = "update supportall set syncs=? where sgcode='GROUP' and code=? "
                    cmdItem.Parameters.AddWithValue("@a", "N")
                    cmdItem.Parameters.AddWithValue("@b", itemGroupCode)
                    Try
                        tempcn.Open()
                        cmdItem.ExecuteNonQuery()
                    Finally
                        tempcn.Close()
                    End Try
                Else
                    ' Unlike items and batches, every tempGroup column is copied into supportAll
                    ' with no STD/STC exclusion, so supportAll must have a column for each staged
                    ' group column.
                    itemGroupCode = new_ItemGroupCode()
                    Dim field1, field2 As String
                    field1 = String.Empty
                    field2 = String.Empty
                    For Each col As DataColumn In dt.Columns
                        field1 = field1 & "[" & col.ColumnName & "]" & ","
                        field2 = field2 & "?" & ","
                    Next
                    If field1.Length > 0 Then
                        field1 = Mid(field1, 1, Len(field1) - 1)
                        field2 = Mid(field2, 1, Len(field2) - 1)
                    End If
                    cmdItem = New OleDbCommand
                    cmdItem.Connection = tempcn
                    cmdItem.CommandText = "insert into supportAll(" & field1 & ") Values(" & field2 & ")"
                    For Each col As DataColumn In dt.Columns
                        If UCase(col.ColumnName) = "CODE" Then
                            cmdItem.Parameters.AddWithValue("@" & col.ColumnName, itemGroupCode)
                        ElseIf IsDBNull(ro.Item(col.ColumnName)) Then
                            cmdItem.Parameters.AddWithValue("@" & col.ColumnName, DBNull.Value)
                        ElseIf ro.Item(col.ColumnName).ToString.Length = 0 Then
                            cmdItem.Parameters.AddWithValue("@" & col.ColumnName, ro.Item(col.ColumnName))
                        Else
                            cmdItem.Parameters.AddWithValue("@" & col.ColumnName, ro.Item(col.ColumnName))
                        End If
                    Next
                    Try
                        tempcn.Open()
                        cmdItem.ExecuteNonQuery()
                    Finally
                        tempcn.Close()
                    End Try
                End If
            Next
        End If
        ' With several staged rows for one code, the last row's result is returned.
        Return itemGroupCode
    End Function

    ''' <summary>
    ''' Resolves a sale/purchase ledger code from tempSalePur rows matching the given code and
    ''' sgCode. codeName is both the filter column in tempSalePur and the column read back from
    ''' supportAll. It is concatenated into the SQL, so it must be a plain column name, not user
    ''' text.
    ''' </summary>
    Function CheckLedgerSalePur(ByVal cn As OleDbConnection, ByVal code As String, ByVal sgCode As String, ByVal codeName As String) As String
        Dim tempcn As New OleDbConnection
        tempcn.ConnectionString = CompanyModule.connectionString
        Dim itemGroupCode As String = String.Empty
        Dim cmdItem As New OleDbCommand
        cmdItem = New OleDbCommand
        cmdItem.Connection = cn
        ' When tempSalePur has no matching row, the function returns an empty string without
        ' touching supportAll.
        cmdItem.CommandText = "select * from tempSalePur where " & codeName & "=? and sgcode=? "
        cmdItem.Parameters.AddWithValue("@a", If(code, String.Empty))
        cmdItem.Parameters.AddWithValue("@b", If(sgCode, String.Empty))
        Dim daItem As New OleDbDataAdapter(cmdItem)
        Dim dt As New DataTable
        daItem.Fill(dt)
        If dt.Rows.Count > 0 Then
            For Each ro As DataRow In dt.Rows
                cmdItem = New OleDbCommand
                cmdItem.Connection = tempcn
                ' A ledger counts as existing only when sgcode, tgcode, type and tax all match.
                cmdItem.CommandText = "select * from supportAll where sgcode=? and tgcode=? and [type]=? and tax=? "
                cmdItem.Parameters.AddWithValue("@a", ro.Item("sgcode"))
                cmdItem.Parameters.AddWithValue("@b", ro.Item("tgcode"))
                cmdItem.Parameters.AddWithValue("@c", ro.Item("type"))
                cmdItem.Parameters.AddWithValue("@d", ro.Item("tax"))
                Dim da As New OleDbDataAdapter(cmdItem)
                Dim tbl As New DataTable
                tempcn.Open()
                da.Fill(tbl)
                tempcn.Close()
                If tbl.Rows.Count > 0 Then
                    ' The value comes from column codeName of supportAll, so that column must
                    ' exist there as well as in tempSalePur.
                    itemGroupCode = tbl.Rows(0).Item(codeName)
                Else
                    ' With no match, the ledger is created interactively: the add form is
                    ' prefilled from the staged row behind a freshly shown shadow form, and
                    ' TypeAdd is called with the staged type.
                    ShadowForm1.Close()
                    ShadowForm1.Show()
                    SalePurchaseLedgerAddForm.meLoadFrom = "mainform"
                    ' An sgcode starting with "J6" opens the form in sale mode; any other prefix
                    ' opens it in purchase mode.
                    SalePurchaseLedgerAddForm.meLoadAs = IIf(Mid(ro.Item("sgcode"), 1, 2) = "J6", "sale", "purchase")
                    SalePurchaseLedgerAddForm.meWorkAs = "add"
                    ShadowForm1.ShadoAlign(SalePurchaseLedgerAddForm)
                    SalePurchaseLedgerAddForm.txtShortName.Text = ro.Item("parnam")
                    SalePurchaseLedgerAddForm.txtLedger.Text = ro.Item("sname")
                    SalePurchaseLedgerAddForm.txtTaxLedger.Text = ro.Item("tname")
                    SalePurchaseLedgerAddForm.myLedgerCode = ro.Item("sgcode")
                    SalePurchaseLedgerAddForm.myTaxLedgerCode = ro.Item("tgcode")
                    SalePurchaseLedgerAddForm.txtTax.Text = ro.Item("tax")
                    ' A disc2O value that trims to "0" sets Refund to "Yes". Any other value,
                    ' including an empty or null one, sets it to "No", because concatenating
                    ' String.Empty turns DBNull into "".
                    SalePurchaseLedgerAddForm.txtRefund.Text = IIf(Trim(ro.Item("disc2O") & String.Empty) = "0", "Yes", "No")
                    SalePurchaseLedgerAddForm.TypeAdd(ro.Item("type"))
                    ' Only codeName "scode" returns the ledger code; every other codeName returns
                    ' the tax ledger code the form holds after TypeAdd.
                    If codeName = "scode" Then
                        itemGroupCode = SalePurchaseLedgerAddForm.ledcode
                    Else
                        itemGroupCode = SalePurchaseLedgerAddForm.taxcode
                    End If
                    ShadowForm1.Close()
                    SalePurchaseLedgerAddForm.Close()
                End If
            Next
        End If
        Return itemGroupCode
    End Function

    ''' <summary>
    ''' Runs on the background worker thread: posts the JSON carried in e.Argument and stores the
    ''' server's reply text for the completion handler.
    ''' </summary>
    Public Sub BgAlmeviaMallExportSales_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Dim mjson As AlmeviaJson = e.Argument
        ' The JSON is saved before sending so that, if the post fails, the completion handler can
        ' write exactly what was sent.
        MyAlmeviaJson = mjson.MyJson
        Dim requestEmployeesInformationsURL As String = "http://app1.retailpartner.example/POSApi/Api/PostInvoice"
        ' ContentLength is set from the UTF-8 byte count rather than the string length, so
        ' non-ASCII characters, which take more than one byte, are still counted correctly.
        Dim data As Byte() = Encoding.UTF8.GetBytes(mjson.MyJson)
        Dim request__1 As WebRequest = WebRequest.Create(requestEmployeesInformationsURL)
        request__1.ContentLength = data.Length
        request__1.ContentType = "application/json"
        request__1.Method = "POST"
        Using requestStream As Stream = request__1.GetRequestStream()
            requestStream.Write(data, 0, data.Length)
            requestStream.Close()
            ' GetResponse throws a WebException for HTTP error statuses. The exception then
            ' reaches the completion handler in e.Error, and MyAlmeviaResponce keeps whatever
            ' value it had before.
            Using response As Stream = request__1.GetResponse().GetResponseStream()
                Using reader As New StreamReader(response)
                    ' The whole response body is stored as text; the Return still disposes the
                    ' reader and both streams on its way out of the nested Using blocks.
                    MyAlmeviaResponce = reader.ReadToEnd()
                    Return
                End Using
            End Using
        End Using
    End Sub
    ''' <summary>
    ''' Runs after the post finishes. A failure is either an exception from DoWork or a reply
    ''' without the text "Saved". On failure the posted JSON is written to a file under the
    ''' application's ERRORS folder; on success nothing happens.
    ''' </summary>
    Public Sub BgAlmeviaMallExportSales_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)
        ' If DoWork threw before reaching the response, the reply field still holds an earlier
        ' value. The e.Error check catches that case even if the old reply contains "Saved".
        If e.Error IsNot Nothing OrElse InStr(MyAlmeviaResponce, "Saved") = 0 Then
            Dim r As New Random
            ' The random suffix keeps several failures on the same day from sharing a file name.
            ' The ERRORS folder must already exist, because File.CreateText does not create
            ' directories.
            Dim fileName As String = My.Application.Info.DirectoryPath + "\ERRORS\AlmeviaExportSalesError_" + Format(Today.Date, "yyyMMdd") & r.Next & ".txt"
            If Not File.Exists(fileName) Then
                ' The File.Exists check means an existing file with the same name is never
                ' overwritten; that failure's JSON is then simply not saved.
                Dim sw As StreamWriter = File.CreateText(fileName)
                sw.WriteLine(MyAlmeviaJson)
                sw.Flush()
                sw.Close()
            End If
            Return
        End If
    End Sub
#Region "Transaction Checking By Types"
    ''' <summary>
    ''' Returns True when MdisType equals one of the comma-separated entries in TranTypes. For
    ''' example, TranTypes "SALE,PURC" with MdisType "PURC" splits into "SALE" and "PURC" and
    ''' matches the second. Entries are not trimmed, so "SALE, PURC" would not match "PURC".
    ''' </summary>
    Public Function TransactionTypeCheck(ByVal TranTypes As String, ByVal MdisType As String) As Boolean
        Dim yn As Boolean
        yn = False
        Dim myType() As String = Split(TranTypes, ",")
        For i = 0 To myType.Length - 1
            If myType(i) = MdisType Then
                yn = True
            End If
        Next i
        Return yn
    End Function
#End Region
    ''' <summary>
    ''' Loads the mdis rows with voucher 0 into the shared dtMdis and rebuilds dtPayModes as an
    ''' empty table with eleven string columns. Any exception is swallowed silently; if it happens
    ''' before dtMdis is replaced, both tables keep their earlier contents.
    ''' </summary>
    Public Sub DataTable_Mdis()
        Try
            Dim cn As New System.Data.OleDb.OleDbConnection()
            cn.ConnectionString = connectionString
            cn.Open()

            Dim cmd = New OleDbCommand
            cmd.Connection = cn
            cmd.CommandText = "select * from mdis where voucher=0"
            Dim da = New OleDbDataAdapter(cmd)
            ' The Finally closes the connection even when Fill fails, before the outer Catch
            ' swallows the error.
            dtMdis = New DataTable
            Try
                da.Fill(dtMdis)
            Finally
                cn.Close()
            End Try

            ' Columns.Add with only a name creates String columns, so amounts stored here are text
            ' and must be converted before any arithmetic.
            dtPayModes = New DataTable
            dtPayModes.Columns.Add("date")
            dtPayModes.Columns.Add("codep")
            dtPayModes.Columns.Add("ordno")
            dtPayModes.Columns.Add("amount")
            dtPayModes.Columns.Add("retamo")
            dtPayModes.Columns.Add("netamo")
            dtPayModes.Columns.Add("unid")
            dtPayModes.Columns.Add("voucher")
            dtPayModes.Columns.Add("vcn")

            dtPayModes.Columns.Add("mf1")
            dtPayModes.Columns.Add("mf2")

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Builds dtDisDGV as an empty table with the column layout of slhssktt for the listed fields,
    ''' ready to bind to the entry grid.
    ''' </summary>
    Public Sub DataTable_Dis()

        Try
            Dim cn As New System.Data.OleDb.OleDbConnection()
            cn.ConnectionString = connectionString
            cn.Open()
            Dim sql As String
            ' WHERE 1=0 returns no rows, but Fill still creates one column per selected field with
            ' its database type, giving a schema-only table. A field missing from slhssktt makes
            ' the whole query fail.
            sql = "select unid,flg,flag,vcn,[date],voucher,codep,code,pack,ssex,nera,qty,free,wtQty,htQty,lnQty,pcsQty,qtyOnUnit,sed,mrp,rate,lprate,sfrate,disc1,discamo1,disc2,discamo2,vdisT1,svdis,vdisT2,svdis1,vdisamo,othexp,addis,bddis,addisamo,bddisamo,abcsamo,batch,exp,mfd,mfrmisc1,ssta,tax,sstaamo,igstt,igstp,sgstt,sgstp,cgstt,cgstp,lbtp,lbta,rate_qty,rate_qty_dis,amount,ammmount,misc1,misc2,misc3,mfritem,godwon,clmamt,clmqty,rem1,rem2,rem3,rem4,rem5,rem6,rem7,rem8,sph,cyl,axis,addd,bedyn,bedonp,assval,bedp,beda,ecessp,ecessa,hecessp,hecessa,exiamo,mr,area,rout,asm,rsm,misc4,misc5,ceby,cedt,cmby,cmdt,uncheck,mtype,isbachat,cardno,challan,cdate from slhssktt WHERE 1=0 "
            Dim da = New OleDbDataAdapter(sql, cn)
            dtDisDGV = New DataTable
            Try
                da.Fill(dtDisDGV)
            Finally
                cn.Close()
            End Try


        Catch ex As Exception
            ' Errors are shown to the user and not rethrown, so a failed load leaves dtDisDGV
            ' either unchanged or empty, depending on whether it was assigned before the failure.
            MsgBox(ex.ToString)
        End Try
    End Sub

End Module
