''' <summary>
''' The page settings and the layout editor disable themselves while they save (update_PageSetting,
''' Update_format) and are then closed. Mono's Form ignores WM_CLOSE while the form is disabled
''' (.NET closes it), so each is enabled again as its close message arrives, as the shadow forms are.
''' </summary>
Partial Class formatPageSettingFORM
    Protected Overrides Sub WndProc(ByRef m As Message)
        If m.Msg = &H10 Then Enabled = True ' WM_CLOSE
        MyBase.WndProc(m)
    End Sub
End Class

Partial Class FORMATform
    Protected Overrides Sub WndProc(ByRef m As Message)
        If m.Msg = &H10 Then Enabled = True ' WM_CLOSE
        MyBase.WndProc(m)
    End Sub
End Class
