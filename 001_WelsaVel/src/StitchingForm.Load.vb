' The entry's Load and close.
Partial Public Class StitchingForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A new entry draws its voucher number (slipno), which its header, lines and payments share, and
    ''' offers the current date and time.
    ''' </summary>
    Private Sub StitchingForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Left = 0 : Me.Top = 0 : Me.Width = mainwidth : Me.Height = mainheight
        SetUp_Grids(DGV, DGV_Payment, New String()() {New String() {"sno", "S.No."}, New String() {"code", "Code"}, New String() {"dress", "Dress"}, New String() {"tailor", "Tailor"}, New String() {"dsm", "dsm"},
                New String() {"qty", "Qty"}, New String() {"trialDate", "Trial Date"}, New String() {"delDate", "Delivery Date"}, New String() {"amount", "Amount"}, New String() {"mes", "Measurement"}}, "Given")
        Clear_Entry()
        If meLoadAs = "new" Then
            myVoucherNo = GetVoucherNo()
            txtEntryDate.Text = Format(Now, "dd/MM/yyyy HH:mm")
        End If
    End Sub

    ''' <summary>
    ''' The grids' columns, under the names the entry's load and save read (rentForm's too, with its own line
    ''' columns): lines and payments come from the entry fields and the payment panel, so the grids offer no
    ''' blank row (the save writes every row).
    ''' </summary>
    Friend Shared Sub SetUp_Grids(lines As DataGridView, payments As DataGridView, lineColumns As String()(), issuedHeader As String)
        lines.AllowUserToAddRows = False : payments.AllowUserToAddRows = False
        lines.Columns.Clear()
        For Each c As String() In lineColumns
            lines.Columns.Add(c(0), c(1))
        Next
        For Each c As String In {"chkIssue", "chkRec"}
            lines.Columns.Add(New DataGridViewCheckBoxColumn With {.Name = c, .HeaderText = IIf(c = "chkIssue", issuedHeader, "Received")})
        Next
        For Each c As String In {"code", "dsm"}
            If lines.Columns.Contains(c) Then lines.Columns(c).Visible = False
        Next
        payments.Columns.Clear()
        For Each c As String() In New String()() {New String() {"pdate", "Date"}, New String() {"debit", "Received"}, New String() {"credit", "Paid"}, New String() {"remark", "Remark"}}
            payments.Columns.Add(c(0), c(1))
        Next
    End Sub

    ''' <summary>
    ''' Gives the window that opened the entry back: the modify list (its entries read again) or the main window.
    ''' </summary>
    Private Sub StitchingForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If meLoadFrom = StitchingModifyForm.Name Then
            StitchingModifyForm.Enabled = True
            StitchingModifyForm.Load_Entries()
            StitchingModifyForm.DGV.Focus()
        Else
            mainform.Enabled = True
            loadframe()
        End If
    End Sub
End Class
