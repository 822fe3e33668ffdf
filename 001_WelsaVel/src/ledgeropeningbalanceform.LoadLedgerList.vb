' Shows each ledger's opening balance in a grid and totals them. The Load handler clears myBal to
' "all", lays out the form, then calls load_ledgerList. load_ledgerList rebuilds every grid column
' on each call, filters and sorts dtLedger, fills one grid row per ledger, and adds Dr and Cr
' openings into totals and a difference message. Because it starts from scratch, it can be called
' again after myBal or myAcGrList change. It ends by calling DGV_SelectionChanged, so views that
' depend on the current row are refreshed.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Color
Partial Friend Class ledgeropeningbalanceform
    Inherits System.Windows.Forms.Form
    Public WithEvents panelSelectPeriod As Panel
    Public WithEvents btnMonthly As Button
    Public WithEvents btnCancel As Button
    Public WithEvents btnLedger As Button
    Public WithEvents Label18 As Label
    Public WithEvents Label23 As Label
    Public WithEvents Label24 As Label
    Public WithEvents PanelInterest As Panel
    Public Sub load_ledgerList()
        Try
            Dim dv1 As Integer = 0
            DGV.Columns.Clear()
            FormatDataGridView(DGV, StyleGrid.Bold, Me.BackColor, "Courier New", Me.colorMybaseFore, Me.colorMybaseSelectedBack, Me.colorMybaseSelectedFore, 4)
            ' Alternate rows use the base back colour darkened by 10 in each of red, green and
            ' blue.
            DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(Me.colorMybaseBack.R - 10, Me.colorMybaseBack.G - 10, Me.colorMybaseBack.B - 10))
            dv1 = (Me.panelSearch.Top - Me.panelHeder.Top - Me.panelHeder.Height) - 10
            ' With Option Strict Off, this floating division is rounded back into an Integer. For
            ' example, 300 pixels gives 10.71, which becomes 11.
            dv1 = dv1 / 28
            ' Drops one row whenever the rows would reach or exceed the free space. For example,
            ' 300 pixels gives 11 rows, and 11*28=308 >= 300, so 10 rows are kept. An exact 280
            ' gives 10 rows, then 9, so a gap always remains.
            If dv1 * 28 >= (Me.panelSearch.Top - Me.panelHeder.Top - Me.panelHeder.Height) - 10 Then
                dv1 = dv1 - 1
            End If
            With DGV
                .Left = 5
                .Top = panelHeder.Top + Me.panelHeder.Height + 5
                .Width = Me.Width
                .Height = (dv1 * 28)
                .RowTemplate.Height = 28
            End With

            ' Hidden columns carry ledger data for other handlers that read the grid; only check,
            ' lname, city, debit and credit are shown.
            DGV.Columns.Add("id", "id") : DGV.Columns("id").Visible = False
            DGV.Columns.Add("opening", "opening") : DGV.Columns("opening").Visible = False
            DGV.Columns.Add("optype", "optype") : DGV.Columns("optype").Visible = False
            DGV.Columns.Add("coltype", "coltype") : DGV.Columns("coltype").Visible = False
            DGV.Columns.Add("scode", "scode") : DGV.Columns("scode").Visible = False
            Dim chk As DataGridViewColumn = New DataGridViewCheckBoxColumn()
            chk.Name = "check"
            Dim vch As Integer = 30
            DGV.Columns.Add(chk)
            DGV.Columns("check").Visible = True
            DGV.Columns("check").Width = vch
            ' DisplayIndex 0 shows the checkbox first, although it was added after the hidden
            ' columns.
            DGV.Columns("check").DisplayIndex = 0

            DGV.Columns.Add("lname", "lname")
            ' Widths follow the header labels so the columns line up under them. The name column
            ' gives up 30 pixels to the 30-pixel checkbox column.
            DGV.Columns("lname").Width = Me.lblNameHed.Width - 30
            DGV.Columns("lname").Visible = True
            DGV.Columns("lname").DisplayIndex = 1
            DGV.Columns("lname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            DGV.Columns.Add("city", "city")
            DGV.Columns("city").Width = Me.lblCityHed.Width
            DGV.Columns("city").Visible = True
            DGV.Columns("city").DisplayIndex = 2
            DGV.Columns("city").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            DGV.Columns.Add("debit", "debit")
            DGV.Columns("debit").Width = Me.lblDebitHed.Width
            DGV.Columns("debit").Visible = True
            DGV.Columns("debit").DisplayIndex = 3
            DGV.Columns("debit").DefaultCellStyle.Format = Format(0, "0." & New String("0", Setting.Deci))
            DGV.Columns("debit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            DGV.Columns.Add("credit", "credit")
            DGV.Columns("credit").Width = Me.lblCreditHed.Width
            DGV.Columns("credit").Visible = True
            DGV.Columns("credit").DisplayIndex = 4
            DGV.Columns("credit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            DGV.Columns.Add("add", "add") : DGV.Columns("add").Visible = False
            DGV.Columns.Add("add1", "add1") : DGV.Columns("add1").Visible = False
            DGV.Columns.Add("add2", "add2") : DGV.Columns("add2").Visible = False
            DGV.Columns.Add("phone", "phone") : DGV.Columns("phone").Visible = False
            DGV.Columns.Add("phone1", "phone1") : DGV.Columns("phone1").Visible = False
            DGV.Columns.Add("mobile", "mobile") : DGV.Columns("mobile").Visible = False
            DGV.Columns.Add("office", "office") : DGV.Columns("office").Visible = False
            DGV.Columns.Add("office1", "office1") : DGV.Columns("office1").Visible = False
            DGV.Columns.Add("confir", "confir") : DGV.Columns("confir").Visible = False
            DGV.Columns.Add("parnam", "parnam") : DGV.Columns("parnam").Visible = False
            DGV.Columns.Add("ordno", "ordno") : DGV.Columns("ordno").Visible = False
            DGV.Columns.Add("ref", "ref") : DGV.Columns("ref").Visible = False

            Dim dr1 As DataRow()
            Dim dDebit As Double = 0
            Dim dCredit As Double = 0

            Dim dfiltr As String = ""
            ' Any myBal value other than "all" hides ledgers whose opening is zero.
            If myBal <> "all" Then
                dfiltr = "opening<>0 "
            End If
            ' myAcGrList goes into an IN clause as written, so it must already be a list of ordno
            ' values that DataTable.Select accepts.
            If myAcGrList IsNot Nothing AndAlso myAcGrList.Length > 0 Then
                If dfiltr.Length > 0 Then
                    dfiltr = dfiltr & " and ordno in(" & myAcGrList & ") "
                Else
                    dfiltr = " ordno in(" & myAcGrList & ") "
                End If
            End If
            Dim ssort As String = "lname"
            ' With an empty filter, Select returns every row, sorted by lname.
            dr1 = dtLedger.Select(dfiltr, ssort)

            For Each r As DataRow In dr1
                DGV.Rows.Add()
                With DGV.Rows(DGV.Rows.Count - 1)
                    .Cells("id").Value = r("id")
                    .Cells("lname").Value = r("lname")
                    .Cells("city").Value = r("city")
                    ' The debit cell gets the formatted opening only for a Dr row with a nonzero
                    ' opening; otherwise it shows "-". For example, with Deci 2, a Dr opening of
                    ' 1500 shows "1500.00" here and "-" under credit.
                    .Cells("debit").Value = IIf(r("optype") = "Dr", IIf(Val(r("opening")) <> 0, Format(r("opening"), "0." & New String("0", Setting.Deci)), "-"), "-")
                    .Cells("credit").Value = IIf(r("optype") = "Cr", IIf(Val(r("opening")) <> 0, Format(r("opening"), "0." & New String("0", Setting.Deci)), "-"), "-")
                    .Cells("opening").Value = r("opening")
                    .Cells("optype").Value = r("optype")

                    .Cells("add").Value = r("add")
                    .Cells("add1").Value = r("add1")
                    .Cells("add2").Value = r("add2")
                    .Cells("phone").Value = r("phone")
                    .Cells("phone1").Value = r("phone1")
                    .Cells("mobile").Value = r("mobile")
                    .Cells("office").Value = r("office")
                    .Cells("office1").Value = r("office1")
                    .Cells("confir").Value = r("confir")
                    ' Looks up the group name by ordno. If several groups match, the last one
                    ' wins; if none match, parnam stays empty.
                    Dim dr2 As DataRow() = dtAcGroup.Select("ordno='" & r("ordno") & "'")
                    For Each r2 In dr2
                        .Cells("parnam").Value = r2("parnam")
                    Next
                    .Cells("ordno").Value = r("ordno")
                    .Cells("ref").Value = r("ref")
                    .Cells("coltype").Value = r("type")
                End With
                ' Totals add the raw opening value, not the formatted text. A row whose optype is
                ' neither Dr nor Cr counts in neither total.
                If r("optype") = "Dr" Then
                    dDebit = dDebit + r("opening")
                ElseIf r("optype") = "Cr" Then
                    dCredit = dCredit + r("opening")
                End If
            Next
            ' A positive OpeningDiff means debits exceed credits.
            OpeningDiff = Val(dDebit - dCredit)
            ' Totals always show two decimals, whatever Setting.Deci is.
            Me.lblDebitTotal.Text = Format(dDebit, "0.00")
            Me.lblCreditTotal.Text = Format(dCredit, "0.00")
            ' For example, debit 1500 and credit 1200 give "Difference in Opening is : 300.00 Dr".
            ' Balanced totals clear the label.
            If (dDebit - dCredit) <> 0 Then
                Me.lblDiffrence.Text = "Difference in Opening is : " & Format(Math.Abs(OpeningDiff), "0.00") & " " & VB.IIf(Val(dDebit - dCredit) < 0, "Cr", VB.IIf(Val(dDebit - dCredit) > 0, "Dr", ""))
            Else
                Me.lblDiffrence.Text = ""
            End If
            If DGV.Rows.Count > 0 Then
                DGV.Focus()
                ' Puts the cursor on the first ledger's name, since the hidden columns cannot take
                ' the current cell.
                DGV.CurrentCell = DGV.Rows(0).Cells("lname")
                DGV.Focus()
            End If
            ' Runs even when the grid is empty, so dependent displays always match the reloaded
            ' list.
            DGV_SelectionChanged(DGV, New System.EventArgs())

        Catch ex As Exception
            ' Any failure shows an error board and leaves the grid as far as it was built.
            EncryptDecrypt.ErrorDiplay_Board("12", "Opening Balances of Ledger", "Try to Loading all Ledgers for Opening Editing")
            Exit Sub
        End Try

    End Sub
    Private Sub ledgeropeningbalanceform_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        ' Shows this form's function-key hints in the main window's status text whenever the form
        ' gets focus.
        MainMdi.ssCommand.Text = "F3-Modify    F4-Ledger    F6-OutStanding   F9-Ac.Group   F10-Balance"
    End Sub
    Private Sub ledgeropeningbalanceform_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        WelsaVel.Module1.unloadframe()
        ' Each load starts with every ledger shown, including those with a zero opening.
        myBal = "all"
        alignform()
        load_ledgerList()
        panelShadow.Visible = False
        panelOpening.Visible = False
    End Sub

End Class
