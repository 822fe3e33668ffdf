' Declares the layout and state of a Windows form: its labels, grids, panels, date inputs,
' bill/challan selector and buttons, plus the fields it holds for colors, load mode, OLE DB
' connections, import file names, datasets and party details for voucher transfer. The constructor
' builds the controls first, then attaches the form to MainMdi as an MDI child and shows mainform.
' Dispose releases the designer's component container before the base form cleans up.
Imports System.Data.OleDb

Imports MaterialSkin
Imports MaterialSkin.Controls
Imports System.Math
Imports WavesWhatsApp
Imports WavesWhatsApp.Helpers
Imports WavesWhatsApp.Models
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SaleImportForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control is declared WithEvents, so event handlers with Handles clauses can attach to it
    ''' and stay attached if the control reference is replaced.
    ''' </summary>
    Friend WithEvents lblItemProperName As Label
    Friend WithEvents txtAmount As TextBox
    Friend WithEvents lblItemQtyHed As Label
    Friend WithEvents lblItemAmountHed As Label
    Friend WithEvents panelItem As Panel
    Friend WithEvents lblItemDiscHed As Label
    Friend WithEvents lblItemNameHed As Label
    Friend WithEvents lblPriceHed As Label
    Friend WithEvents DGV_ITEM As DataGridView
    Friend WithEvents lblMsg2 As Label
    Friend WithEvents lblMsg1 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents lblGAmount As Label
    Friend WithEvents lblMsgDate As Label
    Friend WithEvents panelAmount As Panel
    Friend WithEvents Label5 As Label
    Friend WithEvents lblCustName As Label
    Friend WithEvents panelMessage As Panel
    Friend WithEvents lblAcCity As Label
    Friend WithEvents lblCustAddress As Label
    Friend WithEvents lblName As Label
    Friend WithEvents panelShadow As Panel
    Friend WithEvents panelHeaderAccounts As Panel
    Friend WithEvents lblDays As Label
    Friend WithEvents panelFooter As Panel
    Friend WithEvents lblMr As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents btnDeleteMessage As WavesButton
    Friend WithEvents btnClearMessage As WavesButton
    Friend WithEvents btnDownloadOrder As WavesButton
    Friend WithEvents lblCustCity As Label
    Friend WithEvents lblDate As Label
    Friend WithEvents DGV_Accounts As DataGridView
    Friend WithEvents lblAmount As Label
    Friend WithEvents lblNo As Label
    Friend WithEvents lblCity As Label
    Friend WithEvents panelHeader As Panel
    Friend WithEvents DGV As DataGridView
    Friend WithEvents lblTitle As Label
    Friend WithEvents DateTimePicker2 As DateTimePicker
    Friend WithEvents DateTimePicker1 As DateTimePicker
    Friend WithEvents txtDateTo As MaskedTextBox
    Friend WithEvents txtDateFrom As MaskedTextBox
    Friend WithEvents lblBatch As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents lblTitleItem As Label
    Friend WithEvents cmbBillChallan As ComboBox
    Friend WithEvents Label4 As Label

    ''' <summary>
    ''' One Dim gives all six color fields the Color type, and each starts as Color.Empty until it
    ''' is assigned.
    ''' </summary>
    Dim colorMybaseBack, colorMybaseLabelFore, colorMybaseTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, ColorMybaseSelectedForeDGV As Color

    ''' <summary>
    ''' These public strings can be read or set by other code, and they are Nothing until assigned.
    ''' </summary>
    Public meLoadAs As String
    Public meLoadFor As String


    ''' <summary>
    ''' This starts as False, so a date counts as unvalidated until code sets the flag.
    ''' </summary>
    Dim dateValidated As Boolean


    Dim myServerPath, myServerDataBase, myServerUserId, myServerUserPass, myServerDataOldNew As String
    ''' <summary>
    ''' The connections are created without a connection string and are not opened here, so one must
    ''' be supplied before any Open call.
    ''' </summary>
    Dim ImportCon As New OleDbConnection
    Dim dtPidilite As New DataTable
    Dim exCon As New OleDbConnection
    Dim exConKwa As New OleDbConnection

    Dim xmlFile As System.Xml.XmlReader
    Dim xmlFileName As String
    Dim xlsFileName As String
    Dim kwaDtl As New DataTable
    Dim kwaDts As New DataSet
    Dim ExcelTableName As String = String.Empty
    Public ds As New DataSet

    'transfer to voucher
    Public myPartyCode_Voucher, myPartyName_Voucher As String
    ''' <summary>
    ''' This Double defaults to 0, while the party strings around it default to Nothing.
    ''' </summary>
    Public myPartyBalance_Voucher As Double
    Public myPartyBalType_Voucher As String
    Public myPartyOrdno_Voucher As String

    ''' <summary>
    ''' InitializeComponent must run first so the controls exist before the form is assigned MainMdi
    ''' as its MDI parent.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.MdiParent = MainMdi
        mainform.Show()


    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure MyBase.Dispose still runs even if disposing the components
        ' throws.
        Try
            ' The components container can be Nothing when the designer added no components, so it
            ' is disposed only when it exists and disposing is True.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
