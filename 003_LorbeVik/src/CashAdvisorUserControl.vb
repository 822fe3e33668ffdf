''' <summary>
''' Controls and layout for this panel are defined in its designer partial.
''' </summary>
Public Class CashAdvisorUserControl

    ' The bill the payment is being settled for, handed over by the form that opens the panel
    ' (WelsaVel's transactionform or PendingChallanBillForm, reached back only as a Form).
    Public Property meLoadFrom As Form
    Public Property MyTfIndex As Integer
    Public Property myLedgerId As String = String.Empty
    Public Property myBillStatus As String = String.Empty
    Public Property myBillAmount As Double
    Public Property myVoucherUpdate As Double
    Public Property myVcnNo As String = String.Empty
    Public Property myDate As Object
    Public Property myUniqueId As String = String.Empty
    ' "yes" when the settled amounts are written back to the bill (mdis) itself.
    Public Property myMdisUpdate As String = "no"
    Public Property myDtMdis As DataTable

    ' What was received so far: cash, two cards, cheque, cash returned, and cash taken with the challan.
    Public Property myCashReceived As Double
    Public Property myCard1Amount As Double
    Public Property myCard2Amount As Double
    Public Property myCheque As Double
    Public Property myCashReturn As Double
    Public Property myCashFromChallan As Double
    ' The bill's payment-mode lines (paymodes: codep, ordno, amount, retamo, netamo).
    Public Property myDtPayModes As DataTable

End Class
