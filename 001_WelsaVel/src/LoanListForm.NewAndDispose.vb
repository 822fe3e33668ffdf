' Holds the form's working fields, its constructor and its disposal; building the form also makes
' it an MDI child of the MainMdi default instance and shows the mainform default instance.
Imports MaterialSkin
Imports CaldaTro.Common
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Drawing.Printing
Imports Newtonsoft.Json
Imports System.Net.Http
Imports TaxProEInvoice

Partial Public Class LoanListForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Public meWrongDate As Boolean = False
    Dim myFlag As Integer = 0

    Dim totCashB As Double = 0
    Dim totCreditB As Double = 0

    Dim orderBy As String = String.Empty
    Dim myFiles As String = "pend"

    Dim noString As String = String.Empty
    Dim noStringPrint As String = String.Empty
    Dim countChallan As Double = 0

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        ' This runs after InitializeComponent, so the controls exist before the form gets its MDI
        ' parent.
        MdiParent = My.Forms.MainMdi
        My.Forms.mainform.Show()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally lets the base Form dispose itself even if disposing the component container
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
