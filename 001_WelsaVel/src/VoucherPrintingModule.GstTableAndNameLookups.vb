' Builds print data for vouchers and looks up display names from an OLE DB database.
' GST_TABLE_Message reads one voucher's GST lines and fills the module-level variAble dictionary
' with numbered BF_* keys and a BH_SALESHORT key, for later use as a lookup of field values. The
' private helpers each open a connection, run one query, close the connection and return a single
' column from the first matching row (or the last, for sale types). Each returns an empty string
' when nothing matches.
Imports System.Data.OleDb
Partial Module VoucherPrintingModule
#Region "HsnTotal_Point50"
    Public Function GST_TABLE_Message(ByVal vch As Double, vcn As String) As String
        Dim Bcon As New OleDbConnection
        Bcon.ConnectionString = connectionString
        Bcon.Open()
        Dim ret As String = String.Empty
        Dim Bdt As New DataTable
        ' The voucher number is concatenated into the SQL text. Bquery and Bda are not declared
        ' here, so the module-level fields are reused.
        Bquery = "select g.*,h.code,h.details from gstDetail as g,hsnmst as h where h.nid=g.hsnid and g.voucher=" & vch & " order by srno"
        Bda = New OleDbDataAdapter(Bquery, Bcon)
        Bda.Fill(Bdt)
        Bcon.Close()
        ' The dictionary is replaced on every call, so keys from an earlier voucher never survive.
        ' Add throws on a repeated key, which the numbering below avoids.
        variAble = New Dictionary(Of String, String)
        If Bdt.Rows.Count > 0 Then
            ' srn numbers the output rows from 1. chTaxa collects LOCAL taxable amounts only,
            ' chTaxb collects taxable amounts for every LOCAL and CENTRAL row, and chQtyb collects
            ' quantities. chQtya is reset to zero on each row, so the free quantity is always
            ' zero.
            Dim etp As String = String.Empty, srn As Integer = 1 : Dim chTaxa As Double = 0.0 : Dim chTaxb As Double = 0.0 : Dim chQtya As Double = 0.0 : Dim chQtyb As Double = 0.0
            ' Taken from the first row only, even if later rows have a different etype.
            variAble.Add("BH_SALESHORT", Bdt.Rows(0)("etype") & String.Empty)
            For Each Bdr As DataRow In Bdt.Rows
                ' After the loop, etp holds the last row's type, and that type alone decides which
                ' totals layout is written.
                etp = Bdr("etype")
                ' A row whose etype is neither LOCAL nor CENTRAL adds no keys but still advances
                ' srn, which leaves a gap in the numbering.
                If Bdr("etype") = "LOCAL" Then
                    variAble.Add("BF_HSNSAC" & srn, Bdr("code") & String.Empty)
                    variAble.Add("BF_HSNQTY" & srn, Bdr("qty"))
                    variAble.Add("BF_HSNQTYFREE" & srn, 0)
                    variAble.Add("BF_HSNTOTALQF" & srn, Bdr("qty"))
                    variAble.Add("BF_SGSTP" & srn, Bdr("sgstp"))
                    variAble.Add("BF_SGSTA" & srn, Bdr("sgsta"))
                    variAble.Add("BF_CIGSTP" & srn, Bdr("cgstp"))
                    variAble.Add("BF_CIGSTA" & srn, Bdr("cgsta"))
                    ' Val on the concatenated text turns a null qty into 0 here. The CENTRAL
                    ' branch adds the field directly instead.
                    chQtyb = chQtyb + Val(Bdr("qty") & String.Empty) : chQtya = 0.0
                    chTaxa = chTaxa + Bdr("taxable")
                    ' The format has Setting.Deci zeros after the point. For example, with Deci =
                    ' 2 the format is "0.00" and a taxable value of 1234.5 prints as "1234.50".
                    variAble.Add("BF_SGSTT" & srn, Format(Val(Bdr("taxable")), "0." & New String("0", Setting.Deci)))
                    variAble.Add("BF_CIGSTT" & srn, Format(Val(Bdr("taxable")), "0." & New String("0", Setting.Deci)))
                    chTaxb = chTaxb + Bdr("taxable")
                    ' The WS variants hold the same figures with a trailing "% =" or " *", for
                    ' layouts that print those signs beside the values.
                    variAble.Add("BF_SGSTPWS" & srn, Bdr("sgstp") & "% =")
                    variAble.Add("BF_SGSTAWS" & srn, Bdr("sgsta") & " *")
                    variAble.Add("BF_CIGSTPWS" & srn, Bdr("cgstp") & "% =")
                    variAble.Add("BF_CIGSTAWS" & srn, Bdr("cgsta") & " *")
                    variAble.Add("BF_SGSTTWS" & srn, Format(Val(Bdr("taxable")), "0." & New String("0", Setting.Deci)))
                    variAble.Add("BF_CIGSTTWS" & srn, Format(Val(Bdr("taxable")), "0." & New String("0", Setting.Deci)))
                ElseIf Bdr("etype") = "CENTRAL" Then
                    variAble.Add("BF_HSNSAC" & srn, Bdr("code") & String.Empty)
                    variAble.Add("BF_HSNQTY" & srn, Bdr("qty"))
                    variAble.Add("BF_HSNQTYFREE" & srn, 0)
                    variAble.Add("BF_HSNTOTALQF" & srn, Bdr("qty"))
                    ' Central lines have no SGST part, so the SGST fields are blanked to keep each
                    ' numbered row complete.
                    variAble.Add("BF_SGSTP" & srn, String.Empty)
                    variAble.Add("BF_SGSTA" & srn, String.Empty)
                    variAble.Add("BF_SGSTT" & srn, String.Empty)
                    variAble.Add("BF_CIGSTP" & srn, Bdr("cgstp"))
                    variAble.Add("BF_CIGSTA" & srn, Bdr("cgsta"))
                    chQtyb = chQtyb + Bdr("qty") : chQtya = 0.0
                    variAble.Add("BF_CIGSTT" & srn, Format(Val(Bdr("taxable")), "0." & New String("0", Setting.Deci)))
                    chTaxb = chTaxb + Bdr("taxable")
                    variAble.Add("BF_SGSTPWS" & srn, String.Empty)
                    variAble.Add("BF_SGSTAWS" & srn, String.Empty)
                    variAble.Add("BF_SGSTTWS" & srn, String.Empty)
                    variAble.Add("BF_CIGSTPWS" & srn, Bdr("cgstp") & "% =")
                    variAble.Add("BF_CIGSTAWS" & srn, Bdr("cgsta") & " *")
                    variAble.Add("BF_CIGSTTWS" & srn, Format(Val(Bdr("taxable")), "0." & New String("0", Setting.Deci)))
                End If
                ' srn is advanced for every row, whatever its etype.
                srn = srn + 1
            Next
            ' The totals row takes the number right after the last data row. For example, with 3
            ' LOCAL rows, rows 1 to 3 hold data and row 4 holds the totals.
            If etp = "LOCAL" Then
                variAble.Add("BF_HSNSAC" & srn, "")
                variAble.Add("BF_HSNQTY" & srn, chQtyb)
                variAble.Add("BF_HSNQTYFREE" & srn, chQtya)
                variAble.Add("BF_HSNTOTALQF" & srn, chQtyb + chQtya)
                variAble.Add("BF_SGSTP" & srn, "Total :")
                variAble.Add("BF_SGSTA" & srn, "")
                ' Totals are stored as Double values, unlike the formatted strings in the data
                ' rows.
                variAble.Add("BF_SGSTT" & srn, chTaxa)
                variAble.Add("BF_CIGSTP" & srn, "Total :")
                variAble.Add("BF_CIGSTA" & srn, "")
                variAble.Add("BF_CIGSTT" & srn, chTaxb)
                variAble.Add("BF_SGSTPWS" & srn, "Total :")
                variAble.Add("BF_SGSTAWS" & srn, "")
                variAble.Add("BF_SGSTTWS" & srn, chTaxa)
                variAble.Add("BF_CIGSTPWS" & srn, "Total :")
                variAble.Add("BF_CIGSTAWS" & srn, "")
                variAble.Add("BF_CIGSTTWS" & srn, chTaxb)
            ElseIf etp = "CENTRAL" Then
                variAble.Add("BF_HSNSAC" & srn, "")
                variAble.Add("BF_HSNQTY" & srn, chQtyb)
                variAble.Add("BF_HSNQTYFREE" & srn, chQtya)
                variAble.Add("BF_HSNTOTALQF" & srn, chQtyb + chQtya)
                ' For CENTRAL totals only the CGST/IGST columns carry "Total :" and chTaxb.
                variAble.Add("BF_SGSTP" & srn, "")
                variAble.Add("BF_SGSTA" & srn, "")
                variAble.Add("BF_SGSTT" & srn, "")
                variAble.Add("BF_CIGSTP" & srn, "Total :")
                variAble.Add("BF_CIGSTA" & srn, "")
                variAble.Add("BF_CIGSTT" & srn, chTaxb)
                variAble.Add("BF_SGSTPWS" & srn, "")
                variAble.Add("BF_SGSTAWS" & srn, "")
                variAble.Add("BF_SGSTTWS" & srn, "")
                variAble.Add("BF_CIGSTPWS" & srn, "Total :")
                variAble.Add("BF_CIGSTAWS" & srn, "")
                variAble.Add("BF_CIGSTTWS" & srn, chTaxb)
            End If
            ' After the totals row srn points past it. Continuing the example, rows 5 to 20 are
            ' filled with blanks. If the data already reaches 20 or beyond, this loop does nothing
            ' and no key is repeated.
            srn = srn + 1
            For i As Integer = srn To 20
                variAble.Add("BF_HSNSAC" & i, "")
                variAble.Add("BF_HSNQTY" & i, "")
                variAble.Add("BF_HSNQTYFREE" & i, "")
                variAble.Add("BF_HSNTOTALQF" & i, "")
                variAble.Add("BF_SGSTP" & i, "")
                variAble.Add("BF_SGSTA" & i, "")
                variAble.Add("BF_SGSTT" & i, "")
                variAble.Add("BF_CIGSTP" & i, "")
                variAble.Add("BF_CIGSTA" & i, "")
                variAble.Add("BF_CIGSTT" & i, "")
                variAble.Add("BF_SGSTPWS" & i, "")
                variAble.Add("BF_SGSTAWS" & i, "")
                variAble.Add("BF_SGSTTWS" & i, "")
                variAble.Add("BF_CIGSTPWS" & i, "")
                variAble.Add("BF_CIGSTAWS" & i, "")
                variAble.Add("BF_CIGSTTWS" & i, "")
            Next
        Else
            ' When the voucher has no GST lines, all 20 rows are blank and BH_SALESHORT is not
            ' added.
            For i As Integer = 1 To 20
                variAble.Add("BF_HSNSAC" & i, "")
                variAble.Add("BF_HSNQTY" & i, "")
                variAble.Add("BF_HSNQTYFREE" & i, "")
                variAble.Add("BF_HSNTOTALQF" & i, "")
                variAble.Add("BF_SGSTP" & i, "")
                variAble.Add("BF_SGSTA" & i, "")
                variAble.Add("BF_SGSTT" & i, "")
                variAble.Add("BF_CIGSTP" & i, "")
                variAble.Add("BF_CIGSTA" & i, "")
                variAble.Add("BF_CIGSTT" & i, "")
                variAble.Add("BF_SGSTPWS" & i, "")
                variAble.Add("BF_SGSTAWS" & i, "")
                variAble.Add("BF_SGSTTWS" & i, "")
                variAble.Add("BF_CIGSTPWS" & i, "")
                variAble.Add("BF_CIGSTAWS" & i, "")
                variAble.Add("BF_CIGSTTWS" & i, "")
            Next
        End If
        Return Trim(ret)
    End Function
