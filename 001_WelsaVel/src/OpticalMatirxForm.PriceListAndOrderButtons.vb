' Saves a grid of lens rates to the database and drives the order window's quit, e-mail, Excel,
' preview and print buttons. Both price-list routines read the rows of dtList, keyed by sph, cyl,
' axis, addd and batchno. One rebuilds the optRate rows for a single item and party; the other
' overwrites one rate column in probat. The output buttons show a wait overlay, run an export or
' Report, then close the overlay. Report sets the shared paging counters from the grid or its
' selection before printing or handing a PrintDocument to the preview form. Quit gives control
' back to whichever form opened this one.
Imports System.IO
Imports CyvaVio
Imports System.Data.OleDb
Partial Public Class OpticalMatirxForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Replaces the party-specific rates for the current item: every existing optRate row for
    ''' myItemCode and myPartyCode is deleted first, so running it again rebuilds the list instead
    ''' of duplicating it. One row is then inserted per dtList row, with both discounts set to 0 and
    ''' syncs set to "N".
    ''' </summary>
    Sub Create_PartyWisePriceList()
        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        ' The connection is opened before the Try, so Finally only closes a connection that
        ' actually opened.
        Try

        Dim cmd As OleDb.OleDbCommand
        cmd = New OleDb.OleDbCommand
        cmd.Connection = cn
        cmd.CommandText = "delete from optRate where code=? and pcode=? "
        cmd.Parameters.AddWithValue("@code", myItemCode)
        cmd.Parameters.AddWithValue("@pcode", myPartyCode)
        cmd.ExecuteNonQuery()

        Dim da As OleDbDataAdapter
        Dim dt As DataTable
        da = New OleDb.OleDbDataAdapter
        dt = New DataTable

        Dim dr As DataRow
        For Each dr In dtList.Rows
            cmd = New OleDb.OleDbCommand
            cmd.Connection = cn

            'pcode,code,ratea,disc1,disc2
            'sph,cyl,axis,addd,batchno,syncs

            cmd.CommandText = "insert into optRate(pcode,code,ratea,disc1,disc2,sph,cyl,axis,addd,batchno,syncs) " & _
                        "values(?,?,?,?,?,?,?,?,?,?,?)"
            ' OleDb binds ? placeholders by position, not by name, so these calls must stay in the
            ' same order as the column list above.
            cmd.Parameters.AddWithValue("@pcode", myPartyCode)
            cmd.Parameters.AddWithValue("@code", myItemCode)
            cmd.Parameters.AddWithValue("@rate", dr.Item("rate"))
            cmd.Parameters.AddWithValue("@disc1", 0)
            cmd.Parameters.AddWithValue("@disc2", 0)

            cmd.Parameters.AddWithValue("@sph", dr.Item("sph"))
            cmd.Parameters.AddWithValue("@cyl", dr.Item("cyl"))
            cmd.Parameters.AddWithValue("@axis", dr.Item("axis"))
            cmd.Parameters.AddWithValue("@addd", dr.Item("addd"))
            cmd.Parameters.AddWithValue("@batchno", dr.Item("batchno"))
            cmd.Parameters.AddWithValue("@syncs", "N")

            cmd.ExecuteNonQuery()
        Next
        Finally
            cn.Close()
        End Try
    End Sub


    ''' <summary>
    ''' Writes each dtList rate into the probat column named by myItemRateName. Only rows that match
    ''' on all five lens keys and the item code change, and a grid row with no match updates
    ''' nothing. Nothing is inserted.
    ''' </summary>
    Sub Update_PriceList()

        Dim cn As OleDbConnection
        cn = New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Try

        Dim cmd As New OleDb.OleDbCommand

        Dim dr As DataRow
        For Each dr In dtList.Rows
            cmd = New OleDb.OleDbCommand
            cmd.Connection = cn

            ' The rate column's name is joined into the SQL text because a column name cannot be
            ' passed as a parameter. Only the values are bound.
            cmd.CommandText = "update probat set " & myItemRateName & "=?,syncs=? " & _
                      "where sph=? and cyl=? AND axis=? AND addd=? and batchno=? and code=? "

            ' The order here follows the placeholders: the rate and syncs values first, then the
            ' six WHERE values.
            cmd.Parameters.AddWithValue("@rate", dr.Item("rate"))
            cmd.Parameters.AddWithValue("@syncs", "N")
            cmd.Parameters.AddWithValue("@sph", dr.Item("sph"))
            cmd.Parameters.AddWithValue("@cyl", dr.Item("cyl"))
            cmd.Parameters.AddWithValue("@axis", dr.Item("axis"))
            cmd.Parameters.AddWithValue("@addd", dr.Item("addd"))
            cmd.Parameters.AddWithValue("@batchno", dr.Item("batchno"))
            cmd.Parameters.AddWithValue("@code", myItemCode)
            cmd.ExecuteNonQuery()
        Next

        Finally
            cn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Strips L and R markers, then adds the parts around a plus sign. "R1.5+0.75" becomes
    ''' "1.5+0.75", which gives 2.25. Text without a plus goes through Val, so "L2" gives 2. Only
    ''' the first two parts are added, so "1+2+3" gives 3. Any conversion failure is swallowed and
    ''' the result stays 0.
    ''' </summary>
    Private Function sumString(ByVal st As String) As Double
        sumString = 0

        st = Replace(Replace(st, "L", ""), "R", "")

        Try
            If InStr(st, "+") > 0 Then
                Dim st1, st2 As Double
                st1 = Split(st, "+")(0)
                st2 = Split(st, "+")(1)

                sumString = st1 + st2
            Else
                sumString = Val(st)
            End If
        Catch ex As Exception
        End Try
    End Function


    ''' <summary>
    ''' Re-enables and focuses the form that opened this one, chosen by meLoadFrom's name and
    ''' sometimes by meLoadAs, then closes this form. The caller is re-enabled before Close so focus
    ''' has somewhere to go. If no branch matches, the form stays open.
    ''' </summary>
    Private Sub btnOrderQuit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOrderQuit.Click
        If meLoadFrom.Name = "BarcodePrintForm" Then
            BarcodePrintForm.Enabled = True
            BarcodePrintForm.DGV.Enabled = True
            BarcodePrintForm.DGV.Focus()
            Me.Close()
            Exit Sub
        ElseIf meLoadFrom.Name = ItemOpeningBalanceForm.Name Then
            ItemOpeningBalanceForm.Enabled = True
            ItemOpeningBalanceForm.DGV.Enabled = True
            ItemOpeningBalanceForm.DGV.Focus()
            Me.Close()
            Exit Sub
        ElseIf meLoadFrom.Name = transactionform.Name And meLoadAs = "purOrder" Then
            newTranForm(TFindex).Enabled = True

            newTranForm(TFindex).But_Quit.Focus()
            Me.Close()
            Exit Sub
        ElseIf meLoadFrom.Name = transactionform.Name AndAlso meLoadAs = Nothing Then
            newTranForm(TFindex).Enabled = True

            newTranForm(TFindex).DGV.Focus()
            Me.Close()
            Exit Sub
        ElseIf meLoadFrom.Name = StockStatusForm.Name Then
            StockStatusForm.Enabled = True
            StockStatusForm.DGV.Enabled = True
            StockStatusForm.DGV.Focus()
            Me.Close()
            Exit Sub
        ElseIf meLoadFrom.Name = itemform.Name Then
            newItemListForm(ifIndex).Enabled = True
            newItemListForm(ifIndex).DGV.Enabled = True

            newItemListForm(ifIndex).DGV.Focus()
            Me.Close()
            Exit Sub
        ElseIf meLoadFrom.Name = itemeditform.Name Then
            ' A "direct" load from the item edit form resumes its save by calling
            ' btnPowerSave_RestProcess. The other listed modes only restore focus.
            If meLoadAs = "direct" Then
                itemeditform.Enabled = True
                itemeditform.btnPowerSave_RestProcess()
            ElseIf meLoadAs = "rateChange" Or meLoadAs = "minimum" Or meLoadAs = "maximum" Then
                itemeditform.Enabled = True
                itemeditform.Focus()
            End If
            Me.Close()
            Exit Sub
        ElseIf meLoadFrom.Name = partyPriceListForm.Name Then
            If meLoadAs = "rateChangePartyWise" Then
                partyPriceListForm.Enabled = True
                partyPriceListForm.Focus()
            End If
            Me.Close()
            Exit Sub
        ElseIf meLoadFrom.Name = RateListform.Name Then
            RateListform.Enabled = True
            RateListform.Focus()
            Me.Close()
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Builds the report file with ReportExport_SingleVision("no"), where the Excel button passes
    ''' "yes". It then opens the mailer, pre-filled with the ledger e-mail, a subject and a message,
    ''' and attaches ExcelFilename.
    ''' </summary>
    Private Sub btnEmail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEmail.Click
        Me.Focus()

        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Creating " & myReportStyle
        pleasewaitform.lblMsg2.Text = "File"
        pleasewaitform.Refresh()
        WaitShadow.Refresh()

        ReportExport_SingleVision("no")

        pleasewaitform.lblMsg1.Text = "Sending E-mail"
        pleasewaitform.lblMsg2.Text = "to " & single_ledgerEmail
        pleasewaitform.Refresh()
        pleasewaitform.Close()
        WaitShadow.Close()

        Dim Subject As String
        Subject = "Order " & myReportStyle & " of " & myItemName

        Me.Enabled = False
        ShadowForm2.Close()
        ShadowForm2.Show()

        ' These tell the mailer which form and grid to return to when it finishes.
        WavesMailerForm.meLoadFrom = Me.Name
        WavesMailerForm.meFocusTo = DGV


        WavesMailerForm.txtTo.Text = single_ledgerEmail
        WavesMailerForm.txtSubject.Text = Subject
        WavesMailerForm.txtMessage.Text = "Dear Sir," & vbCrLf & "Please find herewith our order for " & myItemName & vbCrLf & "Thanks"

        ' The file name is written to row 0, so it lands in the row just added only when the
        ' mailer grid starts empty.
        WavesMailerForm.DGV.Rows.Add()
        WavesMailerForm.DGV.Rows(0).Cells("note").Value = ExcelFilename

        ShadowForm2.ShadoAlign(WavesMailerForm)

        WavesMailerForm.txtTo.Focus()
        WavesMailerForm.Get_email_id()

    End Sub

    ''' <summary>
    ''' Keeps this form disabled while the export runs, then re-enables it.
    ''' </summary>
    Private Sub btnOrderExcel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOrderExcel.Click
        Me.Focus()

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


    ''' <summary>
    ''' Runs Report in "view" mode behind the wait overlay.
    ''' </summary>
    Private Sub btnOrderView_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOrderView.Click

        Me.Focus()
        Me.Enabled = False
        WaitShadow.Close()
        WaitShadow.Show()

        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Creating " & myReportStyle
        pleasewaitform.lblMsg2.Text = "Preview"
        pleasewaitform.Refresh()
        WaitShadow.Refresh()

        Report("view")

        pleasewaitform.Close()
        WaitShadow.Close()
        Me.Enabled = True
    End Sub
    ''' <summary>
    ''' Runs Report in "print" mode behind the wait overlay.
    ''' </summary>
    Private Sub btnOrderPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOrderPrint.Click

        Me.Focus()
        Me.Enabled = False
        WaitShadow.Close()
        WaitShadow.Show()

        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Creating " & myReportStyle
        pleasewaitform.lblMsg2.Text = "and Printing"
        pleasewaitform.Refresh()

        WaitShadow.Refresh()

        Report("print")

        pleasewaitform.Close()
        WaitShadow.Close()
        Me.Enabled = True

    End Sub

    ''' <summary>
    ''' Sets the shared paging state and either shows a preview or prints. Only "view" and "print"
    ''' do anything. An empty grid gives a message box instead.
    ''' </summary>
    Sub Report(ByVal pp As String)
        Dim PD As New Printing.PrintDocument

        ' defCol is the column offset taken off the selected start column: 2 for the two
        ' single-vision styles and 3 otherwise. Print_SingleVision is attached only for the listed
        ' styles.
        defCol = 3
        If myReportStyle = "SINGLE VISION" Or myReportStyle = "SINGLE VISION GLASS" Then
            AddHandler PD.PrintPage, AddressOf Print_SingleVision
            defCol = 2
        ElseIf myReportStyle = "BI-FOCAL" Or myReportStyle = "PROGRESSIVE" Or myReportStyle = "CONTACT LENSE" _
        Or myReportStyle = "BLANK" Then
            AddHandler PD.PrintPage, AddressOf Print_SingleVision
        End If

        rowPerPage = 37
        colPerPage = 17
        curPage = 1
        curHoriPage = 1
        curVertPage = 1
        curRow = 0
        curCol = 0
        cl = 0

        totalRow = DGV.Rows.Count
        totalCol = DGV.Columns.Count

        ' With more than one cell selected, the last selected-cell entry gives the starting row
        ' and column, and the first entry gives the end bounds.
        If DGV.SelectedCells.Count > 1 Then
            curRow = DGV.SelectedCells(DGV.SelectedCells.Count - 1).RowIndex - 1
            curCol = DGV.SelectedCells(DGV.SelectedCells.Count - 1).ColumnIndex - defCol
            totalRow = DGV.SelectedCells.Item(0).RowIndex + 1
            totalCol = DGV.SelectedCells.Item(0).ColumnIndex + 1
        End If

        ' The quotient lands in a whole number, so the checks below correct it. 50 rows gives
        ' 1.35, stored as 1, and 50 > 37 lifts it to 2. 60 rows gives 1.62, rounded to 2, and 60 ≤
        ' 74 leaves 2.
        vertPage = totalRow / rowPerPage 'Rounded number like 5.3 will give 5
        horPage = totalCol / colPerPage

        If totalRow > vertPage * rowPerPage Then vertPage += 1
        ' The column test subtracts one. 18 columns stay at 1 page because 17 > 17 is false, while
        ' 19 columns give 18 > 17 and 2 pages.
        If totalCol - 1 > horPage * colPerPage Then horPage += 1

        totalPage = vertPage * horPage

        If totalRow > 0 Then
            If pp = "view" Then
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV
                ' The preview form is shown and given its source form and grid before the document
                ' is assigned.
                PrintPriviewForm.PrintPreviewControl1.Document = PD
            ElseIf pp = "print" Then
                PD.Print()
            End If

        Else
            MsgBox("No record found")
        End If



    End Sub

End Class
