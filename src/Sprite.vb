''' <summary>
''' Base for on-screen sprites that draws an image at a position and moves it by a velocity. After
''' each move, crossing any edge of the play area is either clamped back inside when Revise is DTRUE
''' or recorded in Out when it is not. Setting Handle also reads the image size, so subclass
''' constructors set it first.
''' </summary>
Public Class Sprite
    Dim fHandle As Integer
    Dim fX As Double
    Dim fY As Double
    Dim fW As Double
    Dim fH As Double
    Dim fHosei As Integer
    ''' <summary>
    ''' Once set to DTRUE it is never reset here.
    ''' </summary>
    Dim fOut As Integer

    Sub Draw()
        DX.DrawGraph(fX, fY, fHandle, DTRUE)
    End Sub

    Sub Move(pVX As Double, pVY As Double)
        fX = fX + pVX
        fY = fY + pVY

        If fX < SCREEN_X Then 'X座標がウィンドウよりも左にある時
            If fHosei = DTRUE Then
                fX = SCREEN_X
            Else
                fOut = DTRUE
            End If
        End If

        ' Tests the right edge; for example, fW 32 at fX 545 gives 577, past 560, so it clamps to
        ' 528.
        If fX + fW > SCREEN_X + SCREEN_W Then 'X座標がウィンドウよりも右にある時
            If fHosei = DTRUE Then
                fX = SCREEN_X + SCREEN_W - fW
            Else
                fOut = DTRUE
            End If
        End If

        If fY < SCREEN_Y Then 'Y座標がウィンドウよりも上にある時
            If fHosei = DTRUE Then
                fY = SCREEN_Y
            Else
                fOut = DTRUE
            End If
        End If

        If fY + fH > SCREEN_Y + SCREEN_H Then 'Y座標がウィンドウよりも下にある時
            If fHosei = DTRUE Then
                fY = SCREEN_Y + SCREEN_H - fH
            Else
                fOut = DTRUE
            End If
        End If
    End Sub

    ''' <summary>
    ''' Properties are typed Object, so assigned values are converted at run time into the Integer
    ''' or Double fields.
    ''' </summary>
    Public Property Handle As Object
        Get
            Return fHandle
        End Get
        Set(ByVal value As Object)
            fHandle = value
            ' Fills fW and fH from the loaded image, which the right and bottom edge tests in Move
            ' depend on.
            DX.GetGraphSize(fHandle, fW, fH)
        End Set
    End Property

    Public Property X As Object
        Get
            Return fX
        End Get
        Set(ByVal value As Object)
            fX = value
        End Set
    End Property

    Public Property Y As Object
        Get
            Return fY
        End Get
        Set(ByVal value As Object)
            fY = value
        End Set
    End Property

    Public ReadOnly Property Width As Object
        Get
            Return fW
        End Get
    End Property

    Public ReadOnly Property Height As Object
        Get
            Return fH
        End Get
    End Property

    Public Property Revise As Object
        Get
            Return fHosei
        End Get
        Set(ByVal value As Object)
            fHosei = value
        End Set
    End Property

    Public ReadOnly Property Out As Object
        Get
            Return fOut
        End Get
    End Property
End Class
