' Builds and outputs the two-column balance sheet report and hands the balance sheet to the mail
' form. Report_BalanceSheet_T_Format pairs rows of DGV_GP and DGV_GL side by side in prnDt and
' appends a shared total row. It then counts pages and resets the paging cursor and running
' totals, which Print_Report_BalanceSheet_T_Format reads as the PrintPage handler. Finally it
' previews, prints or exports. Email_send fills WavesMailerForm and disables this form while the
' mailer is open.
Imports System.Data.OleDb
Partial Friend Class BalanceSheetForm
    Inherits System.Windows.Forms.Form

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
        Dim sub_1 As String
        sub_1 = "Balance Sheet"
        Me.Enabled = False
        ShadowForm2.Close()
        ShadowForm2.Show()

        ' The mailer is told which form opened it and which grid should get focus back. If neither
        ' panel is visible, meFocusTo keeps whatever value it already had.
        WavesMailerForm.meLoadFrom = Me.Name
        If PanelVerticcle.Visible = True Then
            WavesMailerForm.meFocusTo = DGV_VERT
        ElseIf PanelHorizontal.Visible = True Then
            WavesMailerForm.meFocusTo = DGV_GL
        End If
        WavesMailerForm.txtTo.Text = ""
        WavesMailerForm.txtSubject.Text = sub_1
        WavesMailerForm.txtMessage.Text = "Dear Sir," & vbCrLf & "Please find herewith Balance Sheet" & vbCrLf & vbCrLf & "Thanks"
        ' Only row 0 is written, so ExcelFilename lands in the new row only when the attachment
        ' grid was empty before.
        WavesMailerForm.DGV.Rows.Add()
        WavesMailerForm.DGV.Rows(0).Cells("note").Value = ExcelFilename
        ShadowForm2.ShadoAlign(WavesMailerForm)
        WavesMailerForm.txtTo.Focus()
        WavesMailerForm.Get_email_id()
    End Sub
    Public Sub Report_BalanceSheet_T_Format(ByVal pp As String)
        Dim pd As New Drawing.Printing.PrintDocument
        Dim adp As New OleDbDataAdapter
        Dim ds As New DataSet
        Dim qry As String = String.Empty
        ' rowPerPage drives the page count below and is shared with the PrintPage handler.
        rowPerPage = 45
        AddHandler pd.PrintPage, AddressOf Print_Report_BalanceSheet_T_Format

        prnDt = New DataTable
        prnDt.Columns.Add("sno")
        prnDt.Columns.Add("desc_gp")
        prnDt.Columns.Add("amt_gp")
        prnDt.Columns.Add("sign_gp")
        prnDt.Columns.Add("lavel_gp")
        prnDt.Columns.Add("tp_gp")
        prnDt.Columns.Add("desc_gl")
        prnDt.Columns.Add("amt_gl")
        prnDt.Columns.Add("sign_gl")
        prnDt.Columns.Add("lavel_gl")
        prnDt.Columns.Add("tp_gl")

        Dim lvlVls(100) As String, hasPr(100) As Boolean
        Dim lvl As Integer = 0 : lvlVls(lvl) = String.Empty
        Dim i As Integer = 0
        Dim lvlGrpSn, lvlLdgSn As Integer

        For Each dgrow As DataGridViewRow In DGV_GP.Rows
            ' With "BALANCE ONLY", a row is kept when amt or lamt is non-blank. With "ALL", every
            ' row is kept. Blankline rows are kept under any setting, so spacing survives the
            ' filter.
            If ((txtBalance.Text = "BALANCE ONLY" And (Trim(dgrow.Cells("amt").Value()).Length > 0 Or Trim(dgrow.Cells("lamt").Value()).Length > 0)) Or txtBalance.Text = "ALL") Or dgrow.Cells("typ").Value = "blankline" Then
                prnDt.Rows.Add()
                With prnDt.Rows(prnDt.Rows.Count - 1)
                    .Item("sno") = i
                    .Item("desc_gp") = dgrow.Cells("name").Value
                    ' The amt and lamt cells are combined with + into the single amount column of
                    ' the left side.
                    .Item("amt_gp") = dgrow.Cells("amt").Value + dgrow.Cells("lamt").Value
                    .Item("sign_gp") = dgrow.Cells("dsign").Value & String.Empty
                    .Item("lavel_gp") = 0
                    .Item("tp_gp") = dgrow.Cells("typ").Value
                    .Item("tp_gl") = ""
                End With
            End If
        Next

        ' i restarts at 0 so each kept GL row fills the same prnDt row as the i-th kept GP row.
        ' New rows are appended only when the GL side is longer.
        i = 0
        For Each dgrowL As DataGridViewRow In DGV_GL.Rows
            If ((txtBalance.Text = "BALANCE ONLY" And (Trim(dgrowL.Cells("amt").Value()).Length > 0 Or Trim(dgrowL.Cells("lamt").Value()).Length > 0)) Or txtBalance.Text = "ALL") Or dgrowL.Cells("typ").Value = "blankline" Then
                If i >= prnDt.Rows.Count Then prnDt.Rows.Add()
                With prnDt.Rows(i)
                    ' Rows created only by the GL loop have a null tp_gp. It is set to "" so the
                    ' left side reads as empty.
                    If IsDBNull(.Item("tp_gp")) = True Then
                        .Item("tp_gp") = ""
                    End If
                    .Item("sno") = 0
                    .Item("desc_gl") = dgrowL.Cells("name").Value
                    .Item("amt_gl") = dgrowL.Cells("amt").Value + dgrowL.Cells("lamt").Value
                    .Item("sign_gl") = dgrowL.Cells("csign").Value & String.Empty
                    .Item("lavel_gl") = 0
                    .Item("tp_gl") = dgrowL.Cells("typ").Value
                End With
                i += 1
            End If
        Next
        ' The total row follows both sides, so it sits below whichever column is longer.
        prnDt.Rows.Add()
        With prnDt.Rows(prnDt.Rows.Count - 1)
            .Item("sno") = 0
            .Item("desc_gp") = "TOTAL"
            .Item("amt_gp") = lblNPamt.Text
            .Item("sign_gp") = ""
            .Item("lavel_gp") = 0
            .Item("tp_gp") = "TOTAL"
            .Item("tp_gl") = ""

            .Item("desc_gl") = "TOTAL"
            .Item("amt_gl") = lblNLamt.Text
            .Item("sign_gl") = ""
            .Item("lavel_gl") = 0
            .Item("tp_gl") = "TOTAL"
        End With

        ' Each page after the first reserves one extra row, so the count is done twice. Example:
        ' 90 rows gives 2 pages; 90+1 = 91 then gives Int(2.02) = 2, and 2*45 < 91 makes it 3.
        totalRows = prnDt.Rows.Count
        totalPage = Int(totalRows / rowPerPage)
        If totalPage * rowPerPage < totalRows Then totalPage = totalPage + 1
        totalRows = totalRows + totalPage - 1
        totalPage = Int(totalRows / rowPerPage)
        If totalPage * rowPerPage < totalRows Then totalPage = totalPage + 1

        ' The cursor and running totals are reset before any page is drawn, because the PrintPage
        ' handler advances them.
        curPage = 1 : curRow = 0
        opDb = 0 : opCr = 0 : debit = 0 : credit = 0 : balDb = 0 : balCr = 0

        If prnDt.Rows.Count > 0 Then
            If pp = "view" Then

                ' For preview, the preview form gets the page count and the form and grid to
                ' return focus to. The document is then attached, and its PrintPage handler draws
                ' the pages.
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV_GP
                PrintPriviewForm.PrintPreviewControl1.Document = pd

            ElseIf pp = "print" Then
                ' Prints with the document's default printer settings, without a dialog.
                pd.Print()
            ElseIf pp = "excel" Then
                export_BalanceSheet_T_Format("excel")
            End If
        Else
            MsgBox("No record found")
        End If
    End Sub
    '''''''''''''''''print ends'''''''''''''''''
End Class
