Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.IO
Imports OfficeOpenXml

''' <summary>
''' The admission's course fees, qualifications and print panel. A course line is keyed in the boxes
''' over the course grid, as the faculty salary line is (FacultyPayrolForm): Enter on a grid row
''' opens it, a key in the course box opens the class list (the course and its fees come back), Space
''' or a letter picks the section, the discount is typed and Enter on the net fees puts the line in
''' the row (the blank last row adds one). Delete drops a line; the total is the class fees and the
''' lines' net fees. The save writes the lines to courses under the student. The qualifications grid
''' numbers its rows and keeps its text in capitals. Ctrl+P opens the print panel: View and Print draw
''' the admission, Export writes it to a workbook under Reports.
''' </summary>
Partial Class newadmissionform

    ''' <summary>The course grid's columns (the courses table's), with the blank row a line is keyed into.</summary>
    Private Sub Course_Columns()
        DGV_Course.Columns.Clear()
        DGV_Course.AllowUserToAddRows = False
        DGV_Course.ReadOnly = True
        DGV_Course.RowHeadersVisible = False
        DGV_Course.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        DGV_Course.Columns.Add("sn", "Sn.")
        DGV_Course.Columns.Add("course", "Course Name")
        DGV_Course.Columns.Add("sect", "Section")
        DGV_Course.Columns.Add("fees", "Fees")
        DGV_Course.Columns.Add("disa", "D.Amt")
        DGV_Course.Columns.Add("netfees", "Net Fees")
        DGV_Course.Columns.Add("cid", "cid")
        DGV_Course.Columns("cid").Visible = False
        ' Each column as wide as its heading above the grid.
        Dim heads As Label() = {lblSno, lblCourseName, lblSection, lblFees, lblDAmo, lblNetAmount}
        For i As Integer = 0 To heads.Length - 1
            DGV_Course.Columns(i).Width = heads(i).Width
        Next
        DGV_Course.Rows.Add()
    End Sub

    ''' <summary>Numbers the lines and totals the class fees with the lines' net fees.</summary>
    Private Sub Course_Total()
        Dim total As Double = myFees
        For Each r As DataGridViewRow In DGV_Course.Rows
            If (r.Cells("cid").Value & "").Length = 0 Then Continue For
            r.Cells("sn").Value = r.Index + 1
            total += Val(r.Cells("netfees").Value & "")
        Next
        lblTotalAmount.Text = Format(total, "0.00")
    End Sub

    Private Sub DGV_Course_Enter(sender As Object, e As EventArgs) Handles DGV_Course.Enter
        DGV_Course.DefaultCellStyle.SelectionBackColor = Color.Blue
        DGV_Course.DefaultCellStyle.SelectionForeColor = Color.White
    End Sub

    Private Sub DGV_Course_Leave(sender As Object, e As EventArgs) Handles DGV_Course.Leave
        DGV_Course.DefaultCellStyle.SelectionBackColor = Me.BackColor
        DGV_Course.DefaultCellStyle.SelectionForeColor = Color.Blue
    End Sub

    ''' <summary>Enter keys the row's line, Delete drops it, Esc goes back to the class.</summary>
    Private Sub DGV_Course_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV_Course.KeyDown
        If DGV_Course.CurrentRow Is Nothing Then Exit Sub
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            With DGV_Course.CurrentRow
                myCourseId = .Cells("cid").Value & ""
                txtCourseName.Text = .Cells("course").Value & ""
                txtSection.Text = IIf((.Cells("sect").Value & "").Length > 0, .Cells("sect").Value & "", "A")
                txtFees.Text = Format(Val(.Cells("fees").Value & ""), "0.00")
                txtDisA.Text = Format(Val(.Cells("disa").Value & ""), "0.00")
                txtNetFees.Text = Format(Val(.Cells("netfees").Value & ""), "0.00")
            End With
            txtCourseName.Focus()
        ElseIf e.KeyCode = Keys.Delete Then
            e.Handled = True
            If DGV_Course.CurrentRow.Index < DGV_Course.Rows.Count - 1 Then DGV_Course.Rows.Remove(DGV_Course.CurrentRow)
        ElseIf e.KeyCode = Keys.Escape Then
            e.Handled = True
            txtClassName.Focus()
        End If
    End Sub

    Private Sub DGV_Course_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV_Course.KeyPress
        ' Lines are keyed in the boxes, not in the grid.
        e.Handled = True
    End Sub

    Private Sub DGV_Course_RowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs) Handles DGV_Course.RowsRemoved
        If DGV_Course.Columns.Contains("cid") Then Course_Total()
    End Sub

    Private Sub DGV_Course_SelectionChanged(sender As Object, e As EventArgs) Handles DGV_Course.SelectionChanged
        If DGV_Course.CurrentRow IsNot Nothing AndAlso DGV_Course.Columns.Contains("cid") Then myCourseId = DGV_Course.CurrentRow.Cells("cid").Value & ""
    End Sub

    ''' <summary>Enter moves along the line (the discount gives the net fees; Enter on these puts the line in the row); Esc leaves the line; a key in the course box opens the class list.</summary>
    Private Sub txtCourse_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCourseName.KeyDown, txtSection.KeyDown, txtFees.KeyDown, txtDisA.KeyDown, txtNetFees.KeyDown
        If e.KeyCode = Keys.Escape Then
            e.SuppressKeyPress = True
            DGV_Course.Focus()
        ElseIf e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            If sender Is txtCourseName And txtCourseName.Text.Trim.Length = 0 Then Exit Sub
            If sender Is txtDisA Then txtNetFees.Text = Format(Val(txtFees.Text) - Val(txtDisA.Text), "0.00")
            If sender Is txtNetFees Then
                Course_Line()
            Else
                SelectNextControl(sender, True, True, True, True)
            End If
        ElseIf sender Is txtCourseName AndAlso e.KeyCode <> Keys.Tab AndAlso e.KeyCode <> Keys.ShiftKey Then
            e.SuppressKeyPress = True
            Me.Enabled = False
            clsIdx = clsIdx + 1
            newClassListForm(clsIdx) = New ClassListForm
            newClassListForm(clsIdx).meLoadAs = Me.Name
            newClassListForm(clsIdx).meLoadFrom = Me.Name
            IndexShadow += 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            newShadowForm(IndexShadow).ShadoAlign(newClassListForm(clsIdx))
            newClassListForm(clsIdx).DGV.Focus()
        End If
    End Sub

    Private Sub txtCourse_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCourseName.KeyPress, txtSection.KeyPress, txtDisA.KeyPress
        If sender Is txtSection Then
            ChangeTextForAll(Me, Asc(e.KeyChar), txtSection, "A,B,C,D,E,F,G,H,I,J,K,L,M,N,O,P,Q,R,S,T,U,V,W,X,Y,Z")
        ElseIf sender Is txtDisA Then
            If Not (Char.IsControl(e.KeyChar) Or Char.IsDigit(e.KeyChar) Or e.KeyChar = "."c) Then e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>The keyed line into the grid's current row; on the blank last row a new blank row follows.</summary>
    Private Sub Course_Line()
        txtNetFees.Text = Format(Val(txtFees.Text) - Val(txtDisA.Text), "0.00")
        With DGV_Course.CurrentRow
            .Cells("course").Value = txtCourseName.Text
            .Cells("sect").Value = txtSection.Text
            .Cells("fees").Value = Val(txtFees.Text)
            .Cells("disa").Value = Val(txtDisA.Text)
            .Cells("netfees").Value = Val(txtNetFees.Text)
            .Cells("cid").Value = myCourseId
        End With
        If DGV_Course.CurrentRow.Index = DGV_Course.Rows.Count - 1 Then DGV_Course.Rows.Add()
        txtCourseName.Text = "" : txtSection.Text = "A" : txtFees.Text = "0.00" : txtDisA.Text = "0.00" : txtNetFees.Text = "0.00"
        Course_Total()
        DGV_Course.CurrentCell = DGV_Course.Rows(DGV_Course.Rows.Count - 1).Cells("course")
        DGV_Course.Focus()
    End Sub

    ''' <summary>The student's course lines in courses, under the student's id and the admission's voucher.</summary>
    Private Sub Save_Courses(cn As OleDbConnection)
        Dim cmd As New OleDbCommand("delete from courses where sid=?", cn)
        cmd.Parameters.AddWithValue("@sid", myStudId)
        cmd.ExecuteNonQuery()
        For Each r As DataGridViewRow In DGV_Course.Rows
            If (r.Cells("cid").Value & "").Length = 0 Then Continue For
            cmd = New OleDbCommand("insert into courses(sno,voucher,sid,course,cid,fees,disp,disa,netfees,subVoucher) values(?,?,?,?,?,?,0,?,?,?)", cn)
            cmd.Parameters.AddWithValue("@sno", r.Index + 1)
            cmd.Parameters.AddWithValue("@voucher", myVoucher)
            cmd.Parameters.AddWithValue("@sid", myStudId)
            cmd.Parameters.AddWithValue("@course", r.Cells("course").Value & "")
            cmd.Parameters.AddWithValue("@cid", Val(r.Cells("cid").Value & ""))
            cmd.Parameters.AddWithValue("@fees", Val(r.Cells("fees").Value & ""))
            cmd.Parameters.AddWithValue("@disa", Val(r.Cells("disa").Value & ""))
            cmd.Parameters.AddWithValue("@netfees", Val(r.Cells("netfees").Value & ""))
            cmd.Parameters.AddWithValue("@subVoucher", myVoucher)
            cmd.ExecuteNonQuery()
        Next
    End Sub

    ''' <summary>The student's qualification rows in degrees (SchoolModule's admission format print reads them by sid), as the course lines are saved.</summary>
    Private Sub Save_Degrees(cn As OleDbConnection)
        Dim cmd As New OleDbCommand("delete from degrees where sid=?", cn)
        cmd.Parameters.AddWithValue("@sid", myStudId)
        cmd.ExecuteNonQuery()
        For Each r As DataGridViewRow In DGV.Rows
            If r.IsNewRow OrElse (r.Cells("Degree").Value & "").Length = 0 Then Continue For
            cmd = New OleDbCommand("insert into degrees(sno,sid,degree,university,pyear,subjects,grad) values(?,?,?,?,?,?,?)", cn)
            cmd.Parameters.AddWithValue("@sno", r.Index + 1)
            cmd.Parameters.AddWithValue("@sid", myStudId)
            For Each col As String In {"Degree", "University", "PYear", "Subjects", "Result"}
                cmd.Parameters.AddWithValue("@" & col, r.Cells(col).Value & "")
            Next
            cmd.ExecuteNonQuery()
        Next
    End Sub

    ''' <summary>The qualification rows are numbered as rows come (the grid's blank last row, where a new one is keyed, is not).</summary>
    Private Sub DGV_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles DGV.RowsAdded
        For Each r As DataGridViewRow In DGV.Rows
            If Not (DGV.AllowUserToAddRows AndAlso r.Index = DGV.Rows.Count - 1) Then r.Cells("sn").Value = r.Index + 1
        Next
    End Sub

    ''' <summary>Enter moves along the row and on to the next; Esc goes back to the class.</summary>
    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Enter AndAlso DGV.CurrentCell IsNot Nothing Then
            e.Handled = True
            Dim c As Integer = DGV.CurrentCell.ColumnIndex, r As Integer = DGV.CurrentCell.RowIndex
            If c < DGV.Columns("Result").Index Then
                DGV.CurrentCell = DGV.Rows(r).Cells(c + 1)
            ElseIf r < DGV.Rows.Count - 1 Then
                DGV.CurrentCell = DGV.Rows(r + 1).Cells("Degree")
            End If
        ElseIf e.KeyCode = Keys.Escape Then
            e.Handled = True
            txtClassName.Focus()
        End If
    End Sub

    Private Sub DGV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV.KeyPress
        e.KeyChar = Char.ToUpper(e.KeyChar)
    End Sub

    Private Sub DGV_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DGV.EditingControlShowing
        If TypeOf e.Control Is TextBox Then CType(e.Control, TextBox).CharacterCasing = CharacterCasing.Upper
    End Sub

    ''' <summary>Once the form is up, the name box takes the focus (a Focus in Load comes before the form shows).</summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        If tabControl.SelectedTab Is tabGeneral AndAlso Not panelSave.Visible Then txtSName.Focus()
    End Sub

    Private Sub btnSaveQuit_Layout(sender As Object, e As LayoutEventArgs) Handles btnSaveQuit.Layout
        panelShadow.Width = panelSave.Width
        panelShadow.Height = panelSave.Height
    End Sub

    Private Sub ShowPrint()
        panelPrint.Left = (Me.Width - panelPrint.Width) / 2
        panelPrint.Top = (Me.Height - panelPrint.Height) / 2
        panelPrint.Visible = True
        panelShadow.Size = panelPrint.Size
        panelShadow.Left = panelPrint.Left + 8 : panelShadow.Top = panelPrint.Top + 11
        panelShadow.Visible = True
        panelPrint.BringToFront()
        tabControl.Enabled = False
        btnView.Focus()
    End Sub

    Private Sub btnPrintQuit_Click(sender As Object, e As EventArgs) Handles btnPrintQuit.Click
        panelPrint.Visible = False
        panelShadow.Visible = False
        tabControl.Enabled = True
        txtSName.Focus()
    End Sub

    Private Sub btnPrint_KeyDown(sender As Object, e As KeyEventArgs) Handles btnPrint.KeyDown, btnView.KeyDown, btnExport.KeyDown, btnPrintQuit.KeyDown, txtFormatName.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnPrintQuit.PerformClick()
        ElseIf e.KeyCode = Keys.Enter And sender Is txtFormatName Then
            btnView.Focus()
        End If
    End Sub

    Private Sub txtFormatName_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFormatName.KeyPress
        ' The format's name is shown, not typed.
        e.Handled = True
    End Sub

    Private Sub btnView_Click(sender As Object, e As EventArgs) Handles btnView.Click
        PrintAdmission("view")
    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        PrintAdmission("print")
    End Sub

    ''' <summary>The admission's lines as they print and export: the student, then each course with its fees.</summary>
    Private Function AdmissionLines() As List(Of String())
        Dim lines As New List(Of String()) From {
            New String() {"Scholar No.", txtScholar.Text}, New String() {"Name", txtSName.Text}, New String() {"Father", txtFname.Text},
            New String() {"Mother", txtMname.Text}, New String() {"Address", txtPadd1.Text & " " & txtPadd2.Text}, New String() {"City", txtCity.Text},
            New String() {"Mobile", txtMobile.Text}, New String() {"Admission Date", txtAdmitDate.Text}, New String() {"Date of Birth", txtDOB.Text},
            New String() {"Class", txtClassName.Text}, New String() {"Class Fees", Format(myFees, "0.00")}}
        For Each r As DataGridViewRow In DGV_Course.Rows
            If (r.Cells("cid").Value & "").Length = 0 Then Continue For
            lines.Add(New String() {"Course " & r.Cells("sn").Value & ": " & r.Cells("course").Value & " (" & r.Cells("sect").Value & ")", Format(Val(r.Cells("netfees").Value & ""), "0.00")})
        Next
        lines.Add(New String() {"Total Fees", lblTotalAmount.Text})
        Return lines
    End Function

    Private Sub PrintAdmission(pp As String)
        Dim doc As New PrintDocument With {.DocumentName = "WAVES-Admission"}
        AddHandler doc.PrintPage, Sub(s As Object, ev As PrintPageEventArgs)
                                      Dim y As Single = ev.MarginBounds.Top
                                      Dim fHead As New Font("Arial", 14, FontStyle.Bold), fText As New Font("Arial", 10)
                                      ev.Graphics.DrawString(compname, fHead, Brushes.Black, ev.MarginBounds.Left, y)
                                      y += 30
                                      ev.Graphics.DrawString(lblTitle.Text, fHead, Brushes.Black, ev.MarginBounds.Left, y)
                                      y += 40
                                      For Each l As String() In AdmissionLines()
                                          ev.Graphics.DrawString(l(0), fText, Brushes.Black, ev.MarginBounds.Left, y)
                                          ev.Graphics.DrawString(l(1), fText, Brushes.Black, ev.MarginBounds.Left + 300, y)
                                          y += 22
                                      Next
                                  End Sub
        If pp = "view" Then
            Me.Enabled = False
            PrintPriviewForm.totalPage = 1
            PrintPriviewForm.Show()
            PrintPriviewForm.FromForm = Me
            PrintPriviewForm.FromFormFocus = btnView
            PrintPriviewForm.PrintPreviewControl1.Document = doc
        Else
            doc.Print()
        End If
    End Sub

    ''' <summary>The admission in a workbook under Reports, then opened.</summary>
    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
        Dim folder As String = Path.Combine(My.Application.Info.DirectoryPath, "Reports")
        Directory.CreateDirectory(folder)
        Dim file As New FileInfo(Path.Combine(folder, String.Format("Admission_{0}_{1:yyyyMMdd_HHmmss}.xlsx", txtScholar.Text.Trim, Now)))
        Using pkg As New ExcelPackage(file)
            Dim ws As ExcelWorksheet = pkg.Workbook.Worksheets.Add("Admission")
            ExcelNewFormating.FormatHeaderRow(ws, 1, 1, 2, CompanyModule.compname, Color.Navy, Color.White, True, 10.0F)
            ExcelNewFormating.FormatHeaderRow(ws, 2, 1, 2, lblTitle.Text, Color.Navy, Color.White, False, 10.0F)
            Dim row As Integer = 3
            For Each l As String() In AdmissionLines()
                ws.Cells(row, 1).Value = l(0)
                ws.Cells(row, 2).Value = l(1)
                row += 1
            Next
            ws.Cells(ws.Dimension.Address).AutoFitColumns()
            pkg.Save()
        End Using
        FileNamesModule.TryOpenFile(file.FullName)
    End Sub
End Class
