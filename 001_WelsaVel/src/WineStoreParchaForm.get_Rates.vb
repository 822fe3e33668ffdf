Imports System.Data.OleDb

Partial Public Class WineStoreParchaForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lists the items (of the groups in myGroupCodeList, or all) under the heading row, one row
    ''' each, with the rates of their size batches (probat batchno Q, P, N, M and CAN) in the size
    ''' columns: in rate mode the purchase rate (prate) under Cp*, the M.R.P. under Sp* and the sale
    ''' rate (ratea) under RTp*; in the parcha only the sale rate, since Cp* and Sp* hold
    ''' quantities there. MyItems keeps only the items with a size whose sale rate is below, above
    ''' or equal to its M.R.P. ("rate&lt;mrp", "rate&gt;mrp", "rate=mrp"; "all" keeps every item).
    ''' </summary>
    Public Sub get_Rates()
        Dim dtItems As New DataTable, dtBat As New DataTable
        Using cn As New OleDbConnection(connectionString)
            cn.Open()
            Dim sql As String = "select i.code,i.billname,i.gcode,s.sname from items as i,supportall as s where s.sgcode='GROUP' and s.code=i.gcode"
            Dim cmd As New OleDbCommand With {.Connection = cn}
            If myGroupCodeList IsNot Nothing AndAlso myGroupCodeList.Trim.Length > 0 Then
                Dim marks As New List(Of String)
                For Each g As String In myGroupCodeList.Split(","c)
                    marks.Add("?")
                    cmd.Parameters.AddWithValue("@g" & marks.Count, g.Trim.Trim("'"c))
                Next
                sql &= " and i.gcode in (" & String.Join(",", marks) & ")"
            End If
            cmd.CommandText = sql & " order by s.sname,i.billname"
            Dim da As New OleDbDataAdapter(cmd)
            da.Fill(dtItems)
            da = New OleDbDataAdapter("select code,batchno,prate,mrp,ratea from probat", cn)
            da.Fill(dtBat)
        End Using

        ' The heading row (row 0) that DGV_Columns adds stays; the item rows are rebuilt.
        While DGV.Rows.Count > 1
            DGV.Rows.RemoveAt(DGV.Rows.Count - 1)
        End While
        Dim sizes As String() = {"q", "p", "n", "m", "c"}
        Dim sno As Integer = 0
        For Each it As DataRow In dtItems.Rows
            Dim rates As New Dictionary(Of String, DataRow)
            For Each b As DataRow In dtBat.Select("code=" & Val(it("code") & String.Empty))
                Dim bn As String = (b("batchno") & String.Empty).Trim.ToUpper
                Dim sz As String = IIf(bn = "CAN", "c", bn.ToLower)
                If Array.IndexOf(sizes, sz) >= 0 Then rates(sz) = b
            Next
            If MyItems <> "all" Then
                Dim keep As Boolean = False
                For Each b As DataRow In rates.Values
                    Dim rate As Double = Val(b("ratea") & String.Empty), mrp As Double = Val(b("mrp") & String.Empty)
                    If (MyItems = "rate<mrp" And rate < mrp) Or (MyItems = "rate>mrp" And rate > mrp) Or (MyItems = "rate=mrp" And rate = mrp) Then keep = True
                Next
                If Not keep Then Continue For
            End If
            sno += 1
            DGV.Rows.Add()
            With DGV.Rows(DGV.Rows.Count - 1)
                .Cells("sno").Value = sno
                .Cells("srno").Value = sno
                .Cells("lname").Value = it("billname") & String.Empty
                .Cells("code").Value = it("code")
                .Cells("gcode").Value = it("gcode") & String.Empty
                .Cells("gname").Value = it("sname") & String.Empty
                For Each sz As String In rates.Keys
                    Dim b As DataRow = rates(sz)
                    .Cells("RTp" & sz).Value = Val(b("ratea") & String.Empty)
                    If meLoadAs = "rate" Then
                        .Cells("Cp" & sz).Value = Val(b("prate") & String.Empty)
                        .Cells("Sp" & sz).Value = Val(b("mrp") & String.Empty)
                    End If
                Next
            End With
        Next
    End Sub
End Class
