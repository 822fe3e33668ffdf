' Builds trial balance views from account group data, in two ways. FillDgv filters the in-memory
' group table dtGroup by order codes and copies the rows that qualify into dtGroupDetail, summing
' debit and credit totals along the way. It clears the grid but adds no rows to it.
' TrialBalance_WithDetail_old queries the acgroup table directly. It writes each top-level group
' as a bold grid row, followed by that group's child groups as indented italic rows, using the
' shared counter i as the grid row index.
Imports System.Data.OleDb
Partial Public Class TrialBalanceForm
    Inherits Form

    Sub FillDgv()
        Dim totalCredit As Double = 0
        Dim totalDebit As Double = 0
        myPos = "trial"
        DGV_Trial_Design()
        DGV_Trial.Rows.Clear()
        i = 0
        dtGroupDetail = New DataTable
        ' Clone gives an empty table with dtGroup's columns, so ImportRow below fits it.
        dtGroupDetail = dtGroup.Clone
        ' When txtFiltBal reads "YES", only rows with a positive balance pass. Rows come back
        ' sorted by parnam.
        For Each dr As DataRow In dtGroup.Select("(ordno='A' OR ordno='B' OR ordno='C' OR ordno='D' OR ordno='E' OR ordno='F' OR ordno='G' OR ordno='H' OR ordno='I' OR ordno='J' OR ordno='K')" & IIf(txtFiltBal.Text = "YES", " AND balance>0 ", ""), "parnam")
            ' Code K rows pass only with a positive balance, so K with 0 or -5 is skipped while A
            ' with 0 is kept.
            If dr("ordno") <> "K" Or (dr("ordno") = "K" And Val(dr("balance")) > 0) Then
                ' Rows whose baltype is neither Dr nor Cr are still imported and counted, but add
                ' to neither total.
                If dr("baltype") = "Dr" Then
                    totalDebit += dr("balance")
                ElseIf dr("baltype") = "Cr" Then
                    totalCredit += dr("balance")
                End If
                i += 1
                dtGroupDetail.ImportRow(dr)
            End If
        Next
    End Sub
    Sub TrialBalance_WithDetail_old()
        Dim totalCredit As Double = 0
        Dim totalDebit As Double = 0
        Dim sql As String = String.Empty
        panelHeaderLine.Left = panelDebit.Left
        panelHeaderLine.Width = Me.Width
        panelFooterLeft.Visible = False
        panelFooterRight.Visible = False
        panelFooterTotals.Visible = True
        lblNetProfitLossAmt.Visible = True
        Dim ds As DataSet
        Dim conn As New OleDbConnection
        conn.ConnectionString = connectionString
        conn.Open()
        ' This query trims codes before comparing, has no balance filter, and its code list does
        ' not include J.
        sql = "select * from acgroup where TRIM(ordno) = 'A' OR TRIM(ordno) = 'B' OR TRIM(ordno) = 'C' OR TRIM(ordno) = 'D' OR TRIM(ordno) = 'E' OR TRIM(ordno) = 'F' OR TRIM(ordno) = 'G' OR TRIM(ordno) = 'H' OR TRIM(ordno) = 'I' OR TRIM(ordno) = 'K' order by parnam "
        Dim adp As New OleDbDataAdapter(sql, conn)
        ds = New DataSet
        adp.Fill(ds, "acgroup")
        DGV_Trial.Rows.Clear()
        i = 0
        For Each row As DataRow In ds.Tables("acgroup").Rows

            If row.Item("baltype") = "Dr" Then
                totalDebit += row.Item("balance")
            ElseIf row.Item("baltype") = "Cr" Then
                totalCredit += row.Item("balance")

            End If

            ' The grid was cleared and i reset to 0, so Rows(i) always refers to the row just
            ' added.
            DGV_Trial.Rows.Add()
            DGV_Trial.Rows(i).Cells("glname").Value = row.Item("parnam")
            ' The format is "0." plus Setting.Deci zeros. For example, Deci=2 gives "0.00", so
            ' 1234.5 shows as "1234.50". A zero balance, or a balance on the other side, shows
            ' "-".
            If row.Item("baltype") = "Dr" And row.Item("balance") <> 0 Then
                DGV_Trial.Rows(i).Cells("debit").Value = Format(row.Item("balance"), "0." & New String("0", Setting.Deci))
            Else
                DGV_Trial.Rows(i).Cells("debit").Value = "-"
            End If

            If row.Item("baltype") = "Cr" And row.Item("balance") <> 0 Then
                DGV_Trial.Rows(i).Cells("credit").Value = Format(row.Item("balance"), "0." & New String("0", Setting.Deci))
            Else
                DGV_Trial.Rows(i).Cells("credit").Value = "-"
            End If
            DGV_Trial.Rows(i).Cells("typ").Value = "groups"
            DGV_Trial.Rows(i).Cells("ordno").Value = row.Item("ordno")
            DGV_Trial.Rows(i).Cells("grordno").Value = row.Item("group")
            DGV_Trial.Rows(i).DefaultCellStyle.Font = New Font("Courier New", 18, FontStyle.Bold)
            i += 1


            ' Children are groups whose group column equals the parent's ordno. OleDb binds the ?
            ' placeholder by position, not by the "@group" name.
            sql = "select * from acgroup where TRIM(group) = ?  order by parnam "
            Dim cmd1 As New OleDbCommand(sql, conn)
            cmd1.Parameters.AddWithValue("@group", row.Item("ordno").ToString())
            Dim adp1 As New OleDbDataAdapter(cmd1)
            Dim ds1 As New DataSet
            adp1.Fill(ds1, "acgroup")


            ' Child balances add to the same totals as their parents. Only one level of children
            ' is fetched per parent.
            For Each row1 As DataRow In ds1.Tables("acgroup").Rows

                If row1.Item("baltype") = "Dr" Then
                    totalDebit += row1.Item("balance")
                ElseIf row1.Item("baltype") = "Cr" Then
                    totalCredit += row1.Item("balance")
                End If

                DGV_Trial.Rows.Add()
                ' The two-space prefix plus the smaller italic font set below marks child rows
                ' under their bold parent.
                DGV_Trial.Rows(i).Cells("glname").Value = "  " & row1.Item("parnam")
                If row1.Item("baltype") = "Dr" And row1.Item("balance") <> 0 Then
                    DGV_Trial.Rows(i).Cells("debit").Value = Format(row1.Item("balance"), "0." & New String("0", Setting.Deci))
                Else
                    DGV_Trial.Rows(i).Cells("debit").Value = "-"
                End If
                If row1.Item("baltype") = "Cr" And row1.Item("balance") <> 0 Then
                    DGV_Trial.Rows(i).Cells("credit").Value = Format(row1.Item("balance"), "0." & New String("0", Setting.Deci))
                Else
                    DGV_Trial.Rows(i).Cells("credit").Value = "-"
                End If
                DGV_Trial.Rows(i).Cells("typ").Value = "groups"
                DGV_Trial.Rows(i).Cells("ordno").Value = row1.Item("ordno")
                DGV_Trial.Rows(i).Cells("grordno").Value = row1.Item("group")
                DGV_Trial.Rows(i).DefaultCellStyle.Font = New Font("Courier New", 15, FontStyle.Italic)
                i += 1


            Next
        Next
        ' The connection stays open across the parent query and every per-parent child query, and
        ' closes only after the loop.
        conn.Close()
    End Sub
End Class
