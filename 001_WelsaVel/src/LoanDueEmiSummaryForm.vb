' Designer-side partial of a WinForms form: it declares the form's colour, caller, filter,
' data-table, paging, running-total and background-worker fields, and its constructor builds the
' controls, attaches the form to My.Forms.MainMdi as an MDI child and shows My.Forms.mainform.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class LoanDueEmiSummaryForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private colorMybaseBack, colorMybaseLabelFore, colorMybaseTextFore As Color
    Private colorMybaseSelectedBack, colorMybaseSelectedFore, ColorMybaseSelectedForeDGV As Color
    Public meLoadAs, ord As String, meLoadFrom As Form
    Public meFocusTo As Object
    Public myChoice, myPartyCodeList, myAreaCodeList, myRoutCodeList, myMrId As String
    Public myWorkAsPenalty As String = String.Empty
    Public myPenalty As Double
    Public PDC As String
    Public myFromDate, myToDate As Date
    Dim myDt As DataTable
    ''' <summary>
    ''' These two tables are created with the form, so they are never Nothing, while myDt and dt
    ''' start as Nothing.
    ''' </summary>
    Dim myDtPend As New DataTable
    Dim myDtPenalty As New DataTable
    Dim myFilterFrom As String = String.Empty
    Dim SqlFilter As String = String.Empty
    Dim SqlOrderBy As String = String.Empty
    Private rowPerPage As Integer
    Private curPage As Integer
    Private curRow As Integer
    Dim repDr As DataRow
    Dim dt As DataTable
    Private carrDebit, carrCredit, carrBalance As Double
    Dim ExcelFilename As String
    Dim myBg As New System.ComponentModel.BackgroundWorker

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
        ' This throws an ArgumentException unless MainMdi is an MDI container.
        MdiParent = My.Forms.MainMdi
        ' Accessing the My.Forms default instance creates mainform if needed, so each new instance
        ' of this form also shows it.
        My.Forms.mainform.Show()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Dispose run even if disposing the components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
