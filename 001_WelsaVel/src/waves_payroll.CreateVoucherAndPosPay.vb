' Saves the month's salary grid into the empAttend table and then posts one journal voucher per
' paid employee by driving a VoucherEntryForm as a user would, with a set of plain data-holder
' classes for POS payment requests and responses beside it. The button handler disables the form
' and shows a wait form, writes each grid row's deductions and voucher number, reloads the grid,
' and calls the attendance handler. It then fills and saves voucher entries row by row. The
' voucher form lives in the shared newVchForm array at slot VFindex, which is raised before use
' and lowered again on both the success and the error path. The POS classes hold fields only, with
' strings defaulting to empty and numbers to the values set on their fields.
Partial Public Class waves_payroll
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs entirely on the UI thread except while awaiting GetGridWithData, so the repeated
    ''' Refresh calls are what keep the wait message painted during the long synchronous loops.
    ''' </summary>
    Private Async Sub btnCreateVoucehr_Click(sender As Object, e As EventArgs) Handles btnCreateVoucehr.Click
        Try
            ' Disabling the whole form stops a second click from starting another save while the
            ' Async Sub is still running; every exit path below re-enables it.
            Me.Enabled = False
            pleasewaitform.lblMsg1.Text = "Saving Salary"
            ' The shadow is closed before it is shown so that a window left open by an earlier run
            ' does not stay behind when this one starts.
            WaitShadow.Close()
            WaitShadow.Show()
            WaitShadow.ShadoAlign(pleasewaitform)
            ' Forces a repaint now, because the database loop that follows blocks message
            ' processing and the new label text would otherwise not appear.
            Me.Refresh()
            pleasewaitform.Refresh()
            WaitShadow.Refresh()

            Dim con1 As New OleDb.OleDbConnection
            Dim cmd1 As OleDb.OleDbCommand


            ' The connection is opened once and reused for every row's update command.
            con1.ConnectionString = connectionString
            con1.Open()

            ' Finally closes the connection even when an update throws. The exception then reaches
            ' the outer Catch, which closes the wait forms and re-enables the screen.
            Try
            For i = 0 To DGV_SALARY.Rows.Count - 1
                ' Appending "" turns a Nothing cell into an empty string, and Val of that is 0. So
                ' a blank, null or zero voucher cell all count as missing, while a cell holding
                ' "12" keeps voucher 12.
                If Val(DGV_SALARY.Rows(i).Cells("voucher").Value & "") = 0 Then
                    ' The new number is written back into the grid cell so that the voucher
                    ' parameter below sends it to the table for this row.
                    DGV_SALARY.Rows(i).Cells("voucher").Value = GetVoucherNo()
                End If
                cmd1 = New OleDb.OleDbCommand
                cmd1.Connection = con1
                ' OleDb ignores parameter names and binds by position, so the AddWithValue calls
                ' below must stay in the same order as the question marks: eight SET values, then
                ' code, year and month.
                cmd1.CommandText = "update empAttend set salDeduct=?,esi=?,adv=?,tds=?,sct=?,salIncen=?,salExtra=?,voucher=? where empCode=? and empYear=? and empMonth=? "
                ' Val returns a Double and gives 0 for empty or non-numeric cells, so blank
                ' amounts are stored as 0 rather than failing.
                cmd1.Parameters.AddWithValue("@DED", Val(DGV_SALARY.Rows(i).Cells("DED").Value & ""))
                cmd1.Parameters.AddWithValue("@esi", Val(DGV_SALARY.Rows(i).Cells("esi").Value & ""))
                cmd1.Parameters.AddWithValue("@adv", Val(DGV_SALARY.Rows(i).Cells("adv").Value & ""))
                cmd1.Parameters.AddWithValue("@tds", Val(DGV_SALARY.Rows(i).Cells("tds").Value & ""))
                cmd1.Parameters.AddWithValue("@sct", Val(DGV_SALARY.Rows(i).Cells("sct").Value & ""))
                cmd1.Parameters.AddWithValue("@INCEN", Val(DGV_SALARY.Rows(i).Cells("INCEN").Value & ""))
                cmd1.Parameters.AddWithValue("@EXTRA", Val(DGV_SALARY.Rows(i).Cells("EXTRA").Value & ""))
                cmd1.Parameters.AddWithValue("@voucer", Val(DGV_SALARY.Rows(i).Cells("voucher").Value & ""))
                ' The employee code is passed as text rather than through Val, so its exact
                ' characters are matched against empCode.
                cmd1.Parameters.AddWithValue("@empCode", DGV_SALARY.Rows(i).Cells("empId").Value & "")
                cmd1.Parameters.AddWithValue("@YEAR", cmb_year.SelectedItem)
                ' MonthName needs 1 to 12, so this treats SelectedIndex itself as the month
                ' number. For example, index 3 gives "March", and index 0 would throw. The date on
                ' the voucher uses the same convention.
                cmd1.Parameters.AddWithValue("@MONTH", MonthName(cmb_mnth.SelectedIndex, 0))
                ' The affected-row count is not checked, so a row with no matching empAttend
                ' record is skipped silently.
                cmd1.ExecuteNonQuery()
            Next
            Finally
            con1.Close()
            End Try

            ' The posting loop below reads SAL, voucher and empId from the grid as rebuilt by this
            ' call, not from the values edited before the save.
            Await GetGridWithData()


            ' Called with Nothing for sender and e, so that handler must not depend on either
            ' argument.
            Call btnAttGen_Click(Nothing, Nothing)
            pleasewaitform.lblMsg1.Text = "Creating Voucher"
            Me.Refresh()
            pleasewaitform.Refresh()
            WaitShadow.Refresh()

            ' Errors while posting are reported here, so the wait form still closes and the
            ' screen is enabled again afterwards.
            Try
                ' VFindex is a shared counter into newVchForm. It is raised here so this form gets
                ' its own slot, and it must be lowered exactly once afterwards, which both the
                ' normal path and the Catch do.
                VFindex = VFindex + 1
                newVchForm(VFindex) = New VoucherEntryForm
                newVchForm(VFindex).meCallFrom = mainform
                newVchForm(VFindex).meFocusTo = mainform
                newVchForm(VFindex).meNewModify = "new"
                newVchForm(VFindex).meLoadAs = "MainForm"
                newVchForm(VFindex).meVoucherBook = "RECEIPT"
                ' The form is shown before the loop so that its load work has run before the loop
                ' starts setting its fields and calling its methods.
                newVchForm(VFindex).Show()


                ' Only rows with a positive SAL get a voucher. Rows with zero, blank or negative
                ' salary are skipped, although their empAttend update above has already been
                ' saved.
                For Each dRow As DataGridViewRow In DGV_SALARY.Rows
                    If Val(dRow.Cells("SAL").Value & "") > 0 Then
                        newVchForm(VFindex).meVoucherBook = "JOURNAL"
                        newVchForm(VFindex).align()
                        ' The voucher number comes from the reloaded grid, so it is the same
                        ' number just written to empAttend for this employee.
                        newVchForm(VFindex).myVoucherNo = dRow.Cells("voucher").Value
                        newVchForm(VFindex).DGV_Load()

                        newVchForm(VFindex).DGV_SelectionChanged()
                        newVchForm(VFindex).myDt = New DataTable
                        ' DataTable.Clone copies only the columns of
                        ' Outstanding_Adjust_TableStructure, so each voucher starts with an empty
                        ' table of that shape.
                        newVchForm(VFindex).myDt = Outstanding_Adjust_TableStructure.Clone
                        ' DateSerial with day 0 gives the last day of the month before, so month
                        ' SelectedIndex + 1 with day 0 is the last day of month SelectedIndex. For
                        ' example, index 3 gives day 31 of March in the chosen year.
                        newVchForm(VFindex).txtDate.Text = Format(DateSerial(cmb_year.Text, cmb_mnth.SelectedIndex + 1, 0), "dd-MM-yyyy")
                        newVchForm(VFindex).txtDate.Focus()
                        newVchForm(VFindex).Refresh()
                        MainMdi.Refresh()
                        ' First line of the voucher: the employee's own ledger, taken from empId,
                        ' is credited with the salary.
                        newVchForm(VFindex).myPartyCode = dRow.Cells("empId").Value
                        newVchForm(VFindex).LoadLedger_Detail()
                        ' di selects the voucher line being edited, 1 here and 2 for the second
                        ' entry, and is passed to modifyvoucherentry.
                        newVchForm(VFindex).di = 1
                        newVchForm(VFindex).rep = False
                        newVchForm(VFindex).txtCD.Text = "Cr"
                        ' myCurDrCr is copied from the Dr/Cr text box before modifyvoucherentry
                        ' runs, so both say "Cr" for this line.
                        newVchForm(VFindex).myCurDrCr = newVchForm(VFindex).txtCD.Text
                        newVchForm(VFindex).modifyvoucherentry(newVchForm(VFindex).di)
                        newVchForm(VFindex).txtParty.Visible = True
                        newVchForm(VFindex).lblBalance.Visible = True
                        ' Math.Abs keeps the credit positive. Since only SAL > 0 reaches this
                        ' point, it does not change the value here; for SAL 15000 the credit is
                        ' 15000.
                        newVchForm(VFindex).txtCredit.Text = Math.Abs(dRow.Cells("SAL").Value)
                        newVchForm(VFindex).txtDebit.Visible = False
                        newVchForm(VFindex).txtCredit.Visible = True
                        newVchForm(VFindex).txtCredit.Focus()
                        newVchForm(VFindex).funUpdate()
                        newVchForm(VFindex).Refresh()
                        ' Second line: ledger code "151" is debited with the same amount, so for
                        ' SAL 15000 the voucher carries Cr 15000 and Dr 15000 and balances.
                        newVchForm(VFindex).myPartyCode = "151"
                        newVchForm(VFindex).LoadLedger_Detail()
                        newVchForm(VFindex).di = 2
                        newVchForm(VFindex).rep = False
                        newVchForm(VFindex).txtCD.Text = "Dr"
                        newVchForm(VFindex).myCurDrCr = newVchForm(VFindex).txtCD.Text
                        newVchForm(VFindex).modifyvoucherentry(newVchForm(VFindex).di)
                        newVchForm(VFindex).txtParty.Visible = True
                        newVchForm(VFindex).lblBalance.Visible = True
                        ' The debit uses the same cell as the credit above, so the two lines
                        ' cannot differ in amount.
                        newVchForm(VFindex).txtDebit.Text = Math.Abs(dRow.Cells("SAL").Value)
                        newVchForm(VFindex).txtDebit.Visible = True
                        newVchForm(VFindex).txtCredit.Visible = False
                        newVchForm(VFindex).txtDebit.Focus()
                        newVchForm(VFindex).funUpdate()
                        newVchForm(VFindex).Refresh()

                        ' The date is set again after both lines have been entered, so the saved
                        ' voucher carries the month-end date computed above.
                        newVchForm(VFindex).txtDate.Text = Format(DateSerial(cmb_year.Text, cmb_mnth.SelectedIndex + 1, 0), "dd-MM-yyyy")
                        newVchForm(VFindex).txtDate.Focus()

                        ' For example, month "March" and year "2024" give the remark "SALARY FOR
                        ' THE MONTH OF March, 2024".
                        newVchForm(VFindex).txtRemark1.Text = "SALARY FOR THE MONTH OF " & cmb_mnth.Text & ", " & cmb_year.Text
                        newVchForm(VFindex).txtRemark2.Text = ""
                        ' Called with this voucher's number immediately before saving, so a repost
                        ' under a number already held in empAttend goes through this call first.
                        newVchForm(VFindex).Delete_Old_Voucherentry(newVchForm(VFindex).myVoucherNo, False)
                        ' The save handler is invoked directly, passing its own button as sender,
                        ' and the same form is then reused for the next employee's voucher.
                        Call newVchForm(VFindex).btnSaveYes_Click(newVchForm(VFindex).btnSaveYes, New System.EventArgs)
                    End If
                Next
                ' One form instance serves every row, so it is closed only once, after the last
                ' voucher.
                newVchForm(VFindex).Close()
                VFindex = VFindex - 1

            Catch ex As Exception
                ' If a voucher fails, the remaining rows get no voucher, while the empAttend
                ' updates made earlier stay in the table.
                If newVchForm(VFindex) IsNot Nothing Then newVchForm(VFindex).Close()
                VFindex = VFindex - 1
                MsgBox(ex.Message)
            End Try

            ' Reached after either a successful post or a reported posting error, so the wait
            ' forms always close on these paths.
            pleasewaitform.Close()
            WaitShadow.Close()
            Me.Enabled = True
        Catch ex As Exception
            pleasewaitform.Close()
            WaitShadow.Close()
            Me.Enabled = True
            MsgBox(ex.Message)
        End Try

    End Sub
