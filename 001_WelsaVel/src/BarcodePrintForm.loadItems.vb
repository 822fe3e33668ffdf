Partial Public Class BarcodePrintForm

    ''' <summary>
    ''' Fills the grid with the lines to label, as LedgerLabelPrntForm.loadItems fills its list:
    ''' from a transaction (LoadListFrom "transaction") the bill's lines in tranDtDis, each ticked
    ''' with its billed quantity; otherwise the items, one line per batch when barcodes or rates
    ''' are kept per batch, narrowed to the groups in myGroupCodeList and the categories in
    ''' myCategCodeList (comma lists of quoted codes, gcode and gcode2), unticked with quantity 0.
    ''' Columns and quantities start afresh on every call.
    ''' </summary>
    Public Sub loadItems()
        DGV.DataSource = Nothing
        DGV.Columns.Clear()
        Try
            If LoadListFrom = "transaction" Then
                myDt = tranDtDis.Copy
                If Not myDt.Columns.Contains("srno") Then myDt.Columns.Add("srno", GetType(Integer))
            Else
                Dim sql As String
                If Setting.Barcode = "B" Or Setting.RatesFrom = "B" Then
                    sql = "select 0 as srno,0 as qty,i.code,p.batchno as batch,i.billname,i.name,p.packing,p.barcode,p.mrp,p.sph,p.cyl,p.axis,p.addd " &
                          "from items as i, probat as p where i.code=p.code "
                Else
                    sql = "select 0 as srno,0 as qty,i.code,'' as batch,i.billname,i.name,i.packing,i.barcode,i.mrp from items as i where 1=1 "
                End If
                If myGroupCodeList IsNot Nothing AndAlso myGroupCodeList.Length > 0 Then
                    sql = sql & " and i.gcode in(" & myGroupCodeList & ") "
                End If
                If myCategCodeList IsNot Nothing AndAlso myCategCodeList.Length > 0 Then
                    sql = sql & " and i.gcode2 in(" & myCategCodeList & ") "
                End If
                sql = sql & " order by i.billname"
                Using cn As New OleDb.OleDbConnection(connectionString)
                    cn.Open()
                    myDt = New DataTable
                    Dim da As New OleDb.OleDbDataAdapter(sql, cn)
                    da.Fill(myDt)
                End Using
            End If
            ' srno is the row's place in the list, as the type-ahead search uses it.
            For i As Integer = 0 To myDt.Rows.Count - 1
                myDt.Rows(i)("srno") = i
            Next

            FormatDataGridView(DGV, StyleGrid.Bold, colorMybaseBack, Setting.FontItem, colorMybaseTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 6)
            DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
            DGV.RowTemplate.Height = 28
            DGV.DataSource = myDt
            For i As Integer = 0 To DGV.Columns.Count - 1
                DGV.Columns(i).Visible = False
            Next

            Dim check As DataGridViewColumn = New DataGridViewCheckBoxColumn
            check.Name = "check"
            DGV.Columns.Add(check)
            Dim ind As Integer = 0
            DGV.Columns("check").Visible = True
            DGV.Columns("check").DisplayIndex = ind
            DGV.Columns("check").Width = CheckBox1.Left + CheckBox1.Width
            For Each col As String() In {New String() {"billname", "item"}, New String() {"packing", "packing"}, New String() {"barcode", "barcode"}, New String() {"qty", "qty"}}
                If DGV.Columns.Contains(col(0)) Then
                    ind += 1
                    DGV.Columns(col(0)).Visible = True
                    DGV.Columns(col(0)).DisplayIndex = ind
                    Select Case col(1)
                        Case "item" : DGV.Columns(col(0)).Width = lblItemName.Width
                        Case "packing" : DGV.Columns(col(0)).Width = lblItemPacking.Width
                        Case "barcode" : DGV.Columns(col(0)).Width = lblBarcode.Width
                        Case "qty"
                            DGV.Columns(col(0)).Width = lblQtyPrint.Width
                            DGV.Columns(col(0)).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    End Select
                End If
            Next

            ' Lines of a bill are all labelled: each is ticked with its billed quantity.
            labelTOTqty = 0
            labelSelTotQty = 0
            For i As Integer = 0 To DGV.Rows.Count - 1
                If LoadListFrom = "transaction" Then DGV("check", i).Value = True
                labelTOTqty += Val(DGV("qty", i).Value & String.Empty)
                If DGV("check", i).Value = True Then labelSelTotQty += Val(DGV("qty", i).Value & String.Empty)
            Next
            lblTotQty.Text = labelTOTqty
            lblSelQty.Text = labelSelTotQty
            If DGV.Rows.Count > 0 Then DGV.CurrentCell = DGV.Rows(0).Cells(If(DGV.Columns.Contains("billname"), "billname", "check"))
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Label formats kept as printer commands (print mode "P"): the format's B. HEADER lines are
    ''' the command text of one label; each [NAME.length] or [NAME.length.decimals] in them is
    ''' replaced by that field's value, and the text is sent raw to the label printer
    ''' (ftp_PrinterName) once per label of every ticked line.
    ''' </summary>
    Private Sub format_Label_PRN()
        Dim lines As DataRow() = fdt.Select("SUBSTRING(field,1,2)<>'**' AND FRMhead='B. HEADER'", "sno")
        Dim sb As New System.Text.StringBuilder
        For r As Integer = 0 To DGV.Rows.Count - 1
            If DGV("check", r).Value <> True Then Continue For
            For q As Integer = 1 To Val(DGV("qty", r).Value & String.Empty)
                For Each ln As DataRow In lines
                    Dim txt As String = ln("field") & String.Empty
                    Dim st As Integer = txt.IndexOf("[")
                    While st >= 0
                        Dim en As Integer = txt.IndexOf("]", st)
                        If en < 0 Then Exit While
                        Dim part() As String = txt.Substring(st + 1, en - st - 1).Split("."c)
                        Vari_Name = part(0)
                        Vari_Length = If(part.Length > 1, Val(part(1)), 0)
                        Vari_Deci = If(part.Length > 2, Val(part(2)), 0)
                        Print_Text = String.Empty
                        get_Variables_value_LABEL(DGV("code", r).Value, DGV("batch", r).Value & String.Empty, r)
                        txt = txt.Substring(0, st) & Print_Text & txt.Substring(en + 1)
                        st = txt.IndexOf("[", st + Print_Text.Length)
                    End While
                    sb.Append(txt).Append(vbCrLf)
                Next
            Next
        Next
        If sb.Length > 0 Then
            Dim rph As New RawPrinterHelper
            rph.SendStringToPrinter(ftp_PrinterName, sb.ToString)
        End If
    End Sub
End Class
