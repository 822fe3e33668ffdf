' Declares part of a designer-generated Form that holds labels and a panel declared WithEvents,
' plus public fields for a data table and voucher, party and item values that other code can
' assign.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ItemWiseTestReportForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label131 As Label
    Friend WithEvents Label132 As Label
    Friend WithEvents Label133 As Label
    Friend WithEvents Label134 As Label
    Friend WithEvents Label129 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label135 As Label
    Friend WithEvents Label136 As Label
    Friend WithEvents Panel3 As Panel

    ''' <summary>
    ''' None of these fields is initialised here, so myDt and the strings start as Nothing and the
    ''' numbers as zero.
    ''' </summary>
    Public myDt As DataTable
    Public meLoadFrom, myReportType As String
    Public myVoucherNo As Double
    Public myPartyCode As String
    Public myItemCode As Double
    Public myItemSrno As Double
    Public myItemName As String
    Public myItemCodeName As String
    Public myItemBatch As String
End Class
