' Partial designer half of a Windows Forms child window that holds its control fields and
' per-instance state. The constructor builds the controls, attaches the form to the MainMdi
' default instance as its MDI parent and shows the mainform default instance. Dispose releases the
' designer's component container before base cleanup. The remaining fields hold voucher, invoice,
' transport, order and contact values as plain strings, numbers and tables.
Imports System.ComponentModel
Imports System.Data
Imports System.Windows

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class transaction_OtherDetailform
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        ' Runs after InitializeComponent so the controls exist before the form joins the MDI
        ' container; setting MdiParent to a form that is not an MDI container raises an exception.
        MdiParent = My.Forms.MainMdi
        ' Each new instance calls Show on the mainform default instance, even if it is already
        ' visible.
        My.Forms.mainform.Show()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Components are released only on explicit disposal and only when the designer created a
        ' container; finalizer calls skip this step.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' ToolTip1 and txtRemark4 are Public while the other controls are Friend, so only these two
    ''' are reachable from outside the assembly.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents txtRemark4 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents Label24 As Label
    Friend WithEvents Label25 As Label
    Friend WithEvents Label26 As Label
    Friend WithEvents Label27 As Label
    Friend WithEvents Label28 As Label
    Friend WithEvents Label29 As Label
    Friend WithEvents Label30 As Label
    Friend WithEvents Label31 As Label
    Friend WithEvents Label32 As Label
    Friend WithEvents Label33 As Label
    Friend WithEvents Label34 As Label
    Friend WithEvents Label35 As Label
    Friend WithEvents Label36 As Label
    Friend WithEvents Label37 As Label
    Friend WithEvents Label38 As Label
    Friend WithEvents Label39 As Label
    Friend WithEvents Label40 As Label
    Friend WithEvents Label44 As Label
    Friend WithEvents Label42 As Label
    Friend WithEvents Label43 As Label
    Friend WithEvents Label41 As Label
    Friend WithEvents Label45 As Label
    Friend WithEvents txtInvoiceDate As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lblInvoiceNo As System.Windows.Forms.Label
    Friend WithEvents lblInvoiceDate As System.Windows.Forms.Label
    Friend WithEvents lblInvReason As System.Windows.Forms.Label
    Friend WithEvents PicWhatsApp As System.Windows.Forms.PictureBox
    Friend WithEvents PicSms As System.Windows.Forms.PictureBox
    Friend WithEvents colImage As DataGridViewImageColumn
    Friend WithEvents imgName As DataGridViewTextBoxColumn
    Friend WithEvents Label47 As Label
    Friend WithEvents Label46 As Label
    Friend WithEvents TxtEWayDate As MaskedTextBox
    Friend WithEvents Label48 As Label
    Friend WithEvents TxtEInvoiceDate As MaskedTextBox
    Friend WithEvents Label51 As Label
    Friend WithEvents Label50 As Label
    Friend WithEvents Label49 As Label

    Public meLoadAs As String
    ''' <summary>
    ''' Typed Object, so these accept any value and code that reads them must cast before use.
    ''' </summary>
    Public meEnabledTo As Object
    Public meFocusTo As Object
    Public meChallan As Boolean

    '--Mdi
    Public myVoucher As Double
    ''' <summary>
    ''' The voucher is a Double but the entry number is kept as text.
    ''' </summary>
    Public myEntryno As String
    Public myDate As Date
    Public myMdisType As String
    '--Colors
    Dim colorMybaseBack As Color
    ''' <summary>
    ''' Dim at class level makes these colour fields Private to the form.
    ''' </summary>
    Dim colorMybaseLabelFore As Color
    Dim colorMybaseTextFore As Color
    Dim colorMybaseSelectedBack As Color
    Dim colorMybaseSelectedFore As Color
    Dim ColorMybaseSelectedForeDGV As Color


    ''' <summary>
    ''' In VB.NET the single As String clause types every name in the list, so all four are String.
    ''' </summary>
    Dim myForm, myFormNo, myEWayBillNo, myEWayBillDate As String
    Dim myTransposrt, myVehicleNo, myDrvMobile As String
    Dim myGrNo, myGrDate, myPM, myOrderBy, myOrderNo, myOrderDate As String
    Dim myRemark1, myRemark2, myRemark3, myRemark4, myIssueTime, myDispTime As String
    ''' <summary>
    ''' Both counts are Double, so fractional values are stored as-is.
    ''' </summary>
    Dim myDueDays, myCases As Double
    Dim myCrInvNo, myCrInvDt, myCrReason As String
    Dim myEInvoiceNo, myEInvoiceDate, myEInvoiceIRN As String

    Dim myCustMobile, myPartyCode As String
    Public myPartyMobileNo, myPartyCrmMobileNo, myPartyCrmEmail As String
    ''' <summary>
    ''' Both tables start as Nothing until assigned.
    ''' </summary>
    Private smsLedDt As DataTable, myMdisDt As DataTable
End Class
