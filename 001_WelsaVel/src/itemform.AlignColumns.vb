' Lays out the item grid DGV by hiding every column, then showing only the columns that the
' Setting flags and the load mode call for, in a fixed left-to-right order, each sized to the
' width of a matching label on the form. A running colIndex sets each DisplayIndex, and addWidth
' takes the width of the optional checkbox column out of the bill-name column so the grid still
' lines up with the labels. The rate column is chosen from meLoadAs, myLoadRate and
' Setting.BillRate, and its name is stored in myRateName. After that, the current row is placed on
' a searched item code or on a remembered index, the selection handler runs and the row count is
' shown. Any exception ends the layout silently wherever it happens.
Partial Class itemform
    Inherits System.Windows.Forms.Form

    Private Sub DGV_AlignColumn()
        Dim addWidth As Integer
        Dim colIndex As Integer
        Try
            ' Every column starts hidden, so only the columns made visible below appear, whatever
            ' the grid's data source supplied.
            For i As Integer = 0 To DGV.Columns.Count - 1
                DGV.Columns(i).Visible = False
            Next
            addWidth = 0
            ' colIndex starts at -1 so that the first column shown gets display position 0.
            colIndex = -1
            If Setting.Itmcode <> "N" Then
                'Add checkbox column in DataGridView
                If meLoadAs = "multiselect" Then
                    Dim CheckBoxColumn As DataGridViewColumn = New DataGridViewCheckBoxColumn()
                    CheckBoxColumn.Name = "check"
                    colIndex += 1
                    DGV.Columns.Add(CheckBoxColumn)
                    DGV.Columns("check").Visible = True
                    DGV.Columns("check").Width = 30
                    DGV.Columns("check").DisplayIndex = colIndex
                    addWidth = 30
                End If

                colIndex += 1
                DGV.Columns("name").DisplayIndex = colIndex
                DGV.Columns("name").Width = lblCode.Width
                DGV.Columns("name").Visible = True
                DGV.Columns("name").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                colIndex += 1
                DGV.Columns("billname").DisplayIndex = colIndex
                ' Example: lblName.Width 300 with a checkbox column gives 270, and with multi-firm
                ' billing turned on as well, 60 more comes off below, leaving 210.
                DGV.Columns("billname").Width = lblName.Width - addWidth
                DGV.Columns("billname").Visible = True
                DGV.Columns("billname").DefaultCellStyle.Format = Format(0, "0." & New String("0", Setting.Deci))
                DGV.Columns("billname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            Else
                'Add checkbox column in DataGridView
                If meLoadAs = "multiselect" Then
                    Dim CheckBoxColumn As DataGridViewColumn = New DataGridViewCheckBoxColumn()
                    CheckBoxColumn.Name = "check"
                    colIndex += 1
                    DGV.Columns.Add(CheckBoxColumn)
                    DGV.Columns("check").Visible = True
                    DGV.Columns("check").Width = 30
                    DGV.Columns("check").DisplayIndex = colIndex
                    addWidth = 30
                End If

                DGV.Columns("name").Visible = False

                colIndex += 1
                DGV.Columns("billname").DisplayIndex = colIndex
                DGV.Columns("billname").Width = lblName.Width - addWidth
                DGV.Columns("billname").Visible = True
                DGV.Columns("billname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            End If
            ' The firm-code column takes its 60 pixels from the bill-name column, so the total
            ' width still matches the label layout.
            If Setting.MultiFirmBilling = "Y" Then
                DGV.Columns("billname").Width = DGV.Columns("billname").Width - 60
                colIndex += 1
                DGV.Columns("compcode").DisplayIndex = colIndex
                DGV.Columns("compcode").Width = 60
                DGV.Columns("compcode").Visible = True
                DGV.Columns("compcode").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            End If
            ' Exactly one of group name, MRP or packing fills this slot, chosen by
            ' Setting.WithItem: "C" gives group, "M" gives MRP, and any other value gives packing.
            colIndex += 1
            If Setting.WithItem = "C" Then
                DGV.Columns("groupName").DisplayIndex = colIndex
                DGV.Columns("groupName").Width = lblPacking.Width
                DGV.Columns("groupName").Visible = True
                DGV.Columns("groupName").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Else
                If Setting.WithItem = "M" Then
                    DGV.Columns("mrp").DisplayIndex = colIndex
                    DGV.Columns("mrp").Width = lblPacking.Width
                    DGV.Columns("mrp").Visible = True
                    DGV.Columns("mrp").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    DGV.Columns("mrp").DefaultCellStyle.Format = Format("0." & New String("0", Setting.Deci))
                Else
                    DGV.Columns("packing").DisplayIndex = colIndex
                    DGV.Columns("packing").Width = lblPacking.Width
                    DGV.Columns("packing").Visible = True
                    DGV.Columns("packing").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                End If
            End If

            If Setting.MaintainStockItems = "Y" Then
                ' The position moves on by two rather than one before the balance column, so
                ' balance does not sit directly after the previous column's position.
                colIndex += 2
                DGV.Columns("balance1").DisplayIndex = colIndex
                DGV.Columns("balance1").Width = lblBalance.Width
                DGV.Columns("balance1").Visible = True
                DGV.Columns("balance1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                colIndex += 1
                Dim sku As String
                ' A StockInUnit value of "S" shows the "unit" column, and any other value shows
                ' "unit2".
                sku = IIf(Setting.StockInUnit <> "S", "unit2", "unit")
                DGV.Columns(sku).DisplayIndex = colIndex
                DGV.Columns(sku).Width = lblUnit.Width
                DGV.Columns(sku).Visible = True
                DGV.Columns(sku).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            End If
            ' Transaction and optical lens modes take their rate from myLoadRate, and every other
            ' mode uses the configured bill rate.
            If meLoadAs = "transaction" Or meLoadAs = "OpticalDetailFormLenseR" Or meLoadAs = "OpticalDetailFormLenseL" Then
                If myLoadRate.Length > 0 Then
                    If myLoadRate = "Default" Then
                        ' "Default" maps the letter in Setting.BillRate to a rate column, for
                        ' example "C" to "ratec", "M" to "mrp" and "P" to "prate", and an unknown
                        ' letter falls back to "ratea".
                        myRateName = IIf(Setting.BillRate = "A", "ratea", IIf(Setting.BillRate = "B", "rateb", IIf(Setting.BillRate = "C", "ratec", IIf(Setting.BillRate = "D", "rated", IIf(Setting.BillRate = "E", "ratee", IIf(Setting.BillRate = "F", "ratef", IIf(Setting.BillRate = "G", "rateg", IIf(Setting.BillRate = "H", "rateh", IIf(Setting.BillRate = "I", "ratei", IIf(Setting.BillRate = "M", "mrp", IIf(Setting.BillRate = "P", "prate", "ratea")))))))))))
                    Else
                        ' A named rate label maps to its column, for example "B-Rate" to "rateb",
                        ' and any label not listed maps to "lprate".
                        myRateName = IIf(myLoadRate = "A-Rate", "ratea", IIf(myLoadRate = "B-Rate", "rateb", IIf(myLoadRate = "C-Rate", "ratec", IIf(myLoadRate = "D-Rate", "rated", IIf(myLoadRate = "E-Rate", "ratee", IIf(myLoadRate = "F-Rate", "ratef", IIf(myLoadRate = "G-Rate", "rateg", IIf(myLoadRate = "H-Rate", "rateh", IIf(myLoadRate = "I-Rate", "ratei", IIf(myLoadRate = "M.R.P.", "mrp", IIf(myLoadRate = "Pur.Rate", "prate", "lprate")))))))))))
                    End If
                Else
                    ' An empty myLoadRate shows "ratea".
                    myRateName = "ratea"
                End If
            Else
                myRateName = IIf(Setting.BillRate = "A", "ratea", IIf(Setting.BillRate = "B", "rateb", IIf(Setting.BillRate = "C", "ratec", IIf(Setting.BillRate = "D", "rated", IIf(Setting.BillRate = "E", "ratee", IIf(Setting.BillRate = "F", "ratef", IIf(Setting.BillRate = "G", "rateg", IIf(Setting.BillRate = "H", "rateh", IIf(Setting.BillRate = "I", "ratei", IIf(Setting.BillRate = "M", "mrp", IIf(Setting.BillRate = "P", "prate", "ratea")))))))))))
            End If

            ' The rate column likewise skips one position, so with stock shown after a packing
            ' column at 4, the balance is at 6, the unit at 7 and the rate at 9.
            colIndex += 2
            DGV.Columns(myRateName).DisplayIndex = colIndex
            DGV.Columns(myRateName).Width = lblRate.Width
            DGV.Columns(myRateName).Visible = True
            DGV.Columns(myRateName).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV.Columns(myRateName).DefaultCellStyle.Format = Format("0." & New String("0", Setting.Deci))

            ' The Hindi font is set on the packing column only, whichever column filled the
            ' packing slot.
            If Setting.ItemInHindi = "Y" Then DGV.Columns("packing").DefaultCellStyle.Font = New Font("Kruti Dev 010", 14, FontStyle.Bold)
            DGV.Refresh()
            If DGV.RowCount > 0 Then
                ' A nonzero ItemCodeSearch means a specific item must be highlighted, and
                ' otherwise the saved row index is restored.
                If ItemCodeSearch <> 0 Then
                    Dim rowIndex = 0
                    Dim sorting As String = "billname"
                    Dim foundInternaly As Boolean = False
                    If uset_ItemIndex = "C" Then sorting = "name,billname"
                    ' The row position is found by walking the same filter and sort over
                    ' dtItemClone, which relies on the grid rows being in that order; with
                    ' uset_ItemIndex "C" the sort is by name and then bill name.
                    For Each rw As DataRow In dtItemClone.Select(filt, sorting)
                        If rw("code") = ItemCodeSearch Then
                            DGV.Rows(rowIndex).Selected = True
                            DGV.CurrentCell = DGV.Rows(rowIndex).Cells("billname")
                            foundInternaly = True
                            Exit For
                        End If
                        rowIndex += 1
                    Next
                    ' If the code is not found, the cursor falls back to the first row.
                    If foundInternaly = False Then
                        DGV.CurrentCell = DGV.Rows(0).Cells("billname")
                    End If
                Else
                    If meLoadAs = "OpticalDetailFormFrame" Then
                        ' If the saved index equals the row count, the last row is selected, if
                        ' the row count is larger the saved row itself is selected, and if the
                        ' grid holds fewer rows the first row is selected.
                        If DGV.Rows.Count = iIndexFrame Then
                            DGV.CurrentCell = DGV.Rows(iIndexFrame - 1).Cells("billname")
                            ' Scrolling keeps the selected row about three rows below the top; for
                            ' example, index 10 makes row 7 the first one displayed, and indexes
                            ' of 3 or less scroll to the top.
                            DGV.FirstDisplayedScrollingRowIndex = IIf(iIndexFrame > 3, iIndexFrame - 3, 0)
                        ElseIf DGV.Rows.Count >= iIndexFrame Then
                            DGV.CurrentCell = DGV.Rows(iIndexFrame).Cells("billname")
                            DGV.FirstDisplayedScrollingRowIndex = IIf(iIndexFrame > 3, iIndexFrame - 3, 0)
                        Else
                            DGV.CurrentCell = DGV.Rows(0).Cells("billname")
                        End If
                    Else
                        ' Same placement as for the frame mode, using iIndex instead of
                        ' iIndexFrame; for example, 20 rows with iIndex 20 selects row 19 and
                        ' shows row 17 first.
                        If DGV.Rows.Count = iIndex Then
                            DGV.CurrentCell = DGV.Rows(iIndex - 1).Cells("billname")
                            DGV.FirstDisplayedScrollingRowIndex = IIf(iIndex > 3, iIndex - 3, 0)
                        ElseIf DGV.Rows.Count >= iIndex Then
                            DGV.CurrentCell = DGV.Rows(iIndex).Cells("billname")
                            DGV.FirstDisplayedScrollingRowIndex = IIf(iIndex > 3, iIndex - 3, 0)
                        Else
                            DGV.CurrentCell = DGV.Rows(0).Cells("billname")
                        End If
                    End If
                End If
                ' The selection handler is called directly so that its work runs for the cell
                ' chosen above.
                Call DGV_SelectionChanged(DGV, New System.EventArgs)
                ' The count label is updated only when the grid has rows, so an empty grid leaves
                ' the earlier text in place.
                lblCount.Text = DGV.Rows.Count
            End If

        Catch ex As Exception
        End Try

    End Sub

End Class
