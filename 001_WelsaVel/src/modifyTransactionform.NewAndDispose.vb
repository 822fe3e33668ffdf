' Declares part of a form: its buttons, labels and selection panel, the state fields its other
' members use, a constructor and disposal. Creating the form builds its controls, makes it an MDI
' child of MainMdi and shows mainform. Dispose releases the component list before the base form
' cleans up.
Option Strict On

Partial Friend Class modifyTransactionform
    Inherits System.Windows.Forms.Form

    Public WithEvents btnCancel As WavesControlsLib.WavesButton
    Public WithEvents btnAccept As WavesControlsLib.WavesButton
    Public WithEvents Label24 As System.Windows.Forms.Label
    Public WithEvents Label23 As System.Windows.Forms.Label
    Public WithEvents Label18 As System.Windows.Forms.Label
    Public WithEvents panelSelectperiod As System.Windows.Forms.Panel
    Public WithEvents lblHeading As System.Windows.Forms.Label

    Public MySeries As New MultiSeriesModule.SeriesClass
    Public meWrongDate As Boolean = False
    Public meBillsNotHaveItems As Boolean = False
    Public MyItemCodeListReport As String = String.Empty
    Dim myFlag As Integer = 0
    Dim totCashB As Double = 0, totCreditB As Double = 0
    Dim orderBy As String = String.Empty
    Dim ExcelFileName As String = String.Empty
    Dim EntryByListEncrypted As String = String.Empty
    Dim EntryByList As String = String.Empty
    Dim noString As String = String.Empty
    Dim noStringPrint As String = String.Empty
    Dim countChallan As Double = 0.0
    ''' <summary>
    ''' Field initializers like this one run each time the form is constructed, before
    ''' InitializeComponent in the constructor body.
    ''' </summary>
    Dim ieConn As New OleDb.OleDbConnection
    Dim meAsEway As String = "eway"
    Dim EWayControl As New EWayBillUserControl()

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
        ' MainMdi must be an MDI container form, or Windows Forms rejects this assignment with an
        ' exception.
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is False on the finalizer path, where the component list is left alone.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Base disposal runs whether or not the components were released.
        MyBase.Dispose(Disposing)
    End Sub

    Dim UploadStatus_IEMS As Boolean = False


End Class
