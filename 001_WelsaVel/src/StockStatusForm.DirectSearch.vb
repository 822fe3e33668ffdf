' Moves the item grid's selection to a matching row. DGV_DirectSeek looks for an exact value in a
' filtered, sorted copy of the item table and selects the grid row at the same position. If
' nothing matches, it falls back to the first row. Item_DirectSearch treats the typed search text
' as a prefix of the indexed column, selects and scrolls to the first hit, and colours every hit.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Runtime
Imports WelsaVel.GlobalFunctions
Imports WS = WelsaVel.Sale_Module


Partial Public Class StockStatusForm
    Inherits System.Windows.Forms.Form

    Public WithEvents panelUpTo As System.Windows.Forms.Panel
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents Label21 As System.Windows.Forms.Label
    Public WithEvents panelProgress As System.Windows.Forms.Panel
    Public WithEvents lblUpToHed As System.Windows.Forms.Label
    Public WithEvents txtStock As System.Windows.Forms.TextBox
    Public WithEvents lblGroupTotalAmount As System.Windows.Forms.Label
    Public WithEvents lblGroupTotalQty As System.Windows.Forms.Label
    Public WithEvents lblGroupTotalHead As System.Windows.Forms.Label
    Public WithEvents lblSaltName As System.Windows.Forms.Label
    Public WithEvents lblCategName As System.Windows.Forms.Label
    Public WithEvents lblSaltHead As System.Windows.Forms.Label
    Public WithEvents lblCategHead As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents btnMatrix As System.Windows.Forms.Button
    Public WithEvents panelChangeSearch As System.Windows.Forms.Panel
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents BtnSalesMatrix As System.Windows.Forms.Button

#Region "Item Direct Search"

    Public Sub DGV_DirectSeek(ByVal strs As String, ByVal fldname As String)
        Dim ItemMrow As Integer = 0
        Dim PoFND As Boolean = False
        Dim DsvSort As String = "billname"

        If UserSettingModule.uset_ItemIndex = "C" Then DsvSort = "name,billname"
        ' The loop counter doubles as the grid row index, so the grid rows must be in the same
        ' order as this filtered, sorted selection.
        Dim foundRows() As DataRow = dtItemClone.Select(filt, DsvSort)
        For Each foundrow As DataRow In foundRows
            If foundrow(fldname) = strs Then
                DGV.Rows.Item(ItemMrow).Selected = True
                DGV.CurrentCell = DGV.Rows(ItemMrow).Cells("billname")
                PoFND = True
                Exit For
            End If
            ItemMrow = ItemMrow + 1
        Next
        If PoFND = False Then
            ' When nothing matches, or the selection is empty, row 0 becomes current, so the grid
            ' needs at least one row here.
            DGV.CurrentCell = DGV.Rows.Item(0).Cells("billname")
        End If
    End Sub

    Public Sub Item_DirectSearch()
        Dim strs, x As Integer
        Dim ItmFind As Integer
        strs = Len(Trim(lblSearch.Text))

        If meAtTax <> "YES" Then        'NORMAL SEARCH NOT BY TAX TYPE

            For y As Integer = 0 To DGV.Rows.Count - 1
                ' With empty search text, strs is 0 and Left returns "", so the first row matches
                ' and is selected without being recoloured. ItmFind stops later matches from
                ' moving the selection.
                If Microsoft.VisualBasic.Left(DGV.Item(myIndexOn, y).Value & "", strs) = Trim(lblSearch.Text) And ItmFind = 0 Then
                    DGV.Rows.Item(y).Selected = True
                    DGV.CurrentCell = DGV.Rows(y).Cells(myIndexOn)
                    ' Keeps up to three rows visible above the hit: a match at row 10 scrolls the
                    ' grid to start at row 7, and a match at row 2 starts it at row 0.
                    DGV.FirstDisplayedScrollingRowIndex = IIf(y > 3, y - 3, 0)
                    If strs > 0 Then
                        DGV.Rows(y).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
                    End If
                    ItmFind = 1
                End If
                ' Every row whose prefix matches is recoloured, so the text "AB" marks both "ABC"
                ' and "ABD".
                If Microsoft.VisualBasic.Left(DGV.Item(myIndexOn, y).Value & "", strs) = Trim(lblSearch.Text) And strs > 0 Then
                    DGV.Rows(y).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
                End If
            Next y

            If ItmFind <> 1 And strs > 0 Then
                MsgBox("Eh ! " & Trim(lblSearch.Text) & " Not found", MsgBoxStyle.Critical, "Not Found")
                ' After a miss, the last typed character is dropped, so "ABX" goes back to "AB".
                x = Len(lblSearch.Text) : If x > 0 Then lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, x - 1)
            End If
        Else                            'TAX RELATED SEARCH

        End If
    End Sub

#End Region

End Class
