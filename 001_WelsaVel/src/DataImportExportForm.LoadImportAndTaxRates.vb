' Sets the form up as either an export or an import screen, depending on myReportType, and sizes
' it to the panel that is visible. It prefills the date range with the later of two
' last-transaction dates. Enter and Up arrow move focus through the import option boxes in a fixed
' chain that ends at the import button, which runs Import_Transaction. A nested holder class and a
' lookup function read one item's GST settings and selling rate, preferring a positive
' party-specific rate.
Imports System.Data.OleDb
Partial Public Class DataImportExportForm
    Inherits System.Windows.Forms.Form

    Private Sub txtImportOpening_KeyDown(sender As Object, e As KeyEventArgs) Handles txtImportOpening.KeyDown
        ChangeTextForAll(Me, e.KeyCode, txtImportOpening, "NO,YES")
        ' Key code 13 is Enter, which moves focus forward to the duplicate option box.
        If e.KeyCode = 13 Then
            txtDuplicate.Focus()
        End If
    End Sub

    Private Sub txtDuplicate_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDuplicate.KeyDown
        ChangeTextForAll(Me, e.KeyCode, txtDuplicate, "YES,NO")
        If e.KeyCode = 13 Then
            txtDupDateWise.Focus()
        End If
        ' Key code 38 is Up arrow, which steps back to the previous box. The first box in the
        ' chain has no backward step.
        If e.KeyCode = 38 Then txtImportOpening.Focus()
    End Sub

    Private Sub txtDupDateWise_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDupDateWise.KeyDown
        ChangeTextForAll(Me, e.KeyCode, txtDupDateWise, "YES,NO")
        If e.KeyCode = 13 Then
            btnImport.Focus()
        End If
        If e.KeyCode = 38 Then txtDuplicate.Focus()
    End Sub

    Private Sub btnImport_Click(sender As System.Object, e As System.EventArgs) Handles btnImport.Click
        Call Import_Transaction()
    End Sub

    Private Sub DataImportExportForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Call unloadframe()
        ' Any other report type leaves both panels visible and the form size unchanged.
        If myReportType = "export" Then
            lblTitle.Text = "TRANSFER DATA TO HEAD OFFICE"
            Me.Width = panelExport.Width
            Me.Height = panelExport.Height + lblTitle.Height
            panelImport.Visible = False
        ElseIf myReportType = "import" Then
            lblTitle.Text = "IMPORT DATA FROM BRANCH OFFICE"
            Me.Width = panelImport.Width
            Me.Height = panelImport.Height + lblTitle.Height
            panelExport.Visible = False
        End If
        ' Centres the form horizontally within mainwidth. For example, a mainwidth of 1000 and a
        ' width of 600 gives a Left of 200.
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = 30


        ' Both date boxes start at the later of the two dates. On a tie, the bills date is used.
        If myLastTransactionDateInventoryBills >= myLastTransactionDateInventoryChallan Then
            txtDateFrom.Text = Format(myLastTransactionDateInventoryBills, "dd-MM-yyyy")
            txtDateTo.Text = Format(myLastTransactionDateInventoryBills, "dd-MM-yyyy")
        Else
            txtDateFrom.Text = Format(myLastTransactionDateInventoryChallan, "dd-MM-yyyy")
            txtDateTo.Text = Format(myLastTransactionDateInventoryChallan, "dd-MM-yyyy")
        End If

        ' Both panels sit directly below the title label, matching the title height that was added
        ' to the form height above.
        panelExport.Left = 0
        panelExport.Top = lblTitle.Height


        panelImport.Left = 0
        panelImport.Top = lblTitle.Height

    End Sub

    ''' <summary>
    ''' Holds the tax code, three GST percentages and one rate. Its defaults of an empty string and
    ''' zeros are what the caller gets back when no item row matches.
    ''' </summary>
    Private Class TaxAndRates
        Private _tax As String = String.Empty
        Private _igst As Double = 0.0
        Private _cgst As Double = 0.0
        Private _sgst As Double = 0.0
        Private _rate As Double = 0.0
        Public Property Tax() As String
            Get
                Return _tax
            End Get
            Set(value As String)
                _tax = value
            End Set
        End Property
        Public Property Igst() As Double
            Get
                Return _igst
            End Get
            Set(value As Double)
                _igst = value
            End Set
        End Property
        Public Property Cgst() As Double
            Get
                Return _cgst
            End Get
            Set(value As Double)
                _cgst = value
            End Set
        End Property
        Public Property Sgst() As Double
            Get
                Return _sgst
            End Get
            Set(value As Double)
                _sgst = value
            End Set
        End Property
        Public Property Rate() As Double
            Get
                Return _rate
            End Get
            Set(value As Double)
                _rate = value
            End Set
        End Property
    End Class
    ''' <summary>
    ''' Looks up the item by its numeric code, joined to any rate row for the given party, and
    ''' builds a TaxAndRates from the returned columns.
    ''' </summary>
    Private Function GetTaxAndRates(MyPartyCode As String, MyItemCode As Double) As TaxAndRates
        Dim tx As New TaxAndRates
        Dim msconnection As OleDbConnection = New OleDbConnection
        msconnection.ConnectionString = connectionString

        msconnection.Open()

        Dim mssqlcmd As OleDbCommand = New OleDbCommand

        mssqlcmd.Connection = msconnection

        mssqlcmd.CommandText = "select i.code,i.name,i.minimum as mini,i.maximum as maxi,i.billname,i.packing as itempacking,i.pack,i.unit,i.unit2,i.rackno,i.rackno2,i.secondName,i.sec1,i.sec2,i.sec3,i.sec4,i.sec5,i.sec6,i.sec7,i.sec8,i.gcode,i.gcode2,i.gcode3,i.packing,i.unit,i.unit2,i.rackno,i.secondName,i.sec1,i.sec2,i.sec3,i.sec4,i.sec5,i.sec6,i.sec7,i.sec8,i.mrp,i.ratea,i.rateb,i.ratec,i.rated,i.ratee,i.ratef,i.rateg,i.rateh,i.ratei,i.prate,i.lprate,i.taxl,i.saltax,i.salinex,i.taxc,i.purtax,i.purinex,i.lbt "
        mssqlcmd.CommandText = mssqlcmd.CommandText & " ,i.gsttype,i.sgst,i.cgst,i.igst,i.sgstinex,i.pgstinex "
        mssqlcmd.CommandText = mssqlcmd.CommandText & " ,i.fixdis,i.fixdis1,i.schh,i.narco,i.schh1,i.decimal, i.fixdis,i.fixdis1,i.salvdis,i.salvdis1,i.saldis,i.salfix,i.onqty,i.bedyn,i.salexi,i.misc1,I.EXTRA,i.misc5,i.misc6,r.ratea as splrates,r.disc1 as spldisc1,r.disc2 as spldisc2"
        ' The party code is bound to the positional ? placeholder, while the item code is joined
        ' into the SQL text. The left join keeps the item even when the party has no rate row,
        ' leaving the special columns null.
        mssqlcmd.CommandText = mssqlcmd.CommandText & " from items as i left join rate as r on (r.code=i.code and r.pcode=?) where i.code=" & MyItemCode & " order by i.billname "
        ' A Nothing party code is sent as an empty string, so the parameter value is never null.
        mssqlcmd.Parameters.AddWithValue("@pcode", If(MyPartyCode, String.Empty))
        Dim msAdapter As OleDbDataAdapter = New OleDbDataAdapter(mssqlcmd)
        Dim msdataset As DataTable = New DataTable
        Try
            msAdapter.Fill(msdataset)
        Finally
            msconnection.Close()
        End Try

        ' If several rows come back, each one overwrites the fields, so the last row's values are
        ' the ones returned.
        For Each mdr As DataRow In msdataset.Rows
            ' The tax code is T, P or E for the GST type, followed by IS, IM or ES for the
            ' inclusion setting. For example, "Taxable" with "Inclusive MRP" gives "TIM". Any
            ' unmatched inclusion text gives ES.
            tx.Tax = IIf(Trim(mdr("gsttype") & String.Empty) = "Taxable", "T", IIf(Trim(mdr("gsttype") & String.Empty) = "Taxpaid", "P", "E")) & IIf(Trim(mdr("sgstinex") & String.Empty) = "Inclusive S/R", "IS", IIf(Trim(mdr("sgstinex") & String.Empty) = "Inclusive MRP", "IM", IIf(Trim(mdr("sgstinex") & String.Empty) = "Exclusive S/R", "ES", "ES")))
            tx.Igst = mdr("igst")
            tx.Sgst = mdr("sgst")
            tx.Cgst = mdr("cgst")
            ' A null special rate becomes an empty string, so Val returns 0 and ratea is used
            ' instead. For example, a null special rate with ratea of 120 gives a Rate of 120.
            If Val(mdr("splrates") & String.Empty) > 0 Then
                tx.Rate = Val(mdr("splrates").ToString)
            Else
                tx.Rate = Val(mdr("ratea") & String.Empty)
            End If
        Next
        Return tx
    End Function
End Class
