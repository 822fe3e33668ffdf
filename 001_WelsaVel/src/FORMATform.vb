' Edits one print-format definition, stored as rows of the mdoc table keyed by the shared values
' formatTyp, formatHead and FormatName, as plain text in RichTextBox1 with one row per line. On
' load, Update_format("") reads the rows in sno order into the box and colors lines by their
' prefix. Saving with Ctrl+S or F2 first writes the box to frmt.txt in the application folder,
' then Update_format("format") reads that file back and replaces every stored row, plus one
' "LINEPOS" row holding the caret line shown in lblLineCol. F2 also builds a print preview for a
' record number the user types in. CtrlK and SaveFailed carry state between key events and the
' save call.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Friend Class FORMATform
    ''' <summary>
    ''' Cleared while the load-time read runs in FORMATform_Load and set to True once it has
    ''' finished.
    ''' </summary>
    Dim TF As Boolean
    ''' <summary>
    ''' Set by the first key of a Ctrl+K chord and cleared by a following Ctrl+C or Ctrl+U; other
    ''' keys in between leave it set.
    ''' </summary>
    Dim CtrlK As Boolean = False
    ''' <summary>
    ''' Reset at the start of every Update_format call and set only in its Catch, so Ctrl+S can tell
    ''' whether the save it just ran failed.
    ''' </summary>
    Dim SaveFailed As Boolean = False
    Private Sub FORMATform_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Layout must be done before the text is filled and colored.
        align()
        TF = False
        Update_format("")
        TF = True
    End Sub
    ''' <summary>
    ''' Sizes the form and its controls from the shared mainwidth and mainheight2, pinning the help
    ''' bar to the bottom and stacking the title, command bar and edit area above it.
    ''' </summary>
    Private Sub align()
        Me.BackColor = Color.White
        Me.Left = 0
        Me.Top = 0
        Me.Width = mainwidth
        Me.Height = mainheight2 - 1
        lblCommHed.Left = 0
        lblCommHed.Top = lblTitle.Height

        lblCommand.Left = lblCommHed.Left + lblCommHed.Width
        lblCommand.Top = lblCommHed.Top
        lblCommand.Width = Me.Width - lblCommand.Left
        lblHelp.Text = "F1-> Field List,   Ctrl+C-> Copy,   Ctrl+V-> Paste,   Shift+<-- --> TO MAKE BL" &
    "OCK,   Ctrl+S -> Save "
        lblHelp.Width = Me.Width
        ' Example: form Height 600 and lblHelp.Height 20 put the help bar at Top 580.
        lblHelp.Top = Me.Height - lblHelp.Height
        lblHelp.Left = 0
        panelEdit.Top = lblCommand.Top + lblCommand.Height + 5
        panelEdit.Left = 5
        panelEdit.Width = Me.Width - 10
        ' The panel fills from 5 px below the command label to 5 px above the help bar.
        panelEdit.Height = lblHelp.Top - panelEdit.Top - 5
        RichTextBox1.Left = 10
        RichTextBox1.Width = Me.Width - 10
        ' The editor's height comes from the form height, not from panelEdit, and leaves 100 px
        ' below it.
        RichTextBox1.Height = Me.Height - RichTextBox1.Top - 100
        RichTextBox1.ForeColor = Color.Navy
        ' Right-aligned 5 px from the edge on the bottom row, so it sits over the right end of the
        ' help bar.
        lblLineCol.Left = Me.Width - lblLineCol.Width - 5
        lblLineCol.Top = Me.Height - lblLineCol.Height
    End Sub
    ''' <summary>
    ''' A trimmed typ of "format" saves the file contents to the database; any other value,
    ''' including "", loads the stored rows into the editor.
    ''' </summary>
    Private Sub Update_format(ByRef typ As String)


        SaveFailed = False
        ' Each call opens its own connection and closes it on both the success path and the error
        ' path.
        Dim DB As OleDbConnection = New OleDbConnection
        Try
            DB.ConnectionString = connectionString
            DB.Open()
            Dim newline
            Dim cmd As String = ""
            Dim DS As New DataSet

            If Trim(typ) = "format" Then
                ' The form stays disabled after a successful save; only the Catch below re-enables
                ' it, so callers must close or re-enable it themselves.
                Me.Enabled = False
                WaitShadow.Close()
                pleasewaitform.lblMsg1.Text = "Saving Format"
                WaitShadow.Show()
                WaitShadow.ShadoAlign(pleasewaitform)
                pleasewaitform.Refresh()
                WaitShadow.Refresh()
                ' The old rows are deleted first so the insert loop replaces the format; without
                ' this, a second save would duplicate rows with repeating sno values.
                cmd = "delete from mdoc where FRMtype=? and FRMHead=? and FRMname=? "

                Dim insObj As New OleDbCommand(cmd, DB)
                insObj.Parameters.AddWithValue("@formatTyp", Trim(formatTyp))
                insObj.Parameters.AddWithValue("@formathead", Trim(formatHead))
                insObj.Parameters.AddWithValue("@formatname", Trim(FormatName))
                insObj.ExecuteNonQuery()

                ' Reads the file that the caller wrote from RichTextBox1 just before, not the box
                ' itself.
                FileOpen(10, My.Application.Info.DirectoryPath & "\frmt.txt", OpenMode.Input)
                ' X numbers the rows from 1 and becomes sno, so the load query's "order by sno"
                ' gives back the file's line order.
                X = 1
                While Not EOF(10)
                    newline = LineInput(10)
                    ' A new command is built for each line so parameters from the previous row
                    ' don't pile up.
                    insObj = New OleDbCommand
                    insObj.Connection = DB
                    insObj.CommandText = "Insert InTO mdoc(frmtype,field,frmhead,frmname,sno,details,syncs)values(? ,? ,? ,?,?,?,?)"
                    insObj.Parameters.AddWithValue("@formatTyp", formatTyp)
                    insObj.Parameters.AddWithValue("@newline", newline)
                    insObj.Parameters.AddWithValue("@formathead", formatHead)
                    insObj.Parameters.AddWithValue("@formatname", FormatName)
                    insObj.Parameters.AddWithValue("@x", X)
                    ' Appending String.Empty turns a Nothing FormatDetail into an empty string.
                    insObj.Parameters.AddWithValue("@det", FormatDetail & String.Empty)
                    insObj.Parameters.AddWithValue("@syncs", "N")

                    Try
                        insObj.ExecuteNonQuery()
                    Catch ex As Exception
                        MsgBox("Please Correct Syntax at Bellow Mentioned Line" & vbNewLine & newline)
                    End Try

                    X = X + 1
                End While
                FileClose(10)

                ' The caret line is kept apart from the format rows, under formatHead with
                ' "LINEPOS" appended, and replaced the same way.
                cmd = "delete from mdoc where FRMtype=? and FRMHead=? and FRMname=? "
                insObj = New OleDbCommand(cmd, DB)
                insObj.Parameters.AddWithValue("@formatTyp", Trim(formatTyp))
                insObj.Parameters.AddWithValue("@formathead", Trim(formatHead) & "LINEPOS")
                insObj.Parameters.AddWithValue("@formatname", Trim(FormatName))
                insObj.ExecuteNonQuery()
                insObj = New OleDbCommand
                insObj.Connection = DB
                insObj.CommandText = "Insert InTO mdoc(frmtype,field,frmhead,frmname,sno,details,syncs)values(? ,? ,? ,?,?,?,?)"
                insObj.Parameters.AddWithValue("@formatTyp", formatTyp)
                ' Takes the part after the hyphen of the label text, e.g. "LN-12" gives "12"; if
                ' the text has no hyphen, index 1 throws and the outer Catch reports it and sets
                ' SaveFailed.
                insObj.Parameters.AddWithValue("@newline", Split(lblLineCol.Text, "-")(1))
                insObj.Parameters.AddWithValue("@formathead", formatHead & "LINEPOS")
                insObj.Parameters.AddWithValue("@formatname", FormatName)
                insObj.Parameters.AddWithValue("@x", 1)
                insObj.Parameters.AddWithValue("@det", FormatDetail & String.Empty)
                insObj.Parameters.AddWithValue("@syncs", "N")
                insObj.ExecuteNonQuery()
                ' Closes the wait forms only on success; the Catch closes them on failure.
                WaitShadow.Close()
                pleasewaitform.Close()
            Else
                cmd = "select * from mdoc where FRMtype = ? and FRMHead=? and FRMname=? order by sno"
                Dim selObj As New OleDbCommand(cmd, DB)
                selObj.Parameters.AddWithValue("@formatTyp", Trim(formatTyp))
                selObj.Parameters.AddWithValue("@formathead", Trim(formatHead))
                selObj.Parameters.AddWithValue("@formatname", Trim(FormatName))
                Dim DA As New OleDbDataAdapter(selObj)
                DA.Fill(DS, "mdoc")
                ' Each Field value becomes one line followed by a newline, so the text ends with
                ' an empty line.
                RichTextBox1.Text = ""

                For K As Integer = 0 To DS.Tables("mdoc").Rows.Count - 1
                    RichTextBox1.Text = RichTextBox1.Text & DS.Tables("mdoc").Rows(K).Item("Field").ToString & vbNewLine
                Next K

                ' The second pass colors whole matching lines by prefix; "PaintBoxLine" must be
                ' tested before "PaintBox" because every PaintBoxLine line also starts with
                ' PaintBox.
                For K As Integer = 0 To DS.Tables("mdoc").Rows.Count - 1
                    If Mid(DS.Tables("mdoc").Rows(K).Item("Field").ToString, 1, 2) = "**" Then
                        findTextAndHighlightRED(DS.Tables("mdoc").Rows(K).Item("Field").ToString, RichTextBox1, Color.LightGreen)
                    ElseIf Mid(DS.Tables("mdoc").Rows(K).Item("Field").ToString, 1, 7) = "DrawBox" Then
                        findTextAndHighlightRED(DS.Tables("mdoc").Rows(K).Item("Field").ToString, RichTextBox1, Color.Orange)
                    ElseIf Mid(DS.Tables("mdoc").Rows(K).Item("Field").ToString, 1, 8) = "DrawLine" Then
                        findTextAndHighlightRED(DS.Tables("mdoc").Rows(K).Item("Field").ToString, RichTextBox1, Color.OrangeRed)
                    ElseIf Mid(DS.Tables("mdoc").Rows(K).Item("Field").ToString, 1, 12) = "PaintBoxLine" Then
                        findTextAndHighlightRED(DS.Tables("mdoc").Rows(K).Item("Field").ToString, RichTextBox1, Color.RoyalBlue)
                    ElseIf Mid(DS.Tables("mdoc").Rows(K).Item("Field").ToString, 1, 8) = "PaintBox" Then
                        findTextAndHighlightRED(DS.Tables("mdoc").Rows(K).Item("Field").ToString, RichTextBox1, Color.PaleVioletRed)
                    End If

                Next K
                ' Sends a Home keystroke to whatever control has focus.
                SendKeys.Send("{HOME}")

            End If

            DB.Close()
        Catch ex As Exception
            ' Shows the full exception, closes the wait forms and file 10 in case the read loop
            ' was cut off, and re-enables the form.
            MsgBox(ex.ToString)
            WaitShadow.Close()
            pleasewaitform.Close()
            FileClose(10)
            DB.Close()
            Me.Enabled = True
            SaveFailed = True
        End Try
    End Sub

    ''' <summary>
    ''' Key codes 112, 113 and 114 are F1, F2 and F3: F1 disables this form and opens the field
    ''' list, F2 saves and previews, and F3 sends Ctrl+V to paste.
    ''' </summary>
    Private Sub RichTextBox1_KeyDown(eventSender As Object, eventArgs As KeyEventArgs) Handles RichTextBox1.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000

        If KeyCode = 112 Then
            Me.Enabled = False
            FormatFieldListForm.Show()
            FormatFieldListForm.DGV.Focus()

        ElseIf KeyCode = 113 Then
            Get_PreView()
        End If

        If KeyCode = 114 Then 'F3
            SendKeys.Send("^v")
        End If

    End Sub

    ''' <summary>
    ''' Works on ASCII control characters: 27 is Esc, 19 Ctrl+S, 11 Ctrl+K, 3 Ctrl+C and 21 Ctrl+U.
    ''' </summary>
    Private Sub RichTextBox1_KeyPress(eventSender As Object, eventArgs As KeyPressEventArgs) Handles RichTextBox1.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        ' Esc closes without saving and hands focus back to CREATEFORMATform's grid.
        If KeyAscii = 27 Then
            Me.Close()
            CREATEFORMATform.Enabled = True
            ShadowForm.Visible = True
            ShadowForm.ShadoAlign(CREATEFORMATform)
            CREATEFORMATform.DGV.Focus()

        End If
        If KeyAscii = 19 Then ' Ctrl+s
            ' The file must be written before Update_format, which reads its rows from this file.
            RichTextBox1.SaveFile(My.Application.Info.DirectoryPath + "\frmt.TXT", RichTextBoxStreamType.PlainText) 'saves richtbox into file

            Update_format("format")
            ' On failure the form stays open with the edits intact; Update_format's Catch has
            ' already re-enabled it.
            If SaveFailed Then Exit Sub
            DataTable_MDOC()
            Me.Close()
            CREATEFORMATform.Enabled = True
            CREATEFORMATform.DGV.Focus()

        End If
        ' Only starts the chord; Exit Sub keeps the checks below from running on the same key.
        If KeyAscii = 11 Then ' Ctrl+K
            CtrlK = True
            Exit Sub
        End If
        ' Ctrl+C does something here only right after Ctrl+K, and then it prefixes the selected
        ' lines with "**".
        If CtrlK = True And KeyAscii = 3 Then ' Ctrl+K, Ctrl+C
            CtrlK = False
            MarkCheckUncheck(True)
            Exit Sub
        End If
        If CtrlK = True And KeyAscii = 21 Then ' Ctrl+K, Ctrl+U
            CtrlK = False
            MarkCheckUncheck(False)
            Exit Sub
        End If

    End Sub
    ''' <summary>
    ''' Bolds and colors each whole-word occurrence of searchtext. Find selects a match from
    ''' iStartPos, the font and color are applied to that selection, and iStartPos moves one past
    ''' the next plain IndexOf hit. The loop ends once iStartPos passes LastIndexOf; when the text
    ''' is absent, LastIndexOf is -1 and the loop never runs.
    ''' </summary>
    Public Sub findTextAndHighlightRED(ByVal searchtext As String, ByVal rtb As RichTextBox, ByVal COL As Color)
        'get the last position of richttextbox
        Dim iLastIndex As Integer = rtb.TextLength
        Dim iStartPos As Integer = 0

        'Create custom font for display in RichTextBox
        Dim searchfont As New Font(rtb.Font, FontStyle.Bold)

        'Repeat up to the last occurrence of searchtext
        While iStartPos <= rtb.Text.LastIndexOf(searchtext) + 0
            'Find the position of searchtext in richtexbox
            rtb.Find(searchtext, iStartPos, iLastIndex, RichTextBoxFinds.WholeWord)

            'Apply Custom font
            rtb.SelectionFont = searchfont

            'Select Lenght of the text
            rtb.SelectionLength = searchtext.Length

            'Change color fot selected text
            rtb.SelectionColor = COL

            ' Collapses the selection so the caret rests at the start of the match.
            rtb.SelectionLength = 0

            ' Example: with "PaintBox" at 0 and 30, iStartPos goes 0 to 1, Find from 1 hits 30,
            ' iStartPos becomes 31, and 31 > 30 ends the loop.
            iStartPos = rtb.Text.IndexOf(searchtext, iStartPos) + 1
        End While
    End Sub

    ''' <summary>
    ''' Same loop as findTextAndHighlightRED, but always colors in Navy, the editor's base ForeColor
    ''' set in align, so matches stay bold without a distinct color.
    ''' </summary>
    Public Sub findTextAndHighlightBLUE(ByVal searchtext As String, ByVal rtb As RichTextBox)
        'get the last position of richttextbox
        Dim iLastIndex As Integer = rtb.TextLength
        Dim iStartPos As Integer = 0

        'Create custom font for display in RichTextBox
        Dim searchfont As New Font(rtb.Font, FontStyle.Bold)

        'Repeat up to the last occurrence of searchtext
        While iStartPos <= rtb.Text.LastIndexOf(searchtext) + 0
            'Find the position of searchtext in richtexbox
            rtb.Find(searchtext, iStartPos, iLastIndex, RichTextBoxFinds.WholeWord)

            'Apply Custom font
            rtb.SelectionFont = searchfont

            'Select Lenght of the text
            rtb.SelectionLength = searchtext.Length

            'Change color fot selected text
            rtb.SelectionColor = Color.Navy

            rtb.SelectionLength = 0

            iStartPos = rtb.Text.IndexOf(searchtext, iStartPos) + 1
        End While
    End Sub

    Private Sub RichTextBox1_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles RichTextBox1.PreviewKeyDown
        ' Runs before the key is handled, so the label shows the 1-based line the caret was on
        ' before the key, e.g. "LN-1" on the first line; saving stores this number.
        lblLineCol.Text = "LN-" & Val(RichTextBox1.GetLineFromCharIndex(RichTextBox1.SelectionStart)) + 1
    End Sub

    Private Sub RichTextBox1_TextChanged(sender As Object, e As EventArgs) Handles RichTextBox1.TextChanged

    End Sub
    ''' <summary>
    ''' For each known formatTyp, saves the current text first so the preview renders from the
    ''' stored rows. It then asks for a record number, prefilled with the last one used, looks up
    ''' its voucher, and shows the built document in PrintPriviewForm. The save runs even if the
    ''' InputBox is then cancelled, and its SaveFailed result is not checked here.
    ''' </summary>
    Private Sub Get_PreView()
        Dim DB As OleDbConnection = New OleDbConnection
        DB.ConnectionString = connectionString
        ' The connection is opened outside any Try, so an open failure propagates to the KeyDown
        ' handler.
        DB.Open()
        If formatTyp = "ADMISSION FORM" Then
            RichTextBox1.SaveFile(My.Application.Info.DirectoryPath + "\frmt.TXT", RichTextBoxStreamType.PlainText) 'saves richtbox into file

            Update_format("format")

            Dim enroltxt As String = InputBox("Type Scholar No. to View", "Scholar No.", directPrintScholarNo)
            ' Val gives 0 for empty or non-numeric input, so no preview is shown; "12abc" is read
            ' as 12.
            If Val(enroltxt) > 0 Then
                directPrintScholarNo = enroltxt
                Dim CMDsb As New OleDbCommand

                CMDsb.Connection = DB
                CMDsb.CommandText = "select voucher from students where enrol=? "
                CMDsb.Parameters.AddWithValue("@enrol", Val(enroltxt))
                Dim DAsb As OleDbDataAdapter = New OleDbDataAdapter(CMDsb)
                Dim DTsb As New DataTable
                DAsb.Fill(DTsb)
                If DTsb.Rows.Count > 0 Then

                    PrintPriviewForm.PrintPreviewControl1.Document = Admission_FormPageDesing(0, enroltxt, (DTsb.Rows(0).Item("voucher")), 1, False, FormatName, "", "")

                    PrintPriviewForm.printerType = formatHead
                    PrintPriviewForm.Show()
                    PrintPriviewForm.FromForm = Me
                    PrintPriviewForm.FromFormFocus = RichTextBox1
                End If


            End If
        ElseIf formatTyp = "INVOICE" Then
            RichTextBox1.SaveFile(My.Application.Info.DirectoryPath + "\frmt.TXT", RichTextBoxStreamType.PlainText) 'saves richtbox into file

            Update_format("format")
            Dim invTXT As String = InputBox("Type Invoice No. to View", "Invoice No.", directPrintInvoiceNo)


            ' Cancelling the InputBox returns "", which skips the lookup.
            If invTXT.Length > 0 Then
                directPrintInvoiceNo = invTXT

                Dim CMDiv As New OleDbCommand

                CMDiv.Connection = DB
                ' Invoices are matched on vcn with account='Y'; challans and estimates are matched
                ' on challan with account='N'.
                CMDiv.CommandText = "select voucher from mdis where vcn=? and account='Y'"
                CMDiv.Parameters.AddWithValue("@vcn", invTXT)
                Dim DAiv As OleDbDataAdapter = New OleDbDataAdapter(CMDiv)
                Dim DTiv As New DataTable
                DAiv.Fill(DTiv)
                If DTiv.Rows.Count > 0 Then

                    ' The first argument differs per type: 1 for invoice, cover note and bank
                    ' letter, 2 for challan and 23 for estimate; the fifth is True only for
                    ' challan and estimate.
                    PrintPriviewForm.PrintPreviewControl1.Document = format_LaserAll(1, invTXT, (DTiv.Rows(0).Item("voucher")), 1, False, FormatName, "")

                    PrintPriviewForm.printerType = formatHead
                    PrintPriviewForm.Show()
                    PrintPriviewForm.FromForm = Me
                    PrintPriviewForm.FromFormFocus = RichTextBox1
                End If
            End If


        ElseIf formatTyp = "CHALLAN" Then
            RichTextBox1.SaveFile(My.Application.Info.DirectoryPath + "\frmt.TXT", RichTextBoxStreamType.PlainText) 'saves richtbox into file

            Update_format("format")
            Dim invTXT As String = InputBox("Type Challan No. to View", "Challan No.", directPrintChallanNo)
            If invTXT.Length > 0 Then
                directPrintChallanNo = invTXT

                Dim CMDiv As New OleDbCommand

                CMDiv.Connection = DB
                CMDiv.CommandText = "select voucher from mdis where challan=? and account='N'"
                CMDiv.Parameters.AddWithValue("@challan", invTXT)
                Dim DAiv As OleDbDataAdapter = New OleDbDataAdapter(CMDiv)
                Dim DTiv As New DataTable
                DAiv.Fill(DTiv)
                If DTiv.Rows.Count > 0 Then

                    PrintPriviewForm.PrintPreviewControl1.Document = format_LaserAll(2, invTXT, (DTiv.Rows(0).Item("voucher")), 1, True, FormatName, "")

                    PrintPriviewForm.printerType = formatHead
                    PrintPriviewForm.Show()
                    PrintPriviewForm.FromForm = Me
                    PrintPriviewForm.FromFormFocus = RichTextBox1
                End If
            End If

        ElseIf formatTyp = "ESTIMATE" Then
            RichTextBox1.SaveFile(My.Application.Info.DirectoryPath + "\frmt.TXT", RichTextBoxStreamType.PlainText) 'saves richtbox into file

            Update_format("format")
            Dim invTXT As String = InputBox("Type Estimate No. to View", "Estimate No.", directPrintEstimateNo)


            If invTXT.Length > 0 Then
                directPrintEstimateNo = invTXT

                Dim CMDiv As New OleDbCommand

                CMDiv.Connection = DB
                ' Uses the same lookup as the challan branch; only the code 23 passed below
                ' differs.
                CMDiv.CommandText = "select voucher from mdis where challan=? and account='N'"
                CMDiv.Parameters.AddWithValue("@challan", invTXT)
                Dim DAiv As OleDbDataAdapter = New OleDbDataAdapter(CMDiv)
                Dim DTiv As New DataTable
                DAiv.Fill(DTiv)
                If DTiv.Rows.Count > 0 Then
                    PrintPriviewForm.PrintPreviewControl1.Document = format_LaserAll(23, invTXT, (DTiv.Rows(0).Item("voucher")), 1, True, FormatName, "")
                    PrintPriviewForm.printerType = formatHead
                    PrintPriviewForm.Show()
                    PrintPriviewForm.FromForm = Me
                    PrintPriviewForm.FromFormFocus = RichTextBox1
                End If
            End If

        ElseIf formatTyp = "COVER NOTE" Or formatTyp = "BANK LETTER" Then
            RichTextBox1.SaveFile(My.Application.Info.DirectoryPath + "\frmt.TXT", RichTextBoxStreamType.PlainText) 'saves richtbox into file

            Update_format("format")
            Dim invTXT As String = InputBox("Type Invoice No. to View", "Invoice No.", directPrintInvoiceNo)
            If invTXT.Length > 0 Then
                directPrintInvoiceNo = invTXT

                Dim CMDiv As New OleDbCommand

                CMDiv.Connection = DB
                CMDiv.CommandText = "select voucher from mdis where vcn=? and account='Y'"
                CMDiv.Parameters.AddWithValue("@vcn", invTXT)
                Dim DAiv As OleDbDataAdapter = New OleDbDataAdapter(CMDiv)
                Dim DTiv As New DataTable
                DAiv.Fill(DTiv)
                If DTiv.Rows.Count > 0 Then

                    PrintPriviewForm.PrintPreviewControl1.Document = format_LaserAll(1, invTXT, (DTiv.Rows(0).Item("voucher")), 1, False, FormatName, "")

                    PrintPriviewForm.printerType = formatHead
                    PrintPriviewForm.Show()
                    PrintPriviewForm.FromForm = Me
                    PrintPriviewForm.FromFormFocus = RichTextBox1
                End If
            End If

        End If

        ' While the preview is open this form stays disabled, since PrintPriviewForm keeps
        ' FromForm and FromFormFocus to return to it; otherwise the form is re-enabled here.
        If Not PrintPriviewForm.Visible Then Me.Enabled = True
        DB.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds the text line by line. Non-blank lines from the selection's first line to its last
    ''' gain a "**" prefix when chk is True and lose it when chk is False; blank lines and lines
    ''' outside the range are copied as they are. Example: selecting "A", "**B" and "" with chk True
    ''' gives "**A", "**B" and "".
    ''' </summary>
    Private Sub MarkCheckUncheck(chk As Boolean)
        Dim cursorPos As Integer = RichTextBox1.SelectionStart
        ' If the selection ends at the start of a line, that line is counted in the range as well.
        Dim endCursorpos As Integer = RichTextBox1.SelectionStart + RichTextBox1.SelectionLength
        Dim line As Integer = RichTextBox1.GetLineFromCharIndex(cursorPos)
        Dim line2 As Integer = RichTextBox1.GetLineFromCharIndex(endCursorpos)
        Dim lines() As String = RichTextBox1.Lines
        Dim listofLine As New List(Of String)


        For i As Integer = 0 To lines.Length - 1
            If i < line OrElse i > line2 Then 'lines outside the selection stay as they are
                listofLine.Add(lines(i))
            ElseIf chk AndAlso Trim(lines(i)).Length > 0 AndAlso Mid(lines(i), 1, 2) <> "**" Then
                listofLine.Add("**" & lines(i))
            ElseIf chk = False AndAlso Trim(lines(i)).Length > 0 AndAlso Mid(lines(i), 1, 2) = "**" Then
                ' Keeps up to 5000 characters after the marker, so longer lines are cut short.
                listofLine.Add(Mid(lines(i), 3, 5000))
            Else
                listofLine.Add(lines(i))
            End If
        Next
        RichTextBox1.Lines = listofLine.ToArray()
        ' The line count is unchanged, so line2 still points at the last selected line, where the
        ' caret is put.
        Dim newCursorPos As Integer = RichTextBox1.GetFirstCharIndexFromLine(line2)
        RichTextBox1.SelectionStart = newCursorPos
        RichTextBox1.SelectionLength = 0
        RichTextBox1.Focus()
    End Sub


End Class
