' Builds the main screen after login by clearing TableLayoutPanel4 down to panelMain, then adding
' a ButtonsUserControl in column 1 and a DesktopTabUserControls below panelMain. It then shows or
' hides the backup warning icon from the company's stored backup date and loads the customer logo.
' halflogin clears the same grid but stretches panelMain over both rows and columns before calling
' PbDesktop_Click.
Imports System.Runtime.InteropServices
Partial Friend Class mainform
    Inherits Form

    Sub loginload()
        Me.Left = 0
        Me.Top = 0

        ' Removing a control shifts later controls down, so i is stepped back to read the same
        ' slot again; the loop bound stays at the starting count, so leftover passes ask for an
        ' index that no longer exists, throw, and are swallowed. With [A, panelMain, B], A and B
        ' are removed and the last two passes throw.
        For i As Integer = 0 To TableLayoutPanel4.Controls.Count - 1
            Try
                Dim c As Object = TableLayoutPanel4.Controls(i)
                If c.Name <> panelMain.Name Then
                    i = i - 1
                    TableLayoutPanel4.Controls.Remove(c)
                    CType(c, Control).Dispose()
                End If
            Catch ex As Exception

            End Try

        Next
        menuload(comptype)

        TableLayoutPanel4.SetColumnSpan(panelMain, 1)
        TableLayoutPanel4.SetRowSpan(panelMain, 1)
        panelMain.Visible = True
        Buttons = New ButtonsUserControl
        TableLayoutPanel4.Controls.Add(Buttons, 1, 0)
        TableLayoutPanel4.SetRowSpan(Buttons, 2)
        Buttons.Dock = DockStyle.Fill
        Buttons.Show()
        Dim tab3 As DesktopTabUserControls = New DesktopTabUserControls
        TableLayoutPanel4.Controls.Add(tab3, 0, 1)
        tab3.Dock = DockStyle.Fill
        tab3.Show()
        tab3.PbBackup.Visible = False

        Dim IsBackupNeeded As Boolean = False
        Dim BackupTilldate As Date
        ' If several rows match, the last one holding a valid date wins.
        For Each dr As DataRow In CompDT.Select("type='ZZZZZYYYY' and id='" & compid & "'")
            If IsDate(dr("backdate")) Then
                BackupTilldate = Convert.ToDateTime(dr("backdate"))
                IsBackupNeeded = True
            End If

        Next

        If IsBackupNeeded Then
            ' Counts days from the backup date to yesterday: a backup three days ago gives 2 and
            ' shows the icon, while one taken yesterday gives 0 and the icon stays hidden.
            If DateDiff(DateInterval.Day, BackupTilldate, DateAdd(DateInterval.Day, -1, Today.Date)) > 0 Then
                If DataFrom = "server" AndAlso InStr(ServerDataBase, CuInfo.licNo) > 0 Then
                    tab3.PbBackup.Visible = False
                Else
                    tab3.PbBackup.Visible = True
                    Dim _tooltip As New ToolTip()
                    _tooltip.SetToolTip(tab3.PbBackup, "BACKUP NOT TAKEN FROM " & DateDiff(DateInterval.Day, BackupTilldate, DateAdd(DateInterval.Day, -1, Today.Date)) & " DAYS")
                End If

            End If
        Else
            If DataFrom = "server" AndAlso InStr(ServerDataBase, CuInfo.licNo) > 0 Then
                tab3.PbBackup.Visible = False
            Else
                Dim _tooltip As New ToolTip()
                _tooltip.SetToolTip(tab3.PbBackup, "Please Take Backup")
                tab3.PbBackup.Visible = True
            End If
        End If
        If MainMdi.myVerCheckforUpdate.Length > 0 Then


        End If
        tab3.AutoSelectTab()
        MainPageLoad = True
        Buttons.Button0.Focus()

        PbCustLogo.Enabled = True
        ' A failed image load is ignored and leaves the previous image in place.
        If Not MyCustLogoLoded Then
            Try
                PbCustLogo.Image = Bitmap.FromFile(MyPhotoReducedFolder & MyCustLogoFileName)
            Catch ex As Exception

            End Try
        End If
    End Sub

    Sub halflogin()
        For i As Integer = 0 To TableLayoutPanel4.Controls.Count - 1
            Try
                Dim c As Object = TableLayoutPanel4.Controls(i)
                If c.Name <> panelMain.Name Then
                    i = i - 1
                    TableLayoutPanel4.Controls.Remove(c)
                    CType(c, Control).Dispose()
                End If
            Catch ex As Exception

            End Try

        Next
        ' A 2x2 span lets panelMain fill the whole grid once the other controls are gone.
        TableLayoutPanel4.SetColumnSpan(panelMain, 2)
        TableLayoutPanel4.SetRowSpan(panelMain, 2)
        PbDesktop_Click()
    End Sub
End Class
