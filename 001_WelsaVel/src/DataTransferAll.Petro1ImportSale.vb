' Imports sale bills from a password-protected Jet database into the company database by driving
' one transaction entry form as a user would. Every row with a non-empty item is read at once,
' tagged with a prn flag of NO, and walked in bill order. The first row of a bill not yet saved
' creates the customer ledger, fills the form header, enters every row of that bill as items,
' flags them YES and saves. A single form in a new TFindex slot serves all bills and is closed and
' released at the end.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Web.Caching
Imports System.DirectoryServices
Imports System.IO
Imports System.IO.Compression
Imports Newtonsoft.Json

Partial Module DataTransferAll
    ''' <summary>
    ''' Because this is an Async Sub, its caller cannot await it, and control goes back to the
    ''' caller at the first Await that does not finish at once.
    ''' </summary>
    Public Async Sub PETRO1_Import_Sale()
        Dim pcode As String = String.Empty
        Dim lname As String = String.Empty
        Dim address As String = String.Empty
        Dim mob As String = String.Empty
        With IndexUpdateForm
            .panelIndex.Visible = True
            .Refresh()
            .lblTop.TextAlign = ContentAlignment.TopLeft
            .lblTop.Font = New Font("Courier New", 14.0!, FontStyle.Regular)
            .lblTop.Text = "Importing : SALES" & vbCrLf & "File Name : MDB" & vbCrLf & "Data From : " & pathFrom + "\" + pathFromExt
            mainform.Refresh()
            .lblCentre.Text = "0 %"
            .ProgressBar1.Value = 0
            .Refresh()
        End With

        Dim cmd As New OleDbCommand
        With cmd
            Dim cmdText As String = String.Empty
            Dim ds As New DataSet
            Dim dbConn As New OleDbConnection
            dbConn.ConnectionString _
      = "provider=microsoft.jet.OLEDB.4.0;data source=" & pathFromExt & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD;"

            dbConn.Open()
            .Connection = dbConn
            ' The constant 'NO' column gives each row a writable prn flag, which is set to YES
            ' once the row's bill has been entered; ordering by billno and id keeps each bill's
            ' lines together in entry order.
            .CommandText = "select 'NO' AS prn,* from tran where item<>'' order by billno,id"

            Dim transM As New DataTable
            Dim da As New OleDbDataAdapter(cmd)
            da.Fill(transM)

            Dim conn As New OleDbConnection
            conn.ConnectionString = CompanyModule.connectionString
            conn.Open()

            ' Kept so that the failure path can pass the slot index from before the import to
            ' ReleaseTranForm.
            Dim oldTFindex As Integer = TFindex
            Try
                ' With no rows, no form is opened and no message is shown, but both connections
                ' are still closed after the Try.
                If transM.Rows.Count <= 0 Then Exit Try
                With IndexUpdateForm
                    .ProgressBar1.Maximum = transM.Rows.Count
                    .lblLeft.Text = "Total Records " & vbCrLf & transM.Rows.Count
                    .Enabled = False
                End With


                ' Takes the next TFindex slot and sets its mdistype and disType entries for a sale
                ' before the form is created there; the form is kept disabled while the import
                ' drives it.
                TFindex = TFindex + 1
                mdistype(TFindex) = "S"
                disType1(TFindex) = "G"
                disType2(TFindex) = "9"
                newTranForm(TFindex) = New transactionform
                newTranForm(TFindex).MeAsChallan = False
                newTranForm(TFindex).meAutoReSave = "yes"
                newTranForm(TFindex).MyCheckTransaction = "new"
                newTranForm(TFindex).MyTransTitle = "SALE INVOICE ENTRY"
                newTranForm(TFindex).Show()
                newTranForm(TFindex).Enabled = False


                For Each dr As DataRow In transM.Rows
                    ' Rows of a bill that has already been entered carry YES and are skipped here,
                    ' so each bill is entered once.
                    If dr("prn") = "NO" Then
                        Dim BillNo As String = String.Empty

                        ' The prefix keeps credit and cash bills apart: billno 42 on a CREDIT
                        ' account gives R-00042, and on any other account it gives C-00042.
                        If dr("account") = "CREDIT" Then
                            BillNo = "R-" & Format(Val(dr("billno")), "00000")
                        Else
                            BillNo = "C-" & Format(Val(dr("billno")), "00000")
                        End If

                        cmdText = "select vcn from mdis where vcn='" & BillNo & "' and type='S'"
                        Dim pregno As New DataSet
                        Dim da1 As New OleDbDataAdapter(cmdText, conn)
                        da1.Fill(pregno, "mdis")
                        ' A bill already in mdis as a sale is left alone; its rows stay NO, so
                        ' each of them repeats this check and is skipped.
                        If pregno.Tables("mdis").Rows.Count = 0 Then

                            address = ""
                            CreateLedger(dr("customerName"), "", "", address, "C6", "", "", "", "", "")

                            ' The next line reads Lid straight after CreateLedger, relying on it
                            ' to hold the found or created ledger's id.
                            pcode = Lid

                            newTranForm(TFindex).myBaseLoad()
                            newTranForm(TFindex).MyVoucherNo = GetVoucherNo()

                            newTranForm(TFindex).checkbillno = "change"
                            newTranForm(TFindex).MyTransNo = BillNo

                            newTranForm(TFindex).txtBillNo.Text = newTranForm(TFindex).MyTransNo

                            newTranForm(TFindex).txtBillDate.Text = Format(Convert.ToDateTime(dr("date")), "dd-MM-yyyy")

                            newTranForm(TFindex).txtStatus.Text = dr("account")

                            newTranForm(TFindex).txtGeneral1.Text = dr("VehicleNo")

                            newTranForm(TFindex).MyPartyCode = pcode

                            newTranForm(TFindex).Get_LedgerDetail(pcode)

                            newTranForm(TFindex).MyParty_LoadInTransaction()
                            newTranForm(TFindex).Refresh()
                            newTranForm(TFindex).DGV.Enabled = True

                            ' One grid row is added and made current at index 0, the same index
                            ' RowIndex starts from.
                            newTranForm(TFindex).DGV.Rows.Add(1)
                            newTranForm(TFindex).DGV.CurrentCell = newTranForm(TFindex).DGV.Rows(0).Cells(newTranForm(TFindex).myDgvCurrentCellName)
                            newTranForm(TFindex).DGV.Focus()
                            newTranForm(TFindex).RowIndex = 0


                            Dim fRows() As DataRow
                            ' billno is compared unquoted as a number and account as quoted text,
                            ' which picks every line of this bill, including the current row.
                            fRows = transM.Select("billno=" & dr("billno") & " and account='" & dr("account") & "'")
                            For Each idr As DataRow In fRows
                                CreateItem(idr("Item"), idr("icode"), 0, 0, 0, "E", 0, idr("itemGroup"), "")
                                ' itmCode and gcode are read right after CreateItem, relying on it
                                ' to set them.
                                newTranForm(TFindex).MyItemCode = itmCode
                                newTranForm(TFindex).MyItemGroup = gcode
                                newTranForm(TFindex).MyItemCat = ""
                                newTranForm(TFindex).txtItemCode.Text = idr("icode")
                                newTranForm(TFindex).getCodeItemDetail(0)


                                newTranForm(TFindex).update_itemdetail(False)

                                newTranForm(TFindex).txtItemQty.Text = idr("qty")
                                newTranForm(TFindex).txtItemRate.Text = idr("rate")

                                newTranForm(TFindex).SaveItemInDis(False)
                                newTranForm(TFindex).Refresh()

                                newTranForm(TFindex).RowIndex += 1
                                ' Flags the line so that the outer loop skips it when it reaches
                                ' it.
                                idr("prn") = "YES"

                            Next idr

                            ' The save handler is awaited, so the next bill is not entered until
                            ' this bill's save has finished.
                            Await newTranForm(TFindex).btnSaveBill_Click(newTranForm(TFindex).btnSaveBill, New EventArgs())

                        End If

                    End If

                Next
                ' Closing the form and lowering TFindex returns the slot index to its value from
                ' before the import.
                newTranForm(TFindex).Close()
                TFindex = TFindex - 1

                pleasewaitform.Close()
                WaitShadow.Close()

                MessageBox.Show("The import is complete!")
            Catch ex As Exception
                ReleaseTranForm(oldTFindex)
                MsgBox(ex.ToString)
                MessageBox.Show("Import Failed, Please Select a Valid file")
            End Try
            conn.Close()
            dbConn.Close()

        End With
    End Sub

End Module
