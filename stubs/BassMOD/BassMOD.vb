' Stand-in for the BassMOD .NET wrapper of the native MOD music player, which no package
' registry serves. It keeps the player's state (initialised, loaded music, playing) and plays
' no sound. Only the members that Form_About calls are here.
Namespace Un4seen.BassMOD

    <Flags>
    Public Enum BASSMusic
        BASS_MUSIC_LOOP = 4
    End Enum

    Public NotInheritable Class BassMOD
        Private Const VERSION As Integer = 1

        Private Shared initialised As Boolean = False
        Private Shared loadedMusic As Integer = 0
        Private Shared lastHandle As Integer = 0
        Private Shared playing As Boolean = False

        Public Shared Function BASSMOD_GetVersion() As Integer
            Return VERSION
        End Function

        ''' <summary>Opens the output device. Fails when it is already open.</summary>
        Public Shared Function BASSMOD_Init(ByVal device As Integer, ByVal freq As Integer, ByVal flags As Integer) As Boolean
            If initialised Then Return False
            initialised = True
            Return True
        End Function

        ''' <summary>Loads music from memory: a nonzero handle, or 0 when nothing was loaded.</summary>
        Public Shared Function BASSMOD_MusicLoad(ByVal mem As Byte(), ByVal offset As Integer, ByVal length As Integer, ByVal flags As BASSMusic) As Integer
            If Not initialised OrElse mem Is Nothing OrElse length <= 0 OrElse offset + length > mem.Length Then Return 0
            lastHandle += 1
            loadedMusic = lastHandle
            playing = False
            Return loadedMusic
        End Function

        Public Shared Function BASSMOD_MusicPlay() As Boolean
            playing = (loadedMusic <> 0)
            Return playing
        End Function

        Public Shared Function BASSMOD_MusicFree(ByVal handle As Integer) As Boolean
            If handle = 0 OrElse handle <> loadedMusic Then Return False
            loadedMusic = 0
            playing = False
            Return True
        End Function

        Public Shared Function BASSMOD_Free() As Boolean
            If Not initialised Then Return False
            BASSMOD_MusicFree(loadedMusic)
            initialised = False
            Return True
        End Function
    End Class

End Namespace
