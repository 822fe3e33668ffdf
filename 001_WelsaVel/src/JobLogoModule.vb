' Prints job labels for the given voucher and challan lists, one label per unit of quantity.
' format_Label sets the start slot, has format_LabelGetSetting load the grid and margins, reads
' the mdis header rows and their dis detail rows into module datasets, sums quantities into a page
' count, loads every layout row of the format into fdt, and hands a PrintDocument to the preview
' form or prints it. format_PrintJobLabel runs once per PrintPage event and lays labels onto the
' grid, resolving field names through get_Variables_value_LABEL. The cursor fields rowno, QT,
' LabelNo, LabelColNo, LabelRowNo and PageNo carry the position from one page to the next, so they
' must be set up by format_Label before the first page is drawn.
Imports System.Security

Imports System.Data.OleDb
Imports System.Data
Imports System.Globalization
Module JobLogoModule
    Public labelPrintDocument As Printing.PrintDocument
    Public labelPrintDialog As PrintDialog
    Public labelPrintPreviewDialog As PrintPreviewDialog

    Dim vch As Double
    ''' <summary>
    ''' Start slot passed to format_Label; format_LabelGetSetting turns it into the starting row and
    ''' column, so it has to be assigned before that call.
    ''' </summary>
    Dim Label As Short
    ''' <summary>
    ''' LabelNo is the last slot used on the current page, counted from the top-left, and LabelColNo
    ''' is its column index into ftp_LabelColumn; both are Object, so the arithmetic on them is
    ''' late-bound.
    ''' </summary>
    Public LabelNo, LabelColNo As Object
    ''' <summary>
    ''' Row index into ftp_LabelRow for the current label; starts at 1 and is reset to 1 when a page
    ''' fills.
    ''' </summary>
    Public LabelRowNo As Short
    ''' <summary>
    ''' Left edge of the current label (left margin plus column offset); DrawText positions are
    ''' added to it.
    ''' </summary>
    Public xxxx As Object
    ''' <summary>
    ''' Top edge of the current label (top margin plus row offset).
    ''' </summary>
    Public yyyy As Double
    Public fType As Object
    Public fName As String
    ''' <summary>
    ''' Set at the end of each page to the slot after the last one drawn.
    ''' </summary>
    Public LabelFrom_No As Short
    ''' <summary>
    ''' Pages already reported to the print system; compared with noOfPage to set HasMorePages.
    ''' </summary>
    Public PageNo As Long
    Public noOfPage As Long
    ''' <summary>
    ''' Column x-offsets from the first SETTING row, stored from index 1 so a column number indexes
    ''' it directly.
    ''' </summary>
    Private ftp_LabelColumn() As Short
    ''' <summary>
    ''' Row y-offsets from the second SETTING row, stored from index 1 like the column array.
    ''' </summary>
    Private ftp_LabelRow() As Short
    ''' <summary>
    ''' True only when the format has at least eleven SETTING rows; format_Label stops when it is
    ''' False.
    ''' </summary>
    Private mySettingLoaded As Boolean
    Dim lqry As String
    Dim lda As OleDbDataAdapter
    ''' <summary>
    ''' mds holds the mdis header rows and lds the dis detail rows for every header; both are
    ''' rebuilt on each format_Label call and read by the page handler.
    ''' </summary>
    Dim lds, mds As DataSet
    ''' <summary>
    ''' Index of the detail row being printed; it only moves forward when all of that row's quantity
    ''' has been printed.
    ''' </summary>
    Public rowno As Integer
    ''' <summary>
    ''' Units of the current detail row already printed, so a row split across pages resumes with
    ''' the next unit.
    ''' </summary>
    Public QT As Integer

    'drawbox
    Dim x1, y1, x2, y2, LineSize As Short
    Dim R, G, B As Short
    Dim decim As Integer

    ''' <summary>
    ''' Builds the datasets, page count and print job for a label run. myvch and challan are comma
    ''' lists; myLabel is the 1-based slot where the first label goes on the first page; prn is
    ''' "view" or "print", and any other value loads the data but shows and prints nothing.
    ''' </summary>
    Public Sub format_Label(ByRef myvch As String, ByVal challan As String, ByRef myLabel As Short, ByVal frmname As String, ByVal prn As String)
        Dim da As OleDbDataAdapter

        Dim PD As New Printing.PrintDocument
        Dim lcon As OleDbConnection

        Label = myLabel
        ' Must come after Label is set and before the page count, which uses ftp_vert and ftp_horz
        ' loaded here.
        format_LabelGetSetting(frmname)
        If Not mySettingLoaded Then
            MsgBox("Layout settings not found.")
            Exit Sub
        End If
        lcon = New OleDbConnection
        lcon.ConnectionString = connectionString
        lcon.Open()
        '==================Total Qty
        Dim str As String
        Dim mcmd As New OleDbCommand()
        mcmd.Connection = lcon
        ' Each list item becomes its own positional "?" marker; OLE DB binds by position, so the
        ' voucher parameters are added before the challan ones to match the marker order in the
        ' text.
        str = "select * from mdis where voucher in (" + AddInListParameters(mcmd, myvch.ToString, "voucher") + ") and challan in (" & AddInListParameters(mcmd, challan.ToString, "challan") & ") order by vcn,challan"
        mcmd.CommandText = str
        Dim ltda As New OleDbDataAdapter(mcmd)
        mds = New DataSet
        ltda.Fill(mds, "mdis")
        lds = New DataSet
        For i As Int32 = 0 To mds.Tables("mdis").Rows.Count - 1 Step 1
            Dim trow As DataRow = mds.Tables("mdis").Rows(i)
            ' Headers with account "C" pick their details by voucher and challan; the others match
            ' the header's challan value against dis.vcn and keep only misc1 values 1 and 2.
            If trow("account") = "C" Then
                lqry = "select dis.*,l.lname,l.[add],l.add1,l.add2,l.city,L.gAcc,items.billname,items.barcode from dis,ledgername as l,items  where dis.voucher = ? and dis.challan = ? and LTRIM(l.id)=LTRIM(dis.codep) and items.code=dis.code order by dis.vcn,dis.misc1"
            Else
                lqry = "select dis.*,l.lname,l.[add],l.add1,l.add2,l.city,L.gAcc,items.billname,items.barcode from dis,ledgername as l,items  where dis.voucher = ? and dis.vcn = ? and LTRIM(l.id)=LTRIM(dis.codep) and items.code=dis.code and (dis.misc1=1 or dis.misc1=2) order by dis.vcn,dis.misc1"
            End If
            ' Every header's rows are appended to the same "dis" table, so detail rows stay
            ' grouped in header order.
            lda = New OleDbDataAdapter(lqry, lcon)
            ' Parameters are added in the same order as the two markers in either query.
            lda.SelectCommand.Parameters.AddWithValue("@voucher", trow("voucher"))
            lda.SelectCommand.Parameters.AddWithValue("@challan", trow("challan").ToString)
            lda.Fill(lds, "dis")
        Next
        lds.Tables("dis").DefaultView.Sort = "vcn asc"
        ' Total of qty over all detail rows; since each unit gets its own label, this is the total
        ' label count.
        Dim Tq As Integer = 0
        For i As Int32 = 0 To lds.Tables("dis").Rows.Count - 1 Step 1
            Dim mrow As DataRow = lds.Tables("dis").Rows(i)
            Tq = Tq + mrow("qty")
        Next
        '==================Get Format Setting
        str = "select * from mdoc where frmtype=? and frmname=? order by sno"
        da = New OleDbDataAdapter(str, lcon)
        da.SelectCommand.Parameters.AddWithValue("@frmtype", Trim(fType))
        da.SelectCommand.Parameters.AddWithValue("@frmname", Trim(fName))
        fdt = New DataTable
        da.Fill(fdt)
        lcon.Close()

        ' Resets the resume cursor so the first page starts with the first unit of the first
        ' detail row.
        rowno = 0
        QT = 0

        ' With a 1×1 grid each page holds one label, so the page count is the total quantity and
        ' the start slot plays no part.
        If ftp_vert = 1 And ftp_horz = 1 Then
            noOfPage = Tq
        Else
            ' Labels per page are columns (ftp_vert) times rows (ftp_horz), and the slots skipped
            ' before the start slot are added so they count on the first page too. Math.Round rounds
            ' to even, so the check below raises a rounded-down result to the ceiling. For example,
            ' 3×8 gives 24 per page; with Tq 50 and start 3, 52/24 is 2.17, which rounds to 2; since
            ' 48 < 52, it becomes 3 pages.
            noOfPage = Math.Round((Tq + myLabel - 1) / (ftp_horz * ftp_vert))
            If noOfPage * (ftp_horz * ftp_vert) < Tq + myLabel - 1 Then
                noOfPage = noOfPage + 1
            End If
        End If

        Get_Printer_Setting_Name(ftp_LabelPrinterPort)

        ' When the lookup leaves a printer name, the job goes to that printer; otherwise
        ' PrintDocument keeps the default printer.
        If ftp_PrinterName.Length > 0 Then
            PD.PrinterSettings.PrinterName = ftp_PrinterName
        End If

        PD.DocumentName = "WAVES - JOB LABEL"

        If prn = "view" Then
            PrintPriviewForm.PrintPreviewControl1.Document = PD

            ' The handler is attached to a new PrintDocument on each call, so it is not attached
            ' twice to the same document.
            AddHandler PD.PrintPage, AddressOf format_PrintJobLabel

            If ftp_LabelPageOrientation = "LANDSCAPE" Then
                PD.DefaultPageSettings.Landscape = True
            Else
                PD.DefaultPageSettings.Landscape = False
            End If
            ' The preview form gets the page count and the form and grid to return focus to.
            PrintPriviewForm.totalPage = noOfPage
            PrintPriviewForm.FromForm = OpticalJobListForm
            PrintPriviewForm.FromFormFocus = OpticalJobListForm.DGV
            PrintPriviewForm.Show()
            PrintPriviewForm.Focus()
        ElseIf prn = "print" Then

            ' In "Y" mode, printing also goes through the preview form instead of printing
            ' straight away.
            If ftp_LabelAsDLL = "Y" Then
                PrintPriviewForm.PrintPreviewControl1.Document = PD
                AddHandler PD.PrintPage, AddressOf format_PrintJobLabel
                PrintPriviewForm.totalPage = noOfPage
                PrintPriviewForm.FromForm = OpticalJobListForm
                PrintPriviewForm.FromFormFocus = OpticalJobListForm.DGV
                PrintPriviewForm.Show()
            Else
                AddHandler PD.PrintPage, AddressOf format_PrintJobLabel
                If ftp_LabelPageOrientation = "LANDSCAPE" Then
                    PD.DefaultPageSettings.Landscape = True
                Else
                    PD.DefaultPageSettings.Landscape = False
                End If
                ' Print raises PrintPage again and again until the handler sets HasMorePages to
                ' False.
                PD.Print()
            End If

        End If
    End Sub
    ''' <summary>
    ''' Reads the label grid, margins, mode, orientation and printer port from the format's SETTING
    ''' rows by position, then turns the start slot in Label into the row and column of the slot
    ''' before it.
    ''' </summary>
    Public Sub format_LabelGetSetting(ByVal frm As String)
        Dim ftp_LabelColumnNo As Short
        Dim ftp_LabelRowNo As Short

        ' A format with fewer SETTING rows than are read below leaves mySettingLoaded False and
        ' the earlier values in place; any other failing step is skipped.
        On Error Resume Next
        ' Publishes the format type and name to shared fields; format_Label's later query on mdoc
        ' reads fType and fName.
        LineString = ""
        fType = "LABEL FOR ITEMS"
        fName = frm
        FormatName = fName
        formatTyp = fType
        '========================Get Information Related To Printer
        Dim lcon As OleDbConnection
        lcon = New OleDbConnection
        lcon.ConnectionString = connectionString
        lcon.Open()
        Dim str As String
        str = "select * from mdoc where frmtype = ? and frmname = ? and frmhead = 'SETTING' order by sno"
        Dim da As OleDbDataAdapter = New OleDbDataAdapter(str, lcon)
        da.SelectCommand.Parameters.AddWithValue("@frmtype", Trim(fType))
        da.SelectCommand.Parameters.AddWithValue("@frmname", Trim(fName))
        Dim ds As DataSet = New DataSet
        da.Fill(ds, "mdoc1_table")
        lcon.Close()
        mySettingLoaded = False
        ' Rows are read by index 0 to 10 in sno order, so at least eleven are needed.
        mySettingLoaded = (ds.Tables("mdoc1_table").Rows.Count >= 11)
        If Not mySettingLoaded Then Exit Sub
        '--------------------------------------
        ftp_vert = ds.Tables("mdoc1_table").Rows(0)("misc").ToString
        ftp_LabelColumnNo = 0
        ' n commas mean n+1 offsets. For example "0,40,80" has 2 commas, so the array gets indices
        ' 0 to 3 and the offsets go into 1 to 3.
        For i As Integer = 1 To Len(ds.Tables("mdoc1_table").Rows(0)("misc1").ToString) Step 1

            If Mid(ds.Tables("mdoc1_table").Rows(0)("misc1").ToString, i, 1) = "," Then
                ftp_LabelColumnNo = ftp_LabelColumnNo + 1
            End If
        Next
        If True Then
            ReDim ftp_LabelColumn(ftp_LabelColumnNo + 1)
            For i As Integer = 0 To ftp_LabelColumnNo Step 1
                ' Each comma field is converted to Short; a field that does not convert raises an
                ' error, and On Error Resume Next moves to the next statement.
                ftp_LabelColumn(i + 1) = Split(ds.Tables("mdoc1_table").Rows(0)("misc1").ToString, ",")(i)
            Next
        End If

        '-------------------------------------
        ftp_horz = ds.Tables("mdoc1_table").Rows(1)("misc").ToString
        ftp_LabelRowNo = 0
        For i As Integer = 1 To Len(ds.Tables("mdoc1_table").Rows(1)("misc1").ToString) Step 1
            If Mid(ds.Tables("mdoc1_table").Rows(1)("misc1").ToString, i, 1) = "," Then
                ftp_LabelRowNo = ftp_LabelRowNo + 1
            End If
        Next
        If True Then
            ReDim ftp_LabelRow(ftp_LabelRowNo + 1)
            For i As Integer = 0 To ftp_LabelRowNo Step 1
                ftp_LabelRow(i + 1) = Split(ds.Tables("mdoc1_table").Rows(1)("misc1").ToString, ",")(i)
            Next
        End If
        ' Rows 2 to 10 each give one setting from their misc column, in this fixed order.
        ftp_LabelLine = ds.Tables("mdoc1_table").Rows(2)("misc").ToString
        ftp_TotalLabel = ds.Tables("mdoc1_table").Rows(3)("misc").ToString
        ftp_LRightMargin = ds.Tables("mdoc1_table").Rows(4)("misc").ToString
        ftp_MarginWidht = ds.Tables("mdoc1_table").Rows(5)("misc").ToString
        ftp_LTopMargin = ds.Tables("mdoc1_table").Rows(6)("misc").ToString
        ftp_MarginHeight = ds.Tables("mdoc1_table").Rows(7)("misc").ToString
        ftp_LabelAsDLL = ds.Tables("mdoc1_table").Rows(8)("misc").ToString
        ftp_LabelPageOrientation = ds.Tables("mdoc1_table").Rows(9)("misc").ToString
        ftp_LabelPrinterPort = ds.Tables("mdoc1_table").Rows(10)("misc").ToString
        '------------------------------------------------------------------
        xxxx = 0
        yyyy = 0
        ' LabelNo becomes the slot before the start slot, and the row and column below describe
        ' that slot, because the page handler increments before it places a label.
        LabelNo = Label - 1
        ' For example, 3 columns and start slot 5: LabelNo is 4, Fix(4/3) is 1, and since 4 > 3
        ' the row becomes 2.
        If Label > Val(ftp_vert) Then
            LabelRowNo = Fix(LabelNo / Val(ftp_vert))
            If LabelNo > (LabelRowNo * Val(ftp_vert)) Then
                LabelRowNo = LabelRowNo + 1
            End If
        Else
            LabelRowNo = 1
        End If

        If LabelNo > (LabelRowNo * Val(ftp_vert)) Then
            LabelColNo = ((LabelRowNo - 1) * Val(ftp_vert))
            LabelColNo = (Label - LabelColNo) - 1
        Else
            ' Continuing the example, the column is 4 - (2-1)*3 = 1, so the handler's first
            ' increment places the label at row 2, column 2, which is slot 5. With start slot 1
            ' this gives row 1, column 0.
            LabelColNo = ((LabelRowNo - 1) * Val(ftp_vert))
            LabelColNo = (LabelNo - LabelColNo)
            If LabelColNo < 1 Then
                LabelColNo = 0
            End If
        End If

    End Sub
    ''' <summary>
    ''' Handles one PrintPage event. It resumes at rowno and QT, places one label per unit until the
    ''' page's label count is reached or the rows run out, and sets HasMorePages from PageNo.
    ''' </summary>
    Public Sub format_PrintJobLabel(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim s As String
        Dim ftp_LabelBarcode(10) As String
        Dim Font As Font
        Dim TWidth As Integer
        Dim font_type As String
        Dim font_Size As Integer
        Dim font_Align As Integer
        Dim font_x As Integer

        ' In "Y" mode, B. HEADER rows not starting with "**" supply OPENPORT, SETUP and
        ' CLEARBUFFER commands that run before any label on the page.
        If ftp_LabelAsDLL = "Y" Then
            Dim dt1 As DataRow()
            dt1 = fdt.Select("Field like '%OPENPORT%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='B. HEADER'")
            For Each r As DataRow In dt1
                ' Keeps characters 11 to the next-to-last, dropping a ten-character prefix and the
                ' closing character.
                variabel = Mid(r("Field").ToString, 11, Len(r("Field").ToString) - 12)
                If variabel <> "" Then
                    openport(variabel)
                End If
            Next

            Dim dt As DataRow()
            dt = fdt.Select("Field like '%SETUP%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='B. HEADER'")
            For Each r As DataRow In dt
                ' Drops the first six characters and the last one, then takes the text between the
                ' first pair of single quotes in each of the first seven comma fields.
                variabel = Mid(r("Field").ToString, 7, Len(r("Field").ToString) - 7)
                If variabel <> "" Then
                    For L As Integer = 0 To 6 Step 1
                        ftp_LabelBarcode(L) = Split(Split(variabel, ",")(L), "'")(1)
                    Next
                    setup(ftp_LabelBarcode(0), ftp_LabelBarcode(1), ftp_LabelBarcode(2), ftp_LabelBarcode(3), ftp_LabelBarcode(4), ftp_LabelBarcode(5), ftp_LabelBarcode(6))
                    ' Only the first SETUP row with arguments is used.
                    Exit For
                End If
            Next
            dt = fdt.Select("Field like '%CLEARBUFFER%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='B. HEADER'")
            For Each r As DataRow In dt
                clearbuffer()
            Next
        End If

        ' The loop counter is not used to index; rowno is, and each pass either finishes that row
        ' and advances rowno, or leaves when the page is full.
        For rw As Integer = rowno To lds.Tables("dis").Rows.Count - 1 Step 1

            Dim row As DataRow = lds.Tables("dis").Rows(rowno)
            ' Starts after QT so a row cut off by the previous page continues with its next unit.
            For Tq As Integer = QT + 1 To Val(row("qty")) Step 1
                LabelNo = LabelNo + 1
                LabelColNo = LabelColNo + 1
                '=== For Row
                If (LabelNo - 1) Mod Val(ftp_vert) = 0 And LabelNo > Val(ftp_vert) Then
                    LabelRowNo = LabelRowNo + 1
                    yyyy = Val(ftp_LTopMargin) + Val(ftp_LabelRow(LabelRowNo))
                Else
                    yyyy = Val(ftp_LTopMargin) + Val(ftp_LabelRow(LabelRowNo))
                End If
                '=== For Col
                If (LabelNo - 1) Mod Val(ftp_vert) = 0 And LabelNo > Val(ftp_vert) Then
                    LabelColNo = 1
                    xxxx = Val(ftp_LRightMargin) + Val(ftp_LabelColumn(LabelColNo))
                Else
                    xxxx = Val(ftp_LRightMargin) + Val(ftp_LabelColumn(LabelColNo))
                End If
                Try
                    If ftp_LabelAsDLL = "Y" Then
                        'Name FontSize FontStyle Alignment FontColor X
                        Dim BCode As String

                        ' Barcode commands are keyed by column number; with a seven-character
                        ' compare, "BARCOD" plus one digit matches columns 1 to 9.
                        BCode = "BARCOD" & LabelColNo
                        Dim dt1 As DataRow()
                        dt1 = fdt.Select("SUBSTRING(Field,1,7)='" & BCode & "' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='B. HEADER'")
                        For Each r As DataRow In dt1
                            If InStr(r("Field").ToString, BCode) > 0 Then
                                ' Drops the eight-character prefix and the closing character; nine
                                ' quoted fields follow, the ninth naming the variable to print.
                                variabel = Mid(r("Field").ToString, 9, Len(r("Field").ToString) - 9)
                                If variabel <> "" Then
                                    For L As Integer = 0 To 8 Step 1
                                        ftp_LabelBarcode(L) = Split(Split(variabel, ",")(L), "'")(1)
                                    Next
                                    Vari_Name = ftp_LabelBarcode(8)

                                    ' A bracketed spec such as "[BI_RATE.8.2]" has two dots, which
                                    ' gives length "8", decimals "2" and name "BI_RATE";
                                    ' "[BI_QTY.5]" has one dot, which gives length "5" and name
                                    ' "BI_QTY". The loop jumps i to each dot it finds, so each dot
                                    ' is counted once.
                                    If InStr(1, Vari_Name, "[") Then
                                        For i As Integer = 1 To Len(Vari_Name) Step 1
                                            If InStr(i, Vari_Name, ".") Then
                                                decim = decim + 1
                                                i = InStr(i, Vari_Name, ".")
                                            End If
                                        Next

                                        If decim = 2 Then
                                            Vari_Length = Split(Vari_Name, ".")(1)
                                            Vari_Deci = Mid(Split(Vari_Name, ".")(2), 1, Len(Split(Vari_Name, ".")(2)) - 1)
                                            Vari_Name = Mid(Vari_Name, 2, InStr(1, Vari_Name, ".") - 2)
                                        Else
                                            Vari_Length = Mid(Split(Vari_Name, ".")(1), 1, Len(Split(Vari_Name, ".")(1)) - 1)
                                            Vari_Name = Mid(Vari_Name, 2, InStr(1, Vari_Name, ".") - 2)
                                        End If
                                        ' decim is a module field, so it is cleared here before
                                        ' the next spec is counted.
                                        decim = 0
                                    End If
                                    ' Reads Vari_Name and the current detail row at rowno and
                                    ' leaves the text in Print_Text.
                                    get_Variables_value_LABEL(row("voucher"), row("misc1"))
                                    s = Print_Text
                                    barcode(ftp_LabelBarcode(0), ftp_LabelBarcode(1), ftp_LabelBarcode(2), ftp_LabelBarcode(3), ftp_LabelBarcode(4), ftp_LabelBarcode(5), ftp_LabelBarcode(6), ftp_LabelBarcode(7), s)
                                End If
                            End If
                        Next

                        ' Text commands here are keyed by slot number on the page, not by column;
                        ' the eleven-character compare matches slots 1 to 9.
                        BCode = "WINDOWSFON" & LabelNo
                        Dim dt2 As DataRow()
                        dt2 = fdt.Select("SUBSTRING(Field,1,11)='" & BCode & "' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='B. HEADER'")
                        For Each r As DataRow In dt2
                            If InStr(r("Field").ToString, BCode) > 0 Then
                                variabel = Mid(r("Field").ToString, 13, Len(r("Field").ToString) - 13)
                                If variabel <> "" Then
                                    For L As Integer = 0 To 7 Step 1
                                        ' These eight comma fields are used raw, without taking
                                        ' the text out of quotes.
                                        ftp_LabelBarcode(L) = Split(variabel, ",")(L)
                                    Next
                                    Vari_Name = ftp_LabelBarcode(7)
                                    If InStr(1, Vari_Name, "[") Then
                                        For i As Integer = 1 To Len(Vari_Name) Step 1
                                            If InStr(i, Vari_Name, ".") Then
                                                decim = decim + 1
                                                i = InStr(i, Vari_Name, ".")
                                            End If
                                        Next

                                        If decim = 2 Then
                                            Vari_Length = Split(Vari_Name, ".")(1)
                                            Vari_Deci = Mid(Split(Vari_Name, ".")(2), 1, Len(Split(Vari_Name, ".")(2)) - 1)
                                            Vari_Name = Mid(Vari_Name, 2, InStr(1, Vari_Name, ".") - 2)
                                        Else
                                            Vari_Length = Mid(Split(Vari_Name, ".")(1), 1, Len(Split(Vari_Name, ".")(1)) - 1)
                                            Vari_Name = Mid(Vari_Name, 2, InStr(1, Vari_Name, ".") - 2)
                                        End If
                                        decim = 0
                                        get_Variables_value_LABEL(row("voucher"), row("misc1"))
                                        s = Print_Text
                                    ElseIf InStr(Vari_Name, "'") > 0 Then
                                        s = Mid(Vari_Name, 2, Len(Vari_Name) - 2)
                                    Else
                                        s = variabel
                                    End If

                                    ' Drops the first and last characters of the seventh field
                                    ' before the call.
                                    ftp_LabelBarcode(6) = Mid(ftp_LabelBarcode(6), 2, Len(ftp_LabelBarcode(6)) - 2)

                                    windowsfont(ftp_LabelBarcode(0), ftp_LabelBarcode(1), ftp_LabelBarcode(2), ftp_LabelBarcode(3), ftp_LabelBarcode(4), ftp_LabelBarcode(5), ftp_LabelBarcode(6), s)
                                End If
                            End If
                        Next
                    End If
                Catch ex As Exception
                    ' Any failure in either "Y" block shows this message with the current argument
                    ' text, and the DrawText commands below still run for the label.
                    MsgBox("Syntax is wrong in WINDOWSFONT command" + variabel)
                End Try

                Try
                    Dim dt11 As DataRow()
                    ' DrawText rows run for every label in sno order, skipping rows that start with
                    ' "**". A command with fewer than eleven comma fields throws, and the
                    ' empty Catch then skips the remaining DrawText rows for this label.
                    dt11 = fdt.Select("Field like '%DrawText%' AND SUBSTRING(field,1,2)<>'**' AND TRIM(FRMhead) = 'B. HEADER'", "sno")
                    For Each r As DataRow In dt11
                        ' Drops the first nine characters and keeps the rest; the fields then hold
                        ' x, y, width, text, font, size, style and alignment, in that order.
                        variabel = Mid(r("Field").ToString, 10, Len(r("Field").ToString) - 1)
                        If variabel <> "" Then
                            For L As Integer = 0 To 10 Step 1
                                ftp_LabelBarcode(L) = Split(variabel, ",")(L)
                            Next
                            ' The font name is the text inside the quotes of the fifth comma
                            ' field.
                            ftp_LabelBarcode(4) = Split(ftp_LabelBarcode(4), "'")(1)
                            s = ftp_LabelBarcode(3)
                            ' Unquoted text names a variable; for a bracketed spec only the name
                            ' before the first dot is kept here, so length and decimals are
                            ' ignored.
                            If InStr(1, s, "'") = 0 Then
                                Vari_Name = Trim(s)
                                If InStr(1, Vari_Name, "[") Then
                                    Vari_Name = Mid(Vari_Name, 2, InStr(1, Vari_Name, ".") - 2)
                                End If
                                get_Variables_value_LABEL(row("voucher"), row("misc1"))
                                s = Print_Text
                            Else
                                s = Split(s, "'")(1)
                            End If
                            ' Command positions are relative to the label's top-left corner from
                            ' xxxx and yyyy.
                            x1 = Val(Val(ftp_LabelBarcode(0)) + xxxx)
                            y1 = Val(Val(ftp_LabelBarcode(1)) + yyyy)
                            TWidth = Val(ftp_LabelBarcode(2))
                            font_type = ftp_LabelBarcode(4)
                            font_Size = ftp_LabelBarcode(5)
                            font_Align = ftp_LabelBarcode(6)
                            font_x = ftp_LabelBarcode(7)
                            ' Style code 0 gives regular, 1 bold, 3 italic, 4 underline, and any
                            ' other value, including 2, strikeout.
                            Font = New Font(font_type, font_Size, CType(IIf(font_Align = 0, FontStyle.Regular, IIf(font_Align = 1, FontStyle.Bold, IIf(font_Align = 3, FontStyle.Italic, IIf(font_Align = 4, FontStyle.Underline, FontStyle.Strikeout)))), FontStyle))
                            Dim x As SizeF = New SizeF(e.Graphics.MeasureString(s, Font))
                            ' Alignment 1 right-aligns and 2 centres within TWidth. For example,
                            ' width 200 and measured text 80 give offset 120 and 60; any other
                            ' value draws from the left edge.
                            If font_x = 1 Then
                                font_x = (TWidth - x.Width)
                            ElseIf font_x = 2 Then
                                font_x = ((TWidth - x.Width) / 2)
                            Else
                                font_x = 0
                            End If
                            Dim printPoint As New Point((x1 + font_x), y1)
                            e.Graphics.DrawString(s, Font, Brushes.Black, printPoint)
                            Font.Dispose()
                        End If
                    Next
                Catch ex As Exception
                End Try

                ' Records this unit as printed, so the next page resumes after it if the page
                ' fills here.
                QT = Tq

                ' LabelNo counts from the page's first slot, so slots skipped before the start
                ' slot also count toward a full page.
                If LabelNo = Val(ftp_TotalLabel) Then
                    Exit For
                End If
            Next

            '=== FOR PAGE OVER CHECK
            If QT >= row("QTY") Then
                QT = 0
                rowno = rowno + 1
            End If
            ' A full page resets the slot to row 1, column 0, so the next page's first increment
            ' lands at the top-left slot.
            If LabelNo = Val(ftp_TotalLabel) Then
                LabelNo = 0
                LabelColNo = 0
                LabelRowNo = 1
                Exit For
            End If
        Next

        ' HasMorePages stays True while PageNo is below noOfPage; this sets the number of pages,
        ' however many rows are left.
        If PageNo < noOfPage Then
            PageNo = PageNo + 1
            e.HasMorePages = True
        Else
            e.HasMorePages = False
        End If

        ' In "Y" mode each page ends with printlabel and closeport; OPENPORT runs again at the
        ' start of the next page.
        If ftp_LabelAsDLL = "Y" Then
            Dim ftp_Sum_Text As String, ftp_Toal_Text As String
            ftp_Sum_Text = "1"
            ftp_Toal_Text = "1"
            printlabel(ftp_Sum_Text, ftp_Toal_Text)
            closeport()
        End If
        LabelFrom_No = LabelNo + 1
    End Sub


    Public Sub DrawBoxLABEL(ByRef ht As System.Windows.Forms.PictureBox, ByRef x1 As Short, ByRef y1 As Short, ByRef x2 As Short, ByRef y2 As Short, ByRef LineSize As Short, ByRef R As Short, ByRef g As Short, ByRef b As Short)
        Exit Sub
    End Sub

    Public Sub DT_LABEL(ByRef ht As System.Windows.Forms.PictureBox, ByRef X As Short, ByRef y As Short, ByRef TWidth As Short, ByRef txt As String, ByRef TFontName As String, ByRef TFontSize As Short, ByRef TFontBold As Short, ByRef TFontAlign As Short, ByRef R As Short, ByRef g As Short, ByRef b As Short)

    End Sub
    Public Sub DrawLineLABEL(ByRef ht As System.Windows.Forms.PictureBox, ByRef x1 As Short, ByRef y1 As Short, ByRef x2 As Short, ByRef y2 As Short, ByRef LineSize As Short, ByRef R As Short, ByRef g As Short, ByRef b As Short)

    End Sub
    Public Sub PaintBoxLABEL(ByRef ht As System.Windows.Forms.PictureBox, ByRef x1 As Short, ByRef y1 As Short, ByRef x2 As Short, ByRef y2 As Short, ByRef LineSize As Short, ByRef R As Short, ByRef g As Short, ByRef b As Short)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Sets Print_Text for Vari_Name from the current detail row at rowno, not from its two
    ''' arguments. Names it does not know give an empty string.
    ''' </summary>
    Public Sub get_Variables_value_LABEL(ByVal vchno As Double, ByVal sno As Short)

        Dim nrow, dr, mr As DataRow
        nrow = lds.Tables("dis").Rows(rowno)
        ' The header row falls back to the first mdis row; the loop then keeps the last header
        ' with the same voucher.
        dr = mds.Tables("mdis").Rows(0)
        Dim drr As DataRow()
        drr = mds.Tables("mdis").Select("voucher=" & nrow("voucher"))
        For Each r As DataRow In drr
            dr = r
        Next
        '==========================
        mr = item_module.itemDt.Rows(0)
        drr = item_module.itemDt.Select("code=" & nrow("code") & "")
        For Each r As DataRow In drr
            mr = r
            Exit For
        Next

        Select Case Vari_Name

            Case "COMPNAME"
                Print_Text = compname
            Case "COMPADD1"
                Print_Text = companyadd
            Case "COMPADD2"
                Print_Text = companyAdd1
            Case "COMPADDALL"
                Print_Text = Trim(companyadd) & " " & Trim(companyAdd1)
            Case "BH_PARTYN"
                Print_Text = Trim(nrow("Lname")) & ""
            Case "BH_PARTYA"
                Print_Text = Trim(nrow("Add")) & ""
            Case "BH_PARTYA1"
                Print_Text = Trim(nrow("add1")) & ""
            Case "BH_PARTYA2"
                Print_Text = Trim(nrow("Add2")) & ""
            Case "BH_PARTYCT"
                Print_Text = Trim(nrow("city")) & ""
            Case "BH_MAINLEDGERNAME"
                Print_Text = ""
                ' An empty gacc leaves the text empty; when several ledger rows match, the last
                ' one wins.
                If Trim(nrow("gacc") & "").Length > 0 Then
                    Dim dtrl As DataRow()
                    dtrl = ledgermodule.dtLedger.Select("id='" & nrow("gacc") & "' ")
                    For Each lr As DataRow In dtrl
                        Print_Text = Trim(lr("Lname")) & ""
                    Next
                End If
            Case "BH_MAINLEDGERCODE"
                Print_Text = ""
                If Trim(nrow("gacc") & "").Length > 0 Then
                    Dim dtrl As DataRow()
                    dtrl = ledgermodule.dtLedger.Select("id='" & nrow("gacc") & "' ")
                    For Each lr As DataRow In dtrl
                        Print_Text = Trim(lr("scode")) & ""
                    Next
                End If
            Case "BH_STATUS"
                Print_Text = Trim(nrow("status")) & ""
            Case "BH_REMARK"
                ' Remark and order number come from the header row, not the detail row.
                Print_Text = Trim(dr("remark1")) & ""
            Case "BH_ORDERNO"
                Print_Text = Trim(dr("orn")) & ""

            Case "BH_NO"
                Print_Text = Trim(nrow("vcn"))

            Case "BH_DT"
                Print_Text = Format(nrow("Date"), "dd-MM-yyyy")
            Case "BH_TPT"
                Print_Text = Trim(nrow("transport")) & ""
            Case "BI_PROD"
                Print_Text = Trim(nrow("billName"))
            Case "OT_DIA"
                Print_Text = Trim(nrow("dia") & "")

            Case "BI_SRNO"
                ' sn goes up on every lookup of this name, so each label that shows it gets the
                ' next number.
                sn = sn + 1
                Print_Text = sn

            Case "BI_BARCODE"
                Print_Text = nrow("barcode")
            Case "BI_BATCH"
                Print_Text = Trim(nrow("batch")) & ""
            Case "BI_QTY"
                Print_Text = Val(nrow("qty"))
            Case "BI_FQTY"
                Print_Text = Val(nrow("free"))
            Case "BI_RATE"
                Print_Text = Val(nrow("Rate"))
            Case "BI_MRP"
                Print_Text = Val(mr("mrp"))
            Case "BI_RATEA"
                Print_Text = Val(mr("RateA"))
            Case "BI_RATEB"
                Print_Text = Val(mr("RateB"))
            Case "BI_RATEC"
                Print_Text = Val(mr("RateC"))
            Case "BI_RATED"
                Print_Text = Val(mr("RateD"))
            Case "BI_RATEE"
                Print_Text = Val(mr("RateE"))
            Case "BI_RATEF"
                Print_Text = Val(mr("RateF"))
            Case "BI_RATEG"
                Print_Text = Val(mr("RateG"))
            Case "BI_RATEH"
                Print_Text = Val(mr("RateH"))
            Case "BI_RATEI"
                Print_Text = Val(mr("RateI"))
            Case "BI_AMOUNT"
                Print_Text = Val(nrow("rate_qty"))
            Case "BI_TAX"
                Print_Text = Val(nrow("ssta"))
            Case "BI_TAXAMO"
                Print_Text = Val(nrow("sstaamo"))
            Case "BI_TAXTYPE"
                Print_Text = Trim(nrow("tax")) & ""
            Case "BI_DISP1"
                Print_Text = Val(nrow("disc1"))
            Case "BI_DISA1"
                Print_Text = Val(nrow("discamo1"))
            Case "BI_DISP2"
                Print_Text = Val(nrow("disc2"))
            Case "BI_DISA2"
                Print_Text = Val(nrow("discamo2"))

            ' Each BF_ name returns its running total plus the current row's value as text, and
            ' leaves the total itself unchanged.
            Case "BF_DISA1"
                Print_Text = CStr(BF_DISA1 + Val(nrow("discamo1")))
            Case "BF_DISA2"
                Print_Text = CStr(BF_DISA2 + Val(nrow("discamo2")))
            Case "BF_SUBTOTAL"
                Print_Text = CStr(BF_SUBTOTAL + Val(nrow("rate_qty")))
            Case "BF_TOTQTY"
                Print_Text = CStr(BF_TOTQTY + Val(nrow("qty")))
            Case "BF_TOTFQT"
                Print_Text = CStr(BF_TOTFQT + Val(nrow("free")))
            Case "BF_TOTMRP"
                Print_Text = CStr(BF_TOTMRP + Val(nrow("mrp")))
            Case "BF_TAXAMO"
                Print_Text = CStr(BF_TAXAMO + Val(nrow("sstaamo")))

            Case "OT_SPH"
                Print_Text = Trim(nrow("sph"))
            Case "OT_CYL"
                Print_Text = Trim(nrow("cyl"))
            Case "OT_AXIS"
                Print_Text = Trim(nrow("axis"))
            Case "OT_ADD"
                Print_Text = Trim(nrow("addd"))

            Case Else
                Print_Text = ""
        End Select

    End Sub
    Private Sub Get_LableSetting()


    End Sub

    ''' <summary>
    ''' Turns a comma list into one OLE DB parameter per item and returns the matching "?" markers.
    ''' For example "101, '5''A'" adds 101 as a Double and "5'A" as a string, and returns "?,?".
    ''' </summary>
    Private Function AddInListParameters(ByVal cmd As OleDbCommand, ByVal list As String, ByVal name As String) As String
        ' Splitting ignores quotes, so a comma inside a quoted item also splits it.
        Dim items() As String = list.Split(","c)
        Dim marks(items.Length - 1) As String
        For i As Integer = 0 To items.Length - 1
            Dim item As String = items(i).Trim()
            Dim value As Object
            ' Quoted items become strings with doubled quotes collapsed; unquoted items become
            ' Doubles when they parse in invariant culture, and otherwise stay as the raw text.
            If item.Length >= 2 AndAlso item.StartsWith("'") AndAlso item.EndsWith("'") Then
                value = item.Substring(1, item.Length - 2).Replace("''", "'")
            Else
                Dim d As Double
                If Double.TryParse(item, NumberStyles.Float, CultureInfo.InvariantCulture, d) Then
                    value = d
                Else
                    value = item
                End If
            End If
            ' Names are numbered per list, such as @voucher0 and @voucher1, but OLE DB binds them
            ' by the order they are added.
            cmd.Parameters.AddWithValue("@" & name & i.ToString(), value)
            marks(i) = "?"
        Next
        Return String.Join(",", marks)
    End Function
End Module
