' Holds the form's state as fields: public strings that other code can set, plus private counters,
' running totals and page position. The constructor builds the designer controls, attaches the
' form to the main MDI window and shows a second form. Dispose releases the designer's component
' container, then calls the base Form.
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices.Marshal
Imports OfficeOpenXml
Imports OfficeOpenXml.Style

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class DailyGroupReportForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public myReportFor As String
    Public myReportType As String

    Public mySeries As String

    Public myMrCodeList As String
    Public myMrName As String
    Public myMrCity As String

    Public myAreaCodeList As String
    Public myRoutCodeList As String

    Public myPartyId As String
    Public myPartyName As String
    Public myPartyCity As String

    Public myGroupCode As String
    Public myGroupName As String

    Public myProductCode As String
    Public myProductName As String
    ''' <summary>
    ''' These two start at 1, unlike the other numeric fields, which start at 0.
    ''' </summary>
    Dim slMulti As Integer = 1
    Dim prMulti As Integer = 1
    Dim ExcelFilename As String

    Dim repDateFrom As Date
    Dim repDateTo As Date
    Dim repArea As String
    Dim repRout As String
    Dim repOperator As String
    Dim repDt As DataTable
    Dim repDr As DataRow
    Dim rowPerPage As Integer

    Public curPage As Integer
    Public curRow As Double

    Dim totCash As Double
    Dim totCr As Double
    Dim subCash As Double
    Dim subCr As Double
    Dim repTotal As Double
    Dim totCashA As Double
    Dim totCashQ As Double
    Dim totCreditA As Double
    Dim totCreditQ As Double

    Dim totQt As Double
    Dim totFr As Double

    Dim totRecord As Double

    Dim mePrint As String
    Dim Sale As Double = 0
    Dim Retu As Double = 0
    Dim totSale As Double = 0
    Dim totRetu As Double = 0

    Dim qty As Double = 0
    Dim totqty As Double = 0

    Dim rateName As String = String.Empty

    Dim mySubGroupReportLevel As Int32 = 0

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        ' My.Forms creates the default MainMdi instance on first access, so the form is attached
        ' to that shared window.
        MdiParent = My.Forms.MainMdi
        My.Forms.mainform.Show()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' components is Nothing when the designer added none. Managed components are freed only on
        ' explicit disposal, not from the finalizer path.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' This runs on both paths so the base Form always releases its own resources.
        MyBase.Dispose(Disposing)
    End Sub

End Class
