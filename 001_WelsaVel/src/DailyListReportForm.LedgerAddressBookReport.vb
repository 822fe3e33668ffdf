' Builds the ledger address book by reading ledgers joined to their account group, narrowing them
' by the date box, the code lists and the TIN choice, and ordering them by the index choice. Each
' ledger is expanded into several typed rows in repDt, which report_LEDGER_ADDRESSBOOK_Print
' draws. totalPage comes from the repDt row count and rowPerPage. curRow and curPage are set to 1
' before the document is previewed or printed, because the print handler pages through repDt with
' that shared state.
Imports WelsaVel.AI
Imports System.Net.Http
Imports System.Web.Script.Serialization
Imports Newtonsoft.Json
Imports System.Text.RegularExpressions
Imports MaterialSkin.MaterialSkinManager
Imports MaterialSkin

Partial Public Class DailyListReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pp "view" opens the preview and "print" prints directly. Any other value builds the rows but
    ''' shows nothing.
    ''' </summary>
    Sub Report_LEDGER_ADDRESSBOOK(ByVal pp As String)
        Dim objPrintDocument As New System.Drawing.Printing.PrintDocument()
        Dim ffName As String = String.Empty
        AddHandler objPrintDocument.PrintPage, AddressOf report_LEDGER_ADDRESSBOOK_Print
        ' Every row type counts toward the 45, including address and separator rows.
        rowPerPage = 45
        repDt = New DataTable
        repDt.Columns.Add("sno")

        repDt.Columns.Add("date")
        repDt.Columns.Add("lname")
        repDt.Columns.Add("city")
        repDt.Columns.Add("add")

        repDt.Columns.Add("add1")
        repDt.Columns.Add("add2")
        ' state is filled only on city rows, from the ledger's paradd field.
        repDt.Columns.Add("state")
        repDt.Columns.Add("phone")
        repDt.Columns.Add("phone1")
        repDt.Columns.Add("mobile")
        repDt.Columns.Add("office")
        repDt.Columns.Add("office1")
        repDt.Columns.Add("parnam")
        repDt.Columns.Add("tin")

        repDt.Columns.Add("tp")
        Dim da As OleDb.OleDbDataAdapter
        Dim ds As New DataSet
        Dim conn As New OleDb.OleDbConnection
        Dim cmd As New OleDb.OleDbCommand
        conn.ConnectionString = connectionString
        conn.Open()
        cmd.Connection = conn
        ' Every filter below is appended as an AND clause before the ORDER BY.
        cmd.CommandText = "select l.*,a.parnam as parnam from ledgername l,acgroup a where a.ordno=l.ordno "

        If Trim(txtDateFrom.Text) <> "-  -" Then
            If IsDate(txtDateFrom.Text) Then
                cmd.CommandText &= " and l.edt>=? "
                ' This is the only positional parameter. A ? placed before it would need its value
                ' added first.
                cmd.Parameters.AddWithValue("@dt", Convert.ToDateTime(txtDateFrom.Text))
            End If
        End If
        ' Each code list is placed between the IN brackets as given, so it has to be a
        ' comma-separated list already. An empty or Nothing list adds no filter.
        If myPartyCodeList IsNot Nothing AndAlso myPartyCodeList.Length > 0 Then
            cmd.CommandText &= " and l.id in(" & myPartyCodeList & ") "
        End If
        If myAcGroupCodeList IsNot Nothing AndAlso myAcGroupCodeList.Length > 0 Then
            cmd.CommandText &= " and l.ordno in(" & myAcGroupCodeList & ") "
        End If
        If myStationCodeList IsNot Nothing AndAlso myStationCodeList.Length > 0 Then
            cmd.CommandText &= " and l.id in(" & myStationCodeList & ") "
        End If
        If myMrCodeList IsNot Nothing AndAlso myMrCodeList.Length > 0 Then
            cmd.CommandText &= " and l.mr in(" & myMrCodeList & ") "
        End If
        If myAreaCodeList IsNot Nothing AndAlso myAreaCodeList.Length > 0 Then
            cmd.CommandText &= " and l.area in(" & myAreaCodeList & ") "
        End If
        If myRoutCodeList IsNot Nothing AndAlso myRoutCodeList.Length > 0 Then
            cmd.CommandText &= " and l.id in(" & myRoutCodeList & ") "
        End If
        ' NO and BOTH add no condition. TIN ONLY keeps ledgers with a non-empty stno, and WITHOUT
        ' TIN ONLY keeps those with an empty one.
        If txtTin.Text <> "NO" Then
            If txtTin.Text = "TIN ONLY" Then
                cmd.CommandText &= " and l.stno<>'' "
            ElseIf txtTin.Text = "WITHOUT TIN ONLY" Then
                cmd.CommandText &= " and l.stno='' "
            End If

        End If


        ' Ordering by group name first is what lets the loop below open each group exactly once.
        If txtIndexOn.Text = "NAME" Then
            cmd.CommandText &= " ORDER by l.lname"
        ElseIf txtIndexOn.Text = "AC.GROUP" Then
            cmd.CommandText &= " ORDER by a.parnam,l.lname"
        Else
            cmd.CommandText &= " ORDER by lname"
        End If

        da = New OleDb.OleDbDataAdapter(cmd)
        ' The connection is closed even when Fill throws.
        Try
            da.Fill(ds, "ledger")
        Finally
            conn.Close()
        End Try
        Dim gg As String = String.Empty
        Dim gno As Double = 0
        Dim nn As Double = 0
        totalg = 0
        totall = 0

        For Each xRow As DataRow In ds.Tables("ledger").Rows
            ' Under AC.GROUP, a group row starts whenever parnam differs from the previous
            ' ledger's. gg starts empty, so the first ledger opens a group unless its parnam is
            ' empty.
            If gg <> xRow!parnam And txtIndexOn.Text = "AC.GROUP" Then
                ' From the second group on, this adds a line row after the previous ledger's own
                ' closing line row.
                If gno > 0 Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "line"
                End If
                gno += 1
                totalg += 1
                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1)("sno") = gno
                repDt.Rows(repDt.Rows.Count - 1)("parnam") = xRow!parnam
                repDt.Rows(repDt.Rows.Count - 1)("tp") = "group"
                ' nn restarts, so ledger serial numbers count from 1 within each group. Outside
                ' AC.GROUP it runs through the whole list.
                nn = 0
            End If
            totall += 1
            nn += 1

            ' Each ledger becomes ledger, add, add1 and city rows that share one sno, followed by
            ' a line row. The print handler chooses what to draw by tp.
            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("sno") = nn
            repDt.Rows(repDt.Rows.Count - 1)("lname") = xRow!lname
            repDt.Rows(repDt.Rows.Count - 1)("city") = xRow!city
            repDt.Rows(repDt.Rows.Count - 1)("add") = xRow!add
            repDt.Rows(repDt.Rows.Count - 1)("add1") = xRow!add1
            repDt.Rows(repDt.Rows.Count - 1)("add2") = xRow!add2
            repDt.Rows(repDt.Rows.Count - 1)("phone") = xRow!phone
            repDt.Rows(repDt.Rows.Count - 1)("phone1") = xRow!phone1
            repDt.Rows(repDt.Rows.Count - 1)("mobile") = xRow!mobile
            repDt.Rows(repDt.Rows.Count - 1)("office") = xRow!office
            repDt.Rows(repDt.Rows.Count - 1)("office1") = xRow!office1
            repDt.Rows(repDt.Rows.Count - 1)("parnam") = xRow!parnam
            repDt.Rows(repDt.Rows.Count - 1)("tin") = xRow!stno
            repDt.Rows(repDt.Rows.Count - 1)("tp") = "ledger"

            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("sno") = nn
            repDt.Rows(repDt.Rows.Count - 1)("lname") = xRow!lname
            repDt.Rows(repDt.Rows.Count - 1)("city") = xRow!city
            repDt.Rows(repDt.Rows.Count - 1)("add") = xRow!add
            repDt.Rows(repDt.Rows.Count - 1)("add1") = xRow!add1
            repDt.Rows(repDt.Rows.Count - 1)("add2") = xRow!add2
            repDt.Rows(repDt.Rows.Count - 1)("phone") = xRow!phone
            repDt.Rows(repDt.Rows.Count - 1)("phone1") = xRow!phone1
            repDt.Rows(repDt.Rows.Count - 1)("mobile") = xRow!mobile
            repDt.Rows(repDt.Rows.Count - 1)("office") = xRow!office
            repDt.Rows(repDt.Rows.Count - 1)("office1") = xRow!office1
            repDt.Rows(repDt.Rows.Count - 1)("parnam") = xRow!parnam
            repDt.Rows(repDt.Rows.Count - 1)("tin") = xRow!stno
            repDt.Rows(repDt.Rows.Count - 1)("tp") = "add"

            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("sno") = nn
            repDt.Rows(repDt.Rows.Count - 1)("lname") = xRow!lname
            repDt.Rows(repDt.Rows.Count - 1)("city") = xRow!city
            repDt.Rows(repDt.Rows.Count - 1)("add") = xRow!add
            repDt.Rows(repDt.Rows.Count - 1)("add1") = xRow!add1
            repDt.Rows(repDt.Rows.Count - 1)("add2") = xRow!add2
            repDt.Rows(repDt.Rows.Count - 1)("phone") = xRow!phone
            repDt.Rows(repDt.Rows.Count - 1)("phone1") = xRow!phone1
            repDt.Rows(repDt.Rows.Count - 1)("mobile") = xRow!mobile
            repDt.Rows(repDt.Rows.Count - 1)("office") = xRow!office
            repDt.Rows(repDt.Rows.Count - 1)("office1") = xRow!office1
            repDt.Rows(repDt.Rows.Count - 1)("parnam") = xRow!parnam
            repDt.Rows(repDt.Rows.Count - 1)("tin") = xRow!stno
            repDt.Rows(repDt.Rows.Count - 1)("tp") = "add1"

            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("sno") = nn
            repDt.Rows(repDt.Rows.Count - 1)("lname") = xRow!lname
            repDt.Rows(repDt.Rows.Count - 1)("city") = xRow!city
            repDt.Rows(repDt.Rows.Count - 1)("state") = xRow!paradd
            repDt.Rows(repDt.Rows.Count - 1)("add") = xRow!add
            repDt.Rows(repDt.Rows.Count - 1)("add1") = xRow!add1
            repDt.Rows(repDt.Rows.Count - 1)("add2") = xRow!add2
            repDt.Rows(repDt.Rows.Count - 1)("phone") = xRow!phone
            repDt.Rows(repDt.Rows.Count - 1)("phone1") = xRow!phone1
            repDt.Rows(repDt.Rows.Count - 1)("mobile") = xRow!mobile
            repDt.Rows(repDt.Rows.Count - 1)("office") = xRow!office
            repDt.Rows(repDt.Rows.Count - 1)("office1") = xRow!office1
            repDt.Rows(repDt.Rows.Count - 1)("parnam") = xRow!parnam
            repDt.Rows(repDt.Rows.Count - 1)("tin") = xRow!stno
            repDt.Rows(repDt.Rows.Count - 1)("tp") = "city"
            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("tp") = "line"
            gg = xRow!parnam
        Next
        ' For example, under AC.GROUP one group of 3 ledgers gives 1 + 3 × 5 = 16 rows. If
        ' totalPage holds whole numbers, 16 / 45 is stored as 0, and the test below raises it to
        ' 1.
        totalPage = repDt.Rows.Count / rowPerPage
        If (totalPage * rowPerPage) < repDt.Rows.Count Then
            totalPage = totalPage + 1
        End If


        totCash = 0
        totCr = 0

        ' The print handler reads these to know where the first page starts.
        curRow = 1
        curPage = 1
        If repDt.Rows.Count > 0 Then
            If pp = "view" Then
                ' The form cannot be used while the preview is up. The preview is handed this form
                ' and the date box through FromForm and FromFormFocus.
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage

                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = txtDateFrom
                ' The document is attached last, after totalPage and those two properties are set
                ' on the preview.
                PrintPriviewForm.PrintPreviewControl1.Document = objPrintDocument
            ElseIf pp = "print" Then
                objPrintDocument.Print()
            End If
        Else
            ' With no rows nothing is printed, the form is enabled again and focus goes to the
            ' date box.
            MsgBox("No record found")
            Me.Enabled = True
            txtDateFrom.Focus()
        End If


    End Sub
End Class
