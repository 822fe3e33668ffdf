''' <summary>
''' Bag weights of one item line (setting BagWeightInTransaction): one grid row per weighing, the
''' weight (info1) and the number of bags of that weight (info2), with the weight to take off
''' (Less, info3) for the line. End writes the rows into the voucher's dtSubDis (saved to subDis,
''' printed as "Weight: 25.0x2, 30.0, ... Gross: ... Less: ...") and puts the net weight in the
''' line's quantity; Esc leaves without a change.
''' </summary>
Public Class MandiBagQtyForm
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        MdiParent = MainMdi

        ' Add any initialization after the InitializeComponent() call.
        mainform.Show()

    End Sub
    Public meLoadas As String
    Public meLoadFrom As Form
    Public myItemCode As Double, myDisNo As Double
    Public fname As String
    Public ftype As String
    Public meTop As Double, myRow As Double
    Public myDt As DataTable

    Private Sub MandiBagQtyForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DGV.AllowUserToAddRows = True
        DGV.AllowUserToDeleteRows = True
        DGV.AllowUserToOrderColumns = False
        DGV.AllowUserToResizeRows = False
        DGV.RowHeadersVisible = False
        DGV.ColumnHeadersDefaultCellStyle.SelectionBackColor = Color.Red
        DGV.Columns.Add("sno", "S.No.")
        DGV.Columns.Add("info1", "Weight")
        DGV.Columns.Add("info2", "Bags")
        DGV.Columns("sno").Width = 50
        DGV.Columns("sno").ReadOnly = True
        DGV.Columns("sno").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        For Each coln As String In {"info1", "info2"}
            DGV.Columns(coln).Width = 145
            DGV.Columns(coln).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Next

        ' A line being modified shows the weights saved for it; a new line starts empty.
        If meLoadas = "modify" AndAlso myDt IsNot Nothing Then
            For Each r As DataRow In myDt.Select("code=" & myItemCode & " and disno=" & myDisNo, "sno")
                DGV.Rows.Add(r("sno"), r("info1"), r("info2"))
                txtLess.Text = Val(r("info3") & String.Empty)
            Next
        End If
        Show_Net()

        Me.Width = 360
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = meTop
    End Sub

    Private Sub DGV_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles DGV.RowsAdded
        For i As Integer = 0 To DGV.Rows.Count - 1
            If Not DGV.Rows(i).IsNewRow Then DGV.Rows(i).Cells("sno").Value = i + 1
        Next
    End Sub

    Private Sub DGV_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles DGV.RowsRemoved
        For i As Integer = 0 To DGV.Rows.Count - 1
            If Not DGV.Rows(i).IsNewRow Then DGV.Rows(i).Cells("sno").Value = i + 1
        Next
        Show_Net()
    End Sub

    Private Sub DGV_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles DGV.CellEndEdit
        Show_Net()
    End Sub

    Private Sub txtLess_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtLess.TextChanged
        Show_Net()
    End Sub

    Private Sub txtLess_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtLess.KeyDown
        If e.KeyCode = Keys.Enter Then DGV.Focus()
    End Sub

    ''' <summary>Gross is the sum of weight x bags over the rows; net is gross less the Less field.</summary>
    Private Function Net_Weight() As Double
        Dim gross As Double = 0
        For Each r As DataGridViewRow In DGV.Rows
            If Not r.IsNewRow Then gross += Val(r.Cells("info1").Value & String.Empty) * Bags(r)
        Next
        Return gross - Val(txtLess.Text)
    End Function

    ''' <summary>The bag count of a row; a weight without one is one bag.</summary>
    Private Function Bags(ByVal r As DataGridViewRow) As Double
        Return IIf(Val(r.Cells("info2").Value & String.Empty) = 0, 1, Val(r.Cells("info2").Value & String.Empty))
    End Function

    Private Sub Show_Net()
        lblNet.Text = "Net: " & Format(Net_Weight(), "0.00")
    End Sub

    Private Sub MandiBagQtyForm_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.End Then
            DGV.EndEdit()
            UpdateDT()
            Close_Me()
            e.Handled = True
        ElseIf e.KeyCode = Keys.Escape Then
            Close_Me()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Replaces the line's rows in dtSubDis with the weighed rows (a weight other than zero) and
    ''' sets the line quantity to the net weight.
    ''' </summary>
    Private Sub UpdateDT()
        For Each r As DataRow In myDt.Select("code=" & myItemCode & " and disno=" & myDisNo)
            myDt.Rows.Remove(r)
        Next
        Dim sno As Integer = 0
        For Each gr As DataGridViewRow In DGV.Rows
            If Not gr.IsNewRow AndAlso Val(gr.Cells("info1").Value & String.Empty) <> 0 Then
                sno += 1
                Dim r As DataRow = myDt.NewRow()
                r("code") = myItemCode
                r("disno") = myDisNo
                r("sno") = sno
                r("info1") = Val(gr.Cells("info1").Value & String.Empty)
                r("info2") = Bags(gr)
                r("info3") = Val(txtLess.Text)
                myDt.Rows.Add(r)
            End If
        Next
        CType(meLoadFrom, transactionform).txtItemQty.Text = Format(Net_Weight(), "0." & New String("0", setting.DeciStock))
    End Sub

    Private Sub Close_Me()
        Me.Close()
        WaitShadow.Close()
        meLoadFrom.Enabled = True
        CType(meLoadFrom, transactionform).txtItemQty.Focus()
    End Sub

End Class
