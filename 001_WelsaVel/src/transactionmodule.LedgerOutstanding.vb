' Sums one ledger's outstanding amounts from the pendings table over OleDb. Rows are chosen by the
' sign of their net balance (balance minus pdless): negative for "Dr", positive otherwise. They
' are ordered by date and then vcn.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Security.Cryptography
Imports System.Net.Http
Imports System.Runtime.InteropServices
Imports Microsoft.AspNetCore.SignalR.Client
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports WavesWhatsApp.Model
Imports WavesWhatsApp

Partial Module transactionmodule


    Public Sub Ledger_Outstanding_Update(ByVal id As String, ByVal idList As String)
    End Sub

    ''' <summary>
    ''' Any DrCr other than "Dr" selects positive net balances. An error is shown, and the caller
    ''' gets whatever total was reached, zero if it failed before the loop.
    ''' </summary>
    Public Function getLedger_Outstanding(ByVal id As String, ByVal DrCr As String) As Double
        ' The function name serves as the running total, so no matching rows returns 0.
        getLedger_Outstanding = 0
        Dim cn As New OleDbConnection
        Dim cmd As OleDbCommand
        Dim da As OleDbDataAdapter
        Dim dt As DataTable

        Try


            cn = New OleDbConnection
            cn.ConnectionString = CompanyModule.connectionString
            cmd = New OleDbCommand
            cmd = New OleDbCommand
            cmd.Connection = cn
            ' Example: balance 100 and pdless 30 gives net 70, which counts only when DrCr is not
            ' "Dr"; a net of exactly zero is never counted.
            If DrCr = "Dr" Then
                cmd.CommandText = "select * from pendings where ord=? and (balance-pdless)<0 order by year(ddate),month(ddate),day(ddate),vcn"
            Else
                cmd.CommandText = "select * from pendings where ord=? and (balance-pdless)>0 order by year(ddate),month(ddate),day(ddate),vcn"
            End If
            ' OleDb binds by position, so "@ord" only labels the single ?; a null id becomes an
            ' empty string.
            cmd.Parameters.AddWithValue("@ord", If(id, ""))
            da = New OleDbDataAdapter(cmd)
            dt = New DataTable
            cn.Open()
            da.Fill(dt)
            cn.Close()
            For Each dd As DataRow In dt.Rows
                ' For "Dr" every term is negative, so the total comes back negative.
                getLedger_Outstanding = getLedger_Outstanding + (dd("balance") - dd("pdless"))
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Function


End Module
