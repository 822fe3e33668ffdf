' Computes opening, movement and closing balances for ledgers and their group hierarchy, working
' on two in-memory tables the form shares: myDtLedger (per-ledger rows keyed by id and ordno) and
' myDtGroup (group rows keyed by ordno, with the parent's ordno in [group]). Balance_Upto refills
' ledger debit and credit from vouchers in the chosen date range, and Balance_Upto_Groups then
' totals ledgers into their groups and rolls child groups into parents. UpdateGroup recomputes one
' group and walks up its parent chain. GetOpening separately replays one party's earlier vouchers
' to carry an opening forward into the shared Old_Opening and Old_Opntype fields. When amounts are
' summed, Dr counts positive and Cr negative; stored amounts are absolute, with the side kept in a
' separate type column.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Ionic.Zip
Partial Class ProfitLossForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Recomputes the group whose ordno is ord from myDtLedger, then climbs through [group] parents
    ''' and rebuilds each parent from all of its child group rows; ord is reused as the cursor and
    ''' ends empty.
    ''' </summary>
    Public Sub UpdateGroup(ord As String)
        Dim myOpening As Double = 0

        Dim myOpType As String = String.Empty

        Dim myBalance As Double = 0

        Dim myBalType As String = String.Empty

        Dim myPartyCode As String = String.Empty



        myOpening = 0

        Dim myDebit As Double = 0

        Dim myCredit As Double = 0

        myBalance = 0

        ' Groups this ordno's ledger rows by optype, so at most one result row arrives per optype
        ' value; openings are signed in the loop below, e.g. Dr 500 and Cr 200 give a net opening
        ' of 300 Dr.
        Dim ledgerRows = From t In myDtLedger
               Group By optype = t.Field(Of String)("optype"), ordnoo = t.Field(Of String)("ordno") Into g = Group
               Where ordnoo = ord
               Select optype, debit = g.Sum(Function(p) p.Field(Of Double)("debit")), credit = g.Sum(Function(p) p.Field(Of Double)("credit")), opening = g.Sum(Function(p) p.Field(Of Double)("opening"))

        For Each row In ledgerRows
            If row.optype = "Dr" Then
                myOpening = myOpening + row.opening
            Else
                myOpening = myOpening - row.opening
            End If
            myDebit = myDebit + row.debit
            myCredit = myCredit + row.credit
        Next

        ' A net opening of exactly zero is labelled Cr, so the balance formula below then yields
        ' credit minus debit.
        If myOpening > 0 Then
            myOpType = "Dr"
        Else
            myOpType = "Cr"
        End If
        myOpening = System.Math.Abs(myOpening)

        ' Balance is measured on the opening's own side: a Cr opening of 300 with credit 100 and
        ' debit 500 gives 300+100-500 = -100, which the next block labels Dr.
        If myOpType = "Dr" Then
            myBalance = myOpening + myDebit - myCredit
        Else
            myBalance = myOpening + myCredit - myDebit
        End If

        If myOpType = "Dr" Then
            If myBalance > 0 Then
                myBalType = "Dr"
            Else
                myBalType = "Cr"
            End If
        Else
            If myBalance > 0 Then
                myBalType = "Cr"
            Else
                myBalType = "Dr"
            End If
        End If

        ' The starting group's own rows take only the net opening: debit and credit are written as
        ' 0 and balance equals the opening, whatever myBalance holds.
        For Each rows As DataRow In myDtGroup.Select("ordno='" & ord & "' ")
            rows.Item("opning") = System.Math.Abs(myOpening)
            rows.Item("optype") = myOpType
            rows.Item("debit") = 0
            rows.Item("credit") = 0
            rows.Item("balance") = System.Math.Abs(myOpening)
            rows.Item("baltype") = myOpType
        Next
        ' Each pass moves ord to the parent named in [group]; the loop ends when a row has no
        ' parent or no row has that ordno, so [group] chains must end in a null for it to stop.
        Do Until ord = String.Empty
            Dim found As Boolean = False
            For Each rows In myDtGroup.Select("ordno='" & ord & "'")
                If Not IsDBNull(rows.Item("group")) Then
                    found = True
                    ord = CStr(rows.Item("group"))
                    myOpening = 0
                    myDebit = 0
                    myCredit = 0
                    myBalance = 0
                    ' Sums every child of the parent, leaving out rows with ordno C5 unless the
                    ' parent itself is C5.
                    For Each rows2 In myDtGroup.Select("[group]='" & ord & "' " & IIf(ord = "C5", "", " and ordno<>'C5'"))
                        If rows2.Item("optype") = "Dr" Then
                            myOpening = myOpening + rows2.Item("opning")
                        Else
                            myOpening = myOpening - rows2.Item("opning")
                        End If
                        myDebit = myDebit + rows2.Item("debit")
                        myCredit = myCredit + rows2.Item("credit")
                    Next
                    If myOpening > 0 Then
                        myOpType = "Dr"
                    Else
                        myOpType = "Cr"
                    End If
                    myOpening = System.Math.Abs(myOpening)

                    If myOpType = "Dr" Then
                        myBalance = myOpening + myDebit - myCredit
                    Else
                        myBalance = myOpening + myCredit - myDebit
                    End If

                    If myOpType = "Dr" Then
                        If myBalance > 0 Then
                            myBalType = "Dr"
                        Else
                            myBalType = "Cr"
                        End If
                    Else
                        If myBalance > 0 Then
                            myBalType = "Cr"
                        Else
                            myBalType = "Dr"
                        End If
                    End If

                    ' Unlike the starting group, each parent gets the summed debit and credit and
                    ' the computed balance and side.
                    For Each rows2 In myDtGroup.Select("ordno='" & ord & "' ")
                        rows2.Item("opning") = System.Math.Abs(myOpening)
                        rows2.Item("optype") = myOpType
                        rows2.Item("debit") = myDebit
                        rows2.Item("credit") = myCredit
                        rows2.Item("balance") = System.Math.Abs(myBalance)
                        rows2.Item("baltype") = myBalType
                    Next
                Else
                    ord = String.Empty
                End If
            Next
            If Not found Then ord = String.Empty
        Loop
    End Sub

    ''' <summary>
    ''' Replays the party's vouchers dated before myFromDate as a running balance starting from the
    ''' shared myOpening and myOpType, leaving the result in Old_Opening and Old_Opntype; the class
    ''' fields i and BAL serve as scratch.
    ''' </summary>
    Public Sub GetOpening(myPartyCode As String, myFromDate As Date)
        Dim MycnLedger As New OleDbConnection
        MycnLedger.ConnectionString = connectionString
        MycnLedger.Open()
        Dim myLedgerCmd As New OleDbCommand
        myLedgerCmd.Connection = MycnLedger
        ' Only vouchers with no5=0, not marked pdc 'Y', and with a nonzero debit or credit count;
        ' rows are ordered by calendar day, then remark.
        myLedgerCmd.CommandText = "select v.pcode,v.pcode1,v.e_date,v.voucher,v.book,v.Remark,v.type," & _
                                  "v.Debit,v.Credit,v.REMARK1,v.ceby,v.cedt,v.cmby,v.cmbdt from " & _
              "vouchers v WHERE v.pcode=? AND v.e_Date <? and (v.debit>0 or v.credit>0) and v.no5=0 and (v.pdc is null or v.pdc<>'Y') ORDER BY year(v.e_date),month(v.e_date),day(v.e_date),v.remark"
        ' OleDb binds ? placeholders by position, so pcode must be added before the date; the
        ' parameter names are ignored.
        myLedgerCmd.Parameters.AddWithValue("@pcode", myPartyCode)
        myLedgerCmd.Parameters.AddWithValue("@fd", myFromDate)
        Dim dtLedger As New OleDbDataAdapter(myLedgerCmd)
        Dim MyDataSet5 As New DataSet
        dtLedger.Fill(MyDataSet5, "vouchers_table")
        MycnLedger.Close()
        i = 1
        Old_Opening = myOpening
        Old_Opntype = myOpType
        For Each rows As DataRow In MyDataSet5.Tables("vouchers_table").Rows
            ' The first row starts from Old_Opening, and later rows continue from Abs(BAL) on the
            ' side the previous row left. Example: Dr 100 then a credit of 150 gives BAL -50 and
            ' flips to Cr; a further credit of 20 gives 50+20 = 70 Cr.
            If Old_Opntype = "Dr" And i = 1 Then
                BAL = Val(CStr(Old_Opening)) + Val(rows("debit").ToString) - Val(rows("credit").ToString)
                If BAL < 0 Then
                    Old_Opntype = "Cr"
                Else
                    Old_Opntype = "Dr"
                End If
            ElseIf Old_Opntype = "Cr" And i = 1 Then
                BAL = Val(CStr(Old_Opening)) + Val(rows("credit").ToString) - Val(rows("debit").ToString)
                If BAL < 0 Then
                    Old_Opntype = "Dr"
                Else
                    Old_Opntype = "Cr"
                End If
            Else
                If Old_Opntype = "Dr" Then
                    BAL = System.Math.Abs(BAL) + Val(rows("debit").ToString) - Val(rows("credit").ToString)
                    If BAL < 0 Then
                        Old_Opntype = "Cr"
                    Else
                        Old_Opntype = "Dr"
                    End If
                Else
                    BAL = System.Math.Abs(BAL) + Val(rows("credit").ToString) - Val(rows("debit").ToString)
                    If BAL < 0 Then
                        Old_Opntype = "Dr"
                    Else
                        Old_Opntype = "Cr"
                    End If
                End If
            End If
            i = i + 1
        Next
        ' With no earlier vouchers, Old_Opening stays equal to myOpening; otherwise it becomes the
        ' final balance rounded to Setting.Deci places.
        If MyDataSet5.Tables("vouchers_table").Rows.Count > 0 Then Old_Opening = System.Math.Round(System.Math.Abs(BAL), Setting.Deci)
    End Sub



    ''' <summary>
    ''' Reloads each ledger's period movement into myDtLedger for the From–To dates; every opening
    ''' is written as 0, so a ledger's balance is just that period's debits against credits on its
    ''' optype side.
    ''' </summary>
    Public Sub Balance_Upto()
        Try

            Dim cnTrialLedger As OleDb.OleDbConnection
            Dim myTrialLedgerCmd As System.Data.OleDb.OleDbCommand
            Dim myDtTrialLedger As DataTable

            ' A date text that cannot be converted throws here, before any ledger row is reset,
            ' and the Catch below shows the error.
            myDateUpto = Convert.ToDateTime(txtDateTo.Text)
            ' Rows with id 101 are skipped here and in the query, so they keep their values. The
            ' reset runs before the query, so a failing query leaves the other ledger rows zeroed,
            ' and the Catch only shows the error.
            For Each rows As DataRow In myDtLedger.Select("id<>'101'")
                rows.Item("opening") = 0
                rows.Item("debit") = 0
                rows.Item("credit") = 0
                rows.Item("balance") = 0
            Next

            cnTrialLedger = New OleDb.OleDbConnection
            cnTrialLedger.ConnectionString = connectionString
            cnTrialLedger.Open()
            myTrialLedgerCmd = New OleDb.OleDbCommand
            myTrialLedgerCmd.Connection = cnTrialLedger
            ' The LEFT JOIN keeps ledgers with no vouchers in range; their sums come back null,
            ' and the Val(... & String.Empty) calls below turn them into 0. Both date bounds are
            ' inclusive.
            myTrialLedgerCmd.CommandText = "select l.ordno,l.id,L.lname,l.opening,l.optype,sum(v.debit)as debit,sum(v.credit)as credit from ledgername as l" &
                " LEFT join vouchers as v on (v.pcode=l.id and v.e_date>=? and v.e_date<=? and v.no5=0 and (v.pdc is null or v.pdc<>'Y'))" &
                " where l.id<>'101'" &
                " group by l.id,l.optype,l.ordno,L.opening,l.lname" &
                " ORDER by l.lname"
            ' Positional binding: the From date fills the first ? and the To date the second.
            myTrialLedgerCmd.Parameters.AddWithValue("@df", Convert.ToDateTime(txtDateFrom.Text))
            myTrialLedgerCmd.Parameters.AddWithValue("@dt", Convert.ToDateTime(txtDateTo.Text))
            Dim da As New OleDb.OleDbDataAdapter(myTrialLedgerCmd)
            myDtTrialLedger = New DataTable
            da.Fill(myDtTrialLedger)
            cnTrialLedger.Close()
            For Each rows As DataRow In myDtTrialLedger.Rows
                ' These assign the form-level myOpening and myOpType fields, not locals, and
                ' GetOpening starts from those fields.
                myOpening = 0

                myOpType = rows.Item("optype")

                Old_Opening = 0
                Old_Opntype = rows.Item("optype")

                For Each row In myDtLedger.Select("id='" & rows.Item("id") & "' ")
                    If rows.Item("id") = "101" Then
                        MsgBox("hello")
                    End If
                    ' This local BAL hides the class field BAL that GetOpening uses, so this loop
                    ' leaves that field unchanged.
                    Dim BAL As Double = 0

                    row.Item("opening") = Old_Opening

                    row.Item("optype") = Old_Opntype

                    row.Item("debit") = Val(rows.Item("debit") & String.Empty)

                    row.Item("credit") = Val(rows.Item("credit") & String.Empty)


                    ' Example: a Cr ledger with credit 300 and debit 500 gives 0+300-500 = -200,
                    ' stored as balance 200 with baltype Dr.
                    If Trim(Old_Opntype) = "Cr" Then

                        BAL = Val(Old_Opening) + Val(rows.Item("credit") & String.Empty) - Val(rows.Item("debit") & String.Empty)

                        If BAL < 0 Then
                            row.Item("baltype") = "Dr"
                        Else
                            row.Item("baltype") = "Cr"
                        End If
                        BAL = System.Math.Abs(BAL)
                        row.Item("balance") = BAL
                    Else
                        BAL = Val(Old_Opening) + Val(rows.Item("debit") & String.Empty) - Val(rows.Item("credit") & String.Empty)
                        If BAL < 0 Then
                            row.Item("baltype") = "Cr"
                        Else
                            row.Item("baltype") = "Dr"
                        End If
                        BAL = System.Math.Abs(BAL)
                        row.Item("balance") = BAL
                    End If
                Next
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds myDtGroup in two passes. First, each group row except C5 gets the signed sum of
    ''' ledger rows carrying its ordno. Then every group row adds its child groups' totals and gets
    ''' a balance. Ledger figures come from whatever Balance_Upto last wrote into myDtLedger.
    ''' </summary>
    Public Sub Balance_Upto_Groups()
        Try
            Dim myOpening As Double = 0
            Dim myOpType As String = String.Empty
            Dim myBalance As Double = 0
            Dim myBalType As String = String.Empty
            Dim myDebit As Double
            Dim myCredit As Double
            Dim MyGroupSelect As String = String.Empty


            ' C5 escapes this reset and the ledger pass, so it enters the roll-up below with its
            ' previous values.
            For Each rows As DataRow In myDtGroup.Select("ordno<>'C5'")
                rows.Item("opning") = 0
                rows.Item("debit") = 0
                rows.Item("credit") = 0
                rows.Item("balance") = 0
            Next

            For Each rows As DataRow In myDtGroup.Select("ordno<>'C5'")
                myOpening = 0

                myDebit = 0

                myCredit = 0

                myBalance = 0

                For Each rows1 As DataRow In myDtLedger.Select("ordno='" & rows.Item("ordno") & "'")
                    If rows1.Item("optype") = "Dr" Then
                        myOpening = myOpening + rows1.Item("opening")
                    Else
                        myOpening = myOpening - rows1.Item("opening")
                    End If
                    myDebit = myDebit + rows1.Item("debit")
                    myCredit = myCredit + rows1.Item("credit")
                Next
                ' The balance here is signed, with Dr positive: opening -300 with credit 100 and
                ' debit 50 gives (300+100-50)*-1 = -350, so Cr. This pass does not store the
                ' balance.
                If myOpening > 0 Then
                    myOpType = "Dr"
                    myBalance = myOpening + myDebit - myCredit
                Else
                    myOpType = "Cr"
                    myBalance = (System.Math.Abs(myOpening) + myCredit - myDebit) * -1
                End If
                If myBalance > 0 Then
                    myBalType = "Dr"
                Else
                    myBalType = "Cr"
                End If
                If Not rows.Item("ordno") = "C5" Then
                    rows.Item("opning") = System.Math.Abs(myOpening)
                    rows.Item("optype") = myOpType
                    rows.Item("debit") = myDebit
                    rows.Item("credit") = myCredit
                End If
            Next


            ' Rows are visited in descending [group] order, and each parent reads its children's
            ' current values, so a grandchild's totals reach a parent only if the child was
            ' visited earlier in this order. The parent adds onto its own first-pass ledger
            ' totals, so its ledgers and sub-groups both count.
            For Each RowsC As DataRow In myDtGroup.Select("", "[group] desc")
                If Len(RowsC.Item("ordno")) > 1 Then
                End If

                If RowsC.Item("ordno") = "D31" Then
                    X = 0
                End If
                ' C5 is kept out of every parent's children except when the row being built is C5
                ' itself.
                MyGroupSelect = "[group]='" & RowsC.Item("ordno") & "' " &
                    IIf(RowsC.Item("ordno") = "C5", "", " AND ordno<>'C5' ")

                ' The row's own opening enters signed: a Cr opening of 200 starts at -200, and a
                ' Dr child of 500 then makes 300 Dr.
                If RowsC.Item("optype") = "Cr" Then
                    myOpening = Val(RowsC.Item("opning")) * -1
                Else
                    myOpening = Val(RowsC.Item("opning"))
                End If
                optype = RowsC.Item("optype")

                myDebit = Val(RowsC.Item("debit"))

                myCredit = Val(RowsC.Item("credit"))
                myBalance = 0

                For Each rows2 As DataRow In myDtGroup.Select(MyGroupSelect)
                    If rows2.Item("optype") = "Dr" Then
                        myOpening = myOpening + rows2.Item("opning")
                    Else
                        myOpening = myOpening - rows2.Item("opning")
                    End If
                    myDebit = myDebit + rows2.Item("debit")
                    myCredit = myCredit + rows2.Item("credit")

                Next
                If myOpening > 0 Then
                    myOpType = "Dr"
                    myBalance = myOpening + myDebit - myCredit
                Else
                    myOpType = "Cr"
                    myBalance = (System.Math.Abs(myOpening) + myCredit - myDebit) * -1
                End If
                ' Example: opening -100 Cr with debit 300 and no credit gives (100+0-300)*-1 =
                ' 200, so the balance side flips to Dr.
                If myBalance > 0 Then
                    myBalType = "Dr"
                Else
                    myBalType = "Cr"
                End If
                RowsC.Item("opning") = System.Math.Abs(myOpening)
                RowsC.Item("optype") = myOpType
                RowsC.Item("debit") = myDebit
                RowsC.Item("credit") = myCredit
                RowsC.Item("balance") = System.Math.Abs(myBalance)
                RowsC.Item("baltype") = myBalType


            Next

            ' Only when txtOpening holds exactly YES, C5's opening is added to group C's balance
            ' when their sides match and subtracted when they differ; e.g. C at 1000 Dr with C5 at
            ' 200 Cr becomes 800, and baltype is left as it was.
            If txtOpening.Text = "YES" Then


                For Each row2 As DataRow In myDtGroup.Select("ordno='C'")
                    For Each rowLoss As DataRow In myDtGroup.Select("ordno='C5'")
                        If row2.Item("baltype") = "Dr" Then

                            If rowLoss.Item("optype") = "Dr" Then
                                row2.Item("balance") = Val(row2.Item("balance")) + Val(rowLoss.Item("opning"))
                            Else
                                row2.Item("balance") = Val(row2.Item("balance")) - Val(rowLoss.Item("opning"))
                            End If

                        Else
                            If rowLoss.Item("optype") = "Dr" Then
                                row2.Item("balance") = Val(row2.Item("balance")) - Val(rowLoss.Item("opning"))
                            Else
                                row2.Item("balance") = Val(row2.Item("balance")) + Val(rowLoss.Item("opning"))
                            End If
                        End If
                    Next
                Next

            End If

        Catch ex As Exception
            ' Rows updated before an error keep their new values; the handler only displays the
            ' exception.
            MsgBox(ex.ToString)
        End Try

    End Sub
End Class
