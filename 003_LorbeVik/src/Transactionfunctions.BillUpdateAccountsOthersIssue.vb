' Turns the first row of a bill table into a list of account voucher lines, picking the pattern of
' lines from the row's status column. A CASH bill posts its cash amount on account 2001, preceded
' by a zero-amount line on the codep account when codep is not 2001. A SPLIT bill posts cash on
' 2001 and the final amount on the codep account. Any other status posts the final amount on the
' codep account against 177. Every successful path then adds one closing line on 177 for cash plus
' final, and all lines share the running counter no, the fixed Book and Type, and the row's audit
' and remark fields.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Net.Http.Headers

Partial Module Transactionfunctions
    ''' <summary>
    ''' Only mdisDt.Rows(0) is read, so any further rows are ignored. The result is either the full
    ''' set of lines for that row or an empty list, because each failing section clears avc before
    ''' returning.
    ''' </summary>
    Public Function BillUpdate_Accounts_OthersIssue(ByVal mdisDt As DataTable, ByRef voucherno As Double, ByVal unid As String, ByVal entryno As String) As List(Of TransactionDataClasses.AccountVoucherClass)
        Dim avc As New List(Of TransactionDataClasses.AccountVoucherClass)
        Dim fl As New TransactionDataClasses.AccountVoucherClass()
        Dim no As Double
        Dim Book, Type As String
        Try
            ' Every line built below gets these same Book and Type values, so all lines of one
            ' bill fall in the same book.
            Book = "L"
            Type = "YA"
            no = 0
            Dim Ds1 As New DataSet
            Dim masterDS As New DataSet
            Dim ds2 As New DataSet
            Dim StkDS As New DataSet
            Dim cbname, ccccode As String
            cbname = String.Empty
            ccccode = String.Empty
            ' An empty table makes Rows.Item(0) throw; the outer Catch then shows the exception
            ' text and the function returns an empty list.
            Dim dr As DataRow = mdisDt.Rows.Item(0)
            Dim cnn As New OleDbConnection
            cnn.ConnectionString = connectionString
            ' The status text is compared exactly: only "CASH" and "SPLIT" get their own sections,
            ' and every other value, including an empty one, falls through to the credit section.
            If dr("status").ToString() = "CASH" Then
                '*********Cash Sale
                Try
                    ' When codep is already 2001, this opening line is skipped, since it would
                    ' pair account 2001 with itself.
                    If dr("codep").ToString() <> "2001" Then
                        fl = New TransactionDataClasses.AccountVoucherClass()
                        fl.Unid = dr("unid") & String.Empty
                        fl.Voucher = dr("voucher")
                        fl.Pcode = dr("codep").ToString
                        ' A DBNull or unparsable chDate throws here, and this section's Catch
                        ' returns an empty list.
                        fl.E_date = Convert.ToDateTime(dr("chDate"))
                        fl.Cd = "Dr"
                        ' Both amounts stay zero here, so this line only links the codep account
                        ' to 2001 and carries no value.
                        fl.Debit = 0
                        fl.Credit = 0
                        fl.Pcode1 = "2001"
                        fl.Ceby = dr("ceby")
                        fl.Cdt = dr("cedt")
                        fl.Cmby = dr("cmby")
                        fl.Mdt = dr("cmdt")
                        With fl
                            ' no starts at 0, so the first line added is entry 1; for a CASH bill
                            ' with codep 4100 the entries run 1, 2, then 3 for the closing line.
                            no = no + 1
                            .E_no = no
                            .Eno = no
                            .Book = Book
                            .Type = Type
                            .Remark = dr("challan")
                            .Remark1 = ""
                            .Mr = dr("mr")
                            .Syncs = "N"
                            .Gene1 = dr("gene1") & String.Empty
                            .Ccode = dr("ccode") & String.Empty
                            .No5 = 1
                        End With
                        avc.Add(fl)
                    End If
                    fl = New TransactionDataClasses.AccountVoucherClass()
                    With fl
                        .Unid = dr("unid") & String.Empty
                        .Voucher = dr("voucher")
                        .Pcode = "2001"
                        .E_date = Convert.ToDateTime(dr("chDate"))
                        ' The sign of cash picks the side and Math.Abs keeps the amount positive:
                        ' cash -20 gives Cr with Credit 20. Math.Round uses banker's rounding, so
                        ' 0.125 with stp_deci 2 becomes 0.12. A DBNull cash concatenates to an
                        ' empty string, and Val of that is 0, which takes the Cr branch with
                        ' Credit 0.
                        If Val(dr("cash") & String.Empty) > 0 Then
                            .Cd = "Dr"
                            .Debit = Math.Abs(Math.Round(Val(dr("cash")), stp_deci))
                            .Credit = 0
                        Else
                            .Cd = "Cr"
                            .Debit = 0
                            .Credit = Math.Abs(Math.Round(Val(dr("cash") & String.Empty), stp_deci))
                        End If
                        ' With codep 2001 the counter account is 177 instead, so the cash line
                        ' never names 2001 on both sides.
                        If dr("codep").ToString() <> "2001" Then
                            .Pcode1 = dr("codep")
                        Else
                            .Pcode1 = "177"
                        End If
                        .Ceby = dr("ceby")
                        .Cdt = dr("cedt")
                        .Cmby = dr("cmby")
                        .Mdt = dr("cmdt")
                        no = no + 1
                        .E_no = no
                        .Eno = no
                        .Book = Book
                        .Type = Type
                        .Remark = dr("challan")
                        .Remark1 = ""
                        .Mr = dr("mr")
                        .Syncs = "N"
                        .Gene1 = dr("gene1") & String.Empty
                        .Ccode = dr("ccode") & String.Empty
                        .No5 = 1
                    End With
                    avc.Add(fl)
                    ' GoTo jmp skips both the SPLIT and the credit sections, so a CASH bill gets
                    ' only its cash lines plus the closing line at jmp. The Catch below returns an
                    ' empty list instead, so no partial voucher is handed back.
                    GoTo jmp
                Catch ex As Exception
                    ErrorInfoForm.lblLineNo.Text = "6"
                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                    ErrorInfoForm.lblDetail.Text = "Creating Sales Voucher CASH"
                    ErrorInfoForm.ShowDialog()
                    avc.Clear()
                    Return avc
                End Try
            End If
            ' For a SPLIT bill with cash 40 and final 60, this section adds 2001 Dr 40 and codep
            ' Dr 60, and the closing line then adds 177 Cr 100.
            If dr("status").ToString() = "SPLIT" Then
                '*********Cash & Item Sale
                Try
                    fl = New TransactionDataClasses.AccountVoucherClass()
                    With fl
                        .Unid = dr("unid") & String.Empty
                        .Voucher = dr("voucher")
                        .Pcode = "2001"
                        .E_date = Convert.ToDateTime(dr("chDate"))
                        If Val(dr("cash") & String.Empty) > 0 Then
                            .Cd = "Dr"
                            .Debit = Math.Abs(Math.Round(Val(dr("cash")), stp_deci))
                            .Credit = 0
                        Else
                            .Cd = "Cr"
                            .Debit = 0
                            .Credit = Math.Abs(Math.Round(Val(dr("cash") & String.Empty), stp_deci))
                        End If
                        .Pcode1 = dr("codep")
                        .Ceby = dr("ceby")
                        .Cdt = dr("cedt")
                        .Cmby = dr("cmby")
                        .Mdt = dr("cmdt")
                        no = no + 1
                        .E_no = no
                        .Eno = no
                        .Book = Book
                        .Type = Type
                        .Remark = dr("challan")
                        .Remark1 = ""
                        .Mr = dr("mr")
                        .Syncs = "N"
                        .Gene1 = dr("gene1") & String.Empty
                        .Ccode = dr("ccode") & String.Empty
                        .No5 = 1
                    End With
                    avc.Add(fl)
                    fl = New TransactionDataClasses.AccountVoucherClass()
                    With fl
                        .Unid = dr("unid") & String.Empty
                        .Voucher = dr("voucher")
                        .Pcode = dr("codep").ToString
                        .E_date = Convert.ToDateTime(dr("chDate"))
                        ' This line carries the final amount rather than cash, posted on the codep
                        ' account with 2001 as its counter account.
                        If Val(dr("final") & String.Empty) > 0 Then
                            .Cd = "Dr"
                            .Debit = Math.Abs(Math.Round(Val(dr("final")), stp_deci))
                            .Credit = 0
                        Else
                            .Cd = "Cr"
                            .Debit = 0
                            .Credit = Math.Abs(Math.Round(Val(dr("final") & String.Empty), stp_deci))
                        End If
                        .Pcode1 = "2001"
                        .Ceby = dr("ceby")
                        .Cdt = dr("cedt")
                        .Cmby = dr("cmby")
                        .Mdt = dr("cmdt")
                        no = no + 1
                        .E_no = no
                        .Eno = no
                        .Book = Book
                        .Type = Type
                        .Remark = dr("challan")
                        .Remark1 = ""
                        .Mr = dr("mr")
                        .Syncs = "N"
                        .Gene1 = dr("gene1") & String.Empty
                        .Ccode = dr("ccode") & String.Empty
                        .No5 = 1
                    End With
                    avc.Add(fl)
                    GoTo jmp
                Catch ex As Exception
                    ErrorInfoForm.lblLineNo.Text = "7"
                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                    ErrorInfoForm.lblDetail.Text = "Creating Sales Voucher Split"
                    ErrorInfoForm.ShowDialog()
                    avc.Clear()
                    Return avc
                End Try
            End If

            '*********Credit Sale
            Try
                fl = New TransactionDataClasses.AccountVoucherClass()
                With fl
                    .Unid = dr("unid") & String.Empty
                    .Voucher = dr("voucher")
                    .Pcode = dr("codep").ToString
                    .E_date = Convert.ToDateTime(dr("chDate"))
                    ' The same sign rule as the cash lines applies: a negative final, such as a
                    ' return, becomes a Cr line with its absolute value.
                    If Val(dr("final") & String.Empty) > 0 Then
                        .Cd = "Dr"
                        .Debit = Math.Abs(Math.Round(Val(dr("final")), stp_deci))
                        .Credit = 0
                    Else
                        .Cd = "Cr"
                        .Debit = 0
                        .Credit = Math.Abs(Math.Round(Val(dr("final") & String.Empty), stp_deci))
                    End If
                    .Pcode1 = "177"
                    .Ceby = dr("ceby")
                    .Cdt = dr("cedt")
                    .Cmby = dr("cmby")
                    .Mdt = dr("cmdt")
                    no = no + 1
                    .E_no = no
                    .Eno = no
                    .Book = Book
                    .Type = Type
                    .Remark = dr("challan")
                    .Remark1 = ""
                    .Mr = dr("mr")
                    .Syncs = "N"
                    .Gene1 = dr("gene1") & String.Empty
                    .Ccode = dr("ccode") & String.Empty
                    .No5 = 1
                End With
                avc.Add(fl)
            Catch ex As Exception
                ' This returns an empty list, so the closing line is not built. It reuses code
                ' 8, the same as the closing section.
                ErrorInfoForm.lblLineNo.Text = "8"
                ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                ErrorInfoForm.lblDetail.Text = "Creating Sales Voucher Credit"
                ErrorInfoForm.ShowDialog()
                avc.Clear()
                Return avc
            End Try
' CASH, SPLIT and the credit path all end at this closing line; a failed section returns
' before it. A status other than CASH or SPLIT goes through the credit section first.
jmp:
            Try
                fl = New TransactionDataClasses.AccountVoucherClass()
                With fl
                    .Unid = dr("unid") & String.Empty
                    .Voucher = dr("voucher")
                    .Pcode = "177"
                    .E_date = Convert.ToDateTime(dr("chDate"))
                    ' The side is opposite to the lines above: a positive total cash plus final is
                    ' credited to 177. A total of exactly 0 takes the Dr branch with Debit 0, so a
                    ' zero bill still gets a closing line.
                    If Val(dr("cash") & String.Empty) + Val(dr("final") & String.Empty) > 0 Then
                        .Cd = "Cr"
                        .Debit = 0
                        ' The rounding is applied to the sum, so the closing amount can differ
                        ' from the sum of the separately rounded lines when both cash and final
                        ' have extra decimals.
                        .Credit = Math.Abs(Math.Round(Val(dr("final") & String.Empty) + Val(dr("cash") & String.Empty), stp_deci))
                    Else
                        .Cd = "Dr"
                        .Debit = Math.Abs(Math.Round(Val(dr("final") & String.Empty) + Val(dr("cash") & String.Empty), stp_deci))
                        .Credit = 0
                    End If
                    ' The closing line always names codep as its counter account, even on a CASH
                    ' bill whose own lines used 2001 and 177.
                    .Pcode1 = dr("codep").ToString
                    .Ceby = dr("ceby")
                    .Cdt = dr("cedt")
                    .Cmby = dr("cmby")
                    .Mdt = dr("cmdt")
                    no = no + 1
                    .E_no = no
                    .Eno = no
                    .Book = Book
                    .Type = Type
                    .Remark = dr("challan")
                    .Remark1 = ""
                    .Mr = dr("mr")
                    .Syncs = "N"
                    .Gene1 = dr("gene1") & String.Empty
                    .Ccode = dr("ccode") & String.Empty
                    .No5 = 1
                End With
                avc.Add(fl)
            Catch ex As Exception
                ErrorInfoForm.lblLineNo.Text = "8"
                ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                ErrorInfoForm.lblDetail.Text = "Creating Sales Voucher Credit"
                ErrorInfoForm.ShowDialog()
                ' Unlike the sections above, this Catch does not return, but control reaches
                ' Return avc with the cleared list, so the caller still gets an empty list.
                avc.Clear()
            End Try

        Catch ex As Exception
            ' Whatever lines were added before the failure are discarded, so callers get an
            ' empty list rather than a partial voucher.
            MsgBox(ex.ToString)
            avc.Clear()
        End Try
        ' A successful run returns between two and four lines: two for credit, two or three for
        ' CASH, and three for SPLIT.
        Return avc
    End Function
End Module
