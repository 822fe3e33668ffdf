' Builds an Excel workbook of item opening balances on a BackgroundWorker thread, reads one item's
' matrix range settings from the shared item table, and declares the property bag that carries an
' item's fields. The export handler takes a data table, a file name and a message from the worker
' argument and copies the file name and message into module-level fields. It then writes a company
' header, a heading row and one sheet row per data row, styling cells through the FormatRow
' helpers, and finally saves and closes the workbook. The completion handler runs after DoWork and
' reads those same module-level fields, so DoWork must set them first. The column layout depends
' on setupmodule.Setting.Itmcode: when it is "A", a CODE column comes first, giving five columns
' instead of four.
Imports System.ComponentModel
Imports Microsoft.Office.Interop

Partial Module item_module

#Region "Data Table"
#End Region

#Region "Variable"

#End Region

    ''' <summary>
    ''' Exports the opening balance data of items to an Excel file. It runs as the DoWork handler of a BackgroundWorker.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Public Sub Opening_Balance_Item_Export_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
        ' The worker argument supplies the rows to export in _dt. Each row needs a "type" column,
        ' and item rows also need name, itemname, packing, balance, unit and avbalance.
        Dim arguments As StockStatusReportExportArugumentType = e.Argument
        ' These are module-level fields because the completion handler cannot see the worker
        ' argument and reads them later to build its notification.
        myFilename = arguments._filename
        myMsg = arguments._msg

        ' A new Excel instance is started through COM interop. The workbook and sheet are created
        ' from it inside the Try, so a failure there is reported by the Catch.
        Dim excelApp As New Excel.Application
        Dim excelWkBk As Excel.Workbook = Nothing
        Dim excelWkSht As Excel.Worksheet = Nothing
        Dim curCol As Integer = 0
        ' curRow and curCol act as a write cursor. Each block moves curRow down before writing,
        ' and curCol is reset to 0 and incremented before each cell, so the first cell of a row
        ' lands in column 1.
        Dim curRow As Integer = 1
        Dim itmgrpname As String = String.Empty

        Try
            ' Header rows are merged across as many columns as the table has. That is 5 when codes
            ' are shown (CODE, PRODUCT NAME, PACKING, OPENING, UNIT) and 4 otherwise. IIf
            ' evaluates both branches and returns Object, which is converted to Integer here.
            Dim compMerge As Integer = IIf(setupmodule.Setting.Itmcode = "A", 5, 4)
            excelWkBk = excelApp.Workbooks.Add()
            ' The active sheet of the newly added workbook is the only sheet written.
            excelWkSht = excelWkBk.ActiveSheet()


            curCol = 1
            curRow = 1

            ' Rows 1 to 4 hold the company name, two address lines and the report title. Each is
            ' written into column 1 and then merged and styled across compMerge columns.
            excelWkSht.Cells(curRow, curCol).Value = compname
            FormatRow_Merge(curRow, 1, excelWkSht, StyleExcel.Merge, StyleExcel.Ledger, Color.Blue, Color.White, 6, compMerge)

            curRow += 1
            excelWkSht.Cells(curRow, curCol).Value = companyadd
            FormatRow_Merge(curRow, 1, excelWkSht, StyleExcel.Merge, StyleExcel.Ledger, Color.Blue, Color.White, 0, compMerge)

            curRow += 1
            excelWkSht.Cells(curRow, curCol).Value = companyAdd1 & " " & companyAdd2
            FormatRow_Merge(curRow, 1, excelWkSht, StyleExcel.Merge, StyleExcel.Ledger, Color.Blue, Color.White, 0, compMerge)

            curRow += 1
            ' The title date comes from financialyearfrom, formatted with a two-digit day and
            ' month followed by a four-digit year, separated by hyphens.
            excelWkSht.Cells(curRow, curCol).Value = "Opening Balance as on " & Format(financialyearfrom, "dd-MM-yyyy")
            FormatRow_Merge(curRow, 1, excelWkSht, StyleExcel.Merge, StyleExcel.Ledger, Color.Blue, Color.White, 0, compMerge)

            ' This starts the heading row, row 5. curCol restarts at 0 so the first increment
            ' lands on column 1, and the branch decides whether CODE precedes PRODUCT NAME.
            curCol = 0
            curRow += 1
            If setupmodule.Setting.Itmcode = "A" Then
                curCol += 1
                excelWkSht.Cells(curRow, curCol).Value = "CODE"
                FormatRow(curRow, curCol, excelWkSht, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
                curCol += 1
                excelWkSht.Cells(curRow, curCol).Value = "PRODUCT NAME"
                FormatRow(curRow, curCol, excelWkSht, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

                curCol += 1
                excelWkSht.Cells(curRow, curCol).Value = "PACKING"
                FormatRow(curRow, curCol, excelWkSht, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            Else
                curCol += 1
                excelWkSht.Cells(curRow, curCol).Value = "PRODUCT NAME"
                FormatRow(curRow, curCol, excelWkSht, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
                curCol += 1
                excelWkSht.Cells(curRow, curCol).Value = "PACKING"
                FormatRow(curRow, curCol, excelWkSht, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            End If

            ' OPENING ends up in column 4 with codes and column 3 without. The totals cell is
            ' later placed in the same column.
            curCol += 1
            excelWkSht.Cells(curRow, curCol).Value = "OPENING"
            FormatRow(curRow, curCol, excelWkSht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            curCol += 1
            excelWkSht.Cells(curRow, curCol).Value = "UNIT"
            FormatRow(curRow, curCol, excelWkSht, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            ' This sums the avbalance field of item rows only; group and spacer rows add nothing.
            ' The sum is written under OPENING in the totals row.
            Dim totAmount As Double = 0
            ' Rows are consumed in table order, and each recognized type moves curRow down by one.
            ' Rows whose type is not groupline, group or item use no sheet row. For example,
            ' group, item, item, groupline fills rows 6, 7 and 8 and leaves row 9 empty.
            For i As Integer = 0 To arguments._dt.Rows.Count - 1
                Dim ro As DataRow = arguments._dt.Rows(i)

                ' A groupline row only advances the cursor, leaving an empty spacer row between
                ' groups.
                If ro("type") = "groupline" Then
                    curRow += 1
                ElseIf ro("type") = "group" Then
                    curRow += 1
                    curCol = 0
                    curCol += 1
                    ' The text format is set before the group name is written, so Excel stores the
                    ' name as text even when it looks like a number.
                    excelWkSht.Cells(curRow, curCol).NumberFormat = "@"
                    excelWkSht.Cells(curRow, curCol).Value = ro("grpname")
                    FormatRow(curRow, curCol, excelWkSht, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Red, Color.Yellow, 2)
                ElseIf ro("type") = "item" Then
                    curRow += 1
                    curCol = 0

                    If setupmodule.Setting.Itmcode = "A" Then
                        curCol += 1
                        ' Appending an empty string turns a DBNull field into an empty string, so
                        ' missing values are written as blanks instead of failing.
                        excelWkSht.Cells(curRow, curCol).Value = ro("name") & ""
                        ' For item cells the text format is applied after the value is already in
                        ' place.
                        excelWkSht.Cells(curRow, curCol).NumberFormat = "@"
                        FormatRow(curRow, curCol, excelWkSht, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Blue, Color.White, 2)
                        curCol += 1
                        ' Mid keeps at most the first 30 characters. A 42-character product name
                        ' is cut to 30, and shorter names are written whole.
                        excelWkSht.Cells(curRow, curCol).Value = Mid(ro("itemname") & "", 1, 30)
                        excelWkSht.Cells(curRow, curCol).NumberFormat = "@"
                        FormatRow(curRow, curCol, excelWkSht, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Blue, Color.White, 2)

                        curCol += 1
                        ' Packing is cut to its first 8 characters in the same way, so it stays
                        ' narrow after AutoFit.
                        excelWkSht.Cells(curRow, curCol).Value = Mid(ro("packing") & "", 1, 8)
                        excelWkSht.Cells(curRow, curCol).NumberFormat = "@"
                        FormatRow(curRow, curCol, excelWkSht, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Blue, Color.White, 2)
                    Else
                        curCol += 1
                        ' Without the code column, product name and packing move one column left.
                        ' They are truncated the same way as in the coded layout.
                        excelWkSht.Cells(curRow, curCol).Value = Mid(ro("itemname") & "", 1, 30)
                        excelWkSht.Cells(curRow, curCol).NumberFormat = "@"
                        FormatRow(curRow, curCol, excelWkSht, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Blue, Color.White, 2)

                        curCol += 1
                        excelWkSht.Cells(curRow, curCol).Value = Mid(ro("packing") & "", 1, 8)
                        excelWkSht.Cells(curRow, curCol).NumberFormat = "@"
                        FormatRow(curRow, curCol, excelWkSht, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Blue, Color.White, 2)
                    End If

                    curCol += 1
                    ' Val parses the leading numeric part of the balance text. An empty or DBNull
                    ' value gives 0, and "12.5 kg" gives 12.5.
                    excelWkSht.Cells(curRow, curCol).Value = Val(ro("balance") & "")
                    ' The text format is set after the number is already stored, so the cell keeps
                    ' the numeric value produced by Val.
                    excelWkSht.Cells(curRow, curCol).NumberFormat = "@"
                    FormatRow(curRow, curCol, excelWkSht, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)

                    curCol += 1
                    excelWkSht.Cells(curRow, curCol).Value = ro("unit") & ""
                    excelWkSht.Cells(curRow, curCol).NumberFormat = "@"
                    FormatRow(curRow, curCol, excelWkSht, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Blue, Color.White, 2)

                    ' Val is applied to the raw avbalance field here, without the empty-string
                    ' append used for the other fields.
                    totAmount += Val(ro("avbalance"))
                End If
            Next

            ' The totals row follows the last written row directly, with its label in column 1.
            curCol = 0
            curRow += 1
            curCol += 1
            excelWkSht.Cells(curRow, curCol).Value = "Totals :"
            FormatRow(curRow, curCol, excelWkSht, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            ' The total is placed in the OPENING column: column 4 when the code column is present,
            ' column 3 otherwise.
            If setupmodule.Setting.Itmcode = "A" Then
                curCol = 4
            Else
                curCol = 3
            End If
            excelWkSht.Cells(curRow, curCol).Value = totAmount
            FormatRow(curRow, curCol, excelWkSht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            ' AutoFit runs before the footer is written, so the footer text does not influence
            ' column widths.
            excelWkSht.Columns.AutoFit()

            ' Adding 3 leaves two empty rows between the totals row and the footer line.
            curRow += 3
            curCol = 0
            curCol += 1
            ' The footer text goes into column 3 of this row in Courier New. FormatRow_Merge is
            ' then called with start column 1 and 3 in the argument position that receives
            ' compMerge for the header rows.
            excelWkSht.Cells(curRow, 3).MergeCells = True
            excelWkSht.Cells(curRow, 3).FONT.Name = "Courier New"
            excelWkSht.Cells(curRow, 3).Value = "Our software: Example Soft 00000000000"
            FormatRow_Merge(curRow, 1, excelWkSht, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)



            ' The workbook is saved to the path from the worker argument and closed before the COM
            ' objects are passed to releaseObject.
            excelWkBk.SaveAs(arguments._filename)
            excelWkBk.Close()

            releaseObject(excelApp)
            releaseObject(excelWkBk)
            releaseObject(excelWkSht)

        Catch ex As Exception
            ' Any error is shown in a message box and swallowed. The worker therefore finishes
            ' normally, and the completion handler still runs and builds its ready notification.
            MsgBox(ex.ToString)
        Finally
            ' Local references are cleared on every path, including after an exception, when the
            ' releaseObject calls were skipped.
            excelApp = Nothing
            excelWkBk = Nothing
            excelWkSht = Nothing
            curCol = 0
            curRow = 0
        End Try


    End Sub
    ''' <summary>
    ''' Runs after DoWork returns and relies on myFilename and myMsg set there. It builds a
    ''' Toast_Notification from them and does not keep the instance.
    ''' </summary>
    Public Sub Opening_Balance_Item_Export_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
        Dim ts As New Toast_Notification("Your Excel File is Ready", "Exporting data to excel file is finish." & vbCrLf & "File is saved at " & vbCrLf & myFilename, myFilename, myMsg)
    End Sub
#Region "Item Matrix"
    ''' <summary>
    ''' Returns the matrix details (power, type, ranges and eye) of the item with the given code.
    ''' </summary>
    ''' <param name="code"></param>
    ''' <returns></returns>
    Public Function GetItemMatrixDetail(ByVal code As Double) As ItemMatrixDetailClass
        ' The result starts as a new instance, so a code with no matching row returns whatever
        ' defaults ItemMatrixDetailClass gives.
        Dim matrixDetail As New ItemMatrixDetailClass
        Try
            ' The shared itemDt is filtered with a "code=" expression built from the Double. If
            ' several rows match, each overwrites the same object, so the last match wins.
            For Each ro As DataRow In itemDt.Select("code=" & code)
                ' A blank secondType means no power requirement and is stored as "NO". Otherwise
                ' the value is upper-cased, so "yes" becomes "YES".
                If CStr(ro!secondType & "").ToString.Length > 0 Then
                    matrixDetail.PowerRequired = UCase(CStr(ro!secondType & ""))
                Else
                    matrixDetail.PowerRequired = "NO"
                End If
                ' A blank secondName defaults Type to "SINGLE VISION"; a non-blank value is copied
                ' without case change.
                If CStr(ro!secondName & "").ToString.Length > 0 Then
                    matrixDetail.Type = CStr(ro!secondName & "")
                Else
                    matrixDetail.Type = "SINGLE VISION"
                End If
                ' sec1 to sec8 are copied as From/To pairs for Sph, Cyl, Axis and Addition without
                ' checks. An empty field gives an empty bound, and From is not compared with To.
                matrixDetail.Sph.From = CStr(ro!sec1 & "")
                matrixDetail.Sph.To = CStr(ro!sec2 & "")

                matrixDetail.Cyl.From = CStr(ro!sec3 & "")
                matrixDetail.Cyl.To = CStr(ro!sec4 & "")

                matrixDetail.Axis.From = CStr(ro!sec5 & "")
                matrixDetail.Axis.To = CStr(ro!sec6 & "")

                matrixDetail.Addition.From = CStr(ro!sec7 & "")
                matrixDetail.Addition.To = CStr(ro!sec8 & "")

                ' A blank sec9 defaults Eye to "BOTH".
                If CStr(ro!sec9 & "").ToString.Length > 0 Then
                    matrixDetail.Eye = CStr(ro!sec9 & "")
                Else
                    matrixDetail.Eye = "BOTH"
                End If

            Next
        Catch ex As Exception
        End Try
        ' Any exception from the Select or the assignments is ignored, so the caller receives the
        ' object as filled up to that point.
        Return matrixDetail
    End Function
#End Region

    Partial Public Class ItemClass
#Region "Variables"
        ''' <summary>
        ''' Holds the code for deletion operations. It seems to be used when deleting items from the database or other storage.
        ''' </summary>
        Private _codeforDelete As Double

        ''' <summary>
        ''' Holds the item's old code name. It is used in update operations to track the previous name of the item.
        ''' </summary>
        Private _oldcodename As String

        ''' <summary>
        ''' Holds the item's old bill name. It is used in update operations to track the previous name of the item on bills.
        ''' </summary>
        Private _oldbillname As String

        ''' <summary>
        ''' Backs Compcode. Like every String field here, it is Nothing until set.
        ''' </summary>
        Private _compcode As String
#End Region


#Region "Property"
        ''' <summary>
        ''' This accessor and the ones below pass values through with no validation or conversion.
        ''' </summary>
        Public Property Oldcodename() As String
            Get
                Return _oldcodename
            End Get
            Set(ByVal value As String)
                _oldcodename = value
            End Set
        End Property
        Public Property Oldbillname() As String
            Get
                Return _oldbillname
            End Get
            Set(ByVal value As String)
                _oldbillname = value
            End Set
        End Property

        Public Property Compcode() As String
            Get
                Return _compcode
            End Get
            Set(ByVal value As String)
                _compcode = value
            End Set
        End Property
        ''' <summary>
        ''' Represent the item's code. It's likely a unique identifier for items in the system.
        ''' </summary>
        ''' <returns></returns>
        Public Property Code() As String
            Get
                Return _code
            End Get
            Set(ByVal value As String)
                _code = value
            End Set
        End Property
        ''' <summary>
        ''' _code is declared after its property; VB resolves class members regardless of
        ''' declaration order.
        ''' </summary>
        Private _code As String
        ''' <summary>
        ''' Represents the status of the item. It could indicate whether the item is active, inactive, available, etc.
        ''' </summary>
        ''' <returns></returns>
        Public Property Status() As String
            Get
                Return _status
            End Get
            Set(ByVal value As String)
                _status = value
            End Set
        End Property
        Private _status As String

        Public Property Online() As String
            Get
                Return _online
            End Get
            Set(ByVal value As String)
                _online = value
            End Set
        End Property
        Private _online As String

        Public Property CodeName() As String
            Get
                Return _codeName
            End Get
            Set(ByVal value As String)
                _codeName = value
            End Set
        End Property
        Private _codeName As String

        Public Property Barcode() As String
            Get
                Return _barcode
            End Get
            Set(ByVal value As String)
                _barcode = value
            End Set
        End Property
        Private _barcode As String

        Public Property Barcode2() As String
            Get
                Return _barcode2
            End Get
            Set(ByVal value As String)
                _barcode2 = value
            End Set
        End Property
        Private _barcode2 As String

        Public Property Billname() As String
            Get
                Return _billname
            End Get
            Set(ByVal value As String)
                _billname = value
            End Set
        End Property
        Private _billname As String

        Public Property Product() As String
            Get
                Return _product
            End Get
            Set(ByVal value As String)
                _product = value
            End Set
        End Property
        Private _product As String

        Public Property Packing() As String
            Get
                Return _packing
            End Get
            Set(ByVal value As String)
                _packing = value
            End Set
        End Property
        Private _packing As String

        Public Property Unit() As String
            Get
                Return _unit
            End Get
            Set(ByVal value As String)
                _unit = value
            End Set
        End Property
        Private _unit As String

        Public Property Unit2() As String
            Get
                Return _unit2
            End Get
            Set(ByVal value As String)
                _unit2 = value
            End Set
        End Property
        Private _unit2 As String

        ''' <summary>
        ''' The name is bracketed because Decimal is a VB keyword. It holds a String, not a numeric
        ''' value.
        ''' </summary>
        Public Property [Decimal]() As String
            Get
                Return _decimal
            End Get
            Set(ByVal value As String)
                _decimal = value
            End Set
        End Property
        Private _decimal As String

        Public Property Smscode() As String
            Get
                Return _smscode
            End Get
            Set(ByVal value As String)
                _smscode = value
            End Set
        End Property
        Private _smscode As String

        ''' <summary>
        ''' Minimum and Maximum are Strings, so any numeric comparison needs a conversion by the
        ''' caller.
        ''' </summary>
        Public Property Minimum() As String
            Get
                Return _minimum
            End Get
            Set(ByVal value As String)
                _minimum = value
            End Set
        End Property
        Private _minimum As String

        Public Property Maximum() As String
            Get
                Return _Maximum
            End Get
            Set(ByVal value As String)
                _Maximum = value
            End Set
        End Property
        Private _Maximum As String


        Public Property Pack() As String
            Get
                Return _pack
            End Get
            Set(ByVal value As String)
                _pack = value
            End Set
        End Property
        Private _pack As String

        Public Property Rackno() As String
            Get
                Return _rackno
            End Get
            Set(ByVal value As String)
                _rackno = value
            End Set
        End Property
        Private _rackno As String

        ''' <summary>
        ''' _taxes and _rates are created with each ItemClass instance, so a new item starts with
        ''' its own non-null tax and rate objects.
        ''' </summary>
        Private _taxes As New ItemTaxesClass

        Private _rates As New ItemRatesClass

        Public Property Lbt() As String
            Get
                Return _lbt
            End Get
            Set(ByVal value As String)
                _lbt = value
            End Set
        End Property
        Private _lbt As String

        Public Property Schh() As String
            Get
                Return _schh
            End Get
            Set(ByVal value As String)
                _schh = value
            End Set
        End Property
        Private _schh As String


        Public Property Narco() As String
            Get
                Return _narco
            End Get
            Set(ByVal value As String)
                _narco = value
            End Set
        End Property
        Private _narco As String

        Public Property Schh1() As String
            Get
                Return _schh1
            End Get
            Set(ByVal value As String)
                _schh1 = value
            End Set
        End Property
        Private _schh1 As String

        Public Property Ceby() As String
            Get
                Return _ceby
            End Get
            Set(ByVal value As String)
                _ceby = value
            End Set
        End Property
        Private _ceby As String

        Public Property Cedt() As String
            Get
                Return _cedt
            End Get
            Set(ByVal value As String)
                _cedt = value
            End Set
        End Property
        Private _cedt As String

        Public Property Cmby() As String
            Get
                Return _cmby
            End Get
            Set(ByVal value As String)
                _cmby = value
            End Set
        End Property
        Private _cmby As String

        Public Property Cmdt() As String
            Get
                Return _cmdt
            End Get
            Set(ByVal value As String)
                _cmdt = value
            End Set
        End Property
        Private _cmdt As String


        Public Property Edt() As String
            Get
                Return _edt
            End Get
            Set(ByVal value As String)
                _edt = value
            End Set
        End Property
        Private _edt As String


        ''' <summary>
        ''' Tqty is stored as a String like the other quantity-like fields, so no arithmetic happens
        ''' here.
        ''' </summary>
        Public Property Tqty() As String
            Get
                Return _tqty
            End Get
            Set(ByVal value As String)
                _tqty = value
            End Set
        End Property
        Private _tqty As String


        Public Property Gcode() As String
            Get
                Return _gcode
            End Get
            Set(ByVal value As String)
                _gcode = value
            End Set
        End Property
        Private _gcode As String

        Public Property Gcode2() As String
            Get
                Return _gcode2
            End Get
            Set(ByVal value As String)
                _gcode2 = value
            End Set
        End Property
        Private _gcode2 As String

        Public Property Gcode3() As String
            Get
                Return _gcode3
            End Get
            Set(ByVal value As String)
                _gcode3 = value
            End Set
        End Property
        Private _gcode3 As String


        Public Property TerHed() As String
            Get
                Return _terHed
            End Get
            Set(ByVal value As String)
                _terHed = value
            End Set
        End Property
        Private _terHed As String
        ''' <summary>
        ''' images
        ''' </summary>
        ''' <returns></returns>
        Public Property Images() As String
            Get
                Return _images
            End Get
            Set(ByVal value As String)
                _images = value
            End Set
        End Property
        Private _images As String


        ''' <summary>
        ''' _balances is also created per instance, so it is never Nothing on a newly constructed
        ''' item.
        ''' </summary>
        Private _balances As New ItemBalancesClass


        ''' <summary>
        ''' _secondType, _secondName and _sec1 to _sec9 share names with the itemDt columns that
        ''' GetItemMatrixDetail reads; _sec10 has no counterpart there.
        ''' </summary>
        Private _secondType As String

        Private _secondName As String

        Private _sec1 As String
        Private _sec2 As String
        Private _sec3 As String
        Private _sec4 As String
        Private _sec5 As String
        Private _sec6 As String
        Private _sec7 As String
        Private _sec8 As String
        Private _sec9 As String
        Private _sec10 As String

        Private _syncs As String


        Private _fixdis As String

        Private _fixdis1 As String

        Private _salvdis As String

        Private _salvdis1 As String

        Private _saldis As String

        Private _onqty As String

        Private _salfix As String


        Private _halfsche As String


        Private _purdis As String

        Private _deal As String


        Private _free As String

        Private _qtrSche As String

        Private _bedyn As String

        Private _salexi As String

        Private _misc1 As String

        Private _misc5 As String

        Private _misc6 As String

        Private _rackno2 As String

        Private _imgServer As String


        Private _extra As String

#End Region


#Region "Store Wise Item Balance"
        ''' <summary>
        ''' Each ItemClass starts with its own empty list, so store balances can be added without
        ''' creating the list first.
        ''' </summary>
        Private _StoreBalance As New List(Of StoreWiseItemBalanceClass)
#End Region
    End Class


End Module
