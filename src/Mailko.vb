Public Class Mailko : Inherits Sprite
    Const SPEED As Integer = 4

    Sub New(pX As Integer, pY As Integer)
        Handle = MailkoHandle()
        X = pX
        Y = pY
        ' DTRUE makes Move keep her inside the playfield.
        Revise = DTRUE
    End Sub

    ''' <summary>
    ''' Moves SPEED pixels in each direction that Stick holds. Opposite keys cancel out.
    ''' </summary>
    Sub MoveEx()
        Dim vStick = Stick()
        Move((vStick.Right - vStick.Left) * SPEED, (vStick.Down - vStick.Up) * SPEED)
    End Sub
End Class
