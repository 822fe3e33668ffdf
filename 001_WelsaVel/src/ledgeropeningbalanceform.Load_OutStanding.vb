Imports System.Data.OleDb

Partial Friend Class ledgeropeningbalanceform

    ''' <summary>
    ''' Shows the ledger's opening bills (pendings with invType 'O', read into myDt by
    ''' OutStanding_Detail) in ODGV, one row per bill, in the order of the header labels.
    ''' </summary>
    Private Sub Load_OutStanding()
        Dim fmt As String = "0." & New String("0"c, Setting.Deci)
        ODGV.Rows.Clear()
        ODGV.Columns.Clear()
        ODGV.Columns.Add("vcn", "Invoice No") : ODGV.Columns("vcn").Width = lblInvoiceNo.Width
        ODGV.Columns.Add("ddate", "Date") : ODGV.Columns("ddate").Width = lblInvoiceDate.Width
        ODGV.Columns.Add("final", "Amount") : ODGV.Columns("final").Width = lblInvoiceAmount.Width
        ODGV.Columns("final").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ODGV.Columns.Add("duedate", "Due Date") : ODGV.Columns("duedate").Width = lblDueDate.Width
        ODGV.Columns.Add("balance", "Balance") : ODGV.Columns("balance").Width = lblBalance.Width
        ODGV.Columns("balance").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ODGV.Columns.Add("remark", "Remark") : ODGV.Columns("remark").Width = lblRemark.Width

        For Each r As DataRow In myDt.Rows
            ODGV.Rows.Add()
            rowIndex = ODGV.Rows.Count - 1
            With ODGV.Rows(rowIndex)
                .Cells("vcn").Value = r("vcn") & String.Empty
                .Cells("ddate").Value = If(IsDBNull(r("ddate")), "", Format(r("ddate"), "dd-MM-yy"))
                ' The side is shown after the amount: a negative (credit) bill reads "1500.00 Cr".
                .Cells("final").Value = Format(Math.Abs(Val(r("final") & String.Empty)), fmt) & IIf(Val(r("final") & String.Empty) < 0, " Cr", " Dr")
                .Cells("duedate").Value = If(IsDBNull(r("duedate")), "", Format(r("duedate"), "dd-MM-yy"))
                .Cells("balance").Value = Format(Math.Abs(Val(r("balance") & String.Empty)), fmt) & IIf(Val(r("balance") & String.Empty) < 0, " Cr", " Dr")
                .Cells("remark").Value = r("remark") & String.Empty
            End With
        Next
    End Sub

    ''' <summary>
    ''' Ctrl+S,A,V,E then Yes: asks through WavesSureForm for the typed confirmation before the
    ''' opening bills of the ticked ledgers are written (StartAutoSave_OutStanding).
    ''' </summary>
    Private Sub AskForAutoSave_OutStanding()
        ShadowForm.Close() : ShadowForm.Show()
        WavesSureForm.meLoadFor = "LedgerOpeningOutstanding"
        WavesSureForm.meLoadAs = "LedgerOpeningOutstanding"
        WavesSureForm.meLoadFrom = "ledgeropeningbalanceform"
        WavesSureForm.meLoadFromForm = Me
        WavesSureForm.meFocusTo = DGV
        WavesSureForm.pwdText = "SAVE ALL"
        WavesSureForm.lblTitle.Text = "SAVE ALL"
        WavesSureForm.textToDisplay = "Save the opening balance as one outstanding bill for every ticked ledger" & vbCrLf & "TO PROCEED TYPE {SAVE ALL}"
        ShadowForm.ShadoAlign(WavesSureForm)
        WavesSureForm.txtSure.Focus()
    End Sub

    ''' <summary>
    ''' For every ticked ledger with an opening balance and no opening bill yet, writes one
    ''' pending bill (invType 'O') for the whole opening, dated the first day of the financial
    ''' year, credit stored negative as in the outstanding panel. Ledgers that already have
    ''' opening bills are left as they are.
    ''' </summary>
    Public Sub StartAutoSave_OutStanding()
        Dim openCon As New OleDbConnection(connectionString)
        openCon.Open()
        Dim saved As Integer = 0
        Try
            For Each row As DataGridViewRow In DGV.Rows
                If Not CBool(If(row.Cells("check").Value, False)) Then Continue For
                Dim opening As Double = Val(row.Cells("opening").Value & String.Empty)
                If opening = 0 Then Continue For
                Dim ledId As String = row.Cells("id").Value & String.Empty

                Dim countCmd As New OleDbCommand("select count(*) from pendings where ord=? and invType='O'", openCon)
                countCmd.Parameters.AddWithValue("@ord", ledId)
                If CInt(countCmd.ExecuteScalar()) > 0 Then Continue For

                If Trim(row.Cells("optype").Value & String.Empty) <> "Dr" Then opening = opening * -1
                Dim cmd As New OleDbCommand("insert into pendings(ord,ddate,vcn,invtype,final,balance,acgroup,duedays,duedate) values(?,?,?,?,?,?,?,?,?)", openCon)
                cmd.Parameters.AddWithValue("@ord", ledId)
                cmd.Parameters.AddWithValue("@ddate", financialyearfrom)
                cmd.Parameters.AddWithValue("@vcn", "")
                cmd.Parameters.AddWithValue("@invtype", "O")
                cmd.Parameters.AddWithValue("@final", opening)
                cmd.Parameters.AddWithValue("@balance", opening)
                cmd.Parameters.AddWithValue("@acgroup", row.Cells("ordno").Value & String.Empty)
                cmd.Parameters.AddWithValue("@duedays", 0)
                cmd.Parameters.AddWithValue("@duedate", financialyearfrom)
                cmd.ExecuteNonQuery()
                saved += 1
            Next
        Finally
            openCon.Close()
        End Try
        MsgBox(saved & " ledger(s) saved", MsgBoxStyle.Information)
        DGV.Focus()
    End Sub

End Class
