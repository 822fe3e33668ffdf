Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Net.Mail
Imports System.Text.RegularExpressions
Imports CyvaVio

Partial Class batchaddform
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Fills the form from the first row of dt. When no table is passed, it first queries items by
    ''' code. The connection is opened and closed either way, but it is only used when it runs the
    ''' query.
    ''' </summary>
    Sub getItemMasterDetail(code As Double, Optional dt As DataTable = Nothing)
        Dim sql As String = String.Empty
        Dim cmd As OleDbCommand
        Dim da As OleDbDataAdapter
        Dim con As New OleDbConnection
        con.ConnectionString = connectionString
        con.Open()

        ''7.Now Edit Item Select the point 2 no item find the item detail aq showing batch to batch rate and the billing as below:
        If dt Is Nothing Then
            If InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" Then
                sql = "select * from items where code=? "
            Else
                sql = "select * from items where code=? "
            End If

            cmd = New OleDbCommand(sql, con)
            ' OleDb binds parameters by position, so only the order of the added values matters
            ' and the name "@code" does not.
            cmd.Parameters.AddWithValue("@code", Val(code))
            da = New OleDbDataAdapter(cmd)
            dt = New DataTable
            da.Fill(dt)
        End If
        con.Close()
        If dt.Rows.Count > 0 Then
            ' Any exception while reading a column is swallowed. The boxes filled before the
            ' failure keep their new text, the rest keep their old text, and GetItemAndGroupDetail
            ' still runs.
            Try
                With dt.Rows(0)
                    If Not IsDBNull(.Item("status")) Then
                        txtContinue.Text = .Item("status")
                    Else
                        txtContinue.Text = "Yes"
                    End If
                    ' Concatenating with String.Empty turns a DBNull column into "" instead of
                    ' throwing. Val on that "" gives 0 in the numeric fields below.
                    txtPacking.Text = .Item("packing") & String.Empty
                    txtConv.Text = .Item("pack") & String.Empty
                    txtUnit.Text = .Item("unit") & String.Empty
                    txtUnit2.Text = .Item("unit2") & String.Empty

                    ' A stored value of zero or one character, including null (which becomes ""),
                    ' falls back to "Yes". For example, "No" is kept, while "N" or null becomes
                    ' "Yes".
                    If .Item("decimal").ToString.Length > 1 Then
                        txtDecimal.Text = .Item("decimal")
                    Else
                        txtDecimal.Text = "Yes"
                    End If

                    txtSmsCode.Text = .Item("smscode") & String.Empty
                    txtMin.Text = .Item("minimum") & String.Empty
                    txtMax.Text = .Item("maximum") & String.Empty
                    If Setting.BestBeforeDayMonthItemWise = "Y" Then
                        ' Padding with 200 spaces ensures Mid can always read position 5. A fifth
                        ' character of "D" or "M" picks the item's own unit. Otherwise the global
                        ' setting is used, and if that is neither value the box keeps its earlier
                        ' text.
                        Dim myMisc1 As String = .Item("misc1") & Space(200)
                        If Mid(myMisc1, 5, 1) = "D" Then
                            TxtBestBeforeType.Text = "DAYs"
                        ElseIf Mid(myMisc1, 5, 1) = "M" Then
                            TxtBestBeforeType.Text = "MONTHs"
                        Else
                            If Setting.BestBeforeDayMonth = "D" Then
                                TxtBestBeforeType.Text = "DAYs"
                            ElseIf Setting.BestBeforeDayMonth = "M" Then
                                TxtBestBeforeType.Text = "MONTHs"
                            End If
                        End If
                        ' rackno2 holds the best-before count, and Val gives 0 when it is empty or
                        ' non-numeric.
                        TxtBestBefore.Text = Val(.Item("rackno2") & String.Empty)
                        ' Records the best-before unit and count exactly as loaded, before the
                        ' user can edit them.
                        MyOldBestBeforeType = TxtBestBeforeType.Text
                        MyOldBestBefore = TxtBestBefore.Text
                    End If

                    txtRack.Text = .Item("rackno") & String.Empty

                    If Not IsDBNull(.Item("taxl")) Then
                        txtSalType.Text = .Item("taxl")
                    Else
                        txtSalType.Text = "Exempted"
                    End If


                    ' Unlike the type and inclusive/exclusive fields, a null tax percent leaves
                    ' the box's previous text unchanged rather than applying a default.
                    If Not IsDBNull(.Item("saltax")) Then
                        txtSalTax.Text = Format(Val(.Item("saltax")), "0.00")
                    End If

                    If Not IsDBNull(.Item("salinex")) Then
                        txtSalInEx.Text = .Item("salinex")
                    Else
                        txtSalInEx.Text = "Inclusive S/R"
                    End If

                    If Not IsDBNull(.Item("taxc")) Then
                        txtPurType.Text = .Item("taxc")
                    Else
                        txtPurType.Text = "Exempted"
                    End If


                    If Not IsDBNull(.Item("purtax")) Then
                        txtPurTax.Text = Format(Val(.Item("purtax")), "0.00")
                    End If

                    If Not IsDBNull(.Item("purinex")) Then
                        txtPurInEx.Text = .Item("purinex")
                    Else
                        txtPurInEx.Text = "Inclusive S/R"
                    End If

                    ' These values can be replaced by GetItemAndGroupDetail, which reads the
                    ' cached item table by myItemCode rather than by the code argument.
                    myGstPer = Val(.Item("igst") & String.Empty)
                    myGroupCode = .Item("gcode") & String.Empty

                    ' The pattern repeats "0" Setting.Deci times. With Deci = 2 the pattern is
                    ' "0.00", so 12.5 is shown as "12.50".
                    txtPRate.Text = Format(Val(.Item("prate")), "0." & New String("0", Setting.Deci))
                    txtLpRate.Text = Format(Val(.Item("lprate")), "0." & New String("0", Setting.Deci))
                    txtMrp.Text = Format(Val(.Item("mrp")), "0." & New String("0", Setting.Deci))
                    txtRateA.Text = Format(Val(.Item("ratea")), "0." & New String("0", Setting.Deci))
                    txtRateB.Text = Format(Val(.Item("rateb")), "0." & New String("0", Setting.Deci))
                    txtRateC.Text = Format(Val(.Item("ratec")), "0." & New String("0", Setting.Deci))
                    txtRateD.Text = Format(Val(.Item("rated")), "0." & New String("0", Setting.Deci))
                    txtRateE.Text = Format(Val(.Item("ratee")), "0." & New String("0", Setting.Deci))
                    txtRateF.Text = Format(Val(.Item("ratef")), "0." & New String("0", Setting.Deci))
                    txtRateG.Text = Format(Val(.Item("rateg")), "0." & New String("0", Setting.Deci))
                    txtRateH.Text = Format(Val(.Item("rateh")), "0." & New String("0", Setting.Deci))
                    txtRateI.Text = Format(Val(.Item("ratei")), "0." & New String("0", Setting.Deci))
                End With
            Catch ex As Exception

            End Try

            ' Runs whenever a row was found, even if reading the row threw, so the group
            ' percentages are refreshed either way.
            GetItemAndGroupDetail()

        End If
    End Sub


    Sub GetItemAndGroupDetail()
        ''''''''''''''''''''''''''''''''''''''''''for saletax'''''''''''''''''''''''
        For Each r As DataRow In item_module.itemDt.Select("code=" & myItemCode)
            myGstPer = Val(r("igst") & String.Empty)
            myGroupCode = r("gcode") & String.Empty
        Next

        ' Looks up the group row by code with sgcode 'GROUP'. If none matches, all ten fields keep
        ' their prior values. An empty percentage becomes 0, which txtMRP_Validated treats as
        ' "leave this rate alone".
        For Each r2 As DataRow In ledgermodule.dtSupportAll.Select("code='" & myGroupCode & "' and sgcode='GROUP'", "")

            myRateOnBases = r2("onbases") & String.Empty
            myAper = Val(r2("aper") & String.Empty)
            myBper = Val(r2("bper") & String.Empty)
            myCper = Val(r2("cper") & String.Empty)
            myDper = Val(r2("dper") & String.Empty)
            myEper = Val(r2("eper") & String.Empty)
            myFper = Val(r2("fper") & String.Empty)
            myGper = Val(r2("gper") & String.Empty)
            myHper = Val(r2("hper") & String.Empty)
            myIper = Val(r2("iper") & String.Empty)

        Next


    End Sub
    ''' <summary>
    ''' Checks only when barcodes are enabled, the copy-barcode prompt is off, and the box is not
    ''' blank. Either setting of BarcodeDuplicateInItem shows the same message; only the non-"Y"
    ''' case also moves focus back to the box. Validated runs after validation has finished, so the
    ''' duplicate is not blocked.
    ''' </summary>
    Private Sub txtBarcode_Validated(sender As Object, e As EventArgs) Handles txtBarcode.Validated
        If Setting.Barcode <> "N" And Setting.AskExtraItemDetailCopyBarcode = "N" And txtBarcode.Text.Trim.Length > 0 Then
            Dim con As New OleDbConnection
            con.ConnectionString = connectionString
            con.Open()

            If meLoadAs = "new" Then
                Dim cmd As New OleDbCommand
                cmd.Connection = con
                ' For a new batch, any probat row with this barcode counts as a duplicate.
                cmd.CommandText = "select i.billname,b.barcode,b.batchno from items as i,probat as b where b.barcode=? and i.code=b.code "
                cmd.Parameters.AddWithValue("@b", txtBarcode.Text)
                Dim da As New OleDbDataAdapter(cmd)
                Dim dt As New DataTable
                da.Fill(dt)
                If dt.Rows.Count > 0 Then
                    If Setting.BarcodeDuplicateInItem = "Y" Then
                        MsgBox("Barcode Allready use on " & vbCrLf & dt.Rows(0).Item("billname") & "  " & dt.Rows(0).Item("batchno"))
                    Else
                        MsgBox("Barcode Allready use on " & vbCrLf & dt.Rows(0).Item("billname") & "  " & dt.Rows(0).Item("batchno"))
                        txtBarcode.Focus()

                    End If
                End If
            ElseIf meLoadAs = "edit" Then
                Dim cmd As New OleDbCommand
                cmd.Connection = con
                ' For an edit, the batch being edited is excluded: a match counts only if it
                ' belongs to another item, or to the same item under a different batch number. The
                ' item code is added twice because the SQL uses it at two positional placeholders.
                cmd.CommandText = "select i.billname,b.barcode,b.batchno from items as i,probat as b where b.barcode=? and i.code=b.code and (b.code<>? or (b.code=? and b.batchno<>?)) "
                cmd.Parameters.AddWithValue("@a", txtBarcode.Text)
                cmd.Parameters.AddWithValue("@b", myItemCode)
                cmd.Parameters.AddWithValue("@b", myItemCode)
                cmd.Parameters.AddWithValue("@c", txtBatch.Text)

                Dim da As New OleDbDataAdapter(cmd)
                Dim dt As New DataTable
                da.Fill(dt)
                If dt.Rows.Count > 0 Then
                    If Setting.BarcodeDuplicateInItem = "Y" Then
                        MsgBox("Barcode Allready use on " & vbCrLf & dt.Rows(0).Item("billname") & "  " & dt.Rows(0).Item("batchno"))
                    Else
                        MsgBox("Barcode Allready use on " & vbCrLf & dt.Rows(0).Item("billname") & "  " & dt.Rows(0).Item("batchno"))
                        txtBarcode.Focus()
                    End If
                End If
            End If
            con.Close()
        End If
    End Sub
    ''' <summary>
    ''' Always marks the barcode as valid and never sets e.Cancel, so focus can leave the box
    ''' whatever its content.
    ''' </summary>
    Private Sub txtBarcode_Validating(sender As Object, e As CancelEventArgs) Handles txtBarcode.Validating
        barcodeValid = True
    End Sub
    ''' <summary>
    ''' Builds five hyphen-joined groups of five digits, each in 0–99998 because Next's upper bound
    ''' is exclusive, for example "01234-56789-00042-99998-31415". It repeats with a new Random
    ''' until probat has no row with that batchno.
    ''' </summary>
    Private Function NewUniqueBatchNo() As String
        Dim r As Random
        NewUniqueBatchNo = String.Empty
        Dim dt As DataTable = Nothing
        Do
            r = New Random
            Dim str As String
            Dim con As New OleDbConnection
            con.ConnectionString = connectionString
            con.Open()
            NewUniqueBatchNo = Format(r.Next(0, 99999), "00000") & "-" & Format(r.Next(0, 99999), "00000") & "-" & Format(r.Next(0, 99999), "00000") & "-" & Format(r.Next(0, 99999), "00000") & "-" & Format(r.Next(0, 99999), "00000")

            Dim cmd As New OleDbCommand
            cmd.Connection = con
            cmd.CommandText = "select batchno from probat where batchno=? "
            cmd.Parameters.AddWithValue("@batchno", NewUniqueBatchNo)

            Dim da As New OleDbDataAdapter(cmd)
            dt = New DataTable
            da.Fill(dt)
            con.Close()
        Loop While dt.Rows.Count > 0
    End Function

#Region "rate convert"
    Private Sub txtAllRate_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRateI.KeyDown, txtRateH.KeyDown, txtRateG.KeyDown, txtRateF.KeyDown, txtRateE.KeyDown, txtRateD.KeyDown, txtRateC.KeyDown, txtRateB.KeyDown, txtRateA.KeyDown
        If e.KeyCode = Keys.Multiply Then
            txtRateConvert.Text = sender.Text
            objRate = sender
            panelRateConvert.Left = sender.Left + sender.Width - panelRateConvert.Width
            panelRateConvert.Top = sender.Top - panelRateConvert.Height + 20
            Shadow("rateconvert")
            txtRateConvert.Focus()
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Relies on objRate, which is set only by txtAllRate_KeyDown before the panel is shown. The
    ''' Enter and Escape characters have the same codes as Keys.Enter and Keys.Escape, which is why
    ''' the comparison works.
    ''' </summary>
    Private Sub txtRateConvert_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtRateConvert.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            Dim abc As Double = 0
            If Setting.GstApply = "Y" Then
                ' Removes an included tax: rate − rate·p/(p+100) equals rate·100/(100+p). For
                ' example, 118 with GST 18 gives 118 − 18 = 100.
                abc = Val(txtRateConvert.Text) - (Val(txtRateConvert.Text) * myGstPer / (myGstPer + 100))
            Else
                ' Without GST, the sales tax percent in txtSalTax is used in the same formula. For
                ' example, 105 at 5% gives 100.
                abc = Val(txtRateConvert.Text) - (Val(txtRateConvert.Text) * Val(txtSalTax.Text) / (Val(txtSalTax.Text) + 100))
            End If
            objRate.Text = Format(abc, "0." & New String("0", Setting.Deci))
            panelShadow.Visible = False
            panelRateConvert.Visible = False
            objRate.Focus()
        ElseIf Asc(e.KeyChar) = Keys.Escape Then

            panelShadow.Visible = False
            panelRateConvert.Visible = False
            objRate.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Only "rateconvert" is handled. The panel is centred on the form, and a shadow panel of the
    ''' same size is placed 15 pixels right and down behind it; BringToFront keeps the converter on
    ''' top.
    ''' </summary>
    Sub Shadow(pnl As String)
        If pnl = "rateconvert" Then
            panelRateConvert.Left = ((Me.Width - panelRateConvert.Width) / 2)
            panelRateConvert.Top = ((Me.Height - panelRateConvert.Height) / 2)
            panelShadow.Left = panelRateConvert.Left + 15
            panelShadow.Top = panelRateConvert.Top + 15
            panelShadow.Width = panelRateConvert.Width
            panelShadow.Height = panelRateConvert.Height
            panelShadow.Visible = True
            panelRateConvert.Visible = True
            panelRateConvert.BringToFront()
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Runs after either MRP or purchase rate is validated, and only for a new batch with
    ''' auto-generation on. It recomputes every rate with a non-zero group percentage from the
    ''' current box values, whichever box changed. A basis other than the two shown changes nothing.
    ''' </summary>
    Private Sub txtMRP_Validated(sender As Object, e As EventArgs) Handles txtMrp.Validated, txtPRate.Validated
        If meLoadAs = "new" Then
            If Setting.AutoGenerateRatesForBatch = "Y" Then
                If myRateOnBases = "M.R.P." Then
                    If myAper <> 0 Then
                        ' MRP basis works as a discount. For example, MRP 200 with Aper 10 gives
                        ' 200 − 20 = 180, shown as "180.00" when Deci is 2.
                        txtRateA.Text = Format(Val(txtMrp.Text) - (Val(txtMrp.Text) * myAper / 100), "0." & New String("0", Setting.Deci))
                    End If
                    If myBper <> 0 Then
                        txtRateB.Text = Format(Val(txtMrp.Text) - (Val(txtMrp.Text) * myBper / 100), "0." & New String("0", Setting.Deci))
                    End If
                    If myCper <> 0 Then
                        txtRateC.Text = Format(Val(txtMrp.Text) - (Val(txtMrp.Text) * myCper / 100), "0." & New String("0", Setting.Deci))
                    End If
                    If myDper <> 0 Then
                        txtRateD.Text = Format(Val(txtMrp.Text) - (Val(txtMrp.Text) * myDper / 100), "0." & New String("0", Setting.Deci))
                    End If
                    If myEper <> 0 Then
                        txtRateE.Text = Format(Val(txtMrp.Text) - (Val(txtMrp.Text) * myEper / 100), "0." & New String("0", Setting.Deci))
                    End If
                    If myFper <> 0 Then
                        txtRateF.Text = Format(Val(txtMrp.Text) - (Val(txtMrp.Text) * myFper / 100), "0." & New String("0", Setting.Deci))
                    End If
                    If myGper <> 0 Then
                        txtRateG.Text = Format(Val(txtMrp.Text) - (Val(txtMrp.Text) * myGper / 100), "0." & New String("0", Setting.Deci))
                    End If
                    If myHper <> 0 Then
                        txtRateH.Text = Format(Val(txtMrp.Text) - (Val(txtMrp.Text) * myHper / 100), "0." & New String("0", Setting.Deci))
                    End If
                    If myIper <> 0 Then
                        txtRateI.Text = Format(Val(txtMrp.Text) - (Val(txtMrp.Text) * myIper / 100), "0." & New String("0", Setting.Deci))
                    End If
                ElseIf myRateOnBases = "Purchase Rate" Then
                    If myAper <> 0 Then
                        ' Purchase-rate basis works as a markup. For example, purchase rate 100
                        ' with Aper 25 gives 125.
                        txtRateA.Text = Format(Val(txtPRate.Text) + (Val(txtPRate.Text) * myAper / 100), "0." & New String("0", Setting.Deci))
                    End If
                    If myBper <> 0 Then
                        txtRateB.Text = Format(Val(txtPRate.Text) + (Val(txtPRate.Text) * myBper / 100), "0." & New String("0", Setting.Deci))
                    End If
                    If myCper <> 0 Then
                        txtRateC.Text = Format(Val(txtPRate.Text) + (Val(txtPRate.Text) * myCper / 100), "0." & New String("0", Setting.Deci))
                    End If
                    If myDper <> 0 Then
                        txtRateD.Text = Format(Val(txtPRate.Text) + (Val(txtPRate.Text) * myDper / 100), "0." & New String("0", Setting.Deci))
                    End If
                    If myEper <> 0 Then
                        txtRateE.Text = Format(Val(txtPRate.Text) + (Val(txtPRate.Text) * myEper / 100), "0." & New String("0", Setting.Deci))
                    End If
                    If myFper <> 0 Then
                        txtRateF.Text = Format(Val(txtPRate.Text) + (Val(txtPRate.Text) * myFper / 100), "0." & New String("0", Setting.Deci))
                    End If
                    If myGper <> 0 Then
                        txtRateG.Text = Format(Val(txtPRate.Text) + (Val(txtPRate.Text) * myGper / 100), "0." & New String("0", Setting.Deci))
                    End If
                    If myHper <> 0 Then
                        txtRateH.Text = Format(Val(txtPRate.Text) + (Val(txtPRate.Text) * myHper / 100), "0." & New String("0", Setting.Deci))
                    End If
                    If myIper <> 0 Then
                        txtRateI.Text = Format(Val(txtPRate.Text) + (Val(txtPRate.Text) * myIper / 100), "0." & New String("0", Setting.Deci))
                    End If

                End If
            End If
        End If
    End Sub
End Class
