' Resolves one label-print variable into text and loads the print format names for the loan list's
' multi-print panel, and it also drives the keyboard and colours of that panel's text boxes.
' get_Variables_value_LABEL reads the shared Vari_Name and Vari_Length and writes the shared
' Print_Text, so a caller sets both inputs before each call and reads Print_Text afterwards.
' loadFormatName_Transaction queries the mdoc table through OleDb: formatString receives a
' comma-joined list of names and txtFormatName receives the default name. Escape from any panel
' box hides the panel and hands focus back to DGV.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports System.Drawing.Printing
Imports System.Net.Mail
Imports System.Text.RegularExpressions
Imports WelsaVel.AI
Partial Public Class LoanListForm
    Inherits System.Windows.Forms.Form

    Private Sub get_Variables_value_LABEL(ByVal voucher As Double)
        ' This runs before On Error Resume Next, so an empty myDt raises an error here instead of
        ' being skipped.
        Dim row As DataRow = myDt.Rows(0)
        ' The loop body is empty; it only leaves row on the last row whose voucher matches, so
        ' with no match row stays on the first row of myDt. The number is concatenated into the
        ' filter, e.g. 15 gives "voucher=15".
        For Each row In myDt.Select("voucher=" & voucher)
        Next row
        ' From here a failing statement is skipped, so when a column is missing or a Trim meets
        ' DBNull, Print_Text stays empty.
        On Error Resume Next
        Print_Text = ""
        Select Case Vari_Name
            Case "COMPNAME"
                Print_Text = compname

            Case "COMPADD1"
                Print_Text = companyadd

            Case "COMPADD2"
                Print_Text = companyAdd1

            Case "COMPADDALL"
                Print_Text = Trim(companyadd) & " " & Trim(companyAdd1)

            Case "COMPTIN"
                ' Strings.Left cuts to at most Vari_Length characters, so with Vari_Length 5 a
                ' value of "0123456789" prints as "01234", and a shorter value prints whole.
                Print_Text = Strings.Left(comptin, Vari_Length)

            Case "COMPPHONE"
                Print_Text = Strings.Left(compphon, Vari_Length)

            Case "COMPEMAIL"
                Print_Text = Strings.Left(compemail, Vari_Length)

            Case "COMPWEB"
                Print_Text = Strings.Left(compweb, Vari_Length)

            Case "COMPJURI"
                Print_Text = Strings.Left(compjuri, Vari_Length)

            Case "BH_PARTYN"
                ' Mid starting at position 1 gives the same cut as Strings.Left, to Vari_Length
                ' characters.
                Print_Text = Mid(row("Lname"), 1, Vari_Length) & ""

            Case "BH_PARTYA"
                Print_Text = Trim(row("Add1")) & ""

            Case "BH_PARTYA1"
                Print_Text = Trim(row("add1")) & ""

            Case "BH_PARTYA2"
                Print_Text = Trim(row("Add2")) & ""

            Case "BH_PARTYA23"
                ' The parts are joined with a space before being cut to Vari_Length.
                Print_Text = Strings.Left(row("add2") & " " & row("add3"), Vari_Length)

            Case "BH_PARADDALL"
                Print_Text = Strings.Left(row("add1") & " " & row("add2") & " " & row("add3"), Vari_Length)

            Case "BH_PARTYCT"
                Print_Text = Strings.Left(row("lcity").ToString, Vari_Length)

            Case "BH_PARTYCONT"
                Print_Text = Strings.Left(row("cont").ToString, Vari_Length)

            Case "BH_PARTYTIN"
                ' LTrim removes only leading spaces from the heading, so a heading of "  TIN" with
                ' number 123 gives "TIN : 123" before the cut to Vari_Length.
                Print_Text = Strings.Left(LTrim(row("sthed")) & " : " & row("tin"), Vari_Length)

            Case "BH_PARTYCST"
                Print_Text = Strings.Left(LTrim(row("csthed")) & " : " & row("cstno"), Vari_Length)

            Case "BH_PARTYDL"
                Print_Text = Strings.Left(LTrim(row("dlhed")) & " : " & row("dlno"), Vari_Length)

            Case "BH_PARTYPHO"
                Print_Text = Strings.Left("Phone : " & row("phone1"), Vari_Length)

            Case "BH_PARTYPHR"
                Print_Text = Strings.Left("Res. : " & row("phone2"), Vari_Length)

            Case "BH_PARTYPHM"
                Print_Text = Strings.Left("Mobile : " & row("phone4"), Vari_Length)

            Case "BH_PARTYEMAIL"
                Print_Text = Strings.Left("E-mail : " & row("email"), Vari_Length)

            Case "BH_PARTYWEB"
                Print_Text = Strings.Left("Web : " & row("web"), Vari_Length)

            Case "BH_STATUS"
                Print_Text = Trim(row("status")) & ""

            Case "BH_NO"
                ' The challan number is preferred, and the vcn column is used only when challan is
                ' DBNull.
                If IsDBNull(row("challan")) Then
                    Print_Text = Trim(row("vcn"))
                Else
                    Print_Text = Trim(row("challan"))
                End If

            Case "BH_NOBAR"
                If IsDBNull(row("challan")) Then
                    ' The barcode variant frames the same number in asterisks, so "123" becomes
                    ' "*123*".
                    Print_Text = "*" & Trim(row("vcn")) & "*"
                Else
                    Print_Text = "*" & Trim(row("challan")) & "*"
                End If

            Case "BH_DT"
                ' cdate is preferred over the Date column, and both are printed as day-month-year
                ' with two-digit day and month.
                If IsDBNull(row("cdate")) Then
                    Print_Text = Format(row("Date"), "dd-MM-yyyy")
                Else
                    Print_Text = Format(row("cDate"), "dd-MM-yyyy")
                End If

            Case "BH_TPT"
                Print_Text = Strings.Left(row("transport").ToString, Vari_Length)

            Case "BH_CASES"
                ' These values are assigned without Trim or a length cut, so they print exactly as
                ' stored.
                Print_Text = row("nocs")

            Case "BH_PM"
                Print_Text = row("pm")

            Case "BH_ORDBY"
                Print_Text = row("book")

            Case "BH_ORDNO"
                Print_Text = row("orn")

            Case "BH_REMARKALL"
                ' Trim clears only the outer spaces, so an empty middle remark still leaves a
                ' double space between the remarks around it.
                Print_Text = Trim(row("remark1") & " " & row("remark2") & " " & row("remark3") & " " & row("remark4"))

            Case "BH_REMARK1"
                Print_Text = Trim(row("remark1"))

            Case "BH_REMARK2"
                Print_Text = Trim(row("remark2"))

            Case "BH_REMARK3"
                Print_Text = Trim(row("remark3"))

            Case "BH_REMARK4"
                Print_Text = Trim(row("remark4"))

            Case "BH_ISUETM"
                Print_Text = Trim(row("isuedate"))

            Case "BH_LABELREMARK"
                ' These two come from text boxes on the form rather than from the voucher row, so
                ' they print the same for every voucher.
                Print_Text = Trim(txtLabelRemark.Text)

            Case "BH_LABELDATE"
                Print_Text = Trim(txtLabelDatePrint.Text)

            ' A name that matches none of the cases prints nothing.
            Case Else
                Print_Text = ""
        End Select
    End Sub

    ''' <summary>
    ''' Works out a format type number from meChallan and the type code at modMDIStype(mTFind), then
    ''' reads the names stored for that type.
    ''' </summary>
    Public Sub loadFormatName_Transaction()
        ' A failing connection or query skips the statement and leaves whatever it was meant to
        ' set unchanged, such as an empty formatString.
        On Error Resume Next
        Dim formatTypeNo As Integer = 1
        Dim formType As String = "invoice"
        If formType = "invoice" Then
            ' Without a challan the type codes map to odd numbers 1 to 15, and with a challan to
            ' even numbers 2 to 16 plus 17, 18, 20 and 21 for L, D, V and X; e.g. "P" gives 3 or
            ' 4. A code with no match keeps 1.
            If meChallan = False Then
                If modMDIStype(mTFind) = "S" Then
                    formatTypeNo = 1
                ElseIf modMDIStype(mTFind) = "P" Then
                    formatTypeNo = 3
                ElseIf modMDIStype(mTFind) = "R" Then
                    formatTypeNo = 5
                ElseIf modMDIStype(mTFind) = "B" Then
                    formatTypeNo = 7
                ElseIf modMDIStype(mTFind) = "W" Then
                    formatTypeNo = 9
                ElseIf modMDIStype(mTFind) = "Q" Then
                    formatTypeNo = 11
                ElseIf modMDIStype(mTFind) = "O" Then
                    formatTypeNo = 13
                ElseIf modMDIStype(mTFind) = "C" Then
                    formatTypeNo = 15
                End If
            Else
                If modMDIStype(mTFind) = "S" Then
                    formatTypeNo = 2
                ElseIf modMDIStype(mTFind) = "P" Then
                    formatTypeNo = 4
                ElseIf modMDIStype(mTFind) = "R" Then
                    formatTypeNo = 6
                ElseIf modMDIStype(mTFind) = "B" Then
                    formatTypeNo = 8
                ElseIf modMDIStype(mTFind) = "W" Then
                    formatTypeNo = 10
                ElseIf modMDIStype(mTFind) = "Q" Then
                    formatTypeNo = 12
                ElseIf modMDIStype(mTFind) = "O" Then
                    formatTypeNo = 14
                ElseIf modMDIStype(mTFind) = "C" Then
                    formatTypeNo = 16
                ElseIf modMDIStype(mTFind) = "L" Then
                    formatTypeNo = 17
                ElseIf modMDIStype(mTFind) = "D" Then
                    formatTypeNo = 18
                ElseIf modMDIStype(mTFind) = "V" Then
                    formatTypeNo = 20
                ElseIf modMDIStype(mTFind) = "X" Then
                    formatTypeNo = 21
                End If
            End If

        ElseIf formType = "estimate" Then
            formatTypeNo = 23
        ElseIf formType = "bankletter" Then
            formatTypeNo = 30
        ElseIf formType = "covernote" Then
            formatTypeNo = 31
        End If
        ' Cleared first so names from an earlier call are not carried into this list.
        formatString = String.Empty
        Dim co As New OleDbConnection
        co.ConnectionString = connectionString
        co.Open()
        ' The subquery takes misc2 from the DEFAULT row for this number as the frmtype whose names
        ' are listed; the group by returns each name once, sorted by name.
        Dim SqlString = "select frmname from mdoc WHERE frmtype=(SELECT misc2 from mdoc where frmtype='DEFAULT' and sno=" & formatTypeNo & ") group by frmname order by frmname"
        Dim da As New OleDbDataAdapter(SqlString, co)
        Dim ds As New DataSet
        da.Fill(ds, "mdoc")
        ' Every name is followed by a comma, so names A and B build "A,B,".
        For I = 0 To ds.Tables("mdoc").Rows.Count - 1
            formatString = formatString & ds.Tables("mdoc").Rows(I)("frmname").ToString & ","
        Next
        If formatString.Length > 0 Then
            ' Drops the trailing comma, turning "A,B," into "A,B"; with no rows the string stays
            ' empty and is left alone.
            formatString = Mid(formatString, 1, Len(formatString) - 1)
        End If
        ' Reads the name on the DEFAULT row itself, which is shown as the preselected format.
        SqlString = "SELECT FRMNAME from mdoc where frmtype='DEFAULT' and sno=" & formatTypeNo & ""
        da = New OleDbDataAdapter(SqlString, co)
        ds = New DataSet
        da.Fill(ds, "mdoc")
        co.Close()
        ' With no DEFAULT row for this number, txtFormatName keeps the text it already had.
        If ds.Tables("mdoc").Rows.Count > 0 Then
            txtFormatName.Text = ds.Tables("mdoc").Rows(0)("frmname")
        End If
    End Sub

    Private Sub txtMultiPrint_Enter(sender As Object, e As EventArgs) Handles txtMultiPrint.Enter, txtORIGINAL.Enter, txtDUPLICATE.Enter, txtTRIPLICATE.Enter, txtEXTRACOPY.Enter, txtFormatName.Enter
        ' Each of the six panel boxes shares this handler, so the box that gets focus is shown
        ' white on blue.
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub txtMultiPrint_Leave(sender As Object, e As EventArgs) Handles txtMultiPrint.Leave, txtORIGINAL.Leave, txtDUPLICATE.Leave, txtTRIPLICATE.Leave, txtEXTRACOPY.Leave, txtFormatName.Leave
        ' On leaving, the box takes the panel's background colour, with its text kept in blue.
        sender.BackColor = panelMultiPrint.BackColor
        sender.ForeColor = Color.Blue
    End Sub

    Private Sub txtMultiPrint_KeyDown(sender As Object, e As KeyEventArgs) Handles txtMultiPrint.KeyDown, txtORIGINAL.KeyDown, txtDUPLICATE.KeyDown, txtTRIPLICATE.KeyDown, txtEXTRACOPY.KeyDown, txtFormatName.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter acts like Tab and Up like Shift+Tab, so the user can step forwards and
            ' backwards through the panel fields with the keys.
            SendKeys.Send("{Tab}")
        ElseIf e.KeyCode = Keys.Escape Then
            ' Escape reverses the panel's opening: the grid and search panel are re-enabled, both
            ' overlay panels are hidden and focus returns to the grid.
            DGV.Enabled = True
            panelSearch.Enabled = True
            panelShadow.Visible = False
            panelMultiPrint.Visible = False
            DGV.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        End If
    End Sub

    Private Sub txtMultiPrint_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtMultiPrint.KeyPress
        ' The typed character's code and the option list "SELECTED,ALL" are passed on with this
        ' form and txtMultiPrint.
        setupmodule.ChangeTextForAll(Me, Asc(e.KeyChar), txtMultiPrint, "SELECTED,ALL")
    End Sub

End Class
