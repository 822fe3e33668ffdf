' Imports purchase bills from a fixed-width PRN text report at pathFrom by driving a hidden-input
' transactionform: each bill's fields are typed into the form and its save button handler is
' awaited. A line-by-line loop works as a small state machine with two flags. newbill means
' "waiting for a Supplier header", and rowfind means "inside a bill's item rows". A "Net Amt.:"
' line saves the bill and resets both flags. The form occupies a new slot in the shared
' TFindex-based arrays for the whole import. The slot is given back on success or released through
' ReleaseTranForm on any exception.
Partial Module DataTransferAll

    Public Async Sub PRN_Import_Purchase()
        Dim strLineOfText As String
        Dim BillNo, billdate, cmbSup As String
        Dim sr As IO.StreamReader
        Dim oCmd As OleDb.OleDbCommand
        Dim ds As DataSet
        strLineOfText = String.Empty
        strLineOfText = String.Empty
        BillNo = String.Empty
        billdate = String.Empty

        IndexUpdateForm.panelIndex.Visible = True
        IndexUpdateForm.Refresh()
        IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
        IndexUpdateForm.lblTop.Font = New Font("Courier New", 14.0!, FontStyle.Regular)
        IndexUpdateForm.lblTop.Text = "Importing : PURCHASE" & vbCrLf & "File Name : PRN" & vbCrLf & "Data From : " & pathFrom & "\" & pathFromExt
        mainform.Refresh()
        IndexUpdateForm.lblCentre.Text = "0 %"
        IndexUpdateForm.ProgressBar1.Value = 0
        IndexUpdateForm.Refresh()

        Dim aa As String = String.Empty
        oCmd = New System.Data.OleDb.OleDbCommand
        ds = New DataSet
        sr = New IO.StreamReader(pathFrom)
        Dim oCon As New OleDb.OleDbConnection
        oCon.ConnectionString = connectionString
        oCon.Open()

        ' The slot index from before the import is kept so the catch block can release the slot
        ' this routine takes.
        Dim oldTFindex As Integer = TFindex
        Try
            IndexUpdateForm.ProgressBar1.Maximum = 0
            IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & 0
            IndexUpdateForm.Enabled = False
            ' The slot's type entries are filled before the form is created. The form is shown but
            ' disabled, so only this routine enters data into it.
            TFindex += 1
            mdistype(TFindex) = "P"
            disType1(TFindex) = "P"
            disType2(TFindex) = "5"
            newTranForm(TFindex) = New transactionform
            newTranForm(TFindex).MeAsChallan = False
            newTranForm(TFindex).meAutoReSave = "yes"
            newTranForm(TFindex).MyCheckTransaction = "new"
            newTranForm(TFindex).MyTransTitle = "PURCHASE INVOICE ENTRY"
            newTranForm(TFindex).Show()
            newTranForm(TFindex).Enabled = False

            Dim newbill As Boolean = True
            Dim rowfind As Boolean = False
            Dim q1 As String = String.Empty
            ' The file's first line is read and echoed to the console without being parsed.
            System.Console.WriteLine(sr.ReadLine())

            While sr.Peek >= 0
                strLineOfText = sr.ReadLine
                If Mid(strLineOfText, 1, 10).Trim = "" And Mid(strLineOfText, 1, 8) = "--------" Then Continue While 'Skip
                ' A header is recognised only while waiting for a new bill. The supplier name is
                ' read from columns 12 to 43 and matched exactly against ledger names, with quotes
                ' doubled for the filter expression.
                If newbill = True AndAlso Mid(strLineOfText, 1, 11).Trim = "Supplier :" Then
                    cmbSup = ""
                    For Each dr As DataRow In dtLedger.Select("lname='" & Mid(strLineOfText, 12, 32).Trim.Replace("'", "''") & "'")
                        ' If several ledgers match, the last one wins. If none match, the party
                        ' code stays empty.
                        cmbSup = dr("id")
                    Next

                    newTranForm(TFindex).myBaseLoad()
                    newTranForm(TFindex).MyVoucherNo = GetVoucherNo()
                    newTranForm(TFindex).checkbillno = "change"
                    ' Adding 11 skips the 11-character label "Entry No. :". If the label is
                    ' absent, InStr returns 0 and the text is read from column 11 instead.
                    newTranForm(TFindex).txtBillEntryNo.Text = Trim(Mid(strLineOfText, Val(InStr(strLineOfText, "Entry No. :")) + 11, 10))
                    ' Date and bill number come from the next line. Convert.ToDateTime throws on
                    ' unparsable text, which abandons the remaining file through the catch block.
                    strLineOfText = sr.ReadLine
                    newTranForm(TFindex).txtBillDate.Text = Format(Convert.ToDateTime(Mid(strLineOfText, Val(InStr(strLineOfText, "DATE  :")) + 8, 8)), "dd-MM-yyyy")
                    BillNo = Trim(Mid(strLineOfText, Val(InStr(strLineOfText, "Bill  No. :")) + 11, 12))
                    newTranForm(TFindex).MyTransNo = BillNo
                    newTranForm(TFindex).txtBillNo.Text = newTranForm(TFindex).MyTransNo
                    newTranForm(TFindex).txtStatus.Text = "CREDIT"
                    newTranForm(TFindex).txtGeneral1.Text = ""
                    newTranForm(TFindex).MyPartyCode = cmbSup
                    newTranForm(TFindex).Get_LedgerDetail(cmbSup)
                    newTranForm(TFindex).MyParty_LoadInTransaction()
                    newTranForm(TFindex).Refresh()

                    newTranForm(TFindex).DGV.Enabled = True
                    ' One empty grid row is added and focused so item entry starts at row 0.
                    newTranForm(TFindex).DGV.Rows.Add(1)
                    newTranForm(TFindex).DGV.CurrentCell = newTranForm(TFindex).DGV.Rows(0).Cells(newTranForm(TFindex).myDgvCurrentCellName)
                    newTranForm(TFindex).DGV.Focus()
                    newTranForm(TFindex).RowIndex = 0
                    newbill = False


                End If
                ' This branch handles item lines. It fires either on the "Product Name" header of
                ' a started bill, or on any later line that is non-blank in its first 10 columns,
                ' is not a dash rule and is not the total line.
                If (Mid(strLineOfText, 1, 12) = "Product Name" AndAlso newbill = False) Or (rowfind = True And Mid(strLineOfText, 1, 10).Trim <> "" And Mid(strLineOfText, 1, 8) <> "--------" And InStr(strLineOfText, "Net Amt.:") = 0) Then

                    If Mid(strLineOfText, 1, 12) = "Product Name" Then
                        ' Three reads skip the header block. The third line read is the first item
                        ' row, which is processed in this same pass.
                        strLineOfText = sr.ReadLine
                        strLineOfText = sr.ReadLine
                        strLineOfText = sr.ReadLine
                    End If

                    DataTransferAll.itmCode = 0
                    ' Items are matched on the first 45 characters of their bill name. Quotes in
                    ' the report text are removed, not doubled. The last match wins, and no match
                    ' leaves code 0.
                    For Each dr As DataRow In item_module.itemDt.Select("TRIM(substring(billname,1,45))='" & Replace(Mid(strLineOfText, 1, 45).Trim, "'", "") & "'")
                        DataTransferAll.itmCode = dr("code")
                    Next


                    newTranForm(TFindex).MyItemCode = DataTransferAll.itmCode
                    ' gcode is passed through as it stands; nothing here assigns it.
                    newTranForm(TFindex).MyItemGroup = DataTransferAll.gcode
                    newTranForm(TFindex).MyItemCat = ""
                    newTranForm(TFindex).txtItemCode.Text = ""
                    newTranForm(TFindex).update_itemdetail(False)
                    newTranForm(TFindex).txtItemBatch.Text = Trim(Mid(strLineOfText, 47, 8))


                    ' A quantity like "10+2" gives qty 10 and free 2. Without "+", all 11
                    ' characters are read.
                    If InStr(Mid(strLineOfText, 55, 11), "+") > 0 Then

                        newTranForm(TFindex).txtItemQty.Text = Val(Split(Mid(strLineOfText, 55, 11), "+")(0))
                        newTranForm(TFindex).txtItemQtyFree.Text = Val(Split(Mid(strLineOfText, 55, 11), "+")(1))
                    Else
                        newTranForm(TFindex).txtItemQty.Text = Val(Mid(strLineOfText, 55, 11))
                    End If
                    ' Rate comes from columns 67 to 74 and discount from 76 to 80. Val stops at
                    ' the first non-numeric character, so blank fields become 0.
                    newTranForm(TFindex).txtItemRate.Text = Val(Mid(strLineOfText, 67, 8))
                    newTranForm(TFindex).txtItemDis1.Text = Val(Mid(strLineOfText, 76, 5))

                    newTranForm(TFindex).SaveItemInDis(False)
                    newTranForm(TFindex).Refresh()
                    newTranForm(TFindex).RowIndex += 1
                    ' Once a row has been saved, following non-blank lines count as items until
                    ' the "Net Amt.:" line.
                    rowfind = True
                End If

                If InStr(strLineOfText, "Net Amt.:") > 0 Then
                    ' The save is awaited, so one bill finishes before the next header is parsed.
                    Await newTranForm(TFindex).btnSaveBill_Click(newTranForm(TFindex).btnSaveBill, New EventArgs)
                    newbill = True : rowfind = False
                End If
            End While
            ' On success the reader and form are closed and the slot taken at the start is
            ' returned.
            sr.Close()
            newTranForm(TFindex).Close()
            TFindex -= 1
            pleasewaitform.Close()
            WaitShadow.Close()

            MessageBox.Show("The import is complete!")

        Catch ex As Exception
            sr.Close()
            ReleaseTranForm(oldTFindex)
            MsgBox(ex.ToString)
            MessageBox.Show("Import Failed, Please Select a Valid file")
        End Try
        ' The connection is closed after both the success and failure paths.
        oCon.Close()
    End Sub


End Module
