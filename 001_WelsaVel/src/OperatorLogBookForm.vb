' Builds a log-book report from the userlog table for a date range, operator list, company code
' and kind of work, and shows it in print preview, sends it to the printer or writes it to an
' Excel workbook. The text boxes are driven from the keyboard. A preview, print or export request
' goes through Report, which picks report_LogBook_AllWork or report_LogBook_Log. Each of those
' builds the query, decrypts the matching rows into the shared repDt table and sets the paging
' fields. The PrintDocument then calls the matching _Print handler once per page, and that handler
' walks repDt using curRow and curPage. Report_MissingBill adds a MISSING mode that keeps only
' entries whose transaction number falls in a gap between stored sale numbers.
Imports System.Data.OleDb
Imports System.ComponentModel
Imports Microsoft.VisualBasic.FileIO
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices
Imports ScreenCaptureObj
Imports System.IO
Imports Ionic.Zip
Imports WavesAI
Public Class OperatorLogBookForm
    ''' <summary>
    ''' Report builds anything only when this equals "LogBook"; with any other value it just closes
    ''' the wait form and resets the selections.
    ''' </summary>
    Public myReportType As String
    ''' <summary>
    ''' Goes into the SQL unchanged inside "usr in(...)", so it must already be a comma-separated
    ''' list of quoted values in the same stored form as the usr column; Report sets it back to
    ''' Nothing after every run.
    ''' </summary>
    Public myOperatorList As String
    ''' <summary>
    ''' Either set by the caller or rebuilt by report_LogBook_AllWork as one quoted, encrypted code
    ''' when txtCompCode is not ALL; it is inserted into "ext in(...)" and cleared after each run.
    ''' </summary>
    Public myCompCodeList As String
    ''' <summary>
    ''' Holds one quoted, encrypted work type when a specific type is chosen; it becomes the "[type]
    ''' in(...)" filter and is cleared after each run.
    ''' </summary>
    Public myWorkList As String
    ''' <summary>
    ''' Series prefix that Report_MissingBill matches against the leading characters of m.vcn; an
    ''' empty value means every series.
    ''' </summary>
    Public mySeries As String
    ''' <summary>
    ''' Turned True once txtDateFrom passes Validating; the Return-key handler reads it to send
    ''' focus back to the start date.
    ''' </summary>
    Dim dateValidated As Boolean
    ''' <summary>
    ''' Choice list that ChangeTextForAll cycles through for the company box, in the form
    ''' "ALL,id1,id2"; it is built once in the Load handler.
    ''' </summary>
    Private CompStr As String = String.Empty
    ''' <summary>
    ''' Comma-joined missing numbers from Report_MissingBill; cleared at the start of each all-work
    ''' run so a previous MISSING run leaves nothing behind.
    ''' </summary>
    Dim billList As String = String.Empty
    ''' <summary>
    ''' Last output mode requested by a button: "view", "print" or "excel".
    ''' </summary>
    Public print As String = String.Empty
    ''' <summary>
    ''' Set in Report from the date boxes and used only for the "Log Book From … To …" heading on
    ''' each printed page.
    ''' </summary>
    Private repDateFrom As Date
    Private repDateTo As Date
    ''' <summary>
    ''' Paging state shared between a builder and its page handler: the builder sets TotalPage and
    ''' RowPerPage and resets curRow and curPage to 1; the handler advances them page by page.
    ''' </summary>
    Private TotalPage As Integer
    Private RowPerPage As Integer
    Private curPage As Integer
    Private curRow As Integer
    ''' <summary>
    ''' The report rows. Every column is created without a type, so all values, sno included, are
    ''' strings. The print handlers and the export read the rows in order.
    ''' </summary>
    Private repDt As DataTable
    ''' <summary>
    ''' Single-column table ("challan") of sale numbers found missing between consecutive stored
    ''' numbers.
    ''' </summary>
    Private missingDt As DataTable
    ''' <summary>
    ''' Full path of the most recent export file, with a random number added so repeated exports of
    ''' the same range don't collide.
    ''' </summary>
    Private ExcelFileName As String
    Public Sub New()
        InitializeComponent()
        ' The form is made a child of MainMdi, and mainform is shown behind it so closing this
        ' form can give control back to it.
        MdiParent = MainMdi
        mainform.Show()
    End Sub
    Private Sub OperatorLogBookForm_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        unloadframe()
        Me.Width = 450
        Me.Height = 430
        ' Centres the fixed 450×430 form within the area given by mainwidth and mainheight2.
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight2 - Me.Height) / 2
        ' Both date boxes start at whichever is later of the last bill date and the last challan
        ' date, so the default report covers a single day of the most recent activity.
        If myLastTransactionDateInventoryBills >= myLastTransactionDateInventoryChallan Then
            txtDateFrom.Text = Format(myLastTransactionDateInventoryBills, "dd-MM-yyyy")
            txtDateTo.Text = Format(myLastTransactionDateInventoryBills, "dd-MM-yyyy")
        Else
            txtDateFrom.Text = Format(myLastTransactionDateInventoryChallan, "dd-MM-yyyy")
            txtDateTo.Text = Format(myLastTransactionDateInventoryChallan, "dd-MM-yyyy")
        End If
        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionStringLogin
        cn.Open()
        Dim cmd As New OleDbCommand
        cmd.Connection = cn
        ' Reads from the login database the company ids whose type equals the literal, to offer
        ' them as company-code choices.
        cmd.CommandText = "select id from company where type='ZZZZZYYYY' "
        Dim da As New OleDbDataAdapter(cmd)
        Dim dt As New DataTable
        da.Fill(dt)
        cn.Close()
        ' Builds CompStr with a trailing comma and then drops it and prefixes ALL. For example,
        ' ids 3 and 7 give "3,7," and then "ALL,3,7". With no rows CompStr stays empty.
        For Each row As DataRow In dt.Rows
            CompStr &= row("id") & ","
        Next
        If CompStr.Length > 0 Then CompStr = "ALL," & Mid(CompStr, 1, Len(CompStr) - 1)
    End Sub
    ''' <summary>
    ''' Shared focus styling for all four buttons: blue background with white text while focused,
    ''' reversed on Leave.
    ''' </summary>
    Private Sub btnPreviewReport_Enter(sender As System.Object, e As System.EventArgs) Handles btnPreviewReport.Enter, btnPrintReport.Enter, btnExcel.Enter, btnCancelReort.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub
    Private Sub btnPreviewReport_Leave(sender As System.Object, e As System.EventArgs) Handles btnPreviewReport.Leave, btnPrintReport.Leave, btnExcel.Leave, btnCancelReort.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub
    Private Sub txtReport_Enter(sender As Object, e As System.EventArgs) Handles txtRemark.Enter, txtcompcode.Enter, txtDateFrom.Enter, txtDateTo.Enter, txtoperator.Enter, txtworktype.Enter, txtAmount.Enter
        sender.backcolor = Color.Blue
        sender.forecolor = Color.White
        ' The queued HOME key moves the caret to the start of the box each time it is entered.
        SendKeys.Send("{HOME}")
    End Sub
    Private Sub txtReport_Leave(sender As Object, e As System.EventArgs) Handles txtRemark.Leave, txtcompcode.Leave, txtDateFrom.Leave, txtDateTo.Leave, txtoperator.Leave, txtworktype.Leave, txtAmount.Leave
        sender.backcolor = Color.White
        sender.forecolor = Color.Blue
    End Sub
    Private Sub txtDateFrom_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtDateFrom.Validating
        Dim mydatefrom As DateTime
        ' Accepts only the exact dd-MM-yyyy pattern (two-digit day and month, four-digit year).
        ' Cancelling the Validating event keeps focus in the box until a valid date is typed.
        If Not DateTime.TryParseExact(txtDateFrom.Text, "dd-MM-yyyy".ToCharArray, Nothing, Globalization.DateTimeStyles.AdjustToUniversal, mydatefrom) Then
            MsgBox("PLEASE FEED A VALID DATE")
            e.Cancel = True
            txtDateFrom.Focus()
        End If
    End Sub
    Private Sub txtDateFrom_Validated(sender As Object, e As System.EventArgs) Handles txtDateFrom.Validated
        dateValidated = True
    End Sub
    ''' <summary>
    ''' One keyboard handler for the date, operator, company, work-type and amount boxes. Escape
    ''' leaves the report, PageDown previews, Up goes back a control, Return moves forward or opens
    ''' a picker, and any other key is passed to ChangeTextForAll to cycle the box through its fixed
    ''' choices.
    ''' </summary>
    Private Sub txtDateFrom_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDateFrom.KeyDown, txtDateTo.KeyDown, txtoperator.KeyDown, txtcompcode.KeyDown, txtworktype.KeyDown, txtAmount.KeyDown
        ' Escape closes this form and its shadow, re-enables mainform, calls loadframe and puts
        ' focus on mainform's first button; the Cancel button and txtRemark_KeyDown repeat the
        ' same sequence.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            ReportShadowForm.Close()
            mainform.Enabled = True
            loadframe()
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
            Exit Sub
        ElseIf e.KeyCode = Keys.Next Then
            btnPreviewReport_Click(btnPreviewReport, New System.EventArgs())
        ElseIf (e.KeyCode = Keys.Up) And sender.tabindex > 0 Then
            SendKeys.Send("+{Tab}")
            Exit Sub
        ElseIf e.KeyCode = Keys.Return And (sender.Name = "txtDateFrom" Or sender.Name = "txtDateTo") Then
            SendKeys.Send("{Tab}")
            If sender.Name = "txtDateFrom" And Not dateValidated Then
                txtDateFrom.Focus()
            End If
            If sender.Name = "txtDateTo" And Not dateValidated Then
                txtDateFrom.Focus()
            End If
        ElseIf e.KeyCode = Keys.Return And (sender.Name <> "txtDateFrom" Or sender.Name <> "txtDateFrom") Then
            If sender.Name = "txtOperator" Then
                ' Choosing SELECTED for the operator and pressing Return opens userlistform in
                ' multiselect mode over a shadow form and disables this form while the list is in
                ' use.
                If txtOperator.Text = "SELECTED" Then
                    ShadowForm1.Close()
                    ShadowForm1.Show()
                    userlistform.meLoadAs = "multiselect"
                    userlistform.meLoadFrom = Me.Name.ToString
                    ShadowForm1.ShadoAlign(userlistform)
                    userlistform.DGV.Focus()
                    Me.Enabled = False
                    Exit Sub
                Else
                    SendKeys.Send("{Tab}")
                End If
            Else
                SendKeys.Send("{Tab}")
                Exit Sub
            End If
        Else
            ' The allowed values for each box are passed as a comma list, for example
            ' "ALL,SELECTED" for operators and the CompStr list built at load for company codes.
            If sender.Name = "txtOperator" Then
                ChangeTextForAll(Me, e.KeyCode, txtOperator, "ALL,SELECTED")
            ElseIf sender.Name = "txtCompCode" Then
                ChangeTextForAll(Me, e.KeyCode, txtCompCode, CompStr)
            ElseIf sender.Name = "txtWorkType" Then
                ChangeTextForAll(Me, e.KeyCode, txtWorkType, "ALL,LOG-BOOK,NEW,MODIFY,DELETE")
            ElseIf sender.Name = "TxtAmount" Then
                ChangeTextForAll(Me, e.KeyCode, TxtAmount, "ALL,Decreased,Increased")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same Escape, PageDown and Up handling as the other boxes; Return on the remark either opens
    ''' the series picker or moves on to the amount box.
    ''' </summary>
    Private Sub txtRemark_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtRemark.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            ReportShadowForm.Close()
            mainform.Enabled = True
            loadframe()
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
            Exit Sub
        ElseIf e.KeyCode = Keys.Next Then
            btnPreviewReport_Click(btnPreviewReport, New System.EventArgs())
        ElseIf (e.KeyCode = Keys.Up) And sender.tabindex > 0 Then
            SendKeys.Send("+{Tab}")
            Exit Sub
        ElseIf e.KeyCode = Keys.Return Then
            ' The MISSING series picker is used only when the Series_Sale setting is "Y". The
            ' picker is told to call back this form and to put focus on the Preview button;
            ' otherwise the MISSING check runs with whatever mySeries already holds.
            If txtRemark.Text.Trim = "MISSING" Then
                If Setting.Series_Sale = "Y" Then
                    Me.Enabled = False
                    ShadowForm3.Close()
                    ShadowForm3.Show()
                    MultiSeriesForm.meLoadAs = Me.Name
                    MultiSeriesForm.meLoadFrom = Me.Name
                    MultiSeriesForm.meCallTo = Me
                    MultiSeriesForm.meFocusTo = btnPreviewReport
                    ShadowForm3.ShadoAlign(MultiSeriesForm)
                    MultiSeriesForm.DGV.Focus()
                Else
                    TxtAmount.Focus()
                End If
            Else
                TxtAmount.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Each output button records its mode in print and runs the same Report routine; the mode
    ''' decides between preview, printer and Excel.
    ''' </summary>
    Private Sub btnPreviewReport_Click(sender As System.Object, e As System.EventArgs) Handles btnPreviewReport.Click
        print = "view"
        Report(print)
    End Sub
    Private Sub btnPrintReport_Click(sender As System.Object, e As System.EventArgs) Handles btnPrintReport.Click
        print = "print"
        Report(print)
    End Sub
    Private Sub btnExcel_Click(sender As Object, e As EventArgs) Handles btnExcel.Click
        print = "excel"
        Report(print)
    End Sub
    ''' <summary>
    ''' Leaves the report the same way as Escape: closes the form and its shadow and hands focus
    ''' back to mainform.
    ''' </summary>
    Private Sub btnCancelReort_Click(sender As System.Object, e As System.EventArgs) Handles btnCancelReort.Click
        Me.Close()
        ReportShadowForm.Close()
        mainform.Enabled = True
        loadframe()
        mainform.Activate()
        mainform.Buttons.Button0.Focus()
    End Sub
    ''' <summary>
    ''' Runs one report request. It disables the form behind a wait message, sends the work to the
    ''' builder that matches the work type, writes a Log-View entry, then removes the wait message
    ''' and resets the selection boxes.
    ''' </summary>
    Sub Report(ByVal pp As String)
        Me.Enabled = False
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Generating Report"
        ' The explicit Refresh calls paint the wait message now, because the report then runs on
        ' the UI thread and nothing repaints until it finishes.
        pleasewaitform.Refresh()
        WaitShadow.Refresh()
        Me.Refresh()
        ' Convert.ToDateTime reads the box text with the current culture. The values are used only
        ' in the printed heading, not for filtering.
        repDateFrom = Format(Convert.ToDateTime(txtDateFrom.Text), "dd-MM-yyyy")
        repDateTo = Format(Convert.ToDateTime(txtDateTo.Text), "dd-MM-yyyy")
        If myReportType = "LogBook" Then
            ' ALL, NEW, MODIFY and DELETE all go to the all-work builder, which filters by type
            ' itself; LOG-BOOK goes to the log builder. Any other text builds nothing but still
            ' writes the view entry.
            If txtWorkType.Text = "ALL" Or txtWorkType.Text = "NEW" Or txtWorkType.Text = "MODIFY" Or txtWorkType.Text = "DELETE" Then
                report_LogBook_AllWork(pp)
            ElseIf txtWorkType.Text = "LOG-BOOK" Then
                report_LogBook_Log(pp)
            End If
            Dim myTyp As String
            Dim myext As String
            Dim myDt As String
            ' Each LogBook run is itself recorded through LogIn_LogOut as a "Log-View" entry
            ' carrying compid and empty transaction fields.
            myTyp = "Log-View"
            myext = compid
            myDt = ""
            LogIn_LogOut(New PowerModule.UserLogBookClass() With {.WorkType = myTyp, .Ext = myext, .TranType = "", .TranNo = "", .TranDt = myDt, .TranAmt = "0", .TranStatus = "", .TranParty = "", .Misc1 = "", .Misc2 = "", .Misc3 = "", .Misc4 = ""})
        End If
        pleasewaitform.Close()
        WaitShadow.Close()
        Me.Enabled = True
        ' Operator, company and work type go back to ALL and their lists are cleared so the next
        ' run starts from the full selection; the dates, remark and amount filter keep their
        ' values.
        txtOperator.Text = "ALL"
        txtCompCode.Text = "ALL"
        txtWorkType.Text = "ALL"
        myOperatorList = Nothing
        myCompCodeList = Nothing
        myWorkList = Nothing
        ' After a direct print, focus goes back to the start date so another range can be typed at
        ' once.
        If pp = "print" Then txtDateFrom.Focus()
    End Sub
    ''' <summary>
    ''' Builds repDt for the ALL/NEW/MODIFY/DELETE report. SQL filters on operator, company, type
    ''' and transaction-number prefix. Date window, MISSING bills, the work-type check and the
    ''' Increased/Decreased amount filter are applied in code after decryption. The method then sets
    ''' the paging fields and sends the result to preview, printer or Excel.
    ''' </summary>
    Sub report_LogBook_AllWork(pp As String)
        Dim pd As New PrintDocument()
        Dim str As String = String.Empty
        AddHandler pd.PrintPage, AddressOf report_LogBook_AllWork_Print
        ' An operator list of Nothing becomes empty here, and an empty list adds no usr filter
        ' below.
        If myOperatorList = Nothing Then myOperatorList = ""
        ' The chosen code is passed through EncryptData before quoting, so it is compared with the
        ' ext column in its stored form.
        If txtCompCode.Text <> "ALL" Then myCompCodeList = "'" & EncryptDecrypt.EncryptData(txtCompCode.Text) & "'"
        If txtWorkType.Text = "New" Then
            myWorkList = "'" & EncryptDecrypt.EncryptData("New") & "'"
        ElseIf txtWorkType.Text = "Modify" Then
            myWorkList = "'" & EncryptDecrypt.EncryptData("Modify") & "'"
        ElseIf txtWorkType.Text = "DELETE" Then
            myWorkList = "'" & EncryptDecrypt.EncryptData("Delete") & "'"
        End If
        ' In MISSING mode the gap list is computed first; rows are later kept only if their
        ' decrypted number appears in it.
        billList = String.Empty
        If txtRemark.Text.Trim = "MISSING" Then
            billList = Report_MissingBill()
        End If
        ' Thirty rows fit the landscape layout the page handler draws.
        RowPerPage = 30
        ' The always-true "sno>0" lets every later filter be appended with a leading AND, whatever
        ' filters are present.
        str = "select * from userlog where sno>0 "
        If Not myOperatorList Is Nothing Then
            If myOperatorList.Length > 0 Then
                str &= " AND usr in(" & myOperatorList & ") "
            End If
        End If
        If Not myCompCodeList Is Nothing Then
            If myCompCodeList.Length > 0 Then
                str &= " AND ext in(" & myCompCodeList & ") "
            End If
        End If
        If Not myWorkList Is Nothing Then
            If myWorkList.Length > 0 Then
                str &= " AND [type] in(" & myWorkList & ") "
            End If
        End If
        Dim myremark As String = Nothing
        ' Any remark other than MISSING is encrypted and matched against the first Len(myremark)
        ' characters of the stored tranno. "server" mode uses substring(); otherwise mid() is
        ' used.
        If txtRemark.Text.Trim.Length > 0 And txtRemark.Text.Trim <> "MISSING" Then
            myremark = EncryptDecrypt.EncryptData(txtRemark.Text)
            If DataFrom = "server" Then
                str &= " AND substring(tranno,1," & Len(myremark) & ")=? "
            Else
                str &= " AND mid(tranno,1," & Len(myremark) & ")=? "
            End If
        End If
        ' Newest entries come first, and the running serial numbers in repDt follow that order.
        str &= " order by sno desc"
        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionStringLogin
        cn.Open()
        Dim cmd As New OleDbCommand
        cmd.Connection = cn
        cmd.CommandText = str
        ' OleDb binds parameters by position to the single ?, so the "@remark" name has no effect.
        If Not myremark Is Nothing Then cmd.Parameters.AddWithValue("@remark", myremark)
        Dim da As New OleDbDataAdapter(cmd)
        Dim ds As New DataSet
        da.Fill(ds, "log")
        cn.Close()
        repDt = New DataTable
        repDt.Columns.Add("sno")
        repDt.Columns.Add("type")
        repDt.Columns.Add("ext")
        repDt.Columns.Add("edatet")
        repDt.Columns.Add("usr")
        repDt.Columns.Add("tranType")
        repDt.Columns.Add("tranNo")
        repDt.Columns.Add("tranDt")
        repDt.Columns.Add("tranAmt")
        repDt.Columns.Add("tranStatus")
        repDt.Columns.Add("tranParty")
        repDt.Columns.Add("misc1")
        repDt.Columns.Add("misc2")
        repDt.Columns.Add("misc3")
        repDt.Columns.Add("misc4")
        repDt.Columns.Add("tp")
        Dim mycompcode As String = String.Empty
        Dim myPayId As String = String.Empty
        Dim mytrantype As String = String.Empty
        Dim dr As DataRow
        ' Running serial printed in the S.No. column; see the numbering rule after each added row.
        Dim t As Double = 1
        For i = 0 To ds.Tables("log").Rows.Count - 1
            dr = ds.Tables("log").Rows(i)
            ' Decrypted once because it is needed both for the MISSING test and for the output
            ' row.
            Dim myTranNo As String = EncryptDecrypt.DecryptData(dr("tranno"))
            ' Outside MISSING mode every row passes this test. In MISSING mode a row passes only
            ' when both the gap list and its number are non-empty and InStr finds the number
            ' inside the comma-joined list, which is a substring test.
            If (txtRemark.Text.Trim <> "MISSING") Or ((txtRemark.Text.Trim = "MISSING") And billList.Length > 0 And myTranNo.Length > 0 And InStr(billList, myTranNo) > 0) Then
                ' edatet is decrypted and checked here. Rows whose date doesn't parse are dropped,
                ' and the window runs from 00:00:00 on the start date to 23:59:59 on the end date,
                ' both ends included.
                If IsDate(EncryptDecrypt.DecryptData(dr("edatet"))) AndAlso Convert.ToDateTime(EncryptDecrypt.DecryptData(dr("edatet"))) >= Convert.ToDateTime(txtDateFrom.Text + " 00:00:00") AndAlso Convert.ToDateTime(EncryptDecrypt.DecryptData(dr("edatet"))) <= Convert.ToDateTime(txtDateTo.Text + " 23:59:59") Then
                    ' Mid returns at most the first six characters, so this passes only when the
                    ' decrypted type, cut to six characters, reads exactly "New"; "Modify" and
                    ' "Delete" are six long, so any type beginning with them passes in their
                    ' branches.
                    If txtWorkType.Text = "NEW" And Mid(EncryptDecrypt.DecryptData(dr("type")), 1, 6) = "New" Then
                        repDt.Rows.Add()
                        With repDt.Rows(repDt.Rows.Count - 1)
                            .Item("sno") = t
                            .Item("type") = EncryptDecrypt.DecryptData(dr("type"))
                            .Item("ext") = EncryptDecrypt.DecryptData(dr("ext"))
                            .Item("edatet") = EncryptDecrypt.DecryptData(dr("edatet"))
                            .Item("usr") = EncryptDecrypt.DecryptData(dr("usr"))
                            .Item("trantype") = EncryptDecrypt.DecryptData(dr("trantype"))
                            .Item("tranno") = myTranNo
                            .Item("tranDt") = EncryptDecrypt.DecryptData(dr("trandt"))
                            .Item("tranAmt") = EncryptDecrypt.DecryptData(dr("tranamt"))
                            .Item("tranStatus") = EncryptDecrypt.DecryptData(dr("transtatus"))
                            .Item("tranParty") = EncryptDecrypt.DecryptData(dr("tranParty"))
                            .Item("misc1") = EncryptDecrypt.DecryptData(dr("misc1"))
                            .Item("misc2") = EncryptDecrypt.DecryptData(dr("misc2"))
                            .Item("misc3") = EncryptDecrypt.DecryptData(dr("misc3"))
                            .Item("misc4") = EncryptDecrypt.DecryptData(dr("misc4"))
                        End With
                        ' The serial advances only after a row whose misc1 doesn't start with "O",
                        ' so an "O" row shares its number with the next row. For example, rows
                        ' New, O, Modify get serials 1, 2, 2, and the last two form a pair.
                        Dim newmypa As DataRow
                        newmypa = repDt.Rows(repDt.Rows.Count - 1)
                        If Mid(newmypa("misc1"), 1, 1) <> "O" Then
                            t += 1
                        End If
                    ElseIf txtWorkType.Text = "MODIFY" And Mid(EncryptDecrypt.DecryptData(dr("type")), 1, 6) = "Modify" Then
                        repDt.Rows.Add()
                        With repDt.Rows(repDt.Rows.Count - 1)
                            .Item("sno") = t
                            .Item("type") = EncryptDecrypt.DecryptData(dr("type"))
                            .Item("ext") = EncryptDecrypt.DecryptData(dr("ext"))
                            .Item("edatet") = EncryptDecrypt.DecryptData(dr("edatet"))
                            .Item("usr") = EncryptDecrypt.DecryptData(dr("usr"))
                            .Item("trantype") = EncryptDecrypt.DecryptData(dr("trantype"))
                            .Item("tranno") = myTranNo
                            .Item("tranDt") = EncryptDecrypt.DecryptData(dr("trandt"))
                            .Item("tranAmt") = EncryptDecrypt.DecryptData(dr("tranamt"))
                            .Item("tranStatus") = EncryptDecrypt.DecryptData(dr("transtatus"))
                            .Item("tranParty") = EncryptDecrypt.DecryptData(dr("tranParty"))
                            .Item("misc1") = EncryptDecrypt.DecryptData(dr("misc1"))
                            .Item("misc2") = EncryptDecrypt.DecryptData(dr("misc2"))
                            .Item("misc3") = EncryptDecrypt.DecryptData(dr("misc3"))
                            .Item("misc4") = EncryptDecrypt.DecryptData(dr("misc4"))
                        End With
                        Dim newmypa As DataRow
                        newmypa = repDt.Rows(repDt.Rows.Count - 1)
                        If Mid(newmypa("misc1"), 1, 1) <> "O" Then
                            t += 1
                        End If
                    ElseIf txtWorkType.Text = "DELETE" And Mid(EncryptDecrypt.DecryptData(dr("type")), 1, 6) = "Delete" Then
                        repDt.Rows.Add()
                        With repDt.Rows(repDt.Rows.Count - 1)
                            .Item("sno") = t
                            .Item("type") = EncryptDecrypt.DecryptData(dr("type"))
                            .Item("ext") = EncryptDecrypt.DecryptData(dr("ext"))
                            .Item("edatet") = EncryptDecrypt.DecryptData(dr("edatet"))
                            .Item("usr") = EncryptDecrypt.DecryptData(dr("usr"))
                            .Item("trantype") = EncryptDecrypt.DecryptData(dr("trantype"))
                            .Item("tranno") = myTranNo
                            .Item("tranDt") = EncryptDecrypt.DecryptData(dr("trandt"))
                            .Item("tranAmt") = EncryptDecrypt.DecryptData(dr("tranamt"))
                            .Item("tranStatus") = EncryptDecrypt.DecryptData(dr("transtatus"))
                            .Item("tranParty") = EncryptDecrypt.DecryptData(dr("tranParty"))
                            .Item("misc1") = EncryptDecrypt.DecryptData(dr("misc1"))
                            .Item("misc2") = EncryptDecrypt.DecryptData(dr("misc2"))
                            .Item("misc3") = EncryptDecrypt.DecryptData(dr("misc3"))
                            .Item("misc4") = EncryptDecrypt.DecryptData(dr("misc4"))
                        End With
                        Dim newmypa As DataRow
                        newmypa = repDt.Rows(repDt.Rows.Count - 1)
                        If Mid(newmypa("misc1"), 1, 1) <> "O" Then
                            t += 1
                        End If
                    ElseIf txtWorkType.Text = "ALL" Then
                        repDt.Rows.Add()
                        With repDt.Rows(repDt.Rows.Count - 1)
                            .Item("sno") = t
                            .Item("type") = EncryptDecrypt.DecryptData(dr("type"))
                            .Item("ext") = EncryptDecrypt.DecryptData(dr("ext"))
                            .Item("edatet") = EncryptDecrypt.DecryptData(dr("edatet"))
                            .Item("usr") = EncryptDecrypt.DecryptData(dr("usr"))
                            .Item("trantype") = EncryptDecrypt.DecryptData(dr("trantype"))
                            .Item("tranno") = myTranNo
                            .Item("tranDt") = EncryptDecrypt.DecryptData(dr("trandt"))
                            .Item("tranAmt") = EncryptDecrypt.DecryptData(dr("tranamt"))
                            .Item("tranStatus") = EncryptDecrypt.DecryptData(dr("transtatus"))
                            .Item("tranParty") = EncryptDecrypt.DecryptData(dr("tranParty"))
                            .Item("misc1") = EncryptDecrypt.DecryptData(dr("misc1"))
                            .Item("misc2") = EncryptDecrypt.DecryptData(dr("misc2"))
                            .Item("misc3") = EncryptDecrypt.DecryptData(dr("misc3"))
                            .Item("misc4") = EncryptDecrypt.DecryptData(dr("misc4"))
                        End With
                        Dim newmypa As DataRow
                        newmypa = repDt.Rows(repDt.Rows.Count - 1)
                        If Mid(newmypa("misc1"), 1, 1) <> "O" Then
                            t += 1
                        End If
                    End If
                End If
            End If
        Next
        ' The amount filter applies only to MODIFY and works on the pairs that share a serial: the
        ' "O" row and its non-"O" partner. Both directions drop a pair whose amounts are equal,
        ' and a row with no partner is always kept.
        If TxtAmount.Text <> "ALL" Then
            If txtWorkType.Text = "MODIFY" Then
                Dim filtertable As New DataTable
                ' The built rows are copied aside, repDt is emptied, and only the rows that
                ' survive are imported back, so the original order is kept.
                filtertable = repDt.Copy
                Dim myCheckDr As DataRow
                Dim mytemprow As DataRow()
                repDt.Rows.Clear()
                For Each myCheckDr In filtertable.Rows
                    Dim mychk As Boolean = False
                    If myCheckDr("misc1") = "O" Then
                        ' sno is a string column, so the Select compares it as quoted text.
                        mytemprow = filtertable.Select("misc1<>'O' and sno='" & myCheckDr("sno") & "' ")
                        Dim eachfoundRw As DataRow
                        For Each eachfoundRw In mytemprow
                            ' Worked case: old row 500, new row 400. With Decreased, 500 <= 400 is
                            ' false, so the old row is kept, and the mirror test below keeps the
                            ' new row. With Increased, 500 >= 400 marks the old row and 400 <= 500
                            ' marks the new row, so the pair is dropped.
                            If (TxtAmount.Text = "Decreased" AndAlso eachfoundRw.Item("type") = "Modify" AndAlso Val(myCheckDr.Item("tranAmt")) <= Val(eachfoundRw.Item("tranAmt"))) Or (TxtAmount.Text = "Increased" AndAlso eachfoundRw.Item("type") = "Modify" AndAlso Val(myCheckDr.Item("tranAmt")) >= Val(eachfoundRw.Item("tranAmt"))) Then
                                mychk = True
                            End If
                        Next
                    Else
                        mytemprow = filtertable.Select("misc1='O' and sno='" & myCheckDr("sno") & "' ")
                        Dim eachfoundRw As DataRow
                        For Each eachfoundRw In mytemprow
                            If (TxtAmount.Text = "Decreased" AndAlso eachfoundRw.Item("type") = "Modify" AndAlso Val(myCheckDr.Item("tranAmt")) >= Val(eachfoundRw.Item("tranAmt"))) Or (TxtAmount.Text = "Increased" AndAlso eachfoundRw.Item("type") = "Modify" AndAlso Val(myCheckDr.Item("tranAmt")) <= Val(eachfoundRw.Item("tranAmt"))) Then
                                mychk = True
                            End If
                        Next
                    End If
                    ' A row is kept only when no partner matched the condition for the chosen
                    ' direction.
                    If Not mychk Then
                        repDt.ImportRow(myCheckDr)
                    End If
                Next
            End If
        End If
        ' Assigning Count / RowPerPage to an Integer rounds to even, and the next line adds a page
        ' when that falls short. For example, 65 rows gives 2.17, then 2, then 3 pages; 75 rows
        ' gives 2.5, then 2, then 3 pages.
        TotalPage = repDt.Rows.Count / RowPerPage
        If TotalPage * RowPerPage < repDt.Rows.Count Then TotalPage += 1
        ' curRow is 1-based, and the page handler reads row curRow - 1.
        curRow = 1
        curPage = 1
        If repDt.Rows.Count > 0 Then
            If pp = "view" Then
                Me.Enabled = False
                ' The preview form gets the page count, the form and control to return focus to,
                ' and this PrintDocument. It then renders pages through
                ' report_LogBook_AllWork_Print, in landscape.
                PrintPriviewForm.totalPage = TotalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = pd
                PrintPriviewForm.PrintPreviewControl1.Document.DefaultPageSettings.Landscape = True
            ElseIf pp = "print" Then
                pd.DocumentName = "WAVES-BillWiseStatement"
                pd.DefaultPageSettings.Landscape = True
                ' Print runs the same page handler, page by page, on the default printer.
                pd.Print()
            ElseIf pp = "excel" Then
                ' In Excel mode nothing is drawn; repDt goes straight to the workbook export.
                logBook_Export(pp)
            End If
        Else
            ' With no rows the form is re-enabled and focus returns to the start date.
            MsgBox("No record found")
            Me.Enabled = True
            txtDateFrom.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Called by the PrintDocument once per page. Each call draws the company heading, the range
    ''' title, the NEW/OLD legend and the column headings, then up to RowPerPage rows from curRow,
    ''' and sets HasMorePages from curPage against TotalPage. It leaves curRow and curPage ready for
    ''' the next call.
    ''' </summary>
    Sub report_LogBook_AllWork_Print(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim str As String = String.Empty
        Dim lineoffset As Short
        Dim printFont As Font

        Dim s As String = String.Empty
        ' The page counter is drawn only on reports longer than one page.
        If TotalPage > 1 Then
            s = "Page : " & curPage & " of " & TotalPage
            printFont = New Font("Courier New", 10, FontStyle.Regular)
            Dim stringMeasurement As SizeF = New SizeF(e.Graphics.MeasureString(s, printFont))
            Dim linebrush As SolidBrush = New SolidBrush(Color.Black)
            ' Right-aligned so the text ends at x = 1130. For example, a 100-wide string starts at
            ' 50 + 980 = 1030.
            Dim mypoint As Point = New Point(50 + (1080 - stringMeasurement.Width), 25)
            e.Graphics.DrawString(s, printFont, linebrush, mypoint)
        End If
        lineoffset = 30
        printFont = New Font("Times New Roman", 24, FontStyle.Bold)
        Dim stringMeasurement0 As SizeF = New SizeF(e.Graphics.MeasureString(compname, printFont))
        Dim linebrush0 As SolidBrush = New SolidBrush(Color.Blue)
        ' The heading lines are centred across the 1120-wide area from x = 50. A 400-wide name
        ' starts at 50 + (1120 − 400) / 2 = 410.
        Dim mypoint0 As Point = New Point(50 + (1120 - stringMeasurement0.Width) / 2, lineoffset)
        e.Graphics.DrawString(compname, printFont, linebrush0, mypoint0)
        printFont = New Font("Arial", 10, FontStyle.Regular)
        lineoffset = lineoffset + 40
        Dim stringMeasurement1 As SizeF = New SizeF(e.Graphics.MeasureString(companyadd, printFont))
        Dim linebrush1 As SolidBrush = New SolidBrush(Color.Black)
        Dim mypoint1 As Point = New Point(50 + (1120 - stringMeasurement1.Width) / 2, lineoffset)
        e.Graphics.DrawString(companyadd, printFont, linebrush1, mypoint1)
        lineoffset = lineoffset + 20
        Dim stringMeasurement2 As SizeF = New SizeF(e.Graphics.MeasureString(companyAdd1, printFont))
        Dim linebrush2 As SolidBrush = New SolidBrush(Color.Black)
        Dim mypoint2 As Point = New Point(50 + (1120 - stringMeasurement2.Width) / 2, lineoffset)
        e.Graphics.DrawString(companyAdd1, printFont, linebrush2, mypoint2)
        lineoffset = lineoffset + 20
        Dim stringMeasurement3 As SizeF = New SizeF(e.Graphics.MeasureString(compphon, printFont))
        Dim linebrush3 As SolidBrush = New SolidBrush(Color.Black)
        Dim mypoint3 As Point = New Point(50 + (1120 - stringMeasurement3.Width) / 2, lineoffset)
        e.Graphics.DrawString(compphon, printFont, linebrush3, mypoint3)
        printFont = New Font("Arial", 12, FontStyle.Regular)
        lineoffset = lineoffset + 30
        s = "Log Book From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        printFont = New Font("Arial", 14, FontStyle.Bold)
        Dim stringMeasurement6 As SizeF = New SizeF(e.Graphics.MeasureString(s, printFont))
        Dim linebrush6 As SolidBrush = New SolidBrush(Color.Black)
        Dim mypoint6 As Point = New Point(50 + (1120 - stringMeasurement6.Width) / 2, lineoffset)
        e.Graphics.DrawString(s, printFont, linebrush6, mypoint6)
        ' Legend: a black square with bold "NEW" and a red square with italic "OLD", matching the
        ' two row styles below.
        e.Graphics.FillRectangle(Brushes.Black, 50, CInt(lineoffset), 10, 10)
        s = "NEW"
        printFont = New Font("Arial", 12, FontStyle.Bold)
        stringMeasurement0 = New SizeF(e.Graphics.MeasureString(s, printFont))
        linebrush0 = New SolidBrush(Color.Black)
        mypoint0 = New Point(70, lineoffset)
        e.Graphics.DrawString(s, printFont, linebrush0, mypoint0)
        s = "OLD"
        printFont = New Font("Arial", 12, FontStyle.Italic)
        stringMeasurement0 = New SizeF(e.Graphics.MeasureString(s, printFont))
        linebrush0 = New SolidBrush(Color.Red)
        mypoint0 = New Point(190, lineoffset)
        e.Graphics.DrawString(s, printFont, linebrush0, mypoint0)
        e.Graphics.FillRectangle(Brushes.Red, 170, CInt(lineoffset), 10, 10)
        Dim myPen9 As New Pen(Drawing.Color.Black, 1)
        lineoffset = lineoffset + 25
        Dim p9 As New Point(50, lineoffset)
        Dim p10 As New Point(1120, lineoffset)
        e.Graphics.DrawLine(myPen9, p9, p10)
        lineoffset = lineoffset + 5
        printFont = New Font("Arial", 12, FontStyle.Bold)
        s = "S.No."
        stringMeasurement0 = New SizeF(e.Graphics.MeasureString(s, printFont))
        linebrush0 = New SolidBrush(Color.Black)
        mypoint0 = New Point(50, lineoffset)
        e.Graphics.DrawString(s, printFont, linebrush0, mypoint0)
        s = "Date and Time"
        stringMeasurement0 = New SizeF(e.Graphics.MeasureString(s, printFont))
        linebrush0 = New SolidBrush(Color.Black)
        ' Centred within the 140-wide date column that starts at x = 125.
        mypoint0 = New Point(125 + (140 - stringMeasurement0.Width) / 2, lineoffset)
        e.Graphics.DrawString(s, printFont, linebrush0, mypoint0)
        s = "Code"
        stringMeasurement0 = New SizeF(e.Graphics.MeasureString(s, printFont))
        linebrush0 = New SolidBrush(Color.Black)
        mypoint0 = New Point(280, lineoffset)
        e.Graphics.DrawString(s, printFont, linebrush0, mypoint0)
        s = "Work"
        stringMeasurement0 = New SizeF(e.Graphics.MeasureString(s, printFont))
        linebrush0 = New SolidBrush(Color.Black)
        mypoint0 = New Point(330, lineoffset)
        e.Graphics.DrawString(s, printFont, linebrush0, mypoint0)
        s = "User"
        stringMeasurement0 = New SizeF(e.Graphics.MeasureString(s, printFont))
        linebrush0 = New SolidBrush(Color.Black)
        mypoint0 = New Point(440, lineoffset)
        e.Graphics.DrawString(s, printFont, linebrush0, mypoint0)
        s = "Type"
        stringMeasurement0 = New SizeF(e.Graphics.MeasureString(s, printFont))
        linebrush0 = New SolidBrush(Color.Black)
        mypoint0 = New Point(520, lineoffset)
        e.Graphics.DrawString(s, printFont, linebrush0, mypoint0)
        s = "Number"
        stringMeasurement0 = New SizeF(e.Graphics.MeasureString(s, printFont))
        linebrush0 = New SolidBrush(Color.Black)
        mypoint0 = New Point(620, lineoffset)
        e.Graphics.DrawString(s, printFont, linebrush0, mypoint0)
        s = "Amount"
        stringMeasurement0 = New SizeF(e.Graphics.MeasureString(s, printFont))
        linebrush0 = New SolidBrush(Color.Black)
        ' Right-aligned so the heading ends at x = 820, lined up with the right-aligned amounts.
        mypoint0 = New Point(720 + (100 - stringMeasurement0.Width), lineoffset)
        e.Graphics.DrawString(s, printFont, linebrush0, mypoint0)
        s = "Status"
        stringMeasurement0 = New SizeF(e.Graphics.MeasureString(s, printFont))
        linebrush0 = New SolidBrush(Color.Black)
        mypoint0 = New Point(830, lineoffset)
        e.Graphics.DrawString(s, printFont, linebrush0, mypoint0)
        s = "Party"
        stringMeasurement0 = New SizeF(e.Graphics.MeasureString(s, printFont))
        linebrush0 = New SolidBrush(Color.Black)
        mypoint0 = New Point(900, lineoffset)
        e.Graphics.DrawString(s, printFont, linebrush0, mypoint0)
        lineoffset = lineoffset + 20
        p9 = New Point(50, lineoffset)
        p10 = New Point(1120, lineoffset)
        e.Graphics.DrawLine(myPen9, p9, p10)
        ' Stepping back 10 before the loop, and then forward 18 for the first row, puts the first
        ' row 8 below the heading rule.
        lineoffset = lineoffset - 10
        Dim printFontbold As New Font("Arial", 12, FontStyle.Bold)
        Dim i As Integer = 0
        Dim dr As DataRow
        ' n counts rows from 1, starting at the first row not yet printed; i counts the rows on
        ' this page.
        For n As Integer = curRow To repDt.Rows.Count
            dr = repDt.Rows(n - 1)
            i = i + 1
            lineoffset = lineoffset + 18
            ' Rows whose misc1 doesn't start with "O", and every Delete row, print in black
            ' regular type. Other rows, the "O" half of a pair, print in red italic as OLD.
            If Mid(dr("misc1"), 1, 1) <> "O" Or dr("type") = "Delete" Then
                printFont = New Font("Arial", 9, FontStyle.Regular)
                s = dr("sno")
                stringMeasurement0 = New SizeF(e.Graphics.MeasureString(s, printFont))
                linebrush0 = New SolidBrush(Color.Black)
                mypoint0 = New Point(50 + (60 - stringMeasurement0.Width), lineoffset)
                e.Graphics.DrawString(s, printFont, linebrush0, mypoint0)
                s = Format(Convert.ToDateTime(dr("edatet")), "dd-MM-yyyy HH:mm:ss")
                stringMeasurement0 = New SizeF(e.Graphics.MeasureString(s, printFont))
                mypoint0 = New Point(125, lineoffset)
                e.Graphics.DrawString(s, printFont, linebrush0, mypoint0)
                s = dr("ext")
                stringMeasurement0 = New SizeF(e.Graphics.MeasureString(s, printFont))
                mypoint0 = New Point(280, lineoffset)
                e.Graphics.DrawString(s, printFont, linebrush0, mypoint0)
                s = dr("type")
                stringMeasurement0 = New SizeF(e.Graphics.MeasureString(s, printFont))
                mypoint0 = New Point(330, lineoffset)
                e.Graphics.DrawString(s, printFont, linebrush0, mypoint0)
                s = dr("usr")
                stringMeasurement0 = New SizeF(e.Graphics.MeasureString(s, printFont))
                mypoint0 = New Point(440, lineoffset)
                e.Graphics.DrawString(s, printFont, linebrush0, mypoint0)
                printFont = New Font("Arial Narrow", 9, FontStyle.Bold)
                s = dr("tranType")
                stringMeasurement0 = New SizeF(e.Graphics.MeasureString(s, printFont))
                mypoint0 = New Point(520, lineoffset)
                e.Graphics.DrawString(s, printFont, linebrush0, mypoint0)
                printFont = New Font("Arial", 9, FontStyle.Bold)
                ' For "Ledger Modified" entries the Number column shows misc2 instead of the
                ' transaction number.
                If dr("tranType") = "Ledger Modified" Then
                    s = dr("misc2")
                Else
                    s = dr("tranNo")
                End If
                stringMeasurement0 = New SizeF(e.Graphics.MeasureString(s, printFont))
                mypoint0 = New Point(620, lineoffset)
                e.Graphics.DrawString(s, printFont, linebrush0, mypoint0)
                ' The format has Setting.Deci zeros after the point; with Deci = 2, 1234.5 prints
                ' as "1234.50". A zero or non-numeric amount prints blank here, while OLD rows
                ' below always print their amount.
                s = IIf(Val(dr("tranAmt")) > 0, Format(Val(dr("tranAmt")), "0." & (New String("0", Setting.Deci))), "")
                stringMeasurement0 = New SizeF(e.Graphics.MeasureString(s, printFont))
                mypoint0 = New Point(720 + (100 - stringMeasurement0.Width), lineoffset)
                e.Graphics.DrawString(s, printFont, linebrush0, mypoint0)
                s = dr("tranStatus")
                stringMeasurement0 = New SizeF(e.Graphics.MeasureString(s, printFont))
                mypoint0 = New Point(830, lineoffset)
                e.Graphics.DrawString(s, printFont, linebrush0, mypoint0)
                ' Party is cut to 50 characters on NEW rows and to 15 on OLD rows.
                s = Trim(Mid(dr("tranParty"), 1, 50))
                stringMeasurement0 = New SizeF(e.Graphics.MeasureString(s, printFont))
                mypoint0 = New Point(900, lineoffset)
                e.Graphics.DrawString(s, printFont, linebrush0, mypoint0)
            Else
                printFont = New Font("Arial", 9, FontStyle.Italic)
                s = dr("sno")
                stringMeasurement0 = New SizeF(e.Graphics.MeasureString(s, printFont))
                linebrush0 = New SolidBrush(Color.Red)
                mypoint0 = New Point(50 + (60 - stringMeasurement0.Width), lineoffset)
                e.Graphics.DrawString(s, printFont, linebrush0, mypoint0)
                s = Format(Convert.ToDateTime(dr("edatet")), "dd-MM-yyyy HH:mm:ss")
                stringMeasurement0 = New SizeF(e.Graphics.MeasureString(s, printFont))
                mypoint0 = New Point(125, lineoffset)
                e.Graphics.DrawString(s, printFont, linebrush0, mypoint0)
                s = dr("ext")
                stringMeasurement0 = New SizeF(e.Graphics.MeasureString(s, printFont))
                mypoint0 = New Point(280, lineoffset)
                e.Graphics.DrawString(s, printFont, linebrush0, mypoint0)
                s = dr("type")
                stringMeasurement0 = New SizeF(e.Graphics.MeasureString(s, printFont))
                mypoint0 = New Point(330, lineoffset)
                e.Graphics.DrawString(s, printFont, linebrush0, mypoint0)
                s = dr("usr")
                stringMeasurement0 = New SizeF(e.Graphics.MeasureString(s, printFont))
                mypoint0 = New Point(440, lineoffset)
                e.Graphics.DrawString(s, printFont, linebrush0, mypoint0)
                printFont = New Font("Arial Narrow", 9, FontStyle.Italic)
                s = dr("tranType")
                stringMeasurement0 = New SizeF(e.Graphics.MeasureString(s, printFont))
                mypoint0 = New Point(520, lineoffset)
                e.Graphics.DrawString(s, printFont, linebrush0, mypoint0)
                printFont = New Font("Arial", 9, FontStyle.Italic)
                If dr("tranType") = "Ledger Modified" Then
                    s = dr("misc2")
                Else
                    s = dr("tranNo")
                End If
                stringMeasurement0 = New SizeF(e.Graphics.MeasureString(s, printFont))
                mypoint0 = New Point(620, lineoffset)
                e.Graphics.DrawString(s, printFont, linebrush0, mypoint0)
                s = Format(Val(dr("tranAmt")), "0." & (New String("0", Setting.Deci)))
                stringMeasurement0 = New SizeF(e.Graphics.MeasureString(s, printFont))
                mypoint0 = New Point(720 + (100 - stringMeasurement0.Width), lineoffset)
                e.Graphics.DrawString(s, printFont, linebrush0, mypoint0)
                s = dr("tranStatus")
                stringMeasurement0 = New SizeF(e.Graphics.MeasureString(s, printFont))
                mypoint0 = New Point(830, lineoffset)
                e.Graphics.DrawString(s, printFont, linebrush0, mypoint0)
                s = Trim(Mid(dr("tranParty"), 1, 15))
                stringMeasurement0 = New SizeF(e.Graphics.MeasureString(s, printFont))
                mypoint0 = New Point(900, lineoffset)
                e.Graphics.DrawString(s, printFont, linebrush0, mypoint0)
            End If
            ' Once a page holds RowPerPage rows, the next page starts at the following row. With
            ' 65 rows the pages cover 1–30, 31–60 and 61–65.
            If i >= RowPerPage Then curRow = n + 1 : Exit For
        Next
        lineoffset = lineoffset + 25
        p9 = New Point(50, lineoffset)
        p10 = New Point(1120, lineoffset)
        e.Graphics.DrawLine(myPen9, p9, p10)
        ' Whether more pages follow depends on the page count, not on rows left, so TotalPage must
        ' match repDt when printing starts.
        If curPage < TotalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            lineoffset = lineoffset + 10
            printFont = New Font("Arial", 10, FontStyle.Regular)
            s = "Continue on Page " & curPage
            Dim stringMeasurement49 As SizeF = New SizeF(e.Graphics.MeasureString(s, printFont))
            Dim linebrush49 As SolidBrush = New SolidBrush(Color.Black)
            Dim mypoint49 As Point = New Point(50 + (1070 - stringMeasurement49.Width), lineoffset)
            e.Graphics.DrawString(s, printFont, linebrush49, mypoint49)
        Else
            ' The last page gets the end marker and, depending on PrintReportDateTime, a print
            ' date ("D") or date and time ("T") at the left margin; "N" adds nothing.
            lineoffset = lineoffset + 1
            printFont = New Font("Arial", 7, FontStyle.Regular)
            s = "**** End of document ****"
            Dim stringmeasurement50 As SizeF = New SizeF(e.Graphics.MeasureString(s, printFont))
            Dim linebrush50 As SolidBrush = New SolidBrush(Color.Black)
            Dim mypoint50 As Point = New Point(50 + (1070 - stringmeasurement50.Width), lineoffset)
            e.Graphics.DrawString(s, printFont, linebrush50, mypoint50)
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    s = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    s = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                Dim stringmeasurement40 As SizeF = New SizeF(e.Graphics.MeasureString(s, printFont))
                Dim linebrush40 As SolidBrush = New SolidBrush(Color.Black)
                Dim mypoint40 As Point = New Point(50, lineoffset)
                e.Graphics.DrawString(s, printFont, linebrush40, mypoint40)
            End If
            e.HasMorePages = False
            ' Resetting to the first page lets the same document render again from the start, for
            ' example printing from the preview after viewing it.
            curRow = 1
            curPage = 1
        End If
    End Sub
    ''' <summary>
    ''' Builds repDt for the LOG-BOOK report. It keeps rows whose decrypted type starts with "Log",
    ''' in ascending sno order and 45 per page for the narrower layout. The date boxes appear only
    ''' in the heading, and only view and print produce output.
    ''' </summary>
    Sub report_LogBook_Log(pp As String)
        Dim pd As New PrintDocument()
        Dim str As String = String.Empty
        AddHandler pd.PrintPage, AddressOf report_LogBook_Log_Print
        If myOperatorList = Nothing Then myOperatorList = ""
        If txtCompCode.Text <> "ALL" Then myCompCodeList = "'" & EncryptDecrypt.EncryptData(txtCompCode.Text) & "'"
        RowPerPage = 45
        str = "select * from userlog where sno>0 "
        If Not myOperatorList Is Nothing Then
            If myOperatorList.Length > 0 Then
                str &= " AND usr in(" & myOperatorList & ") "
            End If
        End If
        If Not myCompCodeList Is Nothing Then
            If myCompCodeList.Length > 0 Then
                str &= " AND ext in(" & myCompCodeList & ") "
            End If
        End If
        If Not myWorkList Is Nothing Then
            If myWorkList.Length > 0 Then
                str &= " AND [type] in(" & myWorkList & ") "
            End If
        End If
        str &= " order by sno"
        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionStringLogin
        cn.Open()
        Dim cmd As New OleDbCommand
        cmd.Connection = cn
        cmd.CommandText = str
        Dim da As New OleDbDataAdapter(cmd)
        Dim ds As New DataSet
        da.Fill(ds, "log")
        cn.Close()
        repDt = New DataTable
        repDt.Columns.Add("sno")
        repDt.Columns.Add("type")
        repDt.Columns.Add("ext")
        repDt.Columns.Add("edatet")
        repDt.Columns.Add("usr")
        repDt.Columns.Add("tranType")
        repDt.Columns.Add("tranNo")
        repDt.Columns.Add("tranDt")
        repDt.Columns.Add("tranAmt")
        repDt.Columns.Add("tranStatus")
        repDt.Columns.Add("tranParty")
        repDt.Columns.Add("misc1")
        repDt.Columns.Add("misc2")
        repDt.Columns.Add("misc3")
        repDt.Columns.Add("misc4")
        repDt.Columns.Add("tp")
        Dim mycompcode As String = String.Empty
        Dim myPayId As String = String.Empty
        Dim mytrantype As String = String.Empty
        Dim dr As DataRow
        ' The serial follows the same "O" rule as the all-work report, so an "O" row shares its
        ' number with the next row.
        Dim t As Double = 1
        For i = 0 To ds.Tables("log").Rows.Count - 1
            dr = ds.Tables("log").Rows(i)
            ' The first three decrypted characters must read "Log".
            If txtWorkType.Text = "LOG-BOOK" And Mid(EncryptDecrypt.DecryptData(dr("type")), 1, 3) = "Log" Then
                repDt.Rows.Add()
                With repDt.Rows(repDt.Rows.Count - 1)
                    .Item("sno") = t
                    .Item("type") = EncryptDecrypt.DecryptData(dr("type"))
                    .Item("ext") = EncryptDecrypt.DecryptData(dr("ext"))
                    .Item("edatet") = EncryptDecrypt.DecryptData(dr("edatet"))
                    .Item("usr") = EncryptDecrypt.DecryptData(dr("usr"))
                    .Item("trantype") = EncryptDecrypt.DecryptData(dr("trantype"))
                    .Item("tranno") = EncryptDecrypt.DecryptData(dr("tranno"))
                    .Item("tranDt") = EncryptDecrypt.DecryptData(dr("trandt"))
                    .Item("tranAmt") = EncryptDecrypt.DecryptData(dr("tranamt"))
                    .Item("tranStatus") = EncryptDecrypt.DecryptData(dr("transtatus"))
                    .Item("tranParty") = EncryptDecrypt.DecryptData(dr("tranParty"))
                    .Item("misc1") = EncryptDecrypt.DecryptData(dr("misc1"))
                    .Item("misc2") = EncryptDecrypt.DecryptData(dr("misc2"))
                    .Item("misc3") = EncryptDecrypt.DecryptData(dr("misc3"))
                    .Item("misc4") = EncryptDecrypt.DecryptData(dr("misc4"))
                End With
                Dim newmypa As DataRow
                newmypa = repDt.Rows(repDt.Rows.Count - 1)
                If Mid(newmypa("misc1"), 1, 1) <> "O" Then
                    t += 1
                End If
            End If
        Next
        ' Same rounding and catch-up as the all-work count. For example, 100 rows gives 2.22, then
        ' 2, then 3 pages.
        TotalPage = repDt.Rows.Count / RowPerPage
        If TotalPage * RowPerPage < repDt.Rows.Count Then TotalPage += 1
        curRow = 1
        curPage = 1
        If repDt.Rows.Count > 0 Then
            If pp = "view" Then
                Me.Enabled = False
                PrintPriviewForm.totalPage = TotalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = pd
            ElseIf pp = "print" Then
                pd.DocumentName = "WAVES-BillWiseStatement"
                pd.Print()
            End If
        Else
            MsgBox("No record found")
            Me.Enabled = True
            txtDateFrom.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Page handler for the log report. It uses the same heading and paging scheme as the all-work
    ''' handler on an 800-wide layout with five columns, and every row is black bold with no OLD
    ''' styling.
    ''' </summary>
    Sub report_LogBook_Log_Print(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim str As String = String.Empty
        ' Declared Double here. Each Point conversion rounds it to a whole pixel.
        Dim lineoffset As Double
        Dim printFont As Font

        Dim s As String = String.Empty
        If TotalPage > 1 Then
            s = "Page : " & curPage & " of " & TotalPage
            printFont = New Font("Courier New", 10, FontStyle.Regular)
            Dim stringMeasurement As SizeF = New SizeF(e.Graphics.MeasureString(s, printFont))
            Dim linebrush As SolidBrush = New SolidBrush(Color.Black)
            ' The page counter ends at x = 800 and sits at y = 10, above the company name.
            Dim mypoint As Point = New Point(50 + (750 - stringMeasurement.Width), 10)
            e.Graphics.DrawString(s, printFont, linebrush, mypoint)
        End If
        lineoffset = 30
        printFont = New Font("Times New Roman", 24, FontStyle.Bold)
        Dim stringMeasurement0 As SizeF = New SizeF(e.Graphics.MeasureString(compname, printFont))
        Dim linebrush0 As SolidBrush = New SolidBrush(Color.Blue)
        Dim mypoint0 As Point = New Point(50 + (800 - stringMeasurement0.Width) / 2, lineoffset)
        e.Graphics.DrawString(compname, printFont, linebrush0, mypoint0)
        printFont = New Font("Arial", 10, FontStyle.Regular)
        lineoffset = lineoffset + 40
        Dim stringMeasurement1 As SizeF = New SizeF(e.Graphics.MeasureString(companyadd, printFont))
        Dim linebrush1 As SolidBrush = New SolidBrush(Color.Black)
        Dim mypoint1 As Point = New Point(50 + (800 - stringMeasurement1.Width) / 2, lineoffset)
        e.Graphics.DrawString(companyadd, printFont, linebrush1, mypoint1)
        lineoffset = lineoffset + 20
        Dim stringMeasurement2 As SizeF = New SizeF(e.Graphics.MeasureString(companyAdd1, printFont))
        Dim linebrush2 As SolidBrush = New SolidBrush(Color.Black)
        Dim mypoint2 As Point = New Point(50 + (800 - stringMeasurement2.Width) / 2, lineoffset)
        e.Graphics.DrawString(companyAdd1, printFont, linebrush2, mypoint2)
        lineoffset = lineoffset + 20
        Dim stringMeasurement3 As SizeF = New SizeF(e.Graphics.MeasureString(compphon, printFont))
        Dim linebrush3 As SolidBrush = New SolidBrush(Color.Black)
        Dim mypoint3 As Point = New Point(50 + (800 - stringMeasurement3.Width) / 2, lineoffset)
        e.Graphics.DrawString(compphon, printFont, linebrush3, mypoint3)
        printFont = New Font("Courier New", 12, FontStyle.Regular)
        lineoffset = lineoffset + 30
        s = "Log Book From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        printFont = New Font("Courier New", 14, FontStyle.Bold)
        Dim stringMeasurement6 As SizeF = New SizeF(e.Graphics.MeasureString(s, printFont))
        Dim linebrush6 As SolidBrush = New SolidBrush(Color.Black)
        Dim mypoint6 As Point = New Point(50 + (800 - stringMeasurement6.Width) / 2, lineoffset)
        e.Graphics.DrawString(s, printFont, linebrush6, mypoint6)
        Dim myPen9 As New Pen(Drawing.Color.Black, 1)
        lineoffset = lineoffset + 20
        Dim p9 As New Point(50, lineoffset)
        Dim p10 As New Point(800, lineoffset)
        e.Graphics.DrawLine(myPen9, p9, p10)
        lineoffset = lineoffset + 5
        printFont = New Font("Courier New", 12, FontStyle.Bold)
        s = "S.No."
        stringMeasurement0 = New SizeF(e.Graphics.MeasureString(s, printFont))
        linebrush0 = New SolidBrush(Color.Black)
        mypoint0 = New Point(50, lineoffset)
        e.Graphics.DrawString(s, printFont, linebrush0, mypoint0)
        s = "Date and Time"
        stringMeasurement0 = New SizeF(e.Graphics.MeasureString(s, printFont))
        linebrush0 = New SolidBrush(Color.Black)
        mypoint0 = New Point(125 + (140 - stringMeasurement0.Width) / 2, lineoffset)
        e.Graphics.DrawString(s, printFont, linebrush0, mypoint0)
        s = "Code"
        stringMeasurement0 = New SizeF(e.Graphics.MeasureString(s, printFont))
        linebrush0 = New SolidBrush(Color.Black)
        mypoint0 = New Point(280, lineoffset)
        e.Graphics.DrawString(s, printFont, linebrush0, mypoint0)
        s = "Work"
        stringMeasurement0 = New SizeF(e.Graphics.MeasureString(s, printFont))
        linebrush0 = New SolidBrush(Color.Black)
        mypoint0 = New Point(330, lineoffset)
        e.Graphics.DrawString(s, printFont, linebrush0, mypoint0)
        s = "User"
        stringMeasurement0 = New SizeF(e.Graphics.MeasureString(s, printFont))
        linebrush0 = New SolidBrush(Color.Black)
        mypoint0 = New Point(420, lineoffset)
        e.Graphics.DrawString(s, printFont, linebrush0, mypoint0)
        lineoffset = lineoffset + 20
        p9 = New Point(50, lineoffset)
        p10 = New Point(800, lineoffset)
        e.Graphics.DrawLine(myPen9, p9, p10)
        lineoffset = lineoffset - 10
        Dim printFontbold As New Font("Arial", 12, FontStyle.Bold)
        Dim i As Integer = 0
        Dim dr As DataRow
        For n As Integer = curRow To repDt.Rows.Count
            dr = repDt.Rows(n - 1)
            printFont = New Font("Arial", 9, FontStyle.Bold)
            i = i + 1
            lineoffset = lineoffset + 18
            s = dr("sno")
            stringMeasurement0 = New SizeF(e.Graphics.MeasureString(s, printFont))
            linebrush0 = New SolidBrush(Color.Black)
            mypoint0 = New Point(50 + (60 - stringMeasurement0.Width), lineoffset)
            e.Graphics.DrawString(s, printFont, linebrush0, mypoint0)
            s = Format(Convert.ToDateTime(dr("edatet")), "dd-MM-yyyy HH:mm:ss")
            stringMeasurement0 = New SizeF(e.Graphics.MeasureString(s, printFont))
            mypoint0 = New Point(125, lineoffset)
            e.Graphics.DrawString(s, printFont, linebrush0, mypoint0)
            s = dr("ext")
            stringMeasurement0 = New SizeF(e.Graphics.MeasureString(s, printFont))
            mypoint0 = New Point(280, lineoffset)
            e.Graphics.DrawString(s, printFont, linebrush0, mypoint0)
            s = dr("type")
            stringMeasurement0 = New SizeF(e.Graphics.MeasureString(s, printFont))
            mypoint0 = New Point(330, lineoffset)
            e.Graphics.DrawString(s, printFont, linebrush0, mypoint0)
            s = dr("usr")
            stringMeasurement0 = New SizeF(e.Graphics.MeasureString(s, printFont))
            mypoint0 = New Point(420, lineoffset)
            e.Graphics.DrawString(s, printFont, linebrush0, mypoint0)
            ' Forty-five rows per page; for 100 rows the pages cover 1–45, 46–90 and 91–100.
            If i >= RowPerPage Then curRow = n + 1 : Exit For
        Next
        lineoffset = lineoffset + 25
        p9 = New Point(50, lineoffset)
        p10 = New Point(800, lineoffset)
        e.Graphics.DrawLine(myPen9, p9, p10)
        If curPage < TotalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            lineoffset = lineoffset + 10
            printFont = New Font("Arial", 10, FontStyle.Regular)
            s = "Continue on Page " & curPage
            Dim stringMeasurement49 As SizeF = New SizeF(e.Graphics.MeasureString(s, printFont))
            Dim linebrush49 As SolidBrush = New SolidBrush(Color.Black)
            Dim mypoint49 As Point = New Point(50 + (750 - stringMeasurement49.Width), lineoffset)
            e.Graphics.DrawString(s, printFont, linebrush49, mypoint49)
        Else
            ' The last page gets a second rule 19 below the first before the end marker.
            lineoffset = lineoffset + 19
            Dim p10A As New Point(50, lineoffset)
            Dim p11 As New Point(800, lineoffset)
            e.Graphics.DrawLine(myPen9, p10A, p11)
            lineoffset = lineoffset + 1
            printFont = New Font("Arial", 7, FontStyle.Regular)
            s = "**** End of document ****"
            Dim stringmeasurement50 As SizeF = New SizeF(e.Graphics.MeasureString(s, printFont))
            Dim linebrush50 As SolidBrush = New SolidBrush(Color.Black)
            Dim mypoint50 As Point = New Point(50 + (750 - stringmeasurement50.Width), lineoffset)
            e.Graphics.DrawString(s, printFont, linebrush50, mypoint50)
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    s = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    s = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                Dim stringmeasurement40 As SizeF = New SizeF(e.Graphics.MeasureString(s, printFont))
                Dim linebrush40 As SolidBrush = New SolidBrush(Color.Black)
                Dim mypoint40 As Point = New Point(50, lineoffset)
                e.Graphics.DrawString(s, printFont, linebrush40, mypoint40)
            End If
            e.HasMorePages = False
            curRow = 1
            curPage = 1
        End If
    End Sub
    ''' <summary>
    ''' Lists sale numbers missing between consecutive stored numbers. It reads vcn values from mdis
    ''' for the financial year in ascending order, steps from each one through the values
    ''' Get_NextAlfaNumericValue returns until it reaches the next stored vcn, records every value
    ''' passed on the way, and returns them comma-joined.
    ''' </summary>
    Public Function Report_MissingBill() As String
        Dim mystr As String = String.Empty
        Dim challanList As String = String.Empty
        If mySeries Is Nothing Then mySeries = ""
        ' Uses the main connectionString, not the login database. Only rows with account 'Y' and
        ' type 'S' inside the financial year are read.
        mystr = "select M.vcn,m.date from mdis m where (m.date>=? AND m.Date<=?) and m.account='Y' and [type]='S' "
        If Not mySeries Is Nothing Then
            If mySeries.Length > 0 Then
                If DataFrom = "server" Then
                    ' With a series chosen, only vcn values that start with mySeries are read; the
                    ' SQL form depends on DataFrom in the same way as the remark filter.
                    mystr &= " AND substring(m.vcn,1," & Len(mySeries) & ")=? "
                Else
                    mystr &= " AND mid(m.vcn,1," & Len(mySeries) & ")=? "
                End If
            End If
        End If
        mystr &= " ORDER BY m.vcn"
        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Dim cmd As New OleDbCommand
        cmd.Connection = cn
        cmd.CommandText = mystr
        cmd.Parameters.AddWithValue("@df", financialyearfrom)
        cmd.Parameters.AddWithValue("@dt", financialyearto)
        ' The parameters are added in the order of the ? marks (from, to, then series), which
        ' OleDb requires because it binds by position.
        If mySeries.Length > 0 Then cmd.Parameters.AddWithValue("@series", mySeries)
        Dim da As New OleDbDataAdapter
        da.SelectCommand = cmd
        Dim ds As New DataSet
        da.Fill(ds, "mdis")
        cn.Close()
        missingDt = New DataTable
        missingDt.Columns.Add("challan")
        Dim dr As DataRow
        For i = 0 To ds.Tables("mdis").Rows.Count - 1
            dr = ds.Tables("mdis").Rows(i)
            ' The last row has no following number, so gaps are looked for only between pairs.
            If i < ds.Tables("mdis").Rows.Count - 1 Then
                Dim NextvalComment As String = Get_NextAlfaNumericValue(dr("vcn"))
                Dim myCount As Double = 0
                ' The loop ends only when the helper's output equals the next stored vcn, so it
                ' assumes that stepping from one stored number reaches the next. When the helper
                ' yields the next stored value at once, nothing is recorded.
                While NextvalComment <> ds.Tables("mdis").Rows(i + 1).Item("vcn")
                    missingDt.Rows.Add()
                    missingDt.Rows(missingDt.Rows.Count - 1).Item("challan") = NextvalComment
                    NextvalComment = Get_NextAlfaNumericValue(NextvalComment)
                    myCount += 1
                End While
            End If
        Next
        ' An empty result is returned as an empty string; otherwise the trailing comma is dropped.
        For Each dr In missingDt.Rows
            challanList &= dr("challan") & ","
        Next
        If challanList.Length > 0 Then challanList = Mid(challanList, 1, Len(challanList) - 1)
        Return challanList
    End Function
    ''' <summary>
    ''' Writes repDt as a CSV file under Exports with a header line and one line per row, stripping
    ''' commas from each field. It then opens the file in Excel through Office interop for "excel",
    ''' does nothing more for "pdf", and for any other mode ends every process named EXCEL.
    ''' </summary>
    Public Sub logBook_ExportOld(typ As String)
        Dim RandomClass As New Random
        ExcelFileName = My.Application.Info.DirectoryPath & "\Exports\logbook" & txtDateFrom.Text.Trim & "to" & txtDateTo.Text.Trim & "___" & RandomClass.Next & "_.csv"
        Dim zipfilename = RandomClass.Next & ".csv"
        pleasewaitform.lblMsg2.Text = "Exporting to CSV"
        Try
            Dim writer As New System.IO.StreamWriter(ExcelFileName)
            Me.Cursor = Cursors.WaitCursor
            writer.Write("S.No.,")
            writer.Write("Date and Time,")
            writer.Write("Code,")
            writer.Write("Work,")
            writer.Write("User,")
            writer.Write("Type,")
            writer.Write("Number,")
            writer.Write("Amount,")
            writer.Write("Status,")
            writer.Write("Party,")
            writer.Write(Environment.NewLine)
            pleasewaitform.pgBar.Visible = True
            ' The progress bar maximum is one above the row count, so the values 0 to Count − 1
            ' set in the loop stay within range.
            pleasewaitform.pgBar.Maximum = repDt.Rows.Count + 1
            Dim count As Double = 0
            For Each row As DataRow In repDt.Rows
                pleasewaitform.lblMsg2.Text = ""
                pleasewaitform.pgBar.Value = count
                pleasewaitform.Refresh()
                ' Commas are removed from every field because the file uses commas as separators.
                writer.Write(Replace(row("sno"), ",", "") & ",")
                writer.Write(Replace(Format(Convert.ToDateTime(row("edatet")), "dd-MM-yyyy HH:mm:ss"), ",", "") & ",")
                writer.Write(Replace(row("ext"), ",", "") & ",")
                writer.Write(Replace(row("type"), ",", "") & ",")
                writer.Write(Replace(row("usr"), ",", "") & ",")
                writer.Write(Replace(row("tranType"), ",", "") & ",")
                writer.Write(Replace(row("tranNo"), ",", "") & ",")
                writer.Write(Replace(IIf(Val(row("tranAmt")) > 0, Format(Val(row("tranAmt")), "0." & (New String("0", Setting.Deci))), ""), ",", "") & ",")
                writer.Write(Replace(row("tranStatus"), ",", "") & ",")
                ' Party is cut to 15 characters, as on OLD printed rows.
                writer.Write(Replace(Trim(Mid(row("tranParty"), 1, 15)), ",", "") & ",")
                writer.Write(Environment.NewLine)
            Next
            writer.Close()
            If typ = "excel" Then
                Dim xlApp As Microsoft.Office.Interop.Excel.Application
                xlApp = New Microsoft.Office.Interop.Excel.Application
                xlApp.Workbooks.Open(filename:=ExcelFileName)
                xlApp.Visible = True
            ElseIf typ = "pdf" Then
            Else
                'Kill Excel
                Dim objProcess As Process
                ' Every process named EXCEL is ended, not only one started by this form.
                For Each objProcess In Process.GetProcesses
                    If objProcess.ProcessName = "EXCEL" Then
                        objProcess.Kill()
                    End If
                Next objProcess
            End If
        Catch ex As Exception
            ' Any failure while writing or opening the file is shown in full in a message box, and
            ' the cursor is still restored.
            MsgBox(ex.ToString)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Writes repDt to a new .xlsx workbook through EPPlus: a bold header row, one sheet row per
    ''' report row with the date and amount stored as typed values, then auto-fit columns. In
    ''' "excel" mode the saved file is opened with the system's associated program.
    ''' </summary>
    Public Sub logBook_Export(typ As String)
        Dim RandomClass As New Random
        ' Excel file name
        ExcelFileName = My.Application.Info.DirectoryPath & "\Exports\logbook" & txtDateFrom.Text.Trim & "to" & txtDateTo.Text.Trim & "___" & RandomClass.Next & "_.xlsx"
        pleasewaitform.lblMsg2.Text = "Exporting to Excel..."
        Try
            Me.Cursor = Cursors.WaitCursor
            ' The file name includes a random number, so a new file is created for each export.
            Dim newFile As New FileInfo(ExcelFileName)
            ' Create EPPlus package
            Using excelPkg As New OfficeOpenXml.ExcelPackage(newFile)
                ' Assign an Excel Sheet
                Dim mySheet As OfficeOpenXml.ExcelWorksheet = excelPkg.Workbook.Worksheets.Add("LogBook")
                ' Columns names
                Dim columnNames As String() = New String() {"S.No.", "Date and Time", "Code", "Work", "User", "Type", "Number", "Amount", "Status", "Party"}
                ' Add data header
                For j = 0 To columnNames.Length - 1
                    ' Cells are 1-based, so headings fill row 1, columns 1 to 10.
                    mySheet.Cells(1, j + 1).Value = columnNames(j)
                    mySheet.Cells(1, j + 1).Style.Font.Bold = True
                Next
                pleasewaitform.pgBar.Visible = True
                ' Progress runs from 1 to Count, within the Count + 1 maximum.
                pleasewaitform.pgBar.Maximum = repDt.Rows.Count + 1
                ' Data starts on row 2 under the header; dc − 1 is the 1-based report row number
                ' shown in the progress text.
                Dim dc As Integer = 2 ' Data Row starting
                For Each row As DataRow In repDt.Rows
                    ' Update the ProgressBar
                    pleasewaitform.lblMsg2.Text = "Processing row " & (dc - 1).ToString()
                    pleasewaitform.pgBar.Value = dc - 1
                    pleasewaitform.Refresh()
                    mySheet.Cells(dc, 1).Value = row("sno").ToString()
                    ' The date is stored as a real date value with a display format, so Excel can
                    ' sort and filter it; the text is parsed with the current culture.
                    If Not IsDBNull(row("edatet")) Then
                        mySheet.Cells(dc, 2).Value = Convert.ToDateTime(row("edatet"))
                        mySheet.Cells(dc, 2).Style.Numberformat.Format = "dd-MM-yyyy HH:mm:ss"
                    End If
                    mySheet.Cells(dc, 3).Value = row("ext").ToString()
                    mySheet.Cells(dc, 4).Value = row("type").ToString()
                    mySheet.Cells(dc, 5).Value = row("usr").ToString()
                    mySheet.Cells(dc, 6).Value = row("tranType").ToString()
                    mySheet.Cells(dc, 7).Value = row("tranNo").ToString()
                    ' Val reads the leading number from the text. Zero or non-numeric amounts
                    ' leave the cell empty, and a positive amount gets a format with Setting.Deci
                    ' decimals.
                    Dim tranAmt As Double = Val(row("tranAmt"))
                    If tranAmt > 0 Then
                        mySheet.Cells(dc, 8).Value = tranAmt
                        ' Apply number format
                        mySheet.Cells(dc, 8).Style.Numberformat.Format = "0." & (New String("0", CInt(Setting.Deci)))
                    End If
                    mySheet.Cells(dc, 9).Value = row("tranStatus").ToString()
                    ' Trim party to 15 characters if needed
                    Dim partyText As String = Trim(row("tranParty").ToString())
                    If partyText.Length > 15 Then
                        partyText = partyText.Substring(0, 15)
                    End If
                    mySheet.Cells(dc, 10).Value = partyText
                    dc += 1
                Next
                ' Column widths are fitted after all rows are written, so the longest value in
                ' each column decides its width.
                mySheet.Cells.AutoFitColumns()
                ' Save the excel file
                excelPkg.Save()
            End Using
            If typ = "excel" Then
                ' Opens the saved workbook with whatever program the system has registered for
                ' .xlsx files.
                Diagnostics.Process.Start(ExcelFileName)  'Open Excel
            Else
                If typ = "pdf" Then
                    MsgBox("PDF export is not supported directly by EPPlus.")
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Me.Cursor = Cursors.Default
            ' The progress text and bar are cleared whether the export succeeded or failed.
            pleasewaitform.lblMsg2.Text = ""
            pleasewaitform.pgBar.Visible = False
        End Try
    End Sub
End Class
