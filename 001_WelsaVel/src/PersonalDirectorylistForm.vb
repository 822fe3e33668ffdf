' Partial form class that declares the personal directory list window's controls and the state
' fields its other code uses, makes each new instance a child of MainMdi, and releases its
' component container on disposal.
Imports System.ComponentModel
Imports System.Timers

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class PersonalDirectoryListForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers attach to these controls through Handles clauses.
    ''' </summary>
    Friend WithEvents panelHeader As Panel
    Friend WithEvents lblFName As Label
    Friend WithEvents lblName As Label
    Friend WithEvents panelDGV As Panel
    Friend WithEvents DGV As DataGridView
    Friend WithEvents panelFooter As Panel
    Friend WithEvents btnDeleteNo As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents btnDeleteYes As Button
    Friend WithEvents panelDelete As Panel
    Friend WithEvents panelBarcodePrint As Panel
    Friend WithEvents txtDatePrint As MaskedTextBox
    Friend WithEvents Label52 As Label
    Friend WithEvents txtFormat As TextBox
    Friend WithEvents txtPrint As TextBox
    Friend WithEvents txtLabelRemark As TextBox
    Friend WithEvents Label16 As Label
    Friend WithEvents Label54 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents txtLabelNo As TextBox
    Friend WithEvents Label60 As Label
    Friend WithEvents Label61 As Label
    Friend WithEvents btnQuit As Button
    Friend WithEvents btnPrintNo As Button
    Friend WithEvents btnView As Button
    Friend WithEvents btnPrint As Button

    ''' <summary>
    ''' These fields are Public, so code outside the form can set them, for example before it is
    ''' shown.
    ''' </summary>
    Public meLoadAs As String
    Public meLoadFrom As String
    Dim myDt As DataTable
    Public myIndexOn As String
    Dim myDelTask As String
    Public myPostList As String
    Public myTehSilList As String
    Public myCityList As String
    Public myStateList As String
    Public myCountryList As String
    Public myDscList As String
    Public myQuery2 As String
    Public myQuery3 As String
    Public myGroupCode As Double
    Public myGroupMember As String

    Dim colorMybaseBack As Color
    Dim colorMybaseLabelFore As Color
    Dim colorMybaseTextFore As Color
    Dim colorMybaseSelectedBack As Color
    Dim colorMybaseSelectedFore As Color
    Dim ColorMybaseSelectedForeDGV As Color
    Dim rowPerPage As Integer
    Dim curPage As Integer
    Dim curRow As Double

    Dim mePrint As String
    Dim myReportType As String
    Dim ExcelFilename As String
    Dim dtPrint As Boolean
    Dim repDt As DataTable
    Dim phDt As DataTable

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        ' Setting MdiParent opens the form inside MainMdi's window; if MainMdi is not an MDI
        ' container, WinForms throws ArgumentException here.
        MdiParent = MainMdi
        ' This runs for every new instance, so mainform is shown again each time the form is
        ' constructed.
        mainform.Show()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base Dispose still runs if disposing the components
        ' throws.
        Try
            ' The components are disposed only on an explicit Dispose call and only when the
            ' container exists; from the finalizer, disposing is False and they are left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
