' Rewrites the dates of a saved transaction and builds SMS text from a template.
' Update_ModifyBill_Date copies the bill date (or the stock receive date) into the in-memory
' tables dtDis and mydtMdis. It then updates the mdis, dis, vouchers, pendings and pend rows for
' MyVoucherNo inside one OleDb transaction, and after the commit writes two log book entries.
' Design_SmsTemplate splits a template into head, item and extra sections and swaps each bracketed
' placeholder for a value from sms_HeaderValue or sms_ItemValue. Both scanning loops share the
' form-level scratch fields fld, LineLng, stPOS, enPOS and Vari_Name, so those fields are reset
' before each section is scanned.
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Math
Imports CyvaVio.RestServices
Imports CyvaVio.ToDoRestService
Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Either every database update runs or none does. The in-memory rows and the meChanged and
    ''' meModifyOrNot flags are changed inside the Try, so if the transaction rolls back they keep
    ''' their new values.
    ''' </summary>
    Public Sub Update_ModifyBill_Date()
        Dim cmd As OleDb.OleDbCommand, iquery As String
        Dim cn As New OleDb.OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        ' All five updates below are tied to this transaction so that the commit or rollback
        ' covers them as one unit.
        Dim tr As OleDb.OleDbTransaction = cn.BeginTransaction()
        Try
        meChanged = True
        Dim dr As DataRow
        iquery = ""
        For Each dr In dtDis.Rows
            ' For types P, C and D with StockReceiveDate set to "Y", detail rows carry the stock
            ' receive date. Every other case uses the bill date, and the same test decides the
            ' pdate and dis date parameters further down.
            If (mdistype(TFindex) = "P" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D") And setupmodule.Setting.StockReceiveDate = "Y" Then
                dr("date") = Convert.ToDateTime(txtStockRecDate.Text, DateCulture)
            Else
                dr("date") = Convert.ToDateTime(txtBillDate.Text, DateCulture)
            End If
        Next
        For Each dr In mydtMdis.Rows
            ' In challan mode the bill date goes into chdate instead of date, matching the column
            ' that the challan UPDATE below writes.
            If MeAsChallan = False Then
                dr("date") = Convert.ToDateTime(txtBillDate.Text, DateCulture)
            Else
                dr("chdate") = Convert.ToDateTime(txtBillDate.Text, DateCulture)
            End If
        Next
        If MeAsChallan = False Then
            iquery = "UPDATE mdis " &
            "SET transfer='',[Date] =?,pdate=? where voucher=? and vcn=? "
        Else
            iquery = "UPDATE mdis " &
            "SET transfer='',[chDate] =?,pdate=? where voucher=? and challan=?"
        End If
        cmd = New OleDb.OleDbCommand
        cmd.Connection = cn
        cmd.Transaction = tr
        cmd.CommandText = iquery
        ' OleDb binds "?" markers by position, not by name, so these AddWithValue calls must keep
        ' the order of the markers in iquery.
        cmd.Parameters.AddWithValue("@date", Convert.ToDateTime(txtBillDate.Text, DateCulture))
        If (mdistype(TFindex) = "P" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D") And setupmodule.Setting.StockReceiveDate = "Y" Then
            cmd.Parameters.AddWithValue("@pdate", Convert.ToDateTime(txtStockRecDate.Text, DateCulture))
        Else
            cmd.Parameters.AddWithValue("@pdate", Convert.ToDateTime(txtBillDate.Text, DateCulture))
        End If
        cmd.Parameters.AddWithValue("@voucher", MyVoucherNo)
        ' In challan mode this value is matched against the challan column, because the second
        ' WHERE marker names challan instead of vcn.
        cmd.Parameters.AddWithValue("@vcn", txtBillNo.Text)
        cmd.ExecuteNonQuery()
        iquery = "UPDATE dis " &
        "SET [Date]=? where voucher=? and vcn=?"
        cmd = New OleDb.OleDbCommand
        cmd.Connection = cn
        cmd.Transaction = tr
        cmd.CommandText = iquery
        If (mdistype(TFindex) = "P" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D") And setupmodule.Setting.StockReceiveDate = "Y" Then
            cmd.Parameters.AddWithValue("@date", Convert.ToDateTime(txtStockRecDate.Text, DateCulture))
        Else
            cmd.Parameters.AddWithValue("@date", Convert.ToDateTime(txtBillDate.Text, DateCulture))
        End If
        cmd.Parameters.AddWithValue("@voucher", MyVoucherNo)
        cmd.Parameters.AddWithValue("@vcn", txtBillNo.Text)
        cmd.ExecuteNonQuery()
        iquery = "UPDATE vouchers " &
                "SET ordno1='',e_Date =?,[Date]=? where voucher=" & MyVoucherNo
        cmd = New OleDb.OleDbCommand
        cmd.Connection = cn
        cmd.Transaction = tr
        cmd.CommandText = iquery
        cmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(txtBillDate.Text, DateCulture))
        cmd.Parameters.AddWithValue("@date", Convert.ToDateTime(txtBillDate.Text, DateCulture))

        cmd.ExecuteNonQuery()
        ' The flag is set before the pendings and pend updates run, so it is already true if one
        ' of them fails.
        meModifyOrNot = True
        cmd = New OleDb.OleDbCommand
        cmd.Connection = cn
        cmd.Transaction = tr
        cmd.CommandText = "update pendings set ddate=?,duedate=? where voucher=" & MyVoucherNo
        cmd.Parameters.AddWithValue("@ddate", Convert.ToDateTime(txtBillDate.Text, DateCulture))
        ' The due date is the bill date plus MyDueDays. For example, 30 due days gives the bill
        ' date plus 30 days, while zero or a negative value gives the bill date itself.
        cmd.Parameters.AddWithValue("@duedate", IIf(MyTranOtherDetails.MyDueDays > 0, DateAdd(DateInterval.Day, MyTranOtherDetails.MyDueDays, Convert.ToDateTime(txtBillDate.Text, DateCulture)), Convert.ToDateTime(txtBillDate.Text, DateCulture)))
        cmd.ExecuteNonQuery()
        cmd = New OleDb.OleDbCommand
        cmd.Connection = cn
        cmd.Transaction = tr
        ' Pend rows are matched both as the voucher itself and as rows adjusted against it, so
        ' both sides take the new date.
        cmd.CommandText = "update pend set ddate=? where voucher=" & MyVoucherNo & " or adjvoucher=" & MyVoucherNo
        cmd.Parameters.AddWithValue("@ddate", Convert.ToDateTime(txtBillDate.Text, DateCulture))
        cmd.ExecuteNonQuery()
        tr.Commit()
        Catch
            tr.Rollback()
            Throw
        Finally
            cn.Close()
        End Try
        ' A transaction code is mapped to a label for the log book, and a code outside the listed
        ' letters gives an empty string.
        Dim mytrantype As String = String.Empty
        If MeAsChallan = False Then
            mytrantype = IIf(mdistype(TFindex) = "S", "Sale-Bill",
                             IIf(mdistype(TFindex) = "P", "Purch-Bill",
                             IIf(mdistype(TFindex) = "R", "S/R-Bill",
                             IIf(mdistype(TFindex) = "B", "P/R-Bill",
                             IIf(mdistype(TFindex) = "W", "SW/S-Bill",
                             IIf(mdistype(TFindex) = "Q", "PW/S-Bill",
                             IIf(mdistype(TFindex) = "O", "R/I-Bill",
                             IIf(mdistype(TFindex) = "C", "R/R-Bill",
                             IIf(mdistype(TFindex) = "L", "O/I-Bill",
                             IIf(mdistype(TFindex) = "D", "O/R-Bill",
                             IIf(mdistype(TFindex) = "V", "SO-Bill",
                             IIf(mdistype(TFindex) = "M", "RI-Bill",
                             IIf(mdistype(TFindex) = "N", "RR-Bill", "")))))))))))))
        Else
            ' This is the same mapping with a "-Challan" suffix, used when the form is in challan
            ' mode.
            mytrantype = IIf(mdistype(TFindex) = "S", "Sale-Challan",
                             IIf(mdistype(TFindex) = "P", "Purch-Challan",
                             IIf(mdistype(TFindex) = "R", "S/R-Challan",
                             IIf(mdistype(TFindex) = "B", "P/R-Challan",
                             IIf(mdistype(TFindex) = "W", "SW/S-Challan",
                             IIf(mdistype(TFindex) = "Q", "PW/S-Challan",
                             IIf(mdistype(TFindex) = "O", "R/I-Challan",
                             IIf(mdistype(TFindex) = "C", "R/R-Challan",
                             IIf(mdistype(TFindex) = "L", "O/I-Challan",
                             IIf(mdistype(TFindex) = "D", "O/R-Challan",
                             IIf(mdistype(TFindex) = "V", "SO-Challan",
                             IIf(mdistype(TFindex) = "M", "RI-Challan",
                             IIf(mdistype(TFindex) = "N", "RR-Challan", "")))))))))))))

        End If
        ' Logging runs only when the LogBook setting is "M" or "B", and only after the commit
        ' succeeded, because an exception skips this code.
        If setupmodule.Setting.LogBook = "M" Or
            setupmodule.Setting.LogBook = "B" Then
            Dim newAmt As Double = 0.0
            ' A cancelled bill is logged with amount 0. Otherwise commas are stripped before Val,
            ' so "1,250.50" becomes 1250.5.
            If lblNetAmount.Text.Trim <> "* CANCEL *" Then
                newAmt = Val(Replace(lblNetAmount.Text, ",", ""))
            End If
            ' Two entries share the voucher and unique id. "Last" records the current number,
            ' date, status and party, and "Prev" records the old values held on the form.
            LogIn_LogOut(New UserLogBookClass With {.WorkType = "Modify-Date", .Ext = compid, .TranType = mytrantype, .TranNo = txtBillNo.Text, .TranDt = txtBillDate.Text,
            .TranAmt = newAmt, .TranStatus = txtStatus.Text, .TranParty = MyPartyName & ", " & MyPartyCity, .Misc1 = "", .Misc2 = "Last", .Misc3 = "", .Misc4 = "", .Voucher = MyVoucherNo, .Unid = myUniqueId})
            LogIn_LogOut(New UserLogBookClass With {.WorkType = "Modify-Date", .Ext = compid, .TranType = mytrantype, .TranNo = oldBillNo, .TranDt = oldBillDate,
            .TranAmt = newAmt, .TranStatus = oldStatus.TrimEnd, .TranParty = oldMyPartyName & ", " & oldMyPartyCity, .Misc1 = "O", .Misc2 = "Prev", .Misc3 = "", .Misc4 = "", .Voucher = MyVoucherNo, .Unid = myUniqueId})
        End If
    End Sub
    ''' <summary>
    ''' A template looks like head;;;;item;;;;extra. The head and extra sections are filled once
    ''' from header values, and the item section is repeated and filled for each grid row. The three
    ''' results are joined in that order.
    ''' </summary>
    Private Function Design_SmsTemplate(ByVal sms As String) As String
        Dim HeadTemplate As String = String.Empty
        Dim ItemTemplate As String = String.Empty
        Dim ExtraTemplate As String = String.Empty
        Dim TotalTemplate As String = String.Empty
        Dim ItemstringData As String = String.Empty
        Dim ExtrastringData As String = String.Empty
        ' A template with fewer ";;;;" separators raises an index error here, which is caught, so
        ' each missing section stays empty.
        Try
            HeadTemplate = Split(sms, ";;;;")(0)
        Catch ex As Exception

        End Try
        Try
            ItemTemplate = Split(sms, ";;;;")(1)
        Catch ex As Exception

        End Try
        Try
            ExtraTemplate = Split(sms, ";;;;")(2)
        Catch ex As Exception

        End Try

        TotalTemplate = HeadTemplate
        ExtrastringData = ExtraTemplate
        fld = ""
        LineLng = 0 : FndPOS = 0 : stPOS = 0 : enPOS = 0
        ' Each pass finds the next "[" after the last closing bracket. The loop count only caps
        ' how many placeholders can be handled, and passes after the last "[" do nothing.
        For i = 0 To Len(HeadTemplate)
            Dim secondpart As String = String.Empty
            Dim thirdpart As String = String.Empty
            LineLng = Len(HeadTemplate)
            fld = Trim(HeadTemplate)
            stPOS = InStr(enPOS + 1, fld, "[")
            If stPOS > 0 Then
                ' If no "]" follows, enPOS is set past the end, and the name runs to the end of
                ' the text.
                enPOS = IIf(InStr(stPOS, fld, "]"), InStr(stPOS, fld, "]"), LineLng + 1)
                Vari_Name = Mid(fld, stPOS + 1, enPOS - stPOS - 1)
                Dim FmtLevels As Integer = 0
                ' The dots in the name are counted by jumping past each one. For "amt.N.2",
                ' FmtLevels is 2, thirdpart is "N" and secondpart is "2".
                For ii = 1 To Len(Vari_Name)
                    If InStr(ii, Vari_Name, ".") Then
                        FmtLevels += 1
                        ii = InStr(ii, Vari_Name, ".")
                    End If
                Next ii
                ' A name with no dots, or with more than two, leaves both parts empty.
                Select Case FmtLevels
                    Case 1
                        thirdpart = Split(Vari_Name, ".")(1)
                    Case 2
                        thirdpart = Split(Vari_Name, ".")(1)
                        secondpart = Split(Vari_Name, ".")(2)
                End Select
                Vari_Name = Split(Vari_Name, ".")(0)
                Dim strVar_Name As String = sms_HeaderValue(Vari_Name, thirdpart, secondpart)
                If secondpart.Length > 0 Then
                    ' The placeholder is rebuilt from its parts, and Replace swaps every copy of
                    ' it at once, so a repeated placeholder is filled on its first hit.
                    TotalTemplate = Replace(TotalTemplate, "[" & Vari_Name & "." & thirdpart & "." & secondpart & "]", strVar_Name)
                ElseIf thirdpart.Length > 0 Then
                    TotalTemplate = Replace(TotalTemplate, "[" & Vari_Name & "." & thirdpart & "]", strVar_Name)
                Else
                    TotalTemplate = Replace(TotalTemplate, "[" & Vari_Name & "]", strVar_Name)
                End If
            End If
        Next

        ' The loop stops at Rows.Count - 2, so the grid's last row is never added to the message.
        For i = 0 To DGV.Rows.Count - 2
            ' A fresh copy of the item template is appended for each row. Copies added earlier are
            ' already filled, so the replacements below act on the new copy.
            If ItemstringData.Length > 0 Then
                ItemstringData += ItemTemplate
            Else
                ItemstringData = ItemTemplate
            End If

            ' The scan positions are reset so each row's copy is scanned from the start of the
            ' item template.
            fld = "" : LineLng = 0 : FndPOS = 0 : stPOS = 0 : enPOS = 0
            For ii = 0 To Len(ItemTemplate)
                Dim secondpart As String = String.Empty
                Dim thirdpart As String = String.Empty
                LineLng = Len(ItemTemplate)
                fld = Trim(ItemTemplate)
                stPOS = InStr(enPOS + 1, fld, "[")
                If stPOS > 0 Then
                    enPOS = IIf(InStr(stPOS, fld, "]"), InStr(stPOS, fld, "]"), LineLng + 1)
                    Vari_Name = Mid(fld, stPOS + 1, enPOS - stPOS - 1)
                    Dim FmtLevels As Integer = 0
                    For iii = 1 To Len(Vari_Name)
                        If InStr(iii, Vari_Name, ".") Then
                            FmtLevels += 1
                            iii = InStr(iii, Vari_Name, ".")
                        End If
                    Next iii
                    Select Case FmtLevels
                        Case 1
                            thirdpart = Split(Vari_Name, ".")(1)
                        Case 2
                            thirdpart = Split(Vari_Name, ".")(1)
                            secondpart = Split(Vari_Name, ".")(2)
                    End Select
                    Vari_Name = Split(Vari_Name, ".")(0)
                    ' The row index i is passed so that each placeholder is filled from that grid
                    ' row.
                    Dim rowValue As String = sms_ItemValue(Vari_Name, thirdpart, secondpart, i)
                    If secondpart.Length > 0 Then
                        ItemstringData = Replace(ItemstringData, "[" & Vari_Name & "." & thirdpart & "." & secondpart & "]", rowValue)
                    ElseIf thirdpart.Length > 0 Then
                        ItemstringData = Replace(ItemstringData, "[" & Vari_Name & "." & thirdpart & "]", rowValue)
                    Else
                        ItemstringData = Replace(ItemstringData, "[" & Vari_Name & "]", rowValue)
                    End If
                End If
            Next
        Next
        fld = "" : LineLng = 0 : FndPOS = 0 : stPOS = 0 : enPOS = 0
        ' The extra section is filled from header values in the same way as the head section, not
        ' per row.
        For i = 0 To Len(ExtraTemplate)
            Dim secondpart As String = String.Empty
            Dim thirdpart As String = String.Empty
            LineLng = Len(ExtraTemplate)
            fld = Trim(ExtraTemplate)
            stPOS = InStr(enPOS + 1, fld, "[")
            If stPOS > 0 Then
                enPOS = IIf(InStr(stPOS, fld, "]"), InStr(stPOS, fld, "]"), LineLng + 1)
                Vari_Name = Mid(fld, stPOS + 1, enPOS - stPOS - 1)
                Dim FmtLevels As Integer = 0
                For ii = 1 To Len(Vari_Name)
                    If InStr(ii, Vari_Name, ".") Then
                        FmtLevels += 1
                        ii = InStr(ii, Vari_Name, ".")
                    End If
                Next ii
                Select Case FmtLevels
                    Case 1
                        thirdpart = Split(Vari_Name, ".")(1)
                    Case 2
                        thirdpart = Split(Vari_Name, ".")(1)
                        secondpart = Split(Vari_Name, ".")(2)
                End Select
                Vari_Name = Split(Vari_Name, ".")(0)
                Dim strVar_Name As String = sms_HeaderValue(Vari_Name, thirdpart, secondpart)
                If secondpart.Length > 0 Then
                    ExtrastringData = Replace(ExtrastringData, "[" & Vari_Name & "." & thirdpart & "." & secondpart & "]", strVar_Name)
                ElseIf thirdpart.Length > 0 Then
                    ExtrastringData = Replace(ExtrastringData, "[" & Vari_Name & "." & thirdpart & "]", strVar_Name)
                Else
                    ExtrastringData = Replace(ExtrastringData, "[" & Vari_Name & "]", strVar_Name)
                End If
                ' Moving the loop counter to the closing bracket position means the remaining
                ' passes are limited by the text after that bracket, not by the number of
                ' placeholders.
                i = enPOS
            End If
        Next
        ' The sections are joined with no separator, so any spacing must come from the template
        ' text itself.
        sms = TotalTemplate + ItemstringData + ExtrastringData
        Return sms
    End Function
End Class
