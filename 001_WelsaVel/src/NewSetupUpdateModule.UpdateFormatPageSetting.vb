' Brings the stored page-setting rows of the current format in the mdoc table into line with
' ninety setting entries held in module arrays (type, style, field name, serial, question, answer,
' default). FORMAT_PageSetting_Rearange runs first. The existing SETTING rows for formatTyp and
' FormatName are then read once into a DataSet, and each entry from 1 to 90 is matched against
' them by serial number. A matched row has its field and usedfor columns rewritten when they
' differ, an unmatched entry is deleted by key and inserted afresh, and an empty result inserts
' all ninety. One connection serves every command and is closed in the Finally block.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Security
Imports System.Security.Permissions
Partial Module NewSetupUpdateModule

    Sub update_Format_PageSetting()
        FORMAT_PageSetting_Rearange()

        Dim i As String
        Dim wsldcomp As String
        Dim myCommand As New OleDbCommand
        Dim myData As OleDbDataAdapter
        Dim setupTable As DataSet

        i = Space(100)
        wsldcomp = String.Empty

        Dim Scn As String = String.Empty
        Dim UnCn As New OleDbConnection()
        UnCn.ConnectionString = CompanyModule.connectionString
        ' The connection is opened before Try, so a failed Open leaves nothing for Finally to
        ' close; after that, any failing command still reaches UnCn.Close.
        UnCn.Open()
        Try

        ' Ordering by sno lets the loop below start its search for serial K1 at row index K1-1.
        Scn = "select * from mdoc WHERE FRMTYPE=? AND FRMNAME=? AND frmhead = 'SETTING' order by sno"

        With myCommand
            .Connection = UnCn
            .CommandText = Scn
            ' OLE DB binds ? placeholders by position, so the order of AddWithValue calls must
            ' match the SQL; the parameter names are only labels.
            .Parameters.AddWithValue("@frmType", Trim(formatTyp))
            .Parameters.AddWithValue("@frmName", Trim(FormatName))
        End With

        myData = New OleDbDataAdapter(myCommand)
        setupTable = New DataSet
        ' The DataSet is filled once and never refreshed, so later iterations do not see the rows
        ' written by earlier ones.
        myData.Fill(setupTable, "setups_Table")

        For K1 = 1 To 90
            ' foundSetup is module-level state, reset for each entry so that a match for the
            ' previous entry cannot suppress the insert for this one.
            foundSetup = False

            ' With no stored rows at all, every one of the 90 entries is inserted and nothing is
            ' deleted.
            If setupTable.Tables("setups_Table").Rows.Count < 1 Then
                ' INSERT 
                Dim InsCmd2 As New OleDbCommand
                With InsCmd2
                    .Connection = UnCn
                    .CommandText = "INSERT INTO mdoc(frmtype,frmhead,frmname,sno,field,usedfor,misc) " & "VALUES(?,?,?,?,?,?,?) "
                    .Parameters.AddWithValue("@frmType", setup_Type(K1))
                    .Parameters.AddWithValue("@frmHead", setup_style(K1))
                    .Parameters.AddWithValue("@frmName", setup_fldname(K1))
                    .Parameters.AddWithValue("@frmSno", Val(setup_serial(K1)))
                    .Parameters.AddWithValue("@field", setup_question(K1))
                    .Parameters.AddWithValue("@usedfor", setup_answer(K1))
                    .Parameters.AddWithValue("@misc", setup_Default(K1))
                    .ExecuteNonQuery()
                End With
            Else

                ' The scan starts at index K1-1: with contiguous serials 1 to 90, entry 5 sits at
                ' index 4. The first row whose sno equals K1 ends the scan, whether or not that
                ' row needed an update.
                For K4 = K1 - 1 To setupTable.Tables("setups_Table").Rows.Count - 1
                    If Val(setupTable.Tables("setups_table").Rows(K4).Item("sno").ToString) = Val(K1) Then
                        If setupTable.Tables("setups_table").Rows(K4).Item("field").ToString = setup_question(K1) Then
                            ' When both field and usedfor already match, nothing is written.
                            If setupTable.Tables("setups_table").Rows(K4).Item("usedfor").ToString = setup_answer(K1) Then
                                foundSetup = True
                                Exit For
                            Else
                                Dim UpdCmd2 As New OleDbCommand
                                With UpdCmd2
                                    .Connection = UnCn
                                    ' The WHERE key comes from the entry's own type, style, field
                                    ' name and serial, not from the formatTyp and FormatName used
                                    ' in the query.
                                    .CommandText = "update mdoc set field=?,usedfor=? where frmtype=? and frmhead=? and frmname=? and sno=? "
                                    .Parameters.AddWithValue("@field", setup_question(K1))
                                    .Parameters.AddWithValue("@usedfor", setup_answer(K1))

                                    .Parameters.AddWithValue("@a", setup_Type(K1))
                                    .Parameters.AddWithValue("@b", setup_style(K1))
                                    .Parameters.AddWithValue("@c", setup_fldname(K1))
                                    .Parameters.AddWithValue("@d", Val(setup_serial(K1)))
                                    .ExecuteNonQuery()
                                End With
                                foundSetup = True
                                Exit For
                            End If
                        Else
                            ' A differing field is handled the same way as a differing usedfor:
                            ' both columns are rewritten and misc is left as stored.
                            Dim UpdCmd2 As New OleDbCommand
                            With UpdCmd2
                                .Connection = UnCn
                                .CommandText = "update mdoc set field=?,usedfor=? where frmtype=? and frmhead=? and frmname=? and sno=? "
                                .Parameters.AddWithValue("@field", setup_question(K1))
                                .Parameters.AddWithValue("@usedfor", setup_answer(K1))

                                .Parameters.AddWithValue("@a", setup_Type(K1))
                                .Parameters.AddWithValue("@b", setup_style(K1))
                                .Parameters.AddWithValue("@c", setup_fldname(K1))
                                .Parameters.AddWithValue("@d", Val(setup_serial(K1)))
                                .ExecuteNonQuery()
                            End With
                            foundSetup = True
                            Exit For
                        End If

                    End If
                Next


                ' No row with this serial was found from index K1-1 onward. Any row with the
                ' entry's key is therefore removed first and a complete row is inserted, leaving
                ' exactly one row for that key.
                If foundSetup = False Then
                    Dim deleteCMD3 As New OleDbCommand
                    With deleteCMD3
                        .Connection = UnCn
                        .CommandText = "Delete from mdoc where frmtype=? and frmhead=? and frmname=? and sno=? "
                        .Parameters.AddWithValue("@a", setup_Type(K1))
                        ' All four parameters share the name @a, and positional binding still maps
                        ' them to type, head, name and sno in that order.
                        .Parameters.AddWithValue("@a", setup_style(K1))
                        .Parameters.AddWithValue("@a", setup_fldname(K1))
                        .Parameters.AddWithValue("@a", Val(setup_serial(K1)))
                        .ExecuteNonQuery()
                    End With

                    Dim InsCmd2 As New OleDbCommand
                    With InsCmd2
                        .Connection = UnCn
                        .CommandText = "INSERT INTO mdoc(frmtype,frmhead,frmname,sno,field,usedfor,misc) " & "VALUES(?,?,?,?,?,?,?) "
                        .Parameters.AddWithValue("@frmType", setup_Type(K1))
                        .Parameters.AddWithValue("@frmHead", setup_style(K1))
                        .Parameters.AddWithValue("@frmName", setup_fldname(K1))
                        .Parameters.AddWithValue("@frmSno", Val(setup_serial(K1)))
                        .Parameters.AddWithValue("@field", setup_question(K1))
                        .Parameters.AddWithValue("@usedfor", setup_answer(K1))
                        .Parameters.AddWithValue("@misc", setup_Default(K1))
                        .ExecuteNonQuery()
                    End With

                End If

            End If
        Next K1

        Finally
            UnCn.Close()
        End Try

    End Sub

End Module
