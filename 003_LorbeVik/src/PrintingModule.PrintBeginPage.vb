' Saves the print action from a print event in the module's myPrintAction field.
Imports System.Drawing.Printing

Partial Module PrintingModule

#Region "Print Started and Ended action"

    Public Sub Print_BeginPage(sender As Object, e As PrintEventArgs)
        ' PrintAction says whether output goes to a printer, a preview or a file.
        myPrintAction = e.PrintAction
    End Sub

#End Region


End Module
