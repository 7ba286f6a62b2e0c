' Stand-in for System.Speech.Synthesis (Windows' speech engine, not in Mono): a plain engine with
' no installed voice. It lets the program's code run; it speaks nothing.
Imports System.Collections.ObjectModel
Imports System.Globalization

Namespace Global.System.Speech.Synthesis

    Public Enum SynthesizerState
        Ready
        Speaking
        Paused
    End Enum

    Public Class VoiceInfo
        Public ReadOnly Property Name As String
        Public ReadOnly Property Culture As CultureInfo
        Friend Sub New(name As String, culture As CultureInfo)
            Me.Name = name
            Me.Culture = culture
        End Sub
    End Class

    Public Class InstalledVoice
        Public ReadOnly Property VoiceInfo As VoiceInfo
        Friend Sub New(info As VoiceInfo)
            VoiceInfo = info
        End Sub
    End Class

    Public Class SpeechSynthesizer
        Implements IDisposable

        Private ReadOnly voices As New List(Of InstalledVoice)

        Public Property Volume As Integer = 100
        Public Property Rate As Integer
        Public ReadOnly Property State As SynthesizerState = SynthesizerState.Ready

        Public Function GetInstalledVoices(culture As CultureInfo) As ReadOnlyCollection(Of InstalledVoice)
            Return voices.FindAll(Function(v) v.VoiceInfo.Culture.Equals(culture)).AsReadOnly()
        End Function

        Public Sub SelectVoice(name As String)
            If Not voices.Exists(Function(v) v.VoiceInfo.Name = name) Then
                Throw New ArgumentException("Die Stimme ist nicht installiert: " & name)
            End If
        End Sub

        Public Sub SpeakAsync(textToSpeak As String)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class
End Namespace
