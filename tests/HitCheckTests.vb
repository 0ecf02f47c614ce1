Public Class HitCheckTests : Inherits GameTest
    Sub New()
        PlayInit()
        Func = FUNC_MAIN
    End Sub

    ''' <summary>
    ''' Plays frames as a player would, steering Mailko with the arrows towards (pX, pY), until
    ''' pDone holds or 300 frames have passed.
    ''' </summary>
    Sub Steer(pX As Func(Of Integer), pY As Func(Of Integer), pDone As Func(Of Boolean))
        For vLoop = 1 To 300
            If pDone() Then Exit Sub
            Hold(DX.KEY_INPUT_LEFT, MailkoX() > pX())
            Hold(DX.KEY_INPUT_RIGHT, MailkoX() < pX())
            Hold(DX.KEY_INPUT_UP, MailkoY() > pY())
            Hold(DX.KEY_INPUT_DOWN, MailkoY() < pY())
            MailkoMain()
            HitCheckMain()
        Next
    End Sub

    <Fact>
    Sub TouchingTheTargetScoresAndPlacesANewOne()
        Dim vX = TargetX(), vY = TargetY()
        Steer(Function() vX, Function() vY, Function() Score() > 0)
        Assert.Equal(1, Score())
        Assert.True(TargetExists())
        Assert.False(TargetX() = vX And TargetY() = vY)
    End Sub

    <Fact>
    Sub TouchingARiceBallEndsTheRoundThenTheTitleComesBack()
        OnigiriCreate()
        Steer(Function() OnigiriX(0), Function() OnigiriY(0), Function() Func = FUNC_GAMEOVER)
        Assert.Equal(FUNC_GAMEOVER, Func)

        For vLoop = 1 To 179
            GameOver()
        Next
        Assert.Equal(FUNC_GAMEOVER, Func)
        GameOver()
        Assert.Equal(FUNC_TITLE, Func)
    End Sub

    <Fact>
    Sub NothingTouchingChangesNothing()
        ' The top-left corner is clear of every target, which never lies left of x 170.
        Hold(DX.KEY_INPUT_LEFT, True)
        Hold(DX.KEY_INPUT_UP, True)
        For vLoop = 1 To 100
            MailkoMain()
        Next
        HitCheckMain()
        Assert.Equal(0, Score())
        Assert.Equal(FUNC_MAIN, Func)
    End Sub
End Class
