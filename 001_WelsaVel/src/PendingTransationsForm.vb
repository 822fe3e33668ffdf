Imports System.Data.OleDb

''' <summary>
''' Picker of the party's pending documents for a new voucher: challans (C), orders (O), job works
''' (J), or bills to return against (SPI, and I loaded as SI). Opened directly on one list
''' (myMenu "no", Select_Pending_Transactions) or with a menu of the lists (myMenu "yes", Ctrl+L
''' in the voucher grid). Enter loads the marked documents (or the current one) into the voucher
''' through Load_PendingTransaction_ItemList, the same way the automatic load does.
''' </summary>
Public Class PendingTransationsForm
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        MdiParent = MainMdi

        ' Add any initialization after the InitializeComponent() call.
        mainform.Show()

    End Sub
    Public myPartyCode As String
    Public myTransType As String
    Public myMenu As String
    Public meLoadInChallan As Boolean
    Public meDirectLoadFor As String

    Private Sub PendingTransationsForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight - Me.Height) / 2
        ' With the menu the lists are loaded from it; without it the caller has loaded one already.
        If myMenu = "yes" Then
            Load_Menu()
        Else
            DGV_MenuPend.Visible = False
        End If
    End Sub

    ''' <summary>The lists that Select_Pending_Transactions offers for this voucher type.</summary>
    Private Sub Load_Menu()
        DGV_MenuPend.Columns.Clear()
        DGV_MenuPend.Columns.Add("menu", "")
        DGV_MenuPend.Columns.Add("loadFor", "")
        DGV_MenuPend.Columns("menu").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        DGV_MenuPend.Columns("loadFor").Visible = False
        If meLoadInChallan = False Or myTransType = "L" Then
            DGV_MenuPend.Rows.Add("Pending Challans", "C")
            DGV_MenuPend.Rows.Add("Pending Orders", "O")
            DGV_MenuPend.Rows.Add("Pending Job Works", "J")
            If myTransType = "R" Or myTransType = "W" Or myTransType = "B" Or myTransType = "Q" Then DGV_MenuPend.Rows.Add("Bills", "SPI")
        ElseIf myTransType = "S" Or myTransType = "P" Or myTransType = "D" Then
            DGV_MenuPend.Rows.Add("Pending Orders", "O")
            If myTransType = "S" Then DGV_MenuPend.Rows.Add("Pending Job Works", "J")
        ElseIf myTransType = "R" Then
            DGV_MenuPend.Rows.Add("Sale Bills", "SI")
        End If
        DGV_MenuPend.Visible = True
    End Sub

    ''' <summary>
    ''' Fills DGV with the party's documents of one kind: C, O and J are the mdis rows still open
    ''' (account 'N') of the voucher's type (S for L), of type V and of type J; SPI and I are the
    ''' party's bills (purchase bills for B and Q, sale bills otherwise).
    ''' </summary>
    Public Sub Load_DGVList(ByVal listFor As String, ByVal partyCode As String)
        Dim dt As New DataTable
        Using cn As New OleDbConnection(connectionString)
            cn.Open()
            Dim cmd As New OleDbCommand With {.Connection = cn}
            Dim docType As String
            If listFor = "SPI" Or listFor = "I" Then
                cmd.CommandText = "select voucher,challan,chdate,vcn,[date],final from mdis where type=? and codep=? and vcn<>'' order by [date] desc,vcn desc"
                docType = IIf(myTransType = "B" Or myTransType = "Q", "P", "S")
                lblTitle.Text = "BILLS"
            Else
                cmd.CommandText = "select voucher,challan,chdate,vcn,[date],final from mdis where type=? and account='N' and codep=? order by challan"
                If listFor = "O" Then
                    docType = "V" : lblTitle.Text = "PENDING ORDERS"
                ElseIf listFor = "J" Then
                    docType = "J" : lblTitle.Text = "PENDING JOB WORKS"
                Else
                    docType = IIf(myTransType = "L", "S", myTransType) : lblTitle.Text = "PENDING CHALLANS"
                End If
            End If
            cmd.Parameters.AddWithValue("@type", docType & String.Empty)
            cmd.Parameters.AddWithValue("@codep", partyCode & String.Empty)
            Dim da As New OleDbDataAdapter(cmd)
            da.Fill(dt)
        End Using

        If DGV.Columns.Count = 0 Then
            DGV.Columns.Add("sel", "")
            DGV.Columns.Add("no", "No.")
            DGV.Columns.Add("date", "Date")
            DGV.Columns.Add("amount", "Amount")
            DGV.Columns.Add("voucher", "voucher")
            DGV.Columns("sel").Width = 30
            DGV.Columns("no").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            DGV.Columns("date").Width = 100
            DGV.Columns("amount").Width = 120
            DGV.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV.Columns("voucher").Visible = False
        End If
        DGV.Rows.Clear()
        For Each r As DataRow In dt.Rows
            ' A challan (or order) carries its number in challan, a bill in vcn.
            Dim docNo As String = Trim(r("challan") & String.Empty)
            Dim docDate As Object = r("chdate")
            If docNo.Length = 0 Then docNo = Trim(r("vcn") & String.Empty) : docDate = r("date")
            DGV.Rows.Add("", docNo, IIf(IsDate(docDate), Format(docDate, "dd-MM-yyyy"), ""), Format(Val(r("final") & String.Empty), "0.00"), Val(r("voucher") & String.Empty))
        Next
    End Sub

    Private Sub DGV_MenuPend_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles DGV_MenuPend.KeyDown
        If e.KeyCode = Keys.Enter AndAlso DGV_MenuPend.CurrentRow IsNot Nothing Then
            e.SuppressKeyPress = True
            meDirectLoadFor = DGV_MenuPend("loadFor", DGV_MenuPend.CurrentRow.Index).Value
            ' Bills for a sale return challan are listed as I and loaded as SI.
            Load_DGVList(IIf(meDirectLoadFor = "SI", "I", meDirectLoadFor), myPartyCode)
            If DGV.Rows.Count > 0 Then DGV.Focus()
        ElseIf e.KeyCode = Keys.Escape Then
            e.SuppressKeyPress = True
            Close_Me(False)
        End If
    End Sub

    Private Sub DGV_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Space AndAlso DGV.CurrentRow IsNot Nothing Then
            e.SuppressKeyPress = True
            DGV("sel", DGV.CurrentRow.Index).Value = IIf(DGV("sel", DGV.CurrentRow.Index).Value & String.Empty = "Y", "", "Y")
        ElseIf e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            Load_Selected()
        ElseIf e.KeyCode = Keys.Escape Then
            e.SuppressKeyPress = True
            If DGV_MenuPend.Visible Then
                DGV.Rows.Clear()
                DGV_MenuPend.Focus()
            Else
                Close_Me(False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads the marked documents (the current one when none is marked) into the voucher, takes
    ''' their other details, and marks loaded challans, orders and job works as taken (account 'S')
    ''' so no other voucher pulls them again.
    ''' </summary>
    Private Sub Load_Selected()
        Dim chosen As New List(Of DataGridViewRow)
        For Each r As DataGridViewRow In DGV.Rows
            If r.Cells("sel").Value & String.Empty = "Y" Then chosen.Add(r)
        Next
        If chosen.Count = 0 AndAlso DGV.CurrentRow IsNot Nothing Then chosen.Add(DGV.CurrentRow)
        If chosen.Count = 0 Then Exit Sub

        If newTranForm(TFindex).myPendingVoucher = String.Empty Then newTranForm(TFindex).myPendingVoucher = "0"
        ' Challans of a sales order voucher (V) are loaded as orders, as the automatic load does.
        Dim itemsFor As String = IIf(meDirectLoadFor = "C" And myTransType = "V", "O", meDirectLoadFor)
        For Each r As DataGridViewRow In chosen
            Load_PendingTransaction_ItemList(Val(r.Cells("voucher").Value), r.Cells("no").Value & String.Empty, itemsFor)
        Next
        Load_Pending_Transaction_OtherDetail(newTranForm(TFindex).myPendingVoucher)
        If meDirectLoadFor = "C" Or meDirectLoadFor = "O" Or meDirectLoadFor = "J" Then
            Using cn As New OleDbConnection(connectionString)
                cn.Open()
                For Each r As DataGridViewRow In chosen
                    Dim cmd As New OleDbCommand("update mdis set account='S' where voucher=?", cn)
                    cmd.Parameters.AddWithValue("@voucher", Val(r.Cells("voucher").Value))
                    cmd.ExecuteNonQuery()
                Next
            End Using
        End If
        Close_Me(True)
    End Sub

    Private Sub Close_Me(ByVal loaded As Boolean)
        Me.Close()
        ShadowForm.Close()
        With newTranForm(TFindex)
            .Enabled = True
            If loaded Then
                .Bill_Calculations()
                .list1_refresh("ALL")
                If .DGV.Rows.Count > 0 Then .DGV.CurrentCell = .DGV.Rows(.DGV.Rows.Count - 1).Cells("billname")
            End If
            .DGV.Focus()
        End With
    End Sub

End Class
