' Loads a print format's settings from the in-memory table dtMdoc into module-level ftp_
' variables, then derives Y flags from the field codes the format's layout uses. When a serial
' number is passed, the type, name and heading stored on the DEFAULT row with that sno replace the
' caller's values, and because ftype and fname are ByRef the caller sees the replacement. Settings
' rows are read in sno order, and each row's misc column feeds the next ftp_ variable in a fixed
' sequence, so a row's position alone decides which setting it holds. The flag pass first clears
' every flag through ResetPrintFlags, then sets flags by substring search over one pipe-joined
' string of field codes. A failure in the settings pass is shown in a message box and does not
' stop the flag pass.
Imports LorbeVik.PrintingIn_Inch
Imports LorbeVik.PrintingLine
Imports LorbeVik.PrintingLineCol
Imports LorbeVik.PrintingSpeedo
Imports LorbeVik.SetupsModule
Imports CaldaTro
Imports System.Drawing.Printing

Imports System.Drawing.Drawing2D

Imports System.Text
Imports LorbeVik.PrintingInch
Imports LorbeVik.Printingminimum

Partial Module PrintingModule

    ''' <summary>
    ''' Both passes filter by ftype and fname, so whatever the sn lookup writes into them also picks
    ''' the settings and layout rows; with sn left at 0 the caller's values are used unchanged.
    ''' </summary>
    Public Sub load_fromat_Setups(ByRef ftype As String, ByRef fname As String, Optional ByVal sn As Integer = 0)
        Dim sql As String = String.Empty
        Try

            If sn > 0 Then
                'Following code to prevent change in format for old entries
                Dim dra() As DataRow = dtMdoc.Select("frmtype='DEFAULT' and sno = " & sn)
                ' Only the first matching row is used, and when no DEFAULT row has this sno the
                ' caller's type and name stay as given.
                If dra.Length > 0 Then
                    Dim drr As DataRow = dra(0)
                    ' formatHead, FormatName and formatTyp are set only on this path, so a call
                    ' without a matching sn leaves them as a previous call set them.
                    ftype = drr.Item("misc2").ToString
                    fname = drr.Item("frmname").ToString
                    formatHead = drr.Item("frmhead").ToString
                    FormatName = fname
                    formatTyp = ftype
                End If
            End If

            ' Trim drops surrounding spaces and each single quote is doubled so the value stays
            ' inside the filter's quoted literal, e.g. A'B becomes 'A''B'.
            sql = "frmtype = '" & Replace(Trim(ftype), "'", "''") & "' and frmname = '" & Replace(Trim(fname), "'", "''") & "' and frmhead = 'SETTING'"
            ' Sorting by sno fixes the order that the index x below relies on; with the rows
            ' sorted another way every setting would land in the wrong variable.
            Dim dr() As DataRow = dtMdoc.Select(sql, "sno")
            If dr.Length > 0 Then
                Dim x As Integer = 0
                ' fn parses the leading number with Val, so "12abc" gives 12 and empty or
                ' non-numeric text gives 0; fn1 returns the raw text.
                Dim fn As New Func(Of Integer, Double)(Function(y) Val(dr(y).Item("misc").ToString))
                Dim fn1 As New Func(Of Integer, String)(Function(y) dr(y).Item("misc").ToString)
                ' Each read is guarded by x < dr.Length, so a format with fewer rows stops early:
                ' with 10 rows only indexes 0 to 9 are read (up to ftp_MergeOn), and every later
                ' variable keeps whatever value it held before this call.
                If x < dr.Length Then ftp_headLine = fn.Invoke(x) : x += 1
                If x < dr.Length Then ftp_itemLine = fn.Invoke(x) : x += 1
                If x < dr.Length Then ftp_footLine = fn.Invoke(x) : x += 1
                If x < dr.Length Then ftp_TotLine = fn.Invoke(x) : x += 1
                If x < dr.Length Then ftp_FWDLine = fn.Invoke(x) : x += 1
                If x < dr.Length Then ftp_PrintCopies = fn.Invoke(x) : x += 1
                If x < dr.Length Then ftp_PixelLine = fn.Invoke(x) : x += 1
                If x < dr.Length Then ftp_LeftMargin = fn.Invoke(x) : x += 1
                '8
                If x < dr.Length Then ftp_TopMargin = fn.Invoke(x) : x += 1
                ' From index 9 on, settings are stored as text; among the later ones only
                ' ftp_SR_FromColumn, at index 14, is parsed as a number.
                If x < dr.Length Then ftp_MergeOn = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_CopyName1 = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_CopyName2 = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_CopyName3 = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_CopyName4 = fn1.Invoke(x) : x += 1
                '14
                If x < dr.Length Then ftp_SR_FromColumn = fn.Invoke(x) : x += 1
                If x < dr.Length Then ftp_SR_Head = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_SRWS_Head = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_REPL_Head = fn1.Invoke(x) : x += 1
                '18
                If x < dr.Length Then ftp_SpaceBtGrandTotal = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_PrinterPort = fn1.Invoke(x) : x += 1
                '20
                If x < dr.Length Then ftp_SpaceBtSundriesTotal = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_IndexOn = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_IndexHeadPrint = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_IndexHeadPrintColumn = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_IndexSubTotal = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_IndexSeperatePrint = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_DupliHoriCol = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_DupliHoriHead1 = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_DupliHoriHead2 = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_DupliVertRow = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_DupliVertHead1 = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_DupliVertHead2 = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_Dmp = fn1.Invoke(x) : x += 1

                ' Page size and orientation sit at indexes 33 and 34 and are kept as text.
                If x < dr.Length Then ftp_PageSize = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_PageOrt = fn1.Invoke(x) : x += 1

                If x < dr.Length Then ftp_MergeOnBases = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_MergePrintBase = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_MergePrintPos = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_MergeHowMany = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_RemarkPrintBase = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_RemarkPrintPos = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_CopyNameActuleBases = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_RemarkAuto1 = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_RemarkAuto2 = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_RemarkAuto3 = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_RemarkAuto4 = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_RemarkAuto5 = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_RemarkAuto6 = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_RemarkAuto7 = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_RemarkAuto8 = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_CopyName5 = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_CopyName6 = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_CopyName7 = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_CopyName8 = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_CopyName9 = fn1.Invoke(x) : x += 1
                ' Indexes 55 to 76 hold a heading text for each voucher kind, in this order.
                If x < dr.Length Then ftp_TaxHeading = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_RetailHeading = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_SaleInvoiceHeading = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_SaleChallanHeading = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_PurchaseInvoiceHeading = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_PurchaseChallanHeading = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_SaleRetrunInvoiceHeading = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_SaleRetrunChallanHeading = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_PurchaseReturnInvoiceHeading = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_PurchaseReturnChallanHeading = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_SaleWRInvoiceHeading = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_SaleWRChallanHeading = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_PurchaseWRInvoiceHeading = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_PurchaseWRChallanHeading = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_RIInvoiceHeading = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_RIChallanHeading = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_RRInvoiceHeading = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_RRChallanHeading = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_OtherIssueHeading = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_OtherREceiveHeading = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_SaleOrderHeading = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_PurchaseOrderHeading = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_PageSizeToConverted = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_HsnWiseSummary = fn1.Invoke(x) : x += 1
                If x < dr.Length Then ftp_HsnWiseSummaryDigit = fn1.Invoke(x) : x += 1

                ' This reads the 81st row, index 80, which is the last one mapped; any settings
                ' rows beyond it are ignored.
                If x < dr.Length Then ftp_ShowPrintableArea = fn1.Invoke(x) : x += 1

            Else
                ' The message only reports the lookup; the flag pass below still runs with the
                ' same ftype and fname.
                MsgBox("Format Not Found")
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' This block runs even if the settings block above fails, because that exception is caught
        ' and reported.
        Try
            ' Clearing first stops flags set for an earlier format from carrying over when the new
            ' layout lacks those fields.
            ResetPrintFlags()
            ' The layout rows exclude the settings rows and any row whose field starts with **;
            ' SUBSTRING in a DataTable filter counts from 1, so it takes the first two characters.
            sql = "frmtype = '" & Replace(Trim(ftype), "'", "''") & "' and frmname = '" & Replace(Trim(fname), "'", "''") & "' and frmhead<>'SETTING' and SUBSTRING(field,1,2)<>'**' "
            Dim dr() As DataRow = dtMdoc.Select(sql, "sno")
            ' Field codes are upper-cased and each is followed by "|", e.g. fields bh_salman and
            ' BF_TAXMESSAGE give "BH_SALMAN|BF_TAXMESSAGE|".
            Dim str As New System.Text.StringBuilder
            For Each drr In dr
                str.Append(drr.Item("field").ToString.ToUpper)
                str.Append("|")
            Next
            Dim tmpstr As String = str.ToString

            ' Contains is a plain substring test that ignores the pipe separators, so a code also
            ' matches any longer code that begins with it.
            If tmpstr.Contains("BF_UNBILLEDT") _
                 OrElse tmpstr.Contains("BF_UNBILLEDR") Then
                ftp_UnbilledAmountVariablePrint = "Y"
            End If
            If tmpstr.Contains("BF_SUBTAXABLE") _
                OrElse tmpstr.Contains("BF_SUBEXEMPTED") OrElse tmpstr.Contains("BF_SUBTAXPAID") Then
                ftp_SubTotalSeprateTPEprint = "Y"
            End If
            If tmpstr.Contains("BF_DISTAXPAID") _
               OrElse tmpstr.Contains("BF_DISEXEMPTED") OrElse tmpstr.Contains("BF_DISTAXABLE") Then
                ftp_DiscountSeprateTPEprint = "Y"
            End If
            ' A BH_CHALLANCD field sets this flag and, because it also contains BH_CHALLANC, the
            ' next one as well; it does not contain BH_CHALLAND, so the date-only flag stays
            ' clear.
            If tmpstr.Contains("BH_CHALLANCD") Then
                ftp_ChallanNoDtItemWisePrint = "Y"
            End If
            If tmpstr.Contains("BH_CHALLANC") Then
                ftp_ChallanNoItemWisePrint = "Y"
            End If
            If tmpstr.Contains("BH_CHALLAND") Then
                ftp_ChallanDtItemWisePrint = "Y"
            End If
            If tmpstr.Contains("BH_GODWON") Then
                ftp_GodwonNameInPrint = "Y"
            End If
            If tmpstr.Contains("BH_ENTRYBYUSER") Then
                ftp_EntryByInPrint = "Y"
            End If
            If tmpstr.Contains("BH_EDITBYUSER") Then
                ftp_EntryEditByPrint = "Y"
            End If
            If tmpstr.Contains("BF_TAXMESSAGE") Then
                ftp_VatMessagePrint = "Y"
            End If
            If tmpstr.Contains("BF_DISMESSAGE") Then
                ftp_DiscountMessagePrint = "Y"
            End If
            If tmpstr.Contains("BF_VDISA1") Then
                ftp_VolumeDis1TotalPrint = "Y"
            End If
            If tmpstr.Contains("BF_VDISA2") Then
                ftp_VolumeDis2TotalPrint = "Y"
            End If
            If tmpstr.Contains("BF_VDISAMO") Then
                ftp_VolumeDis12TotalPrint = "Y"
            End If
            ' A BH_SALMANMOB field contains BH_SALMAN, so it sets this name flag as well as the
            ' mobile flag below.
            If tmpstr.Contains("BH_SALMAN") Then
                ftp_SalManNamePrint = "Y"
            End If
            If tmpstr.Contains("BH_SALMANMOB") Then
                ftp_SalManMobilePrint = "Y"
            End If
            If tmpstr.Contains("BH_SALESHORT") Then
                ftp_SaleShortNamePrint = "Y"
            End If
            If tmpstr.Contains("BH_SALENAME") Then
                ftp_SaleNamePrint = "Y"
            End If
            If tmpstr.Contains("BH_DUEBEFORE") Then
                ftp_LedgerBalanceDueBeforePrint = "Y"
            End If
            ' Since BH_LEDBALCUR also contains BH_LEDBAL, the first test alone already matches
            ' either code.
            If tmpstr.Contains("BH_LEDBAL") OrElse tmpstr.Contains("BH_LEDBALCUR") Then
                ftp_LedgerBalancePrint = "Y"
            End If
            If tmpstr.Contains("BH_PARTYROUT") Then
                ftp_RoutPrint = "Y"
            End If
            If tmpstr.Contains("BH_PARTYAREA") Then
                ftp_AreaPrint = "Y"
            End If

        Catch ex As Exception
            ' An error here leaves the flags cleared so far by ResetPrintFlags, plus any set
            ' before the failure.
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Clears each of the 22 flags the scan in load_fromat_Setups can set; the scan sets a flag
    ''' only to "Y" and never clears it, so empty means the layout lacks that field.
    ''' </summary>
    Private Sub ResetPrintFlags()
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
    End Sub
End Module
