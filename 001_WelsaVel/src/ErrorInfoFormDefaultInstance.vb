''' <summary>
''' The POS's ErrorInfoForm (LorbeVik) is the one built; this program uses it by name, as a default
''' instance, which does not cross assemblies: this property and My.Forms.ErrorInfoForm give it one.
''' </summary>
Module ErrorInfoFormDefaultInstance
    Private defaultErrorInfoForm As LorbeVik.ErrorInfoForm

    Public Property ErrorInfoForm As LorbeVik.ErrorInfoForm
        Get
            If defaultErrorInfoForm Is Nothing OrElse defaultErrorInfoForm.IsDisposed Then defaultErrorInfoForm = New LorbeVik.ErrorInfoForm
            Return defaultErrorInfoForm
        End Get
        Set(value As LorbeVik.ErrorInfoForm)
            defaultErrorInfoForm = value
        End Set
    End Property
End Module

Namespace My
    Partial Friend Module MyProject
        Partial Friend NotInheritable Class MyForms
            Public Property ErrorInfoForm As LorbeVik.ErrorInfoForm
                Get
                    Return Global.WelsaVel.ErrorInfoFormDefaultInstance.ErrorInfoForm
                End Get
                Set(value As LorbeVik.ErrorInfoForm)
                    Global.WelsaVel.ErrorInfoFormDefaultInstance.ErrorInfoForm = value
                End Set
            End Property
        End Class
    End Module
End Namespace
