' Resolves print-label variables for a voucher into text and runs the form's multi-print panel.
' get_Variables_value_LABEL reads the shared fields Vari_Name and Vari_Length, finds the voucher's
' row in myDt and leaves its result in Print_Text, so callers set those fields first and read
' Print_Text afterwards. loadFormatName_Transaction turns the transaction type into a format type,
' queries the mdoc table and fills the format combo box. The key handlers move focus from the
' print-range box to the copies box, then to the format combo or the OK button, and Escape at any
' step hides the panel and returns to the grid.
Partial Public Class FacultyPayrolListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets Print_Text for the label variable named in Vari_Name. Company fields come from
    ''' form-level values, and party and voucher fields come from the myDt row whose voucher column
    ''' equals the argument. Most text cases are cut to Vari_Length characters; for example, Left of
    ''' "Phone : 12345" with Vari_Length 10 gives "Phone : 12".
    ''' </summary>
    Private Sub get_Variables_value_LABEL(ByVal voucher As Double)

        ' Rows(0) is the fallback row, and it raises before the error handler if myDt is empty.
        ' The loop below reuses myRow as its loop variable, so afterwards myRow is the last row
        ' matching the voucher, or still the first row when none match.
        Dim myRow As DataRow = myDt.Rows(0)
        For Each myRow In myDt.Select("voucher=" & voucher)
        Next
        ' From here on, a failing expression (a missing column, or DBNull passed to Trim) skips
        ' its assignment, so Print_Text stays empty.
        On Error Resume Next
        ' Clearing first means an unknown name or a failed expression gives an empty string
        ' instead of the previous variable's text.
        Print_Text = ""
        Select Case Vari_Name
            Case "COMPNAME"
                Print_Text = compname
            Case "COMPADD1"
                Print_Text = companyadd
            Case "COMPADD2"
                Print_Text = companyAdd1
            Case "COMPADDALL"
                ' Both address lines are trimmed and joined with one space, and no length limit is
                ' applied.
                Print_Text = Trim(companyadd) & " " & Trim(companyAdd1)
            Case "COMPTIN"
                Print_Text = Microsoft.VisualBasic.Left(comptin, Vari_Length)
            Case "COMPPHONE"
                Print_Text = Microsoft.VisualBasic.Left(compphon, Vari_Length)
            Case "COMPEMAIL"
                Print_Text = Microsoft.VisualBasic.Left(compemail, Vari_Length)
            Case "COMPWEB"
                Print_Text = Microsoft.VisualBasic.Left(compweb, Vari_Length)
            Case "COMPJURI"
                Print_Text = Microsoft.VisualBasic.Left(compjuri, Vari_Length)

            Case "BH_PARTYN"
                ' Mid from position 1 for Vari_Length characters cuts the name the same way Left
                ' does for the other fields.
                Print_Text = Mid(myRow("Lname"), 1, Vari_Length) & ""
            Case "BH_PARTYA"
                Print_Text = Trim(myRow("Add1")) & ""
            Case "BH_PARTYA1"
                Print_Text = Trim(myRow("add1")) & ""
            Case "BH_PARTYA2"
                Print_Text = Trim(myRow("Add2")) & ""
            Case "BH_PARTYA23"
                Print_Text = Microsoft.VisualBasic.Left((myRow("add2") & " " & myRow("add3")), Vari_Length)
            Case "BH_PARADDALL"
                Print_Text = Microsoft.VisualBasic.Left((myRow("add1") & " " & myRow("add2") & " " & myRow("add3")), Vari_Length)
            Case "BH_PARTYCT"
                Print_Text = Microsoft.VisualBasic.Left(myRow("lcity").ToString, Vari_Length)
            Case "BH_PARTYCONT"
                Print_Text = Microsoft.VisualBasic.Left(myRow("cont").ToString, Vari_Length)
            Case "BH_PARTYTIN"
                ' Builds heading, space, colon, space, number. Only the heading's leading spaces
                ' are removed, and the whole string is cut to Vari_Length; the CST and DL cases
                ' follow the same pattern.
                Print_Text = Microsoft.VisualBasic.Left(Microsoft.VisualBasic.LTrim(myRow("sthed")) & " : " & myRow("tin"), Vari_Length)
            Case "BH_PARTYCST"
                Print_Text = Microsoft.VisualBasic.Left(Microsoft.VisualBasic.LTrim(myRow("csthed")) & " : " & myRow("cstno"), Vari_Length)
            Case "BH_PARTYDL"
                Print_Text = Microsoft.VisualBasic.Left(Microsoft.VisualBasic.LTrim(myRow("dlhed")) & " : " & myRow("dlno"), Vari_Length)
            Case "BH_PARTYPHO"
                Print_Text = Microsoft.VisualBasic.Left("Phone : " & myRow("phone1"), Vari_Length)
            Case "BH_PARTYPHR"
                Print_Text = Microsoft.VisualBasic.Left("Res. : " & myRow("phone2"), Vari_Length)
            Case "BH_PARTYPHM"
                Print_Text = Microsoft.VisualBasic.Left("Mobile : " & myRow("phone4"), Vari_Length)
            Case "BH_PARTYEMAIL"
                Print_Text = Microsoft.VisualBasic.Left("E-mail : " & myRow("email"), Vari_Length)
            Case "BH_PARTYWEB"
                Print_Text = Microsoft.VisualBasic.Left("Web : " & myRow("web"), Vari_Length)
            Case "BH_STATUS"
                Print_Text = Trim(myRow("status")) & ""
            Case "BH_NO"
                ' The challan number takes precedence, and vcn is printed only when challan is
                ' null.
                If IsDBNull(myRow("challan")) Then
                    Print_Text = Trim(myRow("vcn"))
                Else
                    Print_Text = Trim(myRow("challan"))
                End If
            Case "BH_NOBAR"
                ' Makes the same choice as BH_NO, with the number wrapped in asterisks.
                If IsDBNull(myRow("challan")) Then
                    Print_Text = "*" & Trim(myRow("vcn")) & "*"
                Else
                    Print_Text = "*" & Trim(myRow("challan")) & "*"
                End If
            Case "BH_DT"
                ' cdate is preferred over Date when present, and either one prints as two-digit
                ' day, two-digit month and four-digit year separated by dashes.
                If IsDBNull(myRow("cdate")) Then
                    Print_Text = Format(myRow("Date"), "dd-MM-yyyy")
                Else
                    Print_Text = Format(myRow("cDate"), "dd-MM-yyyy")
                End If
            Case "BH_TPT"
                Print_Text = Microsoft.VisualBasic.Left(myRow("transport").ToString, Vari_Length)
            Case "BH_CASES"
                Print_Text = myRow("nocs")
            Case "BH_PM"
                Print_Text = myRow("pm")
            Case "BH_ORDBY"
                Print_Text = myRow("book")
            Case "BH_ORDNO"
                Print_Text = myRow("orn")
            Case "BH_REMARKALL"
                ' The four remarks are joined with single spaces and only the outer spaces are
                ' trimmed, so empty middle remarks leave double spaces.
                Print_Text = Trim(myRow("remark1") & " " & myRow("remark2") & " " & myRow("remark3") & " " & myRow("remark4"))
            Case "BH_REMARK1"
                Print_Text = Trim(myRow("remark1"))
            Case "BH_REMARK2"
                Print_Text = Trim(myRow("remark2"))
            Case "BH_REMARK3"
                Print_Text = Trim(myRow("remark3"))
            Case "BH_REMARK4"
                Print_Text = Trim(myRow("remark4"))
            Case "BH_ISUETM"
                Print_Text = Trim(myRow("isuedate"))


            Case Else
                Print_Text = ""
        End Select
    End Sub
    ''' <summary>
    ''' Fills cmbMultiPrintFomat with the format names for the current transaction type. Errors from
    ''' here on are skipped, so a failed query or an empty result leaves the list empty without
    ''' raising.
    ''' </summary>
    Public Sub loadFormatName_Transaction()
        On Error Resume Next
        Dim frmtype As Integer = 1
        Dim transprint As String = "invoice"
        Select Case transprint
            Case "invoice"
                ' Invoices map types to odd codes from 1 to 15, and challans map to the even code
                ' one higher; for example, P gives 3 or 4. Challans also accept L, D, V and X, and
                ' any unlisted type keeps the default 1.
                If meChallan = False Then
                    Select Case modMDIStype(mTFind)
                        Case "S" : frmtype = 1
                        Case "P" : frmtype = 3
                        Case "R" : frmtype = 5
                        Case "B" : frmtype = 7
                        Case "W" : frmtype = 9
                        Case "Q" : frmtype = 11
                        Case "O" : frmtype = 13
                        Case "C" : frmtype = 15
                    End Select
                Else
                    Select Case modMDIStype(mTFind)
                        Case "S" : frmtype = 2
                        Case "P" : frmtype = 4
                        Case "R" : frmtype = 6
                        Case "B" : frmtype = 8
                        Case "W" : frmtype = 10
                        Case "Q" : frmtype = 12
                        Case "O" : frmtype = 14
                        Case "C" : frmtype = 16

                        Case "L" : frmtype = 17
                        Case "D" : frmtype = 18
                        Case "V" : frmtype = 20
                        Case "X" : frmtype = 21

                    End Select
                End If
            Case "estimate"
                frmtype = 23
            Case "bankletter"
                frmtype = 30
            Case "covernote"
                frmtype = 31
        End Select
        cmbMultiPrintFomat.Items.Clear()
        Dim conn As OleDb.OleDbConnection = New OleDb.OleDbConnection
        Dim sqlAd As OleDb.OleDbDataAdapter
        Dim sql As String
        conn.ConnectionString = connectionString
        conn.Open()
        ' The inner query reads misc2 from the DEFAULT mdoc row numbered frmtype, which selects
        ' the format type to list. Grouping by frmname removes duplicate names, and the result is
        ' sorted.
        sql = "select frmname from mdoc WHERE frmtype=(SELECT misc2 from mdoc where frmtype='DEFAULT' and sno=" & frmtype & ") group by frmname order by frmname"
        sqlAd = New OleDb.OleDbDataAdapter(sql, conn)
        Dim DataSet As DataSet = New DataSet
        sqlAd.Fill(DataSet, "mdoc")
        conn.Close()
        For index As Integer = 0 To DataSet.Tables("mdoc").Rows.Count - 1
            cmbMultiPrintFomat.Items.Add(DataSet.Tables("mdoc").Rows(index).Item("frmname").ToString)
        Next
        ' Selects the first format; with no rows this raises and the error handler skips it.
        cmbMultiPrintFomat.SelectedIndex = 0
    End Sub
    Private Sub txtMultiPrint_Enter(sender As Object, e As EventArgs) Handles txtMultiPrint.Enter, cmbMultiPrintFomat.Enter
        ' sender is late-bound, so these colour properties resolve at run time on whichever text
        ' box or combo raised the event, and focus shows as white on blue.
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub
    Private Sub txtMultiPrint_Leave(sender As Object, e As EventArgs) Handles txtMultiPrint.Leave, cmbMultiPrintFomat.Leave
        ' Restores the panel's background with blue text to undo the focus highlight.
        sender.BackColor = panelMultiPrint.BackColor
        sender.ForeColor = Color.Blue
    End Sub
    Private Sub txtMultiPrint_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtMultiPrint.KeyDown
        ChangeTextForAll(Me, e.KeyCode, txtMultiPrint, "SELECTED,ALL")
        ' Enter moves to the copies box. Escape closes the panel by re-enabling the grid and
        ' search panel, hiding the shadow and multi-print panels and focusing the grid, the same
        ' sequence the other two key handlers use.
        If e.KeyCode = Keys.Enter Then
            txtMultiPrintCopy.Focus()
        ElseIf e.KeyCode = Keys.Escape Then
            DGV.Enabled = True
            panelSearch.Enabled = True
            panelShadow.Visible = False
            panelMultiPrint.Visible = False
            DGV.Focus()
            Exit Sub
        End If
    End Sub
    Private Sub txtMultiPrintCopy_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtMultiPrintCopy.KeyDown
        Dim keyAsc As Integer
        keyAsc = e.KeyCode
        If e.KeyCode = Keys.Enter Then
            ' When the format combo is hidden it is skipped, so Enter lands on OK.
            If cmbMultiPrintFomat.Visible = True Then
                cmbMultiPrintFomat.Focus()
            Else
                btnMultiPrintOk.Focus()
            End If
        ElseIf e.KeyCode = Keys.Escape Then
            DGV.Enabled = True
            panelSearch.Enabled = True
            panelShadow.Visible = False
            panelMultiPrint.Visible = False
            DGV.Focus()
            Exit Sub
        Else
            ' Only the digits D0 to D9 and NumPad0 to NumPad9, Delete and Backspace pass.
            If (keyAsc < Keys.D0 Or keyAsc > Keys.D9) And (keyAsc < Keys.NumPad0 Or keyAsc > Keys.NumPad9) Then
                If keyAsc <> Keys.Delete Then
                    ' Setting keyAsc to 0 marks a rejected key; Enter and Escape were handled
                    ' above and never reach this test.
                    If keyAsc <> Keys.Back Then keyAsc = 0
                End If
            End If
        End If
        If keyAsc = 0 Then
            ' Setting both flags stops a rejected key before the text box sees it, so letters and
            ' other non-digit keys do not change the field.
            e.Handled = True
            e.SuppressKeyPress = True
        End If
    End Sub
    Private Sub cmbMultiPrintFomat_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles cmbMultiPrintFomat.KeyDown
        If e.KeyCode = Keys.Enter Then
            btnMultiPrintOk.Focus()
        ElseIf e.KeyCode = Keys.Escape Then
            DGV.Enabled = True
            panelSearch.Enabled = True
            panelShadow.Visible = False
            panelMultiPrint.Visible = False
            DGV.Focus()
            Exit Sub
        ElseIf e.KeyCode = Keys.Space Then
            ' Space opens the format list instead of typing into the combo.
            cmbMultiPrintFomat.DroppedDown = True
        End If
    End Sub
    Private Sub btnMultiPrintOk_Enter(sender As Object, e As EventArgs) Handles btnMultiPrintCancel.Enter, btnMultiPrintOk.Enter
        ' OK and Cancel get the same focus highlight as the input fields.
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

End Class
