''' <summary>Menu states of mainform's menu bar between the companies (see menuload).</summary>
Module MenuControlModule

    ''' <summary>
    ''' Disables every top menu while no company is open (logout, quit, change of year), so no job
    ''' starts without its company; menuload enables them again.
    ''' </summary>
    Public Sub Disable_All_Menu()
        For Each item As ToolStripItem In mainform.MainMenu.Items
            item.Enabled = False
        Next
    End Sub
End Module
