' Sets the balance-only flag from the item-in-transaction setting when the form loads, calls
' align, and fills the batch grid only if loadStatus is False.
Partial Friend Class Batchform
    Inherits System.Windows.Forms.Form

    Public WithEvents Label3 As Label
    Public WithEvents Label11 As Label
    Public WithEvents Label30 As Label
    Public WithEvents Label31 As Label
    Public WithEvents Label32 As Label
    Public WithEvents Label33 As Label
    Public WithEvents Label34 As Label
    Public WithEvents lblHeaderRates As Label
    Public WithEvents Label37 As Label
    Public WithEvents Label38 As Label
    Public WithEvents Label39 As Label
    Public WithEvents Label40 As Label
    Public WithEvents txtCyl As TextBox
    Public WithEvents txtAxis As TextBox
    Public WithEvents txtAdd As TextBox
    Public WithEvents lblSaleQty As Label
    Public WithEvents txtSaleQty As TextBox
    Public WithEvents txtStock As TextBox
    Public WithEvents lblItemName As Label

    Private Sub Batchform_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' Codes "B", "I" or "M" always force meBalanceOnly to "yes", replacing any value it
        ' already had.
        If Setting.Withitemintransaction = "B" Or Setting.Withitemintransaction = "I" Or Setting.Withitemintransaction = "M" Then
            meBalanceOnly = "yes"
        Else
            ' For any other code, a value already in meBalanceOnly is kept, and only an empty one
            ' is set to "no".
            If meBalanceOnly = String.Empty Then meBalanceOnly = "no"
        End If
        align()
        ' align has already run, so the grid is filled after it.
        If loadStatus = False Then
            BatchList_grid()
        End If
    End Sub
End Class
