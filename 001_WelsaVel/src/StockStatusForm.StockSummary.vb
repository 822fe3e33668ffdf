' Builds a per-item stock summary for the date range and then previews, prints or exports it. For
' each grid row it gets the opening quantity from GetOpening. It then sums receipts and issues
' from the dis table, grouped by flag, and adds one row to repDt with opening, received, issued
' and closing quantity and value. After the loop it works out the page count from RowPerPage and
' resets the paging position. The pp argument then decides whether the document goes to the
' preview form, straight to the printer, or to Export_Stock_Summary.
Imports System.Data.OleDb
Imports MaterialSkin
Imports MaterialSkin.Controls
Imports System.Text.RegularExpressions

Partial Public Class StockStatusForm
    Inherits System.Windows.Forms.Form

    Public Sub Stock_Summary(ByVal pp As String)
        Dim dtpPrint As New Printing.PrintDocument()
        Dim strQuery As String = String.Empty
        ' Each page the document prints is drawn by Stock_Summary_Print, which runs once per
        ' PrintPage event.
        AddHandler dtpPrint.PrintPage, AddressOf Stock_Summary_Print
        ' Report-wide totals are reset so that a repeated run does not add onto the previous one.
        opeQtot = 0 : opeVtot = 0 : recQtot = 0 : recVtot = 0 : isuQtot = 0 : isuVtot = 0 : balQtot = 0 : balVtot = 0

        RowPerPage = 30
        repDt = New DataTable
        repDt.Columns.Add("indexon")
        repDt.Columns.Add("sno")
        repDt.Columns.Add("code")
        repDt.Columns.Add("name")
        repDt.Columns.Add("billname")
        repDt.Columns.Add("packing")
        repDt.Columns.Add("opening")
        repDt.Columns.Add("value")
        repDt.Columns.Add("opeQ")
        repDt.Columns.Add("opeF")
        repDt.Columns.Add("opeV")
        repDt.Columns.Add("recQ")
        repDt.Columns.Add("recF")
        repDt.Columns.Add("recV")
        repDt.Columns.Add("isuQ")
        repDt.Columns.Add("isuF")
        repDt.Columns.Add("isuV")
        repDt.Columns.Add("clsQ")
        repDt.Columns.Add("clsF")
        repDt.Columns.Add("clsV")
        repDt.Columns.Add("unit")
        repDt.Columns.Add("batch")
        repDt.Columns.Add("sph")
        repDt.Columns.Add("cyl")
        repDt.Columns.Add("axis")
        repDt.Columns.Add("addi")
        repDt.Columns.Add("terHed")
        repDt.Columns.Add("tp")

        Dim item As String = String.Empty
        Dim itemCode As String = String.Empty
        Dim totQty As String = String.Empty
        Dim Opening As Double = 0
        TotalPage = 0
        Dim ser As Integer = 0
        For i As Integer = 0 To DGV.Rows.Count - 1
            ' Per-item counters are reset for every grid row because the closing figures below are
            ' computed from recQ and isuQ for this item alone.
            opeQ = 0 : opeF = 0 : opeV = 0 : recQ = 0 : recF = 0 : recV = 0 : isuQ = 0 : isuF = 0 : isuV = 0 : balQ = 0 : balF = 0 : balV = 0
            ser = ser + 1
            Dim bt As String = String.Empty
            ' Batch filtering applies only when myLoadList ends in "batch"; the & "" turns a
            ' DBNull batch into an empty string, which leaves the batch filter off.
            If Microsoft.VisualBasic.Right(myLoadList, 5) = "batch" Then bt = DGV.Item("batchno", i).Value & ""
            Opening = GetOpening(DGV.Item("code", i).Value, bt, repDateFrom)

            ' Cancelled and deleted entries and rows flagged X or V are excluded, and the dates
            ' are inclusive at both ends.
            strQuery = "select sum(qty) as qt,sum(free) as fr,sum(rate_qty) as amount,flag from dis where code=? and date>=? and date<=? and mfritem<>'CANCEL' and mfritem<>'DELETE' AND flg<>'X' and flg<>'V' "
            Dim byStore As Boolean = False
            ' A store of Nothing or "Z" means all stores, so no godwon condition is added.
            If myStore <> Nothing Then
                If myStore <> "Z" Then
                    strQuery = strQuery & " and godwon =? "
                    byStore = True
                End If
            End If

            ' A batch-wise list takes only the grid row's batch (bt above), as its opening does.
            If bt.Length > 0 Then strQuery = strQuery & " and batch=? "

            ' Grouping by flag returns one summed row per flag value, so receipts and issues come
            ' back as separate rows.
            strQuery = strQuery & " group by flag "
            Dim cn As New OleDbConnection
            cn.ConnectionString = connectionString
            Dim Ds As New DataSet
            Try
            cn.Open()
            Dim Cmd As New OleDbCommand
            Cmd.Connection = cn
            Cmd.CommandText = strQuery
            ' OLE DB binds "?" by position, so parameters must be added in the same order as the
            ' placeholders: code, from date, to date, then store, then batch.
            Cmd.Parameters.AddWithValue("@code", CDbl(DGV.Item("code", i).Value))
            Cmd.Parameters.AddWithValue("@df", Convert.ToDateTime(txtRepDateFrom.Text))
            Cmd.Parameters.AddWithValue("@dt", Convert.ToDateTime(txtRepDateTo.Text))
            If byStore Then
                Cmd.Parameters.AddWithValue("@store", myStore)
            End If
            If bt.Length > 0 Then Cmd.Parameters.AddWithValue("@batch", bt)
            Dim Da As New OleDbDataAdapter(Cmd)
            Da.Fill(Ds, "dis")
            Finally
                cn.Close()
            End Try
            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("indexon") = "item"
            repDt.Rows(repDt.Rows.Count - 1)("sno") = ser
            repDt.Rows(repDt.Rows.Count - 1)("name") = DGV.Item("name", i).Value & ""
            repDt.Rows(repDt.Rows.Count - 1)("billname") = DGV.Item("billname", i).Value
            repDt.Rows(repDt.Rows.Count - 1)("packing") = DGV.Item("packing", i).Value
            repDt.Rows(repDt.Rows.Count - 1)("terHEd") = DGV.Item("terHed", i).Value & ""
            repDt.Rows(repDt.Rows.Count - 1)("opeQ") = Opening
            repDt.Rows(repDt.Rows.Count - 1)("opeF") = 0
            repDt.Rows(repDt.Rows.Count - 1)("opeV") = Opening * Val(DGV.Item(Rate, i).Value)
            ' With no movements the rec and isu columns stay empty and the closing quantity equals
            ' the opening.
            If Ds.Tables("dis").Rows.Count > 0 Then
                For Each r As DataRow In Ds.Tables("dis").Rows
                    ' Flag "5" counts as a receipt and every other flag as an issue; free quantity
                    ' is added into the quantity, e.g. qt 5 and fr 1 give recQ 6.
                    If r("flag") = "5" Then
                        repDt.Rows(repDt.Rows.Count - 1)("recQ") = Val(r("qt")) + Val(r("fr"))
                        repDt.Rows(repDt.Rows.Count - 1)("recF") = r("fr")
                        repDt.Rows(repDt.Rows.Count - 1)("recV") = r("amount")
                        recQ = recQ + Val(r("qt")) + Val(r("fr"))
                        recF = recF + Val(r("fr"))
                        recV = recV + Val(r("amount"))
                    Else
                        repDt.Rows(repDt.Rows.Count - 1)("isuQ") = isuQ + Val(r("qt")) + Val(r("fr"))
                        repDt.Rows(repDt.Rows.Count - 1)("isuF") = isuF + Val(r("fr"))
                        repDt.Rows(repDt.Rows.Count - 1)("isuV") = isuV + Val(r("amount"))

                        isuQ = isuQ + Val(r("qt")) + Val(r("fr"))
                        isuF = isuF + Val(r("fr"))
                        isuV = isuV + Val(r("amount"))
                    End If
                Next
            End If
            ' Closing quantity is opening + received - issued, e.g. 10 + 6 - 3 = 13, and its value
            ' is 13 times the grid rate, where Val gives 0 for a non-numeric rate.
            repDt.Rows(repDt.Rows.Count - 1)("clsQ") = Opening + recQ - isuQ
            repDt.Rows(repDt.Rows.Count - 1)("clsF") = 0
            repDt.Rows(repDt.Rows.Count - 1)("clsV") = (Opening + recQ - isuQ) * Val(DGV.Item(Rate, i).Value)

        Next
        TotalPage = TotalPage + repDt.Rows.Count / RowPerPage


        ' A final partial page is counted here, while an exact fit such as 60 rows at 30 per page
        ' adds nothing.
        If TotalPage * RowPerPage < repDt.Rows.Count Then
            TotalPage = TotalPage + 1
        End If
        ' Paging restarts at the first row and page before the document is shown, printed or
        ' exported.
        curRow = 1
        curPage = 1
        If repDt.Rows.Count > 0 Then


            ' Preview disables this form and passes the page count, the return form and the focus
            ' grid to the preview form; any pp other than "view" or "print" exports instead.
            If pp = "view" Then
                Me.Enabled = False
                PrintPriviewForm.totalPage = TotalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV
                dtpPrint.DefaultPageSettings.Landscape = True
                PrintPriviewForm.PrintPreviewControl1.Document = dtpPrint
            ElseIf pp = "print" Then
                dtpPrint.DefaultPageSettings.Landscape = True
                dtpPrint.Print()
            Else
                Export_Stock_Summary()
            End If
        Else
            MsgBox("No record found")
        End If


    End Sub

End Class
