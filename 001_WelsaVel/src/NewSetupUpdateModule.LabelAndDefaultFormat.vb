' Seeds the mdoc table with two sets of setup rows, first building each set in shared module-level
' arrays. One path fills the arrays with 11 SETTING entries for the current formatTyp and
' FormatName, then inserts only the entries whose sno is not yet stored for that type and name.
' The other path fills 48 DEFAULT entries and, when fewer than 48 DEFAULT rows exist, deletes them
' all and writes the full set again. Each update routine calls its own fill routine first, because
' both fills resize and overwrite the same arrays. Each update routine opens and closes its own
' OleDb connection built from connectionString.
Partial Module NewSetupUpdateModule

    ''' <summary>
    ''' Adds to mdoc any of the 11 SETTING rows missing for the current formatTyp and FormatName.
    ''' Rows already present are left as they are, and duplicates are not removed.
    ''' </summary>
    Sub update_Format_PageSetting_Label()
        '2109 Total Vertical Label
        '2110 Total Horiz. Label
        '2111 Total Lines Per Label
        '2112 Total Label
        '2113 Label Right Margin
        '2114 Label Margin Widht
        '2115 Label Top Margin
        '2116 Label Margin Height

        'open management file to check any setup question added in program which
        'is not in file
        '----------------------------------------------------------------------------------------
        Call FORMAT_PageSetting_Label_Rearange()
        Dim mNewRecord As String = Space(100)
        Dim mAllSQl As String = String.Empty
        Dim cmd As New OleDb.OleDbCommand
        Dim gstrSQL As String = String.Empty
        Dim rs As DataSet
        ' One connection is opened here and reused for every lookup and insert in the loop below.
        ' It is closed only after all 11 indexes have been handled.
        Dim Cnn_Tab As New OleDb.OleDbConnection
        ' The connection uses the module-level connectionString, the same value
        ' update_Default_Format_name uses, so both routines read and write the same mdoc table.
        Cnn_Tab.ConnectionString = connectionString
        Cnn_Tab.Open()
        ' The upper bound 11 must equal the number of entries built by
        ' FORMAT_PageSetting_Label_Rearange.
        For i = 1 To 11
            ' foundSetup is reset for each index. Without the reset, a match found for the
            ' previous index would make this index look present, and its row would never be
            ' inserted.
            foundSetup = False
            '-------------
            gstrSQL = "select * from mdoc WHERE FRMTYPE=? AND FRMNAME=? AND frmhead='SETTING' order by sno"
            ' The same query runs again for every index, so rows inserted for earlier indexes are
            ' already visible when later indexes are checked. For example, on an empty table index
            ' 1 takes the empty branch and inserts sno 1. Index 2 then finds one row, sno 1, which
            ' does not match 2, so it inserts through the second branch.
            Dim da As System.Data.OleDb.OleDbDataAdapter = New System.Data.OleDb.OleDbDataAdapter(gstrSQL, Cnn_Tab)
            ' The lookup values are trimmed, so leading or trailing spaces in formatTyp or
            ' FormatName do not change which rows the query finds.
            da.SelectCommand.Parameters.AddWithValue("?", Trim(formatTyp))
            da.SelectCommand.Parameters.AddWithValue("?", Trim(FormatName))
            ' A new DataSet is made for each index, because Fill on an existing table adds rows to
            ' it, and the previous index's rows would otherwise be counted and scanned again.
            rs = New DataSet
            da.Fill(rs, "setups_Table")
            ' An empty result means no SETTING row exists at all for this type and name, so the
            ' current entry is inserted without scanning.
            If rs.Tables("setups_Table").Rows.Count < 1 Then
                ' OLE DB parameters bind by position, not by name, so the AddWithValue calls must
                ' follow this column list. setup_fldname goes to frmname, setup_question to field,
                ' setup_answer to usedfor and setup_Default to misc.
                mAllSQl = "INSERT INTO mdoc(frmtype,frmhead,frmname,sno,field,usedfor,misc)VALUES(?,?,?,?,?,?,?)"
                Dim cmd1 As New OleDb.OleDbCommand(mAllSQl, Cnn_Tab)
                ' Appending an empty string turns an unset array element (Nothing) into empty
                ' text, so every parameter carries a string value rather than Nothing.
                cmd1.Parameters.AddWithValue("?", setup_Type(i) & "")
                cmd1.Parameters.AddWithValue("?", setup_style(i) & "")
                cmd1.Parameters.AddWithValue("?", setup_fldname(i) & "")
                ' sno is passed as text, so serial 3 is sent as "3".
                cmd1.Parameters.AddWithValue("?", CStr(Val(setup_serial(i))))
                cmd1.Parameters.AddWithValue("?", setup_question(i) & "")
                cmd1.Parameters.AddWithValue("?", setup_answer(i) & "")
                cmd1.Parameters.AddWithValue("?", setup_Default(i) & "")
                ' The insert runs at once on the open connection and is not part of a transaction.
                ' If a later index fails, rows already written for earlier indexes stay in the
                ' table.
                cmd1.ExecuteNonQuery()
            Else
                ' The search stops at the first row with a matching sno, and later rows with the
                ' same sno are ignored.
                For no = 0 To rs.Tables("setups_Table").Rows.Count - 1
                    ' Rows are matched by sno against the loop index, not by question text, so an
                    ' existing row is never updated. Changed defaults or texts reach only rows
                    ' inserted after the change. The match relies on setup_serial(i) being equal
                    ' to i. A null or non-numeric sno gives Val 0 and never matches 1 to 11.
                    If Val(rs.Tables("setups_Table").Rows(no)("sno").ToString) = Val(i) Then
                        foundSetup = True
                        Exit For
                    End If
                Next
                ' This insert matches the one in the empty-result branch column for column, so any
                ' change to the column list or to the parameter order has to be made in both
                ' places.
                If foundSetup = False Then
                    mAllSQl = "INSERT INTO mdoc(frmtype,frmhead,frmname,sno,field,usedfor,misc)VALUES(?,?,?,?,?,?,?)"
                    Dim cmd1 As New OleDb.OleDbCommand(mAllSQl, Cnn_Tab)
                    cmd1.Parameters.AddWithValue("?", setup_Type(i) & "")
                    cmd1.Parameters.AddWithValue("?", setup_style(i) & "")
                    cmd1.Parameters.AddWithValue("?", setup_fldname(i) & "")
                    cmd1.Parameters.AddWithValue("?", CStr(Val(setup_serial(i))))
                    cmd1.Parameters.AddWithValue("?", setup_question(i) & "")
                    cmd1.Parameters.AddWithValue("?", setup_answer(i) & "")
                    cmd1.Parameters.AddWithValue("?", setup_Default(i) & "")
                    cmd1.ExecuteNonQuery()
                End If
            End If
        Next
        ' Close is reached only after the loop has finished every index from 1 to 11.
        Cnn_Tab.Close()
    End Sub
    ''' <summary>
    ''' Fills the shared setup arrays with the 11 label page settings. It reads formatTyp and
    ''' FormatName when it is called, so both must hold the intended format before
    ''' update_Format_PageSetting_Label calls it.
    ''' </summary>
    Public Sub FORMAT_PageSetting_Label_Rearange()
        ' These arrays are shared with Default_FORMAT_setups_Rearange, so each update routine
        ' refills them just before use. Indexes 1 to 11 are used and index 0 stays empty. The
        ' bound 11 must match the loop in update_Format_PageSetting_Label. setup_Defaultans is not
        ' resized here and keeps its earlier contents, which the label insert does not read.
        ReDim setup_Type(11)
        ' ReDim without Preserve discards the old contents, so any of entries 12 to 48 left by
        ' Default_FORMAT_setups_Rearange are gone. Each resized array holds only the 11 label
        ' entries plus an empty index 0.
        ReDim setup_style(11)
        ReDim setup_serial(11)
        ReDim setup_question(11)
        ReDim setup_fldname(11)
        ReDim setup_answer(11)
        ReDim setup_Default(11)
        ' lno starts at 1 and is increased before each later block, so the entries land at indexes
        ' 1 to 11 in the order written. Each setup_serial literal below equals lno at that point.
        ' For example, the third block has lno 3 and serial 3.
        Dim lno As Integer = 1
        '---------------------------------------------------------------
        setup_Type(lno) = formatTyp
        ' Every entry has frmhead SETTING, the value the lookup query filters on. Any other value
        ' would hide the row from the check, so it would be inserted again on every call.
        setup_style(lno) = "SETTING"
        ' The lookup compares sno with the loop index, so this serial must stay equal to lno. If
        ' it were 2, index 1 would never find its own row, and the row would be inserted on every
        ' call.
        setup_serial(lno) = 1
        setup_question(lno) = "Total Vertical Label"
        ' FormatName goes to frmname, so the row falls under the same FRMNAME filter used by the
        ' lookup.
        setup_fldname(lno) = FormatName
        setup_answer(lno) = ""
        ' Defaults are kept as text. The value "4" reaches misc as the string 4, not as a number.
        setup_Default(lno) = "4"
        '---------------------------------------------------------------
        '---------------------------------------------------------------
        lno = lno + 1
        ' Each block repeats the same seven assignments. Only the serial, question, answer and
        ' default change from block to block, while type, style and fldname always copy the same
        ' three values.
        setup_Type(lno) = formatTyp
        setup_style(lno) = "SETTING"
        setup_serial(lno) = 2
        setup_question(lno) = "Total Horiz. Label"
        setup_fldname(lno) = FormatName
        setup_answer(lno) = ""
        setup_Default(lno) = "15"
        ' This increment moves lno to 3, the slot for the third entry.
        lno = lno + 1
        setup_Type(lno) = formatTyp
        setup_style(lno) = "SETTING"
        setup_serial(lno) = 3
        setup_question(lno) = "Total Lines Per Label"
        setup_fldname(lno) = FormatName
        setup_answer(lno) = ""
        setup_Default(lno) = "5"
        '---------------------------------------------------------------
        lno = lno + 1
        '---------------------------------------------------------------
        setup_Type(lno) = formatTyp
        setup_style(lno) = "SETTING"
        setup_serial(lno) = 4
        ' The leading spaces are part of the text stored in field.
        setup_question(lno) = "           Total Label"
        setup_fldname(lno) = FormatName
        setup_answer(lno) = ""
        ' The default is text like the others, and it goes to misc for this sno only.
        setup_Default(lno) = "5"
        '---------------------------------------------------------------
        lno = lno + 1
        '---------------------------------------------------------------
        setup_Type(lno) = formatTyp
        setup_style(lno) = "SETTING"
        setup_serial(lno) = 5
        setup_question(lno) = "Label Right Margin"
        setup_fldname(lno) = FormatName
        setup_answer(lno) = ""
        ' "0" is a non-empty default, so misc is filled with the text 0 rather than left empty.
        setup_Default(lno) = "0"
        '---------------------------------------------------------------
        '---------------------------------------------------------------
        lno = lno + 1
        setup_Type(lno) = formatTyp
        setup_style(lno) = "SETTING"
        setup_serial(lno) = 6
        setup_question(lno) = "Label Margin Widht"
        setup_fldname(lno) = FormatName
        setup_answer(lno) = ""
        setup_Default(lno) = "1"
        '---------------------------------------------------------------
        '---------------------------------------------------------------
        lno = lno + 1
        setup_Type(lno) = formatTyp
        setup_style(lno) = "SETTING"
        setup_serial(lno) = 7
        setup_question(lno) = "Label Top Margin"
        setup_fldname(lno) = FormatName
        setup_answer(lno) = ""
        setup_Default(lno) = "15"
        '---------------------------------------------------------------
        '---------------------------------------------------------------
        lno = lno + 1
        setup_Type(lno) = formatTyp
        setup_style(lno) = "SETTING"
        setup_serial(lno) = 8
        setup_question(lno) = "Label Margin Height"
        setup_fldname(lno) = FormatName
        setup_answer(lno) = ""
        ' Like the other margin values, this default is stored unchanged as text in misc.
        setup_Default(lno) = "200"
        '---------------------------------------------------------------
        '---------------------------------------------------------------
        lno = lno + 1
        setup_Type(lno) = formatTyp
        setup_style(lno) = "SETTING"
        setup_serial(lno) = 9
        setup_question(lno) = "Print this format as DLL-Y,PRN-P Printing"
        setup_fldname(lno) = FormatName
        ' setup_answer is stored in usedfor as a comma-separated list, here Y,P,N, and
        ' setup_Default goes to misc. The earlier entries have an empty setup_answer and so store
        ' an empty usedfor.
        setup_answer(lno) = "Y,P,N"
        ' The default N is one of the three values in the choice list stored in usedfor.
        setup_Default(lno) = "N"
        '---------------------------------------------------------------
        '---------------------------------------------------------------
        lno = lno + 1
        setup_Type(lno) = formatTyp
        setup_style(lno) = "SETTING"
        setup_serial(lno) = 10
        setup_question(lno) = "Page Orientation Like PORTRAIT/LANDSCAPE"
        setup_fldname(lno) = FormatName
        setup_answer(lno) = "PORTRAIT,LANDSCAPE"
        ' The default PORTRAIT is the first of the two values in the choice list just above it.
        setup_Default(lno) = "PORTRAIT"
        '---------------------------------------------------------------
        '---------------------------------------------------------------
        lno = lno + 1
        ' This is the eleventh and last entry, at the top index allowed by ReDim(11). Another
        ' increment and assignment would raise IndexOutOfRangeException.
        setup_Type(lno) = formatTyp
        setup_style(lno) = "SETTING"
        setup_serial(lno) = 11
        setup_question(lno) = "Default Port for Print Format as per Printer Setting"
        setup_fldname(lno) = FormatName
        setup_answer(lno) = "11,12,13,14,15,16,17,18,19,20"
        ' The default 11 is the first of the ten values listed in setup_answer for this entry.
        setup_Default(lno) = "11"
        '---------------------------------------------------------------
    End Sub
    '====================================================
    Public Sub update_Default_Format_name()
        'open management file to check any setup question added in program which
        'is not in file
        '----------------------------------------------------------------------------------------
        Call Default_FORMAT_setups_Rearange()
        Dim mNewRecord As String = Space(100)
        Dim mAllSQl As String = String.Empty
        Dim cmd As New OleDb.OleDbCommand
        Dim gstrSQL As String = String.Empty
        Dim rs As DataSet
        ' As in update_Format_PageSetting_Label, one connection is opened here and reused for the
        ' count query, the delete and all 48 inserts, then closed at the end.
        Dim Cnn_Tab As New OleDb.OleDbConnection
        Cnn_Tab.ConnectionString = connectionString
        Cnn_Tab.Open()
        ' This reads every DEFAULT row, whatever its frmhead or frmname, and only the number of
        ' rows is used.
        gstrSQL = "select * from mdoc WHERE frmtype = 'DEFAULT' order by sno"
        ' The filter is a fixed literal, so the adapter needs no parameters.
        Dim da1 As System.Data.OleDb.OleDbDataAdapter = New System.Data.OleDb.OleDbDataAdapter(gstrSQL, Cnn_Tab)
        rs = New DataSet
        ' Only the number of rows in this DataSet is used, not their contents. For example, 47
        ' DEFAULT rows cause a full rebuild, while 48 rows are left alone.
        da1.Fill(rs, "setups_Table")
        ' Only a count below 48 triggers a rebuild, and the rebuild first deletes every DEFAULT
        ' row, so any edits to those rows are lost. With 48 or more rows nothing is checked or
        ' changed, even if their texts differ from the table in Default_FORMAT_setups_Rearange.
        If rs.Tables("setups_Table").Rows.Count < 48 Then
            ' This removes every DEFAULT row, including any changed by the user, before all 48 are
            ' written again.
            gstrSQL = "delete * from mdoc WHERE frmtype = 'DEFAULT'"
            ' The delete uses the same frmtype filter as the count query. It therefore removes
            ' D.M.P. and LASER. rows alike, along with any DEFAULT row that matches no entry in
            ' the table.
            Dim cmd1 As New OleDb.OleDbCommand(gstrSQL, Cnn_Tab)
            ' From here until the loop finishes, the table holds fewer than 48 DEFAULT rows.
            cmd1.ExecuteNonQuery()
            ' The delete and the inserts are separate commands with no transaction. If one fails
            ' partway, fewer than 48 DEFAULT rows remain, and the next call deletes them and
            ' writes the whole set again.
            For lno = 1 To 48
                ' The column order differs from the label insert. sno comes first, then frmtype,
                ' frmhead (the D.M.P. or LASER. style), frmname, field (the question), usedfor
                ' (the choices), misc, misc1 and misc2 (setup_Defaultans). The trailing space of
                ' misc1 is stored as written.
                mAllSQl = "INSERT INTO mdoc(sno,frmtype,frmhead,frmname,field,usedfor,misc,misc1,misc2)VALUES("
                ' Values are placed inside single quotes in the SQL text, so no entry in the table
                ' may contain an apostrophe.
                mAllSQl = mAllSQl & "'" & Val(setup_serial(lno)) & "',"
                ' setup_Type is DEFAULT for every entry, so each new row matches the count query
                ' and the delete. Once a rebuild completes, the next call counts 48 rows and skips
                ' the rebuild.
                mAllSQl = mAllSQl & "'" & setup_Type(lno) & "',"
                ' frmhead receives D.M.P. for entries 1 to 28 and LASER. for entries 29 to 48.
                mAllSQl = mAllSQl & "'" & setup_style(lno) & "',"
                ' setup_fldname is empty for all 48 entries, so frmname is stored as empty text.
                mAllSQl = mAllSQl & "'" & setup_fldname(lno) & "',"
                ' The question text goes to field unchanged. Entry 1 writes Sale BILL.
                mAllSQl = mAllSQl & "'" & setup_question(lno) & "',"
                ' usedfor receives D.M.P.,LASER. for every entry, because the fill routine sets
                ' the same choice list each time.
                mAllSQl = mAllSQl & "'" & setup_answer(lno) & "',"
                ' misc is the literal DEFAULT for every row and does not depend on the entry.
                mAllSQl = mAllSQl & "'" & "DEFAULT" & "',"
                mAllSQl = mAllSQl & "'" & "DEFAULT,SELECT " & "',"
                ' For entry 1, the finished text is INSERT INTO
                ' mdoc(sno,frmtype,frmhead,frmname,field,usedfor,misc,misc1,misc2)VALUES('1','DEFAULT','D.M.P.','','Sale
                ' BILL','D.M.P.,LASER.','DEFAULT','DEFAULT,SELECT ','INVOICE').
                mAllSQl = mAllSQl & "'" & setup_Defaultans(lno) & "')"
                Dim cmd2 As New OleDb.OleDbCommand(mAllSQl, Cnn_Tab)
                ' Each row is written by its own ExecuteNonQuery as the loop runs. The
                ' affected-row count is not checked.
                cmd2.ExecuteNonQuery()
            Next
        End If
        ' Close is reached only after the count check, and after the rebuild when one was needed.
        Cnn_Tab.Close()
    End Sub

    ''' <summary>
    ''' Fills the shared arrays with 48 default document-format entries. It reads no module state,
    ''' only literals, so it builds the same table on every call.
    ''' </summary>
    Public Sub Default_FORMAT_setups_Rearange()
        ' The table holds exactly 48 entries at indexes 1 to 48, and index 0 is never set. When an
        ' entry is added, this bound, the count tested in update_Default_Format_name and its
        ' insert loop must all change together.
        ReDim setup_Type(48)
        ' ReDim without Preserve clears each array, so after these lines nothing is left of the
        ' label entries that FORMAT_PageSetting_Label_Rearange built.
        ReDim setup_style(48)
        ReDim setup_serial(48)
        ReDim setup_question(48)
        ReDim setup_fldname(48)
        ReDim setup_answer(48)
        ReDim setup_Default(48)
        ' setup_Default is resized but not filled here, and update_Default_Format_name does not
        ' read it.
        ReDim setup_Defaultans(48)
        '---------------------------------------------------------------
        setup_Type(1) = "DEFAULT"
        ' Entries 1 to 28 store D.M.P. in frmhead and entries 29 to 48 store LASER. Both values
        ' appear in the choice list held in setup_answer.
        setup_style(1) = "D.M.P."
        ' Serials 1 to 33 are written as literals equal to the index. update_Default_Format_name
        ' copies them into sno as given, so sno runs from 1 to 48 in table order.
        setup_serial(1) = 1
        setup_question(1) = "Sale BILL"
        ' Every entry leaves setup_fldname empty, so no DEFAULT row carries a frmname.
        setup_fldname(1) = ""
        ' Every entry gets this same two-item choice list, and it holds both frmhead values used
        ' in this table.
        setup_answer(1) = "D.M.P.,LASER."
        ' setup_Defaultans is written to misc2, and several document types share a value, such as
        ' INVOICE for the bills.
        setup_Defaultans(1) = "INVOICE"
        '---------------------------------------------------------------
        '---------------------------------------------------------------
        setup_Type(2) = "DEFAULT"
        ' Entries 1 to 16 come in BILL and CHALLAN pairs. The BILL entry of each pair gets INVOICE
        ' in setup_Defaultans, and the CHALLAN entry gets CHALLAN.
        setup_style(2) = "D.M.P."
        setup_serial(2) = 2
        setup_question(2) = "Sale CHALLAN"
        setup_fldname(2) = ""
        setup_answer(2) = "D.M.P.,LASER."
        setup_Defaultans(2) = "CHALLAN"
        '---------------------------------------------------------------
        '---------------------------------------------------------------
        setup_Type(3) = "DEFAULT"
        setup_style(3) = "D.M.P."
        setup_serial(3) = 3
        setup_question(3) = "Purchase BILL"
        setup_fldname(3) = ""
        setup_answer(3) = "D.M.P.,LASER."
        setup_Defaultans(3) = "INVOICE"
        '---------------------------------------------------------------
        '---------------------------------------------------------------
        setup_Type(4) = "DEFAULT"
        setup_style(4) = "D.M.P."
        setup_serial(4) = 4
        setup_question(4) = "Purchase CHALLAN"
        setup_fldname(4) = ""
        setup_answer(4) = "D.M.P.,LASER."
        setup_Defaultans(4) = "CHALLAN"
        '---------------------------------------------------------------
        '---------------------------------------------------------------
        setup_Type(5) = "DEFAULT"
        setup_style(5) = "D.M.P."
        setup_serial(5) = 5
        setup_question(5) = "Sale Return BILL"
        setup_fldname(5) = ""
        setup_answer(5) = "D.M.P.,LASER."
        setup_Defaultans(5) = "INVOICE"
        '---------------------------------------------------------------
        '---------------------------------------------------------------
        setup_Type(6) = "DEFAULT"
        setup_style(6) = "D.M.P."
        setup_serial(6) = 6
        setup_question(6) = "Sale Return CHALLAN"
        setup_fldname(6) = ""
        setup_answer(6) = "D.M.P.,LASER."
        setup_Defaultans(6) = "CHALLAN"
        '---------------------------------------------------------------
        '---------------------------------------------------------------
        setup_Type(7) = "DEFAULT"
        setup_style(7) = "D.M.P."
        setup_serial(7) = 7
        setup_question(7) = "Purchase Return BILL"
        setup_fldname(7) = ""
        setup_answer(7) = "D.M.P.,LASER."
        setup_Defaultans(7) = "INVOICE"
        '---------------------------------------------------------------
        '---------------------------------------------------------------
        setup_Type(8) = "DEFAULT"
        setup_style(8) = "D.M.P."
        setup_serial(8) = 8
        setup_question(8) = "Purchase Return CHALLAN"
        setup_fldname(8) = ""
        setup_answer(8) = "D.M.P.,LASER."
        setup_Defaultans(8) = "CHALLAN"
        '---------------------------------------------------------------
        '---------------------------------------------------------------
        setup_Type(9) = "DEFAULT"
        setup_style(9) = "D.M.P."
        setup_serial(9) = 9
        setup_question(9) = "Sale Return Scrape BILL"
        setup_fldname(9) = ""
        setup_answer(9) = "D.M.P.,LASER."
        setup_Defaultans(9) = "INVOICE"
        '---------------------------------------------------------------
        '---------------------------------------------------------------
        setup_Type(10) = "DEFAULT"
        setup_style(10) = "D.M.P."
        setup_serial(10) = 10
        setup_question(10) = "Sale Return Scrape CHALLAN"
        setup_fldname(10) = ""
        setup_answer(10) = "D.M.P.,LASER."
        setup_Defaultans(10) = "CHALLAN"
        '---------------------------------------------------------------
        '---------------------------------------------------------------
        setup_Type(11) = "DEFAULT"
        setup_style(11) = "D.M.P."
        setup_serial(11) = 11
        setup_question(11) = "Purchase Return Scrape BILL"
        setup_fldname(11) = ""
        setup_answer(11) = "D.M.P.,LASER."
        setup_Defaultans(11) = "INVOICE"
        '---------------------------------------------------------------
        '---------------------------------------------------------------
        setup_Type(12) = "DEFAULT"
        setup_style(12) = "D.M.P."
        setup_serial(12) = 12
        setup_question(12) = "Purchase Return Scrape CHALLAN"
        setup_fldname(12) = ""
        setup_answer(12) = "D.M.P.,LASER."
        setup_Defaultans(12) = "CHALLAN"
        '---------------------------------------------------------------
        '---------------------------------------------------------------
        setup_Type(13) = "DEFAULT"
        setup_style(13) = "D.M.P."
        setup_serial(13) = 13
        setup_question(13) = "Replacement Issue BILL"
        setup_fldname(13) = ""
        setup_answer(13) = "D.M.P.,LASER."
        setup_Defaultans(13) = "INVOICE"
        '---------------------------------------------------------------
        '---------------------------------------------------------------
        setup_Type(14) = "DEFAULT"
        setup_style(14) = "D.M.P."
        setup_serial(14) = 14
        setup_question(14) = "Replacement Issue CHALLAN"
        setup_fldname(14) = ""
        setup_answer(14) = "D.M.P.,LASER."
        setup_Defaultans(14) = "CHALLAN"
        '---------------------------------------------------------------
        '---------------------------------------------------------------
        setup_Type(15) = "DEFAULT"
        setup_style(15) = "D.M.P."
        setup_serial(15) = 15
        setup_question(15) = "Replacement Receive BILL"
        setup_fldname(15) = ""
        setup_answer(15) = "D.M.P.,LASER."
        setup_Defaultans(15) = "INVOICE"
        '---------------------------------------------------------------
        '---------------------------------------------------------------
        setup_Type(16) = "DEFAULT"
        setup_style(16) = "D.M.P."
        setup_serial(16) = 16
        setup_question(16) = "Replacement Receive CHALLAN"
        setup_fldname(16) = ""
        setup_answer(16) = "D.M.P.,LASER."
        setup_Defaultans(16) = "CHALLAN"
        '---------------------------------------------------------------
        '---------------------------------------------------------------
        setup_Type(17) = "DEFAULT"
        setup_style(17) = "D.M.P."
        setup_serial(17) = 17
        setup_question(17) = "Stock ISSUE"
        setup_fldname(17) = ""
        setup_answer(17) = "D.M.P.,LASER."
        ' Stock ISSUE and Stock RECEIVE both map to ESTIMATE in misc2.
        setup_Defaultans(17) = "ESTIMATE"
        '---------------------------------------------------------------
        '---------------------------------------------------------------
        setup_Type(18) = "DEFAULT"
        setup_style(18) = "D.M.P."
        setup_serial(18) = 18
        setup_question(18) = "Stock RECEIVE"
        setup_fldname(18) = ""
        setup_answer(18) = "D.M.P.,LASER."
        setup_Defaultans(18) = "ESTIMATE"
        '---------------------------------------------------------------
        '---------------------------------------------------------------
        setup_Type(19) = "DEFAULT"
        setup_style(19) = "D.M.P."
        setup_serial(19) = 19
        setup_question(19) = "QUATATION"
        setup_fldname(19) = ""
        setup_answer(19) = "D.M.P.,LASER."
        ' Entries 19 to 21, the quotation and the two orders, all map to CHALLAN.
        setup_Defaultans(19) = "CHALLAN"
        '---------------------------------------------------------------
        '---------------------------------------------------------------
        setup_Type(20) = "DEFAULT"
        setup_style(20) = "D.M.P."
        setup_serial(20) = 20
        setup_question(20) = "Sale ORDER"
        setup_fldname(20) = ""
        setup_answer(20) = "D.M.P.,LASER."
        setup_Defaultans(20) = "CHALLAN"
        '---------------------------------------------------------------
        '---------------------------------------------------------------
        setup_Type(21) = "DEFAULT"
        setup_style(21) = "D.M.P."
        setup_serial(21) = 21
        setup_question(21) = "Purchase ORDER"
        setup_fldname(21) = ""
        setup_answer(21) = "D.M.P.,LASER."
        setup_Defaultans(21) = "CHALLAN"
        '---------------------------------------------------------------
        '---------------------------------------------------------------
        setup_Type(22) = "DEFAULT"
        setup_style(22) = "D.M.P."
        setup_serial(22) = 22
        setup_question(22) = "LABEL FOR ITEMS"
        setup_fldname(22) = ""
        setup_answer(22) = "D.M.P.,LASER."
        ' LABEL FOR ITEMS keeps the D.M.P. style, while LABEL FOR LEDGERS at entry 29 is written
        ' as LASER.
        setup_Defaultans(22) = "LABEL FOR ITEMS"
        '---------------------------------------------------------------
        '---------------------------------------------------------------
        setup_Type(23) = "DEFAULT"
        setup_style(23) = "D.M.P."
        setup_serial(23) = 23
        setup_question(23) = "ESTIMATE"
        setup_fldname(23) = ""
        setup_answer(23) = "D.M.P.,LASER."
        setup_Defaultans(23) = "ESTIMATE"
        '---------------------------------------------------------------
        '---------------------------------------------------------------
        setup_Type(24) = "DEFAULT"
        setup_style(24) = "D.M.P."
        setup_serial(24) = 24
        setup_question(24) = "PACKING SLIP"
        setup_fldname(24) = ""
        setup_answer(24) = "D.M.P.,LASER."
        setup_Defaultans(24) = "ESTIMATE"
        '---------------------------------------------------------------
        '---------------------------------------------------------------
        setup_Type(25) = "DEFAULT"
        setup_style(25) = "D.M.P."
        setup_serial(25) = 25
        setup_question(25) = "TRANSPORT COPY"
        setup_fldname(25) = ""
        setup_answer(25) = "D.M.P.,LASER."
        setup_Defaultans(25) = "ESTIMATE"
        '---------------------------------------------------------------
        '---------------------------------------------------------------
        setup_Type(26) = "DEFAULT"
        setup_style(26) = "D.M.P."
        setup_serial(26) = 26
        setup_question(26) = "WHOLESALE BILL FORMAT"
        setup_fldname(26) = ""
        setup_answer(26) = "D.M.P.,LASER."
        setup_Defaultans(26) = "INVOICE"
        '---------------------------------------------------------------
        '---------------------------------------------------------------
        setup_Type(27) = "DEFAULT"
        setup_style(27) = "D.M.P."
        setup_serial(27) = 27
        setup_question(27) = "RETAIL BILL FORMAT"
        setup_fldname(27) = ""
        setup_answer(27) = "D.M.P.,LASER."
        setup_Defaultans(27) = "INVOICE"
        '---------------------------------------------------------------
        '---------------------------------------------------------------
        setup_Type(28) = "DEFAULT"
        setup_style(28) = "D.M.P."
        setup_serial(28) = 28
        setup_question(28) = "JOB FORMAT NAME"
        setup_fldname(28) = ""
        setup_answer(28) = "D.M.P.,LASER."
        ' Entry 28 is the last with D.M.P. in frmhead. It shares JOB CARD in misc2 with entry 32.
        setup_Defaultans(28) = "JOB CARD"
        ''---------------------------------------------------------------
        ''---------------------------------------------------------------
        setup_Type(29) = "DEFAULT"
        ' Entry 29 is the first with LASER. in frmhead, and every entry from here up to 48 keeps
        ' that value.
        setup_style(29) = "LASER."
        setup_serial(29) = 29
        setup_question(29) = "LABEL FOR LEDGERS"
        setup_fldname(29) = ""
        setup_answer(29) = "D.M.P.,LASER."
        setup_Defaultans(29) = "LABEL FOR LEDGERS"
        '---------------------------------------------------------------
        '---------------------------------------------------------------
        setup_Type(30) = "DEFAULT"
        setup_style(30) = "LASER."
        setup_serial(30) = 30
        setup_question(30) = "BANK LATER"
        setup_fldname(30) = ""
        setup_answer(30) = "D.M.P.,LASER."
        setup_Defaultans(30) = "BANK LATER"
        '---------------------------------------------------------------
        '---------------------------------------------------------------
        setup_Type(31) = "DEFAULT"
        setup_style(31) = "LASER."
        setup_serial(31) = 31
        setup_question(31) = "COVER NOTE"
        setup_fldname(31) = ""
        setup_answer(31) = "D.M.P.,LASER."
        setup_Defaultans(31) = "COVER NOTE"
        '---------------------------------------------------------------
        '---------------------------------------------------------------
        setup_Type(32) = "DEFAULT"
        setup_style(32) = "LASER."
        setup_serial(32) = 32
        setup_question(32) = "JOB FORMAT FOR PATIENT POWER FROM CRM"
        setup_fldname(32) = ""
        setup_answer(32) = "D.M.P.,LASER."
        setup_Defaultans(32) = "JOB CARD"
        '---------------------------------------------------------------
        '---------------------------------------------------------------
        setup_Type(33) = "DEFAULT"
        setup_style(33) = "LASER."
        setup_serial(33) = 33
        setup_question(33) = "VOUCHER FORMAT"
        setup_fldname(33) = ""
        setup_answer(33) = "D.M.P.,LASER."
        setup_Defaultans(33) = "VOUCHER FORMAT"
        ''---------------------------------------------------------------
        ''---------------------------------------------------------------
        Dim lno As Integer = 33
        lno = lno + 1
        setup_Type(lno) = "DEFAULT"
        setup_style(lno) = "LASER."
        ' Setting the serial from lno keeps sno equal to the entry's position. For example, ADVISE
        ' FORMAT is written at index 34 with sno 34.
        setup_serial(lno) = lno
        setup_question(lno) = "ADVISE FORMAT"
        setup_fldname(lno) = ""
        setup_answer(lno) = "D.M.P.,LASER."
        setup_Defaultans(lno) = "ADVISE FORMAT"
        '---------------------------------------------------------------
        '---------------------------------------------------------------
        lno = lno + 1
        setup_Type(lno) = "DEFAULT"
        setup_style(lno) = "LASER."
        setup_serial(lno) = lno
        setup_question(lno) = "RECEIPT FORMAT"
        setup_fldname(lno) = ""
        setup_answer(lno) = "D.M.P.,LASER."
        setup_Defaultans(lno) = "RECEIPT FORMAT"
        '---------------------------------------------------------------
        '---------------------------------------------------------------
        lno = lno + 1
        setup_Type(lno) = "DEFAULT"
        setup_style(lno) = "LASER."
        setup_serial(lno) = lno
        setup_question(lno) = "ADMISSION FORM FORMAT"
        setup_fldname(lno) = ""
        setup_answer(lno) = "D.M.P.,LASER."
        setup_Defaultans(lno) = "ADMISSION FORM"
        '---------------------------------------------------------------
        '---------------------------------------------------------------
        lno = lno + 1
        setup_Type(lno) = "DEFAULT"
        setup_style(lno) = "LASER."
        setup_serial(lno) = lno
        setup_question(lno) = "OPD RECEIPT FORMAT"
        setup_fldname(lno) = ""
        setup_answer(lno) = "D.M.P.,LASER."
        ' Entries 37 to 40, the OPD and IPD receipt and prescription formats, all share OPD IPD
        ' FORMAT in misc2.
        setup_Defaultans(lno) = "OPD IPD FORMAT"
        '---------------------------------------------------------------
        '---------------------------------------------------------------
        lno = lno + 1
        setup_Type(lno) = "DEFAULT"
        setup_style(lno) = "LASER."
        setup_serial(lno) = lno
        setup_question(lno) = "OPD PRESCRIPTION FORMAT"
        setup_fldname(lno) = ""
        setup_answer(lno) = "D.M.P.,LASER."
        setup_Defaultans(lno) = "OPD IPD FORMAT"
        '---------------------------------------------------------------
        '---------------------------------------------------------------
        lno = lno + 1
        setup_Type(lno) = "DEFAULT"
        setup_style(lno) = "LASER."
        setup_serial(lno) = lno
        setup_question(lno) = "IPD RECEIPT FORMAT"
        setup_fldname(lno) = ""
        setup_answer(lno) = "D.M.P.,LASER."
        setup_Defaultans(lno) = "OPD IPD FORMAT"
        '---------------------------------------------------------------
        '---------------------------------------------------------------
        lno = lno + 1
        setup_Type(lno) = "DEFAULT"
        setup_style(lno) = "LASER."
        setup_serial(lno) = lno
        setup_question(lno) = "IPD PRESCRIPTION FORMAT"
        setup_fldname(lno) = ""
        setup_answer(lno) = "D.M.P.,LASER."
        setup_Defaultans(lno) = "OPD IPD FORMAT"
        '---------------------------------------------------------------
        '---------------------------------------------------------------
        lno = lno + 1
        setup_Type(lno) = "DEFAULT"
        setup_style(lno) = "LASER."
        setup_serial(lno) = lno
        setup_question(lno) = "SALE BILL SECOND FORMAT"
        setup_fldname(lno) = ""
        setup_answer(lno) = "D.M.P.,LASER."
        ' The SECOND FORMAT entries take the same misc2 value as their counterparts: INVOICE for
        ' the sale bill, CHALLAN for the challan and ESTIMATE for the other issue.
        setup_Defaultans(lno) = "INVOICE"
        '---------------------------------------------------------------
        '---------------------------------------------------------------
        lno = lno + 1
        setup_Type(lno) = "DEFAULT"
        setup_style(lno) = "LASER."
        setup_serial(lno) = lno
        setup_question(lno) = "SALE CHALLAN SECOND FORMAT"
        setup_fldname(lno) = ""
        setup_answer(lno) = "D.M.P.,LASER."
        setup_Defaultans(lno) = "CHALLAN"
        '---------------------------------------------------------------
        '---------------------------------------------------------------
        lno = lno + 1
        setup_Type(lno) = "DEFAULT"
        setup_style(lno) = "LASER."
        setup_serial(lno) = lno
        setup_question(lno) = "OTHER ISSUE SECOND FORMAT"
        setup_fldname(lno) = ""
        setup_answer(lno) = "D.M.P.,LASER."
        setup_Defaultans(lno) = "ESTIMATE"
        '---------------------------------------------------------------'
        lno = lno + 1
        '---------------------------------------------------------------'
        setup_Type(lno) = "DEFAULT"
        setup_style(lno) = "LASER."
        setup_serial(lno) = lno
        setup_question(lno) = "PRICE DIFF. SALE DEBIT NOTE FORMAT"
        setup_fldname(lno) = ""
        setup_answer(lno) = "D.M.P.,LASER."
        ' Entries 44 to 47, the price-difference note formats, all map to INVOICE.
        setup_Defaultans(lno) = "INVOICE"
        '---------------------------------------------------------------'
        lno = lno + 1
        '---------------------------------------------------------------'
        setup_Type(lno) = "DEFAULT"
        setup_style(lno) = "LASER."
        setup_serial(lno) = lno
        setup_question(lno) = "PRICE DIFF. SALE CREDIT NOTE FORMAT"
        setup_fldname(lno) = ""
        setup_answer(lno) = "D.M.P.,LASER."
        setup_Defaultans(lno) = "INVOICE"
        '---------------------------------------------------------------'
        lno = lno + 1
        '---------------------------------------------------------------'
        setup_Type(lno) = "DEFAULT"
        setup_style(lno) = "LASER."
        setup_serial(lno) = lno
        setup_question(lno) = "PRICE DIFF. PURCHASE DEBIT NOTE FORMAT"
        setup_fldname(lno) = ""
        setup_answer(lno) = "D.M.P.,LASER."
        setup_Defaultans(lno) = "INVOICE"
        '---------------------------------------------------------------'
        lno = lno + 1
        '---------------------------------------------------------------'
        setup_Type(lno) = "DEFAULT"
        setup_style(lno) = "LASER."
        setup_serial(lno) = lno
        setup_question(lno) = "PRICE DIFF. PURCHASE DEBIT NOTE FORMAT"
        setup_fldname(lno) = ""
        setup_answer(lno) = "D.M.P.,LASER."
        setup_Defaultans(lno) = "INVOICE"
        '---------------------------------------------------------------'
        '---------------------------------------------------------------
        lno = lno + 1
        '---------------------------------------------------------------
        setup_Type(lno) = "DEFAULT"
        ' This entry sits at index 48, the top bound set by ReDim(48), and brings the count to the
        ' 48 that update_Default_Format_name tests and inserts. One more increment and assignment
        ' would raise IndexOutOfRangeException.
        setup_style(lno) = "LASER."
        setup_serial(lno) = lno
        setup_question(lno) = "WELSAVEL BILLING CASH TOKEN FORMAT"
        setup_fldname(lno) = ""
        setup_answer(lno) = "D.M.P.,LASER."
        setup_Defaultans(lno) = "INVOICE"
        '---------------------------------------------------------------
    End Sub
    '====================================================
End Module
