' Fills the opening stock grid from the items joined to their group names, and picks which opening
' column to read from the store settings. The grid is rebuilt from scratch each call, and myDt
' keeps the raw query result. Each row carries both display text (balance) and the number
' (avbalance) that print and export read.
Imports System.Data.OleDb
Imports System.Math

Partial Public Class ItemOpeningBalanceForm

    ''' <summary>
    ''' Lists the items (only the chosen groups when myItemListFor is "group") with their opening
    ''' stock, of the chosen store when one is set (STO_ column) or of the item otherwise. The
    ''' balance column shows it as txtStock_KeyDown shows a new entry; avbalance holds the figure.
    ''' </summary>
    Public Sub ItemList_grid()
        DGV.Rows.Clear()
        DGV.Columns.Clear()
        Create_DGV_Column()
        If myStore = Nothing Then myStore = String.Empty
        Dim openCol As String = "opening"
        ' A store column is used only when a store is set and Setting.Store is not "01".
        ' Characters other than letters, digits and underscore are stripped from the code first,
        ' so store "02" reads column STO_02.
        If myStore.Length > 0 And Setting.Store <> "01" Then
            openCol = "STO_" & System.Text.RegularExpressions.Regex.Replace(myStore, "[^A-Za-z0-9_]", "")
            lblTitle.Text = "STOCK OPENING : " & myStoreName
        End If
        Dim q As String = "select i.*,i." & openCol & " as opbal,s.sname as grpName from items as i LEFT JOIN supportall as s ON(s.code=i.gcode and s.sgcode='GROUP') where i.billname<>'' "
        ' The group codes are spliced in as the IN list exactly as myGroupCodeList holds them.
        If myItemListFor = "group" AndAlso myGroupCodeList IsNot Nothing AndAlso myGroupCodeList.Length > 0 Then
            q &= " and i.gcode in (" & myGroupCodeList & ") "
        End If
        q &= " order by i.billname"
        Dim cn As New OleDbConnection(connectionString)
        cn.Open()
        myDt = New DataTable
        Dim da As New OleDbDataAdapter(q, cn)
        da.Fill(myDt)
        cn.Close()
        For Each r As DataRow In myDt.Rows
            Dim op As Double = Val(r("opbal") & String.Empty)
            Dim lp As Double = Val(r("pack") & String.Empty)
            Dim shown As String
            ' Take pack 12 and opening 25. Setting B with DeciStock 2 shows "2.08 : 25". Any other
            ' non-S setting shows "2 : 1" (whole packs : loose). Setting S, or no pack, shows
            ' plain 25.00.
            If op = 0 Then
                shown = "-"
            ElseIf Setting.StockInUnit <> "S" And lp > 0 And Setting.StockInUnit = "B" Then
                shown = CStr(Round(op / lp, Setting.DeciStock)) & " : " & op
            ElseIf Setting.StockInUnit <> "S" And lp > 0 Then
                shown = CStr(Int(op / lp)) & " : " & CStr(op - Int(op / lp) * lp)
            Else
                shown = Format(op, "0." & New String("0", Setting.DeciStock))
            End If
            With DGV.Rows(DGV.Rows.Add())
                .Cells("code").Value = r("code")
                .Cells("name").Value = r("name") & String.Empty
                .Cells("billname").Value = r("billname") & String.Empty
                .Cells("packing").Value = r("packing") & String.Empty
                .Cells("balance").Value = shown
                .Cells("avbalance").Value = op
                .Cells("unit").Value = r("unit") & String.Empty
                .Cells("pack").Value = r("pack") & String.Empty
                .Cells("mrp").Value = r("mrp") & String.Empty
                .Cells("prate").Value = r("prate") & String.Empty
                .Cells("grpName").Value = r("grpName") & String.Empty
                .Cells("barcode").Value = r("barcode") & String.Empty
                .Cells("images").Value = r("images") & String.Empty
            End With
        Next
        ' The first item's name cell becomes current and the grid takes focus, so typing works at
        ' once.
        If DGV.Rows.Count > 0 Then
            DGV.CurrentCell = DGV.Rows(0).Cells("billname")
            DGV.Focus()
        End If
    End Sub
End Class
