Imports System.Data.OleDb

''' <summary>
''' The start-up steps between the login database and the desktop that LoginForm, MainMdi and
''' mainform call: the users (loginDt), the companies and years (CompDT, CompUserDT), the licence
''' holder and dealer on the desktop, and the menus of the opened company's type.
''' </summary>
Partial Module StartUpModule

    ''' <summary>The rows of table login (id, name, pass, soft, remark, used, ...).</summary>
    Public loginDt As New DataTable

    ''' <summary>Reads table login of the login database into loginDt, off the window thread.</summary>
    Public Async Function GetTableLogin() As Task(Of Boolean)
        Dim dt As DataTable = Await Task.Run(Function()
                                                 Dim t As New DataTable
                                                 Using cn As New OleDbConnection(connectionStringLogin)
                                                     Dim da As New OleDbDataAdapter("select * from login order by id", cn)
                                                     da.Fill(t)
                                                 End Using
                                                 Return t
                                             End Function)
        loginDt = dt
        Return True
    End Function

    ''' <summary>
    ''' Shows the licence holder (or DEMO) and the dealer on the desktop and the licence type and
    ''' version in the header, from what GetLicenseInfo read.
    ''' </summary>
    Public Sub mscdlrnm()
        SetLicenseInfo()
    End Sub

    ''' <summary>
    ''' Reads the company and year rows (table company) and the per-user company rights
    ''' (usercompany) of the login database into CompDT and CompUserDT; usercompany is made first
    ''' when the login database lacks it (WavesSelfDoctor.CreateTable_UserWiseCompany).
    ''' </summary>
    Public Sub Load_CompanyTables()
        CreateTable_UserWiseCompany()
        Dim comp As New DataTable
        Dim users As New DataTable
        Using cn As New OleDbConnection(connectionStringLogin)
            cn.Open()
            Dim da As New OleDbDataAdapter("select * from company order by id", cn)
            da.Fill(comp)
            Dim daU As New OleDbDataAdapter("select * from usercompany", cn)
            daU.Fill(users)
        End Using
        CompDT = comp
        CompUserDT = users
    End Sub

    ''' <summary>
    ''' Puts the menu bar back after a company is opened (unloadframe hid and disabled it): every top
    ''' menu enabled, the ones of another line of business hidden.
    ''' </summary>
    Public Sub menuload(companyType As String)
        For Each item As ToolStripItem In mainform.MainMenu.Items
            item.Enabled = True
            item.Visible = IsMenuForCompanyType(item.Name, companyType)
        Next
        mainform.MainMenu.Visible = True
    End Sub
End Module
