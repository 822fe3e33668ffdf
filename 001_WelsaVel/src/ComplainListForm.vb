' Designer-generated part of a form that declares its labels and working fields, builds its
' controls in the constructor, makes itself an MDI child of MainMdi and then shows mainform. On
' disposal it frees its component container.
Imports WelsaVel.WhatsApp
Imports System.Data.OleDb
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ComplainListForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally ensures MyBase.Dispose still runs even if disposing the component container
        ' throws.
        Try
            ' Components are released only on explicit disposal; when disposing is False, other
            ' managed objects must not be touched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblStatus As Label
    Friend WithEvents lblDateTime As Label

    Public meLoadAs As String
    Public meLoadFrom As String

    Dim myDt As DataTable
    Dim myVoucher As Double
    Dim myCodep As String
    Public myIndexOn As String
    Dim myDelTask As String
    Dim pend As String = "pending"
    Public myCityList As String
    Public myStateList As String
    Public myCountryList As String
    Public myDscList As String
    Public myQuery2 As String
    Public myQuery3 As String
    Dim rowPerPage As Integer
    Dim curPage As Integer
    Dim curRow As Double
    Private mePrint As String
    Private myReportType As String
    Private ExcelFilename As String
    Private dtPrint As Boolean
    Private repDt As DataTable
    Private phDt As DataTable

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        ' This is set after InitializeComponent, so the form's controls already exist when it
        ' joins the MDI parent.
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub
End Class
