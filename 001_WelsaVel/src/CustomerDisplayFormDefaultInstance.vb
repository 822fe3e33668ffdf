''' <summary>
''' The POS's CustomerDisplayForm (LorbeVik) is the one built; mainform's Token Display opens it by
''' name, as a default instance, which does not cross assemblies: this property and
''' My.Forms.CustomerDisplayForm give it one.
''' </summary>
Module CustomerDisplayFormDefaultInstance
    Private defaultCustomerDisplayForm As LorbeVik.CustomerDisplayForm

    Public Property CustomerDisplayForm As LorbeVik.CustomerDisplayForm
        Get
            If defaultCustomerDisplayForm Is Nothing OrElse defaultCustomerDisplayForm.IsDisposed Then defaultCustomerDisplayForm = New LorbeVik.CustomerDisplayForm
            Return defaultCustomerDisplayForm
        End Get
        Set(value As LorbeVik.CustomerDisplayForm)
            defaultCustomerDisplayForm = value
        End Set
    End Property
End Module

Namespace My
    Partial Friend Module MyProject
        Partial Friend NotInheritable Class MyForms
            Public Property CustomerDisplayForm As LorbeVik.CustomerDisplayForm
                Get
                    Return Global.WelsaVel.CustomerDisplayFormDefaultInstance.CustomerDisplayForm
                End Get
                Set(value As LorbeVik.CustomerDisplayForm)
                    Global.WelsaVel.CustomerDisplayFormDefaultInstance.CustomerDisplayForm = value
                End Set
            End Property
        End Class
    End Module
End Namespace
