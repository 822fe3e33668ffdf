' Builds a read-only stock matrix in the DGV grid from the rows in myDt. Each grid row is one
' product variant, each column is one size value, each cell holds a balance, and the right column
' and the pink last row carry the totals. The load handler sizes the form to the main window, fits
' the grid between title and footer, and hides the centred popup panels. It also stores in
' myIndexOn the sort key that Update_DGV reads. Escape or the quit button returns to the main
' form, and F2 opens the date panel. The e-mail and Excel buttons both run
' ReportExport_SingleVision behind a wait overlay, and e-mail then prefills the mailer form.
Partial Public Class ShoeDistributorStockMatrixForm
    Inherits System.Windows.Forms.Form


    Public Sub Update_DGV()
        ' Any exception leaves the grid as far as it got and shows the error message.
        Try
            Dim i, j As Integer
            Dim t, e As Double
            ' Dropping every column also discards every row, so the row added next becomes row 0,
            ' which holds the captions in place of the grid's own column headers.
            DGV.Columns.Clear()
            DGV.Columns.Add("name", "")
            DGV.Columns.Add("billname", "")
            DGV.Columns.Add("mrp", "")
            DGV.Columns.Add("clr", "")
            DGV.Rows.Add()
            DGV.Rows(0).Cells("name").Value = "Code"
            DGV.Rows(0).Cells("name").ReadOnly = True
            DGV.Rows(0).Cells("name").Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            DGV.Rows(0).Cells("billname").Value = "Product Name"
            DGV.Rows(0).Cells("billname").ReadOnly = True
            DGV.Rows(0).Cells("billname").Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            DGV.Rows(0).Cells("mrp").Value = "M.R.P."
            DGV.Rows(0).Cells("mrp").ReadOnly = True
            DGV.Rows(0).Cells("mrp").Style.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV.Rows(0).Cells("clr").Value = "Color"
            DGV.Rows(0).Cells("clr").ReadOnly = True
            DGV.Rows(0).Cells("clr").Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            DGV.Columns("name").Width = 100
            DGV.Columns("billname").Width = 200
            DGV.Columns("mrp").Width = 60
            DGV.Columns("clr").Width = 80




            i = 3
            j = 0
            e = 0
            ' retAv keeps one row per size with a running quantity, which later fills the totals
            ' row.
            Dim retAv As DataTable = New DataTable()
            retAv.Columns.Add("size", GetType(String))
            retAv.Columns.Add("qty", GetType(Double))
            ' Distinct cyl values, sorted as strings, become the size columns; sizes "10", "6" and
            ' "8" appear in that order because the sort is textual.
            Dim sizegrp = From p In myDt
                          Group By cyl = p.Field(Of String)("cyl") Into a = Group
                          Order By cyl
                          Select New With {.cyl = cyl}
            For Each sz In sizegrp
                i = i + 1
                ' Size columns are named by their position j while their header cell shows the
                ' size, so later lookups find a size by comparing row 0's text, not the column
                ' name.
                DGV.Columns.Add(j.ToString, "")
                DGV.Columns(j.ToString).Width = 50
                DGV.Columns(j.ToString).ReadOnly = True
                DGV.Columns(j.ToString).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                DGV.Rows(0).Cells(j.ToString).Value = sz.cyl

                retAv.Rows.Add()
                retAv.Rows(retAv.Rows.Count - 1).Item("size") = sz.cyl
                retAv.Rows(retAv.Rows.Count - 1).Item("qty") = 0

                ' Even-positioned size headers are grey with black text and odd ones white with
                ' blue, giving alternating stripes.
                If j Mod 2 = 0 Then
                    DGV.Rows(0).Cells(j.ToString).Style.BackColor = Color.LightGray
                    DGV.Rows(0).Cells(j.ToString).Style.ForeColor = Color.Black
                    DGV.Rows(0).Cells(j.ToString).Style.Font = New Font("Arial", 10, FontStyle.Regular)
                    DGV.Rows(0).Cells(j.ToString).Style.Alignment = DataGridViewContentAlignment.MiddleRight
                Else
                    DGV.Rows(0).Cells(j.ToString).Style.BackColor = Color.White
                    DGV.Rows(0).Cells(j.ToString).Style.ForeColor = Color.Blue
                    DGV.Rows(0).Cells(j.ToString).Style.Font = New Font("Arial", 10, FontStyle.Regular)
                    DGV.Rows(0).Cells(j.ToString).Style.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
                j = j + 1
            Next

            ' totalvert is added after all size columns, so it is always the rightmost column.
            DGV.Columns.Add("totalvert", "")
            DGV.Rows(0).Cells("totalvert").Value = "Totals"
            DGV.Columns("totalvert").ReadOnly = True
            DGV.Columns("totalvert").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGV.Rows(0).ReadOnly = True

            ' Product rows start at index 1, under the caption row; from here j is the grid row
            ' being filled.
            j = 1
            ' One grid row per distinct combination of name, bill name, MRP, axis (shown as
            ' colour) and code, ordered by name or bill name according to myIndexOn.
            Dim mygrp = From p In myDt
                        Group By name = p.Field(Of String)("name"), billname = p.Field(Of String)("billname"), mrp = p.Field(Of Double)("mrp"), clr = p.Field(Of String)("axis"), code = p.Field(Of Double)("code") Into a = Group
                        Order By If(myIndexOn = "name", name, billname)
                        Select New With {.code = code, .name = name, .billname = billname, .mrp = mrp, .clr = clr}

            For Each myrow In mygrp
                ' With CheckBox1 ticked, a blank spacer row goes before every product after the
                ' first: j=1 fills row 1 and becomes 2, then the next product finds j even, adds
                ' empty row 2 and lands on row 3, so products sit on odd rows.
                If j Mod 2 = 0 And CheckBox1.Checked = True Then
                    DGV.Rows.Add()
                    j = j + 1
                End If
                t = 0
                DGV.Rows.Add()

                DGV.Rows(j).Cells("name").Value = myrow.name
                DGV.Rows(j).Cells("billname").Value = myrow.billname
                DGV.Rows(j).Cells("mrp").Value = myrow.mrp
                DGV.Rows(j).Cells("clr").Value = myrow.clr
                Dim check As Boolean = False
                ' All source rows with this product code are scanned; the MRP and axis test below
                ' keeps only those for this grid row, since one code can group into several rows.
                Dim sbrow As DataRow() = myDt.Select("code=" & myrow.code)
                For Each rw As DataRow In sbrow

                    ' Zero balances are skipped, so they neither fill a cell nor count as stock
                    ' for the row.
                    If rw.Item("bal") <> 0 Then
                        For Each col As DataGridViewColumn In DGV.Columns
                            ' The size column is found by its caption in row 0; the MRP and colour
                            ' tests keep another variant of the same code out of this row.
                            If DGV.Rows(0).Cells(col.Name).Value = rw.Item("cyl") And DGV.Rows(j).Cells("mrp").Value = rw.Item("mrp") And DGV.Rows(j).Cells("clr").Value = rw.Item("axis") Then
                                ' The balance fills the cell and is added to the row total t, the
                                ' grand total e and that size's quantity in retAv; Exit For stops
                                ' at the first matching column.
                                DGV.Rows(j).Cells(col.Name).Value = rw.Item("bal")
                                t = t + rw.Item("bal")

                                e = e + rw.Item("bal")
                                check = True
                                Dim sagrid As DataRow() = retAv.Select("size='" & rw.Item("cyl") & "'", "")
                                For Each s As DataRow In sagrid
                                    s.Item("qty") = Val(s.Item("qty")) + rw.Item("bal")
                                Next
                                Exit For
                            End If
                        Next
                    End If
                Next
                ' A row with no matching nonzero balance is removed and j is left as is, so the
                ' next product reuses that index; a spacer already added before it stays.
                If check = True Then
                    If t <> 0 Then DGV.Rows(j).Cells("totalvert").Value = t
                    ' Even rows get grey in the four descriptive cells; with spacers on, products
                    ' land on odd rows, so only the white and blue style applies.
                    If j Mod 2 = 0 Then
                        DGV.Rows(j).Cells(0).Style.BackColor = Color.LightGray
                        DGV.Rows(j).Cells(1).Style.BackColor = Color.LightGray
                        DGV.Rows(j).Cells(2).Style.BackColor = Color.LightGray
                        DGV.Rows(j).Cells(3).Style.BackColor = Color.LightGray
                        DGV.Rows(j).Cells(0).Style.ForeColor = Color.Black
                        DGV.Rows(j).Cells(0).Style.Font = New Font("Arial", 10, FontStyle.Regular)
                        DGV.Rows(j).Cells(0).Style.Alignment = DataGridViewContentAlignment.MiddleRight
                    Else
                        DGV.Rows(j).Cells(0).Style.BackColor = Color.White
                        DGV.Rows(j).Cells(0).Style.ForeColor = Color.Blue
                        DGV.Rows(j).Cells(0).Style.Font = New Font("Arial", 10, FontStyle.Regular)
                        DGV.Rows(j).Cells(0).Style.Alignment = DataGridViewContentAlignment.MiddleRight
                    End If
                    j = j + 1

                Else
                    DGV.Rows.RemoveAt(j)
                End If

            Next
            ' With spacers on, one more blank row separates the last product from the totals row.
            If CheckBox1.Checked = True Then
                DGV.Rows.Add()
                j = j + 1

            End If
            DGV.Columns(0).ReadOnly = True
            DGV.Columns(1).ReadOnly = True
            DGV.Columns(2).ReadOnly = True
            DGV.Columns(3).ReadOnly = True

            ' Freezing row 0 and column 3 keeps the captions and the four descriptive columns in
            ' view while scrolling, because a frozen column also freezes those to its left.
            DGV.Rows(0).Frozen = True
            DGV.Columns(3).Frozen = True
            DGV.Rows.Add()
            DGV.Rows(DGV.Rows.Count - 1).Cells(0).Value = "Totals"
            ' Only sizes with a positive total are written in the last row; sizes netting zero or
            ' less stay blank there, though their balances are still inside e.
            For Each myrow As DataRow In retAv.Select("qty>0")
                For Each col As DataGridViewColumn In DGV.Columns
                    If DGV.Rows(0).Cells(col.Name).Value = myrow("size") Then
                        DGV.Rows(DGV.Rows.Count - 1).Cells(col.Name).Value = myrow("qty")
                        Exit For
                    End If
                Next
            Next
            DGV.Rows(DGV.Rows.Count - 1).Cells("totalvert").Value = e
            DGV.Rows(DGV.Rows.Count - 1).ReadOnly = True
            DGV.Rows(DGV.Rows.Count - 1).DefaultCellStyle.BackColor = Color.LightPink
            DGV.Columns("totalvert").DefaultCellStyle.BackColor = Color.LightPink

            DGV.DefaultCellStyle.SelectionBackColor = Color.Red
            DGV.DefaultCellStyle.SelectionForeColor = Color.White
            ' Row 1 always exists here because the totals row follows the caption row, so this
            ' selection holds even when myDt is empty.
            DGV.CurrentCell = DGV.Rows(1).Cells(1)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub


    Private Sub ShoeDistributorStockMatrixForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Setting "C" sorts by name; "I" and any other value sort by bill name.
        myIndexOn = IIf(uset_ItemIndex = "I", "billname", IIf(uset_ItemIndex = "C", "name", "billname"))

        ' The form takes the main window size at the top-left corner, and every position below is
        ' derived from these values.
        Me.Width = mainwidth
        Me.Height = mainheight
        Me.Left = 0
        Me.Top = 0

        panelFooter.Left = 0
        panelFooter.Width = Me.Width
        panelFooter.Top = Me.Height - panelFooter.Height
        lblHoriHead.Left = Me.Width - lblHoriHead.Width
        lblV1.Left = 20
        lblV1.Top = panelFooter.Top - lblV1.Height
        lblV1.Width = 100
        lblV2.Left = lblV1.Left + lblV1.Width
        lblV2.Top = lblV1.Top
        lblV2.Width = 100

        ' The grid spans from just below the title to the footer's top, with a 20-pixel margin on
        ' each side.
        DGV.Top = lblTitle.Height + 20
        DGV.Left = 20
        DGV.Width = Me.Width - 40
        DGV.Height = panelFooter.Top - DGV.Top
        lblTitle.Text = myReportStyle

        lblStore.Width = Me.Width / 2
        lblStore.Top = 0
        lblStore.Left = Me.Width - lblStore.Width
        ' VB compares a String with Nothing as if it were empty, so the store text is set only for
        ' a name with characters; otherwise the label keeps its designer text.
        If myStoreName <> Nothing Then
            If myStoreName.Length > 0 Then
                lblStore.Text = "Store : " & myStoreName
            End If
        End If

        ' This fixed caption replaces the report style assigned above.
        lblTitle.Text = "STOCK STATUS"

        ' Each popup panel is centred on the form and starts hidden; F2 in the grid shows
        ' panelUpTo.
        panelRates.Left = (Me.Width - panelRates.Width) / 2
        panelRates.Top = (Me.Height - panelRates.Height) / 2
        panelRates.Visible = False

        panelProgress.Left = (Me.Width - panelProgress.Width) / 2
        panelProgress.Top = (Me.Height - panelProgress.Height) / 2
        panelProgress.Visible = False

        panelUpTo.Left = (Me.Width - panelUpTo.Width) / 2
        panelUpTo.Top = (Me.Height - panelUpTo.Height) / 2
        panelUpTo.Visible = False

        panelImport.Left = (Me.Width - panelImport.Width) / 2
        panelImport.Top = (Me.Height - panelImport.Height) / 2
        panelImport.Visible = False

        panelPowerRange.Left = (Me.Width - panelPowerRange.Width) / 2
        panelPowerRange.Top = (Me.Height - panelPowerRange.Height) / 2
        panelPowerRange.Visible = False

        panelShadow.Visible = False

        lblCompbination.Left = Me.Width - lblCompbination.Width
        lblCompbination.Top = panelFooter.Top - lblCompbination.Height - 10
    End Sub

    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown

        ' Escape runs the same path as the quit button.
        If e.KeyCode = Keys.Escape Then
            btnOrderQuit_Click(btnOrderQuit, New System.EventArgs)

        ElseIf e.KeyCode = Keys.F2 Then

            ' F2 disables the grid so keys go to the date panel, and Home puts the caret at the
            ' start of the date text.
            DGV.Enabled = False
            Shadow("upto")
            panelUpTo.Visible = True
            txtUpToDate.Focus()
            SendKeys.Send("{HOME}")
        End If

    End Sub

    Private Sub btnOrderQuit_Click(sender As Object, e As EventArgs) Handles btnOrderQuit.Click
        ' The form closes only when it was opened from mainform; otherwise the button does
        ' nothing. The main form is re-enabled and focused before this one closes.
        If meLoadFrom.Name = mainform.Name Then
            loadframe()
            mainform.Enabled = True
            mainform.Buttons.Button0.Focus()
            Me.Close()
        End If

    End Sub

    Private Sub btnEmail_Click(sender As Object, e As EventArgs) Handles btnEmail.Click
        Me.Focus()
        ' Closing and then showing the overlay again resets any instance left open before the wait
        ' message is aligned over it.
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Creating " & myReportStyle
        pleasewaitform.lblMsg2.Text = "File"
        pleasewaitform.Refresh()
        WaitShadow.Refresh()
        ' The export runs before the mailer opens; this handler passes "no", where the Excel
        ' button passes "yes".
        ReportExport_SingleVision("no")
        pleasewaitform.lblMsg1.Text = "Sending E-mail"
        pleasewaitform.lblMsg2.Text = "to " & single_ledgerEmail
        pleasewaitform.Refresh()
        Dim chought As String
        pleasewaitform.Close()
        WaitShadow.Close()
        chought = "Order " & myReportStyle & " of " & myItemName

        ' This form stays disabled while the mailer is open. The mailer gets this form's name and
        ' grid, the ledger address, a subject, a message and the exported file name in its first
        ' row's note cell.
        Me.Enabled = False
        ShadowForm2.Close()
        ShadowForm2.Show()

        WavesMailerForm.meLoadFrom = Me.Name
        WavesMailerForm.meFocusTo = DGV
        WavesMailerForm.txtTo.Text = single_ledgerEmail
        WavesMailerForm.txtSubject.Text = chought
        WavesMailerForm.txtMessage.Text = "Dear Sir," & vbCrLf & "Please find herewith our order for " & myItemName & vbCrLf & "Thanks"
        WavesMailerForm.DGV.Rows.Add()
        WavesMailerForm.DGV.Rows(0).Cells("note").Value = ExcelFilename

        ShadowForm2.ShadoAlign(WavesMailerForm)
        WavesMailerForm.txtTo.Focus()
        WavesMailerForm.Get_email_id()
    End Sub

    Private Sub btnOrderExcel_Click(sender As Object, e As EventArgs) Handles btnOrderExcel.Click
        Me.Focus()
        ' The form is disabled during the export and re-enabled once the overlay closes.
        Me.Enabled = False
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Creating " & myReportStyle
        pleasewaitform.lblMsg2.Text = "and Exporting to Excel"
        pleasewaitform.Refresh()
        WaitShadow.Refresh()
        ReportExport_SingleVision("yes")
        pleasewaitform.Close()
        WaitShadow.Close()
        Me.Enabled = True

    End Sub
End Class
