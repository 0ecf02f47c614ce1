Public Class Onigiri : Inherits Sprite
    Dim fDir As Integer
    Const SPEED As Integer = 3

    Sub New(pX As Integer, pY As Integer, pDir As Integer)
        Handle = OnigiriHandle()
        X = pX
        Y = pY
        fDir = pDir
        ' Revise DFALSE makes Move flag Out at the screen edge instead of clamping.
        Revise = DFALSE
    End Sub

    ''' <summary>
    ''' fDir indexes both tables in DIR_* order (0 up, 1 down, 2 left, 3 right). Any other value
    ''' throws.
    ''' </summary>
    Sub MoveEx()
        Dim vVecX = New Integer() {0, 0, -1, 1}
        Dim vVecY = New Integer() {-1, 1, 0, 0}
        Move(vVecX(fDir) * SPEED, vVecY(fDir) * SPEED)
    End Sub
End Class
