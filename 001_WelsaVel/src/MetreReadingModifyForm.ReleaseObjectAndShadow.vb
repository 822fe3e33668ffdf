' Provides two form helpers: one releases a COM object and then forces a garbage collection, the
' other places a drop shadow behind one of the form's overlay panels chosen by a key string. The
' shadow is a single shared panel, panelShadow, which is resized and moved under whichever panel
' is named. Only one panel can have the shadow at a time, and nothing here hides it again.
Imports System.Data.OleDb
Imports Newtonsoft.Json
Imports System.Net.Http

Partial Public Class MetreReadingModifyForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Any exception from ReleaseComObject, such as passing an object that is not a COM object, is
    ''' swallowed.
    ''' </summary>
    Private Sub releaseObject(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            ' Sits in Finally, so a full collection runs whether or not the release succeeded.
            GC.Collect()
        End Try
    End Sub
    ''' <summary>
    ''' A key that matches no branch leaves everything unchanged.
    ''' </summary>
    Public Sub shado(ByRef frm As String)
        If frm = "report" Then
            panelShadow.Visible = True
            panelShadow.Width = panelControlReport.Width
            panelShadow.Height = panelControlReport.Height
            ' The shadow matches the panel's size and is shifted 15 pixels right and down; a panel
            ' at Left 100, Top 50 gets its shadow at 115, 65.
            panelShadow.Left = panelControlReport.Left + 15
            panelShadow.Top = panelControlReport.Top + 15
            ' Bringing the panel forward keeps it drawn above the shadow.
            panelControlReport.BringToFront()
        ElseIf frm = "selectperiod" Then
            panelShadow.Visible = True
            panelShadow.Width = panelSelectperiod.Width
            panelShadow.Height = panelSelectperiod.Height
            panelShadow.Left = panelSelectperiod.Left + 15
            panelShadow.Top = panelSelectperiod.Top + 15
            panelSelectperiod.BringToFront()
        ElseIf frm = "filter" Then
            panelShadow.Visible = True
            panelShadow.Width = panelFilter.Width
            panelShadow.Height = panelFilter.Height
            panelShadow.Left = panelFilter.Left + 15
            panelShadow.Top = panelFilter.Top + 15
            panelFilter.BringToFront()
        ElseIf frm = "menu" Then
            panelShadow.Visible = True
            panelShadow.Width = panelMenu.Width
            panelShadow.Height = panelMenu.Height
            panelShadow.Left = panelMenu.Left + 15
            panelShadow.Top = panelMenu.Top + 15
            panelMenu.BringToFront()
        ElseIf frm = "wait" Then
            ' Unlike the earlier branches, this one also makes the target panel visible.
            panelWait.Visible = True
            panelShadow.Visible = True
            panelShadow.Width = panelWait.Width
            panelShadow.Height = panelWait.Height
            panelShadow.Left = panelWait.Left + 15
            panelShadow.Top = panelWait.Top + 15
            panelWait.BringToFront()
            ' Repaints right away so the panel shows before any following work runs.
            Me.Refresh()
        ElseIf frm = "label" Then
            panelLabel.Visible = True
            panelShadow.Visible = True
            panelShadow.Width = panelLabel.Width
            panelShadow.Height = panelLabel.Height
            panelShadow.Left = panelLabel.Left + 15
            panelShadow.Top = panelLabel.Top + 15
            panelLabel.BringToFront()
            Me.Refresh()
        ElseIf frm = "multiPrint" Then
            panelMultiPrint.Visible = True
            panelShadow.Visible = True
            panelShadow.Width = panelMultiPrint.Width
            panelShadow.Height = panelMultiPrint.Height
            panelShadow.Left = panelMultiPrint.Left + 15
            panelShadow.Top = panelMultiPrint.Top + 15
            panelMultiPrint.BringToFront()
            Me.Refresh()
        End If
    End Sub
End Class