#End Region
#Region "Get_LnameFrom_LedgerName"
    ''' <summary>
    ''' Any non-empty mobi returns the mobile column instead of lname. A missing ledger id gives an
    ''' empty string.
    ''' </summary>
    Private Function _Get_LnameFrom_LedgerName(ByVal othCode As String, Optional mobi As String = "") As String
        Dim ret As String = String.Empty
        Dim con As New OleDbConnection
        con.ConnectionString = connectionString
        con.Open()
        Dim Bquery As String = "select lname,mobile from ledgername where id=?"
        Dim da As OleDbDataAdapter = New OleDbDataAdapter(Bquery, con)
        ' OLE DB binds ? markers by position, so the name passed here does not matter.
        ' Concatenating String.Empty turns Nothing into an empty string.
        da.SelectCommand.Parameters.AddWithValue("?", othCode & String.Empty)
        Dim ds As New DataSet
        da.Fill(ds, "led")
        con.Close()
        If ds.Tables("led").Rows.Count > 0 Then
            If mobi = String.Empty Then
                ret = ds.Tables("led").Rows(0)("lname").ToString
            Else
                ret = ds.Tables("led").Rows(0)("mobile").ToString & String.Empty
            End If
        End If
        Return ret
    End Function
#End Region
    ''' <summary>
    ''' Returns parnam for the first SupportAll row matching both code and sgcode, or an empty
    ''' string if none matches.
    ''' </summary>
    Private Function _Get_NameFrom_SupportAll(ByVal Code As String, ByVal tp As String) As String
        Dim ret As String = String.Empty
        Dim Bcon As New OleDbConnection
        Bcon.ConnectionString = connectionString
        Bcon.Open()
        Dim Bquery As String = "select parnam from SupportAll where code=? and sgcode=? "
        Dim Bda As OleDbDataAdapter = New OleDbDataAdapter(Bquery, Bcon)
        ' The order of these two Add calls must match the order of the ? markers: code first, then
        ' sgcode.
        Bda.SelectCommand.Parameters.AddWithValue("?", Code & String.Empty)
        Bda.SelectCommand.Parameters.AddWithValue("?", tp & String.Empty)
        Dim Bdt As New DataTable
        Bda.Fill(Bdt)
        Bcon.Close()
        If Bdt.Rows.Count > 0 Then
            ret = Bdt.Rows(0)("parnam").ToString
        End If
        Return ret
    End Function
    Private Function _Vat_Percentage_Totals(ByVal vch As Double, ByVal vcn As String, ByVal txType As String) As Double
        Return Val(0.0)
    End Function
