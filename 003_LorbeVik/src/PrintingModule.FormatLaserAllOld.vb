' Builds the PrintDocument for one bill, voucher or challan from stored transaction lines and a
' stored print format. The header row comes from a preloaded table or from mdis, and decides the
' format row taken from dtMdoc. Outstanding and adjustment entries may go into variAble, and item
' lines come from dis or a preloaded table, optionally merged by item or by group. Extra remark,
' batch and bag-weight lines are collected into disDs_AP, and all these line counts give the
' number of pages. The work then either passes to design_DMPformat or wires page handlers and page
' settings onto a new PrintDocument; most results stay in module-level variables (disDs, Bds, fdt,
' variAble, totals, page sizes) rather than being returned.
Imports System.Linq
Imports System.Collections.Generic
Imports System.Drawing.Printing 'provides access to printing
Imports System.Windows.Forms
Imports System.Data.OleDb
Partial Module PrintingModule


    ''' <summary>
    ''' sn picks the default format row by its sno when formatN is empty. myBill is matched as a
    ''' query parameter against vcn or challan. myvch is the voucher number, passed through Val for
    ''' mdis and PEND but inserted as text into the dis and rack queries. challan switches header
    ''' and line matching to the challan column. grpCode, when given, limits lines to one box_b
    ''' value and is also stored in docType. Every path ends by returning laserPrintDocument.
    ''' </summary>
    Function format_LaserAll_old(ByVal sn As Int32, ByVal myBill As String, ByVal myvch As String, ByVal prnCopyNo As Integer,
                             ByVal challan As Boolean, Optional ByVal formatN As String = "", Optional ByVal grpCode As String = "") As System.Drawing.Printing.PrintDocument
        ' Any exception below shows two message boxes and falls through to the final Return, so
        ' the caller gets whatever laserPrintDocument holds at that moment.
        Try
            ' When a caller has filled these tables, their rows are used instead of querying mdis
            ' and dis. Creating empty tables here keeps the Rows.Count tests further down from
            ' failing on Nothing.
            If printDtBdis Is Nothing Then printDtBdis = New DataTable
            If printDtMdis Is Nothing Then printDtMdis = New DataTable
            docType = grpCode 'set grpCode to docType global variable
            ' These counters and totals are module-level, so they are zeroed at the start of every
            ' call; otherwise a second print in the same session would begin with the previous
            ' bill's figures.
            OldRowNo = 0
            tpcsTot = 0
            tpcsTotRet = 0
            TOTQTY = 0
            TotQty_Kgs = 0
            TotQty_Pcs = 0

            TOTQTY1 = 0
            TOTQTY2 = 0
            TOTQTYFREE = 0
            OLDROW = 0

            TOTQTYret = 0
            TOTQTY1ret = 0
            TOTQTY2ret = 0
            TOTQTYFREERET = 0
            rateaXqty = 0
            mrpXqty = 0
            mrpXqtyfree = 0
            printCopiesNo = prnCopyNo
            ' Val turns the voucher text into a number, e.g. "123" gives 123, while text with no
            ' leading digits gives 0.
            myVoucher = Val(myvch) ' sending bill/voucher no to printing variable myVoucher
            myVcn = myBill ' sending bill/voucher no to printing variable myVcn
            meAsChallan = challan
            chkMergePrintOnNextPage = False
            ' disDs_AP gathers the extra print lines (remarks, merged batches, bag weights): prn
            ' is the text, prnType its kind, Misc1 links it to the item row's misc1, sno orders
            ' lines within an item, and prnStatus starts as "NO".
            disDs_AP = New DataTable
            disDs_AP.Columns.Add("prn", GetType(System.String))
            disDs_AP.Columns.Add("prnType", GetType(System.String))
            disDs_AP.Columns.Add("Misc1", GetType(System.Double))
            disDs_AP.Columns.Add("sno", GetType(System.Double))
            disDs_AP.Columns.Add("prnStatus", GetType(System.String))
            ' A fresh PrintDocument on each call means the BeginPrint and PrintPage handlers added
            ' further down attach to a new object, so they do not pile up across calls.
            laserPrintDocument = New PrintDocument
            ' This one connection serves every query below and is closed after the last of them,
            ' before the header variables are built.
            Dim Bcn As New OleDbConnection
            Bcn.ConnectionString = MainModule.connectionString
            Bcn.Open()
            Dim strQuery As String = String.Empty
            Dim mdisDa As OleDbDataAdapter = New OleDbDataAdapter
            ' The mdis header is queried only when no preloaded header rows exist.
            If printDtMdis.Rows.Count = 0 Then
                If meAsChallan = False Then
                    ' The voucher number is inlined as a number, and the bill text is bound to the
                    ' positional "?" parameter. In challan mode the bill text is matched against
                    ' the challan column instead of vcn.
                    strQuery = "select * from mdis where voucher=" + Val(myvch).ToString + " and vcn=? order by mdis.vcn "
                Else
                    strQuery = "select * from mdis where voucher=" + Val(myvch).ToString + " and challan=? order by mdis.vcn "
                End If
                mdisDa = New OleDbDataAdapter(strQuery, Bcn)
                mdisDa.SelectCommand.Parameters.AddWithValue("?", myVcn & String.Empty)
                mdisDs = New DataSet
                mdisDa.Fill(mdisDs, "mdis")
            End If

            ' Only the first header row is used. With no row in either source, Rows(0) throws and
            ' the outer Catch shows its messages.
            Dim drv_2 As DataRow = If(printDtMdis.Rows.Count = 0, mdisDs.Tables("mdis").Rows(0), printDtMdis.Rows(0))
            tranType = drv_2("type")

            Dim ddddd As DataRow()
            ' With the series setting on, a sale (type S) and no explicit format, the first SERIES
            ' support row whose parnam is a prefix of the bill number supplies the format. For
            ' example, parnam "AB" matches vcn "AB123", since the first two characters are
            ' compared.
            If stp_FormatFromSeriesSALE = "Y" And tranType = "S" And formatN = "" Then
                ddddd = dtSupportAll.Select("sgcode='SERIES' AND parnam<>''")
                For Each drv As DataRow In ddddd
                    ' If work by series bill no always work series then other
                    If drv_2("account") = "Y" Then
                        If Mid(drv_2("vcn"), 1, Len(Trim(drv("parnam") & String.Empty))) = Trim(drv("parnam") & String.Empty) Then
                            formatN = drv("form") & String.Empty

                            Exit For
                        End If
                    Else
                        If Mid(drv_2("challan"), 1, Len(Trim(drv("parnam") & String.Empty))) = Trim(drv("parnam") & String.Empty) Then
                            formatN = drv("form") & String.Empty
                            Exit For
                        End If
                    End If
                Next
            End If

            Dim formFound As Boolean = False

            Dim fType_Temp As String
            Dim fType_Temp1 As String

            Dim dtSelect_row As DataRow()
            Dim myCriteria As String = ""
            ' A named format is found by name, its sno=1 row and a non-DEFAULT type. Without a
            ' name, the DEFAULT format row whose sno equals sn is used.
            If formatN.Length > 0 Then
                myCriteria = "frmname='" + formatN.Trim + "' and sno=1 AND frmtype<>'DEFAULT'"
            Else
                myCriteria = "frmtype='DEFAULT' and sno = " & sn & ""
            End If
            dtSelect_row = dtMdoc.Select(myCriteria, "sno")
            Dim drvForm As DataRow
            Dim sno1 As Integer = 0
            ' The loop runs at most once because of Exit While, so only the lowest-sno match sets
            ' fType, fName and formatHead.
            While sno1 < dtSelect_row.Length
                drvForm = dtSelect_row(sno1)
                formFound = True
                ' For a named format, the type comes from frmtype and load_fromat_Setups is called
                ' with the trimmed type, the trimmed name and 0 before the fields are read. A
                ' default format takes its type from misc2 instead.
                If formatN.Length > 0 Then
                    fType = drvForm("frmtype")
                    fType_Temp = Trim(fType)
                    fType_Temp1 = Trim(formatN)

                    load_fromat_Setups(fType_Temp, fType_Temp1, 0)
                Else
                    fType = drvForm("misc2")
                End If

                fName = drvForm("frmname")
                formatHead = drvForm("frmhead").ToString()
                Exit While
            End While
            ' If no format row matched, only a message is shown, and the returned document has no
            ' handlers or settings applied.
            If formFound = True Then

                FormatName = fName
                formatTyp = fType
                ' A new dictionary is made on every call. Dictionary.Add throws on a repeated key,
                ' so each key below may be added only once per print.
                variAble = New Dictionary(Of String, String)

                If SetupsModule.stp_OutstandingVaribale = "Y" Then
                    ' Takes the party's (codep) pending entries with a non-zero balance, oldest
                    ' due date first, so slot 1 is always the earliest due.
                    Bquery = "select * from PENDINGS where ord=? and balance<>0 order by duedate"
                    Dim pendCmd As New OleDbCommand(Bquery, Bcn)
                    pendCmd.Parameters.AddWithValue("?", drv_2("codep") & String.Empty)
                    Bda = New OleDbDataAdapter(pendCmd)
                    Dim dt_Temp As New DataTable
                    Bda.Fill(dt_Temp)
                    Dim j As Integer
                    ' Exactly 15 slots are filled. A missing row makes Rows(j - 1) throw, and the
                    ' Catch then adds the same keys with empty text, so every key from 1 to 15
                    ' exists. For example, with 3 pending rows, slots 1 to 3 carry data and slots
                    ' 4 to 15 are blank apart from their serial number.
                    For j = 1 To 15
                        Try
                            Dim dtr1 As DataRow = dt_Temp.Rows(j - 1)

                            variAble.Add("BH_OUTSNO_" & j, j)
                            variAble.Add("BH_OUTDATE_" & j, dtr1("dDate") & String.Empty)
                            variAble.Add("BH_OUTENTRYNO_" & j, dtr1("vcn") & String.Empty)
                            variAble.Add("BH_OUTAMOUNT_" & j, Math.Abs(dtr1("final")))
                            ' Received amount is the absolute final amount less the remaining
                            ' balance, e.g. final -1000 and balance 400 give 600.
                            variAble.Add("BH_OUTRECEIVE_" & j, Math.Abs(dtr1("final")) - dtr1("balance"))
                            variAble.Add("BH_OUTBALANCE_" & j, dtr1("balance"))
                            variAble.Add("BH_OUTDUEDATE_" & j, dtr1("duedate"))
                            ' Days from the due date to today; this is positive when the entry is
                            ' overdue and negative when it is not yet due.
                            variAble.Add("BH_OUTOVERDAYS_" & j, DateDiff(DateInterval.Day, CDate(dtr1("duedate")), Today.Date))
                        Catch ex As Exception
                            variAble.Add("BH_OUTSNO_" & j, j)
                            variAble.Add("BH_OUTDATE_" & j, String.Empty)
                            variAble.Add("BH_OUTENTRYNO_" & j, String.Empty)
                            variAble.Add("BH_OUTAMOUNT_" & j, String.Empty)
                            variAble.Add("BH_OUTRECEIVE_" & j, String.Empty)
                            variAble.Add("BH_OUTBALANCE_" & j, String.Empty)
                            variAble.Add("BH_OUTDUEDATE_" & j, String.Empty)
                            variAble.Add("BH_OUTOVERDAYS_" & j, String.Empty)
                        End Try
                    Next
                    ' Adjustment entries recorded against this voucher fill their own 15 slots the
                    ' same way, with blanks where rows run out.
                    Bquery = "select * from PEND where voucher=" + myVoucher.ToString + " "
                    Bda = New OleDbDataAdapter(Bquery, Bcn)
                    dt_Temp = New DataTable
                    Bda.Fill(dt_Temp)

                    For j = 1 To 15
                        Try
                            Dim dtr1 As DataRow = dt_Temp.Rows(j - 1)

                            variAble.Add("BH_ADJSNO_" & j, j)
                            variAble.Add("BH_ADJDATE_" & j, dtr1("dDate") & String.Empty)
                            variAble.Add("BH_ADJENTRYNO_" & j, dtr1("vcn") & String.Empty)
                            variAble.Add("BH_ADJRECEIVE_" & j, Math.Abs(dtr1("final")))

                        Catch ex As Exception

                            variAble.Add("BH_ADJSNO_" & j, j)
                            variAble.Add("BH_ADJDATE_" & j, String.Empty)
                            variAble.Add("BH_ADJENTRYNO_" & j, String.Empty)

                            variAble.Add("BH_ADJRECEIVE_" & j, String.Empty)

                        End Try
                    Next
                End If
                ' isCancel holds the text marker printed for a cancelled header; it is empty
                ' otherwise.
                If drv_2("canc") = "Y" Then
                    isCancel = "** CANCEL **"
                Else
                    isCancel = String.Empty
                End If
                Dim ChallanText As String = String.Empty
                ' ChallanText is the dis column matched against the bill text. It is challan only
                ' when printing as a challan and the header account is "C"; in every other case it
                ' is vcn.
                If challan Then
                    If drv_2("account") = "C" Then
                        ChallanText = "challan"
                    Else
                        ChallanText = "vcn"
                    End If
                Else
                    ChallanText = "vcn"
                End If

                ' Without preloaded lines, dis is joined to items and to one supportall row per
                ' item, so each line also carries its item names, units, rack, group code and
                ' group or category name.
                If printDtBdis.Rows.Count = 0 Then
                    If ftp_IndexOn = "G" Then '  by gruop
                        Bquery = "select d.*,(d.sfrate*d.qty) as sfrateqty,i.billname,i.name,i.unit,i.unit2,i.rackno,i.secondName,i.sec1,i.sec2,i.sec3,i.sec4,i.sec5,i.sec6,i.sec7,i.sec8,i.gcode,s.sname from dis as d,supportall as s,items as i where d.voucher in (" + myvch.ToString + ") and d." & ChallanText & "=? and d.mfritem<>'DELETE' and i.code=d.code and s.code=i.gcode and s.sgcode='GROUP' "
                    ElseIf ftp_IndexOn = "C" Then '  by category
                        Bquery = "select d.*,(d.sfrate*d.qty) as sfrateqty,i.billname,i.name,i.unit,i.unit2,i.rackno,i.secondName,i.sec1,i.sec2,i.sec3,i.sec4,i.sec5,i.sec6,i.sec7,i.sec8,i.gcode,s.sname from dis as d,supportall as s,items as i where d.voucher in (" + myvch.ToString + ") and d." & ChallanText & "=? and d.mfritem<>'DELETE' and i.code=d.code and s.code=i.gcode2 and s.sgcode='CATEG' "
                    Else
                        Bquery = "select d.*,(d.sfrate*d.qty) as sfrateqty,i.billname,i.name,i.unit,i.unit2,i.rackno,i.secondName,i.sec1,i.sec2,i.sec3,i.sec4,i.sec5,i.sec6,i.sec7,i.sec8,i.gcode,s.sname from dis as d,supportall as s,items as i where d.voucher in (" + myvch.ToString + ") and d." & ChallanText & "=? and d.mfritem<>'DELETE' and i.code=d.code and s.code=i.gcode and s.sgcode='GROUP' "
                    End If

                    Bquery = Bquery + " and d.mfritem<>'DELETE' "
                    ' For type L with party code "165", only lines with flg 'L' are kept; the same
                    ' rule appears again in the preloaded-table filter.
                    If drv_2("type") = "L" And drv_2("codep") = "165" Then
                        Bquery = Bquery + " and d.flg='L' "
                    End If
                    'picture
                    If drv_2("type") = "M" Then
                        Bquery = Bquery + " and d.flag<>'5' "
                    End If

                    If grpCode.Length > 0 Then
                        ' grpCode is appended without quotes, so it must be numeric text that
                        ' compares against box_b.
                        Bquery = Bquery + " and s.box_b=" + grpCode & " "
                    End If

                    If ftp_IndexOn = "G" Or ftp_IndexOn = "C" Then '  by gruop
                        Bquery = Bquery + "  order by s.sname"
                    ElseIf ftp_IndexOn = "I" Then
                        Bquery = Bquery + "  order by i.billname"
                    ElseIf ftp_IndexOn = "D" Then
                        Bquery = Bquery + "  order by i.name"
                    ElseIf ftp_IndexOn = "U" Then
                        Bquery = Bquery + "  order by i.unit2,i.unit"
                    ElseIf ftp_IndexOn = "R" Then
                        Bquery = Bquery + "  order by i.rackno"
                    ElseIf ftp_IndexOn = "T" Then
                        Bquery = Bquery + "  order by d.tax,d.ssta"
                    ElseIf ftp_IndexOn = "H" Then
                        Bquery = Bquery + "  order by d.challan,d.misc1"
                    ElseIf ftp_IndexOn = "S" Then
                        Bquery = Bquery + "  order by d.flg,d.misc1"
                    Else
                        Bquery = Bquery + "  order by d.misc1,d.flg"
                    End If
                    Dim disCmd As New OleDbCommand(Bquery, Bcn)
                    ' The bill text fills the single "?" placeholder, which stands in the vcn or
                    ' challan column picked above.
                    disCmd.Parameters.AddWithValue("?", myBill & String.Empty)
                    Bda = New OleDbDataAdapter(disCmd)
                    Bds = New DataSet
                    Bda.Fill(Bds, "dis")
                Else
                    ' For preloaded lines, group indexing or a grpCode filter needs sname and
                    ' box_b. Both are taken from the GROUP support row whose code equals the
                    ' line's gcode, overwriting sname with that row's parnam.
                    If grpCode.Length > 0 Or ftp_IndexOn = "G" Or ftp_IndexOn = "C" Then '  by gruop
                        printDtBdis.Columns.Add("box_b")
                        For Each drv As DataRow In printDtBdis.Rows
                            Dim drv2() As DataRow = dtSupportAll.Select("sgcode='GROUP' and code='" & drv("gcode") & "'")
                            For Each drv3 As DataRow In drv2
                                drv("sname") = drv3("parnam") ' change main group to sub group name for new data format
                                drv("box_b") = drv3("box_b") ' change main group automatically box_B change
                            Next
                        Next
                    End If
                    ' This builds the same filters as the SQL path, written as a DataTable.Select
                    ' expression over the preloaded rows.
                    Bquery = "mfritem<>'DELETE' "
                    If drv_2("type") = "L" And drv_2("codep") = "165" Then
                        Bquery = Bquery + " and flg='L' "
                    End If
                    'picture
                    If drv_2("type") = "M" Then
                        Bquery = Bquery + " and flag<>'5' "
                    End If

                    If grpCode.Length > 0 Then
                        Bquery = Bquery + " and box_b=" + grpCode & " "
                    End If
                    Dim itemOrder As String = String.Empty
                    ' Unlike the SQL path, group and category ordering here also sorts by misc1
                    ' within each group.
                    If ftp_IndexOn = "G" Or ftp_IndexOn = "C" Then '  by gruop
                        itemOrder = " sname,misc1"
                    ElseIf ftp_IndexOn = "I" Then
                        itemOrder = "billname"
                    ElseIf ftp_IndexOn = "D" Then
                        itemOrder = "name"
                    ElseIf ftp_IndexOn = "U" Then
                        itemOrder = "unit2,unit"
                    ElseIf ftp_IndexOn = "R" Then
                        itemOrder = "rackno"

                    ElseIf ftp_IndexOn = "T" Then
                        itemOrder = " tax,ssta"
                    ElseIf ftp_IndexOn = "H" Then
                        itemOrder = " challan,misc1"
                    ElseIf ftp_IndexOn = "S" Then
                        itemOrder = "  flg,misc1"
                    Else
                        itemOrder = " flg,misc1"
                    End If

                    Bds = New DataSet
                    Dim dt_T As New DataTable
                    ' Clone copies only the schema. The filtered and sorted rows are imported into
                    ' a table named "dis", so the code below sees the same shape whichever source
                    ' supplied the lines.
                    dt_T = printDtBdis.Clone()
                    Bds.Tables.Add(dt_T)
                    Bds.Tables.Item(0).TableName = "dis"
                    Dim dtSelect_b() As DataRow = printDtBdis.Select(Bquery, itemOrder)
                    For Each drRow As DataRow In dtSelect_b
                        Bds.Tables("dis").ImportRow(drRow)
                    Next

                End If
                ' ITEM merging folds lines that share code, rate, discounts, tax, pack, flg and
                ' flag into one row. It sums their quantities and amounts and records each source
                ' line's batch, or sph/cyl, in the merge columns.
                If ftp_MergeOn = "ITEM" Then 'merge qty from same item-prodsrv-- but after use orderby  by item printing

                    ' xxxTemp marks a source row once it has been consumed ("yes"). batch_merge,
                    ' batch_merge2 and batch_mergeQ collect the merged batch text for printing.
                    Bds.Tables("dis").Columns.Add("xxxTemp", GetType(System.String))
                    Bds.Tables("dis").Columns.Add("batch_merge", GetType(System.String))
                    Bds.Tables("dis").Columns.Add("batch_merge2", GetType(System.String))
                    Bds.Tables("dis").Columns.Add("batch_mergeQ", GetType(System.String))

                    disDs = New DataTable
                    ' disDs receives the merged rows. Cloning after the helper columns are added
                    ' gives it those columns too.
                    disDs = Bds.Tables("dis").Clone()
                    Dim itemOrder As String = "misc1"
                    ' For optical firms using FromTo, rows are ordered by name, cyl and sph, so
                    ' the first and last rows of a merged set hold the range ends.
                    If InStr(comptype, "OPTICAL") > 0 And SetupsModule.ftp_MergeOnBases = "FromTo" Then
                        itemOrder = "billname,cyl,sph"
                    End If

                    ' Select returns a snapshot, so the outer loop still visits rows marked "yes"
                    ' during earlier passes. Those rows find no inner match and are skipped by the
                    ' check after the inner loop.
                    For Each dataRowDis As DataRow In Bds.Tables("dis").Select("xxxTemp IS NULL", itemOrder)
                        Dim rowExist As Boolean = False
                        Dim counterr As Integer = 1
                        ' The merge key is built as filter text from the current row's values.
                        ' Text columns are quoted and numeric ones are not, so the numeric fields
                        ' must hold plain numbers.
                        Dim lineRowInsert As String = "xxxTemp IS NULL  and code=" & dataRowDis("code") & " and rate=" & dataRowDis("rate") & " and disc1=" & dataRowDis("disc1") _
                            & " and disc2=" & dataRowDis("disc2") & " and vdisT1='" & dataRowDis("vdisT1") & "' and svdis=" & dataRowDis("svdis") & " and vdisT2='" & dataRowDis("vdisT2") _
                            & "' and svdis1=" & dataRowDis("svdis1") & " and ssta=" & dataRowDis("ssta") & " and tax='" & dataRowDis("tax") & "' and pack=" & dataRowDis("pack") & " and flg='" & dataRowDis("flg") & "' and flag='" & dataRowDis("flag") & "' "
                        ' For single-vision glass at optical firms, the key also requires sph and
                        ' cyl to fall in the same band of quarter steps. Lenses with close powers
                        ' then merge into one line.
                        If InStr(comptype, "OPTICAL") > 0 And dataRowDis("secondName") & String.Empty = "SINGLE VISION GLASS" Then
                            ' sphMax is the whole part of sph, moved one step toward zero when sph
                            ' is a whole number. For example, -1.25 gives -1, and -2.00 also gives
                            ' -1, so both share the band -1.25 to -2.00.
                            Dim sphMax As Int32 = CInt(Fix(Val(dataRowDis("sph"))))
                            If Val(dataRowDis("sph")) Mod 1 = 0 Then
                                If Val(dataRowDis("sph")) < 0 Then
                                    sphMax = sphMax + 1
                                Else
                                    sphMax = sphMax - 1
                                End If

                            End If

                            Dim cylMax As Int32 = CInt(Fix(Val(dataRowDis("cyl"))))
                            If Val(dataRowDis("cyl")) Mod 1 = 0 Then
                                If Val(dataRowDis("cyl")) < 0 Then
                                    cylMax = cylMax + 1
                                Else
                                    cylMax = cylMax - 1
                                End If
                            End If

                            ' sph,cyl
                            If Val(dataRowDis("sph")) = 0 Then
                                ' When sph is zero, rows must have sph '+0.00' and one of the
                                ' listed cyl values. The text must match the stored format
                                ' exactly, because values are compared as strings.
                                lineRowInsert += " and sph='+0.00' and ("
                                If Val(dataRowDis("cyl")) < 0 Then
                                    ' A negative cyl lists four values stepping down from the band
                                    ' start. For example, cyl -0.50 gives cylMax 0 and lists
                                    ' -0.25, -0.50, -0.75 and -1.00, formatted with "0.00".
                                    For i = cylMax - 0.25 To cylMax - 1 Step -0.25
                                        lineRowInsert &= " cyl='" & IIf(i = 0, Format(Val(i), "+0.00"), Format(Val(i), "0.00")) & "' or"
                                    Next
                                ElseIf Val(dataRowDis("cyl")) > 0 Then
                                    ' A positive cyl here starts at cylMax itself. For example,
                                    ' cyl 0.75 gives cylMax 0 and lists +0.00, +0.25, +0.50, +0.75
                                    ' and +1.00.
                                    For i = cylMax To cylMax + 1 Step 0.25
                                        lineRowInsert += " cyl='" & Format(Val(i), "+0.00") & "' or"
                                    Next
                                ElseIf Val(dataRowDis("cyl")) = 0 Then
                                    lineRowInsert += " cyl='+0.00' or"
                                End If
                                ' Each generated value ends with " or", so the last two characters
                                ' are cut before the group is closed with a bracket.
                                lineRowInsert = Mid(lineRowInsert, 1, Len(lineRowInsert) - 2) & ") "
                            ElseIf Val(dataRowDis("cyl")) = 0 Then
                                lineRowInsert += " and cyl='+0.00' and ("
                                If Val(dataRowDis("sph")) < 0 Then
                                    For i = sphMax - 0.25 To sphMax - 1 Step -0.25
                                        lineRowInsert &= " sph='" & IIf(i = 0, Format(Val(i), "+0.00"), Format(Val(i), "0.00")) & "' or"
                                    Next
                                ElseIf Val(dataRowDis("sph")) > 0 Then
                                    For i = sphMax To sphMax + 1 Step 0.25
                                        lineRowInsert += " sph='" & Format(Val(i), "+0.00") & "' or"
                                    Next
                                ElseIf Val(dataRowDis("sph")) = 0 Then
                                    lineRowInsert += " sph='+0.00' or"
                                End If
                                lineRowInsert = Mid(lineRowInsert, 1, Len(lineRowInsert) - 2) & ") "
                            Else
                                ' When both sph and cyl are non-zero, each must fall in its own
                                ' band. Positive values start one quarter above the band start,
                                ' e.g. sph 1.25 or 2.00 gives the band +1.25 to +2.00.
                                lineRowInsert += " and ("
                                If Val(dataRowDis("sph")) < 0 Then
                                    For i = sphMax - 0.25 To sphMax - 1 Step -0.25
                                        lineRowInsert &= " sph='" & IIf(i = 0, Format(Val(i), "+0.00"), Format(Val(i), "0.00")) & "' or"
                                    Next
                                ElseIf Val(dataRowDis("sph")) > 0 Then
                                    For i = sphMax + 0.25 To sphMax + 1 Step 0.25
                                        lineRowInsert += " sph='" & Format(Val(i), "+0.00") & "' or"
                                    Next
                                End If
                                lineRowInsert = Mid(lineRowInsert, 1, Len(lineRowInsert) - 2) & ") "

                                ' cyl
                                lineRowInsert += " and ("
                                If Val(dataRowDis("cyl")) < 0 Then
                                    For i = cylMax - 0.25 To cylMax - 1 Step -0.25
                                        lineRowInsert &= " cyl='" & IIf(i = 0, Format(Val(i), "+0.00"), Format(Val(i), "0.00")) & "' or"
                                    Next
                                ElseIf Val(dataRowDis("cyl")) > 0 Then
                                    For i = cylMax + 0.25 To cylMax + 1 Step 0.25
                                        lineRowInsert += " cyl='" & Format(Val(i), "+0.00") & "' or"
                                    Next
                                End If
                                lineRowInsert = Mid(lineRowInsert, 1, Len(lineRowInsert) - 2) & ") "
                            End If
                        End If
                        ' The first matching row is imported into disDs; every later match is
                        ' summed into that same imported row.
                        For Each dataRowDis2 As DataRow In Bds.Tables("dis").Select(lineRowInsert, itemOrder)
                            Dim rowExistBefore As Boolean = False
                            ' rowExistBefore is True only on the pass that imported the row, so
                            ' that row is not also added into itself.
                            If rowExist = False Then
                                disDs.ImportRow(dataRowDis2) 'import first row of item-pro-srv
                                rowExistBefore = True
                                dataRowDis2("xxxTemp") = "yes"
                                Dim discDsRow As DataRow = disDs.Rows(disDs.Rows.Count - 1)
                                ' For ALL and With QTY, each batch is appended with a trailing
                                ' ";". Non-optical firms also record the quantity plus free in
                                ' batch_mergeQ, e.g. batches B1 (2) and B2 (3) give "B1;B2;" and
                                ' "B1=2;B2=3;". Optical firms record sph/cyl=qty instead.
                                If ftp_MergeOnBases = "ALL" Or ftp_MergeOnBases = "With QTY" Then
                                    If InStr(comptype, "OPTICAL") > 0 Then
                                        discDsRow("batch_merge") = discDsRow("batch_merge") & String.Empty & discDsRow("sph") & "/" & discDsRow("cyl") & "=" & (Val(discDsRow("qty")) + Val(discDsRow("free"))) & ";"
                                    Else
                                        discDsRow("batch_merge") = discDsRow("batch_merge") & String.Empty & discDsRow("batch") & ";"
                                        discDsRow("batch_mergeQ") = discDsRow("batch_mergeQ") & String.Empty & discDsRow("batch") & "=" & (Val(discDsRow("qty")) + Val(discDsRow("free"))) & ";"
                                    End If

                                ElseIf ftp_MergeOnBases = "FromTo" Then
                                    If InStr(comptype, "OPTICAL") > 0 Then
                                        If counterr = 1 Then
                                            discDsRow("batch_merge") = String.Empty & discDsRow("sph") & "/" & discDsRow("cyl")
                                        Else
                                            discDsRow("batch_merge2") = String.Empty & discDsRow("sph") & "/" & discDsRow("cyl")
                                        End If
                                    Else
                                        If counterr = 1 Then
                                            discDsRow("batch_merge") = String.Empty & discDsRow("batch") & ";"
                                        Else
                                            discDsRow("batch_merge2") = String.Empty & discDsRow("batch") & ";"
                                        End If

                                    End If
                                End If
                                counterr = counterr + 1
                            End If
                            rowExist = True
                            ' Numeric columns are added through Val, so an empty value counts as
                            ' 0. For example, three lines of qty 2, 3 and 5 become one line of qty
                            ' 10.
                            If rowExistBefore = False Then ' can not import becouse row already import
                                Dim discDsRow As DataRow = disDs.Rows(disDs.Rows.Count - 1)
                                discDsRow("qty") = Val(discDsRow("qty")) + Val(dataRowDis2("qty"))
                                discDsRow("free") = Val(discDsRow("free")) + Val(dataRowDis2("free"))
                                discDsRow("rate_qty") = Val(discDsRow("rate_qty")) + Val(dataRowDis2("rate_qty"))
                                discDsRow("sfrateqty") = Val(discDsRow("sfrateqty")) + Val(dataRowDis2("sfrateqty"))
                                discDsRow("sstaamo") = Val(discDsRow("sstaamo")) + Val(dataRowDis2("sstaamo"))
                                discDsRow("sgstt") = Val(discDsRow("sgstt") & String.Empty) + Val(dataRowDis2("sgstt") & String.Empty)
                                discDsRow("cgstt") = Val(discDsRow("cgstt") & String.Empty) + Val(dataRowDis2("cgstt") & String.Empty)
                                discDsRow("igstt") = Val(discDsRow("igstt") & String.Empty) + Val(dataRowDis2("igstt") & String.Empty)
                                discDsRow("discamo1") = Val(discDsRow("discamo1")) + Val(dataRowDis2("discamo1"))
                                discDsRow("discamo2") = Val(discDsRow("discamo2")) + Val(dataRowDis2("discamo2"))
                                discDsRow("svdis") = Val(discDsRow("svdis")) + Val(dataRowDis2("svdis"))
                                discDsRow("svdis1") = Val(discDsRow("svdis1")) + Val(dataRowDis2("svdis1"))
                                discDsRow("vdisamo") = Val(discDsRow("vdisamo")) + Val(dataRowDis2("vdisamo"))
                                discDsRow("ammmount") = Val(discDsRow("ammmount")) + Val(dataRowDis2("ammmount"))
                                discDsRow("amount") = Val(discDsRow("amount")) + Val(dataRowDis2("amount"))
                                ' Remarks from merged lines are joined with a single space between
                                ' them.
                                discDsRow("rem1") = Trim(discDsRow("rem1")) + " " + Trim(dataRowDis2("rem1"))
                                discDsRow("rem2") = Trim(discDsRow("rem2")) + " " + Trim(dataRowDis2("rem2"))
                                discDsRow("rem3") = Trim(discDsRow("rem3")) + " " + Trim(dataRowDis2("rem3"))
                                discDsRow("rem4") = Trim(discDsRow("rem4")) + " " + Trim(dataRowDis2("rem4"))
                                If ftp_MergeOnBases = "ALL" Or ftp_MergeOnBases = "With QTY" Then
                                    If InStr(comptype, "OPTICAL") > 0 Then
                                        discDsRow("batch_merge") = discDsRow("batch_merge") & String.Empty & dataRowDis2("sph") & "/" & dataRowDis2("cyl") & "=" & (Val(dataRowDis2("qty")) + Val(dataRowDis2("free"))) & ";"
                                    Else
                                        discDsRow("batch_merge") = discDsRow("batch_merge") & String.Empty & dataRowDis2("batch") & ";"
                                        discDsRow("batch_mergeQ") = discDsRow("batch_mergeQ") & String.Empty & dataRowDis2("batch") & "=" & (Val(dataRowDis2("qty")) + Val(dataRowDis2("free"))) & ";"
                                    End If
                                ElseIf ftp_MergeOnBases = "FromTo" Then
                                    If InStr(comptype, "OPTICAL") > 0 Then
                                        If counterr = 1 Then
                                            discDsRow("batch_merge") = String.Empty & dataRowDis2("sph") & "/" & dataRowDis2("cyl")
                                        Else
                                            discDsRow("batch_merge2") = String.Empty & dataRowDis2("sph") & "/" & dataRowDis2("cyl")
                                        End If
                                    Else
                                        If counterr = 1 Then
                                            discDsRow("batch_merge") = String.Empty & dataRowDis2("batch") & ";"
                                        Else
                                            discDsRow("batch_merge2") = String.Empty & dataRowDis2("batch") & ";"
                                        End If
                                    End If
                                End If
                                dataRowDis2("xxxTemp") = "yes" ' this row use at last after for loop to remove trick batchmerge if only single record avi
                                counterr = counterr + 1
                            End If
                        Next
                        ' A row that matched nothing, not even itself (for example when its stored
                        ' sph/cyl text is not among the listed values), is imported alone here.
                        ' Rows already consumed by an earlier pass are skipped.
                        If rowExist = False And dataRowDis("xxxTemp") & String.Empty <> "yes" Then
                            disDs.ImportRow(dataRowDis) 'last time remaining row import to disDs
                            Dim discDsRow As DataRow = disDs.Rows(disDs.Rows.Count - 1)
                            If ftp_MergeOnBases = "ALL" Or ftp_MergeOnBases = "With QTY" Then
                                If InStr(comptype, "OPTICAL") > 0 Then

                                    discDsRow("batch_merge") = discDsRow("batch_merge") & String.Empty & discDsRow("sph") & "/" & discDsRow("cyl") & "=" & (Val(discDsRow("qty")) + Val(discDsRow("free"))) & ";"
                                Else
                                    discDsRow("batch_merge") = discDsRow("batch_merge") & String.Empty & discDsRow("batch") & ";"
                                    discDsRow("batch_mergeQ") = discDsRow("batch_mergeQ") & String.Empty & discDsRow("batch") & "=" & (Val(discDsRow("qty")) + Val(discDsRow("free"))) & ";"
                                End If
                            ElseIf ftp_MergeOnBases = "FromTo" Then
                                If InStr(comptype, "OPTICAL") > 0 Then
                                    If counterr = 1 Then
                                        discDsRow("batch_merge") = String.Empty & discDsRow("sph") & "/" & discDsRow("cyl")
                                    Else
                                        discDsRow("batch_merge2") = String.Empty & discDsRow("sph") & "/" & discDsRow("cyl")
                                    End If
                                Else
                                    If counterr = 1 Then
                                        discDsRow("batch_merge") = String.Empty & discDsRow("batch") & ";"
                                    Else
                                        discDsRow("batch_merge2") = String.Empty & discDsRow("batch") & ";"
                                    End If
                                End If
                            End If
                            dataRowDis("xxxTemp") = "yes"
                        End If

                    Next
                ElseIf ftp_MergeOn = "GROUP" Then 'merge qty from same group

                    Bds.Tables("dis").Columns.Add("xxxTemp", GetType(System.String))
                    Bds.Tables("dis").Columns.Add("batch_merge", GetType(System.String))
                    Bds.Tables("dis").Columns.Add("batch_merge2", GetType(System.String))
                    Bds.Tables("dis").Columns.Add("batch_mergeQ", GetType(System.String))

                    disDs = New DataTable
                    disDs = Bds.Tables("dis").Clone()

                    Dim itemOrder As String = "misc1"
                    For Each dataRowDis As DataRow In Bds.Tables("dis").Select("xxxTemp IS NULL", itemOrder)
                        Dim rowExist As Boolean = False
                        Dim counterr As Integer = 1
                        ' The key's text columns are quoted and its numeric ones are not, the same
                        ' as in ITEM merging.
                        For Each dataRowDis2 As DataRow In Bds.Tables("dis").Select("xxxTemp IS NULL  and gcode=" & dataRowDis("gcode") & " and rate=" & dataRowDis("rate") & " and disc1=" & dataRowDis("disc1") _
                            & " and disc2=" & dataRowDis("disc2") & " and vdisT1='" & dataRowDis("vdisT1") & "' and svdis=" & dataRowDis("svdis") & " and vdisT2='" & dataRowDis("vdisT2") _
                            & "' and svdis1=" & dataRowDis("svdis1") & " and ssta=" & dataRowDis("ssta") & " and tax='" & dataRowDis("tax") & "' and pack=" & dataRowDis("pack") & " and flg='" & dataRowDis("flg") & "' and flag='" & dataRowDis("flag") & "' ", itemOrder)
                            Dim rowExistBefore As Boolean = False
                            If rowExist = False Then
                                disDs.ImportRow(dataRowDis2) 'import first row of item-pro-srv
                                rowExistBefore = True
                                dataRowDis2("xxxTemp") = "yes"
                                Dim discDsRow As DataRow = disDs.Rows(disDs.Rows.Count - 1)
                                counterr = counterr + 1
                            End If
                            rowExist = True
                            If rowExistBefore = False Then ' can not import becouse row already import
                                Dim discDsRow As DataRow = disDs.Rows(disDs.Rows.Count - 1)
                                discDsRow("qty") = Val(discDsRow("qty")) + Val(dataRowDis2("qty"))
                                discDsRow("free") = Val(discDsRow("free")) + Val(dataRowDis2("free"))
                                discDsRow("rate_qty") = Val(discDsRow("rate_qty")) + Val(dataRowDis2("rate_qty"))
                                discDsRow("sfrateqty") = Val(discDsRow("sfrateqty")) + Val(dataRowDis2("sfrateqty"))
                                discDsRow("sstaamo") = Val(discDsRow("sstaamo")) + Val(dataRowDis2("sstaamo"))
                                discDsRow("sgstt") = Val(discDsRow("sgstt") & String.Empty) + Val(dataRowDis2("sgstt") & String.Empty)
                                discDsRow("cgstt") = Val(discDsRow("cgstt") & String.Empty) + Val(dataRowDis2("cgstt") & String.Empty)
                                discDsRow("igstt") = Val(discDsRow("igstt") & String.Empty) + Val(dataRowDis2("igstt") & String.Empty)
                                discDsRow("discamo1") = Val(discDsRow("discamo1")) + Val(dataRowDis2("discamo1"))
                                discDsRow("discamo2") = Val(discDsRow("discamo2")) + Val(dataRowDis2("discamo2"))
                                discDsRow("svdis") = Val(discDsRow("svdis")) + Val(dataRowDis2("svdis"))
                                discDsRow("svdis1") = Val(discDsRow("svdis1")) + Val(dataRowDis2("svdis1"))
                                discDsRow("vdisamo") = Val(discDsRow("vdisamo")) + Val(dataRowDis2("vdisamo"))
                                discDsRow("amount") = Val(discDsRow("amount")) + Val(dataRowDis2("amount"))
                                dataRowDis2("xxxTemp") = "yes" ' this row use at last after for loop to remove trick batchmerge if only single record avi
                                counterr = counterr + 1
                            End If
                        Next
                        If rowExist = False And dataRowDis("xxxTemp") & String.Empty <> "yes" Then
                            disDs.ImportRow(dataRowDis) 'last time remaining row import to disDs
                            Dim discDsRow As DataRow = disDs.Rows(disDs.Rows.Count - 1)
                            dataRowDis("xxxTemp") = "yes"
                        End If

                    Next
                Else 'print normally
                    ' Without merging, disDs is an independent copy of the loaded lines, so it has
                    ' none of the merge helper columns.
                    disDs = New DataTable
                    disDs = Bds.Tables("dis").Copy()
                End If
                Dim dis_RetDs As New DataTable
                Dim disDsCopy As DataTable = disDs.Copy()

                ''return item grouping
                Bds.Tables.Add("dis_Ret")
                Bds.Tables("dis_Ret").Columns.Add("flg", GetType(String))
                Dim disRows = disDsCopy.AsEnumerable()

                If drv_2("type") = "L" And drv_2("codep") = "165" Then
                    For Each drv In (From p In disRows Where p.Field(Of String)("flg") = "R" Or p.Field(Of String)("flg") = "W" Group p By flg = p.Field(Of String)("flg") Into g = Group Select New With {flg})

                        Bds.Tables("dis_Ret").Rows.Add()
                        Bds.Tables("dis_Ret").Rows(Bds.Tables("dis_Ret").Rows.Count - 1)("flg") = drv.flg


                    Next

                ElseIf drv_2("type") = "L" Then
                    For Each drv In (From p In disRows Where p.Field(Of String)("flg") = "R" Or p.Field(Of String)("flg") = "W" Group p By flg = p.Field(Of String)("flg") Into g = Group Select New With {flg})

                        Bds.Tables("dis_Ret").Rows.Add()
                        Bds.Tables("dis_Ret").Rows(Bds.Tables("dis_Ret").Rows.Count - 1)("flg") = drv.flg


                    Next

                ElseIf drv_2("type") = "S" Then
                    For Each drv In (From p In disRows Where p.Field(Of String)("flg") = "R" Or p.Field(Of String)("flg") = "W" Group p By flg = p.Field(Of String)("flg") Into g = Group Select New With {flg})

                        Bds.Tables("dis_Ret").Rows.Add()
                        Bds.Tables("dis_Ret").Rows(Bds.Tables("dis_Ret").Rows.Count - 1)("flg") = drv.flg


                    Next

                ElseIf drv_2("type") = "P" Then
                    For Each drv In (From p In disRows Where p.Field(Of String)("flg") = "B" Or p.Field(Of String)("flg") = "Q" Group p By flg = p.Field(Of String)("flg") Into g = Group Select New With {flg})

                        Bds.Tables("dis_Ret").Rows.Add()
                        Bds.Tables("dis_Ret").Rows(Bds.Tables("dis_Ret").Rows.Count - 1)("flg") = drv.flg


                    Next

                End If
                ' have_Returns is only ever set to True here.
                If Bds.Tables("dis_ret").Rows.Count > 0 Then
                    have_Returns = True
                End If
                ' This counts the distinct index groups, such as groups, categories, racks,
                ' tax/rate pairs, challans or flags, so that a heading line can be reserved for
                ' each. For example, lines spread over 3 groups give 3.
                Dim totalSelectedRowsForPrint As Integer = 0
                If ftp_IndexOn = "G" Then '  by gruop

                    For Each drv In (From p In disRows Group p By gcode = p.Field(Of String)("gcode") Into g = Group Select New With {gcode})
                        totalSelectedRowsForPrint = totalSelectedRowsForPrint + 1

                    Next
                ElseIf ftp_IndexOn = "C" Then '  by category

                    For Each drv In (From p In disRows Group p By gcode = p.Field(Of String)("gcode2") Into g = Group Select New With {gcode})
                        totalSelectedRowsForPrint = totalSelectedRowsForPrint + 1

                    Next

                ElseIf ftp_IndexOn = "R" Then

                    ' The rack count comes from a separate grouped query rather than from the
                    ' loaded rows, and it is stored in ItemDs table "rack".
                    strQuery = "select i.rackno from items as i,dis as d where i.code=d.code and d.voucher = " + myvch + " and d." & ChallanText & "=? AND d.mfritem<>'DELETE' group by i.rackno"
                    Dim Bda_ = New OleDbDataAdapter(strQuery, Bcn)
                    Bda_.SelectCommand.Parameters.AddWithValue("?", myVcn & String.Empty)
                    Bda_.Fill(ItemDs, "rack")
                    totalSelectedRowsForPrint = ItemDs.Tables("rack").Rows.Count

                ElseIf ftp_IndexOn = "T" Then

                    ' Tax indexing counts distinct (tax, ssta) pairs, so one tax code at two rates
                    ' counts as 2.
                    For Each drv In (From p In disRows Group p By tax = p.Field(Of String)("tax"), ssta = p.Field(Of Double)("ssta") Into g = Group Select New With {.gcode = tax})
                        totalSelectedRowsForPrint = totalSelectedRowsForPrint + 1

                    Next
                ElseIf ftp_IndexOn = "H" Then 'group my challan as headWise

                    For Each drv In (From p In disRows Group p By gcode = p.Field(Of String)("challan") Into g = Group Select New With {gcode})
                        totalSelectedRowsForPrint = totalSelectedRowsForPrint + 1

                    Next

                ElseIf ftp_IndexOn = "S" Then

                    For Each drv In (From p In disRows Group p By gcode = p.Field(Of String)("flg") Into g = Group Select New With {gcode})
                        totalSelectedRowsForPrint = totalSelectedRowsForPrint + 1

                    Next
                End If

                ' fdt holds every field row of the chosen format in sno order; the page layout
                ' below reads it.
                strQuery = "frmtype='" + Trim(fType) + "' and frmname='" + Trim(fName) + "'"
                fdt = New DataTable
                fdt = dtMdoc.Clone()
                Dim dtSelect_bQ() As DataRow = dtMdoc.Select(strQuery, "sno")
                For Each drvBda As DataRow In dtSelect_bQ
                    fdt.ImportRow(drvBda)


                Next

                ' Each item takes 1 line, plus the number in brackets of every active LINE(n)
                ' field under C. ITEMS. For example, a single LINE(2) field gives 3 lines per
                ' item. Fields whose text starts with ** are skipped.
                linebreak = 1
                ' row print n line for each item
                For Each drf As DataRow In fdt.Select("Field like '%LINE%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='C. ITEMS'")
                    linebreak = linebreak + Val(Split(Split(drf("field"), "(")(1), ")")(0))

                Next

                ' With index headings printed and a DT field under E. SUB TOTAL, each group takes
                ' two lines instead of one. Exit For makes the doubling happen once.
                If ftp_IndexHeadPrint = "Y" Then
                    For Each dr As DataRow In fdt.Select("Field like '%DT%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='E. SUB TOTAL'")
                        totalSelectedRowsForPrint = totalSelectedRowsForPrint * 2
                        Exit For
                    Next
                End If
                ' Estimated line count = (item rows + return headings + group lines) × lines per
                ' item. For example, 10 items, 1 return heading, 2 groups and linebreak 1 give 13.
                ' Return headings are left out when index headings are printed or the index is on
                ' flg.
                If Bds.Tables("dis_Ret").Rows.Count > 0 And ftp_IndexHeadPrint <> "Y" And ftp_IndexOn <> "S" Then
                    totalItemsInBill = Int((disDs.Rows.Count + Bds.Tables("dis_Ret").Rows.Count + totalSelectedRowsForPrint) * linebreak)
                Else
                    totalItemsInBill = Int((disDs.Rows.Count + totalSelectedRowsForPrint) * linebreak)
                End If


                ' AUTO mode turns remarks and merged batch text into separate disDs_AP lines, each
                ' tied to its item by misc1.
                If ftp_MergePrintBase = "AUTO" Or ftp_RemarkPrintBase = "AUTO" Then
                    For Each dr As DataRow In disDs.Rows
                        Dim rowsno As Integer = 1
                        If ftp_RemarkPrintBase = "AUTO" Then
                            ' Every non-empty remark whose AUTO flag is "YES" becomes a MERGEREMA
                            ' line. rowsno numbers the item's extra lines in order.
                            If Trim(dr("rem1") & String.Empty).Length > 0 And ftp_RemarkAuto1 = "YES" Then
                                disDs_AP.Rows.Add()
                                Dim drr1 As DataRow = disDs_AP.Rows(disDs_AP.Rows.Count - 1)
                                drr1("misc1") = dr("misc1")
                                drr1("prnType") = "MERGEREMA"
                                drr1("prn") = dr("rem1")
                                drr1("prnStatus") = "NO"
                                drr1("sno") = rowsno
                                rowsno = rowsno + 1
                            End If
                            If Trim(dr("rem2") & String.Empty).Length > 0 And ftp_RemarkAuto2 = "YES" Then
                                disDs_AP.Rows.Add()
                                Dim drr1 As DataRow = disDs_AP.Rows(disDs_AP.Rows.Count - 1)
                                drr1("misc1") = dr("misc1")
                                drr1("prnType") = "MERGEREMA"
                                drr1("prn") = dr("rem2")
                                drr1("prnStatus") = "NO"
                                drr1("sno") = rowsno
                                rowsno = rowsno + 1
                            End If
                            If Trim(dr("rem3") & String.Empty).Length > 0 And ftp_RemarkAuto3 = "YES" Then
                                disDs_AP.Rows.Add()
                                Dim drr1 As DataRow = disDs_AP.Rows(disDs_AP.Rows.Count - 1)
                                drr1("misc1") = dr("misc1")
                                drr1("prnType") = "MERGEREMA"
                                drr1("prn") = dr("rem3")
                                drr1("prnStatus") = "NO"
                                drr1("sno") = rowsno
                                rowsno = rowsno + 1
                            End If
                            If Trim(dr("rem4") & String.Empty).Length > 0 And ftp_RemarkAuto4 = "YES" Then
                                disDs_AP.Rows.Add()
                                Dim drr1 As DataRow = disDs_AP.Rows(disDs_AP.Rows.Count - 1)
                                drr1("misc1") = dr("misc1")
                                drr1("prnType") = "MERGEREMA"
                                drr1("prn") = dr("rem4")
                                drr1("prnStatus") = "NO"
                                drr1("sno") = rowsno
                                rowsno = rowsno + 1
                            End If
                            If Trim(dr("rem5") & String.Empty).Length > 0 And ftp_RemarkAuto5 = "YES" Then
                                disDs_AP.Rows.Add()
                                Dim drr1 As DataRow = disDs_AP.Rows(disDs_AP.Rows.Count - 1)
                                drr1("misc1") = dr("misc1")
                                drr1("prnType") = "MERGEREMA"
                                drr1("prn") = dr("rem5")
                                drr1("prnStatus") = "NO"
                                drr1("sno") = rowsno
                                rowsno = rowsno + 1
                            End If
                            If Trim(dr("rem6") & String.Empty).Length > 0 And ftp_RemarkAuto6 = "YES" Then
                                disDs_AP.Rows.Add()
                                Dim drr1 As DataRow = disDs_AP.Rows(disDs_AP.Rows.Count - 1)
                                drr1("misc1") = dr("misc1")
                                drr1("prnType") = "MERGEREMA"
                                drr1("prn") = dr("rem6")
                                drr1("prnStatus") = "NO"
                                drr1("sno") = rowsno
                                rowsno = rowsno + 1
                            End If
                            If Trim(dr("rem7") & String.Empty).Length > 0 And ftp_RemarkAuto7 = "YES" Then
                                disDs_AP.Rows.Add()
                                Dim drr1 As DataRow = disDs_AP.Rows(disDs_AP.Rows.Count - 1)
                                drr1("misc1") = dr("misc1")
                                drr1("prnType") = "MERGEREMA"
                                drr1("prn") = dr("rem7")
                                drr1("prnStatus") = "NO"
                                drr1("sno") = rowsno
                                rowsno = rowsno + 1
                            End If
                            If Trim(dr("rem8") & String.Empty).Length > 0 And ftp_RemarkAuto8 = "YES" Then
                                disDs_AP.Rows.Add()
                                Dim drr1 As DataRow = disDs_AP.Rows(disDs_AP.Rows.Count - 1)
                                drr1("misc1") = dr("misc1")
                                drr1("prnType") = "MERGEREMA"
                                drr1("prn") = dr("rem8")
                                drr1("prnStatus") = "NO"
                                drr1("sno") = rowsno
                                rowsno = rowsno + 1
                            End If

                        End If
                        ' This splits batch_merge into chunks of ftp_MergeHowMany entries. For
                        ' "B1;B2;B3;" with 2 per chunk, the first pass finds the second ";" at 6
                        ' and prints "B1;B2". p1 then moves to 7, the text runs out, n becomes 9
                        ' and "B3" is printed. The position m carries over between passes. It
                        ' reads the batch_merge column that only the merge paths add.
                        If ftp_MergePrintBase = "AUTO" Then
                            Dim m As Integer = 1
                            Dim n As Integer = 0
                            For p1 As Integer = 1 To Len(dr("batch_merge"))
                                For cntR As Integer = 1 To Val(ftp_MergeHowMany)
                                    n = InStr(m, dr("batch_merge"), ";")
                                    If n = 0 Then
                                        n = m - 1
                                        Exit For
                                    Else
                                        m = n + 1
                                    End If

                                Next
                                If Mid(dr("batch_merge"), p1, n) + String.Empty <> String.Empty Then
                                    disDs_AP.Rows.Add()
                                    Dim drr1 As DataRow = disDs_AP.Rows(disDs_AP.Rows.Count - 1)
                                    drr1("misc1") = dr("misc1")
                                    drr1("prnType") = "MERGEITEM"
                                    drr1("prn") = Mid(dr("batch_merge"), p1, n - p1)
                                    drr1("prnStatus") = "NO"
                                    drr1("sno") = rowsno
                                End If
                                rowsno = rowsno + 1
                                p1 = n
                            Next

                        End If


                    Next

                    ' Bag weights from subDis are grouped by disno. Each group prints "Weight: "
                    ' followed by weight×count entries, starting a new line every ftp_MergeHowMany
                    ' entries, and a Gross line is added when the total count is over 1.
                    If SetupsModule.stp_BagWeightInTransaction = "Y" Then
                        Dim Bcmd As New OleDbCommand
                        Bcmd.Connection = Bcn
                        Bcmd.CommandText = "select 'NO' as prn,* from subDis where voucher=" + myVoucher.ToString + " order by disno,sno "
                        Dim bdaRem As New OleDbDataAdapter(Bcmd)
                        Dim dtSub As New DataTable
                        bdaRem.Fill(dtSub)
                        For Each dr As DataRow In dtSub.Rows
                            ' The prn column starts as 'NO' for every row. Rows printed within
                            ' their disno group are set to 'YES', so the outer loop does not print
                            ' that group again.
                            If dr("prn") = "NO" Then
                                Dim totWt As Double = 0
                                Dim eveNoS As Integer = 0
                                Dim totqtyS As Integer = 0
                                For Each dr2 As DataRow In dtSub.Select("prn='NO' and disno=" & dr("disno"), "sno")
                                    If eveNoS Mod Val(ftp_MergeHowMany) = 0 Then
                                        disDs_AP.Rows.Add()
                                        Dim drr1 As DataRow = disDs_AP.Rows(disDs_AP.Rows.Count - 1)
                                        drr1("misc1") = dr("disno")
                                        drr1("prnType") = "MERGEITEM"
                                        If eveNoS = 0 Then
                                            drr1("prn") = "Weight: "
                                        Else
                                            drr1("prn") = "             "
                                        End If
                                        drr1("prnStatus") = "NO"
                                        drr1("sno") = dr("disno")
                                    End If
                                    Dim drr As DataRow = disDs_AP.Rows(disDs_AP.Rows.Count - 1)
                                    drr("prn") = drr("prn") & Format(Val(dr2("info1")), "0.0") & IIf(Val(dr2("info2")) > 1, "x" & dr2("info2"), "") & ", "
                                    ' Gross weight is the sum of weight × count. For example,
                                    ' 25.0×2 and 30.5×1 give "Weight: 25.0x2, 30.5, " and Gross
                                    ' 80.5, with a Less part added when info3 is positive.
                                    totWt = totWt + Val(dr2("info1") & String.Empty) * Val(dr2("info2") & String.Empty)
                                    totqtyS = totqtyS + Val(dr2("info2") & String.Empty)
                                    dr2("prn") = "YES"
                                    eveNoS = eveNoS + 1
                                Next
                                If totqtyS > 1 Then
                                    disDs_AP.Rows.Add()
                                    Dim drr1 As DataRow = disDs_AP.Rows(disDs_AP.Rows.Count - 1)
                                    drr1("misc1") = dr("disno")
                                    drr1("prnType") = "MERGEITEM"
                                    drr1("prn") = "Gross: " + Format(totWt, "0.0") & IIf(Val(dr("info3")) > 0, "      Less: " & dr("info3"), "")
                                    drr1("prnStatus") = "NO"
                                    drr1("sno") = dr("disno")
                                End If
                            End If
                        Next

                    End If
                    ' Every extra line adds one line to the total used for the page count.
                    totalItemsInBill = totalItemsInBill + disDs_AP.Rows.Count
                End If
                Bcn.Close()
                ' The header variables are built after the connection is closed, once variAble
                ' already holds any outstanding and adjustment entries.
                get_Variables_value_HEADER_LASER_Dictionary(myVoucher)

                ' Math.Round uses banker's rounding, e.g. 45 lines at 20 per page gives 2.25 and
                ' so 2, while 2.5 would also give 2. The check further down adds a page when the
                ' rounded count falls short.
                noOfPage = Math.Round(totalItemsInBill / SetupsModule.ftp_itemLine)


                Dim pc1 As Integer = 0
                ' If the format has a brought-forward field and more than one page, one
                ' carried-forward line is reserved per page break and the page count is redone.
                ' For example, 45 lines at 20 per page reserves 1 line, and 46/20 still rounds to
                ' 2.
                For Each drBqu As DataRow In fdt.Select("Field like '%DT%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='H. BROUGHT F/W'")
                    pc1 = pc1 + 1
                    Exit For
                Next
                If pc1 > 0 And noOfPage > 1 Then 'it work for BF only 
                    pc1 = noOfPage - 1 ' this for C/F ; BF =(totalPage-1)
                    noOfPage = Math.Round((totalItemsInBill + pc1) / SetupsModule.ftp_itemLine)
                Else
                    pc1 = 0
                End If
                Dim sundriestotal As Integer = 0
                ' When a sundries-total field exists, return headings and group lines are reserved
                ' again as sundry lines.
                For Each dr As DataRow In fdt.Select("Field like '%DT%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='I. SUNDRIES TOTAL'")
                    sundriestotal = Bds.Tables("dis_Ret").Rows.Count + totalSelectedRowsForPrint
                Next
                ' The full line need is recomputed from its parts, and at most one page is added.
                ' For example, 2 pages × 20 = 40 is less than 46, so the count becomes 3.
                If (noOfPage * SetupsModule.ftp_itemLine) < (disDs.Rows.Count + Bds.Tables("dis_Ret").Rows.Count) * linebreak + sundriestotal + totalSelectedRowsForPrint + disDs_AP.Rows.Count + pc1 Then
                    noOfPage = noOfPage + 1
                End If

                ' The D.M.P. setting hands the layout to design_DMPformat. The laser document is
                ' then returned without handlers or page settings.
                If SetupsModule.ftp_Dmp = "Y" Then
                    formatHead = "D.M.P."
                    design_DMPformat(myVoucher, myBill)
                Else
                    ' Page number and row counter start fresh for every document.
                    PageNo = 1
                    rowno = 0

                    ' Both handlers are wired here, so they run when the returned document is
                    ' printed.
                    AddHandler laserPrintDocument.BeginPrint, AddressOf Print_BeginPage
                    AddHandler laserPrintDocument.PrintPage, AddressOf Print_LaserPage

                    Get_Printer_Setting_Name(SetupsModule.ftp_PrinterPort)
                    Try
                        If SetupsModule.ftp_PrinterName.Length > 0 Then
                            laserPrintDocument.PrinterSettings.PrinterName = SetupsModule.ftp_PrinterName
                        End If
                        ' The fixed sizes are in hundredths of an inch, the unit PaperSize uses.
                        ' For example, A4 is 827 × 1169, and DEFAULT takes the printer's own paper
                        ' size.
                        If SetupsModule.ftp_PageSize <> "DEFAULT" Then
                            Select Case SetupsModule.ftp_PageSize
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
                            pageHeight = laserPrintDocument.DefaultPageSettings.PaperSize.Height
                            pageWidth = laserPrintDocument.DefaultPageSettings.PaperSize.Width
                        End If
                        ' The printer's default margins are used as the printable bounds.
                        pageBounds_Left = laserPrintDocument.DefaultPageSettings.Margins.Left
                        pageBounds_Top = laserPrintDocument.DefaultPageSettings.Margins.Top
                        pageBounds_Right = laserPrintDocument.DefaultPageSettings.Margins.Right
                        pageBounds_Bottom = laserPrintDocument.DefaultPageSettings.Margins.Bottom
                        pageChangeHeight = 0
                        pageChangeWidth = 0
                        ' Scale factors stay 0 unless a conversion size is set. A target larger in
                        ' both directions uses a fixed 1.21; otherwise each factor is the size
                        ' ratio, e.g. A4 to A5 gives 827/1169 ≈ 0.707 for height and 583/827 ≈
                        ' 0.705 for width.
                        If SetupsModule.ftp_PageSizeToConverted IsNot Nothing Then
                            If SetupsModule.ftp_PageSizeToConverted <> "DEFAULT" Then
                                Select Case SetupsModule.ftp_PageSizeToConverted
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
                                If pageHeight2Convert > pageHeight And pageWidth2Convert > pageWidth Then
                                    pageChangeWidth = 1.21
                                    pageChangeHeight = 1.21
                                ElseIf pageHeight2Convert > 0 And pageWidth2Convert > 0 Then
                                    pageChangeHeight = pageHeight2Convert / pageHeight
                                    pageChangeWidth = pageWidth2Convert / pageWidth

                                End If
                            End If
                        End If

                        ' Any setting other than LANDSCAPE prints in portrait.
                        If SetupsModule.ftp_PageOrt = "LANDSCAPE" Then
                            laserPrintDocument.DefaultPageSettings.Landscape = True
                        Else
                            laserPrintDocument.DefaultPageSettings.Landscape = False
                        End If

                    Catch ex As Exception
                    End Try


                    ' The document name carries the bill number, which lets the job be told apart
                    ' in the print queue.
                    laserPrintDocument.DocumentName = "WAVES - NO-" + myBill
                End If

            Else
                MsgBox("Format name not defined at Default Setups, Please do this", MsgBoxStyle.Information)
            End If
            ' Returned in all normal paths. When no format was found, it is the new document with
            ' no handlers attached.
            Return laserPrintDocument
        Catch ex As Exception
            MsgBox("Format Not found, Please contact software provider")
            MsgBox(ex.Message)
        End Try
        Return laserPrintDocument
    End Function

End Module
