''' <summary>
''' A drop-down suggestion grid that attaches itself to a host container and filters a DataTable by
''' its "sname" column as the user types in a linked TextBox. MyNew must be called before use: it
''' stores the table, the source box and the target control, binds the grid and hooks the box's
''' TextChanged and KeyDown events. Typing in the box refilters through TextChanged, and the Down
''' arrow moves focus into the grid. In the grid, typed characters are added to the box, which
''' refilters again. Enter copies the chosen first-column value back, focuses the target and hides
''' the list, while Escape returns focus to the box.
''' </summary>
Public Class AutoCompUC
    Dim MyDataList As New DataTable
    Dim MyObjectFrom As New TextBox
    Dim MyObjectTo = New Object
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        DGV.RowTemplate.Height = 30
        FormatDataGridView(DGV, StyleGrid.Regular, BackColor, "Calibri", Color.Blue, BackColor, Color.Blue, 2)
        ' Alternate rows are 10 units darker per channel than the control's background; for
        ' example, a background of (240,240,240) gives (230,230,230).
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(BackColor.R - 10, BackColor.G - 10, BackColor.B - 10))
        DGV.ScrollBars = ScrollBars.Vertical
    End Sub


    ''' <summary>
    ''' Each call adds another pair of handlers to objFrom. The control is then placed in the given
    ''' container at the given position and height.
    ''' </summary>
    Sub MyNew(ByRef control As Object, ByRef objFrom As TextBox, ByRef objTo As Object,
              ByRef DataList As DataTable, MyHeigh As Double, MyTop As Double, MyLeft As Double)

        MyDataList = DataList
        MyObjectFrom = objFrom
        MyObjectTo = objTo
        DGV.DataSource = MyDataList.DefaultView
        ' Column 0 fills the grid width, and it is also the column whose value Enter copies back.
        DGV.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

        AddHandler MyObjectFrom.TextChanged, AddressOf TextFrom_TextChanged
        AddHandler MyObjectFrom.KeyDown, AddressOf TextFrom_KeyDown

        '----إضافة العنصر المراد إظهار المنسدلة فوقة----
        control.Controls.Remove(Me)
        control.Controls.Add(Me)
        Me.BringToFront()
        Me.Left = MyLeft
        Me.Top = MyTop
        Me.Height = MyHeigh
        '------------------------------------------------
    End Sub


    Private Sub AutoList_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV.KeyPress
        ' The character code is compared numerically with Keys values; for example, Keys.Back is
        ' 8, Keys.Enter is 13 and Keys.Escape is 27.
        Dim i = Asc(e.KeyChar)
        If Not (i = Keys.Up Or i = Keys.Down Or i = Keys.PageDown Or i = Keys.PageUp Or i = 19 _
           Or i = 1 Or i = 22 Or i = 5 Or i = 20 Or i = 24 _
           Or i = 4 Or i = 6 Or i = 43 Or i = 7 Or i = 18) Then

            If Not i = Keys.Enter And Not i = Keys.Escape And (Not i = 113 Or e.KeyChar = "q") And (Not i = 114 Or e.KeyChar = "r") Then
                If i = Keys.Back Then
                    ' Backspace drops the last character of the source text, and an empty text is
                    ' left alone.
                    If Len(MyObjectFrom.Text) > 0 Then MyObjectFrom.Text = Mid(MyObjectFrom.Text, 1, Len(MyObjectFrom.Text) - 1)
                Else
                    If Not (i = Keys.Escape Or i = Keys.Enter Or i = Keys.Up Or i = Keys.Down Or
            i = Keys.Left Or i = Keys.Right Or i = Keys.PageUp Or i = Keys.PageDown Or
            i = Keys.Menu Or i = Keys.RWin Or i = Keys.LWin Or i = Keys.End Or i = Keys.Home) Then
                        ' Other characters are appended and the whole text is uppercased. Setting
                        ' Text also raises TextChanged, which refilters as well.
                        MyObjectFrom.Text = UCase(MyObjectFrom.Text + Chr(i))
                    End If
                End If

                If Not (i = Keys.Escape Or i = Keys.Enter Or i = Keys.Up Or i = Keys.Down Or
                i = Keys.Left Or i = Keys.Right Or i = Keys.Delete Or i = Keys.PageUp Or i = Keys.PageDown Or
                i = Keys.Menu Or i = Keys.RWin Or i = Keys.LWin Or i = Keys.End Or i = Keys.Home) Then

                    ' This builds the same filter as TextChanged, but here it has no Try block
                    ' around it.
                    Dim newFilter = "sname like '%" & EscapeLikeValue(MyObjectFrom.Text) & "%' "
                    Dim view_1 = New DataView(MyDataList, (newFilter), "sname", DataViewRowState.CurrentRows)
                    DGV.DataSource = view_1

                End If
            End If
        End If

    End Sub


    Private Sub AutoList_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        If (e.KeyCode = Keys.Escape) Then
            MyObjectFrom.Focus()
            Exit Sub
        End If
        If (e.KeyCode = Keys.Return) Then
            If DGV.CurrentRow Is Nothing Then Exit Sub
            ' Setting the text from the current row's first cell raises TextChanged, so the list
            ' is refiltered to match it.
            MyObjectFrom.Text = DGV.Rows(DGV.CurrentRow.Index).Cells(0).Value
            MyObjectTo.Focus()
            Me.Visible = False

            Exit Sub
        End If

    End Sub

    Private Sub TextFrom_TextChanged(sender As Object, e As EventArgs)
        ' Any error while building the filter or view is swallowed, which leaves the previous view
        ' bound to the grid.
        Try
            'حفظ مؤقت لقيمة البحث
            Dim newFilter = "sname Like '%" & EscapeLikeValue(MyObjectFrom.Text) & "%' "
            'نشئ كائن عرض بيانات لإعادة تصفية البيانات وعرضها على الشبكة
            Dim view_1 = New DataView(MyDataList, (newFilter), "sname", DataViewRowState.CurrentRows)
            'عرض نتائج البحث على الشبكة
            DGV.DataSource = view_1
        Catch ex As Exception
        End Try

    End Sub


    Private Sub TextFrom_KeyDown(sender As Object, e As KeyEventArgs)
        If (e.KeyCode = Keys.Down) Then
            DGV.Focus()
        End If
    End Sub


    Private Sub List_Enter(sender As Object, e As EventArgs) Handles DGV.Enter
        ' The strong selection colours show only while the grid has focus, and List_Leave sets
        ' them back to the background colour.
        DGV.DefaultCellStyle.SelectionBackColor = Color.Blue
        DGV.DefaultCellStyle.SelectionForeColor = Color.White
    End Sub


    Private Sub List_Leave(sender As Object, e As EventArgs) Handles DGV.Leave
        DGV.DefaultCellStyle.SelectionBackColor = BackColor
        DGV.DefaultCellStyle.SelectionForeColor = Color.Blue
    End Sub


    ''' <summary>
    ''' Escapes text for a LIKE filter expression. Brackets, * and % are wrapped in brackets so they
    ''' match literally, and a single quote is doubled so the quoted string stays closed; for
    ''' example, "50%" becomes "50[%]" and "O'Neil" becomes "O''Neil".
    ''' </summary>
    Private Function EscapeLikeValue(value As String) As String
        Dim sb As New System.Text.StringBuilder()
        For Each ch As Char In value
            Select Case ch
                Case "["c, "]"c, "*"c, "%"c
                    sb.Append("[").Append(ch).Append("]")
                Case "'"c
                    sb.Append("''")
                Case Else
                    sb.Append(ch)
            End Select
        Next
        Return sb.ToString()
    End Function


End Class
