' Stand-in for TaxProEWB's EWBAPI: the e-way bill portal can't be reached from here, so this is a local portal. It keeps
' the tokens it issues and the bills it generates as files under <program folder>\EWBPortal, checks each request as the
' portal's rules do (GSTINs with their check character, document number and date, pincodes, state codes, tax heads,
' invoice total, distance, Part-B, duplicates) and answers with a bill number computed from the request and the validity
' the rules give (one day for every 200 km or part, 20 km for over-dimensional cargo; none while Part-B is missing).
Imports System.Globalization
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Threading.Tasks
Imports System.Web.Script.Serialization

Namespace Global.TaxProEWB.API

    Public Class EWBAPI
        Private Const DateFormat As String = "dd/MM/yyyy hh:mm:ss tt"
        Private Shared ReadOnly Lock As New Object

        Friend Shared ReadOnly Property PortalDir As String
            Get
                Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "EWBPortal")
            End Get
        End Property

        Private Shared Function Fail(Of T)(errors As IEnumerable(Of String)) As TxnRespWithObj(Of T)
            Return New TxnRespWithObj(Of T) With {.IsSuccess = False, .TxnOutcome = String.Join(vbCrLf, errors)}
        End Function

        ''' <summary>A GSTIN: 2-digit state, PAN, entity number, "Z", and the mod-36 check character.</summary>
        Friend Shared Function ValidGstin(g As String) As Boolean
            If g Is Nothing OrElse Not Regex.IsMatch(g, "^[0-9]{2}[A-Z]{5}[0-9]{4}[A-Z][1-9A-Z]Z[0-9A-Z]$") Then Return False
            Const A = "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ"
            Dim sum = 0
            For i = 0 To 13
                Dim p = A.IndexOf(g(i)) * If(i Mod 2 = 0, 1, 2)
                sum += p \ 36 + p Mod 36
            Next
            Return g(14) = A((36 - sum Mod 36) Mod 36)
        End Function

        ''' <summary>Logs in with the GSTIN, user and password; the token is valid for six hours.</summary>
        Public Shared Function GetAuthTokenAsync(session As EWBSession) As Task(Of TxnRespWithObj(Of EWBSession))
            Return Task.Run(
                Function()
                    Dim l = session.EwbApiLoginDetails
                    Dim errors As New List(Of String)
                    If Not ValidGstin(l.EwbGstin) Then errors.Add("238: Invalid GSTIN '" & l.EwbGstin & "'")
                    If String.IsNullOrWhiteSpace(l.EwbUserID) OrElse String.IsNullOrWhiteSpace(l.EwbPassword) Then errors.Add("108: Invalid login credentials (user name and password are needed)")
                    If errors.Count > 0 Then Return Fail(Of EWBSession)(errors)
                    Dim answer = New EWBSession(False, True)
                    With answer.EwbApiLoginDetails
                        .EwbGstin = l.EwbGstin
                        .EwbUserID = l.EwbUserID
                        .EwbAuthToken = RandomKey(18)
                        .EwbAppKey = RandomKey(32)
                        .EwbSEK = RandomKey(32)
                        .EwbTokenExp = Now.AddHours(6)
                    End With
                    SyncLock Lock
                        Directory.CreateDirectory(Path.Combine(PortalDir, "tokens"))
                        File.WriteAllText(TokenFile(answer.EwbApiLoginDetails.EwbAuthToken),
                                          l.EwbGstin & vbLf & answer.EwbApiLoginDetails.EwbTokenExp.ToString("o", CultureInfo.InvariantCulture))
                    End SyncLock
                    Return New TxnRespWithObj(Of EWBSession) With {.IsSuccess = True, .TxnOutcome = "Auth token received", .RespObj = answer}
                End Function)
        End Function

        Private Shared Function RandomKey(bytes As Integer) As String
            Dim b(bytes - 1) As Byte
            Using rng = RandomNumberGenerator.Create()
                rng.GetBytes(b)
            End Using
            Return Convert.ToBase64String(b)
        End Function

        Private Shared Function TokenFile(token As String) As String
            Dim name = BitConverter.ToString(SHA256.Create().ComputeHash(Encoding.UTF8.GetBytes(token))).Replace("-", "")
            Return Path.Combine(PortalDir, "tokens", name & ".txt")
        End Function

        ''' <summary>The session's token must be one this portal issued, unexpired, for the session's GSTIN.</summary>
        Private Shared Function CheckToken(session As EWBSession, errors As List(Of String)) As Boolean
            Dim l = session.EwbApiLoginDetails
            If l Is Nothing OrElse String.IsNullOrEmpty(l.EwbAuthToken) OrElse Not File.Exists(TokenFile(l.EwbAuthToken)) Then
                errors.Add("106: Invalid auth token")
                Return False
            End If
            Dim lines = File.ReadAllLines(TokenFile(l.EwbAuthToken))
            If Date.Parse(lines(1), CultureInfo.InvariantCulture, DateTimeStyles.RoundtripKind) <= Now Then
                errors.Add("238: Auth token expired")
                Return False
            End If
            If lines(0) <> l.EwbGstin Then
                errors.Add("238: The auth token is not for GSTIN " & l.EwbGstin)
                Return False
            End If
            Return True
        End Function

        Private Shared Function ValidState(code As Integer) As Boolean
            Return (code >= 1 AndAlso code <= 38) OrElse code = 96 OrElse code = 97 OrElse code = 99
        End Function

        ''' <summary>Checks a request as the portal does; the list of errors is empty when it may be generated.</summary>
        Friend Shared Function CheckRequest(session As EWBSession, r As ReqGenEwbPl) As List(Of String)
            Dim errors As New List(Of String)
            If r.supplyType <> "O" AndAlso r.supplyType <> "I" Then errors.Add("Invalid supply type '" & r.supplyType & "' (O or I)")
            Dim subSupplyCode As Integer
            If Not Integer.TryParse(r.subSupplyType, subSupplyCode) OrElse subSupplyCode < 1 OrElse subSupplyCode > 12 Then errors.Add("Invalid sub-supply type '" & r.subSupplyType & "'")
            If Not {"INV", "BIL", "BOE", "CHL", "CNT", "OTH"}.Contains(r.docType) Then errors.Add("Invalid document type '" & r.docType & "'")
            If r.docNo Is Nothing OrElse Not Regex.IsMatch(r.docNo, "^[A-Za-z0-9/-]{1,16}$") Then errors.Add("Invalid document number '" & r.docNo & "' (1 to 16 letters, digits, / or -)")
            Dim docDate As Date
            If Not Date.TryParseExact(r.docDate, "dd/MM/yyyy", CultureInfo.InvariantCulture, DateTimeStyles.None, docDate) Then
                errors.Add("Invalid document date '" & r.docDate & "' (dd/MM/yyyy)")
            ElseIf docDate > Today Then
                errors.Add("The document date " & r.docDate & " is after today")
            End If
            If r.transactionType < 1 OrElse r.transactionType > 4 Then errors.Add("Invalid transaction type " & r.transactionType)
            If r.fromGstin <> session.EwbApiLoginDetails.EwbGstin Then errors.Add("The supplier GSTIN '" & r.fromGstin & "' is not the logged-in GSTIN")
            If Not ValidGstin(r.fromGstin) Then errors.Add("Invalid supplier GSTIN '" & r.fromGstin & "'")
            If r.toGstin <> "URP" AndAlso Not ValidGstin(r.toGstin) Then errors.Add("Invalid recipient GSTIN '" & r.toGstin & "' (a GSTIN or URP)")
            If r.fromPincode < 100000 OrElse r.fromPincode > 999999 Then errors.Add("Invalid dispatch pincode " & r.fromPincode)
            If r.toPincode < 100000 OrElse r.toPincode > 999999 Then errors.Add("Invalid delivery pincode " & r.toPincode)
            For Each s In {r.fromStateCode, r.actFromStateCode, r.toStateCode, r.actToStateCode}
                If Not ValidState(s) Then errors.Add("Invalid state code " & s)
            Next
            If ValidGstin(r.fromGstin) AndAlso CInt(r.fromGstin.Substring(0, 2)) <> r.fromStateCode Then errors.Add("The supplier's state code " & r.fromStateCode & " is not that of its GSTIN")
            If ValidGstin(r.toGstin) AndAlso CInt(r.toGstin.Substring(0, 2)) <> r.toStateCode AndAlso r.toStateCode <> 96 Then errors.Add("The recipient's state code " & r.toStateCode & " is not that of its GSTIN")
            If Not String.IsNullOrEmpty(r.shipToGSTIN) AndAlso r.shipToGSTIN <> "URP" AndAlso Not ValidGstin(r.shipToGSTIN) Then errors.Add("Invalid ship-to GSTIN '" & r.shipToGSTIN & "'")
            If r.fromStateCode = r.toStateCode Then
                If r.igstValue <> 0 Then errors.Add("IGST can't be charged on a supply within the state")
            ElseIf r.cgstValue <> 0 OrElse r.sgstValue <> 0 Then
                errors.Add("CGST/SGST can't be charged on a supply between states")
            End If
            If r.itemList Is Nothing OrElse r.itemList.Count = 0 Then
                errors.Add("The bill has no items")
            Else
                For Each it In r.itemList
                    If it.hsnCode < 100 OrElse it.hsnCode > 99999999 Then errors.Add("Invalid HSN code " & it.hsnCode & " for '" & it.productName & "'")
                    If it.taxableAmount < 0 OrElse it.quantity < 0 Then errors.Add("Negative quantity or value for '" & it.productName & "'")
                Next
            End If
            If r.totInvValue <= 0 Then errors.Add("The total invoice value must be more than 0")
            If r.totInvValue + 2 < r.totalValue + r.cgstValue + r.sgstValue + r.igstValue + r.cessValue Then
                errors.Add("The total invoice value " & r.totInvValue & " is less than the taxable value and taxes")
            End If
            Dim dist As Integer
            If Not Integer.TryParse(If(r.transDistance, "").Trim(), dist) OrElse dist < 1 OrElse dist > 4000 Then
                errors.Add("Invalid distance '" & r.transDistance & "' (1 to 4000 km)")
            End If
            If Not String.IsNullOrEmpty(r.transporterId) AndAlso Not ValidGstin(r.transporterId) AndAlso Not Regex.IsMatch(r.transporterId, "^[0-9]{2}[A-Z0-9]{13}$") Then
                errors.Add("Invalid transporter id '" & r.transporterId & "'")
            End If
            If Not String.IsNullOrEmpty(r.transMode) Then
                If Not {"1", "2", "3", "4"}.Contains(r.transMode) Then errors.Add("Invalid mode of transport '" & r.transMode & "' (1 road, 2 rail, 3 air, 4 ship)")
                If r.transMode = "1" AndAlso (r.vehicleNo Is Nothing OrElse Not Regex.IsMatch(r.vehicleNo.Replace(" ", ""), "^([A-Z]{2}[0-9]{1,2}[A-Z]{0,3}[0-9]{4}|TMP[A-Z0-9]{6,12}|[0-9]{2}BH[0-9]{4}[A-Z]{1,2})$")) Then
                    errors.Add("Invalid vehicle number '" & r.vehicleNo & "'")
                End If
                If r.vehicleType <> "R" AndAlso r.vehicleType <> "O" Then errors.Add("Invalid vehicle type '" & r.vehicleType & "' (R or O)")
            End If
            Return errors
        End Function

        ''' <summary>The 12-digit bill number: the dispatch state's digit then 11 digits from a hash of supplier, document type, number and date.</summary>
        Friend Shared Function BillNumber(r As ReqGenEwbPl) As Long
            ' The number is made from this hash rather than issued by the portal. A document
            ' always gets the same number whatever the case of its docNo, and GenEWBAsync finds a
            ' repeat by that number's file.
            Dim h = SHA256.Create().ComputeHash(Encoding.UTF8.GetBytes(r.fromGstin & "|" & r.docType & "|" & r.docNo.ToUpperInvariant() & "|" & r.docDate))
            Dim n = BitConverter.ToUInt64(h, 0) Mod 100000000000UL
            Return CLng((r.fromStateCode Mod 9) + 1) * 100000000000L + CLng(n)
        End Function

        ''' <summary>Days a bill is valid for: one for every 200 km or part (20 km for over-dimensional cargo).</summary>
        Friend Shared Function ValidDays(distance As Integer, vehicleType As String) As Integer
            Dim perDay = If(vehicleType = "O", 20, 200)
            Return Math.Max(1, CInt(Math.Ceiling(distance / perDay)))
        End Function

        Private Shared Function BillFile(ewbNo As Long) As String
            Return Path.Combine(PortalDir, "bills", ewbNo & ".json")
        End Function

        ''' <summary>Generates the bill: checks the request and answers with its number, date and validity (none while Part-B, the
        ''' vehicle, is missing). keepRequest also keeps the request's JSON beside the bill.</summary>
        Public Shared Function GenEWBAsync(session As EWBSession, req As ReqGenEwbPl, Optional keepRequest As Boolean = False) As Task(Of TxnRespWithObj(Of RespGenEwbPl))
            Return Task.Run(
                Function()
                    Dim errors As New List(Of String)
                    If Not CheckToken(session, errors) Then Return Fail(Of RespGenEwbPl)(errors)
                    errors.AddRange(CheckRequest(session, req))
                    If errors.Count > 0 Then Return Fail(Of RespGenEwbPl)(errors)
                    Dim ser As New JavaScriptSerializer()
                    SyncLock Lock
                        Directory.CreateDirectory(Path.Combine(PortalDir, "bills"))
                        Dim no = BillNumber(req)
                        If File.Exists(BillFile(no)) Then
                            Return Fail(Of RespGenEwbPl)({"604: An e-way bill is already generated for document " & req.docType & " " & req.docNo & " of " & req.docDate})
                        End If
                        Dim genAt = Now
                        Dim dist = CInt(req.transDistance.Trim())
                        Dim partB = Not String.IsNullOrEmpty(req.transMode) AndAlso (req.transMode <> "1" OrElse Not String.IsNullOrEmpty(req.vehicleNo))
                        Dim days = If(partB, ValidDays(dist, req.vehicleType), 0)
                        Dim upto = If(partB, genAt.Date.AddDays(days).AddSeconds(86399).ToString(DateFormat, CultureInfo.InvariantCulture), "")
                        Dim bill As New RespGetEWBDetail With {
                            .ewbNo = no, .ewayBillDate = genAt.ToString(DateFormat, CultureInfo.InvariantCulture), .genMode = "API",
                            .userGstin = session.EwbApiLoginDetails.EwbGstin, .status = "ACT", .actualDist = dist, .noValidDays = days,
                            .validUpto = upto, .request = req}
                        File.WriteAllText(BillFile(no), ser.Serialize(bill))
                        If keepRequest Then File.WriteAllText(Path.Combine(PortalDir, "bills", no & ".request.json"), ser.Serialize(req))
                        Return New TxnRespWithObj(Of RespGenEwbPl) With {
                            .IsSuccess = True, .TxnOutcome = "E-way bill " & no & " generated",
                            .RespObj = New RespGenEwbPl With {.ewayBillNo = no, .ewayBillDate = bill.ewayBillDate, .validUpto = upto,
                                                              .alert = If(partB, "", "Part-B (vehicle) is not entered: the bill is not valid for movement")}}
                    End SyncLock
                End Function)
        End Function

        ''' <summary>The bill with this number, for the logged-in GSTIN.</summary>
        Public Shared Function GetEWBDetailAsync(session As EWBSession, ewbNo As Long) As Task(Of TxnRespWithObj(Of RespGetEWBDetail))
            Return Task.Run(
                Function()
                    Dim errors As New List(Of String)
                    If Not CheckToken(session, errors) Then Return Fail(Of RespGetEWBDetail)(errors)
                    If Not File.Exists(BillFile(ewbNo)) Then Return Fail(Of RespGetEWBDetail)({"325: Could not retrieve data for e-way bill " & ewbNo})
                    Dim bill = New JavaScriptSerializer().Deserialize(Of RespGetEWBDetail)(File.ReadAllText(BillFile(ewbNo)))
                    If bill.userGstin <> session.EwbApiLoginDetails.EwbGstin AndAlso bill.request.toGstin <> session.EwbApiLoginDetails.EwbGstin Then
                        Return Fail(Of RespGetEWBDetail)({"325: E-way bill " & ewbNo & " is not of GSTIN " & session.EwbApiLoginDetails.EwbGstin})
                    End If
                    Return New TxnRespWithObj(Of RespGetEWBDetail) With {.IsSuccess = True, .TxnOutcome = "E-way bill " & ewbNo, .RespObj = bill}
                End Function)
        End Function

        ''' <summary>Writes the bill as a PDF, &lt;folder&gt;\&lt;ewbNo&gt;.pdf (folder: the program's PrintEWB folder when empty);
        ''' detailed adds the list of items.</summary>
        Public Shared Sub PrintEWB(session As EWBSession, detail As RespGetEWBDetail, Optional folder As String = "", Optional detailed As Boolean = False)
            If String.IsNullOrEmpty(folder) Then folder = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PrintEWB")
            Directory.CreateDirectory(folder)
            EwbPdf.Write(detail, Path.Combine(folder, detail.ewbNo & ".pdf"), detailed)
        End Sub
    End Class

End Namespace
