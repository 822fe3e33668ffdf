' Builds the text for one label print variable and loads the print format names for the
' multi-print panel. get_Variables_value_LABEL reads Vari_Name and Vari_Length and writes the
' result into Print_Text, taking party and voucher fields from a row of myDt.
' loadFormatName_Transaction turns meChallan and the transaction type into an index, then reads
' mdoc to fill formatString with the available format names and txtFormatName with the default
' one. The handlers for the multi-print boxes highlight the focused box, move with Enter and Up,
' and close the panel on Escape.
Imports System.Data.OleDb

Partial Public Class MetreReadingModifyForm
    Inherits System.Windows.Forms.Form

#Region "print format"


    'Label print
    Private Sub get_Variables_value_LABEL(ByVal voucher As Double)
        ' This runs before On Error Resume Next, so myDt must hold at least one row. When no row
        ' matches the voucher, the first row is used.
        Dim mydatarow As DataRow = myDt.Rows(0)
        Dim SelectedContact As DataRow

        ' The loop keeps the last matching row. For example, voucher 125 builds the filter
        ' "voucher=125".
        For Each SelectedContact In myDt.Select("voucher=" & voucher)
            mydatarow = SelectedContact
        Next

        ' From here on, a failing statement such as Trim on a DBNull field is skipped. Print_Text
        ' is cleared first, so a case whose assignment fails prints as empty.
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
                ' Left cuts the text to Vari_Length and returns shorter text whole. For example, a
                ' 15-character value with Vari_Length 11 keeps its first 11 characters.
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
                ' Mid from position 1 with length Vari_Length gives the same result as Left.
                Print_Text = Mid(mydatarow("Lname"), 1, Vari_Length) & ""
            Case "BH_PARTYA"
                Print_Text = Trim(mydatarow("Add1")) & ""
            Case "BH_PARTYA1"
                Print_Text = Trim(mydatarow("add1")) & ""
            Case "BH_PARTYA2"
                Print_Text = Trim(mydatarow("Add2")) & ""
            Case "BH_PARTYA23"
                Print_Text = Microsoft.VisualBasic.Left(mydatarow("add2") & " " & mydatarow("add3"), Vari_Length)
            Case "BH_PARADDALL"
                Print_Text = Microsoft.VisualBasic.Left(mydatarow("add1") & " " & mydatarow("add2") & " " & mydatarow("add3"), Vari_Length)
            Case "BH_PARTYCT"
                Print_Text = Microsoft.VisualBasic.Left(mydatarow("lcity").ToString, Vari_Length)
            Case "BH_PARTYCONT"
                Print_Text = Microsoft.VisualBasic.Left(mydatarow("cont").ToString, Vari_Length)
            Case "BH_PARTYTIN"
                ' The heading is left-trimmed before the number is joined to it. For example, "
                ' TIN" and "123" give "TIN : 123", and that result is then cut to Vari_Length.
                Print_Text = Microsoft.VisualBasic.Left(LTrim(mydatarow("sthed")) & " : " & mydatarow("tin"), Vari_Length)
            Case "BH_PARTYCST"
                Print_Text = Microsoft.VisualBasic.Left(LTrim(mydatarow("csthed")) & " : " & mydatarow("cstno"), Vari_Length)
            Case "BH_PARTYDL"
                Print_Text = Microsoft.VisualBasic.Left(LTrim(mydatarow("dlhed")) & " : " & mydatarow("dlno"), Vari_Length)
            Case "BH_PARTYPHO"
                Print_Text = Microsoft.VisualBasic.Left("Phone : " & mydatarow("phone1"), Vari_Length)
            Case "BH_PARTYPHR"
                Print_Text = Microsoft.VisualBasic.Left("Res. : " & mydatarow("phone2"), Vari_Length)
            Case "BH_PARTYPHM"
                Print_Text = Microsoft.VisualBasic.Left("Mobile : " & mydatarow("phone4"), Vari_Length)
            Case "BH_PARTYEMAIL"
                Print_Text = Microsoft.VisualBasic.Left("E-mail : " & mydatarow("email"), Vari_Length)
            Case "BH_PARTYWEB"
                Print_Text = Microsoft.VisualBasic.Left("Web : " & mydatarow("web"), Vari_Length)

            Case "BH_STATUS"
                Print_Text = Trim(mydatarow("status")) & ""
            Case "BH_NO"
                ' The challan number is used when present, and vcn only when challan is null.
                If IsDBNull(mydatarow("challan")) Then
                    Print_Text = Trim(mydatarow("vcn"))
                Else
                    Print_Text = Trim(mydatarow("challan"))
                End If
            Case "BH_NOBAR"
                If IsDBNull(mydatarow("challan")) Then
                    ' The number is wrapped in asterisks, so "A12" prints as "*A12*".
                    Print_Text = "*" & Trim(mydatarow("vcn")) & "*"
                Else
                    Print_Text = "*" & Trim(mydatarow("challan")) & "*"
                End If
            Case "BH_DT"
                ' cdate is used when present, and the row's Date field only when cdate is null.
                If IsDBNull(mydatarow("cdate")) Then
                    Print_Text = Format(mydatarow("Date"), "dd-MM-yyyy")
                Else
                    Print_Text = Format(mydatarow("cDate"), "dd-MM-yyyy")
                End If

            Case "BH_TPT"
                Print_Text = Microsoft.VisualBasic.Left(mydatarow("transport").ToString, Vari_Length)

            Case "BH_CASES"
                ' With a null nocs, CStr fails and the case prints empty.
                Print_Text = CStr(mydatarow("nocs"))
            Case "BH_PM"
                Print_Text = mydatarow("pm")
            Case "BH_ORDBY"
                Print_Text = mydatarow("book")
            Case "BH_ORDNO"
                Print_Text = mydatarow("orn")

            Case "BH_REMARKALL"
                ' Trim removes only the outer spaces, so a blank remark in the middle leaves a
                ' double space between the others.
                Print_Text = Trim(mydatarow("remark1") & " " & mydatarow("remark2") & " " & mydatarow("remark3") & " " & mydatarow("remark4"))
            Case "BH_REMARK1"
                Print_Text = Trim(mydatarow("remark1"))
            Case "BH_REMARK2"
                Print_Text = Trim(mydatarow("remark2"))
            Case "BH_REMARK3"
                Print_Text = Trim(mydatarow("remark3"))
            Case "BH_REMARK4"
                Print_Text = Trim(mydatarow("remark4"))

            Case "BH_ISUETM"
                Print_Text = Trim(mydatarow("isuedate"))
            Case "BH_LABELREMARK"
                ' These two variables come from the label panel's text boxes, not from the data
                ' row.
                Print_Text = Trim(txtLabelRemark.Text)
            Case "BH_LABELDATE"
                Print_Text = Trim(txtLabelDatePrint.Text)

            Case Else
                Print_Text = ""
        End Select
    End Sub

    Public Sub loadFormatName_Transaction()
        ' A failing connection or query does not stop the method. Each failing statement is
        ' skipped, so txtFormatName can keep its earlier text.
        On Error Resume Next
        ' The index stays 1 when the transaction type matches no branch.
        Dim index As Integer = 1

        Select Case "invoice"
            Case "invoice"
                ' Bill mode gives odd indexes from 1 to 15. Challan mode gives even indexes from 2
                ' to 16, plus 17, 18, 20 and 21 for L, D, V and X, which have no bill index. For
                ' example, "P" gives 3 as a bill and 4 as a challan.
                If meChallan = False Then
                    If modMDIStype(mTFind) = "S" Then
                        index = 1 'Sales
                    ElseIf modMDIStype(mTFind) = "P" Then
                        index = 3 'purchase
                    ElseIf modMDIStype(mTFind) = "R" Then
                        index = 5 'receive 
                    ElseIf modMDIStype(mTFind) = "B" Then
                        index = 7 'bill by bill
                    ElseIf modMDIStype(mTFind) = "W" Then
                        index = 9 'damage
                    ElseIf modMDIStype(mTFind) = "Q" Then
                        index = 11 'quotation 
                    ElseIf modMDIStype(mTFind) = "O" Then
                        index = 13 'order
                    ElseIf modMDIStype(mTFind) = "C" Then
                        index = 15 'consumer
                    End If
                Else

                    If modMDIStype(mTFind) = "S" Then
                        index = 2 'sales challan
                    ElseIf modMDIStype(mTFind) = "P" Then
                        index = 4 'purchase challan
                    ElseIf modMDIStype(mTFind) = "R" Then
                        index = 6 'receive challan
                    ElseIf modMDIStype(mTFind) = "B" Then
                        index = 8 'bill by bill challan
                    ElseIf modMDIStype(mTFind) = "W" Then
                        index = 10 'damage challan
                    ElseIf modMDIStype(mTFind) = "Q" Then
                        index = 12 'quotation challan
                    ElseIf modMDIStype(mTFind) = "O" Then
                        index = 14 'order  challan
                    ElseIf modMDIStype(mTFind) = "C" Then
                        index = 16 'consumer challan
                    ElseIf modMDIStype(mTFind) = "L" Then
                        index = 17 'challan
                    ElseIf modMDIStype(mTFind) = "D" Then
                        index = 18 'delivery challan
                    ElseIf modMDIStype(mTFind) = "V" Then
                        index = 20 'VDAP challan
                    ElseIf modMDIStype(mTFind) = "X" Then
                        index = 21 'Custom Duty Challan
                    End If
                End If

            Case "estimate"
                index = 23

            Case "bankletter"
                index = 30

            Case "covernote"
                index = 31

        End Select

        ' Cleared first so that a repeat call does not append to the previous list.
        formatString = String.Empty
        Dim conn As New OleDbConnection
        conn.ConnectionString = connectionString
        conn.Open()
        Dim sql As String

        ' The inner query reads misc2 from the DEFAULT row whose sno is the index. The outer query
        ' then lists each frmname of that frmtype once, in sorted order.
        sql = "select frmname from mdoc WHERE frmtype=(SELECT misc2 from mdoc where frmtype='DEFAULT' and sno=" & index & ") group by frmname order by frmname"

        Dim StartdataAdapter As New OleDbDataAdapter(sql, conn)
        Dim StartdataSet As New DataSet()
        StartdataAdapter.Fill(StartdataSet, "mdoc")

        ' Every name is followed by a comma, so three formats give "A,B,C," before the last comma
        ' is removed.
        For c = 0 To StartdataSet.Tables("mdoc").Rows.Count - 1
            formatString = formatString & StartdataSet.Tables("mdoc").Rows(c)("frmname").ToString & ","
        Next

        ' The guard keeps an empty result as an empty string instead of cutting a character that
        ' isn't there.
        If formatString.Length > 0 Then
            formatString = Mid(formatString, 1, Len(formatString) - 1)
        End If


        ' Reads the name of the default format itself, which goes into txtFormatName.
        sql = "SELECT FRMNAME from mdoc where frmtype='DEFAULT' and sno=" & index & ""

        StartdataAdapter = New OleDbDataAdapter(sql, conn)
        StartdataSet = New DataSet()
        StartdataAdapter.Fill(StartdataSet, "mdoc")


        conn.Close()

        ' If no DEFAULT row has this sno, txtFormatName keeps its current text.
        If StartdataSet.Tables("mdoc").Rows.Count > 0 Then
            txtFormatName.Text = StartdataSet.Tables("mdoc").Rows(0)("frmname")
        End If

    End Sub

    Private Sub txtMultiPrint_Enter(sender As Object, e As EventArgs) Handles txtMultiPrint.Enter, txtFormatName.Enter, txtTRIPLICATE.Enter, txtDUPLICATE.Enter, txtEXTRACOPY.Enter, txtORIGINAL.Enter
        ' sender is typed as Object, so these colour properties are resolved at run time on
        ' whichever box raised the event.
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub txtMultiPrint_Leave(sender As Object, e As EventArgs) Handles txtMultiPrint.Leave, txtFormatName.Leave, txtTRIPLICATE.Leave, txtDUPLICATE.Leave, txtEXTRACOPY.Leave, txtORIGINAL.Leave
        ' On leaving, the box takes the panel's background so it blends in again.
        sender.BackColor = panelMultiPrint.BackColor
        sender.ForeColor = Color.Blue
    End Sub

    Private Sub txtMultiPrint_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMultiPrint.KeyDown, txtFormatName.KeyDown, txtTRIPLICATE.KeyDown, txtDUPLICATE.KeyDown, txtEXTRACOPY.KeyDown, txtORIGINAL.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter moves forward as Tab would, and Up moves back as Shift+Tab would.
            SendKeys.Send("{Tab}")
        ElseIf e.KeyCode = Keys.Escape Then
            ' Escape hides the panel and its shadow, re-enables the grid and search panel that
            ' were disabled while it showed, and returns focus to the grid.
            DGV.Enabled = True
            panelSearch.Enabled = True
            panelShadow.Visible = False
            panelMultiPrint.Visible = False
            DGV.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        End If
    End Sub

    Private Sub txtMultiPrint_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMultiPrint.KeyPress
        ' Only txtMultiPrint has this handler. It passes the key's character code and the choice
        ' list "SELECTED,ALL" to ChangeTextForAll.
        ChangeTextForAll(Me, Asc(e.KeyChar), txtMultiPrint, "SELECTED,ALL")
    End Sub

#End Region

End Class
