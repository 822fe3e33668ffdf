' Works out the next invoice, challan or token number by reading the highest existing value from
' the mdis table and adding one to its trailing digits, keeping the text before them and the
' zero-padded width. When no matching row exists, each function builds a first number from a
' prefix chosen by document type and a fixed digit width. An optional series is matched as a
' prefix and put back in front of the result. GetNewBillNo reads inside a transaction, can store
' the new counter in the slipno table, and retries on errors. getnewTokenNo reads the entryno
' column through a data adapter.
Imports System.Data.OleDb
Imports System.Data
Imports WelsaVel.WhatsAppComponents.GupshupMessageService
Imports Microsoft.AspNetCore.SignalR.Client
Imports System.Web.Script.Serialization
Imports Google.Apis.Auth.OAuth2
Imports Google.Apis.Gmail.v1
Imports Google.Apis.Gmail.v1.Data
Imports Google.Apis.Services
Imports System.Net.NetworkInformation
Imports System.Web
Imports MimeKit
Imports WelsaVel.GstModule
Imports TaxProEWB.API
Imports Newtonsoft.Json
Imports TaxProEInvoice.API
Partial Module transactionmodule

    ''' <summary>
    ''' The result is the series, then the kept text, then the incremented digits; an empty string
    ''' comes back after three failed attempts. When sv is "yes" in any letter case, the numeric
    ''' counter alone is also written to slipno.
    ''' </summary>
    Public Function GetNewBillNo(ByRef typ As String, ByRef challan As Boolean, ByRef sv As String, Optional ByVal series As String = "") As String
        Dim billNo As String = String.Empty
        Dim maxRetries As Integer = 3
        Dim retryCount As Integer = 0

        ' Each pass opens its own connection and transaction, so a failed attempt starts again
        ' from a fresh read.
        While retryCount < maxRetries
            Try
                Using connection As New OleDbConnection(connectionString)
                    connection.Open()
                    ' The read and the optional slipno update share this transaction and are
                    ' committed together at the end.
                    Using transaction As OleDbTransaction = connection.BeginTransaction(IsolationLevel.ReadCommitted)
                        Dim b As Long = 0
                        Using cmd As New OleDbCommand()
                            cmd.Connection = connection
                            cmd.Transaction = transaction

                            Dim sql As String = ""
                            ' OleDb binds "?" placeholders by position, so every AddWithValue
                            ' below must follow the order in which its "?" is appended to the SQL.
                            If challan Then
                                sql = "SELECT TOP 1 CHALLAN FROM mdis WHERE [type] = ? AND challan IS NOT NULL AND challan > '' "
                                cmd.Parameters.AddWithValue("@typ", Trim(typ))

                                If series <> "" Then
                                    sql &= "AND challan LIKE ? "
                                    cmd.Parameters.AddWithValue("@series", series & "%")
                                End If

                                ' The longest value comes first, then the highest in text order
                                ' among values of equal length. This puts the highest number on
                                ' top as long as the values share one prefix.
                                sql &= "ORDER BY len(challan) DESC, challan DESC"
                            Else
                                sql = "SELECT TOP 1 VCN FROM mdis WHERE [type] = ? AND vcn IS NOT NULL AND vcn > '' "
                                cmd.Parameters.AddWithValue("@typ", Trim(typ))

                                ' With date-based numbering, sales numbers are read only from rows
                                ' dated today, so the count starts again each day.
                                If Setting.InvoiceNoBases = "D" AndAlso Trim(typ) = "S" Then
                                    sql &= "AND date = ? "
                                    cmd.Parameters.AddWithValue("@dt", Today.Date)
                                End If

                                If series <> "" Then
                                    sql &= "AND vcn LIKE ? "
                                    cmd.Parameters.AddWithValue("@series", series & "%")
                                End If

                                sql &= "ORDER BY len(vcn) DESC, vcn DESC"
                            End If

                            cmd.CommandText = sql
                            ' ExecuteScalar returns only the first column of the top row, or
                            ' Nothing when no row matches.
                            Dim result = cmd.ExecuteScalar()

                            If result IsNot Nothing AndAlso Not DBNull.Value.Equals(result) Then
                                Dim b1 As String = result.ToString().Trim()

                                ' The series is removed before the digits are found and added back
                                ' when the number is built.
                                If series <> "" AndAlso b1.StartsWith(series) Then
                                    b1 = b1.Substring(series.Length)
                                End If

                                ' This scans back from the end while characters are digits, so
                                ' digit ends as the length of the text before the trailing number.
                                Dim digit As Integer = b1.Length
                                While digit > 0 AndAlso Char.IsDigit(b1(digit - 1))
                                    digit -= 1
                                End While

                                Dim wordPart As String = b1.Substring(0, digit)
                                Dim numberPart As String = b1.Substring(digit)
                                ' The width of the new number is the width of the old digits, with
                                ' at least one. For example, "INV0099" splits into "INV" and
                                ' "0099", and becomes "INV0100"; "999" becomes "1000", because the
                                ' format only sets a minimum width.
                                Dim b3 As Integer = If(numberPart.Length > 0, numberPart.Length, 1)

                                ' If there are no trailing digits, TryParse leaves b at 0, so
                                ' "ABC" becomes "ABC1".
                                Long.TryParse(numberPart, b)
                                b += 1
                                billNo = series & wordPart & b.ToString(New String("0"c, b3))
                            Else
                                b = 1
                                Dim a1 As String = Trim(typ)
                                Dim a As String = ""
                                Dim n1 As Integer = 5

                                ' The first-number prefix comes from typ and CheckChallan at
                                ' TFindex, which must be in range before this runs.
                                If CheckChallan(TFindex) = True Then
                                    ' Challan numbering uses "CH-" based prefixes; return and
                                    ' debit-style types get four digits, the others five. An
                                    ' unlisted type keeps an empty prefix and five digits.
                                    Select Case Trim(a1)
                                        Case "S" : a = "CH-" : n1 = 5
                                        Case "P" : a = "CH-" : n1 = 5
                                        Case "C" : a = "CH-" : n1 = 5
                                        Case "R" : a = "CH-CN-" : n1 = 4
                                        Case "B" : a = "CH-DN-" : n1 = 4
                                        Case "W" : a = "CH-CW-" : n1 = 4
                                        Case "Q" : a = "CH-DW-" : n1 = 4
                                        Case "O" : a = "CH-RI-" : n1 = 4
                                        Case "L" : a = "L-" : n1 = 5
                                        Case "D" : a = "AD-" : n1 = 5
                                        Case "v" : a = "QT-" : n1 = 5
                                        Case "V" : a = "SO-" : n1 = 5
                                        Case "X" : a = "PO-" : n1 = 5

                                        Case Else

                                    End Select
                                Else
                                    ' With n1 at 0, a purchase gets no digits, and the result is
                                    ' just the series. For example, type "R" gives "CN-00001".
                                    Select Case Trim(a1)
                                        Case "S" : a = "" : n1 = 6
                                        Case "Else" : a = "" : n1 = 6
                                        Case "P" : a = "" : n1 = 0
                                        Case "R" : a = "CN-" : n1 = 5
                                        Case "B" : a = "DN-" : n1 = 5
                                        Case "W" : a = "CW-" : n1 = 5
                                        Case "Q" : a = "DW-" : n1 = 5
                                        Case "O" : a = "RI-" : n1 = 5
                                        Case "C" : a = "RR-" : n1 = 5
                                        Case "L" : a = "L-" : n1 = 5
                                        Case "D" : a = "AD-" : n1 = 5
                                        Case "v" : a = "QT-" : n1 = 5
                                        Case "V" : a = "SO-" : n1 = 5
                                        Case "X" : a = "PO-" : n1 = 5
                                        Case Else

                                    End Select
                                End If

                                If n1 > 0 Then
                                    billNo = series & a & b.ToString(New String("0"c, n1))
                                Else
                                    billNo = series & a
                                End If

                            End If
                        End Using

                        ' Only b, the numeric counter, is stored, not the prefixed number: term1
                        ' for challans and invoice otherwise.
                        If sv.ToLower = "yes" Then
                            Dim updateQuery As String = If(challan, "UPDATE slipno SET term1 = ? WHERE srno=1", "UPDATE slipno SET invoice = ? WHERE srno=1")
                            Using updateCmd As New OleDbCommand(updateQuery, connection, transaction)
                                updateCmd.Parameters.AddWithValue("@bn", b.ToString())
                                updateCmd.ExecuteNonQuery()
                            End Using
                        End If

                        transaction.Commit()
                    End Using
                End Using

                ' An empty number (a purchase's, which the user types) is an answer too: the attempt
                ' is not repeated, which without an exception would never end.
                Return billNo
            Catch ex As Exception
                ' The error is shown only after the last attempt; earlier failures are silently
                ' retried.
                retryCount += 1
                If retryCount >= maxRetries Then
                    MsgBox("Error generating bill number: " & ex.Message)
                    Return String.Empty
                End If
            End Try
        End While
        Return billNo
    End Function

    ''' <summary>
    ''' The token number is the next entryno across all of mdis; typ affects only the date filter,
    ''' and the first-number prefix comes from mdistype at TFindex.
    ''' </summary>
    Function getnewTokenNo(ByRef typ As String, ByRef challan As Boolean, ByRef sv As String, Optional ByVal series As String = "") As String
        Dim a As Object, s As String
        Dim i As Short
        Dim p(0 To 10) As Short
        Dim a1 As String
        getnewTokenNo = String.Empty
        '  *** change 20 feb 2005 ****
        Dim cn As New OleDbConnection()
        Try
            cn.ConnectionString = connectionString
            cn.Open()

            Dim cmd As New OleDbCommand
            cmd.Connection = cn
            cmd.CommandText = "SELECT TOP 1 entryno from mdis where ltrim(rtrim(entryno))<>'' "
            ' When tokens are counted per day, a sale looks only at rows whose date or challan
            ' date is today.
            If Setting.TokenBases = "D" And typ = "S" Then
                cmd.CommandText = cmd.CommandText & " and (date=? OR chdate=?) "
                cmd.Parameters.AddWithValue("@dt", Today.Date)
                cmd.Parameters.AddWithValue("@dta", Today.Date)
            End If
            ' Length sorts first so "10000" outranks "9999", which a plain text sort would place higher.
            If series <> "" Then
                ' The series filter checks the start of vcn, while sorting and incrementing use
                ' entryno.
                cmd.CommandText = cmd.CommandText & "and left(vcn," & Len(series) & ")=? order by len(entryno) desc, entryno desc"
                cmd.Parameters.AddWithValue("@series", series)
            Else
                cmd.CommandText = cmd.CommandText & " order by len(entryno) desc, entryno desc"
            End If
            Dim sda As New OleDbDataAdapter(cmd)

            Dim ds As New DataSet()
            sda.Fill(ds, "mdis_Table")
            ' Only the first row of the sorted result is used.
            If ds.Tables("mdis_Table").Rows.Count > 0 Then
                s = ds.Tables("mdis_table").Rows(0).Item("entryno").ToString.Trim
                ' The first Len(series) characters are dropped without checking that they match
                ' the series. An entry shorter than the series makes Mid raise an error, which
                ' ends in the outer Catch.
                s = Mid(s, Len(series) + 1, Len(s) - Len(series))

                i = Len(s)
                p(0) = 1
                Dim j As Integer
                ' The scan goes from the right and stops at the first non-digit. p(0) ends one
                ' past it, or stays 1 when the whole text is digits.
                For j = i To 1 Step -1
                    If Mid(s, j, 1) <> "0" And Mid(s, j, 1) <> "1" And Mid(s, j, 1) <> "2" And Mid(s, j, 1) <> "3" And Mid(s, j, 1) <> "4" And Mid(s, j, 1) <> "5" And Mid(s, j, 1) <> "6" And Mid(s, j, 1) <> "7" And Mid(s, j, 1) <> "8" And Mid(s, j, 1) <> "9" Then
                        p(0) = j + 1
                        Exit For
                    End If
                Next
                Try
                    ' This takes the trailing digits as a number, and i as their count, which
                    ' becomes the padding width.
                    a = Val(Mid(Trim(s), p(0), i - p(0) + 1))
                    i = Len(Mid(Trim(s), p(0), i - p(0) + 1))
                Catch ex As Exception
                    a = 0
                    i = 1
                    p(0) = Len(s)
                End Try
                ' For example, "T0099" gives p(0) = 2, a = 99, and i = 4, so the result is "T"
                ' followed by Format(100, "0000"), that is "T0100".
                a = Val(a) + 1
                If p(0) > 1 Then
                    getnewTokenNo = Mid(Trim(s), 1, p(0) - 1) & Format(Val(a), New String("0", i))
                Else
                    getnewTokenNo = Format(Val(a), New String("0", i))
                End If
                If series <> "" Then
                    getnewTokenNo = series & getnewTokenNo
                End If

            Else
                ' With no earlier entry, a sale starts at "0001", a purchase at an empty string,
                ' and lettered types at a prefix with five digits. Any other type gets "000001".
                a = 1
                a1 = Trim(mdistype(TFindex))
                ' IIf evaluates every branch before choosing one. Only the branch matching a1 is
                ' used.
                getnewTokenNo = IIf(a1 = "S", Format(Val(a), New String("0", 4)),
                                    IIf(a1 = "P", "",
                                    IIf(a1 = "R", "CN-" & Format(Val(a), New String("0", 5)),
                                    IIf(a1 = "B", "DN-" & Format(Val(a), New String("0", 5)),
                                    IIf(a1 = "W", "CW-" & Format(Val(a), New String("0", 5)),
                                    IIf(a1 = "Q", "DW-" & Format(Val(a), New String("0", 5)),
                                    IIf(a1 = "O", "RI-" & Format(Val(a), New String("0", 5)),
                                    IIf(a1 = "C", "RR-" & Format(Val(a), New String("0", 5)),
                                    IIf(a1 = "L", "L-" & Format(Val(a), New String("0", 5)),
                                    IIf(a1 = "D", "AD-" & Format(Val(a), New String("0", 5)),
                                    IIf(a1 = "v", "QT-" & Format(Val(a), New String("0", 5)),
                                        IIf(a1 = "V", "SO-" & Format(Val(a), New String("0", 5)),
                                        IIf(a1 = "X", "PO-" & Format(Val(a), New String("0", 5)), Format(Val(a), New String("0", 6)))))))))))))))
                If series <> "" Then
                    getnewTokenNo = series & getnewTokenNo
                End If

            End If
            cn.Close()


        Catch ex As Exception
            ' The full exception text is shown, and the function returns whatever it was assigned
            ' so far, which is empty if the failure came before any assignment.
            MsgBox(ex.ToString)
        Finally
            ' This runs on both success and failure, so the connection is released even when Close
            ' was skipped.
            cn.Dispose()
        End Try
        ' *** end of change 20 feb 2005 ***
    End Function

End Module
