' Builds the ledger entries for one other-receipt voucher from the first row of a data table,
' choosing the posting pattern by that row's status column. The CASH, SPLIT and fallback branches
' each add their own entries, then one closing entry on account 177 against the party code is
' added, so a complete result holds two or three entries. All entries share one local counter that
' numbers them from 1 in the order they are added. A failure while building any entry shows the
' error form and yields an empty list instead of a partial voucher.
Imports System.Data.OleDb
Imports WelsaVel.AI
Imports WelsaVel.Controls
Imports CyvaVio

Partial Module transactionmodule
    ''' <summary>
    ''' Only mdisDt.Rows(0) is read; it must hold status, codep, cash, final, chDate, challan, unid,
    ''' voucher, mr, gene1, ccode and the ceby, cedt, cmby and cmdt columns. An empty table makes
    ''' Rows(0) throw, which the outer handler reports in a message box before the still-empty list
    ''' is returned.
    ''' </summary>
    Public Function BillUpdate_Accounts_OthersReceive(mdisDt As DataTable, ByRef voucherno As Double, ByVal entryno As String) As List(Of AccountVoucherClass)
        Dim AVC As New List(Of AccountVoucherClass)
        Dim AC As New AccountVoucherClass
        Try

            'VoucherType

            Dim stType As String = "K", VTyp As String = "YA"

            Dim sql As String = String.Empty
            ' eno numbers entries within this voucher only, starting at 1 with the first entry
            ' added; E_no and Eno always receive the same value.
            Dim rpt As Integer = 0, eno As Double = 0D

            Dim fk As String = String.Empty
            stsearch = False

            Dim fn As String = 400
            Dim ds As New DataSet, ds1 As New DataSet, ds3 As New DataSet
            Dim ds2 As New DataSet
            Dim compcode As String = String.Empty
            Dim sdrr As DataRow
            Dim sqlConnection As New OleDbConnection
            sqlConnection.ConnectionString = connectionString

            Dim dr As DataRow = Nothing
            dr = mdisDt.Rows(0)

            '------Cash-----------
            If dr("status").ToString = "CASH" Then
                Try
                    ' When the party code is not 2001, CASH first adds a zero-amount Cr entry on
                    ' the party against 2001; when the party is 2001 itself this entry is skipped
                    ' and the cash entry below is posted against 177 instead.
                    If dr("codep").ToString <> "2001" Then
                        AC = New AccountVoucherClass
                        With AC
                            ' Appending String.Empty turns a DBNull unid into an empty string;
                            ' fields assigned straight from dr, such as voucher or challan, get no
                            ' such conversion.
                            .Unid = dr("unid") & String.Empty
                            .Voucher = dr("voucher")
                            .Pcode = dr("codep")
                            ' Convert.ToDateTime throws on a DBNull or unparsable chDate, which
                            ' lands in this branch's handler.
                            .E_date = Convert.ToDateTime(dr("chDate"))
                            .Cd = "Cr"
                            .Debit = 0
                            .Credit = 0
                            .Pcode1 = "2001"
                            .Ceby = dr("ceby")
                            .Cdt = dr("cedt")
                            .Cmby = dr("cmby")
                            .Mdt = dr("cmdt")

                            eno = eno + 1
                            .E_no = eno
                            .Eno = eno
                            ' Every entry in every branch gets Book "K", Type "YA", Syncs "N" and
                            ' No5 1, so only eno, the accounts and the amounts tell entries apart.
                            .Book = stType
                            .Type = VTyp
                            .Remark = dr("challan")
                            .Remark1 = ""
                            .Syncs = "N"
                            .Gene1 = dr("gene1") & String.Empty
                            .Ccode = dr("ccode") & String.Empty
                            .No5 = 1
                        End With
                        AVC.Add(AC)
                    End If
                    AC = New AccountVoucherClass
                    With AC
                        .Unid = dr("unid") & String.Empty
                        .Voucher = dr("voucher")
                        .Pcode = "2001"
                        .E_date = Convert.ToDateTime(dr("chDate"))
                        ' The sign of cash picks the side: a positive amount credits 2001, zero or
                        ' negative debits it, and Math.Abs keeps the stored figure non-negative.
                        ' Example: cash -250.456 with Setting.Deci 2 rounds to -250.46, giving Dr,
                        ' Debit 250.46, Credit 0. Math.Round uses its default to-even rule on
                        ' exact midpoints.
                        If Val(dr("cash")) > 0 Then
                            .Cd = "Cr"
                            .Debit = 0
                            .Credit = Math.Abs(Math.Round(Val(dr("cash")), Setting.Deci))
                        Else
                            .Cd = "Dr"
                            .Debit = Math.Abs(Math.Round(Val(dr("cash")), Setting.Deci))
                            .Credit = 0
                        End If
                        ' Pointing the counter account at the party, or at 177 when the party is
                        ' 2001, keeps the entry's two accounts from being the same.
                        If dr("codep").ToString <> "2001" Then
                            .Pcode1 = dr("codep")
                        Else
                            .Pcode1 = "177"
                        End If
                        .Ceby = dr("ceby")
                        .Cdt = dr("cedt")
                        .Cmby = dr("cmby")
                        .Mdt = dr("cmdt")
                        eno = eno + 1
                        .E_no = eno
                        .Eno = eno
                        .Book = stType
                        .Type = VTyp
                        .Remark = dr("challan")
                        .Remark1 = ""
                        .Syncs = "N"
                        .Gene1 = dr("gene1") & String.Empty
                        .Ccode = dr("ccode") & String.Empty
                        .No5 = 1

                    End With
                    AVC.Add(AC)
                Catch ex As Exception
                    ' A failure here shows the dialog and returns an empty list, so no partial
                    ' voucher is handed back.
                    ErrorInfoForm.lblLineNo.Text = "6"
                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                    ErrorInfoForm.lblDetail.Text = "Creating Other Rec Voucher CASH"
                    ErrorInfoForm.ShowDialog()
                    AVC.Clear()
                    __TempConnection_Delete()
                    Return AVC
                End Try

            '-------Split-------------
            ElseIf dr("status").ToString = "SPLIT" Then
                Try
                    AC = New AccountVoucherClass
                    With AC
                        .Unid = dr("unid") & String.Empty
                        .Voucher = dr("voucher")
                        .Pcode = "2001"
                        .E_date = Convert.ToDateTime(dr("chDate"))
                        If Val(dr("cash")) > 0 Then
                            .Cd = "Cr"
                            .Debit = 0
                            .Credit = Math.Abs(Math.Round(Val(dr("cash")), Setting.Deci))
                        Else
                            .Cd = "Dr"
                            .Debit = Math.Abs(Math.Round(Val(dr("cash")), Setting.Deci))
                            .Credit = 0
                        End If

                        .Pcode1 = dr("codep")
                        .Ceby = dr("ceby")
                        .Cdt = dr("cedt")
                        .Cmby = dr("cmby")
                        .Mdt = dr("cmdt")
                        eno = eno + 1
                        .E_no = eno
                        .Eno = eno
                        .Book = stType
                        .Type = VTyp
                        .Remark = dr("challan")
                        .Remark1 = ""
                        .Syncs = "N"
                        .Gene1 = dr("gene1") & String.Empty
                        .Ccode = dr("ccode") & String.Empty
                        .No5 = 1

                    End With
                    AVC.Add(AC)

                    AC = New AccountVoucherClass

                    With AC
                        .Unid = dr("unid") & String.Empty
                        .Voucher = dr("voucher")
                        .Pcode = dr("codep")
                        .E_date = Convert.ToDateTime(dr("chDate"))
                        ' final is signed independently of cash, so one SPLIT entry can be Cr
                        ' while the other is Dr.
                        If Val(dr("final")) > 0 Then
                            .Cd = "Cr"
                            .Debit = 0
                            .Credit = Math.Abs(Math.Round(Val(dr("final")), Setting.Deci))
                        Else
                            .Cd = "Dr"
                            .Debit = Math.Abs(Math.Round(Val(dr("final")), Setting.Deci))
                            .Credit = 0
                        End If

                        .Pcode1 = "2001"
                        .Ceby = dr("ceby")
                        .Cdt = dr("cedt")
                        .Cmby = dr("cmby")
                        .Mdt = dr("cmdt")
                        eno = eno + 1
                        .E_no = eno
                        .Eno = eno
                        .Book = stType
                        .Type = VTyp
                        .Remark = dr("challan")
                        .Remark1 = ""
                        .Syncs = "N"
                        .Gene1 = dr("gene1") & String.Empty
                        .Ccode = dr("ccode") & String.Empty
                        .No5 = 1

                    End With
                    AVC.Add(AC)
                Catch ex As Exception
                    ' The labels 6, 7 and 8 sent to the error form tell which block failed; the
                    ' fallback and closing blocks both use 8 with the same detail text.
                    ErrorInfoForm.lblLineNo.Text = "7"
                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                    ErrorInfoForm.lblDetail.Text = "Creating Other Rec Voucher SPLIT"
                    ErrorInfoForm.ShowDialog()
                    AVC.Clear()
                    __TempConnection_Delete()
                    Return AVC
                End Try

            Else
                'NOKHRA----------
                Try
                    ' Any other status, including an empty one, posts only final on the party
                    ' against 177; cash is not posted here but is still added into the closing 177
                    ' entry below. Example: final 1000 and cash 0 give party Cr 1000, then 177 Dr
                    ' 1000.
                    AC = New AccountVoucherClass
                    With AC
                        .Unid = dr("unid") & String.Empty
                        .Voucher = dr("voucher")
                        .Pcode = dr("codep")
                        .E_date = Convert.ToDateTime(dr("chDate"))
                        If Val(dr("final")) > 0 Then
                            .Cd = "Cr"
                            .Debit = 0
                            .Credit = Math.Abs(Math.Round(Val(dr("final")), Setting.Deci))
                        Else
                            .Cd = "Dr"
                            .Debit = Math.Abs(Math.Round(Val(dr("final")), Setting.Deci))
                            .Credit = 0
                        End If
                        .Pcode1 = "177"
                        .Ceby = dr("ceby")
                        .Cdt = dr("cedt")
                        .Cmby = dr("cmby")
                        .Mdt = dr("cmdt")
                        eno = eno + 1
                        .E_no = eno
                        .Eno = eno
                        .Book = stType
                        .Type = VTyp
                        .Remark = dr("challan")
                        .Remark1 = ""
                        .Syncs = "N"
                        .Gene1 = dr("gene1") & String.Empty
                        .Ccode = dr("ccode") & String.Empty
                        .No5 = 1

                    End With
                    AVC.Add(AC)
                Catch ex As Exception
                    ErrorInfoForm.lblLineNo.Text = "8"
                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                    ErrorInfoForm.lblDetail.Text = "Creating Other Rec Voucher Credit"
                    ErrorInfoForm.ShowDialog()
                    AVC.Clear()
                    __TempConnection_Delete()
                    Return AVC
                End Try
            End If

            'NEW ECX-----
            Try
                ' The closing entry on 177 takes the sum of cash and final with the side opposite
                ' to the entries above: a positive total is Dr, zero or negative is Cr. Example:
                ' CASH with party 3050, cash 500 and final 0 gives 3050 zero Cr, 2001 Cr 500, then
                ' 177 Dr 500 as entries 1 to 3.
                AC = New AccountVoucherClass
                With AC
                    .Unid = dr("unid") & String.Empty
                    .Voucher = dr("voucher")
                    .Pcode = "177"
                    .E_date = Convert.ToDateTime(dr("chDate"))
                    If Val(dr("cash") & String.Empty) + Val(dr("final") & String.Empty) > 0 Then
                        .Cd = "Dr"
                        .Debit = Math.Abs(Math.Round(Val(dr("final")) + Val(dr("cash")), Setting.Deci))
                        .Credit = 0
                    Else
                        .Cd = "Cr"
                        .Debit = 0
                        .Credit = Math.Abs(Math.Round(Val(dr("final")) + Val(dr("cash")), Setting.Deci))
                    End If

                    .Pcode1 = dr("codep").ToString
                    .Ceby = dr("ceby")
                    .Cdt = dr("cedt")
                    .Cmby = dr("cmby")
                    .Mdt = dr("cmdt")

                    eno = eno + 1
                    .E_no = eno
                    .Eno = eno
                    .Book = stType
                    .Type = VTyp
                    .Remark = dr("challan")
                    .Remark1 = ""
                    ' Mr is set only on this closing entry; earlier entries keep whatever value
                    ' AccountVoucherClass starts with.
                    .Mr = dr("mr")
                    .Syncs = "N"
                    .Gene1 = dr("gene1") & String.Empty
                    .Ccode = dr("ccode") & String.Empty
                    .No5 = 1

                End With
                AVC.Add(AC)
            Catch ex As Exception
                ErrorInfoForm.lblLineNo.Text = "8"
                ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                ErrorInfoForm.lblDetail.Text = "Creating Other Rec Voucher Credit"
                ErrorInfoForm.ShowDialog()
                ' Unlike the branch handlers this one does not return, so execution goes on to the
                ' cleanup call below and the cleared list is returned.
                AVC.Clear()
            End Try

            ' This is reached unless a branch above failed, which calls it itself and
            ' returns; it is skipped only when the outer handler catches.
            __TempConnection_Delete()


        Catch ex As Exception
            ' Only failures outside the per-entry handlers reach here, such as an empty table, a
            ' missing status column or a failing cleanup call; the list is returned as it stands,
            ' so a cleanup failure still hands back the full voucher.
            MsgBox(ex.ToString)
        End Try
        Return AVC
    End Function

End Module
