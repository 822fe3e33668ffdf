' Declares a Windows Forms form class: its designer-managed controls, DataTables for employee,
' attendance, holiday and salary data, print paging counters, and an import format string with a
' string-to-string dictionary. The constructor builds the controls, attaches the form to MainMdi
' as its MDI parent, and shows mainform. Dispose releases the designer's component container
' before the base form disposes itself.
Imports System.Data.SqlClient
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class waves_payroll
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls' events.
    ''' </summary>
    Friend WithEvents btnImportDayWiseCancel As System.Windows.Forms.Button
    Friend WithEvents txtFormat As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtLMin As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtHMin As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmbDept As System.Windows.Forms.ComboBox
    Friend WithEvents btnCreateVoucehr As Button
    Friend WithEvents DomainUpDown1 As DomainUpDown
    Friend WithEvents btnRemImport As System.Windows.Forms.Button
    Friend WithEvents BtnDesignation As Button
    Friend WithEvents BtnArea As Button
    Friend WithEvents BtnCity As Button
    Friend WithEvents BtnBankExport As Button

    ''' <summary>
    ''' These lists start as empty strings, not Nothing.
    ''' </summary>
    Public MyCityList As String = String.Empty
    Public MyAreaList As String = String.Empty
    Public MyDesignationList As String = String.Empty
    Private emp_name As String
    Private emp_code As String
    Private s2 As String
    Private off_day As String
    Private old_hld As String

    ''' <summary>
    ''' Each form instance creates its own empty tables, so code can use them before any data is
    ''' loaded.
    ''' </summary>
    Private dt_emp_Data As New DataTable
    Private dt_emp_attend As New DataTable
    Private dt_attend As New DataTable
    Private dt_sal As New DataTable
    Private dt_Hld_Data As New DataTable
    Private dt_hld As New DataTable

    'for print purpose
    Private no_ofDay As Integer
    Private flag As Boolean

    Private fnt As Font
    Private fnt_small As Font
    ''' <summary>
    ''' Page and row counters for printing are held as Double.
    ''' </summary>
    Private tot_page As Double
    Private current_page As Double
    Private current_row As Double

    Private impFormatDt As New DataTable
    Private txtFormatString As String = String.Empty
    Private arr As New Dictionary(Of String, String)
    Private filename As String

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.MdiParent = MainMdi
        ' This runs in the constructor, so creating this form also shows mainform.
        mainform.Show()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Dispose run even if disposing the components throws.
        Try
            ' When disposing is False, only the base runs and components is not touched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
