' Windows Forms form declaration that holds public fields for outside code to set or read, along
' with private tables, running Double totals and paging counters. The constructor builds the
' designer controls, places the form inside MainMdi and also shows mainform. Dispose releases the
' designer's component container before the base form cleans up.
Imports Newtonsoft.Json, System.Net.Http, Newtonsoft.Json.Linq
Imports CaldaTro

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class TdsTcsForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public meLoadAs As String
    Public meLoadFrom As String
    Public meLoadUpTo As Date
    Public myFormName As String
    Public myLedgerCode As String
    Public myLedgerName As String
    Public myLedgerOrdno As String
    Public myMonth As Integer
    Public myYear As Integer
    Public myDateFrom As Date
    Public myDateTo As Date
    ''' <summary>
    ''' Each DataTable is created together with the form and stays empty, with no columns, until
    ''' other code fills it.
    ''' </summary>
    Dim dtB2B As New DataTable
    Dim dtB2BAcc As New DataTable
    Dim dtCDNRs As New DataTable
    Dim dtEXMP As New DataTable
    Dim dtHsn As New DataTable
    Dim dtHsnA As New DataTable
    Dim dtDocs As New DataTable
    Dim dtDocsA As New DataTable
    ''' <summary>
    ''' Groups A to E each hold the same five totals, all starting at zero. As form fields, they
    ''' keep their values across calls until something resets them.
    ''' </summary>
    Dim taxableA As Double = 0
    Dim IgstA As Double = 0
    Dim CgstA As Double = 0
    Dim SgstA As Double = 0
    Dim CessA As Double = 0

    Dim taxableB As Double = 0
    Dim IgstB As Double = 0
    Dim CgstB As Double = 0
    Dim SgstB As Double = 0
    Dim CessB As Double = 0

    Dim taxableC As Double = 0
    Dim IgstC As Double = 0
    Dim CgstC As Double = 0
    Dim SgstC As Double = 0
    Dim CessC As Double = 0

    Dim taxableD As Double = 0
    Dim IgstD As Double = 0
    Dim CgstD As Double = 0
    Dim SgstD As Double = 0
    Dim CessD As Double = 0

    Dim taxableE As Double = 0
    Dim IgstE As Double = 0
    Dim CgstE As Double = 0
    Dim SgstE As Double = 0
    Dim CessE As Double = 0

    Dim inpIgst As Double = 0
    Dim inpCgst As Double = 0
    Dim inpSgst As Double = 0
    Dim inpCess As Double = 0

    Dim RevIgst As Double = 0
    Dim RevCgst As Double = 0
    Dim RevSgst As Double = 0
    Dim RevCess As Double = 0

    Dim purExmpInter As Double = 0
    Dim purExmpIntra As Double = 0
    ''' <summary>
    ''' These paging counters start at zero, the Integer default, so they have no meaning until they
    ''' are set.
    ''' </summary>
    Dim TotalPage As Integer
    Dim RowPerPage As Integer
    Dim curPage As Integer
    Dim curRow As Integer
    Dim ExcelFileName As String

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.MdiParent = MainMdi
        ' Each new instance calls Show on mainform, so creating this form also shows that one.
        mainform.Show()

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even if disposing the components throws.
        ' The check for Nothing covers a form that has no container components.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
