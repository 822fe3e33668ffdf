' Loads a stored voucher into a working table and a grid, and issues the next voucher number for
' the receipt, payment and journal books. VoucherModify reads the voucher's book letter and type
' into meVoucherBook and meVoucherType. VoucherModify_LoadList then copies the voucher's lines
' into the table named by tempVoucherFileName, and VoucherModify_GridUpdate reads that table back
' into DGV, the header text boxes and the debit and credit totals. GetVchNo_VoucherType uses
' meVoucherBook to find or create a series row in supportall. DGV_SelectionChanged keeps the
' row-editing text boxes laid over the grid row chosen by di.
Imports System.Data.OleDb

Partial Public Class AccountSingleEntryForm
    Inherits System.Windows.Forms.Form

    Public WithEvents txtVchNo As System.Windows.Forms.TextBox
    Public WithEvents txtCode As System.Windows.Forms.TextBox

    ''' <summary>
    ''' VoucherModify sets meVoucherBook to a book name such as RECEIPT or PAYMENT, and
    ''' GetVchNo_VoucherType reads it. meVoucherType is "I" or "A", and only "A" makes
    ''' VoucherModify_GridUpdate copy vchno into txtSalMan.
    ''' </summary>
    Public meVoucherBook, meVoucherType As String
    ''' <summary>
    ''' Concatenated straight into the SQL text, so it must name an existing table before
    ''' VoucherModify_LoadList or VoucherModify_GridUpdate runs.
    ''' </summary>
    Public tempVoucherFileName As String

    ''' <summary>
    ''' Row index that DGV_SelectionChanged forces the current cell to, so it must be a valid row of
    ''' DGV.
    ''' </summary>
    Public di As Short
    ''' <summary>
    ''' Row index left by the previous DGV_SelectionChanged call, compared with the new current row
    ''' to tell an upward move from a downward one.
    ''' </summary>
    Dim xx As Short
    ''' <summary>
    ''' Selects the "cd" cell of row di and moves every editing box to that row's on-screen
    ''' position. The offset is the row's distance from the first visible row times 22 pixels, so
    ''' scrolling shifts the boxes along with the grid.
    ''' </summary>
    Private Sub DGV_SelectionChanged()
        DGV.CurrentCell = DGV.Rows(di).Cells("cd")
        If DGV.FirstDisplayedScrollingRowIndex > 0 Then 'agr scrollbar chal raha hai to
            If xx >= DGV.CurrentRow.Index Then  'Up Arrow pr dbane par
                ' Example: current row 5 with row 2 as the first visible row gives (5 - 2) * 22 =
                ' 66 pixels below DGV.Top. Val(CStr(...)) only turns the integer difference into a
                ' Double.
                txtCD.Top = DGV.Top + (Val(CStr(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex)) * 22)
                txtCode.Top = DGV.Top + (Val(CStr(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex)) * 22)
                txtDate.Top = DGV.Top + (Val(CStr(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex)) * 22)
                txtDebit.Top = DGV.Top + (Val(CStr(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex)) * 22)
                txtDebitShort.Top = DGV.Top + (Val(CStr(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex)) * 22)
                txtCredit.Top = DGV.Top + (Val(CStr(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex)) * 22)
                txtCreditShort.Top = DGV.Top + (Val(CStr(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex)) * 22)
                txtParty.Top = DGV.Top + (Val(CStr(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex)) * 22)
                txtVchNo.Top = DGV.Top + (Val(CStr(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex)) * 22)
            Else
                txtCD.Top = DGV.Top + (Val(CStr(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex)) * 22)
                txtCode.Top = DGV.Top + (Val(CStr(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex)) * 22)
                txtDate.Top = DGV.Top + (Val(CStr(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex)) * 22)
                txtDebit.Top = DGV.Top + (Val(CStr(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex)) * 22)
                txtDebitShort.Top = DGV.Top + (Val(CStr(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex)) * 22)
                txtCredit.Top = DGV.Top + (Val(CStr(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex)) * 22)
                txtCreditShort.Top = DGV.Top + (Val(CStr(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex)) * 22)
                txtParty.Top = DGV.Top + (Val(CStr(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex)) * 22)
                txtVchNo.Top = DGV.Top + (Val(CStr(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex)) * 22)
            End If
        Else
            If xx >= DGV.CurrentRow.Index Then
                txtCD.Top = DGV.Top + (Val(CStr(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex)) * 22)
                txtCode.Top = DGV.Top + (Val(CStr(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex)) * 22)
                txtDate.Top = DGV.Top + (Val(CStr(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex)) * 22)
                txtDebit.Top = DGV.Top + (Val(CStr(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex)) * 22)
                txtDebitShort.Top = DGV.Top + (Val(CStr(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex)) * 22)
                txtCredit.Top = DGV.Top + (Val(CStr(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex)) * 22)
                txtCreditShort.Top = DGV.Top + (Val(CStr(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex)) * 22)
                txtParty.Top = DGV.Top + (Val(CStr(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex)) * 22)
                txtVchNo.Top = DGV.Top + (Val(CStr(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex)) * 22)
            ElseIf DGV.CurrentRow.Index >= 1 Then ''Down Arrow pr dbane par
                txtCD.Top = DGV.Top + (Val(CStr(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex)) * 22)
                txtCode.Top = DGV.Top + (Val(CStr(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex)) * 22)
                txtDate.Top = DGV.Top + (Val(CStr(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex)) * 22)
                txtDebit.Top = DGV.Top + (Val(CStr(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex)) * 22)
                txtDebitShort.Top = DGV.Top + (Val(CStr(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex)) * 22)
                txtCredit.Top = DGV.Top + (Val(CStr(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex)) * 22)
                txtCreditShort.Top = DGV.Top + (Val(CStr(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex)) * 22)
                txtParty.Top = DGV.Top + (Val(CStr(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex)) * 22)
                txtVchNo.Top = DGV.Top + (Val(CStr(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex)) * 22)
            Else
                ' Here the current row can only be row 0, so the boxes sit at the grid's top edge,
                ' which is what the formula also gives for row 0.
                txtCD.Top = DGV.Top
                txtCode.Top = DGV.Top
                txtDate.Top = DGV.Top
                txtDebit.Top = DGV.Top
                txtDebitShort.Top = DGV.Top
                txtCredit.Top = DGV.Top
                txtCreditShort.Top = DGV.Top
                txtParty.Top = DGV.Top
                txtVchNo.Top = DGV.Top
            End If
        End If

        ' Stored after the move so the next call compares against this row.
        xx = DGV.CurrentRow.Index
    End Sub
    ''' <summary>
    ''' Running credit and debit totals, reset to zero and rebuilt by each VoucherModify_GridUpdate
    ''' call.
    ''' </summary>
    Dim ctot As Double
    Dim dtot As Double
    Dim vchno As String
    ''' <summary>
    ''' Returns the next voucher number as a string for the current book. Any exception is shown in
    ''' a message box, and the function then returns whatever the local vchno held, which may still
    ''' be empty.
    ''' </summary>
    Private Function GetVchNo_VoucherType() As String
        Dim vchno As String = String.Empty
        Try
            Dim OleDbcon As New System.Data.OleDb.OleDbConnection
            OleDbcon.ConnectionString = connectionString
            OleDbcon.Open()
            ' Maps the book to its series code in supportall. Any book other than RECEIPT, PAYMENT
            ' or JOURNAL gives an empty code.
            Dim sgcode As String = IIf(meVoucherBook = "RECEIPT", "RECSER", IIf(meVoucherBook = "PAYMENT", "PAYSER", IIf(meVoucherBook = "JOURNAL", "JOUSER", "")))
            Dim cmdtext = "select * from supportall WHERE sgcode='" + sgcode + "'"
            Dim da As New OleDbDataAdapter(cmdtext, OleDbcon)
            Dim ds As New DataSet()
            da.Fill(ds, "support")
            ' An existing series row stores the last number used in a column for each book.
            ' Example: pvoucher "41" for PAYMENT gives Val = 41, and adding 1 returns "42". Only
            ' the first matching row is read.
            If ds.Tables("support").Rows.Count > 0 Then
                If meVoucherBook = "RECEIPT" Then
                    vchno = Val(ds.Tables("support").Rows(0).Item("rvoucher").ToString)
                ElseIf meVoucherBook = "PAYMENT" Then
                    vchno = Val(ds.Tables("support").Rows(0).Item("pvoucher").ToString)
                ElseIf meVoucherBook = "JOURNAL" Then
                    vchno = Val(ds.Tables("support").Rows(0).Item("jvoucher").ToString)
                End If
                vchno = CDbl(vchno) + 1
            Else
                ' No series row exists yet. A new row is inserted whose code is one more than the
                ' highest numeric code found for this series, or "1" if none is found, and this
                ' first voucher is numbered "1".
                Dim maxcode As String = String.Empty
                ' The server database sorts with cast(code as int) and the local one with
                ' val(code). Both sort numerically, so "10" ranks above "9".
                If DataFrom = "server" Then
                    cmdtext = "select top 1 code from supportall WHERE sgcode='" + sgcode + "' order by cast(code as int) desc"
                Else
                    cmdtext = "select top 1 code from supportall WHERE sgcode='" + sgcode + "' order by val(code) desc"
                End If
                Dim da1 As New OleDbDataAdapter(cmdtext, OleDbcon)
                ds = New DataSet()
                da1.Fill(ds, "support")
                If ds.Tables("support").Rows.Count > 0 Then
                    maxcode = Val(ds.Tables("support").Rows(0).Item("code").ToString) + 1
                Else
                    maxcode = "1"
                End If
                ' OleDb binds the ? markers by position, so the three AddWithValue calls must stay
                ' in the column order sgcode, sname, code. parnam is always written as '1'.
                cmdtext = "insert into supportall(sgcode,parnam,sname,code) values(?,'1',?,?)"
                Dim command As New OleDbCommand(cmdtext, OleDbcon)
                command.Parameters.AddWithValue("@sgcode", sgcode)
                command.Parameters.AddWithValue("@sname", meVoucherBook)
                command.Parameters.AddWithValue("@code", maxcode)
                command.ExecuteNonQuery()
                vchno = "1"
            End If
            OleDbcon.Close()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        Return vchno
    End Function

    ''' <summary>
    ''' Reads the book and type of the given voucher number into meVoucherBook and meVoucherType. If
    ''' no row matches, both keep their earlier values.
    ''' </summary>
    Public Sub VoucherModify(ByVal voucherNo As Double)
        Dim OleDbCon As New System.Data.OleDb.OleDbConnection
        OleDbCon.ConnectionString = connectionString
        OleDbCon.Open()
        Dim strsql As String
        strsql = "select book,type from vouchers WHERE voucher=" & voucherNo
        Dim oleDbAdapter As New OleDbDataAdapter(strsql, OleDbCon)
        Dim oleDbds As New DataSet
        oleDbAdapter.Fill(oleDbds, "voucher")
        OleDbCon.Close()
        Dim dr As DataRow
        If oleDbds.Tables("voucher").Rows.Count > 0 Then
            dr = oleDbds.Tables("voucher").Rows(0)
            ' Book letters map to names: R receipt, P payment, J journal, C contra, D debit note,
            ' E credit note, S sales, A purchase. Any other letter gives an empty name. Only the
            ' first returned row is used.
            meVoucherBook = IIf(dr.Item("book") = "R", "RECEIPT", IIf(dr.Item("book") = "P", "PAYMENT", IIf(dr.Item("book") = "J", "JOURNAL", IIf(dr.Item("book") = "C", "CONTRA", IIf(dr.Item("book") = "D", "DEBIT NOTE", IIf(dr.Item("book") = "E", "CREDIT NOTE", IIf(dr.Item("book") = "S", "SALES", IIf(dr.Item("book") = "A", "PURCHASE", ""))))))))
            ' A trimmed type longer than one character becomes "I"; one character or blank becomes
            ' "A".
            meVoucherType = IIf(Len(Trim(dr.Item("type"))) > 1, "I", "A")
        End If
    End Sub
    ''' <summary>
    ''' Appends every line of the voucher to the working table, in e_no order, with pname taken from
    ''' the ledger name. The inner join on l.id = v.pcode skips any line whose pcode has no
    ''' ledgername row.
    ''' </summary>
    Public Sub VoucherModify_LoadList(ByVal voucherNo As Double)
        Dim OleDbCon As New System.Data.OleDb.OleDbConnection
        OleDbCon.ConnectionString = connectionString
        OleDbCon.Open()
        Dim strsql As String = String.Empty
        Dim oleDbds As New DataSet
        strsql = "Select v.*,l.lname from vouchers v,ledgername l where v.voucher=" & voucherNo & " and l.id=v.pcode order by v.e_no"
        Dim oleDbAdapter As New OleDbDataAdapter(strsql, OleDbCon)
        oleDbds = New DataSet
        oleDbAdapter.Fill(oleDbds, "vch")

        Dim oleDbCommand As OleDbCommand
        For Each DRow As DataRow In oleDbds.Tables("vch").Rows
            oleDbCommand = New OleDbCommand
            oleDbCommand.Connection = OleDbCon
            ' The sixteen ? markers are bound by position, so the AddWithValue calls below must
            ' follow the column list exactly.
            oleDbCommand.CommandText = "insert into " + tempVoucherFileName + "(e_date,vchno,voucher,pcode,pname,pcode1,book,type,cd,remark,remark1,eno,e_no,ceby,debit,credit) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
            oleDbCommand.Parameters.AddWithValue("@e_date", DRow.Item("e_date"))
            oleDbCommand.Parameters.AddWithValue("@vchno", DRow.Item("vchno"))
            oleDbCommand.Parameters.AddWithValue("@voucher", DRow.Item("voucher"))
            oleDbCommand.Parameters.AddWithValue("@pcode", DRow.Item("pcode"))
            oleDbCommand.Parameters.AddWithValue("@pname", DRow.Item("lname"))
            oleDbCommand.Parameters.AddWithValue("@pcode1", DRow.Item("pcode1"))
            oleDbCommand.Parameters.AddWithValue("@book", DRow.Item("book"))
            oleDbCommand.Parameters.AddWithValue("@type", DRow.Item("type"))
            oleDbCommand.Parameters.AddWithValue("@cd", DRow.Item("cd"))
            oleDbCommand.Parameters.AddWithValue("@remark", DRow.Item("remark"))
            oleDbCommand.Parameters.AddWithValue("@remark1", DRow.Item("remark1"))
            oleDbCommand.Parameters.AddWithValue("@eno", DRow.Item("eno"))
            oleDbCommand.Parameters.AddWithValue("@e_no", DRow.Item("e_no"))
            oleDbCommand.Parameters.AddWithValue("@ceby", DRow.Item("ceby"))
            oleDbCommand.Parameters.AddWithValue("@debit", DRow.Item("debit"))
            oleDbCommand.Parameters.AddWithValue("@credit", DRow.Item("credit"))
            oleDbCommand.ExecuteNonQuery()
        Next
        OleDbCon.Close()
    End Sub
    ''' <summary>
    ''' Rebuilds DGV from the working table and recomputes the totals. It reads meVoucherType, so
    ''' VoucherModify should run first for the sales-man box to follow the loaded voucher.
    ''' </summary>
    Public Sub VoucherModify_GridUpdate()
        Dim OleDbCon As New System.Data.OleDb.OleDbConnection
        OleDbCon.ConnectionString = connectionString
        OleDbCon.Open()
        Try
            Dim strsql As String = String.Empty
            Dim oleDbds As New DataSet
            ' Sorting by e_no and then eno fixes the row order of the grid.
            strsql = "Select * from " + tempVoucherFileName + " order by e_no,eno"
            Dim oleDbAdapter As New OleDbDataAdapter(strsql, OleDbCon)
            oleDbAdapter.Fill(oleDbds, "vch")

            ' Clearing the grid and the totals first stops a repeated call from doubling rows or
            ' sums.
            DGV.Rows.Clear()
            ctot = 0
            dtot = 0
            Dim DRow As DataRow
            For i As Integer = 0 To oleDbds.Tables("vch").Rows.Count - 1 Step 1
                DRow = oleDbds.Tables("vch").Rows(i)
                DGV.Rows.Add()
                DGV("cd", DGV.Rows.Count - 1).Value = DRow.Item("cd")
                DGV("vchno", DGV.Rows.Count - 1).Value = DRow.Item("vchno")
                DGV("voucher", DGV.Rows.Count - 1).Value = DRow.Item("voucher")
                DGV("e_date", DGV.Rows.Count - 1).Value = DRow.Item("e_date")
                DGV("pcode", DGV.Rows.Count - 1).Value = DRow.Item("pcode")
                DGV("pcode1", DGV.Rows.Count - 1).Value = DRow.Item("pcode1")
                DGV("book", DGV.Rows.Count - 1).Value = DRow.Item("book")
                DGV("type", DGV.Rows.Count - 1).Value = DRow.Item("type")
                DGV("pname", DGV.Rows.Count - 1).Value = DRow.Item("pname")
                ' A positive amount is shown with Setting.Deci decimals, and zero or negative
                ' shows blank. Example: with Deci = 2, a debit of 150 becomes "150.00", and a
                ' debit of 0 leaves the cell empty.
                DGV("debit", DGV.Rows.Count - 1).Value = IIf(Val(DRow.Item("debit")) > 0, Format(DRow.Item("debit"), "0." + New String("0"c, Setting.Deci)), "")
                DGV("credit", DGV.Rows.Count - 1).Value = IIf(Val(DRow.Item("credit")) > 0, Format(DRow.Item("credit"), "0." + New String("0"c, Setting.Deci)), "")
                DGV("remark", DGV.Rows.Count - 1).Value = DRow.Item("remark")
                DGV("remark1", DGV.Rows.Count - 1).Value = DRow.Item("remark1")
                DGV("e_no", DGV.Rows.Count - 1).Value = DRow.Item("e_no")
                DGV("eno", DGV.Rows.Count - 1).Value = DRow.Item("eno")
                DGV("ceby", DGV.Rows.Count - 1).Value = DRow.Item("ceby")
                DGV("cedt", DGV.Rows.Count - 1).Value = DRow.Item("cedt")
                DGV("cmby", DGV.Rows.Count - 1).Value = DRow.Item("cmby")
                DGV("cmbdt", DGV.Rows.Count - 1).Value = DRow.Item("cmbdt")
                ' These header boxes are overwritten on every pass, so they end up holding the
                ' last row's date, voucher number and remarks.
                txtDate.Text = Format(DRow.Item("e_date"), "dd-MM-yyyy")
                If meVoucherType = "A" Then
                    txtSalMan.Text = DRow.Item("vchno")
                End If

                txtRemark1.Text = DRow.Item("remark")
                txtRemark2.Text = DRow.Item("remark1")
                ' Sums use Val, so a credit of 0 still counts, even though its grid cell was left
                ' blank.
                ctot += Val(DRow.Item("credit"))
                dtot += Val(DRow.Item("debit"))
            Next
            ' The totals always use two decimals, whatever Setting.Deci is. Example: debits of 100
            ' and 50.5 show as "150.50".
            lblTotalDr.Text = Format(Val(CStr(dtot)), "0.00")
            lblTotalCr.Text = Format(Val(CStr(ctot)), "0.00")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        ' Placed after the Try block so the connection is closed whether or not an exception was
        ' caught.
        OleDbCon.Close()
    End Sub
End Class
