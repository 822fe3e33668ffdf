Partial Public Class BarcodePrintForm

    ''' <summary>
    ''' Lays the form over the main area, as LedgerLabelPrntForm.alignMe does: title and header on
    ''' top, the column headings right to left from the quantity, the search panel at the bottom,
    ''' the grid in whole 28-pixel rows between them and the print panel centred and hidden (shown
    ''' at once when the list comes from a transaction).
    ''' </summary>
    Public Sub alignMe()
        Me.Width = mainwidth
        Me.Height = mainheight2
        Me.Left = 0
        Me.Top = 0
        Me.BackColor = colorMybaseBack

        lblTitle.Left = 0
        lblTitle.Top = 0
        lblTitle.Width = Me.Width
        panelHeader.Left = 0
        panelHeader.Top = lblTitle.Height
        panelHeader.Width = Me.Width

        CheckBox1.Left = 8
        lblItemName.Left = CheckBox1.Left + CheckBox1.Width + 5
        lblQtyPrint.Left = Me.Width - lblQtyPrint.Width - 5
        lblBarcode.Left = lblQtyPrint.Left - lblBarcode.Width
        lblItemPacking.Left = lblBarcode.Left - lblItemPacking.Width
        lblItemName.Width = lblItemPacking.Left - lblItemName.Left

        panelSearch.Left = 0
        panelSearch.Top = Me.Height - panelSearch.Height
        panelSearch.Width = Me.Width

        panelBarcodePrint.Left = (Me.Width - panelBarcodePrint.Width) / 2
        panelBarcodePrint.Top = (Me.Height - panelBarcodePrint.Height) / 2
        panelBarcodePrint.Visible = False
        panelShadow.Visible = False

        DGV.Left = 5
        DGV.Width = Me.Width - 10
        Dim i As Integer = Int((panelSearch.Top - DGV.Top - 10) / 28)
        i = i * 28
        DGV.Height = i
        DGV.Top = panelHeader.Top + panelHeader.Height + (panelSearch.Top - panelHeader.Top - panelHeader.Height - i) / 2
        DGV.BackgroundColor = colorMybaseBack

        lblSearch.Text = String.Empty
        txtQty.Visible = False
        txtQty.Left = Me.Width - txtQty.Width - 5
        txtQty.Height = 28
        txtDatePrint.Text = Format(Now, "dd-MM-yyyy")

        If LoadListFrom = "transaction" Then
            Shadow("print")
        End If
    End Sub

    ''' <summary>
    ''' Collects the item label formats (frmtype LABEL FOR ITEMS) into myFormatName as a comma
    ''' list for the format box, and puts the default one (DEFAULT row sno 22, as
    ''' JobImportExportForm uses for item labels) in txtFormat; "Not Found" when there is none.
    ''' </summary>
    Sub LoadFormatName()
        Using cn As New OleDb.OleDbConnection(connectionString)
            cn.Open()
            Dim ds As New DataSet
            Dim da As New OleDb.OleDbDataAdapter("select frmname from mdoc where frmtype='LABEL FOR ITEMS' AND frmname<>'' group by frmname", cn)
            da.Fill(ds, "frm")
            myFormatName = String.Empty
            If ds.Tables("frm").Rows.Count > 0 Then
                For Each oRow As DataRow In ds.Tables("frm").Rows
                    myFormatName = myFormatName & oRow("frmname") & ","
                Next
                myFormatName = Mid(myFormatName, 1, Len(myFormatName) - 1)
                ds = New DataSet
                da = New OleDb.OleDbDataAdapter("select frmname from mdoc where frmtype='DEFAULT' and sno=22", cn)
                da.Fill(ds, "frm")
                If ds.Tables("frm").Rows.Count > 0 Then
                    txtFormat.Text = ds.Tables("frm").Rows(0)("frmname").ToString
                End If
            Else
                myFormatName = "Not Found"
                txtFormat.Text = "Not Found"
            End If
        End Using
    End Sub
End Class
