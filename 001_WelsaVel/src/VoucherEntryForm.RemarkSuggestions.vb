' Builds the suggestion list for txtRemark2 from the current party's history. It reads distinct
' customer names matched by ledger code, then distinct gene1 values matched by party code, appends
' both sorted lists into one collection, and binds that collection as the box's custom
' autocomplete source.
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.Net.Security
Imports System.Security.Cryptography
Imports WelsaVel.AI


Partial Friend Class VoucherEntryForm
    Inherits System.Windows.Forms.Form

    Sub get_Gene1() ''LEDGER WISE AUTO COMPLETE

        Try
            Dim cmd As New OleDbCommand
            ' A new collection on every call keeps an earlier party's suggestions from carrying
            ' over.
            myAutoCompleteVehileNo = New AutoCompleteStringCollection
            myAutoCompleteVehileNo.Clear()
            Using cn As OleDbConnection = New OleDbConnection
            cn.ConnectionString = CompanyModule.connectionString
            cn.Open()
            Dim daq As OleDbDataAdapter
            Dim dt As DataTable

            cmd = New OleDbCommand
            cmd.Connection = cn
            cmd.CommandText = "select cname from customer where lcode=? group by cname" & " order by cname"
            ' A Nothing party code is sent as an empty string. OleDb binds parameters by position
            ' of each ?, not by name.
            cmd.Parameters.AddWithValue("@lcode", If(myPartyCode, String.Empty))
            daq = New OleDbDataAdapter(cmd)
            dt = New DataTable
            daq.Fill(dt)

            ' When DataFrom is "server", rows are still fetched but none are added.
            If DataFrom <> "server" Then
                For Each r As DataRow In dt.Rows
                    myAutoCompleteVehileNo.Add(r("cname") & String.Empty)
                Next
            End If

            cmd = New OleDbCommand
            cmd.Connection = cn
            cmd.CommandText = "select gene1 from mdis where codep=? group by gene1" & " order by gene1"
            cmd.Parameters.AddWithValue("@codep", If(myPartyCode, String.Empty))
            daq = New OleDbDataAdapter(cmd)
            dt = New DataTable
            daq.Fill(dt)

            If DataFrom <> "server" Then
                For Each r As DataRow In dt.Rows
                    myAutoCompleteVehileNo.Add(r("gene1") & String.Empty)
                Next
            End If

            ' Suggest mode shows a dropdown without completing the typed text.
            txtRemark2.AutoCompleteMode = AutoCompleteMode.Suggest
            txtRemark2.AutoCompleteSource = AutoCompleteSource.CustomSource
            txtRemark2.AutoCompleteCustomSource = myAutoCompleteVehileNo

            cn.Close()
            End Using

        Catch ex As Exception
            ' Errors are shown to the user rather than raised to the caller.
            MsgBox(ex.ToString)
        End Try

    End Sub
End Class
