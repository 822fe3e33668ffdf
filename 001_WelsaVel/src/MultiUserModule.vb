Module MultiUserModule

    Declare Function GetUserName Lib "advapi32.dll" Alias "GetUserNameA" (ByVal lpBuffer As String, ByRef nSize As Integer) As Integer

    'This function calls a Windows API function in order
    'to get the name of the current user
    Function GetUserName() As String
        Dim lpBuff As String = New String(" "c, 50)
        ' Must equal the buffer length.
        Dim nSize As Integer = 50
        GetUserName(lpBuff, nSize)
        ' Cut at the null terminator the API writes; with none, Substring throws.
        GetUserName = lpBuff.Substring(0, lpBuff.IndexOf(Chr(0)))
    End Function


End Module
