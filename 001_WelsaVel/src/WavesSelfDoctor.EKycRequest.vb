Partial Module WavesSelfDoctor

    ''' <summary>
    ''' The request the web service takes, {"eKyc":{...}}: the same JSON as the anonymous
    ''' New With {.eKyc = New With {.A .. .F}} of the other online calls.
    ''' </summary>
    Public Class EKycRequest(Of T)
        Public Property eKyc As T
        Public Sub New(ByVal eKyc As T)
            Me.eKyc = eKyc
        End Sub
    End Class

    ''' <summary>Server path, database, user id, password, licence number and company id as A to F.</summary>
    Public Class EKycValues(Of TA, TB, TC, TD, TE, TF)
        Public Property A As TA
        Public Property B As TB
        Public Property C As TC
        Public Property D As TD
        Public Property E As TE
        Public Property F As TF
        Public Sub New(ByVal a As TA, ByVal b As TB, ByVal c As TC, ByVal d As TD, ByVal e As TE, ByVal f As TF)
            Me.A = a : Me.B = b : Me.C = c : Me.D = d : Me.E = e : Me.F = f
        End Sub
    End Class

End Module
