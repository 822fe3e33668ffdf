''' <summary>
''' Fills ListPanel on load with eleven numbered user controls that alternate between two control
''' types, and wires a click handler onto the even-numbered ones.
''' </summary>
Public Class TempForm
    Private Sub TempForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim count As Integer = 0

        While count < 11
            ' Counts 0, 2, 4, 6, 8 and 10 create six TempListUC controls whose Panel1 clicks go to
            ' Panel1_Click, while the five odd counts get DashBoardUC.
            If count Mod 2 = 0 Then
                Dim BackOrdersmallUc As New TempListUC
                BackOrdersmallUc.Lblcount.Text = count
                AddHandler BackOrdersmallUc.Panel1.Click, AddressOf Panel1_Click
                ListPanel.Controls.Add(BackOrdersmallUc)
            Else

                Dim BackOrdersmallUc As New DashBoardUC
                BackOrdersmallUc.Lblcount.Text = count
                ListPanel.Controls.Add(BackOrdersmallUc)
            End If
            count += 1
        End While
    End Sub

    Private Sub Panel1_Click(sender As Object, e As EventArgs)

        For Each item As Control In ListPanel.Controls
        Next
    End Sub

    Private Sub ListPanel_Click(sender As Object, e As EventArgs) Handles ListPanel.Click

    End Sub


End Class
