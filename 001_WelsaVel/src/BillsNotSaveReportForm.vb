' Finds entries between RepDateFrom and RepDateTo that exist on only one side of two sources,
' voucher rows and mdis bill rows, and prints them as a paged list with party name and station.
' Report_BillWise is the entry point. It awaits LoadData, which runs GetData on a separate task
' and stores the result in RepDt. It then resets the paging and total fields and either previews
' or prints a PrintDocument. Each PrintPage event calls print_BillWiseSummery, which draws the
' header, continues from curRow, and carries curPage and the two running totals across calls in
' fields. GetData either queries the database through OleDb and matches the rows itself, or, when
' DataFromCloud is False, asks a web service for the finished table.
Imports System.Drawing.Printing
Imports System.Threading.Tasks

Public Class BillsNotSaveReportForm
    ''' <summary>
    ''' Chooses the PrintPage handler in Report_BillWise and is printed as-is in the report title;
    ''' only the value BillsNotSaveInInventory attaches a handler.
    ''' </summary>
    Public RepFormat As String = String.Empty
    ''' <summary>
    ''' Inclusive date range: both queries filter with &gt;= and &lt;=, and the web request sends
    ''' both dates as dd-MM-yyyy text.
    ''' </summary>
    Public RepDateFrom As Date
    Public RepDateTo As Date
    ''' <summary>
    ''' Paging state that Report_BillWise sets and each PrintPage call reads and advances.
    ''' </summary>
    Dim TotalPage As Integer
    Dim RowPerPage As Integer
    Dim curPage As Integer
    ''' <summary>
    ''' One-based position in RepDt of the next row to print; print_BillWiseSummery reads
    ''' RepDt.Rows(curRow - 1) first.
    ''' </summary>
    Dim curRow As Integer
    ''' <summary>
    ''' Report rows produced by GetData, replaced on each LoadData.
    ''' </summary>
    Dim RepDt As New DataTable
    ''' <summary>
    ''' Running totals are kept in fields so they survive across PrintPage calls. AccTotalAmount is
    ''' printed and cleared at the first inv row; InvTotalAmount is cleared only at the end of the
    ''' document.
    ''' </summary>
    Dim AccTotalAmount As Double = 0
    Dim InvTotalAmount As Double = 0
    ''' <summary>
    ''' Returns the report table. If an exception occurs inside either Try block, the message is
    ''' shown and whatever dt held by then is returned, possibly an empty table, so the caller sees
    ''' no rows rather than an error.
    ''' </summary>
    Public Function GetData() As DataTable
        Dim dt As New DataTable
        ' True reads straight from the database at connectionString and does the matching here;
        ' False hands the whole job to the web service.
        If DataFromCloud = True Then
            Dim sql As String = String.Empty
            ' Voucher side: rows of book S and type YA with a debit of at least 1. The leading
            ' empty rowtype, lname and city columns are placeholders filled later, so both queries
            ' and the result share one set of column names.
            sql = "select '' as rowtype,'' as lname,'' as city,v.remark,v.e_date,v.debit as amount,v.pcode as id,V.voucher,v.unid from vouchers as v where v.e_date>=? and v.e_date<=? and v.book='S' and v.[type]='YA' and v.debit>=1 order by v.remark"
            Dim ds As New DataSet
            Dim conn2 As New OleDb.OleDbConnection
            conn2.ConnectionString = connectionString
            conn2.Open()
            Try
                Dim command As New OleDb.OleDbCommand
                command.Connection = conn2
                command.CommandTimeout = 300
                command.CommandText = sql
                ' OleDb binds the ? markers by position, so the parameters must be added in the
                ' order the markers appear; their names play no part in the binding.
                command.Parameters.AddWithValue("@df", RepDateFrom)
                command.Parameters.AddWithValue("@dt", RepDateTo)
                Dim da As New OleDb.OleDbDataAdapter(command)
                Dim RepAcc As New DataTable
                da.Fill(RepAcc)
                ' Clone copies only the columns, giving the result table the shape of the voucher
                ' query with no rows.
                dt = RepAcc.Clone

                command = New OleDb.OleDbCommand
                command.Connection = conn2
                command.CommandTimeout = 300
                ' Inventory side: uncancelled bills of type S. Here vcn is aliased to remark and
                ' final plus cash to amount, so the columns line up with the voucher query.
                command.CommandText = "select '' as rowtype,'' as lname,'' as city,date as e_date,vcn as remark,final+cash as amount,codep as id,voucher,unid from mdis where type='S' and date>=? and date<=? and canc<>'Y' Order by vcn"
                command.Parameters.AddWithValue("@df", RepDateFrom)
                command.Parameters.AddWithValue("@dt", RepDateTo)
                da = New OleDb.OleDbDataAdapter(command)
                Dim RepInv As New DataTable
                da.Fill(RepInv)

                ' A voucher row counts as unmatched when no bill has the same voucher number and,
                ' if the voucher's unid is empty or null, the same remark, otherwise the same
                ' unid. For example, voucher 12 with an empty unid and remark A7 is kept only if
                ' no bill has voucher 12 and vcn A7.
                For Each dr As DataRow In RepAcc.Rows
                    Dim found As Boolean = False
                    For Each dr1 As DataRow In RepInv.Select("voucher=" & dr("voucher") & IIf(dr("unid") & String.Empty = "", "and remark='" & dr("remark") & "'", "and unid='" & dr("unid") & "'"), "")
                        found = True
                        Exit For
                    Next
                    ' Marking the source row before ImportRow carries the type into the copy;
                    ' print_BillWiseSummery uses it to pick the acc or inv branch.
                    If found = False Then
                        dr("rowtype") = "acc"
                        dt.ImportRow(dr) '.merge adds particular row again..
                    End If
                Next
                ' Bills are checked second, by voucher and remark only, never by unid. They are
                ' appended after all voucher rows, so in dt every acc row comes before every inv
                ' row.
                For Each dr As DataRow In RepInv.Rows
                    Dim found As Boolean = False
                    For Each dr1 As DataRow In RepAcc.Select("voucher=" & dr("voucher") & " and remark='" & dr("remark") & "'", "")
                        found = True
                        Exit For
                    Next
                    If found = False Then
                        dr("rowtype") = "inv"
                        dt.ImportRow(dr) '.merge adds particular row again..
                    End If
                Next
                ' Fills party name and station from dtLedger by id. With several matches the last
                ' one wins; with none, the empty placeholders stay.
                If dt.Rows.Count > 0 Then
                    For Each dr As DataRow In dt.Rows
                        For Each dr1 As DataRow In dtLedger.Select("id='" & dr("id") & "'", "")
                            dr("lname") = dr1("lname")
                            dr("city") = dr1("city")
                        Next
                    Next
                End If
                MsgBox("success")
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            conn2.Close()
        Else
            Try

                ' The data path is encrypted with EncryptDecrypt before it goes into the request.
                Dim Data_HMSPath = EncryptDecrypt.EncryptData(ServerDataBase + "_HMS_" + compid)
                ' The request is one JSON object with everything under eKyc: server details,
                ' company and user, and the date range as dd-MM-yyyy text.
                Dim JsonReportRange = New With {.eKyc = New With {.A = EcServerPath, .B = Data_HMSPath, .C = EcServerUserId, .D = EcServerUserPass, .E = CuInfo.licNo, .F = compid, .username = currentuserNAME, .usermobile = UserPower.UserMobileNo, .dType = "ONLINE", .datefrom = Format(RepDateFrom, "dd-MM-yyyy"), .dateto = Format(RepDateTo, "dd-MM-yyyy")}}
                Dim serializer As New System.Web.Script.Serialization.JavaScriptSerializer()
                Dim JsoN As String = serializer.Serialize(JsonReportRange)

                Dim Dsds As DataSet
                Dim ssss = New appLoginSer.appLoginSer1
                ssss.Timeout = 9000000

                ' Only the first table of the returned DataSet is used.
                Dsds = ssss.GetBillsNotSaveInInventoryJson(JsoN)
                dt = Dsds.Tables(0)
                ' Columns.Add fails on a duplicate name, so the service table must not already
                ' hold lname or city. The lookup here uses pcode, not id. Rows with no ledger
                ' match keep DBNull, which the print code handles with the String.Empty append and
                ' the IsDBNull test.
                If dt.Rows.Count > 0 Then
                    dt.Columns.Add("lname")
                    dt.Columns.Add("city")
                    For Each dr As DataRow In dt.Rows
                        For Each dr1 As DataRow In dtLedger.Select("id='" & dr("pcode") & "'", "")
                            dr("lname") = dr1("lname")
                            dr("city") = dr1("city")
                        Next
                    Next
                End If
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
        Return dt
    End Function
    ''' <summary>
    ''' PrintPage handler that draws one page: header and column headings, then rows from curRow
    ''' until RowPerPage typed rows are drawn or RepDt runs out, then either a continuation note or
    ''' the closing total and footer. It relies on Report_BillWise having set curRow, curPage,
    ''' TotalPage and the totals first.
    ''' </summary>
    Public Sub print_BillWiseSummery(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        'Printing and graphic calculating code
        Dim sql As String = String.Empty
        Dim LineTop As Double = 0
        Const LineLeft As Integer = 50
        Dim pen As Pen
        Dim brush As SolidBrush
        Dim startPoint As Point


        Dim StringToPrint As String = String.Empty
        Dim fontToPrint As Font
        Dim SizeOfString As SizeF
        Dim pointToPrint As Point
        ' The page number appears only for multi-page reports, right-aligned so it ends at
        ' LineLeft + 750.
        If TotalPage > 1 Then
            StringToPrint = "Page : " & curPage & " of " & TotalPage
            fontToPrint = New Font("Courier New", 10, FontStyle.Regular)
            SizeOfString = e.Graphics.MeasureString(StringToPrint, fontToPrint)
            brush = New SolidBrush(Color.Black)
            pointToPrint = New Point(LineLeft + ((750 - SizeOfString.Width)), 10)
            e.Graphics.DrawString(StringToPrint, fontToPrint, brush, pointToPrint)
        End If
        LineTop = 30

        fontToPrint = New Font("Times New Roman", 24, FontStyle.Bold)
        SizeOfString = e.Graphics.MeasureString(compname, fontToPrint)
        brush = New SolidBrush(Color.Blue)
        ' Centred over an 800-unit width: a name 300 wide starts at 50 + (800 - 300) / 2 = 300.
        pointToPrint = New Point(LineLeft + ((800 - SizeOfString.Width) / 2), LineTop)
        e.Graphics.DrawString(compname, fontToPrint, brush, pointToPrint)
        fontToPrint = New Font("Arial", 10, FontStyle.Regular)
        LineTop += 40

        SizeOfString = e.Graphics.MeasureString(companyadd, fontToPrint)
        brush = New SolidBrush(Color.Black)
        pointToPrint = New Point(LineLeft + ((800 - SizeOfString.Width) / 2), LineTop)
        e.Graphics.DrawString(companyadd, fontToPrint, brush, pointToPrint)
        LineTop += 20

        SizeOfString = e.Graphics.MeasureString(companyAdd1, fontToPrint)
        brush = New SolidBrush(Color.Black)
        pointToPrint = New Point(LineLeft + ((800 - SizeOfString.Width) / 2), LineTop)
        e.Graphics.DrawString(companyAdd1, fontToPrint, brush, pointToPrint)
        LineTop += 20

        SizeOfString = e.Graphics.MeasureString(compphon, fontToPrint)
        brush = New SolidBrush(Color.Black)
        pointToPrint = New Point(LineLeft + ((800 - SizeOfString.Width) / 2), LineTop)
        e.Graphics.DrawString(compphon, fontToPrint, brush, pointToPrint)

        fontToPrint = New Font("Courier New", 12, FontStyle.Regular)

        LineTop += 30
        ' The title embeds RepFormat exactly as set, followed by the date range.
        StringToPrint = "PURCHASE " & RepFormat & " From " & Format(RepDateFrom, "dd-MM-yyyy") & " To " & Format(RepDateTo, "dd-MM-yyyy")
        fontToPrint = New Font("Courier New", 14, FontStyle.Bold)
        SizeOfString = e.Graphics.MeasureString(StringToPrint, fontToPrint)
        brush = New SolidBrush(Color.Black)
        pointToPrint = New Point(LineLeft + ((800 - SizeOfString.Width) / 2), LineTop)
        e.Graphics.DrawString(StringToPrint, fontToPrint, brush, pointToPrint)

        pen = New Pen(Color.Black, 1)

        LineTop += 20
        startPoint = New Point(LineLeft, LineTop)
        Dim endPoint As New Point(LineLeft + 750, LineTop)
        e.Graphics.DrawLine(pen, startPoint, endPoint)
        LineTop += 10
        fontToPrint = New Font("Courier New", 12, FontStyle.Bold)

        'Heading
        StringToPrint = "Number"
        SizeOfString = e.Graphics.MeasureString(StringToPrint, fontToPrint)
        brush = New SolidBrush(Color.Black)
        pointToPrint = New Point(LineLeft + 0, LineTop)
        e.Graphics.DrawString(StringToPrint, fontToPrint, brush, pointToPrint)

        StringToPrint = "Date"
        SizeOfString = e.Graphics.MeasureString(StringToPrint, fontToPrint)
        brush = New SolidBrush(Color.Black)
        ' The Date heading is centred in an 80-wide column starting at LineLeft + 75.
        pointToPrint = New Point(LineLeft + 75 + (80 - SizeOfString.Width) / 2, LineTop)
        e.Graphics.DrawString(StringToPrint, fontToPrint, brush, pointToPrint)

        StringToPrint = "Party Name"
        SizeOfString = e.Graphics.MeasureString(StringToPrint, fontToPrint)
        brush = New SolidBrush(Color.Black)
        pointToPrint = New Point(LineLeft + 160, LineTop)
        e.Graphics.DrawString(StringToPrint, fontToPrint, brush, pointToPrint)

        StringToPrint = "Station"
        SizeOfString = e.Graphics.MeasureString(StringToPrint, fontToPrint)
        brush = New SolidBrush(Color.Black)
        pointToPrint = New Point(LineLeft + 440, LineTop)
        e.Graphics.DrawString(StringToPrint, fontToPrint, brush, pointToPrint)

        StringToPrint = ""
        SizeOfString = e.Graphics.MeasureString(StringToPrint, fontToPrint)
        brush = New SolidBrush(Color.Black)
        pointToPrint = New Point(LineLeft + 555 + (90 - SizeOfString.Width), LineTop)
        e.Graphics.DrawString(StringToPrint, fontToPrint, brush, pointToPrint)

        StringToPrint = "Amount"
        SizeOfString = e.Graphics.MeasureString(StringToPrint, fontToPrint)
        brush = New SolidBrush(Color.Black)
        ' Right-aligned so the text ends at LineLeft + 745, the same edge the amount cells use.
        pointToPrint = New Point(LineLeft + 655 + (90 - SizeOfString.Width), LineTop)
        e.Graphics.DrawString(StringToPrint, fontToPrint, brush, pointToPrint)

        LineTop += 15
        startPoint = New Point(LineLeft, LineTop)
        endPoint = New Point(LineLeft + 750, LineTop)
        e.Graphics.DrawLine(pen, startPoint, endPoint)
        ' Stepping back 10 means the first row, drawn at +18, sits 8 below the heading rule.
        LineTop -= 10
        'End of Headings

        Dim fontTotalsAT As New Font("Arial", 12, FontStyle.Bold)
        Dim RowCount As Integer = 0
        For I As Integer = curRow To RepDt.Rows.Count
            Dim dr As DataRow = RepDt.Rows(I - 1)
            If dr("rowtype") = "acc" Then
                fontToPrint = New Font("Arial", 9, FontStyle.Bold)
                RowCount += 1
                LineTop += 18
                ' The bill number is cut to 20 characters and right-aligned to x = LineLeft + 80.
                StringToPrint = Mid(dr("REMARK"), 1, 20)
                SizeOfString = e.Graphics.MeasureString(StringToPrint, fontToPrint)
                brush = New SolidBrush(Color.Black)
                pointToPrint = New Point(LineLeft + (80 - SizeOfString.Width), LineTop)
                e.Graphics.DrawString(StringToPrint, fontToPrint, brush, pointToPrint)

                StringToPrint = Format(Convert.ToDateTime(dr("e_date")), "dd-MM-yy")
                SizeOfString = e.Graphics.MeasureString(StringToPrint, fontToPrint)
                brush = New SolidBrush(Color.Black)
                pointToPrint = New Point(LineLeft + 90, LineTop)
                e.Graphics.DrawString(StringToPrint, fontToPrint, brush, pointToPrint)

                StringToPrint = Mid(dr("lname") & String.Empty, 1, 30)
                SizeOfString = e.Graphics.MeasureString(StringToPrint, fontToPrint)
                brush = New SolidBrush(Color.Black)
                pointToPrint = New Point(LineLeft + 160, LineTop)
                e.Graphics.DrawString(StringToPrint, fontToPrint, brush, pointToPrint)

                If Not IsDBNull(dr("city")) Then
                    StringToPrint = Mid(dr("city"), 1, 12)
                Else
                    StringToPrint = ""
                End If
                SizeOfString = e.Graphics.MeasureString(StringToPrint, fontToPrint)
                brush = New SolidBrush(Color.Black)
                pointToPrint = New Point(LineLeft + 440, LineTop)
                e.Graphics.DrawString(StringToPrint, fontToPrint, brush, pointToPrint)

                ' Zero amounts print as a dash. Others use Setting.Deci decimal places, so with
                ' Deci = 2 an amount of 1234.5 prints 1234.50.
                If Val(dr("amount")) <> 0 Then
                    StringToPrint = Format(Val(dr("amount")), "0." & New String("0"c, Setting.Deci))
                Else
                    StringToPrint = "-"
                End If
                SizeOfString = e.Graphics.MeasureString(StringToPrint, fontToPrint)
                brush = New SolidBrush(Color.Black)
                ' Right edge at LineLeft + 745: an amount 40 wide starts at 50 + 655 + (90 - 40) =
                ' 755.
                pointToPrint = New Point(LineLeft + 655 + (90 - SizeOfString.Width), LineTop)
                e.Graphics.DrawString(StringToPrint, fontToPrint, brush, pointToPrint)

                '****totals

                AccTotalAmount += Val(dr("amount") & String.Empty)
            ElseIf dr("rowtype") = "inv" Then
                ' The first inv row closes the acc block: since GetData puts all acc rows first,
                ' their subtotal prints here once and is cleared, so later inv rows skip this
                ' block. The subtotal can span pages because it lives in a field.
                If AccTotalAmount > 0 Then

                    LineTop += 25
                    startPoint = New Point(LineLeft, LineTop)
                    endPoint = New Point(LineLeft + 750, LineTop)
                    e.Graphics.DrawLine(pen, startPoint, endPoint)
                    LineTop += 10
                    StringToPrint = "Grand Totals : "
                    SizeOfString = e.Graphics.MeasureString(StringToPrint, fontTotalsAT)
                    brush = New SolidBrush(Color.Black)
                    pointToPrint = New Point(LineLeft + 400, LineTop)
                    e.Graphics.DrawString(StringToPrint, fontTotalsAT, brush, pointToPrint)

                    StringToPrint = Format(AccTotalAmount, "0.00")
                    SizeOfString = e.Graphics.MeasureString(StringToPrint, fontTotalsAT)
                    brush = New SolidBrush(Color.Black)
                    ' Totals are right-aligned in a 190-wide area, so they end at LineLeft + 745
                    ' like the amounts.
                    pointToPrint = New Point(LineLeft + 555 + (190 - SizeOfString.Width), LineTop)
                    e.Graphics.DrawString(StringToPrint, fontTotalsAT, brush, pointToPrint)

                    LineTop += 19
                    startPoint = New Point(LineLeft, LineTop)
                    endPoint = New Point(LineLeft + 750, LineTop)
                    e.Graphics.DrawLine(pen, startPoint, endPoint)
                    AccTotalAmount = 0
                End If

                ' Same cell layout as the acc branch; only the running total it feeds differs.
                fontToPrint = New Font("Arial", 9, FontStyle.Bold)
                RowCount += 1
                LineTop += 18
                StringToPrint = Mid(dr("REMARK"), 1, 20)
                SizeOfString = e.Graphics.MeasureString(StringToPrint, fontToPrint)
                brush = New SolidBrush(Color.Black)
                pointToPrint = New Point(LineLeft + (80 - SizeOfString.Width), LineTop)
                e.Graphics.DrawString(StringToPrint, fontToPrint, brush, pointToPrint)

                StringToPrint = Format(Convert.ToDateTime(dr("e_date")), "dd-MM-yy")
                SizeOfString = e.Graphics.MeasureString(StringToPrint, fontToPrint)
                brush = New SolidBrush(Color.Black)
                pointToPrint = New Point(LineLeft + 90, LineTop)
                e.Graphics.DrawString(StringToPrint, fontToPrint, brush, pointToPrint)

                StringToPrint = Mid(dr("lname") & String.Empty, 1, 30)
                SizeOfString = e.Graphics.MeasureString(StringToPrint, fontToPrint)
                brush = New SolidBrush(Color.Black)
                pointToPrint = New Point(LineLeft + 160, LineTop)
                e.Graphics.DrawString(StringToPrint, fontToPrint, brush, pointToPrint)

                If Not IsDBNull(dr("city")) Then
                    StringToPrint = Mid(dr("city"), 1, 12)
                Else
                    StringToPrint = ""
                End If
                SizeOfString = e.Graphics.MeasureString(StringToPrint, fontToPrint)
                brush = New SolidBrush(Color.Black)
                pointToPrint = New Point(LineLeft + 440, LineTop)
                e.Graphics.DrawString(StringToPrint, fontToPrint, brush, pointToPrint)

                If Val(dr("amount")) <> 0 Then
                    StringToPrint = Format(Val(dr("amount")), "0." & New String("0"c, Setting.Deci))
                Else
                    StringToPrint = "-"
                End If
                SizeOfString = e.Graphics.MeasureString(StringToPrint, fontToPrint)
                brush = New SolidBrush(Color.Black)
                pointToPrint = New Point(LineLeft + 655 + (90 - SizeOfString.Width), LineTop)
                e.Graphics.DrawString(StringToPrint, fontToPrint, brush, pointToPrint)

                '****totals

                InvTotalAmount += Val(dr("amount") & String.Empty)
            End If
            ' Stops after RowPerPage typed rows and resumes at the next row on the following call.
            ' When the loop runs off the end, curRow is left unchanged and the closing branch
            ' resets it.
            If RowCount >= RowPerPage Then
                curRow = I + 1
                Exit For
            End If
        Next
        LineTop += 25
        startPoint = New Point(LineLeft, LineTop)
        endPoint = New Point(LineLeft + 750, LineTop)
        e.Graphics.DrawLine(pen, startPoint, endPoint)
        ' Whether another page follows depends on TotalPage, which Report_BillWise computes from
        ' all rows in RepDt, not on whether the loop reached the last row.
        If curPage < TotalPage Then 'possibility of another page
            e.HasMorePages = True
            curPage += 1 'Because we're moving onto another page
            LineTop += 10
            fontToPrint = New Font("Arial", 10, FontStyle.Regular)
            StringToPrint = "Continue on Page " & curPage
            SizeOfString = e.Graphics.MeasureString(StringToPrint, fontToPrint)
            brush = New SolidBrush(Color.Black)
            pointToPrint = New Point(LineLeft + ((750 - SizeOfString.Width)), LineTop)
            e.Graphics.DrawString(StringToPrint, fontToPrint, brush, pointToPrint)
        Else
            ' The closing total shows InvTotalAmount, plus any "acc" total that was not already
            ' printed above a first "inv" row.
            LineTop += 10
            StringToPrint = "Grand Totals : "
            SizeOfString = e.Graphics.MeasureString(StringToPrint, fontTotalsAT)
            brush = New SolidBrush(Color.Black)
            pointToPrint = New Point(LineLeft + 400, LineTop)
            e.Graphics.DrawString(StringToPrint, fontTotalsAT, brush, pointToPrint)

            StringToPrint = Format(InvTotalAmount + AccTotalAmount, "0.00")
            SizeOfString = e.Graphics.MeasureString(StringToPrint, fontTotalsAT)
            brush = New SolidBrush(Color.Black)
            pointToPrint = New Point(LineLeft + 555 + (190 - SizeOfString.Width), LineTop)
            e.Graphics.DrawString(StringToPrint, fontTotalsAT, brush, pointToPrint)

            LineTop += 19
            startPoint = New Point(LineLeft, LineTop)
            endPoint = New Point(LineLeft + 750, LineTop)
            e.Graphics.DrawLine(pen, startPoint, endPoint)

            'Footer
            LineTop += 1
            fontToPrint = New Font("Arial", 7, FontStyle.Regular)
            StringToPrint = "**** End of document ****"
            SizeOfString = e.Graphics.MeasureString(StringToPrint, fontToPrint)
            brush = New SolidBrush(Color.Black)
            pointToPrint = New Point(LineLeft + ((750 - SizeOfString.Width)), LineTop)
            e.Graphics.DrawString(StringToPrint, fontToPrint, brush, pointToPrint)

            ' N suppresses the print stamp, D adds the date, and T adds the date and time. The
            ' stamp is drawn at the left margin on the same line as the end marker.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    StringToPrint = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    StringToPrint = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                SizeOfString = e.Graphics.MeasureString(StringToPrint, fontToPrint)
                brush = New SolidBrush(Color.Black)
                pointToPrint = New Point(LineLeft + 0, LineTop)
                e.Graphics.DrawString(StringToPrint, fontToPrint, brush, pointToPrint)
            End If


            ' Totals and paging are cleared at the end of the document so another pass over the
            ' same PrintDocument starts from the beginning.
            AccTotalAmount = 0
            InvTotalAmount = 0
            curRow = 1
            curPage = 1

            e.HasMorePages = False
        End If

    End Sub

    ''' <summary>
    ''' Entry point for the report. A pp of view opens the preview and print sends the document to
    ''' the printer; any other value shows nothing once the data is loaded.
    ''' </summary>
    Public Async Sub Report_BillWise(ByVal pp As String)
        pleasewaitform.Show()
        ' LoadData returns True once GetData has finished, so this branch runs whenever loading
        ' completes without an exception.
        If Await LoadData() = True Then
            '******************************
            Dim PrintDoc As New PrintDocument
            ' Only BillsNotSaveInInventory gets the PrintPage handler; with any other RepFormat
            ' the document has no handler to draw its pages.
            If RepFormat = "BillsNotSaveInInventory" Then
                AddHandler PrintDoc.PrintPage, AddressOf print_BillWiseSummery
            ElseIf RepFormat = "BillsNotSaveInAccounts" Then

            End If
            '******************************
            RowPerPage = 45
            ' The / gives a Double that is rounded to Integer, and the check below adds a page
            ' when rounding went down. For 100 rows, 2.22 rounds to 2 and 90 < 100 makes it 3. For
            ' 70 rows, 1.56 rounds to 2 and 90 >= 70 leaves 2.
            TotalPage = RepDt.Rows.Count / RowPerPage
            If (TotalPage * RowPerPage) < RepDt.Rows.Count Then
                TotalPage += 1
            End If
            ' Paging and totals are reset before each run, so print_BillWiseSummery starts from
            ' the first row with zero totals.
            curRow = 1
            curPage = 1
            AccTotalAmount = 0
            InvTotalAmount = 0
            If RepDt.Rows.Count > 0 Then
                If pp = "view" Then
                    ' This form stays disabled while the preview is open; the preview control
                    ' renders pages through PrintPage once the document is assigned.
                    Me.Enabled = False
                    PrintPriviewForm.totalPage = TotalPage
                    PrintPriviewForm.Show()
                    PrintPriviewForm.FromForm = mainform
                    PrintPriviewForm.FromFormFocus = mainform
                    PrintPriviewForm.PrintPreviewControl1.Document = PrintDoc
                ElseIf pp = "print" Then
                    PrintDoc.DocumentName = "WAVES-BillWiseStatement"
                    ' Print raises PrintPage repeatedly until the handler sets HasMorePages to
                    ' False.
                    PrintDoc.Print()
                Else
                    If RepFormat = "Summary" Then
                    ElseIf RepFormat = "Register" Then
                    End If
                    If pp = "email" Then
                    End If
                End If
            Else
                ' With no rows, the form closes and focus returns to the main form's first button.
                MsgBox("No record found")
                Me.Close()
                loadframe()
                mainform.Enabled = True
                mainform.Activate()
                mainform.Buttons.Button0.Focus()
            End If
        End If
        pleasewaitform.Close()
    End Sub
    ''' <summary>
    ''' Runs GetData on a separate task so the calling thread is free meanwhile, then stores the
    ''' table in RepDt and returns True. An exception thrown out of GetData is rethrown at the
    ''' Await.
    ''' </summary>
    Public Async Function LoadData() As Task(Of Boolean)
        Dim ts As Task(Of DataTable) = New Task(Of DataTable)(AddressOf GetData)
        ts.Start()
        RepDt = Await ts
        Return True
    End Function
End Class
