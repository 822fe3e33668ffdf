' Stand-in for System.Speech.Synthesis (in the .NET Framework, not in Mono): SpeechSynthesizer speaks through Debian's
' espeak-ng, to the sound device or, after SetOutputToWaveFile, into a .wav file. Voice hints, Rate and Volume become
' espeak-ng's voice variant, pitch, speed and amplitude.
Namespace Global.System.Speech.Synthesis

    Public Enum VoiceGender
        NotSet = 0
        Male = 1
        Female = 2
        Neutral = 3
    End Enum

    Public Enum VoiceAge
        NotSet = 0
        Child = 10
        Teen = 15
        Adult = 30
        Senior = 65
    End Enum

    Public Class Prompt
        Friend ReadOnly Process As Diagnostics.Process

        Friend Sub New(process As Diagnostics.Process)
            Me.Process = process
        End Sub

        Public ReadOnly Property IsCompleted As Boolean
            Get
                Return Process.HasExited
            End Get
        End Property
    End Class

    Public Class SpeakCompletedEventArgs
        Inherits ComponentModel.AsyncCompletedEventArgs

        Friend Sub New()
            MyBase.New(Nothing, False, Nothing)
        End Sub
    End Class

    Public Class SpeechSynthesizer
        Implements IDisposable

        ''' <summary>Raised when a SpeakAsync prompt's espeak-ng process ends.</summary>
        Public Event SpeakCompleted As EventHandler(Of SpeakCompletedEventArgs)

        Private _rate As Integer
        Private _volume As Integer = 100
        Private voiceVariant As String = "m3"
        Private pitch As Integer = 50
        Private waveFile As String

        ''' <summary>-10 (slowest) to 10 (fastest); 0 is espeak-ng's usual 175 words a minute, each 10 steps three times faster or slower.</summary>
        Public Property Rate As Integer
            Get
                Return _rate
            End Get
            Set(value As Integer)
                If value < -10 OrElse value > 10 Then Throw New ArgumentOutOfRangeException(NameOf(value))
                _rate = value
            End Set
        End Property

        ''' <summary>0 to 100.</summary>
        Public Property Volume As Integer
            Get
                Return _volume
            End Get
            Set(value As Integer)
                If value < 0 OrElse value > 100 Then Throw New ArgumentOutOfRangeException(NameOf(value))
                _volume = value
            End Set
        End Property

        ''' <summary>Picks a female or male voice variant, and a higher pitch for younger voices, lower for older.</summary>
        Public Sub SelectVoiceByHints(gender As VoiceGender, Optional age As VoiceAge = VoiceAge.NotSet)
            voiceVariant = If(gender = VoiceGender.Female, "f3", "m3")
            Select Case age
                Case VoiceAge.Child : pitch = 80
                Case VoiceAge.Teen : pitch = 65
                Case VoiceAge.Senior : pitch = 35
                Case Else : pitch = 50
            End Select
        End Sub

        Public Sub SetOutputToWaveFile(path As String)
            waveFile = path
        End Sub

        Public Sub SetOutputToDefaultAudioDevice()
            waveFile = Nothing
        End Sub

        ''' <summary>Starts speaking and returns at once.</summary>
        Public Function SpeakAsync(textToSpeak As String) As Prompt
            Dim wordsPerMinute = CInt(Math.Round(175 * Math.Pow(3, _rate / 10.0)))
            Dim args = "-v en+" & voiceVariant & " -p " & pitch & " -s " & wordsPerMinute & " -a " & _volume
            If waveFile IsNot Nothing Then args &= " -w """ & waveFile & """"
            Dim psi As New Diagnostics.ProcessStartInfo("espeak-ng", args & " --stdin") With {
                .UseShellExecute = False, .RedirectStandardInput = True, .CreateNoWindow = True}
            Dim p As New Diagnostics.Process With {.StartInfo = psi, .EnableRaisingEvents = True}
            AddHandler p.Exited, Sub() RaiseEvent SpeakCompleted(Me, New SpeakCompletedEventArgs())
            Try
                p.Start()
            Catch ex As ComponentModel.Win32Exception
                Throw New InvalidOperationException("No voice is installed (espeak-ng was not found).", ex)
            End Try
            p.StandardInput.Write(textToSpeak)
            p.StandardInput.Close()
            Return New Prompt(p)
        End Function

        ''' <summary>Speaks and returns when done.</summary>
        Public Sub Speak(textToSpeak As String)
            SpeakAsync(textToSpeak).Process.WaitForExit()
        End Sub

        ''' <summary>Nothing is held between prompts: each one runs its own espeak-ng process.</summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
