' Posts a purchase-type bill into the vouchers table as a set of debit and credit rows that share
' the header's voucher value. BillUpdate_Accounts_Purchase reads the header from the first row of
' mdisDt and the item lines from disDt. It sums the items into disc_dt in two passes keyed by tax
' code and rate, and makes sure a matching J52 row and its ledgers exist in supportall before
' anything is posted. Rows are then written in a fixed order: party or 2001 rows, an optional
' store total, one purchase row per summary row with its tax and excise rows, round-off, and up to
' three other charges. A running counter numbers them, and a closing update fills any empty pcode1
' of the voucher with the last purchase code posted.
#Region " Imports "
Imports System.Data.OleDb

#End Region

Partial Module transactionmodule
    ''' <summary>
    ''' Only row 0 of mdisDt is read, as the bill header, and it must carry Type, final, cash,
    ''' salun, taxun, ltype, status, codep, voucher, Date, ceby, cedt, cmby, cmdt, vcn, Round and
    ''' the othamt, othcode and otheffect fields 1 to 3. disDt holds the item lines and must carry
    ''' tax, ssta, flag, godwon, mfritem, ammmount, sstaamo and exiamo. Every row inserted here
    ''' takes its voucher column from the header.
    ''' </summary>
    Public Sub BillUpdate_Accounts_Purchase(ByVal mdisDt As DataTable, ByVal disDt As DataTable, ByRef voucherno As Double, ByVal entryno As String)
        ' The outer Try catches only errors that no inner Try handles, such as the header reads,
        ' the grouping queries, the supportall lookups and the closing update.
        Try
            ' r is reused, first as SQL text and later as a DataTable.Select filter, so each block
            ' rebuilds it before use.
            Dim book, type, r As String
            ' book and type are set once per bill from the header Type, and every voucher row of
            ' the bill is written with the same pair.
            book = ""
            type = ""
            Dim Mycomm As OleDbCommand
            Dim sno As String = String.Empty
            ' disc takes supportall.disc2o for the header's salun code. It stays 0 when salun is
            ' empty, when no supportall row matches, or when disc2o is null. Later, disc = 1 folds
            ' tax into the purchase row, and disc = 0 lets T-coded groups get a separate tax row.
            ' Any other value does neither.
            Dim disc As Integer = 0
            Dim j As Double
            ' j is the running entry number. Each inserted voucher row increments it just before
            ' binding, so rows get e_no and eno of 1, 2, 3 and so on in the order they are
            ' written.
            j = 0
            Dim Mment As String = String.Empty
            ' stsearch has no local declaration, so it lives at module scope and keeps its value
            ' after the call. It is reset here and reused below as the flag for whether a J52 row
            ' was found.
            stsearch = False
            ' Mment carries the account for the separate tax row. In the posting loop it is
            ' overwritten from mfrmisc2, or from the matching tcode, before any tax row uses it.
            Mment = 400

            ' SUN and TUN receive the header's salun and taxun. When salun is set they are copied
            ' onto every summary row, and that takes those rows out of the J52 lookup.
            Dim SUN As String = String.Empty
            Dim TUN As String = String.Empty
            Dim scode1 As String = String.Empty
            Dim sname As String = String.Empty
            Dim tcode1 As String = String.Empty
            Dim tname As String = String.Empty
            Dim CCODE1 As String = String.Empty
            Dim sname1 As String = String.Empty
            ' CCODE1, scode1 and tcode1 start at 200, 300 and 400. They are replaced only when
            ' supportall already holds J5 or J6 rows, and they become the codes of a newly created
            ' J52 entry and its ledgers.
            CCODE1 = 200
            scode1 = 300
            tcode1 = 400

            Dim taxpercentage As Double
            Dim taxtype As String
            ' supaccoun and dr are used only on the creation path, to read the highest existing
            ' J5/J6 entry.
            Dim supaccoun As DataSet
            Dim dr As DataRow
            ' SCr is the side the party row takes. SDr is its opposite and decides the side of the
            ' store total row. Both are set from the header Type and the sign of final + cash.
            Dim SCr As String = String.Empty
            Dim SDr As String = String.Empty

            ' disc_dt is the working summary table, with one row per tax group. rate_qty_dis holds
            ' the summed ammmount, sstaamo the summed tax and excise the summed exiamo. The other
            ' columns decide which accounts each row posts to. It is filled once from disDt and
            ' then regrouped from a copy of itself.
            Dim disc_dt As DataTable = New DataTable
            disc_dt.Columns.Add("rate_qty_dis", GetType(Double))
            disc_dt.Columns.Add("sstaamo", GetType(Double))
            disc_dt.Columns.Add("excise", GetType(Double))
            disc_dt.Columns.Add("ssta", GetType(Double))
            disc_dt.Columns.Add("tax", GetType(String))
            disc_dt.Columns.Add("flag", GetType(String))
            disc_dt.Columns.Add("mfrmisc1", GetType(String))
            disc_dt.Columns.Add("mfrmisc2", GetType(String))
            disc_dt.Columns.Add("godwon", GetType(String))

            ' mdisDt must have at least one row. With none, Rows(0) throws and the outer Catch
            ' shows the message box.
            Dim Selectmdr As DataRow = mdisDt.Rows(0)
            ' DB is opened once here and every voucher insert and the closing update use it. The
            ' supportall creation path and the ledger checks open separate connections of their
            ' own.
            Dim DB As OleDbConnection = New OleDbConnection
            DB.ConnectionString = ConnectionString
            DB.Open()

            ' Only these six header types are posted. For any other Type the method just closes DB
            ' and calls __TempConnection_Delete.
            If Selectmdr("Type").ToString = "P" Or Selectmdr("Type").ToString = "B" _
                Or Selectmdr("Type").ToString = "Q" Or Selectmdr("Type").ToString = "C" Or Selectmdr("Type").ToString = "CP" Or Selectmdr("Type").ToString = "DP" Then

                ' P and CP both use book A and type YE, and put the party on Cr when final + cash
                ' is zero or positive. For example, final 1000 and cash 0 give SCr Cr and SDr Dr,
                ' while a total of -500 gives SCr Dr.
                If Selectmdr("Type").ToString = "P" Then
                    book = "A"
                    type = "YE"
                    If Selectmdr("final") + Selectmdr("cash") < 0 Then
                        SCr = "Dr"
                        SDr = "Cr"
                    Else
                        SCr = "Cr"
                        SDr = "Dr"
                    End If
                ElseIf Selectmdr("Type").ToString = "C" Then
                    ' C uses book E and type YF, with the same orientation as P: a non-negative
                    ' final + cash puts the party on Cr.
                    book = "E"
                    type = "YF"
                    If Selectmdr("final") + Selectmdr("cash") < 0 Then
                        SCr = "Dr"
                        SDr = "Cr"
                    Else
                        SCr = "Cr"
                        SDr = "Dr"
                    End If
                ElseIf Selectmdr("Type").ToString = "CP" Then
                    book = "A"
                    type = "YE"
                    If Selectmdr("final") + Selectmdr("cash") < 0 Then
                        SCr = "Dr"
                        SDr = "Cr"
                    Else
                        SCr = "Cr"
                        SDr = "Dr"
                    End If
                ElseIf Selectmdr("Type").ToString = "DP" Then
                    ' DP, like B and Q below, uses book D and type YB with the orientation
                    ' flipped. A non-negative total puts the party on Dr, so a total of 500 gives
                    ' SCr Dr where a P bill would give Cr.
                    book = "D"
                    type = "YB"
                    If Selectmdr("final") + Selectmdr("cash") < 0 Then
                        SCr = "Cr"
                        SDr = "Dr"
                    Else
                        SCr = "Dr"
                        SDr = "Cr"
                    End If
                ElseIf Selectmdr("Type").ToString = "B" Or Selectmdr("Type").ToString = "Q" Then
                    book = "D"
                    type = "YB"
                    If Selectmdr("final") + Selectmdr("cash") < 0 Then
                        SCr = "Cr"
                        SDr = "Dr"
                    Else
                        SCr = "Dr"
                        SDr = "Cr"
                    End If
                End If

                ' When salun is set, the bill carries its own purchase and tax codes. Otherwise
                ' SUN and TUN are blanked, and every summary row later resolves its accounts
                ' through the J52 lookup.
                If Selectmdr("salun") <> "" Then
                    SUN = Selectmdr("salun")
                    TUN = Selectmdr("taxun")
                    ' disc2o is read with a parameterised query on the salun code. If no row comes
                    ' back, disc keeps its initial 0.
                    r = "select disc2o from supportall where scode=?"
                    Dim drr As OleDbDataAdapter
                    Dim ds As DataSet
                    drr = New OleDbDataAdapter(r, DB)
                    drr.SelectCommand.Parameters.AddWithValue("@scode", SUN)
                    ds = New DataSet()
                    drr.Fill(ds, "sp")
                    If ds.Tables("sp").Rows.Count > 0 Then
                        If Not IsDBNull(ds.Tables("sp").Rows(0)("disc2o")) Then
                            ' Assigning to the Integer disc converts disc2o with rounding, so a
                            ' stored value of 0.6 also becomes 1 and turns on tax folding.
                            disc = ds.Tables("sp").Rows(0)("disc2o")
                        Else
                            disc = 0
                        End If
                    End If
                Else
                    SUN = ""
                    TUN = ""
                End If

                '''''''' VAT PROCESS START '''''''

                Dim Query = From p In disDt
                            Group By tax = p.Field(Of String)("tax"), ssta = p.Field(Of Double)("ssta"),
                                flag = p.Field(Of String)("flag"), godwon = p.Field(Of String)("godwon"), mfritem = p.Field(Of String)("mfritem") Into g = Group
                            Where mfritem <> "DELETE" And mfritem <> "CANCEL"
                            Select ssta, tax, flag, godwon,
                                rate_qty_dis = g.Sum(Function(p) p.Field(Of Double)("ammmount")),
                                sstaamo = g.Sum(Function(p) p.Field(Of Double)("sstaamo")),
                                excise = g.Sum(Function(p) p.Field(Of Double)("exiamo"))

                ' Query groups disDt by tax, ssta, flag, godwon and mfritem. It drops groups whose
                ' mfritem is DELETE or CANCEL, and sums ammmount, sstaamo and exiamo per group.
                ' Field(Of Double) throws on a null value, so item rows must carry numbers in ssta
                ' and in the three summed columns. Each group becomes one disc_dt row here.
                For Each grp In Query
                    ' Rows.Add with no values appends an empty row. The row is then addressed as
                    ' the last row and filled column by column.
                    disc_dt.Rows.Add()
                    Dim Mydisc_dt As DataRow = disc_dt.Rows(disc_dt.Rows.Count - 1)
                    ' For type P, groups with flag "9" are stored negated, so they subtract from
                    ' lines of the same tax code and rate once the second pass merges them. A
                    ' normal group of 1000 and a flag 9 group of 200 end up as 800.
                    If Selectmdr("Type").ToString = "P" And grp.flag = "9" Then
                        Mydisc_dt("rate_qty_dis") = grp.rate_qty_dis * -1
                        Mydisc_dt("sstaamo") = grp.sstaamo * -1
                        Mydisc_dt("excise") = grp.excise * -1
                    Else
                        Mydisc_dt("rate_qty_dis") = grp.rate_qty_dis
                        Mydisc_dt("sstaamo") = grp.sstaamo
                        Mydisc_dt("excise") = grp.excise
                    End If
                    ' ssta is carried unchanged and stays part of the grouping key in the second
                    ' pass, so the same tax code at two rates gives two rows.
                    Mydisc_dt("ssta") = grp.ssta
                    If Selectmdr("ltype") = "P" Then
                        Mydisc_dt("tax") = IIf(Setting.PurInExAccount = "Y", grp.tax, Mid(grp.tax, 1, 1) & "E" & Mid(grp.tax, 3, 1))
                    ElseIf Selectmdr("ltype") = "I" Then
                        Mydisc_dt("tax") = Left(grp.tax, 1) & "IS"
                    ElseIf Selectmdr("ltype") = "E" Then
                        Mydisc_dt("tax") = Left(grp.tax, 1) & "ES"
                    End If
                    ' flag is stored but is not part of the second grouping, so the regrouped rows
                    ' lose it.
                    Mydisc_dt("flag") = grp.flag
                    ' Every row of the bill gets the same mfrmisc1 and mfrmisc2, taken from the
                    ' header. They are empty unless salun was set.
                    Mydisc_dt("mfrmisc1") = SUN
                    Mydisc_dt("mfrmisc2") = TUN
                    ' The store code is kept only when item-wise other-account posting is on and
                    ' the store code is not "0". Otherwise godwon is blanked, so groups that
                    ' differ only by store merge in the second pass.
                    If Setting.StoreItemWise_OtherAccount = "Y" And Setting.StoreItemWise_StoreCode <> "0" Then
                        Mydisc_dt("godwon") = grp.godwon
                    Else
                        Mydisc_dt("godwon") = String.Empty
                    End If
                Next

                ' The second pass regroups by tax, ssta, mfrmisc1, mfrmisc2 and godwon, leaving
                ' out flag. This merges the negated flag 9 rows into their partners, along with
                ' any groups whose tax codes became equal through the ltype mapping. Nothing
                ' happens when every item was DELETE or CANCEL.
                If disc_dt.Rows.Count > 0 Then
                    Dim COPY_SST As DataTable = New DataTable
                    ' The grouping runs over a copy because disc_dt is cleared and refilled inside
                    ' the loop that consumes the query. Grouping disc_dt itself would read rows
                    ' that are being removed and added.
                    COPY_SST = disc_dt.Copy()

                    ' Rows.Clear keeps the column schema, so the refilled rows use the same
                    ' columns. flag is not set again and stays DBNull.
                    disc_dt.Rows.Clear()
                    Dim Query1 = From p In COPY_SST
                                 Group By tax = p.Field(Of String)("tax"), ssta = p.Field(Of Double)("ssta"), mfrmisc1 = p.Field(Of String)("mfrmisc1"), mfrmisc2 = p.Field(Of String)("mfrmisc2"), godwon = p.Field(Of String)("godwon") Into g = Group
                                 Select ssta, tax, mfrmisc1, mfrmisc2, godwon,
                                     rate_qty_dis = g.Sum(Function(p) p.Field(Of Double)("rate_qty_dis")),
                                     sstaamo = g.Sum(Function(p) p.Field(Of Double)("sstaamo")),
                                     excise = g.Sum(Function(p) p.Field(Of Double)("excise"))

                    ' Each merged group is written back as one disc_dt row. The groups without
                    ' bill-level codes also go through the supportall check below.
                    For Each grp1 In Query1

                        disc_dt.Rows.Add()
                        Dim Mydisc_dt1 As DataRow = disc_dt.Rows(disc_dt.Rows.Count - 1)
                        Mydisc_dt1("rate_qty_dis") = grp1.rate_qty_dis
                        Mydisc_dt1("sstaamo") = grp1.sstaamo
                        Mydisc_dt1("excise") = grp1.excise
                        Mydisc_dt1("ssta") = grp1.ssta
                        Mydisc_dt1("tax") = grp1.tax
                        Mydisc_dt1("mfrmisc1") = grp1.mfrmisc1
                        Mydisc_dt1("mfrmisc2") = grp1.mfrmisc2
                        Mydisc_dt1("godwon") = grp1.godwon

                        ' Only groups without bill-level codes need a J52 entry. For them, the
                        ' code makes sure a supportall row and its ledgers exist before posting,
                        ' and creates them when they are missing.
                        If grp1.mfrmisc1 = "" Then

                            ' The filter looks for J52 rows with misc4 vat at this rate. With
                            ' SalInExAccount = Y the type must equal the tax code. Otherwise only
                            ' the first and third characters must match, so both TES and TIS match
                            ' a row of type TXS. A two-character tax code gives an empty third
                            ' character.
                            r = " sgcode='J52' and misc4='vat' and tax=" & grp1.ssta & " " & IIf(Setting.SalInExAccount = "Y", " and type='" & grp1.tax & "'", " and substring(type,1,1)='" & Mid(grp1.tax, 1, 1) & "' " & " and substring(type,3,1)='" & Mid(grp1.tax, 3, 1) & "'") & ""

                            stsearch = False

                            Dim rows() As DataRow
                            ' Only existence matters here: the loop sets stsearch on the first row
                            ' and exits.
                            rows = dtSupportAll.Select(r, "code")
                            Dim mrow As DataRow
                            For Each mrow In rows
                                stsearch = True
                                Exit For
                            Next
                            ' When no J52 entry matches, the next free codes are taken from the
                            ' highest existing J5 or J6 entry, and a new entry is built from the
                            ' tax code and rate.
                            If stsearch = False Then
                                Dim db4 As OleDbConnection = New OleDbConnection
                                db4.ConnectionString = ConnectionString

                                db4.Open()
                                ' The ordering SQL depends on the back end. DataFrom = server uses
                                ' cast(code as int), and any other value uses val(code). Both sort
                                ' numerically, so 10 comes after 9 and the last row holds the
                                ' highest code.
                                If DataFrom = "server" Then
                                    r = "select * from supportall where (left(sgcode,2) = 'J5' OR left(sgcode,2) = 'J6') order by cast(code as int)"
                                Else
                                    r = "select * from supportall where (left(sgcode,2) = 'J5' or left(sgcode,2) = 'J6') order by val(code)"
                                End If
                                Dim supaccoun4 As OleDbDataAdapter
                                supaccoun4 = New OleDbDataAdapter(r, db4)
                                supaccoun = New DataSet
                                supaccoun4.Fill(supaccoun, "supportall")
                                db4.Close()

                                ' When rows are present, the new codes are the last row's code,
                                ' scode and tcode plus one, so 57, 812 and 913 give 58, 813 and
                                ' 914. scode and tcode are added as Objects, so string values are
                                ' converted to numbers first. With no rows, the 200, 300 and 400
                                ' starting values are used.
                                If supaccoun.Tables("supportall").Rows.Count > 0 Then
                                    dr = supaccoun.Tables("supportall").Rows(supaccoun.Tables("supportall").Rows.Count - 1)
                                    CCODE1 = Val(dr("code")) + 1
                                    scode1 = dr("scode") + 1
                                    tcode1 = dr("tcode") + 1
                                End If
                                Try
                                    ' The names come from the first and last characters of the tax
                                    ' code and the rate formatted to two decimals. A code starting
                                    ' with T and ending with M at rate 5 gets the short name LP
                                    ' MRP 5.00 %. Each variant passes scode1 and tcode1 as the new
                                    ' entry's codes, with J52, D12 and vat alongside.
                                    If Left(grp1.tax, 1) = "T" Then
                                        If Right(grp1.tax, 1) = "M" Then
                                            sname1 = "LP MRP " & Format(grp1.ssta, "0.00") & " %"
                                            sname = "LOCAL PURCHASE MRP" & Format(grp1.ssta, "0.00") & " %"
                                            tname = "LOCAL PURCHASE MRP TAX " & Format(grp1.ssta, "0.00") & " %"
                                            InsertInto_SupportAll_SaleTypes(db4, CCODE1, sname1, "J52", scode1, sname, "D12", tcode1, tname, Val(grp1.ssta), grp1.tax, "N", _
                                                                            "stype", "", "", CDbl("0"), "", "vat")
                                        ElseIf Right(grp1.tax, 1) = "S" Then
                                            sname1 = "LP " & Format(grp1.ssta, "0.00") & " %"
                                            sname = "LOCAL PURCHASE " & Format(grp1.ssta, "0.00") & " %"
                                            tname = "LOCAL PURCHASE TAX " & Format(grp1.ssta, "0.00") & " %"
                                            InsertInto_SupportAll_SaleTypes(db4, CCODE1, sname1, "J52", scode1, sname, "D12", tcode1, tname, Val(grp1.ssta), grp1.tax, "N", _
                                                                            "stype", "", "", CDbl("0"), "", "vat")
                                        End If
                                    ElseIf Left(grp1.tax, 1) = "P" Then
                                        If Right(grp1.tax, 1) = "M" Then
                                            sname1 = "LPP MRP " & Format(grp1.ssta, "0.00") & " %"
                                            sname = "LOCAL PURCHASE TAXPAID MRP" & Format(grp1.ssta, "0.00") & " %"
                                            tname = "LOCAL PURCHASE TAXPAID ON MRP TAX " & Format(grp1.ssta, "0.00") & " %"
                                            InsertInto_SupportAll_SaleTypes(db4, CCODE1, sname1, "J52", scode1, sname, "D12", tcode1, tname, Val(grp1.ssta), grp1.tax, "N", _
                                                                            "stype", "", "", CDbl("0"), "", "vat")
                                        ElseIf Right(grp1.tax, 1) = "S" Then
                                            sname1 = "LPP " & Format(grp1.ssta, "0.00") & " %"
                                            sname = "LOCAL PURCHASE TAXPAID" & Format(grp1.ssta, "0.00") & " %"
                                            tname = "LOCAL PURCHASE MRP TAX " & Format(grp1.ssta, "0.00") & " %"
                                            InsertInto_SupportAll_SaleTypes(db4, CCODE1, sname1, "J52", scode1, sname, "D12", tcode1, tname, Val(grp1.ssta), grp1.tax, "N", _
                                                                            "stype", "", "", CDbl("0"), "", "vat")
                                        End If

                                    ElseIf Left(grp1.tax, 1) = "E" Then
                                        sname1 = "LP EXEMPTED"
                                        sname = "LOCAL PURCHASE EXEMPTED"
                                        tname = "LOCAL PURCHASE EXEMPTED TAX"
                                        InsertInto_SupportAll_SaleTypes(db4, CCODE1, sname1, "J52", scode1, sname, "D12", tcode1, tname, Val(grp1.ssta), grp1.tax, "N", _
                                                                        "stype", "", "", CDbl("0"), "", "vat")
                                    End If
                                    ' dataTable_SupportAll runs before the posting loop, which
                                    ' searches dtSupportAll for this same kind of J52 row to find
                                    ' its scode and tcode.
                                    dataTable_SupportAll()
                                Catch ex As Exception
                                    ' Each creation step has its own Try, so a failure shows
                                    ' ErrorInfoForm with its own lblLineNo value and lblDetail
                                    ' text, and the remaining steps still run.
                                    ErrorInfoForm.lblLineNo.Text = "1"
                                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                    ErrorInfoForm.lblDetail.Text = "Creating Purchase Short Name"
                                    ErrorInfoForm.ShowDialog()
                                End Try
                                Try
                                    ' The purchase ledger is created under J52 with the new scode1
                                    ' and the long name built above.
                                    InsertInto_SupportAll_SalesPurchLedgers(db4, "J52", scode1, sname)
                                Catch ex As Exception
                                    ErrorInfoForm.lblLineNo.Text = "2"
                                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                    ErrorInfoForm.lblDetail.Text = "Creating Purchase Ledger Name"
                                    ErrorInfoForm.ShowDialog()
                                End Try

                                ' E codes get no tax ledger under D12. Every other code gets one
                                ' with tcode1 and the tax name.
                                If Left(grp1.tax, 1) <> "E" Then
                                    Try
                                        InsertInto_SupportAll_SalesPurchLedgers(db4, "D12", tcode1, tname)
                                    Catch ex As Exception
                                        ErrorInfoForm.lblLineNo.Text = "3"
                                        ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                        ErrorInfoForm.lblDetail.Text = "Creating Purchase Tax Ledger Name"
                                        ErrorInfoForm.ShowDialog()
                                    End Try
                                End If
                                ' dataTable_Ledgers runs after the ledger inserts. Later groups
                                ' that take the other branch check dtLedger for existing ledgers.
                                dataTable_Ledgers()
                            Else
                                ' When a J52 entry exists, each match is checked again against the
                                ' tax code, and any of its ledgers missing from dtLedger is
                                ' created.
                                Dim zrows() As DataRow
                                zrows = dtSupportAll.Select(r, "code")
                                Dim zmrow As DataRow
                                For Each zmrow In zrows
                                    ' This check uses PurInExAccount, the same rule the posting
                                    ' loop uses. With Y the trimmed type must equal the tax code;
                                    ' otherwise the first and third characters must match. The tax
                                    ' column must also equal the rate.
                                    If zmrow("tax") = grp1.ssta And (IIf(Setting.PurInExAccount = "Y", Trim(zmrow("Type").ToString) = Trim(grp1.tax), (Mid(Trim(zmrow("Type").ToString), 1, 1) = Mid(Trim(grp1.tax), 1, 1) And Mid(Trim(zmrow("Type").ToString), 3, 1) = Mid(Trim(grp1.tax), 3, 1)))) Then
                                        Dim z_stsearch As Boolean = False
                                        Dim z_rows() As DataRow
                                        ' dtLedger is searched by id. The loop only records
                                        ' whether any row came back.
                                        z_rows = dtLedger.Select("id='" & zmrow("scode") & "'")
                                        Dim zmrow1 As DataRow
                                        For Each zmrow1 In z_rows
                                            z_stsearch = True
                                        Next
                                        ' A missing purchase ledger is created on a fresh
                                        ' connection, which is closed right after, and
                                        ' dataTable_Ledgers is then called so the next check sees
                                        ' it.
                                        If z_stsearch = False Then
                                            Try
                                                Dim DB1 As OleDbConnection = New OleDbConnection
                                                DB1.ConnectionString = ConnectionString

                                                DB1.Open()
                                                InsertInto_SupportAll_SalesPurchLedgers(DB1, "J52", zmrow("scode"), zmrow("sname"))
                                                DB1.Close()
                                                dataTable_Ledgers()
                                            Catch ex As Exception
                                                ErrorInfoForm.lblLineNo.Text = "4"
                                                ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                                ErrorInfoForm.lblDetail.Text = "Creating Purchase Ledger Name Error"
                                                ErrorInfoForm.ShowDialog()
                                            End Try
                                        End If
                                        ' Tax ledgers are checked only for types not starting with
                                        ' E, which mirrors the creation path above.
                                        If Left(zmrow("type").ToString, 1) <> "E" Then
                                            z_stsearch = False
                                            Dim z_rows2() As DataRow
                                            ' The tax ledger is looked up by the entry's tcode
                                            ' and, when missing, created under D12 with its tname.
                                            z_rows2 = dtLedger.Select("id='" & zmrow("tcode") & "'")
                                            Dim zmrow2 As DataRow
                                            For Each zmrow2 In z_rows2
                                                z_stsearch = True
                                            Next
                                            If z_stsearch = False Then
                                                Try
                                                    Dim DB1 As OleDbConnection = New OleDbConnection
                                                    DB1.ConnectionString = ConnectionString

                                                    DB1.Open()
                                                    InsertInto_SupportAll_SalesPurchLedgers(DB1, "D12", zmrow("tcode"), zmrow("tname"))
                                                    DB1.Close()
                                                    dataTable_Ledgers()
                                                Catch ex As Exception
                                                    ErrorInfoForm.lblLineNo.Text = "5"
                                                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                                                    ErrorInfoForm.lblDetail.Text = "Creating Purchase Tax Ledger Name Error"
                                                    ErrorInfoForm.ShowDialog()
                                                End Try
                                            End If
                                        End If
                                    End If
                                Next
                            End If
                        End If
                    Next
                End If

                ' The party side depends on the header status: CASH, SPLIT, or any other value,
                ' which gets a single party row for the full bill. Each amount is rounded to
                ' Setting.Deci places before its absolute value is taken, and the row's side comes
                ' from SCr.
                If Selectmdr("status").ToString = "CASH" Then
                    Try
                        ' For CASH with a party other than 2001, a party row is written first with
                        ' debit and credit both 0 and pcode1 set to the party.
                        If Selectmdr("codep").ToString <> "2001" Then
                            Mycomm = New OleDbCommand()
                            Mycomm.Connection = DB
                            ' OleDb binds ? placeholders by position, so the AddWithValue calls
                            ' must follow the column list in order, and the @ names are not used
                            ' for matching. This text lists parnam, so it takes 20 values.
                            Mycomm.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,parnam,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                            Mycomm.Parameters.AddWithValue("@voucher", Selectmdr("voucher"))
                            Mycomm.Parameters.AddWithValue("@pcode", Selectmdr("codep"))
                            Mycomm.Parameters.AddWithValue("@e_date", Convert.ToDateTime(Selectmdr("Date")))
                            If SCr = "Cr" Then
                                Mycomm.Parameters.AddWithValue("@cd", "Cr")
                                Mycomm.Parameters.AddWithValue("@debit", 0)
                                Mycomm.Parameters.AddWithValue("@credit", 0)
                            Else
                                Mycomm.Parameters.AddWithValue("@cd", "Dr")
                                Mycomm.Parameters.AddWithValue("@debit", 0)
                                Mycomm.Parameters.AddWithValue("@credit", 0)
                            End If
                            Mycomm.Parameters.AddWithValue("@pcode1", Selectmdr("codep"))
                            Mycomm.Parameters.AddWithValue("@ceby", Selectmdr("ceby"))
                            Mycomm.Parameters.AddWithValue("@cdt", Selectmdr("cedt"))
                            Mycomm.Parameters.AddWithValue("@cmby", Selectmdr("cmby"))
                            Mycomm.Parameters.AddWithValue("@mdt", Selectmdr("cmdt"))
                            ' j is incremented just before e_no and eno are bound, so the first
                            ' row written for the bill gets 1.
                            j = j + 1
                            Mycomm.Parameters.AddWithValue("@e_no", j)
                            Mycomm.Parameters.AddWithValue("@eno", j)
                            Mycomm.Parameters.AddWithValue("@book", book)
                            Mycomm.Parameters.AddWithValue("@type", type)
                            Mycomm.Parameters.AddWithValue("@remark", Selectmdr("vcn"))
                            Mycomm.Parameters.AddWithValue("@remark1", "")
                            Mycomm.Parameters.AddWithValue("@parnam", "")
                            Mycomm.Parameters.AddWithValue("@syncs", "N")
                            Mycomm.Parameters.AddWithValue("@no5", 0)
                            Mycomm.ExecuteNonQuery()

                        End If

                        ' The 2001 row carries the cash amount. This text has no parnam column and
                        ' takes 19 values.
                        Mycomm = New OleDbCommand()
                        Mycomm.Connection = DB
                        Mycomm.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                        Mycomm.Parameters.AddWithValue("@voucher", Selectmdr("voucher"))
                        Mycomm.Parameters.AddWithValue("@pcode", "2001")
                        Mycomm.Parameters.AddWithValue("@e_date", Convert.ToDateTime(Selectmdr("Date")))
                        If SCr = "Cr" Then
                            Mycomm.Parameters.AddWithValue("@cd", "Cr")
                            Mycomm.Parameters.AddWithValue("@debit", 0)
                            ' Math.Round runs before Math.Abs, so with Deci 2 a cash value of
                            ' -1234.567 posts 1234.57 on the side SCr names.
                            Mycomm.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(Selectmdr("cash")), Setting.Deci)))
                        Else
                            Mycomm.Parameters.AddWithValue("@cd", "Dr")
                            Mycomm.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(Selectmdr("cash")), Setting.Deci)))
                            Mycomm.Parameters.AddWithValue("@credit", 0)
                        End If
                        ' pcode1 points at the party. It is left empty when the party itself is
                        ' 2001, and the closing update then fills it with the last purchase code.
                        If Selectmdr("codep").ToString <> "2001" Then
                            Mycomm.Parameters.AddWithValue("@pcode1", Selectmdr("codep"))
                        Else
                            Mycomm.Parameters.AddWithValue("@pcode1", "")
                        End If
                        Mycomm.Parameters.AddWithValue("@ceby", Selectmdr("ceby"))
                        Mycomm.Parameters.AddWithValue("@cdt", Selectmdr("cedt"))
                        Mycomm.Parameters.AddWithValue("@cmby", Selectmdr("cmby"))
                        Mycomm.Parameters.AddWithValue("@mdt", Selectmdr("cmdt"))
                        j = j + 1
                        Mycomm.Parameters.AddWithValue("@e_no", j)
                        Mycomm.Parameters.AddWithValue("@eno", j)
                        Mycomm.Parameters.AddWithValue("@book", book)
                        Mycomm.Parameters.AddWithValue("@type", type)
                        Mycomm.Parameters.AddWithValue("@remark", Selectmdr("vcn"))
                        Mycomm.Parameters.AddWithValue("@remark1", "")
                        Mycomm.Parameters.AddWithValue("@syncs", "N")
                        Mycomm.Parameters.AddWithValue("@no5", 0)
                        Mycomm.ExecuteNonQuery()
                    Catch ex As Exception
                        ErrorInfoForm.lblLineNo.Text = "6"
                        ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                        ErrorInfoForm.lblDetail.Text = "Creating Purchase Voucher CASH"
                        ErrorInfoForm.ShowDialog()
                    End Try
                ElseIf Selectmdr("status").ToString = "SPLIT" Then
                    Try
                        Mycomm = New OleDbCommand()
                        Mycomm.Connection = DB
                        Mycomm.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                        Mycomm.Parameters.AddWithValue("@voucher", Selectmdr("voucher"))
                        Mycomm.Parameters.AddWithValue("@pcode", "2001")
                        Mycomm.Parameters.AddWithValue("@e_date", Convert.ToDateTime(Selectmdr("Date")))
                        If SCr = "Cr" Then
                            Mycomm.Parameters.AddWithValue("@cd", "Cr")
                            Mycomm.Parameters.AddWithValue("@debit", 0)
                            Mycomm.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(Selectmdr("cash")), Setting.Deci)))
                        Else
                            Mycomm.Parameters.AddWithValue("@cd", "Dr")
                            Mycomm.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(Selectmdr("cash")), Setting.Deci)))
                            Mycomm.Parameters.AddWithValue("@credit", 0)
                        End If
                        Mycomm.Parameters.AddWithValue("@pcode1", Selectmdr("codep"))
                        Mycomm.Parameters.AddWithValue("@ceby", Selectmdr("ceby"))
                        Mycomm.Parameters.AddWithValue("@cdt", Selectmdr("cedt"))
                        Mycomm.Parameters.AddWithValue("@cmby", Selectmdr("cmby"))
                        Mycomm.Parameters.AddWithValue("@mdt", Selectmdr("cmdt"))
                        j = j + 1
                        Mycomm.Parameters.AddWithValue("@e_no", j)
                        Mycomm.Parameters.AddWithValue("@eno", j)
                        Mycomm.Parameters.AddWithValue("@book", book)
                        Mycomm.Parameters.AddWithValue("@type", type)
                        Mycomm.Parameters.AddWithValue("@remark", Selectmdr("vcn"))
                        Mycomm.Parameters.AddWithValue("@remark1", "")
                        Mycomm.Parameters.AddWithValue("@syncs", "N")
                        Mycomm.Parameters.AddWithValue("@no5", 0)
                        Mycomm.ExecuteNonQuery()

                        ' The party row for SPLIT uses final rather than cash, so a bill with
                        ' final 900 and cash 100 posts 100 to 2001 and 900 to the party.
                        Mycomm = New OleDbCommand()
                        Mycomm.Connection = DB
                        Mycomm.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                        Mycomm.Parameters.AddWithValue("@voucher", Selectmdr("voucher"))
                        Mycomm.Parameters.AddWithValue("@pcode", Selectmdr("codep"))
                        Mycomm.Parameters.AddWithValue("@e_date", Convert.ToDateTime(Selectmdr("Date")))
                        If SCr = "Cr" Then
                            Mycomm.Parameters.AddWithValue("@cd", "Cr")
                            Mycomm.Parameters.AddWithValue("@debit", 0)
                            Mycomm.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(Selectmdr("final")), Setting.Deci)))
                        Else
                            Mycomm.Parameters.AddWithValue("@cd", "Dr")
                            Mycomm.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(Selectmdr("final")), Setting.Deci)))
                            Mycomm.Parameters.AddWithValue("@credit", 0)
                        End If

                        Mycomm.Parameters.AddWithValue("@pcode1", "2001")
                        Mycomm.Parameters.AddWithValue("@ceby", Selectmdr("ceby"))
                        Mycomm.Parameters.AddWithValue("@cdt", Selectmdr("cedt"))
                        Mycomm.Parameters.AddWithValue("@cmby", Selectmdr("cmby"))
                        Mycomm.Parameters.AddWithValue("@mdt", Selectmdr("cmdt"))
                        j = j + 1
                        Mycomm.Parameters.AddWithValue("@e_no", j)
                        Mycomm.Parameters.AddWithValue("@eno", j)
                        Mycomm.Parameters.AddWithValue("@book", book)
                        Mycomm.Parameters.AddWithValue("@type", type)
                        Mycomm.Parameters.AddWithValue("@remark", Selectmdr("vcn"))
                        Mycomm.Parameters.AddWithValue("@remark1", "")
                        Mycomm.Parameters.AddWithValue("@syncs", "N")
                        Mycomm.Parameters.AddWithValue("@no5", 0)
                        Mycomm.ExecuteNonQuery()

                    Catch ex As Exception
                        ErrorInfoForm.lblLineNo.Text = "7"
                        ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                        ErrorInfoForm.lblDetail.Text = "Creating Purchase Voucher SPLIT"
                        ErrorInfoForm.ShowDialog()
                    End Try

                Else
                    ' Any other status writes a single party row for final with an empty pcode1.
                    ' The closing update sets that pcode1 to the last purchase code.
                    Try
                        Mycomm = New OleDbCommand()
                        Mycomm.Connection = DB
                        Mycomm.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                        Mycomm.Parameters.AddWithValue("@voucher", Selectmdr("voucher"))
                        Mycomm.Parameters.AddWithValue("@pcode", Selectmdr("codep"))
                        Mycomm.Parameters.AddWithValue("@e_date", Convert.ToDateTime(Selectmdr("Date")))
                        If SCr = "Cr" Then
                            Mycomm.Parameters.AddWithValue("@cd", "Cr")
                            Mycomm.Parameters.AddWithValue("@debit", 0)
                            Mycomm.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(Selectmdr("final")), Setting.Deci)))
                        Else
                            Mycomm.Parameters.AddWithValue("@cd", "Dr")
                            Mycomm.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(Selectmdr("final")), Setting.Deci)))
                            Mycomm.Parameters.AddWithValue("@credit", 0)
                        End If
                        Mycomm.Parameters.AddWithValue("@pcode1", "")
                        Mycomm.Parameters.AddWithValue("@ceby", Selectmdr("ceby"))
                        Mycomm.Parameters.AddWithValue("@cdt", Selectmdr("cedt"))
                        Mycomm.Parameters.AddWithValue("@cmby", Selectmdr("cmby"))
                        Mycomm.Parameters.AddWithValue("@mdt", Selectmdr("cmdt"))
                        j = j + 1
                        Mycomm.Parameters.AddWithValue("@e_no", j)
                        Mycomm.Parameters.AddWithValue("@eno", j)
                        Mycomm.Parameters.AddWithValue("@book", book)
                        Mycomm.Parameters.AddWithValue("@type", type)
                        Mycomm.Parameters.AddWithValue("@remark", Selectmdr("vcn"))
                        Mycomm.Parameters.AddWithValue("@remark1", "")
                        Mycomm.Parameters.AddWithValue("@syncs", "N")
                        Mycomm.Parameters.AddWithValue("@no5", 0)
                        Mycomm.ExecuteNonQuery()

                    Catch ex As Exception
                        ErrorInfoForm.lblLineNo.Text = "8"
                        ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                        ErrorInfoForm.lblDetail.Text = "Creating Purchase Voucher Credit"
                        ErrorInfoForm.ShowDialog()
                    End Try
                End If

                ' STCODE is the disc_dt filter for the posting loop. Left empty, Select returns
                ' every row.
                Dim STCODE As String = String.Empty
                ' GCGST, GIGST and GSGST hold a summary row's rate_qty_dis, sstaamo and excise in
                ' that order. The store block sums them across rows, and the posting loop reuses
                ' them for each row.
                Dim GCGST, GIGST, GSGST As Double

                ' The store split applies only to type P when the store is not 01, StoreAsk is E,
                ' auto selection is Y, other-account posting is Y and the store code is not 0. The
                ' same two settings made the first pass keep godwon.
                If (Setting.Store <> "01" And Setting.StoreAsk = "E" And Setting.StoreItemWise_AutoSelection = "Y") And Selectmdr("type") = "P" And Setting.StoreItemWise_OtherAccount = "Y" And Setting.StoreItemWise_StoreCode <> "0" Then

                    STCODE = "godwon='" & Setting.StoreItemWise_StoreCode & "'"

                    ' The three sums start at zero here because they are accumulated across
                    ' several rows below.
                    GSGST = 0
                    GCGST = 0
                    GIGST = 0

                    Dim Dr_Disc As DataRow

                    ' Rows carrying the configured store code are summed into one total across all
                    ' tax groups and rates.
                    Dim dr_acc() As DataRow = disc_dt.Select(STCODE, "ssta,tax")
                    For Each Dr_Disc In dr_acc
                        GSGST = GSGST + Dr_Disc("excise")
                        GCGST = GCGST + Dr_Disc("rate_qty_dis")
                        GIGST = GIGST + Dr_Disc("sstaamo")
                    Next

                    ' VB parses GIGST = 0 = False as (GIGST = 0) = False, which means GIGST is
                    ' non-zero. The row is posted when either sum is non-zero, so a store total
                    ' with only excise is not posted.
                    If GIGST = 0 = False Or GCGST = 0 = False Then

                        Mycomm = New OleDbCommand()
                        Mycomm.Connection = DB
                        Mycomm.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                        Mycomm.Parameters.AddWithValue("@voucher", Selectmdr("voucher"))
                        ' The store total goes to account 177 as one row of amount plus tax plus
                        ' excise. Its side follows SDr, flipped when GCGST is zero or negative.
                        ' With SDr Dr, GCGST 800 posts Dr and GCGST -800 posts Cr.
                        Mycomm.Parameters.AddWithValue("@pcode", "177")
                        Mycomm.Parameters.AddWithValue("@e_date", Convert.ToDateTime(Selectmdr("Date")))
                        If SDr = "Cr" Then
                            If GCGST > 0 Then
                                Mycomm.Parameters.AddWithValue("@cd", "Cr")
                                Mycomm.Parameters.AddWithValue("@debit", 0)
                                Mycomm.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(GCGST + GIGST + GSGST), Setting.Deci)))
                            Else
                                Mycomm.Parameters.AddWithValue("@cd", "Dr")
                                Mycomm.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(GCGST + GIGST + GSGST), Setting.Deci)))
                                Mycomm.Parameters.AddWithValue("@credit", 0)
                            End If
                        Else
                            If GCGST > 0 Then
                                Mycomm.Parameters.AddWithValue("@cd", "Dr")
                                Mycomm.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(GCGST + GIGST + GSGST), Setting.Deci)))
                                Mycomm.Parameters.AddWithValue("@credit", 0)
                            Else
                                Mycomm.Parameters.AddWithValue("@cd", "Cr")
                                Mycomm.Parameters.AddWithValue("@debit", 0)
                                Mycomm.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(GCGST + GIGST + GSGST), Setting.Deci)))
                            End If
                        End If
                        ' Like most rows below, this row points back at the party through pcode1,
                        ' so the closing update leaves it unchanged.
                        Mycomm.Parameters.AddWithValue("@pcode1", Selectmdr("codep"))
                        Mycomm.Parameters.AddWithValue("@ceby", Selectmdr("ceby"))
                        Mycomm.Parameters.AddWithValue("@cdt", Selectmdr("cedt"))
                        Mycomm.Parameters.AddWithValue("@cmby", Selectmdr("cmby"))
                        Mycomm.Parameters.AddWithValue("@mdt", Selectmdr("cmdt"))
                        j = j + 1
                        Mycomm.Parameters.AddWithValue("@e_no", j)
                        Mycomm.Parameters.AddWithValue("@eno", j)
                        Mycomm.Parameters.AddWithValue("@book", book)
                        Mycomm.Parameters.AddWithValue("@type", type)
                        Mycomm.Parameters.AddWithValue("@remark", Selectmdr("vcn"))
                        Mycomm.Parameters.AddWithValue("@remark1", "")
                        Mycomm.Parameters.AddWithValue("@syncs", "N")
                        Mycomm.Parameters.AddWithValue("@no5", 0)
                        Mycomm.ExecuteNonQuery()

                    End If

                    ' After the store total is posted, the filter is inverted so the per-group
                    ' loop skips the rows already summed into it. Rows with a different or empty
                    ' godwon still post one by one.
                    STCODE = "godwon<>'" & Setting.StoreItemWise_StoreCode & "'"

                End If

                Dim mdr_off As DataRow
                ' Each selected summary row, in ssta then tax order, posts a purchase row and
                ' possibly a tax row and an excise row. The whole row runs inside one Try, so a
                ' failure skips the rest of that row's postings and the loop continues with the
                ' next row.
                Dim dr_ssta() As DataRow = disc_dt.Select(STCODE, "ssta,tax")
                For Each mdr_off In dr_ssta
                    Try
                        ' With bill-level codes, the purchase goes to mfrmisc1 and the tax to
                        ' mfrmisc2. When disc is 1, tax is first added into GCGST, so amount 1000
                        ' and tax 50 give GCGST 1050.
                        If mdr_off("mfrmisc1") <> "" Then
                            GSGST = mdr_off("excise")
                            GCGST = mdr_off("rate_qty_dis")
                            GIGST = mdr_off("sstaamo")
                            salescode = mdr_off("mfrmisc1")
                            Mment = mdr_off("mfrmisc2")
                            If disc = 1 Then
                                GCGST = GCGST + GIGST
                            End If
                        Else
                            ' Without bill-level codes, the J52 entry is found with the
                            ' PurInExAccount rule, and its scode and tcode become the purchase and
                            ' tax accounts. If several rows match, the last one wins. This branch
                            ' does no folding, so GCGST is the plain amount here.
                            r = "sgcode='J52' and misc4='vat' and tax=" & mdr_off("ssta") & " " & IIf(Setting.PurInExAccount = "Y", " and type='" & mdr_off("tax") & "'", " and substring(type,1,1)='" & Mid(mdr_off("tax"), 1, 1) & "' and substring(type,3,1)='" & Mid(mdr_off("tax"), 3, 1) & "'") & ""

                            Dim rows11() As DataRow
                            rows11 = dtSupportAll.Select(r)
                            For Each mrow11 As DataRow In rows11
                                GSGST = mdr_off("excise")
                                GCGST = mdr_off("rate_qty_dis")
                                GIGST = mdr_off("sstaamo")
                                ' salesname, taxname and salescode have no local declaration, so
                                ' these assignments leave them set at module scope after the call.
                                salesname = mrow11("sname").ToString
                                taxname = mrow11("TNAME").ToString
                                salescode = mrow11("scode")
                                Mment = mrow11("tcode")
                                taxpercentage = mrow11("tax")
                                taxtype = mrow11("Type")
                            Next
                        End If

                        ' With Excise and ExciseRound both Y, excise is rounded to whole units
                        ' before any amount is built from it. Math.Round rounds halves to even, so
                        ' 12.5 becomes 12 and 13.5 becomes 14.
                        If Setting.Excise = "Y" And Setting.ExciseRound = "Y" Then
                            GSGST = Math.Round(GSGST, 0)
                        End If
                        ' This is the same non-zero test as in the store block. Nothing is posted
                        ' for a row whose amount and tax are both zero, even when it carries
                        ' excise.
                        If GIGST = 0 = False Or GCGST = 0 = False Then

                            Mycomm = New OleDbCommand()
                            Mycomm.Connection = DB
                            Mycomm.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                            Mycomm.Parameters.AddWithValue("@voucher", Selectmdr("voucher"))
                            Mycomm.Parameters.AddWithValue("@pcode", salescode)
                            ' sno keeps the last purchase code posted, and the closing update
                            ' writes it into rows left with an empty pcode1.
                            sno = salescode
                            Mycomm.Parameters.AddWithValue("@e_date", Convert.ToDateTime(Selectmdr("Date")))
                            ' For P, CP and C a negative amount is credited and a positive one
                            ' debited. B, Q and DP reverse this, so an amount of 1000 posts Dr on
                            ' a type P bill and Cr on a type B bill. The sign is tested on GCGST
                            ' after any fold.
                            If Selectmdr("type") = "P" Or Selectmdr("type") = "CP" Or Selectmdr("type") = "C" Then
                                If GCGST < 0 Then
                                    Mycomm.Parameters.AddWithValue("@cd", "Cr")
                                    Mycomm.Parameters.AddWithValue("@debit", 0)
                                    ' For tax codes starting with P the tax stays inside the
                                    ' purchase row. When disc is 1, the earlier fold is undone
                                    ' first so the tax is not counted twice. With amount 1000, tax
                                    ' 50, excise 0 and disc 1, GCGST goes from 1050 back to 1000
                                    ' and the row posts 1050. Excise is added too unless
                                    ' ExciseAccount is Y, which gives excise its own row.
                                    If Left(mdr_off("tax").ToString, 1) = "P" Then
                                        If disc = 1 Then
                                            GCGST = GCGST - GIGST
                                        End If
                                        If Setting.ExciseAccount = "Y" Then
                                            Mycomm.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(GCGST + GIGST), Setting.Deci)))
                                        Else
                                            Mycomm.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(GCGST + GIGST + GSGST), Setting.Deci)))
                                        End If
                                    Else
                                        ' For other codes the purchase row holds GCGST alone, plus
                                        ' excise when ExciseAccount is not Y. With disc 1, GCGST
                                        ' already includes the tax, so a T code with 1000 and 50
                                        ' posts 1050 here and no tax row follows.
                                        If Setting.ExciseAccount = "Y" Then
                                            Mycomm.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(GCGST), Setting.Deci)))
                                        Else
                                            Mycomm.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(GCGST + GSGST), Setting.Deci)))
                                        End If
                                    End If
                                Else
                                    Mycomm.Parameters.AddWithValue("@cd", "Dr")
                                    If Left(mdr_off("tax").ToString, 1) = "P" Then
                                        If disc = 1 Then
                                            GCGST = GCGST - GIGST
                                        End If
                                        If Setting.ExciseAccount = "Y" Then
                                            Mycomm.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(GCGST + GIGST), Setting.Deci)))
                                        Else
                                            Mycomm.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(GCGST + GIGST + GSGST), Setting.Deci)))
                                        End If
                                    Else
                                        If Setting.ExciseAccount = "Y" Then
                                            Mycomm.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(GCGST), Setting.Deci)))
                                        Else
                                            Mycomm.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(GCGST + GSGST), Setting.Deci)))
                                        End If
                                    End If
                                    Mycomm.Parameters.AddWithValue("@credit", 0)
                                End If
                            Else
                                ' For B, Q and DP the same amount rules apply with the sides
                                ' swapped: a negative GCGST is debited and a non-negative one
                                ' credited.
                                If GCGST < 0 Then
                                    Mycomm.Parameters.AddWithValue("@cd", "Dr")
                                    If Left(mdr_off("tax").ToString, 1) = "P" Then
                                        If disc = 1 Then
                                            GCGST = GCGST - GIGST
                                        End If
                                        If Setting.ExciseAccount = "Y" Then
                                            Mycomm.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(GCGST + GIGST), Setting.Deci)))
                                        Else
                                            Mycomm.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(GCGST + GIGST + GSGST), Setting.Deci)))
                                        End If
                                    Else
                                        If Setting.ExciseAccount = "Y" Then
                                            Mycomm.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(GCGST), Setting.Deci)))
                                        Else
                                            Mycomm.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(GCGST + GSGST), Setting.Deci)))
                                        End If
                                    End If
                                    Mycomm.Parameters.AddWithValue("@credit", 0)
                                Else
                                    Mycomm.Parameters.AddWithValue("@cd", "Cr")
                                    Mycomm.Parameters.AddWithValue("@debit", 0)
                                    If Left(mdr_off("tax").ToString, 1) = "P" Then
                                        If disc = 1 Then
                                            GCGST = GCGST - GIGST
                                        End If
                                        If Setting.ExciseAccount = "Y" Then
                                            Mycomm.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(GCGST + GIGST), Setting.Deci)))
                                        Else
                                            Mycomm.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(GCGST + GIGST + GSGST), Setting.Deci)))
                                        End If
                                    Else
                                        If Setting.ExciseAccount = "Y" Then
                                            Mycomm.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(GCGST), Setting.Deci)))
                                        Else
                                            Mycomm.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(GCGST + GSGST), Setting.Deci)))
                                        End If
                                    End If
                                End If
                            End If
                            ' The purchase row points back at the party through pcode1, like the
                            ' tax and excise rows that follow it.
                            Mycomm.Parameters.AddWithValue("@pcode1", Selectmdr("codep"))
                            Mycomm.Parameters.AddWithValue("@ceby", Selectmdr("ceby"))
                            Mycomm.Parameters.AddWithValue("@cdt", Selectmdr("cedt"))
                            Mycomm.Parameters.AddWithValue("@cmby", Selectmdr("cmby"))
                            Mycomm.Parameters.AddWithValue("@mdt", Selectmdr("cmdt"))
                            j = j + 1
                            Mycomm.Parameters.AddWithValue("@e_no", j)
                            Mycomm.Parameters.AddWithValue("@eno", j)
                            Mycomm.Parameters.AddWithValue("@book", book)
                            Mycomm.Parameters.AddWithValue("@type", type)
                            Mycomm.Parameters.AddWithValue("@remark", Selectmdr("vcn"))
                            Mycomm.Parameters.AddWithValue("@remark1", "")
                            Mycomm.Parameters.AddWithValue("@syncs", "N")
                            Mycomm.Parameters.AddWithValue("@no5", 0)
                            Mycomm.ExecuteNonQuery()
                            ' A separate tax row to the Mment account is written only for codes
                            ' starting with T, with disc 0 and non-zero tax. P codes carry the tax
                            ' inside the purchase row, and E codes get no tax row. On a type P
                            ' bill, amount 1000 and tax 50 give Dr 1000 to the purchase code and
                            ' Dr 50 here.
                            If Left(mdr_off("tax").ToString, 1) = "T" And disc = 0 And GIGST = 0 = False Then
                                Mycomm = New OleDbCommand()
                                Mycomm.Connection = DB
                                Mycomm.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                                Mycomm.Parameters.AddWithValue("@voucher", Selectmdr("voucher"))
                                Mycomm.Parameters.AddWithValue("@pcode", Mment)
                                Mycomm.Parameters.AddWithValue("@e_date", Convert.ToDateTime(Selectmdr("Date")))
                                ' The tax row's side depends only on the sign of GIGST, with the
                                ' same split by bill type as the purchase row, so a negative tax
                                ' on a P bill is credited.
                                If Selectmdr("type") = "P" Or Selectmdr("type") = "CP" Or Selectmdr("type") = "C" Then
                                    If GIGST < 0 Then
                                        Mycomm.Parameters.AddWithValue("@cd", "Cr")
                                        Mycomm.Parameters.AddWithValue("@debit", 0)
                                        Mycomm.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(GIGST), Setting.Deci)))
                                    Else
                                        Mycomm.Parameters.AddWithValue("@cd", "Dr")
                                        Mycomm.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(GIGST), Setting.Deci)))
                                        Mycomm.Parameters.AddWithValue("@credit", 0)
                                    End If
                                Else
                                    If GIGST < 0 Then
                                        Mycomm.Parameters.AddWithValue("@cd", "Dr")
                                        Mycomm.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(GIGST), Setting.Deci)))
                                        Mycomm.Parameters.AddWithValue("@credit", 0)
                                    Else
                                        Mycomm.Parameters.AddWithValue("@cd", "Cr")
                                        Mycomm.Parameters.AddWithValue("@debit", 0)
                                        Mycomm.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(GIGST), Setting.Deci)))
                                    End If
                                End If
                                Mycomm.Parameters.AddWithValue("@pcode1", Selectmdr("codep"))
                                Mycomm.Parameters.AddWithValue("@ceby", Selectmdr("ceby"))
                                Mycomm.Parameters.AddWithValue("@cdt", Selectmdr("cedt"))
                                Mycomm.Parameters.AddWithValue("@cmby", Selectmdr("cmby"))
                                Mycomm.Parameters.AddWithValue("@mdt", Selectmdr("cmdt"))
                                j = j + 1
                                Mycomm.Parameters.AddWithValue("@e_no", j)
                                Mycomm.Parameters.AddWithValue("@eno", j)
                                Mycomm.Parameters.AddWithValue("@book", book)
                                Mycomm.Parameters.AddWithValue("@type", type)
                                Mycomm.Parameters.AddWithValue("@remark", Selectmdr("vcn"))
                                Mycomm.Parameters.AddWithValue("@remark1", "")
                                Mycomm.Parameters.AddWithValue("@syncs", "N")
                                Mycomm.Parameters.AddWithValue("@no5", 0)
                                Mycomm.ExecuteNonQuery()
                            End If
                            ' Excise gets its own row on account 161 only when ExciseAccount is Y
                            ' and the excise is non-zero. Otherwise it has already been added into
                            ' the purchase amount.
                            If GSGST = 0 = False And Setting.ExciseAccount = "Y" Then
                                Mycomm = New OleDbCommand()
                                Mycomm.Connection = DB
                                Mycomm.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                                Mycomm.Parameters.AddWithValue("@voucher", Selectmdr("voucher"))
                                Mycomm.Parameters.AddWithValue("@pcode", "161")
                                Mycomm.Parameters.AddWithValue("@e_date", Convert.ToDateTime(Selectmdr("Date")))
                                ' The excise row's side follows the sign of GSGST with the same
                                ' split by bill type, and it uses the value after any ExciseRound
                                ' rounding.
                                If Selectmdr("type") = "P" Or Selectmdr("type") = "CP" Or Selectmdr("type") = "C" Then
                                    If GSGST < 0 Then
                                        Mycomm.Parameters.AddWithValue("@cd", "Cr")
                                        Mycomm.Parameters.AddWithValue("@debit", 0)
                                        Mycomm.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(GSGST), Setting.Deci)))
                                    Else
                                        Mycomm.Parameters.AddWithValue("@cd", "Dr")
                                        Mycomm.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(GSGST), Setting.Deci)))
                                        Mycomm.Parameters.AddWithValue("@credit", 0)
                                    End If
                                Else
                                    If GSGST < 0 Then
                                        Mycomm.Parameters.AddWithValue("@cd", "Dr")
                                        Mycomm.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(GSGST), Setting.Deci)))
                                        Mycomm.Parameters.AddWithValue("@credit", 0)
                                    Else
                                        Mycomm.Parameters.AddWithValue("@cd", "Cr")
                                        Mycomm.Parameters.AddWithValue("@debit", 0)
                                        Mycomm.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(GSGST), Setting.Deci)))
                                    End If

                                End If
                                Mycomm.Parameters.AddWithValue("@pcode1", Selectmdr("codep").ToString)
                                Mycomm.Parameters.AddWithValue("@ceby", Selectmdr("ceby"))
                                Mycomm.Parameters.AddWithValue("@cdt", Selectmdr("cedt"))
                                Mycomm.Parameters.AddWithValue("@cmby", Selectmdr("cmby"))
                                Mycomm.Parameters.AddWithValue("@mdt", Selectmdr("cmdt"))
                                j = j + 1
                                Mycomm.Parameters.AddWithValue("@e_no", j)
                                Mycomm.Parameters.AddWithValue("@eno", j)
                                Mycomm.Parameters.AddWithValue("@book", book)
                                Mycomm.Parameters.AddWithValue("@type", type)
                                Mycomm.Parameters.AddWithValue("@remark", Selectmdr("vcn"))
                                Mycomm.Parameters.AddWithValue("@remark1", "")
                                Mycomm.Parameters.AddWithValue("@syncs", "N")
                                Mycomm.Parameters.AddWithValue("@no5", 0)
                                Mycomm.ExecuteNonQuery()
                            End If
                        End If
                    Catch ex As Exception
                        ErrorInfoForm.lblLineNo.Text = "9"
                        ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                        ErrorInfoForm.lblDetail.Text = "Creating Purchase and Tax Voucher"
                        ErrorInfoForm.ShowDialog()
                    End Try
                Next

                ' A non-zero Round on the header posts to account 121. For P, CP and C a negative
                ' round-off is credited and a positive one debited. The other types flip this, so
                ' Round 0.40 on a type B bill posts Cr 0.40 with Deci 2.
                If Selectmdr("Round") <> 0 Then
                    Try
                        Mycomm = New OleDbCommand()
                        Mycomm.Connection = DB
                        Mycomm.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                        Mycomm.Parameters.AddWithValue("@voucher", Selectmdr("voucher"))
                        Mycomm.Parameters.AddWithValue("@pcode", "121")
                        Mycomm.Parameters.AddWithValue("@e_date", Convert.ToDateTime(Selectmdr("Date")))
                        If Selectmdr("type") = "P" Or Selectmdr("type") = "CP" Or Selectmdr("type") = "C" Then
                            If Val(Selectmdr("round")) < 0 Then
                                Mycomm.Parameters.AddWithValue("@cd", "Cr")
                                Mycomm.Parameters.AddWithValue("@debit", 0)
                                Mycomm.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(Selectmdr("round")), Setting.Deci)))
                            Else
                                Mycomm.Parameters.AddWithValue("@cd", "Dr")
                                Mycomm.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(Selectmdr("round")), Setting.Deci)))
                                Mycomm.Parameters.AddWithValue("@credit", 0)
                            End If
                        Else
                            If Val(Selectmdr("round")) > 0 Then
                                Mycomm.Parameters.AddWithValue("@cd", "Cr")
                                Mycomm.Parameters.AddWithValue("@debit", 0)
                                Mycomm.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(Selectmdr("round")), Setting.Deci)))
                            Else
                                Mycomm.Parameters.AddWithValue("@cd", "Dr")
                                Mycomm.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(Selectmdr("round")), Setting.Deci)))
                                Mycomm.Parameters.AddWithValue("@credit", 0)
                            End If
                        End If
                        Mycomm.Parameters.AddWithValue("@pcode1", Selectmdr("codep"))
                        Mycomm.Parameters.AddWithValue("@ceby", Selectmdr("ceby"))
                        Mycomm.Parameters.AddWithValue("@cdt", Selectmdr("cedt"))
                        Mycomm.Parameters.AddWithValue("@cmby", Selectmdr("cmby"))
                        Mycomm.Parameters.AddWithValue("@mdt", Selectmdr("cmdt"))
                        j = j + 1
                        Mycomm.Parameters.AddWithValue("@e_no", j)
                        Mycomm.Parameters.AddWithValue("@eno", j)
                        Mycomm.Parameters.AddWithValue("@book", book)
                        Mycomm.Parameters.AddWithValue("@type", type)
                        Mycomm.Parameters.AddWithValue("@remark", Selectmdr("vcn"))
                        Mycomm.Parameters.AddWithValue("@remark1", "")
                        Mycomm.Parameters.AddWithValue("@syncs", "N")
                        Mycomm.Parameters.AddWithValue("@no5", 0)
                        Mycomm.ExecuteNonQuery()
                    Catch ex As Exception
                        ErrorInfoForm.lblLineNo.Text = "10"
                        ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                        ErrorInfoForm.lblDetail.Text = "Creating Purchase Voucher Round Off"
                        ErrorInfoForm.ShowDialog()
                    End Try
                End If

                ' Up to three other charges post one after another, each in its own Try so a
                ' failing charge does not stop the next. A charge is skipped when its amount is 0
                ' or its code is empty.
                Try
                    If Selectmdr("othamt1") <> 0 And Selectmdr("othcode1").ToString <> "" Then
                        If Selectmdr("otheffect1") = "Y" Or Selectmdr("otheffect1") = "P" Then
                            Mycomm = New OleDbCommand()
                            Mycomm.Connection = DB
                            Mycomm.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                            Mycomm.Parameters.AddWithValue("@voucher", Selectmdr("voucher"))
                            Mycomm.Parameters.AddWithValue("@pcode", Selectmdr("othcode1"))
                            Mycomm.Parameters.AddWithValue("@e_date", Convert.ToDateTime(Selectmdr("Date")))
                            ' The side follows SCr and the charge's sign. When SCr is Dr, a
                            ' positive charge is credited; when SCr is Cr, a negative charge is
                            ' credited. A P bill with final 1000 (SCr Cr) and othamt1 20 posts Dr
                            ' 20, and othamt1 -20 posts Cr 20.
                            If SCr = "Dr" Then
                                If CDbl(Selectmdr("othamt1")) > 0 Then
                                    Mycomm.Parameters.AddWithValue("@cd", "Cr")
                                    Mycomm.Parameters.AddWithValue("@debit", 0)
                                    Mycomm.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(Selectmdr("othamt1")), Setting.Deci)))
                                Else
                                    Mycomm.Parameters.AddWithValue("@cd", "Dr")
                                    Mycomm.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(Selectmdr("othamt1")), Setting.Deci)))
                                    Mycomm.Parameters.AddWithValue("@credit", 0)
                                End If
                            Else
                                If CDbl(Selectmdr("othamt1")) < 0 Then
                                    Mycomm.Parameters.AddWithValue("@cd", "Cr")
                                    Mycomm.Parameters.AddWithValue("@debit", 0)
                                    Mycomm.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(Selectmdr("othamt1")), Setting.Deci)))
                                Else
                                    Mycomm.Parameters.AddWithValue("@cd", "Dr")
                                    Mycomm.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(Selectmdr("othamt1")), Setting.Deci)))
                                    Mycomm.Parameters.AddWithValue("@credit", 0)
                                End If
                            End If
                            Mycomm.Parameters.AddWithValue("@pcode1", Selectmdr("codep"))
                            Mycomm.Parameters.AddWithValue("@ceby", Selectmdr("ceby"))
                            Mycomm.Parameters.AddWithValue("@cdt", Selectmdr("cedt"))
                            Mycomm.Parameters.AddWithValue("@cmby", Selectmdr("cmby"))
                            Mycomm.Parameters.AddWithValue("@mdt", Selectmdr("cmdt"))
                            j = j + 1
                            Mycomm.Parameters.AddWithValue("@e_no", j)
                            Mycomm.Parameters.AddWithValue("@eno", j)
                            Mycomm.Parameters.AddWithValue("@book", book)
                            Mycomm.Parameters.AddWithValue("@type", type)
                            Mycomm.Parameters.AddWithValue("@remark", Selectmdr("vcn"))
                            Mycomm.Parameters.AddWithValue("@remark1", "")
                            Mycomm.Parameters.AddWithValue("@syncs", "N")
                            Mycomm.Parameters.AddWithValue("@no5", 0)
                            Mycomm.ExecuteNonQuery()
                        Else
                            Mycomm = New OleDbCommand()
                            Mycomm.Connection = DB
                            Mycomm.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                            Mycomm.Parameters.AddWithValue("@voucher", Selectmdr("voucher"))
                            Mycomm.Parameters.AddWithValue("@pcode", Selectmdr("othcode1"))
                            Mycomm.Parameters.AddWithValue("@e_date", Convert.ToDateTime(Selectmdr("Date")))
                            If SCr = "Dr" Then
                                If CDbl(Selectmdr("othamt1")) > 0 Then
                                    Mycomm.Parameters.AddWithValue("@cd", "Cr")
                                    Mycomm.Parameters.AddWithValue("@debit", 0)
                                    Mycomm.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(Selectmdr("othamt1")), Setting.Deci)))
                                Else
                                    Mycomm.Parameters.AddWithValue("@cd", "Dr")
                                    Mycomm.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(Selectmdr("othamt1")), Setting.Deci)))
                                    Mycomm.Parameters.AddWithValue("@credit", 0)
                                End If
                            Else
                                If CDbl(Selectmdr("othamt1")) < 0 Then
                                    Mycomm.Parameters.AddWithValue("@cd", "Cr")
                                    Mycomm.Parameters.AddWithValue("@debit", 0)
                                    Mycomm.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(Selectmdr("othamt1")), Setting.Deci)))
                                Else
                                    Mycomm.Parameters.AddWithValue("@cd", "Dr")
                                    Mycomm.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(Selectmdr("othamt1")), Setting.Deci)))
                                    Mycomm.Parameters.AddWithValue("@credit", 0)
                                End If
                            End If
                            Mycomm.Parameters.AddWithValue("@pcode1", Selectmdr("codep"))
                            Mycomm.Parameters.AddWithValue("@ceby", Selectmdr("ceby"))
                            Mycomm.Parameters.AddWithValue("@cdt", Selectmdr("cedt"))
                            Mycomm.Parameters.AddWithValue("@cmby", Selectmdr("cmby"))
                            Mycomm.Parameters.AddWithValue("@mdt", Selectmdr("cmdt"))
                            j = j + 1
                            Mycomm.Parameters.AddWithValue("@e_no", j)
                            Mycomm.Parameters.AddWithValue("@eno", j)
                            Mycomm.Parameters.AddWithValue("@book", book)
                            Mycomm.Parameters.AddWithValue("@type", type)
                            Mycomm.Parameters.AddWithValue("@remark", Selectmdr("vcn"))
                            Mycomm.Parameters.AddWithValue("@remark1", "")
                            Mycomm.Parameters.AddWithValue("@syncs", "N")
                            Mycomm.Parameters.AddWithValue("@no5", 0)
                            Mycomm.ExecuteNonQuery()
                        End If
                    End If
                Catch ex As Exception
                    ErrorInfoForm.lblLineNo.Text = "11"
                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                    ErrorInfoForm.lblDetail.Text = "Creating Purchase Voucher Others 1"
                    ErrorInfoForm.ShowDialog()
                End Try
                Try
                    ' The second charge follows the same rules as the first, using othamt2,
                    ' othcode2 and otheffect2, and its row gets the next j.
                    If Selectmdr("othamt2") <> 0 And Selectmdr("othcode2").ToString <> "" Then
                        If Selectmdr("otheffect2") = "Y" Or Selectmdr("otheffect2") = "P" Then
                            Mycomm = New OleDbCommand()
                            Mycomm.Connection = DB
                            Mycomm.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                            Mycomm.Parameters.AddWithValue("@voucher", Selectmdr("voucher"))
                            Mycomm.Parameters.AddWithValue("@pcode", Selectmdr("othcode2"))
                            Mycomm.Parameters.AddWithValue("@e_date", Convert.ToDateTime(Selectmdr("Date")))
                            If SCr = "Dr" Then
                                If CDbl(Selectmdr("othamt2")) > 0 Then
                                    Mycomm.Parameters.AddWithValue("@cd", "Cr")
                                    Mycomm.Parameters.AddWithValue("@debit", 0)
                                    Mycomm.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(Selectmdr("othamt2")), Setting.Deci)))
                                Else
                                    Mycomm.Parameters.AddWithValue("@cd", "Dr")
                                    Mycomm.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(Selectmdr("othamt2")), Setting.Deci)))
                                    Mycomm.Parameters.AddWithValue("@credit", 0)
                                End If
                            Else
                                If CDbl(Selectmdr("othamt2")) < 0 Then
                                    Mycomm.Parameters.AddWithValue("@cd", "Cr")
                                    Mycomm.Parameters.AddWithValue("@debit", 0)
                                    Mycomm.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(Selectmdr("othamt2")), Setting.Deci)))
                                Else
                                    Mycomm.Parameters.AddWithValue("@cd", "Dr")
                                    Mycomm.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(Selectmdr("othamt2")), Setting.Deci)))
                                    Mycomm.Parameters.AddWithValue("@credit", 0)
                                End If
                            End If
                            Mycomm.Parameters.AddWithValue("@pcode1", Selectmdr("codep"))
                            Mycomm.Parameters.AddWithValue("@ceby", Selectmdr("ceby"))
                            Mycomm.Parameters.AddWithValue("@cdt", Selectmdr("cedt"))
                            Mycomm.Parameters.AddWithValue("@cmby", Selectmdr("cmby"))
                            Mycomm.Parameters.AddWithValue("@mdt", Selectmdr("cmdt"))
                            j = j + 1
                            Mycomm.Parameters.AddWithValue("@e_no", j)
                            Mycomm.Parameters.AddWithValue("@eno", j)
                            Mycomm.Parameters.AddWithValue("@book", book)
                            Mycomm.Parameters.AddWithValue("@type", type)
                            Mycomm.Parameters.AddWithValue("@remark", Selectmdr("vcn"))
                            Mycomm.Parameters.AddWithValue("@remark1", "")
                            Mycomm.Parameters.AddWithValue("@syncs", "N")
                            Mycomm.Parameters.AddWithValue("@no5", 0)
                            Mycomm.ExecuteNonQuery()
                        Else
                            Mycomm = New OleDbCommand()
                            Mycomm.Connection = DB
                            Mycomm.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                            Mycomm.Parameters.AddWithValue("@voucher", Selectmdr("voucher"))
                            Mycomm.Parameters.AddWithValue("@pcode", Selectmdr("othcode2"))
                            Mycomm.Parameters.AddWithValue("@e_date", Convert.ToDateTime(Selectmdr("Date")))
                            If SCr = "Dr" Then
                                If CDbl(Selectmdr("othamt2")) > 0 Then
                                    Mycomm.Parameters.AddWithValue("@cd", "Cr")
                                    Mycomm.Parameters.AddWithValue("@debit", 0)
                                    Mycomm.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(Selectmdr("othamt2")), Setting.Deci)))
                                Else
                                    Mycomm.Parameters.AddWithValue("@cd", "Dr")
                                    Mycomm.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(Selectmdr("othamt2")), Setting.Deci)))
                                    Mycomm.Parameters.AddWithValue("@credit", 0)
                                End If
                            Else
                                If CDbl(Selectmdr("othamt2")) < 0 Then
                                    Mycomm.Parameters.AddWithValue("@cd", "Cr")
                                    Mycomm.Parameters.AddWithValue("@debit", 0)
                                    Mycomm.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(Selectmdr("othamt2")), Setting.Deci)))
                                Else
                                    Mycomm.Parameters.AddWithValue("@cd", "Dr")
                                    Mycomm.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(Selectmdr("othamt2")), Setting.Deci)))
                                    Mycomm.Parameters.AddWithValue("@credit", 0)
                                End If
                            End If
                            Mycomm.Parameters.AddWithValue("@pcode1", Selectmdr("codep"))
                            Mycomm.Parameters.AddWithValue("@ceby", Selectmdr("ceby"))
                            Mycomm.Parameters.AddWithValue("@cdt", Selectmdr("cedt"))
                            Mycomm.Parameters.AddWithValue("@cmby", Selectmdr("cmby"))
                            Mycomm.Parameters.AddWithValue("@mdt", Selectmdr("cmdt"))
                            j = j + 1
                            Mycomm.Parameters.AddWithValue("@e_no", j)
                            Mycomm.Parameters.AddWithValue("@eno", j)
                            Mycomm.Parameters.AddWithValue("@book", book)
                            Mycomm.Parameters.AddWithValue("@type", type)
                            Mycomm.Parameters.AddWithValue("@remark", Selectmdr("vcn"))
                            Mycomm.Parameters.AddWithValue("@remark1", "")
                            Mycomm.Parameters.AddWithValue("@syncs", "N")
                            Mycomm.Parameters.AddWithValue("@no5", 0)
                            Mycomm.ExecuteNonQuery()
                        End If
                    End If
                Catch ex As Exception
                    ErrorInfoForm.lblLineNo.Text = "12"
                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                    ErrorInfoForm.lblDetail.Text = "Creating Purchase Voucher Others 2"
                    ErrorInfoForm.ShowDialog()
                End Try
                Try
                    ' The third charge follows the same rules, using othamt3, othcode3 and
                    ' otheffect3.
                    If Selectmdr("othamt3") <> 0 And Selectmdr("othcode3").ToString <> "" Then
                        If Selectmdr("otheffect3") = "Y" Or Selectmdr("otheffect3") = "P" Then
                            Mycomm = New OleDbCommand()
                            Mycomm.Connection = DB
                            Mycomm.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                            Mycomm.Parameters.AddWithValue("@voucher", Selectmdr("voucher"))
                            Mycomm.Parameters.AddWithValue("@pcode", Selectmdr("othcode3"))
                            Mycomm.Parameters.AddWithValue("@e_date", Convert.ToDateTime(Selectmdr("Date")))
                            If SCr = "Dr" Then
                                If CDbl(Selectmdr("othamt3")) > 0 Then
                                    Mycomm.Parameters.AddWithValue("@cd", "Cr")
                                    Mycomm.Parameters.AddWithValue("@debit", 0)
                                    Mycomm.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(Selectmdr("othamt3")), Setting.Deci)))
                                Else
                                    Mycomm.Parameters.AddWithValue("@cd", "Dr")
                                    Mycomm.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(Selectmdr("othamt3")), Setting.Deci)))
                                    Mycomm.Parameters.AddWithValue("@credit", 0)
                                End If
                            Else
                                If CDbl(Selectmdr("othamt3")) < 0 Then
                                    Mycomm.Parameters.AddWithValue("@cd", "Cr")
                                    Mycomm.Parameters.AddWithValue("@debit", 0)
                                    Mycomm.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(Selectmdr("othamt3")), Setting.Deci)))
                                Else
                                    Mycomm.Parameters.AddWithValue("@cd", "Dr")
                                    Mycomm.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(Selectmdr("othamt3")), Setting.Deci)))
                                    Mycomm.Parameters.AddWithValue("@credit", 0)
                                End If
                            End If
                            Mycomm.Parameters.AddWithValue("@pcode1", Selectmdr("codep"))
                            Mycomm.Parameters.AddWithValue("@ceby", Selectmdr("ceby"))
                            Mycomm.Parameters.AddWithValue("@cdt", Selectmdr("cedt"))
                            Mycomm.Parameters.AddWithValue("@cmby", Selectmdr("cmby"))
                            Mycomm.Parameters.AddWithValue("@mdt", Selectmdr("cmdt"))
                            j = j + 1
                            Mycomm.Parameters.AddWithValue("@e_no", j)
                            Mycomm.Parameters.AddWithValue("@eno", j)
                            Mycomm.Parameters.AddWithValue("@book", book)
                            Mycomm.Parameters.AddWithValue("@type", type)
                            Mycomm.Parameters.AddWithValue("@remark", Selectmdr("vcn"))
                            Mycomm.Parameters.AddWithValue("@remark1", "")
                            Mycomm.Parameters.AddWithValue("@syncs", "N")
                            Mycomm.Parameters.AddWithValue("@no5", 0)
                            Mycomm.ExecuteNonQuery()
                        Else
                            Mycomm = New OleDbCommand()
                            Mycomm.Connection = DB
                            Mycomm.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,syncs,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                            Mycomm.Parameters.AddWithValue("@voucher", Selectmdr("voucher"))
                            Mycomm.Parameters.AddWithValue("@pcode", Selectmdr("othcode3"))
                            Mycomm.Parameters.AddWithValue("@e_date", Convert.ToDateTime(Selectmdr("Date")))
                            If SCr = "Dr" Then
                                If CDbl(Selectmdr("othamt3")) > 0 Then
                                    Mycomm.Parameters.AddWithValue("@cd", "Cr")
                                    Mycomm.Parameters.AddWithValue("@debit", 0)
                                    Mycomm.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(Selectmdr("othamt3")), Setting.Deci)))
                                Else
                                    Mycomm.Parameters.AddWithValue("@cd", "Dr")
                                    Mycomm.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(Selectmdr("othamt3")), Setting.Deci)))
                                    Mycomm.Parameters.AddWithValue("@credit", 0)
                                End If
                            Else
                                If CDbl(Selectmdr("othamt3")) < 0 Then
                                    Mycomm.Parameters.AddWithValue("@cd", "Cr")
                                    Mycomm.Parameters.AddWithValue("@debit", 0)
                                    Mycomm.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(Selectmdr("othamt3")), Setting.Deci)))
                                Else
                                    Mycomm.Parameters.AddWithValue("@cd", "Dr")
                                    Mycomm.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(Selectmdr("othamt3")), Setting.Deci)))
                                    Mycomm.Parameters.AddWithValue("@credit", 0)
                                End If
                            End If
                            Mycomm.Parameters.AddWithValue("@pcode1", Selectmdr("codep"))
                            Mycomm.Parameters.AddWithValue("@ceby", Selectmdr("ceby"))
                            Mycomm.Parameters.AddWithValue("@cdt", Selectmdr("cedt"))
                            Mycomm.Parameters.AddWithValue("@cmby", Selectmdr("cmby"))
                            Mycomm.Parameters.AddWithValue("@mdt", Selectmdr("cmdt"))
                            j = j + 1
                            Mycomm.Parameters.AddWithValue("@e_no", j)
                            Mycomm.Parameters.AddWithValue("@eno", j)
                            Mycomm.Parameters.AddWithValue("@book", book)
                            Mycomm.Parameters.AddWithValue("@type", type)
                            Mycomm.Parameters.AddWithValue("@remark", Selectmdr("vcn"))
                            Mycomm.Parameters.AddWithValue("@remark1", "")
                            Mycomm.Parameters.AddWithValue("@syncs", "N")
                            Mycomm.Parameters.AddWithValue("@no5", 0)
                            Mycomm.ExecuteNonQuery()
                        End If
                    End If
                Catch ex As Exception
                    ErrorInfoForm.lblLineNo.Text = "13"
                    ErrorInfoForm.lblOnPage.Text = "Transaction_Function"
                    ErrorInfoForm.lblDetail.Text = "Creating Purchase Voucher Others 3"
                    ErrorInfoForm.ShowDialog()
                End Try
                ' Rows written with an empty pcode1 get the last purchase code posted: the credit
                ' party row, and the 2001 row when the party is 2001. If no purchase row was
                ' written, sno is empty and they stay empty. This runs after all inserts, so it
                ' sees every row of the voucher.
                Dim updateCode As String = "update vouchers set pcode1=? where voucher=? and pcode1=''"
                Dim Mycommain As OleDbCommand
                Mycommain = New OleDbCommand(updateCode, DB)
                Mycommain.Parameters.AddWithValue("@pcode1", If(sno, String.Empty))
                Mycommain.Parameters.AddWithValue("@voucher", Selectmdr("voucher"))
                Mycommain.ExecuteNonQuery()
            End If
            ' __TempConnection_Delete is called after DB is closed, both after posting and for
            ' header types that post nothing.
            DB.Close()
            __TempConnection_Delete()
        Catch exp As Exception
            MsgBox(exp.ToString)
        End Try

    End Sub

End Module
