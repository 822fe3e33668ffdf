' Imports a party master from an XML export into the OleDb database by filling the add-ledger form
' once for each new party. T7XML_Party_Import loads the master file and its sibling groups file,
' then skips parties that have no parent or that already exist by name and code. For each
' remaining party it fills the form and triggers its save. Each party's parent group is turned
' into an ordno by Create_GroupFrom_Taly; when the group is missing, Create_GroupParent walks up
' the groups file and Create_Group_Final inserts each missing level, top first. All routines share
' pathFrom and connectionString, and each one opens its own connection.
Imports System.Data.OleDb
Imports System.IO
Imports System.Xml

Partial Module DataTransferAll


#Region "Party master 555 only"


    ''' <summary>
    ''' Cleans and loads both XML files, prepares the progress panel and the add-ledger form, then
    ''' handles each ledger row in file order and updates the progress display after every row.
    ''' </summary>
    Sub T7XML_Party_Import()
        Dim da1 As OleDbDataAdapter
        Dim da123 As OleDbDataAdapter
        Dim cmd123 As OleDbCommand
        Dim cmd As New OleDbCommand
        Dim cmd1 As New OleDbCommand
        Dim da As New OleDbDataAdapter
        Dim dt As DataRow
        Dim ds As New DataSet
        Dim ds2 As New DataSet
        Dim PathTemp As String = String.Empty
        Dim myreader As XmlReader
        Dim xmlnode As XmlNodeList
        Dim conntemp As OleDbConnection

        ' The export file is rewritten in place on disk. Every "&amp;" is dropped, so ampersands
        ' vanish from imported names, and every "&#4;" is dropped because XML 1.0 does not allow a
        ' reference to that control character and the reader would reject it.
        My.Computer.FileSystem.WriteAllText(pathFrom, My.Computer.FileSystem.ReadAllText(pathFrom).Replace("&amp;", ""), False)
        My.Computer.FileSystem.WriteAllText(pathFrom, My.Computer.FileSystem.ReadAllText(pathFrom).Replace("&#4;", ""), False)
        Try
            ' A failed read is retried once by reopening the file; a second failure is not caught
            ' here and ends the Sub.
            myreader = XmlReader.Create(pathFrom)
            ds.ReadXml(myreader)
        Catch ex As Exception
            If myreader IsNot Nothing Then myreader.Close()
            myreader = XmlReader.Create(pathFrom)
            ds.ReadXml(myreader)

        End Try
        myreader.Close()
        Try
            ' The groups file sits beside the master file, and its path is made by replacing
            ' "Master.xml" with "groupS.xml". The replacement is case-sensitive, so a differently
            ' cased file name leaves the path unchanged.
            myreader = XmlReader.Create(Replace(pathFrom, "Master.xml", "groupS.xml"))
            ds2.ReadXml(myreader)
        Catch ex1 As Exception
            If myreader IsNot Nothing Then myreader.Close()
            myreader = XmlReader.Create(Replace(pathFrom, "Master.xml", "groupS.xml"))
            ds2.ReadXml(myreader)

        End Try
        '****************************************************************************<---------------LEDGER MASTER----------------->
        IndexUpdateForm.panelIndex.Visible = True
        IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
        IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
        IndexUpdateForm.lblTop.Text = "Transfer  : PARTY MASTER" & vbCrLf & "File Name : XML" & vbCrLf & "Data From : " & pathFrom
        IndexUpdateForm.Refresh()
        mainform.Refresh()
        IndexUpdateForm.Refresh()
        IndexUpdateForm.ProgressBar1.Value = 0
        conntemp = New Data.OleDb.OleDbConnection
        conntemp.ConnectionString = connectionString
        ' This connection serves only the duplicate check below; the group helpers open their own
        ' connections.
        conntemp.Open()


        Try
            ' Value is set to the count of rows done, so the bar reaches Maximum. With 10 rows the
            ' last display is 10 and 100 %. With no rows the loop never runs.
            IndexUpdateForm.ProgressBar1.Maximum = ds.Tables("ledger").Rows.Count
            IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & ds.Tables("ledger").Rows.Count
            anychangeindata = "Yes"
            ShadowForm1.Close()
            ' The add-ledger form is opened in add mode and disabled, so it takes no user input
            ' while the loop sets its fields and saves each party.
            ShadowForm1.Show()
            addledgerform.meLoadAs = "add"
            ShadowForm1.ShadoAlign(addledgerform)
            addledgerform.NameKey = 27
            addledgerform.txtLName.Focus()
            addledgerform.Refresh()
            addledgerform.Enabled = False

            For i As Integer = 0 To ds.Tables("ledger").Rows.Count - 1
                dt = ds.Tables("ledger").Rows(i)

                ' Rows with an empty parent are never saved, but they still advance the progress
                ' bar.
                If dt("parent").ToString.Length > 0 Then
                    cmd123 = New OleDbCommand
                    cmd123.Connection = conntemp
                    ' OleDb binds "?" placeholders by position, so the two AddWithValue calls must
                    ' stay in this order; the parameter names are ignored.
                    cmd123.CommandText = "SELECT id from ledgername where lname=? and scode=? "
                    cmd123.Parameters.AddWithValue("@lname", UCase(dt("name")))
                    cmd123.Parameters.AddWithValue("@scode", dt("ledger_id"))
                    Dim ds123 As New DataSet
                    da123 = New Data.OleDb.OleDbDataAdapter(cmd123)
                    da123.Fill(ds123, "ledger")
                    ' A party is added only when no ledger has the same uppercased name and code,
                    ' so running the import again does not duplicate parties.
                    If ds123.Tables("ledger").Rows.Count = 0 Then


                        addledgerform.txtLcode.Text = dt("ledger_id") & String.Empty
                        addledgerform.txtLName.Text = UCase(dt("name")) & String.Empty
                        ' Resolving the group may insert missing groups into acgroup before the
                        ' party itself is saved.
                        addledgerform.MyOrdno = Create_GroupFrom_Taly(dt("parent"))
                        addledgerform.txtAcGroup.Text = UCase(dt("parent") & String.Empty)
                        ' Each optional column is read in its own Try, so a column missing from
                        ' the export leaves only that field untouched instead of aborting the row.
                        Try
                            addledgerform.txtPhOff1.Text = dt("LEDGerphone") & String.Empty
                        Catch ex As Exception
                        End Try
                        Try
                            addledgerform.txtPhMo.Text = dt("ledgermobile") & String.Empty
                        Catch ex As Exception
                        End Try
                        Try
                            addledgerform.txtEmail.Text = dt("EMAIL") & String.Empty
                        Catch ex As Exception
                        End Try
                        Try
                            addledgerform.txtConName.Text = dt("ledgercontact") & String.Empty
                        Catch ex As Exception
                        End Try
                        addledgerform.txtVatHead.Text = "TIN NO."
                        Try
                            addledgerform.txtVatNo.Text = dt("VATTINNUMBER") & String.Empty
                        Catch ex As Exception
                        End Try

                        Try
                            addledgerform.txtGstin.Text = dt("PARTYGSTIN") & String.Empty
                        Catch ex As Exception
                        End Try
                        addledgerform.txtLstHed.Text = "CST NO."
                        addledgerform.txtRegHed.Text = "D.L. No."
                        Try
                            ' The sign selects the side and the magnitude is stored: "-1500" gives
                            ' Dr 1500, "250" gives Cr 250, and non-numeric text reads as 0, which
                            ' gives Cr 0. If the column is absent, the field falls back to Dr 0.
                            If Val(dt("openingbalance") & String.Empty) < 0 Then
                                addledgerform.txtOpType.Text = "Dr"
                                addledgerform.txtOpening.Text = Math.Abs(Val(dt("openingbalance") & String.Empty))
                            Else
                                addledgerform.txtOpType.Text = "Cr"
                                addledgerform.txtOpening.Text = Math.Abs(Val(dt("openingbalance") & String.Empty))
                            End If
                        Catch ex As Exception
                            addledgerform.txtOpType.Text = "Dr"
                            addledgerform.txtOpening.Text = 0
                        End Try
                        Dim x As Integer
                        x = 0
                        Try
                            ' Address lines are linked to the ledger through ADDRESS.LIST rows and
                            ' then to ADDRESS rows. The counter x is not reset between lists, so
                            ' the first three lines overall fill Address 1, Address 2 and City in
                            ' that order.
                            For Each row As DataRow In ds.Tables("ADDRESS.LIST").Select("LEDGER_ID='" & dt("LEDGER_ID") & "'")
                                Try
                                    For Each row1 As DataRow In ds.Tables("ADDRESS").Select("address.list_id='" & row("address.list_id") & "'")
                                        If x = 0 Then
                                            addledgerform.txtAdd1.Text = UCase(row1("address_text") & String.Empty)
                                        ElseIf x = 1 Then
                                            addledgerform.txtAdd2.Text = UCase(row1("address_text") & String.Empty)
                                        ElseIf x = 2 Then
                                            addledgerform.txtCity.Text = UCase(row1("address_text") & String.Empty)
                                        End If
                                        x = x + 1
                                        ' Reaching seven lines leaves only the inner loop; lines
                                        ' after the third are counted but never stored.
                                        If x = 7 Then
                                            Exit For
                                        End If
                                    Next
                                Catch
                                End Try
                            Next
                        Catch ex As Exception
                        End Try
                        addledgerform.Refresh()
                        ' The form's own routines run only after every field for this party has
                        ' been set, and NameKey is restored for the next row.
                        addledgerform.ledadd()
                        addledgerform.align()
                        addledgerform.NameKey = 27
                    End If
                End If
                IndexUpdateForm.ProgressBar1.Value = i + 1
                ' The percentage rounds half to even: after 1 of 8 rows, 12.5 shows as "12 %", and
                ' after 8 of 8 rows it shows "100 %".
                IndexUpdateForm.lblCentre.Text = Math.Round(((i + 1) / IndexUpdateForm.ProgressBar1.Maximum * 100), 0) & " %"
                IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & (i + 1)
                IndexUpdateForm.Refresh()
            Next
            addledgerform.Close()
            ShadowForm1.Close()
        Catch ex As Exception
            ' Any error outside the per-field Try blocks shows its details and stops the loop, so
            ' later rows are not imported.
            MsgBox(ex.ToString)
            addledgerform.Close()
            ShadowForm1.Close()
        End Try


        ' Clean-up runs after both success and failure, and the bar is reset to zero for the next
        ' transfer.
        conntemp.Close()
        ds2.Dispose()
        myreader.Close()
        mainform.Refresh()
        IndexUpdateForm.Refresh()
        IndexUpdateForm.ProgressBar1.Value = 0
    End Sub

    ''' <summary>
    ''' Returns the ordno of an account group. If acgroup has no group with the uppercased name, the
    ''' group is created under its parent from the groups file, and missing ancestors are created
    ''' first.
    ''' </summary>
    Function Create_GroupFrom_Taly(ByVal gname As String) As String
        Create_GroupFrom_Taly = String.Empty
        Dim ds2 As New DataSet
        Dim myreader As XmlReader
        Try
            myreader = XmlReader.Create(Replace(pathFrom, "Master.xml", "groupS.xml"))
            ds2.ReadXml(myreader)
        Catch ex1 As Exception
            If myreader IsNot Nothing Then myreader.Close()
            myreader = XmlReader.Create(Replace(pathFrom, "Master.xml", "groupS.xml"))
            ds2.ReadXml(myreader)

        End Try
        myreader.Close()
        Dim conntemp As New OleDbConnection
        conntemp.ConnectionString = connectionString
        conntemp.Open()
        Try
        Dim cmd1 As New OleDbCommand
        cmd1 = New OleDbCommand()
        cmd1.Connection = conntemp
        cmd1.CommandText = "select * from acgroup where parnam=? "
        cmd1.Parameters.AddWithValue("@parnam", UCase(gname))
        Dim da1 As New OleDbDataAdapter(cmd1)
        Dim ds1 As New DataSet
        da1.Fill(ds1, "AcGroup")
        ' When the group already exists, its ordno is returned and nothing is inserted.
        If ds1.Tables("AcGroup").Rows.Count > 0 Then
            Create_GroupFrom_Taly = ds1.Tables("AcGroup").Rows(0).Item("ordno")
        Else
            Dim pg As String = String.Empty
            ' Quotes in the name are doubled so the Select filter stays valid. If several rows
            ' match, the last one's parent is used; if none match, pg stays empty and the group is
            ' created with an empty parent code.
            For Each dtr As DataRow In ds2.Tables("Group").Select("name='" & Replace(gname, "'", "''") & "'", "")
                pg = Create_GroupParent(dtr("parent"))
            Next
            Create_GroupFrom_Taly = Create_Group_Final(pg, gname)

        End If
        Finally
            ' The connection is closed even if the query or an insert fails.
            conntemp.Close()
        End Try
    End Function

    ''' <summary>
    ''' Keeps a stack in pnm of names from gname upward until it reaches a group that exists in
    ''' acgroup or the top of the chain. It then creates the pending names top-down and returns
    ''' gname's ordno. For example, if "Sundry Debtors" has parent "Current Assets", whose parent is
    ''' empty, and neither exists, "Current Assets" becomes "K1" and "Sundry Debtors" becomes "K11"
    ''' (assuming K has no children yet), and "K11" is returned.
    ''' </summary>
    Function Create_GroupParent(ByVal gname As String) As String
        Dim pnm(1000) As String
        Dim i As Integer
        i = 0
        pnm(i) = gname
        Dim mygroup As String = String.Empty
        Dim ppg As String = String.Empty
        Dim ds2 As New DataSet
        Dim myreader As XmlReader
        Try
            myreader = XmlReader.Create(Replace(pathFrom, "Master.xml", "groupS.xml"))
            ds2.ReadXml(myreader)
        Catch ex1 As Exception
            If myreader IsNot Nothing Then myreader.Close()
            myreader = XmlReader.Create(Replace(pathFrom, "Master.xml", "groupS.xml"))
            ds2.ReadXml(myreader)

        End Try
        myreader.Close()
        Dim cmd1 As New OleDbCommand
        Dim conntemp As New OleDbConnection
        conntemp.ConnectionString = connectionString
        conntemp.Open()
        Do While 1 = 1
            cmd1 = New OleDbCommand()
            cmd1.Connection = conntemp
            cmd1.CommandText = "select * from acgroup where parnam=? "
            cmd1.Parameters.AddWithValue("@parnam", UCase(pnm(i)))
            Dim da1 As New OleDbDataAdapter(cmd1)
            Dim ds1 As New DataSet
            da1.Fill(ds1, "AcGroup")
            ' A match moves one step down the stack. The name below is created under the matched
            ' ordno, and the next pass finds that new row and continues down until the stack is
            ' empty.
            If ds1.Tables("AcGroup").Rows.Count > 0 Then
                i = i - 1
                If i >= 0 Then
                    mygroup = Create_Group_Final(ds1.Tables("AcGroup").Rows(0).Item("ordno"), pnm(i))
                Else
                    mygroup = ds1.Tables("AcGroup").Rows(0).Item("ordno")
                    Exit Do
                End If
            Else
                Dim found As Boolean = False
                ' A name found in the groups file pushes its parent onto the stack for the next
                ' pass.
                For Each dtr As DataRow In ds2.Tables("Group").Select("name='" & Replace(pnm(i), "'", "''") & "'", "")
                    i = i + 1
                    pnm(i) = dtr("parent")
                    found = True
                Next
                ' A name missing from the groups file is the top of the chain, like an empty
                ' parent, and is not created itself.
                If Not found Then pnm(i) = String.Empty
                ' An empty parent means the top of the chain was reached without a match, so the
                ' pending groups are created downward from "K", or "K" is returned if none remain.
                If Not pnm(i).Length > 0 Then
                    i = i - 1
                    If i < 0 Then
                        mygroup = "K"
                        Exit Do
                    End If
                    ' The top pending name becomes a child of "K". The next pass finds it in
                    ' acgroup and works down from there.
                    mygroup = Create_Group_Final("K", pnm(i))
                End If
            End If

        Loop
        conntemp.Close()
        Create_GroupParent = mygroup
    End Function
    ''' <summary>
    ''' Computes the next child ordno under ord, inserts a group named nm with it, and returns that
    ''' ordno. The last child is taken in order of length and then text, the ord prefix is removed,
    ''' and the numeric remainder is incremented. For example, children "K11" and "K12" under "K1"
    ''' give "K13". With no children the result is ord followed by "1".
    ''' </summary>
    Function Create_Group_Final(ByVal ord As String, ByVal nm As String) As String
        Create_Group_Final = String.Empty
        Dim conntemp1 As New OleDbConnection
        conntemp1.ConnectionString = connectionString
        conntemp1.Open()
        Dim cmd1 As String = "select * from acgroup where [group]=? order by len(ordno), ordno"
        Dim da As New OleDbDataAdapter(cmd1, conntemp1)
        da.SelectCommand.Parameters.AddWithValue("@group", Trim(ord))
        Dim ds As New DataSet
        da.Fill(ds, "acgroup")
        If ds.Tables("acgroup").Rows.Count > 0 Then

            Create_Group_Final = Trim(ord) & (CDbl(Microsoft.VisualBasic.Right(ds.Tables("acgroup").Rows(ds.Tables("acgroup").Rows.Count - 1).Item("ordno"), Len(Trim(ds.Tables("acgroup").Rows(ds.Tables("acgroup").Rows.Count - 1).Item("ordno"))) - Len(Trim(ord)))) + 1)
        Else
            Create_Group_Final = Trim(ord) & "1"
        End If
        Dim cmd As New OleDbCommand
        cmd = New OleDbCommand()
        cmd.Connection = conntemp1
        ' Placeholders are positional, so the sixteen AddWithValue calls below must keep the
        ' column order of this list.
        cmd.CommandText = "insert into acgroup(ordno,parnam,[group],[date],type,opning,debit,credit,balance,optype,baltype,ceby,cedt,cmby,cmdt,edt) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
        cmd.Parameters.AddWithValue("@ordno", Create_Group_Final)
        cmd.Parameters.AddWithValue("@parnam", UCase(nm))
        ' The parent code is stored as passed, while the lookup above used its trimmed form.
        cmd.Parameters.AddWithValue("@group", ord)
        cmd.Parameters.AddWithValue("@date", Today)
        cmd.Parameters.AddWithValue("@type", "Y")
        cmd.Parameters.AddWithValue("@opning", 0)
        cmd.Parameters.AddWithValue("@debit", 0)
        cmd.Parameters.AddWithValue("@credit", 0)
        cmd.Parameters.AddWithValue("@balance", 0)
        cmd.Parameters.AddWithValue("@optype", "Dr")
        cmd.Parameters.AddWithValue("@baltype", "Dr")
        ' The audit fields store the encrypted creating user and a timestamp formatted as
        ' "dd-MM-yyyy HH:mm:ss". The modifier fields hold the encryption of an empty string.
        cmd.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
        cmd.Parameters.AddWithValue("@cedt", EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
        cmd.Parameters.AddWithValue("@cmby", EncryptDecrypt.EncryptData(""))
        cmd.Parameters.AddWithValue("@cmdt", EncryptDecrypt.EncryptData(""))
        cmd.Parameters.AddWithValue("@edt", Now)
        cmd.ExecuteNonQuery()
        conntemp1.Close()
    End Function
#End Region

End Module
