''' <summary>
''' Lautstärke der Wave-Ausgabe (0 bis 65535) über winmm. Fehlt winmm oder schlägt der Aufruf
''' fehl, gilt die volle Lautstärke und SetVolume tut nichts, damit der Planer trotzdem öffnet.
''' </summary>
Public Class clsAudioControl

    Private Declare Function waveOutGetVolume Lib "winmm.dll" (ByVal hwo As IntPtr, ByRef dwVolume As Integer) As Integer
    Private Declare Function waveOutSetVolume Lib "winmm.dll" (ByVal hwo As IntPtr, ByVal dwVolume As Integer) As Integer

    Public Shared Function GetVolume() As Integer
        Dim intVolume As Integer
        Try
            ' Der linke Kanal steht im unteren Wort.
            If waveOutGetVolume(IntPtr.Zero, intVolume) <> 0 Then Return 65535
            Return intVolume And &HFFFF
        Catch ex As Exception
            Return 65535
        End Try
    End Function

    Public Shared Sub SetVolume(ByVal intVolume As Integer)
        Try
            ' Beide Kanäle gleich: links im unteren, rechts im oberen Wort.
            waveOutSetVolume(IntPtr.Zero, (intVolume And &HFFFF) Or (intVolume << 16))
        Catch ex As Exception
        End Try
    End Sub

End Class
