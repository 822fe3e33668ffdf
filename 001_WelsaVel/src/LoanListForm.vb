' Declares the controls and form-level state of LoanListForm, a Windows Forms form split across
' partial class declarations and marked as designer-generated. The controls are Friend WithEvents
' fields, so handlers elsewhere in the assembly can attach to them with Handles clauses. They
' include three DataGridView grids, each with its own text columns, plus panels, a tab control,
' masked text boxes, date pickers, labels, buttons and picture boxes. Public fields are open to
' other forms and modules, while Dim and Private fields hold colors, report parameters, running
' totals, paging counters and OleDb data objects. No field is given an initial value here, so each
' one starts at its type's default.
Imports System.Data.OleDb


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class LoanListForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCompReport As System.Windows.Forms.TextBox
    Friend WithEvents txtMrReport As System.Windows.Forms.TextBox
    Friend WithEvents txtCityReport As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtPartyReport As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents txtRoutReport As System.Windows.Forms.TextBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents txtAreaRerpot As System.Windows.Forms.TextBox
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtTotalReport As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtOrderReport As System.Windows.Forms.TextBox
    Friend WithEvents txtCashCreditReport As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtNumberTo As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtNumberFrom As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtItemsReport As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtFormatReport As System.Windows.Forms.TextBox
    ''' <summary>
    ''' MaskedTextBox applies an input mask, and whether its Text includes the mask's literal
    ''' characters depends on its TextMaskFormat setting.
    ''' </summary>
    Friend WithEvents txtRepDateTo As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtRepDateFrom As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents btnExportReport As System.Windows.Forms.Button
    Friend WithEvents btnCancelReort As System.Windows.Forms.Button
    Friend WithEvents btnPreviewReport As System.Windows.Forms.Button
    Friend WithEvents btnPrintReport As System.Windows.Forms.Button
    Friend WithEvents pbDetail As System.Windows.Forms.PictureBox
    Friend WithEvents pbReport As System.Windows.Forms.PictureBox
    Friend WithEvents pbPrint As System.Windows.Forms.PictureBox
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtDateTo As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtDateFrom As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lblTin As System.Windows.Forms.Label
    Friend WithEvents lblMR As System.Windows.Forms.Label
    Friend WithEvents lblState As System.Windows.Forms.Label
    ''' <summary>
    ''' The grid and its three column fields are separate declarations, so the grid and its columns
    ''' can each be referenced by name.
    ''' </summary>
    Friend WithEvents DGV_OTHER As System.Windows.Forms.DataGridView
    Friend WithEvents colHed As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colColon As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colValue As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblPrn As System.Windows.Forms.Label
    Friend WithEvents lblCancel As System.Windows.Forms.Label
    Friend WithEvents panelFooterRight As System.Windows.Forms.Panel
    Friend WithEvents DGV_TOTAL As System.Windows.Forms.DataGridView
    Friend WithEvents colTotHed As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTotColon As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTotValue As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblCity As System.Windows.Forms.Label
    Friend WithEvents panelHeader As System.Windows.Forms.Panel
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lblNumber As System.Windows.Forms.Label
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents lblPartyName As System.Windows.Forms.Label
    Friend WithEvents lblAmount As System.Windows.Forms.Label
    Friend WithEvents panelSearch As System.Windows.Forms.Panel
    Friend WithEvents DGV As System.Windows.Forms.DataGridView
    Friend WithEvents tabParty As System.Windows.Forms.TabPage
    Friend WithEvents panelFooterLeft As System.Windows.Forms.Panel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl

    ''//'  Start of Public Variable Declaration//''
    Public meLoadAs As String
    Public meFocusTo As Object
    Public meLoadFrom As String
    ''' <summary>
    ''' Holds only a reference to another Form instance, so the form it points to stays reachable
    ''' for as long as this field is set.
    ''' </summary>
    Public meLoadFromForm As System.Windows.Forms.Form
    Public meLoadFromIndex As Integer
    Public myOrderNumberTrack As String
    ''' <summary>
    ''' Date fields that are never assigned hold Date.MinValue, not Nothing, because Date is a value
    ''' type.
    ''' </summary>
    Public modDateFrom As Date
    Public modDateTo As Date
    Public meChallan As Boolean
    Public mySeries As String
    Public mySearchVariable As String
    Public MyLedgerId As String
    'Report Filter
    Public myPartyCodeList As String
    Public myCityCodeList As String
    Public myAreaCodeList As String
    Public myRoutCodeList As String
    Public myMrCodeList As String
    'Report UI Filter
    Public myPartyCodeListReport As String
    Public myCityCodeListReport As String
    Public myAreaCodeListReport As String
    Public myRoutCodeListReport As String
    Public myMrCodeListReport As String
    Public myGroupCodeListReport As String

    Public LoadChallanPA As String

    ''//'  End of Public Variable Declaration//''

    ''//   Start Of ListForm Private Variables  //''
    Private KeySave As Integer
    ''' <summary>
    ''' At class level, Dim declares a Private field, so this and the other Dim fields below can
    ''' only be reached from inside LoanListForm.
    ''' </summary>
    Dim ChallanAll As String

    ''' <summary>
    ''' Drawing.Color is a structure, so these fields start as Color.Empty until something assigns
    ''' them.
    ''' </summary>
    Private colorMybaseBack As Drawing.Color
    Private colorMybaseLabelFore As Drawing.Color
    Private colorMybaseTextFore As Drawing.Color
    Private colorMybaseSelectedBack As Drawing.Color
    Private colorMybaseSelectedFore As Drawing.Color
    Private ColorMybaseSelectedForeDGV As Drawing.Color

    ''' <summary>
    ''' Starts as False, the Boolean default.
    ''' </summary>
    Private dateValidated As Boolean
    Dim myDt As DataTable

    Dim labelFormatString As String
    Dim formatString As String
    Dim vcnname As String
    Dim datename As String

    ''' <summary>
    ''' The paging counters all start at 0. Any division by RowPerPage or TotalPage before they are
    ''' set would therefore divide by zero.
    ''' </summary>
    Dim TotalPage As Integer   'Total No of Pages (For Report And Detailed 
    Dim RowPerPage As Integer  'Total Lines in Report Form Display
    Dim curPage As Integer     'Current Page No
    Dim curRow As Integer  'Current Row


    Public repParty As String
    Public repCity As String
    Dim repDateFrom As Date
    Dim repDateTo As Date
    Dim repNoFrom As String
    Dim repNoTo As String
    Dim repNoFromTO As String
    Dim filtNoFromTo As String
    Dim repItem As String
    Dim repStatus As String
    Dim repOrder As String
    Dim repTotal As String
    Dim repFormat As String

    ''' <summary>
    ''' The ADO.NET objects start as Nothing, and each must be created before any member on it is
    ''' used. OleDbDataAdapter can be named without qualification because of the Imports at the top
    ''' of the file.
    ''' </summary>
    Dim repDs As DataSet
    Dim repDt As DataTable
    Dim repDa As OleDbDataAdapter
    Dim repDr As DataRow

    ''' <summary>
    ''' Subtotals and totals are Double fields that start at 0.
    ''' </summary>
    Dim subCash As Double
    Dim SubCr As Double
    Dim totCash As Double
    Dim totCr As Double
    Dim totCard1Net As Double
    Dim totCard2Net As Double
    Dim totChequeNet As Double
    Dim totGross As Double
    Dim totDisc As Double
    Dim totTax As Double
    Dim totOther As Double
    Dim totRoff As Double
    Dim totTotal As Double

    Dim lenOfNo As Integer
    Dim pos As Integer
    Dim poe As Integer
    Dim lng As Integer
    Private countBill, countItem, countQty, countQty1, countQty2 As Double
    Private countItemR, countQtyR, countQty1R, countQty2R As Double

    ''' <summary>
    ''' These Short arrays are declared without a size, so they stay Nothing until ReDim or an
    ''' assignment gives them storage. Indexing them before that throws NullReferenceException.
    ''' </summary>
    Dim ftp_LabelColumn() As Short
    Dim ftp_LabelRow() As Short

    ''' <summary>
    ''' Declared As Object, so any value can be stored here, value types are boxed, and member calls
    ''' on it are resolved at run time.
    ''' </summary>
    Public LabelNo As Object
    Public LabelColNo As Object
    Public LabelRowNo As Short
    Dim x1 As Short
    Dim y1 As Short
    Dim x2 As Short
    Dim y2 As Short
    ''' <summary>
    ''' Short holds values from -32768 to 32767, and storing a larger value in it raises
    ''' OverflowException.
    ''' </summary>
    Dim LineSize As Short
    Dim R As Short
    Dim G As Short
    Dim B As Short

    Dim decim As Integer
    Public rowno As Integer
    Public QT As Integer

    ''' <summary>
    ''' Long is a 64-bit integer, so these page values go well beyond the Integer range.
    ''' </summary>
    Public PageNo As Long
    Public noOfPage As Long
    ''' <summary>
    ''' A private DataTable, separate from myDt and repDt, that starts as Nothing.
    ''' </summary>
    Private fdt As DataTable
End Class
