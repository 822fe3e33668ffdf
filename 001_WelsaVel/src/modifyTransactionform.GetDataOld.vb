' Loads the transaction list for this form by building one SELECT over mdis, joined to ledgername
' once for the party (L) and once for mr (r). It then runs the query through OleDb and returns the
' rows as a sorted DataView. The SQL is written in one of two dialects, chosen by DataFrom.
' Filters are appended from the form's filter boxes and code lists, and the ORDER BY is chosen
' from mySearchVariable. The method reads vcnname, datename and mySearchVariable, which
' modifyTransactionform_Load sets, so it must run after Load. It assigns myDt, orderBy and
' EntryByList as shared state.
#Region "Imports"

Imports System.Data
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports MaterialSkin.Controls
Imports CaldaTro
Imports CyvaVio

Imports System.Drawing.Text
Imports MaterialSkin
Imports Google.Apis.Gmail.v1.Data
Imports System.Drawing
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports CyvaVio.Models
Imports WavesControlsLib.WavesTextBox

#End Region

Partial Class modifyTransactionform
    Inherits System.Windows.Forms.Form



#Region "All Variable"


#End Region



    Private Function GetDataold() As DataView
        ' Name of the substring function used by the series filter below: "substring" for the
        ' server dialect and "mid" for the other one.
        Dim subx As String = "mid"
        If DataFrom = "server" Then subx = "substring"

        Dim qry As String
        If DataFrom = "server" Then
            If myOrderNumberTrack IsNot Nothing Then


                ' Server dialect: isnull wraps the nullable columns because + with a NULL operand
                ' gives NULL. The lname column appends " [gene1 gene2]", and REPLACE strips an
                ' empty "[ ]". For example, party "ABC" with empty gene1 and gene2 gives "ABC ".
                ' Cancelled rows show status2 "CANCEL" and NAmount 0. When tracking an order, the
                ' date window checks both date and chdate, which takes four placeholders.
                qry = "select (isnull(mdis.vcn,'') + isnull(mdis.challan,'') + isnull(mdis.chlno,'') + l.lname + isnull(l.city,'') + isnull(l.mobile,'') + isnull(l.confir,'') + isnull(r.lname,'') + isnull(mdis.gene1,'') + isnull(mdis.gene2,'') + convert(varchar(12),mdis.cash+mdis.final) +  mdis.status + isnull(mdis.transport,'') + isnull(mdis.orn,'')) as searchtext, r.lname as mrname,REPLACE((l.lname + isnull(' ['+mdis.gene1+' '+isnull(mdis.gene2,'')+']','')),'[ ]','') as lname, mdis.*,case when mdis.canc<>'Y' then mdis.status else 'CANCEL' end as status2, case when mdis.canc<>'Y' then mdis.final+mdis.cash+mdis.amtCard1+mdis.amtCard2+mdis.amtCheque else 0 end as NAmount,L.Lname as LLName,L.city AS Lcity,l.paradd2,L.[add] as Add1,L.add1 as Add2,L.add2 as Add3,L.phone as phone1,L.phone1 as phone2,L.office  as phone3,L.mobile  as phone4,L.confir as cont,L.desi,l.sthed,L.stno as tin,l.gsthead,l.gstno,l.gsttype,l.paradd,l.csthed,l.cstno,l.dlhed,l.dlno,l.email,l.web from (mdis as mdis left join ledgername as L on l.id=mdis.codep) left join ledgername as r on r.id=mdis.mr where " & _
                       IIf(meWrongDate = True, " ((mdis.date<? OR mdis.date>?) or (mdis.chdate<? OR mdis.chdate>?)) ", " ((mdis.date>=? AND mdis.date<=?) or (mdis.chdate>=? AND mdis.chdate<=?)) ") & "  "
            Else
                ' Without order tracking, the normal window tests only the datename column, with
                ' two placeholders, and rows must have a non-empty number in vcnname.
                qry = "select (isnull(mdis.vcn,'') + isnull(mdis.challan,'') + isnull(mdis.chlno,'') + l.lname + isnull(l.city,'') + isnull(l.mobile,'') + isnull(l.confir,'') + isnull(r.lname,'') + isnull(mdis.gene1,'') + isnull(mdis.gene2,'') + convert(varchar(12),mdis.cash+mdis.final) +  mdis.status + isnull(mdis.transport,'') + isnull(mdis.orn,'')) as searchtext, r.lname as mrname,REPLACE((l.lname + isnull(' ['+mdis.gene1+' '+isnull(mdis.gene2,'')+']','')),'[ ]','') as lname, mdis.*,case when mdis.canc<>'Y' then mdis.status else 'CANCEL' end as status2, case when mdis.canc<>'Y' then mdis.final+mdis.cash+mdis.amtCard1+mdis.amtCard2+mdis.amtCheque else 0 end as NAmount,L.Lname as LLName,L.city AS Lcity,l.paradd2,L.[add] as Add1,L.add1 as Add2,L.add2 as Add3,L.phone as phone1,L.phone1 as phone2,L.office  as phone3,L.mobile  as phone4,L.confir as cont,L.desi,l.sthed,L.stno as tin,l.gsthead,l.gstno,l.gsttype,l.paradd,l.csthed,l.cstno,l.dlhed,l.dlno,l.email,l.web from (mdis as mdis left join ledgername as L on l.id=mdis.codep) left join ledgername as r on r.id=mdis.mr where " & _
                    IIf(meWrongDate = True, " ((mdis.date<? OR mdis.date>?) or (mdis.chdate<? OR mdis.chdate>?)) ", " mdis." & datename & ">=? AND mdis." & datename & "<=? ") & " and mdis." & vcnname & "<>''  "
            End If

        Else
            If myOrderNumberTrack IsNot Nothing Then
                ' Non-server dialect: & treats Null as an empty string, and iif replaces CASE, so
                ' no isnull wrapping is needed.
                qry = "select (mdis.vcn & mdis.challan & mdis.chlno & l.lname & l.city & l.mobile & l.confir & r.lname & mdis.gene1 & mdis.gene2 & (mdis.cash+mdis.final) & mdis.status & mdis.transport & mdis.orn) as searchtext, r.lname as mrname,(l.lname & iif(mdis.gene1='','',' [' & mdis.gene1 & ' ' & mdis.gene2 & ']')) as lname, mdis.*,iif(mdis.canc<>'Y',mdis.status,'CANCEL')as status2,iif(mdis.canc<>'Y',mdis.final+mdis.cash+mdis.amtCard1+mdis.amtCard2+mdis.amtCheque,0) as NAmount,L.Lname as LLName,L.city AS Lcity,l.paradd2,L.[add] as Add1,L.add1 as Add2,L.add2 as Add3,L.phone as phone1,L.phone1 as phone2,L.office  as phone3,L.mobile  as phone4,L.confir as cont,L.desi,l.sthed,L.stno as tin,l.gsthead,l.gstno,l.gsttype,l.paradd,l.csthed,l.cstno,l.dlhed,l.dlno,l.email,l.web from (mdis as mdis left join ledgername as L on l.id=mdis.codep) left join ledgername as r on r.id=mdis.mr where " & _
                      IIf(meWrongDate = True, " ((mdis.date<? OR mdis.date>?) or (mdis.chdate<? OR mdis.chdate>?)) ", " ((mdis.date>=? AND mdis.date<=?) or (mdis.chdate>=? AND mdis.chdate<=?)) ") & " "

            Else
                qry = "select (mdis.vcn & mdis.challan & mdis.chlno & l.lname & l.city & l.mobile & l.confir & r.lname & mdis.gene1 & mdis.gene2 & (mdis.cash+mdis.final) & mdis.status & mdis.transport & mdis.orn) as searchtext, r.lname as mrname,(l.lname & iif(mdis.gene1='','',' [' & mdis.gene1 & ' ' & mdis.gene2 & ']')) as lname, mdis.*,iif(mdis.canc<>'Y',mdis.status,'CANCEL')as status2,iif(mdis.canc<>'Y',mdis.final+mdis.cash+mdis.amtCard1+mdis.amtCard2+mdis.amtCheque,0) as NAmount,L.Lname as LLName,L.city AS Lcity,l.paradd2,L.[add] as Add1,L.add1 as Add2,L.add2 as Add3,L.phone as phone1,L.phone1 as phone2,L.office  as phone3,L.mobile  as phone4,L.confir as cont,L.desi,l.sthed,L.stno as tin,l.gsthead,l.gstno,l.gsttype,l.paradd,l.csthed,l.cstno,l.dlhed,l.dlno,l.email,l.web from (mdis as mdis left join ledgername as L on l.id=mdis.codep) left join ledgername as r on r.id=mdis.mr where " & _
                      IIf(meWrongDate = True, " ((mdis.date<? OR mdis.date>?) or (mdis.chdate<? OR mdis.chdate>?)) ", " mdis." & datename & ">=? AND mdis." & datename & "<=? ") & " and mdis." & vcnname & "<>''  "
            End If
        End If

        ' Keeps only vouchers that have no item rows in dis.
        If meBillsNotHaveItems Then qry = qry & " and voucher not in(select voucher from dis) "


        ' MySeries.Series is a comma list of number prefixes. Each one becomes a test on the first
        ' characters of vcnname, and the tests are joined by "or".
        If MySeries.Series <> "" Then
            Dim SeriesList() As String = Split(MySeries.Series, ",")
            qry = qry & " and ("
            For ISeries = 0 To SeriesList.Length - 1
                ' Entries that already carry quotes have their quotes left out of the prefix
                ' length. For example, "'BX'" gives length 2, so the test is
                ' subx(mdis.vcn,1,2)='BX'. A bare entry "A" gives subx(mdis.vcn,1,1)='A'.
                If InStr(SeriesList(ISeries), "'") > 0 Then
                    qry = qry & " " & subx & "(mdis." & vcnname & ",1," & Len(SeriesList(ISeries)) - 2 & ")=" & SeriesList(ISeries) & " or"
                Else
                    qry = qry & " " & subx & "(mdis." & vcnname & ",1," & Len(SeriesList(ISeries)) & ")='" & SeriesList(ISeries) & "' or"
                End If
            Next
            ' Drops the trailing "or" (two characters) and closes the group.
            qry = Mid(qry, 1, Len(qry) - 2) & ")"
        End If

        ' Limits the list to challans with account='N', except when LoadChallanPA is "all", when
        ' wrong dates are listed, or when an order is tracked.
        If Not LoadChallanPA = "all" And meChallan And Not meWrongDate And myOrderNumberTrack Is Nothing Then
            qry = qry & " and mdis.account='N' "
        End If

        ' filtNoFromTo is placed as-is inside IN (...). It applies to challan numbers or voucher
        ' numbers depending on meChallan.
        If filtNoFromTo.ToString.Length > 0 Then
            If meChallan Then
                qry = qry & " AND Mdis.challan in (" & filtNoFromTo & ")"
            Else
                qry = qry & " AND Mdis.vcn in (" & filtNoFromTo & ")"
            End If

        End If

        If txtFiltCashCredit.Text = "Cash" Then
            qry = qry & " and mdis.status='CASH' "
        ElseIf txtFiltCashCredit.Text = "Credit" Then
            qry = qry & " and mdis.status='CREDIT' "
        ElseIf txtFiltCashCredit.Text = "Split" Then
            qry = qry & " and mdis.status='SPLIT' "
        End If

        ' The party, city, area and route lists all filter mdis.codep, so each holds party codes.
        ' When several are selected, the conditions are ANDed and only their common codes pass.
        If txtFiltParty.Text = "Selected" And myPartyCodeList.Length > 0 Then
            qry = qry & " and mdis.codep in (" & myPartyCodeList & ") "
        End If
        If txtFiltCity.Text = "Selected" And myCityCodeList.Length > 0 Then
            qry = qry & " and mdis.codep in (" & myCityCodeList & ") "
        End If
        If txtFiltArea.Text = "Selected" And myAreaCodeList.Length > 0 Then
            qry = qry & " and mdis.codep in (" & myAreaCodeList & ") "
        End If
        If txtFiltRout.Text = "Selected" And myRoutCodeList.Length > 0 Then
            qry = qry & " and mdis.codep in (" & myRoutCodeList & ") "
        End If
        If txtFiltMr.Text = "Selected" And myMrCodeList.Length > 0 Then
            qry = qry & " and mdis.mr in (" & myMrCodeList & ") "
        End If

        ' "Registered" means the party has a GST number. Zero-amount bills are never counted as
        ' missing an e-invoice.
        If TxtEInvoiceFilter.Text = "Not Created Registered" Then
            qry = qry & " and mdis.einvoiceno='' AND mdis.amountT<>0 and l.gstno<>'' "
        ElseIf TxtEInvoiceFilter.Text = "Not Created Un-Registered" Then
            qry = qry & " and mdis.einvoiceno='' AND mdis.amountT<>0 and l.gstno='' "

        ElseIf TxtEInvoiceFilter.Text = "Created" Then
            qry = qry & " and mdis.einvoiceno<>'' "
        End If


        If TxtEWayBillFilter.Text = "Not Created" Then
            qry = qry & " and mdis.ewaybill='' "
        ElseIf TxtEWayBillFilter.Text = "Created" Then
            qry = qry & " and mdis.ewaybill<>'' "
        End If


        ' ceby stores the encrypted user name, so the comparison value is encrypted the same way.
        ' Power "O" forces the current user and ignores TxtFiltEntryBy.
        If UserPower.ShowTransaction = "O" Then
            qry = qry & " and mdis.ceby='" & EncryptDecrypt.EncryptData(currentuserNAME) & "' "
        ElseIf Not TxtFiltEntryBy.Text = "All" Then
            qry = qry & " and mdis.ceby='" & EncryptDecrypt.EncryptData(TxtFiltEntryBy.Text) & "' "
        End If

        If modMDIStype(mTFind) <> "ALL" Then qry = qry & " and mdis.type='" & modMDIStype(mTFind) & "' "

        ' Matches the tracked number against either challan or orn. Single quotes are doubled to
        ' keep the literal intact.
        If myOrderNumberTrack IsNot Nothing Then
            qry = qry & " and (mdis.challan='" & Replace(myOrderNumberTrack, "'", "''") & "' or mdis.orn='" & Replace(myOrderNumberTrack, "'", "''") & "') "
        End If

        ' Sorting by year, month and day orders by calendar date. orderBy is kept separately as
        ' the DataView sort used at the end. For type "P", or when the search column is not the
        ' date column, the sort is by date then the search column. For example, datename "date"
        ' and mySearchVariable "vcn" give "date,vcn".
        If modMDIStype(mTFind) = "P" Or datename <> mySearchVariable Then
            qry = qry & " order by year(mdis." & datename & "),month(mdis." & datename & "),day(mdis." & datename & "),mdis." & mySearchVariable & " "
            orderBy = datename & "," & mySearchVariable
        Else
            ' For lname, the ORDER BY names the party table column l.lname, because lname is not
            ' an mdis column.
            If mySearchVariable = "lname" Then
                qry = qry & " order by l." & mySearchVariable & ",mdis." & vcnname & " "
                qry = qry & " ,year(mdis." & datename & "),month(mdis." & datename & "),day(mdis." & datename & ") "
                orderBy = mySearchVariable & ",mdis." & vcnname & "," & datename & "," & mySearchVariable
            Else
                qry = qry & " order by mdis." & mySearchVariable & " "
                qry = qry & " ,year(mdis." & datename & "),month(mdis." & datename & "),day(mdis." & datename & ") "
                ' For example, mySearchVariable "challan" and datename "chdate" give
                ' "challan,chdate,challan".
                orderBy = mySearchVariable & "," & datename & "," & mySearchVariable
            End If
        End If

        ' The connection is opened before the Try, and the Finally closes and disposes it whether
        ' or not Fill throws.
        Dim dbconX As New OleDbConnection
        dbconX.ConnectionString = connectionString
        dbconX.Open()
        Dim dbcomX As New OleDbCommand
        dbcomX.Connection = dbconX
        dbcomX.CommandText = qry
        ' OleDb binds ? placeholders by position, so the names given here are ignored and only the
        ' order of Add calls matters. The first pair is always added, a second pair when
        ' meWrongDate is set, and another pair when an order is tracked.
        dbcomX.Parameters.AddWithValue("@dfrom", modDateFrom)
        dbcomX.Parameters.AddWithValue("@dto", modDateTo)
        If meWrongDate Then
            dbcomX.Parameters.AddWithValue("@dfromN", modDateFrom)
            dbcomX.Parameters.AddWithValue("@dtoN", modDateTo)
        End If
        If myOrderNumberTrack IsNot Nothing Then
            dbcomX.Parameters.AddWithValue("@dfrom1", modDateFrom)
            dbcomX.Parameters.AddWithValue("@dto1", modDateTo)
        End If

        Dim ds As New OleDbDataAdapter(dbcomX)
        myDt = New DataTable
        Try
            ds.Fill(myDt)
        Finally
            dbconX.Close()
            dbconX.Dispose()
        End Try

        ' When tracking an order, rows that have a voucher number get their date and vcn copied
        ' into chdate and challan. The change affects only the in-memory table.
        If myOrderNumberTrack IsNot Nothing Then
            For Each myDr As DataRow In myDt.Rows
                If Trim(myDr("vcn") & String.Empty).Length > 0 Then
                    myDr("chdate") = myDr("date")
                    myDr("challan") = myDr("vcn")
                End If
            Next
        End If


        ' For type "L" under these store settings, rows with party code 165 get "from:<store>
        ' to:<store>" appended to lname. An empty godwon or godwonto leaves that store name empty.
        If modMDIStype(mTFind) = "L" And Not Setting.Store = "01" And Setting.StoreAsk = "I" Then
            For Each myDr As DataRow In myDt.Select("codep='165'", "")
                Dim myStore As String = String.Empty
                If Trim(myDr("godwon") & String.Empty).Length > 0 Then myStore = GetStoreName(myDr("godwon"))
                Dim myStoreTo As String = String.Empty
                If Trim(myDr("godwonto") & String.Empty).Length > 0 Then myStoreTo = GetStoreName(myDr("godwonto"))
                myDr("lname") = myDr("lname") & " from:" & myStore & " to:" & myStoreTo
            Next
        End If

        ' The view has no row filter and shows current rows sorted by orderBy, which must name
        ' columns of myDt.
        Dim view As New DataView(myDt, "", orderBy, DataViewRowState.CurrentRows)

        ' Resets the entry-by list to its "All" default each time data is reloaded.
        EntryByList = "All"
        Return view
    End Function

End Class
