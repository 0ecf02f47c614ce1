''' <summary>
''' Loads the game's six images and hands out their handles. The three full-screen pictures are
''' drawn here at the origin, while the three sprite handles are only returned for other code to
''' draw. LoadMaterialG must run before any draw or handle call, because until then every field
''' holds 0.
''' </summary>
Module GraphModule
    Dim ghndTitle As Integer
    Dim ghndBack As Integer
    Dim ghndOver As Integer
    Dim ghndMailko As Integer
    Dim ghndOnigiri As Integer
    Dim ghndTarget As Integer

    Sub LoadMaterialG()
        ' A file that can't be loaded leaves -1 here, and DrawGraph then draws nothing for that
        ' handle.
        ghndTitle = DX.LoadGraph("g\title.png")
        ghndBack = DX.LoadGraph("g\back.png")
        ghndOver = DX.LoadGraph("g\over.png")

        ghndMailko = DX.LoadGraph("g\mailko.png")
        ghndOnigiri = DX.LoadGraph("g\onigiri.png")
        ghndTarget = DX.LoadGraph("g\target.png")
    End Sub

    ''' <summary>
    ''' The three screens are 640 by 480 and cover the whole window.
    ''' </summary>
    Sub Graph_DrawTitle()
        DX.DrawGraph(0, 0, ghndTitle, DTRUE)
    End Sub

    Sub Graph_DrawBack()
        DX.DrawGraph(0, 0, ghndBack, DTRUE)
    End Sub

    Sub Graph_DrawOver()
        DX.DrawGraph(0, 0, ghndOver, DTRUE)
    End Sub

    Function MailkoHandle() As Integer
        Return ghndMailko
    End Function

    Function OnigiriHandle() As Integer
        Return ghndOnigiri
    End Function

    Function TargetHandle() As Integer
        Return ghndTarget
    End Function
End Module
