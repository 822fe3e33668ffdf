' Restricts and routes keyboard input for the print-option text boxes, then builds the book report
' for preview or printing. The three number boxes accept only digits, dots and backspace, and
' Enter moves focus down the chain txtPSno, txtPBno, txtPEno, txtNewLine, txtPaper and btnView.
' Report sizes the job in 40-line pages, resets the page, row and carry-forward state, and hands a
' PrintDocument wired to Print_Book_Simple to the preview form or the printer.
Imports System.Drawing.Printing


Partial Friend Class Entrybookform
    Inherits System.Windows.Forms.Form


    Private Sub txtPSno_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtPSno.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        Select Case KeyAscii
            Case 13
                txtPBno.Focus()
        End Select
        If KeyAscii < Asc("0") Or KeyAscii > Asc("9") Then
            If KeyAscii <> Asc(".") And KeyAscii <> Asc(vbBack) Then
                ' Zero marks a rejected key. Enter also falls below "0", so after moving focus it
                ' is swallowed too.
                KeyAscii = 0
            End If
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtPBno_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtPBno.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        Select Case KeyAscii
            Case 13
                txtPEno.Focus()
        End Select
        If KeyAscii < Asc("0") Or KeyAscii > Asc("9") Then
            If KeyAscii <> Asc(".") And KeyAscii <> Asc(vbBack) Then
                KeyAscii = 0
            End If
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtPEno_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtPEno.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        Select Case KeyAscii
            Case 13
                txtNewLine.Focus()
        End Select
        If KeyAscii < Asc("0") Or KeyAscii > Asc("9") Then
            If KeyAscii <> Asc(".") And KeyAscii <> Asc(vbBack) Then
                KeyAscii = 0
            End If
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtNewLine_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtNewLine.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        ' Its choices are passed to ChangeTextForAll as the list "Yes,No".
        ChangeTextForAll(Me, KeyAscii, txtNewLine, "Yes,No")
        If KeyAscii = 13 Then txtPaper.Focus()
        ' Every key is suppressed afterwards, so typed characters never reach the box itself.
        KeyAscii = 0
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtPaper_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtPaper.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        ChangeTextForAll(Me, KeyAscii, txtPaper, "A4,A4 Half,Thermal 3',DMP 6'")
        If KeyAscii = 13 Then btnView.Focus()
        e.Handled = True
    End Sub

    Public Sub Report(pp As String)

        ' Printing
        Dim Print As New PrintDocument()
        AddHandler Print.PrintPage, AddressOf Print_Book_Simple


        Dim pDetails As Double = 0


        rowPerPage = 40
        ' With narration on new lines, entries take extra printed lines, and these are counted
        ' into pDetails.
        If txtStyle.Text = "With Narration" And txtNewLine.Text = "Yes" Then
            If myDetail = "yes" Then

                For iRow As Integer = 0 To DGV.Rows.Count - 1
                    ' When myDetail is "yes", only rows with a non-empty colDate count as an extra
                    ' line.
                    If DGV.Item("colDate", iRow).Value <> "" Then
                        pDetails += 1
                    End If
                Next


            Else
                pDetails = DGV.Rows.Count
            End If
            ' For example, 50 rows with 35 extra lines gives 85 lines and Int(2.125) = 2, then 80
            ' < 85 raises it to 3 pages.
            totalPage = Int(((DGV.Rows.Count) + pDetails) / rowPerPage)
            If (totalPage * rowPerPage) < DGV.Rows.Count + pDetails Then totalPage += 1

        Else

            ' For example, 41 rows gives Int(1.025) = 1, then 40 < 41 raises it to 2 pages.
            totalPage = Int(DGV.Rows.Count / rowPerPage)
            If (totalPage * rowPerPage) < (DGV.Rows.Count) Then totalPage += 1

        End If

        ' Resetting here makes each new preview or print start at page one with zero carried
        ' totals.
        curPage = 1
        curRow = 0

        ' initialise carry forward
        carrDebit = 0

        carrCredit = 0

        carrBalance = 0

        If DGV.Rows.Count > 0 Then
            If pp = "VIEW" Then
                ' This form stays disabled while the preview is open, and the preview receives
                ' this form and DGV.
                Enabled = False

                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV
                PrintPriviewForm.PrintPreviewControl1.Document = Print

            ElseIf pp = "PRINT" Then
                Print.Print()
            End If
        Else
            MsgBox("No record found")
        End If

    End Sub
End Class
