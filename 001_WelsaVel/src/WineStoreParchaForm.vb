' Defines the designer half of a Windows Forms form: it declares the grid, labels, panels,
' buttons, check boxes and masked text box as WithEvents fields, plus public fields other code can
' set and private state such as a DataTable and paging counters. The constructor builds the
' controls through InitializeComponent, then makes MainMdi the form's MDI parent and shows
' mainform, while Dispose releases the designer's component container.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class WineStoreParchaForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is released only on an explicit dispose and only if the designer
            ' created one; during finalization managed objects are left untouched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Finally ensures the base form still disposes its handle and controls even if
            ' releasing the container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers in the class attach to these controls through Handles clauses.
    ''' </summary>
    Friend WithEvents lblTitle As Label
    Friend WithEvents lblName As Label
    Friend WithEvents DGV As DataGridView
    Friend WithEvents panelFooter As Panel
    Friend WithEvents btnEmail As Button
    Friend WithEvents btnOrderQuit As Button
    Friend WithEvents btnSave As Button
    Friend WithEvents lblHedName As Label
    Friend WithEvents txtDateFrom As MaskedTextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents panelHeader As Panel
    Friend WithEvents lblReceipt As Label
    Friend WithEvents lblOpening As Label
    Friend WithEvents lblAmountTotalH As Label
    Friend WithEvents lblAmountH As Label
    Friend WithEvents lblRateH As Label
    Friend WithEvents lblSale As Label
    Friend WithEvents lblClosing As Label
    Friend WithEvents lblTotal As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents lblEntryNo As Label
    Friend WithEvents lblTotalamount As Label
    Friend WithEvents btnRate As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents chkRate As CheckBox
    Friend WithEvents chkMRP As CheckBox
    Friend WithEvents chkPrate As CheckBox
    Friend WithEvents panelPrint As Panel
    Friend WithEvents Button1 As Button
    Friend WithEvents Label7 As Label
    Friend WithEvents btnExport As Button
    Friend WithEvents btnPrintReport As Button
    Friend WithEvents btnPreviewReport As Button
    Friend WithEvents btnCancelReort As Button
    Friend WithEvents panelShadow As Panel
    Friend WithEvents LblRateLessMrp As Label
    Friend WithEvents LblAllItems As Label
    Friend WithEvents LblGroup As Label
    Friend WithEvents LblRateGreaterMrp As Label
    Friend WithEvents LblRateEqualMrp As Label

    Public meLoadAs As String
    Public myDataType As String
    Public meLoadFrom As System.Windows.Forms.Form
    Public meAsNewModify As String

    Public myVoucher As Double

    ''' <summary>
    ''' Starting as empty strings rather than Nothing lets code compare or concatenate them before
    ''' anything is assigned.
    ''' </summary>
    Public myInvoice As String = String.Empty
    Public myGroupCodeList As String = String.Empty

    Dim MyItems As String = "all"
    Dim mdt As New DataTable
    Dim repDr As DataGridViewRow
    Dim rowPerPage As Integer
    Public curPage As Integer
    Public curRow As Double
    Dim mePrint As String
    Dim ExcelFilename As String = String.Empty
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.MdiParent = MainMdi
        ' Runs on every construction of this form, after the MDI parent is set.
        mainform.Show()
    End Sub
End Class
