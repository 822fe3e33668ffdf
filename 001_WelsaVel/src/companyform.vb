''' <summary>
''' The company list shown after the login (Module1.calander_showhide_function, calenderform) and
''' when a company is left (GateWayFrom Esc, a new year or a quit). Enter opens the chosen company:
''' its details are loaded (getcompname) and GateWayFrom offers its years (select, backup, restore,
''' delete, new, updation). F2 creates a company through newcompanyform; Esc ends the program.
''' </summary>
Public Class companyform

    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub companyform_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Load_Color_From_ColorMenu(ColorMenu.Window1)
        Me.BackColor = ColorFormBack
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight2 - Me.Height) / 2
        SharedFunctions.FormatDataGridView(DGV, SharedFunctions.StyleGrid.Bold, ColorFormBack, "Courier New", ColorTextFore, ColorSelectedBack, ColorSelectedFore, 6)
        DGV.Columns.Clear()
        DGV.Columns.Add("id", "ID")
        DGV.Columns("id").Width = 70
        DGV.Columns.Add("compname", "COMPANY")
        DGV.Columns("compname").Width = 330
        DGV.Columns.Add("comptype", "TYPE")
        DGV.Columns("comptype").Width = 180
        Load_CompanyTables()
        Load_CompanyList()
    End Sub

    ''' <summary>
    ''' Lists the companies (type 'ZZZZZ') of CompDT that the user may open: a single-company user
    ''' sees the ids beginning with his letter, a user with usercompany rows sees those companies.
    ''' </summary>
    Public Sub Load_CompanyList()
        DGV.Rows.Clear()
        Dim allowed As New List(Of String)
        If CompUserDT.Rows.Count > 0 Then
            For Each r As DataRow In CompUserDT.Select("userid=" & currentuserID, "compid")
                Dim cid As String = Trim(r("compid") & String.Empty)
                allowed.Add(If(cid.Length = 5, Mid(cid, 1, 2), Mid(cid, 1, 1)))
            Next
        End If
        For Each dr As DataRow In CompDT.Select("type='ZZZZZ'", "id")
            Dim id As String = Trim(dr("id") & String.Empty)
            Dim prefix As String = If(id.Length = 5, Mid(id, 1, 2), Mid(id, 1, 1))
            If UserPower.UserForSingleCompany <> "0" AndAlso Mid(id, 1, 1) <> UserPower.UserForSingleCompany Then Continue For
            If allowed.Count > 0 AndAlso Not allowed.Contains(prefix) Then Continue For
            DGV.Rows.Add(id, dr("compname") & String.Empty, dr("comptype") & String.Empty)
        Next
    End Sub

    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Enter AndAlso DGV.CurrentRow IsNot Nothing Then
            e.Handled = True
            compid = DGV("id", DGV.CurrentRow.Index).Value
            getcompname()
            Me.Close()
            ShadowForm.Close()
            ShadowForm.Show()
            ShadowForm.ShadoAlign(GateWayFrom)
        ElseIf e.KeyCode = Keys.F2 Then
            e.Handled = True
            Me.Enabled = False
            newcompanyform.CheckComp = "new"
            newcompanyform.Show()
            newcompanyform.txtName.Focus()
        ElseIf e.KeyCode = Keys.Escape Then
            End
        End If
    End Sub

    Private Sub companyform_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' A first start has no company yet: the company master opens at once.
        If DGV.Rows.Count = 0 Then
            Me.Enabled = False
            newcompanyform.CheckComp = "directAdd"
            newcompanyform.Show()
            newcompanyform.txtName.Focus()
        Else
            DGV.Focus()
        End If
    End Sub
End Class
