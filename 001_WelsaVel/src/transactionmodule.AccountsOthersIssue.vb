' Turns one bill row into double-entry voucher lines, choosing the legs by the row's status. A
' CASH bill posts through account 2001, and a SPLIT bill posts both a 2001 leg for the cash part
' and a party leg for the final part. Any other status posts the party leg alone. Every path then
' adds an account 177 line on the opposite side, carrying cash plus final. Each line keeps its own
' account in Pcode and the contra account in Pcode1, and the lines are numbered in the order they
' are built.
Imports System.Data.OleDb

Partial Module transactionmodule
    ''' <summary>
    ''' Builds the voucher lines for one bill from the first row of mdisDt only, and returns them
    ''' without saving anything. An empty table throws at the row lookup; the outer handler shows
    ''' the exception text and an empty list is returned, as it is after any failed line.
    ''' </summary>
    Public Function BillUpdate_Accounts_OthersIssue(ByVal mdisDt As DataTable, ByRef voucherno As Double, ByVal entryno As String) As List(Of AccountVoucherClass)
        Dim vchList As New List(Of AccountVoucherClass)
        ' ct is replaced with New before each line, so each list entry is a separate object rather
        ' than one object edited and added again.
        Dim ct As New AccountVoucherClass
        Try
            ' book and type are the same for every line built here.
            Dim book As String = "L"
            Dim type As String = "YA"
            ' eno starts at 0 and is raised just before each line, so lines are numbered from 1 in
            ' build order. CASH with codep other than 2001 gives 1 to 3, CASH with codep 2001
            ' gives 1 and 2, SPLIT gives 1 to 3, and any other status gives 1 and 2.
            Dim eno As Double = 0

            Dim rDs As New DataSet
            Dim pureDs As New DataSet
            Dim puraDs As New DataSet
            Dim staDs As New DataSet

            Dim unid As String = String.Empty
            Dim ptype As String = String.Empty

            Dim dr As DataRow = mdisDt.Rows(0)
            Dim cn As New OleDbConnection(connectionString)

            ' DBNull.ToString gives an empty string, so a missing status falls to the Else branch
            ' and is posted as a credit bill. The comparison is exact, so a status in other casing
            ' is not treated as CASH.
            If dr("status").ToString = "CASH" Then
                ' Each branch has its own handler, so a failure shows the dialog and returns an
                ' empty list; the closing line on 177 is not built.
                Try
                    ' When the party is not 2001 itself, a zero-amount party line against 2001 is
                    ' written first, so the party still appears in the voucher while the money
                    ' moves through 2001.
                    If dr("codep").ToString <> "2001" Then
                        ct = New AccountVoucherClass
                        With ct
                            .Unid = dr("unid") & String.Empty
                            .Voucher = dr("voucher")
                            .Pcode = dr("codep").ToString
                            ' Convert.ToDateTime throws on DBNull, so a bill without chDate fails
                            ' this branch and the caught error empties the list.
                            .E_date = Convert.ToDateTime(dr("chDate"))
                            .Cd = "Dr"
                            .Debit = 0
                            .Credit = 0
                            .Pcode1 = "2001"
                            ' These fields are assigned without & String.Empty, unlike unid, gene1
                            ' and ccode, which become an empty string when DBNull.
                            .Ceby = dr("ceby")
                            .Cdt = dr("cedt")
                            .Cmby = dr("cmby")
                            .Mdt = dr("cmdt")
                            eno += 1
                            .E_no = eno
                            .Eno = eno
                            .Book = book
                            .Type = type
                            .Remark = dr("challan")
                            .Remark1 = ""
                            .Mr = dr("mr")
                            .Syncs = "N"
                            .Gene1 = dr("gene1") & String.Empty
                            .Ccode = dr("ccode") & String.Empty
                            .No5 = 1
                            vchList.Add(ct)
                        End With
                    End If

                    ct = New AccountVoucherClass
                    With ct
                        .Unid = dr("unid") & String.Empty
                        .Voucher = dr("voucher")
                        .Pcode = "2001"
                        .E_date = Convert.ToDateTime(dr("chDate"))
                        ' The sign of cash picks the side. A positive amount is a debit; zero,
                        ' blank or negative is a credit. Math.Abs after rounding keeps the stored
                        ' amount positive. Example: cash -45.5 gives Cr with Credit 45.5, and a
                        ' blank cash gives Cr with Credit 0.
                        If Val(dr("cash") & String.Empty) > 0 Then
                            .Cd = "Dr"
                            ' Val is given the field without & String.Empty here because this line
                            ' is reached only when the test above found a positive value.
                            .Debit = Math.Abs(Math.Round(Val(dr("cash")), Setting.Deci))
                            .Credit = 0
                        Else
                            .Cd = "Cr"
                            .Debit = 0
                            .Credit = Math.Abs(Math.Round(Val(dr("cash") & String.Empty), Setting.Deci))
                        End If
                        ' The contra account is the party, except when the party is 2001 itself,
                        ' where 177 is used so the line does not point back at its own account.
                        If dr("codep").ToString <> "2001" Then
                            .Pcode1 = dr("codep")
                        Else
                            .Pcode1 = "177"
                        End If
                        .Ceby = dr("ceby")
                        .Cdt = dr("cedt")
                        .Cmby = dr("cmby")
                        .Mdt = dr("cmdt")
                        eno += 1
                        .E_no = eno
                        .Eno = eno
                        .Book = book
                        .Type = type
                        .Remark = dr("challan")
                        .Remark1 = ""
                        .Mr = dr("mr")
                        .Syncs = "N"
                        .Gene1 = dr("gene1") & String.Empty
                        .Ccode = dr("ccode") & String.Empty
                        .No5 = 1
                    End With
                    vchList.Add(ct)
                Catch ex As Exception
                    ' Each branch writes its own code and detail into ErrorInfoForm before showing
                    ' it modally, so the text tells which status failed.
                    ErrorInfoForm.lblLineNo.Text = "6"
                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                    ErrorInfoForm.lblDetail.Text = "Creating Sales Voucher CASH"
                    ErrorInfoForm.ShowDialog()
                    vchList.Clear()
                    Return vchList
                End Try
            ElseIf dr("status").ToString = "SPLIT" Then
                Try
                    ' SPLIT always posts both legs, with no special case for codep 2001. This
                    ' first leg puts the cash part on 2001 against the party.
                    ct = New AccountVoucherClass
                    With ct
                        .Unid = dr("unid") & String.Empty
                        .Voucher = dr("voucher")
                        .Pcode = "2001"
                        .E_date = Convert.ToDateTime(dr("chDate"))
                        If Val(dr("cash") & String.Empty) > 0 Then
                            .Cd = "Dr"
                            .Debit = Math.Abs(Math.Round(Val(dr("cash")), Setting.Deci))
                            .Credit = 0
                        Else
                            .Cd = "Cr"
                            .Debit = 0
                            .Credit = Math.Abs(Math.Round(Val(dr("cash") & String.Empty), Setting.Deci))
                        End If
                        .Pcode1 = dr("codep")
                        .Ceby = dr("ceby")
                        .Cdt = dr("cedt")
                        .Cmby = dr("cmby")
                        .Mdt = dr("cmdt")
                        eno += 1
                        .E_no = eno
                        .Eno = eno
                        .Book = book
                        .Type = type
                        .Remark = dr("challan")
                        .Remark1 = ""
                        .Mr = dr("mr")
                        .Syncs = "N"
                        .Gene1 = dr("gene1") & String.Empty
                        .Ccode = dr("ccode") & String.Empty
                        .No5 = 1
                    End With
                    vchList.Add(ct)

                    ' The second leg puts the final part on the party against 2001, with its side
                    ' chosen from the sign of final just as the cash leg uses cash.
                    ct = New AccountVoucherClass
                    With ct
                        .Unid = dr("unid") & String.Empty
                        .Voucher = dr("voucher")
                        .Pcode = dr("codep").ToString
                        .E_date = Convert.ToDateTime(dr("chDate"))
                        If Val(dr("final") & String.Empty) > 0 Then
                            .Cd = "Dr"
                            .Debit = Math.Abs(Math.Round(Val(dr("final")), Setting.Deci))
                            .Credit = 0
                        Else
                            .Cd = "Cr"
                            .Debit = 0
                            .Credit = Math.Abs(Math.Round(Val(dr("final") & String.Empty), Setting.Deci))
                        End If
                        .Pcode1 = "2001"
                        .Ceby = dr("ceby")
                        .Cdt = dr("cedt")
                        .Cmby = dr("cmby")
                        .Mdt = dr("cmdt")
                        eno += 1
                        .E_no = eno
                        .Eno = eno
                        .Book = book
                        .Type = type
                        .Remark = dr("challan")
                        .Remark1 = ""
                        .Mr = dr("mr")
                        .Syncs = "N"
                        .Gene1 = dr("gene1") & String.Empty
                        .Ccode = dr("ccode") & String.Empty
                        .No5 = 1
                    End With
                    vchList.Add(ct)
                Catch ex As Exception
                    ErrorInfoForm.lblLineNo.Text = "7"
                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                    ErrorInfoForm.lblDetail.Text = "Creating Sales Voucher Split"
                    ErrorInfoForm.ShowDialog()
                    vchList.Clear()
                    Return vchList
                End Try
            Else
                Try
                    ' Any status other than CASH or SPLIT posts only the party leg for final, with
                    ' 177 as contra.
                    ct = New AccountVoucherClass
                    With ct
                        .Unid = dr("unid") & String.Empty
                        .Voucher = dr("voucher")
                        .Pcode = dr("codep").ToString
                        .E_date = Convert.ToDateTime(dr("chDate"))
                        If Val(dr("final") & String.Empty) > 0 Then
                            .Cd = "Dr"
                            .Debit = Math.Abs(Math.Round(Val(dr("final")), Setting.Deci))
                            .Credit = 0
                        Else
                            .Cd = "Cr"
                            .Debit = 0
                            .Credit = Math.Abs(Math.Round(Val(dr("final") & String.Empty), Setting.Deci))
                        End If
                        .Pcode1 = "177"
                        .Ceby = dr("ceby")
                        .Cdt = dr("cedt")
                        .Cmby = dr("cmby")
                        .Mdt = dr("cmdt")
                        eno += 1
                        .E_no = eno
                        .Eno = eno
                        .Book = book
                        .Type = type
                        .Remark = dr("challan")
                        .Remark1 = ""
                        .Mr = dr("mr")
                        .Syncs = "N"
                        .Gene1 = dr("gene1") & String.Empty
                        .Ccode = dr("ccode") & String.Empty
                        .No5 = 1
                    End With
                    vchList.Add(ct)
                Catch ex As Exception
                    ErrorInfoForm.lblLineNo.Text = "8"
                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                    ErrorInfoForm.lblDetail.Text = "Creating Sales Voucher Credit"
                    ErrorInfoForm.ShowDialog()
                    vchList.Clear()
                    Return vchList
                End Try
            End If

            ' This line is built for every status once the branch above succeeded. If it fails,
            ' the list is emptied, so no unbalanced voucher is returned.
            Try
                ' The 177 line sums cash and final. Example for SPLIT with cash 300 and final 700:
                ' 2001 Dr 300, party Dr 700, 177 Cr 1000, so debits match credits. For a credit
                ' bill with final 500 and cash 0: party Dr 500, 177 Cr 500.
                ct = New AccountVoucherClass
                With ct
                    .Unid = dr("unid") & String.Empty
                    .Voucher = dr("voucher")
                    .Pcode = "177"
                    .E_date = Convert.ToDateTime(dr("chDate"))
                    ' The test is on the sum, so a positive sum is a credit and zero or negative a
                    ' debit. In each case the stored amount is the absolute rounded sum.
                    If Val(dr("cash") & String.Empty) + Val(dr("final") & String.Empty) > 0 Then
                        .Cd = "Cr"
                        .Debit = 0
                        .Credit = Math.Abs(Math.Round(Val(dr("final") & String.Empty) + Val(dr("cash") & String.Empty), Setting.Deci))
                    Else
                        .Cd = "Dr"
                        .Debit = Math.Abs(Math.Round(Val(dr("final") & String.Empty) + Val(dr("cash") & String.Empty), Setting.Deci))
                        .Credit = 0
                    End If
                    .Pcode1 = dr("codep").ToString
                    .Ceby = dr("ceby")
                    .Cdt = dr("cedt")
                    .Cmby = dr("cmby")
                    .Mdt = dr("cmdt")
                    eno += 1
                    .E_no = eno
                    .Eno = eno
                    .Book = book
                    .Type = type
                    .Remark = dr("challan")
                    .Remark1 = ""
                    .Mr = dr("mr")
                    .Syncs = "N"
                    .Gene1 = dr("gene1") & String.Empty
                    .Ccode = dr("ccode") & String.Empty
                    .No5 = 1
                End With
                vchList.Add(ct)
            Catch ex As Exception
                ' The same code and detail as the credit branch are shown, so the dialog alone
                ' does not tell a failed 177 line from a failed credit leg.
                ErrorInfoForm.lblLineNo.Text = "8"
                ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                ErrorInfoForm.lblDetail.Text = "Creating Sales Voucher Credit"
                ErrorInfoForm.ShowDialog()
                vchList.Clear()
            End Try

        Catch ex As Exception
            ' Only errors outside the inner handlers land here, such as a missing status column,
            ' and they get a message box instead of ErrorInfoForm.
            MsgBox(ex.ToString)
            vchList.Clear()
        End Try
        ' On success the list holds two or three lines in eno order. Callers get the same list
        ' object whether it is filled or emptied by a handler.
        Return vchList
    End Function

End Module
