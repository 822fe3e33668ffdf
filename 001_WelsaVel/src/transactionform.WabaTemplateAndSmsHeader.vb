' Builds the JSON parameter block for a template message from the bill currently on this form.
' Design_WABATemplate finds the template chosen by a setup id through dtWABASetups and
' dtWABATemplate, splits its text into lines, and replaces each bracketed placeholder such as
' [BH_NO] or [BF_GTOTAL..2] with text from sms_HeaderValue. That method reads company fields, form
' controls, MyTranOtherDetails, MyTranTotals and the first dtDis row at call time, so the form
' must already hold the bill being sent. Each finished line becomes one entry in the template
' object's Variables, and the object is then serialized.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar
Imports Newtonsoft.Json.Linq
Imports System.Web
Imports Newtonsoft.Json

Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' With no matching setup or template row, Mysms stays empty, MyLineArray stays Nothing, and
    ''' the serialized object carries no Variables.
    ''' </summary>
    Private Function Design_WABATemplate(setupid As Double) As String
        Dim MyParameters As String = String.Empty

        Dim js As New Web.Script.Serialization.JavaScriptSerializer()
        Dim st As WhatsAppModule.WabaTemplateClass = New WhatsAppModule.WabaTemplateClass()
        Dim Mysms As String = String.Empty
        Dim MyLineArray() As String
        For Each rr As DataRow In dtWABASetups.Select("setupid=" & setupid)
            For Each r As DataRow In dtWABATemplate.Select("id=" & rr("templateid"))
                Mysms = r("template")
                st.TemplateName = r("smsid")
                ' Exit For leaves only the inner loop, so when several setup rows share the id,
                ' the template of the last one is what is kept; appending String.Empty turns a
                ' DBNull header into an empty string.
                st.TemplateHeader = r("tHeader") & String.Empty
                Exit For
            Next
        Next

        ' Lines are split on CRLF only, and each line, placeholders filled, is added to Variables
        ' in the template's order.
        If Mysms.Length > 0 Then MyLineArray = Split(Mysms, vbCrLf)
        If MyLineArray IsNot Nothing Then
            For Each s As String In MyLineArray

                If InStr(s, "[") > 0 Then
                    ' Each pass fills the first placeholder left in the line and moves it, with
                    ' the text before it, into MyDone so the inserted value is not scanned again.
                    Dim MyDone As String = String.Empty
                    Do Until InStr(s, "[") = 0
                        Dim MyCloseSymbol As String = String.Empty
                        ' Takes the text between the first "[" and the next "[" or the end of the
                        ' line; if a "]" follows, the token is cut there, otherwise the token runs
                        ' on and no closing symbol is skipped later.
                        Dim myVariable As String = Split(s, "[")(1)
                        If InStr(myVariable, "]") > 0 Then
                            myVariable = Split(myVariable, "]")(0)
                            MyCloseSymbol = "]"
                        End If
                        Dim MyToken As String = myVariable

                        Dim mylng = String.Empty
                        Dim Mydec = String.Empty
                        ' The first suffix after the name is a length and the second a decimal
                        ' count. "COMPNAME.10" gives mylng "10", and the missing second part
                        ' throws and is caught, leaving Mydec empty; "BF_GTOTAL..2" gives mylng ""
                        ' and Mydec "2".
                        If InStr(myVariable, ".") > 0 Then
                            Try
                                mylng = Split(myVariable, ".")(1) & String.Empty
                                Mydec = Split(myVariable, ".")(2) & String.Empty
                            Catch ex As Exception

                            End Try

                            myVariable = Split(myVariable, ".")(0)
                        End If

                        Dim hd As String = sms_HeaderValue(myVariable, mylng, Mydec)
                        ' The whole bracketed text as written, including the suffixes, is
                        ' swapped for the value.
                        Dim MyPos As Integer = InStr(s, "[")
                        MyDone &= s.Substring(0, MyPos - 1) & hd
                        ' Skips the "[", the token and the "]": for "Bill [BH_NO] ok", MyPos is 6,
                        ' the token is 5 long and the close symbol 1, so Mid from 13 leaves " ok"
                        ' while MyDone holds "Bill " plus the bill number.
                        s = Mid(s, MyPos + 1 + Len(MyToken) + Len(MyCloseSymbol))
                    Loop
                    ' The text after the last placeholder is joined on, so the entry is the whole
                    ' line with every placeholder replaced.
                    st.Variables.Add(MyDone & s)
                Else
                    st.Variables.Add(s)
                End If
            Next
        End If
        MyParameters = js.Serialize(st)
        Return MyParameters
    End Function
    ''' <summary>
    ''' Names not listed in the Select return an empty string. A length in lng cuts text to that
    ''' many characters with Mid, and dec sets the decimals of amounts; with no dec, amounts come
    ''' back as their stored or displayed text.
    ''' </summary>
    Private Function sms_HeaderValue(ByVal var As String, ByVal lng As String, ByVal dec As String) As String
        Dim smstext As String = String.Empty
        Select Case var
            Case "COMPNAME"
                If lng.Length > 0 Then
                    ' Val reads the leading number, so "COMPNAME.5" on "ABCDEFG" gives "ABCDE"; a
                    ' non-numeric length reads as 0 and gives an empty value.
                    smstext = Mid(compname, 1, Val(lng))
                Else
                    smstext = compname
                End If
            Case "COMPCITY"
                If lng.Length > 0 Then
                    smstext = Mid(compcity, 1, Val(lng))
                Else
                    smstext = compcity
                End If
            Case "COMPMOBILE"
                If lng.Length > 0 Then
                    smstext = Mid(CompMobile, 1, Val(lng))
                Else
                    smstext = CompMobile
                End If
            Case "BH_NO"
                If lng.Length > 0 Then
                    smstext = Mid(txtBillNo.Text, 1, Val(lng))
                Else
                    smstext = txtBillNo.Text
                End If
            Case "BH_DT"
                If lng.Length > 0 Then
                    ' The length picks the date pattern whose output has that many characters,
                    ' e.g. 6 gives "dd-MMM" like "05-Mar" and 10 gives "dd-MM-yyyy"; any other
                    ' length leaves the value empty. Convert.ToDateTime throws when the box text
                    ' is not a date.
                    If Val(lng) = 5 Then
                        smstext = Format(Convert.ToDateTime(txtBillDate.Text), "dd-MM")
                    ElseIf Val(lng) = 6 Then
                        smstext = Format(Convert.ToDateTime(txtBillDate.Text), "dd-MMM")
                    ElseIf Val(lng) = 8 Then
                        smstext = Format(Convert.ToDateTime(txtBillDate.Text), "dd-MM-yy")
                    ElseIf Val(lng) = 9 Then
                        smstext = Format(Convert.ToDateTime(txtBillDate.Text), "dd-MMM-yy")
                    ElseIf Val(lng) = 10 Then
                        smstext = Format(Convert.ToDateTime(txtBillDate.Text), "dd-MM-yyyy")
                    ElseIf Val(lng) = 11 Then
                        smstext = Format(Convert.ToDateTime(txtBillDate.Text), "dd-MMM-yyyy")
                    End If
                Else
                    smstext = Format(Convert.ToDateTime(txtBillDate.Text), "dd-MM-yyyy")
                End If
            Case "BH_STATUS"
                If lng.Length > 0 Then
                    smstext = Mid(txtStatus.Text, 1, Val(lng))
                Else
                    smstext = txtStatus.Text
                End If
            Case "BF_GTOTAL"
                If dec.Length > 0 Then
                    If Val(dec) > 0 Then
                        ' Commas are removed first because Val stops at the first non-numeric
                        ' character, so "1,234.5" would read as 1. dec "2" builds the pattern
                        ' "0.00" and gives "1234.50"; dec "0" rounds to a whole number.
                        smstext = Format(Val(Replace(lblNetAmount.Text, ",", "")), "0." & New String("0", Val(dec)))
                    Else
                        smstext = Format(Val(Replace(lblNetAmount.Text, ",", "")), "0")
                    End If
                Else
                    smstext = lblNetAmount.Text
                End If
            Case "BH_PATNM"
                If lng.Length > 0 Then
                    smstext = Mid(txtGeneral1.Text, 1, Val(lng))
                Else
                    smstext = txtGeneral1.Text
                End If
            Case "BH_PARTYN"
                If lng.Length > 0 Then
                    smstext = Mid(txtBillToName.Text, 1, Val(lng))
                Else
                    smstext = txtBillToName.Text
                End If
            Case "BH_LEDBAL"
                If dec.Length > 0 Then
                    If Val(dec) > 0 Then
                        smstext = Format(Val(lblPartyOutStanding.Text), "0." & New String("0", Val(dec)))
                    Else
                        smstext = Format(Val(lblPartyOutStanding.Text), "0")
                    End If
                Else
                    smstext = lblPartyOutStanding.Text
                End If
            Case "BH_LEDBALCUR"
                ' When mdistype(TFindex) is "S", the bill is new, not a challan and not CASH, the
                ' balance is worked out with this bill included: a 500 Cr balance and a 1200 bill
                ' give 700, a 500 balance of any other type gives 1700. Otherwise
                ' GetLedgerCurrentBalance supplies the balance with Val(dec) decimals.
                If mdistype(TFindex) = "S" And MeAsChallan = False And MyCheckTransaction = "new" And txtStatus.Text <> "CASH" Then
                    If dec.Length > 0 Then
                        If Val(dec) > 0 Then
                            smstext = Format(IIf(MyPartyBalType = "Cr", Val(Replace(lblNetAmount.Text, ",", "")) - Val(MyPartyBalance), Val(MyPartyBalance) + Val(Replace(lblNetAmount.Text, ",", ""))), "0." & New String("0", Val(dec)))
                        Else
                            smstext = Format(IIf(MyPartyBalType = "Cr", Val(Replace(lblNetAmount.Text, ",", "")) - Val(MyPartyBalance), Val(MyPartyBalance) + Val(Replace(lblNetAmount.Text, ",", ""))), "0")
                        End If
                    Else
                        smstext = IIf(MyPartyBalType = "Cr", Val(Replace(lblNetAmount.Text, ",", "")) - Val(MyPartyBalance), Val(MyPartyBalance) + Val(Replace(lblNetAmount.Text, ",", "")))
                    End If
                Else
                    smstext = ledgermodule.GetLedgerCurrentBalance(MyPartyCode, Val(dec))
                End If
                ' Party code "2001" or ordno "C2" always report "0", overriding either branch
                ' above.
                If MyPartyCode = "2001" Or MyPartyOrdno = "C2" Then smstext = "0"
            ' The two time fields and BH_CASES take no length suffix; their values pass through as
            ' stored.
            Case "BH_ISUETM"
                smstext = MyTranOtherDetails.MyIssueTime & String.Empty
            Case "BH_REMTIME"
                smstext = MyTranOtherDetails.MyDispTime & String.Empty
            Case "BH_EWAYBILLNO"
                If lng.Length > 0 Then
                    smstext = Mid(MyTranOtherDetails.MyEWayBillNo, 1, Val(lng))
                Else
                    smstext = MyTranOtherDetails.MyEWayBillNo
                End If
            Case "BH_TPT"
                If lng.Length > 0 Then
                    smstext = Mid(MyTranOtherDetails.MyTransposrt, 1, Val(lng))
                Else
                    smstext = MyTranOtherDetails.MyTransposrt
                End If
            Case "BH_VEHICLENO"
                If lng.Length > 0 Then
                    smstext = Mid(MyTranOtherDetails.MyVehicleNo, 1, Val(lng))
                Else
                    smstext = MyTranOtherDetails.MyVehicleNo
                End If
            Case "BH_DRVMOBILE"
                If lng.Length > 0 Then
                    smstext = Mid(MyTranOtherDetails.MyDrvMobile, 1, Val(lng))
                Else
                    smstext = MyTranOtherDetails.MyDrvMobile
                End If
            Case "BH_CASES"
                smstext = MyTranOtherDetails.MyCases
            Case "BH_GRNO"
                If lng.Length > 0 Then
                    smstext = Mid(MyTranOtherDetails.MyGrNo, 1, Val(lng))
                Else
                    smstext = MyTranOtherDetails.MyGrNo
                End If
            Case "BH_REMARK1"
                If lng.Length > 0 Then
                    smstext = Mid(MyTranOtherDetails.MyRemark1, 1, Val(lng))
                Else
                    smstext = MyTranOtherDetails.MyRemark1
                End If
            Case "BH_REMARK2"
                If lng.Length > 0 Then
                    smstext = Mid(MyTranOtherDetails.MyRemark2, 1, Val(lng))
                Else
                    smstext = MyTranOtherDetails.MyRemark2
                End If
            Case "BH_REMARK3"
                If lng.Length > 0 Then
                    smstext = Mid(MyTranOtherDetails.MyRemark3, 1, Val(lng))
                Else
                    smstext = MyTranOtherDetails.MyRemark3
                End If
            Case "BH_REMARK4"
                If lng.Length > 0 Then
                    smstext = Mid(MyTranOtherDetails.MyRemark4, 1, Val(lng))
                Else
                    smstext = MyTranOtherDetails.MyRemark4
                End If
            Case "BH_OTNAME1"
                ' The first other charge's name and amount both come back empty when its amount is
                ' zero, so the message shows nothing for it.
                If Val(txtOther1Amount.Text) <> 0 Then
                    If lng.Length > 0 Then
                        smstext = Mid(txtOther1Name.Text, 1, Val(lng))
                    Else
                        smstext = txtOther1Name.Text
                    End If
                Else
                    smstext = String.Empty
                End If
            Case "BH_OTAMO1"
                If Val(txtOther1Amount.Text) <> 0 Then
                    If dec.Length > 0 Then
                        If Val(dec) > 0 Then
                            smstext = Format(Val(txtOther1Amount.Text), "0." & New String("0", Val(dec)))
                        Else
                            smstext = Format(Val(txtOther1Amount.Text), "0")
                        End If
                    Else
                        smstext = txtOther1Amount.Text
                    End If
                Else
                    smstext = String.Empty
                End If
            ' Tax totals come from MyTranTotals, with the same decimal handling as the net amount
            ' but no comma stripping.
            Case "BF_TAXABLE"
                If dec.Length > 0 Then
                    If Val(dec) > 0 Then
                        smstext = Format(Val(MyTranTotals.TotalTAXABLE), "0." & New String("0", Val(dec)))
                    Else
                        smstext = Format(Val(MyTranTotals.TotalTAXABLE), "0")
                    End If
                Else
                    smstext = MyTranTotals.TotalTAXABLE
                End If
            Case "BF_TAXAMO"
                If dec.Length > 0 Then
                    If Val(dec) > 0 Then
                        smstext = Format(Val(MyTranTotals.Totalvat), "0." & New String("0", Val(dec)))
                    Else
                        smstext = Format(Val(MyTranTotals.Totalvat), "0")
                    End If
                Else
                    smstext = MyTranTotals.Totalvat
                End If
            ' Item placeholders read only the first row of dtDis; an empty table makes Rows(0)
            ' throw.
            Case "BI_PROD"
                If lng.Length > 0 Then
                    smstext = Mid(dtDis.Rows(0)("BILLNAME") & String.Empty, 1, Val(lng))
                Else
                    smstext = dtDis.Rows(0)("BILLNAME") & String.Empty
                End If
            Case "BI_BATCH"
                If lng.Length > 0 Then
                    smstext = Mid(dtDis.Rows(0)("batch") & String.Empty, 1, Val(lng))
                Else
                    smstext = dtDis.Rows(0)("batch") & String.Empty
                End If
            Case "BI_QTY"
                If dec.Length > 0 Then
                    If Val(dec) > 0 Then
                        smstext = Format(Val(dtDis.Rows(0)("QTY") & String.Empty), "0." & New String("0", Val(dec)))
                    Else
                        smstext = Format(Val(dtDis.Rows(0)("QTY") & String.Empty), "0")
                    End If
                Else
                    ' Without dec the Val result is turned back into text, so "5.000" becomes "5".
                    smstext = Val(dtDis.Rows(0)("QTY") & String.Empty)
                End If
        End Select
        Return smstext
    End Function
End Class
