''' <summary>
''' Keeps a fixed pool of Onigiri sprites in slots, where an empty slot is Nothing. OnigiriCreate
''' fills the lowest free slot with a sprite entering from one edge of the play area. OnigiriMain
''' moves, culls and draws every live one each frame. The accessors expose each slot's box,
''' returning -1 for empty slots, to code that walks indices up to OnigiriMax.
''' </summary>
Module OnigiriModule
    Const ONIGIRI_MAX As Integer = 9999
    ''' <summary>
    ''' Declared with upper bound ONIGIRI_MAX, so the array holds 10000 slots.
    ''' </summary>
    Dim oOnigiri(ONIGIRI_MAX) As Onigiri

    Public Sub OnigiriCreate()
        Dim vID = OnigiriID()
        If vID = -1 Then Exit Sub
        ' GetRand(3) returns 0 to 3, one value per DIR_ constant, so every branch below can be
        ' picked.
        Dim vDir As Integer = DX.GetRand(3)
        Dim vX As Integer
        Dim vY As Integer

        Select Case vDir
            Case DIR_UP
                ' Starts in the bottom band at Y 448 with X from 80 to 528 (SCREEN_X plus 0..448)
                ' and moves up 3 px a frame.
                vX = SCREEN_X + DX.GetRand(448)
                vY = 448
                oOnigiri(vID) = New Onigiri(vX, vY, vDir)
            Case DIR_DOWN
                vX = SCREEN_X + DX.GetRand(448)
                vY = SCREEN_Y
                oOnigiri(vID) = New Onigiri(vX, vY, vDir)
            Case DIR_LEFT
                ' Example: direction 2 starts at X 528 and moves left 3 px a frame, so after 150
                ' frames X is 78, below 80, and the sprite is flagged Out.
                vX = 528
                vY = SCREEN_Y + DX.GetRand(448)
                oOnigiri(vID) = New Onigiri(vX, vY, vDir)
            Case DIR_RIGHT
                vX = SCREEN_X
                vY = SCREEN_Y + DX.GetRand(448)
                oOnigiri(vID) = New Onigiri(vX, vY, vDir)
        End Select
    End Sub

    Public Sub OnigiriErase(pId As Integer)
        oOnigiri(pId) = Nothing
    End Sub

    Public Sub OnigiriClear()
        Dim vLoop As Integer
        For vLoop = 0 To ONIGIRI_MAX
            OnigiriErase(vLoop)
        Next
    End Sub

    Public Sub OnigiriMain()
        Dim vLoop As Integer
        For vLoop = 0 To ONIGIRI_MAX
            If OnigiriExists(vLoop) Then
                oOnigiri(vLoop).MoveEx()
                ' Out is only ever set, never cleared, by Sprite.Move when a sprite with Revise
                ' DFALSE crosses an edge, so the slot is freed on the frame it leaves.
                If oOnigiri(vLoop).Out = DTRUE Then
                    OnigiriErase(vLoop)
                End If
                ' Re-checked because the slot may have just been erased.
                If OnigiriExists(vLoop) Then
                    oOnigiri(vLoop).Draw()
                End If
            End If
        Next
    End Sub

    Public Function OnigiriExists(pId As Integer) As Boolean
        ' DTRUE and DFALSE convert to True and False for the Boolean result.
        If Not oOnigiri(pId) Is Nothing Then
            Return DTRUE
        Else
            Return DFALSE
        End If
    End Function

    Public Function OnigiriX(pId As Integer) As Integer
        If OnigiriExists(pId) Then
            Return oOnigiri(pId).X
        Else
            Return -1
        End If
    End Function

    Public Function OnigiriY(pId As Integer) As Integer
        If OnigiriExists(pId) Then
            Return oOnigiri(pId).Y
        Else
            Return -1
        End If
    End Function

    Public Function OnigiriW(pId As Integer) As Integer
        If OnigiriExists(pId) Then
            Return oOnigiri(pId).Width
        Else
            Return -1
        End If
    End Function

    Public Function OnigiriH(pId As Integer) As Integer
        If OnigiriExists(pId) Then
            Return oOnigiri(pId).Height
        Else
            Return -1
        End If
    End Function

    ''' <summary>
    ''' Linear scan from slot 0, returning the lowest free index, or -1 when all 10000 are taken, in
    ''' which case OnigiriCreate does nothing.
    ''' </summary>
    Public Function OnigiriID() As Integer
        Dim vLoop As Integer
        Dim vReturn = -1

        For vLoop = 0 To ONIGIRI_MAX
            If OnigiriExists(vLoop) = DFALSE Then
                vReturn = vLoop
                Exit For
            End If
        Next

        Return vReturn
    End Function

    ''' <summary>
    ''' Returns the highest index, not the count, so loops run 0 To OnigiriMax inclusive.
    ''' </summary>
    Public Function OnigiriMax() As Integer
        Return ONIGIRI_MAX
    End Function
End Module
