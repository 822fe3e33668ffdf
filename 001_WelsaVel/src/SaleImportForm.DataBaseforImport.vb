Imports System.Data.OleDb

Partial Public Class SaleImportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the source that Load_DGV_Order and Load_DGV_Accounts read for meLoadFor: the
    ''' distributor's workbook (asked for once) for the Excel sources, none for the web-service
    ''' sources, else the distributor database named in COMPDATAORDER.TXT (or the company's MDB when
    ''' there is no such file), as ImportOrderForm does. A failure is only shown.
    ''' </summary>
    Public Sub DataBaseforImport()
        Try
            If meLoadFor = "Pidilite" Or meLoadFor = "Kwality" Or meLoadFor = "BRITANIA" Or meLoadFor = "HeeraDms" Or meLoadFor = "PEPSICO" Then
                If String.IsNullOrEmpty(xlsFileName) Then
                    Using dlg As New OpenFileDialog With {.Filter = "Excel Files|*.xls;*.xlsx", .Title = "Select " & meLoadFor & " File"}
                        If dlg.ShowDialog() = DialogResult.OK Then xlsFileName = dlg.FileName
                    End Using
                End If
                exCon = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & xlsFileName & ";Extended Properties=Excel 8.0;")
                exConKwa = New OleDbConnection(exCon.ConnectionString)
            ElseIf meLoadFor <> "Evsano" And meLoadFor <> "WelsaVel_Import" Then
                ImportCon.Dispose()
                ImportCon = New OleDbConnection
                If ImportDataFrom = "server" Then
                    myServerPath = ImportServerPath
                    myServerDataBase = ImportServerDataBase
                    myServerUserId = ImportServerUserId
                    myServerUserPass = ImportServerUserPass
                    ImportCon.ConnectionString = "Provider=SQLOLEDB;Data Source=" & myServerPath & ";Initial Catalog=" & myServerDataBase & ";uid=" & myServerUserId & ";password=" & myServerUserPass
                Else
                    ImportCon.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & My.Application.Info.DirectoryPath & "\data\hms-" & compid & ".MDB;Jet OLEDB:Database Password=" & dbPass & ";"
                End If
                ImportCon.Open()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The invoice grid: hidden columns keep what the download and the footer read; the check
    ''' column comes first, then date, number, party, city, amount and salesman/status, each as
    ''' wide as its header label.
    ''' </summary>
    Public Sub Create_DGV_column()
        ' Rows first: Mono drops the rows of cleared columns, and the selection's change then reads cells that are gone.
        DGV.Rows.Clear()
        DGV.Columns.Clear()
        For Each c As String In {"ono", "orderdate", "orderno", "lname", "add", "city", "amount", "ADV_amount", "duedays", "mrname", "remark4", "remark3", "invtype", "cashcredit", "voucher", "unid"}
            DGV.Columns.Add(c, "")
            DGV.Columns(c).Visible = False
        Next
        Dim colCheck As New DataGridViewCheckBoxColumn With {.Name = "check", .Width = 30}
        DGV.Columns.Add(colCheck)
        DGV.Columns("check").DisplayIndex = 0
        Dim shown() As String = {"orderdate", "orderno", "lname", "city", "amount", "mrname"}
        Dim heads() As Label = {lblDate, lblNo, lblName, lblCity, lblAmount, lblDays}
        For i As Integer = 0 To shown.Length - 1
            DGV.Columns(shown(i)).Visible = True
            DGV.Columns(shown(i)).Width = heads(i).Width
            DGV.Columns(shown(i)).DisplayIndex = i + 1
            DGV.Columns(shown(i)).DefaultCellStyle.Alignment = If(shown(i) = "amount", DataGridViewContentAlignment.MiddleRight, DataGridViewContentAlignment.MiddleLeft)
        Next
    End Sub

End Class
