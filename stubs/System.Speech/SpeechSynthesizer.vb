' Stand-in for System.Speech.Synthesis (Windows' speech engine, not in Mono): a plain engine with
' no installed voice. It lets the program's code run; it speaks nothing.
Imports System.Collections.ObjectModel
Imports System.Globalization

Namespace Global.System.Speech.Synthesis

    Public Enum SynthesizerState
        Ready
        Speaking
    End Enum

    Public Class VoiceInfo
        Public ReadOnly Property Name As String
        Public ReadOnly Property Culture As CultureInfo
    End Class

    Public Class InstalledVoice
        Public ReadOnly Property VoiceInfo As VoiceInfo
    End Class

    Public Class SpeechSynthesizer
        Implements IDisposable

        Public Property Volume As Integer = 100
        Public Property Rate As Integer
        Public ReadOnly Property State As SynthesizerState = SynthesizerState.Ready

        Public Function GetInstalledVoices(culture As CultureInfo) As ReadOnlyCollection(Of InstalledVoice)
            Return New List(Of InstalledVoice)().AsReadOnly()
        End Function

        Public Sub SelectVoice(name As String)
            Throw New ArgumentException("Die Stimme ist nicht installiert: " & name)
        End Sub

        Public Sub SpeakAsync(textToSpeak As String)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class
End Namespace
