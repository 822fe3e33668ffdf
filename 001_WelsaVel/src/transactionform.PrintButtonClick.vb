' Handles the Print button: it first checks whether a repeat print falls outside the user's day
' limit, counted back from the later of the last bill and challan dates, and if so shows StopForm
' over WaitShadow instead of printing. Otherwise it routes by printWhat to Print_Transaction,
' Print_Estimate, Print_BankLetter or Print_CoverNote, asking for a copy count and a copy letter
' when settings ask for them. The shared flag mePrintOneTime is set by the print path, and the day
' check applies only while it is 1. Finally it may disable printing and may close the form through
' But_Quit_Click.
Imports Newtonsoft.Json.Linq
Imports TaxProEInvoice.API
Imports TaxProEWB.API
Imports WavesControlsLib
Imports CaldaTro.CommonApi
Imports CaldaTro.CommonModels
Imports CyvaVio.ComputicKet
Imports WavesWhatsApp

Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form

    Public Sub But_Print_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles But_Print.Click

        ' 999 stands for no day limit; every later check treats values of 999 or more as
        ' unlimited.
        Dim mePrintUpTo As Integer = 999
        ' Appending String.Empty lets a Nothing setting count as blank, so the 999 default is
        ' kept.
        If Trim(UserPower.SalesPrintUptoDays + String.Empty).Length > 0 Then
            mePrintUpTo = Val(UserPower.SalesPrintUptoDays + String.Empty)
        End If
        Dim myAllowToPrintOrNot As Boolean = False
        Dim myLastTransactionDate As Date = myLastTransactionDateInventoryChallan

        ' The limit is measured from whichever of the two last transaction dates is later.
        If myLastTransactionDateInventoryBills >= myLastTransactionDateInventoryChallan Then
            myLastTransactionDate = myLastTransactionDateInventoryBills
        End If

        ' True here means the bill is too old to print. Example: a limit of 3, a bill dated the
        ' 10th and a last date of the 14th give a difference of 4, which is at least 3, so
        ' printing is blocked; a last date of the 12th gives 2 and is allowed. A limit of 0 blocks
        ' any bill not dated after the last date.
        If Val(mePrintUpTo) < 999 AndAlso Val(mePrintUpTo) <= DateDiff(DateInterval.Day, Convert.ToDateTime(txtBillDate.Text, DateCulture), myLastTransactionDate) Then
            myAllowToPrintOrNot = True
        End If


        ' Printing is blocked only when mePrintOneTime is already 1; the print branch sets it to 1
        ' before printing.
        If mePrintOneTime = 1 And Val(mePrintUpTo) < 999 And myAllowToPrintOrNot = True Then
            panelModify.Visible = True
            Me.Enabled = False
            Me.Focus()
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.meLoadFrom = Me
            If Val(mePrintUpTo) = 0 Then
                StopForm.lblMsg1.Text = "You Dont have permission"
            Else
                ' Shows the oldest allowed date: the last date minus (limit - 1) days, so a limit
                ' of 3 and a last date of the 14th show the 12th.
                StopForm.lblMsg1.Text = "Allowed upto " & CDate(DateAdd(DateInterval.Day, (Val(mePrintUpTo) - Val(1)) * -1, myLastTransactionDate))
            End If
            StopForm.lblMsg2.Text = "You can't Print"
            StopForm.meFocusTo = btnPrintTransation
            WaitShadow.ShadoAlign(StopForm)
        Else
            mePrintOneTime = 1
            If printWhat = "invoice" Then
                Me.Enabled = False
                Me.Focus()
                Dim PrintCopy As String
                If Setting.PrintCopies = "Y" Then
                    ' If the dialog is cancelled or left empty, the empty result skips printing
                    ' altogether.
                    PrintCopy = InputBox("Input No. of Copies", "Print Copies", 1)
                    If PrintCopy.ToString.Length <> 0 Then
                        ' The copy-letter prompt appears only for exactly one copy; more copies
                        ' use the loop below.
                        If Setting.PrintODT = "Y" And Val(PrintCopy) = 1 Then
                            Dim PrintCopyName As String
                            PrintCopyName = InputBox("Type O-Original,D-Duplicate,T-Triplicate,E-Extra Copy", "Print Copy Name", "O")
                            If PrintCopyName.ToString.Length <> 0 Then
                                ' O, D, T and E map to 1 to 4; any other text, including lowercase
                                ' letters, maps to 0.
                                Dim PrintCopyType As Integer = IIf(PrintCopyName = "O", 1, IIf(PrintCopyName = "D", 2, IIf(PrintCopyName = "T", 3, IIf(PrintCopyName = "E", 4, 0))))
                                Print_Transaction("print", PrintCopyType)
                            End If
                        Else
                            ' Each copy is passed its own number, so three copies print as types
                            ' 1, 2 and 3, the same numbers the letters O, D and T give. A
                            ' non-numeric count gives Val 0, and the loop does not run.
                            For KI As Integer = 1 To Val(PrintCopy)
                                Print_Transaction("print", KI)
                            Next
                        End If
                    End If
                Else
                    Print_Transaction("print", 1)
                End If
                Me.Enabled = True
            ElseIf printWhat = "estimate" Then
                Me.Enabled = False
                Me.Focus()
                Dim PrintCopy As String
                If Setting.PrintCopies = "Y" Then
                    PrintCopy = InputBox("Input No. of Copies", "Print Copies", 1)
                    If PrintCopy.ToString.Length <> 0 Then
                        If Setting.PrintODT = "Y" And Val(PrintCopy) = 1 Then
                            Dim PrintCopyName As String
                            ' The default here is "A", which is not one of the listed letters, so
                            ' accepting it prints with type 0.
                            PrintCopyName = InputBox("Type O-Original,D-Duplicate,T-Triplicate,E-Extra Copy", "Print Copy Name", "A")
                            If PrintCopyName.ToString.Length <> 0 Then
                                Dim PrintCopyType As Integer = IIf(PrintCopyName = "O", 1, IIf(PrintCopyName = "D", 2, IIf(PrintCopyName = "T", 3, IIf(PrintCopyName = "E", 4, 0))))
                                Print_Estimate("print", PrintCopyType)
                            End If
                        Else
                            For KI As Integer = 1 To Val(PrintCopy)
                                Print_Estimate("print", KI)
                            Next
                        End If
                    End If
                Else
                    Print_Estimate("print", 1)
                End If
            ElseIf printWhat = "bankletter" Then
                Me.Enabled = False
                Me.Focus()
                Dim PrintCopy As String
                If Setting.PrintCopies = "Y" Then
                    PrintCopy = InputBox("Input No. of Copies", "Print Copies", 1)
                    If PrintCopy.ToString.Length <> 0 Then
                        If Setting.PrintODT = "Y" And Val(PrintCopy) = 1 Then
                            Dim PrintCopyName As String
                            ' Same default "A" as the estimate path, so accepting it gives type 0.
                            PrintCopyName = InputBox("Type O-Original,D-Duplicate,T-Triplicate,E-Extra Copy", "Print Copy Name", "A")
                            If PrintCopyName.ToString.Length <> 0 Then
                                Dim PrintCopyType As Integer = IIf(PrintCopyName = "O", 1, IIf(PrintCopyName = "D", 2, IIf(PrintCopyName = "T", 3, IIf(PrintCopyName = "E", 4, 0))))
                                Print_BankLetter("print", PrintCopyType)
                            End If
                        Else
                            For KI As Integer = 1 To Val(PrintCopy)
                                Print_BankLetter("print", KI)
                            Next
                        End If
                    End If
                Else
                    Print_BankLetter("print", 1)
                End If
            ElseIf printWhat = "covernote" Then
                Me.Enabled = False
                Me.Focus()
                Dim PrintCopy As String
                If Setting.PrintCopies = "Y" Then
                    PrintCopy = InputBox("Input No. of Copies", "Print Copies", 1)
                    If PrintCopy.ToString.Length <> 0 Then
                        If Setting.PrintODT = "Y" And Val(PrintCopy) = 1 Then
                            Dim PrintCopyName As String
                            PrintCopyName = InputBox("Type O-Original,D-Duplicate,T-Triplicate,E-Extra Copy", "Print Copy Name", "A")
                            If PrintCopyName.ToString.Length <> 0 Then
                                Dim PrintCopyType As Integer = IIf(PrintCopyName = "O", 1, IIf(PrintCopyName = "D", 2, IIf(PrintCopyName = "T", 3, IIf(PrintCopyName = "E", 4, 0))))
                                Print_CoverNote("print", PrintCopyType)
                            End If
                        Else
                            ' Cover notes follow the same numbering as invoices: copy index equals
                            ' copy type.
                            For KI As Integer = 1 To Val(PrintCopy)
                                Print_CoverNote("print", KI)
                            Next
                        End If
                    End If
                Else
                    Print_CoverNote("print", 1)
                End If
            End If

        End If
        ' Runs after both branches, so the form is enabled again after the StopForm path too.
        Me.Enabled = True

        ' A limit of 0 disables both Print and View for this form.
        If Val(mePrintUpTo) = 0 Then
            But_Print.Enabled = False
            But_View.Enabled = False
        End If
        But_Quit.Focus()
        ' mePrintOneTime is always 1 by this point, because one branch requires it and the other
        ' sets it. So only the TransactionInLoop setting decides whether the form quits
        ' automatically.
        If mePrintOneTime = 1 And Setting.TransactionInLoop = "Y" Then
            But_Quit_Click(But_Quit, New System.EventArgs)
        End If
    End Sub
End Class
