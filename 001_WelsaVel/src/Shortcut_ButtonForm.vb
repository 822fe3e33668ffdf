''' <summary>
''' Assigns a job to a desktop button (SetUps > Shortcut Buttons, mainform.shrt_Click, which sets
''' shortClick = 1). The user clicks a button (ButtonsUserControl sets butnum and the message), then
''' a menu item, whose handler writes its caption into Text1 and its key into butpat instead of
''' running. Enter saves caption and key to the button (table butpath of every year, through
''' CreateButPath) and rebuilds the desktop; Esc leaves the buttons as they were.
''' </summary>
Public Class Shortcut_ButtonForm

    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub Shortcut_ButtonForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Beside the desktop buttons, so the buttons and the menu stay free to click.
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = 40
        butpat = String.Empty
    End Sub

    Private Sub Shortcut_ButtonForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            e.Handled = True
            shortClick = 0
            Me.Close()
            WaitShadow.Close()
            mainform.Buttons.Button0.Focus()
        ElseIf e.KeyCode = Keys.Enter AndAlso Text1.Visible AndAlso (butpat & String.Empty).Length > 0 Then
            e.Handled = True
            e.SuppressKeyPress = True
            SaveButton()
        End If
    End Sub

    ''' <summary>
    ''' Writes the user's button set with button butnum set to Text1/butpat; the other buttons keep
    ''' their rows (in id order, as ButtonsUserControl numbers them).
    ''' </summary>
    Private Sub SaveButton()
        Dim list As New List(Of UserModels.ButpathClass)
        Dim rows() As DataRow = dtButPath.Select("", "id")
        Dim nextId As Double = 0
        For Each dr As DataRow In rows
            nextId = Math.Max(nextId, Val(dr("id") & String.Empty))
        Next
        For slot As Integer = 0 To Math.Max(rows.Length - 1, butnum)
            Dim b As New UserModels.ButpathClass
            If slot < rows.Length Then
                b.Id = Val(rows(slot)("id") & String.Empty)
                b.Commname = rows(slot)("commname") & String.Empty
                b.Path = rows(slot)("path") & String.Empty
                b.Tasktype = rows(slot)("tasktype") & String.Empty
                b.Remark1 = rows(slot)("remark1") & String.Empty
            Else
                nextId += 1
                b.Id = nextId
                b.Commname = String.Empty
                b.Path = String.Empty
                b.Tasktype = String.Empty
                b.Remark1 = String.Empty
            End If
            b.Usid = currentuserID
            If slot = butnum Then
                b.Commname = Trim(Text1.Text)
                b.Path = butpat
            End If
            list.Add(b)
        Next
        CreateButPath(list)
        DataTable_ButPath()
        shortClick = 0
        Me.Close()
        WaitShadow.Close()
        mainform.loginload()
    End Sub
End Class