#Region "salun codE"
    ''' <summary>
    ''' Looks up the salun of voucher vch in mdis and joins it to SupportAll rows whose tname is not
    ''' empty.
    ''' </summary>
    Private Function _Get_SaleTypeName(vch As Double, nm As String) As String
        Dim ret As String = String.Empty
        Dim bcon1 As New OleDbConnection
        bcon1.ConnectionString = connectionString
        bcon1.Open()
        Dim mq1 As String = "select M.salun,S.parnam,S.sname from mdis as M,Supportall as S where M.voucher=" & vch & " and S.scode=M.salun and S.tname<>''"
        Dim bda1 As OleDbDataAdapter = New OleDbDataAdapter(mq1, bcon1)
        Dim bds1 As New DataSet
        bda1.Fill(bds1, "mdis")
        bcon1.Close()
        If bds1.Tables("mdis").Rows.Count > 0 Then
            ' Each row overwrites ret, so when several rows match, the last one returned by the
            ' query wins.
            For Each dr1 As DataRow In bds1.Tables("mdis").Rows
                ' Only the exact lowercase "short" selects parnam. Any other nm returns sname.
                If nm = "short" Then
                    ret = dr1("parnam")
                Else
                    ret = dr1("sname")
                End If
            Next
        End If
        Return Trim(ret)
    End Function
