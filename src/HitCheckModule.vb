Module HitCheckModule
    ''' <summary>
    ''' Runs after everything has moved. The target gives a point and is placed anew; any rice
    ''' ball on Mailko ends the round.
    ''' </summary>
    Public Sub HitCheckMain()
        If MailkoExists() = False Then Exit Sub

        If TargetExists() = True Then
            If HitCheck(TargetX(), TargetY(), TargetW(), TargetH()) Then
                Sound_PlaySE()
                ScoreAdd()
                TargetErase()
                TargetCreate()
            End If
        End If

        Dim vLoop As Integer
        For vLoop = 0 To OnigiriMax()
            If OnigiriExists(vLoop) Then
                If HitCheck(OnigiriX(vLoop), OnigiriY(vLoop), OnigiriW(vLoop), OnigiriH(vLoop)) Then
                    Sound_StopBGM(BGM_MAIN)
                    Sound_PlayBGM(BGM_OVER)
                    SetOverTime()
                    Func = FUNC_GAMEOVER
                    Exit Sub
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' True when the given rectangle overlaps Mailko's.
    ''' </summary>
    Function HitCheck(pX As Integer, pY As Integer, pW As Integer, pH As Integer) As Boolean
        Return pX < MailkoX() + MailkoW() And MailkoX() < pX + pW And
            pY < MailkoY() + MailkoH() And MailkoY() < pY + pH
    End Function
End Module
