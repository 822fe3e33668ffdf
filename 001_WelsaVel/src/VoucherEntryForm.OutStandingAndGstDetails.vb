' Builds a party's outstanding-bill list for voucher entry and loads the GST detail rows of the
' voucher being entered. It also handles keys on the voucher-number box and shows popup panels
' with an offset shadow. Get_OutStanding reads the party's pending bills and nets them against
' matching type 'A' adjustment rows. It appends adjustments that matched no bill, then merges the
' result into the form-level myDt, reading myVoucherNo, dtVoucher, dtOut and txtCD as shared
' state. get_GSTdetails fills dtGst for myVoucherNo, and the key handler toggles narration mode,
' opens the voucher-type panel through Shadow, or steps the voucher number.
Imports WavesReports
Imports WaveControlsLib
Imports System.Data.OleDb
Imports System.Linq
Imports System.Net.Mail
Imports Newtonsoft.Json
Imports TaxProEInvoice.API
Imports System.Net.Http
Imports Newtonsoft.Json.Linq
Imports TaxProEWB.API
Imports System.Web
Imports System.Web.Script.Serialization
Imports EO.WebBrowser
Imports CaldaTro
Imports WaveWhatsApp
Imports System.Runtime.InteropServices
Imports WelsaVel.AI
Imports CyvaVio
Imports WelsaVel.AI.PromptHelper

