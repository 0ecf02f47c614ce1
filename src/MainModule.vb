''' <summary>
''' Runs the game as a frame loop: clear the back buffer, perform one step of the state held in the
''' shared Func value, flip the screen, then poll for quit. Play goes from the title to play setup
''' to play. Game over counts frames down before returning to the title. The init and play-setup
''' states run once and advance Func themselves, and play logic in other modules is called in a
''' fixed per-frame order.
''' </summary>
Module MainModule
    ''' <summary>
    ''' Frame counter for play, reset in PlayInit and wrapped in GameMain.
    ''' </summary>
    Dim vTime As Integer
    ''' <summary>
    ''' Frames left on the game-over screen, set by SetOverTime; if never set it starts at 0, so
    ''' GameOver returns to the title after one frame.
    ''' </summary>
    Dim vOver As Integer

    Public Sub Main()
        Form1.Hide()
        DxInit()

        Func = FUNC_INIT

        While 1
            DX.ClearDrawScreen()

            Select Case Func
                Case FUNC_INIT
                    ImageLoad()
                    GameInit()
                    Func = FUNC_TITLE
                Case FUNC_TITLE
                    Title()
                Case FUNC_PLAYINIT
                    PlayInit()
                    Func = FUNC_MAIN
                Case FUNC_MAIN
                    GameMain()
                Case FUNC_CLEAR
                    Clear()
                    Func = FUNC_TITLE
                Case FUNC_GAMEOVER
                    GameOver()
                Case FUNC_QUIT
                    Exit While
            End Select

            DX.ScreenFlip()

            ' ProcessMessage returning -1 means the window was closed or DxLib failed, which ends
            ' the loop just like Escape.
            If CheckQuit() = DTRUE Then
                Exit While
            End If
        End While

        DX.DxLib_End()
        End
    End Sub

    Sub DxInit()
        ' ChangeWindowMode has to come before DxLib_Init for windowed mode to apply.
        DX.ChangeWindowMode(WindowMode)
        DX.DxLib_Init()
        DX.SetWindowText(sTitle)
        ' Drawing goes to the back buffer, so nothing appears until ScreenFlip in Main.
        DX.SetDrawScreen(DX.DX_SCREEN_BACK)
    End Sub

    Sub ImageLoad()
        LoadMaterialG()
        Sound_MediaLoad()
    End Sub

    Sub GameInit()
    End Sub

    Sub Title()
        Graph_DrawTitle()

        If Stick().Start = DTRUE Then
            Func = FUNC_PLAYINIT
        End If

    End Sub

    Sub PlayInit()
        MailkoErase()
        MailkoCreate()
        OnigiriClear()
        LevelReset()
        ScoreReset()
        vTime = 0
        TargetCreate()
        Sound_PlayBGM(BGM_MAIN, True)
    End Sub

    Sub GameMain()
        Graph_DrawBack()
        ScoreDraw()
        MailkoMain()
        OnigiriMain()
        TargetDraw()
        HitCheckMain()
        ' With Level 50, an onigiri spawns every 50 frames; vTime starts at 0, so the first play
        ' frame spawns one.
        If vTime Mod Level() = 0 Then
            OnigiriCreate()
        End If
        ' Keeps the counter in 0..99998; at the wrap it returns to 0, which always spawns one.
        vTime = (vTime + 1) Mod 99999
    End Sub

    Sub Clear()
    End Sub

    Sub GameOver()
        Graph_DrawOver()

        ' Counts down once per frame, so 180 from SetOverTime gives 180 frames of the game-over
        ' screen.
        vOver = vOver - 1
        If vOver <= 0 Then
            Sound_StopBGM(BGM_OVER)
            Func = FUNC_TITLE
        End If
    End Sub

    Function CheckQuit() As Integer
        If DX.ProcessMessage() = -1 Or DX.CheckHitKey(DX.KEY_INPUT_ESCAPE) = DTRUE Then
            CheckQuit = DTRUE
        Else
            CheckQuit = DFALSE
        End If
    End Function

    Sub SetOverTime()
        vOver = 180
    End Sub
End Module
