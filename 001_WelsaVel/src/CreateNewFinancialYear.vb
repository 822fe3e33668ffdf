' Designer-generated part of a form that declares its controls, two OLE DB connections and string
' and date fields. The constructor builds the controls, makes the form a child of the main MDI
' window and shows another form.
Imports System.Data.OleDb
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class CreateNewFinancialYear
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtDateTo As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lblDateFrom As System.Windows.Forms.Label
    Friend WithEvents lblNewDateTo As System.Windows.Forms.Label
    Friend WithEvents lblDateTo As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtPurOrder As System.Windows.Forms.TextBox
    Friend WithEvents txtSaleOrder As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnNo As System.Windows.Forms.Button
    Friend WithEvents btnYes As System.Windows.Forms.Button
    Friend WithEvents Panel1 As Panel

    ''' <summary>
    ''' Both connections are created empty with the form, with no connection string set, so one must
    ''' be assigned before either is opened.
    ''' </summary>
    Public NewConStr As New OleDbConnection
    Public oldCon As New OleDbConnection
    Public meLoadAs As String

    Private carryTo As String
    Private carryFrom As String
    ''' <summary>
    ''' Each of these four Date fields keeps Date's default value until assigned.
    ''' </summary>
    Private FromYearFromDate As Date
    Private FromYearToDate As Date
    Private ToYearFromDate As Date
    Private ToYearToDate As Date

    Private fromConnString As String

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
        ' Reading My.Forms.MainMdi creates that form's default instance if none exists yet.
        MdiParent = My.Forms.MainMdi
        ' Each construction of this form also shows the default mainform instance.
        My.Forms.mainform.Show()
    End Sub
End Class
