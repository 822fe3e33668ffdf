' Keeps a row of editing controls lined up with the grid's current row, and hands letter or digit
' keys typed in the grid to a search box. The repositioning routine uses the form field X, the
' previously handled row index, to compute pixel offsets and then sets X to the current row so the
' next call has it. Each entry control sits at 28 pixels per visible row below the grid's top,
' while the two item panels sit lower still.
Imports System.Security.Cryptography.X509Certificates
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Window
Imports Google.Apis
Imports Google.Apis.Auth.OAuth2
Imports Google.Apis.Services
Imports MimeKit
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports WavesControlsLib
Imports WelsaVel.setupmodule
Imports WavesWhatsApp.WavesWhatsApp

Partial Class transactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Positions use X as it was before this call, and X is updated only at the end, so the
    ''' controls follow the row that was handled last. Nothing runs on an empty grid.
    ''' </summary>
    Private Sub Update_TopPositionof_TextBox()
        If DGV.Rows.Count > 0 Then
            If DGV.FirstDisplayedScrollingRowIndex > 0 Then

            If X >= DGV.CurrentRow.Index() Then
                ' With X = 5, first visible row 2 and DGV.Top = 100, the offset is (5 - 2) * 28 +
                ' 100 = 184.
                txtItemCode.Top = ((X - DGV.FirstDisplayedScrollingRowIndex) * 28) + DGV.Top
                txtItemName.Top = ((X - DGV.FirstDisplayedScrollingRowIndex) * 28) + DGV.Top
                txtItemPacking.Top = ((X - DGV.FirstDisplayedScrollingRowIndex) * 28) + DGV.Top
                ' The batch box moves only when this setting is anything other than "N", so
                ' otherwise it keeps its last position.
                If Not Setting.Withitemintransaction = "N" Then
                    txtItemBatch.Top = ((X - DGV.FirstDisplayedScrollingRowIndex) * 28) + DGV.Top
                End If
                txtItemBatchMRP.Top = ((X - DGV.FirstDisplayedScrollingRowIndex) * 28) + DGV.Top
                txtItemQty1.Top = ((X - DGV.FirstDisplayedScrollingRowIndex) * 28) + DGV.Top
                txtItemQty.Top = ((X - DGV.FirstDisplayedScrollingRowIndex) * 28) + DGV.Top
                txtItemQtyFree.Top = ((X - DGV.FirstDisplayedScrollingRowIndex) * 28) + DGV.Top
                txtItemRate.Top = ((X - DGV.FirstDisplayedScrollingRowIndex) * 28) + DGV.Top
                txtItemCost.Top = ((X - DGV.FirstDisplayedScrollingRowIndex) * 28) + DGV.Top
                txtItemDis1.Top = ((X - DGV.FirstDisplayedScrollingRowIndex) * 28) + DGV.Top
                txtItemDis2.Top = ((X - DGV.FirstDisplayedScrollingRowIndex) * 28) + DGV.Top
                txtItemAmount.Top = ((X - DGV.FirstDisplayedScrollingRowIndex) * 28) + DGV.Top
                cmbReturn.Top = ((X - DGV.FirstDisplayedScrollingRowIndex) * 28) + DGV.Top
                ' The panels sit 30 pixels below the row line, further shifted by
                ' panelItemDetail.Top.
                panelVolumeDis.Top = ((X - DGV.FirstDisplayedScrollingRowIndex) * 28) + panelItemDetail.Top + DGV.Top + 30
                panelItemWise.Top = (X - DGV.FirstDisplayedScrollingRowIndex) * 28 + panelItemDetail.Top + DGV.Top + 30
            End If

            Else

            If X >= DGV.CurrentRow.Index() Then
                txtItemCode.Top = (X - DGV.FirstDisplayedScrollingRowIndex) * 28 + DGV.Top
                txtItemName.Top = (X - DGV.FirstDisplayedScrollingRowIndex) * 28 + DGV.Top
                txtItemPacking.Top = (X - DGV.FirstDisplayedScrollingRowIndex) * 28 + DGV.Top
                If Not Setting.Withitemintransaction = "N" Then
                    txtItemBatch.Top = (X - DGV.FirstDisplayedScrollingRowIndex) * 28 + DGV.Top
                End If
                txtItemBatchMRP.Top = (X - DGV.FirstDisplayedScrollingRowIndex) * 28 + DGV.Top
                txtItemQty1.Top = (X - DGV.FirstDisplayedScrollingRowIndex) * 28 + DGV.Top
                txtItemQty.Top = (X - DGV.FirstDisplayedScrollingRowIndex) * 28 + DGV.Top
                txtItemQtyFree.Top = (X - DGV.FirstDisplayedScrollingRowIndex) * 28 + DGV.Top
                txtItemRate.Top = (X - DGV.FirstDisplayedScrollingRowIndex) * 28 + DGV.Top
                txtItemCost.Top = (X - DGV.FirstDisplayedScrollingRowIndex) * 28 + DGV.Top
                txtItemDis1.Top = (X - DGV.FirstDisplayedScrollingRowIndex) * 28 + DGV.Top
                txtItemDis2.Top = (X - DGV.FirstDisplayedScrollingRowIndex) * 28 + DGV.Top
                txtItemAmount.Top = (X - DGV.FirstDisplayedScrollingRowIndex) * 28 + DGV.Top
                cmbReturn.Top = (X - DGV.FirstDisplayedScrollingRowIndex) * 28 + DGV.Top
                panelVolumeDis.Top = ((X - DGV.FirstDisplayedScrollingRowIndex) * 28) + panelItemDetail.Top + DGV.Top + 30
                panelItemWise.Top = (X - DGV.FirstDisplayedScrollingRowIndex) * 28 + panelItemDetail.Top + DGV.Top + 30

            ElseIf DGV.CurrentRow.Index() >= 1 Then
                txtItemQty.Top = (X - DGV.FirstDisplayedScrollingRowIndex) * 28 + DGV.Top
            Else
                ' For row 0 with no scrolling, the quantity box is pinned at a fixed 12 pixels.
                txtItemQty.Top = 12
            End If

            End If
            ' Storing the current row here gives the next call its comparison point.
            X = DGV.CurrentRow.Index()
        End If

    End Sub


    Private Sub DGV_KeyPress1(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles DGV.KeyPress
        Dim keyAsc As Short
        Dim m As String
        keyAsc = Asc(e.KeyChar)
        ' And binds tighter than Or, so this accepts the ASCII codes for upper-case A to Z and 0
        ' to 9. Lower-case letters and other keys are ignored.
        If keyAsc >= 65 And keyAsc <= 90 Or keyAsc >= 48 And keyAsc <= 57 Then
            ' The search starts only when the current row's misc1 cell holds a value.
            If DGV("misc1", DGV.CurrentRow.Index).Value <> Nothing Then

                ' The grid is disabled so that further keystrokes go to the search box and not to
                ' the grid.
                DGV.Enabled = False
                m = "Search"
                shado(m)
                txtSearchText.Text = Chr(keyAsc)
                txtSearchText.Focus()
                ' Sending End moves the caret after the seeded character, so the next keys append
                ' to it instead of replacing it.
                SendKeys.Send("{End}")
            End If

        End If
    End Sub


End Class
