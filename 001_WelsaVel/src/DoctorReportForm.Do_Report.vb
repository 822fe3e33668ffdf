Partial Public Class DoctorReportForm
    ''' <summary>
    ''' Runs the chosen report (statement, summary, groupwise or productwise) for the typed
    ''' dates, behind the wait notice, as the other daily report forms do; mePrint (set by the
    ''' preview/print buttons) says how it comes out.
    ''' </summary>
    Public Sub Do_Report()
        Me.Enabled = False
        Me.Refresh()
        My.Forms.WaitShadow.Show()
        My.Forms.WaitShadow.ShadoAlign(My.Forms.pleasewaitform)
        My.Forms.WaitShadow.Refresh()
        My.Forms.pleasewaitform.lblMsg1.Text = "Generating Report"
        My.Forms.pleasewaitform.Refresh()
        Me.Refresh()

        repDateFrom = Convert.ToDateTime(txtDateFrom.Text)
        repDateTo = Convert.ToDateTime(txtDateTo.Text)

        If myReportType = "statement" Then
            Report_Statement(mePrint)
        ElseIf myReportType = "summary" Then
            Report_Summary(mePrint)
        ElseIf myReportType = "groupwise" Then
            Report_GroupSummary(mePrint)
        ElseIf myReportType = "productwise" Then
            Report_ProductSummary(mePrint)
        End If

        My.Forms.pleasewaitform.Close()
        My.Forms.WaitShadow.Close()
        ' A preview or mailer window re-enables this form when it closes.
        If mePrint <> "view" AndAlso mePrint <> "email" Then Me.Enabled = True
    End Sub
End Class
