' Loads the mdoc and prnSetup tables into module-level DataTables and turns one print format's
' mdoc rows into the ftp_* settings and flags that the printing code reads. DataTable_MDOC must
' run before load_fromat_Setups_Old, because the loader only queries dtMdoc in memory with
' DataTable.Select and never touches the database. If dtMdoc is Nothing, the lookups throw and the
' empty Catch blocks swallow the error, so the settings silently keep their earlier values. The
' many public counters, print objects and geometry fields are shared state that lives as long as
' the module.
Imports System.Data.OleDb
Imports System.Drawing.Printing

Partial Module PrintingModule
    ''' <summary>
    ''' Holds every row of the mdoc table. It is replaced wholesale on each DataTable_MDOC call and
    ''' is filtered in memory by load_fromat_Setups_Old.
    ''' </summary>
    Public dtMdoc As DataTable
    ''' <summary>
    ''' Holds every row of prnSetup, filled by DataTable_PrnSetup with the same open, fill and close
    ''' pattern.
    ''' </summary>
    Public dtPrnSetup As DataTable
    ''' <summary>
    ''' FormatName, formatTyp and formatHead are assigned only when load_fromat_Setups_Old gets sn
    ''' &gt; 0 and finds a matching DEFAULT row. Otherwise they keep whatever value they had before.
    ''' </summary>
    Public FormatName As String
    Public FormatDetail As String
    Public formatTyp As String
    Public formatHead As String


    Public printDtBdis As DataTable   'Print Billwise Dis Table
    Public printDtMdis As DataTable   'Print Multiple Itemwise Dis Table
    Public PrintType As Integer
    Public fType As Object
    Public fName As String
    Public totalItemsInBill As Integer
    Public PageNo, noOfPage As Long
    Public TOTQTY As Double
    Public TOTQTY1 As Double
    Public TOTQTY2 As Double
    Public TOTQTYFREE As Double
    Public OLDROW As Double
    Public TOTQTYret As Double
    Public TOTQTY1ret As Double
    Public TOTQTY2ret As Double
    Public TOTQTYFREERET As Double
    Public TotQty_Kgs As Double = 0
    Public TotQty_Pcs As Double = 0

    ''' <summary>
    ''' These three are declared without New, so they stay Nothing until some code assigns them.
    ''' </summary>
    Public laserPrintDocument As Drawing.Printing.PrintDocument
    Public LaserPrintDialog As PrintDialog
    Public LaserPrintPreviewDialog As PrintPreviewDialog


    Public Bquery As String
    Public Bda As OleDbDataAdapter
    Public Bds As DataSet
    Private mdisDs As DataSet
    Public disDs, disDs_AP As DataTable
    Private ItemDs As DataSet
    Public myViewMe As DataTable

    Private x1, y1 As Short
    Private x2, y2 As Short
    Private LineSize As Short
    Private R, G, B As Short
    Private picBack As Integer
    Private myVoucher As Double
    Private myVcn As String
    Private meAsChallan As Boolean
    Public printCopiesNo As Integer
    ''' <summary>
    ''' Unlike the print objects above, this controller is created as soon as the module
    ''' initialises. WithEvents lets Handles clauses bind to its events.
    ''' </summary>
    Friend WithEvents ppc As New PreviewPrintController
    Public fdt As DataTable


    Private linebreak As Integer = 1
    Private docType, isCancel, tranType As String
    Private have_Returns As Boolean = False

    Private rateaXqty As Double = 0
    Private mrpXqty As Double = 0
    Private mrpXqtyfree As Double = 0

    Private OldRowNo As Double
    Private chkMergePrintOnNextPage As Boolean 'this boolen use for margerprinAsCforAllFormatPrint print only once
    Private rownoMergePrint As Integer = 0
    Private tpcsTot As Double = 0
    Private tpcsTotRet As Double = 0


    Public pageHeight2Convert, pageWidth2Convert As Double
    Public pageHeight, pageWidth As Integer
    Public pageChangeHeight, pageChangeWidth As Double

    Public pageBounds_Left, pageBounds_Top, pageBounds_Right, pageBounds_Bottom As Integer
    Private myPrintAction As PrintAction
    Private _imageCache As New Dictionary(Of String, Image)

    Private variAble As New Dictionary(Of String, String)


    ''' <summary>
    ''' Opens a fresh connection, reads all of mdoc into a new DataTable and closes the connection
    ''' again, so later format lookups need no database access.
    ''' </summary>
    Public Sub DataTable_MDOC()
        Dim ConDispObj As New OleDbConnection
        Try
            ConDispObj.ConnectionString = connectionString
            ConDispObj.Open()

            Dim cmd_GETRECORD As New OleDbCommand
            cmd_GETRECORD = New OleDbCommand
            cmd_GETRECORD.Connection = ConDispObj
            cmd_GETRECORD.CommandText = "select * from mdoc"
            Dim DAREP As New OleDbDataAdapter(cmd_GETRECORD)
            ' A new table is created only once Open has succeeded. If Open fails, dtMdoc still
            ' points to the previous table, which may be Nothing on the first call.
            dtMdoc = New DataTable
            DAREP.Fill(dtMdoc)
        Catch ex As Exception
            ' The error is shown to the user and not rethrown, so callers carry on as if the load
            ' worked.
            MsgBox(ex.ToString)
        Finally
            ' Finally closes the connection on both the success and the failure path. Calling
            ' Close on a connection that never opened does not throw.
            ConDispObj.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern as DataTable_MDOC, but for prnSetup: each call creates a new connection and
    ''' replaces dtPrnSetup with a freshly filled table.
    ''' </summary>
    Public Sub DataTable_PrnSetup()
        Dim ConDispObj As New OleDbConnection
        Try
            ConDispObj.ConnectionString = connectionString
            ConDispObj.Open()

            Dim cmd_GETRECORD As New OleDbCommand
            cmd_GETRECORD = New OleDbCommand
            cmd_GETRECORD.Connection = ConDispObj
            cmd_GETRECORD.CommandText = "select * from prnSetup"
            Dim DAREP As New OleDbDataAdapter(cmd_GETRECORD)
            dtPrnSetup = New DataTable
            DAREP.Fill(dtPrnSetup)
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            ConDispObj.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Reads one format's SETTING rows from dtMdoc into the ftp_* globals by position, then sets
    ''' the "Y" flags from the format's field rows. VB names are case-insensitive, so inside this
    ''' method ftype and fname mean the ByRef parameters, not the module fields fType and fName.
    ''' </summary>
    Public Sub load_fromat_Setups_Old(ByRef ftype As String, ByRef fname As String, Optional sn As Integer = 0)
        Dim mstring As String = String.Empty
        Try


            Dim dt As DataTable
            Dim k As Integer
            ' With sn > 0, the DEFAULT row that has this sno picks the format. Its misc2 and
            ' frmname overwrite the caller's ftype and fname through ByRef before the SETTING
            ' lookup runs.
            If sn > 0 Then
                mstring = "frmtype='DEFAULT' and sno = " & sn & " "
                Dim dr() As DataRow = dtMdoc.Select(mstring)
                ' If several rows match, the last one wins. If none match, ftype and fname keep
                ' the values the caller passed in.
                For Each drMdoc In dr
                    ftype = drMdoc("misc2")
                    fname = drMdoc("frmname")
                    formatHead = drMdoc("frmhead")

                    FormatName = fname
                    formatTyp = ftype
                Next
            End If

            ' Trim strips padding from both sides, so a caller value such as "GST " still matches
            ' a stored "GST".
            mstring = "frmtype = '" & Trim(ftype) & "' and frmname = '" & Trim(fname) & "' and frmhead = 'SETTING'"

            dt = New DataTable
            ' Clone copies only the schema, giving an empty table with the same columns, so
            ' ImportRow can add just the selected rows.
            dt = dtMdoc.Clone

            ' Sorting by sno matters because each setting is identified only by its position in
            ' this sorted list, not by a key.
            Dim dr22() As DataRow = dtMdoc.Select(mstring, "sno")
            For Each drw In dr22
                dt.ImportRow(drw)
            Next


            ' k walks the sorted rows one at a time. A complete read needs 81 SETTING rows (k = 0
            ' to 80): the first row is the head line count, the tenth (k = 9) is ftp_MergeOn and
            ' the last is ftp_ShowPrintableArea. With fewer rows, Rows(k) throws at the first
            ' missing index and the empty Catch ends this block. Every setting read before that
            ' point stays assigned, and every later one keeps its previous value.
            k = 0
            If dt.Rows.Count > 0 Then
                ' Val parses the leading number of the text. "12abc" gives 12, and empty or
                ' non-numeric text gives 0, so line counts and margins come out as 0 rather than
                ' raising an error.
                ftp_headLine = Val(dt.Rows(k).Item("misc").ToString)  'lr(9)
                k = k + 1
                ftp_itemLine = Val(dt.Rows(k).Item("misc").ToString) 'lr(10)
                k = k + 1
                ftp_footLine = Val(dt.Rows(k).Item("misc").ToString) 'lr(11)
                k = k + 1
                ftp_TotLine = Val(dt.Rows(k).Item("misc").ToString) 'lr(12)
                k = k + 1
                ftp_FWDLine = Val(dt.Rows(k).Item("misc").ToString) 'lr(13)
                k = k + 1
                ftp_PrintCopies = Val(dt.Rows(k).Item("misc").ToString) 'lr(14)
                k = k + 1
                ftp_PixelLine = Val(dt.Rows(k).Item("misc").ToString) 'lr(15)
                k = k + 1
                ftp_LeftMargin = Val(dt.Rows(k).Item("misc").ToString) 'lr(16)
                k = k + 1
                ftp_TopMargin = Val(dt.Rows(k).Item("misc").ToString) 'lr(17)

                k = k + 1
                ' From here on, most settings are copied as raw text rather than parsed with Val,
                ' so later checks compare strings.
                ftp_MergeOn = dt.Rows(k).Item("misc").ToString 'lr(18)
                k = k + 1
                ftp_CopyName1 = dt.Rows(k).Item("misc").ToString 'lr(19)
                k = k + 1
                ftp_CopyName2 = dt.Rows(k).Item("misc").ToString 'lr(20)
                k = k + 1
                ftp_CopyName3 = dt.Rows(k).Item("misc").ToString 'lr(21)
                k = k + 1
                ftp_CopyName4 = dt.Rows(k).Item("misc").ToString 'lr(22)
                k = k + 1

                ftp_SR_FromColumn = Val(dt.Rows(k).Item("misc").ToString) 'lr(23)
                k = k + 1
                ftp_SR_Head = dt.Rows(k).Item("misc").ToString 'lr(24)
                k = k + 1
                ftp_SRWS_Head = dt.Rows(k).Item("misc").ToString 'lr(25)
                k = k + 1
                ftp_REPL_Head = dt.Rows(k).Item("misc").ToString 'lr(26)
                k = k + 1
                ftp_SpaceBtGrandTotal = dt.Rows(k).Item("misc").ToString 'lr(27)
                k = k + 1
                ftp_PrinterPort = dt.Rows(k).Item("misc").ToString 'lr(28)
                k = k + 1
                ftp_SpaceBtSundriesTotal = dt.Rows(k).Item("misc").ToString 'lr(29)
                k = k + 1
                ftp_IndexOn = dt.Rows(k).Item("misc").ToString 'lr(30) 
                k = k + 1
                ftp_IndexHeadPrint = dt.Rows(k).Item("misc").ToString 'lr(31)
                k = k + 1
                ftp_IndexHeadPrintColumn = dt.Rows(k).Item("misc").ToString 'lr(32)
                k = k + 1
                ftp_IndexSubTotal = dt.Rows(k).Item("misc").ToString 'lr(33)
                k = k + 1
                ftp_IndexSeperatePrint = dt.Rows(k).Item("misc").ToString 'lr(34)

                k = k + 1
                ftp_DupliHoriCol = dt.Rows(k).Item("misc").ToString 'lr(35)
                k = k + 1
                ftp_DupliHoriHead1 = dt.Rows(k).Item("misc").ToString 'lr(36)
                k = k + 1
                ftp_DupliHoriHead2 = dt.Rows(k).Item("misc").ToString 'lr(37)
                k = k + 1
                ftp_DupliVertRow = dt.Rows(k).Item("misc").ToString 'lr(38)
                k = k + 1
                ftp_DupliVertHead1 = dt.Rows(k).Item("misc").ToString 'lr(39)
                k = k + 1
                ftp_DupliVertHead2 = dt.Rows(k).Item("misc").ToString 'lr(40)
                k = k + 1


                ' k advances by exactly one per setting, so ftp_Dmp takes the row straight after
                ' ftp_DupliVertHead2, whatever the trailing lr labels suggest.
                ftp_Dmp = dt.Rows(k).Item("misc").ToString 'lr(42)
                k = k + 1
                ftp_PageSize = dt.Rows(k).Item("misc").ToString 'lr(43)
                k = k + 1
                ftp_PageOrt = dt.Rows(k).Item("misc").ToString 'lr(44)

                k = k + 1
                ftp_MergeOnBases = dt.Rows(k).Item("misc").ToString 'lr(45)
                k = k + 1
                ftp_MergePrintBase = dt.Rows(k).Item("misc").ToString 'lr(46)
                k = k + 1
                ftp_MergePrintPos = dt.Rows(k).Item("misc").ToString 'lr(47)
                k = k + 1
                ftp_MergeHowMany = dt.Rows(k).Item("misc").ToString 'lr(48)
                k = k + 1
                ftp_RemarkPrintBase = dt.Rows(k).Item("misc").ToString 'lr(49)
                k = k + 1
                ftp_RemarkPrintPos = dt.Rows(k).Item("misc").ToString 'lr(50)
                k = k + 1
                ftp_CopyNameActuleBases = dt.Rows(k).Item("misc").ToString 'lr(51)
                k = k + 1
                ftp_RemarkAuto1 = dt.Rows(k).Item("misc").ToString 'lr(52)
                k = k + 1
                ftp_RemarkAuto2 = dt.Rows(k).Item("misc").ToString 'lr(53)
                k = k + 1
                ftp_RemarkAuto3 = dt.Rows(k).Item("misc").ToString 'lr(54)
                k = k + 1
                ftp_RemarkAuto4 = dt.Rows(k).Item("misc").ToString 'lr(55)
                k = k + 1
                ftp_RemarkAuto5 = dt.Rows(k).Item("misc").ToString 'lr(56)
                k = k + 1
                ftp_RemarkAuto6 = dt.Rows(k).Item("misc").ToString 'lr(57)
                k = k + 1
                ftp_RemarkAuto7 = dt.Rows(k).Item("misc").ToString 'lr(58)
                k = k + 1
                ftp_RemarkAuto8 = dt.Rows(k).Item("misc").ToString 'lr(59)
                k = k + 1


                ftp_CopyName5 = dt.Rows(k).Item("misc").ToString 'lr(60)

                k = k + 1
                ftp_CopyName6 = dt.Rows(k).Item("misc").ToString 'lr(61)
                k = k + 1
                ftp_CopyName7 = dt.Rows(k).Item("misc").ToString 'lr(62)
                k = k + 1
                ftp_CopyName8 = dt.Rows(k).Item("misc").ToString 'lr(63)
                k = k + 1
                ftp_CopyName9 = dt.Rows(k).Item("misc").ToString 'lr(64)

                k = k + 1
                ftp_TaxHeading = dt.Rows(k).Item("misc").ToString 'lr(65)
                k = k + 1
                ftp_RetailHeading = dt.Rows(k).Item("misc").ToString 'lr(66)

                k = k + 1
                ftp_SaleInvoiceHeading = dt.Rows(k).Item("misc").ToString 'lr(67)
                k = k + 1
                ftp_SaleChallanHeading = dt.Rows(k).Item("misc").ToString 'lr(68)
                k = k + 1
                ftp_PurchaseInvoiceHeading = dt.Rows(k).Item("misc").ToString 'lr(69)
                k = k + 1
                ftp_PurchaseChallanHeading = dt.Rows(k).Item("misc").ToString 'lr(70)


                k = k + 1
                ftp_SaleRetrunInvoiceHeading = dt.Rows(k).Item("misc").ToString 'lr(71)
                k = k + 1
                ftp_SaleRetrunChallanHeading = dt.Rows(k).Item("misc").ToString 'lr(72)

                k = k + 1
                ftp_PurchaseReturnInvoiceHeading = dt.Rows(k).Item("misc").ToString 'lr(73)
                k = k + 1
                ftp_PurchaseReturnChallanHeading = dt.Rows(k).Item("misc").ToString 'lr(74)

                k = k + 1
                ftp_SaleWRInvoiceHeading = dt.Rows(k).Item("misc").ToString 'lr(75)
                k = k + 1
                ftp_SaleWRChallanHeading = dt.Rows(k).Item("misc").ToString 'lr(76)

                k = k + 1
                ftp_PurchaseWRInvoiceHeading = dt.Rows(k).Item("misc").ToString 'lr(77)
                k = k + 1
                ftp_PurchaseWRChallanHeading = dt.Rows(k).Item("misc").ToString 'lr(78)

                k = k + 1
                ftp_RIInvoiceHeading = dt.Rows(k).Item("misc").ToString 'lr(79)
                k = k + 1
                ftp_RIChallanHeading = dt.Rows(k).Item("misc").ToString 'lr(80)

                k = k + 1
                ftp_RRInvoiceHeading = dt.Rows(k).Item("misc").ToString 'lr(81)
                k = k + 1
                ftp_RRChallanHeading = dt.Rows(k).Item("misc").ToString 'lr(82)


                k = k + 1
                ftp_OtherIssueHeading = dt.Rows(k).Item("misc").ToString 'otherIssue Challan MDOC
                k = k + 1
                ftp_OtherREceiveHeading = dt.Rows(k).Item("misc").ToString 'otherReceive Challan  MDOC

                k = k + 1
                ftp_SaleOrderHeading = dt.Rows(k).Item("misc").ToString 'SO heading
                k = k + 1
                ftp_PurchaseOrderHeading = dt.Rows(k).Item("misc").ToString 'PO heading
                k = k + 1
                ftp_PageSizeToConverted = dt.Rows(k).Item("misc").ToString

                k = k + 1
                ftp_HsnWiseSummary = dt.Rows(k).Item("misc").ToString  'summary with HSN Code
                k = k + 1
                ftp_HsnWiseSummaryDigit = dt.Rows(k).Item("misc").ToString  'HSN With 4 digit

                k = k + 1
                ftp_ShowPrintableArea = dt.Rows(k).Item("misc").ToString  'SHOWPRINTABLEAREA
            Else
                ' With no SETTING rows, every ftp_* setting above keeps its previous value, but
                ' the flag block below still runs.
                MsgBox("Format Not Found")
            End If

        Catch ex As Exception

        End Try

        ' The flags are cleared first so that a format lacking a token ends with an empty flag
        ' rather than a "Y" left over from a previously loaded format.
        Try
            'Below Headers Not In SETTING Saved in MDoc Sr# 74 to end
            ftp_UnbilledAmountVariablePrint = String.Empty
            ftp_SubTotalSeprateTPEprint = String.Empty
            ftp_DiscountSeprateTPEprint = String.Empty
            ftp_ChallanNoItemWisePrint = String.Empty
            ftp_ChallanDtItemWisePrint = String.Empty
            ftp_ChallanNoDtItemWisePrint = String.Empty
            ftp_GodwonNameInPrint = String.Empty
            ftp_EntryByInPrint = String.Empty
            ftp_EntryEditByPrint = String.Empty
            ftp_VatMessagePrint = String.Empty
            ftp_DiscountMessagePrint = String.Empty
            ftp_VolumeDis1TotalPrint = String.Empty
            ftp_VolumeDis2TotalPrint = String.Empty
            ftp_VolumeDis12TotalPrint = String.Empty
            ftp_SalManNamePrint = String.Empty
            ftp_SalManMobilePrint = String.Empty
            ftp_SaleShortNamePrint = String.Empty
            ftp_SaleNamePrint = String.Empty
            ftp_LedgerBalancePrint = String.Empty
            ftp_LedgerBalanceDueBeforePrint = String.Empty
            ftp_AreaPrint = String.Empty
            ftp_RoutPrint = String.Empty


            ' The filter excludes SETTING rows and any row whose field begins with '**'. SUBSTRING
            ' in DataColumn expressions is 1-based, so (field,1,2) is the first two characters.
            mstring = "frmtype = '" & Trim(ftype) & "' and frmname = '" & Trim(fname) & "' and frmhead<>'SETTING' and SUBSTRING(field,1,2)<>'**' "
            Dim dr2() As DataRow = dtMdoc.Select(mstring, "sno")

            ' Each flag is only ever set to "Y", never back to empty, so the order of the rows
            ' does not change the result.
            For Each drMdoc In dr2
                ' InStr returns the 1-based position of the token or 0 if it is absent, so > 0
                ' means the token appears anywhere inside the field text. Because the tests form
                ' an ElseIf chain, each row can set at most one flag.
                If InStr(drMdoc.Item("field"), "BF_UNBILLEDT") > 0 Or InStr(drMdoc.Item("field"), "BF_UNBILLEDR") > 0 Then
                    ftp_UnbilledAmountVariablePrint = "Y"


                ElseIf InStr(drMdoc.Item("field"), "BF_SUBTAXABLE") > 0 Or InStr(drMdoc.Item("field"), "BF_SUBEXEMPTED") > 0 Or InStr(drMdoc.Item("field"), "BF_SUBTAXPAID") > 0 Then
                    ftp_SubTotalSeprateTPEprint = "Y"

                ElseIf InStr(drMdoc.Item("field"), "BF_DISTAXPAID") > 0 Or InStr(drMdoc.Item("field"), "BF_DISEXEMPTED") > 0 Or InStr(drMdoc.Item("field"), "BF_DISTAXABLE") > 0 Then
                    ftp_DiscountSeprateTPEprint = "Y"

                ElseIf InStr(drMdoc.Item("field"), "BH_CHALLANCD") > 0 Then
                    ftp_ChallanNoDtItemWisePrint = "Y"

                ElseIf InStr(drMdoc.Item("field"), "BH_CHALLANC") > 0 Then
                    ftp_ChallanNoItemWisePrint = "Y"

                ElseIf InStr(drMdoc.Item("field"), "BH_CHALLAND") > 0 Then
                    ftp_ChallanDtItemWisePrint = "Y"

                ElseIf InStr(drMdoc.Item("field"), "BH_GODWON") > 0 Then
                    ftp_GodwonNameInPrint = "Y"

                ElseIf InStr(drMdoc.Item("field"), "BH_ENTRYBYUSER") > 0 Then
                    ftp_EntryByInPrint = "Y"

                ElseIf InStr(drMdoc.Item("field"), "BH_EDITBYUSER") > 0 Then
                    ftp_EntryEditByPrint = "Y"

                ElseIf InStr(drMdoc.Item("field"), "BF_TAXMESSAGE") > 0 Then
                    ftp_VatMessagePrint = "Y"

                ElseIf InStr(drMdoc.Item("field"), "BF_DISMESSAGE") > 0 Then
                    ftp_DiscountMessagePrint = "Y"

                ElseIf InStr(drMdoc.Item("field"), "BF_VDISA1") > 0 Then
                    ftp_VolumeDis1TotalPrint = "Y"

                ElseIf InStr(drMdoc.Item("field"), "BF_VDISA2") > 0 Then
                    ftp_VolumeDis2TotalPrint = "Y"

                ElseIf InStr(drMdoc.Item("field"), "BF_VDISAMO") > 0 Then
                    ftp_VolumeDis12TotalPrint = "Y"

                ElseIf InStr(drMdoc.Item("field"), "BH_SALMANMOB") > 0 Then
                    ftp_SalManMobilePrint = "Y"

                ElseIf InStr(drMdoc.Item("field"), "BH_SALMAN") > 0 Then
                    ftp_SalManNamePrint = "Y"

                ElseIf InStr(drMdoc.Item("field"), "BH_SALESHORT") > 0 Then
                    ftp_SaleShortNamePrint = "Y"

                ElseIf InStr(drMdoc.Item("field"), "BH_SALENAME") > 0 Then
                    ftp_SaleNamePrint = "Y"

                ElseIf InStr(drMdoc.Item("field"), "BH_DUEBEFORE") > 0 Then
                    ftp_LedgerBalanceDueBeforePrint = "Y"

                ElseIf InStr(drMdoc.Item("field"), "BH_LEDBAL") > 0 Or InStr(drMdoc.Item("field"), "BH_LEDBALCUR") > 0 Then
                    ftp_LedgerBalancePrint = "Y"

                ElseIf InStr(drMdoc.Item("field"), "BH_PARTYROUT") > 0 Then
                    ftp_RoutPrint = "Y"

                ElseIf InStr(drMdoc.Item("field"), "BH_PARTYAREA") > 0 Then
                    ftp_AreaPrint = "Y"

                ElseIf InStr(drMdoc.Item("field"), "") > 0 Then

                End If
            Next
        Catch ex As Exception
        End Try

    End Sub

End Module
