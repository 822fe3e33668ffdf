' Reads one saved optical job back from the database into this form's fields and shared state.
' Three queries on a single OleDb connection fill a header table, a line table and a table of
' other vouchers using the same challan, and the connection closes before any control is touched.
' The header row sets the voucher and entry number, dates, status, patient, doctor and party
' fields. The line rows are routed by batch letter into the right-lens, left-lens and frame
' fields. The job is then recalculated.
Imports System.Data.OleDb

Partial Class OpticalDetailForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the saved job (voucher vch, job number chl) back into the form as UPDATE_DIS wrote it:
    ''' the mdis header, the right (batch R), left (L) and frame (F) dis lines, and whether a bill
    ''' has taken the job (a dis line of another voucher with this challan: "C") or another user
    ''' holds it (account "S"); otherwise "N".
    ''' </summary>
    Public Sub Load_JobDetail(ByVal vch As Double, ByVal chl As String)
        Dim dtM As New DataTable, dtD As New DataTable, dtC As New DataTable
        Using cn As New OleDbConnection(connectionString)
            cn.Open()
            ' OleDb binds ? placeholders by position, so parameters must be added in the order of
            ' the ? marks. The "@voucher" and "@challan" names do not decide the binding.
            Dim cmd As New OleDbCommand("select * from mdis where voucher=? and challan=?", cn)
            cmd.Parameters.AddWithValue("@voucher", vch)
            ' Appending String.Empty turns a Nothing challan into an empty string, so the
            ' parameter never carries Nothing.
            cmd.Parameters.AddWithValue("@challan", chl & String.Empty)
            Dim da As New OleDbDataAdapter(cmd)
            da.Fill(dtM)
            ' The inner join on items.code drops any dis line whose code has no items row, so such
            ' a line is neither loaded nor calculated.
            cmd = New OleDbCommand("select d.*,i.billname from dis as d,items as i where d.voucher=? and i.code=d.code", cn)
            cmd.Parameters.AddWithValue("@voucher", vch)
            da = New OleDbDataAdapter(cmd)
            da.Fill(dtD)
            ' Matches the challan across every other voucher. Only the first returned row's vcn
            ' and date are used below.
            cmd = New OleDbCommand("select vcn,[date] from dis where challan=? and voucher<>?", cn)
            cmd.Parameters.AddWithValue("@challan", chl & String.Empty)
            cmd.Parameters.AddWithValue("@voucher", vch)
            da = New OleDbDataAdapter(cmd)
            da.Fill(dtC)
        End Using
        ' With no header row the method returns before any field is set, so the form keeps
        ' whatever it showed before.
        If dtM.Rows.Count = 0 Then
            MsgBox("Entry not found, Please try Again")
            Exit Sub
        End If

        Dim m As DataRow = dtM.Rows(0)
        MyVoucherNo = vch
        ' MyTransNo and txtEntryNo get the same value, so a later Enter on the entry number sees
        ' no change and moves to the date without asking.
        MyTransNo = m("challan") & String.Empty
        txtEntryNo.Text = MyTransNo
        ' The dd-MM-yyyy format matches the masked boxes, whose Leave handlers keep the first six
        ' characters as day and month.
        txtEntryDate.Text = Format(Convert.ToDateTime(m("chdate")), "dd-MM-yyyy")
        txtDelDate.Text = Format(Convert.ToDateTime(m("odate")), "dd-MM-yyyy")
        txtStatus.Text = m("status") & String.Empty
        myEntryBy = DecryptData(m("ceby") & String.Empty)
        myEntryDate = DecryptData(m("cedt") & String.Empty)
        myIssueTime = m("isuedate") & String.Empty
        mySalManId = m("mr") & String.Empty
        myCustCode = m("ccode") & String.Empty
        ' Val of an empty string is 0, so a missing doctor code loads as 0.
        myDoctCode = Val(m("dcode") & String.Empty)
        myRemark3 = m("remark3") & String.Empty
        myRemark4 = m("remark4") & String.Empty
        txtRemark.Text = m("remark1") & String.Empty
        txtOrderNo.Text = m("orn") & String.Empty
        txtPatName.Text = m("gene1") & String.Empty
        txtPatMobile.Text = m("gene2") & String.Empty
        txtPatAdd.Text = m("gene3") & String.Empty
        txtDoctName.Text = m("gene4") & String.Empty
        txtRefNo.Text = m("gene5") & String.Empty
        txtAddDoct.Text = m("gene6") & String.Empty
        myPartyCode = m("codep") & String.Empty
        Load_PartyDetail(myPartyCode, False)

        ' A bill using this challan ("C") takes priority over the "S" account flag.
        If dtC.Rows.Count > 0 Then
            meChallanConverted = "C"
            meChallanConvertedInToNO = dtC.Rows(0)("vcn") & String.Empty
            meChallanConvertedInToDt = Convert.ToDateTime(dtC.Rows(0)("date"))
        ElseIf (m("account") & String.Empty) = "S" Then
            meChallanConverted = "S"
        Else
            meChallanConverted = "N"
        End If

        ' Rows with a batch other than R, L or F are skipped. If two rows share a batch, the later
        ' row overwrites the earlier one.
        For Each d As DataRow In dtD.Rows
            Select Case d("batch") & String.Empty
                Case "R"
                    myItemR_Code = Val(d("code") & String.Empty)
                    Get_ItemDetail("R")
                    txtItemNameR.Text = d("billname") & String.Empty
                    txtDiaR.Text = d("dia") & String.Empty
                    txtR_sph.Text = d("sph") & String.Empty
                    txtR_cyl.Text = d("cyl") & String.Empty
                    txtR_axis.Text = d("axis") & String.Empty
                    txtR_add.Text = d("addd") & String.Empty
                    txtR_qty.Text = d("qty") & String.Empty
                    ' Val then Format shows the rate with two decimals, for example "12.5" becomes
                    ' "12.50".
                    txtR_rate.Text = Format(Val(d("rate") & String.Empty), "0.00")
                    ' The discount percent is read only from the right-lens row.
                    txtDisPer.Text = d("disc1") & String.Empty
                Case "L"
                    myItemL_Code = Val(d("code") & String.Empty)
                    Get_ItemDetail("L")
                    txtItemNameL.Text = d("billname") & String.Empty
                    txtDiaL.Text = d("dia") & String.Empty
                    txtL_sph.Text = d("sph") & String.Empty
                    txtL_cyl.Text = d("cyl") & String.Empty
                    txtL_axis.Text = d("axis") & String.Empty
                    txtL_add.Text = d("addd") & String.Empty
                    txtL_qty.Text = d("qty") & String.Empty
                    txtL_rate.Text = Format(Val(d("rate") & String.Empty), "0.00")
                Case "F"
                    itemFrameCode = Val(d("code") & String.Empty)
                    itemFrameCodeOld = itemFrameCode
                    itemFramecodename = d("billname") & String.Empty
                    txtF_name.Text = itemFramecodename
                    txtF_qty.Text = d("qty") & String.Empty
                    txtF_rate.Text = Format(Val(d("rate") & String.Empty), "0.00")
            End Select
        Next
        ' A split job keeps its advance in the header's cash column.
        If Trim(txtStatus.Text) = "SPLIT" Then txtAdvance.Text = m("cash") & String.Empty
        ' Runs last so the totals see every quantity, rate, discount and advance loaded above.
        Job_Calculation()
    End Sub
End Class
