' Lists the ledgers linked to a given id and order code so the user can pick one, or else opens a
' single-ledger view for the current row of the DGVN grid. Support rows matching both codes feed
' DGVL with ledgers found through their scode, tcode and misc2 columns. When DGVL is non-empty,
' the selection panel takes over and the method returns. Otherwise a singleledgerform opens with a
' date range built from DGVN's current typ, mth and yr cells.
Imports System.Net.Mail
Imports Google.Apis.Gmail.v1.Data
Imports Microsoft.AspNetCore.SignalR.Client
Imports WavesControlsLib.Controls
Imports System.Drawing.Printing
Imports WavesWhatsApp

Partial Friend Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

    Public WithEvents panelSelectLedger As Panel

    Public Sub fill_LedgerSelected(ByVal id As String, ByVal ordno As String)
        Dim row, row2, row3 As DataRow
        DGVL.Rows.Clear()
        ' A ledger named in more than one of a support row's three columns is added once for each
        ' column.
        For Each row In ledgermodule.dtSupportAll.Select("scode='" & id & "' and sgcode='" & ordno & "'")
            For Each row2 In ledgermodule.dtLedger.Select("id='" & row("scode") & "'")
                DGVL.Rows.Add()
                With DGVL.Rows(DGVL.Rows.Count - 1)
                    .Cells("lname").Value = row2("lname")
                    .Cells("id").Value = row2("id")

                End With
            Next
            For Each row3 In ledgermodule.dtLedger.Select("id='" & row("tcode") & "'")
                DGVL.Rows.Add()
                With DGVL.Rows(DGVL.Rows.Count - 1)
                    .Cells("lname").Value = row3("lname")
                    .Cells("id").Value = row3("id")
                End With
            Next
            For Each row3 In ledgermodule.dtLedger.Select("id='" & row("misc2") & "'")
                DGVL.Rows.Add()
                With DGVL.Rows(DGVL.Rows.Count - 1)
                    .Cells("lname").Value = row3("lname")
                    .Cells("id").Value = row3("id")
                End With
            Next
        Next

        ' With candidates listed, the user must choose first, so DGVN stays disabled until the
        ' selection panel is handled.
        If DGVL.Rows.Count > 0 Then
            Shadow("selectledger")
            DGVL.Focus()
            DGVN.Enabled = False
            Exit Sub
        Else
            panelSelectLedger.Visible = False
            panelShadow.Visible = False
            DGVN.Enabled = True
        End If

        ' Reached only when no linked ledger was found.
        pleasewaitform.lblMsg1.Text = "Creating Ledger"
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)

        pleasewaitform.Refresh()
        Enabled = False

        Try
            ' Each opened form takes the next slot, so earlier ones stay referenced.
            slIndex = slIndex + 1
            newSingleLedgerDisplayForm(slIndex) = New singleledgerform
            newSingleLedgerDisplayForm(slIndex).meLoadAs = "SalePurTaxRegister"
            newSingleLedgerDisplayForm(slIndex).meCallTo = Me
            newSingleLedgerDisplayForm(slIndex).meFocusTo = DGVN
            newSingleLedgerDisplayForm(slIndex).meDate_Month = "datewise"

            If DGVN("typ", DGVN.CurrentRow.Index).Value = "ledgerq" Then
                ' A quarter row holds the quarter number in mth: mth 2 gives start month 4, so the
                ' range runs from the 1st of April to the 30th of June.
                Dim st As Integer = ((DGVN("mth", DGVN.CurrentRow.Index).Value - 1) * 3) + 1
                newSingleLedgerDisplayForm(slIndex).myFromDate = Format(DateSerial(DGVN("yr", DGVN.CurrentRow.Index).Value, st, 1), "dd-MM-yyyy")
                newSingleLedgerDisplayForm(slIndex).myToDate = Format(newSingleLedgerDisplayForm(slIndex).myFromDate.AddMonths(3).AddDays(-1), "dd-MM-yyyy")
            ElseIf DGVN("typ", DGVN.CurrentRow.Index).Value = "ledgery" Then
                ' A year row already carries its start and end dates in the mth and yr cells.
                newSingleLedgerDisplayForm(slIndex).myFromDate = Format((DGVN("mth", DGVN.CurrentRow.Index).Value), "dd-MM-yyyy")
                newSingleLedgerDisplayForm(slIndex).myToDate = Format((DGVN("yr", DGVN.CurrentRow.Index).Value), "dd-MM-yyyy")
            Else
                newSingleLedgerDisplayForm(slIndex).myFromDate = Format(DateSerial(DGVN("yr", DGVN.CurrentRow.Index).Value, DGVN("mth", DGVN.CurrentRow.Index).Value, 1), "dd-MM-yyyy")
                ' Day 0 of the next month is the last day of mth, so mth 2 ends on February's last
                ' day.
                newSingleLedgerDisplayForm(slIndex).myToDate = Format(DateSerial(DGVN("yr", DGVN.CurrentRow.Index).Value, DGVN("mth", DGVN.CurrentRow.Index).Value + 1, 0), "dd-MM-yyyy")
            End If

            newSingleLedgerDisplayForm(slIndex).MyPartyCode = DGVN("ORDNO", DGVN.CurrentRow.Index).Value
            newSingleLedgerDisplayForm(slIndex).MyPartyUnder = ""

            newSingleLedgerDisplayForm(slIndex).loadVoucherOf_Single_ledger()
            newSingleLedgerDisplayForm(slIndex).Show()
            newSingleLedgerDisplayForm(slIndex).DGV.Focus()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        ' Both wait windows close after either success or a reported exception.
        pleasewaitform.Close()
        WaitShadow.Close()
    End Sub

End Class
