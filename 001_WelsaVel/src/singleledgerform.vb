' Declares the designer-side fields of a Windows form. They comprise a tooltip, three grid text
' columns, colours, caller and focus references, a date range, an OleDb connection, opening,
' debit, credit and balance totals with their type strings, party details, interest settings,
' paging counters, carried totals and an integer progress reporter. Fields marked Public can be
' set or read by other forms before or after this one is shown.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class singleledgerform
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Public, so code outside the form can reach the tooltip, while the Friend columns below are
    ''' visible only within the same assembly.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip

    ''' <summary>
    ''' WithEvents lets methods handle these columns' events through Handles clauses, and assigning
    ''' a new column to the field moves those handlers to it.
    ''' </summary>
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn

    ''' <summary>
    ''' Dim at class level makes this field and the other Dim fields below Private to the form.
    ''' </summary>
    Dim rowUndoId As Integer
    Dim colorMybaseBack As System.Drawing.Color
    Dim colorMybaseLabelFore As System.Drawing.Color
    Dim colorMybaseTextFore As System.Drawing.Color
    Dim colorMybaseSelectedBack As System.Drawing.Color
    Dim colorMybaseSelectedFore As System.Drawing.Color
    Dim ColorMybaseSelectedForeDGV As System.Drawing.Color
    Public meCallTo As Form
    Public meFocusTo As Object
    Public meLoadAs As String
    Public meLoadCount As Integer
    Public meDate_Month As String
    Public meAtLedger_Month As String
    Public meAt As String
    Public myFromDate As Date
    Public myToDate As Date
    Public LastCompid As String

    ''' <summary>
    ''' Public, so any holder of the form can replace this connection reference.
    ''' </summary>
    Public LastConn As OleDb.OleDbConnection

    Public myOpening As Double
    Public myDebit As Double
    Public myCredit As Double
    Public myBalance As Double
    Public Old_Opening As Double
    Public myOpType As String
    Public myBalType As String
    Public Old_Opntype As String

    Public myRecOpening As Double
    Public myRecDebit As Double
    Public myRecCredit As Double
    Public myRecBalance As Double
    Public myRecDebitCount As Double
    Public myRecCreditCount As Double
    Public myRecOpType As String
    Public myRecBalType As String
    Public myGene1 As String
    Public MyPartyCode As String
    Public MyPartyName As String
    Public MyPartyAdd As String
    Public MyPartyAdd2 As String
    Public MyPartyCity As String
    Public MyPartyPhone1 As String
    Public MyPartyPhone2 As String
    Public MyPartyPhone3 As String
    Public MyPartyPhone4 As String
    Public MyPartyTin As String
    Public MyPartyCont As String
    Public MyPartyUnder As String
    Public myPartyOrdno As String
    Public MyPartyState As String
    Public MyPartyPincode As String
    Private myPartyGSTIN As String
    Private myPartyGSTHead As String

    Public checkBook As String
    Public CheckType As String

    Private BAL As Double
    Private tbal As Double
    Private payStatus As String

    Private FromDate As String
    Private ToDate As String
    Private LoadChallan As String

    Public filtPartyCodeList As String

    Public filtGroupCodeList As String
    Private myStyle As String
    Private myItem As String
    Private myDt As DataTable

    Dim SearchCollumn As String

    Dim mydf As Date
    Dim mytodt As Date

    Dim myPdc As DataTable

    Public myInterestDateFrom As Date
    Public myInterestDateTo As Date
    Public myInterestRate As Double
    Public myInterestCreditDaysFromBill As String
    Public myInterestCreditDays As Double
    Public myInterestTDSrate As Double
    Public myInterestTDSinclusive As String

    ''' <summary>
    ''' Paging state is held in Integer counters plus the current DataRow, while rowCount is a
    ''' Double.
    ''' </summary>
    Private rowPerPage As Integer
    Private curPage As Integer
    Private totalPage As Integer
    Private curRow As Integer
    Private repDr As DataRow
    Private rowCount As Double

    Dim carrDebit As Double
    Dim carrCredit As Double
    Dim carrDebitLess As Double
    Dim carrCreditLess As Double
    Dim carrBalance As Double
    ''' <summary>
    ''' Progress(Of Integer) runs its handler on the synchronization context captured at
    ''' construction, so one built on the UI thread delivers background reports to the UI thread.
    ''' </summary>
    Dim myProgress As Progress(Of Integer)

End Class