Partial Friend Class VoucherEntryForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills or refreshes myDt with the party's open bills. A myDt row matching on voucher, ord and
    ''' svoucher is overwritten in place, and an unmatched bill is appended with an advance and a
    ''' Dr/Cr side taken from dtOut. The connection opened here is closed in the Finally block on
    ''' every path.
    ''' </summary>
    Public Sub Get_OutStanding(ByVal myPartyCode As String)
        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString : cn.Open()
        Try

        Dim cmd As OleDbCommand = New OleDbCommand
        cmd = New OleDbCommand
        cmd.Connection = cn
        ' Sorting on the year, month and day of ddate ignores any time part, so bills of the same
        ' day fall back to vcn order.
        cmd.CommandText = "select * from pendings where ord=?  order by year(ddate),month(ddate),day(ddate),vcn"
        ' Appending String.Empty turns a Nothing party code into an empty-string parameter.
        cmd.Parameters.AddWithValue("@ord", myPartyCode & String.Empty)
        Dim adapters As New OleDbDataAdapter(cmd)
        Dim dt As New DataTable
        adapters.Fill(dt)

        If dt.Rows.Count > 0 Then

            Dim dtPend As DataTable
            cmd = New OleDbCommand
            cmd.Connection = cn
            ' Only type 'A' rows of pend are read; these are the entries netted against the bills
            ' below.
            cmd.CommandText = "select * from pend where ord=? AND [type]='A' order by ddate"
            cmd.Parameters.AddWithValue("@ord", myPartyCode & String.Empty)
            Dim adaptersPend As New OleDbDataAdapter(cmd)
            dtPend = New DataTable
            adaptersPend.Fill(dtPend)

            For Each dr As DataRow In dt.Rows
                Dim balat As Double = 0
                ' A pend row adjusts a bill when its adjvoucher equals the bill's voucher; when
                ' comptype contains FINANCE, svoucher must match as well.
                Dim fl As String = "adjvoucher=" & dr!voucher
                If InStr(comptype, "FINANCE") > 0 Then
                    fl = "adjvoucher=" & dr!voucher & " and svoucher=" & dr!svoucher
                End If
                Dim drp() As DataRow = dtPend.Select(fl)
                For Each dtr As DataRow In drp
                    balat += dtr!final
                    ' Marking the pend row lets the later "syncs<>'T'" select pick out the rows
                    ' that adjusted no bill.
                    dtr.Item("syncs") = "T"
                Next
                ' For a bill whose final is not negative, the adjustments reduce it by their
                ' absolute size: final 1000, itemope 0 and balat 300 or -300 both give 700. For a
                ' negative final, both branches add itemope and balat, so final -500 with balat
                ' 200 gives -300.
                If dr!final < 0 Then
                    If balat < 0 Then
                        dr.Item("balance") = Math.Round(dr!final + dr!itemope + balat, 2)
                    Else
                        dr.Item("balance") = Math.Round(dr!final + dr!itemope + balat, 2)
                    End If
                Else
                    If balat < 0 Then
                        dr.Item("balance") = Math.Round(dr!final - dr!itemope + balat, 2)
                    Else
                        dr.Item("balance") = Math.Round(dr!final - dr!itemope - balat, 2)
                    End If
                End If
            Next
            ' Pend rows the loop did not mark are added as standalone 'I' rows whose balance is
            ' their own final and whose due and ready dates are ddate plus duedays.
            Dim drpp() As DataRow = dtPend.Select("syncs<>'T'", "")
            For Each dr As DataRow In drpp
                dt.Rows.Add()
                With dt.Rows(dt.Rows.Count - 1)
                    .Item("ord") = dr!ord
                    .Item("ddate") = dr!ddate
                    .Item("vcn") = dr!vcn
                    .Item("invtype") = "I"
                    .Item("final") = dr!final
                    .Item("balance") = dr!final
                    .Item("acgroup") = ""
                    .Item("voucher") = dr!voucher
                    .Item("svoucher") = Val(dr!svoucher & String.Empty)
                    .Item("duedays") = dr!duedays
                    .Item("duedate") = DateAdd(DateInterval.Day, dr!duedays, dr!ddate)
                    .Item("pdless") = 0
                    .Item("mr") = dr!mr
                    .Item("rout") = dr!rout
                    .Item("area") = dr!area
                    .Item("itemiss") = 0
                    .Item("itemope") = 0
                    .Item("readydate") = DateAdd(DateInterval.Day, dr!duedays, dr!ddate)
                    .Item("remark") = dr!remark & String.Empty
                    .Item("syncs") = "N"
                    .Item("pdc") = dr!pdc
                    .Item("unid") = dr!unid
                End With
            Next

        Else
            ' With no pending bills, the same query is run again into a fresh table, so dt still
            ' carries the pendings columns used by the loops below.
            cmd = New OleDbCommand
            cmd.Connection = cn
            cmd.CommandText = "select * from pendings where ord=?  order by year(ddate),month(ddate),day(ddate),vcn"
            cmd.Parameters.AddWithValue("@ord", myPartyCode & String.Empty)
            Dim adaptersp As New OleDbDataAdapter(cmd)
            dt = New DataTable
            adaptersp.Fill(dt)

        End If

        ' When myDt already holds rows, bills are matched against them so that a reload updates
        ' lines instead of duplicating them.
        If myDt.Rows.Count > 0 Then
            For Each dr As DataRow In dt.Select("", "ddate,vcn")
                Dim xx As Boolean = False
                ' The filter is built by concatenation: voucher and svoucher go in unquoted as
                ' numbers and ord in single quotes. Val turns an empty svoucher into 0.
                For Each dtr As DataRow In myDt.Select("voucher=" & dr!voucher & " and ord='" & dr!ord & "' and svoucher=" & Val(dr!svoucher & String.Empty))
                    dtr!ord = dr!ord
                    dtr!ddate = dr!ddate
                    dtr!vcn = dr!vcn
                    dtr!final = dr!final
                    dtr!rough = dr!rough
                    dtr!voucher = dr!voucher
                    dtr!duedays = dr!duedays
                    dtr!duedate = dr!duedate
                    dtr!select = dr!select
                    ' Type "N" flags the bill that is the voucher currently being entered; every
                    ' other bill gets an empty type.
                    If dr!voucher = myVoucherNo Then
                        dtr!type = "N"
                    Else
                        dtr!type = ""
                    End If
                    dtr!svoucher = dr!svoucher
                    dtr!mr = dr!mr
                    dtr!asm = dr!asm
                    dtr!rsm = dr!rsm
                    dtr!dsm = dr!dsm
                    dtr!area = dr!area
                    dtr!rout = dr!rout
                    ' The existing row keeps its own balance; only the fields above are refreshed
                    ' from the database.
                    dtr!balance = dtr!balance
                    xx = True
                Next
                If xx = False Then
                    myDt.Rows.Add()
                    With myDt.Rows(myDt.Rows.Count - 1)
                        .Item("ord") = dr!ord
                        .Item("ddate") = dr!ddate
                        .Item("vcn") = dr!vcn
                        .Item("final") = dr!final
                        .Item("rough") = dr!rough
                        .Item("voucher") = dr!voucher
                        .Item("duedays") = dr!duedays
                        .Item("duedate") = dr!duedate
                        .Item("select") = dr!select
                        .Item("adjvoucher") = 0
                        If dr!voucher = myVoucherNo Then
                            .Item("type") = "N"
                        Else
                            .Item("type") = ""
                        End If
                        .Item("svoucher") = dr!svoucher
                        .Item("remark") = dr!remark
                        .Item("mr") = dr!mr
                        .Item("asm") = dr!asm
                        .Item("rsm") = dr!rsm
                        .Item("dsm") = dr!dsm
                        .Item("area") = dr!area
                        .Item("rout") = dr!rout
                        .Item("advance") = 0

                        ' dtVoucher.Rows(0) throws when the table is Nothing or has no rows, and
                        ' then the side falls back to whatever is typed in txtCD.
                        Try
                            .Item("cd") = dtVoucher.Rows(0).Item("cd")
                        Catch ex As Exception
                            .Item("cd") = txtCD.Text
                        End Try

                        ' When several dtOut rows adjust this voucher, the last one decides
                        ' advance and cd; a final of exactly zero sets advance to 0 and leaves cd
                        ' as it was.
                        If dtOut IsNot Nothing Then
                            For Each dtr As DataRow In dtOut.Select("adjvoucher=" & dr!voucher)
                                .Item("advance") = Math.Abs(dtr!final)

                                If dtr!final > 0 Then
                                    .Item("cd") = "Dr"
                                ElseIf dtr!final < 0 Then
                                    .Item("cd") = "Cr"
                                End If
                            Next
                        End If

                        .Item("pdless") = dr!pdless
                        ' The advance is added back onto the outstanding: balance 1000, pdless 50
                        ' and advance 200 give 1150.
                        .Item("balance") = dr!balance - dr!pdless + .Item("advance")
                        .Item("entVch") = myVoucherNo
                    End With
                End If
            Next

            ' For parties whose group starts with C6 or D31, or whose ledger type is Student,
            ' advances are cleared on every myDt row belonging to another party.
            If Mid(myPartyGroup, 1, 2) = "C6" Or Mid(myPartyGroup, 1, 3) = "D31" Or myPartyLedgerType = "Student" Then
                For Each dtr As DataRow In myDt.Select("ord<>'" & myPartyCode & "' ")
                    dtr!advance = 0
                Next
            End If
        Else
            ' myDt is empty, so every bill is appended in date and vcn order with no matching
            ' step.
            For Each dr As DataRow In dt.Select("", "ddate,vcn")
                myDt.Rows.Add()
                With myDt.Rows(myDt.Rows.Count - 1)
                    .Item("ord") = dr!ord
                    .Item("ddate") = dr!ddate
                    .Item("vcn") = dr!vcn
                    .Item("final") = dr!final
                    .Item("rough") = dr!rough
                    .Item("voucher") = dr!voucher
                    .Item("duedays") = dr!duedays
                    .Item("duedate") = dr!duedate
                    .Item("select") = dr!select
                    .Item("adjvoucher") = 0
                    If dr!voucher = myVoucherNo Then
                        .Item("type") = "N"
                    Else
                        .Item("type") = ""
                    End If
                    .Item("svoucher") = dr!svoucher
                    .Item("remark") = dr!remark
                    .Item("mr") = dr!mr
                    .Item("asm") = dr!asm
                    .Item("rsm") = dr!rsm
                    .Item("dsm") = dr!dsm
                    .Item("area") = dr!area
                    .Item("rout") = dr!rout
                    .Item("advance") = 0
                    ' The balance starts as the stored balance less pdless; the advance is added
                    ' below only when dtOut has a matching row.
                    .Item("balance") = dr!balance - dr!pdless
                    .Item("pdless") = dr!pdless

                    Try
                        .Item("cd") = dtVoucher.Rows(0).Item("cd")
                    Catch ex As Exception
                        .Item("cd") = txtCD.Text
                    End Try

                    If dtOut IsNot Nothing Then
                        ' Unlike the merge branch, only dtOut rows of type 'A' count here, and
                        ' their remark replaces the bill's remark.
                        For Each dtr As DataRow In dtOut.Select("adjvoucher=" & dr!voucher & " AND type='A'")
                            .Item("advance") = Math.Abs(dtr!final)
                            .Item("remark") = dtr!remark

                            ' The balance is recomputed from the bill for each matching row, so
                            ' the last match decides: balance 1000, pdless 50 and final -200 give
                            ' 1150.
                            .Item("balance") = dr!balance - dr!pdless + Math.Abs(dtr!final)
                            If dtr!final > 0 Then
                                .Item("cd") = "Dr"
                            ElseIf dtr!final < 0 Then
                                .Item("cd") = "Cr"
                            End If
                        Next
                    End If
                    .Item("entVch") = myVoucherNo
                End With
            Next
        End If
        Finally
            cn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Replaces dtGst with the gstDetail rows for myVoucherNo, narrowed to myUniqueId when one is
    ''' set and ordered by the date parts of pdate, then vcn and srno. Any exception is swallowed.
    ''' If the failure comes after dtGst is reassigned, the table is left empty; an earlier failure
    ''' leaves the previous dtGst in place.
    ''' </summary>
    Public Sub get_GSTdetails()
        Try
            Dim cn As New OleDbConnection
            cn.ConnectionString = connectionString
            Dim cmd As OleDbCommand = New OleDbCommand
            cmd = New OleDbCommand
            cmd.Connection = cn
            cmd.CommandText = "select * from gstDetail where voucher=" & myVoucherNo & " "
            ' The unid condition is added only for a non-empty myUniqueId and goes in as a
            ' parameter.
            If myUniqueId.Length > 0 Then
                cmd.CommandText += " and unid=? "
                cmd.Parameters.AddWithValue("@unid", myUniqueId)
            End If
            cmd.CommandText += " order by year(pdate),month(pdate),day(pdate),vcn,srno"
            Dim dataAdapter As New OleDbDataAdapter(cmd)
            dtGst = New DataTable
            cn.Open()
            Try
                dataAdapter.Fill(dtGst)
            Finally
                cn.Close()
            End Try

        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtVchNo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtVchNo.KeyDown
        ' The shared key handling runs first, before the voucher-number keys below.
        JetLoad_KeyDown(e.KeyCode, sender, Me)

        If e.KeyCode = Keys.Up Then
            txtDate.Focus()
        End If

        ' F9 flips meNarrType, and any value other than SINGLE becomes SINGLE. The status-bar text
        ' names the mode that the next F9 will switch to.
        If sender.Name = "txtVchNo" And e.KeyCode = Keys.F9 Then
            If meNarrType = "SINGLE" Then
                meNarrType = "MULTI"
                MainMdi.ssCommand.Text = "F2-Voucher Type    F9-Single Narration"
                lblTitle.Text = "VOUCHER ENTRY - MULTI NARRATION"
            Else
                meNarrType = "SINGLE"
                MainMdi.ssCommand.Text = "F2-Voucher Type    F9-Multi Narration"
                lblTitle.Text = "VOUCHER ENTRY"
            End If

        ElseIf sender.Name = "txtVchNo" And e.KeyCode = Keys.F2 Then
            Shadow("vchtype")
            ' Shadow shows the voucher-type panel, and focus then moves to its grid.
            DGV_Type.Focus() : DGV_Type.Focus()

        ElseIf sender.Name = "txtVchNo" And e.KeyCode = Keys.Down And UserPower.AccountsMenu.VoucherNumberEdit = "Y" Then
            ' Down steps the voucher number only for users whose VoucherNumberEdit right is "Y".
            ' Marking the key as handled stops the control from processing Down any further.
            txtVchNo.Text = Get_NextAlfaNumericValue(txtVchNo.Text)
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Shows the panel named by typ and sizes panelShadow to match it, offset 15 pixels right and
    ''' down, so it sits behind the panel as a drop shadow. An unknown typ does nothing. Only the
    ''' print panel is brought to the front, and the others keep their existing z-order. Nothing
    ''' here hides a panel.
    ''' </summary>
    Private Sub Shadow(ByVal typ As String)
        If typ = "save" Then


            panelShadow.Width = panelSave.Width
            panelShadow.Height = panelSave.Height
            panelShadow.Left = panelSave.Left + 15
            panelShadow.Top = panelSave.Top + 15
            panelShadow.Visible = True
            panelSave.Visible = True
        ElseIf typ = "exit" Then

            panelShadow.Width = panelExit.Width
            panelShadow.Height = panelExit.Height
            panelShadow.Left = panelExit.Left + 15
            panelShadow.Top = panelExit.Top + 15
            panelShadow.Visible = True
            panelExit.Visible = True
        ElseIf typ = "delete" Then

            panelShadow.Width = panelDelete.Width
            panelShadow.Height = panelDelete.Height
            panelShadow.Left = panelDelete.Left + 15
            panelShadow.Top = panelDelete.Top + 15
            panelShadow.Visible = True
            panelDelete.Visible = True
        ElseIf typ = "vchtype" Then
            panelShadow.Width = panelVchType.Width
            panelShadow.Height = panelVchType.Height
            panelShadow.Left = panelVchType.Left + 15
            panelShadow.Top = panelVchType.Top + 15
            panelShadow.Visible = True
            panelVchType.Visible = True
        ElseIf typ = "cheque" Then
            panelShadow.Width = panelChq.Width
            panelShadow.Height = panelChq.Height
            panelShadow.Left = panelChq.Left + 15
            panelShadow.Top = panelChq.Top + 15
            panelShadow.Visible = True
            panelChq.Visible = True
        ElseIf typ = "print" Then
            panelShadow.Width = panelPrint.Width
            panelShadow.Height = panelPrint.Height
            panelShadow.Left = panelPrint.Left + 15
            panelShadow.Top = panelPrint.Top + 15
            panelShadow.Visible = True
            panelPrint.Visible = True
            panelPrint.BringToFront()
        End If
    End Sub

End Class
