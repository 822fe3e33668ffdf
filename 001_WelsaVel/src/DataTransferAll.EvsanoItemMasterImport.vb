' Imports each row of a DataTable into the item master and its batches over one OleDb connection,
' showing progress on IndexUpdateForm. For each unmarked row it looks the item up by item_name in
' items and, when none exists, builds an ItemClass with fixed defaults and a newly allocated code
' and inserts it. The shared itmCode then carries that code into a batch step, which inserts a
' BatchClass into probat for every row with the same item_code unless that code already has a
' batch with the row's batch number. Rows that get a batch are flagged in an added prn column so
' the outer loop passes over them. Whether opening stock comes from the closing column depends on
' whether itemDt already holds rows.
Imports System.Data.OleDb
Imports System.Math
Imports System.Runtime.InteropServices.ComTypes
Imports System.Security.Cryptography
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Window
Imports WelsaVel.CircularProgressBar
Imports WelsaVel.TaxSummaryModule.Class_SalePurChandesTaxTotalReport

Partial Module DataTransferAll
    ''' <summary>
    ''' dt must carry the columns item_name, item_code, group_name, Category_name, batch, barcode,
    ''' no_per_case, packing_in_ml, mrp and closing. It must not already have a prn column, since
    ''' adding one inside the Try throws and ends the import with the error message.
    ''' </summary>
    Public Sub EvsanoItemMaster_Import(dt As DataTable)
        Dim cmd As New OleDbCommand
        Dim cmd1 As New OleDbCommand
        Dim adp As New OleDbDataAdapter
        Dim ds As New DataSet
        mainform.Refresh()
        IndexUpdateForm.Refresh()

        ' Resets the progress display before any work, and the Refresh calls repaint the forms
        ' while this loop keeps the UI thread busy.
        IndexUpdateForm.ProgressBar1.Value = 0
        IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
        IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
        IndexUpdateForm.lblTop.Text = "Transfer  : ITEM GROUP MASTER" + vbCrLf +
            "File Name : SALETYPE" + vbCrLf +
            "Data From : " + pathFrom
        IndexUpdateForm.ProgressBar1.Value = 0
        IndexUpdateForm.lblLeft.Text = "0"
        IndexUpdateForm.lblRight.Text = ""
        mainform.Refresh()
        IndexUpdateForm.Refresh()

        ' The connection is opened outside the Try, so a failure to open goes to the caller
        ' instead of the message box below.
        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()

        IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
        IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
        ' Replaces the header set above, so the text shown during the loop is this one.
        IndexUpdateForm.lblTop.Text = "Transfer  : ITEM MASTER" + vbCrLf +
            "File Name : PRO" + vbCrLf +
            "Data From : " + pathFrom

        mainform.Refresh()
        IndexUpdateForm.Refresh()
        IndexUpdateForm.ProgressBar1.Value = 0
        ' Computed once before the loop. When itemDt has any rows, every new batch starts with
        ' opening stock 0; when it is empty, closing is copied.
        Dim status As Boolean = False
        If itemDt.Rows.Count > 0 Then
            status = True
        End If


        Try
            ' Maximum counts every row, including rows later skipped by the prn flag, and skipped
            ' rows do not advance i.
            IndexUpdateForm.ProgressBar1.Maximum = dt.Rows.Count
            IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & dt.Rows.Count
            anychangeindata = "Yes"
            Dim i As Integer = 0
            ' The new column starts as DBNull in every row; the & String.Empty below turns that
            ' into "", which never equals "YES".
            dt.Columns.Add("prn")
            For Each dr As DataRow In dt.Rows
                If Trim(dr("prn") & String.Empty) = "YES" Then Continue For
                cmd = New OleDbCommand
                cmd.Connection = cn
                ' The match on billname must be exact, and when several items share the name, the
                ' first row returned supplies the code used at the ElseIf branch.
                cmd.CommandText = "SELECT code from items where billname=? "
                cmd.Parameters.AddWithValue("@a", dr("item_name"))
                Dim ds1 As New DataSet
                Dim adp1 As New OleDbDataAdapter(cmd)
                adp1.Fill(ds1, "items")
                If ds1.Tables("items").Rows.Count = 0 Then
                    ' The new code is the highest existing code plus one, or 2001 when items is
                    ' empty. For example, if the top code is 2450, the new item gets 2451.
                    itmCode = 2001
                    Dim sql As String
                    sql = "select top 1 code from items ORDER BY CODE DESC"
                    Dim da As New OleDbDataAdapter(sql, cn)
                    Dim dss As New DataSet
                    da.Fill(dss, "items")
                    If dss.Tables("items").Rows.Count > 0 Then
                        itmCode = dss.Tables("items").Rows(0).Item("code") + 1
                    End If

                    Dim ss As New ItemClass
                    ss.Compcode = compid
                    ss.Code = itmCode
                    ss.Status = "Yes"
                    ss.Online = "Yes"
                    ss.CodeName = ""
                    ss.Barcode = ""
                    ss.Barcode2 = ""
                    ss.Billname = dr("item_name") & String.Empty
                    ' Product is the name passed through ReplaceSpecialCharWithBlank with all
                    ' spaces then removed, while Billname keeps the name unchanged.
                    ss.Product = Replace(ReplaceSpecialCharWithBlank(dr("item_name") & String.Empty), " ", "")
                    ss.Packing = ""
                    ss.Unit = "PCS-PIECES"
                    ss.Unit2 = ""
                    ss.Decimal = "Yes"
                    ss.Smscode = ""
                    ss.Minimum = 0
                    ss.Maximum = 0
                    ss.Pack = 0
                    ss.Rackno = ""
                    ss.Taxes.Taxl = "Exempted"
                    ss.Taxes.Saltax = 0
                    ss.Taxes.Salinex = "Exclusive S/R"
                    ss.Taxes.Taxc = "Exempted"
                    ss.Taxes.Purtax = 0
                    ss.Taxes.Purinex = "Exclusive S/R"
                    ss.Taxes.Gsttype = "Exempted"
                    ss.Taxes.Sgst = 0
                    ss.Taxes.Cgst = 0
                    ss.Taxes.Igst = 0
                    ss.Taxes.Sgstinex = "Exclusive S/R"
                    ss.Taxes.Pgstinex = "Exclusive S/R"
                    ss.Taxes.Itemtype = "GOODS"
                    ss.Taxes.Hsn = "0"
                    ss.Rates.Mrp = 0
                    ss.Rates.Prate = 0
                    ss.Rates.Lprate = 0
                    ss.Rates.Ratea = 0
                    ss.Rates.Rateb = 0
                    ss.Rates.Ratec = 0
                    ss.Rates.Rated = 0
                    ss.Rates.Ratee = 0
                    ss.Rates.Ratef = 0
                    ss.Rates.Rateg = 0
                    ss.Rates.Rateh = 0
                    ss.Rates.Ratei = 0
                    ss.Lbt = 0
                    ss.Schh = "No"
                    ss.Narco = "No"
                    ss.Schh1 = "No"
                    ss.Ceby = EncryptDecrypt.EncryptData(currentuserNAME)
                    ss.Cedt = EncryptDecrypt.EncryptData(Format([DateAndTime].Now, "dd-MM-yyyy HH:mm:ss"))
                    ss.Cmby = EncryptDecrypt.EncryptData("")
                    ss.Cmdt = EncryptDecrypt.EncryptData("")
                    ss.Edt = Format(Now.Date, "dd-MM-yyyy")
                    ss.Tqty = 0
                    ' A non-blank group name is passed to CreateGroupCateg, and its result becomes
                    ' Gcode; a blank or DBNull name falls back to 1. Category uses the same rule
                    ' for Gcode2.
                    If Trim(dr("group_name") & String.Empty).Length > 0 Then

                        Dim gg As String = CreateGroupCateg(dr("group_name") & String.Empty, "GROUP")
                        ss.Gcode = gg
                    Else
                        ss.Gcode = 1
                    End If

                    If Trim(dr("Category_name") & String.Empty).Length > 0 Then
                        Dim cat As String = CreateGroupCateg(dr("Category_name") & String.Empty, "CATEG")
                        ss.Gcode2 = cat
                    Else
                        ss.Gcode2 = 1

                    End If
                    ss.Gcode3 = ""
                    ss.TerHed = ""
                    ss.Images = ""
                    ss.Balances.Opening = 0
                    ss.Balances.Balance = 0
                    ss.Balances.Freeope = 0
                    ss.Balances.Freebal = 0
                    ss.Balances.O_y = 0
                    ss.Balances.B_y = 0
                    ss.Balances.O_a = 0
                    ss.Balances.O_b = 0
                    ss.Balances.O_c = 0
                    ss.Balances.O_d = 0
                    ss.Balances.B_a = 0
                    ss.Balances.B_b = 0
                    ss.Balances.B_c = 0
                    ss.Balances.B_d = 0
                    ss.Balances.Fo_a = 0
                    ss.Balances.Fo_b = 0
                    ss.Balances.Fo_c = 0
                    ss.Balances.Fo_d = 0
                    ss.Balances.Fb_a = 0
                    ss.Balances.Fb_b = 0
                    ss.Balances.Fb_c = 0
                    ss.Balances.Fb_d = 0
                    ss.SecondType = "NO"
                    ss.SecondName = ""

                    ss.Sec1 = ""
                    ss.Sec2 = ""
                    ss.Sec3 = ""
                    ss.Sec4 = ""
                    ss.Sec5 = ""
                    ss.Sec6 = ""
                    ss.Sec7 = ""
                    ss.Sec8 = ""
                    ss.Sec9 = ""
                    ss.Sec10 = ""
                    ss.Syncs = "N"
                    ss.Fixdis = 0
                    ss.Fixdis1 = 0
                    ss.Salvdis = 0
                    ss.Salvdis1 = 0
                    ss.Saldis = 0
                    ss.Onqty = 0
                    ss.Salfix = 0
                    ss.Halfsche = "ALLOWED"
                    ss.Purdis = 0
                    ss.Deal = 0
                    ss.Free = 0
                    ss.QtrSche = "EXACT"
                    ss.Bedyn = "NO"
                    ss.Salexi = 0
                    ' Misc1 is built as the five letters "YPGPD" followed by 200 spaces, 205
                    ' characters in all.
                    Dim misc As String = "Y"
                    misc = misc + "P"
                    misc = misc + "G"
                    misc = misc + "P"
                    misc = misc + "D"
                    misc = misc + Space(200)
                    ss.Misc1 = misc
                    ss.Misc5 = ""
                    ss.Misc6 = ""
                    ss.Rackno2 = 0
                    ss.ImgServer = String.Empty
                    ss.Extra = 0
                    Try
                        ' Adds one zeroed balance per GODWON store in dtSupportAll, excluding
                        ' scodes Z and Y and ordered by scode. An exception here is swallowed, so
                        ' the item is still inserted with whatever entries were added before it.
                        For Each drr As DataRow In dtSupportAll.Select("sgcode='GODWON' and scode<>'Z' and scode<>'Y'", "scode")
                            Dim ss1 As New StoreWiseItemBalanceClass
                            ss1.Store = drr("scode") & String.Empty
                            ss1.STO = 0
                            ss1.STOF = 0
                            ss1.STQ = 0
                            ss1.STF = 0
                            ss.StoreBalance.Add(ss1)
                        Next
                    Catch ex As Exception

                    End Try

                    ' The item row is written before the batch step, which looks up probat by this
                    ' same itmCode.
                    ItemInsert(ss)
                ElseIf ds1.Tables("items").Rows.Count > 0 Then
                    Dim foundCode As String
                    foundCode = ds1.Tables("items").Rows(0).Item("code")
                    itmCode = foundCode
                End If

                ' The batch step runs only when itmCode is numerically above 1. A found code of
                ' "0" or a non-numeric code gives Val 0 or 1 or less and skips all batches for
                ' this row.
                If Val(itmCode) > 1 Then

                    Dim cmd2 As New OleDbCommand

                    ' Single quotes are doubled so the item_code literal stays valid in the
                    ' DataTable.Select expression. The match includes dr itself, so dr gets its
                    ' batch here too.
                    For Each drr As DataRow In dt.Select("item_code='" & Replace(dr("item_code") & String.Empty, "'", "''") & "'")
                        cmd2 = New OleDbCommand
                        cmd2.Connection = cn
                        ' The batch number goes in as a positional OleDb parameter, while itmCode
                        ' is concatenated into the SQL text.
                        cmd2.CommandText = "select code from probat WHERE batchno=? and code=" & itmCode
                        cmd2.Parameters.AddWithValue("@a", drr("batch"))
                        Dim da As New OleDbDataAdapter(cmd2)
                        Dim d As New DataTable
                        da.Fill(d)
                        ' When the batch already exists, nothing is inserted and drr stays
                        ' unmarked, so the outer loop reaches it later, repeats the lookup and
                        ' again finds the batch.
                        If d.Rows.Count = 0 Then
                            Dim bz As New BatchClass
                            bz.Code = itmCode
                            bz.Status = "Yes"
                            bz.Online = "Yes"
                            bz.Name = ""
                            bz.Barcode = Trim(drr("barcode") & String.Empty)
                            bz.Barcode2 = ""
                            bz.Batchno = drr("batch") & String.Empty
                            bz.Misc1 = "0000"
                            bz.Exp = Nothing
                            bz.Mfd = Nothing
                            bz.Billname = drr("item_name") & String.Empty
                            bz.Product = ""
                            bz.Packing = drr("no_per_case") & String.Empty
                            ' Val reads only the leading number, so "750ml" gives 750 and a blank
                            ' value gives 0.
                            bz.Pack = Val(drr("packing_in_ml") & String.Empty)
                            bz.Unit = "PCS-PIECES"
                            bz.Unit2 = ""
                            bz.Decimal = "Yes"
                            bz.Smscode = ""
                            bz.Taxes.Taxl = "Exempted"
                            bz.Taxes.Saltax = 0
                            bz.Taxes.Salinex = "Exclusive S/R"
                            bz.Taxes.Taxc = "Exempted"
                            bz.Taxes.Purtax = 0
                            bz.Taxes.Purinex = "Exclusive S/R"
                            bz.Rates.Prate = 0
                            bz.Rates.Lprate = 0
                            ' The mrp value is copied into both Mrp and Ratea, and every other
                            ' rate stays 0.
                            bz.Rates.Mrp = Val(drr("mrp") & String.Empty)
                            bz.Rates.Ratea = Val(drr("mrp") & String.Empty)
                            bz.Rates.Rateb = 0
                            bz.Rates.Ratec = 0
                            bz.Rates.Rated = 0
                            bz.Rates.Ratee = 0
                            bz.Rates.Ratef = 0
                            bz.Rates.Rateg = 0
                            bz.Rates.Rateh = 0
                            bz.Rates.Ratei = 0
                            bz.Sph = ""
                            bz.Cyl = ""
                            bz.Axis = ""
                            bz.Addd = ""
                            bz.Syncs = "N"
                            bz.WtQty = 0
                            bz.HtQty = 0
                            bz.Mini = 0
                            bz.Maxi = 0
                            bz.Rackno = ""
                            ' Example: with itemDt empty and closing "12.5", the batch opens with
                            ' 12.5; with itemDt holding rows, it opens with 0 whatever closing
                            ' says.
                            If status = False Then
                                bz.Balances.Opening = Val(drr("closing") & String.Empty)
                            Else
                                bz.Balances.Opening = 0
                            End If
                            bz.Balances.Balance = 0
                            bz.Balances.Freeope = 0
                            bz.Balances.Freebal = 0
                            bz.Balances.O_y = 0
                            bz.Balances.B_y = 0
                            bz.Balances.O_a = 0
                            bz.Balances.O_b = 0
                            bz.Balances.O_c = 0
                            bz.Balances.O_d = 0
                            bz.Balances.B_a = 0
                            bz.Balances.B_b = 0
                            bz.Balances.B_c = 0
                            bz.Balances.B_d = 0
                            bz.Balances.Fo_a = 0
                            bz.Balances.Fo_b = 0
                            bz.Balances.Fo_c = 0
                            bz.Balances.Fo_d = 0
                            bz.Balances.Fb_a = 0
                            bz.Balances.Fb_b = 0
                            bz.Balances.Fb_c = 0
                            bz.Balances.Fb_d = 0
                            bz.OlnQty = 0
                            bz.OpcsQty = 0
                            bz.RlnQty = 0
                            bz.RpcsQty = 0
                            bz.IlnQty = 0
                            bz.IpcsQty = 0
                            bz.BlnQty = 0
                            bz.BpcsQty = 0
                            Try
                                ' Builds the same store list as for the item, each entry zeroed,
                                ' with errors likewise swallowed.
                                For Each drrr As DataRow In dtSupportAll.Select("sgcode='GODWON' and scode<>'Z' and scode<>'Y'", "scode")
                                    Dim ss1 As New StoreWiseItemBalanceClass
                                    ss1.Store = drrr("scode")
                                    ss1.STO = 0
                                    ss1.STOF = 0
                                    ss1.STQ = 0
                                    ss1.STF = 0
                                    bz.StoreBalances.Add(ss1)
                                Next
                            Catch ex As Exception

                            End Try
                            ' The row is flagged only after this insert returns, so an exception
                            ' thrown by the insert leaves it unmarked.
                            BatchInsertFunction(bz)
                            ' The mark goes on the batch row drr, so later rows of the group are passed over.
                            drr("prn") = "YES"
                        End If
                    Next
                End If
                ' The bar shows i before the increment, so the first row reports 0. Example: with
                ' 200 rows at i = 50, the label reads 25 %.
                IndexUpdateForm.ProgressBar1.Value = i
                IndexUpdateForm.lblCentre.Text = Round((i / IndexUpdateForm.ProgressBar1.Maximum) * 100, 0) & " %"
                IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & i
                IndexUpdateForm.Refresh()
                i = i + 1
            Next
        Catch ex As Exception
            ' Any exception ends the whole loop. Items and batches inserted before it remain, and
            ' the rest of dt is not processed.
            MsgBox("Error found at Item Transfer" & vbCrLf & ex.ToString)
        End Try

        ' Reached after both normal completion and a caught error, since the Catch does not
        ' rethrow.
        cn.Close()

    End Sub

End Module
