''' <summary>
''' Sprite for the target, kept inside the play area by clamping.
''' </summary>
Public Class Target : Inherits Sprite
    Sub New(pX As Integer, pY As Integer)
        Handle = TargetHandle()
        X = pX
        Y = pY
        Revise = DTRUE
    End Sub
End Class
