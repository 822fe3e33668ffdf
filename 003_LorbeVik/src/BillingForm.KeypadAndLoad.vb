' Holds the billing form's shared state, drives an on-screen numeric keypad and runs the form's
' startup layout. The keypad handlers use SendKeys to type into whichever control already has
' focus, so each tap lands where the caret is. The Load handler sizes grid columns from setup
' flags and pre-fills blank rows. It also attaches the product list and keypad controls, and may
' open the scale's serial port and the customer display. Load replaces MyDtDisDGV with an empty
' clone of dtDisDGV. The close handler reads that table's row count to decide whether a bill is
' still open.
Imports System.IO.Ports
Imports System.Linq
Imports System.Threading
Imports System.Web.Script.Serialization
Imports CaldaTro
Imports CaldaTro.Models
Imports CaldaTro.Models.ApiModels

Partial Public Class BillingForm
    Inherits Form

    ''' <summary>
    ''' Names the action the OK/Cancel panel confirms. The close handler sets it to "CloseApp"
    ''' before showing the panel.
    ''' </summary>
    Dim OkCancle_Task As String = String.Empty
    ''' <summary>
    ''' Replaced in Load by dtDisDGV.Clone, which copies the columns but no rows, so it starts empty
    ''' for each form.
    ''' </summary>
    Dim MyDtDisDGV As New DataTable
    Public myDtPayModes As New DataTable
    ''' <summary>
    ''' Holds "group" or "item". PictNumBack only checks for "item"; any other value takes the
    ''' backspace path.
    ''' </summary>
    Dim myGroupItemLevel As String = "group"
    Dim myGroupCode As String = String.Empty
    Dim myLastMobileForWhatsApp As String = String.Empty
    ''' <summary>
    ''' These user controls are built once with the form. Load places MyProductList and MyKBHz into
    ''' the layout.
    ''' </summary>
    Dim QtyRateChange As New QtyRateChangeUC
    Public MyCustomerDisplayForm As New CustomerDisplayForm
    Dim MyProductList As New ProductListUC
    Dim MyKBHz As New KeyBoardNumericHZ
    ''' <summary>
    ''' Paging counters start at 1, not 0.
    ''' </summary>
    Dim PageCurrent As Integer = 1
    Dim TotalPage As Integer = 1
    Dim TotalPageOf_TotalPage As Integer = 1
    Dim PageCurrent_TotalPage As Integer = 1
    Dim WeldaLioDiscountScotch As Double = 0
    Dim WeldaLioDiscount As Double = 0
    Dim myItemFindCode As Double = 0
    Public myIssueTime As String = String.Empty
    Public myDispTime As String = String.Empty
    Dim totalSgstAmount As Double = 0
    Dim totalCgstAmount As Double = 0
    Dim totalIgstAmount As Double = 0
    Dim totalIgst As Double = 0
    Dim totalSgst As Double = 0
    Dim totalCgst As Double = 0
    Dim myPendingVoucher As String = String.Empty
    Dim myCashReceived As Double = 0
    Dim myCard1Amount As Double = 0
    ''' <summary>
    ''' Starts False for each new form instance.
    ''' </summary>
    Dim BillSaveStatus As Boolean = False
    Dim myCard2Amount As Double = 0
    Dim myChequeAmount As Double = 0
    Dim MyCashReceivedReturn As Double = 0
    Dim MyOtherAmt1 As Double = 0 'WELDALIO
    Dim MyOtherAmt2 As Double = 0 'WELDALIO
    Dim MyOtherAmt3 As Double = 0 'WELDALIO
    Dim isWeldaLioInvoice As Boolean = False
    Dim isWeldaLioCardValid As Boolean = False
    Dim WeldaLioCardNo As String = String.Empty

    Dim MyStatus As String = String.Empty
    Dim MyPartyCode As String = String.Empty
    Public myUniqueId As String = String.Empty

    Dim UploadRequest As New UpdateMainfileChallanJson_Request
    Dim PrintInvVoucher As New PrintInventoryVoucherModel.InventoryPrintRequest
    Dim VoucherUnid As String = ""
    Dim MyVcn As String = ""

    'For Billing Printing Option
    Dim pd As New Drawing.Printing.PrintDocument
    Dim MyDtMdis As New DataTable
    ''' <summary>
    ''' Only opened through ComPort_Enabled, when GetQtyComPort is True at load.
    ''' </summary>
    Dim mySerialPort As New SerialPort
    Dim rawData As New System.Text.StringBuilder

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Asks for confirmation when the bill table has rows and the net amount is nonzero. Val
    ''' returns 0 for text such as "0.00" or non-numeric text, so those close without a prompt. With
    ''' no open bill, the label's text picks the path: "Close" closes the form, and any other text
    ''' runs UpdateStockProcess instead.
    ''' </summary>
    Private Sub CLoseApp_PictureBox_Click(sender As Object, e As EventArgs) Handles CLoseApp_PictureBox.Click
        If MyDtDisDGV.Rows.Count > 0 AndAlso Val(lblNetAmount.Text) <> 0 Then
            Label16.Text = "Confirm?"
            OkCancle_Task = "CloseApp"
            PanelOkCancel.Visible = True
            Cancle_Button.Focus()
        Else
            If CloseApp_Label.Text = "Close" Then
                Me.Close()
            Else
                UpdateStockProcess()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Braces make SendKeys type the digit literally. The following {End} moves the caret to the
    ''' end, so the next digit is appended.
    ''' </summary>
    Private Sub PictNum1_Click(sender As Object, e As EventArgs) Handles PictNum1.Click
        SendKeys.Send("{1}")
        SendKeys.Send("{End}")
    End Sub

    Private Sub PictNum2_Click(sender As Object, e As EventArgs) Handles PictNum2.Click
        SendKeys.Send("{2}")
        SendKeys.Send("{End}")
    End Sub

    Private Sub PictNum3_Click(sender As Object, e As EventArgs) Handles PictNum3.Click
        SendKeys.Send("{3}")
        SendKeys.Send("{End}")
    End Sub

    Private Sub PictNum4_Click(sender As Object, e As EventArgs) Handles PictNum4.Click
        SendKeys.Send("{4}")
        SendKeys.Send("{End}")
    End Sub

    Private Sub PictNum5_Click(sender As Object, e As EventArgs) Handles PictNum5.Click
        SendKeys.Send("{5}")
        SendKeys.Send("{End}")
    End Sub

    Private Sub PictNum6_Click(sender As Object, e As EventArgs) Handles PictNum6.Click
        SendKeys.Send("{6}")
        SendKeys.Send("{End}")
    End Sub

    Private Sub PictNum7_Click(sender As Object, e As EventArgs) Handles PictNum7.Click
        SendKeys.Send("{7}")
        SendKeys.Send("{End}")
    End Sub

    Private Sub PictNum8_Click(sender As Object, e As EventArgs) Handles PictNum8.Click
        SendKeys.Send("{8}")
        SendKeys.Send("{End}")
    End Sub

    Private Sub PictNum9_Click(sender As Object, e As EventArgs) Handles PictNum9.Click
        SendKeys.Send("{9}")
        SendKeys.Send("{End}")
    End Sub

    Private Sub PictNum0_Click(sender As Object, e As EventArgs) Handles PictNum0.Click
        SendKeys.Send("{0}")
        SendKeys.Send("{End}")
    End Sub

    ''' <summary>
    ''' A PictureBox turns the second click of a fast double tap into DoubleClick rather than Click.
    ''' Sending the digit here too means rapid taps such as "11" register both digits.
    ''' </summary>
    Private Sub PictNum1_DoubleClick(sender As Object, e As EventArgs) Handles PictNum1.DoubleClick
        SendKeys.Send("{1}")
        SendKeys.Send("{End}")
    End Sub

    Private Sub PictNum2_DoubleClick(sender As Object, e As EventArgs) Handles PictNum2.DoubleClick
        SendKeys.Send("{2}")
        SendKeys.Send("{End}")
    End Sub

    Private Sub PictNum3_DoubleClick(sender As Object, e As EventArgs) Handles PictNum3.DoubleClick
        SendKeys.Send("{3}")
        SendKeys.Send("{End}")
    End Sub

    Private Sub PictNum4_DoubleClick(sender As Object, e As EventArgs) Handles PictNum4.DoubleClick
        SendKeys.Send("{4}")
        SendKeys.Send("{End}")
    End Sub

    Private Sub PictNum5_DoubleClick(sender As Object, e As EventArgs) Handles PictNum5.DoubleClick
        SendKeys.Send("{5}")
        SendKeys.Send("{End}")
    End Sub

    Private Sub PictNum6_DoubleClick(sender As Object, e As EventArgs) Handles PictNum6.DoubleClick
        SendKeys.Send("{6}")
        SendKeys.Send("{End}")
    End Sub

    Private Sub PictNum7_DoubleClick(sender As Object, e As EventArgs) Handles PictNum7.DoubleClick
        SendKeys.Send("{7}")
        SendKeys.Send("{End}")
    End Sub

    Private Sub PictNum8_DoubleClick(sender As Object, e As EventArgs) Handles PictNum8.DoubleClick
        SendKeys.Send("{8}")
        SendKeys.Send("{End}")
    End Sub

    Private Sub PictNum9_DoubleClick(sender As Object, e As EventArgs) Handles PictNum9.DoubleClick
        SendKeys.Send("{9}")
        SendKeys.Send("{End}")
    End Sub

    Private Sub PictNum0_DoubleClick(sender As Object, e As EventArgs) Handles PictNum0.DoubleClick
        SendKeys.Send("{0}")
        SendKeys.Send("{End}")
    End Sub

    ''' <summary>
    ''' Same pattern as the digits: the braces send a literal period.
    ''' </summary>
    Private Sub PictNumDec_Click(sender As Object, e As EventArgs) Handles PictNumDec.Click
        SendKeys.Send("{.}")
        SendKeys.Send("{End}")
    End Sub

    ''' <summary>
    ''' Home, then Shift+End selecting to the end, then Delete, empties the whole single-line text
    ''' in the focused box.
    ''' </summary>
    Private Sub PictNumClear_Click(sender As Object, e As EventArgs) Handles PictNumClear.Click
        SendKeys.Send("{Home}")
        SendKeys.Send("+{End}")
        SendKeys.Send("{Delete}")
    End Sub

    ''' <summary>
    ''' Handles both Click and DoubleClick so quick repeated taps each count. At item level with the
    ''' find grid hidden, focus goes to DGVButton and Esc is sent to it. In every other case, one
    ''' character is erased from TxtBarcode.
    ''' </summary>
    Private Sub PictNumBack_Click(sender As Object, e As EventArgs) Handles PictNumBack.Click, PictNumBack.DoubleClick
        If myGroupItemLevel = "item" Then
            If DGVFind.Visible = False Then
                DGVButton.Focus()
                SendKeys.Send("{Esc}")
            Else
                TxtBarcode.Focus()
                SendKeys.Send("{BACKSPACE 1}")
            End If
        Else
            TxtBarcode.Focus()
            SendKeys.Send("{BACKSPACE 1}")
        End If
    End Sub

    ''' <summary>
    ''' Sends Enter to the focused control, so that control's own Enter handling takes over.
    ''' </summary>
    Private Sub PictNumEnter_Click(sender As Object, e As EventArgs) Handles PictNumEnter.Click
        SendKeys.Send("{Enter}")
    End Sub

    Private Sub BillingForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Layout is suspended while column widths change, so the panel is not relaid out at each
        ' step. It resumes inside the width check and again near the end of Load.
        TableLayoutPanel1.SuspendLayout()

        Timer1.Start()
        ' Must happen before anything reads MyDtDisDGV, since the close handler counts its rows.
        MyDtDisDGV = dtDisDGV.Clone
        MyMdisType = "S"
        MyDisFlag = "9"
        MyDisFlg = "G"

        LblUser.Text = currentuserNAME

        ' Doubling "&" makes the label show a literal ampersand instead of treating it as a
        ' mnemonic marker. The branch is appended in parentheses only when it is non-empty.
        LblCompName.Text = Replace(compname, "&", "&&") & IIf(CompBranch.Length > 0, " (" & CompBranch & ")", "")

        ' The grid's column width grows from a 470 base with each optional column: 300 for batch,
        ' 130 for discount, 70 for tax. With all three on it becomes 970. With none on, column 0
        ' keeps its designer sizing.
        Dim tempWidth As Double = 470
        If stp_askbatch = "Y" Then  'MRP
            tempWidth = tempWidth + 300
        End If
        If stp_ItemDiscountShowInPOS = "Y" Then
            tempWidth = tempWidth + 130
        End If

        If stp_TaxColumnInPosBilling = "Y" Then
            tempWidth = tempWidth + 70
        End If

        If tempWidth > 470 Then
            TableLayoutPanel1.ColumnStyles(0).SizeType = SizeType.Absolute
            TableLayoutPanel1.ColumnStyles(0).Width = tempWidth
            TableLayoutPanel1.ResumeLayout()
        End If

        DGV.RowTemplate.Height = 30
        ' Adds blank rows so the grid looks filled: height / 30 + 2. For example, a 600-pixel grid
        ' gets 22 rows. CInt rounds halves to even.
        cnt = CInt(DGV.Height / 30 + 2)
        DGV.Rows.Add(cnt)

        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(230, 230, 230))
        ' The header takes the pixels left over by the shown rows. With a height of 600 and 20
        ' rows displayed, that is 600 - 19*30 - 2 = 28.
        DGV.ColumnHeadersHeight = DGV.Height - ((DGV.DisplayedRowCount(True) - 1) * 30) - 2
        DGV.DefaultCellStyle.Font = New Font("Arial", 15, FontStyle.Regular)

        DGV.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders
        DGVFind.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders

        ' Scroll bars are hidden only when the OS name contains "WINDOWS 10".
        If InStr(UCase(My.Computer.Info.OSFullName), "WINDOWS 10") > 0 Then
            DGV.ScrollBars = ScrollBars.None
        End If

        ' Total width of the columns between the name column and qty. It is used below to line up
        ' the quantity total label.
        Dim batchWidth As Double = 0
        ' This mode swaps the batch column for sph/cyl/axis in both DGV and DGVBatch. The
        ' resulting batchWidth is 85 + 60 + 70 = 215.
        If stp_ShoeDistributorsWorking = "Y" Then
            DGV.Columns("batch").Visible = False
            DGV.Columns("batch").Width = 0
            DGV.Columns("sph").Visible = True
            DGV.Columns("sph").Width = 85
            DGV.Columns("cyl").Visible = True
            DGV.Columns("cyl").Width = 60
            DGV.Columns("axis").Visible = True
            DGV.Columns("axis").Width = 70


            DGVBatch.Columns("batchno").Visible = False
            DGVBatch.Columns("batchno").Width = 0
            DGVBatch.Columns("bsph").Visible = True
            DGVBatch.Columns("bsph").Width = 85
            DGVBatch.Columns("bcyl").Visible = True
            DGVBatch.Columns("bcyl").Width = 60
            DGVBatch.Columns("baxis").Visible = True
            DGVBatch.Columns("baxis").Width = 80

            batchWidth = DGV.Columns("sph").Width + DGV.Columns("cyl").Width + DGV.Columns("axis").Width
        ElseIf stp_askbatch = "Y" Then
            DGV.Columns("batch").Width = stp_WidthBatchInTransaction
            ' When the batch column heading is "M.R.P", the column holds a price, so it is
            ' right-aligned like the other amounts.
            If stp_BatchHeading = "M.R.P" Then
                DGV.Columns("batch").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            End If
            batchWidth = stp_WidthBatchInTransaction

        Else
            DGV.Columns("batch").Visible = False
            batchWidth = 0
        End If


        If stp_ShoeDistributorsWorking = "Y" Then
            ' The qty column is 50 narrower in this mode, to make room for the three extra
            ' columns.
            DGV.Columns("qty").Width = stp_WidthQtyInTransaction - 50
        Else
            DGV.Columns("qty").Width = stp_WidthQtyInTransaction
        End If

        DGV.Columns("rate").Width = stp_WidthRateInTransaction
        DGV.Columns("amount").Width = stp_WidthAmountInTransaction

        ' All of these columns are made non-sortable, so clicking a header cannot reorder the bill
        ' lines.
        DGV.Columns("sno").SortMode = DataGridViewColumnSortMode.NotSortable
        DGV.Columns("billname").SortMode = DataGridViewColumnSortMode.NotSortable

        DGV.Columns("qty").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGV.Columns("qty").SortMode = DataGridViewColumnSortMode.NotSortable
        DGV.Columns("rate").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("rate").SortMode = DataGridViewColumnSortMode.NotSortable
        DGV.Columns("amount").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("amount").SortMode = DataGridViewColumnSortMode.NotSortable

        If stp_ItemDiscountShowInPOS = "N" Then
            DGV.Columns("disc").Visible = False
            DGV.Columns("vdis").Visible = False
        End If

        If stp_TaxColumnInPosBilling = "N" Then
            DGV.Columns("gst").Visible = False
        End If
        QtyTotal_Label.Width = stp_WidthQtyInTransaction
        ' Puts the total label under the qty column: sno width + billname width + batchWidth. This
        ' assumes qty comes right after those columns.
        QtyTotal_Label.Left = DGV.Columns("sno").Width + DGV.Columns("billname").Width + batchWidth

        TableLayoutPanel1.ResumeLayout(True)

        PaymentDGVLoad()

        ' The product list's column, minimize and paging buttons are wired to this form's
        ' handlers, so the form drives the list.
        PanelSearch.Controls.Add(MyProductList)
        AddHandler MyProductList.PbColumns.Click, AddressOf PbColumns_Clicked
        AddHandler MyProductList.PbMinimize.Click, AddressOf PbMinimized_Clicked
        AddHandler MyProductList.PbNext.Click, AddressOf PbNext_Clicked
        AddHandler MyProductList.PbPrev.Click, AddressOf PbPrev_Clicked
        ' The keypad sits in column 1, row 3 of the layout, hidden until shown elsewhere.
        TableLayoutPanel1.Controls.Add(MyKBHz, 1, 3)

        MyKBHz.Visible = False
        If Setting.ListPosition = True Then
            ListExpand()
        End If
        ' Runs after ListExpand, so items load into the list in its final layout.
        Load_Items()

        DGV.EnableHeadersVisualStyles = False
        DGV.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(250, 238, 209)


        'CENTERING PROGRESS PANEL 
        PanelProgress.Left = PanelSearch.Left + (PanelSearch.Width - PanelProgress.Width) / 2
        PanelProgress.Top = PanelSearch.Top + (PanelSearch.Height - PanelProgress.Height) / 2

        ' When the quantity comes from a scale, the port is opened and the live weight label is
        ' shown.
        If GetQtyComPort = True Then
            ComPort_Enabled()
            LiveWeight.Visible = True
        Else
            LiveWeight.Visible = False
        End If

        ' The customer display opens only when not in challan mode, the display flag is on and a
        ' display screen index above 0 is set. It starts with an empty item list serialized to
        ' JSON, together with 0, so the screen begins blank.
        If MeAsChallan = False AndAlso CustomerDisplay = True AndAlso TransactionsModule.CustomerDisplayScreen > 0 Then
            MyCustomerDisplayForm.Show()
            CustomerDisplayItemList = New List(Of ItemModule.CustomerDisplayItemClass)
            Dim lst2 As New JavaScriptSerializer()
            MyCustomerDisplayForm.UpdateItems(lst2.Serialize(CustomerDisplayItemList), 0)
        End If

    End Sub

End Class
