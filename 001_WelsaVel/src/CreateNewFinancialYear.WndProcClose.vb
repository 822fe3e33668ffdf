' Closes the financial-year dialog and runs one of its two long jobs, chosen by meLoadAs:
' "newyear" starts a new financial year and "carry" carries balances forward. Both paths show a
' please-wait overlay and await the data work. They then run two passes of WavesSelfDoctor checks,
' each behind IndexUpdateForm: a "structure" verification and an "update" restricted to structure.
' WndProc lets the disabled form still close at the end of the "newyear" path.
Imports System.Data.SqlClient

Partial Friend Class CreateNewFinancialYear
    Inherits System.Windows.Forms.Form

    ' _Call closes the form while it is disabled; Mono's Form ignores WM_CLOSE then (.NET closes
    ' it), so the form is enabled again as its close message arrives, as the shadow forms are.
    Protected Overrides Sub WndProc(ByRef m As Message)
        If m.Msg = &H10 Then Enabled = True ' WM_CLOSE
        ' The base handler still receives the same message, so closing goes on as normal once
        ' Enabled is set.
        MyBase.WndProc(m)
    End Sub

    ''' <summary>
    ''' Async Sub: the caller gets control back at the first Await and cannot wait for the job to
    ''' finish.
    ''' </summary>
    Public Async Sub _Call()

        ' Any meLoadAs value other than these two strings makes the call do nothing.
        If meLoadAs = "newyear" Then
            ' Unparsable text stops the flow here, before any screen is hidden or
            ' any data is touched.
            Dim parsedDateTo As Date
            If Not Date.TryParse(Me.txtDateTo.Text, parsedDateTo) Then
                MsgBox("Please enter a valid end date.")
                Me.txtDateTo.Focus()
                Exit Sub
            End If
            ' The end date is stored in the module before GetNewFinancialYear runs.
            NewFinancialYearModule.NewToYear = parsedDateTo
            Me.Hide()
            ShadowForm.Close()
            WaitShadow.Close()
            mainform.Refresh()

            WaitShadow.Show()
            WaitShadow.ShadoAlign(pleasewaitform)
            WaitShadow.Refresh()
            ' Explicit Refresh calls repaint the overlay now, because the synchronous calls that
            ' follow keep the message loop from painting it.
            pleasewaitform.Refresh()
            pleasewaitform.lblMsg1.Text = "Creating New"
            pleasewaitform.lblMsg2.Text = "Financial Year"
            pleasewaitform.Refresh()
            ' Order matters: the year is created, then NewConFinancialYear runs, and only then is
            ' the data transfer awaited.
            NewFinancialYearModule.GetNewFinancialYear()
            NewConFinancialYear()
            pleasewaitform.lblMsg1.Text = "Transfer All Data"
            pleasewaitform.lblMsg2.Text = "As Per Choice"
            pleasewaitform.Refresh()
            Await CreateAllFunctionNewFinancialYear()

            pleasewaitform.Close()
            WaitShadow.Close()

            ' The active company and the year range move to the new year before the verification
            ' passes run against it.
            compid = NewName
            Compdata()
            ' The form is disabled here but closed later; that close works only because WndProc
            ' re-enables it on WM_CLOSE.
            Me.Enabled = False
            ShadowForm.Close()


            financialyearfrom = NewFromYear
            financialyearto = NewToYear
            ShadowForm1.Close()
            ShadowForm1.Show()
            IndexUpdateForm.meLoadAs = "structure"
            ShadowForm1.ShadoAlign(IndexUpdateForm)
            WavesSelfDoctor.Structure_Verification()
            IndexUpdateForm.Close()
            ShadowForm1.Close()
            ShadowForm1.Close()
            ShadowForm1.Show()
            IndexUpdateForm.meLoadAs = "update"
            ShadowForm1.ShadoAlign(IndexUpdateForm)
            ' The update pass enables only the structure flag; accounts, inventory and the
            ' without-server option are all turned off.
            Dim objUpdation As New WavesSelfDoctor.UpdationClass
            objUpdation.DoStructure = True
            objUpdation.DoAccounts = False
            objUpdation.DoInventory = False
            objUpdation.DoWithoutServer = False
            WavesSelfDoctor.Updation_All_Accounting_Functions(objUpdation)
            IndexUpdateForm.Close()
            ShadowForm1.Close()
            Me.Close()
            ' The new-year path ends by showing ShadowForm aligned to companyform.
            ShadowForm.Show()
            ShadowForm.ShadoAlign(companyform)

        ElseIf meLoadAs = "carry" Then
            ' The carry path hides this form instead of closing it, and closes it only after
            ' ProcessForm has run.
            Me.Visible = False
            ShadowForm.Visible = False
            mainform.Refresh()

            WaitShadow.Close()
            WaitShadow.Show()
            WaitShadow.ShadoAlign(pleasewaitform)
            WaitShadow.Refresh()
            pleasewaitform.Refresh()
            mainform.Refresh()
            pleasewaitform.lblMsg1.Text = "Carry Balances"
            pleasewaitform.lblMsg2.Text = "As Per Choice"
            pleasewaitform.Refresh()
            Await CarryBalances()

            pleasewaitform.Close()
            WaitShadow.Close()

            ShadowForm1.Close()
            ShadowForm1.Show()
            IndexUpdateForm.meLoadAs = "structure"
            ShadowForm1.ShadoAlign(IndexUpdateForm)
            WavesSelfDoctor.Structure_Verification()
            IndexUpdateForm.Close()
            ShadowForm1.Close()
            ShadowForm1.Close()
            ShadowForm1.Show()
            IndexUpdateForm.meLoadAs = "update"
            ShadowForm1.ShadoAlign(IndexUpdateForm)
            Dim objUpdation As New WavesSelfDoctor.UpdationClass
            objUpdation.DoStructure = True
            objUpdation.DoAccounts = False
            objUpdation.DoInventory = False
            objUpdation.DoWithoutServer = False
            WavesSelfDoctor.Updation_All_Accounting_Functions(objUpdation)
            IndexUpdateForm.Close()
            ShadowForm1.Close()
            WaitShadow.Close()
            WaitShadow.Show()
            WaitShadow.ShadoAlign(ProcessForm)
            ProcessForm.Refresh()
            ProcessForm.Focus()
            ProcessForm.Progress()
            Me.Close()
            ShadowForm.Close()
            ' The main window is reloaded and re-enabled last, and focus goes back to its first
            ' button.
            loadframe()
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
        End If
    End Sub

End Class
