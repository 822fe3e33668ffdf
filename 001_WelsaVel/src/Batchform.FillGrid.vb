' Builds the batch-selection grid for one item from rows already loaded in myDt, and copies a
' chosen batch's values into MyBatch. FillDGV clones myDt's columns, adds display columns, imports
' the rows matching filt in the given order, and fills in balance, packing and expiry text
' according to setupmodule.Setting flags. It then binds a DataView to DGV and selects a starting
' cell. getBatchDetail reads one row from myDt by tempid, and grid key presses go through
' JetLoad_KeyDown and DGVKeyDown.
Imports System.ComponentModel
Imports System.Data.SqlClient

Partial Friend Class Batchform
    Inherits System.Windows.Forms.Form

    Private Sub FillDGV()
        DGV.Columns.Clear()

        myBAtchDt = New DataTable
        ' Clone copies the column schema without rows, so the DataTable created on the line above
        ' is replaced straight away.
        myBAtchDt = myDt.Clone
        Me.Refresh()

        ' The added columns are strings so they can hold formatted text such as "-" or "2 : 3"
        ' rather than numbers.
        myBAtchDt.Columns.Add("isDelete", GetType(String))
        myBAtchDt.Columns.Add("lnQty", GetType(String))
        myBAtchDt.Columns.Add("pcsQty", GetType(String))
        myBAtchDt.Columns.Add("balance", GetType(String))
        myBAtchDt.Columns.Add("avStock", GetType(String))
        myBAtchDt.Columns.Add("saleQty", GetType(String))
        myBAtchDt.Columns.Add("expV", GetType(String))

        myBAtchDt.Columns.Add("grpname", GetType(String))
        myBAtchDt.Columns.Add("catname", GetType(String))

        Dim dr As DataRow()
        Dim dV As DataView
        Dim prebatchval As String = String.Empty
        ' Rows arrive in the sort given by order, and the duplicate-batch check below depends on
        ' that sequence.
        dr = myDt.Select(filt, order)

        For Each tr As DataRow In dr
            myBAtchDt.ImportRow(tr)
            Dim w As DataRow = myBAtchDt.Rows(myBAtchDt.Rows.Count - 1)

            ' Only the first row in a run of equal trimmed batch numbers gets "N". Each later row
            ' with the same batch number right after it is marked "Y".
            If prebatchval = Trim(tr("batchno")) Then
                w("isDelete") = "Y"
            Else
                w("isDelete") = "N"
            End If

            w("billname") = tr("itemname")
            w("lnQty") = tr("BlnQty")
            w("pcsQty") = tr("BpcsQty")
            w("unit") = Mid(tr("unit") & String.Empty, 1, 3)
            w("batchno") = tr("batchno") & String.Empty

            ' Packing is replaced only when WithItem is "C", using the first GROUP name from
            ' dtSupportAll for the row's gcode, or "B", using the barcode. Any other value keeps
            ' the imported packing.
            If setupmodule.Setting.WithItem <> "P" And setupmodule.Setting.WithItem <> "N" Then
                If setupmodule.Setting.WithItem = "C" Then
                    Dim drr As DataRow()

                    drr = dtSupportAll.Select("sgcode='GROUP' and code='" & tr("gcode") & "' ")
                    For Each uom1 As DataRow In drr
                        w("packing") = uom1("sname")
                        Exit For
                    Next

                ElseIf setupmodule.Setting.WithItem = "B" Then
                    w("packing") = tr("barcode")
                End If
            End If

            If setupmodule.Setting.StockInUnit = "S" Then
                w("balance") = IIf(Val(Val(tr("balance1") & String.Empty)) = 0, "-", Format(Val(tr("balance1") & String.Empty), "0." & StrDup(setupmodule.Setting.DeciStock, "0")))
                w("avstock") = Val(tr("balance1") & String.Empty)
            Else
                ' The whole-pack count is taken by cutting the quotient's text at the decimal
                ' point. For example, balance1 27 and packK 12 give 2.25 and then tqty "2". Mode
                ' "B" shows "2 : 27" and adds b_d minus o_d to avstock. Other modes show the
                ' remainder, "2 : 3".
                If tr("packK") > 0 And setupmodule.Setting.StockInUnit <> "S" Then
                    Dim tqty As String = tr("Balance1") / tr("packK")
                    tqty = Split(tqty, ".")(0)
                    If setupmodule.Setting.StockInUnit = "B" Then
                        w("balance") = IIf(Val(tr("balance1")) = 0, "-", Val(tqty) & " : " & Val(tr("balance1")) & "")
                        w("avstock") = Val(tr("balance1") + tr("b_d") - tr("o_d"))
                    Else
                        w("balance") = IIf(Val(tr("balance1")) = 0, "-", Val(tqty) & " : " & Val(tr("balance1")) - (Val(tqty) * tr("packk")) & "")
                        w("avstock") = Val(tr("balance1"))
                    End If
                Else
                    ' This branch is used when packK is not positive, so the balance is shown as a
                    ' plain number with DeciStock decimals.
                    w("balance") = IIf(Val(tr("balance1")) = 0, "-", Format(tr("balance1"), "0." & StrDup(setupmodule.Setting.DeciStock, "0")))
                    w("avstock") = Val(tr("balance1"))
                End If
            End If

            ' saleQty starts at zero formatted with DeciStock decimals, so a DeciStock of 2 gives
            ' "0.00".
            w("saleQty") = Format(0, "0." & StrDup(setupmodule.Setting.DeciStock, "0"))
            If setupmodule.Setting.AskExp = "Y" Then
                If IsDBNull(tr("exp")) = False Then
                    ' exp holds the month-level display text, while expV keeps the full
                    ' day-month-year date.
                    w!exp = Format(tr("exp"), "MMM, yyyy")
                    w!expV = Format(tr("exp"), "dd-MM-yyyy")
                End If
            End If
            w("grpname") = ""
            w("catname") = ""

            w = Nothing
            ' This row's trimmed batch number becomes the comparison value for the next row.
            prebatchval = Trim(tr("batchno"))

        Next

        ' When the form is opened from ItemOpeningBalanceForm, an empty row with the item's code
        ' and names is appended so a new batch can be entered.
        If meLoadFrom = "ItemOpeningBalanceForm" Then
            myBAtchDt.Rows.Add()
            Dim w As DataRow = myBAtchDt.Rows(myBAtchDt.Rows.Count - 1)

            w!code = myItemCode
            w!name = myItemCodeName
            w!billname = myItemName

        End If

        ' The view applies filt and order again on top of myBAtchDt, and this includes the
        ' appended row.
        dV = New DataView(myBAtchDt, filt, order, DataViewRowState.CurrentRows)
        DGV.DataSource = dV

        Create_DGV_Column()

        AddHandler mybg.DoWork, AddressOf BgwSupplierDetails_DoWork
        AddHandler mybg.RunWorkerCompleted, AddressOf BgwSupplierDetails_RunWorkerCompleted

        If DGV.Rows.Count > 0 Then
            ' The first row is chosen for OPTICAL company types or for transactions with
            ' BatchSelectionAllOne "A". Otherwise the last row is chosen. The selection handler is
            ' then called directly so that dependent displays update.
            If InStr(comptype, "OPTICAL") > 0 Or (setupmodule.Setting.BatchSelectionAllOne = "A" And meLoadFrom = "transaction") Then
                DGV.CurrentCell = DGV.Rows(0).Cells("mrp")
            Else
                DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells("mrp")
            End If
            DGV_SelectionChanged(DGV, New EventArgs)
            lblCount.Text = DGV.Rows.Count
        End If

    End Sub

    Private Sub getBatchDetail(ByVal BatchId As Double)
        Dim dr As DataRow()
        ' If several rows share the tempid, the last one's values remain in MyBatch. If no row
        ' matches, MyBatch is left unchanged.
        dr = myDt.Select("tempid=" & BatchId)
        For Each d As DataRow In dr

            MyBatch.Tempid = d!tempid
            MyBatch.Oldbatchno = d!batchno & String.Empty
            MyBatch.Code = d!code
            MyBatch.Name = ""
            MyBatch.Barcode = d!barcode & String.Empty
            MyBatch.Barcode2 = d!barcode & String.Empty
            MyBatch.Batchno = d!batchno & String.Empty

            ' Values that are not dates, such as DBNull, leave Exp and Mfd as Nothing.
            If Not IsDate(d!exp) Then
                MyBatch.Exp = Nothing
            Else
                MyBatch.Exp = d!exp
            End If

            If Not IsDate(d!mfd) Then
                MyBatch.Mfd = Nothing
            Else
                MyBatch.Mfd = d!mfd
            End If

            MyBatch.Billname = ""
            MyBatch.Product = ""

            MyBatch.Packing = d!packing & String.Empty
            MyBatch.Pack = Val(d!packK & String.Empty)
            MyBatch.Unit = d!unit & String.Empty

            MyBatch.Rates.Prate = Val(d!prate & String.Empty)
            MyBatch.Rates.Lprate = Val(d!lprate & String.Empty)
            MyBatch.Rates.Mrp = Val(d!mrp & String.Empty)
            MyBatch.Rates.Ratea = Val(d!rateA & String.Empty)
            MyBatch.Rates.Rateb = Val(d!rateB & String.Empty)
            MyBatch.Rates.Ratec = Val(d!rateC & String.Empty)
            MyBatch.Rates.Rated = Val(d!rateD & String.Empty)
            MyBatch.Rates.Ratee = Val(d!rateE & String.Empty)
            MyBatch.Rates.Ratef = Val(d!rateF & String.Empty)
            MyBatch.Rates.Rateg = Val(d!rateG & String.Empty)
            MyBatch.Rates.Rateh = Val(d!rateH & String.Empty)
            MyBatch.Rates.Ratei = Val(d!rateI & String.Empty)
            MyBatch.Sph = d!sph & String.Empty
            MyBatch.Cyl = d!cyl & String.Empty
            MyBatch.Axis = d!axis & String.Empty
            MyBatch.Addd = d!addd & String.Empty

            ' The weight and height quantities are stored as the text of their numeric values.
            MyBatch.WtQty = Val(d!wtqty) & String.Empty
            MyBatch.HtQty = Val(d!htqty) & String.Empty

        Next
    End Sub

    Private Sub DGV_Enter(sender As Object, e As System.EventArgs) Handles DGV.Enter
        DGV.DefaultCellStyle.SelectionBackColor = colorMybaseSelectedBack
        DGV.DefaultCellStyle.SelectionForeColor = colorMybaseSelectedFore
        ' The status bar lists the shortcut keys that work while the grid has focus.
        MainMdi.ssCommand.Text = "F2-New     F3-Modify     F4-Ledger     F6-All Rates     F10-Balance"
    End Sub

    Private Sub DGV_Leave(sender As Object, e As System.EventArgs) Handles DGV.Leave
    End Sub

    Private Sub DGV_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles DGV.KeyDown
        ' The key code is kept in DGVKeyCode so both handlers can read and reset it. If it ends up
        ' as 0, the grid's own handling of the key is suppressed.
        DGVKeyCode = e.KeyCode
        JetLoad_KeyDown(DGVKeyCode, sender, Me)
        DGVKeyDown(DGVKeyCode)
        If DGVKeyCode = 0 Then
            e.Handled = True
        End If
    End Sub

End Class
