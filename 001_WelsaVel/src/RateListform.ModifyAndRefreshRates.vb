' Edits the rates of one item in the rate grid and shows the results. The code works in one of two
' modes, chosen by meLoadAs: "datewise" rows carry a date range and discounts, while "all" rows
' carry MRP, purchase rate and cost. Modify_rates copies the current grid row into the rate
' textboxes, or hands batch-tracked items to Batchform. After the user edits the values,
' Modify_rates_InDGV writes them back into the grid. DgvSrno, myItemCode and SrNo must already
' point at the same row before the grid is patched or the delete runs, because those steps use
' them to find it.
Imports System.Data.OleDb
Imports WelsaVel.modBillFormating
Partial Class RateListform
    Inherits System.Windows.Forms.Form

#Region "Modify_rates_InDGV Function "
    ''' <summary>
    ''' Writes the edited textbox values back into the grid for the active mode. A datewise insert
    ''' reloads the whole list through load_RateList, because it cannot patch a row in place. In
    ''' "all" mode the values go to every checked row when updateAllItemsRateInList is "yes", and to
    ''' the current row otherwise. Any other meLoadAs value changes nothing and only moves focus to
    ''' the grid.
    ''' </summary>
    Private Sub Modify_rates_InDGV()
        If meLoadAs = "datewise" Then
            If myWork = "insert" Then
                load_RateList()
            Else
                ' DgvSrno must be a valid row index here. Convert.ToDateTime throws on date text
                ' it cannot parse, and nothing in this method catches that.
                DGV("billname", DgvSrno).Value = myItemName
                DGV("datefrom", DgvSrno).Value = Format(Convert.ToDateTime(txtDateFrom.Text), "dd-MM-yyyy")
                DGV("dateto", DgvSrno).Value = Format(Convert.ToDateTime(txtDateTo.Text), "dd-MM-yyyy")
                ' Val reads the leading number and ignores the rest, so "12.5abc" gives 12.5,
                ' while "" or "abc" gives 0.
                DGV("mrp", DgvSrno).Value = Val(txtMRP.Text)
                DGV("prate", DgvSrno).Value = Val(txtPurRate.Text)
                DGV("ratea", DgvSrno).Value = Val(txtArate.Text)
                DGV("rateb", DgvSrno).Value = Val(txtBrate.Text)
                DGV("ratec", DgvSrno).Value = Val(txtCrate.Text)
                DGV("rated", DgvSrno).Value = Val(txtDrate.Text)
                DGV("ratee", DgvSrno).Value = Val(txtErate.Text)
                DGV("ratef", DgvSrno).Value = Val(txtFrate.Text)
                DGV("rateg", DgvSrno).Value = Val(txtGrate.Text)
                DGV("rateh", DgvSrno).Value = Val(txtHrate.Text)
                DGV("ratei", DgvSrno).Value = Val(txtIrate.Text)
                DGV("disc1", DgvSrno).Value = Val(TxtDisc1.Text)
                DGV("disc2", DgvSrno).Value = Val(TxtDisc2.Text)
            End If
        ElseIf meLoadAs = "all" Then
            If updateAllItemsRateInList = "yes" Then
                For Each Row As DataGridViewRow In DGV.Rows()
                    ' Rows whose check cell is unticked keep their old values; a cell holding
                    ' Nothing converts to False.
                    If CBool(Row.Cells("check").Value) = True Then
                        Dim RowIx As Integer = Row.Index
                        DGV("mrp", RowIx).Value = Val(txtMRP.Text)
                        DGV("prate", RowIx).Value = Val(txtPurRate.Text)
                        ' Only "all" mode writes lprate, taken from txtCost. This mode never
                        ' writes disc1 or disc2, matching Modify_rates, which hides those fields
                        ' here.
                        DGV("lprate", RowIx).Value = Val(txtCost.Text)
                        DGV("ratea", RowIx).Value = Val(txtArate.Text)
                        DGV("rateb", RowIx).Value = Val(txtBrate.Text)
                        DGV("ratec", RowIx).Value = Val(txtCrate.Text)
                        DGV("rated", RowIx).Value = Val(txtDrate.Text)
                        DGV("ratee", RowIx).Value = Val(txtErate.Text)
                        DGV("ratef", RowIx).Value = Val(txtFrate.Text)
                        DGV("rateg", RowIx).Value = Val(txtGrate.Text)
                        DGV("rateh", RowIx).Value = Val(txtHrate.Text)
                        DGV("ratei", RowIx).Value = Val(txtIrate.Text)
                    End If
                Next
            Else
                ' Needs a current row; if DGV.CurrentRow is Nothing this throws, and the method
                ' does not catch it.
                DGV("mrp", DGV.CurrentRow.Index).Value = Val(txtMRP.Text)
                DGV("prate", DGV.CurrentRow.Index).Value = Val(txtPurRate.Text)
                DGV("lprate", DGV.CurrentRow.Index).Value = Val(txtCost.Text)
                DGV("ratea", DGV.CurrentRow.Index).Value = Val(txtArate.Text)
                DGV("rateb", DGV.CurrentRow.Index).Value = Val(txtBrate.Text)
                DGV("ratec", DGV.CurrentRow.Index).Value = Val(txtCrate.Text)
                DGV("rated", DGV.CurrentRow.Index).Value = Val(txtDrate.Text)
                DGV("ratee", DGV.CurrentRow.Index).Value = Val(txtErate.Text)
                DGV("ratef", DGV.CurrentRow.Index).Value = Val(txtFrate.Text)
                DGV("rateg", DGV.CurrentRow.Index).Value = Val(txtGrate.Text)
                DGV("rateh", DGV.CurrentRow.Index).Value = Val(txtHrate.Text)
                DGV("ratei", DGV.CurrentRow.Index).Value = Val(txtIrate.Text)
            End If
        End If
        DGV.Focus()
    End Sub
#End Region


    ''' <summary>
    ''' Deletes the rate record for myItemCode and SrNo, then removes grid row DgvSrno. Both values
    ''' must refer to the same record, or the database and the grid will disagree.
    ''' </summary>
    Private Sub delitem_rates()
        Dim con1 As New OleDbConnection
        con1.ConnectionString = connectionString
        con1.Open()
        Dim sqlstr As String
        ' OleDb parameters are matched by position, not by name, so the AddWithValue calls must
        ' stay in the same order as the ? marks (code, then srno).
        sqlstr = "delete from rate where code=? and srno=?"
        Dim cmd As OleDbCommand
        cmd = New OleDbCommand(sqlstr, con1)
        cmd.Parameters.AddWithValue("@code", myItemCode)
        cmd.Parameters.AddWithValue("@srno", SrNo)
        Try
            cmd.ExecuteNonQuery()
        Finally
            con1.Close()
        End Try
        ' The grid row is removed only after ExecuteNonQuery returns. If the delete throws,
        ' Finally closes the connection, the exception propagates, and the grid is left unchanged.
        DGV.Rows.RemoveAt(DgvSrno)
    End Sub

    Private Sub Modify_rates()
        ' Any exception in the setup below, such as there being no current row, is caught and
        ' ignored. The panel can then be left half filled.
        Try
            If meLoadAs = "datewise" Then
                shado("rate")
                lblHeaderRates.Text = "Date wise Rates for : " & DGV("billname", sn).Value
                Label26.Visible = False
                Label27.Visible = False
                Label28.Visible = False
                txtMRP.Visible = False
                txtPurRate.Visible = False
                txtCost.Visible = False
                Label3.Visible = True
                Label4.Visible = True
                DTPicker1.Visible = True
                DTPicker2.Visible = True
                txtDateFrom.Visible = True
                txtDateTo.Visible = True
                ' Datewise mode shows the date fields and discounts and hides MRP, purchase rate
                ' and cost.
                txtDateFrom.Text = Format(DGV("datefrom", DGV.CurrentRow.Index).Value, "dd-MM-yyyy")
                txtDateTo.Text = Format(DGV("dateto", DGV.CurrentRow.Index).Value, "dd-MM-yyyy")
                ' The format string is "0." followed by Setting.Deci zeros; with Deci = 2 it is
                ' "0.00", so 12.5 shows as "12.50". Appending String.Empty turns Nothing or DBNull
                ' into "", which Val reads as 0.
                txtArate.Text = Format(Val(DGV("ratea", DGV.CurrentRow.Index).Value & String.Empty), "0." & New String("0", Setting.Deci))
                txtBrate.Text = Format(Val(DGV("rateb", DGV.CurrentRow.Index).Value & String.Empty), "0." & New String("0", Setting.Deci))
                txtCrate.Text = Format(Val(DGV("ratec", DGV.CurrentRow.Index).Value & String.Empty), "0." & New String("0", Setting.Deci))
                txtDrate.Text = Format(Val(DGV("rated", DGV.CurrentRow.Index).Value & String.Empty), "0." & New String("0", Setting.Deci))
                txtErate.Text = Format(Val(DGV("ratee", DGV.CurrentRow.Index).Value & String.Empty), "0." & New String("0", Setting.Deci))
                txtFrate.Text = Format(Val(DGV("ratef", DGV.CurrentRow.Index).Value & String.Empty), "0." & New String("0", Setting.Deci))
                txtGrate.Text = Format(Val(DGV("rateg", DGV.CurrentRow.Index).Value & String.Empty), "0." & New String("0", Setting.Deci))
                txtHrate.Text = Format(Val(DGV("rateh", DGV.CurrentRow.Index).Value & String.Empty), "0." & New String("0", Setting.Deci))
                txtIrate.Text = Format(Val(DGV("ratei", DGV.CurrentRow.Index).Value & String.Empty), "0." & New String("0", Setting.Deci))
                TxtDisc1.Text = Format(Val(DGV("disc1", DGV.CurrentRow.Index).Value & String.Empty), "0." & New String("0", Setting.Deci))
                TxtDisc2.Text = Format(Val(DGV("disc2", DGV.CurrentRow.Index).Value & String.Empty), "0." & New String("0", Setting.Deci))
                txtDateFrom.Focus()
            ElseIf meLoadAs = "all" Then
                Dim ModifyRateItemwise As Boolean = False
                ' Per-batch editing applies only when rates come from batches (RatesFrom "B") and
                ' batches are asked for (Askbatch "Y").
                If Setting.RatesFrom = "B" AndAlso Trim(Setting.Askbatch) = "Y" Then
                    myItemCode = Val(DGV("code", DGV.CurrentRow.Index).Value)

                    Dim ColumnItem As String = "balance"
                    Dim Qrystring As String = "select code from probat where code=? "
                    ' Unless Withitemintransaction is S, L or P, only batches with a non-zero
                    ' balance+O_D-B_D count. For example, balance 5, O_D 0 and B_D 5 gives 0, so
                    ' that batch is left out.
                    If Setting.Withitemintransaction <> "S" And Setting.Withitemintransaction <> "L" And Setting.Withitemintransaction <> "P" Then
                        Qrystring = Qrystring & " AND " & ColumnItem & "+O_D-B_D<>0 "
                    End If

                    Dim cn1 As OleDbConnection = New OleDbConnection
                    cn1.ConnectionString = connectionString
                    cn1.Open()
                    Dim da1 As New OleDbDataAdapter(Qrystring, cn1)
                    da1.SelectCommand.Parameters.AddWithValue("@code", myItemCode)
                    Dim DsBatch As New DataSet
                    Try
                        da1.Fill(DsBatch, "batch")
                    Finally
                        cn1.Close()
                    End Try

                    ' When at least one batch matches, Batchform takes over: it gets the item code
                    ' and name, an empty store, and a meLoadFrom of this form's name plus "_all".
                    If DsBatch.Tables("batch").Rows.Count > 0 Then
                        ShadowForm1.Close()
                        ShadowForm1.Show()
                        Batchform.myItemCode = Val(DGV("code", DGV.CurrentRow.Index).Value)
                        Batchform.myItemName = DGV("billname", DGV.CurrentRow.Index).Value
                        Batchform.myStore = ""
                        Batchform.myStoreName = ""
                        Batchform.meLoadFrom = Me.Name & "_" & meLoadAs
                        ShadowForm1.ShadoAlign(Batchform)
                        Batchform.DGV.Focus()
                        ' This form stays disabled while Batchform is in use; nothing in this file
                        ' re-enables it.
                        Me.Enabled = False
                        ModifyRateItemwise = True
                    Else
                        ' With no matching batch, the flag stays False, so the item-level panel
                        ' below opens anyway after the message.
                        MsgBox("No Record Found")
                        ModifyRateItemwise = False
                    End If
                End If
                ' This branch also covers items that are not batch-tracked, and "all" mode with
                ' batch rates turned off.
                If ModifyRateItemwise = False Then
                    shado("rate")
                    lblHeaderRates.Text = "Rates for : " & DGV("billname", sn).Value
                    Label3.Visible = False
                    Label4.Visible = False
                    DTPicker1.Visible = False
                    DTPicker2.Visible = False
                    txtDateFrom.Visible = False
                    txtDateTo.Visible = False
                    Label49.Visible = False
                    Label50.Visible = False
                    TxtDisc1.Visible = False
                    TxtDisc2.Visible = False
                    Label26.Visible = True
                    Label27.Visible = True
                    Label28.Visible = True
                    txtMRP.Visible = True
                    txtPurRate.Visible = True
                    txtCost.Visible = True
                    txtArate.Text = Format(Val(DGV("ratea", DGV.CurrentRow.Index).Value), "0." & New String("0", Setting.Deci))
                    txtBrate.Text = Format(Val(DGV("rateb", DGV.CurrentRow.Index).Value), "0." & New String("0", Setting.Deci))
                    txtCrate.Text = Format(Val(DGV("ratec", DGV.CurrentRow.Index).Value), "0." & New String("0", Setting.Deci))
                    txtDrate.Text = Format(Val(DGV("rated", DGV.CurrentRow.Index).Value), "0." & New String("0", Setting.Deci))
                    txtErate.Text = Format(Val(DGV("ratee", DGV.CurrentRow.Index).Value), "0." & New String("0", Setting.Deci))
                    txtFrate.Text = Format(Val(DGV("ratef", DGV.CurrentRow.Index).Value), "0." & New String("0", Setting.Deci))
                    txtGrate.Text = Format(Val(DGV("rateg", DGV.CurrentRow.Index).Value), "0." & New String("0", Setting.Deci))
                    txtHrate.Text = Format(Val(DGV("rateh", DGV.CurrentRow.Index).Value), "0." & New String("0", Setting.Deci))
                    txtIrate.Text = Format(Val(DGV("ratei", DGV.CurrentRow.Index).Value), "0." & New String("0", Setting.Deci))
                    txtMRP.Text = Format(Val(DGV("mrp", DGV.CurrentRow.Index).Value), "0." & New String("0", Setting.Deci))
                    txtPurRate.Text = Format(Val(DGV("prate", DGV.CurrentRow.Index).Value), "0." & New String("0", Setting.Deci))
                    txtCost.Text = Format(Val(DGV("lprate", DGV.CurrentRow.Index).Value), "0." & New String("0", Setting.Deci))
                    ' Discounts are reset to 0 because "all" mode neither shows them nor writes
                    ' them back.
                    TxtDisc1.Text = 0
                    TxtDisc2.Text = 0
                    txtMRP.Focus()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Finds the largest srno in myDt by sorting it in descending order and taking the first row.
    ''' For example, srnos 1, 4 and 2 give 5. An empty table gives 0, not 1, because the loop never
    ''' runs.
    ''' </summary>
    Private Function Get_NextSrNo() As Double
        Get_NextSrNo = 0
        Dim r() as DataRow = myDt.Select("","srno desc")
        For i As Integer = 0 To r.Length - 1
            Get_NextSrNo = Val(r(i)("srno") & String.Empty) + 1
            Exit For
        Next
    End Function

    Private Sub Refresh_rates_Datewise()
        Try
            Label20.Text = Format(Val(DGV("rated", DGV.CurrentRow.Index).Value), "0." & New String("0", Setting.Deci))
            Label21.Text = Format(Val(DGV("ratee", DGV.CurrentRow.Index).Value), "0." & New String("0", Setting.Deci))
            Label22.Text = Format(Val(DGV("ratef", DGV.CurrentRow.Index).Value), "0." & New String("0", Setting.Deci))
            Label23.Text = Format(Val(DGV("rateg", DGV.CurrentRow.Index).Value), "0." & New String("0", Setting.Deci))
            Label24.Text = Format(Val(DGV("rateh", DGV.CurrentRow.Index).Value), "0." & New String("0", Setting.Deci))
            Label25.Text = Format(Val(DGV("ratei", DGV.CurrentRow.Index).Value), "0." & New String("0", Setting.Deci))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Does the same as Refresh_rates_Datewise and also shows the row's sname in lblGroup;
    ''' "datewise" rows are not read for that column.
    ''' </summary>
    Private Sub Refresh_rates()
        Try
            Label20.Text = Format(Val(DGV("rated", DGV.CurrentRow.Index).Value), "0." & New String("0", Setting.Deci))
            Label21.Text = Format(Val(DGV("ratee", DGV.CurrentRow.Index).Value), "0." & New String("0", Setting.Deci))
            Label22.Text = Format(Val(DGV("ratef", DGV.CurrentRow.Index).Value), "0." & New String("0", Setting.Deci))
            Label23.Text = Format(Val(DGV("rateg", DGV.CurrentRow.Index).Value), "0." & New String("0", Setting.Deci))
            Label24.Text = Format(Val(DGV("rateh", DGV.CurrentRow.Index).Value), "0." & New String("0", Setting.Deci))
            Label25.Text = Format(Val(DGV("ratei", DGV.CurrentRow.Index).Value), "0." & New String("0", Setting.Deci))
            lblGroup.Text = DGV("sname", DGV.CurrentRow.Index).Value
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' On focus, gives the grid a dark green selection and puts the grid's key hints in the main
    ''' status bar.
    ''' </summary>
    Private Sub DGV_GotFocus(sender As Object, e As System.EventArgs) Handles DGV.GotFocus
        DGV.DefaultCellStyle.SelectionBackColor = Color.DarkGreen
        DGV.DefaultCellStyle.SelectionForeColor = Color.White
        ' The F11-Salt hint appears only when Setting.Salt is "Y"; IIf evaluates both branches,
        ' which is harmless here since both are plain strings.
        MainMdi.ssCommand.Text = "F2-New  F3-Modify  F4-Ledger  F5-Index  F6-HSN/SAC F9-Group  F10-Bal.Only" & IIf(Setting.Salt = "Y", "  F11-Salt", "") & "  Del-Delete"
    End Sub
End Class
