' Saves one brick voucher to an OLE DB database inside a single transaction. In modify mode it
' first deletes the voucher's existing bricksdetail and bricks_mt rows. It then inserts one
' bricksdetail row built from the form's text boxes, labels and rate values, and one bricks_mt row
' for each row of dtD. The connection is closed whether or not the commit was reached. Only after
' a successful save does it call update_Accounts and then either reset the form for the next new
' entry or close it and refresh bricksModifyForm.
Imports System.Data.OleDb

Partial Class bricksdetailform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' meLoadAs decides both branches. Only "modify" deletes old rows, and only "new" keeps the
    ''' form open, so any other value inserts without deleting and then closes the form.
    ''' </summary>
    Private Sub update_BricksDetail()
        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        ' Every command below is given this transaction, and Commit is reached only if each
        ' statement succeeds.
        Dim tr As OleDbTransaction = cn.BeginTransaction()
        Try

        Dim cmd = New OleDbCommand
        ' Deleting before inserting makes a modify rewrite the voucher instead of adding a second
        ' copy of its rows.
        If meLoadAs = "modify" Then
            Dim cmd1 As New OleDbCommand
            cmd1.Connection = cn
            cmd1.Transaction = tr
            cmd1.CommandText = "delete from bricksdetail where voucher=? "
            cmd1.Parameters.AddWithValue("@a", myVoucherNo)
            cmd1.ExecuteNonQuery()

            Dim cmd4 As New OleDbCommand
            cmd4.Connection = cn
            cmd4.Transaction = tr
            cmd4.CommandText = "delete from bricks_mt where voucher=? "
            cmd4.Parameters.AddWithValue("@a", myVoucherNo)
            cmd4.ExecuteNonQuery()

        End If
        Dim cmd2 As New OleDbCommand
        cmd2.Connection = cn
        cmd2.Transaction = tr
        ' OLE DB binds ? markers by position and not by parameter name. The 28 AddWithValue calls
        ' below must therefore stay in the same order as these 28 columns.
        cmd2.CommandText = "INSERT INTO bricksdetail(" _
            & "voucher,entryno,pagno,entrydate,itemcode," _
            & "bricks_bharai_x1,lines_bharai_x,lines_bharai_y,pcs_bharai_x,pcs_bharai_y,rmin," _
            & "bricks_nikasi_x1,lines_nikasi_x,lines_nikasi_y,pcs_nikasi,rmout" _
            & ",bricks_bharai_bk,bricks_nikasi_bk,khanjar,sales_chimni,sales_chatte,sales_pcs_chatte,sales_qty_total,sales_amt_total,RateLaborIN,RateLaborOUT,RateMnf,RateFIRE" _
            & ") VALUES(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
        cmd2.Parameters.AddWithValue("@voucher", myVoucherNo)
        cmd2.Parameters.AddWithValue("@entryno", Trim(txtEntryNo.Text))
        cmd2.Parameters.AddWithValue("@pagno", Trim(txtPageNo.Text))
        cmd2.Parameters.AddWithValue("@entrydate", txtDate.Text)
        ' Val reads leading digits and returns a Double: "12abc" gives 12 and an empty box gives
        ' 0, so blank fields are stored as zero rather than failing.
        cmd2.Parameters.AddWithValue("@ItemCode", Val(myItemCode))

        ' This stores filling minus the pieces count, while pcs_bharai_x keeps the pieces
        ' separately. For example, 5000 filling with 200 pcs stores 4800.
        cmd2.Parameters.AddWithValue("@bricks_bharai_x1", Val(txtBricksFilling.Text) - Val(txtFillPcs.Text))
        cmd2.Parameters.AddWithValue("@lines_bharai_x", Val(txtFillLineX.Text))
        cmd2.Parameters.AddWithValue("@lines_bharai_y", Val(txtFillLineY.Text))
        cmd2.Parameters.AddWithValue("@pcs_bharai_x", Val(txtFillPcs.Text))
        cmd2.Parameters.AddWithValue("@pcs_bharai_y", Val(txtFillBit.Text))
        cmd2.Parameters.AddWithValue("@rmin", Trim(txtRemarkIn.Text))
        cmd2.Parameters.AddWithValue("@bricks_nikasi_x1", Val(txtOutput.Text))
        cmd2.Parameters.AddWithValue("@lines_nikasi_x", Val(txtOutLineX.Text))
        cmd2.Parameters.AddWithValue("@lines_nikasi_y", Val(txtOutLineY.Text))
        cmd2.Parameters.AddWithValue("@pcs_nikasi", Val(txtOutPcs.Text))
        cmd2.Parameters.AddWithValue("@rmout", Trim(txtRemarkOut.Text))
        cmd2.Parameters.AddWithValue("@bricks_bharai_bk", Val(txtBlkFill.Text))
        cmd2.Parameters.AddWithValue("@bricks_nikasi_bk", Val(txtBlkOut.Text))
        cmd2.Parameters.AddWithValue("@khanjar", Val(txtWast.Text))
        cmd2.Parameters.AddWithValue("@sales_chimni", Val(lblSalesInside.Text))
        cmd2.Parameters.AddWithValue("@sales_chatte", Val(lblSalesOutSide.Text))
        cmd2.Parameters.AddWithValue("@sales_pcs_chatte", Val(lblSalesPcs.Text))
        cmd2.Parameters.AddWithValue("@sales_qty_total", Val(Label48.Text))
        cmd2.Parameters.AddWithValue("@sales_amt_total", Val(Label50.Text))
        cmd2.Parameters.AddWithValue("@RateLaborIN", Val(RateLaborIN))
        cmd2.Parameters.AddWithValue("@RateLaborOUT", Val(RateLaborOUT))
        cmd2.Parameters.AddWithValue("@RateMnf", Val(RateMnf))
        cmd2.Parameters.AddWithValue("@RateFIRE", Val(CStr(RateFIRE)))
        cmd2.ExecuteNonQuery()

        ' One bricks_mt row is inserted per dtD row, and an empty dtD inserts none. Voucher, date,
        ' entry number, page and remarks come from the form, so every row repeats the header's
        ' values.
        For Each dtr As DataRow In dtD.Rows
            Dim cmd3 = New OleDbCommand
            cmd3.Connection = cn
            cmd3.Transaction = tr

            ' The 27 columns here likewise match the 27 positional parameters below in order.
            cmd3.CommandText = "insert into " _
                & "bricks_mt(vtype,sno,voucher,[date],entryno,pagno,itemcode,mname,mcode,mordno,mordname,tname,tcode,tordno,tordname,qty_x1,qty_x2,qty_x3,qty_total,qty_bit,qty_nettotal,mrate,mamount,trate,tamount,rmin,rmout) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
            cmd3.Parameters.AddWithValue("@vtype", dtr("vtype"))
            cmd3.Parameters.AddWithValue("@sno", dtr("sno"))
            cmd3.Parameters.AddWithValue("@voucher", myVoucherNo)
            cmd3.Parameters.AddWithValue("@Date", txtDate.Text)
            cmd3.Parameters.AddWithValue("@entryno", Trim(txtEntryNo.Text))
            cmd3.Parameters.AddWithValue("@pagno", Trim(txtPageNo.Text))
            cmd3.Parameters.AddWithValue("@itemcode", dtr("itemcode"))
            cmd3.Parameters.AddWithValue("@mname", dtr("mname"))
            cmd3.Parameters.AddWithValue("@mcode", dtr("mcode"))
            cmd3.Parameters.AddWithValue("@mordno", dtr("mordno"))
            cmd3.Parameters.AddWithValue("@mordname", dtr("mordname"))
            cmd3.Parameters.AddWithValue("@TNAME", dtr("tname"))
            cmd3.Parameters.AddWithValue("@tcode", dtr("tcode"))
            cmd3.Parameters.AddWithValue("@tordno", dtr("tordno"))
            cmd3.Parameters.AddWithValue("@tordname", dtr("tordname"))
            cmd3.Parameters.AddWithValue("@qty_x1", dtr("qty_x1"))
            cmd3.Parameters.AddWithValue("@qty_x2", dtr("qty_x2"))
            cmd3.Parameters.AddWithValue("@qty_x3", dtr("qty_x3"))
            cmd3.Parameters.AddWithValue("@qty_total", dtr("qty_total"))
            cmd3.Parameters.AddWithValue("@qty_bit", dtr("qty_bit"))
            cmd3.Parameters.AddWithValue("@qty_nettotal", dtr("qty_nettotal"))
            cmd3.Parameters.AddWithValue("@mrate", dtr("mrate"))
            cmd3.Parameters.AddWithValue("@mamount", dtr("mamount"))
            cmd3.Parameters.AddWithValue("@trate", dtr("trate"))
            cmd3.Parameters.AddWithValue("@tamount", dtr("tamount"))
            cmd3.Parameters.AddWithValue("@rmin", Trim(txtRemarkIn.Text))
            cmd3.Parameters.AddWithValue("@rmout", Trim(txtRemarkOut.Text))

            cmd3.ExecuteNonQuery()

        Next

        ' If any insert or delete throws, this line is skipped and the exception leaves the method
        ' after the Finally.
        tr.Commit()
        Finally
            ' The connection is closed on both success and failure.
            cn.Close()
        End Try
        ' Runs on its own after the connection is closed and outside the transaction, so its work
        ' is not part of the commit above.
        update_Accounts(myVoucherNo)

        ' A new entry keeps the form open for the next voucher with only the header panel enabled.
        ' A modify closes this form and hands focus back to the grid of bricksModifyForm.
        If meLoadAs = "new" Then
            align()
            panelHeader.Enabled = True
            panelAllDetail.Enabled = False
            txtDate.Focus()
        Else
            Me.Close()
            My.Forms.bricksModifyForm.Enabled = True
            My.Forms.bricksModifyForm.Fill("")
            My.Forms.bricksModifyForm.DGV.Focus()
        End If
    End Sub

End Class
