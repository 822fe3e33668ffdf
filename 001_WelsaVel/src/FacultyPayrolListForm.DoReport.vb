' Builds a report from the filter boxes on this form. Do_Report shows a wait form and copies the
' dates, number range, item, status, order, total and format choices into form-level fields. It
' then calls Report_Dispatch for the "Dispatch Summary" format, or Report for any other format. A
' document-number range is first expanded by GET_FromToNo into a quoted list of every number in
' between, kept in repNoFromTO. Whatever happens, the wait form closes and the grid and search
' panel are enabled again.
Partial Public Class FacultyPayrolListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Expands a document-number range into a comma-separated list of quoted numbers, each prefixed
    ''' by mySeries. Example: "INV008" to "INV011" gives '0','INV008','INV009','INV010','INV011'.
    ''' The start number is assumed to contain at least one digit; an end number with none
    ''' counts as 0.
    ''' </summary>
    Public Function GET_FromToNo(startno As String, endno As String) As String
        Dim str As String = String.Empty
        Dim s As String
        Dim counter As Int16
        Dim ctr(10) As Short
        Dim x1 As Int16
        Dim vstr As String = String.Empty
        Dim str1 As Int32 = 0, str2 As Integer = 0
        str = "'0'"
        If mySeries = vbNullString Then
            mySeries = ""
        End If
        counter = Len(endno)
        s = endno
        ' Each InStr gives the first position of that digit, or 0 if the digit is absent; for
        ' "INV011" only '0' (4) and '1' (5) are nonzero.
        ctr(0) = InStr(1, s, "0")
        ctr(1) = InStr(1, s, "1")
        ctr(2) = InStr(1, s, "2")
        ctr(3) = InStr(1, s, "3")
        ctr(4) = InStr(1, s, "4")
        ctr(5) = InStr(1, s, "5")
        ctr(6) = InStr(1, s, "6")
        ctr(7) = InStr(1, s, "7")
        ctr(8) = InStr(1, s, "8")
        ctr(9) = InStr(1, s, "9")
        ' Ascending exchange sort of the ten positions, so absent digits (zeros) come first and
        ' the first nonzero entry is the earliest digit.
        For p As Integer = 0 To 9
            For q As Integer = p To 9
                If ctr(p) > ctr(q) Then
                    x1 = ctr(p)
                    ctr(p) = ctr(q)
                    ctr(q) = x1
                End If
            Next
        Next
        For T As Integer = 0 To 9
            If ctr(T) > 0 Then
                ctr(0) = ctr(T)
                Exit For
            End If
        Next
        ' With no digit the start goes past the end, so Mid returns "" and Val gives 0.
        If ctr(0) = 0 Then
            ctr(0) = counter + 1
        End If
        ' Takes everything from the first digit to the end; Val stops at the first non-digit, so
        ' "011" gives 11.
        Dim endValue As Object = Val(Mid(Trim(s), ctr(0), counter - ctr(0) + 1))
        counter = Len(Mid(Trim(s), ctr(0), counter - ctr(0) + 1))
        str1 = Val(endValue)
        counter = Len(startno)
        s = startno
        ctr(0) = InStr(1, s, "0")
        ctr(1) = InStr(1, s, "1")
        ctr(2) = InStr(1, s, "2")
        ctr(3) = InStr(1, s, "3")
        ctr(4) = InStr(1, s, "4")
        ctr(5) = InStr(1, s, "5")
        ctr(6) = InStr(1, s, "6")
        ctr(7) = InStr(1, s, "7")
        ctr(8) = InStr(1, s, "8")
        ctr(9) = InStr(1, s, "9")
        For p As Integer = 0 To 9
            For q As Integer = p To 9
                If ctr(p) > ctr(q) Then
                    x1 = ctr(p)
                    ctr(p) = ctr(q)
                    ctr(q) = x1
                End If
            Next
        Next
        For T As Integer = 0 To 9
            If ctr(T) > 0 Then
                ctr(0) = ctr(T)
                Exit For
            End If
        Next
        Dim startValue As Object = Val(Mid(Trim(s), ctr(0), counter - ctr(0) + 1))
        ' Width of the start's numeric tail, e.g. 3 for "008", used below as the zero-pad width so
        ' 8 prints as "008".
        counter = Len(Mid(Trim(s), ctr(0), counter - ctr(0) + 1))
        str2 = Val(startValue)
        ' If the end value is below the start the loop never runs and only the leading '0' entry
        ' is returned.
        For w As Integer = str2 To str1
            ' Letters before the first digit of the start number become the prefix; the end
            ' number's prefix is not used.
            If ctr(0) > 1 Then
                vstr = Mid(Trim(s), 1, ctr(0) - 1) & Format(Val(w), New String("0"c, counter))
                str = str & ",'" + mySeries + vstr & "'"
            Else
                vstr = Format(Val(w), New String("0"c, counter))
                str = str & ",'" + mySeries + vstr & "'"
            End If
        Next
        Return str
    End Function
    Public Sub Do_Report(pp As String)
        panelControlReport.Visible = False
        panelShadow.Visible = False
        Refresh()
        ' Finally closes the wait forms and re-enables the grid even when date conversion or the
        ' report throws.
        Try
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Generating Report"
        pleasewaitform.Refresh()
        WaitShadow.Refresh()
        Refresh()

        ' Convert.ToDateTime throws on text it cannot parse, skipping the rest of the Try.
        repDateFrom = Format(Convert.ToDateTime(txtRepDateFrom.Text), "dd-MM-yyyy")
        repDateTo = Format(Convert.ToDateTime(txtRepDateTo.Text), "dd-MM-yyyy")
        repNoFrom = txtNumberFrom.Text
        repNoTo = txtNumberTo.Text

        ' An empty To counts as 0, so a From above 0 with no To yields only '0'.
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

        ' Exact, case-sensitive match; every other format text goes to Report.
        If repFormat = "Dispatch Summary" Then
            Call Report_Dispatch(pp)
        Else
            Call Report(pp)
        End If

        ' These filter resets run only when the report call returns without an exception.
        txtPartyReport.Text = "All"
        myPartyCodeListReport = ""
        txtCityReport.Text = "All"
        myCityCodeListReport = ""
        txtAreaRerpot.Text = "All"
        myAreaCodeListReport = ""
        txtRoutReport.Text = "All"
        myRoutCodeListReport = ""
        txtMrReport.Text = "All"
        myMrCodeListReport = ""

        Finally
        pleasewaitform.Close()
        WaitShadow.Close()
        DGV.Enabled = True
        panelSearch.Enabled = True
        DGV.Focus()
        End Try
    End Sub

End Class
