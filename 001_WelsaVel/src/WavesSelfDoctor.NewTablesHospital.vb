' Brings a database up to date with the hospital module's tables by opening one OleDb connection
' and running 21 CREATE TABLE statements and 2 ALTER TABLE statements in a fixed order. Each
' statement sits in its own Try block with an empty Catch, so a statement that fails, such as a
' CREATE for a table that already exists, is skipped and the next one still runs. Because of that,
' the routine can be run again on a database that already has some or all of these tables. Column
' types are not written literally; they come from the shared strings doubleDatatype, textDataType
' and dateDataType. The ALTER clause comes from columnSql, so the same statement text adapts to
' whatever those strings hold. The progress form is shown and reset before any SQL runs, and the
' connection is closed after the last statement.
Imports System.Data.OleDb

Partial Module WavesSelfDoctor
    ''' <summary>
    ''' Runs synchronously on the caller's thread: it prepares the progress form, opens the
    ''' connection, executes every DDL statement in sequence, then closes the connection, and it
    ''' returns nothing to report which statements succeeded.
    ''' </summary>
    Public Sub Update_NewTables_NewFields_HOSPITAL()
        ' The form is shown and its index panel made visible before the database work starts, so
        ' the user sees it during the blocking statements below.
        IndexUpdateForm.Show()
        IndexUpdateForm.panelIndex.Visible = True
        ' Refresh forces an immediate repaint of the main form and, below, of the progress form;
        ' without it the screens would not update until the synchronous work finished and messages
        ' were pumped again.
        mainform.Refresh()
        ' The label and bar are reset to the zero state, "0 %" and value 0, so a previous run's
        ' progress does not show.
        IndexUpdateForm.lblCentre.Text = "0 %"
        IndexUpdateForm.ProgressBar1.Value = 0
        IndexUpdateForm.Refresh()
        ' a holds the SQL text of the current statement and is overwritten before each command is
        ' built.
        Dim a, b As String
        a = String.Empty
        b = String.Empty
        ' The connection takes the shared connectionString and is opened outside any Try, so an
        ' unreachable database or bad string throws out of the method before any table is touched.
        ' Every later statement catches Exception, so once the connection is open, control always
        ' reaches the Close at the end.
        Dim oleDbconin As New OleDbConnection
        oleDbconin.ConnectionString = connectionString
        oleDbconin.Open()

        Try
            ' The column list is built by concatenation, for example "voucher " & doubleDatatype
            ' gives the column name followed by whatever type text doubleDatatype holds. [type]
            ' and [sex] are bracketed so the provider reads them as column names rather than
            ' keywords. Every table created here ends with the same four text columns: cebd, ceby,
            ' cmbd and cmby.
            a = "CREATE table OPD(voucher " & doubleDatatype & ",[type]  " & textDataType & ",daily " & doubleDatatype & ",opdno " & doubleDatatype & ",uhid " & doubleDatatype & ", edate " & dateDataType & ",etime  " & textDataType & ",oldP  " & textDataType & ",casualty  " & textDataType & ",gcase  " & textDataType & ",ppre  " & textDataType & ",pname  " & textDataType & ",dob  " & textDataType & ",age " & doubleDatatype & ",agetype  " & textDataType & ",[sex]  " & textDataType & ",married  " & textDataType & ",gpre  " & textDataType & ",gname  " & textDataType & ",address  " & textDataType & ",city  " & textDataType & ",mobile  " & textDataType & ",phone  " & textDataType & ",email  " & textDataType & ",doctcode " & doubleDatatype & ",refcode " & doubleDatatype & ",amount " & doubleDatatype & ",tax " & doubleDatatype & ",paymode  " & textDataType & ",cheque  " & textDataType & ",alg  " & textDataType & ",complaint  " & textDataType & ",status  " & textDataType & ",cebd  " & textDataType & ",ceby  " & textDataType & ",cmbd  " & textDataType & ",cmby  " & textDataType & ")"
            Dim cmd = New OleDbCommand(a, oleDbconin)
            ' ExecuteNonQuery's returned count is ignored; for DDL only success or an exception
            ' matters, and an exception lands in the empty Catch.
            cmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try
        Try
            ' Adds a text column mopd to OPD with text "alter table OPD " + columnSql + " mopd " +
            ' text type. It must come after the OPD CREATE so the table exists on a first run. On
            ' a database where OPD is new, the CREATE above has no mopd and this adds it; where
            ' mopd already exists, this fails and is skipped.
            a = "alter table OPD " & columnSql & " mopd " & textDataType & " "
            Dim cmd = New OleDbCommand(a, oleDbconin)
            cmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        Try
            ' ipd repeats the OPD column set in the same order, plus ipdno and roomid, and keeps
            ' opdno as its own numeric column.
            a = "CREATE table ipd(voucher " & doubleDatatype & ",[type]  " & textDataType & ",daily " & doubleDatatype & ",ipdno " & doubleDatatype & ",uhid " & doubleDatatype & ",roomid " & doubleDatatype & ",opdno " & doubleDatatype & ", edate " & dateDataType & ",etime  " & textDataType & ",oldP  " & textDataType & ",casualty  " & textDataType & ",gcase  " & textDataType & ",ppre  " & textDataType & ",pname  " & textDataType & ",dob  " & textDataType & ",age " & doubleDatatype & ",agetype  " & textDataType & ",[sex]  " & textDataType & ",married  " & textDataType & ",gpre  " & textDataType & ",gname  " & textDataType & ",address  " & textDataType & ",city  " & textDataType & ",mobile  " & textDataType & ",phone  " & textDataType & ",email  " & textDataType & ",doctcode " & doubleDatatype & ",refcode " & doubleDatatype & ",amount " & doubleDatatype & ",tax " & doubleDatatype & ",paymode  " & textDataType & ",cheque  " & textDataType & ",alg  " & textDataType & ",complaint  " & textDataType & ",status  " & textDataType & ",cebd  " & textDataType & ",ceby  " & textDataType & ",cmbd  " & textDataType & ",cmby  " & textDataType & ")"

            Dim cmd = New OleDbCommand(a, oleDbconin)
            cmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try

        Try
            ' Gives ipd the same extra mopd text column that OPD receives, using the same
            ' columnSql clause.
            a = "alter table ipd " & columnSql & " mopd " & textDataType & " "
            Dim cmd = New OleDbCommand(a, oleDbconin)
            cmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        Try
            ' receipt adds recNo, rdaily, ipdno and roomid to the patient columns shared with OPD,
            ' but has no status column. No ALTER follows, so it never gets an mopd column here.
            a = "CREATE table receipt(voucher " & doubleDatatype & ",[type]  " & textDataType & ",daily " & doubleDatatype & ",recNo " & doubleDatatype & ",opdno " & doubleDatatype & ",rdaily " & doubleDatatype & ",uhid " & doubleDatatype & ",ipdno " & doubleDatatype & ",roomid " & doubleDatatype & ",edate " & dateDataType & ",etime  " & textDataType & ",oldP  " & textDataType & ",casualty  " & textDataType & ",gcase  " & textDataType & ",ppre  " & textDataType & ",pname  " & textDataType & ",dob  " & textDataType & ",age " & doubleDatatype & ",agetype  " & textDataType & ",[sex]  " & textDataType & ",married  " & textDataType & ",gpre  " & textDataType & ",gname  " & textDataType & ",address  " & textDataType & ",city  " & textDataType & ",mobile  " & textDataType & ",phone  " & textDataType & ",email  " & textDataType & ",doctcode " & doubleDatatype & ",refcode " & doubleDatatype & ",amount " & doubleDatatype & ",tax " & doubleDatatype & ",paymode  " & textDataType & ",cheque  " & textDataType & ",alg  " & textDataType & ",complaint  " & textDataType & ",cebd  " & textDataType & ",ceby  " & textDataType & ",cmbd  " & textDataType & ",cmby  " & textDataType & ")"

            Dim cmd = New OleDbCommand(a, oleDbconin)
            cmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try

        Try
            ' consultant uses a numeric id key and holds contact details, the numeric depaCode and
            ' speCode, a text natuCode, and two amounts, opdAmount and casuAmount.
            a = "CREATE table consultant(id " & doubleDatatype & ",edate " & dateDataType & ",cname  " & textDataType & ",dob  " & textDataType & ",doa  " & textDataType & ",[sex]  " & textDataType & ",address  " & textDataType & ",city  " & textDataType & ",mobile  " & textDataType & ",phone  " & textDataType & ",email  " & textDataType & ",depaCode " & doubleDatatype & ",natuCode  " & textDataType & ",speCode " & doubleDatatype & ",opdAmount " & doubleDatatype & ",casuAmount " & doubleDatatype & ",status  " & textDataType & ",images  " & textDataType & ",cebd  " & textDataType & ",ceby  " & textDataType & ",cmbd  " & textDataType & ",cmby  " & textDataType & ")"

            Dim cmd = New OleDbCommand(a, oleDbconin)
            cmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try

        Try
            ' department and special, below, share one minimal shape: id, edate, one name column,
            ' misc1 and the audit columns.
            a = "CREATE table department(id " & doubleDatatype & ",edate " & dateDataType & ",dname  " & textDataType & ",misc1  " & textDataType & ",cebd  " & textDataType & ",ceby  " & textDataType & ",cmbd  " & textDataType & ",cmby  " & textDataType & ")"

            Dim cmd = New OleDbCommand(a, oleDbconin)
            cmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try

        Try
            a = "CREATE table special(id " & doubleDatatype & ",edate " & dateDataType & ",sname  " & textDataType & ",misc1  " & textDataType & ",cebd  " & textDataType & ",ceby  " & textDataType & ",cmbd  " & textDataType & ",cmby  " & textDataType & ")"

            Dim cmd = New OleDbCommand(a, oleDbconin)
            cmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try

        Try
            ' gcase has the same code and amount columns as consultant (depaCode, natuCode,
            ' speCode, opdAmount, casuAmount) but no personal or contact fields.
            a = "CREATE table gcase(id " & doubleDatatype & ",edate " & dateDataType & ",cname  " & textDataType & ",depaCode " & doubleDatatype & ",natuCode  " & textDataType & ",speCode " & doubleDatatype & ",opdAmount " & doubleDatatype & ",casuAmount " & doubleDatatype & ",status  " & textDataType & ",images  " & textDataType & ",cebd  " & textDataType & ",ceby  " & textDataType & ",cmbd  " & textDataType & ",cmby  " & textDataType & ")"

            Dim cmd = New OleDbCommand(a, oleDbconin)
            cmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try

        Try
            ' charges holds a numeric gCode, a rate with discount settings (dis as text, disMax as
            ' a number, rEdit as text) and ten numeric columns, ch1 through ch10, each declared
            ' individually.
            a = "CREATE table charges(id " & doubleDatatype & ",edate " & dateDataType & ",Cname  " & textDataType & ",gCode " & doubleDatatype & ",prn " & doubleDatatype & ",ctype  " & textDataType & ",rate " & doubleDatatype & ",dis  " & textDataType & ",disMax " & doubleDatatype & ",rEdit  " & textDataType & ",natu  " & textDataType & ",ch1 " & doubleDatatype & ",ch2 " & doubleDatatype & ",ch3 " & doubleDatatype & ",ch4 " & doubleDatatype & ",ch5 " & doubleDatatype & ",ch6 " & doubleDatatype & ",ch7 " & doubleDatatype & ",ch8 " & doubleDatatype & ",ch9 " & doubleDatatype & ",ch10 " & doubleDatatype & ",cebd  " & textDataType & ",ceby  " & textDataType & ",cmbd  " & textDataType & ",cmby  " & textDataType & ")"

            Dim cmd = New OleDbCommand(a, oleDbconin)
            cmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try
        Try
            ' chargesGroup, roomtype and nursingStation share one shape: id, edate, a name, the
            ' text acCode, the opdAmount and casuAmount amounts, status, images and the audit
            ' columns.
            a = "CREATE table chargesGroup(id " & doubleDatatype & ",edate " & dateDataType & ",gname  " & textDataType & ",acCode  " & textDataType & ",opdAmount " & doubleDatatype & ",casuAmount " & doubleDatatype & ",status  " & textDataType & ",images  " & textDataType & ",cebd  " & textDataType & ",ceby  " & textDataType & ",cmbd  " & textDataType & ",cmby  " & textDataType & ")"

            Dim cmd = New OleDbCommand(a, oleDbconin)
            cmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try

        Try
            a = "CREATE table roomtype(id " & doubleDatatype & ",edate " & dateDataType & ",rtname  " & textDataType & ",acCode  " & textDataType & ",opdAmount " & doubleDatatype & ",casuAmount " & doubleDatatype & ",status  " & textDataType & ",images  " & textDataType & ",cebd  " & textDataType & ",ceby  " & textDataType & ",cmbd  " & textDataType & ",cmby  " & textDataType & ")"

            Dim cmd = New OleDbCommand(a, oleDbconin)
            cmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try

        Try
            a = "CREATE table nursingStation(id " & doubleDatatype & ",edate " & dateDataType & ",nsname  " & textDataType & ",acCode  " & textDataType & ",opdAmount " & doubleDatatype & ",casuAmount " & doubleDatatype & ",status  " & textDataType & ",images  " & textDataType & ",cebd  " & textDataType & ",ceby  " & textDataType & ",cmbd  " & textDataType & ",cmby  " & textDataType & ")"

            Dim cmd = New OleDbCommand(a, oleDbconin)
            cmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try

        Try
            ' room extends the nursingStation and roomtype shape with two numeric columns, nsCode
            ' and rtCode, placed after rname.
            a = "CREATE table room(id " & doubleDatatype & ",edate " & dateDataType & ",rname  " & textDataType & ",nsCode " & doubleDatatype & ",rtCode " & doubleDatatype & ",acCode  " & textDataType & ",opdAmount " & doubleDatatype & ",casuAmount " & doubleDatatype & ",status  " & textDataType & ",images  " & textDataType & ",cebd  " & textDataType & ",ceby  " & textDataType & ",cmbd  " & textDataType & ",cmby  " & textDataType & ")"

            Dim cmd = New OleDbCommand(a, oleDbconin)
            cmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try

        Try
            ' HosBill puts bill header columns (billno, billdt, billtm, days) and totals (gross,
            ' serp, sera, final, recd, balance) ahead of the patient columns shared with OPD and
            ' ipd.
            a = "CREATE table HosBill(voucher " & doubleDatatype & ",[type]  " & textDataType & ",billno " & doubleDatatype & ",billdt " & dateDataType & ",billtm  " & textDataType & ",days " & doubleDatatype & ",gross " & doubleDatatype & ",serp " & doubleDatatype & ",sera " & doubleDatatype & ",final " & doubleDatatype & ",recd " & doubleDatatype & ",balance " & doubleDatatype & ",daily " & doubleDatatype & ",opdno " & doubleDatatype & ",uhid " & doubleDatatype & ",ipdno " & doubleDatatype & ",roomid " & doubleDatatype & ", edate " & dateDataType & ",etime  " & textDataType & ",oldP  " & textDataType & ",casualty  " & textDataType & ",gcase  " & textDataType & ",ppre  " & textDataType & ",pname  " & textDataType & ",dob  " & textDataType & ",age " & doubleDatatype & ",agetype  " & textDataType & ",[sex]  " & textDataType & ",married  " & textDataType & ",gpre  " & textDataType & ",gname  " & textDataType & ",address  " & textDataType & ",city  " & textDataType & ",mobile  " & textDataType & ",phone  " & textDataType & ",email  " & textDataType & ",doctcode " & doubleDatatype & ",refcode " & doubleDatatype & ",amount " & doubleDatatype & ",tax " & doubleDatatype & ",paymode  " & textDataType & ",cheque  " & textDataType & ",alg  " & textDataType & ",complaint  " & textDataType & ",cebd  " & textDataType & ",ceby  " & textDataType & ",cmbd  " & textDataType & ",cmby  " & textDataType & ")"

            Dim cmd = New OleDbCommand(a, oleDbconin)
            cmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try
        Try
            ' HosBilldis keeps HosBill's header columns but replaces the totals with per-row chid,
            ' qty, rate and amount plus a text discAllow. Its amount column therefore appears
            ' before the patient columns, not after refcode as in HosBill.
            a = "CREATE table HosBilldis(voucher " & doubleDatatype & ",[type]  " & textDataType & ",billno " & doubleDatatype & ",billdt " & dateDataType & ",billtm  " & textDataType & ",days " & doubleDatatype & ",chid " & doubleDatatype & ",qty " & doubleDatatype & ",rate " & doubleDatatype & ",amount " & doubleDatatype & ",discAllow  " & textDataType & ",daily " & doubleDatatype & ",opdno " & doubleDatatype & ",uhid " & doubleDatatype & ",ipdno " & doubleDatatype & ",roomid " & doubleDatatype & ", edate " & dateDataType & ",etime  " & textDataType & ",oldP  " & textDataType & ",casualty  " & textDataType & ",gcase  " & textDataType & ",ppre  " & textDataType & ",pname  " & textDataType & ",dob  " & textDataType & ",age " & doubleDatatype & ",agetype  " & textDataType & ",[sex]  " & textDataType & ",married  " & textDataType & ",gpre  " & textDataType & ",gname  " & textDataType & ",address  " & textDataType & ",city  " & textDataType & ",mobile  " & textDataType & ",phone  " & textDataType & ",email  " & textDataType & ",doctcode " & doubleDatatype & ",refcode " & doubleDatatype & ",tax " & doubleDatatype & ",paymode  " & textDataType & ",cheque  " & textDataType & ",alg  " & textDataType & ",complaint  " & textDataType & ",cebd  " & textDataType & ",ceby  " & textDataType & ",cmbd  " & textDataType & ",cmby  " & textDataType & ")"

            Dim cmd = New OleDbCommand(a, oleDbconin)
            cmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try


        Try
            ' labmst has the same minimal shape as department and special, with lname as its name
            ' column.
            a = "CREATE table labmst(id " & doubleDatatype & ",edate " & dateDataType & ",lname  " & textDataType & ",misc1  " & textDataType & ",cebd  " & textDataType & ",ceby  " & textDataType & ",cmbd  " & textDataType & ",cmby  " & textDataType & ")"

            Dim cmd = New OleDbCommand(a, oleDbconin)
            cmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try
        Try
            ' sublabmst adds the numeric lid and fid, a text aid, and fname and remark to the
            ' labmst columns.
            a = "CREATE table sublabmst(id " & doubleDatatype & ",lid " & doubleDatatype & ",aid " & textDataType & ",fid " & doubleDatatype & ",fname " & textDataType & ",remark " & textDataType & ",edate " & dateDataType & ",lname  " & textDataType & ",misc1  " & textDataType & ",cebd  " & textDataType & ",ceby  " & textDataType & ",cmbd  " & textDataType & ",cmby  " & textDataType & ")"

            Dim cmd = New OleDbCommand(a, oleDbconin)
            cmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try

        Try
            ' testcat stores a numeric lid and a numeric prn next to its lname.
            a = "CREATE table testcat(id " & doubleDatatype & ",edate " & dateDataType & ",lname  " & textDataType & ",lid " & doubleDatatype & ",prn  " & doubleDatatype & ",misc1  " & textDataType & ",cebd  " & textDataType & ",ceby  " & textDataType & ",cmbd  " & textDataType & ",cmby  " & textDataType & ")"

            Dim cmd = New OleDbCommand(a, oleDbconin)
            cmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try

        Try
            ' testMst adds pricing columns to the testcat shape: rate, text flags rateedit and
            ' disc, a numeric days and drate, unit, subcat and colhead.
            a = "CREATE table testMst(id " & doubleDatatype & ",edate " & dateDataType & ",lname  " & textDataType & ",lid " & doubleDatatype & ",subcat  " & textDataType & ",unit " & textDataType & ",rate " & doubleDatatype & ",rateedit " & textDataType & ",disc " & textDataType & ",colhead " & textDataType & ",days " & doubleDatatype & ",drate " & doubleDatatype & ",prn " & doubleDatatype & ",misc1  " & textDataType & ",cebd  " & textDataType & ",ceby  " & textDataType & ",cmbd  " & textDataType & ",cmby  " & textDataType & ")"

            Dim cmd = New OleDbCommand(a, oleDbconin)
            cmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try

        Try
            ' testMstSub mirrors testMst column for column except that a numeric subid stands
            ' where testMst has edate.
            a = "CREATE table testMstSub(id " & doubleDatatype & ",subid " & doubleDatatype & ",lname  " & textDataType & ",lid " & doubleDatatype & ",subcat  " & textDataType & ",unit " & textDataType & ",rate " & doubleDatatype & ",rateedit " & textDataType & ",disc " & textDataType & ",colhead " & textDataType & ",days " & doubleDatatype & ",drate " & doubleDatatype & ",prn " & doubleDatatype & ",misc1  " & textDataType & ",cebd  " & textDataType & ",ceby  " & textDataType & ",cmbd  " & textDataType & ",cmby  " & textDataType & ")"

            Dim cmd = New OleDbCommand(a, oleDbconin)
            cmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try
        Try
            ' lab follows the OPD column layout but starts with voucher and a numeric labid, and
            ' uses labno in place of opdno.
            a = "CREATE table lab(voucher " & doubleDatatype & ",labid " & doubleDatatype & ",[type]  " & textDataType & ",daily " & doubleDatatype & ",labno " & doubleDatatype & ",uhid " & doubleDatatype & ", edate " & dateDataType & ",etime  " & textDataType & ",oldP  " & textDataType & ",casualty  " & textDataType & ",gcase  " & textDataType & ",ppre  " & textDataType & ",pname  " & textDataType & ",dob  " & textDataType & ",age " & doubleDatatype & ",agetype  " & textDataType & ",[sex]  " & textDataType & ",married  " & textDataType & ",gpre  " & textDataType & ",gname  " & textDataType & ",address  " & textDataType & ",city  " & textDataType & ",mobile  " & textDataType & ",phone  " & textDataType & ",email  " & textDataType & ",doctcode " & doubleDatatype & ",refcode " & doubleDatatype & ",amount " & doubleDatatype & ",tax " & doubleDatatype & ",paymode  " & textDataType & ",cheque  " & textDataType & ",alg  " & textDataType & ",complaint  " & textDataType & ",status  " & textDataType & ",cebd  " & textDataType & ",ceby  " & textDataType & ",cmbd  " & textDataType & ",cmby  " & textDataType & ")"

            Dim cmd = New OleDbCommand(a, oleDbconin)
            cmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try

        Try
            ' labDis is created with exactly the same columns as lab, in the same order, so rows
            ' can be moved between the two tables column by column.
            a = "CREATE table labDis(voucher " & doubleDatatype & ",labid " & doubleDatatype & ",[type]  " & textDataType & ",daily " & doubleDatatype & ",labno " & doubleDatatype & ",uhid " & doubleDatatype & ", edate " & dateDataType & ",etime  " & textDataType & ",oldP  " & textDataType & ",casualty  " & textDataType & ",gcase  " & textDataType & ",ppre  " & textDataType & ",pname  " & textDataType & ",dob  " & textDataType & ",age " & doubleDatatype & ",agetype  " & textDataType & ",[sex]  " & textDataType & ",married  " & textDataType & ",gpre  " & textDataType & ",gname  " & textDataType & ",address  " & textDataType & ",city  " & textDataType & ",mobile  " & textDataType & ",phone  " & textDataType & ",email  " & textDataType & ",doctcode " & doubleDatatype & ",refcode " & doubleDatatype & ",amount " & doubleDatatype & ",tax " & doubleDatatype & ",paymode  " & textDataType & ",cheque  " & textDataType & ",alg  " & textDataType & ",complaint  " & textDataType & ",status  " & textDataType & ",cebd  " & textDataType & ",ceby  " & textDataType & ",cmbd  " & textDataType & ",cmby  " & textDataType & ")"

            Dim cmd = New OleDbCommand(a, oleDbconin)
            cmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try


        ' The close is reached whatever happened above, since each statement's exception is caught
        ' and discarded. The method does not re-check which tables or columns now exist.
        oleDbconin.Close()

    End Sub

End Module
