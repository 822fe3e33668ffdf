' Stand-in for Microsoft.Office.Interop.Excel.Application and Workbooks (Excel itself is not to be had here).
' `New Excel.Application` makes one; CreateObject("Excel.Application") finds it through the ProgId attribute:
' Mono's Microsoft.VisualBasic looks through the .dll/.exe files beside the program for a class whose ProgId
' (or full name) fits. Workbooks are EPPlus packages; Visible = True shows each saved workbook with the
' desktop's viewer, as Excel shows its window.
Imports System.Runtime.InteropServices

Namespace Global.Microsoft.Office.Interop.Excel

    <ProgId("Excel.Application")>
    Public Class Application
        Private _visible As Boolean

        Public Sub New()
            Workbooks = New Workbooks(Me)
        End Sub

        Public ReadOnly Property Workbooks As Workbooks
        Public Property DisplayAlerts As Boolean = True
        Public Property AlertBeforeOverwriting As Boolean = True
        Public Property ScreenUpdating As Boolean = True
        Public Property EnableEvents As Boolean = True

        Public ReadOnly Property ActiveWorkbook As Workbook
            Get
                Return Workbooks.Active
            End Get
        End Property

        Public ReadOnly Property ActiveSheet As Worksheet
            Get
                Return If(Workbooks.Active Is Nothing, Nothing, Workbooks.Active.ActiveSheet)
            End Get
        End Property

        ''' <summary>Excel shows its window with the open workbooks: each one that is on disk opens in the desktop's viewer.</summary>
        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                If value AndAlso Not _visible Then
                    For Each wb In Workbooks.List
                        If wb.FullName <> "" AndAlso IO.File.Exists(wb.FullName) Then ShowFile(wb.FullName)
                    Next
                End If
                _visible = value
            End Set
        End Property

        ''' <summary>Closes every workbook without saving, as Excel does when it quits with alerts off.</summary>
        Public Sub Quit()
            For Each wb In Workbooks.List.ToArray()
                wb.Close(False)
            Next
        End Sub

        ''' <summary>Opens a file with the desktop's default program; where there is none (no desktop), nothing is shown.</summary>
        Friend Shared Sub ShowFile(path As String)
            Try
                Process.Start(New ProcessStartInfo(path) With {.UseShellExecute = True})
            Catch ex As ComponentModel.Win32Exception
            End Try
        End Sub
    End Class

    Public Class Workbooks
        Implements IEnumerable

        Friend ReadOnly List As New List(Of Workbook)
        Friend Active As Workbook

        Friend Sub New(app As Application)
            Application = app
        End Sub

        Public ReadOnly Property Application As Application

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(Index As Object) As Workbook
            Get
                If TypeOf Index Is String Then
                    Return List.First(Function(w) String.Equals(w.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
                End If
                Return List(CInt(Index) - 1)
            End Get
        End Property

        ''' <summary>A new workbook with one sheet, or, given a file name, a new workbook made from that template.</summary>
        Public Function Add(Optional Template As Object = Nothing) As Workbook
            Dim wb As Workbook
            If TypeOf Template Is String Then
                wb = Workbook.Load(Me, CStr(Template))
                wb.FullName = ""
            Else
                wb = New Workbook(Me)
            End If
            Opened(wb)
            Return wb
        End Function

        ''' <summary>Opens an .xlsx workbook (whatever its extension) or a CSV file; the other arguments of Excel's Open change nothing here.</summary>
        Public Function Open(Filename As String, Optional UpdateLinks As Object = Nothing, Optional [ReadOnly] As Object = Nothing,
                             Optional Format As Object = Nothing, Optional Password As Object = Nothing, Optional WriteResPassword As Object = Nothing,
                             Optional IgnoreReadOnlyRecommended As Object = Nothing, Optional Origin As Object = Nothing, Optional Delimiter As Object = Nothing,
                             Optional Editable As Object = Nothing, Optional Notify As Object = Nothing, Optional Converter As Object = Nothing,
                             Optional AddToMru As Object = Nothing, Optional Local As Object = Nothing, Optional CorruptLoad As Object = Nothing) As Workbook
            Dim wb = Workbook.Load(Me, Filename)
            Opened(wb)
            Return wb
        End Function

        Private Sub Opened(wb As Workbook)
            List.Add(wb)
            Active = wb
        End Sub

        Friend Sub Closed(wb As Workbook)
            List.Remove(wb)
            If Active Is wb Then Active = List.LastOrDefault()
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.ToArray().GetEnumerator()
        End Function
    End Class

End Namespace
