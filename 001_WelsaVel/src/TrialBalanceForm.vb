' Declares the trial balance form's filter, print, export and navigation controls, together with
' fields for ledger totals, opening balance and row and page counters that start at zero. The
' constructor builds the controls, attaches the form to MainMdi as its MDI child and shows
' mainform.
Imports System.Data.SqlClient
Imports System.Math
Imports System.Drawing.Printing

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class TrialBalanceForm
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base form still releases its handle even if disposing the
        ' component container throws.
        Try
            ' The container is freed only on an explicit Dispose, and only when one was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
    Friend WithEvents btnCancelPrint As Button
    Friend WithEvents btnView As Button
    Friend WithEvents btnExcel As Button
    Friend WithEvents btnPrint As Button
    Friend WithEvents lblBott As Label
    Friend WithEvents lblTop As Label
    Friend WithEvents pbReturn As PictureBox
    Friend WithEvents DateTimePicker3 As DateTimePicker
    Friend WithEvents DateTimePicker4 As DateTimePicker
    Friend WithEvents txtFiltTo As MaskedTextBox
    Friend WithEvents txtFiltFrom As MaskedTextBox

    Dim X As Short
    Dim ALTkey As Integer
    Dim ALTkey2 As Integer
    Public meLoadAs As String
    Public meLoadFrom As String
    Public myOrdno As String
    Public myLedId As String
    Dim myColor As New ColorMenuModule.Colors
    Public myOpening As Double
    Public myDebit As Double
    Public myCredit As Double
    Public myBalance As Double
    Public myOpType As String
    Public myBalType As String
    Public meHV As String
    Dim dateValidated As Boolean
    Dim dtGroup As DataTable
    Dim dtGroupDetail As DataTable
    Dim dtLed As DataTable
    Public myPos As String
    Private ExcelFilename As String
    Private trialUptoDate As Date
    Private myDateUpTo As Date
    Private dsDt As New DataSet
    Private Old_Opening As Double = 0.0
    Private Old_Opntype As String = String.Empty
    Private BAL As Double = 0
    ''' <summary>
    ''' These counters have no initializer, so they begin at zero.
    ''' </summary>
    Private rowPerPage As Integer
    Private curPage As Integer
    Private curRow As Integer
    Private repDr As DataRow
    Private prnDt As DataTable
    Private opDb, opCr, debit, credit, balDb, balCr As Double

    Public Sub New()
        InitializeComponent()
        MdiParent = MainMdi
        mainform.Show()
    End Sub

End Class
