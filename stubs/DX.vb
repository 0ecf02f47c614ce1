''' <summary>
''' A stand-in for DX Library's .NET class DX. DX Library is a Windows-only native library that no
''' registry here serves; this class has only the members that NigeroMailko calls, and draws with
''' Windows Forms and System.Drawing. There is no sound device: sounds are loaded but never heard.
''' </summary>
Public Class DX
    Public Const DX_SCREEN_BACK As Integer = -2
    Public Const DX_PLAYTYPE_BACK As Integer = 1
    Public Const DX_PLAYTYPE_LOOP As Integer = 3
    Public Const KEY_INPUT_ESCAPE As Integer = Keys.Escape
    Public Const KEY_INPUT_SPACE As Integer = Keys.Space
    Public Const KEY_INPUT_UP As Integer = Keys.Up
    Public Const KEY_INPUT_DOWN As Integer = Keys.Down
    Public Const KEY_INPUT_LEFT As Integer = Keys.Left
    Public Const KEY_INPUT_RIGHT As Integer = Keys.Right

    ''' <summary>
    ''' 1 while a key is held down in the window, else 0, indexed by KEY_INPUT_*.
    ''' </summary>
    Public Shared KeyState(255) As Integer

    Shared fTitle As String
    Shared fWindow As Form
    Shared fClosed As Boolean
    ' The back buffer exists from the start, so drawing needs no window.
    Shared fBack As New Bitmap(640, 480)
    Shared fGraphics As Graphics = Graphics.FromImage(fBack)
    Shared fImages As New List(Of Image)
    Shared fSounds As New List(Of String)
    Shared fRand As New Random
    Shared fFrame As Stopwatch = Stopwatch.StartNew()

    Public Shared Function ChangeWindowMode(pFlag As Integer) As Integer
        Return 0
    End Function

    Public Shared Function DxLib_Init() As Integer
        fWindow = New Form With {.Text = fTitle, .ClientSize = New Size(640, 480),
            .FormBorderStyle = FormBorderStyle.FixedSingle, .MaximizeBox = False}
        AddHandler fWindow.KeyDown, Sub(s, e) KeyState(e.KeyCode) = 1
        AddHandler fWindow.KeyUp, Sub(s, e) KeyState(e.KeyCode) = 0
        AddHandler fWindow.FormClosed, Sub(s, e) fClosed = True
        fWindow.Show()
        Return 0
    End Function

    Public Shared Function DxLib_End() As Integer
        If fWindow IsNot Nothing Then fWindow.Dispose()
        Return 0
    End Function

    Public Shared Function SetWindowText(pText As String) As Integer
        fTitle = pText
        If fWindow IsNot Nothing Then fWindow.Text = pText
        Return 0
    End Function

    Public Shared Function SetDrawScreen(pScreen As Integer) As Integer
        Return 0
    End Function

    Public Shared Function ProcessMessage() As Integer
        If fWindow IsNot Nothing Then Application.DoEvents()
        Return If(fClosed, -1, 0)
    End Function

    Public Shared Function CheckHitKey(pKey As Integer) As Integer
        Return KeyState(pKey)
    End Function

    Public Shared Function GetRand(pMax As Integer) As Integer
        Return fRand.Next(pMax + 1)
    End Function

    Public Shared Function ClearDrawScreen() As Integer
        fGraphics.Clear(Color.Black)
        Return 0
    End Function

    ''' <summary>
    ''' Shows the back buffer on the window, then waits out the rest of a 1/60 s frame.
    ''' </summary>
    Public Shared Function ScreenFlip() As Integer
        If fWindow IsNot Nothing AndAlso Not fClosed Then
            Using vScreen = fWindow.CreateGraphics()
                vScreen.DrawImageUnscaled(fBack, 0, 0)
            End Using
        End If
        Dim vWait = 1000 / 60 - fFrame.Elapsed.TotalMilliseconds
        If vWait > 0 Then Threading.Thread.Sleep(CInt(vWait))
        fFrame.Restart()
        Return 0
    End Function

    Public Shared Function GetColor(pR As Integer, pG As Integer, pB As Integer) As Integer
        Return Color.FromArgb(pR, pG, pB).ToArgb()
    End Function

    Public Shared Function DrawString(pX As Integer, pY As Integer, pText As String, pColor As Integer) As Integer
        Using vBrush As New SolidBrush(Color.FromArgb(pColor))
            fGraphics.DrawString(pText, SystemFonts.DefaultFont, vBrush, pX, pY)
        End Using
        Return 0
    End Function

    ''' <summary>
    ''' Loads an image from a path written with backslashes, relative to the current folder.
    ''' Returns its handle, or -1 when it can't be loaded.
    ''' </summary>
    Public Shared Function LoadGraph(pFile As String) As Integer
        Try
            fImages.Add(New Bitmap(LocalPath(pFile)))
        Catch
            Return -1
        End Try
        Return fImages.Count - 1
    End Function

    Public Shared Function GetGraphSize(pHandle As Integer, ByRef pW As Integer, ByRef pH As Integer) As Integer
        If Not Valid(fImages, pHandle) Then Return -1
        pW = fImages(pHandle).Width
        pH = fImages(pHandle).Height
        Return 0
    End Function

    Public Shared Function DrawGraph(pX As Integer, pY As Integer, pHandle As Integer, pTrans As Integer) As Integer
        If Not Valid(fImages, pHandle) Then Return -1
        fGraphics.DrawImageUnscaled(fImages(pHandle), pX, pY)
        Return 0
    End Function

    Public Shared Function LoadSoundMem(pFile As String) As Integer
        If Not IO.File.Exists(LocalPath(pFile)) Then Return -1
        fSounds.Add(pFile)
        Return fSounds.Count - 1
    End Function

    Public Shared Function PlaySoundMem(pHandle As Integer, pType As Integer) As Integer
        Return If(Valid(fSounds, pHandle), 0, -1)
    End Function

    Public Shared Function StopSoundMem(pHandle As Integer) As Integer
        Return If(Valid(fSounds, pHandle), 0, -1)
    End Function

    Shared Function LocalPath(pFile As String) As String
        Return pFile.Replace("\"c, IO.Path.DirectorySeparatorChar)
    End Function

    Shared Function Valid(pList As ICollection, pHandle As Integer) As Boolean
        Return pHandle >= 0 And pHandle < pList.Count
    End Function
End Class
