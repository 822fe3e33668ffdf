' Loads the data sets the GST return screen works from for the period between myDateFrom and
' myDateTo, filling seven form-level DataTables over one OleDb connection. Sales tables come from
' the mdis header and dis detail tables, and account-side tables come from gstdetail joined to
' vouchers and ledgername. The two sales-based tables get party name, address, GST number and GST
' type copied in from the in-memory dtLedger table, so dtLedger must be loaded before this runs.
' After all tables are filled, validations are started; any failure shows a message box and
' reports False.
Partial Public Class GstR1R2Form
    Inherits Form

    ''' <summary>
    ''' Returns True only when all seven queries complete. The function name doubles as the return
    ''' variable, so it is set False first and flipped at the end. If a query throws, the tables
    ''' filled before it already hold the new data, while later ones keep whatever the previous call
    ''' left.
    ''' </summary>
    Function GstR1_GettingData() As Boolean
        GstR1_GettingData = False
        Dim str, brh As New System.Text.StringBuilder
        Dim myCon As New OleDb.OleDbConnection
        Try

            myCon.ConnectionString = connectionString
            ' Opened once and shared by every command below.
            myCon.Open()

            Dim myCmd As New OleDb.OleDbCommand
            ' DataFrom selects between two SQL texts. The sales queries differ only in how the
            ' type column is bracketed, and the HSN query also in how items.hsn is compared.
            If DataFrom = "server" Then
                ' Gives one row per sales voucher and rate combination. It joins mdis headers to
                ' dis lines on voucher and vcn and drops lines marked CANCEL or DELETE, cancelled
                ' headers and headers not flagged account='Y'. It keeps only types S, R, W, DS and
                ' CS. Because igstp, cgstp, sgstp, flag, flg and tax are grouped, a voucher with
                ' lines at 5% and 12% gives two rows, each with its own summed taxable and tax
                ' amounts.
                myCmd.CommandText = "select 'NO' AS prt,m.unid,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo" &
        ",sum(d.sgstt) as sgstamo,d.igstp,d.cgstp,d.sgstp," &
        "sum(d.beda) as cess,sum(d.ssex) as adcess,m.[type],m.vcn,m.date,m.voucher,m.salun,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque," &
        "m.salinvno,m.salinvdt,m.crnorem,d.flag,d.flg,D.tax,m.codep from dis as d,mdis as m " &
        "where d.voucher=m.voucher and d.vcn=m.vcn AND d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' " &
        "and m.date>=? and m.date<=? AND (m.[type]='S' or m.[type]='R' or m.[type]='W' or m.[type]='DS' or m.[type]='CS') and m.account='Y' and m.canc<>'Y' " &
        "group by m.[type],M.vcn,m.date,m.voucher,m.salun,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque," &
        "m.salinvno,m.salinvdt,m.crnorem,d.igstp,d.cgstp,d.sgstp,d.flag,d.flg,d.tax,m.unid,m.codep " &
        "order by m.[type],m.date,m.vcn"
            Else
                myCmd.CommandText = "select 'NO' AS prt,m.unid,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo" &
                    ",sum(d.sgstt) as sgstamo,d.igstp,d.cgstp,d.sgstp," &
                    "sum(d.beda) as cess,sum(d.ssex) as adcess,m.type,m.vcn,m.date,m.voucher,m.salun,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque," &
                    "m.salinvno,m.salinvdt,m.crnorem,d.flag,d.flg,D.tax,m.codep from dis as d,mdis as m " &
                    "where d.voucher=m.voucher and d.vcn=m.vcn AND d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' " &
                    "and m.date>=? and m.date<=? AND ([m.type]='S' or [m.type]='R' or [m.type]='W' or m.[type]='DS' or m.[type]='CS') and m.account='Y' and m.canc<>'Y' " &
                    "group by m.type,M.vcn,m.date,m.voucher,m.salun,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque," &
                    "m.salinvno,m.salinvdt,m.crnorem,d.igstp,d.cgstp,d.sgstp,d.flag,d.flg,d.tax,m.unid,m.codep " &
                    "order by m.type,m.date,m.vcn"
            End If

            myCmd.Connection = myCon
            ' OleDb binds parameters by position, not by name. The first value fills the first ?
            ' (start date) and the second fills the second (end date), and both ends of the range
            ' are inclusive.
            myCmd.Parameters.AddWithValue("@df", myDateFrom)
            myCmd.Parameters.AddWithValue("@dt", myDateTo)
            Dim myDa As New OleDb.OleDbDataAdapter(myCmd)
            ' A new table replaces the previous one on every call instead of being cleared and
            ' refilled.
            dtB2B = New DataTable
            myDa.Fill(dtB2B)

            ' Party details are not joined in SQL. They are added as empty string columns and
            ' copied row by row from dtLedger, matching dtLedger.id against the row's codep.
            If dtB2B.Columns.Count > 0 Then
                dtB2B.Columns.Add("lname", GetType(String))
                dtB2B.Columns.Add("paradd", GetType(String))
                dtB2B.Columns.Add("gstno", GetType(String))
                dtB2B.Columns.Add("gsttype", GetType(String))
                For Each dr As DataRow In dtB2B.Rows
                    ' The id is quoted as text in the filter expression. If several ledger rows
                    ' match, the last one's values stay; if none match, the four columns remain
                    ' DBNull.
                    Dim drs As DataRow() = dtLedger.Select("id='" & dr("codep") & "' ")
                    For Each drr As DataRow In drs
                        dr("lname") = drr("lname")
                        dr("paradd") = drr("paradd")
                        dr("gstno") = drr("gstno")
                        dr("gsttype") = drr("gsttype")
                    Next
                Next
            End If

            myCmd = New OleDb.OleDbCommand
            If DataFrom = "server" Then
                ' Selects account-side entries: gstdetail rows with mybook 'O' that carry IGST or
                ' SGST. The left joins keep a gstdetail row even when no vouchers row with e_no=1
                ' or no ledger row matches, which leaves unid and the party columns null. gsttype
                ' is aliased to tax so the column name lines up with dtB2B.
                myCmd.CommandText = "select 'NO' AS prt,v.unid,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,d.pamount,d.igstp," &
                    "d.cgstp,d.sgstp,d.[etype],d.[mybook],D.gsttype as tax,D.VCN,d.voucher,d.pdate,d.invno,d.invdate,l.lname,l.paradd,l.gstno,l.gsttype " &
                    "from (gstdetail as d left join vouchers as v on (v.voucher=d.voucher and v.e_no=1)) left join ledgername as l on (l.id=v.pcode ) " &
                    "where d.pdate>=? and d.pdate<=? and (d.mybook='O') and (d.igsta<>0 or d.sgsta<>0) " &
                    "group by d.vcn,d.pdate,l.lname,l.paradd,l.gstno,l.gsttype,d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook," &
                    "d.gsttype,d.pamount,d.invno,d.invdate,d.voucher,v.unid " &
                    "order by d.pdate,d.vcn"
            Else
                myCmd.CommandText = "select 'NO' AS prt,v.unid,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,d.pamount,d.igstp," &
                    "d.cgstp,d.sgstp,d.[etype],d.[mybook],D.gsttype as tax,D.VCN,d.voucher,d.pdate,d.invno,d.invdate,l.lname,l.paradd,l.gstno,l.gsttype " &
                    "from (gstdetail as d left join vouchers as v on (v.voucher=d.voucher and v.e_no=1)) left join ledgername as l on (l.id=v.pcode ) " &
                    "where d.pdate>=? and d.pdate<=? and (d.mybook='O') and (d.igsta<>0 or d.sgsta<>0) " &
                    "group by d.vcn,d.pdate,l.lname,l.paradd,l.gstno,l.gsttype,d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook," &
                    "d.gsttype,d.pamount,d.invno,d.invdate,d.voucher,v.unid " &
                    "order by d.pdate,d.vcn"
            End If
            myCmd.Connection = myCon
            myCmd.Parameters.AddWithValue("@df", myDateFrom)
            myCmd.Parameters.AddWithValue("@dt", myDateTo)
            myDa = New OleDb.OleDbDataAdapter(myCmd)
            dtB2BAcc = New DataTable
            myDa.Fill(dtB2BAcc)


            myCmd = New OleDb.OleDbCommand
            If DataFrom = "server" Then
                ' Same shape as the previous query but for mybook 'DS' or 'CS', filling dtCDNRs.
                ' Here D.gsttype keeps its own name instead of being aliased to tax.
                myCmd.CommandText = "select 'NO' AS prt,v.unid,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,d.pamount,d.igstp," &
                "d.cgstp,d.sgstp,d.[etype],d.[mybook],D.gsttype,D.VCN,d.voucher,d.pdate,d.invno,d.invdate,l.lname,l.paradd,l.gstno,l.gsttype " &
                "from (gstdetail as d left join vouchers as v on (v.voucher=d.voucher and v.e_no=1)) left join ledgername as l on (l.id=v.pcode ) " &
                "where d.pdate>=? and d.pdate<=? and (d.mybook='DS' or d.mybook='CS') and (d.igsta<>0 or d.sgsta<>0) " &
                "group by d.vcn,d.pdate,l.lname,l.paradd,l.gstno,l.gsttype,d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook," &
                "d.gsttype,d.pamount,d.invno,d.invdate,d.voucher,v.unid " &
                "order by d.pdate,d.vcn"
            Else
                myCmd.CommandText = "select 'NO' AS prt,v.unid,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,d.pamount,d.igstp," &
                "d.cgstp,d.sgstp,d.[etype],d.[mybook],D.gsttype,D.VCN,d.voucher,d.pdate,d.invno,d.invdate,l.lname,l.paradd,l.gstno,l.gsttype " &
                "from (gstdetail as d left join vouchers as v on (v.voucher=d.voucher and v.e_no=1)) left join ledgername as l on (l.id=v.pcode ) " &
                "where d.pdate>=? and d.pdate<=? and (d.mybook='DS' or d.mybook='CS') and (d.igsta<>0 or d.sgsta<>0) " &
                "group by d.vcn,d.pdate,l.lname,l.paradd,l.gstno,l.gsttype,d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook," &
                "d.gsttype,d.pamount,d.invno,d.invdate,d.voucher,v.unid " &
                "order by d.pdate,d.vcn"
            End If

            myCmd.Connection = myCon
            myCmd.Parameters.AddWithValue("@df", myDateFrom)
            myCmd.Parameters.AddWithValue("@dt", myDateTo)
            myDa = New OleDb.OleDbDataAdapter(myCmd)
            dtCDNRs = New DataTable
            myDa.Fill(dtCDNRs)

            myCmd = New OleDb.OleDbCommand
            myCmd.Connection = myCon
            If DataFrom = "server" Then
                ' Selects entries with both IGST and SGST equal to zero across books O, DS and CS,
                ' summed per rate, entry type, book, GST type and party GST number. These are
                ' inner joins, so unlike the two queries above, a gstdetail row without a matching
                ' vouchers row (e_no=1) or ledger row is left out.
                myCmd.CommandText = "select 'NO' AS prt,sum(d.taxable) as taxable,sum(d.igsta) as igstamo," &
                "sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,d.igstp,d.cgstp,d.sgstp,d.[etype],d.[mybook],D.gsttype,l.gstno " &
                "from gstdetail as d,vouchers as v,ledgername as l where v.voucher=d.voucher and v.e_no=1 and l.id=v.pcode and d.pdate>=? and d.pdate<=? and d.igsta=0 and d.sgsta=0 and (d.mybook='O' or d.mybook='DS' or d.mybook='CS') " &
                "group by d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook,d.gsttype,l.gstno order by d.[etype]"
            Else
                myCmd.CommandText = "select 'NO' AS prt,sum(d.taxable) as taxable,sum(d.igsta) as igstamo," &
                "sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,d.igstp,d.cgstp,d.sgstp,d.[etype],d.[mybook],D.gsttype,l.gstno " &
                "from gstdetail as d,vouchers as v,ledgername as l where v.voucher=d.voucher and v.e_no=1 and l.id=v.pcode and d.pdate>=? and d.pdate<=? and d.igsta=0 and d.sgsta=0 and (d.mybook='O' or d.mybook='DS' or d.mybook='CS') " &
            "group by d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook,d.gsttype,l.gstno order by d.[etype]"
            End If
            myCmd.Parameters.AddWithValue("@df", myDateFrom)
            myCmd.Parameters.AddWithValue("@dt", myDateTo)
            myDa = New OleDb.OleDbDataAdapter(myCmd)
            dtEXMP = New DataTable
            myDa.Fill(dtEXMP)


            myCmd = New OleDb.OleDbCommand
            If DataFrom = "server" Then
                ' Builds the HSN summary from sales lines, using items to link each line to its
                ' HSN master row. Quantity counts free units too (qty+free), and gst is the summed
                ' rate: igstp 0, cgstp 9, sgstp 9 gives 18. Grouping by codep splits each HSN and
                ' rate group per party so that the ledger details below can be attached.
                myCmd.CommandText = "select 'NO' AS prt,sum(d.qty+d.free) as qty,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo" &
                    ",sum(d.sgstt) as sgstamo,sum(d.beda) as cess,sum(d.ssex) as adcess,d.flag,d.flg,h.code,h.details,i.unit," &
                    "i.hsn,d.igstp,d.cgstp,d.sgstp,(d.igstp+d.sgstp+d.cgstp)as gst,d.codep " &
                    "from dis as d,mdis as m,items as i,hsnmst as h where i.code=d.code AND d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' and h.nid=i.hsn and d.voucher=m.voucher and d.vcn=m.vcn " &
                    "and m.date>=? and m.date<=? AND (m.[type]='S' or m.[type]='R' or m.[type]='W' or m.[type]='DS' or m.[type]='CS') and m.account='Y' and m.canc<>'Y'  " &
                    "group by d.flag,d.flg,h.code,h.details,i.unit,i.hsn,d.igstp,d.cgstp,d.sgstp,d.codep " &
                    "order by h.code,h.details,d.flag,d.flg"
            Else
                ' Here items.hsn goes through val() before it is compared with hsnmst.nid, so the
                ' stored text is turned into a number for the join.
                myCmd.CommandText = "select 'NO' AS prt,sum(d.qty+d.free) as qty,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo" &
                    ",sum(d.sgstt) as sgstamo,sum(d.beda) as cess,sum(d.ssex) as adcess,d.flag,d.flg,h.code,h.details,i.unit," &
                    "i.hsn,d.igstp,d.cgstp,d.sgstp,(d.igstp+d.sgstp+d.cgstp)as gst,d.codep " &
                    "from dis as d,mdis as m,items as i,hsnmst as h where i.code=d.code AND d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' and h.nid=val(i.hsn) and d.voucher=m.voucher and d.vcn=m.vcn " &
                    "and m.date>=? and m.date<=? AND ([m.type]='S' or [m.type]='R' or m.[type]='W' or m.[type]='DS' or m.[type]='CS') and m.account='Y' and m.canc<>'Y' " &
                    "group by d.flag,d.flg,h.code,h.details,i.unit,i.hsn,d.igstp,d.cgstp,d.sgstp,d.codep " &
                    "order by h.code,h.details,d.flag,d.flg"
            End If

            myCmd.Connection = myCon
            myCmd.Parameters.AddWithValue("@df", myDateFrom)
            myCmd.Parameters.AddWithValue("@dt", myDateTo)
            myDa = New OleDb.OleDbDataAdapter(myCmd)
            dtHsn = New DataTable
            myDa.Fill(dtHsn)

            ' Same ledger copy as for dtB2B, keyed on codep.
            If dtHsn.Columns.Count > 0 Then
                dtHsn.Columns.Add("lname", GetType(String))
                dtHsn.Columns.Add("paradd", GetType(String))
                dtHsn.Columns.Add("gstno", GetType(String))
                dtHsn.Columns.Add("gsttype", GetType(String))
                For Each dr As DataRow In dtHsn.Rows
                    Dim drs As DataRow() = dtLedger.Select("id='" & dr("codep") & "' ")
                    For Each drr As DataRow In drs
                        dr("lname") = drr("lname")
                        dr("paradd") = drr("paradd")
                        dr("gstno") = drr("gstno")
                        dr("gsttype") = drr("gsttype")
                    Next
                Next
            End If

            myCmd = New OleDb.OleDbCommand
            myCmd.Connection = myCon
            If DataFrom = "server" Then
                ' Builds the HSN summary from gstdetail for books O, DS and CS, using the unit and
                ' hsnid stored on each entry. cess and adcess are constant zeros so the columns
                ' match dtHsn's layout. There is no party column here, so no ledger copy follows.
                myCmd.CommandText = "select 'NO' AS prt,sum(d.qty) as qty,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo" &
                    ",0 as cess,0 as adcess,d.mybook,h.code,h.details,d.unit,d.hsnid,d.igstp,d.sgstp,d.cgstp,(d.igstp+d.sgstp+d.cgstp)as gst" &
                    " from gstdetail as d,hsnmst as h where h.nid=d.hsnid and d.pdate>=? and d.pdate<=? AND (d.mybook='O' or d.mybook='DS' or d.mybook='CS') " &
                    " group by d.mybook,h.code,h.details,d.unit,d.hsnid,d.igstp,d.sgstp,d.cgstp order by h.code,h.details,d.mybook"
            Else
                myCmd.CommandText = "select 'NO' AS prt,sum(d.qty) as qty,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo" &
                   ",0 as cess,0 as adcess,d.mybook,h.code,h.details,d.unit,d.hsnid,d.igstp,d.sgstp,d.cgstp,(d.igstp+d.sgstp+d.cgstp)as gst" &
                   " from gstdetail as d,hsnmst as h where h.nid=d.hsnid and d.pdate>=? and d.pdate<=? AND (d.mybook='O' or d.mybook='DS' or d.mybook='CS') " &
                   " group by d.mybook,h.code,h.details,d.unit,d.hsnid,d.igstp,d.sgstp,d.cgstp order by h.code,h.details,d.mybook"
            End If

            myCmd.Parameters.AddWithValue("@df", myDateFrom)
            myCmd.Parameters.AddWithValue("@dt", myDateTo)
            myDa = New OleDb.OleDbDataAdapter(myCmd)
            dtHsnA = New DataTable
            myDa.Fill(dtHsnA)

            myCmd = New OleDb.OleDbCommand
            myCmd.Connection = myCon
            If DataFrom = "server" Then
                ' Builds the document list: every voucher number of the five sales types in range,
                ' with its canc flag, ordered by vcn. Unlike the other sales queries, this one
                ' does not filter out cancelled vouchers. Both branches carry the same text.
                myCmd.CommandText = "select 'NO' AS prt,vcn,canc,[type] from mdis where date>=? and date<=? AND ([type]='S' or [type]='R' or [type]='W' or [type]='DS' or [type]='CS') and account='Y' order by vcn"
            Else
                myCmd.CommandText = "select 'NO' AS prt,vcn,canc,[type] from mdis where date>=? and date<=? AND ([type]='S' or [type]='R' or [type]='W' or [type]='DS' or [type]='CS') and account='Y' order by vcn"
            End If

            myCmd.Parameters.AddWithValue("@df", myDateFrom)
            myCmd.Parameters.AddWithValue("@dt", myDateTo)
            myDa = New OleDb.OleDbDataAdapter(myCmd)
            dtDocs = New DataTable
            myDa.Fill(dtDocs)

            ' Set before validations start, so the caller sees True once every table is filled.
            GstR1_GettingData = True
            ' Validations are started only after all seven tables exist.
            RunValidationsAsync()
        Catch ex As Exception
            ' Any failure from opening the connection, querying or the ledger copy lands here. The
            ' user sees the message and the function returns False.
            MsgBox(ex.Message)
        Finally
            ' Runs on success and failure alike, releasing the connection opened above.
            myCon.Dispose()
        End Try
    End Function
End Class
