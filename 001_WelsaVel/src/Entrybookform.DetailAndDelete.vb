' Fills a side grid with the current entry's party details, switches the entry list between its
' normal and detail modes, deletes ticked vouchers after a password and a confirmation, and
' exports ticked rows to an Excel bank-payment sheet. Every method reads from the main list grid
' DGV. Both the detail toggle and the delete finish by calling loadlistOf_entrybooks to rebuild
' that list. The toggle relies on the shared fields myDetail, myDrCr and myDrCrTemp, so the filter
' it saves must be stored before it is changed and restored when the mode is switched back. The
' wait form and its shadow are shown before slow work starts and closed once it ends.
Imports Newtonsoft.Json
Imports System.Data.OleDb
Imports WavesWhatsApp.API


Partial Friend Class Entrybookform
    Inherits Form

    ''' <summary>
    ''' Rebuilds DGV_PARTY as seven label/colon/value rows taken from DGV's current row. Each row is
    ''' added and then reached as the last row, so the order of the Add calls sets the display
    ''' order. DBNull values become empty text. Any exception, for example when DGV has no current
    ''' row, is ignored and leaves the grid filled only up to that point.
    ''' </summary>
    Private Sub getdetail()
        Try
            ' Clearing first means a repeated call replaces the rows instead of appending to them.
            DGV_PARTY.Rows.Clear()

            '----“Party-Address-1
            DGV_PARTY.Rows.Add()
            With DGV_PARTY.Rows(DGV_PARTY.Rows.Count - 1)
                .Cells.Item("PHead").Value = "Address"
                .Cells.Item("PIcon").Value = My.Resources.blank
                .Cells.Item("PartyColon").Value = ":"
                ' If add1 is null, gene3 is used only when the AskPatient setting is "Y";
                ' otherwise the value is blank. And evaluates both conditions.
                If Not IsDBNull(DGV.Item("add1", DGV.CurrentRow.Index).Value) Then
                    .Cells.Item("PValue").Value = Trim(DGV.Item("add1", DGV.CurrentRow.Index).Value)
                Else
                    If Not IsDBNull(DGV.Item("gene3", DGV.CurrentRow.Index).Value) And setupmodule.Setting.AskPatient = "Y" Then
                        .Cells.Item("PValue").Value = Trim(DGV.Item("gene3", DGV.CurrentRow.Index).Value)
                    Else
                        .Cells.Item("PValue").Value = ""
                    End If
                End If
            End With

            '----“Party-Address-2

            DGV_PARTY.Rows.Add()
            With DGV_PARTY.Rows(DGV_PARTY.Rows.Count - 1)
                ' A blank head makes the second address line read as a continuation of the Address
                ' row.
                .Cells.Item("PHead").Value = ""
                .Cells.Item("PIcon").Value = My.Resources.blank
                .Cells.Item("PartyColon").Value = ":"
                If Not IsDBNull(DGV.Item("add2", DGV.CurrentRow.Index).Value) Then
                    .Cells.Item("PValue").Value = Trim(DGV.Item("add2", DGV.CurrentRow.Index).Value)
                Else
                    .Cells.Item("PValue").Value = ""
                End If
            End With
            DGV_PARTY.Rows.Add()
            '----“Party-City
            With DGV_PARTY.Rows(DGV_PARTY.Rows.Count - 1)
                .Cells.Item("PHead").Value = "City"
                .Cells.Item("PIcon").Value = My.Resources.blank
                .Cells.Item("PartyColon").Value = ":"
                If Not IsDBNull(DGV.Item("city", DGV.CurrentRow.Index).Value) Then
                    .Cells.Item("PValue").Value = Trim(DGV.Item("city", DGV.CurrentRow.Index).Value)
                Else
                    .Cells.Item("PValue").Value = ""
                End If

                ' paradd is appended to whatever city text was set above, so a null city leaves
                ' only the paradd text.
                If Not IsDBNull(DGV.Item("paradd", DGV.CurrentRow.Index).Value) Then
                    .Cells.Item("PValue").Value = .Cells.Item("PValue").Value & Trim(DGV.Item("paradd", DGV.CurrentRow.Index).Value)
                End If
            End With
            '----“Party-GST

            DGV_PARTY.Rows.Add()
            With DGV_PARTY.Rows(DGV_PARTY.Rows.Count - 1)
                .Cells.Item("PIcon").Value = My.Resources.blank
                .Cells.Item("PartyColon").Value = ":"
                ' Appending String.Empty turns a DBNull into "" before Trim, so a null or blank
                ' gsthead falls back to the label "GSTIN".
                If Trim(DGV.Item("gsthead", DGV.CurrentRow.Index).Value & String.Empty).Length = 0 Then
                    .Cells.Item("PHead").Value = "GSTIN"
                Else
                    .Cells.Item("PHead").Value = Trim(DGV.Item("gsthead", DGV.CurrentRow.Index).Value & String.Empty)
                End If

                If Not IsDBNull(DGV.Item("gstno", DGV.CurrentRow.Index).Value) Then
                    .Cells.Item("PValue").Value = Trim(DGV.Item("gstno", DGV.CurrentRow.Index).Value) & " "
                Else
                    .Cells.Item("PValue").Value = ""
                End If
            End With

            DGV_PARTY.Rows.Add()
            With DGV_PARTY.Rows(DGV_PARTY.Rows.Count - 1)
                .Cells.Item("PHead").Value = "Mobile"
                ' Only the Mobile row gets the call icon; every other row uses the blank image.
                .Cells.Item("PIcon").Value = My.Resources._call
                .Cells.Item("PartyColon").Value = ":"
                ' Here and in the remark rows, appending String.Empty stands in for an IsDBNull
                ' check.
                .Cells.Item("PValue").Value = Trim(DGV.Item("phone", DGV.CurrentRow.Index).Value & String.Empty)
            End With

            DGV_PARTY.Rows.Add()

            '----“Party-Remark1

            With DGV_PARTY.Rows(DGV_PARTY.Rows.Count - 1)
                .Cells.Item("PHead").Value = "Remark"
                .Cells.Item("PIcon").Value = My.Resources.blank
                .Cells.Item("PartyColon").Value = ":"
                .Cells.Item("PValue").Value = Trim(DGV.Item("colRemark1", DGV.CurrentRow.Index).Value & String.Empty)
            End With

            '----“Party-Remark2

            DGV_PARTY.Rows.Add()
            With DGV_PARTY.Rows(DGV_PARTY.Rows.Count - 1)
                ' A blank head groups the second remark under "Remark".
                .Cells.Item("PHead").Value = ""
                .Cells.Item("PIcon").Value = My.Resources.blank
                .Cells.Item("PartyColon").Value = ":"
                .Cells.Item("PValue").Value = Trim(DGV.Item("colRemark2", DGV.CurrentRow.Index).Value & String.Empty)
            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Flips myDetail between "yes" and "no" and reloads the list. In "selected" mode, turning
    ''' detail on saves the Dr/Cr filter and strips it out, and turning detail off puts the saved
    ''' filter back. The form stays disabled while the reload runs.
    ''' </summary>
    Private Sub btnDetail_Click()
        Me.Enabled = False
        ' The shadow is closed first, so the Show below always starts from a closed form.
        WaitShadow.Close()

        pleasewaitform.lblMsg1.Text = "Loading Detail"

        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)

        pleasewaitform.Refresh()
        WaitShadow.Refresh()

        Me.Refresh()

        If myDetail = "yes" Then

            If meLoadAs = "selected" Then
                ' Restores the filter text that was saved when detail was switched on.
                myDrCr = myDrCrTemp
            End If

            myDetail = "no"
        Else

            If meLoadAs = "selected" Then
                ' The copy has to be taken before the Replace calls, or switching back could only
                ' restore the stripped text.
                myDrCrTemp = myDrCr
                ' Only these exact strings are removed, so "x AND vouchers.cd = 'Dr'" becomes "x "
                ' while text with different spacing stays unchanged.
                myDrCr = myDrCr.Replace("AND vouchers.cd = 'Dr'", "")
                myDrCr = myDrCr.Replace("AND vouchers.cd = 'Cr'", "")
            End If

            myDetail = "yes"
        End If

        loadlistOf_entrybooks()

        Me.Enabled = True
        DGV.Focus()

        WaitShadow.Close()
        pleasewaitform.Close()
    End Sub


    ''' <summary>
    ''' Asks for a password and returns silently if the answer is empty or does not match PwdKiler.
    ''' After a Yes, it walks every DGV row and passes the colVoucher of each ticked row to
    ''' Delete_Old_Voucherentry. It then closes transactionform and the wait forms and reloads the
    ''' list.
    ''' </summary>
    Private Sub _Delete()
        Dim inputfroodbox As String
        inputfroodbox = InputBox("Type Password", "Be Carefull")

        ' InputBox returns an empty string on Cancel, so Cancel exits here.
        If inputfroodbox.Length > 0 Then
            If inputfroodbox = setupmodule.Setting.PwdKiler Then

                reply = MsgBox("Confirm", MsgBoxStyle.YesNo)

                If reply = vbYes Then
                    Me.Enabled = False
                    Me.Refresh()

                    WaitShadow.Close()
                    WaitShadow.Show()
                    WaitShadow.ShadoAlign(pleasewaitform)


                    For Each row As DataGridViewRow In DGV.Rows
                        If row.Cells.Item("check").Value = True Then
                            ' When meAsWrongDate is True, a ticked row is deleted whatever its
                            ' book is. Otherwise only books R, P, J and C are deleted, and other
                            ' ticked rows are skipped.
                            If meAsWrongDate = True Then

                                pleasewaitform.lblMsg1.Text = "Deleting Transaction"
                                ' The voucher number is shown per row so progress is visible
                                ' during a long delete.
                                pleasewaitform.lblMsg2.Text = row.Cells.Item("colVchno").Value
                                pleasewaitform.Refresh()

                                Delete_Old_Voucherentry(row.Cells.Item("colVoucher").Value)

                            ElseIf row.Cells.Item("colBook").Value = "R" _
                                Or row.Cells.Item("colBook").Value = "P" _
                                Or row.Cells.Item("colBook").Value = "J" _
                                Or row.Cells.Item("colBook").Value = "C" Then

                                pleasewaitform.lblMsg1.Text = "Deleting Transaction"
                                pleasewaitform.lblMsg2.Text = row.Cells.Item("colVchno").Value
                                pleasewaitform.Refresh()

                                Delete_Old_Voucherentry(row.Cells.Item("colVoucher").Value)
                            End If
                        End If
                    Next

                    transactionform.Close()

                    pleasewaitform.Close()
                    WaitShadow.Close()

                    loadlistOf_entrybooks()

                    Me.Enabled = True
                    DGV.Focus()
                End If

            End If
        End If
    End Sub


    ''' <summary>
    ''' Removes every row carrying voucher number mvch from vouchers, pend, pendings, dis and mdis,
    ''' in that order. Each statement opens and closes the same connection. If one statement fails,
    ''' the deletes already run stay applied, the later ones are skipped, and the exception text is
    ''' shown in a message box.
    ''' </summary>
    Sub Delete_Old_Voucherentry(ByVal mvch As Double)
        Dim SQLconn4 As New OleDb.OleDbConnection
        SQLconn4.ConnectionString = connectionString
        Try
            Dim defaultsql As String = String.Empty
            Dim sqlcom4 As OleDbCommand
            Dim MyDataAdapter As OleDbDataAdapter
            MyDataAdapter = New OleDbDataAdapter

            defaultsql = "delete from vouchers where voucher=?"
            sqlcom4 = New OleDbCommand(defaultsql, SQLconn4)
            ' OleDb parameters bind by position, so the "?" name is not matched against anything;
            ' only the order counts.
            sqlcom4.Parameters.AddWithValue("?", mvch)
            SQLconn4.Open()
            sqlcom4.ExecuteNonQuery()
            SQLconn4.Close()

            defaultsql = "delete from pend where voucher=?"
            sqlcom4 = New OleDbCommand(defaultsql, SQLconn4)
            sqlcom4.Parameters.AddWithValue("?", mvch)
            SQLconn4.Open()
            sqlcom4.ExecuteNonQuery()
            SQLconn4.Close()

            defaultsql = "delete from pendings where voucher=?"
            sqlcom4 = New OleDbCommand(defaultsql, SQLconn4)
            sqlcom4.Parameters.AddWithValue("?", mvch)
            SQLconn4.Open()
            sqlcom4.ExecuteNonQuery()
            SQLconn4.Close()


            defaultsql = "delete from dis where voucher=?"
            sqlcom4 = New OleDbCommand(defaultsql, SQLconn4)
            sqlcom4.Parameters.AddWithValue("?", mvch)
            SQLconn4.Open()
            sqlcom4.ExecuteNonQuery()
            SQLconn4.Close()

            defaultsql = "delete from mdis where voucher=?"
            sqlcom4 = New OleDbCommand(defaultsql, SQLconn4)
            sqlcom4.Parameters.AddWithValue("?", mvch)
            SQLconn4.Open()
            sqlcom4.ExecuteNonQuery()
            SQLconn4.Close()


        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            ' Closing an already closed OleDbConnection does nothing, so this is harmless after a
            ' successful run.
            SQLconn4.Close()
            SQLconn4.Dispose()
        End Try
    End Sub

    Private Sub PbBankExcel_Click(sender As Object, e As EventArgs) Handles PbBankExcel.Click
        Dim ExcelApp As New Microsoft.Office.Interop.Excel.Application()
        Dim objWorkBook As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim objWorkSheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing

        Dim aCol As Integer = 0
        Dim aRow As Integer = 0

        ' Hour, Minute and Second are not zero-padded, so a time of 09:05:07 adds "_9_5_7" to the
        ' name.
        Dim SaveFileName As String = Trim(ReplaceSpecialChar(compname)) & "_" & Now.Date.ToString("dd-MM-yyyy") & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
        Dim SaveFileNameFull = My.Application.Info.DirectoryPath & "\Exports\Bank_Payments_" & SaveFileName & ".xlsx"
        Dim path As String = String.Empty

        Try
            Me.Cursor = Cursors.WaitCursor
            objWorkBook = ExcelApp.Workbooks.Add
            objWorkSheet = objWorkBook.ActiveSheet

            With objWorkSheet.Columns
                .Item("A").ColumnWidth = 5 'Slno
                .Item("B").ColumnWidth = 20 'Account Number
                .Item("C").ColumnWidth = 20
                .Item("D").ColumnWidth = 15
                .Item("E").ColumnWidth = 15 'Amount
                .Item("F").ColumnWidth = 30 'Beneficiary Name
                .Item("G").ColumnWidth = 20 'Beneficiary Account NO
                .Item("H").ColumnWidth = 20 'IFS Code

            End With

            For Each objrow As DataGridViewRow In DGV.Rows
                ' The DBNull test keeps a never-ticked cell out of the Boolean comparison.
                If IsDBNull(objrow.Cells("check").Value) = False Then
                    If objrow.Cells("check").Value = True Then

                        ' The id is quoted as text in the filter. aRow counts across all matches
                        ' and ticked rows, so there is no header row and the serial in column A
                        ' always equals the sheet row number.
                        For Each rowLeg As DataRow In dtLedger.Select("id='" & objrow.Cells("colID").Value & "'")

                            aRow = aRow + 1
                            aCol = 0
                            aCol = aCol + 1
                            objWorkSheet.Cells(aRow, aCol).Value = aRow
                            aCol = aCol + 1
                            ' The "@" text format stops Excel from turning a long account number
                            ' into a number and losing digits.
                            objWorkSheet.Cells(aRow, aCol).NumberFormat = "@"
                            objWorkSheet.Cells(aRow, aCol).Value = CompBank1Acno

                            aCol = aCol + 1
                            objWorkSheet.Cells(aRow, aCol).Value = compname

                            aCol = aCol + 1
                            objWorkSheet.Cells(aRow, aCol).Value = "Salary"

                            aCol = aCol + 1
                            objWorkSheet.Cells(aRow, aCol).NumberFormat = "#"
                            ' The amount is debit plus credit after thousands separators are
                            ' removed. For example, debit "1,250.00" and credit "0.00" give 1250.
                            ' The "#" format shows no decimals.
                            objWorkSheet.Cells(aRow, aCol).Value = Val(Replace(objrow.Cells("colDebit").Value, ",", "")) + Val(Replace(objrow.Cells("colCredit").Value, ",", ""))

                            aCol = aCol + 1
                            objWorkSheet.Cells(aRow, aCol).Value = rowLeg.Item("lname")

                            aCol = aCol + 1
                            objWorkSheet.Cells(aRow, aCol).NumberFormat = "@"
                            objWorkSheet.Cells(aRow, aCol).Value = rowLeg.Item("bankacc")

                            aCol = aCol + 1
                            objWorkSheet.Cells(aRow, aCol).Value = rowLeg.Item("bankifsc")

                            ' Matching the first four IFSC characters of the company bank and the
                            ' beneficiary gives "DCR"; any other pair gives "NEFT". A null
                            ' bankifsc is treated as empty text by the String.Empty append.
                            If Mid(CompBank1IFSC, 1, 4) = Mid(rowLeg.Item("bankifsc") & String.Empty, 1, 4) Then
                                aCol = aCol + 1
                                objWorkSheet.Cells(aRow, aCol).Value = "DCR"
                            Else
                                aCol = aCol + 1
                                objWorkSheet.Cells(aRow, aCol).Value = "NEFT"
                            End If
                        Next

                    End If
                End If
            Next


            objWorkBook.SaveAs(SaveFileNameFull)
            ExcelApp.Visible = True

            ' On success the COM objects are released here and Excel stays open. On failure the
            ' Catch block closes Excel. The Finally block clears the references and restores the cursor.
            releaseObject(ExcelApp)
            releaseObject(objWorkBook)
            releaseObject(objWorkSheet)

        Catch myerror As Exception

            MsgBox(myerror.ToString)
            Try
                ' On failure the workbook is closed without saving and Excel quits. The inner Try
                ' swallows any cleanup error so the Finally block still runs.
                If objWorkBook IsNot Nothing Then objWorkBook.Close(False)
                ExcelApp.Quit()
                releaseObject(objWorkSheet)
                releaseObject(objWorkBook)
                releaseObject(ExcelApp)
            Catch
            End Try

        Finally

            ExcelApp = Nothing
            objWorkBook = Nothing
            objWorkSheet = Nothing
            aCol = 0
            aRow = 0
            Me.Cursor = Cursors.Default

        End Try
    End Sub
End Class
