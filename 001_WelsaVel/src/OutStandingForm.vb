' Designer half of a Windows Forms partial class: it releases designer components on disposal,
' keeps the form's state in class-level fields, and on construction builds the controls, joins
' MainMdi as an MDI child and shows mainform.
Imports WelsaVel.Utility
Imports WelsaVel.AppSettings
Imports WelsaVel.Common
Imports WelsaVel.DataGridHelper
Imports WelsaVel.FormHelper
Imports WelsaVel.SessionHelper
Imports WelsaVel.AppEnum
Imports System.Drawing.Drawing2D
Imports System.Web.Script.Serialization
Imports Newtonsoft.Json
Imports System.Runtime.InteropServices
Imports WelsaVel.OutStandingModels
Imports System.Net.WebRequestMethods
Imports System.Web.WebSockets

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class OutStandingForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Components are disposed only on an explicit Dispose call, and skipped when none were
        ' created, so a Nothing container raises no error.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Dim colorMybaseBack, colorMybaseLabelFore, colorMybaseTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore As Color
    Dim ColorMybaseSelectedForeDGV As Color
    Public meLoadAs As String
    Public meLoadFrom As Form
    Public meFocusTo As Object
    Public myChoice As String
    Public myPartyCodeList As String
    Public myAreaCodeList As String
    Public myRoutCodeList As String
    Public myMrId As String
    Public myWorkAsPenalty As String = String.Empty
    Public myPenalty As Double
    Public PDC As String
    Public myFromDate, myToDate As Date
    ''' <summary>
    ''' This table stays Nothing until assigned, unlike myDtPend and myDtPenalty, which exist as
    ''' empty tables from construction.
    ''' </summary>
    Dim myDt As DataTable
    Dim myDtPend As New DataTable
    Dim myDtPenalty As New DataTable
    Public ord As String
    Dim myFilterFrom As String = String.Empty
    Dim SqlFilter As String = String.Empty, SqlOrderBy As String = String.Empty
    Dim MyTotals As New TotalsClass
    Dim remk As String = String.Empty
    Dim myOrdno As String = String.Empty
    Dim MyOutList As List(Of DataClass)

#Region "Print Pagination and OutStanding Working Variables"
    ''' <summary>
    ''' These fields keep their values between method calls on one form instance; the numbers start
    ''' at zero and the row and table at Nothing.
    ''' </summary>
    Dim rowPerPage As Integer
    Dim curPage As Integer
    Dim curRow As Integer
    Dim repDr As DataRow
    Dim dt As DataTable
    Dim carrDebit As Double
    Dim carrCredit As Double
    Dim carrBalance As Double
#End Region

    Dim _selectedTotal As Double = 0
    Dim SelectedCount As Double = 0

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        ' Set after InitializeComponent, so the controls exist before the form becomes a child of
        ' MainMdi.
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

End Class
