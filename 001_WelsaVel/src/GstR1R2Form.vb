' Partial form class that holds working state in fields. It keeps several empty DataTables, five
' groups of Double totals suffixed A to E, further input and reverse totals, progress reporters,
' paging counters and file names. The constructor builds the designer controls, attaches the form
' to an MDI parent and shows another form. Dispose frees the designer component container.
Imports System.ComponentModel
Imports Newtonsoft

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class GstR1R2Form
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if disposing the component container throws.
        Try
            ' Components are released only on an explicit Dispose call, not when running from a
            ' finalizer.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public meLoadAs As String
    Public meLoadFrom As String
    Public meLoadUpTo As Date
    Public myFormName As String
    Public myMonth As Integer
    Public myYear As Integer
    Public myDateFrom As Date
    Public myDateTo As Date
    ''' <summary>
    ''' Each table is created with the form, so it is never Nothing but starts with no columns or
    ''' rows.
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
    ''' Every total starts at zero. Repeated Double additions can carry small binary rounding
    ''' errors.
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
    ''' Progress(Of T) posts its callbacks to the synchronization context captured when it is
    ''' constructed. These fields are Nothing until assigned.
    ''' </summary>
    Dim myProgress As Progress(Of Integer)
    Dim myMaxCount As Progress(Of Integer)

    Dim MyProgressName As Progress(Of String)
    ''' <summary>
    ''' Starts True, unlike the numeric fields.
    ''' </summary>
    Dim ExcelReturnStatus As Boolean = True

    Dim TotalPage As Integer
    Dim RowPerPage As Integer
    Dim curPage As Integer
    Dim curRow As Integer

    Dim ExcelFileName As String
    Dim JsonFileName As String
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        MdiParent = My.Forms.MainMdi
        ' MdiParent is set first. It raises an exception unless MainMdi is an MDI container.
        My.Forms.mainform.Show()
    End Sub

End Class
