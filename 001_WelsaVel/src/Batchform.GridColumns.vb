' Shows the stock batches of one or more items in a grid so the user can choose one.
' BatchList_grid picks the window colours from the number of open MDI children. It then builds a
' parameterized SELECT over probat joined to items and fills myDt, retrying once without the
' nonzero-balance filter if no rows come back, and calls FillDGV. Create_DGV_Column hides every
' grid column, then shows, orders and sizes only those that suit the company type, the caller
' (meLoadFrom) and the Setting flags, taking widths from the header labels. Both methods share
' myStore, myItemCodeList, meLoadFrom, ratename and comptype, and the second reads grid columns by
' name, so it relies on the grid already holding them.
Imports System.Data.OleDb

Partial Friend Class Batchform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shown columns get increasing DisplayIndex values from the counter myUse, which starts at -1
    ''' so the first visible column gets 0. myUseWidth holds the checkbox width so that the next
    ''' column shrinks by it and stays under its header label.
    ''' </summary>
    Private Sub Create_DGV_Column()
        ' A null list becomes empty so the Length test below does not throw.
        If myItemCodeList Is Nothing Then
            myItemCodeList = String.Empty
        End If
        Dim myUseWidth As Integer
        Dim myUse As Integer

        For i As Integer = 0 To DGV.Columns.Count - 1
            DGV.Columns(i).Visible = False
        Next
        myUse = -1
        myUseWidth = 0

        If meLoadFrom = "RateListform_all" Or meLoadFrom = "RateListform_datewise" Then
            Dim statusColumn As DataGridViewColumn = New DataGridViewCheckBoxColumn()
            statusColumn.Name = "check"
            myUse = myUse + 1
            DGV.Columns.Add(statusColumn)
            DGV.Columns("check").Visible = True
            DGV.Columns("check").Width = 30
            DGV.Columns("check").DisplayIndex = myUse
            myUseWidth = 30
        End If

        ' With a code list, the bill-name column comes first and absorbs the 30 px checkbox width;
        ' myUseWidth is then reset. Without a list, the 30 px is taken from the first sph, htQty
        ' or batchno column instead.
        If myItemCodeList.Length > 0 Then
            myUse = myUse + 1
            DGV.Columns("billname").DisplayIndex = myUse
            DGV.Columns("billname").Visible = True
            DGV.Columns("billname").Width = lblItemName.Width - myUseWidth
            myUseWidth = 0
        End If

        ' InStr greater than zero is a substring test, so any company type containing OPTICALS
        ' shows the four lens-power columns.
        If InStr(comptype, "OPTICALS") > 0 Then
            myUse = myUse + 1
            DGV.Columns("sph").DisplayIndex = myUse
            DGV.Columns("sph").Visible = True
            DGV.Columns("sph").Width = lblItemName.Width - myUseWidth

            myUse = myUse + 1
            DGV.Columns("cyl").DisplayIndex = myUse
            DGV.Columns("cyl").Visible = True
            DGV.Columns("cyl").Width = lblBatch.Width

            myUse = myUse + 1
            DGV.Columns("axis").DisplayIndex = myUse
            DGV.Columns("axis").Visible = True
            DGV.Columns("axis").Width = lblPacking.Width

            myUse = myUse + 1
            DGV.Columns("addd").DisplayIndex = myUse
            DGV.Columns("addd").Visible = True
            DGV.Columns("addd").Width = lblExp.Width

        ElseIf comptype = "TIMBER MERCHANT" Then
            lblBatch.Text = "HGT.     LNG."
            myUse = myUse + 1
            DGV.Columns("htQty").DisplayIndex = myUse
            DGV.Columns("htQty").Visible = True
            DGV.Columns("htQty").Width = lblBatch.Width / 2 - myUseWidth

            myUse = myUse + 1
            DGV.Columns("lnQty").DisplayIndex = myUse
            DGV.Columns("lnQty").Visible = True
            DGV.Columns("lnQty").Width = lblBatch.Width / 2

            lblPacking.Text = "WDT.     Pcs"
            lblPacking.Width = lblPacking.Width + lblExp.Width
            myUse = myUse + 1
            DGV.Columns("wtQty").DisplayIndex = myUse
            DGV.Columns("wtQty").Visible = True
            DGV.Columns("wtQty").Width = lblPacking.Width / 2

            myUse = myUse + 1
            DGV.Columns("pcsQty").DisplayIndex = myUse
            DGV.Columns("pcsQty").Visible = True
            DGV.Columns("pcsQty").Width = lblPacking.Width / 2
        Else
            lblBatch.Text = UCase(Setting.BatchHeading)
            myUse = myUse + 1
            DGV.Columns("batchno").DisplayIndex = myUse
            DGV.Columns("batchno").Visible = True
            DGV.Columns("batchno").Width = lblBatch.Width - myUseWidth
            ' The packing column appears in single-batch mode ("O") or for any caller other than
            ' transaction; otherwise its header label is hidden. WithItem values P, C and B set
            ' the header text, and any other value keeps the current text.
            If Setting.BatchSelectionAllOne = "O" Or meLoadFrom <> "transaction" Then
                If Setting.WithItem = "P" Then
                    lblPacking.Text = "PACKING"
                ElseIf Setting.WithItem = "C" Then
                    lblPacking.Text = "COMPANY"
                ElseIf Setting.WithItem = "B" Then
                    lblPacking.Text = "BARCODE"
                End If

                myUse = myUse + 1
                DGV.Columns("packing").DisplayIndex = myUse
                DGV.Columns("packing").Width = lblPacking.Width
                DGV.Columns("packing").Visible = True
                DGV.Columns("packing").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Else
                lblPacking.Visible = False
            End If


        End If

        ' The expiry column is shown only when AskExp is Y and neither secondary-detail flag is
        ' on; the counter advances by two here.
        If Setting.AskExp = "Y" And (myItemSecondryDetail <> "YES" And Setting.AskExtraItemDetail <> "Y") Then
            myUse = myUse + 2

            DGV.Columns("exp").DisplayIndex = myUse
            DGV.Columns("exp").Visible = True
            DGV.Columns("exp").Width = lblExp.Width
            DGV.Columns("exp").DefaultCellStyle.Format = Format("MMM.yyyy")
            ' MRP gets its own column only when it is not already the rate column, which is shown
            ' last, so it never appears twice.
            If ratename <> "mrp" Then
                myUse = myUse + 1

                DGV.Columns("mrp").DisplayIndex = myUse
                DGV.Columns("mrp").Visible = True
                DGV.Columns("mrp").Width = lblMrp.Width
                ' The pattern is "0." followed by Deci zeros: with Deci = 2 it is "0.00", so 12.5
                ' shows as 12.50.
                DGV.Columns("mrp").DefaultCellStyle.Format = Format("0." & New String("0", Setting.Deci))
                DGV.Columns("mrp").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            End If
        Else
            ' This test uses "OPTICAL", which matches every type containing "OPTICALS" as well.
            If InStr(comptype, "OPTICAL") > 0 Then
                lblExp.Visible = True
            Else
                lblExp.Visible = False
            End If
            If ratename <> "mrp" Then
                myUse = myUse + 1
                DGV.Columns("mrp").DisplayIndex = myUse
                DGV.Columns("mrp").Visible = True
                ' All three branches give the same width.
                If InStr(comptype, "OPTICALS") > 0 Then
                    DGV.Columns("mrp").Width = lblMrp.Width
                ElseIf comptype = "TIMBER MERCHANT" Then
                    DGV.Columns("mrp").Width = lblMrp.Width
                Else
                    DGV.Columns("mrp").Width = lblMrp.Width
                End If
                DGV.Columns("mrp").DefaultCellStyle.Format = Format("0." & New String("0", Setting.Deci))
                DGV.Columns("mrp").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            End If
        End If
        myUse = myUse + 1
        ' The balance column is always shown with DeciStock decimals; txtStock is lined up over
        ' the stock label and hidden.
        DGV.Columns("balance").DisplayIndex = myUse
        DGV.Columns("balance").Width = lblStock.Width
        DGV.Columns("balance").Visible = True
        DGV.Columns("balance").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("balance").DefaultCellStyle.Format = Format("0." & New String("0", Setting.DeciStock))
        txtStock.Width = lblStock.Width
        txtStock.Left = lblStock.Left - 5
        txtStock.Visible = False
        myUse = myUse + 1

        DGV.Columns("unit").DisplayIndex = myUse
        DGV.Columns("unit").Width = lblUnit.Width
        DGV.Columns("unit").Visible = True
        DGV.Columns("unit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        ' In all-batch mode from a transaction, the sale-quantity column is shown, the grid is
        ' disabled and focus goes to txtSaleQty, so quantities are typed there rather than picked
        ' by row.
        If Setting.BatchSelectionAllOne = "A" And meLoadFrom = "transaction" Then
            myUse = myUse + 2
            DGV.Columns("saleQty").DisplayIndex = myUse
            DGV.Columns("saleQty").Width = lblSaleQty.Width
            DGV.Columns("saleQty").Visible = True
            DGV.Columns("saleQty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV.Columns("saleQty").DefaultCellStyle.Format = Format("0." & New String("0", Setting.DeciStock))
            DGV.Enabled = False
            txtSaleQty.BringToFront()
            txtSaleQty.Focus()
        End If

        ' The rate column always comes last and is looked up by the value of ratename, so ratename
        ' must name one of the grid's columns.
        myUse = myUse + 3

        DGV.Columns(ratename).DisplayIndex = myUse
        DGV.Columns(ratename).Width = lblRate.Width
        DGV.Columns(ratename).Visible = True
        DGV.Columns(ratename).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns(ratename).DefaultCellStyle.Format = Format("0." & New String("0", Setting.Deci))
    End Sub

    ''' <summary>
    ''' Sets loadStatus at the start and does not reset it in this method.
    ''' </summary>
    Public Sub BatchList_grid()

        Try
            loadStatus = True

            ' 0 to 6 open MDI children select the Window1 to Window7 palettes; with 7 or more, no
            ' palette is loaded and the last loaded Color* values are used.
            Dim myOpenedFormCount As Integer = Application.OpenForms.Cast(Of Form).Where(Function(openForm) openForm.IsMdiChild).Count
            If myOpenedFormCount = 0 Then
                Call Load_Color_From_ColorMenu(ColorMenu.Window1)
            ElseIf myOpenedFormCount = 1 Then
                Call Load_Color_From_ColorMenu(ColorMenu.Window2)
            ElseIf myOpenedFormCount = 2 Then
                Call Load_Color_From_ColorMenu(ColorMenu.Window3)
            ElseIf myOpenedFormCount = 3 Then
                Call Load_Color_From_ColorMenu(ColorMenu.Window4)
            ElseIf myOpenedFormCount = 4 Then
                Call Load_Color_From_ColorMenu(ColorMenu.Window5)
            ElseIf myOpenedFormCount = 5 Then
                Call Load_Color_From_ColorMenu(ColorMenu.Window6)
            ElseIf myOpenedFormCount = 6 Then
                Call Load_Color_From_ColorMenu(ColorMenu.Window7)
            End If
            ' Takes a copy of the loaded palette colours into this form's fields before styling
            ' the grid.
            Me.colorMybaseBack = ColorFormBack
            Me.colorMybaseLabelFore = ColorLableFore
            Me.colorMybaseTextFore = ColorTextFore
            Me.colorMybaseSelectedBack = ColorSelectedBack
            Me.colorMybaseSelectedFore = ColorSelectedFore
            Me.ColorMybaseSelectedForeDGV = ColorMenuModule.ColorSelectedForeDGV

            Dim myConnection As OleDbConnection
            Dim myAdap As OleDbDataAdapter
            Dim mySelect As String
            Dim myBal As String = String.Empty

            ' Picks the stock column to read: opening for the opening-balance form, balance
            ' otherwise, or the per-store STO_/STQ_ column. For example, store "03" gives STQ_03.
            ' In VB, a String compared with = Nothing is true for both Nothing and "".
            If meLoadFrom = "ItemOpeningBalanceForm" Then
                If myStore = Nothing Then
                    myBal = "opening"
                Else
                    If myStore.Length > 0 Then
                        myBal = "STO_" & myStore
                    Else
                        myBal = "opening"
                    End If
                End If
            Else
                If myStore = Nothing Then
                    myBal = "balance"
                Else
                    If myStore.Length > 0 Then
                        myBal = "STQ_" & myStore
                    Else
                        myBal = "balance"
                    End If
                End If
            End If
            Call FormatDataGridView(Me.DGV, StyleGrid.Bold, colorMybaseBack, "Calibri", colorMybaseTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 4)
            ' Alternate rows are 10 darker in each channel: a back colour of (200,220,240) gives
            ' (190,210,230).
            DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
            DGV.RowTemplate.Height = 25
            Dim cylCode = "(p.cyl)"
