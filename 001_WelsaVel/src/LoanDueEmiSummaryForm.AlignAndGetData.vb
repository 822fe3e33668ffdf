' Lays out the due EMI summary form and builds the table it lists. AlignMe takes colours and
' dimensions from shared settings, places the header, footer, hidden option panels and grid, and
' then calls align_Header. align_Header chains the column labels leftward from the right edge, so
' Me.Width must already be set. GetData reads pending entries joined to vouchers and ledger
' details, narrowed by load mode, discontinued flag and weekday, then loads adjustment rows for
' the same parties into myDtPend, nets them into each row's balance and appends leftovers as new
' rows. It also refreshes myDtPenalty and leaves SqlFilter and SqlOrderBy in form-level state,
' swallowing any error and returning the table as filled so far.
Imports System.Data.OleDb

Partial Public Class LoanDueEmiSummaryForm
    Inherits System.Windows.Forms.Form

    Public Sub AlignMe()
        Dim w1 As Integer
        Load_Color_From_ColorMenu(ColorMenu.Window2)
        Me.colorMybaseBack = ColorFormBack
        Me.colorMybaseLabelFore = ColorLableFore
        Me.colorMybaseTextFore = ColorTextFore
        Me.colorMybaseSelectedBack = ColorSelectedBack
        Me.colorMybaseSelectedFore = ColorSelectedFore
        Me.ColorMybaseSelectedForeDGV = ColorSelectedForeDGV

        Me.BackColor = Me.colorMybaseBack
        Me.DGV.BackgroundColor = Me.colorMybaseBack
        Me.DGV.BorderStyle = BorderStyle.None

        Me.Width = mainwidth

        ' Callers named singleledgerform, mainform, AllLedgerFormNew or modifyTransactionform's
        ' name get mainheight2, and any other caller gets mainheight.
        If meLoadFrom.Name = "singleledgerform" Or meLoadFrom.Name = "mainform" Or meLoadFrom.Name = "AllLedgerFormNew" Or meLoadFrom.Name = modifyTransactionform.Name Then
            Me.Height = mainheight2
        Else
            Me.Height = mainheight
        End If
        Me.Left = 0
        Me.Top = 0

        'Label COMPANY Header
        lblCompName.Width = Me.Width / 2
        ' The company name fills the right half of the form with a 15 pixel margin, and the short
        ' name is added in brackets only when it is non-empty.
        lblCompName.Left = Me.Width - lblCompName.Width - 15
        lblCompName.Text = compname & IIf(compshort.Length > 0, " (" & compshort & ")", "")

        panelHeader.Left = 0
        panelHeader.Width = Me.Width
        panelHeader.Top = lblTitle.Height
        panelFooter.Left = 0
        panelFooter.Width = Me.Width
        panelFooter.Top = Me.Height - panelFooter.Height
        align_Header()

        'Panel Controls
        panelControl.Left = (Me.Width - panelControl.Width) / 2
        panelControl.Top = (Me.Height - panelControl.Height) / 2
        panelControl.Visible = False

        panelPrintControl.Left = (Me.Width - panelPrintControl.Width) / 2
        panelPrintControl.Top = (Me.Height - panelPrintControl.Height) / 2
        panelPrintControl.Visible = False


        txtDateFrom.Text = ""
        ' GetData parses this text back into myToDate. The To date therefore defaults to today,
        ' and the From date starts empty.
        txtDateTo.Text = Format(Today, "dd-MM-yyyy")
        panelShadow.Visible = False

        panelDGV.Left = 0
        panelDGV.Top = panelHeader.Top + panelHeader.Height - 1
        panelDGV.Width = Me.Width
        ' The extra 2 pixels overlap the footer slightly, as the header overlaps the panel's top
        ' by 1 pixel.
        panelDGV.Height = panelFooter.Top - panelDGV.Top + 2

        DGV.Left = 10
        DGV.Width = Me.Width - 20
        ' Assigning the division to an Integer rounds to the nearest whole row rather than
        ' truncating, so the grid holds a whole number of 28 pixel rows. Example: a 600 pixel
        ' panel gives 580 / 28 = 20.71, so w1 = 21, the grid height is 588 and its top is (600 -
        ' 588) / 2 = 6.
        w1 = (panelDGV.Height - 20) / 28
        DGV.Height = w1 * 28
        DGV.Top = (panelDGV.Height - DGV.Height) / 2
        DGV.RowTemplate.Height = 28
        DGV.BackgroundColor = Me.BackColor
        DGV.BorderStyle = BorderStyle.None

        ' The penalty box sits over the received EMI column at the grid's top edge and starts
        ' hidden.
        txtPenalty.Top = DGV.Top
        txtPenalty.Left = LblRecEmi.Left
        txtPenalty.Width = LblRecEmi.Width
        txtPenalty.Visible = False
    End Sub
    Public Sub align_Header()
        LblPrincipal.Visible = False
        lblFinal.Visible = False
        lblDueEmi.Visible = True
        ' The due EMI label gets a fixed width before the right-to-left chain below uses it.
        lblDueEmi.Width = 139
        lblDate.Left = 35
        lblNo.Left = lblDate.Left + lblDate.Width
        lblName.Left = lblNo.Left + lblNo.Width
        ' Each amount label ends at the left edge of the one to its right, starting 5 pixels
        ' inside the form. Example: with a form width of 1000 and LblRecEmi 100 wide,
        ' LblRecEmi.Left is 895 and LblOverDueAmount ends at 895.
        LblRecEmi.Left = Me.Width - LblRecEmi.Width - 5
        LblOverDueAmount.Left = LblRecEmi.Left - LblOverDueAmount.Width
        LblOverDueEmi.Left = LblOverDueAmount.Left - LblOverDueEmi.Width
        lblDueAmount.Left = LblOverDueEmi.Left - lblDueAmount.Width
        lblDueEmi.Left = lblDueAmount.Left - lblDueEmi.Width
        lblTotalEmi.Left = lblDueEmi.Left - lblTotalEmi.Width
        LblEmiAmount.Left = lblTotalEmi.Left - LblEmiAmount.Width


        ' The space left before the EMI amount column goes to the name column, or to the number
        ' column for a single party.
        If meLoadAs <> "single" Then
            lblName.Width = LblEmiAmount.Left - lblName.Left
        Else
            lblNo.Width = LblEmiAmount.Left - lblNo.Left
        End If
    End Sub
    Private Function GetData() As DataTable
        Dim dt_temp As DataTable = New DataTable()
        Dim cmd As OleDbCommand
        Dim adapt As OleDbDataAdapter
        Dim SqlStr As String
        Dim SqlStrPend As String
        Dim cn1 As OleDb.OleDbConnection
        Dim PartyList As String
        Try


            ' An unparsable To date throws here, the Catch swallows it and an empty table is
            ' returned.
            myToDate = Convert.ToDateTime(txtDateTo.Text)
            cn1 = New OleDbConnection
            cn1.ConnectionString = connectionString
            cn1.Open()
            cmd = New OleDbCommand

            cmd.Connection = cn1
            ' Adjustment rows are pend entries of type A, joined to the same party's voucher lines
            ' with e_no 1 or 2. vamount is debit plus credit of that line.
            SqlStrPend = "select 'NO' as xxxTemp,P.*,(v.debit+v.credit) as vamount,v.e_date,v.vchno,v.book,v.[type] AS vtype,v.unid as vunid from pend as p LEFT join vouchers as v on(v.voucher=p.voucher and v.pcode=p.ord and (v.e_no=1 or v.e_no=2)) where p.[type]='A' "

            SqlStr = String.Empty

            ' OTHERS, 0 and NO are fixed placeholder columns, and overdays is filled per row
            ' further down. Ledger columns join only for ref B or F, so other parties get nulls
            ' there.
            SqlStr = "select 'NO' as xxxTemp,'OTHERS' AS areaName,'OTHERS' AS routName,0 as OverDays,P.*,v.unid as vunid,L.lname,L.[add],L.add1,L.city,L.confir,L.phone1,L.phone,L.mobile,L.office,L.stno,L.email,l.rate,l.ordno,l.id,L.area as larea,l.rout as lrout,L.exinfo1 from (pendings as P left join vouchers as v on(v.voucher=p.voucher and v.pcode=p.ord)) LEFT JOIN ledgername as L ON(L.id=P.ord and (l.ref='B' or l.ref='F')) WHERE 1=1 "

            ' NO keeps only misc NO ledgers and ONLY keeps misc YES ledgers. Any other text adds
            ' no condition.
            If TxtDiscontinue.Text = "NO" Then
                SqlStr = SqlStr & " and L.misc='NO' "
            ElseIf TxtDiscontinue.Text = "ONLY" Then
                SqlStr = SqlStr & " and L.misc='YES' "
            End If

            If meLoadAs = "debwhole" Then
                ' The server back end uses substring and the local database uses mid. Both test
                ' the first character of ordno: C for debwhole and D for crewhole.
                If DataFrom = "server" Then
                    SqlStr = SqlStr & " and substring(L.ordno,1,1)='C' "
                Else
                    SqlStr = SqlStr & " and mid(L.ordno,1,1)='C' "
                End If
            ElseIf meLoadAs = "crewhole" Then
                If DataFrom = "server" Then
                    SqlStr = SqlStr & " and substring(L.ordno,1,1)='D' "
                Else
                    SqlStr = SqlStr & " and mid(L.ordno,1,1)='D' "
                End If
            ElseIf meLoadAs = "single" Then
                ' myPartyCodeList is inserted as it stands, so it must already be valid IN-clause
                ' list text.
                SqlStr = SqlStr & " and P.ord IN (" & myPartyCodeList & ") "
            ElseIf meLoadAs = "debparty" Or meLoadAs = "creparty" Then
                SqlStr = SqlStr & " and P.ord IN (" & myPartyCodeList & ") "

            ElseIf meLoadAs = "area" Then
                ' For a String, Visual Basic treats an empty string as equal to Nothing, so an
                ' empty list adds no condition either.
                If myAreaCodeList <> Nothing Then
                    SqlStr = SqlStr & " and P.ord in(" & myAreaCodeList & ") "
                End If
            ElseIf meLoadAs = "rout" Then
                If myRoutCodeList <> Nothing Then
                    SqlStr = SqlStr & " and P.ord in(" & myRoutCodeList & ") "
                End If
            ElseIf meLoadAs = "mr" Then
                If myMrId <> Nothing Then
                    SqlStr = SqlStr & " and P.mr in(" & myMrId & ") "
                End If

            End If

            ' l.rate is read as 3-character Yes slots every 4 characters, with Monday at 1 through
            ' Sunday at 25. Example: WEDNESDAY checks characters 9 to 11. Any text not listed adds
            ' no weekday condition.
            If txtDay.Text <> "8. ALL" Then

                If txtDay.Text = "1. MONDAY" Then
                    If DataFrom = "server" Then
                        SqlStr = SqlStr + " and substring(l.rate,1,3)='Yes' "
                    Else
                        SqlStr = SqlStr + " and mid(l.rate,1,3)='Yes' "
                    End If
                ElseIf txtDay.Text = "2. TUESDAY" Then
                    If DataFrom = "server" Then
                        SqlStr = SqlStr + " and substring(l.rate,5,3)='Yes' "
                    Else
                        SqlStr = SqlStr + " and mid(l.rate,5,3)='Yes' "
                    End If
                ElseIf txtDay.Text = "3. WEDNESDAY" Then
                    If DataFrom = "server" Then
                        SqlStr = SqlStr + " and substring(l.rate,9,3)='Yes' "
                    Else
                        SqlStr = SqlStr + " and mid(l.rate,9,3)='Yes' "
                    End If
                ElseIf txtDay.Text = "4. THURSDAY" Then
                    If DataFrom = "server" Then
                        SqlStr = SqlStr + " and substring(l.rate,13,3)='Yes' "
                    Else
                        SqlStr = SqlStr + " and mid(l.rate,13,3)='Yes' "
                    End If
                ElseIf txtDay.Text = "5. FRIDAY" Then
                    If DataFrom = "server" Then
                        SqlStr = SqlStr + " and substring(l.rate,17,3)='Yes' "
                    Else
                        SqlStr = SqlStr + " and mid(l.rate,17,3)='Yes' "
                    End If
                ElseIf txtDay.Text = "6. SATURDAY" Then
                    If DataFrom = "server" Then
                        SqlStr = SqlStr + " and substring(l.rate,21,3)='Yes' "
                    Else
                        SqlStr = SqlStr + " and mid(l.rate,21,3)='Yes' "
                    End If
                ElseIf txtDay.Text = "7. SUNDAY" Then
                    If DataFrom = "server" Then
                        SqlStr = SqlStr + " and substring(l.rate,25,3)='Yes' "
                    Else
                        SqlStr = SqlStr + " and mid(l.rate,25,3)='Yes' "
                    End If
                End If
            End If

            cmd.CommandText = SqlStr
            adapt = New OleDbDataAdapter(cmd)
            adapt.Fill(dt_temp)

            Dim dr As DataRow

            ' The list starts with '0' so the IN clause below is never empty, even when the first
            ' query returns no rows.
            PartyList = "'0'"

            For Each dr In dt_temp.Rows
                ' Each code is quoted with inner quotes doubled. InStr on that quoted form skips
                ' codes already added, so each party appears once.
                If InStr(PartyList, "'" & Replace(dr!ord & "", "'", "''") & "'") = 0 Then
                    PartyList = PartyList + ",'" & Replace(dr!ord & "", "'", "''") & "'"
                End If
            Next
            SqlStrPend = SqlStrPend & " and p.ord IN (" & PartyList & ") "
            If InStr(CompanyModule.comptype, "FINANCE") > 0 Then
                SqlStrPend = SqlStrPend & " AND (v.book<>'R' or (v.book='R' and v.credit>0))"
            End If
            ' Entry date and voucher number order keeps myDtPend in date order for the netting
            ' below and for later readers.
            SqlStrPend = SqlStrPend & " order by v.e_date,v.vchno "

            cmd = New OleDbCommand
            cmd.Connection = cn1
            cmd.CommandText = SqlStrPend
            adapt = New OleDbDataAdapter(cmd)
            myDtPend = New DataTable
            adapt.Fill(myDtPend)
            For Each dr In dt_temp.Rows
                ' overdays counts days from the due date to today. A row due ten days ago gets 10,
                ' and a future due date gives a negative number.
                dr("overdays") = DateDiff(DateInterval.Day, dr("duedate"), Today.Date)
                Dim xCalBalAmount As Double = 0
                ' Together with marking matched rows T below, the syncs<>'T' test lets each
                ' adjustment row count against only one pending row.
                Dim xSqlStrPend As String = "ord='" & dr!ord & "' and syncs<>'T' and adjvoucher=" & dr!voucher
                If InStr(CompanyModule.comptype, "FINANCE") > 0 Then
                    xSqlStrPend = xSqlStrPend + " and svoucher=" & dr!svoucher
                End If
                Dim xrows() As DataRow = myDtPend.Select(xSqlStrPend)
                For Each xrow In xrows
                    xCalBalAmount = xCalBalAmount + xrow!final
                    xrow!syncs = "T"
                Next
                ' For a negative final, both branches give final + itemope + sum. For a positive
                ' final, the sum's size is subtracted whatever its sign: final 1000, itemope 0 and
                ' a sum of 300 or -300 both give 700.
                If dr!final < 0 Then
                    If xCalBalAmount < 0 Then
                        dr("balance") = Math.Round(dr!final + dr!itemope + xCalBalAmount, 2)
                    Else
                        dr("balance") = Math.Round(dr!final + dr!itemope + xCalBalAmount, 2)
                    End If
                Else
                    If xCalBalAmount < 0 Then
                        dr("balance") = Math.Round(dr!final - dr!itemope + xCalBalAmount, 2)
                    Else
                        dr("balance") = Math.Round(dr!final - dr!itemope - xCalBalAmount, 2)
                    End If
                End If
            Next

            ' Adjustment rows never matched to a pending row become listing rows of their own.
            Dim xrows1() As DataRow = myDtPend.Select("syncs<>'T'", "")

            For Each xrow1 In xrows1
                ' Rows.Add with no values appends an empty row, which is then taken as the last
                ' row and filled in.
                dt_temp.Rows.Add()
                Dim drx As DataRow = dt_temp.Rows(dt_temp.Rows.Count - 1)
                drx!xxxTemp = "NO"
                drx!ord = xrow1!ord
                drx!ddate = xrow1!ddate
                drx!vcn = xrow1!vcn
                drx!invtype = "I"
                drx!final = xrow1!final
                drx!balance = xrow1!final
                drx!acgroup = ""
                drx!voucher = xrow1!voucher
                drx!svoucher = xrow1!svoucher
                drx!duedays = xrow1!duedays
                drx!duedate = DateAdd(DateInterval.Day, xrow1!duedays, CDate(xrow1!ddate))
                drx!pdless = 0
                drx!mr = xrow1!mr
                drx!rout = xrow1!rout
                drx!area = xrow1!area
                drx!itemiss = 0
                drx!itemope = 0
                drx!readydate = DateAdd(DateInterval.Day, xrow1!duedays, CDate(xrow1!ddate))
                drx!remark = xrow1!remark & String.Empty
                drx!syncs = "N"
                drx!pdc = xrow1!pdc
                drx!unid = xrow1!unid

                ' Ledger details come from the first row Select returns for that party, and Exit
                ' For stops after one copy. The adjustment query only covered parties already in
                ' the table.
                Dim xrow2() As DataRow = dt_temp.Select("ord='" & xrow1!ord & "'")
                For Each ssr In xrow2
                    drx!lname = ssr!lname
                    drx!add = ssr!add
                    drx!add1 = ssr!add1
                    drx!city = ssr!city
                    drx!confir = ssr!confir
                    drx!phone1 = ssr!phone1
                    drx!phone = ssr!phone
                    drx!mobile = ssr!mobile
                    drx!office = ssr!office
                    drx!stno = ssr!stno
                    drx!email = ssr!email
                    drx!rate = ssr!rate
                    drx!ordno = ssr!ordno
                    drx!id = ssr!id
                    drx!larea = ssr!larea
                    drx!lrout = ssr!lrout
                    Exit For

                Next
            Next


            ' myDtPend keeps its rows only for ALL, PENDALL or the nonstarter choice. Otherwise
            ' the Else branch replaces it with an empty table.
            If txtAdjusment.Text = "ALL" Or txtAdjusment.Text = "PENDALL" Or myChoice = "nonstarter" Then

                Dim newPrvId As String = compid
                If myChoice = "nonstarter" Then
                    ' Three earlier company ids are tried in turn, each derived from the last, by
                    ' swapping the id in the connection string. Fill appends to the existing
                    ' myDtPend, and a database that cannot be opened or queried is skipped
                    ' silently.
                    For ij = 0 To 2
                        newPrvId = Get_PreviousAlfaNumericValue(newPrvId)
                        Dim cn2 As OleDb.OleDbConnection
                        cn2 = New OleDbConnection
                        cn2.ConnectionString = connectionString
                        cn2.ConnectionString = Replace(cn2.ConnectionString, compid, newPrvId)
                        Try
                            cn2.Open()
                            cmd = New OleDbCommand
                            cmd.Connection = cn2
                            cmd.CommandText = SqlStrPend
                            adapt = New OleDbDataAdapter(cmd)
                            adapt.Fill(myDtPend)
                        Catch ex As Exception

                        Finally
                            cn2.Close()
                        End Try
                    Next
                End If
            Else
                myDtPend = New DataTable
            End If

            ' Penalty pairs load only in penalty mode. Otherwise the table is emptied, so lookups
            ' find nothing.
            If myWorkAsPenalty = "yes" Then
                cmd = New OleDbCommand
                cmd.Connection = cn1
                cmd.CommandText = "select voucher,svoucher from penalty"
                adapt = New OleDbDataAdapter(cmd)
                myDtPenalty = New DataTable
                adapt.Fill(myDtPenalty)
            Else
                myDtPenalty = New DataTable
            End If
            ' Both strings are rebuilt on every call as filter and sort text naming dt_temp
            ' columns. The starting condition drops rows whose party code is '0'.
            SqlFilter = "ord<>'0' "
            SqlOrderBy = String.Empty


            If txtAdjusment.Text = "PENDING" Or txtAdjusment.Text = "PENDALL" Then
                SqlFilter += " and balance<>0  "
            End If

            ' Val gives 0 for blank or non-numeric text, so no condition is added. A value of 30
            ' adds overdays>=30.
            If Val(txtODday.Text) > 0 Then
                SqlFilter += " and overdays>=" & Val(txtODday.Text) & " "
            End If

            ' Date and due-bill conditions apply only to multi-party listings outside the
            ' dueemisummary choice.
            If meLoadAs <> "single" And myChoice <> "dueemisummary" Then
                If txtFrom.Text = "BILL DATE" Then
                    ' The trimmed text "-  -" counts as no From date, so only the upper bound
                    ' applies. Otherwise myFromDate is used as it stands, because GetData never
                    ' sets it.
                    If Trim(txtDateFrom.Text) = "-  -" Then
                        SqlFilter += " and dDate<='" & Format(myToDate, "dd-MM-yyyy") & "'"
                    Else
                        SqlFilter += " and dDate>='" & Format(myFromDate, "dd-MM-yyyy") & "' and dDate<='" & Format(myToDate, "dd-MM-yyyy") & "'"
                    End If

                ElseIf txtFrom.Text = "DUE DATE" Then
                    If Trim(txtDateFrom.Text) = "-  -" Then
                        SqlFilter += " and dueDate<='" & Format(myToDate, "dd-MM-yyyy") & "'"
                    Else
                        SqlFilter += " and dueDate>='" & Format(myFromDate, "dd-MM-yyyy") & "' and dueDate<='" & Format(myToDate, "dd-MM-yyyy") & "'"
                    End If
                End If

                If txtBills.Text = "DUE" Then
                    SqlFilter += " and dueDate<='" & Format(Today.Date, "dd-MM-yyyy") & "'"
                End If
            End If

            ' Here ord is the chosen sort order, not the party column. Any other value leaves
            ' SqlOrderBy empty.
            If ord = "due_date" Then
                SqlOrderBy = " ddate,VCN"
            ElseIf ord = "party" Then
                SqlOrderBy = " lname,ddate,VCN"
            ElseIf ord = "station" Then
                SqlOrderBy = " city,lname,ddate,VCN"
            End If
            ' Exit Try leaves through Finally, so the connection closes on success as well as on
            ' failure.
            Exit Try

        Catch ex As Exception

        Finally
            If cn1 IsNot Nothing Then cn1.Close()
        End Try
        ' The table is returned even after an error, holding whatever rows were filled before it.
        Return dt_temp
    End Function


End Class
