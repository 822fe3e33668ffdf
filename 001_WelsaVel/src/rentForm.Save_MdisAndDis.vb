' Saves a rental booking from this form into two tables: one header row in mdis, built from the
' form's totals, customer fields and audit stamps, and detail rows in dis, built from the DGV
' grid. Save_Mdis settles the entry number and shares it through myEntryNo. For a new booking it
' fetches a fresh number. Save_Dis writes that number into every detail row's vcn, so the header
' save has to come first. Both commands use OleDb positional ? markers, so parameters bind in the
' order they are added and their names are ignored.
Imports System.Data.OleDb

Partial Public Class rentForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the header insert from form text boxes and form-level state. The audit fields ceby,
    ''' cedt, cmby and cmdt pass through EncryptDecrypt.EncryptData, so they hold the encrypted text
    ''' of names and timestamps.
    ''' </summary>
    Private Sub Save_Mdis()
        ' Defaults the creator and creation time to the current user and now when none were
        ' loaded. These are only read in the edit branch below, where they become ceby and cedt.
        If myEntryby Is Nothing Then myEntryby = currentuserNAME
        If myEntryDate Is Nothing Then myEntryDate = Format(Now, "dd-MM-yyyy HH:mm:ss")
        ' Only a new Booking asks GetNewBillNo for a fresh number. In every other case myEntryNo
        ' keeps its loaded value, so an edited entry retains its number.
        If meLoadAs = "new" And txtTask.Text = "Booking" Then
            myEntryNo = GetNewBillNo(myMdisType, True, "no", "")

        End If

        ' In VB, comparing a String with = Nothing is also true for "", so a null code becomes an
        ' empty string and the parameter never carries Nothing. The next line does the same
        ' through Is Nothing.
        If myCustCode = Nothing Then myCustCode = String.Empty
        If myMrCode Is Nothing Then myMrCode = String.Empty
        ' The connection opens before Try, so an Open failure skips the Finally. Once the
        ' connection is open, the Finally closes it on every path and lets exceptions from the
        ' insert reach the caller.
        Dim cn As New OleDbConnection() : cn.ConnectionString = connectionString : cn.Open()
        Try
        Dim cm As New OleDbCommand() : cm.Connection = cn
        ' The column order here must match the order of the AddWithValue calls below exactly,
        ' because OleDb binds ? markers by position. By that order, the final calls named @canc,
        ' @date and @vcn fill canc, chdate and challan.
        cm.CommandText = "Insert into mdis(type,codep,ccode,voucher,godwon,godwonto,amountp,amounte,amountt,ceby,cedt,cmby,cmdt,taxamo,itemdis,addis,bddis,addisamo,bddisamo,discount,othcode1,othamt1,otheffect1,othcode2,othamt2,otheffect2,othcode3,othamt3,otheffect3,round,cash,final,ltype,account,status,mr,area,rout,duedays,transport,lrno,lrda,nocs,pm,book,orn,odate,remark1,remark2,remark3,remark4,isuedate,gene1,gene2,gene3,gene4,gene5,gene6,salun,taxun,tax,rfndexia,bedonp,assval,bedhed,bedp,beda,ecesshed,ecessp,ecessa,hecesshed,hecessp,hecessa,canc,chdate,challan) " &
        " values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"

        cm.Parameters.AddWithValue("@type", (myMdisType))
        cm.Parameters.AddWithValue("@codep", (myPartyCode))
        cm.Parameters.AddWithValue("@ccode", (myCustCode))
        cm.Parameters.AddWithValue("@voucher", (myVoucherNo))
        cm.Parameters.AddWithValue("@godwon", ("A"))
        cm.Parameters.AddWithValue("@godwonto", (""))
        ' Val reads the leading number of the text and yields 0 for blank or non-numeric input.
        ' For example, "1250.50" gives 1250.5 and "abc" gives 0, so empty boxes never throw here.
        cm.Parameters.AddWithValue("@amountp", Val(txtSubTotal.Text))
        cm.Parameters.AddWithValue("@amounte", 0)
        cm.Parameters.AddWithValue("@amountt", 0)
        ' A new entry records the current user and time as creator and stores encrypted empty
        ' strings as modifier. An edit keeps the original creator and date from myEntryby and
        ' myEntryDate and stamps the current user and time as modifier. Times are stored as
        ' dd-MM-yyyy HH:mm:ss text.
        If meLoadAs = "new" Then
            cm.Parameters.AddWithValue("@ceby", (EncryptDecrypt.EncryptData(currentuserNAME)))
            cm.Parameters.AddWithValue("@cedt", (EncryptDecrypt.EncryptData((Format(Now, "dd-MM-yyyy HH:mm:ss")))))
            cm.Parameters.AddWithValue("@cmby", (EncryptDecrypt.EncryptData("")))
            cm.Parameters.AddWithValue("@cmdt", (EncryptDecrypt.EncryptData("")))
        Else
            cm.Parameters.AddWithValue("@ceby", (EncryptDecrypt.EncryptData((myEntryby))))
            cm.Parameters.AddWithValue("@cedt", (EncryptDecrypt.EncryptData((myEntryDate))))
            cm.Parameters.AddWithValue("@cmby", (EncryptDecrypt.EncryptData((currentuserNAME))))
            cm.Parameters.AddWithValue("@cmdt", (EncryptDecrypt.EncryptData((Format(Now, "dd-MM-yyyy HH:mm:ss")))))
        End If

        cm.Parameters.AddWithValue("@taxamo", 0)
        cm.Parameters.AddWithValue("@itemdis", 0)
        cm.Parameters.AddWithValue("@addis", Val(txtDisPer.Text))
        cm.Parameters.AddWithValue("@bddis", 0)
        cm.Parameters.AddWithValue("@addisamo", Val(txtDisAmo.Text))
        cm.Parameters.AddWithValue("@bddisamo", 0)
        cm.Parameters.AddWithValue("@discount", 0)
        cm.Parameters.AddWithValue("@othcode1", (""))
        cm.Parameters.AddWithValue("@othamt1", Val(txtSecurity.Text))
        cm.Parameters.AddWithValue("@otheffect1", IIf(checked.Checked = True, "Y", "N"))
        cm.Parameters.AddWithValue("@othcode2", (""))
        cm.Parameters.AddWithValue("@othamt2", 0)
        cm.Parameters.AddWithValue("@otheffect2", (setting.OthEffect2))

        ' A SPLIT status stores an empty otheffect3, and any other status takes
        ' setting.OthEffect3. othcode3 and othamt3 are identical in both branches.
        If Trim(txtStatus.Text) = "SPLIT" Then
            cm.Parameters.AddWithValue("@othcode3", ("")) : cm.Parameters.AddWithValue("@othamt3", 0) : cm.Parameters.AddWithValue("@otheffect3", (""))
        Else
            cm.Parameters.AddWithValue("@othcode3", ("")) : cm.Parameters.AddWithValue("@othamt3", 0) : cm.Parameters.AddWithValue("@otheffect3", setting.OthEffect3)
        End If
        cm.Parameters.AddWithValue("@round", CDbl(myRoundOff))
        ' Net 0 with advance 250.5 gives cash Math.Round(250.5, 0) = 250, because the default
        ' rounds a midpoint to even, and final 0. Net 1499.6 with advance 0 gives cash 0 and final
        ' 1500. Net 1499.6 with advance 500.4 gives cash 500.4 unrounded and final 1500.
        If Val(txtNetAmount.Text) = 0 Then
            cm.Parameters.AddWithValue("@cash", Math.Round(Val(txtAdvance.Text), 0))
            cm.Parameters.AddWithValue("@final", 0)
        ElseIf Val(txtAdvance.Text) = 0 Then
            cm.Parameters.AddWithValue("@cash", 0)
            cm.Parameters.AddWithValue("@final", Math.Round(Val(txtNetAmount.Text), 0))
        Else
            cm.Parameters.AddWithValue("@cash", (Val(txtAdvance.Text)))
            cm.Parameters.AddWithValue("@final", Math.Round(Val(txtNetAmount.Text), 0))
        End If
        cm.Parameters.AddWithValue("@ltype", (IIf(checked.Checked = False, "P", "I")))
        ' The parameter is named accout but fills the account column by position, since names play
        ' no part in binding.
        cm.Parameters.AddWithValue("@accout", ("N"))
        cm.Parameters.AddWithValue("@status", (Trim(txtStatus.Text)))
        cm.Parameters.AddWithValue("@mr", (myMrCode))
        cm.Parameters.AddWithValue("@area", (""))
        cm.Parameters.AddWithValue("@rout", (""))
        cm.Parameters.AddWithValue("@duedays", 0)

        cm.Parameters.AddWithValue("@transport", (""))
        cm.Parameters.AddWithValue("@lrno", (""))
        ' Convert.ToDateTime throws if txtEntryDate does not hold a parsable date. The same entry
        ' date also fills odate and chdate further down.
        cm.Parameters.AddWithValue("@lrda", Convert.ToDateTime(txtEntryDate.Text))
        cm.Parameters.AddWithValue("@nocs", 0)
        cm.Parameters.AddWithValue("@pm", (""))
        cm.Parameters.AddWithValue("@book", (""))
        cm.Parameters.AddWithValue("@orn", (""))

        cm.Parameters.AddWithValue("@odate", Convert.ToDateTime(txtEntryDate.Text))
        cm.Parameters.AddWithValue("@remark1", (mySt))
        cm.Parameters.AddWithValue("@remark2", (txtRemark.Text))
        cm.Parameters.AddWithValue("@remark3", (""))
        cm.Parameters.AddWithValue("@remark4", (""))

        ' The book time is stamped with the current time of day only when it is empty, so an entry
        ' that already has one keeps it on re-save.
        If myBookTime = String.Empty = True AndAlso myBookTime.Length = 0 Then
            myBookTime = TimeOfDay
        End If
        cm.Parameters.AddWithValue("@isuedate", (myBookTime))

        ' Only gene1 to gene3 carry form text. The remaining generic and tax-style columns down to
        ' hecessa are fixed zeros or empty strings.
        cm.Parameters.AddWithValue("@gene1", (txtPatName.Text))
        cm.Parameters.AddWithValue("@gene2", (txtMobile.Text))
        cm.Parameters.AddWithValue("@gene3", (txtAddPat.Text))
        cm.Parameters.AddWithValue("@gene4", (""))
        cm.Parameters.AddWithValue("@gene5", (""))
        cm.Parameters.AddWithValue("@gene6", (""))
        cm.Parameters.AddWithValue("@salun", (""))
        cm.Parameters.AddWithValue("@taxun", (""))
        cm.Parameters.AddWithValue("@tax", 0)
        cm.Parameters.AddWithValue("@rfndexia", 0)
        cm.Parameters.AddWithValue("@bedonp", 0)
        cm.Parameters.AddWithValue("@assval", 0)
        cm.Parameters.AddWithValue("@bedhed", (""))

        cm.Parameters.AddWithValue("@bedp", 0)
        cm.Parameters.AddWithValue("@beda", 0)
        cm.Parameters.AddWithValue("@ecesshed", (""))
        cm.Parameters.AddWithValue("@ecessp", 0)
        cm.Parameters.AddWithValue("@ecessa", 0)
        cm.Parameters.AddWithValue("@hecesshed", (""))
        cm.Parameters.AddWithValue("@hecessp", 0)
        cm.Parameters.AddWithValue("@hecessa", 0)
        ' canc is always "N", so a header saved here is never marked cancelled.
        cm.Parameters.AddWithValue("@canc", ("N"))
        cm.Parameters.AddWithValue("@date", Convert.ToDateTime(txtEntryDate.Text))
        cm.Parameters.AddWithValue("@vcn", (myEntryNo))

        ' The entry number is shown on the form before the insert runs, so it appears even if
        ' ExecuteNonQuery then throws.
        txtEntryNo.Text = myEntryNo
        cm.ExecuteNonQuery()
        Finally
            cn.Close()
        End Try
    End Sub


    ''' <summary>
    ''' Pass one inserts one dis row per grid row, carrying its amount. Pass two inserts an extra
    ''' zero-amount row for each grid row whose chkRec is ticked. A ticked chkRec row thus yields
    ''' two dis rows that share code, qty, dates and barcode.
    ''' </summary>
    Private Sub Save_Dis()
        Dim cn As New OleDbConnection() : cn.ConnectionString = connectionString
        Try
            ' All inserts share this one connection and each commits on its own. An error part-way
            ' leaves the earlier rows in place, and the Catch stops the remaining inserts.
            cn.Open()
            Dim cm As New OleDbCommand
            For i As Integer = 0 To DGV.Rows.Count - 1
                ' A fresh command per row keeps each row's parameters separate. Reusing cm would
                ' append a second set of parameters after the first.
                cm = New OleDbCommand
                cm.Connection = cn
                ' The brackets keep date from being read as a keyword. As in the header, the
                ' column order must match the AddWithValue order because the ? markers bind by
                ' position.
                cm.CommandText = "insert into dis(" &
                                   "flg,flag,vcn,[date],voucher,codep,code,pack,qty,free,sed,mrp,rate,sfrate,disc1,discamo1,disc2,discamo2,svdis,svdis1,vdisT1,vdisT2,addis,bddis,addisamo,bddisamo,abcsamo," &
                                   "batch,exp,mfd,mfrmisc1,ssta,tax,sstaamo,rate_qty,rate_qty_dis,amount,ammmount,misc1,misc2,misc3," &
                                   "mfritem,godwon,clmamt,clmqty,rem1,rem2,rem3,rem4,sph,cyl,axis,addd,bedonp,assval,bedp,beda,ecessp,ecessa,hecessp,hecessa,exiamo,mr,area,rout,mfrcode)" &
                                  " values(?, ?, ?, ?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"

                cm.Parameters.AddWithValue("@flg", myDisType1) 'dis,crf,srf
                ' flag "9" marks a row with chkIssue ticked and "1" any other row. The extra rows
                ' from pass two use "5".
                If DGV.Item("chkIssue", i).Value = True Then
                    cm.Parameters.AddWithValue("@flag", "9")
                Else
                    cm.Parameters.AddWithValue("@flag", "1")
                End If

                ' vcn and voucher link these rows to the header written by Save_Mdis. CDbl needs
                ' myVoucherNo to be numeric, e.g. "42" becomes 42; non-numeric text throws and
                ' ends in the message below.
                cm.Parameters.AddWithValue("@vcn", (myEntryNo))
                cm.Parameters.AddWithValue("@Date", Convert.ToDateTime(txtEntryDate.Text))
                cm.Parameters.AddWithValue("@voucher", CDbl(myVoucherNo))
                cm.Parameters.AddWithValue("@codep", myPartyCode)
                cm.Parameters.AddWithValue("@code", DGV.Item("code", i).Value)
                cm.Parameters.AddWithValue("@pack", 0)
                cm.Parameters.AddWithValue("@qty", DGV.Item("qty", i).Value)
                cm.Parameters.AddWithValue("@free", 0)
                cm.Parameters.AddWithValue("@sed", 0)
                cm.Parameters.AddWithValue("@mrp", 0)
                ' The grid's amount cell fills rate, rate_qty, rate_qty_dis, amount and ammmount
                ' alike, while disc1 repeats the header discount percent on every row.
                cm.Parameters.AddWithValue("@Rate", DGV.Item("amount", i).Value)
                cm.Parameters.AddWithValue("@sfRate", 0)
                cm.Parameters.AddWithValue("@disc1", Val(txtDisPer.Text))
                cm.Parameters.AddWithValue("@discamo1", 0)
                cm.Parameters.AddWithValue("@disc2", 0)
                cm.Parameters.AddWithValue("@discamo2", 0)
                cm.Parameters.AddWithValue("svdis", 0)
                cm.Parameters.AddWithValue("svdis1", 0)
                cm.Parameters.AddWithValue("vdisT1", "L")
                cm.Parameters.AddWithValue("vdisT2", "L")
                cm.Parameters.AddWithValue("@addis", 0)
                cm.Parameters.AddWithValue("@bddis", 0)
                cm.Parameters.AddWithValue("@addisamo", 0)
                cm.Parameters.AddWithValue("@bddisamo", 0)
                cm.Parameters.AddWithValue("@abcsamo", 0)
                ' Grid columns land in differently named table columns: size goes to batch,
                ' recDate to exp, delDate to mfd, sno to misc1, mes to rem1 and barcode to
                ' mfrcode.
                cm.Parameters.AddWithValue("@batch", DGV.Item("size", i).Value)
                ' A cell whose text is not a date makes Convert.ToDateTime throw, which stops the
                ' whole save at this row.
                cm.Parameters.AddWithValue("@exp", Convert.ToDateTime(DGV.Item("recDate", i).Value))
                cm.Parameters.AddWithValue("@mfd", Convert.ToDateTime(DGV.Item("delDate", i).Value))
                cm.Parameters.AddWithValue("@mfrmisc1", Trim(txtStatus.Text))
                cm.Parameters.AddWithValue("@ssta", 0)
                cm.Parameters.AddWithValue("@tax", ("")) 'tax
                cm.Parameters.AddWithValue("@sstaamo", 0)
                cm.Parameters.AddWithValue("@rate_qty", DGV.Item("amount", i).Value)
                cm.Parameters.AddWithValue("@rate_qty_dis", DGV.Item("amount", i).Value)
                cm.Parameters.AddWithValue("@amount", DGV.Item("amount", i).Value)
                cm.Parameters.AddWithValue("@ammmount", DGV.Item("amount", i).Value)
                cm.Parameters.AddWithValue("@misc1", DGV.Item("sno", i).Value)
                cm.Parameters.AddWithValue("@misc2", 0)
                cm.Parameters.AddWithValue("@misc3", currentuserID)
                cm.Parameters.AddWithValue("@mfritem", ("A"))
                cm.Parameters.AddWithValue("@godwon", ("A"))
                cm.Parameters.AddWithValue("@clmamt", 0)
                ' clmqty records both ticks: 3 when issue and rec are ticked, 2 for issue only,
                ' and 1 otherwise, including rec only.
                If DGV.Item("chkIssue", i).Value = True And DGV.Item("chkRec", i).Value = True Then
                    cm.Parameters.AddWithValue("@clmqty", 3)
                ElseIf DGV.Item("chkIssue", i).Value = True Then
                    cm.Parameters.AddWithValue("@clmqty", 2)
                Else
                    cm.Parameters.AddWithValue("@clmqty", 1)
                End If
                cm.Parameters.AddWithValue("@rem1", DGV.Item("mes", i).Value)
                cm.Parameters.AddWithValue("@rem2", "")
                cm.Parameters.AddWithValue("@rem3", "")
                ' remark by
                cm.Parameters.AddWithValue("@rem4", "")

                cm.Parameters.AddWithValue("@sph", "")
                cm.Parameters.AddWithValue("@cyl", "")
                cm.Parameters.AddWithValue("@axis", "")
                cm.Parameters.AddWithValue("@addd", "")
                cm.Parameters.AddWithValue("@bedonp", 0)
                cm.Parameters.AddWithValue("@assval", 0)
                cm.Parameters.AddWithValue("@bedp", 0)
                cm.Parameters.AddWithValue("@beda", 0)
                cm.Parameters.AddWithValue("@ecessp", 0)
                cm.Parameters.AddWithValue("@ecessa", 0)
                cm.Parameters.AddWithValue("@hecessp", 0)
                cm.Parameters.AddWithValue("@hecessa", 0)
                cm.Parameters.AddWithValue("@exiamo", 0)
                cm.Parameters.AddWithValue("@mr", myMrCode)
                cm.Parameters.AddWithValue("@area", "")
                cm.Parameters.AddWithValue("@rout", "")
                cm.Parameters.AddWithValue("@mfrcode", DGV.Item("barcode", i).Value)
                cm.ExecuteNonQuery()
            Next

            For i As Integer = 0 To DGV.Rows.Count - 1
                ' Pass two handles only ticked chkRec rows. Rate, amounts and misc1 are zero and
                ' rem1 is empty, so these rows carry no money.
                If DGV.Item("chkRec", i).Value = True Then
                    cm = New OleDbCommand
                    cm.Connection = cn
                    cm.CommandText = "insert into dis(" &
                                       "flg,flag,vcn,[date],voucher,codep,code,pack,qty,free,sed,mrp,rate,sfrate,disc1,discamo1,disc2,discamo2,svdis,svdis1,vdisT1,vdisT2,addis,bddis,addisamo,bddisamo,abcsamo," &
                                       "batch,exp,mfd,mfrmisc1,ssta,tax,sstaamo,rate_qty,rate_qty_dis,amount,ammmount,misc1,misc2,misc3," &
                                       "mfritem,godwon,clmamt,clmqty,rem1,rem2,rem3,rem4,sph,cyl,axis,addd,bedonp,assval,bedp,beda,ecessp,ecessa,hecessp,hecessa,exiamo,mr,area,rout,mfrcode)" &
                                      " values(?, ?, ?, ?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"

                    cm.Parameters.AddWithValue("@flg", myDisType1) 'dis,crf,srf
                    cm.Parameters.AddWithValue("@flag", "5")
                    cm.Parameters.AddWithValue("@vcn", (myEntryNo))
                    cm.Parameters.AddWithValue("@Date", Convert.ToDateTime(txtEntryDate.Text))
                    cm.Parameters.AddWithValue("@voucher", CDbl(myVoucherNo))
                    cm.Parameters.AddWithValue("@codep", myPartyCode)
                    cm.Parameters.AddWithValue("@code", DGV.Item("code", i).Value)
                    cm.Parameters.AddWithValue("@pack", 0)
                    cm.Parameters.AddWithValue("@qty", DGV.Item("qty", i).Value)
                    cm.Parameters.AddWithValue("@free", 0)
                    cm.Parameters.AddWithValue("@sed", 0)
                    cm.Parameters.AddWithValue("@mrp", 0)
                    cm.Parameters.AddWithValue("@Rate", 0)
                    cm.Parameters.AddWithValue("@sfRate", 0)
                    cm.Parameters.AddWithValue("@disc1", 0)
                    cm.Parameters.AddWithValue("@discamo1", 0)
                    cm.Parameters.AddWithValue("@disc2", 0)
                    cm.Parameters.AddWithValue("@discamo2", 0)
                    cm.Parameters.AddWithValue("svdis", 0)
                    cm.Parameters.AddWithValue("svdis1", 0)
                    cm.Parameters.AddWithValue("vdisT1", "L")
                    cm.Parameters.AddWithValue("vdisT2", "L")
                    cm.Parameters.AddWithValue("@addis", 0)
                    cm.Parameters.AddWithValue("@bddis", 0)
                    cm.Parameters.AddWithValue("@addisamo", 0)
                    cm.Parameters.AddWithValue("@bddisamo", 0)
                    cm.Parameters.AddWithValue("@abcsamo", 0)
                    cm.Parameters.AddWithValue("@batch", DGV.Item("size", i).Value)
                    cm.Parameters.AddWithValue("@exp", Convert.ToDateTime(DGV.Item("recDate", i).Value))
                    cm.Parameters.AddWithValue("@mfd", Convert.ToDateTime(DGV.Item("delDate", i).Value))
                    cm.Parameters.AddWithValue("@mfrmisc1", Trim(txtStatus.Text))
                    cm.Parameters.AddWithValue("@ssta", 0)
                    cm.Parameters.AddWithValue("@tax", ("")) 'tax
                    cm.Parameters.AddWithValue("@sstaamo", 0)
                    cm.Parameters.AddWithValue("@rate_qty", 0)
                    cm.Parameters.AddWithValue("@rate_qty_dis", 0)
                    cm.Parameters.AddWithValue("@amount", 0)
                    cm.Parameters.AddWithValue("@ammmount", 0)
                    cm.Parameters.AddWithValue("@misc1", 0)
                    cm.Parameters.AddWithValue("@misc2", 0)
                    cm.Parameters.AddWithValue("@misc3", currentuserID)
                    cm.Parameters.AddWithValue("@mfritem", ("A"))
                    cm.Parameters.AddWithValue("@godwon", ("A"))
                    cm.Parameters.AddWithValue("@clmamt", 0)
                    ' chkRec is already True here, so this block can only give 3 (issue also
                    ' ticked) or 1. The value 2 never occurs in pass two.
                    If DGV.Item("chkIssue", i).Value = True And DGV.Item("chkRec", i).Value = True Then
                        cm.Parameters.AddWithValue("@clmqty", 3)
                    ElseIf DGV.Item("chkIssue", i).Value = True Then
                        cm.Parameters.AddWithValue("@clmqty", 2)
                    Else
                        cm.Parameters.AddWithValue("@clmqty", 1)
                    End If
                    cm.Parameters.AddWithValue("@rem1", "")
                    cm.Parameters.AddWithValue("@rem2", "")
                    cm.Parameters.AddWithValue("@rem3", "")
                    ' remark by
                    cm.Parameters.AddWithValue("@rem4", "")

                    cm.Parameters.AddWithValue("@sph", "")
                    cm.Parameters.AddWithValue("@cyl", "")
                    cm.Parameters.AddWithValue("@axis", "")
                    cm.Parameters.AddWithValue("@addd", "")
                    cm.Parameters.AddWithValue("@bedonp", 0)
                    cm.Parameters.AddWithValue("@assval", 0)
                    cm.Parameters.AddWithValue("@bedp", 0)
                    cm.Parameters.AddWithValue("@beda", 0)
                    cm.Parameters.AddWithValue("@ecessp", 0)
                    cm.Parameters.AddWithValue("@ecessa", 0)
                    cm.Parameters.AddWithValue("@hecessp", 0)
                    cm.Parameters.AddWithValue("@hecessa", 0)
                    cm.Parameters.AddWithValue("@exiamo", 0)
                    cm.Parameters.AddWithValue("@mr", myMrCode)
                    cm.Parameters.AddWithValue("@area", "")
                    cm.Parameters.AddWithValue("@rout", "")
                    cm.Parameters.AddWithValue("@mfrcode", DGV.Item("barcode", i).Value)
                    cm.ExecuteNonQuery()
                End If
            Next
        Catch ex As Exception
            ' The exception is not rethrown, so the caller sees Save_Dis return normally even when
            ' some rows were not written.
            MsgBox("Error in Saving Dis")
        Finally
            cn.Close()
        End Try
    End Sub


End Class
