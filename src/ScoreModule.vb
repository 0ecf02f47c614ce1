''' <summary>
''' Holds the score and the spawn interval in frames, which GameMain uses as the modulus for
''' creating onigiri.
''' </summary>
Module ScoreModule
    Dim vScore As Integer
    Dim vLevel As Integer

    Public Sub LevelReset()
        vLevel = 50
    End Sub

    Public Sub ScoreReset()
        vScore = 0
    End Sub

    Public Sub ScoreAdd()
        vScore = vScore + 1

        ' Every fifth point cuts the interval by 5, floored at 5; a score of 45 reaches 5.
        If vScore Mod 5 = 0 Then
            vLevel = vLevel - 5
            If vLevel <= 5 Then
                vLevel = 5
            End If
        End If
    End Sub

    Public Sub ScoreDraw()
        DX.DrawString(5 + SCREEN_X, 5, "すこあ:" & Str(vScore), DX.GetColor(255, 255, 255))
    End Sub

    Public Function Score() As Integer
        Return vScore
    End Function

    Public Function Level() As Integer
        Return vLevel
    End Function
End Module
