''' <summary>
''' Dot-matrix (D.M.P.) printing of a bill format, and the variables the format resolver shares:
''' Vari_Name, Vari_Length, Vari_Deci, Vari_SP and Vari_SPL describe the placeholder being
''' resolved, and Print_Text receives its value. rowno is the bill row being printed; the laser
''' page handler advances it across pages.
''' </summary>
Module DmpPrintingModule
    Public rowno As Integer
    Public Vari_Name As String = String.Empty
    Public Vari_Length As Integer
    Public Vari_Deci As Integer
    Public Vari_SP As Integer
    Public Vari_SPL As Integer
    Public Print_Text As String = String.Empty

    ''' <summary>
    ''' Lays the loaded format out as plain text lines (PrintingModule.DMP_PageText) into
    ''' myViewMe, the sno/field table that PrintPreviewForm shows for D.M.P. formats and that
    ''' print_DMPformat sends to the printer.
    ''' </summary>
    Public Sub design_DMPformat(ByVal myVoucher As Double, ByVal myBill As String)
        myViewMe = New DataTable
        myViewMe.Columns.Add("sno", GetType(Integer))
        myViewMe.Columns.Add("field", GetType(String))
        Dim n As Integer = 0
        For Each ln As String In DMP_PageText(myVoucher)
            n += 1
            myViewMe.Rows.Add(n, ln)
        Next
    End Sub

    ''' <summary>
    ''' Sends the lines of myViewMe raw to the format's printer (ftp_PrinterName), once per copy.
    ''' </summary>
    Public Sub print_DMPformat()
        If myViewMe Is Nothing Then Exit Sub
        Dim sb As New System.Text.StringBuilder
        For Each dr As DataRow In myViewMe.Rows
            sb.Append(dr("field") & String.Empty)
            sb.Append(vbCrLf)
        Next
        Dim rph As New RawPrinterHelper
        For copyNo As Integer = 1 To Math.Max(1, ftp_PrintCopies)
            rph.SendStringToPrinter(ftp_PrinterName, sb.ToString)
        Next
    End Sub
End Module
