' Lays out and styles the transaction grids and rebuilds their hidden column sets, then drives the
' focus and key behaviour of the print-related buttons. DGV_Load clears DGV and rebuilds its
' columns from dtDisDGV plus a fixed list of extra fields, and rebuilds dtDis from the same schema
' with matching extra columns, so the grid and the table carry the same names. Depending on
' settings, it also fills testRptDt from suptDis for the current voucher and creates dtSubDis. The
' print button handlers share cmbFormat, lblPrintQuotes and the main status text, and
' But_Print_KeyDown turns a digit key into the copies sent to Print_Transaction.
Imports System.Math
Imports System.Data.OleDb

Partial Class transactionform
    Inherits System.Windows.Forms.Form


    Public Sub DGV_Load()
        Try

            DGV.Columns.Clear()

            ''DGV_Header
            DGV.Width = Me.Width
            DGV.Left = 0

            ' The grid height is rounded down to a whole number of 28-pixel rows, e.g. a panel
            ' height of 300 gives 300/28 = 10.71, Int gives 10, so tp = 280.
            Dim tp As Integer = Int(panelItemDetail.Height / 28)
            tp = tp * 28
            Dim sw As Integer = 0

            With DGV
                .Left = 1
                .Width = Me.Width
                ' Centres the grid vertically in the panel using the leftover space, e.g. (300 -
                ' 280) / 2 = 10; an odd remainder such as 21 / 2 = 10.5 is rounded when assigned
                ' to the Integer Top property.
                .Top = ((panelItemDetail.Height - tp) / 2)
                .Height = (tp)
                ' Row height matches the 28 used above, so the visible rows fill tp exactly.
                .RowTemplate.Height = 28
            End With


            FormatDataGridView(DGV_QTY, StyleGrid.Bold, Me.BackColor, "Calibri", colorMybaseTextFore, Me.BackColor, colorMybaseTextFore, 2)
            ' Alternating rows use the base back colour darkened by 10 on each channel; a base
            ' channel below 10 gives RGB a negative argument, which it rejects with an exception
            ' that the Catch below handles.
            DGV_QTY.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
            ' These per-column fonts and colours are set after FormatDataGridView, so they take
            ' precedence over the grid-wide defaults it applies.
            DGV_QTY.Columns("colHead").DefaultCellStyle.Font = New Font("Calibri", 10, FontStyle.Regular)
            DGV_QTY.Columns("colHead").DefaultCellStyle.ForeColor = Color.Black
            DGV_QTY.Columns("colHead").DefaultCellStyle.SelectionForeColor = Color.Black
            DGV_QTY.Columns("colValue").DefaultCellStyle.Font = New Font("Calibri", 10, FontStyle.Regular)
            DGV_QTY.Columns("colValue").DefaultCellStyle.ForeColor = Color.Blue
            DGV_QTY.RowTemplate.Height = 15


            FormatDataGridView(DGV_ADJUSTMENT, StyleGrid.Bold, Me.BackColor, "Roboto", colorMybaseTextFore, Me.BackColor, colorMybaseTextFore, 0)
            DGV_ADJUSTMENT.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))

            DGV_ADJUSTMENT.Columns("colHeadAmount").DefaultCellStyle.Font = New Font("Calibri", 12, FontStyle.Regular)
            DGV_ADJUSTMENT.Columns("colHeadAmount").DefaultCellStyle.ForeColor = Color.Black
            DGV_ADJUSTMENT.Columns("colHeadAmount").DefaultCellStyle.SelectionForeColor = Color.Black
            DGV_ADJUSTMENT.Columns("colAmountAdjust").DefaultCellStyle.Font = New Font("Calibri", 12, FontStyle.Bold)
            DGV_ADJUSTMENT.Columns("colAmountAdjust").DefaultCellStyle.ForeColor = Color.Blue

            ''DGV
            FormatDataGridView(DGV, StyleGrid.Regular, Me.BackColor, "Calibri", colorMybaseTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 6)
            DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))

            ' Clone copies only the schema of dtPayModes, so myDtPayModes starts with no rows.
            myDtPayModes = dtPayModes.Clone
            ''create columns here===============


            For Each Col As DataColumn In dtDisDGV.Columns
                ' Each column of dtDisDGV gets a grid column whose name and header are both the
                ' column name, and all of them start hidden.
                DGV.Columns.Add(Col.ColumnName, Col.ColumnName)
                DGV.Columns(Col.ColumnName).Visible = False
            Next

            ' Extra hidden columns not taken from dtDisDGV; if dtDisDGV already had one of these
            ' names, the grid would hold two columns with that name.
            DGV.Columns.Add("sno", "sno")
            DGV.Columns("sno").Visible = False
            DGV.Columns.Add("sname", "sname")
            DGV.Columns("sname").Visible = False
            DGV.Columns.Add("name", "name")
            DGV.Columns("name").Visible = False
            DGV.Columns.Add("billname", "billname")
            DGV.Columns("billname").Visible = False
            DGV.Columns.Add("packing", "packing")
            DGV.Columns("packing").Visible = False
            DGV.Columns.Add("schh", "schh")
            DGV.Columns("schh").Visible = False

            DGV.Columns.Add("narco", "narco")
            DGV.Columns("narco").Visible = False
            DGV.Columns.Add("schh1", "schh1")
            DGV.Columns("schh1").Visible = False
            DGV.Columns.Add("decimal", "decimal")
            DGV.Columns("decimal").Visible = False
            DGV.Columns.Add("mrgin", "mrgin")
            DGV.Columns("mrgin").Visible = False

            dtDis.Columns.Clear()
            ' Clone gives dtDis the schema of dtDisDGV with no rows; the added columns default to
            ' String, except sfrateqty, which is Double. A name that already exists in dtDisDGV
            ' makes Columns.Add throw, which ends in the Catch.
            dtDis = dtDisDGV.Clone
            dtDis.Columns.Add("sname")
            dtDis.Columns.Add("name")
            dtDis.Columns.Add("billname")
            dtDis.Columns.Add("packing")
            dtDis.Columns.Add("schh")
            dtDis.Columns.Add("narco")
            dtDis.Columns.Add("schh1")
            dtDis.Columns.Add("decimal")
            dtDis.Columns.Add("sfrateqty", GetType(Double))
            dtDis.Columns.Add("unit")
            dtDis.Columns.Add("unit2")
            dtDis.Columns.Add("rackno")
            dtDis.Columns.Add("secondName")
            dtDis.Columns.Add("sec1")
            dtDis.Columns.Add("sec2")
            dtDis.Columns.Add("sec3")
            dtDis.Columns.Add("sec4")
            dtDis.Columns.Add("sec5")
            dtDis.Columns.Add("sec6")
            dtDis.Columns.Add("sec7")
            dtDis.Columns.Add("sec8")
            dtDis.Columns.Add("gcode")
            dtDis.Columns.Add("gcode2")
            dtDis.Columns.Add("gcode3")

            ' The grid receives the same extra names that were just added to dtDis, keeping the
            ' two column sets in step.
            DGV.Columns.Add("sfrateqty", "sfrateqty")
            DGV.Columns("sfrateqty").Visible = False
            DGV.Columns.Add("unit", "unit")
            DGV.Columns("unit").Visible = False
            DGV.Columns.Add("unit2", "unit2")
            DGV.Columns("unit2").Visible = False
            DGV.Columns.Add("rackno", "rackno")
            DGV.Columns("rackno").Visible = False
            DGV.Columns.Add("secondName", "secondName")
            DGV.Columns("secondName").Visible = False
            DGV.Columns.Add("sec1", "sec1")
            DGV.Columns("sec1").Visible = False
            DGV.Columns.Add("sec2", "sec2")
            DGV.Columns("sec2").Visible = False
            DGV.Columns.Add("sec3", "sec3")
            DGV.Columns("sec3").Visible = False
            DGV.Columns.Add("sec4", "sec4")
            DGV.Columns("sec4").Visible = False
            DGV.Columns.Add("sec5", "sec5")
            DGV.Columns("sec5").Visible = False
            DGV.Columns.Add("sec6", "sec6")
            DGV.Columns("sec6").Visible = False
            DGV.Columns.Add("sec7", "sec7")
            DGV.Columns("sec7").Visible = False
            DGV.Columns.Add("sec8", "sec8")
            DGV.Columns("sec8").Visible = False
            DGV.Columns.Add("gcode", "gcode")
            DGV.Columns("gcode").Visible = False
            DGV.Columns.Add("gcode2", "gcode2")
            DGV.Columns("gcode2").Visible = False
            DGV.Columns.Add("gcode3", "gcode3")
            DGV.Columns("gcode3").Visible = False

            ' In modify and report-driven modes the selection colour equals the form background,
            ' so the selected row is not highlighted; other modes use the menu module's selected
            ' colour.
            If MyCheckTransaction = "modify" Or MyCheckTransaction = "modify_fromNew" Or MyCheckTransaction = "Ledger" Or MyCheckTransaction = "DayBook" Or MyCheckTransaction = "ItemLedger" Or MyCheckTransaction = "GrossProfit" Or MyCheckTransaction = "OutStanding" Or MyCheckTransaction = SalePurchaseRegisterForm.Name Then
                DGV.DefaultCellStyle.SelectionBackColor = Me.BackColor
            Else
                DGV.DefaultCellStyle.SelectionBackColor = ColorMenuModule.ColorSelectedBack
            End If

            ' Any value other than "N" loads the item-wise test report rows for the current
            ' voucher into a new testRptDt.
            If setupmodule.Setting.TestReportItemWise <> "N" Then
                Dim dtypeTestReportItemWise As OleDb.OleDbConnection
                dtypeTestReportItemWise = New OleDb.OleDbConnection
                dtypeTestReportItemWise.ConnectionString = connectionString
                dtypeTestReportItemWise.Open()

                Dim itemWiseRptCmd As String
                itemWiseRptCmd = "select * from suptDis where voucher=?"
                Dim itemWiseRptAdp As OleDb.OleDbCommand
                itemWiseRptAdp = New OleDb.OleDbCommand

                itemWiseRptAdp = New OleDb.OleDbCommand
                itemWiseRptAdp.Connection = dtypeTestReportItemWise
                itemWiseRptAdp.CommandText = itemWiseRptCmd
                ' OleDb binds the ? placeholder by position, not by the "@voucher" name, so the
                ' order of added parameters is what matters.
                itemWiseRptAdp.Parameters.AddWithValue("@voucher", MyVoucherNo)
                Dim itemWiseRptDa As OleDbDataAdapter = New OleDbDataAdapter(itemWiseRptAdp)

                testRptDt = New DataTable
                Try
                    itemWiseRptDa.Fill(testRptDt)
                Finally
                    dtypeTestReportItemWise.Close()
                End Try
            End If
            ' And binds tighter than Or, so the voucher type check (P or D) only limits the "R"
            ' case; for example, BagWeightInTransaction = "Y" creates dtSubDis whatever mdistype
            ' holds.
            If setupmodule.Setting.BagWeightInTransaction = "Y" Or setupmodule.Setting.AskExtraItemDetail = "Y" Or setupmodule.Setting.AskExtraItemDetail = "I" Or setupmodule.Setting.AskExtraItemDetail = "R" And (mdistype(transactionmodule.TFindex) = "P" Or mdistype(transactionmodule.TFindex) = "D") Then
                dtSubDis = New DataTable
                dtSubDis.Columns.Add("vcn")
                dtSubDis.Columns.Add("edate")
                dtSubDis.Columns.Add("voucher", GetType(Double))
                dtSubDis.Columns.Add("code", GetType(Double))
                dtSubDis.Columns.Add("disno", GetType(Double))
                dtSubDis.Columns.Add("sno", GetType(Double))
                ' Adds fifty untyped text columns, info1 to info50, after the six key columns.
                For i = 1 To 50
                    dtSubDis.Columns.Add("info" & i)
                Next
            End If
        Catch ex As Exception
            ' Any failure while building the columns shows ErrorInfoForm modally, and the method
            ' returns with whatever columns were created before the failure.
            ErrorInfoForm.lblLineNo.Text = "0"
            ErrorInfoForm.lblOnPage.Text = "Transaction"
            ErrorInfoForm.lblDetail.Text = "Creating Columns" & vbNewLine & ex.Message
            ErrorInfoForm.ShowDialog()
        End Try
    End Sub

    Public Sub Load_DGV_Header()

    End Sub

    ''' <summary>
    ''' Shared focus handler: calls on Sender are late bound, so each button in the Handles list
    ''' must expose ForeColor, BackColor and Name.
    ''' </summary>
    Private Sub PrintButtons_Enter(ByVal Sender As Object, ByVal eventArgs As EventArgs) _
       Handles But_Print.Enter, But_Quit.Enter, But_View.Enter, btnPrint_Msg.Enter, btnPrintMatrix.Enter, btnPrintEmail.Enter, btnPrint_WhtApp.Enter
        Sender.ForeColor = Color.White
        Sender.BackColor = Color.Green

        ' The Print button always shows the copy-count hint; the F hint is added only while the
        ' format combo is hidden.
        If Sender.Name = But_Print.Name Then

            MainMdi.ssCommand.Text = "If you want more Copies Like 2,3,4,5 Then Press Desired Number"
            lblPrintQuotes.Text = "If you want more Copies Like 2,3,4,5" & vbCrLf & "Then Press Desired Number"
            If cmbFormat.Visible = False Then
                MainMdi.ssCommand.Text += " Press F to Change Format"
                lblPrintQuotes.Text += vbCrLf & "Press F to Change Format"
            End If
        Else
            If cmbFormat.Visible = False Then
                MainMdi.ssCommand.Text = "Press F to Change Format"
                lblPrintQuotes.Text = "Press F to Change Format"
            Else
                MainMdi.ssCommand.Text = ""
                lblPrintQuotes.Text = ""
            End If
            ' For the WhatsApp and message buttons, txtGeneral2 is used only when the setting is
            ' "Y" or "S", the box is visible and non-blank, and PatientMobileHed reads "MOBILE" in
            ' any letter case; every other path falls back to myPartyMobileNo.
            If Sender.Name = btnPrint_WhtApp.Name Or Sender.Name = btnPrint_Msg.Name Then
                Dim msgMobileNo As String = String.Empty
                If setupmodule.Setting.WhatsAppToBillToShippedToAuto = "Y" Or setupmodule.Setting.WhatsAppToBillToShippedToAuto = "S" Then
                    If txtGeneral2.Visible = True AndAlso txtGeneral2.Text.Trim.Length > 0 Then
                        If UCase(setupmodule.Setting.PatientMobileHed) = "MOBILE" Then

                            msgMobileNo = txtGeneral2.Text
                        Else
                            msgMobileNo = myPartyMobileNo
                        End If
                    Else
                        msgMobileNo = myPartyMobileNo
                    End If
                Else
                    msgMobileNo = myPartyMobileNo
                End If

                ' The missing-number warning goes only to lblPrintQuotes, not to the status bar.
                If msgMobileNo.Trim.Length = 0 Then
                    lblPrintQuotes.Text += vbCrLf & "Please first add mobile number"

                End If
            End If
        End If
    End Sub
    Private Sub PrintButtons_Leave(ByVal Sender As Object, ByVal eventArgs As EventArgs) _
      Handles But_Print.Leave, But_Quit.Leave, But_View.Leave, btnPrint_Msg.Leave, btnPrintMatrix.Leave, btnPrintEmail.Leave, btnPrint_WhtApp.Leave
        ' Restores the colours that PrintButtons_Enter replaced.
        Sender.ForeColor = Color.Navy
        Sender.BackColor = Color.WhiteSmoke
    End Sub
    Private Sub PrintButton_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles But_View.KeyPress, But_Quit.KeyPress, But_Print.KeyPress, btnPrintEmail.KeyPress, btnPrint_WhtApp.KeyPress, btnPrint_Msg.KeyPress
        ' 27 is Escape, which runs the quit handler; 70 and 102 are "F" and "f", which load the
        ' format names and move focus to the combo.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 27 Then
            But_Quit_Click(But_Quit, New System.EventArgs)
        ElseIf KeyAscii = 70 Or KeyAscii = 102 Then
            getFormatName_Combo()
            cmbFormat.Visible = True
            cmbFormat.Focus()
            lblPrintQuotes.Text = "If you want more Copies Like 2,3,4,5" & vbCrLf & "Then Press Desired Number on PRINT"
        End If
    End Sub
    Private Sub But_Print_KeyDown(sender As Object, e As KeyEventArgs) Handles But_Print.KeyDown
        ' Key codes 49 to 56 are the top-row digits 1 to 8, and 97 to 105 are the keypad digits 1
        ' to 9, so zero is never accepted.
        If (e.KeyCode >= 49 And e.KeyCode <= 56) Or (e.KeyCode >= 97 And e.KeyCode <= 105) Then
            '' up is is valid in case of invoice
            If printWhat = "invoice" Then

                ' The form stays disabled while printing runs, so further key presses cannot start
                ' another print.
                Me.Enabled = False
                Me.Focus()
                ' Converts the key code to a count, e.g. the top-row 3 (51) gives 51 - 48 = 3, and
                ' keypad 4 (100) is then recomputed as 100 - 96 = 4.
                Dim mycopy As Integer = e.KeyCode - 48
                If e.KeyCode >= 97 And e.KeyCode <= 105 Then mycopy = e.KeyCode - 96

                ' A single copy with PrintODT on asks for the copy name instead of printing copy 1
                ' directly.
                If setupmodule.Setting.PrintODT = "Y" And Val(mycopy) = 1 Then
                    Dim odt As String
                    odt = InputBox("Type O-Original,D-Duplicate,T-Triplicate,E-Extra Copy", "Print Copy Name", "O")
                    ' InputBox returns an empty string on Cancel, so nothing is printed.
                    If odt.ToString.Length <> 0 Then
                        ' Case-sensitive mapping: O gives 1, D gives 2, T gives 3, E gives 4, and
                        ' any other text, including lower-case "d", gives 0.
                        Dim CopyName As Integer = IIf(odt = "O", 1, IIf(odt = "D", 2, IIf(odt = "T", 3, IIf(odt = "E", 4, 0))))
                        Print_Transaction("print", CopyName)
                    End If
                Else

                    Dim mynumCopy As Integer = Val(mycopy)
                    ' Prints the copies in sequence, passing each loop index as the copy number,
                    ' e.g. key 3 prints copies 1, 2 and 3.
                    For i = 1 To mynumCopy
                        Print_Transaction("print", i)
                    Next
                End If


                ' Re-enables the form and moves focus to Quit once all copies have been sent.
                Me.Enabled = True
                But_Quit.Focus()

            End If
        End If
    End Sub

End Class
