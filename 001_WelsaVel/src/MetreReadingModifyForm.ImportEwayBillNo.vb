' Closes the e-way panel and imports e-way bill numbers from a spreadsheet into the mdis table.
' Both close handlers hide and dispose ePanel, hide panelShadow, rebuild the panel with
' design_EwayPanel and refocus eDGV. The import writes each row's "ewb no" against its "doc no",
' matching vcn or challan depending on meChallan.
Imports MaterialSkin
Imports MaterialSkin.Controls
Imports WelsaVel.AI
Imports System.Data.OleDb
Imports System.Web.Script.Serialization
Imports System.Security
Partial Public Class MetreReadingModifyForm
    Inherits Form

    Private Sub btnEwayCancel_Click(eventSender As Object, eventArgs As EventArgs)
        ePanel.Visible = False
        ' The panel is disposed before design_EwayPanel runs, so each close builds it afresh.
        ePanel.Dispose()
        panelShadow.Visible = False
        design_EwayPanel()
        eDGV.Focus()
    End Sub

    Private Sub btnEway_KeyPress(sender As Object, e As KeyPressEventArgs)
        ' Only Escape closes the panel.
        If Asc(e.KeyChar) = Keys.Escape Then
            ePanel.Visible = False
            ePanel.Dispose()
            panelShadow.Visible = False
            design_EwayPanel()
            eDGV.Focus()
        End If
    End Sub
    Private Sub ImportInvoiceEWAYbillNo(filename As String)
        Dim connection As New OleDbConnection()
        connection.ConnectionString = CompanyModule.connectionString
        Dim objCmd As New OleDbCommand()

        Dim sConnectionString As String = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
             "Data Source=" & filename & ";" & _
             "Extended Properties=Excel 3.0;"
        Dim objConn As New OleDbConnection()
        objConn = New OleDbConnection(sConnectionString)
        objConn.Open()
        Try

        Dim dt As DataTable = objConn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, Nothing)
        Dim dbDataSet As New DataTable()
        ' Only the first table in the schema listing is read.
        sConnectionString = "SELECT 'NO' as myFld,* FROM [" & dt.Rows(0)("TABLE_NAME") & "] "
        Dim objCmdSelect As New OleDbDataAdapter(sConnectionString, objConn)
        dbDataSet = New DataTable()
        objCmdSelect.Fill(dbDataSet)
        For Each ro As DataRow In dbDataSet.Rows
            Dim sqlCmd As System.Data.OleDb.OleDbCommand = New System.Data.OleDb.OleDbCommand()
            sqlCmd.Connection = connection
            ' OleDb binds ? by position, so the bill number must be added before the key; the
            ' repeated "@a" name is harmless.
            sqlCmd.CommandText = "update mdis set ewaybill=? where " & IIf(Not meChallan, "vcn=?", "challan=?") & " "

            sqlCmd.Parameters.AddWithValue("@a", ro("ewb no"))
            sqlCmd.Parameters.AddWithValue("@a", ro("doc no"))

            ' The connection opens and closes once per row.
            connection.Open()
            Try
                sqlCmd.ExecuteNonQuery()
            Finally
                connection.Close()
            End Try
        Next
        Finally
            objConn.Close()
        End Try
        ' An exception skips this message, but rows already updated stay saved.
        MsgBox("Updated Succefully")
    End Sub

End Class
