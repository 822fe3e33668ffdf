' Declares the state and the lifetime handling for a Windows form that is shown as an MDI child.
' The fields hold report filters, colours, paging counters and running totals for the rest of the
' class. The constructor builds the controls first, then attaches the form to MainMdi and shows
' mainform. Dispose releases the designer's component container before the base form cleans up.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Windows.Forms.DataVisualization.Charting

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class GPreportForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These Public fields can be set from outside the form, while the Dim fields below are Private
    ''' to the class.
    ''' </summary>
    Public meLoadAs As String
    Public meLoadFrom As String
    Public meLoadUpTo As Date
    Public myDGV_At As String
    Public myMonth As Integer
    Public myYear As Integer
    Public myFromDate As Date
    Public myToDate As Date
    Dim myDailyDate As Date
    Dim myGcode As String = String.Empty
    Dim myICode As Double = 0

    Dim colorMybaseBack As Color
    Dim colorMybaseLabelFore As Color
    Dim colorMybaseTextFore As Color
    Dim colorMybaseSelectedBack As Color
    Dim colorMybaseSelectedFore As Color
    Dim ColorMybaseSelectedForeDGV As Color

    Dim myDTM As DataTable
    Dim myDoctorName As String = String.Empty

    Dim TotalPage As Integer
    Dim RowPerPage As Integer
    Dim curPage As Integer
    Dim curRow As Integer

    Public repParty As String
    Public repCity As String

    Dim repDateFrom As Date
    Dim repDateTo As Date
    Dim repNoFrom As String
    Dim repNoTo As String
    Dim repNoFromTO As String
    Dim filtNoFromTo As String
    Dim repItem As String
    Dim repStatus As String
    Dim repOrder As String
    Dim repTotal As String
    Dim repFormat As String

    Dim repDs As DataSet
    Dim repDt As DataTable
    Dim repDa As OleDbDataAdapter
    Dim repDr As DataRow

    Dim subCash As Double
    Dim SubCr As Double

    Dim totCash As Double
    Dim totCr As Double

    Private totDebit As Double
    Private totCredit As Double
    Private totBal As Double

    Dim totMonthly As Double

    Public Sub New()
        InitializeComponent()
        ' InitializeComponent must run first so that the controls exist. Setting MdiParent throws
        ' unless MainMdi is an MDI container.
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Dispose run even if components.Dispose throws.
        Try
            ' When disposing is False the call comes from the finalizer, and managed objects must
            ' not be touched there.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
