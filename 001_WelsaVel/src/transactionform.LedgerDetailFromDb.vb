' Looks up one party ledger row in the in-memory dtLedger table by its id and copies its columns
' into the form's party fields, the transaction's other-details object and a few text boxes. Text
' columns are joined with String.Empty so that null values become empty strings, and numeric
' columns pass through Val so that blanks become zero. It also reads an extra add/less ledger and
' percentage packed in one column. For new GST transactions it checks the party state against the
' company state and corrects the tax type box.
Imports System.Data.SqlClient
Imports TaxProEInvoice.API
Imports TaxProEWB.API
Imports WelsaVel.AI
Imports WavesWhatsApp
Imports CyvaVio

Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form

#Region "Common"

    ''' <summary>
    ''' If no row has this id, the loop body never runs and every party field keeps its earlier
    ''' value.
    ''' </summary>
    Public Sub Get_LedgerDetailFromDb(ByVal mycode As String)


        Dim myDataRows As DataRow()

        myDataRows = dtLedger.Select("id='" & mycode & "'", "")

        Dim mydatarow As DataRow
        For Each mydatarow In myDataRows

            MyPartyCode = mydatarow.Item("id")
            MyPartyName = mydatarow.Item("lname")
            MyPartyCodeSelf = mydatarow.Item("scode") & String.Empty
            MyPartyAdd = Trim(mydatarow.Item("add") & " " & mydatarow.Item("add1") & " " & mydatarow.Item("add2"))
            MyPartyDebit = Val(mydatarow.Item("debit") & String.Empty)
            MyPartyCredit = Val(mydatarow.Item("credit") & String.Empty)
            ' The balance is formatted to Setting.Deci decimal places; with Deci 2 the pattern is
            ' "0.00", so 1234.5 becomes "1234.50".
            MyPartyBalance = Format(Val(mydatarow.Item("balance") & String.Empty), "0." & New String("0", Setting.Deci))
            MyPartyBalType = IIf(mydatarow.Item("baltype") & String.Empty <> String.Empty, mydatarow.Item("baltype"), "")
            MyPartyCity = mydatarow.Item("city") & String.Empty
            MyPartyState = mydatarow.Item("paradd") & String.Empty
            MyPartyGstNo = mydatarow.Item("gstno") & String.Empty
            ' Both the export destination country and the final country come from the same paradd1
            ' column.
            MyTranOtherDetails.MyExpDestCountry = mydatarow.Item("paradd1") & String.Empty
            MyTranOtherDetails.MyExpFinalCountry = mydatarow.Item("paradd1") & String.Empty
            myPartyMobileNo = mydatarow.Item("MOBILE") & String.Empty
            myPartyEmail = mydatarow.Item("email") & String.Empty
            MyPartyOrdno = mydatarow.Item("ordno")

            txtBillToName.Text = mydatarow.Item("lname")
            MyPartyArea = mydatarow.Item("area") & String.Empty
            MyPartyRout = mydatarow.Item("rout") & String.Empty
            MyPartyCreditAmount = Val(mydatarow.Item("limit") & String.Empty)
            MyPartyCreditBill = Val(mydatarow.Item("no1") & String.Empty)
            MyPartyCreditDays = Val(mydatarow.Item("no2") & String.Empty)
            MyPartyCondition = mydatarow.Item("con") & String.Empty
            MyPartyBalMethod = mydatarow.Item("ref") & String.Empty
            MyTranOtherDetails.MyTransposrt = mydatarow.Item("trans") & String.Empty
            MyTranOtherDetails.MyDueDays = Val(mydatarow.Item("duedays") & String.Empty)
            MyPartyLedgerType = mydatarow.Item("type") & String.Empty
            MyPartyRate = mydatarow.Item("price") & String.Empty
            ' A party rate of "Default" is replaced by the series rate only when the series has a
            ' non-empty rate; otherwise "Default" stays.
            If MyPartyRate.Length > 0 And MyPartyRate = "Default" Then
                If Not MySeries.SeriesRate Is Nothing Then
                    If MySeries.SeriesRate.Length > 0 Then MyPartyRate = MySeries.SeriesRate
                End If
            End If
            MyPartyHikeRate = Val(mydatarow.Item("no3") & String.Empty)
            MyPartyInterest = Val(mydatarow.Item("tax") & String.Empty)
            ' An empty or null status falls back to "Default".
            If mydatarow.Item("status") & String.Empty = String.Empty Then
                myPartyStatus = "Default"
            Else
                myPartyStatus = mydatarow.Item("status") & String.Empty
            End If
            ' The form column holds an 8-character format code followed by its name, so
            ' "INV00001Retail" gives "INV00001" here and "Retail" on the next line.
            MyPartyInvFormat = Mid(mydatarow.Item("form") & String.Empty, 1, 8)
            MyPartyInvFormatName = Mid(mydatarow.Item("form") & String.Empty, 9, Len(mydatarow.Item("form") & String.Empty))
            MyPartyBillDis1 = Val(mydatarow.Item("addis") & String.Empty)
            MyPartyBillDis2 = Val(mydatarow.Item("bddis") & String.Empty)
            MyPartyItemDis1 = Val(mydatarow.Item("disc1") & String.Empty)
            MyPartyItemDis2 = Val(mydatarow.Item("disc2") & String.Empty)
            MyPartyNote = mydatarow.Item("reasion") & String.Empty
            myPartyRemark1 = mydatarow.Item("exInfo1") & String.Empty
            ' exinfo10 holds "ledgercode;percent" and is used only when it is non-empty, not "NO"
            ' and contains a semicolon; "L12;5" gives code L12, percentage 5.00, and the name of
            ' ledger L12 if it is found in dtLedger.
            If Trim(mydatarow.Item("exinfo10") & String.Empty).Length > 0 AndAlso Not Trim(mydatarow.Item("exinfo10") & String.Empty) = "NO" AndAlso InStr(Trim(mydatarow.Item("exinfo10") & String.Empty), ";") > 0 Then
                MyOtherLedCode1 = Split(mydatarow.Item("exinfo10"), ";")(0)
                MyOtherPer1 = Format(Val(Split(mydatarow.Item("exinfo10"), ";")(1)), "0.00")
                txtOtherAddLess1Per.Text = Format(Val(Split(mydatarow.Item("exinfo10"), ";")(1)), "0.00")
                For Each mydr As DataRow In dtLedger.Select("id='" & MyOtherLedCode1 & "'")
                    txtOther1Name.Text = mydr("lname")
                Next
            Else
                MyOtherPer1 = 0
                txtOtherAddLess1Per.Text = "0.000"
            End If
            ' Only a null sendsms becomes "NO"; an empty string stays empty.
            If IsDBNull(mydatarow.Item("sendsms")) Then
                myPartySendSMS = "NO"
            Else
                myPartySendSMS = mydatarow.Item("sendsms") & String.Empty
            End If
            ' The form's Enabled state is saved, forced to True for the type check below, and then
            ' put back.
            Dim orgenable As Boolean
            orgenable = Me.Enabled
            Me.Enabled = True
            ' When the party state equals compstate, the type is set to LOCAL. When the states
            ' differ and the type is LOCAL, it is set to CENTRAL. Any other type, such as EXPORT,
            ' is left unchanged for a party in another state.
            If Trim(mydatarow.Item("paradd") & String.Empty).Length > 0 And meAsGst = "yes" And MyCheckTransaction = "new" And txtType.Enabled Then
                If Trim(mydatarow.Item("paradd") & String.Empty) = compstate And Not txtType.Text = "LOCAL" Then
                    txtType.Text = "LOCAL"
                    MsgBox("Please Select Proper Type" & vbNewLine & "Eg. LOCAL" & vbNewLine & "As per Party State.")
                ElseIf Not Trim(mydatarow.Item("paradd") & String.Empty) = compstate And txtType.Text = "LOCAL" Then
                    txtType.Text = "CENTRAL"
                    MsgBox("Please Select Proper Type" & vbNewLine & "Eg. LOCAL, CENTRAL AND EXPORT" & vbNewLine & "As per Party State.")
                End If

            End If
            Me.Enabled = orgenable

            ' Only the first matching row is used.
            Exit For
        Next


    End Sub

#End Region


End Class
