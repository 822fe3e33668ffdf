' Runs the new-financial-year process in two phases. Each phase works through a fixed list of
' Boolean steps one at a time as background tasks, and the wait form's status label is updated
' before each step. CreateAllFunctionNewFinancialYear first runs CodeUpdate_Led_Item_Voucher and
' clears the transfer column of mdis and dis through NewConStr. It then runs the balance,
' outstanding, challan, order and cleanup steps. CarryBalances carries ledger, item and
' outstanding balances forward. Some steps run only when comptype contains a particular substring.
Imports MaterialSkin
Imports System.Data.OleDb
Imports System.Drawing.Printing

Partial Friend Class CreateNewFinancialYear
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each step is built with New Task and started explicitly, then awaited before the next label
    ''' is set. The steps therefore never overlap. When this method is called from the form's
    ''' thread, each Await resumes on that thread, so the label can be updated here directly.
    ''' </summary>
    Public Async Function CreateAllFunctionNewFinancialYear() As Task(Of Boolean)
        Call CodeUpdate_Led_Item_Voucher()
        Dim mystring As String = String.Empty
        Dim cmddirect As New OleDbCommand
        ' Neither update has a WHERE clause, so the transfer column is cleared in every row of
        ' mdis and dis. NewConStr must already be open, because ExecuteNonQuery on a closed
        ' OleDbConnection throws InvalidOperationException.
        mystring = "update mdis set transfer='' "
        cmddirect = New OleDbCommand(mystring, NewConStr)
        cmddirect.ExecuteNonQuery()
        mystring = "update dis set transfer='' "
        cmddirect = New OleDbCommand(mystring, NewConStr)
        cmddirect.ExecuteNonQuery()

        pleasewaitform.lblMsg2.Text = "Checking Ledger Balances"
        ' The step's result is stored in a local but never tested, so a step returning False does
        ' not stop the steps after it.
        Dim cbsTask = New Task(Of Boolean)(AddressOf LedgerClosingbal)
        cbsTask.Start()
        Dim outvalue As Boolean = Await cbsTask

        pleasewaitform.lblMsg2.Text = "Checking Ledger Outstandings"
        Dim cbtTask = New Task(Of Boolean)(AddressOf Outstanding)
        cbtTask.Start()
        Dim outvalue1 As Boolean = Await cbtTask

        pleasewaitform.lblMsg2.Text = "Checking Item Closing"
        Dim cbuTask = New Task(Of Boolean)(AddressOf ItemClosingBal)
        cbuTask.Start()
        Dim outvalue2 As Boolean = Await cbuTask

        pleasewaitform.lblMsg2.Text = "Checking Scrape Closing"
        Dim cbvTask = New Task(Of Boolean)(AddressOf ScrapeWaste)
        cbvTask.Start()
        Dim outvalue3 As Boolean = Await cbvTask

        pleasewaitform.lblMsg2.Text = "Checking Party Not In Transaction"
        Dim cbwTask = New Task(Of Boolean)(AddressOf PNotInTransaction)
        cbwTask.Start()
        Dim outvalue4 As Boolean = Await cbwTask

        pleasewaitform.lblMsg2.Text = "Checking Item Not In Transaction"
        Dim cbxTask = New Task(Of Boolean)(AddressOf ItemnotinTransact)
        cbxTask.Start()
        Dim outvalue5 As Boolean = Await cbxTask


        pleasewaitform.lblMsg2.Text = "Checking Sale Challan"
        Dim cbyTask = New Task(Of Boolean)(AddressOf SaleChallan)
        cbyTask.Start()
        Dim outvalue6 As Boolean = Await cbyTask


        pleasewaitform.lblMsg2.Text = "Checking Sale Return Challan"
        Dim cbzTask = New Task(Of Boolean)(AddressOf Salereturn)
        cbzTask.Start()
        Dim outvalue60 As Boolean = Await cbzTask

        pleasewaitform.lblMsg2.Text = "Checking Sale Scrape Challan"
        Dim ccaTask = New Task(Of Boolean)(AddressOf SaleScrapewaste)
        ccaTask.Start()
        Dim outvalue7 As Boolean = Await ccaTask

        pleasewaitform.lblMsg2.Text = "Checking Replace Issue Challan"
        Dim ccbTask = New Task(Of Boolean)(AddressOf ReplaceIssue)
        ccbTask.Start()
        Dim outvalue8 As Boolean = Await ccbTask


        pleasewaitform.lblMsg2.Text = "Checking Purchase Challan"
        Dim cccTask = New Task(Of Boolean)(AddressOf PurChallan)
        cccTask.Start()
        Dim outvalue9 As Boolean = Await cccTask


        pleasewaitform.lblMsg2.Text = "Checking Purchase Return Challan"
        Dim ccdTask = New Task(Of Boolean)(AddressOf PurReturn)
        ccdTask.Start()
        Dim outvalue70 As Boolean = Await ccdTask

        pleasewaitform.lblMsg2.Text = "Checking Purchase Scrape Challan"
        Dim cceTask = New Task(Of Boolean)(AddressOf PurScrapeWaste)
        cceTask.Start()
        Dim outvalue72 As Boolean = Await cceTask


        pleasewaitform.lblMsg2.Text = "Checking Replace Receive Challan"
        Dim ccfTask = New Task(Of Boolean)(AddressOf ReplaceRecieve)
        ccfTask.Start()
        Dim outvalue71 As Boolean = Await ccfTask

        pleasewaitform.lblMsg2.Text = "Checking Sale Order"
        Dim ccgTask = New Task(Of Boolean)(AddressOf SaleOrder)
        ccgTask.Start()
        Dim outvalue10 As Boolean = Await ccgTask


        pleasewaitform.lblMsg2.Text = "Checking Purchase Order"
        Dim cchTask = New Task(Of Boolean)(AddressOf PurchaseOrder)
        cchTask.Start()
        Dim outvalue11 As Boolean = Await cchTask

        ' InStr returns a 1-based position, or 0 when the text is absent. For example, a comptype
        ' of "CITY WATER WORKS" gives 6, so the water-bill step runs. Under the default binary
        ' compare the match is case-sensitive.
        If InStr(comptype, "WATER WORKS") > 0 Then
            pleasewaitform.lblMsg2.Text = "Checking Water Bills"
            Dim cciTask = New Task(Of Boolean)(AddressOf WaterBills_Transfer)
            cciTask.Start()
            Dim outvalue12 As Boolean = Await cciTask
        End If

        ' DeleteOldRecord runs last, only after every transfer step before it has finished.
        pleasewaitform.lblMsg2.Text = "Checking Old Records"
        Dim ccjTask = New Task(Of Boolean)(AddressOf DeleteOldRecord)
        ccjTask.Start()
        Dim outvalue13 As Boolean = Await ccjTask

        ' Returns True whatever the individual steps returned.
        Return True
    End Function
    ''' <summary>
    ''' Carries balances forward in a fixed order: ledger balances, then item balances, then
    ''' outstandings. Loans are carried last, and only for finance companies.
    ''' </summary>
    Public Async Function CarryBalances() As Task(Of Boolean)
        pleasewaitform.lblMsg2.Text = "Checking Ledger Balance"
        Dim tsk67 = New Task(Of Boolean)(AddressOf CarryLedgerBalances)
        tsk67.Start()
        Dim obj67 = Await tsk67
        pleasewaitform.lblMsg2.Text = "Checking Item Balance"
        Dim tsk68 = New Task(Of Boolean)(AddressOf CarryItemBalances)
        tsk68.Start()
        Dim obj68 = Await tsk68
        pleasewaitform.lblMsg2.Text = "Checking Ledger Outstandings"
        Dim tsk69 = New Task(Of Boolean)(AddressOf Carry_Outstanding)
        tsk69.Start()
        Dim obj69 = Await tsk69
        ' Uses the same substring test as the water-bill step, with "FINANCE". The label text
        ' repeats the outstandings message while CarryLoansFinance runs.
        If InStr(comptype, "FINANCE") > 0 Then
            pleasewaitform.lblMsg2.Text = "Checking Ledger Outstandings"
            Dim tsk69A = New Task(Of Boolean)(AddressOf CarryLoansFinance)
            tsk69A.Start()
            Dim obj69A = Await tsk69A
        End If

        Return True
    End Function

End Class
