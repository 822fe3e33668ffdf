' Copies sales from a SQL Server table into the application's own OLE DB database as invoice
' headers in mdis and item lines in dis, showing progress on IndexUpdateForm.
' SqlImport_pelneTra_Sale reads every sales row into the module-level dtJain. For each row still
' marked 'NO' whose invoice has no sale header yet, it writes one header and then calls
' SqlImportDis_pelneTra_Sale. That sub writes a dis line for every dtJain row with the same
' invoice number, all under one voucher, and marks each row 'YES' so the outer loop skips the rest
' of that invoice. Ledgers and items are created first through CreateLedger and CreateItem, and
' their codes are read back from the module-level Lid and itmCode.
Imports System.Data.OleDb
Imports WelsaVel.AttendenceIntegration
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports System.Net.Http
Imports TaxProEInvoice
Imports TaxProEInvoice.A
Imports System.IO
Imports TaxProEWB.EWB
Imports TaxProEWB
Imports TaxProEWB.API
Imports TaxProEWB.Modules

Partial Module DataTransferAll
    ''' <summary>
    ''' Holds every row of the SQL sales table plus the added prt column. SqlImport_pelneTra_Sale
    ''' fills it, and SqlImportDis_pelneTra_Sale both reads and updates it, so the line import works
    ''' only after the Fill and while the outer loop is walking the same table.
    ''' </summary>
    Dim dtJain As DataTable
    ''' <summary>
    ''' Runs the whole import in one pass over dtJain: a duplicate check against mdis for each
    ''' unmarked row, then a header insert followed by the line import for that invoice. Nothing is
    ''' returned; the outcome shows in message boxes and on the progress form.
    ''' </summary>
    Public Sub SqlImport_pelneTra_Sale()
        Dim lid As String = String.Empty
        Dim code As String = String.Empty
        Dim billName As String = String.Empty
        Dim billAddress As String = String.Empty
        ' The progress panel is reset before any database work, so the user sees 0 % and the
        ' source description while the SQL connection opens.
        IndexUpdateForm.panelIndex.Visible = True
        IndexUpdateForm.Refresh()
        IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
        IndexUpdateForm.lblTop.Font = New Drawing.Font("Courier New", 14, FontStyle.Regular)
        IndexUpdateForm.lblTop.Text = "Importing : SALES FROM SQL" & vbCrLf & "File Name : SALEFILE" & vbCrLf & "Data From : " & pathFrom & "\" & pathFromExt
        mainform.Refresh()
        IndexUpdateForm.lblCentre.Text = "0 %"
        IndexUpdateForm.ProgressBar1.Value = 0
        IndexUpdateForm.Refresh()


        Dim query As String = String.Empty

        conSql = New OleDbConnection
        ' The server's account is kept in App.config, not in the program.
        conSql.ConnectionString = "Provider=SQLOLEDB;Data Source=sqlhost.example\SQLEXPRESS;Initial Catalog=telrorex;uid=" & Configuration.ConfigurationManager.AppSettings("SqlImportPelneTraSaleUser") & ";password=" & Configuration.ConfigurationManager.AppSettings("SqlImportPelneTraSalePassword")
        ' conSql is not declared in this sub, so this opens the module-level connection. The
        ' Finally block closes it whether or not the import succeeds.
        conSql.Open()

        Dim cmd As New OleDbCommand
        cmd.Connection = conSql
        ' The constant column prt starts as 'NO' on every row and works as an in-memory processed
        ' flag. Only dtJain ever changes it; the SQL Server table is never updated.
        cmd.CommandText = "select 'NO'as prt,* from sales "
        Dim da As New OleDbDataAdapter(cmd)
        dtJain = New DataTable
        Dim conw As New OleDbConnection
        ' conw points at the application's own database through the module-level connectionString.
        ' It is opened and closed around each single command below.
        conw.ConnectionString = connectionString

        Try
            ' The whole table is loaded into dtJain at module level because
            ' SqlImportDis_pelneTra_Sale reads its line rows from the same in-memory table.
            da.Fill(dtJain)

            ' With zero rows Maximum becomes 0, but the loop body never runs, so the percentage
            ' division below is never reached.
            IndexUpdateForm.ProgressBar1.Maximum = dtJain.Rows.Count
            IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & dtJain.Rows.Count
            Dim flg As Integer = 0
            For Each dr As DataRow In dtJain.Rows
                ' A row becomes 'YES' only after SqlImportDis_pelneTra_Sale has inserted it as a
                ' line of an earlier row's invoice. This is how each invoice gets one header even
                ' though the sales table holds one row per item.
                If dr("prt") = "NO" Then

                    ' Only sale headers (type 'S') count as duplicates. An invoice already
                    ' imported in an earlier run is skipped here, and because its rows are never
                    ' marked, each of them repeats this lookup.
                    query = "select vcn from mdis where vcn=? and type='S'"

                    Dim dst As New DataSet
                    Dim dadp As New OleDbDataAdapter(query, conw)
                    ' Appending String.Empty turns a DBNull invoice number into an empty string
                    ' instead of passing DBNull to the parameter.
                    dadp.SelectCommand.Parameters.AddWithValue("@vcn", dr("invno") & String.Empty)
                    conw.Open()
                    dadp.Fill(dst, "mdis")
                    conw.Close()


                    If dst.Tables("mdis").Rows.Count = 0 Then
                        ' cash, credit and status are not locals of this sub, so these values also
                        ' stay set for any other code that reads them. Every imported header is
                        ' recorded as CASH with zero amounts.
                        credit = 0 : cash = 0
                        status = "CASH"
                        ' The same voucher number links the header to every line written by
                        ' SqlImportDis_pelneTra_Sale.
                        Dim vchno As Double = GetVoucherNo()
                        ' A non-blank GST number gets its own ledger, named and addressed from the
                        ' row. Otherwise the sale goes to the fixed code "2001", and the customer
                        ' name and address are kept on the header instead (see gene1 and gene3).
                        If Trim(dr("gstno") & String.Empty).Length > 0 Then
                            CreateLedger(dr("cname"), dr("cadd"), "", "", "C6", "AcName", "", "", "", dr("gstno"))
                            ' CreateLedger leaves the ledger's code in the module's Lid, which this
                            ' sub's local lid hides.
                            lid = DataTransferAll.Lid
                        Else
                            lid = "2001"
                        End If

                        'import master
                        cmd = New OleDbCommand
                        ' OLE DB binds each ? by position and ignores the @names. The AddWithValue
                        ' calls below must therefore stay in exactly the order of the column list,
                        ' and adding or moving a column means moving its parameter to match.
                        cmd.Connection = conw
                        cmd.CommandText = "Insert into mdis(type,codep,ccode,voucher,godwon,godwonto,amountp,amounte,amountt,ceby,cedt,cmby,cmdt,taxamo,itemdis,addis,bddis,addisamo,bddisamo,discount,othcode1,othamt1,otheffect1,othcode2,othamt2,otheffect2,othcode3,othamt3,otheffect3,round,cash,final," &
                            "ltype,account,status,mr,area,rout,duedays,transport,lrno,lrda,nocs,pm,book,orn,odate,remark1,remark2,remark3,remark4,isuedate,gene1,gene2,gene3,gene4,gene5,gene6,salun,taxun,tax,rfndexia,bedonp,assval,bedhed,bedp,beda,ecesshed,ecessp,ecessa,hecesshed,hecessp,hecessa,canc,uncheck,[date],vcn) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"

                        cmd.Parameters.AddWithValue("@type", "S")
                        cmd.Parameters.AddWithValue("@codep", lid)
                        cmd.Parameters.AddWithValue("@ccode", "")
                        cmd.Parameters.AddWithValue("@voucher", vchno)
                        cmd.Parameters.AddWithValue("@godwon", "A")
                        cmd.Parameters.AddWithValue("@godwonto", "")
                        cmd.Parameters.AddWithValue("@amountp", 0)
                        cmd.Parameters.AddWithValue("@amounte", 0)
                        cmd.Parameters.AddWithValue("@amountt", 0)

                        ' The creator and creation time are stored encrypted through EncryptData.
                        ' The modifier fields get the encrypted empty string rather than null.
                        cmd.Parameters.AddWithValue("@ceby", EncryptData(currentuserNAME))
                        cmd.Parameters.AddWithValue("@cedt", EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
                        cmd.Parameters.AddWithValue("@cmby", EncryptData(""))
                        cmd.Parameters.AddWithValue("@cmdt", EncryptData(""))
                        cmd.Parameters.AddWithValue("@taxamo", 0)
                        cmd.Parameters.AddWithValue("@itemdis", 0)
                        cmd.Parameters.AddWithValue("@addis", 0)
                        cmd.Parameters.AddWithValue("@bddis", 0)
                        cmd.Parameters.AddWithValue("@addisamo", 0)
                        cmd.Parameters.AddWithValue("@bddisamo", 0)
                        cmd.Parameters.AddWithValue("@discount", 0)
                        cmd.Parameters.AddWithValue("@othcode1", "")
                        cmd.Parameters.AddWithValue("@othamt1", 0)
                        cmd.Parameters.AddWithValue("@otheffect1", Setting.OthEffect1)
                        cmd.Parameters.AddWithValue("@othcode2", "")
                        cmd.Parameters.AddWithValue("@othamt2", 0)
                        cmd.Parameters.AddWithValue("@otheffect2", Setting.OthEffect2)
                        cmd.Parameters.AddWithValue("@othcode3", "")
                        cmd.Parameters.AddWithValue("@othamt3", 0)
                        cmd.Parameters.AddWithValue("@otheffect3", Setting.OthEffect3)
                        cmd.Parameters.AddWithValue("@round", 0)
                        cmd.Parameters.AddWithValue("@cash", cash)
                        cmd.Parameters.AddWithValue("@final", credit)
                        cmd.Parameters.AddWithValue("@ltype", "P")
                        cmd.Parameters.AddWithValue("@account", "Y")
                        cmd.Parameters.AddWithValue("@status", Trim(status))
                        cmd.Parameters.AddWithValue("@mr", "")
                        cmd.Parameters.AddWithValue("@area", "")
                        cmd.Parameters.AddWithValue("@rout", "")
                        cmd.Parameters.AddWithValue("@duedays", 0)
                        cmd.Parameters.AddWithValue("@transport", "")
                        cmd.Parameters.AddWithValue("@lrno", "")
                        ' lrda, odate and date all take the sales row's date. Convert.ToDateTime
                        ' throws on a null or unparsable value, which ends the whole import
                        ' through the Catch below.
                        cmd.Parameters.AddWithValue("@lrda", Convert.ToDateTime(dr("date")))
                        cmd.Parameters.AddWithValue("@nocs", 0)
                        cmd.Parameters.AddWithValue("@pm", "")
                        cmd.Parameters.AddWithValue("@book", "")
                        cmd.Parameters.AddWithValue("@orn", "")
                        cmd.Parameters.AddWithValue("@odate", Convert.ToDateTime(dr("date")))
                        cmd.Parameters.AddWithValue("@remark1", "")
                        cmd.Parameters.AddWithValue("@remark2", "")
                        cmd.Parameters.AddWithValue("@remark3", "")
                        cmd.Parameters.AddWithValue("@remark4", "")
                        ' isuedate gets only the current time of day, not a full date.
                        cmd.Parameters.AddWithValue("@isuedate", TimeOfDay)
                        ' Only sales under the fixed code carry the customer's name and address on
                        ' the header, because no ledger of their own was created for them.
                        If lid = "2001" Then
                            cmd.Parameters.AddWithValue("@gene1", dr("cname"))
                            cmd.Parameters.AddWithValue("@gene2", "")
                            cmd.Parameters.AddWithValue("@gene3", dr("cadd"))
                        Else
                            cmd.Parameters.AddWithValue("@gene1", "")
                            cmd.Parameters.AddWithValue("@gene2", "")
                            cmd.Parameters.AddWithValue("@gene3", "")
                        End If

                        cmd.Parameters.AddWithValue("@gene4", "")
                        cmd.Parameters.AddWithValue("@gene5", "")
                        cmd.Parameters.AddWithValue("@gene6", "")
                        ' The sale is LOCAL when the GST number is blank or starts with "08", and
                        ' CENTRAL when it starts with anything else; for example, "27..." gives
                        ' CENTRAL. SqlImportDis_pelneTra_Sale repeats the same test on each line
                        ' to choose between a CGST/SGST split and IGST.
                        If Trim(dr("gstno") & String.Empty).Length = 0 Or (Trim(dr("gstno") & String.Empty).Length > 0 AndAlso Mid(Trim(dr("gstno") & String.Empty), 1, 2) = "08") Then
                            cmd.Parameters.AddWithValue("@salun", "LOCAL")
                        ElseIf Trim(dr("gstno") & String.Empty).Length > 0 AndAlso Mid(Trim(dr("gstno") & String.Empty), 1, 2) <> "08" Then
                            cmd.Parameters.AddWithValue("@salun", "CENTRAL")
                        Else
                            cmd.Parameters.AddWithValue("@salun", "LOCAL")
                        End If
                        cmd.Parameters.AddWithValue("@taxun", "")
                        cmd.Parameters.AddWithValue("@tax", 0)
                        cmd.Parameters.AddWithValue("@rfndexia", 0)
                        cmd.Parameters.AddWithValue("@bedonp", 0)
                        cmd.Parameters.AddWithValue("@assval", 0)
                        cmd.Parameters.AddWithValue("@bedhed", 0)
                        cmd.Parameters.AddWithValue("@bedp", 0)
                        cmd.Parameters.AddWithValue("@beda", 0)
                        cmd.Parameters.AddWithValue("@ecesshed", 0)
                        cmd.Parameters.AddWithValue("@ecessp", 0)
                        cmd.Parameters.AddWithValue("@ecessa", 0)
                        cmd.Parameters.AddWithValue("@hecesshed", 0)
                        cmd.Parameters.AddWithValue("@hecessp", 0)
                        cmd.Parameters.AddWithValue("@hecessa", 0)
                        cmd.Parameters.AddWithValue("@canc", "N")
                        cmd.Parameters.AddWithValue("@uncheck", "N")
                        cmd.Parameters.AddWithValue("@date", Convert.ToDateTime(dr("date")))
                        ' vcn stores the source invoice number, which is the key the duplicate
                        ' lookup at the top of the loop searches on a later run.
                        cmd.Parameters.AddWithValue("@vcn", dr("invno"))
                        conw.Open()
                        ' Each header is committed on its own, with no transaction, so a failure
                        ' after this point leaves the header in mdis.
                        cmd.ExecuteNonQuery()
                        conw.Close()

                        ' The line import must follow the header insert and reuse its voucher and
                        ' party code so that every dis row matches this header. status is passed
                        ' upper-cased as the cash/credit marker written to each line, and mr, area
                        ' and rout are passed as empty strings.
                        SqlImportDis_pelneTra_Sale(vchno, dr("invno"), dr("date"), lid, UCase(status), "", "", "")

                    End If
                End If
                ' flg counts every row visited, whether or not it was skipped. For example, after
                ' 3 of 12 rows the label reads Math.Round(3 / 12 * 100, 0) = 25 %.
                flg = flg + 1
                IndexUpdateForm.ProgressBar1.Value = flg
                IndexUpdateForm.lblCentre.Text = Math.Round(flg / IndexUpdateForm.ProgressBar1.Maximum * 100, 0) & " %"
                IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & flg
                IndexUpdateForm.Refresh()
            Next
            MessageBox.Show("The import is complete!")
        Catch ex As Exception
            MsgBox(ex.ToString)
            MessageBox.Show("Import Failed, Please Select a Valid file")
        Finally
            ' Closing here also covers an exception thrown while conw was open between an Open and
            ' its matching Close above.
            conw.Close()
            conSql.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Writes one dis row for each dtJain row whose invno equals vcn, all under voucher vchno and
    ''' party lid, and marks each written row 'YES'. Errors are shown and swallowed, so the caller
    ''' carries on with its next row.
    ''' </summary>
    Sub SqlImportDis_pelneTra_Sale(ByVal vchno As Double, ByVal vcn As String, ByVal bdate As Date, ByVal lid As String, ByVal ch_cr As String, ByVal mr As String, ByVal area As String, ByVal rout As String)

        Dim conw As New OleDbConnection
        conw.ConnectionString = connectionString

        Try
            ' tm numbers the lines of this invoice starting from 1 and is stored in misc1.
            Dim tm As Integer = 1

            ' Single quotes in the invoice number are doubled for the DataTable filter, so O'12
            ' becomes invno='O''12'. The empty sort string keeps table order, which decides the
            ' line numbering in tm.
            For Each dr As DataRow In dtJain.Select("invno='" & Replace(vcn & String.Empty, "'", "''") & "'", "")

                ' tax and taxType are not locals, so CreateItem and the tax column below read the
                ' values set here. A gst of 18 gives tax 18 and type "T", while 0 gives "E".
                ' Math.Round rounds halves to even, so 12.5 becomes 12.
                tax = Math.Round(dr("gst"), 0)
                taxType = IIf(Val(tax) > 0, "T", "E")

                ' CreateItem must run before the insert, because the value written to the code
                ' column is read from itmCode, which CreateItem leaves set.
                CreateItem(dr("itemname"), "", Val(dr("mrp")), Val(dr("rate")), 0, taxType, tax, "OTHERS", dr("hsn"))

                Dim cmd As New OleDbCommand
                cmd.Connection = conw
                cmd.CommandText = "insert into dis (flg,flag,vcn,[date],voucher,codep,code,pack,qty,free,wtqty,htqty,lnqty,pcsqty,sed,mrp,rate,sfrate,disc1,discamo1,disc2,discamo2,svdis,svdis1,vdisamo,addis,bddis,addisamo,bddisamo,abcsamo,batch,exp,mfd,mfrmisc1,ssta,tax,sstaamo,rate_qty,rate_qty_dis,amount,ammmount,misc1,misc2,misc3,mfritem,godwon,clmamt,clmqty,rem1,rem2,rem3,rem4,sph,cyl,axis,addd,bedonp,assval,bedp,beda,ecessp,ecessa,hecessp,hecessa,exiamo,mr,area,rout,challan,uncheck,igstp,igstt,cgstp,cgstt,sgstp,sgstt) " &
                                 " values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"

                cmd.Parameters.AddWithValue("@flg", "G")
                cmd.Parameters.AddWithValue("@flag", "9")
                cmd.Parameters.AddWithValue("@vcn", vcn)
                cmd.Parameters.AddWithValue("@Date", Convert.ToDateTime(bdate))
                cmd.Parameters.AddWithValue("@voucher", vchno)
                cmd.Parameters.AddWithValue("@codep", lid)
                cmd.Parameters.AddWithValue("@code", Val(itmCode))
                cmd.Parameters.AddWithValue("@pack", 1)
                cmd.Parameters.AddWithValue("@qty", Val(dr("qty")))
                cmd.Parameters.AddWithValue("@free", 0)
                cmd.Parameters.AddWithValue("@wtQty", 0)
                cmd.Parameters.AddWithValue("@htQty", 0)
                cmd.Parameters.AddWithValue("@lnQty", 0)
                cmd.Parameters.AddWithValue("@pcsQty", 0)
                cmd.Parameters.AddWithValue("@sed", 0)
                cmd.Parameters.AddWithValue("@mrp", Val(dr("mrp")))
                cmd.Parameters.AddWithValue("@Rate", Val(dr("rate")))
                cmd.Parameters.AddWithValue("@sfRate", 0)
                cmd.Parameters.AddWithValue("@disc1", 0)
                cmd.Parameters.AddWithValue("@discamo1", 0)
                cmd.Parameters.AddWithValue("@disc2", 0)
                cmd.Parameters.AddWithValue("@discamo2", 0)
                cmd.Parameters.AddWithValue("@svdis", 0)
                cmd.Parameters.AddWithValue("@svdis1", 0)
                cmd.Parameters.AddWithValue("@vdisamo", 0)
                cmd.Parameters.AddWithValue("@addis", 0)
                cmd.Parameters.AddWithValue("@bddis", 0)
                cmd.Parameters.AddWithValue("@addisamo", 0)
                cmd.Parameters.AddWithValue("@bddisamo", 0)
                cmd.Parameters.AddWithValue("@abcsamo", 0)
                cmd.Parameters.AddWithValue("@batch", Trim(dr("batch") & String.Empty))
                ' Expiry and manufacture dates are both set to today; no sales column is read for
                ' them.
                cmd.Parameters.AddWithValue("@exp", Convert.ToDateTime(Today.Date))
                cmd.Parameters.AddWithValue("@mfd", Convert.ToDateTime(Today.Date))
                cmd.Parameters.AddWithValue("@mfrmisc1", Trim(ch_cr))
                cmd.Parameters.AddWithValue("@ssta", 0)
                ' The tax column joins the type with "ES", giving "TES" for taxed items and "EES"
                ' for exempt ones.
                cmd.Parameters.AddWithValue("@tax", taxType & "ES")
                cmd.Parameters.AddWithValue("@sstaamo", 0)
                ' The gross amount goes to both rate_qty columns and netamo goes to both amount
                ' columns, matching the zero discount fields above.
                cmd.Parameters.AddWithValue("@rate_qty", dr("amount"))
                cmd.Parameters.AddWithValue("@rate_qty_dis", dr("amount"))
                cmd.Parameters.AddWithValue("@amount", dr("netamo"))
                cmd.Parameters.AddWithValue("@ammmount", dr("netamo"))
                cmd.Parameters.AddWithValue("@misc1", tm)
                cmd.Parameters.AddWithValue("@misc2", 1)
                cmd.Parameters.AddWithValue("@misc3", currentuserID)
                cmd.Parameters.AddWithValue("@mfritem", "A")
                cmd.Parameters.AddWithValue("@godwon", "A")
                cmd.Parameters.AddWithValue("@clmamt", 0)
                cmd.Parameters.AddWithValue("@clmqty", 0)
                cmd.Parameters.AddWithValue("@rem1", "")
                cmd.Parameters.AddWithValue("@rem2", "")
                cmd.Parameters.AddWithValue("@rem3", "")
                cmd.Parameters.AddWithValue("@rem4", "")
                cmd.Parameters.AddWithValue("@sph", "")
                cmd.Parameters.AddWithValue("@cyl", "")
                cmd.Parameters.AddWithValue("@axis", "")
                cmd.Parameters.AddWithValue("@addd", "")
                cmd.Parameters.AddWithValue("@bedonp", 0)
                cmd.Parameters.AddWithValue("@assval", 0)
                cmd.Parameters.AddWithValue("@bedp", 0)
                cmd.Parameters.AddWithValue("@beda", 0)
                cmd.Parameters.AddWithValue("@ecessp", 0)
                cmd.Parameters.AddWithValue("@ecessa", 0)
                cmd.Parameters.AddWithValue("@hecessp", 0)
                cmd.Parameters.AddWithValue("@hecessa", 0)
                cmd.Parameters.AddWithValue("@exiamo", 0)
                cmd.Parameters.AddWithValue("@mr", "")
                cmd.Parameters.AddWithValue("@area", "")
                cmd.Parameters.AddWithValue("@rout", "")
                cmd.Parameters.AddWithValue("@challan", "")
                cmd.Parameters.AddWithValue("@uncheck", "N")
                ' gst here is the unrounded rate from the row, so the split can differ from the
                ' rounded tax above. For example, 18 gives 9 and 9, 5 gives 2.5 and 2.5, and 12.5
                ' gives 6.25 each. Val of a blank or null value yields 0, which leaves both halves
                ' at 0.
                Dim gst As Double = Val(dr("gst") & String.Empty), sgstp As Double = 0, cgstp As Double = 0
                If gst > 0 Then
                    sgstp = Math.Round(gst / 2, 2)
                    cgstp = Math.Round(gst / 2, 2)
                End If
                ' A blank GST number, or one starting with "08", stores the halves as CGST and
                ' SGST; any other number stores the full rate as IGST. In every branch the tax
                ' amount columns are 0.
                If Trim(dr("gstno") & String.Empty).Length = 0 Or (Trim(dr("gstno") & String.Empty).Length > 0 AndAlso Mid(Trim(dr("gstno") & String.Empty), 1, 2) = "08") Then
                    cmd.Parameters.AddWithValue("@igstp", 0)
                    cmd.Parameters.AddWithValue("@igstt", 0)
                    cmd.Parameters.AddWithValue("@cgstp", cgstp)
                    cmd.Parameters.AddWithValue("@cgstt", 0)
                    cmd.Parameters.AddWithValue("@sgstp", sgstp)
                    cmd.Parameters.AddWithValue("@sgstt", 0)
                ElseIf (Trim(dr("gstno") & String.Empty).Length > 0 AndAlso Mid(Trim(dr("gstno") & String.Empty), 1, 2) <> "08") Then
                    cmd.Parameters.AddWithValue("@igstp", gst)
                    cmd.Parameters.AddWithValue("@igstt", 0)
                    cmd.Parameters.AddWithValue("@cgstp", 0)
                    cmd.Parameters.AddWithValue("@cgstt", 0)
                    cmd.Parameters.AddWithValue("@sgstp", 0)
                    cmd.Parameters.AddWithValue("@sgstt", 0)
                Else
                    cmd.Parameters.AddWithValue("@igstp", 0)
                    cmd.Parameters.AddWithValue("@igstt", 0)
                    cmd.Parameters.AddWithValue("@cgstp", cgstp)
                    cmd.Parameters.AddWithValue("@cgstt", 0)
                    cmd.Parameters.AddWithValue("@sgstp", sgstp)
                    cmd.Parameters.AddWithValue("@sgstt", 0)
                End If

                ' Each line is its own command with no transaction, so if one fails, the invoice's
                ' earlier lines stay written.
                conw.Open()
                cmd.ExecuteNonQuery()
                conw.Close()
                ' The flag is set only after the insert succeeds, and it changes just a field
                ' value, so the caller's For Each over the same rows keeps running. If an insert
                ' fails, that row and the rest of the invoice stay 'NO'. When the outer loop
                ' reaches them, the mdis lookup finds the header and skips them.
                dr("prt") = "YES"
                tm = tm + 1

            Next


        Catch ex As Exception
            ' Showing the error and returning lets the caller move on to its next row and still
            ' report the import as complete at the end.
            MsgBox(ex.ToString)
        Finally
            conw.Close()
        End Try
    End Sub

End Module
