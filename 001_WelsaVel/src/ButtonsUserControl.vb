''' <summary>
''' A panel of eighteen lettered buttons, A to R, whose captions and targets come from the rows of
''' dtButPath sorted by id. Loading fills the captions and the path array. A mouse click or the
''' button's letter key then does one of two things. It either passes the button's stored path to
''' mainform.buttonfunction, or, when shortClick is 1, records the button's TabIndex in butnum and
''' opens Shortcut_ButtonForm. Because path is looked up by TabIndex, each button's TabIndex must
''' equal its row position. Button17 (R) never runs a path; it has its own handler and its own
''' Enter/Leave colours.
''' </summary>
Public Class ButtonsUserControl
    ''' <summary>
    ''' Slot n holds the path of the n-th row by id. A slot that is never assigned stays Nothing,
    ''' and the click handler treats Nothing the same as an empty path.
    ''' </summary>
    Dim path(20) As String

    Public colo As Color
    Private Sub ButtonsUserControl_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim buttname(17) As String
        Dim vpath As String
        ' X is not declared in this method, so it is reset to zero before it counts rows.
        X = 0
        ' Select with an empty filter returns every row, ordered by id. buttname has 18 slots, one
        ' per button, so the table is expected to hold at most 18 rows. With fewer rows, the
        ' remaining buttons show only their letter prefix, because "A. " & Nothing gives "A. ".
        For Each dr As DataRow In dtButPath.Select("", "id")
            vpath = dr("path").ToString
            If vpath <> "" Then
                ' Ampersands are doubled so the button shows a literal "&" instead of treating it
                ' as a mnemonic. For example, "cash & bank" becomes "Cash && Bank" and displays as
                ' "Cash & Bank".
                buttname(X) = Replace(StrConv(dr("commname").ToString, VbStrConv.ProperCase), "&", "&&")
            Else
                buttname(X) = "Nothing To Do"
            End If
            ' A path of exactly two spaces is not stored. That row still gets its command name as
            ' caption, because "  " is not "", but clicking it reports that the button is
            ' undefined.
            If dr("path").ToString <> "  " Then path(X) = dr("path").ToString
            X += 1
        Next
        ' The letter prefixes match the keys handled in button_KeyPress.
        Button0.Text = "A. " & buttname(0)
        Button1.Text = "B. " & buttname(1)
        Button2.Text = "C. " & buttname(2)
        Button3.Text = "D. " & buttname(3)
        Button4.Text = "E. " & buttname(4)
        Button5.Text = "F. " & buttname(5)
        Button6.Text = "G. " & buttname(6)
        Button7.Text = "H. " & buttname(7)
        Button8.Text = "I. " & buttname(8)
        Button9.Text = "J. " & buttname(9)
        Button10.Text = "K. " & buttname(10)
        Button11.Text = "L. " & buttname(11)
        Button12.Text = "M. " & buttname(12)
        Button13.Text = "N. " & buttname(13)
        Button14.Text = "O. " & buttname(14)
        Button15.Text = "P. " & buttname(15)
        Button16.Text = "Q. " & buttname(16)
        Button17.Text = "R. " & buttname(17)
    End Sub

    Private Sub buttonAll_Enter(sender As Object, e As EventArgs) Handles Button0.Enter, Button1.Enter, Button2.Enter, Button3.Enter, Button4.Enter, Button5.Enter,
        Button6.Enter, Button7.Enter, Button8.Enter, Button9.Enter, Button10.Enter, Button11.Enter, Button12.Enter, Button13.Enter, Button14.Enter,
        Button15.Enter, Button16.Enter, Button17.Enter
        ' sender is typed Object, so Name, BackColor and ForeColor are resolved at run time.
        If sender.Name = "Button17" Then
            sender.BackColor = Color.Yellow
            sender.ForeColor = Color.Red
        Else
            sender.BackColor = Color.Gray
            sender.ForeColor = Color.White
        End If
        ' The same shortcut hint is written to the status strip whenever any button gets focus.
        MainMdi.ssCommand.Text = "Ctrl+F5=Desktop       Ctrl+L=Ledgers       Ctrl+I=Items       Ctrl+K=BankBook       Ctrl+Q=Quit       T=MIS"
    End Sub

    Private Sub buttonAll_Leave(sender As Object, e As EventArgs) Handles Button0.Leave, Button1.Leave, Button2.Leave, Button3.Leave, Button4.Leave, Button5.Leave,
        Button6.Leave, Button7.Leave, Button8.Leave, Button9.Leave, Button10.Leave, Button11.Leave, Button12.Leave, Button13.Leave, Button14.Leave,
        Button15.Leave, Button16.Leave, Button17.Leave
        ' These are the resting colours that undo the highlight set in buttonAll_Enter.
        If sender.Name = "Button17" Then
            sender.BackColor = Color.Maroon
            sender.ForeColor = Color.Yellow
        Else
            sender.BackColor = Color.WhiteSmoke
            sender.ForeColor = Color.Black
        End If
    End Sub

    Private Sub button_Click(ByVal Sender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button0.Click,
        Button1.Click, Button2.Click, Button3.Click, Button4.Click, Button5.Click, Button6.Click, Button7.Click, Button8.Click, Button9.Click, Button10.Click,
        Button11.Click, Button12.Click, Button13.Click, Button14.Click, Button15.Click, Button16.Click
        ' In shortcut mode the click only records which button was chosen, through its TabIndex.
        ' It returns focus to the first button on mainform's panel and opens the shortcut form
        ' with a prompt.
        If shortClick = 1 Then
            butnum = Sender.tabIndex
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
            Shortcut_ButtonForm.Show()
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Image1.Visible = False
            Shortcut_ButtonForm.Image2.Visible = True
            Shortcut_ButtonForm.lblMessage.Text = "Click Any Entry/ Report"
        Else
            ' Button5, with TabIndex 5, reads path(5), which is the sixth row by id.
            Dim pathr As String = path(Sender.TabIndex) 'For kb Working
            ' In VB an unassigned (Nothing) string compares equal to "", so undefined slots also
            ' land here.
            If pathr = "" Then
                MsgBox("This button is not define for any work", MsgBoxStyle.OkOnly, "Eh ! Error")
            Else
                mainform.buttonfunction(pathr)
            End If
        End If
    End Sub

    Private Sub button0_KeyDown(sender As Object, e As KeyEventArgs) Handles Button0.KeyDown, Button1.KeyDown, Button2.KeyDown, Button3.KeyDown,
        Button4.KeyDown, Button5.KeyDown, Button6.KeyDown, Button7.KeyDown, Button8.KeyDown, Button9.KeyDown, Button10.KeyDown, Button11.KeyDown,
        Button12.KeyDown, Button13.KeyDown, Button14.KeyDown, Button15.KeyDown, Button16.KeyDown, Button17.KeyDown
        ' Right arrow is matched but does nothing. The Menu (Alt) key moves focus to the first
        ' item of the main menu.
        If e.KeyCode = Keys.Right Then        ''39=Right arrow         ''37=Left arrow
        ElseIf e.KeyCode = Keys.Menu Then
            mainform.MainMenu.Items(0).Select()
            mainform.MainMenu.Focus()
        End If
    End Sub

    Private Sub button_KeyPress(eventSender As Object, eventArgs As KeyPressEventArgs) Handles Button0.KeyPress, Button1.KeyPress, Button2.KeyPress, Button3.KeyPress,
                                                                                               Button4.KeyPress, Button5.KeyPress, Button6.KeyPress, Button7.KeyPress, Button8.KeyPress, Button9.KeyPress,
                                                                                               Button10.KeyPress, Button11.KeyPress, Button12.KeyPress, Button13.KeyPress, Button14.KeyPress,
                                                                                               Button15.KeyPress, Button16.KeyPress, Button17.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Select Case KeyAscii
            ' Escape and uppercase T do nothing. Lowercase t (116) reaches Case Else but matches
            ' no branch, so it is ignored too.
            Case 27
            Case 84 'T
            Case Else
                ' Both the upper- and lower-case codes are accepted. The button index is the code
                ' minus 65, or minus 97 for lower case, so "e" (101) clicks Button4.
                If KeyAscii = 65 Or KeyAscii = 97 Then 'A
                    button_Click(Button0, New System.EventArgs())
                ElseIf KeyAscii = 66 Or KeyAscii = 98 Then 'B
                    button_Click(Button1, New System.EventArgs())
                ElseIf KeyAscii = 67 Or KeyAscii = 99 Then 'C
                    button_Click(Button2, New System.EventArgs())
                ElseIf KeyAscii = 68 Or KeyAscii = 100 Then 'D
                    button_Click(Button3, New System.EventArgs())
                ElseIf KeyAscii = 69 Or KeyAscii = 101 Then 'E
                    button_Click(Button4, New System.EventArgs())
                ElseIf KeyAscii = 70 Or KeyAscii = 102 Then 'F
                    button_Click(Button5, New System.EventArgs())
                ElseIf KeyAscii = 71 Or KeyAscii = 103 Then 'G
                    button_Click(Button6, New System.EventArgs())
                ElseIf KeyAscii = 72 Or KeyAscii = 104 Then 'H
                    button_Click(Button7, New System.EventArgs())
                ElseIf KeyAscii = 73 Or KeyAscii = 105 Then 'I
                    button_Click(Button8, New System.EventArgs())
                ElseIf KeyAscii = 74 Or KeyAscii = 106 Then 'J
                    button_Click(Button9, New System.EventArgs())
                ElseIf KeyAscii = 75 Or KeyAscii = 107 Then 'K
                    button_Click(Button10, New System.EventArgs())
                ElseIf KeyAscii = 76 Or KeyAscii = 108 Then 'L
                    button_Click(Button11, New System.EventArgs())
                ElseIf KeyAscii = 77 Or KeyAscii = 109 Then 'M
                    button_Click(Button12, New System.EventArgs())
                ElseIf KeyAscii = 78 Or KeyAscii = 110 Then 'N
                    button_Click(Button13, New System.EventArgs())
                ElseIf KeyAscii = 79 Or KeyAscii = 111 Then 'O
                    button_Click(Button14, New System.EventArgs())
                ElseIf KeyAscii = 80 Or KeyAscii = 112 Then 'P
                    button_Click(Button15, New System.EventArgs())
                ElseIf KeyAscii = 81 Or KeyAscii = 113 Then 'Q
                    button_Click(Button16, New System.EventArgs())
                ElseIf KeyAscii = 82 Or KeyAscii = 114 Then 'R
                    ' The R key, like a mouse click on Button17, runs only button17_Click.
                    button17_Click(Button17, New System.EventArgs())
                End If
        End Select
    End Sub

    ''' <summary>
    ''' This handler is separate from button_Click, so Button17 never reads path(17).
    ''' </summary>
    Private Sub button17_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button17.Click
        ' Pressing R while in shortcut mode leaves that mode. It resets shortClick, closes the
        ' shortcut form and warns the user, then returns before any of the steps below run.
        If Module1.shortClick = 1 Then
            Module1.shortClick = 0
            Shortcut_ButtonForm.Close()
            MsgBox("Eh This button is only for Exit", MsgBoxStyle.OkOnly, "Eh Error")
            Exit Sub
        End If
        ' Outside shortcut mode the steps run in order. They trigger the desktop click, call
        ' unloadframe, close the upload form and disable mainform. Then ShadowForm is reopened and
        ' aligned to GateWayFrom, the current user name is copied, and the company label and
        ' PbMyFiles are cleared or hidden.
        mainform.PbDesktop_Click()
        unloadframe()
        AutoUploadDataToServerForm.Close()
        mainform.Enabled = False
        ShadowForm.Close()
        ' ShadowForm is closed and shown again so that ShadoAlign positions the newly shown
        ' instance against GateWayFrom.
        ShadowForm.Show()
        ShadowForm.ShadoAlign(GateWayFrom)
        currentuserNAMEformatPASS = currentuserNAME
        MainMdi.LblCompName.Text = ""
        MainMdi.PbMyFiles.Visible = False
    End Sub

End Class