' Retry target. myParams is recreated on every pass so parameters are not added twice.
SearchAgain:
            Dim myParams As New List(Of OleDbParameter)
            mySelect = "select P.billname,p.batchno,p.sph," & cylCode & " as cyl,p.axis,p.addd,p.htQty,p.wtQty,p.Blnqty,p.BpcsQty,p.packing,p.exp,p.mfd,p.mrp,p.unit,p.ratea,p.rateb,p.ratec,p.rated,p.ratee,p.ratef,p.rateg,p.rateh,p.ratei,p.prate,p.lprate,p.barcode,p.barcode2,p.code,p.name,p.b_d,p.o_d,i.billname as itemname,i.pack as packk,i.gcode,p.tempid, "

            ' The store column is used only when a store is given, the global Store setting is not
            ' "01" and the store is not "Z". Other callers add b_d and subtract o_d: a balance of
            ' 50 with b_d 5 and o_d 2 gives 53.
            If myStore <> "" And Setting.Store <> "01" And myStore <> "Z" Then
                lblStore.Text = "Store : " & myStoreName
                If meLoadFrom = "ItemOpeningBalanceForm" Then
                    mySelect = mySelect & " (P." & myBal & ") AS balance1 "
                Else
                    mySelect = mySelect & " (P." & myBal & "+P.b_d-P.o_d) AS balance1 "
                End If
            Else
                If meLoadFrom = "ItemOpeningBalanceForm" Then
                    mySelect = mySelect & " (P.opening) AS balance1 "
                Else
                    mySelect = mySelect & " (P.balance+P.b_d-P.o_d) AS balance1 "
                End If
            End If
            mySelect = mySelect & " from probat AS P,items as i where i.code=p.code "
            ' The nonzero filter applies only when meBalanceOnly is "yes" and the caller is
            ' neither the opening form nor one whose name starts with WavesMergeForm. Rounding to
            ' DeciStock places treats tiny residues as zero: 0.0004 with DeciStock 3 rounds to 0.
            If meLoadFrom <> "ItemOpeningBalanceForm" And Mid(meLoadFrom, 1, 14) <> "WavesMergeForm" Then
                If meBalanceOnly = "yes" Then
                    If myStore <> "" And Setting.Store <> "01" And myStore <> "Z" Then
                        lblStore.Text = "Store : " & myStoreName
                        mySelect = mySelect & " and ROUND(P." & myBal & "+P.b_d-P.o_d," & Setting.DeciStock & ") <>0 "
                    Else
                        mySelect = mySelect & " and ROUND(P.balance+P.b_d-P.o_d," & Setting.DeciStock & ")<>0 "
                    End If
                End If
            End If
            ' Each nonblank comma piece is parsed as a Double and bound to a positional ?. OleDb
            ' binds by position, so the codes come first and the barcode last, in placeholder
            ' order. A non-numeric piece makes Double.Parse throw, which is reported by the outer
            ' Catch.
            If myItemCodeList IsNot Nothing AndAlso myItemCodeList.Length > 0 Then
                Dim codeMarks As New List(Of String)
                For Each codeText As String In myItemCodeList.Split(","c)
                    If codeText.Trim.Length > 0 Then
                        codeMarks.Add("?")
                        myParams.Add(New OleDbParameter("@code" & codeMarks.Count, CObj(Double.Parse(codeText.Trim))))
                    End If
                Next
                mySelect = mySelect & " and P.code in(" & String.Join(",", codeMarks) & ") and p.barcode=? "
                myParams.Add(New OleDbParameter("@barcode", If(myItemBarCode, String.Empty)))
            Else
                ' The single code is written straight into the SQL text rather than bound.
                mySelect = mySelect & " AND p.code=" & myItemCode & "  "
            End If
            If meLoadFrom = "transaction" Then
                ' For frozen-rent lots listed by party, only batches whose batchno starts with the
                ' party code are kept: party "P12" gives substring(batchno,1,3)=?.
                If InStr(comptype, "FROZEN RENT") > 0 And Setting.LotOnNumberDateBasis = "Y" And Setting.LotListAsPerPartyCode = "Y" And newTranForm(TFindex).MyPartyCodeSelf.Trim.Length > 0 Then
                    mySelect = mySelect & " AND " & substringCmd & "(batchno,1," & Len(newTranForm(TFindex).MyPartyCodeSelf) & ")=? "
                    myParams.Add(New OleDbParameter("@partycode", newTranForm(TFindex).MyPartyCodeSelf))
                End If
            End If
            ' OrderBy records the sort that is passed to order after the fill. M.R.P batch
            ' headings on non-server data sort numerically through VAL and leave OrderBy empty.
            If InStr(comptype, "OPTICALS") > 0 And Setting.ShoeDistributorsWorking = "Y" Then
                mySelect = mySelect & " order by P.sph,P.axis," & cylCode & ",P.addd "
                OrderBy = "sph,axis,cyl,addd"
            ElseIf InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" Then
                mySelect = mySelect & " order by P.sph,P.cyl,P.axis,P.addd "
                OrderBy = "sph,cyl,axis,addd"
            ElseIf Setting.BatchHeading = "M.R.P" And DataFrom <> "server" Then
                mySelect = mySelect & " order by VAL(p.batchno) "
                OrderBy = ""
            Else
                mySelect = mySelect & " order by p.batchno "
                OrderBy = "batchno"
            End If

            myConnection = New OleDbConnection
            myConnection.ConnectionString = connectionString
            myConnection.Open()
            myAdap = New OleDbDataAdapter(mySelect, myConnection)
            myAdap.SelectCommand.Parameters.AddRange(myParams.ToArray())
            myDt = New DataTable
            ' The connection is closed even if Fill fails; the error then reaches the outer Catch.
            Try
                myAdap.Fill(myDt)
            Finally
                myConnection.Close()
            End Try
            ' If the nonzero filter leaves no rows, the query is rerun without it. meBalanceOnly
            ' stays "no" afterwards, so there is at most one retry, and later calls also skip the
            ' filter.
            If meBalanceOnly = "yes" And myDt.Rows.Count = 0 Then
                meBalanceOnly = "no"
                GoTo SearchAgain
            End If
            ' Clears filt and copies the chosen sort into order before calling FillDGV.
            filt = String.Empty
            order = OrderBy
            Call FillDGV()
            DGV.Refresh()

            DGV.Width = Me.Width - 10
            ' Selection colours are set equal to the normal ones, so in all-batch transaction
            ' mode, with the grid disabled, no row looks highlighted.
            If Setting.BatchSelectionAllOne = "A" And meLoadFrom = "transaction" Then
                DGV.DefaultCellStyle.SelectionBackColor = colorMybaseBack
                DGV.DefaultCellStyle.SelectionForeColor = colorMybaseTextFore
            End If

        Catch ex As Exception
            ' Any failure shows the full exception text and skips the rest of the method.
            MsgBox(ex.ToString)
        End Try

    End Sub
End Class
