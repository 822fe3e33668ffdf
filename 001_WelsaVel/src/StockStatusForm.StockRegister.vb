' Builds a stock register for the items listed in DGV, then previews, prints or exports it. For
' each grid row, Stock_Register asks GetOpening for the balance brought forward to repDateFrom. It
' then reads that item's movements in the date range and writes item, opening, entry, line and
' total rows into the shared repDt table, with a running closing quantity. Both methods read
' myLoadList for batch mode and myStore for store filtering, so the opening and the entries are
' filtered alike, and TotalPage is worked out before the document is shown, printed or exported.
Imports TaxProEInvoice.API
Imports System.Drawing.Printing
Imports System.[Text]
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Security.Permissions
Imports Microsoft.AspNetCore.SignalR.Client


Partial Public Class StockStatusForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pp selects the output: "view" disables this form and shows the preview, "print" prints in
    ''' landscape at once, and any other value exports. Each call rebuilds repDt and TotalPage from
    ''' scratch.
    ''' </summary>
    Public Sub Stock_Register(ByVal pp As String)

        Dim doc As New PrintDocument()
        Dim str As String = String.Empty
        ' A new document and a new handler are attached on every call, so each run draws its pages
        ' from the fields set below.
        AddHandler doc.PrintPage, AddressOf Stock_Register_Print
        ' RowPerPage drives both page counts below.
        RowPerPage = 30

        ' indexon marks the row kind (item, opening, entry, line or total). The other columns are
        ' filled only where that kind uses them, so any cell a kind does not set stays empty.
        repDt = New DataTable
        repDt.Columns.Add("indexon")
        repDt.Columns.Add("sno")
        repDt.Columns.Add("code")
        repDt.Columns.Add("billname")
        repDt.Columns.Add("packing")
        repDt.Columns.Add("opening")

        repDt.Columns.Add("date")
        repDt.Columns.Add("bill")
        repDt.Columns.Add("name")
        repDt.Columns.Add("city")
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
        repDt.Columns.Add("tp")


        Dim e As Integer
        Dim Scon As OleDb.OleDbConnection
        Dim Scmd As OleDb.OleDbCommand
        Dim _Ds As DataSet
        Dim _Da As OleDb.OleDbDataAdapter
        Dim oc As String = String.Empty
        Dim bc As String = String.Empty
        Dim rl As String = String.Empty
        Dim bcnt As Integer = 0
        Dim totOp As Double = 0
        TotalPage = 0
        Dim rcntn As Integer = 0
        ' Each grid row adds at least an item, a line and a total row, so repDt ends up empty only
        ' when DGV has no rows.
        For e = 0 To DGV.Rows.Count - 1



            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("indexon") = "item"
            repDt.Rows(repDt.Rows.Count - 1)("sno") = e + 1
            repDt.Rows(repDt.Rows.Count - 1)("code") = DGV.Item("name", e).Value
            repDt.Rows(repDt.Rows.Count - 1)("billname") = DGV.Item("billname", e).Value
            repDt.Rows(repDt.Rows.Count - 1)("packing") = DGV.Item("packing", e).Value
            rcntn = 1
            ' A myLoadList ending in "batch" makes the opening balance and the entries below
            ' batch-specific.
            Dim bt As String = String.Empty
            If Microsoft.VisualBasic.Right(myLoadList, 5) = "batch" Then
                bt = DGV.Item("batchno", e).Value & ""
            End If
            ' totOp starts as the balance before repDateFrom and then becomes the running closing
            ' quantity carried through the entries.
            totOp = GetOpening(DGV.Item("code", e).Value, bt, repDateFrom)

            ' A zero opening gets no row, and rcntn counts the opening only when its row is added.
            If totOp <> 0 Then

                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1)("indexon") = "opening"
                repDt.Rows(repDt.Rows.Count - 1)("sno") = 0
                repDt.Rows(repDt.Rows.Count - 1)("code") = ""
                repDt.Rows(repDt.Rows.Count - 1)("billname") = "Opening Balance as on " & Format(repDateFrom, "dd-MM-yyyy")
                repDt.Rows(repDt.Rows.Count - 1)("recQ") = totOp
                repDt.Rows(repDt.Rows.Count - 1)("unit") = ""
                rcntn = rcntn + 1
            End If

            ' A new connection is opened for each item. Finally closes it even when Open or Fill
            ' throws, and the exception then leaves this method.
            Scon = New OleDb.OleDbConnection
            Scon.ConnectionString = connectionString
            Try
            Scon.Open()
            Scmd = New OleDb.OleDbCommand
            Scmd.Connection = Scon
            ' OleDb ignores the parameter names and binds by position, so the AddWithValue
            ' calls must stay in the order code, date from, date to, then batch and store.
            Scmd.CommandText = "select d.date,d.vcn,d.code,d.codep,d.qty,d.free,d.rate,d.batch,d.flag,l.lname,l.city from dis as d,ledgername as l where d.code=? and d.date>=? and d.date<=? and l.id=d.codep and d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' AND d.flg<>'X' and d.flg<>'V' "
            If bt.Length > 0 Then
                Scmd.CommandText &= " and d.batch=? "
            End If
            If myStore <> Nothing AndAlso myStore <> "Z" Then
                Scmd.CommandText &= " and d.godwon=? "
            End If
            ' Sorting by year, month and day keeps the running balance in date order. Entries that
            ' fall on the same day have no set order.
            Scmd.CommandText &= " order by year(d.date),month(d.date),day(d.date)"

            ' CDbl throws if the grid's code cell does not hold a number.
            Scmd.Parameters.AddWithValue("@code", CDbl(DGV.Item("code", e).Value))
            Scmd.Parameters.AddWithValue("@datefrom", repDateFrom)
            Scmd.Parameters.AddWithValue("@dateto", repDateTo)
            If bt.Length > 0 Then
                Scmd.Parameters.AddWithValue("@batch", bt)
            End If
            If myStore <> Nothing AndAlso myStore <> "Z" Then
                Scmd.Parameters.AddWithValue("@store", myStore)
            End If
            _Da = New OleDb.OleDbDataAdapter(Scmd)
            _Ds = New DataSet
            _Da.Fill(_Ds, "dis")
            Finally
                Scon.Close()
            End Try

            Dim q, f, v As Double
            Dim iq, If1, iv As Double
            q = 0
            f = 0
            v = 0
            iq = 0
            If1 = 0
            iv = 0

            If _Ds.Tables("dis").Rows.Count > 0 Then
                For Each dc As DataRow In _Ds.Tables("dis").Rows

                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("indexon") = "entry"
                    repDt.Rows(repDt.Rows.Count - 1)("date") = dc("date")
                    repDt.Rows(repDt.Rows.Count - 1)("bill") = dc("vcn")
                    repDt.Rows(repDt.Rows.Count - 1)("name") = dc("lname")
                    repDt.Rows(repDt.Rows.Count - 1)("city") = dc("city")

                    repDt.Rows(repDt.Rows.Count - 1)("batch") = dc("batch")
                    ' Flag "5" rows are receipts and add to stock, and any other flag is an issue
                    ' and subtracts. Value is qty times rate, so free goods carry no value.
                    ' Example: an opening of 10 and a receipt of 5 plus 1 free give a closing of
                    ' 16, then an issue of 4 gives 12.
                    If dc("flag") = "5" Then
                        repDt.Rows(repDt.Rows.Count - 1)("recQ") = dc("qty")
                        repDt.Rows(repDt.Rows.Count - 1)("recF") = dc("free")
                        repDt.Rows(repDt.Rows.Count - 1)("recV") = dc("qty") * dc("rate")

                        q = q + Val(dc("qty"))
                        f = f + Val(dc("free"))
                        v = v + (dc("qty") * dc("rate"))

                        ' The dash marks the side of the row that does not apply.
                        repDt.Rows(repDt.Rows.Count - 1)("isuQ") = "-"
                        repDt.Rows(repDt.Rows.Count - 1)("isuF") = "-"
                        repDt.Rows(repDt.Rows.Count - 1)("isuV") = "-"
                        totOp += (dc("qty") + dc("free"))

                    Else
                        repDt.Rows(repDt.Rows.Count - 1)("recQ") = "-"
                        repDt.Rows(repDt.Rows.Count - 1)("recF") = "-"
                        repDt.Rows(repDt.Rows.Count - 1)("recV") = "-"

                        repDt.Rows(repDt.Rows.Count - 1)("isuQ") = dc("qty")
                        repDt.Rows(repDt.Rows.Count - 1)("isuF") = dc("free")
                        repDt.Rows(repDt.Rows.Count - 1)("isuV") = dc("qty") * dc("rate")

                        iq = iq + Val(dc("qty"))
                        If1 = If1 + Val(dc("free"))
                        iv = iv + (dc("qty") * dc("rate"))

                        totOp -= (dc("qty") + dc("free"))
                    End If

                    repDt.Rows(repDt.Rows.Count - 1)("clsQ") = totOp
                    ' Only quantity is carried as a balance, so the free and value closings are
                    ' set to zero.
                    repDt.Rows(repDt.Rows.Count - 1)("clsF") = 0
                    repDt.Rows(repDt.Rows.Count - 1)("clsV") = 0

                    repDt.Rows(repDt.Rows.Count - 1)("batch") = dc("batch")
                    rcntn += 1
                Next
            End If

                ' The two added rows are the line and total rows appended below.
                rcntn += 2
                ' In SEPARATE mode each item is paged on its own. rcntn counts the item row, the
                ' opening row, the entries and the line and total rows. An item with no
                ' entries in the range still adds a page here.
                If cmbPrint.Text = "SEPARATE" Then
                    If rcntn < RowPerPage Then
                        TotalPage = TotalPage + 1
                    Else
                        ' Dividing and then rounding into the Integer bcnt can round down, so the
                        ' check adds a page for any leftover rows. For 40 rows, 1.33 rounds to 1,
                        ' and 30 is below 40, so there are 2 pages. For 45 rows, 1.5 rounds to 2,
                        ' and no page is added.
                        bcnt = rcntn / RowPerPage
                        If bcnt * RowPerPage < rcntn Then
                            bcnt = bcnt + 1
                        End If
                        TotalPage = TotalPage + bcnt
                    End If
                End If


            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("indexon") = "line"
            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("indexon") = "total"
            repDt.Rows(repDt.Rows.Count - 1)("recQ") = q
            repDt.Rows(repDt.Rows.Count - 1)("recF") = f
            repDt.Rows(repDt.Rows.Count - 1)("recV") = v

            repDt.Rows(repDt.Rows.Count - 1)("isuQ") = iq
            repDt.Rows(repDt.Rows.Count - 1)("isuF") = If1
            repDt.Rows(repDt.Rows.Count - 1)("isuV") = iv
        Next

        ' In SEPARATE mode, TotalPage already holds the per-item sum.
        If cmbPrint.Text = "SEPARATE" Then

        Else
            ' Otherwise items run on continuously, so pages come from the full row count of repDt.
            ' A page is added when the quotient times RowPerPage falls short of that count.
            TotalPage = TotalPage + (repDt.Rows.Count / RowPerPage)
            If (TotalPage * RowPerPage) < repDt.Rows.Count Then
                TotalPage += 1
            End If
        End If

        ' Paging starts again at the first row and the first page on each run.
        curRow = 1
        curPage = 1
        If repDt.Rows.Count > 0 Then


            If pp = "view" Then
                ' The form is disabled before the preview is shown, and FromForm and FromFormFocus
                ' hand the preview this form and the grid.
                Me.Enabled = False

                PrintPriviewForm.totalPage = TotalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV
                doc.DefaultPageSettings.Landscape = True
                PrintPriviewForm.PrintPreviewControl1.Document = doc
            ElseIf pp = "print" Then
                doc.DefaultPageSettings.Landscape = True
                doc.Print()
            Else
                Export_Stock_Register()
            End If
        Else
            MsgBox("No record found")
        End If

    End Sub

    ''' <summary>
    ''' Returns the quantity on hand before fd. It takes the stored opening of the item or batch,
    ''' adds each receipt (flag "5") and subtracts every other movement dated before fd. Example: a
    ''' stored opening of 100, an earlier receipt of 20 plus 2 free and an issue of 30 give 92. The
    ''' strict Date&lt;? filter keeps these movements apart from the entries Stock_Register reads
    ''' from fd on.
    ''' </summary>
    Private Function GetOpening(ByVal code As Double, ByVal batch As String, ByVal fd As Date) As Double
        Dim ot As Double = 0
        Dim _qry As String = String.Empty
        Dim op As String
        Dim sc As String
        ' A store other than "Z" reads that store's STO_ opening column and shows the store name
        ' in place of the sale and purchase totals. No store, or "Z", uses the overall opening
        ' column.
        If myStore <> Nothing Then
            If myStore <> "Z" Then
                If InStr(myStore, ",") > 0 Then
                    sc = "STQ_" & myStore
                    op = "STO_" & myStore
                Else
                    sc = "STQ_" & myStore
                    op = "STO_" & myStore
                End If


                lblTotalSale.Visible = False
                lblTotalPurchase.Visible = False

                lblStore.Text = "Store : " & myStoreName
            Else
                op = "opening"
                sc = "opening"
            End If
        Else
            op = "opening"
            sc = "opening"
        End If

        ' In batch mode the opening comes from probat for that batch, and otherwise from items.
        ' The code goes into the query text as a number.
        If Microsoft.VisualBasic.Right(myLoadList, 5) = "batch" Then
            _qry = "select " & op & " AS op from probat WHERE code=" & code & " and batchno=? "
        Else
            _qry = "select " & op & " AS op from items WHERE code=" & code
        End If
        Dim _oCon As New OleDb.OleDbConnection
        _oCon.ConnectionString = connectionString
        Dim _Ds As New DataSet
        Try
        _oCon.Open()
        Dim _da As OleDb.OleDbDataAdapter
        _da = New OleDb.OleDbDataAdapter(_qry, _oCon)
        If Microsoft.VisualBasic.Right(myLoadList, 5) = "batch" Then
            _da.SelectCommand.Parameters.AddWithValue("@batch", batch)
        End If
        _da.Fill(_Ds, "dis")
        ' With no matching row, the stored opening stays 0, and Val also turns an empty value into
        ' 0.
        If _Ds.Tables("dis").Rows.Count > 0 Then
            ot = Val(_Ds.Tables("dis").Rows(0)("op").ToString)
        End If

        ' These are the same cancel, delete and flg filters as the register query, so the opening
        ' matches the entries that follow it.
        _qry = "select d.qty,d.free,d.flag from dis as d WHERE d.code=" & code & " AND d.Date<? and mfritem<>'CANCEL' and mfritem<>'DELETE' AND flg<>'X' and flg<>'V' "
        If batch.Length > 0 Then
            _qry = _qry & " and d.batch=? "
        End If
        If myStore <> Nothing Then
            If myStore <> "Z" Then
                _qry = _qry & " and D.godwon =? "
            End If
        End If

        Dim cmd As New OleDb.OleDbCommand
        cmd.Connection = _oCon
        cmd.CommandText = _qry

        ' Parameters bind by position, so they are added as date, then batch, then store, matching
        ' the order in which the placeholders were appended.
        cmd.Parameters.AddWithValue("@dt", fd)
        If batch.Length > 0 Then
            cmd.Parameters.AddWithValue("@batch", batch)
        End If
        If myStore <> Nothing AndAlso myStore <> "Z" Then
            cmd.Parameters.AddWithValue("@store", myStore)
        End If

        Dim da1 As New OleDb.OleDbDataAdapter(cmd)
        ' A fresh DataSet means the loop below sees only the movement rows and not the opening
        ' row.
        _Ds = New DataSet
        da1.Fill(_Ds, "dis")
        Finally
            _oCon.Close()
        End Try

        ' Movements are summed after the connection has been closed.
        For Each dc As DataRow In _Ds.Tables("dis").Rows
            If dc("flag") = "5" Then
                ot += dc("qty") + dc("free")
            Else
                ot -= dc("qty") + dc("free")
            End If
        Next

        Return ot
    End Function

End Class
