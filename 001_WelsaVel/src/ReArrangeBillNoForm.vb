''' <summary>
''' Renumbers or re-prefixes bill numbers for sales or jobs, or voucher numbers for one book or the
''' output GST entries, across the tables that store them. meLoadas selects voucher mode when it is
''' "voucher" and bill mode otherwise. The load handler sets the heading and default book from that
''' mode, the key handlers offer the valid choices and move focus, and btnOK_Click picks one of four
''' workers by matching txtTask and txtType exactly. Each worker shows the wait form, reads the
''' matching rows ordered by date and then by current number, and writes a new number for each row
''' built from txtSearies, txtLength and txtAddChange. Only _Do runs its writes in one transaction
''' that rolls back on failure; the other workers write row by row on an open connection.
''' </summary>
Public Class ReArrangeBillNoForm

    ''' <summary>
    ''' Read by every handler that branches on mode: the exact value "voucher" selects voucher mode,
    ''' and any other value, Nothing included, selects bill mode. Set it before the form loads so
    ''' the heading and default book match.
    ''' </summary>
    Public meLoadas As String

    ''' <summary>
    ''' Attaches the form to MainMdi as an MDI child and shows mainform; btnCancel_Click later
    ''' re-enables and focuses that same form.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub ReArrangeBillNoForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The form gets a fixed size and is centred in the area given by mainWidth and
        ' mainheight2. The division yields a Double that is rounded into Left, so with mainWidth
        ' 1024 the left edge is (1024 - 577) / 2 = 223.5, stored as 224.
        Me.Width = 577
        Me.Height = 427
        Me.Left = (mainWidth - Me.Width) / 2
        Me.Top = (mainheight2 - Me.Height) / 2
        ' Voucher mode starts on the receipt book because _Do_Voucher and _Do_uPDATE_Voucher pick
        ' their query from txtDoFor; bill mode keeps the designer value of txtDoFor.
        If meLoadas = "voucher" Then
            Label2.Text = "UPDATE MY VOUCHER NUMBER"
            txtDoFor.Text = "RECEIPT"
        Else
            Label2.Text = "UPDATE MY BILL NUMBER"
        End If
    End Sub

    ''' <summary>
    ''' Shared by every input box and both buttons: the focused control gets white text on blue, and
    ''' the Leave handler below restores blue on white. Sender is used late-bound, so any control
    ''' wired here must expose ForeColor and BackColor.
    ''' </summary>
    Private Sub txtAll_Enter(sender As Object, e As EventArgs) Handles txtSearies.Enter, txtDoFor.Enter, txtType.Enter, txtTask.Enter, txtAddChange.Enter, txtLength.Enter, btnOK.Enter, btnCancel.Enter
        sender.ForeColor = Color.WhiteSmoke
        sender.BackColor = Color.Blue
    End Sub

    Private Sub txtAddChange_Leave(sender As Object, e As EventArgs) Handles txtSearies.Leave, txtDoFor.Leave, txtType.Leave, txtTask.Leave, txtAddChange.Leave, txtLength.Leave, btnOK.Leave, btnCancel.Leave
        sender.ForeColor = Color.Blue
        sender.BackColor = Color.WhiteSmoke
    End Sub

    ''' <summary>
    ''' The buttons are left out, so Enter on a button keeps its usual click. Escape runs the same
    ''' close path as Cancel, Enter moves forward with a Tab keystroke, and Up moves back with
    ''' Shift+Tab, so the boxes can be filled in tab order from the keyboard alone.
    ''' </summary>
    Private Sub txtAddChange_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSearies.KeyDown, txtDoFor.KeyDown, txtType.KeyDown, txtTask.KeyDown, txtAddChange.KeyDown, txtLength.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnCancel_Click(btnCancel, New System.EventArgs())
            Exit Sub
        End If
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send("{Tab}")
            Exit Sub
        End If
        If e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Both modes pass the same two task names, and btnOK_Click acts only when txtTask holds
    ''' exactly one of them.
    ''' </summary>
    Private Sub txtTask_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTask.KeyPress
        If meLoadas = "voucher" Then
            ChangeTextForAll(Me, Asc(e.KeyChar), sender, "RE-ARRANGE,UPDATE")
        Else
            ChangeTextForAll(Me, Asc(e.KeyChar), sender, "RE-ARRANGE,UPDATE")
        End If
    End Sub

    ''' <summary>
    ''' These choices must match the names the workers test in txtDoFor. The seven voucher-mode
    ''' names select a query in _Do_Voucher and _Do_uPDATE_Voucher, and "SALE" or "JOB" select the
    ''' query in _Do.
    ''' </summary>
    Private Sub txtDoFor_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDoFor.KeyPress
        If meLoadas = "voucher" Then
            ChangeTextForAll(Me, Asc(e.KeyChar), sender, "RECEIPT,PAYMENT,JOURNAL,CONTRA,DEBIT NOTE,CREDIT NOTE,OUTPUT GST ENTRY NO")
        Else
            ChangeTextForAll(Me, Asc(e.KeyChar), sender, "SALE,JOB")
        End If
    End Sub


    ''' <summary>
    ''' The form is disabled while a worker runs, so no second click or keystroke can start another
    ''' pass. Any combination other than the four exact matches below does nothing.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If meLoadas = "voucher" Then
            If txtTask.Text = "RE-ARRANGE" And txtType.Text = "UPDATE MY VOUCHER NUMBER" Then
                Enabled = False
                Call _Do_Voucher()
                Enabled = True
                txtTask.Focus()
                Exit Sub
            End If
            If txtTask.Text = "UPDATE" And txtType.Text = "UPDATE MY VOUCHER NUMBER" Then
                Enabled = False
                Call _Do_uPDATE_Voucher()
                Enabled = True
                txtTask.Focus()
                Exit Sub
            End If
        Else
            If txtTask.Text = "RE-ARRANGE" And txtType.Text = "UPDATE MY BILL NUMBER" Then
                Enabled = False
                ' The Finally re-enables the form even when _Do rethrows after rolling back; focus
                ' returns to txtTask only when _Do succeeds.
                Try
                    Call _Do()
                Finally
                    Enabled = True
                End Try
                txtTask.Focus()
                Exit Sub
            End If
            If txtTask.Text = "UPDATE" And txtType.Text = "UPDATE MY BILL NUMBER" Then
                Enabled = False
                Call _Do_uPDATE()
                Enabled = True
                txtTask.Focus()
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Restores the main form before closing this one: loadframe runs first, then mainform is
    ''' re-enabled, activated and given focus on its Button0, and the report shadow form is closed
    ''' along with this form.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Call loadframe()
        mainform.Enabled = True
        mainform.Activate()
        mainform.Buttons.Button0.Focus()
        ReportShadowForm.Close()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Renumbers sale bills or job challans from 1 in date order. All rows are read before the
    ''' transaction begins and every update then runs inside it, so any failure rolls the whole pass
    ''' back and rethrows, and a partial renumbering is never committed.
    ''' </summary>
    Private Sub _Do()
        pleasewaitform.lblMsg1.Text = txtTask.Text
        pleasewaitform.lblMsg2.Text = "In Progress"
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        Me.Refresh()
        pleasewaitform.Refresh()
        Dim mainConnection As New OleDb.OleDbConnection
        mainConnection.ConnectionString = connectionString
        Dim mainTrans As OleDb.OleDbTransaction = Nothing
        Try
        mainConnection.Open()
        Dim mainCommamd As OleDb.OleDbCommand
        mainCommamd = New OleDb.OleDbCommand
        mainCommamd.Connection = mainConnection
        If txtDoFor.Text = "SALE" Then
            ' Ordering is by calendar day and then by the current number, so time of day is
            ' ignored and bills of the same day follow their existing numbers.
            mainCommamd.CommandText = "select vcn,date,voucher from mdis where type='S' and account='Y' order by year(date),month(date),day(date),VCN "
        ElseIf txtDoFor.Text = "JOB" Then
            ' A job keeps its number in challan (vcn is empty), as in transactionform's challan renumbering.
            mainCommamd.CommandText = "select challan AS vcn,challan,chdate,voucher from mdis where type='J' and account='N' order by year(chdate),month(chdate),day(chdate),challan "
        End If
        Dim mainDA As New OleDb.OleDbDataAdapter(mainCommamd)
        Dim mainDT As DataTable = New DataTable
        mainDA.Fill(mainDT)
        ' The transaction begins only after Fill has buffered every row, so the loop works from
        ' the old numbers and the updates cannot disturb it.
        mainTrans = mainConnection.BeginTransaction()
        Dim NewVcn As String = String.Empty
        Dim SerialNo As Double = 1
        ' Each row gets the next serial. Example: txtSearies "S/", txtLength "4" and the seventh
        ' row give Format(7, "0000") = "0007", so the new number is "S/0007". Val ignores trailing
        ' non-digits, so a length of "4x" also pads to four.
        For Each _DTROW As DataRow In mainDT.Rows
            If txtDoFor.Text = "JOB" Then
                If SerialNo = 1 Then NewVcn = _DTROW("challan")
                NewVcn = txtSearies.Text & Format(SerialNo, New String("0", Val(txtLength.Text)))
            Else
                NewVcn = txtSearies.Text & Format(SerialNo, New String("0", Val(txtLength.Text)))
            End If

            mainCommamd = New OleDb.OleDbCommand
            ' The "and vcn=?" guard updates the bill only while it still holds the number that was
            ' read. The same new number is then copied to dis, vouchers.remark, pendings and pend
            ' for that voucher, so every table that stores it stays in step.
            mainCommamd.CommandText = "UPDATE mdis SET transfer='',vcn=? where voucher=" & _DTROW("voucher") & " and vcn=?"
            ' For jobs the mdis update targets challan instead, which matches the challan value
            ' read into the vcn column.
            If txtDoFor.Text = "JOB" Then mainCommamd.CommandText = "UPDATE mdis SET transfer='',challan=? where voucher=" & _DTROW("voucher") & " and challan=?"
            mainCommamd.Parameters.AddWithValue("@newvcn", NewVcn)
            mainCommamd.Parameters.AddWithValue("@vcn", _DTROW("vcn"))
            mainCommamd.Connection = mainConnection
            mainCommamd.Transaction = mainTrans
            mainCommamd.ExecuteNonQuery()

            mainCommamd = New OleDb.OleDbCommand
            mainCommamd.Connection = mainConnection
            mainCommamd.Transaction = mainTrans
            mainCommamd.CommandText = "UPDATE dis SET vcn=? where voucher=" & _DTROW("voucher") & " and vcn=?"
            mainCommamd.Parameters.AddWithValue("@newvcn", NewVcn)
            mainCommamd.Parameters.AddWithValue("@vcn", _DTROW("vcn"))
            mainCommamd.ExecuteNonQuery()

            mainCommamd = New OleDb.OleDbCommand
            mainCommamd.Connection = mainConnection
            mainCommamd.Transaction = mainTrans
            ' vouchers keeps the bill number in remark, and ordno1 is cleared here just as
            ' transfer is cleared on mdis.
            mainCommamd.CommandText = "UPDATE vouchers SET ordno1='',remark = ? where voucher=" & _DTROW("voucher")
            mainCommamd.Parameters.AddWithValue("@remark", NewVcn)
            mainCommamd.ExecuteNonQuery()

            mainCommamd = New OleDb.OleDbCommand
            mainCommamd.Connection = mainConnection
            mainCommamd.Transaction = mainTrans
            mainCommamd.CommandText = "update pendings set vcn=? where voucher=" & _DTROW("voucher")
            mainCommamd.Parameters.AddWithValue("@vcn", NewVcn)
            mainCommamd.ExecuteNonQuery()

            mainCommamd = New OleDb.OleDbCommand
            mainCommamd.Connection = mainConnection
            mainCommamd.Transaction = mainTrans
            ' pend rows whose adjvoucher points at this voucher also take the new number, not only
            ' the rows of the voucher itself.
            mainCommamd.CommandText = "update pend set vcn=? where voucher=" & _DTROW("voucher") & " or adjvoucher=" & _DTROW("voucher")
            mainCommamd.Parameters.AddWithValue("@vcn", NewVcn)
            mainCommamd.ExecuteNonQuery()
            SerialNo = SerialNo + 1
        Next
        mainTrans.Commit()
        ' mainTrans is set to Nothing once committed, so the Catch only ever rolls back a
        ' transaction that is still open.
        mainTrans = Nothing
        Catch
        If mainTrans IsNot Nothing Then mainTrans.Rollback()
        Throw
        Finally
        ' This runs on success and failure alike, so the connection and wait forms are closed even
        ' when the error is rethrown to btnOK_Click.
        mainConnection.Close()

        pleasewaitform.Close()
        WaitShadow.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Replaces the leading txtSearies text of each sale bill number with txtAddChange, or puts
    ''' txtAddChange in front of every number when txtSearies is blank. It updates the same five
    ''' tables as _Do and reads only type 'S' rows, whatever txtDoFor holds.
    ''' </summary>
    Private Sub _Do_uPDATE()
        pleasewaitform.lblMsg1.Text = txtTask.Text
        pleasewaitform.lblMsg2.Text = "In Progress"
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        Me.Refresh()
        pleasewaitform.Refresh()
        Dim mainConnection As New OleDb.OleDbConnection
        mainConnection.ConnectionString = connectionString
        mainConnection.Open()
        Dim mainCommamd As OleDb.OleDbCommand
        mainCommamd = New OleDb.OleDbCommand
        mainCommamd.Connection = mainConnection
        ' When a series is given, the SQL keeps only rows whose vcn begins with it, comparing the
        ' first Len(txtSearies) characters through SubstringCmd and passing the series as a
        ' parameter.
        mainCommamd.CommandText = "select vcn,date,voucher from mdis where type='S' and account='Y' " &
        IIf(txtSearies.Text.Trim.Length > 0, "AND " & SubstringCmd & "(vcn,1," & Len(txtSearies.Text) & ")=?", "") &
        " order by year(date),month(date),day(date),VCN "
        If txtSearies.Text.Trim.Length > 0 Then mainCommamd.Parameters.AddWithValue("@searies", txtSearies.Text)
        Dim mainDA As New OleDb.OleDbDataAdapter(mainCommamd)
        Dim mainDT As DataTable = New DataTable
        mainDA.Fill(mainDT)
        Dim NewVcn As String = String.Empty
        Dim SerialNo As Double = 1
        For Each _DTROW As DataRow In mainDT.Rows
            If txtSearies.Text.Trim.Length > 0 Then
                ' Example: txtSearies "A", txtAddChange "INV/" and vcn "A0012" take Mid from
                ' position 2, giving "0012", so the new number is "INV/0012". With txtSearies
                ' blank, the vcn "0012" also becomes "INV/0012".
                NewVcn = txtAddChange.Text & Mid(_DTROW("vcn"), Len(txtSearies.Text) + 1)
            Else
                NewVcn = txtAddChange.Text & _DTROW("vcn")
            End If
            mainCommamd = New OleDb.OleDbCommand
            ' As in _Do, the old-number guard limits the mdis and dis updates to rows still
            ' holding the number that was read, and the new number is then copied to the same
            ' dependent tables.
            mainCommamd.CommandText = "UPDATE mdis SET transfer='',vcn=? where voucher=" & _DTROW("voucher") & " and vcn=?"
            mainCommamd.Parameters.AddWithValue("@newvcn", NewVcn)
            mainCommamd.Parameters.AddWithValue("@vcn", _DTROW("vcn"))
            mainCommamd.Connection = mainConnection
            mainCommamd.ExecuteNonQuery()

            mainCommamd = New OleDb.OleDbCommand
            mainCommamd.Connection = mainConnection
            mainCommamd.CommandText = "UPDATE dis SET vcn=? where voucher=" & _DTROW("voucher") & " and vcn=?"
            mainCommamd.Parameters.AddWithValue("@newvcn", NewVcn)
            mainCommamd.Parameters.AddWithValue("@vcn", _DTROW("vcn"))
            mainCommamd.ExecuteNonQuery()

            mainCommamd = New OleDb.OleDbCommand
            mainCommamd.Connection = mainConnection
            mainCommamd.CommandText = "UPDATE vouchers SET ordno1='',remark = ? where voucher=" & _DTROW("voucher")
            mainCommamd.Parameters.AddWithValue("@remark", NewVcn)
            mainCommamd.ExecuteNonQuery()

            mainCommamd = New OleDb.OleDbCommand
            mainCommamd.Connection = mainConnection
            mainCommamd.CommandText = "update pendings set vcn=? where voucher=" & _DTROW("voucher")
            mainCommamd.Parameters.AddWithValue("@vcn", NewVcn)
            mainCommamd.ExecuteNonQuery()

            mainCommamd = New OleDb.OleDbCommand
            mainCommamd.Connection = mainConnection
            mainCommamd.CommandText = "update pend set vcn=? where voucher=" & _DTROW("voucher") & " or adjvoucher=" & _DTROW("voucher")
            mainCommamd.Parameters.AddWithValue("@vcn", NewVcn)
            mainCommamd.ExecuteNonQuery()
            SerialNo = SerialNo + 1
        Next
        mainConnection.Close()
        pleasewaitform.Close()
        WaitShadow.Close()
    End Sub

    ''' <summary>
    ''' Renumbers one voucher book, or the output GST entries, from 1 in date order using txtSearies
    ''' and txtLength exactly as _Do does for bills. GROUP BY collapses repeated lines with the same
    ''' voucher, number and date into one row, so each such voucher takes one serial.
    ''' </summary>
    Private Sub _Do_Voucher()
        pleasewaitform.lblMsg1.Text = txtTask.Text
        pleasewaitform.lblMsg2.Text = "In Progress"
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        Me.Refresh()
        pleasewaitform.Refresh()
        Dim mainConnection As New OleDb.OleDbConnection
        mainConnection.ConnectionString = connectionString
        mainConnection.Open()
        Dim mainCommamd As OleDb.OleDbCommand
        mainCommamd = New OleDb.OleDbCommand
        mainCommamd.Connection = mainConnection

        If txtDoFor.Text = "RECEIPT" Then
            mainCommamd.CommandText = "select vchno,e_date,voucher from vouchers where book='R' GROUP by vchno,e_date,voucher order by year(e_date),month(e_date),day(e_date),vchno "
        ElseIf txtDoFor.Text = "PAYMENT" Then
            mainCommamd.CommandText = "select vchno,e_date,voucher from vouchers where book='P' GROUP by vchno,e_date,voucher order by year(e_date),month(e_date),day(e_date),vchno "
        ElseIf txtDoFor.Text = "JOURNAL" Then
            mainCommamd.CommandText = "select vchno,e_date,voucher from vouchers where book='J' GROUP by vchno,e_date,voucher order by year(e_date),month(e_date),day(e_date),vchno "
        ElseIf txtDoFor.Text = "CONTRA" Then
            mainCommamd.CommandText = "select vchno,e_date,voucher from vouchers where book='C' GROUP by vchno,e_date,voucher order by year(e_date),month(e_date),day(e_date),vchno "
        ElseIf txtDoFor.Text = "DEBIT NOTE" Then
            mainCommamd.CommandText = "select vchno,e_date,voucher from vouchers where book='D' GROUP by vchno,e_date,voucher order by year(e_date),month(e_date),day(e_date),vchno "
        ElseIf txtDoFor.Text = "CREDIT NOTE" Then
            mainCommamd.CommandText = "select vchno,e_date,voucher from vouchers where book='E' GROUP by vchno,e_date,voucher order by year(e_date),month(e_date),day(e_date),vchno "
        ElseIf txtDoFor.Text = "OUTPUT GST ENTRY NO" Then
            ' GST entries are read from gstdetail where mybook is 'O' and keep their own vcn and
            ' pdate column names, which the loop below reads by name.
            mainCommamd.CommandText = "select vcn,pdate,voucher from gstdetail where mybook='O' GROUP by vcn,Pdate,voucher order by year(pdate),month(pdate),day(pdate),vcn "
        End If

        Dim mainDA As New OleDb.OleDbDataAdapter(mainCommamd)
        Dim mainDT As DataTable = New DataTable
        mainDA.Fill(mainDT)
        Dim NewVcn As String = String.Empty
        Dim SerialNo As Double = 1
        For Each _DTROW As DataRow In mainDT.Rows
            NewVcn = txtSearies.Text & Format(SerialNo, New String("0", Val(txtLength.Text)))

            ' A GST entry is renumbered in gstdetail under the old-number guard. The voucher row
            ' it belongs to then gets the same value as vchno with no guard, so the two numbers
            ' stay equal.
            If txtDoFor.Text = "OUTPUT GST ENTRY NO" Then
                mainCommamd = New OleDb.OleDbCommand
                mainCommamd.CommandText = "UPDATE GSTDETAIL SET vcn=? where voucher=" & _DTROW("voucher") & " and vcn=?"
                mainCommamd.Parameters.AddWithValue("@newvcn", NewVcn)
                mainCommamd.Parameters.AddWithValue("@vcn", _DTROW("vcn"))
                mainCommamd.Connection = mainConnection
                mainCommamd.ExecuteNonQuery()

                mainCommamd = New OleDb.OleDbCommand
                mainCommamd.CommandText = "UPDATE vouchers SET vchno=? where voucher=" & _DTROW("voucher") & " "
                mainCommamd.Parameters.AddWithValue("@vchno", NewVcn)
                mainCommamd.Connection = mainConnection
                mainCommamd.ExecuteNonQuery()
            Else
                ' Every other book updates only vouchers, and only rows that still hold the number
                ' that was read.
                mainCommamd = New OleDb.OleDbCommand
                mainCommamd.CommandText = "UPDATE vouchers SET vchno=? where voucher=" & _DTROW("voucher") & " and vchno=?"
                mainCommamd.Parameters.AddWithValue("@newvchno", NewVcn)
                mainCommamd.Parameters.AddWithValue("@vchno", _DTROW("vchno"))
                mainCommamd.Connection = mainConnection
                mainCommamd.ExecuteNonQuery()
            End If
            SerialNo = SerialNo + 1
        Next
        mainConnection.Close()

        pleasewaitform.Close()
        WaitShadow.Close()
    End Sub

    ''' <summary>
    ''' Changes or adds a prefix on the numbers of the chosen voucher book or of the output tax
    ''' entries.
    ''' </summary>
    Private Sub _Do_uPDATE_Voucher()
        pleasewaitform.lblMsg1.Text = txtTask.Text
        pleasewaitform.lblMsg2.Text = "In Progress"
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        Me.Refresh()
        pleasewaitform.Refresh()
        Dim mainConnection As New OleDb.OleDbConnection
        mainConnection.ConnectionString = connectionString
        mainConnection.Open()
        Dim mainCommamd As OleDb.OleDbCommand
        mainCommamd = New OleDb.OleDbCommand
        mainCommamd.Connection = mainConnection

        ' There is no GROUP BY here, so a voucher with several lines appears once per line.
        ' Because the new value depends only on the old number, every repeat computes the same
        ' value, and it either writes that value again or, under the old-number guard, matches
        ' nothing.
        If txtDoFor.Text = "RECEIPT" Then
            mainCommamd.CommandText = "select vchno,e_date,voucher from vouchers where book='R' order by year(e_date),month(e_date),day(e_date),vchno "
        ElseIf txtDoFor.Text = "PAYMENT" Then
            mainCommamd.CommandText = "select vchno,e_date,voucher from vouchers where book='P' order by year(e_date),month(e_date),day(e_date),vchno "
        ElseIf txtDoFor.Text = "JOURNAL" Then
            mainCommamd.CommandText = "select vchno,e_date,voucher from vouchers where book='J' order by year(e_date),month(e_date),day(e_date),vchno "
        ElseIf txtDoFor.Text = "CONTRA" Then
            mainCommamd.CommandText = "select vchno,e_date,voucher from vouchers where book='C' order by year(e_date),month(e_date),day(e_date),vchno "
        ElseIf txtDoFor.Text = "DEBIT NOTE" Then
            mainCommamd.CommandText = "select vchno,e_date,voucher from vouchers where book='D' order by year(e_date),month(e_date),day(e_date),vchno "
        ElseIf txtDoFor.Text = "CREDIT NOTE" Then
            mainCommamd.CommandText = "select vchno,e_date,voucher from vouchers where book='E' order by year(e_date),month(e_date),day(e_date),vchno "
        ElseIf txtDoFor.Text = "OUTPUT GST ENTRY NO" Then
            ' The aliases map the gstdetail columns to vchno and e_date, so the loop reads both
            ' kinds of row by the same names.
            mainCommamd.CommandText = "select vcn AS vchno,pdate AS e_date,voucher from gstdetail where mybook='O' order by year(pdate),month(pdate),day(pdate),vcn "
        End If

        Dim mainDA As New OleDb.OleDbDataAdapter(mainCommamd)
        Dim mainDT As DataTable = New DataTable
        mainDA.Fill(mainDT)
        Dim NewVcn As String = String.Empty
        Dim SerialNo As Double = 1
        For Each _DTROW As DataRow In mainDT.Rows
            If txtSearies.Text.Trim.Length > 0 Then
                ' The series match is made in code with an ordinal, case-sensitive StartsWith, and
                ' numbers that do not begin with txtSearies are skipped and left unchanged.
                ' Example: with series "R" and new prefix "RC/", "R015" becomes "RC/015" while
                ' "P015" is skipped.
                If Not CStr(_DTROW("vchno")).StartsWith(txtSearies.Text, StringComparison.Ordinal) Then Continue For
                NewVcn = txtAddChange.Text & Mid(_DTROW("vchno"), Len(txtSearies.Text) + 1)
            Else
                NewVcn = txtAddChange.Text & _DTROW("vchno")
            End If
            ' A GST entry changes both gstdetail.vcn and the vchno of the voucher it belongs to,
            ' as in _Do_Voucher.
            If txtDoFor.Text = "OUTPUT GST ENTRY NO" Then
                mainCommamd = New OleDb.OleDbCommand
                mainCommamd.CommandText = "UPDATE GSTDETAIL SET vcn=? where voucher=" & _DTROW("voucher") & " and vcn=?"
                mainCommamd.Parameters.AddWithValue("@newvcn", NewVcn)
                mainCommamd.Parameters.AddWithValue("@vcn", _DTROW("vchno"))
                mainCommamd.Connection = mainConnection
                mainCommamd.ExecuteNonQuery()

                mainCommamd = New OleDb.OleDbCommand
                mainCommamd.CommandText = "UPDATE vouchers SET vchno=? where voucher=" & _DTROW("voucher") & " "
                mainCommamd.Parameters.AddWithValue("@vchno", NewVcn)
                mainCommamd.Connection = mainConnection
                mainCommamd.ExecuteNonQuery()
            Else
            mainCommamd = New OleDb.OleDbCommand
            mainCommamd.CommandText = "UPDATE vouchers SET vchno=? where voucher=" & _DTROW("voucher") & " and vchno=?"
            mainCommamd.Parameters.AddWithValue("@newvchno", NewVcn)
            mainCommamd.Parameters.AddWithValue("@vchno", _DTROW("vchno"))
            mainCommamd.Connection = mainConnection
            mainCommamd.ExecuteNonQuery()
            End If
            SerialNo = SerialNo + 1
        Next
        mainConnection.Close()

        pleasewaitform.Close()
        WaitShadow.Close()
    End Sub
End Class
