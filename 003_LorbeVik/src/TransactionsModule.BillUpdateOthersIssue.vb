' Posts an issue bill's accounting lines into the vouchers table, and adds sale-type rows to
' supportall, through OleDb. BillUpdate_Accounts_OthersIssue reads the first row of the bill table
' and picks a set of voucher lines by its status. The choices are CASH, SPLIT or anything else. It
' then writes a closing line for party code 177 whose amount is cash plus final. Every line is its
' own parameterized insert that opens and closes the one connection, and the inner Try blocks
' discard errors so that later inserts still run. InsertInto_SupportAll_SaleTypes writes one
' supportall row on a connection that the caller passes in.
Imports System.Data.OleDb
Partial Module TransactionsModule

    ''' <summary>
    ''' Every line written here copies voucher, chDate, challan (as remark), mr, ceby, cedt, cmby
    ''' and cmdt from the same bill row. Each line also gets book "L", type "YA", syncs "N" and no5
    ''' 1, so lines from one call differ only in pcode, pcode1, the Dr/Cr side, the amount and the
    ''' entry number.
    ''' </summary>
    Public Sub BillUpdate_Accounts_OthersIssue(ByVal mdisDt As DataTable, ByRef voucherno As Double, ByVal entryno As String)
        Try

            Dim st As String = "L"    ' for vouchers table
            Dim tpe As String = "YA"  ' for vouchers table
            Dim jobcode2 As String = ""
            Dim code As String = ""
            Dim us As String = ""
            Dim vehno As String = ""
            Dim drv As String = ""
            ' entryCounter numbers the entries within this call, starting at 1. It goes up before each
            ' insert, and e_no and eno always get the same value. CASH with a party other than
            ' 2001 gives entries 1 to 3, CASH with party 2001 gives 1 and 2, SPLIT gives 1 to 3,
            ' and any other status gives 1 and 2.
            Dim entryCounter As Double = 0
            Dim debdd As New DataSet
            Dim coddd As New DataSet
            Dim cod As New DataSet
            Dim desc As New DataSet
            Dim jobcode As String = String.Empty
            Dim jobdesc As String = String.Empty
            ' Only the first row is read. An empty table throws here, and the outer Catch shows
            ' the error text in a message box before anything is written.
            Dim drMdis As DataRow = mdisDt.Rows(0)
            ' One connection serves every insert below. Each insert opens it just before
            ' ExecuteNonQuery and closes it right after, because OleDbConnection.Open throws if
            ' the connection is already open.
            Dim myCon As New OleDbConnection, myCmd As OleDbCommand
            myCon.ConnectionString = connectionString

            ' The status test is an exact, case-sensitive string match. Any other value, such as
            ' "cash" or an empty status, goes to the final Else branch.
            If drMdis("status").ToString = "CASH" Then

                Try

                    ' When the party is not 2001, a zero-amount Dr line for the party, with pcode1
                    ' 2001, comes first. The 2001 line below then takes the next entry number.
                    If drMdis("codep").ToString <> "2001" Then
                        myCmd = New OleDbCommand
                        myCmd.Connection = myCon
                        ' OleDb binds the ? placeholders by position, not by name, so the
                        ' AddWithValue calls must follow the column list exactly. The @ names are
                        ' only labels, and reordering a call silently moves its value into another
                        ' column.
                        myCmd.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,mr,syncs,gene1,ccode,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        myCmd.Parameters.AddWithValue("@voucher", drMdis("voucher"))
                        myCmd.Parameters.AddWithValue("@pcode", drMdis("codep").ToString)
                        ' Convert.ToDateTime throws on a null or unparsable chDate. The enclosing
                        ' inner Try then skips the rest of its inserts, and the 177 line below
                        ' still runs.
                        myCmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(drMdis("chDate")))
                        myCmd.Parameters.AddWithValue("@cd", "Dr")
                        ' Debit and credit are both 0 here whatever the bill amounts are, so this
                        ' line carries no value.
                        myCmd.Parameters.AddWithValue("@debit", 0)
                        myCmd.Parameters.AddWithValue("@credit", 0)
                        myCmd.Parameters.AddWithValue("@pcode1", "2001")
                        myCmd.Parameters.AddWithValue("@ceby", drMdis("ceby"))
                        myCmd.Parameters.AddWithValue("@cdt", drMdis("cedt"))
                        myCmd.Parameters.AddWithValue("@cmby", drMdis("cmby"))
                        myCmd.Parameters.AddWithValue("@mdt", drMdis("cmdt"))
                        entryCounter += 1
                        myCmd.Parameters.AddWithValue("@e_no", entryCounter)
                        myCmd.Parameters.AddWithValue("@eno", entryCounter)
                        myCmd.Parameters.AddWithValue("@book", st)
                        myCmd.Parameters.AddWithValue("@type", tpe)
                        myCmd.Parameters.AddWithValue("@remark", drMdis("challan"))
                        myCmd.Parameters.AddWithValue("@remark1", "")
                        myCmd.Parameters.AddWithValue("@mr", drMdis("mr"))
                        myCmd.Parameters.AddWithValue("@syncs", "N")
                        ' Concatenating String.Empty turns a DBNull gene1 or ccode into an empty
                        ' string, so the parameter is never DBNull.
                        myCmd.Parameters.AddWithValue("@gene1", drMdis("gene1") & String.Empty)
                        myCmd.Parameters.AddWithValue("@ccode", drMdis("ccode") & String.Empty)
                        myCmd.Parameters.AddWithValue("@no5", 1)
                        ' The connection is opened and closed around each single insert, with no
                        ' transaction. Lines that were already written stay in the table if a
                        ' later insert fails.
                        myCon.Open()
                        myCmd.ExecuteNonQuery()
                        myCon.Close()
                    End If

                    ' Both CASH cases write this 2001 line, and its amount comes from the cash
                    ' column.
                    myCmd = New OleDbCommand
                    myCmd.Connection = myCon
                    myCmd.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,mr,syncs,gene1,ccode,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                    myCmd.Parameters.AddWithValue("@voucher", drMdis("voucher"))
                    myCmd.Parameters.AddWithValue("@pcode", "2001")
                    myCmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(drMdis("chDate")))
                    ' Val reads the text form, and & String.Empty makes a null cash read as 0.
                    ' Zero and negative cash both fall to the Cr side.
                    If Val(drMdis("cash") & String.Empty) > 0 Then
                        myCmd.Parameters.AddWithValue("@cd", "Dr")
                        ' The amount is rounded to stp_deci places and the sign is dropped. For
                        ' example, cash 150.456 with stp_deci 2 gives Dr debit 150.46. Cash -20
                        ' takes the Else branch instead and gives Cr credit 20.
                        myCmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(drMdis("cash")), stp_deci)))
                        myCmd.Parameters.AddWithValue("@credit", 0)
                    Else
                        myCmd.Parameters.AddWithValue("@cd", "Cr")
                        myCmd.Parameters.AddWithValue("@debit", 0)
                        myCmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(drMdis("cash")), stp_deci)))
                    End If
                    ' The counter-party of the 2001 line is the bill's party. When the party is
                    ' itself 2001, code 177 is used instead, so pcode and pcode1 never match.
                    If drMdis("codep").ToString <> "2001" Then

                        myCmd.Parameters.AddWithValue("@pcode1", drMdis("codep"))
                    Else

                        myCmd.Parameters.AddWithValue("@pcode1", "177")
                    End If

                    myCmd.Parameters.AddWithValue("@ceby", drMdis("ceby"))
                    myCmd.Parameters.AddWithValue("@cdt", drMdis("cedt"))
                    myCmd.Parameters.AddWithValue("@cmby", drMdis("cmby"))
                    myCmd.Parameters.AddWithValue("@mdt", drMdis("cmdt"))
                    entryCounter += 1
                    myCmd.Parameters.AddWithValue("@e_no", entryCounter)
                    myCmd.Parameters.AddWithValue("@eno", entryCounter)
                    myCmd.Parameters.AddWithValue("@book", st)
                    myCmd.Parameters.AddWithValue("@type", tpe)
                    myCmd.Parameters.AddWithValue("@remark", drMdis("challan"))
                    myCmd.Parameters.AddWithValue("@remark1", "")
                    myCmd.Parameters.AddWithValue("@mr", drMdis("mr"))
                    myCmd.Parameters.AddWithValue("@syncs", "N")
                    myCmd.Parameters.AddWithValue("@gene1", drMdis("gene1") & String.Empty)
                    myCmd.Parameters.AddWithValue("@ccode", drMdis("ccode") & String.Empty)
                    myCmd.Parameters.AddWithValue("@no5", 1)
                    myCon.Open()
                    myCmd.ExecuteNonQuery()
                    myCon.Close()
                Catch ex As Exception


                End Try

            ElseIf drMdis("status").ToString = "SPLIT" Then
                Try


                    ' SPLIT writes two lines. First comes a 2001 line for the cash amount with the
                    ' party as pcode1. Then comes a party line for the final amount with 2001 as
                    ' pcode1. Both sit in one Try, so a failure in the first skips the second.
                    myCmd = New OleDbCommand
                    myCmd.Connection = myCon
                    myCmd.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,mr,syncs,gene1,ccode,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                    myCmd.Parameters.AddWithValue("@voucher", drMdis("voucher"))
                    myCmd.Parameters.AddWithValue("@pcode", "2001")
                    myCmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(drMdis("chDate")))
                    If Val(drMdis("cash") & String.Empty) > 0 Then
                        myCmd.Parameters.AddWithValue("@cd", "Dr")
                        myCmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(drMdis("cash")), stp_deci)))
                        myCmd.Parameters.AddWithValue("@credit", 0)
                    Else
                        myCmd.Parameters.AddWithValue("@cd", "Cr")
                        myCmd.Parameters.AddWithValue("@debit", 0)
                        myCmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(drMdis("cash")), stp_deci)))
                    End If
                    myCmd.Parameters.AddWithValue("@pcode1", drMdis("codep"))
                    myCmd.Parameters.AddWithValue("@ceby", drMdis("ceby"))
                    myCmd.Parameters.AddWithValue("@cdt", drMdis("cedt"))
                    myCmd.Parameters.AddWithValue("@cmby", drMdis("cmby"))
                    myCmd.Parameters.AddWithValue("@mdt", drMdis("cmdt"))
                    entryCounter += 1
                    myCmd.Parameters.AddWithValue("@e_no", entryCounter)
                    myCmd.Parameters.AddWithValue("@eno", entryCounter)
                    myCmd.Parameters.AddWithValue("@book", st)
                    myCmd.Parameters.AddWithValue("@type", tpe)
                    myCmd.Parameters.AddWithValue("@remark", drMdis("challan"))
                    myCmd.Parameters.AddWithValue("@remark1", "")
                    myCmd.Parameters.AddWithValue("@mr", drMdis("mr"))
                    myCmd.Parameters.AddWithValue("@syncs", "N")
                    myCmd.Parameters.AddWithValue("@gene1", drMdis("gene1") & String.Empty)
                    myCmd.Parameters.AddWithValue("@ccode", drMdis("ccode") & String.Empty)
                    myCmd.Parameters.AddWithValue("@no5", 1)
                    myCon.Open()
                    myCmd.ExecuteNonQuery()
                    myCon.Close()

                    myCmd = New OleDbCommand
                    myCmd.Connection = myCon
                    myCmd.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,mr,syncs,gene1,ccode,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                    myCmd.Parameters.AddWithValue("@voucher", drMdis("voucher"))
                    myCmd.Parameters.AddWithValue("@pcode", drMdis("codep").ToString)
                    myCmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(drMdis("chDate")))
                    ' The party line follows the same sign rule on final. Final 80 gives Dr debit
                    ' 80, final -80 gives Cr credit 80, and an empty final gives Cr credit 0.
                    If Val(drMdis("final") & String.Empty) > 0 Then
                        myCmd.Parameters.AddWithValue("@cd", "Dr")
                        myCmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(drMdis("final")), stp_deci)))
                        myCmd.Parameters.AddWithValue("@credit", 0)
                    Else
                        myCmd.Parameters.AddWithValue("@cd", "Cr")
                        myCmd.Parameters.AddWithValue("@debit", 0)
                        myCmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(drMdis("final")), stp_deci)))
                    End If
                    myCmd.Parameters.AddWithValue("@pcode1", "2001")
                    myCmd.Parameters.AddWithValue("@ceby", drMdis("ceby"))
                    myCmd.Parameters.AddWithValue("@cdt", drMdis("cedt"))
                    myCmd.Parameters.AddWithValue("@cmby", drMdis("cmby"))
                    myCmd.Parameters.AddWithValue("@mdt", drMdis("cmdt"))
                    entryCounter += 1
                    myCmd.Parameters.AddWithValue("@e_no", entryCounter)
                    myCmd.Parameters.AddWithValue("@eno", entryCounter)
                    myCmd.Parameters.AddWithValue("@book", st)
                    myCmd.Parameters.AddWithValue("@type", tpe)
                    myCmd.Parameters.AddWithValue("@remark", drMdis("challan"))
                    myCmd.Parameters.AddWithValue("@remark1", "")
                    myCmd.Parameters.AddWithValue("@mr", drMdis("mr"))
                    myCmd.Parameters.AddWithValue("@syncs", "N")
                    myCmd.Parameters.AddWithValue("@gene1", drMdis("gene1") & String.Empty)
                    myCmd.Parameters.AddWithValue("@ccode", drMdis("ccode") & String.Empty)
                    myCmd.Parameters.AddWithValue("@no5", 1)
                    myCon.Open()
                    myCmd.ExecuteNonQuery()
                    myCon.Close()
                Catch ex As Exception

                End Try
            Else

                Try
                    ' Any other status writes a single party line for the final amount with 177 as
                    ' pcode1. No 2001 line is written and the cash column is not read in this
                    ' branch.
                    myCmd = New OleDbCommand
                    myCmd.Connection = myCon
                    myCmd.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,mr,syncs,gene1,ccode,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                    myCmd.Parameters.AddWithValue("@voucher", drMdis("voucher"))
                    myCmd.Parameters.AddWithValue("@pcode", drMdis("codep").ToString)
                    myCmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(drMdis("chDate")))
                    If Val(drMdis("final") & String.Empty) > 0 Then
                        myCmd.Parameters.AddWithValue("@cd", "Dr")
                        myCmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(drMdis("final")), stp_deci)))
                        myCmd.Parameters.AddWithValue("@credit", 0)
                    Else
                        myCmd.Parameters.AddWithValue("@cd", "Cr")
                        myCmd.Parameters.AddWithValue("@debit", 0)
                        myCmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(drMdis("final")), stp_deci)))
                    End If
                    ' Here 177 is the counter-party, matching the pcode of the line written after
                    ' the branch.
                    myCmd.Parameters.AddWithValue("@pcode1", "177")
                    myCmd.Parameters.AddWithValue("@ceby", drMdis("ceby"))
                    myCmd.Parameters.AddWithValue("@cdt", drMdis("cedt"))
                    myCmd.Parameters.AddWithValue("@cmby", drMdis("cmby"))
                    myCmd.Parameters.AddWithValue("@mdt", drMdis("cmdt"))
                    entryCounter += 1
                    myCmd.Parameters.AddWithValue("@e_no", entryCounter)
                    myCmd.Parameters.AddWithValue("@eno", entryCounter)
                    myCmd.Parameters.AddWithValue("@book", st)
                    myCmd.Parameters.AddWithValue("@type", tpe)
                    myCmd.Parameters.AddWithValue("@remark", drMdis("challan"))
                    myCmd.Parameters.AddWithValue("@remark1", "")
                    myCmd.Parameters.AddWithValue("@mr", drMdis("mr"))
                    myCmd.Parameters.AddWithValue("@syncs", "N")
                    myCmd.Parameters.AddWithValue("@gene1", drMdis("gene1") & String.Empty)
                    myCmd.Parameters.AddWithValue("@ccode", drMdis("ccode") & String.Empty)
                    myCmd.Parameters.AddWithValue("@no5", 1)
                    myCon.Open()
                    myCmd.ExecuteNonQuery()
                    myCon.Close()
                Catch ex As Exception

                End Try

            End If

            '' for supplier insertion

            Try
                ' This 177 line is written after every branch in its own Try, so it still runs
                ' when the branch inserts failed. Its entry number comes after the last number the
                ' branch used, even if those inserts threw.
                myCmd = New OleDbCommand
                myCmd.Connection = myCon
                myCmd.CommandText = "Insert into vouchers(voucher,pcode,e_date,cd,debit,credit,pcode1,ceby,cdt,cmby,mdt,e_no,eno,book,[type],remark,remark1,mr,syncs,gene1,ccode,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                myCmd.Parameters.AddWithValue("@voucher", drMdis("voucher"))
                myCmd.Parameters.AddWithValue("@pcode", "177")
                myCmd.Parameters.AddWithValue("@e_date", Convert.ToDateTime(drMdis("chDate")))
                ' The sign test uses cash plus final and puts a positive total on the Cr side, the
                ' opposite of the 2001 and party lines above. For example, cash 100 and final 50
                ' give Cr credit 150. Cash -30 and final 10 sum to -20 and give Dr debit 20. Both
                ' empty give Dr debit 0.
                If Val(drMdis("cash") & String.Empty) + Val(drMdis("final") & String.Empty) > 0 Then

                    myCmd.Parameters.AddWithValue("@cd", "Cr")
                    myCmd.Parameters.AddWithValue("@debit", 0)
                    myCmd.Parameters.AddWithValue("@credit", Math.Abs(Math.Round(Val(drMdis("final")) + Val(drMdis("cash")), stp_deci)))
                Else

                    myCmd.Parameters.AddWithValue("@cd", "Dr")
                    myCmd.Parameters.AddWithValue("@debit", Math.Abs(Math.Round(Val(drMdis("final")) + Val(drMdis("cash")), stp_deci)))
                    myCmd.Parameters.AddWithValue("@credit", 0)

                End If
                ' The 177 line points back to the party through pcode1, even when the party is
                ' 2001.
                myCmd.Parameters.AddWithValue("@pcode1", drMdis("codep").ToString)
                myCmd.Parameters.AddWithValue("@ceby", drMdis("ceby"))
                myCmd.Parameters.AddWithValue("@cdt", drMdis("cedt"))
                myCmd.Parameters.AddWithValue("@cmby", drMdis("cmby"))
                myCmd.Parameters.AddWithValue("@mdt", drMdis("cmdt"))
                entryCounter += 1
                myCmd.Parameters.AddWithValue("@e_no", entryCounter)
                myCmd.Parameters.AddWithValue("@eno", entryCounter)
                myCmd.Parameters.AddWithValue("@book", st)
                myCmd.Parameters.AddWithValue("@type", tpe)
                myCmd.Parameters.AddWithValue("@remark", drMdis("challan"))
                myCmd.Parameters.AddWithValue("@remark1", "")
                myCmd.Parameters.AddWithValue("@mr", drMdis("mr"))
                myCmd.Parameters.AddWithValue("@syncs", "N")
                myCmd.Parameters.AddWithValue("@gene1", drMdis("gene1") & String.Empty)
                myCmd.Parameters.AddWithValue("@ccode", drMdis("ccode") & String.Empty)
                myCmd.Parameters.AddWithValue("@no5", 1)
                myCon.Open()
                myCmd.ExecuteNonQuery()
                myCon.Close()
            Catch ex As Exception

            End Try

        Catch ex As Exception
            ' Only errors outside the inner Try blocks reach here, such as an empty table or a
            ' missing status or codep column. Insert errors inside the branches are discarded
            ' without notice.
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes one supportall row from the arguments. saleshortcode goes to code and taxtype to
    ''' [type]. gstgcode, gstlcode and gstname go to misc1, misc2 and misc3, gstper goes to iper,
    ''' and stype goes to misc4.
    ''' </summary>
    Public Sub InsertInto_SupportAll_SaleTypes(ByVal myCon2 As OleDb.OleDbConnection, ByVal saleshortcode As String, ByVal parnam As String, ByVal sgcode As String, ByVal scode As String, ByVal sname As String, ByVal tgcode As String, ByVal tcode As String, ByVal tname As String, ByVal tax As Double, ByVal taxtype As String, ByVal syncs As String, ByVal onbases As String, ByVal gstgcode As String, ByVal gstlcode As String, ByVal gstper As Double, ByVal gstname As String, ByVal stype As String)

        ''------------------------------------- Sale Types Supportall Logic ---------------------------
        Try
            Dim xx As New OleDbCommand
            ' The placeholders are bound by position, so the AddWithValue calls below must keep
            ' the column order. misc3 is bound before iper even though gstper comes before gstname
            ' in the argument list.
            Dim myCmd5 As New OleDbCommand With {
                .Connection = myCon2,
                .CommandText = "Insert into supportall(code,parnam,sgcode,scode,sname,tgcode,tcode,tname,tax,[type],syncs,onbases,misc1,misc2,misc3,iper,misc4) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
            }
            myCmd5.Parameters.AddWithValue("@code", saleshortcode)
            myCmd5.Parameters.AddWithValue("@parnam", parnam)
            myCmd5.Parameters.AddWithValue("@sgcode", sgcode)
            myCmd5.Parameters.AddWithValue("@scode", scode)
            myCmd5.Parameters.AddWithValue("@sname", sname)
            myCmd5.Parameters.AddWithValue("@tgcode", tgcode)
            myCmd5.Parameters.AddWithValue("@tcode", tcode)
            myCmd5.Parameters.AddWithValue("@tname", tname)
            myCmd5.Parameters.AddWithValue("@tax", tax)
            myCmd5.Parameters.AddWithValue("@type", taxtype)
            myCmd5.Parameters.AddWithValue("@syncs", syncs)
            myCmd5.Parameters.AddWithValue("@onbases", onbases)
            myCmd5.Parameters.AddWithValue("@misc1", gstgcode)
            myCmd5.Parameters.AddWithValue("@misc2", gstlcode)
            myCmd5.Parameters.AddWithValue("@misc3", gstname)
            myCmd5.Parameters.AddWithValue("@iper", gstper)
            myCmd5.Parameters.AddWithValue("@misc4", stype)
            ' The caller's connection must be closed on entry, since Open on an open connection
            ' throws. That error falls into the empty outer Catch, so no row is inserted and the
            ' caller is not told.
            myCon2.Open()
            Try
                myCmd5.ExecuteNonQuery()
            Finally
                ' Finally closes the caller's connection even when the insert throws, so the
                ' caller always gets it back closed once Open has succeeded. The insert error
                ' itself is then discarded by the outer Catch.
                myCon2.Close()
            End Try
        Catch ex As Exception

        End Try
    End Sub

End Module
