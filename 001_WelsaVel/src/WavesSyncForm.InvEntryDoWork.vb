' Sends the local inventory voucher headers (mdis) and their item lines (dis) to a server through
' the appLoginSer1 web service, then removes server rows that no longer exist locally. The upload
' pass groups qualifying headers with their matching lines into batches of up to 100 headers,
' serialises each batch to JSON, and marks a header's local syncs as 'U' only after the service
' reports success. The delete pass reads the server copies through the ConString connection,
' compares them with the local tables loaded at the start, and sends delete statements in groups.
' Progress is reported per row in each pass, so the bar restarts at zero for the delete pass.
' SqlLiteral formats key values for those delete statements.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Text
Imports System.Web.Script.Serialization
Imports WelsaVel.appLoginSer

Partial Public Class WavesSyncForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on the BackgroundWorker thread. ReportProgress throws InvalidOperationException unless
    ''' the worker's WorkerReportsProgress is True. An exception that escapes this method, such as a
    ''' failed curDB.Open, ends up in RunWorkerCompleted's e.Error, and that handler still sets
    ''' InvEntryTrue.
    ''' </summary>
    Private Sub BgwInvEntry_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles BgwInvEntry.DoWork
        Dim qur As String = String.Empty

        ' Holds the row count of the current pass and divides the running row count when progress
        ' is computed. It is reset to the server header count before the delete pass.
        Dim totrec As Double = 0

        ' Opens and closes the ConString connection as a probe and ignores any error. The later
        ' Fill calls on tmpCon open and close the connection themselves, so a bad ConString shows
        ' up there instead, inside the deletion Try.
        Dim tmpCon As New OleDbConnection
        Try
            tmpCon = New OleDbConnection
            tmpCon.ConnectionString = ConString
            tmpCon.Open()
            tmpCon.Close()
        Catch ex As Exception

        End Try

        Dim curDB As New OleDbConnection
        curDB.ConnectionString = CompanyModule.connectionString
        ' This Open is outside any Try, so a bad company connection string ends the method before
        ' anything is read.
        curDB.Open()

        Dim olecmd As New OleDbCommand
        Dim oledat1 As New OleDbDataAdapter
        Dim tb1 As New DataTable

        olecmd = New OleDbCommand
        olecmd.Connection = curDB
        olecmd.CommandText = "select * from mdis  "
        oledat1 = New OleDbDataAdapter(olecmd)
        tb1 = New DataTable
        ' An error anywhere in the upload pass jumps to the outer Catch, and the delete pass is
        ' then skipped.
        Try
            oledat1.Fill(tb1)

            olecmd = New OleDbCommand
            olecmd.Connection = curDB
            olecmd.CommandText = "select * from dis "
            oledat1 = New OleDbDataAdapter(olecmd)
            Dim tbd As New DataTable
            oledat1.Fill(tbd)

            ' Only the result for mdis is kept. When it is True, headers whose syncs is already
            ' "Y" are sent again as well as new and "N" ones.
            Dim EntColCheck = sync_CheckDataTables(tb1, "mdis", "voucher", tmpCon)
            ' The header table is checked against both the mdis and ordermdis names, and the line
            ' table against dis and orderdis, all through tmpCon.
            sync_CheckDataTables(tb1, "ordermdis", "voucher", tmpCon)

            sync_CheckDataTables(tbd, "dis", "voucher", tmpCon)
            sync_CheckDataTables(tbd, "orderdis", "voucher", tmpCon)

            ' One service client serves every upload and delete call in both passes.
            Dim ws As New WelsaVel.appLoginSer.appLoginSer1

            Dim cnt As Integer = 0
            Dim clmstr As String = String.Empty
            Dim vlpr As String = String.Empty
            Dim [cstr] As String = String.Empty

            ' Builds a bracketed column list, a type list and a placeholder list from the header
            ' columns. For columns unid and type, clmstr becomes "[unid],[type]" and vlpr becomes
            ' "@a0,@a1" once the trailing comma is cut.
            For Each col As DataColumn In tb1.Columns
                clmstr &= "[" & col.ColumnName & "],"
                [cstr] &= col.DataType.ToString & ";c" & cnt & ";"
                vlpr &= "@a" & cnt & ","
                cnt += 1
            Next
            ' Reset so that numbering for the line table starts again at @a0, and so that the
            ' progress count starts from zero.
            cnt = 0
            ' The check skips the trimming when the table has no columns, where Len - 1 would be
            ' -1.
            If clmstr.Length > 0 Then
                clmstr = Mid(clmstr, 1, Len(clmstr) - 1)
                vlpr = Mid(vlpr, 1, Len(vlpr) - 1)
            End If

            Dim clmstrd As String = String.Empty
            Dim vlprd As String = String.Empty
            Dim cstrd As String = String.Empty

            For Each col As DataColumn In tbd.Columns
                clmstrd &= "[" & col.ColumnName & "],"
                cstrd &= col.DataType.ToString & ";c" & cnt & ";"
                vlprd &= "@a" & cnt & ","
                cnt += 1
            Next
            cnt = 0
            If clmstrd.Length > 0 Then
                clmstrd = Mid(clmstrd, 1, Len(clmstrd) - 1)
                vlprd = Mid(vlprd, 1, Len(vlprd) - 1)
            End If

            ' Counts the headers gathered into the current batch, not the lines. The delete pass
            ' reuses it as its own group counter.
            Dim dcnt As Integer = 0
            ' In the delete pass this records whether the current row triggered a send, so the
            ' final flush after the loop is not repeated.
            Dim pkflg As Boolean = False
            ' The hd builders collect header delete statements and the it builders collect line
            ' delete statements.
            Dim hdupind As New StringBuilder
            Dim hdinind As New StringBuilder

            Dim itupind As New StringBuilder
            Dim itinind As New StringBuilder


            totrec = tb1.Rows.Count

            ' The batch lists passed to the service. They are replaced with new lists after each
            ' send attempt.
            Dim ToUpl As New List(Of transactionmodule.MdisTransactionClass)
            Dim ToUpDtl As New List(Of transactionmodule.DisTransactionClass)

            ' Counts the lines gathered for the current batch and resets with the batch.
            Dim IRowCnt As Integer = 0

            For Each row As DataRow In tb1.Rows

                pkflg = False
                ' A null syncs becomes an empty string through & String.Empty. Rows marked 'U' by
                ' an earlier successful upload, or holding any other value, are skipped here but
                ' still advance the progress count below.
                If Trim(row("syncs") & String.Empty).Length = 0 OrElse Trim(row("syncs") & String.Empty) = "N" OrElse (Trim(row("syncs") & String.Empty) = "Y" And EntColCheck = True) Then
                    '##Delete Upload
                    Dim mstOk As Boolean = False
                    ' A failure while filling the header leaves mstOk False. Its lines are then
                    ' not collected, but the header still counts toward the batch size.
                    Try
                        Dim upVoucher As New transactionmodule.MdisTransactionClass
                        With upVoucher

                            ' Appending String.Empty turns a database null into an empty string.
                            ' Val then turns an empty or non-numeric prefix into 0, so
                            ' Val("12.5x") gives 12.5 and Val("") gives 0.
                            .Unid = row("unid") & String.Empty
                            .Invtype = row("invtype") & String.Empty
                            ' Unlike most fields, type, codep and voucher are assigned without &
                            ' String.Empty, so a null in them is passed to the property as it
                            ' stands. Any resulting error lands in the Catch below.
                            .Type = row("type")
                            .Codep = row("codep")
                            .Ccode = row("ccode") & String.Empty
                            .Dcode = row("dcode") & String.Empty
                            .Voucher = row("voucher")
                            .Svoucher = Val(row("svoucher") & String.Empty)
                            .Godwon = row("godwon") & String.Empty
                            .Godwonto = row("godwonto") & String.Empty
                            .Taxes.Amountp = Val(row("amountp") & String.Empty)
                            .Taxes.Amounte = Val(row("amounte") & String.Empty)
                            .Taxes.Amountt = Val(row("amountt") & String.Empty)
                            .Ceby = row("ceby") & String.Empty
                            .Cedt = row("cedt") & String.Empty
                            .Cmby = row("cmby") & String.Empty
                            .Cmdt = row("cmdt") & String.Empty
                            .Taxes.Taxamo = Val(row("taxamo") & String.Empty)
                            .Taxes.Igstt = Val(row("igstt") & String.Empty)
                            .Taxes.Sgstt = Val(row("sgstt") & String.Empty)
                            .Taxes.Cgstt = Val(row("cgstt") & String.Empty)
                            .Discount.Itemdis = Val(row("itemdis") & String.Empty)
                            .Discount.Addis = Val(row("addis") & String.Empty)
                            .Discount.Bddis = Val(row("bddis") & String.Empty)
                            .Discount.Addisamo = Val(row("addisamo") & String.Empty)
                            .Discount.Bddisamo = Val(row("bddisamo") & String.Empty)
                            .Discount.Discount = Val(row("discount") & String.Empty)
                            With .OtherAddLess
                                .Othname1 = row("othname1") & String.Empty
                                .Othcode1 = row("othcode1") & String.Empty
                                .Othamt1 = Val(row("othamt1") & String.Empty)
                                .Otheffect1 = row("otheffect1") & String.Empty
                                .Othname2 = row("othname2") & String.Empty
                                .Othcode2 = row("othcode2") & String.Empty
                                .Othamt2 = Val(row("othamt2") & String.Empty)
                                .Otheffect2 = row("otheffect2") & String.Empty
                                .Othname3 = row("othname3") & String.Empty
                                .Othcode3 = row("othcode3") & String.Empty
                                .Othamt3 = Val(row("othamt3") & String.Empty)
                                .Otheffect3 = row("otheffect3") & String.Empty
                            End With
                            .Round = Val(row("round") & String.Empty)
                            .Cash = Val(row("cash") & String.Empty)
                            .Final = Val(row("final") & String.Empty)
                            .Ltype = row("ltype") & String.Empty
                            .Account = row("account") & String.Empty
                            .Status = row("status") & String.Empty
                            .Mr = row("mr") & String.Empty
                            .Area = row("area") & String.Empty
                            .Rout = row("rout") & String.Empty
                            With .TransportDetail
                                .Form = row("form") & String.Empty
                                .Formno = row("formno") & String.Empty
                                .Duedays = Val(row("duedays") & String.Empty)
                                .Ewaybill = row("ewaybill") & String.Empty
                                ' IsDate is False for nulls and non-dates, which then become an
                                ' empty string. A valid date becomes two-digit day, two-digit
                                ' month and four-digit year joined by hyphens, for example day 5
                                ' of month 3 gives 05-03- followed by the year.
                                If IsDate(row("ewaybilldate")) Then .Ewaybilldate = Format(row("ewaybilldate"), "dd-MM-yyyy") Else .Ewaybilldate = String.Empty
                                .EInvoiceNo = row("eInvoiceNo") & String.Empty
                                If IsDate(row("eInvoiceDate")) Then .EInvoiceDate = Format(row("eInvoiceDate"), "dd-MM-yyyy") Else .EInvoiceDate = String.Empty
                                .IRN = row("IRN") & String.Empty
                                .Transport = row("transport") & String.Empty
                                .Docu1 = row("docu1") & String.Empty
                                .Docu2 = row("docu2") & String.Empty
                                .Lrno = row("lrno") & String.Empty
                                If IsDate(row("lrda")) Then .Lrda = Format(row("lrda"), "dd-MM-yyyy") Else .Lrda = String.Empty
                                .Nocs = Val(row("nocs") & String.Empty)
                                .Pm = row("pm") & String.Empty
                                .Book = row("book") & String.Empty
                                .Orn = row("orn") & String.Empty
                                If IsDate(row("odate")) Then .Odate = Format(row("odate"), "dd-MM-yyyy") Else .Odate = String.Empty
                                .Remark1 = row("remark1") & String.Empty
                                .Remark2 = row("remark2") & String.Empty
                                .Remark3 = row("remark3") & String.Empty
                                .Remark4 = row("remark4") & String.Empty
                                .Isuedate = row("isuedate") & String.Empty
                                .Removdate = row("remodate") & String.Empty
                                .Salinvno = row("salinvno") & String.Empty
                                If IsDate(row("salinvdt")) Then .Salinvdt = Format(row("salinvdt"), "dd-MM-yyyy") Else .Salinvdt = String.Empty
                                .Crnorem = row("crnorem") & String.Empty
                            End With
                            With .ExportDetail
                                .ExpPayment = row("expPayment") & String.Empty
                                .ExpLCNo = row("expLCNo") & String.Empty
                                .ExpOriginCountry = row("expOriginCountry") & String.Empty
                                .ExpDestCountry = row("expDestCountry") & String.Empty
                                .ExpPortLoading = row("expPortLoading") & String.Empty
                                .ExpPortDischarge = row("expPortDischarge") & String.Empty
                                .ExpPreCariage = row("expPreCariage") & String.Empty
                                .ExpPlaceReceipt = row("expPlaceReceipt") & String.Empty
                                .ExpFinalDest = row("expFinalDest") & String.Empty
                                .ExpBLNo = row("expBLNo") & String.Empty
                                .ExpGrossWgt = row("expGrossWgt") & String.Empty
                                .ExpFlighNo = row("expFlighNo") & String.Empty
                                .ExpFOB = row("expFOB") & String.Empty
                                .ExpInsur = row("expInsur") & String.Empty
                                .ExpRemark5 = row("expRemark5") & String.Empty
                            End With
                            .Gene1 = row("gene1") & String.Empty
                            .Gene2 = row("gene2") & String.Empty
                            .Gene3 = row("gene3") & String.Empty
                            .Gene4 = row("gene4") & String.Empty
                            .Gene5 = row("gene5") & String.Empty
                            .Gene6 = row("gene6") & String.Empty
                            .Isbachat = row("isbachat") & String.Empty
                            .Cardno = row("cardno") & String.Empty
                            .Taxes.Salun = row("salun") & String.Empty
                            .Taxes.Taxun = row("taxun") & String.Empty
                            .Taxes.Tax = row("tax") & String.Empty

                            .Rfndexia = Val(row("rfndexia") & String.Empty)
                            With .ExciseDuty
                                .Bedonp = row("bedonp") & String.Empty
                                .Assval = Val(row("assval") & String.Empty)
                                .Bedhed = row("bedhed") & String.Empty
                                .Bedp = Val(row("bedp") & String.Empty)
                                .Beda = Val(row("beda") & String.Empty)
                                .Ecesshed = row("ecesshed") & String.Empty
                                .Ecessp = Val(row("ecessp") & String.Empty)
                                .Ecessa = Val(row("ecessa") & String.Empty)
                                .Hecesshed = row("hecesshed") & String.Empty
                                .Hecessp = Val(row("hecessp") & String.Empty)
                                .Hecessa = Val(row("hecessa") & String.Empty)

                            End With


                            .Canc = row("canc") & String.Empty
                            .Uncheck = row("uncheck") & String.Empty
                            .AmtRcv = Val(row("amtRcv") & String.Empty)
                            .AmtCard1 = Val(row("amtCard1") & String.Empty)
                            .AmtCard2 = Val(row("amtCard2") & String.Empty)
                            .AmtCheque = Val(row("amtCheque") & String.Empty)
                            .AmtRtn = Val(row("amtRtn") & String.Empty)

                            .PrtNo = row("PrtNo") & String.Empty
                            .Sexiamo = Val(row("sexiamo") & String.Empty)
                            .Syncs = row("syncs") & String.Empty

                            .Misc4 = row("misc4") & String.Empty
                            .Entryno = row("entryno") & String.Empty
                            .Chlno = row("chlno") & String.Empty

                            If IsDate(row("pDate")) Then .PDate = Format(row("pDate"), "dd-MM-yyyy") Else .PDate = String.Empty
                            ' For account "Y" the header carries its voucher date and an empty
                            ' challan date. For every other account value it is the reverse, and
                            ' vcn and challan are copied in both cases.
                            If row("account") = "Y" Then

                                If IsDate(row("date")) Then .Date = Format(row("date"), "dd-MM-yyyy") Else .Date = String.Empty
                                .Vcn = row("vcn") & String.Empty
                                .Chdate = String.Empty
                                .Challan = row("challan") & String.Empty
                            Else
                                .Date = String.Empty
                                .Vcn = row("vcn") & String.Empty
                                If IsDate(row("chdate")) Then .Chdate = Format(row("chdate"), "dd-MM-yyyy") Else .Chdate = String.Empty
                                .Challan = row("challan") & String.Empty
                            End If


                        End With
                        ' The header is added only when every field above converted, and only then
                        ' is mstOk set.
                        ToUpl.Add(upVoucher)
                        mstOk = True
                    Catch ex As Exception
                        ' The row is reported by its vcn and challan joined together. Its syncs
                        ' value stays as it was, so the row qualifies again on the next run.
                        MsgBox(row("vcn") & row("challan") & " is Not Updated to Server")
                    End Try

                    ' The voucher is inserted unquoted, so DataTable.Select reads it as a number.
                    ' Account "Y" matches the line's vcn to the header's vcn, while "N" and "C"
                    ' match the line's vcn to the header's challan. Other account values filter on
                    ' voucher alone, and single quotes are doubled for the filter syntax.
                    Dim fil As String = "voucher=" & row("voucher") & "  "
                    If row("account") = "Y" Then
                        fil &= " and vcn='" & row("vcn").ToString().Replace("'", "''") & "' "
                    ElseIf row("account") = "N" Or row("account") = "C" Then
                        fil &= " and vcn='" & row("challan").ToString().Replace("'", "''") & "' "
                    End If

                    ' When the header failed, an empty array keeps its lines out of the batch.
                    Dim drp As DataRow() = If(mstOk, tbd.Select(fil), New DataRow() {})

                    For Each row1 As DataRow In drp

                        Dim upDetal As New transactionmodule.DisTransactionClass
                        With upDetal
                            .Unid = row1("unid") & String.Empty

                            .Flg = Trim(row1("flg") & String.Empty)
                            .Flag = Trim(row1("flag") & String.Empty)

                            .Vcn = Trim(row1("vcn"))
                            ' The line date is formatted without the IsDate check that the header
                            ' dates use.
                            .Date = Format(row1("Date"), "dd-MM-yyyy")
                            .Voucher = row1("voucher")

                            .Codep = Trim(row1("codep"))
                            .Code = Val(row1("code"))
                            .Pack = Val(row1("pack") & String.Empty)
                            With .Quantity
                                .Qty = Val(row1("qty") & String.Empty)
                                .Free = Val(row1("free") & String.Empty)
                                .WtQty = Val(row1("wtQty") & String.Empty)
                                .HtQty = Val(row1("htQty") & String.Empty)
                                .LnQty = Val(row1("lnQty") & String.Empty)
                                .PcsQty = Val(row1("pcsQty") & String.Empty)
                                .QtyOnUnit = Trim(row1("qtyOnUnit") & String.Empty)
                            End With
                            .Sed = Val(row1("sed") & String.Empty)

                            .Mrp = Val(row1("mrp") & String.Empty)
                            .Rate = Val(row1("Rate") & String.Empty)
                            .Sfrate = Val(row1("sfRate") & String.Empty)
                            .Lprate = Val(row1("lpRate") & String.Empty)
                            With .Discount

                                .Disc1 = Val(row1("disc1") & String.Empty)
                                .Discamo1 = Val(row1("discamo1") & String.Empty)
                                .Disc2 = Val(row1("disc2") & String.Empty)
                                .Discamo2 = Val(row1("discamo2") & String.Empty)
                                .Svdis = Val(row1("svdis") & String.Empty)
                                .Svdis1 = Val(row1("svdis1") & String.Empty)

                                .VdisT1 = Trim(row1("vdisT1") & String.Empty)
                                .VdisT2 = Trim(row1("vdisT2") & String.Empty)
                                .Vdisamo = Val(row1("vdisamo") & String.Empty)
                                .Addis = Val(row1("addis") & String.Empty)
                                .Bddis = Val(row1("bddis") & String.Empty)
                                .Addisamo = Val(row1("addisamo") & String.Empty)
                                .Bddisamo = Val(row1("bddisamo") & String.Empty)
                                .Abcsamo = Val(row1("abcsamo") & String.Empty)
                            End With

                            .Othexp = Trim(row1("othexp") & String.Empty)

                            .Batch = Trim(row1("batch") & String.Empty)
                            If IsDate(row1("exp")) Then .Exp = Format(row1("exp"), "dd-MM-yyyy") Else .Exp = String.Empty
                            If IsDate(row1("mfd")) Then .Mfd = Format(row1("mfd"), "dd-MM-yyyy") Else .Mfd = String.Empty
                            .Mfrmisc1 = Trim(row1("mfrmisc1") & String.Empty)

                            With .Taxes

                                .Ssta = Val(row1("ssta") & String.Empty)
                                .Tax = Trim(row1("tax") & String.Empty)
                                .Sstaamo = Val(row1("sstaamo") & String.Empty)

                                .Igstp = Val(row1("igstp") & String.Empty)
                                .Igstt = Val(row1("igstt") & String.Empty)
                                .Sgstp = Val(row1("sgstp") & String.Empty)
                                .Sgstt = Val(row1("sgstt") & String.Empty)
                                .Cgstp = Val(row1("cgstp") & String.Empty)
                                .Cgstt = Val(row1("cgstt") & String.Empty)

                                .Lbtp = Val(row1("lbtp") & String.Empty)
                                .Lbta = Val(row1("lbta") & String.Empty)
                            End With
                            .Rate_qty = Val(row1("rate_qty") & String.Empty)
                            .Rate_qty_dis = Val(row1("rate_qty_dis") & String.Empty)
                            .Amount = Val(row1("amount") & String.Empty)
                            .Ammmount = Val(row1("ammmount") & String.Empty)
                            ' misc1 is copied without trimming or null handling. The delete pass
                            ' later uses it as a key to match local and server lines.
                            .Misc1 = row1("misc1")
                            .Misc2 = Trim(row1("misc2") & String.Empty)
                            .Misc3 = Trim(row1("misc3") & String.Empty)
                            .Mfritem = Trim(row1("mfritem") & String.Empty)
                            .Godwon = Trim(row1("godwon") & String.Empty)
                            .Clmamt = Val(row1("clmamt") & String.Empty)
                            .Clmqty = Val(row1("clmqty") & String.Empty)
                            .Rem1 = Trim(row1("rem1") & String.Empty)
                            .Rem2 = Trim(row1("rem2") & String.Empty)
                            .Rem3 = Trim(row1("rem3") & String.Empty)
                            .Rem4 = Trim(row1("rem4") & String.Empty)
                            .Rem5 = Trim(row1("rem5") & String.Empty)
                            .Rem6 = Trim(row1("rem6") & String.Empty)
                            .Rem7 = Trim(row1("rem7") & String.Empty)
                            .Rem8 = Trim(row1("rem8") & String.Empty)

                            .Sph = Trim(row1("sph") & String.Empty)
                            .Cyl = Trim(row1("cyl") & String.Empty)
                            .Axis = Trim(row1("axis") & String.Empty)
                            .Addd = Trim(row1("addd") & String.Empty)
                            With .ExciseDuty
                                .Bedyn = Trim(row1("bedyn") & String.Empty)
                                .Bedonp = Val(row1("bedonp") & String.Empty)
                                .Assval = Val(row1("assval") & String.Empty)
                                .Bedp = Val(row1("bedp") & String.Empty)
                                .Beda = Val(row1("beda") & String.Empty)
                                .Ecessp = Val(row1("ecessp") & String.Empty)
                                .Ecessa = Val(row1("ecessa") & String.Empty)
                                .Hecessp = Val(row1("hecessp") & String.Empty)
                                .Hecessa = Val(row1("hecessa") & String.Empty)
                                .Exiamo = Val(row1("exiamo") & String.Empty)
                            End With

                            .Mr = Trim(row1("mr") & String.Empty)
                            .Area = Trim(row1("area") & String.Empty)
                            .Rout = Trim(row1("rout") & String.Empty)
                            If IsDate(row1("CDate")) Then .Cdate = Format(row1("cDate"), "dd-MM-yyyy") Else .Cdate = String.Empty

                            .Challan = Trim(row1("challan") & String.Empty)
                            .Uncheck = Trim(row1("uncheck") & String.Empty)

                            .Ssex = Val(row1("ssex") & String.Empty)
                            .Nera = Trim(row1("nera") & String.Empty)
                            .Misc5 = Trim(row1("misc5") & String.Empty)
                            .Mtype = Trim(row1("mtype") & String.Empty)
                            .Cardno = Trim(row1("cardno") & String.Empty)
                            .Isbachat = Trim(row1("isbachat") & String.Empty)
                        End With
                        ' Each matching line is added to the same batch as its header, so a header
                        ' and its lines are always sent in the same call.
                        ToUpDtl.Add(upDetal)
                        IRowCnt += 1
                    Next
                    ' Inside the syncs check, so only qualifying headers, including those that
                    ' failed to convert, count toward the 100.
                    dcnt += 1

                End If
                ' Evaluated after every header row. With 230 qualifying headers, batches go out
                ' when dcnt reaches 100 and again at the next 100, and the last 30 are sent by the
                ' block after the loop. Skipped rows leave dcnt unchanged, so a full batch is sent
                ' only once before the reset.
                If dcnt > 0 AndAlso dcnt Mod 100 = 0 Then
                    Dim jser As New JavaScriptSerializer
                    ' Lifts the serializer's default length limit so that large batches do not
                    ' throw while being serialised.
                    jser.MaxJsonLength = Int32.MaxValue
                    ' The anonymous type's property names become the JSON keys. The server tables
                    ' are named "l", then the licence number, "_", the company id and the table
                    ' suffix, for example l7_3_mdis, and these names match the ones the delete
                    ' pass reads.
                    Dim tuple = New With {.SerIp = SP, .SerDb = SDB, .SerUs = SUI, .SerPsw = SUP, .TableName = "l" & CuInfo.licNo & "_" & compid & "_mdis", .DisTableName = "l" & CuInfo.licNo & "_" & compid & "_dis", .MdisTranListClass = ToUpl}
                    Dim tupleDtl = New With {.DisTransactionClass = ToUpDtl}

                    ' Headers are marked only when the service returns True. After a False result
                    ' they keep their syncs value and go out again on a later run.
                    If ws.UploadData_InventoryEntryInsert(jser.Serialize(tuple), jser.Serialize(tupleDtl)) = True Then

                        For Each sVou As transactionmodule.MdisTransactionClass In ToUpl
                            olecmd = New OleDbCommand
                            olecmd.Connection = curDB
                            ' OleDb binds ? placeholders by position and ignores the parameter
                            ' names, so the AddWithValue calls must follow the order voucher,
                            ' account, then vcn or challan. For account values other than Y, N and
                            ' C only the first two conditions apply.
                            olecmd.CommandText = "update mdis set syncs='U' where voucher=? and account=? "
                            olecmd.Parameters.AddWithValue("@voucher", sVou.Voucher)
                            olecmd.Parameters.AddWithValue("@account", sVou.Account)
                            If sVou.Account = "Y" Then
                                olecmd.CommandText &= " and vcn=? "
                                olecmd.Parameters.AddWithValue("@vcn", sVou.Vcn)
                            ElseIf sVou.Account = "N" Or sVou.Account = "C" Then
                                olecmd.CommandText &= " and challan=? "
                                olecmd.Parameters.AddWithValue("@challan", sVou.Challan)
                            End If
                            olecmd.ExecuteNonQuery()
                        Next

                    End If

                    ' The lists are cleared whether or not the upload succeeded, so a failed batch
                    ' is not retried in this run.
                    ToUpl = New List(Of transactionmodule.MdisTransactionClass)
                    ToUpDtl = New List(Of transactionmodule.DisTransactionClass)
                    dcnt = 0
                    IRowCnt = 0

                End If

                'for progress bar
                cnt += 1
                ' Counts every header row, qualifying or not. Math.Round rounds halves to even, so
                ' row 1 of 8 gives 12.5, which rounds to 12, and row 3 of 8 gives 37.5, which
                ' rounds to 38. The loop does not run when the table is empty, so a zero divisor
                ' is never reached.
                BgwInvEntry.ReportProgress(Math.Round((cnt / totrec) * 100))
            Next


            ' Sends the last partial batch, using the same steps as the in-loop send.
            If dcnt > 0 Then
                Dim jser As New JavaScriptSerializer
                jser.MaxJsonLength = Int32.MaxValue
                Dim tuple = New With {.SerIp = SP, .SerDb = SDB, .SerUs = SUI, .SerPsw = SUP, .TableName = "l" & CuInfo.licNo & "_" & compid & "_mdis", .DisTableName = "l" & CuInfo.licNo & "_" & compid & "_dis", .MdisTranListClass = ToUpl}
                Dim tupleDtl = New With {.DisTransactionClass = ToUpDtl}
                If ws.UploadData_InventoryEntryInsert(jser.Serialize(tuple), jser.Serialize(tupleDtl)) = True Then

                    For Each sVou As transactionmodule.MdisTransactionClass In ToUpl
                        olecmd = New OleDbCommand
                        olecmd.Connection = curDB
                        olecmd.CommandText = "update mdis set syncs='U' where voucher=? and account=? "
                        olecmd.Parameters.AddWithValue("@voucher", sVou.Voucher)
                        olecmd.Parameters.AddWithValue("@account", sVou.Account)
                        If sVou.Account = "Y" Then
                            olecmd.CommandText &= " and vcn=? "
                            olecmd.Parameters.AddWithValue("@vcn", sVou.Vcn)
                        ElseIf sVou.Account = "N" Or sVou.Account = "C" Then
                            olecmd.CommandText &= " and challan=? "
                            olecmd.Parameters.AddWithValue("@challan", sVou.Challan)
                        End If
                        olecmd.ExecuteNonQuery()
                    Next

                End If

                ' As with the in-loop batches, the lists are cleared regardless of the upload
                ' result.
                ToUpl = New List(Of transactionmodule.MdisTransactionClass)
                ToUpDtl = New List(Of transactionmodule.DisTransactionClass)
                dcnt = 0
            End If
            '##Delete Upload End
            '-------------------------------------------------------

            '##Delete Download
            hdupind = New StringBuilder
            Dim SHdupind As New StringBuilder

            itupind = New StringBuilder
            Dim Situpind As New StringBuilder

            ' Reads back the server copies through the ConString connection. Fill opens the
            ' connection that was closed after the probe and closes it again.
            olecmd = New OleDbCommand
            olecmd.Connection = tmpCon
            olecmd.CommandText = "select * from l" & CuInfo.licNo & "_" & compid & "_mdis  "
            oledat1 = New OleDbDataAdapter(olecmd)
            Dim tb2 As New DataTable
            Try
                oledat1.Fill(tb2)

                olecmd = New OleDbCommand
                olecmd.Connection = tmpCon
                olecmd.CommandText = "select * from l" & CuInfo.licNo & "_" & compid & "_dis "
                oledat1 = New OleDbDataAdapter(olecmd)
                Dim tb3 As New DataTable
                oledat1.Fill(tb3)

                ' Restarting both counters makes the progress bar run from 0 again, this time over
                ' the server header rows.
                cnt = 0
                dcnt = 0

                totrec = tb2.Rows.Count
                For Each row As DataRow In tb2.Rows

                    ' Reset for each row, so after the loop it shows only whether the last row
                    ' caused a send.
                    pkflg = False
                    Dim upFlg As Boolean = False

                    '###Delete

                    Dim fil As String = "voucher=" & row("voucher") & " and account='" & row("account") & "' "
                    ' A server header counts as still present when any local header has the same
                    ' voucher and account. Its vcn and challan are not compared here, and the loop
                    ' stops at the first match.
                    Dim vcrows() As DataRow = tb1.Select(fil)
                    For Each vcrow As DataRow In vcrows
                        upFlg = True
                        Exit For
                    Next

                    ' Headers that are missing locally are queued for deletion on the server by
                    ' voucher and account, narrowed by vcn or challan for accounts Y, N and C.
                    ' SqlLiteral leaves a numeric voucher unquoted and quotes anything else.
                    If upFlg = False Then
                        '##Delete Mst
                        hdupind.Append("delete from l" & CuInfo.licNo & "_" & compid & "_mdis where voucher=" & SqlLiteral(row("voucher")) & " and account='" & Replace(row("account") & String.Empty, "'", "''") & "' ")
                        If row("account") = "Y" Then
                            hdupind.Append(" and vcn='" & Replace(row("vcn") & String.Empty, "'", "''") & "' ")
                        ElseIf row("account") = "N" Or row("account") = "C" Then
                            hdupind.Append(" and challan='" & Replace(row("challan") & String.Empty, "'", "''") & "' ")
                        End If
                        ' Each statement ends with the marker ;;del;;, and the whole builder goes
                        ' to the service as a single string.
                        hdupind.Append(";;del;;")
                    End If

                    ' Uses the same filter shape as the upload pass, applied this time to the
                    ' server lines of this header.
                    Dim cfil As String = "voucher=" & row("voucher") & "  "
                    If row("account") = "Y" Then
                        cfil &= " and vcn='" & row("vcn").ToString().Replace("'", "''") & "' "
                    ElseIf row("account") = "N" Or row("account") = "C" Then
                        cfil &= " and vcn='" & row("challan").ToString().Replace("'", "''") & "' "
                    End If

                    ' Lines are checked even when their header was just queued for deletion.
                    Dim drp As DataRow() = tb3.Select(cfil)

                    For Each row1 As DataRow In drp
                        upFlg = False
                        ' A server line survives when a local line has the same voucher, misc1 and
                        ' code. The values are inserted unquoted, so the filter reads them as
                        ' numbers.
                        Dim rows() As DataRow = tbd.Select("voucher=" & row1("voucher") & " and misc1=" & row1("misc1") & " and code=" & row1("code"))
                        For Each rw As DataRow In rows


                            upFlg = True
                            Exit For
                        Next

                        If upFlg = False Then
                            ' The delete uses voucher and misc1 only, so it removes every server
                            ' line of that voucher with that misc1 whatever its code.
                            itupind.Append("delete from l" & CuInfo.licNo & "_" & compid & "_dis where voucher=" & SqlLiteral(row1("voucher")) & " and misc1=" & SqlLiteral(row1("misc1")) & ";;del;;")
                        End If
                    Next


                    ' dcnt is 0 on the first row, so that row's statements go out at once. After
                    ' that, row n is checked with dcnt equal to n - 1, so a send happens on row
                    ' 51, 101 and so on, as long as something is queued. If nothing is queued at a
                    ' multiple of 50, dcnt keeps rising to the next multiple.
                    If dcnt Mod 50 = 0 And (hdupind.Length > 0 Or itupind.Length > 0) Then
                        ' Both builders are sent on each send, even when one of them is empty.
                        ws.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, hdupind.ToString)
                        ws.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, itupind.ToString)
                        hdupind = New StringBuilder
                        itupind = New StringBuilder
                        ' Clearing the builders and setting pkflg lets the final check after the
                        ' loop skip a second send.
                        dcnt = 0
                        pkflg = True
                    End If

                    ' Incremented after the check, so the count includes the row that was just
                    ' sent.
                    dcnt += 1

                    'for progress bar
                    cnt += 1
                    BgwInvEntry.ReportProgress(Math.Round((cnt / totrec) * 100))


                Next

                ' Sends whatever is still queued when the last row did not trigger a send. When
                ' the last row did send, the builders are already empty.
                If pkflg = False And (hdupind.Length > 0 Or itupind.Length > 0) Then
                    ws.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, hdupind.ToString)
                    ws.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, itupind.ToString)
                    hdupind = New StringBuilder
                    itupind = New StringBuilder
                    dcnt = 0
                    pkflg = True
                End If
            Catch ex As Exception
                ' The deletion errors are reported here. Uploads and syncs marks from the first
                ' pass are kept.
                MsgBox(ex.ToString)
                MessageBox.Show("Inventory Deletion Failed")
            End Try

            '##Delete Download End
        Catch ex As Exception
            ' Reached when reading the local tables or the upload pass fails. The delete pass is
            ' then skipped entirely.
            MsgBox(ex.ToString)
            MessageBox.Show("Inventory Export Failed")
        End Try


        ' Both connections are closed whether the passes succeeded or not, and errors while
        ' closing are ignored.
        Try
            curDB.Close()
        Catch ex As Exception

        End Try
        Try
            tmpCon.Close()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Builds an SQL literal for the delete statements. Numeric type codes are written as plain
    ''' text, for example 42 gives 42. Everything else is wrapped in single quotes with inner quotes
    ''' doubled, so A'B gives 'A''B'.
    ''' </summary>
    Private Shared Function SqlLiteral(value As Object) As String
        Select Case Convert.GetTypeCode(value)
            Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32,
                 TypeCode.Int64, TypeCode.UInt64, TypeCode.Single, TypeCode.Double, TypeCode.Decimal
                Return value & String.Empty
            ' Nothing has TypeCode.Empty and a database null has TypeCode.DBNull. Both reach this
            ' branch and become an empty quoted string, ''.
            Case Else
                Return "'" & Replace(value & String.Empty, "'", "''") & "'"
        End Select
    End Function

End Class
