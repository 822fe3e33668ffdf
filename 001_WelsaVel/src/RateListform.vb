' Declares the state for a Windows Forms window. It holds designer-managed controls, public fields
' that any code in the assembly can set, and private fields for paging, grid numbering and data
' tables. No methods appear here, so each field starts at its type's default value.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class RateListform
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets methods subscribe to this label's events through Handles clauses.
    ''' </summary>
    Friend WithEvents LblClose As System.Windows.Forms.Label

    Public checkRateList As Short
    Public meLoadAs As String
    Public myItemCode As Double
    Public myItemName As String
    Public myWork As String
    Public meLoadAsWork As String
    Public myGroupCodeList As String

    ''' <summary>
    ''' Both counters start at zero. SrNo is a Double and DgvSrno is an Integer, so they are kept as
    ''' separate values.
    ''' </summary>
    Private SrNo As Double, DgvSrno As Integer
    Dim ratestr As String
    Dim myColor As ColorMenuModule.Colors
    ''' <summary>
    ''' This one statement declares four Private Integer fields, and each is zero until it is
    ''' assigned.
    ''' </summary>
    Private TotalPage, RowPerPage, curPage, curRow As Integer
    Public GroupCodeList As String

    Dim mySelectedMenu As String
    Private ExcelFilename As String

    ''' <summary>
    ''' Dim at class level makes both fields Private, and both tables are Nothing until they are
    ''' assigned.
    ''' </summary>
    Dim myDt, clonDt As DataTable
    Dim meBalanceOnly As String
    Private hsnFind As String
    Public myHsnCodeList As String

    Dim header As String
    Public myHsnCode As Double
    Public myGSTpercent As Double
End Class
