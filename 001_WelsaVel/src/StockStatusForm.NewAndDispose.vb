' Holds the stock status form's working tables, filter strings and running quantity and value
' totals, and handles its construction and disposal: the constructor builds the controls, makes
' the form a child of MainMdi and shows mainform, while Dispose frees components before the base
' form.
Imports System.Data.SqlClient

Partial Public Class StockStatusForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Dim MyItem As New item_module.ItemClass
    Dim dt As New DataTable
    Dim dtTax As New DataTable
    Public meAsEvsano As String = String.Empty
    Dim filt As String = String.Empty
    Dim ord As String = String.Empty
    Dim myDtItemClone As New DataTable
    Public meAt As String = String.Empty
    Dim meAtTax As String = String.Empty
    ''' <summary>
    ''' The upper bound is 50, so the array holds 51 codes, indexes 0 to 50.
    ''' </summary>
    Public mySubGroupCode(50) As String
    Dim EvsanoDs As New DataSet
    Dim MpDt As New DataTable
    Private search As String = String.Empty
    'header variables
    Dim opeQ As Double = 0, opeF As Double = 0, opeV As Double = 0
    Dim recQ As Double = 0, recF As Double = 0, recV As Double = 0
    Dim isuQ As Double = 0, isuF As Double = 0, isuV As Double = 0
    Dim balQ As Double = 0, balF As Double = 0, balV As Double = 0
    'total variables
    Dim opeQtot As Double = 0, opeVtot As Double = 0, recQtot As Double = 0, recVtot As Double = 0, isuQtot As Double = 0, isuVtot As Double = 0, balQtot As Double = 0, balVtot As Double = 0

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        ' Setting MdiParent makes this form open as a child window inside MainMdi.
        MdiParent = My.Forms.MainMdi
        My.Forms.mainform.Show()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This is in Finally, so the base form is disposed even if components.Dispose throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
