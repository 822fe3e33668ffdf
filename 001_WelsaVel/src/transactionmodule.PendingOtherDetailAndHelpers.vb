' Reloads the extra details saved with one or more pending vouchers in the mdis table into the
' active transaction form, and supplies small helpers: a parser that turns a voucher list into
' OleDb parameters, a user-name lookup, an active-form index lookup and a book/type to label
' mapping. Load_Pending_Transaction_OtherDetail builds its IN clause with Add_Voucher_Parameters
' and writes into newTranForm(TFindex), so TFindex must already point at the intended form, which
' Get_TfIndex can set. When several vouchers are read, amounts are summed, several text fields are
' joined with commas and single-valued fields keep the last row's value.
Imports System.Data.OleDb
Imports Newtonsoft.Json
Imports System.Web.Script.Serialization
Imports TaxProEInvoice.API
Imports WavesWhatsApp.WavesWhatsApp
Imports CaldaTro
Imports System.Drawing.Printing
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports Google.Apis.Auth.OAuth2
Imports Google.Apis.Gmail.v1
Imports Google.Apis.Services
Imports Google.Apis.Gmail.v1.Data

Partial Module transactionmodule

    ''' <summary>
    ''' Merges the mdis rows of every voucher in vch into the current form; any failure, including a
    ''' malformed voucher list, ends in one generic message box and leaves whatever was already
    ''' filled in place.
    ''' </summary>
    Sub Load_Pending_Transaction_OtherDetail(ByVal vch As String)
        Dim conn As New OleDbConnection
        Try
            Dim nusql As String = String.Empty
            Dim DtTran As DataTable
            Dim adap As OleDbDataAdapter

            conn.ConnectionString = connectionString : conn.Open()
            Dim cmd As New OleDbCommand(String.Empty, conn)
            ' Each voucher becomes its own positional "?" parameter, so the IN list holds no
            ' literal values from vch.
            nusql = "select * from mdis where voucher in(" & Add_Voucher_Parameters(cmd, vch) & ") "
            cmd.CommandText = nusql
            adap = New OleDbDataAdapter(cmd)
            DtTran = New DataTable : adap.Fill(DtTran)
            If Setting.AskSalesman = "Y" Then
                ' Exit For means only the first row with a salesman code is used, even when the
                ' vouchers name different salesmen.
                For Each dR As DataRow In DtTran.Select("mr<>''")
                    newTranForm(TFindex).Get_MrDetail(dR("mr"))
                    Exit For
                Next
            End If
            If Setting.AskPatient = "Y" Then
                For Each dR As DataRow In DtTran.Select("gene1<>''")
                    newTranForm(TFindex).txtGeneral1.Text = dR("gene1") & String.Empty
                    newTranForm(TFindex).txtGeneral2.Text = dR("gene2") & String.Empty
                    newTranForm(TFindex).txtGeneral3.Text = dR("gene3") & String.Empty
                    newTranForm(TFindex).txtGeneral4.Text = dR("gene4") & String.Empty
                    newTranForm(TFindex).txtGeneral5.Text = dR("gene5") & String.Empty
                    newTranForm(TFindex).txtGeneral6.Text = dR("gene6") & String.Empty
                    Exit For
                Next
            End If
            ' The three other-charge slots follow the same steps: the ledger name is looked up
            ' only while the slot's amount box still reads zero, and every row's amount is then
            ' added on top.
            For Each dRow As DataRow In DtTran.Select("othcode1<>''")
                If dRow("othcode1").ToString.Length > 0 Then
                    If Val(newTranForm(TFindex).txtOther1Amount.Text) = 0 Then
                        ' Quotes in the code are doubled so the DataTable filter expression stays
                        ' valid.
                        For Each dRow1 As DataRow In dtLedger.Select("id='" & dRow("othcode1").ToString().Replace("'", "''") & "'")
                            newTranForm(TFindex).MyOtherLedCode1 = dRow("othcode1")
                            newTranForm(TFindex).txtOther1Name.Text = dRow1("lname")
                            Exit For
                        Next
                    End If
                    ' Worked example: rows with othamt1 10 and 5.5 and an empty box give 0 + 10 =
                    ' "10.00", then 10 + 5.5 = "15.50".
                    newTranForm(TFindex).txtOther1Amount.Text = Format(Val(newTranForm(TFindex).txtOther1Amount.Text) + dRow("othamt1"), "0.00")
                End If
            Next
            For Each dRow As DataRow In DtTran.Select("othcode2<>''")
                If dRow("othcode2").ToString.Length > 0 Then
                    If Val(newTranForm(TFindex).txtOther2Amount.Text) = 0 Then
                        For Each dRow1 As DataRow In dtLedger.Select("id='" & dRow("othcode2").ToString().Replace("'", "''") & "'")
                            newTranForm(TFindex).MyOtherLedCode2 = dRow("othcode2")
                            newTranForm(TFindex).txtOther2Name.Text = dRow1("lname")
                            Exit For
                        Next
                    End If
                    newTranForm(TFindex).txtOther2Amount.Text = Format(Val(newTranForm(TFindex).txtOther2Amount.Text) + dRow("othamt2"), "0.00")
                End If
            Next
            For Each dRow As DataRow In DtTran.Select("othcode3<>''")
                If dRow("othcode3").ToString.Length > 0 Then

                    If Val(newTranForm(TFindex).txtOther3Amount.Text) = 0 Then
                        For Each dRow1 As DataRow In dtLedger.Select("id='" & dRow("othcode3").ToString().Replace("'", "''") & "'")
                            newTranForm(TFindex).MyOtherLedCode3 = dRow("othcode3")
                            newTranForm(TFindex).txtOther3Name.Text = dRow1("lname")
                            Exit For
                        Next
                    End If
                    newTranForm(TFindex).txtOther3Amount.Text = Format(Val(newTranForm(TFindex).txtOther3Amount.Text) + dRow("othamt3"), "0.00")
                End If
            Next
            For Each dRow As DataRow In DtTran.Rows
                ' Only rows with a positive cash value and a type other than "V" count; any one of
                ' them marks the bill as SPLIT.
                If dRow("cash") > 0 And dRow("type") <> "V" And dRow("type") <> "V" Then
                    newTranForm(TFindex).txtStatus.Text = "SPLIT"
                    ' Type "J" cash becomes its own pay-mode row, and every other type is added to
                    ' CashFromJob.
                    If dRow("Type") = "J" Then
                        newTranForm(TFindex).myDtPayModes.Rows.Add()
                        ' Rows.Add() appends at the end, so the last index is the row just
                        ' created.
                        With newTranForm(TFindex).myDtPayModes.Rows(newTranForm(TFindex).myDtPayModes.Rows.Count - 1)
                            .Item("date") = dRow("chdate")
                            .Item("codep") = dRow("othcode1")
                            ' There is no Exit For here, so if several ledger rows matched, the
                            ' last one would supply ordno and mf1.
                            For Each dR As DataRow In dtLedger.Select("id='" & dRow("othcode1").ToString().Replace("'", "''") & "' ")
                                .Item("ordno") = dR("ordno")
                                .Item("mf1") = dR("lname") & " From Job"
                            Next
                            ' Net amount equals the cash amount because retamo is fixed at zero.
                            .Item("amount") = Val(dRow("cash"))
                            .Item("retamo") = 0
                            .Item("netamo") = Val(dRow("cash"))
                        End With
                    Else
                        newTranForm(TFindex).CashFromJob += dRow("cash")
                    End If


                End If
            Next


            For Each dd As DataRow In DtTran.Rows
                ' Due days, cases, PM, remarks and issue time are overwritten on each pass, so the
                ' last voucher row read decides them.
                newTranForm(TFindex).MyTranOtherDetails.MyDueDays = Val(dd("duedays") & "")
                ' In Visual Basic, comparing a String with Nothing treats Nothing as an empty
                ' string, so an empty value also takes the Else branch and is replaced outright.
                If newTranForm(TFindex).MyTranOtherDetails.MyTransposrt <> Nothing Then
                    ' A new value is appended only if it differs from the whole text built so far:
                    ' "A" then "B" gives "A,B", while "A" then "A" stays "A".
                    If Trim(newTranForm(TFindex).MyTranOtherDetails.MyTransposrt) <> Trim(dd("transport")) Then
                        newTranForm(TFindex).MyTranOtherDetails.MyTransposrt = Trim(newTranForm(TFindex).MyTranOtherDetails.MyTransposrt) & IIf(Trim(newTranForm(TFindex).MyTranOtherDetails.MyTransposrt).Length > 0, ",", "") & dd("transport")
                    End If
                Else
                    newTranForm(TFindex).MyTranOtherDetails.MyTransposrt = dd("transport") & ""
                End If
                If newTranForm(TFindex).MyTranOtherDetails.MyGrNo <> Nothing Then
                    If Trim(newTranForm(TFindex).MyTranOtherDetails.MyGrNo) <> Trim(dd("lrno")) Then
                        newTranForm(TFindex).MyTranOtherDetails.MyGrNo = Trim(newTranForm(TFindex).MyTranOtherDetails.MyGrNo) & IIf(Trim(newTranForm(TFindex).MyTranOtherDetails.MyGrNo).Length > 0, ",", "") & dd("lrno")
                    End If
                Else
                    newTranForm(TFindex).MyTranOtherDetails.MyGrNo = dd("lrno") & ""
                End If

                If Not IsDBNull(dd("lrda")) Then
                    newTranForm(TFindex).MyTranOtherDetails.MyGrDate = dd("lrda")
                Else
                    ' With no GR date stored, the bill date text is used; if it cannot be
                    ' converted, the exception goes to the Catch below.
                    newTranForm(TFindex).MyTranOtherDetails.MyGrDate = Convert.ToDateTime(newTranForm(TFindex).txtBillDate.Text)
                End If
                newTranForm(TFindex).MyTranOtherDetails.MyCases = Val(dd("nocs") & "")
                newTranForm(TFindex).MyTranOtherDetails.MyPM = dd("pm") & ""

                If newTranForm(TFindex).MyTranOtherDetails.MyOrderBy <> Nothing Then
                    ' Unlike transport and GR number, the stored order-by and order number are
                    ' compared without trimming, so a value that differs only by surrounding
                    ' spaces is appended again.
                    If newTranForm(TFindex).MyTranOtherDetails.MyOrderBy <> dd("book") Then
                        newTranForm(TFindex).MyTranOtherDetails.MyOrderBy = Trim(newTranForm(TFindex).MyTranOtherDetails.MyOrderBy) & IIf(Trim(newTranForm(TFindex).MyTranOtherDetails.MyOrderBy).Length > 0, ",", "") & dd("book")
                    End If
                Else
                    newTranForm(TFindex).MyTranOtherDetails.MyOrderBy = dd("book") & ""
                End If
                If newTranForm(TFindex).MyTranOtherDetails.MyOrderNo <> Nothing Then
                    If newTranForm(TFindex).MyTranOtherDetails.MyOrderNo <> dd("orn") Then
                        newTranForm(TFindex).MyTranOtherDetails.MyOrderNo = Trim(newTranForm(TFindex).MyTranOtherDetails.MyOrderNo) & IIf(Trim(newTranForm(TFindex).MyTranOtherDetails.MyOrderNo).Length > 0, ",", "") & dd("orn")
                    End If
                Else
                    newTranForm(TFindex).MyTranOtherDetails.MyOrderNo = dd("orn") & ""
                End If

                If Not IsDBNull(dd("odate")) Then
                    newTranForm(TFindex).MyTranOtherDetails.MyOrderDate = dd("odate")
                Else
                    newTranForm(TFindex).MyTranOtherDetails.MyOrderDate = Convert.ToDateTime(newTranForm(TFindex).txtBillDate.Text)
                End If
                newTranForm(TFindex).MyTranOtherDetails.MyRemark1 = dd("remark1") & ""
                newTranForm(TFindex).MyTranOtherDetails.MyRemark2 = dd("remark2") & ""
                newTranForm(TFindex).MyTranOtherDetails.MyRemark3 = dd("remark3") & ""
                newTranForm(TFindex).MyTranOtherDetails.MyRemark4 = dd("remark4") & ""
                newTranForm(TFindex).MyTranOtherDetails.MyIssueTime = dd("isuedate") & ""
            Next
            ' Closing here and again in Finally is harmless, because Close on an already closed
            ' OleDbConnection does nothing.
            conn.Close()
        Catch ex As Exception
            MsgBox("Error In Loading OtherDetail")
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Parses vch as a comma-separated list in which each item is either a quoted string or a plain
    ''' number, adds one positional parameter per item to cmd in order, and returns the matching
    ''' "?,?,..." text. Example: "'A1', 25" adds "A1" and 25D and returns "?,?".
    ''' </summary>
    Private Function Add_Voucher_Parameters(ByVal cmd As OleDbCommand, ByVal vch As String) As String
        Dim marks As New System.Collections.Generic.List(Of String)
        Dim pos As Integer = 0
        ' A Nothing or blank list adds no parameters and returns an empty string.
        If vch Is Nothing Then vch = String.Empty
        Do
            While pos < vch.Length AndAlso Char.IsWhiteSpace(vch(pos))
                pos += 1
            End While
            If pos >= vch.Length Then Exit Do
            ' Single or double quotes may open a string, and the same character must close it.
            If vch(pos) = "'"c Or vch(pos) = """"c Then
                Dim q As Char = vch(pos)
                Dim sb As New System.Text.StringBuilder
                pos += 1
                Do
                    ' Reaching the end before a closing quote throws.
                    If pos >= vch.Length Then Throw New ArgumentException("vch")
                    If vch(pos) = q Then
                        ' A doubled quote inside a string is one literal quote, so 'O''Neil'
                        ' yields O'Neil.
                        If pos + 1 < vch.Length AndAlso vch(pos + 1) = q Then
                            sb.Append(q) : pos += 2
                        Else
                            pos += 1 : Exit Do
                        End If
                    Else
                        sb.Append(vch(pos)) : pos += 1
                    End If
                Loop
                cmd.Parameters.AddWithValue("?", sb.ToString)
            Else
                ' An unquoted item runs up to the next comma or the end, with outer spaces
                ' trimmed.
                Dim endPos As Integer = vch.IndexOf(","c, pos)
                If endPos < 0 Then endPos = vch.Length
                Dim token As String = vch.Substring(pos, endPos - pos).Trim
                Dim num As Decimal
                ' Only an optional sign and a decimal point are accepted, read with the invariant
                ' culture; "1,5" is read as two items, while "12 34" or an empty item as in "1,,2"
                ' throws.
                If Not Decimal.TryParse(token, System.Globalization.NumberStyles.AllowLeadingSign Or System.Globalization.NumberStyles.AllowDecimalPoint, System.Globalization.CultureInfo.InvariantCulture, num) Then Throw New ArgumentException("vch")
                cmd.Parameters.AddWithValue("?", num)
                pos = endPos
            End If
            marks.Add("?")
            While pos < vch.Length AndAlso Char.IsWhiteSpace(vch(pos))
                pos += 1
            End While
            If pos >= vch.Length Then Exit Do
            ' After each item only spaces and then a comma may follow, so "'a' 'b'" throws; a
            ' trailing comma as in "1," is accepted.
            If vch(pos) <> ","c Then Throw New ArgumentException("vch")
            pos += 1
        Loop
        Return String.Join(",", marks)
    End Function
    ''' <summary>
    ''' Returns the name stored in the login table for the numeric user id, or an empty string when
    ''' no row matches; Val turns non-numeric text into 0.
    ''' </summary>
    Public Function Get_UserName(ByVal UserId As String) As String
        Dim conn As New OleDb.OleDbConnection
        conn.ConnectionString = connectionStringLogin
        conn.Open()
        Dim name As String = String.Empty
        Dim nusql As String = "select name from login where id=?"
        Dim daled As New OleDb.OleDbDataAdapter(nusql, conn)
        daled.SelectCommand.Parameters.AddWithValue("?", Val(UserId))
        Dim dsled As New DataSet
        daled.Fill(dsled, "led")
        conn.Close()
        If dsled.Tables("led").Rows.Count > 0 Then
            name = dsled.Tables("led").Rows(0)("name").ToString
        End If
        Return name
    End Function
    ''' <summary>
    ''' Uses the form index in the last row of TableZoomInList; with no rows, Rows(-1) throws.
    ''' </summary>
    Public Sub Get_TfIndex()
        TFindex = TableZoomInList.Rows(TableZoomInList.Rows.Count - 1)("formindex")
    End Sub
    ''' <summary>
    ''' Maps a voucher book letter and a type code to a five-character label such as "Rcpt " or "D/N
    ''' ", or to "" when nothing matches.
    ''' </summary>
    Public Function GetTranTypeFrom_VoucherBook(ByVal book As String, ByVal type As String) As String
        Dim ttype As String = String.Empty
        ' Book "F" is labelled FEES whatever the type is.
        If book = "F" Then
            ttype = "FEES "
        ElseIf book = "J" And type = "B" Then
            ttype = "Brks "
        ElseIf book = "R" And type = " C" Then
            ttype = "Rcpt "
        ElseIf book = "P" And type = " G" Then
            ttype = "Pymt "
        ElseIf book = "J" And type = " Z" Then
            ttype = "Jrnl "
        ElseIf book = "J" And type = "YZ" Then
            ttype = "Jrnl "
        ElseIf book = "J" And type = "Y" Then
            ttype = "Jrnl "
        ElseIf book = "C" And type = " D" Then
            ttype = "Cont "
        ElseIf book = "D" And type = " B" Then
            ttype = "D/N  "
        ElseIf book = "E" And type = " F" Then
            ttype = "C/N  "
        ElseIf book = "S" And type = " A" Then
            ttype = "Sale "
        ElseIf book = "A" And type = " E" Then
            ttype = "Purc "
        ElseIf book = "S" And type = "YA" Then
            ttype = "Sale "
        ElseIf book = "S" And type = "Y" Then
            ttype = "Sale "
        ElseIf book = "A" And type = "YE" Then
            ttype = "Purc "
        ElseIf book = "D" And type = "YB" Then
            ttype = "D/N  "
        ElseIf book = "E" And type = "YF" Then
            ttype = "C/N  "
        Else
            ttype = ""
        End If
        Return ttype
    End Function


End Module
