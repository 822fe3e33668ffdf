' Imports item masters and sale lines from XML exports into the OleDb database. T7XML_Items_Import
' patches the item export file on disk and loads it into a DataSet. For each STOCKITEM row whose
' name is not yet in items.billname, it fills the fields of itemeditform and calls itemaddd,
' showing progress on IndexUpdateForm. T7XML_ImportDis_Sale takes a DataSet that is already loaded
' and writes one dis row per inventory entry of a voucher. It calls CreateItem before each insert
' and reads the module-level itmCode afterwards.
Imports System.Data.OleDb

Partial Module DataTransferAll

    Public Sub T7XML_Items_Import()

        Dim cmd As New OleDbCommand
        Dim cmd1 As New OleDbCommand

        Dim da As New OleDbDataAdapter

        Dim dr As DataRow
        Dim ds As New DataSet
        Dim ds1 As New DataSet

        Dim pathToXml As String = String.Empty

        ' The whole path is uppercased first because Replace compares case-sensitively by default,
        ' so "MASTER" matches however the name was typed. For example, C:\data\Master.xml becomes
        ' C:\DATA\iMaster.XML. Every occurrence is replaced, including any in folder names.
        pathToXml = Replace(UCase(pathFrom), "MASTER", "iMaster")
        If System.IO.File.Exists(pathToXml) = True Then
            ' These four rewrites overwrite the export file on disk and run again on every import.
            ' "&amp;" is deleted rather than decoded, so ampersands disappear from imported names.
            My.Computer.FileSystem.WriteAllText(pathToXml, My.Computer.FileSystem.ReadAllText(pathToXml).Replace("&amp;", ""), False)
            ' Only the literal element tags <NAME> and </NAME> match here. An attribute written as
            ' NAME="..." does not match, so a column named "name" can still come from such an
            ' attribute.
            My.Computer.FileSystem.WriteAllText(pathToXml, My.Computer.FileSystem.ReadAllText(pathToXml).Replace("<NAME>", "<NAMEA>"), False)
            My.Computer.FileSystem.WriteAllText(pathToXml, My.Computer.FileSystem.ReadAllText(pathToXml).Replace("</NAME>", "</NAMEA>"), False)
            ' "&#4;" refers to a control character that XML 1.0 does not allow, and XmlReader
            ' rejects it. It is stripped before parsing.
            My.Computer.FileSystem.WriteAllText(pathToXml, My.Computer.FileSystem.ReadAllText(pathToXml).Replace("&#4;", ""), False)

            Dim reader As Xml.XmlReader = Nothing
            ' If the first parse throws, the reader is closed and the same file is parsed once
            ' more. A failure on that second attempt is not caught inside this Sub.
            Try
                reader = Xml.XmlReader.Create(pathToXml)
                ds.ReadXml(reader)
            Catch ex As Exception
                If reader IsNot Nothing Then reader.Close()
                reader = Xml.XmlReader.Create(pathToXml)
                ds.ReadXml(reader)
            Finally
                If reader IsNot Nothing Then reader.Close()
            End Try
            IndexUpdateForm.panelIndex.Visible = True
            IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
            IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
            IndexUpdateForm.lblTop.Text = "Transfer  : ITEM MASTER" & vbCrLf & "File Name : XML" & vbCrLf & "Data From : " & pathToXml
            IndexUpdateForm.Refresh()

            mainform.Refresh()
            IndexUpdateForm.Refresh()
            IndexUpdateForm.ProgressBar1.Value = 0
            Dim con As New OleDbConnection
            con.ConnectionString = connectionString
            con.Open()
            Try
                ' DataSet.Tables looks up names case-insensitively, so "STOCKITEM" here and
                ' "stockitem" below find the same table. If the table is missing, the exception
                ' goes to the Catch below, which shows it in a message box.
                IndexUpdateForm.ProgressBar1.Maximum = ds.Tables("STOCKITEM").Rows.Count
                IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & ds.Tables("STOCKITEM").Rows.Count
                ' The global anychangeindata flag is set to "Yes" before any row is processed, so
                ' it is set even if no item is added.
                anychangeindata = "Yes"
                ShadowForm.Close()
                ShadowForm.Show()
                itemeditform.meLoadFrom = mainform.Name
                itemeditform.meLoadAs = "itemadd"
                ShadowForm.ShadoAlign(itemeditform)

                itemeditform.txtContinue.Focus()
                itemeditform.Refresh()
                ' The edit form is disabled while the loop fills its text boxes, so the user
                ' cannot type into it during the import.
                itemeditform.Enabled = False
                Dim i5 As Integer = ds.Tables("stockitem").Rows.Count - 1
                Dim ij6 As Integer
                For ij6 = 0 To i5
                    dr = ds.Tables("stockitem").Rows(ij6)

                    If dr("name").ToString.Length > 0 Then
                        Dim cmd2 As New OleDbCommand
                        cmd2.Connection = con
                        ' The lookup uses the uppercased name, which is the same form later
                        ' written to txtItemName. A row is added only when no item with that
                        ' billname exists, so running the import again skips items that are
                        ' already stored.
                        cmd2.CommandText = "SELECT CODE from items where billname=? "
                        cmd2.Parameters.AddWithValue("@lname", UCase(dr("name")))
                        Dim ds2 As New DataSet
                        Dim da2 As New OleDbDataAdapter(cmd2)
                        da2.Fill(ds2, "ledger")
                        If ds2.Tables("ledger").Rows.Count = 0 Then
                            ' The item code is taken directly from stockitem_id in the XML, and
                            ' the barcode is left empty.
                            itemeditform.txtCode.Text = dr("stockitem_id")
                            itemeditform.txtBarcode.Text = String.Empty
                            itemeditform.txtItemName.Text = UCase(dr("name") & String.Empty)
                            itemeditform.txtPacking.Text = dr("baseunits") & String.Empty
                            itemeditform.txtUnit.Text = dr("baseunits") & String.Empty
                            itemeditform.txtConversion.Text = "0"
                            ' When GstApply is "N", VAT rates are used: rateofvat if it is
                            ' positive, otherwise a rate parsed from the category text.
                            If setting.GstApply = "N" Then
                                If Val(dr("rateofvat") & String.Empty) > 0 Then
                                    itemeditform.txtSalVat.Text = dr("rateofvat")
                                    itemeditform.txtPurVat.Text = dr("rateofvat")
                                Else

                                    Try
                                        ' Example: a category of "Vat 12.5%" splits on "Vat" into
                                        ' " 12.5%", then on "%" into " 12.5", and Val gives 12.5.
                                        ' If the category has no "Vat", index 1 does not exist,
                                        ' the call throws, and both rates become "0".
                                        itemeditform.txtSalVat.Text = Val(Split(Split(dr("category"), "Vat")(1), "%")(0))
                                        itemeditform.txtPurVat.Text = Val(Split(Split(dr("category"), "Vat")(1), "%")(0))
                                    Catch ex As Exception
                                        itemeditform.txtSalVat.Text = "0"
                                        itemeditform.txtPurVat.Text = "0"
                                    End Try

                                End If

                            Else
                                Try
                                    If Val(dr("basicrateofexcise") & String.Empty) > 0 Then
                                        ' IGST is twice basicrateofexcise, and SGST and CGST each
                                        ' take the value as is. For example, 9 gives IGST 18, SGST
                                        ' 9 and CGST 9.
                                        itemeditform.txtIGSt.Text = Val(dr("basicrateofexcise") & String.Empty) + Val(dr("basicrateofexcise") & String.Empty)
                                        itemeditform.txtSgst.Text = dr("basicrateofexcise")
                                        itemeditform.txtCgst.Text = dr("basicrateofexcise")

                                    Else
                                        itemeditform.txtIGSt.Text = "0"
                                        itemeditform.txtSgst.Text = "0"
                                        itemeditform.txtCgst.Text = "0"
                                    End If

                                Catch ex As Exception
                                    itemeditform.txtIGSt.Text = "0"
                                    itemeditform.txtSgst.Text = "0"
                                    itemeditform.txtCgst.Text = "0"
                                End Try
                                ' The GST type follows only from the IGST value: a value above
                                ' zero means "Taxable", and zero (also the value set after a parse
                                ' failure) means "Exempted".
                                If Val(itemeditform.txtIGSt.Text) > 0 Then
                                    itemeditform.txtGstType.Text = "Taxable"
                                Else
                                    itemeditform.txtGstType.Text = "Exempted"
                                End If
                            End If
                            Try
                                If Trim(dr("openingbalance") & String.Empty).Length > 0 Then
                                    ' Only the first space-separated token is used. For example,
                                    ' "25 Nos" gives 25. Text that Val cannot read gives 0.
                                    itemeditform.myOpening = Val(Split(Trim(dr("openingbalance") & String.Empty), " ")(0))
                                End If
                            Catch ex As Exception
                                itemeditform.myOpening = 0
                            End Try

                            ' All prices and the nine rate columns start at 0.00, because the XML
                            ' supplies no rates.
                            itemeditform.txtMRP.Text = "0.00"
                            itemeditform.txtPRate.Text = "0.00"
                            itemeditform.txtRateA.Text = "0.00"
                            itemeditform.txtRateB.Text = "0.00"
                            itemeditform.txtRateC.Text = "0.00"
                            itemeditform.txtRateD.Text = "0.00"
                            itemeditform.txtRateE.Text = "0.00"
                            itemeditform.txtRateF.Text = "0.00"
                            itemeditform.txtRateG.Text = "0.00"
                            itemeditform.txtRateH.Text = "0.00"
                            itemeditform.txtRateI.Text = "0.00"
                            itemeditform.myGroupCode = CreateGroupCateg(dr("parent"), "GROUP")

                            itemeditform.txtGroup.Text = dr("parent") & String.Empty
                            itemeditform.Refresh()
                            ' Every field, including myGroupCode and myOpening, is set before
                            ' itemaddd is called. Changing this order would change what itemaddd
                            ' reads from the form.
                            itemeditform.itemaddd()
                            itemeditform.alignlabeltextbox()
                            itemeditform.Refresh()
                        End If
                    End If
                    ' Progress advances for every row, including rows skipped because the name is
                    ' empty or already exists, so the bar ends at its maximum.
                    IndexUpdateForm.ProgressBar1.Value = ij6 + 1
                    ' Example: at row 50 of 200 this shows 25 %. The last row shows n/n, so
                    ' the display reaches 100 %.
                    IndexUpdateForm.lblCentre.Text = Math.Round(((ij6 + 1) / IndexUpdateForm.ProgressBar1.Maximum) * 100, 0) & " %"
                    IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & (ij6 + 1)
                    IndexUpdateForm.Refresh()
                Next
                ' These forms are closed when the loop finishes, and also after an exception.
                itemeditform.Close()
                ShadowForm.Close()
            Catch ex As Exception
                MsgBox(ex.ToString)
                itemeditform.Close()
                ShadowForm.Close()

            End Try
            ' The connection is opened only after the XML has been parsed. It is closed here
            ' whether the loop finished or threw.
            con.Close()
        End If
        ' These resets also run when the export file does not exist, so the progress bar is always
        ' left at 0.
        mainform.Refresh()
        IndexUpdateForm.Refresh()
        IndexUpdateForm.ProgressBar1.Value = 0
    End Sub

    ''' <summary>
    ''' Returns True if at least one dis row was inserted, otherwise False, including when the
    ''' voucher has no entries or the first insert fails. Rows are matched on vchT, and vchno is
    ''' stored as the voucher number.
    ''' </summary>
    Public Function T7XML_ImportDis_Sale(ByVal ds As DataSet, ByVal vchno As Double, ByVal vcn As String, ByVal vchT As String, ByVal bdate As Date, ByVal lid As String, ByVal ch_cr As String, ByVal mr As String, ByVal area As String, ByVal rout As String) As Boolean


        Dim bulk As Boolean = False
        Dim con As New OleDbConnection
        con.ConnectionString = connectionString
        con.Open()
        Try
            Dim i9 As Integer = 1
            ' amountT, amountE and iDis are module-level values. They are reset here and again at
            ' the start of each entry, so every entry starts from the same values.
            amountT = 0
            amountE = 0
            iDis = 0

            ' Select returns the entries whose voucher_id equals vchT. With no matches, the loop
            ' does not run and bulk stays False.
            Dim dr() As DataRow = ds.Tables("allInventoryEntries.List").Select("voucher_id='" & vchT & "'")
            For Each dr1 As DataRow In dr
                ' Every entry is created and inserted with a fixed tax of 5 and type "T". Both
                ' values are read again when the insert parameters are built.
                tax = 5
                taxType = "T"
                iDis = 0
                amountT = 0
                amountE = 0
                CreateItem(dr1("stockItemName"), "", 0, 0, 0, taxType, tax, "OTHERS", "")
                Dim cmd As New OleDbCommand
                cmd.Connection = con
                ' OleDb binds each ? placeholder by position and ignores the parameter names. The
                ' AddWithValue calls below must therefore stay in exactly the order of the column
                ' list.
                cmd.CommandText = "insert into dis (flg,flag,vcn,[date],voucher,codep,code,pack,qty,free,wtqty,htqty,lnqty,pcsqty,sed,mrp,rate,sfrate,disc1,discamo1,disc2,discamo2,svdis,svdis1,vdisamo,addis,bddis,addisamo,bddisamo,abcsamo,batch,exp,mfd,mfrmisc1,ssta,tax,sstaamo,rate_qty,rate_qty_dis,amount,ammmount,misc1,misc2,misc3,mfritem,godwon,clmamt,clmqty,rem1,rem2,rem3,rem4,sph,cyl,axis,addd,bedonp,assval,bedp,beda,ecessp,ecessa,hecessp,hecessa,exiamo,mr,area,rout,challan,uncheck)  values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                cmd.Parameters.AddWithValue("@flg", "G")
                cmd.Parameters.AddWithValue("@flag", "9")
                cmd.Parameters.AddWithValue("@vcn", vcn)
                cmd.Parameters.AddWithValue("@Date", Convert.ToDateTime(bdate))
                cmd.Parameters.AddWithValue("@voucher", vchno)
                cmd.Parameters.AddWithValue("@codep", lid)
                ' itmCode is not local. Its value is read right after the CreateItem call above,
                ' and Val turns it into a number, giving 0 for text that is not numeric.
                cmd.Parameters.AddWithValue("@code", Val(itmCode))
                cmd.Parameters.AddWithValue("@pack", 1)
                ' A missing billedqty becomes a quantity of 1. Val keeps a leading number, so "5
                ' Nos" gives 5.
                If IsDBNull(dr1("billedqty")) = False Then
                    cmd.Parameters.AddWithValue("@qty", Val(dr1("billedqty")))
                Else
                    cmd.Parameters.AddWithValue("@qty", 1)
                End If
                cmd.Parameters.AddWithValue("@free", 0)
                cmd.Parameters.AddWithValue("@wtQty", 0)
                cmd.Parameters.AddWithValue("@htQty", 0)
                cmd.Parameters.AddWithValue("@lnQty", 0)
                cmd.Parameters.AddWithValue("@pcsQty", 0)
                cmd.Parameters.AddWithValue("@sed", 0)
                cmd.Parameters.AddWithValue("@mrp", 0)
                If IsDBNull(dr1("rate")) = False Then
                    ' The rate text is cut at the first "/", so "100.00/Nos" gives 100. With no
                    ' rate, the line amount is stored as the rate.
                    cmd.Parameters.AddWithValue("@Rate", Val(Split(dr1("rate"), "/")(0)))
                Else
                    cmd.Parameters.AddWithValue("@Rate", Val(dr1("amount") & String.Empty))
                End If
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
                cmd.Parameters.AddWithValue("@batch", "")
                cmd.Parameters.AddWithValue("@exp", DBNull.Value)
                cmd.Parameters.AddWithValue("@mfd", DBNull.Value)
                cmd.Parameters.AddWithValue("@mfrmisc1", Trim(ch_cr))
                cmd.Parameters.AddWithValue("@ssta", tax)
                ' With taxType "T", the tax column receives "TES".
                cmd.Parameters.AddWithValue("@tax", taxType & "ES")
                cmd.Parameters.AddWithValue("@sstaamo", 0)
                cmd.Parameters.AddWithValue("@rate_qty", 0)
                cmd.Parameters.AddWithValue("@rate_qty_dis", 0)
                cmd.Parameters.AddWithValue("@amount", Val(dr1("amount") & String.Empty))
                cmd.Parameters.AddWithValue("@ammmount", 0)
                ' i9 numbers the lines within the voucher as 1, 2, 3 and so on. It advances only
                ' after a successful insert.
                cmd.Parameters.AddWithValue("@misc1", i9)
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
                cmd.Parameters.AddWithValue("@mr", mr)
                cmd.Parameters.AddWithValue("@area", area)
                cmd.Parameters.AddWithValue("@rout", rout)
                cmd.Parameters.AddWithValue("@challan", "")
                cmd.Parameters.AddWithValue("@uncheck", "N")
                ' The inserts do not share a transaction. If an insert throws, the rows already
                ' written stay in the table, and bulk reports whether any were written.
                cmd.ExecuteNonQuery()
                bulk = True
                i9 = i9 + 1
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        ' The connection is closed after the Catch, so it is released even when an insert fails.
        con.Close()
        T7XML_ImportDis_Sale = bulk
    End Function
End Module
