' Lays out the outstanding-balance form. It sizes the form, header, footer, the hidden control
' panels and the grid from fixed dimensions, then places the header labels in a chain from the
' right edge. Grid columns are given the same widths and left-to-right order as those labels. Two
' switches drive both header and grid: whether meLoadAs is "single", and whether comptype contains
' "FINANCE". Align_DGV_column reads the label widths set by align_Header, so it must run after
' AlignMe, which calls align_Header.
Imports System.Drawing.Drawing2D
Imports CyvaVio
Imports Microsoft.AspNetCore.SignalR.Client
Imports WavesWhatsApp

Partial Public Class OutStandingForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies the Window2 palette into the form-level colour fields first, so the later assignments
    ''' of form and grid backgrounds use that palette.
    ''' </summary>
    Public Sub AlignMe()
        Load_Color_From_ColorMenu(ColorMenu.Window2)
        colorMybaseBack = ColorFormBack
        colorMybaseLabelFore = ColorLableFore
        colorMybaseTextFore = ColorTextFore
        colorMybaseSelectedBack = ColorSelectedBack
        colorMybaseSelectedFore = ColorSelectedFore
        ColorMybaseSelectedForeDGV = ColorSelectedForeDGV

        Me.BackColor = colorMybaseBack
        DGV.BackgroundColor = colorMybaseBack

        DGV.BorderStyle = BorderStyle.None

        Me.Width = mainwidth
        '================================================================================================
        If meLoadFrom.Name = "singleledgerform" Or meLoadFrom.Name = "mainform" Or meLoadFrom.Name = "AllLedgerFormNew" Or meLoadFrom.Name = modifyTransactionform.Name Then
            ' The taller mainheight2 is used only when the form was opened from one of the four
            ' listed forms; every other caller gets mainheight.
            Me.Height = mainheight2
        Else
            Me.Height = mainheight
        End If
        ' The form is always pinned to the top-left corner of the screen.
        Me.Left = 0
        Me.Top = 0

        ' The company label takes the right half of the form, 15 px in from the edge; with a width
        ' of 1200 it is 600 wide at Left 585.
        lblCompName.Width = CInt(Me.Width / 2)
        lblCompName.Left = Me.Width - lblCompName.Width - 15
        ' The short name is appended in parentheses only when it is non-empty.
        lblCompName.Text = compname & IIf(compshort.Length > 0, " (" & compshort & ")", "")

        panelHeader.Left = 0
        panelHeader.Width = Me.Width
        ' The header panel starts directly below the title label.
        panelHeader.Top = lblTitle.Height
        '================================================================================================
        panelFooter.Left = 0
        panelFooter.Width = Me.Width
        panelFooter.Top = Me.Height - panelFooter.Height
        '================================================================================================
        align_Header()
        '================================================================================================
        panelControl.Left = CInt((Me.Width - panelControl.Width) / 2)
        ' Both panels are centred on the form but start hidden.
        panelControl.Top = CInt((Me.Height - panelControl.Height) / 2)
        panelControl.Visible = False
        '================================================================================================
        panelPrintControl.Left = CInt((Me.Width - panelPrintControl.Width) / 2)
        panelPrintControl.Top = CInt((Me.Height - panelPrintControl.Height) / 2)
        panelPrintControl.Visible = False
        '================================================================================================
        txtDateFrom.Text = ""
        ' The from-date is left blank and the to-date defaults to the last accounts transaction
        ' date.
        txtDateTo.Text = Format(myLastTransactionDateAccounts, "dd-MM-yyyy")

        panelShadow.Visible = False

        panelDGV.Left = 0
        ' The grid panel overlaps the header by one pixel at the top and reaches two pixels past
        ' the footer's top, so no gap shows between them.
        panelDGV.Top = panelHeader.Top + panelHeader.Height - 1
        panelDGV.Width = Me.Width
        panelDGV.Height = panelFooter.Top - panelDGV.Top + 2

        Dim RecordInPage As Integer
        DGV.Left = 10
        DGV.Width = Me.Width - 20
        ' The grid height is a whole number of 28 px rows. With a panel height of 600, (600-20)/28
        ' = 20.7, which CInt rounds to 21, giving a height of 588 and a Top of 6. Because CInt
        ' rounds rather than truncates, the margin can be smaller than 20.
        RecordInPage = CInt((panelDGV.Height - 20) / 28)
        DGV.Height = RecordInPage * 28
        DGV.Top = CInt((panelDGV.Height - DGV.Height) / 2)
        ' The row template height must equal the 28 used above, or the last row will be cut off or
        ' leave a gap.
        DGV.RowTemplate.Height = 28
        DGV.BackgroundColor = Me.BackColor


        DGV.BorderStyle = BorderStyle.None

        '===============================================

        txtPenalty.Top = DGV.Top
        ' The penalty text box is placed over the Pd header column at the grid's top and stays
        ' hidden until shown elsewhere.
        txtPenalty.Left = lblPd.Left
        txtPenalty.Width = lblPd.Width
        txtPenalty.Visible = False


    End Sub

    ''' <summary>
    ''' Sets label visibility for the current mode, then places labels from the right edge
    ''' leftwards, each one's Left being the previous Left minus its own width. A hidden label is
    ''' also given width 0, so the labels to its left close the gap.
    ''' </summary>
    Sub align_Header()


        lblRecPDC.Visible = True
        lblRecPDC.Width = 139

        ' In non-single mode the Final, Rec and RecPDC labels collapse to zero width, which puts
        ' Balance directly next to Interest.
        If meLoadAs <> "single" Then

            lblFinal.Visible = False
            lblFinal.Width = 0
            lblRec.Visible = False
            lblRec.Width = 0
            lblRecPDC.Visible = False
            lblRecPDC.Width = 0

        Else

            lblName.Visible = False

            lblFinal.Width = lblFinal.Width
            lblRec.Width = lblRec.Width
            lblBalance.Width = lblBalance.Width

            ' In single mode the name column collapses; the spare width goes to lblNo at the end
            ' of this method.
            lblName.Width = 0

        End If

        ' InStr returns the match position, and any nonzero value counts as True.
        If InStr(comptype, "FINANCE") Then
            LblPrincipal.Visible = True
            LblInterest.Visible = True
            LblTotalPrincHead.Visible = True
            LblTotalIntHead.Visible = True
            LblTotalPrinc.Visible = True
            LblTotalInt.Visible = True
        Else
            LblPrincipal.Visible = False
            LblInterest.Visible = False
            ' Only the two column labels are zeroed, because the total labels are not part of the
            ' placement chain below.
            LblPrincipal.Width = 0
            LblInterest.Width = 0
            LblTotalPrincHead.Visible = False
            LblTotalIntHead.Visible = False
            LblTotalPrinc.Visible = False
            LblTotalInt.Visible = False
        End If


        lblDate.Left = 35
        lblNo.Left = lblDate.Left + lblDate.Width

        lblName.Left = lblNo.Left + lblNo.Width

        ' In penalty mode the Pd column is relabelled and widened to 100 before the chain is
        ' placed.
        If myWorkAsPenalty = "yes" Then
            lblPd.Width = 100
            lblPd.Text = "Penalty"

        End If

        ' Example: with a form width of 1200, Pd width 100 and OD width 80, lblPd.Left is 1095 and
        ' lblOD.Left is 1015.
        lblPd.Left = Me.Width - lblPd.Width - 5
        lblOD.Left = lblPd.Left - lblOD.Width
        lblDueDate.Left = lblOD.Left - lblDueDate.Width
        lblBalance.Left = lblDueDate.Left - lblBalance.Width

        lblRecPDC.Left = lblBalance.Left - lblRecPDC.Width
        lblRec.Left = lblRecPDC.Left - lblRec.Width
        lblFinal.Left = lblRec.Left - lblFinal.Width
        LblInterest.Left = lblFinal.Left - LblInterest.Width
        LblPrincipal.Left = LblInterest.Left - LblPrincipal.Width


        ' Whatever width lies between the fixed left labels and LblPrincipal goes to lblName, or
        ' to lblNo in single mode, so the header fills the full width.
        If meLoadAs <> "single" Then
            lblName.Width = LblPrincipal.Left - lblName.Left
        Else
            lblNo.Width = LblPrincipal.Left - lblNo.Left
        End If


    End Sub

    ''' <summary>
    ''' Every column is added without a type, so each holds strings.
    ''' </summary>
    Private Function GetDgvDataTable() As DataTable
        Dim dt As New DataTable
        dt.Columns.Add("codep")
        dt.Columns.Add("ordno")
        dt.Columns.Add("no")
        dt.Columns.Add("vcn")

        dt.Columns.Add("Date")
        dt.Columns.Add("Name")
        dt.Columns.Add("principal")
        dt.Columns.Add("interest")
        dt.Columns.Add("final")
        dt.Columns.Add("receive")
        dt.Columns.Add("recPDC")
        dt.Columns.Add("balance")

        dt.Columns.Add("Voucher")
        dt.Columns.Add("sVoucher")
        dt.Columns.Add("dueday")
        dt.Columns.Add("over")
        dt.Columns.Add("pdc")
        dt.Columns.Add("duedate")
        dt.Columns.Add("remark")

        dt.Columns.Add("Add1")
        dt.Columns.Add("Add2")
        dt.Columns.Add("City")
        dt.Columns.Add("Area")
        dt.Columns.Add("Rout")
        dt.Columns.Add("Contact")
        dt.Columns.Add("Phone")
        dt.Columns.Add("mobile")
        dt.Columns.Add("Tin")

        dt.Columns.Add("ceby")
        dt.Columns.Add("cedt")
        dt.Columns.Add("cmby")
        dt.Columns.Add("cmbdt")

        dt.Columns.Add("book")
        dt.Columns.Add("type")
        dt.Columns.Add("bok")
        dt.Columns.Add("unid")
        dt.Columns.Add("penalty")
        dt.Columns.Add("LedType")

        Return dt
    End Function
    ''' <summary>
    ''' Hides every existing grid column, so that Align_DGV_column afterwards shows only the columns
    ''' it names.
    ''' </summary>
    Sub Create_DGV_Columns()

        For i = 0 To DGV.Columns.Count - 1
            DGV.Columns(i).Visible = False
        Next

    End Sub
    ''' <summary>
    ''' Di is the next display index; each column shown takes it in turn, so the grid order follows
    ''' the header labels from left to right. Widths come from the labels, so align_Header must
    ''' already have run.
    ''' </summary>
    Sub Align_DGV_column()

        ' This replaces the Me.Width - 20 width that AlignMe gave the grid.
        DGV.Width = Me.Width

        Dim Di As Integer = 0
        '========================================================
        DGV.Columns("Check").Visible = True
        DGV.Columns("Check").Width = 30
        ' The check column is always first, with a fixed width of 30.
        DGV.Columns("Check").DisplayIndex = Di
        Di = Di + 1
        '========================================================
        DGV.Columns("Date").Width = lblDate.Width
        DGV.Columns("Date").Visible = True
        DGV.Columns("Date").DisplayIndex = Di
        DGV.Columns("Date").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ' The one-argument Format call simply yields the pattern string "dd-MM-yy".
        DGV.Columns("Date").DefaultCellStyle.Format = Format("dd-MM-yy")
        Di = Di + 1
        '========================================================
        DGV.Columns("No").Width = lblNo.Width
        DGV.Columns("No").Visible = True
        DGV.Columns("No").DisplayIndex = Di
        DGV.Columns("No").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        '========================================================
        If meLoadAs <> "single" Then
            ' Name and City share the header name label's width: with lblName at 500, Name gets
            ' 300 and City gets 200.
            Di = Di + 1
            DGV.Columns("Name").Width = lblName.Width - 200
            DGV.Columns("Name").Visible = True
            DGV.Columns("Name").DisplayIndex = Di
            DGV.Columns("Name").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            '========================================================
            Di = Di + 1
            DGV.Columns("City").Width = 200
            DGV.Columns("City").Visible = True
            DGV.Columns("City").DisplayIndex = Di
            DGV.Columns("City").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            '========================================================
            If InStr(comptype, "FINANCE") Then
                Di = Di + 1
                DGV.Columns("Principal").Width = LblPrincipal.Width
                DGV.Columns("Principal").Visible = True
                DGV.Columns("Principal").DisplayIndex = Di
                DGV.Columns("Principal").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                '========================================================
                Di = Di + 1
                DGV.Columns("Interest").Width = LblInterest.Width
                DGV.Columns("Interest").Visible = True
                DGV.Columns("Interest").DisplayIndex = Di
                DGV.Columns("Interest").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                '========================================================
            End If
        Else
            ' Single mode shows the Final, Receive and RecPDC columns instead of Name and City,
            ' after the optional Principal and Interest columns.
            If InStr(comptype, "FINANCE") Then
                Di = Di + 1
                DGV.Columns("Principal").Width = LblPrincipal.Width
                DGV.Columns("Principal").Visible = True
                DGV.Columns("Principal").DisplayIndex = Di
                DGV.Columns("Principal").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                '========================================================
                Di = Di + 1
                DGV.Columns("Interest").Width = LblInterest.Width
                DGV.Columns("Interest").Visible = True
                DGV.Columns("Interest").DisplayIndex = Di
                DGV.Columns("Interest").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                '========================================================
            End If
            Di = Di + 1
            DGV.Columns("Final").Width = lblFinal.Width
            DGV.Columns("Final").Visible = True
            DGV.Columns("Final").DisplayIndex = Di
            DGV.Columns("Final").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            '========================================================
            Di = Di + 1
            DGV.Columns("Receive").Width = lblRec.Width
            DGV.Columns("Receive").Visible = True
            DGV.Columns("Receive").DisplayIndex = Di
            DGV.Columns("Receive").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            '========================================================
            Di = Di + 1
            DGV.Columns("RecPDC").Width = lblRecPDC.Width
            DGV.Columns("RecPDC").Visible = True
            DGV.Columns("RecPDC").DisplayIndex = Di
            DGV.Columns("RecPDC").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            '========================================================
        End If
        ' Balance and the columns after it are shown in both modes.
        Di = Di + 1
        DGV.Columns("Balance").Width = lblBalance.Width
        DGV.Columns("Balance").Visible = True
        DGV.Columns("Balance").DisplayIndex = Di
        DGV.Columns("Balance").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        '========================================================
        Di = Di + 1
        ' The due-date column takes its width from lblDate, not lblDueDate.
        DGV.Columns("Duedate").Width = lblDate.Width
        DGV.Columns("Duedate").Visible = True
        DGV.Columns("Duedate").DisplayIndex = Di
        DGV.Columns("Duedate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Di = Di + 1
        '========================================================
        DGV.Columns("Over").Width = lblOD.Width
        DGV.Columns("Over").Visible = True
        DGV.Columns("Over").DisplayIndex = Di
        DGV.Columns("Over").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        '========================================================
        Di = Di + 1
        DGV.Columns("Pdc").Width = lblPd.Width
        DGV.Columns("Pdc").Visible = True
        DGV.Columns("Pdc").DisplayIndex = Di
        ' In penalty mode the column holds an amount, so it is right-aligned; otherwise its text
        ' is left-aligned.
        If myWorkAsPenalty = "yes" Then
            DGV.Columns("Pdc").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Else
            DGV.Columns("Pdc").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End If


    End Sub

End Class
