Module StickModule
    ''' <summary>
    ''' Each field is DTRUE while its key is held, else DFALSE.
    ''' </summary>
    Public Structure StickState
        Public Up As Integer
        Public Down As Integer
        Public Left As Integer
        Public Right As Integer
        Public Start As Integer
    End Structure

    ''' <summary>
    ''' The arrow keys are the directions and Space is Start.
    ''' </summary>
    Public Function Stick() As StickState
        Dim vStick As StickState
        vStick.Up = DX.CheckHitKey(DX.KEY_INPUT_UP)
        vStick.Down = DX.CheckHitKey(DX.KEY_INPUT_DOWN)
        vStick.Left = DX.CheckHitKey(DX.KEY_INPUT_LEFT)
        vStick.Right = DX.CheckHitKey(DX.KEY_INPUT_RIGHT)
        vStick.Start = DX.CheckHitKey(DX.KEY_INPUT_SPACE)
        Return vStick
    End Function
End Module
