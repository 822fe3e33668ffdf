' Converts a new challan into a bill and saves it, builds upload records from the transaction's
' item rows, and removes a stored transaction before the ledger outstanding is refreshed and stock
' is reversed. All the routines share form state such as dtDis, dtDisOld, MyPartyCode, MeAsChallan
' and meAutoReSave. deleteOldTransaction deletes rows from vouchers, pendings, pend, dis, mdis
' and, for some company types, ISPbills. It calls DeleteMyTrans when the WIS upload setting is
' "Y". It then hands negated copies of the old item rows to a background stock worker.
Imports Newtonsoft.Json
Imports System.Net.Http
Imports WelsaVel.Models
Imports System.Web.Script.Serialization
Imports Newtonsoft.Json.Linq
Imports CyvaVio
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Menu
Imports System.Data.SqlClient
Imports System.Web.Script.Serialization.JavaScriptSerializer
Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Acts only on a transaction still marked "new". It switches the form to bill mode, takes a
    ''' fresh bill number, reloads the party and its pending challans, and then awaits the save.
    ''' </summary>
    Private Async Sub btnChallanToBill_Click(sender As Object, e As EventArgs)

        If MyCheckTransaction = "new" Then
            meChanged = True
            ' MeAsChallan is cleared before GetNewBillNo so that the number comes from the bill
            ' sequence of the series.
            MeAsChallan = False
            MyTransNo = GetNewBillNo(mdistype(TFindex), MeAsChallan, "no", MySeries.Series)
            txtBillNo.Text = MyTransNo
            MyParty_LoadInTransaction()
            ' Appending String.Empty turns a Nothing challan-number list into an empty string.
            Select_Pending_Transactions(MyPartyCode, mdistype(TFindex), myChallanToBill_ChallanNumbers & String.Empty)
            list1_refresh("ALL")
            Await btnSaveBill_Click(btnSaveBill, New System.EventArgs)

        End If


    End Sub

    ''' <summary>
    ''' Returns False without building anything unless myPartyRemark1 is longer than three
    ''' characters. That value is sent as ShopCode.
    ''' </summary>
    Async Function UploadMyTrans() As Task(Of Boolean)
        Dim bIsSuccess As Boolean = False
        If myPartyRemark1.Length > 3 Then
            Try

                Dim lst As New List(Of UploadTransWISModule.TransactionUploadMyTranClass)

                Dim dr As DataRow
                ' Rows whose mfritem is 'DELETE' are skipped, and the rest are read in misc1
                ' order.
                For Each dr In dtDis.Select("mfritem<>'DELETE'", "misc1")

                    Dim mInvoice As New UploadTransWISModule.TransactionUploadMyTranClass
                    With mInvoice
                        .FromName = CompanyModule.compname
                        .FromCity = CompanyModule.compcity
                        .FromShortName = transactionmodule.shortname & String.Empty
                        ' FromYear is the two financial-year bounds in dd-MM-yyyy form, joined by
                        ' "to" with no spaces.
                        .FromYear = Format(Module1.financialyearfrom, "dd-MM-yyyy") & "to" & Format(Module1.financialyearto, "dd-MM-yyyy")

                        .FromShopCode = Setting.ShopCode & String.Empty
                        .ToName = MyPartyName
                        .Brand_Code = dr!name & String.Empty
                        .Brand_Name = dr!billname
                        .Mrp = dr!mrp
                        .Rate = dr!rate
                        .Qty_in_Btl = dr!qty
                        .Packing_Desc = dr!unit
                        .No_Per_Case = dr!packing
                        .Batch = dr!batch
                        .Group_Code = dr!gcode
                        ' If several support rows match the group code, the last one's name is
                        ' kept. If none match, Group_Name stays unset.
                        For Each drSup As DataRow In dtSupportAll.Select("sgcode='GROUP' and code='" & dr!gcode & "'")
                            .Group_Name = drSup!sname & String.Empty
                        Next
                        .INVTYPE = mdistype(TFindex)
                        .Itemdis = dr!disc1
                        .Item_Id = dr!code
                        .MyItemCode = dr!code
                        .Billdis = dr!addis
                        .Branch = compid
                        .Party_code = MyPartyCode
                        .Invoice_No = dr!vcn
                        .Invoice_Date = Format(dr!date, "dd-MM-yyyy")
                        ' Every record carries the same invoice amount, taken from the net-amount
                        ' label with commas removed, so "1,25,000.50" becomes 125000.5.
                        .Invoice_Amount = Val(Replace(lblNetAmount.Text, ",", ""))
                        .Licno = CuInfo.licNo
                        .ShopCode = myPartyRemark1
                        .UNID = dr!unid
                        .VOUCHER = dr!voucher
                        .Status = dr!mfrmisc1
                        ' The GST rate adds the state and central percentages, so 9 and 9 give 18.
                        .Gst = dr!sgstp + dr!cgstp

                    End With
                    lst.Add(mInvoice)
                Next
                Dim json = New JavaScriptSerializer().Serialize(lst)
                ' The task is created unstarted and runs only after Start. The Await below then
                ' resumes on completion.
                Dim getResp = New Task(Of Boolean)(Function()
                                                       Dim response As Object = MessageBox.Show("Do you want to Serialize Response?",
                                                                    Application.ProductName,
                                                                    MessageBoxButtons.YesNo,
                                                                    MessageBoxIcon.Question)
                                                       Dim msg = "[]"

                                                       Return msg
                                                   End Function)

                getResp.Start()
                ' An exception anywhere in the Try is caught silently, so the function returns
                ' False.
                bIsSuccess = Await getResp
            Catch ex As Exception

            End Try

        End If
        Return bIsSuccess
    End Function
    ''' <summary>
    ''' Uses the same shop-code length check as UploadMyTrans, but each record carries only the
    ''' licence number, unid and voucher.
    ''' </summary>
    Async Function DeleteMyTrans() As Task(Of Boolean)
        Dim bIsSuccess As Boolean = False
        If myPartyRemark1.Length > 3 Then
            Try
                Dim lst As New List(Of UploadTransWISModule.TransactionUploadMyTranClass)
                For Each dr As DataRow In dtDis.Select("mfritem<>'DELETE'", "misc1")


                    Dim mInvoice As New UploadTransWISModule.TransactionUploadMyTranClass
                    With mInvoice
                        .Licno = CuInfo.licNo
                        .UNID = dr!unid
                        .VOUCHER = dr!voucher
                    End With
                    lst.Add(mInvoice)
                    ' Exit For stops the loop after one row, so the list holds at most the first
                    ' non-deleted row in misc1 order.
                    Exit For
                Next

                Dim json = New JavaScriptSerializer().Serialize(lst)


                Dim getResp = New Task(Of Boolean)(Function()
                                                       Dim response As Object = MessageBox.Show("Do you want to Serialize Response?",
                                                                    Application.ProductName,
                                                                    MessageBoxButtons.YesNo,
                                                                    MessageBoxIcon.Question)
                                                       Dim msg = "[]"

                                                       Return msg
                                                   End Function)

                getResp.Start()
                bIsSuccess = Await getResp
            Catch ex As Exception

            End Try

        End If
        Return bIsSuccess
    End Function
    ''' <summary>
    ''' entryno is matched against vcn, or against challan when chl is True. multiDel skips the
    ''' old-voucher snapshot, the ledger-code collection and the stock reversal. DontDelete skips
    ''' every delete but still runs the ledger and stock steps.
    ''' </summary>
    Async Sub deleteOldTransaction(ByVal mvch As Double, ByVal entryno As String, ByVal chl As Boolean, Optional ByVal multiDel As Boolean = False, Optional ByVal DontDelete As Boolean = False)
        Dim cn As New OleDb.OleDbConnection
        Try

            ' An unset meAutoReSave becomes "no". Only "no" lets the ledger-code collection and
            ' the stock reversal run later.
            If meAutoReSave = Nothing Then meAutoReSave = "no"
            cn.ConnectionString = CompanyModule.connectionString

            Dim cmd As New OleDb.OleDbCommand
            Dim strqrytemp As String = "select * from vouchers where voucher=?"

            cmd = New OleDb.OleDbCommand
            cmd.Connection = cn
            cmd.CommandText = strqrytemp
            cmd.Parameters.AddWithValue("@voucher", mvch)

            Dim da1 As New OleDb.OleDbDataAdapter(cmd)
            Dim ds1 As New DataSet
            ' The voucher rows are read before they are deleted so that their party codes are
            ' still available afterwards.
            If multiDel = False Then
                cn.Open()
                da1.Fill(ds1, "tempvouchers")
                cn.Close()
            End If

            ' Jumps past all deletes and the upload deletion, straight to the ledger update.
            If DontDelete = True Then GoTo nodeleting

            cmd = New OleDb.OleDbCommand
            cmd.Connection = cn
            cmd.CommandText = "delete from vouchers where voucher=?"
            cmd.Parameters.AddWithValue("@voucher", mvch)
            ' Each delete opens and closes the connection on its own, so deletes already run stay
            ' applied if a later one throws.
            cn.Open()
            cmd.ExecuteNonQuery()
            cn.Close()

            cmd = New OleDb.OleDbCommand
            cmd.Connection = cn
            cmd.CommandText = "delete from pendings where voucher=?"
            cmd.Parameters.AddWithValue("@voucher", mvch)
            cn.Open()
            cmd.ExecuteNonQuery()
            cn.Close()

            cmd = New OleDb.OleDbCommand
            cmd.Connection = cn
            cmd.CommandText = "delete from pend where voucher=?"
            cmd.Parameters.AddWithValue("@voucher", mvch)
            cn.Open()
            cmd.ExecuteNonQuery()
            cn.Close()

            cmd = New OleDb.OleDbCommand
            cmd.Connection = cn
            ' Item rows in dis are removed only when both the voucher and the entry number match.
            cmd.CommandText = "delete from dis where voucher=? AND vcn=? "
            cmd.Parameters.AddWithValue("@voucher", mvch)
            cmd.Parameters.AddWithValue("@vcn", entryno & String.Empty)
            cn.Open()
            cmd.ExecuteNonQuery()
            cn.Close()

            cmd = New OleDb.OleDbCommand
            cmd.Connection = cn
            ' For a challan, the entry number is compared with the challan column instead of vcn.
            If chl = False Then
                cmd.CommandText = "delete from mdis where voucher=? and vcn=? "
            Else
                cmd.CommandText = "delete from mdis where voucher=? and challan=?  "
            End If
            cmd.Parameters.AddWithValue("@voucher", mvch)
            ' OleDb parameters bind by position, so the order of these Add calls must follow the ?
            ' placeholders. The names are ignored.
            cmd.Parameters.AddWithValue("@entryno", entryno & String.Empty)
            cn.Open()
            cmd.ExecuteNonQuery()
            cn.Close()

            ' ISPbills rows are removed only when the company type text contains that phrase.
            If (InStr(comptype, "INTERNET SERVICE PROVIDER") > 0) Then
                cmd = New OleDb.OleDbCommand
                cmd.Connection = cn
                cmd.CommandText = "delete from ISPbills where voucher=?"
                cmd.Parameters.AddWithValue("@voucher", mvch)
                cn.Open()
                cmd.ExecuteNonQuery()
                cn.Close()
            End If
            If (Setting.WISUploadImport = "Y") Then
                Await DeleteMyTrans()
            End If

nodeleting:
            ' The outstanding balance is recomputed only when the party's balance method is not
            ' "O", the entry is a bill, and the type is R, W or O.
            If MyPartyBalMethod <> "O" Then
                If MeAsChallan = False Then
                    If mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Then
                        Ledger_Outstanding_Update(MyPartyCode, "")
                    Else
                        'No need to change transactions in ledger
                    End If
                Else
                    'No need to change transactions in ledger    
                End If
            End If
            ' The list is cleared on every call. Party codes A1 and B2 produce "'A1','B2'" once
            ' the trailing comma is trimmed.
            LedgerCodesOf_DeletedVouchers = String.Empty
            If multiDel = False Then

                ' With multiDel False, ds1 was filled earlier, so the tempvouchers table exists
                ' here.
                If ds1.Tables("tempvouchers").Rows.Count > 0 And meAutoReSave = "no" Then
                    For Each dr1 As DataRow In ds1.Tables("tempvouchers").Rows
                        LedgerCodesOf_DeletedVouchers = LedgerCodesOf_DeletedVouchers & "'" & dr1!pcode & "',"
                    Next
                    If LedgerCodesOf_DeletedVouchers.Length > 0 Then
                        LedgerCodesOf_DeletedVouchers = Mid(LedgerCodesOf_DeletedVouchers, 1, Len(LedgerCodesOf_DeletedVouchers) - 1)
                    End If
                End If
            End If
            If dtDisOld IsNot Nothing And meAutoReSave = "no" And multiDel = False Then
                If dtDisOld.Rows.Count > 0 Then
                    For Each dr As DataRow In dtDisOld.Rows
                        ' Quantities are negated in place so that the stock routine backs out the
                        ' old entry. For example, qty 12 becomes -12.
                        dr!qty = Val(dr!qty) * (-1)
                        dr!free = Val(dr!free) * (-1)
                    Next

                    Dim arg1 As New transactionmodule.ArgumentType
                    ' The worker receives a copy, not the form's own dtDisOld.
                    arg1._DisDt = dtDisOld.Copy
                    arg1._AutoResave = meAutoReSave
                    Dim backgroundStock As New System.ComponentModel.BackgroundWorker
                    AddHandler backgroundStock.DoWork, AddressOf MainMdi.backgroundStock_DoWork
                    ' The stock update runs on a background thread, and this method returns
                    ' without waiting for it.
                    backgroundStock.RunWorkerAsync(arg1)
                End If
            End If
        Catch ex As Exception
            ' Any failure in the sequence shows a single message. The connection is still disposed
            ' in Finally.
            MsgBox("Problem found when Deleting Transaction")
        Finally
            cn.Dispose()
        End Try

    End Sub

End Class
