' Edits the test report and dispatch details of one bill line. Load shows the line's item and,
' from myDt, any report already stored for that voucher and serial number. The report type text
' decides the rest: ReportNo turns it into 1 to 5, which selects the tab and how many txtRepNInfo
' boxes the load and the walk use (ReportLines), and ReportBox finds those boxes by name anywhere
' on the form. Enter on the last box calls Save and then Exit_to, while Escape calls only Exit_to.
' BoxOrder is rebuilt on every key, so changing the type changes the walk at once.
Partial Public Class ItemWiseTestReportForm
    Inherits System.Windows.Forms.Form

    ' The boxes in the order Enter walks them: the chosen report's lines (info1 up to the count Save
    ' writes for it), then the dispatch boxes; Enter on the last one saves the line's report.
    Private Shared ReadOnly ReportLines As Integer() = {20, 12, 17, 13, 8}
    ''' <summary>
    ''' The dispatch boxes always end the walk in this order, so Enter on txtMarka, the last, is
    ''' what saves.
    ''' </summary>
    Private Shared ReadOnly DispatchBoxes As String() = {"txtTpt", "txtLori", "txtGRno", "txtGrDate", "txtCases", "txtPack", "txtMarka"}

    ''' <summary>
    ''' Shows the line's item and, when the bill already holds its report (a bill reopened), that
    ''' report; a new line starts on the caller's report type.
    ''' </summary>
    Private Sub ItemWiseTestReportForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblProductName.Text = myItemName
        lblGrade.Text = myItemCodeName
        lblBatch.Text = myItemBatch
        ' The caller's type is set first, and a stored row below overrides it. Setting the text
        ' raises TextChanged, which brings that report's tab forward.
        txtReportType.Text = myReportType
        ' The filter is built from the two numbers. No match leaves the boxes empty, and several
        ' matches leave the last one's values.
        For Each r As DataRow In myDt.Select("voucher=" & myVoucherNo & " and srno=" & myItemSrno)
            ' The stored type is set before ReportNo runs, so it decides which info columns load.
            txtReportType.Text = r.Item("rpType") & String.Empty
            Dim k As Integer = ReportNo()
            If k > 0 Then
                ' Report k fills info1 up to ReportLines(k-1); "3 Report" loads info1 to info17
                ' into txtRep3Info1 to 17. A box name the form lacks is skipped.
                For j As Integer = 1 To ReportLines(k - 1)
                    Dim box As Control = ReportBox("txtRep" & k & "Info" & j)
                    If box IsNot Nothing Then box.Text = r.Item("info" & j) & String.Empty
                Next
            End If
            txtTpt.Text = r.Item("tpt") & String.Empty
            txtLori.Text = r.Item("lori") & String.Empty
            txtGRno.Text = r.Item("grno") & String.Empty
            ' A null GR date leaves the box as it is; otherwise the date is shown as dd-MM-yyyy.
            If Not IsDBNull(r.Item("grdt")) Then txtGrDate.Text = Format(r.Item("grdt"), "dd-MM-yyyy")
            txtCases.Text = r.Item("cases") & String.Empty
            txtPack.Text = r.Item("packing") & String.Empty
            txtMarka.Text = r.Item("marka") & String.Empty
        Next
    End Sub

    ''' <summary>The chosen report's number, 1 to 5, from "1 Report" to "5 Report"; 0 for any other text.</summary>
    Private Function ReportNo() As Integer
        ' Val reads the leading number, and the text must then equal exactly k & " Report". "2
        ' Report" gives 2, while "2 report", "7 Report" or blank give 0.
        Dim k As Integer = Val(txtReportType.Text)
        If k < 1 Or k > ReportLines.Length OrElse txtReportType.Text <> k & " Report" Then Return 0
        Return k
    End Function
    ''' <summary>A box of this form by its name; Nothing when the form has none of that name.</summary>
    Private Function ReportBox(name As String) As Control
        ' The search is recursive, so boxes inside tab pages and panels are found; the first match
        ' wins.
        Return Me.Controls.Find(name, True).FirstOrDefault()
    End Function
    ''' <summary>The boxes Enter walks, for the report chosen now.</summary>
    Private Function BoxOrder() As List(Of String)
        ' With "2 Report" the walk is txtReportType, txtRep2Info1 to 12, then the seven dispatch
        ' boxes, 20 names in all. With no valid type it goes straight from txtReportType to
        ' txtTpt.
        Dim order As New List(Of String) From {"txtReportType"}
        Dim k As Integer = ReportNo()
        If k > 0 Then
            For j As Integer = 1 To ReportLines(k - 1)
                Dim box As Control = ReportBox("txtRep" & k & "Info" & j)
                If box IsNot Nothing Then order.Add(box.Name)
            Next
        End If
        order.AddRange(DispatchBoxes)
        Return order
    End Function

    Private Sub Boxes_Enter(sender As Object, e As EventArgs) Handles txtCases.Enter, txtGRno.Enter, txtGrDate.Enter, txtLori.Enter, txtMarka.Enter, txtPack.Enter, _
        txtRep1Info1.Enter, txtRep1Info10.Enter, txtRep1Info11.Enter, txtRep1Info12.Enter, txtRep1Info13.Enter, _
        txtRep1Info14.Enter, txtRep1Info15.Enter, txtRep1Info16.Enter, txtRep1Info17.Enter, txtRep1Info18.Enter, _
        txtRep1Info19.Enter, txtRep1Info2.Enter, txtRep1Info20.Enter, txtRep1Info3.Enter, txtRep1Info4.Enter, _
        txtRep1Info5.Enter, txtRep1Info6.Enter, txtRep1Info7.Enter, txtRep1Info8.Enter, txtRep1Info9.Enter, _
        txtRep2Info1.Enter, txtRep2Info10.Enter, txtRep2Info11.Enter, txtRep2Info12.Enter, txtRep2Info2.Enter, _
        txtRep2Info3.Enter, txtRep2Info4.Enter, txtRep2Info5.Enter, txtRep2Info6.Enter, txtRep2Info7.Enter, _
        txtRep2Info8.Enter, txtRep2Info9.Enter, txtRep3Info1.Enter, txtRep3Info10.Enter, txtRep3Info11.Enter, _
        txtRep3Info12.Enter, txtRep3Info13.Enter, txtRep3Info14.Enter, txtRep3Info15.Enter, txtRep3Info16.Enter, _
        txtRep3Info17.Enter, txtRep3Info2.Enter, txtRep3Info3.Enter, txtRep3Info4.Enter, txtRep3Info5.Enter, _
        txtRep3Info6.Enter, txtRep3Info7.Enter, txtRep3Info8.Enter, txtRep3Info9.Enter, txtRep4Info1.Enter, _
        txtRep4Info10.Enter, txtRep4Info11.Enter, txtRep4Info12.Enter, txtRep4Info13.Enter, txtRep4Info2.Enter, _
        txtRep4Info3.Enter, txtRep4Info4.Enter, txtRep4Info5.Enter, txtRep4Info6.Enter, txtRep4Info7.Enter, _
        txtRep4Info8.Enter, txtRep4Info9.Enter, txtRep5Info1.Enter, txtRep5Info4.Enter, txtRep5Info5.Enter, _
        txtRep5Info6.Enter, txtRep5Info7.Enter, txtRep5Info8.Enter, txtReportType.Enter, txtTpt.Enter
        ' The colours are set on the late-bound sender; Boxes_Leave puts back white and blue.
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub
    Private Sub Boxes_Leave(sender As Object, e As EventArgs) Handles txtCases.Leave, txtGRno.Leave, txtGrDate.Leave, txtLori.Leave, txtMarka.Leave, txtPack.Leave, _
        txtRep1Info1.Leave, txtRep1Info10.Leave, txtRep1Info11.Leave, txtRep1Info12.Leave, txtRep1Info13.Leave, _
        txtRep1Info14.Leave, txtRep1Info15.Leave, txtRep1Info16.Leave, txtRep1Info17.Leave, txtRep1Info18.Leave, _
        txtRep1Info19.Leave, txtRep1Info2.Leave, txtRep1Info20.Leave, txtRep1Info3.Leave, txtRep1Info4.Leave, _
        txtRep1Info5.Leave, txtRep1Info6.Leave, txtRep1Info7.Leave, txtRep1Info8.Leave, txtRep1Info9.Leave, _
        txtRep2Info1.Leave, txtRep2Info10.Leave, txtRep2Info11.Leave, txtRep2Info12.Leave, txtRep2Info2.Leave, _
        txtRep2Info3.Leave, txtRep2Info4.Leave, txtRep2Info5.Leave, txtRep2Info6.Leave, txtRep2Info7.Leave, _
        txtRep2Info8.Leave, txtRep2Info9.Leave, txtRep3Info1.Leave, txtRep3Info10.Leave, txtRep3Info11.Leave, _
        txtRep3Info12.Leave, txtRep3Info13.Leave, txtRep3Info14.Leave, txtRep3Info15.Leave, txtRep3Info16.Leave, _
        txtRep3Info17.Leave, txtRep3Info2.Leave, txtRep3Info3.Leave, txtRep3Info4.Leave, txtRep3Info5.Leave, _
        txtRep3Info6.Leave, txtRep3Info7.Leave, txtRep3Info8.Leave, txtRep3Info9.Leave, txtRep4Info1.Leave, _
        txtRep4Info10.Leave, txtRep4Info11.Leave, txtRep4Info12.Leave, txtRep4Info13.Leave, txtRep4Info2.Leave, _
        txtRep4Info3.Leave, txtRep4Info4.Leave, txtRep4Info5.Leave, txtRep4Info6.Leave, txtRep4Info7.Leave, _
        txtRep4Info8.Leave, txtRep4Info9.Leave, txtRep5Info1.Leave, txtRep5Info4.Leave, txtRep5Info5.Leave, _
        txtRep5Info6.Leave, txtRep5Info7.Leave, txtRep5Info8.Leave, txtReportType.Leave, txtTpt.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub

    ''' <summary>
    ''' Enter moves on and Up moves back along BoxOrder; Enter on the last box saves the report and goes
    ''' back to the bill, Esc goes back without saving.
    ''' </summary>
    Private Sub Boxes_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCases.KeyDown, txtGRno.KeyDown, txtGrDate.KeyDown, txtLori.KeyDown, txtMarka.KeyDown, txtPack.KeyDown, _
        txtRep1Info1.KeyDown, txtRep1Info10.KeyDown, txtRep1Info11.KeyDown, txtRep1Info12.KeyDown, _
        txtRep1Info13.KeyDown, txtRep1Info14.KeyDown, txtRep1Info15.KeyDown, txtRep1Info16.KeyDown, _
        txtRep1Info17.KeyDown, txtRep1Info18.KeyDown, txtRep1Info19.KeyDown, txtRep1Info2.KeyDown, _
        txtRep1Info20.KeyDown, txtRep1Info3.KeyDown, txtRep1Info4.KeyDown, txtRep1Info5.KeyDown, txtRep1Info6.KeyDown, _
        txtRep1Info7.KeyDown, txtRep1Info8.KeyDown, txtRep1Info9.KeyDown, txtRep2Info1.KeyDown, txtRep2Info10.KeyDown, _
        txtRep2Info11.KeyDown, txtRep2Info12.KeyDown, txtRep2Info2.KeyDown, txtRep2Info3.KeyDown, txtRep2Info4.KeyDown, _
        txtRep2Info5.KeyDown, txtRep2Info6.KeyDown, txtRep2Info7.KeyDown, txtRep2Info8.KeyDown, txtRep2Info9.KeyDown, _
        txtRep3Info1.KeyDown, txtRep3Info10.KeyDown, txtRep3Info11.KeyDown, txtRep3Info12.KeyDown, _
        txtRep3Info13.KeyDown, txtRep3Info14.KeyDown, txtRep3Info15.KeyDown, txtRep3Info16.KeyDown, _
        txtRep3Info17.KeyDown, txtRep3Info2.KeyDown, txtRep3Info3.KeyDown, txtRep3Info4.KeyDown, txtRep3Info5.KeyDown, _
        txtRep3Info6.KeyDown, txtRep3Info7.KeyDown, txtRep3Info8.KeyDown, txtRep3Info9.KeyDown, txtRep4Info1.KeyDown, _
        txtRep4Info10.KeyDown, txtRep4Info11.KeyDown, txtRep4Info12.KeyDown, txtRep4Info13.KeyDown, _
        txtRep4Info2.KeyDown, txtRep4Info3.KeyDown, txtRep4Info4.KeyDown, txtRep4Info5.KeyDown, txtRep4Info6.KeyDown, _
        txtRep4Info7.KeyDown, txtRep4Info8.KeyDown, txtRep4Info9.KeyDown, txtRep5Info1.KeyDown, txtRep5Info4.KeyDown, _
        txtRep5Info5.KeyDown, txtRep5Info6.KeyDown, txtRep5Info7.KeyDown, txtRep5Info8.KeyDown, txtReportType.KeyDown, _
        txtTpt.KeyDown
        ' A box outside the current walk, such as another report's line, gets -1 here. Enter then
        ' sends it to txtReportType, and Up does nothing.
        Dim order As List(Of String) = BoxOrder()
        Dim at As Integer = order.IndexOf(sender.Name)
        If e.KeyCode = Keys.Enter Then
            ' Save runs before Exit_to, so the report is stored before the bill comes back.
            If at = order.Count - 1 Then
                Save()
                Exit_to()
            Else
                ReportBox(order(at + 1)).Focus()
            End If
            e.Handled = True
        ElseIf e.KeyCode = Keys.Up AndAlso at > 0 Then
            ReportBox(order(at - 1)).Focus()
            e.Handled = True
        ElseIf e.KeyCode = Keys.Escape Then
            ' Escape leaves without calling Save.
            Exit_to()
        End If
    End Sub

    ''' <summary>
    ''' The report type takes one of the five reports (space steps through them, + lists them); the
    ''' other boxes take what is typed. Enter and Esc, taken by KeyDown, type nothing.
    ''' </summary>
    Private Sub Boxes_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCases.KeyPress, txtGRno.KeyPress, txtGrDate.KeyPress, txtLori.KeyPress, txtMarka.KeyPress, _
        txtPack.KeyPress, txtRep1Info1.KeyPress, txtRep1Info10.KeyPress, txtRep1Info11.KeyPress, txtRep1Info12.KeyPress, _
        txtRep1Info13.KeyPress, txtRep1Info14.KeyPress, txtRep1Info15.KeyPress, txtRep1Info16.KeyPress, _
        txtRep1Info17.KeyPress, txtRep1Info18.KeyPress, txtRep1Info19.KeyPress, txtRep1Info2.KeyPress, _
        txtRep1Info20.KeyPress, txtRep1Info3.KeyPress, txtRep1Info4.KeyPress, txtRep1Info5.KeyPress, _
        txtRep1Info6.KeyPress, txtRep1Info7.KeyPress, txtRep1Info8.KeyPress, txtRep1Info9.KeyPress, _
        txtRep2Info1.KeyPress, txtRep2Info10.KeyPress, txtRep2Info11.KeyPress, txtRep2Info12.KeyPress, _
        txtRep2Info2.KeyPress, txtRep2Info3.KeyPress, txtRep2Info4.KeyPress, txtRep2Info5.KeyPress, _
        txtRep2Info6.KeyPress, txtRep2Info7.KeyPress, txtRep2Info8.KeyPress, txtRep2Info9.KeyPress, _
        txtRep3Info1.KeyPress, txtRep3Info10.KeyPress, txtRep3Info11.KeyPress, txtRep3Info12.KeyPress, _
        txtRep3Info13.KeyPress, txtRep3Info14.KeyPress, txtRep3Info15.KeyPress, txtRep3Info16.KeyPress, _
        txtRep3Info17.KeyPress, txtRep3Info2.KeyPress, txtRep3Info3.KeyPress, txtRep3Info4.KeyPress, _
        txtRep3Info5.KeyPress, txtRep3Info6.KeyPress, txtRep3Info7.KeyPress, txtRep3Info8.KeyPress, _
        txtRep3Info9.KeyPress, txtRep4Info1.KeyPress, txtRep4Info10.KeyPress, txtRep4Info11.KeyPress, _
        txtRep4Info12.KeyPress, txtRep4Info13.KeyPress, txtRep4Info2.KeyPress, txtRep4Info3.KeyPress, _
        txtRep4Info4.KeyPress, txtRep4Info5.KeyPress, txtRep4Info6.KeyPress, txtRep4Info7.KeyPress, _
        txtRep4Info8.KeyPress, txtRep4Info9.KeyPress, txtRep5Info1.KeyPress, txtRep5Info4.KeyPress, _
        txtRep5Info5.KeyPress, txtRep5Info6.KeyPress, txtRep5Info7.KeyPress, txtRep5Info8.KeyPress, _
        txtReportType.KeyPress, txtTpt.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        ' Enter and Esc are swallowed because KeyDown has already acted on them.
        If KeyAscii = 13 Or KeyAscii = 27 Then
            e.Handled = True
        ElseIf sender Is txtReportType Then
            ' Keys in the type box go to ChangeTextForAll with the five choices and are never
            ' typed directly.
            ChangeTextForAll(Me, KeyAscii, txtReportType, "1 Report,2 Report,3 Report,4 Report,5 Report")
            e.Handled = True
        End If
    End Sub

    ''' <summary>The tab of the chosen report comes to the front.</summary>
    Private Sub txtReportType_TextChanged(sender As Object, e As EventArgs) Handles txtReportType.TextChanged
        Dim k As Integer = ReportNo()
        ' Tab k-1 is shown. The checks keep a missing control or too few pages from failing, and
        ' text ReportNo rejects leaves the tab unchanged.
        If k > 0 AndAlso TabControl1 IsNot Nothing AndAlso TabControl1.TabPages.Count >= k Then TabControl1.SelectedIndex = k - 1
    End Sub

End Class
