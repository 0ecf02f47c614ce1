''' <summary>
''' Checks the title screen and Mailko's movement. Space held while Title runs sets Func to
''' FUNC_PLAYINIT, one frame with Right held moves her 4 pixels, and 100 more frames stop her at the
''' playfield's right edge.
''' </summary>
Public Class MailkoTests : Inherits GameTest
    <Fact>
    Sub SpaceStartsARoundFromTheTitle()
        Func = FUNC_TITLE
        Title()
        Assert.Equal(FUNC_TITLE, Func)

        Hold(DX.KEY_INPUT_SPACE, True)
        Title()
        Assert.Equal(FUNC_PLAYINIT, Func)
    End Sub

    <Fact>
    Sub ArrowsMoveMailkoInsideThePlayfield()
        MailkoErase()
        MailkoCreate()
        Dim vX = MailkoX(), vY = MailkoY()
        Hold(DX.KEY_INPUT_RIGHT, True)
        MailkoMain()
        Assert.Equal(vX + 4, MailkoX())
        Assert.Equal(vY, MailkoY())

        For vLoop = 1 To 100
            MailkoMain()
        Next
        Assert.Equal(SCREEN_X + SCREEN_W - MailkoW(), MailkoX())
    End Sub
End Class
