' Builds a tree of product and ledger reports from three DataTables supplied by the caller, and
' lets the user open a detail form for any listed item or ledger from the keyboard. The
' constructor stores the tables and the height, then calls Design_MIS at once, so the tables must
' already be filled. Design_MIS adds each node to whatever TreeView1.SelectedNode currently is, so
' the order in which it changes the selection decides where every node ends up. Each node's Tag is
' a mainform.TreeViewTagAsDate whose first argument ("none", "item" or "ledger") tells
' TreeView1_KeyDown whether Enter toggles the node or opens SingleItemLedgerForm or
' singleLedgerForm, while the node Name carries the item code or ledger id.
Imports System.Windows.Forms.DataVisualization
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Rebar
Imports System.Security
Imports WavesControlsLib
Imports System.Data
Imports System.Data.OleDb
Imports System.Net.Mail
Imports Newtonsoft.Json.Linq
Imports System.Web
Imports System.Web.Services
Imports Newtonsoft.Json
Public Class DesktopMISUC
    ''' <summary>
    ''' Items for the non-moving branch; only rows with cnt=0 become child nodes, but the heading
    ''' count covers every row.
    ''' </summary>
    Private dtNonMoving As New DataTable
    ''' <summary>
    ''' Slow-moving items; every row becomes a child node showing its cnt and QTY columns.
    ''' </summary>
    Private dtSlowMovingQty As New DataTable
    ''' <summary>
    ''' Ledger rows, split by balance into the with-balance and zero-balance branches, each listing
    ''' only rows with cnt=0.
    ''' </summary>
    Private dtNonMovingParty As New DataTable
    Private TreeHeight As Double = 0
    ''' <summary>
    ''' The passed tables replace the empty ones created by the field initializers, and the tree is
    ''' built immediately from them.
    ''' </summary>
    Public Sub New(ByVal dtNmItem As DataTable, ByVal dtSmItem As DataTable, dtNmParty As DataTable, ByVal hgt As Double)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        dtNonMoving = dtNmItem
        dtSlowMovingQty = dtSmItem
        dtNonMovingParty = dtNmParty
        TreeHeight = hgt
        ' Must run after the fields are assigned, because Design_MIS reads all four of them.
        Design_MIS()
    End Sub

    ''' <summary>
    ''' Rebuilds the whole tree from scratch: two top-level roots ("Products MIS" and "Ledgers
    ''' MIS"), each holding up to two headed lists.
    ''' </summary>
    Sub Design_MIS()
        Me.Height = TreeHeight
        TreeView1.Nodes.Clear()
        TreeView1.Font = New Drawing.Font("Calibri", 15, FontStyle.Regular)
        TreeView1.ShowNodeToolTips = True
        Dim mainrootNM As New TreeNode()
        ' A "none" tag marks heading nodes, so Enter expands or collapses them instead of opening
        ' a form.
        mainrootNM.Tag = New mainform.TreeViewTagAsDate("none", financialyearfrom, Now.Date, "", 0)
        mainrootNM.Name = "NonMoving"
        mainrootNM.Text = "Products MIS "
        mainrootNM.NodeFont = New Drawing.Font("Calibri", 15, FontStyle.Bold)
        mainrootNM.ForeColor = Color.Red
        ' ItemHeight applies to the whole TreeView, so the later assignments of 30 replace this 50
        ' whenever any heading is added.
        TreeView1.ItemHeight = 50

        TreeView1.Nodes.Add(mainrootNM)
        ' Selecting the root makes it the parent of the heading added below.
        TreeView1.SelectedNode = mainrootNM


        Try
            ' Start of the non-moving window, shown only in the heading text; for example, a
            ' setting of "90" gives a date 90 days before today, and non-numeric text gives 0
            ' through Val, which is today.
            Dim vdtTo As Date = DateAdd(DateInterval.Day, Val(tvstp_ItemNonMovingDays) * (-1), Now.Date)
            ' With an empty table no heading is added and the root stays selected; the loop below
            ' then finds no rows.
            If dtNonMoving.Rows.Count > 0 Then

                Dim rootNM As New TreeNode()
                rootNM.Tag = New mainform.TreeViewTagAsDate("none", financialyearfrom, Now.Date, "", 0)
                rootNM.Name = "NonMoving"
                rootNM.Text = "None Moving Product in Last " & tvstp_ItemNonMovingDays & " days  (" & dtNonMoving.Rows.Count & ")  " & "from " & Format(vdtTo, "dd-MM-yyyy") & "   to   " & Format(Now.Date, "") & "  "
                rootNM.NodeFont = New Drawing.Font("Calibri", 15, FontStyle.Bold)
                rootNM.ForeColor = Color.Blue
                TreeView1.ItemHeight = 30


                ' Added under the root, then selected so the item rows nest beneath this heading.
                TreeView1.SelectedNode.Nodes.Add(rootNM)
                TreeView1.SelectedNode = rootNM
            End If
            ' Row counter for the alternating colour: it starts at 1, so the 2nd, 4th and later
            ' even rows get FloralWhite.
            Dim cnt As Double = 1

            ' Each row has its own Try, so a row whose columns fail to convert is skipped without
            ' stopping the others.
            For Each ndr As DataRow In dtNonMoving.Select("cnt=0")
                Try
                    ' Item tags span financialyearfrom to today; the Enter handler passes this
                    ' range to the item ledger form.
                    Dim mydate As New mainform.TreeViewTagAsDate("item", financialyearfrom, Now.Date, ndr("billname"), ndr("pack"))
                    Dim myndn As New TreeNode()
                    myndn.Tag = mydate
                    ' The KeyDown handler converts this back with CDbl, so the code must be
                    ' numeric text.
                    myndn.Name = ndr("code")
                    ' Pads the text into columns for the monospaced font: the name is cut to 50
                    ' characters and right-padded to 50, then the balance is rounded to 2 places
                    ' and left-padded to 15. For example, "Soap" gets 46 trailing spaces, and
                    ' 12.3456 becomes 12.35 with 10 spaces before it. A balance text longer than
                    ' 15 characters makes Space throw, and the row is skipped.
                    myndn.Text = Trim(Mid(ndr("billname"), 1, 50)) & Space(50 - Trim(Mid(ndr("billname"), 1, 50)).Length) & "   " & Space(15 - Trim(Math.Round(Val(ndr("balance") & String.Empty), 2)).Length) & Math.Round(Val(ndr("balance") & String.Empty), 2) & " " & ndr("unit")
                    myndn.NodeFont = New Drawing.Font("Courier New", 12, FontStyle.Italic)

                    'For alternate back color
                    If cnt Mod 2 = 0 Then
                        myndn.BackColor = Color.FloralWhite
                    End If
                    cnt = cnt + 1

                    TreeView1.SelectedNode.Nodes.Add(myndn)
                Catch ex As Exception

                End Try

            Next
            Dim vdtFrom As Date
            ' This window is used both in the heading and as the from date of every slow-moving
            ' tag, so Enter shows the item's movement only for these days.
            vdtFrom = DateAdd(DateInterval.Day, Val(tvstp_ItemSlowMovingDays) * (-1), Now.Date)
            If dtSlowMovingQty.Rows.Count > 0 Then

                ' Going back to the root makes this heading a sibling of the non-moving heading
                ' rather than its child.
                TreeView1.SelectedNode = mainrootNM
                Dim rootNSM As New TreeNode()
                rootNSM.Tag = New mainform.TreeViewTagAsDate("none", financialyearfrom, Now.Date, "", 0)
                rootNSM.Name = "SlowMovingQty"
                rootNSM.Text = "Slow Moving Product Qty Wise in Last " & tvstp_ItemSlowMovingDays & " days  (" & dtSlowMovingQty.Rows.Count & ")   " & "from " & Format(vdtFrom, "dd-MM-yyyy") & "   to   " & Format(Now.Date, "") & "  "
                rootNSM.NodeFont = New Drawing.Font("Calibri", 15, FontStyle.Bold)
                rootNSM.ForeColor = Color.Blue
                TreeView1.ItemHeight = 30


                TreeView1.SelectedNode.Nodes.Add(rootNSM)
                TreeView1.SelectedNode = rootNSM
            End If

            cnt = 1

            ' No filter here, unlike the non-moving list: every slow-moving row is listed.
            For Each ndr As DataRow In dtSlowMovingQty.Rows
                Try
                    Dim mydate As New mainform.TreeViewTagAsDate("item", vdtFrom, Now.Date, ndr("billname"), ndr("pack"))
                    Dim myndn2 As New TreeNode()
                    myndn2.Tag = mydate
                    myndn2.Name = ndr("code")
                    ' cnt is left-padded to 5 characters (cnt 3 gets 4 spaces) and QTY to 15,
                    ' unrounded; values longer than those widths make Space throw and skip the
                    ' row.
                    myndn2.Text = Trim(Mid(ndr("billname"), 1, 50)) & Space(50 - Trim(Mid(ndr("billname"), 1, 50)).Length) & "   " & Space(5 - Trim(ndr("cnt")).Length) & ndr("cnt") & "   " & Space(15 - Trim(ndr("QTY") & String.Empty).Length) & ndr("QTY") & " " & ndr("unit")

                    myndn2.NodeFont = New Drawing.Font("Courier New", 12, FontStyle.Italic)


                    'For alternate back color
                    If cnt Mod 2 = 0 Then
                        myndn2.BackColor = Color.FloralWhite
                    End If
                    cnt = cnt + 1
                    TreeView1.SelectedNode.Nodes.Add(myndn2)
                Catch ex As Exception

                End Try

            Next


            'NOW FOR LEDGER
            Dim rootNMLEDGER As New TreeNode()
            ' Second top-level root; it is added to TreeView1.Nodes directly, so it sits beside
            ' "Products MIS".
            rootNMLEDGER.Tag = New mainform.TreeViewTagAsDate("none", financialyearfrom, Now.Date, "", 0)
            rootNMLEDGER.Name = "NonMoving"
            rootNMLEDGER.Text = "Ledgers MIS "
            rootNMLEDGER.NodeFont = New Drawing.Font("Calibri", 15, FontStyle.Bold)
            rootNMLEDGER.ForeColor = Color.Red
            TreeView1.SelectedNode = Nothing
            TreeView1.Nodes.Add(rootNMLEDGER)
            TreeView1.SelectedNode = rootNMLEDGER

            ' vdtTo is reused here as the start of the ledger non-moving window.
            vdtTo = DateAdd(DateInterval.Day, Val(tvstp_LedgerNonMovingDays) * (-1), Now.Date)
            If dtNonMovingParty.Rows.Count > 0 Then

                Dim rootNML As New TreeNode()
                rootNML.Tag = New mainform.TreeViewTagAsDate("none", financialyearfrom, Now.Date, "", 0)
                rootNML.Name = "NonMovingPartyWithBalance"
                ' The bracketed count is every row with balance>0, whatever its cnt.
                rootNML.Text = "None Moving Party with BALANCE>0  in Last " & tvstp_LedgerNonMovingDays & " days  (" & dtNonMovingParty.Select("balance>0").Length & ")  " & "from " & Format(vdtTo, "dd-MM-yyyy") & "   to   " & Format(Now.Date, "") & "  "
                rootNML.NodeFont = New Drawing.Font("Calibri", 15, FontStyle.Bold)
                rootNML.ForeColor = Color.Blue
                TreeView1.ItemHeight = 30
                TreeView1.SelectedNode.Nodes.Add(rootNML)
                TreeView1.SelectedNode = rootNML
            End If

            cnt = 1
            ' Largest balances are listed first.
            For Each ndr As DataRow In dtNonMovingParty.Select("cnt=0 and balance>0", "balance desc")
                Try
                    Dim mydate As New mainform.TreeViewTagAsDate("ledger", financialyearfrom, Now.Date, ndr("lname"), 0)
                    Dim myndn As New TreeNode()
                    myndn.Tag = mydate
                    ' The ledger id is passed unchanged as MyPartyCode when Enter is pressed.
                    myndn.Name = ndr("id")
                    myndn.Text = Trim(Mid(ndr("lname"), 1, 50)) & Space(50 - Trim(Mid(ndr("lname"), 1, 50)).Length) & "   " & Space(15 - (Trim(Math.Round(Val(ndr("balance")), 2)) & String.Empty).Length) & Math.Round(Val(ndr("balance")), 2) & " " & ndr("baltype")
                    ' Shown on hover because ShowNodeToolTips was turned on at the start.
                    myndn.ToolTipText = ndr("add") & " " & ndr("add1") & " " & ndr("city")
                    myndn.NodeFont = New Drawing.Font("Courier New", 12, FontStyle.Italic)

                    'For alternate back color
                    If cnt Mod 2 = 0 Then
                        myndn.BackColor = Color.FloralWhite
                    End If
                    cnt = cnt + 1
                    TreeView1.SelectedNode.Nodes.Add(myndn)
                Catch ex As Exception

                End Try
            Next
            Dim vdtFromNL As Date
            ' Same date as the ledger vdtTo above, computed again for this heading.
            vdtFromNL = DateAdd(DateInterval.Day, Val(tvstp_LedgerNonMovingDays) * (-1), Now.Date)
            If dtNonMovingParty.Rows.Count > 0 Then

                ' Back to the ledger root, so the zero-balance heading becomes a sibling of the
                ' with-balance heading.
                TreeView1.SelectedNode = rootNMLEDGER
                Dim rootNML_WB As New TreeNode()
                rootNML_WB.Tag = New mainform.TreeViewTagAsDate("none", financialyearfrom, Now.Date, "", 0)
                rootNML_WB.Name = "NonMovingPartyWithouBalance"
                rootNML_WB.Text = "None Moving Party with BALANCE=0  in Last " & tvstp_LedgerNonMovingDays & " days  (" & dtNonMovingParty.Select("balance=0").Length & ")  " & "from " & Format(vdtFromNL, "dd-MM-yyyy") & "   to   " & Format(Now.Date, "") & "  "
                rootNML_WB.NodeFont = New Drawing.Font("Calibri", 15, FontStyle.Bold)
                rootNML_WB.ForeColor = Color.Blue
                TreeView1.ItemHeight = 30
                TreeView1.SelectedNode.Nodes.Add(rootNML_WB)
                TreeView1.SelectedNode = rootNML_WB
            End If

            cnt = 1

            ' Zero-balance parties are listed alphabetically by name.
            For Each ndr As DataRow In dtNonMovingParty.Select("cnt=0 and balance=0", "lname")
                Try
                    Dim mydate As New mainform.TreeViewTagAsDate("ledger", financialyearfrom, Now.Date, ndr("lname"), 0)
                    Dim myndn As New TreeNode()
                    myndn.Tag = mydate
                    myndn.Name = ndr("id")
                    myndn.Text = Trim(Mid(ndr("lname"), 1, 50)) & Space(50 - Trim(Mid(ndr("lname"), 1, 50)).Length) & "   " & Space(15 - (Trim(Math.Round(Val(ndr("balance")), 2)) & String.Empty).Length) & Math.Round(Val(ndr("balance")), 2) & " " & ndr("baltype")
                    myndn.ToolTipText = ndr("add") & " " & ndr("add1") & " " & ndr("city")
                    myndn.NodeFont = New Drawing.Font("Courier New", 12, FontStyle.Italic)


                    'For alternate back color
                    If cnt Mod 2 = 0 Then
                        myndn.BackColor = Color.FloralWhite
                    End If
                    cnt = cnt + 1
                    TreeView1.SelectedNode.Nodes.Add(myndn)
                Catch ex As Exception

                End Try
            Next
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Escape leaves the tree, F10 opens the tree settings, and Enter toggles a heading or opens
    ''' the item or ledger detail form for the selected node.
    ''' </summary>
    Private Sub TreeView1_KeyDown(sender As Object, e As KeyEventArgs) Handles TreeView1.KeyDown
        If e.KeyCode = Keys.Escape Then
            mainform.Buttons.Button0.Focus()
            Exit Sub
        ElseIf e.KeyCode = Keys.F10 Then
            ' Marks the key as handled before showing the settings form, so the tree does not
            ' process F10 itself.
            e.Handled = True
            TreeViewUserSettingForm.Show()
            TreeViewUserSettingForm.Load_DGV()
            TreeViewUserSettingForm.DGV.Focus()

        ElseIf e.KeyCode = Keys.Enter Then
            ' Relies on every node built in Design_MIS carrying a TreeViewTagAsDate.
            Dim tagval As mainform.TreeViewTagAsDate = TreeView1.SelectedNode.Tag
            If tagval.typeFor = "none" Then
                If TreeView1.SelectedNode.IsExpanded Then
                    TreeView1.SelectedNode.Collapse(True)
                Else
                    TreeView1.SelectedNode.Expand()
                End If
                Exit Sub
            ElseIf tagval.typeFor = "item" Then
                ' silIndex is a shared slot counter for newSingleItemLedgerForm; it is raised
                ' before the form is created and lowered again when the form is closed for having
                ' no rows, so that slot gets reused.
                silIndex = silIndex + 1
                newSingleItemLedgerForm(silIndex) = New SingleItemLedgerForm()
                newSingleItemLedgerForm(silIndex).myFromDate = tagval.fromDate
                newSingleItemLedgerForm(silIndex).myToDate = tagval.toDate
                newSingleItemLedgerForm(silIndex).myStore = ""
                newSingleItemLedgerForm(silIndex).myStoreName = ""

                newSingleItemLedgerForm(silIndex).myItemCode = CDbl(TreeView1.SelectedNode.Name)
                newSingleItemLedgerForm(silIndex).myItemName = tagval.itemname
                newSingleItemLedgerForm(silIndex).myItemPack = tagval.itempack
                newSingleItemLedgerForm(silIndex).myBatchSearch = ""
                newSingleItemLedgerForm(silIndex).myBatch = ""

                newSingleItemLedgerForm(silIndex).meLoadFrom = Me.Name & "treeview"
                ' Loading runs before Show, so an empty result can be detected and the form
                ' discarded unseen.
                newSingleItemLedgerForm(silIndex).loadVoucherOf_Single_ledgerItem()
                If newSingleItemLedgerForm(silIndex).DGV.Rows.Count > 0 Then
                    ' This control stays disabled while the detail form is open; only the
                    ' empty-result branch re-enables it here.
                    Me.Enabled = False
                    newSingleItemLedgerForm(silIndex).Show()
                    newSingleItemLedgerForm(silIndex).DGV.Focus()
                Else
                    newSingleItemLedgerForm(silIndex).Close()
                    silIndex = silIndex - 1
                    MsgBox("No record found")
                    Me.Enabled = True
                    TreeView1.Focus()
                End If

            ElseIf tagval.typeFor = "ledger" Then
                ' Same slot scheme as the item path, using slIndex and newSingleLedgerDisplayForm.
                slIndex = slIndex + 1
                newSingleLedgerDisplayForm(slIndex) = New singleLedgerForm()

                newSingleLedgerDisplayForm(slIndex).meLoadAs = Me.Name & "treeview"
                ' Passes the main form and this tree to the ledger form through meCallTo and
                ' meFocusTo.
                newSingleLedgerDisplayForm(slIndex).meCallTo = mainform
                newSingleLedgerDisplayForm(slIndex).meFocusTo = TreeView1
                newSingleLedgerDisplayForm(slIndex).meDate_Month = "datewise"

                newSingleLedgerDisplayForm(slIndex).myFromDate = tagval.fromDate
                newSingleLedgerDisplayForm(slIndex).myToDate = tagval.toDate
                newSingleLedgerDisplayForm(slIndex).MyPartyCode = TreeView1.SelectedNode.Name
                newSingleLedgerDisplayForm(slIndex).MyPartyUnder = ""
                newSingleLedgerDisplayForm(slIndex).loadVoucherOf_Single_ledger()
                If newSingleLedgerDisplayForm(slIndex).DGV.Rows.Count > 0 Then
                    Me.Enabled = False
                    newSingleLedgerDisplayForm(slIndex).Show()
                    newSingleLedgerDisplayForm(slIndex).DGV.Focus()
                Else
                    newSingleLedgerDisplayForm(slIndex).Close()
                    ' Frees the slot taken above, because the empty form has been closed.
                    slIndex = slIndex - 1
                    MsgBox("No record found")
                    Me.Enabled = True
                    TreeView1.Focus()
                End If

            End If
        End If

    End Sub

    Private Sub TreeView1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TreeView1.KeyPress

    End Sub

    Sub oLDGetData_MIS()

    End Sub
    Sub olDDesign_MIS()


    End Sub
End Class
