' Writes edits made in the summary grids back into the discount table of the transaction form
' picked by TFindex, then has that form recalculate and refresh. Each grid row holds original
' values (Orate, Odis1, OVdis1, and so on) beside the edited ones. The original value plus a key
' locates matching rows in dtDis, and those rows receive the edited values. The selected tab
' decides the grid and key: item code, group code expanded through compDt, or the tax pair. Shadow
' places a drop-shadow panel behind the save panel.
Partial Public Class TransactionSummeryForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Filters are built by concatenation. Codes, rates and discounts go in unquoted, so they
    ''' compare as numbers, while gcode and tax go in single quotes as text. Matching on the
    ''' original value as well as the key means only dtDis rows still holding the value the grid
    ''' started from are changed. A filter with no match gives an empty array, and that grid row
    ''' changes nothing.
    ''' </summary>
    Private Sub Update_Transaction()
        Dim dr() As DataRow
        If tabControl1.SelectedIndex = 0 Then
            For Each row As DataGridViewRow In DGV_item.Rows
                ' For example, code 101 with Orate 50 gives "code=101 AND rate=50", and every
                ' dtDis row matching both takes the grid's rate cell.
                dr = newTranForm(TFindex).dtDis.Select("code=" & row.Cells("code").Value & " AND rate=" & row.Cells("Orate").Value)
                For j = 0 To dr.Length - 1
                    dr(j)("rate") = row.Cells("rate").Value
                Next
            Next
            ' This pass is separate from the rate pass and filters on disc1, so the rates
            ' rewritten above do not affect which rows match here.
            For Each row As DataGridViewRow In DGV_item.Rows
                dr = newTranForm(TFindex).dtDis.Select("code=" & row.Cells("code").Value & " AND disc1=" & row.Cells("Odis1").Value)
                For j = 0 To dr.Length - 1
                    dr(j)("disc1") = row.Cells("dis1").Value
                Next
            Next
            ' The second item discount is applied only when ItemDisc is "2". Otherwise disc2 in
            ' dtDis keeps its value whatever the grid shows.
            If Setting.ItemDisc = "2" Then
                For Each row As DataGridViewRow In DGV_item.Rows
                    dr = newTranForm(TFindex).dtDis.Select("code=" & row.Cells("code").Value & " AND disc2=" & row.Cells("Odis2").Value)
                    For j = 0 To dr.Length - 1
                        dr(j)("disc2") = row.Cells("dis2").Value
                    Next
                Next
            End If
            ' Each volume discount pass runs unless its setting is "N". The amount and its vdisT
            ' column are written together on the same matched rows.
            If Setting.VolumeDis1 <> "N" Then
                For Each row As DataGridViewRow In DGV_item.Rows
                    dr = newTranForm(TFindex).dtDis.Select("code=" & row.Cells("code").Value & " AND svdis=" & row.Cells("OVdis1").Value)
                    For j = 0 To dr.Length - 1
                        With dr(j)
                            .Item("svdis") = row.Cells("Vdis1").Value
                            .Item("vdisT1") = row.Cells("VTdis1").Value
                        End With
                    Next
                Next
            End If
            If Setting.VolumeDis2 <> "N" Then
                For Each row As DataGridViewRow In DGV_item.Rows
                    dr = newTranForm(TFindex).dtDis.Select("code=" & row.Cells("code").Value & " AND svdis1=" & row.Cells("OVdis2").Value)
                    For j = 0 To dr.Length - 1
                        With dr(j)
                            .Item("svdis1") = row.Cells("Vdis2").Value
                            .Item("vdisT2") = row.Cells("VTdis2").Value
                        End With
                    Next
                Next
            End If
        ElseIf tabControl1.SelectedIndex = 1 Then
            ' On the group tab, each grid row stands for a gcode. compDt supplies the item codes
            ' in that group, and each code is matched in dtDis against the group's original
            ' discount.
            For Each row As DataGridViewRow In DGV_comp.Rows
                dr = compDt.Select("gcode='" & row.Cells("gcode").Value & "' ")
                For i = 0 To dr.Length - 1
                    With dr(i)
                        ' For example, a group listing codes 101 and 102 with Odis1 5 runs
                        ' "code=101 and disc1=5" and then "code=102 and disc1=5". Each match takes
                        ' the group's dis1 value.
                        Dim dr1() As DataRow = newTranForm(TFindex).dtDis.Select("code=" & .Item("code") & " and disc1=" & row.Cells("Odis1").Value)
                        For j = 0 To dr1.Length - 1
                            dr1(j)("disc1") = row.Cells("dis1").Value
                        Next
                    End With
                Next
            Next
            If Setting.ItemDisc = "2" Then
                For Each row As DataGridViewRow In DGV_comp.Rows
                    ' The group-to-code lookup through compDt is repeated for each enabled pass
                    ' instead of being reused from the disc1 loop.
                    dr = compDt.Select("gcode='" & row.Cells("gcode").Value & "' ")
                    For i = 0 To dr.Length - 1
                        With dr(i)
                            Dim dr1() As DataRow = newTranForm(TFindex).dtDis.Select("code=" & .Item("code") & " and disc2=" & row.Cells("Odis2").Value)
                            For j = 0 To dr1.Length - 1
                                dr1(j)("disc2") = row.Cells("dis2").Value
                            Next
                        End With
                    Next
                Next
            End If
            If Setting.VolumeDis1 <> "N" Then
                For Each row As DataGridViewRow In DGV_comp.Rows
                    dr = compDt.Select("gcode='" & row.Cells("gcode").Value & "' ")
                    For i = 0 To dr.Length - 1
                        With dr(i)
                            Dim dr1() As DataRow = newTranForm(TFindex).dtDis.Select("code=" & .Item("code") & " and svdis=" & row.Cells("OVdis1").Value)
                            For j = 0 To dr1.Length - 1
                                With dr1(j)
                                    .Item("svdis") = row.Cells("Vdis1").Value
                                    .Item("vdisT1") = row.Cells("VTdis1").Value
                                End With
                            Next
                        End With
                    Next
                Next
            End If
            If Setting.VolumeDis2 <> "N" Then
                For Each row As DataGridViewRow In DGV_comp.Rows
                    dr = compDt.Select("gcode='" & row.Cells("gcode").Value & "' ")
                    For i = 0 To dr.Length - 1
                        With dr(i)
                            Dim dr1() As DataRow = newTranForm(TFindex).dtDis.Select("code=" & .Item("code") & " and svdis1=" & row.Cells("OVdis2").Value)
                            For j = 0 To dr1.Length - 1
                                With dr1(j)
                                    .Item("svdis1") = row.Cells("Vdis2").Value
                                    .Item("vdisT2") = row.Cells("VTdis2").Value
                                End With
                            Next
                        End With
                    Next
                Next
            End If
        ElseIf tabControl1.SelectedIndex = 2 Then
            ' On the tax tab, the key is the original ssta and tax pair from the ossta and otax
            ' cells, so one grid row can update items with many different codes.
            For Each row As DataGridViewRow In DGV_tax.Rows
                dr = newTranForm(TFindex).dtDis.Select("ssta=" & row.Cells("ossta").Value & " and tax='" & row.Cells("otax").Value & "' AND disc1=" & row.Cells("Odis1").Value)
                For j = 0 To dr.Length - 1
                    dr(j)("disc1") = row.Cells("dis1").Value
                Next
            Next
            If Setting.ItemDisc = "2" Then
                For Each row As DataGridViewRow In DGV_tax.Rows
                    dr = newTranForm(TFindex).dtDis.Select("ssta=" & row.Cells("ossta").Value & " and tax='" & row.Cells("otax").Value & "' AND disc2=" & row.Cells("Odis2").Value)
                    For j = 0 To dr.Length - 1
                        dr(j)("disc2") = row.Cells("dis2").Value
                    Next
                Next
            End If
            ' Volume discount 1 for a tax group sets svdis and vdisT1 on every dtDis row sharing
            ' that ssta, tax and original svdis.
            If Setting.VolumeDis1 <> "N" Then
                For Each row As DataGridViewRow In DGV_tax.Rows
                    dr = newTranForm(TFindex).dtDis.Select("ssta=" & row.Cells("ossta").Value & " and tax='" & row.Cells("otax").Value & "' AND svdis=" & row.Cells("OVdis1").Value)
                    For j = 0 To dr.Length - 1
                        With dr(j)
                            .Item("svdis") = row.Cells("Vdis1").Value
                            .Item("vdisT1") = row.Cells("VTdis1").Value
                        End With
                    Next
                Next
            End If
            ' Volume discount 2 works the same way, using svdis1 and vdisT2.
            If Setting.VolumeDis2 <> "N" Then
                For Each row As DataGridViewRow In DGV_tax.Rows
                    dr = newTranForm(TFindex).dtDis.Select("ssta=" & row.Cells("ossta").Value & " and tax='" & row.Cells("otax").Value & "' AND svdis1=" & row.Cells("OVdis2").Value)
                    For j = 0 To dr.Length - 1
                        With dr(j)
                            .Item("svdis1") = row.Cells("Vdis2").Value
                            .Item("vdisT2") = row.Cells("VTdis2").Value
                        End With
                    Next
                Next
            End If
        End If
        ' This runs after every tab's updates so the transaction form works from the changed
        ' dtDis. The calculation is done before the list refresh.
        newTranForm(TFindex).Bill_Calculations()
        newTranForm(TFindex).list1_refresh("all")
    End Sub


    ''' <summary>
    ''' Only "save" is handled, and any other value leaves both panels as they are.
    ''' </summary>
    Private Sub Shadow(ByVal tp As String)
        If tp = "save" Then
            ' The shadow takes the save panel's size and sits 15 pixels right of and below it.
            panelShadow.Width = panelSave.Width
            panelShadow.Height = panelSave.Height
            panelShadow.Left = panelSave.Left + 15
            panelShadow.Top = panelSave.Top + 15
            panelShadow.Visible = True
            panelSave.Visible = True
            ' Bringing the save panel to the front keeps it drawn above its shadow.
            panelSave.BringToFront()
        End If
    End Sub


End Class
