' Finishes the store selection step of the transaction form and runs the optional excise detail
' panel that can follow it. _txtStoreToKeyPressEvent closes panelStore, then sends focus either to
' the customer header fields or to the DGV grid. When Setting.Excise and Setting.ExciseAsk are
' both "Y", it opens panelExciseDetail first. In the excise panel, Enter moves forward through
' txtExciseOn, txtExciseMrp, txtBED, txtEC and txtHEC, and Up moves back. Enter on txtHEC, or
' Escape in any of the five boxes, copies the entries into the shared myExcise* fields. Both exits
' then call Select_Pending_Transactions and, when the grid holds more than one row,
' Bill_Calculations followed by Update_Netamounts.
Imports WelsaVel.AI
Imports TaxProEInvoice.API
Imports Newtonsoft.Json
Imports Microsoft.VisualBasic.FileIO
Imports CaldaTro.Setup
Imports System.Web.UI
Imports System.Runtime.InteropServices.ComTypes
Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form


#Region "Store Selection Form"

    ''' <summary>
    ''' Runs after a Store To has been chosen and does nothing while txtStoreFrom is blank or only
    ''' spaces, since Trim leaves length 0. When ModifyDirectType is "all" and the store differs
    ''' from oldStoreTo, the user must confirm. Yes keeps the new store, and No restores myStoreTo
    ''' and txtStoreTo from the old values. An unchanged store takes the restore path as well.
    ''' Outside "all" mode the chosen store is kept with no prompt.
    ''' </summary>
    Sub _txtStoreToKeyPressEvent()
        If Trim(txtStoreFrom.Text).Length <= 0 Then
            Exit Sub
        Else
            If ModifyDirectType = "all" Then
                If oldStoreTo <> myStoreTo Then
                    reply = MsgBox("Confirm ? Store To change", MsgBoxStyle.YesNo)
                    If reply = vbYes Then

                        ' Called only on a confirmed change; the No path and the unchanged path
                        ' never reach it.
                        Update_ModifyBill_datepartybillnosalman()

                        lblStore.Text = "Store : " & txtStoreFrom.Text & "   To : " & txtStoreTo.Text
                        panelShadow.Visible = False
                        panelStore.Visible = False
                        ' VB And/Or evaluate every operand. The header is reopened only if
                        ' Setting.AskPatient is "Y", and then for the mdistype codes S, R, W, O or
                        ' L, or for any type when Setting.CustomerDetailInReceive is "Y". Example:
                        ' AskPatient "Y" with type "P" and CustomerDetailInReceive "N" falls to
                        ' the grid branch.
                        If Setting.AskPatient = "Y" And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L" Or Setting.CustomerDetailInReceive = "Y") Then
                            panelHeader.Enabled = True
                            If Setting.CustomerMobileFirst = "Y" Then
                                txtGeneral2.Focus()
                            Else
                                txtGeneral1.Focus()
                            End If
                            ' Leaving here skips the CASH status and the header disable at the end
                            ' of this branch, so panelHeader stays enabled for customer entry.
                            Exit Sub
                        Else
                            If DGV.Rows.Count > 0 Then
                                DGV.Enabled = True
                                ' Puts the cursor on the last row in the column named by
                                ' myDgvCurrentCellName; that column must exist or the Cells lookup
                                ' by name throws.
                                DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
                                If Setting.Excise = "Y" And Setting.ExciseAsk = "Y" Then
                                    ' The grid stays disabled while the excise panel is open; both
                                    ' exit handlers of that panel re-enable it.
                                    DGV.Enabled = False
                                    shado("ExciseDetail")
                                    panelExciseDetail.Visible = True
                                    txtExciseOn.Focus()
                                Else
                                    DGV.Focus()
                                End If
                            Else
                                DGV.Enabled = True
                                ' An empty grid gets one blank row so CurrentCell has a row 0 to
                                ' point at.
                                DGV.Rows.Add(1)
                                DGV.CurrentCell = DGV.Rows(0).Cells(myDgvCurrentCellName)
                                If Setting.Excise = "Y" And Setting.ExciseAsk = "Y" Then
                                    DGV.Enabled = False
                                    shado("ExciseDetail")
                                    panelExciseDetail.Visible = True
                                    txtExciseOn.Focus()
                                Else
                                    DGV.Focus()
                                End If
                            End If
                        End If
                        ' Party code "2001" forces the status text to CASH. The header is then
                        ' disabled because entry continues in the grid or the excise panel.
                        If MyPartyCode = "2001" Then txtStatus.Text = "CASH"
                        panelHeader.Enabled = False

                    Else
                        ' Declined change: restore both the code and the displayed name so
                        ' myStoreTo and txtStoreTo stay in step.
                        myStoreTo = oldStoreTo
                        txtStoreTo.Text = oldStoreToName
                        lblStore.Text = "Store : " & txtStoreFrom.Text & "   To : " & txtStoreTo.Text
                        panelShadow.Visible = False
                        panelStore.Visible = False
                        If Setting.AskPatient = "Y" And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L" Or Setting.CustomerDetailInReceive = "Y") Then
                            panelHeader.Enabled = True
                            If Setting.CustomerMobileFirst = "Y" Then
                                txtGeneral2.Focus()
                            Else
                                txtGeneral1.Focus()
                            End If
                            Exit Sub
                        Else
                            If DGV.Rows.Count > 0 Then
                                DGV.Enabled = True
                                DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
                                If Setting.Excise = "Y" And Setting.ExciseAsk = "Y" Then
                                    DGV.Enabled = False
                                    shado("ExciseDetail")
                                    panelExciseDetail.Visible = True
                                    txtExciseOn.Focus()
                                Else
                                    DGV.Focus()
                                End If
                            Else
                                DGV.Enabled = True
                                DGV.Rows.Add(1)
                                DGV.CurrentCell = DGV.Rows(0).Cells(myDgvCurrentCellName)
                                If Setting.Excise = "Y" And Setting.ExciseAsk = "Y" Then
                                    DGV.Enabled = False
                                    shado("ExciseDetail")
                                    panelExciseDetail.Visible = True
                                    txtExciseOn.Focus()
                                Else
                                    DGV.Focus()
                                End If
                            End If
                        End If
                        If MyPartyCode = "2001" Then txtStatus.Text = "CASH"
                        panelHeader.Enabled = False

                    End If
                Else
                    ' Reached when the store did not change in "all" mode. The old values are
                    ' reassigned, and the remaining steps match the confirmed path except that no
                    ' update call is made.
                    myStoreTo = oldStoreTo
                    txtStoreTo.Text = oldStoreToName
                    lblStore.Text = "Store : " & txtStoreFrom.Text & "   To : " & txtStoreTo.Text
                    panelShadow.Visible = False
                    panelStore.Visible = False
                    If Setting.AskPatient = "Y" And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L" Or Setting.CustomerDetailInReceive = "Y") Then
                        panelHeader.Enabled = True
                        If Setting.CustomerMobileFirst = "Y" Then
                            txtGeneral2.Focus()
                        Else
                            txtGeneral1.Focus()
                        End If
                        Exit Sub
                    Else
                        If DGV.Rows.Count > 0 Then
                            DGV.Enabled = True
                            DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
                            If Setting.Excise = "Y" And Setting.ExciseAsk = "Y" Then
                                DGV.Enabled = False
                                shado("ExciseDetail")
                                panelExciseDetail.Visible = True
                                txtExciseOn.Focus()
                            Else
                                DGV.Focus()
                            End If
                        Else
                            DGV.Enabled = True
                            DGV.Rows.Add(1)
                            DGV.CurrentCell = DGV.Rows(0).Cells(myDgvCurrentCellName)
                            If Setting.Excise = "Y" And Setting.ExciseAsk = "Y" Then
                                DGV.Enabled = False
                                shado("ExciseDetail")
                                panelExciseDetail.Visible = True
                                txtExciseOn.Focus()
                            Else
                                DGV.Focus()
                            End If
                        End If
                    End If
                    If MyPartyCode = "2001" Then txtStatus.Text = "CASH"
                    panelHeader.Enabled = False
                End If
            Else
                ' Not in "all" mode: the new store is kept without confirmation.
                lblStore.Text = "Store : " & txtStoreFrom.Text & "   To : " & txtStoreTo.Text
                panelShadow.Visible = False
                panelStore.Visible = False
                If Setting.AskPatient = "Y" And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L" Or Setting.CustomerDetailInReceive = "Y") Then
                    panelHeader.Enabled = True
                    If Setting.CustomerMobileFirst = "Y" Then
                        txtGeneral2.Focus()
                    Else
                        txtGeneral1.Focus()
                    End If
                    Exit Sub
                Else
                    If DGV.Rows.Count > 0 Then
                        DGV.Enabled = True
                        DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
                        If Setting.Excise = "Y" And Setting.ExciseAsk = "Y" Then
                            DGV.Enabled = False
                            shado("ExciseDetail")
                            panelExciseDetail.Visible = True
                            txtExciseOn.Focus()
                        Else
                            DGV.Focus()
                        End If
                    Else
                        DGV.Enabled = True
                        DGV.Rows.Add(1)
                        DGV.CurrentCell = DGV.Rows(0).Cells(myDgvCurrentCellName)
                        If Setting.Excise = "Y" And Setting.ExciseAsk = "Y" Then
                            DGV.Enabled = False
                            shado("ExciseDetail")
                            panelExciseDetail.Visible = True
                            txtExciseOn.Focus()
                        Else
                            ' Only this no-excise path of the non-"all" branch loads pending
                            ' transactions here; when the excise panel opens instead, its exit
                            ' handlers make the same call. Appending String.Empty turns a Nothing
                            ' myChallanToBill_ChallanNumbers into an empty string.
                            Select_Pending_Transactions(MyPartyCode, mdistype(TFindex), myChallanToBill_ChallanNumbers & String.Empty)
                            DGV.Focus()
                        End If
                    End If
                End If
                If MyPartyCode = "2001" Then txtStatus.Text = "CASH"
                panelHeader.Enabled = False
            End If
        End If
    End Sub

#End Region

#Region "Excise Detail Form"

    ''' <summary>
    ''' Highlights whichever excise box gains focus. Sender is typed Object, so BackColor and
    ''' ForeColor are reached by late binding, which needs Option Strict off.
    ''' </summary>
    Private Sub ExciseDetailTexts_Enter(Sender As Object, eventArgs As EventArgs) _
        Handles txtBED.Enter,
        txtEC.Enter,
        txtHEC.Enter,
         txtExciseOn.Enter,
        txtExciseMrp.Enter
        Sender.BackColor = Color.Blue
        Sender.ForeColor = Color.White
    End Sub

    ''' <summary>
    ''' Undoes the Enter highlight by matching the panel background, and keeps the text blue.
    ''' </summary>
    Private Sub ExciseDetailTexts_Leave(Sender As Object, eventArgs As EventArgs) _
        Handles txtBED.Leave,
        txtEC.Leave,
        txtHEC.Leave,
         txtExciseOn.Leave,
        txtExciseMrp.Leave
        Sender.BackColor = panelExciseDetail.BackColor
        Sender.ForeColor = Color.Blue
    End Sub

    ''' <summary>
    ''' Up steps back from txtHEC through txtEC, txtBED and txtExciseMrp to txtExciseOn, the reverse
    ''' of the Enter order in the KeyPress handlers. Up on txtExciseOn has no target. Boxes are
    ''' matched by their Name strings, so renaming a box breaks the chain.
    ''' </summary>
    Private Sub ExciseItemDetailText_KeyDown(sender As Object, e As KeyEventArgs) _
        Handles txtBED.KeyDown,
        txtEC.KeyDown,
        txtHEC.KeyDown,
         txtExciseOn.KeyDown,
        txtExciseMrp.KeyDown
        If e.KeyCode = Keys.Up Then
            If sender.Name = "txtHEC" Then
                txtEC.Focus()
            ElseIf sender.Name = "txtEC" Then
                txtBED.Focus()
            ElseIf sender.Name = "txtBED" Then
                txtExciseMrp.Focus()
            ElseIf sender.Name = "txtExciseMrp" Then
                txtExciseOn.Focus()
            End If
        End If
        ' Escape closes the panel from any box but still stores what was typed, so it commits the
        ' entries rather than discarding them.
        If e.KeyCode = Keys.Escape Then
            panelShadow.Visible = False
            panelExciseDetail.Visible = False
            DGV.Enabled = True
            DGV.Focus()
            ' Only text equal to "No" clears the values. Any other text, including an empty box,
            ' takes the Else branch and stores them.
            If txtExciseOn.Text = "No" Then
                myExciseBEDHed = ""
                myExciseBED = 0
                myExciseBEDTot = 0
                myExciseECHed = ""
                myExciseEC = 0
                myExciseECTot = 0
                myExciseHECHed = ""
                myExciseHEC = 0
                myExciseHECTot = 0
                myExciseMRP = 0
            Else
                ' Val reads the leading number and yields 0 for blank or non-numeric text, so a
                ' blank txtBED stores 0 rather than failing. The three fixed codes are stored
                ' beside the rates, and the *Tot fields are left as they were.
                myExciseOn = txtExciseOn.Text
                myExciseMRP = Val(txtExciseMrp.Text)
                myExciseBEDHed = "162"
                myExciseBED = Val(txtBED.Text)
                myExciseECHed = "163"
                myExciseEC = Val(txtEC.Text)
                myExciseHECHed = "164"
                myExciseHEC = Val(txtHEC.Text)
            End If
            ' Same refresh as the txtHEC Enter path. More than one row is required, so a grid
            ' holding only the single blank row added when the grid was empty skips
            ' Bill_Calculations and Update_Netamounts.
            Select_Pending_Transactions(MyPartyCode, mdistype(TFindex), myChallanToBill_ChallanNumbers & String.Empty)
            If DGV.Rows.Count > 1 Then
                Bill_Calculations()
                Update_Netamounts()
            End If
        End If
    End Sub

    ''' <summary>
    ''' ChangeTextForAll is given the choice list "Yes,No" for this box; Enter (ASCII 13) then moves
    ''' on to txtExciseMrp.
    ''' </summary>
    Private Sub txtExciseOn_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtExciseOn.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        ChangeTextForAll(Me, KeyAscii, txtExciseOn, "Yes,No")
        If KeyAscii = 13 Then
            txtExciseMrp.Focus()
        End If
    End Sub

    Private Sub txtExciseMrp_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtExciseMrp.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            ' Normalizes to three decimals on Enter: "5" becomes "5.000", and "2.5x" becomes
            ' "2.500" because Val stops at the first non-numeric character.
            txtExciseMrp.Text = Format(Val(txtExciseMrp.Text), "0.000")
            txtBED.Focus()
        End If
    End Sub

    Private Sub txtBED_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtBED.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            ' Same three-decimal normalization as txtExciseMrp before moving to txtEC.
            txtBED.Text = Format(Val(txtBED.Text), "0.000")
            txtEC.Focus()
        End If
    End Sub

    Private Sub txtEC_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtEC.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            txtEC.Text = Format(Val(txtEC.Text), "0.000")
            txtHEC.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter on the last box commits the panel. It formats txtHEC, then copies the panel into the
    ''' myExcise* fields the same way the Escape handler does, before the panel closes.
    ''' </summary>
    Private Sub txtHEC_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtHEC.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            txtHEC.Text = Format(Val(txtHEC.Text), "0.000")
            If txtExciseOn.Text = "No" Then
                myExciseBEDHed = ""
                myExciseBED = 0
                myExciseBEDTot = 0
                myExciseECHed = ""
                myExciseEC = 0
                myExciseECTot = 0
                myExciseHECHed = ""
                myExciseHEC = 0
                myExciseHECTot = 0
                myExciseMRP = 0
            Else
                myExciseOn = txtExciseOn.Text
                myExciseMRP = Val(txtExciseMrp.Text)
                myExciseBEDHed = "162"
                myExciseBED = Val(txtBED.Text)
                myExciseECHed = "163"
                myExciseEC = Val(txtEC.Text)
                myExciseHECHed = "164"
                myExciseHEC = Val(txtHEC.Text)
            End If
            panelShadow.Visible = False
            panelExciseDetail.Visible = False
            ' Called after the excise fields are set and the panel is hidden, in the same order as
            ' the Escape path.
            Select_Pending_Transactions(MyPartyCode, mdistype(TFindex), myChallanToBill_ChallanNumbers & String.Empty)
            If DGV.Rows.Count > 1 Then
                Bill_Calculations()
                Update_Netamounts()
            End If
            ' The grid, disabled when the panel opened, is re-enabled only after the
            ' recalculation.
            DGV.Enabled = True
            DGV.Focus()
        End If
    End Sub

#End Region

End Class
