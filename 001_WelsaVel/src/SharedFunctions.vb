' Shared helpers that set up WinForms DataGridView grids and columns, style rows by ledger level,
' format amounts, and check typed combo-box text. FormatDataGridView turns a grid into a
' read-only, headerless, borderless list with full-row selection and hooks
' CancelEditNotBegunByCode into it. AddColToDGV then builds the columns, or FormatColofDGV
' restyles columns that already exist. FormatRow, FormatDGVRow and DGV_DefaultCellStyle set fonts
' and colours by LedgerLevel. The class keeps no fields, so each method works only on the control
' or value passed to it.
Option Strict On
Imports System.Windows.Forms
Imports System.Drawing

Public Class SharedFunctions

    ''' <summary>
    ''' Picks the font style in FormatDataGridView; Bold is the first member, value 0, which that
    ''' method compares against as a bare literal.
    ''' </summary>
    Public Enum StyleGrid
        Bold
        Regular
        Italic
        StrikOut
    End Enum

    ''' <summary>
    ''' Row hierarchy level; FormatRow maps TopGroup to regular, Subgroup to bold, Ledger to italic
    ''' and anything else to strikeout, while FormatDGVRow uses its own mapping.
    ''' </summary>
    Public Enum LedgerLevel
        TopGroup
        Subgroup
        Ledger
        StrikOut
    End Enum

    ''' <summary>
    ''' Left gets no cell style of its own in the column builders, so such a column takes the grid's
    ''' default alignment.
    ''' </summary>
    Public Enum Align
        Left
        Centre
        Right
    End Enum

    ''' <summary>
    ''' Sets the row's own style, which overrides the grid default; every branch sets the same
    ''' colours and only the font style differs. Size is 10 + iIncreaseFont points, so -2 gives 8
    ''' pt, and a total of 0 or less makes the Font constructor throw.
    ''' </summary>
    Public Shared Sub FormatRow(dgvRow As DataGridViewRow, level As LedgerLevel, colorBack As Color, nameFont As String, colorFont As Color, Optional iIncreaseFont As Integer = 0)
        If level = LedgerLevel.TopGroup Then
            dgvRow.DefaultCellStyle.BackColor = colorBack
            dgvRow.DefaultCellStyle.Font = New System.Drawing.Font(nameFont, 10 + iIncreaseFont, FontStyle.Regular, GraphicsUnit.Point)
            dgvRow.DefaultCellStyle.ForeColor = colorFont
        ElseIf level = LedgerLevel.Subgroup Then
            dgvRow.DefaultCellStyle.BackColor = colorBack
            dgvRow.DefaultCellStyle.Font = New System.Drawing.Font(nameFont, 10 + iIncreaseFont, FontStyle.Bold, GraphicsUnit.Point)
            dgvRow.DefaultCellStyle.ForeColor = colorFont
        ElseIf level = LedgerLevel.Ledger Then 'FontStyle.Italic
            dgvRow.DefaultCellStyle.BackColor = colorBack
            dgvRow.DefaultCellStyle.Font = New System.Drawing.Font(nameFont, 10 + iIncreaseFont, FontStyle.Italic, GraphicsUnit.Point)
            dgvRow.DefaultCellStyle.ForeColor = colorFont
        Else 'FontStyle.StrikeOut
            dgvRow.DefaultCellStyle.BackColor = colorBack
            dgvRow.DefaultCellStyle.Font = New System.Drawing.Font(nameFont, 10 + iIncreaseFont, FontStyle.Strikeout, GraphicsUnit.Point)
            dgvRow.DefaultCellStyle.ForeColor = colorFont
        End If
    End Sub

    ''' <summary>
    ''' Uses fixed HTML colours and Lucida Console at 9 + iIncreaseFont points; only TopGroup and
    ''' Subgroup change the background.
    ''' </summary>
    Public Shared Sub FormatDGVRow(dgvRow As DataGridViewRow, level As LedgerLevel, Optional iIncreaseFont As Integer = 0)
        If level = LedgerLevel.TopGroup Then
            dgvRow.DefaultCellStyle.BackColor = ColorTranslator.FromHtml("#B8CCE4")
            dgvRow.DefaultCellStyle.Font = New System.Drawing.Font("Lucida Console", 9 + iIncreaseFont, FontStyle.Bold, GraphicsUnit.Point)
        ElseIf level = LedgerLevel.Subgroup Then
            dgvRow.DefaultCellStyle.BackColor = ColorTranslator.FromHtml("#DCE6F1")
            dgvRow.DefaultCellStyle.Font = New System.Drawing.Font("Lucida Console", 9 + iIncreaseFont, FontStyle.Italic, GraphicsUnit.Point)
        Else
            ' Assigns the back colour to itself, so Ledger and StrikOut rows keep whatever
            ' background they already had and only their font resets to regular.
            dgvRow.DefaultCellStyle.BackColor = dgvRow.DefaultCellStyle.BackColor
            dgvRow.DefaultCellStyle.Font = New System.Drawing.Font("Lucida Console", 9 + iIncreaseFont, FontStyle.Regular, GraphicsUnit.Point)
        End If
    End Sub

    ''' <summary>
    ''' DBNull, Nothing and "" all count as 0; any other value goes through Convert.ToDecimal, so
    ''' non-numeric text throws FormatException.
    ''' </summary>
    Public Shared Function FormatAmountValue(strVal As Object, Optional isSupressZero As Boolean = True) As String
        Dim decVal As Decimal = 0
        If IsDBNull(strVal) OrElse String.IsNullOrEmpty(CStr(strVal)) = True Then
            decVal = 0
        Else
            decVal = Convert.ToDecimal(strVal)
        End If
        If isSupressZero = False Then
            ' Str of the integer part has a leading space or minus sign, and (length - 3) \ 2
            ' "##\," groups are put in front of "##0.00". For 1234567.891, Str gives " 1234567"
            ' (length 8), which yields 2 groups and the pattern "##\,##\,##0.00", so the result is
            ' "12,34,567.89".
            FormatAmountValue = CStr(IIf(Convert.ToDecimal(decVal.ToString.Trim) = 0, "0.00", Format((decVal), Replace(Space((Len(Str(Fix(decVal))) - 3) \ 2), " ", "##\,") & "##0.00")))
        Else
            ' Only an exact zero becomes "", so 0.001 still shows as "0.00" even when zeros are
            ' suppressed.
            FormatAmountValue = CStr(IIf(Convert.ToDecimal(decVal.ToString.Trim) = 0, "", Format((decVal), Replace(Space((Len(Str(Fix(decVal))) - 3) \ 2), " ", "##\,") & "##0.00")))
        End If
    End Function

    ''' <summary>
    ''' Null or empty text gives 0; other text goes through Convert.ToDecimal with the current
    ''' culture and throws if it is not numeric.
    ''' </summary>
    Public Shared Function DecimalValueForNullAndOther(strVal As String) As Decimal
        If String.IsNullOrEmpty(strVal) Then
            DecimalValueForNullAndOther = 0
        Else
            DecimalValueForNullAndOther = Convert.ToDecimal(strVal)
        End If
    End Function
    ''' <summary>
    ''' Takes every colour and the font from the caller, and turns off scroll bars, headers, borders
    ''' and all user resizing, adding and deleting.
    ''' </summary>
    Public Shared Sub FormatDataGridView(dgv As DataGridView, style As StyleGrid, colorBack As Color, nameFont As String, colorFont As Color _
                                     , colorSelectionBack As Color, colorSelectionFore As Color, Optional iIncreaseFont As Integer = 0)
        With dgv
            .BorderStyle = BorderStyle.None
            .BackgroundColor = colorBack
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False
            .AllowUserToAddRows = False

            .CellBorderStyle = DataGridViewCellBorderStyle.None
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .ColumnHeadersVisible = False
            .RowHeadersVisible = False
            .MultiSelect = False
            .ScrollBars = ScrollBars.None
            ' In this mode only code that calls BeginEdit starts an edit; CancelEditNotBegunByCode
            ' acts only while the grid is in this mode.
            .EditMode = DataGridViewEditMode.EditProgrammatically

            .DefaultCellStyle.ForeColor = colorFont
            .DefaultCellStyle.BackColor = colorBack
            .DefaultCellStyle.SelectionBackColor = colorSelectionBack
            .DefaultCellStyle.SelectionForeColor = colorSelectionFore

            ' A StyleGrid value outside the listed ones leaves the grid's font as it was, which is
            ' why the height step below checks for Nothing.
            If style = 0 Then
                .DefaultCellStyle.Font = New Drawing.Font(nameFont, 10 + iIncreaseFont, FontStyle.Bold)
            ElseIf style = StyleGrid.Regular Then
                .DefaultCellStyle.Font = New Drawing.Font(nameFont, 10 + iIncreaseFont, FontStyle.Regular)
            ElseIf style = StyleGrid.Italic Then
                .DefaultCellStyle.Font = New Drawing.Font(nameFont, 10 + iIncreaseFont, FontStyle.Italic)
            ElseIf style = StyleGrid.Italic Then
                .DefaultCellStyle.Font = New Drawing.Font(nameFont, 10 + iIncreaseFont, FontStyle.Italic)
            ElseIf style = StyleGrid.StrikOut Then
                .DefaultCellStyle.Font = New Drawing.Font(nameFont, 10 + iIncreaseFont, FontStyle.Strikeout)
            End If
            ' New rows are at least as tall as the font: Mono draws no text in a row lower than its
            ' font, where .NET draws it cut off.
            If .DefaultCellStyle.Font IsNot Nothing Then .RowTemplate.Height = Math.Max(.RowTemplate.Height, .DefaultCellStyle.Font.Height + 2)
            ' Mono's grid begins an edit itself on a key or a click (.NET never does in this mode). A
            ' grid formatted again (a list's refresh) keeps one handler.
            RemoveHandler .CellBeginEdit, AddressOf CancelEditNotBegunByCode
            AddHandler .CellBeginEdit, AddressOf CancelEditNotBegunByCode

        End With
    End Sub

    ' Cancels an edit of a grid in EditProgrammatically that the grid's own code began (Mono calls
    ' BeginEdit from ProcessKeyEventArgs, and on a click from SetCurrentCellAddressCore or a check box's
    ' OnContentClick); a BeginEdit that the program calls still edits.
    Private Shared Sub CancelEditNotBegunByCode(sender As Object, e As DataGridViewCellCancelEventArgs)
        ' FindIndex returns the innermost frame whose method is named BeginEdit, and frame i + 1
        ' is the caller of that method.
        Dim frames = New StackTrace().GetFrames()
        Dim i = Array.FindIndex(frames, Function(f) f.GetMethod().Name = "BeginEdit")
        ' The edit is cancelled only when BeginEdit's caller is declared in the assembly that
        ' holds DataGridView, that is, the grid library started the edit itself. A caller whose
        ' method or type is unavailable yields Nothing, which fails the Is test and lets the edit
        ' go on.
        If DirectCast(sender, DataGridView).EditMode = DataGridViewEditMode.EditProgrammatically AndAlso i >= 0 AndAlso i + 1 < frames.Length _
            AndAlso frames(i + 1).GetMethod()?.DeclaringType?.Assembly Is GetType(DataGridView).Assembly Then e.Cancel = True
    End Sub

    ''' <summary>
    ''' A check-box column gets only a minimum width of 10 and is not set read-only, so colWidth and
    ''' the alignment apply only to text columns, which are read-only and unsortable.
    ''' </summary>
    Public Shared Sub AddColToDGV(dgv As DataGridView, strName As String, strText As String, IsFill As Boolean, Alightment As Align _
                                  , IsVisible As Boolean, colWidth As Integer, Optional IsCheckBoxColumn As Boolean = False)
        Dim cl As DataGridViewColumn

        If IsCheckBoxColumn = True Then
            cl = New DataGridViewCheckBoxColumn
            ' With ThreeState off, the cell holds a plain two-state Boolean rather than an
            ' indeterminate state.
            CType(cl, DataGridViewCheckBoxColumn).ThreeState = False
            cl.MinimumWidth = 10
        Else
            cl = New DataGridViewTextBoxColumn
            cl.ReadOnly = True
            cl.SortMode = DataGridViewColumnSortMode.NotSortable
            cl.Width = colWidth
            cl.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            If Alightment = Align.Right Then
                Dim style As New DataGridViewCellStyle
                style.Alignment = DataGridViewContentAlignment.MiddleRight
                ' Right-aligned text columns also get bold Courier New at 14 points, overriding
                ' the grid's default font; centred columns change only their alignment.
                style.Font = New Drawing.Font("Courier New", 14, FontStyle.Bold)
                cl.DefaultCellStyle = style
            ElseIf Alightment = Align.Centre Then
                Dim style As New DataGridViewCellStyle
                style.Alignment = DataGridViewContentAlignment.MiddleCenter
                cl.DefaultCellStyle = style
            End If
        End If

        cl.HeaderText = strText
        cl.Name = strName
        cl.Visible = IsVisible
        dgv.Columns.Add(cl)
    End Sub
    ''' <summary>
    ''' Applies the same settings to a column looked up by name. An unknown name gives Nothing and
    ''' fails at the first member access, and the check-box cast throws if that column is not a
    ''' check-box column.
    ''' </summary>
    Public Shared Sub FormatColofDGV(dgv As DataGridView, strName As String, strText As String, IsFill As Boolean, Alightment As Align _
                                  , IsVisible As Boolean, colWidth As Integer, Optional IsCheckBoxColumn As Boolean = False)
        Dim cl As DataGridViewColumn

        If IsCheckBoxColumn = True Then
            cl = dgv.Columns(strName)
            CType(cl, DataGridViewCheckBoxColumn).ThreeState = False
            cl.MinimumWidth = 10
        Else
            cl = dgv.Columns(strName)
            cl.ReadOnly = True
            cl.SortMode = DataGridViewColumnSortMode.NotSortable
            cl.Width = colWidth
            cl.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            If Alightment = Align.Right Then
                Dim style As New DataGridViewCellStyle
                style.Alignment = DataGridViewContentAlignment.MiddleRight
                ' Replaces the column's whole DefaultCellStyle, so a right-aligned column built by
                ' AddColToDGV loses its Courier New font here.
                cl.DefaultCellStyle = style
            ElseIf Alightment = Align.Centre Then
                Dim style As New DataGridViewCellStyle
                style.Alignment = DataGridViewContentAlignment.MiddleCenter
                cl.DefaultCellStyle = style
            End If
        End If

        cl.HeaderText = strText
        cl.Name = strName
        cl.Visible = IsVisible
    End Sub

    ''' <summary>
    ''' Builds the text the combo box would hold after the key, keeping only the part before the
    ''' selected tail. For example, with text "Cash", "sh" selected and key "r", it checks "Car".
    ''' Returns True when no item begins with that text, using FindString's prefix match.
    ''' </summary>
    Public Shared Function ValidatecboKey(KeyChar As String, cbo As ComboBox) As Boolean
        KeyChar = Mid(cbo.Text, 1, cbo.Text.Length - cbo.SelectionLength) + KeyChar
        If cbo.FindString(KeyChar) < 0 Then
            ValidatecboKey = True
        Else
            ValidatecboKey = False
        End If
    End Function

    ''' <summary>
    ''' Uses the same level-to-font mapping as FormatRow but on the grid-wide default, so the style
    ''' reaches every cell that has no style of its own, and row styles set by FormatRow still win.
    ''' </summary>
    Public Shared Sub DGV_DefaultCellStyle(dgv As DataGridView, level As LedgerLevel, colorBack As Color, nameFont As String, colorFont As Color, Optional iIncreaseFont As Integer = 0)
        If level = LedgerLevel.TopGroup Then
            dgv.DefaultCellStyle.BackColor = colorBack
            dgv.DefaultCellStyle.Font = New System.Drawing.Font(nameFont, 10 + iIncreaseFont, FontStyle.Regular, GraphicsUnit.Point)
            dgv.DefaultCellStyle.ForeColor = colorFont
        ElseIf level = LedgerLevel.Subgroup Then
            dgv.DefaultCellStyle.BackColor = colorBack
            dgv.DefaultCellStyle.Font = New System.Drawing.Font(nameFont, 10 + iIncreaseFont, FontStyle.Bold, GraphicsUnit.Point)
            dgv.DefaultCellStyle.ForeColor = colorFont
        ElseIf level = LedgerLevel.Ledger Then 'FontStyle.Italic
            dgv.DefaultCellStyle.BackColor = colorBack
            dgv.DefaultCellStyle.Font = New System.Drawing.Font(nameFont, 10 + iIncreaseFont, FontStyle.Italic, GraphicsUnit.Point)
            dgv.DefaultCellStyle.ForeColor = colorFont
        Else 'FontStyle.StrikeOut
            dgv.DefaultCellStyle.BackColor = colorBack
            dgv.DefaultCellStyle.Font = New System.Drawing.Font(nameFont, 10 + iIncreaseFont, FontStyle.Strikeout, GraphicsUnit.Point)
            dgv.DefaultCellStyle.ForeColor = colorFont
        End If
    End Sub

    Public Shared Sub FormatDataGridView_Old(dgv As DataGridView, GridbackColor As Color)
        dgv.AllowUserToAddRows = False
        dgv.AllowUserToDeleteRows = False
        dgv.AllowUserToResizeColumns = False
        dgv.AllowUserToResizeRows = False
        dgv.BackgroundColor = GridbackColor
        dgv.BorderStyle = BorderStyle.None
        ' Rows grow to fit their cell content rather than keeping a fixed height.
        dgv.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
        Dim style As New DataGridViewCellStyle With {
            .BackColor = Drawing.Color.DarkGreen,
            .Font = New System.Drawing.Font("Courier New", 12, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte)),
             .ForeColor = Drawing.Color.Yellow,
             .SelectionBackColor = SystemColors.Highlight,
             .SelectionForeColor = SystemColors.HighlightText,
             .WrapMode = DataGridViewTriState.[True]
        }
        ' Assigns the style object itself, so the padding set on the next line changes that same
        ' object.
        dgv.ColumnHeadersDefaultCellStyle = style
        dgv.ColumnHeadersDefaultCellStyle.Padding = New Padding(2, 4, 2, 4)
        ' Lets the header height grow to fit wrapped header text plus the 4-pixel top and bottom
        ' padding.
        dgv.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        dgv.Dock = DockStyle.None
        ' With visual styles off, WinForms draws the header with the colours in the header style
        ' instead of the system theme.
        dgv.EnableHeadersVisualStyles = False
        dgv.GridColor = SystemColors.MenuBar
        dgv.RowHeadersVisible = False
        dgv.SelectionMode = DataGridViewSelectionMode.FullRowSelect

    End Sub

End Class
