' Windows Forms designer half of a form, declaring its labels, panels, grid, combo box and timer
' plus public fields that other code can set before or after showing it. Dispose releases the
' designer's component container and then the base form. The constructor builds the controls,
' makes the form a child of the MainMdi default instance and shows the mainform default instance.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class JobImportExportForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form's Dispose run even if disposing the container
        ' throws.
        Try
            ' When disposing is False (finalizer path), managed components are not touched, and
            ' the container can be Nothing if no component needed it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers in the other half of this class attach to these controls through
    ''' Handles clauses.
    ''' </summary>
    Friend WithEvents lblCommandInfo As System.Windows.Forms.Label
    Friend WithEvents panelModTop As System.Windows.Forms.Panel
    Friend WithEvents DGV As System.Windows.Forms.DataGridView
    Friend WithEvents panelSearch As System.Windows.Forms.Panel
    Friend WithEvents cmbFormatName As System.Windows.Forms.ComboBox
    Friend WithEvents panelLeft As System.Windows.Forms.Panel
    Friend WithEvents lblInfo4 As System.Windows.Forms.Label
    Friend WithEvents lblInfo3 As System.Windows.Forms.Label
    Friend WithEvents lblInfo2 As System.Windows.Forms.Label
    Friend WithEvents lblInfo1 As System.Windows.Forms.Label
    Friend WithEvents lblInfo4Hed As System.Windows.Forms.Label
    Friend WithEvents lblInfo3Hed As System.Windows.Forms.Label
    Friend WithEvents lblInfo2Hed As System.Windows.Forms.Label
    Friend WithEvents lblInfo1Hed As System.Windows.Forms.Label
    Friend WithEvents panelRight As System.Windows.Forms.Panel
    Friend WithEvents lblNetAmount As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents lblDelvDate As System.Windows.Forms.Label
    Friend WithEvents lblDueAmount As System.Windows.Forms.Label
    Friend WithEvents lblAdvAmount As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents panelButtons As System.Windows.Forms.Panel
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer

    ''' <summary>
    ''' These are Public so other forms can read or set them directly on the instance.
    ''' </summary>
    Public meLoadAs As String
    Public meLoadFrom As Form
    Public myDataType As String
    Public MyVoucherNo As Double
    Public myPartyMobileNo As String
    Public myPartyCode, myPartyName, myPartyCity, myPartyRate As String
    Public myPartyDisc1, myPartyDisc2, myPartyBDis1, myPartyBDis2 As Double
    Public myCustCode, myCustName, myCustMobile, myCustAdd As String
    Public myDoctCode As Double
    Public myIssueTime As String
    Public myEntryBy, myEntryDate As String
    Dim TX As Double

    Dim ckey, ikey As Short
    Dim colorMybaseBack As Color
    Dim colorMybaseFore As Color
    Dim colorMybaseSelectedBack As Color
    Dim colorMybaseSelectedFore As Color
    Dim ColorMybaseSelectedForeDGV As Color
    Dim myDt As DataTable
    Dim myIdt As DataTable
    Dim job As String
    Dim SearchIn As String

    ''' <summary>
    ''' Holds the moment the form instance was created until something reassigns it.
    ''' </summary>
    Private myLastTime As DateTime = Date.Now


    ''' <summary>
    ''' These table names start empty rather than Nothing.
    ''' </summary>
    Dim tableDisName As String = String.Empty
    Dim tableMdisName As String = String.Empty
    Dim tableVoucherName As String = String.Empty
    Dim tableLedgerName As String = String.Empty
    Dim tableItemsName As String = String.Empty

    Dim isDownLoaded As Boolean = False
    ''' <summary>
    ''' The connection is only declared here and is not created or opened.
    ''' </summary>
    Private ieConn As OleDb.OleDbConnection

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
        ' My.Forms returns each form's default instance and creates it on first access.
        MdiParent = My.Forms.MainMdi
        My.Forms.mainform.Show()
    End Sub
End Class
