' Expands a number range typed on the report screen into a quoted, comma-separated list, and then
' runs the chosen report. Do_Report reads the date, number and filter fields into shared report
' state and calls GET_FromToNo only when a start number is given. It then hands control to one
' report routine, picked by the format text. GET_FromToNo takes the text prefix and padding width
' from the start number, takes only the numeric value from the end number, and escapes each entry
' through QuoteListValue.
Partial Public Class MetreReadingModifyForm
    Inherits System.Windows.Forms.Form

#Region "---------- Custom Generate No Function "
    ''' <summary>
    ''' For startno "INV007", endno "INV010" and an empty mySeries, the result is
    ''' "'0','INV007','INV008','INV009','INV010'". Each entry after '0' is mySeries, then the start
    ''' prefix, then the counter padded to the width of the start number's digit part.
    ''' </summary>
    Function GET_FromToNo(ByVal startno As String, ByVal endno As String) As String
        '---------------------------------------------- VARIFICATION PROCEDURE 1 :  START
        ' ENDNO BOLE TO SAME VARIFICATION FULL WILL BE CHECKED IN INV NO COLUMN
        Dim noList As String = String.Empty
        Dim c_with As String
        Dim c_Length As Short
        Dim c_pos(10) As Short
        Dim c_tmp As Short
        Dim c_str1 As Object
        Dim fix_no As String = String.Empty

        Dim endnoVal As Integer = 0
        ' The leading '0' entry keeps the list non-empty even when the range yields nothing, for
        ' example when the end value is below the start value.
        noList = "'0'"

        ' Nothing is turned into "" so that the concatenations below add no series prefix.
        If mySeries = Nothing Then
            mySeries = ""
        End If

        ' find lenth of last no 
        c_Length = Len(endno) : c_with = endno
        ' Find the position of each digit
        c_pos(0) = InStr(1, c_with, "0")
        c_pos(1) = InStr(1, c_with, "1")
        c_pos(2) = InStr(1, c_with, "2")
        c_pos(3) = InStr(1, c_with, "3")
        c_pos(4) = InStr(1, c_with, "4")
        c_pos(5) = InStr(1, c_with, "5")
        c_pos(6) = InStr(1, c_with, "6")
        c_pos(7) = InStr(1, c_with, "7")
        c_pos(8) = InStr(1, c_with, "8")
        c_pos(9) = InStr(1, c_with, "9")

        ' Sorting the number position
        For c_I = 0 To 9
            For c_J = c_I To 9
                If c_pos(c_I) > c_pos(c_J) Then
                    c_tmp = c_pos(c_I)
                    c_pos(c_I) = c_pos(c_J)
                    c_pos(c_J) = c_tmp
                End If
            Next
        Next
        ' After the ascending sort, the zeros for absent digits come first, so the first nonzero
        ' entry is the earliest digit position; it is stored back in c_pos(0).
        For c_I = 0 To 9
            If c_pos(c_I) > 0 Then c_pos(0) = c_pos(c_I) : Exit For
        Next
        ' When endno has no digit, the position is set past the end, so Mid yields an empty string
        ' and the end value becomes 0.
        If c_pos(0) = 0 Then
            c_pos(0) = c_Length + 1
        End If
        ' take only the numeric part of the number
        c_str1 = Val(Mid$(Trim(c_with), c_pos(0), c_Length - c_pos(0) + 1))
        c_Length = Len(Mid$(Trim(c_with), c_pos(0), c_Length - c_pos(0) + 1))
        endnoVal = Val(c_str1)


        '------------- calculating first part

        ' find lenth of first no 
        c_Length = Len(startno) : c_with = startno
        ' Find the position of each digit
        c_pos(0) = InStr(1, c_with, "0")
        c_pos(1) = InStr(1, c_with, "1")
        c_pos(2) = InStr(1, c_with, "2")
        c_pos(3) = InStr(1, c_with, "3")
        c_pos(4) = InStr(1, c_with, "4")
        c_pos(5) = InStr(1, c_with, "5")
        c_pos(6) = InStr(1, c_with, "6")
        c_pos(7) = InStr(1, c_with, "7")
        c_pos(8) = InStr(1, c_with, "8")
        c_pos(9) = InStr(1, c_with, "9")
        ' Sorting the number position
        For c_I = 0 To 9
            For c_J = c_I To 9
                If c_pos(c_I) > c_pos(c_J) Then
                    c_tmp = c_pos(c_I)
                    c_pos(c_I) = c_pos(c_J)
                    c_pos(c_J) = c_tmp
                End If
            Next
        Next
        For c_I = 0 To 9
            If c_pos(c_I) > 0 Then c_pos(0) = c_pos(c_I) : Exit For
        Next
        ' take only the numeric part of the number
        c_str1 = Val(Mid$(Trim(c_with), c_pos(0), c_Length - c_pos(0) + 1))
        c_Length = Len(Mid$(Trim(c_with), c_pos(0), c_Length - c_pos(0) + 1))

        ' The counter runs inclusively from the start value to the end value; a start of 7 and an
        ' end of 10 emit four entries.
        For iWhile As Integer = c_str1 To Val(endnoVal)

            ' When the first digit comes after position 1, the text before it is kept in front of
            ' each padded counter; otherwise an entry is only the padded counter.
            If c_pos(0) > 1 Then
                fix_no = Mid$(Trim(c_with), 1, c_pos(0) - 1) & Format(Val(iWhile), New String("0"c, c_Length))
                noList = noList & ",'" & QuoteListValue(mySeries & fix_no) & "'"
            Else
                fix_no = Format(Val(iWhile), New String("0"c, c_Length))
                noList = noList & ",'" & QuoteListValue(mySeries & fix_no) & "'"
            End If

        Next

        Return noList

    End Function

    ''' <summary>
    ''' Doubles single quotes so each value stays inside its surrounding quotes; Nothing gives an
    ''' empty entry.
    ''' </summary>
    Private Shared Function QuoteListValue(ByVal value As String) As String
        If value Is Nothing Then Return String.Empty
        Return value.Replace("'", "''")
    End Function
#End Region

#Region "--------- BIND DATA FOR DISPLAY (NORMAL DISPLAY) -------------"

    Public Sub Do_Report(pp As String)
        panelControlReport.Visible = False
        panelShadow.Visible = False
        Me.Refresh()
        Try
        WaitShadow.Show() : WaitShadow.ShadoAlign(pleasewaitform) : pleasewaitform.lblMsg1.Text = "Generating Report" : pleasewaitform.Refresh()
        WaitShadow.Refresh()
        Me.Refresh()
        ' Dates are parsed with DateCulture; text that does not parse throws, which skips the
        ' report and the filter reset, but the Finally block still runs.
        repDateFrom = Convert.ToDateTime(txtRepDateFrom.Text, DateCulture)
        repDateTo = Convert.ToDateTime(txtRepDateTo.Text, DateCulture)
        repNoFrom = txtNumberFrom.Text
        repNoTo = txtNumberTo.Text

        ' An empty start number leaves repNoFromTO empty, so an end number alone builds no list.
        If repNoFrom.ToString.Length > 0 Then
            repNoFromTO = GET_FromToNo(repNoFrom, repNoTo)
        Else
            repNoFromTO = String.Empty
        End If


        repItem = txtItemsReport.Text
        repStatus = txtCashCreditReport.Text
        repOrder = txtOrderReport.Text
        repTotal = txtTotalReport.Text
        repFormat = txtFormatReport.Text

        ' The format text picks exactly one routine and pp is passed to it unchanged; both party
        ' formats share one routine, and any unmatched text falls through to Report.
        If repFormat = "Dispatch Summary" Then
            Report_Dispatch(pp)
        ElseIf repFormat = "Party Summary" Or repFormat = "Party Register" Then
            Report_PartySummery(pp)
        ElseIf repFormat = "Summary with QTY" Then
            Report_SummaryWithQty(pp)
        ElseIf repFormat = "Bill-Group-Product Wise" Then
            Report_BillGroupProduct(pp)
        Else
            Report(pp)
        End If

        ' These filters go back to "All" with empty code lists only after a report finishes
        ' without an exception, because they sit inside the Try rather than the Finally.
        txtPartyReport.Text = "All" : myPartyCodeListReport = ""
        txtCityReport.Text = "All" : myCityCodeListReport = ""
        txtAreaRerpot.Text = "All" : myAreaCodeListReport = ""
        txtRoutReport.Text = "All" : myRoutCodeListReport = ""
        txtMrReport.Text = "All" : myMrCodeListReport = ""

        Finally
        ' The wait forms close once the report has run or failed, and then the grid and search are
        ' enabled again.
        pleasewaitform.Close()
        WaitShadow.Close()
        DGV.Enabled = True
        panelSearch.Enabled = True
        DGV.Focus()
        End Try
    End Sub

#End Region
End Class
