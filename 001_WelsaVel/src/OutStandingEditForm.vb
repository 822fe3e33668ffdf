Imports System.ComponentModel
Imports System.Data.OleDb

Public Class OutStandingEditForm
    ''' <summary>
    ''' Comma-separated party ids, pasted unchanged into the dtLedger filter "id in(...)" when
    ''' meLoadAs is "selected". It must therefore already be valid inside a DataTable expression,
    ''' for example quoted values if id is a text column.
    ''' </summary>
    Public myPartyCodeList As String
    ''' <summary>
    ''' Chooses which dtLedger rows BgwAdjustment_DoWork processes: "selected", "C6" or "D31". Any
    ''' other value leaves the filter empty.
    ''' </summary>
    Public meLoadAs As String
    ''' <summary>
    ''' The form that opened this dialog. ExitMe compares its Name with singleledgerform to decide
    ''' where focus goes back; Nothing means the main form.
    ''' </summary>
    Public meLoadFrom As Form
    ''' <summary>
    ''' Bills of the current party as loaded by Get_OutStanding, plus the added advance, type, cd
    ''' and adjvoucher columns and any type N leftover rows. Update_OutStanding reads whatever the
    ''' last Get_OutStanding call left here.
    ''' </summary>
    Dim myDt As DataTable
    ''' <summary>
    ''' Vouchers of the party being processed. DoWork refills it for each party, Create_OutStanding
    ''' reads it, and Get_OutStanding consumes its amounts in memory.
    ''' </summary>
    Dim MyVouchersDT As New DataTable
    ''' <summary>
    ''' Opening (invtype 'O') pendings rows of the party being processed, refilled by DoWork for
    ''' each party. Get_OutStanding reduces their final values in memory while matching.
    ''' </summary>
    Dim MyOpeningDT As New DataTable
    Dim MyPendingsDT As New DataTable
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' The MDI parent is set before the form is shown, so the dialog opens inside mainMdi.
        Me.MdiParent = mainMdi
        mainform.Show()
        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Private Sub OutStandingEditForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Fixed 554 by 300 size, centred on the area given by mainwidth and mainheight2.
        Me.Width = 554
        Me.Height = 300
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight2 - Me.Height) / 2

        ' panelMain fills everything below the title label, so the label must already have its
        ' final height here.
        panelMain.Left = 0
        panelMain.Top = lblTitle.Height
        panelMain.Width = Me.Width
        panelMain.Height = Me.Height - lblTitle.Height
    End Sub
    ''' <summary>
    ''' Shared by both text boxes. sender is late-bound, so the same handler colours whichever box
    ''' got focus.
    ''' </summary>
    Private Sub txtMethod_Enter(sender As Object, e As EventArgs) Handles txtMethod.Enter, txtAns.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    ''' <summary>
    ''' Restores the form's background colour but leaves blue text, not the box's original colours.
    ''' </summary>
    Private Sub txtMethod_Leave(sender As Object, e As EventArgs) Handles txtMethod.Leave, txtAns.Leave
        sender.BackColor = Me.BackColor
        sender.ForeColor = Color.Blue
    End Sub

    ''' <summary>
    ''' Enter only moves to the answer box; nothing typed in txtMethod is checked or read anywhere
    ''' in this form.
    ''' </summary>
    Private Sub txtMethod_KeyDown(sender As Object, e As KeyEventArgs) Handles txtMethod.KeyDown
        If e.KeyCode = Keys.Escape Then
            ExitMe(e.KeyCode)
            Exit Sub
        End If
        If e.KeyCode = Keys.Enter Then
            txtAns.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Escape closes from either box. The update runs only when Enter is pressed and the answer
    ''' matches the phrase exactly, upper case with one space; anything else does nothing.
    ''' </summary>
    Private Sub txtAns_KeyDown(sender As Object, e As KeyEventArgs) Handles txtAns.KeyDown
        If e.KeyCode = Keys.Escape Then
            ExitMe(e.KeyCode)
            Exit Sub
        End If

        If e.KeyCode = Keys.Enter And txtAns.Text = "UPDATE OUTSTANDING" Then

            ' The form is hidden, not closed, because the completion handler later calls ExitMe on
            ' it. The wait overlay is closed and reopened, labelled and aligned, and each window
            ' is refreshed so it paints before the long work starts.
            Me.Visible = False
            ShadowForm1.Close()
            mainform.Refresh()
            WaitShadow.Close()

            WaitShadow.Show()
            pleasewaitform.lblMsg1.Text = "Update Outstanding"
            WaitShadow.ShadoAlign(pleasewaitform)
            ShadowForm.Refresh()
            pleasewaitform.Refresh()
            MainMdi.Refresh()
            ' Returns at once; the work runs on a worker thread, and closing happens in
            ' BgwAdjustment_RunWorkerCompleted.
            ReAdjusted()
        End If
    End Sub
    ''' <summary>
    ''' With a ledger caller, focus goes back to its display window at slIndex and its grid. If
    ''' meLoadFrom is some other form, neither branch closes anything. With no caller, the main form
    ''' is re-enabled, its frame is reloaded and focus goes to Button0.
    ''' </summary>
    Private Sub ExitMe(ByVal KeyAscii As Integer)
        If Not meLoadFrom Is Nothing Then
            If meLoadFrom.Name = singleledgerform.Name Then
                newSingleLedgerDisplayForm(slIndex).Enabled = True
                newSingleLedgerDisplayForm(slIndex).DGV.Focus()
                Me.Close()
                ShadowForm1.Close()
            End If
        Else
            Me.Close()
            ShadowForm1.Close()
            mainform.Enabled = True
            loadframe()
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
        End If
    End Sub
    Public Sub ReAdjusted()
        ' A new worker is created on each call, with no cancellation or progress reporting wired
        ' up. Because it is started from the UI thread, RunWorkerCompleted comes back on that
        ' thread, where closing forms is allowed.
        Dim JV As New BackgroundWorker
        AddHandler JV.DoWork, AddressOf BgwAdjustment_DoWork
        AddHandler JV.RunWorkerCompleted, AddressOf BgwAdjustment_RunWorkerCompleted
        JV.RunWorkerAsync()
    End Sub
    Private Sub BgwAdjustment_DoWork(sender As Object, e As DoWorkEventArgs)
        Dim myTempStr As String = String.Empty
        Dim myTempConn As New OleDb.OleDbConnection
        myTempConn.ConnectionString = connectionString
        myTempConn.Open()
        Dim myTempCmd As New OleDb.OleDbCommand
        ' Each branch also excludes ledger rows whose ref is 'O'. For "selected", the list text
        ' becomes part of the expression, so a list such as 12,15 gives "id in(12,15) AND
        ' ref<>'O'".
        If meLoadAs = "selected" Then
            myTempStr = "id in(" & myPartyCodeList & ") AND ref<>'O'"
        ElseIf meLoadAs = "C6" Then
            myTempStr = "ordno='C6' and ref<>'O'"
        ElseIf meLoadAs = "D31" Then
            myTempStr = "ordno='D31' and ref<>'O'"
        End If

        Dim myTempDa As New OleDb.OleDbDataAdapter(myTempCmd)
        ' The connection is closed again at once. Each Fill below opens and closes it on its own,
        ' because a DataAdapter does that for a closed connection.
        myTempConn.Close()
        ' An empty filter string makes DataTable.Select return every row of dtLedger.
        For Each Drt1 As DataRow In dtLedger.Select(myTempStr)
            myTempCmd = New OleDb.OleDbCommand()
            myTempCmd.Connection = myTempConn
            ' The myTemp column starts as 'no' on every row. Rows are ordered by year, month and
            ' day so that the time of day does not affect the order, then by remark and vchno.
            ' Post-dated vouchers (pdc 'Y') and rows with no amount are left out.
            myTempCmd.CommandText = "select 'no' as myTemp,* from vouchers where pcode=? AND (debit>0 or credit>0) and (pdc is null or pdc<>'Y') order by year(e_date),month(e_date),day(e_date),remark,vchno"
            myTempCmd.Parameters.AddWithValue("@pcode", Drt1!id & String.Empty)
            myTempDa = New OleDb.OleDbDataAdapter(myTempCmd)
            MyVouchersDT = New DataTable
            myTempDa.Fill(MyVouchersDT)

            myTempCmd = New OleDb.OleDbCommand()
            myTempCmd.Connection = myTempConn
            ' Only opening rows are loaded. Delete_Old_Voucherentry keeps these rows, so they
            ' survive every rerun.
            myTempCmd.CommandText = "select 'no' as myTemp,* from pendings where ord=? and invtype='O' order by year(ddate),month(ddate),day(ddate),vcn"
            myTempCmd.Parameters.AddWithValue("@ord", Drt1!id & String.Empty)
            myTempDa = New OleDb.OleDbDataAdapter(myTempCmd)
            MyOpeningDT = New DataTable
            myTempDa.Fill(MyOpeningDT)

            Delete_Old_Voucherentry(Drt1!id, 0)
            Create_OutStanding(Drt1!id, Drt1!ordno)
            Get_OutStanding(Drt1!id, Drt1!ordno)
        Next
    End Sub
    ''' <summary>
    ''' If DoWork throws, the remaining parties are skipped, and this handler shows the error and
    ''' still closes the wait form and the dialog.
    ''' </summary>
    Private Sub BgwAdjustment_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs)
        If e.Error IsNot Nothing Then
            MsgBox(e.Error.ToString)
        End If
        WaitShadow.Close()
        pleasewaitform.Close()
        ExitMe(0)
    End Sub
    Private Sub BgwAdjustment_ProgressChanged(sender As Object, e As ProgressChangedEventArgs)
    End Sub
    ''' <summary>
    ''' Clears every pend row of the party and every pendings row except invtype 'O', so a rebuild
    ''' starts from openings only. Errors are shown and swallowed rather than passed back to the
    ''' worker.
    ''' </summary>
    Public Sub Delete_Old_Voucherentry(ByVal codep As String, ByVal vch As String)
        Try
            Dim newconnection As New OleDb.OleDbConnection
            newconnection.ConnectionString = connectionString
            newconnection.Open()

            Dim newcmd As New OleDb.OleDbCommand
            newcmd.Connection = newconnection
            newcmd.CommandText = "delete from pend where ORD=? "
            newcmd.Parameters.AddWithValue("@ord", codep)
            newcmd.ExecuteNonQuery()

            Dim newcmd3 As New OleDb.OleDbCommand
            newcmd3.Connection = newconnection
            newcmd3.CommandText = "delete from pendings where invtype<>'O' and ord=? "
            newcmd3.Parameters.AddWithValue("@ord", codep)
            newcmd3.ExecuteNonQuery()
            newconnection.Close()
        Catch myex As Exception
            MsgBox("Error when deleting old refrences")
            MsgBox(myex.ToString)
        End Try
    End Sub
    '<-------------------------------------------------------------------------------->
    Public Sub Create_OutStanding(ByVal codep As String, ByVal ordno As String)
        Dim myFilter As String = String.Empty
        ' Only the first two characters of ordno are compared, so any group code starting with
        ' "D3", such as "D31", uses the credit column.
        If Mid(ordno, 1, 2) = "D3" Then
            myFilter = "credit"
        Else
            myFilter = "debit"
        End If
        Dim newconnection As New OleDb.OleDbConnection
        newconnection.ConnectionString = connectionString
        newconnection.Open()
        Dim newcmd As New OleDb.OleDbCommand
        ' Sorted on the full e_date value here, while the SQL above ordered by day parts. Rows
        ' with the same day but different times can therefore come in a different order.
        Dim DVphysicalDr() As DataRow = MyVouchersDT.Select(myFilter & ">0", "e_date,remark,vchno")
        Dim Svoucher As Double
        For Each myDr As DataRow In DVphysicalDr
            Svoucher = GetVoucherNo_Pend()
            newcmd = New OleDb.OleDbCommand()
            newcmd.Connection = newconnection
            newcmd.CommandText = "insert into pendings(ord,ddate,vcn,invtype,final,balance,acgroup,voucher,duedays,duedate,pdless,svoucher,mr,rout,area,itemiss,itemope,readydate,remark,syncs,pdc,unid) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
            newcmd.Parameters.AddWithValue("@ord", myDr!pcode)
            newcmd.Parameters.AddWithValue("@ddate", myDr!e_date)
            newcmd.Parameters.AddWithValue("@vcn", myDr!remark)
            newcmd.Parameters.AddWithValue("@invtype", "I")
            ' Credit amounts are stored negative, debit amounts positive. A credit of 500 is
            ' written as final -500 and balance -500.
            If myFilter = "credit" Then
                newcmd.Parameters.AddWithValue("@final", myDr(myFilter) * -1)
                newcmd.Parameters.AddWithValue("@balance", myDr(myFilter) * -1)
            Else
                newcmd.Parameters.AddWithValue("@final", myDr(myFilter))
                newcmd.Parameters.AddWithValue("@balance", myDr(myFilter))
            End If
            newcmd.Parameters.AddWithValue("@acgroup", ordno)
            newcmd.Parameters.AddWithValue("@voucher", myDr!voucher)
            newcmd.Parameters.AddWithValue("@duedays", 0)
            ' duedays is 0, so duedate and readydate both take the voucher date.
            newcmd.Parameters.AddWithValue("@duedate", myDr!e_date)
            newcmd.Parameters.AddWithValue("@pdless", 0)
            newcmd.Parameters.AddWithValue("@svoucher", Svoucher)
            newcmd.Parameters.AddWithValue("@mr", myDr!mr)
            newcmd.Parameters.AddWithValue("@rout", "")
            newcmd.Parameters.AddWithValue("@area", "")
            newcmd.Parameters.AddWithValue("@itemiss", 0)
            newcmd.Parameters.AddWithValue("@itemope", 0)
            newcmd.Parameters.AddWithValue("@readydate", myDr!e_date)
            newcmd.Parameters.AddWithValue("@remark", myDr!remark1)
            newcmd.Parameters.AddWithValue("@syncs", "N")
            ' The pendings row copies pdc 'Y' only when the voucher's trimmed pdc is exactly "Y";
            ' any other value is written as an empty string.
            If Trim(CStr(myDr!pdc & String.Empty)) = "Y" Then
                newcmd.Parameters.AddWithValue("@pdc", "Y")
            Else
                newcmd.Parameters.AddWithValue("@pdc", "")
            End If

            newcmd.Parameters.AddWithValue("@unid", myDr!unid)
            newcmd.ExecuteNonQuery()
            ' Marks the in-memory voucher row as turned into a bill; the database row is not
            ' changed.
            myDr!myTemp = "yes"
        Next
        newconnection.Close()
    End Sub
    Public Sub Get_OutStanding(ByVal myPartyCode As String, ByVal myPartyAcgr As String)
        Dim myFilter As String = String.Empty
        Dim myDscnt As String = String.Empty
        Dim myFilter2 As String = String.Empty
        ' myFilter2 is the column Create_OutStanding did not use. "D3" parties pay with debit; all
        ' other parties pay with credit.
        If Mid(myPartyAcgr, 1, 2) = "D3" Then
            myFilter2 = "debit"
        Else
            myFilter2 = "credit"
        End If
        ' Nothing in this method runs in a transaction. On an error the connection is closed and the
        ' error is shown, and pend rows already inserted stay.
        Dim newconnection As New OleDb.OleDbConnection
        Try
            newconnection.ConnectionString = connectionString
            newconnection.Open()
            Dim newcmd As New OleDb.OleDbCommand
            newcmd.Connection = newconnection
            If Mid(myPartyAcgr, 1, 2) = "D3" Then
                ' For "D3", bills are the negative pendings rows and the openings used against
                ' them are positive. For other groups it is the other way round. Ordering by
                ' invtype desc puts an 'O' row before an 'I' row with the same date and vcn.
                newcmd.CommandText = "select * from pendings where invtype<>'' and ord=? and final<0 " & " AND (pdc is null or pdc<>'Y') order by year(ddate),month(ddate),day(ddate),VCN,[invtype] desc"
                myFilter = "final>0"
            Else
                newcmd.CommandText = "select * from pendings where invtype<>'' and ord=? and final>0 " & " AND (pdc is null or pdc<>'Y') order by year(ddate),month(ddate),day(ddate),vcn,[INVtype] desc "
                myFilter = "final<0"
            End If
            newcmd.Parameters.AddWithValue("@ord", myPartyCode)
            Dim newda As New OleDb.OleDbDataAdapter(newcmd)
            myDt = New DataTable
            newda.Fill(myDt)
            ' Columns added with only a name are String columns. That is why advance and type are
            ' later read through Val(... & String.Empty), where an unset value counts as 0.
            myDt.Columns.Add("advance")
            myDt.Columns.Add("type")
            myDt.Columns.Add("cd")
            myDt.Columns.Add("adjvoucher")
            '-----------------------------------
            Dim PendingList As New List(Of PendClass)
            ' First pass: each opposite-sign opening, oldest first, is spread over the bills in
            ' myDt order until its remainder final minus itemope reaches zero.
            For Each Drt As DataRow In MyOpeningDT.Select(myFilter, "ddate,vcn")
                Dim J As Integer = 0
                ' Drt!final is reduced inside the loop, which is how the loop ends once the
                ' opening is used up. The condition uses And, so both sides are evaluated; only
                ' the count check is needed to stop at the end of the table.
                Do While J < myDt.Rows.Count And (Drt!final - Drt!itemope) <> 0
                    Dim Dr3 As DataRow = myDt.Rows(J)
                    ' Type N rows are leftovers from earlier openings, not bills, so they are
                    ' skipped.
                    If Dr3!type & String.Empty = "N" Then
                        J = J + 1
                        Continue Do
                    End If
                    Dim aModelClass As New PendClass
                    aModelClass.Ord = Dr3!ord & String.Empty
                    aModelClass.Ddate = Format(Drt!ddate, "dd-MM-yyyy")
                    aModelClass.Vcn = Drt!vcn & String.Empty

                    Dim myTemp As Double = 0
                    Dim myTemp2 As Double = 0
                    Dim myTemp3 As Double = (Drt!final - Drt!itemope)

                    If myTemp3 > 0 Then

                        If Dr3!invtype = "O" Then
                            myTemp2 = System.Math.Abs(Dr3!final - Dr3!itemope - Val(Dr3!advance & String.Empty))
                        Else
                            myTemp2 = System.Math.Abs(Dr3!final + Val(Dr3!advance & String.Empty))
                        End If
                        myTemp = Val(Dr3!advance & String.Empty) + IIf(myTemp2 >= myTemp3, myTemp3, myTemp2)
                        Dr3!cd = "Dr"
                        aModelClass.Final = IIf(myTemp2 >= myTemp3, myTemp3 * -1, myTemp2 * -1)
                        Drt!final = Drt!final - IIf(myTemp2 >= myTemp3, myTemp3, myTemp2)
                        Dr3!advance = myTemp
                    Else
                        ' A negative remainder means the bills are positive. Room is final -
                        ' advance, or final - itemope - advance for an 'O' bill. With an opening
                        ' of -300 and a bill of 200, 200 is applied: the pend row gets +200 and
                        ' the opening moves to -100.
                        If Dr3!invtype = "O" Then
                            myTemp2 = (Dr3!final - Dr3!itemope) - Val(Dr3!advance & String.Empty)
                        Else
                            myTemp2 = (Dr3!final) - Val(Dr3!advance & String.Empty)
                        End If
                        myTemp = Val(Dr3!advance & String.Empty) + IIf(myTemp2 >= System.Math.Abs(myTemp3), System.Math.Abs(myTemp3), myTemp2)
                        Dr3!cd = "Cr"
                        aModelClass.Final = IIf(myTemp2 >= System.Math.Abs(myTemp3), System.Math.Abs(myTemp3), myTemp2)
                        Drt!final = Drt!final + IIf(myTemp2 >= System.Math.Abs(myTemp3), System.Math.Abs(myTemp3), myTemp2)
                        Dr3!advance = myTemp
                    End If
                    ' The bill is marked as adjusted, its remark is blanked, and the opening's
                    ' voucher is recorded as the one that adjusted it.
                    Dr3!type = "A"
                    Dr3!remark = ""
                    Dr3!adjvoucher = Drt!voucher
                    J = J + 1
                    ' In this pend row the bill supplies Ord, Voucher, Duedays, Mr, Rout and Area.
                    ' The opening supplies Ddate, Vcn, Adjvoucher and Svoucher. Remark is always
                    ' empty because the bill's remark was just blanked.
                    aModelClass.Voucher = Val(Dr3!voucher & String.Empty)
                    aModelClass.Duedays = Val(Dr3!duedays & String.Empty)
                    aModelClass.Adjvoucher = Val(Drt!voucher & String.Empty)
                    aModelClass.Type = "A"
                    aModelClass.Svoucher = Val(Drt!svoucher & String.Empty)
                    aModelClass.Mr = Dr3!mr & String.Empty
                    aModelClass.Rout = Dr3!rout & String.Empty
                    aModelClass.Area = Dr3!area & String.Empty
                    aModelClass.Remark = Dr3!remark & String.Empty
                    aModelClass.Syncs = "N"
                    aModelClass.Pdc = "N"
                    PendingList.Add(aModelClass)
                Loop
                ' An opening amount left after all bills becomes a new in-memory row of type N. It is
                ' an advance, not a bill, so the walks above and below skip it. It is not inserted
                ' into pendings here.
                If (Drt!final - Drt!itemope) <> 0 Then
                    myDt.Rows.Add()
                    With myDt.Rows(myDt.Rows.Count - 1)
                        !ord = myPartyCode
                        !acgroup = myPartyAcgr
                        !vcn = Drt!vcn & String.Empty
                        !ddate = Drt!ddate
                        !duedays = 0
                        !duedate = Drt!duedate
                        !final = Val(Drt!final)
                        !balance = Val(Drt!final)
                        !advance = 0
                        !remark = ""
                        !voucher = Drt!voucher
                        !svoucher = GetVoucherNo_Pend()
                        !type = "N"
                        !mr = Drt!mr & String.Empty
                        !area = Drt!area & String.Empty
                        !rout = Drt!rout & String.Empty
                        !cd = IIf(Drt!final > 0, "Dr", "Cr")
                    End With
                End If
            Next
            ' Each bill that took any opening amount gets one more type A pend row. It carries its
            ' whole accumulated advance, negated when cd is "Cr", and swaps voucher and adjvoucher
            ' compared with the per-match rows above. Type N rows still have advance 0 here, so
            ' they add nothing.
            For Each Dr As DataRow In myDt.Rows
                If Val(Dr!advance & String.Empty) <> 0 Then
                    Dim aModelClass As New PendClass
                    aModelClass.Ord = Dr!ord & String.Empty
                    aModelClass.Ddate = Format(Dr!ddate, "dd-MM-yyyy")
                    aModelClass.Vcn = Dr!vcn & String.Empty
                    If Dr!cd = "Cr" Then
                        aModelClass.Final = Dr!advance * -1
                    Else
                        aModelClass.Final = Dr!advance
                    End If
                    aModelClass.Voucher = Val(Dr!adjvoucher & String.Empty)
                    aModelClass.Duedays = Val(Dr!duedays & String.Empty)
                    aModelClass.Adjvoucher = Val(Dr!voucher & String.Empty)
                    aModelClass.Type = "A"
                    aModelClass.Svoucher = Val(Dr!svoucher & String.Empty)
                    aModelClass.Mr = Dr!mr & String.Empty
                    aModelClass.Rout = Dr!rout & String.Empty
                    aModelClass.Area = Dr!area & String.Empty
                    aModelClass.Remark = Dr!remark & String.Empty
                    aModelClass.Syncs = "N"
                    aModelClass.Pdc = "N"
                    PendingList.Add(aModelClass)
                End If
            Next
            ' Second pass: each opposite-side voucher, ordered by e_date, remark and vchno, is
            ' spread over the bills the same way. Its amount in MyVouchersDT is reduced in memory
            ' only.
            For Each Drt2 As DataRow In MyVouchersDT.Select(myFilter2 & ">0", "e_date,remark,vchno")
                Dim J As Integer = 0
                ' The loop ends when the voucher's amount reaches 0 or every row of myDt has been
                ' visited.
                Do While J < myDt.Rows.Count And Drt2(myFilter2) <> 0
                    Dim Dr3 As DataRow = myDt.Rows(J)
                    If Dr3!type & String.Empty = "N" Then
                        J = J + 1
                        Continue Do
                    End If
                    Dim aModelClass As New PendClass
                    aModelClass.Ord = Dr3!ord & String.Empty
                    aModelClass.Ddate = Format(Drt2!e_date, "dd-MM-yyyy")
                    aModelClass.Vcn = Dr3!vcn & String.Empty

                    Dim myTemp As Double = 0
                    Dim myTemp3 As Double = 0
                    If Mid(myPartyAcgr, 1, 2) = "D3" Then
                        ' For "D3" bills, room is the absolute value of final plus the advance
                        ' already taken, adjusted by itemope for 'O' bills. With a bill of -150,
                        ' advance 100 and a debit of 80, room is 50: the pend row gets +50 and 30
                        ' of the debit remains.
                        If Dr3!invtype = "O" Then
                            If Dr3!final < 0 Then
                                myTemp3 = System.Math.Abs(Dr3!final + Dr3!itemope + Val(Dr3!advance & String.Empty))
                            Else
                                myTemp3 = System.Math.Abs(Dr3!final - Dr3!itemope + Val(Dr3!advance & String.Empty))
                            End If
                        Else
                            myTemp3 = System.Math.Abs(Dr3!final + Val(Dr3!advance & String.Empty))
                        End If
                        ' A bill with no room left is skipped without a pend row, so fully settled
                        ' bills are passed over.
                        If myTemp3 = 0 Then
                            J = J + 1
                            Continue Do
                        End If

                        myTemp = Val(Dr3!advance & String.Empty) + IIf(myTemp3 >= Drt2(myFilter2), Drt2(myFilter2), myTemp3)
                        Dr3!cd = "Dr"
                        aModelClass.Final = IIf(myTemp3 >= Drt2(myFilter2), Drt2(myFilter2), myTemp3)
                        Drt2(myFilter2) = Drt2(myFilter2) - IIf(myTemp3 >= Drt2(myFilter2), Drt2(myFilter2), myTemp3)
                        Dr3!advance = myTemp
                    Else
                        ' For other groups, room is final minus advance, less itemope for 'O'
                        ' bills. With a bill of 200, advance 0 and a credit of 120, the pend row
                        ' gets -120 and the credit drops to 0.
                        If Dr3!invtype = "O" Then
                            myTemp3 = (Dr3!final - Dr3!itemope) - Val(Dr3!advance & String.Empty)
                        Else
                            myTemp3 = (Dr3!final) - Val(Dr3!advance & String.Empty)
                        End If
                        If myTemp3 = 0 Then
                            J = J + 1
                            Continue Do
                        End If

                        myTemp = Val(Dr3!advance & String.Empty) + IIf(myTemp3 >= System.Math.Abs(Drt2(myFilter2)), System.Math.Abs(Drt2(myFilter2)), myTemp3)
                        Dr3!cd = "Cr"
                        aModelClass.Final = IIf(myTemp3 >= System.Math.Abs(Drt2(myFilter2)), System.Math.Abs(Drt2(myFilter2)) * -1, myTemp3 * -1)
                        Drt2(myFilter2) = Drt2(myFilter2) - IIf(myTemp3 >= System.Math.Abs(Drt2(myFilter2)), System.Math.Abs(Drt2(myFilter2)), myTemp3)
                        Dr3!advance = myTemp
                    End If

                    Dr3!type = "A"
                    Dr3!remark = ""
                    Dr3!adjvoucher = Drt2!voucher
                    J = J + 1
                    ' Here the voucher supplies Voucher, Ddate and Remark (its vchno). The bill
                    ' supplies Vcn, Adjvoucher, Svoucher and the other fields, which is the
                    ' opposite of the opening rows' mapping.
                    aModelClass.Voucher = Val(Drt2!voucher & String.Empty)
                    aModelClass.Duedays = Val(Dr3!duedays & String.Empty)
                    aModelClass.Adjvoucher = Val(Dr3!voucher & String.Empty)
                    aModelClass.Type = "A"
                    aModelClass.Svoucher = Val(Dr3!svoucher & String.Empty)
                    aModelClass.Mr = Dr3!mr & String.Empty
                    aModelClass.Rout = Dr3!rout & String.Empty
                    aModelClass.Area = Dr3!area & String.Empty
                    aModelClass.Remark = Drt2!vchno & String.Empty
                    aModelClass.Syncs = "N"
                    aModelClass.Pdc = "N"
                    PendingList.Add(aModelClass)
                Loop
                If Drt2(myFilter2) <> 0 Then
                    Dim Svoucher As Double = GetVoucherNo_Pend()
                    newcmd = New OleDb.OleDbCommand()
                    newcmd.Connection = newconnection
                    newcmd.CommandText = "insert into pendings(ord,ddate,vcn,invtype,final,balance,acgroup,voucher,duedays,duedate,pdless,svoucher,mr,rout,area,itemiss,itemope,readydate,remark,syncs,pdc,unid) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                    newcmd.Parameters.AddWithValue("@ord", Drt2!pcode)
                    newcmd.Parameters.AddWithValue("@ddate", Drt2!e_date)
                    newcmd.Parameters.AddWithValue("@vcn", Drt2!remark)
                    newcmd.Parameters.AddWithValue("@invtype", "I")
                    ' Credit remainders are stored negative and debit remainders positive, as in
                    ' Create_OutStanding.
                    If myFilter2 = "credit" Then
                        newcmd.Parameters.AddWithValue("@final", Drt2(myFilter2) * -1)
                        newcmd.Parameters.AddWithValue("@balance", Drt2(myFilter2) * -1)
                    Else
                        newcmd.Parameters.AddWithValue("@final", Drt2(myFilter2))
                        newcmd.Parameters.AddWithValue("@balance", Drt2(myFilter2))
                    End If
                    newcmd.Parameters.AddWithValue("@acgroup", myPartyAcgr)
                    newcmd.Parameters.AddWithValue("@voucher", Drt2!voucher)
                    newcmd.Parameters.AddWithValue("@duedays", 0)
                    newcmd.Parameters.AddWithValue("@duedate", Drt2!e_date)
                    newcmd.Parameters.AddWithValue("@pdless", 0)
                    newcmd.Parameters.AddWithValue("@svoucher", Svoucher)
                    newcmd.Parameters.AddWithValue("@mr", Drt2!mr)
                    newcmd.Parameters.AddWithValue("@rout", "")
                    newcmd.Parameters.AddWithValue("@area", "")
                    newcmd.Parameters.AddWithValue("@itemiss", 0)
                    newcmd.Parameters.AddWithValue("@itemope", 0)
                    newcmd.Parameters.AddWithValue("@readydate", Drt2!e_date)
                    newcmd.Parameters.AddWithValue("@remark", Drt2!remark1)
                    newcmd.Parameters.AddWithValue("@syncs", "N")
                    If Trim(CStr(Drt2!pdc & String.Empty)) = "Y" Then
                        newcmd.Parameters.AddWithValue("@pdc", "Y")
                    Else
                        newcmd.Parameters.AddWithValue("@pdc", "")
                    End If
                    newcmd.Parameters.AddWithValue("@unid", Drt2!unid)
                    newcmd.ExecuteNonQuery()
                End If
            Next
            ' Third pass: each row with a positive final that is not fully covered by its advance
            ' gets a type N pend row for the remainder. A bill of 200 with advance 120 gives a row
            ' of 80. Negative rows, such as "D3" bills, get no N row here.
            For Each Dr As DataRow In myDt.Rows
                If Val(Dr!final) > 0 Then
                    If Val(Dr!final - Val(Dr!advance & String.Empty)) <> 0 Then
                        Dim aModelClass As New PendClass
                        aModelClass.Ord = Dr!ord & String.Empty
                        aModelClass.Ddate = Format(Dr!ddate, "dd-MM-yyyy")
                        aModelClass.Vcn = Dr!vcn & String.Empty
                        aModelClass.Final = Val(Dr!final - Val(Dr!advance & String.Empty))
                        aModelClass.Voucher = Val(Dr!voucher & String.Empty)
                        aModelClass.Duedays = Val(Dr!duedays & String.Empty)
                        aModelClass.Adjvoucher = Val(Dr!voucher & String.Empty)
                        aModelClass.Type = "N"
                        aModelClass.Svoucher = Val(Dr!svoucher & String.Empty)
                        aModelClass.Mr = Dr!mr & String.Empty
                        aModelClass.Rout = Dr!rout & String.Empty
                        aModelClass.Area = Dr!area & String.Empty
                        aModelClass.Remark = Dr!remark & String.Empty
                        aModelClass.Syncs = "N"
                        aModelClass.Pdc = "N"
                        PendingList.Add(aModelClass)
                    End If
                End If
            Next
            'Create pend
            For Each Pend As PendClass In PendingList
                ' All collected pend rows are inserted only after every pendings insert above. An
                ' error stops the loop partway through.
                newcmd = New OleDb.OleDbCommand()
                newcmd.Connection = newconnection
                newcmd.CommandText = "insert into pend(ord,ddate,vcn,final,voucher,duedays,adjvoucher,type,svoucher,mr,rout,area,remark,syncs) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                newcmd.Parameters.AddWithValue("@ord", Pend.Ord)
                ' Ddate was formatted as dd-MM-yyyy text and is parsed back with that exact format.
                newcmd.Parameters.AddWithValue("@ddate", DateTime.ParseExact(Pend.Ddate, "dd-MM-yyyy", Globalization.CultureInfo.InvariantCulture))
                newcmd.Parameters.AddWithValue("@vcn", Pend.Vcn)
                newcmd.Parameters.AddWithValue("@final", Pend.Final)
                newcmd.Parameters.AddWithValue("@voucher", Pend.Voucher)
                newcmd.Parameters.AddWithValue("@duedays", Pend.Duedays)
                newcmd.Parameters.AddWithValue("@adjvoucher", Pend.Adjvoucher)
                newcmd.Parameters.AddWithValue("@type", Pend.Type)
                newcmd.Parameters.AddWithValue("@svoucher", Pend.Svoucher)
                newcmd.Parameters.AddWithValue("@mr", Pend.Mr)
                newcmd.Parameters.AddWithValue("@rout", Pend.Rout)
                newcmd.Parameters.AddWithValue("@area", Pend.Area)
                newcmd.Parameters.AddWithValue("@remark", Pend.Remark)
                newcmd.Parameters.AddWithValue("@syncs", "N")
                newcmd.ExecuteNonQuery()
            Next
            newconnection.Close()
        Catch myex As Exception
            ' The error is shown and not rethrown, so DoWork goes on with the next party.
            newconnection.Close()
            MsgBox("KIRAN 1")
            MsgBox(myex.ToString)
        End Try
    End Sub
    '<--------------------------------------------------------------------->
    Public Sub Update_OutStanding(ByVal entVch As Double)
        ' Writes the myDt left by the last Get_OutStanding call back to pend and pendings under
        ' voucher number entVch. It then recomputes pendings balances from the type A totals and
        ' rewrites the matching voucher's "Adj.In" remark. It opens its own connection, and an
        ' error is only shown; earlier writes stay.
        Try
            Dim newconnection As New OleDb.OleDbConnection
            newconnection.ConnectionString = connectionString
            newconnection.Open()
            Dim newcmd As New OleDb.OleDbCommand
            Dim Advnc As Double = 0
            ' A row with a nonzero advance is handled as an adjusted bill, a type N row with zero
            ' advance as a leftover, and any other row only has its balance recomputed further
            ' down.
            For Each newdr9 As DataRow In myDt.Rows
                If Val(newdr9!advance & String.Empty) <> 0 Then
                    newcmd = New OleDb.OleDbCommand
                    newcmd.Connection = newconnection
                    ' The lookup checks for a pend row with this voucher and svoucher 0. The
                    ' update that follows filters by voucher alone, so it rewrites every pend row
                    ' carrying entVch.
                    newcmd.CommandText = "select voucher from pend where voucher=" & entVch & " and svoucher=0 AND (pdc is null or pdc<>'Y')"
                    Dim newda As New OleDb.OleDbDataAdapter(newcmd)
                    Dim newdt As New DataTable
                    newda.Fill(newdt)
                    If newdt.Rows.Count > 0 Then
                        newcmd = New OleDb.OleDbCommand
                        newcmd.Connection = newconnection
                        newcmd.CommandText = "update pend set ddate=?,vcn=?,final=?,adjvoucher=?,type=?,svoucher=? where voucher=" & entVch
                        newcmd.Parameters.AddWithValue("@ddate", newdr9!ddate)
                        newcmd.Parameters.AddWithValue("@vcn", newdr9!vcn)
                        ' cd "Cr" rows are written with the advance negated. An advance of 150
                        ' with cd "Cr" becomes -150.
                        If newdr9!cd = "Cr" Then
                            newcmd.Parameters.AddWithValue("@final", newdr9!advance * -1)
                            Advnc = Advnc + (newdr9!advance * -1)
                        Else
                            newcmd.Parameters.AddWithValue("@final", newdr9!advance)
                            Advnc = Advnc + newdr9!advance
                        End If
                        newcmd.Parameters.AddWithValue("@adjvoucher", newdr9!adjvoucher)
                        newcmd.Parameters.AddWithValue("@type", "A")
                        newcmd.Parameters.AddWithValue("@svoucher", newdr9!svoucher)
                        newcmd.ExecuteNonQuery()
                    Else
                        ' With no such pend row, a new type A row is inserted under entVch, taking
                        ' its other fields from the myDt row.
                        newcmd = New OleDb.OleDbCommand
                        newcmd.Connection = newconnection
                        newcmd.CommandText = "insert into pend(ord,ddate,vcn,final,voucher,duedays,adjvoucher,type,svoucher,mr,rout,area,remark,syncs) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                        newcmd.Parameters.AddWithValue("@ord", newdr9!ord)
                        newcmd.Parameters.AddWithValue("@ddate", newdr9!ddate)
                        newcmd.Parameters.AddWithValue("@vcn", newdr9!vcn)
                        If newdr9!cd = "Cr" Then
                            newcmd.Parameters.AddWithValue("@final", newdr9!advance * -1)
                            Advnc = Advnc + (newdr9!advance * -1)
                        Else
                            newcmd.Parameters.AddWithValue("@final", newdr9!advance)
                            Advnc = Advnc + newdr9!advance
                        End If
                        newcmd.Parameters.AddWithValue("@voucher", entVch)
                        newcmd.Parameters.AddWithValue("@duedays", 0)
                        newcmd.Parameters.AddWithValue("@adjvoucher", newdr9!adjvoucher)
                        newcmd.Parameters.AddWithValue("@type", "A")
                        newcmd.Parameters.AddWithValue("@svoucher", newdr9!svoucher)
                        newcmd.Parameters.AddWithValue("@mr", newdr9!mr)
                        newcmd.Parameters.AddWithValue("@rout", newdr9!rout)
                        newcmd.Parameters.AddWithValue("@area", newdr9!area)
                        newcmd.Parameters.AddWithValue("@remark", newdr9!remark)
                        newcmd.Parameters.AddWithValue("@syncs", "N")
                        newcmd.ExecuteNonQuery()
                    End If
                ElseIf newdr9!type & String.Empty = "N" Then
                    ' For a leftover row, pendings is synced first and then pend. Each is updated
                    ' if a row for entVch exists, otherwise a row is inserted.
                    newcmd.Connection = newconnection
                    newcmd.CommandText = "select VOUCHER from pendings where voucher=" & entVch & " AND (pdc is null or pdc<>'Y')"
                    Dim newda6 As New OleDb.OleDbDataAdapter(newcmd)
                    Dim newdt6 As New DataTable
                    newda6.Fill(newdt6)
                    If newdt6.Rows.Count > 0 Then
                        newcmd = New OleDb.OleDbCommand
                        newcmd.Connection = newconnection
                        newcmd.CommandText = "update pendings set final=?,balance=? where voucher=" & entVch
                        ' The final written is the row's final negated when cd is "Cr". Because cd
                        ' was set from the sign of final, a "Cr" row with final -100 is written as
                        ' 100.
                        If newdr9!cd = "Cr" Then
                            newcmd.Parameters.AddWithValue("@final", newdr9!final * -1)
                            newcmd.Parameters.AddWithValue("@balance", newdr9!final * -1)
                        Else
                            newcmd.Parameters.AddWithValue("@final", newdr9!final)
                            newcmd.Parameters.AddWithValue("@balance", newdr9!final)
                        End If
                        newcmd.ExecuteNonQuery()
                    Else
                        newcmd = New OleDb.OleDbCommand
                        newcmd.Connection = newconnection
                        ' The new pendings row gets an empty invtype and duedate as its readydate.
                        ' The pdc column is not in the list.
                        newcmd.CommandText = "insert into pendings(ord,ddate,vcn,invtype,final,balance,acgroup,voucher,duedays,duedate,pdless,svoucher,mr,rout,area,itemiss,itemope,readydate,remark,syncs) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                        newcmd.Parameters.AddWithValue("@ord", newdr9!ord)
                        newcmd.Parameters.AddWithValue("@ddate", newdr9!ddate)
                        newcmd.Parameters.AddWithValue("@vcn", newdr9!vcn)
                        newcmd.Parameters.AddWithValue("@invtype", "")
                        If newdr9!cd = "Cr" Then
                            newcmd.Parameters.AddWithValue("@final", newdr9!final * -1)
                            newcmd.Parameters.AddWithValue("@balance", newdr9!final * -1)
                        Else
                            newcmd.Parameters.AddWithValue("@final", newdr9!final)
                            newcmd.Parameters.AddWithValue("@balance", newdr9!final)
                        End If
                        newcmd.Parameters.AddWithValue("@acgroup", newdr9!acgroup)
                        newcmd.Parameters.AddWithValue("@voucher", newdr9!voucher)
                        newcmd.Parameters.AddWithValue("@duedays", newdr9!duedays)
                        newcmd.Parameters.AddWithValue("@duedate", newdr9!duedate)
                        newcmd.Parameters.AddWithValue("@pdless", 0)
                        newcmd.Parameters.AddWithValue("@svoucher", newdr9!svoucher)
                        newcmd.Parameters.AddWithValue("@mr", newdr9!mr)
                        newcmd.Parameters.AddWithValue("@rout", newdr9!rout)
                        newcmd.Parameters.AddWithValue("@area", newdr9!area)
                        newcmd.Parameters.AddWithValue("@itemiss", 0)
                        newcmd.Parameters.AddWithValue("@itemope", 0)
                        newcmd.Parameters.AddWithValue("@readydate", newdr9!duedate)
                        newcmd.Parameters.AddWithValue("@remark", newdr9!remark)
                        newcmd.Parameters.AddWithValue("@syncs", "N")
                        newcmd.ExecuteNonQuery()
                    End If
                    ' The pend side of a leftover is stored as type N, with adjvoucher equal to
                    ' its own voucher.
                    newcmd = New OleDb.OleDbCommand
                    newcmd.Connection = newconnection
                    newcmd.CommandText = "select voucher from pend where voucher=" & entVch & " and svoucher=0 AND (pdc is null or pdc<>'Y')"
                    Dim newda3 As New OleDb.OleDbDataAdapter(newcmd)
                    Dim newdt3 As New DataTable
                    newda3.Fill(newdt3)
                    If newdt3.Rows.Count > 0 Then
                        newcmd = New OleDb.OleDbCommand
                        newcmd.Connection = newconnection
                        newcmd.CommandText = "update pend set ddate=?,vcn=?,final=?,adjvoucher=?,type=?,svoucher=? where voucher=" & entVch
                        newcmd.Parameters.AddWithValue("@ddate", newdr9!ddate)
                        newcmd.Parameters.AddWithValue("@vcn", newdr9!vcn)
                        If newdr9!cd = "Cr" Then
                            newcmd.Parameters.AddWithValue("@final", newdr9!final * -1)
                        Else
                            newcmd.Parameters.AddWithValue("@final", newdr9!final)
                        End If
                        newcmd.Parameters.AddWithValue("@adjvoucher", newdr9!voucher)
                        newcmd.Parameters.AddWithValue("@type", "N")
                        newcmd.Parameters.AddWithValue("@svoucher", newdr9!svoucher)
                        newcmd.ExecuteNonQuery()
                    Else
                        newcmd = New OleDb.OleDbCommand
                        newcmd.Connection = newconnection
                        newcmd.CommandText = "insert into pend(ord,ddate,vcn,final,voucher,duedays,adjvoucher,type,svoucher,mr,rout,area,remark,syncs) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                        newcmd.Parameters.AddWithValue("@ord", newdr9!ord)
                        newcmd.Parameters.AddWithValue("@ddate", newdr9!ddate)
                        newcmd.Parameters.AddWithValue("@vcn", newdr9!vcn)
                        If newdr9!cd = "Cr" Then
                            newcmd.Parameters.AddWithValue("@final", newdr9!final * -1)
                        Else
                            newcmd.Parameters.AddWithValue("@final", newdr9!final)
                        End If
                        newcmd.Parameters.AddWithValue("@voucher", newdr9!voucher)
                        newcmd.Parameters.AddWithValue("@duedays", 0)
                        newcmd.Parameters.AddWithValue("@adjvoucher", newdr9!voucher)
                        newcmd.Parameters.AddWithValue("@type", "N")
                        newcmd.Parameters.AddWithValue("@svoucher", newdr9!svoucher)
                        newcmd.Parameters.AddWithValue("@mr", newdr9!mr)
                        newcmd.Parameters.AddWithValue("@rout", newdr9!rout)
                        newcmd.Parameters.AddWithValue("@area", newdr9!area)
                        newcmd.Parameters.AddWithValue("@remark", newdr9!remark)
                        newcmd.Parameters.AddWithValue("@syncs", "N")
                        newcmd.ExecuteNonQuery()
                    End If
                End If
                ' Runs for every myDt row. It sums the type A pend amounts that point at this
                ' row's voucher and svoucher for the same party, then sets the pendings balance
                ' from that total.
                newcmd = New OleDb.OleDbCommand
                newcmd.Connection = newconnection
                ' Grouping by adjvoucher under a filter on one adjvoucher yields at most one total
                ' row.
                newcmd.CommandText = "select sum(final) as total from pend where adjvoucher=" & newdr9!voucher & " AND svoucher=" & newdr9!svoucher & " and ord=? AND type='A' AND (pdc is null or pdc<>'Y') group by adjvoucher"
                newcmd.Parameters.AddWithValue("@ord", newdr9!ord & String.Empty)
                Dim newda10 As New OleDb.OleDbDataAdapter(newcmd)
                Dim ds2 As New DataSet
                newda10.Fill(ds2, "pend")
                If ds2.Tables("pend").Rows.Count > 0 Then
                    For y = 0 To ds2.Tables("pend").Rows.Count - 1
                        Dim dr3 As DataRow
                        dr3 = ds2.Tables("pend").Rows(y)
                        newcmd = New OleDb.OleDbCommand
                        newcmd.Connection = newconnection
                        ' Negative rows add the absolute total, and positive rows subtract it.
                        ' With final 500, itemope 0 and total 300, balance is 200; with final -500
                        ' it is -200.
                        If newdr9!final < 0 Then
                            newcmd.CommandText = "update pendings set balance=final-(itemope*-1)+" & System.Math.Abs(dr3!total) & " where voucher=" & newdr9!voucher & " AND svoucher=" & newdr9!svoucher
                        Else
                            newcmd.CommandText = "update pendings set balance=final-itemope-" & System.Math.Abs(dr3!total) & " where voucher=" & newdr9!voucher & " AND svoucher=" & newdr9!svoucher
                        End If
                        newcmd.ExecuteNonQuery()
                    Next
                Else
                    ' With no adjustments, balance is final minus itemope, or final plus itemope
                    ' for negative rows.
                    newcmd = New OleDb.OleDbCommand
                    newcmd.Connection = newconnection
                    If newdr9!final < 0 Then
                        newcmd.CommandText = "update pendings set balance=final-(itemope*-1) where voucher=" & newdr9!voucher & " AND svoucher=" & newdr9!svoucher
                    Else
                        newcmd.CommandText = "update pendings set balance=final-itemope where voucher=" & newdr9!voucher & " AND svoucher=" & newdr9!svoucher
                    End If
                    newcmd.ExecuteNonQuery()
                End If

            Next
            ' Collects the vcn of every type A pend row under entVch to build the voucher's
            ' adjustment remark.
            newcmd = New OleDb.OleDbCommand
            newcmd.Connection = newconnection
            newcmd.CommandText = "select * from pend where voucher=" & entVch & " and [Type]='A' AND (pdc is null or pdc<>'Y')"
            Dim newda2 As New OleDb.OleDbDataAdapter(newcmd)
            Dim newdt2 As New DataTable
            newda2.Fill(newdt2)
            Dim myTemp1 As String = String.Empty
            For Each newdr1 As DataRow In newdt2.Rows
                myTemp1 = myTemp1 & newdr1!vcn & ","
            Next
            ' The trailing comma is dropped, so vcn values A1 and B2 give "Adj.In A1,B2". The
            ' voucher is updated only if its remark1 already starts with "Adj.In".
            If myTemp1.Length > 0 Then
                myTemp1 = Mid(myTemp1, 1, Len(myTemp1) - 1)
                newcmd = New OleDb.OleDbCommand
                newcmd.Connection = newconnection
                ' The two statements differ only in the substring function: SUBSTRING for the
                ' server database and MID otherwise.
                If DataFrom = "server" Then
                    'Remark1
                    newcmd.CommandText = "update vouchers set remark1=? where voucher=" & entVch & " and substring(remark1,1,6)='Adj.In' "
                Else
                    newcmd.CommandText = "update vouchers set remark1=? where voucher=" & entVch & " and mid(remark1,1,6)='Adj.In' "
                End If
                newcmd.Parameters.AddWithValue("@a", "Adj.In " & myTemp1)
                newcmd.ExecuteNonQuery()
            End If
            newconnection.Close()
        Catch myex As Exception
            MsgBox("KIRAN 2")
            MsgBox(myex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Holds a single DataRow in a property.
    ''' </summary>
    Public Class OutClass
        Public Property Dr As DataRow
    End Class
End Class
