' Provides a data-entry DataGridView plus a text column whose cells edit through
' NoEnterEditingControl. The grid catches Enter before normal key handling and steps the current
' cell across and down, wrapping to the top. The column accepts only NoEnterCell templates, and
' each cell names its editing control, fills it from the cell value and reports string values.
Imports System.Windows.Forms
Imports System

Public Class DGV_DataEntry
    Inherits DataGridView

    Const WM_KEYDOWN As Integer = 256
    Const WM_KEYUP As Integer = 257
    Const WM_CHAR As Integer = 258

    Public Sub New()
        MyBase.New()
    End Sub 'New

    'Override workaround for Enter-Key: move to next column
    'but at last column: first column in next line
    Public Overrides Function PreProcessMessage(ByRef msg As System.Windows.Forms.Message) As Boolean
        ' The low 16 bits of WParam hold the key code, so masking with 65535 isolates it; only
        ' key-down messages count.
        Dim enterKeyPressed As Boolean = (msg.Msg = WM_KEYDOWN) And ((CType(msg.WParam.ToInt32() And 65535, Keys)) = Keys.Enter)
        If enterKeyPressed AndAlso CurrentCell IsNot Nothing Then
            Dim curRow As Integer = CurrentCell.RowIndex
            Dim curCol As Integer = CurrentCell.ColumnIndex
            curCol += 1
            ' Example: with 3 columns and 5 rows, Enter at column 2 row 4 makes curCol 3, which
            ' equals ColumnCount, so the target becomes column 0 row 5; row 5 equals RowCount and
            ' wraps to row 0.
            If curCol = Me.ColumnCount Then
                curCol = 0
                curRow += 1
                If curRow = RowCount Then
                    curRow = 0
                End If
            End If
            ' The indexer takes column, then row. Returning True marks the message handled, so the
            ' grid's own Enter move does not also run.
            CurrentCell = Me(curCol, curRow)
            Return True
        Else
            Return MyBase.PreProcessMessage(msg)
        End If
    End Function

End Class

Public Class NoEnterColumn
    Inherits DataGridViewColumn

    Public Sub New()
        MyBase.New(New NoEnterCell())
    End Sub

    Public Overrides Property CellTemplate() As DataGridViewCell
        Get
            Return MyBase.CellTemplate
        End Get
        Set
            ' Nothing is allowed; any other template that is not a NoEnterCell or subclass raises
            ' InvalidCastException.
            If value IsNot Nothing AndAlso Not GetType(NoEnterCell).IsAssignableFrom(value.[GetType]()) Then
                Throw New InvalidCastException("Must be a NoEnterCell")
            End If
            MyBase.CellTemplate = value
        End Set
    End Property
End Class

Public Class NoEnterCell
    Inherits DataGridViewTextBoxCell

    Public Sub New()
        MyBase.New()
    End Sub

    Public Overrides Sub InitializeEditingControl(ByVal rowIndex As Integer, ByVal initialFormattedValue As Object, ByVal dataGridViewCellStyle As DataGridViewCellStyle)
        MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)
        ' The cast holds because EditType makes the grid create a NoEnterEditingControl; a Nothing
        ' value shows as empty text.
        CType(DataGridView.EditingControl, NoEnterEditingControl).Text = If(Me.Value Is Nothing, "", Me.Value.ToString())
    End Sub

    Public Overrides ReadOnly Property EditType() As Type
        Get
            Return GetType(NoEnterEditingControl)
        End Get
    End Property

    Public Overrides ReadOnly Property ValueType() As Type
        Get
            Return GetType(String)
        End Get
    End Property

    ''' <summary>
    ''' New rows start with an empty string instead of Nothing.
    ''' </summary>
    Public Overrides ReadOnly Property DefaultNewRowValue() As Object
        Get
            Return ""
        End Get
    End Property
End Class
