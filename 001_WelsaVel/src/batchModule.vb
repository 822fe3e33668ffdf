''' <summary>
''' Writes batch records to the probat table through OleDb, with BatchClass carrying one row's
''' values and its nested tax, rate, balance and per-store objects. BatchInsertFunction inserts the
''' same row into each company database picked from CompDT. It derives each connection string from
''' the shared connectionString and adds four columns for each store listed in dtSupportAll.
''' BatchUpdateFunction updates a row in the current database only, choosing its WHERE clause from
''' comptype and Setting flags. Both rely on OleDb's positional ? placeholders, so parameters must
''' be added in exactly the order the placeholders appear in the SQL text.
''' </summary>
Module batchModule
    ''' <summary>
    ''' Holds one probat row. The insert passes the string-typed fields as they are, while the
    ''' update runs Val over Mini, Maxi and some tax and rate fields first.
    ''' </summary>
    Public Class BatchClass
        ''' <summary>
        ''' The update concatenates Code straight into its WHERE text, so the value's text form
        ''' becomes part of the SQL.
        ''' </summary>
        Public Property Code As Double
        Public Property Status As String
        Public Property Online As String
        Public Property Name As String
        Public Property Barcode As String
        Public Property Barcode2 As String
        Public Property Batchno As String
        Public Property Misc1 As String
        ''' <summary>
        ''' An unset Date keeps its default value, which both functions compare against #12:00:00
        ''' AM# and write as NULL. Mfd is handled the same way.
        ''' </summary>
        Public Property Exp As Date
        Public Property Mfd As Date
        Public Property Billname As String
        Public Property Product As String
        Public Property Packing As String
        Public Property Pack As String
        Public Property Unit As String
        Public Property Unit2 As String
        Public Property [Decimal] As String
        Public Property Smscode As String
        Public Property Sph As String
        Public Property Cyl As String
        Public Property Axis As String
        Public Property Addd As String
        Public Property Syncs As String
        Public Property WtQty As String
        Public Property HtQty As String
        Public Property Mini As String
        Public Property Maxi As String
        Public Property Rackno As String

        Public Property OlnQty As String
        Public Property OpcsQty As String
        Public Property RlnQty As String
        Public Property RpcsQty As String
        Public Property IlnQty As String
        Public Property IpcsQty As String
        Public Property BlnQty As String
        Public Property BpcsQty As String


        ''' <summary>
        ''' When greater than zero, the update adds a tempId condition to its filter. Zero or less
        ''' leaves that condition out.
        ''' </summary>
        Public Property Tempid As Double
        ''' <summary>
        ''' In the default update branch this value, not Batchno, fills the batchno=? filter, so a
        ''' batch can be renamed: Oldbatchno "A1" finds the row and Batchno "A2" is written.
        ''' </summary>
        Public Property Oldbatchno As String

        ''' <summary>
        ''' These are created with the instance, so the nested reads in both functions work without
        ''' assigning them first, unless a caller replaces one with Nothing.
        ''' </summary>
        Public Property Taxes As New ItemTaxesClass
        Public Property Rates As New ItemRatesClass
        Public Property Balances As New ItemBalancesClass

        ''' <summary>
        ''' During insert, each entry is matched to a store column group by its Store value. The
        ''' update does not touch these columns.
        ''' </summary>
        Public Property StoreBalances As New List(Of StoreWiseItemBalanceClass)
    End Class
    Public checkbatchmodify As Object
    Public batchno As Object
    Public batpacking As String
    Public checknewbatch As Short

    ''' <summary>
    ''' Inserts the batch into each matched company database in turn, opening and closing a separate
    ''' connection per database inside the loop.
    ''' </summary>
    Public Sub BatchInsertFunction(myBatchClass As BatchClass)

        Dim myConnection As New OleDb.OleDbConnection
        myConnection.ConnectionString = connectionString

        Dim myCommand1 As OleDb.OleDbCommand
        Dim sqlstr As String = String.Empty
        Dim sqlstr1 As String = String.Empty
        ' A failure here is swallowed and leaves the suffixes as far as they were built, so the
        ' insert may carry only the fixed columns.
        Try
            ' Stores in this selection get four balance columns each, sorted by scode. The same
            ' filter and sort are repeated when values are added, so columns and values line up.
            ' With stores P and Q the suffix becomes ,STO_P,STOf_P,STQ_P,STF_P,STO_Q,... with
            ' eight extra ? marks.
            Dim dr() As DataRow = dtSupportAll.Select("sgcode='GODWON' and scode<>'Z' and scode<>'Y'", "scode")
            For Each r In dr
                sqlstr &= ",STO_" & r("scode") & ",STOf_" & r("scode") & ",STQ_" & r("scode") & ",STF_" & r("scode") & ""

                sqlstr1 &= ",?,?,?,?"
            Next
        Catch ex As Exception

        End Try
        Dim sqlcheck = String.Empty
        ' With a common database, company rows are matched by the current financial year dates in
        ' dd-MM-yyyy text form. Otherwise only the row whose id equals compid matches. Both
        ' require type 'ZZZZZYYYY'.
        If commonDatabase Then
            sqlcheck = "compfrom='" & Format(financialyearfrom, "dd-MM-yyyy") & "' and compto='" & Format(financialyearto, "dd-MM-yyyy") & "' AND type='ZZZZZYYYY'"
        Else
            sqlcheck = "id='" & compid & "' and type='ZZZZZYYYY'"
        End If
        Dim myConnection1 As New OleDb.OleDbConnection
        For Each db As DataRow In CompDT.Select(sqlcheck)
            Dim connString As String = String.Empty
            ' Switches the target database by replacing the current company id in the connection
            ' string. The separator is an underscore for server data and a hyphen otherwise. With
            ' compid 5 and row id 7, hms_5 becomes hms_7. If the pattern is absent, the string is
            ' unchanged.
            If DataFrom = "server" Then
                connString = Replace(connectionString, "hms_" & compid, "hms_" & db("id"))
            Else
                connString = Replace(connectionString, "hms-" & compid, "hms-" & db("id"))
            End If


            myConnection1 = New OleDb.OleDbConnection
            myConnection1.ConnectionString = connString
            ' The open happens before the Try. If it fails, the exception leaves the method and no
            ' later database is processed.
            myConnection1.Open()
            Try


            myCommand1 = New OleDb.OleDbCommand
            myCommand1.Connection = myConnection1

            With myBatchClass


                ' There are 76 fixed columns, each with a ? mark, followed by the store suffixes
                ' built above. This column order fixes the order of every AddWithValue below.
                myCommand1.CommandText = "insert into probat(code,[status],[online],[name],barcode,barcode2,batchno,misc1,exp,mfd,billname,product,packing,pack,unit,unit2,[decimal],smscode,taxl,saltax,salinex,taxc,purtax,purinex,prate,lprate,mrp,ratea,rateb,ratec,rated,ratee,ratef,rateg,rateh,ratei,sph,cyl,axis,addd,syncs,wtQty,htQty,mini,maxi,rackno,opening,balance,freeope,freebal,o_y,b_y,o_a,o_b,o_c,o_d,b_a,b_b,b_c,b_d,fo_a,fo_b,fo_c,fo_d,fb_a,fb_b,fb_c,fb_d,OlnQty,OpcsQty,RlnQty,RpcsQty,IlnQty,IpcsQty,BlnQty,BpcsQty" & sqlstr & ") values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?" & sqlstr1 & ")"

                ' OleDb binds these by position, not by the names given here.
                myCommand1.Parameters.AddWithValue("@code", .Code)
                myCommand1.Parameters.AddWithValue("@status", .Status)
                myCommand1.Parameters.AddWithValue("@online", .Online)
                myCommand1.Parameters.AddWithValue("@name", .Name)
                myCommand1.Parameters.AddWithValue("@barcode", .Barcode)
                myCommand1.Parameters.AddWithValue("@barcode2", .Barcode2)
                myCommand1.Parameters.AddWithValue("@batchno", .Batchno)
                myCommand1.Parameters.AddWithValue("@misc1", .Misc1)
                ' A value is added in both branches, so the positions of the parameters after it
                ' do not shift.
                If .Exp = #12:00:00 AM# Then
                    myCommand1.Parameters.AddWithValue("@exp", DBNull.Value)
                Else
                    myCommand1.Parameters.AddWithValue("@exp", .Exp)
                End If
                If .Mfd = #12:00:00 AM# Then
                    myCommand1.Parameters.AddWithValue("@mfd", DBNull.Value)
                Else
                    myCommand1.Parameters.AddWithValue("@mfd", .Mfd)
                End If
                myCommand1.Parameters.AddWithValue("@billname", .Billname)
                myCommand1.Parameters.AddWithValue("@product", .Product)
                myCommand1.Parameters.AddWithValue("@packing", .Packing)
                myCommand1.Parameters.AddWithValue("@pack", .Pack)
                myCommand1.Parameters.AddWithValue("@unit", .Unit)
                myCommand1.Parameters.AddWithValue("@unit2", .Unit2)
                myCommand1.Parameters.AddWithValue("@decimal", .Decimal)
                myCommand1.Parameters.AddWithValue("@smscode", .Smscode)
                myCommand1.Parameters.AddWithValue("@taxl", .Taxes.Taxl)
                myCommand1.Parameters.AddWithValue("@saltax", .Taxes.Saltax)
                myCommand1.Parameters.AddWithValue("@salinex", .Taxes.Salinex)
                myCommand1.Parameters.AddWithValue("@taxc", .Taxes.Taxc)
                myCommand1.Parameters.AddWithValue("@purtax", .Taxes.Purtax)
                myCommand1.Parameters.AddWithValue("@purinex", .Taxes.Purinex)
                myCommand1.Parameters.AddWithValue("@prate", .Rates.Prate)
                myCommand1.Parameters.AddWithValue("@lprate", .Rates.Lprate)
                myCommand1.Parameters.AddWithValue("@mrp", .Rates.Mrp)
                myCommand1.Parameters.AddWithValue("@ratea", .Rates.Ratea)
                myCommand1.Parameters.AddWithValue("@rateb", .Rates.Rateb)
                myCommand1.Parameters.AddWithValue("@ratec", .Rates.Ratec)
                myCommand1.Parameters.AddWithValue("@rated", .Rates.Rated)
                myCommand1.Parameters.AddWithValue("@ratee", .Rates.Ratee)
                myCommand1.Parameters.AddWithValue("@ratef", .Rates.Ratef)
                myCommand1.Parameters.AddWithValue("@rateg", .Rates.Rateg)
                myCommand1.Parameters.AddWithValue("@rateh", .Rates.Rateh)
                myCommand1.Parameters.AddWithValue("@ratei", .Rates.Ratei)
                myCommand1.Parameters.AddWithValue("@sph", .Sph)
                myCommand1.Parameters.AddWithValue("@cyl", .Cyl)
                myCommand1.Parameters.AddWithValue("@axis", .Axis)
                myCommand1.Parameters.AddWithValue("@addd", .Addd)
                myCommand1.Parameters.AddWithValue("@syncs", .Syncs)
                myCommand1.Parameters.AddWithValue("@wtQty", .WtQty)
                myCommand1.Parameters.AddWithValue("@htQty", .HtQty)
                myCommand1.Parameters.AddWithValue("@mini", .Mini)
                myCommand1.Parameters.AddWithValue("@maxi", .Maxi)
                myCommand1.Parameters.AddWithValue("@rackno", .Rackno)
                myCommand1.Parameters.AddWithValue("@opening", .Balances.Opening)
                myCommand1.Parameters.AddWithValue("@balance", .Balances.Balance)
                myCommand1.Parameters.AddWithValue("@freeope", .Balances.Freeope)
                myCommand1.Parameters.AddWithValue("@freebal", .Balances.Freebal)
                myCommand1.Parameters.AddWithValue("@o_y", .Balances.O_y)
                myCommand1.Parameters.AddWithValue("@b_y", .Balances.B_y)
                myCommand1.Parameters.AddWithValue("@o_a", .Balances.O_a)
                myCommand1.Parameters.AddWithValue("@o_b", .Balances.O_b)
                myCommand1.Parameters.AddWithValue("@o_c", .Balances.O_c)
                myCommand1.Parameters.AddWithValue("@o_d", .Balances.O_d)
                myCommand1.Parameters.AddWithValue("@b_a", .Balances.B_a)
                myCommand1.Parameters.AddWithValue("@b_b", .Balances.B_b)
                myCommand1.Parameters.AddWithValue("@b_c", .Balances.B_c)
                myCommand1.Parameters.AddWithValue("@b_d", .Balances.B_d)
                myCommand1.Parameters.AddWithValue("@fo_a", .Balances.Fo_a)
                myCommand1.Parameters.AddWithValue("@fo_b", .Balances.Fo_b)
                myCommand1.Parameters.AddWithValue("@fo_c", .Balances.Fo_c)
                myCommand1.Parameters.AddWithValue("@fo_d", .Balances.Fo_d)
                myCommand1.Parameters.AddWithValue("@fb_a", .Balances.Fb_a)
                myCommand1.Parameters.AddWithValue("@fb_b", .Balances.Fb_b)
                myCommand1.Parameters.AddWithValue("@fb_c", .Balances.Fb_c)
                myCommand1.Parameters.AddWithValue("@fb_d", .Balances.Fb_d)
                myCommand1.Parameters.AddWithValue("@OlnQty", .OlnQty)
                myCommand1.Parameters.AddWithValue("@OpcsQty", .OpcsQty)
                myCommand1.Parameters.AddWithValue("@RlnQty", .RlnQty)
                myCommand1.Parameters.AddWithValue("@RpcsQty", .RpcsQty)
                myCommand1.Parameters.AddWithValue("@IlnQty", .IlnQty)
                myCommand1.Parameters.AddWithValue("@IpcsQty", .IpcsQty)
                myCommand1.Parameters.AddWithValue("@BlnQty", .BlnQty)
                myCommand1.Parameters.AddWithValue("@BpcsQty", .BpcsQty)


                ' Store values are added in the same scode order as the column suffix. Each listed
                ' store needs exactly one StoreBalances entry, because a missing or repeated entry
                ' changes the parameter count against the placeholders. Errors are swallowed,
                ' keeping whatever was already added.
                Try
                    Dim dr() As DataRow = dtSupportAll.Select("sgcode='GODWON' and scode<>'Z' and scode<>'Y'", "scode")
                    For Each r In dr


                        Dim l = .StoreBalances.Where(Function(theLi) theLi.Store = r("scode")).OrderBy(Function(theLi) theLi.Store)

                        For Each mybatch In l
                            myCommand1.Parameters.AddWithValue("@STO_" & mybatch.Store, mybatch.STO)
                            myCommand1.Parameters.AddWithValue("@STOF_" & mybatch.Store, mybatch.STOF)
                            myCommand1.Parameters.AddWithValue("@STQ_" & mybatch.Store, mybatch.STQ)
                            myCommand1.Parameters.AddWithValue("@STF_" & mybatch.Store, mybatch.STF)
                        Next
                    Next
                Catch ex As Exception

                End Try


            End With

            ' If this throws, the exception propagates after Finally closes the connection, so
            ' databases later in the loop receive no row.
            myCommand1.ExecuteNonQuery()

            ' One log entry is written per database, tagged with that database's id and the batch
            ' number.
            If Setting.LogBook = "N" Or Setting.LogBook = "B" Then
                LogIn_LogOut(New UserLogBookClass With {.WorkType = "New", .Ext = db("id"), .TranType = "Batch Created", .TranNo = "", .TranDt = "", .TranAmt = "", .TranStatus = "", .TranParty = myBatchClass.Batchno, .Misc1 = "", .Misc2 = "Last", .Misc3 = "", .Misc4 = ""})
            End If

            Finally
                myConnection1.Close()
            End Try
        Next
        ' With no matching company rows, this closes a connection that was never opened. After the
        ' loop, it closes one that Finally already closed.
        myConnection1.Close()

    End Sub

    ''' <summary>
    ''' Updates matching probat rows in the current company database only. The filters come from
    ''' comptype and Setting, and billname, product, balance and per-store columns are left as they
    ''' are.
    ''' </summary>
    Public Sub BatchUpdateFunction(myBatchClass As BatchClass)

        Dim myConnection As New OleDb.OleDbConnection
        myConnection.ConnectionString = connectionString

        Dim myCommand As New OleDb.OleDbCommand

        myCommand.Connection = myConnection


        With myBatchClass

            ' Optical power mode finds the row by code plus its sph, cyl, axis and addd values.
            If InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" Then
                myCommand.CommandText = "UPDATE probat set code=?,[status]=?,[online]=?,[name]=?,barcode=?,barcode2=?,batchno=?,misc1=?,exp=?,mfd=?,packing=?,pack=?,unit=?,unit2=?,[decimal]=?,smscode=?,mini=?,maxi=?,rackno=?,taxl=?,saltax=?,salinex=?,taxc=?,purtax=?,purinex=?,prate=?,lprate=?,mrp=?,ratea=?,rateb=?,ratec=?,rated=?,ratee=?,ratef=?,rateg=?,rateh=?,ratei=?,sph=?,cyl=?,axis=?,addd=?,syncs=?,wtQty=?,htQty=? where code=" & .Code & " and sph=? and cyl=? and axis=? and addd=? " & IIf(.Tempid > 0, " and tempId=" & .Tempid, "")
            ElseIf comptype = "TIMBER MERCHANT" Then
                ' Timber rows match on numeric dimensions inlined with Val: WtQty "12.5" and HtQty
                ' "" give wtQty=12.5 and htQty=0.
                myCommand.CommandText = "UPDATE probat set code=?,[status]=?,[online]=?,[name]=?,barcode=?,barcode2=?,batchno=?,misc1=?,exp=?,mfd=?,packing=?,pack=?,unit=?,unit2=?,[decimal]=?,smscode=?,mini=?,maxi=?,rackno=?,taxl=?,saltax=?,salinex=?,taxc=?,purtax=?,purinex=?,prate=?,lprate=?,mrp=?,ratea=?,rateb=?,ratec=?,rated=?,ratee=?,ratef=?,rateg=?,rateh=?,ratei=?,sph=?,cyl=?,axis=?,addd=?,syncs=?,wtQty=?,htQty=? where code=" & .Code & " and wtQty=" & Val(.WtQty) & " and htQty=" & Val(.HtQty) & " " & IIf(.Tempid > 0, " and tempId=" & .Tempid, "")
            Else
                ' The default branch matches on the old batch number, plus mrp when
                ' Setting.SizeStockMRPwise is "Y".
                myCommand.CommandText = "UPDATE probat set code=?,[status]=?,[online]=?,[name]=?,barcode=?,barcode2=?,batchno=?,misc1=?,exp=?,mfd=?,packing=?,pack=?,unit=?,unit2=?,[decimal]=?,smscode=?,mini=?,maxi=?,rackno=?,taxl=?,saltax=?,salinex=?,taxc=?,purtax=?,purinex=?,prate=?,lprate=?,mrp=?,ratea=?,rateb=?,ratec=?,rated=?,ratee=?,ratef=?,rateg=?,rateh=?,ratei=?,sph=?,cyl=?,axis=?,addd=?,syncs=?,wtQty=?,htQty=? where code=" & .Code & " and batchno=? " & IIf(.Tempid > 0, " and tempId=" & .Tempid, "") & " " & IIf(Setting.SizeStockMRPwise = "Y", " and mrp=? ", "")
            End If


            ' The 44 SET values come first, in SET order, followed by the WHERE values in the
            ' order their ? marks appear.
            myCommand.Parameters.AddWithValue("@code", .Code)
            myCommand.Parameters.AddWithValue("@status", .Status)
            myCommand.Parameters.AddWithValue("@online", .Online)
            myCommand.Parameters.AddWithValue("@name", .Name)
            myCommand.Parameters.AddWithValue("@barcode", .Barcode)
            myCommand.Parameters.AddWithValue("@barcode2", .Barcode2)
            myCommand.Parameters.AddWithValue("@batchno", .Batchno)
            myCommand.Parameters.AddWithValue("@misc1", .Misc1)
            If .Exp = #12:00:00 AM# Then
                myCommand.Parameters.AddWithValue("@exp", DBNull.Value)
            Else
                myCommand.Parameters.AddWithValue("@exp", .Exp)
            End If
            If .Mfd = #12:00:00 AM# Then
                myCommand.Parameters.AddWithValue("@mfd", DBNull.Value)
            Else
                myCommand.Parameters.AddWithValue("@mfd", .Mfd)
            End If
            myCommand.Parameters.AddWithValue("@packing", .Packing)
            myCommand.Parameters.AddWithValue("@pack", .Pack)
            myCommand.Parameters.AddWithValue("@unit", .Unit)
            myCommand.Parameters.AddWithValue("@unit2", .Unit2)
            myCommand.Parameters.AddWithValue("@decimal", .Decimal)
            myCommand.Parameters.AddWithValue("@smscode", .Smscode)
            ' Val reads leading numeric text and gives 0 for empty text, so Mini "" is stored as
            ' 0.
            myCommand.Parameters.AddWithValue("@mini", Val(.Mini))
            myCommand.Parameters.AddWithValue("@maxi", Val(.Maxi))
            myCommand.Parameters.AddWithValue("@rackno", .Rackno)
            myCommand.Parameters.AddWithValue("@taxl", .Taxes.Taxl)
            myCommand.Parameters.AddWithValue("@saltax", Val(.Taxes.Saltax))
            myCommand.Parameters.AddWithValue("@salinex", .Taxes.Salinex)
            myCommand.Parameters.AddWithValue("@taxc", .Taxes.Taxc)
            myCommand.Parameters.AddWithValue("@purtax", Val(.Taxes.Purtax))
            myCommand.Parameters.AddWithValue("@purinex", .Taxes.Purinex)
            myCommand.Parameters.AddWithValue("@prate", Val(.Rates.Prate))
            myCommand.Parameters.AddWithValue("@lprate", Val(.Rates.Lprate))
            myCommand.Parameters.AddWithValue("@mrp", Val(.Rates.Mrp))
            myCommand.Parameters.AddWithValue("@ratea", .Rates.Ratea)
            myCommand.Parameters.AddWithValue("@rateb", .Rates.Rateb)
            myCommand.Parameters.AddWithValue("@ratec", .Rates.Ratec)
            myCommand.Parameters.AddWithValue("@rated", .Rates.Rated)
            myCommand.Parameters.AddWithValue("@ratee", .Rates.Ratee)
            myCommand.Parameters.AddWithValue("@ratef", .Rates.Ratef)
            myCommand.Parameters.AddWithValue("@rateg", .Rates.Rateg)
            myCommand.Parameters.AddWithValue("@rateh", .Rates.Rateh)
            myCommand.Parameters.AddWithValue("@ratei", .Rates.Ratei)

            myCommand.Parameters.AddWithValue("@sph", .Sph)
            myCommand.Parameters.AddWithValue("@cyl", .Cyl)
            myCommand.Parameters.AddWithValue("@axis", .Axis)
            myCommand.Parameters.AddWithValue("@addd", .Addd)
            myCommand.Parameters.AddWithValue("@syncs", .Syncs)

            myCommand.Parameters.AddWithValue("@wtQty", .WtQty)
            myCommand.Parameters.AddWithValue("@htQty", .HtQty)

            ' Trimmed copies fill the sph, cyl, axis and addd filters, while the untrimmed values
            ' added above are the ones written.
            If InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" Then
                myCommand.Parameters.AddWithValue("@wsph", Trim(.Sph))
                myCommand.Parameters.AddWithValue("@wcyl", Trim(.Cyl))
                myCommand.Parameters.AddWithValue("@waxis", Trim(.Axis))
                myCommand.Parameters.AddWithValue("@waddd", Trim(.Addd))
            End If

            ' Only the default branch has a batchno filter, so the old batch number is added just
            ' when neither special branch was chosen.
            If Not (InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y") AndAlso comptype <> "TIMBER MERCHANT" Then
                myCommand.Parameters.AddWithValue("@batch", .Oldbatchno)
            End If

            ' Fills the trailing mrp filter with the raw Mrp value, which is not passed through
            ' Val as the SET value is.
            If Setting.SizeStockMRPwise = "Y" Then
                myCommand.Parameters.AddWithValue("@mrpa", .Rates.Mrp)
            End If

        End With

        ' The connection opens only after all parameters are set. Finally closes it even if the
        ' update throws, and the exception still reaches the caller.
        myConnection.Open()
        Try
            myCommand.ExecuteNonQuery()
        Finally
            myConnection.Close()
        End Try

    End Sub

End Module
