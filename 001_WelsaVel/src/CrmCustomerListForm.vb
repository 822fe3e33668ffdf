' Holds the designer-side declarations of a Windows form: label fields for detail values and their
' headings, an optical tab with a power header panel and grid, and paging, sorting, filtering and
' print state fields. The constructor builds the controls, then attaches the form as an MDI child
' of MainMdi and shows mainform. Dispose releases the designer container before the base form
' cleans up.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Math
Imports WelsaVel.Utility

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class CrmCustomerListForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls; InitializeComponent assigns them, so
    ''' they stay Nothing until the constructor has called it.
    ''' </summary>
    Friend WithEvents lblCount As Label
    Friend WithEvents lblEmail As Label
    Friend WithEvents lblHedEmail As Label
    Friend WithEvents lblDOB As Label
    Friend WithEvents lblQuery3 As Label
    Friend WithEvents lblQuery2 As Label
    Friend WithEvents lblQuery1 As Label
    Friend WithEvents lblDateAdd As Label
    Friend WithEvents lblStatus As Label
    Friend WithEvents lblAnnDate As Label
    Friend WithEvents lblMarStat As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents lblHedDesc As Label
    Friend WithEvents lblHedPhone As Label
    Friend WithEvents lblHedAnnDate As Label
    Friend WithEvents lblHedMarStat As Label
    Friend WithEvents lblPhone As Label
    Friend WithEvents lblHedDOB As Label
    Friend WithEvents lblCountry As Label
    Friend WithEvents lblState As Label
    Friend WithEvents lblHedCountry As Label
    Friend WithEvents lblAdd2 As Label
    Friend WithEvents lblHedState As Label
    Friend WithEvents lblAdd1 As Label
    Friend WithEvents lblHedStatus As Label
    Friend WithEvents lblHedDateAdd As Label
    Friend WithEvents lblHedAdd2 As Label
    Friend WithEvents lblHedAdd1 As Label
    Friend WithEvents tabOptical As TabPage
    Friend WithEvents panelPowerHeader As Panel
    Friend WithEvents lblPEye As Label
    Friend WithEvents lblPDate As Label
    Friend WithEvents lblPVision As Label
    Friend WithEvents lblPAdd As Label
    Friend WithEvents lblPAxis As Label
    Friend WithEvents lblPCyl As Label
    Friend WithEvents lblPSrno As Label
    Friend WithEvents lblPSph As Label
    Friend WithEvents DGV_Power As DataGridView
    Friend WithEvents Label19 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents PbWhatsApp As PictureBox
    Friend WithEvents LblPRemark As Label

    ''' <summary>
    ''' Public fields can be set by whoever opens the form before it is shown, while the Dim fields
    ''' below stay private to this class.
    ''' </summary>
    Public meLoadAs As String
    Public meLoadFrom As String
    Dim myDt As DataTable
    Public myIndexOn As String
    Dim myDelTask As String
    Public myCityList As String
    Public myStateList As String
    Public myCountryList As String
    Public myDscList As String
    Public myQuery2 As String
    Public myQuery3 As String

    Dim SqlOrder As String = String.Empty

    Dim SqlFilter As String = String.Empty

    Dim rowPerPage As Integer
    Dim curPage As Integer
    Dim curRow As Double
    Dim mePrint As String

    Dim myReportType As String
    Dim ExcelFilename As String
    Dim dtPrint As Boolean
    Dim repDt As DataTable
    Dim phDt As DataTable

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
        ' Setting MdiParent throws unless MainMdi has IsMdiContainer set, so this line depends on
        ' how that form is configured.
        MdiParent = My.Forms.MainMdi
        ' My.Forms.mainform returns the default instance, creating it on first access, so every
        ' construction of this form also shows that form.
        My.Forms.mainform.Show()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' When disposing is False the call comes from the finalizer, and managed components
            ' must not be touched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placing this in Finally makes the base form release its handle even if
            ' components.Dispose throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
