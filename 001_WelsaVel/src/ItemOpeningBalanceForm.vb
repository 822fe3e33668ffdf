' Partial Windows Forms class that declares the opening-balance form's controls and its working
' state, and handles construction and disposal. The constructor builds the controls, makes the
' form a child of the MainMdi window, and shows mainform.
Imports System.ComponentModel
Imports WelsaVel.item_module
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ItemOpeningBalanceForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtDateTo As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtDateFrom As System.Windows.Forms.MaskedTextBox
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker

    ''' <summary>
    ''' One ItemClass instance is created with each form and kept for its lifetime.
    ''' </summary>
    Dim MyItem As ItemClass = New ItemClass
    Dim X As Short
    Dim exportAs As String
    Dim MyLedgerId As String
    Dim MyLed_Index As Integer
    Dim colorMybaseBack As Color, colorMybaseLabelFore As Color, colorMybaseTextFore As Color, colorMybaseSelectedBack As Color, colorMybaseSelectedFore As Color
    Dim ColorMybaseSelectedForeDGV As Color

    Public myStore As String
    Public myStoreName As String
    Public myLoadRate As String
    Public meLoadAs As String
    Public meBalanceOnly As String
    Public myGroupCodeList As String
    Public myGroupNameList As String
    Public myItemListFor As String
    ''' <summary>
    ''' Starts False, so barcode-wise handling is off until a caller sets it.
    ''' </summary>
    Public meAsBarcodeWise As Boolean = False

    Dim fldName As String = String.Empty
    Dim myDt As DataTable
    Dim KeyPrint As Integer
    Dim rowPerPage As Integer, curPage As Integer, curRow As Integer
    Dim repDr As DataRow
    Dim carrDebit As Double, carrCredit As Double
    Dim repDs As DataSet, repDsL As DataSet
    Dim repDt As DataTable, repDa As OleDb.OleDbDataAdapter
    Dim ExcelFilename As String, PDFfileName As String
    Dim myDebit As Double, myCredit As Double
    ''' <summary>
    ''' Created empty up front, unlike myDt, which stays Nothing until assigned.
    ''' </summary>
    Dim BarcodeDt As New DataTable

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        ' Set after InitializeComponent so the controls exist before the form joins the MDI
        ' parent.
        MdiParent = My.Forms.MainMdi
        My.Forms.mainform.Show()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base Dispose still runs if disposing the components throws.
        Try
            ' Managed components are released only on an explicit Dispose, not during
            ' finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
