''' <summary>
''' Shows a company's financial-year gateway as a one-column grid of lettered options A to F,
''' centred over the main window and coloured from the Window1 palette. On load the company labels
''' are filled, then align runs before createMenu because the grid styling reads the colours align
''' caches in the fields. Keys reach DGV_KeyDown either directly or through DGV_KeyPress, which
''' turns a typed letter into a row selection plus a sent Enter. The letter of the current row is
''' stored in the shared YearMenuChoice, and each choice closes this form and hands over to
''' ShadowForm, YearFinanceListForm, CreateNewFinancialYear or StopForm, with new years first
''' limited by Check_HowManyYear_Demo.
''' </summary>
Friend Class GateWayFrom
    Inherits System.Windows.Forms.Form
    Dim bi As Int16
    Dim colorMybaseBack As Color
    Dim colorMybaseLabelFore As Color
    Dim colorMybaseTextFore As Color
    Dim colorMybaseSelectedBack As Color
    Dim colorMybaseSelectedFore As Color
    Dim ColorMybaseSelectedForeDGV As Color
    ' E (new year) closes the gateway while it is disabled; Mono's Form ignores WM_CLOSE then (.NET
    ' closes it), so the gateway is enabled again as its close message arrives, as the shadow forms are.
    Protected Overrides Sub WndProc(ByRef m As Message)
        If m.Msg = &H10 Then Enabled = True ' WM_CLOSE
        MyBase.WndProc(m)
    End Sub
    'Main Form loaded 
    Private Sub GateWayFrom_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        'WAVES FORM WORKING ON LOADING COMPANY INFO 
        lblCompName.Text = Replace(compname, "&", "&&")
        ' Each ampersand is doubled so the labels show it literally instead of taking it as a
        ' mnemonic prefix, so "A & B" appears as typed.
        lblCompAdd.Text = Replace(companyadd & vbNewLine & companyAdd1, "&", "&&")
        Call align()
        Call createMenu()
        mainform.halflogin()

    End Sub
    Private Sub align()
        Dim code As ColorMenu = ColorMenu.Window1
        ' Load_Color_From_ColorMenu fills the shared colour globals, which are copied at once into
        ' this form's fields so later styling does not depend on them staying unchanged.
        Load_Color_From_ColorMenu(code)
        colorMybaseBack = ColorFormBack
        colorMybaseLabelFore = ColorLableFore
        colorMybaseTextFore = ColorTextFore
        colorMybaseSelectedBack = ColorSelectedBack
        colorMybaseSelectedFore = ColorSelectedFore
        ColorMybaseSelectedForeDGV = ColorSelectedForeDGV
        'WAVES FORM WORKING ON GATEWAY FORM RESOLUTION
        Me.Height = 436
        Me.Width = 454
        ' Centres the fixed 454 by 436 window over the main area, for example a mainwidth of 1024
        ' gives Left = (1024 - 454) / 2 = 285.
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight2 - Me.Height) / 2

        Me.BackColor = colorMybaseBack
    End Sub
    Private Sub createMenu()

        DGV.RowTemplate.Height = 50
        SharedFunctions.FormatDataGridView(DGV, StyleGrid.Bold, colorMybaseBack, "Courier New", colorMybaseTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 6)
        ' Alternate rows are the back colour darkened by 10 on each channel, so a back of (240,
        ' 240, 240) gives rows of (230, 230, 230).
        DGV.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
        DGV.Columns.Add("MENU", "MENU")
        DGV.Columns("MENU").Width = 440
        DGV.Rows.Add(6)
        ' Every label starts with a space, so its menu letter is always the second character,
        ' which DGV_KeyDown reads with Mid(..., 2, 1).
        DGV.Rows(0).Cells("MENU").Value = " A. SELECT FINANCIAL YEAR"
        DGV.Rows(1).Cells("MENU").Value = " B. BACKUP OF FINANCIAL YEAR"
        DGV.Rows(2).Cells("MENU").Value = " C. RESTORE OF FINANCIAL YEAR"
        DGV.Rows(3).Cells("MENU").Value = " D. DELETE FINANCIAL YEAR"
        DGV.Rows(4).Cells("MENU").Value = " E. NEW FINANCIAL YEAR"
        DGV.Rows(5).Cells("MENU").Value = " F. UPDATION OF DATA"
    End Sub
    Private Sub DGV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGV.KeyDown

        Dim KeyCode As Short = e.KeyCode
        ' Read on every key, Escape included, so the grid must have a current row whenever it has
        ' focus.
        YearMenuChoice = Mid(Me.DGV("MENU", Me.DGV.CurrentRow.Index).Value, 2, 1)
        If KeyCode = Keys.Escape Then
            Me.Close()
            ShadowForm.Close()
            ShadowForm.Show()
            ShadowForm.ShadoAlign(companyform)
        End If

        ' the enter button 

        If KeyCode = Keys.Enter Then

            If YearMenuChoice = "E" Then
                ' The form is disabled before it closes, which is why WndProc re-enables it when
                ' WM_CLOSE arrives.
                Me.Enabled = False
                If Check_HowManyYear_Demo() = True Then
                    Me.Close()
                    ShadowForm.Show()
                    CreateNewFinancialYear.Close()
                    CreateNewFinancialYear.meLoadAs = "newyear"
                    ShadowForm.ShadoAlign(CreateNewFinancialYear)
                    If DataFrom = "server" Then
                        Try
                            CreateNewFinancialYear.Refresh()
                            CreateNewFinancialYear.Enabled = False
                            mainform.Refresh()
                            Dim cn As New SqlClient.SqlConnection
                            If compid.Length = 5 Then
                                cn.ConnectionString = "Data Source=" & ServerPath & ";Initial Catalog=" & ServerDataBase & "_hms_" & NewName & ";uid=" & ServerUserId & ";password=" & ServerUserPass
                            Else
                                cn.ConnectionString = "Data Source=" & ServerPath & ";Initial Catalog=" & ServerDataBase & "_hms_" & NewName & ";uid=" & ServerUserId & ";password=" & ServerUserPass
                            End If

                            ' Opening and closing at once only proves the year database named from
                            ' ServerDataBase, "_hms_" and NewName is reachable with the stored
                            ' login; any failure shows the message and returns to the company
                            ' form.
                            cn.Open()
                            cn.Close()
                            CreateNewFinancialYear.Enabled = True
                        Catch ex As Exception
                            MsgBox("You are Using Advance Version of Database." & vbNewLine & "So Please call 5550100200 Before Continue.." & vbNewLine & "Thanks")
                            CreateNewFinancialYear.Close()
                            ShadowForm.Close()
                            ShadowForm.Show()
                            ShadowForm.ShadoAlign(companyform)
                        End Try
                    End If


                Else
                    ' When no new year is allowed, StopForm is shown over a wait shadow and told
                    ' to hand focus back to this grid afterwards.
                    Me.Enabled = False
                    WaitShadow.Close()
                    WaitShadow.Show()
                    StopForm.meLoadFrom = Me
                    StopForm.meFocusTo = DGV
                    StopForm.lblMsg1.Text = "Please Call Software Provider"
                    WaitShadow.ShadoAlign(StopForm)
                    ' Marking the key handled keeps Enter from also moving the grid to the next
                    ' row.
                    e.Handled = True
                    Exit Sub
                End If
            ElseIf YearMenuChoice = "D" Then
                ' Deleting a year is open only to user ID 1 on a registered copy, where regdt is
                ' not "Un/Reg".
                If currentuserID = 1 And regdt <> "Un/Reg" Then
                    Me.Close()

                    ShadowForm.Close()

                    YearFinanceListForm.meLoadAs = "gateway"

                    YearFinanceListForm.Show()
                Else
                    Me.Enabled = False
                    WaitShadow.Close()
                    WaitShadow.Show()
                    StopForm.meLoadFrom = Me
                    StopForm.meFocusTo = DGV
                    ' Unlike the new-year branch, no message is set here, so StopForm keeps
                    ' whatever text lblMsg1 already holds.
                    WaitShadow.ShadoAlign(StopForm)
                    e.Handled = True
                    Exit Sub
                End If

            ElseIf YearMenuChoice = "B" Or YearMenuChoice = "C" Then
                ' Backup and restore are refused for a server database whose name contains the
                ' licence number, and the gateway stays open.
                If DataFrom = "server" AndAlso InStr(ServerDataBase, CuInfo.licNo) > 0 Then
                    MsgBox("This feture is not available for Cloud Database Version")
                    Exit Sub
                End If
                Me.Close()

                ShadowForm.Close()

                YearFinanceListForm.meLoadAs = "gateway"

                YearFinanceListForm.Show()
            Else

                ' Choices A and F, and any other letter, all open the year list in gateway mode.
                Me.Close()

                ShadowForm.Close()
                'WAVES FORM WORKING DOUBLE LOAD WHEN FINANCIAL YEAR LOAD ISSUE
                YearFinanceListForm.meLoadAs = "gateway"
                YearFinanceListForm.Show()
            End If
        End If
    End Sub
    Private Function Check_HowManyYear_Demo() As Boolean
        Dim isAllowed As Boolean = False
        ' A found executable with an empty regdt is allowed without counting existing years.
        If foundexe = True And regdt = "" Then
            isAllowed = True
        Else
            Dim i As Integer = 0
            For Each row As DataRow In CompDT.Rows
                If compid.Length = 5 Then
                    ' Five-character company IDs match rows on their first two characters; other
                    ' IDs match only three-character rows on the first character, and in both
                    ' cases only rows whose TYPE is "ZZZZZYYYY" count.
                    If Mid(row("id"), 1, 2) = Mid(compid, 1, 2) And row("TYPE") = "ZZZZZYYYY" Then
                        i = i + 1
                    End If
                Else
                    If (Trim(row("ID")).Length = 3 AndAlso Mid(row("id"), 1, 1) = Mid(compid, 1, 1)) And row("TYPE") = "ZZZZZYYYY" Then
                        i = i + 1
                    End If
                End If
            Next

            ' At most one matching row is allowed, for example compid "01ABC" with one matching
            ' row "01X" gives i = 1 and returns True, while a second match blocks it.
            If i < 2 Then
                isAllowed = True
            End If
        End If

        Return isAllowed
    End Function
    Private Sub DGV_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DGV.KeyPress

        Dim kc As Integer = Asc((e.KeyChar))
        ' ASCII 65 to 70 and 97 to 102 are A to F in either case, and each selects its row and
        ' sends Enter so DGV_KeyDown acts as if Enter was pressed there.
        If kc = 65 Or kc = 97 Then
            DGV.Rows(0).Selected = True
            DGV.CurrentCell = DGV.Rows(0).Cells("MENU")
            SendKeys.Send("{Enter}")
        ElseIf kc = 66 Or kc = 98 Then
            DGV.Rows(1).Selected = True
            DGV.CurrentCell = DGV.Rows(1).Cells("MENU")
            SendKeys.Send("{Enter}")

        ElseIf kc = 67 Or kc = 99 Then
            DGV.Rows(2).Selected = True
            DGV.CurrentCell = DGV.Rows(2).Cells("MENU")
            SendKeys.Send("{Enter}")

        ElseIf kc = 68 Or kc = 100 Then
            DGV.Rows(3).Selected = True
            DGV.CurrentCell = DGV.Rows(3).Cells("MENU")
            SendKeys.Send("{Enter}")

        ElseIf kc = 69 Or kc = 101 Then
            DGV.Rows(4).Selected = True
            DGV.CurrentCell = DGV.Rows(4).Cells("MENU")
            SendKeys.Send("{Enter}")
        ElseIf kc = 70 Or kc = 102 Then
            DGV.Rows(5).Selected = True
            DGV.CurrentCell = DGV.Rows(5).Cells("MENU")
            SendKeys.Send("{Enter}")
        ElseIf (kc = 71 Or kc = 103) AndAlso DGV.Rows.Count > 6 AndAlso DGV.Rows(6).Cells("MENU").Value IsNot Nothing Then
            DGV.Rows(6).Selected = True
            DGV.CurrentCell = DGV.Rows(6).Cells("MENU")
            SendKeys.Send("{Enter}")

        End If

    End Sub

End Class
