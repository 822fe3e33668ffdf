Imports System.Runtime.InteropServices

''' <summary>
''' SetUps > Printer Setups > PRINTERS FOR PRINTING (meLoadAs "printer"): the printer ports 11 to
''' 20 that the print formats name ("Default Port for Print Format as per Printer Setting"), each
''' with the printer this computer saved for it in prnSetup (the last row of the port, as
''' Get_Printer_Setting_Name takes it). Enter picks a printer for the port (getDefaultPrinter);
''' Esc returns to the main window. GetPrinterInfo reads a printer's port from the spooler.
''' </summary>
Public Class WavesPrinterSetupForm
    Public meLoadAs As String

    ''' <summary>The spooler's description of a printer (GetPrinter level 2).</summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Unicode)> _
    Public Structure PRINTER_INFO_2
        Public pServerName As String
        Public pPrinterName As String
        Public pShareName As String
        Public pPortName As String
        Public pDriverName As String
        Public pComment As String
        Public pLocation As String
        Public pDevMode As IntPtr
        Public pSepFile As String
        Public pPrintProcessor As String
        Public pDatatype As String
        Public pParameters As String
        Public pSecurityDescriptor As IntPtr
        Public Attributes As UInteger
        Public Priority As UInteger
        Public DefaultPriority As UInteger
        Public StartTime As UInteger
        Public UntilTime As UInteger
        Public Status As UInteger
        Public cJobs As UInteger
        Public AveragePPM As UInteger
    End Structure

    <DllImport("winspool.Drv", EntryPoint:="OpenPrinterW", CharSet:=CharSet.Unicode, SetLastError:=True)> _
    Private Shared Function OpenPrinter(ByVal pPrinterName As String, ByRef phPrinter As IntPtr, ByVal pDefault As IntPtr) As Boolean
    End Function
    <DllImport("winspool.Drv", EntryPoint:="GetPrinterW", CharSet:=CharSet.Unicode, SetLastError:=True)> _
    Private Shared Function GetPrinter(ByVal hPrinter As IntPtr, ByVal Level As Integer, ByVal pPrinter As IntPtr, ByVal cbBuf As Integer, ByRef pcbNeeded As Integer) As Boolean
    End Function
    <DllImport("winspool.Drv", EntryPoint:="ClosePrinter", SetLastError:=True)> _
    Private Shared Function ClosePrinter(ByVal hPrinter As IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' The spooler's PRINTER_INFO_2 of the named printer. Throws when the printer cannot be opened
    ''' or read (getDefaultPrinter then saves nothing).
    ''' </summary>
    Public Shared Function GetPrinterInfo(ByVal printerName As String) As PRINTER_INFO_2
        Dim hPrinter As IntPtr
        If Not OpenPrinter(printerName, hPrinter, IntPtr.Zero) Then
            Throw New System.ComponentModel.Win32Exception(Marshal.GetLastWin32Error())
        End If
        Dim pInfo As IntPtr = IntPtr.Zero
        Try
            Dim needed As Integer = 0
            GetPrinter(hPrinter, 2, IntPtr.Zero, 0, needed)
            If needed <= 0 Then Throw New System.ComponentModel.Win32Exception(Marshal.GetLastWin32Error())
            pInfo = Marshal.AllocHGlobal(needed)
            If Not GetPrinter(hPrinter, 2, pInfo, needed, needed) Then
                Throw New System.ComponentModel.Win32Exception(Marshal.GetLastWin32Error())
            End If
            Return CType(Marshal.PtrToStructure(pInfo, GetType(PRINTER_INFO_2)), PRINTER_INFO_2)
        Finally
            If pInfo <> IntPtr.Zero Then Marshal.FreeHGlobal(pInfo)
            ClosePrinter(hPrinter)
        End Try
    End Function

    Private Sub WavesPrinterSetupForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Load_Ports()
    End Sub

    Private Sub Load_Ports()
        DataTable_PrnSetup()
        Dim dt As New DataTable
        dt.Columns.Add("port") : dt.Columns.Add("printer") : dt.Columns.Add("type")
        dt.Columns.Add("portname") : dt.Columns.Add("paper")
        Dim cmp As String = EncryptDecrypt.EncryptData(My.Computer.Name)
        For port As Integer = 11 To 20
            Dim r As DataRow = dt.Rows.Add(port)
            For Each sRow As DataRow In dtPrnSetup.Select("id=" & port & " and cmp='" & cmp.Replace("'", "''") & "'")
                r("printer") = sRow("nameprn") & String.Empty
                r("type") = sRow("typeprn") & String.Empty
                r("portname") = sRow("portprn") & String.Empty
                r("paper") = sRow("pageprn") & String.Empty
            Next
        Next
        Dim rowIndex As Integer = If(DGV.CurrentRow Is Nothing, 0, DGV.CurrentRow.Index)
        DGV.DataSource = dt
        DGV.Columns("port").HeaderText = "Port" : DGV.Columns("port").Width = 60
        DGV.Columns("printer").HeaderText = "Printer" : DGV.Columns("printer").Width = 300
        DGV.Columns("type").HeaderText = "Type" : DGV.Columns("type").Width = 70
        DGV.Columns("portname").HeaderText = "Printer Port" : DGV.Columns("portname").Width = 160
        DGV.Columns("paper").HeaderText = "Paper" : DGV.Columns("paper").Width = 140
        If rowIndex < DGV.Rows.Count Then DGV.CurrentCell = DGV.Rows(rowIndex).Cells("printer")
    End Sub

    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            loadframe()
            mainform.Enabled = True : mainform.Buttons.Button0.Focus()
        ElseIf e.KeyCode = Keys.Enter AndAlso DGV.CurrentRow IsNot Nothing Then
            e.Handled = True
            getDefaultPrinter(DGV.CurrentRow.Cells("port").Value & String.Empty)
            Load_Ports()
            DGV.Focus()
        End If
    End Sub
End Class
