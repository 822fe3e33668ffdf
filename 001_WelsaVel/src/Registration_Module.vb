Imports System.Data.OleDb

''' <summary>
''' Registration of the companies against the licence file. A company is registered when the
''' licence read by GetLicenseInfo names it (CompTempDT: the licence holder and its extra
''' companies); its rows in table company then carry regdetail "", the others "Un/Reg". Without a
''' licence file (the demo) nothing is marked: the demo's own limits (GateWayFrom's year count, the
''' device OTP) decide.
''' </summary>
Module Registration_Module

    ''' <summary>True when the licence read names the company.</summary>
    Public Function LicenceNamesCompany(companyName As String) As Boolean
        If Not foundexe Then Return False
        For Each dr As DataRow In CompTempDT.Rows
            If String.Equals(Trim(dr("cname") & String.Empty), Trim(companyName & String.Empty), StringComparison.OrdinalIgnoreCase) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Writes regdetail of every company and its years from the licence: "" for a company the
    ''' licence names, "Un/Reg" for any other. Returns False when there is no licence file (nothing
    ''' is changed) or the login database cannot be written.
    ''' </summary>
    Public Async Function ValidateRegistration() As Task(Of Boolean)
        If Not foundexe Then Return False
        Dim done As Boolean = Await Task.Run(Function()
                                                 Try
                                                     Using cn As New OleDbConnection(connectionStringLogin)
                                                         cn.Open()
                                                         Dim comps As New DataTable
                                                         Dim da As New OleDbDataAdapter("select id,compname from company where type='ZZZZZ'", cn)
                                                         da.Fill(comps)
                                                         For Each dr As DataRow In comps.Rows
                                                             Dim id As String = Trim(dr("id") & String.Empty)
                                                             Dim prefix As String = If(id.Length = 5, Mid(id, 1, 2), Mid(id, 1, 1))
                                                             Dim cmd As New OleDbCommand("update company set regdetail=? where " & SubstringCmd & "(id,1," & prefix.Length & ")=? and len(id)=" & id.Length, cn)
                                                             cmd.Parameters.AddWithValue("@regdetail", If(LicenceNamesCompany(dr("compname") & String.Empty), "", "Un/Reg"))
                                                             cmd.Parameters.AddWithValue("@prefix", prefix)
                                                             cmd.ExecuteNonQuery()
                                                         Next
                                                     End Using
                                                     Return True
                                                 Catch ex As Exception
                                                     Return False
                                                 End Try
                                             End Function)
        If done AndAlso CompDT.Rows.Count > 0 Then Load_CompanyTables()
        Return done
    End Function

    ''' <summary>Sets validation: True only when the licence names the open company (compname).</summary>
    Public Sub Regvalidation()
        validation = LicenceNamesCompany(compname)
    End Sub

    ''' <summary>
    ''' Opens the chosen company year: an unregistered one ("Un/Reg") that the licence does not name
    ''' goes to registrationform (which ends the program); any other goes on to ProcessForm.
    ''' </summary>
    Public Sub Registration()
        If regdt = "Un/Reg" Then
            Regvalidation()
            If validation = False Then
                mainform.Enabled = False
                registrationform.Show()
                Exit Sub
            End If
        End If
        mainform.Refresh()
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(ProcessForm)
        ProcessForm.Refresh()
        ProcessForm.Focus()
        ProcessForm.Progress()
    End Sub
End Module