End Class

''' <summary>
''' Groups the POS payment data classes as nested types. They hold values only and have no
''' behaviour.
''' </summary>
Public Class PosPayModels


    ''' <summary>
    ''' Request data for creating a POS payment transaction. It carries the amount, invoice details,
    ''' device and merchant identifiers, and a security token.
    ''' </summary>
    Public Class Transaction
        Private _bankName As String = String.Empty
        Private _bankPosBy As String = String.Empty
        Private _deviceSerialNumber As String = String.Empty
        Private _transactionNumber As String = String.Empty
        Private _invoiceNumber As String = String.Empty
        ''' <summary>
        ''' Defaults to 1, so a transaction that never sets SequenceNumber is sent as sequence 1.
        ''' </summary>
        Private _sequenceNumber As Double = 1
        Private _allowedPaymentMode As String = String.Empty
        Private _merchantStorePosCode As String = String.Empty
        Private _amount As Double = 0
        Private _userID As String = String.Empty
        Private _merchantID As String = String.Empty
        Private _securityToken As String = String.Empty
        Private _iMEI As String = String.Empty
        ''' <summary>
        ''' Defaults to 5 minutes when the caller does not set AutoCancelDurationInMinutes.
        ''' </summary>
        Private _autoCancelDurationInMinutes As Double = 5
        Private _totalInvoiceAmount As Double = 0

        Public Property TransactionNumber() As String
            Get
                Return _transactionNumber
            End Get
            Set
                _transactionNumber = Value
            End Set
        End Property

        Public Property SequenceNumber() As Double
            Get
                Return _sequenceNumber
            End Get
            Set
                _sequenceNumber = Value
            End Set
        End Property

        Public Property AllowedPaymentMode() As String
            Get
                Return _allowedPaymentMode
            End Get
            Set
                _allowedPaymentMode = Value
            End Set
        End Property

        Public Property MerchantStorePosCode() As String
            Get
                Return _merchantStorePosCode
            End Get
            Set
                _merchantStorePosCode = Value
            End Set
        End Property


        Public Property Amount() As Double
            Get
                Return _amount
            End Get
            Set
                _amount = Value
            End Set
        End Property




        Public Property UserID() As String
            Get
                Return _userID
            End Get
            Set
                _userID = Value
            End Set
        End Property
        Public Property MerchantID() As String
            Get
                Return _merchantID
            End Get
            Set
                _merchantID = Value
            End Set
        End Property

        Public Property SecurityToken() As String
            Get
                Return _securityToken
            End Get
            Set
                _securityToken = Value
            End Set
        End Property

        Public Property IMEI() As String
            Get
                Return _iMEI
            End Get
            Set
                _iMEI = Value
            End Set
        End Property

        Public Property AutoCancelDurationInMinutes() As Double
            Get
                Return _autoCancelDurationInMinutes
            End Get
            Set
                _autoCancelDurationInMinutes = Value
            End Set
        End Property
        Public Property TotalInvoiceAmount() As Double
            Get
                Return _totalInvoiceAmount
            End Get
            Set
                _totalInvoiceAmount = Value
            End Set
        End Property

        Public Property BankName() As String
            Get
                Return _bankName
            End Get
            Set
                _bankName = Value
            End Set
        End Property

        Public Property BankPosBy() As String
            Get
                Return _bankPosBy
            End Get
            Set
                _bankPosBy = Value
            End Set
        End Property

        Public Property DeviceSerialNumber() As String
            Get
                Return _deviceSerialNumber
            End Get
            Set
                _deviceSerialNumber = Value
            End Set
        End Property
        Public Property InvoiceNumber() As String
            Get
                Return _invoiceNumber
            End Get
            Set
                _invoiceNumber = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Request data for querying a transaction's status. It is identified by
    ''' PlutusTransactionReferenceID together with the merchant and device fields.
    ''' </summary>
    Public Class TransactionStatus

        Private _bankName As String = String.Empty
        Private _bankPosBy As String = String.Empty
        Private _deviceSerialNumber As String = String.Empty


        Private _merchantID As String = String.Empty
        Private _securityToken As String = String.Empty
        Private _iMEI As String = String.Empty
        Private _merchantStorePosCode As String = String.Empty
        Private _plutusTransactionReferenceID As String = String.Empty

        Public Property MerchantID() As String
            Get
                Return _merchantID
            End Get
            Set
                _merchantID = Value
            End Set
        End Property

        Public Property SecurityToken() As String
            Get
                Return _securityToken
            End Get
            Set
                _securityToken = Value
            End Set
        End Property

        Public Property IMEI() As String
            Get
                Return _iMEI
            End Get
            Set
                _iMEI = Value
            End Set
        End Property

        Public Property MerchantStorePosCode() As String
            Get
                Return _merchantStorePosCode
            End Get
            Set
                _merchantStorePosCode = Value
            End Set
        End Property

        Public Property PlutusTransactionReferenceID() As String
            Get
                Return _plutusTransactionReferenceID
            End Get
            Set
                _plutusTransactionReferenceID = Value
            End Set
        End Property
        Public Property BankName() As String
            Get
                Return _bankName
            End Get
            Set
                _bankName = Value
            End Set
        End Property

        Public Property BankPosBy() As String
            Get
                Return _bankPosBy
            End Get
            Set
                _bankPosBy = Value
            End Set
        End Property

        Public Property DeviceSerialNumber() As String
            Get
                Return _deviceSerialNumber
            End Get
            Set
                _deviceSerialNumber = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Request data for cancelling a transaction by its reference ID. Unlike the status request, it
    ''' also carries an amount.
    ''' </summary>
    Public Class TransactionCancel

        Private _merchantID As String = String.Empty
        Private _securityToken As String = String.Empty
        Private _iMEI As String = String.Empty
        Private _merchantStorePosCode As String = String.Empty
        Private _plutusTransactionReferenceID As String = String.Empty
        Private _amount As Double = 0

        Public Property MerchantID() As String
            Get
                Return _merchantID
            End Get
            Set
                _merchantID = Value
            End Set
        End Property

        Public Property SecurityToken() As String
            Get
                Return _securityToken
            End Get
            Set
                _securityToken = Value
            End Set
        End Property

        Public Property IMEI() As String
            Get
                Return _iMEI
            End Get
            Set
                _iMEI = Value
            End Set
        End Property

        Public Property MerchantStorePosCode() As String
            Get
                Return _merchantStorePosCode
            End Get
            Set
                _merchantStorePosCode = Value
            End Set
        End Property

        Public Property PlutusTransactionReferenceID() As String
            Get
                Return _plutusTransactionReferenceID
            End Get
            Set
                _plutusTransactionReferenceID = Value
            End Set
        End Property

        Public Property Amount() As Double
            Get
                Return _amount
            End Get
            Set
                _amount = Value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Wraps a PosMachine with Edate and the Ceby, Cedt, Cmby and Cmdt string fields.
    ''' </summary>
    Public Class PosMachineInsert
        ''' <summary>
        ''' Created with the object, so Machine is never Nothing unless a caller assigns Nothing to
        ''' it.
        ''' </summary>
        Private _machine As New PosMachine
        Private _edate As Date
        Private _ceby As String = String.Empty
        Private _cedt As String = String.Empty
        Private _cmby As String = String.Empty
        Private _cmdt As String = String.Empty

        Public Property Machine() As PosMachine
            Get
                Return _machine
            End Get
            Set
                _machine = Value
            End Set
        End Property

        Public Property Edate() As Date
            Get
                Return _edate
            End Get
            Set
                _edate = Value
            End Set
        End Property
        Public Property Ceby() As String
            Get
                Return _ceby
            End Get
            Set
                _ceby = Value
            End Set
        End Property
        Public Property Cedt() As String
            Get
                Return _cedt
            End Get
            Set
                _cedt = Value
            End Set
        End Property
        Public Property Cmby() As String
            Get
                Return _cmby
            End Get
            Set
                _cmby = Value
            End Set
        End Property
        Public Property Cmdt() As String
            Get
                Return _cmdt
            End Get
            Set
                _cmdt = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Stores one POS device's identifiers, credentials and the CardUpi value. Every string
    ''' defaults to empty.
    ''' </summary>
    Public Class PosMachine
        Private _bankBy As String = String.Empty
        Private _posBy As String = String.Empty
        Private _serialno As String = String.Empty
        Private _storeid As String = String.Empty
        Private _clientid As String = String.Empty
        Private _merchantPOS As String = String.Empty
        Private _token As String = String.Empty
        Private _merchantid As String = String.Empty
        Private _imei As String = String.Empty
        Private _cardUpi As String = String.Empty

        Public Property Serialno() As String
            Get
                Return _serialno
            End Get
            Set
                _serialno = Value
            End Set
        End Property
        Public Property Storeid() As String
            Get
                Return _storeid
            End Get
            Set
                _storeid = Value
            End Set
        End Property
        Public Property Clientid() As String
            Get
                Return _clientid
            End Get
            Set
                _clientid = Value
            End Set
        End Property
        Public Property MerchantPOS() As String
            Get
                Return _merchantPOS
            End Get
            Set
                _merchantPOS = Value
            End Set
        End Property
        Public Property Token() As String
            Get
                Return _token
            End Get
            Set
                _token = Value
            End Set
        End Property

        Public Property Merchantid() As String
            Get
                Return _merchantid
            End Get
            Set
                _merchantid = Value
            End Set
        End Property

        Public Property Imei() As String
            Get
                Return _imei
            End Get
            Set
                _imei = Value
            End Set
        End Property

        Public Property CardUpi() As String
            Get
                Return _cardUpi
            End Get
            Set
                _cardUpi = Value
            End Set
        End Property

        Public Property BankBy() As String
            Get
                Return _bankBy
            End Get
            Set
                _bankBy = Value
            End Set
        End Property

        Public Property PosBy() As String
            Get
                Return _posBy
            End Get
            Set
                _posBy = Value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Links a ledger id (Ledid) to a device serial number and a POS type.
    ''' </summary>
    Public Class PosMapping

        Private _ledid As String = String.Empty
        Private _serialno As String = String.Empty
        Private _postype As String = String.Empty

        Public Property Ledid() As String
            Get
                Return _ledid
            End Get
            Set
                _ledid = Value
            End Set
        End Property
        Public Property Serialno() As String
            Get
                Return _serialno
            End Get
            Set
                _serialno = Value
            End Set
        End Property


        Public Property Postype() As String
            Get
                Return _postype
            End Get
            Set
                _postype = Value
            End Set
        End Property


    End Class

    ''' <summary>
    ''' Response data from creating a transaction. It holds the success flag, messages, p2pRequestId
    ''' and PlutusTransactionReferenceID.
    ''' </summary>
    Public Class PosCreateTransaction_ResponseClass

        ''' <summary>
        ''' Assigning Nothing to a Boolean gives False, so success reads False until it is set.
        ''' </summary>
        Private _success As Boolean = Nothing
        Public Property success() As Boolean
            Get
                Return _success
            End Get
            Set
                _success = Value
            End Set
        End Property

        Private _message As String = String.Empty
        Public Property message() As String
            Get
                Return _message
            End Get
            Set
                _message = Value
            End Set
        End Property

        Private _p2pRequestId As String = String.Empty
        Public Property p2pRequestId() As String
            Get
                Return _p2pRequestId
            End Get
            Set
                _p2pRequestId = Value
            End Set
        End Property


        ''' <summary>
        ''' An explicit empty public constructor, so instances can be created with New and no
        ''' arguments.
        ''' </summary>
        Public Sub New()


        End Sub

        Private _responseMessage As String = String.Empty
        Public Property ResponseMessage() As String
            Get
                Return _responseMessage
            End Get
            Set
                _responseMessage = Value
            End Set
        End Property
        Private _plutusTransactionReferenceID As String = String.Empty
        Public Property PlutusTransactionReferenceID() As String
            Get
                Return _plutusTransactionReferenceID
            End Get
            Set
                _plutusTransactionReferenceID = Value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Response data for a status query, holding the success flag, a message and a request id.
    ''' </summary>
    Public Class PosTransactionStatus_ResponseClass

        Public Sub New()
        End Sub
        ''' <summary>
        ''' As in the create response, Nothing here means False.
        ''' </summary>
        Private _success As Boolean = Nothing
        Public Property Success() As Boolean
            Get
                Return _success
            End Get
            Set
                _success = Value
            End Set
        End Property
        Private _message As String = String.Empty
        Public Property Message() As String
            Get
                Return _message
            End Get
            Set
                _message = Value
            End Set
        End Property
        Private _requestId As String = String.Empty
        Public Property RequestId() As String
            Get
                Return _requestId
            End Get
            Set
                _requestId = Value
            End Set
        End Property
    End Class


End Class
