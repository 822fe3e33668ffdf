' Expands and collapses a ledger grid row in place. InsertRow reads the clicked row's book and
' type codes, loads either the item lines of an inventory voucher or the other ledger lines of an
' accounting voucher through OleDb, and inserts one italic child row per record directly below the
' clicked row. Each child copies the parent's identifying cells, is tagged canExpanded "NO" and
' carries the parent's seno value, and the parent is flagged expanded "YES". InsertedRow_Remove
' uses the same seno and canExpanded tags to find and delete those children, then flags the
' current row expanded "NO".
Imports MaterialSkin
Imports System.Data.OleDb
Partial Friend Class singleledgerform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Cell values come from dr, but the insert position and seno come from DGV.CurrentRow, so dr
    ''' is expected to be the current row.
    ''' </summary>
    Public Sub InsertRow(ByVal dr As DataGridViewRow)
        ' Every child row is stamped with this seno, which is how InsertedRow_Remove later finds
        ' them; i is the insertion cursor.
        Dim selno As Integer = DGV.Item("seno", DGV.CurrentRow.Index).Value
        Dim i As Integer = DGV.CurrentRow.Index

        ' checkBook is trimmed but CheckType is not, so the leading space in codes such as " C"
        ' below must match the stored value exactly.
        checkBook = Trim(dr.Cells("colType").Value)
        CheckType = dr.Cells("colTyp").Value & ""


        Dim constr As New OleDbConnection
        constr.ConnectionString = connectionString
        ' The connection opens before the code test, so a row matching neither list opens and
        ' closes it and inserts nothing.
        constr.Open()

        Dim sql1, sql2 As String
        ' And binds tighter than Or in VB, so each line is one book/type pair whose voucher
        ' carries item lines.
        If checkBook = "Sale" And (CheckType = "YA" Or CheckType = "Y") Or
         checkBook = "Purc" And CheckType = "YE" Or
         checkBook = "D/N" And CheckType = "YB" Or
         checkBook = "D/N" And CheckType = "YS" Or
         checkBook = "D/N" And CheckType = "YP" Or
         checkBook = "C/N" And CheckType = "YF" Or
         checkBook = "C/N" And CheckType = "YS" Or
         checkBook = "C/N" And CheckType = "YP" Or
         checkBook = "Issu" And (CheckType = "YA" Or CheckType = "Y") Or
        checkBook = "Recv" And (CheckType = "YA" Or CheckType = "Y") Then
            ' Picks the item lines whose voucher and vcn match the row's voucher and bill number,
            ' skipping zero-quantity lines and items marked DELETE or CANCEL. The ? parameters are
            ' positional, so the AddWithValue calls must follow their order.
            sql1 = "select d.*,i.name,i.billname from dis d,items i where d.voucher=? and d.vcn=? and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL'"

            Dim cmd As OleDbDataAdapter = New OleDbDataAdapter(sql1, constr)
            cmd.SelectCommand.Parameters.AddWithValue("?", dr.Cells("colVoucher").Value)
            cmd.SelectCommand.Parameters.AddWithValue("?", CStr(dr.Cells("colBillNo").Value & ""))
            Dim dt As New DataTable()
            cmd.Fill(dt)

            For Each Dr1 As DataRow In dt.Rows

                ' On the first pass i still points at the clicked row, so this is what marks the
                ' parent as expanded.
                DGV.Rows(i).Cells("expanded").Value = "YES"

                i = i + 1
                ' i advances before each insert, so the records appear beneath the parent in query
                ' order.
                DGV.Rows.Insert(i, 1)
                With DGV.Rows(i)


                    .Cells("colPcode1").Value = dr.Cells("colPcode1").Value
                    .Cells("colDate").Value = ""
                    .Cells("colType").Value = ""
                    .Cells("colName").Value = Dr1("billname") & " "
                    ' Padding with spaces guarantees Mid finds a character at positions 1 and 2. A
                    ' code letter "F" keeps the raw quantity; any other letter, or a space from a
                    ' short code, divides by 12 and rounds to Setting.DeciStock places. Example:
                    ' htQty 6 with "I" gives 0.5, and lnQty 10 with "F" gives 10.
                    Dim qty As Double = IIf(Mid(Dr1("qtyOnUnit") & Space(200), 1, 1) = "F", Val(Dr1("htQty")), Math.Round(Val(Dr1("htQty")) / 12, Setting.DeciStock))
                    Dim pcs As Double = IIf(Mid(Dr1("qtyOnUnit") & Space(200), 2, 1) = "F", Val(Dr1("lnQty")), Math.Round(Val(Dr1("lnQty")) / 12, Setting.DeciStock))
                    If comptype = "TIMBER MERCHANT" Then
                        If Dr1("lnQty") <> 1 And Dr1("htQty") <> 1 Then
                            ' With the example above, the name gains "6I x 10F=5 Sqft". The suffix
                            ' is skipped when either dimension is 1.
                            .Cells("colName").Value = .Cells("colName").Value & " " & Dr1("htQty") & Mid(Dr1("qtyOnUnit") & Space(200), 1, 1) & " x " & Dr1("lnQty") & Mid(Dr1("qtyOnUnit") & Space(200), 2, 1) & "=" & (qty * pcs) & " Sqft"
                        End If
                    End If
                    .Cells("colRem1").Value = dr.Cells("colRem1").Value
                    .Cells("colRem2").Value = dr.Cells("colRem2").Value
                    .Cells("colBillNo").Value = dr.Cells("colBillNo").Value & ""
                    ' Item rows reuse the debit, credit and balance-type columns to show quantity
                    ' plus free quantity, the rate, and rate_qty_dis.
                    .Cells("colDebit").Value = Dr1("qty") + Dr1("free") & "   "
                    .Cells("colCredit").Value = Dr1("rate") & "  "
                    .Cells("colbaltype").Value = Dr1("rate_qty_dis") & "  "
                    .Cells("colID").Value = dr.Cells("colID").Value
                    .Cells("colVoucher").Value = dr.Cells("colVoucher").Value
                    .Cells("colVchNo").Value = dr.Cells("colVchNo").Value
                    .Cells("colbook").Value = dr.Cells("colbook").Value
                    .Cells("colTyp").Value = dr.Cells("colTyp").Value
                    .Cells("colPname1").Value = dr.Cells("colPname1").Value
                    .Cells("newRem").Value = Trim(dr.Cells("colPname1").Value & " " & dr.Cells("colName").Value)
                    .Cells("bankRem").Value = Trim(dr.Cells("colPname1").Value)
                    ' The colour is chosen by book code R, S or P and is set on the grid's last
                    ' row (DGV.Rows.Count - 1).
                    If dr.Cells("colbook").Value = "R" Then
                        DGV.Rows(DGV.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.Green
                    ElseIf dr.Cells("colbook").Value = "S" Then
                        DGV.Rows(DGV.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.Blue
                    ElseIf dr.Cells("colbook").Value = "P" Then
                        DGV.Rows(DGV.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.Magenta
                    End If

                    .Cells("LedType").Value = "item"
                    .Cells("ceby").Value = dr.Cells("ceby").Value
                    .Cells("cdt").Value = dr.Cells("cdt").Value
                    .Cells("cmby").Value = dr.Cells("cmby").Value
                    .Cells("mdt").Value = dr.Cells("mdt").Value
                    ' Together with seno, canExpanded "NO" is the tag InsertedRow_Remove relies
                    ' on, so changing either value breaks collapsing.
                    .Cells("canExpanded").Value = "NO"
                    .Cells("seno").Value = selno
                    .DefaultCellStyle.Font = New Font("Arial Narrow", 12, FontStyle.Italic)
                End With
            Next
        ElseIf checkBook = "Rcpt" And CheckType = " C" Or
        checkBook = "Pymt" And CheckType = " G" Or
        checkBook = "Jrnl" And CheckType = " Z" Or
        checkBook = "Cont" And CheckType = " D" Or
        checkBook = "D/N" And CheckType = " B" Or
        checkBook = "C/N" And CheckType = " F" Or
        checkBook = "Sale" And CheckType = " A" Or
        checkBook = "Purc" And CheckType = " E" Or
        checkBook = "Brks" And CheckType = "B" Then

            ' Fetches the other lines of the same voucher, leaving out the clicked entry by eno,
            ' and names each one from ledgername through pcode.
            sql2 = "select v.*,l.lname from vouchers v,ledgername l where v.voucher=? and l.id=v.pcode and v.eno<>? "

            Dim cmd As OleDbDataAdapter = New OleDbDataAdapter(sql2, constr)
            cmd.SelectCommand.Parameters.AddWithValue("?", dr.Cells("colVoucher").Value)
            cmd.SelectCommand.Parameters.AddWithValue("?", dr.Cells("eno").Value)
            Dim dt As New DataTable()
            cmd.Fill(dt)
            For Each Dr2 As DataRow In dt.Rows

                DGV.Rows(i).Cells("expanded").Value = "YES"

                i = i + 1
                DGV.Rows.Insert(i, 1)
                With DGV.Rows(i)
                    .Cells("colPcode1").Value = dr.Cells("colPcode1").Value
                    .Cells("colDate").Value = ""
                    .Cells("colType").Value = ""
                    .Cells("colName").Value = Dr2("lname")
                    .Cells("colRem1").Value = dr.Cells("colRem1").Value
                    .Cells("colRem2").Value = dr.Cells("colRem2").Value
                    .Cells("colBillNo").Value = dr.Cells("colBillNo").Value & ""
                    ' Zero amounts display as "-"; other amounts get Setting.Deci decimals. For
                    ' example, with Deci 2, 1500 becomes "1500.00".
                    .Cells("colDebit").Value = IIf(Dr2("debit") = 0, "-", Format(Dr2("debit"), "0." & New String("0"c, Setting.Deci)))
                    .Cells("colCredit").Value = IIf(Dr2("credit") = 0, "-", Format(Dr2("credit"), "0." & New String("0"c, Setting.Deci)))
                    .Cells("colbaltype").Value = ""
                    .Cells("colID").Value = dr.Cells("colID").Value
                    .Cells("colVoucher").Value = dr.Cells("colVoucher").Value
                    .Cells("colVchNo").Value = dr.Cells("colVchNo").Value
                    .Cells("colbook").Value = dr.Cells("colbook").Value
                    .Cells("colTyp").Value = dr.Cells("colTyp").Value
                    .Cells("colPname1").Value = dr.Cells("colPname1").Value
                    .Cells("newRem").Value = Trim(dr.Cells("colPname1").Value & " " & dr.Cells("colName").Value)
                    .Cells("bankRem").Value = Trim(dr.Cells("colPname1").Value)
                    If dr.Cells("colbook").Value = "R" Then
                        DGV.Rows(DGV.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.Green
                    ElseIf dr.Cells("colbook").Value = "S" Then
                        DGV.Rows(DGV.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.Blue
                    ElseIf dr.Cells("colbook").Value = "P" Then
                        DGV.Rows(DGV.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.Magenta
                    End If
                    .Cells("LedType").Value = "item"
                    .Cells("ceby").Value = dr.Cells("ceby").Value
                    .Cells("cdt").Value = dr.Cells("cdt").Value
                    .Cells("cmby").Value = dr.Cells("cmby").Value
                    .Cells("mdt").Value = dr.Cells("mdt").Value
                    .Cells("canExpanded").Value = "NO"
                    .Cells("seno").Value = selno
                    .DefaultCellStyle.Font = New Font("Arial Narrow", 12, FontStyle.Italic)
                End With

            Next
        End If

        constr.Close()
    End Sub

    ''' <summary>
    ''' Collapses the current row by deleting the rows InsertRow added under it.
    ''' </summary>
    Public Sub InsertedRow_Remove()
        Dim selno As Integer = DGV.Item("seno", DGV.CurrentRow.Index).Value
        Dim i As Integer = DGV.CurrentRow.Index

        ' The scan starts at index selno + 1, so the stored seno value is treated as a row
        ' position. A VB For loop fixes its end bound when the loop starts.
        For k = selno + 1 To DGV.Rows.Count - 1

            Try
                If DGV.Item("seno", k).Value = selno And DGV.Item("canExpanded", k).Value = "NO" Then
                    DGV.Rows.RemoveAt(k)
                    ' Stepping back makes the next pass check the row that shifted into index k
                    ' after the removal.
                    k = k - 1
                End If
            Catch ex As Exception
                ' After removals, k can run past the real last row; the resulting exception ends
                ' the scan here.
                Exit For
            End Try
        Next
        ' Only the current row is reset, so this should be called while the expanded parent is the
        ' current row.
        DGV.Rows(i).Cells("expanded").Value = "NO"

    End Sub
End Class
