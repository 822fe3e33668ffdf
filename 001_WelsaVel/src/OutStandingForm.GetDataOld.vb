' Builds the rows of an outstanding-bills report from the form's filter controls and returns them
' as a list of OutStandingModels.DataClass. Pending bills are read with their ledger details, and
' the adjustment entries recorded against them are read into a second table. Each bill's balance
' is netted from those adjustments, and any adjustment left unmatched becomes a bill row of its
' own. The combined table is then filtered and sorted in memory with DataTable.Select. Each
' surviving bill is emitted with its adjustment lines directly beneath it. Along the way the
' method sets form-level state that later code reads: myDt, myDtPend, myDtPenalty, SqlFilter,
' SqlOrderBy, MyTotals, PDC, remk and myOrdno.
Imports WelsaVel.AI.Services
Imports System.Data.OleDb
Partial Public Class OutStandingForm
    Inherits Form

    ''' <summary>
    ''' Returns the report rows in display order and adds to MyTotals and PDC rather than resetting
    ''' them. Any exception ends the work silently, and the method returns whatever rows were added
    ''' before the failure.
    ''' </summary>
    Private Function GetData_Old() As List(Of OutStandingModels.DataClass)
        Dim my_list As New List(Of OutStandingModels.DataClass)

        Dim MyCmd As OleDbCommand
        Dim MyCon As OleDbConnection

        ' Running sum of the adjustment amounts matched to the current bill in the balance loop.
        Dim myLeftAmount As Double

        Dim MySqlQry As String
        Dim mysqlqrypend As String
        Dim MySqlQrypenalty As String
        Dim MySqlQryLedger As String


        Try

            Dim myPCList As String

            ' "-  -" is the text of the blank date mask. When the start date is blank, myFromDate
            ' keeps its earlier value and the date filters later take the upper-bound-only branch.
            If Trim(txtDateFrom.Text) <> "-  -" Then
                myFromDate = Convert.ToDateTime(txtDateFrom.Text)
            End If
            ' A bad end date throws here, before any connection exists. That is why the Finally
            ' block checks MyCon for Nothing.
            myToDate = Convert.ToDateTime(txtDateTo.Text)

            MyCon = New OleDbConnection
            MyCon.ConnectionString = connectionString
            MyCon.Open()
            MyCmd = New OleDbCommand
            MyCmd.Connection = MyCon

            ' Base query for adjustment entries: pend rows of type 'A', each joined to its voucher
            ' line (e_no 1 or 2). vamount is debit+credit of that line. The party filter and
            ' ordering are appended further down.
            MySqlQry = "select 'NO' as xxxTemp,P.*,(v.debit+v.credit) as vamount,v.e_date,v.vchno,v.book,v.[type] AS vtype,v.unid as vunid from pend as p" _
                & " LEFT join vouchers as v on(v.voucher=p.voucher and v.pcode=p.ord and (v.e_no=1 or v.e_no=2)) where p.[type]='A' "

            mysqlqrypend = String.Empty


            ' Main bill query: pendings joined to their voucher and to the party's ledger (ref B
            ' or F). areaName, routName and OverDays are placeholder columns filled in later.
            ' WHERE 1=1 lets each filter below be appended with a plain " and ".
            MySqlQrypenalty = "select 'NO' as xxxTemp,'OTHERS' AS areaName,'OTHERS' AS routName,0 as OverDays,P.*,v.unid as vunid,v.book,v.[type],L.lname,L.[add],L.add1,L.city,L.confir,L.phone1,L.phone,L.mobile,L.office,L.stno,L.email,l.rate,l.ordno,l.id,L.area as larea,l.rout as lrout,L.exinfo1 from (pendings as P left join vouchers as v on(v.voucher=p.voucher and v.pcode=p.ord)) LEFT JOIN ledgername as L ON(L.id=P.ord and (l.ref='B' or l.ref='F')) WHERE 1=1 "


            If txtAdjusment.Text = "PENDING" Or txtAdjusment.Text = "PENDALL" Then


            End If

            ' TxtDiscontinue filters on L.misc: "NO" keeps only 'NO' rows, "ONLY" keeps only 'YES'
            ' rows, and any other value adds no clause.
            If TxtDiscontinue.Text = "NO" Then
                MySqlQrypenalty &= " and L.misc='NO' "
            ElseIf TxtDiscontinue.Text = "ONLY" Then
                MySqlQrypenalty &= " and L.misc='YES' "
            End If


            ' DataFrom decides the SQL dialect: "server" uses substring, anything else uses mid.
            ' The two functions take the same start and length arguments, so the filters match.
            If meLoadAs = "debwhole" Then
                If DataFrom = "server" Then
                    MySqlQrypenalty &= " and substring(L.ordno,1,1)='C' "
                Else
                    MySqlQrypenalty &= " and mid(L.ordno,1,1)='C' "
                End If
            ElseIf meLoadAs = "crewhole" Then
                If DataFrom = "server" Then
                    MySqlQrypenalty &= " and substring(L.ordno,1,1)='D' "
                Else
                    MySqlQrypenalty &= " and mid(L.ordno,1,1)='D' "
                End If
            ElseIf meLoadAs = "single" Then
                ' The code lists are spliced into the SQL as literal text, so they must already be
                ' a comma-separated list in valid SQL form.
                MySqlQrypenalty &= " and P.ord IN (" & myPartyCodeList & ") "
            ElseIf meLoadAs = "debparty" Or meLoadAs = "creparty" Then
                MySqlQrypenalty &= " and P.ord IN (" & myPartyCodeList & ") "
            ElseIf meLoadAs = "area" Then
                ' In Visual Basic a String compared with Nothing is treated as "", so an empty
                ' list skips the filter here.
                If myAreaCodeList <> Nothing Then
                    MySqlQrypenalty &= " and P.ord in(" & myAreaCodeList & ") "
                End If
            ElseIf meLoadAs = "rout" Then
                If myRoutCodeList <> Nothing Then
                    MySqlQrypenalty &= " and P.ord in(" & myRoutCodeList & ") "
                End If
            ElseIf meLoadAs = "mr" Then
                If myMrId <> Nothing Then
                    MySqlQrypenalty &= " and P.mr in(" & myMrId & ") "
                End If
            End If

            ' L.rate holds one 3-character slot per weekday, starting at positions 1, 5, 9, 13,
            ' 17, 21 and 25. For example, "3. WEDNESDAY" tests characters 9 to 11 for 'Yes'. "8.
            ' ALL" and any unlisted text add no clause.
            If txtDay.Text <> "8. ALL" Then
                If txtDay.Text = "1. MONDAY" Then
                    If DataFrom = "server" Then
                        MySqlQrypenalty = MySqlQrypenalty & " and substring(l.rate,1,3)='Yes' "
                    Else
                        MySqlQrypenalty = MySqlQrypenalty & " and mid(l.rate,1,3)='Yes' "
                    End If
                ElseIf txtDay.Text = "2. TUESDAY" Then
                    If DataFrom = "server" Then
                        MySqlQrypenalty = MySqlQrypenalty & " and substring(l.rate,5,3)='Yes' "
                    Else
                        MySqlQrypenalty = MySqlQrypenalty & " and mid(l.rate,5,3)='Yes' "
                    End If
                ElseIf txtDay.Text = "3. WEDNESDAY" Then
                    If DataFrom = "server" Then
                        MySqlQrypenalty = MySqlQrypenalty & " and substring(l.rate,9,3)='Yes' "
                    Else
                        MySqlQrypenalty = MySqlQrypenalty & " and mid(l.rate,9,3)='Yes' "
                    End If
                ElseIf txtDay.Text = "4. THURSDAY" Then
                    If DataFrom = "server" Then
                        MySqlQrypenalty = MySqlQrypenalty & " and substring(l.rate,13,3)='Yes' "
                    Else
                        MySqlQrypenalty = MySqlQrypenalty & " and mid(l.rate,13,3)='Yes' "
                    End If
                ElseIf txtDay.Text = "5. FRIDAY" Then
                    If DataFrom = "server" Then
                        MySqlQrypenalty = MySqlQrypenalty & " and substring(l.rate,17,3)='Yes' "
                    Else
                        MySqlQrypenalty = MySqlQrypenalty & " and mid(l.rate,17,3)='Yes' "
                    End If
                ElseIf txtDay.Text = "6. SATURDAY" Then
                    If DataFrom = "server" Then
                        MySqlQrypenalty = MySqlQrypenalty & " and substring(l.rate,21,3)='Yes' "
                    Else
                        MySqlQrypenalty = MySqlQrypenalty & " and mid(l.rate,21,3)='Yes' "
                    End If
                ElseIf txtDay.Text = "7. SUNDAY" Then
                    If DataFrom = "server" Then
                        MySqlQrypenalty = MySqlQrypenalty & " and substring(l.rate,25,3)='Yes' "
                    Else
                        MySqlQrypenalty = MySqlQrypenalty & " and mid(l.rate,25,3)='Yes' "
                    End If
                End If
            End If

            Dim myOverDays As Double = Val(txtODday.Text)

            MyCmd.CommandText = MySqlQrypenalty
            Dim MyDa As OleDbDataAdapter = New OleDbDataAdapter(MyCmd)
            myDt = New DataTable
            ' myDt now holds every candidate bill and is reused as the working table: balances are
            ' written into it and extra rows are appended to it.
            MyDa.Fill(myDt)

            ' Collects each distinct party code once. Their count decides how many parameter
            ' placeholders the adjustment query gets.
            Dim myPCValues As New List(Of Object)
            For Each ro1 As DataRow In myDt.Rows
                If Not myPCValues.Contains(ro1("ord")) Then
                    myPCValues.Add(ro1("ord"))
                End If
            Next

            ' With no bills found, the adjustment query falls back to the literal myPartyCodeList
            ' text and binds no parameters.
            If myPCValues.Count = 0 Then
                myPCList = myPartyCodeList
            Else
                myPCList = "'0'"
                For i As Integer = 1 To myPCValues.Count
                    myPCList = myPCList & ",?"
                Next
            End If
            MySqlQry = MySqlQry & " and p.ord IN (" & myPCList & ") "


            ' Finance companies drop 'R' book entries unless they carry a credit.
            If InStr(comptype, "FINANCE") > 0 Then
                MySqlQry = MySqlQry & " AND (v.book<>'R' or (v.book='R' and v.credit>0))"
            End If


            MySqlQry = MySqlQry & " order by v.e_date,v.vchno "

            ' A fresh command is created so that its parameter collection holds only the
            ' placeholders of this query.
            MyCmd = New OleDbCommand
            MyCmd.Connection = MyCon
            MyCmd.CommandText = MySqlQry
            For Each pcValue As Object In myPCValues
                MyCmd.Parameters.AddWithValue("?", pcValue)
            Next
            Dim MyDa1 As OleDbDataAdapter = New OleDbDataAdapter(MyCmd)
            myDtPend = New DataTable
            MyDa1.Fill(myDtPend)

            For Each ro1 As DataRow In myDt.Rows
                ' Days from due date to today. A bill due 10 days ago gives 10, and a due date
                ' still ahead gives a negative number.
                ro1("overdays") = DateDiff(DateInterval.Day, ro1("duedate"), Today.Date)
                myLeftAmount = 0
                ' Matches adjustment rows for the same party that point at this bill's voucher and
                ' are not yet used. Finance companies also match on svoucher.
                Dim SelectQuery1 As String = "ord='" & ro1("ord") & "' and syncs<>'T' and adjvoucher=" & ro1("voucher")

                If InStr(comptype, "FINANCE") > 0 Then
                    SelectQuery1 = SelectQuery1 + " and svoucher=" & ro1("svoucher")
                End If

                Dim BalFilteredData As DataRow() = myDtPend.Select(SelectQuery1)
                'Filtering Only Next Value
                For Each Brow As DataRow In BalFilteredData
                    myLeftAmount = myLeftAmount + Brow("final")
                    Brow("syncs") = "T"
                Next
                ' For a positive bill the adjustments always reduce it, whatever their sign. Final
                ' 1000 with 300 or with -300 both give a balance of 700, less itemope. For a
                ' negative bill the values are simply added: final -500 and adjustments 200 give
                ' -300.
                If ro1("final") < 0 Then
                    If myLeftAmount < 0 Then
                        ro1("balance") = Math.Round(ro1("final") + ro1("itemope") + myLeftAmount, 2)
                    Else
                        ro1("balance") = Math.Round(ro1("final") + ro1("itemope") + myLeftAmount, 2)
                    End If
                Else
                    If myLeftAmount < 0 Then
                        ro1("balance") = Math.Round(ro1("final") - ro1("itemope") + myLeftAmount, 2)
                    Else
                        ro1("balance") = Math.Round(ro1("final") - ro1("itemope") - myLeftAmount, 2)
                    End If
                End If
                'Deducting Amount From Original Data
            Next

            ' Adjustment rows that matched no bill are added to myDt as stand-alone bills. Their
            ' balance is the full amount and their due date is ddate plus duedays, so 30 duedays
            ' on a bill dated the 1st gives the 31st.
            Dim FilteredData As DataRow() = myDtPend.Select("syncs<>'T'", "")
            For Each ro1 In FilteredData
                myDt.Rows.Add()



                Dim mrow As DataRow = myDt.Rows(myDt.Rows.Count - 1)

                mrow("xxxTemp") = "NO"

                mrow("ord") = ro1("ord")
                mrow("ddate") = ro1("ddate")
                mrow("vcn") = ro1("vcn")
                mrow("invtype") = "I"
                mrow("final") = ro1("final")
                mrow("balance") = ro1("final")
                mrow("acgroup") = ""
                mrow("voucher") = ro1("voucher")
                mrow("svoucher") = ro1("svoucher")

                mrow("duedays") = ro1("duedays")

                mrow("duedate") = DateAdd(DateInterval.Day, ro1("duedays"), ro1("ddate"))


                mrow("pdless") = 0
                mrow("mr") = ro1("mr")
                mrow("rout") = ro1("rout")
                mrow("area") = ro1("area")
                mrow("itemiss") = 0
                mrow("itemope") = 0
                mrow("readydate") = DateAdd(DateInterval.Day, ro1("duedays"), ro1("ddate"))
                mrow("remark") = ro1("remark") & String.Empty

                mrow("syncs") = "N"

                mrow("pdc") = ro1("pdc")
                mrow("unid") = ro1("unid")

                Dim ro As DataRow
                ' Party details come from the first matching row of ledgermodule.dtLedger only. If
                ' no row matches, the ledger columns stay empty.
                For Each ro In ledgermodule.dtLedger.Select("id='" & ro1("ord") & "'")
                    mrow("lname") = ro("lname")
                    mrow("add") = ro("add")
                    mrow("add1") = ro("add1")
                    mrow("city") = ro("city")
                    mrow("confir") = ro("confir")
                    mrow("phone1") = ro("phone1")
                    mrow("phone") = ro("phone")
                    mrow("mobile") = ro("mobile")
                    mrow("office") = ro("office")
                    mrow("stno") = ro("stno")
                    mrow("email") = ro("email")
                    mrow("rate") = ro("rate")
                    mrow("ordno") = ro("ordno")
                    mrow("id") = ro("id")
                    mrow("larea") = ro("area")
                    mrow("lrout") = ro("rout")
                    Exit For
                Next
            Next

            ' The adjustment table is kept only when adjustment lines are to be shown or for the
            ' nonstarter check. Otherwise it is replaced with an empty table, so both later uses
            ' find nothing.
            If txtAdjusment.Text = "ALL" Or txtAdjusment.Text = "PENDALL" Or myChoice = "nonstarter" Then


                Dim myCompId1 As String = compid

                If myChoice = "nonstarter" Then

                    For i As Integer = 0 To 2

                        'For My Other Years Database If Preivous Year then It Will Fetch Data From Previous Year
                        myCompId1 = Get_PreviousAlfaNumericValue(myCompId1)

                        Dim MyCon1 As New OleDbConnection
                        MyCon1.ConnectionString = CompanyModule.connectionString
                        ' Replace with a start of 1 swaps every occurrence of the current company
                        ' id in the connection string.
                        MyCon1.ConnectionString = Replace(MyCon1.ConnectionString, compid, myCompId1, 1)
                        Try
                            MyCon1.Open()


                            MyCmd = New OleDbCommand
                            MyCmd.Connection = MyCon1
                            MyCmd.CommandText = MySqlQry
                            For Each pcValue As Object In myPCValues
                                MyCmd.Parameters.AddWithValue("?", pcValue)
                            Next
                            Dim MyDaPrevious As OleDbDataAdapter = New OleDbDataAdapter(MyCmd)
                            ' Fill appends to the existing myDtPend. These rows are added after
                            ' the balance pass, so they never change a balance. They only feed the
                            ' nonstarter check and the adjustment lines.
                            MyDaPrevious.Fill(myDtPend)

                        Catch ex As Exception
                        Finally
                            MyCon1.Dispose()
                        End Try

                    Next

                End If

            Else
                myDtPend = New DataTable
            End If

            If myWorkAsPenalty = "yes" Then

                MyCmd = New OleDbCommand
                MyCmd.Connection = MyCon
                MyCmd.CommandText = "select voucher,svoucher from penalty"
                Dim MyDaPenalty As OleDbDataAdapter = New OleDbDataAdapter(MyCmd)
                myDtPenalty = New DataTable
                MyDaPenalty.Fill(myDtPenalty)


            Else
                myDtPenalty = New DataTable

            End If


            ' SqlFilter is a DataTable.Select expression over myDt and is built up clause by
            ' clause. Dates are written into it as dd-MM-yyyy text.
            SqlFilter = "ord<>'0' "
            SqlOrderBy = String.Empty


            If txtAdjusment.Text = "PENDING" Or txtAdjusment.Text = "PENDALL" Then
                SqlFilter &= " and balance<>0  "
            End If


            ' Val returns 0 for blank or non-numeric text, so such input adds no overdue clause.
            If Val(txtODday.Text) > 0 Then
                SqlFilter = SqlFilter & " and overdays>=" & Val(txtODday.Text) & " "
            End If

            ' Single-party loads and dueemisummary skip the date-range and due-only filters.
            If meLoadAs <> "single" And myChoice <> "dueemisummary" Then


                If txtFrom.Text = "BILL DATE" Then
                    If Trim(txtDateFrom.Text) = "-  -" Then
                        SqlFilter = SqlFilter & " and dDate<='" & Format(myToDate, "dd-MM-yyyy") & "'"
                    Else
                        SqlFilter = SqlFilter & " and dDate>='" & Format(myFromDate, "dd-MM-yyyy") & "' and dDate<='" & Format(myToDate, "dd-MM-yyyy") & "'"
                    End If
                ElseIf txtFrom.Text = "DUE DATE" Then
                    If Trim(txtDateFrom.Text) = "-  -" Then
                        SqlFilter = SqlFilter & " and dueDate<='" & Format(myToDate, "dd-MM-yyyy") & "'"
                    Else
                        SqlFilter = SqlFilter & " and dueDate>='" & Format(myFromDate, "dd-MM-yyyy") & "' and dueDate<='" & Format(myToDate, "dd-MM-yyyy") & "'"
                    End If
                End If


                If txtBills.Text = "DUE" Then
                    SqlFilter = SqlFilter & " and dueDate<='" & Format(Today.Date, "dd-MM-yyyy") & "'"
                End If


            End If


            ' For non-finance companies the due-only cut is added again here. This way
            ' single-party and dueemisummary loads also honour "DUE".
            If InStr(comptype, "FINANCE") = 0 Then
                If txtBills.Text = "DUE" Then
                    SqlFilter = SqlFilter & " and dueDate<='" & Format(Today.Date, "dd-MM-yyyy") & "'"
                End If
            End If


            ' Any other ord value leaves SqlOrderBy empty, and Select then returns rows in table
            ' order.
            If ord = "due_date" Then
                SqlOrderBy = " ddate,VCN"
            ElseIf ord = "party" Then
                SqlOrderBy = " lname,ddate,VCN"
            ElseIf ord = "station" Then
                SqlOrderBy = " city,lname,ddate,VCN"
            End If


            Dim myFiltertedRowsCount As Integer

            Dim PendFilteredData() As DataRow

            Dim FilteredData1() As DataRow = myDt.Select(SqlFilter, SqlOrderBy)
            For Each Row As DataRow In FilteredData1
                Dim mynoPendingInDueEmi As Boolean = False
                Dim MyHaveInPenaltyEmi As Boolean = False
                ' In nonstarter mode a party that has any adjustment row, including rows from
                ' earlier years, has all its bills hidden.
                If myChoice = "nonstarter" Then
                    PendFilteredData = myDtPend.Select("ord='" & Row("ord") & "'")


                    For Each Pendrow As DataRow In PendFilteredData
                        mynoPendingInDueEmi = True
                        Exit For
                    Next
                End If

                If myWorkAsPenalty = "yes" Then
                    Dim PenalFilteredData As DataRow() = myDtPenalty.Select("voucher=" & Row("voucher") & " and svoucher=" & Row("svoucher") & "")
                    For Each penrow As DataRow In PenalFilteredData
                        MyHaveInPenaltyEmi = True
                        Exit For
                    Next
                End If
                If mynoPendingInDueEmi = True Or MyHaveInPenaltyEmi = True Then
                    'Hide That Party If Pending Does Not Exist On That Company And Have In Penalty also
                Else
                    Dim myDelay As String
                    Dim mydelnum As Integer
                    Dim myDelDate As Date

                    ' Val of 0 accepts every row. Otherwise the bill must be at least that many
                    ' days past due.
                    If Val(txtODday.Text) = 0 Or (Val(txtODday.Text) > 0 And DateDiff(DateInterval.Day, Row("duedate"), Today.Date) >= Val(txtODday.Text)) Then


                        If Information.IsDBNull(Row("REMARK").ToString) Then
                            remk = ""
                        Else
                            remk = Trim(Row("REMARK").ToString())
                        End If

                        Dim ListObj As New OutStandingModels.DataClass


                        ' Each bill row is followed in the list by its adjustment lines, which are
                        ' added just after it.
                        With ListObj
                            .Unid = Row("vunid") & String.Empty
                            .Codep = Row("ord")
                            .Ordno = Row("ordno") & String.Empty
                            myOrdno = Row("ordno") & String.Empty
                            ' "*" marks invtype "O". When Setting.OrderNoInOutstanding is "Y", the
                            ' remark is appended, so vcn 125 with remark 7 shows "125  / 7".
                            .No = IIf(Row("invtype") = "O", "*", "") & Row("vcn") & IIf(Setting.OrderNoInOutstanding = "Y", "  / " & Row("remark") & String.Empty, "")
                            .Vcn = Row("vcn")
                            .Date = Format(Convert.ToDateTime(Row("dDate")), "dd-MM-yy")
                            .Remark = remk

                            .Name = Row("lname")


                            If InStr(comptype, "FINANCE") > 0 Then
                                ' Principal is |final - rough| and interest is |rough|. Final 1100
                                ' with rough 100 gives 1000 and 100, shown with Setting.Deci
                                ' decimals, for example "1000.00" when Deci is 2.
                                .Principal = IIf(Row("final") = 0, "-", Format(Math.Abs(Row("final") - Val(Row("rough") & String.Empty)), "0." & New String("0"c, Setting.Deci)))
                                .Interest = IIf(Val(Row("rough") & String.Empty) = 0, "-", Format(Math.Abs(Val(Row("rough") & String.Empty)), "0." & New String("0"c, Setting.Deci)))

                                MyTotals.Principal += Math.Abs(Row("final") - Val(Row("rough") & String.Empty))
                                MyTotals.Interest += Math.Abs(Val(Row("rough") & String.Empty))
                            End If

                            If Row("invType") = "" Then
                                ' Amounts are shown unsigned, with Cr for negative and Dr for
                                ' positive. Zero shows as "-".
                                .Final = IIf(Row("final") = 0, "-", Format(Math.Abs(Row("final")), "0." & New String("0"c, Setting.Deci))) & " " & IIf(Val(Row("final")) < 0, "Cr", IIf(Val(Row("final")) > 0, "Dr", ""))

                                If txtCheque.Text = "WITH PDC" Then

                                    ' Receive is |final| - |balance|: final 1000 and balance 700
                                    ' give 300.
                                    .Receive = IIf(Math.Abs(Row("final")) - Row("balance") = 0, "-", Format(Math.Abs(Row("final")) - Math.Abs(Row("balance")), "0." & New String("0"c, Setting.Deci)))

                                    .Balance = Format(Row("balance"), "0." & New String("0"c, Setting.Deci))
                                    .RecPDC = IIf(Math.Abs(Row("pdless")) = 0, "-", Format(Math.Abs(Row("pdless")), "0." & New String("0"c, Setting.Deci)))
                                Else

                                    .Receive = IIf(Math.Abs(Row("final")) - Row("balance") = 0, "-", Format(Math.Abs(Row("final")) - Math.Abs(Row("balance")), "0." & New String("0"c, Setting.Deci)))

                                    ' Without PDC, the displayed balance is net of post-dated
                                    ' cheques. Balance 700 and pdless 200 show "500.00 Dr".
                                    .Balance = Format(Math.Abs(Row("balance")) - Row("pdless"), "0." & New String("0"c, Setting.Deci)) & " " & IIf(Val(Row("balance")) < 0, "Cr", IIf(Val(Row("balance")) > 0, "Dr", ""))
                                    .RecPDC = IIf(Math.Abs(Row("pdless")) = 0, "-", Format(Math.Abs(Row("pdless")), "0." & New String("0"c, Setting.Deci)))



                                End If
                            Else

                                .Final = IIf(Row("final") = 0, "-", Format(Math.Abs(Row("final")), "0." & New String("0"c, Setting.Deci))) & " " & IIf(Val(Row("final")) < 0, "Cr", IIf(Val(Row("final")) > 0, "Dr", ""))

                                If txtCheque.Text = "WITH PDC" Then

                                    .Receive = IIf(Math.Abs(Row("final")) - Row("balance") = 0, "-", Format(Math.Abs(Row("final")) - Math.Abs(Row("balance")), "0." & New String("0"c, Setting.Deci)))


                                    .Balance = Format(Math.Abs(Row("balance")), "0." & New String("0"c, Setting.Deci)) & " " & IIf(Val(Row("balance")) < 0, "Cr", IIf(Val(Row("balance")) > 0, "Dr", ""))
                                    .RecPDC = IIf(Math.Abs(Row("pdless")) = 0, "-", Format(Math.Abs(Row("pdless")), "0." & New String("0"c, Setting.Deci)))


                                Else

                                    ' Here Receive also counts post-dated cheques: final 1000,
                                    ' balance 700 and pdless 200 give 500.
                                    .Receive = IIf(Row("final") - Row("balance") = 0, "-", Format(Math.Abs(Row("final") - Row("balance")) + Row("pdless"), "0." & New String("0"c, Setting.Deci)))

                                    .RecPDC = IIf(Row("pdless") = 0, "-", Format(Row("pdless"), "0." & New String("0"c, Setting.Deci)))

                                    .Balance = Format(Math.Abs(Row("balance")) - Row("pdless"), "0." & New String("0"c, Setting.Deci)) & " " & IIf(Val(Row("balance")) < 0, "Cr", IIf(Val(Row("balance")) > 0, "Dr", ""))


                                End If

                            End If

                            .Duedate = Format(Convert.ToDateTime(Row("dueDate")), "dd-MM-yy")


                            .Over = DateDiff(DateInterval.Day, Row("duedate"), Today.Date)

                            ' In penalty mode a bill that is 0 days over shows 0 and a later one
                            ' shows 400. A bill not yet due leaves Pdc unset.
                            If myWorkAsPenalty = "yes" Then
                                .Check = True
                                If Val(.Over & String.Empty) = 0 Then
                                    .Pdc = Format(0, "0." & New String("0"c, Setting.Deci))
                                ElseIf Val(.Over & String.Empty) > 0 Then
                                    .Pdc = Format(400, "0." & New String("0"c, Setting.Deci))
                                End If
                            Else
                                .Pdc = IIf(Not Val(Row("pdless")) = 0, "Y", "")
                            End If


                            .Voucher = Row("voucher")
                            .SVoucher = Row("svoucher") & String.Empty
                            .Add1 = Row("add")
                            .Add2 = Row("add1")
                            .City = Row("city")
                            .Contact = Row("confir")
                            ' The four numbers are joined with double spaces, trimmed, and each
                            ' remaining double space becomes ", ".
                            .Phone = Replace(Trim(Row("mobile") & "  " & Row("office") & "  " & Row("phone1") & "  " & Row("phone")), "  ", ", ")


                            .Mobile = Trim(Row("mobile") & String.Empty)
                            .Tin = Row("stno")
                            ' Area and route names come from dtSupportAll. The last matching row
                            ' wins, and the name is also written back into myDt.
                            Dim myRowList() As DataRow = dtSupportAll.Select("code='" & Row("larea") & "' and sgcode='AREA'")
                            For Each Rw As DataRow In myRowList
                                Row("areaName") = Rw("sname")

                                .Area = Rw("sname")
                            Next
                            Dim myRotList() As DataRow = dtSupportAll.Select("code='" & Row("lrout") & "' and sgcode='ROUTE'")
                            For Each Rw As DataRow In myRotList
                                Row("routName") = Rw("sname")
                                .Rout = Rw("sname")
                            Next
                            If Row("invType") <> "O" Then
                                .Book = GetTranTypeFrom_VoucherBook(Row("book") & String.Empty, Row("type") & String.Empty)
                                .Type = Row("type") & String.Empty
                            End If

                        End With
                        my_list.Add(ListObj)


                        'Pending Adjustment for Each Row
                        If myDtPend.Rows.Count > 0 And (txtAdjusment.Text = "ALL" Or txtAdjusment.Text = "PENDALL") Then
                            ' Adjustment lines for this bill: type 'A' rows whose adjvoucher and
                            ' svoucher match it.
                            PendFilteredData = myDtPend.Select("adjvoucher=" & Row("voucher") & " AND type='A' and svoucher=" & Row("svoucher"), "")

                            For Each Pendrow As DataRow In PendFilteredData


                                Dim ListObj2 As New OutStandingModels.DataClass
                                With ListObj2
                                    .Unid = Pendrow("vunid") & String.Empty
                                    .Codep = Pendrow("ord")
                                    .No = Pendrow("vchno") & IIf(Trim(Pendrow("pdc") & String.Empty) = "Y", " (PDC)", "")
                                    .Vcn = Pendrow("vchno") & String.Empty
                                    .Date = Format(Convert.ToDateTime(Pendrow("e_Date")), "dd-MM-yy")
                                    .Remark = remk


                                    .Name = Row("lname") & String.Empty

                                    ' The voucher's own amount is shown in brackets only when it
                                    ' differs from the part adjusted here. Adjusted 300 of a 500
                                    ' voucher gives "(500.00)".
                                    .Final = IIf(Math.Abs(Pendrow("final")) - Pendrow("vamount") = 0, "", "(" & Format(Math.Abs(Pendrow("vamount")), "0." & New String("0"c, Setting.Deci)) & ")")

                                    .Receive = IIf(Math.Abs(Pendrow("final")) = 0, "-", Format(Math.Abs(Pendrow("final")), "0." & New String("0"c, Setting.Deci)))


                                    ' In adjustment lines Duedate holds the days from bill date to
                                    ' receipt date: a bill on the 1st paid on the 21st shows 20.
                                    .Duedate = DateDiff(DateInterval.Day, Row("Ddate"), Pendrow("e_date"))
                                    .Over = DateDiff(DateInterval.Day, Pendrow("e_date"), Today.Date)
                                    .Pdc = Trim(Pendrow("pdc") & String.Empty)
                                    .Voucher = Pendrow("voucher")
                                    .SVoucher = Pendrow("svoucher") & String.Empty
                                    .Add1 = Row("add")
                                    .Add2 = Row("add1")
                                    .City = Row("city")
                                    .Contact = Row("confir")
                                    .Phone = Replace(Trim(Row("mobile") & "  " & Row("office") & "  " & Row("phone1") & "  " & Row("phone")), "  ", ", ")
                                    .Tin = Row("stno")

                                    .Book = GetTranTypeFrom_VoucherBook(Pendrow("book") & String.Empty, Pendrow("vtype") & String.Empty)
                                    .Type = Pendrow("type") & String.Empty
                                End With
                                my_list.Add(ListObj2)
                            Next

                        End If


                        If Val(Row("balance")) <= 0 Then
                            ' The total keeps the sign of the balance, so Cr bills reduce it.
                            MyTotals.Total += Row("balance")
                        Else
                            MyTotals.Total += Row("balance")
                        End If

                        ' PDC and the count grow only for bills that are actually emitted.
                        ' Adjustment lines are not counted.
                        PDC += Row("pdless")
                        MyTotals.Count += 1
                    End If
                End If
            Next

        Catch ex As Exception

        Finally
            ' The main connection is released on both success and failure. Earlier-year
            ' connections are released inside their own loop.
            If MyCon IsNot Nothing Then MyCon.Dispose()
        End Try
        Return my_list
    End Function

End Class
