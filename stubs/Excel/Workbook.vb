' Stand-in for Microsoft.Office.Interop.Excel.Workbook and Sheets: one EPPlus package each, saved as a real
' .xlsx file (Excel 2007 and later also writes that format under an .xls name when SaveAs is given no file format).
Imports System.IO
Imports System.Runtime.InteropServices
Imports OfficeOpenXml

Namespace Global.Microsoft.Office.Interop.Excel

    Public Class Workbook
        Private Shared newBooks As Integer
        Friend ReadOnly Package As ExcelPackage
        Friend ReadOnly Owner As Workbooks
        Private ReadOnly wrappers As New Dictionary(Of ExcelWorksheet, Worksheet)
        Private _name As String
        Friend ActiveWs As ExcelWorksheet

        Friend Sub New(owner As Workbooks)
            Me.New(owner, New ExcelPackage())
            newBooks += 1
            _name = "Book" & newBooks
            ActiveWs = Package.Workbook.Worksheets.Add("Sheet1")
        End Sub

        Private Sub New(owner As Workbooks, package As ExcelPackage)
            Me.Owner = owner
            Me.Package = package
        End Sub

        ''' <summary>Reads an .xlsx workbook or a CSV text file as Excel opens them; a binary Excel 97-2003 file can't be read here.</summary>
        Friend Shared Function Load(owner As Workbooks, filename As String) As Workbook
            Dim path = IO.Path.GetFullPath(filename)
            If Not File.Exists(path) Then Throw New COMException("'" & filename & "' could not be found. Check the spelling of the file name, and verify that the file location is correct.", &H800A03EC)
            Dim bytes = File.ReadAllBytes(path)
            Dim wb As Workbook
            If bytes.Length >= 2 AndAlso bytes(0) = &H50 AndAlso bytes(1) = &H4B Then
                wb = New Workbook(owner, New ExcelPackage(New MemoryStream(bytes)))
            ElseIf bytes.Length >= 4 AndAlso bytes(0) = &HD0 AndAlso bytes(1) = &HCF AndAlso bytes(2) = &H11 AndAlso bytes(3) = &HE0 Then
                Throw New COMException("'" & filename & "' is an Excel 97-2003 binary workbook, which this Excel stand-in can't read; save it as .xlsx.", &H800A03EC)
            Else
                wb = New Workbook(owner, New ExcelPackage())
                Dim sheetName = IO.Path.GetFileNameWithoutExtension(path)
                If sheetName.Length > 31 Then sheetName = sheetName.Substring(0, 31)
                Dim ws = wb.Package.Workbook.Worksheets.Add(sheetName)
                Dim r = 0
                ' Each text line becomes one row, so a quoted field that holds a line break is
                ' split across two rows here; Excel keeps such a field in one cell.
                For Each line In File.ReadAllLines(path)
                    r += 1
                    Dim c = 0
                    For Each field In SplitCsv(line)
                        c += 1
                        If field <> "" Then Range.Store(ws.Cells(r, c), field)
                    Next
                Next
            End If
            If wb.Package.Workbook.Worksheets.Count = 0 Then Throw New COMException("'" & filename & "' holds no worksheet.", &H800A03EC)
            wb._name = IO.Path.GetFileName(path)
            wb.FullName = path
            wb.ActiveWs = wb.Package.Workbook.Worksheets.FirstOrDefault(Function(s) s.View.TabSelected)
            If wb.ActiveWs Is Nothing Then wb.ActiveWs = wb.Package.Workbook.Worksheets(1)
            Return wb
        End Function

        Private Shared Function SplitCsv(line As String) As List(Of String)
            Dim fields As New List(Of String)
            Dim sb As New Text.StringBuilder
            Dim quoted = False
            Dim i = 0
            While i < line.Length
                Dim ch = line(i)
                If quoted Then
                    If ch = """"c Then
                        If i + 1 < line.Length AndAlso line(i + 1) = """"c Then
                            sb.Append(""""c)
                            i += 1
                        Else
                            quoted = False
                        End If
                    Else
                        sb.Append(ch)
                    End If
                ElseIf ch = """"c Then
                    quoted = True
                ElseIf ch = ","c Then
                    fields.Add(sb.ToString())
                    sb.Clear()
                Else
                    sb.Append(ch)
                End If
                i += 1
            End While
            fields.Add(sb.ToString())
            Return fields
        End Function

        ''' <summary>The file the workbook was opened from or saved to; empty for a new one.</summary>
        Public Property FullName As String = ""

        Public ReadOnly Property Name As String
            Get
                Return _name
            End Get
        End Property

        Public ReadOnly Property Application As Application
            Get
                Return Owner.Application
            End Get
        End Property

        Public ReadOnly Property Sheets As Sheets
            Get
                Return New Sheets(Me)
            End Get
        End Property

        Public ReadOnly Property Worksheets As Sheets
            Get
                Return New Sheets(Me)
            End Get
        End Property

        Public ReadOnly Property ActiveSheet As Worksheet
            Get
                Return Wrap(ActiveWs)
            End Get
        End Property

        Friend Function Wrap(ws As ExcelWorksheet) As Worksheet
            If ws Is Nothing Then Return Nothing
            Dim w As Worksheet = Nothing
            If Not wrappers.TryGetValue(ws, w) Then
                w = New Worksheet(Me, ws)
                wrappers(ws) = w
            End If
            Return w
        End Function

        ''' <summary>Writes the workbook to Filename (".xlsx" added when it has no extension). The folder must exist, as in Excel.</summary>
        Public Sub SaveAs(Optional Filename As Object = Nothing, Optional FileFormat As Object = Nothing, Optional Password As Object = Nothing,
                          Optional WriteResPassword As Object = Nothing, Optional ReadOnlyRecommended As Object = Nothing, Optional CreateBackup As Object = Nothing,
                          Optional AccessMode As XlSaveAsAccessMode = XlSaveAsAccessMode.xlNoChange, Optional ConflictResolution As Object = Nothing,
                          Optional AddToMru As Object = Nothing, Optional TextCodepage As Object = Nothing, Optional TextVisualLayout As Object = Nothing,
                          Optional Local As Object = Nothing)
            ' FileFormat, the passwords, AccessMode and the other options after Filename are
            ' ignored here: the package is always written as .xlsx bytes, whereas Excel writes the
            ' format that FileFormat names.
            Dim target As String
            If TypeOf Filename Is String AndAlso CStr(Filename) <> "" Then
                target = CStr(Filename)
                If IO.Path.GetExtension(target) = "" Then target &= ".xlsx"
                target = IO.Path.GetFullPath(target)
            ElseIf FullName <> "" Then
                target = FullName
            Else
                target = IO.Path.GetFullPath(_name & ".xlsx")
            End If
            Dim dir = IO.Path.GetDirectoryName(target)
            If Not Directory.Exists(dir) Then Throw New COMException("Microsoft Excel cannot access the file '" & target & "'. The folder does not exist.", &H800A03EC)
            ' Excel stores each formula's result with it (a circular reference leaves the results out, as Excel warns and saves)
            Try
                Package.Workbook.Calculate()
            Catch ex As OfficeOpenXml.FormulaParsing.Exceptions.CircularReferenceException
            End Try
            ' An existing file at target is overwritten without asking; Excel asks before
            ' replacing it unless alerts are turned off.
            File.WriteAllBytes(target, Package.GetAsByteArray())
            FullName = target
            _name = IO.Path.GetFileName(target)
        End Sub

        Public Sub Save()
            SaveAs()
        End Sub

        ''' <summary>Closes the workbook; SaveChanges = True saves it first (to Filename when given).</summary>
        Public Sub Close(Optional SaveChanges As Object = Nothing, Optional Filename As Object = Nothing, Optional RouteWorkbook As Object = Nothing)
            ' An omitted or non-Boolean SaveChanges closes the workbook without saving here, while
            ' Excel asks the user whether to save when the workbook has unsaved changes and alerts
            ' are on.
            If SaveChanges IsNot Nothing AndAlso TypeOf SaveChanges Is Boolean AndAlso CBool(SaveChanges) Then SaveAs(Filename)
            Owner.Closed(Me)
            Package.Dispose()
        End Sub

        ''' <summary>Publishes every sheet of the workbook as one PDF.</summary>
        Public Sub ExportAsFixedFormat(Type As XlFixedFormatType, Optional Filename As Object = Nothing, Optional Quality As Object = Nothing,
                                       Optional IncludeDocProperties As Object = Nothing, Optional IgnorePrintAreas As Object = Nothing,
                                       Optional From As Object = Nothing, Optional [To] As Object = Nothing, Optional OpenAfterPublish As Object = Nothing,
                                       Optional FixedFormatExtClassPtr As Object = Nothing)
            ' Quality, IncludeDocProperties and IgnorePrintAreas are not passed on, so they have
            ' no effect here, unlike Excel.
            PdfExport.Export(Package.Workbook.Worksheets.ToList(), Type, Filename, If(FullName <> "", FullName, _name), From, [To], OpenAfterPublish)
        End Sub
    End Class

    Public Class Sheets
        Implements IEnumerable

        Private ReadOnly book As Workbook

        Friend Sub New(book As Workbook)
            Me.book = book
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return book.Package.Workbook.Worksheets.Count
            End Get
        End Property

        ''' <summary>A sheet by its name (any case) or its 1-based position.</summary>
        Default Public ReadOnly Property Item(Index As Object) As Worksheet
            Get
                Dim all = book.Package.Workbook.Worksheets
                If TypeOf Index Is String Then
                    Dim ws = all.FirstOrDefault(Function(s) String.Equals(s.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
                    If ws Is Nothing Then Throw New COMException("Invalid index: no sheet is named '" & CStr(Index) & "'.", &H8002000B)
                    Return book.Wrap(ws)
                End If
                Dim i = CInt(Index)
                If i < 1 OrElse i > all.Count Then Throw New COMException("Invalid index " & i & ".", &H8002000B)
                Return book.Wrap(all(i))
            End Get
        End Property

        ''' <summary>Adds a sheet before the active one (or after After), names it SheetN and makes it active, as Excel does.</summary>
        Public Function Add(Optional Before As Object = Nothing, Optional After As Object = Nothing, Optional Count As Object = Nothing, Optional Type As Object = Nothing) As Worksheet
            ' Count and Type are ignored, so each call adds exactly one worksheet; Excel adds as
            ' many sheets as Count asks for.
            Dim all = book.Package.Workbook.Worksheets
            Dim n = all.Count + 1
            While all.Any(Function(s) String.Equals(s.Name, "Sheet" & n, StringComparison.OrdinalIgnoreCase))
                n += 1
            End While
            Dim ws = all.Add("Sheet" & n)
            If TypeOf After Is Worksheet Then
                all.MoveAfter(ws.Name, DirectCast(After, Worksheet).Sheet.Name)
            ElseIf TypeOf Before Is Worksheet Then
                all.MoveBefore(ws.Name, DirectCast(Before, Worksheet).Sheet.Name)
            ElseIf book.ActiveWs IsNot Nothing Then
                all.MoveBefore(ws.Name, book.ActiveWs.Name)
            End If
            book.ActiveWs = ws
            Return book.Wrap(ws)
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return book.Package.Workbook.Worksheets.Select(Function(s) book.Wrap(s)).ToList().GetEnumerator()
        End Function
    End Class

End Namespace
