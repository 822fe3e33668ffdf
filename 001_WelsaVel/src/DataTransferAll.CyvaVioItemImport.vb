' Copies item master records from a password-protected Access source database (Jet OLE DB at
' pathFrom) into the items table of the target database reached through connectionString. It reads
' account names with their group, HSN/SAC code, GST rate and a conversion factor, and skips names
' whose billname already exists in items. For each new name it picks the next item code and
' resolves HSN and group codes through CreateHsnSacCode and CreateGroupCateg, reading each result
' from the shared gcode. It then inserts one mostly zero-filled row. Progress and headers are
' shown on IndexUpdateForm, and both connections are closed at the end.
Imports System.Data.OleDb

Partial Module DataTransferAll
    Sub CyvaVioItem_Import()

        Dim command As New OleDbCommand
        ' command1 is replaced with a fresh command for every inserted row, so parameters from one
        ' row never carry into the next.
        Dim command1 As New OleDbCommand
        Dim adapter As New OleDbDataAdapter
        Dim myset As New DataSet
        Dim sql As String

        ' The forms are repainted before the database work starts because the loop below runs on
        ' the UI thread and the screen would otherwise show stale content.
        mainform.Refresh()
        IndexUpdateForm.Refresh()
        IndexUpdateForm.ProgressBar1.Value = 0
        ' The source connection is opened first. If Open throws here, nothing else has been opened
        ' yet and the exception goes straight to the caller.
        Dim mycon As New OleDbConnection
        mycon.ConnectionString = "provider=microsoft.jet.OLEDB.4.0;data source=" & pathFrom & ";Jet OLEDB:Database Password=YOUR_PASSWORD;"
        mycon.Open()

        ' This header stays visible only while the target connection opens. The item master header
        ' below replaces it before any rows are read.
        IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
        IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
        IndexUpdateForm.lblTop.Text = "Transfer  : ITEM GROUP MASTER" & vbCrLf &
                                       "File Name : SALETYPE" & vbCrLf &
                                       "Data From : " & pathFrom

        IndexUpdateForm.ProgressBar1.Value = 0
        IndexUpdateForm.lblLeft.Text = "0"
        IndexUpdateForm.lblRight.Text = ""

        mainform.Refresh()
        IndexUpdateForm.Refresh()

        '''''''''''''''''''''''PRODUCT SETUP'''''''''''''''''''''''''''
        Dim mycon1 As New OleDbConnection
        mycon1.ConnectionString = connectionString
        ' If the target cannot be opened, the already open source connection is closed and the
        ' same exception is rethrown to the caller. This happens outside the later Try, so the
        ' error message box is not shown in that case.
        Try
            mycon1.Open()
        Catch
            mycon.Close()
            Throw
        End Try
        IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
        IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
        IndexUpdateForm.lblTop.Text = "Transfer  : ITEM MASTER" & vbCrLf &
                                       "File Name : PRO" & vbCrLf &
                                       "Data From : " & pathFrom

        mainform.Refresh()
        IndexUpdateForm.Refresh()
        IndexUpdateForm.ProgressBar1.Value = 0


        ' Any exception inside this block ends the whole transfer at that row. Each insert runs on
        ' its own with no transaction, so rows inserted before the failure stay in items.
        Try

            '-----------------------------------------------------------------------------------
            sql = "SELECT A.ACNT_NAME,G.AGRP_NAME,G.AGRP_CLASS,a.HSN_SAC,A.GST_RATE,(A.CONV_BTON/1000)AS CONV FROM ACNT_NAME AS A RIGHT JOIN AGRP_NAME AS G ON(G.AGRP_CODE=A.AGRP_CODE AND (G.AGRP_CODE=30 OR G.AGRP_CLASS=30)) WHERE A.ACNT_NAME<>'' AND A.ACNT_NAME IS NOT NULL ORDER BY A.ACNT_NAME"
            adapter = New OleDbDataAdapter(sql, mycon)
            myset = New DataSet
            adapter.Fill(myset, "PRO")

            ' The progress maximum is the row count. With zero rows the loop never runs, so the
            ' percentage division below is never reached with a zero maximum.
            IndexUpdateForm.ProgressBar1.Maximum = myset.Tables("PRO").Rows.Count
            IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & myset.Tables("PRO").Rows.Count

            ' The change flag is set before the loop, even if every name turns out to exist
            ' already and nothing is inserted.
            anychangeindata = "Yes"
            Dim cnt As Integer
            cnt = 0
            For Each tbrow As DataRow In myset.Tables("PRO").Rows
                Dim command2 As New OleDbCommand
                command2.Connection = mycon1
                ' OLE DB binds ? parameters by position, so the name @a is ignored. The lookup
                ' runs on the target connection and matches on billname only.
                command2.CommandText = "SELECT code from items where billname=? "
                command2.Parameters.AddWithValue("@a", tbrow("ACNT_name"))
                Dim myset2 As New DataSet
                Dim adapter2 As New OleDbDataAdapter(command2)
                adapter2.Fill(myset2, "items")
                ' Only names not yet in items are inserted, so existing items are never updated. A
                ' name repeated in the source is inserted once, because the second lookup finds
                ' the row just inserted on the same connection.
                If myset2.Tables("items").Rows.Count = 0 Then
                    ' The new code is the current highest code plus one. For example, if the
                    ' highest code is 2045, the new code is 2046. An empty items table starts at
                    ' 2001. The query runs again for every insert, so it sees the row added on the
                    ' previous pass.
                    itmCode = 2001
                    Dim sql2 = "select top 1 code from items ORDER BY CODE DESC"
                    adapter = New OleDbDataAdapter(sql2, mycon1)

                    myset2 = New DataSet
                    adapter.Fill(myset2, "items")
                    If myset2.Tables("items").Rows.Count > 0 Then
                        itmCode = myset2.Tables("items").Rows(0)("code") + 1
                    End If

                    command1 = New OleDbCommand
                    command1.Connection = mycon1

                    ' Parameters bind strictly by position. The AddWithValue calls below must stay
                    ' in the same order as this column list, and their names, such as @putax, have
                    ' no effect on binding.
                    command1.CommandText = "INSERT INTO items(code,[status],[Name],barcode,billname,product,packing,unit,[decimal],smscode,minimum,maximum,[pack],taxl,saltax,salinex,taxc,purtax,purinex,gsttype,sgst,cgst,igst,sgstinex,pgstinex,itemtype,hsn,mrp,prate,lprate,ratea,rateb,ratec,rated,ratee,ratef,rateg,rateh,ratei,tqty,gcode,gcode2,gcode3,gcode4,gcode5,opening,balance,freeope,freebal,o_y,b_y,o_a,o_b,o_c,o_d,b_a,b_b,b_c,b_d,fo_a,fo_b,fo_c,fo_d,fb_a,fb_b,fb_c,fb_d,stq_a,stq_b,stq_c,stq_d,stq_e,stq_f,stq_g,stq_h,stq_i,stq_j,stq_k,stq_l,stq_m,stq_n,stq_o,stf_a,stf_b,stf_c,stf_d,stf_e,stf_f,stf_g,stf_h,stf_i,stf_j,stf_k,stf_l,stf_m,stf_n,stf_o,sto_a,sto_b,sto_c,sto_d,sto_e,sto_f,sto_g,sto_h,sto_i,sto_j,sto_k,sto_l,sto_m,sto_n,sto_o,stof_a,stof_b,stof_c,stof_d,stof_e,stof_f,stof_g,stof_h,stof_i,stof_j,stof_k,stof_l,stof_m,stof_n,stof_o) VALUES(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?   ,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                    command1.Parameters.AddWithValue("@code", itmCode)
                    command1.Parameters.AddWithValue("@status", "Yes")
                    command1.Parameters.AddWithValue("@name", "")
                    command1.Parameters.AddWithValue("@barcode", "")
                    command1.Parameters.AddWithValue("@billname", tbrow("acnt_name"))
                    command1.Parameters.AddWithValue("@product", "")
                    command1.Parameters.AddWithValue("@packing", "")
                    command1.Parameters.AddWithValue("@unit", "KGS")
                    command1.Parameters.AddWithValue("@decimal", "Yes")
                    command1.Parameters.AddWithValue("@smscode", "")
                    command1.Parameters.AddWithValue("@minimum", 0)
                    command1.Parameters.AddWithValue("@maximum", 0)
                    ' Concatenating String.Empty turns DBNull into an empty string, which Val
                    ' reads as 0. A CONV of 12.5 is stored as 12.5 and a null CONV as 0.
                    command1.Parameters.AddWithValue("@pack", Val(tbrow("conv") & String.Empty))

                    command1.Parameters.AddWithValue("@taxl", "Exempted")
                    command1.Parameters.AddWithValue("@saltax", 0)
                    command1.Parameters.AddWithValue("@salinex", "Exclusive S/R")
                    command1.Parameters.AddWithValue("@taxc", "Exempted")
                    command1.Parameters.AddWithValue("@putax", 0)
                    command1.Parameters.AddWithValue("@purinex", "Exclusive S/R")
                    ' A positive GST rate is split evenly into state and central parts, with the
                    ' full rate as IGST. For example, 18 gives sgst 9, cgst 9 and igst 18. A zero,
                    ' null or non-numeric rate gives Exempted with all three at 0.
                    If Val(tbrow("gst_rate") & String.Empty) > 0 Then
                        command1.Parameters.AddWithValue("@gsttype", "Taxable")
                        command1.Parameters.AddWithValue("@sgst", Val(tbrow("gst_rate") & String.Empty) / 2)
                        command1.Parameters.AddWithValue("@cgst", Val(tbrow("gst_rate") & String.Empty) / 2)
                        command1.Parameters.AddWithValue("@igst", Val(tbrow("gst_rate") & String.Empty))
                    Else
                        command1.Parameters.AddWithValue("@gsttype", "Exempted")
                        command1.Parameters.AddWithValue("@sgst", 0)
                        command1.Parameters.AddWithValue("@cgst", 0)
                        command1.Parameters.AddWithValue("@igst", 0)
                    End If
                    command1.Parameters.AddWithValue("@sgstinex", "Exclusive S/R")
                    command1.Parameters.AddWithValue("@pgstinex", "Exclusive S/R")

                    command1.Parameters.AddWithValue("@itemtype", "GOODS")
                    ' @hsn is read from gcode right after this call, so this call must stay before
                    ' that line.
                    CreateHsnSacCode(tbrow("hsn_sac"), "", Val(tbrow("gst_rate") & String.Empty))
                    command1.Parameters.AddWithValue("@hsn", gcode)
                    command1.Parameters.AddWithValue("@mrp", 0)
                    command1.Parameters.AddWithValue("@prate", 0)
                    command1.Parameters.AddWithValue("@lprate", 0)
                    command1.Parameters.AddWithValue("@ratea", 0)
                    command1.Parameters.AddWithValue("@rateb", 0)
                    command1.Parameters.AddWithValue("@ratec", 0)
                    command1.Parameters.AddWithValue("@rated", 0)
                    command1.Parameters.AddWithValue("@ratee", 0)
                    command1.Parameters.AddWithValue("@ratef", 0)
                    command1.Parameters.AddWithValue("@rateg", 0)
                    command1.Parameters.AddWithValue("@rateh", 0)
                    command1.Parameters.AddWithValue("@ratei", 0)
                    command1.Parameters.AddWithValue("@tqty", 0)

                    ' gcode is read again for @gcode right after this call. Moving this call or
                    ' the @hsn line would bind the wrong value to either parameter.
                    CreateGroupCateg(tbrow("agrp_name"), "GROUP")

                    command1.Parameters.AddWithValue("@gcode", gcode)
                    command1.Parameters.AddWithValue("@gcode2", "")
                    command1.Parameters.AddWithValue("@gcode3", "")
                    command1.Parameters.AddWithValue("@gcode4", "")
                    command1.Parameters.AddWithValue("@gcode5", "")


                    ' A new item starts with zero opening and balance figures in every quantity
                    ' column, including the stock columns that follow.
                    command1.Parameters.AddWithValue("@opening", 0)
                    command1.Parameters.AddWithValue("@balance", 0)
                    command1.Parameters.AddWithValue("@freeope", 0)
                    command1.Parameters.AddWithValue("@freebal", 0)
                    command1.Parameters.AddWithValue("@o_y", 0)
                    command1.Parameters.AddWithValue("@b_y", 0)
                    command1.Parameters.AddWithValue("@o_a", 0)
                    command1.Parameters.AddWithValue("@o_b", 0)
                    command1.Parameters.AddWithValue("@o_c", 0)
                    command1.Parameters.AddWithValue("@o_d", 0)
                    command1.Parameters.AddWithValue("@b_a", 0)
                    command1.Parameters.AddWithValue("@b_b", 0)
                    command1.Parameters.AddWithValue("@b_c", 0)
                    command1.Parameters.AddWithValue("@b_d", 0)
                    command1.Parameters.AddWithValue("@fo_a", 0)
                    command1.Parameters.AddWithValue("@fo_b", 0)
                    command1.Parameters.AddWithValue("@fo_c", 0)
                    command1.Parameters.AddWithValue("@fo_d", 0)
                    command1.Parameters.AddWithValue("@fb_a", 0)
                    command1.Parameters.AddWithValue("@fb_b", 0)
                    command1.Parameters.AddWithValue("@fb_c", 0)
                    command1.Parameters.AddWithValue("@fb_d", 0)
                    command1.Parameters.AddWithValue("@stq_a", 0)
                    command1.Parameters.AddWithValue("@stq_b", 0)
                    command1.Parameters.AddWithValue("@stq_c", 0)
                    command1.Parameters.AddWithValue("@stq_d", 0)
                    command1.Parameters.AddWithValue("@stq_e", 0)
                    command1.Parameters.AddWithValue("@stq_f", 0)
                    command1.Parameters.AddWithValue("@stq_g", 0)
                    command1.Parameters.AddWithValue("@stq_h", 0)
                    command1.Parameters.AddWithValue("@stq_i", 0)
                    command1.Parameters.AddWithValue("@stq_j", 0)
                    command1.Parameters.AddWithValue("@stq_k", 0)
                    command1.Parameters.AddWithValue("@stq_l", 0)
                    command1.Parameters.AddWithValue("@stq_m", 0)
                    command1.Parameters.AddWithValue("@stq_n", 0)
                    command1.Parameters.AddWithValue("@stq_o", 0)
                    command1.Parameters.AddWithValue("@stf_a", 0)
                    command1.Parameters.AddWithValue("@stf_b", 0)
                    command1.Parameters.AddWithValue("@stf_c", 0)
                    command1.Parameters.AddWithValue("@stf_d", 0)
                    command1.Parameters.AddWithValue("@stf_e", 0)
                    command1.Parameters.AddWithValue("@stf_f", 0)
                    command1.Parameters.AddWithValue("@stf_g", 0)
                    command1.Parameters.AddWithValue("@stf_h", 0)
                    command1.Parameters.AddWithValue("@stf_i", 0)
                    command1.Parameters.AddWithValue("@stf_j", 0)
                    command1.Parameters.AddWithValue("@stf_k", 0)
                    command1.Parameters.AddWithValue("@stf_l", 0)
                    command1.Parameters.AddWithValue("@stf_m", 0)
                    command1.Parameters.AddWithValue("@stf_n", 0)
                    command1.Parameters.AddWithValue("@stf_o", 0)
                    command1.Parameters.AddWithValue("@sto_a", 0)
                    command1.Parameters.AddWithValue("@sto_b", 0)
                    command1.Parameters.AddWithValue("@sto_c", 0)
                    command1.Parameters.AddWithValue("@sto_d", 0)
                    command1.Parameters.AddWithValue("@sto_e", 0)
                    command1.Parameters.AddWithValue("@sto_f", 0)
                    command1.Parameters.AddWithValue("@sto_g", 0)
                    command1.Parameters.AddWithValue("@sto_h", 0)
                    command1.Parameters.AddWithValue("@sto_i", 0)
                    command1.Parameters.AddWithValue("@sto_j", 0)
                    command1.Parameters.AddWithValue("@sto_k", 0)
                    command1.Parameters.AddWithValue("@sto_l", 0)
                    command1.Parameters.AddWithValue("@sto_m", 0)
                    command1.Parameters.AddWithValue("@sto_n", 0)
                    command1.Parameters.AddWithValue("@sto_o", 0)
                    command1.Parameters.AddWithValue("@stof_a", 0)
                    command1.Parameters.AddWithValue("@stof_b", 0)
                    command1.Parameters.AddWithValue("@stof_c", 0)
                    command1.Parameters.AddWithValue("@stof_d", 0)
                    command1.Parameters.AddWithValue("@stof_e", 0)
                    command1.Parameters.AddWithValue("@stof_f", 0)
                    command1.Parameters.AddWithValue("@stof_g", 0)
                    command1.Parameters.AddWithValue("@stof_h", 0)
                    command1.Parameters.AddWithValue("@stof_i", 0)
                    command1.Parameters.AddWithValue("@stof_j", 0)
                    command1.Parameters.AddWithValue("@stof_k", 0)
                    command1.Parameters.AddWithValue("@stof_l", 0)
                    command1.Parameters.AddWithValue("@stof_m", 0)
                    command1.Parameters.AddWithValue("@stof_n", 0)
                    command1.Parameters.AddWithValue("@stof_o", 0)

                    ' A failure here, such as a constraint violation, jumps to the Catch and stops
                    ' the loop, leaving the remaining rows unprocessed.
                    command1.ExecuteNonQuery()

                End If


                ' The progress bar shows cnt before it is incremented, so with 4 rows it shows 0,
                ' 1, 2 and 3, and the label reads 0%, 25%, 50% and 75%. The value never exceeds
                ' Maximum because cnt stays below the row count inside the loop.
                IndexUpdateForm.ProgressBar1.Value = cnt

                ' The percentage is cnt over the row count times 100, rounded to a whole number.
                ' For example, 1 of 3 gives 33 %.
                IndexUpdateForm.lblCentre.Text = Math.Round(((cnt / IndexUpdateForm.ProgressBar1.Maximum) * 100), 0) & " %"
                IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & cnt

                IndexUpdateForm.Refresh()
                cnt = cnt + 1
            Next
        Catch ex As Exception
            ' Only a fixed message is shown. The exception details are discarded, and execution
            ' continues to close both connections.
            MsgBox("Error found at Item Transfer")

        End Try
        ' Both connections are closed here. This is reached whether or not the loop failed.
        mycon1.Close()
        mycon.Close()
    End Sub
End Module
