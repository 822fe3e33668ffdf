' Saves an optical job as one header row in MDIS and three detail rows in DIS: the right lens, the
' left lens and the frame. All of these rows are written on one OleDb connection and one
' transaction. UPDATE_DIS first works out the rounded cash, due and round-off amounts from the
' status text. It then either takes new voucher and entry numbers for a new job, or deletes the
' job's existing rows, so an edit is a delete followed by a full reinsert. Totals, item codes, tax
' settings and discount amounts come from class fields rather than parameters, so they hold
' whatever was last assigned when the method is called. The header insert has its own Try that
' rolls back and exits on failure, and the detail inserts are committed only after all three have
' run.
Imports MaterialSkin
Imports System.Data.OleDb
Partial Public Class OpticalToolCalcForm
    Inherits Form

    ''' <summary>
    ''' Writes the current form state to MDIS and DIS under MyVoucherNo, then sets meModifyOrNot
    ''' once the commit has happened.
    ''' </summary>
    Private Sub UPDATE_DIS()

        ' These three values become the header's round, cash and final columns; a status other
        ' than CASH, CREDIT or SPLIT leaves all three at 0.
        Dim xMyNetAmo, xMyDueAmo, xMyAdvAmo As Double
        If Trim(txtStatus.Text) = "CASH" Then
            ' For CASH the whole net amount is taken as cash, rounded half away from zero: a net
            ' of 1234.5 gives cash 1235, due 0 and round-off 1235 − 1234.5 = 0.5.
            xMyAdvAmo = Math.Round(Val(txtNetAmo.Text), 0, MidpointRounding.AwayFromZero)
            xMyDueAmo = 0
            xMyNetAmo = xMyAdvAmo - Val(txtNetAmo.Text)
        ElseIf Trim(txtStatus.Text) = "CREDIT" Then
            ' For CREDIT the whole net amount becomes due instead: a net of 1234.4 gives due 1234,
            ' cash 0 and round-off −0.4.
            xMyDueAmo = Math.Round(Val(txtNetAmo.Text), 0, MidpointRounding.AwayFromZero)
            xMyAdvAmo = 0
            xMyNetAmo = xMyDueAmo - Val(txtNetAmo.Text)
        ElseIf Trim(txtStatus.Text) = "SPLIT" Then
            ' For SPLIT, due and advance come from their own boxes, and the round-off is their sum
            ' minus the net amount, so it can be any size, not only a fraction.
            xMyDueAmo = Math.Round(Val(txtDueAmount.Text), 0, MidpointRounding.AwayFromZero)
            ' Math.Round without a mode rounds halves to even: an advance of 632.5 becomes 632,
            ' while a due of 600.5 on the line above becomes 601. With a net of 1234, the
            ' round-off is 601 + 632 − 1234 = −1.
            xMyAdvAmo = Math.Round(Val(txtAdvance.Text), 0)
            xMyNetAmo = xMyDueAmo + xMyAdvAmo - Val(txtNetAmo.Text)
        End If

        ' A pack of 0 is stored as 1 for both lenses, so a detail row never carries a zero pack.
        If myItemR_Pack = 0 Then myItemR_Pack = 1
        If myItemL_Pack = 0 Then myItemL_Pack = 1
        ' Makes sure the header's ccode parameter gets a string rather than Nothing.
        If myCustCode Is Nothing Then myCustCode = String.Empty
        If myDoctCode = 0 Then myDoctCode = 0

        Dim strsql, jsql As String, cmd1, cmd2 As OleDbCommand
        Dim newcn1 As New OleDbConnection
        newcn1.ConnectionString = connectionString
        ' This single connection and its transaction are used by every delete and insert below.
        ' The transaction is committed after the frame row, and the connection is always closed.
        newcn1.Open()
        Dim tr As OleDbTransaction

        ' A new job draws a fresh voucher number. It also draws a fresh entry number in series
        ' "J", unless the entry number was changed by hand or this is an auto-save; in those cases
        ' the text already in txtEntryNo is kept.
        If meLoadAs = "new" Then
            MyVoucherNo = GetVoucherNo()
            If MyTransNo_Change = False And meAutoSave = False Then
                MyTransNo = GetNewBillNo("J", True, "no", mySeries)
                txtEntryNo.Text = MyTransNo
                MyTransNo_Change = False
            End If
            tr = newcn1.BeginTransaction()
        Else
            tr = newcn1.BeginTransaction()
            ' On an edit, the old header and detail rows are deleted inside the transaction, so if
            ' a later step fails and rolls back, they return. The voucher is passed through Val,
            ' so it is written into the SQL as a number.
            strsql = "DELETE FROM MDIS WHERE voucher=" & Val(MyVoucherNo)
            cmd1 = New OleDbCommand(strsql, newcn1, tr)
            cmd1.ExecuteNonQuery()
            strsql = "DELETE FROM DIS WHERE voucher=" & Val(MyVoucherNo)
            cmd1 = New OleDbCommand(strsql, newcn1, tr)
            cmd1.ExecuteNonQuery()
        End If
        ' The mr column receives mySalManId, so a missing salesman is written as an empty string.
        If mySalManId Is Nothing Then mySalManId = String.Empty

        Try
            ' OleDb binds "?" placeholders by position, not by name, so each AddWithValue call
            ' below must follow the column order of this list. A parameter's name only labels it.
            jsql = "Insert into mdis(type,codep,ccode,dcode,voucher,godwon,godwonto,amountp,amounte,amountt,ceby,cedt,cmby,cmdt,taxamo,igstt,cgstt,sgstt,itemdis,addis,bddis,addisamo,bddisamo,discount,othcode1,othamt1,otheffect1,othcode2,othamt2,otheffect2,othcode3,othamt3,otheffect3,round,cash,final,ltype,account,status,mr,area,rout,duedays,transport,lrno,lrda,nocs,pm,book,orn,odate,remark1,remark2,remark3,remark4,isuedate,gene1,gene2,gene3,gene4,gene5,gene6,salun,taxun,tax,rfndexia,bedonp,assval,bedhed,bedp,beda,ecesshed,ecessp,ecessa,hecesshed,hecessp,hecessa,canc,uncheck,amtRcv,amtRtn,PrtNo,syncs,entryno,chlno,chdate,challan)  values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
            cmd1 = New OleDbCommand()
            cmd1.Connection = newcn1
            cmd1.Transaction = tr
            cmd1.CommandText = jsql
            ' "J" is also written as flg in every detail row, which ties the rows to this job
            ' type.
            cmd1.Parameters.AddWithValue("@type", "J")
            cmd1.Parameters.AddWithValue("@codep", Trim(myPartyCode))
            cmd1.Parameters.AddWithValue("@ccode", Trim(myCustCode))
            cmd1.Parameters.AddWithValue("@dcode", myDoctCode)
            cmd1.Parameters.AddWithValue("@voucher", MyVoucherNo)
            cmd1.Parameters.AddWithValue("@godwon", "A")
            cmd1.Parameters.AddWithValue("@godwonto", "")
            cmd1.Parameters.AddWithValue("@amountp", myTaxpaid)
            cmd1.Parameters.AddWithValue("@amounte", myExempted)
            cmd1.Parameters.AddWithValue("@amountt", myTaxable)
            If meLoadAs = "new" Then
                ' Audit values are encrypted before storage. A new job records the current user
                ' and time as creator and leaves the modifier fields as encrypted empty strings.
                cmd1.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
                cmd1.Parameters.AddWithValue("@cedt", EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
                cmd1.Parameters.AddWithValue("@cmby", EncryptDecrypt.EncryptData(""))
                cmd1.Parameters.AddWithValue("@cmdt", EncryptDecrypt.EncryptData(""))
            Else
                ' An edit keeps the original creator and creation time from myEntryBy and
                ' myEntryDate, and records the current user and time as modifier.
                cmd1.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(myEntryBy))
                cmd1.Parameters.AddWithValue("@cedt", EncryptDecrypt.EncryptData(myEntryDate))
                cmd1.Parameters.AddWithValue("@cmby", EncryptDecrypt.EncryptData(currentuserNAME))
                cmd1.Parameters.AddWithValue("@cmdt", EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
            End If

            cmd1.Parameters.AddWithValue("@taxamo", Val(txtTaxAmo.Text))
            cmd1.Parameters.AddWithValue("@igstt", totalIgstAmo)
            cmd1.Parameters.AddWithValue("@cgstt", totalCgstAmo)
            cmd1.Parameters.AddWithValue("@sgstt", totalSgstAmo)
            ' The header's item discount is the sum of the right-lens, left-lens and frame
            ' discount amounts, which are also written one by one as discamo1 in the three detail
            ' rows.
            cmd1.Parameters.AddWithValue("@itemdis", itemDisAmoR + itemDisAmoL + frameDisAmo)
            cmd1.Parameters.AddWithValue("@addis", 0)
            cmd1.Parameters.AddWithValue("@bddis", 0)
            cmd1.Parameters.AddWithValue("@addisamo", 0)
            cmd1.Parameters.AddWithValue("@bddisamo", 0)
            cmd1.Parameters.AddWithValue("@discount", 0)
            cmd1.Parameters.AddWithValue("@othcode1", "")
            cmd1.Parameters.AddWithValue("@othamt1", 0)
            ' The other-charge codes and amounts are fixed at empty and 0, but each effect flag is
            ' copied from the settings.
            cmd1.Parameters.AddWithValue("@otheffect1", Setting.OthEffect1)
            cmd1.Parameters.AddWithValue("@othcode2", "")
            cmd1.Parameters.AddWithValue("@othamt2", 0)
            cmd1.Parameters.AddWithValue("@otheffect2", Setting.OthEffect2)
            cmd1.Parameters.AddWithValue("@othcode3", "")
            cmd1.Parameters.AddWithValue("@othamt3", 0)
            cmd1.Parameters.AddWithValue("@otheffect3", Setting.OthEffect3)
            ' The round-off from the status block is stored as is, without rounding.
            cmd1.Parameters.AddWithValue("@round", xMyNetAmo)
            ' For CASH, CREDIT and SPLIT these values are already whole numbers, so rounding them
            ' again leaves them unchanged.
            cmd1.Parameters.AddWithValue("@cash", Math.Round(xMyAdvAmo, 0, MidpointRounding.AwayFromZero))
            cmd1.Parameters.AddWithValue("@final", Math.Round(xMyDueAmo, 0, MidpointRounding.AwayFromZero))
            cmd1.Parameters.AddWithValue("@ltype", "P")
            ' The name "@accout" differs from the column "account", but binding is by position, so
            ' the value still lands in account.
            cmd1.Parameters.AddWithValue("@accout", "N")
            cmd1.Parameters.AddWithValue("@status", Trim(txtStatus.Text))
            cmd1.Parameters.AddWithValue("@mr", mySalManId)
            cmd1.Parameters.AddWithValue("@area", "")
            cmd1.Parameters.AddWithValue("@rout", "")
            cmd1.Parameters.AddWithValue("@duedays", 0)
            cmd1.Parameters.AddWithValue("@transport", "")
            cmd1.Parameters.AddWithValue("@lrno", "")
            ' Convert.ToDateTime throws if the date text cannot be parsed. Inside this Try, that
            ' is reported by the error dialog, and no detail rows are written.
            cmd1.Parameters.AddWithValue("@lrda", Convert.ToDateTime(txtEntryDate.Text))
            cmd1.Parameters.AddWithValue("@nocs", 0)
            cmd1.Parameters.AddWithValue("@pm", "")
            cmd1.Parameters.AddWithValue("@book", "")
            cmd1.Parameters.AddWithValue("@orn", String.Empty)
            ' The delivery date goes into odate and, in each detail row, into mfd. The entry date
            ' goes into lrda, into the last header column, and into each detail row's date.
            cmd1.Parameters.AddWithValue("@odate", Convert.ToDateTime(txtDelDate.Text))
            cmd1.Parameters.AddWithValue("@remark1", txtRemarkBlank.Text)
            cmd1.Parameters.AddWithValue("@remark2", "")
            cmd1.Parameters.AddWithValue("@remark3", myRemark3)
            cmd1.Parameters.AddWithValue("@remark4", myRemark4)
            ' Issue time: an auto-save from the import/export form adds " - " and the current time
            ' to any existing value. For example, "10:15" becomes "10:15 - " followed by the
            ' current time, so repeated imports build up a history. Other saves only fill it when
            ' it is empty.
            If meLoadFrom.Name = JobImportExportForm.Name And meAutoSave = True Then
                If myIssueTime = Nothing Then
                    myIssueTime = TimeOfDay
                ElseIf myIssueTime.Length = 0 Then
                    myIssueTime = TimeOfDay
                ElseIf myIssueTime.Length > 0 Then
                    ' The appended time is TimeOfDay converted to text in the current culture's
                    ' format.
                    myIssueTime = myIssueTime & " - " & TimeOfDay
                End If
            Else
                If myIssueTime = Nothing Then
                    myIssueTime = TimeOfDay
                ElseIf myIssueTime.Length = 0 Then
                    myIssueTime = TimeOfDay
                End If
            End If

            cmd1.Parameters.AddWithValue("@isuedate", myIssueTime)
            cmd1.Parameters.AddWithValue("@gene1", String.Empty)
            cmd1.Parameters.AddWithValue("@gene2", String.Empty)
            cmd1.Parameters.AddWithValue("@gene3", String.Empty)
            cmd1.Parameters.AddWithValue("@gene4", String.Empty)
            cmd1.Parameters.AddWithValue("@gene5", String.Empty)
            cmd1.Parameters.AddWithValue("@gene6", String.Empty)
            cmd1.Parameters.AddWithValue("@salun", "")
            cmd1.Parameters.AddWithValue("@taxun", "")
            cmd1.Parameters.AddWithValue("@tax", 0)
            cmd1.Parameters.AddWithValue("@rfndexia", 0)
            cmd1.Parameters.AddWithValue("@bedonp", 0)
            cmd1.Parameters.AddWithValue("@assval", 0)
            cmd1.Parameters.AddWithValue("@bedhed", "")
            cmd1.Parameters.AddWithValue("@bedp", 0)
            cmd1.Parameters.AddWithValue("@beda", 0)
            cmd1.Parameters.AddWithValue("@ecesshed", "")
            cmd1.Parameters.AddWithValue("@ecessp", 0)
            cmd1.Parameters.AddWithValue("@ecessa", 0)
            cmd1.Parameters.AddWithValue("@hecesshed", "")
            cmd1.Parameters.AddWithValue("@hecessp", 0)
            cmd1.Parameters.AddWithValue("@hecessa", 0)
            cmd1.Parameters.AddWithValue("@canc", "N")
            cmd1.Parameters.AddWithValue("@uncheck", "N")
            cmd1.Parameters.AddWithValue("@amtRcv", 0)
            cmd1.Parameters.AddWithValue("@amtRtn", 0)
            cmd1.Parameters.AddWithValue("@PrtNo", 0)

            ' Rows saved while the form was loaded from the import/export form are marked "D" in
            ' syncs; all other saves are marked "N".
            If meLoadFrom.Name = JobImportExportForm.Name Then
                cmd1.Parameters.AddWithValue("@syncs", "D")
            Else
                cmd1.Parameters.AddWithValue("@syncs", "N")
            End If

            cmd1.Parameters.AddWithValue("@entryno", "")
            cmd1.Parameters.AddWithValue("@chlno", "")
            ' By position, "@date" fills chdate with the entry date and "@vcn" fills challan with
            ' the entry number, even though entryno and chlno just before them stay empty.
            cmd1.Parameters.AddWithValue("@date", Convert.ToDateTime(txtEntryDate.Text))
            cmd1.Parameters.AddWithValue("@vcn", txtEntryNo.Text + String.Empty)

            cmd1.ExecuteNonQuery()

        Catch ex As Exception
            ErrorInfoForm.lblLineNo.Text = "1"
            ErrorInfoForm.lblOnPage.Text = "Job"
            ErrorInfoForm.lblDetail.Text = "Saving Job"
            ErrorInfoForm.ShowDialog()
            ' Rolling back here also undoes the deletes made for an edit, so a failed header
            ' insert leaves the earlier saved job in place.
            tr.Rollback()
            newcn1.Close()
            Exit Sub
        End Try

        ' This block has no Catch. If a detail insert throws, Finally closes the connection before
        ' Commit is reached, the exception goes on to the caller, and meModifyOrNot is not set.
        Try
        'save R
        itemdisamo1 = 0
        itemtaxamo = 0
        cmd1 = New OleDbCommand()
        cmd1.Connection = newcn1
        cmd1.Transaction = tr

        ' All three detail rows use the same column list; they differ in item code, pack,
        ' prescription fields, quantity, MRP, discount amount, batch letter, misc1 and the tax
        ' fields.
        strsql = "INSERT INTO dis(voucher,flg,flag,vcn,[date],mfd,codep,code,pack,sph,cyl,axis,addd,dia,qty,free,mrp,rate,disc1,discamo1,disc2,discamo2,addis,bddis,addisamo,bddisamo,abcsamo,svdis,svdis1,vdist1,vdist2,batch,mfrmisc1,tax,ssta,sstaamo, igstp,igstt, cgstp,cgstt, sgstp,sgstt,rate_qty,rate_qty_dis,amount,misc1,misc2,misc3,misc5,mfritem,godwon) " & _
           "values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
        cmd1.CommandText = strsql
        cmd1.Parameters.AddWithValue("@voucher", MyVoucherNo)
        cmd1.Parameters.AddWithValue("@flg", "J")
        ' Every row of this job gets flag "9". The batch letter (R, L or F) and misc1 (1, 2 or 3)
        ' tell the three rows apart.
        cmd1.Parameters.AddWithValue("@flag", "9")
        cmd1.Parameters.AddWithValue("@vcn", txtEntryNo.Text)
        cmd1.Parameters.AddWithValue("@[Date]", Convert.ToDateTime(txtEntryDate.Text))
        cmd1.Parameters.AddWithValue("@mfd", Convert.ToDateTime(txtDelDate.Text))
        cmd1.Parameters.AddWithValue("@codep", myPartyCode)
        cmd1.Parameters.AddWithValue("@code", myItemR_Code)
        ' Right-lens values come from the myItemR_ fields and the txtR_ boxes, and prescription
        ' values are stored as trimmed text.
        cmd1.Parameters.AddWithValue("@pack", myItemR_Pack)
        cmd1.Parameters.AddWithValue("@sph", Trim(txtR_sph.Text))
        cmd1.Parameters.AddWithValue("@cyl", Trim(txtR_cyl.Text))
        cmd1.Parameters.AddWithValue("@axis", Trim(txtR_axis.Text))
        cmd1.Parameters.AddWithValue("@addd", Trim(txtR_add.Text))
        cmd1.Parameters.AddWithValue("@dia", Trim(txtDiaR.Text))
        ' Val reads only the leading number in the text, so an empty quantity box is stored as 0.
        cmd1.Parameters.AddWithValue("@qty", Val(txtR_qty.Text))
        cmd1.Parameters.AddWithValue("@free", 0)
        cmd1.Parameters.AddWithValue("@mrp", Val(myItemR_Mrp))
        cmd1.Parameters.AddWithValue("@Rate", 0)
        ' Every detail row takes the same discount percentage from txtDisPer. The amount beside it
        ' is specific to each row.
        cmd1.Parameters.AddWithValue("@disc1", Val(txtDisPer.Text))
        cmd1.Parameters.AddWithValue("@discamo1", itemDisAmoR)
        cmd1.Parameters.AddWithValue("@disc2", 0)
        cmd1.Parameters.AddWithValue("@discamo2", 0)
        cmd1.Parameters.AddWithValue("@addis", 0)
        cmd1.Parameters.AddWithValue("@bddis", 0)
        cmd1.Parameters.AddWithValue("@addisamo", 0)
        cmd1.Parameters.AddWithValue("@bddisamo", 0)
        cmd1.Parameters.AddWithValue("@abcsamo", 0)

        cmd1.Parameters.AddWithValue("@svdis", 0)
        cmd1.Parameters.AddWithValue("@svdis1", 0)
        cmd1.Parameters.AddWithValue("@vdisT1", Setting.VolumeDis1)
        cmd1.Parameters.AddWithValue("@vdisT2", Setting.VolumeDis2)

        cmd1.Parameters.AddWithValue("@batch", "R")
        cmd1.Parameters.AddWithValue("@mfrmisc1", Trim(txtStatus.Text))
        ' Builds a three-letter tax code: T, P or E for Taxable, Tax Paid or anything else,
        ' followed by IM, IS, EM or ES. For example, "Taxable" with "Inclusive MRP" gives "TIM",
        ' and unrecognised text on both sides gives "EES".
        cmd1.Parameters.AddWithValue("@tax", IIf(Trim(myItemR_Taxt) = "Taxable", "T", IIf(Trim(myItemR_Taxt) = "Tax Paid", "P", "E")) + IIf(Trim(myItemR_TaxIE) = "Inclusive MRP", "IM", IIf(Trim(myItemR_TaxIE) = "Inclusive S/R", "IS", IIf(Trim(myItemR_TaxIE) = "Exclusive MRP", "EM", "ES"))))
        cmd1.Parameters.AddWithValue("@ssta", Val(myItemR_Tax))
        cmd1.Parameters.AddWithValue("@sstaamo", itemtaxamo)

        cmd1.Parameters.AddWithValue("@igstp", IgstR)
        cmd1.Parameters.AddWithValue("@igstt", IgstAmoR)
        cmd1.Parameters.AddWithValue("@cgstp", CgstR)
        cmd1.Parameters.AddWithValue("@cgstt", CgstAmoR)
        cmd1.Parameters.AddWithValue("@sgstp", SgstR)
        cmd1.Parameters.AddWithValue("@sgstt", SgstAmoR)
        cmd1.Parameters.AddWithValue("@rate_qty", 0)
        cmd1.Parameters.AddWithValue("@rate_qty_dis", 0)
        cmd1.Parameters.AddWithValue("@amount", 0)

        ' misc1 numbers the rows in order: 1 for the right lens, 2 for the left and 3 for the
        ' frame. misc3 records the current user id as text.
        cmd1.Parameters.AddWithValue("@misc1", 1)
        cmd1.Parameters.AddWithValue("@misc2", "1")
        cmd1.Parameters.AddWithValue("@misc3", currentuserID.ToString)
        cmd1.Parameters.AddWithValue("@misc5", "R")
        cmd1.Parameters.AddWithValue("@mfritem", "A")
        cmd1.Parameters.AddWithValue("@godwon", "A")

        cmd1.ExecuteNonQuery()

        'save L
        itemdisamo1 = 0
        itemtaxamo = 0
        ' The left-lens row gets a new command object, so it starts with an empty parameter list
        ' instead of adding to the right-lens one.
        cmd2 = New OleDbCommand()
        cmd2.Connection = newcn1
        cmd2.Transaction = tr
        strsql = "INSERT INTO dis(voucher,flg,flag,vcn,[date],mfd,codep,code,pack,sph,cyl,axis,addd,dia,qty,free,mrp,rate,disc1,discamo1,disc2,discamo2,addis,bddis,addisamo,bddisamo,abcsamo,svdis,svdis1,vdist1,vdist2,batch,mfrmisc1,tax,ssta,sstaamo, igstp,igstt, cgstp,cgstt, sgstp,sgstt,rate_qty,rate_qty_dis,amount,misc1,misc2,misc3,misc5,mfritem,godwon) " & _
           "values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"

        cmd2.CommandText = strsql
        cmd2.Parameters.AddWithValue("@voucher", MyVoucherNo)
        cmd2.Parameters.AddWithValue("@flg", "J")
        cmd2.Parameters.AddWithValue("@flag", "9")
        cmd2.Parameters.AddWithValue("@vcn", txtEntryNo.Text)
        cmd2.Parameters.AddWithValue("@[Date]", Convert.ToDateTime(txtEntryDate.Text))
        cmd2.Parameters.AddWithValue("@mfd", Convert.ToDateTime(txtDelDate.Text))
        cmd2.Parameters.AddWithValue("@codep", myPartyCode)
        cmd2.Parameters.AddWithValue("@code", myItemL_Code)
        cmd2.Parameters.AddWithValue("@pack", myItemL_Pack)
        cmd2.Parameters.AddWithValue("@sph", Trim(txtL_sph.Text))
        cmd2.Parameters.AddWithValue("@cyl", Trim(txtL_cyl.Text))
        cmd2.Parameters.AddWithValue("@axis", Trim(txtL_axis.Text))
        cmd2.Parameters.AddWithValue("@addd", Trim(txtL_add.Text))
        cmd2.Parameters.AddWithValue("@dia", Trim(txtDiaL.Text))
        cmd2.Parameters.AddWithValue("@qty", Val(txtL_qty.Text))
        cmd2.Parameters.AddWithValue("@free", 0)
        cmd2.Parameters.AddWithValue("@mrp", Val(myItemL_Mrp))
        cmd2.Parameters.AddWithValue("@Rate", 0)
        cmd2.Parameters.AddWithValue("@disc1", Val(txtDisPer.Text))
        cmd2.Parameters.AddWithValue("@discamo1", itemDisAmoL)
        cmd2.Parameters.AddWithValue("@disc2", 0)
        cmd2.Parameters.AddWithValue("@discamo2", 0)
        cmd2.Parameters.AddWithValue("@addis", 0)
        cmd2.Parameters.AddWithValue("@bddis", 0)
        cmd2.Parameters.AddWithValue("@addisamo", 0)
        cmd2.Parameters.AddWithValue("@bddisamo", 0)
        cmd2.Parameters.AddWithValue("@abcsamo", 0)

        cmd2.Parameters.AddWithValue("@svdis", 0)
        cmd2.Parameters.AddWithValue("@svdis1", 0)
        cmd2.Parameters.AddWithValue("@vdisT1", Setting.VolumeDis1)
        cmd2.Parameters.AddWithValue("@vdisT2", Setting.VolumeDis2)

        ' "L" marks this row as the left lens. Its values come from the myItemL_ fields and the
        ' txtL_ boxes.
        cmd2.Parameters.AddWithValue("@batch", "L")
        cmd2.Parameters.AddWithValue("@mfrmisc1", Trim(txtStatus.Text))
        cmd2.Parameters.AddWithValue("@tax", IIf(Trim(myItemL_Taxt) = "Taxable", "T", IIf(Trim(myItemL_Taxt) = "Tax Paid", "P", "E")) + IIf(Trim(myItemL_TaxIE) = "Inclusive MRP", "IM", IIf(Trim(myItemL_TaxIE) = "Inclusive S/R", "IS", IIf(Trim(myItemL_TaxIE) = "Exclusive MRP", "EM", "ES"))))
        cmd2.Parameters.AddWithValue("@ssta", Val(myItemL_Tax))
        cmd2.Parameters.AddWithValue("@sstaamo", itemtaxamo)

        cmd2.Parameters.AddWithValue("@igstp", IgstR)
        cmd2.Parameters.AddWithValue("@igstt", IgstAmoR)
        cmd2.Parameters.AddWithValue("@cgstp", CgstR)
        cmd2.Parameters.AddWithValue("@cgstt", CgstAmoR)
        cmd2.Parameters.AddWithValue("@sgstp", SgstR)
        cmd2.Parameters.AddWithValue("@sgstt", SgstAmoR)
        cmd2.Parameters.AddWithValue("@rate_qty", 0)
        cmd2.Parameters.AddWithValue("@rate_qty_dis", 0)
        cmd2.Parameters.AddWithValue("@amount", 0)

        ' Second position in the misc1 numbering.
        cmd2.Parameters.AddWithValue("@misc1", 2)
        cmd2.Parameters.AddWithValue("@misc2", "1")
        cmd2.Parameters.AddWithValue("@misc3", currentuserID.ToString)
        cmd2.Parameters.AddWithValue("@misc5", "R")
        cmd2.Parameters.AddWithValue("@mfritem", "A")
        cmd2.Parameters.AddWithValue("@godwon", "A")

        cmd2.ExecuteNonQuery()

        'save F
        If itemFrametaxt = Nothing Then itemFrametaxt = myItemR_Taxt
        If itemFrametaxie = Nothing Then itemFrametaxie = myItemR_TaxIE
        ' An unset frame pack is stored as 1, matching the lens pack rule above.
        If itemFramepack = Nothing Then itemFramepack = 1

        itemdisamo1 = 0
        itemtaxamo = 0
        ' A new command again clears the parameters left over from the left-lens insert.
        cmd2 = New OleDbCommand()
        cmd2.Connection = newcn1
        cmd2.Transaction = tr

        strsql = "INSERT INTO dis(voucher,flg,flag,vcn,[date],mfd,codep,code,pack,sph,cyl,axis,addd,dia,qty,free,mrp,rate,disc1,discamo1,disc2,discamo2,addis,bddis,addisamo,bddisamo,abcsamo,svdis,svdis1,vdist1,vdist2,batch,mfrmisc1,tax,ssta,sstaamo, igstp,igstt, cgstp,cgstt, sgstp,sgstt,rate_qty,rate_qty_dis,amount,misc1,misc2,misc3,misc5,mfritem,godwon) " & _
        "values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"

        cmd2.CommandText = strsql
        cmd2.Parameters.AddWithValue("@voucher", MyVoucherNo)
        cmd2.Parameters.AddWithValue("@flg", "J")
        cmd2.Parameters.AddWithValue("@flag", "9")
        cmd2.Parameters.AddWithValue("@vcn", txtEntryNo.Text)
        cmd2.Parameters.AddWithValue("@[Date]", Convert.ToDateTime(txtEntryDate.Text))
        cmd2.Parameters.AddWithValue("@mfd", Convert.ToDateTime(txtDelDate.Text))
        cmd2.Parameters.AddWithValue("@codep", myPartyCode)
        ' The frame row uses itemFrameCode, itemFramepack and itemFramemrp, and its discount
        ' amount is frameDisAmo.
        cmd2.Parameters.AddWithValue("@code", itemFrameCode)
        cmd2.Parameters.AddWithValue("@pack", itemFramepack)
        ' A frame has no prescription, so sph, cyl, axis, add and dia are written as empty
        ' strings.
        cmd2.Parameters.AddWithValue("@sph", "")
        cmd2.Parameters.AddWithValue("@cyl", "")
        cmd2.Parameters.AddWithValue("@axis", "")
        cmd2.Parameters.AddWithValue("@addd", "")
        cmd2.Parameters.AddWithValue("@dia", "")
        cmd2.Parameters.AddWithValue("@qty", Val(txtF_qty.Text))
        cmd2.Parameters.AddWithValue("@free", 0)
        cmd2.Parameters.AddWithValue("@mrp", Val(itemFramemrp))
        cmd2.Parameters.AddWithValue("@Rate", 0)
        cmd2.Parameters.AddWithValue("@disc1", Val(txtDisPer.Text))
        cmd2.Parameters.AddWithValue("@discamo1", frameDisAmo)
        cmd2.Parameters.AddWithValue("@disc2", 0)
        cmd2.Parameters.AddWithValue("@discamo2", 0)
        cmd2.Parameters.AddWithValue("@addis", 0)
        cmd2.Parameters.AddWithValue("@bddis", 0)
        cmd2.Parameters.AddWithValue("@addisamo", 0)
        cmd2.Parameters.AddWithValue("@bddisamo", 0)
        cmd2.Parameters.AddWithValue("@abcsamo", 0)

        cmd2.Parameters.AddWithValue("@svdis", 0)
        cmd2.Parameters.AddWithValue("@svdis1", 0)
        cmd2.Parameters.AddWithValue("@vdisT1", Setting.VolumeDis1)
        cmd2.Parameters.AddWithValue("@vdisT2", Setting.VolumeDis2)

        ' "F" marks this row as the frame.
        cmd2.Parameters.AddWithValue("@batch", "F")
        cmd2.Parameters.AddWithValue("@mfrmisc1", Trim(txtStatus.Text))
        cmd2.Parameters.AddWithValue("@tax", IIf(Trim(itemFrametaxt) = "Taxable", "T", IIf(Trim(itemFrametaxt) = "Tax Paid", "P", "E")) + IIf(Trim(itemFrametaxie) = "Inclusive MRP", "IM", IIf(Trim(itemFrametaxie) = "Inclusive S/R", "IS", IIf(Trim(itemFrametaxie) = "Exclusive MRP", "EM", "ES"))))
        cmd2.Parameters.AddWithValue("@ssta", Val(itemFrametax))
        cmd2.Parameters.AddWithValue("@sstaamo", itemtaxamo)

        cmd2.Parameters.AddWithValue("@igstp", IgstR)
        cmd2.Parameters.AddWithValue("@igstt", IgstAmoR)
        cmd2.Parameters.AddWithValue("@cgstp", CgstR)
        cmd2.Parameters.AddWithValue("@cgstt", CgstAmoR)
        cmd2.Parameters.AddWithValue("@sgstp", SgstR)
        cmd2.Parameters.AddWithValue("@sgstt", SgstAmoR)
        cmd2.Parameters.AddWithValue("@rate_qty", 0)
        cmd2.Parameters.AddWithValue("@rate_qty_dis", 0)
        cmd2.Parameters.AddWithValue("@amount", 0)

        ' Third position in the misc1 numbering.
        cmd2.Parameters.AddWithValue("@misc1", 3)
        cmd2.Parameters.AddWithValue("@misc2", "1")
        cmd2.Parameters.AddWithValue("@misc3", currentuserID.ToString)
        cmd2.Parameters.AddWithValue("@misc5", "R")
        cmd2.Parameters.AddWithValue("@mfritem", "A")
        cmd2.Parameters.AddWithValue("@godwon", "A")

        cmd2.ExecuteNonQuery()

        ' Commit is reached only after the header and all three detail rows have been inserted, so
        ' a saved job always has all four rows together.
        tr.Commit()
        Finally
        newcn1.Close()
        End Try

        ' Reached only when both Try blocks finish without an exception, so this flag means a full
        ' save has been committed.
        meModifyOrNot = True

    End Sub

End Class
