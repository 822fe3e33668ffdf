' Records the current print action, refreshes the preview form's page counter when previewing, and
' for preview or file output applies a custom paper size.
Imports System.Drawing.Printing

Partial Module LaserFormatModule

    Public Sub Print_BeginPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
        myPrintAction = e.PrintAction
        If myPrintAction = PrintAction.PrintToPreview Then
            PrintPriviewForm.totalPage = noOfPage
            ' StartPage is zero-based, so the first page shows as "1 Of N".
            PrintPriviewForm.txtPageno.Text = Val(PrintPriviewForm.PrintPreviewControl1.StartPage) + 1 & " Of " & noOfPage
        End If
        If (myPrintAction = PrintAction.PrintToPreview Or myPrintAction = PrintAction.PrintToFile) Then
            ' Val yields 0 for non-numeric text, so the custom size is used only when both
            ' settings parse as positive.
            If Val(ftp_PageSizeWIDTH) > 0 AndAlso Val(ftp_PageSizeHEIGHT) > 0 Then
                laserPrintDocument.DefaultPageSettings.PaperSize = New PaperSize("Custom Size", pageWidth, pageHeight)
            End If
        End If
    End Sub

End Module
