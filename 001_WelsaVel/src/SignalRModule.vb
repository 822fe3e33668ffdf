''' <summary>
''' Holds one function that ignores its arguments and always reports False.
''' </summary>
Module SignalRModule

    Function CreateHub(args As String()) As Boolean
        ' Args is never read, so even Nothing returns False without error.
        Return False
    End Function

End Module
