' Declares the shared state for laser-format printing: source tables and a data adapter, running
' quantity totals for sale, free and return lines, the print document with its dialogs, and page
' size and bounds figures. As module fields, each exists once for the whole application and keeps
' its value between print runs.
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports System.Collections.Generic
Imports System.Drawing.Printing

Partial Module LaserFormatModule
    ''' <summary>
    ''' Only this table is created up front; the other two stay Nothing until something assigns
    ''' them.
    ''' </summary>
    Public printDtPaymodes As New DataTable
    Public printDtBdis As DataTable
    Public printDtMdis As DataTable

    ''' <summary>
    ''' These Doubles start at 0 and nothing here clears them, so totals carry over from one print
    ''' to the next unless reset.
    ''' </summary>
    Public TOTQTY As Double
    Public TOTQTY1 As Double
    Public TOTQTY2 As Double
    Public TOTQTYFREE As Double
    Public OLDROW As Double
    Public TOTQTYret As Double
    Public TOTQTY1ret As Double
    Public TOTQTY2ret As Double
    Public TOTQTYFREERET As Double

    Public laserPrintDocument As Printing.PrintDocument

    Public LaserPrintDialog As PrintDialog
    Public LaserPrintPreviewDialog As PrintPreviewDialog

    Public Bquery As String
    Public Bda As OleDbDataAdapter
    Public Bds As DataSet
    Public Dt3DollarItems As DataTable
    Dim mdisDs As DataSet
    Public disDs As DataTable
    Public disDs_AP As DataTable
    Dim ItemDs As DataSet
    Public myViewMe As DataTable
    Dim x1 As Short, y1 As Short, x2 As Short, y2 As Short, LineSize As Short
    Dim R As Short, G As Short, B As Short
    Dim picBack As Integer
    Dim myVoucher As Double
    Dim myVcn As String
    Dim meAsChallan As Boolean
    Dim variAble As New Dictionary(Of String, String)
    Private AutoPrintItemNameInNextLine As Boolean = False
    Private CheckSalesReturnOnlyAtLastLine As Boolean = False
    Private linebreak As Integer = 1
    Public printCopiesNo As Integer
    Public fdt As DataTable
    Dim docType As String
    Dim isCancel As String
    Dim tranType As String
    Dim OldRowNo As Double
    Dim chkMergePrintOnNextPage As Boolean
    Dim have_Returns As Boolean = False
    ''' <summary>
    ''' Every name on a line like this takes the type at its end, so both are Double.
    ''' </summary>
    Public pageHeight2Convert, pageWidth2Convert As Double
    Public pageHeight, pageWidth As Integer
    Public pageChangeHeight, pageChangeWidth As Double
    Public pageBounds_Left, pageBounds_Top, pageBounds_Right, pageBounds_Bottom As Integer
    Dim rateaXqty As Double = 0
    Dim mrpXqty As Double = 0
    Dim mrpXqtyfree As Double = 0
    Dim rownoMergePrint As Integer = 0
    Public LastIndexNamePrinted As String
    Public LastIndexNamePrintedForReturns As String
    Public TotQty_Kgs As Double = 0
    Public TotQty_Pcs As Double = 0
    Dim tpcsTot As Double = 0
    Dim tpcsTotRet As Double = 0
    ''' <summary>
    ''' Until assigned this holds the enum's zero value, PrintAction.PrintToFile.
    ''' </summary>
    Private myPrintAction As PrintAction

End Module
