' Loads GST return data for the period myDateFrom to myDateTo into seven form-level DataTables
' over one OleDb connection. Sales detail lines (dis joined to mdis headers) feed the per-invoice
' table dtB2B, the HSN summary dtHsn and the document list dtDocs. Accounting postings in
' gstdetail feed dtB2BAcc, dtCDNRs, dtEXMP and dtHsnA. The two dis-based tables then get party
' name, address, GST number and GST type by looking up codep in dtLedger, which must already be
' loaded. For most queries, DataFrom decides which of two SQL texts is sent.
Imports System.Data.OleDb

Partial Public Class GstR1R2Form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each table is reassigned just before its Fill. So on failure, tables filled earlier keep
    ''' their new contents, the table being filled may be empty or partial, and later tables keep
    ''' whatever they held before the call.
    ''' </summary>
    Public Function GstR1_GettingData_Old() As Boolean   ''BACKUP
        Dim ss As Boolean = False
        Try
            ' The Using block closes the connection on both success and failure, and all seven
            ' commands share this one open connection.
            Using scon As New OleDbConnection
            Dim scmd As OleDbCommand
            scon.ConnectionString = connectionString
            scon.Open()
            scmd = New OleDbCommand

            ' When DataFrom is "server", the SQL quotes the type column as m.[type]. The other
            ' text writes m.type and [m.type] but otherwise filters and groups the same way.
            If DataFrom = "server" Then
                ' Returns one row per voucher per combination of tax rates, flags, tax code and
                ' party. Detail lines marked CANCEL or DELETE are dropped before summing. Only
                ' headers with account='Y', canc other than 'Y', type S, R, W, DS or CS and a date
                ' inside the range are kept.
                scmd.CommandText = "select 'NO' AS prt,m.unid,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,d.igstp,d.cgstp,d.sgstp,sum(d.beda) as cess,sum(d.ssex) as adcess,m.[type],m.vcn,m.date,m.voucher,m.salun,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque,m.salinvno,m.salinvdt,m.crnorem,d.flag,d.flg,D.tax,m.codep from dis as d,mdis as m where d.voucher=m.voucher and d.vcn=m.vcn AND d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' and m.date>=? and m.date<=? AND (m.[type]='S' or m.[type]='R' or m.[type]='W' or m.[type]='DS' or m.[type]='CS') and m.account='Y' and m.canc<>'Y' group by m.[type],M.vcn,m.date,m.voucher,m.salun,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque,m.salinvno,m.salinvdt,m.crnorem,d.igstp,d.cgstp,d.sgstp,d.flag,d.flg,d.tax,m.unid,m.codep order by m.[type],m.date,m.vcn"
            Else
                scmd.CommandText = "select 'NO' AS prt,m.unid,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,d.igstp,d.cgstp,d.sgstp,sum(d.beda) as cess,sum(d.ssex) as adcess,m.type,m.vcn,m.date,m.voucher,m.salun,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque,m.salinvno,m.salinvdt,m.crnorem,d.flag,d.flg,D.tax,m.codep from dis as d,mdis as m where d.voucher=m.voucher and d.vcn=m.vcn AND d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' and m.date>=? and m.date<=? AND ([m.type]='S' or [m.type]='R' or [m.type]='W' or m.[type]='DS' or m.[type]='CS') and m.account='Y' and m.canc<>'Y' group by m.type,M.vcn,m.date,m.voucher,m.salun,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque,m.salinvno,m.salinvdt,m.crnorem,d.igstp,d.cgstp,d.sgstp,d.flag,d.flg,d.tax,m.unid,m.codep order by m.type,m.date,m.vcn"
            End If

            scmd.Connection = scon
            ' OleDb binds parameters by position, not by name, so the from-date must be added
            ' before the to-date to match the two ? markers in order. The same holds for every
            ' query below.
            scmd.Parameters.AddWithValue("@df", myDateFrom)
            scmd.Parameters.AddWithValue("@dt", myDateTo)

            Dim sda As New OleDbDataAdapter(scmd)
            dtB2B = New DataTable
            sda.Fill(dtB2B)
            ' A successful Fill defines the result columns even when no rows come back, so for an
            ' empty period the loop below simply does nothing.
            If (dtB2B.Columns.Count > 0) Then
                dtB2B.Columns.Add("lname", GetType(System.String))
                dtB2B.Columns.Add("paradd", GetType(System.String))
                dtB2B.Columns.Add("gstno", GetType(System.String))
                dtB2B.Columns.Add("gsttype", GetType(System.String))
                For Each drrow As DataRow In dtB2B.Rows
                    Dim dtrow() As DataRow
                    ' Matches ledger rows by id against codep. If several rows match, the last
                    ' one's values remain, and if none match, the four added columns stay DBNull.
                    dtrow = dtLedger.Select("id='" & drrow("codep") & "' ")
                    For Each drFound As DataRow In dtrow
                        drrow("lname") = drFound("lname")
                        drrow("paradd") = drFound("paradd")
                        drrow("gstno") = drFound("gstno")
                        drrow("gsttype") = drFound("gsttype")
                    Next
                Next drrow
            End If

            ' Each query gets a fresh command, so its two date parameters are added anew instead
            ' of piling onto the previous command's.
            scmd = New OleDbCommand

            If DataFrom = "server" Then
                ' Selects book O postings with nonzero IGST or SGST. v.e_no=1 picks one voucher
                ' row per voucher for the party code. The left joins keep postings whose voucher
                ' or ledger row is absent, with null party fields. d.gsttype is renamed tax, the
                ' same column name dtB2B carries.
                scmd.CommandText = "select 'NO' AS prt,v.unid,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,d.pamount,d.igstp,d.cgstp,d.sgstp,d.[etype],d.[mybook],D.gsttype as tax,D.VCN,d.voucher,d.pdate,d.invno,d.invdate,l.lname,l.paradd,l.gstno,l.gsttype from (gstdetail as d left join vouchers as v on (v.voucher=d.voucher and v.e_no=1)) left join ledgername as l on (l.id=v.pcode ) where d.pdate>=? and d.pdate<=? and (d.mybook='O') and (d.igsta<>0 or d.sgsta<>0) group by d.vcn,d.pdate,l.lname,l.paradd,l.gstno,l.gsttype,d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook,d.gsttype,d.pamount,d.invno,d.invdate,d.voucher,v.unid order by d.pdate,d.vcn"
            Else
                scmd.CommandText = "select 'NO' AS prt,v.unid,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,d.pamount,d.igstp,d.cgstp,d.sgstp,d.[etype],d.[mybook],D.gsttype as tax,D.VCN,d.voucher,d.pdate,d.invno,d.invdate,l.lname,l.paradd,l.gstno,l.gsttype from (gstdetail as d left join vouchers as v on (v.voucher=d.voucher and v.e_no=1)) left join ledgername as l on (l.id=v.pcode ) where d.pdate>=? and d.pdate<=? and (d.mybook='O') and (d.igsta<>0 or d.sgsta<>0) group by d.vcn,d.pdate,l.lname,l.paradd,l.gstno,l.gsttype,d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook,d.gsttype,d.pamount,d.invno,d.invdate,d.voucher,v.unid order by d.pdate,d.vcn"
            End If

            scmd.Connection = scon
            scmd.Parameters.AddWithValue("@df", myDateFrom)
            scmd.Parameters.AddWithValue("@dt", myDateTo)

            sda = New OleDbDataAdapter(scmd)
            dtB2BAcc = New DataTable
            sda.Fill(dtB2BAcc)

            scmd = New OleDbCommand
            If DataFrom = "server" Then
                ' Same shape as the previous query but for books DS and CS. Here d.gsttype is
                ' selected under its own name alongside l.gsttype.
                scmd.CommandText = "select 'NO' AS prt,v.unid,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,d.pamount,d.igstp,d.cgstp,d.sgstp,d.[etype],d.[mybook],D.gsttype,D.VCN,d.voucher,d.pdate,d.invno,d.invdate,l.lname,l.paradd,l.gstno,l.gsttype from (gstdetail as d left join vouchers as v on (v.voucher=d.voucher and v.e_no=1)) left join ledgername as l on (l.id=v.pcode ) where d.pdate>=? and d.pdate<=? and (d.mybook='DS' or d.mybook='CS') and (d.igsta<>0 or d.sgsta<>0) group by d.vcn,d.pdate,l.lname,l.paradd,l.gstno,l.gsttype,d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook,d.gsttype,d.pamount,d.invno,d.invdate,d.voucher,v.unid order by d.pdate,d.vcn"
            Else
                scmd.CommandText = "select 'NO' AS prt,v.unid,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,d.pamount,d.igstp,d.cgstp,d.sgstp,d.[etype],d.[mybook],D.gsttype,D.VCN,d.voucher,d.pdate,d.invno,d.invdate,l.lname,l.paradd,l.gstno,l.gsttype from (gstdetail as d left join vouchers as v on (v.voucher=d.voucher and v.e_no=1)) left join ledgername as l on (l.id=v.pcode ) where d.pdate>=? and d.pdate<=? and (d.mybook='DS' or d.mybook='CS') and (d.igsta<>0 or d.sgsta<>0) group by d.vcn,d.pdate,l.lname,l.paradd,l.gstno,l.gsttype,d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook,d.gsttype,d.pamount,d.invno,d.invdate,d.voucher,v.unid order by d.pdate,d.vcn"
            End If

            scmd.Connection = scon
            scmd.Parameters.AddWithValue("@df", myDateFrom)
            scmd.Parameters.AddWithValue("@dt", myDateTo)

            sda = New OleDbDataAdapter(scmd)
            dtCDNRs = New DataTable
            sda.Fill(dtCDNRs)

            scmd = New OleDbCommand
            scmd.Connection = scon
            If DataFrom = "server" Then
                ' Summarises postings where both IGST and SGST are zero, grouped by entry type,
                ' rates, book, GST type and party GST number rather than per invoice. These joins
                ' are inner, so postings without a first voucher row or a ledger row are left out.
                scmd.CommandText = "select 'NO' AS prt,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,d.igstp,d.cgstp,d.sgstp,d.[etype],d.[mybook],D.gsttype,l.gstno from gstdetail as d,vouchers as v,ledgername as l where v.voucher=d.voucher and v.e_no=1 and l.id=v.pcode and d.pdate>=? and d.pdate<=? and d.igsta=0 and d.sgsta=0 and (d.mybook='O' or d.mybook='DS' or d.mybook='CS') group by d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook,d.gsttype,l.gstno order by d.[etype]"
            Else
                scmd.CommandText = "select 'NO' AS prt,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,d.igstp,d.cgstp,d.sgstp,d.[etype],d.[mybook],D.gsttype,l.gstno from gstdetail as d,vouchers as v,ledgername as l where v.voucher=d.voucher and v.e_no=1 and l.id=v.pcode and d.pdate>=? and d.pdate<=? and d.igsta=0 and d.sgsta=0 and (d.mybook='O' or d.mybook='DS' or d.mybook='CS') group by d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook,d.gsttype,l.gstno order by d.[etype]"
            End If
            scmd.Parameters.AddWithValue("@df", myDateFrom)
            scmd.Parameters.AddWithValue("@dt", myDateTo)

            sda = New OleDbDataAdapter(scmd)
            dtEXMP = New DataTable
            sda.Fill(dtEXMP)

            scmd = New OleDbCommand

            If DataFrom = "server" Then
                ' Builds the HSN summary from sales lines. qty counts billed plus free units, and
                ' gst adds the three rates, so igstp 0, cgstp 9 and sgstp 9 give 18. Grouping also
                ' by codep splits each HSN row by party, which is why the ledger lookup below
                ' applies.
                scmd.CommandText = "select 'NO' AS prt,sum(d.qty+d.free) as qty,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,sum(d.beda) as cess,sum(d.ssex) as adcess,d.flag,d.flg,h.code,h.details,i.unit,i.hsn,d.igstp,d.cgstp,d.sgstp,(d.igstp+d.sgstp+d.cgstp)as gst,d.codep from dis as d,mdis as m,items as i,hsnmst as h where i.code=d.code AND d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' and h.nid=i.hsn and d.voucher=m.voucher and d.vcn=m.vcn and m.date>=? and m.date<=? AND (m.[type]='S' or m.[type]='R' or m.[type]='W' or m.[type]='DS' or m.[type]='CS') and m.account='Y' and m.canc<>'Y'  group by d.flag,d.flg,h.code,h.details,i.unit,i.hsn,d.igstp,d.cgstp,d.sgstp,d.codep order by h.code,h.details,d.flag,d.flg"
            Else
                ' The non-server text matches h.nid against val(i.hsn), turning the item's hsn
                ' text into a number. The server text compares the two columns directly.
                scmd.CommandText = "select 'NO' AS prt,sum(d.qty+d.free) as qty,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,sum(d.beda) as cess,sum(d.ssex) as adcess,d.flag,d.flg,h.code,h.details,i.unit,i.hsn,d.igstp,d.cgstp,d.sgstp,(d.igstp+d.sgstp+d.cgstp)as gst,d.codep from dis as d,mdis as m,items as i,hsnmst as h where i.code=d.code AND d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' and h.nid=val(i.hsn) and d.voucher=m.voucher and d.vcn=m.vcn and m.date>=? and m.date<=? AND ([m.type]='S' or [m.type]='R' or m.[type]='W' or m.[type]='DS' or m.[type]='CS') and m.account='Y' and m.canc<>'Y' group by d.flag,d.flg,h.code,h.details,i.unit,i.hsn,d.igstp,d.cgstp,d.sgstp,d.codep order by h.code,h.details,d.flag,d.flg"
            End If

            scmd.Connection = scon
            scmd.Parameters.AddWithValue("@df", myDateFrom)
            scmd.Parameters.AddWithValue("@dt", myDateTo)

            sda = New OleDbDataAdapter(scmd)
            dtHsn = New DataTable
            sda.Fill(dtHsn)
            If (dtHsn.Columns.Count > 0) Then
                dtHsn.Columns.Add("lname", GetType(System.String))
                dtHsn.Columns.Add("paradd", GetType(System.String))
                dtHsn.Columns.Add("gstno", GetType(System.String))
                dtHsn.Columns.Add("gsttype", GetType(System.String))
                For Each drrow As DataRow In dtHsn.Rows
                    Dim dtrow() As DataRow
                    ' Uses the same lookup as for dtB2B: the last matching ledger row wins, and
                    ' unmatched rows keep DBNull party fields.
                    dtrow = dtLedger.Select("id='" & drrow("codep") & "' ")
                    For Each drFound As DataRow In dtrow
                        drrow("lname") = drFound("lname")
                        drrow("paradd") = drFound("paradd")
                        drrow("gstno") = drFound("gstno")
                        drrow("gsttype") = drFound("gsttype")
                    Next
                Next drrow
            End If

            scmd = New OleDbCommand
            scmd.Connection = scon
            ' Runs the same SQL whatever DataFrom is. cess and adcess are constant zeros so the
            ' columns line up with dtHsn. Unlike the earlier gstdetail queries there is no
            ' tax-amount filter, so taxed and untaxed postings are summed together.
            scmd.CommandText = "select 'NO' AS prt,sum(d.qty) as qty,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,0 as cess,0 as adcess,d.mybook,h.code,h.details,d.unit,d.hsnid,d.igstp,d.sgstp,d.cgstp,(d.igstp+d.sgstp+d.cgstp)as gst from gstdetail as d,hsnmst as h where h.nid=d.hsnid and d.pdate>=? and d.pdate<=? AND (d.mybook='O' or d.mybook='DS' or d.mybook='CS')  group by d.mybook,h.code,h.details,d.unit,d.hsnid,d.igstp,d.sgstp,d.cgstp order by h.code,h.details,d.mybook"
            scmd.Parameters.AddWithValue("@df", myDateFrom)
            scmd.Parameters.AddWithValue("@dt", myDateTo)

            sda = New OleDbDataAdapter(scmd)
            dtHsnA = New DataTable
            sda.Fill(dtHsnA)

            scmd = New OleDbCommand
            scmd.Connection = scon
            If DataFrom = "server" Then
                ' Returns one row per header in the range and types. There is no canc filter, so
                ' cancelled documents are included and carry their canc value.
                scmd.CommandText = "select 'NO' AS prt,vcn,canc,[type] from mdis where date>=? and date<=? AND ([type]='S' or [type]='R' or [type]='W' or [type]='DS' or [type]='CS') and account='Y' order by vcn"
            Else
                scmd.CommandText = "select 'NO' AS prt,vcn,canc,[type] from mdis where date>=? and date<=? AND ([type]='S' or [type]='R' or [type]='W' or [type]='DS' or [type]='CS') and account='Y' order by vcn"
            End If
            scmd.Parameters.AddWithValue("@df", myDateFrom)
            scmd.Parameters.AddWithValue("@dt", myDateTo)

            sda = New OleDbDataAdapter(scmd)
            dtDocs = New DataTable
            sda.Fill(dtDocs)

            ' Reached only after all seven fills have succeeded.
            ss = True
            End Using
        Catch ex As Exception
            ' The error is only shown to the user, and the caller sees just the False result.
            MsgBox(ex.Message)
        End Try
        Return ss
    End Function
End Class
