' Recomputes an item's stock totals from its batch rows and writes them onto the item record, and
' loads one batch's stored details into this form's controls. Update_ItemBalance reads the store
' codes from supportall, sums probat for myItemCode with four columns per store, and writes those
' sums into items through a positional-parameter UPDATE. getBatct_UpdateForm fetches one probat
' row, by lens power or by batch number, unless the caller passes a table. It then fills the text
' boxes and sets which controls show from comptype and Setting flags, and ends by calling
' GetItemAndGroupDetail. Both methods rely on shared form state such as connectionString,
' myItemCode, myBatch and mySph.
Imports System.Data.OleDb
Imports Google.Apis.Gmail.v1.Data
Imports WelsaVel.AI

Partial Friend Class batchaddform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The same itemstockDT drives the SELECT aliases, the UPDATE placeholders and the parameter
    ''' loop, so all three list the stores in one order. For example, store code S1 yields
    ''' sum(STO_S1) as STO_S11, then STO_S1=?, then a value read from column STO_S11.
    ''' </summary>
    Public Sub Update_ItemBalance() 'Query 14072023
        Dim mCMD As New OleDbCommand
        Dim Cn As New OleDbConnection
        Cn.ConnectionString = connectionString
        Cn.Open()
        Try
        ' Each returned scode becomes part of a column name, so every listed store needs matching
        ' STO_, STOF_, STQ_ and STF_ columns in both probat and items.
        Dim str As String = "select * from supportall where sgcode='GODWON' and scode<>'Z' ORDER by scode,pcode"
        mCMD = New OleDbCommand(str, Cn)
        Dim itemstockDT As New DataTable
        Dim itemstockDA As New OleDbDataAdapter(mCMD)
        itemstockDA.Fill(itemstockDT)

        mCMD = New OleDbCommand
        mCMD.Connection = Cn

        ' Every fragment, including each per-store fragment, ends with a comma, and the closing
        ' fragment at 28 has none, so the SELECT list stays well formed for any number of stores.
        mCMD.CommandText = "SELECT code,SUM(OPENING)as opening1,sum(freeope)as freeope1,sum(balance)as balance1,sum(freebal)as freebal1,SUM(O_Y)AS O_Y1,SUM(O_A)AS O_A1,SUM(FO_A)AS FO_A1,SUM(B_Y)AS B_Y1,SUM(B_A)AS B_A1,SUM(FB_A)AS FB_A1,"
        For Each dRow As DataRow In itemstockDT.Rows
            mCMD.CommandText &= " sum(STO_" & dRow("scode") & ")as STO_" & dRow("scode") & "1, sum(STOF_" & dRow("scode") & ")as STOF_" & dRow("scode") & "1, sum(STQ_" & dRow("scode") & ")as STQ_" & dRow("scode") & "1, sum(STF_" & dRow("scode") & ")as STF_" & dRow("scode") & "1,"
        Next
        mCMD.CommandText &= " sum(BlnQty)as BlnQty1,sum(OlnQty)as OlnQty1,sum(RlnQty) as RlnQty1,sum(IlnQty)as IlnQty1,sum(BpcsQty)as BpcsQty1,sum(OpcsQty)as OpcsQty1,sum(RpcsQty) as RpcsQty1,sum(IpcsQty)as IpcsQty1 from probat where code=? "
        ' OLE DB binds ? placeholders by position and ignores the parameter name. Adding the
        ' parameter before "group by" is appended is harmless because only the command text
        ' changes after it.
        mCMD.Parameters.AddWithValue("@code", myItemCode)
        mCMD.CommandText &= " group by code "
        Dim PBpack As New OleDbDataAdapter(mCMD)
        Dim PBpackBT As New DataTable
        PBpack.Fill(PBpackBT)
        ' The WHERE on one code plus GROUP BY code gives at most one row. If the item has no
        ' batches, the loop does not run and items is left untouched.
        For Each dr As DataRow In PBpackBT.Rows

            ' A fresh command starts with no parameters, so the @code bound for the SELECT does
            ' not shift the UPDATE's positional bindings.
            mCMD = New OleDbCommand
            mCMD.Connection = Cn

            mCMD.CommandText = "update items set syncs='N',OPENING=?,freeope=?,balance=?,freebal=?,O_Y=?,o_A=?,FO_A=?,B_Y=?,B_A=?,FB_A=?,"
            For Each dRow As DataRow In itemstockDT.Rows
                mCMD.CommandText &= " STO_" & dRow("scode") & "=?,STOF_" & dRow("scode") & "=?, STQ_" & dRow("scode") & "=?, STF_" & dRow("scode") & "=?,"
            Next

            mCMD.CommandText &= " BlnQty=?,OlnQty=?,RlnQty=?,IlnQty=?, BpcsQty=?,OpcsQty=?,RpcsQty=?,IpcsQty=? where code=?"
            ' Parameters must follow the placeholder order exactly: ten totals, then four per
            ' store in loop order, then eight quantities, and code last for the WHERE.
            mCMD.Parameters.AddWithValue("@opening", dr("opening1"))
            mCMD.Parameters.AddWithValue("@freeope", dr("freeope1"))
            mCMD.Parameters.AddWithValue("@balance", dr("balance1"))
            mCMD.Parameters.AddWithValue("@freebal", dr("freebal1"))

            mCMD.Parameters.AddWithValue("@o_y", dr("o_y1"))
            mCMD.Parameters.AddWithValue("@o_a", dr("o_a1"))
            mCMD.Parameters.AddWithValue("@fo_a", dr("fo_a1"))
            mCMD.Parameters.AddWithValue("@b_y", dr("b_y1"))
            mCMD.Parameters.AddWithValue("@b_a", dr("b_a1"))
            mCMD.Parameters.AddWithValue("@fb_a", dr("fb_a1"))
            For Each dRow As DataRow In itemstockDT.Rows
                ' Values are read through the "1"-suffixed aliases. A store with no non-null
                ' amounts sums to DBNull, which is written as is.
                mCMD.Parameters.AddWithValue("@STO_" & dRow("scode"), dr("STO_" & dRow("scode") & "1"))
                mCMD.Parameters.AddWithValue("@STOF_" & dRow("scode"), dr("STOF_" & dRow("scode") & "1"))
                mCMD.Parameters.AddWithValue("@STQ_" & dRow("scode"), dr("STQ_" & dRow("scode") & "1"))
                mCMD.Parameters.AddWithValue("@STF_" & dRow("scode"), dr("STF_" & dRow("scode") & "1"))
            Next


            mCMD.Parameters.AddWithValue("@BlnQty", dr("BlnQty1"))
            mCMD.Parameters.AddWithValue("@OlnQty", dr("OlnQty1"))
            mCMD.Parameters.AddWithValue("@RlnQty", dr("RlnQty1"))
            mCMD.Parameters.AddWithValue("@IlnQty", dr("IlnQty1"))
            mCMD.Parameters.AddWithValue("@BpcsQty", dr("BpcsQty1"))
            mCMD.Parameters.AddWithValue("@OpcsQty", dr("OpcsQty1"))
            mCMD.Parameters.AddWithValue("@RpcsQty", dr("RpcsQty1"))
            mCMD.Parameters.AddWithValue("@IpcsQty", dr("IpcsQty1"))
            ' This is the grouped code, equal to myItemCode, and it binds to the final where
            ' code=?.
            mCMD.Parameters.AddWithValue("@code", dr("code"))
            mCMD.ExecuteNonQuery()

        Next
        Finally
            ' The connection closes even when a query throws, and the exception still reaches the
            ' caller.
            Cn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' When dt is supplied, no query runs and its first row is used. The code value is put into the
    ''' SQL text through Val, for example "code=1203 AND batchno=?", and " and tempId=..." is
    ''' appended only when myTempId &gt; 0.
    ''' </summary>
    Sub getBatct_UpdateForm(ByVal code As Double, Optional ByVal dt As DataTable = Nothing)
        Dim dr As DataRow

        Dim mStr As String = String.Empty
        Dim mCN As New OleDb.OleDbConnection
        mCN.ConnectionString = connectionString
        mCN.Open()
        Try
        If dt Is Nothing Then
            Dim mCMD As New OleDbCommand
            mCMD.Connection = mCN
            ' Lens-power lookup applies only when comptype contains "OPTICALS" and
            ' Setting.OpticalPower is "Y". Appending String.Empty turns a Nothing power into "" so
            ' every parameter gets a string.
            If InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" Then
                mCMD.CommandText = "select * from probat where code=" & Val(code) & " AND sph=? AND cyl=? AND axis=? AND addd=? " & IIf(myTempId > 0, " and tempId=" & myTempId, "")
                mCMD.Parameters.AddWithValue("@sph", mySph & String.Empty)
                mCMD.Parameters.AddWithValue("@cyl", myCyl & String.Empty)
                mCMD.Parameters.AddWithValue("@axis", myAxis & String.Empty)
                mCMD.Parameters.AddWithValue("@addd", myAdd & String.Empty)
            Else
                mCMD.CommandText = "select * from probat where code=" & Val(code) & " AND batchno=? " & IIf(myTempId > 0, " and tempId=" & myTempId, "")
                mCMD.Parameters.AddWithValue("@bat", myBatch)
            End If
            Dim da As New OleDbDataAdapter(mCMD)
            dt = New DataTable
            da.Fill(dt)
        End If
        Finally
            ' The connection is closed before any control is filled, since the data is already
            ' held in dt.
            mCN.Close()
        End Try
        ' An empty result leaves the controls unchanged, but GetItemAndGroupDetail still runs at
        ' the end.
        If dt.Rows.Count > 0 Then

            ' Any error while filling controls, such as a missing column or a failed conversion,
            ' is swallowed. Fields set before the error keep their new values.
            Try
                dr = dt.Rows(0)
                If Not IsDBNull(dr("status")) Then
                    txtContinue.Text = dr("status")
                Else
                    txtContinue.Text = "Yes"
                End If

                txtBarcode.Text = dr("barcode") & String.Empty
                TxtBarcodeCompany.Text = dr("barcode2") & String.Empty
                ' This uses the same test as the query branch, so the layout matches how the row
                ' was looked up.
                If InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" Then

                    lblBatch.Text = Setting.HeadSph
                    lblCyl.Text = Setting.HeadCyl
                    lblAxis.Text = Setting.HeadAxis
                    lblAdd.Text = Setting.HeadAddd
                    txtSph.Text = mySph
                    txtCyl.Text = myCyl
                    txtAxis.Text = myAxis
                    txtAdd.Text = myAdd
                    txtBatch.Visible = False
                    txtWidth.Visible = False
                    txtHeight.Visible = False
                    txtWidth.Text = "0"
                    txtHeight.Text = "0"
                ElseIf comptype = "TIMBER MERCHANT" Then
                    txtBatch.Visible = False
                    lblBatch.Text = "Width"
                    txtWidth.Visible = True
                    txtHeight.Visible = True
                    lblCyl.Visible = True
                    lblCyl.Text = "Height"
                    ' Stock opening starts width and height blank. Otherwise they are copied from
                    ' the open newTranForm(TFindex) form.
                    If meLoadFor = "StockOpening" Then
                        txtWidth.Text = ""
                        txtHeight.Text = ""
                    Else
                        txtWidth.Text = newTranForm(TFindex).txtWidth.Text
                        txtHeight.Text = newTranForm(TFindex).txtHeight.Text
                    End If
                    Label35.Visible = False
                    Label36.Visible = False
                    lblAxis.Visible = False
                    txtAxis.Visible = False
                    lblAdd.Visible = False
                    txtAdd.Visible = False
                    txtSph.Visible = False
                    txtCyl.Visible = False
                Else
                    lblBatch.Text = Setting.BatchHeading
                    txtBatch.Text = myBatch
                    txtSph.Visible = False
                    lblCyl.Visible = False
                    txtCyl.Visible = False
                    lblAxis.Visible = False
                    txtAxis.Visible = False
                    lblAdd.Visible = False
                    txtAdd.Visible = False
                    txtWidth.Visible = False
                    txtHeight.Visible = False
                    Label34.Visible = False
                    Label35.Visible = False
                    Label36.Visible = False
                End If
                If Setting.BestBeforeDayMonthItemWise = "Y" Then
                    ' misc1 is padded with 200 spaces so Mid never runs short, and a DBNull misc1
                    ' becomes plain spaces. For "M0012", the first character gives MONTHs and
                    ' Mid(2,4) = "0012" gives 12. Any other first character falls back to
                    ' Setting.BestBeforeDayMonth, and if that is neither D nor M the type text is
                    ' left as it was.
                    Dim MyCode As String = dr("misc1") & Space(200)
                    If (Mid(MyCode, 1, 1)) = "D" Then
                        TxtBestBeforeType.Text = "DAYs"
                    ElseIf Mid(MyCode, 1, 1) = "M" Then
                        TxtBestBeforeType.Text = "MONTHs"
                    ElseIf Setting.BestBeforeDayMonth = "D" Then
                        TxtBestBeforeType.Text = "DAYs"
                    ElseIf Setting.BestBeforeDayMonth = "M" Then
                        TxtBestBeforeType.Text = "MONTHs"
                    End If
                    TxtBestBefore.Text = Val(Mid(MyCode, 2, 4))
                    ' The values as loaded are kept in the MyOld fields alongside what the user
                    ' may later edit.
                    MyOldBestBeforeType = TxtBestBeforeType.Text
                    MyOldBestBefore = TxtBestBefore.Text
                End If
                If Setting.AskMfd = "Y" Then
                    If Not IsDBNull(dr("mfd")) Then
                        txtMfd.Text = Format(dr("mfd"), "dd-MM-yyyy")
                    Else
                        txtMfd.Text = ""
                    End If
                Else
                    txtMfd.Visible = False
                    Label7.Visible = False
                End If
                ' When Mfd is not asked, Label7 becomes the expiry caption and txtExp moves to
                ' txtMin's left edge, taking the place of the hidden Mfd box.
                If Setting.AskExp = "Y" Then
                    If Setting.AskMfd = "N" Then
                        Label7.Visible = True
                        Label7.Text = "Exp.Date:"
                        txtExp.Left = txtMin.Left
                        Label9.Visible = False
                    End If
                    If Not IsDBNull(dr("exp")) Then
                        txtExp.Text = Format(dr("exp"), "dd-MM-yyyy")
                    Else
                        txtExp.Text = ""
                    End If
                Else
                    txtExp.Visible = False
                    Label9.Visible = False
                End If
                txtPacking.Text = dr("packing") & String.Empty
                txtConv.Text = dr("pack") & String.Empty
                txtUnit.Text = dr("unit") & String.Empty

                txtUnit2.Text = dr("unit2") & String.Empty
                ' A stored decimal value of two or more characters is shown. Null, empty or
                ' single-character values show "Yes".
                If dr("decimal").ToString.Length > 1 Then
                    txtDecimal.Text = dr("decimal")
                Else
                    txtDecimal.Text = "Yes"
                End If
                txtSmsCode.Text = dr("smscode") & String.Empty
                txtMin.Text = dr("mini") & String.Empty
                txtMax.Text = dr("maxi") & String.Empty
                txtRack.Text = dr("rackno") & String.Empty

                If Not IsDBNull(dr("taxl")) Then
                    txtSalType.Text = dr("taxl")
                Else
                    txtSalType.Text = "Exempted"
                End If

                ' Unlike the tax type, a null saltax gets no default, so the box keeps its
                ' previous text. purtax at 251 behaves the same way.
                If Not IsDBNull(dr("saltax")) Then
                    txtSalTax.Text = Format(Val(dr("saltax")), "0.00")
                End If
                If Not IsDBNull(dr("salinex")) Then
                    txtSalInEx.Text = dr("salinex")
                Else
                    txtSalInEx.Text = "Inclusive S/R"
                End If

                If Not IsDBNull(dr("taxc")) Then
                    txtPurType.Text = dr("taxc")
                Else
                    txtPurType.Text = "Exempted"
                End If

                If Not IsDBNull(dr("purtax")) Then
                    txtPurTax.Text = Format(Val(dr("purtax")), "0.00")
                End If
                If Not IsDBNull(dr("purinex")) Then
                    txtPurInEx.Text = dr("purinex")
                Else
                    txtPurInEx.Text = "Inclusive S/R"
                End If
                ' The pattern's decimals come from Setting.Deci. With Deci = 2 the pattern is
                ' "0.00", so 123.456 shows as 123.46. Val turns DBNull or non-numeric text into 0.
                txtPRate.Text = Format(Val(dr("prate")), "0." & New String("0", Setting.Deci))
                txtLpRate.Text = Format(Val(dr("lprate")), "0." & New String("0", Setting.Deci))
                txtMrp.Text = Format(Val(dr("mrp")), "0." & New String("0", Setting.Deci))
                txtRateA.Text = Format(Val(dr("ratea")), "0." & New String("0", Setting.Deci))
                txtRateB.Text = Format(Val(dr("rateb")), "0." & New String("0", Setting.Deci))
                txtRateC.Text = Format(Val(dr("ratec")), "0." & New String("0", Setting.Deci))
                txtRateD.Text = Format(Val(dr("rated")), "0." & New String("0", Setting.Deci))
                txtRateE.Text = Format(Val(dr("ratee")), "0." & New String("0", Setting.Deci))
                txtRateF.Text = Format(Val(dr("ratef")), "0." & New String("0", Setting.Deci))
                txtRateG.Text = Format(Val(dr("rateg")), "0." & New String("0", Setting.Deci))
                txtRateH.Text = Format(Val(dr("rateh")), "0." & New String("0", Setting.Deci))
                txtRateI.Text = Format(Val(dr("ratei")), "0." & New String("0", Setting.Deci))
                If meLoadFor = "StockOpening" Then
                    Dim FldNameStk As String = String.Empty
                    ' In VB an empty string equals Nothing, so a null or empty myStore reads the
                    ' opening column. myStore "S1" reads STO_S1.
                    If myStore = Nothing Then FldNameStk = "opening" Else If myStore.Length > 0 Then FldNameStk = "STO_" & myStore Else FldNameStk = "opening"
                    txtStock.Text = Format(Val(dr(FldNameStk)), "0." & New String("0", Setting.Deci))
                End If
            Catch ex As Exception
            End Try
        End If
        ' Runs whether or not a row was found, and after any swallowed error.
        GetItemAndGroupDetail()
    End Sub

End Class
