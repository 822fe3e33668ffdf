' Reads one series record from the supportall table over OleDb and copies it into a SeriesClass,
' putting fixed defaults in place of blank optional columns. GetSeriesByCode builds a
' parameterized query whose filter depends on whether a code is given. It fills a DataTable,
' closes the connection and maps only the first row. SeriesClass is a plain holder whose
' constructor sets every field to an empty string except Sgcode, which starts as "SERIES". Errors
' are reported in a message box rather than thrown, so the caller gets an object back even when
' the query fails.
Imports System.Data.OleDb
Imports CaldaTro
Module MultiSeriesModule

    ''' <summary>
    ''' Returns a SeriesClass for one SERIES row of supportall. When no row matches, the result
    ''' keeps its constructor values, mostly empty strings. When a step throws (a null seriesCode
    ''' among them), the error is shown and the fields set so far are kept.
    ''' </summary>
    Public Function GetSeriesByCode(ByVal series As String, ByVal seriesCode As String, ByVal seriesUsedFor As String) As SeriesClass
        Dim _SeriesClass As New SeriesClass
        Dim connSup As OleDbConnection
        connSup = New OleDbConnection
        Try
            connSup.ConnectionString = connectionString
            connSup.Open()
            Dim CmsSup As OleDbCommand
            CmsSup = New OleDbCommand
            CmsSup.Connection = connSup
            ' OleDb binds parameters by position, not by name. The ? markers take values in the
            ' order the AddWithValue calls run, so every later add must follow the order of
            ' markers in the finished command text. The trailing space keeps the appended "and"
            ' clause separate.
            CmsSup.CommandText = ("select * from supportall where sgcode=? ")
            CmsSup.Parameters.AddWithValue("@sgcode", "SERIES")

            ' A non-empty code selects by code alone. An empty code falls back to matching parnam
            ' and gcode. For example, seriesCode "" with series "A" and seriesUsedFor "S" queries
            ' sgcode='SERIES' and parnam='A' and gcode='S'.
            If seriesCode.Length > 0 Then
                CmsSup.CommandText += "and code=? "
                CmsSup.Parameters.AddWithValue("@code", seriesCode)
            Else
                CmsSup.CommandText += "and parnam=? and gcode=? "
                CmsSup.Parameters.AddWithValue("@parnam", series)
                CmsSup.Parameters.AddWithValue("@gcode", seriesUsedFor)
            End If

            Dim dascolSup As New OleDbDataAdapter(CmsSup)
            Dim ColSup As New DataTable
            dascolSup.Fill(ColSup)
            ' The data is already in the DataTable, so the connection can close before the rows
            ' are mapped. The Finally block calls Close again, and closing an already closed
            ' OleDbConnection does not throw.
            connSup.Close()
            ' Exit For at the end of the body means only the first returned row is mapped. Any
            ' further matches are ignored, in whatever order the database returns them.
            For Each Row As DataRow In ColSup.Rows
                ' A DBNull in code, sname, parnam or tname fails the conversion to String. Every
                ' series is saved with these, but not always with form and gcode (a series taken
                ' over from Marg has neither), so those two have String.Empty appended.
                _SeriesClass.SeriesCode = Row("code")
                _SeriesClass.SeriesName = Row("sname")
                _SeriesClass.Series = Row("parnam")
                _SeriesClass.CashCreditStatus = Row("tname")

                ' Concatenating String.Empty turns DBNull into "" before Trim. A null or
                ' whitespace-only type, such as "  ", therefore trims to length 0 and becomes "P".
                If (Trim(Row("type") & String.Empty)).Length > 0 Then
                    _SeriesClass.Calculation = Row("type")
                Else
                    _SeriesClass.Calculation = "P"
                End If

                _SeriesClass.PrintFormat = Row("form") & String.Empty
                _SeriesClass.SeriesUsedFor = Row("gcode") & String.Empty

                ' This is the same null-safe blank test as for type, so a missing onbases becomes
                ' "Default".
                If (Trim(Row("onbases") & String.Empty)).Length > 0 Then
                    _SeriesClass.SeriesRate = Row("onbases")
                Else
                    _SeriesClass.SeriesRate = "Default"
                End If

                ' Only a value that trims to exactly "YES" is kept, and it is assigned untrimmed:
                ' a stored " YES" is copied as " YES". Null and every other value become "NO".
                If Trim(Row("misc1") & String.Empty) = "YES" Then
                    _SeriesClass.DateWiseRate = Row("misc1")
                Else
                    _SeriesClass.DateWiseRate = "NO"
                End If
                Exit For
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            connSup.Close()
        End Try

        Return _SeriesClass
    End Function

    Public Class SeriesClass
        Private _seriesCode As String
        Private _seriesName As String
        Private _series As String
        Private _sgcode As String
        Private _cashCreditStatus As String
        Private _calculation As String
        Private _printFormat As String
        Private _seriesUsedFor As String

        Private _seriesRate As String
        Private _dateWiseRate As String

        Public Sub New()
            _seriesCode = String.Empty
            _seriesName = String.Empty
            _series = String.Empty
            ' This matches the sgcode value the query filters on. GetSeriesByCode never assigns
            ' Sgcode, so returned objects keep "SERIES".
            _sgcode = "SERIES"
            _cashCreditStatus = String.Empty
            _calculation = String.Empty
            _printFormat = String.Empty
            _seriesUsedFor = String.Empty

            _seriesRate = String.Empty
            _dateWiseRate = String.Empty
        End Sub

        Public Property SeriesCode As String
            Get
                Return _seriesCode
            End Get
            Set(value As String)
                _seriesCode = value
            End Set
        End Property

        Public Property SeriesName As String
            Get
                Return _seriesName
            End Get
            Set(value As String)
                _seriesName = value
            End Set
        End Property

        Public Property Series As String
            Get
                Return _series
            End Get
            Set(value As String)
                _series = value
            End Set
        End Property

        Public Property Sgcode As String
            Get
                Return _sgcode
            End Get
            Set(value As String)
                _sgcode = value
            End Set
        End Property

        Public Property CashCreditStatus As String
            Get
                Return _cashCreditStatus
            End Get
            Set(value As String)
                _cashCreditStatus = value
            End Set
        End Property

        Public Property Calculation As String
            Get
                Return _calculation
            End Get
            Set(value As String)
                _calculation = value
            End Set
        End Property

        Public Property PrintFormat As String
            Get
                Return _printFormat
            End Get
            Set(value As String)
                _printFormat = value
            End Set
        End Property

        Public Property SeriesUsedFor As String
            Get
                Return _seriesUsedFor
            End Get
            Set(value As String)
                _seriesUsedFor = value
            End Set
        End Property

        Public Property SeriesRate As String
            Get
                Return _seriesRate
            End Get
            Set(value As String)
                _seriesRate = value
            End Set
        End Property

        Public Property DateWiseRate As String
            Get
                Return _dateWiseRate
            End Get
            Set(value As String)
                _dateWiseRate = value
            End Set
        End Property
    End Class

End Module
