''' <summary>
''' Manages at most one Target sprite at a random spot, drawing it each frame and exposing its box,
''' with -1 from every accessor when none exists.
''' </summary>
Module TargetModule
    Dim oTarget As Target
    Public Sub TargetCreate()
        ' X falls in 170..438 and Y in 90..358, since GetRand(268) returns 0 to 268.
        Dim vX As Integer = 170 + DX.GetRand(268)
        Dim vY As Integer = 90 + DX.GetRand(268)

        ' An existing target is kept, so TargetErase must run first to place a new one; otherwise
        ' the random values go unused.
        If TargetExists() = False Then
            oTarget = New Target(vX, vY)
        End If
    End Sub

    Public Sub TargetErase()
        oTarget = Nothing
    End Sub

    Public Sub TargetDraw()
        If TargetExists() = True Then
            oTarget.Draw()
        End If
    End Sub

    Public Function TargetExists() As Boolean
        If Not oTarget Is Nothing Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Function TargetX() As Integer
        If TargetExists() = True Then
            Return oTarget.X
        Else
            Return -1
        End If
    End Function

    Public Function TargetY() As Integer
        If TargetExists() = True Then
            Return oTarget.Y
        Else
            Return -1
        End If
    End Function

    Public Function TargetW() As Integer
        If TargetExists() = True Then
            Return oTarget.Width
        Else
            Return -1
        End If
    End Function

    Public Function TargetH() As Integer
        If TargetExists() = True Then
            Return oTarget.Height
        Else
            Return -1
        End If
    End Function
End Module
