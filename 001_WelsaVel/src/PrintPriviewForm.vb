' A print preview window that shows a prepared document either graphically or, for dot-matrix
' jobs, as a grid of text lines. The caller fills in the public fields and makes the preview
' control's document ready before showing it, and Load picks the mode from ftp_Dmp and
' printerType. In graphical mode, the toolbar buttons, the key handlers and the mouse wheel all
' change the same StartPage, Zoom and Columns state, and each of them keeps the page text and the
' four paging buttons in step. Print, Email and WhatsApp reuse the preview's document: Email and
' WhatsApp print it to a PDF printer and hand the resulting file to a mailer form or a WhatsApp
' sender. Closing re-enables the calling form and clears the shared print state.
Imports System.Data.OleDb
Imports System.IO
Imports System.Runtime.InteropServices
Imports MimeKit
Imports Google.Apis.Gmail.v1
Imports System.Web
Imports System.Runtime.CompilerServices

Public Class PrintPriviewForm
    ''' <summary>
    ''' Form that opened this preview; BtnClose_Click re-enables it, and when it is the main form it
    ''' calls loadframe. It must be set before the window closes.
    ''' </summary>
    Public FromForm As Form
    ''' <summary>
    ''' Control that gets focus back on close; it is typed Object, so its Focus call is resolved at
    ''' run time.
    ''' </summary>
    Public FromFormFocus As Object
    ''' <summary>
    ''' Number of pages in the document, set by the caller; it drives the "n Of total" text, the
    ''' last-page jump and the print dialog's page range.
    ''' </summary>
    Public totalPage As Integer
    ''' <summary>
    ''' The value "D.M.P." switches Load to the grid view and turns off preview navigation in
    ''' ProcessCmdKey.
    ''' </summary>
    Public printerType As String
    ''' <summary>
    ''' Full path of the last PDF made by Email or WhatsApp; Email_send reads it to fill the
    ''' mailer's attachment row.
    ''' </summary>
    Dim FileName As String
    <DllImport("user32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> _
    Private Shared Function SendMessage(ByVal hWnd As IntPtr, _
          ByVal msg As Integer, ByVal wp As IntPtr, ByVal ip As IntPtr) As IntPtr
    End Function

    ''' <summary>
    ''' Win32 message and scroll-code values. The SendMessage calls below pass the scroll codes as
    ''' bare numbers: 2 is SB_PAGEUP, 3 is SB_PAGEDOWN and 8 is SB_ENDSCROLL.
    ''' </summary>
    Const WM_MOUSEWHEEL As Integer = &H20A
    Const WM_VSCROLL As Integer = &H115
    Const SB_LINEUP As Integer = 0
    Const SB_LINEDOWN As Integer = 1
    Const SB_PAGEUP As Integer = 2
    Const SB_PAGEDOWN As Integer = 3
    Const SB_ENDSCROLL As Integer = 8

    ''' <summary>
    ''' Recipient and document details set by the caller; Email_send uses them to prefill the
    ''' mailer, and the WhatsApp path uses them to address and name the file.
    ''' </summary>
    Public myMobileNo As String
    Public myEmailTo As String
    Public myEMailCC As String
    Public myEmailSubject As String
    Public myDocNameNo As String

    ''' <summary>
    ''' Handles keys before the focused control sees them. Result is set to True only for the four
    ''' arrow keys, so every other key goes on to normal processing after the action here. Paging,
    ''' zoom and layout keys work only outside dot-matrix mode, while F9 to F12 work in both modes.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, _
                                                keyData As System.Windows.Forms.Keys) As Boolean
        ' A general function that processes key presses based on the
        '  presence or absence of modifier keys.
        Dim Result As Boolean = False

        ' Process this modifier key.
        If printerType <> "D.M.P." Then
            ' Process this modifier key.
            Select Case keyData
                ' Left and Right move the whole window in 5-pixel steps. Right stops once the
                ' right edge would come within 20 pixels of mainwidth.
                Case Keys.Left
                    If Me.Left > 5 Then
                        Me.Left = Me.Left - 5
                    End If
                    Result = True
                Case Keys.Down
                    ' Sends SB_PAGEDOWN to the preview control, so Down scrolls one screen rather
                    ' than one line.
                    SendMessage(PrintPreviewControl1.Handle, WM_VSCROLL, 3, IntPtr.Zero)
                    Result = True
                Case Keys.Right
                    If Me.Left + Me.Width < mainwidth - 20 Then
                        Me.Left = Me.Left + 5
                    End If
                    Result = True
                Case Keys.Up
                    SendMessage(PrintPreviewControl1.Handle, WM_VSCROLL, 2, IntPtr.Zero)
                    Result = True
                Case Keys.Escape
                    BtnClose_Click(btnClose, New System.EventArgs)
                Case Keys.PageDown
                    ' StartPage is zero-based and the text is one-based. With totalPage 3 and
                    ' StartPage 1, this step gives StartPage 2 and the text "3 Of 3", and since
                    ' 2+1 equals 3, Next and Last are disabled.
                    PrintPreviewControl1.StartPage = Val(PrintPreviewControl1.StartPage) + 1
                    txtPageno.Text = Val(PrintPreviewControl1.StartPage) + 1 & " Of " & totalPage
                    If Val(PrintPreviewControl1.StartPage) + 1 = totalPage Then
                        btnNextPage.Enabled = False
                        btnLastPage.Enabled = False
                    End If
                    btnPreviosPage.Enabled = True
                    btnFirstPage.Enabled = True
                Case Keys.PageUp
                    ' The check keeps StartPage from going below 0; Previous and First are
                    ' disabled once page 1 is reached.
                    If PrintPreviewControl1.StartPage > 0 Then
                        PrintPreviewControl1.StartPage = Val(PrintPreviewControl1.StartPage) - 1
                        txtPageno.Text = Val(PrintPreviewControl1.StartPage) + 1 & " Of " & totalPage
                        If Val(PrintPreviewControl1.StartPage) = 0 Then
                            btnPreviosPage.Enabled = False
                            btnFirstPage.Enabled = False
                        End If
                        btnNextPage.Enabled = True
                        btnLastPage.Enabled = True
                    End If
                Case Keys.End
                    PrintPreviewControl1.StartPage = totalPage - 1
                    txtPageno.Text = Val(PrintPreviewControl1.StartPage) + 1 & " Of " & totalPage
                    If Val(PrintPreviewControl1.StartPage) + 1 = totalPage Then
                        btnNextPage.Enabled = False
                        btnLastPage.Enabled = False
                    End If
                    btnPreviosPage.Enabled = True
                    btnFirstPage.Enabled = True
                Case Keys.Home
                    PrintPreviewControl1.StartPage = 0
                    txtPageno.Text = Val(PrintPreviewControl1.StartPage) + 1 & " Of " & totalPage
                    btnPreviosPage.Enabled = False
                    btnFirstPage.Enabled = False
                    btnNextPage.Enabled = True
                    btnLastPage.Enabled = True
                ' Digit keys, their numpad twins and one punctuation key each choose a
                ' rows-by-columns page grid for the preview.
                Case Keys.D1, Keys.NumPad1, Keys.OemSemicolon
                    PrintPreviewControl1.Rows = 1
                    PrintPreviewControl1.Columns = 1
                Case Keys.D2, Keys.NumPad2, Keys.OemQuestion
                    PrintPreviewControl1.Rows = 1
                    PrintPreviewControl1.Columns = 2
                Case Keys.D3, Keys.NumPad3, Keys.Oemtilde
                    PrintPreviewControl1.Rows = 1
                    PrintPreviewControl1.Columns = 3
                Case Keys.D4, Keys.NumPad4, Keys.OemOpenBrackets
                    PrintPreviewControl1.Rows = 2
                    PrintPreviewControl1.Columns = 2
                Case Keys.D5, Keys.NumPad5, Keys.OemPipe
                    PrintPreviewControl1.Rows = 2
                    PrintPreviewControl1.Columns = 3
                Case Keys.D6, Keys.NumPad6, Keys.OemCloseBrackets
                    PrintPreviewControl1.Rows = 2
                    PrintPreviewControl1.Columns = 3
                Case Keys.D7, Keys.NumPad7, Keys.OemQuotes
                    PrintPreviewControl1.Rows = 2
                    PrintPreviewControl1.Columns = 4
                Case Keys.D8, Keys.NumPad8, Keys.Oem8
                    PrintPreviewControl1.Rows = 2
                    PrintPreviewControl1.Columns = 4
                Case Keys.D9, Keys.NumPad9
                    PrintPreviewControl1.Rows = 2
                    PrintPreviewControl1.Columns = 5
                Case Keys.Add, Keys.Oemplus
                    ' Each press adds 5 percent. The rounded percentage is saved as a three-digit
                    ' string, so a zoom of 0.75 becomes 0.8, the label shows "80 %" and the stored
                    ' value is "080", which Load reads back through uset_PrintPageZoom.
                    PrintPreviewControl1.Zoom += 0.05
                    zoomPer.Text = Math.Round(PrintPreviewControl1.Zoom * 100, 0) & " %"

                    Dim sx As String = Format(Val(PrintPreviewControl1.Zoom * 100), "000")
                    UpdateUserSetting(currentuserID, "mf1", 16, 3, sx)
                    uset_PrintPageZoom = sx
                Case Keys.Subtract, Keys.OemMinus
                    ' The rounded check stops zoom from reaching zero. From 0.10 a press gives
                    ' 0.05, and from 0.05 the rounded result is 0, so zoom stays at 0.05.
                    If Math.Round(PrintPreviewControl1.Zoom - 0.05, 2) > 0 Then PrintPreviewControl1.Zoom -= 0.05
                    zoomPer.Text = Math.Round(PrintPreviewControl1.Zoom * 100, 0) & " %"

                    Dim sx As String = Format(Val(PrintPreviewControl1.Zoom * 100), "000")
                    UpdateUserSetting(currentuserID, "mf1", 16, 3, sx)
                    uset_PrintPageZoom = sx
                Case Keys.Multiply
                    PrintPreviewControl1.AutoZoom = True
                    zoomPer.Text = "Auto"

                    ' Format of 0 gives "000"; Load treats any stored value of 20 or less as Auto,
                    ' so this choice persists as auto zoom.
                    Dim sx As String = Format(00, "000")
                    UpdateUserSetting(currentuserID, "mf1", 16, 3, sx)
                    uset_PrintPageZoom = sx
                Case Keys.Back
                    BtnClose_Click(btnClose, New System.EventArgs)
            End Select
        End If
            ' Function keys run the matching toolbar action in both graphical and dot-matrix mode.
            Select Case keyData
                Case Keys.F9
                    BtnWhatsApp_Click(BtnWhatsApp, New System.EventArgs)
                Case Keys.F10
                    BtnPrint_Click(btnPrint, New System.EventArgs)
                Case Keys.F11
                    BtnEmail_Click(btnEmail, New System.EventArgs)
                Case Keys.F12
                    BtnCalc_Click(btnCalc, New System.EventArgs)
            End Select

            Return Result
    End Function

    ''' <summary>
    ''' The base handler runs first, so the form's normal wheel handling is kept, and the preview is
    ''' then scrolled on top of it.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        MyBase.WndProc(m)

        If m.Msg = WM_MOUSEWHEEL Then
            ' The wheel delta is the signed high word of WParam. Shifting left 32 and then
            ' arithmetically right 48 isolates bits 16 to 31 with sign extension, so a high word
            ' of 0xFF88 yields -120.
            Dim mm As Integer = CInt(m.WParam.ToInt64 << 32 >> 48)

            ' A negative delta (wheel toward the user) sends page-down and a positive one sends
            ' page-up. SB_ENDSCROLL then closes the scroll action.
            If mm < 0 Then
                SendMessage(PrintPreviewControl1.Handle, WM_VSCROLL, 3, IntPtr.Zero)
            Else
                SendMessage(PrintPreviewControl1.Handle, WM_VSCROLL, 2, IntPtr.Zero)
            End If

            SendMessage(PrintPreviewControl1.Handle, WM_VSCROLL, 8, IntPtr.Zero)
        End If
    End Sub

    ''' <summary>
    ''' Key codes 38 and 40 are Up and Down, and they step the number in the page box. Val reads the
    ''' leading number, so "3 Of 5" becomes "4"; only the text changes, not the preview's StartPage.
    ''' Down stops at 1.
    ''' </summary>
    Private Sub Pageno_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPageno.KeyDown
        If e.KeyCode = 38 Then
            txtPageno.Text = Val(txtPageno.Text) + 1
        End If
        If e.KeyCode = 40 And Val(txtPageno.Text) > 1 Then
            txtPageno.Text = Val(txtPageno.Text) - 1
        End If
        ' Key 27 is Escape, which returns focus to the caller and closes the window directly.
        If e.KeyCode = 27 Then
            FromForm.Enabled = True
            FromForm.Focus()
            Me.Close()
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Form-level key handling for Escape, End, Home and the one-to-three-column keys. It uses the
    ''' same page and button rules as ProcessCmdKey, but the column keys here leave Rows unchanged.
    ''' </summary>
    Private Sub PrintPriviewForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            BtnClose_Click(btnClose, New System.EventArgs)
        End If
        If e.KeyCode = Keys.End Then
            PrintPreviewControl1.StartPage = totalPage - 1
            txtPageno.Text = Val(PrintPreviewControl1.StartPage) + 1 & " Of " & totalPage
            If Val(PrintPreviewControl1.StartPage) + 1 = totalPage Then
                btnNextPage.Enabled = False
                btnLastPage.Enabled = False
            End If
            btnPreviosPage.Enabled = True
            btnFirstPage.Enabled = True
        End If
        If e.KeyCode = Keys.Home Then
            PrintPreviewControl1.StartPage = 0
            txtPageno.Text = Val(PrintPreviewControl1.StartPage) + 1 & " Of " & totalPage
            btnPreviosPage.Enabled = False
            btnFirstPage.Enabled = False
            btnNextPage.Enabled = True
            btnLastPage.Enabled = True
        End If
        If e.KeyCode = Keys.NumPad1 Or e.KeyCode = Keys.OemSemicolon Or e.KeyCode = Keys.D1 Then
            PrintPreviewControl1.Columns = 1
            Exit Sub
        End If
        If e.KeyCode = Keys.NumPad2 Or e.KeyCode = Keys.OemQuestion Or e.KeyCode = Keys.D2 Then
            PrintPreviewControl1.Columns = 2
            Exit Sub
        End If
        If e.KeyCode = Keys.NumPad3 Or e.KeyCode = Keys.Oemtilde Or e.KeyCode = Keys.D3 Then
            PrintPreviewControl1.Columns = 3
            Exit Sub
        End If
    End Sub

    Private Sub PrintPriviewForm_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        Dim s = Asc(e.KeyChar)
    End Sub

    ''' <summary>
    ''' Sizes the window to the main area and picks the view. Dot-matrix mode fills the form with
    ''' the grid, hides the preview and toolbar, and stops. Graphical mode places the preview under
    ''' the toolbar and opens at page 1 with the saved zoom.
    ''' </summary>
    Private Sub PrintPriviewForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Left = 0
        Me.Top = 0
        Me.Width = mainwidth
        Me.Height = mainheight
        If ftp_Dmp = "Y" Or printerType = "D.M.P." Then
            PrintPreviewControl1.Visible = False
            ToolStrip1.Visible = False
            DGV.Left = 0
            DGV.Top = 0
            DGV.Width = Me.Width
            DGV.Height = Me.Height
            DMP_View()
            Exit Sub
        End If
        DGV.Visible = False
        PrintPreviewControl1.Top = ToolStrip1.Height
        PrintPreviewControl1.Left = 0
        PrintPreviewControl1.Width = Me.Width
        PrintPreviewControl1.Height = Me.Height - PrintPreviewControl1.Top
        PrintPreviewControl1.AutoZoom = True
        ' A saved zoom above 20 percent is applied; anything else, including "000", leaves
        ' AutoZoom on. For example, "150" gives a zoom of 1.5 and the label "150 %".
        If Val(uset_PrintPageZoom) > 20 Then
            PrintPreviewControl1.Zoom = Val(uset_PrintPageZoom) / 100
            zoomPer.Text = PrintPreviewControl1.Zoom * 100 & " %"
        Else
            zoomPer.Text = "Auto"
        End If
        PrintPreviewControl1.StartPage = 0
        txtPageno.Text = Val(PrintPreviewControl1.StartPage) + 1 & " Of " & totalPage

        ' Paging starts at page 1, so First and Previous always start disabled; with a single
        ' page, Next and Last are disabled too.
        If totalPage = 1 Then
            btnFirstPage.Enabled = False
            btnPreviosPage.Enabled = False
            btnNextPage.Enabled = False
            btnLastPage.Enabled = False
        Else
            btnFirstPage.Enabled = False
            btnPreviosPage.Enabled = False
        End If
        Exit Sub
    End Sub

    ''' <summary>
    ''' Shows the keyboard help in the main window's status bar, but only in graphical mode, since
    ''' those keys do nothing in the grid view.
    ''' </summary>
    Private Sub PrintPriviewForm_Enter(sender As Object, e As EventArgs) Handles Me.Enter
        If ftp_Dmp IsNot Nothing AndAlso (ftp_Dmp = "Y" Or printerType = "D.M.P.") Then
            MainMdi.ssCommand.Text = ""
        Else
            MainMdi.ssCommand.Text = "* AutoZoom,  + ZoomIn,  - ZoomOut,  PgUp-Previous,  PgDown-Next Page,  1-2-3 Pages,  F9-Whatsapp,  F10-Print,  F11-Email,  F12-Calculator, Esc-Close"
        End If
    End Sub

    ''' <summary>
    ''' Unlike the * key, this button does not store the choice, so the saved zoom stays as it was.
    ''' </summary>
    Private Sub AutoZoom_Click(sender As Object, e As EventArgs) Handles AutoZoom.Click
        PrintPreviewControl1.AutoZoom = True
        zoomPer.Text = "Auto"
    End Sub

    ''' <summary>
    ''' Each fixed zoom button sets the preview, updates the label, and stores the three-digit
    ''' percent in the user setting and in uset_PrintPageZoom, in the same form Load reads back.
    ''' </summary>
    Private Sub Zoom25_Click(sender As Object, e As EventArgs) Handles zoom25.Click
        PrintPreviewControl1.Zoom = 0.25
        zoomPer.Text = "25 %"

        UpdateUserSetting(currentuserID, "mf1", 16, 3, "025")
        uset_PrintPageZoom = "025"
    End Sub

    Private Sub Zoom50_Click(sender As Object, e As EventArgs) Handles zoom50.Click
        PrintPreviewControl1.Zoom = 0.5
        zoomPer.Text = "50 %"

        UpdateUserSetting(currentuserID, "mf1", 16, 3, "050")
        uset_PrintPageZoom = "050"
    End Sub

    Private Sub Zoom75_Click(sender As Object, e As EventArgs) Handles zoom75.Click
        PrintPreviewControl1.Zoom = 0.75
        zoomPer.Text = "75 %"

        UpdateUserSetting(currentuserID, "mf1", 16, 3, "075")
        uset_PrintPageZoom = "075"
    End Sub

    Private Sub Zoom100_Click(sender As Object, e As EventArgs) Handles zoom100.Click
        PrintPreviewControl1.Zoom = 1
        zoomPer.Text = "100 %"

        UpdateUserSetting(currentuserID, "mf1", 16, 3, "100")
        uset_PrintPageZoom = "100"
    End Sub

    Private Sub Zoom150_Click(sender As Object, e As EventArgs) Handles zoom150.Click
        PrintPreviewControl1.Zoom = 1.5
        zoomPer.Text = "150 %"

        UpdateUserSetting(currentuserID, "mf1", 16, 3, "150")
        uset_PrintPageZoom = "150"
    End Sub

    Private Sub Zoom200_Click(sender As Object, e As EventArgs) Handles zoom200.Click
        PrintPreviewControl1.Zoom = 2
        zoomPer.Text = "200 %"

        UpdateUserSetting(currentuserID, "mf1", 16, 3, "200")
        uset_PrintPageZoom = "200"
    End Sub
    Private Sub Zoom250_Click(sender As Object, e As EventArgs) Handles zoom250.Click
        PrintPreviewControl1.Zoom = 2.5
        zoomPer.Text = "250 %"

        UpdateUserSetting(currentuserID, "mf1", 16, 3, "250")
        uset_PrintPageZoom = "250"
    End Sub
    Private Sub Zoom300_Click(sender As Object, e As EventArgs) Handles zoom300.Click
        PrintPreviewControl1.Zoom = 3
        zoomPer.Text = "300 %"

        UpdateUserSetting(currentuserID, "mf1", 16, 3, "300")
        uset_PrintPageZoom = "300"
    End Sub
    Private Sub Zoom350_Click(sender As Object, e As EventArgs) Handles zoom350.Click
        PrintPreviewControl1.Zoom = 3.5
        zoomPer.Text = "350 %"

        UpdateUserSetting(currentuserID, "mf1", 16, 3, "350")
        uset_PrintPageZoom = "350"
    End Sub
    Private Sub Zoom400_Click(sender As Object, e As EventArgs) Handles zoom400.Click
        PrintPreviewControl1.Zoom = 4
        zoomPer.Text = "400 %"

        UpdateUserSetting(currentuserID, "mf1", 16, 3, "400")
        uset_PrintPageZoom = "400"
    End Sub
    Private Sub Zoom450_Click(sender As Object, e As EventArgs) Handles zoom450.Click
        PrintPreviewControl1.Zoom = 4.5
        zoomPer.Text = "450 %"

        UpdateUserSetting(currentuserID, "mf1", 16, 3, "450")
        uset_PrintPageZoom = "450"
    End Sub
    Private Sub Zoom500_Click(sender As Object, e As EventArgs) Handles zoom500.Click
        PrintPreviewControl1.Zoom = 5
        zoomPer.Text = "500 %"

        UpdateUserSetting(currentuserID, "mf1", 16, 3, "500")
        uset_PrintPageZoom = "500"
    End Sub

    ''' <summary>
    ''' Clearing ftp_Dmp and printerType makes the next preview open in graphical mode unless its
    ''' caller sets them again. FromForm and FromFormFocus are used without a null check, so the
    ''' caller must have set both.
    ''' </summary>
    Private Sub BtnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        ftp_Dmp = String.Empty
        printerType = String.Empty
        If FromForm.Name = mainform.Name Then
            loadframe()
        End If
        FromForm.Enabled = True
        FromFormFocus.Focus()
        printDtBdis = Nothing
        printDtMdis = Nothing
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each paging button wraps its work in a Try whose Catch is empty, so any error leaves the
    ''' page and buttons as they were.
    ''' </summary>
    Private Sub BtnFirstPage_Click(sender As Object, e As EventArgs) Handles btnFirstPage.Click
        Try
            PrintPreviewControl1.StartPage = 0
            txtPageno.Text = Val(PrintPreviewControl1.StartPage) + 1 & " Of " & totalPage
            btnPreviosPage.Enabled = False
            btnFirstPage.Enabled = False
            btnNextPage.Enabled = True
            btnLastPage.Enabled = True
        Catch ex As System.Exception
        End Try
    End Sub

    Private Sub BtnPreviosPage_Click(sender As Object, e As EventArgs) Handles btnPreviosPage.Click
        Try
            ' Acts only when the sender reports itself enabled; sender is Object, so this property
            ' is resolved at run time.
            If sender.enabled = True Then
                If PrintPreviewControl1.StartPage > 0 Then
                    PrintPreviewControl1.StartPage = Val(PrintPreviewControl1.StartPage) - 1
                    txtPageno.Text = Val(PrintPreviewControl1.StartPage) + 1 & " Of " & totalPage
                    If Val(PrintPreviewControl1.StartPage) = 0 Then
                        btnPreviosPage.Enabled = False
                        btnFirstPage.Enabled = False
                    End If
                    btnNextPage.Enabled = True
                    btnLastPage.Enabled = True
                End If
            End If
        Catch ex As System.Exception
        End Try
    End Sub

    Private Sub BtnNextPage_Click(sender As Object, e As EventArgs) Handles btnNextPage.Click
        Try

            PrintPreviewControl1.StartPage = Val(PrintPreviewControl1.StartPage) + 1
            txtPageno.Text = Val(PrintPreviewControl1.StartPage) + 1 & " Of " & totalPage
            If Val(PrintPreviewControl1.StartPage) + 1 = totalPage Then
                btnNextPage.Enabled = False
                btnLastPage.Enabled = False
            End If
            btnPreviosPage.Enabled = True
            btnFirstPage.Enabled = True
        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Jumps to the zero-based index totalPage - 1 and then applies the same last-page button rule
    ''' as Next.
    ''' </summary>
    Private Sub BtnLastPage_Click(sender As Object, e As EventArgs) Handles btnLastPage.Click
        Try
            PrintPreviewControl1.StartPage = totalPage - 1
            txtPageno.Text = Val(PrintPreviewControl1.StartPage) + 1 & " Of " & totalPage
            If Val(PrintPreviewControl1.StartPage) + 1 = totalPage Then
                btnNextPage.Enabled = False
                btnLastPage.Enabled = False
            End If
            btnPreviosPage.Enabled = True
            btnFirstPage.Enabled = True
        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' These buttons change only Columns and leave the current Rows value as it is.
    ''' </summary>
    Private Sub BtnPagesOne_Click(sender As Object, e As EventArgs) Handles btnPagesOne.Click
        PrintPreviewControl1.Columns = 1
    End Sub

    Private Sub BtnPagesTwo_Click(sender As Object, e As EventArgs) Handles btnPagesTwo.Click
        PrintPreviewControl1.Columns = 2
    End Sub

    Private Sub BtnPagesThree_Click(sender As Object, e As EventArgs) Handles btnPagesThree.Click
        PrintPreviewControl1.Columns = 3
    End Sub

    ''' <summary>
    ''' The dialog offers pages 1 to totalPage and starts with the document's own orientation. Only
    ''' on OK are the chosen settings copied onto the document before it prints.
    ''' </summary>
    Private Sub BtnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        Dim pDirectPrint As New PrintDialog
        pDirectPrint.AllowSomePages = True
        pDirectPrint.PrinterSettings.MinimumPage = 1
        pDirectPrint.PrinterSettings.MaximumPage = totalPage
        pDirectPrint.PrinterSettings.FromPage = 1
        pDirectPrint.PrinterSettings.ToPage = totalPage
        pDirectPrint.PrinterSettings.DefaultPageSettings.Landscape = PrintPreviewControl1.Document.DefaultPageSettings.Landscape
        If pDirectPrint.ShowDialog = DialogResult.OK Then
            PrintPreviewControl1.Document.PrinterSettings = pDirectPrint.PrinterSettings
            PrintPreviewControl1.Document.Print()
        End If
    End Sub
    ''' <summary>
    ''' Needs a PDF printer. When none is configured, the user picks one, and its name is saved to
    ''' the slipno table (misc17 of the row with srno 2) and to Setting.PrintToPDF for later runs.
    ''' The PDF is created and the mailer opened only when that printer is exactly "Microsoft Print
    ''' to PDF".
    ''' </summary>
    Private Sub BtnEmail_Click(sender As Object, e As EventArgs) Handles btnEmail.Click
        pleasewaitform.lblMsg1.Text = "Generating File"
        pleasewaitform.lblMsg2.Text = "For Email"
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.Refresh()
        If Setting.PrintToPDF = String.Empty Then
            MsgBox("Please Select PDF Creator Printer Driver to Create PDF File" & vbNewLine &
    "If PDF printer is not installed, Please install it Before Using Email Service")
            Dim pDirectPrint As New PrintDialog
            pDirectPrint.AllowSomePages = False
            If pDirectPrint.ShowDialog = DialogResult.OK Then
                Using con As New OleDbConnection
                    con.ConnectionString = connectionString
                    con.Open()
                    Using cmd As New OleDbCommand
                        cmd.Connection = con
                        cmd.CommandText = "update slipno set misc17=? where srno=2"
                        cmd.Parameters.AddWithValue("@a", pDirectPrint.PrinterSettings.PrinterName)
                        cmd.ExecuteNonQuery()
                    End Using
                End Using
                Setting.PrintToPDF = pDirectPrint.PrinterSettings.PrinterName
            End If
        End If
        If Setting.PrintToPDF = "Microsoft Print to PDF" Then
            Dim ran As New Random
            ' The file name is the company name with spaces turned into underscores and "&"
            ' removed, passed through ReplaceSpecialChar, then a random number. So "A & B" becomes
            ' "A__B" and then "A__B_<number>.pdf" under EXPORTs.
            FileName = My.Application.Info.DirectoryPath & "\EXPORTs\" & ReplaceSpecialChar(Replace(Replace(compname, " ", "_"), "&", ""))
            FileName = FileName & "_" & ran.Next & ".pdf"
            PrintPreviewControl1.Document.DocumentName = FileName
            PrintPreviewControl1.Document.PrinterSettings.PrinterName = Setting.PrintToPDF
            ' PrintToFile with PrintFileName sends the output to that path, so FileName is where
            ' Email_send expects the PDF.
            PrintPreviewControl1.Document.PrinterSettings.PrintToFile = True
            PrintPreviewControl1.Document.PrinterSettings.PrintFileName = FileName
            PrintPreviewControl1.Document.Print()
            Dim p As Process
            ' Ends every running process named xpsrchvw before the mailer opens.
            For Each p In Process.GetProcesses
                If p.ProcessName = "xpsrchvw" Then
                    p.Kill()
                End If
            Next
            Call Email_send()
        End If
        pleasewaitform.Close()
        WaitShadow.Close()
        Me.PrintPreviewControl1.Focus()
    End Sub
    ''' <summary>
    ''' Binds the grid to myViewMe, which must contain the columns "sno" and "field". Each row is
    ''' one text line shown in a fixed-width font.
    ''' </summary>
    Sub DMP_View()
        DGV.DataSource = myViewMe
        FormatDataGridView(DGV, StyleGrid.Bold,
                              Color.White, "Courier New",
                              Color.Blue, Color.Blue, Color.White, 6)
        ' White's channels are 255, so alternating rows get RGB 245, 245, 245; RGB builds an OLE
        ' color, which FromOle converts.
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(Color.White.R - 10, Color.White.G - 10, Color.White.B - 10))
        DGV.RowTemplate.Height = 30

        DGV.Columns("sno").Visible = False
        DGV.Columns("field").Visible = True
        ' A very wide single column keeps long lines from wrapping or clipping; the reader moves
        ' across them with the horizontal scrollbar or the arrow keys.
        DGV.Columns("field").Width = 50000

        DGV.ScrollBars = ScrollBars.Horizontal
    End Sub
    ''' <summary>
    ''' Horizontal offset in pixels, kept across row changes because DGV_SelectionChanged puts the
    ''' grid back to it.
    ''' </summary>
    Dim hor As Double = 0
    ''' <summary>
    ''' Key 27 (Escape) closes the window. Keys 39 and 37 (Right and Left) move the view 10 pixels,
    ''' and Left acts only when the offset is at least 10, so the offset never goes below 0.
    ''' </summary>
    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = 27 Then
            BtnClose_Click(btnClose, New System.EventArgs)
            Exit Sub
        End If
        If e.KeyCode = 39 Then
            hor = DGV.HorizontalScrollingOffset + 10
            DGV.HorizontalScrollingOffset = hor
            Exit Sub
        End If

        If e.KeyCode = 37 And DGV.HorizontalScrollingOffset >= 10 Then
            hor = DGV.HorizontalScrollingOffset - 10
            DGV.HorizontalScrollingOffset = hor
        End If
    End Sub

    ''' <summary>
    ''' Scrolls the grid by the system's wheel-lines setting, but only when some rows are hidden.
    ''' Going down from first row 10 with 3 lines gives 13, held at RowCount - 1; going up is held
    ''' at 0. Deltas other than ±120 leave the position as it was.
    ''' </summary>
    Private Sub DGV_MouseWheel(sender As Object, e As MouseEventArgs) Handles DGV.MouseWheel
        Dim i As Integer = DGV.FirstDisplayedScrollingRowIndex
        Dim lines As Integer = SystemInformation.MouseWheelScrollLines
        If DGV.DisplayedRowCount(True) >= DGV.Rows.Count Then
            Exit Sub
        End If
        Select Case e.Delta
            Case -120
                DGV.FirstDisplayedScrollingRowIndex = Math.Min(DGV.RowCount - 1, i + lines)
            Case 120 'Up
                DGV.FirstDisplayedScrollingRowIndex = Math.Max(0, i - lines)
        End Select
        ' Moving the current cell to the first visible row keeps selection and scroll together.
        ' The direct SelectionChanged call then restores the horizontal offset and the line
        ' number.
        DGV.CurrentCell = DGV.Rows(DGV.FirstDisplayedScrollingRowIndex).Cells("field")
        DGV.Focus()
        DGV_SelectionChanged(DGV, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' Re-applies the stored horizontal offset and shows the one-based line number of the current
    ''' row in the main window's status bar.
    ''' </summary>
    Private Sub DGV_SelectionChanged(sender As Object, e As EventArgs) Handles DGV.SelectionChanged
        DGV.HorizontalScrollingOffset = hor
        MainMdi.ssCommand.Text = "Line No.: " & DGV.CurrentRow.Index + 1
    End Sub
    ''' <summary>
    ''' Opens the mailer form with this PDF attached and disables this window while the mailer is
    ''' open. Null address and subject fields are turned into empty strings first, so the Length
    ''' checks and text assignments are valid.
    ''' </summary>
    Private Sub Email_send()
        Me.Focus()

        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()

        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Sending E-mail"
        pleasewaitform.lblMsg2.Text = "to "
        pleasewaitform.Refresh()

        pleasewaitform.Close()
        WaitShadow.Close()

        If myEmailTo Is Nothing Then
            myEmailTo = String.Empty
        End If
        If myEMailCC Is Nothing Then
            myEMailCC = String.Empty
        End If
        If myEmailSubject Is Nothing Then
            myEmailSubject = String.Empty
        End If
        ' A CC with no To is moved up, so "" and "a@x" become To "a@x" with an empty CC.
        If myEmailTo.Length = 0 And myEMailCC.Length > 0 Then
            myEmailTo = myEMailCC
            myEMailCC = String.Empty
        End If
        Me.Enabled = False
        ShadowForm2.Close()
        ShadowForm2.Show()
        ' The mailer gets this form's name and the Close button, which appear to be where it
        ' returns after sending; FileName goes into the first row's "note" cell as the attachment
        ' path.
        WavesMailerForm.meLoadFrom = Me.Name
        WavesMailerForm.meFocusTo = btnClose
        WavesMailerForm.txtTo.Text = myEmailTo
        WavesMailerForm.txtCC.Text = myEMailCC
        WavesMailerForm.txtSubject.Text = myEmailSubject
        WavesMailerForm.txtMessage.Text = "Dear Sir," & vbNewLine &
            "Please find herewith " & vbNewLine &
            vbNewLine &
            "Thanks"
        WavesMailerForm.DGV.Rows.Add()
        WavesMailerForm.DGV.Rows(0).Cells("note").Value = FileName
        ShadowForm2.ShadoAlign(WavesMailerForm)
        WavesMailerForm.txtTo.Focus()
        WavesMailerForm.Get_email_id()
    End Sub
    ''' <summary>
    ''' Disables this window and passes itself to the calculator form as both owner and target
    ''' object, then shows the calculator.
    ''' </summary>
    Private Sub BtnCalc_Click(sender As Object, e As EventArgs) Handles btnCalc.Click
        Me.Enabled = False
        CalcForm.meLoadForm = Me
        CalcForm.meLoadObj = Me
        CalcForm.Show()
        CalcForm.Activate()
    End Sub

    ''' <summary>
    ''' Prints the preview to the configured PDF printer and passes the file to SendWhatsAppMessage.
    ''' It asks for and saves a printer the same way BtnEmail_Click does, but it works with any
    ''' chosen printer, not one named printer.
    ''' </summary>
    Private Sub BtnWhatsApp_Click(sender As Object, e As EventArgs) Handles BtnWhatsApp.Click
        pleasewaitform.lblMsg1.Text = "Generating File"
        pleasewaitform.lblMsg2.Text = "For WhatsApp"
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.Refresh()
        If Setting.PrintToPDF = String.Empty Then
            MsgBox("Please Select PDF Creator Printer Driver to Create PDF File" & vbNewLine &
    "If PDF printer is not installed, Please install it Before Using Email Service")
            Dim pDirectPrint As New PrintDialog
            pDirectPrint.AllowSomePages = False
            If pDirectPrint.ShowDialog = DialogResult.OK Then
                Using con As New OleDbConnection
                    con.ConnectionString = connectionString
                    con.Open()
                    Using cmd As New OleDbCommand
                        cmd.Connection = con
                        cmd.CommandText = "update slipno set misc17=? where srno=2"
                        cmd.Parameters.AddWithValue("@a", pDirectPrint.PrinterSettings.PrinterName)
                        cmd.ExecuteNonQuery()
                    End Using
                End Using
                Setting.PrintToPDF = pDirectPrint.PrinterSettings.PrinterName
            End If
        End If

        ' If the user cancelled the printer dialog, no printer is known, so the wait screens are
        ' closed and nothing is sent.
        If Setting.PrintToPDF = String.Empty Then
            pleasewaitform.Close()
            WaitShadow.Close()
            PrintPreviewControl1.Focus()
            Exit Sub
        End If

        Dim myMessage As String = "Dear Sir," & vbNewLine &
            "Please find herewith " & vbNewLine &
            "_Thanks_" & vbNewLine & "from" & vbNewLine & GetWhatsAppCompanyInfo()
        ' The message is URL-encoded before sending, so its line breaks and spaces survive as
        ' query text.
        myMessage = System.Web.HttpUtility.UrlEncode(myMessage)
        Try
            ' Any error while creating WhatsAppDoc is ignored, since the folder often exists
            ' already.
            System.IO.Directory.CreateDirectory(My.Application.Info.DirectoryPath & "\WhatsAppDoc")
        Catch ex As Exception
        End Try
        Dim fldr As String = "WhatsAppDoc"
        ' A printer name containing "DO" in any case writes to the Exports folder instead; only
        ' WhatsAppDoc is created here.
        If InStr(UCase(Setting.PrintToPDF), "DO") > 0 Then
            fldr = "Exports"
        End If

        Dim ran As New Random
        ' Slashes in the document number become dashes so they don't create path levels. "INV/12"
        ' becomes "INV-12_", then day_month_year_hour_minute_second_AM/PM_ on a 12-hour clock,
        ' then compshort and ".pdf".
        Dim strFilename As String = Replace(myDocNameNo, "/", "-") & "_" & Format(Now, "dd_MM_yyyy_h_mm_ss_tt_") & compshort & ".pdf"
        FileName = My.Application.Info.DirectoryPath & "\" & fldr & "\" & strFilename
        PrintPreviewControl1.Document.DocumentName = FileName
        PrintPreviewControl1.Document.PrinterSettings.PrinterName = Setting.PrintToPDF
        PrintPreviewControl1.Document.PrinterSettings.PrintToFile = True
        PrintPreviewControl1.Document.PrinterSettings.PrintFileName = FileName
        PrintPreviewControl1.Document.Print()

        ' Passes both the full path and the bare file name to the sender.
        SendWhatsAppMessage(myMobileNo, myMessage, FileName, strFilename, "", "")
        pleasewaitform.Close()
        WaitShadow.Close()
        PrintPreviewControl1.Focus()
    End Sub

End Class
