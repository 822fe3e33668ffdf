' Partial Windows Forms class that holds the form's cleanup and construction logic along with
' working fields for totals, paging and a DataTable. Construction builds the designer controls
' first, then attaches the form to MainMDI as an MDI child and shows mainform.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class WaterWorksBillGeneratorForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base Form disposal still runs even if disposing the
        ' component container throws.
        Try
            ' Components are released only on an explicit Dispose, not when disposing is False.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public print As String = String.Empty
#Region "Variables"
    Dim lenOfNo As Integer
    Dim pos As Integer
    Dim poe As Integer

    Dim noString As String = String.Empty
    Dim noStringPrint As String = String.Empty
    Dim lng As Integer
    Dim countBill As Double
    Dim countItem As Double
    Dim countQty As Double
    Dim headLength As Integer = 0
    Dim dtHead As DataTable
    Dim totcashSale As Double
    Dim totcashReturn As Double
    Dim totcashTotal As Double
    Dim totcreditSale As Double
    Dim totcreditReturn As Double
    Dim totcreditTotal As Double
    Dim repDt As DataTable
    Dim curRow As Integer
    Dim curPage As Integer
    Dim ExcelFilename As String
    Dim RowPerPage As Double
    Dim waterchg As Double, fix As Double, out As Double, mrent As Double, total As Double, deposit As Double, rebet As Double, outst As Double
    Dim cnt As Double
#End Region
    Dim myBg As New System.ComponentModel.BackgroundWorker

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        ' Windows Forms throws ArgumentException here unless MainMDI is an MDI container.
        Me.MdiParent = MainMDI
        ' Every new instance of this form calls Show on mainform.
        mainform.Show()
    End Sub

End Class
