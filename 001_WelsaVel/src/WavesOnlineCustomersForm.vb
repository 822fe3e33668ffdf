' Lists ledger accounts from the local database as either customers or salesmen, chosen by
' meLoadFor, and shows which of them are live on the remote app-login web service. getCustomers
' fills myDt, adds one extra row per additional mobile number, asks the service for the status
' list, marks matches "Live" and binds a DataView sorted live-first to DGV. It must run before the
' form's Load, because AlignMe reads the columns that only that binding creates and getCustomers
' clears the grid's columns. Grid keys drive incremental search, check marks and popup panels,
' which are shown over a drop shadow with the grid disabled until Escape or Cancel. BtnActivate,
' DeleteUser and the double-click import send AppUserByCustomerClass as JSON to the service and
' act on the ResponceClass reply.
Imports System.Web.Script.Serialization

Public Class WavesOnlineCustomersForm
    ''' <summary>
    ''' Palette holder: getCustomers loads the Window2 colour set into it, and AlignMe paints the
    ''' form and grid from it.
    ''' </summary>
    Dim myColor As New ColorMenuModule.Colors
    ''' <summary>
    ''' Caller form, refreshed while the wait overlay is up; btnSaveQuit_Click compares its Name
    ''' with mainform's to decide whether to re-enable mainform. It must be set before getCustomers
    ''' runs, because that call sits outside any Try.
    ''' </summary>
    Public meLoadFrom As Form
    Public meFocusTo As Object
    ''' <summary>
    ''' Either "customer" or "salesman". It selects the title, the ordno prefix filter, the
    ''' Dtype/Stype sent to the service and the accType filter of the delete in Update_Customer.
    ''' </summary>
    Public meLoadFor As String
    Public myCurrDate As Date
    Public myDateFrom, myDateTo As Date
    ''' <summary>
    ''' Set from the grid's id cell when Enter opens the edit panel.
    ''' </summary>
    Public myId As Double
    Public myLicNo, myName, myAdd, myCity As String
    Public myLoadType As String
    ''' <summary>
    ''' Used as the number of rows Update_Customer inserts before it stops, and as the denominator
    ''' in Count_Selected's label.
    ''' </summary>
    Public myCustCount As Integer
    Dim meAs As String
    Dim mySrno As Double
    ''' <summary>
    ''' Backing table for every DataView the grid shows. It is built by getCustomers and read again
    ''' by search, activation and import, so those need getCustomers to have run first.
    ''' </summary>
    Dim myDt As DataTable

    Public Sub New()
        InitializeComponent()
        MdiParent = MainMdi
        mainform.Show()
    End Sub

    ''' <summary>
    ''' Request payload for the app-login service. JavaScriptSerializer writes public properties by
    ''' name, so each property name is a JSON key, and renaming one changes what the service
    ''' receives. Every backing field starts as String.Empty, so properties that are never set
    ''' serialize as "" rather than null.
    ''' </summary>
    Public Class AppUserByCustomerClass
        Private _lname As String = String.Empty
        Private _lcity As String = String.Empty
        Private _custid As String = String.Empty
        Private _custname As String = String.Empty
        Private _custadd As String = String.Empty
        Private _custcity As String = String.Empty
        Private _custip As String = String.Empty
        Private _custdb As String = String.Empty
        Private _custdbuser As String = String.Empty
        Private _custdbpass As String = String.Empty
        Private _userId As String = String.Empty
        Private _userPass As String = String.Empty
        Private _userMobile As String = String.Empty
        Private _deviceId As String = String.Empty
        Private _custbranch As String = String.Empty
        Private _licvalid As String = String.Empty
        Private _custno As String = String.Empty
        Private _date_add As String = String.Empty
        Private _ftphost As String = String.Empty
        Private _ftpUser As String = String.Empty
        Private _ftpPort As String = String.Empty
        Private _ftpPass As String = String.Empty
        Private _ImgDown As String = String.Empty
        Private _imgUpload As String = String.Empty
        Private _dtype As String = String.Empty
        Private _salmanno As String = String.Empty
        Private _mf1 As String = String.Empty
        Private _mf2 As String = String.Empty
        Private _fcmid As String = String.Empty
        Private _stype As String = String.Empty
        Private _branchName As String = String.Empty
        Private _stock As String = String.Empty
        Private _ltype As String = String.Empty
        ''' <summary>
        ''' Filled with CuInfo.licNo in every request built here.
        ''' </summary>
        Public Property Custid As String
            Get
                Return _custid
            End Get
            Set(value As String)
                _custid = value
            End Set
        End Property

        Public Property Custname As String
            Get
                Return _custname
            End Get
            Set(value As String)
                _custname = value
            End Set
        End Property

        Public Property Custadd As String
            Get
                Return _custadd
            End Get
            Set(value As String)
                _custadd = value
            End Set
        End Property

        Public Property Custcity As String
            Get
                Return _custcity
            End Get
            Set(value As String)
                _custcity = value
            End Set
        End Property

        Public Property Custip As String
            Get
                Return _custip
            End Get
            Set(value As String)
                _custip = value
            End Set
        End Property

        Public Property Custdb As String
            Get
                Return _custdb
            End Get
            Set(value As String)
                _custdb = value
            End Set
        End Property

        Public Property Custdbuser As String
            Get
                Return _custdbuser
            End Get
            Set(value As String)
                _custdbuser = value
            End Set
        End Property

        Public Property Custdbpass As String
            Get
                Return _custdbpass
            End Get
            Set(value As String)
                _custdbpass = value
            End Set
        End Property

        ''' <summary>
        ''' Carries the ledger id of the grid row when activating or deleting.
        ''' </summary>
        Public Property UserId As String
            Get
                Return _userId
            End Get
            Set(value As String)
                _userId = value
            End Set
        End Property

        Public Property UserPass As String
            Get
                Return _userPass
            End Get
            Set(value As String)
                _userPass = value
            End Set
        End Property

        ''' <summary>
        ''' Carries the grid row's mobile number, which may be one of the extra numbers that
        ''' getCustomers split into its own row.
        ''' </summary>
        Public Property UserMobile As String
            Get
                Return _userMobile
            End Get
            Set(value As String)
                _userMobile = value
            End Set
        End Property

        Public Property DeviceId As String
            Get
                Return _deviceId
            End Get
            Set(value As String)
                _deviceId = value
            End Set
        End Property

        ''' <summary>
        ''' Set to compid. The import sends the value from Get_PreviousAlfaNumericValue(compid) when
        ''' reading, and compid when creating.
        ''' </summary>
        Public Property Custbranch As String
            Get
                Return _custbranch
            End Get
            Set(value As String)
                _custbranch = value
            End Set
        End Property

        Public Property Licvalid As String
            Get
                Return _licvalid
            End Get
            Set(value As String)
                _licvalid = value
            End Set
        End Property

        Public Property Custno As String
            Get
                Return _custno
            End Get
            Set(value As String)
                _custno = value
            End Set
        End Property

        Public Property Date_add As String
            Get
                Return _date_add
            End Get
            Set(value As String)
                _date_add = value
            End Set
        End Property

        Public Property Ftphost As String
            Get
                Return _ftphost
            End Get
            Set(value As String)
                _ftphost = value
            End Set
        End Property

        Public Property FtpUser As String
            Get
                Return _ftpUser
            End Get
            Set(value As String)
                _ftpUser = value
            End Set
        End Property

        Public Property FtpPort As String
            Get
                Return _ftpPort
            End Get
            Set(value As String)
                _ftpPort = value
            End Set
        End Property

        Public Property FtpPass As String
            Get
                Return _ftpPass
            End Get
            Set(value As String)
                _ftpPass = value
            End Set
        End Property

        Public Property ImgDown As String
            Get
                Return _ImgDown
            End Get
            Set(value As String)
                _ImgDown = value
            End Set
        End Property

        Public Property ImgUpload As String
            Get
                Return _imgUpload
            End Get
            Set(value As String)
                _imgUpload = value
            End Set
        End Property

        ''' <summary>
        ''' First letter of meLoadFor, upper-cased, so "customer" gives "C" and "salesman" gives
        ''' "S". Only the list request sets it.
        ''' </summary>
        Public Property Dtype As String
            Get
                Return _dtype
            End Get
            Set(value As String)
                _dtype = value
            End Set
        End Property

        Public Property Salmanno As String
            Get
                Return _salmanno
            End Get
            Set(value As String)
                _salmanno = value
            End Set
        End Property

        ''' <summary>
        ''' Mf1 and Mf2 come from txtMsg and txtDash, or from the service reply during import.
        ''' </summary>
        Public Property Mf1 As String
            Get
                Return _mf1
            End Get
            Set(value As String)
                _mf1 = value
            End Set
        End Property

        Public Property Mf2 As String
            Get
                Return _mf2
            End Get
            Set(value As String)
                _mf2 = value
            End Set
        End Property

        Public Property Fcmid As String
            Get
                Return _fcmid
            End Get
            Set(value As String)
                _fcmid = value
            End Set
        End Property

        ''' <summary>
        ''' "S" for salesman, otherwise "C". It is set on the create and delete requests.
        ''' </summary>
        Public Property Stype As String
            Get
                Return _stype
            End Get
            Set(value As String)
                _stype = value
            End Set
        End Property

        Public Property BranchName As String
            Get
                Return _branchName
            End Get
            Set(value As String)
                _branchName = value
            End Set
        End Property

        ''' <summary>
        ''' Stock choice taken from txtStock, one of the values that txtStock_KeyPress offers.
        ''' </summary>
        Public Property Stock As String
            Get
                Return _stock
            End Get
            Set(value As String)
                _stock = value
            End Set
        End Property

        Public Property Ltype As String
            Get
                Return _ltype
            End Get
            Set(value As String)
                _ltype = value
            End Set
        End Property

        ''' <summary>
        ''' Lname and Lcity are copied from the grid row's lname and city cells.
        ''' </summary>
        Public Property Lname As String
            Get
                Return _lname
            End Get
            Set(value As String)
                _lname = value
            End Set
        End Property

        Public Property Lcity As String
            Get
                Return _lcity
            End Get
            Set(value As String)
                _lcity = value
            End Set
        End Property
    End Class
    ''' <summary>
    ''' Layout happens at Load, by which time getCustomers must already have bound myDt. Otherwise
    ''' the column lookups in AlignMe fail.
    ''' </summary>
    Private Sub WavesOnlineCustomersForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        AlignMe()
    End Sub
    ''' <summary>
    ''' Sizes the form to the main area, stacks the header, grid and footer, centres the three popup
    ''' panels hidden, and shows only six grid columns whose widths follow the header labels so
    ''' headings line up with the cells.
    ''' </summary>
    Private Sub AlignMe()
        BackColor = myColor.colorMybaseBack
        Width = mainwidth
        Height = mainheight2
        Left = 0
        Top = 0
        panelFooter.Left = 0
        panelFooter.Width = Width
        panelFooter.Top = Height - panelFooter.Height

        panelMain.Left = 0
        panelMain.Top = lblTitle.Height
        panelMain.Height = panelFooter.Top - panelMain.Top + 1
        panelMain.Width = Width

        panelHeader.Top = -2
        panelHeader.Left = -1
        panelHeader.Width = Width + 2

        ' Fits a whole number of 28-pixel rows. For example, panelMain 600 high with a 50-pixel
        ' header gives (600-50-20)/28 = 18.93, which CInt rounds to 19 rows, so the grid is 532
        ' high and is placed at 50 + (600-50-532)/2 = 59.
        Dim myRows As Integer = CInt((panelMain.Height - panelHeader.Height - 20) / 28)

        DGV.Left = 5
        DGV.Width = Width - 10
        DGV.Height = myRows * 28
        DGV.Top = panelHeader.Height + (panelMain.Height - panelHeader.Height - DGV.Height) / 2

        ' Header labels are placed right to left from the status label, and lblName takes whatever
        ' width remains, so the name column absorbs any change in form width.
        lblCity.Width = 200
        lblName.Left = 6
        LblStatus.Left = Width - LblStatus.Width - 5
        lblStock.Left = LblStatus.Left - lblStock.Width
        lblMobile.Left = lblStock.Left - lblMobile.Width
        lblCity.Left = lblMobile.Left - lblCity.Width
        lblName.Width = lblCity.Left - lblName.Left

        panelApointment.Left = (Width - panelApointment.Width) / 2
        panelApointment.Top = (Height - panelApointment.Height) / 2
        panelApointment.Visible = False

        panelSave.Left = (Width - panelSave.Width) / 2
        panelSave.Top = (Height - panelSave.Height) / 2
        panelSave.Visible = False

        panelMessage.Left = (Width - panelMessage.Width) / 2
        panelMessage.Top = (Height - panelMessage.Height) / 2
        panelMessage.Visible = False

        panelShadow.Visible = False

        ' Hides every bound column first, so only the columns switched back on below are shown,
        ' whatever the query returns.
        For col As Integer = 0 To DGV.Columns.Count - 1
            DGV.Columns(col).Visible = False
        Next

        ' Unbound column for check marks. Its values live only in the grid rows, not in myDt, and
        ' getCustomers' Columns.Clear removes it.
        Dim chk As New DataGridViewCheckBoxColumn
        chk.Name = "check"
        DGV.Columns.Add(chk)
        DGV.Columns("check").Visible = True
        DGV.Columns("check").Width = 30
        DGV.Columns("check").DisplayIndex = 0

        DGV.Columns("Lname").Visible = True
        ' The 30 pixels taken off pay for the check column, so the name column ends where lblName
        ' does.
        DGV.Columns("Lname").Width = lblName.Width - 30
        DGV.Columns("Lname").DisplayIndex = 1

        DGV.Columns("City").Visible = True
        DGV.Columns("City").Width = lblCity.Width
        DGV.Columns("City").DisplayIndex = 2

        DGV.Columns("Mobile").Visible = True
        DGV.Columns("Mobile").Width = lblMobile.Width
        DGV.Columns("Mobile").DisplayIndex = 3

        DGV.Columns("stock").Visible = True
        DGV.Columns("stock").Width = lblStock.Width
        DGV.Columns("stock").DisplayIndex = 4

        DGV.Columns("sts").Visible = True
        DGV.Columns("sts").Width = LblStatus.Width
        DGV.Columns("sts").DisplayIndex = 5
        DGV.Columns("sts").DefaultCellStyle.ForeColor = ColorTranslator.FromOle(RGB(0, 160, 0))
        DGV.Columns("sts").DefaultCellStyle.Font = New Font("Calibri", 16, FontStyle.Bold)
        SharedFunctions.FormatDataGridView(DGV, SharedFunctions.StyleGrid.Regular, myColor.colorMybaseBack, "Calibri", myColor.colorMybaseTextFore, myColor.colorMybaseSelectedBack, myColor.colorMybaseSelectedFore, 4)

        ' Alternate rows are 10 units lighter per channel than the base back colour; for example,
        ' a base of (30,30,30) gives (40,40,40).
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(myColor.colorMybaseBack.R + 10, myColor.colorMybaseBack.G + 10, myColor.colorMybaseBack.B + 10))
        DGV.RowTemplate.Height = 28

        ' Any other meLoadFor value leaves the designer's title.
        If meLoadFor = "customer" Then
            lblTitle.Text = "ONLINE CUSTOMER SETUP"
        ElseIf meLoadFor = "salesman" Then
            lblTitle.Text = "ONLINE SALESMAN SETUP"
        End If
    End Sub
    ''' <summary>
    ''' Loads the ledger accounts for the current meLoadFor into myDt and binds them. Live status
    ''' comes from one service call, and the wait overlay is shown for the whole run.
    ''' </summary>
    Public Sub getCustomers()
        ' Closes any earlier overlay before showing it again, so it is re-aligned over
        ' pleasewaitform.
        WaitShadow.Close()
        pleasewaitform.lblMsg1.Text = "Gettig Users List"
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.Refresh()
        WaitShadow.Refresh()
        meLoadFrom.Refresh()
        mainform.Refresh()

        Try
            ' A failure to load the palette is swallowed, and myColor keeps whatever colours it
            ' already had.
            Call ColorMenuModule.Load_Color_From_ColorMenu(ColorMenuModule.ColorMenu.Window2)
            myColor.colorMybaseBack = ColorFormBack
            myColor.colorMybaseLabelFore = ColorLableFore
            myColor.colorMybaseTextFore = ColorTextFore
            myColor.colorMybaseSelectedBack = ColorSelectedBack
            myColor.colorMybaseSelectedFore = ColorSelectedFore
            myColor.ColorMybaseSelectedForeDGV = ColorSelectedForeDGV
        Catch ex As Exception

        End Try
        Try
            Dim cn As New OleDb.OleDbConnection
            cn.ConnectionString = connectionString
            cn.Open()

            ' The literal columns (prn 'NO', sts '', stock 'YES/NO', mf1 and mf2 '') give every
            ' row the cells that the grid code and Update_Customer later read and write.
            Dim selCols As String = String.Empty
            Dim cmd As OleDb.OleDbCommand
            If DataFrom = "server" Then
                selCols = "select 'NO' as prn,'' as sts,l.id,l.lname,l.city,l.[add],l.add1,l.mobile,l.mob2,l.mob3,l.mob4,'YES/NO' as stock,'' as mf1,'' as mf2 from ledgername as l "
            Else
                selCols = "select 'NO' as prn,'' as sts,l.id,l.lname,l.city,l.[add],l.add1,l.mobile,l.mob2,l.mob3,l.mob4,'YES/NO' as stock,'' as mf1,'' as mf2 from ledgername as l "
            End If
            ' Rows are chosen by the leading characters of ordno. SQL Server takes substring,
            ' while the other provider takes mid for the same prefix test. Any other meLoadFor
            ' adds no WHERE, so every ledger row is loaded.
            If meLoadFor = "customer" Then
                If DataFrom = "server" Then
                    selCols = selCols & " WHERE (substring(l.ordno,1,2)='C6' or substring(l.ordno,1,3)='D31') "
                Else
                    selCols = selCols & " WHERE (mid(l.ordno,1,2)='C6' or mid(l.ordno,1,3)='D31') "
                End If
            ElseIf meLoadFor = "salesman" Then
                If DataFrom = "server" Then
                    selCols = selCols & " WHERE (substring(l.ordno,1,3)='D32') "
                Else
                    selCols = selCols & " WHERE (mid(l.ordno,1,3)='D32') "
                End If
            End If
            selCols = selCols & "  ORDER BY l.lname"
            cmd = New OleDb.OleDbCommand(selCols, cn)
            Dim da As New OleDb.OleDbDataAdapter(cmd)
            myDt = New DataTable
            da.Fill(myDt)
            cn.Close()

            ' Clearing the columns lets the new binding generate them from myDt; it also drops the
            ' unbound check column.
            DGV.Columns.Clear()
            ' searchField holds "lname city" for the incremental filter, and srno holds each row's
            ' position in myDt.
            myDt.Columns.Add("searchField", GetType(System.String))
            myDt.Columns.Add("srno", GetType(System.Double))
            Dim myCount As Integer = 0
            Dim tIndex As Integer = 0
            Dim mlist As New List(Of ResponceClass)
            ' The service is asked only when there are local rows; otherwise mlist stays empty and
            ' nothing is marked Live.
            If myDt.Rows.Count > 0 Then
                Dim myCust As New AppUserByCustomerClass
                myCust.Custid = CuInfo.licNo
                myCust.Custbranch = compid
                myCust.Dtype = UCase(Mid(meLoadFor, 1, 1))
                Dim jsonStringLv As String = String.Empty
                Dim javaScriptSerializerLv As New JavaScriptSerializer()
                jsonStringLv = javaScriptSerializerLv.Serialize(myCust)
                Dim apiClient = New appLoginSer.appLoginSer1
                Dim responce As String = apiClient.GetListStatusCustomerSalesMan_AppLogin(jsonStringLv)
                ' Each reply item is matched below by Message against the mobile number and by
                ' UniqueId against the ledger id.
                mlist = javaScriptSerializerLv.Deserialize(Of List(Of ResponceClass))(responce)
            End If
            ' Rows are walked on a copy because myDt gains rows inside the loop. The same copied
            ' row is changed step by step: a row with mobile A, mob2 B and mob4 D stays in myDt as
            ' it is, and two more rows are imported, one with mobile B and one with mobile D, both
            ' with mob2 blank.
            Dim dtX As New DataTable
            dtX = myDt.Copy

            For Each dRow As DataRow In dtX.Rows
                If Trim(dRow("mob2") & String.Empty).Length > 0 Then
                    dRow("mobile") = dRow("mob2")
                    dRow("mob2") = String.Empty
                    myDt.ImportRow(dRow)
                End If
                If Trim(dRow("mob3") & String.Empty).Length > 0 Then
                    dRow("mobile") = dRow("mob3")
                    dRow("mob3") = String.Empty
                    myDt.ImportRow(dRow)
                End If
                If Trim(dRow("mob4") & String.Empty).Length > 0 Then
                    dRow("mobile") = dRow("mob4")
                    dRow("mob4") = String.Empty
                    myDt.ImportRow(dRow)
                End If
            Next


            ' Every row, including the imported ones, gets its search text, a sequence number and
            ' a cleared status before matching.
            For Each dRow As DataRow In myDt.Rows
                dRow("searchField") = dRow("lname") & " " & dRow("city")
                dRow("srno") = myCount
                dRow("sts") = ""
                ' Only mobiles exactly 10 characters long after trimming are checked against the
                ' service, so any other row stays with an empty sts.
                If Trim(dRow("mobile") & String.Empty).Length = 10 Then
                    If mlist.Count > 0 Then
                        For Each myList1 In mlist
                            ' A row is live only when the mobile, the active flag and the ledger
                            ' id all agree, so a number reused under another id does not count.
                            If myList1.Message = dRow("mobile") AndAlso myList1.Status = True AndAlso myList1.UniqueId = dRow("id") Then
                                dRow("sts") = "Live"
                                If Trim(myList1.Stock).Length > 0 Then
                                    dRow("stock") = myList1.Stock
                                End If
                                ' txtMsg and txtDash are overwritten on every match, so after the
                                ' loop they hold the values of the last live row found.
                                If Trim(myList1.Mf1).Length > 0 Then
                                    txtMsg.Text = myList1.Mf1
                                Else
                                    txtMsg.Text = String.Empty
                                End If
                                If Trim(myList1.Mf2).Length > 0 Then
                                    txtDash.Text = myList1.Mf2
                                Else
                                    txtDash.Text = String.Empty
                                End If
                                ' tIndex counts live rows for the label. Exit For stops at the
                                ' first matching reply item, so a row is counted once.
                                tIndex = tIndex + 1
                                Exit For
                            End If
                        Next
                    End If
                End If
                myCount = myCount + 1
            Next
            ' Sorting "sts desc" puts "Live" ahead of "", and then orders by name within each
            ' group.
            Dim dv As New DataView(myDt, "", "sts desc,lname", DataViewRowState.CurrentRows)
            DGV.DataSource = dv
            lblCount.Text = "Live : " & tIndex & " out of " & myDt.Rows.Count
        Catch ex As Exception
            ' Any failure in the query or the service call shows the full exception text, and the
            ' wait forms are still closed below.
            MsgBox(ex.ToString)
        End Try
        pleasewaitform.Close()
        WaitShadow.Close()
    End Sub
    ''' <summary>
    ''' Puts the grid's key hints in MainMdi's status strip while the grid has focus; DGV_Leave
    ''' clears them.
    ''' </summary>
    Private Sub DGV_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV.Enter
        MainMdi.ssCommand.Text = "Enter-Modify, F4-Message"
    End Sub
    Private Sub DGV_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV.Leave
        MainMdi.ssCommand.Text = ""
    End Sub
    Private Sub DGV_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGV.KeyDown
        ' Escape leaves through the quit path, without the save prompt.
        If e.KeyCode = Keys.Escape Then
            btnSaveQuit_Click(btnSaveQuit, New System.EventArgs())
        ElseIf e.KeyCode = Keys.Enter Then
            ' Editing needs a 10-character mobile, which is the same rule getCustomers uses to
            ' decide which rows can be live.
            If Trim(DGV("mobile", DGV.CurrentRow.Index).Value & String.Empty).Length = 10 Then
                myId = Val(DGV("id", DGV.CurrentRow.Index).Value)
                meAs = "edit"
                DGV.Enabled = False
                shadow("apt")
                ' An empty stock cell leaves txtStock with its previous text instead of blanking
                ' it.
                If (DGV("stock", DGV.CurrentRow.Index).Value & String.Empty).ToString.Length > 0 Then
                    txtStock.Text = DGV("stock", DGV.CurrentRow.Index).Value & String.Empty
                End If
                txtMsg.Text = DGV("mf1", DGV.CurrentRow.Index).Value & String.Empty
                txtDash.Text = DGV("mf2", DGV.CurrentRow.Index).Value & String.Empty
                txtStock.Focus()
            Else
                MsgBox("Please enter correct mobile number")
            End If
            ' Suppresses the grid's own Enter handling, which would move to the next row;
            ' BtnActivate later reads CurrentRow, so it must stay on the row being edited.
            e.Handled = True
        ElseIf e.KeyCode = Keys.Delete Then
            ' Delete asks for confirmation, then sends a delete to the service for the current row
            ' only.
            reply = MsgBox("Confirm Delete??", MsgBoxStyle.YesNo)
            If reply = vbYes Then
                DeleteUser()
            End If
        ElseIf e.KeyCode = Keys.F1 Then
            ' F1 opens the save prompt, whose Yes button runs Update_Customer and then closes the
            ' form.
            DGV.Enabled = False
            shadow("save")
            btnSaveYes.Focus()
        ElseIf e.KeyCode = Keys.F4 Then
            ' F4 opens the message panel pre-filled from the current row's mf1 and mf2 cells.
            DGV.Enabled = False
            txtMsgO.Text = DGV("mf1", DGV.CurrentRow.Index).Value & String.Empty
            txtDashO.Text = DGV("mf2", DGV.CurrentRow.Index).Value & String.Empty
            shadow("msg")
            txtMsgO.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Typed characters build an incremental search in lblSearch. + - * / and space (while the
    ''' search is empty) act as check-mark commands below, and some control keys are left to
    ''' JetLoad_KeyPress.
    ''' </summary>
    Private Sub DGV_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DGV.KeyPress
        Dim KeyAscii = Asc(e.KeyChar)
        JetLoadModule.JetLoad_KeyPress(KeyAscii, sender, Me)
        ' Enter and Escape go no further, because DGV_KeyDown handles them.
        If (KeyAscii = 13 Or KeyAscii = 27) Then
            Return
        End If
        ' The command characters and the listed control codes never reach the search text.
        If Not (KeyAscii = 43 Or KeyAscii = 45 Or KeyAscii = 42 Or KeyAscii = 47 Or (KeyAscii = 32 And lblSearch.Text.Trim.Length = 0) Or KeyAscii = 19 Or KeyAscii = 1 Or KeyAscii = 22 Or KeyAscii = 5) Then
            Dim k As Short
            ' for BACK SPACE
            If KeyAscii = 8 Then
                k = Len(Me.lblSearch.Text)
                If k > 0 Then
                    Me.lblSearch.Text = Mid(Me.lblSearch.Text, 1, k - 1)
                End If

            ElseIf Not (KeyAscii = 27 Or KeyAscii = 13 Or KeyAscii = 37 Or KeyAscii = 18 Or KeyAscii = 91) Then
                ' % and [ stay out: the view's LIKE filter below reads them as pattern characters.
                Me.lblSearch.Text = Me.lblSearch.Text + Chr(KeyAscii)
            End If

            ' Matches the text anywhere in searchField (name and city) or in lname. For example,
            ' typing "RA" filters with '%RA%', which keeps a row with searchField "RAM KUMAR
            ' PUNE". * is bracketed and ' is doubled so neither breaks the filter expression.
            If Not (KeyAscii = 27 Or KeyAscii = 13 Or KeyAscii = 37 Or KeyAscii = 18 Or KeyAscii = 91) Then
                Dim qry As String = " (searchfield like '%" & UCase(Replace(Replace(lblSearch.Text, "*", "[*]"), "'", "''")) & "%' OR lname like '%" & UCase(Replace(Replace(lblSearch.Text, "*", "[*]"), "'", "''")) & "%') "
                Dim dv As New DataView(myDt, qry, "sts desc,lname", DataViewRowState.CurrentRows)
                ' On no match, the grid keeps its last view, a "Not found" message is shown and
                ' the last typed character is removed. The search text therefore stays at the
                ' longest string that still matches.
                If dv.Count > 0 Then
                    DGV.DataSource = dv
                    ' After a search the label shows only the bare row count.
                    lblCount.Text = DGV.Rows.Count
                Else
                    MessageForm.meLoadFrom = Me
                    MessageForm.meFocusTo = DGV
                    MessageForm.msg1 = "Sorry !"
                    MessageForm.msg2 = Trim(lblSearch.Text)
                    MessageForm.msg3 = "Not found"
                    MessageForm.Show()
                    k = Len(Me.lblSearch.Text)
                    If k > 0 Then
                        Me.lblSearch.Text = Mid(Me.lblSearch.Text, 1, k - 1)
                    End If
                End If
            End If
        End If

        ' + checks the current row when it has a mobile, then moves down one row; on the last row
        ' it stays put.
        If KeyAscii = 43 Then

            If (DGV("mobile", DGV.CurrentRow.Index).Value & String.Empty).ToString.Trim().Length > 0 Then
                DGV("check", DGV.CurrentRow.Index).Value = True
            End If
            If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                DGV.Focus()
            End If
        End If

        ' - clears the current row's check when it has a mobile, then moves down.
        If KeyAscii = 45 Then
            If (DGV("mobile", DGV.CurrentRow.Index).Value & String.Empty).ToString.Trim().Length > 0 Then
                DGV("check", DGV.CurrentRow.Index).Value = False
            End If
            If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                DGV.Focus()
            End If
        End If
        ' Space, only while no search text is typed, toggles the check on rows that have a mobile
        ' and moves down.
        If KeyAscii = 32 And lblSearch.Text.Trim.Length = 0 Then
            If DGV("check", DGV.CurrentRow.Index).Value = True And (DGV("mobile", DGV.CurrentRow.Index).Value & String.Empty).ToString.Trim().Length > 0 Then
                DGV("check", DGV.CurrentRow.Index).Value = False
            ElseIf (DGV("mobile", DGV.CurrentRow.Index).Value & String.Empty).ToString.Trim().Length > 0 Then
                DGV("check", DGV.CurrentRow.Index).Value = True
            End If
            If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                DGV.Focus()
            End If
        End If
        ' * checks every visible row that has a mobile, while / below clears every visible row.
        If KeyAscii = 42 Then
            For myRow As Integer = 0 To DGV.Rows.Count - 1
                If (DGV("mobile", myRow).Value & String.Empty).ToString.Trim().Length > 0 Then
                    DGV.Rows(myRow).Cells("check").Value = True
                End If
            Next
        End If
        If KeyAscii = 47 Then
            For myRow As Integer = 0 To DGV.Rows.Count - 1
                DGV.Rows(myRow).Cells("check").Value = False
            Next
        End If
    End Sub
    ''' <summary>
    ''' Shared highlight for the edit and message text boxes: white on green while focused, blue on
    ''' light grey after.
    ''' </summary>
    Private Sub txtTopic_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDash.Enter, txtMsg.Enter, txtStock.Enter, txtDashO.Enter, txtMsgO.Enter
        sender.ForeColor = Color.White
        sender.BackColor = Color.DarkGreen
    End Sub
    Private Sub txtTopic_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDash.Leave, txtMsg.Leave, txtStock.Leave, txtDashO.Leave, txtMsgO.Leave
        sender.ForeColor = Color.Blue
        sender.BackColor = Color.WhiteSmoke
    End Sub
    ''' <summary>
    ''' Up and Down/Enter walk the edit panel by TabIndex. TabIndex 6 is treated as the last field
    ''' and jumps to BtnActivate, and Escape closes the panel without sending anything.
    ''' </summary>
    Private Sub txtTopic_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDash.KeyDown, txtMsg.KeyDown, txtStock.KeyDown
        If e.KeyCode = Keys.Escape Then
            panelApointment.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        ElseIf e.KeyCode = Keys.Up And sender.TabIndex > 0 Then
            SendKeys.Send("+{Tab}")
        ElseIf (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down) And sender.TabIndex < 6 Then
            SendKeys.Send("{Tab}")
        ElseIf (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down) And sender.TabIndex = 6 Then
            BtnActivate.Focus()
        End If
    End Sub
    ''' <summary>
    ''' ChangeTextForAll receives the key and the comma-separated stock choices allowed in this box.
    ''' </summary>
    Private Sub txtStock_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtStock.KeyPress
        ChangeTextForAll(Me, Asc(e.KeyChar), sender, "YES/NO, CURRENT, NO, STORE - A, STORE - B, STORE - C, STORE - D, STORE - e, STORE - F, STORE - G, STORE - H, STORE - i")
    End Sub
    ''' <summary>
    ''' The allowed account types depend on meLoadFor: four choices for customers and one for
    ''' salesmen.
    ''' </summary>
    Private Sub txtAccType_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If meLoadFor = "customer" Then
            ChangeTextForAll(Me, Asc(e.KeyChar), sender, "RETAILER, DISTRIBUTOR, SUPPLIER, ALL")
        ElseIf meLoadFor = "salesman" Then
            ChangeTextForAll(Me, Asc(e.KeyChar), sender, "SALES MAN")
        End If
    End Sub
    ''' <summary>
    ''' In the message panel, Enter moves to txtDashO, and Escape closes the panel and returns to
    ''' the grid.
    ''' </summary>
    Private Sub txtMsgO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMsgO.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtDashO.Focus()
        ElseIf e.KeyCode = Keys.Escape Then
            panelMessage.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        End If
    End Sub
    Private Sub txtDashO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDashO.KeyDown
        If e.KeyCode = Keys.Up Then
            txtMsgO.Focus()
        ElseIf e.KeyCode = Keys.Enter Then
            BtnActivate.Focus()
        ElseIf e.KeyCode = Keys.Escape Then
            panelMessage.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Sizes panelShadow to the chosen panel, offsets it 15 pixels right and down, and brings the
    ''' panel in front of it. Any other ref value shows nothing.
    ''' </summary>
    Private Sub shadow(ByVal ref As String)
        If ref = "apt" Then
            panelShadow.Width = panelApointment.Width
            panelShadow.Height = panelApointment.Height
            panelShadow.Left = panelApointment.Left + 15
            panelShadow.Top = panelApointment.Top + 15
            panelShadow.Visible = True
            panelApointment.Visible = True
            panelApointment.BringToFront()
        ElseIf ref = "save" Then
            panelShadow.Width = panelSave.Width
            panelShadow.Height = panelSave.Height
            panelShadow.Left = panelSave.Left + 15
            panelShadow.Top = panelSave.Top + 15
            panelShadow.Visible = True
            panelSave.Visible = True
            panelSave.BringToFront()
        ElseIf ref = "msg" Then
            panelShadow.Width = panelMessage.Width
            panelShadow.Height = panelMessage.Height
            panelShadow.Left = panelMessage.Left + 15
            panelShadow.Top = panelMessage.Top + 15
            panelShadow.Visible = True
            panelMessage.Visible = True
            panelMessage.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Copies the edit fields into the current grid row and marks it prn "YES", which is the flag
    ''' Update_Customer inserts on.
    ''' </summary>
    Private Sub Update_DGV()
        DGV("stock", DGV.CurrentRow.Index).Value = txtStock.Text
        DGV("msg1", DGV.CurrentRow.Index).Value = txtMsg.Text
        DGV("msg2", DGV.CurrentRow.Index).Value = txtDash.Text
        DGV("prn", DGV.CurrentRow.Index).Value = "YES"
        Count_Selected()
    End Sub
    ''' <summary>
    ''' Applies the message panel's two texts to every grid row, not just the checked ones.
    ''' </summary>
    Private Sub Update_DGV_Messages()
        For myRow As Integer = 0 To DGV.Rows.Count - 1
            DGV("msg1", myRow).Value = txtMsgO.Text
            DGV("msg2", myRow).Value = txtDashO.Text
        Next
        Count_Selected()
    End Sub
    ''' <summary>
    ''' Rewrites order_Customer from the grid: one delete for this account type, then one insert for
    ''' each row marked prn "YES", all on one open connection.
    ''' </summary>
    Private Sub Update_Customer()
        Dim i As Integer = 0
        Dim tot As Integer = 0
        Dim cn As New OleDb.OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Dim cmd As New OleDb.OleDbCommand
        cmd = New OleDb.OleDbCommand
        cmd.Connection = cn
        ' Every existing order_Customer row of this account type is removed first, when a grid row
        ' is marked prn = "YES". The table ends up holding only those rows; with none marked it is
        ' left as it is.
        cmd.CommandText = "delete from order_Customer  "
        If meLoadFor = "customer" Then
            cmd.CommandText = cmd.CommandText & " WHERE accType<>'SALES MAN' "
        ElseIf meLoadFor = "salesman" Then
            cmd.CommandText = cmd.CommandText & " WHERE accType='SALES MAN' "
        End If
        ' The delete runs only when at least one grid row is marked, so saving with no marks keeps
        ' the existing rows.
        If DGV.Rows.Cast(Of DataGridViewRow).Any(Function(r) Trim(r.Cells("prn").Value & String.Empty) = "YES") Then cmd.ExecuteNonQuery()
        ' Rows are walked from the top until myCustCount inserts are done. An exception, including
        ' reading past the last row, ends the loop. For example, with myCustCount 3 and marks on
        ' rows 2 and 5 of 10, DGV.Rows(10) throws and the loop stops after 2 inserts. With
        ' myCustCount 0 nothing is inserted.
        Do Until tot = myCustCount
            Try
                Dim row As System.Windows.Forms.DataGridViewRow = DGV.Rows(i)
                If Trim(row.Cells("prn").Value & String.Empty) = "YES" Then
                    cmd = New OleDb.OleDbCommand
                    cmd.Connection = cn
                    ' OleDb binds ? placeholders by position, so the AddWithValue calls must stay
                    ' in the same order as the column list; the @names are not matched.
                    cmd.CommandText = "INSERT INTO order_Customer(status,comptype,id,lname,adr,city,mobile,userid,passw,stock,accType,ledbal,msg1,msg2,msg3,unbill,lastLogin,deviceId,syncs) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                    cmd.Parameters.AddWithValue("@status", "ACTIVE")
                    ' A company type containing OPTICAL is stored unchanged, one containing
                    ' READYMADE is stored as just "READYMADE", and anything else is stored as
                    ' "GENERAL".
                    If InStr(comptype, "OPTICAL") > 0 Then
                        cmd.Parameters.AddWithValue("@comptype", comptype)
                    ElseIf InStr(comptype, "READYMADE") > 0 Then
                        cmd.Parameters.AddWithValue("@comptype", "READYMADE")
                    Else
                        cmd.Parameters.AddWithValue("@comptype", "GENERAL")
                    End If
                    cmd.Parameters.AddWithValue("@id", row.Cells("locId").Value)
                    cmd.Parameters.AddWithValue("@lname", row.Cells("loclname").Value)
                    cmd.Parameters.AddWithValue("@adr", Trim(row.Cells("add").Value & " " & row.Cells("add1").Value & " " & row.Cells("locCity").Value))
                    cmd.Parameters.AddWithValue("@city", row.Cells("loccity").Value)
                    cmd.Parameters.AddWithValue("@mobile", row.Cells("mobile").Value)
                    cmd.Parameters.AddWithValue("@userid", row.Cells("userid").Value)
                    cmd.Parameters.AddWithValue("@passw", row.Cells("passw").Value)
                    cmd.Parameters.AddWithValue("@stock", row.Cells("stock").Value)
                    cmd.Parameters.AddWithValue("@accType", row.Cells("accType").Value)
                    cmd.Parameters.AddWithValue("@ledbal", row.Cells("ledbal").Value)
                    cmd.Parameters.AddWithValue("@msg1", row.Cells("msg1").Value)
                    cmd.Parameters.AddWithValue("@msg2", row.Cells("msg2").Value)
                    cmd.Parameters.AddWithValue("@msg3", "")
                    cmd.Parameters.AddWithValue("@unbill", "")
                    cmd.Parameters.AddWithValue("@lastlogin", "")
                    cmd.Parameters.AddWithValue("@deviceId", "")
                    ' Each row is inserted as ACTIVE with syncs "N", and the login, device and
                    ' msg3 fields are blank.
                    cmd.Parameters.AddWithValue("@syncs", "N")
                    cmd.ExecuteNonQuery()
                    tot = tot + 1
                End If
            Catch ex As Exception
                Exit Do
            End Try
            i = i + 1
        Loop
        cn.Close()
    End Sub
    ''' <summary>
    ''' Counts grid rows with a non-empty mobile, not rows with a check mark, and shows that count
    ''' against myCustCount.
    ''' </summary>
    Private Sub Count_Selected()
        Dim i As Integer = 0
        For Each row As DataGridViewRow In DGV.Rows
            If Trim(row.Cells("mobile").Value & String.Empty).Length > 0 Then
                i = i + 1
            End If
        Next
        lblCount.Text = "Selected : " & i & " of " & myCustCount
    End Sub
    ''' <summary>
    ''' Focus colours shared by the three save-prompt buttons.
    ''' </summary>
    Private Sub btnSaveYes_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveYes.Enter, btnSaveNo.Enter, btnSaveQuit.Enter
        sender.ForeColor = Color.White
        sender.BackColor = Color.Blue
    End Sub
    Private Sub btnSaveNo_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveYes.Leave, btnSaveNo.Leave, btnSaveQuit.Leave
        sender.ForeColor = Color.Blue
        sender.BackColor = Color.White
    End Sub
    ''' <summary>
    ''' Escape on any save-prompt button acts as No, closing the prompt and returning to the grid.
    ''' </summary>
    Private Sub btnSaveYes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btnSaveYes.KeyDown, btnSaveNo.KeyDown, btnSaveQuit.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnSaveNo_Click(btnSaveNo, New System.EventArgs())
        End If
    End Sub
    ''' <summary>
    ''' Yes saves to order_Customer and then closes the form through the quit path.
    ''' </summary>
    Private Sub btnSaveYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveYes.Click
        Update_Customer()
        btnSaveQuit_Click(btnSaveQuit, New System.EventArgs())
    End Sub
    Private Sub btnSaveNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveNo.Click
        panelSave.Visible = False
        panelShadow.Visible = False
        DGV.Enabled = True
        DGV.Focus()
    End Sub
    ''' <summary>
    ''' Runs loadframe, and when the caller was mainform (compared by Name) re-enables and focuses
    ''' it, then closes this form and ShadowForm1.
    ''' </summary>
    Private Sub btnSaveQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveQuit.Click
        loadframe()
        If meLoadFrom.Name = mainform.Name Then
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
        End If
        Me.Close()
        ShadowForm1.Close()
    End Sub
    ''' <summary>
    ''' Needs at least one checked row. WavesSMSForm gets the grid itself and the names of the
    ''' columns to read, plus a message template with #...# placeholders. This form is disabled here
    ''' and is re-enabled in this method only when nothing is checked.
    ''' </summary>
    Private Sub pbSMS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSMS.Click
        Me.Enabled = False
        Dim myTot As Integer = 0
        For Each row As DataGridViewRow In DGV.Rows
            If row.Cells("check").Value = True Then
                myTot = myTot + 1
            End If
        Next
        If myTot > 0 Then
            ShadowForm2.Close()
            ShadowForm2.Show()
            WavesSMSForm.meLoadFrom = Me.Name
            WavesSMSForm.meFocusTo = DGV
            WavesSMSForm.myMobileName = "locmobile"
            WavesSMSForm.myMobileVeify = "mobile"
            WavesSMSForm.myLoginId = "logOn"
            WavesSMSForm.myBranch = "braOn"
            WavesSMSForm.myUserId = "userid"
            WavesSMSForm.myPassWord = "passw"
            WavesSMSForm.txtTo.Text = "SELECTED"
            WavesSMSForm.txtTo.ReadOnly = True
            WavesSMSForm.myDGV = DGV
            WavesSMSForm.txtMessage.Text = "Dear Customer, Download Order App from Play Store Your Mobile Verify No=#MOBILEV#,Login ID=#LOGINID#,Branch=#BRANCH#,User ID=#USERID#,Password=#PASS# from " & Setting.SmsSignature
            ShadowForm2.ShadoAlign(WavesSMSForm)
            WavesSMSForm.txtTo.Focus()
        Else
            MsgBox("Please Select at least one Record")
            Me.Enabled = True
            DGV.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Sends a create request for the current row with the edit panel's stock and message fields.
    ''' Only a true Status closes the panel and marks the row Live; otherwise the panel stays open.
    ''' </summary>
    Private Sub BtnActivate_Click(sender As Object, e As EventArgs) Handles BtnActivate.Click
        Dim cust As New AppUserByCustomerClass
        cust.Custid = CuInfo.licNo
        cust.Custbranch = compid
        cust.UserId = DGV("id", DGV.CurrentRow.Index).Value
        cust.UserMobile = DGV("mobile", DGV.CurrentRow.Index).Value
        cust.Lname = DGV("lname", DGV.CurrentRow.Index).Value
        cust.Lcity = DGV("city", DGV.CurrentRow.Index).Value
        cust.Stock = txtStock.Text
        cust.Mf1 = txtMsg.Text
        cust.Mf2 = txtDash.Text
        If meLoadFor = "salesman" Then
            cust.Stype = "S"
        Else
            cust.Stype = "C"
        End If
        Dim jsonStringLv As String = String.Empty
        Dim javaScriptSerializerLv As New JavaScriptSerializer()
        jsonStringLv = javaScriptSerializerLv.Serialize(cust)
        Dim apiClient = New appLoginSer.appLoginSer1
        Dim responce As String = apiClient.CreateCustomerSalesMan_AppLogin(jsonStringLv)
        Dim myList1 = javaScriptSerializerLv.Deserialize(Of ResponceClass)(responce)
        If myList1.Status = True Then
            BtnCancel_Click(BtnCancel, New EventArgs())
            ' Marks every myDt row sharing this id and mobile. The grid shows a view over myDt, so
            ' the change appears there and the sorted view may move the row.
            Dim dvr As DataRow() = myDt.Select("id='" & DGV("id", DGV.CurrentRow.Index).Value & "' AND mobile='" & DGV("mobile", DGV.CurrentRow.Index).Value & "'")
            For xi = 0 To dvr.Length - 1
                dvr(xi)("sts") = "Live"
            Next
        End If
    End Sub
    ''' <summary>
    ''' Closes whichever popup is open and gives the grid back focus.
    ''' </summary>
    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        panelApointment.Visible = False
        panelMessage.Visible = False
        panelShadow.Visible = False
        DGV.Enabled = True
        DGV.Focus()
    End Sub
    ''' <summary>
    ''' Sends a delete request built like the activation payload. On success, the current row's
    ''' status cell is cleared, which also updates the underlying myDt row.
    ''' </summary>
    Private Sub DeleteUser()
        Dim cust As New AppUserByCustomerClass
        cust.Custid = CuInfo.licNo
        cust.Custbranch = compid
        cust.UserId = DGV("id", DGV.CurrentRow.Index).Value
        cust.UserMobile = DGV("mobile", DGV.CurrentRow.Index).Value
        cust.Lname = DGV("lname", DGV.CurrentRow.Index).Value
        cust.Lcity = DGV("city", DGV.CurrentRow.Index).Value
        cust.Stock = txtStock.Text
        cust.Mf1 = txtMsg.Text
        cust.Mf2 = txtDash.Text
        If meLoadFor = "salesman" Then
            cust.Stype = "S"
        Else
            cust.Stype = "C"
        End If
        Dim jsonStringLv As String = String.Empty
        Dim javaScriptSerializerLv As New JavaScriptSerializer()
        jsonStringLv = javaScriptSerializerLv.Serialize(cust)
        Dim apiClient = New appLoginSer.appLoginSer1
        Dim responce As String = apiClient.DeleteCustomerSalesMan_AppLogin(jsonStringLv)
        Dim myList1 = javaScriptSerializerLv.Deserialize(Of ResponceClass)(responce)
        If myList1.Status = True Then
            MsgBox("Deleted")
            DGV("sts", DGV.CurrentRow.Index).Value = ""
        End If
    End Sub

    ''' <summary>
    ''' Copies live status from the previous branch. It reads the service list for
    ''' Get_PreviousAlfaNumericValue(compid), and for each local row found live there it sends a
    ''' create under the current compid. myDt must already be loaded by getCustomers.
    ''' </summary>
    Private Sub lblCount_DoubleClick(sender As Object, e As EventArgs) Handles lblCount.DoubleClick
        reply = MsgBox("Are you sure to import list from last year", MsgBoxStyle.YesNo)
        If reply = vbYes Then

            WaitShadow.Close()
            pleasewaitform.lblMsg1.Text = "Gettig Users List"
            WaitShadow.Show()
            WaitShadow.ShadoAlign(pleasewaitform)
            pleasewaitform.Refresh()
            WaitShadow.Refresh()
            Dim myCount As Integer = 0
            Dim tIndex As Integer = 0
            Dim mlist As New List(Of ResponceClass)
            ' No extra mobile rows are added here; the split already made by getCustomers is
            ' reused.
            If myDt.Rows.Count > 0 Then
                Dim myCust As New AppUserByCustomerClass
                myCust.Custid = CuInfo.licNo
                myCust.Custbranch = Get_PreviousAlfaNumericValue(compid)
                myCust.Dtype = UCase(Mid(meLoadFor, 1, 1))
                Dim jsonStringLv As String = String.Empty
                Dim javaScriptSerializerLv As New JavaScriptSerializer()
                jsonStringLv = javaScriptSerializerLv.Serialize(myCust)
                Dim apiClient = New appLoginSer.appLoginSer1
                Dim responce As String = apiClient.GetListStatusCustomerSalesMan_AppLogin(jsonStringLv)
                mlist = javaScriptSerializerLv.Deserialize(Of List(Of ResponceClass))(responce)
            End If


            For Each dRow As DataRow In myDt.Rows
                dRow("searchField") = dRow("lname") & " " & dRow("city")
                dRow("srno") = myCount
                dRow("sts") = ""
                ' The same matching rules as getCustomers apply: a 10-character mobile plus
                ' agreement on mobile, active flag and id.
                If Trim(dRow("mobile") & String.Empty).Length = 10 Then
                    If mlist.Count > 0 Then
                        For Each myList1 In mlist
                            If myList1.Message = dRow("mobile") AndAlso myList1.Status = True AndAlso myList1.UniqueId = dRow("id") Then
                                dRow("sts") = "Live"
                                If Trim(myList1.Stock).Length > 0 Then
                                    dRow("stock") = myList1.Stock
                                End If
                                If Trim(myList1.Mf1).Length > 0 Then
                                    txtMsg.Text = myList1.Mf1
                                Else
                                    txtMsg.Text = String.Empty
                                End If
                                If Trim(myList1.Mf2).Length > 0 Then
                                    txtDash.Text = myList1.Mf2
                                Else
                                    txtDash.Text = String.Empty
                                End If
                                tIndex = tIndex + 1
                                ' The new login copies stock and both message fields from the
                                ' previous branch's reply, not from the edit panel.
                                Dim myCust As New AppUserByCustomerClass
                                myCust.Custid = CuInfo.licNo
                                myCust.Custbranch = compid
                                myCust.UserId = dRow("id")
                                myCust.UserMobile = dRow("mobile")
                                myCust.Lname = dRow("Lname")
                                myCust.Lcity = dRow("city")
                                myCust.Stock = myList1.Stock
                                myCust.Mf1 = myList1.Mf1
                                myCust.Mf2 = myList1.Mf2
                                If meLoadFor = "salesman" Then
                                    myCust.Stype = "S"
                                Else
                                    myCust.Stype = "C"
                                End If
                                Dim jsonStringLv1 As String = String.Empty
                                Dim javaScriptSerializerLv As New JavaScriptSerializer()
                                jsonStringLv1 = javaScriptSerializerLv.Serialize(myCust)
                                Dim apiClient = New appLoginSer.appLoginSer1
                                Dim responce As String = apiClient.CreateCustomerSalesMan_AppLogin(jsonStringLv1)
                                Dim myList3 = javaScriptSerializerLv.Deserialize(Of ResponceClass)(responce)
                                ' A failed create leaves the row marked Live locally and moves to
                                ' the next row, just as a success does.
                                If myList3.Status = False Then
                                    Exit For
                                End If
                                Exit For
                            End If
                        Next
                    End If
                End If
                myCount = myCount + 1
            Next
            ' The label counts rows found live in the previous branch, not the creates that
            ' succeeded.
            lblCount.Text = "Live : " & tIndex & " out of " & myDt.Rows.Count
            pleasewaitform.Close()
            WaitShadow.Close()
        End If
    End Sub
End Class
