Imports System.Data.OleDb
Imports System.Drawing.Printing

''' <summary>
''' The customer registers of the water works reports (ledgers, binder): the waterbills rows of a
''' computer-number range in the chosen order, printed as a table a page at a time.
''' </summary>
Module WaterWorksReportModule
    ''' <summary>
    ''' waterbills rows with cno from noFrom to noTo (noTo 0: no upper end), ordered by computer
    ''' number, by type or by series as the Order By field of the bill generator offers.
    ''' </summary>
    Public Function WaterWorks_LoadRegister(ByVal noFrom As Double, ByVal noTo As Double, ByVal orderBy As String) As DataTable
        Dim dt As New DataTable
        Using cn As New OleDbConnection(connectionString)
            cn.Open()
            Dim cmd As New OleDbCommand With {.Connection = cn}
            cmd.CommandText = "select * from waterbills where val(cno)>=?"
            cmd.Parameters.AddWithValue("@from", noFrom)
            If noTo > 0 Then
                cmd.CommandText &= " and val(cno)<=?"
                cmd.Parameters.AddWithValue("@to", noTo)
            End If
            If orderBy = "TYPE" Then
                cmd.CommandText &= " order by [type],val(cno)"
            ElseIf orderBy = "SERIES" Then
                cmd.CommandText &= " order by series,val(cno)"
            Else
                cmd.CommandText &= " order by val(cno)"
            End If
            Dim da As New OleDbDataAdapter(cmd)
            da.Fill(dt)
        End Using
        Return dt
    End Function

    ''' <summary>
    ''' Prints one page of rows from row (which moves on): the company, the title, the column
    ''' captions, then as many rows as fit; numbers right-aligned, a total line under the amount
    ''' columns (sumCols) on the last page. Returns True while rows remain.
    ''' </summary>
    Public Function WaterWorks_PrintPage(ByVal e As PrintPageEventArgs, ByVal title As String, ByVal dt As DataTable,
                                         ByVal cols() As String, ByVal heads() As String, ByVal widths() As Integer,
                                         ByVal sumCols() As String, ByRef row As Integer) As Boolean
        Dim g As Graphics = e.Graphics
        Dim f As New Font("Courier New", 9), fb As New Font("Courier New", 9, FontStyle.Bold)
        Dim lineH As Single = f.GetHeight(g) + 4
        Dim x As Single = e.MarginBounds.Left - 50, y As Single = e.MarginBounds.Top - 50
        g.DrawString(compname, New Font("Courier New", 13, FontStyle.Bold), Brushes.Black, x, y)
        y += 24
        g.DrawString(title, fb, Brushes.Black, x, y)
        y += lineH + 4
        Dim cx As Single = x
        For i As Integer = 0 To cols.Length - 1
            g.DrawString(heads(i), fb, Brushes.Black, cx, y)
            cx += widths(i)
        Next
        y += lineH
        g.DrawLine(Pens.Black, x, y, cx, y)
        y += 2
        Dim bottom As Single = e.MarginBounds.Bottom + 40
        While row < dt.Rows.Count AndAlso y + lineH < bottom
            cx = x
            For i As Integer = 0 To cols.Length - 1
                Dim v As Object = dt.Rows(row)(cols(i))
                Dim s As String
                If TypeOf v Is Date Then
                    s = Format(v, "dd-MM-yyyy")
                ElseIf TypeOf v Is Double Then
                    s = Format(v, "0.00")
                Else
                    s = v & String.Empty
                End If
                If TypeOf v Is Double Then
                    g.DrawString(s, f, Brushes.Black, cx + widths(i) - g.MeasureString(s, f).Width - 4, y)
                Else
                    g.DrawString(s, f, Brushes.Black, New RectangleF(cx, y, widths(i) - 4, lineH))
                End If
                cx += widths(i)
            Next
            y += lineH
            row += 1
        End While
        g.DrawLine(Pens.Black, x, y, cx, y)
        If row < dt.Rows.Count Then Return True
        cx = x
        y += 2
        For i As Integer = 0 To cols.Length - 1
            If Array.IndexOf(sumCols, cols(i)) >= 0 Then
                Dim tot As Double = 0
                For Each r As DataRow In dt.Rows
                    tot += Val(r(cols(i)) & String.Empty)
                Next
                Dim s As String = Format(tot, "0.00")
                g.DrawString(s, fb, Brushes.Black, cx + widths(i) - g.MeasureString(s, fb).Width - 4, y)
            ElseIf i = 0 Then
                g.DrawString("Total", fb, Brushes.Black, cx, y)
            End If
            cx += widths(i)
        Next
        Return False
    End Function
End Module
