Partial Public Class PowerForm
    Inherits System.Windows.Forms.Form

    ''' <summary>Allowed answers of "Allow User to Single Company": 0 (all) and each company code.</summary>
    Private ReadOnly Property listOfCompanyCode As String
        Get
            Return Company_YearList(True)
        End Get
    End Property

    ''' <summary>Allowed answers of "Allow User to Single Year of a Company": 00 (all) and each year code.</summary>
    Private ReadOnly Property listOfCompanyYear As String
        Get
            Return Company_YearList(False)
        End Get
    End Property

    ''' <summary>
    ''' Reads the year rows (type ZZZZZYYYY) of the login database's company table. An id is the
    ''' company code followed by the two-character year code (A01: company A, year 01).
    ''' </summary>
    Private Function Company_YearList(ByVal codes As Boolean) As String
        Dim list As New List(Of String) From {If(codes, "0", "00")}
        Using con As New OleDb.OleDbConnection(connectionStringLogin)
            con.Open()
            Dim da As New OleDb.OleDbDataAdapter("select id from company where trim(type) = 'ZZZZZYYYY' order by id", con)
            Dim dt As New DataTable
            da.Fill(dt)
            For Each r As DataRow In dt.Rows
                Dim id As String = Trim(r("id") & String.Empty)
                If id.Length < 3 Then Continue For
                Dim part As String = If(codes, Mid(id, 1, id.Length - 2), Mid(id, id.Length - 1))
                If Not list.Contains(part) Then list.Add(part)
            Next
        End Using
        Return String.Join(",", list)
    End Function

End Class
