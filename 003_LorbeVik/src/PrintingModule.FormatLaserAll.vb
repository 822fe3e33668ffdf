' Builds a laser-printer PrintDocument for one voucher, printed either as a bill or as a challan.
' It resets the module-level totals, then reads the header row from mdis, or from printDtMdis when
' that table already has rows. It picks a format row from dtMdoc and can fill up to 15 outstanding
' and adjusted pending slots into variAble. Line rows come from dis joined with items and
' supportall, or from printDtBdis when it has rows. From them it works out the line count and the
' page count. Unless the format is D.M.P., it then wires BeginPrint and PrintPage to the module's
' page handlers and sets the printer, page size, margins, scale factors and orientation they read.
Imports System
Imports System.Data
Imports System.Drawing.Printing
Imports System.Text
Imports System.Math
Imports System.Data.OleDb
Imports CaldaTro
Partial Module PrintingModule

    ''' <summary>
    ''' sn picks the DEFAULT format row when formatN is empty. myBill is matched against vcn or
    ''' challan, and myvch is read with Val, so non-numeric text gives voucher 0. grpCode is stored
    ''' in docType and also filters supportall.box_b.
    ''' </summary>
    Public Function format_LaserAll(ByVal sn As Integer, ByVal myBill As String, ByVal myvch As String, _
                ByVal prnCopyNo As Integer, ByVal challan As Boolean, Optional ByVal formatN As String = "", _
                           Optional ByVal grpCode As String = "") As PrintDocument
        ' Any exception shows "Format Error" and returns laserPrintDocument as far as it was
        ' built, which may have no print handlers attached.
        Try

            ' When these tables hold rows, they replace the database reads below. Creating them
            ' when Nothing lets the Rows.Count checks run without a null test.
            If printDtBdis Is Nothing Then
                printDtBdis = New DataTable
            End If
            If printDtMdis Is Nothing Then
                printDtMdis = New DataTable
            End If

            docType = grpCode
            OldRowNo = 0

            ' These accumulators are module-level and keep their values between calls, so each new
            ' document starts them from zero.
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

            myVoucher = Val(myvch)
            myVcn = myBill
            meAsChallan = challan
            chkMergePrintOnNextPage = False

            ' Holds remark lines gathered in AUTO merge or remark mode: the text, the kind
            ' "MERGEREMA", the owning row's misc1, a per-item order number and a status that
            ' starts as "NO".
            disDs_AP = New DataTable
            disDs_AP.Columns.Add("prn", GetType(String))
            disDs_AP.Columns.Add("prnType", GetType(String))
            disDs_AP.Columns.Add("Misc1", GetType(Double))
            disDs_AP.Columns.Add("sno", GetType(Double))
            disDs_AP.Columns.Add("prnStatus", GetType(String))

            ' A fresh document per call keeps handlers added by an earlier call off this one.
            laserPrintDocument = New PrintDocument

            Using cn As New OleDbConnection(connectionString)
                cn.Open()
                ' The header is queried only when no preloaded header row was supplied.
                If printDtMdis.Rows.Count = 0 Then
                    Dim cmdText As String
                    If Not meAsChallan Then
                        ' The voucher number goes into the text through Val, so only a number can
                        ' appear there. The bill value is bound to the single positional "?", and
                        ' OleDb ignores the "@vcn" name.
                        cmdText = "SELECT * FROM mdis WHERE voucher=" & Val(myvch) & " AND vcn=?"
                    Else
                        cmdText = "SELECT * FROM mdis WHERE voucher=" & Val(myvch) & " AND challan=?"
                    End If
                    Using da2 As New OleDbDataAdapter(cmdText, cn)
                        ' Appending "" turns a Nothing bill into an empty string, so the parameter
                        ' is never null.
                        da2.SelectCommand.Parameters.AddWithValue("@vcn", myVcn & "")
                        mdisDs = New DataSet
                        da2.Fill(mdisDs, "mdis")
                    End Using
                End If

                ' Only the first header row is used. If the query returned none, Rows(0) throws
                ' and the catch reports it.
                Dim dr As DataRow = If(printDtMdis.Rows.Count = 0, mdisDs.Tables("mdis").Rows(0), printDtMdis.Rows(0))
                tranType = dr("type")

                Dim dis_drls() As DataRow

                ' For sales with no format given, the first SERIES row whose parnam is a prefix of
                ' the bill number supplies the format. The bill number is vcn when account is "Y",
                ' otherwise challan. For example, parnam "AB" matches vcn "AB123" because Mid(vcn,
                ' 1, 2) = "AB".
                If stp_FormatFromSeriesSALE = "Y" And tranType = "S" And formatN = "" Then
                    Dim drTemp = dtSupportAll.Select("sgcode='SERIES' AND parnam<>''")
                    For Each drv As DataRow In drTemp
                        If Mid(If(dr("account") = "Y", dr("vcn"), dr("challan")), 1, Len(Trim(drv("parnam") & String.Empty))) = Trim(drv("parnam") & String.Empty) Then
                            formatN = drv("form") & String.Empty
                            Exit For
                        End If
                    Next
                End If

                Dim str2 As String
                If formatN.Length > 0 Then
                    ' Quotes are doubled so a format name containing an apostrophe stays a valid
                    ' DataTable filter.
                    str2 = "frmname='" & Replace(formatN.Trim, "'", "''") & "' and sno=1 AND frmtype<>'DEFAULT'"
                Else
                    str2 = "frmtype='DEFAULT' and sno = " & sn
                End If
                dis_drls = dtMdoc.Select(str2, "sno")

                ' The named branch takes frmtype as the format type. The default branch takes
                ' misc2 as the type and frmname as the name. Both hand type and name to
                ' load_fromat_Setups.
                If dis_drls.Length > 0 Then
                    Dim drv As DataRow = dis_drls(0)
                    If formatN.Length > 0 Then
                        fType = drv("frmtype")
                        load_fromat_Setups(Trim(fType), Trim(formatN), 0)
                    Else
                        fType = drv("misc2")
                        fName = drv("frmname")
                        formatHead = drv("frmhead").ToString
                        load_fromat_Setups(Trim(fType), Trim(fName), 0)
                    End If
                    FormatName = fName
                    formatTyp = fType

                Else
                    ' Without a format row, the returned document has no print handlers, so it
                    ' prints nothing.
                    MsgBox("Format name not defined at Default Setups", MsgBoxStyle.Information)
                    Return laserPrintDocument
                End If
                ' A new dictionary each call matters because Add throws on a duplicate key.
                variAble = New Dictionary(Of String, String)
                ' Fills up to 15 unpaid entries for the party in codep, earliest due date first.
                ' Received is |final| − balance. For example, final −1000 and balance 400 give
                ' amount 1000 and received 600.
                If stp_OutstandingVaribale = "Y" Then
                    Dim cmdText As String = "SELECT TOP 15 dDate, vcn, final, balance, duedate FROM PENDINGS WHERE ord=? AND balance<>0 ORDER BY duedate"
                    Using cmdPend As OleDbCommand = New OleDbCommand(cmdText, cn)
                        cmdPend.Parameters.AddWithValue("@ord", dr("codep") & "")
                        Using dr_Pend As OleDbDataReader = cmdPend.ExecuteReader
                            Dim iKounter As Integer = 1

                            Do While dr_Pend.Read
                                variAble.Add("BH_OUTSNO_" & iKounter, iKounter)
                                variAble.Add("BH_OUTDATE_" & iKounter, dr_Pend("dDate") & "")
                                variAble.Add("BH_OUTENTRYNO_" & iKounter, dr_Pend("vcn") & "")
                                variAble.Add("BH_OUTAMOUNT_" & iKounter, Math.Abs(Val(dr_Pend("final"))))
                                variAble.Add("BH_OUTRECEIVE_" & iKounter, Math.Abs(Val(dr_Pend("final"))) - Val(dr_Pend("balance")))
                                variAble.Add("BH_OUTBALANCE_" & iKounter, dr_Pend("balance"))
                                variAble.Add("BH_OUTDUEDATE_" & iKounter, dr_Pend("duedate") & "")
                                ' Days from the due date to today. This is negative when the due
                                ' date is still ahead. Example: due on the 10th, printed on the
                                ' 15th gives 5. Blank when the row has no due date.
                                variAble.Add("BH_OUTOVERDAYS_" & iKounter, If(IsDBNull(dr_Pend("duedate")), "", DateDiff(DateInterval.Day, CType(dr_Pend("duedate"), Date), Date.Today.Date).ToString))
                                iKounter += 1
                            Loop
                            ' Blank slots pad the list so every key from 1 to 15 exists. After 15
                            ' rows iKounter is 16 and this loop does not run.
                            For i As Integer = iKounter To 15
                                variAble.Add("BH_OUTSNO_" & i, i)
                                variAble.Add("BH_OUTDATE_" & i, "")
                                variAble.Add("BH_OUTENTRYNO_" & i, "")
                                variAble.Add("BH_OUTAMOUNT_" & i, "")
                                variAble.Add("BH_OUTRECEIVE_" & i, "")
                                variAble.Add("BH_OUTBALANCE_" & i, "")
                                variAble.Add("BH_OUTDUEDATE_" & i, "")
                                variAble.Add("BH_OUTOVERDAYS_" & i, "")

                            Next

                        End Using

                    End Using

                    'PENDINGS ADJUST
                    cmdText = "SELECT TOP 15 dDate, vcn, final FROM PEND WHERE voucher=" & Val(myvch)
                    ' Entries adjusted against this voucher, capped at 15 like the outstanding
                    ' list and padded the same way.
                    Using cmdPend As OleDbCommand = New OleDbCommand(cmdText, cn)

                        Using dr_Pend As OleDbDataReader = cmdPend.ExecuteReader
                            Dim iKounter As Integer = 1

                            Do While dr_Pend.Read
                                variAble.Add("BH_ADJSNO_" & iKounter, iKounter)
                                variAble.Add("BH_ADJDATE_" & iKounter, dr_Pend("dDate") & "")
                                variAble.Add("BH_ADJENTRYNO_" & iKounter, dr_Pend("vcn") & "")
                                variAble.Add("BH_ADJRECEIVE_" & iKounter, Math.Abs(Val(dr_Pend("final"))))
                                iKounter += 1
                            Loop
                            For i As Integer = iKounter To 15
                                variAble.Add("BH_ADJSNO_" & i, i)
                                variAble.Add("BH_ADJDATE_" & i, "")
                                variAble.Add("BH_ADJENTRYNO_" & i, "")
                                variAble.Add("BH_ADJRECEIVE_" & i, "")

                            Next

                        End Using

                    End Using

                End If

                ' Line rows match on vcn unless the voucher is printed as a challan and its header
                ' account is "C". The header query above, by contrast, used challan whenever
                ' challan was True.
                Dim chkChlVcn As String = "vcn"

                If challan = True Then
                    If dr("account") = "C" Then
                        chkChlVcn = "challan"
                    End If
                End If

                ''******   IF CANCELED ENTRY, THEN PRINT "** CANCEL **"
                isCancel = If(dr("canc") = "Y", "** CANCEL **", "")
                ' Lines are queried only when no preloaded lines were supplied.
                If printDtBdis.Rows.Count = 0 Then
                    Dim indexOn As String
                    ' ftp_IndexOn chooses the ORDER BY. "C" and any unlisted code fall to the
                    ' group name s.sname.
                    Select Case ftp_IndexOn
                        Case "I"
                            indexOn = "i.billname"
                        Case "D"
                            indexOn = "i.name"
                        Case "U"
                            indexOn = "i.unit2, i.unit"
                        Case "R"
                            indexOn = "i.rackno"
                        Case "T"
                            indexOn = "d.tax, d.ssta"
                        Case "H"
                            indexOn = "d.challan, d.misc1"
                        Case "S"
                            indexOn = "d.flg, d.misc1"
                        Case Else
                            indexOn = "s.sname"
                    End Select
                    Dim strSel1 As New StringBuilder
                    ' sfrateqty is sfrate × qty computed in the query. The joins are written in
                    ' WHERE, so a dis row with no matching items or supportall row is dropped.
                    strSel1.Append("SELECT d.*, (d.sfrate*d.qty) as sfrateqty, i.billname, i.name, i.unit, i.unit2, i.rackno, i.secondName, ")
                    strSel1.Append("i.sec1, i.sec2, i.sec3, i.sec4, i.sec5, i.sec6, i.sec7, i.sec8, i.gcode, s.sname ")
                    strSel1.Append("FROM dis as d, supportall as s, items as i ")
                    strSel1.Append("WHERE d.voucher=" & Val(myvch) & " AND d." & chkChlVcn & "=? AND d.mfritem<>'DELETE' ")
                    strSel1.Append("AND i.code=d.code ")
                    ' Code "C" groups lines by category through gcode2 and CATEG rows. Every other
                    ' code uses gcode and GROUP rows.
                    If ftp_IndexOn = "C" Then
                        strSel1.Append("AND s.code=i.gcode2 AND s.sgcode='CATEG' ")
                    Else
                        strSel1.Append("AND s.code=i.gcode AND s.sgcode='GROUP' ")
                    End If
                    ' For type "L" with this party code, only rows flagged "L" are printed.
                    If dr("type") = "L" And dr("codep") = "165" Then strSel1.Append("AND d.flg='L' ")

                    If dr("type") = "M" Then strSel1.Append("AND d.flag<>'5' ")
                    If grpCode.Length > 0 Then
                        ' grpCode is placed in the text as written, unquoted, so the comparison
                        ' with box_b is numeric.
                        strSel1.Append("AND s.box_b=" & grpCode & " ")
                    End If
                    strSel1.Append("ORDER BY " & indexOn)
                    Using da1 As New OleDbDataAdapter(strSel1.ToString, cn)
                        da1.SelectCommand.Parameters.AddWithValue("@bill", myBill & "")
                        Bds = New DataSet
                        da1.Fill(Bds, "dis")
                    End Using
                Else
                    ' The preloaded lines are copied into a table named "dis" with the same
                    ' schema, so later code reads both sources the same way.
                    Bds = New DataSet
                    Dim dt As DataTable = printDtBdis.Clone
                    Bds.Tables.Add(dt)
                    Bds.Tables(0).TableName = "dis"
                    For Each dr1 As DataRow In printDtBdis.Rows
                        Bds.Tables("dis").ImportRow(dr1)
                    Next
                End If

                ' Four helper columns are added, so xxxTemp is null on every row. The select
                ' therefore returns all rows, sorted by mergeBaseCol, and imports them into disDs
                ' in that order. Optical companies using FromTo sort by billname, cyl and sph; all
                ' others sort by misc1.
                If ftp_MergeOn = "ITEM" Then
                    Bds.Tables("dis").Columns.Add("xxxTemp", GetType(String))
                    Bds.Tables("dis").Columns.Add("batch_merge", GetType(String))
                    Bds.Tables("dis").Columns.Add("batch_merge2", GetType(String))
                    Bds.Tables("dis").Columns.Add("batch_mergeQ", GetType(String))
                    disDs = Bds.Tables("dis").Clone
                    Dim mergeBaseCol As String = If(InStr(MainModule.comptype, "OPTICAL") > 0 And ftp_MergeOnBases = "FromTo", "billname,cyl,sph", "misc1")
                    Dim dvDisChk As DataRow() = Bds.Tables("dis").Select("xxxTemp IS NULL", mergeBaseCol)
                    For Each drItem As DataRow In dvDisChk
                        Dim sbDisDvSelect As New StringBuilder
                        sbDisDvSelect.Append("xxxTemp IS NULL and code=" & drItem("code") & " and rate=" & drItem("rate"))
                        sbDisDvSelect.Append(" and disc1=" & drItem("disc1") & " and disc2=" & drItem("disc2"))

                        disDs.ImportRow(drItem)
                    Next
                ElseIf ftp_MergeOn = "GROUP" Then
                    ' Only the schema is cloned, so disDs has no rows here and contributes nothing
                    ' to the line count below.
                    disDs = New DataTable
                    disDs = Bds.Tables("dis").Clone
                Else
                    disDs = Bds.Tables("dis").Copy
                End If
                ' The snapshot is taken after the merge choice, so the return flags come from the
                ' rows actually printed.
                Dim disDsCopy As DataTable = disDs.Copy
                ' dis_Ret gets one row per distinct return flag found. Types L and S look for R
                ' and W, type P looks for B and Q, and other types find none.
                Bds.Tables.Add("dis_Ret")
                Bds.Tables("dis_Ret").Columns.Add("flg", GetType(String))
                Dim tItemSelectDis_Ret As String = ""
                Select Case dr("type")
                    Case "L"
                        tItemSelectDis_Ret = "flg='R' OR flg='W'"
                    Case "S"
                        tItemSelectDis_Ret = "flg='R' OR flg='W'"
                    Case "P"
                        tItemSelectDis_Ret = "flg='B' OR flg='Q'"
                End Select
                If tItemSelectDis_Ret <> "" Then
                    Dim ItemFlgS As IEnumerable(Of String) = disDsCopy.Select(tItemSelectDis_Ret).Select(Function(r) r("flg").ToString).Distinct
                    For Each ItRow As String In ItemFlgS
                        Bds.Tables("dis_Ret").Rows.Add(ItRow)
                    Next
                End If

                ' have_Returns is only ever set to True here, never cleared.
                If Bds.Tables("dis_Ret").Rows.Count > 0 Then
                    have_Returns = True
                End If

                ' groupCount is the number of group headings the chosen ordering will produce.
                ' Unlisted codes leave it 0.
                Dim groupCount As Integer = 0
                Select Case ftp_IndexOn
                    Case "G"
                        groupCount = disDs.AsEnumerable.Select(Function(r) r("gcode")).Distinct.Count
                    Case "C"
                        groupCount = disDs.AsEnumerable.Select(Function(r) r("sname")).Distinct.Count
                    Case "R"
                        ' This count comes from SQL over all dis rows of the voucher, without the
                        ' bill, merge or group filters applied to disDs.
                        Dim cmdText As String = "select count(distinct i.rackno) from items as i,dis as d where i.code=d.code and d.voucher=" & myVoucher
                        Using cmdCount As OleDbCommand = New OleDbCommand(cmdText, cn)
                            groupCount = Val(cmdCount.ExecuteScalar)
                        End Using
                    Case "T"
                        ' Tax and ssta are joined as text, so each distinct pair counts as one
                        ' group.
                        groupCount = disDs.AsEnumerable.Select(Function(r) r("tax").ToString & r("ssta").ToString).Distinct.Count
                    Case "H"
                        groupCount = disDs.AsEnumerable.Select(Function(r) r("challan")).Distinct.Count
                    Case "S"
                        groupCount = disDs.AsEnumerable.Select(Function(r) r("flg")).Distinct.Count
                End Select

                'LINE-COUNT
                linebreak = 1
                ' The first non-"**" LINE field in the items section sets how many print lines
                ' each entry takes. For example, "LINE(2)" gives linebreak 1 + 2 = 3. If parsing
                ' fails, the empty catch keeps 1.
                Dim xLineDr() As DataRow = dtMdoc.Select("frmname='" & Replace(Trim(FormatName), "'", "''") & "' AND Field like '%LINE%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='C. ITEMS'")
                If xLineDr.Length > 0 Then
                    Try
                        linebreak += Val(Split(Split(xLineDr(0).Item("field"), "(")(1), ")")(0))
                    Catch

                    End Try

                End If
                ' With index headings printed and a DT field in the subtotal section, each group
                ' takes two lines: a heading and a subtotal.
                If (ftp_IndexHeadPrint = "Y") AndAlso dtMdoc.Select("frmname='" & Replace(Trim(FormatName), "'", "''") & "' AND Field like '%DT%' AND FRMhead='E. SUB TOTAL'").Length > 0 Then
                    groupCount = groupCount * 2
                End If
                'possible no of Line 
                totalItemsInBill = Int((disDs.Rows.Count + Bds.Tables("dis_Ret").Rows.Count + groupCount) * linebreak)
                ' totalItemsInBill above is Int((item rows + return flags + groupCount) ×
                ' linebreak). For example, 10 items, 1 flag, 2 groups and linebreak 2 give 26. In
                ' AUTO mode, each non-empty rem1–rem8 becomes a disDs_AP row, numbered from 1
                ' within its item, and adds one unscaled line.
                If ftp_MergePrintBase = "AUTO" Or ftp_RemarkPrintBase = "AUTO" Then
                    For Each xDr As DataRow In disDs.Rows
                        Dim remSno As Integer = 1
                        For rNow As Integer = 1 To 8
                            Dim xNow As String = xDr("rem" & rNow).ToString
                            If xNow.Length > 0 Then
                                disDs_AP.Rows.Add(xNow, "MERGEREMA", xDr("misc1"), remSno, "NO")
                                remSno += 1
                            End If
                        Next
                    Next
                    totalItemsInBill += disDs_AP.Rows.Count
                End If



                get_Variables_value_HEADER_LASER_Dictionary(myVoucher)
                ' CLng rounds to nearest, half to even, so the next line corrects any rounding
                ' down. For example, 25/10 = 2.5 gives 2, which becomes 3; 35/10 = 3.5 gives 4,
                ' which stays 4. A zero ftp_itemLine makes CLng throw and ends in the catch.
                noOfPage = CLng(CDbl(totalItemsInBill) / ftp_itemLine)
                If noOfPage * ftp_itemLine < totalItemsInBill Then noOfPage += 1


                ' The D.M.P. path adds no print handlers to laserPrintDocument, so the returned
                ' document prints nothing by itself.
                If ftp_Dmp = "Y" Then
                    formatHead = "D.M.P."
                    DmpPrintingModule.design_DMPformat(myVoucher, myBill)
                Else

                    ' PageNo and rowno are reset so the first PrintPage call starts on page 1 at
                    ' the first row.
                    PageNo = 1
                    rowno = 0
                    AddHandler laserPrintDocument.BeginPrint, AddressOf Print_BeginPage
                    AddHandler laserPrintDocument.PrintPage, AddressOf PrintingModule.Print_LaserPage
                    Get_Printer_Setting_Name(ftp_PrinterPort)

                    ' An empty ftp_PrinterName leaves the system default printer in place.
                    If ftp_PrinterName.Length > 0 Then
                        laserPrintDocument.PrinterSettings.PrinterName = ftp_PrinterName
                    End If


                    ' Sizes are in hundredths of an inch, the unit PaperSize uses. A4 827 × 1169
                    ' means 8.27 × 11.69 inches.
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
                        pageHeight = laserPrintDocument.DefaultPageSettings.PaperSize.Height
                        pageWidth = laserPrintDocument.DefaultPageSettings.PaperSize.Width

                    End If

                    ' Margins come from the printer's default settings in the same
                    ' hundredths-of-an-inch unit. The page-size choice above does not change them.
                    pageBounds_Left = laserPrintDocument.DefaultPageSettings.Margins.Left
                    pageBounds_Top = laserPrintDocument.DefaultPageSettings.Margins.Top

                    pageBounds_Right = laserPrintDocument.DefaultPageSettings.Margins.Right
                    pageBounds_Bottom = laserPrintDocument.DefaultPageSettings.Margins.Bottom

                    ' Zero factors mean no conversion. They stay zero unless both target
                    ' dimensions below are positive.
                    pageChangeHeight = 0
                    pageChangeWidth = 0

                    If Not String.IsNullOrEmpty(ftp_PageSizeToConverted) AndAlso ftp_PageSizeToConverted <> "DEFAULT" Then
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

                        If pageHeight2Convert > 0 And pageWidth2Convert > 0 Then
                            ' The factors are target ÷ source. For example, converting A4 to A5
                            ' gives 827/1169 ≈ 0.707 for height and 583/827 ≈ 0.705 for width.
                            pageChangeHeight = pageHeight2Convert / pageHeight
                            pageChangeWidth = pageWidth2Convert / pageWidth
                        End If
                    End If

                    ' Only the exact text "LANDSCAPE" turns landscape on; anything else prints
                    ' portrait.
                    laserPrintDocument.DefaultPageSettings.Landscape = ftp_PageOrt = "LANDSCAPE"
                    ' The name shown in the print queue carries the bill number.
                    laserPrintDocument.DocumentName = "WAVES - NO-" & myBill
                End If
            End Using
            ' The caller prints or previews this document. The handlers then read the module state
            ' set above.
            Return laserPrintDocument
        Catch ex As Exception
            MsgBox("Format Error: " + ex.Message)
            Return laserPrintDocument
        End Try
    End Function

End Module
