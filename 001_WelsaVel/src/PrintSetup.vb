' Provides keystroke helpers that cycle a TextBox between fixed option words, and stores or looks
' up this computer's printer. getDefaultPrinter lets the user pick a printer, classifies its port,
' and inserts a prnSetup row keyed by the encrypted computer name. getOnLine_Printer reads rows
' under that same key and returns the first printer that is installed here.
Imports System.Drawing.Printing
Imports System.Data.OleDb

Module PrintSetup
    Public PrinterLeftMargin_SmallLedger As Double = 170
    Public StocKLedgerCompID As String
    ''' <summary>
    ''' Code 32 (space) swaps between the two words and then zeroes KeyAscii so the key is
    ''' swallowed. Because KeyAscii is then 0, the second If cannot also fire. The other listed
    ''' codes force one fixed word.
    ''' </summary>
    Public Sub changePrintType(ByRef KeyAscii As Short, ByRef textbox As TextBox)
        If KeyAscii = 32 Then
            If textbox.Text = "LASER" Then
                textbox.MaxLength = 4
                textbox.Text = "DMP"
            ElseIf textbox.Text = "DMP" Then
                textbox.MaxLength = 5
                textbox.Text = "LASER"
            End If
            KeyAscii = 0
        End If
        If KeyAscii = 67 Or KeyAscii = 68 Then
            textbox.MaxLength = 3
            textbox.Text = "DMP"
        ElseIf KeyAscii = 114 Or KeyAscii = 76 Then
            textbox.MaxLength = 4
            textbox.Text = "LASER"
        End If

    End Sub
    Public Sub changePageType(ByRef KeyAscii As Short, ByRef textbox As TextBox)
        If KeyAscii = 32 Then
            If textbox.Text = "FULL" Then
                textbox.MaxLength = 4
                textbox.Text = "HALF"
            ElseIf textbox.Text = "HALF" Then
                textbox.MaxLength = 4
                textbox.Text = "FULL"
            End If
            KeyAscii = 0
        End If
        If KeyAscii = 67 Or KeyAscii = 68 Then
            textbox.MaxLength = 3
            textbox.Text = "HALF"
        ElseIf KeyAscii = 108 Or KeyAscii = 70 Then
            textbox.MaxLength = 4
            textbox.Text = "FULL"
        End If

    End Sub
    Public Sub changeBatchType(ByRef KeyAscii As Short, ByRef textbox As TextBox)
        If KeyAscii = 32 Then
            If textbox.Text = "All" Then
                textbox.MaxLength = 4
                textbox.Text = "Selected"
            ElseIf textbox.Text = "Selected" Then
                textbox.MaxLength = 13
                textbox.Text = "All"
            End If
            KeyAscii = 0
        End If
        If KeyAscii = 67 Or KeyAscii = 83 Then
            textbox.MaxLength = 4
            textbox.Text = "Selected"
        ElseIf KeyAscii = 114 Or KeyAscii = 65 Then
            textbox.MaxLength = 3
            textbox.Text = "All"
        End If
    End Sub
    ''' <summary>
    ''' Nothing is written if the dialog is cancelled. Any exception, whether from the dialog, the
    ''' printer lookup or the insert, is swallowed with no message.
    ''' </summary>
    Public Sub getDefaultPrinter(ByVal port As String)
        Dim sql As String = String.Empty
        Dim cmd As OleDbCommand

        Dim prtr As PrinterSettings = Nothing
        Try
            prtr = New PrinterSettings
            Dim cn As OleDbConnection = New OleDbConnection
            cn.ConnectionString = connectionString
            Dim dg As New PrintDialog
            If (dg.ShowDialog() = DialogResult.OK) Then
                prtr.PrinterName = dg.PrinterSettings.PrinterName

                Dim pi2 As WavesPrinterSetupForm.PRINTER_INFO_2 = WavesPrinterSetupForm.GetPrinterInfo(dg.PrinterSettings.PrinterName)

                cmd = New OleDbCommand
                cmd.Connection = cn
                ' OleDb binds "?" placeholders by position, so the AddWithValue calls must stay in
                ' column order; the "@a" to "@g" names are ignored.
                cmd.CommandText = "insert into prnSetup(nameprn,typeprn,portprn,pageprn,id,userid,cmp) values(?,?,?,?,?,?,?) "
                cmd.Parameters.AddWithValue("@a", dg.PrinterSettings.PrinterName)
                ' A port ending in ":" is a local port. "nul" or "PORTPROMPT" map to
                ' File/PrintToFile, and any other such port becomes DMP with the colon removed, so
                ' "LPT1:" is stored as "LPT1". Any port not ending in ":" is LASER, cut to 20
                ' characters.
                If Right(pi2.pPortName, 1) = ":" Then
                    If InStr(pi2.pPortName, "nul") > 0 Or InStr(pi2.pPortName, "PORTPROMPT") > 0 Then
                        cmd.Parameters.AddWithValue("@b", "File")
                        cmd.Parameters.AddWithValue("@c", "PrintToFile")
                    Else
                        cmd.Parameters.AddWithValue("@b", "DMP")
                        cmd.Parameters.AddWithValue("@c", Left(pi2.pPortName, Len(pi2.pPortName) - 1))
                    End If
                Else
                    cmd.Parameters.AddWithValue("@b", "LASER")
                    cmd.Parameters.AddWithValue("@c", Mid(pi2.pPortName, 1, 20))
                End If
                ' prtr was given the chosen printer's name, so this reads that printer's default
                ' paper name.
                cmd.Parameters.AddWithValue("@d", prtr.DefaultPageSettings.PaperSize.PaperName)
                cmd.Parameters.AddWithValue("@e", port)
                cmd.Parameters.AddWithValue("@f", currentuserID)
                ' The cmp value must be encrypted the same way as in getOnLine_Printer, or the
                ' lookup there finds nothing.
                cmd.Parameters.AddWithValue("@g", EncryptDecrypt.EncryptData(My.Computer.Name))
                cn.Open()
                cmd.ExecuteNonQuery()
                cn.Close()

            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Rows are tried in the order the query returns them, and IsValid skips printers that are not
    ''' installed on this machine. The function returns an empty string when no row matches, or
    ''' after showing the error message on failure.
    ''' </summary>
    Public Function getOnLine_Printer() As String
        Dim onlnprn As String = String.Empty
        Dim prtr As String = String.Empty
        Dim prn As PrinterSettings = Nothing
        Try

            Dim connection As OleDbConnection = New OleDbConnection()
            connection.ConnectionString = connectionString
            connection.Open()
            onlnprn = "SELECT * FROM PRNsetup WHERE cmp=? "
            Dim adp As OleDbDataAdapter = New OleDbDataAdapter(onlnprn, connection)
            adp.SelectCommand.Parameters.AddWithValue("@cmp", EncryptDecrypt.EncryptData(My.Computer.Name))
            Dim ds11 As DataSet
            ds11 = New DataSet
            adp.Fill(ds11, "prn")
            connection.Close()


            prn = New PrinterSettings
            For Each drwup As DataRow In ds11.Tables("prn").Rows
                prn.PrinterName = drwup.Item("nameprn").ToString
                If prn.IsValid Then
                    prtr = drwup.Item("nameprn").ToString
                    Exit For
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK)
        End Try
        Return prtr.ToString
    End Function

End Module
