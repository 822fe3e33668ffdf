' Handles the final save prompt of the customer entry form and prints a blank customer information
' form for filling in by hand. On save, the name is checked first. A new record is then added, or
' an existing one updated, and control goes back to whichever screen opened this form: the
' transaction form, the member list, or this form itself. Printing and preview both build a
' PrintDocument whose single page is drawn by BlankForm_Print, so both paths share one layout. The
' save, print and shadow panels are hidden and shown in pairs, and panelMain is re-enabled
' whenever a prompt closes.
Imports System.Drawing.Printing

Partial Public Class PersonalDirectoryCreateForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saving is refused unless the trimmed English name has at least one character. meLoadAs
    ''' decides between adding ("new") and updating ("modify"); any other value does nothing.
    ''' </summary>
    Private Sub btnSaveYes_Click(sender As Object, e As EventArgs) Handles btnSaveYes.Click
        If txtCname.Text.Trim.Length > 0 Then
            If meLoadAs = "new" Then
                ' The save prompt and shadow are hidden before Shadow("msg") shows the "Saving
                ' Customer" message, so only the message overlay is visible while Add_Customer
                ' runs.
                panelShadow.Visible = False
                panelSave.Visible = False
                lblMsg.Text = "Saving Customer"
                Shadow("msg")
                Add_Customer()
                panelShadow.Visible = False
                panelMessage.Visible = False
                panelMain.Enabled = True
                txtStatus.Focus()
                ' Repaints the restored form before the SMS call or the Yes/No box can block the
                ' screen.
                Refresh()
                ' The SmsCrmEntry setting "S" sends the welcome SMS without asking, "A" asks
                ' first, and any other value sends nothing. The text carries the code shown in
                ' txtCode and the configured signature.
                If setupmodule.Setting.SmsCrmEntry = "S" Then
                    SmsSend(setupmodule.Setting.SmsSenderid, txtMobile.Text, "Dear " & IIf(txtCname.Text.Trim.Length > 0, txtCname.Text, "Sir,") & " Thanks for Connecting with us. Your id is " & txtCode.Text & " from " & setupmodule.Setting.SmsSignature, False, "")
                ElseIf setupmodule.Setting.SmsCrmEntry = "A" Then
                    reply = MsgBox("Send SMS", MsgBoxStyle.YesNo)
                    If reply = vbYes Then
                        SmsSend(setupmodule.Setting.SmsSenderid, txtMobile.Text, "Dear " & IIf(txtCname.Text.Trim.Length > 0, txtCname.Text, "Sir,") & " Thanks for Connecting with us. Your id is " & txtCode.Text & " from " & setupmodule.Setting.SmsSignature, False, "")
                    End If
                End If
                ' When the company type contains OPTICAL, the power detail form is opened as a new
                ' entry for cid and told which form opened it, with the cursor in the right-eye
                ' sphere box.
                If InStr(comptype, "OPTICAL") > 0 Then
                    WaitShadow.Close()
                    WaitShadow.Show()
                    OpticalPowerDetailForm.myCusCode = cid
                    OpticalPowerDetailForm.meLoadAs = "new"
                    OpticalPowerDetailForm.meLoadFrom = Me.Name
                    WaitShadow.ShadoAlign(OpticalPowerDetailForm)
                    OpticalPowerDetailForm.txtR_sph.Focus()
                End If
                ' When this form was opened from a transaction form, the slot TFindex of
                ' newTranForm receives the name, mobile and first address line in its first three
                ' general fields. This form and ShadowForm3 are then closed, and the transaction
                ' form is re-enabled.
                If meLoadFrom = "transactionform" Then
                    newTranForm(TFindex).txtGeneral1.Text = txtCname.Text
                    newTranForm(TFindex).txtGeneral2.Text = txtMobile.Text
                    newTranForm(TFindex).txtGeneral3.Text = txtAdd1.Text
                    Me.Close()
                    ShadowForm3.Close()
                    newTranForm(TFindex).Enabled = True
                    ' When the fourth general field is visible, entry continues there. Otherwise
                    ' the item grid is prepared for line entry.
                    If newTranForm(TFindex).txtGeneral4.Visible Then
                        newTranForm(TFindex).txtGeneral4.Focus()
                    Else
                        newTranForm(TFindex).DGV.Enabled = True
                        ' Unless ModifyDirectType is "all", one blank row is added and the current
                        ' cell is set to row 0 at the first displayed column, so typing starts in
                        ' the leftmost visible cell.
                        If newTranForm(TFindex).ModifyDirectType <> "all" Then
                            newTranForm(TFindex).DGV.Rows.Add(1)
                            newTranForm(TFindex).DGV.CurrentCell = newTranForm(TFindex).DGV.Rows(0).Cells(newTranForm(TFindex).DGV.FirstDisplayedCell.ColumnIndex)
                        End If
                        ' Only when both the Excise and ExciseAsk settings are "Y" is the grid
                        ' kept disabled while the excise detail panel takes focus. Otherwise
                        ' pending transactions for the party are loaded using mdistype for the
                        ' same slot, and the grid takes focus.
                        If setupmodule.Setting.Excise = "Y" And setupmodule.Setting.ExciseAsk = "Y" Then
                            newTranForm(TFindex).DGV.Enabled = False
                            newTranForm(TFindex).shado("ExciseDetail")
                            newTranForm(TFindex).panelExciseDetail.Visible = True
                            newTranForm(TFindex).txtExciseOn.Focus()
                        Else
                            Select_Pending_Transactions(newTranForm(TFindex).MyPartyCode, mdistype(TFindex), String.Empty)
                            newTranForm(TFindex).DGV.Focus()
                        End If
                        If newTranForm(TFindex).MyPartyCode = "2001" Then newTranForm(TFindex).txtStatus.Text = "CASH"
                        ' The header and bill date are locked once the party is fixed, so only
                        ' item lines remain editable.
                        newTranForm(TFindex).panelHeader.Enabled = False
                        newTranForm(TFindex).txtBillDate.Enabled = False
                    End If
                Else
                    ' When not opened from a transaction form, this form stays open and AlignMe is
                    ' called.
                    AlignMe()
                End If
            ElseIf meLoadAs = "modify" Then
                panelShadow.Visible = False
                panelSave.Visible = False
                lblMsg.Text = "Updating Customer"
                Shadow("msg")
                ' Update_Customer runs before the form closes, so the edited fields are still
                ' available to it.
                Update_Customer()
                Me.Close()
                ShadowForm3.Close()
                PersonalDirectoryListForm.Enabled = True
                ' The member list is reloaded only when meAddNew is "yes". Otherwise the list
                ' keeps its current rows, and only focus returns to its grid.
                If meAddNew = "yes" Then
                    PersonalDirectoryListForm.Load_Members()
                End If
                PersonalDirectoryListForm.DGV.Focus()
            End If
        Else
            ' Rejection path: the save prompt is closed and the cursor goes back to the name box
            ' so it can be filled in.
            MsgBox("Members are not Created without Name in English")
            panelShadow.Visible = False
            panelSave.Visible = False
            panelMain.Enabled = True
            txtCname.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Cancels the save prompt and returns to the form with the cursor in the status box, leaving
    ''' all entered data as it was.
    ''' </summary>
    Private Sub btnSaveNo_Click(sender As Object, e As EventArgs) Handles btnSaveNo.Click
        panelSave.Visible = False
        panelShadow.Visible = False
        panelMain.Enabled = True
        txtStatus.Focus()
    End Sub

    ''' <summary>
    ''' Escape on either save button acts exactly like pressing No.
    ''' </summary>
    Private Sub btnDeleteNo_KeyDown(sender As Object, e As KeyEventArgs) Handles btnSaveYes.KeyDown, btnSaveNo.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnSaveNo_Click(btnSaveNo, New System.EventArgs())
        End If
    End Sub

    ''' <summary>
    ''' Only the exact text "UN-MARRIED" disables and clears the anniversary date. Any other value,
    ''' including an empty box, enables it but keeps whatever text it had.
    ''' </summary>
    Private Sub txtMarried_TextChanged(sender As Object, e As EventArgs) Handles txtMarried.TextChanged
        If txtMarried.Text = "UN-MARRIED" Then
            txtAnnDate.Enabled = False
            txtAnnDate.Text = String.Empty
        Else
            txtAnnDate.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Builds a document drawn by BlankForm_Print and shows it in the preview window. This form is
    ''' disabled meanwhile, and the preview receives this form and btnView as FromForm and
    ''' FromFormFocus.
    ''' </summary>
    Private Sub btnView_Click(sender As Object, e As EventArgs) Handles btnView.Click
        Dim pkInv As System.Drawing.Printing.PrintDocument = New System.Drawing.Printing.PrintDocument()
        AddHandler pkInv.PrintPage, AddressOf Me.BlankForm_Print

        Me.Enabled = False
        PrintPriviewForm.totalPage = totalPage

        ' The preview form is shown before its source form, focus target and document are
        ' assigned.
        PrintPriviewForm.Show()
        PrintPriviewForm.FromForm = Me
        PrintPriviewForm.FromFormFocus = btnView
        PrintPriviewForm.PrintPreviewControl1.Document = pkInv
    End Sub

    ''' <summary>
    ''' Prints the blank form through the standard print dialog. Cancelling skips printing, but the
    ''' print panel is closed and the form re-enabled either way.
    ''' </summary>
    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        Dim pkInv As System.Drawing.Printing.PrintDocument = New System.Drawing.Printing.PrintDocument()
        AddHandler pkInv.PrintPage, AddressOf Me.BlankForm_Print
        pkInv.DocumentName = "WAVES-CustomerInfoForm"
        Dim popupPrintSetup As PrintDialog = New PrintDialog
        popupPrintSetup.Document = pkInv
        ' A page range can be chosen in the dialog, but BlankForm_Print always draws one page and
        ' sets no further pages.
        popupPrintSetup.AllowSomePages = True
        If popupPrintSetup.ShowDialog() = DialogResult.OK Then
            ' The dialog's printer, copies and range are applied to the document before Print
            ' starts the PrintPage callbacks.
            pkInv.PrinterSettings = popupPrintSetup.PrinterSettings
            pkInv.PrinterSettings.Copies = popupPrintSetup.PrinterSettings.Copies
            pkInv.Print()
        End If
        panelPrint.Visible = False
        panelShadow.Visible = False
        panelMain.Enabled = True
        txtStatus.Focus()
    End Sub

    ''' <summary>
    ''' Escape on View or Print closes the print panel without printing and returns to the status
    ''' box.
    ''' </summary>
    Private Sub btnView_KeyDown(sender As Object, e As KeyEventArgs) Handles btnView.KeyDown, btnPrint.KeyDown
        If e.KeyCode = Keys.Escape Then
            panelPrint.Visible = False
            panelShadow.Visible = False
            panelMain.Enabled = True
            txtStatus.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Draws one page of the blank form using a margin of 50 and a usable width of 750, so lines
    ''' run from x 50 to 800. Centered text starts at 50 + (750 - width) / 2; for a measured width
    ''' of 250 that is 50 + 250 = 300. yPos moves down the page in fixed steps, mostly 30 per field
    ''' row.
    ''' </summary>
    Sub BlankForm_Print(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim strprint As String = String.Empty
        Dim yPos As Double

        Dim pgSize As New SizeF
        Dim pVideBrush As Pen
        Dim pfillBrush As SolidBrush
        Dim startPoint As Point
        Dim endPoint As Point
        Dim myFont As Font

        Dim ChrFont As Font

        Dim strFormat As String
        Dim startY As Integer
        strFormat = "Page : 1 of 1"
        myFont = New Font("Courier New", 10, FontStyle.Regular)
        pgSize = e.Graphics.MeasureString(strFormat, myFont)
        pfillBrush = New SolidBrush(Color.Black)
        ' Right-aligns the page label so it ends at x 800. For example, a width of 110 starts it
        ' at 50 + 640 = 690.
        startPoint = New Point(50 + (750 - pgSize.Width), 10)
        e.Graphics.DrawString(strFormat, myFont, pfillBrush, startPoint)

        yPos = 30
        ' Each font is disposed before the variable is given the next size or face, so only the
        ' last Arial font is still open at the end of the method.
        myFont.Dispose()
        myFont = New Font("Times New Roman", 12, FontStyle.Bold)
        pgSize = e.Graphics.MeasureString(compshort, myFont)
        pfillBrush.Color = Color.Blue
        ' The company short name, full name, two address lines and phone are each centered. The
        ' fractional results are converted to whole coordinates by the Point constructor.
        startPoint = New Point(50 + ((750 - pgSize.Width) / 2), yPos)
        e.Graphics.DrawString(compshort, myFont, pfillBrush, startPoint)
        yPos += 20
        myFont.Dispose()
        myFont = New Font("Times New Roman", 24, FontStyle.Bold)
        pgSize = e.Graphics.MeasureString(compname, myFont)
        pfillBrush.Color = Color.Blue
        startPoint = New Point(50 + ((750 - pgSize.Width) / 2), yPos)
        e.Graphics.DrawString(compname, myFont, pfillBrush, startPoint)

        myFont.Dispose()
        myFont = New Font("Arial", 10, FontStyle.Regular)

        yPos += 40
        '*****ROW-3 ADDRESS
        pgSize = e.Graphics.MeasureString(companyadd, myFont)
        pfillBrush.Color = Color.Black
        startPoint = New Point(50 + ((750 - pgSize.Width) / 2), yPos)
        e.Graphics.DrawString(companyadd, myFont, pfillBrush, startPoint)
        yPos += 20
        '*****ROW-3 ADDRESS
        pgSize = e.Graphics.MeasureString(companyAdd1, myFont)
        pfillBrush.Color = Color.Black
        startPoint = New Point(50 + ((750 - pgSize.Width) / 2), yPos)
        e.Graphics.DrawString(companyAdd1, myFont, pfillBrush, startPoint)
        yPos += 20
        pgSize = e.Graphics.MeasureString(compphon, myFont)
        pfillBrush.Color = Color.Black
        startPoint = New Point(50 + ((750 - pgSize.Width) / 2), yPos)
        e.Graphics.DrawString(compphon, myFont, pfillBrush, startPoint)
        yPos += 30

        ' The title reads STUDENT when the company type is exactly SCHOOL, and CUSTOMER otherwise.
        strprint = (IIf(comptype = "SCHOOL", "STUDENT", "CUSTOMER")) & " INFORMATION FORM"

        ChrFont = New Font("Courier New", 14, FontStyle.Bold)
        pgSize = e.Graphics.MeasureString(strprint, ChrFont)
        pfillBrush.Color = Color.Black
        startPoint = New Point(50 + ((750 - pgSize.Width) / 2), yPos)
        e.Graphics.DrawString(strprint, ChrFont, pfillBrush, startPoint)

        pVideBrush = New Pen(Color.Black, 1)  'make thin line

        yPos += 30
        startPoint = New Point(50, yPos)
        endPoint = New Point(800, yPos)
        e.Graphics.DrawLine(pVideBrush, startPoint, endPoint)
        yPos += 25

        ChrFont.Dispose()
        ChrFont = New Font("Courier New", 12, FontStyle.Bold)
        ' Field labels use a fixed-width font and padded names, so every dotted line starts at the
        ' same column. Mobile/Phone and City/State/Country share a row at x 400 and 600.
        strprint = "Name          :.........................................................."
        pgSize = e.Graphics.MeasureString(strprint, ChrFont)
        pfillBrush.Color = Color.Black
        startPoint = New Point(50, yPos)
        e.Graphics.DrawString(strprint, ChrFont, pfillBrush, startPoint)

        yPos += 30
        strprint = "Mobile        :................."
        pgSize = e.Graphics.MeasureString(strprint, ChrFont)
        pfillBrush.Color = Color.Black
        startPoint = New Point(50, yPos)
        e.Graphics.DrawString(strprint, ChrFont, pfillBrush, startPoint)

        strprint = "Phone    :............................."
        pgSize = e.Graphics.MeasureString(strprint, ChrFont)
        pfillBrush.Color = Color.Black
        startPoint = New Point(400, yPos)
        e.Graphics.DrawString(strprint, ChrFont, pfillBrush, startPoint)

        yPos += 30
        strprint = "E-Mail        :.........................................................."
        pgSize = e.Graphics.MeasureString(strprint, ChrFont)
        pfillBrush.Color = Color.Black
        startPoint = New Point(50, yPos)
        e.Graphics.DrawString(strprint, ChrFont, pfillBrush, startPoint)

        yPos += 30
        strprint = "Father Name   :.........................................................."
        pgSize = e.Graphics.MeasureString(strprint, ChrFont)
        pfillBrush.Color = Color.Black
        startPoint = New Point(50, yPos)
        e.Graphics.DrawString(strprint, ChrFont, pfillBrush, startPoint)

        yPos += 30
        strprint = "Address       :.........................................................."
        pgSize = e.Graphics.MeasureString(strprint, ChrFont)
        pfillBrush.Color = Color.Black
        startPoint = New Point(50, yPos)
        e.Graphics.DrawString(strprint, ChrFont, pfillBrush, startPoint)


        yPos += 30
        strprint = "City          :................."
        pgSize = e.Graphics.MeasureString(strprint, ChrFont)
        pfillBrush.Color = Color.Black
        startPoint = New Point(50, yPos)
        e.Graphics.DrawString(strprint, ChrFont, pfillBrush, startPoint)

        strprint = "State  :.........."
        pgSize = e.Graphics.MeasureString(strprint, ChrFont)
        pfillBrush.Color = Color.Black
        startPoint = New Point(400, yPos)
        e.Graphics.DrawString(strprint, ChrFont, pfillBrush, startPoint)

        strprint = "Country :..........."
        pgSize = e.Graphics.MeasureString(strprint, ChrFont)
        pfillBrush.Color = Color.Black
        startPoint = New Point(600, yPos)
        e.Graphics.DrawString(strprint, ChrFont, pfillBrush, startPoint)
        yPos += 30
        strprint = "Date of Birth :.........................................................."
        pgSize = e.Graphics.MeasureString(strprint, ChrFont)
        pfillBrush.Color = Color.Black
        startPoint = New Point(50, yPos)
        e.Graphics.DrawString(strprint, ChrFont, pfillBrush, startPoint)

        yPos += 30
        strprint = "Married       :  Yes/No"
        pgSize = e.Graphics.MeasureString(strprint, ChrFont)
        pfillBrush.Color = Color.Black
        startPoint = New Point(50, yPos)
        e.Graphics.DrawString(strprint, ChrFont, pfillBrush, startPoint)

        yPos += 30
        strprint = "Ann.Date      :.........................................................."
        pgSize = e.Graphics.MeasureString(strprint, ChrFont)
        pfillBrush.Color = Color.Black
        startPoint = New Point(50, yPos)
        e.Graphics.DrawString(strprint, ChrFont, pfillBrush, startPoint)

        yPos += 30
        strprint = "Feedback      :.........................................................."
        pgSize = e.Graphics.MeasureString(strprint, ChrFont)
        pfillBrush.Color = Color.Black
        startPoint = New Point(50, yPos)
        e.Graphics.DrawString(strprint, ChrFont, pfillBrush, startPoint)

        ' Horizontal rules close the customer section and the office section. The office section,
        ' below the centered heading, holds the code and notes lines.
        yPos += 40
        startPoint = New Point(50, yPos)
        endPoint = New Point(800, yPos)
        e.Graphics.DrawLine(pVideBrush, startPoint, endPoint)

        yPos += 50
        strprint = "Office Use Only"

        pgSize = e.Graphics.MeasureString(strprint, ChrFont)
        pfillBrush.Color = Color.Black
        startPoint = New Point(50 + ((750 - pgSize.Width) / 2), yPos)
        e.Graphics.DrawString(strprint, ChrFont, pfillBrush, startPoint)

        yPos += 40
        startPoint = New Point(50, yPos)
        endPoint = New Point(800, yPos)
        e.Graphics.DrawLine(pVideBrush, startPoint, endPoint)

        yPos += 30
        strprint = (IIf(comptype = "SCHOOL", "STUDENT ", "CUSTOMER")) & " Code  :........................................................"
        pgSize = e.Graphics.MeasureString(strprint, ChrFont)
        pfillBrush.Color = Color.Black
        startPoint = New Point(50, yPos)
        e.Graphics.DrawString(strprint, ChrFont, pfillBrush, startPoint)

        yPos += 30
        strprint = "Notes          :........................................................"
        pgSize = e.Graphics.MeasureString(strprint, ChrFont)
        pfillBrush.Color = Color.Black
        startPoint = New Point(50, yPos)
        e.Graphics.DrawString(strprint, ChrFont, pfillBrush, startPoint)


        yPos += 40
        startPoint = New Point(50, yPos)
        endPoint = New Point(800, yPos)
        e.Graphics.DrawLine(pVideBrush, startPoint, endPoint)

        ' InStr returns the match position, and any non-zero position counts as true, so the
        ' optical block is added whenever OPTICAL appears anywhere in the company type.
        If InStr(comptype, "OPTICAL") Then
            yPos += 30
            strprint = "POWER DETAIL"
            pgSize = e.Graphics.MeasureString(strprint, ChrFont)
            pfillBrush.Color = Color.Black
            startPoint = New Point(50 + ((750 - pgSize.Width) / 2), yPos)
            e.Graphics.DrawString(strprint, ChrFont, pfillBrush, startPoint)

            yPos += 20
            startY = yPos
            ' Draws 3 rows by 6 columns of 100 by 50 cells, from x 150 to 750. The first column
            ' holds the RE and LE labels, and the other five hold the measurements.
            For row = 0 To 2
                For j = 1 To 6
                    e.Graphics.DrawRectangle(pVideBrush, 50 + j * 100, startY + row * 50, 100, 50)
                Next
            Next
            ' Text sits 15 below each cell's top edge. The header row is at startY + 15, RE at +65
            ' and LE at +115.
            yPos += 15
            Dim headFont As New Font("Arial", 15, FontStyle.Bold)
            Dim cellFont As New Font("Arial", 15)
            strprint = "SPH"
            pgSize = e.Graphics.MeasureString(strprint, headFont)
            pfillBrush.Color = Color.Black
            ' Each heading is centered in its 100-wide cell. For example, SPH sits in the cell
            ' that starts at 250, so a width of 40 places it at 250 + 30 = 280.
            startPoint = New Point(250 + (100 - pgSize.Width) / 2, yPos)
            e.Graphics.DrawString(strprint, cellFont, pfillBrush, startPoint)

            strprint = "CYL"
            pgSize = e.Graphics.MeasureString(strprint, headFont)
            pfillBrush.Color = Color.Black
            startPoint = New Point(350 + (100 - pgSize.Width) / 2, yPos)
            e.Graphics.DrawString(strprint, cellFont, pfillBrush, startPoint)

            strprint = "AXIS"
            pgSize = e.Graphics.MeasureString(strprint, headFont)
            pfillBrush.Color = Color.Black
            startPoint = New Point(450 + (100 - pgSize.Width) / 2, yPos)
            e.Graphics.DrawString(strprint, cellFont, pfillBrush, startPoint)

            strprint = "ADD"
            pgSize = e.Graphics.MeasureString(strprint, headFont)
            pfillBrush.Color = Color.Black
            startPoint = New Point(550 + (100 - pgSize.Width) / 2, yPos)
            e.Graphics.DrawString(strprint, cellFont, pfillBrush, startPoint)

            strprint = "VISION"
            pgSize = e.Graphics.MeasureString(strprint, headFont)
            pfillBrush.Color = Color.Black
            startPoint = New Point(650 + (100 - pgSize.Width) / 2, yPos)
            e.Graphics.DrawString(strprint, cellFont, pfillBrush, startPoint)

            yPos += 50
            strprint = "RE"
            pgSize = e.Graphics.MeasureString(strprint, headFont)
            pfillBrush.Color = Color.Black
            startPoint = New Point(150 + (100 - pgSize.Width) / 2, yPos)
            e.Graphics.DrawString(strprint, cellFont, pfillBrush, startPoint)

            yPos += 50
            strprint = "LE"
            pgSize = e.Graphics.MeasureString(strprint, headFont)
            pfillBrush.Color = Color.Black
            startPoint = New Point(150 + (100 - pgSize.Width) / 2, yPos)
            e.Graphics.DrawString(strprint, cellFont, pfillBrush, startPoint)
            headFont.Dispose()
            cellFont.Dispose()

            ' Adding 80 after the LE row gives startY + 195, which leaves space below the grid's
            ' bottom edge at startY + 150 before the lens and frame lines.
            yPos += 80
            strprint = "Lense Type     :........................................................"
            pgSize = e.Graphics.MeasureString(strprint, ChrFont)
            pfillBrush.Color = Color.Black
            startPoint = New Point(50, yPos)
            e.Graphics.DrawString(strprint, ChrFont, pfillBrush, startPoint)

            yPos += 30
            strprint = "Frame Type     :........................................................"
            pgSize = e.Graphics.MeasureString(strprint, ChrFont)
            pfillBrush.Color = Color.Black
            startPoint = New Point(50, yPos)
            e.Graphics.DrawString(strprint, ChrFont, pfillBrush, startPoint)


            yPos += 40
            startPoint = New Point(50, yPos)
            endPoint = New Point(800, yPos)
            e.Graphics.DrawLine(pVideBrush, startPoint, endPoint)

        End If

        ' The end marker is right-aligned to x 800, 5 below the last rule. That rule belongs to
        ' the office block or, for optical companies, to the optical block.
        yPos += 5
        strprint = "**** End of Document ****"
        pgSize = e.Graphics.MeasureString(strprint, ChrFont)
        pfillBrush.Color = Color.Black
        startPoint = New Point(50 + ((750 - pgSize.Width)), yPos)
        e.Graphics.DrawString(strprint, ChrFont, pfillBrush, startPoint)

        myFont.Dispose()
        ChrFont.Dispose()
        pfillBrush.Dispose()
        pVideBrush.Dispose()

        ' The whole form fits on one page, so no further PrintPage call is requested.
        e.HasMorePages = False
    End Sub


    ''' <summary>
    ''' Opens the print choice by disabling the main panel, showing the print shadow and focusing
    ''' the Print button. The Escape handler and btnPrint_Click undo these steps.
    ''' </summary>
    Private Sub linkPrint_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        panelMain.Enabled = False
        Shadow("print")
        btnPrint.Focus()
    End Sub
End Class
