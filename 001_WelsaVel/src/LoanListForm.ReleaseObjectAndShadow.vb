' Releases COM objects and places one drop-shadow panel behind whichever overlay panel a caller
' names. The shadow routine matches a string key, sizes panelShadow to that overlay, offsets it 15
' pixels right and down, then brings the overlay forward so the shadow shows only as an edge.
' There is a single shadow panel, so each call moves it away from any earlier overlay.
Partial Public Class LoanListForm
    Inherits System.Windows.Forms.Form

    Private Sub releaseObject(ByVal obj As Object)
        ' Any exception from ReleaseComObject is swallowed, and the Finally block runs GC.Collect
        ' whether or not the release succeeded.
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            ' obj is passed ByVal, so this clears only the local copy, not the caller's variable.
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub


#Region "Shadow"
    Public Sub shado(ByRef frm As String)
        ' Keys not listed here leave every panel unchanged.
        If frm = "report" Then
            Me.panelShadow.Visible = True
            Me.panelShadow.Width = panelControlReport.Width
            Me.panelShadow.Height = panelControlReport.Height
            ' Example: an overlay at Left 100, Top 50 puts the shadow at 115, 65 at the same size,
            ' exposing a 15-pixel strip below and to the right.
            Me.panelShadow.Left = panelControlReport.Left + 15
            Me.panelShadow.Top = panelControlReport.Top + 15
            Me.panelControlReport.BringToFront()
        ElseIf frm = "selectperiod" Then
            Me.panelShadow.Visible = True
            Me.panelShadow.Width = panelSelectperiod.Width
            Me.panelShadow.Height = panelSelectperiod.Height
            Me.panelShadow.Left = panelSelectperiod.Left + 15
            Me.panelShadow.Top = panelSelectperiod.Top + 15
            Me.panelSelectperiod.BringToFront()
        ElseIf frm = "filter" Then
            Me.panelShadow.Visible = True
            Me.panelShadow.Width = panelFilter.Width
            Me.panelShadow.Height = panelFilter.Height
            Me.panelShadow.Left = panelFilter.Left + 15
            Me.panelShadow.Top = panelFilter.Top + 15
            Me.panelFilter.BringToFront()
        ElseIf frm = "menu" Then
            Me.panelShadow.Visible = True
            Me.panelShadow.Width = panelMenu.Width
            Me.panelShadow.Height = panelMenu.Height
            Me.panelShadow.Left = panelMenu.Left + 15
            Me.panelShadow.Top = panelMenu.Top + 15
            Me.panelMenu.BringToFront()
        ElseIf frm = "wait" Then
            ' Unlike the first four cases, these last three branches also make their overlay
            ' visible themselves.
            Me.panelWait.Visible = True
            Me.panelShadow.Visible = True
            Me.panelShadow.Width = panelWait.Width
            Me.panelShadow.Height = panelWait.Height
            Me.panelShadow.Left = panelWait.Left + 15
            Me.panelShadow.Top = panelWait.Top + 15
            Me.panelWait.BringToFront()
            ' Repaints immediately so the wait panel appears before later work on this thread.
            Me.Refresh()
        ElseIf frm = "label" Then
            Me.panelLabel.Visible = True
            Me.panelShadow.Visible = True
            Me.panelShadow.Width = panelLabel.Width
            Me.panelShadow.Height = panelLabel.Height
            Me.panelShadow.Left = panelLabel.Left + 15
            Me.panelShadow.Top = panelLabel.Top + 15
            Me.panelLabel.BringToFront()
            Me.Refresh()
        ElseIf frm = "multiPrint" Then
            Me.panelMultiPrint.Visible = True
            Me.panelShadow.Visible = True
            Me.panelShadow.Width = panelMultiPrint.Width
            Me.panelShadow.Height = panelMultiPrint.Height
            Me.panelShadow.Left = panelMultiPrint.Left + 15
            Me.panelShadow.Top = panelMultiPrint.Top + 15
            Me.panelMultiPrint.BringToFront()
            Me.Refresh()
        End If
    End Sub

#End Region

End Class