#End Region
    ''' <summary>
    ''' Finds the student's class through students.classid and returns the class name up to its
    ''' first space.
    ''' </summary>
    Private Function _Get_StudentClassName(ByVal code As String) As String
        Dim ret As String = String.Empty
        Dim con As New OleDbConnection
        con.ConnectionString = connectionString
        con.Open()
        Dim cmd As New OleDbCommand
        cmd.Connection = con
        cmd.CommandText = "select c.classname from students as s,classes as c where c.id=s.classid and s.sid=? "
        cmd.Parameters.AddWithValue("?", code & String.Empty)
        Dim da As OleDbDataAdapter = New OleDbDataAdapter(cmd)
        Dim dt As New DataTable
        da.Fill(dt)
        con.Close()
        If dt.Rows.Count > 0 Then
            Dim Bdr As DataRow = dt.Rows(0)
            ' InStr gives the 1-based position of the first space. Mid then keeps that many
            ' characters, so the space is included: "AB CD" gives pos 3 and returns "AB ". A name
            ' with no space gives pos 0 and returns an empty string.
            Dim pos As Integer : pos = InStr(Bdr("classname"), " ")
            ret = Mid(Bdr("classname"), 1, pos)
        End If
        Return ret
    End Function
    ''' <summary>
    ''' Returns the class column of the first student row matching sid, or an empty string when the
    ''' student is not found.
    ''' </summary>
    Private Function _Get_StudentClassYear(ByVal code As String) As String
        Dim ret As String = String.Empty
        Dim con As New OleDbConnection
        con.ConnectionString = connectionString
        con.Open()
        Dim cmd As New OleDbCommand
        cmd.Connection = con
        cmd.CommandText = "select class from students where sid=? "
        cmd.Parameters.AddWithValue("?", code & String.Empty)
        Dim da As OleDbDataAdapter = New OleDbDataAdapter(cmd)
        Dim dt As New DataTable
        da.Fill(dt)
        con.Close()
        If dt.Rows.Count > 0 Then
            ret = dt.Rows(0)("class")
        End If
        Return ret
    End Function
End Module
