' Adds a fixed set of standard ledger rows to the ledgername table, inserting only the ids that
' are absent from a snapshot taken at the start. It first shows and repaints a progress window,
' then opens one OleDb connection from connectionString and fills a DataSet with the whole table.
' A long fixed run of blocks follows. Each block scans the snapshot for one id with
' DataTable.Select and runs one INSERT when nothing matches, building SQL text by concatenation up
' to id 174 and binding ten positional parameters from id 175 on. Some blocks run only when
' comptype matches a company type, exactly or as a substring, so connectionString, comptype,
' IndexUpdateForm and mainform must all be set before the call.
Imports System.Data.OleDb
Partial Module WavesSelfDoctor

    'TO CHECK PERMANENT LEDGERS
    Public Sub CheckPermanentLedger()
        ' Makes sure every standard ledger row exists in ledgername, keyed by id, and inserts any
        ' that are missing. It only adds rows. A row whose id is already present is left as it is,
        ' even if its name, ordno or balance type differs from the values below. Running it again
        ' once every id exists inserts nothing.
        Dim flg As Boolean
        ' qrystr first holds the select used for the fill and is then reused by each concatenated
        ' insert. Every such block begins by assigning the full column list again, so text left
        ' from an earlier block never carries into the next statement.
        Dim qrystr As String = ""
        ' ds_tmp lives only for this call and holds the read-only snapshot of ledgername. No
        ' Update is ever called on it, so changing its rows would not reach the database. It is
        ' only read through Select.
        Dim ds_tmp As New DataSet
        ' The checks below run without returning to the message loop. The Refresh calls make the
        ' progress window and the main form paint now instead of staying blank until the work
        ' ends.
        IndexUpdateForm.Show()
        ' The panel is made visible before the first Refresh, so its labels and progress bar are
        ' drawn in the same paint pass as the window that holds them.
        IndexUpdateForm.panelIndex.Visible = True
        ' Show alone only queues painting. Refresh forces the window to draw now, because the code
        ' below keeps the thread busy until it finishes.
        IndexUpdateForm.Refresh()
        mainform.Refresh()
        IndexUpdateForm.lblCentre.Text = "0 %"
        ' The bar is reset and repainted before Maximum is set on the next lines, so the first
        ' frame the user sees shows an empty bar.
        IndexUpdateForm.ProgressBar1.Value = 0
        IndexUpdateForm.Refresh()
        ' A Maximum of 100 matches the percent text in lblCentre, so a Value of n would read as n
        ' %. Nothing later in this method moves the bar or changes that label.
        IndexUpdateForm.ProgressBar1.Maximum = 100
        ' vbCrLf breaks the label into two lines, with the caption on the first and the count on
        ' the second.
        IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & "8"
        IndexUpdateForm.Refresh()

        ' There is no transaction, so each insert commits on its own. If any insert throws, the
        ' inserts before it stay in the database, the ledgers after it are skipped, and the Close
        ' at the end is not reached.
        Dim conn1 As New OleDbConnection
        ' connectionString is not declared here and is used as it stands. The provider it names
        ' parses both the literal insert text and the '?' placeholders used further down.
        conn1.ConnectionString = connectionString
        ' The connection is opened before the adapter runs. A DataAdapter leaves an already open
        ' connection open after Fill, so this single open connection also serves every
        ' ExecuteNonQuery below.
        conn1.Open()
        ' The whole table is read once, before any insert. Every existence check below looks at
        ' this snapshot, not at the database.
        qrystr = "select * from ledgername ORDER BY ordnoid"
        ' The adapter builds its select command from qrystr and conn1. It is used only for the one
        ' fill and is not kept for any write-back.
        Dim adapter1 As New OleDbDataAdapter(qrystr, conn1)
        ' The table is filled as "Ledgername" but looked up below as "ledgername". DataSet table
        ' lookup ignores case while only one table matches. If a second table whose name differs
        ' only by case is added to ds_tmp, the lookups below return Nothing.
        adapter1.Fill(ds_tmp, "Ledgername")

        ' flg becomes True if the snapshot holds at least one row with this id. Rows inserted
        ' during this run never reach ds_tmp, so each id must be checked only once in this method.
        ' A second check of the same id would insert it again.
        flg = False
        ' The id is compared as a quoted literal in the DataTable filter. Any number of matching
        ' rows, including duplicates, counts as present.
        For Each dRow As DataRow In ds_tmp.Tables("ledgername").Select("id='2001'")
            ' The loop body only sets the flag and never exits early. With duplicate rows for one
            ' id it sets True again, and the result is the same as for a single row.
            flg = True
        Next
        ' Worked case: if the snapshot has no row with id 2001, Select returns an empty array, the
        ' loop body never runs, flg stays False and the insert below runs once. With one or more
        ' matching rows, nothing is sent to the database.
        If flg = False Then
            ' The values are joined straight into the SQL text, in the same order as the column
            ' list. A name added in this form must not contain a single quote, or the statement
            ' breaks. The parameter form further down has no such limit.
            qrystr = "Insert Into ledgername(lname,id,ordno,ordnoid,optype,opening,debit,credit,balance,baltype) Values("
            ' Each fragment ends with a comma except the last one, which closes the Values list
            ' with ')'. Adding a column means extending the column list and this chain at the same
            ' position, or the values shift into the wrong columns.
            qrystr = qrystr & "'CASH',"
            qrystr = qrystr & "'2001',"
            ' ordno is stored as given and is also the first part of the ordnoid literal on the
            ' next fragment. Changing one without the other breaks the ordno-then-id pattern that
            ' every block follows.
            qrystr = qrystr & "'C2',"
            ' Here ordnoid is ordno followed by id: 'C2' & '2001' gives 'C22001'. The fill above
            ' sorts on this column.
            qrystr = qrystr & "'C22001',"
            ' optype is the first of the two side columns. baltype, the last value in the list,
            ' gets the same text.
            qrystr = qrystr & "'Dr',"
            ' Opening, debit, credit and balance all start at 0. The row's side comes only from
            ' optype and baltype, which are both 'Dr' here.
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            ' The closing ')' ends the Values list. The statement has ten values for the ten
            ' columns named at the start of qrystr.
            qrystr = qrystr & "'Dr')"
            Dim cmd As OleDbCommand = New OleDbCommand(qrystr, conn1)
            ' The statement carries no parameters, so the whole row lives in qrystr. The count of
            ' affected rows returned by ExecuteNonQuery is ignored.
            cmd.ExecuteNonQuery()
        End If

        ' Each block resets flg before its own scan. Without this reset, a True left from the
        ' previous id would skip this insert even when id 100 is absent.
        flg = False
        For Each dRow As DataRow In ds_tmp.Tables("ledgername").Select("id='100'")
            flg = True
        Next
        If flg = False Then
            qrystr = "Insert Into ledgername(lname,id,ordno,ordnoid,optype,opening,debit,credit,balance,baltype) Values("
            qrystr = qrystr & "'SUSPENCE AC',"
            qrystr = qrystr & "'100',"
            qrystr = qrystr & "'K',"
            ' ordno K and id 100 join to K100 by the same rule as C2 and 2001 above. K appears as
            ' an ordno only in this block.
            qrystr = qrystr & "'K100',"
            qrystr = qrystr & "'Dr',"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            ' This ledger, like every ledger up to id 174, is written on the Dr side in both
            ' optype and baltype.
            qrystr = qrystr & "'Dr')"
            Dim cmd As OleDbCommand = New OleDbCommand(qrystr, conn1)
            cmd.ExecuteNonQuery()
        End If

        flg = False
        For Each dRow As DataRow In ds_tmp.Tables("ledgername").Select("id='101'")
            flg = True
        Next
        If flg = False Then
            qrystr = "Insert Into ledgername(lname,id,ordno,ordnoid,optype,opening,debit,credit,balance,baltype) Values("
            ' The hyphen is an ordinary character inside the quoted literal, so the stored name
            ' keeps it unchanged.
            qrystr = qrystr & "'STOCK-IN-HAND',"
            qrystr = qrystr & "'101',"
            ' STOCK-IN-HAND is the only ledger placed under C5, which gives the ordnoid C5101.
            qrystr = qrystr & "'C5',"
            qrystr = qrystr & "'C5101',"
            qrystr = qrystr & "'Dr',"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "'Dr')"
            Dim cmd As OleDbCommand = New OleDbCommand(qrystr, conn1)
            cmd.ExecuteNonQuery()
        End If

        flg = False
        For Each dRow As DataRow In ds_tmp.Tables("ledgername").Select("id='102'")
            flg = True
        Next
        If flg = False Then
            qrystr = "Insert Into ledgername(lname,id,ordno,ordnoid,optype,opening,debit,credit,balance,baltype) Values("
            ' DISCOUNT is the first of several ledgers under ordno J11. Their ordnoid values still
            ' differ because the id part differs: J11102, J11104, J11151 and so on.
            qrystr = qrystr & "'DISCOUNT',"
            qrystr = qrystr & "'102',"
            qrystr = qrystr & "'J11',"
            qrystr = qrystr & "'J11102',"
            qrystr = qrystr & "'Dr',"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "'Dr')"
            Dim cmd As OleDbCommand = New OleDbCommand(qrystr, conn1)
            cmd.ExecuteNonQuery()
        End If

        ' This ledger is added only when comptype equals "SCHOOL" exactly. If comptype changes
        ' later, a ledger added earlier stays in the table, because this method never deletes
        ' rows.
        If comptype = "SCHOOL" Then
            ' When comptype is not SCHOOL, this reset never runs. flg then keeps the value left by
            ' the id 102 check until the next reset before id 104.
            flg = False
            For Each dRow As DataRow In ds_tmp.Tables("ledgername").Select("id='103'")
                flg = True
            Next
            If flg = False Then
                qrystr = "Insert Into ledgername(lname,id,ordno,ordnoid,optype,opening,debit,credit,balance,baltype) Values("
                qrystr = qrystr & "'STUDENT FEES',"
                qrystr = qrystr & "'103',"
                ' STUDENT FEES goes under J62, giving J62103. NON-TAXABLE SALES LOCAL, id 188
                ' further down, is the only other ledger in that group.
                qrystr = qrystr & "'J62',"
                qrystr = qrystr & "'J62103',"
                qrystr = qrystr & "'Dr',"
                qrystr = qrystr & "0,"
                qrystr = qrystr & "0,"
                qrystr = qrystr & "0,"
                qrystr = qrystr & "0,"
                qrystr = qrystr & "'Dr')"
                Dim cmd As OleDbCommand = New OleDbCommand(qrystr, conn1)
                cmd.ExecuteNonQuery()
            End If
        End If
        ' This block is not inside the SCHOOL test above, so id 104 is checked for every company
        ' type.
        flg = False
        For Each dRow As DataRow In ds_tmp.Tables("ledgername").Select("id='104'")
            flg = True
        Next
        If flg = False Then
            qrystr = "Insert Into ledgername(lname,id,ordno,ordnoid,optype,opening,debit,credit,balance,baltype) Values("
            ' SHORT AND EXCESS joins J11 with id 104 to give J11104. It sits in the same group as
            ' DISCOUNT.
            qrystr = qrystr & "'SHORT AND EXCESS',"
            qrystr = qrystr & "'104',"
            qrystr = qrystr & "'J11',"
            qrystr = qrystr & "'J11104',"
            qrystr = qrystr & "'Dr',"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "'Dr')"
            Dim cmd As OleDbCommand = New OleDbCommand(qrystr, conn1)
            cmd.ExecuteNonQuery()
        End If
        flg = False
        For Each dRow As DataRow In ds_tmp.Tables("ledgername").Select("id='121'")
            flg = True
        Next
        If flg = False Then
            qrystr = "Insert Into ledgername(lname,id,ordno,ordnoid,optype,opening,debit,credit,balance,baltype) Values("
            ' ROUND OFF is J12 joined with 121, giving J12121. The same J12 group is reused by ids
            ' 131, 169, 171 and the three GST reversal ledgers.
            qrystr = qrystr & "'ROUND OFF',"
            qrystr = qrystr & "'121',"
            qrystr = qrystr & "'J12',"
            qrystr = qrystr & "'J12121',"
            qrystr = qrystr & "'Dr',"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "'Dr')"
            Dim cmd As OleDbCommand = New OleDbCommand(qrystr, conn1)
            cmd.ExecuteNonQuery()
        End If
        flg = False
        For Each dRow As DataRow In ds_tmp.Tables("ledgername").Select("id='131'")
            flg = True
        Next
        If flg = False Then
            qrystr = "Insert Into ledgername(lname,id,ordno,ordnoid,optype,opening,debit,credit,balance,baltype) Values("
            ' Parentheses and the slash are ordinary characters inside a quoted SQL literal, so
            ' this name is stored exactly as written, including its spelling.
            qrystr = qrystr & "'COMMISION A/C (Temporary)',"
            qrystr = qrystr & "'131',"
            qrystr = qrystr & "'J12',"
            qrystr = qrystr & "'J12131',"
            qrystr = qrystr & "'Dr',"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "'Dr')"
            Dim cmd As OleDbCommand = New OleDbCommand(qrystr, conn1)
            cmd.ExecuteNonQuery()
        End If
        flg = False
        For Each dRow As DataRow In ds_tmp.Tables("ledgername").Select("id='151'")
            flg = True
        Next
        If flg = False Then
            qrystr = "Insert Into ledgername(lname,id,ordno,ordnoid,optype,opening,debit,credit,balance,baltype) Values("
            ' The & sits inside the SQL string literal, so it is stored as part of the name.
            qrystr = qrystr & "'SALARY & WAGES',"
            ' The id is sent quoted, as text, the same way the Select filter above writes it.
            qrystr = qrystr & "'151',"
            qrystr = qrystr & "'J11',"
            qrystr = qrystr & "'J11151',"
            qrystr = qrystr & "'Dr',"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "'Dr')"
            Dim cmd As OleDbCommand = New OleDbCommand(qrystr, conn1)
            cmd.ExecuteNonQuery()
        End If
        flg = False
        For Each dRow As DataRow In ds_tmp.Tables("ledgername").Select("id='160'")
            flg = True
        Next
        If flg = False Then
            qrystr = "Insert Into ledgername(lname,id,ordno,ordnoid,optype,opening,debit,credit,balance,baltype) Values("
            ' Ids 160 and 161 both go under J11 and differ only in name and id, which gives J11160
            ' and J11161.
            qrystr = qrystr & "'EXCISE ON MRP EXPENSES A/C',"
            qrystr = qrystr & "'160',"
            qrystr = qrystr & "'J11',"
            qrystr = qrystr & "'J11160',"
            qrystr = qrystr & "'Dr',"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "'Dr')"
            Dim cmd As OleDbCommand = New OleDbCommand(qrystr, conn1)
            cmd.ExecuteNonQuery()
        End If
        flg = False
        For Each dRow As DataRow In ds_tmp.Tables("ledgername").Select("id='161'")
            flg = True
        Next
        If flg = False Then
            qrystr = "Insert Into ledgername(lname,id,ordno,ordnoid,optype,opening,debit,credit,balance,baltype) Values("
            qrystr = qrystr & "'EXCISE EXPENSES A/C',"
            qrystr = qrystr & "'161',"
            qrystr = qrystr & "'J11',"
            qrystr = qrystr & "'J11161',"
            qrystr = qrystr & "'Dr',"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "'Dr')"
            Dim cmd As OleDbCommand = New OleDbCommand(qrystr, conn1)
            cmd.ExecuteNonQuery()
        End If
        flg = False
        For Each dRow As DataRow In ds_tmp.Tables("ledgername").Select("id='162'")
            flg = True
        Next
        If flg = False Then
            qrystr = "Insert Into ledgername(lname,id,ordno,ordnoid,optype,opening,debit,credit,balance,baltype) Values("
            ' Ids 162, 163 and 164 share ordno D13, so their ordnoid values run D13162, D13163 and
            ' D13164. Each id still gets its own separate existence check.
            qrystr = qrystr & "'EXCISE P.L.A.',"
            qrystr = qrystr & "'162',"
            qrystr = qrystr & "'D13',"
            qrystr = qrystr & "'D13162',"
            qrystr = qrystr & "'Dr',"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "'Dr')"
            Dim cmd As OleDbCommand = New OleDbCommand(qrystr, conn1)
            cmd.ExecuteNonQuery()
        End If
        flg = False
        For Each dRow As DataRow In ds_tmp.Tables("ledgername").Select("id='163'")
            flg = True
        Next
        If flg = False Then
            qrystr = "Insert Into ledgername(lname,id,ordno,ordnoid,optype,opening,debit,credit,balance,baltype) Values("
            qrystr = qrystr & "'EDUCATION CESS',"
            qrystr = qrystr & "'163',"
            qrystr = qrystr & "'D13',"
            qrystr = qrystr & "'D13163',"
            qrystr = qrystr & "'Dr',"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "'Dr')"
            Dim cmd As OleDbCommand = New OleDbCommand(qrystr, conn1)
            cmd.ExecuteNonQuery()
        End If
        flg = False
        For Each dRow As DataRow In ds_tmp.Tables("ledgername").Select("id='164'")
            flg = True
        Next
        If flg = False Then
            qrystr = "Insert Into ledgername(lname,id,ordno,ordnoid,optype,opening,debit,credit,balance,baltype) Values("
            qrystr = qrystr & "'HIGHER EDUCATION CESS',"
            qrystr = qrystr & "'164',"
            qrystr = qrystr & "'D13',"
            qrystr = qrystr & "'D13164',"
            qrystr = qrystr & "'Dr',"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "'Dr')"
            Dim cmd As OleDbCommand = New OleDbCommand(qrystr, conn1)
            cmd.ExecuteNonQuery()
        End If

        flg = False
        For Each dRow As DataRow In ds_tmp.Tables("ledgername").Select("id='165'")
            flg = True
        Next
        If flg = False Then
            qrystr = "Insert Into ledgername(lname,id,ordno,ordnoid,optype,opening,debit,credit,balance,baltype) Values("
            ' STORE T/F goes under J11, while the next block, STOCK T/F with id 166, goes under
            ' D3. The two similar names belong to different ordno groups.
            qrystr = qrystr & "'STORE T/F',"
            qrystr = qrystr & "'165',"
            qrystr = qrystr & "'J11',"
            qrystr = qrystr & "'J11165',"
            qrystr = qrystr & "'Dr',"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "'Dr')"
            Dim cmd As OleDbCommand = New OleDbCommand(qrystr, conn1)
            cmd.ExecuteNonQuery()
        End If

        flg = False
        For Each dRow As DataRow In ds_tmp.Tables("ledgername").Select("id='166'")
            flg = True
        Next
        If flg = False Then
            qrystr = "Insert Into ledgername(lname,id,ordno,ordnoid,optype,opening,debit,credit,balance,baltype) Values("
            ' D3 joined with 166 gives D3166. This is the only ledger under D3.
            qrystr = qrystr & "'STOCK T/F',"
            qrystr = qrystr & "'166',"
            qrystr = qrystr & "'D3',"
            qrystr = qrystr & "'D3166',"
            qrystr = qrystr & "'Dr',"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "'Dr')"
            Dim cmd As OleDbCommand = New OleDbCommand(qrystr, conn1)
            cmd.ExecuteNonQuery()
        End If
        flg = False
        For Each dRow As DataRow In ds_tmp.Tables("ledgername").Select("id='167'")
            flg = True
        Next
        If flg = False Then
            qrystr = "Insert Into ledgername(lname,id,ordno,ordnoid,optype,opening,debit,credit,balance,baltype) Values("
            ' PROFIT AND LOSS A/C uses a one-letter ordno, I, so its ordnoid is I167. No other
            ' ledger here uses I.
            qrystr = qrystr & "'PROFIT AND LOSS A/C',"
            qrystr = qrystr & "'167',"
            qrystr = qrystr & "'I',"
            qrystr = qrystr & "'I167',"
            qrystr = qrystr & "'Dr',"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "'Dr')"
            Dim cmd As OleDbCommand = New OleDbCommand(qrystr, conn1)
            cmd.ExecuteNonQuery()
        End If
        flg = False
        For Each dRow As DataRow In ds_tmp.Tables("ledgername").Select("id='168'")
            flg = True
        Next
        If flg = False Then
            qrystr = "Insert Into ledgername(lname,id,ordno,ordnoid,optype,opening,debit,credit,balance,baltype) Values("
            ' The angle brackets are stored as part of the name. Id 176 further down adds a second
            ' stock feeding ledger with a different name and under D31 instead of J11.
            qrystr = qrystr & "'STOCK FEEDING <CURRENT>',"
            qrystr = qrystr & "'168',"
            qrystr = qrystr & "'J11',"
            qrystr = qrystr & "'J11168',"
            qrystr = qrystr & "'Dr',"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "'Dr')"
            Dim cmd As OleDbCommand = New OleDbCommand(qrystr, conn1)
            cmd.ExecuteNonQuery()
        End If
        flg = False
        For Each dRow As DataRow In ds_tmp.Tables("ledgername").Select("id='169'")
            flg = True
        Next
        If flg = False Then
            qrystr = "Insert Into ledgername(lname,id,ordno,ordnoid,optype,opening,debit,credit,balance,baltype) Values("
            ' DEPRECIATION A/C goes under J12 with id 169, giving J12169.
            qrystr = qrystr & "'DEPRECIATION A/C',"
            qrystr = qrystr & "'169',"
            qrystr = qrystr & "'J12',"
            qrystr = qrystr & "'J12169',"
            qrystr = qrystr & "'Dr',"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "'Dr')"
            Dim cmd As OleDbCommand = New OleDbCommand(qrystr, conn1)
            cmd.ExecuteNonQuery()
        End If
        flg = False
        For Each dRow As DataRow In ds_tmp.Tables("ledgername").Select("id='170'")
            flg = True
        Next
        If flg = False Then
            qrystr = "Insert Into ledgername(lname,id,ordno,ordnoid,optype,opening,debit,credit,balance,baltype) Values("
            ' VAT PAYABLE goes under D1, while CST PAYABLE in the next block goes under J12. TCS,
            ' id 191, later shares D1 but starts on the Cr side.
            qrystr = qrystr & "'VAT PAYABLE',"
            qrystr = qrystr & "'170',"
            qrystr = qrystr & "'D1',"
            qrystr = qrystr & "'D1170',"
            qrystr = qrystr & "'Dr',"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "'Dr')"
            Dim cmd As OleDbCommand = New OleDbCommand(qrystr, conn1)
            cmd.ExecuteNonQuery()
        End If
        flg = False
        For Each dRow As DataRow In ds_tmp.Tables("ledgername").Select("id='171'")
            flg = True
        Next
        If flg = False Then
            qrystr = "Insert Into ledgername(lname,id,ordno,ordnoid,optype,opening,debit,credit,balance,baltype) Values("
            ' CST PAYABLE is J12 joined with 171, giving J12171. Like every concatenated block, it
            ' starts on the Dr side.
            qrystr = qrystr & "'CST PAYABLE',"
            qrystr = qrystr & "'171',"
            qrystr = qrystr & "'J12',"
            qrystr = qrystr & "'J12171',"
            qrystr = qrystr & "'Dr',"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "'Dr')"
            Dim cmd As OleDbCommand = New OleDbCommand(qrystr, conn1)
            cmd.ExecuteNonQuery()
        End If
        flg = False
        For Each dRow As DataRow In ds_tmp.Tables("ledgername").Select("id='172'")
            flg = True
        Next
        If flg = False Then
            qrystr = "Insert Into ledgername(lname,id,ordno,ordnoid,optype,opening,debit,credit,balance,baltype) Values("
            ' RENT INCOME is the first ledger under J3. Ids 173, 185, 186 and 187 use the same
            ' group.
            qrystr = qrystr & "'RENT INCOME',"
            qrystr = qrystr & "'172',"
            qrystr = qrystr & "'J3',"
            qrystr = qrystr & "'J3172',"
            qrystr = qrystr & "'Dr',"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "0,"
            qrystr = qrystr & "'Dr')"
            Dim cmd As OleDbCommand = New OleDbCommand(qrystr, conn1)
            cmd.ExecuteNonQuery()
        End If
        ' This needs the full comptype text to match exactly. A type that only contains these
        ' words does not get ids 173 and 174.
        If comptype = "READYMADE GARMENTS (SIZE WISE) RENT SYSTEM" Then
            ' For any other comptype, ids 173 and 174 are not checked at all. A snapshot that
            ' already contains them is not touched either way.
            flg = False
            For Each dRow As DataRow In ds_tmp.Tables("ledgername").Select("id='173'")
                flg = True
            Next
            If flg = False Then
                qrystr = "Insert Into ledgername(lname,id,ordno,ordnoid,optype,opening,debit,credit,balance,baltype) Values("
                ' J3 joined with 173 gives J3173, in the same group as RENT INCOME above.
                qrystr = qrystr & "'STITCHING INCOME',"
                qrystr = qrystr & "'173',"
                qrystr = qrystr & "'J3',"
                qrystr = qrystr & "'J3173',"
                qrystr = qrystr & "'Dr',"
                qrystr = qrystr & "0,"
                qrystr = qrystr & "0,"
                qrystr = qrystr & "0,"
                qrystr = qrystr & "0,"
                qrystr = qrystr & "'Dr')"
                Dim cmd As OleDbCommand = New OleDbCommand(qrystr, conn1)
                cmd.ExecuteNonQuery()
            End If
            flg = False
            For Each dRow As DataRow In ds_tmp.Tables("ledgername").Select("id='174'")
                flg = True
            Next
            If flg = False Then
                qrystr = "Insert Into ledgername(lname,id,ordno,ordnoid,optype,opening,debit,credit,balance,baltype) Values("
                ' The trailing period is part of the stored name. J11 joined with 174 gives
                ' J11174.
                qrystr = qrystr & "'MANUFACTURING EXP.',"
                qrystr = qrystr & "'174',"
                qrystr = qrystr & "'J11',"
                qrystr = qrystr & "'J11174',"
                qrystr = qrystr & "'Dr',"
                qrystr = qrystr & "0,"
                qrystr = qrystr & "0,"
                qrystr = qrystr & "0,"
                qrystr = qrystr & "0,"
                qrystr = qrystr & "'Dr')"
                Dim cmd As OleDbCommand = New OleDbCommand(qrystr, conn1)
                cmd.ExecuteNonQuery()
            End If
        End If

        ' From here on, inserts use OleDb '?' placeholders, so the ledger name is never parsed as
        ' SQL text.
        flg = False
        For Each dRow As DataRow In ds_tmp.Tables("ledgername").Select("id='175'")
            flg = True
        Next
        If flg = False Then
            ' The object initializer sets Connection and CommandText before any parameter is
            ' added. The values are bound when ExecuteNonQuery runs.
            Dim cmd As OleDbCommand = New OleDbCommand With {
                .Connection = conn1,
                .CommandText =
                    "Insert Into ledgername(lname,id,ordno,ordnoid,optype,opening,debit,credit,balance,baltype) Values(?,?,?,?,?,?,?,?,?,?)"
            }


            ' OleDb binds '?' placeholders by position and ignores the names @a to @j. The
            ' AddWithValue calls must stay in the same order as the column list. Renaming a
            ' parameter changes nothing, but reordering the calls puts values in the wrong
            ' columns.
            cmd.Parameters.AddWithValue("@a", "FREIGHT")
            ' The id goes in as the string "175", the same text the Select filter above searches
            ' for. A later run then finds this row in its snapshot.
            cmd.Parameters.AddWithValue("@b", "175")
            cmd.Parameters.AddWithValue("@c", "J11")
            ' ordnoid is still written out by hand in this form. J11 and 175 give J11175, and
            ' nothing derives it from the two parameters before it.
            cmd.Parameters.AddWithValue("@d", "J11175")
            cmd.Parameters.AddWithValue("@e", "Dr")
            ' The amounts are passed as the text "0", so AddWithValue gives these parameters a
            ' string type. The literal inserts above put an unquoted 0 into the same columns.
            cmd.Parameters.AddWithValue("@f", "0")
            cmd.Parameters.AddWithValue("@g", "0")
            cmd.Parameters.AddWithValue("@h", "0")
            cmd.Parameters.AddWithValue("@i", "0")
            ' baltype repeats optype, Dr for this ledger.
            cmd.Parameters.AddWithValue("@j", "Dr")
            ' Each of the ten '?' marks takes one parameter in turn. The number of AddWithValue
            ' calls must stay equal to the number of placeholders.
            cmd.ExecuteNonQuery()
        End If
        flg = False
        For Each dRow As DataRow In ds_tmp.Tables("ledgername").Select("id='176'")
            flg = True
        Next
        If flg = False Then
            Dim cmd As OleDbCommand = New OleDbCommand With {
                .Connection = conn1,
                .CommandText =
                    "Insert Into ledgername(lname,id,ordno,ordnoid,optype,opening,debit,credit,balance,baltype) Values(?,?,?,?,?,?,?,?,?,?)"
            }


            ' STOCK FEEDING(AUTO CORRECT) goes under D31, which id 192 also uses. The earlier
            ' STOCK FEEDING <CURRENT> is under J11.
            cmd.Parameters.AddWithValue("@a", "STOCK FEEDING(AUTO CORRECT)")
            cmd.Parameters.AddWithValue("@b", "176")
            cmd.Parameters.AddWithValue("@c", "D31")
            cmd.Parameters.AddWithValue("@d", "D31176")
            cmd.Parameters.AddWithValue("@e", "Dr")
            cmd.Parameters.AddWithValue("@f", "0")
            cmd.Parameters.AddWithValue("@g", "0")
            cmd.Parameters.AddWithValue("@h", "0")
            cmd.Parameters.AddWithValue("@i", "0")
            cmd.Parameters.AddWithValue("@j", "Dr")
            cmd.ExecuteNonQuery()
        End If
        flg = False
        For Each dRow As DataRow In ds_tmp.Tables("ledgername").Select("id='177'")
            flg = True
        Next
        If flg = False Then
            Dim cmd As OleDbCommand = New OleDbCommand With {
                .Connection = conn1,
                .CommandText =
                    "Insert Into ledgername(lname,id,ordno,ordnoid,optype,opening,debit,credit,balance,baltype) Values(?,?,?,?,?,?,?,?,?,?)"
            }


            ' OTHERS INCOME is the only ledger under J4, giving J4177.
            cmd.Parameters.AddWithValue("@a", "OTHERS INCOME")
            cmd.Parameters.AddWithValue("@b", "177")
            cmd.Parameters.AddWithValue("@c", "J4")
            cmd.Parameters.AddWithValue("@d", "J4177")
            cmd.Parameters.AddWithValue("@e", "Dr")
            cmd.Parameters.AddWithValue("@f", "0")
            cmd.Parameters.AddWithValue("@g", "0")
            cmd.Parameters.AddWithValue("@h", "0")
            cmd.Parameters.AddWithValue("@i", "0")
            cmd.Parameters.AddWithValue("@j", "Dr")
            cmd.ExecuteNonQuery()
        End If
        flg = False
        For Each dRow As DataRow In ds_tmp.Tables("ledgername").Select("id='181'")
            flg = True
        Next
        If flg = False Then
            ' Ids 181 and 182 share ordno C1 and are added for every company type. Id 183, also
            ' C1, is added only for petrol pump types.
            Dim cmd As OleDbCommand = New OleDbCommand With {.Connection = conn1, .CommandText = "Insert Into ledgername(lname,id,ordno,ordnoid,optype,opening,debit,credit,balance,baltype) Values(?,?,?,?,?,?,?,?,?,?)"}


            ' C1 joined with 181 gives C1181. The card ledgers keep the Dr side used by most
            ' earlier blocks.
            cmd.Parameters.AddWithValue("@a", "CARD-1 LEDGER")
            cmd.Parameters.AddWithValue("@b", "181")
            cmd.Parameters.AddWithValue("@c", "C1")
            cmd.Parameters.AddWithValue("@d", "C1181")
            cmd.Parameters.AddWithValue("@e", "Dr")
            cmd.Parameters.AddWithValue("@f", "0")
            cmd.Parameters.AddWithValue("@g", "0")
            cmd.Parameters.AddWithValue("@h", "0")
            cmd.Parameters.AddWithValue("@i", "0")
            cmd.Parameters.AddWithValue("@j", "Dr")
            cmd.ExecuteNonQuery()
        End If
        flg = False
        For Each dRow As DataRow In ds_tmp.Tables("ledgername").Select("id='182'")
            flg = True
        Next
        If flg = False Then
            Dim cmd As OleDbCommand = New OleDbCommand With {.Connection = conn1, .CommandText = "Insert Into ledgername(lname,id,ordno,ordnoid,optype,opening,debit,credit,balance,baltype) Values(?,?,?,?,?,?,?,?,?,?)"}


            ' CARD-2 LEDGER differs from CARD-1 only in name, id and ordnoid C1182.
            cmd.Parameters.AddWithValue("@a", "CARD-2 LEDGER")
            cmd.Parameters.AddWithValue("@b", "182")
            cmd.Parameters.AddWithValue("@c", "C1")
            cmd.Parameters.AddWithValue("@d", "C1182")
            cmd.Parameters.AddWithValue("@e", "Dr")
            cmd.Parameters.AddWithValue("@f", "0")
            cmd.Parameters.AddWithValue("@g", "0")
            cmd.Parameters.AddWithValue("@h", "0")
            cmd.Parameters.AddWithValue("@i", "0")
            cmd.Parameters.AddWithValue("@j", "Dr")
            cmd.ExecuteNonQuery()
        End If
        ' The reset for id 183 sits outside the petrol pump test. If the test fails, flg just
        ' stays False, and no check or insert happens for 183.
        flg = False
        ' InStr returns the 1-based position of "PETROL PUMP" in comptype, or 0 if it is absent.
        ' Any type that contains the phrase anywhere qualifies, unlike the exact = tests used for
        ' SCHOOL and the garment rent system. Both kinds of comparison follow the project's Option
        ' Compare setting.
        If InStr(comptype, "PETROL PUMP") > 0 Then
            ' Nothing changes flg between the reset above and this scan, so the result matches the
            ' pattern of the other conditional blocks, which reset inside their If.
            For Each dRow As DataRow In ds_tmp.Tables("ledgername").Select("id='183'")
                flg = True
            Next
            If flg = False Then
                Dim cmd As OleDbCommand = New OleDbCommand With {.Connection = conn1, .CommandText = "Insert Into ledgername(lname,id,ordno,ordnoid,optype,opening,debit,credit,balance,baltype) Values(?,?,?,?,?,?,?,?,?,?)"}


                ' PUMP CARD LEDGER is the third ledger under C1, giving C1183.
                cmd.Parameters.AddWithValue("@a", "PUMP CARD LEDGER")
                cmd.Parameters.AddWithValue("@b", "183")
                cmd.Parameters.AddWithValue("@c", "C1")
                cmd.Parameters.AddWithValue("@d", "C1183")
                cmd.Parameters.AddWithValue("@e", "Dr")
                cmd.Parameters.AddWithValue("@f", "0")
                cmd.Parameters.AddWithValue("@g", "0")
                cmd.Parameters.AddWithValue("@h", "0")
                cmd.Parameters.AddWithValue("@i", "0")
                cmd.Parameters.AddWithValue("@j", "Dr")
                cmd.ExecuteNonQuery()
            End If
        End If
        flg = False
        For Each dRow As DataRow In ds_tmp.Tables("ledgername").Select("id='184'")
            flg = True
        Next
        If flg = False Then
            Dim cmd As OleDbCommand = New OleDbCommand With {.Connection = conn1, .CommandText = "Insert Into ledgername(lname,id,ordno,ordnoid,optype,opening,debit,credit,balance,baltype) Values(?,?,?,?,?,?,?,?,?,?)"}


            ' The slash is stored as text. Because the value goes in as a parameter, no SQL
            ' quoting rules apply to it.
            cmd.Parameters.AddWithValue("@a", "EXTRA CHARGE/ADDITIONAL TAX")
            cmd.Parameters.AddWithValue("@b", "184")
            cmd.Parameters.AddWithValue("@c", "J11")
            cmd.Parameters.AddWithValue("@d", "J11184")
            cmd.Parameters.AddWithValue("@e", "Dr")
            cmd.Parameters.AddWithValue("@f", "0")
            cmd.Parameters.AddWithValue("@g", "0")
            cmd.Parameters.AddWithValue("@h", "0")
            cmd.Parameters.AddWithValue("@i", "0")
            cmd.Parameters.AddWithValue("@j", "Dr")
            cmd.ExecuteNonQuery()
        End If
        flg = False
        For Each dRow As DataRow In ds_tmp.Tables("ledgername").Select("id='185'")
            flg = True
        Next
        If flg = False Then
            Dim cmd As OleDbCommand = New OleDbCommand With {.Connection = conn1, .CommandText = "Insert Into ledgername(lname,id,ordno,ordnoid,optype,opening,debit,credit,balance,baltype) Values(?,?,?,?,?,?,?,?,?,?)"}


            ' INTEREST is added for every company type, under J3 on the Dr side. The two finance
            ' ledgers after it also use J3 but start on the Cr side.
            cmd.Parameters.AddWithValue("@a", "INTEREST")
            cmd.Parameters.AddWithValue("@b", "185")
            cmd.Parameters.AddWithValue("@c", "J3")
            cmd.Parameters.AddWithValue("@d", "J3185")
            cmd.Parameters.AddWithValue("@e", "Dr")
            cmd.Parameters.AddWithValue("@f", "0")
            cmd.Parameters.AddWithValue("@g", "0")
            cmd.Parameters.AddWithValue("@h", "0")
            cmd.Parameters.AddWithValue("@i", "0")
            cmd.Parameters.AddWithValue("@j", "Dr")
            cmd.ExecuteNonQuery()
        End If
        ' Any comptype that contains "FINANCE" gets the file and penalty charge ledgers. Both are
        ' created on the Cr side.
        If InStr(comptype, "FINANCE") > 0 Then
            ' flg is reset inside the FINANCE branch before each of ids 186 and 187. When the
            ' branch is skipped, the value from id 185 is left until the reset before 188.
            flg = False
            For Each dRow As DataRow In ds_tmp.Tables("ledgername").Select("id='186'")
                flg = True
            Next
            If flg = False Then
                Dim cmd As OleDbCommand = New OleDbCommand With {.Connection = conn1, .CommandText = "Insert Into ledgername(lname,id,ordno,ordnoid,optype,opening,debit,credit,balance,baltype) Values(?,?,?,?,?,?,?,?,?,?)"}


                ' FILE CHARGES is J3 joined with 186, giving J3186.
                cmd.Parameters.AddWithValue("@a", "FILE CHARGES")
                cmd.Parameters.AddWithValue("@b", "186")
                cmd.Parameters.AddWithValue("@c", "J3")
                cmd.Parameters.AddWithValue("@d", "J3186")
                ' optype and baltype are set to the same side in every block. Ledgers in this
                ' group start as Cr, while most earlier ones start as Dr.
                cmd.Parameters.AddWithValue("@e", "Cr")
                cmd.Parameters.AddWithValue("@f", "0")
                cmd.Parameters.AddWithValue("@g", "0")
                cmd.Parameters.AddWithValue("@h", "0")
                cmd.Parameters.AddWithValue("@i", "0")
                cmd.Parameters.AddWithValue("@j", "Cr")
                cmd.ExecuteNonQuery()
            End If
            flg = False
            For Each dRow As DataRow In ds_tmp.Tables("ledgername").Select("id='187'")
                flg = True
            Next
            If flg = False Then
                Dim cmd As OleDbCommand = New OleDbCommand With {.Connection = conn1, .CommandText = "Insert Into ledgername(lname,id,ordno,ordnoid,optype,opening,debit,credit,balance,baltype) Values(?,?,?,?,?,?,?,?,?,?)"}


                ' PENALTY CHARGES follows FILE CHARGES: J3, ordnoid J3187, and Cr in both side
                ' columns.
                cmd.Parameters.AddWithValue("@a", "PENALTY CHARGES")
                cmd.Parameters.AddWithValue("@b", "187")
                cmd.Parameters.AddWithValue("@c", "J3")
                cmd.Parameters.AddWithValue("@d", "J3187")
                cmd.Parameters.AddWithValue("@e", "Cr")
                cmd.Parameters.AddWithValue("@f", "0")
                cmd.Parameters.AddWithValue("@g", "0")
                cmd.Parameters.AddWithValue("@h", "0")
                cmd.Parameters.AddWithValue("@i", "0")
                cmd.Parameters.AddWithValue("@j", "Cr")
                cmd.ExecuteNonQuery()
            End If
        End If
        flg = False
        For Each dRow As DataRow In ds_tmp.Tables("ledgername").Select("id='188'")
            flg = True
        Next
        If flg = False Then
            Dim cmd As OleDbCommand = New OleDbCommand With {.Connection = conn1, .CommandText = "Insert Into ledgername(lname,id,ordno,ordnoid,optype,opening,debit,credit,balance,baltype) Values(?,?,?,?,?,?,?,?,?,?)"}


            ' Local and central non-taxable sales use different ordno groups, J62 and J61, and
            ' both start on the Cr side. They are added for every company type.
            cmd.Parameters.AddWithValue("@a", "NON-TAXABLE SALES LOCAL")
            cmd.Parameters.AddWithValue("@b", "188")
            cmd.Parameters.AddWithValue("@c", "J62")
            cmd.Parameters.AddWithValue("@d", "J62188")
            cmd.Parameters.AddWithValue("@e", "Cr")
            cmd.Parameters.AddWithValue("@f", "0")
            cmd.Parameters.AddWithValue("@g", "0")
            cmd.Parameters.AddWithValue("@h", "0")
            cmd.Parameters.AddWithValue("@i", "0")
            cmd.Parameters.AddWithValue("@j", "Cr")
            cmd.ExecuteNonQuery()
        End If
        flg = False
        For Each dRow As DataRow In ds_tmp.Tables("ledgername").Select("id='189'")
            flg = True
        Next
        If flg = False Then
            Dim cmd As OleDbCommand = New OleDbCommand With {.Connection = conn1, .CommandText = "Insert Into ledgername(lname,id,ordno,ordnoid,optype,opening,debit,credit,balance,baltype) Values(?,?,?,?,?,?,?,?,?,?)"}


            ' J61 joined with 189 gives J61189. This is the only ledger under J61.
            cmd.Parameters.AddWithValue("@a", "NON-TAXABLE SALES CENTRAL")
            cmd.Parameters.AddWithValue("@b", "189")
            cmd.Parameters.AddWithValue("@c", "J61")
            cmd.Parameters.AddWithValue("@d", "J61189")
            cmd.Parameters.AddWithValue("@e", "Cr")
            cmd.Parameters.AddWithValue("@f", "0")
            cmd.Parameters.AddWithValue("@g", "0")
            cmd.Parameters.AddWithValue("@h", "0")
            cmd.Parameters.AddWithValue("@i", "0")
            cmd.Parameters.AddWithValue("@j", "Cr")
            cmd.ExecuteNonQuery()
        End If
        ' Another reset follows inside the branch. When comptype lacks WINE STORE, the reset
        ' before 191 is the next one that matters.
        flg = False
        ' Only types containing "WINE STORE" get ADVANCE SVF. The TCS and EVSANO ledgers that
        ' follow are added for every company type.
        If InStr(comptype, "WINE STORE") > 0 Then
            flg = False
            For Each dRow As DataRow In ds_tmp.Tables("ledgername").Select("id='190'")
                flg = True
            Next
            If flg = False Then
                Dim cmd As OleDbCommand = New OleDbCommand With {.Connection = conn1, .CommandText = "Insert Into ledgername(lname,id,ordno,ordnoid,optype,opening,debit,credit,balance,baltype) Values(?,?,?,?,?,?,?,?,?,?)"}


                ' ADVANCE SVF is the only ledger under C4, giving C4190. It starts on the Dr side,
                ' unlike the Cr ledgers on either side of it.
                cmd.Parameters.AddWithValue("@a", "ADVANCE SVF")
                cmd.Parameters.AddWithValue("@b", "190")
                cmd.Parameters.AddWithValue("@c", "C4")
                cmd.Parameters.AddWithValue("@d", "C4190")
                cmd.Parameters.AddWithValue("@e", "Dr")
                cmd.Parameters.AddWithValue("@f", "0")
                cmd.Parameters.AddWithValue("@g", "0")
                cmd.Parameters.AddWithValue("@h", "0")
                cmd.Parameters.AddWithValue("@i", "0")
                cmd.Parameters.AddWithValue("@j", "Dr")
                cmd.ExecuteNonQuery()
            End If
        End If
        flg = False
        For Each dRow As DataRow In ds_tmp.Tables("ledgername").Select("id='191'")
            flg = True
        Next
        If flg = False Then
            Dim cmd As OleDbCommand = New OleDbCommand With {.Connection = conn1, .CommandText = "Insert Into ledgername(lname,id,ordno,ordnoid,optype,opening,debit,credit,balance,baltype) Values(?,?,?,?,?,?,?,?,?,?)"}


            ' TCS shares D1 with VAT PAYABLE, giving D1191, but starts on the Cr side where VAT
            ' PAYABLE starts on Dr.
            cmd.Parameters.AddWithValue("@a", "TCS")
            cmd.Parameters.AddWithValue("@b", "191")
            cmd.Parameters.AddWithValue("@c", "D1")
            cmd.Parameters.AddWithValue("@d", "D1191")
            cmd.Parameters.AddWithValue("@e", "Cr")
            cmd.Parameters.AddWithValue("@f", "0")
            cmd.Parameters.AddWithValue("@g", "0")
            cmd.Parameters.AddWithValue("@h", "0")
            cmd.Parameters.AddWithValue("@i", "0")
            cmd.Parameters.AddWithValue("@j", "Cr")
            cmd.ExecuteNonQuery()
        End If

        flg = False
        For Each dRow As DataRow In ds_tmp.Tables("ledgername").Select("id='192'")
            flg = True
        Next
        If flg = False Then
            Dim cmd As OleDbCommand = New OleDbCommand With {.Connection = conn1, .CommandText = "Insert Into ledgername(lname,id,ordno,ordnoid,optype,opening,debit,credit,balance,baltype) Values(?,?,?,?,?,?,?,?,?,?)"}


            ' The parentheses are part of the stored name. D31 joined with 192 gives D31192, the
            ' same group as id 176.
            cmd.Parameters.AddWithValue("@a", "EVSANO (DEFAULT)")
            cmd.Parameters.AddWithValue("@b", "192")
            cmd.Parameters.AddWithValue("@c", "D31")
            cmd.Parameters.AddWithValue("@d", "D31192")
            cmd.Parameters.AddWithValue("@e", "Cr")
            cmd.Parameters.AddWithValue("@f", "0")
            cmd.Parameters.AddWithValue("@g", "0")
            cmd.Parameters.AddWithValue("@h", "0")
            cmd.Parameters.AddWithValue("@i", "0")
            cmd.Parameters.AddWithValue("@j", "Cr")
            cmd.ExecuteNonQuery()
        End If
        ' Ids 105 to 110 are checked after 192. Block order only decides the order of inserts,
        ' because each id is tested against the same snapshot taken at the start.
        flg = False
        For Each dRow As DataRow In ds_tmp.Tables("ledgername").Select("id='105'")
            flg = True
        Next
        If flg = False Then
            Dim cmd As OleDbCommand = New OleDbCommand With {.Connection = conn1, .CommandText = "Insert Into ledgername(lname,id,ordno,ordnoid,optype,opening,debit,credit,balance,baltype) Values(?,?,?,?,?,?,?,?,?,?)"}


            ' The three reverse-charge ledgers, ids 105 to 107, share ordno D4 and start on the Cr
            ' side. The reversal ledgers that follow, ids 108 to 110, start on the Dr side.
            cmd.Parameters.AddWithValue("@a", "GST REVERSE CHARGE-SGST")
            cmd.Parameters.AddWithValue("@b", "105")
            cmd.Parameters.AddWithValue("@c", "D4")
            ' ordnoid D4105 is written out in full, as in every block. It is not computed from the
            ' ordno and id parameters.
            cmd.Parameters.AddWithValue("@d", "D4105")
            cmd.Parameters.AddWithValue("@e", "Cr")
            cmd.Parameters.AddWithValue("@f", "0")
            cmd.Parameters.AddWithValue("@g", "0")
            cmd.Parameters.AddWithValue("@h", "0")
            cmd.Parameters.AddWithValue("@i", "0")
            cmd.Parameters.AddWithValue("@j", "Cr")
            cmd.ExecuteNonQuery()
        End If

        flg = False
        For Each dRow As DataRow In ds_tmp.Tables("ledgername").Select("id='106'")
            flg = True
        Next
        If flg = False Then
            Dim cmd As OleDbCommand = New OleDbCommand With {.Connection = conn1, .CommandText = "Insert Into ledgername(lname,id,ordno,ordnoid,optype,opening,debit,credit,balance,baltype) Values(?,?,?,?,?,?,?,?,?,?)"}


            ' This block differs from id 105 only in the name suffix, the id and the ordnoid
            ' D4106.
            cmd.Parameters.AddWithValue("@a", "GST REVERSE CHARGE-CGST")
            cmd.Parameters.AddWithValue("@b", "106")
            cmd.Parameters.AddWithValue("@c", "D4")
            cmd.Parameters.AddWithValue("@d", "D4106")
            cmd.Parameters.AddWithValue("@e", "Cr")
            cmd.Parameters.AddWithValue("@f", "0")
            cmd.Parameters.AddWithValue("@g", "0")
            cmd.Parameters.AddWithValue("@h", "0")
            cmd.Parameters.AddWithValue("@i", "0")
            cmd.Parameters.AddWithValue("@j", "Cr")
            cmd.ExecuteNonQuery()
        End If

        flg = False

        For Each dRow As DataRow In ds_tmp.Tables("ledgername").Select("id='107'")
            flg = True
        Next
        If flg = False Then
            Dim cmd As OleDbCommand = New OleDbCommand With {.Connection = conn1, .CommandText = "Insert Into ledgername(lname,id,ordno,ordnoid,optype,opening,debit,credit,balance,baltype) Values(?,?,?,?,?,?,?,?,?,?)"}


            ' The last reverse-charge ledger takes id 107 and ordnoid D4107 under the shared D4
            ' group.
            cmd.Parameters.AddWithValue("@a", "GST REVERSE CHARGE-IGST")
            cmd.Parameters.AddWithValue("@b", "107")
            cmd.Parameters.AddWithValue("@c", "D4")
            cmd.Parameters.AddWithValue("@d", "D4107")
            cmd.Parameters.AddWithValue("@e", "Cr")
            cmd.Parameters.AddWithValue("@f", "0")
            cmd.Parameters.AddWithValue("@g", "0")
            cmd.Parameters.AddWithValue("@h", "0")
            cmd.Parameters.AddWithValue("@i", "0")
            cmd.Parameters.AddWithValue("@j", "Cr")
            cmd.ExecuteNonQuery()
        End If

        flg = False
        For Each dRow As DataRow In ds_tmp.Tables("ledgername").Select("id='108'")
            flg = True
        Next
        If flg = False Then
            Dim cmd As OleDbCommand = New OleDbCommand With {.Connection = conn1, .CommandText = "Insert Into ledgername(lname,id,ordno,ordnoid,optype,opening,debit,credit,balance,baltype) Values(?,?,?,?,?,?,?,?,?,?)"}


            ' The reversal ledgers move to J12, which they share with ROUND OFF, COMMISION A/C
            ' (Temporary), DEPRECIATION A/C and CST PAYABLE.
            cmd.Parameters.AddWithValue("@a", "GST REVERSAL-SGST")
            cmd.Parameters.AddWithValue("@b", "108")
            cmd.Parameters.AddWithValue("@c", "J12")
            cmd.Parameters.AddWithValue("@d", "J12108")
            cmd.Parameters.AddWithValue("@e", "Dr")
            cmd.Parameters.AddWithValue("@f", "0")
            cmd.Parameters.AddWithValue("@g", "0")
            cmd.Parameters.AddWithValue("@h", "0")
            cmd.Parameters.AddWithValue("@i", "0")
            cmd.Parameters.AddWithValue("@j", "Dr")
            cmd.ExecuteNonQuery()
        End If


        flg = False


        For Each dRow As DataRow In ds_tmp.Tables("ledgername").Select("id='109'")
            flg = True
        Next
        If flg = False Then
            Dim cmd As OleDbCommand = New OleDbCommand With {.Connection = conn1, .CommandText = "Insert Into ledgername(lname,id,ordno,ordnoid,optype,opening,debit,credit,balance,baltype) Values(?,?,?,?,?,?,?,?,?,?)"}


            ' J12 joined with 109 gives J12109, again on the Dr side.
            cmd.Parameters.AddWithValue("@a", "GST REVERSAL-CGST")
            cmd.Parameters.AddWithValue("@b", "109")
            cmd.Parameters.AddWithValue("@c", "J12")
            cmd.Parameters.AddWithValue("@d", "J12109")
            cmd.Parameters.AddWithValue("@e", "Dr")
            cmd.Parameters.AddWithValue("@f", "0")
            cmd.Parameters.AddWithValue("@g", "0")
            cmd.Parameters.AddWithValue("@h", "0")
            cmd.Parameters.AddWithValue("@i", "0")
            cmd.Parameters.AddWithValue("@j", "Dr")
            cmd.ExecuteNonQuery()
        End If

        flg = False


        For Each dRow As DataRow In ds_tmp.Tables("ledgername").Select("id='110'")
            flg = True
        Next

        If flg = False Then

            Dim cmd As OleDbCommand = New OleDbCommand With {.Connection = conn1, .CommandText = "Insert Into ledgername(lname,id,ordno,ordnoid,optype,opening,debit,credit,balance,baltype) Values(?,?,?,?,?,?,?,?,?,?)"}


            ' J12 joined with 110 gives J12110. This ends the six GST ledgers that started at id
            ' 105.
            cmd.Parameters.AddWithValue("@a", "GST REVERSAL-IGST")
            cmd.Parameters.AddWithValue("@b", "110")
            cmd.Parameters.AddWithValue("@c", "J12")
            cmd.Parameters.AddWithValue("@d", "J12110")
            cmd.Parameters.AddWithValue("@e", "Dr")
            cmd.Parameters.AddWithValue("@f", "0")
            cmd.Parameters.AddWithValue("@g", "0")
            cmd.Parameters.AddWithValue("@h", "0")
            cmd.Parameters.AddWithValue("@i", "0")
            cmd.Parameters.AddWithValue("@j", "Dr")
            cmd.ExecuteNonQuery()
        End If
        flg = False

        ' Id 193 is the last id checked, and it is added for every company type.
        For Each dRow As DataRow In ds_tmp.Tables("ledgername").Select("id='193'")
            flg = True
        Next
        If flg = False Then

            Dim cmd As OleDbCommand = New OleDbCommand With {.Connection = conn1, .CommandText = "Insert Into ledgername(lname,id,ordno,ordnoid,optype,opening,debit,credit,balance,baltype) Values(?,?,?,?,?,?,?,?,?,?)"}


            ' ONLINE SALES is the only ledger under C6, giving C6193 on the Dr side.
            cmd.Parameters.AddWithValue("@a", "ONLINE SALES")
            cmd.Parameters.AddWithValue("@b", "193")
            cmd.Parameters.AddWithValue("@c", "C6")
            cmd.Parameters.AddWithValue("@d", "C6193")
            cmd.Parameters.AddWithValue("@e", "Dr")
            cmd.Parameters.AddWithValue("@f", "0")
            cmd.Parameters.AddWithValue("@g", "0")
            cmd.Parameters.AddWithValue("@h", "0")
            cmd.Parameters.AddWithValue("@i", "0")
            cmd.Parameters.AddWithValue("@j", "Dr")
            cmd.ExecuteNonQuery()
        End If
        ' This final reset is not read again before the connection is closed.
        flg = False

        ' This is reached only if every insert succeeded. The progress window shown at the start
        ' is left open here.
        conn1.Close()
    End Sub
End Module
