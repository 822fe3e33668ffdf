' Builds a side-by-side comparison in DGVN between the firm's own purchase records for the period
' myDateFrom to myDateTo and invoice rows imported from a JSON or Excel file the user picks. Each
' data source gets a text column prt set to 'NO', and a row is switched to 'YES' once it has been
' written to the grid. That marker lets the loops group rows by GSTIN and lets later passes see
' only what is left. Own rows come first from mdis, then, after a blank separator row, from
' gstdetail; each is matched to import rows by GSTIN plus invoice number, and unmatched rows on
' either side are shown in red shades. Import rows never matched by either pass are appended at
' the end, while the wait form is shown and the form stays disabled until the Finally block
' restores both.
Imports Google.Apis.Gmail.v1.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Web.UI.WebControls
Imports Ionic.Zip
Imports MaterialSkin
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports OfficeOpenXml
Imports System.Net.Mail
Imports System.Web
Imports WelsaVel.ImportFromExcel
Imports WavesWhatsApp

Partial Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Relies on form-level state set elsewhere: myDateFrom and myDateTo bound the period, DataFrom
    ''' selects the SQL text, connectionString opens the database and currencyFormat formats every
    ''' amount cell.
    ''' </summary>
    Public Sub Fill_Ledger_NewFormat_GSTR2_Compare()
        Call Align_DGV_NewFormat_GSTR2_Compare()
        ' meAs and the button caption are form state switched to this comparison mode before any
        ' data is read.
        meAs = "gstr2compare"
        btnExpotOnly.Text = "Comparison Only"
        pleasewaitform.lblMsg1.Text = "Generating Summary"
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.Refresh()
        ' Input stays blocked from here until the Finally block at the end re-enables the form,
        ' whichever way the queries end.
        Me.Enabled = False
        ' Cells below are addressed by column name, so DGVN must already have voucher, unid,
        ' vchType, ORDNO, mth, yr, NAME, gstin, invno, invdate, amount and the O-prefixed import
        ' columns.
        DGVN.Rows.Clear()
        ' dsjson holds the imported data under the table name invoice for both file types, so
        ' later code branches on the extension only when picking column names.
        Dim dsjson As New DataSet
        Dim path As String = String.Empty
        Try
            ' If the dialog is cancelled, FileName is empty, so path stays empty and every import
            ' comparison below is skipped; each own row then counts as unmatched and is coloured
            ' red.
            Dim openfd As New OpenFileDialog With {.Title = "Select Waves Format File to import", .InitialDirectory = My.Application.Info.DirectoryPath & "\reports", .Filter = "Excel & Json|*.xlsx;*.json"}
            openfd.ShowDialog()
            path = openfd.FileName
            If path.ToString.Length > 0 Then
                If IO.Path.GetExtension(path) = ".json" Then
                    ' The later Select filters need this invoice table to have prt, ctin, invno,
                    ' cname, invdt and invamt columns.
                    dsjson = GetDatasetFromJson("invoice", IO.File.ReadAllText(path))
                Else
                    Dim excon As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & path & ";Extended Properties=Excel 12.0;"
                    Dim excn As New OleDbConnection(excon)
                    excn.Open()
                    Try
                        Dim dt As New DataTable
                        dt = excn.GetSchema("Tables")
                        ' The literal 'NO' AS PRT prepends a marker column to the sheet, so the
                        ' sheet's own columns start at index 1; the first table listed by
                        ' GetSchema is loaded as invoice.
                        excon = "SELECT 'NO' AS PRT,* FROM [" & dt.Rows(0)("TABLE_NAME").ToString & "] "
                        Dim adpi As New OleDbDataAdapter(excon, excn)
                        adpi.Fill(dsjson, "invoice")
                        ' The second listed table is loaded as note; a workbook with only one
                        ' table throws here, the exception is swallowed, and the invoice table
                        ' already filled is kept.
                        excon = "SELECT 'NO' AS PRT,* FROM [" & dt.Rows(1)("TABLE_NAME").ToString & "] "
                        Dim adpn As New OleDbDataAdapter(excon, excn)
                        adpn.Fill(dsjson, "note")
                    Catch ex As Exception

                    End Try
                    excn.Close()
                End If
            End If
        Catch
        End Try
        Dim sql As String = String.Empty
        Dim sqlServer As String = String.Empty
        Dim con As New OleDbConnection
        con.ConnectionString = connectionString
        ' Everything from here runs in Try/Finally without a Catch, so an exception still reaches
        ' the caller, but only after the connection is closed and the UI restored.
        Try
        con.Open()
        ' The two statements differ only in how the type column is bracketed for the two DataFrom
        ' sources; both keep vouchers of type P with account 'Y' and canc not 'Y', ordered by
        ' lname so GSTIN groups come out in name order.
        If DataFrom = "server" Then
            sql = "select 'NO' AS prt,m.unid,m.[type],m.vcn,m.date,m.voucher,m.salun,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque,l.lname,l.paradd,l.gstno,l.gsttype from mdis as m,ledgername as l where l.id=m.codep AND m.date>=? and m.date<=? AND m.[type]='P' and m.account='Y' and m.canc<>'Y' order by l.lname,m.[type],m.date,m.vcn "
        Else
            sql = "select 'NO' AS prt,m.unid,m.type,m.vcn,m.date,m.voucher,m.salun,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque,l.lname,l.paradd,l.gstno,l.gsttype from mdis as m,ledgername as l where l.id=m.codep AND m.date>=? and m.date<=? AND [m.type]='P' and m.account='Y' and m.canc<>'Y' order by l.lname,m.type,m.date,m.vcn "
        End If
        Dim cmd As New OleDbCommand
        cmd.Connection = con
        cmd.CommandText = sql
        ' OleDb binds ? placeholders by position, not by name, so the from date must be added
        ' before the to date.
        cmd.Parameters.AddWithValue("@df", myDateFrom)
        cmd.Parameters.AddWithValue("@dt", myDateTo)
        Dim adp As New OleDbDataAdapter(cmd)
        Dim ds As New DataSet
        adp.Fill(ds, "led")
        Dim count As Integer = 0
        ' row is a group counter, not a grid index: it rises once per GSTIN group and its parity
        ' picks DarkRed or Red, so unmatched rows of adjacent groups alternate shade.
        Dim row As Double = 1
        If ds.Tables("led").Rows.Count > 0 Then
            For Each dr As DataRow In ds.Tables("led").Rows
                ' Only a row still marked NO starts a group; it pulls every row with the same
                ' gstno and marks them YES, so each GSTIN is emitted once, at its first row.
                ' Example: rows A (gst1), B (gst2), C (gst1) are written as A, C, then B.
                If dr("prt") = "NO" Then
                    Dim drr() As DataRow
                    drr = ds.Tables("led").Select("gstno='" & dr("gstno") & "'")
                    For Each drow As DataRow In drr
                        count += 1
                        DGVN.Rows.Add()
                        With DGVN.Rows(DGVN.Rows.Count - 1)
                            .Cells("voucher").Value = drow("voucher")
                            .Cells("unid").Value = drow("unid")
                            .Cells("vchType").Value = drow("type")
                            .Cells("ORDNO").Value = ""
                            ' mth and yr receive the period start and end dates.
                            .Cells("mth").Value = myDateFrom
                            .Cells("yr").Value = myDateTo
                            .Cells("NAME").Value = drow("lname")
                            .Cells("gstin").Value = drow("gstno")
                            .Cells("invno").Value = drow("vcn")
                            .Cells("invdate").Value = Format(drow("date"), "dd-MMM-yy")
                            ' On a freshly added row the amount cell is empty and Val gives 0, so
                            ' the result is the sum of the five payment columns; appending
                            ' String.Empty turns DBNull into an empty string that Val reads as 0.
                            ' Example: cash 100, final 500, cards and cheque 0 gives 600 formatted
                            ' with currencyFormat.
                            .Cells("amount").Value = Format(Val(.Cells("amount").Value & String.Empty) + (Val(drow("cash") & String.Empty) + Val(drow("final") & String.Empty) + Val(drow("amtCard1") & String.Empty) + Val(drow("amtCard2") & String.Empty) + Val(drow("amtCheque") & String.Empty)), currencyFormat)
                            Dim found As Boolean = False
                            If path.Length > 0 Then
                                If IO.Path.GetExtension(path) = ".json" Then
                                    Try
                                        Dim drR2() As DataRow
                                        ' Only import rows not yet used are considered, matched on
                                        ' GSTIN and invoice number; if several match, each
                                        ' overwrites the O cells so the last one is shown, and all
                                        ' are marked YES so none reappears as import-only.
                                        drR2 = dsjson.Tables("invoice").Select("prt='NO' and ctin='" & drow("gstno") & "' AND invno='" & drow("vcn") & "'", "")
                                        For Each drrow2 In drR2
                                            .Cells("Oname").Value = drrow2("cname")
                                            .Cells("Ogstin").Value = drrow2("ctin")
                                            .Cells("Oinvno").Value = drrow2("invno")
                                            .Cells("Oinvdate").Value = Format(drrow2("invdt"), "dd-MMM-yy")
                                            .Cells("Oinvamount").Value = Format(Val(drrow2("invamt") & String.Empty), currencyFormat)
                                            drrow2("prt") = "YES"
                                            found = True
                                        Next
                                    Catch ex2 As Exception
                                        ' An import table lacking the expected columns throws on
                                        ' every row; testing count = 1 shows the message only when
                                        ' the first own row fails, and later failures pass
                                        ' silently.
                                        If count = 1 Then
                                            MsgBox("Import file is not in proper format")
                                        End If
                                    End Try
                                Else
                                    Try
                                        Dim drR2() As DataRow
                                        ' Excel rows are matched with f3 against the GSTIN and f6
                                        ' against the invoice number; F2, f9 and f10 supply the
                                        ' name, date and amount shown, the date text being parsed
                                        ' by Convert.ToDateTime.
                                        drR2 = dsjson.Tables("invoice").Select("prt='NO' and f3='" & drow("gstno") & "' AND f6='" & drow("vcn") & "'", "")
                                        For Each drrow2 In drR2
                                            .Cells("Oname").Value = drrow2("F2")
                                            .Cells("Ogstin").Value = drrow2("f3")
                                            .Cells("Oinvno").Value = drrow2("f6")
                                            .Cells("Oinvdate").Value = Format(Convert.ToDateTime(drrow2("f9")), "dd-MMM-yy")
                                            .Cells("Oinvamount").Value = Format(Val(drrow2("f10") & String.Empty), currencyFormat)
                                            drrow2("prt") = "YES"
                                            found = True
                                        Next
                                    Catch ex2 As Exception
                                        If count = 1 Then
                                            MsgBox("Import file is not in proper format")
                                        End If
                                    End Try
                                End If
                            End If
                            ' Only own rows with no import match are coloured; matched rows keep
                            ' the grid's default colour.
                            If found = False Then
                                If row Mod 2 = 0 Then
                                    .DefaultCellStyle.ForeColor = Color.DarkRed
                                Else
                                    .DefaultCellStyle.ForeColor = Color.Red
                                End If
                            End If
                        End With
                        ' Marking YES here stops the outer loop from starting this GSTIN group
                        ' again when it reaches the row.
                        drow("prt") = "YES"
                    Next
                    ' After a group's own rows, import rows with the same GSTIN still unmatched
                    ' are listed beneath it with voucher 0, so invoices found only in the import
                    ' sit next to the party's own entries.
                    If path.Length > 0 AndAlso dsjson.Tables("invoice") IsNot Nothing Then
                        Dim dra() As DataRow
                        dra = dsjson.Tables("invoice").Select("prt='NO' and " & If(IO.Path.GetExtension(path) = ".json", "ctin", "f3") & "='" & dr("gstno") & "'", "")
                        For Each dro As DataRow In dra
                            ' A row is listed only if its second column reads as a positive
                            ' number; for Excel that is the first sheet column because PRT takes
                            ' index 0, so blank or non-numeric rows are skipped and stay NO.
                            If Val(dro(1) & String.Empty) > 0 Then
                                DGVN.Rows.Add()
                                With DGVN.Rows(DGVN.Rows.Count - 1)
                                    .Cells("voucher").Value = 0
                                    If IO.Path.GetExtension(path) = ".json" Then
                                        .Cells("Oname").Value = dro("cname")
                                        .Cells("Ogstin").Value = dro("ctin")
                                        .Cells("Oinvno").Value = dro("invno")
                                        .Cells("Oinvdate").Value = Format(Convert.ToDateTime(dro("invdt")), "dd-MMM-yy")
                                        .Cells("Oinvamount").Value = Format(Val(dro("invamt") & String.Empty), currencyFormat)
                                    Else
                                        .Cells("Oname").Value = dro("F2")
                                        .Cells("Ogstin").Value = dro("f3")
                                        .Cells("Oinvno").Value = dro("f6")
                                        .Cells("Oinvdate").Value = Format(Convert.ToDateTime(dro("f9")), "dd-MMM-yy")
                                        .Cells("Oinvamount").Value = Format(Val(dro("f10") & String.Empty), currencyFormat)
                                    End If
                                    If row Mod 2 = 0 Then
                                        .DefaultCellStyle.ForeColor = Color.DarkRed
                                    Else
                                        .DefaultCellStyle.ForeColor = Color.Red
                                    End If
                                End With
                                dro("prt") = "YES"
                            End If
                        Next
                    End If
                    row += 1
                End If
            Next
        End If
        ' A blank row separates the mdis section from the gstdetail section; it carries only the
        ' period dates.
        DGVN.Rows.Add()
        With DGVN.Rows(DGVN.Rows.Count - 1)
            .Cells("voucher").Value = ""
            .Cells("unid").Value = ""
            .Cells("vchType").Value = ""
            .Cells("ORDNO").Value = ""
            .Cells("mth").Value = myDateFrom
            .Cells("yr").Value = myDateTo
            .Cells("NAME").Value = ""
            .Cells("gstin").Value = ""
            .Cells("invno").Value = ""
            .Cells("invdate").Value = ""
            .Cells("amount").Value = ""
            .Cells("Oname").Value = ""
            .Cells("Ogstin").Value = ""
            .Cells("Oinvno").Value = ""
            .Cells("Oinvdate").Value = ""
            .Cells("Oinvamount").Value = ""
        End With
        Dim cmd4 As New OleDbCommand
        If DataFrom = "server" Then
            ' Reads gstdetail lines with mybook 'I' and non-zero igsta or sgsta for parties with a
            ' GSTIN; joining vouchers only on e_no 1 gives one party per voucher, and the GROUP BY
            ' folds repeated detail lines together while differing igstp, cgstp or sgstp values
            ' still give separate rows.
            cmd4.CommandText = "select 'NO' AS prt,v.unid,d.pamount,d.[etype],d.[mybook],D.gsttype as tax,D.VCN,d.voucher,d.pdate,d.invno,d.invdate,l.lname,l.paradd,l.gstno,l.gsttype from (gstdetail as d left join vouchers as v on (v.voucher=d.voucher and v.e_no=1)) left join ledgername as l on (l.id=v.pcode ) where d.pdate>=? and d.pdate<=? and (d.mybook='I') and (d.igsta<>0 or d.sgsta<>0) and l.gstno<>'' group by d.vcn,d.pdate,l.lname,l.paradd,l.gstno,l.gsttype,d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook,d.gsttype,d.pamount,d.invno,d.invdate,d.voucher,v.unid order by d.pdate,d.vcn"
        Else
            cmd4.CommandText = "select 'NO' AS prt,v.unid,d.pamount,d.[etype],d.[mybook],D.gsttype as tax,D.VCN,d.voucher,d.pdate,d.invno,d.invdate,l.lname,l.paradd,l.gstno,l.gsttype from (gstdetail as d left join vouchers as v on (v.voucher=d.voucher and v.e_no=1)) left join ledgername as l on (l.id=v.pcode ) where d.pdate>=? and d.pdate<=? and (d.mybook='I') and (d.igsta<>0 or d.sgsta<>0) and l.gstno<>'' group by d.vcn,d.pdate,l.lname,l.paradd,l.gstno,l.gsttype,d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook,d.gsttype,d.pamount,d.invno,d.invdate,d.voucher,v.unid order by d.pdate,d.vcn"
        End If
        cmd4.Connection = con
        cmd4.Parameters.AddWithValue("@df", myDateFrom)
        cmd4.Parameters.AddWithValue("@dt", myDateTo)
        Dim adp4 As New OleDbDataAdapter(cmd4)
        Dim dt4 As New DataTable
        adp4.Fill(dt4)
        ' count and row restart so the format message and the shade alternation apply afresh to
        ' this section.
        count = 0
        row = 1
        If dt4.Rows.Count > 0 Then

            For Each dr4 As DataRow In dt4.Rows
                If dr4("prt") = "NO" Then
                    ' Same grouping as the first section: each GSTIN's rows are emitted together
                    ' once and marked YES.
                    Dim drr4() As DataRow = dt4.Select("gstno='" & dr4("gstno") & "'")
                    For Each drow4 In drr4
                        count += 1
                        DGVN.Rows.Add()
                        With DGVN.Rows(DGVN.Rows.Count - 1)
                            .Cells("voucher").Value = drow4("voucher")
                            .Cells("unid").Value = drow4("unid")
                            ' vchType shows mybook here, where the first section shows the mdis
                            ' type.
                            .Cells("vchType").Value = drow4("mybook")
                            .Cells("ORDNO").Value = ""
                            .Cells("mth").Value = myDateFrom
                            .Cells("yr").Value = myDateTo
                            .Cells("NAME").Value = drow4("lname")
                            .Cells("gstin").Value = drow4("gstno")
                            ' The invoice number shown and matched is vcn, and the date shown is
                            ' pdate, the same fields the import rows are compared against.
                            .Cells("invno").Value = drow4("vcn")
                            .Cells("invdate").Value = Format(drow4("pdate"), "dd-MMM-yy")
                            ' The amount is pamount alone, since the new row's amount cell starts
                            ' empty.
                            .Cells("amount").Value = Format(Val(.Cells("amount").Value & String.Empty) + Val(drow4("pamount") & String.Empty), currencyFormat)
                            Dim found As Boolean = False
                            If path.Length > 0 Then
                                If IO.Path.GetExtension(path) = ".json" Then
                                    Try
                                        Dim drR2() As DataRow
                                        ' Import rows already used by the mdis section are marked
                                        ' YES and so cannot match a second time here.
                                        drR2 = dsjson.Tables("invoice").Select("prt='NO' and ctin='" & drow4("gstno") & "' AND invno='" & drow4("vcn") & "'", "")
                                        For Each drrow2 In drR2
                                            .Cells("Oname").Value = drrow2("cname")
                                            .Cells("Ogstin").Value = drrow2("ctin")
                                            .Cells("Oinvno").Value = drrow2("invno")
                                            .Cells("Oinvdate").Value = Format(drrow2("invdt"), "dd-MMM-yy")
                                            .Cells("Oinvamount").Value = Format(Val(drrow2("invamt") & String.Empty), currencyFormat)
                                            drrow2("prt") = "YES"
                                            found = True
                                        Next
                                    Catch ex2 As Exception
                                        If count = 1 Then
                                            MsgBox("Import file is not in proper format")
                                        End If
                                    End Try
                                Else
                                    Try
                                        Dim drR2() As DataRow
                                        drR2 = dsjson.Tables("invoice").Select("prt='NO' and f3='" & drow4("gstno") & "' AND f6='" & drow4("vcn") & "'", "")
                                        For Each drrow2 In drR2
                                            .Cells("Oname").Value = drrow2("F2")
                                            .Cells("Ogstin").Value = drrow2("f3")
                                            .Cells("Oinvno").Value = drrow2("f6")
                                            .Cells("Oinvdate").Value = Format(Convert.ToDateTime(drrow2("f9")), "dd-MMM-yy")
                                            .Cells("Oinvamount").Value = Format(Val(drrow2("f10") & String.Empty), currencyFormat)
                                            drrow2("prt") = "YES"
                                            found = True
                                        Next
                                    Catch ex2 As Exception
                                        If count = 1 Then
                                            MsgBox("Import file is not in proper format")
                                        End If
                                    End Try
                                End If
                            End If
                            If found = False Then
                                If row Mod 2 = 0 Then
                                    .DefaultCellStyle.ForeColor = Color.DarkRed
                                Else
                                    .DefaultCellStyle.ForeColor = Color.Red
                                End If
                            End If
                        End With
                        drow4("prt") = "YES"
                    Next
                    ' Leftover import rows for this GSTIN go under the group as in the first
                    ' section, with voucher 0.
                    If path.Length > 0 AndAlso dsjson.Tables("invoice") IsNot Nothing Then
                        Dim dra() As DataRow
                        dra = dsjson.Tables("invoice").Select("prt='NO' and " & If(IO.Path.GetExtension(path) = ".json", "ctin", "f3") & "='" & dr4("gstno") & "'", "")
                        For Each dro As DataRow In dra
                            If Val(dro(1) & String.Empty) > 0 Then
                                DGVN.Rows.Add()
                                With DGVN.Rows(DGVN.Rows.Count - 1)
                                    .Cells("voucher").Value = 0
                                    If IO.Path.GetExtension(path) = ".json" Then
                                        .Cells("Oname").Value = dro("cname")
                                        .Cells("Ogstin").Value = dro("ctin")
                                        .Cells("Oinvno").Value = dro("invno")
                                        .Cells("Oinvdate").Value = Format(Convert.ToDateTime(dro("invdt")), "dd-MMM-yy")
                                        .Cells("Oinvamount").Value = Format(Val(dro("invamt") & String.Empty), currencyFormat)
                                    Else
                                        .Cells("Oname").Value = dro("F2")
                                        .Cells("Ogstin").Value = dro("f3")
                                        .Cells("Oinvno").Value = dro("f6")
                                        .Cells("Oinvdate").Value = Format(Convert.ToDateTime(dro("f9")), "dd-MMM-yy")
                                        .Cells("Oinvamount").Value = Format(Val(dro("f10") & String.Empty), currencyFormat)
                                    End If
                                    If row Mod 2 = 0 Then
                                        .DefaultCellStyle.ForeColor = Color.DarkRed
                                    Else
                                        .DefaultCellStyle.ForeColor = Color.Red
                                    End If
                                End With
                                dro("prt") = "YES"
                            End If
                        Next
                    End If
                    ' The shade counter moves on once per GSTIN group of this section.
                    row += 1
                End If
            Next
        End If
        ' Final pass: every import row still NO, sorted by cname or F2, is listed as import-only
        ' in plain Red, with no alternation because it belongs to no group.
        If path.Length > 0 AndAlso dsjson.Tables("invoice") IsNot Nothing Then
            ' Any error in this pass, such as a missing column, is swallowed so the grid built so
            ' far is kept.
            Try
                Dim dra() As DataRow
                dra = dsjson.Tables("invoice").Select("prt='NO'", If(IO.Path.GetExtension(path) = ".json", "cname", "F2"))
                For Each dro As DataRow In dra
                    ' The same positive second-column test applies, so rows skipped earlier for
                    ' that reason are skipped here too.
                    If Val(dro(1) & String.Empty) > 0 Then
                        DGVN.Rows.Add()
                        With DGVN.Rows(DGVN.Rows.Count - 1)
                            .Cells("voucher").Value = 0
                            If IO.Path.GetExtension(path) = ".json" Then
                                .Cells("Oname").Value = dro("cname")
                                .Cells("Ogstin").Value = dro("ctin")
                                .Cells("Oinvno").Value = dro("invno")
                                .Cells("Oinvdate").Value = Format(Convert.ToDateTime(dro("invdt")), "dd-MMM-yy")
                                .Cells("Oinvamount").Value = Format(Val(dro("invamt") & String.Empty), currencyFormat)
                            Else
                                .Cells("Oname").Value = dro("F2")
                                .Cells("Ogstin").Value = dro("f3")
                                .Cells("Oinvno").Value = dro("f6")
                                .Cells("Oinvdate").Value = Format(Convert.ToDateTime(dro("f9")), "dd-MMM-yy")
                                .Cells("Oinvamount").Value = Format(Val(dro("f10") & String.Empty), currencyFormat)
                            End If

                            .DefaultCellStyle.ForeColor = Color.Red
                        End With
                        dro("prt") = "YES"
                    End If
                Next
            Catch ex As Exception

            End Try
        End If
        Finally
            ' Runs on success and on failure: closes the connection, re-enables the form and
            ' closes both wait forms.
            con.Close()
            Me.Enabled = True
            pleasewaitform.Close()
            WaitShadow.Close()
        End Try
        ' Focus moves to the grid only after the wait forms have closed.
        DGVN.Focus()
    End Sub

End Class
