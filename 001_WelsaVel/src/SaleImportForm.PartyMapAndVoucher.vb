' Turns an amount typed for the selected import row into a receipt voucher. Pressing Enter on a
' positive amount runs Check_MapParty_Voucher, which looks up the ledger party mapped to the row's
' customer name, address and city. If a mapping exists, the party's code, name, balance, balance
' type and ordno go into the *_Voucher fields, and CREATE_VOUCHER opens a new VoucherEntryForm
' with one credit line already filled in. If no mapping exists, the row's customers are loaded
' into MapPartyForm instead. meLoadAs decides whether DGV_Accounts or DGV supplies the row, and
' every read uses that grid's current row.
Imports System.Data.OleDb
Imports Google.Api
Imports Google.Apis.Drive.v3
Imports System.Reflection.Emit
Imports Google.Apis.Drive.v3.Data
Imports System.Net.Http
Imports Newtonsoft.Json
Imports Google.Apis.Upload
Imports Google.Apis.Download
Imports Google.Apis.Services
Imports Google.Apis.Util.Store
Imports System.DirectoryServices
Imports WavesApps.RestApiCall
Imports System.Web.Script.Serialization
Partial Public Class SaleImportForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Neither non-error path re-enables this form: it stays disabled after handing off to
    ''' MapPartyForm or to the voucher form.
    ''' </summary>
    Public Sub Check_MapParty_Voucher()
        Me.Enabled = False
        lblMsg1.Text = "CHECKING LEDGER"
        lblMsg2.Text = ""
        Call Shadow("message")

        Dim SQL As String
        SQL = String.Empty

        Dim mapName As String
        Dim mapAdd As String
        Dim mapCity As String

        Dim daMapParty As New OleDb.OleDbDataAdapter
        If meLoadAs = "accounts" Then
            ' Appending "" turns a DBNull cell into an empty string, so the three lookup
            ' parameters always receive text.
            mapName = DGV_Accounts.Item("SUBlname", DGV_Accounts.CurrentRow.Index).Value & ""
            mapAdd = DGV_Accounts.Item("SUBadd", DGV_Accounts.CurrentRow.Index).Value & ""
            mapCity = DGV_Accounts.Item("SUBcity", DGV_Accounts.CurrentRow.Index).Value & ""
        Else
            mapName = DGV.Item("lname", DGV.CurrentRow.Index).Value & ""
            mapAdd = DGV.Item("add", DGV.CurrentRow.Index).Value & ""
            mapCity = DGV.Item("city", DGV.CurrentRow.Index).Value & ""
        End If
        ' OleDb binds ? placeholders by position, so the three AddWithValue calls below must
        ' follow the order of the where clause. Their names are only labels.
        SQL = "select m.mypartycode,l.lname,l.balance,l.baltype,l.ordno from mapparty m,ledgername l where m.mappartyname=? and m.mappartyadd=? and m.mappartycity=? and l.id=m.mypartycode"

        Dim ConMapParty As New OleDbConnection
        ConMapParty.ConnectionString = connectionString

        Dim dsMapParty As New DataSet
        Try
            ConMapParty.Open()
            daMapParty = New OleDb.OleDbDataAdapter(SQL, ConMapParty)
            daMapParty.SelectCommand.Parameters.AddWithValue("@mappartyname", mapName)
            daMapParty.SelectCommand.Parameters.AddWithValue("@mappartyadd", mapAdd)
            daMapParty.SelectCommand.Parameters.AddWithValue("@mappartycity", mapCity)
            daMapParty.Fill(dsMapParty, "mapParty")
        Catch
            Me.Enabled = True
            panelMessage.Visible = False
            panelShadow.Visible = False
            Throw
        Finally
            ConMapParty.Close()
        End Try

        Dim dtPartyParty As DataTable
        ' No mapped party: the customers behind the current row are collected for manual mapping
        ' instead of creating a voucher.
        If dsMapParty.Tables("mapparty").Rows.Count = 0 Then
            dtPartyParty = New DataTable
            'Load from order Dgv
            Dim cmdOrderParty As New OleDbCommand(String.Empty, ImportCon)
            If meLoadAs = "accounts" Then
                ' The gaid or ono cell may hold a comma-separated list. InPlaceholders adds one
                ' parameter per entry to cmdOrderParty and returns the matching ?s, and the group
                ' by keeps each distinct name, address and city once.
                SQL = "select cust_name as customer_name,cust_add as address,cust_city as city from general_accounts where gaid in(" & InPlaceholders(cmdOrderParty, DGV_Accounts.Item("gaid", DGV_Accounts.CurrentRow.Index).Value) & ") group by cust_name,cust_add,cust_city"
            Else
                SQL = "select customer_name,address,city from f_order_master where ono in(" & InPlaceholders(cmdOrderParty, DGV.Item("ono", DGV.CurrentRow.Index).Value) & ") group by customer_name,address,city"
            End If
            cmdOrderParty.CommandText = SQL
            Dim daOrderParty As New OleDb.OleDbDataAdapter(cmdOrderParty)
            ' Fill opens ImportCon itself if it is closed and afterwards returns it to its earlier
            ' state.
            daOrderParty.Fill(dtPartyParty)

            Me.Enabled = False

            With MapPartyForm
                .meLoadAs = Me.Name & "_Voucher"
                .Show()
                .Load_DGV_Order(dtPartyParty)
                .DGV.Focus()
            End With

            panelMessage.Visible = False
            panelShadow.Visible = False

            ' Leaving here means no voucher is created on this path, and this form remains
            ' disabled while MapPartyForm is shown.
            Exit Sub
        End If

        Dim drPartyParty As DataRow
        ' Only the first row is used when several mappings match the same name, address and city.
        drPartyParty = dsMapParty.Tables("mapparty").Rows(0)
        myPartyCode_Voucher = drPartyParty.Item("mypartycode")
        myPartyName_Voucher = drPartyParty.Item("lname")
        myPartyBalance_Voucher = drPartyParty.Item("balance")
        myPartyBalType_Voucher = drPartyParty.Item("baltype")
        myPartyOrdno_Voucher = drPartyParty.Item("ordno")

        CREATE_VOUCHER()
        panelMessage.Visible = False
        panelShadow.Visible = False

    End Sub
    Private Function InPlaceholders(cmd As OleDbCommand, value As Object) As String
        Dim parts As New List(Of String)
        If TypeOf value Is String Then
            For Each item As String In CStr(value).Split(","c)
                cmd.Parameters.AddWithValue("@p" & cmd.Parameters.Count, item.Trim())
                parts.Add("?")
            Next
        Else
            cmd.Parameters.AddWithValue("@p" & cmd.Parameters.Count, value)
            parts.Add("?")
        End If
        Return String.Join(",", parts)
    End Function
    ''' <summary>
    ''' Expects the *_Voucher fields to be set beforehand, as Check_MapParty_Voucher does. An empty
    ''' party code opens a blank receipt form.
    ''' </summary>
    Public Sub CREATE_VOUCHER()

        Me.Enabled = False

        ' The index is advanced before the form is stored, so each call uses a fresh slot of
        ' newVchForm, and the array must be large enough for the new index.
        VFindex = VFindex + 1
        newVchForm(VFindex) = New VoucherEntryForm
        newVchForm(VFindex).meCallFrom = Me
        newVchForm(VFindex).meFocusTo = DGV
        newVchForm(VFindex).meNewModify = "new"
        newVchForm(VFindex).meLoadAs = Me.Name
        newVchForm(VFindex).meVoucherBook = "RECEIPT"
        newVchForm(VFindex).Show()

        'CONTINUE VOUCHER ENTERING
        If myPartyCode_Voucher <> String.Empty Then

            'now populate dtVoucher

            newVchForm(VFindex).dtVoucher.Rows.Add()
            ' Each value below is written to the row just added, which is always the last row of
            ' dtVoucher.
            newVchForm(VFindex).dtVoucher.Rows(newVchForm(VFindex).dtVoucher.Rows.Count - 1).Item("cd") = "Cr"
            newVchForm(VFindex).dtVoucher.Rows(newVchForm(VFindex).dtVoucher.Rows.Count - 1).Item("vchno") = ""
            newVchForm(VFindex).dtVoucher.Rows(newVchForm(VFindex).dtVoucher.Rows.Count - 1).Item("voucher") = newVchForm(VFindex).myVoucherNo
            newVchForm(VFindex).dtVoucher.Rows(newVchForm(VFindex).dtVoucher.Rows.Count - 1).Item("pcode") = myPartyCode_Voucher
            newVchForm(VFindex).dtVoucher.Rows(newVchForm(VFindex).dtVoucher.Rows.Count - 1).Item("ordno") = myPartyOrdno_Voucher
            newVchForm(VFindex).dtVoucher.Rows(newVchForm(VFindex).dtVoucher.Rows.Count - 1).Item("pname") = myPartyName_Voucher
            newVchForm(VFindex).dtVoucher.Rows(newVchForm(VFindex).dtVoucher.Rows.Count - 1).Item("e_date") = newVchForm(VFindex).txtDate.Text
            newVchForm(VFindex).dtVoucher.Rows(newVchForm(VFindex).dtVoucher.Rows.Count - 1).Item("debit") = 0
            ' Val reads only the leading number, so "2500.50" credits 2500.5 and text with no
            ' leading digits credits 0. Debit stays 0, because a receipt is recorded as a credit
            ' to the party.
            newVchForm(VFindex).dtVoucher.Rows(newVchForm(VFindex).dtVoucher.Rows.Count - 1).Item("credit") = Val(txtAmount.Text)
            newVchForm(VFindex).dtVoucher.Rows(newVchForm(VFindex).dtVoucher.Rows.Count - 1).Item("pcode1") = ""
            ' The creating and modifying user are both the current user, and both dates are today.
            newVchForm(VFindex).dtVoucher.Rows(newVchForm(VFindex).dtVoucher.Rows.Count - 1).Item("ceby") = currentuserID
            newVchForm(VFindex).dtVoucher.Rows(newVchForm(VFindex).dtVoucher.Rows.Count - 1).Item("cedt") = Today.Date
            newVchForm(VFindex).dtVoucher.Rows(newVchForm(VFindex).dtVoucher.Rows.Count - 1).Item("cmby") = currentuserID
            newVchForm(VFindex).dtVoucher.Rows(newVchForm(VFindex).dtVoucher.Rows.Count - 1).Item("cmbdt") = Today.Date
            newVchForm(VFindex).dtVoucher.Rows(newVchForm(VFindex).dtVoucher.Rows.Count - 1).Item("e_no") = 0
            newVchForm(VFindex).dtVoucher.Rows(newVchForm(VFindex).dtVoucher.Rows.Count - 1).Item("eno") = 1
            newVchForm(VFindex).dtVoucher.Rows(newVchForm(VFindex).dtVoucher.Rows.Count - 1).Item("book") = "R"
            newVchForm(VFindex).dtVoucher.Rows(newVchForm(VFindex).dtVoucher.Rows.Count - 1).Item("type") = " C"
            newVchForm(VFindex).dtVoucher.Rows(newVchForm(VFindex).dtVoucher.Rows.Count - 1).Item("remark") = ""
            ' In accounts mode, remark1 takes the row's sno only when its type is ORDER and is
            ' blank otherwise. In order mode it always takes the orderno cell.
            If meLoadAs = "accounts" Then
                If DGV_Accounts.Item("type", DGV_Accounts.CurrentRow.Index).Value = "ORDER" Then
                    newVchForm(VFindex).dtVoucher.Rows(newVchForm(VFindex).dtVoucher.Rows.Count - 1).Item("remark1") = DGV_Accounts.Item("sno", DGV_Accounts.CurrentRow.Index).Value
                Else
                    newVchForm(VFindex).dtVoucher.Rows(newVchForm(VFindex).dtVoucher.Rows.Count - 1).Item("remark1") = ""
                End If
            Else
                newVchForm(VFindex).dtVoucher.Rows(newVchForm(VFindex).dtVoucher.Rows.Count - 1).Item("remark1") = DGV.Item("orderno", DGV.CurrentRow.Index).Value
            End If
            newVchForm(VFindex).dtVoucher.Rows(newVchForm(VFindex).dtVoucher.Rows.Count - 1).Item("chqno") = ""
            newVchForm(VFindex).dtVoucher.Rows(newVchForm(VFindex).dtVoucher.Rows.Count - 1).Item("balance") = myPartyBalance_Voucher
            newVchForm(VFindex).dtVoucher.Rows(newVchForm(VFindex).dtVoucher.Rows.Count - 1).Item("baltype") = myPartyBalType_Voucher

            ' txtRemark2 gets the same value as remark1, chosen by the same rules.
            If meLoadAs = "accounts" Then
                If DGV_Accounts.Item("type", DGV_Accounts.CurrentRow.Index).Value = "ORDER" Then
                    newVchForm(VFindex).txtRemark2.Text = DGV_Accounts.Item("sno", DGV_Accounts.CurrentRow.Index).Value
                Else
                    newVchForm(VFindex).txtRemark2.Text = ""
                End If
            Else
                newVchForm(VFindex).txtRemark2.Text = DGV.Item("orderno", DGV.CurrentRow.Index).Value
            End If
            newVchForm(VFindex).funListUpdate("1")

            ' With a filled line, focus goes to txtCD. Without a party code, focus goes to txtDate
            ' of the blank form.
            newVchForm(VFindex).txtCD.Focus()
        Else
            newVchForm(VFindex).txtDate.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Highlights the amount box while it has focus. The Leave handler restores the panel's
    ''' background colour.
    ''' </summary>
    Private Sub txtAmount_Enter(sender As Object, e As EventArgs) Handles txtAmount.Enter
        txtAmount.ForeColor = Color.White
        txtAmount.BackColor = Color.DarkGreen
    End Sub

    Private Sub txtAmount_Leave(sender As Object, e As EventArgs) Handles txtAmount.Leave
        txtAmount.BackColor = panelAmount.BackColor
        txtAmount.ForeColor = Color.Blue
    End Sub

    Private Sub txtAmount_KeyDown(sender As Object, e As KeyEventArgs) Handles txtAmount.KeyDown
        ' Enter with a positive amount closes the amount panel, re-enables the grid and footer,
        ' and starts the ledger lookup. Escape, or Enter with an amount of 0, closes the panel and
        ' only returns focus to DGV. A negative amount matches neither branch, so Enter leaves the
        ' panel open.
        If e.KeyCode = Keys.Enter And Val(txtAmount.Text) > 0 Then
            panelAmount.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            panelFooter.Enabled = True
            Check_MapParty_Voucher()
        ElseIf e.KeyCode = Keys.Escape Or (e.KeyCode = Keys.Enter And Val(txtAmount.Text) = 0) Then
            panelAmount.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            panelFooter.Enabled = True
            DGV.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Shows the address, city and remark of the selected accounts row. Any error, such as no
    ''' current row while the grid is rebound, is ignored and leaves the labels unchanged.
    ''' </summary>
    Private Sub DGV_Accounts_SelectionChanged(sender As Object, e As EventArgs) Handles DGV_Accounts.SelectionChanged
        Try
            lblCustAddress.Text = DGV_Accounts.Item("add", DGV_Accounts.CurrentRow.Index).Value & ""
            lblCustCity.Text = DGV_Accounts.Item("city", DGV_Accounts.CurrentRow.Index).Value & ""
            lblMr.Text = DGV_Accounts.Item("remark", DGV_Accounts.CurrentRow.Index).Value & ""
        Catch ex As Exception

        End Try


    End Sub
End Class
