' Builds a bill-wise B2CS sales listing in the DGVN grid for one state, tax-type code and GST rate
' chosen by the caller. A single query sums the detail lines of accounted, uncancelled sales
' vouchers in the myDateFrom–myDateTo range whose ledger has no GSTIN, grouped per voucher, rate
' and line flags. The loop then folds these into one grid row per voucher and rate. Lines with
' flag "9" are added and all other lines are subtracted, while running totals are kept for a
' frozen "Total" row at the top. The wait forms are shown and the form is disabled while this
' runs, and both are restored at the end.
Imports System.Data.OleDb
Imports System.Math
Imports CyvaVio
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports Newtonsoft.Json
Imports WavesControlsLib
Imports OfficeOpenXml
Imports System.Drawing.Imaging
Imports Microsoft.AspNetCore.SignalR.Client
Imports Google.Apis.Gmail.v1.Data
Imports System.Text.RegularExpressions
Imports System.Runtime.Serialization.Formatters.Binary


Partial Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Expects MyB2csDetail to carry State, GstType and GstPercent. The grid columns are laid out
    ''' first so the named cells used below exist, and meAs records which report the grid now holds.
    ''' </summary>
    Public Sub Fill_GstR1_Sales_B2CS_BillWiseDetails(ByVal MyB2csDetail As B2csDetails)
        Align_DGV_Fill_GstR1_Sales_B2CS_BillWiseDetails()
        meAs = "gstr1b2csbills"
        btnExpotOnly.Text = "B2CS Sales Only"
        My.Forms.pleasewaitform.lblMsg1.Text = "Generating Summary"
        My.Forms.WaitShadow.Close()
        My.Forms.WaitShadow.Show()
        Dim sql As String
        Dim ds As DataSet
        Dim con As OleDbConnection
        Dim cmd As OleDbCommand
        My.Forms.WaitShadow.ShadoAlign(My.Forms.pleasewaitform)
        My.Forms.pleasewaitform.Refresh()
        ' Blocks user input while the grid is rebuilt; it is re-enabled only at the end of this
        ' method.
        Me.Enabled = False
        DGVN.Rows.Clear()
        sql = String.Empty
        con = New OleDbConnection()
        con.ConnectionString = CompanyModule.connectionString
        con.Open()
        ' There are two SQL dialects: the server branch brackets the type column and uses
        ' substring, and the other uses mid and a bracketed [m.type]. Both must keep the same
        ' column list, filters and placeholder order.
        If Module1.DataFrom = "server" Then
            sql = "select 'NO' AS prt,m.unid,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,d.igstp,d.cgstp,d.sgstp,sum(d.beda) as cess,sum(d.ssex) as adcess,m.[type],m.vcn,m.date,m.voucher,m.salun,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque,d.flag,d.flg,D.tax,l.lname,l.paradd,l.gstno,l.gsttype from dis as d,mdis as m,ledgername as l where l.id=m.codep AND d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' and d.voucher=m.voucher and d.vcn=m.vcn and m.date>=? and m.date<=? AND m.[type]='S' and m.account='Y' and m.canc<>'Y' "
            ' Restricts rows to unregistered buyers (empty or null GSTIN) in the given state. The
            ' line's tax code must start with the given type character, and the line must be at
            ' the given rate either as IGST or as the split CGST/SGST.
            sql = sql & " and l.paradd=? and (l.gstno='' or l.gstno is null) and substring(d.tax,1,1)=? and (d.igstp=? or (d.sgstp=? or d.cgstp=?))"
            sql &= " group by m.[type],M.vcn,m.date,m.voucher,m.salun,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque,d.igstp,d.cgstp,d.sgstp,d.flag,d.flg,d.tax,l.lname,l.paradd,l.gstno,l.gsttype,m.unid "
            sql &= " order by m.[type],m.date,m.vcn"
        Else
            sql = "select 'NO' AS prt,m.unid,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,d.igstp,d.cgstp,d.sgstp,sum(d.beda) as cess,sum(d.ssex) as adcess,m.type,m.vcn,m.date,m.voucher,m.salun,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque,d.flag,d.flg,D.tax,l.lname,l.paradd,l.gstno,l.gsttype from dis as d,mdis as m,ledgername as l where l.id=m.codep AND d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' and d.voucher=m.voucher and d.vcn=m.vcn and m.date>=? and m.date<=? AND [m.type]='S' and m.account='Y' and m.canc<>'Y' "
            sql = sql & " and l.paradd=? and (l.gstno='' or l.gstno is null) and mid(d.tax,1,1)=? and (d.igstp=? or (d.sgstp=? or d.cgstp=?))"
            sql &= " group by m.type,M.vcn,m.date,m.voucher,m.salun,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque,d.igstp,d.cgstp,d.sgstp,d.flag,d.flg,d.tax,l.lname,l.paradd,l.gstno,l.gsttype,m.unid "
            sql &= " order by m.type,m.date,m.vcn"
        End If
        cmd = New OleDbCommand()
        cmd.Connection = con
        cmd.CommandText = sql
        ' OleDb binds ? placeholders by position, not by name. These seven values must stay in the
        ' same order as the placeholders in the query: from date, to date, state, tax type, IGST,
        ' SGST, CGST.
        cmd.Parameters.AddWithValue("@df", myDateFrom)
        cmd.Parameters.AddWithValue("@dt", myDateTo)
        cmd.Parameters.AddWithValue("@state", MyB2csDetail.State & "")
        cmd.Parameters.AddWithValue("@gsttype", MyB2csDetail.GstType & "")
        ' The rate is halved for SGST and CGST; with GstPercent 18 the query matches igstp 18, or
        ' sgstp or cgstp 9.
        cmd.Parameters.AddWithValue("@igstp", MyB2csDetail.GstPercent)
        cmd.Parameters.AddWithValue("@sgstp", MyB2csDetail.GstPercent / 2)
        cmd.Parameters.AddWithValue("@cgstp", MyB2csDetail.GstPercent / 2)
        Dim da As New OleDbDataAdapter(cmd)
        ds = New DataSet()
        da.Fill(ds, "led")
        ' With no matching rows the grid stays empty and no Total row is created.
        If ds.Tables("led").Rows.Count > 0 Then
            Dim totIgst As Double = 0
            Dim totCgst As Double = 0
            Dim totSgst As Double = 0
            Dim totCess As Double = 0
            ' Row 0 becomes the Total row; its figures are filled in after the loop.
            DGVN.Rows.Add()
            With DGVN.Rows(DGVN.Rows.Count - 1)
                .Cells("typ").Value = "head"
                .Cells("ORDNO").Value = "head"
                .Cells("NAME").Value = "Total"
                .Cells("NAME").Style.ForeColor = Color.Red
            End With
            ' billCount drives the alternating colour and voucherCount is shown on the Total row;
            ' both rise together once per new voucher. lastVoucher and lastRate hold the previous
            ' row's key for change detection.
            Dim billCount As Integer = 0
            Dim lastVoucher As Double = 0
            Dim voucherCount As Double = 0
            Dim totAmount As Double = 0
            Dim totTaxable As Double = 0
            Dim lastRate As Double = 0
            ' Sorting by date, vcn and rates puts all lines of a voucher, and each of its rates,
            ' next to each other, which the change checks below rely on.
            For Each dr As DataRow In ds.Tables("led").Select("type='S'", "date,vcn,igstp,sgstp")
                ' A new grid row starts when the voucher or the combined rate changes. Rows that
                ' share both, differing only in flag, flg or tax, fold into the same grid row. The
                ' key is igstp+sgstp, e.g. 18+0=18 for inter-state and 0+9=9 for intra-state.
                If lastVoucher <> dr("voucher") Or Not lastRate = Val(dr("igstp") + dr("sgstp")) Then
                    DGVN.Rows.Add()
                End If
                ' The bill amount (cash, final, two card amounts and cheque) goes into totAmount
                ' once per voucher, even when the voucher spans several rates.
                If lastVoucher <> dr("voucher") Then
                    totAmount += Val(Val(dr("cash") & "") + Val(dr("final") & "") + Val(dr("amtCard1") & "") + Val(dr("amtCard2") & "") + Val(dr("amtCheque") & ""))
                    voucherCount += 1
                    billCount += 1
                End If
                ' Lines with flag "9" are added into the row and the totals; any other flag value
                ' is subtracted.
                If dr("flag") = "9" Then
                    With DGVN.Rows(DGVN.Rows.Count - 1)
                        .Cells("voucher").Value = dr("voucher")
                        .Cells("unid").Value = dr("unid")
                        .Cells("vchType").Value = dr("type")
                        .Cells("ORDNO").Value = ""
                        .Cells("NAME").Value = dr("lname")
                        .Cells("mth").Value = myDateFrom
                        .Cells("yr").Value = myDateTo
                        .Cells("gstin").Value = dr("gstno")
                        .Cells("invno").Value = dr("vcn")
                        .Cells("invdate").Value = Format(dr("date"), "dd-MMM-yy")
                        ' Shows the IGST % when present, otherwise CGST+SGST, e.g. 9+9 gives
                        ' "18.00".
                        .Cells("rate").Value = IIf(dr("igstp") > 0, Format(Val(dr("igstp")), "0.00"), Format(Val(dr("cgstp") + dr("sgstp")), "0.00"))
                        ' The amount cell is overwritten, not summed, since every row of a voucher
                        ' carries the same bill total.
                        .Cells("amount").Value = Format(Val(dr("cash") & "") + Val(dr("final") & "") + Val(dr("amtCard1") & "") + Val(dr("amtCard2") & "") + Val(dr("amtCheque") & ""), currencyFormat)
                        ' Existing cell text is stripped of commas before Val, because
                        ' currencyFormat may add thousands separators and Val stops at the first
                        ' comma. Without the Replace, "1,250.00" would read as 1.
                        .Cells("taxable").Value = Format(Val(Replace(.Cells("taxable").Value & "", ",", "")) + Val(dr("taxable")), currencyFormat)
                        .Cells("igst").Value = Format(Val(Replace(.Cells("igst").Value & "", ",", "")) + Val(dr("igstamo") & ""), currencyFormat)
                        .Cells("sgst").Value = Format(Val(Replace(.Cells("sgst").Value & "", ",", "")) + Val(dr("sgstamo") & ""), currencyFormat)
                        .Cells("cgst").Value = Format(Val(Replace(.Cells("cgst").Value & "", ",", "")) + Val(dr("cgstamo") & ""), currencyFormat)
                        .Cells("namount").Value = Format(Val(Replace(.Cells("namount").Value & "", ",", "")) + (Val(dr("igstamo")) + Val(dr("sgstamo")) + Val(dr("cgstamo"))), currencyFormat)
                        ' Cess and additional cess are shown together. A non-positive running
                        ' total shows "- ", which Val reads as 0 when the next line is added.
                        .Cells("ntax").Value = IIf(Val(Replace(.Cells("ntax").Value & "", ",", "")) + Val(dr("cess") + dr("adcess")) > 0, Format(Val(Replace(.Cells("ntax").Value & "", ",", "")) + Val(dr("cess") + dr("adcess")), currencyFormat), "- ")
                        dr("prt") = "YES"
                        .Cells("typ").Value = "gstr1ss"
                        totTaxable += Val(dr("taxable"))
                        totIgst += dr("igstamo")
                        totCgst += dr("cgstamo")
                        totSgst += dr("sgstamo")
                        totCess += dr("cess") + dr("adcess")
                        ' Odd-numbered bills are drawn purple so adjacent bills can be told apart.
                        If billCount Mod 2 <> 0 Then
                            .DefaultCellStyle.ForeColor = Color.Purple
                        End If
                    End With
                Else
                    With DGVN.Rows(DGVN.Rows.Count - 1)
                        .Cells("voucher").Value = dr("voucher")
                        .Cells("unid").Value = dr("unid")
                        .Cells("vchType").Value = dr("type")
                        .Cells("ORDNO").Value = ""
                        .Cells("NAME").Value = dr("lname")
                        .Cells("mth").Value = myDateFrom
                        .Cells("yr").Value = myDateTo
                        .Cells("gstin").Value = dr("gstno")
                        .Cells("invno").Value = dr("vcn")
                        .Cells("invdate").Value = Format(dr("date"), "dd-MMM-yy")
                        .Cells("rate").Value = IIf(dr("igstp") > 0, Format(Val(dr("igstp")), "0.00"), Format(Val(dr("cgstp") + dr("sgstp")), "0.00"))
                        .Cells("amount").Value = Format(Val(dr("cash") & "") + Val(dr("final") & "") + Val(dr("amtCard1") & "") + Val(dr("amtCard2") & "") + Val(dr("amtCheque") & ""), currencyFormat)
                        ' Mirrors the flag "9" branch with subtraction; here a negative cess total
                        ' is shown as a number rather than "- ".
                        .Cells("taxable").Value = Format(Val(Replace(.Cells("taxable").Value & "", ",", "")) - Val(dr("taxable")), currencyFormat)
                        .Cells("igst").Value = Format(Val(Replace(.Cells("igst").Value & "", ",", "")) - Val(dr("igstamo") & ""), currencyFormat)
                        .Cells("sgst").Value = Format(Val(Replace(.Cells("sgst").Value & "", ",", "")) - Val(dr("sgstamo") & ""), currencyFormat)
                        .Cells("cgst").Value = Format(Val(Replace(.Cells("cgst").Value & "", ",", "")) - Val(dr("cgstamo") & ""), currencyFormat)
                        .Cells("namount").Value = Format(Val(Replace(.Cells("namount").Value & "", ",", "")) - (Val(dr("igstamo")) + Val(dr("sgstamo")) + Val(dr("cgstamo"))), currencyFormat)
                        totTaxable -= Val(dr("taxable"))
                        .Cells("ntax").Value = Format(Val(Replace(.Cells("ntax").Value & "", ",", "")) - Val(dr("cess") + dr("adcess")), currencyFormat)
                        dr("prt") = "YES"
                        .Cells("typ").Value = "gstr1ss"
                        totIgst -= dr("igstamo")
                        totCgst -= dr("cgstamo")
                        totSgst -= dr("sgstamo")
                        totCess -= dr("cess") + dr("adcess")
                        If billCount Mod 2 <> 0 Then
                            .DefaultCellStyle.ForeColor = Color.Purple
                        End If
                    End With
                End If
                ' Stored after the row is processed so the next iteration compares against this
                ' line's voucher and rate.
                lastVoucher = CDbl(dr("voucher"))
                lastRate = Val(dr("igstp") + dr("sgstp"))
            Next
            ' On the Total row, amount uses currencyFormat while the tax figures use plain "0.00".
            ' namount is recomputed from the three tax totals.
            With DGVN.Rows(0)
                .Cells("invno").Value = "Count " & voucherCount
                .Cells("amount").Value = Format(totAmount, currencyFormat)
                .Cells("taxable").Value = Format(totTaxable, "0.00")
                .Cells("igst").Value = Format(totIgst, "0.00")
                .Cells("cgst").Value = Format(totCgst, "0.00")
                .Cells("sgst").Value = Format(totSgst, "0.00")
                .Cells("namount").Value = Format(totIgst + totSgst + totCgst, "0.00")
                .Cells("ntax").Value = Format(totCess, "0.00")
            End With
            ' Freezing row 0 keeps the Total row visible while the bill rows scroll.
            DGVN.Rows(0).Frozen = True
        End If
        ' Closing the connection, re-enabling the form and closing both wait forms undo the setup
        ' at the top.
        con.Close()
        Me.Enabled = True
        My.Forms.pleasewaitform.Close()
        My.Forms.WaitShadow.Close()
        DGVN.Focus()
    End Sub

End Class
