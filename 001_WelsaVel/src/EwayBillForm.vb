' Generates e-way bills for a batch of sales vouchers or challans through the TaxProEWB API, and
' shows and prints them in a grid. On load, LoadData reads the vouchers named in VoucherNumberS
' into DGV, and HeadDGV serves as its caption row. LoadSession then fills the company details and
' the EWBSession credentials from the gstLogins table and a remote service. It fetches a new token
' when none is stored or the stored one has expired. GenerateEWB walks the grid rows and builds
' one request per row from hidden cells, the shared transport details and HSN-grouped item lines.
' It then writes each returned bill number back to mdis and opens the printed PDF from the
' PrintEWB folder.
Imports System.Data.OleDb
Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Net.Http
Imports System.Text
Imports System.Web.Script.Serialization
Imports Newtonsoft.Json
Imports TaxProEWB.API

Public Class EwayBillForm
    ''' <summary>
    ''' Holds the "from" side of every request. LoadSession fills it from global company values and
    ''' the licno column of the gstLogins row, and GenerateEWB reads it for each row.
    ''' </summary>
    Private Class CompanyInfo
        Public gstin As String
        Public name As String
        Public add1 As String
        Public add2 As String
        Public city As String
        Public pincode As String
        Public state As String
        Public licno As String
    End Class
    ''' <summary>
    ''' One set of transport details shared by every row in the batch. Mode "1" is shown as Road.
    ''' dist, docno and docdate are copied into each request as they stand.
    ''' </summary>
    Public Class TransportarDetail
        Public id As String
        Public docno As String
        Public docdate As String
        Public vehno As String
        Public dist As String
        Public mode As String
    End Class

    ''' <summary>
    ''' Callers set these public fields before the form loads. LoadData reads VoucherNumberS and
    ''' meAsChallan, Load maps tptDetails.mode, and LblBack_Click compares meLoadFrom with the
    ''' modify-transaction form's name.
    ''' </summary>
    Public meLoadFrom As String
    Public meAsChallan As Boolean = False
    ''' <summary>
    ''' A list of voucher values placed inside the SQL IN (...) clause of LoadData, for example
    ''' "12,15,19" selects three vouchers.
    ''' </summary>
    Public VoucherNumberS As String = String.Empty
    Public EWBSession As EWBSession = New EWBSession(True, True)
    Public tptDetails As New TransportarDetail
    Dim eWayReturn As String
    Dim myInfo As CompanyInfo = New CompanyInfo()
    ''' <summary>
    ''' Holds the rows LoadData reads, one per voucher. GenerateEWB declares its own local myDt for
    ''' HSN master rows.
    ''' </summary>
    Dim myDt As New DataTable

    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    ''' <summary>
    ''' Fills myInfo and the login part of EWBSession from the first gstLogins row whose usertype
    ''' matches EncryptData("ewb"). It then makes sure a token is present.
    ''' </summary>
    Private Sub LoadSession()
        Try
            Dim myCon = New OleDb.OleDbConnection
            myCon.ConnectionString = connectionString
            Dim myDt As New DataTable
            Try
                Dim myComm As New OleDb.OleDbCommand
                myComm.Connection = myCon
                ' EncryptData gives the same output for the same input, so the stored usertype can
                ' be matched by plain text comparison.
                myComm.CommandText = "select * from gstLogins where usertype='" & EncryptData("ewb") & "'"
                Dim myAdp As New OleDbDataAdapter(myComm)
                myCon.Open()
                myAdp.Fill(myDt)
                myCon.Close()
            Catch ex As Exception
                MsgBox("Load Session Getting Data Error " & ex.Message)
            End Try
            ' step1 records how far the row copy got, so the error message shows which group of
            ' fields failed.
            Dim step1 = 0
            Try
                ' Only the first matching row is used because of the Exit For below. With no rows,
                ' myInfo stays empty and the token stays Nothing, so Get_Token runs.
                For Each dr As DataRow In myDt.Rows
                    myInfo.gstin = CompGSTno
                    myInfo.name = compname
                    myInfo.add1 = companyadd
                    myInfo.add2 = companyAdd1
                    myInfo.city = compcity
                    myInfo.pincode = CompPinCode
                    myInfo.state = compstate
                    myInfo.licno = CStr(dr.Item("licno"))
                    EWBSession.EwbApiLoginDetails.EwbGstin = CompGSTno
                    step1 = 1
                    EWBSession.EwbApiLoginDetails.EwbUserID = Me.DecryptData(dr.Item("username"))
                    EWBSession.EwbApiLoginDetails.EwbPassword = Me.DecryptData(dr.Item("userpass"))
                    step1 = 2
                    ' Stored token values are loaded only when a token is present. Otherwise
                    ' EwbAuthToken stays Nothing and the check below requests a new one.
                    If Trim(dr.Item("token") & String.Empty).Length > 0 Then
                        EWBSession.EwbApiLoginDetails.EwbAppKey = dr.Item("appkey")
                        EWBSession.EwbApiLoginDetails.EwbAuthToken = dr.Item("token")
                        step1 = 3
                        If IsDate(dr.Item("tokenDate")) Then
                            EWBSession.EwbApiLoginDetails.EwbTokenExp = dr.Item("tokenDate")
                        End If
                        EWBSession.EwbApiLoginDetails.EwbSEK = dr.Item("sek")
                    End If

                    GetWavesLoginDetails(dr.Item("licno"), dr.Item("yearcode"))
                    Exit For
                Next
            Catch ex As Exception
                MsgBox("Load Session Set Data Error at " & step1 & vbCrLf & ex.Message)
            End Try
            ' A token with no valid expiry date is reused as it stands. A token whose expiry is
            ' now or earlier is replaced. Get_Token returns at its first Await, so the new token
            ' may arrive after this method has returned.
            If EWBSession.EwbApiLoginDetails.EwbAuthToken Is Nothing Then
                Get_Token()
            ElseIf IsDate(EWBSession.EwbApiLoginDetails.EwbTokenExp) Then
                If EWBSession.EwbApiLoginDetails.EwbTokenExp <= Now Then
                    Get_Token()
                End If
            End If
        Catch ex As Exception
            MsgBox("Error In Loading Session " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Asks the remote login service for the GSP settings, sending JSON shaped as
    ''' {"eKyc":{"licno":...}} built from CuInfo.licNo.
    ''' </summary>
    Private Sub GetWavesLoginDetails(licno As String, yearcode As String)
        Try
            Dim appsend = New With {.eKyc = New With {.licno = CuInfo.licNo}}
            Dim serializer1 As New System.Web.Script.Serialization.JavaScriptSerializer
            Dim enc1 = serializer1.Serialize(appsend)
            Dim appll As New appLoginSer.appLoginSer1
            Dim ds As New DataSet
            ds = appll.Get_EwayBillDetails(enc1)
            ' Only the first row of the first table is read. The value "Balance" in gspname
            ' signals low credit, and then the API settings are left unset.
            If ds.Tables(0).Rows(0).Item("gspname") = "Balance" Then
                MsgBox("Your credit balance is low, Please recharge your account")
            Else
                EWBSession.EwbApiSetting.GSPName = ds.Tables(0).Rows(0).Item("gspname")
                EWBSession.EwbApiSetting.AspUserId = ds.Tables(0).Rows(0).Item("aspuser")
                EWBSession.EwbApiSetting.AspPassword = ds.Tables(0).Rows(0).Item("asppass")
                EWBSession.EwbApiSetting.BaseUrl = ds.Tables(0).Rows(0).Item("baseurl")
            End If
        Catch ex As Exception
            MsgBox("Getting Waves Login Details Error " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Escape in the grid acts like the Back label.
    ''' </summary>
    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Escape Then
            LblBack_Click(LblBack, New EventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Prepares the folder the PDFs are opened from and sets up the caption grid. It then loads the
    ''' vouchers before the session, so the rows show even when the session load fails.
    ''' </summary>
    Private Sub EInvoiceForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            If Not IO.Directory.Exists(My.Application.Info.DirectoryPath + "\PrintEWB") Then
                IO.Directory.CreateDirectory(My.Application.Info.DirectoryPath + "\PrintEWB")
            End If

            ' Sets TLS 1.2 for every later web call in the process, including the API calls made
            ' by GenerateEWB and Get_Token.
            Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12

            ' Maps the text "Road" to the code "1". LoadData and GenerateEWB compare mode with "1"
            ' and send it as the transport mode.
            If tptDetails.mode = "Road" Then tptDetails.mode = "1"

            Me.Left = 0
            Me.Top = 0
            Me.Height = mainheight2 - 1
            Me.Width = mainwidth
            HeadDGV.Columns.Clear()

            ' The column header texts "1" to "10" are placeholders. The visible captions are
            ' written into the single data row added below.
            HeadDGV.Columns.Add("sno", "1")
            HeadDGV.Columns.Add("vcn", "2")
            HeadDGV.Columns.Add("date", "3")
            HeadDGV.Columns.Add("lname", "4")
            HeadDGV.Columns.Add("sname", "5")
            HeadDGV.Columns.Add("items", "6")
            HeadDGV.Columns.Add("vehicle", "7")
            HeadDGV.Columns.Add("transporter", "8")
            HeadDGV.Columns.Add("eway", "9")
            HeadDGV.Columns.Add("ewaydt", "10")

            HeadDGV.Columns("sno").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            HeadDGV.Columns("sno").Width = 50
            HeadDGV.Columns("vcn").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            HeadDGV.Columns("vcn").Width = 150
            HeadDGV.Columns("date").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            HeadDGV.Columns("date").Width = 130
            HeadDGV.Columns("lname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            HeadDGV.Columns("lname").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            HeadDGV.Columns("sname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            HeadDGV.Columns("sname").Width = 200

            HeadDGV.Columns("items").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            HeadDGV.Columns("items").Width = 80
            HeadDGV.Columns("vehicle").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            HeadDGV.Columns("vehicle").Width = 140
            HeadDGV.Columns("transporter").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            HeadDGV.Columns("transporter").Width = 140
            HeadDGV.Columns("eway").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            HeadDGV.Columns("eway").Width = 150
            HeadDGV.Columns("ewaydt").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            HeadDGV.Columns("ewaydt").Width = 130

            HeadDGV.Left = 0
            HeadDGV.Width = Me.Width
            HeadDGV.Height = 70
            HeadDGV.Rows.Add()
            ' This one row acts as a multi-line caption bar, 70 pixels high, placed above DGV.
            With HeadDGV.Rows(HeadDGV.Rows.Count - 1)
                .Cells("sno").Value = "S.No."
                .Cells("vcn").Value = "Document" & vbCrLf & "Number"
                .Cells("date").Value = "Document" & vbCrLf & "Date"
                .Cells("lname").Value = "Party Name"
                .Cells("sname").Value = "Ship To Name"
                .Cells("items").Value = "Items"
                .Cells("vehicle").Value = "Mode" & vbCrLf & "Distance" & vbCrLf & "Vehicle No."
                .Cells("transporter").Value = "Tranporter ID" & vbCrLf & "Document No." & vbCrLf & "Date"
                .Cells("eway").Value = "E-Way Bill No."
                .Cells("ewaydt").Value = "Date"
                .DefaultCellStyle.Font = New Font("Arial", 12, FontStyle.Regular)
                .DefaultCellStyle.ForeColor = Color.Black
                .DefaultCellStyle.WrapMode = DataGridViewTriState.True
                .Height = 70
            End With

            LoadData()
            LoadSession()

        Catch ex As Exception
            MsgBox("Loading E Way Bill Form Error " & ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Reads the selected vouchers with party and consignee details and adds one DGV row per
    ''' voucher. Hidden cells keep the raw values that GenerateEWB later sends.
    ''' </summary>
    Private Sub LoadData()
        Dim myCon_1 As New OleDb.OleDbConnection
        myCon_1.ConnectionString = connectionString
        Dim myComm As New OleDbCommand
        myComm.Connection = myCon_1
        ' Both queries match; only the conversion of m.ccode to the customer id differs, CAST on
        ' the server and VAL otherwise. Invoices are picked with account='Y' and challans with
        ' account='N'. The cnt subquery counts the item lines in dis for each voucher.
        If DataFrom = "server" Then
            myComm.CommandText = "select m.*,l.lname,l.gstno,l.[add] as add1,l.add1 as add2,l.city,l.paradd2 as pincode,l.paradd as sts,c.cname,c.add1 as sadd1,c.add2 as sadd2,c.city as scity,c.mf3 as spincode,c.state as sstate,c.mf1 as sgstno,(select count(code) from dis where voucher=m.voucher)as cnt from (mdis as m left join ledgername as l on l.id=m.codep) left join customer as c on c.cid=cast(m.ccode as int) where m.voucher in(" & VoucherNumberS & ") " & IIf(meAsChallan = False, " and m.account='Y' ", " and m.account='N' ")
        Else
            myComm.CommandText = "select m.*,l.lname,l.gstno,l.[add] as add1,l.add1 as add2,l.city,l.paradd2 as pincode,l.paradd as sts,c.cname,c.add1 as sadd1,c.add2 as sadd2,c.city as scity,c.mf3 as spincode,c.state as sstate,c.mf1 as sgstno,(select count(code) from dis where voucher=m.voucher)as cnt from (mdis as m left join ledgername as l on l.id=m.codep) left join customer as c on c.cid=val(m.ccode) where m.voucher in(" & VoucherNumberS & ") " & IIf(meAsChallan = False, " and m.account='Y' ", " and m.account='N' ")
        End If
        Dim myAdp1 As New OleDbDataAdapter(myComm)
        myCon_1.Open()
        myDt = New DataTable
        myAdp1.Fill(myDt)
        myCon_1.Close()
        Dim sno As Integer = 0
        For Each dr As DataRow In myDt.Rows
            DGV.Rows.Add()
            With DGV.Rows(DGV.Rows.Count - 1)
                sno += 1
                .Cells("sno").Value = sno
                ' Challans take their number and date from the challan and chdate columns, and
                ' invoices from vcn and date. Both dates are formatted day-first, for example
                ' 05/03/2024.
                If meAsChallan Then
                    .Cells("docno").Value = dr.Item("challan")
                    .Cells("docdate").Value = Format(dr.Item("chdate"), "dd/MM/yyyy")
                Else
                    .Cells("docno").Value = dr.Item("vcn")
                    .Cells("docdate").Value = Format(dr.Item("date"), "dd/MM/yyyy")
                End If

                .Cells("ShowName").Value = dr.Item("lname") & vbCrLf & dr.Item("city") & " " & dr.Item("pincode") & vbCrLf & dr.Item("gstno") & vbCrLf & dr.Item("sts")
                If Trim(dr.Item("irn") & String.Empty).Length > 0 Then
                    .Cells("ShowName").Value += vbCrLf & "E-Invoice IRN: " & dr.Item("irn")
                    .Cells("IRN").Value = (dr.Item("irn"))
                Else
                    .Cells("IRN").Value = ""
                End If
                ' Ship-to details are used only when the consignee setting is "Y" and the voucher
                ' has a consignee name. Column visibility is set again for each row, so the last
                ' row decides whether the ship-to column shows.
                If setupmodule.Setting.CRMasConsignee = "Y" AndAlso Trim(dr.Item("cname") & String.Empty).Length > 0 Then
                    .Cells("ShowShipToPartyName").Value = dr.Item("cname") & vbCrLf & dr.Item("scity") & " " & dr.Item("spincode") & vbCrLf & dr.Item("sgstno") & vbCrLf & dr.Item("sstate")
                    .Cells("ShipToParty").Value = dr.Item("cname")
                    .Cells("ShipToadd1").Value = dr.Item("sadd1")
                    .Cells("ShipToadd2").Value = dr.Item("sadd2")
                    .Cells("ShipTocity").Value = dr.Item("scity")
                    .Cells("ShipTopincode").Value = dr.Item("spincode") & String.Empty
                    ' A blank GSTIN is sent as "URP". The party GSTIN below follows the same rule.
                    If Trim(dr.Item("sgstno") & String.Empty).Length = 0 Then
                        .Cells("ShipTogstno").Value = "URP"
                    Else
                        .Cells("ShipTogstno").Value = dr.Item("sgstno")
                    End If
                    .Cells("ShipToState").Value = dr.Item("sstate")
                    DGV.Columns("ShowShipToPartyName").Visible = True
                    HeadDGV.Columns("sname").Visible = True
                Else
                    DGV.Columns("ShowShipToPartyName").Visible = False
                    HeadDGV.Columns("sname").Visible = False
                End If

                .Cells("items").Value = dr.Item("cnt")

                ' mode is a string here. It is compared with the text "1", so "1" shows as
                ' "Road".
                .Cells("vehicleDetails").Value = IIf(tptDetails.mode = "1", "Road", tptDetails.mode) & vbCrLf & tptDetails.dist & vbCrLf & tptDetails.vehno

                ' The transporter cell stacks id, document number and date on three lines. The
                ' vehicle cell above stacks mode, distance and vehicle number in the same way.
                .Cells("transporter").Value = tptDetails.id & vbCrLf & tptDetails.docno & vbCrLf & tptDetails.docdate

                .Cells("lname").Value = dr.Item("lname")
                .Cells("add1").Value = dr.Item("add1")
                .Cells("add2").Value = dr.Item("add2")
                .Cells("city").Value = dr.Item("city")
                .Cells("Pincode").Value = dr.Item("pincode")
                If Trim(dr.Item("gstno") & String.Empty).Length = 0 Then
                    .Cells("partygstin").Value = "URP"
                Else
                    .Cells("partygstin").Value = dr.Item("gstno")
                End If
                .Cells("supplystate").Value = dr.Item("sts")
                .Cells("vehicleno").Value = tptDetails.vehno
                .Cells("ewbno").Value = dr.Item("ewaybill")
                ' The date cell starts blank. GenerateEWB fills ewbno and ewbdate when a bill is
                ' made.
                .Cells("ewbdate").Value = ""

                .Cells("voucher").Value = dr.Item("voucher")

                ' Amounts are rounded to the configured number of decimals. For example, with Deci
                ' 2, amountt 1000.456 plus amounte 0 gives 1000.46. Cess is beda plus sexiamo, and
                ' the invoice total adds final, cash, both card amounts and cheque.
                .Cells("amount").Value = Math.Round(dr.Item("amountt") + dr.Item("amounte"), setupmodule.Setting.Deci)
                .Cells("cgstt").Value = Math.Round(dr.Item("cgstt"), setupmodule.Setting.Deci)
                .Cells("sgstt").Value = Math.Round(dr.Item("sgstt"), setupmodule.Setting.Deci)
                .Cells("igstt").Value = Math.Round(dr.Item("igstt"), setupmodule.Setting.Deci)
                .Cells("cess").Value = Math.Round(Val((dr.Item("beda") + dr.Item("sexiamo"))), setupmodule.Setting.Deci)
                .Cells("netamo").Value = Math.Round(Val((dr.Item("final") + dr.Item("cash") + dr.Item("amtcard1") + dr.Item("amtcard2") + dr.Item("amtCheque"))), setupmodule.Setting.Deci)
                .Cells("otherCharges").Value = Math.Round(Val((dr.Item("othamt1") + dr.Item("othamt2") + dr.Item("othamt3"))), setupmodule.Setting.Deci)
                .Cells("roundOff").Value = Math.Round(dr.Item("round"), setupmodule.Setting.Deci)

            End With
        Next
        ' DGV is placed just below the 70-pixel caption grid and fills the rest of the form.
        DGV.Top = HeadDGV.Top + HeadDGV.Height
        DGV.Left = 0
        DGV.Width = Me.Width
        DGV.Height = Me.Height - DGV.Top

        DGV.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCells
        DGV.BackgroundColor = Color.White
        DGV.DefaultCellStyle.Font = New Font("Calibri", 14, FontStyle.Regular)
    End Sub

    ''' <summary>
    ''' Reports one generated bill to the remote service, with info1 the JSON request and info2 the
    ''' JSON of the result. Any reply other than "Yes" is shown to the user.
    ''' </summary>
    Private Sub SetApiConsume(info1 As String, info2 As String)
        Dim msg As String = String.Empty

        Dim saveinfo As New appLoginSer.appLoginSer1
        msg = saveinfo.Set_ApiConsumeEWB(info1, info2)
        If msg <> "Yes" Then
            MsgBox(msg)
        End If
    End Sub

    ''' <summary>
    ''' Returns the Base64 text of the UTF-8 bytes of the input, and Nothing is treated as empty.
    ''' For example, "ab" gives "YWI=".
    ''' </summary>
    Public Function EncryptData(ByVal plaintext As String) As String
        If plaintext = Nothing Then
            plaintext = String.Empty
        End If
        Dim Results As String = String.Empty
        Try
            Dim key(plaintext.Length - 1) As Byte
            Results = System.Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(plaintext))
            Return Results
        Catch ex As Exception
            MsgBox("Error in base64Encode" & ex.Message)
            Return Results
        End Try
    End Function

    ''' <summary>
    ''' Reverses EncryptData: it decodes Base64 and then reads the bytes as UTF-8, so "YWI=" gives
    ''' "ab". Text that is not valid Base64 gives an empty string, with no message.
    ''' </summary>
    Public Function DecryptData(ByVal encryptedtext As String) As String
        Dim strValue As String = String.Empty
        Try
            Dim encoder As System.Text.UTF8Encoding = New System.Text.UTF8Encoding()
            Dim utf8Decode As System.Text.Decoder = encoder.GetDecoder()
            Dim todecode_byte As Byte() = Convert.FromBase64String(encryptedtext)
            Dim charCount As Integer = utf8Decode.GetCharCount(todecode_byte, 0, todecode_byte.Length)
            Dim decoded_char As Char() = New Char(charCount - 1) {}
            utf8Decode.GetChars(todecode_byte, 0, todecode_byte.Length, decoded_char, 0)
            Dim result As String = New [String](decoded_char)
            strValue = result
            Return strValue
        Catch ex As Exception

            Return strValue
        End Try
    End Function

    ''' <summary>
    ''' A click in column index 11 prints the bill of the current row. PrintEWB reads
    ''' DGV.CurrentRow, not e.RowIndex.
    ''' </summary>
    Private Sub DGV_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGV.CellContentClick
        If e.ColumnIndex = 11 Then
            PrintEWB()
        End If
    End Sub
    Private Sub LblTemplate_Click(sender As Object, e As EventArgs) Handles LblTemplate.Click
        ' GenerateEWB runs here on the UI thread. It closes the wait form and re-enables this form
        ' once the batch has ended.
        Me.Enabled = False
        ' The plural depends on the grid row count. For example, three rows give "Generating E-Way
        ' Bills" and one row gives "Generating E-Way Bill".
        pleasewaitform.lblMsg1.Text = "Generating E-Way Bill" & IIf(DGV.Rows.Count > 1, "s", "")
        WaitShadow.ShadoAlign(pleasewaitform)
        GenerateEWB()
    End Sub

    ''' <summary>
    ''' When opened from the modify-transaction form, that form's instance at mTFind is enabled and
    ''' focused again before this form closes.
    ''' </summary>
    Private Sub LblBack_Click(sender As Object, e As EventArgs) Handles LblBack.Click
        If meLoadFrom = modifyTransactionform.Name Then
            modTranForm(mTFind).Enabled = True
            modTranForm(mTFind).Focus()
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs the same batch as the Template label. The completed handler below undoes the disabling
    ''' and closes the wait forms.
    ''' </summary>
    Private Sub BgwEWay_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BgwEWay.DoWork
        GenerateEWB()
    End Sub

    Private Sub BgwEWay_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BgwEWay.RunWorkerCompleted
        pleasewaitform.Close()
        WaitShadow.Close()
        Me.Enabled = True
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Opens the PDF named after each row's ewbno value. Rows with no file or no number fail
    ''' quietly and are skipped.
    ''' </summary>
    Private Sub LblPrint_Click(sender As Object, e As EventArgs) Handles LblPrint.Click
        For Each dr As DataGridViewRow In DGV.Rows
            Try
                Process.Start(My.Application.Info.DirectoryPath + "\PrintEWB\" & dr.Cells("ewbno").Value & ".pdf")
            Catch ex As Exception
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Requests a new auth token. On success it copies the token, app key, SEK and expiry into
    ''' EWBSession and saves them to the same gstLogins row, so the next LoadSession can reuse them
    ''' until they expire.
    ''' </summary>
    Private Async Sub Get_Token()
        Try
            Dim resp = Await EWBAPI.GetAuthTokenAsync(EWBSession)
            If resp.IsSuccess Then
                EWBSession.EwbApiLoginDetails.EwbAuthToken = resp.RespObj.EwbApiLoginDetails.EwbAuthToken
                EWBSession.EwbApiLoginDetails.EwbAppKey = resp.RespObj.EwbApiLoginDetails.EwbAppKey
                EWBSession.EwbApiLoginDetails.EwbSEK = resp.RespObj.EwbApiLoginDetails.EwbSEK
                EWBSession.EwbApiLoginDetails.EwbTokenExp = resp.RespObj.EwbApiLoginDetails.EwbTokenExp
                Dim myCon As New OleDb.OleDbConnection
                myCon.ConnectionString = connectionString
                ' OleDb binds the ? placeholders by position, so the parameters must be added in
                ' the order appkey, token, tokendate, sek.
                Dim myQry As New OleDb.OleDbCommand With {.Connection = myCon, .CommandText = "update gstLogins set appkey=?,token=?,tokendate=?,sek=? where usertype='" & EncryptData("ewb") & "'"}
                myQry.Parameters.AddWithValue("@a", EWBSession.EwbApiLoginDetails.EwbAppKey)
                myQry.Parameters.AddWithValue("@b", EWBSession.EwbApiLoginDetails.EwbAuthToken)
                myQry.Parameters.AddWithValue("@c", EWBSession.EwbApiLoginDetails.EwbTokenExp)
                myQry.Parameters.AddWithValue("@d", EWBSession.EwbApiLoginDetails.EwbSEK)
                myCon.Open()
                myQry.ExecuteNonQuery()
                myCon.Close()
            Else
                MsgBox("Please Check E-Way Bill Login Details" & vbCrLf & resp.TxnOutcome.ToString)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds and sends one e-way bill request per grid row. Each call is awaited before the next
    ''' row starts, so the rows go out one at a time.
    ''' </summary>
    Private Async Sub GenerateEWB()
        Dim myCon As New OleDb.OleDbConnection
        myCon.ConnectionString = connectionString
        Dim myQry As New OleDb.OleDbCommand
        myQry.Connection = myCon
        ' The HSN master is read once per batch. Item lines find their master rows by matching
        ' their hsn value to nid.
        myQry.CommandText = "select * from hsnmst order by nid"
        Dim myAdpA As New OleDbDataAdapter(myQry)
        myCon.Open()
        Dim myDt As New DataTable
        myAdpA.Fill(myDt)
        myCon.Close()

        For Each dr As DataGridViewRow In DGV.Rows
            Dim objEWB As New ReqGenEwbPl
            objEWB.supplyType = "O"
            objEWB.subSupplyType = "1"
            objEWB.subSupplyDesc = ""
            objEWB.docType = IIf(meAsChallan, "CHL", "INV")
            objEWB.docNo = dr.Cells("docno").Value
            ' Dashes become slashes, so "13-12-2018" is sent as "13/12/2018". Dates formatted by
            ' LoadData already use slashes.
            objEWB.docDate = Replace(dr.Cells("docdate").Value, "-", "/") 'eg. "13/12/2018"
            objEWB.transactionType = 1
            objEWB.fromGstin = myInfo.gstin
            objEWB.fromTrdName = myInfo.name
            objEWB.fromAddr1 = myInfo.add1
            objEWB.fromAddr2 = myInfo.add2
            objEWB.fromPlace = myInfo.city
            objEWB.fromPincode = CInt(myInfo.pincode)
            Try
                ' The state code is the text before the first dash, so "09-XYZ" gives 9. Text
                ' without a leading number fails the conversion.
                objEWB.fromStateCode = CInt(Split(myInfo.state, "-")(0))
                objEWB.actFromStateCode = CInt(Split(myInfo.state, "-")(0))
            Catch ex As Exception
                MsgBox("Please enter proper state in Company Details")
                ' Exit For ends the whole batch, so no later rows are sent.
                Exit For
            End Try
            ' To
            objEWB.toGstin = dr.Cells("partygstin").Value
            objEWB.toTrdName = dr.Cells("lname").Value
            objEWB.toAddr1 = dr.Cells("add1").Value
            objEWB.toAddr2 = dr.Cells("add2").Value
            objEWB.toPlace = dr.Cells("city").Value
            Try
                objEWB.toPincode = CInt(dr.Cells("Pincode").Value)
            Catch ex As Exception
                MsgBox(dr.Cells("lname").Value & " Pincode Error")
                Exit For
            End Try

            Try
                ' The party state follows the same "code-name" form as the company state. A failed
                ' conversion stops the batch as well.
                objEWB.toStateCode = CInt(Split(dr.Cells("supplystate").Value, "-")(0))
                objEWB.actToStateCode = CInt(Split(dr.Cells("supplystate").Value, "-")(0))
            Catch ex As Exception
                MsgBox("Error In Party State")
                Exit For
            End Try

            '<!--Optional - Below fields are available if the recepient is differrent from the 'To' GSTIN-->

            Try
                ' Consignee fields are filled only under the same setting and non-blank name rule
                ' that LoadData used for the ship-to cells.
                If setupmodule.Setting.CRMasConsignee = "Y" AndAlso Trim(dr.Cells("ShipToParty").Value & String.Empty).Length > 0 Then
                    objEWB.shipToTradeName = dr.Cells("ShipToParty").Value
                    objEWB.shipToGSTIN = dr.Cells("ShipTogstno").Value
                End If
            Catch ex As Exception

            End Try

            objEWB.totalValue = dr.Cells("amount").Value
            objEWB.cgstValue = dr.Cells("cgstt").Value
            objEWB.sgstValue = dr.Cells("sgstt").Value
            objEWB.igstValue = dr.Cells("igstt").Value
            objEWB.cessValue = Val(dr.Cells("cess").Value)
            objEWB.otherValue = Val(dr.Cells("otherCharges").Value)
            objEWB.transporterId = tptDetails.id
            objEWB.transporterName = ""
            objEWB.transDocNo = tptDetails.docno
            objEWB.totInvValue = Val(dr.Cells("netamo").Value)
            ' The transport mode is sent only when a vehicle number is present. Without one it is
            ' sent as an empty string.
            If Trim(tptDetails.vehno).Length > 0 Then
                objEWB.transMode = tptDetails.mode
            Else
                objEWB.transMode = ""
            End If
            objEWB.transDistance = tptDetails.dist
            objEWB.transDocDate = tptDetails.docdate
            objEWB.vehicleNo = tptDetails.vehno
            objEWB.vehicleType = "R"

            objEWB.itemList = New List(Of ReqGenEwbPl.ItemListInReqEWBpl)()

            Dim myHsnDt As New DataTable

            Try
                myQry = New OleDb.OleDbCommand
                myQry.Connection = myCon
                ' Item lines are grouped by tax rates, unit and HSN code, with taxable value and
                ' quantity plus free quantity summed. Lines with rate 0 or less are left out.
                myQry.CommandText = "select d.sgstp,d.cgstp,d.igstp,d.bedp,sum(d.ammmount)as subtotal,sum(d.qty+d.free)as qty,i.unit,i.hsn from (dis as d left join items as i on i.code=d.code) where d.voucher=? AND d.rate>0 group by d.sgstp,d.cgstp,d.igstp,d.bedp,i.unit,i.hsn"
                myQry.Parameters.AddWithValue("@v", dr.Cells("voucher").Value)
                Dim myAdpB As New OleDbDataAdapter(myQry)
                myCon.Open()
                myAdpB.Fill(myHsnDt)
                myCon.Close()
            Catch ex As Exception
                ' If this query fails, the row is skipped and no request is sent for it.
                myCon.Close()
                MsgBox(dr.Cells("docno").Value & " Items Error " & ex.Message)
                Continue For
            End Try

            For Each dj As DataRow In myHsnDt.Rows
                Dim dI() As DataRow
                ' Lines with a blank HSN are skipped. Each hsnmst row whose nid matches adds one
                ' item, and its code column becomes hsnCode.
                If IsDBNull(dj.Item("hsn")) OrElse Trim(dj.Item("hsn") & String.Empty).Length = 0 Then Continue For
                dI = myDt.Select("nid=" & dj.Item("hsn"))
                For Each dp As DataRow In dI
                    objEWB.itemList.Add(
                    New ReqGenEwbPl.ItemListInReqEWBpl() With {
                                                        .productName = Trim(dp.Item("details") & String.Empty),
                                                        .productDesc = Trim(dp.Item("details") & String.Empty),
                                                        .hsnCode = Val(dp.Item("code") & String.Empty),
                                                        .quantity = dj.Item("qty"),
                                                        .qtyUnit = Mid(UCase(dj.Item("unit")), 1, 3),
                                                        .cgstRate = dj.Item("cgstp"),
                                                        .sgstRate = dj.Item("sgstp"),
                                                        .igstRate = dj.Item("igstp"),
                                                        .cessRate = dj.Item("bedp"),
                                                        .cessNonAdvol = 0,
                                                        .taxableAmount = dj.Item("subtotal")
                                                        }
                    )
                Next
            Next

            Dim serApiInfo As New JavaScriptSerializer
            ' The request is serialized before sending, so SetApiConsume can report exactly what
            ' was submitted.
            Dim enc1 As String = serApiInfo.Serialize(objEWB)

            Dim resp = Await EWBAPI.GenEWBAsync(EWBSession, objEWB, False)
            ' On success the bill number and date are shown in the grid, reported to the service
            ' and saved to mdis. The details are then fetched so the PDF can be printed and
            ' opened.
            If resp.IsSuccess Then
                Dim saveinfo = New With {.ewaybillno = resp.RespObj.ewayBillNo, .ewaybilldt = resp.RespObj.ewayBillDate, .custid = CuInfo.licNo, .items = dr.Cells("items").Value}

                Dim enc2 As String = serApiInfo.Serialize(saveinfo)
                SetApiConsume(enc1, enc2)

                dr.Cells("ewbno").Value = resp.RespObj.ewayBillNo
                dr.Cells("ewbdate").Value = resp.RespObj.ewayBillDate
                myQry = New OleDb.OleDbCommand
                myQry.Connection = myCon
                myQry.CommandText = "update mdis set ewaybill=?,ewaybillDate=? where voucher=?"
                myQry.Parameters.AddWithValue("@a", resp.RespObj.ewayBillNo)
                ' The returned date text is day-first, so it is parsed with a day-first culture.
                myQry.Parameters.AddWithValue("@a", Convert.ToDateTime(resp.RespObj.ewayBillDate, New CultureInfo("en-GB")))
                ' OleDb binds by position, so the two parameters both named "@a" still bind to
                ' ewaybill and ewaybillDate in order, and the voucher binds last.
                myQry.Parameters.AddWithValue("@b", dr.Cells("voucher").Value)
                myCon.Open()
                myQry.ExecuteNonQuery()
                myCon.Close()

                Dim res1 = Await EWBAPI.GetEWBDetailAsync(EWBSession, CLng(resp.RespObj.ewayBillNo))
                If res1.IsSuccess Then
                    EWBAPI.PrintEWB(EWBSession, res1.RespObj, "", False)
                    Process.Start(My.Application.Info.DirectoryPath + "\PrintEWB\" & resp.RespObj.ewayBillNo & ".pdf")
                Else
                    MsgBox(res1.TxnOutcome)
                End If
            Else
                ' On failure the API outcome text goes into the bill number cell, so the user sees
                ' it in that row.
                dr.Cells("ewbno").Value = resp.TxnOutcome
            End If
        Next
        ' These steps run once the whole batch has ended.
        pleasewaitform.Close()
        WaitShadow.Close()
        Me.Enabled = True
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Prints the bill of the current row by fetching its details and opening the PDF. The cell
    ''' value is converted to Long, so text in the cell, such as a stored error outcome, raises an
    ''' exception that is shown as a message.
    ''' </summary>
    Private Async Sub PrintEWB()
        Try
            Dim ewbNo As Long
            ewbNo = DGV.Item("ewbno", DGV.CurrentRow.Index).Value
            Dim resp = Await EWBAPI.GetEWBDetailAsync(EWBSession, ewbNo)
            If resp.IsSuccess Then
                EWBAPI.PrintEWB(EWBSession, resp.RespObj, "", True)
                Process.Start(My.Application.Info.DirectoryPath + "\PrintEWB\" & ewbNo & ".pdf")
            Else
                MsgBox(resp.TxnOutcome)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
