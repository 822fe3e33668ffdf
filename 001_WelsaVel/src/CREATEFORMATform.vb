''' <summary>
''' The parts of one print format (formatTyp, FormatName): A opens the page settings
''' (formatPageSettingFORM, rows 'SETTING'), B to I open the layout editor FORMATform on that part
''' (formatHead = the part, the frmhead of its mdoc rows). Both come back here. Esc returns to the
''' form that opened it (meCallFrom). The mod* fields carry the calling transaction list's
''' selection (challan or bill, heading, type, dates).
''' </summary>
Public Class CREATEFORMATform
    Public meCallFrom As Form
    Public modChal As Boolean, modHed As String, modType As String, modDateFrom As Date, modDateTo As Date

    Private ReadOnly parts() As String = {"A. PAGE SETTING", "B. HEADER", "C. ITEMS", "D. BLANK LINE", "E. SUB TOTAL",
                                          "F. GRAND TOTAL", "G. PAGE BREAK", "H. BROUGHT F/W", "I. SUNDRIES TOTAL"}

    Private Sub CREATEFORMATform_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        DGV.Columns.Clear()
        DGV.Columns.Add("mnu", "")
        DGV.Columns("mnu").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        DGV.RowTemplate.Height = 28
        For Each p As String In parts
            DGV.Rows.Add(p)
        Next
        If lblTitle.Text.Length = 0 Then lblTitle.Text = "FORMAT FOR .:. " & formatTyp
    End Sub

    ''' <summary>
    ''' Opened straight from a print screen with FormatName already chosen: shows the parts of
    ''' that format ready for Enter.
    ''' </summary>
    Public Sub DirectCall()
        lblTitle.Text = "FORMAT FOR .:. " & formatTyp
        lblName.Text = FormatName
        panelDGV.Enabled = True
        DGV.Focus()
    End Sub

    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            ShadowForm.Close()
            If meCallFrom IsNot Nothing Then
                meCallFrom.Enabled = True
                meCallFrom.Focus()
            End If
        ElseIf e.KeyCode = Keys.Enter AndAlso DGV.CurrentRow IsNot Nothing Then
            e.Handled = True
            Dim part As String = DGV.CurrentRow.Cells("mnu").Value & ""
            Me.Enabled = False
            If part.StartsWith("A.") Then
                formatPageSettingFORM.Show()
            Else
                formatHead = part
                ShadowForm.Visible = False
                FORMATform.Show()
            End If
        End If
    End Sub
End Class
