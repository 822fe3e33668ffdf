' Imports sales invoices from a fixed-column PRN text report by replaying them through a hidden,
' disabled transactionform as though typed by hand. The method reads the file line by line with a
' flag for whether an invoice is open. A party header line opens an invoice and fills the bill
' header. Numbered item lines add rows to it. A "NET AMT" line saves the bill through the form's
' own save handler and closes the invoice, so one form instance is reused for every invoice in the
' file.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.IO
Imports System.Text

Partial Module DataTransferAll
    Public Async Sub PRN_Import_Sale()
        Dim importReader As StreamReader
        Dim cmd As OleDbCommand
        Dim dataSet As DataSet
        Dim sql As String
        Dim cnstring As String
        cnstring = ""
        sql = ""
        Dim conn As OleDbConnection

        Dim prnpartycode As String
        prnpartycode = String.Empty
        Dim prnpartystatus As String
        prnpartystatus = String.Empty

        Dim prnpartydate As Date
        Dim prnpartygeneral As String
        prnpartygeneral = String.Empty

        '--------------------- FOR IMPORT FORM ------------------------------
        IndexUpdateForm.panelIndex.Visible = True
        IndexUpdateForm.Refresh()
        IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
        IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
        IndexUpdateForm.lblTop.Text = "Importing : SALES" + vbNewLine + "File Name : PRN" + vbNewLine + "Data From : " + pathFrom + "\" + pathFromExt
        mainform.Refresh()
        IndexUpdateForm.lblCentre.Text = "0 %"
        IndexUpdateForm.ProgressBar1.Value = 0
        IndexUpdateForm.Refresh()
        '--------------------------------------------------------------------

        Dim line As String
        line = String.Empty
        cnstring = String.Empty

        cmd = New OleDbCommand
        dataSet = New DataSet

        importReader = New StreamReader(pathFrom)

        conn = New OleDbConnection
        conn.ConnectionString = connectionString
        conn.Open()

        ' Kept so the catch block can pass the pre-import slot to ReleaseTranForm, because TFindex
        ' is bumped below.
        Dim oldTFindex As Integer = TFindex
        Try
            Dim prnlines() As String

            My.Forms.IndexUpdateForm.ProgressBar1.Maximum = 0
            IndexUpdateForm.lblLeft.Text = "Total Records " + vbNewLine + CStr(0)
            IndexUpdateForm.Enabled = False
            ' Takes the next slot in the parallel arrays mdistype, disType1, disType2 and
            ' newtranform; the form there is shown but disabled while rows are filled in.
            TFindex = TFindex + 1
            mdistype(TFindex) = "S"
            disType1(TFindex) = "G"
            disType2(TFindex) = "9"
            newtranform(TFindex) = New transactionform
            newtranform(TFindex).MeAsChallan = False
            newtranform(TFindex).meAutoReSave = "yes"
            newtranform(TFindex).MyCheckTransaction = "new"
            newtranform(TFindex).MyTransTitle = "SALE INVOICE ENTRY"
            newtranform(TFindex).Show()
            newtranform(TFindex).Enabled = False

            Dim firstpartystart As Boolean = True
            Dim lastpartyname As String = String.Empty
            ' The file's first line is only echoed to the console and never parsed.
            Console.WriteLine(importReader.ReadLine())
            Do While importReader.Peek >= 0
                line = importReader.ReadLine()
                ' Lines are padded to start with three spaces, so every column offset below
                ' assumes that indent.
                If Mid(line, 1, 3) <> "   " Then
                    line = "   " + line
                End If
                ' Skips dashed separator rows.
                If Mid(line, 1, 10).Trim = "" And Mid(line, 1, 8) = "   -----" Then GoTo nextprnline
                ' A "|M/s" header is only acted on when no invoice is open, so a repeated header
                ' before "NET AMT" is ignored.
                If firstpartystart AndAlso Mid(line, 1, 7).Trim = "|M/s" Then
                    If pathFromExt.Length > 0 Then
                        ' Takes six characters from nine positions after "Inv No" as the bill
                        ' number. For example "Inv No : 123   " gives Val 123, then "00123", or
                        ' "A-00123" when pathFromExt is "A".
                        lastpartyname = pathFromExt + "-" + Format(Val(Mid(line, Val(InStr(line, "Inv No")) + 9, 6)), "00000")
                    Else
                        lastpartyname = Format(Val(Mid(line, Val(InStr(line, "Inv No")) + 9, 6)), "00000")
                    End If
                    prnpartycode = ""
                    ' The party name comes from columns 8–45, with apostrophes doubled for the
                    ' Select filter. If several ledgers match, the last id wins; if none match,
                    ' the code stays empty.
                    Dim ledger_dataRows() As DataRow = dtLedger.Select("lname='" + Replace(Mid(line, 8, 38).Trim, "'", "''") + "'")
                    Dim dr As DataRow
                    For Each dr In ledger_dataRows
                        prnpartycode = dr("id")
                    Next
                    newtranform(TFindex).myBaseLoad()
                    newtranform(TFindex).MyVoucherNo = GetVoucherNo()
                    newtranform(TFindex).checkbillno = "change"
                    newtranform(TFindex).MyTransNo = lastpartyname
                    newtranform(TFindex).txtBillNo.Text = newtranform(TFindex).MyTransNo
                    newtranform(TFindex).txtStatus.Text = IIf(InStr(line, "CREDIT") > 0, "CREDIT", "CASH")
                    ' The bill date is taken from the following line: eight characters after "Date
                    ' :  ", then reformatted as dd-MM-yyyy. A bad date throws into the catch.
                    line = importReader.ReadLine()
                    newtranform(TFindex).txtBillDate.Text = Format(System.Convert.ToDateTime(Mid(line, Val(InStr(line, "Date :  ")) + 8, 8)), "dd-MM-yyyy")
                    newtranform(TFindex).txtGeneral1.Text = ""
                    newtranform(TFindex).MyPartyCode = prnpartycode
                    newtranform(TFindex).Get_LedgerDetail(prnpartycode)
                    newtranform(TFindex).MyParty_LoadInTransaction()

                    newtranform(TFindex).Refresh()
                    newtranform(TFindex).DGV.Enabled = True
                    newtranform(TFindex).DGV.Rows.Add(1)
                    ' Seeds one grid row and puts the cursor on the form's entry column so the
                    ' item calls below write into row 0.
                    newtranform(TFindex).DGV.CurrentCell = newtranform(TFindex).DGV.Rows(0).Cells(newtranform(TFindex).myDgvCurrentCellName)
                    newtranform(TFindex).DGV.Focus()
                    newtranform(TFindex).RowIndex = 0
                    firstpartystart = False
                End If
                ' An item row is any line whose first seven columns hold a positive number, and it
                ' is only taken while an invoice is open.
                If Val(Mid(line, 1, 7)) > 0 AndAlso Not firstpartystart Then
                    itmCode = 0
                    ' Item names are matched on columns 10–47 with apostrophes removed, unlike the
                    ' ledger lookup. The last match wins, and itmCode stays 0 when nothing
                    ' matches.
                    Dim itmDataRows() As DataRow = item_module.itemDt.Select("billname='" + Replace(Mid(line, 10, 38).Trim, "'", "") + "'")
                    Dim dr As DataRow
                    For Each dr In itmDataRows
                        itmCode = dr("code")
                    Next
                    newtranform(TFindex).MyItemCode = itmCode
                    newtranform(TFindex).MyItemGroup = gcode
                    newtranform(TFindex).MyItemCat = ""
                    newtranform(TFindex).txtItemCode.Text = ""
                    newtranform(TFindex).update_itemdetail(False)
                    newtranform(TFindex).txtItemBatch.Text = Mid(line, 65, 7)
                    ' The quantity field (columns 56–64) may carry free goods, e.g. "10+2" gives
                    ' quantity 10 and free 2.
                    If InStr(Mid(line, 56, 9), "+") > 0 Then
                        newtranform(TFindex).txtItemQty.Text = Val(Split(Mid(line, 56, 9), "+")(0))
                        newtranform(TFindex).txtItemQtyFree.Text = Val(Split(Mid(line, 56, 9), "+")(1))
                    Else
                        newtranform(TFindex).txtItemQty.Text = Val(Mid(line, 56, 9))
                    End If
                    ' Rate, first discount and second discount are read from columns 79–86, 88–95
                    ' and 97–104.
                    newtranform(TFindex).txtItemRate.Text = Val(Mid(line, 79, 8))
                    newtranform(TFindex).txtItemDis1.Text = Val(Mid(line, 88, 8))
                    newtranform(TFindex).txtItemDis2.Text = Val(Mid(line, 97, 8))
                    newtranform(TFindex).SaveItemInDis(False)
                    newtranform(TFindex).Refresh()
                    newtranform(TFindex).RowIndex += 1
                End If
                ' "NET AMT" ends the invoice. The save handler is awaited before the flag is
                ' reset, so the next header starts a fresh bill.
                If InStr(line, "NET AMT") > 0 Then
                    Await newtranform(TFindex).btnSaveBill_Click(newtranform(TFindex).btnSaveBill, New System.EventArgs)
                    firstpartystart = True
                End If
nextprnline:
            Loop
            importReader.Close()
            newtranform(TFindex).Close()
            ' On success the slot is handed back here. On failure the catch passes oldTFindex to
            ' ReleaseTranForm instead.
            TFindex = TFindex - 1
            pleasewaitform.Close()
            WaitShadow.Close()
            MessageBox.Show("The import is complete!")
        Catch ex As Exception
            importReader.Close()
            ReleaseTranForm(oldTFindex)
            MsgBox(ex.ToString)
            MessageBox.Show("Import Failed, Please Select a Valid file")
        End Try
        conn.Close()
    End Sub
End Module
