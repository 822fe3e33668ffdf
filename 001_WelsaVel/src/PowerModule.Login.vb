Imports System.Data.OleDb

''' <summary>
''' The sign-in checks LoginForm and changeuserform call: the name (pass2) and the password (pass3,
''' pass3_oLD) against table login, whose pass column holds EncryptDecrypt.EncryptData of the
''' password; the typed text goes through the same routine and the two are compared.
''' </summary>
Partial Module PowerModule

    ''' <summary>True when a remembered sign-in was refused by the concurrent-user check (StopForm shows why).</summary>
    Public LoginStatus As Boolean

    ''' <summary>True once a password was checked, so the updater may carry the signed-in user.</summary>
    Public LoginCheckForUpdate As Boolean

    ''' <summary>
    ''' Looks the name up in loginDt (case-insensitive, first row wins) and takes the user's lock
    ''' through Checkuser. confirmuserpass is 1 when both pass, with currentuserID set.
    ''' </summary>
    Public Sub pass2(ByVal userName As String)
        confirmuserpass = 0
        For Each dRow As DataRow In loginDt.Rows
            If StrComp(dRow("name") & String.Empty, Trim(userName), CompareMethod.Text) = 0 Then
                currentuserID = dRow("id")
                currentuserNAME = dRow("name") & String.Empty
                If Checkuser(currentuserID) Then
                    confirmuserpass = 1
                Else
                    currentuserID = 0
                End If
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Checks the password of user userId in loginDt. A remembered sign-in (remembered True) has
    ''' not been through pass2, so it takes the user's lock here; a refusal sets LoginStatus.
    ''' </summary>
    Public Sub pass3(ByVal password As String, ByVal userId As Double, ByVal remembered As Boolean)
        confirmuserpass = 0
        LoginStatus = False
        Dim found As DataRow = Nothing
        For Each dRow As DataRow In loginDt.Select("id=" & CLng(userId))
            If String.Equals(dRow("pass") & String.Empty, EncryptDecrypt.EncryptData(password), StringComparison.Ordinal) Then
                found = dRow
                Exit For
            End If
        Next
        If found Is Nothing Then
            If remembered Then currentuserID = 0
            Exit Sub
        End If
        If remembered AndAlso Not Checkuser(userId) Then
            LoginStatus = True
            currentuserID = 0
            Exit Sub
        End If
        SignedIn(userId, found("name") & String.Empty)
    End Sub

    ''' <summary>
    ''' The older check changeuserform uses when LoginForm opened it: the password of
    ''' currentuserID (set by pass2) read straight from the login database.
    ''' </summary>
    Public Sub pass3_oLD(ByVal password As String)
        confirmuserpass = 0
        Dim dt As New DataTable
        Using cn As New OleDbConnection(connectionStringLogin)
            Dim da As New OleDbDataAdapter("select id,name,pass from login where id=?", cn)
            da.SelectCommand.Parameters.AddWithValue("@id", currentuserID)
            da.Fill(dt)
        End Using
        For Each dRow As DataRow In dt.Rows
            If String.Equals(dRow("pass") & String.Empty, EncryptDecrypt.EncryptData(password), StringComparison.Ordinal) Then
                SignedIn(dRow("id"), dRow("name") & String.Empty)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>Marks the user as signed in (the ids power() and the log book read) and logs it.</summary>
    Private Sub SignedIn(ByVal userId As Double, ByVal userName As String)
        currentuserID = userId
        usid = userId
        currentuserNAME = userName
        confirmuserpass = 1
        LoginCheckForUpdate = True
        ' The log write runs in the background; a failure never blocks the sign-in.
        Task.Run(Sub()
                     Try
                         LogIn_LogOut(New UserLogBookClass With {.WorkType = "Log-In", .TranAmt = "0"})
                     Catch ex As Exception
                     End Try
                 End Sub)
    End Sub

    ''' <summary>The rows of usercompany (userid, compid): the companies each user may open.</summary>
    Public Function GetUserWiseCompanyList() As DataTable
        Dim dt As New DataTable
        Using cn As New OleDbConnection(connectionStringLogin)
            Dim da As New OleDbDataAdapter("select * from usercompany order by userid,compid", cn)
            da.Fill(dt)
        End Using
        Return dt
    End Function

    ''' <summary>
    ''' The answers PowerForm offers for "user for single company": "0" (any), then the first
    ''' character of each company id (type ZZZZZ), comma-separated.
    ''' </summary>
    Public ReadOnly Property listOfCompanyCode As String
        Get
            Dim codes As New List(Of String) From {"0"}
            For Each r As DataRow In CompDT.Select("type='ZZZZZ'", "id")
                Dim c As String = Mid(Trim(r("id") & String.Empty), 1, 1)
                If c.Length > 0 AndAlso Not codes.Contains(c) Then codes.Add(c)
            Next
            Return String.Join(",", codes)
        End Get
    End Property

    ''' <summary>
    ''' The answers for "user for single company year": "00" (any), then each year id (type
    ''' ZZZZZYYYY) without its company character, comma-separated.
    ''' </summary>
    Public ReadOnly Property listOfCompanyYear As String
        Get
            Dim years As New List(Of String) From {"00"}
            For Each r As DataRow In CompDT.Select("type='ZZZZZYYYY'", "id")
                Dim y As String = Mid(Trim(r("id") & String.Empty), 2)
                If y.Length > 0 AndAlso Not years.Contains(y) Then years.Add(y)
            Next
            Return String.Join(",", years)
        End Get
    End Property

End Module
