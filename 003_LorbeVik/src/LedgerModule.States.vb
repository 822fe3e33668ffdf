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

End Module
