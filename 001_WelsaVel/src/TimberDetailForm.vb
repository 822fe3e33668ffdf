''' <summary>
''' Shows a read-only breakdown grid of a transaction's rows in one of two layouts, chosen by
''' meLoadAs before LoadDetail is called. The timber layout groups rows by code and size with red
''' subtotal rows and a grand total. The tax layout folds rows sharing tax type, rate and flag into
''' one counted line. Each column-setup routine rebuilds the grid and sizes its columns from header
''' labels, so grid cells line up under those labels. Escape closes the form and hands focus back to
''' the grid of newTranForm(TFindex).
''' </summary>
Public Class TimberDetailForm
    ''' <summary>
    ''' Read by LoadDetail: "timber" or "tax" picks the layout, and any other value leaves the grid
    ''' empty.
    ''' </summary>
    Public meLoadAs As String
    Public meLoadFrom As Form
    ''' <summary>
    ''' Compared in tax mode against "S", "L", "P" and "D" to decide which flag values turn a row
    ''' red.
    ''' </summary>
    Public myMdistype As String
    ''' <summary>
    ''' Makes the debugger step over this constructor's body.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        MdiParent = MainMdi
        mainform.Show()

    End Sub

    Private Sub TimberDetailForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Size and position are fixed on every load, so designer size settings are overridden
        ' here.
        AlignMe()
    End Sub
    Private Sub AlignMe()
        Me.Width = 900
        Me.Height = 450
        ' Centres the form in the mainwidth by mainheight2 area; with mainwidth 1300, Left = (1300
        ' - 900) / 2 = 200.
        Me.Left = CInt((mainwidth - Me.Width) / 2)
        Me.Top = CInt((mainheight2 - Me.Height) / 2)
    End Sub

    Private Sub Column_DGV_Timber()

        ' Clearing first lets either column-setup routine run on a grid that already holds the
        ' other layout.
        DGV.Columns.Clear()
        ' Header texts are empty because captions come from labels placed above the grid, and each
        ' width below copies its label.
        DGV.Columns.Add("billname", "")
        DGV.Columns.Add("size", "")
        DGV.Columns.Add("length", "")
        DGV.Columns.Add("pcs", "")
        DGV.Columns.Add("qty", "")

        DGV.Columns("billname").Width = lblName.Width
        DGV.Columns("billname").Visible = True

        DGV.Columns("size").Width = lblSize.Width
        DGV.Columns("size").Visible = True

        DGV.Columns("length").Width = lblLength.Width
        DGV.Columns("length").Visible = True
        DGV.Columns("length").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGV.Columns("pcs").Width = lblPcs.Width
        DGV.Columns("pcs").Visible = True
        DGV.Columns("pcs").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGV.Columns("qty").Width = lblQty.Width
        DGV.Columns("qty").Visible = True
        DGV.Columns("qty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        FormatDataGridView(DGV, StyleGrid.Bold, Me.BackColor, "Courier New", Color.Blue, Color.DarkGreen, Color.White, 7)
        ' The alternating row shade is the form colour darkened by 10 per channel; a back colour
        ' of (240,240,240) gives (230,230,230).
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(Me.BackColor.R - 10, Me.BackColor.G - 10, Me.BackColor.B - 10))
        DGV.RowTemplate.Height = 28
    End Sub

    Private Sub Column_DGV_TAX()
        ' The tax header panel moves up to sit right under the title, taking the place of the
        ' hidden timber header.
        panelHeaderTimber.Visible = False
        panelHeaderTax.Top = lblTitle.Height
        DGV.Columns.Clear()
        DGV.Columns.Add("sno", "")
        DGV.Columns.Add("cnt", "")
        DGV.Columns.Add("taxt", "")
        DGV.Columns.Add("taxp", "")
        DGV.Columns.Add("qty", "")
        DGV.Columns.Add("amount", "")
        DGV.Columns.Add("tax", "")

        DGV.Columns("sno").Width = lblSno.Width
        DGV.Columns("sno").Visible = True

        DGV.Columns("cnt").Width = lblCount.Width
        DGV.Columns("cnt").Visible = True

        DGV.Columns("taxt").Width = lblTaxT.Width
        DGV.Columns("taxt").Visible = True

        DGV.Columns("taxp").Width = lblTaxP.Width
        DGV.Columns("taxp").Visible = True
        DGV.Columns("taxp").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGV.Columns("qty").Width = lblQty.Width
        DGV.Columns("qty").Visible = True
        DGV.Columns("qty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGV.Columns("amount").Width = lblAmount.Width
        DGV.Columns("amount").Visible = True
        DGV.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGV.Columns("tax").Width = lblTaxAmo.Width
        DGV.Columns("tax").Visible = True
        DGV.Columns("tax").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        FormatDataGridView(DGV, StyleGrid.Bold, Me.BackColor, "Courier New", Color.Blue, Color.DarkGreen, Color.White, 7)
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(Me.BackColor.R - 10, Me.BackColor.G - 10, Me.BackColor.B - 10))
        DGV.RowTemplate.Height = 28
    End Sub
    Public Sub LoadDetail(dtDis As DataTable)
        ' cCode and cSize hold the code and size of the previous row, so each row is compared with
        ' the one before it.
        Dim cCode As Double = 0
        Dim cSize As String = String.Empty

        If meLoadAs = "timber" Then
            Column_DGV_Timber()
            Dim mysrno As Integer = 0
            Dim sumLn As Double = 0
            Dim subSumLn As Double = 0
            ' Deleted and cancelled rows are dropped, and sorting by code, then width, then height
            ' keeps each code and size group together.
            Dim timberRows As DataRow() = dtDis.Select("mfritem<>'DELETE' and mfritem<>'CANCEL'", "code,wtQty,htQty")
            For Each ro As DataRow In timberRows
                ' A new code starts a group. Unless this is the first row, the previous group's
                ' subtotal row goes in first, then a detail row that shows the bill name and size.
                If cCode <> ro("code") Then
                    If mysrno > 0 Then
                        DGV.Rows.Add()
                        DGV("billname", DGV.Rows.Count - 1).Value = ""
                        DGV("size", DGV.Rows.Count - 1).Value = "Total"
                        DGV("length", DGV.Rows.Count - 1).Value = ""
                        DGV("pcs", DGV.Rows.Count - 1).Value = ""
                        ' subSumLn is the running total of the group that just ended; it is reset
                        ' so the next group starts from zero.
                        DGV("qty", DGV.Rows.Count - 1).Value = subSumLn
                        subSumLn = 0
                        DGV.Rows(DGV.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.Red

                    End If

                    DGV.Rows.Add()
                    DGV("billname", DGV.Rows.Count - 1).Value = ro("billname")
                    DGV("size", DGV.Rows.Count - 1).Value = ro("wtQty") & " X " & ro("htQty")
                    DGV("length", DGV.Rows.Count - 1).Value = ro("lnQty")
                    DGV("pcs", DGV.Rows.Count - 1).Value = ro("pcsQty")
                    DGV("qty", DGV.Rows.Count - 1).Value = ro("Qty")
                    ' sumLn is never reset and feeds the grand total, while subSumLn is cleared at
                    ' each subtotal.
                    sumLn = sumLn + ro("qty")
                    subSumLn = subSumLn + ro("qty")

                    DGV.Rows(DGV.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.Blue


                ElseIf cCode = ro("code") And cSize <> ro("wtQty") & " X " & ro("htQty") Then

                    ' Same code but a new size: the previous size's subtotal comes first, then a
                    ' detail row that shows the size but leaves the bill name blank.
                    DGV.Rows.Add()
                    DGV("billname", DGV.Rows.Count - 1).Value = ""
                    DGV("size", DGV.Rows.Count - 1).Value = "Total"
                    DGV("length", DGV.Rows.Count - 1).Value = ""
                    DGV("pcs", DGV.Rows.Count - 1).Value = ""
                    DGV("qty", DGV.Rows.Count - 1).Value = subSumLn
                    subSumLn = 0
                    DGV.Rows(DGV.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.Red

                    DGV.Rows.Add()
                    DGV("billname", DGV.Rows.Count - 1).Value = ""
                    DGV("size", DGV.Rows.Count - 1).Value = ro("wtQty") & " X " & ro("htQty")
                    DGV("length", DGV.Rows.Count - 1).Value = ro("lnQty")
                    DGV("pcs", DGV.Rows.Count - 1).Value = ro("pcsQty")
                    DGV("qty", DGV.Rows.Count - 1).Value = ro("Qty")
                    sumLn = sumLn + ro("qty")
                    subSumLn = subSumLn + ro("qty")

                    DGV.Rows(DGV.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.Blue
                ElseIf cCode = ro("code") And cSize = ro("wtQty") & " X " & ro("htQty") Then
                    ' Same code and size as the row before, so only length, pieces and quantity
                    ' are shown under the earlier size.
                    DGV.Rows.Add()
                    DGV("billname", DGV.Rows.Count - 1).Value = ""
                    DGV("size", DGV.Rows.Count - 1).Value = ""
                    DGV("length", DGV.Rows.Count - 1).Value = ro("lnQty")
                    DGV("pcs", DGV.Rows.Count - 1).Value = ro("pcsQty")
                    DGV("qty", DGV.Rows.Count - 1).Value = ro("Qty")
                    sumLn = sumLn + ro("qty")
                    subSumLn = subSumLn + ro("qty")
                    DGV.Rows(DGV.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.Blue
                ElseIf cCode <> ro("code") And (cSize <> ro("wtQty") & " X " & ro("htQty") Or cSize = ro("wtQty") & " X " & ro("htQty")) Then
                    DGV.Rows.Add()
                    DGV("billname", DGV.Rows.Count - 1).Value = ""
                    DGV("size", DGV.Rows.Count - 1).Value = ""
                    DGV("length", DGV.Rows.Count - 1).Value = ro("lnQty")
                    DGV("pcs", DGV.Rows.Count - 1).Value = ro("pcsQty")
                    DGV("qty", DGV.Rows.Count - 1).Value = ro("Qty")
                    sumLn = sumLn + ro("qty")
                    subSumLn = subSumLn + ro("qty")
                    DGV.Rows(DGV.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.Blue
                End If
                cCode = ro("code")
                cSize = Trim(ro("wtQty") & " X " & ro("htQty"))
                mysrno = mysrno + 1
                ' After the last row, the final group's subtotal and the grand total are added.
                ' Example: code 1 4X2 qty 10, code 1 4X2 qty 5, code 1 6X3 qty 8 and code 2 4X2
                ' qty 3 give subtotals 15, 8 and 3, then a grand total of 26. An empty selection
                ' adds no rows.
                If mysrno = timberRows.Length Then
                    DGV.Rows.Add()
                    DGV("billname", DGV.Rows.Count - 1).Value = ""
                    DGV("size", DGV.Rows.Count - 1).Value = "Total"
                    DGV("length", DGV.Rows.Count - 1).Value = ""
                    DGV("pcs", DGV.Rows.Count - 1).Value = ""
                    DGV("qty", DGV.Rows.Count - 1).Value = subSumLn
                    DGV.Rows(DGV.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.Red

                    DGV.Rows.Add()
                    DGV("billname", DGV.Rows.Count - 1).Value = ""
                    DGV("size", DGV.Rows.Count - 1).Value = "Grand Tot."
                    DGV("length", DGV.Rows.Count - 1).Value = ""
                    DGV("pcs", DGV.Rows.Count - 1).Value = ""
                    ' The grand total row keeps the grid's default colour, since no fore colour is
                    ' set for it.
                    DGV("qty", DGV.Rows.Count - 1).Value = sumLn
                End If
            Next
        ElseIf meLoadAs = "tax" Then
            Column_DGV_TAX()
            Dim mysrno As Integer = 0
            Dim [cStr] As String = String.Empty
            ' Sorting by flag, tax and rate places rows that share all three next to each other,
            ' so comparing with the previous row is enough to merge each combination into one
            ' line.
            For Each ro As DataRow In dtDis.Select("", "flg,tax,ssta")
                ' A key unlike the previous one opens a new numbered line with a count of 1; a
                ' matching key adds to the last line in the else branch.
                If [cStr] <> ro("tax") & ro("ssta") & ro("flg") Then
                    mysrno = mysrno + 1
                    DGV.Rows.Add()
                    With DGV.Rows(DGV.Rows.Count - 1)
                        .Cells("sno").Value = mysrno
                        .Cells("cnt").Value = 1
                        ' The first letter of the tax code gives the category: T is Taxbl., P is
                        ' Taxpd., anything else is Exmpt. The letters from position 2 give IS, ES,
                        ' IM or EM, and anything else falls back to I/S. For example "PEM" becomes
                        ' "Taxpd.E/M".
                        .Cells("taxt").Value = IIf(Mid(ro("tax"), 1, 1) = "T", "Taxbl.", IIf(Mid(ro("tax"), 1, 1) = "P", "Taxpd.", "Exmpt.")) & IIf(Mid(ro("tax"), 2, 3) = "IS", "I/S", IIf(Mid(ro("tax"), 2, 3) = "ES", "E/S", IIf(Mid(ro("tax"), 2, 3) = "IM", "I/M", IIf(Mid(ro("tax"), 2, 3) = "EM", "E/M", "I/S"))))
                        .Cells("taxp").Value = Format(ro("ssta"), "0.00")
                        .Cells("qty").Value = ro("qty")
                        If ro("tax") = "TIS" Then
                            ' For TIS rows the tax amount is taken off rate_qty_dis, so the amount
                            ' column holds the value without tax.
                            .Cells("amount").Value = ro("rate_qty_dis") - ro("sstaamo")
                        Else
                            .Cells("amount").Value = ro("rate_qty_dis")
                        End If

                        .Cells("tax").Value = ro("sstaamo")
                    End With
                Else
                    With DGV.Rows(DGV.Rows.Count - 1)
                        ' Val on the cell text plus an empty string turns the stored value back
                        ' into a number, and a blank cell counts as 0.
                        .Cells("cnt").Value = Val(.Cells("cnt").Value & String.Empty) + 1
                        .Cells("qty").Value = Val(.Cells("qty").Value & String.Empty) + Val(ro("qty"))
                        If ro("tax") = "TIS" Then
                            .Cells("amount").Value = Val(.Cells("amount").Value & String.Empty) + (Val(ro("rate_qty_dis")) - Val(ro("sstaamo")))
                        Else
                            .Cells("amount").Value = Val(.Cells("amount").Value & String.Empty) + Val(ro("rate_qty_dis"))
                        End If
                        .Cells("tax").Value = Val(.Cells("tax").Value & String.Empty) + Val(ro("sstaamo"))
                    End With
                End If

                ' The flag is part of the grouping key, so every row merged into a line has the
                ' same flag and the line's colour matches all of them.
                If ((myMdistype = "S" Or myMdistype = "L") And (ro("flg") = "R" Or ro("flg") = "W")) Or ((myMdistype = "P" Or myMdistype = "D") And (ro("flg") = "Q" Or ro("flg") = "B")) Then
                    DGV.Rows(DGV.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.Red
                End If

                ' The key is saved after the row is handled, so the next row is compared with this
                ' one.
                [cStr] = ro("tax") & ro("ssta") & ro("flg")

            Next

        End If
    End Sub

    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        ' Escape closes this form and its shadow form first, then re-enables the transaction form
        ' and puts focus back on its grid.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            ShadowForm.Close()
            newTranForm(TFindex).Enabled = True
            newTranForm(TFindex).DGV.Focus()
        End If
    End Sub
End Class
