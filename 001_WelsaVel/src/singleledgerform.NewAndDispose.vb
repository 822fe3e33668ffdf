' Holds the cleanup, the constructor and the shared form-level state of the single ledger window.
' Dispose frees the designer's component container before the base Dispose runs. The constructor
' builds the controls, attaches the form to MainMdi and shows mainform. The fields below keep the
' flags, indices and buffers that the form's other members share.
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports WavesWhatsApp
Imports System.Data.SqlClient
Imports CaldaTro
Partial Class singleledgerform
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Components are freed only on an explicit dispose, not on the finalizer path where
        ' Disposing is False.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer

    Public WithEvents frmBalance As Panel
    Public WithEvents frmREmark As Panel
    Public WithEvents frmType As Panel
    Public WithEvents frmCredit As Panel
    Public WithEvents frmDebit As Panel
    Public WithEvents lblPeriod As Label
    Public WithEvents lblLedgerAddress As Label
    Public WithEvents lblHedDebit As Label
    Public WithEvents lblHedNarration As Label
    Public WithEvents lblHedType As Label

    ''' <summary>
    ''' Declared with an upper bound of 9999, so it holds 10000 slots and any index above 9999
    ''' throws.
    ''' </summary>
    Dim rowUndo(9999) As String

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' MainMdi must already be an MDI container, or setting MdiParent throws.
        MdiParent = MainMdi
        Call mainform.Show()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Public meLoadAsReco As Boolean = False

    Public myOpeningText As String = String.Empty

    Dim ExcelFilename As String = String.Empty

    Public myPosFilt As String = String.Empty
    Private negative As Boolean = False

    Public LoadColor As Boolean = False

    Public meChanged As Boolean = False

    Dim DaysPanel As New Panel
    Dim MyInterestRec As Double = 0
    Dim MyInterestPay As Double = 0
    Dim MyMonthIndex As Integer = 0
    Dim MyDayIndex As Integer = 0
    Dim MyEntryIndex As Integer = 0

    Dim RecDateValidated As Boolean = False

    Dim billDt As New DataTable

    Dim myReportNo As String = String.Empty

    Dim ExcelReturnStatus As Boolean = True

    ''' <summary>
    ''' Starts at 1, so a print run defaults to one copy.
    ''' </summary>
    Dim PrintCopies As Integer = 1

End Class
