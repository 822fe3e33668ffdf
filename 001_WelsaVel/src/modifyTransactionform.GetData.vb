' Builds one SELECT over mdis, left-joined twice to ledgername (L on codep, r on mr), and emits
' either SQL Server or Access/Jet syntax depending on whether DataFrom is "server". Filter clauses
' come from the form's filter boxes and from fields such as meWrongDate, myOrderNumberTrack,
' MySeries and the selected code lists. Values bound through "?" placeholders are added in the
' same order the placeholders appear in the SQL text. The result fills the shared myDt, whose rows
' are then decorated in memory: order-tracking challan copy, WIS upload flags and store names. The
' returned DataView is sorted by the shared orderBy string, which each branch builds to mirror the
' SQL ORDER BY.
Imports System.Web
Imports System.Web.Script.Serialization
Imports MaterialSkin
Imports Newtonsoft.Json
Imports WelsaVel.appLoginSer
Imports WelsaVel.ERP
Imports WelsaVel.Transaction
Imports WelsaVel.UploadTransWISModule
Imports CaldaTro

Partial Friend Class modifyTransactionform
    Inherits System.Windows.Forms.Form

    Private Function GetData() As DataView

        Dim resultView As DataView

        Dim mystr, mystr2 As String

        Dim constr As New System.Text.StringBuilder

        Dim sqlParams As New List(Of Object)

        Dim connection As OleDb.OleDbConnection

        Dim command As OleDb.OleDbCommand

        Dim dr As OleDb.OleDbDataAdapter

        ' Every dialect choice below keys off this flag: concatenation operator, null handling,
        ' CASE versus IIF and type conversion.
        Dim DataFromServer As Boolean = (DataFrom = "server")

        Dim plus As String = If(DataFromServer, "+", "&")

        Dim vbnull = "''"

        ' Wraps a column so a NULL cannot blank the whole concatenation. For example,
        ' ("l.city","''") becomes "ISNULL(l.city,'')" on the server and
        ' "IIf(IsNull(l.city),'',cstr(l.city))" otherwise; the isNull argument is ignored in the
        ' Access form.
        Dim GetValue As Func(Of String, String, String) = Function(myFieldName As String, isNull As String) _
                                                                  If(DataFromServer, $"ISNULL({myFieldName},{isNull})", $"IIf(IsNull({myFieldName}),'',cstr({myFieldName}))")

        If myOrderNumberTrack IsNot Nothing Then
            ' These expressions are joined into one searchtext column, so a single text match can
            ' hit voucher, challan, party, city, mobile, agent, amount, status, transport or order
            ' number.
            Dim searchFields = New List(Of String) From {
                        GetValue.Invoke("mdis.vcn", vbnull),
        GetValue.Invoke("mdis.challan", vbnull),
        GetValue.Invoke("mdis.chlno", vbnull),
                        "l.lname", GetValue.Invoke("l.city", vbnull), GetValue.Invoke("l.mobile", vbnull), GetValue.Invoke("l.confir", vbnull),
                        GetValue.Invoke("r.lname", vbnull),
                        GetValue.Invoke("mdis.gene1", vbnull),
                        GetValue.Invoke("mdis.gene2", vbnull),
                        If(DataFromServer, "CONVERT(varchar(12),mdis.cash+mdis.final)",
                           "(mdis.cash+mdis.final)"), "mdis.status",
                        GetValue.Invoke("mdis.transport", vbnull),
                        GetValue.Invoke("mdis.orn", vbnull)
                          }

            mystr = String.Join(plus, searchFields)
            ' Shows the party name with gene1/gene2 in brackets. With lname "ABC", gene1 "X" and
            ' gene2 NULL, the server gives "ABC [X ]". A NULL gene1 makes the bracket part NULL,
            ' so ISNULL reduces it to ''. The literal "[ ]" left when both are blank is then
            ' removed.
            mystr2 = If(DataFromServer, "REPLACE((l.lname + ISNULL(' ['+mdis.gene1+' '+ISNULL(mdis.gene2,'')+']','')),'[ ]','')",
                        "(l.lname & IIF(mdis.gene1='','',' [' & mdis.gene1 & ' ' & mdis.gene2 & ']'))")

        Else
            Dim searchFields = New List(Of String) From {
                        GetValue.Invoke("mdis.vcn", vbnull), GetValue.Invoke("mdis.challan", vbnull),
        GetValue.Invoke("mdis.chlno", vbnull),
                        "l.lname", GetValue.Invoke("l.city", vbnull), GetValue.Invoke("l.mobile", vbnull), GetValue.Invoke("l.confir", vbnull),
                                    GetValue.Invoke("r.lname", vbnull), GetValue.Invoke("mdis.gene1", vbnull),
                        GetValue.Invoke("mdis.gene2", vbnull),
                        If(DataFromServer, "CONVERT(varchar(12),mdis.cash+mdis.final)",
                           "(mdis.cash+mdis.final)"), "mdis.status",
                        GetValue.Invoke("mdis.transport", vbnull),
                        GetValue.Invoke("mdis.orn", vbnull)
                          }

            mystr = String.Join(plus, searchFields)
            ' Outside order tracking the display name is a plain concatenation with no brackets.
            mystr2 = If(DataFromServer, "(l.lname + ISNULL(mdis.gene1,'') + ISNULL(mdis.gene2,''))", "(l.lname & mdis.gene1 & mdis.gene2)")
        End If

        constr.Append("SELECT ")
        constr.Append(mystr + " AS searchtext, ")
        constr.Append("r.lname AS mrname, ")
        constr.Append(mystr2 + " AS lname, ")
        constr.Append("mdis.*, ")

        If DataFromServer Then
            ' Cancelled rows (canc='Y') report status2 'CANCEL' and an NAmount of 0, so totals
            ' over NAmount skip them.
            constr.Append("CASE WHEN mdis.canc<>'Y' THEN mdis.status ELSE 'CANCEL' END AS status2, ")
            If myOrderNumberTrack IsNot Nothing Then
                ' Only in order-tracking mode does NAmount also add the card and cheque amounts to
                ' final and cash.
                constr.Append("CASE WHEN mdis.canc<>'Y' THEN mdis.final+mdis.cash+mdis.amtCard1+mdis.amtCard2+mdis.amtCheque ELSE 0 END AS NAmount, ")
            Else
                constr.Append("CASE WHEN mdis.canc<>'Y' THEN mdis.final+mdis.cash ELSE 0 END AS NAmount, ")
            End If

        Else
            constr.Append("IIF(mdis.canc<>'Y',mdis.status,'CANCEL') AS status2, ")
            If myOrderNumberTrack IsNot Nothing Then
                constr.Append("IIF(mdis.canc<>'Y',mdis.final+mdis.cash+mdis.amtCard1+mdis.amtCard2+mdis.amtCheque,0) AS NAmount, ")
            Else
                constr.Append("IIF(mdis.canc<>'Y',mdis.final+mdis.cash,0) AS NAmount, ")
            End If


        End If

        constr.Append("L.Lname as LLName, L.city AS Lcity, l.paradd2, L.[add] as Add1, L.add1 as Add2, L.add2 as Add3, ")
        constr.Append("L.phone as phone1, L.phone1 as phone2, L.office as phone3, L.mobile as phone4, L.confir as cont, ")
        constr.Append("L.desi, l.sthed, L.stno as tin, l.gsthead, l.gstno, l.gsttype, l.paradd, l.csthed, l.cstno, ")
        constr.Append("l.dlhed, l.dlno, l.email, l.web ")

        ' LEFT JOINs keep mdis rows that have no matching ledger entry. Jet requires the
        ' parentheses around the first join when two joins are chained.
        constr.Append(
            "FROM (mdis LEFT JOIN ledgername AS L ON l.id=mdis.codep) LEFT JOIN ledgername AS r ON r.id=mdis.mr ")
        constr.Append("WHERE ")

        ' Wrong-date mode selects rows whose date or chdate falls outside the range, so this
        ' clause uses four date placeholders.
        If meWrongDate Then
            constr.Append(
                "((mdis.date < ? OR mdis.date > ?) OR (mdis.chdate < ? OR mdis.chdate > ?)) ")

        Else

            If myOrderNumberTrack IsNot Nothing Then
                ' Order tracking accepts a row if either its date or its chdate is in range (four
                ' placeholders); otherwise only the column named by datename is tested (two
                ' placeholders).
                constr.Append("((mdis.date >= ? AND mdis.date <= ?) OR (mdis.chdate >= ? AND mdis.chdate <= ?)) ")
            Else
                constr.Append("mdis." + datename + " >= ? AND mdis." + datename + " <= ? ")
            End If


        End If
        If myOrderNumberTrack Is Nothing Then
            ' Outside order tracking, rows whose vcnname column is empty are excluded.
            constr.Append(" AND mdis." + vcnname + " <> '' ")
        End If

        If meBillsNotHaveItems Then
            ' Keeps only vouchers with no rows in dis.
            constr.Append(" AND voucher NOT IN (SELECT voucher FROM dis) ")
        End If

        If MySeries.Series <> "" Then
            ' MySeries.Series is a comma list of prefixes. For "A,B" and vcnname "vcn" this
            ' appends " AND (mdis.vcn LIKE 'A%' OR mdis.vcn LIKE 'B%') ". Single quotes are
            ' stripped before each prefix is embedded.
            Dim myser() = Split(MySeries.Series, ",")
            Dim myniseries As String

            constr.Append(" AND (")

            For i As Integer = 0 To myser.Length - 1
                myniseries = myser(i).Replace("'", "")
                If i > 0 Then
                    constr.Append(" OR ")
                End If
                constr.Append("mdis." + vcnname + " LIKE '" + myniseries + "%'")
            Next

            constr.Append(") ")
        End If

        ' Restricts to account='N' only when all four conditions hold; "And" here evaluates every
        ' operand.
        If LoadChallanPA <> "all" And meChallan = True And meWrongDate = False AndAlso
                        myOrderNumberTrack Is Nothing Then
            constr.Append(" AND mdis.account='N' ")
        End If

        ' filtNoFromTo is inserted verbatim as an IN list, against challan in challan mode or vcn
        ' otherwise.
        If filtNoFromTo.ToString.Length > 0 Then
            If meChallan = True Then
                constr.Append(" AND Mdis.challan IN (" + filtNoFromTo + ")")
            Else
                constr.Append(" AND Mdis.vcn IN (" + filtNoFromTo + ")")
            End If
        End If

        ' Any text other than these three cases adds no status filter.
        Select Case txtFiltCashCredit.Text
            Case "Cash"
                constr.Append(" AND mdis.status='CASH' ")

            Case "Credit"
                constr.Append(" AND mdis.status='CREDIT' ")

            Case "Split"
                constr.Append(" AND mdis.status='SPLIT' ")

        End Select

        ' The party, city, area and route filters all restrict mdis.codep, so when several are
        ' "Selected" a row must appear in every list. A "Selected" filter with an empty list adds
        ' nothing.
        If txtFiltParty.Text = "Selected" Then
            If myPartyCodeList.Length > 0 Then
                constr.Append(" AND mdis.codep IN (" + myPartyCodeList + ") ")
            End If

        End If

        If txtFiltCity.Text = "Selected" Then
            If myCityCodeList.Length > 0 Then
                constr.Append(" AND mdis.codep IN (" + myCityCodeList + ") ")
            End If

        End If

        If txtFiltArea.Text = "Selected" Then
            If myAreaCodeList.Length > 0 Then
                constr.Append(" AND mdis.codep IN (" + myAreaCodeList + ") ")
            End If

        End If

        If txtFiltRout.Text = "Selected" Then
            If myRoutCodeList.Length > 0 Then
                constr.Append(" AND mdis.codep IN (" + myRoutCodeList + ") ")
            End If

        End If

        If txtFiltMr.Text = "Selected" Then
            If myMrCodeList.Length > 0 Then
                constr.Append(" AND mdis.mr IN (" + myMrCodeList + ") ")
            End If
        End If

        ' Registered versus unregistered is decided by whether the party's gstno is empty; rows
        ' with a zero amountT are left out of both "Not Created" choices.
        Select Case TxtEInvoiceFilter.Text
            Case "Not Created Registered"
                constr.Append(" AND mdis.einvoiceno='' AND mdis.amountT<>0 AND l.gstno<>'' ")

            Case "Not Created Un-Registered"
                constr.Append(" AND mdis.einvoiceno='' AND mdis.amountT<>0 AND l.gstno='' ")

            Case "Created"
                constr.Append(" AND mdis.einvoiceno<>'' ")

        End Select

        Select Case TxtEWayBillFilter.Text
            Case "Not Created"
                constr.Append(" AND mdis.ewaybill='' ")

            Case "Created"
                constr.Append(" AND mdis.ewaybill<>'' ")

        End Select

        ' A ShowTransaction value of "O" limits rows to the current user and overrides the
        ' entry-by filter. The name is passed through EncryptData, so it matches ceby values
        ' stored in that form.
        If UserPower.ShowTransaction = "O" Then
            constr.Append(" AND mdis.ceby=? ")
            sqlParams.Add(EncryptDecrypt.EncryptData(currentuserNAME))

        Else
            If TxtFiltEntryBy.Text <> "All" Then
                constr.Append(" AND mdis.ceby=? ")
                sqlParams.Add(EncryptDecrypt.EncryptData(TxtFiltEntryBy.Text))

            End If
        End If


        If modMDIStype(mTFind) <> "ALL" Then
            constr.Append(" AND mdis.type='" + modMDIStype(mTFind) + "' ")
        End If


        ' The order number is added twice because OleDb binds "?" by position, one value per
        ' placeholder.
        If myOrderNumberTrack IsNot Nothing Then
            constr.Append(" AND (mdis.challan=? OR mdis.orn=?) ")
            sqlParams.Add(myOrderNumberTrack)
            sqlParams.Add(myOrderNumberTrack)
        End If

        ' Sorts by date then the search column when the type is "P" or the search column differs
        ' from datename; otherwise it sorts by the search column (ledger name via l.) then date.
        ' orderBy mirrors each choice for the DataView built at the end.
        If modMDIStype(mTFind) = "P" Or datename <> mySearchVariable Then
            constr.Append(" ORDER BY YEAR(mdis." + datename + "), MONTH(mdis." + datename + "), DAY(mdis." + datename +
                          "), mdis." + mySearchVariable + " ")
            orderBy = datename + "," + mySearchVariable
        Else

            If mySearchVariable = "lname" Then
                constr.Append(" ORDER BY l." + mySearchVariable + ", mdis." + vcnname + " ")
                constr.Append(", YEAR(mdis." + datename + "), MONTH(mdis." + datename + "), DAY(mdis." + datename +
                              ") ")
                orderBy = mySearchVariable + ",mdis." + vcnname + "," + datename + "," + mySearchVariable
            Else
                constr.Append(" ORDER BY mdis." + mySearchVariable + " ")
                constr.Append(", YEAR(mdis." + datename + "), MONTH(mdis." + datename + "), DAY(mdis." + datename +
                              ") ")
                orderBy = mySearchVariable + "," + datename + "," + mySearchVariable
            End If

        End If

        connection = New OleDb.OleDbConnection(connectionString)

        command = New OleDb.OleDbCommand(constr.ToString, connection)

        ' Parameter names are ignored by OleDb. These must come first because the date
        ' placeholders precede every other "?" in the WHERE text, followed by the second date pair
        ' and then sqlParams in the order they were appended.
        command.Parameters.AddWithValue("@dfrom", modDateFrom)
        command.Parameters.AddWithValue("@dto", modDateTo)
        If meWrongDate = True OrElse myOrderNumberTrack IsNot Nothing Then
            command.Parameters.AddWithValue("@dfrom2", modDateFrom)
            command.Parameters.AddWithValue("@dto2", modDateTo)
        End If
        For paramIndex As Integer = 0 To sqlParams.Count - 1
            command.Parameters.AddWithValue("@p" & paramIndex, sqlParams(paramIndex))
        Next

        connection.Open()

        dr = New OleDb.OleDbDataAdapter(command)

        myDt = New DataTable

        ' The connection is closed even if Fill throws; the exception still reaches the caller.
        Try
            dr.Fill(myDt)
        Finally
            connection.Close()
        End Try

        If myDt.Rows.Count > 0 Then
            ' In order tracking, a row that already has a non-empty vcn has its challan and chdate
            ' replaced by vcn and date, so it appears under its bill number. Only the in-memory
            ' table changes.
            If myOrderNumberTrack IsNot Nothing Then
                For Each row As DataRow In myDt.Rows
                    If Not IsDBNull(row("vcn")) Then
                        If row("vcn").ToString.Length > 0 Then
                            row("chdate") = row("date")
                            row("challan") = row("vcn")
                        End If
                    End If
                Next
            End If


            ' The request asks the web service for uploaded transactions in the text-box date
            ' range, with dates formatted as dd-MMM-yyyy, plus licence and company values in E and
            ' F.
            If Setting.WISUploadImport = "Y" AndAlso modMDIStype(mTFind) = "L" Then
                Dim myRequest = New With {
                    .eKyc = New With {
                        .dateFrom = Format(Convert.ToDateTime(txtDateFrom.Text), "dd-MMM-yyyy"),
                        .dateTo = Format(Convert.ToDateTime(txtDateTo.Text), "dd-MMM-yyyy"),
                        .E = CuInfo.licNo,
                        .F = compid,
                        .pending = "all",
                        .dType = IIf(DataFromCloud, "ONLINE", "OFFLINE")}}
                Dim js As New JavaScriptSerializer()
                Dim webService As New appLoginSer.appLoginSer1()
                Dim myReq = js.Serialize(myRequest)
                Try
                    ' The column and the sort prefix are set before the web call. They stay even
                    ' when the call fails; if the status is false or the list is empty, every flag
                    ' remains DBNull.
                    myDt.Columns.Add("notUploaded", GetType(Boolean))
                    orderBy = "notUploaded," & orderBy
                    Dim res = JsonConvert.DeserializeObject(Of ResponceClass)(webService.GetMyTrans_WelsaVel(myReq))
                    Dim myList As New List(Of TransactionUploadMyTranClass)
                    If res.Status Then
                        myList = JsonConvert.DeserializeObject(Of List(Of TransactionUploadMyTranClass))(res.Data.ToString)
                        If myList.Count > 0 Then

                            For Each item As DataRow In myDt.Rows
                                item("notUploaded") = False
                                ' A row counts as uploaded if any returned Invoice_No equals its
                                ' vcn. Otherwise its display name gets a new line with " (NOT
                                ' UPLOADED)" and the flag becomes True.
                                If myList.FirstOrDefault(Function(x) (x.Invoice_No = item("vcn"))) Is Nothing Then
                                    item("lname") += vbCrLf + " (NOT UPLOADED)"
                                    item("notUploaded") = True
                                End If
                            Next
                        End If

                    End If
                Catch ex As Exception

                End Try

            End If

            ' Rows with codep '165' get their source and destination store names appended to
            ' lname; a NULL store column yields an empty name.
            If modMDIStype(mTFind) = "L" And Setting.Store <> "01" And Setting.StoreAsk = "I" Then
                Dim myfil = "codep='165'"

                For Each r As DataRow In myDt.Select(myfil, "")
                    Dim frStore = If(IsDBNull(r("godwon")), "", GetStoreName(r("godwon")))
                    Dim toStore = If(IsDBNull(r("godwonto")), "", GetStoreName(r("godwonto")))
                    r("lname") = r("lname") & " from:" & frStore & " to:" & toStore
                Next
            End If
        End If
        ' No row filter is applied; the sort comes entirely from orderBy as built above.
        resultView = New DataView(myDt, "", orderBy, DataViewRowState.CurrentRows)

        ' The entry-by list is reset to "All" after every load.
        EntryByList = "All"

        Return resultView

    End Function

End Class
