' Declares the form's designer controls and the fields that every method of this partial class
' shares. The controls include a masked text box paired with a date picker, a progress bar with
' three labels, a footer panel, text boxes and two grid columns. The fields cover colours,
' selection lists, report paging counters, OleDb data objects and running totals.
Imports WelsaVel.Common_Lib
Imports WelsaVel.Common_Lib.Library_Class
Imports WelsaVel.Common_Lib.My_Library_Class
Imports WelsaVel.Common_Lib.Voucher_Class
Imports WelsaVel.Common_Lib.CompClass
Imports WelsaVel.user_Authentication
Imports WelsaVel.Constant
Imports WelsaVel.Library_Class
Imports WelsaVel.Master_Class
Imports WelsaVel.Voucher_Class
Imports WelsaVel.item_module
Imports WelsaVel.Global_Base

Imports System.Data.OleDb

Imports System.Windows.Forms.DataVisualization.Charting

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class StockStatusForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods with a Handles clause bind to these controls' events. Assigning a
    ''' new instance to the field moves those handlers onto it.
    ''' </summary>
    Friend WithEvents txtUpToDate As System.Windows.Forms.MaskedTextBox
    Friend WithEvents calUpToDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents lblPer As System.Windows.Forms.Label
    Friend WithEvents lblCur As System.Windows.Forms.Label
    Friend WithEvents lblTot As System.Windows.Forms.Label
    Friend WithEvents panelGroupFooter As System.Windows.Forms.Panel
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtStockType As System.Windows.Forms.TextBox
    Friend WithEvents txtStockWithTax As System.Windows.Forms.TextBox
    Friend WithEvents txtStockValueOn As System.Windows.Forms.TextBox
    Friend WithEvents txtSeachMethod As System.Windows.Forms.TextBox
    Friend WithEvents NoEnterColumn1 As WelsaVel.NoEnterColumn
    Friend WithEvents NoEnterColumn2 As WelsaVel.NoEnterColumn
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TxtStockSign As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Color is a structure, so these colours hold Color.Empty until they are assigned.
    ''' </summary>
    Dim colorMybaseBack As Color
    Dim colorMybaseLabelFore As Color
    Dim colorMybaseTextFore As Color

    Dim colorMybaseSelectedBack As Color
    Dim ledgerloadtype As String
    Dim colorMybaseSelectedFore As Color
    Dim ColorMybaseSelectedForeDGV As Color

    ''' <summary>
    ''' These public strings can be set from outside the form, and each is Nothing until then.
    ''' </summary>
    Public myStore As String, myStoreName As String, myIndexOn As String
    Public meGroupWise As String
    Dim XX As Short
    Public myLoadList As String
    Public GroupCodeList As String, myGroupWiseCodeList As String
    Public myCategCodeList As String, myHsnCodeList As String
    Dim KeySave As Integer
    Dim AllItemIDX As Double
    Dim Rate As String
    Dim myInsertStockType As String
    Dim oldIndex As String


    ''' <summary>
    ''' The paging counters start at zero. Nothing here sets RowPerPage.
    ''' </summary>
    Dim TotalPage As Integer
    Dim RowPerPage As Integer
    Dim curPage As Integer
    Dim curRow As Integer
    ''' <summary>
    ''' Unassigned Date fields hold Date.MinValue.
    ''' </summary>
    Dim repDateFrom As Date, repDateTo As Date
    Dim repNoFrom As String, repNoTo As String
    Dim repNoFromTO As String, repItem As String, repStatus As String
    ''' <summary>
    ''' In VB.NET one As clause types every name in the list, so all three fields are String, not
    ''' Object.
    ''' </summary>
    Dim repOrder, repTotal, repFormat As String
    ''' <summary>
    ''' These data objects are declared without New, so each stays Nothing until code assigns it.
    ''' </summary>
    Dim repDs As DataSet
    Dim repDt As DataTable
    Dim repDa As OleDbDataAdapter
    Dim repDr As DataRow
    ''' <summary>
    ''' The single As Double applies to both subCash and SubCr, and every total here starts at 0.
    ''' </summary>
    Dim subCash, SubCr As Double, totCash As Double, totCr As Double
    Dim totGross As Double, totDisc As Double, totTax As Double
    Dim totOther, totRoff, totTotal As Double
    Public myGrpIndex As Integer

    Dim fldName As String

    Dim meBalanceOnly As String
    ''' <summary>
    ''' As a Double this total starts at 0, so any running sum needs no reset before its first use.
    ''' </summary>
    Dim totalValue As Double

End Class
