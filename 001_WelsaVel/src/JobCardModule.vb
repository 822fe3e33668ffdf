' Builds a printable job card from a stored print format and fills it from the database.
' format_PrintJobCard picks the format, copies its layout rows into fdt and, for a voucher, loads
' the header, item, total and ledger rows into module-level tables. It then returns a
' PrintDocument whose PrintPage event runs Print_PrintPage. That handler walks the layout rows for
' watermark, picture, box, line, text and item commands. For each variable field it sets the
' shared Vari_Name, Vari_Length and Vari_Deci, calls a lookup routine and draws whatever that
' routine leaves in Print_Text. format_PrintJobCard must run before printing, because the handler
' and the lookups read only what it stored.
Imports System.Drawing.Drawing2D
Imports WelsaVel.LaserFormatModule
Imports WelsaVel.modBillFormatVariables
Imports WelsaVel.modBillFormating
Imports WelsaVel.modDbRoutines
Imports WelsaVel.CompanyModule
Imports WelsaVel.JobLogoModule
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Windows.Forms.VisualStyles
Imports Ionic.Zip

Module JobCardModule
    Public vouchernoString As String
    Public challanString As String
    ''' <summary>
    ''' Set to "crm" by format_PrintJobCard when a CRM id is given and to "" otherwise.
    ''' Print_PrintPage checks it before every variable field to choose the CRM lookups or the job
    ''' card lookups.
    ''' </summary>
    Public printJobFrom As String
    ''' <summary>
    ''' Passed as the voucher number to both CRM lookups during printing, so it must hold the Opower
    ''' voucher before a CRM card is printed.
    ''' </summary>
    Public crmOpowerVoucher As Double
    ''' <summary>
    ''' Holds the CRM id as text. It is converted back to Double when it is passed as the code
    ''' argument of the CRM lookups.
    ''' </summary>
    Public crmCustCode As String
    Public Job_NameIndex As Short
    Public JobCheck1 As Short
    ''' <summary>
    ''' Result of getnewJobno: the next job number after the highest one stored.
    ''' </summary>
    Public newJobNo As Double
    ''' <summary>
    ''' Scratch coordinates that each drawing command in Print_PrintPage overwrites in turn. Being
    ''' Short, a layout value outside the Short range fails on conversion.
    ''' </summary>
    Dim x1, y1, x2, y2 As Short
    Dim LineSize As Short
    ''' <summary>
    ''' Scratch colour components that the drawing commands refill before building each pen or
    ''' brush.
    ''' </summary>
    Dim R, G, B As Short
    ''' <summary>
    ''' The document that format_PrintJobCard creates and hands back to its caller.
    ''' </summary>
    Public jobPrintDocument As PrintDocument

    Public jobPrintDialog As PrintDialog
    Public jobPrintPreviewDialog As PrintPreviewDialog

    ''' <summary>
    ''' Filled only on the voucher path of format_PrintJobCard and read by the job card lookups.
    ''' dtMdis holds the header row, dtDis the item lines in R, L, F order, dtDisSub one row of
    ''' summed totals and dtLed the party ledger row.
    ''' </summary>
    Private dtMdis, dtDis, dtDisSub, dtLed As DataTable
    ''' <summary>
    ''' Reads the highest challan among mdis rows of type 'J' and stores that number plus one in
    ''' newJobNo. For example, a top challan of 57 gives 58. With no such rows the result is 1.
    ''' </summary>
    Public Sub getnewJobno(ByRef update As String)
        newJobNo = 0
        Dim cn As New OleDb.OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Dim sqlstring As String
        sqlstring = "SELECT TOP 1 challan FROM mdis where type='J' ORDER BY challan DESC"
        Dim da As New OleDb.OleDbDataAdapter(sqlstring, cn)


        Dim ds As New DataSet
        da.Fill(ds, "mdis_Table")
        cn.Close()


        ' A challan that Val cannot read as a number counts as 0, which also gives 1.
        If ds.Tables(0).Rows.Count > 0 Then
            newJobNo = Val(ds.Tables("mdis_Table").Rows(0)("challan").ToString)
            newJobNo = Val(newJobNo) + 1
        Else
            ' newJobNo was cleared to 0 at the start, so the first job number is 1.
            newJobNo = Val(newJobNo) + 1
        End If
    End Sub

    ''' <summary>
    ''' Prepares the job card document. A non-empty fmt selects format type "JOB CARD" with that
    ''' name, and an empty fmt uses the default format row in mdoc. A crmId above zero switches to
    ''' the CRM path, which loads no voucher tables and fills fields from customer and Opower data
    ''' while printing. On the voucher path, vchno and challan select the mdis header.
    ''' </summary>
    Public Function format_PrintJobCard(ByVal vchno As String, ByVal challan As String, ByVal fmt As String, Optional ByVal crmId As Double = 0) As System.Drawing.Printing.PrintDocument
        jobPrintDocument = New System.Drawing.Printing.PrintDocument
        Dim cn As New OleDb.OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Dim strsql As String = String.Empty
        ' Each branch reads a different default mdoc row and records where the print came from, so
        ' Print_PrintPage can choose its lookups later.
        If crmId > 0 Then
            crmCustCode = crmId
            printJobFrom = "crm"
            strsql = "select * from mdoc where frmtype = 'DEFAULT' and sno = 32 order by sno"
        Else
            crmCustCode = ""
            printJobFrom = ""
            strsql = "select * from mdoc where frmtype = 'DEFAULT' and sno = 28 order by sno"
        End If
        Dim da1 As New OleDb.OleDbDataAdapter(strsql, cn)
        Dim ds1 As New DataSet
        da1.Fill(ds1, "mdoc_table")
        ' An explicit format name always pairs with the "JOB CARD" type. Otherwise the type and
        ' name come from misc2 and frmname of the default row, and Rows(0) throws if that row is
        ' missing.
        If fmt.Length > 0 Then
            JobLogoModule.fType = "JOB CARD"
            JobLogoModule.fName = fmt
        Else
            JobLogoModule.fType = ds1.Tables("mdoc_table").Rows(0)("misc2").ToString
            JobLogoModule.fName = ds1.Tables("mdoc_table").Rows(0)("frmname").ToString
        End If
        ' Print_PrintPage reads the format type and name back from modBillFormating, so they are
        ' stored there as well as in JobLogoModule. The trimmed pair is also passed to
        ' load_fromat_Setups.
        modBillFormating.FormatName = JobLogoModule.fName
        modBillFormating.formatTyp = JobLogoModule.fType
        Call load_fromat_Setups(Trim(modBillFormating.formatTyp), Trim(modBillFormating.FormatName), 0)
        Dim cmd As New OleDb.OleDbCommand
        Dim da As New OleDb.OleDbDataAdapter

        Dim dr As DataRow
        ' Keeps only the dtMdoc rows that belong to this format type and name, sorted by sno. The
        ' print handler draws commands in that sno order, so a later row paints over an earlier
        ' one.
        strsql = "frmtype='" & Trim(JobLogoModule.fType) & "' and frmname='" & Trim(JobLogoModule.fName) & "'"
        fdt = New DataTable
        ' Clone copies only the columns of dtMdoc, so the ImportRow calls that follow add rows
        ' that line up with the source schema.
        fdt = dtMdoc.Clone
        Dim dr1 As DataRow
        For Each dr1 In dtMdoc.Select(strsql, "sno")
            fdt.ImportRow(dr1)
        Next

        If crmId = 0 Then
            ' OleDb binds parameters by position, not by name. The AddWithValue calls must
            ' therefore stay in the same order as the ? marks, and the names are only labels.
            strsql = "select * from mdis where voucher =? and challan =?"
            Dim da2 As New OleDb.OleDbDataAdapter(strsql, cn)
            da2.SelectCommand.Parameters.AddWithValue("@voucher", Val(vchno))
            da2.SelectCommand.Parameters.AddWithValue("@challan", Val(challan))
            dtMdis = New DataTable
            da2.Fill(dtMdis)
            ' Rows(0) throws when no mdis row matches the voucher and challan, so the whole
            ' preparation stops before the document is returned.
            dr = dtMdis.Rows(0)

            ' When account is 'C', item lines are matched on their challan column. Otherwise they
            ' are matched on vcn, but the value bound is still the header's challan. For example,
            ' header challan 12 selects dis rows with vcn = 12.
            If dr("account") = "C" Then
                strsql = "select d.*,i.name as name,i.billname,i.packing from dis as d,items as i where d.voucher=? and d.challan = ? and i.code=d.code order by d.misc1"
            Else
                strsql = "select d.*,i.name as name,i.billname,i.packing from dis as d,items as i where d.voucher=? and d.vcn = ? and i.code=d.code order by d.misc1"
            End If

            Dim da3 As New OleDb.OleDbDataAdapter(strsql, cn)
            da3.SelectCommand.Parameters.AddWithValue("@voucher", Val(vchno))
            da3.SelectCommand.Parameters.AddWithValue("@challan", dr("challan").ToString)
            dtDis = New DataTable
            da3.Fill(dtDis)

            ' Rebuilds dtDis in a fixed order: all batch 'R' rows, then 'L', then 'F'. Their misc1
            ' is set to 1, 2 and 3 before import, so the copies carry the new value. Rows with any
            ' other batch value are left out. The lookups rely on this, because they select
            ' misc1=1 for R and misc1=3 for F, and the item pass reads rows 0 and 1.
            Dim dtTempDis As New DataTable
            dtTempDis = dtDis.Copy
            dtDis.Rows.Clear()
            Dim filter As String = ""
            filter = "batch='R'"
            Dim drf As DataRow
            For Each drf In dtTempDis.Select(filter, "")
                drf("misc1") = 1
                dtDis.ImportRow(drf)
            Next
            filter = "batch='L'"
            For Each drf In dtTempDis.Select(filter, "")
                drf("misc1") = 2
                dtDis.ImportRow(drf)
            Next
            filter = "batch='F'"
            For Each drf In dtTempDis.Select(filter, "")
                drf("misc1") = 3
                dtDis.ImportRow(drf)
            Next

            ' Sums use the same challan-or-vcn choice as the item query, so the totals cover the
            ' same lines that were loaded.
            If dr("account") = "C" Then
                strsql = "select sum(rate_qty) as subtotal,sum(discamo1) as itemdiscamo1,sum(discamo2) as itemdiscamo2,sum(discamo1+discamo2) as totalitemdiscamo,sum(sstaamo) as taxamount from dis where voucher=? and dis.challan = ?"
            Else

                strsql = "select sum(rate_qty) as subtotal,sum(discamo1) as itemdiscamo1,sum(discamo2) as itemdiscamo2,sum(discamo1+discamo2) as totalitemdiscamo,sum(sstaamo) as taxamount from dis where voucher=? and dis.vcn = ?"
            End If

            Dim da4 As New OleDb.OleDbDataAdapter(strsql, cn)
            da4.SelectCommand.Parameters.AddWithValue("@voucher", Val(vchno))
            da4.SelectCommand.Parameters.AddWithValue("@challan", dr("challan").ToString)
            dtDisSub = New DataTable
            da4.Fill(dtDisSub)

            ' The party ledger row is found by the header's codep. An empty result leaves dtLed
            ' with no rows, and every job card lookup then fails at its Rows(0).
            strsql = "select * from ledgername where id= ? "
            Dim da5 As New OleDb.OleDbDataAdapter(strsql, cn)
            da5.SelectCommand.Parameters.AddWithValue("@id", Trim(dr("codep").ToString))
            dtLed = New DataTable
            da5.Fill(dtLed)
            jobPrintDocument.DocumentName = "WAVES - JOBCARD - " & dr("challan")
        Else
            jobPrintDocument.DocumentName = "WAVES - JOBCARD "

        End If
        cn.Close()
        ' Both counters start at 1, so Print_PrintPage prints a single page and resets them
        ' afterwards.
        PageNo = 1
        noOfPage = 1
        AddHandler jobPrintDocument.PrintPage, AddressOf Print_PrintPage
        ' The printer name, paper size and orientation applied below are read from the ftp_
        ' settings after this call.
        Call Get_Printer_Setting_Name(ftp_PrinterPort)
        ' Any failure while applying the printer settings is caught and ignored, and the document
        ' is still returned with whatever settings were already applied.
        Try
            If ftp_PrinterName.Length > 0 Then
                jobPrintDocument.PrinterSettings.PrinterName = ftp_PrinterName
            End If

            ' Only "A4" changes the paper. Any other size value keeps the printer's default paper.
            If ftp_PageSize = "A4" Then
                UseA4Paper(jobPrintDocument)
            End If
            If ftp_PageOrt = "LANDSCAPE" Then
                jobPrintDocument.DefaultPageSettings.Landscape = True
            Else
                jobPrintDocument.DefaultPageSettings.Landscape = False
            End If
        Catch ex As Exception
            Exit Try
        End Try
        Return jobPrintDocument

    End Function


    ''' <summary>
    ''' Draws the whole card on one page in a fixed order of passes: watermarks, pictures, painted
    ''' boxes, outlined boxes, lines, header text, then two item rows. Each pass selects fdt rows
    ''' whose field contains the command word, belongs to the named section and does not start with
    ''' '**'. All positions are offset by the left and top margins. An error inside a pass stops
    ''' that pass and the passes after it.
    ''' </summary>
    Private Sub Print_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim fmtTyp As String = modBillFormating.formatTyp
        Dim fmtName As String = modBillFormating.FormatName
        Dim ar(7) As Short
        Dim aryTextWidtin(8) As Short
        Dim ary(12) As String
        jobPrintDocument = New PrintDocument
        LineString = ""
        Dim pn1 As Pen
        Dim br As Brush
        ' Every x and y in the layout is relative to these margins.
        Dim LeftMargin As Integer = ftp_LeftMargin
        Dim Tmargin As Integer = ftp_TopMargin
        Dim Fn As Font
        Dim Tlen As Integer
        Dim FieldString, Fstyle As String
        Dim FntSize, FntStyle, Jst As Integer
        Dim Psize As System.Drawing.SizeF
        Dim vari_Format As String = String.Empty
        Dim i As Integer = 0
        Try
            For Each dr As DataRow In fdt.Select("Field like '%WaterMark%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='B. HEADER'", "sno")
                ' A field containing IIF is first resolved by IF_Condition_PrintText. From the
                ' resolved text or the raw field, the first 10 characters and the last character
                ' are dropped, which matches a leading WaterMark( and a closing character. For
                ' example, a 30-character field keeps characters 11 to 29.
                If InStr(dr("field"), "IIF", CompareMethod.Binary) > 0 Then
                    variabel = IF_Condition_PrintText(dr("field"), dr("frmhead"))
                    If variabel.Length > 0 Then
                        variabel = Mid(variabel, 11, Len(variabel) - 11)
                    End If
                Else
                    variabel = Mid(dr("Field").ToString.Trim, 11, dr("Field").ToString.Trim.Length - 11)
                End If
                ' An empty result, such as an IIF that resolves to nothing, draws nothing for that
                ' row.
                If variabel <> "" Then
                    Dim kk, j As Integer
                    Dim a(10) As Integer
                    Dim st As Integer = Len(variabel)
                    j = 0
                    ' The watermark has 12 comma-separated fields: x, y, width, text or variable,
                    ' font, size, style, justification, R, G, B and angle. Only the first three
                    ' commas are found from the left and the last eight from the right. The fourth
                    ' field can therefore hold commas of its own, as in 10,20,300,'A,
                    ' B','Arial',40,1,2,200,200,200,45. Fewer than 11 commas leaves zeros in a,
                    ' and the Mid calls below then throw.
                    For kk = 1 To st
                        If Mid(variabel, kk, 1) = "," Then
                            a(j) = kk : j = j + 1
                        End If
                        If j = 3 Then Exit For
                    Next
                    j = 10
                    ' Scanning from the end, a(10) gets the last comma and filling stops once a(3)
                    ' is set. a(3) is therefore the eighth comma from the right.
                    For kk = st To 0 Step -1
                        If Mid(variabel, kk, 1) = "," Then
                            a(j) = kk : j = j - 1
                        End If
                        If j < 3 Then Exit For
                    Next
                    ary(0) = Mid(variabel, 1, a(0) - 1)
                    ary(1) = Mid(variabel, a(0) + 1, a(1) - a(0) - 1)
                    ary(2) = Mid(variabel, a(1) + 1, a(2) - a(1) - 1)
                    ary(3) = Mid(variabel, a(2) + 1, a(3) - a(2) - 1)
                    ary(4) = Mid(variabel, a(3) + 1, a(4) - a(3) - 1)
                    ' The font name is the text inside the single quotes of the fifth field.
                    ary(4) = Split(ary(4), "'")(1)
                    ary(5) = Mid(variabel, a(4) + 1, a(5) - a(4) - 1)
                    ary(6) = Mid(variabel, a(5) + 1, a(6) - a(5) - 1)
                    ary(7) = Mid(variabel, a(6) + 1, a(7) - a(6) - 1)
                    ary(8) = Mid(variabel, a(7) + 1, a(8) - a(7) - 1)
                    ary(9) = Mid(variabel, a(8) + 1, a(9) - a(8) - 1)
                    ary(10) = Mid(variabel, a(9) + 1, a(10) - a(9) - 1)
                    ary(11) = Mid(variabel, a(10) + 1, st - a(10))
                    Vari_Name = String.Empty
                    ' A fourth field without a quote names a variable. The bracketed form carries
                    ' a length. For example, [COMPNAME.30] gives Vari_Length "30" from the part
                    ' after the dot minus its closing bracket, and Vari_Name "COMPNAME" from
                    ' between the bracket and the dot.
                    If InStr(1, ary(3), "'") = 0 Then
                        Vari_Name = Trim(ary(3))
                        If InStr(1, Vari_Name, "[") <> 0 Then
                            Vari_Length = Mid(Split(Vari_Name, ".")(1), 1, Len(Split(Vari_Name, ".")(1)) - 1)
                            Vari_Name = Mid(Vari_Name, 2, InStr(1, Vari_Name, ".") - 2)
                        End If
                        ' Both lookups read Vari_Name and leave their answer in Print_Text, which
                        ' is drawn as the watermark text.
                        If printJobFrom = "crm" Then
                            Call Get_Variable_Value_Header_PatientCRM(crmCustCode, crmOpowerVoucher)
                        Else
                            Call get_Variables_value_HEADER_JobCard()
                        End If
                        FieldString = Print_Text
                    Else
                        ' A quoted literal is trimmed and has its first and last characters
                        ' dropped, so 'DRAFT' prints as DRAFT.
                        FieldString = Mid(Trim(ary(3)), 2, Len(Trim(ary(3))) - 2)
                    End If
                    x1 = CShort(ary(0))
                    y1 = CShort(ary(1))
                    Tlen = CInt(ary(2))
                    Fstyle = ary(4)
                    FntSize = CInt(ary(5))
                    FntStyle = CInt(ary(6))
                    Jst = CInt(ary(7))
                    ' Style code 0 is regular, 1 bold, 3 italic and 4 underline. Any other code,
                    ' including 2, gives strikeout.
                    Fn = New Font(Fstyle, FntSize, IIf(FntStyle = 0, FontStyle.Regular, IIf(FntStyle = 1, FontStyle.Bold, IIf(FntStyle = 3, FontStyle.Italic, IIf(FntStyle = 4, FontStyle.Underline, FontStyle.Strikeout)))), GraphicsUnit.Point)
                    Psize = New SizeF(e.Graphics.MeasureString(FieldString, Fn))
                    ' Justification 1 right-aligns the text inside the field width Tlen, 2 centres
                    ' it and any other value leaves it at x. For example, with width 300 and text
                    ' measured at 120, code 1 shifts it 180 and code 2 shifts it 90. Fractional
                    ' shifts are rounded to whole units when stored in Jst.
                    If Jst = 1 Then
                        Jst = (Tlen - Psize.Width)
                    ElseIf Jst = 2 Then
                        Jst = (Tlen - Psize.Width) / 2
                    Else
                        Jst = 0
                    End If
                    R = CShort(ary(8)) : G = CShort(ary(9)) : B = CShort(ary(10))

                    ' RGB packs the three components into one colour value, and
                    ' ColorTranslator.FromOle turns that back into a Color for the brush.
                    br = New SolidBrush(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))))

                    ' The origin is x plus the left margin and alignment offset across, and y plus
                    ' the top margin down. Drawing at 0,0 after the rotation turns the text about
                    ' that point.
                    e.Graphics.TranslateTransform(x1 + LeftMargin + Jst, y1 + Tmargin)
                    ' The last field is the rotation in degrees about the translated origin.
                    ' ResetTransform afterwards keeps the rotation from affecting later drawing.
                    e.Graphics.RotateTransform(CSng(ary(11)))
                    e.Graphics.DrawString(FieldString, Fn, br, 0, 0)
                    e.Graphics.ResetTransform()
                End If
            Next
        Catch p As Exception
            ' A parse or drawing error in any watermark row ends the remaining watermark rows,
            ' shows this message, and printing continues with the pictures.
            MsgBox("Syntax is wrong in WaterMark command")
        End Try
        'draw logo
        Try
            ' Picture commands drop 12 characters, the length of a leading DrawPicture(, and the
            ' final character. The rest is split into ten fields: x, y, width, height, image file,
            ' border size, fill flag, R, G and B.
            For Each dr As DataRow In fdt.Select("Field like '%DrawPicture%' AND FRMhead= 'B. HEADER' and substring(field,1,2)<>'**'", "sno")
                If InStr(dr("field"), "IIF(") > 0 Then
                    variabel = IF_Condition_PrintText(dr("field"), dr("frmhead"))
                    If variabel.Length > 0 Then
                        variabel = Mid(variabel, 13, Len(variabel) - 13)
                    End If
                Else
                    variabel = Mid(dr("Field").ToString, 13, Len(dr("Field").ToString) - 13)
                End If

                If variabel <> "" Then
                    Dim a As Integer = 0
                    For a = 0 To 9
                        ary(a) = Split(variabel, ",")(a)
                    Next
                    x1 = ary(0) : y1 = ary(1) : x2 = ary(2) : y2 = ary(3)
                    ' The image file is looked up under the reports folder of the application's
                    ' directory. A missing file throws, which ends this and every later drawing
                    ' pass.
                    Dim im As Image = Image.FromFile(My.Application.Info.DirectoryPath & "\reports\" & Trim(ary(4)))
                    LineSize = CShort(ary(5))
                    Dim fillLogoRect As Integer = CInt(ary(6))
                    R = ary(7) : G = ary(8) : B = ary(9)
                    pn1 = New Pen(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))), LineSize)
                    br = New SolidBrush(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))))
                    ' The border starts 5 units left of and above the image. It adds 5 to the
                    ' width and height, so it overlaps the image's right and bottom edges by 5
                    ' rather than clearing them. A border size of 0 draws no border.
                    If LineSize > 0 Then e.Graphics.DrawRectangle(pn1, x1 + LeftMargin - 5, y1 + Tmargin - 5, x2 + 5, y2 + 5)
                    ' A fill flag of 1 paints the image area in the colour first, and the image is
                    ' then drawn over it.
                    If fillLogoRect = 1 Then e.Graphics.FillRectangle(br, x1 + LeftMargin, y1 + Tmargin, CInt(x2), CInt(y2))
                    e.Graphics.DrawImage(im, x1 + LeftMargin, y1 + Tmargin, CInt(x2), CInt(y2))
                    ' Disposing the image releases the file so it is not held open after the page
                    ' is drawn.
                    im.Dispose()

                End If
            Next
            ' A leading PaintBox( (9 characters) and the final character are dropped. The first
            ' eight fields are read as x, y, width, height, size, R, G and B, and the rectangle is
            ' filled with that colour.
            For Each dr As DataRow In fdt.Select("Field like '%PaintBox%' AND FRMhead= 'B. HEADER' and substring(field,1,2)<>'**'", "sno")
                variabel = Mid(dr("Field").ToString, 10, Len(dr("Field").ToString) - 10)
                If variabel <> "" Then
                    Dim a As Integer = 0
                    For a = 0 To 7
                        aryTextWidtin(a) = CShort(Split(variabel, ",")(a))
                    Next
                    x1 = aryTextWidtin(0) : y1 = aryTextWidtin(1) : x2 = aryTextWidtin(2) : y2 = aryTextWidtin(3)
                    LineSize = aryTextWidtin(4)
                    R = aryTextWidtin(5) : G = aryTextWidtin(6) : B = aryTextWidtin(7)
                    br = New SolidBrush(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))))
                    e.Graphics.FillRectangle(br, x1 + LeftMargin, y1 + Tmargin, CInt(x2), CInt(y2))
                End If
            Next
            'drawing box
            For Each dr As DataRow In fdt.Select("Field like '%DrawBox%' AND FRMhead= 'B. HEADER' and substring(field,1,2)<>'**'", "sno")
                ' A leading DrawBox( (8 characters) is dropped and the rest is kept, since the
                ' length asked for runs past the end of the string. Seven fields are read as x, y,
                ' width and height onward. The outline is always drawn with the black system pen.
                variabel = Mid(dr("Field").ToString, 9, Len(dr("Field").ToString) - 1)
                If variabel <> "" Then
                    Dim a As Integer = 0
                    For a = 0 To 6
                        aryTextWidtin(a) = CShort(Split(variabel, ",")(a))
                    Next
                    x1 = aryTextWidtin(0) : y1 = aryTextWidtin(1) : x2 = aryTextWidtin(2) : y2 = aryTextWidtin(3)
                    LineSize = aryTextWidtin(4)
                    R = aryTextWidtin(5) : G = aryTextWidtin(6) : B = aryTextWidtin(7)
                    e.Graphics.DrawRectangle(Pens.Black, x1 + LeftMargin, y1 + Tmargin, CInt(x2), CInt(y2))
                End If
            Next
            ' A leading DrawLine( (9 characters) is dropped. The line runs from the point x2,y2 to
            ' x1,y1, both shifted by the margins, and is always black.
            For Each dr As DataRow In fdt.Select("Field like '%DrawLine%' AND FRMhead= 'B. HEADER' and substring(field,1,2)<>'**'", "sno")
                variabel = Mid(dr("Field").ToString, 10, Len(dr("Field").ToString) - 1)
                If variabel <> "" Then
                    Dim a As Integer = 0
                    For a = 0 To 6
                        aryTextWidtin(a) = CShort(Split(variabel, ",")(a))
                    Next
                    x1 = aryTextWidtin(0) : y1 = aryTextWidtin(1) : x2 = aryTextWidtin(2) : y2 = aryTextWidtin(3)
                    LineSize = aryTextWidtin(4)
                    R = aryTextWidtin(5) : G = aryTextWidtin(6) : B = aryTextWidtin(7)
                    Dim p1 As New Point(x2 + LeftMargin, y2 + Tmargin)
                    Dim p2 As New Point(x1 + LeftMargin, y1 + Tmargin)

                    e.Graphics.DrawLine(Pens.Black, p1, p2)
                End If
            Next
            ' Header text uses the same two-way comma scan as the watermark but with 11 fields.
            ' Three commas are taken from the left and seven from the right into ptr(9) down to
            ' ptr(3), so the fourth field, the text or variable, may contain commas.
            For Each dr As DataRow In fdt.Select("Field like '%DrawText%' AND FRMhead= 'B. HEADER' and substring(field,1,2)<>'**'", "sno")
                variabel = Mid(dr("Field").ToString, 10, Len(dr("Field").ToString) - 1)
                If variabel <> "" Then
                    Dim ptr(9) As Integer
                    Dim ln As Integer = Len(variabel)
                    Dim j As Integer = 0
                    For i = 1 To ln
                        If Mid(variabel, i, 1) = "," Then
                            ptr(j) = i : j = j + 1
                        End If
                        If j = 3 Then Exit For
                    Next
                    j = 9
                    For i = ln To 0 Step -1
                        If Mid(variabel, i, 1) = "," Then
                            ptr(j) = i : j = j - 1
                        End If
                        If j < 3 Then Exit For
                    Next
                    ary(0) = Mid(variabel, 1, ptr(0) - 1)
                    ary(1) = Mid(variabel, ptr(0) + 1, ptr(1) - ptr(0) - 1)
                    ary(2) = Mid(variabel, ptr(1) + 1, ptr(2) - ptr(1) - 1)
                    ary(3) = Mid(variabel, ptr(2) + 1, ptr(3) - ptr(2) - 1)
                    ary(4) = Mid(variabel, ptr(3) + 1, ptr(4) - ptr(3) - 1)
                    ' The font name is taken straight from the quotes of the fifth field, so
                    ' Fstyle is set here rather than from ary(4).
                    Fstyle = Split(ary(4), "'")(1)

                    ary(5) = Mid(variabel, ptr(4) + 1, ptr(5) - ptr(4) - 1)
                    ary(6) = Mid(variabel, ptr(5) + 1, ptr(6) - ptr(5) - 1)
                    ary(7) = Mid(variabel, ptr(6) + 1, ptr(7) - ptr(6) - 1)
                    ary(8) = Mid(variabel, ptr(7) + 1, ptr(8) - ptr(7) - 1)
                    ary(9) = Mid(variabel, ptr(8) + 1, ptr(9) - ptr(8) - 1)
                    ary(10) = Mid(variabel, ptr(9) + 1, ln - ptr(9))
                    Dim d As Double
                    If InStr(1, ary(3), "'") = 0 Then
                        Vari_Name = Trim(ary(3))
                        ' A $ in the variable name asks for the value to be printed in words. The
                        ' name is still parsed for its bracket first, and the $ is removed
                        ' afterwards.
                        If InStr(1, Vari_Name, "$") <> 0 Then
                            vari_Format = "yes"
                        Else
                            vari_Format = "no"
                        End If
                        '------------For Format Printing of Integer and Decimal like 'Vari_Name.12.5'---
                        If InStr(1, Vari_Name, "[") <> 0 Then
                            Dim c As Integer = 0
                            For i = 1 To Len(Vari_Name)
                                If InStr(i, Vari_Name, ".") <> 0 Then
                                    c = c + 1
                                    i = InStr(i, Vari_Name, ".")
                                End If
                            Next
                            If c = 2 Then
                                Vari_Length = Split(Vari_Name, ".")(1)
                                Vari_Deci = Mid(Split(Vari_Name, ".")(2), 1, Len(Split(Vari_Name, ".")(2)) - 1)
                                Vari_Name = Mid(Vari_Name, 2, InStr(1, Vari_Name, ".") - 2)
                            Else
                                Vari_Length = Mid(Split(Vari_Name, ".")(1), 1, Len(Split(Vari_Name, ".")(1)) - 1)
                                Vari_Name = Mid(Vari_Name, 2, InStr(1, Vari_Name, ".") - 2)
                            End If
                            c = 0
                        End If
                        If vari_Format = "yes" Then
                            Vari_Name = Mid(Vari_Name, 2, Len(Vari_Name))
                        End If
                        If printJobFrom = "crm" Then
                            Call Get_Variable_Value_Header_PatientCRM(crmCustCode, crmOpowerVoucher)
                        Else
                            Call get_Variables_value_HEADER_JobCard()
                        End If
                        FieldString = Print_Text
                    Else
                        FieldString = Split(ary(3), "'")(1)
                    End If
                    ' The looked-up text is read as a number with Val, so non-numeric text becomes
                    ' 0 before it is converted by AmountinWords. The flag is then cleared for the
                    ' next row.
                    If vari_Format = "yes" Then
                        d = Val(FieldString)
                        FieldString = AmountinWords(d)
                        vari_Format = "no"
                    End If

                    x1 = CShort(ary(0))
                    y1 = CShort(ary(1))
                    Tlen = CInt(ary(2))
                    FntSize = CInt(ary(5))
                    FntStyle = CInt(ary(6))
                    Jst = CInt(ary(7))
                    Fn = New Font(Fstyle, FntSize, IIf(FntStyle = 0, FontStyle.Regular, IIf(FntStyle = 1, FontStyle.Bold, IIf(FntStyle = 3, FontStyle.Italic, IIf(FntStyle = 4, FontStyle.Underline, FontStyle.Strikeout)))), GraphicsUnit.Point)
                    Psize = New SizeF(e.Graphics.MeasureString(FieldString, Fn))
                    If Jst = 1 Then
                        Jst = (Tlen - Psize.Width)
                    ElseIf Jst = 2 Then
                        Jst = (Tlen - Psize.Width) / 2
                    Else
                        Jst = 0
                    End If
                    Dim p1 As New Point(x1 + LeftMargin + Jst, y1 + Tmargin)
                    ' Header text is always drawn in black. The colour fields parsed above do not
                    ' change the brush.
                    e.Graphics.DrawString(FieldString, Fn, Brushes.Black, p1)
                End If
            Next


            'printing record item wise
            Dim m As Integer
            ' Draws two item rows, m = 1 and m = 2, with every item field in the 'C. ITEMS'
            ' section. Each field drops its first three characters, such as DT(, and splits into
            ' plain comma fields, so here text cannot contain commas. The fields are x, width,
            ' text or variable, font, size, style and justification.
            For m = 1 To 2
                For Each dr As DataRow In fdt.Select("Field like '%DT%' AND FRMhead= 'C. ITEMS' and substring(field,1,2)<>'**'", "sno")
                    variabel = Mid(dr("Field").ToString, 4, Len(dr("Field").ToString) - 1)
                    If variabel <> "" Then
                        Dim k As Integer = 0
                        For k = 0 To 9
                            ary(k) = Split(variabel, ",")(k)
                        Next
                        ' The font name is the text inside the quotes of the font field.
                        ary(3) = Split(ary(3), "'")(1)
                        If InStr(1, ary(2), "'") = 0 Then
                            Vari_Name = Trim(ary(2))
                            If InStr(1, Vari_Name, "[") <> 0 Then
                                Vari_Length = Mid(Split(Vari_Name, ".")(1), 1, Len(Split(Vari_Name, ".")(1)) - 1)
                                Vari_Name = Mid(Vari_Name, 2, InStr(1, Vari_Name, ".") - 2)
                            End If
                            If printJobFrom = "crm" Then
                                ' On the CRM path, m selects the eye: 1 for R and 2 for L.
                                ' Otherwise the batch of dtDis row m-1 is passed, which after
                                ' reordering is the first two lines in R, L, F order. With fewer
                                ' than two lines the row read fails and the outer handler ends the
                                ' page.
                                Call Get_Variable_Value_Header_PatientCRM_Item(m, crmCustCode, crmOpowerVoucher)
                            Else
                                Call get_Variables_value_ITEM_JOBCARD(dtDis.Rows(m - 1)("batch"))
                            End If
                            FieldString = Print_Text
                        Else
                            FieldString = Split(ary(2), "'")(1)
                        End If
                        x1 = CShort(ary(0))
                        ' The row's y comes from its position, not from the layout. For example,
                        ' with ftp_headLine 10 and ftp_PixelLine 15, row 1 is at 165 and row 2 at
                        ' 180 before the top margin is added.
                        y1 = (ftp_headLine + m) * ftp_PixelLine
                        Tlen = CInt(ary(1))
                        Fstyle = ary(3)
                        FntSize = CInt(ary(4))
                        FntStyle = CInt(ary(5))
                        Jst = CInt(ary(6))
                        Fn = New Font(Fstyle, FntSize, IIf(FntStyle = 0, FontStyle.Regular, IIf(FntStyle = 1, FontStyle.Bold, IIf(FntStyle = 3, FontStyle.Italic, IIf(FntStyle = 4, FontStyle.Underline, FontStyle.Strikeout)))), GraphicsUnit.Point)
                        Psize = New SizeF(e.Graphics.MeasureString(FieldString, Fn))
                        If Jst = 1 Then
                            Jst = (Tlen - Psize.Width)
                        ElseIf Jst = 2 Then
                            Jst = (Tlen - Psize.Width) / 2
                        Else
                            Jst = 0
                        End If
                        Dim p1 As New Point(x1 + LeftMargin + Jst, y1 + Tmargin)
                        e.Graphics.DrawString(FieldString, Fn, Brushes.Black, p1)
                    End If
                Next
            Next


            ' noOfPage is left at 1 by format_PrintJobCard, so this normally takes the else
            ' branch. The counters reset to 1 for the next print, and no further page is
            ' requested.
            If PageNo < noOfPage Then
                'the more page character will cause to print another page
                e.HasMorePages = True
                PageNo = PageNo + 1
            Else
                'the absence of the more page character prevents 
                'another page from being printed
                PageNo = 1
                noOfPage = 1
                e.HasMorePages = False
            End If

        Catch ex As Exception
            ' Any error not caught earlier lands here, after which the page counters above are not
            ' reset for that page.
            MessageBox.Show("Error in Drawing Job card module at " & ex.ToString, "Error")

        End Try
    End Sub

    ''' <summary>
    ''' Returns the job card header value named by Vari_Name in Print_Text, cut to Vari_Length
    ''' characters or formatted to Vari_Deci decimals. It reads row 0 of dtMdis, dtDis, dtDisSub and
    ''' dtLed, so those tables must be loaded by format_PrintJobCard. A name not listed gives an
    ''' empty string. When an error is caught, Print_Text is left unchanged.
    ''' </summary>
    Public Sub get_Variables_value_HEADER_JobCard()
        Try
            ' If any of these tables has no rows, the Rows(0) read throws before the name is
            ' checked, so even company fields fail for that call.
            Dim dr As DataRow = dtMdis.Rows(0)
            Dim drI As DataRow = dtDis.Rows(0)
            Dim drS As DataRow = dtDisSub.Rows(0)
            Dim drl As DataRow = dtLed.Rows(0)
            Select Case Vari_Name
                Case "COMPNAME"
                    ' Left cuts the company text to the length from the layout, so [COMPNAME.10]
                    ' prints at most 10 characters.
                    Print_Text = Left(compname, Vari_Length)
                Case "COMPADD1"
                    Print_Text = Left(companyadd, Vari_Length)
                Case "COMPADD2"
                    Print_Text = Left(companyAdd1, Vari_Length)
                Case "COMPADD2CP"
                    Print_Text = Left(companyAdd1 & ", " & compcity & " " & CompPinCode, Vari_Length)
                Case "COMPADDCP"
                    Print_Text = Left(compcity & " " & CompPinCode, Vari_Length)
                Case "COMPCITY"
                    Print_Text = Left(compcity, Vari_Length)
                Case "COMPPINCODE"
                    Print_Text = Left(CompPinCode, Vari_Length)
                Case "COMPADDALL"
                    Print_Text = Left(Trim(companyadd) & " " & Trim(companyAdd1), Vari_Length)
                Case "COMPTIN"
                    Print_Text = Left(comptin, Vari_Length)
                Case "COMPGSTIN"
                    Print_Text = Left(CompGSTno, Vari_Length)
                Case "COMPPAN"
                    Print_Text = Left(CompPanNo, Vari_Length)
                Case "COMPPHONE"
                    Print_Text = Left(compphon, Vari_Length)
                Case "COMPMOBILE"
                    Print_Text = Left(compMobile, Vari_Length)
                Case "BH_PATNM"
                    ' The gene1 to gene6 columns can be null, and each case prints an empty string
                    ' for a null rather than passing it to Left.
                    If Not IsDBNull(dr("gene1")) Then
                        Print_Text = Left(dr("gene1"), Vari_Length)
                    Else
                        Print_Text = ""
                    End If

                Case "BH_PATMOB"
                    If Not IsDBNull(dr("gene2")) Then
                        Print_Text = Left(dr("gene2"), Vari_Length)
                    Else
                        Print_Text = ""
                    End If
                Case "BH_PATADD"
                    If Not IsDBNull(dr("gene3")) Then
                        Print_Text = Left(dr("gene3"), Vari_Length)
                    Else
                        Print_Text = ""
                    End If
                Case "BH_DOCNM"
                    If Not IsDBNull(dr("gene4")) Then
                        Print_Text = Left(dr("gene4"), Vari_Length)
                    Else
                        Print_Text = ""
                    End If
                Case "BH_DOCREF"
                    If Not IsDBNull(dr("gene5")) Then
                        Print_Text = Left(dr("gene5"), Vari_Length)
                    Else
                        Print_Text = ""
                    End If
                Case "BH_DOCADD"
                    If Not IsDBNull(dr("gene6")) Then
                        Print_Text = Left(dr("gene6"), Vari_Length)
                    Else
                        Print_Text = ""
                    End If
                Case "BH_PARTYN"
                    Print_Text = Left(drl("Lname"), Vari_Length)
                Case "BH_PARTYA"
                    Print_Text = Left(drl("Add"), Vari_Length)
                Case "BH_PARTYA1"
                    Print_Text = Left(drl("add"), Vari_Length)
                Case "BH_PARTYA2"
                    Print_Text = Left(drl("Add1"), Vari_Length)
                Case "BH_PARTYA3"
                    Print_Text = Left(drl("Add2").ToString, Vari_Length)
                Case "BH_PARTYA23"
                    ' ToString turns null address parts into empty text, so missing parts simply
                    ' disappear from the joined string.
                    Print_Text = Left(drl("add1").ToString & drl("add2").ToString, Vari_Length)
                Case "BH_PARADDALL"
                    Print_Text = Left(drl("add").ToString & drl("add1").ToString & drl("add2").ToString, Vari_Length)
                Case "BH_PARTYCT"
                    Print_Text = Left(drl("city").ToString, Vari_Length)
                Case "BH_PARTYTIN"
                    Print_Text = Left(LTrim(drl("sthed").ToString) & " : " & drl("stno").ToString, Vari_Length)
                Case "BH_PARTYCST"
                    Print_Text = Left(LTrim(drl("csthed").ToString) & " : " & drl("cstno").ToString, Vari_Length)
                Case "BH_PARTYDL"
                    Print_Text = Left(LTrim(drl("dlhed").ToString) & " : " & drl("dlno").ToString, Vari_Length)
                Case "BH_PARTYPHO"
                    ' Joining with String.Empty treats a null column as empty text. A blank number
                    ' prints nothing instead of a bare "Phone : " label.
                    If (drl("office") & String.Empty).ToString.Trim.Length > 0 Then
                        Print_Text = Left("Phone : " & drl("office").ToString, Vari_Length)
                    Else
                        Print_Text = ""
                    End If
                Case "BH_PARTYPHR"
                    Print_Text = Left("Res. : " & drl("phone").ToString, Vari_Length)
                Case "BH_PARTYPHM"
                    If (drl("mobile") & String.Empty).ToString.Trim.Length > 0 Then
                        Print_Text = Left("Mobile : " & drl("mobile").ToString, Vari_Length)
                    Else
                        Print_Text = ""
                    End If

                Case "BH_PARTYEMAIL"
                    Print_Text = Left(drl("email").ToString, Vari_Length)
                Case "BH_PARTYWEB"
                    Print_Text = Left(drl("web").ToString, Vari_Length)
                Case "BH_PARTYROUT"
                    Print_Text = Left(Get_NameFrom_SupportAll(drl("rout"), "ROUT"), Vari_Length)
                Case "BH_PARTYAREA"
                    Print_Text = Left(Get_NameFrom_SupportAll(drl("area"), "AREA"), Vari_Length)
                ' Runs a fresh query for the ledger balance by the codep column of the ledger row.
                ' It prints the balance with Vari_Deci decimals followed by baltype: with 2
                ' decimals, 1234.5 prints as 1234.50 and then the type. No matching row leaves
                ' Print_Text unchanged.
                Case "BH_LEDBAL"
                    Dim cn As New OleDb.OleDbConnection
                    cn.ConnectionString = connectionString
                    cn.Open()
                    Dim cmd As New OleDb.OleDbCommand
                    Dim da As OleDb.OleDbDataAdapter
                    cmd.Connection = cn
                    cmd.CommandText = "select * from ledgername where id=?"
                    cmd.Parameters.AddWithValue("@id", drl("codep").ToString)
                    da = New OleDb.OleDbDataAdapter(cmd)
                    Dim dt As New DataTable
                    da.Fill(dt)
                    cn.Close()
                    If dt.Rows.Count > 0 Then
                        Print_Text = Format(dt.Rows(0)("balance"), "0." & New String("0", Vari_Deci)) & " " & dt.Rows(0)("baltype")
                    End If

                Case "BH_SALMAN"
                    Print_Text = Left(Get_LnameFrom_LedgerName(dr("mr"), ""), Vari_Length)
                Case "BH_SALMANMOB"
                    Print_Text = Left(Get_LnameFrom_LedgerName(dr("mr"), "mobile"), Vari_Length)
                Case "BH_STATUS"
                    Print_Text = Trim(dr("status").ToString) & ""
                Case "BH_NO"
                    ' Prints vcn when the header has one and falls back to challan when vcn is
                    ' null.
                    If IsDBNull(dr("vcn")) Then
                        Print_Text = Left(dr("challan"), Vari_Length)
                    Else
                        Print_Text = Left(dr("vcn"), Vari_Length)
                    End If

                ' The date falls back to CHDate when Date is null. The layout length picks the
                ' pattern: 10 gives dd-MM-yyyy, 8 gives dd-MM-yy and 11 gives dd-MMM-yyyy. Any
                ' other length leaves Print_Text unchanged.
                Case "BH_DT"
                    If IsDBNull(dr("Date")) Then
                        If Vari_Length = 10 Then
                            Print_Text = Format(Convert.ToDateTime(dr("CHDate").ToString), "dd-MM-yyyy")
                        ElseIf Vari_Length = 8 Then
                            Print_Text = Format(Convert.ToDateTime(dr("chDate").ToString), "dd-MM-yy")
                        ElseIf Vari_Length = 11 Then
                            Print_Text = Format(Convert.ToDateTime(dr("chDate").ToString), "dd-MMM-yyyy")
                        End If
                    Else
                        If Vari_Length = 10 Then
                            Print_Text = Format(Convert.ToDateTime(dr("Date").ToString), "dd-MM-yyyy")
                        ElseIf Vari_Length = 8 Then
                            Print_Text = Format(Convert.ToDateTime(dr("Date").ToString), "dd-MM-yy")
                        ElseIf Vari_Length = 11 Then
                            Print_Text = Format(Convert.ToDateTime(dr("Date").ToString), "dd-MMM-yyyy")
                        End If
                    End If
                Case "BH_DLVDT"
                    ' A null delivery date prints as empty text, and the same length-to-pattern
                    ' rule applies otherwise.
                    If Not IsDBNull(dr("ODate")) Then
                        If Vari_Length = 10 Then
                            Print_Text = Format(Convert.ToDateTime(dr("oDate").ToString), "dd-MM-yyyy")
                        ElseIf Vari_Length = 8 Then
                            Print_Text = Format(Convert.ToDateTime(dr("oDate").ToString), "dd-MM-yy")
                        ElseIf Vari_Length = 11 Then
                            Print_Text = Format(Convert.ToDateTime(dr("oDate").ToString), "dd-MMM-yyyy")
                        End If
                    Else
                        Print_Text = ""
                    End If
                Case "BH_TPT"
                    Print_Text = Left(dr("transport"), Vari_Length)
                Case "BH_REMARK1"
                    Print_Text = Left(dr("remark1"), Vari_Length)
                Case "BH_REMARK2"
                    Print_Text = Left(dr("remark2"), Vari_Length)
                Case "BH_REMARK3"
                    Print_Text = Left(dr("remark3"), Vari_Length)
                Case "BH_REMARK4"
                    Print_Text = Left(dr("remark4"), Vari_Length)
                Case "BH_ORDERNO"
                    Print_Text = Left(dr("orn") & String.Empty, Vari_Length)


                Case "BH_ISUETM"
                    Print_Text = Trim(dr("isuedate") & String.Empty)
                Case "BH_REMTIME"
                    Print_Text = Trim(dr("remodate") & String.Empty)
                ' Searches the lines tagged misc1=1, the R batch. The loop keeps the last match,
                ' and no match gives empty text.
                Case "BI_PROD"
                    Print_Text = ""
                    Dim dr1() As DataRow
                    dr1 = dtDis.Select("misc1=1")
                    Dim i As Integer
                    For i = 0 To dr1.Length - 1
                        Print_Text = Left(dr1(i)("billName"), Vari_Length)
                    Next
                Case "OT_DIA"
                    Print_Text = ""
                    Dim dr1() As DataRow
                    dr1 = dtDis.Select("misc1=1")
                    Dim i As Integer
                    For i = 0 To dr1.Length - 1
                        Print_Text = Left(dr1(i)("dia"), Vari_Length)
                    Next
                ' misc1=3 marks the F batch lines. As above, the last matching line wins.
                Case "OT_FRAME"
                    Print_Text = ""
                    Dim dr1() As DataRow
                    dr1 = dtDis.Select("misc1=3")
                    Dim i As Integer
                    For i = 0 To dr1.Length - 1
                        Print_Text = Left(dr1(i)("billName"), Vari_Length)
                    Next
                Case "OT_FRAMEPACKING"
                    Print_Text = ""
                    Dim drI1() As DataRow
                    drI1 = dtDis.Select("misc1=3")
                    Dim i As Integer
                    For i = 0 To drI1.Length - 1
                        Print_Text = Left(drI1(i)("packing"), Vari_Length)
                    Next
                ' Prints the F line's rate_qty with Vari_Deci decimals. For example, 2 decimals
                ' turn 850 into 850.00.
                Case "OT_FRMAMT"
                    Print_Text = ""
                    Dim drI1() As DataRow
                    drI1 = dtDis.Select("misc1=3")
                    Dim i As Integer
                    For i = 0 To drI1.Length - 1
                        Print_Text = Format(drI1(i)("rate_qty"), "0." & New String("0", Vari_Deci))
                    Next
                ' These come from the single row of summed totals, so they cover every line
                ' matched by the voucher and challan or vcn.
                Case "BF_SUBTOTAL"
                    Print_Text = Format(drS("subtotal"), "0." & New String("0", Vari_Deci))
                Case "BF_DISA1"
                    Print_Text = Format(drS("itemdiscamo1"), "0." & New String("0", Vari_Deci))
                Case "BF_DISA2"
                    Print_Text = Format(drS("itemdiscamo2"), "0." & New String("0", Vari_Deci))
                Case "BF_DISA"
                    Print_Text = Format(drS("totalitemdiscamo"), "0." & New String("0", Vari_Deci))
                Case "BF_TAXAMO"
                    Print_Text = Format(dr("taxamo"), "0." & New String("0", Vari_Deci))
                Case "BF_ROUND"
                    Print_Text = Format(dr("round"), "0." & New String("0", Vari_Deci))
                Case "BF_TAXABLE"
                    Print_Text = Format(dr("amountt"), "0." & New String("0", Vari_Deci))
                Case "BF_TAXPAID"
                    Print_Text = Format(dr("amountp"), "0." & New String("0", Vari_Deci))
                Case "BF_EXEMPTED"
                    Print_Text = Format(dr("amounte"), "0." & New String("0", Vari_Deci))
                ' BF_TOTAL adds the round amount to final plus cash, and BF_GTOTAL leaves it out.
                ' For example, final 1000, cash 200 and round 0.5 give 1200.50 and 1200.00 with 2
                ' decimals.
                Case "BF_TOTAL"
                    Print_Text = Format(dr("final") + dr("cash") + dr("round"), "0." & New String("0", Vari_Deci))
                Case "BF_GTOTAL"
                    Print_Text = Format(dr("final") + dr("cash"), "0." & New String("0", Vari_Deci))
                Case "BF_CASH"
                    Print_Text = Format(dr("cash"), "0." & New String("0", Vari_Deci))
                Case "BF_FINAL"
                    Print_Text = Format(dr("final"), "0." & New String("0", Vari_Deci))
                ' Both unbilled cases make the same call. Vari_Name is passed through as the
                ' argument that differs between them.
                Case "BF_UNBILLEDT"
                    Print_Text = Format(Unbilled_Amount(dr("codep"), "J", Vari_Name), "0." & New String("0", Vari_Deci))
                Case "BF_UNBILLEDR"
                    Print_Text = Format(Unbilled_Amount(dr("codep"), "J", Vari_Name), "0." & New String("0", Vari_Deci))
                ' These use the first line of dtDis after reordering, which is the first R line
                ' when one exists.
                Case "BH_PRODCODE"
                    Print_Text = Mid(drI("name") & String.Empty, 1, Vari_Length)
                Case "BH_PROD"
                    Print_Text = Mid(drI("billname") & String.Empty, 1, Vari_Length)
                Case "BH_PRODPACK"
                    Print_Text = Mid(drI("billname") & " " & drI("packing") & String.Empty, 1, Vari_Length)
                Case "BH_PACKING"
                    Print_Text = Mid(drI("packing") & String.Empty, 1, Vari_Length)
                Case Else
                    Print_Text = ""
            End Select
        Catch ex As Exception
            MsgBox("Some problems found in Variable " & Vari_Name)
        End Try
    End Sub

    ''' <summary>
    ''' Returns one item value for the given batch in Print_Text. It uses the first dtDis line with
    ''' that batch, or dtDis row 0 when none matches. Quotes in the batch are doubled so the value
    ''' fits inside the Select expression. An error shows the full exception text and leaves
    ''' Print_Text unchanged.
    ''' </summary>
    Public Sub get_Variables_value_ITEM_JOBCARD(ByRef batch As String)
        Try
            Dim dr As DataRow = dtMdis.Rows(0)
            Dim drI As DataRow = dtDis.Rows(0)
            Dim rs() As DataRow = dtDis.Select("batch='" & batch.Replace("'", "''") & "'")
            Dim i As Integer = 0
            ' The loop body exits on its first pass, so it only takes rs(0) when at least one row
            ' matched.
            While i < rs.Length
                drI = rs(i)
                Exit While
            End While

            Select Case Vari_Name
                Case "BI_SRNO"
                    ' sn increases on every call that asks for a serial number, so each printed
                    ' BI_SRNO field gets the next value.
                    sn = sn + 1
                    Print_Text = sn
                Case "BI_PRODCODE"
                    Print_Text = Mid(drI("name") & String.Empty, 1, Vari_Length)
                Case "BI_PROD"
                    Print_Text = Mid(drI("billname") & String.Empty, 1, Vari_Length)
                Case "BI_PRODPACK"
                    Print_Text = Mid(drI("billname") & " " & drI("packing") & String.Empty, 1, Vari_Length)
                Case "BI_PACKING"
                    Print_Text = Mid(drI("packing") & String.Empty, 1, Vari_Length)
                Case "BI_BATCH"
                    Print_Text = Trim(drI("batch").ToString) & ""
                Case "BI_QTY"
                    ' Val reads the column as a number, so a blank or null value prints as 0.
                    Print_Text = Val((drI("qty").ToString))
                Case "BI_FQTY"
                    Print_Text = Val((drI("free").ToString))
                Case "BI_RATE"
                    Print_Text = Val((drI("Rate").ToString))
                Case "BI_MRP"
                    Print_Text = Val((drI("mrp").ToString))
                Case "BI_AMOUNT"
                    Print_Text = Val((drI("rate_qty").ToString))
                Case "BI_TAX"
                    Print_Text = Val((drI("ssta").ToString))
                Case "BI_TAXAMO"
                    Print_Text = Val((drI("sstaamo").ToString))
                Case "BI_TAXTYPE"
                    Print_Text = Trim(drI("tax").ToString) & ""
                Case "BI_DISP1"
                    Print_Text = Val((drI("disc1").ToString))
                Case "BI_DISA1"
                    Print_Text = Val((drI("discamo1").ToString))
                Case "BI_DISP2"
                    Print_Text = Val((drI("disc2").ToString))
                Case "BI_DISA2"
                    Print_Text = Val((drI("discamo2").ToString))
                ' These add this line's value to the current BF_ variable for display only. The
                ' sum is not stored back into the variable.
                Case "BF_DISA1"
                    Print_Text = BF_DISA1 + Val((drI("discamo1").ToString))
                Case "BF_DISA2"
                    Print_Text = BF_DISA2 + Val((drI("discamo2").ToString))
                Case "BF_SUBTOTAL"
                    Print_Text = BF_SUBTOTAL + Val((drI("rate_qty").ToString))
                Case "BF_TOTQTY"
                    Print_Text = BF_TOTQTY + Val((drI("qty").ToString))
                Case "BF_TOTFQT"
                    Print_Text = BF_TOTFQT + Val((drI("free").ToString))
                Case "BF_TOTMRP"
                    Print_Text = BF_TOTMRP + Val((drI("mrp").ToString))
                Case "BF_TAXAMO"
                    Print_Text = BF_TAXAMO + Val((drI("sstaamo").ToString))

                Case "OT_DIA"
                    Print_Text = Trim(drI("dia").ToString)
                Case "OT_SPH"
                    Print_Text = Trim(drI("sph").ToString)
                Case "OT_CYL"
                    Print_Text = Trim(drI("cyl").ToString)
                Case "OT_AXIS"
                    Print_Text = Trim(drI("axis").ToString)
                Case "OT_ADD"
                    Print_Text = Trim(drI("addd").ToString)

                Case Else
                    Print_Text = ""
            End Select
        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try
    End Sub


    ''' <summary>
    ''' Returns a CRM header value in Print_Text. Customer fields come from the customer row whose
    ''' cid equals code, and product, frame and date come from Opower rows of voucher vch. When no
    ''' customer row is found, nothing is assigned and Print_Text keeps the previous field's text. A
    ''' caught error shows a "Not Found" message for the variable.
    ''' </summary>
    Public Sub Get_Variable_Value_Header_PatientCRM(ByVal code As Double, ByVal vch As Double)
        Try
            Dim cn As New OleDb.OleDbConnection
            cn.ConnectionString = connectionString
            cn.Open()
            Dim cmd As New OleDb.OleDbCommand
            Dim da As OleDb.OleDbDataAdapter
            cmd.Connection = cn
            ' The id is written into the SQL text as a number, not bound as a parameter.
            cmd.CommandText = "select * from customer where cid=" & code
            da = New OleDb.OleDbDataAdapter(cmd)
            Dim dt As New DataTable
            da.Fill(dt)
            cn.Close()
            If dt.Rows.Count > 0 Then
                Dim dr As DataRow = dt.Rows(0)
                Dim vari As String = Vari_Name

                Select Case vari

                    Case "COMPNAME"
                        Print_Text = Left(compname, Vari_Length)
                    Case "COMPADD1"
                        Print_Text = Left(companyadd, Vari_Length)
                    Case "COMPADD2"
                        Print_Text = Left(companyAdd1, Vari_Length)
                    Case "COMPADDALL"
                        Print_Text = Left(Trim(companyadd) & " " & Trim(companyAdd1), Vari_Length)
                    Case "BH_CUSTSTATUS"
                        Print_Text = Left(dr("status"), Vari_Length)
                    Case "BH_CUSTCODE"
                        Print_Text = Left(dr("code"), Vari_Length)
                    Case "BH_CUSTNAME"
                        Print_Text = Left(dr("cname"), Vari_Length)
                    Case "BH_CUSTMOBILE"
                        Print_Text = Left(dr("mobile"), Vari_Length)
                    Case "BH_CUSTPHONE"
                        Print_Text = Left(dr("phone"), Vari_Length)
                    Case "BH_CUSTEMAIL"
                        Print_Text = Left(dr("email"), Vari_Length)
                    Case "BH_CUSTFNAME"
                        Print_Text = Left(dr("fname"), Vari_Length)

                    Case "BH_CUSTADD1"
                        Print_Text = Left(dr("add1"), Vari_Length)
                    Case "BH_CUSTADD2"
                        Print_Text = Left(dr("add2"), Vari_Length)
                    Case "BH_CUSTCITY"
                        Print_Text = Left(dr("city"), Vari_Length)
                    Case "BH_CUSTSTATE"
                        Print_Text = Left(dr("state"), Vari_Length)

                    Case "BH_CUSTCOUNTRY"
                        Print_Text = Left(dr("country"), Vari_Length)
                    Case "BH_CUSTDOB"
                        ' Null dates print as empty text. Otherwise a length of 10, 8 or 11
                        ' selects dd-MM-yyyy, dd-MM-yy or dd-MMM-yyyy, and any other length leaves
                        ' Print_Text unchanged.
                        If Not IsDBNull(dr("dob")) Then
                            If Vari_Length = 10 Then
                                Print_Text = Format(Convert.ToDateTime(dr("dob").ToString), "dd-MM-yyyy")
                            ElseIf Vari_Length = 8 Then
                                Print_Text = Format(Convert.ToDateTime(dr("dob").ToString), "dd-MM-yy")
                            ElseIf Vari_Length = 11 Then
                                Print_Text = Format(Convert.ToDateTime(dr("dob").ToString), "dd-MMM-yyyy")
                            End If
                        Else
                            Print_Text = ""
                        End If
                    Case "BH_CUSTMARSTATUS"
                        Print_Text = Left(dr("married"), Vari_Length)
                    Case "BH_CUSTANN"
                        If Not IsDBNull(dr("anndate")) Then
                            If Vari_Length = 10 Then
                                Print_Text = Format(Convert.ToDateTime(dr("anndate").ToString), "dd-MM-yyyy")
                            ElseIf Vari_Length = 8 Then
                                Print_Text = Format(Convert.ToDateTime(dr("anndate").ToString), "dd-MM-yy")
                            ElseIf Vari_Length = 11 Then
                                Print_Text = Format(Convert.ToDateTime(dr("anndate").ToString), "dd-MMM-yyyy")
                            End If
                        Else
                            Print_Text = ""
                        End If
                    Case "BH_CUSTENTDATE"
                        If Not IsDBNull(dr("edate")) Then
                            If Vari_Length = 10 Then
                                Print_Text = Format(Convert.ToDateTime(dr("edate").ToString), "dd-MM-yyyy")
                            ElseIf Vari_Length = 8 Then
                                Print_Text = Format(Convert.ToDateTime(dr("edate").ToString), "dd-MM-yy")
                            ElseIf Vari_Length = 11 Then
                                Print_Text = Format(Convert.ToDateTime(dr("edate").ToString), "dd-MMM-yyyy")
                            End If
                        Else
                            Print_Text = ""
                        End If
                    Case "BH_CUSTDESC"
                        Print_Text = Left(dr("dsc"), Vari_Length)
                    Case "BH_PROD"
                        ' The connection was closed after the customer query, so it is opened
                        ' again for the Opower lookup.
                        cn.Open()
                        cmd = New OleDb.OleDbCommand()
                        cmd.Connection = cn
                        ' Joins the R-eye Opower row to items through icode. The loop keeps the
                        ' last bill name returned, and no rows leave Print_Text unchanged.
                        cmd.CommandText = "select I.BILLNAME from Opower as o, items as i where o.voucher=" & vch & " and o.eye='R' and i.code=o.icode "
                        da = New OleDb.OleDbDataAdapter(cmd)
                        Dim dt1 As New DataTable
                        da.Fill(dt1)
                        cn.Close()
                        For Each dr1 As DataRow In dt1.Rows()
                            Print_Text = dr1("billname")
                        Next

                    Case "BH_FRAME"

                        cn.Open()
                        cmd = New OleDb.OleDbCommand()
                        cmd.Connection = cn
                        ' Same lookup as the product case, but the items join uses the Fcode
                        ' column.
                        cmd.CommandText = "select I.BILLNAME from Opower as o, items as i where o.voucher=" & vch & " and o.eye='R' and i.code=o.Fcode "
                        da = New OleDb.OleDbDataAdapter(cmd)
                        Dim dt2 As New DataTable
                        da.Fill(dt2)
                        cn.Close()
                        For Each dr1 As DataRow In dt2.Rows()
                            Print_Text = dr1("billname")
                        Next

                    Case "OT_DATE"

                        ' The connection is closed here. The data adapter's Fill opens it for the
                        ' query and closes it again afterwards.
                        cmd = New OleDb.OleDbCommand()
                        cmd.Connection = cn
                        cmd.CommandText = "select * from Opower where voucher=" & vch & "  "
                        da = New OleDb.OleDbDataAdapter(cmd)
                        Dim dt4 As New DataTable
                        da.Fill(dt4)

                        ' Uses the first Opower row of the voucher, whichever eye it belongs to.
                        If dt4.Rows.Count > 0 Then
                            Dim dr1 As DataRow = dt4.Rows(0)
                            If Not IsDBNull(dr1("edate")) Then
                                If Vari_Length = 10 Then
                                    Print_Text = Format(Convert.ToDateTime(dr1("edate").ToString), "dd-MM-yyyy")
                                ElseIf Vari_Length = 8 Then
                                    Print_Text = Format(Convert.ToDateTime(dr1("edate").ToString), "dd-MM-yy")
                                ElseIf Vari_Length = 11 Then
                                    Print_Text = Format(Convert.ToDateTime(dr1("edate").ToString), "dd-MMM-yyyy")
                                End If
                            Else
                                Print_Text = ""
                            End If

                        Else
                            Print_Text = ""
                        End If

                    Case Else
                        Print_Text = ""
                End Select

            End If
        Catch ex As Exception
            MsgBox("Variable " & Vari_Name & " Not Found")
        End Try

    End Sub

    ''' <summary>
    ''' Returns an eye-specific Opower value for the CRM item rows. sno 1 means the R eye and 2 the
    ''' L eye. Any other sno leaves eye empty, which matches no eye value other than an empty one.
    ''' No matching row leaves Print_Text unchanged. There is no handler here, so an error reaches
    ''' the outer handler of Print_PrintPage.
    ''' </summary>
    Public Sub Get_Variable_Value_Header_PatientCRM_Item(ByVal sno As Short, ByVal code As Double, ByVal vch As Double)
        Dim eye As String = String.Empty
        If sno = 1 Then
            eye = "R"
        ElseIf sno = 2 Then
            eye = "L"
        End If
        Dim cn As New OleDb.OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Dim cmd As New OleDb.OleDbCommand
        Dim da As OleDb.OleDbDataAdapter
        cmd.Connection = cn
        ' The voucher and eye are written into the SQL text rather than bound as parameters.
        cmd.CommandText = "select * from Opower where voucher=" & vch & " and eye='" & eye & "' "
        da = New OleDb.OleDbDataAdapter(cmd)
        Dim dt As New DataTable
        da.Fill(dt)
        cn.Close()
        If dt.Rows.Count > 0 Then
            Dim dr As DataRow = dt.Rows(0)
            Dim vari As String = Vari_Name

            Select Case vari

                Case "OT_SPH"
                    Print_Text = Trim(dr("sph").ToString)
                Case "OT_CYL"
                    Print_Text = Trim(dr("cyl").ToString)
                Case "OT_AXIS"
                    Print_Text = Trim(dr("axis").ToString)
                Case "OT_ADD"
                    Print_Text = Trim(dr("addd").ToString)
                Case "OT_VISION"
                    Print_Text = Trim(dr("vision").ToString)

                ' Uses the same length-to-pattern date rule as the header lookups, and prints
                ' empty text for a null date.
                Case "OT_DATE"
                    If Not IsDBNull(dr("edate")) Then
                        If Vari_Length = 10 Then
                            Print_Text = Format(Convert.ToDateTime(dr("edate").ToString), "dd-MM-yyyy")
                        ElseIf Vari_Length = 8 Then
                            Print_Text = Format(Convert.ToDateTime(dr("edate").ToString), "dd-MM-yy")
                        ElseIf Vari_Length = 11 Then
                            Print_Text = Format(Convert.ToDateTime(dr("edate").ToString), "dd-MMM-yyyy")
                        End If
                    Else
                        Print_Text = ""
                    End If
                Case Else
                    Print_Text = ""
            End Select
        End If
    End Sub
End Module
