' Builds the text for SMS template variables from this optical entry form's fields, opens the
' format designer for one user, lists stocked lens batches near an entered power, prepares batch
' rate criteria for one eye, and loads a chosen party's ledger details into the form. The two sms_
' functions turn a variable code, plus optional length and decimal strings, into a formatted value
' from the matching text box. Load_PartyDetail sets myPartyRate, which Get_RatesFromBatch later
' reads to pick a rate column, so the party has to be loaded before rates are looked up. Several
' routines show another form over ShadowForm and then disable this form.
Imports System.Data.OleDb
Imports System.IO.Ports
Imports WavesControlsLib
Partial Public Class OpticalToolCalcForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A non-empty lng cuts the text to its first Val(lng) characters with Mid, and dec sets the
    ''' decimals of the total. Unknown codes, and codes whose Case has no body, return String.Empty.
    ''' For example, "BH_NO" with lng "3" and entry number "12345" gives "123".
    ''' </summary>
    Private Function sms_HeaderValue(ByVal var As String, ByVal lng As String, ByVal dec As String) As String
        Dim retStr As String = String.Empty
        Select Case var
            Case "BH_NO"
                If lng.Length > 0 Then
                    retStr = Mid(txtEntryNo.Text.ToString, 1, Val(lng))
                Else
                    retStr = txtEntryNo.Text.ToString
                End If
            Case "BH_DT"
                If lng.Length > 0 Then
                    ' The requested width picks the date pattern: 5 gives dd-MM, 6 gives dd-MMM,
                    ' and 8, 9, 10 and 11 give the two- or four-digit-year forms. Any other width,
                    ' such as "7", matches no branch and returns empty. Convert.ToDateTime throws
                    ' if the entry date text does not parse.
                    If Val(lng) = 5 Then
                        retStr = Format(Convert.ToDateTime(txtEntryDate.Text), "dd-MM")
                    ElseIf Val(lng) = 6 Then
                        retStr = Format(Convert.ToDateTime(txtEntryDate.Text), "dd-MMM")

                    ElseIf Val(lng) = 8 Then
                        retStr = Format(Convert.ToDateTime(txtEntryDate.Text), "dd-MM-yy")
                    ElseIf Val(lng) = 9 Then
                        retStr = Format(Convert.ToDateTime(txtEntryDate.Text), "dd-MMM-yy")
                    ElseIf Val(lng) = 10 Then
                        retStr = Format(Convert.ToDateTime(txtEntryDate.Text), "dd-MM-yyyy")
                    ElseIf Val(lng) = 11 Then
                        retStr = Format(Convert.ToDateTime(txtEntryDate.Text), "dd-MMM-yyyy")
                    End If
                Else
                    retStr = Format(Convert.ToDateTime(txtEntryDate.Text), "dd-MM-yyyy")
                End If
            Case "BH_STATUS"
                If lng.Length > 0 Then
                    retStr = Mid(txtStatus.Text.ToString, 1, Val(lng))
                Else
                    retStr = txtStatus.Text.ToString
                End If
            Case "BF_GTOTAL"
                ' For dec "2", the pattern becomes "0.00", so a net amount of "150.5" gives
                ' "150.50". For dec "0", the "0" pattern rounds to a whole number. An empty dec
                ' returns the text as typed.
                If dec.Length > 0 Then
                    If Val(dec) > 0 Then
                        retStr = Format(Val(txtNetAmo.Text.ToString), "0." & (New String("0", Val(dec))))
                    Else
                        retStr = Format(Val(txtNetAmo.Text.ToString), "0")
                    End If
                Else
                    retStr = txtNetAmo.Text.ToString
                End If
            Case "BH_PATNM"
                ' The patient name variable always produces an empty string.
                retStr = String.Empty
            Case "BH_PARTYN"
                If lng.Length > 0 Then
                    retStr = Mid(txtPartyName.Text.ToString, 1, Val(lng))
                Else
                    retStr = txtPartyName.Text.ToString
                End If
            ' In VB a Case with no statements does nothing and does not fall through, so these
            ' codes, and the later empty ones, return String.Empty.
            Case "BH_LEDBAL"
            Case "BH_LEDBALCUR"
            Case "BH_ISUETM"
                retStr = myIssueTime & String.Empty
            Case "BH_REMTIME"
            Case "BH_EWAYBILLNO"
            Case "BH_TPT"
            Case "BH_CASES"
            Case "BH_GRNO"
            Case "BH_REMARK1"
                If lng.Length > 0 Then
                    retStr = Mid(txtRemarkBlank.Text.ToString, 1, Val(lng))
                Else
                    retStr = txtRemarkBlank.Text.ToString
                End If
        End Select
        Return retStr
    End Function

    ''' <summary>
    ''' Only BI_PROD and BI_QTY are recognised, and both read the right-eye fields. Any other code
    ''' gives an empty string.
    ''' </summary>
    Private Function sms_ItemValue(ByVal var As String, ByVal lng As String, ByVal dec As String, ByVal rowId As Int32) As String
        Dim retStr As String = String.Empty
        Select Case var
            Case "BI_PROD"
                If lng.Length > 0 Then
                    retStr = Mid(txtItemNameR.Text.ToString, 1, Val(lng))
                Else
                    retStr = txtItemNameR.Text.ToString
                End If
            Case "BI_QTY"
                ' For dec "3" and quantity text "2", the result is "2.000". An empty dec returns
                ' the quantity text unchanged.
                If dec.Length > 0 Then
                    retStr = Format(Val(txtR_qty.Text.ToString), "0." & (New String("0", Val(dec))))
                Else
                    retStr = txtR_qty.Text.ToString
                End If
        End Select
        Return retStr
    End Function

    ''' <summary>
    ''' Acts only when currentuserID is 1. If several DEFAULT rows have sno 28, the last one read
    ''' sets the format fields. If none match, the earlier values stay.
    ''' </summary>
    Public Sub Format_Direct_Call()
        If currentuserID = 1 Then
            For Each row As DataRow In dtMdoc.Select("frmtype='DEFAULT' and sno=28", "")
                fType = row("misc2") & String.Empty
                fName = row("frmname") & String.Empty
                FormatName = fName
                formatTyp = fType
                FormatDetail = row("details") & String.Empty
            Next

            ' When currentuserNAMEformatPASS equals the user name followed by "Pass",
            ' CREATEFORMATform opens straight away with the format name. Otherwise ONLYFORSOFTform
            ' is shown with meLoadFor set to "format".
            If currentuserNAMEformatPASS = currentuserNAME + "Pass" Then
                ShadowForm.Close()
                ShadowForm.Show()
                CREATEFORMATform.meCallFrom = Me
                ShadowForm.ShadoAlign(CREATEFORMATform)
                CREATEFORMATform.lblName.Text = FormatName
                CREATEFORMATform.DirectCall()
                Me.Enabled = False
            Else
                Me.Enabled = False
                ShadowForm.Close()
                ShadowForm.Show()
                ONLYFORSOFTform.meLoadFromForm = Me
                ONLYFORSOFTform.meLoadFor = "format"
                ShadowForm.ShadoAlign(ONLYFORSOFTform)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Queries probat for rows of the item whose sph, cyl and add each fall in the three-value
    ''' list, with a positive balance and an empty batch number, and shows the matches in one
    ''' message box. It runs only when comptype contains "OPTICALS" and the OpticalPower setting is
    ''' "Y".
    ''' </summary>
    Private Sub getBatchAvailable(ByVal itmCode As Double, ByVal sph As String, ByVal cyl As String, ByVal axis As String, ByVal addd As String)
        Dim strQuery As String = String.Empty
        ' Each entry of the ±0.25 list takes its format from its own sign. Values of zero and above
        ' carry a plus sign, so they match power text stored as "+1.50". For example, -1.00 gives '-1.25','-1.00','-0.75'.
        sph = "'" & Format(Val(sph) - 0.25, "+0.00;-0.00") & "','" & Format(Val(sph), "+0.00;-0.00") & "','" & Format(Val(sph) + 0.25, "+0.00;-0.00") & "'"
        ' Cyl and add are widened in the same way as sph. For example, an add of 0 gives
        ' '-0.25','+0.00','+0.25'.
        cyl = "'" & Format(Val(cyl) - 0.25, "+0.00;-0.00") & "','" & Format(Val(cyl), "+0.00;-0.00") & "','" & Format(Val(cyl) + 0.25, "+0.00;-0.00") & "'"
        addd = "'" & Format(Val(addd) - 0.25, "+0.00;-0.00") & "','" & Format(Val(addd), "+0.00;-0.00") & "','" & Format(Val(addd) + 0.25, "+0.00;-0.00") & "'"

        If InStr(comptype, "OPTICALS") > 0 And setting.OpticalPower = "Y" Then
            Dim newCon As OleDbConnection = New OleDbConnection()
            newCon.ConnectionString = connectionString
            ' A separate connection is opened just for this fill and closed once the rows are in
            ' dtItem.
            newCon.Open()
            strQuery = "select * from probat where code=" & Val(itmCode) & " AND sph IN(" & sph & ") AND cyl in(" & cyl & ") AND addd in(" & addd & ") and balance>0 and batchno='' "
            Dim da As OleDbDataAdapter = New OleDbDataAdapter(strQuery, newCon)
            Dim dtItem As New DataTable()
            da.Fill(dtItem)
            newCon.Close()
            Dim ss As String = String.Empty
            If dtItem.Rows.Count > 0 Then
                ' With a positive entered axis, only rows within 15 degrees either side,
                ' inclusive, are listed. For example, axis 90 keeps 75 through 105. A zero or
                ' blank axis lists every returned row.
                If Val(axis) > 0 Then
                    For Each itm As DataRow In dtItem.Rows
                        If Val(itm!axis) >= Val(axis) - 15 And Val(itm!axis) <= Val(axis) + 15 Then
                            ss = ss & "Sph: " & itm!sph & " Cyl: " & itm!cyl & " Axis: " & itm!axis & " Add: " & itm!addd & vbNewLine
                        End If
                    Next
                Else
                    For Each itm As DataRow In dtItem.Rows
                        ss = ss & "Sph: " & itm!sph & " Cyl: " & itm!cyl & " Axis: " & itm!axis & " Add: " & itm!addd & vbNewLine
                    Next
                End If
            End If
            ' When nothing matched, no message is shown.
            If ss.Length > 0 Then
                MsgBox(ss)

            End If
        End If
    End Sub

    ''' <summary>
    ''' eye "R" uses the right-eye boxes and myItemR_Code, and any other value uses the left. Each
    ''' power is written with an explicit sign to match stored text: "1.5" becomes "+1.50", "-0.75"
    ''' stays "-0.75", and blank becomes "+0.00".
    ''' </summary>
    Public Sub Get_RatesFromBatch(ByVal eye As String)
        Dim itmCode As Double
        Dim sphaddStr As String = String.Empty
        Dim cyladdStr As String = String.Empty
        Dim addaddStr As String = String.Empty

        If eye = "R" Then
            itmCode = myItemR_Code
            ' A negative value already carries its minus sign under "0.00", so only zero and
            ' positive values need the "+0.00" pattern.
            If Val(txtR_sph.Text) < 0 Then
                sphaddStr = Format(Val(txtR_sph.Text), "0.00")
            Else
                sphaddStr = Format(Val(txtR_sph.Text), "+0.00")
            End If

            If Val(txtR_cyl.Text) < 0 Then
                cyladdStr = Format(Val(txtR_cyl.Text), "0.00")
            Else
                cyladdStr = Format(Val(txtR_cyl.Text), "+0.00")
            End If

            If Val(txtR_add.Text) < 0 Then
                addaddStr = Format(Val(txtR_add.Text), "0.00")
            Else
                addaddStr = Format(Val(txtR_add.Text), "+0.00")
            End If

        Else
            itmCode = myItemL_Code
            If Val(txtL_sph.Text) < 0 Then
                sphaddStr = Format(Val(txtL_sph.Text), "0.00")
            Else
                sphaddStr = Format(Val(txtL_sph.Text), "+0.00")
            End If

            If Val(txtL_cyl.Text) < 0 Then
                cyladdStr = Format(Val(txtL_cyl.Text), "0.00")
            Else
                cyladdStr = Format(Val(txtL_cyl.Text), "+0.00")
            End If

            If Val(txtL_add.Text) < 0 Then
                addaddStr = Format(Val(txtL_add.Text), "0.00")
            Else
                addaddStr = Format(Val(txtL_add.Text), "+0.00")
            End If

        End If


        Dim custCon As New OleDbCommand
        If setting.RatesFrom = "B" Then
            Dim typeStr As String = String.Empty
            ' typeStr takes the secondType of the last item row with this code. If the item is not
            ' found, it stays empty, and the add condition is then included.
            For Each itm As DataRow In itemDt.Select("code=" & itmCode)
                typeStr = itm!secondType
            Next
            Dim ss As String = "code=" & itmCode & " and sph='" & sphaddStr & "' and cyl='" & cyladdStr & "' "
            ' Single-vision items are matched on sph and cyl alone. For example, the filter is
            ' "code=12 and sph='+1.50' and cyl='-0.50' ", and other types also get "and
            ' addd='+2.00'".
            If InStr(typeStr, "SINGLE VISION") = 0 Then
                ss = ss & " and addd='" & addaddStr & "' "
            End If

            ' Maps the party's rate label to a rate column, such as "C-Rate" to ratec or "M.R.P."
            ' to mrp. An empty or unrecognised label falls back to ratea.
            Dim fld As String = IIf(myPartyRate = "A-Rate", "ratea", IIf(myPartyRate = "B-Rate", "rateb", IIf(myPartyRate = "C-Rate", "ratec", IIf(myPartyRate = "D-Rate", "rated", IIf(myPartyRate = "E-Rate", "ratee", IIf(myPartyRate = "F-Rate", "ratef", IIf(myPartyRate = "G-Rate", "rateg", IIf(myPartyRate = "H-Rate", "rateh", IIf(myPartyRate = "I-Rate", "ratei", IIf(myPartyRate = "M.R.P.", "mrp", IIf(myPartyRate = "Pur.Rate", "prate", "ratea")))))))))))
        End If

    End Sub

    ''' <summary>
    ''' Reads the ledger row whose id equals PCODE into the party fields. If no row matches, those
    ''' fields keep their earlier values. fcs decides whether focus moves on afterwards.
    ''' </summary>
    Public Sub Load_PartyDetail(ByVal PCODE As String, Optional ByVal fcs As Boolean = True)
        Dim ldrow() As DataRow = ledgermodule.dtLedger.Select("id='" & PCODE & "' ")
        For Each ledgerRow As DataRow In ldrow
            txtPartyName.Text = ledgerRow!lname & ""
            lblCity.Text = ledgerRow!city & ""
            myPartyMobileNo = ledgerRow!mobile & ""
            myPartyCode = ledgerRow!id
            myPartyRate = ledgerRow!price & ""
            myPartyDisc1 = ledgerRow!disc1 & ""
            myPartyDisc2 = ledgerRow!disc2 & ""
            myPartyRate = ledgerRow!price & ""
            myPartyEmail = ledgerRow!email & ""
            myPartyCCEmail = ledgerRow!email2 & ""
            myPartyBCCEmail = ledgerRow!email3 & ""
        Next
        ' Focus goes to the salesman box if it is visible, then to the right-lens item if it has
        ' text. Otherwise the item list opens for the right lens and this form is disabled.
        If fcs = True Then
            If TxtSalMan.Visible = True Then
                TxtSalMan.Focus()
            ElseIf txtItemNameR.Text.Length > 0 Then
                txtItemNameR.Focus()
            Else
                Me.Focus()


                ' myLoadRate receives the rate label just read from the ledger, so this step has
                ' to follow the ledger loop above.
                newItemListForm(ifIndex).meLoadAs = Me.Name & "LenseR"
                newItemListForm(ifIndex).myLoadRate = myPartyRate

                ShadowForm.Show()
                newItemListForm(ifIndex).Show()
                newItemListForm(ifIndex).AlignMe_TransactionFrom()
                newItemListForm(ifIndex).ItemList_grid()
                newItemListForm(ifIndex).DGV.Focus()
                newItemListForm(ifIndex).lblSearch.Text = ""
                Me.Enabled = False
            End If
        End If
    End Sub

End Class
