''' <summary>
''' Stores an electrical service record's details in module-level strings, writes them into the
''' matching row of the mdis table, and reads them back, with other bill data, as print text. A
''' caller sets the elt fields and then calls update_Electric for a voucher and vcn. At print time,
''' get_Variables_value_HEADER_LASER_ELECTRIC is called with the shared Vari_Name, Vari_Length and
''' Vari_Deci already set, and it leaves its answer in Print_Text. ELECTRIC_TABLE_CREATE adds the
''' elt columns to mdis, so it has to have run on a database before either of the other two methods
''' can touch those columns.
''' </summary>
Module ElectricModule
    ''' <summary>
    ''' Each elt field is plain text that is written as-is into the mdis column of the same name, so
    ''' values are not checked or converted before storage.
    ''' </summary>
    Public eltSerNo As String
    Public eltSerDate As String
    Public eltType As String
    Public eltModel As String
    Public eltHP As String
    Public eltStage As String
    Public eltSlNo As String
    Public eltInvNo As String
    Public eltInvDate As String
    Public eltDealer As String
    Public eltPlace As String
    Public eltWarnt As String
    ''' <summary>
    ''' eltMotOnly holds a short code: "MO" prints as MOTOR ONLY, "PO" as PUMP ONLY, and any other
    ''' value as PUMP SET (see EE_MOTONLY below).
    ''' </summary>
    Public eltMotOnly As String
    Public eltPumpOnly As String
    Public eltPumpSet As String
    Public eltFault As String
    Public eltSupVolt As String
    Public eltRunVolt As String
    Public eltCurAmp As String
    Public eltDropVolt As String
    Public eltRemark As String
    Public eltTpt As String
    Public eltLrno As String
    Public eltLrDate As String
    Public eltCopy As String
    Public eltCoupen As String
    Public eltPad As String

    ''' <summary>
    ''' Overwrites 25 elt columns of the mdis row whose vcn equals entry and whose voucher equals
    ''' voucher, taking each value from the module field of the same name at the moment of the call.
    ''' </summary>
    Public Sub update_Electric(ByVal voucher As Double, ByVal entry As String)

        ' A new connection is opened for each call and closed in the Finally block below, so no
        ' connection outlives the method.
        Dim cnSale As New OleDb.OleDbConnection
        cnSale.ConnectionString = connectionString
        cnSale.Open()
        Dim strsql As String = String.Empty

        Dim cmd As New OleDb.OleDbCommand
        cmd.Connection = cnSale
        ' OleDb binds ? placeholders by position, not by name, so the AddWithValue calls below
        ' must stay in exactly the order of this SET list, with vcn added last; voucher is written
        ' straight into the text, e.g. 125 gives "voucher=125".
        cmd.CommandText = "update mdis set eltSerNo =?,eltSerDate =?, eltType =?,eltModel =?,eltHP =?,eltStage =?,eltSlNo =?,eltInvNo =?,eltInvDate =?,eltDealer =?,eltPlace =?,eltWarnt =?,eltMotOnly =?,eltFault =?,eltSupVolt =?,eltRunVolt =?,eltCurAmp =?,eltDropVolt =?,eltRemark =?,eltTpt =?,eltLrno =?,eltLrDate =?,eltCopy =?,eltCoupen =?,eltPad =? where vcn=? and voucher=" & voucher & ""

        cmd.Parameters.AddWithValue("@eltSerNo", eltSerNo)
        cmd.Parameters.AddWithValue("@eltSerDate", eltSerDate)
        cmd.Parameters.AddWithValue("@eltType", eltType)
        cmd.Parameters.AddWithValue("@eltModel", eltModel)
        cmd.Parameters.AddWithValue("@eltHP", eltHP)
        cmd.Parameters.AddWithValue("@eltStage", eltStage)
        cmd.Parameters.AddWithValue("@eltSlNo", eltSlNo)
        cmd.Parameters.AddWithValue("@eltInvNo", eltInvNo)
        cmd.Parameters.AddWithValue("@eltInvDate", eltInvDate)
        cmd.Parameters.AddWithValue("@eltDealer", eltDealer)
        cmd.Parameters.AddWithValue("@eltPlace", eltPlace)
        cmd.Parameters.AddWithValue("@eltWarnt", eltWarnt)
        cmd.Parameters.AddWithValue("@eltMotOnly", eltMotOnly)
        cmd.Parameters.AddWithValue("@eltFault", eltFault)
        cmd.Parameters.AddWithValue("@eltSupVolt", eltSupVolt)
        cmd.Parameters.AddWithValue("@eltRunVolt", eltRunVolt)
        cmd.Parameters.AddWithValue("@eltCurAmp", eltCurAmp)
        cmd.Parameters.AddWithValue("@eltDropVolt", eltDropVolt)
        cmd.Parameters.AddWithValue("@eltRemark", eltRemark)
        cmd.Parameters.AddWithValue("@eltTpt", eltTpt)
        cmd.Parameters.AddWithValue("@eltLrno", eltLrno)
        cmd.Parameters.AddWithValue("@eltLrDate", eltLrDate)
        cmd.Parameters.AddWithValue("@eltCopy", eltCopy)
        cmd.Parameters.AddWithValue("@eltCoupen", eltCoupen)
        cmd.Parameters.AddWithValue("@eltPad", eltPad)
        ' A Nothing entry is sent as an empty string, so the WHERE then matches rows whose vcn is
        ' empty text.
        cmd.Parameters.AddWithValue("@vcn", If(entry, ""))

        ' The connection is closed whether or not the update succeeds.
        Try
            ' If no row matches voucher and vcn, nothing changes and no error is raised; the
            ' affected-row count is not used.
            cmd.ExecuteNonQuery()
        Finally
            cnSale.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Sets Print_Text for the single variable named in Vari_Name, using the voucher's header row,
    ''' its party's ledger row and the summed item lines. Each call runs all three queries again,
    ''' even when only a company field is asked for. vchno is only read, never assigned.
    ''' </summary>
    Sub get_Variables_value_HEADER_LASER_ELECTRIC(ByRef vchno As Double)
        Dim drjh As DataRow
        Dim drjh1 As DataRow
        Dim drjh2 As DataRow
        Dim cn As New OleDb.OleDbConnection

        Try

            cn.ConnectionString = connectionString
            cn.Open()
            ' Rows with account 'C' are left out and the rest sorted by vcn, so Rows(0) is the
            ' lowest vcn; an empty result makes Rows(0) throw, which the Catch reports, and
            ' Print_Text then keeps its previous value.
            Dim strsql As String = "select * from mdis" & _
                                    " where voucher = " & Val(vchno) & " and account<>'C'  order by mdis.vcn "
            Dim da As New OleDb.OleDbDataAdapter(strsql, cn)
            Dim ds As New DataSet
            da.Fill(ds, "mdis")
            drjh = ds.Tables("mdis").Rows(0)


            ' The party is looked up by the header row's codep; if no ledger row has that id,
            ' Rows(0) throws in the same way.
            strsql = "select * from ledgername where id = ?"
            Dim da1 As New OleDb.OleDbDataAdapter(strsql, cn)
            da1.SelectCommand.Parameters.AddWithValue("@id", drjh("codep").ToString)
            da1.Fill(ds, "ledger")
            drjh1 = ds.Tables("ledger").Rows(0)

            ' An aggregate with no GROUP BY returns exactly one row, so Rows(0) is always present
            ' here, but when no dis lines match the sums come back null.
            strsql = "select sum(rate_qty) as subtotal,sum(discamo1) as itemdiscamo1,sum(discamo2) as itemdiscamo2," & _
                     "sum(discamo1+discamo2) as totalitemdiscamo,sum(sstaamo) as taxamount from dis where voucher = ? and vcn=?"
            Dim da2 As New OleDb.OleDbDataAdapter(strsql, cn)
            da2.SelectCommand.Parameters.AddWithValue("@voucher", drjh("voucher"))
            da2.SelectCommand.Parameters.AddWithValue("@vcn", drjh("vcn").ToString)
            da2.Fill(ds, "dis")
            drjh2 = ds.Tables("dis").Rows(0)
            ' Every value needed below is now in the DataSet, so the connection is closed before
            ' the Select; the second Close in Finally does nothing on an already closed
            ' connection.
            cn.Close()
            ' Text values are cut to Vari_Length with Left, while amounts use a format with
            ' Vari_Deci zeros after the point, e.g. Vari_Deci 2 gives "0.00" and 12.5 prints as
            ' "12.50".
            Select Case Vari_Name
                Case "COMPNAME"
                    Print_Text = Left(compname, Vari_Length)
                Case "COMPADD1"
                    Print_Text = Left(companyadd, Vari_Length)
                Case "COMPADD2"
                    Print_Text = Left(companyAdd1, Vari_Length)
                Case "COMPADDALL"
                    Print_Text = Left(Trim(companyadd) & " " & Trim(companyAdd1), Vari_Length)
                Case "COMPTIN"
                    Print_Text = Left(comptin, Vari_Length)
                Case "COMPPHONE"
                    Print_Text = Left(compphon, Vari_Length)
                Case "COMPEMAIL"
                    Print_Text = Left(compemail, Vari_Length)
                Case "COMPWEB"
                    Print_Text = Left(compweb, Vari_Length)
                Case "COMPJURI"
                    Print_Text = Left(compjuri, Vari_Length)
                Case "PAGENO"
                    ' PageNo is used as it is, without being cut to Vari_Length.
                    Print_Text = PageNo
                Case "COPYNAME"
                    ' Copy 1 to 3 each get their own name and copy 4 or higher reuse the fourth; a
                    ' printCopiesNo of 0 or less leaves Print_Text unchanged.
                    If printCopiesNo = 1 Then
                        Print_Text = Left(ftp_CopyName1, Vari_Length)
                    ElseIf printCopiesNo = 2 Then
                        Print_Text = Left(ftp_CopyName2, Vari_Length)
                    ElseIf printCopiesNo = 3 Then
                        Print_Text = Left(ftp_CopyName3, Vari_Length)
                    ElseIf printCopiesNo >= 4 Then
                        Print_Text = Left(ftp_CopyName4, Vari_Length)
                    End If

                Case "BH_PARTYN"
                    Print_Text = Left(drjh1("Lname").ToString, Vari_Length)
                Case "BH_PARTYA"
                    Print_Text = Left(drjh1("Add").ToString, Vari_Length)
                Case "BH_PARTYA1"
                    Print_Text = Left(drjh1("add1").ToString, Vari_Length)
                Case "BH_PARTYA2"
                    Print_Text = Left(drjh1("Add2").ToString, Vari_Length)
                Case "BH_PARADDALL"
                    ' add and add1 are joined with no separator or trimming, unlike COMPADDALL,
                    ' which trims both parts and puts a space between them.
                    Print_Text = Left(drjh1("add").ToString & drjh1("add1").ToString, Vari_Length)
                Case "BH_PARTYCT"
                    Print_Text = Left(drjh1("city").ToString, Vari_Length)
                Case "BH_PARTYTIN"
                    ' The heading is left-trimmed and joined to the number with " : ", e.g.
                    ' heading "TIN" and number "123" give "TIN : 123", which is then cut to
                    ' Vari_Length.
                    Print_Text = Left(LTrim(drjh1("sthed").ToString) & " : " & drjh1("stno").ToString, Vari_Length)
                Case "BH_PARTYCST"
                    Print_Text = Left(LTrim(drjh1("csthed").ToString) & " : " & drjh1("cstno").ToString, Vari_Length)
                Case "BH_PARTYDL"
                    Print_Text = Left(LTrim(drjh1("dlhed").ToString) & " : " & drjh1("dlno").ToString, Vari_Length)
                Case "BH_PARTYPHO"
                    Print_Text = Left("Office : " & drjh1("office").ToString, Vari_Length)
                Case "BH_PARTYPHR"
                    Print_Text = Left("Res. : " & drjh1("phone").ToString, Vari_Length)
                Case "BH_PARTYPHM"
                    Print_Text = Left("Mobile : " & drjh1("mobile").ToString, Vari_Length)
                Case "BH_LEDBAL"
                    ' The ledger balance is formatted to Vari_Deci places and ignores Vari_Length.
                    Print_Text = Format(drjh1("balance"), "0." & New String("0", Vari_Deci))
                Case "BH_STATUS"
                    Print_Text = Left(drjh("status").ToString, Vari_Length)
                Case "BH_NO"
                    ' When vcn is null, the challan number prints instead.
                    If IsDBNull(drjh("vcn")) Then
                        Print_Text = Left(drjh("challan"), Vari_Length)
                    Else
                        Print_Text = Left(drjh("vcn"), Vari_Length)
                    End If
                Case "BH_DT"
                    ' The bill date falls back to chdate when date is null, and Vari_Length
                    ' chooses the pattern: 10, 11, 8, 6 and 5 are exactly the widths of
                    ' dd-MM-yyyy, dd-MMM-yyyy, dd-MM-yy, dd-MMM and dd-MM; any other length leaves
                    ' Print_Text unchanged.
                    If IsDBNull(drjh("Date")) Then
                        If Vari_Length = 10 Then
                            Print_Text = Format(Convert.ToDateTime(drjh("chdate").ToString), "dd-MM-yyyy")
                        ElseIf Vari_Length = 11 Then
                            Print_Text = Format(Convert.ToDateTime(drjh("chdate").ToString), "dd-MMM-yyyy")
                        ElseIf Vari_Length = 8 Then
                            Print_Text = Format(Convert.ToDateTime(drjh("chdate").ToString), "dd-MM-yy")
                        ElseIf Vari_Length = 6 Then
                            Print_Text = Format(Convert.ToDateTime(drjh("chdate").ToString), "dd-MMM")
                        ElseIf Vari_Length = 5 Then
                            Print_Text = Format(Convert.ToDateTime(drjh("chdate").ToString), "dd-MM")
                        End If

                    Else
                        If Vari_Length = 10 Then
                            Print_Text = Format(Convert.ToDateTime(drjh("date").ToString), "dd-MM-yyyy")
                        ElseIf Vari_Length = 11 Then
                            Print_Text = Format(Convert.ToDateTime(drjh("date").ToString), "dd-MMM-yyyy")
                        ElseIf Vari_Length = 8 Then
                            Print_Text = Format(Convert.ToDateTime(drjh("date").ToString), "dd-MM-yy")
                        ElseIf Vari_Length = 6 Then
                            Print_Text = Format(Convert.ToDateTime(drjh("date").ToString), "dd-MMM")
                        ElseIf Vari_Length = 5 Then
                            Print_Text = Format(Convert.ToDateTime(drjh("date").ToString), "dd-MM")
                        End If
                    End If
                Case "BH_TPT"
                    Print_Text = Left(drjh("transport").ToString, Vari_Length)
                Case "BH_GRNO"
                    Print_Text = Left(drjh("lrno").ToString, Vari_Length)
                Case "BH_DUEDAYS"
                    Print_Text = Left(drjh("duedays").ToString, Vari_Length)
                Case "BH_DUEDATE"
                    If Vari_Length = 10 Then
                        ' The due date is the bill's date plus duedays days, e.g. duedays 30 gives
                        ' the date 30 days later; unlike BH_DT it has no chdate fallback, and
                        ' Vari_Length picks the pattern in the same way.
                        Print_Text = Format(DateAdd(DateInterval.Day, CDbl(drjh("duedays")), Convert.ToDateTime(drjh("date"))), "dd-MM-yyyy")
                    ElseIf Vari_Length = 11 Then
                        Print_Text = Format(DateAdd(DateInterval.Day, CDbl(drjh("duedays")), Convert.ToDateTime(drjh("date"))), "dd-MMM-yyyy")
                    ElseIf Vari_Length = 8 Then
                        Print_Text = Format(DateAdd(DateInterval.Day, CDbl(drjh("duedays")), Convert.ToDateTime(drjh("date"))), "dd-MM-yy")
                    ElseIf Vari_Length = 6 Then
                        Print_Text = Format(DateAdd(DateInterval.Day, CDbl(drjh("duedays")), Convert.ToDateTime(drjh("date"))), "dd-MMM")
                    ElseIf Vari_Length = 5 Then
                        Print_Text = Format(DateAdd(DateInterval.Day, CDbl(drjh("duedays")), Convert.ToDateTime(drjh("date"))), "dd-MM")
                    End If
                Case "BF_SUBTOTAL"
                    ' The BF_SUBTOTAL to BF_DISA values come from the dis sums, so they cover only
                    ' item lines with the same voucher and vcn as the header row.
                    Print_Text = Format(drjh2("subtotal"), "0." & New String("0", Vari_Deci))
                Case "BF_DISA1"
                    Print_Text = Format(drjh2("itemdiscamo1"), "0." & New String("0", Vari_Deci))
                Case "BF_DISA2"
                    Print_Text = Format(drjh2("itemdiscamo2"), "0." & New String("0", Vari_Deci))
                Case "BF_DISA"
                    Print_Text = Format(drjh2("totalitemdiscamo"), "0." & New String("0", Vari_Deci))
                Case "BF_BDISP1"
                    Print_Text = Format(drjh("addis"), "0." & New String("0", Vari_Deci))
                Case "BF_BDISP2"
                    Print_Text = Format(drjh("bddis"), "0." & New String("0", Vari_Deci))
                Case "BF_BDISA1"
                    Print_Text = Format(drjh("addisamo"), "0." & New String("0", Vari_Deci))
                Case "BF_BDISA2"
                    Print_Text = Format(drjh("bddisamo"), "0." & New String("0", Vari_Deci))
                Case "BF_BDISA"
                    ' Adds the two bill-level discount amounts from the header row, e.g. 10 and 5
                    ' print as "15.00" with Vari_Deci 2.
                    Print_Text = Format(drjh("addisamo") + drjh("bddisamo"), "0." & New String("0", Vari_Deci))
                Case "BF_DIS"
                    ' Total discount also adds the item discounts summed from dis, e.g. 10 + 5 +
                    ' 20 prints as "35.00" with Vari_Deci 2.
                    Print_Text = Format(drjh("addisamo") + drjh("bddisamo") + drjh2("totalitemdiscamo"), "0." & New String("0", Vari_Deci))
                Case "BF_TAXAMO"
                    Print_Text = Format(drjh("taxamo"), "0." & New String("0", Vari_Deci))
                Case "BF_ROUND"
                    Print_Text = Format(drjh("round"), "0." & New String("0", Vari_Deci))
                Case "BF_OTAMO1"
                    Print_Text = Format(drjh("othamt1"), "0." & New String("0", Vari_Deci))
                Case "BF_OTAMO2"
                    Print_Text = Format(drjh("othamt2"), "0." & New String("0", Vari_Deci))
                Case "BF_OTAMO3"
                    Print_Text = Format(drjh("othamt3"), "0." & New String("0", Vari_Deci))
                Case "BF_OTNAME1"
                    Print_Text = Left(drjh("othname1"), Vari_Length)
                Case "BF_OTNAME2"
                    Print_Text = Left(drjh("othname2"), Vari_Length)
                Case "BF_OTNAME3"
                    Print_Text = Left(drjh("othname3"), Vari_Length)
                Case "BF_TAXABLE"
                    Print_Text = Format(drjh("amountt"), "0." & New String("0", Vari_Deci))
                Case "BF_TAXPAID"
                    Print_Text = Format(drjh("amountp"), "0." & New String("0", Vari_Deci))
                Case "BF_EXEMPTED"
                    Print_Text = Format(drjh("amounte"), "0." & New String("0", Vari_Deci))
                Case "BF_TOTAL"
                    ' BF_TOTAL includes round and BF_GTOTAL leaves it out, e.g. final 990, cash
                    ' 10, round 0.4 give 1000.40 and 1000.00.
                    Print_Text = Format(drjh("final") + drjh("cash") + drjh("round"), "0." & New String("0", Vari_Deci))
                Case "BF_GTOTAL"
                    Print_Text = Format(drjh("final") + drjh("cash"), "0." & New String("0", Vari_Deci))
                Case "BF_TOTQTY"
                    ' The quantity totals come from shared variables, not from the queries above,
                    ' so they have to be set before this call.
                    Print_Text = Format(TOTQTY, "0." & New String("0", Vari_Deci))
                Case "BF_TOTQTY1"
                    Print_Text = Format(TOTQTY1, "0." & New String("0", Vari_Deci))
                Case "BF_TOTQTY2"
                    Print_Text = Format(TOTQTY2, "0." & New String("0", Vari_Deci))

                Case "EE_SERNO"
                    ' The EE_ cases read back, from the header row, the columns that
                    ' update_Electric writes.
                    Print_Text = Left(drjh("eltSerNo"), Vari_Length)
                Case "EE_SERDATE"
                    Print_Text = Left(drjh("eltSerDate"), Vari_Length)
                Case "EE_TYPE"
                    Print_Text = Left(drjh("eltType"), Vari_Length)
                Case "EE_MODEL"
                    Print_Text = Left(drjh("eltModel"), Vari_Length)
                Case "EE_HP"
                    Print_Text = Left(drjh("eltHP"), Vari_Length)
                Case "EE_STAGE"
                    Print_Text = Left(drjh("eltStage"), Vari_Length)
                Case "EE_SLNO"
                    Print_Text = Left(drjh("eltSlNo"), Vari_Length)
                Case "EE_INVNO"
                    Print_Text = Left(drjh("eltInvNo"), Vari_Length)
                Case "EE_INVDATE"
                    Print_Text = Left(drjh("eltInvDate"), Vari_Length)
                Case "EE_DEALER"
                    Print_Text = Left(drjh("eltDealer"), Vari_Length)
                Case "EE_PLACE"
                    Print_Text = Left(drjh("eltPlace"), Vari_Length)
                Case "EE_WARNT"
                    Print_Text = Left(drjh("eltWarnt"), Vari_Length)
                Case "EE_MOTONLY"
                    ' The stored code is expanded to words before truncation, e.g. "MO" prints as
                    ' MOTOR ONLY, cut to Vari_Length.
                    Print_Text = Left(IIf(drjh("eltMotOnly") = "MO", "MOTOR ONLY", IIf(drjh("eltMotOnly") = "PO", "PUMP ONLY", "PUMP SET")), Vari_Length)
                Case "EE_FAULT"
                    Print_Text = Left(drjh("eltFault"), Vari_Length)
                Case "EE_SUPVOLT"
                    Print_Text = Left(drjh("eltSupVolt"), Vari_Length)
                Case "EE_RUNVOLT"
                    Print_Text = Left(drjh("eltRunVolt"), Vari_Length)
                Case "EE_CURAMP"
                    Print_Text = Left(drjh("eltCurAmp"), Vari_Length)
                Case "EE_DROPVOLT"
                    Print_Text = Left(drjh("eltDropVolt"), Vari_Length)
                Case "EE_REMARK"
                    Print_Text = Left(drjh("eltRemark"), Vari_Length)
                Case "EE_TPT"
                    Print_Text = Left(drjh("eltTpt"), Vari_Length)
                Case "EE_LRNO"
                    Print_Text = Left(drjh("eltLrNo"), Vari_Length)
                Case "EE_LRDT"
                    Print_Text = Left(drjh("eltLrDate"), Vari_Length)
                Case "EE_COPY"
                    Print_Text = Left(drjh("eltCopy"), Vari_Length)
                Case "EE_COUPEN"
                    Print_Text = Left(drjh("eltCoupen"), Vari_Length)
                Case "EE_PAD"
                    Print_Text = Left(drjh("eltPad"), Vari_Length)


                ' An unrecognised variable name prints as an empty string.
                Case Else
                    Print_Text = ""
            End Select


        Catch ex As Exception
            ' Any failure is shown as the full exception text in a message box and is not
            ' rethrown, so printing goes on.
            MsgBox(ex.ToString)
        Finally
            cn.Close()
        End Try


    End Sub

    ''' <summary>
    ''' Adds 27 text(250) columns to MDIS in one ALTER TABLE statement, including eltPumpOnly and
    ''' eltPumpSet.
    ''' </summary>
    Public Sub ELECTRIC_TABLE_CREATE()
        ' If any step fails, for instance because the columns already exist, the error is skipped
        ' with no message and execution moves on to the next line.
        On Error Resume Next
        Dim cn As New OleDb.OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Dim strSql As String = "alter table MDIS " & _
                                " add column eltSerNo text(250)," & _
                                " eltSerDate text(250)," & _
                                " eltType text(250)," & _
                                " eltModel text(250)," & _
                                " eltHP text(250)," & _
                                " eltStage text(250)," & _
                                " eltSlNo text(250)," & _
                                " eltInvNo text(250)," & _
                                " eltInvDate text(250)," & _
                                " eltDealer text(250)," & _
                                " eltPlace text(250)," & _
                                " eltWarnt text(250)," & _
                                " eltMotOnly text(250)," & _
                                " eltPumpOnly text(250)," & _
                                " eltPumpSet text(250)," & _
                                " eltFault text(250)," & _
                                " eltSupVolt text(250)," & _
                                " eltRunVolt text(250)," & _
                                " eltCurAmp text(250)," & _
                                " eltDropVolt  text(250)," & _
                                " eltRemark text(250)," & _
                                " eltTpt text(250)," & _
                                " eltLrno text(250)," & _
                                " eltLrDate text(250)," & _
                                " eltCopy text(250)," & _
                                " eltCoupen text(250)," & _
                                " eltPad  text(250)"

        ' The command runs on the connection opened above, which is closed right after it.
        Dim cmd As New OleDb.OleDbCommand(strSql, cn)
        cmd.ExecuteNonQuery()
        cn.Close()

    End Sub



End Module
