' Repairs missing values in the dis and items tables, plus a few related tables, over OleDb, while
' showing progress on IndexUpdateForm. Each routine opens its own connection from
' CompanyModule.connectionstring and runs its statements in a fixed order. update_ErrorsInDIS
' builds one UPDATE from per-column default clauses whose syntax depends on Module1.DataFrom. It
' then rewrites the leading characters of misc5 and copies mtype from mdis. update_ErrorsInItems
' runs many single-column null fills and also fills per-godown stock columns whose names come from
' supportall rows.
Imports System.Data.OleDb
Imports System.Text
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json
Imports System.Security.Cryptography
Imports System.Web.Script.Serialization

Partial Module WavesSelfDoctor

    ''' <summary>
    ''' Fills null columns in every dis row, stamps status letters into misc5 and syncs mtype from
    ''' mdis. A failing statement throws out of the method, and the Using block still closes the
    ''' connection.
    ''' </summary>
    Public Sub update_ErrorsInDIS()

        IndexUpdateForm.Show()
        IndexUpdateForm.panelIndex.Visible = True
        mainform.Refresh()
        IndexUpdateForm.lblCentre.Text = "0 %"
        ' The bar maximum of 45 matches the last value set below, but the label text is set on its
        ' own, so a bar value of 25 shows "50 %".
        IndexUpdateForm.ProgressBar1.Maximum = 45
        IndexUpdateForm.ProgressBar1.Value = 0
        IndexUpdateForm.Refresh()

        Using cn As New OleDbConnection
        cn.ConnectionString = CompanyModule.connectionstring
        cn.Open()

        Dim query As New StringBuilder
        Dim arr As New List(Of String)
        ' Returns one SET clause per column, keeping existing values and replacing only nulls. For
        ' "clmamt" and "0" it gives "clmamt=ISNULL(clmamt,0)" on the server and "clmamt=IIf(clmamt
        ' Is Null,0,clmamt)" otherwise.
        Dim update As Func(Of String, String, String)
        If Module1.DataFrom = "server" Then
            update = Function(col As String, def As String) String.Format("{0}=ISNULL({0},{1})", col, def)
        Else
            update = Function(col As String, def As String) String.Format("{0}=IIf({0} Is Null,{1},{0})", col, def)
        End If

        arr.Add(update("clmamt", "0"))
        arr.Add(update("clmqty", "0"))
        arr.Add(update("beda", "0"))
        arr.Add(update("ecessa", "0"))
        arr.Add(update("hecessa", "0"))
        arr.Add(update("exiamo", "0"))
        arr.Add(update("svdis", "0"))
        arr.Add(update("svdis1", "0"))
        arr.Add(update("vdisamo", "0"))
        arr.Add(update("htQty", "0"))
        arr.Add(update("wtQty", "0"))
        arr.Add(update("lnQty", "0"))
        arr.Add(update("pcsQty", "0"))
        arr.Add(update("lbtp", "0"))
        arr.Add(update("lbta", "0"))
        arr.Add(update("lprate", "0"))
        arr.Add(update("ssex", "0"))
        arr.Add(update("igstp", "0"))
        arr.Add(update("sgstp", "0"))
        arr.Add(update("cgstp", "0"))
        arr.Add(update("igstt", "0"))
        arr.Add(update("sgstt", "0"))
        arr.Add(update("cgstt", "0"))
        ' The default is inserted as literal SQL text, so string defaults carry their own quotes
        ' and numeric defaults do not.
        arr.Add(update("rem1", "''"))
        arr.Add(update("rem2", "''"))
        arr.Add(update("rem3", "''"))
        arr.Add(update("rem4", "''"))
        arr.Add(update("rem5", "''"))
        arr.Add(update("rem6", "''"))
        arr.Add(update("rem7", "''"))
        arr.Add(update("rem8", "''"))
        arr.Add(update("sph", "''"))
        arr.Add(update("cyl", "''"))
        arr.Add(update("axis", "''"))
        arr.Add(update("addd", "''"))
        arr.Add(update("othexp", "''"))
        arr.Add(update("QtyOnUnit", "''"))
        arr.Add(update("cardno", "''"))
        arr.Add(update("uncheck", "'N'"))
        arr.Add(update("isbachat", "'N'"))
        arr.Add(update("bedyn", "'YES'"))
        ' The volume discount settings are placed between quotes as they stand.
        arr.Add(update("vdisT1", "'" & setupmodule.Setting.VolumeDis1 & "'"))
        arr.Add(update("vdisT2", "'" & setupmodule.Setting.VolumeDis2 & "'"))
        ' A null nera, misc4 or misc5 becomes 250 spaces, which the misc5 rewrites below then find
        ' in their character tests.
        Dim leng = New String(" "c, 250)
        Dim nera = "'" & leng & "'"
        arr.Add(update("nera", nera))
        arr.Add(update("misc4", nera))
        arr.Add(update("misc5", nera))

        ' There is no WHERE clause, so this one statement touches every dis row.
        query.Append("UPDATE dis SET ")
        query.Append(String.Join(", ", arr))
        Dim cmd As New OleDbCommand(query.ToString, cn)
        cmd.ExecuteNonQuery()

        IndexUpdateForm.ProgressBar1.Value = 25
        IndexUpdateForm.lblCentre.Text = "50 %"
        Application.DoEvents()

        Dim str As String = String.Empty

        If Module1.DataFrom = "server" Then
            ' Sets the first character of misc5 to 'R' unless it is already 'A'. Only characters 2
            ' to 201 are kept, so a 250-space value becomes 'R' plus 200 spaces, 201 characters in
            ' all.
            str = "UPDATE DIS SET misc5='R'+substring(misc5,2,200) WHERE substring(misc5,1,1)='' OR substring(misc5,1,1)<>'A'"
        Else
            str = "UPDATE DIS SET misc5='R'+mid(misc5,2,200) WHERE mid(misc5,1,1)='' OR mid(misc5,1,1)<>'A'"
        End If
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        If Module1.DataFrom = "server" Then
            ' Runs after the 'R' step, so a freshly padded row becomes "RQ" followed by 199
            ' spaces. Rows whose second character is not a space keep it.
            str = "UPDATE DIS SET misc5=substring(misc5,1,1)+'Q'+substring(misc5,3,200) WHERE substring(misc5,2,1)=' '"
        Else
            str = "UPDATE DIS SET misc5=mid(misc5,1,1)+'Q'+mid(misc5,3,200) WHERE mid(misc5,2,1)=' '"
        End If
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        IndexUpdateForm.ProgressBar1.Value = 35
        IndexUpdateForm.lblCentre.Text = "75 %"
        Application.DoEvents()

        If Module1.DataFrom = "server" Then
            ' The server form changes only rows that have a matching mdis voucher and a different
            ' mtype, treating null as ''. The desktop INNER JOIN form sets mtype on every dis row
            ' that has a matching mdis voucher. Other rows keep their mtype.
            str = "UPDATE d SET d.mtype = p.[type] FROM dis AS d INNER JOIN mdis AS p ON p.voucher = d.voucher WHERE ISNULL(d.mtype, '') <> ISNULL(p.[type], '')"
        Else
            ' The non-server dialect puts the join before SET and has no FROM clause, so the join
            ' is written inline in the UPDATE.
            str = "UPDATE dis as d INNER JOIN mdis as p ON p.voucher=d.voucher SET d.mtype=p.[type]"
        End If
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        ' The form is left on screen; this method does not hide it.
        IndexUpdateForm.ProgressBar1.Value = 45
        IndexUpdateForm.lblCentre.Text = "100 %"

        cn.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Brings items, supportall, rate, optRate and hsnmst rows up to defaults, one column per
    ''' statement. Each statement changes only rows that still hold the missing value.
    ''' </summary>
    Public Sub update_ErrorsInItems()

        IndexUpdateForm.Show()
        IndexUpdateForm.panelIndex.Visible = True
        mainform.Refresh()
        IndexUpdateForm.lblCentre.Text = "0 %"
        IndexUpdateForm.ProgressBar1.Value = 0
        IndexUpdateForm.Refresh()

        Using cn As New OleDbConnection
        cn.ConnectionString = CompanyModule.connectionstring
        cn.Open()

        ' gcode is the only column before the godown loop that also counts an empty string as
        ' missing.
        Dim str As String = "UPDATE items SET gcode='1' where gcode is null or gcode=''"
        Dim cmd As New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE items SET name='' where name is null "
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE items SET unit='' where unit is null "
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()


        str = "UPDATE items SET opening=0 where opening is null"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE items SET balance=0 where balance is null"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE items SET freeope=0 where freeope is null"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE items SET freebal=0 where freebal is null"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        Try

            ' Each supportall row in group 'GODWON' other than scode 'Z' names four items columns.
            ' These are the prefixes STO_, STOF_, STQ_ and STF_ joined to scode. The outer Try
            ' drops the whole loop if this query fails.
            str = "select * from supportall where sgcode='GODWON' and scode<>'Z' order by scode"
            cmd = New OleDbCommand(str, cn)
            Dim dt As New DataTable
            Dim da As New OleDbDataAdapter(cmd)
            da.Fill(dt)
            For Each row As DataRow In dt.Rows

                Try
                    ' For scode "2" this runs "UPDATE items SET STO_2=0 where STO_2 is null". Each
                    ' prefix has its own Try, so a column that is absent for one godown skips only
                    ' that statement.
                    str = "UPDATE items SET STO_" & row("scode") & "=0 where STO_" & row("scode") & " is null"
                    cmd = New OleDbCommand(str, cn)
                    cmd.ExecuteNonQuery()

                Catch ex As Exception

                End Try

                Try
                    str = "UPDATE items SET STOF_" & row("scode") & "=0 where STOF_" & row("scode") & " is null"
                    cmd = New OleDbCommand(str, cn)
                    cmd.ExecuteNonQuery()

                Catch ex As Exception

                End Try

                Try
                    str = "UPDATE items SET STQ_" & row("scode") & "=0 where STQ_" & row("scode") & " is null"
                    cmd = New OleDbCommand(str, cn)
                    cmd.ExecuteNonQuery()

                Catch ex As Exception

                End Try

                Try
                    str = "UPDATE items SET STF_" & row("scode") & "=0 where STF_" & row("scode") & " is null"
                    cmd = New OleDbCommand(str, cn)
                    cmd.ExecuteNonQuery()

                Catch ex As Exception

                End Try

            Next

        Catch ex As Exception

        End Try

        ' From here on no statement is inside a Try, so the first failure stops all later repairs.
        str = "UPDATE items SET wtQty=0 where wtQty is null"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE items SET htQty=0 where htQty is null"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE items SET OlnQty=0 where OlnQty is null"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE items SET RlnQty=0 where RlnQty is null"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE items SET BlnQty=0 where BlnQty is null"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE items SET IlnQty=0 where IlnQty is null"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE items SET OpcsQty=0 where OpcsQty is null"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE items SET RpcsQty=0 where RpcsQty is null"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE items SET BpcsQty=0 where BpcsQty is null"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE items SET IpcsQty=0 where IpcsQty is null"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE items SET QtyOnUnit='' where QtyOnUnit is null"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE items SET supcode='' where supcode is null"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE items SET supinvo='' where supinvo is null"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE items SET pack=0 where pack is null"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE items SET rackno='' where rackno is null"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        ' The encrypted form of an empty string becomes the value of the four audit columns. Only
        ' rows with a null ceby are changed, so a row whose ceby is set keeps a null cedt, cmby or
        ' cmdt.
        str = "UPDATE items SET ceby='" & EncryptDecrypt.EncryptData("") & "',cedt='" & EncryptDecrypt.EncryptData("") & "',cmby='" & EncryptDecrypt.EncryptData("") & "',cmdt='" & EncryptDecrypt.EncryptData("") & "' where ceby IS NULL"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        ' The same audit fill is applied to supportall and rate, under the same ceby-only
        ' condition.
        str = "UPDATE supportall SET ceby='" & EncryptDecrypt.EncryptData("") & "',cedt='" & EncryptDecrypt.EncryptData("") & "',cmby='" & EncryptDecrypt.EncryptData("") & "',cmdt='" & EncryptDecrypt.EncryptData("") & "' where ceby IS NULL"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE rate SET ceby='" & EncryptDecrypt.EncryptData("") & "',cedt='" & EncryptDecrypt.EncryptData("") & "',cmby='" & EncryptDecrypt.EncryptData("") & "',cmdt='" & EncryptDecrypt.EncryptData("") & "' where ceby IS NULL"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE items SET lbt=0 where lbt is null"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        ' narco is set only together with a null schh, so a row with schh filled and narco null is
        ' not changed.
        str = "UPDATE items SET schh='No',narco='No' where schh is null"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE items SET schh1='No' where schh1 is null"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE items SET ratea=0 where ratea is null"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE items SET mrp=0 where mrp is null"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE items SET lprate=0 where lprate is null"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        ' syncs is filled with 'N' in items, optRate, rate and, further down, hsnmst.
        str = "UPDATE items SET syncs='N' where syncs IS NULL"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE optRate SET syncs='N' where syncs IS NULL"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE rate SET syncs='N' where syncs IS NULL"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE items SET halfsche='ALLOWED' where halfsche IS NULL"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE items SET qtrsche='EXACT' where qtrsche IS NULL"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        ' The current company id from Module1.compid is placed between quotes as the default
        ' compcode.
        str = "UPDATE items SET compcode='" & Module1.compid & "' where compcode IS NULL "
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE items SET bedyn='YES' where bedyn IS NULL "
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE items SET salexi=0 where salexi IS NULL "
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        ' misc1, hsn, sgstinex, pgstinex and online treat an empty string as missing as well as
        ' null. The other columns here are filled only when null.
        str = "UPDATE items SET misc1='Y' where misc1 IS NULL or misc1='' "
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE items SET hsn=1 where hsn IS NULL or hsn='' "
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE items SET igst=0 where igst IS NULL  "
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE items SET sgstinex='Exclusive S/R' where sgstinex IS NULL or sgstinex='' "
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()


        str = "UPDATE items SET pgstinex='Exclusive S/R' where pgstinex IS NULL or pgstinex='' "
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE items SET gsttype='Exempted' where gsttype IS NULL "
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE hsnmst SET syncs='N' where syncs IS NULL "
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        str = "UPDATE items SET online='Yes' where online IS NULL or online=''"
        cmd = New OleDbCommand(str, cn)
        cmd.ExecuteNonQuery()

        ' The Using block also disposes the connection if any statement above throws before this
        ' point.
        cn.Close()
        End Using
    End Sub

End Module
