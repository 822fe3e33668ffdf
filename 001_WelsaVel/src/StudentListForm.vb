' Declares the designer half of a Windows Forms window for a student list. It holds the WithEvents
' controls for a grid, a header, a detail tab, a label-printing panel and report buttons, plus
' plain fields that other partial code can set or read. The constructor runs InitializeComponent
' first, so the controls exist before the form is attached to the MDI parent and the main form is
' shown. Disposal releases the designer's component container before handing off to the base Form.
Imports WavesControlsLib
Imports CaldaTro.Common
Imports System.Net.Mail
Imports System.Data.SqlClient
Imports OfficeOpenXml
Imports OfficeOpenXml.Drawing
Imports MimeKit
Imports System.Resources

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class StudentListForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These are declared WithEvents so handler methods can attach to them through Handles clauses,
    ''' and each holds Nothing until it is assigned.
    ''' </summary>
    Friend WithEvents btnRptTelephoneBook As Button
    Friend WithEvents btnRptAddressBook As Button
    Friend WithEvents btnLabelView As Button
    Friend WithEvents btnLabelCancel As Button
    Friend WithEvents panelLabel As Panel
    Friend WithEvents btnLabelPrint As Button
    Friend WithEvents Label54 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents txtLabelNo As TextBox
    Friend WithEvents Label60 As Label
    Friend WithEvents Label61 As Label
    Friend WithEvents lblCount As Label
    Friend WithEvents pbPrint As PictureBox
    Friend WithEvents pbEmail As PictureBox
    Friend WithEvents pbSMS As PictureBox
    Friend WithEvents lblEmail As Label
    Friend WithEvents lblHedEmail As Label
    Friend WithEvents lblDOB As Label
    Friend WithEvents lblLast3 As Label
    Friend WithEvents lblLast2 As Label
    Friend WithEvents lblLast1 As Label
    Friend WithEvents lblDateAdd As Label
    Friend WithEvents lblStatus As Label
    Friend WithEvents lblMMobile As Label
    Friend WithEvents lblFMobile As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents tabDetail As TabPage
    Friend WithEvents lblHedDesc As Label
    Friend WithEvents lblHedPhone As Label
    Friend WithEvents lblHedAnnDate As Label
    Friend WithEvents lblHedMarStat As Label
    Friend WithEvents lblCateg As Label
    Friend WithEvents lblHedDOB As Label
    Friend WithEvents lblRelegion As Label
    Friend WithEvents lblLocalAdd As Label
    Friend WithEvents lblHedCountry As Label
    Friend WithEvents lblAdd2 As Label
    Friend WithEvents lblLocalAddress As Label
    Friend WithEvents lblHedStatus As Label
    Friend WithEvents lblHedDateAdd As Label
    Friend WithEvents lblHedAdd2 As Label
    Friend WithEvents lblHedAdd1 As Label
    Friend WithEvents lblMobile As Label
    Friend WithEvents lblCity As Label
    Friend WithEvents lblCode As Label
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents lblFName As Label
    Friend WithEvents panelHeader As Panel
    Friend WithEvents lblName As Label
    Friend WithEvents lblTitle As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents panelFooter As Panel
    Friend WithEvents DGV As DataGridView
    Friend WithEvents panelDGV As Panel
    Friend WithEvents Image1 As PictureBox
    Friend WithEvents btnSubjectList As Button

    ''' <summary>
    ''' The Public fields let the code that opens the form set them on the instance. The Dim fields
    ''' below are Private to the class, as Dim is inside a class.
    ''' </summary>
    Public meLoadAs As String
    Public meLoadFrom As String
    Dim myDt As DataTable
    Public myIndexOn As String

    '----DELETE ROUTINE
    Dim myDelTask As String

    '----Query routine strings
    Public myCityList As String
    Public myStateList As String
    Public myCountryList As String
    Public myCourseCodeList As String
    Public myClassCodeList As String

    Public myQuery2 As String
    Public myQuery3 As String

    ''' <summary>
    ''' This is paging state for printing: curRow is a Double while the page counters are Integer.
    ''' </summary>
    Dim KeySave As Integer
    Dim rowPerPage As Integer
    Dim curPage As Integer
    Dim curRow As Double

    Dim mePrint As String
    Dim myReportType As String
    Dim ExcelFilename As String
    Dim dtPrint As Boolean

    Dim repDt As DataTable

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        ' Setting MdiParent after InitializeComponent makes this window open inside MainMdi.
        ' My.Forms returns that form's default instance and creates it if it does not yet exist.
        MdiParent = My.Forms.MainMdi
        ' Every construction of this form also shows the default mainform instance.
        My.Forms.mainform.Show()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' components stays Nothing unless designer code created a container. Managed members are
        ' only disposed when Disposing is True, not on the finalizer path.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Base disposal runs whether or not the container existed, so the form's handle and child
        ' controls are always released.
        MyBase.Dispose(Disposing)
    End Sub
End Class
