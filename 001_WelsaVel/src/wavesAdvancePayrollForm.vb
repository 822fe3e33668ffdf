' A designer-generated partial form that declares its controls, releases its component container
' on disposal, and holds form-wide state. That state includes data tables for employee,
' attendance, salary and holiday data, fonts and page counters, and an import format table, string
' and dictionary. Construction builds the controls first, then places the form inside the main MDI
' window and shows a second form.
Imports System.Net.Mail
Imports MaterialSkin
Imports MaterialSkin.Controls
Imports WavesControlsLib

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class wavesAdvancePayrollForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base Dispose always runs, even if disposing the
        ' component container throws.
        Try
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
    ''' WithEvents lets Handles clauses elsewhere in the partial class bind to these controls'
    ''' events.
    ''' </summary>
    Friend WithEvents txtHMin As System.Windows.Forms.MaskedTextBox
    Friend WithEvents panelImportDayWise As System.Windows.Forms.Panel
    Friend WithEvents txtFormat As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnImportDayWise As Button
    Friend WithEvents btnImportDayWiseCancel As Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents panelMain As System.Windows.Forms.Panel
    Friend WithEvents panelShadow As System.Windows.Forms.Panel

#Region " declaration "
    Dim emp_name As String
    Dim emp_code As String
    Dim s2 As String
    Dim off_day As String
    Dim old_hld As String
    Dim dt_emp_Data As New DataTable
    Dim dt_emp_attend As New DataTable
    Dim dt_attend As New DataTable
    Dim dt_sal As New DataTable

    Dim dt_Hld_Data As New DataTable
    Dim dtEmpSalMst As DataTable
    Dim dtSalTemplate As DataTable
    Dim dtSalTemplateGrp As DataTable
    Dim no_ofDay As Integer

    Dim flag As Boolean
    Dim fnt As Font
    Dim fnt_small As Font
    Dim tot_page As Double
    Dim current_page As Double
    Dim current_row As Double

    Private impFormatDt As New DataTable()
    Dim txtFormatString As String = String.Empty
    Dim arr As New Dictionary(Of String, String)
#End Region

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        ' MainMdi must be an MDI container, or this assignment throws.
        MdiParent = My.Forms.MainMdi
        My.Forms.mainform.Show()
    End Sub
End Class
