Imports System.Data.OleDb

''' <summary>
''' The operator log book: every log-out, new, modify, delete, cancel or merge the forms report is
''' written as one row of userlog in the login database (table made by WavesSelfDoctor), each
''' field encrypted, and read back by OperatorLogBookForm.
''' </summary>
Partial Module PowerModule

    ''' <summary>One entry of the log book (the columns of userlog, plus the voucher it concerns).</summary>
    Public Class UserLogBookClass
        Public Property WorkType As String = String.Empty
        Public Property Ext As String = String.Empty
        Public Property TranType As String = String.Empty
        Public Property TranNo As String = String.Empty
        Public Property TranDt As String = String.Empty
        Public Property TranAmt As String = String.Empty
        Public Property TranStatus As String = String.Empty
        Public Property TranParty As String = String.Empty
        Public Property Misc1 As String = String.Empty
        Public Property Misc2 As String = String.Empty
        Public Property Misc3 As String = String.Empty
        Public Property Misc4 As String = String.Empty
        Public Property Voucher As String = String.Empty
        Public Property Unid As String = String.Empty
    End Class

    ''' <summary>
    ''' The entry of a voucher as it was loaded (OldBook, Misc1 "O", Misc2 "Prev") and as it is
    ''' saved (NewBook, Misc2 "Last").
    ''' </summary>
    Public Class UserLogBook
        Public Property OldBook As New UserLogBookClass
        Public Property NewBook As New UserLogBookClass
    End Class

    ''' <summary>Writes one entry, stamped with the time and the operator, into userlog.</summary>
    Public Sub LogIn_LogOut(ByVal book As UserLogBookClass)
        Dim cn As New OleDbConnection(connectionStringLogin)
        cn.Open()
        Try
            Dim cmd As New OleDbCommand("insert into userlog([type],ext,edatet,usr,trantype,tranNo,tranDt,tranAmt,tranStatus,tranParty,misc1,misc2,misc3,misc4) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?)", cn)
            Dim values As String() = {book.WorkType, book.Ext, Format(Now, "dd-MMM-yyyy HH:mm:ss"), currentuserNAME, book.TranType, book.TranNo,
                                      book.TranDt, book.TranAmt, book.TranStatus, book.TranParty, book.Misc1, book.Misc2, book.Misc3, book.Misc4}
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, EncryptDecrypt.EncryptData(If(values(i), String.Empty)))
            Next
            cmd.ExecuteNonQuery()
        Finally
            cn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Writes the saved entry and then, when the voucher was loaded for a change, its earlier
    ''' state; OperatorLogBookForm reads newest first and pairs an "O" row with the row after it.
    ''' </summary>
    Public Sub SetLogBook(ByVal logBook As UserLogBook)
        LogIn_LogOut(logBook.NewBook)
        If logBook.OldBook.WorkType.Length > 0 Then LogIn_LogOut(logBook.OldBook)
    End Sub

End Module
