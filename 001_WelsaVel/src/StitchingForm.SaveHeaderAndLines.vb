' Saves a stitching bill from the form as one header row in mdis and a set of line rows in dis,
' then runs the voucher, stock and SMS steps. The click handler first stops a Receive that still
' has an amount due. For a new or modified bill it deletes the old rows and calls the writers in a
' fixed order. Save_Mdis and Save_Dis read the same form fields (myEntryNo, myVoucherNo,
' myPartyCode, myMrCode and the entry date text), so the header and its lines carry the same vcn,
' voucher, party and date. Each writer opens its own OleDb connection and closes it in Finally,
' with no transaction spanning them, so a failure part way leaves the earlier steps' rows in the
' database.
Imports System.Data.OleDb
Imports Newtonsoft.Json.Linq

Partial Public Class StitchingForm
    Inherits System.Windows.Forms.Form

#Region "Save"
    ''' <summary>
    ''' The click has two outcomes. A Receive with a non-zero net amount never reaches the save, and
    ''' only a load marked "new" or "modify" writes anything. Any other meLoadAs value makes the
    ''' click do nothing.
    ''' </summary>
    Private Sub btnSave_Click(sender As System.Object, e As System.EventArgs) Handles btnSave.Click
        ' Val reads the leading number of the text and gives 0 when there is none, so an empty or
        ' non-numeric net amount counts as zero and lets a Receive go on to the save. VB's And
        ' evaluates both sides here.
        If txtTask.Text.Trim = "Receive" And Val(txtNetAmount.Text) <> 0 Then
            If Val(txtSecurity.Text) > 0 Then
                ' Security is checked before advance. Security 200 shows this message; security 0
                ' with advance 0 and net 1500 shows "Please deposite cash Rs.1500".
                MsgBox("First Clear Security then Save Again")
            ElseIf Val(txtAdvance.Text) = 0 Then
                MsgBox("Please deposite cash Rs." & Val(txtNetAmount.Text))
            End If
            ' This block exits whatever the checks above found. With security 0 and a non-zero
            ' advance, no message appears, yet nothing is saved.
            panelSave.Visible = False
            panelShadow.Visible = False
            txtSecurity.Focus()
            Exit Sub
        End If
        ' Both load kinds take the same path: old rows are deleted and the full bill is written
        ' again. On "modify" the header keeps its creator fields through myEntryby and
        ' myEntryDate.
        If meLoadAs = "new" Or meLoadAs = "modify" Then
            ' The entry date is read before Delete_Old, so a date that does not parse stops the save
            ' with the old bill still in place. Delete_Old runs before any insert.
            Call Convert.ToDateTime(txtEntryDate.Text)
            Call Delete_Old(1)
            Save_Mdis()
            ' Save_Dis shows its own error message and passes the error on, so the voucher and
            ' stock steps do not run after a failed line insert.
            Save_Dis()
            ' Save_Voucher and the stock update are reached only after Save_Mdis and Save_Dis
            ' return normally. An exception from either writer leaves this handler before these
            ' lines run.
            Call Save_Voucher()
            Call rentUpdate_Stocks("add", myVoucherNo)

            ' Only a setting of exactly "X" suppresses the SMS. An empty or any other value sends
            ' it.
            If Not (Setting.SmsRentSend = "X") Then
                Call SendSmsJob()
            End If
            panelSave.Visible = False

            ' Once saved, the header, detail, grid and footer panels are locked, and the form
            ' offers printing through Shadow("print") with focus on the print button.
            panelHeader.Enabled = False
            panelDetail.Enabled = False
            panelDGV.Enabled = False
            panelFooter.Enabled = False
            Call Shadow("print")
            btnPrint.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Builds and inserts the single mdis header row for the bill currently on the form. The number
    ''' written as vcn here must match the one Save_Dis writes on each line.
    ''' </summary>
    Private Sub Save_Mdis()
        ' These fallbacks are read only in the modify branch below, where they become the creator
        ' fields.
        If myEntryby Is Nothing Then
            myEntryby = currentuserNAME
        End If
        If myEntryDate Is Nothing Then
            myEntryDate = Format(Now(), "dd-MM-yyyy HH:mm:ss")
        End If
        ' A new bill number is drawn only for a new Booking. In every other case the value already
        ' held in myEntryNo is written unchanged.
        If meLoadAs = "new" And txtTask.Text = "Booking" Then
            myEntryNo = GetNewBillNo(myMdisType, True, "no", "")
        End If
        ' For a String, "= Nothing" is true for both Nothing and "", so both become String.Empty.
        ' The myMrCode test below uses Is Nothing and replaces only a null.
        If myCustCode = Nothing Then
            myCustCode = String.Empty
        End If
        If myMrCode Is Nothing Then
            myMrCode = String.Empty
        End If
        Dim con As New OleDbConnection
        con.ConnectionString = connectionString
        ' Open sits before the Try, so a failed open has nothing to close. The exception goes
        ' straight to btnSave_Click after Delete_Old has already run.
        con.Open()
        Try
        Dim cmd As New OleDbCommand
        cmd.Connection = con
        ' OleDb fills the ? markers by position and ignores parameter names. Each AddWithValue
        ' below must stay in column-list order; for example "@accout" fills account, and the final
        ' "@date" and "@vcn" fill chdate and challan.
        cmd.CommandText = "Insert into mdis(type,codep,ccode,voucher,godwon,godwonto,amountp,amounte,amountt,ceby,cedt,cmby,cmdt,taxamo,itemdis,addis,bddis,addisamo,bddisamo,discount,othcode1,othamt1,otheffect1,othcode2,othamt2,otheffect2,othcode3,othamt3,otheffect3,round,cash,final,ltype,account,status,mr,area,rout,duedays,transport,lrno,lrda,nocs,pm,book,orn,odate,remark1,remark2,remark3,remark4,isuedate,gene1,gene2,gene3,gene4,gene5,gene6,salun,taxun,tax,rfndexia,bedonp,assval,bedhed,bedp,beda,ecesshed,ecessp,ecessa,hecesshed,hecessp,hecessa,canc,chdate,challan) " & _
                            " values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
        cmd.Parameters.AddWithValue("@type", myMdisType)
        cmd.Parameters.AddWithValue("@codep", myPartyCode)
        cmd.Parameters.AddWithValue("@ccode", myCustCode)
        cmd.Parameters.AddWithValue("@voucher", myVoucherNo)
        cmd.Parameters.AddWithValue("@godwon", "A")
        cmd.Parameters.AddWithValue("@godwonto", "")
        cmd.Parameters.AddWithValue("@amountp", Val(txtSubTotal.Text))
        cmd.Parameters.AddWithValue("@amounte", 0)
        cmd.Parameters.AddWithValue("@amountt", 0)
        ' On a new bill the creator is the current user and time, with empty modifier fields. On a
        ' modify the original creator is kept and the current user and time become the modifier.
        ' All four values pass through EncryptDecrypt.EncryptData before storing.
        If meLoadAs = "new" Then
            cmd.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
            cmd.Parameters.AddWithValue("@cedt", EncryptDecrypt.EncryptData(Format(Now(), "dd-MM-yyyy HH:mm:ss")))
            cmd.Parameters.AddWithValue("@cmby", EncryptDecrypt.EncryptData(""))
            cmd.Parameters.AddWithValue("@cmdt", EncryptDecrypt.EncryptData(""))
        Else
            cmd.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(myEntryby))
            cmd.Parameters.AddWithValue("@cedt", EncryptDecrypt.EncryptData(myEntryDate))
            cmd.Parameters.AddWithValue("@cmby", EncryptDecrypt.EncryptData(currentuserNAME))
            cmd.Parameters.AddWithValue("@cmdt", EncryptDecrypt.EncryptData(Format(Now(), "dd-MM-yyyy HH:mm:ss")))

        End If
        cmd.Parameters.AddWithValue("@taxamo", 0)
        cmd.Parameters.AddWithValue("@itemdis", 0)
        cmd.Parameters.AddWithValue("@addis", Val(txtDisPer.Text))
        cmd.Parameters.AddWithValue("@bddis", 0)
        cmd.Parameters.AddWithValue("@addisamo", Val(txtDisAmo.Text))
        cmd.Parameters.AddWithValue("@bddisamo", 0)
        cmd.Parameters.AddWithValue("@discount", 0)
        cmd.Parameters.AddWithValue("@othcode1", "")
        ' The security amount goes into othamt1. The "checked" box sets both otheffect1 and ltype:
        ' ticked gives "Y" and "I", unticked gives "N" and "P".
        cmd.Parameters.AddWithValue("@othamt1", Val(txtSecurity.Text))
        cmd.Parameters.AddWithValue("@otheffect1", IIf(checked.Checked, "Y", "N"))
        cmd.Parameters.AddWithValue("@othcode2", "")
        cmd.Parameters.AddWithValue("@othamt2", 0)
        cmd.Parameters.AddWithValue("@otheffect2", Setting.OthEffect2)
        ' The two branches differ only in otheffect3. Status SPLIT writes an empty string, and any
        ' other status writes Setting.OthEffect3.
        If Trim(txtStatus.Text) = "SPLIT" Then
            cmd.Parameters.AddWithValue("@othcode3", "")
            cmd.Parameters.AddWithValue("@othamt3", 0)
            cmd.Parameters.AddWithValue("@otheffect3", "")
        Else
            cmd.Parameters.AddWithValue("@othcode3", "")
            cmd.Parameters.AddWithValue("@othamt3", 0)
            cmd.Parameters.AddWithValue("@otheffect3", Setting.OthEffect3)
        End If
        cmd.Parameters.AddWithValue("@round", myRoundOff)
        ' Net amount 0 gives cash as the rounded advance and final 0. Advance 0 gives cash 0 and
        ' final as the rounded net. Otherwise advance 500.4 with net 1250.6 gives cash 500.4, left
        ' unrounded, and final 1251. Math.Round on a Double rounds halves to even, so 1250.5
        ' becomes 1250.
        If Val(txtNetAmount.Text) = 0 Then
            cmd.Parameters.AddWithValue("@cash", Math.Round(Val(txtAdvance.Text)))
            cmd.Parameters.AddWithValue("@final", 0)
        ElseIf Val(txtAdvance.Text) = 0 Then
            cmd.Parameters.AddWithValue("@cash", 0)
            cmd.Parameters.AddWithValue("@final", Math.Round(Val(txtNetAmount.Text)))
        Else
            cmd.Parameters.AddWithValue("@cash", Val(txtAdvance.Text))
            cmd.Parameters.AddWithValue("@final", Math.Round(Val(txtNetAmount.Text)))
        End If
        cmd.Parameters.AddWithValue("@ltype", IIf(checked.Checked = False, "P", "I"))
        cmd.Parameters.AddWithValue("@accout", "N")
        cmd.Parameters.AddWithValue("@status", Trim(txtStatus.Text))
        cmd.Parameters.AddWithValue("@mr", myMrCode)
        cmd.Parameters.AddWithValue("@area", "")
        cmd.Parameters.AddWithValue("@rout", "")
        cmd.Parameters.AddWithValue("@duedays", 0)
        cmd.Parameters.AddWithValue("@transport", "")
        cmd.Parameters.AddWithValue("@lrno", "")
        ' Parses with the current culture. btnSave_Click has already read the date the same way.
        cmd.Parameters.AddWithValue("@lrda", Convert.ToDateTime(txtEntryDate.Text))
        cmd.Parameters.AddWithValue("@nocs", 0)
        cmd.Parameters.AddWithValue("@pm", "")
        cmd.Parameters.AddWithValue("@book", "")
        cmd.Parameters.AddWithValue("@orn", "")
        cmd.Parameters.AddWithValue("@odate", Convert.ToDateTime(txtEntryDate.Text))
        cmd.Parameters.AddWithValue("@remark1", mySt)
        cmd.Parameters.AddWithValue("@remark2", txtRemark.Text)
        cmd.Parameters.AddWithValue("@remark3", "")
        cmd.Parameters.AddWithValue("@remark4", "")
        ' Only an empty string is replaced, and a non-empty book time is written as it stands.
        ' TimeOfDay is a Date, so the assignment turns it into text in the current culture's time
        ' format.
        If myBookTime = String.Empty AndAlso myBookTime.Length = 0 Then
            myBookTime = TimeOfDay
        End If
        cmd.Parameters.AddWithValue("@isuedate", myBookTime)
        cmd.Parameters.AddWithValue("@gene1", txtPatName.Text)
        cmd.Parameters.AddWithValue("@gene2", txtMobile.Text)
        cmd.Parameters.AddWithValue("@gene3", txtAddPat.Text)
        cmd.Parameters.AddWithValue("@gene4", "")
        cmd.Parameters.AddWithValue("@gene5", "")
        cmd.Parameters.AddWithValue("@gene6", "")
        cmd.Parameters.AddWithValue("@salun", "")
        cmd.Parameters.AddWithValue("@taxun", "")
        cmd.Parameters.AddWithValue("@tax", 0)
        cmd.Parameters.AddWithValue("@rfndexia", 0)
        cmd.Parameters.AddWithValue("@bedonp", 0)
        cmd.Parameters.AddWithValue("@assval", 0)
        cmd.Parameters.AddWithValue("@bedhed", "")
        cmd.Parameters.AddWithValue("@bedp", 0)
        cmd.Parameters.AddWithValue("@beda", 0)
        cmd.Parameters.AddWithValue("@ecesshed", "")
        cmd.Parameters.AddWithValue("@ecessp", 0)
        cmd.Parameters.AddWithValue("@ecessa", 0)
        cmd.Parameters.AddWithValue("@hecesshed", "")
        cmd.Parameters.AddWithValue("@hecessp", 0)
        cmd.Parameters.AddWithValue("@hecessa", 0)
        cmd.Parameters.AddWithValue("@canc", "N")
        ' chdate receives the entry date, the same parsed value already written to lrda and odate.
        cmd.Parameters.AddWithValue("@date", Convert.ToDateTime(txtEntryDate.Text))
        cmd.Parameters.AddWithValue("@vcn", myEntryNo)
        ' The entry number is shown before ExecuteNonQuery runs, so it stays on screen even if the
        ' insert then fails.
        txtEntryNo.Text = myEntryNo
        cmd.ExecuteNonQuery()
        Finally
            con.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Writes one dis row per grid row, then a second row for each row ticked as received, so a
    ''' received garment appears twice under the same vcn and voucher. Any error shows one message,
    ''' leaves the rows already inserted in place and is passed on to the caller.
    ''' </summary>
    Private Sub Save_Dis()
        Dim con As New OleDbConnection
        Try
            ''GST START
            con.ConnectionString = connectionString
            con.Open()
            Dim cmd As New OleDbCommand
            ' First pass: exactly one dis row per grid row, holding the line's code, quantity,
            ' amount, dates and measurement text.
            For i = 0 To DGV.Rows.Count - 1
                ' A fresh command per row is needed because AddWithValue appends to the
                ' collection. Reusing one command would pile up parameters and break the
                ' positional match.
                cmd = New OleDbCommand
                cmd.Connection = con
                'Insert In DIs
                cmd.CommandText = "insert into dis(flg,flag,vcn,[date],voucher,codep,code,pack,qty,free,sed,mrp,rate,sfrate,disc1,discamo1,disc2,discamo2,addis,bddis,addisamo,bddisamo,abcsamo,batch,exp,mfd,mfrmisc1,ssta,tax,sstaamo,rate_qty,rate_qty_dis,amount,ammmount,misc1,misc2,misc3,mfritem,godwon,clmamt,clmqty,rem1,rem2,rem3,rem4,sph,cyl,axis,addd,bedonp,assval,bedp,beda,ecessp,ecessa,hecessp,hecessa,exiamo,mr,area,rout,dsm,mfrcode) values(?, ?, ?, ?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                cmd.Parameters.AddWithValue("@flg", myDisType1)
                ' The flag is "9" when the row's issue box is ticked and "1" otherwise. The
                ' received state is recorded by the separate "5" rows of the second pass.
                If DGV.Item("chkIssue", i).Value = True Then
                    cmd.Parameters.AddWithValue("@flag", "9")
                Else
                    cmd.Parameters.AddWithValue("@flag", "1")
                End If
                cmd.Parameters.AddWithValue("@vcn", myEntryNo)
                ' The entry date is parsed again on every row but yields the same value the header
                ' stored.
                cmd.Parameters.AddWithValue("@Date", Convert.ToDateTime(txtEntryDate.Text))
                cmd.Parameters.AddWithValue("@voucher", myVoucherNo)
                cmd.Parameters.AddWithValue("@codep", myPartyCode)

                cmd.Parameters.AddWithValue("@code", DGV.Item("code", i).Value)
                cmd.Parameters.AddWithValue("@pack", 0)
                cmd.Parameters.AddWithValue("@qty", DGV.Item("qty", i).Value)
                cmd.Parameters.AddWithValue("@free", 0)
                cmd.Parameters.AddWithValue("@sed", 0)
                cmd.Parameters.AddWithValue("@mrp", 0)
                ' Rate, rate_qty, rate_qty_dis, amount and ammmount all take the row's amount cell
                ' unchanged, with no qty multiplication. disc1 repeats the header discount percent
                ' on every line.
                cmd.Parameters.AddWithValue("@Rate", DGV.Item("amount", i).Value)
                cmd.Parameters.AddWithValue("@sfRate", 0)
                cmd.Parameters.AddWithValue("@disc1", Val(txtDisPer.Text))
                cmd.Parameters.AddWithValue("@discamo1", 0)
                cmd.Parameters.AddWithValue("@disc2", 0)
                cmd.Parameters.AddWithValue("@discamo2", 0)
                cmd.Parameters.AddWithValue("@addis", 0)
                cmd.Parameters.AddWithValue("@bddis", 0)
                cmd.Parameters.AddWithValue("@addisamo", 0)
                cmd.Parameters.AddWithValue("@bddisamo", 0)
                cmd.Parameters.AddWithValue("@abcsamo", 0)
                cmd.Parameters.AddWithValue("@batch", "")

                ' Convert.ToDateTime returns DateTime.MinValue for a cell holding Nothing. Text
                ' that does not parse throws and ends in the Catch below.
                cmd.Parameters.AddWithValue("@exp", Convert.ToDateTime(DGV.Item("delDate", i).Value))
                cmd.Parameters.AddWithValue("@mfd", Convert.ToDateTime(DGV.Item("trialDate", i).Value))

                cmd.Parameters.AddWithValue("@mfrmisc1", Trim(txtStatus.Text))
                cmd.Parameters.AddWithValue("@ssta", 0)
                cmd.Parameters.AddWithValue("@tax", "")
                cmd.Parameters.AddWithValue("@sstaamo", 0)
                cmd.Parameters.AddWithValue("@rate_qty", DGV.Item("amount", i).Value)
                cmd.Parameters.AddWithValue("@rate_qty_dis", DGV.Item("amount", i).Value)
                cmd.Parameters.AddWithValue("@amount", DGV.Item("amount", i).Value)
                cmd.Parameters.AddWithValue("@ammmount", DGV.Item("amount", i).Value)
                cmd.Parameters.AddWithValue("@misc1", DGV.Item("sno", i).Value)
                cmd.Parameters.AddWithValue("@misc2", 0)
                cmd.Parameters.AddWithValue("@misc3", currentuserID)
                cmd.Parameters.AddWithValue("@mfritem", "A")
                cmd.Parameters.AddWithValue("@godwon", "A")
                cmd.Parameters.AddWithValue("@clmamt", 0)
                ' clmqty encodes both boxes: issue and received ticked gives 3, issue only gives
                ' 2, and anything else gives 1, including received without issue.
                If DGV.Item("chkIssue", i).Value = True And DGV.Item("chkRec", i).Value = True Then
                    cmd.Parameters.AddWithValue("@clmqty", 3)
                ElseIf DGV.Item("chkIssue", i).Value = True Then
                    cmd.Parameters.AddWithValue("@clmqty", 2)
                Else
                    cmd.Parameters.AddWithValue("@clmqty", 1)
                End If

                ' rem1 takes the row's mes cell in this pass only. The second pass writes an empty
                ' rem1.
                cmd.Parameters.AddWithValue("@rem1", DGV.Item("mes", i).Value)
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
                cmd.Parameters.AddWithValue("@mr", myMrCode)
                cmd.Parameters.AddWithValue("@area", "")
                cmd.Parameters.AddWithValue("@rout", "")
                cmd.Parameters.AddWithValue("@dsm", DGV.Item("dsm", i).Value)
                cmd.Parameters.AddWithValue("@mfrcode", "")
                cmd.ExecuteNonQuery()
            Next
            ' Second pass over the same rows, run only after every first-pass row is in. Each row
            ' with the received box ticked gets an extra row under the same vcn and voucher.
            For i = 0 To DGV.Rows.Count - 1
                If DGV.Item("chkRec", i).Value = True Then
                    cmd = New OleDbCommand
                    cmd.Connection = con
                    'Insert In DIs
                    cmd.CommandText = "insert into dis(flg,flag,vcn,[date],voucher,codep,code,pack,qty,free,sed,mrp,rate,sfrate,disc1,discamo1,disc2,discamo2,addis,bddis,addisamo,bddisamo,abcsamo,batch,exp,mfd,mfrmisc1,ssta,tax,sstaamo,rate_qty,rate_qty_dis,amount,ammmount,misc1,misc2,misc3,mfritem,godwon,clmamt,clmqty,rem1,rem2,rem3,rem4,sph,cyl,axis,addd,bedonp,assval,bedp,beda,ecessp,ecessa,hecessp,hecessa,exiamo,mr,area,rout,dsm,mfrcode) values(?, ?, ?, ?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                    cmd.Parameters.AddWithValue("@flg", myDisType1)
                    ' Flag "5" marks these extra rows, apart from the "9" and "1" rows of the
                    ' first pass.
                    cmd.Parameters.AddWithValue("@flag", "5")
                    cmd.Parameters.AddWithValue("@vcn", myEntryNo)
                    cmd.Parameters.AddWithValue("@Date", Convert.ToDateTime(txtEntryDate.Text))
                    cmd.Parameters.AddWithValue("@voucher", myVoucherNo)
                    cmd.Parameters.AddWithValue("@codep", myPartyCode)

                    cmd.Parameters.AddWithValue("@code", DGV.Item("code", i).Value)
                    cmd.Parameters.AddWithValue("@pack", 0)
                    cmd.Parameters.AddWithValue("@qty", DGV.Item("qty", i).Value)
                    cmd.Parameters.AddWithValue("@free", 0)
                    cmd.Parameters.AddWithValue("@sed", 0)
                    cmd.Parameters.AddWithValue("@mrp", 0)
                    cmd.Parameters.AddWithValue("@Rate", DGV.Item("amount", i).Value)
                    cmd.Parameters.AddWithValue("@sfRate", 0)
                    cmd.Parameters.AddWithValue("@disc1", Val(txtDisPer.Text))
                    cmd.Parameters.AddWithValue("@discamo1", 0)
                    cmd.Parameters.AddWithValue("@disc2", 0)
                    cmd.Parameters.AddWithValue("@discamo2", 0)
                    cmd.Parameters.AddWithValue("@addis", 0)
                    cmd.Parameters.AddWithValue("@bddis", 0)
                    cmd.Parameters.AddWithValue("@addisamo", 0)
                    cmd.Parameters.AddWithValue("@bddisamo", 0)
                    cmd.Parameters.AddWithValue("@abcsamo", 0)
                    cmd.Parameters.AddWithValue("@batch", "")

                    cmd.Parameters.AddWithValue("@exp", Convert.ToDateTime(DGV.Item("delDate", i).Value))
                    cmd.Parameters.AddWithValue("@mfd", Convert.ToDateTime(DGV.Item("trialDate", i).Value))

                    cmd.Parameters.AddWithValue("@mfrmisc1", Trim(txtStatus.Text))
                    cmd.Parameters.AddWithValue("@ssta", 0)
                    cmd.Parameters.AddWithValue("@tax", "")
                    cmd.Parameters.AddWithValue("@sstaamo", 0)
                    cmd.Parameters.AddWithValue("@rate_qty", DGV.Item("amount", i).Value)
                    cmd.Parameters.AddWithValue("@rate_qty_dis", DGV.Item("amount", i).Value)
                    cmd.Parameters.AddWithValue("@amount", DGV.Item("amount", i).Value)
                    cmd.Parameters.AddWithValue("@ammmount", DGV.Item("amount", i).Value)
                    cmd.Parameters.AddWithValue("@misc1", DGV.Item("sno", i).Value)
                    cmd.Parameters.AddWithValue("@misc2", 0)
                    cmd.Parameters.AddWithValue("@misc3", currentuserID)
                    cmd.Parameters.AddWithValue("@mfritem", "A")
                    cmd.Parameters.AddWithValue("@godwon", "A")
                    cmd.Parameters.AddWithValue("@clmamt", 0)
                    ' In this pass the received box is always ticked, so the result is 3 when the
                    ' issue box is ticked and 1 otherwise. The value 2 cannot occur here.
                    If DGV.Item("chkIssue", i).Value = True And DGV.Item("chkRec", i).Value = True Then
                        cmd.Parameters.AddWithValue("@clmqty", 3)
                    ElseIf DGV.Item("chkIssue", i).Value = True Then
                        cmd.Parameters.AddWithValue("@clmqty", 2)
                    Else
                        cmd.Parameters.AddWithValue("@clmqty", 1)
                    End If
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
                    cmd.Parameters.AddWithValue("@mr", myMrCode)
                    cmd.Parameters.AddWithValue("@area", "")
                    cmd.Parameters.AddWithValue("@rout", "")
                    cmd.Parameters.AddWithValue("@dsm", DGV.Item("dsm", i).Value)
                    cmd.Parameters.AddWithValue("@mfrcode", "")
                    cmd.ExecuteNonQuery()
                End If
            Next
            ''GST
        Catch ex As Exception
            ' The message is generic; the caught exception's details are not shown.
            MsgBox("Error in Saving Dis")
            ' A bare Throw rethrows the same exception with its original stack trace, so the
            ' caller sees where the insert actually failed.
            Throw
        Finally
            ' Close does not throw on a connection that never opened, so this runs cleanly even
            ' when Open failed inside the Try.
            con.Close()
        End Try
    End Sub

#End Region
End Class
