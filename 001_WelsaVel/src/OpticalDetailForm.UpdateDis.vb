' Saves an optical job from this form as one header row in MDIS and three line rows in DIS: right
' lens, left lens and frame. UPDATE_DIS first settles the cash, credit and rounding split and
' fills in defaults for unset form-level fields. For a new job it then draws voucher and bill
' numbers; for an edit it deletes the old rows. All deletes and inserts run on a single OleDb
' connection inside one transaction, which is committed only after the last line row is written.
' OleDb binds the ? placeholders by position, so parameter order must match the column lists,
' whatever the parameter names are.
Imports System.Data.OleDb

Partial Friend Class OpticalDetailForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads most of its inputs from form-level fields and text boxes. On success it commits the
    ''' job and sets meModifyOrNot; if the header insert fails it shows ErrorInfoForm and returns
    ''' without committing.
    ''' </summary>
    Private Sub UPDATE_DIS()
        ' Runs before any value is read, so everything below uses the state Job_Calculation
        ' leaves, such as itemDisAmoR, IgstR and the GST totals.
        Call Job_Calculation()

        ' AmoRnd is the rounded payable minus the exact net amount. With CASH and a net of 1234.5,
        ' MyCash is 1235 and AmoRnd is 0.5; with 1234.4, MyCash is 1234 and AmoRnd is -0.4. For
        ' any other status, all three values stay 0.
        Dim MyCash As Double = 0.0, MyCredit As Double = 0.0, AmoRnd As Double
        If Trim(txtStatus.Text) = "CASH" Then
            MyCash = Math.Round(Val(txtNetAmo.Text), 0, MidpointRounding.AwayFromZero)
            MyCredit = 0
            AmoRnd = MyCash - Val(txtNetAmo.Text)
        ElseIf Trim(txtStatus.Text) = "CREDIT" Then
            MyCredit = Math.Round(Val(txtNetAmo.Text), 0, MidpointRounding.AwayFromZero)
            MyCash = 0
            AmoRnd = MyCredit - Val(txtNetAmo.Text)
        ElseIf Trim(txtStatus.Text) = "SPLIT" Then
            ' For SPLIT, the due part becomes credit and the advance becomes cash. The advance
            ' uses Math.Round's default half-to-even mode, so 300.5 becomes 300, while a due of
            ' 700.5 becomes 701. Against a net of 1001, AmoRnd is 0.
            MyCredit = Math.Round(Val(txtDueAmount.Text), 0, MidpointRounding.AwayFromZero)
            MyCash = Math.Round(Val(txtAdvance.Text), 0)
            AmoRnd = MyCredit + MyCash - Val(txtNetAmo.Text)
        End If

        ' A pack of 0 is stored as 1, so each lens row always carries a pack of at least 1.
        If myItemR_Pack = 0 Then myItemR_Pack = 1
        If myItemL_Pack = 0 Then myItemL_Pack = 1
        ' An unset customer name also blanks mobile and address, so the Trim calls below never run
        ' on Nothing.
        If myCustName Is Nothing Then
            myCustName = String.Empty
            myCustMobile = String.Empty
            myCustAdd = String.Empty
        End If
        If myCustCode Is Nothing Then
            myCustCode = String.Empty
        Else
            ' A customer code is kept only while the typed patient name, mobile and address all
            ' match the values loaded with it. Editing any one of them detaches the job from that
            ' customer by blanking the code.
            If myCustName.Trim <> txtPatName.Text.Trim Or myCustMobile.Trim <> txtPatMobile.Text.Trim Or myCustAdd.Trim <> txtPatAdd.Text.Trim Then
                myCustCode = String.Empty
            End If
        End If
        ' An unset doctor code is stored as 0.
        If myDoctCode = Nothing Then
            myDoctCode = 0
        End If

        Dim cmdstring As String
        Dim sqlcmd As OleDbCommand
        Dim mycon As New OleDbConnection

        ' The connection is opened before the Try, so the Finally below closes it on every path
        ' once it is open, including the early Exit Sub.
        mycon.ConnectionString = CompanyModule.connectionString
        mycon.Open()
        Try
        ' Only a new job gets a fresh voucher number; an edit reuses MyVoucherNo, which the
        ' deletes and inserts below rely on.
        If meLoadAs = "new" Then
            MyVoucherNo = GetVoucherNo()
            ' A bill number is drawn only when the user has not changed the entry number and the
            ' save is not automatic. The number drawn is shown in txtEntryNo, and the line rows
            ' later read their vcn from it.
            If Not MyTransNo_Change And meAutoSave = False Then
                MyTransNo = GetNewBillNo("J", True, "no", mySeries)
                txtEntryNo.Text = MyTransNo
                MyTransNo_Change = False
            End If
        End If
        ' Begun after GetVoucherNo and GetNewBillNo, which take their own connections and
        ' transactions.
        Dim tran As OleDbTransaction = mycon.BeginTransaction()
        If meLoadAs <> "new" Then
            ' On edit, the old header and lines for this voucher are deleted and then inserted
            ' again under the same MyVoucherNo. The deletes run before the header Try, on the same
            ' connection, inside the same transaction as the inserts.
            cmdstring = "DELETE FROM MDIS WHERE voucher=" & Val("" & MyVoucherNo): sqlcmd = New OleDbCommand(cmdstring, mycon, tran)
            sqlcmd.ExecuteNonQuery()
            cmdstring = "DELETE FROM DIS WHERE voucher=" & Val("" & MyVoucherNo): sqlcmd = New OleDbCommand(cmdstring, mycon, tran)
            sqlcmd.ExecuteNonQuery()
        End If

        ' Prevents passing Nothing as the @mr value.
        If mySalManId Is Nothing Then mySalManId = String.Empty

        ' Only the header insert is wrapped here. Failures in the three line inserts propagate out
        ' of the method with the transaction still uncommitted, and the outer Finally closes the
        ' connection.
        Try
            sqlcmd = New OleDbCommand
            With sqlcmd
                .Connection = mycon
                .Transaction = tran
                ' 87 placeholders match the 87 listed columns one for one. The last two
                ' parameters, named @date and @vcn, therefore fill chdate and challan, and @accout
                ' fills account.
                .CommandText = "Insert into mdis(type,codep,ccode,dcode,voucher,godwon,godwonto,amountp,amounte,amountt,ceby,cedt,cmby,cmdt,taxamo,igstt,cgstt,sgstt,itemdis,addis,bddis,addisamo,bddisamo,discount,othcode1,othamt1,otheffect1,othcode2,othamt2,otheffect2,othcode3,othamt3,otheffect3,round,cash,final,ltype,account,status,mr,area,rout,duedays,transport,lrno,lrda,nocs,pm,book,orn,odate,remark1,remark2,remark3,remark4,isuedate,gene1,gene2,gene3,gene4,gene5,gene6,salun,taxun,tax,rfndexia,bedonp,assval,bedhed,bedp,beda,ecesshed,ecessp,ecessa,hecesshed,hecessp,hecessa,canc,uncheck,amtRcv,amtRtn,PrtNo,syncs,entryno,chlno,chdate,challan)  values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                .Parameters.AddWithValue("@type", "J")
                .Parameters.AddWithValue("@codep", Trim(myPartyCode))
                .Parameters.AddWithValue("@ccode", Trim(myCustCode))             '2 Localization
                .Parameters.AddWithValue("@dcode", myDoctCode)
                .Parameters.AddWithValue("@voucher", MyVoucherNo)
                .Parameters.AddWithValue("@godwon", "A")
                .Parameters.AddWithValue("@godwonto", "")
                .Parameters.AddWithValue("@amountp", myTaxpaid)
                .Parameters.AddWithValue("@amounte", myExempted)
                .Parameters.AddWithValue("@amountt", myTaxable)
                ' The audit fields are passed through EncryptDecrypt.EncryptData. A new job
                ' records the current user and time as creator and leaves the modifier blank. An
                ' edit keeps the original creator and date from myEntryBy and myEntryDate and
                ' records the current user and time as modifier.
                If meLoadAs = "new" Then
                    .Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
                    .Parameters.AddWithValue("@cedt", EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
                    .Parameters.AddWithValue("@cmby", EncryptDecrypt.EncryptData(""))
                    .Parameters.AddWithValue("@cmdt", EncryptDecrypt.EncryptData(""))
                Else
                    .Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(myEntryBy))
                    .Parameters.AddWithValue("@cedt", EncryptDecrypt.EncryptData(myEntryDate))
                    .Parameters.AddWithValue("@cmby", EncryptDecrypt.EncryptData(currentuserNAME))
                    .Parameters.AddWithValue("@cmdt", EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
                End If

                .Parameters.AddWithValue("@taxamo", Val(txtTaxAmo.Text))
                .Parameters.AddWithValue("@igstt", totalIgstAmo)
                .Parameters.AddWithValue("@cgstt", totalCgstAmo)
                .Parameters.AddWithValue("@sgstt", totalSgstAmo)
                ' The header discount is the sum of the three row discounts that are written below
                ' as discamo1 on the right lens, left lens and frame rows.
                .Parameters.AddWithValue("@itemdis", itemDisAmoR + itemDisAmoL + frameDisAmo)  '3 Localized
                .Parameters.AddWithValue("@addis", 0)              '4 Not Send
                .Parameters.AddWithValue("@bddis", 0)              '5 Not Send
                .Parameters.AddWithValue("@addisamo", 0)           '6
                .Parameters.AddWithValue("@bddisamo", 0)           '7 Not Send
                .Parameters.AddWithValue("@discount", 0)       '8
                ' With no advance code, a positive cash amount and CASH status, the fixed code
                ' "2001" is written; otherwise JobAdvanceCode is written, or an empty string if it
                ' is Nothing.
                If JobAdvanceCode.Length = 0 AndAlso MyCash > 0 AndAlso txtStatus.Text = "CASH" Then
                    .Parameters.AddWithValue("@othcode1", "2001") '9  to be used only when sync with tally
                Else
                    .Parameters.AddWithValue("@othcode1", JobAdvanceCode & "") '9  to be used only when sync with tally
                End If
                .Parameters.AddWithValue("@othamt1", 0)        '10 
                .Parameters.AddWithValue("@otheffect1", Setting.OthEffect1)
                .Parameters.AddWithValue("@othcode2", "")       '12 
                .Parameters.AddWithValue("@othamt2", 0)       '13 
                .Parameters.AddWithValue("@otheffect2", Setting.OthEffect2)
                .Parameters.AddWithValue("@othcode3", "")       '15 
                .Parameters.AddWithValue("@othamt3", 0)       '16 
                .Parameters.AddWithValue("@otheffect3", Setting.OthEffect3)
                ' cash and final are already whole numbers from the branch above, so rounding them
                ' again leaves them unchanged.
                .Parameters.AddWithValue("@round", AmoRnd)            '18
                .Parameters.AddWithValue("@cash", Math.Round(MyCash, 0, MidpointRounding.AwayFromZero))          '19
                .Parameters.AddWithValue("@final", Math.Round(MyCredit, 0, MidpointRounding.AwayFromZero))          '20
                .Parameters.AddWithValue("@ltype", "P")
                .Parameters.AddWithValue("@accout", "N")
                .Parameters.AddWithValue("@status", Trim(txtStatus.Text))
                .Parameters.AddWithValue("@mr", mySalManId)
                .Parameters.AddWithValue("@area", "")
                .Parameters.AddWithValue("@rout", "")
                .Parameters.AddWithValue("@duedays", 0)
                .Parameters.AddWithValue("@transport", "")
                .Parameters.AddWithValue("@lrno", "")
                ' Convert.ToDateTime throws on an unparsable entry or delivery date. Inside this
                ' Try, that ends in the error dialog and an early return.
                .Parameters.AddWithValue("@lrda", Convert.ToDateTime(txtEntryDate.Text))
                .Parameters.AddWithValue("@nocs", 0)
                .Parameters.AddWithValue("@pm", "")
                .Parameters.AddWithValue("@book", "")
                .Parameters.AddWithValue("@orn", txtOrderNo.Text)
                .Parameters.AddWithValue("@odate", Convert.ToDateTime(txtDelDate.Text))
                .Parameters.AddWithValue("@remark1", txtRemark.Text)
                .Parameters.AddWithValue("@remark2", "")
                .Parameters.AddWithValue("@remark3", myRemark3)
                .Parameters.AddWithValue("@remark4", myRemark4)
                ' When an import auto-saves, the current time of day is appended after " - " to
                ' any existing issue time, so repeated imports build a chain of times. Every other
                ' save sets the time only when none is recorded.
                If meLoadFrom.Name = JobImportExportForm.Name And meAutoSave = True Then
                    If myIssueTime = Nothing Then
                        myIssueTime = TimeOfDay
                    Else
                        If myIssueTime.Length = 0 Then
                            myIssueTime = TimeOfDay
                        ElseIf myIssueTime.Length > 0 Then
                            myIssueTime = myIssueTime & " - " & TimeOfDay
                        End If
                    End If
                Else
                    If myIssueTime = Nothing Then
                        myIssueTime = TimeOfDay
                    Else
                        If myIssueTime.Length = 0 Then myIssueTime = TimeOfDay
                    End If
                End If
                .Parameters.AddWithValue("@isuedate", myIssueTime)
                .Parameters.AddWithValue("@gene1", txtPatName.Text)
                .Parameters.AddWithValue("@gene2", txtPatMobile.Text)
                .Parameters.AddWithValue("@gene3", txtPatAdd.Text)
                .Parameters.AddWithValue("@gene4", txtDoctName.Text)
                .Parameters.AddWithValue("@gene5", txtRefNo.Text)
                .Parameters.AddWithValue("@gene6", txtAddDoct.Text)
                .Parameters.AddWithValue("@salun", "")
                .Parameters.AddWithValue("@taxun", "")
                .Parameters.AddWithValue("@tax", 0)
                .Parameters.AddWithValue("@rfndexia", 0)
                .Parameters.AddWithValue("@bedonp", 0)
                .Parameters.AddWithValue("@assval", 0)
                .Parameters.AddWithValue("@bedhed", "")
                .Parameters.AddWithValue("@bedp", 0)
                .Parameters.AddWithValue("@beda", 0)
                .Parameters.AddWithValue("@ecesshed", "")
                .Parameters.AddWithValue("@ecessp", 0)
                .Parameters.AddWithValue("@ecessa", 0)
                .Parameters.AddWithValue("@hecesshed", "")
                .Parameters.AddWithValue("@hecessp", 0)
                .Parameters.AddWithValue("@hecessa", 0)
                .Parameters.AddWithValue("@canc", "N")
                .Parameters.AddWithValue("@uncheck", "N")
                .Parameters.AddWithValue("@amtRcv", 0)
                .Parameters.AddWithValue("@amtRtn", 0)
                .Parameters.AddWithValue("@PrtNo", 0)
                ' Jobs saved through the import form are marked "D" in syncs; all others are
                ' marked "N".
                If meLoadFrom.Name = JobImportExportForm.Name Then
                    .Parameters.AddWithValue("@syncs", "D")
                Else
                    .Parameters.AddWithValue("@syncs", "N")
                End If
                .Parameters.AddWithValue("@entryno", "")           '90
                .Parameters.AddWithValue("@chlno", "")
                .Parameters.AddWithValue("@date", Convert.ToDateTime(txtEntryDate.Text))
                .Parameters.AddWithValue("@vcn", txtEntryNo.Text & "")
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            ' Nothing after this point runs. The transaction is not committed, the Finally closes
            ' the connection, and meModifyOrNot is left unchanged.
            ErrorInfoForm.lblLineNo.Text = "1"
            ErrorInfoForm.lblOnPage.Text = "Job"
            ErrorInfoForm.lblDetail.Text = "Saving Job"
            ErrorInfoForm.ShowDialog()
            Exit Sub
        End Try

        ' The row tax is taken on the discounted gross. For example, qty 2 × rate 500 = 1000, less
        ' 10% = 900. At 12%, an "Inclusive S/R" item carries 900 × 12 / 112 ≈ 96.43 of tax already
        ' inside the price. Any other mode adds 900 / 100 × 12 = 108.
        itemdisamo1 = Val(txtR_qty.Text) * Val(txtR_rate.Text) / 100 * Val(txtDisPer.Text)
        itemtaxamo = IIf(Trim(myItemR_TaxIE) = "Inclusive S/R", (Val(txtR_qty.Text) * Val(txtR_rate.Text) - itemdisamo1) * Val("" & myItemR_Tax) / (100 + Val("" & myItemR_Tax)), (Val(txtR_qty.Text) * Val(txtR_rate.Text) - itemdisamo1) / 100 * Val("" & myItemR_Tax))

        sqlcmd = New OleDbCommand
        With sqlcmd
            .Connection = mycon
            .Transaction = tran
            ' 51 placeholders match the 51 listed columns. The same statement is reused for all
            ' three rows, which differ mainly in code, pack, the prescription fields, batch R/L/F
            ' and misc1 1/2/3.
            .CommandText = "INSERT INTO dis(voucher,flg,flag,vcn,[date],mfd,codep,code,pack,sph,cyl,axis,addd,dia,qty,free,mrp,rate,disc1,discamo1,disc2,discamo2,addis,bddis,addisamo,bddisamo,abcsamo,svdis,svdis1,vdist1,vdist2,batch,mfrmisc1,tax,ssta,sstaamo, igstp,igstt, cgstp,cgstt, sgstp,sgstt,rate_qty,rate_qty_dis,amount,misc1,misc2,misc3,misc5,mfritem,godwon) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
            .Parameters.AddWithValue("@voucher", MyVoucherNo)     '1
            .Parameters.AddWithValue("@flg", "J")     '1
            .Parameters.AddWithValue("@flag", "9")
            .Parameters.AddWithValue("@vcn", txtEntryNo.Text)
            ' The date column is bracketed in the column list above; the parameter name itself
            ' does not affect binding.
            .Parameters.AddWithValue("@[Date]", Convert.ToDateTime(txtEntryDate.Text))
            .Parameters.AddWithValue("@mfd", Convert.ToDateTime(txtDelDate.Text))
            .Parameters.AddWithValue("@codep", myPartyCode)        '2  Localization
            .Parameters.AddWithValue("@code", myItemR_Code)       '3  Localization
            .Parameters.AddWithValue("@pack", myItemR_Pack)       '4  Localization
            .Parameters.AddWithValue("@sph", Trim(txtR_sph.Text))                 '5  Localization
            .Parameters.AddWithValue("@cyl", Trim(txtR_cyl.Text))                 '6  Localization
            .Parameters.AddWithValue("@axis", Trim(txtR_axis.Text))                '7  Localization
            .Parameters.AddWithValue("@addd", Trim(txtR_add.Text))                 '8  Localization
            .Parameters.AddWithValue("@dia", Trim(txtDiaR.Text))                 '9  Localization
            .Parameters.AddWithValue("@qty", Val(txtR_qty.Text))               '10 Localization
            .Parameters.AddWithValue("@free", 0)                    '11 Localization
            .Parameters.AddWithValue("@mrp", Val(myItemR_Mrp))                '12 Not Send
            .Parameters.AddWithValue("@Rate", Val(txtR_rate.Text))                  '13 Localization
            .Parameters.AddWithValue("@disc1", Val(txtDisPer.Text)) '14 Localization
            .Parameters.AddWithValue("@discamo1", itemDisAmoR)      '15 
            .Parameters.AddWithValue("@disc2", 0)                   '16 Not Send
            .Parameters.AddWithValue("@discamo2", 0)                '17 
            .Parameters.AddWithValue("@addis", 0)                   '18 
            .Parameters.AddWithValue("@bddis", 0)                   '19 
            .Parameters.AddWithValue("@addisamo", 0)                '20 
            .Parameters.AddWithValue("@bddisamo", 0)                '21 Localization
            .Parameters.AddWithValue("@abcsamo", 0)                 '22 
            .Parameters.AddWithValue("@svdis", 0)                   '23 
            .Parameters.AddWithValue("@svdis1", 0)                  '24
            .Parameters.AddWithValue("@vdisT1", Setting.VolumeDis1)                  '24
            .Parameters.AddWithValue("@vdisT2", Setting.VolumeDis2)                  '24
            .Parameters.AddWithValue("@batch", "R") '25 
            .Parameters.AddWithValue("@mfrmisc1", Trim(txtStatus.Text)) '26 Localization
            ' The tax code joins a tax type letter and an inclusion mode: "Taxable" gives T, "Tax
            ' Paid" gives P, and anything else gives E. The modes give IM, IS or EM, with ES for
            ' any other value. For example, "Taxable" with "Inclusive S/R" is stored as "TIS".
            .Parameters.AddWithValue("@tax", IIf(Trim(myItemR_Taxt) = "Taxable", "T", IIf(Trim(myItemR_Taxt) = "Tax Paid", "P", "E")) + IIf(Trim(myItemR_TaxIE) = "Inclusive MRP", "IM", IIf(Trim(myItemR_TaxIE) = "Inclusive S/R", "IS", IIf(Trim(myItemR_TaxIE) = "Exclusive MRP", "EM", "ES"))))   '27 Localization
            .Parameters.AddWithValue("@ssta", Val(myItemR_Tax))                 '28 Not Send
            .Parameters.AddWithValue("@sstaamo", itemtaxamo) '29
            .Parameters.AddWithValue("@igstp", IgstR)             '30 
            .Parameters.AddWithValue("@igstt", IgstAmoR)                '31 
            .Parameters.AddWithValue("@cgstp", CgstR)             '32 
            .Parameters.AddWithValue("@cgstt", CgstAmoR)                '33 
            .Parameters.AddWithValue("@sgstp", SgstR)             '34 
            .Parameters.AddWithValue("@sgstt", SgstAmoR)                '35 
            ' rate_qty is the undiscounted gross and rate_qty_dis subtracts the percentage
            ' discount. For example, 2 × 500 = 1000 and, at 10%, 900. The amount column takes the
            ' label's value as shown on the form.
            .Parameters.AddWithValue("@rate_qty", Val(txtR_qty.Text) * Val(txtR_rate.Text))           '36 
            .Parameters.AddWithValue("@rate_qty_dis", Val(txtR_qty.Text) * Val(txtR_rate.Text) - Val(txtR_qty.Text) * Val(txtR_rate.Text) * Val(txtDisPer.Text) / 100)    '37 
            .Parameters.AddWithValue("@amount", Val(lblR_amount.Text))              '38 
            .Parameters.AddWithValue("@misc1", 1)               '39 
            .Parameters.AddWithValue("@misc2", "1")      '40 
            .Parameters.AddWithValue("@misc3", currentuserID.ToString) '41 
            .Parameters.AddWithValue("@misc5", "R")
            .Parameters.AddWithValue("@mfritem", "A")
            .Parameters.AddWithValue("@godwon", "A") '42 Localization
            .ExecuteNonQuery()
        End With

        ' The left lens repeats the right-lens arithmetic with its own quantity, rate and tax
        ' settings, but shares the single discount percentage in txtDisPer.
        itemdisamo1 = Val(txtL_qty.Text) * Val(txtL_rate.Text) / 100 * Val(txtDisPer.Text)
        itemtaxamo = IIf(Trim(myItemL_TaxIE) = "Inclusive S/R", (Val(txtL_qty.Text) * Val(txtL_rate.Text) - itemdisamo1) * Val("" & myItemL_Tax) / (100 + Val("" & myItemL_Tax)), (Val(txtL_qty.Text) * Val(txtL_rate.Text) - itemdisamo1) / 100 * Val("" & myItemL_Tax))

        sqlcmd = New OleDbCommand
        With sqlcmd
            .Connection = mycon
            .Transaction = tran
            .CommandText = "INSERT INTO dis(voucher,flg,flag,vcn,[date],mfd,codep,code,pack,sph,cyl,axis,addd,dia,qty,free,mrp,rate,disc1,discamo1,disc2,discamo2,addis,bddis,addisamo,bddisamo,abcsamo,svdis,svdis1,vdist1,vdist2,batch,mfrmisc1,tax,ssta,sstaamo, igstp,igstt, cgstp,cgstt, sgstp,sgstt,rate_qty,rate_qty_dis,amount,misc1,misc2,misc3,misc5,mfritem,godwon) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
            .Parameters.AddWithValue("@voucher", MyVoucherNo)     '1
            .Parameters.AddWithValue("@flg", "J")     '1
            .Parameters.AddWithValue("@flag", "9")
            .Parameters.AddWithValue("@vcn", txtEntryNo.Text)
            .Parameters.AddWithValue("@[Date]", Convert.ToDateTime(txtEntryDate.Text))
            .Parameters.AddWithValue("@mfd", Convert.ToDateTime(txtDelDate.Text))
            .Parameters.AddWithValue("@codep", myPartyCode)        '2  Localization
            .Parameters.AddWithValue("@code", myItemL_Code)       '3  Localization
            ' myItemL_Pack was raised from 0 to 1 at the top of the method.
            .Parameters.AddWithValue("@pack", myItemL_Pack)       '4  Localization
            .Parameters.AddWithValue("@sph", Trim(txtL_sph.Text))                 '5  Localization
            .Parameters.AddWithValue("@cyl", Trim(txtL_cyl.Text))                 '6  Localization
            .Parameters.AddWithValue("@axis", Trim(txtL_axis.Text))                '7  Localization
            .Parameters.AddWithValue("@addd", Trim(txtL_add.Text))                 '8  Localization
            .Parameters.AddWithValue("@dia", Trim(txtDiaL.Text))                 '9  Localization
            .Parameters.AddWithValue("@qty", Val(txtL_qty.Text))               '10 Localization
            .Parameters.AddWithValue("@free", 0)                    '11 Localization
            .Parameters.AddWithValue("@mrp", Val(myItemL_Mrp))                '12 Not Send
            .Parameters.AddWithValue("@Rate", Val(txtL_rate.Text))                  '13 Localization
            .Parameters.AddWithValue("@disc1", Val(txtDisPer.Text)) '14 Localization
            .Parameters.AddWithValue("@discamo1", itemDisAmoL)      '15 
            .Parameters.AddWithValue("@disc2", 0)                   '16 Not Send
            .Parameters.AddWithValue("@discamo2", 0)                '17 
            .Parameters.AddWithValue("@addis", 0)                   '18 
            .Parameters.AddWithValue("@bddis", 0)                   '19 
            .Parameters.AddWithValue("@addisamo", 0)                '20 
            .Parameters.AddWithValue("@bddisamo", 0)                '21 Localization
            .Parameters.AddWithValue("@abcsamo", 0)                 '22 
            .Parameters.AddWithValue("@svdis", 0)                   '23 
            .Parameters.AddWithValue("@svdis1", 0)                  '24
            .Parameters.AddWithValue("@vdisT1", Setting.VolumeDis1)                  '24
            .Parameters.AddWithValue("@vdisT2", Setting.VolumeDis2)                  '24
            .Parameters.AddWithValue("@batch", "L") '25 
            .Parameters.AddWithValue("@mfrmisc1", Trim(txtStatus.Text)) '26 Localization
            .Parameters.AddWithValue("@tax", IIf(Trim(myItemL_Taxt) = "Taxable", "T", IIf(Trim(myItemL_Taxt) = "Tax Paid", "P", "E")) + IIf(Trim(myItemL_TaxIE) = "Inclusive MRP", "IM", IIf(Trim(myItemL_TaxIE) = "Inclusive S/R", "IS", IIf(Trim(myItemL_TaxIE) = "Exclusive MRP", "EM", "ES"))))   '27 Localization
            .Parameters.AddWithValue("@ssta", Val(myItemL_Tax))                 '28 Not Send
            .Parameters.AddWithValue("@sstaamo", itemtaxamo) '29
            .Parameters.AddWithValue("@igstp", IgstR)             '30 
            .Parameters.AddWithValue("@igstt", IgstAmoR)                '31 
            .Parameters.AddWithValue("@cgstp", CgstR)             '32 
            .Parameters.AddWithValue("@cgstt", CgstAmoR)                '33 
            .Parameters.AddWithValue("@sgstp", SgstR)             '34 
            .Parameters.AddWithValue("@sgstt", SgstAmoR)                '35 
            .Parameters.AddWithValue("@rate_qty", Val(txtL_qty.Text) * Val(txtL_rate.Text))           '36 
            .Parameters.AddWithValue("@rate_qty_dis", Val(txtL_qty.Text) * Val(txtL_rate.Text) - Val(txtL_qty.Text) * Val(txtL_rate.Text) * Val(txtDisPer.Text) / 100)    '37 
            .Parameters.AddWithValue("@amount", Val(lblL_amount.Text))              '38 
            ' misc1 is 1 for the right lens, 2 for the left lens and 3 for the frame, matching
            ' batch R, L and F.
            .Parameters.AddWithValue("@misc1", 2)               '39 
            .Parameters.AddWithValue("@misc2", "1")      '40 
            .Parameters.AddWithValue("@misc3", currentuserID.ToString) '41 
            .Parameters.AddWithValue("@misc5", "R")
            .Parameters.AddWithValue("@mfritem", "A")
            .Parameters.AddWithValue("@godwon", "A") '42 Localization
            .ExecuteNonQuery()
        End With

        ' A frame with no tax type or inclusion mode of its own inherits the right lens's, and an
        ' unset pack becomes 1.
        If itemFrametaxt = Nothing Then itemFrametaxt = myItemR_Taxt
        If itemFrametaxie = Nothing Then itemFrametaxie = myItemR_TaxIE
        If itemFramepack = Nothing Then itemFramepack = 1

        ' The frame has only its amount label, so the discount and tax are taken on that amount.
        ' For example, 1000 at 10% gives a discount of 100, and at 12% exclusive the tax is 900 /
        ' 100 × 12 = 108.
        itemdisamo1 = Val(lblF_amount.Text) * Val(txtDisPer.Text) / 100
        itemtaxamo = IIf(Trim(itemFrametaxie) = "Inclusive S/R", (Val(lblF_amount.Text) - itemdisamo1) * Val(itemFrametax) / (100 + Val(itemFrametax)), (Val(lblF_amount.Text) - itemdisamo1) / 100 * Val(itemFrametax))

        sqlcmd = New OleDbCommand
        With sqlcmd
            .Connection = mycon
            .Transaction = tran
            .CommandText = "INSERT INTO dis(voucher,flg,flag,vcn,[date],mfd,codep,code,pack,sph,cyl,axis,addd,dia,qty,free,mrp,rate,disc1,discamo1,disc2,discamo2,addis,bddis,addisamo,bddisamo,abcsamo,svdis,svdis1,vdist1,vdist2,batch,mfrmisc1,tax,ssta,sstaamo, igstp,igstt, cgstp,cgstt, sgstp,sgstt,rate_qty,rate_qty_dis,amount,misc1,misc2,misc3,misc5,mfritem,godwon) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
            .Parameters.AddWithValue("@voucher", MyVoucherNo)     '1
            .Parameters.AddWithValue("@flg", "J")     '1
            .Parameters.AddWithValue("@flag", "9")
            .Parameters.AddWithValue("@vcn", txtEntryNo.Text)
            .Parameters.AddWithValue("@[Date]", Convert.ToDateTime(txtEntryDate.Text))
            .Parameters.AddWithValue("@mfd", Convert.ToDateTime(txtDelDate.Text))
            .Parameters.AddWithValue("@codep", myPartyCode)        '2  Localization
            .Parameters.AddWithValue("@code", itemFrameCode)       '3  Localization
            .Parameters.AddWithValue("@pack", itemFramepack)       '4  Localization
            ' A frame carries no prescription, so sph, cyl, axis, add and dia are stored as empty
            ' strings.
            .Parameters.AddWithValue("@sph", "")                 '5  Localization
            .Parameters.AddWithValue("@cyl", "")                 '6  Localization
            .Parameters.AddWithValue("@axis", "")                '7  Localization
            .Parameters.AddWithValue("@addd", "")                 '8  Localization
            .Parameters.AddWithValue("@dia", "")                 '9  Localization
            .Parameters.AddWithValue("@qty", Val(txtF_qty.Text))               '10 Localization
            .Parameters.AddWithValue("@free", 0)                    '11 Localization
            .Parameters.AddWithValue("@mrp", Val(itemFramemrp))                '12 Not Send
            .Parameters.AddWithValue("@Rate", Val(txtF_rate.Text))                  '13 Localization
            .Parameters.AddWithValue("@disc1", Val(txtDisPer.Text)) '14 Localization
            .Parameters.AddWithValue("@discamo1", frameDisAmo)      '15 
            .Parameters.AddWithValue("@disc2", 0)                   '16 Not Send
            .Parameters.AddWithValue("@discamo2", 0)                '17 
            .Parameters.AddWithValue("@addis", 0)                   '18 
            .Parameters.AddWithValue("@bddis", 0)                   '19 
            .Parameters.AddWithValue("@addisamo", 0)                '20 
            .Parameters.AddWithValue("@bddisamo", 0)                '21 Localization
            .Parameters.AddWithValue("@abcsamo", 0)                 '22 
            .Parameters.AddWithValue("@svdis", 0)                   '23 
            .Parameters.AddWithValue("@svdis1", 0)                  '24
            .Parameters.AddWithValue("@vdisT1", Setting.VolumeDis1)                  '24
            .Parameters.AddWithValue("@vdisT2", Setting.VolumeDis2)                  '24
            .Parameters.AddWithValue("@batch", "F") '25 
            .Parameters.AddWithValue("@mfrmisc1", Trim(txtStatus.Text)) '26 Localization
            .Parameters.AddWithValue("@tax", IIf(Trim(itemFrametaxt) = "Taxable", "T", IIf(Trim(itemFrametaxt) = "Tax Paid", "P", "E")) + IIf(Trim(itemFrametaxie) = "Inclusive MRP", "IM", IIf(Trim(itemFrametaxie) = "Inclusive S/R", "IS", IIf(Trim(itemFrametaxie) = "Exclusive MRP", "EM", "ES"))))   '27 Localization
            .Parameters.AddWithValue("@ssta", Val(itemFrametax))                 '28 Not Send
            .Parameters.AddWithValue("@sstaamo", itemtaxamo) '29
            .Parameters.AddWithValue("@igstp", IgstR)             '30 
            .Parameters.AddWithValue("@igstt", IgstAmoR)                '31 
            .Parameters.AddWithValue("@cgstp", CgstR)             '32 
            .Parameters.AddWithValue("@cgstt", CgstAmoR)                '33 
            .Parameters.AddWithValue("@sgstp", SgstR)             '34 
            .Parameters.AddWithValue("@sgstt", SgstAmoR)                '35 
            ' Unlike the lens rows, rate_qty, rate_qty_dis and amount all take the same
            ' undiscounted frame amount.
            .Parameters.AddWithValue("@rate_qty", Val(lblF_amount.Text))           '36 
            .Parameters.AddWithValue("@rate_qty_dis", Val(lblF_amount.Text))    '37 
            .Parameters.AddWithValue("@amount", Val(lblF_amount.Text))              '38 
            .Parameters.AddWithValue("@misc1", 3)               '39 
            .Parameters.AddWithValue("@misc2", "1")      '40 
            .Parameters.AddWithValue("@misc3", currentuserID.ToString) '41
            .Parameters.AddWithValue("@misc5", "R") '42 Localization
            .Parameters.AddWithValue("@mfritem", "A")
            .Parameters.AddWithValue("@godwon", "A")
            .ExecuteNonQuery()
        End With
        ' The header, the three line rows and, on an edit, the two deletes become visible together
        ' only here. An exception in any line insert skips this call, so none of those changes is
        ' committed.
        tran.Commit()
        Finally
        ' Runs on every exit from the outer Try, including the early return after a failed header
        ' insert.
        mycon.Close()
        End Try
        ' Reached only when no exception escaped and the header insert did not return early.
        meModifyOrNot = True
    End Sub
End Class
