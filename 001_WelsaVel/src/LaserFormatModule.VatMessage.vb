' Builds a one-line tax summary for an invoice printout. It merges the rows of disDs and
' Dt3DollarItems into one copied table and gives each row an MRP-based value. Rows whose flag
' matches the transaction type have their money columns negated, then the rows are grouped by tax
' rate and tax code. GST invoices ("G") get S-GST and C-GST pieces or I-GST pieces, depending on
' whether the header's salun is LOCAL. Any other invoice type gets a "TAX" line with one piece per
' ssta rate.
Imports System.Data.SqlClient
Imports WelsaVel.EInvoice
Imports TaxProEInvoice.API
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports WelsaVel.GST
Imports WelsaVel.AI
Imports WelsaVel.API.TaxOnline
Imports WelsaVel.SetupMod
Imports System.Drawing.Printing
Imports System.Windows.Forms.VisualStyles.VisualStyleElement


Partial Module LaserFormatModule

    Public Function Vat_Message(vch As Double, vcn As String) As String

        Dim vatMessageStr As String = String.Empty

        Dim dtmSum As New DataTable
        ' Working on a copy leaves disDs unchanged while the negations below are applied.
        dtmSum = disDs.Copy

        For Each Dr As DataRow In Dt3DollarItems.Rows
            dtmSum.ImportRow(Dr)
        Next

        dtmSum.Columns.Add("mrpValue", GetType(Double))
        For Each dr As DataRow In dtmSum.Rows
            ' With RateOnUnit "2", mrp is per pack. For example, qty 10, free 2, pack 6 and mrp 30
            ' give (12/6)*30 = 60. For PIM or TIM rows, sstaamo is subtracted, so sstaamo 5 gives
            ' 55.
            If setting.RateOnUnit = "2" Then
                If dr!tax = "PIM" Or dr!tax = "TIM" Then
                    dr!mrpValue = (((dr!qty + dr!free) / dr!pack) * dr!mrp) - dr!sstaamo

                Else
                    dr!mrpValue = ((dr!qty + dr!free) / dr!pack) * dr!mrp

                End If
            Else
                If dr!tax = "PIM" Or dr!tax = "TIM" Then
                    dr!mrpValue = (((dr!qty + dr!free) * dr!mrp) - dr!sstaamo)

                Else
                    dr!mrpValue = ((dr!qty + dr!free) * dr!mrp)

                End If
            End If


            ' Negating amount, tax and mrpValue on flag 5 (S, L) or flag 9 (P, D) rows lets the
            ' group sums net these rows against the others.
            If (tranType = "S" And dr!flag = "5") Or _
                           (tranType = "L" And dr!flag = "5") Or _
                           (tranType = "P" And dr!flag = "9") Or _
                           (tranType = "D" And dr!flag = "9") Then
                dr!ammmount = dr!ammmount * -1
                dr!sstaamo = dr!SSTAAMO * -1
                dr!mrpValue = dr!mrpValue * -1
                dr!sgstt = dr!sgstt * -1
                dr!cgstt = dr!cgstt * -1
                dr!igstt = dr!igstt * -1
            End If
        Next


        Dim dis = dtmSum.AsEnumerable
        ' The header comes from printDtMdis when it has rows, else from the first mdis row. One of
        ' them must hold a row or indexing throws.
        Dim trantypeis As DataRow = If(printDtMdis.Rows.Count = 0, mdisDs.Tables("mdis").Rows(0), printDtMdis.Rows(0))
        If trantypeis("invtype") = "G" Then
            ' Tax code is part of the group key, so equal rates with different codes produce
            ' separate pieces.
            Dim gstHSD = From p In dis Group By sgstp = p.Field(Of Double)("sgstp"), cgstp = p.Field(Of Double)("cgstp"), igstp = p.Field(Of Double)("igstp"), tax = p.Field(Of String)("tax") Into g = Group Select sgstp, cgstp, igstp, tax, subtotal = g.Sum(Function(p) p.Field(Of Double)("ammmount")), sgstt = g.Sum(Function(p) p.Field(Of Double)("sgstt")), cgstt = g.Sum(Function(p) p.Field(Of Double)("cgstt")), igstt = g.Sum(Function(p) p.Field(Of Double)("igstt")), mrpValue = g.Sum(Function(p) p.Field(Of Double)("mrpValue"))

            For Each m In gstHSD
                ' The S-GST and C-GST pieces both use the group's full amount subtotal as their
                ' base.
                If tranTypeis("salun") = "LOCAL" Then
                    vatMessageStr = vatMessageStr + "S-GST " & Format(m.subtotal, "0." & New String("0"c, setting.Deci)) & "*" & Format(m.sgstp, "0.00") & "% =" & Format(m.sgstt, "0." & New String("0"c, setting.Deci)) & ",C-GST " & Format(m.subtotal, "0." & New String("0"c, setting.Deci)) & "*" & Format(m.cgstp, "0.00") & "% =" & Format(m.cgstt, "0." & New String("0"c, setting.Deci)) & ","
                Else
                    vatMessageStr = vatMessageStr + "I-GST " & Format(m.subtotal, "0." & New String("0"c, setting.deci)) & "*" & Format(m.igstp, "0.00") & "% =" & Format(m.igstt, "0." & New String("0"c, setting.deci)) & ","
                End If
            Next
        Else
            Dim GST = From p In dis Group By ssta = p.Field(Of Double)("ssta"), tax = p.Field(Of String)("tax") Into g = Group Select ssta, tax, subtotal = g.Sum(Function(p) p.Field(Of Double)("ammmount")), taxamount = g.Sum(Function(p) p.Field(Of Double)("sstaamo")), mrpValue = g.Sum(Function(p) p.Field(Of Double)("mrpValue"))
            vatMessageStr = "TAX "
            For Each m In GST
                ' Codes with "IM" or "EM" as characters two and three are based on the summed
                ' mrpValue instead of the amount subtotal.
                If Mid(m.tax, 2, 2) = "IM" Or Mid(m.tax, 2, 2) = "EM" Then
                    vatMessageStr = vatMessageStr + " " & Format(m.mrpValue, "0." & New String("0"c, setting.Deci)) & "*" & Format(m.ssta, "0.00") & "% =" & Format(m.taxamount, "0." & New String("0"c, setting.deci)) & ","
                Else
                    vatMessageStr = vatMessageStr + " " & Format(m.subtotal, "0." & New String("0"c, setting.deci)) & "*" & Format(m.ssta, "0.00") & "% =" & Format(m.taxamount, "0." & New String("0"c, setting.deci)) & ","
                End If
            Next
        End If
        ' Only surrounding spaces are trimmed, so the trailing comma stays. A non-GST invoice with
        ' no rows returns "TAX".
        Return Trim(vatMessageStr)
    End Function


End Module
