' Replaces null values in the dis table with fixed defaults so that later reads of those rows find
' zeros, empty strings or flag letters instead of nulls. One procedure opens a single OleDb
' connection from the shared connectionString, runs the UPDATE statements one after another in a
' fixed order, and after most of them advances a progress bar on IndexUpdateForm. The DataFrom
' value chooses between SQL Server-style statements and the local dialect for the three statements
' whose syntax differs. The last step copies each voucher's type from mdis into dis, so its result
' depends on what mdis holds at that moment.
Imports System.Data.OleDb
Imports MaterialSkin
Imports System.Management
Imports System.Reflection
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports System.Net.Http
Imports Google.Apis.Gmail.v1
Imports Google.Apis.Gmail.v1.Data
Imports Google.Apis.Auth.OAuth2
Imports Google.Apis.Services

Partial Module WavesSelfDoctor
    ''' <summary>
    ''' Runs synchronously on the calling thread: it shows the progress form, then issues each
    ''' statement over one open connection and closes the connection after the last one. Every
    ''' statement only matches rows that still hold a null or a value it would replace, so running
    ''' the procedure a second time changes no values.
    ''' </summary>
    Sub update_ErrorsInDIS_old()
        IndexUpdateForm.Show()
        IndexUpdateForm.panelIndex.Visible = True
        ' Refresh repaints the forms at once, so the progress panel is drawn before the first
        ' query ties up the thread.
        mainform.Refresh()
        IndexUpdateForm.lblCentre.Text = "0 %"
        ' Maximum of 45 equals the highest Value assigned below. Assigning a Value above Maximum
        ' throws ArgumentOutOfRangeException, so any new step numbered past 45 also needs Maximum
        ' raised. The label shows the raw Value followed by " %", not Value divided by Maximum.
        IndexUpdateForm.ProgressBar1.Maximum = 45
        IndexUpdateForm.ProgressBar1.Value = 0
        IndexUpdateForm.Refresh()
        ' This one connection is shared by every command below and is closed only at the end of
        ' the procedure.
        Dim DB As New OleDbConnection
        Dim str As String
        DB.ConnectionString = connectionString
        DB.Open()

        ' Each statement in this run fills one column: numeric columns get 0 and text columns get
        ' an empty string. The IS NULL filter leaves rows that already hold a value untouched.
        str = "UPDATE dis SET clmamt=0 where clmamt is null"
        Dim cmd1 As New OleDbCommand(str, DB)
        cmd1.ExecuteNonQuery()
        IndexUpdateForm.ProgressBar1.Value = 1
        IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"

        str = "UPDATE dis SET clmqty=0 where clmqty is null"
        Dim cmd2 As New OleDbCommand(str, DB)
        cmd2.ExecuteNonQuery()
        IndexUpdateForm.ProgressBar1.Value = 2
        IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"

        str = "UPDATE dis SET rem1='' where rem1 is null"
        Dim cmd3 As New OleDbCommand(str, DB)
        cmd3.ExecuteNonQuery()
        IndexUpdateForm.ProgressBar1.Value = 3
        IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"

        str = "UPDATE dis SET rem2='' where rem2 is null"
        Dim cmd4 As New OleDbCommand(str, DB)
        cmd4.ExecuteNonQuery()
        IndexUpdateForm.ProgressBar1.Value = 4
        IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"

        str = "UPDATE dis SET rem3='' where rem3 is null"
        Dim cmd5 As New OleDbCommand(str, DB)
        cmd5.ExecuteNonQuery()
        IndexUpdateForm.ProgressBar1.Value = 5
        IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"

        str = "UPDATE dis SET rem4='' where rem4 is null"
        Dim cmd6 As New OleDbCommand(str, DB)
        cmd6.ExecuteNonQuery()
        IndexUpdateForm.ProgressBar1.Value = 6
        IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"

        str = "UPDATE dis SET beda=0 where beda is null"
        Dim cmd60 As New OleDbCommand(str, DB)
        cmd60.ExecuteNonQuery()
        IndexUpdateForm.ProgressBar1.Value = 7
        IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"

        str = "UPDATE dis SET ecessa=0 where ecessa is null"
        Dim cmd61 As New OleDbCommand(str, DB)
        cmd61.ExecuteNonQuery()
        IndexUpdateForm.ProgressBar1.Value = 8
        IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"

        str = "UPDATE dis SET hecessa=0 where hecessa is null"
        Dim cmd62 As New OleDbCommand(str, DB)
        cmd62.ExecuteNonQuery()
        IndexUpdateForm.ProgressBar1.Value = 9
        IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"

        str = "UPDATE dis SET exiamo=0 where exiamo is null"
        Dim cmd63 As New OleDbCommand(str, DB)
        cmd63.ExecuteNonQuery()
        IndexUpdateForm.ProgressBar1.Value = 10
        IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"

        str = "UPDATE dis SET clmamt=0 where clmamt is null"
        Dim cmd11 As New OleDbCommand(str, DB)
        cmd11.ExecuteNonQuery()
        IndexUpdateForm.ProgressBar1.Value = 11
        IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"

        str = "UPDATE dis SET clmqty=0 where clmqty is null"
        Dim cmd12 As New OleDbCommand(str, DB)
        cmd12.ExecuteNonQuery()
        IndexUpdateForm.ProgressBar1.Value = 12
        IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"

        str = "UPDATE dis SET rem1='' where rem1 is null"
        Dim cmd13 As New OleDbCommand(str, DB)
        cmd13.ExecuteNonQuery()
        IndexUpdateForm.ProgressBar1.Value = 13
        IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"

        str = "UPDATE dis SET rem2='' where rem2 is null"
        Dim cmd14 As New OleDbCommand(str, DB)
        cmd14.ExecuteNonQuery()
        IndexUpdateForm.ProgressBar1.Value = 14
        IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"

        str = "UPDATE dis SET rem3='' where rem3 is null"
        Dim cmd15 As New OleDbCommand(str, DB)
        cmd15.ExecuteNonQuery()
        IndexUpdateForm.ProgressBar1.Value = 15
        IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"

        str = "UPDATE dis SET rem4='' where rem4 is null"
        Dim cmd16 As New OleDbCommand(str, DB)
        cmd16.ExecuteNonQuery()
        IndexUpdateForm.ProgressBar1.Value = 16
        IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"

        str = "UPDATE dis SET svdis=0 where svdis is null"
        Dim cmd17 As New OleDbCommand(str, DB)
        cmd17.ExecuteNonQuery()
        IndexUpdateForm.ProgressBar1.Value = 17
        IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"

        str = "UPDATE dis SET svdis1=0 where svdis1 is null"
        Dim cmd18 As New OleDbCommand(str, DB)
        cmd18.ExecuteNonQuery()
        IndexUpdateForm.ProgressBar1.Value = 18
        IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"

        str = "UPDATE dis SET vdisamo=0 where vdisamo is null"
        Dim cmd19cs As New OleDbCommand(str, DB)
        cmd19cs.ExecuteNonQuery()
        IndexUpdateForm.ProgressBar1.Value = 19
        IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"

        str = "UPDATE dis SET htQty=0 where htQty is null"
        Dim cmddcut3 As New OleDbCommand(str, DB)
        cmddcut3.ExecuteNonQuery()
        IndexUpdateForm.ProgressBar1.Value = 21
        IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"

        str = "UPDATE dis SET wtQty=0 where wtQty is null"
        Dim cmddcut2 As New OleDbCommand(str, DB)
        cmddcut2.ExecuteNonQuery()
        IndexUpdateForm.ProgressBar1.Value = 20
        IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"

        str = "UPDATE dis SET lnQty=0 where lnQty is null"
        Dim cmddcut As New OleDbCommand(str, DB)
        cmddcut.ExecuteNonQuery()
        IndexUpdateForm.ProgressBar1.Value = 22
        IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"

        str = "UPDATE dis SET pcsQty=0 where pcsQty is null"
        Dim cmddcut1 As New OleDbCommand(str, DB)
        cmddcut1.ExecuteNonQuery()
        IndexUpdateForm.ProgressBar1.Value = 23
        IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"

        str = "UPDATE dis SET QtyOnUnit='' where QtyOnUnit is null"
        Dim cmddcut4 As New OleDbCommand(str, DB)
        cmddcut4.ExecuteNonQuery()
        IndexUpdateForm.ProgressBar1.Value = 24
        IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"

        ' uncheck is a flag column, and its nulls default to the letter 'N' rather than an empty
        ' string.
        str = "UPDATE dis SET uncheck='N' where uncheck is null"
        Dim cmddcut5 As New OleDbCommand(str, DB)
        cmddcut5.ExecuteNonQuery()
        IndexUpdateForm.ProgressBar1.Value = 25
        IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"

        ' Both lbtp and lbta are zeroed, but only in rows where lbtp is null. A row with lbtp
        ' filled and lbta null is not matched here.
        str = "UPDATE dis SET lbtp=0,lbta=0 where lbtp is null"
        Dim cmddcut6 As New OleDbCommand(str, DB)
        cmddcut6.ExecuteNonQuery()
        IndexUpdateForm.ProgressBar1.Value = 26
        IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"

        str = "UPDATE DIS SET lprate=0 where lprate is null"
        Dim cmddcut9 As New OleDbCommand(str, DB)
        cmddcut9.ExecuteNonQuery()
        IndexUpdateForm.ProgressBar1.Value = 27
        IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"

        ' OleDb binds parameters by position, so the "?" name is ignored and the single
        ' AddWithValue fills the single placeholder. If(Setting.VolumeDis1, "") supplies an empty
        ' string when the setting is Nothing, so the bound value is never a null reference.
        str = "UPDATE DIS SET vdisT1=? where vdisT1 is null"
        Dim cmddcut10 As New OleDbCommand(str, DB)
        cmddcut10.Parameters.AddWithValue("?", If(Setting.VolumeDis1, ""))
        cmddcut10.ExecuteNonQuery()
        IndexUpdateForm.ProgressBar1.Value = 28
        IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"

        str = "UPDATE DIS SET vdisT2=? where vdisT2 is null"
        Dim cmddcut11 As New OleDbCommand(str, DB)
        cmddcut11.Parameters.AddWithValue("?", If(Setting.VolumeDis2, ""))
        cmddcut11.ExecuteNonQuery()
        IndexUpdateForm.ProgressBar1.Value = 29
        IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"

        ' Space(250) builds a literal of 250 spaces that is written into the SQL text. As a result
        ' nera holds fixed-width blank text rather than an empty string, and misc4 and misc5 below
        ' are filled the same way.
        str = "UPDATE DIS SET nera='" & Space(250) & "' where nera is null"
        Dim cmddcut12 As New OleDbCommand(str, DB)
        cmddcut12.ExecuteNonQuery()
        IndexUpdateForm.ProgressBar1.Value = 30
        IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"

        str = "UPDATE DIS SET misc4='" & Space(250) & "' where misc4 is null"
        Dim cmddcut13 As New OleDbCommand(str, DB)
        cmddcut13.ExecuteNonQuery()
        IndexUpdateForm.ProgressBar1.Value = 31
        IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"

        str = "UPDATE DIS SET ssex=0 where ssex is null"
        Dim cmddcut14 As New OleDbCommand(str, DB)
        cmddcut14.ExecuteNonQuery()
        IndexUpdateForm.ProgressBar1.Value = 32
        IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"

        ' This fill must come before the two misc5 rewrites that follow. MID or SUBSTRING of a
        ' null gives null, so their WHERE comparisons are not true and unfilled rows would be
        ' skipped.
        str = "UPDATE DIS SET misc5='" & Space(250) & "' where misc5 is null"
        Dim cmddcut15 As New OleDbCommand(str, DB)
        cmddcut15.ExecuteNonQuery()
        IndexUpdateForm.ProgressBar1.Value = 33
        IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"
        ' Sets the first character of misc5 to 'R' in every row whose first character is not 'A',
        ' and keeps up to 200 of the following characters. Example: a freshly filled value of 250
        ' spaces becomes 'R' plus 200 spaces, which is 201 characters, while a value starting with
        ' 'A' is left as it is. Both SUBSTRING and MID count from 1.
        If DataFrom = "server" Then
            str = "UPDATE DIS SET misc5='R'+substring(misc5,2,200) where substring(misc5,1,1)='' or substring(misc5,1,1)<>'A' "
        Else
            str = "UPDATE DIS SET misc5='R'+mid(misc5,2,200) where mid(misc5,1,1)='' or mid(misc5,1,1)<>'A' "
        End If
        Dim cmddcut16 As New OleDbCommand(str, DB)
        cmddcut16.ExecuteNonQuery()
        ' Replaces a blank second character with 'Q', keeping the first character and up to 200
        ' characters from position 3. Continuing the example, 'R' plus 200 spaces becomes 'RQ'
        ' plus 199 spaces, and 'A' plus 249 spaces becomes 'AQ' plus 200 spaces. Because this runs
        ' after the first-character rewrite, it only has to look at position 2.
        If DataFrom = "server" Then
            str = "UPDATE DIS SET misc5=substring(misc5,1,1)+'Q'+substring(misc5,3,200) where substring(misc5,2,1)=' ' "
        Else
            str = "UPDATE DIS SET misc5=mid(misc5,1,1)+'Q'+mid(misc5,3,200) where mid(misc5,2,1)=' ' "
        End If
        Dim cmddcut17 As New OleDbCommand(str, DB)
        cmddcut17.ExecuteNonQuery()

        ' The bar moves to 34 only after both misc5 rewrites have finished, so those two
        ' statements share one progress step with the fill above.
        IndexUpdateForm.ProgressBar1.Value = 34
        IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"

        str = "UPDATE DIS SET rem5='' where rem5 is null"
        Dim cmddcut18 As New OleDbCommand(str, DB)
        cmddcut18.ExecuteNonQuery()
        IndexUpdateForm.ProgressBar1.Value = 35
        IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"

        str = "UPDATE DIS SET rem6='' where rem6 is null"
        Dim cmddcut19 As New OleDbCommand(str, DB)
        cmddcut19.ExecuteNonQuery()
        IndexUpdateForm.ProgressBar1.Value = 36
        IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"

        str = "UPDATE DIS SET rem7='' where rem7 is null"
        Dim cmddcut20 As New OleDbCommand(str, DB)
        cmddcut20.ExecuteNonQuery()
        IndexUpdateForm.ProgressBar1.Value = 37
        IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"

        str = "UPDATE DIS SET rem8='' where rem8 is null"
        Dim cmddcut21 As New OleDbCommand(str, DB)
        cmddcut21.ExecuteNonQuery()
        IndexUpdateForm.ProgressBar1.Value = 38
        IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"

        str = "UPDATE DIS SET sph='' where sph is null"
        Dim cmddcut22 As New OleDbCommand(str, DB)
        cmddcut22.ExecuteNonQuery()
        IndexUpdateForm.ProgressBar1.Value = 39
        IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"

        str = "UPDATE DIS SET cyl='' where cyl is null"
        Dim cmddcut23 As New OleDbCommand(str, DB)
        cmddcut23.ExecuteNonQuery()
        IndexUpdateForm.ProgressBar1.Value = 40
        IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"

        str = "UPDATE DIS SET axis='' where axis is null"
        Dim cmddcut24 As New OleDbCommand(str, DB)
        cmddcut24.ExecuteNonQuery()
        IndexUpdateForm.ProgressBar1.Value = 41
        IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"

        str = "UPDATE DIS SET addd='' where addd is null"
        Dim cmddcut25 As New OleDbCommand(str, DB)
        cmddcut25.ExecuteNonQuery()
        IndexUpdateForm.ProgressBar1.Value = 42
        IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"

        ' Unlike the other fills, this one treats an empty string the same as null, and it sets
        ' the text 'YES' rather than a single letter.
        str = "UPDATE dis SET bedyn='YES' where bedyn IS Null or bedyn='' "
        Dim cmddcut26 As New OleDbCommand(str, DB)
        cmddcut26.ExecuteNonQuery()
        IndexUpdateForm.ProgressBar1.Value = 43
        IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"

        ' All six columns are zeroed together, but only where igstt is null. In rows where igstt
        ' already has a value, nulls in the other five columns stay null.
        str = "UPDATE DIS SET igstp=0,sgstp=0,cgstp=0,igstt=0,sgstt=0,cgstt=0 where igstt is null"
        Dim cmddcut171 As New OleDbCommand(str, DB)
        cmddcut171.ExecuteNonQuery()
        IndexUpdateForm.ProgressBar1.Value = 44
        IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"

        str = "UPDATE DIS SET othexp='' where othexp is null"
        Dim cmddcut172 As New OleDbCommand(str, DB)
        cmddcut172.ExecuteNonQuery()
        IndexUpdateForm.ProgressBar1.Value = 45
        IndexUpdateForm.lblCentre.Text = IndexUpdateForm.ProgressBar1.Value & " %"

        ' This fill and the cardno fill below run after the bar has reached its Maximum of 45, so
        ' they do not move the bar.
        str = "UPDATE dis SET isbachat='N' where isbachat IS NULL"
        Dim cmddcut17212 As New OleDbCommand(str, DB)
        cmddcut17212.ExecuteNonQuery()

        str = "UPDATE dis SET cardno='' where cardno IS NULL"
        Dim cmddcut172123 As New OleDbCommand(str, DB)
        cmddcut172123.ExecuteNonQuery()
        ' The server branch uses UPDATE ... FROM with an inner join. It copies mdis.[type] into
        ' dis.mtype only for dis rows with a matching voucher, and only where the two differ, with
        ' ISNULL treating null as '' on both sides. dis rows with no matching voucher keep their
        ' mtype. The other branch puts the join before SET and has no WHERE, so it writes every
        ' dis row. There, a dis row with no matching mdis voucher gets the null that the left join
        ' yields for p.[type]. The brackets quote the column name type.
        If DataFrom = "server" Then
            str = "UPDATE d SET d.mtype = p.[type] FROM dis AS d INNER JOIN mdis AS p ON p.voucher = d.voucher WHERE ISNULL(d.mtype, '') <> ISNULL(p.[type], '')"
        Else
            str = "UPDATE dis as d left join mdis as p on p.voucher=d.voucher SET d.mtype=p.[type] "
        End If
        Dim cmddcut1721232132 As New OleDbCommand(str, DB)
        cmddcut1721232132.ExecuteNonQuery()


        ' Close releases the connection opened at the start. The progress form stays shown, since
        ' this procedure never hides it.
        DB.Close()
    End Sub


End Module
