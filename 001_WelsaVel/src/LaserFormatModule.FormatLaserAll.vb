' Builds a ready-to-print laser bill for one voucher. It reads the bill header (mdis) and the item
' lines (dis) from the database, unless the caller has already filled tables for them, then picks
' the print format and optionally fills outstanding and adjustment variables. It merges item lines
' by item or by group and adds extra print lines for wrapped names, remarks, merged batches and
' bag weights. The resulting line counts give the page count and the line-print total. The page
' handlers attached at the end read these values, along with many other shared fields set here.
' Because all this state is shared, a later call resets it, so each bill must be prepared and
' printed before the next call.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports WelsaVel.modBillFormatVariables
Imports WelsaVel.PrintSetup

Partial Module LaserFormatModule

    ''' <summary>
    ''' Returns the PrintDocument for one bill. sn picks the default-format row, myBill is the bill
    ''' or challan number bound to the queries, myvch is the voucher, prnCopyNo is the copy count,
    ''' and challan selects the challan column. formatN names an explicit format and grpCode limits
    ''' the items to one group. On an error or an undefined format, the returned document has no
    ''' page handlers added by this function.
    ''' </summary>
    Function format_LaserAll(ByVal sn As Integer, ByVal myBill As String, ByVal myvch As String, ByVal prnCopyNo As Integer, _
                             ByVal challan As Boolean, Optional ByVal formatN As String = "", Optional ByVal grpCode As String = "") As PrintDocument
        Dim printDocument As PrintDocument
        Dim i As Integer
        Dim strsql, vcn As String
        Dim linebreak As Integer
        Dim chkOutName As Boolean
        Dim dRow As DataRow
        ' Declared outside the Try so the Finally block can close it whichever path is taken.
        Dim daC As OleDbConnection = Nothing

        Try
            ' These are caller-supplied tables. When either one already has rows, it is used in
            ' place of the database, so they are only created here when absent and never cleared.
            If printDtBdis Is Nothing Then printDtBdis = New DataTable
            If printDtMdis Is Nothing Then printDtMdis = New DataTable
            ' Running totals and print positions are shared with the page handlers. Resetting them
            ' here keeps values from a previous bill out of this one.
            docType = grpCode
            OldRowNo = 0
            tpcsTot = 0 : tpcsTotRet = 0
            TotQty_Kgs = 0 : TotQty_Pcs = 0
            TOTQTY = 0 : TOTQTY1 = 0 : TOTQTY2 = 0 : TOTQTYFREE = 0 : OLDROW = 0
            TOTQTYret = 0 : TOTQTY1ret = 0 : TOTQTY2ret = 0 : TOTQTYFREERET = 0
            totalItemsInBill = 0
            rateaXqty = 0 : mrpXqty = 0 : mrpXqtyfree = 0

            ' The arguments are copied into shared fields that the header variables and page
            ' handlers read later.
            printCopiesNo = prnCopyNo
            myVoucher = Val(myvch)
            myVcn = myBill
            meAsChallan = challan
            chkMergePrintOnNextPage = False

            LastIndexNamePrinted = ""
            LastIndexNamePrintedForReturns = ""

            ' Holds extra print lines that sit under an item line: wrapped item names, remarks,
            ' merged batch text and bag weights. Every row starts with prnStatus NO.
            disDs_AP = New DataTable
            disDs_AP.Columns.Add("prn", GetType(String))
            disDs_AP.Columns.Add("prnType", GetType(String))
            'FOOTNOTE : MISC1 WILL CARRY PRN SNO, SNO WILL CARRY PRINT LINE NO
            disDs_AP.Columns.Add("Misc1", GetType(Double))
            disDs_AP.Columns.Add("sno", GetType(Double))
            disDs_AP.Columns.Add("prnStatus", GetType(String))

            ' A new document is created on each call, so the handlers added near the end are
            ' attached to it only once.
            laserPrintDocument = New PrintDocument()

            daC = New OleDbConnection
            daC.ConnectionString = connectionString
            daC.Open()

            Dim strSqlMdis As String = String.Empty
            Dim da As OleDbDataAdapter = New OleDbDataAdapter

            ' mdis is read only when the caller gave no header rows. The OleDb provider binds ?
            ' placeholders by position, so the parameter name is not used for matching, and myVcn
            ' fills the vcn or challan placeholder.
            If printDtMdis.Rows.Count = 0 Then
                If meAsChallan = False Then
                    strSqlMdis = "select * from mdis where voucher=" & Val(myvch) & " and vcn=?" & _
                                        " order by mdis.vcn "
                Else
                    strSqlMdis = "select * from mdis where voucher=" & Val(myvch) & " and challan=?" & _
                                        " order by mdis.vcn "
                End If
                da = New OleDbDataAdapter(strSqlMdis, daC)
                da.SelectCommand.Parameters.AddWithValue("@vcn", myVcn)
                mdisDs = New DataSet()
                da.Fill(mdisDs, "mdis")
            End If
            ' The first header row drives everything below. An empty result makes Rows(0) throw,
            ' and the outer Catch then shows its messages.
            Dim rowMdis As DataRow = If(printDtMdis.Rows.Count = 0, mdisDs.Tables("mdis").Rows(0), printDtMdis.Rows(0))
            tranType = rowMdis("type")
            ' For sales with no explicit format, the first SERIES entry whose parnam is a prefix
            ' of the bill number picks the format. For account Y the vcn is compared with SB
            ' entries; otherwise the challan is compared with SC entries. For example, parnam GST
            ' matches vcn GST/102, because Mid takes the first 3 characters.
            If Setting.FormatFromSeriesSALE = "Y" And tranType = "S" And formatN = "" Then
                For Each dr As DataRow In dtSupportAll.Select("sgcode='SERIES' AND parnam<>'' and gcode='" & IIf(rowMdis("account") = "Y", "SB", "SC") & "'")
                    If rowMdis("account") = "Y" Then
                        If Mid(rowMdis("vcn"), 1, Len(Trim(dr("parnam") & String.Empty))) <> Trim(dr("parnam") & String.Empty) Then Continue For
                        formatN = dr("form") & String.Empty
                        Exit For
                    Else
                        If Mid(rowMdis("challan"), 1, Len(Trim(dr("parnam") & String.Empty))) <> Trim(dr("parnam") & String.Empty) Then Continue For
                        formatN = dr("form") & String.Empty
                        Exit For
                    End If
                Next
            End If
            chkOutName = False
            ' An explicit format name other than DEFAULT selects that format's sno=1 row;
            ' otherwise the default-format row whose sno equals sn is used. Only the first row in
            ' sno order is read, and the format type comes from frmtype or misc2 to match.
            If formatN.Length > 0 And formatN <> "DEFAULT" Then
                strsql = "frmname='" & formatN.Trim & "' and sno=1 AND frmtype<>'DEFAULT'"
            Else
                strsql = "frmtype='DEFAULT' and sno = " & sn & ""
            End If

            Dim rowArr() As DataRow = dtMdoc.Select(strsql, "sno")
            For Each rowMdoc In rowArr
                chkOutName = True
                If formatN.Length > 0 And formatN <> "DEFAULT" Then
                    fType = rowMdoc("frmtype")
                Else
                    fType = rowMdoc("misc2")
                End If

                fName = rowMdoc("frmname")

                formatHead = rowMdoc("frmhead").ToString

                Exit For
            Next

            ' When no format row matched, everything below is skipped and the message at the end
            ' is shown. The caller then gets the bare document created above.
            If chkOutName = True Then

                FormatName = fName
                formatTyp = fType

                '-- check for print all setups
                'print setups
                load_fromat_Setups(Trim(formatTyp), Trim(FormatName))

                Dim sqlstr As String
                Dim x, y As Integer

                '----- VARIABLES DEFINE BELOW
                variAble = New Dictionary(Of String, String)

                '-- outstanding variables
                If Setting.OutstandingVaribale = "Y" Then
                    ' The party's ledger tax value, used below as a yearly percentage for
                    ' interest. If several ledger rows match, the last one wins; if none match, it
                    ' stays 0 and so does the interest.
                    Dim moveTax As Double = 0
                    Dim selLEDGER() As DataRow = dtLedger.Select("id='" & rowMdis("codep") & "' ")
                    For Each r As DataRow In selLEDGER
                        moveTax = r("tax")
                    Next
                    Dim dtPend As DataTable

                    ' The party's open pendings, read in due-date order.
                    Bquery = "select * from PENDINGS where ord=? order by duedate"
                    Bda = New OleDbDataAdapter(Bquery, daC)
                    Bda.SelectCommand.Parameters.AddWithValue("@ord", rowMdis("codep") & String.Empty)
                    dtPend = New DataTable
                    Bda.Fill(dtPend)

                    ' Sums the type A adjustments for each adjusted voucher, so every pending can
                    ' take off what has already been settled against it.
                    Dim cmd As New OleDbCommand
                    cmd.Connection = daC
                    cmd.CommandText = "select SUM(final)as final,adjvoucher from pend where ord=? and [type]='A' group by adjvoucher"
                    cmd.Parameters.AddWithValue("@ord", rowMdis("codep") & String.Empty)
                    Dim daP As New OleDbDataAdapter(cmd)
                    Dim dtA As New DataTable
                    daP.Fill(dtA)

                    ' Balance rule: for a negative final, balance = final + itemope + adjusted;
                    ' for a positive final, the adjusted amount always reduces it. For example,
                    ' final 1000 with itemope 200 gives 500 whether adjusted is 300 or -300. Final
                    ' -1000 with itemope 0 and adjusted 300 gives -700.
                    For Each r As DataRow In dtPend.Rows
                        Dim adjAmo As Double = 0

                        ' A pending with no adjustment rows keeps adjAmo at 0, so its balance
                        ' depends only on final and itemope.
                        Dim dtL() As DataRow = dtA.Select("adjvoucher=" & r("voucher"))
                        For Each drA As DataRow In dtL
                            adjAmo += drA("final")
                        Next

                        If r("final") < 0 Then
                            If adjAmo < 0 Then
                                r("balance") = Math.Round(r("final") + r("itemope") + adjAmo, 2)
                            Else
                                r("balance") = Math.Round(r("final") + r("itemope") + adjAmo, 2)
                            End If
                        Else
                            If adjAmo < 0 Then
                                r("balance") = Math.Round(r("final") - r("itemope") + adjAmo, 2)
                            Else
                                r("balance") = Math.Round(r("final") - r("itemope") - adjAmo, 2)
                            End If
                        End If

                    Next

                    ' Drops pendings with a zero balance so they take no outstanding slot.
                    ' Stepping rcount back re-checks the row that moved into the removed position.
                    ' Any error ends the loop without a message, keeping the removals made so far.
                    Try
                        For rcount As Integer = 0 To dtPend.Rows.Count - 1
                            If dtPend.Rows(rcount)("balance") = 0 Then
                                dtPend.Rows.RemoveAt(rcount)
                                rcount -= 1
                            End If
                        Next
                    Catch ex As Exception
                    End Try

                    ' Each remaining pending, ordered by due date and then vcn, fills one numbered
                    ' set of BH_OUT..._n keys. Received is the absolute final less the balance,
                    ' and overdue days run from the due date to today. Interest is the per-day
                    ' amount rounded to 2 places, times the days. For example, balance 10000 at 18
                    ' gives 4.93 a day, so 10 days give 49.3.
                    Dim OutSno As Integer = 0
                    For Each drE As DataRow In dtPend.Select("", "duedate,vcn")
                        OutSno += 1
                        variAble.Add("BH_OUTSNO_" & OutSno, OutSno)
                        variAble.Add("BH_OUTDATE_" & OutSno, drE("dDate") & String.Empty)
                        variAble.Add("BH_OUTENTRYNO_" & OutSno, drE("vcn") & String.Empty)
                        ' Amount and received are written without sign, while the balance keeps
                        ' the sign worked out above.
                        variAble.Add("BH_OUTAMOUNT_" & OutSno, Math.Abs(drE("final")))
                        variAble.Add("BH_OUTRECEIVE_" & OutSno, Math.Abs(drE("final")) - drE("balance"))
                        variAble.Add("BH_OUTBALANCE_" & OutSno, drE("balance"))
                        variAble.Add("BH_OUTDUEDATE_" & OutSno, drE("duedate"))
                        variAble.Add("BH_OUTOVERDAYS_" & OutSno, DateDiff(DateInterval.Day, drE("duedate"), Today.Date))
                        variAble.Add("BH_OUTINTEREST_" & OutSno, Math.Round(((drE("balance") * moveTax) / 100) / 365, 2) * DateDiff(DateInterval.Day, drE("duedate"), Today.Date))

                    Next

                    ' Slots 1 to 15 always exist and are blank past the last pending, so a format
                    ' that names slot 15 still finds its key. More than 15 pendings simply add
                    ' higher slots.
                    If OutSno < 15 Then
                        For restSno As Integer = OutSno + 1 To 15
                            variAble.Add("BH_OUTSNO_" & restSno, restSno)
                            variAble.Add("BH_OUTDATE_" & restSno, String.Empty)
                            variAble.Add("BH_OUTENTRYNO_" & restSno, String.Empty)
                            variAble.Add("BH_OUTAMOUNT_" & restSno, String.Empty)
                            variAble.Add("BH_OUTRECEIVE_" & restSno, String.Empty)
                            variAble.Add("BH_OUTBALANCE_" & restSno, String.Empty)
                            variAble.Add("BH_OUTDUEDATE_" & restSno, String.Empty)
                            variAble.Add("BH_OUTOVERDAYS_" & restSno, String.Empty)
                            variAble.Add("BH_OUTINTEREST_" & restSno, String.Empty)
                        Next
                    End If
                    '------------- PENDING ADJUSTED OF THIS ENTRY
                    Bquery = "select * from PEND where voucher=" & myVoucher & " "
                    ' This voucher's pend rows fill 15 adjustment slots. Reading past the last row
                    ' throws, and the Catch writes a blank slot instead, so all 15 key sets exist.
                    Bda = New OleDbDataAdapter(Bquery, daC)
                    dtPend = New DataTable
                    Bda.Fill(dtPend)
                    For ADJSNO As Integer = 1 To 15
                        '15 rows
                        Try
                            ' Row index ADJSNO - 1 maps slot 1 to the first pend row. Received is
                            ' shown without sign.
                            With dtPend.Rows(ADJSNO - 1)
                                variAble.Add("BH_ADJSNO_" & ADJSNO, ADJSNO)
                                variAble.Add("BH_ADJDATE_" & ADJSNO, .Item("dDate") & String.Empty)
                                variAble.Add("BH_ADJENTRYNO_" & ADJSNO, .Item("vcn") & String.Empty)
                                variAble.Add("BH_ADJRECEIVE_" & ADJSNO, Math.Abs(.Item("final")))

                            End With

                        Catch ex As Exception
                            variAble.Add("BH_ADJSNO_" & ADJSNO, ADJSNO)
                            variAble.Add("BH_ADJDATE_" & ADJSNO, String.Empty)
                            variAble.Add("BH_ADJENTRYNO_" & ADJSNO, String.Empty)
                            variAble.Add("BH_ADJRECEIVE_" & ADJSNO, String.Empty)
                        End Try

                    Next
                    '-------------------------------------------------

                End If

                'IS ENTRY CANCELED
                If rowMdis("canc") = "Y" Then
                    ' Text shown on cancelled entries. It is empty otherwise, so a format field
                    ' that uses it prints nothing.
                    isCancel = "** CANCEL **"
                Else
                    isCancel = String.Empty
                End If

                ' The column that item lines are matched on. A challan print of an entry with
                ' account C uses the challan number; every other case uses vcn.
                vcn = String.Empty
                If challan = True Then
                    If rowMdis("account") = "C" Then
                        vcn = "challan"
                    Else
                        vcn = "vcn"
                    End If
                Else
                    vcn = "vcn"
                End If

                ' Database path: item lines join dis with items and the support table. The index
                ' name (sname) comes from the GROUP entry for gcode, or, for index C, the CATEG
                ' entry for gcode2. Lines marked DELETE are left out.
                If printDtBdis.Rows.Count = 0 Then
                    If ftp_IndexOn = "G" Then
                        Bquery = "select d.*,(d.sfrate*d.qty) as sfrateqty,i.billname,i.name,i.unit,i.unit2,i.rackno," & _
                                    "i.secondName,i.sec1,i.sec2,i.sec3,i.sec4,i.sec5,i.sec6,i.sec7,i.sec8,i.gcode,s.sname" & _
                                    " from dis as d,supportall as s,items as i" & _
                                    " where d.voucher in (" & myvch.ToString & ") " & _
                                    " and d." & vcn & "=? and d.mfritem<>'DELETE' and i.code=d.code and s.code=i.gcode and s.sgcode='GROUP' "
                    ElseIf ftp_IndexOn = "C" Then
                        Bquery = "select d.*,(d.sfrate*d.qty) as sfrateqty,i.billname,i.name,i.unit,i.unit2,i.rackno," & _
                                    "i.secondName,i.sec1,i.sec2,i.sec3,i.sec4,i.sec5,i.sec6,i.sec7,i.sec8,i.gcode,s.sname" & _
                                    " from dis as d,supportall as s,items as i" & _
                                    " where d.voucher in (" & myvch.ToString & ") " & _
                                    " and d." & vcn & "=? and d.mfritem<>'DELETE' and i.code=d.code and s.code=i.gcode2 and s.sgcode='CATEG' "
                    Else
                        Bquery = "select d.*,(d.sfrate*d.qty) as sfrateqty,i.billname,i.name,i.unit,i.unit2,i.rackno," & _
                                "i.secondName,i.sec1,i.sec2,i.sec3,i.sec4,i.sec5,i.sec6,i.sec7,i.sec8,i.gcode,s.sname" & _
                                " from dis as d,supportall as s,items as i" & _
                                " where d.voucher in (" & myvch.ToString & ") " & _
                                " and d." & vcn & "=? and d.mfritem<>'DELETE' and i.code=d.code and s.code=i.gcode and s.sgcode='GROUP' "
                    End If
                    Bquery += " and d.mfritem<>'DELETE' "
                    '---- PRINT DEBIT NOTE LEDGER ENTRY IN SALES RET FORMAT FROM DIS TABLE
                    If rowMdis("type") = "L" And rowMdis("codep") = "165" Then
                        Bquery += " and d.flg='L' "
                    End If

                    ' Type M entries leave out lines whose flag is 5.
                    If rowMdis("type") = "M" Then
                        Bquery += " and d.flag<>'5' "
                    End If


                    '-------------------------------- grp code  work
                    If grpCode.Length > 0 Then
                        ' Group filter: keeps lines whose support row has box_b equal to the
                        ' numeric value of grpCode, whatever the index setting.
                        Bquery = Bquery & " and s.box_b=" & Val(grpCode) & " "
                    End If

                    ' The sort order follows the index setting, so lines sharing one index value
                    ' print together. The keys are: group or category name, bill name, name,
                    ' units, rack, tax, challan, or flg; the default is misc1 then flg.
                    If ftp_IndexOn = "G" Or ftp_IndexOn = "C" Then
                        'CASE: FILLER
                        Bquery += "  order by s.sname"
                    ElseIf ftp_IndexOn = "I" Then
                        'CASE: FILLER
                        Bquery += "  order by i.billname"
                    ElseIf ftp_IndexOn = "D" Then
                        'CASE: FILLER
                        Bquery += "  order by i.name"
                    ElseIf ftp_IndexOn = "U" Then
                        'CASE: FILLER
                        Bquery += "  order by i.unit2,i.unit"
                    ElseIf ftp_IndexOn = "R" Then
                        'CASE: FILLER
                        Bquery += "  order by i.rackno"
                    ElseIf ftp_IndexOn = "T" Then
                        'CASE: FILLER
                        Bquery += "  order by d.tax,d.ssta"
                    ElseIf ftp_IndexOn = "H" Then
                        Bquery += "  order by d.challan,d.misc1"
                    ElseIf ftp_IndexOn = "S" Then
                        Bquery += "  order by d.flg,d.misc1"
                    Else
                        Bquery += "  order by d.misc1,d.flg"
                        'CASE: FILLER
                    End If
                    Bda = New OleDbDataAdapter(Bquery, daC)
                    ' The single positional parameter, bound to the vcn or challan placeholder
                    ' chosen above.
                    Bda.SelectCommand.Parameters.AddWithValue("@bill", myBill)
                    Bds = New DataSet()
                    Bda.Fill(Bds, "dis")

                Else

                    ' These caller rows did not come through the join, so sname and box_b are
                    ' filled from the support table by gcode (GROUP) or gcode2 (CATEG). Adding
                    ' box_b throws if the column already exists, and the empty Catch ignores that.
                    If ftp_IndexOn = "G" Then
                        Try
                            printDtBdis.Columns.Add("box_b")
                        Catch ex As Exception

                        End Try

                        For Each drP As DataRow In printDtBdis.Rows
                            For Each dr As DataRow In dtSupportAll.Select("sgcode='GROUP' and code='" & drP("gcode") & "'")
                                drP("sname") = dr("parnam")
                                drP("box_b") = dr("box_b")
                            Next
                        Next

                    ElseIf ftp_IndexOn = "C" Then
                        Try
                            printDtBdis.Columns.Add("box_b")
                        Catch ex As Exception

                        End Try

                        For Each drP As DataRow In printDtBdis.Rows
                            For Each dr As DataRow In dtSupportAll.Select("sgcode='CATEG' and code='" & drP("gcode2") & "'")
                                drP("sname") = dr("parnam")
                                drP("box_b") = dr("box_b")
                            Next
                        Next


                    End If

                    ' This in-memory filter mirrors the database one. grpCode is compared with
                    ' box_b for index G and with sname for index C, and has no effect for the
                    ' other index types.
                    Bquery = "mfritem<>'DELETE' "

                    '---- PRINT DEBIT NOTE LEDGER ENTRY IN SALES RET FORMAT FROM DIS TABLE
                    If rowMdis("type") = "L" And rowMdis("codep") = "165" Then
                        Bquery += " and flg='L' "
                    End If

                    If rowMdis("type") = "M" Then
                        Bquery += " and flag<>'5' "
                    End If

                    '-------------------------------- grp code  work
                    If grpCode.Length > 0 And ftp_IndexOn = "G" Then
                        Bquery = Bquery & " and box_b=" & grpCode & " "
                    End If
                    If grpCode.Length > 0 And ftp_IndexOn = "C" Then
                        Bquery = Bquery & " and sname='" & grpCode & "' "
                    End If

                    ' Sort keys on the in-memory path all start with flg, so lines of each flg
                    ' kind stay together before the index order applies.
                    sqlstr = String.Empty
                    If ftp_IndexOn = "G" Or ftp_IndexOn = "C" Then
                        'CASE: FILLER
                        sqlstr = " flg,sname,misc1"
                    ElseIf ftp_IndexOn = "I" Then
                        'CASE: FILLER
                        sqlstr = "flg,billname"
                    ElseIf ftp_IndexOn = "D" Then
                        'CASE: FILLER
                        sqlstr = "flg,name"
                    ElseIf ftp_IndexOn = "U" Then
                        'CASE: FILLER
                        sqlstr = "flg,unit2,unit"
                    ElseIf ftp_IndexOn = "R" Then
                        'CASE: FILLER
                        sqlstr = "flg,rackno"
                    ElseIf ftp_IndexOn = "T" Then
                        'CASE: FILLER
                        sqlstr = "flg,tax,ssta"
                    ElseIf ftp_IndexOn = "H" Then
                        sqlstr = "flg,challan,misc1"
                    ElseIf ftp_IndexOn = "S" Then
                        sqlstr = "  flg,misc1"
                    Else
                        sqlstr = " flg,misc1"
                        'CASE: FILLER
                    End If

                    '----------------------------------------- remove the 3 $ items
                    Bds = New DataSet
                    ' dtC and Dt3DollarItems share the caller table's columns, so ImportRow copies
                    ' every field.
                    Dim dtC As New DataTable
                    dtC = printDtBdis.Clone
                    Dt3DollarItems = New DataTable
                    Dt3DollarItems = printDtBdis.Clone
                    Bds.Tables.Add(dtC)
                    Bds.Tables(0).TableName = "dis"

                    For Each dRow In printDtBdis.Select(Bquery, sqlstr)

                        ' With ftp_DontPrint3DollarItemsAsNormal set to Y, lines whose billname
                        ' starts with $$$ go to Dt3DollarItems and the rest go to dis. When it is
                        ' unset or N, every line goes to dis. Any other value copies no line.
                        If ftp_DontPrint3DollarItemsAsNormal = "Y" AndAlso Mid(dRow("billname"), 1, 3) <> "$$$" Then
                            Bds.Tables("dis").ImportRow(dRow)
                        ElseIf ftp_DontPrint3DollarItemsAsNormal = "Y" AndAlso Mid(dRow("billname"), 1, 3) = "$$$" Then
                            Dt3DollarItems.ImportRow(dRow)
                        ElseIf ftp_DontPrint3DollarItemsAsNormal Is Nothing OrElse ftp_DontPrint3DollarItemsAsNormal = "N" Then
                            Bds.Tables("dis").ImportRow(dRow)
                        End If
                    Next

                    '------------------------------------------------ remove the 3 $ items
                End If

                ' ITEM merging collapses lines that match on code, rate, discounts, tax, pack, flg
                ' and flag into one line in disDs. xxxTemp marks rows already used, and the
                ' batch_merge columns collect the text of each merged part.
                If ftp_MergeOn = "ITEM" Then
                    Bds.Tables("dis").Columns.Add("xxxTemp", GetType(String))
                    Bds.Tables("dis").Columns.Add("batch_merge", GetType(String))
                    Bds.Tables("dis").Columns.Add("batch_merge2", GetType(String))
                    Bds.Tables("dis").Columns.Add("batch_mergeQ", GetType(String))
                    disDs = New DataTable
                    disDs = Bds.Tables("dis").Clone

                    ' The sort key for walking the rows. Optical companies also sort by billname
                    ' and lens values, so neighbouring powers are visited in order. FromTo without
                    ' shoe working drops misc1 from the key.
                    Dim se As String = "misc1"
                    If InStr(CompanyModule.comptype, "OPTICAL") > 0 And ftp_MergeOnBases = "ALL" Then
                        se += ",billname,axis,sph,cyl"
                    ElseIf InStr(CompanyModule.comptype, "OPTICAL") > 0 And ftp_MergeOnBases = "FromTo" And Setting.ShoeDistributorsWorking = "Y" Then
                        se += ",billname,cyl,sph"
                    ElseIf InStr(CompanyModule.comptype, "OPTICAL") > 0 And ftp_MergeOnBases = "FromTo" Then
                        se = "billname,cyl,sph"
                    End If

                    Dim bit As DataRow
                    Dim checks As Boolean = False
                    Dim iso As Integer

                    ' The array is taken once, before any row is marked, so a row already absorbed
                    ' into an earlier merged line still comes up here. The check after the inner
                    ' loop keeps such a row from being added a second time.
                    For Each bit In Bds.Tables("dis").Select("xxxTemp IS NULL", se)
                        checks = False

                        iso = 1
                        '--- OPTICAL MERGING CHECKING
                        Dim srtChk As String = "xxxTemp IS NULL  and code=" & bit("code") & " and rate=" & bit("rate") & " and disc1=" & bit("disc1") & _
                                                " and disc2=" & bit("disc2") & " and vdisT1='" & bit("vdisT1") & "' and svdis=" & bit("svdis") & " and vdisT2='" & bit("vdisT2") & _
                                                "' and svdis1=" & bit("svdis1") & " and ssta=" & bit("ssta") & " and tax='" & _
                                                bit("tax") & "' and pack=" & bit("pack") & " and flg='" & bit("flg") & "' and flag='" & bit("flag") & "' "
                        ' Optical with shoe working also requires equal sph and axis, so only cyl
                        ' varies within one merged line.
                        If InStr(CompanyModule.comptype, "OPTICAL") > 0 AndAlso Setting.ShoeDistributorsWorking = "Y" Then
                            srtChk += " and sph='" & bit("sph") & "' and axis='" & bit("axis") & "'"
                        End If
                        '-- merging optical spectacles 
                        If InStr(CompanyModule.comptype, "OPTICAL") > 0 _
                            And bit("secondName") & String.Empty = "SINGLE VISION GLASS" Then
                            ' Single-vision glass merges lenses whose powers fall in the same band
                            ' of four 0.25 steps. The base is the whole part of the value, moved
                            ' one step toward zero when the value is whole, so a whole value ends
                            ' its band. For example, -1.00 gives base 0 and band -0.25..-1.00;
                            ' -1.50 gives base -1 and band -1.25..-2.00; +2.00 gives base 1 and
                            ' band +1.25..+2.00.
                            Dim baseSph As Integer = CInt(Fix(Val(bit("sph"))))
                            If Val(bit("sph")) Mod 1 = 0 Then
                                If Val(bit("sph")) < 0 Then
                                    baseSph += 1
                                Else
                                    baseSph -= 1
                                End If
                            End If

                            Dim baseCyl As Integer = CInt(Fix(Val(bit("cyl"))))
                            If Val(bit("cyl")) Mod 1 = 0 Then
                                If Val(bit("cyl")) < 0 Then
                                    baseCyl += 1
                                Else
                                    baseCyl -= 1
                                End If
                            End If

                            ' When sph is zero, the filter pins sph to +0.00 and lists the four
                            ' cyl values of the band as OR terms; a zero cyl does the reverse.
                            ' Values are written as signed text, with +0.00 for zero and a leading
                            ' plus on positive steps.
                            If Val(bit("sph")) = 0 Then
                                ''----- 0 sph
                                srtChk += " and sph='+0.00' and ("
                                If Val(bit("cyl")) < 0 Then
                                    For cyl As Double = baseCyl - 0.25 To baseCyl - 1 Step -0.25
                                        srtChk += " cyl='" & IIf(cyl = 0, Format(Val(cyl), "+0.00"), Format(Val(cyl), "0.00")) & "' or"
                                    Next

                                ElseIf Val(bit("cyl")) > 0 Then
                                    For cyl As Double = baseCyl + 0.25 To baseCyl + 1 Step 0.25
                                        srtChk += " cyl='" & Format(Val(cyl), "+0.00") & "' or"
                                    Next
                                ElseIf Val(bit("cyl")) = 0 Then
                                    srtChk += " cyl='+0.00' or"
                                End If

                                ' Cuts the trailing or before closing the bracket. For example,
                                ' sph 0 with cyl -0.75 gives sph='+0.00' and ( cyl='-0.25' or
                                ' cyl='-0.50' or cyl='-0.75' or cyl='-1.00' ).
                                srtChk = Mid(srtChk, 1, Len(srtChk) - 2) & ") "

                            ElseIf Val(bit("cyl")) = 0 Then
                                srtChk += " and cyl='+0.00' and ("
                                If Val(bit("sph")) < 0 Then
                                    For sph As Double = baseSph - 0.25 To baseSph - 1 Step -0.25
                                        srtChk += " sph='" & IIf(sph = 0, Format(Val(sph), "+0.00"), Format(Val(sph), "0.00")) & "' or"
                                    Next
                                ElseIf Val(bit("sph")) > 0 Then
                                    For sph As Double = baseSph + 0.25 To baseSph + 1 Step 0.25
                                        srtChk += " sph='" & Format(Val(sph), "+0.00") & "' or"
                                    Next
                                ElseIf Val(bit("sph")) = 0 Then
                                    srtChk += " sph='+0.00' or"
                                End If

                                srtChk = Mid(srtChk, 1, Len(srtChk) - 2) & ") "
                            Else
                                ' When both powers are non-zero, there is one OR group for the sph
                                ' band and one for the cyl band, and a row must satisfy both.
                                srtChk += " and ("

                                If Val(bit("sph")) < 0 Then
                                    For sph As Double = baseSph - 0.25 To baseSph - 1 Step -0.25
                                        srtChk += " sph='" & IIf(sph = 0, Format(Val(sph), "+0.00"), Format(Val(sph), "0.00")) & "' or"
                                    Next
                                ElseIf Val(bit("sph")) > 0 Then
                                    For sph As Double = baseSph + 0.25 To baseSph + 1 Step 0.25
                                        srtChk += " sph='" & Format(Val(sph), "+0.00") & "' or"
                                    Next
                                End If


                                srtChk = Mid(srtChk, 1, Len(srtChk) - 2) & ") "

                                srtChk += " and ("
                                If Val(bit("cyl")) < 0 Then
                                    For cyl As Double = baseCyl - 0.25 To baseCyl - 1 Step -0.25
                                        srtChk += " cyl='" & IIf(cyl = 0, Format(Val(cyl), "+0.00"), Format(Val(cyl), "0.00")) & "' or"
                                    Next

                                ElseIf Val(bit("cyl")) > 0 Then
                                    For cyl As Double = baseCyl + 0.25 To baseCyl + 1 Step 0.25
                                        srtChk += " cyl='" & Format(Val(cyl), "+0.00") & "' or"
                                    Next
                                End If

                                srtChk = Mid(srtChk, 1, Len(srtChk) - 2) & ") "
                            End If

                        End If
                        ' The result includes the current row whenever it meets its own filter. If
                        ' no row matches, the current row is added alone after the loop.
                        Dim sr() As DataRow = Bds.Tables("dis").Select(srtChk, se)
                        For Each r As DataRow In sr
                            'FOOTNOTE : ALL 0.25 DIFF PROD MERGED, FROM TO SPH CYL SAME TO MERGED
                            Dim checkLoop As Boolean = False
                            ' The first matching row becomes the merged line in disDs and starts
                            ' its batch text. Every later row adds into that last disDs row.
                            If checks = False Then
                                disDs.ImportRow(r)
                                checkLoop = True
                                r("xxxTemp") = "yes"
                                dRow = disDs.Rows(disDs.Rows.Count - 1)
                                ' ALL and With QTY collect one entry per part, where qty includes
                                ' free. Optical shoes use cyl=qty and other optical items use
                                ' sph/cyl=qty. For others, the batch goes into batch_merge and
                                ' batch=qty into batch_mergeQ. For example, batches A12 (5 plus 1
                                ' free) and B07 (3) give A12;B07; and A12=6;B07=3;.
                                If ftp_MergeOnBases = "ALL" Or ftp_MergeOnBases = "With QTY" Then
                                    '-------- FOR OPTICAL SHOES AND OTHERS SHOES
                                    If InStr(CompanyModule.comptype, "OPTICAL") > 0 And Setting.ShoeDistributorsWorking = "Y" Then
                                        dRow("batch_merge") = dRow("batch_merge") & String.Empty & dRow("cyl") & "=" & Val(dRow("qty")) + Val(dRow("free")) & ";"
                                    ElseIf InStr(CompanyModule.comptype, "OPTICAL") > 0 Then
                                        dRow("batch_merge") = dRow("batch_merge") & String.Empty & dRow("sph") & "/" & dRow("cyl") & "=" & Val(dRow("qty")) + Val(dRow("free")) & ";"
                                    Else
                                        dRow("batch_merge") = dRow("batch_merge") & String.Empty & dRow("batch") & ";"
                                        dRow("batch_mergeQ") = dRow("batch_mergeQ") & String.Empty & dRow("batch") & "=" & Val(dRow("qty")) + Val(dRow("free")) & ";"
                                    End If

                                ElseIf ftp_MergeOnBases = "FromTo" Then
                                    If InStr(CompanyModule.comptype, "OPTICAL") > 0 AndAlso Setting.ShoeDistributorsWorking = "Y" Then
                                        If iso = 1 Then
                                            dRow("batch_merge") = String.Empty & dRow("cyl")
                                        Else
                                            dRow("batch_merge2") = String.Empty & dRow("cyl")
                                        End If
                                    ElseIf InStr(CompanyModule.comptype, "OPTICAL") > 0 Then
                                        If iso = 1 Then
                                            dRow("batch_merge") = String.Empty & dRow("sph") & "/" & dRow("cyl")
                                        Else
                                            dRow("batch_merge2") = String.Empty & dRow("sph") & "/" & dRow("cyl")
                                        End If
                                    Else
                                        If iso = 1 Then
                                            dRow("batch_merge") = String.Empty & dRow("batch") & ";"
                                        Else
                                            dRow("batch_merge2") = String.Empty & dRow("batch") & ";"
                                        End If
                                    End If
                                End If
                                ' After the first row iso is 2, so every later row writes to
                                ' batch_merge2.
                                iso += 1
                            End If
                            checks = True
                            If checkLoop = True Then Continue For
                            ' Adds each further row's quantities, tax amounts, discounts and
                            ' amounts into the merged line, and joins its remarks to the merged
                            ' line's with a single space.
                            dRow = disDs.Rows(disDs.Rows.Count - 1)
                            dRow("qty") = Val(dRow("qty")) + Val(r("qty"))
                            dRow("free") = Val(dRow("free")) + Val(r("free"))
                            dRow("rate_qty") = Val(dRow("rate_qty")) + Val(r("rate_qty"))
                            dRow("sfrateqty") = Val(dRow("sfrateqty")) + Val(r("sfrateqty"))
                            'FOOTNOTE : SUM ALL PRODUCT TAX AMOUNTS
                            dRow("sstaamo") = Val(dRow("sstaamo")) + Val(r("sstaamo"))
                            dRow("sgstt") = Val(dRow("sgstt") & String.Empty) + Val(r("sgstt") & String.Empty)
                            dRow("cgstt") = Val(dRow("cgstt") & String.Empty) + Val(r("cgstt") & String.Empty)
                            dRow("igstt") = Val(dRow("igstt") & String.Empty) + Val(r("igstt") & String.Empty)
                            dRow("discamo1") = Val(dRow("discamo1")) + Val(r("discamo1"))
                            dRow("discamo2") = Val(dRow("discamo2")) + Val(r("discamo2"))
                            dRow("svdis") = Val(dRow("svdis")) + Val(r("svdis"))
                            dRow("svdis1") = Val(dRow("svdis1")) + Val(r("svdis1"))
                            dRow("vdisamo") = Val(dRow("vdisamo")) + Val(r("vdisamo"))
                            dRow("ammmount") = Val(dRow("ammmount")) + Val(r("ammmount"))
                            dRow("amount") = Val(dRow("amount")) + Val(r("amount"))
                            dRow("rem1") = Trim(dRow("rem1")) + " " + Trim(r("rem1"))
                            dRow("rem2") = Trim(dRow("rem2")) + " " + Trim(r("rem2"))
                            dRow("rem3") = Trim(dRow("rem3")) + " " + Trim(r("rem3"))
                            dRow("rem4") = Trim(dRow("rem4")) + " " + Trim(r("rem4"))
                            If ftp_MergeOnBases = "ALL" Or ftp_MergeOnBases = "With QTY" Then
                                '-------- FOR OPTICAL SHOES AND OTHERS SHOES
                                If InStr(CompanyModule.comptype, "OPTICAL") > 0 AndAlso Setting.ShoeDistributorsWorking = "Y" Then
                                    dRow("batch_merge") = dRow("batch_merge") & String.Empty & r("cyl") & "=" & Val(r("qty")) + Val(r("free")) & ";"
                                ElseIf InStr(CompanyModule.comptype, "OPTICAL") > 0 Then
                                    dRow("batch_merge") = dRow("batch_merge") & String.Empty & r("sph") & "/" & r("cyl") & "=" & Val(r("qty")) + Val(r("free")) & ";"
                                Else
                                    dRow("batch_merge") = dRow("batch_merge") & String.Empty & r("batch") & ";"
                                    dRow("batch_mergeQ") = dRow("batch_mergeQ") & String.Empty & r("batch") & "=" & Val(r("qty")) + Val(r("free")) & ";"
                                End If

                            ElseIf ftp_MergeOnBases = "FromTo" Then
                                If InStr(CompanyModule.comptype, "OPTICAL") > 0 AndAlso Setting.ShoeDistributorsWorking = "Y" Then
                                    If iso = 1 Then
                                        dRow("batch_merge") = String.Empty & r("cyl")
                                    Else
                                        dRow("batch_merge2") = String.Empty & r("cyl")
                                    End If
                                ElseIf InStr(CompanyModule.comptype, "OPTICAL") > 0 Then
                                    If iso = 1 Then
                                        dRow("batch_merge") = String.Empty & r("sph") & "/" & r("cyl")
                                    Else
                                        dRow("batch_merge2") = String.Empty & r("sph") & "/" & r("cyl")
                                    End If
                                Else
                                    If iso = 1 Then
                                        dRow("batch_merge") = String.Empty & r("batch") & ";"
                                    Else
                                        dRow("batch_merge2") = String.Empty & r("batch") & ";"
                                    End If
                                End If
                            End If
                            ' Marks the absorbed row so later filters leave it out.
                            r("xxxTemp") = "yes"
                            iso += 1
                        Next
                        ' A row that matched no filter is copied alone with its own batch text.
                        ' This path has no shoe-specific form, so optical rows always get sph/cyl
                        ' text here.
                        If checks = False And bit("xxxTemp") & String.Empty <> "yes" Then
                            disDs.ImportRow(bit)
                            dRow = disDs.Rows(disDs.Rows.Count - 1)
                            If ftp_MergeOnBases = "ALL" Or ftp_MergeOnBases = "With QTY" Then
                                '-------- FOR OPTICAL SHOES AND OTHERS SHOES
                                If InStr(CompanyModule.comptype, "OPTICAL") > 0 Then
                                    dRow("batch_merge") = dRow("batch_merge") & String.Empty & dRow("sph") & "/" & dRow("cyl") & "=" & Val(dRow("qty")) + Val(dRow("free")) & ";"
                                Else
                                    dRow("batch_merge") = dRow("batch_merge") & String.Empty & dRow("batch") & ";"
                                    dRow("batch_mergeQ") = dRow("batch_mergeQ") & String.Empty & dRow("batch") & "=" & Val(dRow("qty")) + Val(dRow("free")) & ";"
                                End If

                            ElseIf ftp_MergeOnBases = "FromTo" Then
                                If InStr(CompanyModule.comptype, "OPTICAL") > 0 Then
                                    If iso = 1 Then
                                        dRow("batch_merge") = String.Empty & dRow("sph") & "/" & dRow("cyl")
                                    Else
                                        dRow("batch_merge2") = String.Empty & dRow("sph") & "/" & dRow("cyl")
                                    End If
                                Else
                                    If iso = 1 Then
                                        dRow("batch_merge") = String.Empty & dRow("batch") & ";"
                                    Else
                                        dRow("batch_merge2") = String.Empty & dRow("batch") & ";"
                                    End If
                                End If
                            End If
                            bit("xxxTemp") = "yes"
                        End If
                    Next
                ElseIf ftp_MergeOn = "GROUP" Then
                    ' GROUP merging works like ITEM merging, but it keys on gcode instead of code
                    ' and fills no batch text. A merged line therefore sums every item of one
                    ' group that has equal rate, discounts, tax, pack and flags.
                    Bds.Tables("dis").Columns.Add("xxxTemp", GetType(String))
                    Bds.Tables("dis").Columns.Add("batch_merge", GetType(String))
                    Bds.Tables("dis").Columns.Add("batch_merge2", GetType(String))
                    Bds.Tables("dis").Columns.Add("batch_mergeQ", GetType(String))
                    disDs = New DataTable
                    disDs = Bds.Tables("dis").Clone
                    Dim se As String = "misc1"
                    Dim bit As DataRow
                    Dim checks As Boolean = False
                    Dim iso As Integer

                    ' Rows are taken in misc1 order, and each not-yet-used row leads its own
                    ' group.
                    For Each bit In Bds.Tables("dis").Select("xxxTemp IS NULL", se)
                        checks = False
                        iso = 1
                        '--- OPTICAL MERGING CHECKING
                        Dim srtChk As String = "xxxTemp IS NULL  and gcode=" & bit("gcode") & " and rate=" & bit("rate") & " and disc1=" & bit("disc1") & _
                                                " and disc2=" & bit("disc2") & " and vdisT1='" & bit("vdisT1") & "' and svdis=" & bit("svdis") & " and vdisT2='" & bit("vdisT2") & _
                                                "' and svdis1=" & bit("svdis1") & " and ssta=" & bit("ssta") & " and tax='" & _
                                                bit("tax") & "' and pack=" & bit("pack") & " and flg='" & bit("flg") & "' and flag='" & bit("flag") & "' "
                        Dim sr() As DataRow = Bds.Tables("dis").Select(srtChk, se)
                        For Each r As DataRow In sr
                            Dim checkLoop As Boolean = False
                            If checks = False Then
                                disDs.ImportRow(r)
                                checkLoop = True
                                r("xxxTemp") = "yes"
                                dRow = disDs.Rows(disDs.Rows.Count - 1)
                                iso += 1
                            End If
                            checks = True
                            If checkLoop = True Then Continue For
                            dRow = disDs.Rows(disDs.Rows.Count - 1)
                            dRow("qty") = Val(dRow("qty")) + Val(r("qty"))
                            dRow("free") = Val(dRow("free")) + Val(r("free"))
                            dRow("rate_qty") = Val(dRow("rate_qty")) + Val(r("rate_qty"))
                            dRow("sfrateqty") = Val(dRow("sfrateqty")) + Val(r("sfrateqty"))
                            dRow("sstaamo") = Val(dRow("sstaamo")) + Val(r("sstaamo"))
                            dRow("sgstt") = Val(dRow("sgstt") & String.Empty) + Val(r("sgstt") & String.Empty)
                            dRow("cgstt") = Val(dRow("cgstt") & String.Empty) + Val(r("cgstt") & String.Empty)
                            dRow("igstt") = Val(dRow("igstt") & String.Empty) + Val(r("igstt") & String.Empty)
                            dRow("discamo1") = Val(dRow("discamo1")) + Val(r("discamo1"))
                            dRow("discamo2") = Val(dRow("discamo2")) + Val(r("discamo2"))
                            dRow("svdis") = Val(dRow("svdis")) + Val(r("svdis"))
                            dRow("svdis1") = Val(dRow("svdis1")) + Val(r("svdis1"))
                            dRow("vdisamo") = Val(dRow("vdisamo")) + Val(r("vdisamo"))
                            dRow("ammmount") = Val(dRow("ammmount")) + Val(r("ammmount"))
                            dRow("amount") = Val(dRow("amount")) + Val(r("amount"))
                            dRow("rem1") = Trim(dRow("rem1")) + " " + Trim(r("rem1"))
                            dRow("rem2") = Trim(dRow("rem2")) + " " + Trim(r("rem2"))
                            dRow("rem3") = Trim(dRow("rem3")) + " " + Trim(r("rem3"))
                            dRow("rem4") = Trim(dRow("rem4")) + " " + Trim(r("rem4"))
                            r("xxxTemp") = "yes"
                            iso += 1
                        Next
                        If checks = False And bit("xxxTemp") & String.Empty <> "yes" Then
                            disDs.ImportRow(bit)
                            dRow = disDs.Rows(disDs.Rows.Count - 1)
                            bit("xxxTemp") = "yes"
                        End If
                    Next
                Else
                    ' No merging: disDs is a copy, so changes made to it below do not touch Bds.
                    disDs = New DataTable
                    disDs = Bds.Tables("dis").Copy()
                End If

                ''FILLER
                'CASE: FILLER
                Dim valTR As New DataTable
                ' A copy used only by the grouping queries below.
                valTR = disDs.Copy

                ' dis_Ret gets one row for each distinct return-type flg found in the lines. Type
                ' L looks for R and W, type S for R, W and O, and type P for B, Q and C; other
                ' types get none.
                Bds.Tables.Add("dis_Ret")
                Bds.Tables("dis_Ret").Columns.Add("flg", GetType(String))

                Dim q As IEnumerable(Of DataRow) = From p In valTR

                '-- returns
                If rowMdis("type") = "L" And rowMdis("codep") = "165" Then
                    Dim chk = From p In q
                              Where p.Field(Of String)("flg") = "R" Or p.Field(Of String)("flg") = "W"
                              Group p By flg = p.Field(Of String)("flg") Into g = Group
                              Select New With {flg}

                    For Each grp In chk
                        Bds.Tables("dis_Ret").Rows.Add()
                        Bds.Tables("dis_Ret").Rows(Bds.Tables("dis_Ret").Rows.Count - 1)("flg") = grp.flg
                    Next
                ElseIf rowMdis("type") = "L" Then
                    Dim chk = From p In q
                              Where p.Field(Of String)("flg") = "R" Or p.Field(Of String)("flg") = "W"
                              Group p By flg = p.Field(Of String)("flg") Into g = Group
                              Select New With {flg}

                    For Each grp In chk
                        Bds.Tables("dis_Ret").Rows.Add()
                        Bds.Tables("dis_Ret").Rows(Bds.Tables("dis_Ret").Rows.Count - 1)("flg") = grp.flg
                    Next
                ElseIf rowMdis("type") = "S" Then
                    Dim chk = From p In q
                              Where p.Field(Of String)("flg") = "R" Or p.Field(Of String)("flg") = "W" Or p.Field(Of String)("flg") = "O"
                              Group p By flg = p.Field(Of String)("flg") Into g = Group
                              Select New With {flg}

                    For Each grp In chk
                        Bds.Tables("dis_Ret").Rows.Add()
                        Bds.Tables("dis_Ret").Rows(Bds.Tables("dis_Ret").Rows.Count - 1)("flg") = grp.flg
                    Next
                ElseIf rowMdis("type") = "P" Then
                    Dim chk = From p In q
                              Where p.Field(Of String)("flg") = "B" Or p.Field(Of String)("flg") = "Q" Or p.Field(Of String)("flg") = "C"
                              Group p By flg = p.Field(Of String)("flg") Into g = Group
                              Select New With {flg}

                    For Each grp In chk
                        Bds.Tables("dis_Ret").Rows.Add()
                        Bds.Tables("dis_Ret").Rows(Bds.Tables("dis_Ret").Rows.Count - 1)("flg") = grp.flg
                    Next

                End If

                ' Set to True when any return kind exists; this function does not set it back to
                ' False.
                If Bds.Tables("dis_ret").Rows.Count > 0 Then
                    have_Returns = True
                End If

                ' Counts distinct index values so that each group heading adds one line to the
                ' total. The value counted is gcode, gcode2, rack number, the tax-and-ssta pair,
                ' challan, or flg, depending on the index setting; other settings add nothing.
                Dim noOfGroupsIn_Dis_id As Integer = 0
                LastIndexNamePrinted = String.Empty

                If ftp_IndexOn = "G" Then
                    Dim chke = From p In q
                               Group p By gcode = p.Field(Of String)("gcode") Into g = Group
                               Select New With {gcode}

                    For Each grp In chke
                        noOfGroupsIn_Dis_id += 1
                    Next
                ElseIf ftp_IndexOn = "C" Then
                    Dim chke = From p In q
                               Group p By gcode = p.Field(Of String)("gcode2") Into g = Group
                               Select New With {gcode}

                    For Each grp In chke
                        noOfGroupsIn_Dis_id += 1
                    Next
                ElseIf ftp_IndexOn = "R" Then
                    ' Rack groups come from the database rather than from the merged lines. They
                    ' cover all undeleted lines of the voucher, whatever grpCode is.
                    Dim mq As String = "select i.rackno from items as i,dis as d where i.code=d.code and d.voucher = " & Val(myvch) & " and d." & vcn & "=? AND d.mfritem<>'DELETE' group by i.rackno"
                    Dim db As New OleDbDataAdapter(mq, daC)
                    db.SelectCommand.Parameters.AddWithValue("@vcn", myVcn)
                    db.Fill(ItemDs, "rack")
                    noOfGroupsIn_Dis_id = ItemDs.Tables("rack").Rows.Count
                ElseIf ftp_IndexOn = "T" Then
                    ' The tax index groups by tax and ssta together, so one tax text with two ssta
                    ' values counts as two groups.
                    Dim chke = From p In q
                               Group p By tax = p.Field(Of String)("tax"), ssta = p.Field(Of Double)("ssta") Into g = Group
                               Select New With {.gcode = tax}

                    For Each grp In chke
                        noOfGroupsIn_Dis_id += 1
                    Next
                ElseIf ftp_IndexOn = "H" Then
                    Dim chke = From p In q
                               Group p By gcode = p.Field(Of String)("challan") Into g = Group
                               Select New With {gcode}

                    For Each grp In chke
                        noOfGroupsIn_Dis_id += 1
                    Next
                ElseIf ftp_IndexOn = "S" Then
                    Dim chke = From p In q
                               Group p By gcode = p.Field(Of String)("flg") Into g = Group
                               Select New With {gcode}
                    For Each grp In chke
                        noOfGroupsIn_Dis_id += 1
                    Next

                End If

                ' fdt holds every row of the chosen format in sno order, and the line and page
                ' rules below read field definitions from it.
                Dim tempGro As String = "frmtype='" & Trim(fType) & "' and frmname='" & Trim(fName) & "'"
                fdt = New DataTable
                fdt = dtMdoc.Clone
                Dim fmtRows() As DataRow = dtMdoc.Select(tempGro, "sno")
                For Each wow In fmtRows
                    fdt.ImportRow(wow)
                Next

                ' Each item takes one line plus the n of every LINE(n) field in the C. ITEMS
                ' section; fields starting with ** are skipped. For example, a single LINE(2)
                ' field makes linebreak 3.
                linebreak = 1
                For Each row In fdt.Select("Field like '%LINE%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='C. ITEMS'")
                    linebreak += Val(Split(Split(row("field"), "(")(1), ")")(0))
                Next

                ' When group heads print and the sub-total section has a DT field, the group count
                ' is doubled so each group accounts for two lines.
                If ftp_IndexHeadPrint = "Y" Then
                    For Each fd In fdt.Select("Field like '%DT%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='E. SUB TOTAL'")
                        noOfGroupsIn_Dis_id *= 2
                        Exit For
                    Next
                End If

                ' Return kinds add their own lines only when group heads are off and the index is
                ' not by flg. For example, 10 items, 2 return kinds, linebreak 1 and 3 groups give
                ' 15.
                If Bds.Tables("dis_Ret").Rows.Count > 0 And ftp_IndexHeadPrint <> "Y" And ftp_IndexOn <> "S" Then
                    totalItemsInBill = Int((disDs.Rows.Count + Bds.Tables("dis_Ret").Rows.Count) * linebreak + noOfGroupsIn_Dis_id)
                Else
                    totalItemsInBill = Int(disDs.Rows.Count * linebreak + noOfGroupsIn_Dis_id)
                End If

                '------ AUTOMATIC MERGING ON NEXT LINE TO PRINT NAME OF PRODUCT
                Dim str As String
                ' The flag is cleared just above, so the last condition holds and the loop runs on
                ' every call. The flag becomes True only when a name is actually wrapped.
                AutoPrintItemNameInNextLine = False
                If ftp_MergePrintBase = "AUTO" Or ftp_RemarkPrintBase = "AUTO" _
                    Or AutoPrintItemNameInNextLine = False Then
                    For Each drDis As DataRow In disDs.Rows
                        Dim snoItm As Integer = 1
                        ' Names longer than ftp_CharactersForProductName are packed word by word
                        ' into pieces that fit that limit. With a limit of 10, RED COTTON SHIRT
                        ' LARGE becomes RED COTTON, SHIRT and LARGE. Each piece is stored as an
                        ' ITEMNAMENEXTLINE row, tied to the item by misc1 and numbered 1, 2, 3 in
                        ' sno. A limit of 0 turns this off.
                        If Trim(drDis("billname") & String.Empty).Length > Val(ftp_CharactersForProductName) AndAlso Val(ftp_CharactersForProductName) > 0 Then
                            Dim big() As String = Split(drDis("billname"), " ")
                            Dim tempStr(big.Length) As String
                            Dim tempInt As Integer = 0
                            For c As Integer = 0 To big.Length - 1
                                ' The test uses the trimmed current piece plus the word and one
                                ' space. A piece therefore never exceeds the limit unless a single
                                ' word is already longer than it.
                                If Trim(tempStr(tempInt) & String.Empty).Length + Trim(big(c) & String.Empty).Length + 1 <= Val(ftp_CharactersForProductName) Then
                                    tempStr(tempInt) &= " " & big(c)
                                Else
                                    tempInt += 1
                                    tempStr(tempInt) &= " " & big(c)
                                End If
                            Next

                            For Each tiny As String In tempStr
                                If Trim(tiny & String.Empty).Length > 0 Then
                                    AutoPrintItemNameInNextLine = True


                                    disDs_AP.Rows.Add()
                                    With disDs_AP.Rows(disDs_AP.Rows.Count - 1)
                                        .Item("misc1") = drDis("misc1")
                                        .Item("prnType") = "ITEMNAMENEXTLINE"
                                        .Item("prn") = Trim(tiny)
                                        .Item("prnStatus") = "NO"
                                        .Item("sno") = snoItm
                                        snoItm += 1
                                    End With

                                End If
                            Next

                        End If
                        ' Remark rows number from 1 again, separately from the name rows.
                        snoItm = 1
                        'MERGING ON NEXT LINE TO PRINT REMARKS OF PRODUCT
                        If ftp_RemarkPrintBase = "AUTO" Then
                            ' Each non-empty remark, rem1 to rem8, whose own switch is YES becomes
                            ' a MERGEREMA row, in that order.
                            If Trim(drDis("rem1") & String.Empty).Length > 0 And ftp_RemarkAuto1 = "YES" Then
                                disDs_AP.Rows.Add()
                                With disDs_AP.Rows(disDs_AP.Rows.Count - 1)
                                    .Item("misc1") = drDis("misc1")
                                    .Item("prnType") = "MERGEREMA"
                                    .Item("prn") = drDis("rem1")
                                    .Item("prnStatus") = "NO"
                                    .Item("sno") = snoItm
                                    snoItm += 1
                                End With
                            End If
                            If Trim(drDis("rem2") & String.Empty).Length > 0 And ftp_RemarkAuto2 = "YES" Then
                                disDs_AP.Rows.Add()
                                With disDs_AP.Rows(disDs_AP.Rows.Count - 1)
                                    .Item("misc1") = drDis("misc1")
                                    .Item("prnType") = "MERGEREMA"
                                    .Item("prn") = drDis("rem2")
                                    .Item("prnStatus") = "NO"
                                    .Item("sno") = snoItm
                                    snoItm += 1
                                End With
                            End If
                            If Trim(drDis("rem3") & String.Empty).Length > 0 And ftp_RemarkAuto3 = "YES" Then
                                disDs_AP.Rows.Add()
                                With disDs_AP.Rows(disDs_AP.Rows.Count - 1)
                                    .Item("misc1") = drDis("misc1")
                                    .Item("prnType") = "MERGEREMA"
                                    .Item("prn") = drDis("rem3")
                                    .Item("prnStatus") = "NO"
                                    .Item("sno") = snoItm
                                    snoItm += 1
                                End With
                            End If
                            If Trim(drDis("rem4") & String.Empty).Length > 0 And ftp_RemarkAuto4 = "YES" Then
                                disDs_AP.Rows.Add()
                                With disDs_AP.Rows(disDs_AP.Rows.Count - 1)
                                    .Item("misc1") = drDis("misc1")
                                    .Item("prnType") = "MERGEREMA"
                                    .Item("prn") = drDis("rem4")
                                    .Item("prnStatus") = "NO"
                                    .Item("sno") = snoItm
                                    snoItm += 1
                                End With
                            End If
                            If Trim(drDis("rem5") & String.Empty).Length > 0 And ftp_RemarkAuto5 = "YES" Then
                                disDs_AP.Rows.Add()
                                With disDs_AP.Rows(disDs_AP.Rows.Count - 1)
                                    .Item("misc1") = drDis("misc1")
                                    .Item("prnType") = "MERGEREMA"
                                    .Item("prn") = drDis("rem5")
                                    .Item("prnStatus") = "NO"
                                    .Item("sno") = snoItm
                                    snoItm += 1
                                End With
                            End If
                            If Trim(drDis("rem6") & String.Empty).Length > 0 And ftp_RemarkAuto6 = "YES" Then
                                disDs_AP.Rows.Add()
                                With disDs_AP.Rows(disDs_AP.Rows.Count - 1)
                                    .Item("misc1") = drDis("misc1")
                                    .Item("prnType") = "MERGEREMA"
                                    .Item("prn") = drDis("rem6")
                                    .Item("prnStatus") = "NO"
                                    .Item("sno") = snoItm
                                    snoItm += 1
                                End With
                            End If
                            If Trim(drDis("rem7") & String.Empty).Length > 0 And ftp_RemarkAuto7 = "YES" Then
                                disDs_AP.Rows.Add()
                                With disDs_AP.Rows(disDs_AP.Rows.Count - 1)
                                    .Item("misc1") = drDis("misc1")
                                    .Item("prnType") = "MERGEREMA"
                                    .Item("prn") = drDis("rem7")
                                    .Item("prnStatus") = "NO"
                                    .Item("sno") = snoItm
                                    snoItm += 1
                                End With
                            End If
                            If Trim(drDis("rem8") & String.Empty).Length > 0 And ftp_RemarkAuto8 = "YES" Then
                                disDs_AP.Rows.Add()
                                With disDs_AP.Rows(disDs_AP.Rows.Count - 1)
                                    .Item("misc1") = drDis("misc1")
                                    .Item("prnType") = "MERGEREMA"
                                    .Item("prn") = drDis("rem8")
                                    .Item("prnStatus") = "NO"
                                    .Item("sno") = snoItm
                                    snoItm += 1
                                End With
                            End If
                        End If

                        ' minN and maxN are character positions in batch_merge, used to cut it
                        ' into pieces of ftp_MergeHowMany entries.
                        Dim minN As Integer = 1
                        Dim maxN As Integer = 0

                        'MERGE USER DEFINED PRODUCTS

                        If ftp_MergePrintBase = "AUTO" Then
                            ' Each pass moves past up to ftp_MergeHowMany semicolons and prints
                            ' the text from i up to just before the last one found. Setting i to
                            ' that semicolon makes Next start right after it. For example,
                            ' A12;B07;C01; at 2 per line gives A12;B07 and then C01, and the loop
                            ' ends.
                            For i = 1 To Len(drDis("batch_merge"))
                                For ttt As Integer = 1 To Val(ftp_MergeHowMany)
                                    maxN = InStr(minN, drDis("batch_merge"), ";")
                                    ' When no further semicolon is found, maxN falls back to the
                                    ' position of the last one, so a short final piece is still
                                    ' cut correctly.
                                    If maxN = 0 Then maxN = minN - 1 : Exit For
                                    minN = maxN + 1
                                Next

                                str = Mid(drDis("batch_merge"), i, maxN)

                                If (str & String.Empty).ToString.Length > 0 Then
                                    disDs_AP.Rows.Add()
                                    With disDs_AP.Rows(disDs_AP.Rows.Count - 1)
                                        .Item("misc1") = drDis("misc1")
                                        .Item("prnType") = "MERGEITEM"
                                        .Item("prn") = Mid(drDis("batch_merge"), i, maxN - i)
                                        .Item("prnStatus") = "NO"
                                        .Item("sno") = snoItm
                                    End With
                                End If

                                ' snoItm carries on from the remark rows, so merged-batch rows
                                ' take the next sequence numbers.
                                snoItm += 1
                                i = maxN
                            Next
                        End If
                    Next
                    '----------------------------- BRING FREE,QTY,RATE OF BAGS
                    If Setting.BagWeightInTransaction = "Y" Then
                        ' Bag weights are read from subDis with a constant prn column of NO, which
                        ' marks entries not yet printed.
                        Dim dtSBW As DataTable
                        Dim cmdSBW As New OleDbCommand
                        cmdSBW.Connection = daC
                        cmdSBW.CommandText = "select 'NO' as prn,* from subDis where voucher=" & myVoucher & " order by disno,sno "
                        Dim daSBW As New OleDbDataAdapter(cmdSBW)
                        dtSBW = New DataTable
                        daSBW.Fill(dtSBW)

                        For Each rowSub As DataRow In dtSBW.Rows
                            ' All entries of one disno are handled the first time any of them
                            ' comes up. Each is then marked YES, and because Select returns the
                            ' same row objects, the outer loop skips the rest.
                            If rowSub("prn") = "NO" Then
                                Dim ds As Double = 0
                                Dim tot As Integer = 0
                                Dim tot1 As Integer = 0
                                For Each rowx As DataRow In dtSBW.Select("prn='NO' and disno=" & rowSub("disno"), "sno")
                                    ' Every ftp_MergeHowMany entries start a new MERGEITEM line;
                                    ' the first is labelled Weight: and later ones are indented.
                                    ' Each entry adds info1 to one decimal place, plus x and info2
                                    ' when info2 is above 1. For example, entries 12.5 and 10 x2
                                    ' at 2 per line give Weight: 12.5, 10.0x2, .
                                    If tot Mod Val(ftp_MergeHowMany) = 0 Then
                                        disDs_AP.Rows.Add()
                                        With disDs_AP.Rows(disDs_AP.Rows.Count - 1)
                                            .Item("misc1") = rowSub("disno")
                                            .Item("prnType") = "MERGEITEM"

                                            If tot = 0 Then
                                                .Item("prn") = "Weight: "
                                            Else
                                                .Item("prn") = "             "
                                            End If

                                            .Item("prnStatus") = "NO"
                                            .Item("sno") = rowSub("disno")
                                        End With
                                    End If
                                    With disDs_AP.Rows(disDs_AP.Rows.Count - 1)
                                        .Item("prn") &= Format(Val(rowx("info1")), "0.0") & _
                                        IIf(Val(rowx("info2")) > 1, "x" & rowx("info2"), "") & ", "
                                    End With
                                    '-------- CALCULATE VALUES 
                                    ds += (Val(rowx("info1") & String.Empty) * Val(rowx("info2") & String.Empty))
                                    ' ds sums info1 times info2, and tot1 sums info2; in the
                                    ' example above, ds is 32.5 and tot1 is 3.
                                    tot1 += Val(rowx("info2") & String.Empty)
                                    rowx("prn") = "YES"
                                    tot += 1
                                Next
                                ' A gross line is added only when more than one bag was counted.
                                ' It includes a Less part when info3 is positive.
                                If tot1 > 1 Then
                                    disDs_AP.Rows.Add()
                                    With disDs_AP.Rows(disDs_AP.Rows.Count - 1)
                                        .Item("misc1") = rowSub("disno")
                                        .Item("prnType") = "MERGEITEM"
                                        .Item("prn") = "Gross: " & Format(ds, "0.0") & IIf(Val(rowSub("info3")) > 0, _
                                                                                    "      Less: " & rowSub("info3"), "")
                                        .Item("prnStatus") = "NO"
                                        .Item("sno") = rowSub("disno")
                                    End With
                                End If


                            End If
                        Next

                        'FOOTNOTE : totalItemsInBill will incremented by disDs_AP items also
                    End If
                    ' Every extra print line counts as one line toward the page total.
                    totalItemsInBill += disDs_AP.Rows.Count
                    '----------------------------
                End If

                ' Database work ends here. The Finally block closes the connection again, which
                ' has no effect on one that is already closed.
                daC.Close()
                get_Variables_value_HEADER_LASER_Dictionary(myVoucher)

                ' Whenever the stored count times ftp_itemLine falls short of the total lines, one
                ' more page is added. For example, a count of 2 for 45 lines at 20 per page
                ' becomes 3.
                noOfPage = totalItemsInBill / ftp_itemLine

                If noOfPage * ftp_itemLine < totalItemsInBill Then noOfPage += 1

                x = 0
                ' A DT field in the brought-forward section costs one line on every page after the
                ' first. So noOfPage - 1 lines are added and the page count is worked out again.
                For Each drRRR In fdt.Select("Field like '%DT%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='H. BROUGHT F/W'")
                    x += 1
                    Exit For
                Next
                If x > 0 And noOfPage > 1 Then
                    x = noOfPage - 1
                    noOfPage = (totalItemsInBill + x) / ftp_itemLine
                Else
                    x = 0
                End If

                y = 0
                ' A DT field in the sundries-total section reserves one line for each return kind
                ' and each group.
                For Each rw In fdt.Select("Field like '%DT%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='I. SUNDRIES TOTAL'")
                    y = Bds.Tables("dis_Ret").Rows.Count + noOfGroupsIn_Dis_id
                Next

                ' Adds one page when the full line need exceeds the pages counted so far. The need
                ' counts returns, extra rows, sundries and brought-forward lines. For example, 2
                ' pages of 20 against 41 needed lines gives 3.
                If (noOfPage * ftp_itemLine) < ((disDs.Rows.Count + Bds.Tables("dis_Ret").Rows.Count) * linebreak + y + noOfGroupsIn_Dis_id) + disDs_AP.Rows.Count + x Then
                    noOfPage = noOfPage + 1
                End If

                ' The total used for line printing; it is the same sum as in the check above.
                TotalItemsInBillForLinePrint = ((disDs.Rows.Count + Bds.Tables("dis_Ret").Rows.Count) * linebreak + y + noOfGroupsIn_Dis_id) + disDs_AP.Rows.Count + x

                ' The dot-matrix path hands over to design_DMPformat and adds no laser page
                ' handlers.
                If ftp_Dmp = "Y" Then
                    formatHead = "D.M.P."
                    design_DMPformat(myVoucher, myBill)
                Else
                    ' PageNo and rowno restart for this bill, and the handlers read the shared
                    ' fields set above.
                    PageNo = 1
                    rowno = 0
                    AddHandler laserPrintDocument.BeginPrint, AddressOf Print_BeginPage
                    AddHandler laserPrintDocument.PrintPage, AddressOf Print_LaserPage
                    AddHandler laserPrintDocument.QueryPageSettings, AddressOf Print_QueryPageSettings
                    ' Allows only one retry with the default printer, so a missing printer cannot
                    ' cause an endless loop.
                    Dim triedDefault As Boolean = False
' If applying the printer settings fails, a message is shown, the default printer and setup are
' loaded, and the block runs again once.
Retry:
                    ' Runs on every attempt, so the second pass picks up the setup reloaded in the
                    ' Catch.
                    Call Get_Printer_Setting_Name(ftp_PrinterPort)
                    Try
                        If ftp_PrinterName.Length > 0 Then laserPrintDocument.PrinterSettings.PrinterName = ftp_PrinterName
                        ' Fixed paper sizes are in hundredths of an inch, the unit PaperSize uses.
                        ' DEFAULT takes the configured width and height when both are positive;
                        ' otherwise it uses the printer's paper size.
                        If ftp_PageSize <> "DEFAULT" Then
                            Select Case ftp_PageSize
                                Case "A4"
                                    pageHeight = 1169
                                    pageWidth = 827
                                Case "A5"
                                    pageHeight = 827
                                    pageWidth = 583
                                Case "A6"
                                    pageHeight = 583
                                    pageWidth = 412
                            End Select
                        Else
                            If Val(ftp_PageSizeWIDTH) > 0 AndAlso Val(ftp_PageSizeHEIGHT) > 0 Then
                                pageWidth = Val(ftp_PageSizeWIDTH)
                                pageHeight = Val(ftp_PageSizeHEIGHT)
                            Else
                                pageHeight = laserPrintDocument.DefaultPageSettings.PaperSize.Height
                                pageWidth = laserPrintDocument.DefaultPageSettings.PaperSize.Width
                            End If
                        End If

                        '------------ PAGE BOUNDS GET SETTINGS
                        pageBounds_Left = laserPrintDocument.DefaultPageSettings.Margins.Left
                        ' Margins come from the default page settings of the printer chosen above.
                        pageBounds_Top = laserPrintDocument.DefaultPageSettings.Margins.Top
                        pageBounds_Right = laserPrintDocument.DefaultPageSettings.Margins.Right
                        pageBounds_Bottom = laserPrintDocument.DefaultPageSettings.Margins.Bottom

                        ' The scaling factors stay 0 unless a conversion size is set.
                        pageChangeHeight = 0
                        pageChangeWidth = 0

                        If ftp_PageSizeToConverted IsNot Nothing AndAlso ftp_PageSizeToConverted <> "DEFAULT" Then
                            Select Case ftp_PageSizeToConverted
                                Case "A4"
                                    pageHeight2Convert = 1169
                                    pageWidth2Convert = 827
                                Case "A5"
                                    pageHeight2Convert = 827
                                    pageWidth2Convert = 583
                                Case "A6"
                                    pageHeight2Convert = 583
                                    pageWidth2Convert = 412
                                Case "FROM PRINTER"
                                    pageHeight2Convert = laserPrintDocument.DefaultPageSettings.PaperSize.Height
                                    pageWidth2Convert = laserPrintDocument.DefaultPageSettings.PaperSize.Width
                            End Select

                            ' When the target is larger than the page in both directions, a fixed
                            ' factor of 1.21 is used. Otherwise each factor is target over page
                            ' size; for example, A4 to A5 gives 583/827 ≈ 0.705 in width and
                            ' 827/1169 ≈ 0.707 in height.
                            If pageHeight2Convert > pageHeight And pageWidth2Convert > pageWidth Then
                                pageChangeWidth = 1.21
                                pageChangeHeight = 1.21
                            ElseIf pageHeight2Convert > 0 And pageWidth2Convert > 0 Then
                                pageChangeHeight = pageHeight2Convert / pageHeight
                                pageChangeWidth = pageWidth2Convert / pageWidth
                            End If
                        End If

                        ' Orientation is set after the size, on the default page settings.
                        If ftp_PageOrt = "LANDSCAPE" Then
                            laserPrintDocument.DefaultPageSettings.Landscape = True
                        Else
                            laserPrintDocument.DefaultPageSettings.Landscape = False
                        End If

                    Catch ex As Exception
                        ' Any failure above, such as an unknown printer name, lands here. Only the
                        ' first failure reloads the defaults and retries; a second failure leaves
                        ' the settings as they are.
                        MsgBox(ftp_PrinterName & vbCrLf & "Printer not found")
                        If Not triedDefault Then
                            triedDefault = True
                            Call getDefaultPrinter(ftp_PrinterPort)
                            Call DataTable_PrnSetup()
                            GoTo Retry
                        End If
                    End Try
                    ' The document name shown in the print queue.
                    laserPrintDocument.DocumentName = "WelsaVel-" & myBill
                End If


                'FORMAT NAME ARE NOT AVALIABE , PLEASE DEFINE FORMAT NAME ALREADY DEFINED BY DEFAULT FOR ALL PROGRAM 
            Else
                MsgBox("Format name not defined at Default Setups, Please do this", MsgBoxStyle.Information)
            End If

            ' On every path the caller gets laserPrintDocument. In the error path it may lack its
            ' handlers and page settings.
            printDocument = laserPrintDocument
        Catch ex As Exception
            MsgBox("Format Not found, Please contact software provider")
            MsgBox(ex.Message)
            printDocument = laserPrintDocument
        Finally
            ' Runs even after an error, so the connection opened above is always closed.
            If daC IsNot Nothing Then daC.Close()
        End Try
        Return printDocument
    End Function

End Module
