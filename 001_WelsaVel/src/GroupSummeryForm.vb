' Designer-side part of a form that holds a footer panel, two date pickers and two masked date
' boxes, plus fields for opening, debit, credit and balance amounts, data tables and page and row
' counters; the constructor builds the controls, makes the form an MDI child of MainMdi and shows
' mainform, and Dispose releases the component container before the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class GroupSummeryForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents panelFooterTotals As System.Windows.Forms.Panel
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtDateTo As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtDateFrom As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lblBott As Label
    Friend WithEvents lblTop As Label

    Dim X As Short
    Dim ALTkey As Integer

    Public meLoadAs As String
    Public meLoadFrom As String

    Public myOrdno, myLedId As String

    Dim myColor As New ColorMenuModule.Colors

    Public myOpening, myDebit, myCredit, myBalance As Double

    Public myOpType, myBalType As String

    Public meHV As String
    Dim dateValidated As Boolean
    Dim dtGroup As DataTable, dtLed As DataTable

    Dim myPos As String
    Dim ExcelFilename As String
    Dim trialUptoDate As Date
    Dim rowPerPage As Integer
    Dim curPage As Integer
    Dim curRow As Integer
    Dim repDr As DataRow = Nothing
    Dim prnDt As DataTable
    Dim opDb, opCr, debit, credit, balDb, balCr As Double


    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.MdiParent = MainMdi
        ' Every construction of this form also shows mainform.
        mainform.Show()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes the base Form disposal run even if disposing the components throws.
        Try
            ' Components are released only on an explicit dispose (disposing True), and only when
            ' the container exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub


End Class
