' Declares the designer-generated half of a Windows Forms window: the header, search and footer
' panels, the grids and labels inside them, and the fields that hold its query, report, total and
' print state. No methods are declared here. Every control is Friend WithEvents, so any handler in
' the class that names a control in a Handles clause attaches automatically when that control is
' assigned. Public fields can be set from outside the form, and private ones are visible only
' inside the class.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports WelsaVel.EInvoiceAPI
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports NCalc
Imports System.Drawing.Printing
Imports System.Drawing.SystemIcons
Imports System.Web.Script.Serialization
Imports WelsaVel.WhatsApp

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MetreReadingModifyForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend lets other code in the same assembly reach these controls directly, not just this
    ''' form.
    ''' </summary>
    Friend WithEvents pbDetail As PictureBox
    Friend WithEvents pbReport As PictureBox
    Friend WithEvents pbPrint As PictureBox
    Friend WithEvents DateTimePicker2 As DateTimePicker
    Friend WithEvents DateTimePicker1 As DateTimePicker
    Friend WithEvents txtDateTo As MaskedTextBox
    Friend WithEvents txtDateFrom As MaskedTextBox
    Friend WithEvents lblTin As Label
    Friend WithEvents lblMR As Label
    Friend WithEvents lblState As Label
    ''' <summary>
    ''' Each row of this grid is laid out as a heading column, a colon column and a value column.
    ''' </summary>
    Friend WithEvents DGV_OTHER As DataGridView
    Friend WithEvents colHed As DataGridViewTextBoxColumn
    Friend WithEvents colColon As DataGridViewTextBoxColumn
    Friend WithEvents colValue As DataGridViewTextBoxColumn
    Friend WithEvents lblPrn As Label
    Friend WithEvents lblCancel As Label
    Friend WithEvents panelFooterRight As Panel
    ''' <summary>
    ''' Uses the same heading, colon and value column layout as DGV_OTHER.
    ''' </summary>
    Friend WithEvents DGV_TOTAL As DataGridView
    Friend WithEvents colTotHed As DataGridViewTextBoxColumn
    Friend WithEvents colTotColon As DataGridViewTextBoxColumn
    Friend WithEvents colTotValue As DataGridViewTextBoxColumn
    Friend WithEvents lblCity As Label
    Friend WithEvents panelHeader As Panel
    Friend WithEvents lblStatus As Label
    Friend WithEvents lblNumber As Label
    Friend WithEvents lblDate As Label
    Friend WithEvents lblPartyName As Label
    Friend WithEvents lblAmount As Label
    Friend WithEvents panelSearch As Panel
    Friend WithEvents DGV As DataGridView
    Friend WithEvents tabParty As TabPage
    Friend WithEvents panelFooterLeft As Panel
    Friend WithEvents TabControl1 As TabControl

    ''' <summary>
    ''' meFocusTo is typed Object, so any control or value can be stored in it and member calls on
    ''' it are late-bound.
    ''' </summary>
    Public meLoadAs As String, meFocusTo As Object, meLoadFrom As String
    Public meLoadFromForm As Form
    Public meLoadFromIndex As Integer
    Public myOrderNumberTrack As String
    ''' <summary>
    ''' Both dates stay at Date's minimum value until they are assigned.
    ''' </summary>
    Public modDateFrom, modDateTo As Date
    Public meChallan As Boolean
    Public mySeries As String
    Public mySearchVariable As String
    Public MyLedgerId As String
    ''' <summary>
    ''' Code lists are held as single strings rather than collections.
    ''' </summary>
    Public myPartyCodeList, myCityCodeList, myAreaCodeList, myRoutCodeList, myMrCodeList As String
    Public myPartyCodeListReport, myCityCodeListReport, myAreaCodeListReport, myRoutCodeListReport, myMrCodeListReport, myGroupCodeListReport As String
    Public LoadChallanPA As String


    Dim KeySave As Integer
    Dim ChallanAll As String
    Dim colorMybaseBack As System.Drawing.Color
    Dim colorMybaseLabelFore As System.Drawing.Color
    Dim colorMybaseTextFore As System.Drawing.Color
    Dim colorMybaseSelectedBack As System.Drawing.Color
    Dim colorMybaseSelectedFore As System.Drawing.Color
    Dim ColorMybaseSelectedForeDGV As System.Drawing.Color
    Dim dateValidated As Boolean

    Dim myDt As DataTable
    Dim labelFormatString As String
    Dim formatString As String
    Dim vcnname, datename As String
    Dim TotalPage, RowPerPage, curPage, curRow As Integer

    Public repParty As String
    Public repCity As String
    ''' <summary>
    ''' The report range is private, unlike modDateFrom and modDateTo, which callers can set.
    ''' </summary>
    Dim repDateFrom, repDateTo As Date
    Dim repNoFrom, repNoTo, repNoFromTO, filtNoFromTo As String
    Dim repItem As String
    Dim repStatus As String
    Dim repOrder, repTotal, repFormat As String
    Dim repDs As DataSet
    Dim repDt As DataTable
    ''' <summary>
    ''' Fills repDs or repDt through an OLE DB connection.
    ''' </summary>
    Dim repDa As OleDbDataAdapter
    Dim repDr As DataRow


    ''' <summary>
    ''' Doubles start at zero, so any running totals must be reset before a new pass.
    ''' </summary>
    Dim subCash, SubCr As Double
    Dim totCash, totCr, totCard1Net, totCard2Net, totChequeNet, totGross, totDisc, totTax, totOther, totRoff, totTotal As Double


    Dim lenOfNo, pos, poe As Integer
    Dim lng As Integer
    Dim countBill As Double
    Dim countItem As Double
    Dim countQty As Double
    Dim countQty1 As Double
    Dim countQty2 As Double
    Dim countItemR As Double
    Dim countQtyR As Double
    Dim countQty1R As Double
    Dim countQty2R As Double

    ''' <summary>
    ''' These arrays are Nothing until they are dimensioned, and indexing them before then throws.
    ''' </summary>
    Dim ftp_LabelColumn() As Short
    Dim ftp_LabelRow() As Short
    Public LabelNo, LabelColNo As Object
    Public LabelRowNo As Short
    ''' <summary>
    ''' Short holds only -32768 to 32767, so larger coordinates or sizes overflow.
    ''' </summary>
    Dim x1, y1, x2, y2, LineSize As Short
    Dim R, G, B As Short
    Dim decim As Integer
    Public rowno, QT As Integer
    Public PageNo, noOfPage As Long

    ''' <summary>
    ''' These fields are private, so only code inside this class can reach them.
    ''' </summary>
    Private fdt As DataTable
    Private eDGV As DataGridView
    Private ePanel As Panel

End Class
