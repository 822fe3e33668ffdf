' Looks up one rate column for an item in the probat table and builds the text for print variables
' used at a page break and at the brought-forward line of a page. The lookup picks its filter from
' the Setting values and comptype and returns the first matching row's value, or 0. Both subs read
' Vari_Name and write Print_Text, so a caller sets Vari_Name (and Vari_Deci for totals) before
' each call and reads Print_Text afterwards. Their totals are recomputed on each call from disDs
' rows up to rowno.
Imports System.Data.OleDb
Imports System.Drawing.Printing.PrinterSettings
Partial Module LaserFormatModule

    ''' <summary>
    ''' rateName must be one of the columns in every select below (mrp, ratea…ratei, prate, lprate),
    ''' because it indexes the first result row directly.
    ''' </summary>
    Function GetRates_FromProbat(rateName As String, myItemCode As Double, myItemBatch As String, myOptiSph As String, myOptiCyl As String, myOptiAxis As String, myOptiAdd As String, myTimberWtQty As String, myTimberHtQty As String, myItemBatchMrp As Double) As Double
        GetRates_FromProbat = 0

        Dim cn As OleDbConnection
        cn = New OleDbConnection
        cn.ConnectionString = connectionString
        Dim cmd As OleDbCommand
        cmd = New OleDbCommand
        cmd.Connection = cn

        ' A query is built only when Askbatch is "Y" and RatesFrom is "B". Otherwise CommandText
        ' stays empty and the function exits early, returning 0.
        If Trim(Setting.Askbatch) = "Y" Then
            If Setting.RatesFrom = "B" Then
                If InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" Then
                    If Setting.OpticalPowerMatrix = "Y" Then
                        ' OleDb binds "?" placeholders by position, not by name. The AddWithValue
                        ' calls must therefore follow the placeholder order (sph, cyl, axis, addd,
                        ' batchno). The item code is inlined as a number rather than passed as a
                        ' parameter.
                        cmd.CommandText = "select b.mrp,b.ratea,b.rateb,b.ratec,b.rated,b.ratee,b.ratef,b.rateg,b.rateh,b.ratei,b.prate,b.lprate from probat as b where b.code=" & myItemCode & " and b.sph=? and b.cyl=?  and b.axis=? and b.addd=? and b.batchno=? "
                        cmd.Parameters.AddWithValue("@sph", myOptiSph & String.Empty)
                        cmd.Parameters.AddWithValue("@cyl", myOptiCyl & String.Empty)
                        cmd.Parameters.AddWithValue("@axis", myOptiAxis & String.Empty)
                        cmd.Parameters.AddWithValue("@addd", myOptiAdd & String.Empty)
                        cmd.Parameters.AddWithValue("@bat", myItemBatch & String.Empty)
                    Else
                        cmd.CommandText = "select b.mrp,b.ratea,b.rateb,b.ratec,b.rated,b.ratee,b.ratef,b.rateg,b.rateh,b.ratei,b.prate,b.lprate from probat as b WHERE b.code=" & myItemCode & " and b.sph=? and b.cyl=?  and b.axis=? and b.addd=? "
                        cmd.Parameters.AddWithValue("@sph", myOptiSph & String.Empty)
                        cmd.Parameters.AddWithValue("@cyl", myOptiCyl & String.Empty)
                        cmd.Parameters.AddWithValue("@axis", myOptiAxis & String.Empty)
                        cmd.Parameters.AddWithValue("@addd", myOptiAdd & String.Empty)
                    End If
                ElseIf comptype = "TIMBER MERCHANT" Then
                    cmd.CommandText = "select b.mrp,b.ratea,b.rateb,b.ratec,b.rated,b.ratee,b.ratef,b.rateg,b.rateh,b.ratei,b.prate,b.lprate from probat as b where b.code=" & myItemCode & " and b.wtQty=? and b.htQty=? "
                    ' Val turns the text quantities into numbers. Non-numeric text such as "abc"
                    ' becomes 0, so it then matches only rows with a zero quantity.
                    cmd.Parameters.AddWithValue("@wt", Val(myTimberWtQty & String.Empty))
                    cmd.Parameters.AddWithValue("@ht", Val(myTimberHtQty & String.Empty))
                Else
                    ' When SizeStockMRPwise is "Y", the extra mrp placeholder is appended after
                    ' batchno. The matching parameter is added in that same order below.
                    cmd.CommandText = "select b.mrp,b.ratea,b.rateb,b.ratec,b.rated,b.ratee,b.ratef,b.rateg,b.rateh,b.ratei,b.prate,b.lprate from probat as b where b.code=" & myItemCode & " and b.batchno=? " & IIf(Setting.SizeStockMRPwise = "Y", " and b.mrp=? ", "") & " "

                    ' Only this branch sorts, so for general items row 0 is the match with the
                    ' lowest batchno. The other branches take whichever row the database returns
                    ' first.
                    cmd.CommandText = cmd.CommandText & " order by b.batchno "
                    cmd.Parameters.AddWithValue("@bat", myItemBatch & String.Empty)
                    If Setting.SizeStockMRPwise = "Y" Then
                        cmd.Parameters.AddWithValue("@mrp", Val(myItemBatchMrp))
                    End If
                End If
            End If
        End If
        ' Exits with the default 0 when no branch set a query.
        If cmd.CommandText = "" Then Exit Function
        Dim da As OleDbDataAdapter = New OleDbDataAdapter(cmd)
        Dim ds As DataTable = New DataTable
        da.Fill(ds)
        If ds.Rows.Count > 0 Then
            ' If no row matches, the function keeps its initial 0.
            GetRates_FromProbat = ds.Rows(0).Item(rateName)
        End If
    End Function
    ''' <summary>
    ''' Totals cover rows 0 through rowno of disDs, recalculated on every call.
    ''' </summary>
    Public Sub get_Variables_value_PAGEBREAK_LASER(ByRef vchno As Double)
        Try
            Dim bp_subtotal As Double = 0, bp_totqty As Double = 0
            ' The bound depends on chkMergePrintOnNextPage. For example, with rowno = 5 the loop
            ' covers rows 0–5 when it is True and rows 0–4 when it is False.
            For B As Integer = 0 To rowno - IIf(chkMergePrintOnNextPage = True, 0, 1)
                Dim dis_row As DataRow
                dis_row = disDs.Rows(B)
                ' And binds tighter than Or, so the conditions pair up as (S or L with flag "5")
                ' or (P or D with flag "9"). Matching rows reduce the totals instead of adding to
                ' them. A row with qty 2, free 1 and rate_qty 100 under S/flag "5" subtracts 3
                ' from the quantity and 100 from the subtotal.
                If (tranType = "S" And dis_row.Item("flag") = "5" Or tranType = "L" And dis_row.Item("flag") = "5" Or tranType = "P" And dis_row.Item("flag") = "9" Or tranType = "D" And dis_row.Item("flag") = "9") Then
                    bp_subtotal = bp_subtotal - dis_row.Item("rate_qty")
                    bp_totqty = bp_totqty - (dis_row.Item("qty") + dis_row.Item("free"))
                Else
                    bp_subtotal = bp_subtotal + dis_row.Item("rate_qty")
                    bp_totqty = bp_totqty + (dis_row.Item("qty") + dis_row.Item("free"))
                End If
            Next

            ' Names not listed here, including SPACE, produce an empty string.
            Select Case Vari_Name
                Case "BOLDON"
                    Print_Text = Chr(27) & Chr(69)
                Case "BOLDOF"
                    Print_Text = Chr(27) & Chr(70)
                Case "COMPON"
                    Print_Text = Chr(15)
                Case "COMPOF"
                    Print_Text = Chr(18)
                Case "DOUBON"
                    Print_Text = Chr(14)
                Case "DOUBOF"
                    Print_Text = Chr(20)
                Case "UNDON"
                    Print_Text = Chr(27) & Chr(45) & Chr(49)
                Case "UNDOF"
                    Print_Text = Chr(27) & Chr(45) & Chr(48)
                Case "SPACE"
                    Print_Text = ""
                Case "PAGENO"
                    ' Shows the page that follows the break. For example, PageNo = 3 prints 4.
                    Print_Text = PageNo + 1
                Case "BP_SUBTOTAL"
                    ' Vari_Deci sets the number of decimal places. For example, with Vari_Deci = 2
                    ' the format is "0.00", so 12.5 prints as "12.50".
                    Print_Text = Format(bp_subtotal, "0." & New String("0", Vari_Deci))
                Case "BP_TOTQTY"
                    Print_Text = Format(bp_totqty, "0." & New String("0", Vari_Deci))
                Case Else
                    Print_Text = ""
            End Select
        Catch ex As Exception
            ' Any failure blanks the variable and shows the full exception text in a message box.
            ' An example is a rowno beyond the last disDs row. Printing then continues with an
            ' empty value.
            Print_Text = ""
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Uses the same row range and sign rule as the page-break version but sums only rate_qty.
    ''' </summary>
    Public Sub get_Variables_value_BROUGHT_LASER(ByRef vchno As Double)
        Try
            Dim bb_subtotal As Double = 0
            For B As Integer = 0 To rowno - IIf(chkMergePrintOnNextPage = True, 0, 1)
                Dim dis_row As DataRow
                dis_row = disDs.Rows(B)
                If (tranType = "S" And dis_row.Item("flag") = "5" Or tranType = "L" And dis_row.Item("flag") = "5" Or tranType = "P" And dis_row.Item("flag") = "9" Or tranType = "D" And dis_row.Item("flag") = "9") Then
                    bb_subtotal = bb_subtotal - dis_row.Item("rate_qty")
                Else
                    bb_subtotal = bb_subtotal + dis_row.Item("rate_qty")
                End If
            Next
            Select Case Vari_Name
                Case "BOLDON"
                    Print_Text = Chr(27) & Chr(69)
                Case "BOLDOF"
                    Print_Text = Chr(27) & Chr(70)
                Case "COMPON"
                    Print_Text = Chr(15)
                Case "COMPOF"
                    Print_Text = Chr(18)
                Case "DOUBON"
                    Print_Text = Chr(14)
                Case "DOUBOF"
                    Print_Text = Chr(20)
                Case "UNDON"
                    Print_Text = Chr(27) & Chr(45) & Chr(49)
                Case "UNDOF"
                    Print_Text = Chr(27) & Chr(45) & Chr(48)
                Case "SPACE"
                    Print_Text = ""
                Case "PAGENO"
                    ' Unlike the page-break variable, this refers back a page. For example, PageNo
                    ' = 3 prints 2.
                    Print_Text = PageNo - 1
                Case "BB_SUBTOTAL"
                    ' Uses the same Vari_Deci formatting as BP_SUBTOTAL, for example "0.00" when
                    ' Vari_Deci is 2.
                    Print_Text = Format(bb_subtotal, "0." & New String("0", Vari_Deci))
                Case Else
                    Print_Text = ""
            End Select
        Catch ex As Exception
            Print_Text = ""
            MsgBox(ex.ToString)
        End Try
    End Sub
End Module
