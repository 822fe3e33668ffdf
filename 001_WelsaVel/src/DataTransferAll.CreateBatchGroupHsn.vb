' Adds master rows to the OleDb database only when they are missing: a batch in probat keyed by
' batch number and item code, a group or category in supportall keyed by uppercased name and type,
' and an HSN/SAC entry in hsnmst keyed by its code. Each routine first runs a lookup on its key
' and inserts only when no row comes back, so calling it again with the same key changes nothing.
' The group and HSN routines return the code or id they found or created. A new code or id is
' taken as one more than the highest one stored. Each routine builds its own connection from the
' shared connectionString, and caught errors are shown in a message box instead of being passed to
' the caller.
Imports System.Data.OleDb

Partial Module DataTransferAll
    ''' <summary>
    ''' Creates a batch row for itemcode only if probat has no row with the same batchno and code.
    ''' The single tax value and the "Exclusive S/R" label are written to both the sale and purchase
    ''' tax columns. Every stock, rate and size column not supplied as an argument starts at zero or
    ''' an empty string.
    ''' </summary>
    Sub CreateBatch(ByVal itemcode As Double, ByVal batch As String, ByVal Iname As String, ByVal codename As String, ByVal mrp As Double, ByVal rate As Double, ByVal prate As Double, ByVal taxtype As String, ByVal tax As Double)
        Dim con As New OleDbConnection
        Dim da As OleDbDataAdapter
        Dim ds As DataSet
        con.ConnectionString = connectionString
        Try
            Dim str As String = String.Empty
            Dim cmd As New OleDbCommand
            cmd.Connection = con
            ' OleDb binds "?" placeholders by position, so the order of the AddWithValue calls
            ' must follow the placeholders; the "@a"/"@b" names are not used for matching.
            cmd.CommandText = "SELECT batchno from probat where batchno=? and code=? "
            cmd.Parameters.AddWithValue("@a", batch)
            cmd.Parameters.AddWithValue("@b", itemcode)
            ds = New DataSet()
            da = New OleDbDataAdapter(cmd)
            ' The connection stays open only while the lookup runs and is opened again later for
            ' the insert. The extra Close in Finally is harmless because Close may be called on a
            ' connection that is already closed.
            con.Open()
            da.Fill(ds, "batch")
            con.Close()
            ' Any existing row means the batch already exists, and the sub ends without writing
            ' anything.
            If ds.Tables("batch").Rows.Count = 0 Then
                Dim salex As String = "Exclusive S/R"
                ' Only "T" maps to "Taxable". Any other value, including an empty string, is
                ' stored as "Exempted".
                If taxtype = "T" Then
                    taxtype = "Taxable"
                Else
                    taxtype = "Exempted"
                End If
                Dim cmd2 As OleDbCommand = New OleDbCommand
                cmd2 = New OleDbCommand
                cmd2.Connection = con
                ' The column list and the parameter list below must stay in step one for one.
                ' Adding or removing a column means adding or removing its placeholder and its
                ' AddWithValue call at the same position.
                cmd2.CommandText = "insert into probat(code,[status],[name],barcode,batchno,exp,mfd,billname,product,packing,pack,unit,unit2,[decimal],smscode,taxl,saltax,salinex,taxc,purtax,purinex,prate,lprate,mrp,ratea,rateb,ratec,rated,ratee,ratef,rateg,rateh,ratei,sph,cyl,axis,addd,wtQty,htQty,mini,maxi,opening,balance,freeope,freebal,o_y,b_y,o_a,o_b,o_c,o_d,b_a,b_b,b_c,b_d,fo_a,fo_b,fo_c,fo_d,fb_a,fb_b,fb_c,fb_d,stq_a,stq_b,stq_c,stq_d,stq_e,stq_f,stq_g,stq_h,stq_i,stq_j,stq_k,stq_l,stq_m,stq_n,stq_o,stf_a,stf_b,stf_c,stf_d,stf_e,stf_f,stf_g,stf_h,stf_i,stf_j,stf_k,stf_l,stf_m,stf_n,stf_o,sto_a,sto_b,sto_c,sto_d,sto_e,sto_f,sto_g,sto_h,sto_i,sto_j,sto_k,sto_l,sto_m,sto_n,sto_o,stof_a,stof_b,stof_c,stof_d,stof_e,stof_f,stof_g,stof_h,stof_i,stof_j,stof_k,stof_l,stof_m,stof_n,stof_o) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                cmd2.Parameters.AddWithValue("@code", itemcode)
                cmd2.Parameters.AddWithValue("@status", "Yes")
                cmd2.Parameters.AddWithValue("@name", codename)
                cmd2.Parameters.AddWithValue("@barcode", "")
                cmd2.Parameters.AddWithValue("@batchno", batch)
                ' Both expiry and manufacture dates default to the day of creation, because no
                ' dates are passed in.
                cmd2.Parameters.AddWithValue("@exp", Convert.ToDateTime(Today.Date))
                cmd2.Parameters.AddWithValue("@mfd", Convert.ToDateTime(Today.Date))
                cmd2.Parameters.AddWithValue("@billname", "")
                cmd2.Parameters.AddWithValue("@product", "")
                cmd2.Parameters.AddWithValue("@packing", "")
                ' Pack and the other numeric defaults are zero, so a newly created batch starts
                ' with no opening or balance stock.
                cmd2.Parameters.AddWithValue("@pack", 0)
                cmd2.Parameters.AddWithValue("@unit", "Pcs")
                cmd2.Parameters.AddWithValue("@unit2", "")
                cmd2.Parameters.AddWithValue("@decimal", "Yes")
                cmd2.Parameters.AddWithValue("@smscode", "")
                cmd2.Parameters.AddWithValue("@taxl", taxtype)
                cmd2.Parameters.AddWithValue("@saltax", tax)
                cmd2.Parameters.AddWithValue("@salinex", salex)
                cmd2.Parameters.AddWithValue("@taxc", taxtype)
                cmd2.Parameters.AddWithValue("@purtax", tax)
                cmd2.Parameters.AddWithValue("@purinex", salex)
                ' The purchase rate also seeds the last purchase rate, so the two columns are
                ' equal on a fresh batch.
                cmd2.Parameters.AddWithValue("@prate", prate)
                cmd2.Parameters.AddWithValue("@lprate", prate)
                cmd2.Parameters.AddWithValue("@mrp", mrp)
                ' Only the first sale rate column receives rate. The other rate columns, rateb
                ' through ratei, stay at zero.
                cmd2.Parameters.AddWithValue("@ratea", rate)
                cmd2.Parameters.AddWithValue("@rateb", 0)
                cmd2.Parameters.AddWithValue("@ratec", 0)
                cmd2.Parameters.AddWithValue("@rated", 0)
                cmd2.Parameters.AddWithValue("@ratee", 0)
                cmd2.Parameters.AddWithValue("@ratef", 0)
                cmd2.Parameters.AddWithValue("@rateg", 0)
                cmd2.Parameters.AddWithValue("@rateh", 0)
                cmd2.Parameters.AddWithValue("@ratei", 0)
                cmd2.Parameters.AddWithValue("@sph", "")
                cmd2.Parameters.AddWithValue("@cyl", "")
                cmd2.Parameters.AddWithValue("@axis", "")
                cmd2.Parameters.AddWithValue("@addd", "")
                cmd2.Parameters.AddWithValue("@wtQty", 0)
                cmd2.Parameters.AddWithValue("@htQty", 0)
                cmd2.Parameters.AddWithValue("@mini", 0)
                cmd2.Parameters.AddWithValue("@maxi", 0)
                cmd2.Parameters.AddWithValue("@opening", 0)
                cmd2.Parameters.AddWithValue("@balance", 0)
                cmd2.Parameters.AddWithValue("@freeope", 0)
                cmd2.Parameters.AddWithValue("@freebal", 0)
                cmd2.Parameters.AddWithValue("@o_y", 0)
                cmd2.Parameters.AddWithValue("@b_y", 0)
                cmd2.Parameters.AddWithValue("@o_a", 0)
                cmd2.Parameters.AddWithValue("@o_b", 0)
                cmd2.Parameters.AddWithValue("@o_c", 0)
                cmd2.Parameters.AddWithValue("@o_d", 0)
                cmd2.Parameters.AddWithValue("@b_a", 0)
                cmd2.Parameters.AddWithValue("@b_b", 0)
                cmd2.Parameters.AddWithValue("@b_c", 0)
                cmd2.Parameters.AddWithValue("@b_d", 0)
                cmd2.Parameters.AddWithValue("@fo_a", 0)
                cmd2.Parameters.AddWithValue("@fo_b", 0)
                cmd2.Parameters.AddWithValue("@fo_c", 0)
                cmd2.Parameters.AddWithValue("@fo_d", 0)
                cmd2.Parameters.AddWithValue("@fb_a", 0)
                cmd2.Parameters.AddWithValue("@fb_b", 0)
                cmd2.Parameters.AddWithValue("@fb_c", 0)
                cmd2.Parameters.AddWithValue("@fb_d", 0)
                cmd2.Parameters.AddWithValue("@stq_a", 0)
                cmd2.Parameters.AddWithValue("@stq_b", 0)
                cmd2.Parameters.AddWithValue("@stq_c", 0)
                cmd2.Parameters.AddWithValue("@stq_d", 0)
                cmd2.Parameters.AddWithValue("@stq_e", 0)
                cmd2.Parameters.AddWithValue("@stq_f", 0)
                cmd2.Parameters.AddWithValue("@stq_g", 0)
                cmd2.Parameters.AddWithValue("@stq_h", 0)
                cmd2.Parameters.AddWithValue("@stq_i", 0)
                cmd2.Parameters.AddWithValue("@stq_j", 0)
                cmd2.Parameters.AddWithValue("@stq_k", 0)
                cmd2.Parameters.AddWithValue("@stq_l", 0)
                cmd2.Parameters.AddWithValue("@stq_m", 0)
                cmd2.Parameters.AddWithValue("@stq_n", 0)
                cmd2.Parameters.AddWithValue("@stq_o", 0)
                cmd2.Parameters.AddWithValue("@stf_a", 0)
                cmd2.Parameters.AddWithValue("@stf_b", 0)
                cmd2.Parameters.AddWithValue("@stf_c", 0)
                cmd2.Parameters.AddWithValue("@stf_d", 0)
                cmd2.Parameters.AddWithValue("@stf_e", 0)
                cmd2.Parameters.AddWithValue("@stf_f", 0)
                cmd2.Parameters.AddWithValue("@stf_g", 0)
                cmd2.Parameters.AddWithValue("@stf_h", 0)
                cmd2.Parameters.AddWithValue("@stf_i", 0)
                cmd2.Parameters.AddWithValue("@stf_j", 0)
                cmd2.Parameters.AddWithValue("@stf_k", 0)
                cmd2.Parameters.AddWithValue("@stf_l", 0)
                cmd2.Parameters.AddWithValue("@stf_m", 0)
                cmd2.Parameters.AddWithValue("@stf_n", 0)
                cmd2.Parameters.AddWithValue("@stf_o", 0)
                cmd2.Parameters.AddWithValue("@sto_a", 0)
                cmd2.Parameters.AddWithValue("@sto_b", 0)
                cmd2.Parameters.AddWithValue("@sto_c", 0)
                cmd2.Parameters.AddWithValue("@sto_d", 0)
                cmd2.Parameters.AddWithValue("@sto_e", 0)
                cmd2.Parameters.AddWithValue("@sto_f", 0)
                cmd2.Parameters.AddWithValue("@sto_g", 0)
                cmd2.Parameters.AddWithValue("@sto_h", 0)
                cmd2.Parameters.AddWithValue("@sto_i", 0)
                cmd2.Parameters.AddWithValue("@sto_j", 0)
                cmd2.Parameters.AddWithValue("@sto_k", 0)
                cmd2.Parameters.AddWithValue("@sto_l", 0)
                cmd2.Parameters.AddWithValue("@sto_m", 0)
                cmd2.Parameters.AddWithValue("@sto_n", 0)
                cmd2.Parameters.AddWithValue("@sto_o", 0)
                cmd2.Parameters.AddWithValue("@stof_a", 0)
                cmd2.Parameters.AddWithValue("@stof_b", 0)
                cmd2.Parameters.AddWithValue("@stof_c", 0)
                cmd2.Parameters.AddWithValue("@stof_d", 0)
                cmd2.Parameters.AddWithValue("@stof_e", 0)
                cmd2.Parameters.AddWithValue("@stof_f", 0)
                cmd2.Parameters.AddWithValue("@stof_g", 0)
                cmd2.Parameters.AddWithValue("@stof_h", 0)
                cmd2.Parameters.AddWithValue("@stof_i", 0)
                cmd2.Parameters.AddWithValue("@stof_j", 0)
                cmd2.Parameters.AddWithValue("@stof_k", 0)
                cmd2.Parameters.AddWithValue("@stof_l", 0)
                cmd2.Parameters.AddWithValue("@stof_m", 0)
                cmd2.Parameters.AddWithValue("@stof_n", 0)
                cmd2.Parameters.AddWithValue("@stof_o", 0)
                con.Open()
                cmd2.ExecuteNonQuery()
                con.Close()
            End If
        Catch ex As Exception
            ' After the message the sub returns normally, so the caller cannot tell whether the
            ' batch was written.
            MsgBox(ex.ToString)
        Finally
            con.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Returns the supportall code for grpname under the given type (sgcode), creating the row if
    ''' needed. The result is written to gcode and gcode is returned. The connection is opened
    ''' before the Try, so a failure to open reaches the caller instead of the message box.
    ''' </summary>
    Function CreateGroupCateg(ByVal grpname As String, type As String) As String
        Dim con As New OleDbConnection
        Dim da As OleDbDataAdapter
        Dim str As String
        Dim ds As DataSet
        con.ConnectionString = connectionString
        con.Open()
        Try
            Dim cmd As OleDbCommand
            cmd = New OleDbCommand
            str = "SELECT code from supportall where sname=? and sgcode=?  "
            cmd.Connection = con
            cmd.CommandText = str
            cmd.Parameters.AddWithValue("@a", UCase(grpname))
            cmd.Parameters.AddWithValue("@b", type)
            ds = New DataSet()
            da = New OleDbDataAdapter(cmd)
            da.Fill(ds, "group")
            If ds.Tables("group").Rows.Count > 0 Then
                ' If several rows match, the first row returned is used.
                gcode = ds.Tables("group").Rows(0).Item("code").ToString
            Else
                ' "2" is the code given when no row of this type exists yet. Otherwise it is
                ' replaced by the highest existing code plus one.
                gcode = "2"
                Dim chkstring11 As String = String.Empty
                ' Both queries sort codes as numbers, not text, so that "10" ranks above "9". With
                ' codes "9" and "10", a text sort would return "9" and the next code would wrongly
                ' be 10 again.
                If DataFrom = "server" Then
                    chkstring11 = "SELECT TOP 1 code FROM supportall WHERE sgcode=? ORDER BY cast(code as int) DESC"
                Else
                    chkstring11 = "SELECT TOP 1 code FROM supportall WHERE sgcode=? ORDER BY val(code) DESC"
                End If
                Dim chkadapter11 = New OleDbDataAdapter(chkstring11, con)
                chkadapter11.SelectCommand.Parameters.AddWithValue("@sgcode", type)
                Dim chkdtset11 = New DataSet
                chkadapter11.Fill(chkdtset11, "supt_Table")
                ' Tables(0) here is the same table as "supt_Table", because only one table was
                ' filled.
                If chkdtset11.Tables(0).Rows.Count > 0 Then
                    gcode = chkdtset11.Tables("supt_Table").Rows(0).Item("code").ToString
                    ' Example: a highest code of "15" gives Val 15 + 1 = 16. A code with no
                    ' leading digits makes Val return 0, so the next code is 1.
                    gcode = Val(gcode) + 1
                End If
                cmd = New OleDbCommand
                cmd.Connection = con
                cmd.CommandText = "Insert Into Supportall(code,sname,parnam,sgcode,scode,tname,onbases,aper,bper,cper,dper,eper,fper,gper,hper,iper,[type]) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                ' gcode is trimmed before it is stored, so a value padded with spaces is written
                ' without them.
                cmd.Parameters.AddWithValue("@code", Trim(gcode))
                ' The name is stored uppercased, which matches the uppercased lookup above, so a
                ' later call with different casing finds this row. The same value fills parnam.
                cmd.Parameters.AddWithValue("@sname", UCase(grpname))
                cmd.Parameters.AddWithValue("@parnam", UCase(grpname))
                cmd.Parameters.AddWithValue("@sgcode", type)
                cmd.Parameters.AddWithValue("@scode", "")
                cmd.Parameters.AddWithValue("@tname", "")
                ' A new group is created with pricing based on "M.R.P.", all nine percentage
                ' columns at zero, and type "Y".
                cmd.Parameters.AddWithValue("@onbases", "M.R.P.")
                cmd.Parameters.AddWithValue("@aper", 0)
                cmd.Parameters.AddWithValue("@bper", 0)
                cmd.Parameters.AddWithValue("@cper", 0)
                cmd.Parameters.AddWithValue("@dper", 0)
                cmd.Parameters.AddWithValue("@eper", 0)
                cmd.Parameters.AddWithValue("@fper", 0)
                cmd.Parameters.AddWithValue("@gper", 0)
                cmd.Parameters.AddWithValue("@hper", 0)
                cmd.Parameters.AddWithValue("@iper", 0)
                cmd.Parameters.AddWithValue("@type", "Y")
                cmd.ExecuteNonQuery()
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
            ' An empty code is returned, not the code of an earlier call or of a row never written.
            gcode = ""
        End Try
        ' Reached on both success and a caught error. In the error case gcode has already been
        ' cleared.
        con.Close()
        Return gcode
    End Function
    ''' <summary>
    ''' Returns the nid of the hsnmst row whose code equals hsncode, inserting a "Goods" row first
    ''' if there is none. The Double nid comes back converted to a string, for example 42 becomes
    ''' "42". As in CreateGroupCateg, a failure to open the connection happens before the Try and is
    ''' not caught here.
    ''' </summary>
    Function CreateHsnSacCode(ByVal hsncode As String, ByVal details As String, ByVal gst As Double) As String
        ' If the lookup or the insert throws, the message is shown and an empty string is returned.
        Dim nid As Double = 1
        Dim con As New OleDbConnection
        Dim da As OleDbDataAdapter
        Dim str As String
        Dim ds As DataSet
        con.ConnectionString = connectionString
        con.Open()
        Try
            Dim cmd As OleDbCommand
            cmd = New OleDbCommand
            str = "SELECT nid from hsnmst where code=? "
            cmd.Connection = con
            cmd.CommandText = str
            cmd.Parameters.AddWithValue("@a", hsncode)
            ds = New DataSet()
            da = New OleDbDataAdapter(cmd)
            da.Fill(ds, "group")
            If ds.Tables("group").Rows.Count > 0 Then
                ' The stored nid is read as text and converted to the Double nid. A value that
                ' cannot convert throws and ends in the Catch, which returns an empty string.
                nid = ds.Tables("group").Rows(0).Item("nid").ToString
            Else
                cmd = New OleDbCommand
                cmd.Connection = con
                ' The new id is one more than the highest stored nid, or 1 when the table is
                ' empty. For example, a highest nid of 41 gives 42.
                cmd.CommandText = "select top 1 nid from hsnmst order by nid desc"
                Dim dt As New DataTable
                Dim ad As New OleDbDataAdapter(cmd)
                ad.Fill(dt)
                If dt.Rows.Count > 0 Then
                    nid = dt.Rows(0).Item("nid") + 1
                Else
                    nid = 1
                End If
                cmd = New OleDbCommand
                cmd.Connection = con
                cmd.CommandText = "insert into hsnmst(nid,codetype,code,details,gst,ceby,cedt,cmby,cmdt) values(?,?,?,?,?,?,?,?,?)"
                cmd.Parameters.AddWithValue("@nid", nid)
                cmd.Parameters.AddWithValue("@codetype", "Goods")
                cmd.Parameters.AddWithValue("@code", hsncode)
                cmd.Parameters.AddWithValue("@details", details)
                cmd.Parameters.AddWithValue("@gst", Val(gst))
                ' The creator name and creation date are passed through EncryptDecrypt.EncryptData
                ' before being stored. The modifier columns stay empty until the row is changed.
                cmd.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
                cmd.Parameters.AddWithValue("@cedt", EncryptDecrypt.EncryptData(Today.Date))
                cmd.Parameters.AddWithValue("@cmby", "")
                cmd.Parameters.AddWithValue("@cmdt", "")
                cmd.ExecuteNonQuery()
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
            ' The connection must be closed here because this Return skips the Close after the Try
            ' block.
            con.Close()
            Return ""
        End Try
        con.Close()
        ' Reached both for an existing code and after a successful insert, so the caller gets the
        ' same id either way.
        Return nid
    End Function
End Module
