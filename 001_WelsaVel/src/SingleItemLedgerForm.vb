' Builds a Windows Forms form with a custom disposal step and a set of public fields that other
' code can set, plus private working fields for totals and state. The constructor builds the
' designer controls, makes the form an MDI child of MainMdi, then shows mainform.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SingleItemLedgerForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container only needs disposing on an explicit Dispose call, when disposing is
            ' True, and only if the designer created it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' In Finally so base form cleanup still runs if disposing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Form-level Double fields, so both start at 0.
    ''' </summary>
    Dim BAL As Double, tbal As Double
    Dim payStatus As String
    Public meLoadFrom As String
    Public meFocusTo As Object
    Public myFromDate As Date
    Public myToDate As Date
    Public myFromDateMonthly As Date
    Public myToDateMonthly As Date
    Public myFromDateDaily As Date
    Public myToDateDaily As Date
    Public myStore As String
    Public myStoreName As String
    ''' <summary>
    ''' Held as a Double, so item codes are numeric.
    ''' </summary>
    Public myItemCode As Double
    Public myItemName As String
    Public myItemPack As Double
    Public myPartyCodeListReport As String
    Public myCityCodeListReport As String
    Public myAreaCodeListReport As String
    Public myRoutCodeListReport As String
    Public myMrCodeListReport As String
    Public myGroupCodeListReport As String
    Public myVoucherList As String
    Public myBatch As String
    Public mySph As String
    Public myCyl As String
    Public myAxis As String
    Public myAdd As String
    Public myBatchSearch As String
    Public mySearchVariable As String
    Dim fldName As String
    Public myTranType As String
    Public myPartyCode As String
    Public meLoadForParty As String
    Public myReportForSalePurchase As String

    ''' <summary>
    ''' The only field here given a starting value.
    ''' </summary>
    Private free As String = "merge"
    Private myOpe As Double
    Private myLevel As Integer

    Public LoadChallan As String
    Private myDt As DataTable
    Private silItemIndex As Double
    Private silEntryIndex As Double
    Private dateValidated As Boolean
    Private TotalPage As Integer
    Private RowPerPage As Integer
    Private curPage As Integer
    Private curRow As Integer
    Private repDt As DataTable
    Private recQtot As Double, isuQtot As Double, balVtot As Double, balQtot As Double
    Private purch As Double, purretu As Double, netpur As Double
    Private sales As Double, salretu As Double, netsale As Double

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.MdiParent = MainMdi

        ' The constructor shows mainform but not this form, so the caller must still show it.
        mainform.Show()

    End Sub

End Class
