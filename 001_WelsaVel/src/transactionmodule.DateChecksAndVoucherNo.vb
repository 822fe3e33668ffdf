' Turns typed date text into dates, pulls dates into the current financial year, and hands out
' voucher numbers from a counter row in the slipno table, alongside module-wide state shared by
' transaction screens. Every date routine reads financialyearfrom and financialyearto, and the
' voucher routines open their own connections from connectionString. Check_DateToValidated expects
' its dateFrom argument to lie inside the financial year already, as Check_DateFromValidated
' returns it. Each voucher routine reads and advances its counter inside one transaction, so the
' number returned is the one in the row before the increment.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports WavesAlert
Imports System.Security.Cryptography
Imports System.Net.Http
Imports System.Web.Script.Serialization
Imports Newtonsoft.Json
Imports WavesWhatsApp
Imports CyvaVio.CyvaVio
Imports WelsaVel.AI

Partial Module transactionmodule
    Public Const dsc As String = "ENCRYPTION_KEY_PLACEHOLDER"
    ''' <summary>
    ''' Comma-separated type codes grouped into three sets; each whole code appears in only one set,
    ''' though multi-letter codes such as DS or CP share letters with single codes in other sets.
    ''' </summary>
    Public Const SalesIssue_MdisTypes As String = "S,B,Q,O,DS,CS,V"
    Public Const PurchRecve_Mdistypes As String = "P,R,W,C,CP,DP,X"
    Public Const OtherIsuRc_Mdistypes As String = "L,D"
    Public meAtLastYear As Boolean
    Public LastTran_Date As Date
    Public stsearch As Boolean
    Public ContinueBillDate As Date
    Public ContinueSeries As String
    Public salesManInLoop As String
    Public salesManInLoopName As String
    Public otpValidation As Boolean
    Public forRED As Integer
    Public forGREEN As Integer
    Public forBLUE As Integer
    Public bkRED As Integer
    Public bkGREEN As Integer
    Public bkBLUE As Integer
    Public checksalesnew As Short

    Public ModifyFrom As String
    Public TFDindex As Integer
    Public pcbIndex As Double
    Public hsnIndex As Integer
    Public ledIndex As Integer
    Public spIndex As Integer
    Public slIndex As Integer
    Public alIndex As Integer
    Public pdcIndexPost As Integer
    Public ISPindex As Integer
    Public intIndex As Integer
    Public SSindex As Integer
    Public brIndex As Integer
    ' The ledger list's filter ("All", "C6", "D31", ...) handed to ledgerform.saveformload;
    ' realold keeps the one F7 left.
    Public real As String = "All"
    Public realold As String = String.Empty
    Public VFindex As Integer
    Public SEindex As Integer
    Public gIndex As Integer
    Public ITRindex As Integer
    Public OutIndex As Integer
    Public OutCreateIndex As Integer
    Public sltIndex As Integer
    Public dmIndex As Integer
    Public vsIndex As Integer
    Public ispfIndex As Integer
    Public rtLindex As Double
    Public ItemCodeSize As Integer
    Public ItemNameSize As Integer
    Public ItemBatchSize As Integer
    Public ItemQtySize As Integer
    Public ItemFreeQtySize As Integer
    Public ItemRateSize As Integer
    Public ItemDiscountSize As Integer
    Public ItemAmountSize As Integer
    Public modifyBillVoucher As Double
    Public salesname As String
    Public shortname As String
    Public taxname As String
    Public shortcode As String
    Public salescode As String
    Public myRowNo As Integer
    Public modDgvIndex As Double
    Public mTFind As Double
    Public GetUniqueId As UniqueRandomString
    Public myLastTransactionDateAccounts As Date
    Public myLastTransactionDateInventoryBills As Date
    Public myLastTransactionDateInventoryChallan As Date

    ''' <summary>
    ''' Accepts a full date, an empty box or digit-only shorthand, and builds a dd-MM-yyyy string
    ''' that Convert.ToDateTime parses at the end.
    ''' </summary>
    Function DateValidateFromString(ByVal bdate As String) As Date
        Dim newDdate As String = String.Empty
        Dim ds As String = String.Empty
        If bdate.Length = 0 Then
            ' An empty box means today.
            newDdate = CStr(Format(Today.Date, "dd-MM-yyyy"))
        ElseIf Not IsDate(bdate) Then
            ' A dot or dash in text that is still not a date only sets ds; the shorthand branches
            ' below run only when neither is found.
            If InStr(bdate, ".", CompareMethod.Binary) > 0 Then
                ds = "."
            ElseIf InStr(bdate, "-", CompareMethod.Binary) > 0 Then
                ds = "-"
            End If
            ' Without a separator, the digit count and the days in the month decide how the digits
            ' split into day, month and year; missing parts come from today.
            If ds.Length <= 0 Then
                If bdate.Length = 1 Then
                    ' One digit is a day of the current month and year, so "5" becomes day 05 of
                    ' this month.
                    newDdate = CStr(Format(Convert.ToDateTime(CStr(Format(Val(bdate), "00")) + "-" + CStr(Format(Today.Date, "MM-yyyy"))), "dd-MM-yyyy"))
                ElseIf bdate.Length = 2 AndAlso Val(bdate) <= DateTime.DaysInMonth(Year(Today.Date), Month(Today.Date)) Then
                    newDdate = CStr(Format(Convert.ToDateTime(CStr(Format(Val(bdate), "00")) + "-" + CStr(Format(Today.Date, "MM-yyyy"))), "dd-MM-yyyy"))
                ElseIf bdate.Length = 2 AndAlso Val(bdate) > DateTime.DaysInMonth(Year(Today.Date), Month(Today.Date)) Then
                    ' Two digits too large for a day become one-digit day and month: in a 30-day
                    ' month "45" gives day 4 of May in the current year.
                    newDdate = CStr(Format(Convert.ToDateTime(CStr(Format(Val(Mid(bdate, 1, 1)), "00")) + "-" + CStr(Format(Val(Mid(bdate, 2, 1)), "00")) + "-" + CStr(Format(Today.Date, "yyyy"))), "dd-MM-yyyy"))
                ElseIf bdate.Length = 3 AndAlso Val(Mid(bdate, 1, 2)) <= DateTime.DaysInMonth(Year(Today.Date), CInt(Mid(bdate, 3, 1))) Then
                    ' Three digits whose first two fit as a day of the month named by the third
                    ' digit: "153" gives day 15 of March in the current year.
                    newDdate = CStr(Format(Convert.ToDateTime(CStr(Format(Val(Mid(bdate, 1, 2)), "00")) + "-" + CStr(Format(Val(Mid(bdate, 3, 1)), "00")) + "-" + CStr(Format(Today.Date, "yyyy"))), "dd-MM-yyyy"))
                ElseIf bdate.Length = 3 AndAlso Val(Mid(bdate, 2, 2)) <= 12 Then
                    ' Otherwise, the last two digits as a month up to 12: "512" gives day 5 of
                    ' December.
                    newDdate = CStr(Format(Convert.ToDateTime(CStr(Format(Val(Mid(bdate, 1, 1)), "00")) + "-" + CStr(Format(Val(Mid(bdate, 2, 2)), "00")) + "-" + CStr(Format(Today.Date, "yyyy"))), "dd-MM-yyyy"))
                ElseIf bdate.Length = 3 Then
                    ' Otherwise, one digit each for day, month and year after 2000: "935" gives
                    ' day 9 of March 2005.
                    newDdate = CStr(Format(Convert.ToDateTime(CStr(Format(Val(Mid(bdate, 1, 1)), "00")) + "-" + CStr(Format(Val(Mid(bdate, 2, 1)), "00")) + "-" + CStr(Format(Val(Mid(bdate, 3, 1)) + 2000, "0000"))), "dd-MM-yyyy"))
                End If
            End If
        Else
            ' Text that already reads as a date passes through unchanged.
            newDdate = bdate
        End If
        ' Dates before the financial year start are raised to the start; no upper limit is applied
        ' here.
        If Convert.ToDateTime(newDdate) < financialyearfrom Then newDdate = CStr(Format(financialyearfrom, "dd-MM-yyyy"))
        Return Convert.ToDateTime(newDdate)
    End Function
    ''' <summary>
    ''' A report's date box holding a date outside the financial year keeps its day and month and takes the other
    ''' year of the financial year: a date before the start takes the end year, a date after the end the start year.
    ''' A date still outside (two or more years out) is refused, and the box takes the focus again.
    ''' </summary>
    Sub SwapDateIntoFinancialYear(ByVal box As Control)
        ' The box text must read as a date, or Convert.ToDateTime throws before any change is
        ' made.
        Dim d As Date = Convert.ToDateTime(box.Text)
        ' DateSerial rolls an impossible day forward, so 29 February moved into a non-leap year
        ' becomes 1 March.
        d = DateSerial(Year(If(d < financialyearfrom, financialyearto, financialyearfrom)), Month(d), d.Day)
        box.Text = Format(d, "dd-MM-yyyy")
        ' The box keeps the rewritten text even when the date is refused.
        If d < financialyearfrom Or d > financialyearto Then MsgBox("PLEASE FEED A VALID DATE") : box.Focus()
    End Sub
    ''' <summary>
    ''' Tries up to three fixes in order until the date falls inside the financial year: the same
    ''' day and month in the start year, then in the end year, and finally the start date itself.
    ''' The last fix always lands inside the range, so the loop runs at most three passes.
    ''' </summary>
    Function Check_DateFromValidated(ByVal bdate As Date) As Date
        Dim ii As Integer = 0
        While Not (bdate >= financialyearfrom And bdate <= financialyearto)
            If ii = 0 Then
                ' For a year running April of Y to March of Y+1, 10 January of any year first
                ' becomes 10 January of Y, which is still before April. The next pass moves it to
                ' 10 January of Y+1.
                bdate = Convert.ToDateTime(Format(bdate, "dd-MM") + "-" + CStr(Year(financialyearfrom)))
            ElseIf ii = 1 Then
                bdate = Convert.ToDateTime(Format(bdate, "dd-MM") + "-" + CStr(Year(financialyearto)))
            ElseIf ii = 2 Then
                bdate = CDate(financialyearfrom)
            End If
            ii = ii + 1
        End While
        Return bdate
    End Function
    ''' <summary>
    ''' Moves an end date into the financial year and onto or after dateFrom, one adjustment per
    ''' pass, until all three tests hold. The final branch sets the date to dateFrom, which
    ''' satisfies every test only while dateFrom itself lies inside the year.
    ''' </summary>
    Function Check_DateToValidated(ByVal bdate As Date, ByVal dateFrom As Date) As Date
        While Not (bdate >= financialyearfrom And bdate <= financialyearto And dateFrom <= bdate)
            ' A year outside the financial year's years keeps its day and month and takes the end
            ' year, so the following pass can apply the one-year step back below.
            If Year(bdate) < Year(financialyearfrom) Or Year(bdate) > Year(financialyearto) Then
                If Year(bdate) > Year(financialyearto) Then
                    bdate = Convert.ToDateTime(Format(bdate, "dd-MM") + "-" + CStr(Year(financialyearto)))
                ElseIf Year(bdate) < Year(financialyearfrom) Then
                    bdate = Convert.ToDateTime(Format(bdate, "dd-MM") + "-" + CStr(Year(financialyearto)))
                Else
                    bdate = Convert.ToDateTime(Format(bdate, "dd-MM") + "-" + CStr(Year(financialyearfrom)))
                End If
            ElseIf bdate > financialyearto Then
                ' A date past the end in the end year goes back one year when that still lands in
                ' range and not before dateFrom. For a year running April of Y to March of Y+1
                ' with dateFrom in May of Y, 20 June of Y+1 becomes 20 June of Y.
                If DateAdd(DateInterval.Year, -1, bdate) >= financialyearfrom And DateAdd(DateInterval.Year, -1, bdate) <= financialyearto And DateAdd(DateInterval.Year, -1, bdate) >= dateFrom Then
                    bdate = CDate(DateAdd(DateInterval.Year, -1, bdate))
                Else
                    ' When the year-back date would fall outside the range or before dateFrom, the
                    ' end of the financial year is used instead.
                    bdate = CDate(financialyearto)
                End If
            ElseIf Month(bdate) < Month(financialyearfrom) And Year(bdate) = Year(financialyearfrom) Then
                ' A month before the start month in the start year is pushed to the year end
                ' rather than the start, so the range stays as wide as possible.
                bdate = CDate(financialyearto)
            ElseIf Month(bdate) > Month(financialyearto) And Year(bdate) = Year(financialyearto) Then
                bdate = CDate(financialyearto)
            ElseIf bdate < dateFrom Then
                ' Within the year but before the start date, the end date collapses onto dateFrom,
                ' giving a one-day range.
                bdate = CDate(dateFrom)
            End If
        End While
        Return bdate
    End Function
    ''' <summary>
    ''' Reads the counter first and increments it second, both in one transaction, returning the
    ''' value read. Passes repeat until a nonzero number is read; any exception starts a new pass
    ''' with a fresh connection.
    ''' </summary>
    Function GetVoucherNo_Old() As Double
        Dim vch As Double = 0
        While True
            Try
                Dim con As New OleDbConnection()
                con.ConnectionString = connectionString
                con.Open()
                Dim transaction As OleDbTransaction = con.BeginTransaction(IsolationLevel.ReadCommitted)
                Dim cmd As New OleDbCommand
                cmd.Transaction = transaction
                cmd.Connection = con
                cmd.CommandText = "select * from slipno where srno=1"
                Dim dadpt As New OleDbDataAdapter(cmd)
                Dim ds1 As New DataSet()
                dadpt.Fill(ds1, "slipno")
                cmd = New OleDbCommand
                cmd.Transaction = transaction
                cmd.Connection = con
                cmd.CommandText = "UPDATE slipno SET voucher=voucher+1 where srno=1"
                cmd.ExecuteNonQuery()
                ' The counter's text is converted to the Double return value, so the number handed
                ' out is the value before this call's increment.
                vch = ds1.Tables("slipno").Rows(0)("voucher").ToString()
                transaction.Commit()
                con.Close()
            Catch ex As Exception
                Continue While
            End Try
            If vch <> 0 Then Exit While
        End While
        Return vch
    End Function
    ''' <summary>
    ''' Increments first and then reads inside the same transaction, so the read sees this call's
    ''' own write. The value minus one is the number handed out: a stored 120 becomes 121 and 120 is
    ''' returned.
    ''' </summary>
    Function GetVoucherNo() As Double
        Dim vch As Double = 0
        Dim retryCount As Integer = 3
        Dim attempt As Integer = 0
        While attempt < retryCount
            Try
                Using con As New OleDbConnection(connectionString)
                    con.Open()
                    Using transaction As OleDbTransaction = con.BeginTransaction(IsolationLevel.ReadCommitted)
                        Dim updateQuery As String = "UPDATE slipno SET voucher = voucher + 1 WHERE srno=1"
                        Using updateCmd As New OleDbCommand(updateQuery, con, transaction)
                            updateCmd.ExecuteNonQuery()
                        End Using
                        Dim selectQuery As String = "SELECT voucher FROM slipno WHERE srno=1"
                        Using selectCmd As New OleDbCommand(selectQuery, con, transaction)
                            Dim currentVoucher = selectCmd.ExecuteScalar()
                            If currentVoucher IsNot Nothing AndAlso Not DBNull.Value.Equals(currentVoucher) Then
                                ' A missing row or a null voucher leaves vch at 0.
                                vch = Convert.ToDouble(currentVoucher) - 1
                            End If
                        End Using
                        transaction.Commit()
                    End Using
                End Using
                ' If voucher number is valid, return it
                If vch > 0 Then
                    ' A result of 0 or less returns nothing and uses no attempt, so the loop runs
                    ' again and increments the counter once more.
                    Return vch
                End If
            Catch ex As Exception
                ' Only exceptions use up one of the three attempts; the third failure is rethrown
                ' with the last exception as its inner exception.
                attempt += 1
                If attempt >= retryCount Then
                    ' If maximum retries reached, throw with the last exception
                    Throw New Exception("Failed to get voucher number after " & retryCount & " attempts.", ex)
                End If
            End Try
        End While

        Return vch
    End Function

    ''' <summary>
    ''' Reads svoucher, increments it and commits, then returns the value read once it is positive.
    ''' A value of 0 or less leads to an attempt to reseed the counter from the highest svoucher in
    ''' pend. Exceptions are swallowed and the loop starts over.
    ''' </summary>
    Function GetVoucherNo_Pend_old() As Double
        Dim vch As Double = 0
        While True
            Try
                Dim cmd As OleDbCommand
                Dim dadpt As New OleDbDataAdapter
                Dim con As New OleDbConnection
                Dim ds As DataSet
                Dim transaction As OleDbTransaction
                con.ConnectionString = connectionString
                con.Open()
                transaction = con.BeginTransaction(IsolationLevel.ReadCommitted)
                cmd = New OleDbCommand
                cmd.Connection = con
                cmd.Transaction = transaction
                cmd.CommandText = "select svoucher from slipno where srno=1"
                dadpt = New OleDbDataAdapter(cmd)
                ds = New DataSet
                dadpt.Fill(ds, "slipno")
                cmd = New OleDbCommand
                cmd.Connection = con
                cmd.Transaction = transaction
                cmd.CommandText = "UPDATE slipno SET svoucher=svoucher+1 where srno=1"
                cmd.ExecuteNonQuery()
                transaction.Commit()
                con.Close()
                ' Val turns empty or non-numeric text into 0, which sends the code into the reseed
                ' branch.
                vch = Val(ds.Tables("slipno").Rows(0)("svoucher").ToString + "")
                If vch <= 0 Then
                    cmd = New OleDbCommand
                    cmd.Connection = con
                    cmd.Transaction = transaction
                    cmd.CommandText = "UPDATE slipno SET svoucher=100+(select top 1 svoucher from pend order by svoucher desc)  where srno=1"
                    con.Open()
                    cmd.ExecuteNonQuery()
                    transaction.Commit()
                    con.Close()
                Else
                    Exit While
                End If
            Catch ex As Exception
            End Try
        End While
        Return vch
    End Function
    ''' <summary>
    ''' Works like GetVoucherNo on the svoucher column, adding a reseed from the pend table when the
    ''' counter yields nothing positive.
    ''' </summary>
    Function GetVoucherNo_Pend() As Double
        Dim vch As Double = 0
        Dim retryCount As Integer = 3
        Dim attempt As Integer = 0
        While attempt < retryCount
            Try
                Using con As New OleDbConnection(connectionString)
                    con.Open()

                    Using transaction As OleDbTransaction = con.BeginTransaction(IsolationLevel.ReadCommitted)
                        ' The increment runs before the read so that, as in GetVoucherNo, the
                        ' value read minus one is the number handed out.
                        Using updateCmd As New OleDbCommand("UPDATE slipno SET svoucher = svoucher + 1 WHERE srno=1", con, transaction)
                            updateCmd.ExecuteNonQuery()
                        End Using
                        Dim selectQuery As String = "SELECT svoucher FROM slipno WHERE srno=1"
                        Using selectCmd As New OleDbCommand(selectQuery, con, transaction)
                            Dim currentVoucher = selectCmd.ExecuteScalar()
                            If currentVoucher IsNot Nothing AndAlso Not DBNull.Value.Equals(currentVoucher) Then
                                ' A null or missing counter leaves vch at 0, which leads to the
                                ' reseed below.
                                vch = Convert.ToDouble(currentVoucher) - 1
                            End If
                        End Using

                        ' The increment is committed only together with a positive number; the
                        ' other path commits together with the reseed.
                        If vch > 0 Then
                            transaction.Commit()
                            Return vch
                        Else
                            ' Sets the counter 100 above the highest svoucher in pend and
                            ' commits. The next pass reads it and the reseed uses an attempt, so a
                            ' top of 450 yields 550 and stores 551.
                            Dim updateQuery As String = "UPDATE slipno SET svoucher = 100 + (SELECT TOP 1 svoucher FROM pend ORDER BY svoucher DESC) WHERE srno=1"
                            Using updateCmd As New OleDbCommand(updateQuery, con, transaction)
                                updateCmd.ExecuteNonQuery()
                            End Using
                            transaction.Commit()
                            attempt += 1
                        End If
                    End Using
                End Using
            Catch ex As Exception
                ' Exceptions share the same three-attempt budget as reseeds, so one reseed
                ' followed by two failures ends in the thrown error.
                attempt += 1
                If attempt >= retryCount Then
                    ' If maximum retries reached, throw with the last exception
                    Throw New Exception("Failed to get pending voucher number after " & retryCount & " attempts.", ex)
                End If
            End Try
        End While

        Return vch
    End Function

