' Builds the discount line, tax totals and sale type name printed on a voucher. Dis_Message and
' the two Vat functions read the module-level disDs item rows and tranType, so both must be set
' before they are called. All three treat return rows (flag "5" when tranType is S or L, flag "9"
' when it is P or D) as negative amounts. Get_SaleTypeName does not use that shared data: it runs
' its own parameterised query and reads into a local dataset of the same name.
Imports System.Drawing.Printing
Imports System.Text.RegularExpressions
Imports System.Math
Imports System.Data.DataRowExtensions
Imports System.Data.OleDb
Imports MaterialSkin
Imports MaterialSkin.Controls
Imports System.Drawing.Drawing2D
Imports Newtonsoft.Json.Linq
Imports System.Net.Http
Imports System.Web.Script.Serialization
Imports Newtonsoft.Json
Imports System.Security.Cryptography
Imports System.Web.UI.WebControls

Partial Module LaserFormatModule
    Public Function Dis_Message(vch As Double, vcn As String) As String
        Dis_Message = String.Empty
        Dim formateDT As DataTable
        formateDT = New DataTable
        ' Works on a copy so the sign flips below do not change the shared disDs rows that the
        ' other totals read.
        formateDT = disDs.Copy

        For Each drow As DataRow In formateDT.Rows
            ' Return rows are negated so they cancel sales within each discount group rather than
            ' adding to them.
            If (tranType = "S" And drow("flag") = "5") Or (tranType = "L" And drow("flag") = "5") Or (tranType = "P" And drow("flag") = "9") Or (tranType = "D" And drow("flag") = "9") Then
                drow("rate_qty") = drow("rate_qty") * -1
                drow("discamo1") = drow("discamo1") * -1
                drow("discamo2") = drow("discamo2") * -1
                drow("addisamo") = drow("addisamo") * -1
                drow("bddisamo") = drow("bddisamo") * -1
                drow("vdisamo") = drow("vdisamo") * -1
            End If
        Next

        ' Rows with the same pair of discount percentages are merged, so each pair appears once in
        ' the message with its summed base and amounts.
        Dim nDisGroup = From row1 In formateDT Group By disc1 = row1.Field(Of Double)("disc1"), disc2 = row1.Field(Of Double)("disc2") Into g =
            Group Select disc1,
            disc2,
            rate_qty = g.Sum(Function(p) p.Field(Of Double)("rate_qty")),
            discamo1 = g.Sum(Function(p) p.Field(Of Double)("discamo1")),
            discamo2 = g.Sum(Function(p) p.Field(Of Double)("discamo2")),
            addisamo = g.Sum(Function(p) p.Field(Of Double)("addisamo")),
            bddisamo = g.Sum(Function(p) p.Field(Of Double)("bddisamo")),
            vdisamo = g.Sum(Function(p) p.Field(Of Double)("vdisamo"))

        For Each dd In nDisGroup
            ' For example, rate_qty 1000, disc1 10, discamo1 100, disc2 5 and discamo2 45 give "
            ' 1000 * 10% =100, 900 * 5% =45, ". The second step uses the base left after the first
            ' discount and appears only when discamo2 is nonzero.
            Dis_Message = Dis_Message & " " & dd.rate_qty & " * " & dd.disc1 & "% =" & dd.discamo1 & ", " & IIf(dd.discamo2 <> 0, (dd.rate_qty - dd.discamo1) & " * " & dd.disc2 & "% =" & dd.discamo2 & ", ", "")
        Next
        If Dis_Message.Length > 0 Then
            ' After trimming, drops the last character, which is the comma left by the final
            ' group.
            Dis_Message = Mid(Trim(Dis_Message), 1, Len(Trim(Dis_Message)) - 1)
        End If
        Return Trim(Dis_Message)
    End Function
    Public Function Vat_Percentage_Totals(vch As Double, vcn As String, txType As String, vari As String) As Double
        Dim tot As Double = 0
        ' The first character of txType picks the amount (V for the taxed-on value, O for the
        ' subtotal, T for the tax) and the rest is the rate, with "^" standing for the decimal
        ' point. For example, "T12^5" gives amoKind "T" and taxRate 12.5.
        Dim amoKind As String = Mid(txType, 1, 1)
        Dim rateKind As String = String.Empty
        If vari = "BF_MYTAX" Then
            rateKind = "S"
        ElseIf vari = "BF_MYMRP" Then
            rateKind = "M"
        End If
        txType = Replace(txType, "^", ".")
        Dim taxRate As Double = Val(Mid(txType, 2, Len(txType) - 1))
        ' Only groups whose ssta equals taxRate exactly are kept, so a rate with no matching rows
        ' returns 0.
        Dim nTax = From row1 In disDs Group By ssta = row1.Field(Of Double)("ssta"), tax = row1.Field(Of String)("tax"), flag = row1.Field(Of String)("flag") Into g = Group Where ssta = taxRate Order By tax Ascending, ssta Ascending Select ssta, tax, flag,
            subtotal = g.Sum(Function(p) p.Field(Of Double)("ammmount")),
            taxamount = g.Sum(Function(p) p.Field(Of Double)("sstaamo")),
            taxONamount = g.Sum(Function(p) p.Field(Of Double)("sfrate") * p.Field(Of Double)("qty"))

        For Each rd In nTax

            If (tranType = "S" And rd.flag = "5") Or (tranType = "L" And rd.flag = "5") Or (tranType = "P" And rd.flag = "9") Or (tranType = "D" And rd.flag = "9") Then
                If amoKind = "V" Then
                    ' The taxed-on value is the sum of sfrate times qty. Any letter other than V,
                    ' O or T adds nothing.
                    tot -= rd.taxONamount
                ElseIf amoKind = "O" Then
                    tot -= rd.subtotal
                ElseIf amoKind = "T" Then
                    tot -= rd.taxamount
                End If
            Else
                If amoKind = "V" Then
                    tot += rd.taxONamount
                ElseIf amoKind = "O" Then
                    tot += rd.subtotal
                ElseIf amoKind = "T" Then
                    tot += rd.taxamount
                End If
            End If
        Next
        Return Val(tot)
    End Function
    Public Function Vat_TaxWise_Totals(vch As Double, vcn As String, txType As String, amoType As String) As Double
        Dim tot As Double = 0
        ' Tax codes are compared through Val, so codes written differently but with the same
        ' numeric value, such as "5" and "05", select the same groups.
        Dim nTaxg = From row1 In disDs Group By tax = row1.Field(Of String)("tax"), flag = row1.Field(Of String)("flag") Into g = Group Where Val(tax) = Val(txType) Order By tax Ascending Select tax, flag,
            subtotal = g.Sum(Function(p) p.Field(Of Double)("rate_qty")),
            disamo = g.Sum(Function(p) p.Field(Of Double)("abcsamo"))

        For Each rd In nTaxg
            If (tranType = "S" And rd.flag = "5") Or (tranType = "L" And rd.flag = "5") Or (tranType = "P" And rd.flag = "9") Or (tranType = "D" And rd.flag = "9") Then
                ' "A" totals rate_qty and "D" totals abcsamo. Any other amoType leaves the total
                ' at 0.
                If amoType = "A" Then
                    tot -= rd.subtotal
                ElseIf amoType = "D" Then
                    tot -= rd.disamo
                End If

            Else
                If amoType = "A" Then
                    tot += rd.subtotal
                ElseIf amoType = "D" Then
                    tot += rd.disamo
                End If
            End If
        Next
        Return Val(tot)
    End Function
    Public Function Get_SaleTypeName(vch As Double, nm As String, vcn As String, challan As String) As String
        Dim conn As OleDbConnection
        conn = New OleDbConnection
        conn.ConnectionString = connectionString
        conn.Open()
        Get_SaleTypeName = String.Empty
        Dim pcmd As OleDbCommand
        pcmd = New OleDbCommand
        pcmd.Connection = conn
        ' The LEFT JOIN keeps voucher rows that have no matching Supportall entry. Their name
        ' columns come back null, and the concatenation with String.Empty turns them into empty
        ' text.
        pcmd.CommandText = "select M.salun,S.parnam,S.sname from mdis as M LEFT JOIN Supportall as S ON (S.scode=M.salun and S.tname<>'') where M.voucher=? "
        pcmd.Parameters.AddWithValue("@voucher", vch)
        ' The voucher is matched by vcn when one is given; otherwise it is matched by challan.
        If vcn.Length > 0 Then
            pcmd.CommandText = pcmd.CommandText + " and m.vcn=? "
            pcmd.Parameters.AddWithValue("@vcn", vcn)
        Else
            pcmd.CommandText = pcmd.CommandText + " and m.challan=? "
            pcmd.Parameters.AddWithValue("@vcn", challan)
        End If
        Dim disDa As OleDbDataAdapter
        disDa = New OleDbDataAdapter(pcmd)
        Dim disDs As DataSet
        disDs = New DataSet
        ' The connection is closed even if Fill throws.
        Try
            disDa.Fill(disDs, "mdis")
        Finally
            conn.Close()
        End Try
        Dim dr As DataRow
        If disDs.Tables("mdis").Rows.Count > 0 Then
            ' If several rows match, the name from the last row is returned.
            For Each dr In disDs.Tables("mdis").Rows
                ' "short" returns parnam. Any other value of nm returns sname.
                If nm = "short" Then
                    Get_SaleTypeName = dr("parnam") & String.Empty
                Else
                    Get_SaleTypeName = dr("sname") & String.Empty
                End If
            Next
        End If
        Return Trim(Get_SaleTypeName)
    End Function
End Module
