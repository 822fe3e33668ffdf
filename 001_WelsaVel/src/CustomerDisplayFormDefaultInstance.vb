''' <summary>
''' The POS's CustomerDisplayForm (LorbeVik) is the one built; the token-display menu shows it by
''' name, as a default instance, which does not cross assemblies: this property gives it one.
''' </summary>
Module CustomerDisplayFormDefaultInstance
    Private defaultCustomerDisplayForm As LorbeVik.CustomerDisplayForm

    Public ReadOnly Property CustomerDisplayForm As LorbeVik.CustomerDisplayForm
        Get
            If defaultCustomerDisplayForm Is Nothing OrElse defaultCustomerDisplayForm.IsDisposed Then defaultCustomerDisplayForm = New LorbeVik.CustomerDisplayForm
            Return defaultCustomerDisplayForm
        End Get
    End Property
End Module
