' Loads and redraws the stock-matrix grid. Matrix_ShoeDistributor shows the wait forms, may prompt
' for an item name, sets up the grid, awaits FillData and then closes the wait forms. FillData
' runs GetData on a background task, keeps the table in myDt and redraws through Update_DGV.
' Pressing Enter in the date box runs update_StockUpTo while the progress panel is shown, and
' Escape only hides the panel.
Partial Public Class ShoeDistributorStockMatrixForm
    Inherits System.Windows.Forms.Form

    Private Sub txtUpToDate_KeyDown(sender As Object, e As KeyEventArgs) Handles txtUpToDate.KeyDown
        If e.KeyCode = Keys.Enter Then
            panelUpTo.Visible = False
            panelShadow.Visible = False
            panelProgress.Visible = True
            panelProgress.Focus()
            Shadow("progress")

            lblUpToHed.Text = "UPDATING STOCK UPTO " + txtUpToDate.Text

            update_StockUpTo()

            lblTitle.Text = "STOCK UpTo  : " + txtUpToDate.Text

            panelProgress.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            DGV.Focus()

        End If

        If e.KeyCode = Keys.Escape Then
            panelUpTo.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            DGV.Focus()


        End If
    End Sub
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged

        Update_DGV()

        ' The caption names what the next toggle will do.
        If CheckBox1.Checked Then
            CheckBox1.Text = "Remove Blank Lines"
        Else
            CheckBox1.Text = "Add Blank Lines"

        End If

    End Sub

    Private Sub CheckBox1_Click(sender As Object, e As EventArgs) Handles CheckBox1.Click

    End Sub

    Public Async Sub Matrix_ShoeDistributor()
        My.Forms.WaitShadow.Close()
        My.Forms.WaitShadow.Show()
        My.Forms.WaitShadow.ShadoAlign(My.Forms.pleasewaitform)
        My.Forms.pleasewaitform.lblMsg1.Text = "Loading Data"
        Refresh()

        My.Forms.pleasewaitform.Refresh()
        ' Only item names starting with "@@@" trigger the prompt.
        If Mid(myItemName, 1, 3) = "@@@" Then
            myItemNameAsPerRemark = InputBox("Type Item Name", "WAVES")

        End If
        DGV.ColumnHeadersVisible = False
        DGV.RowHeadersVisible = False
        DGV.RowTemplate.Height = 20
        DGV.AllowUserToResizeColumns = False
        DGV.AllowUserToResizeRows = False

        ' The grid gets focus only when FillData returns True.
        If Await FillData() Then
            DGV.Focus()

        End If

        ' The wait forms close whether or not loading succeeded.
        My.Forms.pleasewaitform.Close()
        My.Forms.WaitShadow.Close()
    End Sub
    Public Async Function FillData() As Task(Of Boolean)
        Dim ret As Boolean = False
        Try


            ' The task is created unstarted, so without Start the Await would never finish.
            Dim tsk As New Task(Of DataTable)(Function() GetData())
            tsk.Start()

            myDt = Await tsk

            Update_DGV()
            ret = True
        Catch ex As Exception

        End Try

        ' Any exception from GetData or Update_DGV leaves ret False.
        Return ret

    End Function
End Class
