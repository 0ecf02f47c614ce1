''' <summary>
''' Shared settings, play-area bounds, integer flags, state codes and direction indices read by the
''' other modules.
''' </summary>
Module ValiableAndConstModule
    ''' <summary>
    ''' Passed to ChangeWindowMode, so DTRUE starts the game windowed.
    ''' </summary>
    Public WindowMode As Integer = DTRUE
    Public sTitle As String = "NigeroMailko"
    '↑変数宣言

    Public Const SCREEN_X As Integer = 80
    Public Const SCREEN_Y As Integer = 0
    ''' <summary>
    ''' The play area spans X 80..560 and Y 0..480, offset from the window's left edge.
    ''' </summary>
    Public Const SCREEN_W As Integer = 480
    Public Const SCREEN_H As Integer = 480
    '↑定数宣言

    Public Const DTRUE As Integer = 1
    ''' <summary>
    ''' Flags are integers rather than Booleans; the Exists functions convert them to Boolean.
    ''' </summary>
    Public Const DFALSE As Integer = 0
    '↑汎用定数

    Public Func As Integer
    ''' <summary>
    ''' Codes for the Main loop's Select; only their distinctness matters.
    ''' </summary>
    Public Const FUNC_INIT As Integer = 0
    Public Const FUNC_TITLE As Integer = 100
    Public Const FUNC_PLAYINIT As Integer = 200
    Public Const FUNC_MAIN As Integer = 300
    Public Const FUNC_CLEAR As Integer = 400
    Public Const FUNC_GAMEOVER As Integer = 500
    Public Const FUNC_QUIT As Integer = 600

    ''' <summary>
    ''' The order must match the vVecX/vVecY tables in Onigiri.MoveEx.
    ''' </summary>
    Public Const DIR_UP As Integer = 0
    Public Const DIR_DOWN As Integer = 1
    Public Const DIR_LEFT As Integer = 2
    Public Const DIR_RIGHT As Integer = 3
    '↑向きを表す定数
End Module
