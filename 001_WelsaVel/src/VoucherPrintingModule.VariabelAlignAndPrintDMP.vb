' Fits a value into a fixed-width print field and sends prepared voucher lines to the default
' printer as raw text. Variabel_Align reads word and varAlign and rewrites
' modBillFormating.Print_Text in place from Vari_Length and Vari_Deci, so those must be set before
' each call. print_DMPformat writes the rows to a temporary file, hands it to RawPrinterHelper,
' then deletes it.
Imports System.Drawing.Printing
Imports System.IO

Imports WelsaVel.CashBookModule.CashBookConstants

Imports Microsoft.VisualBasic.FileIO
Imports WelsaVel.CashBookModule

Imports WelsaVel.VoucherMaintenance.VoucherMaintenanceConstants

Partial Module VoucherPrintingModule

    Private Sub Variabel_Align()

        If word = "no" Then
            If Val(modBillFormating.Vari_Deci) > 0 Then
                ' With Vari_Deci 2, "12.5" becomes "12.50"; with Vari_Length 8 the next line
                ' left-pads it to "   12.50". Text longer than Vari_Length gives Space a negative
                ' count, which raises an error.
                modBillFormating.Print_Text = Format(Val(modBillFormating.Print_Text), "0." & New String("0"c, modBillFormating.Vari_Deci))
                modBillFormating.Print_Text = Space(modBillFormating.Vari_Length - Len(Trim(modBillFormating.Print_Text))) & Trim(modBillFormating.Print_Text)
            Else
                If Val(modBillFormating.Vari_Length) > 0 And modBillFormating.variabel <> "SPACE" Then
                    ' Cuts the text to Vari_Length, then pads it on the right to exactly that
                    ' width.
                    modBillFormating.Print_Text = Trim(Left(modBillFormating.Print_Text, modBillFormating.Vari_Length)) & Space(Val(modBillFormating.Vari_Length) - Len(Trim(Left(modBillFormating.Print_Text, modBillFormating.Vari_Length))))
                Else
                    If Val(modBillFormating.Vari_Length) > 0 Then
                        modBillFormating.Print_Text = Space(modBillFormating.varLng)
                    End If
                End If
            End If
        End If
        '************************************************************************************
        ' If Align center then 2 side space.
        '*************************************************************************************

        If varAlign = "C" Then
            Dim spare As Integer = modBillFormating.Vari_Length - Len(Trim(modBillFormating.Print_Text))
            ' Any odd leftover space goes on the right: a spare of 5 gives 2 spaces before and 3
            ' after.
            modBillFormating.Print_Text = Space(spare \ 2) & Trim(modBillFormating.Print_Text) & Space(spare - spare \ 2)
        ElseIf varAlign = "L" Then
            modBillFormating.Print_Text = Trim(modBillFormating.Print_Text) & Space(modBillFormating.Vari_Length - Len(Trim(modBillFormating.Print_Text)))
        ElseIf varAlign = "R" Then
            modBillFormating.Print_Text = Space(modBillFormating.Vari_Length - Len(Trim(modBillFormating.Print_Text))) & Trim(modBillFormating.Print_Text)
        End If


    End Sub

#Region "printFunctions as original Waves"
    Public Sub print_DMPformat()
        Dim fileNumber As Short = FreeFile()
        Dim rnd As New Random()
        Dim strRandom As String = rnd.Next()
        Dim voucherFileName As String = My.Application.Info.DirectoryPath & "\temp\prn" & strRandom & ".txt"
        Dim voucherFile As StreamWriter = File.CreateText(voucherFileName)
        Dim rowIndex As Short = 1
        Try
            Using voucherFile
                ' Writes one line per row of the "Field" column, in row order.
                For Each row As DataRow In LaserFormatModule.myViewMe.Rows
                    voucherFile.WriteLine(row("Field"))
                    rowIndex = rowIndex + 1
                Next
            End Using

            ' A new PrinterSettings carries the default printer's name. The Using block above has
            ' already closed the file before it is sent.
            Dim printerRaw As New PrinterSettings()
            Dim printerName = printerRaw.PrinterName
            RawPrinterHelper.SendFileToPrinter(printerName, voucherFileName)
        Finally
            ' Runs even when writing or sending fails, so the temp file is always removed.
            File.Delete(voucherFileName)
        End Try
    End Sub

#End Region

End Module
