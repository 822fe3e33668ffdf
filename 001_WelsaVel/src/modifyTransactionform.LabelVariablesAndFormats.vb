' Turns named print variables into label text for one voucher, lists the print formats offered for
' the current transaction type, and recolours the print-option text boxes as focus moves.
' get_Variables_value_LABEL works through shared state. The caller sets Vari_Name and Vari_Length
' before each call and reads Print_Text afterwards, and the method draws its values from myDt and
' the company fields. loadFormatName_Transaction queries mdoc through connectionString. It leaves
' a comma-separated list of format names in formatString and the default format name in
' txtFormatName.
Imports WelsaVel.md
Imports WelsaVel.CompanyModule
Imports System.Data
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System
Imports WelsaVel.transactionmodule
Imports WelsaVel.SharedModule
Imports System.Net.Http
Imports Newtonsoft.Json.Linq

Partial Friend Class modifyTransactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The row starts as the first row of myDt and is replaced by each row matching the voucher, so
    ''' the last match wins. With no match, the first row is used. myDt must hold at least one row,
    ''' because Rows(0) is read before error trapping starts.
    ''' </summary>
    Private Sub get_Variables_value_LABEL(ByVal voucher As Double)
        Dim row1 As DataRow = myDt.Rows(0)
        Dim qFalse As DataRow
        Dim rows() As DataRow = myDt.Select("voucher=" & voucher)
        For Each qFalse In rows
            row1 = qFalse
        Next
        ' From here on, a failing statement is skipped. For example, a missing column or a DBNull
        ' passed to Trim leaves Print_Text holding its previous value.
        On Error Resume Next
        Select Case Vari_Name
            Case "COMPNAME" : Print_Text = compname
            Case "COMPADD1" : Print_Text = companyadd
            Case "COMPADD2" : Print_Text = companyAdd1
            Case "COMPADDALL" : Print_Text = Trim(companyadd) & " " & Trim(companyAdd1)
            ' Strings.Left cuts the text to Vari_Length characters and returns shorter text
            ' unchanged. With "ABCDEFG" and a length of 4, the result is "ABCD".
            Case "COMPTIN" : Print_Text = Strings.Left(comptin, Vari_Length)
            Case "COMPPHONE" : Print_Text = Strings.Left(compphon, Vari_Length)
            Case "COMPEMAIL" : Print_Text = Strings.Left(compemail, Vari_Length)
            Case "COMPWEB" : Print_Text = Strings.Left(compweb, Vari_Length)
            Case "COMPJURI"
                ' Appending "" turns Nothing into an empty string, and Math.Min keeps Substring
                ' inside the text. With "AB" and a length of 5, Substring(0, 2) returns "AB".
                Dim a = compjuri & ""
                Print_Text = a.Substring(0, Math.Min(Vari_Length, a.Length))
            Case "BH_PARTYN"
                Dim a = Convert.ToString(row1("Lname"))
                Print_Text = a.Substring(0, Math.Min(Vari_Length, a.Length))
            Case "BH_PARTYA"
                Dim a = Convert.ToString(row1("add1"))
                Print_Text = a.Substring(0, Math.Min(Vari_Length, a.Length))
            Case "BH_PARTYA1"
                Dim a = Convert.ToString(row1("add1"))
                Print_Text = a.Substring(0, Math.Min(Vari_Length, a.Length))
            Case "BH_PARTYA2"
                Dim a = Convert.ToString(row1("add2"))
                Print_Text = a.Substring(0, Math.Min(Vari_Length, a.Length))
            Case "BH_PARTYA23" : Print_Text = Strings.Left(row1("add2") & " " & row1("add3"), Vari_Length)
            Case "BH_PARADDALL" : Print_Text = Strings.Left(row1("add1") & " " & row1("add2") & " " & row1("add3"), Vari_Length)
            Case "BH_PARTYCT" : Print_Text = Strings.Left(row1("lcity").ToString, Vari_Length)
            Case "BH_PARTYPINCODE"
                Dim a = Convert.ToString(row1("paradd2"))
                Print_Text = a.Substring(0, Math.Min(Vari_Length, a.Length))
            Case "BH_PARTYCONT" : Print_Text = Strings.Left(row1("cont").ToString, Vari_Length)
            ' LTrim removes leading spaces from the header before the number is joined to it. With
            ' header "  TIN", number "123" and a length of 6, the result is "TIN : ".
            Case "BH_PARTYTIN" : Print_Text = Strings.Left(LTrim(row1("sthed")) + " : " & row1("tin"), Vari_Length)
            Case "BH_PARTYCST" : Print_Text = Strings.Left(LTrim(row1("csthed")) + " : " & row1("cstno"), Vari_Length)
            Case "BH_PARTYDL" : Print_Text = Strings.Left(LTrim(row1("dlhed")) + " : " & row1("dlno"), Vari_Length)
            Case "BH_PARTYPHO" : Print_Text = Strings.Left("Phone : " & row1("phone1"), Vari_Length)
            Case "BH_PARTYPHR" : Print_Text = Strings.Left("Res. : " & row1("phone2"), Vari_Length)
            Case "BH_PARTYPHM" : Print_Text = Strings.Left("Mobile : " & row1("phone4"), Vari_Length)
            Case "BH_PARTYEMAIL" : Print_Text = Strings.Left("E-mail : " & row1("email"), Vari_Length)
            Case "BH_PARTYWEB" : Print_Text = Strings.Left("Web : " & row1("web"), Vari_Length)
            Case "BH_STATUS" : Print_Text = Trim(row1("status") & "")
            Case "BH_NO"
                ' The challan number is printed when present, and the voucher number vcn is the
                ' fallback when challan is null.
                If IsDBNull(row1("challan")) = True Then
                    Print_Text = Trim(row1("vcn"))
                Else
                    Print_Text = Trim(row1("challan"))
                End If
            Case "BH_NOBAR"
                ' Chooses the number the same way as BH_NO, then wraps it in asterisks.
                If IsDBNull(row1("challan")) = True Then
                    Print_Text = "*" & Trim(row1("vcn")) & "*"
                Else
                    Print_Text = "*" & Trim(row1("challan")) & "*"
                End If
            Case "BH_DT"
                ' Prefers cdate and falls back to Date when cdate is null, printing either one as
                ' day-month-year with dashes.
                If IsDBNull(row1("cdate")) = True Then
                    Print_Text = Format(row1("Date"), "dd-MM-yyyy")
                Else
                    Print_Text = Format(row1("cDate"), "dd-MM-yyyy")
                End If
            Case "BH_TPT" : Print_Text = Strings.Left(row1("transport").ToString, Vari_Length)
            ' These fields are assigned as stored, without the Vari_Length cut applied elsewhere.
            Case "BH_CASES" : Print_Text = row1("nocs")
            Case "BH_PM" : Print_Text = row1("pm")
            Case "BH_ORDBY" : Print_Text = row1("book")
            Case "BH_ORDNO" : Print_Text = row1("orn")
            ' Only the outer ends are trimmed, so an empty middle remark leaves a double space in
            ' the joined text.
            Case "BH_REMARKALL" : Print_Text = Trim(row1("remark1") & " " & row1("remark2") & " " & row1("remark3") & " " & row1("remark4"))
            Case "BH_REMARK1" : Print_Text = Trim(row1("remark1") & "")
            Case "BH_REMARK2" : Print_Text = Trim(row1("remark2") & "")
            Case "BH_REMARK3" : Print_Text = Trim(row1("remark3") & "")
            Case "BH_REMARK4" : Print_Text = Trim(row1("remark4") & "")

            Case "BH_ISUETM" : Print_Text = Trim(row1("isuedate"))

            ' These two values come from the form's text boxes rather than from the voucher row.
            Case "BH_LABELREMARK" : Print_Text = Trim(Me.txtLabelRemark.Text)
            Case "BH_LABELDATE" : Print_Text = Trim(Me.txtLabelDatePrint.Text)

            ' An unrecognised variable name blanks the output instead of keeping earlier text.
            Case Else : Print_Text = ""
        End Select
    End Sub

    ''' <summary>
    ''' Picks an mdoc serial number from the transaction type code and the challan flag, then loads
    ''' the formats tied to that serial.
    ''' </summary>
    Sub loadFormatName_Transaction()
        On Error Resume Next
        Dim iSno As Integer = 1
        Select Case "invoice"

            Case "invoice"

                ' Invoice serials run over the odd numbers 1 to 15 and challan serials over the
                ' even numbers 2 to 16. A type code not listed keeps the starting value of 1.
                If meChallan = False Then

                    If modMDIStype(mTFind) = "S" Then
                        iSno = 1
                    ElseIf modMDIStype(mTFind) = "P" Then
                        iSno = 3
                    ElseIf modMDIStype(mTFind) = "R" Then
                        iSno = 5
                    ElseIf modMDIStype(mTFind) = "B" Then
                        iSno = 7
                    ElseIf modMDIStype(mTFind) = "W" Then
                        iSno = 9
                    ElseIf modMDIStype(mTFind) = "Q" Then
                        iSno = 11
                    ElseIf modMDIStype(mTFind) = "O" Then
                        iSno = 13
                    ElseIf modMDIStype(mTFind) = "C" Then
                        iSno = 15
                    End If

                ElseIf meChallan = True Then

                    If modMDIStype(mTFind) = "S" Then
                        iSno = 2
                    ElseIf modMDIStype(mTFind) = "P" Then
                        iSno = 4
                    ElseIf modMDIStype(mTFind) = "R" Then
                        iSno = 6
                    ElseIf modMDIStype(mTFind) = "B" Then
                        iSno = 8
                    ElseIf modMDIStype(mTFind) = "W" Then
                        iSno = 10
                    ElseIf modMDIStype(mTFind) = "Q" Then
                        iSno = 12
                    ElseIf modMDIStype(mTFind) = "O" Then
                        iSno = 14
                    ElseIf modMDIStype(mTFind) = "C" Then
                        iSno = 16
                    ElseIf modMDIStype(mTFind) = "L" Then
                        iSno = 17
                    ElseIf modMDIStype(mTFind) = "D" Then
                        iSno = 18
                    ElseIf modMDIStype(mTFind) = "V" Then
                        iSno = 20
                    ElseIf modMDIStype(mTFind) = "X" Then
                        iSno = 21
                    End If
                End If

            Case "estimate"
                iSno = 23
            Case "bankletter"
                iSno = 30
            Case "covernote"
                iSno = 31

        End Select

        formatString = String.Empty
        Dim drname As String
        Dim cnmake As OleDbConnection = New OleDbConnection
        cnmake.ConnectionString = connectionString
        cnmake.Open()
        ' The DEFAULT row with this serial names a form type in misc2. Every frmname of that type
        ' is then listed, with grouping removing duplicates and the list sorted by name.
        drname = "select frmname from mdoc WHERE frmtype=(SELECT misc2 from mdoc where frmtype='DEFAULT' and sno=" & iSno & ") group by frmname order by frmname"
        Dim da As New OleDbDataAdapter(drname, cnmake)
        Dim ds As New DataSet
        da.Fill(ds, "mdoc")

        For jk As Integer = 0 To ds.Tables("mdoc").Rows.Count - 1
            formatString = formatString + ds.Tables("mdoc").Rows(jk).Item("frmname").ToString + ","
        Next

        If formatString.Length > 0 Then
            ' Removes the trailing comma, so "A,B," becomes "A,B". An empty result stays empty.
            formatString = Mid(formatString, 1, Len(formatString) - 1)
        End If

        ' Reads the default format name from the same DEFAULT row that supplied misc2.
        drname = "SELECT FRMNAME from mdoc where frmtype='DEFAULT' and sno=" & iSno & "" & ""

        da = New OleDbDataAdapter(drname, cnmake)
        ds = New DataSet
        da.Fill(ds, "mdoc")
        ' Both fills run on one open connection, which is closed only after the second fill.
        cnmake.Close()
        ' The text box is set only when a DEFAULT row exists, and otherwise keeps its current
        ' text.
        If ds.Tables("mdoc").Rows.Count > 0 Then
            Me.txtFormatName.Text = ds.Tables("mdoc").Rows(0).Item("frmname")
        End If


    End Sub

    ''' <summary>
    ''' One handler serves the Enter event of all six print-option text boxes. sender is used
    ''' late-bound, so any control raising these events gets blue-on-white highlighting.
    ''' </summary>
    Private Sub txtMultiPrint_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMultiPrint.Enter, txtDUPLICATE.Enter, txtEXTRACOPY.Enter, txtFormatName.Enter, txtORIGINAL.Enter, txtTRIPLICATE.Enter
        sender.BackColor = Color.Blue : sender.ForeColor = Color.White
    End Sub
    Private Sub txtMultiPrint_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMultiPrint.Leave, txtDUPLICATE.Leave, txtEXTRACOPY.Leave, txtFormatName.Leave, txtORIGINAL.Leave, txtTRIPLICATE.Leave
        ' On leaving, the background goes back to the panel's colour while the text stays blue,
        ' which need not match the box's look before focus.
        sender.BackColor = panelMultiPrint.BackColor : sender.ForeColor = Color.Blue
    End Sub

End Class
