' Builds the detailed vertical grid and the two side grids from group balances that other code has
' already computed into dtGroupDetail, dtAcGroup and dtGroup; no database query happens here. The
' shared ordnoArrayBS(arrnoBS) entry picks which rows count as top level. Rows come out in parnam
' order, and in every grid each top-level row is followed at once by its own subgroups. The row
' counter i and Setting.Deci are shared with the rest of the form. The balance and baltype columns
' must be filled before the call, since each amount and the grid each row goes to are read
' straight from them.
Imports System.Data.OleDb
Imports WelsaVel.Module1
Imports WelsaVel.FinalBooksModule
Partial Class BalanceSheetForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills DGV_VERT with each group in bold, followed by its subgroups indented in italics, and
    ''' sends the same rows to DGV_GL or DGV_GP by group class and balance side.
    ''' </summary>
    Public Sub BalanceSheet_WithDetail()
        ' Running totals of Dr and Cr balances, reset to zero on each call; the balance is added
        ' as stored, so its side is known only from which total receives it.
        Dim ccrr As Double = 0
        Dim ddrr As Double = 0
        Dim ss As String = String.Empty
        panelFooterTotals.Visible = True

        ' All three grids are emptied first, so a rerun with a different selection never leaves
        ' rows from an earlier one.
        DGV_VERT.Rows.Clear()
        DGV_GL.Rows.Clear()
        DGV_GP.Rows.Clear()

        Dim sqlWhere As String = String.Empty

        ' Any other selection limits the report to one group of dtAcGroup. For "balancesheet" the
        ' filter stays empty, and Select with an empty filter returns every row of dtGroupDetail.
        If (ordnoArrayBS(arrnoBS) <> "balancesheet") Then
            sqlWhere = "[group]='" & ordnoArrayBS(arrnoBS) & "' "
            ' dtGroupDetail is not declared in this method, so after this assignment it keeps
            ' pointing at dtAcGroup once the method returns.
            dtGroupDetail = dtAcGroup
        End If

        ' i must point at the DGV_VERT row just added. This holds only because the grid was
        ' cleared above and i is incremented after every Add.
        i = 0
        ' Top-level rows come back sorted by parnam; with the filter "[group]='A' " only rows
        ' whose group column is A are returned.
        Dim drow() As DataRow = dtGroupDetail.Select(sqlWhere, "parnam")

        ' Per row the order is: add to the totals, write the DGV_VERT row, write the side grid
        ' row, then walk the subgroups. This keeps each group's subgroups directly under it in all
        ' three grids.
        For Each dr As DataRow In drow

            ' Both totals take group and subgroup balances alike. A baltype other than "Dr" or
            ' "Cr" adds to neither.
            If dr("baltype") = "Dr" Then
                ddrr = ddrr + dr("balance")
            ElseIf dr("baltype") = "Cr" Then
                ccrr = ccrr + dr("balance")
            End If

            DGV_VERT.Rows.Add()
            DGV_VERT.Rows.Item(i).Cells("glname").Value = dr("parnam")

            ' A zero balance shows "-" in both amount cells.
            If (dr("baltype") = "Cr" And dr("balance") <> 0) Then
                ' With Setting.Deci = 2 the format is "0.00", so 1234.5 shows as "1234.50".
                DGV_VERT.Rows.Item(i).Cells("debit").Value = Format(dr("balance"), "0." & New String("0", Setting.Deci))
            Else
                ' Reached for Dr rows and for any baltype other than "Cr", so each row fills at
                ' most one of the two amount cells.
                DGV_VERT.Rows.Item(i).Cells("debit").Value = "-"
            End If

            If (dr("baltype") = "Dr" And dr("balance") <> 0) Then
                DGV_VERT.Rows.Item(i).Cells("credit").Value = Format(dr("balance"), "0." & New String("0", Setting.Deci))
            Else
                DGV_VERT.Rows.Item(i).Cells("credit").Value = "-"
            End If

            DGV_VERT.Rows.Item(i).Cells("typ").Value = "groups"
            DGV_VERT.Rows.Item(i).Cells("ordno").Value = dr("ordno")
            DGV_VERT.Rows.Item(i).Cells("grordno").Value = dr("group")

            DGV_VERT.Rows.Item(i).DefaultCellStyle.Font = New Drawing.Font("Arial", 12, FontStyle.Bold)

            ' Incremented only after the row is fully written, so the subgroup loop below starts
            ' at the next free DGV_VERT index.
            i = i + 1

            If Trim(dr("ordno")) = "A" Or Trim(dr("ordno")) = "B" Or Trim(dr("ordno")) = "D" Or Trim(dr("ordno")) = "G" Then
                ' Uses Val(balance) > 0, stricter than the <> 0 test used for DGV_VERT, so a Dr
                ' row with a 0 balance goes to DGV_GP.
                If (dr("baltype") = "Dr" And Val(dr("balance")) > 0) Then
                    DGV_GL.Rows.Add()
                    DGV_GL.Rows.Item(DGV_GL.Rows.Count - 1).Cells("name").Value = dr("parnam")
                    ' In this branch the balance is always above zero, so "-" is never chosen. In
                    ' the Else branches below, a zero balance does show "-".
                    DGV_GL.Rows.Item(DGV_GL.Rows.Count - 1).Cells("amt").Value = IIf(Val(dr("balance")) = 0, "-", Format(Val(dr("balance")), "0." & New String("0", Setting.Deci)))
                    ' ind is "1" for every DGV_GL row and "2" for every DGV_GP row.
                    DGV_GL.Rows.Item(DGV_GL.Rows.Count - 1).Cells("ind").Value = "1"
                    DGV_GL.Rows.Item(DGV_GL.Rows.Count - 1).Cells("ordno").Value = dr("ordno")
                    DGV_GL.Rows.Item(DGV_GL.Rows.Count - 1).Cells("typ").Value = "groups"
                    DGV_GL.Rows.Item(DGV_GL.Rows.Count - 1).DefaultCellStyle.Font = New Drawing.Font("Arial", 12, FontStyle.Bold)
                Else
                    ' Catches Cr rows, zero balances and any other baltype. The amount is the same
                    ' unsigned balance, so with Setting.Deci = 2 a 250 Cr balance in class A shows
                    ' as 250.00 in DGV_GP with no sign.
                    DGV_GP.Rows.Add()
                    DGV_GP.Rows.Item(DGV_GP.Rows.Count - 1).Cells("name").Value = dr("parnam")
                    DGV_GP.Rows.Item(DGV_GP.Rows.Count - 1).Cells("amt").Value = IIf(Val(dr("balance")) = 0, "-", Format(Val(dr("balance")), "0." & New String("0", Setting.Deci)))
                    DGV_GP.Rows.Item(DGV_GP.Rows.Count - 1).Cells("ind").Value = "2"
                    DGV_GP.Rows.Item(DGV_GP.Rows.Count - 1).Cells("ordno").Value = dr("ordno")
                    DGV_GP.Rows.Item(DGV_GP.Rows.Count - 1).Cells("typ").Value = "groups"
                    DGV_GP.Rows.Item(DGV_GP.Rows.Count - 1).DefaultCellStyle.Font = New Drawing.Font("Arial", 12, FontStyle.Bold)
                End If

            ElseIf Trim(dr("ordno")) = "C" Or Trim(dr("ordno")) = "E" Or
                Trim(dr("ordno")) = "F" Or Trim(dr("ordno")) = "H" Or
                Trim(dr("ordno")) = "I" Or Trim(dr("ordno")) = "K" Then
                ' Mirrors the A, B, D, G case with the sides swapped: only a positive Cr balance
                ' goes to DGV_GP here.
                If (dr("baltype") = "Cr" And Val(dr("balance")) > 0) Then
                    DGV_GP.Rows.Add()
                    DGV_GP.Rows.Item(DGV_GP.Rows.Count - 1).Cells("name").Value = dr("parnam")
                    DGV_GP.Rows.Item(DGV_GP.Rows.Count - 1).Cells("amt").Value = IIf(Val(dr("balance")) = 0, "-", Format(Val(dr("balance")), "0." & New String("0", Setting.Deci)))
                    DGV_GP.Rows.Item(DGV_GP.Rows.Count - 1).Cells("ind").Value = "2"
                    DGV_GP.Rows.Item(DGV_GP.Rows.Count - 1).Cells("ordno").Value = dr("ordno")
                    DGV_GP.Rows.Item(DGV_GP.Rows.Count - 1).Cells("typ").Value = "groups"
                    DGV_GP.Rows.Item(DGV_GP.Rows.Count - 1).DefaultCellStyle.Font = New Drawing.Font("Arial", 12, FontStyle.Bold)
                Else
                    DGV_GL.Rows.Add()
                    DGV_GL.Rows.Item(DGV_GL.Rows.Count - 1).Cells("name").Value = dr("parnam")
                    DGV_GL.Rows.Item(DGV_GL.Rows.Count - 1).Cells("amt").Value = IIf(Val(dr("balance")) = 0, "-", Format(Val(dr("balance")), "0." & New String("0", Setting.Deci)))
                    DGV_GL.Rows.Item(DGV_GL.Rows.Count - 1).Cells("ind").Value = "1"
                    DGV_GL.Rows.Item(DGV_GL.Rows.Count - 1).Cells("ordno").Value = dr("ordno")
                    DGV_GL.Rows.Item(DGV_GL.Rows.Count - 1).Cells("typ").Value = "groups"
                    DGV_GL.Rows.Item(DGV_GL.Rows.Count - 1).DefaultCellStyle.Font = New Drawing.Font("Arial", 12, FontStyle.Bold)
                End If

            End If


            ' Subgroups are the dtGroup rows whose group column equals the parent's ordno as
            ' stored, without the Trim used in the class tests.
            Dim drowGr() As DataRow = dtGroup.Select("[group]='" & dr("ordno") & "'", "parnam")
            ' Only one level is walked: a subgroup's own subgroups are not looked up, and a parent
            ' with no matching rows adds nothing further.
            For Each drgr As DataRow In drowGr

                If drgr("baltype") = "Dr" Then
                    ddrr = ddrr + drgr("balance")
                ElseIf drgr("baltype") = "Cr" Then
                    ccrr = ccrr + drgr("balance")
                End If

                DGV_VERT.Rows.Add()
                ' The two leading spaces are part of the cell text, and the side grids use the
                ' same prefix in their name cell.
                DGV_VERT.Rows.Item(i).Cells("glname").Value = "  " & drgr("parnam")

                If (drgr("baltype") = "Cr" And drgr("balance") <> 0) Then
                    DGV_VERT.Rows.Item(i).Cells("debit").Value = Format(drgr("balance"), "0." & New String("0", Setting.Deci))
                Else
                    DGV_VERT.Rows.Item(i).Cells("debit").Value = "-"
                End If

                If (drgr("baltype") = "Dr" And drgr("balance") <> 0) Then
                    DGV_VERT.Rows.Item(i).Cells("credit").Value = Format(drgr("balance"), "0." & New String("0", Setting.Deci))
                Else
                    DGV_VERT.Rows.Item(i).Cells("credit").Value = "-"
                End If

                DGV_VERT.Rows.Item(i).Cells("typ").Value = "groups"
                DGV_VERT.Rows.Item(i).Cells("ordno").Value = drgr("ordno")
                DGV_VERT.Rows.Item(i).Cells("grordno").Value = drgr("group")

                DGV_VERT.Rows.Item(i).DefaultCellStyle.Font = New Drawing.Font("Arial", 12, FontStyle.Italic)

                ' Keeps i equal to the DGV_VERT row count, so the next group or subgroup writes to
                ' its own row.
                i = i + 1

                ' The class comes from the parent group, but the side comes from the subgroup's
                ' own baltype and balance. A subgroup can therefore land in the other side grid
                ' from its parent.
                If Trim(dr("ordno")) = "A" Or Trim(dr("ordno")) = "B" Or Trim(dr("ordno")) = "D" Or Trim(dr("ordno")) = "G" Then
                    ' A subgroup of a class A parent with a 40 Cr balance fails this test and goes
                    ' to DGV_GP, even when the parent itself went to DGV_GL.
                    If (drgr("baltype") = "Dr" And Val(drgr("balance")) > 0) Then
                        DGV_GL.Rows.Add()
                        DGV_GL.Rows.Item(DGV_GL.Rows.Count - 1).Cells("name").Value = "  " & drgr("parnam")
                        DGV_GL.Rows.Item(DGV_GL.Rows.Count - 1).Cells("amt").Value = IIf(Val(drgr("balance")) = 0, "-", Format(Val(drgr("balance")), "0." & New String("0", Setting.Deci)))
                        DGV_GL.Rows.Item(DGV_GL.Rows.Count - 1).Cells("ind").Value = "1"
                        DGV_GL.Rows.Item(DGV_GL.Rows.Count - 1).Cells("ordno").Value = drgr("ordno")
                        DGV_GL.Rows.Item(DGV_GL.Rows.Count - 1).Cells("typ").Value = "groups"
                        DGV_GL.Rows.Item(DGV_GL.Rows.Count - 1).DefaultCellStyle.Font = New Drawing.Font("Arial", 12, FontStyle.Italic)
                    Else
                        DGV_GP.Rows.Add()
                        DGV_GP.Rows.Item(DGV_GP.Rows.Count - 1).Cells("name").Value = "  " & drgr("parnam")
                        DGV_GP.Rows.Item(DGV_GP.Rows.Count - 1).Cells("amt").Value = IIf(Val(drgr("balance")) = 0, "-", Format(Val(drgr("balance")), "0." & New String("0", Setting.Deci)))
                        DGV_GP.Rows.Item(DGV_GP.Rows.Count - 1).Cells("ind").Value = "2"
                        DGV_GP.Rows.Item(DGV_GP.Rows.Count - 1).Cells("ordno").Value = drgr("ordno")
                        DGV_GP.Rows.Item(DGV_GP.Rows.Count - 1).Cells("typ").Value = "groups"
                        DGV_GP.Rows.Item(DGV_GP.Rows.Count - 1).DefaultCellStyle.Font = New Drawing.Font("Arial", 12, FontStyle.Italic)
                    End If

                ElseIf Trim(dr("ordno")) = "C" Or Trim(dr("ordno")) = "E" Or
                    Trim(dr("ordno")) = "F" Or Trim(dr("ordno")) = "H" Or
                    Trim(dr("ordno")) = "I" Or Trim(dr("ordno")) = "K" Then
                    If (drgr("baltype") = "Cr" And Val(drgr("balance")) > 0) Then
                        DGV_GP.Rows.Add()
                        DGV_GP.Rows.Item(DGV_GP.Rows.Count - 1).Cells("name").Value = "  " & drgr("parnam")
                        DGV_GP.Rows.Item(DGV_GP.Rows.Count - 1).Cells("amt").Value = IIf(Val(drgr("balance")) = 0, "-", Format(Val(drgr("balance")), "0." & New String("0", Setting.Deci)))
                        DGV_GP.Rows.Item(DGV_GP.Rows.Count - 1).Cells("ind").Value = "2"
                        DGV_GP.Rows.Item(DGV_GP.Rows.Count - 1).Cells("ordno").Value = drgr("ordno")
                        DGV_GP.Rows.Item(DGV_GP.Rows.Count - 1).Cells("typ").Value = "groups"
                        ' Subgroups under the C, E, F, H, I, K classes are drawn in Courier New
                        ' italics, while those under A, B, D, G use Arial italics.
                        DGV_GP.Rows.Item(DGV_GP.Rows.Count - 1).DefaultCellStyle.Font = New Drawing.Font("Courier New", 12, FontStyle.Italic)
                    Else
                        ' Dr subgroups, zero Cr subgroups and other baltypes of these classes land
                        ' in DGV_GL with ind "1".
                        DGV_GL.Rows.Add()
                        DGV_GL.Rows.Item(DGV_GL.Rows.Count - 1).Cells("name").Value = "  " & drgr("parnam")
                        DGV_GL.Rows.Item(DGV_GL.Rows.Count - 1).Cells("amt").Value = IIf(Val(drgr("balance")) = 0, "-", Format(Val(drgr("balance")), "0." & New String("0", Setting.Deci)))
                        DGV_GL.Rows.Item(DGV_GL.Rows.Count - 1).Cells("ind").Value = "1"
                        DGV_GL.Rows.Item(DGV_GL.Rows.Count - 1).Cells("ordno").Value = drgr("ordno")
                        DGV_GL.Rows.Item(DGV_GL.Rows.Count - 1).Cells("typ").Value = "groups"
                        DGV_GL.Rows.Item(DGV_GL.Rows.Count - 1).DefaultCellStyle.Font = New Drawing.Font("Courier New", 12, FontStyle.Italic)
                    End If
                End If
            Next
        Next

    End Sub

End Class
