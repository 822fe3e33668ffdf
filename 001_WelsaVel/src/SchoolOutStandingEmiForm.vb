' Designer half of a Windows Forms form that runs as an MDI child: the constructor builds the
' controls, attaches the form to MainMdi and shows that parent. Dispose releases the designer's
' components before the base form cleans up, and the fields hold caller-supplied settings and
' working values for the rest of the class.
Imports WelsaVel.CommonModule
Imports WelsaVel.SchoolWaveModule
Imports WelsaVel.MainWaveModule
Imports CyvaVio.ApiManager
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SchoolOutStandingEmiForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtFeesCalculation As TextBox

    ''' <summary>
    ''' These public fields have no initializer, so strings start as Nothing and dates as
    ''' Date.MinValue until a caller assigns them.
    ''' </summary>
    Public meLoadAs As String
    Public meLoadFrom As Form
    Public meFocusTo As Object
    Public myChoice As String
    Public myClassesCodeList As String
    Public myCourseCodeList As String
    Public myFromDate As Date
    Public myToDate As Date
    Dim ExcelFilename As String
    Dim rowPerPage As Integer
    Dim curPage As Integer
    Dim curRow As Integer
    Dim repDr As DataRow
    Dim dt As New DataTable
    Dim open, fees, rec, sfees, due, totFees As Double

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' The parent is set before anything shows this form, so it opens inside MainMdi rather
        ' than as a separate window.
        MdiParent = MainMdi
        MainMdi.Show()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base Dispose still runs if disposing the components
        ' throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