End Module
Partial Module transactionmodule
    Public dtMdis As New DataTable
    Public dtDisDGV As New DataTable
    Public dtPayModes As New DataTable
    ''' <summary>
    ''' VB array bounds are upper indexes, so this array holds 32001 entries, numbered 0 to 32000.
    ''' </summary>
    Public modInd(32000) As Double
    Public modMDIStype(100) As String
    Public modifyTranHeading(100) As String
    Public transactionType(100) As String
    Public CheckChallan(100) As Boolean
    Public disType1(100) As String
    Public disType2(100) As String
    Public mdistype(100) As String
    ''' <summary>
    ''' Each form array has slots 0 to 100, one form instance per slot, so several copies of the
    ''' same screen can be held open at once.
    ''' </summary>
    Public newTranForm(100) As transactionform
    Public modTranForm(100) As modifyTransactionform
    Public newTranDetailForm(100) As TransactionWithDetailForm
    Public newPendingChallanBillForm(100) As PendingChallanBillForm
    Public newHSNSACList(100) As HsnSacListForm
    Public newLedgerForm(100) As ledgerform
    Public newSelectPeriodForm(100) As Selectperiodform
    Public newSingleLedgerDisplayForm(100) As singleledgerform
    Public newAllLedgerForm(100) As AllLedgerFormNew
    ''' <summary>
    ''' These screens have smaller fixed capacities of 51 or 21 slots.
    ''' </summary>
    Public newPDCpostForm(50) As PDCpostForm
    Public newISPForm(20) As ISPForm
    Public newInterestForm(20) As InterestForm
    Public newVchForm(100) As VoucherEntryForm
    Public newAcSEForm(100) As AccountSingleEntryForm
    Public newGSTDetailForm(100) As GSTdetailsForm
    Public newTestReportWiseForm(50) As ItemWiseTestReportForm
    Public newOutStandingForm(50) As OutStandingForm
    Public newOutStandingCreateForm(50) As OutStandingCreateForm
    Public newSelectionListForm(20) As SelectionListTemproryForm
    Public newDynamicMenuForm(50) As WavesDynamicMenuForm
    Public newVoucherSeriesForm(20) As VoucherSeriesForm
    Public newISPBillingForm(20) As ISPbillingForm

    Public CustomerDisplay As Boolean = False

    Public directPrintInvoiceNo As String
    Public directPrintChallanNo As String
    Public directPrintEstimateNo As String
    Public CustomerDisplayScreen As Integer = 0

    Public CustomerDisplayItemList As New List(Of CustomerDisplayItemClass)

    Public MyPdfUsingPdfSharp As Boolean = False

    Public AutoImportSaleAutomation As String

    Private MyAlmeviaResponce As String = String.Empty
    Private MyAlmeviaJson As String = String.Empty
    ''' <summary>
    ''' Comma-separated column names; date is written in brackets because it is a reserved word in
    ''' SQL, so the list can be dropped straight into a SELECT or INSERT.
    ''' </summary>
    Public Const DisField_ListString As String = "unid,flg,flag,vcn,[date],voucher,codep,code,pack,ssex,nera,qty,free,wtQty,htQty,lnQty,pcsQty,qtyOnUnit,sed,mrp,rate,lprate,sfrate,disc1,discamo1,disc2,discamo2,vdisT1,svdis,vdisT2,svdis1,vdisamo,othexp,addis,bddis,addisamo,bddisamo,abcsamo,batch,exp,mfd,mfrmisc1,ssta,tax,sstaamo,igstt,igstp,sgstt,sgstp,cgstt,cgstp,lbtp,lbta,rate_qty,rate_qty_dis,amount,ammmount,misc1,misc2,misc3,mfritem,godwon,clmamt,clmqty,rem1,rem2,rem3,rem4,rem5,rem6,rem7,rem8,sph,cyl,axis,addd,bedyn,bedonp,assval,bedp,beda,ecessp,ecessa,hecessp,hecessa,exiamo,mr,area,rout,asm,rsm,misc4,misc5,ceby,cedt,cmby,cmdt,uncheck,mtype,isbachat,cardno,challan,cdate"

End Module
