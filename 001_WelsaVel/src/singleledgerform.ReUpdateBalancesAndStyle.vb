' Recomputes a ledger grid's running balances and its totals panel, and lays out which ledger
' columns are shown. ReUpdate_Balances reads the formatted Debit and Credit text of visible rows
' and writes a running Dr/Cr balance into each row. It leaves the totals in the form's myDebit,
' myCredit, myBalance and myBalType fields, then rebuilds DGV_TOTAL from them. ChangeStyle hides
' every DGV column, then shows a fixed set sized to the header labels, choosing some columns from
' myStyle, Setting.LessBillSystemRequired and meLoadAsReco.
Partial Friend Class singleledgerform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Totals restart from zero on each call, so it can be rerun after rows are hidden or edited;
    ''' only visible rows with a non-blank colType count.
    ''' </summary>
    Private Sub ReUpdate_Balances()
        Dim myOpening As Double = 0
        Dim myOpeningType As String = "Dr"
        myDebit = 0
        myCredit = 0
        myBalance = 0
        For i As Integer = 0 To DGV.Rows.Count - 1
            If DGV.Rows(i).Visible = True And Trim(CStr(DGV.Item("colType", i).Value)) <> "" Then
                ' A row whose colPcode1 is "opening" sets the opening balance instead of adding to
                ' the debit and credit totals; if several are visible, the last one wins.
                If Trim(CStr(DGV.Item("colPcode1", i).Value)) = "opening" Then
                    ' In these cells "-" marks an empty side, and commas are stripped before Val.
                    ' A debit opening is positive and a credit opening is negative, so Credit
                    ' "1,500" gives -1500; with both sides "-" the opening is 0.
                    myOpening = IIf(Replace(CStr(DGV.Item("colDebit", i).Value), ",", "") <> "-", Val(Replace(CStr(DGV.Item("colDebit", i).Value), ",", "")), IIf(Replace(CStr(DGV.Item("colCredit", i).Value), ",", "") <> "-", Val(Replace(CStr(DGV.Item("colCredit", i).Value), ",", "")) * -1, 0))
                    myOpeningType = IIf(Replace(CStr(DGV.Item("colDebit", i).Value), ",", "") <> "-", "Dr", IIf(Replace(CStr(DGV.Item("colCredit", i).Value), ",", "") <> "-", "Cr", "Dr"))
                Else
                    myDebit += IIf(Replace(CStr(DGV.Item("colDebit", i).Value), ",", "") <> "-", Val(Replace(CStr(DGV.Item("colDebit", i).Value), ",", "")), 0)
                    myCredit += IIf(Replace(CStr(DGV.Item("colCredit", i).Value), ",", "") <> "-", Val(Replace(CStr(DGV.Item("colCredit", i).Value), ",", "")), 0)
                End If
                ' This is recomputed after every counted row, the opening row included, so it runs
                ' in grid order. For example, an opening credit of 500 (-500) followed by a debit
                ' of 200 gives -300, shown as 300 Cr.
                myBalance = myOpening + myDebit - myCredit
                ' A balance of exactly zero is labelled Cr, because only positive values count as
                ' Dr.
                DGV.Item("colbaltype", i).Value = Format(Math.Abs(myBalance), currencyFormat) + " " + IIf(myBalance > 0, "Dr", "Cr")

            End If
        Next
        If myBalance > 0 Then
            myBalType = "Dr"
        Else
            myBalType = "Cr"
        End If

        ' Setting.Deci sets the decimal places, so 2 builds the pattern "0.00"; the sign is
        ' dropped and carried by the Dr/Cr suffix.
        myOpeningText = Format(Val(Math.Abs(myOpening)), "0." & New String("0", Setting.Deci)) + " " + Trim(myOpeningType)
        ' Cleared first so that repeated calls leave exactly four rows: Opening, Debit, Credit and
        ' Balance.
        DGV_TOTAL.Rows.Clear()
        DGV_TOTAL.Rows.Add()
        With DGV_TOTAL.Rows(DGV_TOTAL.Rows.Count - 1)
            .Cells("colTotHed").Value = "Opening"
            .Cells("colTotColon").Value = ":"
            .Cells("colTotValue").Value = myOpeningText
        End With
        DGV_TOTAL.Rows.Add()
        With DGV_TOTAL.Rows(DGV_TOTAL.Rows.Count - 1)
            .Cells("colTotHed").Value = "Debit"
            .Cells("colTotColon").Value = ":"
            .Cells("colTotValue").Value = Format(Val(myDebit), "0." & New String("0", Setting.Deci)) + "     "
        End With
        DGV_TOTAL.Rows.Add()
        With DGV_TOTAL.Rows(DGV_TOTAL.Rows.Count - 1)
            .Cells("colTotHed").Value = "Credit"
            .Cells("colTotColon").Value = ":"
            .Cells("colTotValue").Value = Format(Val(myCredit), "0." & New String("0", Setting.Deci)) + "     "
        End With
        DGV_TOTAL.Rows.Add()
        With DGV_TOTAL.Rows(DGV_TOTAL.Rows.Count - 1)
            .Cells("colTotHed").Value = "Balance"
            .Cells("colTotColon").Value = ":"
            .Cells("colTotValue").Value = Format(Val(Math.Abs(myBalance)), "0." & New String("0", Setting.Deci)) + " " + Trim(myBalType)
        End With
    End Sub
    ''' <summary>
    ''' Widths are copied from the header labels, so each column matches the label above it; colType
    ''' is 5 pixels narrower than its label.
    ''' </summary>
    Private Sub ChangeStyle()


        For i As Integer = 0 To DGV.Columns.Count - 1
            DGV.Columns(i).Visible = False
        Next

        DGV.Columns("colDate").Width = lblHedDate.Width
        DGV.Columns("colDate").Visible = True
        DGV.Columns("colDate").DisplayIndex = 0
        DGV.Columns("colDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        DGV.Columns("colType").Width = lblHedType.Width - 5
        DGV.Columns("colType").Visible = True
        DGV.Columns("colType").DisplayIndex = 1
        DGV.Columns("colType").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        ' myStyle picks the narration column at position 2: "new" shows newRem, "bank" shows
        ' bankRem, and any other value shows colName.
        If myStyle = "new" Then
            DGV.Columns("newRem").Width = lblHedNarration.Width
            DGV.Columns("newRem").Visible = True
            DGV.Columns("newRem").DisplayIndex = 2
            DGV.Columns("newRem").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        ElseIf myStyle = "bank" Then
            DGV.Columns("bankRem").Width = lblHedNarration.Width
            DGV.Columns("bankRem").Visible = True
            DGV.Columns("bankRem").DisplayIndex = 2
            DGV.Columns("bankRem").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Else
            DGV.Columns("colName").Width = lblHedNarration.Width
            DGV.Columns("colName").Visible = True
            DGV.Columns("colName").DisplayIndex = 2
            DGV.Columns("colName").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End If

        ' The red less-bill columns appear at positions 4 and 5 only when the setting is exactly
        ' "Y".
        If Setting.LessBillSystemRequired = "Y" Then
            DGV.Columns("colDebitLess").Width = LblHedDebitLess.Width
            DGV.Columns("colDebitLess").Visible = True
            DGV.Columns("colDebitLess").DisplayIndex = 4
            DGV.Columns("colDebitLess").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV.Columns("colDebitLess").DefaultCellStyle.ForeColor = System.Drawing.Color.Red


            DGV.Columns("colCreditLess").Width = LblHedCreditLess.Width
            DGV.Columns("colCreditLess").Visible = True
            DGV.Columns("colCreditLess").DisplayIndex = 5
            DGV.Columns("colCreditLess").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV.Columns("colCreditLess").DefaultCellStyle.ForeColor = System.Drawing.Color.Red

        End If


        DGV.Columns("colDebit").Width = lblHedDebit.Width
        DGV.Columns("colDebit").Visible = True
        DGV.Columns("colDebit").DisplayIndex = 6
        DGV.Columns("colDebit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGV.Columns("colCredit").Width = lblHedCredit.Width
        DGV.Columns("colCredit").Visible = True
        DGV.Columns("colCredit").DisplayIndex = 7
        DGV.Columns("colCredit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' In reconciliation mode, rdate takes the balance column's width and position 8, so the
        ' colbaltype values written by ReUpdate_Balances stay hidden.
        If meLoadAsReco = True Then
            DGV.Columns("rdate").Width = lblHedBalance.Width
            DGV.Columns("rdate").Visible = True
            DGV.Columns("rdate").DisplayIndex = 8
            DGV.Columns("rdate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        Else
            DGV.Columns("colbaltype").Width = lblHedBalance.Width
            DGV.Columns("colbaltype").Visible = True
            DGV.Columns("colbaltype").DisplayIndex = 8
            DGV.Columns("colbaltype").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End If

    End Sub
End Class
