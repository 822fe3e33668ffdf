' Loads the ledger, account-group and support tables into shared module-level DataTables. Each
' load opens its own OleDb connection and closes it in a Finally block once the fill ends. Loading
' the support table also applies the current user's series settings from rows whose sgcode is
' SERIES. A separate function works out a party's balance before a date from its opening amount
' and its voucher totals.
Imports System.Data.OleDb
Module LedgerModule
    Public dtLedger As DataTable
    Public dtSupportAll As DataTable
    Public dtAcGroup As DataTable
    ''' <summary>
    ''' These series fields keep their defaults until DataTable_SupportAll finds a matching SERIES
    ''' row.
    ''' </summary>
    Public MySeries As String = String.Empty
    Public MySeriesType As String = String.Empty
    Public myInvoiceFormat As String = String.Empty
    Public MySerisCalculation As String = "P"
    Public MySeriesRate As String = "Default"
    Public MySeriesDateWiseRates As String = "NO"
    Public Sub DataTable_Ledgers()
        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()

        Dim cmd As New OleDbCommand
        cmd.Connection = cn
        cmd.CommandText = "select * from ledgername"
        Dim da As New OleDbDataAdapter(cmd)
        dtLedger = New DataTable
        Try
            da.Fill(dtLedger)
        Finally
            cn.Close()
        End Try
        ' The display columns are added before copying, so dtLedgerFind gets them as well as its
        ' own separate data.
        AddLedgerDisplayColumns(dtLedger)
        dtLedgerFind = dtLedger.Copy()
    End Sub
    Public Sub DataTable_AcGroup()
        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()

        Dim cmd As New OleDbCommand
        cmd.Connection = cn
        cmd.CommandText = "select * from acGroup "
        Dim da As New OleDbDataAdapter(cmd)
        dtAcGroup = New DataTable
        Try
            da.Fill(dtAcGroup)
        Finally
            cn.Close()
        End Try
    End Sub
    Public Sub DataTable_SupportAll()
        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()

        Dim cmd As New OleDbCommand
        cmd.Connection = cn
        cmd.CommandText = "select * from SupportAll "
        Dim da As New OleDbDataAdapter(cmd)
        dtSupportAll = New DataTable
        Try
            da.Fill(dtSupportAll)
        Finally
            cn.Close()
        End Try
        ' A value of "00" or empty means no series restriction, and the series fields keep their
        ' current values.
        If pwd_UserWiseSeries <> "00" And pwd_UserWiseSeries <> "" Then
            Dim mySupCon As String = "sgcode='SERIES'"
            If pwd_UserWiseSeries <> "00" And pwd_UserWiseSeries <> "" Then
                ' A one-character code matches on the first character of parnam, so "A" matches
                ' "A1" and "AB". A longer code must equal parnam exactly.
                If pwd_UserWiseSeries.Length = 1 Then
                    mySupCon += " and substring(parnam,1,1)='" & pwd_UserWiseSeries & "' "
                Else
                    mySupCon += " and parnam='" & pwd_UserWiseSeries & "' "
                End If
            End If
            ' When several rows match, each one overwrites the fields, so the last matching row's
            ' values stand.
            For Each r As DataRow In dtSupportAll.Select(mySupCon)
                MySeries = r("parnam") & String.Empty
                MySeriesType = r("tname") & String.Empty
                myInvoiceFormat = r("form") & String.Empty
                ' Blank type and onbases values fall back to the defaults. misc1 counts only when
                ' it is exactly "YES" after trimming.
                If Trim(r("type") & String.Empty).Length > 0 Then
                    MySerisCalculation = r("type") & String.Empty
                Else
                    MySerisCalculation = "P"
                End If
                If Trim(r("onbases") & String.Empty).Length > 0 Then
                    MySeriesRate = r("onbases") & String.Empty
                Else
                    MySeriesRate = "Default"
                End If
                If Trim(r("misc1") & String.Empty) = "YES" Then
                    MySeriesDateWiseRates = "YES"
                Else
                    MySeriesDateWiseRates = "NO"
                End If
            Next
        End If
    End Sub
    Public Function GetOpening_Ledger(ByVal myPartyCode As String, ByVal myFromDate As Date) As Double
        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        GetOpening_Ledger = 0
        Dim cmd As New OleDbCommand
        cmd.Connection = cn
        ' OleDb binds ? parameters by position, so the date must be added before the party id. The
        ' left join keeps the ledger row even when no vouchers fall before the date. The sums are
        ' then null, and Val of the empty text gives 0.
        cmd.CommandText = "select l.opening,l.optype,sum(v.debit) as debit,sum(v.credit) as credit from ledgername as l left join vouchers as v on (v.pcode=l.id AND v.e_date<? ) where l.id=? group by l.opening,l.optype "
        cmd.Parameters.AddWithValue("@fd", myFromDate)
        cmd.Parameters.AddWithValue("@pc", If(myPartyCode, String.Empty))
        Dim da As New OleDbDataAdapter(cmd)
        Dim dt As New DataTable
        da.Fill(dt)
        cn.Close()
        ' If no ledger row has this id, the result stays 0.
        If dt.Rows.Count > 0 Then
            ' A Cr opening is negated, so debit balances come out positive. For example, an
            ' opening of 500 Cr with debits of 200 and credits of 50 gives -500 + 200 - 50 = -350.
            If dt.Rows(0)("optype") = "Cr" Then
                GetOpening_Ledger = Val(dt.Rows(0)("opening") * -1) + Val(dt.Rows(0)("debit") & String.Empty) - Val(dt.Rows(0)("credit") & String.Empty)
            Else
                GetOpening_Ledger = Val(dt.Rows(0)("opening")) + Val(dt.Rows(0)("debit") & String.Empty) - Val(dt.Rows(0)("credit") & String.Empty)
            End If
        End If
    End Function
End Module
