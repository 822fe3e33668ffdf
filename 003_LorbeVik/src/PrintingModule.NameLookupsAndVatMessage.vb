' Looks up ledger names or mobile numbers from the database and party names from the in-memory
' dtSupportAll table, and builds a one-line tax summary for printing. Vat_Message reads shared
' module state: the disDs line rows, the header row from printDtMdis or mdisDs, and the settings
' stp_RateOnUnit, tranType and stp_deci. The line rows are copied, adjusted per row, grouped by
' tax rate, and the group totals are formatted into the message text.
Imports System.Data.SqlClient
Imports CaldaTro.CommonLibrary
Imports System.Web
Imports WavesControlsLib
Imports System.Drawing

Imports System.Data.OleDb
Imports System.Web.Script.Serialization
Imports Newtonsoft.Json

Imports NCalc


Partial Module PrintingModule

#Region "Common Dates format for all Vat Forms"


    ''' <summary>
    ''' Returns the first matching row's lname, or its mobile when mobi is any non-empty value, and
    ''' an empty string when no row matches. The connection is closed in Finally even if Fill
    ''' throws.
    ''' </summary>
    Public Function Get_LnameFrom_LedgerName(ByVal othCode As String, Optional ByVal mobi As String = "") As String
        Dim Lname As String = String.Empty
        Dim conn As New OleDbConnection
        conn.ConnectionString = connectionString
        conn.Open()
        Dim qur As String = "select lname,mobile from ledgername where id=?"
        Dim dad As New OleDbDataAdapter(qur, conn)
        ' A Nothing code is sent as an empty string. OleDb binds the ? placeholder by position, so
        ' the "@id" name is not used for matching.
        dad.SelectCommand.Parameters.AddWithValue("@id", If(othCode, String.Empty))
        Dim dst As New DataSet
        Try
            dad.Fill(dst, "led")
        Finally
            conn.Close()
        End Try
        For Each row As DataRow In dst.Tables("led").Rows
            If mobi = String.Empty Then
                ' Concatenating String.Empty turns a DBNull value into an empty string.
                Lname = row("lname") & String.Empty
            Else
                Lname = row("mobile") & String.Empty
            End If
            Exit For
        Next
        Return Lname
    End Function
    ''' <summary>
    ''' Filters dtSupportAll by sgcode, matching Code against Scode when tp is "GODWON" and against
    ''' code otherwise. Returns parnam from the first match, or an empty string when nothing
    ''' matches.
    ''' </summary>
    Public Function Get_NameFrom_SupportAll(ByVal Code As String, ByVal tp As String) As String
        Dim Lname As String = String.Empty
        Dim strExpression As String
        strExpression = "sgcode='" & tp & "'"
        If tp = "GODWON" Then
            strExpression &= " and Scode='" & Code & "' "
        Else
            strExpression &= " and code='" & Code & "' "
        End If
        Dim rows() As DataRow
        rows = dtSupportAll.Select(strExpression)

        For n As Integer = 0 To rows.Length - 1
            Dim row As DataRow = rows(n)
            Lname = row("parnam")
            Exit For
        Next

        Return Lname
    End Function
    Public Function Vat_Message(ByVal vch As Double, ByVal vcn As String) As String
        Vat_Message = String.Empty

        Dim dt As New DataTable
        ' Works on a copy, so the added mrpValue column and the sign flips leave disDs unchanged.
        dt = disDs.Copy()
        dt.Columns.Add("mrpValue", GetType(Double))
        For Each row As DataRow In dt.Rows
            ' When stp_RateOnUnit is "2", the quantity is counted in packs. For example, qty 10,
            ' free 2, pack 6 and mrp 30 give 12/6*30 = 60. Otherwise the value is (10+2)*30 = 360.
            ' For PIM and TIM rows, sstaamo is subtracted in both cases.
            If stp_RateOnUnit = "2" Then
                If row("tax") = "PIM" Or row("tax") = "TIM" Then
                    row("mrpValue") = ((row("qty") + row("free")) / row("pack") * row("mrp")) - row("sstaamo")
                Else
                    row("mrpValue") = ((row("qty") + row("free")) / row("pack") * row("mrp"))
                End If
            Else
                If row("tax") = "PIM" Or row("tax") = "TIM" Then
                    row("mrpValue") = ((row("qty") + row("free")) * row("mrp")) - row("sstaamo")
                Else
                    row("mrpValue") = ((row("qty") + row("free")) * row("mrp"))
                End If
            End If
            ' Rows with these tranType and flag pairs are negated, so they reduce the grouped sums
            ' instead of adding to them.
            If (tranType = "S" And row("flag") = "5") Or (tranType = "L" And row("flag") = "5") Or (tranType = "P" And row("flag") = "9") Or (tranType = "D" And row("flag") = "9") Then
                row("ammmount") *= -1
                row("sstaamo") *= -1
                row("mrpValue") *= -1
                row("sgstt") *= -1
                row("cgstt") *= -1
                row("igstt") *= -1
            End If
        Next

        Dim dleList = From row In dt Select row

        Dim DL1 As DataRow

        ' Uses the header row from printDtMdis when it has any rows; otherwise mdisDs "mdis" must
        ' have at least one row.
        DL1 = If(printDtMdis.Rows.Count = 0, mdisDs.Tables("mdis").Rows(0), printDtMdis.Rows(0))

        If DL1("invtype") = ("G") Then
            ' Produces one group for each distinct combination of sgstp, cgstp, igstp and tax,
            ' with summed amounts.
            Dim lst = From row In dleList
                      Group row By sgstp = row.Field(Of Double)("sgstp"), cgstp = row.Field(Of Double)("cgstp"), igstp = row.Field(Of Double)("igstp"), tax = row.Field(Of String)("tax")
                          Into g = Group
                      Select sgstp, cgstp, igstp, tax, subtotal = g.Sum(Function(p) p.Field(Of Double)("ammmount")), sgstt = g.Sum(Function(p) p.Field(Of Double)("sgstt")), cgstt = g.Sum(Function(p) p.Field(Of Double)("cgstt")), igstt = g.Sum(Function(p) p.Field(Of Double)("igstt")), mrpValue = g.Sum(Function(p) p.Field(Of Double)("mrpValue"))

            For Each rx In lst
                If DL1("salun") = ("LOCAL") Then
                    ' The mask "0." followed by stp_deci zeros gives "0.00" when stp_deci is 2. A
                    ' LOCAL group with subtotal 100, sgstp 9 and sgstt 9 yields "S-GST
                    ' 100.00*9.00% =9.00,", followed by the matching C-GST part.
                    Vat_Message += "S-GST " & Format(rx.subtotal, "0." & New String("0", stp_deci)) & "*" & Format(rx.sgstp,
                    "0.00") & "% =" & Format(
                    rx.sgstt, "0." & New String("0", stp_deci)) & ",C-GST " & Format(rx.subtotal, "0." & New String("0", stp_deci)) & "*" &
                    Format(rx.cgstp, "0.00") & "% =" & Format(rx.cgstt, "0." & New String("0", stp_deci)) & ","
                Else
                    Vat_Message += "I-GST " & Format(rx.subtotal, "0." & New String("0", stp_deci)) & "*" & Format(rx.igstp, "0.00") & _
                    "% =" & Format(rx.igstt, "0." & New String("0", stp_deci)) & ","
                End If
            Next
        Else
            Dim lst = From row In dleList
                      Group row By ssta = row.Field(Of Double)("ssta"), tax = row.Field(Of String)("tax")
                          Into g = Group
                      Select ssta, tax, subtotal = g.Sum(Function(p) p.Field(Of Double)("ammmount")), taxamount = g.Sum(Function(p) p.Field(Of Double)("sstaamo")), mrpValue = g.Sum(Function(p) p.Field(Of Double)("mrpValue"))
            Vat_Message = "TAX "
            For Each rx In lst
                ' Tax codes whose second and third characters are "IM" or "EM" use the summed
                ' mrpValue as the base; all other codes use the summed ammmount.
                If Mid(rx.tax, 2, 2) = "IM" Or Mid(rx.tax, 2, 2) = "EM" Then
                    Vat_Message += " " & Format(rx.mrpValue, "0." & New String("0", stp_deci)) & "*" & Format(rx.ssta, "0.00") & "% =" & Format(rx.taxamount, "0." & New String("0", stp_deci)) + ","
                Else
                    Vat_Message += " " & Format(rx.subtotal, "0." & New String("0", stp_deci)) & "*" & Format(rx.ssta, "0.00") & "% =" & Format(rx.taxamount, "0." & New String("0", stp_deci)) + ","
                End If


            Next

        End If
        ' Trim removes only surrounding spaces, so a non-empty message still ends with a comma.
        Vat_Message = Trim(Vat_Message)

    End Function

#End Region

End Module
