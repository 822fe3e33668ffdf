' Builds print-time figures from the shared discount table disDs and the module-level tranType: a
' discount breakdown string, VAT totals per rate or per tax code, and a sale-type name read from
' the database. Each totals routine treats a row as a return and subtracts it when tranType is S
' or L with flag 5, or P or D with flag 9, and adds it otherwise. The two VAT functions read disDs
' directly, so Dis_Message works on a copy before negating. Get_SaleTypeName does not use disDs
' and queries mdis through connectionString.
Imports System.Data.OleDb
Imports System.Math
Imports WavesControlsLib.Functions
Imports System.Web
Imports System.Reflection
Imports Newtonsoft.Json
Partial Module PrintingModule
    Public Function Dis_Message(ByVal vch As Double, ByVal vcn As String) As String
        Dim dis_mess As String = String.Empty
        Dim Ds As New DataTable
        ' Works on a copy so the sign flips below leave disDs unchanged; Vat_Percentage_Totals and
        ' Vat_TaxWise_Totals read it as is and apply the sign by flag themselves.
        Ds = disDs.Copy
        For Each r As DataRow In Ds.Rows
            ' Return rows are negated so the per-discount sums below net them off against ordinary
            ' rows.
            If (tranType = "S" And r("flag") = "5") Or (tranType = "L" And r("flag") = "5") Or (tranType = "P" And r("flag") = "9") Or (tranType = "D" And r("flag") = "9") Then
                r("rate_qty") = r("rate_qty") * -1
                r("discamo1") = r("discamo1") * -1
                r("discamo2") = r("discamo2") * -1
                r("addisamo") = r("addisamo") * -1
                r("bddisamo") = r("bddisamo") * -1
                r("vdisamo") = r("vdisamo") * -1
            End If
        Next
        Dim query = From myRow In Ds.AsEnumerable
                    Group myRow By disc1 = myRow.Field(Of Double)("disc1"), disc2 = myRow.Field(Of Double)("disc2") Into Group
                    Select disc1, disc2,
                           rate_qty = Group.Sum(Function(p) p.Field(Of Double)("rate_qty")),
                           discamo1 = Group.Sum(Function(p) p.Field(Of Double)("discamo1")),
                           discamo2 = Group.Sum(Function(p) p.Field(Of Double)("discamo2")),
                           addisamo = Group.Sum(Function(p) p.Field(Of Double)("addisamo")),
                           bddisamo = Group.Sum(Function(p) p.Field(Of Double)("bddisamo")),
                           vdisamo = Group.Sum(Function(p) p.Field(Of Double)("vdisamo"))


        For Each newRow In query
            ' Each discount pair adds 'qty * disc1% =amount1, ', plus a second term on the
            ' remaining base (rate_qty minus discamo1) when discamo2 is non-zero. For rate_qty
            ' 1000, disc1 10, discamo1 100 and discamo2 0 this appends ' 1000 * 10% =100, '.
            dis_mess = dis_mess & " " & newRow.rate_qty & " * " & newRow.disc1 & "% =" & newRow.discamo1 & ", " & IIf(newRow.discamo2 <> 0, newRow.rate_qty - newRow.discamo1 & " * " & newRow.disc2 & "% =" & newRow.discamo2 & ", ", "")
        Next
        If dis_mess.Length > 0 Then
            ' After trimming, the trailing comma is the last character, so dropping one character
            ' removes it: '1000 * 10% =100,' becomes '1000 * 10% =100'.
            dis_mess = Mid(Trim(dis_mess), 1, Len(Trim(dis_mess)) - 1)
        End If

        Dis_Message = Trim(dis_mess)
    End Function
    Public Function Vat_Percentage_Totals(ByVal vch As Double, ByVal vcn As String, ByVal txType As String, ByVal vari As String) As Double

        Dim divi As Double = 0
        Dim query1 As EnumerableRowCollection(Of DataRow) = disDs.AsEnumerable

        ' The first letter picks the measure summed: V for sfrate times qty, O for ammmount, T for
        ' sstaamo. Any other letter leaves the result at 0.
        Dim txxx As String = Mid(txType, 1, 1)

        Dim Q1 As String = String.Empty
        If vari = "BF_MYTAX" Then
            Q1 = "S"
        ElseIf vari = "BF_MYMRP" Then
            Q1 = "M"
        End If
        ' The rest of txType carries the rate with ^ in place of the decimal point. For example,
        ' 'T12^5' becomes 'T12.5', and Val of '12.5' gives ss = 12.5.
        txType = Replace(txType, "^", ".")

        Dim ss = Val(Mid(txType, 2, Len(txType) - 1))


        ' Grouping by flag as well keeps return and ordinary rows apart so each group can be
        ' signed separately. The ssta match is an exact Double comparison.
        Dim query = From myRow In query1
                    Group myRow By ssta = myRow.Field(Of Double)("ssta"), tax = myRow.Field(Of String)("tax"), flag = myRow.Field(Of String)("flag") Into Group Where ssta = ss And tax = Q1
                    Order By tax, ssta
                    Select ssta, tax, flag,
                           subtotal = Group.Sum(Function(p) p.Field(Of Double)("ammmount")),
                           taxamount = Group.Sum(Function(p) p.Field(Of Double)("sstaamo")),
                           taxONamount = Group.Sum(Function(p) p.Field(Of Double)("sfrate") * p.Field(Of Double)("qty"))
        For Each r As Object In query
            If (tranType = "S" And r.flag = "5") Or (tranType = "L" And r.flag = "5") Or (tranType = "P" And r.flag = "9") Or (tranType = "D" And r.flag = "9") Then
                If txxx = "V" Then
                    divi = divi - r.taxONamount
                ElseIf txxx = "O" Then
                    divi = divi - r.subtotal
                ElseIf txxx = "T" Then
                    divi = divi - r.taxamount
                End If
            Else
                If txxx = "V" Then
                    divi = divi + r.taxONamount
                ElseIf txxx = "O" Then
                    divi = divi + r.subtotal
                ElseIf txxx = "T" Then
                    divi = divi + r.taxamount
                End If

            End If
        Next

        Vat_Percentage_Totals = Val(divi)
    End Function

    Public Function Vat_TaxWise_Totals(ByVal vch As Double, ByVal vcn As String, ByVal txType As String, ByVal amoType As String) As Double
        Dim txx As String = txType
        Dim divi As Double = 0
        Dim query1 As EnumerableRowCollection(Of DataRow) = disDs.AsEnumerable

        ' Only rows whose tax equals txType are grouped, split by flag. amoType A sums rate_qty
        ' and D sums abcsamo; any other value leaves the result at 0.
        Dim query = From myRow In query1
                    Group myRow By tax = myRow.Field(Of String)("tax"), flag = myRow.Field(Of String)("flag") Into Group Where tax = txx
                    Order By tax
                    Select tax, flag,
                           subtotal = Group.Sum(Function(p) p.Field(Of Double)("rate_qty")),
                           disamo = Group.Sum(Function(p) p.Field(Of Double)("abcsamo"))

        For Each r As Object In query
            If (tranType = "S" And r.flag = "5") Or (tranType = "L" And r.flag = "5") Or (tranType = "P" And r.flag = "9") Or (tranType = "D" And r.flag = "9") Then
                If amoType = "A" Then
                    divi = divi - r.subtotal
                ElseIf amoType = "D" Then
                    divi = divi - r.disamo
                End If
            Else
                If amoType = "A" Then
                    divi = divi + r.subtotal
                ElseIf amoType = "D" Then
                    divi = divi + r.disamo
                End If
            End If
        Next
        Vat_TaxWise_Totals = Val(divi)
    End Function

    Public Function Get_SaleTypeName(ByVal vch As Double, ByVal nm As String, ByVal vcn As String, ByVal challan As String) As String
        Dim conn As New System.Data.OleDb.OleDbConnection
        conn.ConnectionString = connectionString
        conn.Open()
        Dim saln As String = String.Empty
        Dim sele As New OleDb.OleDbCommand
        sele.Connection = conn
        ' The voucher number is concatenated into the SQL, while vcn or challan goes in as a
        ' parameter. The LEFT JOIN keeps mdis rows that have no matching Supportall entry, and
        ' their name columns come back as DBNull.
        sele.CommandText = "select M.salun,S.parnam,S.sname from mdis as M LEFT JOIN Supportall as S ON (S.scode=M.salun and S.tname<>'') where M.voucher=" & vch & " "
        If vcn.Length > 0 Then
            sele.CommandText = sele.CommandText & " and m.vcn=? "
            sele.Parameters.AddWithValue("@vcn", vcn)
        Else
            sele.CommandText = sele.CommandText & " and m.challan=? "
            ' OleDb binds ? placeholders by position, so the same parameter name serves both
            ' branches.
            sele.Parameters.AddWithValue("@vcn", challan)
        End If

        Dim daD As New OleDb.OleDbDataAdapter(sele)
        Dim data As New DataSet
        Try
            daD.Fill(data, "mdis")
        Finally
            conn.Close()
        End Try

        If data.Tables("mdis").Rows.Count > 0 Then
            Dim k As DataRow
            ' When several rows match, the last one read decides the name.
            For Each k In data.Tables("mdis").Rows
                If nm = "short" Then
                    ' Concatenating String.Empty turns a DBNull name from the outer join into an
                    ' empty string.
                    saln = k("parnam") & String.Empty
                Else
                    saln = k("sname") & String.Empty
                End If

            Next
        End If

        Get_SaleTypeName = Trim(saln)
    End Function
End Module
