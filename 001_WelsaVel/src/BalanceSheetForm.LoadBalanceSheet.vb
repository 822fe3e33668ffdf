' Builds the balance-sheet views of this form from data read through OLE DB. load_accountGroupList
' reads the account groups and ledgers under the entry selected by ordnoArrayBS(arrnoBS). It
' rebuilds the stock-in-hand (ordno C5) balances from glmonth, then fills DGV with group rows and
' then ledger rows, summing debit and credit into two labels. Load_BalanceSheet, when the
' selection is "balancesheet", passes copies of the shared ledger and group tables to the
' stock-in-hand routine, then prepares and fills the vertical and horizontal grids. Both methods
' use the form-level counter i as the next grid row index.
Imports System.Data.OleDb
Imports MaterialSkin
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Tab
Partial Class BalanceSheetForm
    Inherits System.Windows.Forms.Form

    Public Sub load_accountGroupList()
        Dim con As New OleDbConnection
        Try
            Dim cmd As String
            ' These are running totals of every displayed group and ledger row, split by baltype
            ' and shown in the two labels at the end.
            Dim debit, credit As Double
            debit = 0
            credit = 0

            Call DGV_Design()

            cmd = String.Empty
            con.ConnectionString = CompanyModule.connectionString

            con.Open()
            cmd = "select * from acgroup where [group]=?  order by parnam "
            Dim adapter As New OleDbDataAdapter(cmd, con)
            ' OLE DB binds ? placeholders by position, so "@group" is only a label.
            adapter.SelectCommand.Parameters.AddWithValue("@group", Trim(ordnoArrayBS(arrnoBS)))
            Dim detail As New DataSet
            Dim rowDetail As DataRow
            Dim rowGlmonth As DataRow
            adapter.Fill(detail, "acgroup")

            'Load StockINHand in BalancSheet
            Dim DRows = detail.Tables("acgroup").Select("ordno='C5'")
            ' Each C5 group row restarts at zero and adds every ledger whose ordno is C5, because
            ' the ledger query does not filter by the group row.
            For Each rowDetail In DRows
                cmd = "select id from ledgername where ordno='C5'"
                Dim Ladept As New OleDbDataAdapter(cmd, con)
                Dim dtLed As New DataTable()
                Ladept.Fill(dtLed)
                rowDetail("balance") = 0
                For Each row As DataRow In dtLed.Rows
                    ' Only the first returned row, the one with the highest rough1, is used; a
                    ' ledger with no glmonth rows adds nothing.
                    cmd = "select debit,credit from glmonth where code=? order by rough1 desc"
                    adapter = New OleDbDataAdapter(cmd, con)
                    adapter.SelectCommand.Parameters.AddWithValue("@code", row("id").ToString())
                    Dim dtGlmonth As New DataTable
                    adapter.Fill(dtGlmonth)
                    If dtGlmonth.Rows.Count > 0 Then
                        rowGlmonth = dtGlmonth.Rows(0)
                        ' The balance is kept as a positive amount plus a Dr or Cr side, and each
                        ' ledger is added in that side's direction. Example: a Dr group with
                        ' ledger debit 500 and credit 200 gives 300 Dr; a next ledger with debit
                        ' 100 and credit 600 gives 300+100-600 = -200, stored as 200 Cr.
                        If rowDetail("baltype") = "Dr" Then
                            rowDetail("balance") = Val(rowDetail("balance")) + Val(rowGlmonth("debit")) - Val(rowGlmonth("credit"))
                            ' A balance of exactly zero becomes Cr in this branch and Dr in the
                            ' other.
                            If Val(rowDetail("balance")) > 0 Then
                                rowDetail("baltype") = "Dr"

                            Else
                                rowDetail("baltype") = "Cr"

                            End If
                            rowDetail("balance") = Math.Abs(rowDetail.Item("balance"))
                        Else
                            rowDetail("balance") = Val(rowDetail("balance")) - Val(rowGlmonth("debit")) + Val(rowGlmonth("credit"))
                            If Val(rowDetail("balance")) > 0 Then
                                rowDetail("baltype") = "Cr"

                            Else
                                rowDetail("baltype") = "Dr"

                            End If
                            rowDetail("balance") = Math.Abs(rowDetail.Item("balance"))

                        End If
                    End If
                Next
            Next
            'end Load Status

            'Ledger update


            cmd = "select * from ledgername where ordno=?  order by lname "
            ' The ledgers go into the same DataSet, so the display loops below read both tables
            ' from one place.
            adapter = New OleDbDataAdapter(cmd, con)
            adapter.SelectCommand.Parameters.AddWithValue("@ordno", Trim(ordnoArrayBS(arrnoBS)))
            adapter.Fill(detail, "ledger")
            ' The connection is closed here; the Fill calls below open and close it themselves.
            con.Close()

            'Load StockINHand in BalancSheet
            Dim DRows1 = detail.Tables("ledger").Select("ordno='C5'")
            ' Only C5 ledgers get their balance replaced; other ledgers keep the balance stored in
            ' ledgername.
            For Each rowDetail In DRows1
                cmd = "select debit,credit from glmonth where code=? order by rough1 desc"
                adapter = New OleDbDataAdapter(cmd, con)
                adapter.SelectCommand.Parameters.AddWithValue("@code", rowDetail("id").ToString())
                Dim dtGlmonth As New DataTable
                adapter.Fill(dtGlmonth)
                If dtGlmonth.Rows.Count > 0 Then
                    rowGlmonth = dtGlmonth.Rows(0)
                    ' Debit and credit are netted, and the sign gives Dr or Cr.
                    ' Example: debit 400 and credit 100 give 300 Dr.
                    rowDetail("balance") = Val(rowGlmonth("debit")) - Val(rowGlmonth("credit"))
                    If Val(rowDetail("balance")) < 0 Then
                        rowDetail("baltype") = "Cr"
                    Else
                        rowDetail("baltype") = "Dr"
                    End If
                    rowDetail("balance") = Math.Abs(rowDetail.Item("balance"))

                End If
            Next
            'end Load Status
            i = 0
            ' i is reset together with the grid so that Rows(i) always points at the row just
            ' added.
            DGV.Rows.Clear()

            'Acgroup Display in Database
            For Each rowDetail In detail.Tables("acgroup").Rows
                ' A row whose baltype is neither Cr nor Dr is still shown but adds to neither
                ' total.
                If rowDetail("baltype") = "Cr" Then
                    credit = credit + rowDetail("balance")
                ElseIf rowDetail("baltype") = "Dr" Then
                    debit = debit + rowDetail("balance")

                End If

                DGV.Rows.Add()
                DGV.Rows(i).Cells("glname").Value = rowDetail("parnam")
                ' A zero balance shows "-" in both columns.
                If rowDetail("baltype") = "Dr" And rowDetail("balance") <> 0 Then
                    DGV.Rows(i).Cells("debit").Value = Format(rowDetail("balance"), currencyFormat)

                Else
                    DGV.Rows(i).Cells("debit").Value = "-"
                End If
                If rowDetail("baltype") = "Cr" And rowDetail("balance") <> 0 Then
                    DGV.Rows(i).Cells("credit").Value = Format(rowDetail("balance"), currencyFormat)

                Else
                    DGV.Rows(i).Cells("credit").Value = "-"
                End If
                DGV.Rows(i).Cells("typ").Value = "groups"
                ' Group rows keep their own ordno and their group value here; ledger rows below
                ' store id and ordno in the same cells, and typ tells the two kinds apart.
                DGV.Rows(i).Cells("ordno").Value = rowDetail("ordno")
                DGV.Rows(i).Cells("grordno").Value = rowDetail("group")
                DGV.Rows(i).DefaultCellStyle.Font = New Font("Arial", 11, FontStyle.Bold)
                i = i + 1
            Next

            ' DataTable lookup by name ignores case here, so "Ledger" finds the table filled as
            ' "ledger".
            If detail.Tables("Ledger").Rows.Count > 0 Then
                For Each Ldrow As DataRow In detail.Tables("Ledger").Rows
                    If Ldrow("baltype") = "Cr" Then
                        credit = credit + Ldrow("balance")
                    ElseIf Ldrow("baltype") = "Dr" Then
                        debit = debit + Ldrow("balance")
                    End If

                    DGV.Rows.Add()
                    DGV.Rows(i).Cells("glname").Value = Ldrow("Lname")
                    If Ldrow("baltype") = "Dr" And Ldrow("balance") <> 0 Then
                        DGV.Rows(i).Cells("debit").Value = Format(Ldrow("balance"), currencyFormat)
                    Else
                        DGV.Rows(i).Cells("debit").Value = "-"
                    End If
                    If Ldrow("baltype") = "Cr" And Ldrow("balance") <> 0 Then
                        DGV.Rows(i).Cells("credit").Value = Format(Ldrow("balance"), currencyFormat)
                    Else
                        DGV.Rows(i).Cells("credit").Value = "-"
                    End If
                    DGV.Rows(i).Cells("typ").Value = "ledger"
                    DGV.Rows(i).Cells("ordno").Value = Ldrow("id")
                    DGV.Rows(i).Cells("grordno").Value = Ldrow("ordno")
                    ' Ledger rows use a smaller italic font to set them apart from the bold group
                    ' rows.
                    DGV.Rows(i).DefaultCellStyle.Font = New Font("Arial", 10, FontStyle.Italic)

                    i = i + 1
                Next
            End If

            LblGroupLedgerDebit.Text = Format(debit, currencyFormat)
            LblGroupLedgerCredit.Text = Format(credit, currencyFormat)
        Catch ex As Exception
            ' On any error the full exception text is shown and the connection is closed; rows
            ' already added to DGV stay in the grid.
            MsgBox(ex.ToString)
            con.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Stock-in-hand is recomputed only for the "balancesheet" selection; the grids are prepared
    ''' and refilled on every call.
    ''' </summary>
    Public Sub Load_BalanceSheet()
        Dim cmd As String
        cmd = String.Empty
        If ordnoArrayBS(arrnoBS) = "balancesheet" Then
            DGV_VERT.Rows.Clear()
            i = 0

            '<----------Copy DT of Ledger------------->
            dtLed = New DataTable
            ' Copy gives separate tables, so changes made by the stock-in-hand routine stay out of
            ' ledgermodule's shared tables.
            dtLed = ledgermodule.dtLedger.Copy
            '<----------Copy DT of Group------------->
            dtGroup = New DataTable
            dtGroup = ledgermodule.dtAcGroup.Copy
            '<------CALL FUNCTION Of Balance Sheet <-----------
            BalanceSheet_StockInHand(dtLed, dtGroup, connectionString)
        End If

        ' Both grids are prepared before the routines below fill them.
        Call DGV_VERT_Design()
        Call DGV_HORI_Design()

        BalanceSheet_WithDetail_Level2(ALTkey)
        VERTICAL_BALACNESHEET()
        HORIZONTAL_BALANCESHEET()

    End Sub
End Class
