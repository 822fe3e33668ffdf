' Holds state shared across forms and two general helpers. The public field s serves as scratch
' query text, and Import_DayWise writes its insert statements into it. getdata runs any query on
' the application database and returns the rows. DGV_Design gives a grid a uniform read-only look.
Imports System.Data.SqlClient
Imports System.Math
Imports System.Data.OleDb
Imports System.Net.Mail
Imports Microsoft.Win32
Imports System.Management
Imports System.Drawing.Printing

Module waves_module
    Public s As String
    Public dt_date As New DataTable
    Public send_auto_msg As String
    Public sel_type As Integer
    Sub setdata(ByVal s As String)

    End Sub

    ''' <summary>
    ''' Opens a new connection for each call. The Finally block closes it even when the fill fails,
    ''' while a failure in Open is raised before the Try, with nothing left open.
    ''' </summary>
    Function getdata(ByVal s As String) As DataTable
        Dim dt1 As New DataTable
        Dim cn As New OleDb.OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Try
            Dim cmd As New OleDbCommand(s, cn)
            Dim da As New OleDb.OleDbDataAdapter(cmd)
            da.Fill(dt1)
        Finally
            cn.Close()
        End Try

        Return dt1
    End Function

    ''' <summary>
    ''' Rows are selected whole, users cannot add, delete, resize or reorder anything, headers are
    ''' hidden, and cells change only through code.
    ''' </summary>
    Public Sub DGV_Design(ByVal dgv As DataGridView, ByVal backColor As Color, ByVal foreColor As Color, ByVal selBackColor As Color, ByVal selForeColor As Color, ByVal fnt As String, ByVal fsize As Integer)
        dgv.BackgroundColor = backColor
        dgv.DefaultCellStyle.BackColor = backColor
        dgv.DefaultCellStyle.ForeColor = foreColor
        dgv.DefaultCellStyle.SelectionBackColor = selBackColor
        dgv.DefaultCellStyle.SelectionForeColor = selForeColor
        dgv.DefaultCellStyle.Font = New Font(fnt, fsize)

        dgv.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgv.AllowUserToAddRows = False
        dgv.AllowUserToDeleteRows = False
        dgv.AllowUserToResizeRows = False
        dgv.AllowUserToResizeColumns = False
        dgv.AllowUserToOrderColumns = False
        dgv.ColumnHeadersVisible = False
        dgv.RowHeadersVisible = False

        dgv.BorderStyle = BorderStyle.None
        dgv.EditMode = DataGridViewEditMode.EditProgrammatically
        dgv.RowsDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        dgv.BorderStyle = BorderStyle.None
    End Sub


End Module
