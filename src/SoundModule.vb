''' <summary>
''' Loads two background tracks and one sound effect from the m folder into DxLib sound handles,
''' indexed by BGM_MAIN and BGM_OVER, and plays or stops them by index. Sound_MediaLoad must run
''' before any play call.
''' </summary>
Module SoundModule
    Dim shndBGM(2) As Integer
    Dim shndSE As Integer
    Public Const BGM_MAIN As Integer = 0
    Public Const BGM_OVER As Integer = 1

    Sub Sound_MediaLoad()
        shndBGM(BGM_MAIN) = DX.LoadSoundMem("m\bgmmain.mp3")
        shndBGM(BGM_OVER) = DX.LoadSoundMem("m\bgmover.mp3")

        shndSE = DX.LoadSoundMem("m\se.mp3")
    End Sub

    Sub Sound_PlayBGM(pId As Integer, Optional pLoop As Boolean = True)
        If pLoop = True Then
            ' LOOP repeats until stopped; BACK plays once; neither waits for the sound to end.
            DX.PlaySoundMem(shndBGM(pId), DX.DX_PLAYTYPE_LOOP)
        Else
            DX.PlaySoundMem(shndBGM(pId), DX.DX_PLAYTYPE_BACK)
        End If

    End Sub

    Sub Sound_StopBGM(pId As Integer)
        DX.StopSoundMem(shndBGM(pId))
    End Sub

    Sub Sound_PlaySE()
        DX.PlaySoundMem(shndSE, DX.DX_PLAYTYPE_BACK)
    End Sub
End Module
