''' <summary>
''' The shadow forms are disabled while they stand behind a dialog (ShadoAlign) and closed with it.
''' Mono's Form ignores WM_CLOSE while the form is disabled (.NET closes it), so each shadow is
''' enabled again as its close message arrives.
''' </summary>
Partial Public Class ShadowForm
    Protected Overrides Sub WndProc(ByRef m As Message)
        If m.Msg = &H10 Then Enabled = True ' WM_CLOSE
        MyBase.WndProc(m)
    End Sub
End Class

Partial Public Class ShadowForm1
    Protected Overrides Sub WndProc(ByRef m As Message)
        If m.Msg = &H10 Then Enabled = True ' WM_CLOSE
        MyBase.WndProc(m)
    End Sub
End Class

Partial Public Class ShadowForm2
    Protected Overrides Sub WndProc(ByRef m As Message)
        If m.Msg = &H10 Then Enabled = True ' WM_CLOSE
        MyBase.WndProc(m)
    End Sub
End Class

Partial Public Class ShadowForm3
    Protected Overrides Sub WndProc(ByRef m As Message)
        If m.Msg = &H10 Then Enabled = True ' WM_CLOSE
        MyBase.WndProc(m)
    End Sub
End Class

Partial Public Class WaitShadow
    Protected Overrides Sub WndProc(ByRef m As Message)
        If m.Msg = &H10 Then Enabled = True ' WM_CLOSE
        MyBase.WndProc(m)
    End Sub
End Class

Partial Public Class CalcShadowForm
    Protected Overrides Sub WndProc(ByRef m As Message)
        If m.Msg = &H10 Then Enabled = True ' WM_CLOSE
        MyBase.WndProc(m)
    End Sub
End Class

Partial Public Class ReportShadowForm
    Protected Overrides Sub WndProc(ByRef m As Message)
        If m.Msg = &H10 Then Enabled = True ' WM_CLOSE
        MyBase.WndProc(m)
    End Sub
End Class

Partial Public Class ShadowPopUpForm
    Protected Overrides Sub WndProc(ByRef m As Message)
        If m.Msg = &H10 Then Enabled = True ' WM_CLOSE
        MyBase.WndProc(m)
    End Sub
End Class
