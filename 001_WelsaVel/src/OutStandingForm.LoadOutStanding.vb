' Loads the outstanding-bills grid and fills the form's total labels. Fill shows the wait overlay
' and awaits LoadOutStanding, and it enables the form only when loading reports success.
' LoadOutStanding builds SqlFilter and SqlOrderBy from the filter boxes and ord, and copies the
' box texts into a TextProperties object. It runs GetData as a separate task, binds the result to
' DGV and MyOutList, then formats MyTotals into the labels.
Imports System.CodeDom
Imports System.Data.SqlClient
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports MaterialSkin
Imports OfficeOpenXml
Imports OfficeOpenXml.Style
Imports WelsaVel.OutStandingModels

Partial Public Class OutStandingForm
    Inherits Form

    Public Async Sub Fill()
        align_Header()
        ' Closing before showing resets an overlay left open by an earlier load.
        WaitShadow.Close()
        WaitShadow.Show()
        pleasewaitform.lblMsg1.Text = "Loading OutStanding"
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.Refresh()
        WaitShadow.Refresh()
        ' On failure LoadOutStanding has already closed the wait forms, so nothing here runs and
        ' Enabled is not set.
        If Await LoadOutStanding() Then
            Enabled = True
            If DGV.Rows.Count > 0 Then
                DGV.Focus()
            Else
                MsgBox("Record not found")
                DGV.Focus()
            End If
            pleasewaitform.Close()
            WaitShadow.Close()
        End If
    End Sub

    Public Async Function LoadOutStanding() As Task(Of Boolean)
        Dim isDone As Boolean = False
        Try


            MyTotals = New TotalsClass           ' Ensure MyTotals is not Nothing
            FormatDataGridView(DGV, StyleGrid.Regular, colorMybaseBack, "Verdana", Color.DarkGreen, Color.DarkGreen, Color.White, 2)
            ' Alternate rows are 10 darker per channel, e.g. a base of (240,240,220) gives
            ' (230,230,210).
            DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))

            DGV.Columns.Clear()
            SqlFilter = String.Empty
            SqlOrderBy = String.Empty

            If txtAdjusment.Text = "PENDING" Or txtAdjusment.Text = "PENDALL" Then
                SqlFilter = " balance<>0  "
            End If

            ' Val gives 0 for empty or non-numeric text, so no overdays condition is added; with
            ' PENDING and 30 days the filter becomes " balance<>0   and overdays>=30 ".
            If Val(txtODday.Text) > 0 Then
                If SqlFilter.Length > 0 Then
                    SqlFilter &= " and overdays>=" & Val(txtODday.Text) & " "
                Else
                    SqlFilter &= " overdays>=" & Val(txtODday.Text) & " "
                End If
            End If
            ' Any other ord value leaves SqlOrderBy empty.
            If ord = "due_date" Then
                SqlOrderBy = " ddate,VCN"
            ElseIf ord = "party" Then
                SqlOrderBy = " l.lname,ddate,VCN"
            ElseIf ord = "station" Then
                SqlOrderBy = " l.city,l.lname,ddate,VCN"
            End If

            ' The texts are copied here on the UI thread so GetData works from plain strings
            ' rather than reading the controls.
            Dim textProps As New TextProperties With {
                .TxtFromDate = txtDateFrom.Text,
                .TxtToDate = txtDateTo.Text,
                .TxtAdjustment = txtAdjusment.Text,
                .TxtDiscontinue = TxtDiscontinue.Text,
                .TxtCheque = txtCheque.Text,
                .TxtFrom = txtFrom.Text,
                .TxtODDay = txtODday.Text
            }

            Dim fetchTask As Task(Of List(Of OutStandingModels.DataClass)) = New Task(Of List(Of OutStandingModels.DataClass))(Function() GetData(textProps))
            fetchTask.Start()


            DGV.DataSource = Await fetchTask

            ' The task has already completed after the await, so Result returns the same list at
            ' once.
            MyOutList = fetchTask.Result
            Create_DGV_Columns()
            Align_DGV_column()

            ' InStr returns 0 when FINANCE is absent, so any comptype containing it counts EMIs.
            If InStr(comptype, "FINANCE") > 0 Then
                lblCount.Text = MyTotals.Count & " EMIs"
                lblFinal.Text = "EMI"
            Else
                lblCount.Text = MyTotals.Count & " Bills"
            End If


            ' With Setting.Deci = 2 the pattern is "0.00", so -1234.5 shows as "1234.50".
            LblTotalPrinc.Text = Format(Math.Abs(MyTotals.Principal), "0." & New String("0", Setting.Deci)) & "   "
            LblTotalInt.Text = Format(Math.Abs(MyTotals.Interest), "0." & New String("0", Setting.Deci)) & "   "
            ' A negative total is shown as Cr, and zero or positive as Dr.
            lblPending.Text = Format(Math.Abs(MyTotals.Total), "0." & New String("0", Setting.Deci)) & IIf(MyTotals.Total < 0, " Cr", " Dr")
            lblPdc.Text = Format(Math.Abs(MyTotals.Pdc), "0." & New String("0", Setting.Deci)) & IIf(PDC < 0, " Dr", " Cr")
            ' The net balance depends on the first two characters of myOrdno. With two decimals,
            ' C6 with Total -500 and Pdc 200 gives "700.00 Cr", and C6 with Total 500 gives
            ' "300.00 Dr". D3 adds the magnitudes when Total is positive, and a zero total falls
            ' to the last branch.
            If Mid(myOrdno, 1, 2) = "C6" AndAlso MyTotals.Total < 0 Then
                lblNetBalance.Text = Format(Math.Abs(MyTotals.Total) + Math.Abs(MyTotals.Pdc), "0." & New String("0", Setting.Deci)) & " Cr"
            ElseIf Mid(myOrdno, 1, 2) = "C6" AndAlso MyTotals.Total > 0 Then
                lblNetBalance.Text = Format(Math.Abs(MyTotals.Total) - Math.Abs(MyTotals.Pdc), "0." & New String("0", Setting.Deci)) & IIf((Math.Abs(MyTotals.Total) - Math.Abs(MyTotals.Pdc)) < 0, " Cr", " Dr")
            ElseIf Mid(myOrdno, 1, 2) = "D3" AndAlso MyTotals.Total > 0 Then
                lblNetBalance.Text = Format(Math.Abs(MyTotals.Total) + Math.Abs(MyTotals.Pdc), "0." & New String("0", Setting.Deci)) & " Dr"
            ElseIf Mid(myOrdno, 1, 2) = "D3" AndAlso MyTotals.Total < 0 Then
                lblNetBalance.Text = Format(Math.Abs(MyTotals.Total) - Math.Abs(MyTotals.Pdc), "0." & New String("0", Setting.Deci)) & IIf((Math.Abs(MyTotals.Total) - Math.Abs(MyTotals.Pdc)) > 0, " Cr", " Dr")
            Else
                lblNetBalance.Text = Format(Math.Abs(MyTotals.Total) - Math.Abs(MyTotals.Pdc), "0." & New String("0", Setting.Deci)) & IIf((Math.Abs(MyTotals.Total) - Math.Abs(MyTotals.Pdc)) < 0, " Cr", " Dr")
            End If


            If DGV.Rows.Count > 0 Then
                DGV.Rows(0).Selected = True
                ' A column named Date must exist, so this must stay after Create_DGV_Columns.
                DGV.CurrentCell = DGV.Rows(0).Cells("Date")
            End If
            ' The handler is called directly so the selection handling runs for this load even
            ' when the grid is empty.
            DGV_SelectionChanged(DGV, New EventArgs)

            isDone = True

        Catch ex As Exception
            ' isDone stays False here, so Fill skips its success steps.
            MsgBox(ex.ToString())
            pleasewaitform.Close()
            WaitShadow.Close()
        End Try

        Return isDone
    End Function

End Class
