' Declares the controls and form-level state of a Windows Forms form, as a partial class marked as
' designer-generated. It holds only field declarations and no logic. No field has an initializer,
' so each one starts at its type's default value: Nothing for objects, arrays and strings, zero
' for numbers, False for Booleans and Date.MinValue for dates.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FacultyPayrolListForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring the controls WithEvents allows event handlers to bind to them with Handles
    ''' clauses. Friend access makes them reachable anywhere in the same assembly.
    ''' </summary>
    Friend WithEvents txtDateTo As MaskedTextBox
    Friend WithEvents txtDateFrom As MaskedTextBox
    Friend WithEvents txtItemsReport As TextBox
    Friend WithEvents panelControlReport As Panel
    Friend WithEvents Label12 As Label
    Friend WithEvents txtFormatReport As TextBox
    Friend WithEvents txtRepDateTo As MaskedTextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents txtRepDateFrom As MaskedTextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents btnExportReport As Button
    Friend WithEvents btnCancelReort As Button
    Friend WithEvents btnPreviewReport As Button
    Friend WithEvents lblTotUnits As Label
    Friend WithEvents lblTotAmount As Label

    ''' <summary>
    ''' These Public fields can be set by any caller that holds a reference to the form, for example
    ''' before the form is shown.
    ''' </summary>
    Public meLoadAs As String
    Public meFocusTo As Object
    Public meLoadFrom As String
    ''' <summary>
    ''' Until they are assigned, both dates are Date.MinValue. Comparisons made before assignment
    ''' would therefore see the earliest possible date.
    ''' </summary>
    Public modDateFrom As Date
    Public modDateTo As Date
    Public meChallan As Boolean

    Public mySeries As String

    Public mySearchVariable As String

    Public myPartyCodeList As String
    Public myCityCodeList As String
    Public myAreaCodeList As String
    Public myRoutCodeList As String
    Public myMrCodeList As String

    Public myPartyCodeListReport As String
    Public myCityCodeListReport As String
    Public myAreaCodeListReport As String
    Public myRoutCodeListReport As String
    Public myMrCodeListReport As String

    Public LoadChallanPA As String


    ''' <summary>
    ''' These Dim fields are Private by default in a class, so only this class can read or change
    ''' them.
    ''' </summary>
    Dim KeySave As Integer
    Dim ChallanAll As String

    Dim colorMybaseBack As Color
    Dim colorMybaseLabelFore As Color
    Dim colorMybaseTextFore As Color
    Dim colorMybaseSelectedBack As Color
    Dim colorMybaseSelectedFore As Color
    Dim ColorMybaseSelectedForeDGV As Color

    Dim dateValidated As Boolean

    Dim myDt As DataTable
    Dim myVoucher As Double

    Dim TotalPage As Integer
    Dim RowPerPage As Integer
    Dim curPage As Integer
    Dim curRow As Integer

    Public repParty As String
    Public repCity As String
    Dim repDateFrom As DateTime
    Dim repDateTo As DateTime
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
    ''' The reporting data objects start as Nothing. Each must be created or assigned before any of
    ''' its members is used.
    ''' </summary>
    Dim repDs As DataSet
    Dim repDt As DataTable
    Dim repDa As OleDb.OleDbDataAdapter
    Dim repDr As DataRow

    ''' <summary>
    ''' These Double totals start at zero, so they begin as empty running sums.
    ''' </summary>
    Dim subCash As Double
    Dim SubCr As Double
    Dim totCash As Double
    Dim totCr As Double
    Dim totGross As Double
    Dim totDisc As Double
    Dim totTax As Double
    Dim totOther As Double
    Dim totRoff As Double
    Dim totTotal As Double

    Dim lenOfNo As Integer
    Dim pos As Integer
    Dim poe As Integer
    Dim noString As String

    Dim noStringPrint As String
    Dim lng As Integer

    Dim countBill As Double
    Dim countItem As Double
    Dim countQty As Double


    ''' <summary>
    ''' These arrays are declared without bounds and stay Nothing until ReDim gives them a size.
    ''' </summary>
    Dim ftp_LabelColumn() As Short
    Dim ftp_LabelRow() As Short
    Public LabelRowNo As Short
    Dim x1 As Short
    Dim y1 As Short
    Dim x2 As Short
    Dim y2 As Short
    Dim LineSize As Short
    Dim R As Short
    Dim G As Short
    Dim B As Short


    Dim decim As Integer
    Public rowno As Integer
    Public QT As Integer

    ''' <summary>
    ''' Long is 64-bit, so these page counters can hold far larger values than the Integer counters
    ''' declared above.
    ''' </summary>
    Public PageNo As Long
    Public noOfPage As Long
    Dim fdt As DataTable


End Class
