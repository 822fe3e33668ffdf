' Copies loan records from the database named by carryFrom into the database named by carryTo, and
' handles the dialog's Yes and No buttons. CarryLoansFinance builds both connections from shared
' settings (DataFrom, ServerPath, ServerDataBase, dbPass and the carry fields), then reads the
' source mloan and dloan tables and the target mloan table into memory. Each source mloan row
' whose voucher is not yet in the target is inserted, followed by every source dloan row with the
' same voucher. Both connections must be open before any read, and they are closed in a Finally
' block whatever happens.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports WelsaVel.Module1
Partial Class CreateNewFinancialYear
    Inherits System.Windows.Forms.Form

#Region "Carry Forward Loans Finances"
    ''' <summary>
    ''' Returns True once the copy loop finishes; there is no Catch, so any failure reaches the
    ''' caller as an exception and the function never returns False.
    ''' </summary>
    Public Function CarryLoansFinance() As Boolean
        Dim Fromcon As New OleDbConnection
        ' DataFrom picks the provider for both connections, so source and target are always the
        ' same kind of store: SQL Server through SQLOLEDB, or Jet .MDB files.
        If DataFrom = "server" Then
            ' The catalog name joins ServerDataBase, "_hms_" and carryFrom, so ServerDataBase
            ' "acc" with carryFrom "7" gives catalog "acc_hms_7"; fromConnString is a shared
            ' field, so the built string outlives this call.
            fromConnString = "Provider=SQLOLEDB;Data Source=" & ServerPath & ";Initial Catalog=" & ServerDataBase & "_hms_" & carryFrom & ";uid=" & ServerUserId & ";password=" & ServerUserPass
            Fromcon.ConnectionString = fromConnString
        Else
            ' The file is expected at the application folder's data subfolder as
            ' hms-<carryFrom>.MDB, opened with the shared dbPass.
            fromConnString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & My.Application.Info.DirectoryPath & "\data\hms-" & carryFrom & ".MDB;Jet OLEDB:Database Password=" & dbPass & ";"
            Fromcon.ConnectionString = fromConnString
        End If

        ' The target connection follows the same rules as the source but uses carryTo in place of
        ' carryFrom.
        Dim tocon As New OleDbConnection
        If DataFrom = "server" Then
            tocon.ConnectionString = "Provider=SQLOLEDB;Data Source=" & ServerPath & ";Initial Catalog=" & ServerDataBase & "_hms_" & carryTo & ";uid=" & ServerUserId & ";password=" & ServerUserPass
        Else
            tocon.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & My.Application.Info.DirectoryPath & "\data\hms-" & carryTo & ".MDB;Jet OLEDB:Database Password=" & dbPass & ";"
        End If

        ' Rows are inserted one command at a time with no transaction, so rows written before an
        ' error stay in the target.
        Try
        Fromcon.Open()
        tocon.Open()

        Dim selSql As String = String.Empty
        selSql = "Select * from mloan "

        ' All source mloan rows are loaded up front and the loop below works only on this
        ' in-memory copy.
        Dim dag As New OleDb.OleDbDataAdapter(selSql, Fromcon)
        Dim dst As New DataSet
        dag.Fill(dst, "from")

        ' Source dloan is read once in full and filtered per voucher later, rather than queried
        ' once per header.
        selSql = "Select * from dloan "
        Dim fromd As New OleDb.OleDbDataAdapter(selSql, Fromcon)
        Dim fromdt As New DataTable
        fromd.Fill(fromdt)

        ' The target snapshot is taken before any insert and is not updated in the loop, so the
        ' existence check only sees what the target held when the run started.
        selSql = "Select * from mloan "
        Dim tod As New OleDb.OleDbDataAdapter(selSql, tocon)
        Dim todt As New DataTable
        tod.Fill(todt)

        ' With an empty source mloan nothing is written and the function still returns True.
        If dst.Tables("from").Rows.Count > 0 Then
            For Each row As DataRow In dst.Tables("from").Rows
                Dim rowexistsTo As Boolean = False
                Dim saleRowsTo() As DataRow
                ' The voucher value is appended unquoted to the filter, so voucher 15 gives
                ' "voucher=15".
                saleRowsTo = todt.Select("voucher=" & row("voucher") & "")
                ' Only the first match matters; the loop just records that at least one target row
                ' shares this voucher.
                For i As Integer = 0 To saleRowsTo.Length - 1
                    Dim tRow As DataRow = saleRowsTo(i)
                    rowexistsTo = True
                    Exit For
                Next

                If Not rowexistsTo Then
                    Dim cmd As New OleDbCommand
                    cmd.Connection = tocon
                    ' OleDb binds ? placeholders by position and ignores parameter names, so the
                    ' 53 AddWithValue calls below must stay in the same order as this column list.
                    cmd.CommandText = "INSERT INTO mloan(vcn, [edate], ltype , code , loanamount , loanint , loanPeriod , loanPeriodType , emiperyear , sno , emifromdate , extrapayment , emiAmount , schEmi , actuleEmi , totalInt , fileCharge , voucher, ceby, cedt, cmby , cmdt, txtMake ,txtModel ,txtEngineNo ,txtChasisNo ,txtKeyNo ,txtVehicleNo ,txtDealerName ,txtDealerAddress ,txtBillNo ,txtBillDate ,txtInsBy ,txtInsAgent ,txtCoverNote ,txtInsAmount ,txtInsPremium ,txtPolicyNo ,txtPolicyDate ,txtG1name ,txtG1address ,txtG1city ,txtG1occup ,txtG1phone ,txtG1mobile ,txtG2name ,txtG2address ,txtG2city ,txtG2occup ,txtG2phone ,txtG2mobile ,txtG1list ,txtG2list) VALUES(? , ? , ? , ? , ? , ? , ? , ? , ? , ? , ? , ? , ? , ? , ? , ? , ? , ? , ?  , ? , ? , ?      ,? ,? ,? ,? ,? ,? ,? ,? ,? ,? ,? ,? ,? ,? ,? ,? ,? ,? ,? ,? ,? ,? ,? ,? ,? ,? ,? ,? ,? ,? ,? )"
                    cmd.Parameters.AddWithValue("@vcn", row("vcn"))
                    ' Convert.ToDateTime throws on DBNull, so a source row with no edate stops the
                    ' whole copy.
                    cmd.Parameters.AddWithValue("@date", Convert.ToDateTime(row("edate")))
                    cmd.Parameters.AddWithValue("@ltype", row("ltype"))
                    cmd.Parameters.AddWithValue("@code", row("code"))
                    ' Val turns amounts into Double using only a leading number, so text "12abc"
                    ' becomes 12 and text with no leading digits becomes 0.
                    cmd.Parameters.AddWithValue("@loanamount", Val(row("loanamount")))
                    cmd.Parameters.AddWithValue("@loanint", Val(row("loanint")))
                    cmd.Parameters.AddWithValue("@loanperiod", Val(row("loanperiod")))
                    cmd.Parameters.AddWithValue("@periodtype", row("loanPeriodtype"))
                    cmd.Parameters.AddWithValue("@emiperyear", Val(row("emiperyear")))
                    cmd.Parameters.AddWithValue("@sno", row("sno"))
                    ' Unlike edate, emifromdate is passed through without conversion, keeping
                    ' whatever type the source column holds.
                    cmd.Parameters.AddWithValue("@emifromdate", row("emifromdate"))
                    cmd.Parameters.AddWithValue("@extrapayment", Val(row("extrapayment")))
                    cmd.Parameters.AddWithValue("@emiAmount", Val(row("emiAmount")))
                    cmd.Parameters.AddWithValue("@schEmi", Val(row("schEmi")))
                    cmd.Parameters.AddWithValue("@actuleEmi", Val(row("actuleEmi")))
                    cmd.Parameters.AddWithValue("@totalInt", Val(row("totalInt")))
                    cmd.Parameters.AddWithValue("@filecharge", Val(row("filecharge")))
                    cmd.Parameters.AddWithValue("@voucher", row("voucher"))
                    cmd.Parameters.AddWithValue("@ceby", row("ceby"))
                    cmd.Parameters.AddWithValue("@cdt", row("cedt"))
                    cmd.Parameters.AddWithValue("@cmby", row("cmby"))
                    cmd.Parameters.AddWithValue("@mdt", row("cmdt"))
                    cmd.Parameters.AddWithValue("@txtMake", row("txtmake"))
                    cmd.Parameters.AddWithValue("@txtModel", row("txtModel"))
                    cmd.Parameters.AddWithValue("@txtEngineNo", row("txtEngineNo"))
                    cmd.Parameters.AddWithValue("@txtChasisNo", row("txtChasisNo"))
                    cmd.Parameters.AddWithValue("@txtKeyNo", row("txtKeyNo"))
                    cmd.Parameters.AddWithValue("@txtVehicleNo", row("txtVehicleNo"))
                    cmd.Parameters.AddWithValue("@txtDealerName", row("txtDealerName"))
                    cmd.Parameters.AddWithValue("@txtDealerAddress", row("txtDealerAddress"))
                    cmd.Parameters.AddWithValue("@txtBillNo", row("txtBillNo"))
                    cmd.Parameters.AddWithValue("@txtBillDate", row("txtBillDate"))
                    cmd.Parameters.AddWithValue("@txtInsBy", row("txtInsBy"))
                    cmd.Parameters.AddWithValue("@txtInsAgent", row("txtInsAgent"))
                    cmd.Parameters.AddWithValue("@txtCoverNote", row("txtCoverNote"))
                    cmd.Parameters.AddWithValue("@txtInsAmount", row("txtInsAmount"))
                    cmd.Parameters.AddWithValue("@txtInsPremium", row("txtInsPremium"))
                    cmd.Parameters.AddWithValue("@txtPolicyNo", row("txtPolicyNo"))
                    cmd.Parameters.AddWithValue("@txtPolicyDate", row("txtPolicyDate"))
                    cmd.Parameters.AddWithValue("@txtG1name", row("txtG1Name"))
                    cmd.Parameters.AddWithValue("@txtG1address", row("txtG1address"))
                    cmd.Parameters.AddWithValue("@txtG1city", row("txtG1City"))
                    cmd.Parameters.AddWithValue("@txtG1occup", row("txtG1occup"))
                    cmd.Parameters.AddWithValue("@txtG1phone", row("txtG1phone"))
                    cmd.Parameters.AddWithValue("@txtG1mobile", row("txtG1mobile"))
                    cmd.Parameters.AddWithValue("@txtG2name", row("txtG2name"))
                    cmd.Parameters.AddWithValue("@txtG2address", row("txtG2address"))
                    cmd.Parameters.AddWithValue("@txtG2city", row("txtG2city"))
                    cmd.Parameters.AddWithValue("@txtG2occup", row("txtG2occup"))
                    cmd.Parameters.AddWithValue("@txtG2phone", row("txtG2phone"))
                    cmd.Parameters.AddWithValue("@txtG2mobile", row("txtG2mobile"))
                    cmd.Parameters.AddWithValue("@txtG1list", row("txtG1list"))
                    cmd.Parameters.AddWithValue("@txtG2list", row("txtG2list"))
                    ' The header is written before its details, and details are copied only for
                    ' headers inserted in this run.
                    cmd.ExecuteNonQuery()

                    'DLOAN EX
                    Dim saledRowsTo() As DataRow
                    ' Details come from the source dloan table loaded earlier, matched on the
                    ' header's voucher; a header with no matching rows is copied alone.
                    saledRowsTo = fromdt.Select("voucher=" & row("voucher"))
                    For k As Integer = 0 To saledRowsTo.Length - 1
                        Dim dTRow As DataRow = saledRowsTo(k)

                        Dim dcmd As New OleDbCommand
                        dcmd.Connection = tocon
                        ' Like the header insert, these 18 placeholders are bound by position, so
                        ' the parameter order must match the column list.
                        dcmd.CommandText = "insert into dloan(vcn, edate, code, pdate, begbal, schpymt, extpymt, totpymt, interest, principal, endbal, intcom, sno, voucher, ceby, cedt, cmby, cmdt ) VALUES(?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ? , ?, ?, ? )"
                        dcmd.Parameters.AddWithValue("@vcn", dTRow("vcn"))
                        ' Both edate and pdate are converted, so a null in either column throws
                        ' and ends the copy.
                        dcmd.Parameters.AddWithValue("@edate", Convert.ToDateTime(dTRow("edate")))
                        dcmd.Parameters.AddWithValue("@code", dTRow("code"))
                        dcmd.Parameters.AddWithValue("@pdate", Convert.ToDateTime(dTRow("pdate")))
                        ' Balance and payment amounts are copied as stored, without the Val
                        ' conversion used for the header amounts.
                        dcmd.Parameters.AddWithValue("@begbal", dTRow("begbal"))
                        dcmd.Parameters.AddWithValue("@schpymt", dTRow("schpymt"))
                        dcmd.Parameters.AddWithValue("@extpymt", dTRow("extpymt"))
                        dcmd.Parameters.AddWithValue("@totpymt", dTRow("totpymt"))
                        dcmd.Parameters.AddWithValue("@interest", dTRow("interest"))
                        dcmd.Parameters.AddWithValue("@principal", dTRow("principal"))
                        dcmd.Parameters.AddWithValue("@endbal", dTRow("endbal"))
                        dcmd.Parameters.AddWithValue("@intcom", dTRow("intcom"))
                        dcmd.Parameters.AddWithValue("@sno", dTRow("sno"))
                        dcmd.Parameters.AddWithValue("@voucher", dTRow("voucher"))
                        dcmd.Parameters.AddWithValue("@ceby", dTRow("ceby"))
                        dcmd.Parameters.AddWithValue("@cdt", dTRow("cedt"))
                        dcmd.Parameters.AddWithValue("@cmby", dTRow("cmby"))
                        dcmd.Parameters.AddWithValue("@mdt", dTRow("cmdt"))
                        dcmd.ExecuteNonQuery()
                    Next
                End If
            Next
        End If

        ' The Finally block still closes both connections after this return.
        Return True
        Finally
            Fromcon.Close()
            tocon.Close()
        End Try
    End Function
#End Region

    ''' <summary>
    ''' The Yes button hands all work to _Call.
    ''' </summary>
    Private Sub btnYes_Click(sender As System.Object, e As System.EventArgs) Handles btnYes.Click
        _Call()
    End Sub

    Private Sub btnNo_Click(sender As System.Object, e As System.EventArgs) Handles btnNo.Click

        ' This dialog and ShadowForm are closed before loadframe runs and the main form regains
        ' control.
        Me.Close()
        ShadowForm.Close()
        Call loadframe()
        ' The main form is enabled before Activate and Focus, because a disabled form cannot take
        ' focus; Button0 then receives it.
        mainform.Enabled = True
        mainform.Activate()
        mainform.Buttons.Button0.Focus()

    End Sub

End Class
