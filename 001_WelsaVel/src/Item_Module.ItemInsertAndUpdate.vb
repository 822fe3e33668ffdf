' Writes one item record into the items table of each company database chosen from CompDT, either
' as a new row or as an update of the row with the same code. Both routines pick target companies
' with a DataTable filter and build each target's connection string by swapping the company id
' inside the shared connectionString. For each target they open a fresh OleDb connection, bind
' ItemClass fields to positional placeholders and run one statement. The insert also writes
' per-store columns named from the GODWON rows of dtSupportAll, so its column list depends on that
' table. After each write that succeeds, a log entry goes to LogIn_LogOut when Setting.LogBook
' asks for it.
Imports WelsaVel.PowerModule
Imports WelsaVel.setupmodule

Partial Module item_module
    'INSERT
    Public Sub ItemInsert(myItemClass As ItemClass)
        ' Inserts the item into every company database picked by the filter below: one open,
        ' insert and close per database, with no shared transaction. A failure stops the loop,
        ' leaves earlier inserts in place, and goes to the error report in the Catch. The
        ' connection is closed on that path.
        Dim MyConnG As New OleDb.OleDbConnection
        Dim MyCommandG As OleDb.OleDbCommand
        Try

            ' This first connection only holds the base string; the loop replaces MyConnG with a
            ' new connection per company before anything is opened, so the Catch closes whichever
            ' connection was made last.
            MyConnG.ConnectionString = connectionString

            MyCommandG = New OleDb.OleDbCommand
            Dim gq As String = String.Empty
            If commonDatabase = True Then
                ' In common-database mode the targets are CompDT rows whose compfrom and compto
                ' match the financial year formatted as dd-MM-yyyy text, so the stored values must
                ' use that same text form; type='ZZZZZYYYY' narrows them further. Otherwise only
                ' the current compid row is used.
                gq = "compfrom='" & Format(financialyearfrom, "dd-MM-yyyy") & "' and compto='" & Format(financialyearto, "dd-MM-yyyy") & "' AND type='ZZZZZYYYY'"
            Else
                gq = "id='" & compid & "' and type='ZZZZZYYYY'"
            End If
            ' Built once before the loop and shared by every company's INSERT: one column fragment
            ' and one placeholder fragment, four entries per store row. For stores A and B the
            ' columns become ',STO_A,STOf_A,STQ_A,STF_A,STO_B,STOf_B,STQ_B,STF_B' and the
            ' placeholders ',?,?,?,?,?,?,?,?'.
            Dim ScodeGodwon As String = String.Empty
            Dim ScodeGodwonParam As String = String.Empty
            Try
                ' The same filter and scode sort are used again when binding store values, because
                ' OleDb fills each '?' by position, so store columns and store values must come in
                ' the same order. Stores Z and Y are left out of both. An exception here is
                ' swallowed and the insert goes on with whatever fragments were appended before
                ' it.
                For Each gqo As DataRow In dtSupportAll.Select("sgcode='GODWON' and scode<>'Z' and scode<>'Y'", "scode")
                    ScodeGodwon &= ",STO_" & gqo("scode") & ",STOf_" & gqo("scode") & ",STQ_" & gqo("scode") & ",STF_" & gqo("scode") & ""
                    ScodeGodwonParam &= ",?,?,?,?"
                Next
            Catch ex As Exception

            End Try

            ' One pass per selected company row; if the selection is empty, nothing is written and
            ' no error is raised.
            For Each yq As DataRow In CompDT.Select(gq)
                Dim myConstr As String = String.Empty
                If DataFrom = "server" Then
                    ' Every occurrence of the current company's tag in the connection string
                    ' becomes the target's tag: with compid 3 and a row id of 7, 'hms_3' turns
                    ' into 'hms_7'. Server data uses an underscore, other data a hyphen; if the
                    ' tag is not found, the string stays as it is and the current company's
                    ' database is used.
                    myConstr = Replace(connectionString, "hms_" & compid, "hms_" & yq("id"))
                Else
                    myConstr = Replace(connectionString, "hms-" & compid, "hms-" & yq("id"))
                End If
                ' A new connection per company; the previous one was closed right after its
                ' insert.
                MyConnG = New OleDb.OleDbConnection
                MyConnG.ConnectionString = myConstr
                MyConnG.Open()
                With myItemClass
                    MyCommandG = New OleDb.OleDbCommand
                    MyCommandG.Connection = MyConnG
                    ' Column list and placeholder list must stay in step with the parameters
                    ' below: OleDb ignores the parameter names and fills each '?' from the
                    ' Parameters collection in the order values were added. Adding, removing or
                    ' moving a column therefore means moving its AddWithValue to the same
                    ' position. Brackets quote column names that are SQL keywords.
                    MyCommandG.CommandText = "INSERT INTO items(compcode, code, status,[online], Name, barcode, Barcode2, billname, product, packing, unit,unit2, [Decimal], smscode, minimum, Maximum, pack,rackno, taxl, saltax, salinex, taxc, purtax, purinex,gsttype,sgst,cgst,igst,sgstinex,pgstinex,itemtype,hsn, mrp, prate, lprate,ratea,rateb,ratec,rated,ratee,ratef,rateg,rateh,ratei,lbt,schh,narco,schh1,ceby,cedt,cmby,cmdt,edt,tqty,gcode,gcode2,gcode3,terHed,images,opening,balance,freeope,freebal,o_y,b_y,o_a,o_b,o_c,o_d,b_a,b_b,b_c,b_d,fo_a,fo_b,fo_c,fo_d,fb_a,fb_b,fb_c,fb_d,secondType,secondName,sec1,sec2,sec3,sec4,sec5,sec6,sec7,sec8,sec9,sec10,syncs, fixdis,fixdis1,salvdis,salvdis1,saldis,onqty,salfix,halfsche,purdis,deal,free,qtrsche,bedyn,salexi,misc1,misc5,misc6,rackno2,imgServer,extra" & ScodeGodwon & ") values(?       ,?    , ?,?    ,?, ?     , ?   , ?      , ?       , ?       , ?      , ?      , ?   , ?   , ?        , ?      , ?      , ?      , ?   , ?    , ?   , ?     , ?      , ?   , ?     , ?      , ?     , ?  , ?  , ?  , ?      , ?      , ?      , ? , ?  , ?    , ?     , ?   , ?   , ?   , ?   , ?   , ?   , ?   ,?    ,?    ,?  ,?   ,?    ,?    ,?   ,?   ,?   ,?   ,?  ,?   ,?    ,?     ,?     ,?     ,?     ,?      ,?      ,?      ,?      ,?  ,?  ,?  ,?  ,?  ,?  ,?  ,?  ,?  ,?  ,?   ,?   ,?   ,?   ,?   ,?   ,?   ,?   ,?         ,?         ,?   ,?   ,?   ,?   ,?   ,?   ,?   ,?   ,?    ,?      ,?      ,?      ,?       ,?     ,?    ,?     ,?       ,?     ,?   ,?   ,?      ,?    ,?     ,?    ,?    ,?    ,?        ,? ,?    " & ScodeGodwonParam & ")"

                    ' compcode takes the target row's id rather than compid, so each database's
                    ' copy carries its own company id.
                    MyCommandG.Parameters.AddWithValue("@compcode", yq("id"))
                    MyCommandG.Parameters.AddWithValue("@code", .Code)
                    MyCommandG.Parameters.AddWithValue("@status", .Status)
                    MyCommandG.Parameters.AddWithValue("@online", .Online)
                    MyCommandG.Parameters.AddWithValue("@Name", .CodeName)
                    MyCommandG.Parameters.AddWithValue("@barcode", .Barcode)
                    MyCommandG.Parameters.AddWithValue("@barcode2", .Barcode2)
                    MyCommandG.Parameters.AddWithValue("@billname", .Billname)
                    MyCommandG.Parameters.AddWithValue("@product", .Product)
                    MyCommandG.Parameters.AddWithValue("@packing", .Packing)
                    MyCommandG.Parameters.AddWithValue("@unit", .Unit)
                    MyCommandG.Parameters.AddWithValue("@unit2", .Unit2)
                    MyCommandG.Parameters.AddWithValue("@decimal", .Decimal)
                    MyCommandG.Parameters.AddWithValue("@smscode", .Smscode)
                    MyCommandG.Parameters.AddWithValue("@minimum", .Minimum)
                    MyCommandG.Parameters.AddWithValue("@Maximum", .Maximum)
                    MyCommandG.Parameters.AddWithValue("@pack", .Pack)
                    MyCommandG.Parameters.AddWithValue("@rackno", .Rackno)
                    MyCommandG.Parameters.AddWithValue("@taxl", .Taxes.Taxl)
                    MyCommandG.Parameters.AddWithValue("@saltax", .Taxes.Saltax)
                    MyCommandG.Parameters.AddWithValue("@salinex", .Taxes.Salinex)
                    MyCommandG.Parameters.AddWithValue("@taxc", .Taxes.Taxc)
                    MyCommandG.Parameters.AddWithValue("@purtax", .Taxes.Purtax)
                    MyCommandG.Parameters.AddWithValue("@purinex", .Taxes.Purinex)
                    MyCommandG.Parameters.AddWithValue("@gsttype", .Taxes.Gsttype)
                    MyCommandG.Parameters.AddWithValue("@sgst", .Taxes.Sgst)
                    MyCommandG.Parameters.AddWithValue("@cgst", .Taxes.Cgst)
                    MyCommandG.Parameters.AddWithValue("@igst", .Taxes.Igst)
                    MyCommandG.Parameters.AddWithValue("@sgstinex", .Taxes.Sgstinex)
                    MyCommandG.Parameters.AddWithValue("@pgstinex", .Taxes.Pgstinex)
                    MyCommandG.Parameters.AddWithValue("@itemtype", .Taxes.Itemtype)
                    MyCommandG.Parameters.AddWithValue("@hsn", .Taxes.Hsn)
                    'rate
                    MyCommandG.Parameters.AddWithValue("@mrp", .Rates.Mrp)
                    MyCommandG.Parameters.AddWithValue("@prate", .Rates.Prate)
                    MyCommandG.Parameters.AddWithValue("@lprate", .Rates.Lprate)
                    MyCommandG.Parameters.AddWithValue("@ratea", .Rates.Ratea)
                    MyCommandG.Parameters.AddWithValue("@rateb", .Rates.Rateb)
                    MyCommandG.Parameters.AddWithValue("@ratec", .Rates.Ratec)
                    MyCommandG.Parameters.AddWithValue("@rated", .Rates.Rated)
                    MyCommandG.Parameters.AddWithValue("@ratee", .Rates.Ratee)
                    MyCommandG.Parameters.AddWithValue("@ratef", .Rates.Ratef)
                    MyCommandG.Parameters.AddWithValue("@rateg", .Rates.Rateg)
                    MyCommandG.Parameters.AddWithValue("@rateh", .Rates.Rateh)
                    MyCommandG.Parameters.AddWithValue("@ratei", .Rates.Ratei)
                    'rate
                    MyCommandG.Parameters.AddWithValue("@lbt", .Lbt)
                    MyCommandG.Parameters.AddWithValue("@schh", .Schh)
                    MyCommandG.Parameters.AddWithValue("@narco", .Narco)
                    MyCommandG.Parameters.AddWithValue("@schh1", .Schh1)
                    MyCommandG.Parameters.AddWithValue("@ceby", .Ceby)
                    MyCommandG.Parameters.AddWithValue("@cedt", .Cedt)
                    MyCommandG.Parameters.AddWithValue("@cmby", .Cmby)
                    MyCommandG.Parameters.AddWithValue("@cmdt", .Cmdt)
                    ' Edt is the only value converted here; Convert.ToDateTime throws on text it
                    ' cannot read as a date, which sends the whole call to the outer Catch.
                    MyCommandG.Parameters.AddWithValue("@edt", Convert.ToDateTime(.Edt))
                    MyCommandG.Parameters.AddWithValue("@tqty", .Tqty)
                    MyCommandG.Parameters.AddWithValue("@gcode", .Gcode)
                    MyCommandG.Parameters.AddWithValue("@gcode2", .Gcode2)
                    MyCommandG.Parameters.AddWithValue("@gcode3", .Gcode3)
                    MyCommandG.Parameters.AddWithValue("@terHed", .TerHed)
                    MyCommandG.Parameters.AddWithValue("@images", .Images)
                    'balance
                    MyCommandG.Parameters.AddWithValue("@opening", .Balances.Opening)
                    MyCommandG.Parameters.AddWithValue("@balance", .Balances.Balance)
                    MyCommandG.Parameters.AddWithValue("@freeope", .Balances.Freeope)
                    MyCommandG.Parameters.AddWithValue("@freebal", .Balances.Freebal)
                    MyCommandG.Parameters.AddWithValue("@o_y", .Balances.O_y)
                    MyCommandG.Parameters.AddWithValue("@b_y", .Balances.B_y)
                    MyCommandG.Parameters.AddWithValue("@o_a", .Balances.O_a)
                    MyCommandG.Parameters.AddWithValue("@o_b", .Balances.O_b)
                    MyCommandG.Parameters.AddWithValue("@o_c", .Balances.O_c)
                    MyCommandG.Parameters.AddWithValue("@o_d", .Balances.O_d)
                    MyCommandG.Parameters.AddWithValue("@b_a", .Balances.B_a)
                    MyCommandG.Parameters.AddWithValue("@b_b", .Balances.B_b)
                    MyCommandG.Parameters.AddWithValue("@b_c", .Balances.B_c)
                    MyCommandG.Parameters.AddWithValue("@b_d", .Balances.B_d)
                    'free
                    MyCommandG.Parameters.AddWithValue("@fo_a", .Balances.Fo_a)
                    MyCommandG.Parameters.AddWithValue("@fo_b", .Balances.Fo_b)
                    MyCommandG.Parameters.AddWithValue("@fo_c", .Balances.Fo_c)
                    MyCommandG.Parameters.AddWithValue("@fo_d", .Balances.Fo_d)
                    MyCommandG.Parameters.AddWithValue("@fb_a", .Balances.Fb_a)
                    MyCommandG.Parameters.AddWithValue("@fb_b", .Balances.Fb_b)
                    MyCommandG.Parameters.AddWithValue("@fb_c", .Balances.Fb_c)
                    MyCommandG.Parameters.AddWithValue("@fb_d", .Balances.Fb_d)
                    MyCommandG.Parameters.AddWithValue("@secondType", .SecondType)
                    MyCommandG.Parameters.AddWithValue("@secondName", .SecondName)
                    MyCommandG.Parameters.AddWithValue("@sec1", .Sec1)
                    MyCommandG.Parameters.AddWithValue("@sec2", .Sec2)
                    MyCommandG.Parameters.AddWithValue("@sec3", .Sec3)
                    MyCommandG.Parameters.AddWithValue("@sec4", .Sec4)
                    MyCommandG.Parameters.AddWithValue("@sec5", .Sec5)
                    MyCommandG.Parameters.AddWithValue("@sec6", .Sec6)
                    MyCommandG.Parameters.AddWithValue("@sec7", .Sec7)
                    MyCommandG.Parameters.AddWithValue("@sec8", .Sec8)
                    MyCommandG.Parameters.AddWithValue("@sec9", .Sec9)
                    MyCommandG.Parameters.AddWithValue("@sec10", .Sec10)
                    MyCommandG.Parameters.AddWithValue("@syncs", .Syncs)
                    MyCommandG.Parameters.AddWithValue("@fixdis", .Fixdis)
                    MyCommandG.Parameters.AddWithValue("@fixdis1", .Fixdis1)
                    MyCommandG.Parameters.AddWithValue("@salvdis", .Salvdis)
                    MyCommandG.Parameters.AddWithValue("@salvdis1", .Salvdis1)
                    MyCommandG.Parameters.AddWithValue("@saldis", .Saldis)
                    MyCommandG.Parameters.AddWithValue("@onqty", .Onqty)
                    MyCommandG.Parameters.AddWithValue("@salfix", .Salfix)
                    MyCommandG.Parameters.AddWithValue("@halfsche", .Halfsche)
                    MyCommandG.Parameters.AddWithValue("@purdis", .Purdis)
                    MyCommandG.Parameters.AddWithValue("@deal", .Deal)
                    MyCommandG.Parameters.AddWithValue("@free", .Free)
                    MyCommandG.Parameters.AddWithValue("@qtrSche", .QtrSche)
                    MyCommandG.Parameters.AddWithValue("@bedyn", .Bedyn)
                    MyCommandG.Parameters.AddWithValue("@salexi", .Salexi)
                    MyCommandG.Parameters.AddWithValue("@misc1", .Misc1)
                    MyCommandG.Parameters.AddWithValue("@misc5", .Misc5)
                    MyCommandG.Parameters.AddWithValue("@misc6", .Misc6)
                    MyCommandG.Parameters.AddWithValue("@rackno2", .Rackno2)
                    MyCommandG.Parameters.AddWithValue("@imgServer", .ImgServer)
                    MyCommandG.Parameters.AddWithValue("@extra", .Extra)
                    ' Store values are added in the same scode order as the column fragment, which
                    ' needs StoreBalance to hold exactly one entry per listed store: a store with
                    ' no entry leaves fewer values than placeholders, and a repeated store adds
                    ' more. Exceptions while binding are swallowed here, so such problems show up
                    ' only when the statement runs.
                    Try
                        For Each gqo As DataRow In dtSupportAll.Select("sgcode='GODWON' and scode<>'Z' and scode<>'Y'", "scode")
                            For Each theLi As StoreWiseItemBalanceClass In .StoreBalance.Where(Function(StoreWiseItemBalanceClass) StoreWiseItemBalanceClass.Store = gqo("scode")).OrderBy(Function(StoreWiseItemBalanceClass) StoreWiseItemBalanceClass.Store)
                                MyCommandG.Parameters.AddWithValue("@STO_" & theLi.Store, theLi.STO)
                                MyCommandG.Parameters.AddWithValue("@STOF_" & theLi.Store, theLi.STOF)
                                MyCommandG.Parameters.AddWithValue("@STQ_" & theLi.Store, theLi.STQ)
                                MyCommandG.Parameters.AddWithValue("@STF_" & theLi.Store, theLi.STF)
                            Next
                        Next
                    Catch ex As Exception

                    End Try
                End With
                MyCommandG.ExecuteNonQuery()
                MyConnG.Close()
                ' Logged after each company's insert succeeds, when LogBook is 'N' or 'B'; the
                ' update routine checks 'M' or 'B', so 'B' logs both kinds. Ext carries the target
                ' company's id, and Misc2 'Last' matches the new-value entry written by an update.
                If (Setting.LogBook = "N" Or Setting.LogBook = "B") Then
                    Dim comp As New PowerModule.UserLogBookClass
                    comp.WorkType = "New"
                    comp.Ext = yq("id")
                    comp.TranType = "Item Created"
                    comp.TranNo = ""
                    comp.TranDt = ""
                    comp.TranAmt = ""
                    comp.TranStatus = ""
                    comp.TranParty = myItemClass.Billname
                    comp.Misc1 = ""
                    comp.Misc2 = "Last"
                    comp.Misc3 = ""
                    comp.Misc4 = ""
                    ' Called after the connection is closed; any exception from it also lands in
                    ' the Catch, with that company's row already written and later companies
                    ' skipped.
                    LogIn_LogOut(comp)
                End If
            Next
        Catch ex As Exception
            ' MyConnG refers to the last connection created; Close on a connection that is already
            ' closed or was never opened does not throw, so this also runs cleanly when the
            ' failure came before any Open.
            MyConnG.Close()
            Dim js As New System.Web.Script.Serialization.JavaScriptSerializer
            ' The name varies only with the current second, 0 to 59, so a later error whose second
            ' value matches overwrites the earlier report, since File.CreateText replaces an
            ' existing file.
            Dim fname As String = My.Application.Info.DirectoryPath & "\ItemCreationError" & TimeOfDay.Second & ".txt"
            Dim sw As System.IO.StreamWriter = System.IO.File.CreateText(fname)
            sw.WriteLine(ex.Message)
            ' The report holds the exception message and the whole item serialized as JSON, so the
            ' input that failed can be inspected.
            sw.WriteLine(js.Serialize(myItemClass).ToString)
            sw.Flush()
            sw.Close()
            ' Opens the report with whatever program the system associates with .txt files.
            Process.Start(fname)
        End Try
    End Sub
    ''' <summary>
    ''' Updates the item, matched by code, in every company database picked by the filter. There is
    ''' no Catch here, so any failure goes to the caller, and databases already updated stay changed.
    ''' A database with no row for the code is left unchanged without any error.
    ''' </summary>
    Public Sub Item_Update(myItemClass As ItemClass)
        Dim MyConnG As New OleDb.OleDbConnection
        Dim MyCommandG As New OleDb.OleDbCommand

        Dim gq As String = String.Empty
        If commonDatabase = True Then
            ' Same target choice as the insert but without the type='ZZZZZYYYY' condition, so in
            ' common-database mode it can include company rows of the financial year that the
            ' insert filter skips.
            gq = "compfrom='" & Format(financialyearfrom, "dd-MM-yyyy") & "' and compto='" & Format(financialyearto, "dd-MM-yyyy") & "'"
        Else
            gq = "id='" & compid & "'"
        End If
        For Each yq As DataRow In CompDT.Select(gq)
            Dim myConstr As String = String.Empty
            If DataFrom = "server" Then
                ' Same connection-string swap as the insert: underscore tag for server data,
                ' hyphen tag otherwise.
                myConstr = Replace(connectionString, "hms_" & compid, "hms_" & yq("id"))
            Else
                myConstr = Replace(connectionString, "hms-" & compid, "hms-" & yq("id"))
            End If
            MyConnG = New OleDb.OleDbConnection
            MyConnG.ConnectionString = myConstr
            MyConnG.Open()
            With myItemClass
                MyCommandG = New OleDb.OleDbCommand
                MyCommandG.Connection = MyConnG
                ' The SET list leaves code, ceby, cedt, edt, tqty, every opening and balance
                ' column, secondType, secondName, sec1 to sec10 and all per-store columns as they
                ' are. Placeholders are positional, so the parameters below follow the SET order
                ' and the value for the WHERE clause is added last.
                MyCommandG.CommandText = "UPDATE items SET compcode=?, status=?,[online]=?, Name=?,barcode=?,barcode2=?,billname=?,product=?,packing=?,unit=?,unit2=?,[decimal]=?,smscode=?,minimum=?,maximum=?,pack=?,rackno=?,taxl=?,saltax=?,salinex=?,taxc=?,purtax=?,purinex=?,gsttype=?,sgst=?,cgst=?,igst=?,sgstinex=?,pgstinex=?,itemtype=?,hsn=?,mrp=?,prate=?,lprate=?,ratea=?,rateb=?,ratec=?,rated=?,ratee=?,ratef=?,rateg=?,rateh=?,ratei=?,lbt=?,schh=?,narco=?,schh1=?,cmby=?,cmdt=?,gcode=?,gcode2=?,gcode3=?,terHed=?,images=?,syncs=?, fixdis=?,fixdis1=?,salvdis=?,salvdis1=?,saldis=?,onqty=?,salfix=?,halfsche=?,purdis=?,deal=?,free=?,qtrsche=?,bedyn=?,salexi=?,misc1=?,misc5=?,misc6=?,rackno2=?,imgServer=?,extra=? WHERE code=?"


                ' compcode is rewritten to the target row's id on every update, as on insert.
                MyCommandG.Parameters.AddWithValue("@compcode", yq("id"))
                MyCommandG.Parameters.AddWithValue("@status", .Status)
                MyCommandG.Parameters.AddWithValue("@online", .Online)
                MyCommandG.Parameters.AddWithValue("@Name", .CodeName)
                MyCommandG.Parameters.AddWithValue("@barcode", .Barcode)
                MyCommandG.Parameters.AddWithValue("@barcode2", .Barcode2)
                MyCommandG.Parameters.AddWithValue("@billname", .Billname)
                MyCommandG.Parameters.AddWithValue("@product", .Product)
                MyCommandG.Parameters.AddWithValue("@packing", .Packing)
                MyCommandG.Parameters.AddWithValue("@unit", .Unit)
                MyCommandG.Parameters.AddWithValue("@unit2", .Unit2)
                MyCommandG.Parameters.AddWithValue("@decimal", .Decimal)
                MyCommandG.Parameters.AddWithValue("@smscode", .Smscode)
                MyCommandG.Parameters.AddWithValue("@minimum", .Minimum)
                MyCommandG.Parameters.AddWithValue("@Maximum", .Maximum)
                MyCommandG.Parameters.AddWithValue("@pack", .Pack)

                MyCommandG.Parameters.AddWithValue("@rackno", .Rackno)
                MyCommandG.Parameters.AddWithValue("@taxl", .Taxes.Taxl)
                MyCommandG.Parameters.AddWithValue("@saltax", .Taxes.Saltax)
                MyCommandG.Parameters.AddWithValue("@salinex", .Taxes.Salinex)
                MyCommandG.Parameters.AddWithValue("@taxc", .Taxes.Taxc)
                MyCommandG.Parameters.AddWithValue("@purtax", .Taxes.Purtax)
                MyCommandG.Parameters.AddWithValue("@purinex", .Taxes.Purinex)
                MyCommandG.Parameters.AddWithValue("@gsttype", .Taxes.Gsttype)
                MyCommandG.Parameters.AddWithValue("@sgst", .Taxes.Sgst)
                MyCommandG.Parameters.AddWithValue("@cgst", .Taxes.Cgst)
                MyCommandG.Parameters.AddWithValue("@igst", .Taxes.Igst)
                MyCommandG.Parameters.AddWithValue("@sgstinex", .Taxes.Sgstinex)
                MyCommandG.Parameters.AddWithValue("@pgstinex", .Taxes.Pgstinex)
                MyCommandG.Parameters.AddWithValue("@itemtype", .Taxes.Itemtype)
                MyCommandG.Parameters.AddWithValue("@hsn", .Taxes.Hsn)
                'rate
                MyCommandG.Parameters.AddWithValue("@mrp", .Rates.Mrp)
                MyCommandG.Parameters.AddWithValue("@prate", .Rates.Prate)
                MyCommandG.Parameters.AddWithValue("@lprate", .Rates.Lprate)
                MyCommandG.Parameters.AddWithValue("@ratea", .Rates.Ratea)
                MyCommandG.Parameters.AddWithValue("@rateb", .Rates.Rateb)
                MyCommandG.Parameters.AddWithValue("@ratec", .Rates.Ratec)
                MyCommandG.Parameters.AddWithValue("@rated", .Rates.Rated)
                MyCommandG.Parameters.AddWithValue("@ratee", .Rates.Ratee)
                MyCommandG.Parameters.AddWithValue("@ratef", .Rates.Ratef)
                MyCommandG.Parameters.AddWithValue("@rateg", .Rates.Rateg)
                MyCommandG.Parameters.AddWithValue("@rateh", .Rates.Rateh)
                MyCommandG.Parameters.AddWithValue("@ratei", .Rates.Ratei)
                'rate
                MyCommandG.Parameters.AddWithValue("@lbt", .Lbt)
                MyCommandG.Parameters.AddWithValue("@schh", .Schh)
                MyCommandG.Parameters.AddWithValue("@narco", .Narco)
                MyCommandG.Parameters.AddWithValue("@schh1", .Schh1)

                MyCommandG.Parameters.AddWithValue("@cmby", .Cmby)
                MyCommandG.Parameters.AddWithValue("@cmdt", .Cmdt)

                MyCommandG.Parameters.AddWithValue("@gcode", .Gcode)
                MyCommandG.Parameters.AddWithValue("@gcode2", .Gcode2)
                MyCommandG.Parameters.AddWithValue("@gcode3", .Gcode3)

                MyCommandG.Parameters.AddWithValue("@terHed", .TerHed)
                MyCommandG.Parameters.AddWithValue("@images", .Images)
                MyCommandG.Parameters.AddWithValue("@syncs", .Syncs)
                MyCommandG.Parameters.AddWithValue("@fixdis", .Fixdis)
                MyCommandG.Parameters.AddWithValue("@fixdis1", .Fixdis1)
                MyCommandG.Parameters.AddWithValue("@salvdis", .Salvdis)
                MyCommandG.Parameters.AddWithValue("@salvdis1", .Salvdis1)
                MyCommandG.Parameters.AddWithValue("@saldis", .Saldis)
                MyCommandG.Parameters.AddWithValue("@onqty", .Onqty)
                MyCommandG.Parameters.AddWithValue("@salfix", .Salfix)
                MyCommandG.Parameters.AddWithValue("@halfsche", .Halfsche)
                MyCommandG.Parameters.AddWithValue("@purdis", .Purdis)
                MyCommandG.Parameters.AddWithValue("@deal", .Deal)
                MyCommandG.Parameters.AddWithValue("@free", .Free)
                MyCommandG.Parameters.AddWithValue("@qtrSche", .QtrSche)
                MyCommandG.Parameters.AddWithValue("@bedyn", .Bedyn)
                MyCommandG.Parameters.AddWithValue("@salexi", .Salexi)
                MyCommandG.Parameters.AddWithValue("@misc1", .Misc1)
                MyCommandG.Parameters.AddWithValue("@misc5", .Misc5)
                MyCommandG.Parameters.AddWithValue("@misc6", .Misc6)
                MyCommandG.Parameters.AddWithValue("@rackno2", .Rackno2)
                MyCommandG.Parameters.AddWithValue("@imgServer", .ImgServer)
                MyCommandG.Parameters.AddWithValue("@extra", .Extra)
                ' Added last because WHERE code=? is the final placeholder; the row is found by
                ' this code, which the SET list never changes.
                MyCommandG.Parameters.AddWithValue("@code", .Code)


                ' Finally closes the connection even when the execute throws; the exception still
                ' reaches the caller, and no log entry is written for that company. Open sits
                ' outside this block, so a failed Open leaves nothing to close.
                Try
                    MyCommandG.ExecuteNonQuery()
                Finally
                    MyConnG.Close()
                End Try
                ' Two entries per company when LogBook is 'M' or 'B': one with the current code
                ' and bill name, then one with the previous values. Exceptions from logging also
                ' reach the caller, after that company's row has been updated.
                If (Setting.LogBook = "M" Or Setting.LogBook = "B") Then
                    Dim comp As New PowerModule.UserLogBookClass
                    comp.WorkType = "Modify"
                    comp.Ext = yq("id")
                    comp.TranType = "Item Modified"
                    comp.TranNo = ""
                    comp.TranDt = ""
                    comp.TranAmt = ""
                    comp.TranStatus = ""
                    ' Trim drops the joining space when the bill name is empty: Code 'A12' with
                    ' Billname '' gives 'A12'.
                    comp.TranParty = Trim(myItemClass.Code & " " & myItemClass.Billname)
                    comp.Misc1 = ""
                    comp.Misc2 = "Last"
                    comp.Misc3 = ""
                    comp.Misc4 = ""
                    PowerModule.LogIn_LogOut(comp)

                    Dim comp1 As New PowerModule.UserLogBookClass
                    comp1.WorkType = "Modify"
                    comp1.Ext = yq("id")
                    comp1.TranType = "Item Modified"
                    comp1.TranNo = ""
                    comp1.TranDt = ""
                    comp1.TranAmt = ""
                    comp1.TranStatus = ""
                    ' The previous values come from Oldcodename and Oldbillname, which the caller
                    ' must set before this call; this routine never reads the old row from the
                    ' database. Misc1 'O' and Misc2 'Prev' set this entry apart from the 'Last'
                    ' entry above.
                    comp1.TranParty = Trim(myItemClass.Oldcodename & " " & myItemClass.Oldbillname)
                    comp1.Misc1 = "O"
                    comp1.Misc2 = "Prev"
                    comp1.Misc3 = ""
                    comp1.Misc4 = ""
                    PowerModule.LogIn_LogOut(comp1)

                End If

            End With
        Next

    End Sub
End Module
