Imports System.Data.OleDb

''' <summary>
''' The company master. CheckComp says what it does: "new" (F2 in companyform) and "directAdd"
''' (the first company of a new installation) create a company and its first financial year from
''' the template gnxd.dll; "edit" (Help > Modify Company) rewrites the company's details;
''' "register" (Help > Register Your Company) names the open company after one of the companies of
''' the licence file, which registers it (Registration_Module). Enter moves field to field; Enter
''' in the last field asks saveform, which calls compaddedit.
''' </summary>
Public Class newcompanyform
    Public CheckComp As String = "new"
    ''' <summary>"directedit": opened from the menu while a company is open.</summary>
    Public meLoadAs As String = String.Empty
    ''' <summary>"user": an operator other than the administrator; the company name stays as it is.</summary>
    Public meAsUser As String = String.Empty
    ''' <summary>The business types (column comptype) offered by the selection list on txtComptype.</summary>
    Public myDtComptype As New DataTable
    Private myCompany As New CompanyCreateInfoClass

    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub newcompanyform_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Load_Color_From_ColorMenu(ColorMenu.Window1)
        Me.BackColor = ColorFormBack
        TabPage1.BackColor = ColorFormBack
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight2 - Me.Height) / 2
        myDtComptype = New DataTable
        myDtComptype.Columns.Add("comptype", GetType(String))
        For Each typ As String In {"BAR", "BRICKS", "CHEMIST SHOP", "ELECTRIC SERVICE", "FINANCE COMPANY", "FROZEN RENT", "HOSPITAL",
                                   "INTERNET SERVICE PROVIDER", "LABORATORY", "MANDI", "MANUF", "OPTICALS", "OPTICALS RETAILER",
                                   "PERSONAL ACCOUNTENT", "PETROL PUMP", "PHARMA", "PUC", "READYMADE", "RESTAURANTS", "SCHOOL",
                                   "SIZE WISE", "TIMBER MERCHANT", "TRANSPORT", "WATER WORKS", "WINE STORE"}
            myDtComptype.Rows.Add(typ)
        Next
        txtCode.ReadOnly = True
        If CheckComp = "new" Or CheckComp = "directAdd" Then
            lblTitle.Text = "NEW COMPANY"
            txtCode.Text = NextCompanyId()
            ' The financial year runs April to March; the one containing today is offered.
            Dim fromYear As Integer = If(Today.Month >= 4, Today.Year, Today.Year - 1)
            txtFrom.Text = "01-04-" & fromYear
            txtTo.Text = "31-03-" & (fromYear + 1)
        Else
            lblTitle.Text = If(CheckComp = "register", "REGISTER COMPANY", "MODIFY COMPANY")
            lblFrom.Visible = False : txtFrom.Visible = False
            lblTo.Visible = False : txtTo.Visible = False
        End If
        If meAsUser = "user" Then txtName.ReadOnly = True
    End Sub

    ''' <summary>
    ''' The id of the next company: "A01" for the first, else the one after the last company id
    ''' (CompanyModule.getnewidforcomp: "A01" gives "B01", "Z01" gives "AA001").
    ''' </summary>
    Private Function NextCompanyId() As String
        Dim lastId As String = String.Empty
        For Each dr As DataRow In CompDT.Select("type='ZZZZZ'")
            Dim id As String = Trim(dr("id") & String.Empty)
            If lastId.Length = 0 OrElse id.Length > lastId.Length OrElse (id.Length = lastId.Length AndAlso String.CompareOrdinal(id, lastId) > 0) Then lastId = id
        Next
        If lastId.Length = 0 Then Return "A01"
        Dim keep As String = compid
        compid = lastId
        getnewidforcomp()
        Dim newId As String = compid
        compid = keep
        Return newId
    End Function

    ''' <summary>Shows the company row (type 'ZZZZZ') with this id.</summary>
    Public Sub LoadDetail(id As String)
        For Each dr As DataRow In CompDT.Select("type='ZZZZZ' and id='" & Replace(id & String.Empty, "'", "''") & "'")
            myCompany = New CompanyCreateInfoClass With {
                .Id = Trim(dr("id") & String.Empty), .Compname = dr("compname") & String.Empty, .Compadd = dr("compadd") & String.Empty,
                .Compadd1 = dr("compadd1") & String.Empty, .Compadd2 = dr("compadd2") & String.Empty, .Pincode = dr("pincode") & String.Empty,
                .State = dr("state") & String.Empty, .Cont = dr("cont") & String.Empty, .Shname = dr("shname") & String.Empty,
                .Compjuri = dr("compjuri") & String.Empty, .Compphone = dr("compphone") & String.Empty, .Compmobile = dr("compmobile") & String.Empty,
                .Comptin = dr("comptin") & String.Empty, .Compcst = dr("compcst") & String.Empty, .Stno = dr("stno") & String.Empty,
                .Panno = dr("panno") & String.Empty, .Compdl = dr("compdl") & String.Empty, .Compmdl = dr("compmdl") & String.Empty,
                .Compemail = dr("compemail") & String.Empty, .Compweb = dr("compweb") & String.Empty, .Compdata = dr("compdata") & String.Empty,
                .Remarkrepo = dr("remarkrepo") & String.Empty, .Comptype = dr("comptype") & String.Empty, .Foldersync = dr("foldersync") & String.Empty,
                .Branchsync = dr("branchsync") & String.Empty, .Images = dr("images") & String.Empty, .Images1 = dr("images1") & String.Empty,
                .Bankn1 = dr("bankn1") & String.Empty, .Banka1 = dr("banka1") & String.Empty, .Banki1 = dr("banki1") & String.Empty,
                .Bankb1 = dr("bankb1") & String.Empty, .Bankn2 = dr("bankn2") & String.Empty, .Banka2 = dr("banka2") & String.Empty,
                .Banki2 = dr("banki2") & String.Empty, .Bankb2 = dr("bankb2") & String.Empty, .Term1 = dr("term1") & String.Empty,
                .Term2 = dr("term2") & String.Empty, .Term3 = dr("term3") & String.Empty, .Term4 = dr("term4") & String.Empty,
                .Term5 = dr("term5") & String.Empty, .Term6 = dr("term6") & String.Empty, .Term7 = dr("term7") & String.Empty,
                .Decl1 = dr("decl1") & String.Empty, .Decl2 = dr("decl2") & String.Empty, .Decl3 = dr("decl3") & String.Empty,
                .Decl4 = dr("decl4") & String.Empty}
        Next
        txtCode.Text = myCompany.Id
        txtName.Text = myCompany.Compname
        txtShort.Text = myCompany.Shname
        txtAdd.Text = myCompany.Compadd
        txtAdd1.Text = myCompany.Compadd1
        txtCity.Text = myCompany.Compadd2
        txtPin.Text = myCompany.Pincode
        txtState.Text = myCompany.State
        txtPhone.Text = myCompany.Compphone
        txtMobile.Text = myCompany.Compmobile
        txtEmail.Text = myCompany.Compemail
        txtGST.Text = myCompany.Compcst
        txtPan.Text = myCompany.Panno
        txtJuri.Text = myCompany.Compjuri
        txtComptype.Text = myCompany.Comptype
    End Sub

    ''' <summary>
    ''' Saves the company (saveform's Yes). "edit" rewrites the company row. "new"/"directAdd" add
    ''' the company row and its first year row, marked unregistered when a licence file is loaded
    ''' that does not name the company, copy the template data file for the year and open it.
    ''' </summary>
    Public Sub compaddedit()
        With myCompany
            .Id = Trim(txtCode.Text)
            .Compname = Trim(txtName.Text)
            .Shname = Trim(txtShort.Text)
            .Compadd = Trim(txtAdd.Text)
            .Compadd1 = Trim(txtAdd1.Text)
            .Compadd2 = Trim(txtCity.Text)
            .Pincode = Trim(txtPin.Text)
            .State = Trim(txtState.Text)
            .Compphone = Trim(txtPhone.Text)
            .Compmobile = Trim(txtMobile.Text)
            .Compemail = Trim(txtEmail.Text)
            .Compcst = Trim(txtGST.Text)
            .Panno = Trim(txtPan.Text)
            .Compjuri = Trim(txtJuri.Text)
            .Comptype = Trim(txtComptype.Text)
        End With
        Try
            If CheckComp = "edit" Then
                If Not UpdateComapny(myCompany) Then MsgBox("Company not saved")
                Load_CompanyTables()
                If meLoadAs = "directedit" Then getcompname()
                Exit Sub
            End If
            Dim regdetail As String = If(foundexe AndAlso Not LicenceNamesCompany(myCompany.Compname), "Un/Reg", "")
            Using cn As New OleDbConnection(connectionStringLogin)
                cn.Open()
                Dim cmd As New OleDbCommand("insert into company(compfrom,compto,id,type,regdetail) values(?,?,?,'ZZZZZ',?)", cn)
                cmd.Parameters.AddWithValue("@compfrom", Trim(txtFrom.Text))
                cmd.Parameters.AddWithValue("@compto", Trim(txtTo.Text))
                cmd.Parameters.AddWithValue("@id", myCompany.Id)
                cmd.Parameters.AddWithValue("@regdetail", regdetail)
                cmd.ExecuteNonQuery()
                cmd = New OleDbCommand("insert into company(compfrom,compto,id,type,regdetail) values(?,?,?,'ZZZZZYYYY',?)", cn)
                cmd.Parameters.AddWithValue("@compfrom", Trim(txtFrom.Text))
                cmd.Parameters.AddWithValue("@compto", Trim(txtTo.Text))
                cmd.Parameters.AddWithValue("@id", myCompany.Id)
                cmd.Parameters.AddWithValue("@regdetail", regdetail)
                cmd.ExecuteNonQuery()
            End Using
            UpdateComapny(myCompany)
            compid = myCompany.Id
            copyhmstonewdata(myCompany.Compname)
            ' The new company is the active one: its details, year and data connection are loaded
            ' for the structure update that saveform runs next. The open company list shows it too
            ' (under Mono saveform's Close leaves the disabled list open).
            Load_CompanyTables()
            companyform.Load_CompanyList()
            getcompname()
            getcompYear()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>Fields in the order Enter walks them; the year fields only when a company is created.</summary>
    Private Function InputOrder() As List(Of TextBox)
        Dim list As New List(Of TextBox) From {txtName, txtShort, txtAdd, txtAdd1, txtCity, txtPin, txtState, txtPhone, txtMobile, txtEmail, txtGST, txtPan, txtJuri, txtComptype}
        If txtFrom.Visible Then list.Add(txtFrom) : list.Add(txtTo)
        Return list
    End Function

    Private Sub Field_KeyDown(sender As Object, e As KeyEventArgs) Handles txtName.KeyDown, txtShort.KeyDown, txtAdd.KeyDown, txtAdd1.KeyDown, txtCity.KeyDown, txtPin.KeyDown, txtState.KeyDown,
            txtPhone.KeyDown, txtMobile.KeyDown, txtEmail.KeyDown, txtGST.KeyDown, txtPan.KeyDown, txtJuri.KeyDown, txtComptype.KeyDown, txtFrom.KeyDown, txtTo.KeyDown
        If e.KeyCode = Keys.Escape Then
            e.Handled = True
            CloseMe()
        ElseIf e.KeyCode = Keys.Space AndAlso sender Is txtComptype AndAlso txtComptype.Text.Trim.Length = 0 Then
            e.SuppressKeyPress = True
            Me.Enabled = False
            sltIndex += 1
            newSelectionListForm(sltIndex) = New SelectionListTemproryForm
            newSelectionListForm(sltIndex).meLoadAs = Me.Name
            newSelectionListForm(sltIndex).meLoadFrom = Me
            newSelectionListForm(sltIndex).myFieldName = "comptype"
            newSelectionListForm(sltIndex).myTableName = ""
            newSelectionListForm(sltIndex).meFocusTo = txtComptype
            newSelectionListForm(sltIndex).lblTitle.Text = "SELECT BUSINESS TYPE"
            IndexShadow += 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
            newSelectionListForm(sltIndex).DGV.Focus()
        ElseIf e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            Dim order As List(Of TextBox) = InputOrder()
            Dim at As Integer = order.IndexOf(CType(sender, TextBox))
            If at < order.Count - 1 Then
                order(at + 1).Focus()
            ElseIf ReadyToSave() Then
                Me.Enabled = False
                AddHandler saveform.FormClosed, AddressOf saveform_FormClosed
                saveform.Show()
                saveform.Activate()
            End If
        End If
    End Sub

    ''' <summary>A company needs a name, and a new one a valid year (dd-MM-yyyy, From before To).</summary>
    Private Function ReadyToSave() As Boolean
        If txtName.Text.Trim.Length = 0 Then
            MsgBox("Please enter the company name")
            txtName.Focus()
            Return False
        End If
        If txtFrom.Visible Then
            Dim dFrom, dTo As Date
            If Not Date.TryParseExact(Trim(txtFrom.Text), "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.None, dFrom) OrElse
               Not Date.TryParseExact(Trim(txtTo.Text), "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.None, dTo) OrElse dTo <= dFrom Then
                MsgBox("Please enter the financial year as dd-MM-yyyy")
                txtFrom.Focus()
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>saveform's No leaves the company master open to go on editing.</summary>
    Private Sub saveform_FormClosed(sender As Object, e As FormClosedEventArgs)
        RemoveHandler CType(sender, Form).FormClosed, AddressOf saveform_FormClosed
        If Not Me.IsDisposed Then
            Me.Enabled = True
            txtName.Focus()
        End If
    End Sub

    ''' <summary>Shows the list of the licence's companies for "register", with its shadow.</summary>
    Public Sub Shadow(ref As String)
        If ref = "register" Then
            DGV.Columns.Clear()
            DGV.Columns.Add("cname", "COMPANY")
            DGV.Columns("cname").Width = 330
            DGV.Columns.Add("licno", "LICENCE NO.")
            DGV.Columns("licno").Width = 150
            DGV.Rows.Clear()
            For Each dr As DataRow In CompTempDT.Rows
                DGV.Rows.Add(dr("cname") & String.Empty, dr("licno") & String.Empty)
            Next
            If DGV.Rows.Count = 0 Then lblRegister.Text = "NO LICENCE FILE LOADED"
            panelShadow.Width = panelRegister.Width
            panelShadow.Height = panelRegister.Height
            panelShadow.Left = panelRegister.Left + 15
            panelShadow.Top = panelRegister.Top + 15
            panelShadow.Visible = True
            panelRegister.Visible = True
            panelRegister.BringToFront()
        End If
    End Sub

    Private Async Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Escape Then
            e.Handled = True
            CloseMe()
        ElseIf e.KeyCode = Keys.Enter AndAlso DGV.CurrentRow IsNot Nothing Then
            e.Handled = True
            ' The company takes the licensed name; the licence then registers it.
            myCompany.Compname = DGV("cname", DGV.CurrentRow.Index).Value & String.Empty
            UpdateComapny(myCompany)
            Await ValidateRegistration()
            Load_CompanyTables()
            getcompname()
            getcompYear()
            CloseMe()
        End If
    End Sub

    ''' <summary>Back to where the master was opened from.</summary>
    Private Sub CloseMe()
        Me.Close()
        If CheckComp = "register" Then
            mainform.Enabled = True
            loadframe()
        ElseIf CheckComp = "new" Or CheckComp = "directAdd" Then
            companyform.Enabled = True
            companyform.DGV.Focus()
        End If
    End Sub
End Class
