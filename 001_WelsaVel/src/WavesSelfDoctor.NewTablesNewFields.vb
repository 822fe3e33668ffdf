' Brings the company database up to the table and column layout the rest of the program reads and
' writes. It adds columns, retypes columns, creates tables, copies table layouts with select-into,
' and fills a few new columns with starting values. Update_NewTables_NewFields opens one OleDb
' connection from connectionString and runs a long fixed sequence of statements on it. Each
' statement is built by joining table and column names with the shared strings columnSql,
' textDataType, doubleDatatype, dateDataType and autoDataType, so those strings decide the exact
' SQL for every step. A second connection from connectionStringLogin is opened briefly to read
' login ids. Order matters in several places: column adds come before the retypes and fills that
' use them, and the select-into copies come after their source tables have all their columns.
Imports System.Data.OleDb
Partial Module WavesSelfDoctor
    ''' <summary>
    ''' This brings the company database up to the current layout on each startup. Every statement
    ''' runs in its own Try, and the Catch ignores any failure, so an item already applied, such as
    ''' an existing column or table, is skipped. The whole routine can therefore run repeatedly. A
    ''' failure for any other reason is skipped the same way and is never reported.
    ''' </summary>
    Public Sub Update_NewTables_NewFields()
        ' The update screen is shown before any database work starts. Show does not wait for the
        ' form to close, so the statements below run while it stays open, and nothing in this
        ' routine hides it again.
        IndexUpdateForm.Show()
        IndexUpdateForm.panelIndex.Visible = True
        ' The whole routine runs on the UI thread without returning to the message loop. These
        ' Refresh calls make the update screen paint at 0 % before the long run of statements
        ' begins.
        mainform.Refresh()
        ' The label and the progress bar are set to zero once here and are not moved again
        ' anywhere in this routine, so they read 0 % for the whole run of statements below.
        IndexUpdateForm.lblCentre.Text = "0 %"
        IndexUpdateForm.ProgressBar1.Value = 0
        IndexUpdateForm.Refresh()
        ' The statement text is rebuilt from scratch by every step, so each statement stands alone
        ' and no step depends on what the step before left in it.
        Dim s As String = String.Empty
        Dim d As String = String.Empty
        ' One command variable serves every step. Each step assigns a new OleDbCommand before
        ' running it, so the text, connection and parameters of an earlier step never carry into
        ' the next one.
        Dim cmd As OleDbCommand
        ' This is the single connection for all work on the company database, and every step below
        ' runs on it in the order written. Only the read of login ids uses a different connection.
        Dim con As New OleDbConnection
        con.ConnectionString = connectionString
        ' The connection is opened outside any Try. If it cannot open, the exception goes to the
        ' caller while the update screen is already showing.
        con.Open()

        ' vouchers receives its new columns in several separate statements rather than one long
        ' list. Each group is added or skipped on its own, so a database that already holds cedt
        ' still gets pdc, gene1, icode and the rest from the later groups.
        Try
            ' cedt is a dateDataType column in vouchers but textDataType in ledgername, dis, items
            ' and other tables below. A column name does not fix one type across tables.
            s = "alter table vouchers " & columnSql & " cedt " & dateDataType & ",mr " & textDataType & ",area " & textDataType & ",rout " & textDataType & ",asm " & textDataType & ",rsm " & textDataType & ",zsm " & textDataType & ""
            ' ExecuteNonQuery is used for every schema statement, since none of them returns rows.
            ' The count it returns is ignored throughout, so a statement that runs but changes
            ' nothing looks the same as one that did work.
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' cdt and mdt are both textDataType and go in together, so this statement adds them as
            ' a pair or not at all.
            s = "alter table vouchers " & columnSql & " cdt " & textDataType & ",mdt " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' This six-column group is repeated unchanged for pendings and pend further down.
            ' entrySno is its one doubleDatatype column, and the other five are textDataType.
            s = "alter table vouchers " & columnSql & " pdc " & textDataType & ", entryNo " & textDataType & ",entrySno " & doubleDatatype & ",bankN " & textDataType & ",bankB " & textDataType & ",entryFrom " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' gene1 and ccode are a pair here, and the same pair is later given to pendings and
            ' pend. mdis gets gene1 inside a six-column list and ccode in a statement of its own,
            ' so the grouping differs from table to table.
            s = "alter table vouchers " & columnSql & " gene1 " & textDataType & ", ccode " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' The three columns are added as doubleDatatype, unlike the textDataType columns added
            ' to vouchers before them.
            s = "alter table vouchers " & columnSql & " icode " & doubleDatatype & ", iqty " & doubleDatatype & ", irate " & doubleDatatype & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' This retypes the existing no1 column to doubleDatatype. If it is missing or cannot
            ' be changed, the statement fails and is skipped.
            s = "alter table vouchers alter column no1 " & doubleDatatype & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try


        Try
            ' Nothing goes between the table name and columnSql here, or between columnSql and
            ' "cedt". The statement therefore only parses if columnSql starts and ends with a
            ' space. Many statements below rely on the same thing.
            s = "alter table tempvouchers" & columnSql & "cedt " & dateDataType & ",mr " & textDataType & ",area " & textDataType & ",rout " & textDataType & ",asm " & textDataType & ",rsm " & textDataType & ",zsm " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' ledgername gets mob2 to mob4 and email2 to email4 in one list and the ten exinfo
            ' columns in the next. Keeping them apart means an existing mob2, for example, does
            ' not stop exinfo1 to exinfo10 from being added.
            s = "alter table ledgername" & columnSql & "mob2 " & textDataType & ",mob3 " & textDataType & ",mob4 " & textDataType & ",email2 " & textDataType & ",email3 " & textDataType & ",email4 " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            s = "alter table ledgername" & columnSql & " exinfo1 " & textDataType & ",exinfo2 " & textDataType & ",exinfo3 " & textDataType & ",exinfo4 " & textDataType & ",exinfo5 " & textDataType & ",exinfo6 " & textDataType & ",exinfo7 " & textDataType & ",exinfo8 " & textDataType & ",exinfo9 " & textDataType & ",exinfo10 " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' On ledgername the audit set has cedt as textDataType and edt as dateDataType. The
            ' trailing space after the last type has no effect on parsing.
            s = "alter table ledgername " & columnSql & " ceby " & textDataType & ",cedt " & textDataType & ",cmby " & textDataType & ",cmdt " & textDataType & ",edt " & dateDataType & " "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' syncs is added in a statement of its own to ledgername here and, later, to vouchers,
            ' mdis, items, supportall, probat, MDOC, customer, rate, pendings, pend, optRate and
            ' hsnmst. A table that already has every other new column still gets syncs, since no
            ' other column can block it.
            s = "alter table ledgername " & columnSql & " syncs " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' gAcc stands alone for the same reason, so it is added even on a ledgername that
            ' already holds every earlier column.
            s = "alter table ledgername " & columnSql & " gAcc " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' Access column names are not case sensitive, so bankn and bankb here count as the
            ' same names as bankN and bankB used on other tables. On ledgername this is the only
            ' statement that adds them.
            s = "alter table ledgername " & columnSql & " bankn " & textDataType & ",bankb " & textDataType & ",sendsms " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' This retype and the next run one after the other, for the columns named mailnam and
            ' mailname. Whichever name exists in a given database is retyped, and the statement
            ' for the other name fails and is skipped.
            s = "alter table ledgername alter column mailnam " & textDataType & " "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            s = "alter table ledgername alter column mailname " & textDataType & " "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' payrol is a single textDataType column. The double space after the table name
            ' changes nothing in the parsed statement.
            s = "alter table ledgername  " & columnSql & " payrol " & textDataType & " "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' gstdt is added as textDataType, so a date stored in it is kept as text rather than
            ' as a date value. gsttype follows in its own statement, so it is still added where
            ' gsthead, gstno or gstdt already exist.
            s = "alter table ledgername " & columnSql & " gsthead " & textDataType & ",gstno " & textDataType & ",gstdt " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            s = "alter table ledgername " & columnSql & " gsttype " & textDataType & " "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' The four bank columns are all textDataType, so values written into them, including
            ' any with leading zeros or letters, are stored exactly as text.
            s = "alter table ledgername " & columnSql & " bankAcc " & textDataType & ",bankIFSC " & textDataType & ",bankUpi " & textDataType & ",bankChqSer " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        '==== dis ====
        Try
            ' dis starts its run of adds with rem1 to rem4, clmamt and clmqty, all six as
            ' textDataType in one list.
            s = "alter table dis" & columnSql & "rem1 " & textDataType & ",rem2 " & textDataType & ",rem3 " & textDataType & ",rem4 " & textDataType & ",clmamt " & textDataType & ",clmqty " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' When any column in a list like this already exists, the whole statement fails and
            ' none of the others are added. A new column should therefore go in a statement of its
            ' own rather than be appended to an existing list.
            s = "alter table dis" & columnSql & "bedon " & textDataType & ",bedonp " & doubleDatatype & ",assval " & doubleDatatype & ",bedhed " & textDataType & ",bedp " & doubleDatatype & ",beda " & doubleDatatype & ",ecesshed " & textDataType & ",ecessp " & doubleDatatype & ",ecessa " & doubleDatatype & ",hecesshed " & textDataType & ",hecessp " & doubleDatatype & ",hecessa " & doubleDatatype & ",exiamo " & doubleDatatype & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' The add above already declares these columns as doubleDatatype. The retypes that
            ' follow cover databases where a column already existed with another type, or was
            ' added by an earlier list. If a retype fails, the Catch leaves the column as it was.
            s = "alter table dis alter column bedonp " & doubleDatatype & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table dis alter column assval " & doubleDatatype & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table dis alter column bedp " & doubleDatatype & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table dis alter column beda " & doubleDatatype & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table dis alter column ecessp " & doubleDatatype & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table dis alter column ecessa " & doubleDatatype & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table dis alter column hecessp " & doubleDatatype & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table dis alter column hecessa " & doubleDatatype & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table dis alter column exiamo " & doubleDatatype & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' misc4 is retyped to textDataType, but no statement in this routine adds misc4 to
            ' dis. The retype therefore acts only on a dis that already has the column, and fails
            ' and is skipped elsewhere.
            s = "alter table dis alter column misc4 " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' dis gets both lbtp and lbta as doubleDatatype, while mdis further down gets only
            ' lbta.
            s = "alter table dis" & columnSql & " lbtp " & doubleDatatype & ", lbta " & doubleDatatype & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' dis gets four audit columns, all textDataType, without the edt date column that
            ' ledgername, items, acgroup, probat, rate and supportall receive in their audit
            ' lists.
            s = "alter table dis" & columnSql & " ceby " & textDataType & ", cedt " & textDataType & ", cmby " & textDataType & ", cmdt " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' vdisT1 and vdisT2 are added as a textDataType pair, apart from every other dis list.
            s = "alter table dis" & columnSql & " vdisT1 " & textDataType & ", vdisT2 " & textDataType & " "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' misc5 is added to dis on its own, while misc4 above is only retyped, so the two
            ' columns are handled differently here.
            s = "alter table dis " & columnSql & " misc5 " & textDataType & " "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' rem5 to rem8 sit in their own list, apart from rem1 to rem4, so a dis that already
            ' has the first four remark columns still receives these.
            s = "alter table dis " & columnSql & " rem5 " & textDataType & ",rem6 " & textDataType & ",rem7 " & textDataType & ",rem8 " & textDataType & " "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table dis " & columnSql & " bedyn " & textDataType & ""
            ' bedyn is added alone to dis here and to items later, so each table gets it whatever
            ' happened to its other lists.
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' The six GST columns go in as doubleDatatype. Only the three columns igstt, sgstt and
            ' cgstt are retyped afterwards, so igstp, sgstp and cgstp keep whatever type they
            ' already had on a dis where they existed before this list.
            s = "alter table dis " & columnSql & " igstp " & doubleDatatype & ",igstt " & doubleDatatype & ",sgstp " & doubleDatatype & ",sgstt " & doubleDatatype & ",cgstp " & doubleDatatype & ",cgstt " & doubleDatatype & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            s = "alter table dis alter column igstt " & doubleDatatype & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            s = "alter table dis alter column sgstt " & doubleDatatype & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            s = "alter table dis alter column cgstt " & doubleDatatype & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' othexp, mtype, isbachat and cardno each get a separate statement, so any one of them
            ' that already exists does not stop the others. isbachat and cardno are added to mdis
            ' in the same way further down.
            s = "alter table dis " & columnSql & " othexp " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table dis " & columnSql & " mtype " & textDataType & " "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table dis " & columnSql & " isbachat " & textDataType & " "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table dis " & columnSql & " cardno " & textDataType & " "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        '===== mdis ======
        Try
            ' mdis starts with lbta alone, as doubleDatatype. No statement in this routine gives
            ' mdis an lbtp column.
            s = "alter table mdis" & columnSql & " lbta " & doubleDatatype & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' mdis gets gene1 to gene6 together in one list, while vouchers, pendings and pend get
            ' only gene1, paired with ccode.
            s = "alter table mdis" & columnSql & "gene1 " & textDataType & ",gene2 " & textDataType & ",gene3 " & textDataType & ",gene4 " & textDataType & ",gene5 " & textDataType & ",gene6 " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' mdis gets the same excise column list as dis, followed by the same run of retypes to
            ' doubleDatatype.
            s = "alter table mdis" & columnSql & "bedon " & textDataType & ",bedonp " & doubleDatatype & ",assval " & doubleDatatype & ",bedhed " & textDataType & ",bedp " & doubleDatatype & ",beda " & doubleDatatype & ",ecesshed " & textDataType & ",ecessp " & doubleDatatype & ",ecessa " & doubleDatatype & ",hecesshed " & textDataType & ",hecessp " & doubleDatatype & ",hecessa " & doubleDatatype & ",exiamo " & doubleDatatype & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table mdis alter column bedonp " & doubleDatatype & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table mdis alter column assval " & doubleDatatype & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table mdis alter column bedp " & doubleDatatype & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table mdis alter column beda " & doubleDatatype & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table mdis alter column ecessp " & doubleDatatype & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table mdis alter column ecessa " & doubleDatatype & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table mdis alter column hecessp " & doubleDatatype & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table mdis alter column hecessa " & doubleDatatype & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table mdis alter column exiamo " & doubleDatatype & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' godwonto, canc and ccode each get their own statement, so one that already exists
            ' does not block the other two.
            s = "alter table mdis" & columnSql & "godwonto " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table mdis" & columnSql & "canc " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table mdis" & columnSql & "ccode " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' cedt and cmdt are added to mdis as a textDataType pair. Unlike dis, mdis gets no
            ' ceby or cmby in this routine.
            s = "alter table mdis " & columnSql & " cedt " & textDataType & ",cmdt " & textDataType & " "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table mdis " & columnSql & " uncheck " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' salinvno is textDataType, salinvdt is dateDataType and salinvamt is doubleDatatype,
            ' and all three are added together in one list.
            s = "alter table mdis " & columnSql & " salinvno " & textDataType & ",salinvdt " & dateDataType & ", salinvamt " & doubleDatatype & " "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' amtRcv and amtRtn are a doubleDatatype pair. amtCard1, amtCard2, amtPumpCard and
            ' amtCheque follow in a separate list of their own, so either group can be added
            ' without the other.
            s = "alter table mdis " & columnSql & " amtRcv " & doubleDatatype & ",amtRtn " & doubleDatatype & " "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            s = "alter table mdis " & columnSql & " amtCard1 " & doubleDatatype & ",amtCard2 " & doubleDatatype & ",amtPumpCard " & doubleDatatype & ",amtCheque " & doubleDatatype & " "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' PrtNo is a single doubleDatatype column. It is not retyped later, so a PrtNo that
            ' already existed with another type keeps that type.
            s = "alter table mdis" & columnSql & " PrtNo " & doubleDatatype & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' book is retyped to textDataType, and no statement here adds book, so the retype acts
            ' only on an mdis that already has the column.
            s = "alter table mdis alter column book " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' entryno, chlno, dcode and syncs are each added to mdis alone. dcode is the only
            ' doubleDatatype one among them.
            s = "alter table mdis" & columnSql & " entryno " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            s = "alter table mdis" & columnSql & " chlno " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            s = "alter table mdis" & columnSql & " dcode " & doubleDatatype & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            s = "alter table mdis" & columnSql & " syncs " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' orn is retyped to textDataType. As with book, nothing in this routine adds it, so
            ' the retype only acts where mdis already has orn.
            s = "alter table mdis alter column orn " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' All fifteen export columns are textDataType, including expGrossWgt, expFOB and
            ' expInsur, so whatever is written to them is kept as text. They go in one list, so
            ' they are added together or not at all.
            s = "alter table mdis " & columnSql & " expPayment " & textDataType & ", expLCNo " & textDataType & ", expOriginCountry " & textDataType & ", expDestCountry " & textDataType & ", expPortLoading " & textDataType & ", expPortDischarge " & textDataType & ", expPreCariage " & textDataType & ", expPlaceReceipt " & textDataType & ", expFinalDest " & textDataType & ", expBLNo " & textDataType & ", expGrossWgt " & textDataType & ", expFlighNo " & textDataType & ", expFOB " & textDataType & ", expInsur " & textDataType & ", expRemark5 " & textDataType & " "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' invtype is a single textDataType column, added whatever the state of the export list
            ' above.
            s = "alter table mdis " & columnSql & " invtype " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' mdis gets igstt, sgstt and cgstt as doubleDatatype, but not igstp, sgstp or cgstp as
            ' dis does. No retypes follow for these mdis columns.
            s = "alter table mdis " & columnSql & " igstt " & doubleDatatype & ",sgstt " & doubleDatatype & ",cgstt " & doubleDatatype & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' ewaybill is added alone. ewaybillDate, eInvoiceNo, eInvoiceDate and IRN then follow
            ' as one list, with the two date columns as dateDataType.
            s = "alter table mdis " & columnSql & " ewaybill " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table mdis " & columnSql & " ewaybillDate " & dateDataType & ", eInvoiceNo " & textDataType & ", eInvoiceDate " & dateDataType & ", IRN " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' svoucher is doubleDatatype here, and dloan receives a doubleDatatype svoucher of the
            ' same name near the end.
            s = "alter table mdis " & columnSql & " svoucher " & doubleDatatype & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table mdis " & columnSql & " isbachat " & textDataType & " "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table mdis " & columnSql & " cardno " & textDataType & " "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' unid is added as textDataType to mdis here and to dis, vouchers, pendings, pend,
            ' gstDetail and ordervouchers elsewhere in this routine. eInvoice, paymodes and
            ' WaterMasterBills carry it in their creates instead.
            s = "alter table mdis " & columnSql & " unid " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try


        '=======log device ========
        Try
            ' The create holds only the first columns, and later columns come by alter. A column
            ' added to a Create list must also get its own alter statement, because databases that
            ' already have the table skip the Create. This also keeps new and old databases on the
            ' same set of columns.
            s = "Create table mlid(coup " & textDataType & ",Idate " & dateDataType & ",vcn " & doubleDatatype & ",voucher " & doubleDatatype & ",rname " & textDataType & ",add1 " & textDataType & ",add2 " & textDataType & ",add3 " & textDataType & ",city " & textDataType & ",pin " & textDataType & ",state " & textDataType & ",country " & textDataType & ",of1 " & textDataType & ",of2 " & textDataType & ",email " & textDataType & ",web " & textDataType & ",tit " & textDataType & ",firstn " & textDataType & ",middlen " & textDataType & ",lastn " & textDataType & ",mobile " & textDataType & ",res " & textDataType & ",types " & textDataType & ",stor " & textDataType & ",olds " & textDataType & ")"
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' sno is added to mlid as doubleDatatype. An mlid that the create above has just made
            ' has no sno, so it gains the column in the same run.
            s = "alter table mlid" & columnSql & " sno " & doubleDatatype & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' delCode and softuser are added together, and exCode follows in its own statement.
            s = "alter table mlid " & columnSql & " delCode " & textDataType & ",softuser " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table mlid " & columnSql & " exCode " & textDataType & " "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' status is textDataType while cdate and rdate are dateDataType, and all three go in
            ' one list.
            s = "alter table mlid " & columnSql & " status " & textDataType & ",cdate " & dateDataType & ",rdate " & dateDataType & " "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        '==== ITEMS ====
        Try
            ' items gets images as a textDataType column. The single-column adds that follow on
            ' items each stand alone, so a missing one is added even when the others already
            ' exist.
            s = "alter table items " & columnSql & " images " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' uptodate is doubleDatatype on items, and probat gets a column of the same name and
            ' type further down.
            s = "alter table items " & columnSql & " uptodate " & doubleDatatype & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' lbt is added alone to items as doubleDatatype.
            s = "alter table items " & columnSql & " lbt " & doubleDatatype & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            s = "alter table items " & columnSql & "terHed " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' schH and narco are a pair, and schH1 follows alone, so a table that already has schH
            ' still receives schH1.
            s = "alter table items " & columnSql & "schH " & textDataType & ",narco " & textDataType & " "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            s = "alter table items " & columnSql & "schH1 " & textDataType & " "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' These fixed lists add stock columns for codes a to o on every database. The
            ' warehouse loop below adds the same four prefixes for whatever codes supportall
            ' holds. Codes in this range are then already present there, and their adds are
            ' skipped.
            s = "alter table items " & columnSql & "STQ_a " & doubleDatatype & ",STQ_b " & doubleDatatype & ",STQ_c " & doubleDatatype & ",STQ_d " & doubleDatatype & ",STQ_e " & doubleDatatype & ",STQ_f " & doubleDatatype & ",STQ_g " & doubleDatatype & ",STQ_h " & doubleDatatype & ",STQ_i " & doubleDatatype & ",STQ_j " & doubleDatatype & ",STQ_k " & doubleDatatype & ",STQ_l " & doubleDatatype & ",STQ_m " & doubleDatatype & ",STQ_n " & doubleDatatype & ",STQ_o " & doubleDatatype & ",     STF_a " & doubleDatatype & ",STF_b " & doubleDatatype & ",STF_c " & doubleDatatype & ",STF_d " & doubleDatatype & ",STF_e " & doubleDatatype & ",STF_f " & doubleDatatype & ",STF_g " & doubleDatatype & ",STF_h " & doubleDatatype & ",STF_i " & doubleDatatype & ",STF_j " & doubleDatatype & ",STF_k " & doubleDatatype & ",STF_l " & doubleDatatype & ",STF_m " & doubleDatatype & ",STF_n " & doubleDatatype & ",STF_o " & doubleDatatype & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' The same codes a to o get STO_ and STOF_ columns in a second list, which succeeds or
            ' fails apart from the STQ_ and STF_ list. probat gets none of these fixed lists and
            ' receives its stock columns only from the warehouse loop below.
            s = "alter table items " & columnSql & "STO_a " & doubleDatatype & ",STO_b " & doubleDatatype & ",STO_c " & doubleDatatype & ",STO_d " & doubleDatatype & ",STO_e " & doubleDatatype & ",STO_f " & doubleDatatype & ",STO_g " & doubleDatatype & ",STO_h " & doubleDatatype & ",STO_i " & doubleDatatype & ",STO_j " & doubleDatatype & ",STO_k " & doubleDatatype & ",STO_l " & doubleDatatype & ",STO_m " & doubleDatatype & ",STO_n " & doubleDatatype & ",STO_o " & doubleDatatype & ",     STOF_a " & doubleDatatype & ",STOF_b " & doubleDatatype & ",STOF_c " & doubleDatatype & ",STOF_d " & doubleDatatype & ",STOF_e " & doubleDatatype & ",STOF_f " & doubleDatatype & ",STOF_g " & doubleDatatype & ",STOF_h " & doubleDatatype & ",STOF_i " & doubleDatatype & ",STOF_j " & doubleDatatype & ",STOF_k " & doubleDatatype & ",STOF_l " & doubleDatatype & ",STOF_m " & doubleDatatype & ",STOF_n " & doubleDatatype & ",STOF_o " & doubleDatatype & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' items gets the same five-column audit set as ledgername, with cedt as textDataType
            ' and edt as dateDataType.
            s = "alter table items " & columnSql & " ceby " & textDataType & ", cedt " & textDataType & ", cmby " & textDataType & ", cmdt " & textDataType & ", edt " & dateDataType & " "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' secondType, secondName and sec1 to sec8 go in one list and sec9 and sec10 in the
            ' next, so an items table that already has the first list still gains the last two.
            s = "alter table items " & columnSql & " secondType " & textDataType & ",secondName " & textDataType & ",sec1 " & textDataType & ",sec2 " & textDataType & ",sec3 " & textDataType & ",sec4 " & textDataType & ",sec5 " & textDataType & ",sec6 " & textDataType & ",sec7 " & textDataType & ",sec8 " & textDataType & " "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table items " & columnSql & " sec9 " & textDataType & ",sec10 " & textDataType & " "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table items " & columnSql & " syncs " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' imgServer is a single textDataType column on items.
            s = "alter table items " & columnSql & " imgServer " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' compcode, barcode2 and online are added alone to items here and to probat later, so
            ' both tables end up with all three columns.
            s = "alter table items " & columnSql & " compcode " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            s = "alter table items " & columnSql & " bedyn " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' The GST columns on items, including sgst, cgst and igst, are all textDataType, while
            ' the GST columns on dis and mdis are doubleDatatype. Code that moves these values
            ' between items and dis has to convert between text and numbers.
            s = "alter table items " & columnSql & " gsttype " & textDataType & ",sgst " & textDataType & ",cgst " & textDataType & ",igst " & textDataType & ",sgstinex " & textDataType & ",pgstinex " & textDataType & ",itemtype " & textDataType & ",hsn " & textDataType & ",hsncode " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' misc1 is retyped to textDataType. Nothing in this routine adds misc1 to items, so
            ' this acts only where the column already exists.
            s = "alter table items alter column misc1 " & textDataType & " "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table items " & columnSql & " barcode2 " & textDataType & " "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table items " & columnSql & " online " & textDataType & " "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        '=== CATEGORY WISE STOCK ON ITEM ======
        Dim dt As DataTable
        Dim i As Integer
        ' Each update commits on its own, and no transaction wraps the loop. If anything throws
        ' partway, the rows already renumbered keep their new pcode, the later rows keep their old
        ' one, and the Catch hides the break.
        Try
            ' This reads the warehouse list, the rows of supportall with sgcode 'GODWON'. Ordering
            ' by scode fixes which code gets which number from 3 upward. The pcode in the sort
            ' only orders rows that share an scode.
            s = "select * from supportall where sgcode='GODWON' ORDER by scode,pcode"
            cmd = New OleDbCommand(s, con)
            dt = New DataTable
            Dim da5 As New OleDbDataAdapter(cmd)
            ' The whole warehouse list is filled into dt before any update runs, so changing pcode
            ' below does not disturb the rows being walked through.
            da5.Fill(dt)
            ' The counter starts at 3 because pcode 1 and 2 are kept for 'Z' and 'Y' in the
            ' branches below.
            i = 3
            ' Warehouse rows are renumbered by scode. Code 'Z' always gets pcode 1 and 'Y' always
            ' gets 2. Every other code gets the next number from 3 upward, in the scode order of
            ' the query. For example, scodes A, B, Y and Z end up as A=3, B=4, Y=2 and Z=1.
            ' Running this again on the same rows gives the same numbers, so the step is
            ' repeatable on every startup.
            For Each dr As DataRow In dt.Rows
                If dr("scode") = "Z" Then
                    ' A new command is built for each row, so its Parameters collection starts
                    ' empty. Adding to one shared command would leave the earlier row's values
                    ' ahead of the new ones.
                    cmd = New OleDbCommand
                    cmd.Connection = con
                    ' OLE DB binds the ? placeholders by position, not by name. The parameters
                    ' must therefore be added in the same order as the placeholders, pcode first
                    ' and scode second. The "@pcode" and "@scode" names have no effect on binding.
                    cmd.CommandText = "update supportall set pcode=? where sgcode='GODWON' and scode=?"
                    ' AddWithValue infers the parameter type from the value, so 1 goes as an
                    ' integer and dr("scode") as whatever type the column returned.
                    cmd.Parameters.AddWithValue("@pcode", 1)
                    cmd.Parameters.AddWithValue("@scode", dr("scode"))
                    cmd.ExecuteNonQuery()
                ElseIf dr("scode") = "Y" Then
                    cmd = New OleDbCommand
                    cmd.Connection = con
                    cmd.CommandText = "update supportall set pcode=? where sgcode='GODWON' and scode=?"
                    cmd.Parameters.AddWithValue("@pcode", 2)
                    cmd.Parameters.AddWithValue("@scode", dr("scode"))
                    cmd.ExecuteNonQuery()
                Else
                    cmd = New OleDbCommand
                    cmd.Connection = con
                    cmd.CommandText = "update supportall set pcode=? where sgcode='GODWON' and scode=?"
                    cmd.Parameters.AddWithValue("@pcode", i)
                    cmd.Parameters.AddWithValue("@scode", dr("scode"))
                    ' The counter moves on only in this branch, so 'Z' and 'Y' never use up a
                    ' number. A duplicate scode row still moves the counter on. Each update
                    ' rewrites every row with that scode, so duplicates all end up with the number
                    ' given to the last of them. For example, two rows with scode B after A get 4
                    ' and then 5, and both hold 5 at the end.
                    cmd.ExecuteNonQuery() : i = i + 1
                End If
            Next
        Catch ex As Exception
        End Try

        Try
            ' This adds four stock columns to both items and probat for each warehouse code except
            ' 'Z'. They are STO_, STOF_, STQ_ and STF_ followed by the scode. A code whose columns
            ' already exist, such as one covered by the fixed lists for a to o above, has its
            ' statements fail and get skipped.
            s = "select * from supportall where sgcode='GODWON' and scode<>'Z' order by scode"
            ' This second read runs after the renumbering and excludes only 'Z', so warehouse 'Y'
            ' still gets its four stock columns on each table.
            cmd = New OleDbCommand(s, con)
            Dim dt1 As New DataTable
            Dim da5 As New OleDbDataAdapter(cmd)
            da5.Fill(dt1)
            ' Each warehouse row drives eight separate statements, four on items and four on
            ' probat. With three warehouses other than Z, for example, that is 24 adds on every
            ' startup, and once the columns exist all of them fail and are skipped.
            For Each dr As DataRow In dt1.Rows
                ' Each column is added in its own statement. If the four were in one list, an
                ' existing column would reject all four, and a warehouse that already had STO_
                ' would never get the others.
                Try
                    ' The scode text goes straight into the column name. A code with characters
                    ' that cannot appear in an unbracketed name makes the statement fail, and that
                    ' warehouse is skipped for this column. Nothing goes between "items" and
                    ' columnSql or between columnSql and the prefix, so this only parses if
                    ' columnSql carries its own spaces on both sides.
                    s = "alter table items" & columnSql & "STO_" & dr("scode") & " " & doubleDatatype & " "
                    cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
                Catch ex As Exception
                End Try
                Try
                    ' For scode B the four names are STO_B, STOF_B, STQ_B and STF_B. Because
                    ' Access names are not case sensitive, these match the fixed STO_b to STF_b
                    ' columns for letters a to o.
                    s = "alter table items" & columnSql & "STOF_" & dr("scode") & " " & doubleDatatype & " "
                    cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
                Catch ex As Exception
                End Try
                Try
                    s = "alter table items" & columnSql & "STQ_" & dr("scode") & " " & doubleDatatype & " "
                    cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
                Catch ex As Exception
                End Try
                Try
                    s = "alter table items" & columnSql & "STF_" & dr("scode") & " " & doubleDatatype & " "
                    cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
                Catch ex As Exception
                End Try
                '====== AS PER GRROUPS ==========

                Try
                    ' probat gets the same four per-warehouse columns as items, so the two tables
                    ' keep one stock column per warehouse each.
                    s = "alter table probat" & columnSql & "STO_" & dr("scode") & " " & doubleDatatype & " "
                    cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
                Catch ex As Exception
                End Try
                Try
                    ' Each probat add runs in its own Try, so a failure on items for a code does
                    ' not stop the matching probat add, and a failure on one probat prefix does
                    ' not stop the next.
                    s = "alter table probat" & columnSql & "STOF_" & dr("scode") & " " & doubleDatatype & " "
                    cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
                Catch ex As Exception
                End Try
                Try
                    s = "alter table probat" & columnSql & "STQ_" & dr("scode") & " " & doubleDatatype & " "
                    cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
                Catch ex As Exception
                End Try
                Try
                    s = "alter table probat" & columnSql & "STF_" & dr("scode") & " " & doubleDatatype & " "
                    cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
                Catch ex As Exception
                End Try

            Next
        Catch ex As Exception
        End Try

        '==== supportall ======
        Try
            ' supportall gets syncs here and dFrom and dTo next, both as dateDataType. Its audit
            ' set, misc columns and retypes come later in the routine.
            s = "alter table supportall " & columnSql & " syncs " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            s = "alter table supportall " & columnSql & " dFrom " & dateDataType & ",dTo " & dateDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        '======= probat =======
        Try
            ' probat gets sph, cyl, axis, addd and dia as textDataType. dis gets the same five
            ' later, and optRate gets four of them, without dia.
            s = "alter table probat" & columnSql & "sph " & textDataType & ",cyl " & textDataType & ",axis " & textDataType & ",addd " & textDataType & ",dia " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' mini and maxi are a doubleDatatype pair on probat.
            s = "alter table probat" & columnSql & "mini " & doubleDatatype & ",maxi " & doubleDatatype & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' uptodate goes onto probat as doubleDatatype, matching the column added to items
            ' above.
            s = "alter table probat" & columnSql & " uptodate " & doubleDatatype & " "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            s = "alter table probat " & columnSql & " syncs " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' tempId uses autoDataType, unlike the other probat columns. If the add fails it is
            ' skipped like the rest.
            s = "alter table probat " & columnSql & " tempId " & autoDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try


        Try
            ' compcode is added to probat here, as it was to items earlier.
            s = "alter table probat " & columnSql & " compcode " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            s = "alter table probat " & columnSql & " barcode2 " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            s = "alter table probat " & columnSql & " online " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        '==== dis =======
        Try
            ' transfer is a single textDataType column on dis.
            s = "alter table dis" & columnSql & "transfer " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' dis gets the same sph, cyl, axis, addd and dia columns that probat received above.
            s = "alter table dis" & columnSql & "sph " & textDataType & ",cyl " & textDataType & ",axis " & textDataType & ",addd " & textDataType & ",dia " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            s = "alter table dis " & columnSql & " htQty " & doubleDatatype & ",wtQty " & doubleDatatype & ",lnQty " & doubleDatatype & ",pcsQty " & doubleDatatype & ",QtyOnUnit " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' uncheck is added alone to dis as textDataType, as it was to mdis earlier.
            s = "alter table dis " & columnSql & " uncheck " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' unid joins dis as a single textDataType column.
            s = "alter table dis " & columnSql & " unid " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        '=== TENDER ====
        Try
            ' slipno gets these rate columns, and the retypes that follow give existing ones
            ' doubleDatatype.
            s = "alter table slipno " & columnSql & " bedonp " & doubleDatatype & ",bedp " & doubleDatatype & ",ecessp " & doubleDatatype & ",hecessp " & doubleDatatype & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            s = "alter table slipno alter column bedonp " & doubleDatatype & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            s = "alter table slipno alter column bedp " & doubleDatatype & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table slipno alter column ecessp " & doubleDatatype & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table slipno alter column hecessp " & doubleDatatype & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' expdays and expdayp are a doubleDatatype pair on slipno.
            s = "alter table slipno " & columnSql & " expdays " & doubleDatatype & ",expdayp " & doubleDatatype & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' smsPort, smsSign and pwdKiler are each added to slipno alone, all as textDataType,
            ' so any one already present does not block the others.
            s = "alter table slipno " & columnSql & " smsPort " & textDataType & " "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table slipno " & columnSql & " smsSign " & textDataType & " "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table slipno " & columnSql & " pwdKiler " & textDataType & " "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' This list includes srno as doubleDatatype, and the srno fill further down numbers
            ' rows that existed before it. If any other column in the list already exists, srno is
            ' not added by this statement, and the fill's first select then fails and is skipped.
            s = "alter table slipno " & columnSql & " codep " & textDataType & ",srno " & doubleDatatype & ",area " & textDataType & ",rout " & textDataType & ",grp " & textDataType & ",salt " & textDataType & ",categ " & textDataType & " "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' hedsph, hedcyl, hedaxis and hedaddd go in one textDataType list.
            s = "alter table slipno " & columnSql & " hedsph " & textDataType & ",hedcyl " & textDataType & ",hedaxis " & textDataType & ",hedaddd " & textDataType & " "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' lFont and iFont are a textDataType pair on slipno.
            s = "alter table slipno " & columnSql & " lFont " & textDataType & ",iFont " & textDataType & " "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' The seven W columns go in one list, and mtranVcnW, debitW with creditW, and tranW
            ' follow in separate statements, each added or skipped on its own. All of them are
            ' doubleDatatype.
            s = "alter table slipno " & columnSql & " batchW " & doubleDatatype & ",qtyW1 " & doubleDatatype & ",qtyW " & doubleDatatype & ",qtyFW " & doubleDatatype & ",rateW " & doubleDatatype & ",codeW " & doubleDatatype & ",amtW " & doubleDatatype & "  "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table slipno " & columnSql & " mtranVcnW " & doubleDatatype & " "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table slipno " & columnSql & " debitW " & doubleDatatype & ",creditW " & doubleDatatype & " "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table slipno " & columnSql & " tranW " & doubleDatatype & " "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' sman and smand are a textDataType pair, followed by numAlpha on its own.
            s = "alter table slipno " & columnSql & " sman " & textDataType & ",smand " & textDataType & " "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table slipno " & columnSql & " numAlpha " & textDataType & " "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' currencyN, currencySn and currencyPf are added together as textDataType.
            s = "alter table slipno " & columnSql & " currencyN " & textDataType & ",currencySn " & textDataType & ",currencyPf " & textDataType & "  "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' taxW and packingW are the last slipno columns added before srno is filled, both
            ' doubleDatatype.
            s = "alter table slipno " & columnSql & " taxW " & doubleDatatype & ", packingW " & doubleDatatype & " "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' This fills srno on slipno rows where it is null, for example rows that existed
            ' before the srno column was added above. If no row is null the block does nothing.
            s = "select srno from slipno where srno is null order by srno"
            ' The adapter runs its select on con, which is already open, so Fill leaves con open
            ' afterwards for the updates that follow.
            Dim da1 As New OleDbDataAdapter(s, con)
            Dim dst8 As New DataSet
            da1.Fill(dst8, "slipno")
            If dst8.Tables("slipno").Rows.Count > 0 Then
                ' The update on the first pass sets every null row at once. Later passes find a
                ' highest value again, but their update matches no rows, so the result is the same
                ' as a single pass.
                For Each ro As DataRow In dst8.Tables("slipno").Rows
                    ' The highest srno of at least 1 is read again on each pass. Rows with srno of
                    ' zero or below are ignored when the next number is chosen.
                    s = "select top 1 srno from slipno where srno>=1 order by srno desc "
                    ' A worked case: a slipno with two rows, both with null srno, finds no row of
                    ' 1 or more on the first pass, so both rows get 1. The second pass then finds
                    ' 1 as the highest value, but no null rows remain, so its update changes
                    ' nothing.
                    Dim da15 As New OleDbDataAdapter(s, con)
                    Dim dt48 As New DataTable
                    da15.Fill(dt48)
                    If dt48.Rows.Count = 0 Then
                        ' When no row has an srno of 1 or more, every null row gets 1.
                        s = "update slipno set srno=1 where srno is null"
                        cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
                    Else
                        ' Every null row gets the same value, the current highest srno plus one.
                        ' For example, with srno values 1, 2 and 5 and two null rows, both null
                        ' rows become 6. Val turns the stored value into a number before the
                        ' addition.
                        s = "update slipno set srno=" & Val(dt48.Rows(0)("srno")) + 1 & " where srno is null"
                        cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
                    End If
                Next
            End If
        Catch ex As Exception
        End Try

        '==== uSet ======
        Try
            ' The create has its own Try so that an existing uSet table does not skip the per-user
            ' inserts below. Any other failure, such as the login database not opening, ends the
            ' outer Try and skips all users.
            Try
                s = "Create table uSet(uid " & doubleDatatype & ",mf1 " & textDataType & ",mf2 " & textDataType & ",mf3 " & textDataType & ",mf4 " & textDataType & ",mf5 " & textDataType & ",mf6 " & textDataType & ",mf7 " & textDataType & ",mf8 " & textDataType & ",mf9 " & textDataType & ",mf10 " & textDataType & ")"
                cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
            Catch ex As Exception
            End Try

            ' The user list lives in a separate database reached through connectionStringLogin.
            ' That connection is opened just for this read and closed right after the fill.
            Dim conn As New OleDbConnection
            conn.ConnectionString = connectionStringLogin
            conn.Open()
            s = "select id from login"
            Dim da As New OleDbDataAdapter(s, conn)
            Dim ds As New DataSet
            da.Fill(ds, "login") : conn.Close()
            ' An empty login table gives a count of zero, so no uSet lookups or inserts run.
            If ds.Tables("login").Rows.Count > 0 Then
                ' Each login id is checked against uSet one at a time, so only users without a row
                ' get one, and a rerun adds nothing for users already present. Because the check
                ' runs again for every row, a duplicate id in login still produces one uSet row.
                For Each dr As DataRow In ds.Tables("login").Rows
                    ' For login ids 1, 2 and 3 with uSet already holding uid 2, the lookups for 1
                    ' and 3 come back empty and only those two rows are inserted.
                    s = "select Uid from uset where uid=" & dr("id") & ""
                    Dim da12 As New OleDbDataAdapter(s, con)
                    Dim dt61 As New DataTable
                    da12.Fill(dt61)
                    If dt61.Rows.Count = 0 Then
                        ' Only uid is set, so the mf1 to mf10 columns of a new row start as null.
                        ' The id is written into the statement text as it comes from login.
                        s = "insert into uSet(uid) values(" & dr("id") & ") "
                        cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
                    End If
                Next
            End If
        Catch ex As Exception
        End Try

        '=== RENTAL ITEMS =====
        Try
            ' rental has no alter statements after its create. A column added to this create would
            ' reach only databases where rental does not exist yet.
            s = "Create table rental(rid " & doubleDatatype & ", barcode " & doubleDatatype & ",icode " & doubleDatatype & ",size " & textDataType & ",mf1 " & textDataType & ",mf2 " & textDataType & ",mf3 " & textDataType & ",mf4 " & textDataType & ",mf5 " & textDataType & ",mf6 " & textDataType & ",mf7 " & textDataType & ",mf8 " & textDataType & ",mf9 " & textDataType & ",mf10 " & textDataType & ")"
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' rented carries rid, barcode, icode and size as rental does, plus four dateDataType
            ' columns, edate, bdate, idate and rdate, and qty and amount as doubleDatatype.
            s = "Create table rented(rid " & doubleDatatype & ",voucher " & doubleDatatype & ",edate " & dateDataType & ", barcode " & doubleDatatype & ",icode " & doubleDatatype & ",size " & textDataType & ",pcode " & textDataType & ", cname " & textDataType & ", cadd " & textDataType & ", city " & textDataType & ", mobile " & textDataType & ", bdate " & dateDataType & ", idate " & dateDataType & ", rdate " & dateDataType & ", qty " & doubleDatatype & ", amount " & doubleDatatype & ", mf1 " & textDataType & ",mf2 " & textDataType & ",mf3 " & textDataType & ",mf4 " & textDataType & ",mf5 " & textDataType & ",mf6 " & textDataType & ",mf7 " & textDataType & ",mf8 " & textDataType & ",mf9 " & textDataType & ",mf10 " & textDataType & ")"
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        '==== MAP IMPORT DATA =========
        Try
            ' mapitem's create lacks myitemcname and mapitemcname. The next statement adds them,
            ' so new and existing mapitem tables get them the same way.
            s = "Create table mapitem(mid " & doubleDatatype & ",myitemcode " & doubleDatatype & ",myitemname " & textDataType & ",mapitemname " & textDataType & ",edate " & dateDataType & ", mf1 " & textDataType & ",mf2 " & textDataType & ",mf3 " & textDataType & ",mf4 " & textDataType & ",mf5 " & textDataType & ",mf6 " & textDataType & ",mf7 " & textDataType & ",mf8 " & textDataType & ",mf9 " & textDataType & ",mf10 " & textDataType & ")"
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table mapitem " & columnSql & " myitemcname " & textDataType & ",mapitemcname " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' mapparty and mapmr share one shape: a numeric mid, text code, name, address and city
            ' columns, a dateDataType edate and mf1 to mf10. mypartycode and mymrcode are
            ' textDataType, while mapitem's myitemcode is doubleDatatype.
            s = "Create table mapparty(mid " & doubleDatatype & ",mypartycode " & textDataType & ",mypartyname " & textDataType & ",mappartyname " & textDataType & ",mappartyadd " & textDataType & ",mappartycity " & textDataType & ",edate " & dateDataType & ", mf1 " & textDataType & ",mf2 " & textDataType & ",mf3 " & textDataType & ",mf4 " & textDataType & ",mf5 " & textDataType & ",mf6 " & textDataType & ",mf7 " & textDataType & ",mf8 " & textDataType & ",mf9 " & textDataType & ",mf10 " & textDataType & ")"
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "Create table mapmr(mid " & doubleDatatype & ",mymrcode " & textDataType & ",mymrname " & textDataType & ",mapmrname " & textDataType & ",mapmradd " & textDataType & ",mapmrcity " & textDataType & ",edate " & dateDataType & ", mf1 " & textDataType & ",mf2 " & textDataType & ",mf3 " & textDataType & ",mf4 " & textDataType & ",mf5 " & textDataType & ",mf6 " & textDataType & ",mf7 " & textDataType & ",mf8 " & textDataType & ",mf9 " & textDataType & ",mf10 " & textDataType & ")"
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        '==== probat ======
        Try
            ' probat and items get the same quantity column list, so the two tables hold the same
            ' per-unit quantities.
            s = "alter table probat " & columnSql & " htQty " & doubleDatatype & ",wtQty " & doubleDatatype & ",OlnQty " & doubleDatatype & ",OpcsQty " & doubleDatatype & ",RlnQty " & doubleDatatype & ",RpcsQty " & doubleDatatype & ",IlnQty " & doubleDatatype & ",IpcsQty " & doubleDatatype & ",BlnQty " & doubleDatatype & ",BpcsQty " & doubleDatatype & ",QtyOnUnit " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table items " & columnSql & " htQty " & doubleDatatype & ",wtQty " & doubleDatatype & ",OlnQty " & doubleDatatype & ",OpcsQty " & doubleDatatype & ",RlnQty " & doubleDatatype & ",RpcsQty " & doubleDatatype & ",IlnQty " & doubleDatatype & ",IpcsQty " & doubleDatatype & ",BlnQty " & doubleDatatype & ",BpcsQty " & doubleDatatype & ",QtyOnUnit " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' supcode and supinvo are textDataType and supdat is dateDataType, added to items in
            ' one list.
            s = "alter table items " & columnSql & " supcode " & textDataType & ",supinvo " & textDataType & ",supdat " & dateDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        '==== MDOC ======
        Try
            ' MDOC gets details, mf1 and mf2 as one textDataType list, and syncs follows alone.
            s = "alter table MDOC " & columnSql & " details " & textDataType & ",mf1 " & textDataType & ",mf2 " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table MDOC " & columnSql & " syncs " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        '=== vouchers ====
        Try
            s = "alter table vouchers " & columnSql & " chqno " & textDataType & ",slip " & textDataType & ",advance " & doubleDatatype & ""
            ' chqno and slip are textDataType and advance is doubleDatatype, all three in one
            ' list.
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            s = "alter table vouchers " & columnSql & " syncs " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' This retypes the existing voucher column to doubleDatatype. A failure leaves the
            ' column as it was.
            s = "alter table vouchers alter column voucher " & doubleDatatype & " "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table vouchers " & columnSql & " unid " & textDataType & ""
            ' unid is added alone to vouchers. The ordervouchers copy further down gets its own
            ' add of the same column.
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' rdate is a single dateDataType column on vouchers.
            s = "alter table vouchers " & columnSql & " rdate " & dateDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        '====== CUSTOMER ======   
        Try
            ' customer's create has no cid, mobile, phone or email. Those come from the first
            ' alter after it, which applies equally to newly created and existing tables.
            s = "Create table customer(status " & textDataType & ",code " & doubleDatatype & ",cname " & textDataType & ",fname " & textDataType & ",add1 " & textDataType & ",add2 " & textDataType & ",city " & textDataType & ",state " & textDataType & ",country " & textDataType & ",lcode " & textDataType & ",mrcode " & textDataType & ",dob " & dateDataType & ",married " & textDataType & ",anndate " & dateDataType & ",edate " & dateDataType & ",dsc " & textDataType & ", mf1 " & textDataType & ",mf2 " & textDataType & ",mf3 " & textDataType & ",mf4 " & textDataType & ",mf5 " & textDataType & ",mf6 " & textDataType & ",mf7 " & textDataType & ",mf8 " & textDataType & ",mf9 " & textDataType & ",mf10 " & textDataType & ")"
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' The statement is built and run on one line. A failure at any point, including at
            ' execution, skips the whole item the same way.
            s = "alter table customer " & columnSql & " cid " & doubleDatatype & ",mobile " & textDataType & ",phone " & textDataType & ",email " & textDataType : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' customer gets the four textDataType audit columns without edt.
            s = "alter table customer " & columnSql & " ceby " & textDataType & ",cedt " & textDataType & ",cmby " & textDataType & ",cmdt " & textDataType & " " : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' opening and balance are doubleDatatype and optype and baltpe are textDataType, added
            ' as one list.
            s = "alter table customer " & columnSql & " opening " & doubleDatatype & ",balance " & doubleDatatype & ",optype " & textDataType & ",baltpe " & textDataType & " " : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table customer " & columnSql & " syncs " & textDataType & " " : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' storeKeeper is created with exactly the same columns as customer's create, but none
            ' of the later customer alters apply to it, so it has no cid, mobile, phone, email,
            ' audit or balance columns.
            s = "Create table storeKeeper(status " & textDataType & ",code " & doubleDatatype & ",cname " & textDataType & ",fname " & textDataType & ",add1 " & textDataType & ",add2 " & textDataType & ",city " & textDataType & ",state " & textDataType & ",country " & textDataType & ",lcode " & textDataType & ",mrcode " & textDataType & ",dob " & dateDataType & ",married " & textDataType & ",anndate " & dateDataType & ",edate " & dateDataType & ",dsc " & textDataType & ", mf1 " & textDataType & ",mf2 " & textDataType & ",mf3 " & textDataType & ",mf4 " & textDataType & ",mf5 " & textDataType & ",mf6 " & textDataType & ",mf7 " & textDataType & ",mf8 " & textDataType & ",mf9 " & textDataType & ",mf10 " & textDataType & ")"
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        '====== ACGROUP =====
        Try
            ' The audit set is ceby, cedt, cmby and cmdt as textDataType plus edt as dateDataType.
            ' It is added the same way to acgroup, probat, rate and supportall, and to ledgername
            ' and items above. As one list it is added only if none of the five exist yet.
            s = "alter table acgroup " & columnSql & " ceby " & textDataType & ",cedt " & textDataType & ",cmby " & textDataType & ",cmdt " & textDataType & ",edt " & dateDataType & " "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        '====== probat =======        
        Try
            ' probat gets the same five-column audit set as acgroup, and rackno follows alone.
            s = "alter table probat " & columnSql & " ceby " & textDataType & ",cedt " & textDataType & ",cmby " & textDataType & ",cmdt " & textDataType & ",edt " & dateDataType & " "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table probat " & columnSql & " rackno " & textDataType & " "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        '=== RATE ====
        Try
            ' rate gets the audit set first, then syncs and batchno in their own statements.
            ' optRate gets syncs and batchno the same way further down.
            s = "alter table rate " & columnSql & " ceby " & textDataType & ",cedt " & textDataType & ",cmby " & textDataType & ",cmdt " & textDataType & ",edt " & dateDataType & " "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table rate " & columnSql & " syncs " & textDataType & " "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table rate " & columnSql & " batchno " & textDataType & " "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        '======supportall==========
        Try
            ' supportall gets the same five-column audit set as acgroup and probat.
            s = "alter table supportall " & columnSql & " ceby " & textDataType & ",cedt " & textDataType & ",cmby " & textDataType & ",cmdt " & textDataType & ",edt " & dateDataType & " "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' The ten misc columns go in one list, so they are added together only when none of
            ' them exists yet.
            s = "alter table supportall " & columnSql & " misc1 " & textDataType & ",misc2 " & textDataType & ",misc3 " & textDataType & ",misc4 " & textDataType & ",misc5 " & textDataType & ",misc6 " & textDataType & ",misc7 " & textDataType & ",misc8 " & textDataType & ",misc9 " & textDataType & ",misc10 " & textDataType & "      "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' This retypes form, and the next statement retypes tname, to textDataType. Each is in
            ' its own statement so that a missing column does not block the other.
            s = "alter table supportall alter column form " & textDataType & " "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table supportall alter column tname " & textDataType & " "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        '=== IM MAster =========
        Try
            ' imMst is created with status, ufor, code, cname, fname, lineno, dtFormat, misc1 and
            ' mf1 to mf10, and no column is added to it later.
            s = "Create table imMst(status " & textDataType & ",ufor " & textDataType & ",code " & doubleDatatype & ",cname " & textDataType & ",fname " & textDataType & ",lineno " & doubleDatatype & ",dtFormat " & textDataType & ",misc1 " & textDataType & ", mf1 " & textDataType & ",mf2 " & textDataType & ",mf3 " & textDataType & ",mf4 " & textDataType & ",mf5 " & textDataType & ",mf6 " & textDataType & ",mf7 " & textDataType & ",mf8 " & textDataType & ",mf9 " & textDataType & ",mf10 " & textDataType & ")"
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        '=== IM DETAIL ====
        Try
            ' imDet has the same leading columns as imMst plus vari, Coln and dtype, all
            ' textDataType.
            s = "Create table imDet(status " & textDataType & ",ufor " & textDataType & ",code " & doubleDatatype & ",cname " & textDataType & ",fname " & textDataType & ",vari " & textDataType & ",Coln " & textDataType & ",dtype " & textDataType & ",lineno " & doubleDatatype & ",dtFormat " & textDataType & ",misc1 " & textDataType & ", mf1 " & textDataType & ",mf2 " & textDataType & ",mf3 " & textDataType & ",mf4 " & textDataType & ",mf5 " & textDataType & ",mf6 " & textDataType & ",mf7 " & textDataType & ",mf8 " & textDataType & ",mf9 " & textDataType & ",mf10 " & textDataType & ")"
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' Opower holds its four audit columns and its sph, cyl, axis, addd and dia columns in
            ' the create itself, so no alters follow for it.
            s = "Create table Opower(status " & textDataType & ",voucher " & doubleDatatype & ",ufor " & textDataType & ",edate " & dateDataType & ",icode " & doubleDatatype & ",fcode " & doubleDatatype & ",ccode " & doubleDatatype & ",cname " & textDataType & ",eye " & textDataType & ",sph " & textDataType & ",cyl " & textDataType & ",axis " & textDataType & ",addd " & textDataType & ",dia " & textDataType & ",vision " & textDataType & ",dtFormat " & textDataType & ",misc1 " & textDataType & ", mf1 " & textDataType & ",mf2 " & textDataType & ",mf3 " & textDataType & ",mf4 " & textDataType & ",mf5 " & textDataType & ",mf6 " & textDataType & ",mf7 " & textDataType & ",mf8 " & textDataType & ",mf9 " & textDataType & ",mf10 " & textDataType & ",ceby " & textDataType & ",cedt " & textDataType & ",cmby " & textDataType & ",cmdt " & textDataType & ")"
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' usid is doubleDatatype and tasktype is textDataType on butpath.
            s = "alter table butpath " & columnSql & " usid " & doubleDatatype & ",tasktype " & textDataType & " "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        '====== BRICKS =======
        Try
            ' bricksdetail and bricks_mt get the same three textDataType columns, each table in
            ' its own statement.
            s = "alter table bricksdetail " & columnSql & " pagno " & textDataType & ",rmin " & textDataType & ",rmout " & textDataType & "   "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            s = "alter table bricks_mt " & columnSql & " pagno " & textDataType & ",rmin " & textDataType & ",rmout " & textDataType & "   "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        '===== prnsetup ======
        Try
            ' prnSetup is created without cmp, and cmp is added by the next statement. Fresh and
            ' older databases get it by the same path, and the backfill below can then run.
            s = "Create table prnSetup(nameprn " & textDataType & ",typeprn " & textDataType & ",pageprn " & textDataType & ",portPrn " & textDataType & ",id " & doubleDatatype & ",userid " & doubleDatatype & ") "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            s = "alter table prnSetup " & columnSql & " cmp " & textDataType & " "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' This gives prnSetup rows that have no cmp the value EncryptDecrypt.EncryptData
            ' returns for this computer's name. Rows that already have a cmp are left alone, so
            ' each row is claimed by the first computer that runs this after the column is added.
            s = "UPDATE prnSetup set cmp=? where cmp is null "
            cmd = New OleDbCommand(s, con)
            ' The value goes in as a parameter rather than in the statement text, so its
            ' characters need no quoting. The placeholder is positional, as elsewhere in OLE DB.
            cmd.Parameters.AddWithValue("@a", EncryptDecrypt.EncryptData(My.Computer.Name))
            ' On a prnSetup with three rows, two of them with a null cmp, the update writes to
            ' those two and leaves the third as it was.
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' suptDis is created with info1 to info40 as textDataType, plus tpt, lori, grno, grdt
            ' as dateDataType, cases, packing, marka and misc1 to misc3. subDis, created later,
            ' has info1 to info50.
            s = "Create table suptDis (voucher " & doubleDatatype & ",srno " & doubleDatatype & ",name " & textDataType & ",code " & doubleDatatype & ",codep " & textDataType & ",rpType " & textDataType & ",info1 " & textDataType & ",info2 " & textDataType & ",info3 " & textDataType & ",info4 " & textDataType & ",info5 " & textDataType & ",info6 " & textDataType & ",info7 " & textDataType & ",info8 " & textDataType & ",info9 " & textDataType & ",info10 " & textDataType & ",info11 " & textDataType & ",info12 " & textDataType & ",info13 " & textDataType & ",info14 " & textDataType & ",info15 " & textDataType & ",info16 " & textDataType & ",info17 " & textDataType & ",info18 " & textDataType & ",info19 " & textDataType & ",info20 " & textDataType & ",info21 " & textDataType & ",info22 " & textDataType & ",info23 " & textDataType & ",info24 " & textDataType & ",info25 " & textDataType & ",info26 " & textDataType & ",info27 " & textDataType & ",info28 " & textDataType & ",info29 " & textDataType & ",info30 " & textDataType & ",info31 " & textDataType & ",info32 " & textDataType & ",info33 " & textDataType & ",info34 " & textDataType & ",info35 " & textDataType & ",info36 " & textDataType & ",info37 " & textDataType & ",info38 " & textDataType & ",info39 " & textDataType & ",info40 " & textDataType & ",tpt " & textDataType & ",lori " & textDataType & ",grno " & textDataType & ",grdt " & dateDataType & ",cases " & textDataType & ",packing " & textDataType & ",marka " & textDataType & ",misc1 " & textDataType & ",misc2 " & textDataType & ",misc3 " & textDataType & ") "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        '=== PENDINGS ======
        Try
            ' pendings and pend get the same retypes and column adds, so that the two tables keep
            ' matching layouts. A change to one should be made to the other.
            s = "alter table pendings alter column vcn " & textDataType : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table pendings alter column remark " & textDataType : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table pendings " & columnSql & " VCH " & doubleDatatype : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table pendings " & columnSql & " syncs " & textDataType & "" : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' This is the same column list that vouchers received above, so that these rows can
            ' hold the same entry and bank details.
            s = "alter table pendings " & columnSql & " pdc " & textDataType & ", entryNo " & textDataType & ",entrySno " & doubleDatatype & ",bankN " & textDataType & ",bankB " & textDataType & ",entryFrom " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table pendings " & columnSql & " gene1 " & textDataType & ", ccode " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            s = "alter table pendings " & columnSql & " unid " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            s = "alter table pend alter column vcn " & textDataType : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table pend alter column remark " & textDataType : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table pend " & columnSql & " VCH " & doubleDatatype : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table pend " & columnSql & " syncs " & textDataType & "" : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table pend " & columnSql & " unid " & textDataType & "" : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' pend gets the same pdc group and then the gene1 and ccode pair that vouchers and
            ' pendings received.
            s = "alter table pend " & columnSql & " pdc " & textDataType & ", entryNo " & textDataType & ",entrySno " & doubleDatatype & ",bankN " & textDataType & ",bankB " & textDataType & ",entryFrom " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table pend " & columnSql & " gene1 " & textDataType & ", ccode " & textDataType & ""
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' students gets fifteen columns in one list. fdob, fanni and mDob are dateDataType and
            ' fincome and mIncome are doubleDatatype; the rest are textDataType.
            s = "alter table students " & columnSql & " sid " & textDataType & ",city " & textDataType & ",fdob " & dateDataType & ",foccu " & textDataType & ",fincome " & doubleDatatype & ",fmobile " & textDataType & ",fphone " & textDataType & ",fanni " & dateDataType & ",mDob " & dateDataType & ",mOccu " & textDataType & ",mIncome " & doubleDatatype & ",mMobile " & textDataType & ",mPhone " & textDataType & ",fImage " & textDataType & ",mImage " & textDataType & "      "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' This statement is built in waves_module.s rather than the local s. The module-level
            ' value is changed by this routine and keeps the last such statement afterwards. The
            ' same holds for the other statements below that use waves_module.s.
            waves_module.s = "CREATE TABLE degrees(sno " & doubleDatatype & ",sid " & textDataType & ",degree " & textDataType & ",university " & textDataType & ",pyear " & textDataType & ",subjects " & textDataType & ",grad " & textDataType & ") " : cmd = New OleDbCommand(waves_module.s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' courses is created without subVoucher, disp, disa, netfees or batchid, which the
            ' next two statements add.
            waves_module.s = "CREATE TABLE courses(sno " & doubleDatatype & ",voucher " & doubleDatatype & ",sid " & textDataType & ",course " & textDataType & ",cid " & doubleDatatype & ",fees " & doubleDatatype & ",subjects " & textDataType & ",grad " & textDataType & ") " : cmd = New OleDbCommand(waves_module.s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' subVoucher is added alone, so it is added even when the discount list that follows
            ' has already been applied.
            s = "alter table courses " & columnSql & " subVoucher " & doubleDatatype & "" : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table courses " & columnSql & " disp " & doubleDatatype & ", disa " & doubleDatatype & ", netfees " & doubleDatatype & ",batchid " & textDataType & "" : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
            ' This update sits in the same Try as the column add, so it runs only when the add
            ' succeeded. That happens on the first run after the columns appear. Existing courses
            ' then get zero discounts and netfees equal to fees. On later runs the add fails
            ' because the columns exist, and the update is skipped.
            s = "update courses set disp=0,disa=0,netfees=fees where disp is null" : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' facSalary and facSalaryDis are created with the same columns, except that
            ' facSalaryDis also has sn after sno.
            waves_module.s = "CREATE TABLE facSalary(sno " & doubleDatatype & ",edate " & dateDataType & ",voucher " & doubleDatatype & ",subVoucher " & doubleDatatype & ",lid " & textDataType & ",cid " & doubleDatatype & ",qty " & doubleDatatype & ",rate " & doubleDatatype & ",amount " & doubleDatatype & ",sect " & textDataType & ",grad " & textDataType & ") " : cmd = New OleDbCommand(waves_module.s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            waves_module.s = "CREATE TABLE facSalaryDis(sno " & doubleDatatype & ",sn " & doubleDatatype & ",edate " & dateDataType & ",voucher " & doubleDatatype & ",subVoucher " & doubleDatatype & ",lid " & textDataType & ",cid " & doubleDatatype & ",qty " & doubleDatatype & ",rate " & doubleDatatype & ",amount " & doubleDatatype & ",sect " & textDataType & ",grad " & textDataType & ") " : cmd = New OleDbCommand(waves_module.s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' nos and the four audit columns go into facSalary as one list. The updates that
            ' follow fill them on every run, whether or not this add succeeded.
            s = "alter table facSalary " & columnSql & " nos " & doubleDatatype & ",ceby " & textDataType & ",cedt " & textDataType & ",cmby " & textDataType & ",cmdt " & textDataType & " " : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' This is in its own Try, unlike the courses backfill. It runs on every startup and
            ' sets nos to zero on any row where it is still null, including rows written later
            ' without nos.
            s = "UPDATE facSalary SET nos=0 where nos IS NULL" : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' This fills all four audit columns on facSalary rows whose ceby is null, using
            ' EncryptData applied to an empty string. Only ceby is tested, so a row with ceby set
            ' and the others null is left alone. The values sit between single quotes in the
            ' statement text, so EncryptData's output must not contain a quote.
            s = "UPDATE facSalary SET ceby='" & EncryptDecrypt.EncryptData("") & "',cedt='" & EncryptDecrypt.EncryptData("") & "',cmby='" & EncryptDecrypt.EncryptData("") & "',cmdt='" & EncryptDecrypt.EncryptData("") & "' where ceby IS NULL" : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            s = "alter table facSalaryDis " & columnSql & " nos " & doubleDatatype & ",ceby " & textDataType & ",cedt " & textDataType & ",cmby " & textDataType & ",cmdt " & textDataType & " " : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "UPDATE facSalaryDis SET nos=0 where nos IS NULL" : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' This is the same fill as for facSalary, applied to facSalaryDis. It also runs on
            ' every startup and touches only rows whose ceby is still null.
            s = "UPDATE facSalaryDis SET ceby='" & EncryptDecrypt.EncryptData("") & "',cedt='" & EncryptDecrypt.EncryptData("") & "',cmby='" & EncryptDecrypt.EncryptData("") & "',cmdt='" & EncryptDecrypt.EncryptData("") & "' where ceby IS NULL" : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' qtyIn, qtyOut, misc1 and misc2 are added to facSalaryDis as one textDataType list.
            s = "alter table facSalaryDis " & columnSql & " qtyIn " & textDataType & ",qtyOut " & textDataType & ",misc1 " & textDataType & ",misc2 " & textDataType & " " : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' Only rows whose qtyIn is null are touched. Those rows get empty strings in both
            ' qtyIn and qtyOut, and a row with qtyIn set but qtyOut null keeps its null.
            s = "UPDATE facSalaryDis SET qtyIn='',qtyOut='' where qtyIn IS NULL" : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' A bare Catch swallows the same exceptions as "Catch ex As Exception", so an existing
            ' smsDefSetups table is skipped in the same way.
            waves_module.s = "CREATE TABLE smsDefSetups(id " & doubleDatatype & ", smsType " & textDataType & ", smsID " & textDataType & ")" : cmd = New OleDbCommand(waves_module.s, con) : cmd.ExecuteNonQuery()
        Catch
        End Try
        Try
            ' smsDefSetups gets eight more columns in one list. sno is doubleDatatype and the
            ' other seven are textDataType.
            s = "alter table smsDefSetups " & columnSql & " sno " & doubleDatatype & ",smshead " & textDataType & ",smsname " & textDataType & ",field " & textDataType & ",usedfor " & textDataType & ",misc " & textDataType & ",misc1 " & textDataType & ",misc2 " & textDataType & " " : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' smsSCH is created with id, smsType and sendTime, and the bare Catch skips an
            ' existing table.
            waves_module.s = "CREATE TABLE smsSCH(id " & doubleDatatype & ", smsType " & textDataType & ", sendTime " & textDataType & ")" : cmd = New OleDbCommand(waves_module.s, con) : cmd.ExecuteNonQuery()
        Catch
        End Try
        Try
            ' smsTmpMST is created with id, smsID and sms.
            waves_module.s = "CREATE TABLE smsTmpMST(id " & doubleDatatype & ",smsID " & textDataType & ", sms " & textDataType & ")" : cmd = New OleDbCommand(waves_module.s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' This retypes sms to textDataType, including in tables created by the statement
            ' above.
            s = "alter table smsTmpMST  alter column sms " & textDataType & " " : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' smsHead, smsItem and smsFoot are added together as textDataType.
            s = "alter table smsTmpMST " & columnSql & " smsHead " & textDataType & ",smsItem " & textDataType & ",smsFoot " & textDataType & " " : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        '===== empAttend Table ======
        Try
            ' empAttend holds one textDataType column per day, Day1 to Day31, so each row covers
            ' one employee for one empYear and empMonth.
            waves_module.s = "CREATE TABLE empAttend(empCode " & textDataType & ", empYear " & textDataType & ",empMonth " & textDataType & ",Day1 " & textDataType & ",Day2 " & textDataType & ",Day3 " & textDataType & ",Day4 " & textDataType & ",Day5 " & textDataType & ",Day6 " & textDataType & ",Day7 " & textDataType & ",Day8 " & textDataType & ",Day9 " & textDataType & ",Day10 " & textDataType & ",Day11 " & textDataType & ",Day12 " & textDataType & ",Day13 " & textDataType & ",Day14 " & textDataType & ",Day15 " & textDataType & ",Day16 " & textDataType & ",Day17 " & textDataType & ",Day18 " & textDataType & ",Day19 " & textDataType & ",Day20 " & textDataType & ",Day21 " & textDataType & ",Day22 " & textDataType & ",Day23 " & textDataType & ",Day24 " & textDataType & ",Day25 " & textDataType & ",Day26 " & textDataType & ",Day27 " & textDataType & ",Day28 " & textDataType & ",Day29 " & textDataType & ",Day30 " & textDataType & ",Day31 " & textDataType & ",weekOff " & textDataType & ",salDeduct " & textDataType & ",salIncen " & textDataType & ",salExtra " & textDataType & ")" : cmd = New OleDbCommand(waves_module.s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' empAttend and empSalMst get the same empId, check-in, check-out, dept and desig
            ' columns. A change to one list should be copied to the other.
            s = "alter table empAttend " & columnSql & " empId " & textDataType & ",chkInTime " & dateDataType & ", chkOutTime " & dateDataType & ", dept " & textDataType & ",desig " & textDataType & " " : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' cl, esi, adv, tds and sct go into empAttend as one doubleDatatype list.
            s = "alter table empAttend " & columnSql & " cl " & doubleDatatype & ",esi " & doubleDatatype & ", adv " & doubleDatatype & ", tds " & doubleDatatype & ",sct " & doubleDatatype & " " : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' voucher is added alone to empAttend as doubleDatatype.
            s = "alter table empAttend " & columnSql & " voucher " & doubleDatatype & " " : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' REM1 to REM4 are added to empAttend as textDataType, and the same four are added to
            ' empSalMst below.
            s = "alter table empAttend " & columnSql & " REM1 " & textDataType & ", REM2 " & textDataType & ", REM3 " & textDataType & ", REM4 " & textDataType & " " : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' cr, pffpf and pension are a doubleDatatype list on empAttend.
            s = "alter table empAttend " & columnSql & " cr " & doubleDatatype & ",pffpf " & doubleDatatype & ",pension " & doubleDatatype & " " : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        '==== empSalary Table ======
        Try
            ' empSalary is created with thirty mst and thirty val columns, all textDataType,
            ' followed by weekOff, salDeduct, salIncen, salExtra and a doubleDatatype voucher.
            waves_module.s = "CREATE TABLE empSalary(empCode " & textDataType & ",empId " & textDataType & ", empYear " & textDataType & ",empMonth " & textDataType & ",mst1 " & textDataType & ",mst2 " & textDataType & ",mst3 " & textDataType & ",mst4 " & textDataType & ",mst5 " & textDataType & ",mst6 " & textDataType & ",mst7 " & textDataType & ",mst8 " & textDataType & ",mst9 " & textDataType & ",mst10 " & textDataType & ",mst11 " & textDataType & ",mst12 " & textDataType & ",mst13 " & textDataType & ",mst14 " & textDataType & ",mst15 " & textDataType & ",mst16 " & textDataType & ",mst17 " & textDataType & ",mst18 " & textDataType & ",mst19 " & textDataType & ",mst20 " & textDataType & ",mst21 " & textDataType & ",mst22 " & textDataType & ",mst23 " & textDataType & ",mst24 " & textDataType & ",mst25 " & textDataType & ",mst26 " & textDataType & ",mst27 " & textDataType & ",mst28 " & textDataType & ",mst29 " & textDataType & ",mst30 " & textDataType & ",val1 " & textDataType & ",val2 " & textDataType & ",val3 " & textDataType & ",val4 " & textDataType & ",val5 " & textDataType & ",val6 " & textDataType & ",val7 " & textDataType & ",val8 " & textDataType & ",val9 " & textDataType & ",val10 " & textDataType & ",val11 " & textDataType & ",val12 " & textDataType & ",val13 " & textDataType & ",val14 " & textDataType & ",val15 " & textDataType & ",val16 " & textDataType & ",val17 " & textDataType & ",val18 " & textDataType & ",val19 " & textDataType & ",val20 " & textDataType & ",val21 " & textDataType & ",val22 " & textDataType & ",val23 " & textDataType & ",val24 " & textDataType & ",val25 " & textDataType & ",val26 " & textDataType & ",val27 " & textDataType & ",val28 " & textDataType & ",val29 " & textDataType & ",val30 " & textDataType & ",weekOff " & textDataType & ",salDeduct " & textDataType & ",salIncen " & textDataType & ",salExtra " & textDataType & ", voucher " & doubleDatatype & ")" : cmd = New OleDbCommand(waves_module.s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' empSalMst is created with empName and five doubleDatatype columns. Its other columns
            ' come from the alters that follow.
            waves_module.s = "CREATE TABLE empSalMst(empName " & textDataType & ",empCL " & doubleDatatype & ",empPL " & doubleDatatype & ",empUNPD " & doubleDatatype & ",empHD " & doubleDatatype & ",empTotSal " & doubleDatatype & ")" : cmd = New OleDbCommand(waves_module.s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            s = "alter table empSalMst " & columnSql & " empId " & textDataType & ",chkInTime " & dateDataType & ", chkOutTime " & dateDataType & ", dept " & textDataType & ",desig " & textDataType & " " : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' empClCls is a single textDataType column on empSalMst.
            s = "alter table empSalMst " & columnSql & " empClCls " & textDataType & " " : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' empHoliday, dateconf, datejoin and dateleave are all textDataType, so these dates
            ' are stored as text.
            s = "alter table empSalMst " & columnSql & " empHoliday " & textDataType & ", dateconf " & textDataType & ", datejoin " & textDataType & ", dateleave " & textDataType & " " : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' This list adds thirteen textDataType columns to empSalMst, from father to pfuan,
            ' together or not at all.
            s = "alter table empSalMst " & columnSql & " father " & textDataType & ", elevel " & textDataType & ", ebranch " & textDataType & ", paymode " & textDataType & ", bankname " & textDataType & ", bankbranch " & textDataType & ", bankac " & textDataType & ", bankifsc " & textDataType & ", pfreq " & textDataType & ", pfno " & textDataType & ", pfdate " & textDataType & ", epfno " & textDataType & ", pfuan " & textDataType & "  " : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table empSalMst " & columnSql & " REM1 " & textDataType & ", REM2 " & textDataType & ", REM3 " & textDataType & ", REM4 " & textDataType & " " : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        '==== empTime Table ======
        Try
            ' empTime is created with chkInTime, chkOutTime and attDate as dateDataType, while
            ' totHour is textDataType.
            waves_module.s = "CREATE TABLE empTime(empID " & textDataType & ",empName " & textDataType & ",chkInTime " & dateDataType & ", chkOutTime " & dateDataType & ",totHour " & textDataType & ",attDate " & dateDataType & ",weekOff " & textDataType & ")" : cmd = New OleDbCommand(waves_module.s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' srno is added to mfield as doubleDatatype before the fill that sets it to zero.
            s = "alter table mfield " & columnSql & " srno " & doubleDatatype & " " : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' This runs on every startup and gives a zero srno to any mfield row that still has
            ' none.
            s = "UPDATE mfield SET srno=0 where srno IS NULL" : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' email is added alone to students as textDataType.
            s = "alter table students " & columnSql & " email " & textDataType & " "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' image is bracketed because it is a reserved word in Access SQL and would not parse
            ' as a bare column name.
            s = "alter table students alter column [image] " & textDataType & "" : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' states and country are bracketed like image above, and both are added as
            ' textDataType in one list.
            s = "alter table students " & columnSql & " [states] " & textDataType & ",[country] " & textDataType & "" : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' schBatch is created with startDate, startTime, endTime and attDate as dateDataType
            ' and duration, maxStd and totClass as doubleDatatype.
            waves_module.s = "CREATE TABLE schBatch(cid " & doubleDatatype & ",id " & doubleDatatype & ",batchName " & textDataType & ",batchShort " & textDataType & ",startDate " & dateDataType & ",startTime " & dateDataType & ", duration " & doubleDatatype & ",endTime " & dateDataType & ",maxStd " & doubleDatatype & ",mon " & textDataType & ",tue " & textDataType & ",wed " & textDataType & ",thu " & textDataType & ",fri " & textDataType & ",sat " & textDataType & ",sun " & textDataType & ",totClass " & doubleDatatype & ",attDate " & dateDataType & ",status " & textDataType & ",fid " & textDataType & ",mf1 " & textDataType & ",mf2 " & textDataType & ")" : cmd = New OleDbCommand(waves_module.s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' emailid's id column takes autoDataType, while did is doubleDatatype.
            waves_module.s = "CREATE TABLE emailid(id " & autoDataType & ",did " & doubleDatatype & ",email " & textDataType & ",pass " & textDataType & ",sign " & textDataType & ",smtpname " & textDataType & ",smtpport " & textDataType & ",ceby " & textDataType & ",status " & textDataType & ",mf1 " & textDataType & ",mf2 " & textDataType & ")" : cmd = New OleDbCommand(waves_module.s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' fmtItem is created with sno as its only doubleDatatype column.
            waves_module.s = "CREATE TABLE fmtItem(fName " & textDataType & ",fType " & textDataType & ",fChoice " & textDataType & ",sno " & doubleDatatype & ",colName " & textDataType & ",colType " & textDataType & ",colWidth " & textDataType & ",defa " & textDataType & ",mf1 " & textDataType & ",mf2 " & textDataType & ")" : cmd = New OleDbCommand(waves_module.s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' subDis is created with info1 to info50 as textDataType, after vcn, edate and four
            ' doubleDatatype columns.
            waves_module.s = "CREATE TABLE subDis(vcn " & textDataType & ",edate " & dateDataType & ",voucher " & doubleDatatype & ",code " & doubleDatatype & ",disno " & doubleDatatype & ",sno " & doubleDatatype & ",info1 " & textDataType & ",info2 " & textDataType & ",info3 " & textDataType & ",info4 " & textDataType & ",info5 " & textDataType & ",info6 " & textDataType & ",info7 " & textDataType & ",info8 " & textDataType & ",info9 " & textDataType & ",info10 " & textDataType & ",info11 " & textDataType & ",info12 " & textDataType & ",info13 " & textDataType & ",info14 " & textDataType & ",info15 " & textDataType & ",info16 " & textDataType & ",info17 " & textDataType & ",info18 " & textDataType & ",info19 " & textDataType & ",info20 " & textDataType & ",info21 " & textDataType & ",info22 " & textDataType & ",info23 " & textDataType & ",info24 " & textDataType & ",info25 " & textDataType & ",info26 " & textDataType & ",info27 " & textDataType & ",info28 " & textDataType & ",info29 " & textDataType & ",info30 " & textDataType & ",info31 " & textDataType & ",info32 " & textDataType & ",info33 " & textDataType & ",info34 " & textDataType & ",info35 " & textDataType & ",info36 " & textDataType & ",info37 " & textDataType & ",info38 " & textDataType & ",info39 " & textDataType & ",info40 " & textDataType & ",info41 " & textDataType & ",info42 " & textDataType & ",info43 " & textDataType & ",info44 " & textDataType & ",info45 " & textDataType & ",info46 " & textDataType & ",info47 " & textDataType & ",info48 " & textDataType & ",info49 " & textDataType & ",info50 " & textDataType & ")" : cmd = New OleDbCommand(waves_module.s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' subPend has two textDataType and two doubleDatatype columns.
            waves_module.s = "CREATE TABLE subPend(ord " & textDataType & ",studid " & textDataType & ",voucher " & doubleDatatype & ",vch " & doubleDatatype & ")" : cmd = New OleDbCommand(waves_module.s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' vchSer has sid and vch as doubleDatatype and its four ser columns as textDataType.
            waves_module.s = "CREATE TABLE vchSer(ser " & textDataType & ",serFor " & textDataType & ",serBook " & textDataType & ",serType " & textDataType & ",sid " & doubleDatatype & ",vch " & doubleDatatype & ")" : cmd = New OleDbCommand(waves_module.s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' dname's id and did are doubleDatatype, while its code is textDataType. The four
            ' audit columns are part of the create.
            waves_module.s = "CREATE TABLE dname(id " & doubleDatatype & ",did " & doubleDatatype & ",code " & textDataType & ",reg " & textDataType & ",dname " & textDataType & ",add1 " & textDataType & ",add2 " & textDataType & ",city " & textDataType & ",pincode " & textDataType & ",states " & textDataType & ",country " & textDataType & ",mobile " & textDataType & ",phclin " & textDataType & ",phres " & textDataType & ",phasist " & textDataType & ",email " & textDataType & ",remark " & textDataType & ",notes " & textDataType & ",ceby " & textDataType & ",cedt " & textDataType & ",cmby " & textDataType & ",cmdt " & textDataType & ",status " & textDataType & ",images " & textDataType & ",mf1 " & textDataType & ",mf2 " & textDataType & ")" : cmd = New OleDbCommand(waves_module.s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        '====== MEMBERS ======
        Try
            ' members holds its cid, contact and audit columns in the create itself, plus tehsil
            ' and Htehsil at the end.
            s = "Create table members(status " & textDataType & ",code " & doubleDatatype & ",precname " & textDataType & ",cname " & textDataType & ",prefname " & textDataType & ",fname " & textDataType & ",add1 " & textDataType & ",add2 " & textDataType & ",post " & textDataType & ",city " & textDataType & ",state " & textDataType & ",country " & textDataType & ",lcode " & textDataType & ",mrcode " & textDataType & ",dob " & dateDataType & ",married " & textDataType & ",anndate " & dateDataType & ",edate " & dateDataType & ",dsc " & textDataType & ", mf1 " & textDataType & ",mf2 " & textDataType & ",mf3 " & textDataType & ",mf4 " & textDataType & ",mf5 " & textDataType & ",mf6 " & textDataType & ",mf7 " & textDataType & ",mf8 " & textDataType & ",mf9 " & textDataType & ",mf10 " & textDataType & ", cid " & doubleDatatype & ",mobile " & textDataType & ",phone " & textDataType & ",email " & textDataType & ", ceby " & textDataType & ",cedt " & textDataType & ",cmby " & textDataType & ",cmdt " & textDataType & ",prehcname " & textDataType & ",hcname " & textDataType & ",prehfname " & textDataType & ",hfname " & textDataType & ",hadd1 " & textDataType & ",hadd2 " & textDataType & ",hpost " & textDataType & ",hcity " & textDataType & ",hstate " & textDataType & ",hcountry " & textDataType & ",so " & textDataType & ",tehsil " & textDataType & ",Htehsil " & textDataType & ")"
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' memberGroups matches members except that gname stands where members has precname,
            ' and tehsil and Htehsil are absent.
            s = "Create table memberGroups(status " & textDataType & ",code " & doubleDatatype & ",gname " & textDataType & ",cname " & textDataType & ",prefname " & textDataType & ",fname " & textDataType & ",add1 " & textDataType & ",add2 " & textDataType & ",post " & textDataType & ",city " & textDataType & ",state " & textDataType & ",country " & textDataType & ",lcode " & textDataType & ",mrcode " & textDataType & ",dob " & dateDataType & ",married " & textDataType & ",anndate " & dateDataType & ",edate " & dateDataType & ",dsc " & textDataType & ", mf1 " & textDataType & ",mf2 " & textDataType & ",mf3 " & textDataType & ",mf4 " & textDataType & ",mf5 " & textDataType & ",mf6 " & textDataType & ",mf7 " & textDataType & ",mf8 " & textDataType & ",mf9 " & textDataType & ",mf10 " & textDataType & ", cid " & doubleDatatype & ",mobile " & textDataType & ",phone " & textDataType & ",email " & textDataType & ", ceby " & textDataType & ",cedt " & textDataType & ",cmby " & textDataType & ",cmdt " & textDataType & ",prehcname " & textDataType & ",hcname " & textDataType & ",prehfname " & textDataType & ",hfname " & textDataType & ",hadd1 " & textDataType & ",hadd2 " & textDataType & ",hpost " & textDataType & ",hcity " & textDataType & ",hstate " & textDataType & ",hcountry " & textDataType & ",so " & textDataType & ")"
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' memberMapping has just two doubleDatatype columns, gcode and mcode.
            s = "Create table memberMapping(gcode " & doubleDatatype & ",mcode " & doubleDatatype & ")" : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' "select into" with a filter creates optRate with the same columns as rate, copying
            ' only the rows with code 0. It fails once optRate exists, so the copy is made only
            ' once. It must stay after the rate column adds above so that a newly made copy has
            ' those columns too.
            s = "select * into optRate from rate where code=0" : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' optRate already exists on databases that made the copy earlier, so it gets its own
            ' column adds. Columns added to rate after the copy was made do not reach optRate any
            ' other way.
            s = "alter table optRate " & columnSql & " sph " & textDataType & ",cyl " & textDataType & ",axis " & textDataType & ",addd " & textDataType & "" : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' syncs and batchno follow for optRate, matching the columns rate received above.
            s = "alter table optRate " & columnSql & " syncs " & textDataType & " " : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table optRate " & columnSql & " batchno " & textDataType & " " : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        '====== ORDER CUSTOMER ====   

        Try
            ' order_Customer has syncs in its create, so no separate syncs add follows for it.
            ' regDate is its only dateDataType column.
            s = "Create table order_Customer(status " & textDataType & ",comptype " & textDataType & ",id " & textDataType & ",lname " & textDataType & ",adr " & textDataType & ",city " & textDataType & ",mobile " & textDataType & ",userid " & textDataType & ",passw " & textDataType & ",stock " & textDataType & ",ledbal " & textDataType & ",msg1 " & textDataType & ",msg2 " & textDataType & ",msg3 " & textDataType & ",unbill " & textDataType & ",lastLogin " & textDataType & ",deviceId " & textDataType & ",regDate " & dateDataType & ",syncs " & textDataType & ")"
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' accType is added alone to order_Customer as textDataType.
            s = "alter table order_Customer " & columnSql & " accType " & textDataType & " " : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        '=== WATERBILLS ====
        Try
            ' eDate and lDate go into waterbills as a dateDataType pair.
            s = "alter table waterbills " & columnSql & " eDate " & dateDataType & ",lDate " & dateDataType & " " : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' This long waterbills list carries dob, anndate and adddate as dateDataType and all
            ' other columns as textDataType, and it ends with tehsil and Htehsil as members does.
            s = "alter table waterbills " & columnSql & " status " & textDataType & ",precname " & textDataType & ",prefname " & textDataType & ",add1 " & textDataType & ",post " & textDataType & ",city " & textDataType & ",state " & textDataType & ",country " & textDataType & ",dob " & dateDataType & ",married " & textDataType & ",anndate " & dateDataType & ",adddate " & dateDataType & ",dsc " & textDataType & ",mobile " & textDataType & ",phone " & textDataType & ",email " & textDataType & ", ceby " & textDataType & ",cedt " & textDataType & ",cmby " & textDataType & ",cmdt " & textDataType & ",prehcname " & textDataType & ",hcname " & textDataType & ",prehfname " & textDataType & ",hfname " & textDataType & ",hadd1 " & textDataType & ",hadd2 " & textDataType & ",hpost " & textDataType & ",hcity " & textDataType & ",hstate " & textDataType & ",hcountry " & textDataType & ",so " & textDataType & ",tehsil " & textDataType & ",Htehsil " & textDataType & "" : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' emCode, emCode2 and emCode3 are added together as textDataType.
            s = "alter table waterbills " & columnSql & " emCode " & textDataType & ",emCode2 " & textDataType & ",emCode3 " & textDataType & " " : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' metremst is created with id, edt, metrenm and itemcode, and opred is added after the
            ' Redpetrol steps.
            s = "Create table metremst(id " & doubleDatatype & ", edt " & dateDataType & ", metrenm " & textDataType & ", itemcode " & doubleDatatype & ")"
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' Redpetrol is created with shift, vouch and the reading columns as doubleDatatype and
            ' the time columns as textDataType.
            s = "Create table Redpetrol(eno " & doubleDatatype & ", edt " & dateDataType & ", op_red " & doubleDatatype & ", sal " & doubleDatatype & ", test " & doubleDatatype & ", cl_red " & doubleDatatype & ", def " & doubleDatatype & ",r " & textDataType & ", loc " & textDataType & ", op_time " & textDataType & ", cl_time " & textDataType & ", vouch " & doubleDatatype & ", op_name " & textDataType & ", shift " & doubleDatatype & ", shnm " & textDataType & ", remark " & textDataType & ", rate " & doubleDatatype & ")" : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' metre is textDataType while metreid and itemcode are doubleDatatype on Redpetrol.
            s = "alter table Redpetrol " & columnSql & " metre " & textDataType & ", metreid " & doubleDatatype & ", itemcode " & doubleDatatype & " " : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' opred is added alone to metremst as textDataType.
            s = "alter table metremst " & columnSql & " opred " & textDataType & " "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' sentMails and eDates both use autoDataType for eno and dateDataType for edt.
            s = "Create table sentMails(eno " & autoDataType & ", edt " & dateDataType & ", efrom " & textDataType & ", eto " & textDataType & ", eCc " & textDataType & ", eBcc " & textDataType & ", eSubj " & textDataType & ",eMess " & textDataType & ", eFile " & textDataType & ", etime " & textDataType & ", ceby " & textDataType & ")" : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            s = "Create table eDates(eno " & autoDataType & ", edt " & dateDataType & ", efrom " & textDataType & ", eto " & textDataType & ", ceby " & textDataType & ")" : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' suppItems is created with eno as autoDataType, and sizes and setpcs follow in the
            ' next statement.
            s = "Create table suppItems(eno " & autoDataType & ", id " & doubleDatatype & ", code " & doubleDatatype & ", iname " & textDataType & ", billname " & textDataType & ", rate " & doubleDatatype & ", offer " & textDataType & ", remark " & textDataType & ", folderName " & textDataType & ", fileName " & textDataType & ", suppCode " & textDataType & ", categCode " & textDataType & ", eDate " & dateDataType & ")" : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table suppItems " & columnSql & " sizes " & textDataType & ", setpcs " & textDataType & " " : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' favTask is created without batch, which the next statement adds.
            s = "Create table favTask(eno " & autoDataType & ", id " & doubleDatatype & ", code " & doubleDatatype & ", pcode " & textDataType & ", task " & textDataType & ", qty " & doubleDatatype & ", offer " & textDataType & ", remark " & textDataType & ", eDate " & dateDataType & ")" : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table favTask " & columnSql & " batch " & textDataType & " " : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' cartTask extends favTask's column set with transport, grno, grdt, cases, pmark and
            ' ostatus, and scode and astatus are added after it.
            s = "Create table cartTask(eno " & autoDataType & ", id " & doubleDatatype & ", code " & doubleDatatype & ", pcode " & textDataType & ", task " & textDataType & ", qty " & doubleDatatype & ", offer " & textDataType & ", remark " & textDataType & ", eDate " & dateDataType & ", transport " & textDataType & ", grno " & textDataType & ", grdt " & dateDataType & ", cases " & textDataType & ", pmark " & textDataType & ", ostatus " & textDataType & ")" : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table cartTask " & columnSql & " scode " & textDataType & ", astatus " & textDataType & " " : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' sentSms has the same columns as sentMails plus servReply and status.
            s = "Create table sentSms(eno " & autoDataType & ", edt " & dateDataType & ", efrom " & textDataType & ", eto " & textDataType & ", eCc " & textDataType & ", eBcc " & textDataType & ", eSubj " & textDataType & ",eMess " & textDataType & ", eFile " & textDataType & ", etime " & textDataType & ", ceby " & textDataType & ", servReply " & textDataType & ", status " & textDataType & ")" : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' attech uses a doubleDatatype voucher in place of edt and efrom, otherwise close to
            ' sentSms.
            s = "Create table attech(eno " & autoDataType & ", voucher " & doubleDatatype & ", eFile " & textDataType & ", eto " & textDataType & ", eCc " & textDataType & ", eBcc " & textDataType & ", eSubj " & textDataType & ",eMess " & textDataType & ",  etime " & textDataType & ", ceby " & textDataType & ", servReply " & textDataType & ", status " & textDataType & ")" : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' salTemplate has eno and evalue as doubleDatatype and its other six columns as
            ' textDataType.
            s = "Create table salTemplate(codep " & textDataType & ", scode " & textDataType & ", eno " & doubleDatatype & ", echeck " & textDataType & ", etype " & textDataType & ", ehead " & textDataType & ", eformula " & textDataType & ", evalue " & doubleDatatype & ")" : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' ISPdetail stores edate as textDataType, unlike ISPbills, which stores edate as
            ' dateDataType.
            s = "Create table ISPdetail(codep " & textDataType & ", code " & doubleDatatype & ", bcycle " & textDataType & ", edate " & textDataType & ", wanip " & textDataType & ", macadd " & textDataType & ", lanipstart " & textDataType & ", lanipend " & textDataType & ", APname " & textDataType & ", APssid " & textDataType & ", APmac " & textDataType & ", APip " & textDataType & ", cablebrand " & textDataType & ", cablelength " & textDataType & ", excablebrand " & textDataType & ", excablelength " & textDataType & ", patchcord " & textDataType & ", comments " & textDataType & ")" : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' ISProuter is created with eno as its only doubleDatatype column.
            s = "Create table ISProuter(codep " & textDataType & ", eno " & doubleDatatype & ", brand " & textDataType & ", model " & textDataType & ", srno " & textDataType & ", wifiSSID " & textDataType & ", wifiPass " & textDataType & ", wanip " & textDataType & ", lanipstart " & textDataType & ", lanipend " & textDataType & ", AdminId " & textDataType & ", AdminPass " & textDataType & ")" : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "Create table ISPbills(codep " & textDataType & ", voucher " & doubleDatatype & ", edate " & dateDataType & " )" : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' complains uses autoDataType for sno, and the next statement adds eleven textDataType
            ' columns.
            s = "Create table complains(codep " & textDataType & ", sno " & autoDataType & ", complain " & textDataType & ", status " & textDataType & ", asignid " & textDataType & ", edate " & dateDataType & ", eTime " & textDataType & ", evoucher " & doubleDatatype & " )" : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table complains " & columnSql & " mobile " & textDataType & ",email " & textDataType & ", asigntoid " & textDataType & ", remarkby " & textDataType & ", remarkto " & textDataType & ", complaintype " & textDataType & ", misc1 " & textDataType & ", misc2 " & textDataType & ", misc3 " & textDataType & ", misc4 " & textDataType & ", misc5 " & textDataType & " " : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' puc stores dates, times and validupto as textDataType, with pucno and fees as
            ' doubleDatatype.
            s = "Create table puc(fueltype " & textDataType & ", CNAME " & textDataType & ", cmobile " & textDataType & ", pucSeries " & textDataType & ", pucno " & doubleDatatype & ", puctext " & textDataType & ", sno " & autoDataType & ", vehicleno " & textDataType & ", make " & textDataType & ", model " & textDataType & ", categary " & textDataType & ", years " & textDataType & ", dates " & textDataType & ", times " & textDataType & ", validupto " & textDataType & ", oiltemp " & textDataType & ", chambtemp " & textDataType & ", results " & textDataType & ", fees " & doubleDatatype & ", cedt  " & textDataType & ", ceby " & textDataType & ", cmby " & textDataType & ", cmdt " & textDataType & ", imagepath " & textDataType & ")" : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' pucDetail shares pucSeries, pucno, puctext and vehicleno with puc and adds serno and
            ' info1 to info5.
            s = "Create table pucDetail(pucSeries " & textDataType & ", pucno " & doubleDatatype & ", puctext " & textDataType & ", sno " & autoDataType & ", vehicleno " & textDataType & ", serno " & doubleDatatype & ", info1 " & textDataType & ", info2 " & textDataType & ", info3 " & textDataType & ", info4 " & textDataType & ", info5 " & textDataType & ")" : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' This retypes subjects.id to doubleDatatype. If subjects does not exist the statement
            ' fails and is skipped.
            s = "alter table subjects alter column id " & doubleDatatype & " "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' nSlipno stores its four position columns as textDataType, with sno as autoDataType.
            s = "Create table nSlipno(formName " & textDataType & ", id " & doubleDatatype & ", leftPos " & textDataType & ", sno " & autoDataType & ", topPos " & textDataType & ", rightPos " & textDataType & ", botPos " & textDataType & ", info2 " & textDataType & ", info3 " & textDataType & ", info4 " & textDataType & ", info5 " & textDataType & ", usr " & textDataType & ")" : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' hsnmst holds its audit columns in the create, and syncs follows in its own
            ' statement.
            s = "Create table hsnmst(code " & textDataType & ", details " & textDataType & ", codetype " & textDataType & ", gst " & textDataType & ", id " & autoDataType & ", ceby " & textDataType & ", cedt " & textDataType & ", cmby " & textDataType & ", cmdt " & textDataType & " )" : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table hsnmst " & columnSql & " syncs " & textDataType & " "
            cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' floan and penalty both use autoDataType for sno and hold the four audit columns in
            ' the create.
            s = "Create table floan(edate " & dateDataType & ",vcn " & textDataType & ", code " & textDataType & ", voucher " & doubleDatatype & ", fcvoucher " & doubleDatatype & ", emipaid " & doubleDatatype & ", emidue " & doubleDatatype & ", intonemi " & doubleDatatype & ", intfreeemi " & doubleDatatype & ", amountdue " & doubleDatatype & ", sno " & autoDataType & ", ceby " & textDataType & ", cedt " & textDataType & ", cmby " & textDataType & ", cmdt " & textDataType & ")" : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "Create table penalty(edate " & dateDataType & ",emidate " & dateDataType & ",vcn " & textDataType & ", code " & textDataType & ", voucher " & doubleDatatype & ", svoucher " & doubleDatatype & ", pnltvoucher " & doubleDatatype & ", pnltSvoucher " & doubleDatatype & ", overdays " & doubleDatatype & ", emidue " & doubleDatatype & ", intonemi " & doubleDatatype & ", pnltamount " & doubleDatatype & ", sno " & autoDataType & ", ceby " & textDataType & ", cedt " & textDataType & ", cmby " & textDataType & ", cmdt " & textDataType & ")" : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' mloan is created with sno as doubleDatatype and emifromdate as textDataType, and
            ' edate is added next as dateDataType.
            s = "Create table mloan(vcn " & textDataType & ", ltype " & textDataType & ", code " & textDataType & ", loanamount " & doubleDatatype & ", loanint " & doubleDatatype & ", loanPeriod " & doubleDatatype & ", loanPeriodType " & textDataType & ", emiperyear " & doubleDatatype & ", sno " & doubleDatatype & ", emifromdate " & textDataType & ", extrapayment " & doubleDatatype & ", emiAmount " & doubleDatatype & ", schEmi " & doubleDatatype & ", actuleEmi " & doubleDatatype & ", totalInt " & doubleDatatype & ", fileCharge " & doubleDatatype & ", voucher " & doubleDatatype & ", cedt  " & textDataType & ", ceby " & textDataType & ", cmby " & textDataType & ", cmdt " & textDataType & " )" : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            s = "alter table mloan " & columnSql & " edate " & dateDataType & " " : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' This list adds thirty-one textDataType columns to mloan, from txtMake to txtG2list,
            ' including the date and amount ones, together or not at all.
            s = "alter table mloan " & columnSql & " txtMake " & textDataType & ",txtModel " & textDataType & ",txtEngineNo " & textDataType & ",txtChasisNo " & textDataType & ",txtKeyNo " & textDataType & ",txtVehicleNo " & textDataType & ",txtDealerName " & textDataType & ",txtDealerAddress " & textDataType & ",txtBillNo " & textDataType & ",txtBillDate " & textDataType & ",txtInsBy " & textDataType & ",txtInsAgent " & textDataType & ",txtCoverNote " & textDataType & ",txtInsAmount " & textDataType & ",txtInsPremium " & textDataType & ",txtPolicyNo " & textDataType & ",txtPolicyDate " & textDataType & ",txtG1name " & textDataType & ",txtG1address " & textDataType & ",txtG1city " & textDataType & ",txtG1occup " & textDataType & ",txtG1phone " & textDataType & ",txtG1mobile " & textDataType & ",txtG2name " & textDataType & ",txtG2address " & textDataType & ",txtG2city " & textDataType & ",txtG2occup " & textDataType & ",txtG2phone " & textDataType & ",txtG2mobile " & textDataType & ",txtG1list " & textDataType & ",txtG2list " & textDataType & " " : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' dloan is created with pdate as dateDataType and the amount columns as
            ' doubleDatatype.
            s = "Create table dloan(vcn " & textDataType & ", code " & textDataType & ", pdate " & dateDataType & ", begbal " & doubleDatatype & ", schpymt " & doubleDatatype & ", extpymt " & doubleDatatype & ", totpymt " & doubleDatatype & ", interest " & doubleDatatype & ", principal " & doubleDatatype & ", endbal " & doubleDatatype & ", intcom " & doubleDatatype & ", sno " & doubleDatatype & ", voucher " & doubleDatatype & ", cedt  " & textDataType & ", ceby " & textDataType & ", cmby " & textDataType & ", cmdt " & textDataType & " )" : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table dloan " & columnSql & " edate " & dateDataType & " " : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        ' The create above already declares pdate as dateDataType. This retype covers dloan tables
        ' that had pdate with another type.
        Try
            s = "alter table dloan alter column pdate " & dateDataType & " " : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' svoucher is added alone to dloan as doubleDatatype.
            s = "alter table dloan " & columnSql & " svoucher " & doubleDatatype & " " : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' imgLoan is created with sno and voucher as doubleDatatype and imgname and docname as
            ' textDataType.
            s = "Create table imgLoan(imgname " & textDataType & ", docname " & textDataType & ", sno " & doubleDatatype & ", voucher " & doubleDatatype & " )" : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' gstDetail is created with its tax percent and amount columns as doubleDatatype and
            ' pdate as dateDataType.
            s = "Create table gstDetail(voucher " & doubleDatatype & ", vchno " & textDataType & ", vcn " & textDataType & ", pcode " & textDataType & ", pdate " & dateDataType & ", etype " & textDataType & ", hsnid " & doubleDatatype & ", gsttype " & textDataType & ", igstp " & doubleDatatype & ", sgstp " & doubleDatatype & ", cgstp " & doubleDatatype & ", qty " & doubleDatatype & ", unit " & textDataType & ", amount " & doubleDatatype & ", taxable " & doubleDatatype & ", igsta " & doubleDatatype & ", sgsta " & doubleDatatype & ", cgsta " & doubleDatatype & ",cedt  " & textDataType & ", ceby " & textDataType & ", cmby " & textDataType & ", cmdt " & textDataType & ", srno " & doubleDatatype & ", mybook " & textDataType & ", mytype " & textDataType & ", pname " & textDataType & ", hsncode " & textDataType & " )" : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' pamount, then invno with invdate, then unid are each added to gstDetail in their own
            ' statement. invdate is textDataType.
            s = "alter table gstDetail " & columnSql & " pamount " & doubleDatatype & " " : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table gstDetail " & columnSql & " invno " & textDataType & ", invdate " & textDataType & " " : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            s = "alter table gstDetail " & columnSql & " unid " & textDataType & " " : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' parcha is created with every quantity column as doubleDatatype, plus edate as
            ' dateDataType and batchno as textDataType.
            s = "Create table parcha(voucher " & doubleDatatype & ", vchno " & doubleDatatype & ", vcn " & textDataType & ", code " & doubleDatatype & ", edate " & dateDataType & ", etype " & textDataType & ", batchno " & textDataType & ", opq " & doubleDatatype & ", opp " & doubleDatatype & ", opn " & doubleDatatype & ", opm " & doubleDatatype & ", rpq " & doubleDatatype & ", rpp " & doubleDatatype & ", rpn " & doubleDatatype & ", rpm " & doubleDatatype & ", tpq " & doubleDatatype & ", tpp " & doubleDatatype & ", tpn " & doubleDatatype & ", tpm " & doubleDatatype & ", cpq " & doubleDatatype & ", cpp " & doubleDatatype & ", cpn " & doubleDatatype & ", cpm " & doubleDatatype & ", spq " & doubleDatatype & ", spp " & doubleDatatype & ", spn " & doubleDatatype & ", spm " & doubleDatatype & ", rtpq " & doubleDatatype & ", rtpp " & doubleDatatype & ", rtpn " & doubleDatatype & ", rtpm " & doubleDatatype & ", apq " & doubleDatatype & ", app " & doubleDatatype & ", apn " & doubleDatatype & ", apm " & doubleDatatype & ", amount " & doubleDatatype & ", sno " & doubleDatatype & " )" : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        '====== GSTIN LOGINS ======
        Try
            ' gstLogins uses autoDataType for id and dateDataType for tokendate.
            s = "Create table gstLogins(id " & autoDataType & ", usertype " & textDataType & ", username " & textDataType & ", userpass " & textDataType & ", tokendate " & dateDataType & ", token " & textDataType & ", appkey " & textDataType & ", sek " & textDataType & ", fromGstin " & textDataType & ", fromName " & textDataType & ", fromAdd1 " & textDataType & ", fromAdd2 " & textDataType & ", fromCity " & textDataType & ", fromPincode " & textDataType & ", fromState " & textDataType & ", licno " & textDataType & ", yearcode " & textDataType & ", mf1 " & textDataType & ", mf2 " & textDataType & " )" : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        '==== orderDis ......
        Try
            ' These three copies take the current column layout of dis, mdis and vouchers, with
            ' any rows whose voucher is 0. They come after all the column adds to those tables
            ' above, so a first-time copy matches them. Once the copies exist these statements
            ' fail and are skipped, and later changes to the source tables are not carried over.
            s = "select * into orderdis from dis where voucher=0" : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' orderMdis copies mdis the same way, with the rows whose voucher is 0.
            s = "select * into orderMdis from mdis where voucher=0" : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' ordervouchers copies vouchers the same way, with the rows whose voucher is 0.
            s = "select * into ordervouchers from vouchers where voucher=0" : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' unid is added to ordervouchers by hand because a copy made before vouchers had unid
            ' never received it.
            s = "alter table ordervouchers " & columnSql & " unid " & textDataType & "" : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' reportNo is created with fromdate and todate as dateDataType.
            s = "Create table reportNo(id " & autoDataType & ", reportType " & textDataType & ", username " & textDataType & ", ledgerid " & textDataType & ", fromdate " & dateDataType & ", todate " & dateDataType & ", token " & textDataType & " )" : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' date is bracketed because it is a reserved word and would not parse as a bare column
            ' name. The same form is used in the later creates with a date column.
            s = "Create table submdis(id " & autoDataType & ", sno " & doubleDatatype & ", voucher " & doubleDatatype & ", vcn " & textDataType & ", [date] " & dateDataType & ", edate " & dateDataType & ", sgcode " & textDataType & ", sgid " & doubleDatatype & ", sgname " & textDataType & ", sgdetail " & textDataType & ", ceby " & textDataType & ", cedt " & textDataType & ", cmby " & textDataType & ", cmdt " & textDataType & ", mf1 " & textDataType & ", mf2 " & textDataType & " )" : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' eInvoice is created with unid as its first column and the bracketed date column.
            s = "Create table eInvoice(unid " & textDataType & ", voucher " & doubleDatatype & ", vcn " & textDataType & ", [date] " & dateDataType & ", edate " & dateDataType & ", etype " & textDataType & ", fromname " & textDataType & ", fromadd1 " & textDataType & ", fromadd2 " & textDataType & ", fromcity " & textDataType & ", frompincode " & textDataType & ", fromstate " & textDataType & ", ceby " & textDataType & ", cedt " & textDataType & ", cmby " & textDataType & ", cmdt " & textDataType & ", mf1 " & textDataType & ", mf2 " & textDataType & " )" : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' paymodes is created with amount, retamo and netamo as doubleDatatype.
            s = "Create table paymodes(id " & autoDataType & ", unid " & textDataType & ", voucher " & doubleDatatype & ", vcn " & textDataType & ", [date] " & dateDataType & ", codep " & textDataType & ", ordno " & textDataType & ", amount " & doubleDatatype & ", retamo " & doubleDatatype & ", netamo " & doubleDatatype & ", ceby " & textDataType & ", cedt " & textDataType & ", cmby " & textDataType & ", cmdt " & textDataType & ", mf1 " & textDataType & ", mf2 " & textDataType & " )" : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            ' WaterMasterBills stores its month, date and print settings as textDataType, with
            ' only the bracketed date as dateDataType.
            s = "Create table WaterMasterBills(id " & autoDataType & ", unid " & textDataType & ", voucher " & doubleDatatype & ", vcn " & textDataType & ", [date] " & dateDataType & ", MonthFrom " & textDataType & ", MonthTo " & textDataType & ", ComputerFrom " & textDataType & ", ComputerTo " & textDataType & ", DistributionDate " & textDataType & ", DepositeDate " & textDataType & ", LastDateCheque " & textDataType & ", LastDateCash " & textDataType & ", OrderBy " & textDataType & ", Series " & textDataType & ", PrintDC " & textDataType & ", PrintType " & textDataType & ", DevideBy " & textDataType & ", MultiPlyBy " & textDataType & ", DontPrint " & textDataType & ", DontPrintCheck " & textDataType & ", ceby " & textDataType & ", cedt " & textDataType & ", cmby " & textDataType & ", cmdt " & textDataType & ", mf1 " & textDataType & ", mf2 " & textDataType & " )" : cmd = New OleDbCommand(s, con) : cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        ' Every statement above sits inside a Try. Once the connection has opened, this Close is
        ' always reached.
        con.Close()
    End Sub

End Module
