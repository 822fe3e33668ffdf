' Shows a dashboard grid of daily counts for the most recent dates in five categories: sale bills,
' purchase bills, receipts, payments and post-dated receipts. On load, a BackgroundWorker runs
' GetData_Analysis off the UI thread. That method stacks the results of five queries into the
' shared table ldt and tags each row in mytype with its category. When the worker finishes, the
' completion handler either shows the error or calls Design_Analysis, which lays out coloured
' column pairs, places an icon over each header and fills the pairs from ldt. Design_Analysis
' relies on ldt being filled first, so it is called only from the completion handler.
Imports System.Data.OleDb

Public Class NumberSummaryUserControl
    ''' <summary>
    ''' Header icons, one per category. They are children of the user control, not of the grid, so
    ''' their Left and Top are control coordinates. Design_Analysis sets these by hand so each icon
    ''' sits over the count cell of its header.
    ''' </summary>
    Dim Img1 As New PictureBox
    Dim Img2 As New PictureBox
    Dim Img3 As New PictureBox
    Dim Img4 As New PictureBox
    Dim Img5 As New PictureBox
    ''' <summary>
    ''' Holds the rows of all five queries together: cnt is the count for one date, date is the day,
    ''' and mytype is the category tag (SS, PP, RA, PA or RAPDC) that Design_Analysis filters on.
    ''' The worker thread writes it, and it is read only after the worker has completed.
    ''' </summary>
    Dim ldt As New System.Data.DataTable


    ''' <summary>
    ''' Loading starts in the background so the database queries don't block the UI. Because
    ''' RunWorkerAsync is called here on the UI thread, RunWorkerCompleted is raised back on that
    ''' thread, which lets the completion handler work with the grid.
    ''' </summary>
    Private Sub NumberSummaryUserControl_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim bgw1 As New System.ComponentModel.BackgroundWorker
        AddHandler bgw1.DoWork, AddressOf BgwDesigns_DoWork
        AddHandler bgw1.RunWorkerCompleted, AddressOf BgwDesigns_RunWorkerCompleted
        bgw1.RunWorkerAsync()
    End Sub
    ''' <summary>
    ''' Runs on the worker thread, so it must not touch any control. Each query groups rows by date
    ''' and keeps the newest dates through TOP 7 with ORDER BY date DESC. Each also adds a constant
    ''' mytype column so the five result sets can share one table. An exception still closes the
    ''' connection in Finally and then reaches the completion handler as e.Error.
    ''' </summary>
    Sub GetData_Analysis()
        Dim connection As New OleDbConnection
        connection.ConnectionString = CompanyModule.connectionString
        Dim command As New OleDbCommand
        Dim oda As OleDbDataAdapter = New OleDbDataAdapter
        command = New OleDbCommand
        command.Connection = connection
        command.CommandText = "select top 7 count(type)as cnt,date,'SS' as mytype from mdis where type='S' and account='Y' group by date order by date desc"
        command.Parameters.AddWithValue("@a", DateAdd(DateInterval.Day, -8, Today.Date))
        command.Parameters.AddWithValue("@b", DateAdd(DateInterval.Day, -8, Today.Date))
        Dim da As New OleDbDataAdapter(command)
        ' A fresh table on each call keeps a reload from mixing with earlier results; the first
        ' Fill creates the cnt, date and mytype columns.
        ldt = New DataTable
        connection.Open()
        Try
        da.Fill(ldt)

        command = New OleDbCommand
        command.Connection = connection
        command.CommandText = "select top 7 count(type)as cnt,date,'PP' as mytype from mdis where type='P' and account='Y' group by date order by date desc"
        command.Parameters.AddWithValue("@a", DateAdd(DateInterval.Day, -8, Today.Date))
        command.Parameters.AddWithValue("@b", DateAdd(DateInterval.Day, -8, Today.Date))
        Dim da1 As New OleDbDataAdapter(command)
        da1.Fill(ldt)

        command = New OleDbCommand
        command.Connection = connection
        ' The vouchers queries list mytype before the date and alias e_date as date. Fill matches
        ' result columns to the table's existing columns by name, so these rows land in the same
        ' cnt, date and mytype columns as the sale rows.
        command.CommandText = "select top 7 count(voucher)as cnt,'RA' as mytype,e_date as [date] from vouchers where [book]='R' AND eno=1 and pdc<>'Y' group by e_date,[book] order by e_date desc"
        command.Parameters.AddWithValue("@a", DateAdd(DateInterval.Day, -8, Today.Date))
        command.Parameters.AddWithValue("@b", DateAdd(DateInterval.Day, -8, Today.Date))
        Dim da2 As New OleDbDataAdapter(command)
        da2.Fill(ldt)

        command = New OleDbCommand
        command.Connection = connection
        command.CommandText = "select top 7 count(voucher)as cnt,'PA' as mytype,e_date as [date] from vouchers where [book]='P' AND eno=1 and pdc<>'Y' group by e_date,[book] order by e_date desc"
        command.Parameters.AddWithValue("@a", DateAdd(DateInterval.Day, -8, Today.Date))
        command.Parameters.AddWithValue("@b", DateAdd(DateInterval.Day, -8, Today.Date))
        Dim da3 As New OleDbDataAdapter(command)
        da3.Fill(ldt)

        command = New OleDbCommand
        command.Connection = connection
        ' Receipts with pdc='Y' are counted here as RAPDC, while the RA query excludes them with
        ' pdc<>'Y', so no voucher is counted in both. A voucher whose pdc is Null matches neither
        ' condition.
        command.CommandText = "select top 7 count(voucher)as cnt,'RAPDC' as mytype,e_date as [date] from vouchers where [book]='R' AND eno=1 and pdc='Y' group by e_date,[book] order by e_date desc"
        command.Parameters.AddWithValue("@a", DateAdd(DateInterval.Day, -8, Today.Date))
        command.Parameters.AddWithValue("@b", DateAdd(DateInterval.Day, -8, Today.Date))
        Dim da4 As New OleDbDataAdapter(command)
        da4.Fill(ldt)
        Finally
            connection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the UI thread after the data load and rebuilds the grid from scratch. Row 0 holds
    ''' every category's label and icon, row 1 is a thin white separator, and data rows start at
    ''' index 2. The sale-bills loop creates the data rows. Each later category writes into those
    ''' same rows by index and appends rows only when it has more dates than already exist. Each
    ''' category is a white spacer column followed by a date column and a count column.
    ''' </summary>
    Sub Design_Analysis()
        ' Disabled so the grid only displays figures and takes no user input.
        DGV.Enabled = False
        FormatDataGridView(DGV, StyleGrid.Bold, Color.White, "Arial", Color.White, Color.White, Color.White, 2)
        DGV.EditMode = DataGridViewEditMode.EditProgrammatically
        DGV.SelectionMode = DataGridViewSelectionMode.CellSelect
        DGV.CellBorderStyle = DataGridViewCellBorderStyle.None
        DGV.BackgroundColor = Color.White
        DGV.RowTemplate.Height = 20
        DGV.Columns.Clear()
        DGV.Rows.Clear()
        DGV.Columns.Add("f0", "")
        DGV.Columns("f0").Width = 10
        DGV.Columns("f0").DefaultCellStyle.BackColor = Color.White
        DGV.Columns.Add("1", "")
        DGV.Columns("1").Width = 145
        DGV.Columns("1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        DGV.Columns("1").DefaultCellStyle.BackColor = Color.Magenta
        DGV.Columns("1").DefaultCellStyle.ForeColor = Color.White
        DGV.Columns.Add("2", "")
        DGV.Columns("2").Width = 50
        DGV.Columns("2").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("2").DefaultCellStyle.BackColor = Color.Magenta
        DGV.Columns("2").DefaultCellStyle.ForeColor = Color.White
        DGV.Rows.Add()
        ' Header row for Sale Bills; later categories reuse this same row 0 for their own labels.
        With DGV.Rows(DGV.Rows.Count - 1)
            .Cells("1").Value = "Sale Bills"
            .Cells("1").Style.WrapMode = DataGridViewTriState.True
            .Cells("1").Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Cells("2").Value = ""
            .Height = 50
            Img1.Parent = Me
            Img1.BringToFront()
            Img1.SizeMode = PictureBoxSizeMode.Zoom
            Img1.BackColor = Color.Magenta
            Img1.Image = My.Resources.billgenerated_48px

            Img1.Width = 50
            Img1.Height = .Height
            ' Left = 10 + 145 = 155, the widths of spacer f0 and column 1. This places the icon
            ' over the count column 2 of the header, and its height follows the 50-pixel header
            ' row.
            Img1.Left = DGV.Columns("1").Width + 10
            Img1.Top = 0
        End With
        'SEPration
        DGV.Rows.Add()
        ' Separator row at index 1, which is why every category's data starts at index 2.
        With DGV.Rows(DGV.Rows.Count - 1)
            .Height = 1
            .DefaultCellStyle.BackColor = Color.White
        End With
        'Sale Bills
        For Each r As DataRow In ldt.Select("mytype='SS'", "date desc")
            DGV.Rows.Add()
            With DGV.Rows(DGV.Rows.Count - 1)
                .Cells("1").Value = Format(r("date"), "dd-MMM-yyyy")
                .Cells("2").Value = r("cnt")
            End With
        Next

        ' Receipts pair; the white spacer column separates it from the sale-bills pair.
        DGV.Columns.Add("f1", "")
        DGV.Columns("f1").Width = 0
        DGV.Columns("f1").DefaultCellStyle.BackColor = Color.White
        DGV.Columns.Add("3", "")
        DGV.Columns("3").Width = 145
        DGV.Columns("3").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        DGV.Columns("3").DefaultCellStyle.BackColor = Color.Red
        DGV.Columns("3").DefaultCellStyle.ForeColor = Color.White
        DGV.Columns.Add("4", "")
        DGV.Columns("4").Width = 50
        DGV.Columns("4").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("4").DefaultCellStyle.BackColor = Color.Red
        DGV.Columns("4").DefaultCellStyle.ForeColor = Color.White

        ' Row 0 is reused as the header for every category, and its height is set again to the
        ' same 50.
        With DGV.Rows(0)
            .Cells("3").Value = "Receipts"
            .Cells("3").Style.WrapMode = DataGridViewTriState.True
            .Cells("3").Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Cells("4").Value = ""
            .Height = 50
            Img2.Parent = Me
            Img2.BringToFront()
            Img2.SizeMode = PictureBoxSizeMode.StretchImage
            Img2.BackColor = Color.Red
            Img2.Image = My.Resources.receipt_50px

            Img2.Width = 50
            Img2.Height = .Height
            ' 350 = 10 + 145 + 50 + 145, the widths of f0, 1, 2 and 3, so the icon starts at the
            ' receipts count column. This and the later fixed Left values must be changed along
            ' with any column width.
            Img2.Left = 350
            Img2.Top = 0
        End With
        ' v is the grid row for the current receipt date, starting below the header and separator
        ' rows.
        Dim v As Integer = 2
        For Each r As DataRow In ldt.Select("mytype='RA'", "date desc")
            Try
                ' If row v doesn't exist yet because receipts have more dates than sale bills, the
                ' indexer throws. The Catch branch then appends a row instead, and rows appended
                ' there keep the column's default colour.
                With DGV.Rows(v)
                    .Cells("3").Value = Format(r("date"), "dd-MMM-yyyy")
                    .Cells("4").Value = r("cnt")
                    If v Mod 2 <> 0 Then
                        ' Odd rows get a shaded variant to give stripes; for Red (255,0,0) the
                        ' result is RGB(235,10,10). RGB packs the values in OLE colour order, and
                        ' FromOle turns that back into a Color.
                        .Cells("3").Style.BackColor = ColorTranslator.FromOle(RGB(CInt(System.Drawing.Color.Red.R) - 20,
                                                                        CInt(System.Drawing.Color.Red.G) + 10,
                                                                        CInt(System.Drawing.Color.Red.B) + 10))
                        .Cells("4").Style.BackColor = ColorTranslator.FromOle(RGB(CInt(System.Drawing.Color.Red.R) - 20,
                                                                        CInt(System.Drawing.Color.Red.G) + 10,
                                                                        CInt(System.Drawing.Color.Red.B) + 10))
                    End If
                End With
            Catch ex As Exception
                DGV.Rows.Add()
                With DGV.Rows(DGV.Rows.Count - 1)
                    .Cells("3").Value = Format(r("date"), "dd-MMM-yyyy")
                    .Cells("4").Value = r("cnt")
                End With
            End Try
            v += 1
        Next
        'purchase bills
        DGV.Columns.Add("f2", "")
        DGV.Columns("f2").Width = 0
        DGV.Columns("f2").DefaultCellStyle.BackColor = Color.White
        DGV.Columns.Add("5", "")
        DGV.Columns("5").Width = 150
        DGV.Columns("5").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        DGV.Columns("5").DefaultCellStyle.BackColor = Color.DarkOrange
        DGV.Columns("5").DefaultCellStyle.ForeColor = Color.White
        DGV.Columns.Add("6", "")
        DGV.Columns("6").Width = 50
        DGV.Columns("6").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("6").DefaultCellStyle.BackColor = Color.DarkOrange
        DGV.Columns("6").DefaultCellStyle.ForeColor = Color.White
        With DGV.Rows(0)
            .Cells("5").Value = "Purchase Bills"
            .Cells("5").Style.WrapMode = DataGridViewTriState.True
            .Cells("5").Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Cells("6").Value = ""
            .Height = 50
            Img3.Parent = Me
            Img3.BringToFront()
            Img3.SizeMode = PictureBoxSizeMode.StretchImage
            Img3.BackColor = Color.DarkOrange
            Img3.Image = My.Resources.purchase_48px

            Img3.Width = 50
            Img3.Height = .Height
            ' A fixed position over the purchase count column; unlike Img1, it is not computed
            ' from the column widths.
            Img3.Left = 551
            Img3.Top = 0
        End With

        v = 2
        For Each r As DataRow In ldt.Select("mytype='PP'", "date desc")
            Try
                With DGV.Rows(v)
                    .Cells("5").Value = Format(r("Date"), "dd-MMM-yyyy")
                    .Cells("6").Value = r("cnt")
                    If v Mod 2 <> 0 Then
                        ' DarkOrange (255,140,0) is shaded to RGB(245,130,10) on odd rows.
                        .Cells("5").Style.BackColor = ColorTranslator.FromOle(RGB(CInt(System.Drawing.Color.DarkOrange.R) - 10,
                                                                        CInt(System.Drawing.Color.DarkOrange.G) - 10,
                                                                        CInt(System.Drawing.Color.DarkOrange.B) + 10))
                        .Cells("6").Style.BackColor = ColorTranslator.FromOle(RGB(CInt(System.Drawing.Color.DarkOrange.R) - 10,
                                                                        CInt(System.Drawing.Color.DarkOrange.G) - 10,
                                                                        CInt(System.Drawing.Color.DarkOrange.B) + 10))
                    End If
                End With
            Catch ex As Exception
                DGV.Rows.Add()
                With DGV.Rows(DGV.Rows.Count - 1)
                    .Cells("5").Value = Format(r("Date"), "dd-MMM-yyyy")
                    .Cells("6").Value = r("cnt")
                End With
            End Try
            v += 1
        Next

        'payments
        DGV.Columns.Add("f3", "")
        DGV.Columns("f3").Width = 0
        DGV.Columns("f3").DefaultCellStyle.BackColor = Color.White
        DGV.Columns.Add("7", "")
        DGV.Columns("7").Width = 150
        DGV.Columns("7").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        DGV.Columns("7").DefaultCellStyle.BackColor = Color.DarkOrchid
        DGV.Columns("7").DefaultCellStyle.ForeColor = Color.White
        DGV.Columns.Add("8", "")
        DGV.Columns("8").Width = 50
        DGV.Columns("8").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("8").DefaultCellStyle.BackColor = Color.DarkOrchid
        DGV.Columns("8").DefaultCellStyle.ForeColor = Color.White
        With DGV.Rows(0)
            .Cells("7").Value = "Payments"
            .Cells("7").Style.WrapMode = DataGridViewTriState.True
            .Cells("7").Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Cells("8").Value = ""
            .Height = 50
            Img4.Parent = Me
            Img4.BringToFront()
            Img4.SizeMode = PictureBoxSizeMode.StretchImage
            Img4.BackColor = Color.DarkOrchid
            Img4.Image = My.Resources.payment_50px

            Img4.Width = 50
            Img4.Height = .Height
            Img4.Left = 752
            Img4.Top = 0
        End With

        v = 2
        For Each r As DataRow In ldt.Select("mytype='PA'", "date desc")
            Try
                With DGV.Rows(v)
                    .Cells("7").Value = Format(r("Date"), "dd-MMM-yyyy")
                    .Cells("8").Value = r("cnt")
                    If v Mod 2 <> 0 Then
                        ' DarkOrchid (153,50,204) is shaded to RGB(143,40,194) on odd rows.
                        .Cells("7").Style.BackColor = ColorTranslator.FromOle(RGB(CInt(System.Drawing.Color.DarkOrchid.R) - 10,
                                                                        CInt(System.Drawing.Color.DarkOrchid.G) - 10,
                                                                        CInt(System.Drawing.Color.DarkOrchid.B) - 10))
                        .Cells("8").Style.BackColor = ColorTranslator.FromOle(RGB(CInt(System.Drawing.Color.DarkOrchid.R) - 10,
                                                                        CInt(System.Drawing.Color.DarkOrchid.G) - 10,
                                                                        CInt(System.Drawing.Color.DarkOrchid.B) - 10))
                    End If
                End With
            Catch ex As Exception
                DGV.Rows.Add()
                With DGV.Rows(DGV.Rows.Count - 1)
                    .Cells("7").Value = Format(r("Date"), "dd-MMM-yyyy")
                    .Cells("8").Value = r("cnt")
                End With
            End Try
            v += 1
        Next
        'another coloumn for pdc payments and receipts
        If Me.Width <= 1050 Then
            'PDC
            DGV.Rows.Add()
            ' When the control is 1050 pixels wide or less, there is no fifth pair. Instead, PDC
            ' receipts are stacked below the existing rows in columns 1 and 2, after a 10-pixel
            ' white spacer row.
            DGV.Rows(DGV.Rows.Count - 1).Height = 10
            DGV.Rows(DGV.Rows.Count - 1).DefaultCellStyle.BackColor = Color.White
            DGV.Rows.Add()
            With DGV.Rows(DGV.Rows.Count - 1)
                ' Per-cell colours override the Magenta default of columns 1 and 2 for this header
                ' row.
                .Cells("1").Style.BackColor = Color.DarkSalmon
                .Cells("2").Style.BackColor = Color.DarkSalmon
                .Cells("1").Value = "PDC Receipts"
                .Cells("1").Style.WrapMode = DataGridViewTriState.True
                .Cells("1").Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Cells("2").Value = ""
                .Height = 50
                Img5.Parent = Me
                Img5.BringToFront()
                Img5.SizeMode = PictureBoxSizeMode.StretchImage
                Img5.BackColor = Color.DarkSalmon
                Img5.Image = My.Resources.check_book_48px

                Img5.Width = 50
                Img5.Height = .Height
                ' Left 155 matches Img1's offset over the count column. Top 203 is fixed, so the
                ' icon lines up with this header only while the rows above keep their expected
                ' number and heights.
                Img5.Left = 155
                Img5.Top = 203
            End With
            'SEPration
            DGV.Rows.Add()
            DGV.Rows(DGV.Rows.Count - 1).Height = 0
            DGV.Rows(DGV.Rows.Count - 1).DefaultCellStyle.BackColor = Color.White
            ' v starts at the row count, one past the last row, so every lookup in the loop below
            ' fails. Each PDC date is therefore appended through the Catch branch, which is why
            ' that branch repeats the striping here.
            v = DGV.Rows.Count
            'PDC
            For Each r As DataRow In ldt.Select("mytype='RAPDC'", "date desc")
                Try
                    With DGV.Rows(v)
                        .Cells("1").Value = Format(r("Date"), "dd-MMM-yyyy")
                        .Cells("2").Value = r("cnt")
                        If v Mod 2 <> 0 Then
                            ' DarkSalmon (233,150,122) is shaded to RGB(223,140,112). The parity
                            ' comes from the absolute row index, not from the position within the
                            ' PDC list.
                            .Cells("1").Style.BackColor = ColorTranslator.FromOle(RGB(CInt(System.Drawing.Color.DarkSalmon.R) - 10,
                                                                         CInt(System.Drawing.Color.DarkSalmon.G) - 10,
                                                                         CInt(System.Drawing.Color.DarkSalmon.B) - 10))
                            .Cells("2").Style.BackColor = ColorTranslator.FromOle(RGB(CInt(System.Drawing.Color.DarkSalmon.R) - 10,
                                                                         CInt(System.Drawing.Color.DarkSalmon.G) - 10,
                                                                         CInt(System.Drawing.Color.DarkSalmon.B) - 10))
                        Else
                            ' Even rows need DarkSalmon set explicitly, because the column default
                            ' here is Magenta.
                            .Cells("1").Style.BackColor = Color.DarkSalmon
                            .Cells("2").Style.BackColor = Color.DarkSalmon
                        End If
                    End With
                Catch ex As Exception
                    DGV.Rows.Add()
                    With DGV.Rows(DGV.Rows.Count - 1)
                        .Cells("1").Value = Format(r("Date"), "dd-MMM-yyyy")
                        .Cells("2").Value = r("cnt")
                        If v Mod 2 <> 0 Then
                            .Cells("1").Style.BackColor = ColorTranslator.FromOle(RGB(CInt(System.Drawing.Color.DarkSalmon.R) - 10,
                                                                         CInt(System.Drawing.Color.DarkSalmon.G) - 10,
                                                                         CInt(System.Drawing.Color.DarkSalmon.B) - 10))
                            .Cells("2").Style.BackColor = ColorTranslator.FromOle(RGB(CInt(System.Drawing.Color.DarkSalmon.R) - 10,
                                                                         CInt(System.Drawing.Color.DarkSalmon.G) - 10,
                                                                         CInt(System.Drawing.Color.DarkSalmon.B) - 10))
                        Else
                            .Cells("1").Style.BackColor = Color.DarkSalmon
                            .Cells("2").Style.BackColor = Color.DarkSalmon
                        End If
                    End With
                End Try
                v += 1
            Next
        Else
            ' Wide layout: PDC receipts get their own fifth pair to the right of payments and are
            ' filled from row 2 like the other categories.
            DGV.Columns.Add("f4", "")
            DGV.Columns("f4").Width = 0
            DGV.Columns("f4").DefaultCellStyle.BackColor = Color.White
            DGV.Columns.Add("9", "")
            DGV.Columns("9").Width = 150
            DGV.Columns("9").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            DGV.Columns("9").DefaultCellStyle.BackColor = Color.DarkSalmon
            DGV.Columns("9").DefaultCellStyle.ForeColor = Color.White
            DGV.Columns.Add("10", "")
            DGV.Columns("10").Width = 50
            DGV.Columns("10").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV.Columns("10").DefaultCellStyle.BackColor = Color.DarkSalmon
            DGV.Columns("10").DefaultCellStyle.ForeColor = Color.White
            With DGV.Rows(0)
                .Cells("9").Value = "PDC Receipts"
                .Cells("9").Style.WrapMode = DataGridViewTriState.True
                .Cells("9").Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Cells("10").Value = ""
                .Height = 50
                Img5.Parent = Me
                Img5.BringToFront()
                Img5.SizeMode = PictureBoxSizeMode.StretchImage
                Img5.BackColor = Color.DarkSalmon
                Img5.Image = My.Resources.check_book_48px
                Img5.Width = 50
                Img5.Height = .Height
                ' A fixed offset to the right of the payments pair, like the other hard-coded icon
                ' positions.
                Img5.Left = 963
                Img5.Top = 0
            End With
            ' Data starts at row 2 again, below the shared header and separator.
            v = 2
            'PDC
            For Each r As DataRow In ldt.Select("mytype='RAPDC'", "date desc")
                Try
                    With DGV.Rows(v)
                        .Cells("9").Value = Format(r("Date"), "dd-MMM-yyyy")
                        .Cells("10").Value = r("cnt")
                        If v Mod 2 <> 0 Then
                            .Cells("9").Style.BackColor = ColorTranslator.FromOle(RGB(CInt(System.Drawing.Color.DarkSalmon.R) - 10,
                                                                 CInt(System.Drawing.Color.DarkSalmon.G) - 10,
                                                                 CInt(System.Drawing.Color.DarkSalmon.B) - 10))
                            .Cells("10").Style.BackColor = ColorTranslator.FromOle(RGB(CInt(System.Drawing.Color.DarkSalmon.R) - 10,
                                                                 CInt(System.Drawing.Color.DarkSalmon.G) - 10,
                                                                 CInt(System.Drawing.Color.DarkSalmon.B) - 10))
                        End If
                    End With
                Catch ex As Exception
                    ' Appended when PDC receipts have more dates than any earlier category; these
                    ' rows keep the DarkSalmon column default.
                    DGV.Rows.Add()
                    With DGV.Rows(DGV.Rows.Count - 1)
                        .Cells("9").Value = Format(r("Date"), "dd-MMM-yyyy")
                        .Cells("10").Value = r("cnt")
                    End With
                End Try
                v += 1
            Next
        End If
    End Sub
    ''' <summary>
    ''' Worker-thread entry that only loads data. The grid is built later in the completion handler,
    ''' because controls belong to the UI thread.
    ''' </summary>
    Sub BgwDesigns_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
        GetData_Analysis()
    End Sub

    ''' <summary>
    ''' On a query failure, only the message is shown and the grid is left untouched; otherwise the
    ''' grid is built from ldt.
    ''' </summary>
    Private Sub BgwDesigns_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
        If e.Error IsNot Nothing Then
            MessageBox.Show(e.Error.Message)
            Return
        End If
        Design_Analysis()
    End Sub

End Class
