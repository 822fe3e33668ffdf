' Shows a popup picker form that lists options in a grid with a single "disp" column, places
' itself beside a caller's text box, and writes the chosen entry back into it. The caller sets
' myList (comma-separated items) or myDt, plus myTextTo, meFocusTo and meLoadFrom, before showing
' the form. On load, a colour palette is chosen from the number of open MDI children, Load_Station
' fills the grid and measures the width, and Align sizes and places the form. Typing builds an
' upper-cased prefix in lblSearch that highlights and jumps to matching rows. Enter or Escape
' refocuses meFocusTo, re-enables meLoadFrom, and closes this form and ShadowPopUpForm.
Imports System.Data.SqlClient
Imports WelsaVel.SharedFunctions
Imports WelsaVel.SharedFunctions.WavesInputValidator
Imports WelsaVel.ColorMenuModule
Imports WelsaVel.Module1
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

Public Class PopUpForm
    ''' <summary>
    ''' When this equals "multiselect", the keys + - * / and space are ignored by the KeyPress
    ''' search.
    ''' </summary>
    Public meLoadAs As String
    Public meCallTo As Form
    ''' <summary>
    ''' myTextTo receives the picked text and anchors the position. meFocusTo regains focus on
    ''' close. meLoadFrom is re-enabled on close and supplies the outer offset.
    ''' </summary>
    Public myTextTo
    Public meFocusTo
    Public meLoadFrom
    Dim MyledgerName As String
    Dim MyLedgerId As String
    Dim MyLedgerOrdno As String
    Private colorMybaseBack As Drawing.Color
    Private colorMybaseFore As Drawing.Color
    Private colorMybaseSelectedBack As Drawing.Color
    Private colorMybaseSelectedFore As Drawing.Color
    Private ColorMybaseSelectedForeDGV As Drawing.Color
    Private myReal As String
    Private meAs As String
    Private myAreaCode As String
    Private CityList As String = String.Empty
    ''' <summary>
    ''' If set before load, the table is bound as it is and must contain a "disp" column; otherwise
    ''' Load_Station builds it from myList.
    ''' </summary>
    Public myDt As DataTable
    Public myList As String

    Sub New()
        InitializeComponent()
        MdiParent = MainMdi
        MainForm.Show()
    End Sub
    Private Sub PopUpForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Counts the open MDI child forms, and counts 0 to 6 pick Window1 to Window7; with no Case
        ' Else, a higher count loads no palette, so the shared colour values keep whatever was
        ' last loaded.
        Select Case Application.OpenForms.Cast(Of Form)().Count(Function(openForm) openForm.IsMdiChild)
            Case 0
                Load_Color_From_ColorMenu(ColorMenu.Window1)
            Case 1
                Load_Color_From_ColorMenu(ColorMenu.Window2)
            Case 2
                Load_Color_From_ColorMenu(ColorMenu.Window3)
            Case 3
                Load_Color_From_ColorMenu(ColorMenu.Window4)
            Case 4
                Load_Color_From_ColorMenu(ColorMenu.Window5)
            Case 5
                Load_Color_From_ColorMenu(ColorMenu.Window6)
            Case 6
                Load_Color_From_ColorMenu(ColorMenu.Window7)
        End Select
        ' Copies the shared colour values into fields, because the grid styling and the search
        ' highlighting read these fields later.
        colorMybaseBack = ColorFormBack
        colorMybaseFore = ColorTextFore
        colorMybaseSelectedBack = ColorSelectedBack
        colorMybaseSelectedFore = ColorSelectedFore
        ColorMybaseSelectedForeDGV = ColorSelectedForeDGV

        ' Load_Station must run before Align, since it sets xs, which Align uses for the form and
        ' grid widths.
        Load_Station()
        Align()
    End Sub
    ''' <summary>
    ''' Width in pixels of the longest item at 16 per character plus 10, so "MUMBAI" gives 106; it
    ''' is only computed when the table is built from myList.
    ''' </summary>
    Dim xs As Double = 0
    Public Sub Align()
        Dim X As Integer
        Try
            Me.Width = xs
            ' One 25-pixel row per item plus the labels and a margin, so 4 rows with 20-pixel
            ' labels gives 100+20+20+10 = 150.
            Me.Height = DGV.Rows.Count * 25 + lblTitle.Height + lblSearch.Height + 10
            Me.Left = MainWidth - Me.Width - 15 - 50
            Me.Top = 40
            ' Overrides the provisional placement above by putting the popup right of myTextTo,
            ' adding the parent's offset when the box sits inside a container other than
            ' meLoadFrom, and lifting it by the title height.
            Me.Top = meLoadFrom.Top + myTextTo.Top + IIf(myTextTo.Parent.name <> meLoadFrom.Name, myTextTo.Parent.Top, 0) - lblTitle.Height
            Me.Left = meLoadFrom.Left + myTextTo.Left + myTextTo.Width + IIf(myTextTo.Parent.name <> meLoadFrom.Name, myTextTo.Parent.left, 0)
            ' Pulls the form back left when its right edge would reach within 15 pixels of
            ' MainWidth.
            If MainWidth - 15 <= Me.Left + Me.Width Then
                Me.Left = MainWidth - Me.Width - 30
            End If
            Me.BackColor = colorMybaseBack
            ' Shrinks the height so the bottom ends 50 pixels above MainHeight, and the grid
            ' height below then follows this reduced size.
            If Me.Top + Me.Height > MainHeight Then
                Me.Height = MainHeight - Me.Top - 50

            End If
            lblTitle.Left = -2
            lblTitle.Width = Me.Width + 20
            lblTitle.Top = -1
            lblTitle.Text = "OPTIONS"
            panelMain.Left = 0
            panelMain.Top = lblTitle.Height - 1
            panelMain.Width = Me.Width
            panelMain.Height = Me.Height - panelMain.Top
            DGV.Left = 5
            DGV.Top = 5
            DGV.Width = xs
            ' Counts how many whole 25-pixel rows fit, for example (150-20-20-10)/25 = 4, so the
            ' grid is 100 pixels tall.
            X = (Me.Height - lblTitle.Height - lblSearch.Height - 10) / 25
            DGV.Height = X * 25

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub Load_Station()
        Try
            FormatDataGridView(DGV, StyleGrid.Regular, colorMybaseBack, "Calibri", colorMybaseFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 3)
            ' Alternate rows use the back colour darkened by 10 on each channel.
            DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB((colorMybaseBack.R - 10), (colorMybaseBack.G - 10), (colorMybaseBack.B - 10)))


            If myDt Is Nothing Then
                myDt = New DataTable
                myDt.Columns.Add("disp")
                Dim myArray(10) As Integer
                Dim myLen As Integer
                myLen = Len(myList)
                ' Items are not trimmed, so a space after a comma stays in the text and in the
                ' width calculation.
                Dim myItemsArray() As String = Split(myList, ",")
                For Each myitem As String In myItemsArray
                    Try
                        If xs < (Len(myitem) * 16 + 10) Then
                            xs = (Len(myitem) * 16 + 10)
                        End If
                        myDt.Rows.Add()
                        myDt.Rows(myDt.Rows.Count - 1)("disp") = myitem
                    Catch ex As Exception
                        Exit For
                    End Try
                Next
            End If

            ' The table is bound only when it has rows; the first row becomes current so that
            ' Enter works at once.
            If myDt.Rows.Count > 0 Then
                DGV.DataSource = myDt
                DGV.RowTemplate.Height = 25
                DGV.Columns("disp").DisplayIndex = 0
                DGV.Columns("disp").Width = IIf(xs < 50, 50, xs)
                DGV.Columns("disp").Visible = True
                DGV.Columns("disp").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                DGV.CurrentCell = DGV.Rows(0).Cells("disp")
                DGV.Focus()
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter, Keys.Return
                If DGV.Rows.Count > 0 Then
                    ' Copies the current row's "disp" value into the target control before focus
                    ' moves and the form closes.
                    myTextTo.text = DGV("disp", DGV.CurrentRow.Index).Value
                    meFocusTo.focus()
                    meLoadFrom.enableD = True
                    Me.Close()
                    ShadowPopUpForm.Close()
                End If

            Case Keys.Escape
                meFocusTo.focus()
                meLoadFrom.enableD = True
                Me.Close()
                ShadowPopUpForm.Close()
        End Select
        ' Leaves the key unhandled so the grid still applies its own behaviour to it.
        e.Handled = False
    End Sub
    Private Sub DGV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV.KeyPress
        Dim keyAscii As Integer = Asc(e.KeyChar)
        ' Enter (13) and Escape (27) are handled in KeyDown, so they fall through here without
        ' touching the search.
        If (keyAscii = 43 And meLoadAs = "multiselect") Or (keyAscii = 45 And meLoadAs = "multiselect") Or (keyAscii = 42 And meLoadAs = "multiselect") Or (keyAscii = 47 And meLoadAs = "multiselect") Or (keyAscii = 32 And meLoadAs = "multiselect") Then

        ElseIf keyAscii = Keys.Enter Or keyAscii = Keys.Escape Then
        Else
                Dim myLen As Integer
                Dim selected As Integer

                Dim I As Short
                Dim counter As Integer
                ' Backspace (8) drops the last character of the search text.
                If Asc(e.KeyChar) = 8 Then
                    I = Len(lblSearch.Text)
                    If I > 0 Then lblSearch.Text = Strings.Left(lblSearch.Text, I - 1)
                ElseIf Asc(e.KeyChar) <> Keys.Escape And Asc(e.KeyChar) <> Keys.Enter And Asc(e.KeyChar) <> Keys.Menu And Asc(e.KeyChar) <> Keys.RWin And Asc(e.KeyChar) <> Keys.LWin And Asc(e.KeyChar) <> Keys.End And Asc(e.KeyChar) <> Keys.Home Then
                    lblSearch.Text = UCase(lblSearch.Text & Chr(Asc(e.KeyChar)))
                End If
                ' Resets every row that does not match the current prefix to the normal fore
                ' colour, which clears earlier highlights.
                For counter = 0 To DGV.Rows.Count - 1

                    myLen = Len(Trim(lblSearch.Text))
                    If Not (Strings.Left(DGV("disp", counter).Value, myLen) = Trim(lblSearch.Text) And myLen > 0) Then
                        DGV.Rows(counter).DefaultCellStyle.ForeColor = colorMybaseFore

                    End If
                Next
                If Asc(e.KeyChar) <> Keys.Escape And Asc(e.KeyChar) <> Keys.Enter And Asc(e.KeyChar) <> Keys.Menu And Asc(e.KeyChar) <> Keys.RWin And Asc(e.KeyChar) <> Keys.LWin And Asc(e.KeyChar) <> Keys.End And Asc(e.KeyChar) <> Keys.Home Then
                    myLen = Len(Trim(lblSearch.Text))
                    ' The first matching row becomes current and is scrolled to sit up to 7 rows
                    ' below the top, so a match at row 10 shows row 3 first; every match is
                    ' highlighted.
                    For counter = 0 To DGV.Rows.Count - 1
                        If Strings.Left(DGV("disp", counter).Value, myLen) = Trim(lblSearch.Text) And selected = 0 Then
                            DGV.Rows(counter).Selected = True
                            DGV.CurrentCell = DGV.Rows(counter).Cells("disp")
                            DGV.FirstDisplayedScrollingRowIndex = IIf(counter > 7, counter - 7, 0)
                            DGV.Rows(counter).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
                            selected = 1
                        End If
                        If Strings.Left(DGV("disp", counter).Value, myLen) = Trim(lblSearch.Text) And myLen > 0 Then
                            DGV.Rows(counter).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV

                        End If
                    Next
                    ' When nothing matches, a message is shown and the last typed character is
                    ' removed, so the search falls back to the last prefix that matched.
                    If selected <> 1 And myLen > 0 Then
                        MsgBox("Eh ! " & Trim(lblSearch.Text) & " Not found", MsgBoxStyle.Critical, "Not Found")
                        I = Len(lblSearch.Text)
                        If I > 0 Then lblSearch.Text = Strings.Left(lblSearch.Text, I - 1)
                    End If
                End If
        End If

    End Sub


    ''' <summary>
    ''' Applies the same prefix match to the current search text, then clears it; an empty search
    ''' has length 0, which matches and selects the first row.
    ''' </summary>
    Sub DirectSerch()
        X = Len(Trim(lblSearch.Text))
        Dim found As Short
        Try
            For counter As Integer = 0 To DGV.Rows.Count - 1
                If Strings.Left(DGV("disp", counter).Value, X) = Trim(lblSearch.Text) And found = 0 Then
                    DGV.Rows(counter).Selected = True
                    DGV.CurrentCell = DGV.Rows(counter).Cells("disp")
                    DGV.FirstDisplayedScrollingRowIndex = IIf(counter > 7, counter - 7, 0)
                    DGV.Rows(counter).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
                    found = 1
                End If
                If Strings.Left(DGV("disp", counter).Value, X) = Trim(lblSearch.Text) And X > 0 Then
                    DGV.Rows(counter).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
                End If
            Next

        Catch ex As Exception
        End Try
        lblSearch.Text = ""
    End Sub

End Class
