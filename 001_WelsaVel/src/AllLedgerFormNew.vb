' Declares the field state for one part of a Windows Form class: colour settings, string-valued
' lists, Double totals, flags, a date, data tables, a data row and grid and panel references, with
' no methods here.
Imports WaveException
Imports System.Data.SqlClient
Imports System.Math
Imports WaveDataLayer.DataLayer
Imports WaveDataLayer
Imports WelsaVel.TaxProEInvoice.API
Imports Google.Apis.Gmail.v1
Imports MimeKit
Imports Google.Apis.Auth.OAuth2
Imports Microsoft.VisualBasic
Imports WaveBusinessLayer.BusinessLayer
Imports WaveBusinessLayer
Imports System.Web

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class AllLedgerFormNew
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Being Public, this field can be set by code outside the form before the form reads it.
    ''' </summary>
    Public meLoadFrom As String

    Private colorMybaseBack As System.Drawing.Color
    Private colorMybaseLabelFore As System.Drawing.Color
    Private colorMybaseTextFore As System.Drawing.Color
    Private colorMybaseSelectedBack As System.Drawing.Color
    Private colorMybaseSelectedFore As System.Drawing.Color
    Private ColorMybaseSelectedForeDGV As System.Drawing.Color

    Public myRecord, mySalManList, myAreaCodeList, myRoutCodeList, myCityCodeList, myAcGroupCodeList As String
    ''' <summary>
    ''' These Public Doubles start at 0, so a total read before it is assigned reads as zero.
    ''' </summary>
    Public myOpening, myDebit, myCredit, myBalance As Double
    Public myOpType, myBalType As String
    ''' <summary>
    ''' Starts as False until code in the class sets it.
    ''' </summary>
    Private dateValidated As Boolean
    Private MyLedgerId As String
    Private myDt As DataTable
    Private myDateUpTo As Date
    Private tempDt As DataTable
    Private GetLedgerBalance_Live As Boolean
    Private myHides As String
    Private myFiltLoad As String
    ''' <summary>
    ''' The array starts as Nothing, so it must be assigned before any element is read.
    ''' </summary>
    Private FieldList() As String
    Dim rowPerPage, curPage, curRow As Integer
    Dim repDr As DataRow
    Dim sno As Integer
    ''' <summary>
    ''' Fields declared with Dim at class level are Private, like the other Dim fields here.
    ''' </summary>
    Dim opDebit, opCredit, dbt, cdt, carrDebit, carrCredit, carrBalance As Double
    Dim rowCount As Double

    Dim repDt As DataTable
    Private eDGV As DataGridView
    Private ePanel As Panel

End Class
