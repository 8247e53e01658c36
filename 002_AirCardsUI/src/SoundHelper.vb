''' <summary>
''' Plays the projector, correct and wrong sounds from the Sounds subfolder of the application
''' folder through the Windows CE PlaySound function in CoreDll.dll. Each call passes SND_FILENAME
''' so the string is read as a file path, and SND_ASYNC so playback starts without blocking the
''' caller. The return value is discarded, so a failed play goes unreported.
''' </summary>
Public Class SoundHelper

    Private Declare Ansi Function WCE_PlaySound Lib "CoreDll.dll" Alias "PlaySound" ( _
       ByVal szSound As String, _
       ByVal hMod As IntPtr, _
       ByVal flags As Integer) As Integer

    Private Shared Sub PlayWavFile(ByVal wavFile As String)
        Call WCE_PlaySound(wavFile, IntPtr.Zero, _
                            Flags.SND_FILENAME Or Flags.SND_ASYNC)
    End Sub

    Public Shared Sub PlayProjector()
        PlayWavFile(Config.AppFolder + "\Sounds\projctor.wav")
    End Sub

    Public Shared Sub PlayCorrect()
        PlayWavFile(Config.AppFolder + "\Sounds\correct.wav")
    End Sub

    Public Shared Sub PlayWrong()
        PlayWavFile(Config.AppFolder + "\Sounds\wrong.wav")
    End Sub


    'Win Sounds:
    Private Enum Flags
        SND_SYNC = &H0
        SND_ASYNC = &H1
        SND_NODEFAULT = &H2
        SND_MEMORY = &H4
        SND_LOOP = &H8
        SND_NOSTOP = &H10
        SND_NOWAIT = &H2000
        SND_ALIAS = &H10000
        SND_ALIAS_ID = &H110000
        SND_FILENAME = &H20000
        SND_RESOURCE = &H40004
    End Enum

End Class
