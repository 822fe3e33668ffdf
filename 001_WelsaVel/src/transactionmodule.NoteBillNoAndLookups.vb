' Provides numbering and lookup helpers for transaction entry screens.
' getnewbillno_DebitCreditNoteGST reads the highest stored note number for a book from gstdetail
' and increments its trailing digits. Get_NextAlfaNumericValue and Get_PreviousAlfaNumericValue
' step the leading digit run after a code's last separator up or down. GetStoreName and GetMrName
' each open their own connection from CompanyModule.connectionString and return the first matching
' name or an empty string. changecashcredit is a key-press filter that rewrites a textbox to CASH,
' CREDIT or SPLIT and cancels other keys through its ByRef key code.
Imports System.Data.OleDb
Imports System.Math
Imports TaxProEWB.API
Imports TaxProEInvoice.API
Imports System.Security.Cryptography
Imports WelsaVel.Controller
Imports System.DirectoryServices
Imports Ionic.Zip
Imports System.Net
Imports CyvaVio.Models.TransactionRestApiModel
Imports System.Web.Script.Serialization

Partial Module transactionmodule
    ''' <summary>
    ''' Builds the next debit/credit note number for myBook, optionally limited to numbers that
    ''' start with series. If an error is raised before a number is built, temp stays empty, so the
    ''' caller gets an empty string after the message box.
    ''' </summary>
    Public Function getnewbillno_DebitCreditNoteGST(ByRef myBook As String, ByRef myType As String, ByRef sv As String, Optional ByVal series As String = "") As String
        Dim newNo
        Dim sort1 As Integer
        Dim length1 As Short
        Dim isNumPos(10) As Short
        Dim Tempo As String
        Dim noy As String
        Dim temp As String = String.Empty
        Dim mdisoledbconnection1 As New OleDb.OleDbConnection
        Try
            mdisoledbconnection1.ConnectionString = CompanyModule.connectionString
            mdisoledbconnection1.Open()

            Dim mdioleDbCommand1 As New OleDb.OleDbCommand
            mdioleDbCommand1.Connection = mdisoledbconnection1
            ' TOP 1 with order by vcn desc picks the largest value by text comparison, not by
            ' number. The latest number is found only while stored numbers share one zero-padded
            ' width: '-00010' sorts above '-00009', but '10' would not sort above '9'.
            mdioleDbCommand1.CommandText = "SELECT TOP 1 VCN from gstdetail where mybook=? and vcn<>'' "
            ' OleDb binds ? placeholders by position, so @mybook has to be added before @series to
            ' match their order in the SQL.
            mdioleDbCommand1.Parameters.AddWithValue("@mybook", Trim(myBook))

            If series <> "" Then
                ' The series filter is appended to the base WHERE, whose text ends in a space, so
                ' 'and' stays separated from the previous condition.
                mdioleDbCommand1.CommandText = mdioleDbCommand1.CommandText & "and left(vcn," & Len(series) & ")=?" & " order by vcn desc"
                mdioleDbCommand1.Parameters.AddWithValue("@series", series)
            Else
                mdioleDbCommand1.CommandText = mdioleDbCommand1.CommandText & " order by vcn desc"
            End If

            Dim mdiOleDbDataAdapter1 As New OleDb.OleDbDataAdapter(mdioleDbCommand1)
            Dim mdiDataSet1 As New DataSet
            mdiOleDbDataAdapter1.Fill(mdiDataSet1, "mdis_Table")

            If mdiDataSet1.Tables("mdis_Table").Rows.Count > 0 Then

                Tempo = mdiDataSet1.Tables("mdis_table").Rows(0).Item("vcn").ToString.Trim

                ' Strips the series prefix, which the SQL filter guarantees is present; with no
                ' series the whole value is kept.
                Tempo = Mid$(Tempo, Len(series) + 1, Len(Tempo) - Len(series))
                length1 = Len(Tempo)
                isNumPos(0) = 1
                ' Scans right to left for the last non-digit, so isNumPos(0) ends at the first
                ' position of the trailing digit run, or stays 1 when everything is digits.
                ' Example: in 'DNS-00012' the scan stops at '-' in position 4, so the digits start
                ' at 5.
                For sort1 = length1 To 1 Step -1
                    If Mid$(Tempo, sort1, 1) <> "0" And Mid$(Tempo, sort1, 1) <> "1" And Mid$(Tempo, sort1, 1) <> "2" And Mid$(Tempo, sort1, 1) <> "3" And Mid$(Tempo, sort1, 1) <> "4" And Mid$(Tempo, sort1, 1) <> "5" And Mid$(Tempo, sort1, 1) <> "6" And Mid$(Tempo, sort1, 1) <> "7" And Mid$(Tempo, sort1, 1) <> "8" And Mid$(Tempo, sort1, 1) <> "9" Then
                        isNumPos(0) = sort1 + 1
                        Exit For
                    End If
                Next
                Try
                    ' length1 becomes the width of the digit run so the increment keeps its zero
                    ' padding: '00012' gives 12 and width 5.
                    newNo = Val(Mid$(Trim(Tempo), isNumPos(0), length1 - isNumPos(0) + 1))
                    length1 = Len(Mid(Trim(Tempo), isNumPos(0), length1 - isNumPos(0) + 1))
                Catch ex As Exception
                    newNo = 0
                    length1 = 1
                    isNumPos(0) = Len(Tempo)
                End Try

                newNo = Val(newNo) + 1
                If isNumPos(0) > 1 Then
                    ' Keeps the text before the digits and pads the incremented number: 'DNS-' &
                    ' Format(13, '00000') = 'DNS-00013'. A carry past the width just lengthens the
                    ' number, since Format does not truncate.
                    temp = Mid$(Trim(Tempo), 1, isNumPos(0) - 1) & Format(Val(newNo), New String("0"c, length1))
                Else
                    temp = Format(Val(newNo), New String("0"c, length1))
                End If
                If series <> "" Then temp = series & temp
            Else
                ' No stored number for this book yet, so numbering starts at 1 with a
                ' book-specific prefix. DS and DP get five digits, CS and CP get four (CS gives
                ' 'CNS-0001'), and any other book code yields an empty string before the series is
                ' prefixed.
                newNo = 1
                noy = myBook
                temp =
                IIf(noy = "DS", ("DNS" & "-" & Format(Val(newNo), New String("0"c, 5))),
                IIf(noy = "DP", ("DNP" & "-" & Format(Val(newNo), New String("0"c, 5))),
                IIf(noy = "CS", ("CNS" & "-" & Format(Val(newNo), New String("0"c, 4))),
                IIf(noy = "CP", ("CNP" & "-" & Format(Val(newNo), New String("0"c, 4))), ""))))
                If series <> "" Then temp = series & temp
            End If
            mdisoledbconnection1.Close()
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            mdisoledbconnection1.Dispose()
        End Try
        getnewbillno_DebitCreditNoteGST = temp

    End Function
    ''' <summary>
    ''' Key-press handler for a payment-mode textbox. The caller sees the changed code through ByRef
    ''' KeyAscii, where 0 means the key is discarded.
    ''' </summary>
    Sub changecashcredit(ByRef KeyAscii As Short, ByRef textbox As TextBox)
        ' Space cycles CREDIT to CASH to SPLIT and back to CREDIT, and any other current text
        ' jumps to CREDIT. Setting KeyAscii to 0 makes the checks below fall through to the final
        ' branch, which leaves it 0.
        If KeyAscii = 32 Then
            If textbox.Text = "CREDIT" Then
                textbox.MaxLength = 4
                textbox.Text = "CASH"
            ElseIf textbox.Text = "CASH" Then
                textbox.MaxLength = 13
                textbox.Text = "SPLIT"
            Else
                textbox.MaxLength = 6
                textbox.Text = "CREDIT"
            End If
            KeyAscii = 0
        End If
        ' C/c selects CASH, R/r selects CREDIT and + selects SPLIT. Each returns at once without
        ' clearing KeyAscii, so that key code still reaches the caller.
        If KeyAscii = 67 Or KeyAscii = 99 Then
            textbox.MaxLength = 4
            textbox.Text = "CASH"
            Exit Sub
        ElseIf KeyAscii = 114 Or KeyAscii = 82 Then
            textbox.MaxLength = 6
            textbox.Text = "CREDIT"
            Exit Sub
        ElseIf KeyAscii = 43 Or KeyAscii = 43 Then
            textbox.MaxLength = 13
            textbox.Text = "SPLIT"
            Exit Sub
        ElseIf KeyAscii <> 102 Or KeyAscii <> 70 Or KeyAscii <> 109 Or KeyAscii <> 77 Then
            If KeyAscii <> 13 Then
                If KeyAscii <> 27 Then
                    If KeyAscii <> 8 Then
                        KeyAscii = 0
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Looks up a store code's name in supportall under group 'GODWON', sending a Nothing code as
    ''' an empty string. Open runs before the Try, so a failed Open throws to the caller; once open,
    ''' Finally closes the connection even if Fill fails.
    ''' </summary>
    Public Function GetStoreName(store As String) As String
        Dim store_name As String = String.Empty
        Dim obj_oleDbConnection As New OleDb.OleDbConnection
        obj_oleDbConnection.ConnectionString = CompanyModule.connectionString
        obj_oleDbConnection.Open()
        Dim obj_oleDbCommand As New OleDb.OleDbCommand
        obj_oleDbCommand.Connection = obj_oleDbConnection
        obj_oleDbCommand.CommandText = "select parnam from supportall where scode=? and sgcode='GODWON'"
        obj_oleDbCommand.Parameters.AddWithValue("@scode", If(store, String.Empty))
        Dim obj_oleDbDataAdapter As New OleDb.OleDbDataAdapter(obj_oleDbCommand)
        Dim obj_dataSet As New DataSet
        Try
            obj_oleDbDataAdapter.Fill(obj_dataSet, "store")
        Finally
            obj_oleDbConnection.Close()
        End Try
        ' Only the first matching row is used; with no match the empty string is returned.
        If obj_dataSet.Tables("store").Rows.Count > 0 Then store_name = obj_dataSet.Tables("store").Rows(0).Item("parnam")
        Return store_name
    End Function
    ''' <summary>
    ''' Same pattern as GetStoreName: returns lname of the ledgername row with the given id, or an
    ''' empty string when none matches.
    ''' </summary>
    Public Function GetMrName(mrId As String) As String
        Dim mrName As String = String.Empty
        Dim obj_oleDbConnection As New OleDb.OleDbConnection
        obj_oleDbConnection.ConnectionString = CompanyModule.connectionString
        obj_oleDbConnection.Open()
        Dim obj_oleDbCommand As New OleDb.OleDbCommand
        obj_oleDbCommand.Connection = obj_oleDbConnection
        obj_oleDbCommand.CommandText = "select lname from ledgername where id=?"
        obj_oleDbCommand.Parameters.AddWithValue("@id", If(mrId, String.Empty))
        Dim obj_oleDbDataAdapter As New OleDb.OleDbDataAdapter(obj_oleDbCommand)
        Dim obj_dataSet As New DataSet
        Try
            obj_oleDbDataAdapter.Fill(obj_dataSet, "mr")
        Finally
            obj_oleDbConnection.Close()
        End Try
        If obj_dataSet.Tables("mr").Rows.Count > 0 Then
            mrName = obj_dataSet.Tables("mr").Rows(0).Item("lname")
        End If
        Return mrName
    End Function
    ''' <summary>
    ''' Returns strng with the number after its last separator (-, /, \ or _) incremented, keeping
    ''' the letters before that number and its zero padding. Example: 'INV/7-A009' gives
    ''' 'INV/7-A010'.
    ''' </summary>
    Public Function Get_NextAlfaNumericValue(ByVal strng As String) As String
        Dim i, j As Integer
        Dim varval As Object
        Dim Tempo As String
        Dim length, sort1 As Short
        Dim currPosition As Integer
        Dim isNumPos(10) As Short
        Dim temp As String = String.Empty
        Dim NextAlfNum As String
        If strng.Length > 0 Then
            currPosition = 0
            ' InStrRev gives each separator's last position, or 0 when it is absent.
            isNumPos(0) = InStrRev(strng, "-")
            isNumPos(1) = InStrRev(strng, "/")
            isNumPos(2) = InStrRev(strng, "\")
            isNumPos(3) = InStrRev(strng, "_")

            ' Sorting the four positions in descending order puts the rightmost separator first.
            ' The following loop takes the first positive entry, so currPosition stays 0 when no
            ' separator occurs.
            For i = 0 To 3
                For j = i + 1 To 3
                    If isNumPos(i) < isNumPos(j) Then
                        sort1 = isNumPos(i)
                        isNumPos(i) = isNumPos(j)
                        isNumPos(j) = sort1
                    End If
                Next
            Next

            Dim x As Integer
            For x = 0 To 3
                If isNumPos(x) > 0 Then currPosition = isNumPos(x) : Exit For
            Next
            If currPosition > 0 Then
                Tempo = Mid$(strng, currPosition + 1, Len(strng))
            Else
                Tempo = strng
            End If
            length = Len(Tempo)
            ' First position of each digit within the segment after the separator, or 0 when that
            ' digit is absent.
            isNumPos(0) = InStr(1, Tempo, "0")
            isNumPos(1) = InStr(1, Tempo, "1")
            isNumPos(2) = InStr(1, Tempo, "2")
            isNumPos(3) = InStr(1, Tempo, "3")
            isNumPos(4) = InStr(1, Tempo, "4")
            isNumPos(5) = InStr(1, Tempo, "5")
            isNumPos(6) = InStr(1, Tempo, "6")
            isNumPos(7) = InStr(1, Tempo, "7")
            isNumPos(8) = InStr(1, Tempo, "8")
            isNumPos(9) = InStr(1, Tempo, "9")
            ' An ascending sort leaves absent digits (0) at the front, so the next loop skips
            ' zeros and takes the smallest positive position, which is the segment's first digit.
            For i = 0 To 9
                For j = i To 9
                    If isNumPos(i) > isNumPos(j) Then
                        sort1 = isNumPos(i)
                        isNumPos(i) = isNumPos(j)
                        isNumPos(j) = sort1
                    End If
                Next
            Next


            For x = 0 To 9
                If isNumPos(x) > 0 Then
                    isNumPos(0) = isNumPos(x)
                    Exit For
                End If
            Next
            If isNumPos(0) > 0 Then
                ' The value is read from the first digit to the end, and length records that
                ' width. In 'A009' the digits start at 2, giving 9 with width 3.
                varval = Val(Mid$(Trim(Tempo), isNumPos(0), length - isNumPos(0) + 1))
                length = Len(Mid$(Trim(Tempo), isNumPos(0), length - isNumPos(0) + 1))
                varval = Val(varval) + 1
                If isNumPos(0) > 1 Then
                    ' Pads back to the original width when the new value fits, e.g. 'A' &
                    ' Format(10, '000') = 'A010'; otherwise the value is appended unpadded.
                    If Len(varval.ToString) <= length Then
                        temp = Mid$(Trim(Tempo), 1, isNumPos(0) - 1) & Format(Val(varval), New String("0"c, length))
                    Else
                        temp = Mid$(Trim(Tempo), 1, isNumPos(0) - 1) & Val(varval)
                    End If
                Else
                    temp = Format(Val(varval), New String("0"c, length))
                End If
            Else
                ' A segment with no digits gets '1' appended, so 'ABC' becomes 'ABC1'.
                temp = Tempo + "1"
            End If
            If currPosition > 0 Then
                ' Reattaches everything up to and including the separator found earlier.
                temp = Mid$(strng, 1, currPosition) & temp
            End If
            NextAlfNum = temp
        Else
            ' Empty input starts the sequence at '0001'.
            NextAlfNum = "0001"
        End If
        Return NextAlfNum
    End Function
    ''' <summary>
    ''' Mirror of Get_NextAlfaNumericValue that steps down instead of up: 'INV/7-A010' gives
    ''' 'INV/7-A009'.
    ''' </summary>
    Public Function Get_PreviousAlfaNumericValue(ByVal strng As String) As String
        Dim i, j As Integer
        Dim varval As Object
        Dim Tempo As String
        Dim length, sort1 As Short
        Dim currPosition As Integer
        Dim isNumPos(10) As Short
        Dim temp As String = String.Empty
        Dim preAlfNum As String
        If strng.Length > 0 Then
            currPosition = 0
            isNumPos(0) = InStrRev(strng, "-")
            isNumPos(1) = InStrRev(strng, "/")
            isNumPos(2) = InStrRev(strng, "\")
            isNumPos(3) = InStrRev(strng, "_")

            For i = 0 To 3
                For j = i + 1 To 3
                    If isNumPos(i) < isNumPos(j) Then
                        sort1 = isNumPos(i)
                        isNumPos(i) = isNumPos(j)
                        isNumPos(j) = sort1
                    End If
                Next
            Next

            Dim x As Integer
            For x = 0 To 3
                If isNumPos(x) > 0 Then currPosition = isNumPos(x) : Exit For
            Next
            If currPosition > 0 Then
                Tempo = Mid$(strng, currPosition + 1, Len(strng))
            Else
                Tempo = strng
            End If
            length = Len(Tempo)
            isNumPos(0) = InStr(1, Tempo, "0")
            isNumPos(1) = InStr(1, Tempo, "1")
            isNumPos(2) = InStr(1, Tempo, "2")
            isNumPos(3) = InStr(1, Tempo, "3")
            isNumPos(4) = InStr(1, Tempo, "4")
            isNumPos(5) = InStr(1, Tempo, "5")
            isNumPos(6) = InStr(1, Tempo, "6")
            isNumPos(7) = InStr(1, Tempo, "7")
            isNumPos(8) = InStr(1, Tempo, "8")
            isNumPos(9) = InStr(1, Tempo, "9")
            For i = 0 To 9
                For j = i To 9
                    If isNumPos(i) > isNumPos(j) Then
                        sort1 = isNumPos(i)
                        isNumPos(i) = isNumPos(j)
                        isNumPos(j) = sort1
                    End If
                Next
            Next

            For x = 0 To 9
                If isNumPos(x) > 0 Then
                    isNumPos(0) = isNumPos(x)
                    Exit For
                End If
            Next
            If isNumPos(0) > 0 Then
                varval = Val(Mid$(Trim(Tempo), isNumPos(0), length - isNumPos(0) + 1))
                length = Len(Mid$(Trim(Tempo), isNumPos(0), length - isNumPos(0) + 1))
                ' Only the step differs from the next-value function; the separator search, digit
                ' search and padding are identical.
                varval = Val(varval) - 1
                If isNumPos(0) > 1 Then
                    If Len(varval.ToString) <= length Then
                        temp = Mid$(Trim(Tempo), 1, isNumPos(0) - 1) & Format(Val(varval), New String("0"c, length))
                    Else
                        temp = Mid$(Trim(Tempo), 1, isNumPos(0) - 1) & Val(varval)
                    End If
                Else
                    temp = Format(Val(varval), New String("0"c, length))
                End If
            Else
                ' With no digits, '1' is appended exactly as in the next-value function, so both
                ' directions give the same result here.
                temp = Tempo + "1"
            End If
            If currPosition > 0 Then
                temp = Mid$(strng, 1, currPosition) & temp
            End If
            preAlfNum = temp
        Else
            ' Empty input returns '0001', the same as the next-value function.
            preAlfNum = "0001"
        End If
        Return preAlfNum
    End Function
End Module
