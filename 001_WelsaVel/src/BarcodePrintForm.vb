' Declares the controls and working state of a Windows Forms form whose other partial parts act on
' them. The constructor builds the controls first, then makes the form an MDI child of the default
' MainMdi instance and shows the default mainform instance, so creating this form also brings up
' those two forms.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class BarcodePrintForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pbPrint As System.Windows.Forms.PictureBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents txtAddStart As System.Windows.Forms.TextBox
    Friend WithEvents txtAxis As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtAddEnd As System.Windows.Forms.TextBox
    Friend WithEvents txtType As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents panelListPrint As System.Windows.Forms.Panel
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents btnListQuit As System.Windows.Forms.Button
    Friend WithEvents btnListView As System.Windows.Forms.Button
    Friend WithEvents btnListPrint As System.Windows.Forms.Button
    Friend WithEvents btnListExcel As System.Windows.Forms.Button
    Friend WithEvents PbExcel As System.Windows.Forms.PictureBox

    Public TranFileName As String
    Public CallFrom As Form
    Public FocusTo As Object
    Public LoadListFrom As String

    Public tranDtDis As DataTable
    Public myGroupCodeList As String

    Public myCategCodeList As String
    Public myCategName As String


    Private colorMybaseBack As Color
    Private colorMybaseLabelFore As Color
    Private colorMybaseTextFore As Color
    Private colorMybaseSelectedBack As Color
    Private colorMybaseSelectedFore As Color
    Private ColorMybaseSelectedForeDGV As Color

    Private labelTOTqty As Integer
    Private labelSelTotQty As Integer

    Private myRow As Double
    Private myStock As String
    Private fldName As String
    Private myDt As DataTable
    Private myFormatName As String
    ''' <summary>
    ''' These arrays stay Nothing until assigned, so indexing either one before that throws
    ''' NullReferenceException.
    ''' </summary>
    Private ftp_LabelColumn As Short()
    Private ftp_LabelRow As Short()
    ''' <summary>
    ''' In VB one As clause covers every name in the list, so both LabelNo and LabelColNo are typed
    ''' Object, not just the last.
    ''' </summary>
    Public LabelNo, LabelColNo As Object
    Public LabelRowNo As Short
    Private x1 As Short
    Private y1 As Short
    Private x2 As Short
    Private y2 As Short
    Private LineSize As Short
    Private R As Short
    Private G As Short
    Private B As Short
    Private decim As Integer
    Public rowno As Integer
    Public QT As Integer
    Public PageNo As Long
    Public noOfPage As Long
    ''' <summary>
    ''' Starting as String.Empty rather than Nothing lets string methods run on it before any
    ''' assignment.
    ''' </summary>
    Private myPrn As String = String.Empty

    ''' <summary>
    ''' Dim at class level declares a Private field, the same as the fields marked Private.
    ''' </summary>
    Dim fdt As DataTable
    Private rowPerPage As Integer
    Private curPage As Integer
    Private curRow As Integer
    Dim repDr As DataRow
    Dim TotalPage As Integer
    Dim repDt As Data.DataTable

    ''' <summary>
    ''' All four are Double, since the single As clause applies to each name.
    ''' </summary>
    Dim recQtot, isuQtot, balVtot, balQtot As Double

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        ' MainMdi must have IsMdiContainer set, or assigning MdiParent throws ArgumentException;
        ' My.Forms creates the default instance on first access.
        MdiParent = My.Forms.MainMdi
        My.Forms.mainform.Show()

    End Sub

End Class
