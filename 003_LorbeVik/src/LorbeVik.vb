' Sends raw bytes to a Windows printer through the winspool spooler API, and loads shared item,
' rate, probat and HSN tables from an OLE DB database into module fields. SendFileToPrinter and
' SendStringToPrinter each turn their input into an unmanaged memory block and pass it to
' SendBytesToPrinter. That function opens the printer, starts a RAW document and page, writes the
' block once, and unwinds those steps in reverse. The ItemModule loaders each open their own
' connection from the shared connectionString, fill a fresh DataTable, close the connection in a
' Finally block, and report any error in a message box instead of throwing. DataTable_Items also
' derives a trimmed search copy of the items table.
Imports System.Runtime.InteropServices
Imports System.IO
Imports Microsoft.Win32
#Region "WavesApp"
''' <summary>
''' Shared P/Invoke wrappers around the Windows print spooler; data is written unprocessed because
''' documents are started with the RAW data type.
''' </summary>
Public Class RawPrinterHelper
    ''' <summary>
    ''' Mirrors the Win32 DOC_INFO_1 layout of three Unicode string pointers, so field order must
    ''' stay as declared; a field left Nothing is marshaled as a null pointer.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Unicode)> _
    Structure DOCINFOW
        <MarshalAs(UnmanagedType.LPWStr)> Public pDocName As String
        <MarshalAs(UnmanagedType.LPWStr)> Public pOutputFile As String
        <MarshalAs(UnmanagedType.LPWStr)> Public pDataType As String
    End Structure

    ''' <summary>
    ''' On success hPrinter receives a handle that must be released with ClosePrinter; SetLastError
    ''' lets Marshal.GetLastWin32Error report why a call failed.
    ''' </summary>
    <DllImport("winspool.Drv", EntryPoint:="OpenPrinterW", ExactSpelling:=True, CharSet:=CharSet.Unicode, SetLastError:=True, CallingConvention:=CallingConvention.StdCall)> _
    Public Shared Function OpenPrinter(ByVal src As String, ByRef hPrinter As IntPtr, ByVal pd As Long) As Boolean
    End Function

    <DllImport("winspool.Drv", EntryPoint:="ClosePrinter", ExactSpelling:=True, CharSet:=CharSet.Unicode, SetLastError:=True, CallingConvention:=CallingConvention.StdCall)> _
    Public Shared Function ClosePrinter(ByVal hPrinter As IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' Level 1 tells the spooler that pDI is a DOC_INFO_1 structure; passing it ByRef marshals it
    ''' as a pointer.
    ''' </summary>
    <DllImport("winspool.Drv", EntryPoint:="StartDocPrinterW", ExactSpelling:=True, CharSet:=CharSet.Unicode, SetLastError:=True, CallingConvention:=CallingConvention.StdCall)> _
    Public Shared Function StartDocPrinter(ByVal hPrinter As IntPtr, ByVal level As Integer, ByRef pDI As DOCINFOW) As Boolean
    End Function

    <DllImport("winspool.Drv", EntryPoint:="EndDocPrinter", ExactSpelling:=True, CharSet:=CharSet.Unicode, SetLastError:=True, CallingConvention:=CallingConvention.StdCall)> _
    Public Shared Function EndDocPrinter(ByVal hPrinter As IntPtr) As Boolean
    End Function

    <DllImport("winspool.Drv", EntryPoint:="StartPagePrinter", ExactSpelling:=True, CharSet:=CharSet.Unicode, SetLastError:=True, CallingConvention:=CallingConvention.StdCall)> _
    Public Shared Function StartPagePrinter(ByVal hPrinter As IntPtr) As Boolean
    End Function

    <DllImport("winspool.Drv", EntryPoint:="EndPagePrinter", ExactSpelling:=True, CharSet:=CharSet.Unicode, SetLastError:=True, CallingConvention:=CallingConvention.StdCall)> _
    Public Shared Function EndPagePrinter(ByVal hPrinter As IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' dwWritten receives the number of bytes the spooler actually took from the dwCount bytes at
    ''' pBytes.
    ''' </summary>
    <DllImport("winspool.Drv", EntryPoint:="WritePrinter", ExactSpelling:=True, CharSet:=CharSet.Unicode, SetLastError:=True, CallingConvention:=CallingConvention.StdCall)> _
    Public Shared Function WritePrinter(ByVal hPrinter As IntPtr, ByVal pBytes As IntPtr, _
      ByVal dwCount As Int32, ByRef dwWritten As Int32) As Boolean
    End Function

    ''' <summary>
    ''' Each end or close call runs only when its matching start call succeeded. The result is True
    ''' only if WritePrinter was reached and reported success. pBytes must point to at least dwCount
    ''' bytes of unmanaged memory, which the caller owns and frees.
    ''' </summary>
    Public Shared Function SendBytesToPrinter(ByVal szPrinterName As String, ByVal pBytes As IntPtr, ByVal dwCount As Int32) As Boolean
        Dim hPrinter As IntPtr
        Dim di As New DOCINFOW()
        Dim dwWritten As Int32
        ' Starts False, so a failure at any earlier spooler step yields False.
        Dim bSuccess As Boolean
        ' Name shown for the job in the printer queue.
        di.pDocName = "WAVES - DMPFILE"
        ' RAW makes the spooler pass bytes straight to the device, so the buffer must already be
        ' in the printer's own command language.
        di.pDataType = "RAW"
        If OpenPrinter(szPrinterName, hPrinter, 0) Then
            If StartDocPrinter(hPrinter, 1, di) Then
                If StartPagePrinter(hPrinter) Then
                    bSuccess = WritePrinter(hPrinter, pBytes, dwCount, dwWritten)
                    ' The page and document are still ended when the write fails, so the job is
                    ' not left open in the spooler.
                    EndPagePrinter(hPrinter)
                End If
                EndDocPrinter(hPrinter)
            End If
            ClosePrinter(hPrinter)
        End If
        If bSuccess = False Then
            Dim dwError As Int32
            ' Read right after the spooler calls, because a later interop call that sets the last
            ' error could replace this code.
            dwError = Marshal.GetLastWin32Error()
        End If
        Return bSuccess
    End Function

    ''' <summary>
    ''' Reads the whole file into memory, copies it into a CoTaskMem block, and sends it as one
    ''' write. The file length goes through Convert.ToInt32, so a file over Int32.MaxValue bytes
    ''' raises OverflowException. The Finally closes the reader whether or not a step throws.
    ''' </summary>
    Public Shared Function SendFileToPrinter(ByVal szPrinterName As String, ByVal szFileName As String) As Boolean
        Dim fs As New FileStream(szFileName, FileMode.Open)
        ' Create a BinaryReader on the file.
        Dim br As New BinaryReader(fs)
        Try
        Dim bytes(fs.Length) As Byte
        Dim bSuccess As Boolean
        Dim pUnmanagedBytes As IntPtr
        bytes = br.ReadBytes(Convert.ToInt32(fs.Length))
        ' WritePrinter takes a raw pointer, so the managed bytes are copied into unmanaged memory
        ' of the same length.
        pUnmanagedBytes = Marshal.AllocCoTaskMem(Convert.ToInt32(fs.Length))
        Marshal.Copy(bytes, 0, pUnmanagedBytes, Fs.Length)
        bSuccess = RawPrinterHelper.SendBytesToPrinter(szPrinterName, pUnmanagedBytes, fs.Length)
        Marshal.FreeCoTaskMem(pUnmanagedBytes)
        fs.Close()
        Return bSuccess
        Finally
            ' Closing the reader also closes the underlying file stream.
            br.Close()
        End Try
    End Function 'SendFileToPrinter

    ''' <summary>
    ''' Unlike the other helpers this is an instance method, so it needs a RawPrinterHelper object.
    ''' The string becomes a null-terminated buffer in the system ANSI code page, and dwCount is the
    ''' character count, so the terminator is not sent. With a single-byte code page, "AB" gives
    ''' dwCount 2 and exactly two bytes reach the printer.
    ''' </summary>
    Public Sub SendStringToPrinter(ByVal szPrinterName As String, ByVal szString As String)
        Dim pBytes As IntPtr
        Dim dwCount As Int32
        dwCount = szString.Length()
        pBytes = Marshal.StringToCoTaskMemAnsi(szString)
        RawPrinterHelper.SendBytesToPrinter(szPrinterName, pBytes, dwCount)
        Marshal.FreeCoTaskMem(pBytes)
    End Sub
End Class ' class RawPrinterHelper
''' <summary>
''' Each loader assigns a new DataTable on every call, so code still holding an older table object
''' keeps the old rows.
''' </summary>
Module ItemModule
    Public itemDt As DataTable
    ''' <summary>
    ''' Copy of itemDt cut down to the CODE, BILLNAME, PACKING, PRODUCT and GCODE columns, filled by
    ''' DataTable_Items.
    ''' </summary>
    Public itemDtFind As DataTable
    Public dtItemClone As DataTable
    Public probatDt As DataTable
    Public hsnDt As DataTable
    ''' <summary>
    ''' Rate rows whose DateFrom–DateTo span covers the day DataTable_Items ran, restricted to rows
    ''' with null edisc1 and pcode.
    ''' </summary>
    Public dtDateRate As DataTable
    ''' <summary>
    ''' Loads the items table and today's rates over one connection, then builds itemDtFind. An
    ''' error only shows a message box, so itemDt may keep its earlier value or be a new, partly
    ''' filled table.
    ''' </summary>
    Public Sub DataTable_Items()
        Dim conItem As OleDb.OleDbConnection = New OleDb.OleDbConnection
        Try
            conItem.ConnectionString = connectionString
            conItem.Open()
            Dim cmditem As OleDb.OleDbCommand = New OleDb.OleDbCommand
            cmditem = New OleDb.OleDbCommand
            cmditem.Connection = conItem
            ' DataFrom picks the SQL dialect for deriving myitemcode from NAME. On the server
            ' CAST(NAME AS INT) fails for non-numeric text. Val returns the leading number
            ' instead, so "12AB" gives 12 and "AB" gives 0.
            If DataFrom = "server" Then
                cmditem.CommandText = "select *,CAST(NAME AS INT)AS myitemcode from items"
            Else
                cmditem.CommandText = "select *,val(NAME)AS myitemcode from items"
            End If
            Dim adpt As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(cmditem)
            itemDt = New DataTable
            adpt.Fill(itemDt)

            cmditem = New OleDb.OleDbCommand
            cmditem.Connection = conItem
            ' OLE DB binds ? placeholders by position, not by the @b and @c names. Both receive
            ' today's date, selecting rows where DateFrom <= today <= DateTo.
            cmditem.CommandText = "select r.srno,r.DateFrom,r.DateTo,r.ratea,r.rateb,r.ratec,r.rated,r.ratee,r.ratef,r.rateg,r.rateh,r.ratei,r.mrp,r.prate,r.code,r.disc1,r.disc2 from rate as r where r.edisc1 is null and r.pcode IS NULL and r.datefrom<=? and r.dateto>=? "
            cmditem.Parameters.AddWithValue("@b", Today.Date)
            cmditem.Parameters.AddWithValue("@c", Today.Date)
            Dim adpt2 As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(cmditem)
            dtDateRate = New DataTable
            adpt2.Fill(dtDateRate)

            ' The column trimming below works on in-memory tables only, so the connection is no
            ' longer needed.
            conItem.Close()
            itemDtFind = New DataTable
            ' Copy duplicates both schema and rows, so removing columns from itemDtFind leaves
            ' itemDt whole.
            itemDtFind = itemDt.Copy
            ' Indexes are read from itemDt while columns are removed from itemDtFind by name, so
            ' removals do not shift the positions being read. The bound runs one past the last
            ' column, and that lookup's exception is swallowed by the inner Catch. With columns
            ' CODE, NAME, RATE, index 0 keeps CODE, 1 and 2 remove NAME and RATE, and 3 throws and
            ' is ignored.
            For i As Integer = 0 To itemDtFind.Columns.Count + 0
                Try
                    Dim column1 As DataColumn = itemDt.Columns.Item(i)
                    ' UCase makes the match case-insensitive, so a column named "code" or
                    ' "Packing" is also kept.
                    If UCase(column1.ColumnName) = "CODE" Or UCase(column1.ColumnName) = "BILLNAME" Or UCase(column1.ColumnName) = "PACKING" Or UCase(column1.ColumnName) = "PRODUCT" Or UCase(column1.ColumnName) = "GCODE" Then

                    Else
                        itemDtFind.Columns.Remove(column1.ColumnName)
                    End If
                Catch ex As Exception
                End Try
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            conItem.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Replaces probatDt with every row of the probat table; on error only a message box appears,
    ''' and probatDt keeps its old value or holds a partly filled new table.
    ''' </summary>
    Public Sub DataTable_Probat()
        Dim conProbat As OleDb.OleDbConnection = New OleDb.OleDbConnection
        Try
            conProbat.ConnectionString = connectionString
            conProbat.Open()
            Dim cmdProbat As OleDb.OleDbCommand = New OleDb.OleDbCommand
            cmdProbat = New OleDb.OleDbCommand
            cmdProbat.Connection = conProbat
            cmdProbat.CommandText = "select * from probat"
            Dim adpt As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(cmdProbat)
            probatDt = New DataTable
            adpt.Fill(probatDt)
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            ' Runs even when Open failed; closing a connection that is not open raises no error.
            conProbat.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same load pattern as DataTable_Probat, with hsnDt rows ordered by code and then details.
    ''' </summary>
    Public Sub DataTable_HSNSAC()
        Dim conHSNSAC As OleDb.OleDbConnection = New OleDb.OleDbConnection
        Try
            conHSNSAC.ConnectionString = connectionString
            conHSNSAC.Open()

            Dim cmdHSNSAC As OleDb.OleDbCommand = New OleDb.OleDbCommand
            cmdHSNSAC = New OleDb.OleDbCommand
            cmdHSNSAC.Connection = conHSNSAC
            cmdHSNSAC.CommandText = "select * from hsnmst order by code,details"
            Dim adpt As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(cmdHSNSAC)
            hsnDt = New DataTable
            adpt.Fill(hsnDt)

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            conHSNSAC.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Holds one item line: number, code, product, size, quantity, unit, rate, amount, image
    ''' references, and deleted and canceled flags. Every property only reads or writes its backing
    ''' field, with no validation. ItemAmount is stored separately and is not computed from ItemQty
    ''' or ItemRate.
    ''' </summary>
    Public Class CustomerDisplayItemClass

        Private _sno As Double = 0D
        Private _itemCode As Double = 0D
        Private _image As String = String.Empty
        Private _imgServer As String = String.Empty
        Private _productName As String = String.Empty
        Private _itemSize As String = String.Empty
        ''' <summary>
        ''' Quantity is held as text while rate and amount are Doubles, so any arithmetic needs a
        ''' conversion first.
        ''' </summary>
        Private _itemQty As String = String.Empty
        Private _itemUnit As String = String.Empty
        Private _itemRate As Double = 0D
        Private _itemAmount As Double = 0D
        Private _isDeleted As Boolean = False
        Private _isCanceled As Boolean = False
        Public Property Sno() As Double
            Get
                Return _sno
            End Get
            Set(ByVal value As Double)
                _sno = value
            End Set
        End Property
        Public Property Image() As String
            Get
                Return _image
            End Get
            Set(ByVal value As String)
                _image = value
            End Set
        End Property
        Public Property ProductName() As String
            Get
                Return _productName
            End Get
            Set(ByVal value As String)
                _productName = value
            End Set
        End Property
        Public Property ItemSize() As String
            Get
                Return _itemSize
            End Get
            Set(ByVal value As String)
                _itemSize = value
            End Set
        End Property
        Public Property ItemQty() As String
            Get
                Return _itemQty
            End Get
            Set(ByVal value As String)
                _itemQty = value
            End Set
        End Property
        Public Property ItemRate() As Double
            Get
                Return _itemRate
            End Get
            Set(ByVal value As Double)
                _itemRate = value
            End Set
        End Property
        Public Property ItemAmount() As Double
            Get
                Return _itemAmount
            End Get
            Set(ByVal value As Double)
                _itemAmount = value
            End Set
        End Property
        Public Property ItemCode() As Double
            Get
                Return _itemCode
            End Get
            Set(ByVal value As Double)
                _itemCode = value
            End Set
        End Property
        Public Property IsDeleted() As Boolean
            Get
                Return _isDeleted
            End Get
            Set(ByVal value As Boolean)
                _isDeleted = value
            End Set
        End Property
        Public Property IsCanceled() As Boolean
            Get
                Return _isCanceled
            End Get
            Set(ByVal value As Boolean)
                _isCanceled = value
            End Set
        End Property


        Public Property ImgServer() As String
            Get
                Return _imgServer
            End Get
            Set(ByVal value As String)
                _imgServer = value
            End Set
        End Property
        Public Property ItemUnit() As String
            Get
                Return _itemUnit
            End Get
            Set(ByVal value As String)
                _itemUnit = value
            End Set
        End Property
        ''' <summary>
        ''' Leaves every field at its declared default: zero, an empty string or False.
        ''' </summary>
        Public Sub New()

        End Sub
    End Class
End Module

#End Region
