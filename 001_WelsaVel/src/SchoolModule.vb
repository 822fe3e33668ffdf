' Prints a school admission form from a layout stored as rows of the mdoc table, where each row
' holds one drawing command. Admission_FormPageDesing picks the layout and reads the student. It
' fills the variAble dictionary through _get_Variables_value_HEADER_LASER, loads the layout rows
' into fdt, and returns a new PrintDocument with Print_AdmissionFormPage attached. On each
' PrintPage event the handler draws the rows for the current page heading, turning bracketed
' placeholders into text through get_Design_Varibale, which formats values by the module-level
' Vari_Length and Vari_Deci set while a row is parsed. The setup function must run before the
' document prints, and PageNo and noOfPage carry page progress from one event to the next. Further
' helpers evaluate IIF conditions, look up ledger, support and sale-type names, and save preview
' page images, while public arrays hold form instances, each with a counter.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Web
Imports WelsaVel.LaserFormatModule
Imports WavesWhatsApp.whatsAppFormats


Module SchoolModule
    Public directPrintScholarNo As String
    ''' <summary>
    ''' Each form array here is followed by an Integer counter; a VB array declared with bound 50
    ''' has 51 slots, 0 to 50, and an index above the bound throws IndexOutOfRangeException.
    ''' </summary>
    Public newClassListForm(50) As ClassListForm
    Public clsIdx As Integer
    Public newClassAddFrom(50) As ClassAddForm
    Public AclsIdx As Integer

    Public newSchoolBatchListFrom(50) As SchoolNewBatchForm
    Public sblIndex As Integer
    Public newSchoolBatchAddFrom(50) As SchoolNewBatchForm
    Public sbaIndex As Integer
    Public classIndex As Integer

    ''' <summary>
    ''' newStudAdmForm and both faculty payroll arrays below use bound 100, so each holds 101 slots,
    ''' 0 to 100.
    ''' </summary>
    Public newStudAdmForm(100) As newadmissionform
    Public stdIndex As Integer

    Public newStudentListForm(50) As StudentListForm
    Public stdlIndex As Integer

    Public newFacultySalaryEntryForm(100) As FacultyPayrolForm
    Public fsIndex As Integer

    Public newFacultiSalaryListForm(100) As FacultyPayrolListForm
    Public fslIndex As Integer


    ''' <summary>
    ''' myDtVch first holds the student row for the setup function;
    ''' _get_Variables_value_HEADER_LASER then replaces it in turn with degree, course and account
    ''' rows, so after setup it holds the account rows, not the student.
    ''' </summary>
    Dim myDtVch As DataTable
    ''' <summary>
    ''' Coordinates and sizes parsed from layout rows are shared by all drawing passes of the page
    ''' handler; CShort limits them to -32768 through 32767, and a value outside that range or a
    ''' non-numeric one throws, ending the current pass at its Catch.
    ''' </summary>
    Dim x1, y1, x2, y2 As Short
    Dim LineSize As Short
    ''' <summary>
    ''' Colour channels of the current layout row, combined with RGB and converted by
    ''' ColorTranslator.FromOle into the GDI+ colour of each pen and brush.
    ''' </summary>
    Dim R, G, B As Short
    Dim myVoucher As Double
    ''' <summary>
    ''' Preview controller whose GetPreviewPageInfo is read by _xxx to reach the rendered page
    ''' images.
    ''' </summary>
    Friend WithEvents ppc As New PreviewPrintController
    Dim linebreak As Integer = 1
    ''' <summary>
    ''' When this holds any text, the page handler stamps it in light grey, rotated, over the boxed
    ''' area of the page before the text rows are drawn.
    ''' </summary>
    Dim isCancel As String
    ''' <summary>
    ''' Set to "yes" when a placeholder name contains "$"; the value read for that name is then
    ''' passed to AmountinWords, and the flag goes back to "no" after each conversion.
    ''' </summary>
    Dim tranType As String
    Dim have_Returns As Boolean = False
    Dim rateaXqty As Double = 0
    Dim mrpXqty As Double = 0
    Dim mrpXqtyfree As Double = 0
    Dim varAlign As String
    Dim word As String = String.Empty
    ''' <summary>
    ''' Maps placeholder names such as ST_SNAME to their printable text; it is rebuilt from scratch
    ''' on each setup, and Dictionary.Add throws ArgumentException for a key added twice.
    ''' </summary>
    Dim variAble As New Dictionary(Of String, String)

    ''' <summary>
    ''' Flag of the current DrawPicture row: 1 fills the picture rectangle with the row colour
    ''' before the image is drawn, any other value leaves the background as it is.
    ''' </summary>
    Dim picBack As Integer

    ''' <summary>
    ''' Prepares a PrintDocument for one student's admission form. With a non-empty format the
    ''' layout is looked up by name among non-DEFAULT rows; otherwise the DEFAULT row numbered sn
    ''' names the layout. prnCopyNo selects the copy caption, myBill ends the document name and
    ''' myStudId selects the student. A new document is made on each call, so handlers from earlier
    ''' calls are never attached to it; when no layout row is found a message is shown and the
    ''' document comes back without a PrintPage handler, and other exceptions show a message and
    ''' still return the document.
    ''' </summary>
    Public Function Admission_FormPageDesing(ByVal sn As Integer, ByVal myBill As String, ByVal myStudId As String, ByVal prnCopyNo As Integer, ByVal challan As Boolean, Optional ByVal format As String = "", Optional ByVal printWhat As String = "", Optional ByVal dType As String = "") As System.Drawing.Printing.PrintDocument
        Dim cnF As New OleDbConnection
        Try
            ' Stored before the variables are loaded because _get_Variables_value_HEADER_LASER
            ' picks the COPYNAME caption from printCopiesNo.
            printCopiesNo = prnCopyNo
            ' PageNo starts at 1 so the first PrintPage event draws the rows headed for page 1.
            PageNo = 1
            laserPrintDocument = New System.Drawing.Printing.PrintDocument
            cnF.ConnectionString = connectionString
            cnF.Open()

            Dim tStr As String = String.Empty
            ' The named lookup takes only the row with sno 1 of that format and binds the name as
            ' a parameter; the default lookup puts sn, an Integer, straight into the SQL text.
            If format.Length > 0 Then
                tStr = "select * from mdoc where frmname=? and sno=1 AND frmtype<>'DEFAULT'"
            Else
                tStr = "select * from mdoc where frmtype='DEFAULT' and sno = " & sn & " order by sno"
            End If
            Dim da0 As New OleDbDataAdapter(tStr, cnF)
            If format.Length > 0 Then
                da0.SelectCommand.Parameters.AddWithValue("?", format.Trim)
            End If
            Dim ds0 As New DataSet
            da0.Fill(ds0, "mdoc")
            If ds0.Tables("mdoc").Rows.Count > 0 Then
                ' For a named format the row's own frmtype is the layout type, while the DEFAULT
                ' row keeps the type of the layout it points to in misc2; in both cases frmname
                ' gives the layout name.
                If (format.Length > 0) Then
                    JobLogoModule.fType = ds0.Tables("mdoc").Rows(0).Item("frmtype").ToString
                Else
                    JobLogoModule.fType = ds0.Tables("mdoc").Rows(0).Item("misc2").ToString
                End If

                JobLogoModule.fName = ds0.Tables("mdoc").Rows(0).Item("frmname").ToString
                FormatName = fName
                formatTyp = fType
                ' Called before any ftp_ setting is read below, with the trimmed type and name
                ' just resolved.
                load_fromat_Setups(Trim(formatTyp), Trim(FormatName), 0)

                Bquery = "select s.* from students as s where s.sId=? "
                Bda = New OleDbDataAdapter(Bquery, cnF)
                ' A Nothing student id is sent as an empty string; when no student row matches,
                ' the variable loader fails on Rows(0) and leaves variAble empty, so placeholder
                ' lookups during printing show the variable message.
                Bda.SelectCommand.Parameters.AddWithValue("?", If(myStudId, String.Empty))
                myDtVch = New DataTable
                Bda.Fill(myDtVch)
                ' Runs once, before any page is drawn, so every page and every copy prints the
                ' same student values.
                _get_Variables_value_HEADER_LASER()

                ' All rows of the chosen layout, ordered by sno, are kept in fdt; the page handler
                ' filters this table by FRMhead on every page instead of querying again.
                tStr = "select * from mdoc where frmtype=? and frmname=? order by sno"
                Bda = New OleDbDataAdapter(tStr, cnF)
                Bda.SelectCommand.Parameters.AddWithValue("?", Trim(fType))
                Bda.SelectCommand.Parameters.AddWithValue("?", Trim(fName))
                fdt = New DataTable
                Bda.Fill(fdt)
                ' The connection closes here because the rest only reads the filled tables; the
                ' Finally block closes it again, which OleDbConnection.Close allows.
                cnF.Close()

                ' Printing starts as one page; the page handler raises noOfPage each time it finds
                ' a further page heading that has rows.
                totalItemsInBill = 1
                noOfPage = 1
                ' With ftp_Dmp set to Y the form is passed to designVoucher_DMPformat instead, and
                ' this function attaches no PrintPage handler to the returned document.
                If ftp_Dmp = "Y" Then
                    formatHead = "D.M.P."
                    designVoucher_DMPformat(myVoucher, myBill)
                Else
                    ' Printer, paper and orientation errors are ignored, so the document is still
                    ' returned with whatever settings were applied before the failure.
                    Try
                        laserPrintDocument.PrinterSettings.PrinterName = ftp_PrinterName
                        If ftp_PageSize = "A4" Then
                            UseA4Paper(laserPrintDocument)
                        End If
                        If ftp_PageOrt = "LANDSCAPE" Then
                            laserPrintDocument.DefaultPageSettings.Landscape = True
                        Else
                            laserPrintDocument.DefaultPageSettings.Landscape = False
                        End If
                    Catch ex As Exception
                    End Try
                    ' The preview form is told there is one page for now; the handler sets
                    ' totalPage again when it draws the last page.
                    PrintPriviewForm.totalPage = noOfPage
                    PageNo = 1
                    rowno = 0

                    ' Attached to the freshly created document, so exactly one handler runs for
                    ' each page event.
                    AddHandler laserPrintDocument.PrintPage, AddressOf Print_AdmissionFormPage
                    Get_Printer_Setting_Name(ftp_PrinterPort)

                    Try
                        laserPrintDocument.PrinterSettings.PrinterName = ftp_PrinterName
                    Catch ex As Exception
                    End Try
                    ' The document name, which the print queue shows, ends with the bill value
                    ' passed in.
                    laserPrintDocument.DocumentName = "WAVES-AdmissionForm-" & myBill
                End If
                Return laserPrintDocument
            Else
                ' No layout matched the given name or default row number.
                MsgBox("Format name not defined at Default Setups, Please do this", MsgBoxStyle.Information)
                Return laserPrintDocument
            End If
        Catch ex As Exception
            MsgBox("Format Not found, Please contact software provider")
        Finally
            cnF.Close()
        End Try
        Return laserPrintDocument
    End Function
    ''' <summary>
    ''' Draws one page of the admission form for each PrintPage event. Rows of fdt whose FRMhead
    ''' equals the current page heading are drawn in fixed passes: watermarks, pictures, filled
    ''' boxes, outlined boxes, lines, the cancel stamp and finally text, so later passes paint over
    ''' earlier ones. Each pass has its own Try, so a bad row stops only the remaining rows of that
    ''' pass. Items are drawn at their layout position plus the page margins and may be repeated at
    ''' horizontal and vertical duplicate offsets; at the end the handler looks for the next page
    ''' heading with rows and sets HasMorePages.
    ''' </summary>
    Sub Print_AdmissionFormPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' Val turns the duplicate settings into offsets, giving 0 for empty or non-numeric text,
        ' and 0 turns that copy off; a column setting of "400" repeats each item 400 units further
        ' right.
        Dim vDupliHoriz As Short = Val(ftp_DupliHoriCol)
        Dim vDupliVert As Short = Val(ftp_DupliVertRow)
        Dim lblCnt As Integer = 0
        Dim PageHead As String

        Dim strFormat As String
        Dim myPen As Pen

        Dim myBrush As System.Drawing.Brush
        ' Dimarr receives the eight numeric fields of PaintBox, DrawBox and DrawLine rows; vname
        ' receives the text fields of WaterMark, DrawPicture and DrawText rows.
        Dim Dimarr(8) As Integer
        Dim vname(11) As String

        LineString = ""

        ' The margins are added to the position of each primary item, so layout coordinates are
        ' measured from the corner the format settings define.
        Dim vf As Integer = ftp_LeftMargin
        Dim vt As Integer = ftp_TopMargin
        ' vMaxX1, vMaxx2 and vMaxy2 gather the extent of this page's DrawBox rows and decide where
        ' and how large the cancel stamp is drawn.
        Dim vMaxX1 As Double = 0
        Dim vMaxx2 As Double = 0
        Dim vMaxy1 As Double = 0
        Dim vMaxy2 As Double = 0

        ' The heading pairs a letter with the number: PageNo 1 gives Chr(66), so "B. PAGE 1", and
        ' PageNo 3 gives "D. PAGE 3". A layout row belongs to a page only when its FRMhead matches
        ' this text exactly.
        PageHead = Chr(65 + PageNo) & ". PAGE " & PageNo
        Try
            Dim myfont As Font
            Dim ty As Integer
            Dim f1 As String
            Dim f2 As Integer
            Dim f3 As Integer
            Dim orint As Integer
            Dim stringSize As SizeF

            Try
                Dim mrows As DataRow()
                ' Selects this page's WaterMark rows in sno order, skipping rows whose field
                ' starts with "**", which act as switched-off lines.
                mrows = fdt.Select("Field like '%WaterMark%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='" & PageHead & "'", "sno")
                For Each mrow As DataRow In mrows
                    ' A field containing IIF is handed to IF_Condition_PrintText with the row's
                    ' heading, and the text it returns is cut the same way as a plain field.
                    If InStr(mrow("field"), "IIF") > 0 Then
                        variabel = IF_Condition_PrintText(mrow("field"), mrow("frmhead"))
                        If variabel.Length > 0 Then
                            variabel = Mid(variabel, 11, Len(variabel) - 11)
                        End If
                    Else
                        ' Mid from position 11 for Len minus 11 characters drops the first ten
                        ' characters, the "WaterMark(" prefix, and the final closing bracket; for
                        ' a 40-character field it keeps characters 11 to 39.
                        variabel = Mid(mrow("Field").ToString.Trim, 11, mrow("Field").ToString.Trim.Length - 11)
                    End If

                    If variabel <> "" Then
                        ' The twelve fields are found by comma positions: the first three from the
                        ' left go into amrr(0) to amrr(2), and eight from the right go into
                        ' amrr(10) down to amrr(3). The text field lies between amrr(2) and
                        ' amrr(3), so quoted text such as 'Paid, thanks' keeps its own comma.
                        Dim amrr(10) As Integer
                        Dim to1 As Integer = Len(variabel)
                        Dim icnt As Integer = 0
                        For i = 1 To to1
                            If Mid(variabel, i, 1) = "," Then
                                amrr(icnt) = i
                                icnt = icnt + 1
                            End If
                            If icnt = 3 Then
                                Exit For
                            End If
                        Next
                        icnt = 10
                        ' Stopping once amrr(3) is filled keeps the scan away from position 0; a
                        ' field with fewer than eleven commas lets it get there, where Mid throws
                        ' and the pass ends with the syntax message.
                        For i = to1 To 0 Step -1
                            If Mid(variabel, i, 1) = "," Then
                                amrr(icnt) = i
                                icnt = icnt - 1
                            End If
                            If icnt < 3 Then
                                Exit For
                            End If
                        Next
                        vname(0) = Mid(variabel, 1, amrr(0) - 1) 'x1
                        vname(1) = Mid(variabel, amrr(0) + 1, amrr(1) - amrr(0) - 1) 'y1
                        vname(2) = Mid(variabel, amrr(1) + 1, amrr(2) - amrr(1) - 1) 'Width
                        vname(3) = Mid(variabel, amrr(2) + 1, amrr(3) - amrr(2) - 1) 'Heigth
                        vname(4) = Mid(variabel, amrr(3) + 1, amrr(4) - amrr(3) - 1) 'Fontname
                        ' The font name is written in single quotes, so the piece after the first
                        ' quote is the name itself: 'Arial' gives Arial.
                        vname(4) = Split(vname(4), "'")(1)
                        vname(5) = Mid(variabel, amrr(4) + 1, amrr(5) - amrr(4) - 1) 'font size
                        vname(6) = Mid(variabel, amrr(5) + 1, amrr(6) - amrr(5) - 1) 'font style
                        vname(7) = Mid(variabel, amrr(6) + 1, amrr(7) - amrr(6) - 1) 'text orintation
                        vname(8) = Mid(variabel, amrr(7) + 1, amrr(8) - amrr(7) - 1) 'r
                        vname(9) = Mid(variabel, amrr(8) + 1, amrr(9) - amrr(8) - 1) 'g
                        vname(10) = Mid(variabel, amrr(9) + 1, amrr(10) - amrr(9) - 1) 'b
                        vname(11) = Mid(variabel, amrr(10) + 1, to1 - amrr(10)) 'angle
                        Vari_Name = String.Empty
                        ' A text field without a quote is a placeholder. In the bracketed form
                        ' [NAME.LEN], the part after the dot, minus the closing bracket, becomes
                        ' Vari_Length, and the part between the bracket and the dot becomes the
                        ' name, so [ST_SNAME.20] looks up ST_SNAME with length 20. An unbracketed
                        ' name keeps the Vari_Length left by an earlier row, and a quoted field
                        ' prints literally without its quotes.
                        If InStr(1, vname(3), "'") = 0 Then
                            Vari_Name = Trim(vname(3))
                            If InStr(1, Vari_Name, "[") <> 0 Then
                                Vari_Length = Mid(Split(Vari_Name, ".")(1), 1, Len(Split(Vari_Name, ".")(1)) - 1)
                                Vari_Name = Mid(Vari_Name, 2, InStr(1, Vari_Name, ".") - 2)
                            End If
                            strFormat = get_Design_Varibale(Vari_Name)
                        Else
                            strFormat = Mid(Trim(vname(3)), 2, Len(Trim(vname(3))) - 2)
                        End If


                        x1 = CShort(vname(0))
                        y1 = CShort(vname(1))
                        ty = CInt(vname(2))

                        f1 = vname(4)
                        f2 = CInt(vname(5))
                        f3 = CInt(vname(6))
                        orint = CInt(vname(7)) '1=right,2=center
                        '=============================================================

                        myfont = New Font(f1, f2, CInt(IIf(f3 = 0, FontStyle.Regular, IIf(f3 = 1, FontStyle.Bold, IIf(f3 = 3, FontStyle.Italic, IIf(f3 = 4, FontStyle.Underline, FontStyle.Strikeout))))), GraphicsUnit.Point)
                        stringSize = New SizeF(e.Graphics.MeasureString(strFormat, myfont))


                        ' ty is the width of the layout box. Code 1 right-aligns by shifting the
                        ' text by the box width minus the measured text width, and code 2 centres
                        ' it by half that amount. With a 300-unit box and a 120-unit string, right
                        ' alignment gives 180 and centring gives 90; any other code starts at the
                        ' box's left edge.
                        If orint = 1 Then
                            orint = ty - stringSize.Width
                        ElseIf orint = 2 Then
                            orint = (ty - stringSize.Width) / 2
                        Else
                            orint = 0
                        End If

                        R = CShort(vname(8))
                        G = CShort(vname(9))
                        B = CShort(vname(10))

                        myBrush = New SolidBrush(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))))

                        ' Moving the origin to the item's position before rotating turns the text
                        ' about its own starting point by the angle field, in degrees;
                        ' ResetTransform keeps the rotation off later items.
                        e.Graphics.TranslateTransform(x1 + vf + orint, y1 + vt)
                        e.Graphics.RotateTransform(vname(11)) ' Rotates .

                        e.Graphics.DrawString(strFormat, myfont, myBrush, 0, 0)
                        e.Graphics.ResetTransform()

                        ' Copies add vDupliHoriz to x1 without the left margin, as the other
                        ' copied items do, and each copy's offset goes into the translation.
                        If vDupliHoriz > 0 Then
                            e.Graphics.TranslateTransform(x1 + vDupliHoriz + orint, y1 + vt)
                            e.Graphics.RotateTransform(vname(11)) ' Rotates .

                            e.Graphics.DrawString(strFormat, myfont, myBrush, 0, 0)
                            e.Graphics.ResetTransform()
                        End If
                        If vDupliVert > 0 Then
                            e.Graphics.TranslateTransform(x1 + orint, y1 + vt + vDupliVert)
                            e.Graphics.RotateTransform(vname(11)) ' Rotates .

                            e.Graphics.DrawString(strFormat, myfont, myBrush, 0, 0)
                            e.Graphics.ResetTransform()
                            If vDupliHoriz > 0 Then
                                e.Graphics.TranslateTransform(x1 + vDupliHoriz + orint, y1 + vt + vDupliVert)
                                e.Graphics.RotateTransform(vname(11)) ' Rotates .

                                e.Graphics.DrawString(strFormat, myfont, myBrush, 0, 0)
                                e.Graphics.ResetTransform()
                            End If
                        End If
                    End If
                Next
            Catch ex As Exception
                MsgBox("Syntax is wrong in WaterMark command")
            End Try

            Try
                Dim mrows As DataRow()
                ' DrawPicture rows carry ten plain comma-separated fields, so a simple Split is
                ' enough: position, width and height, the image source, border size, the
                ' background flag and the colour.
                mrows = fdt.Select("Field like '%DrawPicture%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='" & PageHead & "'", "sno")
                For Each mrow As DataRow In mrows
                    If InStr(mrow("field"), "IIF(") > 0 Then
                        variabel = IF_Condition_PrintText(mrow("field"), mrow("frmhead"))
                        If variabel.Length > 0 Then
                            variabel = Mid(variabel, 13, Len(variabel) - 13)
                        End If
                    Else
                        variabel = Mid(mrow("Field").ToString, 13, Len(mrow("Field").ToString) - 13)
                    End If
                    If variabel <> "" Then
                        ' Split runs again for each index; a row with fewer than ten fields
                        ' throws, and the pass ends silently in its empty Catch.
                        For i = 0 To 9
                            vname(i) = Split(variabel, ",")(i)
                        Next

                        x1 = CShort(vname(0))
                        y1 = CShort(vname(1))
                        x2 = CShort(vname(2))
                        y2 = CShort(vname(3))
                        Vari_Name = String.Empty
                        ' A bracketed source is a placeholder such as ST_SIMAGE whose value is
                        ' used as the image path; any other source is a file name in the reports
                        ' folder under the application directory.
                        If InStr(1, vname(4), "[") > 0 Then
                            Vari_Name = Trim(vname(4))
                            If InStr(1, Vari_Name, "$") <> 0 Then
                                tranType = "yes"
                            Else
                                tranType = "no"
                            End If
                            If InStr(1, Vari_Name, "[") <> 0 Then
                                Vari_Length = Mid(Split(Vari_Name, ".")(1), 1, Len(Split(Vari_Name, ".")(1)) - 1)
                                Vari_Name = Mid(Vari_Name, 2, InStr(1, Vari_Name, ".") - 2)
                            End If
                            ' BH_HEADNEXT is not a variable; it prints the ftp_DupliHoriHead1
                            ' setting.
                            If Vari_Name = "BH_HEADNEXT" Then
                                strFormat = ftp_DupliHoriHead1
                            Else
                                ' A "$" in the name marks the value for conversion into words;
                                ' outside ELECTRIC SERVICE companies the first character of the
                                ' name is then dropped, so [$ST_FEES.10] is parsed to $ST_FEES and
                                ' looked up as ST_FEES.
                                If comptype <> "ELECTRIC SERVICE" Then
                                    If tranType = "yes" Then
                                        Vari_Name = Mid(Vari_Name, 2, Len(Vari_Name))
                                    End If
                                End If
                                strFormat = get_Design_Varibale(Vari_Name)
                                If tranType = "yes" Then
                                    Dim amt As Double = Val(strFormat)
                                    strFormat = AmountinWords(amt)
                                    tranType = "no"
                                End If
                            End If
                        Else
                            strFormat = My.Application.Info.DirectoryPath & "\reports\" & Trim(vname(4))
                        End If
                        Dim myimage As Image
                        ' Image.FromFile throws when the file is missing or is not an image, and
                        ' the empty Catch then skips this picture and every later picture row of
                        ' the page without a message.
                        myimage = Image.FromFile(strFormat)

                        LineSize = CShort(vname(5))
                        picBack = CInt(vname(6))

                        R = CShort(vname(7))
                        G = CShort(vname(8))
                        B = CShort(vname(9))

                        myPen = New Pen(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))), LineSize)
                        myBrush = New SolidBrush(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))))
                        ' With a border size above 0, a frame is drawn that starts 5 units left of
                        ' and above the picture and ends at its right and bottom edges: for x1 of
                        ' 100, a left margin of 20 and a width of 80, the picture spans 120 to 200
                        ' and the frame 115 to 200.
                        If LineSize > 0 Then
                            e.Graphics.DrawRectangle(myPen, x1 + vf - 5, y1 + vt - 5, x2 + 5, y2 + 5)
                        End If
                        ' The fill comes before DrawImage, so transparent parts of the image show
                        ' the row colour.
                        If picBack = 1 Then
                            e.Graphics.FillRectangle(myBrush, CInt(x1 + vf), CInt(y1 + vt), CInt(x2), CInt(y2))
                        End If
                        e.Graphics.DrawImage(myimage, CInt(x1 + vf), CInt(y1 + vt), CInt(x2), CInt(y2))
                        If vDupliHoriz > 0 Then
                            If LineSize > 0 Then
                                e.Graphics.DrawRectangle(myPen, CShort(x1 + vDupliHoriz) - 5, y1 + vt - 5, x2 + 5, y2 + 5)
                            End If
                            If picBack = 1 Then
                                e.Graphics.FillRectangle(myBrush, CShort(x1 + vDupliHoriz), CInt(y1 + vt), CInt(x2), CInt(y2))
                            End If
                            e.Graphics.DrawImage(myimage, CShort(x1 + vDupliHoriz), CInt(y1 + vt), CInt(x2), CInt(y2))
                        End If
                        If vDupliVert > 0 Then
                            If LineSize > 0 Then
                                e.Graphics.DrawRectangle(myPen, CInt(x1) - 5, CShort(y1 + vDupliVert) - 5, x2 + 5, y2 + 5)
                            End If
                            If picBack = 1 Then
                                e.Graphics.FillRectangle(myBrush, CInt(x1), CShort(y1 + vDupliVert), CInt(x2), CInt(y2))
                            End If
                            e.Graphics.DrawImage(myimage, CInt(x1), CShort(y1 + vDupliVert), CInt(x2), CInt(y2))
                            If vDupliHoriz > 0 Then
                                If LineSize > 0 Then
                                    e.Graphics.DrawRectangle(myPen, CShort(x1 + vDupliHoriz) - 5, CShort(y1 + vDupliVert) - 5, x2 + 5, y2 + 5)
                                End If
                                If picBack = 1 Then
                                    e.Graphics.FillRectangle(myBrush, CShort(x1 + vDupliHoriz), CShort(y1 + vDupliVert), CInt(x2), CInt(y2))
                                End If
                                e.Graphics.DrawImage(myimage, CShort(x1 + vDupliHoriz), CShort(y1 + vDupliVert), CInt(x2), CInt(y2))
                            End If
                        End If
                        ' Image.FromFile keeps the file open while the Image lives, so the image
                        ' is disposed once all its copies are drawn.
                        myimage.Dispose()
                    End If
                Next
            Catch ex As Exception
            End Try

            Try
                Dim mrows As DataRow()
                ' PaintBox rows hold eight integers: x, y, width, height, a line size and the
                ' three colour channels; a non-integer field makes the Integer conversion throw,
                ' and the pass shows its syntax message.
                mrows = fdt.Select("Field like '%PaintBox%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='" & PageHead & "'", "sno")
                For Each mrow As DataRow In mrows
                    If InStr(mrow("field"), "IIF(") > 0 Then
                        variabel = IF_Condition_PrintText(mrow("field"), mrow("frmhead"))
                        If variabel.Length > 0 Then
                            variabel = Mid(variabel, 10, Len(variabel) - 10)
                        End If
                    Else
                        variabel = Mid(mrow("Field").ToString, 10, Len(mrow("Field").ToString) - 10)
                    End If
                    If variabel <> "" Then
                        For i = 0 To 7
                            Dimarr(i) = Split(variabel, ",")(i)
                        Next
                        x1 = CShort(Dimarr(0))
                        y1 = CShort(Dimarr(1))
                        x2 = CShort(Dimarr(2))
                        y2 = CShort(Dimarr(3))
                        LineSize = CShort(Dimarr(4))
                        R = CShort(Dimarr(5))
                        G = CShort(Dimarr(6))
                        B = CShort(Dimarr(7))
                        myBrush = New SolidBrush(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))))
                        e.Graphics.FillRectangle(myBrush, CInt(x1 + vf), CInt(y1 + vt), CInt(x2), CInt(y2))
                        If vDupliHoriz > 0 Then
                            e.Graphics.FillRectangle(myBrush, CShort(x1 + vDupliHoriz), CInt(y1 + vt), CInt(x2), CInt(y2))
                        End If
                        If vDupliVert > 0 Then
                            e.Graphics.FillRectangle(myBrush, CInt(x1 + vf), CShort(y1 + vDupliVert), CInt(x2), CInt(y2))
                            If vDupliHoriz > 0 Then
                                e.Graphics.FillRectangle(myBrush, CShort(x1 + vDupliHoriz), CShort(y1 + vDupliVert), CInt(x2), CInt(y2))
                            End If
                        End If
                    End If
                Next
            Catch ex As Exception
                MsgBox("Syntax is wrong in PaintBox command")
            End Try

            Try
                Dim mrows As DataRow()
                ' DrawBox rows use the same eight fields as PaintBox but draw an outline, with the
                ' line size as the pen width.
                mrows = fdt.Select("Field like '%DrawBox%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='" & PageHead & "'", "sno")
                For Each mrow As DataRow In mrows
                    If InStr(mrow("field"), "IIF(") > 0 Then
                        variabel = IF_Condition_PrintText(mrow("field"), mrow("frmhead"))
                        If variabel.Length > 0 Then
                            variabel = Mid(variabel, 9, Len(variabel) - 9)
                        End If
                    Else
                        variabel = Mid(Trim(mrow("Field").ToString), 9, Len(Trim(mrow("Field").ToString)) - 9)
                    End If
                    If variabel <> "" Then
                        For i = 0 To 7
                            Dimarr(i) = Split(variabel, ",")(i)
                        Next
                        x1 = CShort(Dimarr(0))
                        y1 = CShort(Dimarr(1))
                        x2 = CShort(Dimarr(2))
                        y2 = CShort(Dimarr(3))
                        ' vMaxX1 treats 0 as not yet set: the first box stores its x1 and later
                        ' boxes can only lower it, while vMaxx2 and vMaxy2 keep the largest width
                        ' and height. A box at x 50 with width 500 and height 700, followed by one
                        ' at x 30 with width 200 and height 300, leaves 30, 500 and 700.
                        If vMaxX1 > x1 Then
                            vMaxX1 = x1
                        Else
                            If vMaxX1 = 0 Then
                                vMaxX1 = x1
                            End If
                        End If
                        If vMaxy1 > y1 Then
                            vMaxy1 = y1
                        End If
                        If vMaxx2 < x2 Then
                            vMaxx2 = x2
                        End If
                        If vMaxy2 < y2 Then
                            vMaxy2 = y2
                        End If
                        LineSize = CShort(Dimarr(4))
                        R = CShort(Dimarr(5))
                        G = CShort(Dimarr(6))
                        B = CShort(Dimarr(7))
                        myPen = New Pen(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))), LineSize)

                        e.Graphics.DrawRectangle(myPen, CInt(x1 + vf), CInt(y1 + vt), CInt(x2), CInt(y2))
                        If vDupliHoriz > 0 Then
                            e.Graphics.DrawRectangle(myPen, CShort(x1 + vDupliHoriz), CInt(y1 + vt), CInt(x2), CInt(y2))
                        End If
                        If vDupliVert > 0 Then
                            e.Graphics.DrawRectangle(myPen, CInt(x1 + vf), CShort(y1 + vDupliVert), CInt(x2), CInt(y2))
                            If vDupliHoriz > 0 Then
                                e.Graphics.DrawRectangle(myPen, CShort(x1 + vDupliHoriz), CShort(y1 + vDupliVert), CInt(x2), CInt(y2))
                            End If
                        End If
                    End If
                Next
            Catch ex As Exception
                MsgBox("Syntax is wrong in DrawBox command")
            End Try

            Try
                Dim mrows As DataRow()
                ' In DrawLine rows, x1,y1 and x2,y2 are the two end points, unlike box rows, where
                ' the second pair is a size.
                mrows = fdt.Select("Field like '%DrawLine%' AND SUBSTRING(field,1,2)<>'**' and FRMhead='" & PageHead & "'", "sno")
                For Each mrow As DataRow In mrows
                    If InStr(mrow("field"), "IIF(") > 0 Then
                        variabel = IF_Condition_PrintText(mrow("field"), mrow("frmhead"))
                        If variabel.Length > 0 Then
                            variabel = Mid(variabel, 10, Len(variabel) - 10)
                        End If
                    Else
                        variabel = Mid(mrow("Field").ToString, 10, Len(mrow("Field").ToString) - 10)
                    End If

                    If variabel <> "" Then
                        For i = 0 To 7
                            Dimarr(i) = Split(variabel, ",")(i)
                        Next
                        x1 = CShort(Dimarr(0))
                        y1 = CShort(Dimarr(1))
                        x2 = CShort(Dimarr(2))
                        y2 = CShort(Dimarr(3))

                        LineSize = CShort(Dimarr(4))
                        R = CShort(Dimarr(5))
                        G = CShort(Dimarr(6))
                        B = CShort(Dimarr(7))
                        myPen = New Pen(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))), LineSize)
                        ' Line copies shift both end points by the same offset, so duplicated
                        ' lines keep their length and slope.
                        Dim p1 As Point = New Point(x2 + vf, y2 + vt)
                        Dim p2 As Point = New Point(x1 + vf, y1 + vt)
                        e.Graphics.DrawLine(myPen, p1, p2)
                        If vDupliHoriz > 0 Then
                            p1 = New Point(CShort(x2 + vDupliHoriz), CInt(y2 + vt))
                            p2 = New Point(CShort(x1 + vDupliHoriz), CInt(y1 + vt))
                            e.Graphics.DrawLine(myPen, p1, p2)
                        End If
                        If vDupliVert > 0 Then
                            p1 = New Point(x2 + vf, CShort(y2 + vDupliVert))
                            p2 = New Point(x1 + vf, CShort(y1 + vDupliVert))
                            e.Graphics.DrawLine(myPen, p1, p2)
                            If vDupliHoriz > 0 Then
                                p1 = New Point(CShort(x2 + vDupliHoriz), CShort(y2 + vDupliVert))
                                p2 = New Point(CShort(x1 + vDupliHoriz), CShort(y1 + vDupliVert))
                                e.Graphics.DrawLine(myPen, p1, p2)
                            End If
                        End If
                    End If
                Next

            Catch ex As Exception
                MsgBox("Syntax is wrong in DrawLine command")
            End Try

            Try 'CANCEL PRINT 

                ' The cancel stamp is drawn only when isCancel has text, in bold Arial and fixed
                ' light grey 200,200,200, and before the text pass, so form text prints over it.
                If Not (isCancel Is Nothing) AndAlso isCancel.Length > 0 Then
                    strFormat = isCancel
                    ty = 500
                    f1 = "Arial"
                    Dim fang As Integer = -60 'angle of writting
                    f2 = 80
                    ' Size and angle follow the box extent gathered in the DrawBox pass, tested in
                    ' order. Height under 600 with width under 300 gives 30 points; height under
                    ' 600 with width over 500 gives 70 points at -40 degrees; height under 750
                    ' with width under 500 gives 60; height under 1250 with width under 800 gives
                    ' 120; anything else keeps 80 points at -60 degrees. Height 700 with width 450
                    ' matches the third test, and a page without boxes has both extents at 0,
                    ' which gives 30 points.
                    If vMaxy2 < 600 And vMaxx2 < 300 Then
                        f2 = 30
                        fang = -60
                    ElseIf vMaxy2 < 600 And vMaxx2 > 500 Then
                        f2 = 70
                        fang = -40
                    ElseIf vMaxy2 < 750 And vMaxx2 < 500 Then
                        f2 = 60
                        fang = -60
                    ElseIf vMaxy2 < 1250 And vMaxx2 < 800 Then
                        f2 = 120
                        fang = -60
                    End If
                    f3 = 1 'Bold
                    orint = 2 '1=right,2=center, align
                    '=============================================================

                    myfont = New Font(f1, f2, CInt(IIf(f3 = 0, FontStyle.Regular, IIf(f3 = 1, FontStyle.Bold, IIf(f3 = 3, FontStyle.Italic, IIf(f3 = 4, FontStyle.Underline, FontStyle.Strikeout))))), GraphicsUnit.Point)
                    stringSize = New SizeF(e.Graphics.MeasureString(strFormat, myfont))


                    If orint = 1 Then
                        orint = ty - stringSize.Width
                    ElseIf orint = 2 Then
                        orint = (ty - stringSize.Width) / 2
                    Else
                        orint = 0
                    End If

                    R = 200
                    G = 200
                    B = 200

                    myBrush = New SolidBrush(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))))

                    Dim mypoint As New Point(CInt(x1), CInt(y1))

                    ' The stamp starts at the leftmost box's x plus the left margin, at a y equal
                    ' to the largest box height; the negative angle turns it upward to the right
                    ' because the page's y axis points down.
                    e.Graphics.TranslateTransform(vMaxX1 + vf, vMaxy2)

                    e.Graphics.RotateTransform(fang) '- rotate reverse order
                    e.Graphics.DrawString(strFormat, myfont, myBrush, 0, 0)
                    e.Graphics.ResetTransform()

                    If vDupliHoriz > 0 Then
                        e.Graphics.TranslateTransform(vMaxX1 + vDupliHoriz, vMaxy2)
                        e.Graphics.RotateTransform(fang) '- rotate reverse order
                        e.Graphics.DrawString(strFormat, myfont, myBrush, 0, 0)
                        e.Graphics.ResetTransform()
                    End If
                    If vDupliVert > 0 Then
                        e.Graphics.TranslateTransform(vMaxX1 + vf, vMaxy2 + vDupliVert)
                        e.Graphics.RotateTransform(fang) '- rotate reverse order
                        e.Graphics.DrawString(strFormat, myfont, myBrush, 0, 0)
                        e.Graphics.ResetTransform()
                        If vDupliHoriz > 0 Then
                            e.Graphics.TranslateTransform(vMaxX1 + vDupliHoriz, vMaxy2 + vDupliVert)
                            e.Graphics.RotateTransform(fang) '- rotate reverse order
                            e.Graphics.DrawString(strFormat, myfont, myBrush, 0, 0)
                            e.Graphics.ResetTransform()
                        End If
                    End If
                End If

            Catch ex As Exception
                MsgBox("Syntax is wrong in DrawText command")
            End Try

            Try

                Dim mrows As DataRow()
                ' DrawText rows have eleven fields; as with watermarks, the first three commas are
                ' found from the left and the last seven from the right, so the quoted text
                ' between them may contain commas, and the blue channel runs to the end of the
                ' field since there is no angle.
                mrows = fdt.Select("Field like '%DrawText%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='" & PageHead & "'", "sno")
                For Each mrow As DataRow In mrows
                    If InStr(mrow("field"), "IIF") > 0 Then
                        variabel = IF_Condition_PrintText(mrow("field"), mrow("frmhead"))
                        If variabel.Length > 0 Then
                            variabel = Mid(variabel, 10, Len(variabel) - 10)
                        End If
                    Else
                        variabel = Mid(mrow("Field").ToString.Trim, 10, mrow("Field").ToString.Trim.Length - 10)
                    End If

                    If variabel <> "" Then

                        Dim amrr(9) As Integer
                        Dim to1 As Integer = Len(variabel)
                        Dim icnt As Integer = 0
                        For i = 1 To to1
                            If Mid(variabel, i, 1) = "," Then
                                amrr(icnt) = i
                                icnt = icnt + 1
                            End If
                            If icnt = 3 Then
                                Exit For
                            End If
                        Next
                        icnt = 9
                        For i = to1 To 0 Step -1
                            If Mid(variabel, i, 1) = "," Then
                                amrr(icnt) = i
                                icnt = icnt - 1
                            End If
                            If icnt < 3 Then
                                Exit For
                            End If
                        Next
                        vname(0) = Mid(variabel, 1, amrr(0) - 1) 'x1
                        vname(1) = Mid(variabel, amrr(0) + 1, amrr(1) - amrr(0) - 1) 'y1
                        vname(2) = Mid(variabel, amrr(1) + 1, amrr(2) - amrr(1) - 1) 'Width
                        vname(3) = Mid(variabel, amrr(2) + 1, amrr(3) - amrr(2) - 1) 'Heigth
                        vname(4) = Mid(variabel, amrr(3) + 1, amrr(4) - amrr(3) - 1) 'Fontname
                        vname(4) = Split(vname(4), "'")(1)
                        vname(5) = Mid(variabel, amrr(4) + 1, amrr(5) - amrr(4) - 1) 'font size
                        vname(6) = Mid(variabel, amrr(5) + 1, amrr(6) - amrr(5) - 1) 'font style
                        vname(7) = Mid(variabel, amrr(6) + 1, amrr(7) - amrr(6) - 1) 'text orintation
                        vname(8) = Mid(variabel, amrr(7) + 1, amrr(8) - amrr(7) - 1) 'r
                        vname(9) = Mid(variabel, amrr(8) + 1, amrr(9) - amrr(8) - 1) 'g
                        vname(10) = Mid(variabel, amrr(9) + 1, to1 - amrr(9)) 'b

                        Vari_Name = String.Empty
                        If InStr(1, vname(3), "'") = 0 Then
                            Vari_Name = Trim(vname(3))
                            If InStr(1, Vari_Name, "$") <> 0 Then
                                tranType = "yes"
                            Else
                                tranType = "no"
                            End If
                            ' Dots inside the brackets are counted by jumping j to each dot.
                            ' [ST_FEES.10.2] has two, giving length 10, 2 decimals and the name
                            ' ST_FEES; [ST_SNAME.20] has one, giving length 20 and 0 decimals.
                            ' lblCnt is reset so the next row counts afresh.
                            If InStr(1, Vari_Name, "[") <> 0 Then
                                For j = 1 To Len(Vari_Name)
                                    If InStr(j, Vari_Name, ".") <> 0 Then
                                        lblCnt += 1
                                        j = InStr(j, Vari_Name, ".")
                                    End If
                                Next
                                If lblCnt = 2 Then
                                    Vari_Length = Split(Vari_Name, ".")(1)
                                    Vari_Deci = Mid(Split(Vari_Name, ".")(2), 1, Len(Split(Vari_Name, ".")(2)) - 1)
                                    Vari_Name = Mid(Vari_Name, 2, InStr(1, Vari_Name, ".") - 2)
                                Else
                                    Vari_Length = Mid(Split(Vari_Name, ".")(1), 1, Len(Split(Vari_Name, ".")(1)) - 1)
                                    Vari_Deci = 0
                                    Vari_Name = Mid(Vari_Name, 2, InStr(1, Vari_Name, ".") - 2)
                                End If
                                lblCnt = 0
                            End If

                            ' For BH_HEADNEXT each copy prints its own heading: the main position
                            ' prints ftp_DupliHoriHead1, the horizontal copy ftp_DupliHoriHead2,
                            ' the vertical copy ftp_DupliVertHead1 and the diagonal copy
                            ' ftp_DupliVertHead2, each measured again and realigned with the row's
                            ' alignment code. Every other row prints the same text at the same
                            ' offset in all copies.
                            If Vari_Name = "BH_HEADNEXT" Then
                                strFormat = ftp_DupliHoriHead1
                            Else
                                If comptype <> "ELECTRIC SERVICE" Then
                                    If tranType = "yes" Then
                                        Vari_Name = Mid(Vari_Name, 2, Len(Vari_Name))
                                    End If
                                End If
                                strFormat = get_Design_Varibale(Vari_Name)
                                If tranType = "yes" Then
                                    Dim amt As Double = Val(strFormat)
                                    strFormat = AmountinWords(amt)
                                    tranType = "no"
                                End If
                            End If
                        Else
                            strFormat = Mid(Trim(vname(3)), 2, Len(Trim(vname(3))) - 2)
                        End If


                        x1 = CShort(vname(0))
                        y1 = CShort(vname(1))

                        ty = CInt(vname(2))
                        f1 = vname(4)
                        f2 = CInt(vname(5))
                        f3 = CInt(vname(6))
                        orint = CInt(vname(7)) '1=right,2=center
                        '=============================================================

                        myfont = New Font(f1, f2, CInt(IIf(f3 = 0, FontStyle.Regular, IIf(f3 = 1, FontStyle.Bold, IIf(f3 = 3, FontStyle.Italic, IIf(f3 = 4, FontStyle.Underline, FontStyle.Strikeout))))), GraphicsUnit.Point)
                        stringSize = New SizeF(e.Graphics.MeasureString(strFormat, myfont))


                        If orint = 1 Then
                            orint = ty - stringSize.Width
                        ElseIf orint = 2 Then
                            orint = (ty - stringSize.Width) / 2
                        Else
                            orint = 0
                        End If

                        R = CShort(vname(8))
                        G = CShort(vname(9))
                        B = CShort(vname(10))

                        myBrush = New SolidBrush(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))))

                        ' The text is placed by its top-left corner, shifted right by the
                        ' alignment offset.
                        Dim mypoint As New Point(CInt(x1 + vf + orint), CInt(y1 + vt))
                        e.Graphics.DrawString(strFormat, myfont, myBrush, mypoint)
                        If vDupliHoriz > 0 Then
                            If Vari_Name = "BH_HEADNEXT" Then
                                strFormat = ftp_DupliHoriHead2.Trim
                                stringSize = New SizeF(e.Graphics.MeasureString(strFormat, myfont))

                                If vname(7) = 1 Then
                                    orint = ty - stringSize.Width
                                ElseIf vname(7) = 2 Then
                                    orint = (ty - stringSize.Width) / 2
                                Else
                                    orint = 0
                                End If
                            End If
                            mypoint = New Point(CShort(x1 + vDupliHoriz) + orint, CInt(y1 + vt))
                            e.Graphics.DrawString(strFormat, myfont, myBrush, mypoint)
                        End If
                        If vDupliVert > 0 Then
                            If Vari_Name = "BH_HEADNEXT" Then
                                strFormat = ftp_DupliVertHead1.Trim
                                stringSize = New SizeF(e.Graphics.MeasureString(strFormat, myfont))
                                If vname(7) = 1 Then
                                    orint = ty - stringSize.Width
                                ElseIf vname(7) = 2 Then
                                    orint = (ty - stringSize.Width) / 2
                                Else
                                    orint = 0
                                End If
                            End If
                            mypoint = New Point(CInt(x1 + vf + orint), CShort(y1 + vDupliVert))
                            e.Graphics.DrawString(strFormat, myfont, myBrush, mypoint)
                            If vDupliHoriz > 0 Then
                                If Vari_Name = "BH_HEADNEXT" Then
                                    strFormat = ftp_DupliVertHead2.Trim
                                    stringSize = New SizeF(e.Graphics.MeasureString(strFormat, myfont))
                                    If vname(7) = 1 Then
                                        orint = ty - stringSize.Width
                                    ElseIf vname(7) = 2 Then
                                        orint = (ty - stringSize.Width) / 2
                                    Else
                                        orint = 0
                                    End If
                                End If
                                mypoint = New Point(CShort(x1 + vDupliHoriz) + orint, CShort(y1 + vDupliVert))
                                e.Graphics.DrawString(strFormat, myfont, myBrush, mypoint)
                            End If
                        End If

                    End If
                Next
            Catch ex As Exception
                MsgBox("Syntax is wrong in DrawText command")
            End Try

            ' Looks through page numbers PageNo + 1 to 8 for the first heading that has any rows.
            ' If layout rows exist only for "B. PAGE 1" and "D. PAGE 3", page 1 finds nothing for
            ' page 2 and stops at page 3; it sets PageNo to 3 and noOfPage to 2, and the next
            ' event prints page 3. Headings without rows are skipped rather than printed blank,
            ' and page 8 is the last page that can print.
            Dim addPage As Integer = 0
            For Pgs As Integer = PageNo + 1 To 8
                PageHead = Chr(65 + Pgs) & ". PAGE " & Pgs
                Dim mrows As DataRow() = fdt.Select("FRMhead='" & PageHead & "'")
                For Each mrow As DataRow In mrows
                    noOfPage += 1
                    PageNo = Pgs
                    addPage = 1
                    Exit For
                Next
                If addPage = 1 Then
                    Exit For
                End If

            Next
            If addPage = 1 Then
                e.HasMorePages = True
            Else
                ' On the last page the preview form gets the final page count and a caption such
                ' as "1 Of 2", built from its current start page.
                e.HasMorePages = False
                PrintPriviewForm.totalPage = noOfPage
                PrintPriviewForm.txtPageno.Text = Val(PrintPriviewForm.PrintPreviewControl1.StartPage) + 1 & " Of " & noOfPage
            End If
        Catch ex As Exception
            ' An error outside the passes reports the field text that was parsed last.
            MsgBox("Error at line " & variabel)
        End Try
    End Sub

    ''' <summary>
    ''' Evaluates a conditional field of the form IIF(condition;'true text';'false text') and
    ''' returns the chosen text without its quotes. The false part may itself be an IIF, which the
    ''' Do loop evaluates next, so a chain such as IIF(A&gt;5;'big';IIF(A&gt;2;'mid';'low')) is
    ''' handled one level per pass. The left side of the condition is a placeholder read through
    ''' get_Design_Varibale, so it is shaped by the current Vari_Length.
    ''' </summary>
    Private Function _IF_Condition_PrintText(ByVal lin As String, ByVal hed As String) As String
        Dim iif As Boolean = False
        Dim iifEnd As Boolean = False
        Dim start As Integer = 0
        Dim wholeLine As String = lin
        Dim truePart As String = String.Empty
        Dim falsePart As String = String.Empty
        Try
            Dim condi As String
            Dim cond2 As String = String.Empty
            Dim cond3 As String = String.Empty
            Dim symbol As String = String.Empty
            Do
                ' The condition is the text between the first "(" and the first ";"; the true part
                ' is the second ";"-separated piece; and the false part runs from after the second
                ' ";" up to, but not including, the final closing bracket. For
                ' IIF(ST_GENDER='M';'Mr';'Ms') this gives ST_GENDER='M', 'Mr' and 'Ms'.
                start = InStr(1, wholeLine, ";")
                condi = Mid(wholeLine, 1, start - 1)
                condi = Split(condi, "(")(1)
                start = InStr(start + 1, wholeLine, ";")
                truePart = Trim(Split(wholeLine, ";")(1))
                falsePart = Trim(Mid(wholeLine, start + 1, Len(wholeLine) - start - 1))
                ' The For loop makes at most one pass, and Exit For acts as a break. Two-character
                ' operators are tested before > and <, so that >= is not split at its >; # stands
                ' for not equal.
                For i = 0 To 5
                    If InStr(condi, ">=") > 0 Then
                        cond2 = Split(condi, ">=")(0)
                        cond3 = Split(condi, ">=")(1)
                        symbol = ">="
                        Exit For
                    ElseIf InStr(condi, "<=") > 0 Then
                        cond2 = Split(condi, "<=")(0)
                        cond3 = Split(condi, "<=")(1)
                        symbol = "<="
                        Exit For
                    ElseIf InStr(condi, ">") > 0 Then
                        cond2 = Split(condi, ">")(0)
                        cond3 = Split(condi, ">")(1)
                        symbol = ">"
                        Exit For
                    ElseIf InStr(condi, "<") > 0 Then
                        cond2 = Split(condi, "<")(0)
                        cond3 = Split(condi, "<")(1)
                        symbol = "<"
                        Exit For
                    ElseIf InStr(condi, "=") > 0 Then
                        cond2 = Split(condi, "=")(0)
                        cond3 = Split(condi, "=")(1)
                        symbol = "="
                        Exit For
                    ElseIf InStr(condi, "#") > 0 Then
                        cond2 = Split(condi, "#")(0)
                        cond3 = Split(condi, "#")(1)
                        symbol = "#"
                        Exit For
                    End If
                Next
                ' Numeric comparisons go through Val, so non-numeric text counts as 0; a right
                ' side in single quotes makes = and # compare the placeholder's text with the
                ' quoted string instead.
                Vari_Name = cond2
                cond2 = get_Design_Varibale(Vari_Name)
                For i = 0 To 5
                    If symbol = ">" Then
                        If Val(cond2) > Val(cond3) Then
                            iifEnd = True
                            Exit For
                        Else
                            iifEnd = False
                            Exit For
                        End If
                    ElseIf symbol = "<" Then
                        If Val(cond2) < Val(cond3) Then
                            iifEnd = True
                            Exit For
                        Else
                            iifEnd = False
                            Exit For
                        End If
                    ElseIf symbol = "=" Then
                        If InStr(cond3, "'") > 0 Then
                            If cond2 = Split(cond3, "'")(1) Then
                                iifEnd = True
                                Exit For
                            Else
                                iifEnd = False
                                Exit For
                            End If
                        Else
                            If Val(cond2) = Val(cond3) Then
                                iifEnd = True
                                Exit For
                            Else
                                iifEnd = False
                                Exit For
                            End If
                        End If
                    ElseIf symbol = "#" Then
                        If InStr(cond3, "'") > 0 Then
                            If cond2 <> Split(cond3, "'")(1) Then
                                iifEnd = True
                                Exit For
                            Else
                                iifEnd = False
                                Exit For
                            End If
                        Else
                            If Val(cond2) <> Val(cond3) Then
                                iifEnd = True
                                Exit For
                            Else
                                iifEnd = False
                                Exit For
                            End If
                        End If
                    ElseIf symbol = ">=" Then
                        If Val(cond2) >= Val(cond3) Then
                            iifEnd = True
                            Exit For
                        Else
                            iifEnd = False
                            Exit For
                        End If
                    ElseIf symbol = "<=" Then
                        If Val(cond2) <= Val(cond3) Then
                            iifEnd = True
                            Exit For
                        Else
                            iifEnd = False
                            Exit For
                        End If
                    End If
                Next
                ' A true condition, or a false one whose false part holds no further IIF, ends the
                ' loop; otherwise the false part becomes the whole line and is evaluated on the
                ' next pass.
                If iifEnd Then
                    iif = True
                Else
                    If InStr(falsePart, "IIF(") > 0 Then
                        iif = False
                        wholeLine = falsePart
                    Else
                        iif = True
                    End If
                End If
            Loop Until iif
        Catch ex As Exception
        End Try
        ' Mid from 2 for Len minus 2 strips the surrounding quotes, so 'Mr' becomes Mr; when no
        ' operator was recognised, the false text is returned.
        truePart = Mid(truePart, 2, Len(truePart) - 2)
        falsePart = Mid(falsePart, 2, Len(falsePart) - 2)
        Dim lo As String
        If iifEnd Then
            lo = truePart
        Else
            lo = falsePart
        End If

        Return lo
    End Function
    ''' <summary>
    ''' Fills variAble with every placeholder an admission layout can name: company details, the
    ''' page number, the copy caption, the student row in myDtVch, and up to 10 degrees, 10 courses
    ''' and 99 fee accounts read through a second connection. If the student table has no row,
    ''' Rows(0) throws and the outer Catch leaves the dictionary empty.
    ''' </summary>
    Private Sub _get_Variables_value_HEADER_LASER()
        Try
            variAble = New Dictionary(Of String, String)
            Dim dr0 As DataRow = myDtVch.Rows(0)

            ' Company values come from module-level globals of the program rather than from the
            ' database.
            variAble.Add("COMPNAME", compname)
            variAble.Add("COMPADD1", companyadd)
            variAble.Add("COMPADD2", companyAdd1)
            variAble.Add("COMPADDALL", Trim(companyadd) & " " & Trim(companyAdd1))
            variAble.Add("COMPTIN", comptin)
            variAble.Add("COMPPHONE", compphon)
            variAble.Add("COMPEMAIL", compemail)
            variAble.Add("COMPWEB", compweb)
            variAble.Add("COMPJURI", compjuri)
            ' Stored once at setup, so every page gets the page number current at that moment,
            ' normally 1.
            variAble.Add("PAGENO", PageNo)

            ' Copies 1 to 3 use their own captions, and copy 4 or above shares the fourth; a copy
            ' number of 0 or below adds no COPYNAME key, so a layout that names it gets the
            ' variable message.
            If printCopiesNo = 1 Then
                variAble.Add("COPYNAME", ftp_CopyName1)
            ElseIf printCopiesNo = 2 Then
                variAble.Add("COPYNAME", ftp_CopyName2)
            ElseIf printCopiesNo = 3 Then
                variAble.Add("COPYNAME", ftp_CopyName3)
            ElseIf printCopiesNo >= 4 Then
                variAble.Add("COPYNAME", ftp_CopyName4)
            End If

            ' Concatenating with String.Empty turns a DBNull column into an empty string instead
            ' of throwing.
            variAble.Add("ST_SNAME", dr0("sname") & String.Empty)
            variAble.Add("ST_ENROL", dr0("enrol") & String.Empty)
            variAble.Add("ST_SID", dr0("sID") & String.Empty)
            variAble.Add("ST_GENDER", dr0("gender") & String.Empty)
            variAble.Add("ST_FNAME", dr0("fname") & String.Empty)
            variAble.Add("ST_MNAME", dr0("mname") & String.Empty)

            variAble.Add("ST_PADD1", dr0("padd") & String.Empty)
            variAble.Add("ST_PADD2", dr0("padd1") & String.Empty)
            variAble.Add("ST_CITY", dr0("city") & String.Empty)
            variAble.Add("ST_SMOBILE", dr0("mobile") & String.Empty)
            variAble.Add("ST_LADD", dr0("ladd") & String.Empty)
            variAble.Add("ST_RELEGION", dr0("relegion") & String.Empty)
            variAble.Add("ST_CATEG", dr0("categ") & String.Empty)
            variAble.Add("ST_ADMIDATE", dr0("admidate") & String.Empty)
            variAble.Add("ST_SDOB", dr0("dob") & String.Empty)
            variAble.Add("ST_EMAIL", dr0("email") & String.Empty)
            variAble.Add("ST_SIMAGE", dr0("Image") & String.Empty)
            variAble.Add("ST_FEES", dr0("fees") & String.Empty)

            variAble.Add("ST_FDOB", dr0("fdob") & String.Empty)
            variAble.Add("ST_FANNI", dr0("fanni") & String.Empty)
            variAble.Add("ST_FOCCU", dr0("foccu") & String.Empty)
            variAble.Add("ST_FINCOME", dr0("fincome") & String.Empty)
            variAble.Add("ST_FMOBILE", dr0("fmobile") & String.Empty)
            variAble.Add("ST_FPHONE", dr0("fphone") & String.Empty)
            variAble.Add("ST_FIMAGE", dr0("fImage") & String.Empty)

            variAble.Add("ST_MDOB", dr0("mdob") & String.Empty)
            variAble.Add("ST_MOCCU", dr0("moccu") & String.Empty)
            variAble.Add("ST_MINCOME", dr0("mincome") & String.Empty)
            variAble.Add("ST_MMOBILE", dr0("mmobile") & String.Empty)
            variAble.Add("ST_MPHONE", dr0("mphone") & String.Empty)
            variAble.Add("ST_MIMAGE", dr0("mImage") & String.Empty)

            ' dr0 still refers to the student row after myDtVch is replaced, since the row stays
            ' in its own table.
            Dim cn As New OleDbConnection
            cn.ConnectionString = connectionString
            cn.Open()
            Bquery = "select * from degrees where sid=? "
            Bda = New OleDbDataAdapter(Bquery, cn)
            Bda.SelectCommand.Parameters.AddWithValue("?", dr0("sid") & String.Empty)
            myDtVch = New DataTable
            Bda.Fill(myDtVch)
            ' Slots 1 to 10 are always present: a missing row makes Rows(i - 1) throw, and the
            ' Catch adds empty values for that slot, so a layout may name ST_OLDDEGREE-7 for a
            ' student with two degrees. If a column read fails after part of a slot was added, the
            ' Catch's repeated Add throws, and the whole load stops at the outer Catch.
            For i = 1 To 10
                Try
                    Dim dr As DataRow = myDtVch.Rows(i - 1)
                    variAble.Add("ST_OLDSNO-" & i, dr("sno") & String.Empty)
                    variAble.Add("ST_OLDDEGREE-" & i, dr("degree") & String.Empty)
                    variAble.Add("ST_OLDUNI-" & i, dr("university") & String.Empty)
                    variAble.Add("ST_OLDYEAR-" & i, dr("pyear") & String.Empty)
                    variAble.Add("ST_OLDSUBJECT-" & i, dr("subjects") & String.Empty)
                    variAble.Add("ST_OLDGRADE-" & i, dr("grad") & String.Empty)
                Catch ex As Exception
                    variAble.Add("ST_OLDSNO-" & i, String.Empty)
                    variAble.Add("ST_OLDDEGREE-" & i, String.Empty)
                    variAble.Add("ST_OLDUNI-" & i, String.Empty)
                    variAble.Add("ST_OLDYEAR-" & i, String.Empty)
                    variAble.Add("ST_OLDSUBJECT-" & i, String.Empty)
                    variAble.Add("ST_OLDGRADE-" & i, String.Empty)
                End Try
            Next

            ' Courses of the student's admission voucher, each joined to its class name, fill ten
            ' course slots the same way; ST_COURSESECT takes the grad column.
            Bquery = "select c.*,l.classname from courses as c,classes as l where c.voucher=? and l.id=c.cid and c.sid=?"
            Bda = New OleDbDataAdapter(Bquery, cn)
            Bda.SelectCommand.Parameters.AddWithValue("?", dr0("voucher"))
            Bda.SelectCommand.Parameters.AddWithValue("?", dr0("sid") & String.Empty)
            myDtVch = New DataTable
            Bda.Fill(myDtVch)
            For i = 1 To 10
                Try
                    Dim dr As DataRow = myDtVch.Rows(i - 1)
                    variAble.Add("ST_COURSESNO-" & i, dr("sno") & String.Empty)
                    variAble.Add("ST_COURSENAME-" & i, dr("classname") & String.Empty)
                    variAble.Add("ST_COURSESECT-" & i, dr("grad") & String.Empty)
                    variAble.Add("ST_COURSEFEES-" & i, dr("fees") & String.Empty)
                Catch ex As Exception
                    variAble.Add("ST_COURSESNO-" & i, String.Empty)
                    variAble.Add("ST_COURSENAME-" & i, String.Empty)
                    variAble.Add("ST_COURSESECT-" & i, String.Empty)
                    variAble.Add("ST_COURSEFEES-" & i, String.Empty)
                End Try
            Next

            ' Credit lines of each course's sub-voucher, with their ledger names, fill up to 99
            ' account slots; ST_ACCNO holds the running slot number only when a row exists.
            Bquery = "select c.subvoucher,l.lname,v.credit from courses as c,ledgername as l,vouchers as v where v.voucher=c.subvoucher and l.id=v.pcode and c.voucher=? and v.credit>0"
            Bda = New OleDbDataAdapter(Bquery, cn)
            Bda.SelectCommand.Parameters.AddWithValue("?", dr0("voucher"))
            myDtVch = New DataTable
            Bda.Fill(myDtVch)
            ' The connection closes before the loops because they only read the filled table.
            cn.Close()
            For i = 1 To 99
                Try
                    Dim dr As DataRow = myDtVch.Rows(i - 1)
                    variAble.Add("ST_ACCNO-" & i, i)
                    variAble.Add("ST_ACCNAME-" & i, dr("Lname") & String.Empty)
                    variAble.Add("ST_ACCAMT-" & i, dr("credit") & String.Empty)
                Catch ex As Exception
                    variAble.Add("ST_ACCNO-" & i, String.Empty)
                    variAble.Add("ST_ACCNAME-" & i, String.Empty)
                    variAble.Add("ST_ACCAMT-" & i, String.Empty)
                End Try
            Next


        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Returns the printable text for a placeholder, shaped by the module-level Vari_Length and
    ''' Vari_Deci that the caller set while parsing the row. Date keys are formatted by length, each
    ''' pattern matching the printed width: 10 gives dd-MM-yyyy, 11 dd-MMM-yyyy, 8 dd-MM-yy, 6
    ''' dd-MMM and 5 dd-MM, while a non-date value or any other length returns an empty string. An
    ''' unknown key throws KeyNotFoundException, shows a message naming it and returns an empty
    ''' string.
    ''' </summary>
    Private Function get_Design_Varibale(ByVal vari As String) As String
        get_Design_Varibale = String.Empty
        Try
            If vari = "ST_ADMIDATE" Or vari = "ST_SDOB" Or vari = "ST_FDOB" Or vari = "ST_MDOB" Or vari = "ST_FANNI" Then
                If IsDate(variAble(vari)) Then
                    If Vari_Length = 10 Then '10
                        get_Design_Varibale = Format(Convert.ToDateTime(variAble(vari)), "dd-MM-yyyy")
                    ElseIf Vari_Length = 11 Then
                        get_Design_Varibale = Format(Convert.ToDateTime(variAble(vari)), "dd-MMM-yyyy")

                    ElseIf Vari_Length = 8 Then
                        get_Design_Varibale = Format(Convert.ToDateTime(variAble(vari)), "dd-MM-yy")
                    ElseIf Vari_Length = 6 Then
                        get_Design_Varibale = Format(Convert.ToDateTime(variAble(vari)), "dd-MMM")
                    ElseIf Vari_Length = 5 Then
                        get_Design_Varibale = Format(Convert.ToDateTime(variAble(vari)), "dd-MM")
                    End If
                End If
            ElseIf vari = "ST_FEES" Then
                ' ST_FEES gets Vari_Deci decimal places through a "0.00"-style pattern, so 1500
                ' with 2 decimals prints 1500.00.
                If Vari_Deci > 0 Then
                    get_Design_Varibale = Format(Val(variAble(vari)), "0." + New String("0"c, Vari_Deci))
                Else
                    ' Without decimals the value passes through Val, so "1500.50" prints as 1500.5
                    ' and non-numeric text prints as 0.
                    get_Design_Varibale = Val(variAble(vari))
                End If
            ElseIf Vari_Length > 0 Then
                ' Left returns the whole value when it is shorter than Vari_Length, so
                ' [ST_SNAME.20] cuts only names longer than 20 characters.
                get_Design_Varibale = Microsoft.VisualBasic.Left(variAble(vari), Vari_Length)
            Else
                get_Design_Varibale = variAble(vari)
            End If
        Catch ex As Exception
            MsgBox(" Some Problem Found in Variable " & vari)
        End Try
    End Function

    ''' <summary>
    ''' Reads a ledger's name by id, or its mobile number when mobi holds any text; an unknown id
    ''' returns an empty string.
    ''' </summary>
    Private Function _Get_LnameFrom_LedgerName(ByVal othCode As String, Optional ByVal mobi As String = "") As String
        Dim vout As String = String.Empty
        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Dim tStr = "select lname,mobile from ledgername where id=?"
        Dim da0 As New OleDbDataAdapter(tStr, cn)
        da0.SelectCommand.Parameters.AddWithValue("?", othCode & String.Empty)
        Dim ds2 As New DataSet
        da0.Fill(ds2, "led")
        cn.Close()
        If ds2.Tables("led").Rows.Count > 0 Then
            If mobi = String.Empty Then
                vout = ds2.Tables("led").Rows(0).Item("lname").ToString
            Else
                vout = ds2.Tables("led").Rows(0).Item("mobile").ToString & String.Empty
            End If
        End If
        Return vout

    End Function
    ''' <summary>
    ''' Returns parnam of the SupportAll row that matches both code and sgcode, or an empty string
    ''' when none matches.
    ''' </summary>
    Private Function _Get_NameFrom_SupportAll(ByVal Code As String, ByVal tp As String) As String
        Dim vout As String = String.Empty
        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Dim tstr = "select parnam from SupportAll where code=? and sgcode=? "
        Dim da0 As New OleDbDataAdapter(tstr, cn)
        da0.SelectCommand.Parameters.AddWithValue("?", Code & String.Empty)
        da0.SelectCommand.Parameters.AddWithValue("?", tp & String.Empty)
        Dim dtS0 As New DataTable
        da0.Fill(dtS0)
        cn.Close()
        If dtS0.Rows.Count > 0 Then
            vout = dtS0.Rows(0).Item("parnam").ToString
        End If
        Return vout
    End Function
    Private Function _Vat_Percentage_Totals(ByVal vch As Double, ByVal vcn As String, ByVal txType As String) As Double
        Return Val(0)
    End Function

    ''' <summary>
    ''' Reads the sale-type names linked to a voucher through mdis.salun and SupportAll rows with a
    ''' non-empty tname. An nm of "short" returns parnam, anything else returns sname; with several
    ''' matches the last row read wins, and the result is trimmed.
    ''' </summary>
    Private Function _Get_SaleTypeName(ByVal vch As Double, ByVal nm As String) As String
        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Dim vout As String = String.Empty
        Dim tStr = "select M.salun,S.parnam,S.sname from mdis as M,Supportall as S where M.voucher=" & vch & " and S.scode=M.salun and S.tname<>''"
        Dim da0 As New OleDbDataAdapter(tStr, cn)
        Dim ds0 As New DataSet
        da0.Fill(ds0, "mdis")
        cn.Close()
        If ds0.Tables("mdis").Rows.Count > 0 Then
            For Each dr0 As DataRow In ds0.Tables("mdis").Rows
                If nm = "short" Then
                    vout = dr0("parnam")
                Else
                    vout = dr0("sname")
                End If
            Next
        End If
        Return Trim(vout)

    End Function

    ''' <summary>
    ''' Saves each page image that ppc captured during preview as a file numbered from 0 in page
    ''' order.
    ''' </summary>
    Private Sub _xxx(ByVal sender As Object, ByVal e As PrintEventArgs)

        Dim arrPageInfo As PreviewPageInfo() = ppc.GetPreviewPageInfo()

        For count As Integer = 0 To arrPageInfo.Length - 1
            arrPageInfo(count).Image.Save("c:\soft\look" + count.ToString() + ".jpg")
        Next
    End Sub


End Module
