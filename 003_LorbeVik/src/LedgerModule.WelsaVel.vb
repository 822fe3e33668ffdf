' Holds the ledger state and helpers that other screens share: remembered list positions, the POS
' machine tables, display columns worked out from a ledger's balance, the current-balance text for
' bill messages, and the saving of new ledgers. A caller fills LedgerClass and its five nested
' parts, then passes a list of them to LedgerCreate. LedgerCreate turns each one into a single
' positional insert and uses OthersTcs to build the exinfo10 value. dataTable_PosMachines must run
' before dtPosMachines or dtPosMappings is read. AddLedgerDisplayColumns expects balance and
' baltype to be loaded already. ReportExportArugumentType is the package a background export
' receives and hands back as its result.
Imports System.Data.OleDb

''' <summary>
''' What WelsaVel (001) reads and calls on this module besides the ledger tables: the remembered
''' list positions and the ledger picked, the POS machine tables, the ledger being created
''' (LedgerClass) and its save, a ledger's current balance, and the argument of a report export.
''' </summary>
Partial Module LedgerModule

    ' The ledger lists' remembered positions and the ledger shown in the single-ledger view.
    Public VouchIDX As Integer
    Public AllLedgerIDX As Integer
    Public LedgerIdSearch As String = String.Empty
    Public Single_ledgerid As String = String.Empty
    Public single_ledgerEmail As String = String.Empty
    Public single_ledgerMobile As String = String.Empty

    ' The ledgers as last loaded, kept apart for the search lists (DataTable_Ledgers fills it).
    Public dtLedgerFind As DataTable

    ''' <summary>
    ''' Adds the display columns WelsaVel's ledger lists show and keep up to date
    ''' (transactionmodule.LedgerBalanceUpdate_dtLedger): the balance and its side only when above
    ''' zero (balance1, baltype1), and the balance under its side with "-" on the other (debitv,
    ''' creditv), in currencyFormat; and the tick column (check) the lists' multi-select starts from.
    ''' </summary>
    Public Sub AddLedgerDisplayColumns(ByVal dt As DataTable)
        ' Columns are added only when missing, so the method can run again on the same table, for
        ' example after balances are refreshed, without a duplicate-column error. Every run
        ' overwrites the four values in each row.
        For Each c As String In {"balance1", "baltype1", "debitv", "creditv"}
            If Not dt.Columns.Contains(c) Then dt.Columns.Add(c, GetType(String))
        Next
        ' Only the column is created here. Rows that already exist get no value in it, so they
        ' hold DBNull until a list ticks them.
        If Not dt.Columns.Contains("check") Then dt.Columns.Add("check", GetType(Boolean))
        For Each dr As DataRow In dt.Rows
            ' Val of balance & String.Empty turns a null balance into 0. Such a row shows "-" in
            ' both debitv and creditv, and blanks in balance1 and baltype1.
            Dim bal As Double = Val(dr("balance") & String.Empty)
            Dim side As String = dr("baltype") & String.Empty
            ' The side is compared case-sensitively. A balance of 1500 with baltype "Dr" puts 1500
            ' in currencyFormat into debitv and "-" into creditv. With baltype "DR", both columns
            ' get "-", but balance1 and baltype1 are still filled.
            dr("debitv") = If(side = "Dr" AndAlso bal > 0, Format(bal, currencyFormat), "-")
            dr("creditv") = If(side = "Cr" AndAlso bal > 0, Format(bal, currencyFormat), "-")
            ' Zero and negative balances both leave balance1 and baltype1 blank. A negative
            ' balance also shows "-" under both debit and credit.
            If bal > 0 Then
                dr("balance1") = Format(bal, currencyFormat)
                dr("baltype1") = side
            Else
                dr("balance1") = String.Empty
                dr("baltype1") = String.Empty
            End If
        Next
    End Sub

    ' The payment machines (PosMachines) and the ledgers mapped to them (PosMacnMapping).
    Public dtPosMachines As DataTable
    Public dtPosMappings As DataTable

    ''' <summary>
    ''' Each call replaces both tables with new instances, so a reference taken from an earlier call
    ''' keeps the old rows. If the first fill throws, dtPosMachines is left empty and dtPosMappings
    ''' keeps its previous value, or Nothing on the first call.
    ''' </summary>
    Public Sub dataTable_PosMachines()
        Dim cn As New OleDbConnection(connectionString)
        ' Open sits outside the Try, so a failure to connect reaches the caller directly, with no
        ' Close needed.
        cn.Open()
        Try
            dtPosMachines = New DataTable
            Dim da As New OleDbDataAdapter(New OleDbCommand("select * from PosMachines", cn))
            da.Fill(dtPosMachines)
            dtPosMappings = New DataTable
            da = New OleDbDataAdapter(New OleDbCommand("select * from PosMacnMapping", cn))
            da.Fill(dtPosMappings)
        Catch ex As OleDbException
            ' A company whose structure check has not run yet has no machine tables: none listed.
        Finally
            ' This runs whether both fills succeed, an OleDbException is swallowed, or any other
            ' exception passes up to the caller.
            cn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The balance of a ledger up to today, debit positive and credit negative, with decimals
    ''' places ("0" pattern when none); it fills the current-balance field of bill messages.
    ''' </summary>
    Public Function GetLedgerCurrentBalance(ByVal myPartyCode As String, ByVal decimals As Integer) As String
        ' Tomorrow's date is passed as the cut-off.
        Dim bal As Double = GetOpening_Ledger(myPartyCode, Today.AddDays(1))
        ' With decimals 2 and a balance of -1234.56 the pattern is "0.00", giving "-1234.56". With
        ' decimals 0, or a negative count, the "0" pattern gives "-1235".
        If decimals > 0 Then Return Format(bal, "0." & New String("0"c, decimals))
        Return Format(bal, "0")
    End Function

    ''' <summary>A ledger to be created, as addledgerform and the imports fill it.</summary>
    Public Class LedgerClass
        ''' <summary>
        ''' Every string property starts as String.Empty, so a field left unset is inserted as an
        ''' empty string, not a null. Numeric properties start at 0. The five nested parts are
        ''' created with each instance, so l.Address.City and the like can be read without a null
        ''' check unless a caller replaces the part.
        ''' </summary>
        Public Property Ordno As String = String.Empty
        Public Property ID As String = String.Empty
        Public Property Ordnoid As String = String.Empty
        Public Property Scode As String = String.Empty
        Public Property Lname As String = String.Empty
        Public Property Mailnam As String = String.Empty
        Public Property Ref As String = String.Empty
        Public Property Email As String = String.Empty
        Public Property Web As String = String.Empty
        Public Property Confir As String = String.Empty
        Public Property Desi As String = String.Empty
        Public Property Group As String = String.Empty
        Public Property Image As String = String.Empty
        Public Property Trans As String = String.Empty
        Public Property Type As String = String.Empty
        Public Property Price As String = String.Empty
        Public Property Duedays As String = String.Empty
        Public Property Tax As String = String.Empty
        ''' <summary>
        ''' Limit, No1 to No3, Addis, Bddis and the two discounts are Double and go to the insert
        ''' unchanged. The string amounts Duedays, Tax and the LedgerBalances fields pass through
        ''' Val first.
        ''' </summary>
        Public Property Limit As Double
        Public Property No1 As Double
        Public Property No2 As Double
        Public Property No3 As Double
        Public Property Con As String = String.Empty
        Public Property Status As String = String.Empty
        Public Property Rate As String = String.Empty
        Public Property Form As String = String.Empty
        Public Property Addis As Double
        Public Property Bddis As Double
        Public Property Disc1 As Double
        Public Property Disc2 As Double
        Public Property Misc As String = String.Empty
        Public Property Mr As String = String.Empty
        Public Property Area As String = String.Empty
        Public Property Rout As String = String.Empty
        Public Property Dsm As String = String.Empty
        Public Property GAcc As String = String.Empty
        Public Property Reasion As String = String.Empty
        Public Property Sendsms As String = String.Empty
        Public Property Exinfo1 As String = String.Empty
        Public Property Exinfo2 As String = String.Empty
        Public Property Exinfo3 As String = String.Empty
        Public Property Exinfo4 As String = String.Empty
        Public Property Exinfo5 As String = String.Empty
        Public Property Exinfo6 As String = String.Empty
        Public Property Exinfo7 As String = String.Empty
        Public Property Exinfo8 As String = String.Empty
        Public Property Exinfo9 As String = String.Empty
        Public Property Exinfo10 As String = String.Empty
        Public Property OthersTcsLedId As String = String.Empty
        Public Property OthersTcsPer As Double
        Public Property Ceby As String = String.Empty
        Public Property Cedt As String = String.Empty
        Public Property Cmby As String = String.Empty
        Public Property Cmdt As String = String.Empty
        ''' <summary>
        ''' If a caller never sets Edt, it holds the default Date value, and that is what gets
        ''' inserted into edt.
        ''' </summary>
        Public Property Edt As Date
        Public Property Syncs As String = String.Empty
        Public Property AreaName As String = String.Empty
        Public Property RoutName As String = String.Empty
        ''' <summary>
        ''' Exinfo10 and the two OthersTcs properties are not stored separately. OthersTcs folds
        ''' them into the single exinfo10 column.
        ''' </summary>
        Public Property Address As New LedgerAddress
        Public Property Phone As New LedgerPhone
        Public Property LedRegNos As New LedgerRegNos
        Public Property LedBalances As New LedgerBalances
        Public Property BankDetails As New LedgerBankDetails
    End Class

    ''' <summary>
    ''' The column names differ from the property names: Add1 goes to [add], Add2 to add1, City to
    ''' city, Pincode to paradd2, State to paradd and Country to paradd1.
    ''' </summary>
    Public Class LedgerAddress
        Public Property Add1 As String = String.Empty
        Public Property Add2 As String = String.Empty
        Public Property City As String = String.Empty
        Public Property Pincode As String = String.Empty
        Public Property State As String = String.Empty
        Public Property Country As String = String.Empty
    End Class

    ''' <summary>
    ''' Office1 is stored in office, Office2 in office1, Mobile in mobile and Whatsapp in phone. The
    ''' extra mobiles and e-mails go to mob2–mob4 and email2–email4.
    ''' </summary>
    Public Class LedgerPhone
        Public Property Office1 As String = String.Empty
        Public Property Office2 As String = String.Empty
        Public Property Mobile As String = String.Empty
        Public Property Whatsapp As String = String.Empty
        Public Property Mob2 As String = String.Empty
        Public Property Mob3 As String = String.Empty
        Public Property Mob4 As String = String.Empty
        Public Property Email2 As String = String.Empty
        Public Property Email3 As String = String.Empty
        Public Property Email4 As String = String.Empty
    End Class

    Public Class LedgerRegNos
        Public Property Gsthead As String = String.Empty
        Public Property Gstno As String = String.Empty
        Public Property Gsttype As String = String.Empty
        Public Property Sthed As String = String.Empty
        Public Property Stno As String = String.Empty
        Public Property Csthed As String = String.Empty
        Public Property Cstno As String = String.Empty
        Public Property Dlhed As String = String.Empty
        Public Property Dlno As String = String.Empty
    End Class

    ''' <summary>
    ''' These amounts are strings, and LedgerCreate reads them with Val. A blank becomes 0, and
    ''' "1,500" becomes 1, because Val stops at the comma.
    ''' </summary>
    Public Class LedgerBalances
        Public Property Optype As String = String.Empty
        Public Property Opening As String = String.Empty
        Public Property Debit As String = String.Empty
        Public Property Credit As String = String.Empty
        Public Property Balance As String = String.Empty
        Public Property Baltype As String = String.Empty
    End Class

    Public Class LedgerBankDetails
        Public Property Bankn As String = String.Empty
        Public Property BankAcc As String = String.Empty
        Public Property BankIFSC As String = String.Empty
        Public Property Bankb As String = String.Empty
        Public Property BankUpi As String = String.Empty
        Public Property BankChqSer As String = String.Empty
    End Class

    ''' <summary>
    ''' Saves each ledger as a new row of ledgername. Others-TCS is kept in exinfo10 as
    ''' "ledger id;percent" when it is "YES" (addledgerform reads it back that way), else "NO".
    ''' </summary>
    Public Sub LedgerCreate(ByVal ledgers As List(Of LedgerClass))
        ' One connection serves the whole list, and each ledger runs its own command with no
        ' transaction. If an insert fails partway, the rows already inserted stay in the table,
        ' Finally closes the connection, and the exception reaches the caller.
        Dim cn As New OleDbConnection(connectionString)
        cn.Open()
        Try
            For Each l As LedgerClass In ledgers
                ' OleDb binds "?" placeholders by position and ignores the @p names. The 91
                ' columns listed here and the AddWithValue calls p0–p90 must therefore stay in the
                ' same order. To add a column, add it to the list, add a "?", and add a parameter
                ' at the same position. [add], [group] and [image] are bracketed because they are
                ' reserved words in the query language.
                Dim cmd As New OleDbCommand("insert into ledgername(ordno,id,ordnoid,scode,lname,mailnam,ref,[add],add1,city,paradd2,paradd,paradd1,office,office1,mobile,phone,email,web,confir,desi,gsthead,gstno,gsttype,sthed,stno,csthed,cstno,dlhed,dlno,optype,opening,debit,credit,balance,baltype,[group],[image],bankn,bankAcc,bankIFSC,bankb,bankUpi,bankChqSer,trans,type,price,duedays,tax,limit,no1,no2,no3,con,status,rate,form,addis,bddis,disc1,disc2,misc,mr,area,rout,dsm,gAcc,reasion,sendsms,mob2,mob3,mob4,email2,email3,email4,exinfo1,exinfo2,exinfo3,exinfo4,exinfo5,exinfo6,exinfo7,exinfo8,exinfo9,exinfo10,ceby,cedt,cmby,cmdt,edt,syncs) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)", cn)
                cmd.Parameters.AddWithValue("@p0", l.Ordno)
                cmd.Parameters.AddWithValue("@p1", l.ID)
                cmd.Parameters.AddWithValue("@p2", l.Ordnoid)
                cmd.Parameters.AddWithValue("@p3", l.Scode)
                cmd.Parameters.AddWithValue("@p4", l.Lname)
                cmd.Parameters.AddWithValue("@p5", l.Mailnam)
                cmd.Parameters.AddWithValue("@p6", l.Ref)
                cmd.Parameters.AddWithValue("@p7", l.Address.Add1)
                cmd.Parameters.AddWithValue("@p8", l.Address.Add2)
                cmd.Parameters.AddWithValue("@p9", l.Address.City)
                cmd.Parameters.AddWithValue("@p10", l.Address.Pincode)
                cmd.Parameters.AddWithValue("@p11", l.Address.State)
                cmd.Parameters.AddWithValue("@p12", l.Address.Country)
                cmd.Parameters.AddWithValue("@p13", l.Phone.Office1)
                cmd.Parameters.AddWithValue("@p14", l.Phone.Office2)
                cmd.Parameters.AddWithValue("@p15", l.Phone.Mobile)
                cmd.Parameters.AddWithValue("@p16", l.Phone.Whatsapp)
                cmd.Parameters.AddWithValue("@p17", l.Email)
                cmd.Parameters.AddWithValue("@p18", l.Web)
                cmd.Parameters.AddWithValue("@p19", l.Confir)
                cmd.Parameters.AddWithValue("@p20", l.Desi)
                cmd.Parameters.AddWithValue("@p21", l.LedRegNos.Gsthead)
                cmd.Parameters.AddWithValue("@p22", l.LedRegNos.Gstno)
                cmd.Parameters.AddWithValue("@p23", l.LedRegNos.Gsttype)
                cmd.Parameters.AddWithValue("@p24", l.LedRegNos.Sthed)
                cmd.Parameters.AddWithValue("@p25", l.LedRegNos.Stno)
                cmd.Parameters.AddWithValue("@p26", l.LedRegNos.Csthed)
                cmd.Parameters.AddWithValue("@p27", l.LedRegNos.Cstno)
                cmd.Parameters.AddWithValue("@p28", l.LedRegNos.Dlhed)
                cmd.Parameters.AddWithValue("@p29", l.LedRegNos.Dlno)
                cmd.Parameters.AddWithValue("@p30", l.LedBalances.Optype)
                ' Val makes these numeric before binding. An empty Opening string is saved as 0,
                ' not as an empty text.
                cmd.Parameters.AddWithValue("@p31", Val(l.LedBalances.Opening))
                cmd.Parameters.AddWithValue("@p32", Val(l.LedBalances.Debit))
                cmd.Parameters.AddWithValue("@p33", Val(l.LedBalances.Credit))
                cmd.Parameters.AddWithValue("@p34", Val(l.LedBalances.Balance))
                cmd.Parameters.AddWithValue("@p35", l.LedBalances.Baltype)
                cmd.Parameters.AddWithValue("@p36", l.Group)
                cmd.Parameters.AddWithValue("@p37", l.Image)
                cmd.Parameters.AddWithValue("@p38", l.BankDetails.Bankn)
                cmd.Parameters.AddWithValue("@p39", l.BankDetails.BankAcc)
                cmd.Parameters.AddWithValue("@p40", l.BankDetails.BankIFSC)
                cmd.Parameters.AddWithValue("@p41", l.BankDetails.Bankb)
                cmd.Parameters.AddWithValue("@p42", l.BankDetails.BankUpi)
                cmd.Parameters.AddWithValue("@p43", l.BankDetails.BankChqSer)
                cmd.Parameters.AddWithValue("@p44", l.Trans)
                cmd.Parameters.AddWithValue("@p45", l.Type)
                cmd.Parameters.AddWithValue("@p46", l.Price)
                ' Duedays and Tax are strings on the class but numbers in the table. Val keeps
                ' only the leading number, so "30 days" is saved as 30 and text with no leading
                ' digits as 0.
                cmd.Parameters.AddWithValue("@p47", Val(l.Duedays))
                cmd.Parameters.AddWithValue("@p48", Val(l.Tax))
                cmd.Parameters.AddWithValue("@p49", l.Limit)
                cmd.Parameters.AddWithValue("@p50", l.No1)
                cmd.Parameters.AddWithValue("@p51", l.No2)
                cmd.Parameters.AddWithValue("@p52", l.No3)
                cmd.Parameters.AddWithValue("@p53", l.Con)
                cmd.Parameters.AddWithValue("@p54", l.Status)
                cmd.Parameters.AddWithValue("@p55", l.Rate)
                cmd.Parameters.AddWithValue("@p56", l.Form)
                cmd.Parameters.AddWithValue("@p57", l.Addis)
                cmd.Parameters.AddWithValue("@p58", l.Bddis)
                cmd.Parameters.AddWithValue("@p59", l.Disc1)
                cmd.Parameters.AddWithValue("@p60", l.Disc2)
                cmd.Parameters.AddWithValue("@p61", l.Misc)
                cmd.Parameters.AddWithValue("@p62", l.Mr)
                cmd.Parameters.AddWithValue("@p63", l.Area)
                cmd.Parameters.AddWithValue("@p64", l.Rout)
                cmd.Parameters.AddWithValue("@p65", l.Dsm)
                cmd.Parameters.AddWithValue("@p66", l.GAcc)
                cmd.Parameters.AddWithValue("@p67", l.Reasion)
                cmd.Parameters.AddWithValue("@p68", l.Sendsms)
                cmd.Parameters.AddWithValue("@p69", l.Phone.Mob2)
                cmd.Parameters.AddWithValue("@p70", l.Phone.Mob3)
                cmd.Parameters.AddWithValue("@p71", l.Phone.Mob4)
                cmd.Parameters.AddWithValue("@p72", l.Phone.Email2)
                cmd.Parameters.AddWithValue("@p73", l.Phone.Email3)
                cmd.Parameters.AddWithValue("@p74", l.Phone.Email4)
                cmd.Parameters.AddWithValue("@p75", l.Exinfo1)
                cmd.Parameters.AddWithValue("@p76", l.Exinfo2)
                cmd.Parameters.AddWithValue("@p77", l.Exinfo3)
                cmd.Parameters.AddWithValue("@p78", l.Exinfo4)
                cmd.Parameters.AddWithValue("@p79", l.Exinfo5)
                cmd.Parameters.AddWithValue("@p80", l.Exinfo6)
                cmd.Parameters.AddWithValue("@p81", l.Exinfo7)
                cmd.Parameters.AddWithValue("@p82", l.Exinfo8)
                cmd.Parameters.AddWithValue("@p83", l.Exinfo9)
                ' The exinfo10 column gets the combined Others-TCS value from OthersTcs, not the
                ' raw Exinfo10 property. That property serves only as the YES flag.
                cmd.Parameters.AddWithValue("@p84", OthersTcs(l))
                cmd.Parameters.AddWithValue("@p85", l.Ceby)
                cmd.Parameters.AddWithValue("@p86", l.Cedt)
                cmd.Parameters.AddWithValue("@p87", l.Cmby)
                cmd.Parameters.AddWithValue("@p88", l.Cmdt)
                cmd.Parameters.AddWithValue("@p89", l.Edt)
                cmd.Parameters.AddWithValue("@p90", l.Syncs)
                cmd.ExecuteNonQuery()
            Next
        Finally
            cn.Close()
        End Try
    End Sub

    Friend Function OthersTcs(ByVal l As LedgerClass) As String
        ' Both conditions must hold. With Exinfo10 "YES", id "L12" and a percent of 1.5, the
        ' result is "L12;1.50". "Yes" in another case, or "YES" with an empty id, gives "NO" and
        ' drops the percent.
        If l.Exinfo10 = "YES" AndAlso l.OthersTcsLedId.Length > 0 Then Return l.OthersTcsLedId & ";" & Format(l.OthersTcsPer, "0.00")
        Return "NO"
    End Function

    ''' <summary>What a report export running in the background is given: the rows, title, file and message.</summary>
    Public Class ReportExportArugumentType
        ''' <summary>
        ''' _dt starts as an empty table, not Nothing, so the export worker's column checks work
        ''' even when a caller sets nothing. With _text1 left empty, no "Order By" line is written.
        ''' Only an _open of exactly "yes" opens the saved file.
        ''' </summary>
        Public _dt As DataTable = New DataTable
        Public _title As String = String.Empty
        Public _filename As String = String.Empty
        Public _msg As String = String.Empty
        Public _open As String = String.Empty
        Public _text1 As String = String.Empty
    End Class

End Module
