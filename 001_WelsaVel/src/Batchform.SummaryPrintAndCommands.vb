' Prints the batch grid as a paginated summary report, and handles the command labels and the
' last-purchase lookup for Batchform. report_SummaryPrint is a PrintPage handler that runs once
' per page. It reads and advances the shared curRow and curPage counters against totalPage and
' rowPerPage, and resets them after the last page. The supplier lookup has two steps.
' BgwSupplierDetails_DoWork takes a snapshot of the current DGV row through Invoke and loads up to
' five recent purchase rows into the shared mySuppDt field. BgwSupplierDetails_RunWorkerCompleted
' then copies that table into DGV_LASTPURCH on the UI thread. The command labels and the grid
' double-click turn mouse clicks into keystrokes.
Imports MaterialSkin
Imports System.Data.OleDb
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports CaldaTro.BusinessModels
Imports CaldaTro.Models

Partial Friend Class Batchform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws one page. The printable band runs from x=50 to x=800, so 50 + (750 - width) / 2
    ''' centres text and 50 + 750 - width makes it end at 800. The vertical position is carried in
    ''' border as each block is drawn. Rows start at the 1-based curRow. The method stops after
    ''' rowPerPage rows and leaves curRow on the first row of the next page.
    ''' </summary>
    Sub report_SummaryPrint(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        Dim border As Double
        Dim xPos As Double = 0
        Dim pen As Pen
        Dim myBrush As SolidBrush
        Dim myPoint As Point, myPoint1 As Point

        Dim myFont As Font
        Dim size As SizeF
        Dim prnstring As String = String.Empty

        ''''Produce Page Number
        If (totalPage > 1) Then
            ' The page number appears only for multi-page reports, right-aligned so that its text
            ' ends at x=800.
            prnstring = ("Page : " & curPage & " of " & totalPage)
            myFont = New Font("Courier New", 10, FontStyle.Regular)
            size = e.Graphics.MeasureString(prnstring, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point((50 + (750 - size.Width)), 10)
            e.Graphics.DrawString(prnstring, myFont, myBrush, myPoint)
            myFont.Dispose()
            myBrush.Dispose()
        End If

        border = 30
        'Produce Title #1
        myFont = New Font("Times New Roman", 24, FontStyle.Bold)
        size = e.Graphics.MeasureString(compname, myFont)
        myBrush = New SolidBrush(Color.Blue)
        ' Centring example: a title 300 wide starts at 50 + (750 - 300) / 2 = 275.
        myPoint = New Point(50 + (750 - size.Width) / 2, border)
        e.Graphics.DrawString(compname, myFont, myBrush, myPoint)
        myFont.Dispose()
        myBrush.Dispose()

        'Produce company address
        myFont = New Font("Arial", 10, FontStyle.Regular)
        border = border + 40
        size = e.Graphics.MeasureString(companyadd, myFont)
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(50 + (750 - size.Width) / 2, border)
        e.Graphics.DrawString(companyadd, myFont, myBrush, myPoint)
        myBrush.Dispose()
        ''''''''''''''''''''''''''''''''''''''''''''''
        border = border + 20
        size = e.Graphics.MeasureString(companyAdd1, myFont)
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(50 + (750 - size.Width) / 2, border)
        e.Graphics.DrawString(companyAdd1, myFont, myBrush, myPoint)
        myBrush.Dispose()
        ''''''''''''''''''''''''''''''''''''''''''''''''''
        border = border + 20
        size = e.Graphics.MeasureString(compphon, myFont)
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(50 + (750 - size.Width) / 2, border)
        e.Graphics.DrawString(compphon, myFont, myBrush, myPoint)
        myFont.Dispose()
        myBrush.Dispose()
        'Produce Report Title
        border = border + 30
        prnstring = CStr(lblTitle.Text)
        myFont = New Font("Courier New", 14, FontStyle.Bold)
        size = e.Graphics.MeasureString(prnstring, myFont)
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(50 + (750 - size.Width) / 2, border)
        e.Graphics.DrawString(prnstring, myFont, myBrush, myPoint)
        myFont.Dispose()
        myBrush.Dispose()

        'Draw Horizontal Line
        pen = New Pen(Color.Black, 1)
        border = border + 20
        myPoint = New Point(50, border)
        myPoint1 = New Point(800, border)
        e.Graphics.DrawLine(pen, myPoint, myPoint1)

        'Produce Header Column
        border = border + 5
        myFont = New Font("Courier New", 12, FontStyle.Bold)
        prnstring = "S.NO."
        size = e.Graphics.MeasureString(prnstring, myFont)
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(50, border)
        e.Graphics.DrawString(prnstring, myFont, myBrush, myPoint)
        myBrush.Dispose()
        ' Header labels and grid columns are both scaled to 70% of their on-screen size. hpos is
        ' an Integer, so each computed Double position is rounded when assigned.
        Dim hpos As Integer = 0
        xPos = 120.0
        Dim printWidth As Double = 70.0

        ''''produce call from header

        For Each lbl As Label In panelHeader.Controls
            If lbl.Visible Then
                prnstring = lbl.Text
                size = e.Graphics.MeasureString(prnstring, myFont)
                myBrush = New SolidBrush(Color.Black)
                ' Example for a label at Left 200, Width 100 and text 40 wide. Right-aligned text
                ' lands at 120 + (70 - 40) + 140 = 290, so it ends flush with the scaled right
                ' edge. Left-aligned text lands at 120 + 140 = 260.
                If InStr(lbl.TextAlign.ToString, "Right") > 0 Then
                    hpos = xPos + ((lbl.Width * printWidth / 100) - size.Width) + lbl.Left * printWidth / 100
                Else
                    hpos = xPos + lbl.Left * printWidth / 100
                End If
                myPoint = New Point(hpos, border)
                e.Graphics.DrawString(prnstring, myFont, myBrush, myPoint)
                myBrush.Dispose()
            End If
        Next

        ''''BORDER LINE
        border = border + 20
        myPoint = New Point(50, border)
        myPoint1 = New Point(800, border)
        e.Graphics.DrawLine(pen, myPoint, myPoint1)
        ' Moves back up so that the first row's +18 step places it 8 units below the header line.
        border = border - 10
        myFont.Dispose()
        myFont = New Font("Verdana", 10, FontStyle.Regular)

        Dim count As Integer = 0
        ' i is 1-based and runs from curRow to the last row. That is why the row is read at i - 1.
        For i As Integer = curRow To DGV.Rows.Count
            xPos = 125.0
            border = border + 18
            ' curRow does not change inside the loop, so curRow + count equals i and the serial
            ' number is the row's 1-based position in the grid.
            prnstring = CStr(curRow + count)
            size = e.Graphics.MeasureString(prnstring, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(50, border)
            e.Graphics.DrawString(prnstring, myFont, myBrush, myPoint)
            myBrush.Dispose()
            count += 1

            Dim row As DataGridViewRow = DGV.Rows(i - 1)
            ' Visible columns are printed in DisplayIndex order from 0 to 15. Each column advances
            ' xPos by 70% of its grid width, so columns sit side by side starting at 125. A
            ' visible column with DisplayIndex above 15 is not printed.
            For ij As Integer = 0 To 15
                For Each lbl As DataGridViewColumn In DGV.Columns
                    If lbl.DisplayIndex = ij AndAlso lbl.Visible Then
                        ' Concatenating with an empty string turns a Nothing cell value into an
                        ' empty string before it is measured and drawn.
                        prnstring = row.Cells(lbl.Name).Value & String.Empty
                        size = e.Graphics.MeasureString(prnstring, myFont)
                        myBrush = New SolidBrush(Color.Black)
                        ' Right-aligned cells end at the column's scaled right edge. Other cells
                        ' start at its left edge. Either way, xPos moves by the same column width.
                        If InStr(lbl.DefaultCellStyle.Alignment.ToString, "Right") > 0 Then
                            hpos = xPos + ((lbl.Width * printWidth / 100) - size.Width)
                            xPos += (lbl.Width * printWidth / 100)
                        Else
                            hpos = xPos
                            xPos += (lbl.Width * printWidth / 100)
                        End If
                        myPoint = New Point(hpos, border)
                        e.Graphics.DrawString(prnstring, myFont, myBrush, myPoint)
                        myBrush.Dispose()
                    End If
                Next
            Next

            ' Example with rowPerPage 30 and curRow 1: at i = 30 count reaches 30, so curRow
            ' becomes 31 and the next page starts there.
            If count >= rowPerPage Then curRow = i + 1 : Exit For
        Next
        border = border + 25
        myPoint = New Point(50, border)
        myPoint1 = New Point(800, border)
        e.Graphics.DrawLine(pen, myPoint, myPoint1)

        ' Whether another page follows depends only on curPage against totalPage, not on the rows
        ' left. totalPage therefore has to agree with the row count and rowPerPage.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            ''''Print to Next Line
            border = border + 10
            ''''Produce Message
            myFont.Dispose()
            myFont = New Font("Arial", 10, FontStyle.Regular)
            prnstring = "Continue on Page " & curPage
            size = e.Graphics.MeasureString(prnstring, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point((50 + (750 - size.Width)), border)
            e.Graphics.DrawString(prnstring, myFont, myBrush, myPoint)
            myBrush.Dispose()
            myFont.Dispose()
        Else
            ''''Produce Bottom Total Summary
            border = border + 10
            ''''Produce Total Record Count
            myFont.Dispose()
            myFont = New Font("Arial", 10, FontStyle.Bold)
            prnstring = "Total Record = " & DGV.Rows.Count
            size = e.Graphics.MeasureString(prnstring, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(50, border)
            e.Graphics.DrawString(prnstring, myFont, myBrush, myPoint)
            myBrush.Dispose()
            ' totCash and totCr are set to zero on the final page, both here and again with the
            ' page counters below.
            totCash = 0
            totCr = 0
            border = border + 19
            myPoint = New Point(50, border)
            myPoint1 = New Point(800, border)
            e.Graphics.DrawLine(pen, myPoint, myPoint1)
            border = border + 1
            myFont.Dispose()
            myFont = New Font("Arial", 7, FontStyle.Regular)
            prnstring = "**** End of document ****"
            size = e.Graphics.MeasureString(prnstring, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point((50 + (750 - size.Width)), border)
            e.Graphics.DrawString(prnstring, myFont, myBrush, myPoint)
            myBrush.Dispose()
            ' Setting.PrintReportDateTime "N" skips this line, "D" prints the date only and "T"
            ' prints the date and time. The text shares a line with the end marker but is drawn at
            ' the left margin.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    prnstring = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    prnstring = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If

                size = e.Graphics.MeasureString(prnstring, myFont)
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(50, border)
                e.Graphics.DrawString(prnstring, myFont, myBrush, myPoint)
                myBrush.Dispose()
            End If
            myFont.Dispose()
            totCash = 0
            totCr = 0
            ' The counters are reset so that the next print run starts again from row 1 and page
            ' 1.
            curRow = 1
            curPage = 1
            e.HasMorePages = False
        End If
        pen.Dispose()
    End Sub


    Private Sub LblNewCmd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LblNewCmd.Click
        ' SendKeys queues F2 to the active window, so a click on the label takes the same path as
        ' pressing the key. The other command labels do the same with F3 to F6 and F10.
        SendKeys.Send("{F2}")
    End Sub

    Private Sub LblModifyCmd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LblModifyCmd.Click
        SendKeys.Send("{F3}")
    End Sub

    Private Sub LblLedgerCmd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LblLedgerCmd.Click
        SendKeys.Send("{F4}")
    End Sub

    Private Sub LblRefreshCmd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LblRefreshCmd.Click
        SendKeys.Send("{F5}")
    End Sub

    Private Sub LblHsnCmd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LblHsnCmd.Click
        SendKeys.Send("{F6}")
    End Sub


    Private Sub LblBalOnlyCmd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LblBalOnlyCmd.Click
        SendKeys.Send("{F10}")
    End Sub

    Private Function CurrentRowValues() As Dictionary(Of String, Object)
        ' The keys ignore case, so column names can be looked up regardless of capitalisation. The
        ' method reads DGV.CurrentRow and must run on the UI thread. With no current row it
        ' throws, and that exception reaches the worker through Invoke.
        Dim vals As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        For Each col As DataGridViewColumn In DGV.Columns
            vals(col.Name) = DGV.CurrentRow.Cells(col.Index).Value
        Next
        Return vals
    End Function
    ''' <summary>
    ''' Runs on the background worker. It fills mySuppDt only when uset_TabItemForm is "O", and any
    ''' exception is passed on to RunWorkerCompleted through e.Error.
    ''' </summary>
    Public Sub BgwSupplierDetails_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Try
            If uset_TabItemForm = "O" Then
                Dim myConn As New OleDbConnection
                myConn.ConnectionString = connectionString
                Dim mycomm As New OleDbCommand
                Dim alreadyConsidered As Boolean = False
                ' The grid is read on the UI thread through Invoke. The background code then uses
                ' only this dictionary snapshot, never the control itself.
                Dim rowVals As Dictionary(Of String, Object) = DirectCast(DGV.Invoke(New Func(Of Dictionary(Of String, Object))(AddressOf CurrentRowValues)), Dictionary(Of String, Object))
                ' The loop runs at most twice: once against the current company's books and, if
                ' nothing is found, once against the previous company's books.
                Do
                    'the loop will run until mytable.rows.count = 0 or already run for last year
                    mycomm = New OleDbCommand()
                    mycomm.Connection = myConn
                    ' Fetches the five latest matching purchase lines for the item code, newest
                    ' first. The tax amount is the sum of the three GST columns, and the supplier
                    ' name is joined with the city.
                    mycomm.CommandText = "select top 5 d.date,d.batch,d.qty,d.free,d.mrp,d.rate,d.rate_qty_dis,d.pack,d.tax,d.igstt+d.sgstt+d.cgstt as taxamo,l.lname+' '+l.city as lname" _
                    & " from dis as d left join ledgername as l on l.id=d.codep where d.code=? AND flg='P' and flag='5' "
                    ' OleDb fills ? placeholders by position and ignores the parameter names. Each
                    ' AddWithValue call must therefore follow the order of the ? marks in the text
                    ' built up around it.
                    mycomm.Parameters.AddWithValue("@code", rowVals("code"))
                    'FOR OPTICALS POWER AND BATCH CHECK
                    If InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" Then
                        mycomm.CommandText &= " AND d.sph=? and d.cyl=? and d.axis=? and d.addd=? "
                        mycomm.Parameters.AddWithValue("@sph", rowVals("sph") & "")
                        mycomm.Parameters.AddWithValue("@cyl", rowVals("cyl") & "")
                        mycomm.Parameters.AddWithValue("@axis", rowVals("axis") & "")
                        mycomm.Parameters.AddWithValue("@addd", rowVals("addd") & "")
                        If Setting.OpticalPowerMatrix = "Y" Then
                            mycomm.CommandText &= " and d.batch=? "
                            mycomm.Parameters.AddWithValue("@batch", rowVals("batchno"))
                        End If
                        'IF TIMBER MERCHANT
                    ElseIf comptype = "TIMBER MERCHANT" Then
                        mycomm.CommandText &= "and  d.wtQty=? and d.htQty=? "
                        mycomm.Parameters.AddWithValue("@wtQty", rowVals("wtQty"))
                        mycomm.Parameters.AddWithValue("@htQty", rowVals("htQty"))
                    Else
                        mycomm.CommandText &= "and d.batch=? "
                        mycomm.Parameters.AddWithValue("@batch", rowVals("batchno"))
                    End If
                    mycomm.CommandText &= " order by D.date desc"
                    Dim mycomm2 As New OleDbDataAdapter(mycomm)
                    ' A new table is created on each pass, so a failed or empty second pass leaves
                    ' mySuppDt empty rather than holding stale rows. The table is read later by
                    ' RunWorkerCompleted.
                    mySuppDt = New DataTable
                    Try
                        ' Only second-pass errors are absorbed. An error on the first pass is
                        ' rethrown and reaches RunWorkerCompleted as e.Error. The connection is
                        ' closed whether or not Fill succeeds.
                        myConn.Open()
                        mycomm2.Fill(mySuppDt)
                    Catch When alreadyConsidered
                        ' The previous year's books may not exist: no rows, as before.
                    Finally
                        myConn.Close()
                    End Try
                    ' A second try happens only when the first pass returns no rows. After the
                    ' second pass, alreadyConsidered is True, so the Else branch always ends the
                    ' loop.
                    If mySuppDt.Rows.Count = 0 And alreadyConsidered = False Then
                        'STORE LAST YEAR COMPANY ID IN PREVDB VARIABLE
                        Dim PrevDB As String = Get_PreviousAlfaNumericValue(compid)
                        'WHEN LAST YEAR IS LESS THAN 2000 THEN DON'T GO TO OLD RECORD
                        If Mid(PrevDB, 3, 1) = "0" Then
                            Exit Do
                            'WHEN CONNECT TO SERVER
                        ElseIf DataFrom = "server" Then
                            ' The previous year's books are reached by swapping the company id
                            ' inside the connection string. Server connections use an "_" prefix
                            ' before the id and local connections use "-".
                            myConn.ConnectionString = Replace(connectionString, "_" & compid, "_" & PrevDB)
                            'WHEN CONNECT TO LOCAL
                        Else
                            myConn.ConnectionString = Replace(connectionString, "-" & compid, "-" & PrevDB)
                        End If
                        alreadyConsidered = True
                    Else
                        'when record found
                        Exit Do
                    End If
                Loop

            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Sub BgwSupplierDetails_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        ' On error the message is shown and DGV_LASTPURCH is left unchanged.
        If e.Error IsNot Nothing Then
            MsgBox(e.Error.Message, MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Try
            ' Each fetched purchase becomes one new row in DGV_LASTPURCH. Rows are appended, and
            ' the grid is not cleared here.
            For Each rowSD As DataRow In mySuppDt.Rows
                DGV_LASTPURCH.Rows.Add()
                Dim row As DataGridViewRow = DGV_LASTPURCH.Rows(DGV_LASTPURCH.Rows.Count - 1)
                row.Cells("SuppName").Value = rowSD.Item("Lname")
                row.Cells("SuppDate").Value = Format(rowSD.Item("date"), "dd-MMM")
                ' Free quantity is shown only when positive. For example, qty 10 with free 2 shows
                ' "10+2", and qty 10 with free 0 shows "10".
                row.Cells("SuppQty").Value = rowSD.Item("qty") & IIf(rowSD.Item("free") > 0, "+" & rowSD.Item("free"), "")
                ' Setting.Deci sets the number of decimals. For example, Deci 2 gives the format
                ' "0.00".
                row.Cells("SuppRate").Value = Format(rowSD.Item("rate"), "0." & New String("0", Setting.Deci))
                'IF ITC THEN TAX NOT RECOVERABL  
                If Mid(rowSD.Item("tax"), 2, 2) = "ES" Then
                    rowSD.Item("rate_qty_dis") += rowSD.Item("taxamo")
                End If
                If Setting.RateOnUnit = "2" Then
                    ' With RateOnUnit "2", cost is per pack. For example, rate_qty_dis 500, qty
                    ' 10, free 2 and pack 6 give 500 / (12 / 6) = 250.00.
                    row.Cells("SuppCost").Value = Format(Math.Round(((rowSD.Item("rate_qty_dis")) / ((rowSD.Item("qty") + rowSD.Item("free")) / rowSD.Item("pack"))), Setting.Deci), "0." & New String("0", Setting.Deci))
                Else
                    ' Otherwise cost is per unit, counting free goods. The same figures give 500 /
                    ' 12, shown as 41.67.
                    row.Cells("SuppCost").Value = Format(Math.Round(((rowSD.Item("rate_qty_dis")) / (rowSD.Item("qty") + rowSD.Item("free"))), Setting.Deci), "0." & New String("0", Setting.Deci))
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DGV_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles DGV.DoubleClick
        If DGV.Enabled Then
            ' A double-click on an enabled grid behaves like pressing Enter.
            SendKeys.Send("{Enter}")
        End If
    End Sub

End Class
