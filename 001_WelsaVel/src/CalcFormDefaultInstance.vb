''' <summary>
''' The POS's CalcForm (LorbeVik) is the calculator 001 opens (mainform, PrintPriviewForm) with
''' meLoadForm/meLoadObj; a default instance does not cross assemblies, so this property and
''' My.Forms.CalcForm give it one.
''' </summary>
Module CalcFormDefaultInstance
    Private defaultCalcForm As LorbeVik.CalcForm

    Public Property CalcForm As LorbeVik.CalcForm
        Get
            If defaultCalcForm Is Nothing OrElse defaultCalcForm.IsDisposed Then defaultCalcForm = New LorbeVik.CalcForm
            Return defaultCalcForm
        End Get
        Set(value As LorbeVik.CalcForm)
            defaultCalcForm = value
        End Set
    End Property
End Module

Namespace My
    Partial Friend Module MyProject
        Partial Friend NotInheritable Class MyForms
            Public Property CalcForm As LorbeVik.CalcForm
                Get
                    Return Global.WelsaVel.CalcFormDefaultInstance.CalcForm
                End Get
                Set(value As LorbeVik.CalcForm)
                    Global.WelsaVel.CalcFormDefaultInstance.CalcForm = value
                End Set
            End Property
        End Class
    End Module
End Namespace
