' Builds the list of outstanding bills shown on the form. It pulls open bills with their voucher
' and ledger details, loads the adjustment entries for the parties found, nets each bill against
' its adjustments and turns each bill that passes the filters into a display row. Data moves
' through shared form fields: myDt holds the bills and myDtPend the adjustments, and both are
' rebuilt on each call before the per-bill loop reads them. Filters come from the TextProperties
' argument plus form state such as meLoadAs, the code lists and comptype. Along the way it writes
' computed values back into myDt, marks matched adjustments and adds to MyTotals and PDC.
Imports System.Data.OleDb
Imports Newtonsoft.Json

Partial Public Class OutStandingForm
    Inherits System.Windows.Forms.Form


#Region "Methods"
    ''' <summary>
    ''' Returns one DataClass per listed bill, each followed by its adjustment lines when the
    ''' adjustment filter is ALL or PENDALL; on any exception it shows a message and returns the
    ''' rows built before the failure.
    ''' </summary>
    Private Function GetData(Filt As TextProperties) As List(Of OutStandingModels.DataClass)
        Dim result As New List(Of OutStandingModels.DataClass)
        myDt = New DataTable
        myDtPend = New DataTable
        Dim sqar As New Text.StringBuilder
        Dim sqar1 As New Text.StringBuilder
        Try

            ' myFromDate is only replaced when the from-date text differs from the "-  -" pattern.
            ' A to-date that cannot be converted throws here, so the call ends with an empty list.
            If Trim(Filt.TxtFromDate) <> "-  -" Then myFromDate = Convert.ToDateTime(Filt.TxtFromDate)
            myToDate = Convert.ToDateTime(Filt.TxtToDate)

            'Retreiving Bills Data
            Using conpen As New OleDbConnection(connectionString)
                conpen.Open()


                ' The constant columns give the filled table writable areaName, routName and
                ' OverDays slots that the loop later sets per row; balance, itemope, pdless,
                ' invtype and rough are read from the pendings columns that P.* brings in.
                sqar.Append("SELECT 'NO' as xxxTemp, 'OTHERS' AS areaName, 'OTHERS' AS routName, 0 as OverDays, ")
                sqar.Append("P.*, v.unid as vunid, v.book, v.[type], ")
                sqar.Append("L.lname, L.[add], L.add1, L.city, L.confir, L.phone1, L.phone, L.mobile, L.office, L.stno, L.email, L.rate, L.ordno, L.id, L.area as larea, L.rout as lrout, L.exinfo1 ")
                sqar.Append("FROM (pendings as P LEFT JOIN vouchers as v ON (v.voucher=p.voucher AND v.pcode=p.ord)) ")
                ' Ledger rows only join when their ref is B or F, so bills of other parties keep
                ' null ledger fields.
                sqar.Append("LEFT JOIN ledgername as L ON (L.id=P.ord AND (l.ref='B' OR l.ref='F')) WHERE 1=1 ")

                If Filt.TxtDiscontinue = "NO" Then sqar.Append(" AND L.misc='NO' ")
                If Filt.TxtDiscontinue = "ONLY" Then sqar.Append(" AND L.misc='YES' ")

                ' The debwhole and crewhole loads filter on the first letter of the ledger ordno
                ' (C or D); the function used depends on the backend, substring for the server and
                ' mid otherwise.
                If meLoadAs = "debwhole" Then
                    sqar.Append(If(DataFrom = "server", " AND substring(L.ordno,1,1)='C' ", " AND mid(L.ordno,1,1)='C' "))
                ElseIf meLoadAs = "crewhole" Then
                    sqar.Append(If(DataFrom = "server", " AND substring(L.ordno,1,1)='D' ", " AND mid(L.ordno,1,1)='D' "))
                Else
                    ' An explicit party list takes priority over the area, route and mr lists,
                    ' which are only used when meLoadAs matches; with none of them set, every
                    ' party is loaded.
                    If myPartyCodeList IsNot Nothing AndAlso myPartyCodeList.Length > 0 Then
                        sqar.Append(" AND P.ord" & " IN (" & myPartyCodeList & ") ")
                    ElseIf meLoadAs = "area" AndAlso myAreaCodeList <> Nothing Then
                        sqar.Append(" AND P.ord" & " IN (" & myAreaCodeList & ") ")
                    ElseIf meLoadAs = "rout" AndAlso myRoutCodeList <> Nothing Then
                        sqar.Append(" AND P.ord" & " IN (" & myRoutCodeList & ") ")
                    ElseIf meLoadAs = "mr" AndAlso myMrId <> Nothing Then
                        sqar.Append(" AND P.mr" & " IN (" & myMrId & ") ")
                    End If
                End If

                ' The chosen column is bill date or due date; without a from-date only the upper
                ' bound applies, so BILL DATE with no from-date gives every bill dated up to and
                ' including the to-date.
                If Filt.TxtFrom = "BILL DATE" AndAlso Trim(Filt.TxtFromDate) <> "-  -" Then
                    sqar.Append(" AND P.dDate>=? AND P.dDate<=? ")
                ElseIf Filt.TxtFrom = "BILL DATE" Then
                    sqar.Append(" AND P.dDate<=? ")
                ElseIf Filt.TxtFrom = "DUE DATE" AndAlso IsDate(Filt.TxtFromDate) Then
                    sqar.Append(" AND P.dueDate>=? AND P.dueDate<=? ")
                ElseIf Filt.TxtFrom = "DUE DATE" AndAlso Not IsDate(Filt.TxtFromDate) Then
                    sqar.Append(" AND P.dueDate<=? ")
                End If
                sqar.Append(" ORDER BY L.lname, L.city, P.dDate, P.vcn")

                ' OleDb binds ? placeholders by position, not by name, so these branches must add
                ' parameters in exactly the order the matching branches above appended them.
                Using cmp As New OleDbCommand(sqar.ToString, conpen)
                    If Filt.TxtFrom = "BILL DATE" AndAlso Trim(Filt.TxtFromDate) <> "-  -" Then
                        cmp.Parameters.AddWithValue("@fd", myFromDate)
                        cmp.Parameters.AddWithValue("@td", myToDate)
                    ElseIf Filt.TxtFrom = "BILL DATE" Then
                        cmp.Parameters.AddWithValue("@td", myToDate)
                    ElseIf Filt.TxtFrom = "DUE DATE" AndAlso IsDate(Filt.TxtFromDate) Then
                        cmp.Parameters.AddWithValue("@fd", myFromDate)
                        cmp.Parameters.AddWithValue("@td", myToDate)
                    ElseIf Filt.TxtFrom = "DUE DATE" AndAlso Not IsDate(Filt.TxtFromDate) Then
                        cmp.Parameters.AddWithValue("@td", myToDate)
                    End If
                    Using dpen As New OleDbDataAdapter(cmp)
                        dpen.Fill(myDt)
                    End Using
                End Using
                ' Adjustments are only loaded when bills were found, and only for the distinct
                ' party codes of those bills.
                If myDt.Rows.Count > 0 Then
                    Dim myPartyList As New List(Of String)
                    For Each mRows As DataRow In myDt.Rows
                        myPartyList.Add(mRows("ord").ToString)
                    Next
                    Dim upcode As List(Of String) = myPartyList.Distinct.ToList
                    Dim take = 100 ' Batch size or page size

                    Dim strPend As String = "SELECT 'NO' as xxxTemp, " &
                                "P.ord, P.ddate, P.vcn, P.final, P.voucher, P.svoucher, P.duedays, P.mr, P.rout, P.area, P.remark, P.pdc, P.unid, P.adjvoucher, P.type, P.syncs, " &
                                "(v.debit+v.credit) as vamount, v.e_date, v.vchno, v.book, v.type AS vtype, v.unid as vunid " &
                                "FROM pend as p LEFT JOIN vouchers as v ON (v.voucher=p.voucher and v.pcode=p.ord AND v.e_no IN (1,2)) " &
                                "WHERE p.type='A' "
                    ' For finance companies, receipt-book (R) vouchers are kept only when they
                    ' carry a credit.
                    If InStr(comptype, "FINANCE") > 0 Then strPend &= " AND (v.book<>'R' OR (v.book='R' AND v.credit>0))"
                    ' Codes are sent 100 at a time as positional placeholders; 250 parties give
                    ' three queries with 100, 100 and 50 parameters, each appended to myDtPend
                    ' through Load.
                    For i = 0 To upcode.Count - 1 Step take

                        Dim pcodesBatch = upcode.Skip(i).Take(take)
                        Dim strpcodes = String.Join(",", pcodesBatch.[Select](Function(id) "?"))
                        Dim sqarp As String = strPend & " AND p.ord IN (" & strpcodes & ") ORDER BY v.e_date, v.vchno"
                        Using cmd4 As New OleDbCommand(sqarp, conpen)
                            For Each pcode As String In pcodesBatch
                                cmd4.Parameters.AddWithValue("@ord", pcode)
                            Next
                            Using dr As OleDbDataReader = cmd4.ExecuteReader
                                myDtPend.Load(dr)
                            End Using
                        End Using
                    Next
                End If
                'COMPLETED first LOAD                                
            End Using

            If (Filt.TxtAdjustment = "ALL" Or Filt.TxtAdjustment = "PENDALL" Or myChoice = "nonstarter") AndAlso myChoice = "nonstarter" Then
                Dim lastCom As String = compid

                Dim c As Integer = 0
                Do
                    lastCom = Get_PreviousAlfaNumericValue(lastCom)
                    Dim cString As String = connectionString.Replace(compid, lastCom)
                    Try
                        Using cn As New OleDbConnection(cString)
                            cn.Open()
                            Using cmd4 As New OleDbCommand(sqar1.ToString, cn)
                                Using dp As New OleDbDataAdapter(cmd4)
                                    Dim mydtPende As New DataTable
                                    dp.Fill(mydtPende)
                                    myDtPend.Merge(mydtPende)
                                End Using
                            End Using
                        End Using
                    Catch ex As Exception

                    End Try
                    c += 1
                Loop While c <= 2
            End If
            Dim mDTPenalty As New DataTable
            ' Penalty voucher pairs are read only in penalty mode; otherwise the empty table is
            ' never queried.
            If myWorkAsPenalty = "yes" Then
                Using cpen As New OleDbConnection(connectionString)
                    cpen.Open()
                    Using dpen1 As New OleDbDataAdapter("SELECT voucher, svoucher FROM penalty", cpen)
                        dpen1.Fill(mDTPenalty)
                    End Using
                End Using
            End If

            ' Adjustments are grouped by the bill voucher they settle, leaving out rows with a
            ' null adjvoucher. Indexing the lookup with a voucher that has no group yields an
            ' empty sequence, so such bills get mFinal 0.
            Dim pendingAdjustmet = myDtPend.AsEnumerable.Where(Function(r) Not IsDBNull(r("adjvoucher"))).
                ToLookup(Function(r As DataRow) Convert.ToInt32(r("adjvoucher")))
            ' Maps area codes to names from the support table; a duplicate code among the AREA
            ' rows makes ToDictionary throw, which the outer Catch reports.
            Dim AreaDictionary As Dictionary(Of String, String) = dtSupportAll.AsEnumerable.
                Where(Function(r As DataRow) r.Field(Of String)("sgcode") = "AREA").
                ToDictionary(Of String, String)(Function(r As DataRow) r.Field(Of String)("code"), Function(r As DataRow) r.Field(Of String)("sname"))

            Dim RoutDictionary As Dictionary(Of String, String) = dtSupportAll.AsEnumerable.
               Where(Function(r As DataRow) r.Field(Of String)("sgcode") = "ROUTE").
               ToDictionary(Of String, String)(Function(r As DataRow) r.Field(Of String)("code"), Function(r As DataRow) r.Field(Of String)("sname"))


            ' Each bill is checked against the penalty pairs, netted against its adjustments,
            ' filtered and then turned into a display row.
            For Each mrow As DataRow In myDt.Rows
                Dim mVoucher As Integer = Convert.ToInt32(mrow("voucher"))
                Dim SelId As String = mrow("ord").ToString
                Dim SelFinal As Decimal = Convert.ToDecimal(mrow("final"))
                Dim mitemope As Decimal = Convert.ToDecimal(mrow("itemope"))
                Dim mdueDate As Date = Convert.ToDateTime(mrow("duedate"))
                'Check that this row is not in penalty
                Dim IsPenalty As Boolean = False
                If myWorkAsPenalty = "yes" Then IsPenalty = mDTPenalty.Select("voucher=" & mVoucher & " and svoucher=" & mrow("svoucher")).Length > 0
                If (IsPenalty = False) Then
                    Dim SelList As List(Of DataRow)
                    Dim mFinal As Decimal = 0
                    ' Adjustment rows sharing this voucher number are narrowed to this bill's
                    ' party.
                    SelList = pendingAdjustmet(mVoucher).Where(Function(r As DataRow) r("ord").ToString = SelId).ToList
                    'TAKE ONLY SELECTED SUVOUCHER
                    If InStr(comptype, "FINANCE") > 0 Then
                        Dim mSVoucher As Integer = Convert.ToInt32(mrow("svoucher"))
                        SelList = SelList.Where(Function(r) Convert.ToInt32(r("svoucher")) = mSVoucher).ToList
                    End If
                    'Jo bhi settle kra hai unko mark kr do
                    For Each mSel As DataRow In SelList
                        mFinal += Convert.ToDecimal(mSel("final"))
                        ' Setting syncs to T on the myDtPend row records that a bill has consumed
                        ' it.
                        mSel("syncs") = "T"
                    Next
                    Dim mBalance As Decimal = 0
                    ' Credit bills add the opening item amount, others subtract it. SelFinal 1000,
                    ' itemope 0 and adjustments of 300 give 700; SelFinal -500 with adjustments of
                    ' 200 gives -300; SelFinal 1000 with adjustments of -300 gives 700.
                    If SelFinal < 0 Then
                        mBalance = Math.Round(SelFinal + mitemope + mFinal, 2)
                    ElseIf mFinal < 0 Then
                        mBalance = Math.Round(SelFinal - mitemope + mFinal, 2)
                    Else
                        mBalance = Math.Round(SelFinal - mitemope - mFinal, 2)
                    End If
                    mrow("balance") = mBalance

                    ' Bills whose balance is exactly 0 after rounding to two places are dropped
                    ' for PENDING and PENDALL.
                    If ((Filt.TxtAdjustment = "PENDING" Or Filt.TxtAdjustment = "PENDALL") AndAlso mBalance = 0) Then Continue For

                    ' Over-days count from the due date to today: a due date 10 days ago gives 10,
                    ' and a future one gives a negative number.
                    Dim mOver As Long = DateDiff(DateInterval.Day, mdueDate, Today.Date)
                    mrow("overdays") = mOver

                    ' With an over-day limit of 30, bills overdue by fewer than 30 days are
                    ' skipped, while a blank or zero limit keeps them all; balance and overdays
                    ' are already written into myDt for skipped bills.
                    If (Val(Filt.TxtODDay) > 0) AndAlso (mOver < Val(Filt.TxtODDay)) Then Continue For


                    Dim mdc As New OutStandingModels.DataClass
                    With mdc
                        .Voucher = mrow("voucher")
                        .SVoucher = Val(mrow("svoucher") & String.Empty)
                        .Unid = mrow("vunid") & String.Empty
                        .Codep = mrow("ord")
                        .Ordno = mrow("ordno") & String.Empty
                        ' myOrdno ends up holding the ordno of the last bill added.
                        myOrdno = mrow("ordno") & String.Empty
                        ' Bills with invtype O get a leading *, and the remark is appended after a
                        ' slash when the OrderNoInOutstanding setting is Y.
                        .No = IIf(mrow("invtype") = "O", "*", "") & mrow("vcn") & IIf(setting.OrderNoInOutstanding = "Y", "  / " & mrow("remark") & String.Empty, "")
                        .Vcn = mrow("vcn")
                        .Date = Format(Convert.ToDateTime(mrow("dDate")), "dd-MM-yy")
                        .Remark = If(IsDBNull(mrow("REMARK")), "", Trim(mrow("REMARK").ToString))
                        .Name = mrow("lname")
                        If InStr(comptype, "FINANCE") > 0 Then
                            Dim RoughValue As Decimal = Val(mrow("rough") & String.Empty)
                            ' Finance rows split the bill into Interest (the rough amount) and
                            ' Principal (final minus rough), both as absolute values, and add them
                            ' to MyTotals.
                            .Principal = IIf(SelFinal = 0, "-", Format(Math.Abs(SelFinal - RoughValue), "0." & New String("0", setting.Deci)))
                            .Interest = IIf(RoughValue = 0, "-", Format(Math.Abs(RoughValue), "0." & New String("0", setting.Deci)))
                            Me.MyTotals.Principal += Math.Abs(SelFinal - RoughValue)
                            Me.MyTotals.Interest += Math.Abs(RoughValue)
                        End If

                        ' Amounts are shown unsigned with a Dr or Cr suffix at setting.Deci
                        ' decimals; with Deci 2, SelFinal -1250.5 shows "1250.50 Cr" and 0 shows
                        ' "-".
                        .Final = IIf(SelFinal = 0, "-", Format(Math.Abs(SelFinal), "0." & New String("0", setting.Deci))) & " " &
                                IIf(SelFinal < 0, "Cr", IIf(SelFinal > 0, "Dr", ""))


                        If txtCheque.Text = "WITH PDC" Then 'Use this option for giving primary but its value is PDC
                            ' Here Receive is the difference of absolute values and Balance keeps
                            ' its sign with no suffix. In the other branch pdless is added to
                            ' Receive and taken off Balance: SelFinal 1000, balance 700 and pdless
                            ' 200 give Receive 500.00 and Balance 500.00 Dr.
                            .Receive = IIf(Math.Abs(SelFinal) - Math.Abs(mBalance) = 0, "-", Format(Math.Abs(SelFinal) - Math.Abs(mBalance), "0." & New String("0", setting.Deci)))
                            .Balance = Format(mBalance, "0." & New String("0", setting.Deci))
                        Else
                            .Receive = IIf(SelFinal - mBalance = 0, "-", Format(Math.Abs(SelFinal - mBalance) + Val(mrow("pdless")), "0." & New String("0", setting.Deci)))
                            .Balance = Format(Math.Abs(mBalance) - Val(mrow("pdless")), "0." & New String("0", setting.Deci)) & " " &
                                        IIf(mBalance < 0, "Cr", IIf(mBalance > 0, "Dr", ""))
                        End If
                        .RecPDC = IIf(Val(mrow("pdless")) = 0, "-", Format(Math.Abs(Val(mrow("pdless"))), "0." & New String("0", setting.Deci)))

                        .Duedate = Format(mdueDate, "dd-MM-yy")
                        .Over = mOver
                        .Pdc = IIf(Val(mrow("pdless")) <> 0, "Y", "")
                        .Add1 = mrow("add") & String.Empty
                        .Add2 = mrow("add1") & String.Empty
                        .City = mrow("city") & String.Empty
                        .Contact = mrow("confir") & String.Empty
                        .Mobile = Trim(mrow("mobile") & "")


                        .Tin = mrow("stno") & String.Empty
                        ' When a code is missing from the dictionary, Area keeps the DataClass
                        ' default, and that value is written back into myDt.
                        If AreaDictionary.ContainsKey(mrow("larea").ToString) Then .Area = AreaDictionary(mrow("larea").ToString)
                        mrow("areaName") = .Area
                        If RoutDictionary.ContainsKey(mrow("lrout").ToString) Then .Rout = RoutDictionary(mrow("lrout").ToString)
                        mrow("routName") = .Rout

                        ' Book and Type are left unset for bills with invType O.
                        If mrow("invType") <> "O" Then
                            .Book = GetTranTypeFrom_VoucherBook(mrow("book") & String.Empty, mrow("type") & String.Empty)
                            .Type = mrow("type") & String.Empty
                        End If

                    End With
                    result.Add(mdc)

                    ' Adjustment lines are added straight after their bill, so the result runs
                    ' bill, then its adjustments, then the next bill.
                    If txtAdjusment.Text = "ALL" Or txtAdjusment.Text = "PENDALL" Then
                        For Each srow As DataRow In SelList
                            If srow("type").ToString = "A" Then 'In Advance Only adjustments are displayed otherwise voucher
                                Dim mdc2 As New OutStandingModels.DataClass
                                With mdc2
                                    .Unid = srow("vunid") & String.Empty
                                    .Codep = srow("ord")
                                    .No = srow("vchno") & IIf(Trim(srow("pdc") & String.Empty) = "Y", " (PDC)", "")
                                    .Vcn = srow("vchno") & String.Empty
                                    .Date = Format(Convert.ToDateTime(srow("e_Date")), "dd-MM-yy")
                                    .Remark = mdc.Remark
                                    .Name = mdc.Name & String.Empty
                                    Dim mAdjFinal As Decimal = Convert.ToDecimal(srow("final"))
                                    Dim mAmount As Decimal = Convert.ToDecimal(srow("vamount"))
                                    ' The voucher amount appears in parentheses only when it
                                    ' differs from the adjusted amount: a 1000 voucher adjusting
                                    ' 400 shows "(1000.00)", and one fully used shows nothing.
                                    .Final = IIf(Math.Abs(mAdjFinal) - mAmount = 0, "", "(" & Format(Math.Abs(mAmount), "0." & New String("0", setting.Deci)) & ")")
                                    .Receive = IIf(Math.Abs(mAdjFinal) = 0, "-", Format(Math.Abs(mAdjFinal), "0." & New String("0", setting.Deci)))
                                    ' For adjustment lines, Duedate holds the days from the bill
                                    ' date to the voucher entry date, and Over holds the days from
                                    ' the entry date to today.
                                    .Duedate = DateDiff(DateInterval.Day, CDate(mrow("Ddate")), CDate(srow("e_date")))
                                    .Over = DateDiff(DateInterval.Day, CDate(srow("e_date")), Today.Date)
                                    .Pdc = Trim(srow("pdc") & String.Empty)
                                    .Add1 = mrow("add") & String.Empty
                                    .Add2 = mrow("add1") & String.Empty
                                    .City = mrow("city") & String.Empty
                                    .Book = GetTranTypeFrom_VoucherBook(srow("book") & String.Empty, srow("vtype") & String.Empty)
                                    .Type = srow("type") & String.Empty
                                End With
                                result.Add(mdc2)
                            End If
                        Next
                    End If

                    ' Totals use the signed balance and count only bill rows, not adjustment
                    ' lines; since these fields only accumulate here, any reset has to happen
                    ' before this call.
                    MyTotals.Total += Convert.ToDouble(mBalance)
                    PDC += Val(mrow("pdless"))
                    MyTotals.Count += 1
                End If

            Next

        Catch ex As Exception
            MsgBox("Error loading data: " & ex.Message)
        End Try
        Return result
    End Function

#End Region
End Class
