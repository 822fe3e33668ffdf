' Provides next-number helpers that read the highest stored counter (UHID, OPD, IPD, lab, receipt
' and their per-day sequences) and return it plus one, and prints OPD/IPD receipts, vouchers and
' advices from layout rows stored in mdoc. OpdIpd_Receipt_Pres must run first: it picks the
' layout, loads the visit row into myDtVch and every layout row into fdt, fills the variAble
' dictionary and returns a PrintDocument wired to OpdIpd_ReceiptPrint. That handler draws each
' page from the fdt rows labelled for it. It resolves placeholders through get_Design_Varibale and
' IIF(...) rows through _IF_Condition_PrintText, and shares coordinates, colours and page counters
' through module fields.
Imports System.Data.OleDb
Imports System.Drawing.Printing

Module zHospitalModule
    ''' <summary>
    ''' VB array bounds are inclusive, so each of these arrays has 101 slots, indices 0 through 100.
    ''' </summary>
    Public newOPDForm(100) As OpdRegistrationForm
    Public newIPDForm(100) As IPDRegistrationForm

    Public opdIndex As Integer
    Public ipdIndex As Integer

    ''' <summary>
    ''' Maps placeholder names such as HT_PATNAME or COMPNAME to their printable text. It is
    ''' replaced wholesale by _get_Variables_value_OPD_IPD_Voucher and read by get_Design_Varibale,
    ''' so lookups only see values from the most recent rebuild.
    ''' </summary>
    Dim variAble As Dictionary(Of String, String) = New Dictionary(Of String, String)

    ''' <summary>
    ''' Visit rows for the voucher being printed, filled by OpdIpd_Receipt_Pres; only row 0 is read
    ''' when building the variables.
    ''' </summary>
    Dim myDtVch As DataTable
    ''' <summary>
    ''' Shared drawing coordinates that every layout command in the page handler overwrites in turn.
    ''' Being Int16, a layout value above 32767 fails to convert, and the surrounding Try then
    ''' reports that command type as a syntax error.
    ''' </summary>
    Dim x1 As Int16
    Dim y1 As Int16
    Dim x2 As Int16
    Dim y2 As Int16
    Dim LineSize As Int16
    ''' <summary>
    ''' Colour components parsed from a layout row. They are combined with RGB into an OLE colour
    ''' value and turned back into a Color by ColorTranslator.FromOle; for example, 255,0,0 gives
    ''' red.
    ''' </summary>
    Dim R As Int16
    Dim G As Int16
    Dim B As Int16
    ''' <summary>
    ''' Background flag for DrawPicture: 1 fills the picture rectangle with the row's colour before
    ''' the image is drawn over it.
    ''' </summary>
    Dim picBack As Integer
    Dim myVoucher As Double
    Dim varAlign As String

    ''' <summary>
    ''' Returns the largest uhid in the opd table plus one; if the largest stored value is 1045, the
    ''' result is 1046. The result starts at 1, so an empty table or any failure (shown in a message
    ''' box) yields 1.
    ''' </summary>
    Public Function Get_UHID() As Double
        ' Default result used when there are no rows or the query throws.
        Dim returnVal As Double = 1
        Try
            Dim D_con1 As New OleDbConnection
            D_con1.ConnectionString = connectionString
            D_con1.Open()

            ' Database Connection
            Dim cmd_1 As OleDbCommand
            Dim da_1 As OleDbDataAdapter
            Dim dt_1 As DataSet
            Dim SQLQuery As String = String.Empty

            ' TOP 1 combined with a descending ORDER BY returns the single highest value, which
            ' avoids loading the whole column.
            SQLQuery = "select top 1 uhid as x from opd  order by uhid desc"

            cmd_1 = New OleDbCommand()
            cmd_1.Connection = D_con1
            cmd_1.CommandText = SQLQuery
            da_1 = New OleDbDataAdapter(cmd_1)
            dt_1 = New DataSet
            da_1.Fill(dt_1, "opd")
            D_con1.Close()
            ' A NULL column converts to an empty string, and Val("") is 0, so a stored NULL also
            ' produces 1.
            If dt_1.Tables("opd").Rows.Count > 0 Then
                returnVal = Val(dt_1.Tables("opd").Rows(0)("x").ToString) + 1
            End If

        Catch ex As Exception
            ' The full exception text is shown, and the method still returns the default of 1.
            MsgBox(ex.ToString)
        End Try

        Return returnVal

    End Function


    ''' <summary>
    ''' Same pattern as Get_UHID, applied to opdno; for example, a highest opdno of 230 returns 231.
    ''' </summary>
    Public Function Get_OPD() As Double
        Dim returnVal As Double = 1
        Try
            Dim D_con1 As New OleDbConnection
            D_con1.ConnectionString = connectionString
            D_con1.Open()

            ' Database Connection
            Dim cmd_1 As OleDbCommand
            Dim da_1 As OleDbDataAdapter
            Dim dt_1 As DataSet
            Dim SQLQuery As String = String.Empty

            SQLQuery = "select top 1 opdno as x from opd  order by opdno desc"

            cmd_1 = New OleDbCommand()
            cmd_1.Connection = D_con1
            cmd_1.CommandText = SQLQuery
            da_1 = New OleDbDataAdapter(cmd_1)
            dt_1 = New DataSet
            da_1.Fill(dt_1, "opd")
            D_con1.Close()
            If dt_1.Tables("opd").Rows.Count > 0 Then
                returnVal = Val(dt_1.Tables("opd").Rows(0)("x").ToString) + 1
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

        Return returnVal

    End Function
    ''' <summary>
    ''' Per-day OPD sequence: only rows whose edate equals today's date are considered, so numbering
    ''' restarts at 1 on each new day. If today's rows carry daily 1, 2 and 3, the result is 4.
    ''' </summary>
    Public Function GetDailyNo_OPD() As Double


        Dim returnVal As Double = 1
        Try
            Dim D_con1 As New OleDbConnection
            D_con1.ConnectionString = connectionString
            D_con1.Open()

            ' Database Connection
            Dim cmd_1 As OleDbCommand
            Dim da_1 As OleDbDataAdapter
            Dim dt_1 As DataSet
            Dim SQLQuery As String = String.Empty

            ' The highest daily value is taken among today's rows only.
            SQLQuery = "select top 1 daily as x from opd where edate=? order by daily desc"

            cmd_1 = New OleDbCommand()
            cmd_1.Connection = D_con1
            cmd_1.CommandText = SQLQuery
            ' OLE DB binds parameters by position to the ? markers, so the name given here is
            ' ignored and the order of AddWithValue calls must match the order of the markers.
            cmd_1.Parameters.AddWithValue("@edate", Today.Date)
            da_1 = New OleDbDataAdapter(cmd_1)
            dt_1 = New DataSet
            da_1.Fill(dt_1, "opd")
            D_con1.Close()
            If dt_1.Tables("opd").Rows.Count > 0 Then
                returnVal = Val(dt_1.Tables("opd").Rows(0)("x").ToString) + 1
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

        Return returnVal

    End Function
    ''' <summary>
    ''' Next IPD number, taken from the ipd table; if there are no rows or an error occurs, the
    ''' result is 1.
    ''' </summary>
    Public Function Get_IPD() As Double
        Dim returnVal As Double = 1
        Try
            Dim D_con1 As New OleDbConnection
            D_con1.ConnectionString = connectionString
            D_con1.Open()

            ' Database Connection
            Dim cmd_1 As OleDbCommand
            Dim da_1 As OleDbDataAdapter
            Dim dt_1 As DataSet
            Dim SQLQuery As String = String.Empty

            SQLQuery = "select top 1 ipdno as x from ipd order by ipdno desc"

            cmd_1 = New OleDbCommand()
            cmd_1.Connection = D_con1
            cmd_1.CommandText = SQLQuery
            da_1 = New OleDbDataAdapter(cmd_1)
            dt_1 = New DataSet
            ' The DataSet table is labelled "opd" even though the query reads ipd. The label only
            ' has to match the Tables("opd") lookups that follow.
            da_1.Fill(dt_1, "opd")
            D_con1.Close()
            If dt_1.Tables("opd").Rows.Count > 0 Then
                returnVal = Val(dt_1.Tables("opd").Rows(0)("x").ToString) + 1
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

        Return returnVal

    End Function

    ''' <summary>
    ''' Lab numbers are counted separately for each labid: the highest labno for that labid plus
    ''' one. Errors show only the exception message, and the result falls back to 1.
    ''' </summary>
    Public Function Get_LAB(labid As Double) As Double
        Dim returnVal As Double = 1
        Try

            Dim D_con1 As New OleDbConnection
            D_con1.ConnectionString = connectionString
            D_con1.Open()

            ' Pulling Master data 
            Dim cmd_1 As OleDbCommand
            Dim da_1 As OleDbDataAdapter
            Dim dt_1 As DataSet
            Dim SQLQuery As String = String.Empty


            SQLQuery = "select top 1 labno as x from lab where labid=? order by labno desc"
            cmd_1 = New OleDbCommand()
            cmd_1.Connection = D_con1
            cmd_1.CommandText = SQLQuery
            ' This parameter fills the single ? in the WHERE clause.
            cmd_1.Parameters.AddWithValue("@labid", labid)
            da_1 = New OleDbDataAdapter(cmd_1)
            dt_1 = New DataSet
            da_1.Fill(dt_1, "opd")
            D_con1.Close()
            If dt_1.Tables("opd").Rows.Count > 0 Then
                returnVal = Val(dt_1.Tables("opd").Rows(0)("x").ToString) + 1
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Return returnVal

    End Function
    ''' <summary>
    ''' Per-day, per-lab sequence: both labid and today's date must match, so each lab restarts at 1
    ''' every day.
    ''' </summary>
    Public Function GetDailyNo_LAB(labid As Double) As Double
        Dim returnVal As Double = 1
        Try

            Dim D_con1 As New OleDbConnection
            D_con1.ConnectionString = connectionString
            D_con1.Open()

            ' Pulling Master data 
            Dim cmd_1 As OleDbCommand
            Dim da_1 As OleDbDataAdapter
            Dim dt_1 As DataSet
            Dim SQLQuery As String = String.Empty


            SQLQuery = "select top 1 daily as x from lab where labid=? and edate=? order by daily desc"
            cmd_1 = New OleDbCommand()
            cmd_1.Connection = D_con1
            cmd_1.CommandText = SQLQuery
            ' Added in the same order as the markers (labid first, then edate), because OLE DB
            ' matches parameters by position.
            cmd_1.Parameters.AddWithValue("@labid", labid)
            cmd_1.Parameters.AddWithValue("@edate", Today.Date)
            da_1 = New OleDbDataAdapter(cmd_1)
            dt_1 = New DataSet
            da_1.Fill(dt_1, "opd")
            D_con1.Close()
            If dt_1.Tables("opd").Rows.Count > 0 Then
                returnVal = Val(dt_1.Tables("opd").Rows(0)("x").ToString) + 1
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Return returnVal

    End Function
    ''' <summary>
    ''' Next overall receipt number: the highest recno plus one, or 1 when the table is empty or the
    ''' query fails.
    ''' </summary>
    Public Function GetRecptNo() As Double
        Dim returnVal As Double = 1
        Try
            Dim D_con1 As New OleDbConnection
            D_con1.ConnectionString = connectionString
            D_con1.Open()

            ' Database Connection
            Dim cmd_1 As OleDbCommand
            Dim da_1 As OleDbDataAdapter
            Dim dt_1 As DataSet
            Dim SQLQuery As String = String.Empty

            SQLQuery = "select top 1 recno as x from receipt order by recno desc"

            cmd_1 = New OleDbCommand()
            cmd_1.Connection = D_con1
            cmd_1.CommandText = SQLQuery
            da_1 = New OleDbDataAdapter(cmd_1)
            dt_1 = New DataSet
            da_1.Fill(dt_1, "opd")
            D_con1.Close()
            If dt_1.Tables("opd").Rows.Count > 0 Then
                returnVal = Val(dt_1.Tables("opd").Rows(0)("x").ToString) + 1
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

        Return returnVal

    End Function



    ''' <summary>
    ''' Daily receipt counter: takes the rdaily value of today's receipt with the highest recno and
    ''' adds one. If today's receipts have recno 501 to 503 with rdaily 1 to 3, the query returns 3
    ''' and the result is 4.
    ''' </summary>
    Public Function GetRecptNo_Daily() As Double
        Dim returnVal As Double = 1
        Try
            Dim D_con1 As New OleDbConnection
            D_con1.ConnectionString = connectionString
            D_con1.Open()

            ' Database Connection
            Dim cmd_1 As OleDbCommand
            Dim da_1 As OleDbDataAdapter
            Dim dt_1 As DataSet
            Dim SQLQuery As String = String.Empty

            ' The query sorts by recno rather than rdaily, so the value used comes from today's
            ' most recently numbered receipt.
            SQLQuery = "select top 1 rdaily as x from receipt where edate=? order by recno desc"
            cmd_1 = New OleDbCommand()
            cmd_1.Connection = D_con1
            cmd_1.CommandText = SQLQuery
            cmd_1.Parameters.AddWithValue("@dt", Today.Date)

            da_1 = New OleDbDataAdapter(cmd_1)
            dt_1 = New DataSet
            da_1.Fill(dt_1, "opd")
            D_con1.Close()
            If dt_1.Tables("opd").Rows.Count > 0 Then
                returnVal = Val(dt_1.Tables("opd").Rows(0)("x").ToString) + 1
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

        Return returnVal

    End Function
    Friend WithEvents ppc As New PreviewPrintController
    Dim linebreak As Integer = 1
    ''' <summary>
    ''' When this holds text, the page handler prints it as a large grey rotated stamp across the
    ''' area covered by the DrawBox rows.
    ''' </summary>
    Dim isCancel As String
    Dim tranType As String
    Dim have_Returns As Boolean = False
    Dim rateaXqty As Double = 0
    Dim mrpXqty As Double = 0
    Dim mrpXqtyfree As Double = 0
    ''' <summary>
    ''' Prepares the print job. A non-empty format selects the sno=1 row with that frmname and the
    ''' frmtype matching printWhat; otherwise the DEFAULT row whose sno equals sn is used, and its
    ''' misc2 column supplies the layout type. It then loads the voucher's visit row, loads every
    ''' layout row, resets the page counters, fills the variables and applies printer settings,
    ''' returning the document in every path.
    ''' </summary>
    Public Function OpdIpd_Receipt_Pres(sn As Integer, vch As Double, pp As String, printWhat As String, prnCopyNo As Integer, Optional format As String = "") As Printing.PrintDocument
        Try


            ' A new document is created on every call, so the handler added below is attached
            ' exactly once to the instance that is returned.
            laserPrintDocument = New Printing.PrintDocument
            Dim SQLQuery As String = String.Empty
            AddHandler laserPrintDocument.PrintPage, AddressOf OpdIpd_ReceiptPrint
            Dim D_con1 As New OleDbConnection
            D_con1.ConnectionString = connectionString
            D_con1.Open()

            ' A named format is chosen by frmname and printWhat; with no name, the row is chosen
            ' by its sno position among the DEFAULT rows.
            If format.Length > 0 Then
                ' Any printWhat other than these three leaves SQLQuery empty, so the Fill call
                ' fails and the outer Catch shows the "Format Not found" message.
                If printWhat = "receipt" Then
                    SQLQuery = "select * from mdoc where frmname=? and sno=1 AND frmtype='RECEIPT FORMAT'"
                ElseIf printWhat = "voucher" Then
                    SQLQuery = "select * from mdoc where frmname=? and sno=1 AND frmtype='VOUCHER FORMAT'"
                ElseIf printWhat = "advise" Then
                    SQLQuery = "select * from mdoc where frmname=? and sno=1 AND frmtype='ADVISE FORMAT'"
                End If
            Else
                ' The ORDER BY has no practical effect, because the sno filter already fixes the
                ' row.
                SQLQuery = "select * from mdoc where frmtype='DEFAULT' and sno = ? order by sno"
            End If

            Dim da As New OleDbDataAdapter(SQLQuery, D_con1)
            ' Exactly one parameter is bound, matching the single ? in whichever query was built
            ' above.
            If format.Length > 0 Then
                da.SelectCommand.Parameters.AddWithValue("@frmname", format.Trim)
            Else
                da.SelectCommand.Parameters.AddWithValue("@sno", sn)
            End If
            Dim dtx2 As New DataSet
            da.Fill(dtx2, "mdoc")

            If dtx2.Tables("mdoc").Rows.Count > 0 Then

                ' The layout type comes from frmtype for a named format and from misc2 for a
                ' DEFAULT row; the name always comes from frmname.
                If format.Length > 0 Then
                    fType = dtx2.Tables("mdoc").Rows(0)("frmtype").ToString()
                Else
                    fType = dtx2.Tables("mdoc").Rows(0)("misc2").ToString()
                End If
                fName = dtx2.Tables("mdoc").Rows(0)("frmname").ToString()
                formatHead = dtx2.Tables("mdoc").Rows(0)("frmhead").ToString()
                FormatName = fName
                formatTyp = fType

                Dim cmd5 As New OleDbCommand()
                ' Must run before ftp_itemLine, ftp_Dmp and the printer fields below are read.
                load_fromat_Setups(Trim(formatTyp), Trim(FormatName), 0)

                ' Only a printWhat starting with "ipd" reads the IPD table. The three values
                ' accepted with a named format (receipt, voucher, advise) do not start with "ipd",
                ' so that path always reads OPD.
                If Mid(printWhat, 1, 3) = "ipd" Then
                    SQLQuery = "select O.* from ipd AS O where O.voucher=? "
                Else
                    SQLQuery = "select O.* from OPD AS O where O.voucher=? "
                End If
                cmd5.Connection = D_con1
                cmd5.CommandText = SQLQuery
                cmd5.Parameters.AddWithValue("@voucher", vch)
                Dim da5 As New OleDbDataAdapter(cmd5)
                ' If no visit has this voucher, the table stays empty and the later variable build
                ' fails on Rows(0), showing its own message.
                myDtVch = New DataTable
                da5.Fill(myDtVch)

                ' Every row of the chosen layout is loaded in sno order. The page handler filters
                ' this table by command keyword and page label, so sno sets the drawing order
                ' within each command type.
                SQLQuery = "select * from mdoc where frmtype=? and frmname=? order by sno"
                Bda = New OleDbDataAdapter(SQLQuery, D_con1)
                Bda.SelectCommand.Parameters.AddWithValue("@frmtype", Trim(fType))
                Bda.SelectCommand.Parameters.AddWithValue("@frmname", Trim(fName))
                fdt = New DataTable
                Bda.Fill(fdt)

                D_con1.Close()
                ' With a single item, the guard on ftp_itemLine only prevents a division by zero
                ' when no items-per-page value is set.
                totalItemsInBill = 1
                If ftp_itemLine = 0 Then
                    noOfPage = totalItemsInBill
                Else
                    noOfPage = totalItemsInBill / ftp_itemLine
                End If
                ' When ftp_Dmp is "Y", only formatHead changes: page counters, variables and
                ' printer settings are skipped, yet the document is still returned with its
                ' handler attached.
                If ftp_Dmp = "Y" Then
                    formatHead = "D.M.P."
                Else
                    ' PageNo 1 makes the handler look for rows labelled "B. PAGE 1", and rowno
                    ' restarts at zero.
                    PrintPriviewForm.totalPage = noOfPage
                    PageNo = 1
                    rowno = 0
                    Try
                        ' The variable dictionary is built once here, before any page is rendered,
                        ' so PAGENO holds the value of PageNo at this moment.
                        _get_Variables_value_OPD_IPD_Voucher()

                        ' Any failure while assigning the printer name is ignored, and setup
                        ' continues.
                        Get_Printer_Setting_Name(ftp_PrinterPort)
                        Try
                            laserPrintDocument.PrinterSettings.PrinterName = ftp_PrinterName
                        Catch ex As Exception
                        End Try
                        ' A failure anywhere in this outer block silently skips the remaining page
                        ' settings, but the document is still returned.
                        laserPrintDocument.PrinterSettings.Copies = Val(ftp_PrintCopies)
                        If ftp_PageSize = "A4" Then
                            laserPrintDocument.DefaultPageSettings.PaperSize.PaperName = "A4"
                        End If
                        If ftp_PageOrt = "LANDSCAPE" Then
                            laserPrintDocument.DefaultPageSettings.Landscape = True
                        Else
                            laserPrintDocument.DefaultPageSettings.Landscape = False
                        End If
                    Catch ex As Exception
                    End Try
                    ' The same document name is used for every job.
                    laserPrintDocument.DocumentName = "WAVES - NO-"
                End If
                Return laserPrintDocument
            Else
                ' With no layout row found, a message is shown. The returned document has its
                ' handler attached but fdt and myDtVch were not reloaded by this call.
                MsgBox("Format name not defined at Default Setups, Please do this", MsgBoxStyle.Information)
                Return laserPrintDocument
            End If
        Catch ex As Exception
            ' Reached by failures such as an unopenable connection or an empty SQLQuery; the
            ' partially prepared document is returned after the message.
            MsgBox("Format Not found, Please contact software provider", MsgBoxStyle.OkOnly)
        End Try
        Return laserPrintDocument
    End Function
    Dim word As String = String.Empty

    ''' <summary>
    ''' PrintPage handler that draws one page. It keeps only fdt rows whose FRMhead equals the
    ''' current page label and whose field does not start with "**". It draws watermarks, pictures,
    ''' filled boxes, outlined boxes, lines, the cancel stamp and then text, so later layers paint
    ''' over earlier ones. Each item can repeat at the dupRX and dupRY offsets for two or four
    ''' copies per sheet. Finally it looks ahead for the next labelled page.
    ''' </summary>
    Public Sub OpdIpd_ReceiptPrint(sender As Object, e As Printing.PrintPageEventArgs)
        ' Offsets for duplicate copies on the same sheet; a value of 0 turns off that direction.
        Dim dupRX As Short = Val(ftp_DupliHoriCol)
        Dim dupRY As Short = Val(ftp_DupliVertRow)
        Dim fTyp As String = formatTyp
        Dim fName As String = FormatName
        Dim StyleVal(7) As Short
        Dim printText As String
        Dim myPen As Pen
        Dim myBrush As Brush
        Dim DrawVal(8) As Integer
        Dim costVal(11) As String
        LineString = ""
        ' Margins are added to layout coordinates for the primary copy of each item.
        Dim lmx As Integer = ftp_LeftMargin
        Dim tmx As Integer = ftp_TopMargin
        Dim data11 As New DataSet
        ' Running extents of the DrawBox rows, used to size and place the cancel stamp. maxX ends
        ' up as the smallest box left edge, minX as the largest box width, and maxY as the largest
        ' box height. minY only changes if a box has a negative top.
        Dim maxX As Double = 0
        Dim minX As Double = 0
        Dim minY As Double = 0
        Dim maxY As Double = 0

        ' The page label pairs a letter with the number: PageNo 1 gives "B. PAGE 1" and PageNo 2
        ' gives "C. PAGE 2". Layout rows must carry exactly this text in FRMhead to appear on that
        ' page.
        Dim pagex As String = Chr(Asc("A") + PageNo) & ". PAGE " & PageNo
        Try
            Dim print_Font As Font
            Dim pagewidth As Integer
            Dim FntName As String
            Dim FntSize, FntStyle, FntBold As Integer
            Dim SizeOfPrintString As SizeF

            Try
                ' The page label is concatenated directly into the DataTable filter expression,
                ' and the rows are sorted by sno.
                For Each rdt As DataRow In fdt.Select("Field like '%WaterMark%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='" & pagex & "'", "sno")
                    ' An IIF row returns the chosen branch text, which must itself be a full
                    ' WaterMark(...) command. Stripping its first 10 characters and last character
                    ' removes "WaterMark(" and the closing bracket: "WaterMark(a,b)" becomes
                    ' "a,b".
                    If InStr(rdt("field"), "IIF") > 0 Then
                        variabel = _IF_Condition_PrintText(rdt("field"), rdt("frmhead"))
                        If variabel.Length > 0 Then
                            variabel = Mid(variabel, 11, Len(variabel) - 11)
                        End If
                    Else
                        variabel = Mid(rdt("Field").ToString.Trim, 11, rdt("Field").ToString.Trim.Length - 11)
                    End If

                    ' Rows that resolve to nothing, including an IIF whose chosen branch is empty,
                    ' are skipped.
                    If variabel = "" Then : GoTo next1 : End If
                    ' Eleven comma positions are collected: the first three from the left and the
                    ' last eight from the right. Everything between the third comma and the
                    ' eighth-from-last comma is field 3, so literal text may itself contain
                    ' commas. The result is 12 fields.
                    Dim arrX As Integer() = New Integer(10) {}

                    Dim lenArr As Integer = Len(variabel)
                    Dim u As Integer = 0
                    ' Left scan: it stops after the third comma.
                    For j = 1 To lenArr
                        If Mid(variabel, j, 1) = "," Then
                            arrX(u) = j
                            u += 1
                        End If
                        If u = 3 Then
                            Exit For
                        End If
                    Next
                    ' Right scan fills arrX(10) down to arrX(3). With fewer commas, the scan
                    ' reaches Mid at position 0, which raises an error and ends in the WaterMark
                    ' syntax message.
                    u = 10
                    For j = lenArr To 0 Step -1
                        If Mid(variabel, j, 1) = "," Then
                            arrX(u) = j
                            u = u - 1
                        End If
                        If u < 3 Then
                            Exit For
                        End If
                    Next j

                    ' Fields: 0 x, 1 y, 2 width and vertical origin, 3 text or variable, 4 quoted
                    ' font, 5 size, 6 style, 7 alignment, 8 to 10 RGB, 11 rotation angle.
                    costVal(0) = Mid(variabel, 1, arrX(0) - 1)
                    costVal(1) = Mid(variabel, arrX(0) + 1, arrX(1) - arrX(0) - 1)
                    costVal(2) = Mid(variabel, arrX(1) + 1, arrX(2) - arrX(1) - 1)
                    costVal(3) = Mid(variabel, arrX(2) + 1, arrX(3) - arrX(2) - 1)
                    costVal(4) = Mid(variabel, arrX(3) + 1, arrX(4) - arrX(3) - 1)
                    ' Keeps the part between the first pair of single quotes, so "'Arial'" becomes
                    ' "Arial".
                    costVal(4) = Split(costVal(4), "'")(1)
                    costVal(5) = Mid(variabel, arrX(4) + 1, arrX(5) - arrX(4) - 1)
                    costVal(6) = Mid(variabel, arrX(5) + 1, arrX(6) - arrX(5) - 1)
                    costVal(7) = Mid(variabel, arrX(6) + 1, arrX(7) - arrX(6) - 1)
                    costVal(8) = Mid(variabel, arrX(7) + 1, arrX(8) - arrX(7) - 1)
                    costVal(9) = Mid(variabel, arrX(8) + 1, arrX(9) - arrX(8) - 1)
                    costVal(10) = Mid(variabel, arrX(9) + 1, arrX(10) - arrX(9) - 1)

                    ' The last field runs from the final comma to the end of the string.
                    costVal(11) = Mid(variabel, arrX(10) + 1, lenArr - arrX(10))
                    Vari_Name = ""


                    'If For other Than Variable that in quotation is called Printpurpose "HT_OPDNO,3,'OPDNO :',25,5,1,0,0,0,0,5,'Arial',B,Green,0"
                    If InStr(1, costVal(3), "'") = 0 Then
                        'If Variable that denots real data variable is called 'HT_PATNAME,6,Name ,1,1,1,1,1,1,1,3,'Arial',B,Green,0' 

                        Vari_Name = Trim(costVal(3))
                        ' A bracketed form "[NAME.len]" splits into a name and a length:
                        ' "[HT_PATNAME.20]" gives Vari_Name "HT_PATNAME" and Vari_Length "20".
                        If InStr(1, Vari_Name, "[") <> 0 Then
                            Vari_Length = Mid(Split(Vari_Name, ".")(1), 1, Len(Split(Vari_Name, ".")(1)) - 1)
                            Vari_Name = Mid(Vari_Name, 2, InStr(1, Vari_Name, ".") - 2)

                        End If

                        ' Rebuilds the variable dictionary unless comptype is "ELECTRIC SERVICE";
                        ' the watermark text is then whatever Print_Text holds.
                        If comptype <> "ELECTRIC SERVICE" Then
                            _get_Variables_value_OPD_IPD_Voucher()
                        End If
                        printText = Print_Text
                    Else
                        ' Quoted literal text: the surrounding quote characters are removed.
                        printText = Mid(Trim(costVal(3)), 2, Len(Trim(costVal(3))) - 2)
                    End If
                    ' The string fields convert implicitly to numbers; a non-numeric value raises
                    ' an error and ends in the WaterMark syntax message.
                    x1 = costVal(0)

                    y1 = costVal(1)
                    pagewidth = costVal(2)
                    FntName = costVal(4)
                    FntSize = costVal(5)
                    FntStyle = costVal(6)
                    FntBold = costVal(7)
                    ' Style codes: 0 regular, 1 bold, 3 italic, 4 underline; any other value,
                    ' including 2, gives strikeout. Sizes are in points.
                    print_Font = New Font(FntName, FntSize,
                                  IIf(FntStyle = 0, FontStyle.Regular,
                                      IIf(FntStyle = 1, FontStyle.Bold,
                                          IIf(FntStyle = 3, FontStyle.Italic,
                                              IIf(FntStyle = 4, FontStyle.Underline, FontStyle.Strikeout)))), GraphicsUnit.Point)
                    SizeOfPrintString = New SizeF(e.Graphics.MeasureString(printText, print_Font))
                    ' FntBold is reused as an alignment offset. 1 right-aligns and 2 centres
                    ' within the width: with width 300 and measured text width 120, right gives
                    ' 180 and centre gives 90. Any other value gives 0.
                    If FntBold = 1 Then
                        FntBold = pagewidth - SizeOfPrintString.Width
                    ElseIf FntBold = 2 Then
                        FntBold = (pagewidth - SizeOfPrintString.Width) / 2.0F
                    Else
                        FntBold = 0
                    End If
                    R = costVal(8)
                    G = costVal(9)
                    B = costVal(10)
                    ' RGB packs the three components into an OLE colour value, and FromOle
                    ' converts it back into a Color for the brush.
                    myBrush = New SolidBrush(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))))
                    ' The origin moves to x1 plus the left margin horizontally and to field 2
                    ' vertically, then rotates by field 11 in degrees; the text is drawn at the
                    ' new origin, so it rotates about that point.
                    e.Graphics.TranslateTransform(x1 + lmx, pagewidth)
                    e.Graphics.RotateTransform(costVal(11))
                    e.Graphics.DrawString(printText, print_Font, myBrush, 0, 0)
                    ' Resetting the transform keeps the rotation from affecting every later
                    ' drawing call on this page.
                    e.Graphics.ResetTransform()
                    ' Copies are drawn at the horizontal offset, the vertical offset, and both
                    ' together, giving up to four watermarks per sheet.
                    If dupRX > 0 Then
                        e.Graphics.TranslateTransform((x1 + lmx) + dupRX, pagewidth)
                        e.Graphics.RotateTransform(costVal(11))
                        e.Graphics.DrawString(printText, print_Font, myBrush, 0, 0)
                        e.Graphics.ResetTransform()
                    End If
                    If dupRY > 0 Then
                        e.Graphics.TranslateTransform(0, pagewidth + dupRY)
                        e.Graphics.RotateTransform(costVal(11))
                        e.Graphics.DrawString(printText, print_Font, myBrush, x1, 0)
                        e.Graphics.ResetTransform()
                        If dupRX > 0 Then
                            e.Graphics.TranslateTransform(x1 + lmx, pagewidth)
                            e.Graphics.RotateTransform(costVal(11))
                            e.Graphics.DrawString(printText, print_Font, myBrush, 0, dupRY)
                            e.Graphics.ResetTransform()
                        End If
                    End If

' Target for skipped rows; the For Each then moves to the next watermark row.
next1:
                Next
            Catch ex As Exception
                ' One Try wraps the whole loop, so the first bad row also stops every later
                ' watermark row on this page.
                MsgBox("Syntax is wrong in WaterMark command")
            End Try
            Try
                ' DrawPicture rows are stripped of the 12-character prefix "DrawPicture(" and the
                ' closing bracket.
                For Each rdt As DataRow In fdt.Select("Field like '%DrawPicture%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='" & pagex & "'", "sno")
                    ' The IIF result is not checked for emptiness here: an empty branch makes Mid
                    ' receive a negative length, which raises an error and ends the picture loop
                    ' with its syntax message.
                    If InStr(rdt("field"), "IIF(") > 0 Then
                        variabel = _IF_Condition_PrintText(rdt("field"), rdt("frmhead"))
                        variabel = Mid(variabel, 13, Len(variabel) - 13)
                    Else
                        variabel = Mid(rdt("Field").ToString, 13, Len(rdt("Field").ToString) - 13)
                    End If

                    If variabel = "" Then : GoTo next2 : End If
                    Dim myFile As System.Drawing.Image
                    ' Exactly ten comma-separated fields are needed: x, y, width, height, image
                    ' file, border width, background flag, and R, G, B. Fewer fields raise an
                    ' index error.
                    For j = 0 To 9
                        costVal(j) = Split(variabel, ",")(j)
                    Next j
                    x1 = costVal(0)
                    y1 = costVal(1)
                    x2 = costVal(2)
                    y2 = costVal(3)
                    ' The image file is read from the reports folder under the application
                    ' directory on every page render; a missing file stops the remaining pictures
                    ' on this page.
                    myFile = System.Drawing.Image.FromFile(My.Application.Info.DirectoryPath & "\reports\" & costVal(4))
                    LineSize = costVal(5)
                    picBack = costVal(6)
                    R = costVal(7)
                    G = costVal(8)
                    B = costVal(9)
                    ' One colour serves both the border pen and the background brush.
                    myPen = New Pen(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))), LineSize)
                    myBrush = New SolidBrush(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))))
                    If LineSize > 0 Then
                        ' The border starts 5 units left of and above the picture and is 5 units
                        ' larger, so its right and bottom edges line up with the picture's edges.
                        e.Graphics.DrawRectangle(myPen, x1 + lmx - 5, y1 + tmx - 5, x2 + 5, y2 + 5)
                    End If
                    If picBack = 1 Then
                        e.Graphics.FillRectangle(myBrush, x1 + lmx, y1 + tmx, x2, y2)
                    End If
                    e.Graphics.DrawImage(myFile, x1 + lmx, y1 + tmx, x2, y2)
                    ' The copies are placed from x1 plus dupRX and y1 plus dupRY, narrowed to
                    ' Short, and the margin is not added to the shifted coordinate on these paths.
                    If dupRX > 0 Then
                        If LineSize > 0 Then
                            e.Graphics.DrawRectangle(myPen, CShort((x1 + dupRX)) - 5, y1 + tmx - 5, x2 + 5, y2 + 5)
                        End If
                        If picBack = 1 Then
                            e.Graphics.FillRectangle(myBrush, CShort((x1 + dupRX)), y1 + tmx, x2, y2)
                        End If
                        e.Graphics.DrawImage(myFile, CShort((x1 + dupRX)), y1 + tmx, x2, y2)
                    End If
                    If dupRY > 0 Then
                        If LineSize > 0 Then
                            e.Graphics.DrawRectangle(myPen, x1 + lmx - 5, CShort((y1 + dupRY)) - 5, x2 + 5, y2 + 5)
                        End If
                        If picBack = 1 Then
                            e.Graphics.FillRectangle(myBrush, x1 + lmx, CShort((y1 + dupRY)), x2, y2)
                        End If
                        e.Graphics.DrawImage(myFile, x1 + lmx, CShort((y1 + dupRY)), x2, y2)
                        If dupRX > 0 Then
                            If LineSize > 0 Then
                                e.Graphics.DrawRectangle(myPen, CShort((x1 + dupRX)) - 5, CShort((y1 + dupRY)) - 5, x2 + 5, y2 + 5)
                            End If
                            If picBack = 1 Then
                                e.Graphics.FillRectangle(myBrush, CShort((x1 + dupRX)), CShort((y1 + dupRY)), x2, y2)
                            End If
                            e.Graphics.DrawImage(myFile, CShort((x1 + dupRX)), CShort((y1 + dupRY)), x2, y2)
                        End If
                    End If
next2:
                Next

            Catch ex As Exception
                MsgBox("Syntax is wrong in DrawPicture command")
            End Try
            Try
                ' PaintBox rows drop the 9-character prefix "PaintBox(" and the closing bracket,
                ' leaving eight fields.
                For Each rdt As DataRow In fdt.Select("Field like '%PaintBox%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='" & pagex & "'", "sno")
                    If InStr(rdt("field"), "IIF(") > 0 Then
                        variabel = _IF_Condition_PrintText(rdt("field"), rdt("frmhead"))
                        variabel = Mid(variabel, 10, Len(variabel) - 10)
                    Else
                        variabel = Mid(rdt("Field").ToString, 10, Len(rdt("Field").ToString) - 10)
                    End If

                    If variabel = "" Then : GoTo next3 : End If
                    ' Fields: x, y, width, height, line size, R, G, B. Each string converts to
                    ' Integer, and a non-numeric value raises an error that stops this loop.
                    For j = 0 To 7
                        DrawVal(j) = Split(variabel, ",")(j)
                    Next j
                    x1 = DrawVal(0)
                    y1 = DrawVal(1)
                    x2 = DrawVal(2)
                    y2 = DrawVal(3)
                    LineSize = DrawVal(4)
                    R = DrawVal(5)
                    G = DrawVal(6)
                    B = DrawVal(7)
                    myBrush = New SolidBrush(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))))

                    ' Fields 2 and 3 are a width and a height, not a second corner: "10,20,100,50"
                    ' fills a 100 by 50 area starting at x 10 and y 20 plus the margins.
                    e.Graphics.FillRectangle(myBrush, x1 + lmx, y1 + tmx, x2, y2)
                    If dupRX > 0 Then
                        e.Graphics.FillRectangle(myBrush, CShort(x1 + dupRX), y1 + tmx, x2, y2)
                    End If
                    If dupRY > 0 Then
                        e.Graphics.FillRectangle(myBrush, x1 + lmx, CShort((y1 + dupRY)), x2, y2)
                        If dupRX > 0 Then
                            e.Graphics.FillRectangle(myBrush, CShort(x1 + dupRX), CShort((y1 + dupRY)), x2, y2)
                        End If
                    End If
next3:
                Next
            Catch ex As Exception
                MsgBox("Syntax is wrong in PaintBox command")
            End Try
            Try
                ' DrawBox rows drop the 8-character prefix "DrawBox(" and the closing bracket;
                ' this has the same eight-field layout as PaintBox.
                For Each rdt As DataRow In fdt.Select("Field like '%DrawBox%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='" & pagex & "'", "sno")

                    If InStr(rdt("field"), "IIF(") > 0 Then
                        variabel = _IF_Condition_PrintText(rdt("field"), rdt("frmhead"))
                        variabel = Mid(variabel, 9, Len(variabel) - 9)
                    Else
                        variabel = Mid(Trim(rdt("Field").ToString), 9, Len(Trim(rdt("Field").ToString)) - 9)
                    End If

                    If variabel = "" Then : GoTo next4 : End If
                    For j = 0 To 7
                        DrawVal(j) = Split(variabel, ",")(j)
                    Next j
                    x1 = DrawVal(0)
                    y1 = DrawVal(1)
                    x2 = DrawVal(2)
                    y2 = DrawVal(3)
                    ' maxX takes the first box's x1 and afterwards any smaller x1, so it ends as
                    ' the leftmost box edge. For boxes at x 40 and then 20, it becomes 40 and then
                    ' 20.
                    If maxX > x1 Then
                        maxX = x1
                    ElseIf maxX = 0 Then
                        maxX = x1
                    End If
                    ' Only a negative top edge changes minY from its starting value of 0.
                    If minY > y1 Then
                        minY = y1
                    End If
                    ' minX keeps the largest width and maxY keeps the largest height; both feed
                    ' the cancel-stamp sizing below.
                    If minX < x2 Then
                        minX = x2
                    End If
                    If maxY < y2 Then
                        maxY = y2
                    End If
                    LineSize = DrawVal(4)
                    R = DrawVal(5)
                    G = DrawVal(6)
                    B = DrawVal(7)
                    myPen = New Pen(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))), LineSize)
                    e.Graphics.DrawRectangle(myPen, x1 + lmx, y1 + tmx, x2, y2)
                    If dupRX > 0 Then
                        e.Graphics.DrawRectangle(myPen, CShort(x1 + dupRX), y1 + tmx, x2, y2)
                    End If
                    If dupRY > 0 Then
                        e.Graphics.DrawRectangle(myPen, x1 + lmx, CShort((y1 + dupRY)), x2, y2)
                        If dupRX > 0 Then
                            e.Graphics.DrawRectangle(myPen, CShort(x1 + dupRX), CShort((y1 + dupRY)), x2, y2)
                        End If
                    End If
next4:
                Next
            Catch ex As Exception
                MsgBox("Syntax is wrong in DrawBox command")
            End Try
            Try
                ' DrawLine rows drop the 9-character prefix "DrawLine(" and the closing bracket.
                ' Unlike boxes, fields 2 and 3 here are the second end point.
                For Each rdt As DataRow In fdt.Select("Field like '%DrawLine%' AND SUBSTRING(field,1,2)<>'**' and FRMhead='" & pagex & "'", "sno")
                    If InStr(rdt("field"), "IIF(") > 0 Then
                        variabel = _IF_Condition_PrintText(rdt("field"), rdt("frmhead"))
                        variabel = Mid(variabel, 10, Len(variabel) - 10)
                    Else
                        variabel = Mid(rdt("Field").ToString, 10, Len(rdt("Field").ToString) - 10)
                    End If

                    If variabel = "" Then : GoTo next5 : End If
                    Dim FromPoint As Point
                    Dim ToPoint As Point
                    For j = 0 To 7
                        DrawVal(j) = Split(variabel, ",")(j)
                    Next j
                    x1 = DrawVal(0)
                    y1 = DrawVal(1)
                    x2 = DrawVal(2)
                    y2 = DrawVal(3)
                    LineSize = DrawVal(4)
                    R = DrawVal(5)
                    G = DrawVal(6)
                    B = DrawVal(7)
                    myPen = New Pen(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))), LineSize)
                    ' The line runs from (x2,y2) to (x1,y1), both shifted by the margins. Swapping
                    ' the ends makes no visible difference.
                    FromPoint = New Point(x2 + lmx, y2 + tmx)
                    ToPoint = New Point(x1 + lmx, y1 + tmx)
                    e.Graphics.DrawLine(myPen, FromPoint, ToPoint)
                    If dupRX > 0 Then
                        FromPoint = New Point(CShort(x2 + dupRX), y2 + tmx)
                        ToPoint = New Point(CShort(x1 + dupRX), y1 + tmx)

                        e.Graphics.DrawLine(myPen, FromPoint, ToPoint)
                    End If
                    If dupRY > 0 Then
                        FromPoint = New Point(x2 + lmx, CShort((y2 + dupRY)))
                        ToPoint = New Point(x1 + lmx, CShort((y1 + dupRY)))
                        e.Graphics.DrawLine(myPen, FromPoint, ToPoint)
                        If dupRX > 0 Then
                            FromPoint = New Point(CShort(x2 + dupRX), CShort((y2 + dupRY)))
                            ToPoint = New Point(CShort(x1 + dupRX), CShort((y1 + dupRY)))
                            e.Graphics.DrawLine(myPen, FromPoint, ToPoint)
                        End If
                    End If
next5:
                Next
            Catch ex As Exception
                MsgBox("Syntax is wrong in DrawLine command")
            End Try
            Try
                ' The cancel stamp only prints when isCancel holds text, and it is sized from the
                ' box extents gathered above.
                If isCancel IsNot Nothing Then
                    If isCancel.Length > 0 Then
                        printText = isCancel
                        ' The width value is only used by the centring calculation below; the
                        ' drawing position comes from the box extents instead.
                        pagewidth = 500
                        FntName = "Arial"
                        Dim rotateval As Integer = -60
                        FntSize = 80
                        ' Size and angle depend on maxY (largest box height) and minX (largest box
                        ' width). Height 500 and width 250 gives 30 points at -60 degrees; height
                        ' 500 and width 600 gives 70 at -40; height 700 and width 400 gives 60;
                        ' height 1000 and width 700 gives 120. Anything else keeps 80 at -60.
                        If maxY < 600 And minX < 300 Then
                            FntSize = 30
                            rotateval = -60
                        ElseIf maxY < 600 And minX > 500 Then
                            FntSize = 70
                            rotateval = -40
                        ElseIf maxY < 750 And minX < 500 Then
                            FntSize = 60
                            rotateval = -60
                        ElseIf maxY < 1250 And minX < 800 Then
                            FntSize = 120
                            rotateval = -60
                        End If
                        ' Always bold with centre alignment, computed with the same offset rule as
                        ' the text commands.
                        FntStyle = 1
                        FntBold = 2
                        print_Font = New Font(FntName, FntSize, IIf(FntStyle = 0, FontStyle.Regular, IIf(FntStyle = 1, FontStyle.Bold, IIf(FntStyle = 3, FontStyle.Italic, IIf(FntStyle = 4, FontStyle.Underline, FontStyle.Strikeout)))), GraphicsUnit.Point)
                        SizeOfPrintString = New SizeF(e.Graphics.MeasureString(printText, print_Font))

                        If FntBold = 1 Then
                            FntBold = pagewidth - SizeOfPrintString.Width
                        ElseIf FntBold = 2 Then
                            FntBold = (pagewidth - SizeOfPrintString.Width) / 2.0F
                        Else
                            FntBold = 0
                        End If

                        ' Light grey, so the stamp stays behind the readable content visually.
                        R = 200
                        G = 200
                        B = 200
                        myBrush = New SolidBrush(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))))

                        Dim FromPoint As Point

                        FromPoint = New Point(x1, y1)

                        ' The origin is the leftmost box edge plus the margin, at a height equal
                        ' to the largest box height. A negative angle turns the text
                        ' counter-clockwise, so it rises to the right.
                        e.Graphics.TranslateTransform((maxX + lmx), maxY)
                        e.Graphics.RotateTransform(rotateval)
                        ' Copies at the duplicate offsets follow the same transform, translate,
                        ' draw and reset order.
                        e.Graphics.DrawString(printText, print_Font, myBrush, 0, 0)
                        e.Graphics.ResetTransform()

                        If dupRX > 0 Then
                            e.Graphics.TranslateTransform((maxX + dupRX), maxY)
                            e.Graphics.RotateTransform(rotateval)
                            e.Graphics.DrawString(printText, print_Font, myBrush, 0, 0)
                            e.Graphics.ResetTransform()
                        End If

                        If dupRY > 0 Then
                            e.Graphics.TranslateTransform((maxX + lmx), maxY + dupRY)
                            e.Graphics.RotateTransform(rotateval)
                            e.Graphics.DrawString(printText, print_Font, myBrush, 0, 0)
                            e.Graphics.ResetTransform()
                            If dupRX > 0 Then
                                e.Graphics.TranslateTransform((maxX + dupRX), maxY + dupRY)
                                e.Graphics.RotateTransform(rotateval)
                                e.Graphics.DrawString(printText, print_Font, myBrush, 0, 0)
                                e.Graphics.ResetTransform()
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
                MsgBox("Syntax is wrong in DrawText command")
            End Try
            Try
                ' DrawText rows drop the 9-character prefix "DrawText(" and the closing bracket.
                ' Unlike WaterMark, there is no rotation field.
                For Each rdt As DataRow In fdt.Select("Field like '%DrawText%' AND SUBSTRING(field,1,2)<>'**' AND FRMhead='" & pagex & "'", "sno")
                    If InStr(rdt("field"), "IIF") > 0 Then
                        variabel = _IF_Condition_PrintText(rdt("field"), rdt("frmhead"))
                        If variabel.Length > 0 Then
                            variabel = Mid(variabel, 10, Len(variabel) - 10)
                        End If
                    Else
                        variabel = Mid(rdt("Field").ToString.Trim, 10, rdt("Field").ToString.Trim.Length - 10)
                    End If

                    If variabel = "" Then : GoTo next6 : End If
                    ' Ten comma positions are collected: the first three from the left and the
                    ' last seven from the right, giving 11 fields. Field 3 can therefore contain
                    ' commas, as in "'Total, net'".
                    Dim arrX As Integer() = New Integer(9) {}

                    Dim lenArr As Integer = Len(variabel)
                    Dim k As Integer = 0
                    Dim LabelPOS As Point
                    For j = 1 To lenArr
                        If Mid(variabel, j, 1) = "," Then
                            arrX(k) = j
                            k += 1
                        End If
                        If k = 3 Then
                            Exit For
                        End If
                    Next
                    ' Right scan fills arrX(9) down to arrX(3); too few commas drives it to Mid at
                    ' position 0, which raises the DrawText syntax message.
                    k = 9
                    For j = lenArr To 0 Step -1
                        If Mid(variabel, j, 1) = "," Then
                            arrX(k) = j
                            k = k - 1
                        End If
                        If k < 3 Then
                            Exit For
                        End If
                    Next j
                    ' Fields: 0 x, 1 y, 2 alignment width, 3 text or variable, 4 quoted font, 5
                    ' size, 6 style, 7 alignment, 8 to 10 RGB.
                    costVal(0) = Mid(variabel, 1, arrX(0) - 1)
                    costVal(1) = Mid(variabel, arrX(0) + 1, arrX(1) - arrX(0) - 1)
                    costVal(2) = Mid(variabel, arrX(1) + 1, arrX(2) - arrX(1) - 1)
                    costVal(3) = Mid(variabel, arrX(2) + 1, arrX(3) - arrX(2) - 1)
                    costVal(4) = Mid(variabel, arrX(3) + 1, arrX(4) - arrX(3) - 1)
                    costVal(4) = Split(costVal(4), "'")(1)
                    costVal(5) = Mid(variabel, arrX(4) + 1, arrX(5) - arrX(4) - 1)
                    costVal(6) = Mid(variabel, arrX(5) + 1, arrX(6) - arrX(5) - 1)
                    costVal(7) = Mid(variabel, arrX(6) + 1, arrX(7) - arrX(6) - 1)
                    costVal(8) = Mid(variabel, arrX(7) + 1, arrX(8) - arrX(7) - 1)
                    costVal(9) = Mid(variabel, arrX(8) + 1, arrX(9) - arrX(8) - 1)
                    ' The last field runs from the final comma to the end of the string.
                    costVal(10) = Mid(variabel, arrX(9) + 1, lenArr - arrX(9))

                    ' Cleared so a quoted literal row never matches the BH_HEADNEXT checks that
                    ' follow, using a name left over from a previous row.
                    Vari_Name = ""
                    'If For other Than Variable that in quotation is called Printpurpose "HT_OPDNO,3,'OPDNO :',25,5,1,0,0,0,0,5,'Arial',B,Green,0"


                    'If Variable that denots real data variable is called 'HT_PATNAME,6,Name ,1,1,1,1,1,1,1,3,'Arial',B,Green,0' 
                    If InStr(1, costVal(3), "'") = 0 Then
                        ' An unquoted field 3 names a variable, optionally wrapped as "[NAME.len]"
                        ' or "[NAME.len.dec]".
                        Vari_Name = Trim(costVal(3))
                        Dim newVari As String
                        ' A "$" marks an amount to print in words; the looked-up value is passed
                        ' through AmountinWords below.
                        If InStr(1, Vari_Name, "$") <> 0 Then
                            newVari = "yes"
                        Else
                            newVari = "no"
                        End If
                        ' The loop counts the dots by jumping d to each dot it finds.
                        ' "[BH_GTOTAL.12.2]" has two dots, which gives Vari_Length "12", Vari_Deci
                        ' "2" and Vari_Name "BH_GTOTAL". "[HT_CITY.15]" has one dot, which gives a
                        ' length of 15.
                        If InStr(1, Vari_Name, "[") <> 0 Then
                            Dim s As Integer = 0
                            For d = 1 To Len(Vari_Name)
                                If InStr(d, Vari_Name, ".") <> 0 Then
                                    s = s + 1
                                    d = InStr(d, Vari_Name, ".")
                                End If
                            Next d
                            If s = 2 Then
                                Vari_Length = Split(Vari_Name, ".")(1)
                                Vari_Deci = Mid(Split(Vari_Name, ".")(2), 1, Len(Split(Vari_Name, ".")(2)) - 1)
                                Vari_Name = Mid(Vari_Name, 2, InStr(1, Vari_Name, ".") - 2)
                            Else

                                Vari_Length = Mid(Split(Vari_Name, ".")(1), 1, Len(Split(Vari_Name, ".")(1)) - 1)
                                Vari_Name = Mid(Vari_Name, 2, InStr(1, Vari_Name, ".") - 2)
                            End If

                            s = 0
                        End If
                        ' BH_HEADNEXT prints a different copy heading in each duplicate: HoriHead1
                        ' for the primary copy, HoriHead2 for the horizontal copy, VertHead1 for
                        ' the vertical copy, and VertHead2 for the diagonal copy.
                        If Vari_Name = "BH_HEADNEXT" Then
                            printText = ftp_DupliHoriHead1
                        Else
                            ' The leading "$" is dropped only when comptype is not "ELECTRIC
                            ' SERVICE". "$HT_AMOUNT" becomes "HT_AMOUNT" before the lookup.
                            If comptype <> "ELECTRIC SERVICE" Then
                                If newVari = "yes" Then
                                    Vari_Name = Mid(Vari_Name, 2, Len(Vari_Name))
                                End If
                            End If
                            printText = get_Design_Varibale(Vari_Name)
                            ' The looked-up value is converted with Val before AmountinWords, so
                            ' any non-numeric text becomes 0.
                            If newVari = "yes" Then
                                printText = AmountinWords(Val(printText))
                                newVari = "no"
                            End If
                        End If
                    Else
                        printText = Mid(Trim(costVal(3)), 2, Len(Trim(costVal(3))) - 2)
                    End If
                    ' The string fields convert implicitly; a non-numeric coordinate raises an
                    ' error and stops the remaining DrawText rows.
                    x1 = costVal(0)

                    y1 = costVal(1)
                    pagewidth = costVal(2)
                    FntName = costVal(4)
                    FntSize = costVal(5)
                    FntStyle = costVal(6)
                    FntBold = costVal(7)
                    print_Font = New Font(FntName, FntSize,
                                  IIf(FntStyle = 0, FontStyle.Regular,
                                      IIf(FntStyle = 1, FontStyle.Bold,
                                          IIf(FntStyle = 3, FontStyle.Italic,
                                              IIf(FntStyle = 4, FontStyle.Underline, FontStyle.Strikeout)))), GraphicsUnit.Point)
                    SizeOfPrintString = New SizeF(e.Graphics.MeasureString(printText, print_Font))
                    If FntBold = 1 Then
                        FntBold = pagewidth - SizeOfPrintString.Width
                    ElseIf FntBold = 2 Then
                        FntBold = (pagewidth - SizeOfPrintString.Width) / 2.0F
                    Else
                        FntBold = 0
                    End If
                    ' Colour fields 8 to 10 become a solid brush through RGB and FromOle, as with
                    ' the other commands.
                    R = costVal(8)
                    G = costVal(9)
                    B = costVal(10)
                    myBrush = New SolidBrush(ColorTranslator.FromOle(RGB(Val(R), Val(G), Val(B))))

                    ' The alignment offset is added to x. With x 50, margin 20, width 300,
                    ' measured text width 120 and centre alignment, the offset is 90 and the text
                    ' starts at 160.
                    LabelPOS = New Point(x1 + lmx + FntBold, y1 + tmx)
                    e.Graphics.DrawString(printText, print_Font, myBrush, LabelPOS)

                    If dupRX > 0 Then
                        If Vari_Name = "BH_HEADNEXT" Then
                            printText = ftp_DupliHoriHead2.Trim
                            SizeOfPrintString = New SizeF(e.Graphics.MeasureString(printText, print_Font))
                            ' costVal(7) is read again because FntBold now holds an offset, not
                            ' the alignment code; each copy's heading is measured again since its
                            ' text differs.
                            If costVal(7) = 1 Then
                                FntBold = pagewidth - SizeOfPrintString.Width
                            ElseIf costVal(7) = 2 Then
                                FntBold = (pagewidth - SizeOfPrintString.Width) / 2.0F
                            Else
                                FntBold = 0
                            End If
                        End If
                        LabelPOS = New Point(CShort(x1 + dupRX) + FntBold, y1 + tmx)
                        e.Graphics.DrawString(printText, print_Font, myBrush, LabelPOS)
                    End If
                    ' The vertical copy keeps x1 plus the margin but places y at y1 plus dupRY,
                    ' without the top margin.
                    If dupRY > 0 Then ' vertical line
                        If Vari_Name = "BH_HEADNEXT" Then
                            printText = ftp_DupliVertHead1.Trim
                            SizeOfPrintString = New SizeF(e.Graphics.MeasureString(printText, print_Font))
                            If costVal(7) = 1 Then
                                FntBold = pagewidth - SizeOfPrintString.Width
                            ElseIf costVal(7) = 2 Then
                                FntBold = (pagewidth - SizeOfPrintString.Width) / 2.0F
                            Else
                                FntBold = 0
                            End If
                        End If

                        LabelPOS = New Point(x1 + lmx + FntBold, CShort(y1 + dupRY))
                        e.Graphics.DrawString(printText, print_Font, myBrush, LabelPOS)
                        If dupRX > 0 Then
                            If Vari_Name = "BH_HEADNEXT" Then
                                printText = ftp_DupliVertHead2.Trim
                                SizeOfPrintString = New SizeF(e.Graphics.MeasureString(printText, print_Font))
                                If costVal(7) = 1 Then
                                    FntBold = pagewidth - SizeOfPrintString.Width
                                ElseIf costVal(7) = 2 Then
                                    FntBold = (pagewidth - SizeOfPrintString.Width) / 2.0F
                                Else
                                    FntBold = 0
                                End If
                            End If

                            LabelPOS = New Point(CShort(x1 + dupRX) + FntBold, CShort(y1 + dupRY))
                            e.Graphics.DrawString(printText, print_Font, myBrush, LabelPOS)
                        End If
                    End If
next6:
                Next
            Catch ex As Exception
                MsgBox("Syntax is wrong in DrawText command")
            End Try
            ' Look-ahead: the first label after the current page, up to "I. PAGE 8", that has any
            ' layout row becomes the next page. If rows exist for pages 1 and 3, after page 1 the
            ' label "C. PAGE 2" is empty, "D. PAGE 3" matches, PageNo becomes 3 and noOfPage grows
            ' by one.
            Dim emptyExist As Integer = 0
            ' Pages beyond 8 are never looked for, so rows labelled for them never print.
            For R1 As Integer = PageNo + 1 To 8
                Dim pagex2 As String = Chr(Asc("A") + R1) & ". PAGE " & R1

                Dim rows As DataRow() = fdt.Select("FRMhead='" & pagex2 & "'")
                Dim i As Integer = 0
                ' The While body runs at most once: a non-empty label is enough, and Exit While
                ' leaves immediately.
                While i < rows.Length
                    Dim dr As DataRow = rows(i)
                    noOfPage = noOfPage + 1
                    PageNo = R1
                    emptyExist = 1
                    Exit While
                End While

                If emptyExist = 1 Then
                    Exit For
                End If
            Next
            ' Requesting another page makes the print system call this handler again with the
            ' updated PageNo.
            If emptyExist = 1 Then
                e.HasMorePages = True
            Else
                ' On the last page, the preview form's total and its "n Of total" label are
                ' updated. PageNo is left at the last page drawn; within this module, only
                ' OpdIpd_Receipt_Pres sets it back to 1.
                e.HasMorePages = False
                PrintPriviewForm.totalPage = noOfPage
                PrintPriviewForm.txtPageno.Text = (Val(PrintPriviewForm.PrintPreviewControl1.StartPage) + 1) & " Of " & noOfPage
            End If
        Catch ex As Exception
            ' variabel still holds the last command text processed, which helps find the offending
            ' layout row.
            MsgBox("Error at line " & variabel)
        End Try
    End Sub
    ''' <summary>
    ''' Returns the cname of the first case row with this id, or an empty string when none matches.
    ''' There is no Try here, so a database error propagates to the caller.
    ''' </summary>
    Public Function GetName_Gcase(id As Double) As String
        Dim D_con1 As New OleDbConnection
        D_con1.ConnectionString = connectionString
        D_con1.Open()
        ' Pulling Master data 
        Dim namex As String = String.Empty
        Dim SQLQuery As String = String.Empty
        ' Sorting by cname decides which name is returned if several rows share the id.
        SQLQuery = "select * from case where id=? order by cname"
        Dim da As New OleDbDataAdapter(SQLQuery, D_con1)
        da.SelectCommand.Parameters.AddWithValue("@id", id)
        Dim dt As New DataSet
        da.Fill(dt, "cons")

        D_con1.Close()
        ' An empty result leaves namex as the empty string it was initialised with.
        If dt.Tables("cons").Rows.Count > 0 Then
            namex = dt.Tables("cons").Rows(0)("cname").ToString
        End If
        Return namex
    End Function
    ''' <summary>
    ''' Builds the placeholder dictionary from company fields, the page number, the copy name and
    ''' row 0 of myDtVch. Creating a new dictionary first means Add never meets a duplicate key from
    ''' an earlier call. If a step fails, a message is shown and only the keys added before that
    ''' point remain.
    ''' </summary>
    Private Sub _get_Variables_value_OPD_IPD_Voucher()

        Try
            Dim VR_Valu As String = String.Empty
            Dim DR As DataRow
            DR = myDtVch.Rows(0)

            ' Replacing the dictionary discards every value from the previous voucher or page.
            variAble = New Dictionary(Of String, String)

            variAble.Add("COMPNAME", compname)
            variAble.Add("COMPADD1", companyadd)
            variAble.Add("COMPADD2", companyAdd1)
            variAble.Add("COMPADDALL", Trim(companyadd) & " " & Trim(companyAdd1))
            variAble.Add("COMPTIN", comptin)
            variAble.Add("COMPPHONE", compphon)
            variAble.Add("COMPEMAIL", compemail)
            variAble.Add("COMPWEB", compweb)
            variAble.Add("COMPJURI", compjuri)
            ' The page number is captured as a value at build time; it does not track later
            ' changes to PageNo.
            variAble.Add("PAGENO", PageNo)

            ' Copy 1, 2 or 3 uses the matching name, 4 or more uses the fourth name, and 0 or a
            ' negative value falls back to the first name.
            If printCopiesNo = 1 Then
                variAble.Add("COPYNAME", ftp_CopyName1)
            ElseIf printCopiesNo = 2 Then
                variAble.Add("COPYNAME", ftp_CopyName2)
            ElseIf printCopiesNo = 3 Then
                variAble.Add("COPYNAME", ftp_CopyName3)
            ElseIf printCopiesNo >= 4 Then
                variAble.Add("COPYNAME", ftp_CopyName4)
            Else
                variAble.Add("COPYNAME", ftp_CopyName1)
            End If
            ' Concatenating String.Empty turns a database NULL into an empty string instead of
            ' failing.
            variAble.Add("HT_OPDNO", DR("OPDNO") & String.Empty)
            ' Wrapped separately so that a visit row without an IPDNO column, whose lookup by name
            ' raises an error, still lets the remaining keys be added.
            Try
                variAble.Add("HT_IPDNO", DR("IPDNO") & String.Empty)
            Catch ex As Exception
            End Try
            variAble.Add("HT_UHID", DR("UHID") & String.Empty)
            variAble.Add("HT_DAILY", DR("Daily") & String.Empty)
            variAble.Add("HT_DATE", DR("EDATE") & String.Empty)
            variAble.Add("HT_TIME", DR("ETIME") & String.Empty)
            variAble.Add("HT_OLDPAT", DR("OLDP") & String.Empty)
            variAble.Add("HT_CASUALTY", DR("CASUALTY") & String.Empty)
            variAble.Add("HT_CASE", DR("GCASE") & String.Empty)
            variAble.Add("HT_PATPRE", DR("PPRE") & String.Empty)
            variAble.Add("HT_PATNAME", DR("PNAME") & String.Empty)
            variAble.Add("HT_PATDOB", DR("DOB") & String.Empty)
            variAble.Add("HT_PATAGE", DR("AGE") & String.Empty)
            variAble.Add("HT_PATAGETYPE", DR("AGETYPE") & String.Empty)
            variAble.Add("HT_PATSEX", DR("SEX"))
            variAble.Add("HT_PATMARRY", DR("MARRIED"))
            variAble.Add("HT_GPRE", DR("GPRE") & String.Empty)
            variAble.Add("HT_GNAME", DR("gname") & String.Empty)
            variAble.Add("HT_ADDRESS", DR("ADDRESS") & String.Empty)
            variAble.Add("HT_CITY", DR("CITY") & String.Empty)
            variAble.Add("HT_MOBILE", DR("MOBILE") & String.Empty)
            variAble.Add("HT_PHONE", DR("PHONE") & String.Empty)
            variAble.Add("HT_EMAIL", DR("EMAIL") & String.Empty)
            ' Each name lookup opens its own connection and queries consultant by numeric code.
            variAble.Add("HT_DOCTNAME", Get_NameFrom_DOCTOR_REF(DR("DOCTCODE") & String.Empty, "DOCTOR"))
            variAble.Add("HT_REFNAME", Get_NameFrom_DOCTOR_REF(DR("REFCODE") & String.Empty, "REF"))
            variAble.Add("HT_AMOUNT", DR("AMOUNT") & String.Empty)
            variAble.Add("HT_TAX", DR("TAX") & String.Empty)
            variAble.Add("HT_PAYMODE", DR("PAYMODE") & String.Empty)
            variAble.Add("HT_CHEQUE", DR("CHEQUE") & String.Empty)
            variAble.Add("HT_ALERGIES", DR("ALG") & String.Empty)
            variAble.Add("HT_COMPLAINT", DR("COMPLAINT") & String.Empty)
            variAble.Add("HT_TYPE", DR("STATUS") & String.Empty)

        Catch ex As Exception
            ' The current Vari_Name is appended to the message, although it may belong to
            ' whichever command ran last.
            MsgBox("Some problems found in Variable at Getting Value" & Vari_Name)
        End Try
    End Sub
    ''' <summary>
    ''' Returns the consultant's cname for a code. Both "DOCTOR" and "REF" query the same table. Any
    ''' other tp leaves the SQL empty, so Fill raises an error to the caller. A non-numeric code
    ''' becomes 0 through Val, and no match gives an empty string.
    ''' </summary>
    Private Function Get_NameFrom_DOCTOR_REF(Code As String, tp As String) As String
        Dim NameCode As String = String.Empty
        Dim sqlTEXT As String = String.Empty
        Dim D_con1 As New OleDbConnection
        D_con1.ConnectionString = connectionString
        D_con1.Open()

        ' Both branches are identical, so doctors and referrers share one id space in consultant.
        If tp = "DOCTOR" Then
            sqlTEXT = "select cname from consultant where id=? "
        ElseIf tp = "REF" Then
            sqlTEXT = "select cname from consultant where id=? "
        End If
        Dim da As New OleDbDataAdapter(sqlTEXT, D_con1)
        ' Val reads leading digits only, so "12A" looks up id 12.
        da.SelectCommand.Parameters.AddWithValue("@id", Val(Code))
        Dim dt As New DataTable
        da.Fill(dt)
        D_con1.Close()
        If dt.Rows.Count > 0 Then
            NameCode = dt.Rows(0)("cname").ToString
        End If
        Return NameCode
    End Function
    ''' <summary>
    ''' Formats one placeholder for printing. Known date names use Vari_Length to choose a pattern;
    ''' total and outstanding names use Vari_Deci for decimals; everything else is cut to
    ''' Vari_Length characters. An unknown name raises KeyNotFoundException, which is caught and
    ''' reported, and the result is an empty string.
    ''' </summary>
    Private Function get_Design_Varibale(vari As String) As String
        Dim PROCESS_VAR As String = String.Empty
        Try

            ' Date names. A value that is not a date leaves the result empty rather than failing.
            If vari = "BH_DT" Or vari = "BH_OUTDATE" Or vari = "BH_OUTDEDATE" Or vari = "BH_ADJDATE" Or vari = "ST_FANNI" Then   ' Date Variable 

                ' Length 10 gives dd-MM-yyyy, 11 gives dd-MMM-yyyy, 8 gives dd-MM-yy, 6 gives
                ' dd-MMM, and 5 gives dd-MM; any other length falls back to dd-MM-yyyy.
                If IsDate(variAble(vari)) Then
                    If Vari_Length = 10 Then
                        PROCESS_VAR = Format(Convert.ToDateTime(variAble(vari)), "dd-MM-yyyy")
                    ElseIf Vari_Length = 11 Then
                        PROCESS_VAR = Format(Convert.ToDateTime(variAble(vari)), "dd-MMM-yyyy")
                    ElseIf Vari_Length = 8 Then
                        PROCESS_VAR = Format(Convert.ToDateTime(variAble(vari)), "dd-MM-yy")
                    ElseIf Vari_Length = 6 Then
                        PROCESS_VAR = Format(Convert.ToDateTime(variAble(vari)), "dd-MMM")
                    ElseIf Vari_Length = 5 Then
                        PROCESS_VAR = Format(Convert.ToDateTime(variAble(vari)), "dd-MM")
                    Else
                        PROCESS_VAR = Format(Convert.ToDateTime(variAble(vari)), "dd-MM-yyyy")
                    End If
                End If

            ElseIf vari = "BH_GTOTAL" Or Mid(vari, 1, 12) = "BH_OUTAMOUNT" Or Mid(vari, 1, 13) = "BH_OUTRECEIVE" Or Mid(vari, 1, 13) = "BH_OUTBALANCE" Or Mid(vari, 1, 14) = "BH_OUTOVERDAYS" Then
                'numerical and decimal variable
                If Vari_Deci > 0 Then
                    ' New String builds the decimal mask: Vari_Deci 2 gives "0.00", so 1234.5
                    ' prints as "1234.50".
                    PROCESS_VAR = Format(Val(variAble(vari)), "0." & New String("0"c, Vari_Deci))
                Else
                    ' Without decimals, Val's number is converted back to text as is, so 1234.5
                    ' stays "1234.5".
                    PROCESS_VAR = Val(variAble(vari))
                End If

            Else ' Others Text Variable 
                ' Text is cut from the left: "ABCDEFG" with Vari_Length 3 prints "ABC". A length
                ' of 0 prints the whole value.
                If Vari_Length > 0 Then
                    PROCESS_VAR = Left(variAble(vari), Vari_Length)
                Else
                    PROCESS_VAR = variAble(vari)
                End If
            End If

        Catch ex As Exception

            ' The failing name is appended to the message, and the method still returns whatever
            ' PROCESS_VAR held, normally an empty string.
            MsgBox(" Some Problem Found in Variable Design Time" & vari)

        End Try
        Return PROCESS_VAR
    End Function

    ''' <summary>
    ''' Evaluates a layout expression of the form IIF(cond;'true text';'false text'). The condition
    ''' compares a variable with a number, or with a quoted string for = and # (not equal). The
    ''' chosen text is returned with its first and last characters removed. A false branch that is
    ''' itself an IIF is evaluated in turn, which allows chains.
    ''' </summary>
    Private Function _IF_Condition_PrintText(lin As String, hed As String) As String
        Dim ifResult As Boolean = False
        Dim breaKLoop As Boolean = False
        Dim Lenpos As Integer = 0
        Dim ln As String = lin
        Dim Print_TextTrue As String = String.Empty
        Dim Print_TextFalse As String = String.Empty
        Try
            Dim condPrtPur As String
            Dim condPrtPur1 As String = String.Empty
            Dim condPrtPur2 As String = String.Empty
            Dim condPrtPur3 As String = String.Empty
            ' Each pass handles one IIF level; only a false branch containing another "IIF("
            ' causes a further pass.
            Do
                ' the loop divides the statement into 3 parts
                ' St1 - confitional statement
                ' st2 - True statement
                ' st3 - False Statement 
                Lenpos = InStr(1, ln, ";", CompareMethod.Binary)
                ' The condition is the text between the first "(" and the first ";":
                ' "IIF(HT_AMOUNT>0;'A';'B')" gives "HT_AMOUNT>0".
                condPrtPur = Mid(ln, 1, Lenpos - 1)
                ' Splitting on "(" assumes the condition itself contains no bracket.
                condPrtPur = Split(condPrtPur, "(")(1)
                Lenpos = InStr(Lenpos + 1, ln, ";", CompareMethod.Binary)
                ' The true text is everything between the first and second semicolons, so it must
                ' not contain a semicolon itself.
                Print_TextTrue = Trim(Split(ln, ";")(1))
                ' The false text runs from the second semicolon to one character before the end,
                ' which drops the IIF's closing bracket: the example gives "'B'".
                Print_TextFalse = Trim(Mid(ln, Lenpos + 1, Len(ln) - Lenpos - 1))
                ' Two-character operators are tested before their one-character prefixes, so ">="
                ' is not misread as ">". If no operator is found, the operands stay empty and the
                ' result is false.
                For pted = 0 To 5
                    If InStr(condPrtPur, ">=", CompareMethod.Binary) > 0 Then
                        condPrtPur1 = Split(condPrtPur, ">=")(0)
                        condPrtPur2 = Split(condPrtPur, ">=")(1)
                        condPrtPur3 = ">="
                        Exit For
                    ElseIf InStr(condPrtPur, "<=", CompareMethod.Binary) > 0 Then
                        condPrtPur1 = Split(condPrtPur, "<=")(0)
                        condPrtPur2 = Split(condPrtPur, "<=")(1)
                        condPrtPur3 = "<="
                        Exit For
                    ElseIf InStr(condPrtPur, ">", CompareMethod.Binary) > 0 Then
                        condPrtPur1 = Split(condPrtPur, ">")(0)
                        condPrtPur2 = Split(condPrtPur, ">")(1)
                        condPrtPur3 = ">"
                        Exit For
                    ElseIf InStr(condPrtPur, "<", CompareMethod.Binary) > 0 Then
                        condPrtPur1 = Split(condPrtPur, "<")(0)
                        condPrtPur2 = Split(condPrtPur, "<")(1)
                        condPrtPur3 = "<"
                        Exit For
                    ElseIf InStr(condPrtPur, "=", CompareMethod.Binary) > 0 Then
                        condPrtPur1 = Split(condPrtPur, "=")(0)
                        condPrtPur2 = Split(condPrtPur, "=")(1)
                        condPrtPur3 = "="
                        Exit For
                    ElseIf InStr(condPrtPur, "#", CompareMethod.Binary) > 0 Then
                        condPrtPur1 = Split(condPrtPur, "#")(0)
                        condPrtPur2 = Split(condPrtPur, "#")(1)
                        condPrtPur3 = "#"
                        Exit For
                    End If
                Next
                ' The left operand is a variable name, resolved and formatted the same way as
                ' printed text; the right operand stays literal.
                Vari_Name = condPrtPur1
                condPrtPur1 = get_Design_Varibale(Vari_Name)

                ' Each branch exits after a single comparison, so the loop body runs once. Numbers
                ' are compared through Val: "12.5" against "10" is compared as 12.5 against 10.
                For l = 0 To 5
                    If condPrtPur3 = ">" Then
                        If Val(condPrtPur1) > Val(condPrtPur2) Then
                            ifResult = True
                            Exit For
                        Else
                            ifResult = False
                            Exit For
                        End If
                    ElseIf condPrtPur3 = "<" Then
                        If Val(condPrtPur1) < Val(condPrtPur2) Then
                            ifResult = True
                            Exit For
                        Else
                            ifResult = False
                            Exit For
                        End If

                    ElseIf condPrtPur3 = "=" Then
                        ' A quoted right side compares text exactly: HT_PATSEX='M' is true only
                        ' when the value is exactly "M".
                        If InStr(condPrtPur2, "'", CompareMethod.Binary) > 0 Then
                            If condPrtPur1 = Split(condPrtPur2, "'")(1) Then
                                ifResult = True
                                Exit For
                            Else
                                ifResult = False
                                Exit For
                            End If
                        Else
                            If Val(condPrtPur1) = Val(condPrtPur2) Then
                                ifResult = True
                                Exit For
                            Else
                                ifResult = False
                                Exit For
                            End If
                        End If
                    ElseIf condPrtPur3 = "#" Then
                        ' The # operator means not equal, with the same choice between quoted-text
                        ' and numeric comparison as =.
                        If InStr(condPrtPur2, "'", CompareMethod.Binary) > 0 Then
                            If condPrtPur1 <> Split(condPrtPur2, "'")(1) Then
                                ifResult = True
                                Exit For
                            Else
                                ifResult = False
                                Exit For
                            End If
                        Else
                            If Val(condPrtPur1) <> Val(condPrtPur2) Then
                                ifResult = True
                                Exit For
                            Else
                                ifResult = False
                                Exit For
                            End If
                        End If
                    ElseIf condPrtPur3 = ">=" Then

                        If Val(condPrtPur1) >= Val(condPrtPur2) Then
                            ifResult = True
                            Exit For
                        Else
                            ifResult = False
                            Exit For
                        End If
                    ElseIf condPrtPur3 = "<=" Then

                        If Val(condPrtPur1) <= Val(condPrtPur2) Then
                            ifResult = True
                            Exit For
                        Else
                            ifResult = False
                            Exit For
                        End If

                    End If
                Next

                ' A true result ends the loop; a false result continues only for a nested IIF,
                ' whose text then replaces ln.
                If ifResult = True Then
                    breaKLoop = True
                Else
                    If InStr(Print_TextFalse, "IIF(", CompareMethod.Binary) > 0 Then
                        breaKLoop = False
                        ln = Print_TextFalse
                    Else
                        breaKLoop = True
                    End If
                End If

            Loop Until breaKLoop = True

        Catch ex As Exception
        End Try
        ' Removes the surrounding quotes, so "'A'" becomes "A". A chained false branch was
        ' replaced in ln, so the texts returned here come from the last level evaluated.
        Print_TextTrue = Mid(Print_TextTrue, 2, Len(Print_TextTrue) - 2)
        Print_TextFalse = Mid(Print_TextFalse, 2, Len(Print_TextFalse) - 2)
        If ifResult = True Then
            Return Print_TextTrue
        Else
            Return Print_TextFalse
        End If
    End Function

End Module
