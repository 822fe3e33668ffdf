Imports System.Data.OleDb

''' <summary>
''' The pick lists of the address and customer fields: the GST states ("code-NAME", the form the
''' e-way bill and e-invoice read the code from), the cities of the ledgers, the customers'
''' vehicle numbers and descriptions, and the units.
''' Each list is one collection for the program's life; a reload refills it, so a text box
''' bound to it earlier sees the new entries.
''' </summary>
Partial Module LedgerModule

    ''' <summary>The GST states, one column sname ("08-RAJASTHAN").</summary>
    Public dtStates As DataTable
    Public autoCompleteState As New AutoCompleteStringCollection
    Public autoCompleteCity As New AutoCompleteStringCollection
    Public autoCompleteVehileNo As New AutoCompleteStringCollection
    Public autoCompleteDescCrm As New AutoCompleteStringCollection
    Public autoCompleteUnits As New AutoCompleteStringCollection

    Private ReadOnly GstStates As String() = {
        "01-JAMMU AND KASHMIR", "02-HIMACHAL PRADESH", "03-PUNJAB", "04-CHANDIGARH", "05-UTTARAKHAND",
        "06-HARYANA", "07-DELHI", "08-RAJASTHAN", "09-UTTAR PRADESH", "10-BIHAR", "11-SIKKIM",
        "12-ARUNACHAL PRADESH", "13-NAGALAND", "14-MANIPUR", "15-MIZORAM", "16-TRIPURA", "17-MEGHALAYA",
        "18-ASSAM", "19-WEST BENGAL", "20-JHARKHAND", "21-ODISHA", "22-CHHATTISGARH", "23-MADHYA PRADESH",
        "24-GUJARAT", "26-DADRA AND NAGAR HAVELI AND DAMAN AND DIU", "27-MAHARASHTRA", "29-KARNATAKA",
        "30-GOA", "31-LAKSHADWEEP", "32-KERALA", "33-TAMIL NADU", "34-PUDUCHERRY",
        "35-ANDAMAN AND NICOBAR ISLANDS", "36-TELANGANA", "37-ANDHRA PRADESH", "38-LADAKH",
        "96-FOREIGN COUNTRY", "97-OTHER TERRITORY"}

    ''' <summary>
    ''' Fills dtStates and autoCompleteState with the GST states, and autoCompleteCity with the
    ''' cities the ledgers already have (the ledger form calls this for its address fields).
    ''' </summary>
    Public Sub StatesCode()
        Dim dt As New DataTable
        dt.Columns.Add("sname", GetType(String))
        For Each s As String In GstStates
            dt.Rows.Add(s)
        Next
        dtStates = dt
        autoCompleteState.Clear()
        autoCompleteState.AddRange(GstStates)

        Dim cities As New DataTable
        Using cn As New OleDbConnection(connectionString)
            Dim da As New OleDbDataAdapter("select city from ledgername group by city order by city", cn)
            da.Fill(cities)
        End Using
        FillFrom(autoCompleteCity, cities, "city")
    End Sub

    ''' <summary>
    ''' Reloads the customers' vehicle numbers (customer.cname and the bills' gene1) into
    ''' autoCompleteVehileNo and the customers' descriptions (customer.dsc) into
    ''' autoCompleteDescCrm; run at start-up and after a customer is added.
    ''' </summary>
    Public Sub DataTable_VehicleNo()
        Dim names As New DataTable, gene1 As New DataTable, desc As New DataTable
        Using cn As New OleDbConnection(connectionString)
            cn.Open()
            Dim da As New OleDbDataAdapter("select cname from customer group by cname order by cname", cn)
            da.Fill(names)
            da = New OleDbDataAdapter("select gene1 from mdis group by gene1 order by gene1", cn)
            da.Fill(gene1)
            da = New OleDbDataAdapter("select dsc from customer group by dsc order by dsc", cn)
            da.Fill(desc)
        End Using
        FillFrom(autoCompleteVehileNo, names, "cname")
        For Each r As DataRow In gene1.Rows
            Dim v As String = Trim(r("gene1") & String.Empty)
            If v.Length > 0 AndAlso Not autoCompleteVehileNo.Contains(v) Then autoCompleteVehileNo.Add(v)
        Next
        FillFrom(autoCompleteDescCrm, desc, "dsc")
    End Sub

    Private Sub FillFrom(ByVal list As AutoCompleteStringCollection, ByVal dt As DataTable, ByVal column As String)
        list.Clear()
        For Each r As DataRow In dt.Rows
            Dim v As String = Trim(r(column) & String.Empty)
            If v.Length > 0 Then list.Add(v)
        Next
    End Sub

    ''' <summary>
    ''' Writes the ledger list a ReportExportArugumentType carries (_dt, the rows the list shows) into
    ''' the workbook _filename: the title, the order it is sorted by (_text1), then code, name, city,
    ''' debit and credit of each ledger. Runs on the worker thread; the result is the argument.
    ''' </summary>
    Public Sub AllLedgerReportExport_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Dim args As ReportExportArugumentType = e.Argument
        Dim cols As New List(Of String)
        Dim heads As New List(Of String)
        For Each c As String() In {New String() {"scode", "Code"}, New String() {"lname", "Name"}, New String() {"city", "City"}, New String() {"debitv", "Debit"}, New String() {"creditv", "Credit"}}
            If args._dt.Columns.Contains(c(0)) Then
                cols.Add(c(0))
                heads.Add(c(1))
            End If
        Next
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(args._filename))
        Using pkg As New OfficeOpenXml.ExcelPackage(New IO.FileInfo(args._filename))
            Dim ws = pkg.Workbook.Worksheets.Add("Ledgers")
            Dim row As Integer = 1
            ws.Cells(row, 1).Value = args._title
            ws.Cells(row, 1).Style.Font.Bold = True
            If args._text1.Length > 0 Then
                row += 1
                ws.Cells(row, 1).Value = "Order By : " & args._text1
            End If
            row += 1
            For i As Integer = 0 To heads.Count - 1
                ws.Cells(row, i + 1).Value = heads(i)
                ws.Cells(row, i + 1).Style.Font.Bold = True
            Next
            For Each r As DataRow In args._dt.Rows
                row += 1
                For i As Integer = 0 To cols.Count - 1
                    ws.Cells(row, i + 1).Value = r(cols(i)) & String.Empty
                Next
            Next
            If cols.Count > 0 Then ws.Cells(1, 1, row, cols.Count).AutoFitColumns()
            pkg.Save()
        End Using
        e.Result = args
    End Sub

    ''' <summary>
    ''' Back on the window thread: closes the wait message the list put up, gives the list its keys
    ''' back, tells the user (or the error), and opens the file when _open is "yes".
    ''' </summary>
    Public Sub AllLedgerReportExport_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        Dim waitForms As New List(Of Form)
        For Each f As Form In Application.OpenForms
            If StrComp(f.Name, "pleasewaitform", CompareMethod.Text) = 0 OrElse StrComp(f.Name, "WaitShadow", CompareMethod.Text) = 0 Then
                waitForms.Add(f)
            ElseIf StrComp(f.Name, "AllLedgerFormNew", CompareMethod.Text) = 0 Then
                f.Enabled = True
                f.Activate()
            End If
        Next
        For Each f As Form In waitForms
            f.Close()
        Next
        If e.Error IsNot Nothing Then
            MsgBox(e.Error.Message)
            Exit Sub
        End If
        Dim args As ReportExportArugumentType = e.Result
        MsgBox(args._msg & vbCrLf & args._filename)
        If args._open = "yes" Then Process.Start(args._filename)
    End Sub

End Module
