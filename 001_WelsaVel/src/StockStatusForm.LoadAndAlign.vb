' Sets up the stock status form when it loads. The load handler picks the item index column and
' the search prompt from the user setting, then calls the layout routine. That routine colours the
' labels, places the panels, fills in default dates, clears the detail labels and shows filter
' fields that depend on the load list. A separate helper reads the class-level dt table and turns
' the selected groups into a quoted list of member codes, ready for an SQL IN clause.
Imports System.Data.OleDb

Partial Public Class StockStatusForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' grp goes into IN(...) as it is, so the caller must pass a list that is already quoted and
    ''' comma-separated. The result wraps each matching supportall code in single quotes and joins
    ''' them with commas. If no rows match, it returns an empty string.
    ''' </summary>
    Private Function Get_UnderGroupCodeList(ByVal grp As String) As String
        Dim con As OleDbConnection = New OleDbConnection
        con.ConnectionString = CompanyModule.connectionString
        ' The connection is opened before the Try, so an error while opening propagates without
        ' reaching Finally. Once the fill has started, Finally always closes the connection.
        con.Open()
        Dim tmpSTR As String = String.Empty
        Try
        Dim cmd As OleDbCommand = New OleDbCommand
        cmd = New OleDbCommand
        cmd.Connection = con
        cmd.CommandText = "select code from supportall where sgcode='GROUP' and scode In(" & grp & ") "
        Dim adapt As OleDbDataAdapter = New OleDbDataAdapter(cmd)
        ' dt is a class-level field, not a local, so each call replaces it. The loop below reads
        ' it after the connection has closed.
        dt = New DataTable
        adapt.Fill(dt)
        Finally
            con.Close()
        End Try
        For Each dr As DataRow In dt.Rows
            tmpSTR = tmpSTR + "'" & dr("code") & "',"
        Next

        ' Drops the trailing comma. For example, codes A and B build "'A','B',", 8 characters
        ' long, and Mid(…,1,7) leaves "'A','B'". When the string is empty this step is skipped.
        If tmpSTR.Length > 0 Then tmpSTR = Mid(tmpSTR, 1, Len(tmpSTR) - 1)
        Return tmpSTR
    End Function

    Private Sub StockStatus_Load(ByVal sender As System.Object,
                                ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            ' Only "C" selects the name column. "I", "A" and any other value fall through to
            ' billname.
            myIndexOn = IIf(UserSettingModule.uset_ItemIndex = "I", "billname",
                         IIf(UserSettingModule.uset_ItemIndex = "C", "name", "billname"))

            ' The leading spaces pad the shorter prompts so their ":<" markers line up with the
            ' "anywhere" prompt.
            If UserSettingModule.uset_ItemIndex = "C" Then
                Label3.Text = "        Find Code :<"
            ElseIf UserSettingModule.uset_ItemIndex = "A" Then
                Label3.Text = "Find Text Anywhere:<"
            Else
                Label3.Text = "        Find Name :<"
            End If

            alignform()
            alignLabelofItemHeader()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub alignform()

        Dim openFormCount = (From openForm As Form In Application.OpenForms
                            Where openForm.IsMdiChild).Count

        ' Loads the Window1 colour scheme, then caches it in form-level fields that the rest of
        ' this routine uses.
        ColorMenuModule.Load_Color_From_ColorMenu(ColorMenuModule.ColorMenu.Window1)
        colorMybaseBack = ColorMenuModule.ColorFormBack
        colorMybaseLabelFore = ColorMenuModule.ColorLableFore
        colorMybaseTextFore = ColorMenuModule.ColorTextFore
        colorMybaseSelectedBack = ColorMenuModule.ColorSelectedBack
        colorMybaseSelectedFore = ColorMenuModule.ColorSelectedFore
        ColorMybaseSelectedForeDGV = ColorMenuModule.ColorSelectedForeDGV

        Me.Left = 0
        Me.Top = 0
        Me.Height = mainheight2
        Me.Width = mainwidth
        Me.BackColor = colorMybaseBack

        ' Only labels placed directly on the form are coloured here. Labels inside panels are
        ' handled by the loops that follow.
        For Each c In Me.Controls
            If TypeOf c Is Label Then
                c.ForeColor = colorMybaseLabelFore
            End If
        Next

        panelItemHeader.BackColor = colorMybaseBack
        For Each c In panelItemHeader.Controls
            If TypeOf c Is Label Then
                c.ForeColor = colorMybaseLabelFore
            End If
        Next

        tabDetail.BackColor = colorMybaseBack
        For Each c In tabDetail.Controls
            If TypeOf c Is Label Then
                c.ForeColor = colorMybaseLabelFore
            End If
        Next

        ' InStr returns 0 when "Head" is absent. So heading labels keep their original colour, and
        ' only the value labels in the sale, purchase and Dr/Cr panels get the text colour.
        For Each c In panelSaleDetail.Controls
            If InStr(c.Name, "Head") = 0 AndAlso TypeOf c Is Label Then
                c.ForeColor = colorMybaseTextFore
            End If
        Next

        For Each c In panelPurchaseDetail.Controls
            If InStr(c.Name, "Head") = 0 AndAlso TypeOf c Is Label Then
                c.ForeColor = colorMybaseTextFore
            End If
        Next

        For Each c In panelDrCrDetail.Controls
            If InStr(c.Name, "Head") = 0 AndAlso TypeOf c Is Label Then
                c.ForeColor = colorMybaseTextFore
            End If
        Next


        ' Sale panel at the left edge, Dr/Cr panel 5 px from the right, image just left of Dr/Cr,
        ' and the purchase panel stretched to fill the gap. For example, width 1000, Dr/Cr 200,
        ' image 50 and sale 300 give Dr/Cr at 795, image at 745, and purchase at left 300 with
        ' width 445.
        panelSaleDetail.Left = 0

        panelDrCrDetail.Left = Me.Width - panelDrCrDetail.Width - 5
        Image1.Left = panelDrCrDetail.Left - Image1.Width

        panelPurchaseDetail.Left = panelSaleDetail.Left + panelSaleDetail.Width
        panelPurchaseDetail.Width = Image1.Left - panelPurchaseDetail.Left

        ' Dividing with / gives a Double, which is rounded when assigned to the Integer Left and
        ' Top properties.
        panelSelectPeriod.Left = (mainwidth - panelSelectPeriod.Width) / 2
        panelSelectPeriod.Top = (mainheight2 - panelSelectPeriod.Height) / 2
        panelSelectPeriod.BackColor = Color.LightYellow
        panelSelectPeriod.Visible = False

        panelPrintControl.Left = (mainwidth - panelPrintControl.Width) / 2
        panelPrintControl.Top = (mainheight2 - panelPrintControl.Height) / 2
        panelPrintControl.Visible = False
        panelShadow.Visible = False

        txtDateFrom.BackColor = Color.LightYellow
        txtDateTo.BackColor = Color.LightYellow

        txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
        ' The To date defaults to the later of the last inventory bill date and the last challan
        ' date.
        If myLastTransactionDateInventoryBills >= myLastTransactionDateInventoryChallan Then
            txtDateTo.Text = Format(myLastTransactionDateInventoryBills, "dd-MM-yyyy")
        Else
            txtDateTo.Text = Format(myLastTransactionDateInventoryChallan, "dd-MM-yyyy")
        End If

        ' The up-to date starts equal to the To date. The calendar below is limited to the
        ' financial year.
        txtUpToDate.Text = txtDateTo.Text
        panelUpTo.Left = (Me.Width - panelUpTo.Width) / 2
        panelUpTo.Top = (Me.Height - panelUpTo.Height) / 2
        panelUpTo.Visible = False

        calUpToDate.MaxDate = financialyearto
        calUpToDate.MinDate = financialyearfrom

        panelProgress.Left = (Me.Width - panelProgress.Width) / 2
        panelProgress.Top = (Me.Height - panelProgress.Height) / 2
        panelProgress.Visible = False

        lblTitle.Top = 0
        lblTitle.Left = 0
        lblTitle.Width = mainwidth
        lblTitle.Text = "STOCK STATUS"
        lblTitle.ForeColor = Color.White

        lblStore.ForeColor = Color.Blue
        lblCompName.ForeColor = Color.Yellow
        lblCompName.Width = Me.Width / 2
        lblCompName.Left = Me.Width - lblCompName.Width - 5
        lblCompName.Top = 0
        ' The ampersand is doubled so the label shows a literal "&" instead of treating it as a
        ' mnemonic marker. The short name is appended in brackets only when it is non-empty.
        lblCompName.Text = Replace(compname, "&", "&&") & IIf(compshort.Length > 0, " (" & compshort & ")", "")

        lblPeriod.Text = "UpTo  : " & txtUpToDate.Text
        lblPeriod.Left = 0
        ' Places the period line directly under the title.
        lblPeriod.Top = lblTitle.Height

        ' The header panel starts 1 px left of the form and is 10 px wider, so it covers the full
        ' width.
        panelItemHeader.Left = -1
        panelItemHeader.Width = Me.Width + 10

        DGV.BorderStyle = BorderStyle.None
        DGV.BackgroundColor = colorMybaseBack
        DGV.ScrollBars = ScrollBars.None


        ' Detail labels start blank so no values show before they are filled.
        lblStax.Text = ""
        lblStaxRate.Text = ""
        lblPtax.Text = ""
        lblPtaxRate.Text = ""
        lblPrate.Text = ""
        lblPcost.Text = ""
        lblMRP.Text = ""
        lblRateA.Text = ""
        lblGroupName.Text = ""
        lblCategName.Text = ""
        lblSaltName.Text = ""
        lblConv.Text = ""
        lblTotalValue.Text = ""

        ' The heading and value labels are hidden as a pair when the category or salt setting is
        ' "N".
        If Setting.AskCategary = "N" Then
            lblCategHead.Visible = False
            lblCategName.Visible = False
        End If
        If Setting.Salt = "N" Then
            lblSaltHead.Visible = False
            lblSaltName.Visible = False
        End If


        ' The report range uses the same defaults as the on-screen range above.
        txtRepDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")

        If myLastTransactionDateInventoryBills >= myLastTransactionDateInventoryChallan Then
            txtRepDateTo.Text = Format(myLastTransactionDateInventoryBills, "dd-MM-yyyy")
        Else
            txtRepDateTo.Text = Format(myLastTransactionDateInventoryChallan, "dd-MM-yyyy")
        End If

        cmbReportType.SelectedIndex = 0
        cmbIndex.SelectedIndex = 0
        cmbPrint.SelectedIndex = 0
        cmbValue.SelectedIndex = 0
        cmbQty.SelectedIndex = 0
        cmbBatch.SelectedIndex = 0
        cmbReportTo.SelectedIndex = 0

        panelPrintControl.Height = 260
        panelRegister.Visible = False

        panelFilter.Visible = False
        ' A myLoadList starting with "value" shows the stock value fields at height 160. If it
        ' also ends with "batch", 148 is added for the batch fields, giving 308. "batch" alone
        ' gives 250. Any other value leaves the height and field visibility unchanged.
        If Microsoft.VisualBasic.Left(myLoadList, 5) = "value" Then
            panelFilter.Height = 160
            Label24.Visible = True
            Label4.Visible = True
            txtStockValueOn.Visible = True
            Label23.Visible = True
            Label6.Visible = True
            txtStockWithTax.Visible = True

            If Microsoft.VisualBasic.Right(myLoadList, 5) = "batch" Then
                panelFilter.Height = panelFilter.Height + 148
                Label22.Visible = True
                Label19.Visible = True
                Label18.Visible = True
                Label9.Visible = True
                Label20.Visible = True
                Label7.Visible = True
                Label8.Visible = True
                Label10.Visible = True
                Label11.Visible = True
                Label13.Visible = True
                TxtStockSign.Visible = True
                txtStockType.Visible = True
                txtBatchEquel.Visible = True
                txtBatchNot.Visible = True
                txtBatchAt.Visible = True
                txtMrp.Visible = True
            End If
        ElseIf Microsoft.VisualBasic.Right(myLoadList, 5) = "batch" Then
            panelFilter.Height = 250
            Label22.Visible = True
            Label19.Visible = True
            Label18.Visible = True
            Label9.Visible = True
            Label20.Visible = True
            Label7.Visible = True
            Label8.Visible = True
            Label10.Visible = True
            Label11.Visible = True
            Label13.Visible = True
            TxtStockSign.Visible = True
            txtStockType.Visible = True
            txtBatchEquel.Visible = True
            txtBatchNot.Visible = True
            txtBatchAt.Visible = True
            txtMrp.Visible = True
        End If
        ' Centring uses the final panel height, so it must stay after the height changes above.
        panelFilter.Left = (Me.Width - panelFilter.Width) / 2
        panelFilter.Top = (Me.Height - panelFilter.Height) / 2
        panelFilter.Visible = False


        panelChoice.Left = (Me.Width - panelChoice.Width) / 2
        panelChoice.Top = 200
        panelChoice.Visible = False

        ' Shoe distributor mode labels the button by size; otherwise it uses the configured batch
        ' heading in upper case.
        If Setting.ShoeDistributorsWorking = "Y" Then
            btnBatchDetail.Text = "SIZE DETAIL"
        Else
            btnBatchDetail.Text = UCase(Setting.BatchHeading) & " DETAIL"
        End If

        panelChangeSearch.Left = (Me.Width - panelChangeSearch.Width) / 2
        panelChangeSearch.Top = (Me.Height - panelChangeSearch.Height) / 2
        panelChangeSearch.Visible = False

    End Sub

End Class
