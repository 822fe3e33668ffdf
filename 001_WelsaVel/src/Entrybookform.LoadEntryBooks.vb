' Loads vouchers joined to their ledger parties for a date range into the grid, then shows debit
' and credit totals and a title. Load first calls AlignMe, then builds and runs the query, then
' calls DesignChart. The query text comes from three flags: myDetail, meLoadAs and meAsWrongDate.
' Its "?" placeholders are positional, so parameters are added in the order book, from date, to
' date, series, entry-by. After the fill, each row goes through a per-voucher visibility flag
' before it becomes a grid row. Clicking the grid toggles the "check" cell of the current row.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Partial Friend Class Entrybookform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Styles the grid, builds the voucher query, fills myDt, and copies the qualifying rows into
    ''' DGV. Along the way it adds up the totals and collects the distinct entry-by values in
    ''' EntryByList and EntryByListEncrypted.
    ''' </summary>
    Public Sub loadlistOf_entrybooks()
        SetDefaultsControlStates()
        ''==============================
        Me.DGV.DefaultCellStyle.SelectionBackColor = Color.DarkGreen
        Me.DGV.DefaultCellStyle.SelectionForeColor = Color.Yellow
        ''==============================

        Me.DGV.CellBorderStyle = DataGridViewCellBorderStyle.None
        ' Column headers, scroll bars and the add-row line are turned off, and the background
        ' matches the form. The grid then reads as a plain list with 28-pixel rows.
        With Me.DGV
            .Left = 5
            .AllowUserToAddRows = False
            .ColumnHeadersVisible = False
            .ScrollBars = ScrollBars.None
            .BackgroundColor = Me.BackColor
            .RowTemplate.Height = 28
        End With
        ' Applies the shared style with the form's base colours. The alternating row colour below
        ' takes 10 off each channel of the base back colour, for example (240,240,240) becomes
        ' (230,230,230).
        FormatDataGridView(Me.DGV, StyleGrid.Bold, colorMybaseBack, "Calibri", colorMybaseTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 4)
        ''============================================================================
        Me.DGV.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(Me.colorMybaseBack.R - 10, Me.colorMybaseBack.G - 10, Me.colorMybaseBack.B - 10))
        ''============================================================================
        Debit_Total = 0
        ' Both totals are reset here, so a reload starts from zero instead of adding to the
        ' previous run.
        Credit_Total = 0

        Dim str As String
        Dim strSeries As String = String.Empty
        Dim useBook As Boolean = False
        Dim useSeries As Boolean = False
        ' The series filter compares the first Len(mySeries) characters of vchno with mySeries.
        ' For mySeries "AB" this gives substring(v.vchno,1,2)=? when DataFrom is "server", and
        ' left(v.vchno,2)=? otherwise.
        If mySeries <> Nothing AndAlso mySeries.Length > 0 Then
            If DataFrom = "server" Then
                strSeries = " and substring(v.vchno,1," & Len(mySeries) & ")=? "
            Else
                strSeries = " and left(v.vchno," & Len(mySeries) & ")=? "
            End If
        End If
        ' In detail mode every entry line of a voucher is fetched, with no eno filter. In the
        ' other mode, eno is limited to 1, or to 1 and 2.
        If myDetail = "yes" Then
            ' "ALL" means every book in the date range. "selected" means the books given by the
            ' myDrCr condition. Any other value of meLoadAs is itself bound as the book code,
            ' which is what the last branch does.
            If meLoadAs = "ALL" Then
                str = "select v.unid,v.debit,v.credit,v.book,v.Type,v.E_Date,v.Remark,v.Remark1,v.voucher,v.vchNO,v.eno,v.pdc,v.ceby,l.id,l.lname,l.city,l.[add],l.add1,l.confir,l.mobile,l.paradd,l.gsthead,l.gstno" &
             " from vouchers as v,ledgername as l WHERE v.e_Date >=? AND v.e_Date<=? and (v.pdc is null or v.pdc<>'Y') and l.id=v.pcode  " & strSeries & " and v.no5=0 "
                useSeries = True
            ElseIf meLoadAs = "selected" Then
                ' With meAsWrongDate the same two date parameters select entries outside the
                ' range, not inside it. This branch has no series placeholder, so useSeries stays
                ' False and no series value is bound.
                If meAsWrongDate Then
                    str = "select v.unid,v.debit,v.credit,v.book,v.Type,v.E_Date,v.Remark,v.Remark1,v.voucher,v.vchNO,v.eno,v.pdc,v.ceby,l.id,l.lname,l.city,l.[add],l.add1,l.confir,l.mobile,l.paradd,l.gsthead,l.gstno" & _
" From vouchers as v,ledgername as l WHERE (v.e_Date<? OR v.e_Date>?)  and (v.pdc is null or v.pdc<>'Y') and l.id=v.pcode and v.no5=0 "
                Else
                    str = "select v.unid,v.debit,v.credit,v.book,v.Type,v.E_Date,v.Remark,v.Remark1,v.voucher,v.vchNO,v.eno,v.pdc,v.ceby,l.id,l.lname,l.city,l.[add],l.add1,l.confir,l.mobile,l.paradd,l.gsthead,l.gstno" &
            " From vouchers as v,ledgername as l WHERE (" & myDrCr & ") AND v.e_Date>=? AND v.e_Date<=?  and (v.pdc is null or v.pdc<>'Y') and l.id=v.pcode  " & strSeries & " and v.no5=0 "
                    useSeries = True
                End If
            Else
                ' Here meLoadAs is the book code. The book placeholder comes before the dates in
                ' the text, which is why @book is added first below.
                str = "select v.unid,v.debit,v.credit,v.book,v.Type,v.E_Date,v.Remark,v.Remark1,v.voucher,v.vchNO,v.eno,v.pdc,v.ceby,l.id,l.lname,l.city,l.[add],l.add1,l.confir,l.mobile,l.paradd,l.gsthead,l.gstno" &
           " from vouchers as v,ledgername as l WHERE v.book = ? " &
           " AND v.e_Date >=? AND v.e_Date<=? and  (v.pdc is null or v.pdc<>'Y') AND l.id=v.pcode  " & strSeries & " and v.no5=0 "
                useBook = True
                useSeries = True
            End If
        Else
            ' In the summary mode, "ALL" fetches only eno=1 lines. The other branches also fetch
            ' eno=2 lines, which the row loop may show in place of a zero-amount eno=1 line.
            If meLoadAs = "ALL" Then
                str = "select v.unid,v.debit,v.credit,v.book,v.Type,v.E_Date,v.Remark,v.Remark1,v.voucher,v.vchNO,v.eno,v.pdc,v.ceby,l.id,l.lname,l.city,l.[add],l.add1,l.confir,l.mobile,l.paradd,l.gsthead,l.gstno" &
                " from vouchers as v,ledgername as l WHERE v.e_Date>=? AND v.e_Date<=?  and (v.pdc is null or v.pdc<>'Y') and l.id=v.pcode AND (eno=1) " & strSeries & " and v.no5=0 "
                useSeries = True
            ElseIf meLoadAs = "selected" Then
                If meAsWrongDate Then
                    str = "select v.unid,v.debit,v.credit,v.book,v.Type,v.E_Date,v.Remark,v.Remark1,v.voucher,v.vchNO,v.eno,v.pdc,v.ceby,l.id,l.lname,l.city,l.[add],l.add1,l.confir,l.mobile,l.paradd,l.gsthead,l.gstno" &
" from vouchers as v,ledgername as l WHERE (v.e_Date<? OR v.e_Date>?) and  l.id=v.pcode AND (eno=1) AND v.no5=0 "
                Else
                    str = "select v.unid,v.debit,v.credit,v.book,v.Type,v.E_Date,v.Remark,v.Remark1,v.voucher,v.vchNO,v.eno,v.pdc,v.ceby,l.id,l.lname,l.city,l.[add],l.add1,l.confir,l.mobile,l.paradd,l.gsthead,l.gstno" &
            " from vouchers as v,ledgername as l WHERE (" & myDrCr & ") AND v.e_Date>=? AND v.e_Date<=?" &
            " and (v.pdc is null or v.pdc<>'Y') " &
            " and l.id=v.pcode  AND (eno=1 Or eno=2) " & strSeries & " and v.no5=0 "
                    useSeries = True
                End If
            Else
                str = "select v.unid,v.debit,v.credit,v.book,v.Type,v.E_Date,v.Remark,v.Remark1,v.voucher,v.vchNO,v.eno,v.pdc,v.ceby,l.id,l.lname,l.city,l.[add],l.add1,l.confir,l.mobile,l.paradd,l.gsthead,l.gstno" &
            " from vouchers as v,ledgername as l WHERE v.book = ? " &
            " AND v.e_Date>=? AND v.e_Date<=?  and (v.pdc is null or v.pdc<>'Y')" &
            " and l.id=v.pcode  AND (eno=1 or eno=2) " & strSeries & " and v.no5=0 "
                useBook = True
                useSeries = True
            End If
        End If

        ' Each non-empty party, city, area or route list is added as its own IN test on pcode.
        ' When several lists are set, a row must satisfy all of them.
        If PartyList.Length > 0 Then
            str = str & " and v.pcode in(" & PartyList & ") "
        End If
        If CityList.Length > 0 Then
            str = str & " and v.pcode in(" & CityList & ") "
        End If
        If AreaList.Length > 0 Then
            str = str & " and v.pcode in(" & AreaList & ") "
        End If
        If RoutList.Length > 0 Then
            str = str & " and v.pcode in(" & RoutList & ") "
        End If
        ' The entry-by filter adds a placeholder after the series one. Its value is bound last, in
        ' the same order.
        If TxtEntryBy.Text <> "All" Then
            str = str & " and v.ceby=? "
        End If
        ' Sorting by voucher and then eno keeps each voucher's lines together, with eno=1 first.
        ' The visibility flag in the row loop depends on this order.
        str = str & " ORDER BY v.e_date,v.vchno,v.remark,v.voucher,v.eno"

        '*************************************************************************
        Dim dbcon As New OleDbConnection
        dbcon.ConnectionString = connectionstring
        ' The connection is opened outside the Try. Errors inside the Try are shown in a message
        ' box, and the connection is closed after the Try block either way.
        dbcon.Open()
        Try
        '*************************************************************************
        Dim cm As New OleDbCommand
        cm.Connection = dbcon

        cm.CommandText = str
        ' OleDb ignores the parameter names and binds by position. These calls must stay in the
        ' same order as the "?" marks in str.
        If useBook Then cm.Parameters.AddWithValue("@book", meLoadAs)
        cm.Parameters.AddWithValue("@a", myFromDate)
        cm.Parameters.AddWithValue("@b", myToDate)
        If useSeries AndAlso strSeries.Length > 0 Then cm.Parameters.AddWithValue("@series", mySeries)
        ' ceby is stored encrypted, so the typed name is encrypted before it is compared. The loop
        ' below decrypts stored values for EntryByList.
        If TxtEntryBy.Text <> "All" Then cm.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(TxtEntryBy.Text))
        Dim da As New OleDbDataAdapter(cm)
        myDt = New DataTable
        da.Fill(myDt)


        ''*************************************************************************
        EntryByList = "All"
        ' Both lists start with "All". Each distinct ceby met in the rows is appended: quoted and
        ' encrypted in one list, decrypted in the other.
        EntryByListEncrypted = "All"
        ''*************************************************************************
            If myDt.Rows.Count > 0 Then
                Dim Lastvoucher As Double = 0
                Dim LastVchIsProper As Integer = 0
                For Each row2 As DataRow In myDt.Rows
                    ' The flag starts again at 0 for each new voucher number. Within a voucher it
                    ' carries over from the previous row.
                    If Lastvoucher <> row2("voucher") Then LastVchIsProper = 0
                    ' In detail mode every row is shown. Otherwise an eno=1 row is shown only if
                    ' it has a debit or credit amount.
                    If ((row2("debit") <> 0 Or row2("credit") <> 0) And row2("eno") = 1) Or myDetail = "yes" Then
                        LastVchIsProper = 1
                    ElseIf ((row2("debit") <> 0 Or row2("credit") <> 0) And row2("eno") = 2 And LastVchIsProper = 0) Then
                        LastVchIsProper = 1
                    Else
                        LastVchIsProper = 0
                    End If
                    If LastVchIsProper = 1 Then
                        ''Ad last row in datagrid
                        Me.DGV.Rows.Add()

                        ''25 Mar 2021
                        Debit_Total = Debit_Total + Val(row2("Debit").ToString)
                        ' Val of the ToString text is used for the totals. A null amount gives an
                        ' empty string, which Val turns into 0.
                        Credit_Total = Credit_Total + Val(row2("Credit").ToString)
                        ''25 Mar 2021

                        If row2("book").ToString = "F" Then
                            string_listitem = "FEES"
                        ElseIf row2("book").ToString = "R" And row2("Type").ToString = " C" Then
                            string_listitem = "Rcpt"
                        ElseIf row2("book").ToString = "P" And row2("Type").ToString = " G" Then
                            string_listitem = "Pymt"
                        ElseIf row2("book").ToString = "J" And row2("Type").ToString = " Z" Then
                            string_listitem = "Jrnl"
                        ElseIf row2("book").ToString = "C" And row2("Type").ToString = " D" Then
                            string_listitem = "Cont"
                        ElseIf row2("book").ToString = "D" And row2("Type").ToString = "YB" Then
                            string_listitem = "D/N "
                        ElseIf row2("book").ToString = "D" And row2("Type").ToString = " B" Then
                            string_listitem = "D/N "
                        ElseIf row2("book").ToString = "E" And row2("Type").ToString = "YF" Then
                            string_listitem = "C/N "
                        ElseIf row2("book").ToString = "E" And row2("Type").ToString = " F" Then
                            string_listitem = "C/N "
                        ElseIf row2("book").ToString = "S" And row2("Type").ToString = "YA" Then
                            string_listitem = "Sale"
                        ElseIf row2("book").ToString = "S" And row2("Type").ToString = " A" Then
                            string_listitem = "Sale"
                        ElseIf row2("book").ToString = "A" And row2("Type").ToString = "YE" Then
                            string_listitem = "Purc"
                        ElseIf row2("book").ToString = "A" And row2("Type").ToString = " E" Then
                            string_listitem = "Purc"
                        ElseIf row2("book").ToString = "I" And row2("Type").ToString = "K" Then
                            string_listitem = "InGST"
                        ElseIf row2("book").ToString = "O" And row2("Type").ToString = "K" Then
                            string_listitem = "OtGST"
                        ElseIf row2("book").ToString = "DS" And row2("Type").ToString = " S" Then
                            string_listitem = "D/N S"
                        ElseIf row2("book").ToString = "DP" And row2("Type").ToString = " P" Then
                            string_listitem = "D/N P"
                        ElseIf row2("book").ToString = "CS" And row2("Type").ToString = " S" Then
                            string_listitem = "C/N S"
                        ElseIf row2("book").ToString = "CP" And row2("Type").ToString = " P" Then
                            string_listitem = "C/N P"
                        ElseIf row2("book").ToString = "RC" And row2("Type").ToString = "Y" Then
                            string_listitem = "RCM"
                        ElseIf row2("book").ToString = "RV" And row2("Type").ToString = "Y" Then
                            string_listitem = "RVS"
                        Else
                            ' The chain compares book and Type exactly, including the leading
                            ' space in codes such as " C". Any pair not listed gets an empty type
                            ' label.
                            string_listitem = ""
                        End If


                        ' The values go into the row just added, which is always the last row of
                        ' the grid.
                        With Me.DGV.Rows.Item(Me.DGV.Rows.Count - 1)

                            ' In detail mode, date, type and remarks are written only on the eno=1
                            ' line, so continuation lines of the voucher leave them blank.
                            If myDetail = "yes" Then
                                If row2("eno") = 1 Then
                                    .Cells("colDate").Value = Format(Convert.ToDateTime(row2("E_Date")), "dd-MM-yy")
                                    .Cells("colType").Value = string_listitem
                                    .Cells("colRemark1").Value = row2("remark")
                                    .Cells("colRemark2").Value = row2("remark1")
                                End If
                            Else
                                .Cells("colDate").Value = Format(Convert.ToDateTime(row2("E_Date")), "dd-MM-yy")
                                .Cells("colType").Value = string_listitem
                                .Cells("colRemark1").Value = row2("remark")
                                .Cells("colRemark2").Value = row2("remark1")
                            End If
                            .Cells("colName").Value = row2("lname")
                            If row2("eno") = 2 Then
                                ' For an eno=2 line, the zero-amount eno=1 line of the same
                                ' voucher is looked up and its party name is shown in brackets. If
                                ' several match, the last one wins.
                                Dim dr2() As DataRow = myDt.Select("voucher=" & row2("voucher") & " and eno=1 and debit=0 and credit=0", "")
                                For Each DR_child As DataRow In dr2
                                    .Cells("colName").Value = row2("lname") & " (" & DR_child("lname") & ")"
                                Next
                            End If

                            ' A zero amount shows as "-". Any other amount is formatted with
                            ' currencyFormat.
                            .Cells("colDebit").Value = IIf(row2("debit") = 0, "-", Format(row2("debit"), currencyFormat))    ''Debit Amount

                            .Cells("colCredit").Value = IIf(row2("credit") = 0, "-", Format(row2("credit"), currencyFormat)) ''Credit Amount
                            .Cells("colID").Value = row2("id")                   ''Unique Party ID (Hidden Column)
                            .Cells("colVoucher").Value = row2("voucher")         ''VoucherNO (Hidden Column)
                            .Cells("unid").Value = row2("unid")                   ''unid table in database
                            .Cells("colbook").Value = row2("book")               ''book 
                            .Cells("colbookType").Value = row2("type")           ''book type
                            .Cells("add1").Value = row2("add")                    ''add1
                            .Cells("add2").Value = row2("add1")                   ''add2
                            ''NEW 02 DEC
                            If Not IsDBNull(row2("vchno")) Then
                                ' vchno, city and paradd are checked for DBNull and get an empty
                                ' string when they are null.
                                .Cells("colVchno").Value = row2("vchNO")
                            Else
                                .Cells("colVchno").Value = ""
                            End If
                            ''NEW 02 DEC
                            If Not IsDBNull(row2("city")) Then
                                .Cells("city").Value = row2("city")
                            Else
                                .Cells("city").Value = ""
                            End If

                            If Not IsDBNull(row2("paradd")) Then
                                .Cells("paradd").Value = row2("paradd")
                            Else
                                .Cells("paradd").Value = ""
                            End If

                            ' Concatenating with String.Empty turns a DBNull into empty text
                            ' without an IsDBNull check.
                            .Cells("gsthead").Value = row2("gsthead") & String.Empty
                            .Cells("gstno").Value = row2("gstno") & String.Empty

                            .Cells("phone").Value = row2("mobile")
                            .Cells("cont").Value = row2("confir")
                            .Cells("isPDC").Value = row2("pdc")
                        End With

                        ''Change font to Italic where eno<>1
                        If row2("eno") > 1 And myDetail = "yes" Then
                            ' In detail mode, lines after the first line of a voucher are shown in
                            ' italic Calibri 12.
                            Me.DGV.Rows(Me.DGV.Rows.Count - 1).DefaultCellStyle.Font = New Font("Calibri", 12, FontStyle.Italic, GraphicsUnit.Point)
                        End If
                    End If
                    ' Every fetched row updates Lastvoucher, whether or not it was shown, so the
                    ' flag compares against the row just before it.
                    Lastvoucher = row2("voucher")

                    ' InStr tests for a substring of the whole list text, not for a whole entry. A
                    ' ceby value already contained in the list text is not added again.
                    If InStr(EntryByListEncrypted, row2("ceby")) = 0 Then

                        EntryByListEncrypted += ",'" & row2("ceby") & "'"
                        EntryByList += "," & EncryptDecrypt.DecryptData(row2("ceby"))
                    End If
                Next
            End If
            ' The last row's name cell becomes current and the grid gets focus.
            ' DGV_SelectionChanged is then called directly, so whatever depends on the selection
            ' is refreshed after the load.
            If Me.DGV.Rows.Count > 0 Then
                Me.DGV.CurrentCell = Me.DGV.Rows(Me.DGV.Rows.Count - 1).Cells("colName")
                Me.DGV.Focus()
                DGV_SelectionChanged(Me.DGV, New System.EventArgs)
            End If

            ''=============================
            ''31 March 2022
            lblTitle.Width = Me.Width
            lblTitle.Text = myBookName & "   From " & Format(myFromDate, "dd-MM-yyyy") & " To " & Format(myToDate, "dd-MM-yyyy")
            ' "&" is doubled so the label shows it as a literal ampersand and not as a mnemonic
            ' marker. The short company name is added in brackets only when it is not empty.
            lblComp.Text = Replace(compname, "&", "&&") & IIf(compshort.Length > 0, " (" & compshort & ")", "")
            ''31 March 2022

            ''25 Mar 2021
            lblTotalDebit.Text = Format(Debit_Total, currencyFormat)
            ' The totals use only the rows that passed the visibility test, not every fetched row.
            lblTotalCredit.Text = Format(Credit_Total, currencyFormat)
            ''25 Mar 2021

        Catch ex As Exception
            ' Any failure while querying or filling the grid is shown in full in a message box and
            ' is not raised further.
            MsgBox(ex.ToString)
        End Try

        dbcon.Close()
    End Sub
    ''' <summary>
    ''' The layout is aligned before the list is loaded, and the chart is designed after it.
    ''' </summary>
    Private Sub Entrybookform_Load(eventSender As Object, eventArgs As EventArgs) Handles MyBase.Load
        AlignMe()
        loadlistOf_entrybooks()
        ''=================================     ''MAT 12 APR 2022
        DesignChart()
    End Sub
    ''' <summary>
    ''' Clicking a row flips its "check" cell. With Option Strict Off, an empty cell compares as not
    ''' True, so the first click checks it.
    ''' </summary>
    Private Sub DGV_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV.Click
        If DGV.CurrentRow Is Nothing Then Exit Sub
        If DGV("check", DGV.CurrentRow.Index).Value = True Then
            DGV("check", DGV.CurrentRow.Index).Value = False
        Else
            DGV("check", DGV.CurrentRow.Index).Value = True
        End If
    End Sub
End Class
