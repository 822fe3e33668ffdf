' Loads the metre readings between modDateFrom and modDateTo into the DGV grid and restores the
' previously selected row. It sizes the grid to a whole number of 28-pixel rows between
' panelHeader and panelSearch, runs a grouped query over REDPETROL joined to ITEMS, adds one grid
' column per result column, then copies the rows across. Consecutive rows with the same entry
' number show its number and date only once. Any exception is caught and shown in a message box.
Partial Public Class MetreReadingModifyForm
    Inherits System.Windows.Forms.Form


    Sub load_transactionList()

        Try


            Dim txtSQL As String
            Dim vRows As Integer

            ' Replaces Nothing with empty strings so later string use of these fields cannot hit a
            ' null.
            If filtNoFromTo = Nothing Then filtNoFromTo = ""
            If myPartyCodeList = Nothing Then myPartyCodeList = ""
            If myCityCodeList = Nothing Then myCityCodeList = ""
            If myAreaCodeList = Nothing Then myAreaCodeList = ""
            If myRoutCodeList = Nothing Then myRoutCodeList = ""
            If myMrCodeList = Nothing Then myMrCodeList = ""
            lblSearch.Text = ""

            ' Fits whole 28-pixel rows into the gap, e.g. a 300-pixel gap gives Int(300/28)=10
            ' rows, so 280 pixels.
            vRows = Int((panelSearch.Top - (panelHeader.Top + panelHeader.Height)) / 28)
            vRows = vRows * 28
            With DGV
                .Left = 5
                ' Centres the grid in the leftover space: with the 300/280 example the grid starts
                ' 10 pixels below the header.
                .Top = panelHeader.Top + panelHeader.Height + ((panelSearch.Top - (panelHeader.Top + panelHeader.Height) - vRows) / 2)
                .Height = vRows
                .RowTemplate.Height = 28
                .Columns.Clear()
            End With

            SharedFunctions.FormatDataGridView(DGV, SharedFunctions.StyleGrid.Regular, colorMybaseBack, "Verdana", colorMybaseTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 2)
            ' Alternating rows use the base back colour with each channel reduced by 10.
            DGV.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))

            Me.Refresh()

            ' OleDb binds the ? placeholders by position, so the two parameters below must stay in
            ' from-then-to order. Rows are ordered by ENO, which the blanking loop below depends
            ' on.
            txtSQL = "SELECT I.BILLNAME,A.EDT,A.ENO,A.ITEMCODE,SUM(A.SAL) AS SAL,SUM(A.TEST) AS TEST,SUM(A.DEF)AS DEF,A.RATE,sum(a.def*a.rate)as amount " _
                   & "FROM REDPETROL AS A LEFT JOIN ITEMS AS I ON I.CODE=A.ITEMCODE WHERE A.EDT>=? AND A.EDT<=? GROUP BY " _
                   & "I.BILLNAME,A.EDT, A.ENO,A.ITEMCODE,A.RATE ORDER BY A.ENO,I.BILLNAME"


            Dim CustomersConnection As New OleDb.OleDbConnection
            CustomersConnection.ConnectionString = CompanyModule.connectionString

            Dim CustomersCommand As New OleDb.OleDbCommand
            CustomersCommand.Connection = CustomersConnection
            CustomersCommand.CommandText = txtSQL

            CustomersCommand.Parameters.AddWithValue("@dfrom", modDateFrom)
            CustomersCommand.Parameters.AddWithValue("@dto", modDateTo)

            Dim addapter As New OleDb.OleDbDataAdapter(CustomersCommand)
            myDt = New DataTable
            ' The Finally closes the connection even if Fill throws; the exception then reaches
            ' the outer Catch.
            Try
                CustomersConnection.Open()
                addapter.Fill(myDt)
            Finally
                CustomersConnection.Close()
                CustomersConnection.Dispose()
            End Try

            lblHeading.Text = "METRE READING" & " (" & Format(modDateFrom, "dd-MMM-yy") & " to " & Format(modDateTo, "dd-MMM-yy") & ")"
            lblSearch.Text = ""

            For Each column As DataColumn In myDt.Columns
                ' Grid columns take the query's field names, so the Cells("eno") and similar
                ' lookups below resolve.
                DGV.Columns.Add(column.ColumnName, column.ColumnName)
            Next

            Create_DGV_Columns()
            Align_DGV_column()

            Dim VCount As Double
            VCount = 0

            For Each dtRow As DataRow In myDt.Rows
                DGV.Rows.Add()
                With DGV.Rows(DGV.Rows.Count - 1)
                    ' VCount holds the previous row's entry number, starting at 0. For entry
                    ' numbers 5, 5, 6 the grid shows 5, blank, 6.
                    If VCount <> dtRow("eno") Then
                        .Cells("eno").Value = dtRow("eno")
                        .Cells("edt").Value = dtRow("edt")
                    Else
                        .Cells("eno").Value = ""
                        .Cells("edt").Value = ""
                    End If

                    .Cells("billname").Value = dtRow("billname")
                    .Cells("sal").Value = dtRow("sal")
                    .Cells("test").Value = dtRow("test")

                    .Cells("def").Value = dtRow("def")
                    .Cells("rate").Value = dtRow("rate")
                    .Cells("amount").Value = dtRow("amount")

                End With

                VCount = dtRow("eno")

            Next

            Label4.Text = "] " & DGV.Rows.Count

            If myDt.Rows.Count > 0 Then

                ' A saved index from 1 to the last row is restored. An index of 0 or out of range
                ' selects the last row instead.
                If modDgvIndex > 0 And modDgvIndex <= myDt.Rows.Count - 1 Then
                    DGV.Rows(modDgvIndex).Selected = True
                    DGV.CurrentCell = DGV.Rows(modDgvIndex).Cells("billname")
                    ' Keeps four rows above the selection in view, e.g. index 10 scrolls so row 6
                    ' is on top.
                    DGV.FirstDisplayedScrollingRowIndex = IIf(modDgvIndex > 4, modDgvIndex - 4, 0)
                Else
                    DGV.Rows(myDt.Rows.Count - 1).Selected = True
                    DGV.CurrentCell = DGV.Rows(myDt.Rows.Count - 1).Cells("billname")
                End If

                DGV.Focus()
                DGV.Refresh()

            End If
            ' Closes the wait form only on success; on an exception the message box is shown
            ' instead.
            pleasewaitform.Close()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

End Class
