' Builds the receipt voucher's placeholder dictionary and formats single placeholders for
' printing. The first routine reads company details, copy settings and the first row of myDtVch
' into variAble. It then queries pending and adjusted bills into fifteen numbered slots each. The
' second routine looks up one key in that dictionary and shapes it with Vari_Length and Vari_Deci,
' so the first must have run for the current voucher before any lookup.
Imports System.Data.OleDb

Imports System.Data.SqlClient
Imports System.Drawing.Printing

Partial Module VoucherPrintingModule
    ''' <summary>
    ''' Expects myDtVch to hold at least two voucher rows: row 0 supplies the header fields and row
    ''' 1 decides the cash or bank wording. Later the routine reuses myDtVch for query results, so
    ''' after the call it no longer holds the voucher rows.
    ''' </summary>
    Private Sub _get_Variables_value_Receipt_Voucher()

        Try
            Dim temp_vchno As String = String.Empty

            Dim dr As DataRow = myDtVch.Rows(0)
            ' A new dictionary is built on every call, and Add throws on a duplicate key, so each
            ' fixed key is added exactly once below.
            variAble = New Dictionary(Of String, String)

            variAble.Add("COMPNAME", CompanyModule.compname)
            variAble.Add("COMPADD1", CompanyModule.companyadd)
            variAble.Add("COMPADD2", CompanyModule.companyAdd1)



            variAble.Add("COMPADD2CP", CompanyModule.companyAdd1 + " " + CompanyModule.compcity + " " + CompanyModule.CompPinCode)
            variAble.Add("COMPADDCP", CompanyModule.compcity + " " + CompanyModule.CompPinCode)
            variAble.Add("COMPADDALL", Trim(CompanyModule.companyadd) + " " + Trim(CompanyModule.companyAdd1))
            variAble.Add("COMPTIN", CompanyModule.comptin)
            variAble.Add("COMPGSTIN", CompanyModule.CompGSTno)
            variAble.Add("COMPPHONE", CompanyModule.compphon)
            variAble.Add("COMPMOBILE", CompanyModule.compMobile)
            variAble.Add("COMPEMAIL", CompanyModule.compemail)
            variAble.Add("COMPWEB", CompanyModule.compweb)
            variAble.Add("COMPJURI", CompanyModule.compjuri)
            variAble.Add("PAGENO", JobLogoModule.PageNo)
            ' Copy numbers 1 to 3 map to their own names and 4 or more share the fourth; zero or a
            ' negative number leaves no COPYNAME key, so a later lookup of it fails.
            If LaserFormatModule.printCopiesNo = 1 Then
                variAble.Add("COPYNAME", setupmodule.ftp_CopyName1)
            ElseIf LaserFormatModule.printCopiesNo = 2 Then
                variAble.Add("COPYNAME", setupmodule.ftp_CopyName2)
            ElseIf LaserFormatModule.printCopiesNo = 3 Then
                variAble.Add("COPYNAME", setupmodule.ftp_CopyName3)
            ElseIf LaserFormatModule.printCopiesNo >= 4 Then
                variAble.Add("COPYNAME", setupmodule.ftp_CopyName4)
            End If
            ' Concatenating with String.Empty turns a DBNull column into an empty string instead
            ' of raising an error.
            variAble.Add("BH_PARTYCODE", dr("scode") & String.Empty)
            variAble.Add("BH_PARTYN", dr("Lname") & String.Empty)
            variAble.Add("BH_PARTYA", dr("Add") & String.Empty)
            variAble.Add("BH_PARTYA1", dr("add") & String.Empty)
            variAble.Add("BH_PARTYA2", dr("Add1") & String.Empty)
            variAble.Add("BH_PARTYA3", dr("Add2") & String.Empty)
            variAble.Add("BH_PARTYA23", dr("add1") & " " & dr("add2"))
            variAble.Add("BH_PARADDALL", dr("add") & " " & dr("add1") & " " & dr("add2"))
            variAble.Add("BH_PARTYCT", dr("city") & String.Empty)

            variAble.Add("BH_PARTYTIN", dr("sthed") & " : " & dr("stno"))
            variAble.Add("BH_PARTYCST", dr("csthed") & " : " & dr("cstno"))
            variAble.Add("BH_PARTYDL", dr("dlhed") & " : " & dr("dlno"))
            variAble.Add("BH_PARTYPHO", "Phone : " & dr("office"))
            variAble.Add("BH_PARTYPHR", "Res. : " & dr("phone"))
            variAble.Add("BH_PARTYPHM", "Mobile : " & dr("mobile"))
            variAble.Add("BH_PARTYEMAIL", dr("email") & String.Empty)
            variAble.Add("BH_PARTYWEB", dr("web") & String.Empty)

            variAble.Add("BH_PARTYROUT", Get_NameFrom_SupportAll(dr("lrout") & String.Empty, "ROUT"))
            variAble.Add("BH_PARTYAREA", Get_NameFrom_SupportAll(dr("larea") & String.Empty, "AREA"))

            ' The format string has Vari_Deci zeros after the point; with Vari_Deci = 2 a balance
            ' of 1234.5 becomes "1234.50" followed by the baltype text.
            variAble.Add("BH_LEDBAL", Format(dr("balance"), "0." & New String("0", Vari_Deci)) & " " & dr("baltype"))
            variAble.Add("BH_LEDBALCUR", Format(dr("balance"), "0." & New String("0", Vari_Deci)) & " " & dr("baltype"))
            variAble.Add("BH_PARTYCONT", dr("confir") & String.Empty)

            variAble.Add("BH_VCHNO", dr("vchno") & String.Empty)

            ' Preset to empty so the key exists even when no row has ordno C1; the loop takes only
            ' the first matching row's cheque number.
            variAble.Add("BH_CHEQUENO", "")
            For Each dr1 As DataRow In myDtVch.Select("ordno='C1'")
                variAble("BH_CHEQUENO") = dr1("chqno") & String.Empty
                Exit For
            Next

            variAble.Add("BH_DT", dr("e_Date") & String.Empty)
            variAble.Add("BH_SALMAN", Get_LnameFrom_LedgerName(dr("mr") & String.Empty, ""))
            variAble.Add("BH_SALMANMOB", Get_LnameFrom_LedgerName(dr("mr") & String.Empty, "mobile"))
            variAble.Add("BH_REMARKALL", Trim(dr("remark")) & " " & dr("remark1"))
            variAble.Add("BH_REMARK1", dr("remark") & String.Empty)
            variAble.Add("BH_REMARK2", dr("remark1") & String.Empty)
            variAble.Add("BF_GTOTAL", dr("debit") + dr("credit"))

            ' Reading Rows(1) throws when the voucher has a single row, and the outer handler then
            ' stops the routine with the dictionary only partly filled.
            If myDtVch.Rows(1)("ordno") = "C1" Or myDtVch.Rows(1)("ordno") = "G1" Then
                variAble.Add("BH_BYCASHBANK", "by BANK")
            ElseIf myDtVch.Rows(1)("ordno") = "C2" Then
                variAble.Add("BH_BYCASHBANK", "by CASH")
            Else
                variAble.Add("BH_BYCASHBANK", "")
            End If


            variAble.Add("CQ_DT", dr("e_Date") & String.Empty)
            Dim ful As String = Format(dr("debit") + dr("credit"), "0." & New String("0", Vari_Deci))
            ' Left-pads the amount with asterisks to 12 characters: "1500.00" has 7 characters and
            ' gets 5 stars, giving "*****1500.00". An amount longer than 12 characters makes the
            ' count negative, which throws.
            variAble.Add("CQ_GTOTAL", New String("*", 12 - (Len(ful))) & ful)
            variAble.Add("CQ_GTOTALWORD1", AmountinWords(Val(dr("debit") + dr("credit"))))
            variAble.Add("CQ_GTOTALWORD2", AmountinWords(Val(dr("debit") + dr("credit"))))

            Using conect As New OleDbConnection
            conect.ConnectionString = connectionString
            conect.Open()


            ' OleDb binds "?" placeholders by position, so the parameter name added below is not
            ' used for matching.
            BQuery = "select * from PENDINGS where ord=? and balance<>0 "
            Bda = New OleDbDataAdapter(BQuery, conect)
            Bda.SelectCommand.Parameters.AddWithValue("@ord", dr("pcode") & String.Empty)
            myDtVch = New DataTable
            Bda.Fill(myDtVch)
            ' Every slot from 1 to 15 ends up with all its keys. When there are fewer rows, Rows(i
            ' - 1) throws and the handler fills blanks; with 3 pending bills, slots 4 to 15 are
            ' blank. The indexer in the handler also replaces any keys that were added before a
            ' failure partway through a row.
            For i As Integer = 1 To 15
                Try
                    Dim dr3 As DataRow = myDtVch.Rows(i - 1)
                    variAble.Add("BH_OUTSNO-" & i, i)
                    variAble.Add("BH_OUTDATE-" & i, dr3("dDate") & String.Empty)
                    variAble.Add("BH_OUTENTRYNO-" & i, dr3("vcn") & String.Empty)
                    variAble.Add("BH_OUTAMOUNT-" & i, Math.Abs(dr3("final")))
                    ' The received part is the absolute bill amount minus what is still open:
                    ' final -5000 with balance 2000 gives 3000.
                    variAble.Add("BH_OUTRECEIVE-" & i, Math.Abs(dr3("final")) - dr3("balance"))
                    variAble.Add("BH_OUTBALANCE-" & i, dr3("balance"))
                    variAble.Add("BH_OUTDUEDATE-" & i, dr3("duedate"))
                    ' Counts days from the due date to today; a bill that is not yet due gives a
                    ' negative number.
                    variAble.Add("BH_OUTOVERDAYS-" & i, DateDiff(DateInterval.Day, CDate(dr3("duedate")), Today.Date))
                Catch ex As Exception
                    variAble("BH_OUTSNO-" & i) = i
                    variAble("BH_OUTDATE-" & i) = String.Empty
                    variAble("BH_OUTENTRYNO-" & i) = String.Empty
                    variAble("BH_OUTAMOUNT-" & i) = String.Empty
                    variAble("BH_OUTRECEIVE-" & i) = String.Empty
                    variAble("BH_OUTBALANCE-" & i) = String.Empty
                    variAble("BH_OUTDUEDATE-" & i) = String.Empty
                    variAble("BH_OUTOVERDAYS-" & i) = String.Empty
                End Try
            Next

            ' Lists the bills adjusted against this voucher, using the same fifteen-slot blank
            ' filling as the pending list.
            BQuery = "select * from PEND where voucher=? "
            Bda = New OleDbDataAdapter(BQuery, conect)
            Bda.SelectCommand.Parameters.AddWithValue("@voucher", dr("voucher"))
            myDtVch = New DataTable
            Bda.Fill(myDtVch)
            For i As Integer = 1 To 15
                Try
                    Dim dr3 As DataRow = myDtVch.Rows(i - 1)
                    variAble.Add("BH_ADJSNO-" & i, i)
                    variAble.Add("BH_ADJDATE-" & i, dr3("dDate") & String.Empty)
                    variAble.Add("BH_ADJENTRYNO-" & i, dr3("vcn") & String.Empty)
                    variAble.Add("BH_ADJRECEIVE-" & i, Math.Abs(dr3("final")))
                Catch ex As Exception
                    variAble("BH_ADJSNO-" & i) = i
                    variAble("BH_ADJDATE-" & i) = String.Empty
                    variAble("BH_ADJENTRYNO-" & i) = String.Empty
                    variAble("BH_ADJRECEIVE-" & i) = String.Empty
                End Try
            Next

            variAble.Add("ST_CLASS", _Get_StudentClassName(dr("pcode")))
            variAble.Add("ST_CLASSYEAR", _Get_StudentClassYear(dr("pcode")))

            conect.Close()
            End Using

        Catch ex As Exception
            ' Keys added before a failure stay in the dictionary, so later lookups can find some
            ' values and miss others.
            MsgBox("Some problems found in Variable at Getting Value" & Vari_Name)
        End Try
    End Sub
    ''' <summary>
    ''' Returns "" when the key is missing or formatting fails, because the handler only shows a
    ''' message and chk_tmp_Value keeps its empty start value.
    ''' </summary>
    Private Function get_Design_Varibale(ByVal vari As String) As String
        Dim chk_tmp_Value As String = String.Empty
        Try
            ' Date keys are matched by name, and numbered date keys by prefix. A value that is not
            ' a date comes back as an empty string.
            If vari = "BH_DT" Or Mid(vari, 1, 10) = "BH_OUTDATE" Or Mid(vari, 1, 13) = "BH_OUTDUEDATE" Or Mid(vari, 1, 10) = "BH_ADJDATE" Or vari = "ST_FANNI" Then
                If IsDate(variAble(vari)) = True Then
                    ' Vari_Length chooses the date pattern: 10 gives dd-MM-yyyy, 11 gives
                    ' dd-MMM-yyyy, 8 gives dd-MM-yy, 6 gives dd-MMM and 5 gives dd-MM. Any other
                    ' width falls back to dd-MM-yyyy.
                    If Vari_Length = 10 Then
                        chk_tmp_Value = Format(Convert.ToDateTime(variAble(vari)), "dd-MM-yyyy")
                    ElseIf Vari_Length = 11 Then
                        chk_tmp_Value = Format(Convert.ToDateTime(variAble(vari)), "dd-MMM-yyyy")
                    ElseIf Vari_Length = 8 Then
                        chk_tmp_Value = Format(Convert.ToDateTime(variAble(vari)), "dd-MM-yy")
                    ElseIf Vari_Length = 6 Then
                        chk_tmp_Value = Format(Convert.ToDateTime(variAble(vari)), "dd-MMM")
                    ElseIf Vari_Length = 5 Then
                        chk_tmp_Value = Format(Convert.ToDateTime(variAble(vari)), "dd-MM")
                    Else
                        chk_tmp_Value = Format(Convert.ToDateTime(variAble(vari)), "dd-MM-yyyy")
                    End If
                End If
            ElseIf vari = "BF_GTOTAL" Or Mid(vari, 1, 12) = "BH_OUTAMOUNT" Or Mid(vari, 1, 13) = "BH_OUTRECEIVE" _
                                  Or Mid(vari, 1, 13) = "BH_OUTBALANCE" Or Mid(vari, 1, 14) = "BH_OUTOVERDAYS" Then

                ' Val reads the leading number, so a blank slot becomes 0 and prints as "0.00"
                ' when Vari_Deci is 2. Overdue days get the same decimal places as amounts.
                If Vari_Deci > 0 Then
                    chk_tmp_Value = Format(Val(variAble(vari)), "0." & New String("0", Vari_Deci))
                Else
                    chk_tmp_Value = Val(variAble(vari))
                End If

            Else
                ' Other keys are cut to Vari_Length characters; Left returns shorter values whole,
                ' and a length of zero leaves the value untouched.
                If Vari_Length > 0 Then
                    chk_tmp_Value = Left(variAble(vari), Vari_Length)
                Else
                    chk_tmp_Value = variAble(vari)
                End If
            End If
        Catch ex As Exception
            MsgBox(" Some Problem Found in Variable Design Time" & vari)
        End Try
        Return chk_tmp_Value
    End Function
End Module
