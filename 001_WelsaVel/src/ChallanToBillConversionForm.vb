''' <summary>
''' Turns the challans listed in myDt into sale invoices, one per party and ledger type. The Convert
''' button groups myDt by codep and ltype into dt, with each dt row carrying that party's challan
''' numbers as a quoted, comma-separated list. When series sale is on, it shows MultiSeriesForm and
''' returns without converting. Otherwise it calls Convert, which runs one invoice form per dt row
''' and then quits back to the caller. Convert reads mySeries, mySeriesCalc and the date, due-days
''' and print boxes, so these must be set before it runs.
''' </summary>
Public Class ChallanToBillConversionForm

    ''' <summary>
    ''' Quit closes anything only when this equals modifyTransactionform.Name.
    ''' </summary>
    Public meLoadFrom As String
    ''' <summary>
    ''' Input rows; they must have string columns codep and ltype, plus a challan column.
    ''' </summary>
    Public myDt As DataTable
    ''' <summary>
    ''' Rebuilt on each Convert click and read row by row by Convert.
    ''' </summary>
    Dim dt As DataTable
    Public mySeries As String
    ''' <summary>
    ''' Copied into the invoice's calculation box only when it is not blank.
    ''' </summary>
    Public mySeriesCalc As String

    Public Sub New()
        'To set parent Form on which form will show
        InitializeComponent()
        Me.MdiParent = MainMdi 'To set Parent
        mainform.Show()
    End Sub

    Private Sub ChallanToBillConversionForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Width = 475
        Me.Height = 240
        ' Centres the form inside the area given by mainwidth and mainheight2.
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight2 - Me.Height) / 2
    End Sub

    Private Sub txtCtoB_Date_Enter(sender As Object, e As EventArgs) Handles txtCtoB_Date.Enter, txtCtoB_DueDays.Enter, txtCtoB_Print.Enter, txtCtoB_Format.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub txtCtoB_Date_Leave(sender As Object, e As EventArgs) Handles txtCtoB_Date.Leave, txtCtoB_DueDays.Leave, txtCtoB_Print.Leave, txtCtoB_Format.Leave
        sender.BackColor = Color.FloralWhite
        sender.ForeColor = Color.Blue
    End Sub

    Private Sub txtCtoB_Date_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCtoB_Date.KeyDown, txtCtoB_DueDays.KeyDown, txtCtoB_Print.KeyDown, txtCtoB_Format.KeyDown
        ' Enter moves focus forward and Up moves it back through SendKeys; key code 27 (Escape)
        ' quits.
        If e.KeyCode = Keys.Enter Then SendKeys.Send("{Tab}")
        If e.KeyCode = Keys.Up Then SendKeys.Send("+{Tab}")
        If e.KeyCode = 27 Then btnCtoB_Quit_Click(btnCtoB_Quit, New System.EventArgs)
    End Sub

    Private Sub btnCtoB_Convert_Enter(sender As Object, e As EventArgs) Handles btnCtoB_Convert.Enter, btnCtoB_Quit.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub btnCtoB_Convert_Leave(sender As Object, e As EventArgs) Handles btnCtoB_Convert.Leave, btnCtoB_Quit.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub

    Private Sub btnCtoB_Convert_KeyDown(sender As Object, e As KeyEventArgs) Handles btnCtoB_Convert.KeyDown
        If e.KeyCode = 27 Then btnCtoB_Quit_Click(btnCtoB_Quit, New System.EventArgs)
    End Sub

    Private Sub btnCtoB_Convert_Click(sender As Object, e As EventArgs) Handles btnCtoB_Convert.Click
        Me.Enabled = False

        dt = New DataTable
        dt.Columns.Add("codep")
        dt.Columns.Add("challan")
        dt.Columns.Add("ltype")
        Dim challanNumbers As String = String.Empty

        ' One result per distinct codep and ltype pair, in codep order.
        Dim result = From p In myDt
            Group By codep = p.Field(Of String)("codep"), ltype = p.Field(Of String)("ltype")
                Into g = Group
            Order By codep
            Select codep, ltype

        For Each p In result
            dt.Rows.Add()
            With dt.Rows(dt.Rows.Count - 1)
                .Item("codep") = p.codep
                challanNumbers = String.Empty
                ' Single quotes are doubled so the codep value is valid inside the Select filter.
                ' The filter matches on codep alone.
                For Each q As DataRow In myDt.Select("codep='" & Replace(p.codep, "'", "''") & "' ")
                    ' Challans A1 and A2 build the string 'A1','A2', with a trailing comma that is
                    ' removed below.
                    challanNumbers = challanNumbers & "'" & q.Item("challan") & "',"
                Next
                If challanNumbers.Length > 0 Then challanNumbers = Mid(challanNumbers, 1, Len(challanNumbers) - 1)
                .Item("challan") = challanNumbers
                .Item("ltype") = p.ltype
            End With
        Next

        ' With no rows there is nothing to convert, so the form quits.
        If dt.Rows.Count > 0 Then
            If Setting.Series_Sale = "Y" Then
                Me.Enabled = False
                ' The shadow form is closed and reshown before MultiSeriesForm is aligned over it;
                ' Convert is not called on this path.
                ShadowForm3.Close() : ShadowForm3.Show()
                MultiSeriesForm.meLoadAs = Me.Name : MultiSeriesForm.meCallTo = Me
                MultiSeriesForm.meFocusTo = btnCtoB_Quit
                ShadowForm3.ShadoAlign(MultiSeriesForm)
                MultiSeriesForm.DGV.Focus()
                Exit Sub
            End If

            Convert()
        Else
            btnCtoB_Quit_Click(btnCtoB_Quit, New System.EventArgs)
        End If
    End Sub

    Private Sub btnCtoB_Quit_Click(sender As Object, e As EventArgs) Handles btnCtoB_Quit.Click
        ' For any other caller, Quit does nothing.
        If meLoadFrom = modifyTransactionform.Name Then
            Me.Close()
            ' Closes the topmost shadow form and pops IndexShadow before returning focus to the
            ' modify form.
            newShadowForm(IndexShadow).Close() : IndexShadow = IndexShadow - 1
            modTranForm(mTFind).Enabled = True
            modTranForm(mTFind).DGV.Focus()
        End If
    End Sub

    Private Sub txtCtoB_Print_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCtoB_Print.KeyPress
        ' ChangeTextForAll is given the allowed values YES and NO; Print and Format share the same
        ' handler logic.
        ChangeTextForAll(Me, Asc(e.KeyChar), sender, "YES,NO")
    End Sub

    Private Sub txtCtoB_Format_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCtoB_Format.KeyPress
        ChangeTextForAll(Me, Asc(e.KeyChar), sender, "YES,NO")
    End Sub

    ''' <summary>
    ''' Async Sub, so the Convert click returns at the first Await. Each row's save is awaited
    ''' before that form is printed and closed, and TFindex is raised and lowered per row, so every
    ''' row reuses the same slot.
    ''' </summary>
    Async Sub Convert()
        For Each p As DataRow In dt.Rows
            Me.Enabled = False : TFindex = TFindex + 1
            mdistype(TFindex) = "S" : disType1(TFindex) = "G" : disType2(TFindex) = "9"
            transactionType(TFindex) = "SALE INVOICE ENTRY"
            newTranForm(TFindex) = New transactionform
            newTranForm(TFindex).meLoadFrom = Me.Name
            newTranForm(TFindex).MyCheckTransaction = "new"
            newTranForm(TFindex).myMenuMainform = "newsalesmenu_click"
            newTranForm(TFindex).MyTransTitle = "SALE INVOICE ENTRY"
            newTranForm(TFindex).MeAsChallan = False
            newTranForm(TFindex).meAutoReSave = "yes"

            ' The series comes from mySeries through GetSeriesByCode with "SB", and is set before
            ' SetSeriesDetails and myBaseLoad.
            newTranForm(TFindex).MySeries = GetSeriesByCode(mySeries, "", "SB")
            newTranForm(TFindex).SetSeriesDetails()

            ' The challan list must be set before myBaseLoad runs.
            newTranForm(TFindex).myChallanToBill_ChallanNumbers = p.Item("challan")
            newTranForm(TFindex).myBaseLoad()
            newTranForm(TFindex).Show()

            newTranForm(TFindex).Get_LedgerDetail(p.Item("codep"))
            newTranForm(TFindex).MyParty_LoadInTransaction()
            newTranForm(TFindex).txtBillDate.Text = txtCtoB_Date.Text.ToString()
            If Trim(mySeriesCalc + String.Empty).Length > 0 Then newTranForm(TFindex).txtCalculation.Text = mySeriesCalc
            ' Due days replace the party's value only when they are greater than zero.
            If Val(txtCtoB_DueDays.Text) > 0 Then newTranForm(TFindex).MyPartyDueDays = Val(txtCtoB_DueDays.Text)

            ' Selects the pending challans for this party and ledger type; String.Empty turns a
            ' Nothing list into an empty string.
            Select_Pending_Transactions(newTranForm(TFindex).MyPartyCode, p.Item("ltype"), newTranForm(TFindex).myChallanToBill_ChallanNumbers + String.Empty)

            Await newTranForm(TFindex).btnSaveBill_Click(newTranForm(TFindex).btnSaveBill, New System.EventArgs)

            ' Prints only when the box holds exactly "YES".
            If txtCtoB_Print.Text = "YES" Then newTranForm(TFindex).But_Print_Click(newTranForm(TFindex).But_Print, New System.EventArgs)

            newTranForm(TFindex).Close() : TFindex = TFindex - 1
        Next p
        ' Runs once, after every row has been saved.
        btnCtoB_Quit_Click(btnCtoB_Quit, New System.EventArgs)
    End Sub


End Class
