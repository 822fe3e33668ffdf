' Shows users grouped under their user groups in a scrolling panel, each user card listing the
' branches that user can reach. LoadData reads login and powers rows into UserDt, then for each
' group row adds a group header followed by that group's user cards, shading alternate cards with
' the counter i. Branch text comes from the per-user company list in udt when that list has any
' rows, otherwise from character 145 of pow1, or else " All". The Enter, Leave and Click handlers
' trace the event source back to its card by its index in the panel. The close button closes the
' form and hands focus back to the main form.
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.ComponentModel

Public Class UserListNewForm
    Dim UserDt As New DataTable
    Private Sub UserListNewForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Width = 830
        Me.Height = 550
        ' Centres the form inside mainwidth by mainheight2; for example, a mainwidth of 1230 gives
        ' Left = (1230 - 830) / 2 = 200.
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight2 - Me.Height) / 2
    End Sub

    ''' <summary>
    ''' The form is made an MDI child of MainMdi right after the designer controls exist, and
    ''' mainform is shown along with it.
    ''' </summary>
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    Dim udt As New DataTable
    Public Sub LoadData()

        Dim cmd As New OleDb.OleDbConnection
        cmd.ConnectionString = connectionStringLogin
        cmd.Open()
        Dim str As String = String.Empty
        ' The two queries differ only in the string function each source understands, substring or
        ' mid, and both sort by character 145 of pow1 and then by name.
        If DataFrom = "server" Then
            str = "select L.*,p.username as mobileno,P.pow1 from login as l,powers as p where p.userid=l.id order by substring(p.pow1,145,1),name "
        Else
            str = "select L.*,p.username as mobileno,P.pow1 from login as l,powers as p where p.userid=l.id order by mid(p.pow1,145,1),name "
        End If
        Dim sda As New OleDb.OleDbDataAdapter(str, cmd)
        UserDt = New DataTable
        sda.Fill(UserDt)
        cmd.Close()
        ' i is reset here and keeps counting across all groups, so the shading alternates over the
        ' whole list rather than restarting in each group.
        i = 0


        udt = GetUserWiseCompanyList()

        FlowLayoutPanel1.Controls.Clear()
        FlowLayoutPanel1.VerticalScroll.Visible = False
        FlowLayoutPanel1.HorizontalScroll.Visible = False
        Dim compDetail As String = String.Empty

        For Each groupRow As DataRow In UserDt.Select("usertype='group'", "name")
            Dim uc As New UserGroupControl
            uc.BackColor = FlowLayoutPanel1.BackColor
            uc.PanelMain.BackColor = FlowLayoutPanel1.BackColor
            uc.GroupId = groupRow.Item("id")
            uc.LblName.Text = groupRow.Item("name") & String.Empty
            ' Group headers take half the panel width, while user cards take the full width minus
            ' 30 and are indented by a 15-pixel left margin.
            uc.Width = FlowLayoutPanel1.Width / 2
            uc.PanelMain.BackColor = Color.HotPink
            FlowLayoutPanel1.Controls.Add(uc)
            For Each dRow As DataRow In UserDt.Select("usertype='user' and typeId=" & groupRow.Item("id"), "name")
                Dim suc As New UserDetailsControl
                suc.BackColor = FlowLayoutPanel1.BackColor
                suc.PanelMain.BackColor = FlowLayoutPanel1.BackColor
                suc.UserId = dRow.Item("id")
                suc.LblName.Text = dRow.Item("name")
                suc.LblMobile.Text = dRow.Item("mobileno") & String.Empty
                suc.Width = FlowLayoutPanel1.Width - 30
                suc.Margin = New Padding(15, 0, 0, 0)
                ' Even counts are shaded: the first user listed (i = 0) is WhiteSmoke, and the
                ' second is not.
                If i Mod 2 = 0 Then
                    suc.PanelMain.BackColor = Color.WhiteSmoke
                End If

                suc.LblDetails.Text = "Branch:"


                ' This test is on the whole company list, so once udt has any rows, a user with no
                ' rows of their own in it keeps only "Branch:".
                If udt.Rows.Count > 0 Then
                    Try
                        For Each dRow1 As DataRow In udt.Select("userid=" & dRow("id"), "compid")
                            Dim dd As String = String.Empty
                            ' A compid longer than three characters matches companies on its first
                            ' two characters, and a shorter one matches on the first only; for
                            ' example, "AB01" selects ids starting "AB", and "A01" selects ids
                            ' starting "A".
                            If Trim(dRow1.Item("compid") & String.Empty).Length > 3 Then
                                dd = "substring(id,1,2)='" & Mid(dRow1.Item("compid"), 1, 2) & "' and [TYPE]='ZZZZZ'"
                            Else
                                dd = "substring(id,1,1)='" & Mid(dRow1.Item("compid"), 1, 1) & "' and [TYPE]='ZZZZZ'"
                            End If

                            For Each drow2 As DataRow In CompDT.Select(dd, "shname")
                                ' A company with a blank short name is shown by its id instead.
                                If Trim(drow2.Item("shname") & String.Empty).Length > 0 Then
                                    suc.LblDetails.Text += " " & drow2.Item("shname")
                                Else
                                    suc.LblDetails.Text += " " & drow2.Item("id")
                                End If
                            Next
                        Next
                    Catch ex As Exception

                    End Try
                ElseIf Mid(dRow.Item("pow1"), 145, 1) <> "0" Then
                    ' A pow1 character that is not "0" limits the user to companies whose id
                    ' starts with that character, while "0" shows " All".
                    For Each drow3 As DataRow In CompDT.Select("substring(id,1,1)='" & Mid(dRow.Item("pow1"), 145, 1) & "' and type='ZZZZZ' ")
                        suc.LblDetails.Text += " " & drow3.Item("shname")
                    Next

                Else
                    suc.LblDetails.Text += " All"
                End If

                ' Handlers go on the card's child controls as well, so focus or a click anywhere
                ' on the card acts on the whole card.
                AddHandler suc.PanelMain.Enter, AddressOf Control_Enter
                AddHandler suc.LblName.Enter, AddressOf Control_Enter
                AddHandler suc.LblMobile.Enter, AddressOf Control_Enter
                AddHandler suc.LblMobile.Enter, AddressOf Control_Enter
                AddHandler suc.UserPic.Enter, AddressOf Control_Enter

                AddHandler suc.PanelMain.Leave, AddressOf Control_Leave
                AddHandler suc.LblName.Leave, AddressOf Control_Leave
                AddHandler suc.LblMobile.Leave, AddressOf Control_Leave
                AddHandler suc.LblMobile.Leave, AddressOf Control_Leave
                AddHandler suc.UserPic.Leave, AddressOf Control_Leave

                AddHandler suc.PanelMain.Click, AddressOf Control_Click
                AddHandler suc.LblName.Click, AddressOf Control_Click
                AddHandler suc.LblMobile.Click, AddressOf Control_Click
                AddHandler suc.LblDetails.Click, AddressOf Control_Click
                AddHandler suc.UserPic.Click, AddressOf Control_Click
                FlowLayoutPanel1.Controls.Add(suc)
                i += 1
            Next
        Next

    End Sub

    ''' <summary>
    ''' Index of the last touched card in FlowLayoutPanel1.Controls, and -1 until the first event.
    ''' </summary>
    Private selectedControlIndex As Integer = -1

    ' Event handler for when a control is clicked
    Private Sub Control_Click(sender As Object, e As EventArgs)

        ' PanelMain's parent is the card itself, while the labels and picture sit one level
        ' deeper, so their grandparent is the card.
        If sender.Name = "PanelMain" Then
            selectedControlIndex = FlowLayoutPanel1.Controls.IndexOf(sender.Parent)
        Else
            selectedControlIndex = FlowLayoutPanel1.Controls.IndexOf(sender.Parent.Parent)
        End If

        ' Only user cards get these handlers, so the index always points at a UserDetailsControl
        ' and never at a group header.
        Dim selectedControl As UserDetailsControl = FlowLayoutPanel1.Controls.Item(selectedControlIndex)
    End Sub

    Private Sub Control_Enter(sender As Object, e As EventArgs)

        If sender.Name = "PanelMain" Then
            selectedControlIndex = FlowLayoutPanel1.Controls.IndexOf(sender.Parent)
        Else
            selectedControlIndex = FlowLayoutPanel1.Controls.IndexOf(sender.Parent.Parent)
        End If

        Dim selectedControl As UserDetailsControl = FlowLayoutPanel1.Controls.Item(selectedControlIndex)
        selectedControl.PanelMain.BackColor = Color.LightBlue

    End Sub

    Private Sub Control_Leave(sender As Object, e As EventArgs)
        If sender.Name = "PanelMain" Then
            selectedControlIndex = FlowLayoutPanel1.Controls.IndexOf(sender.Parent)
        Else
            selectedControlIndex = FlowLayoutPanel1.Controls.IndexOf(sender.Parent.Parent)
        End If

        Dim selectedControl As UserDetailsControl = FlowLayoutPanel1.Controls.Item(selectedControlIndex)
        ' Leaving a card gives its panel the flow panel's back colour, undoing the LightBlue set
        ' on Enter.
        selectedControl.PanelMain.BackColor = FlowLayoutPanel1.BackColor

    End Sub


    Private Sub WavesButton3_Click(sender As Object, e As EventArgs) Handles WavesButton3.Click
        Me.Close()
        ' The form closes before loadframe runs, and then the main form is re-enabled before it is
        ' activated and its first button takes focus.
        loadframe()
        mainform.Enabled = True : mainform.Activate()
        mainform.Buttons.Button0.Focus()
    End Sub
End Class
