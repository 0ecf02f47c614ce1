' The game keeps its state in modules, so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test loads the media as FUNC_INIT does and starts with no key held.
''' </summary>
Public MustInherit Class GameTest
    ''' <summary>
    ''' xUnit builds a new instance for each test, so this setup runs before every test, and
    ''' clearing KeyState drops any key that an earlier test left held.
    ''' </summary>
    Sub New()
        ImageLoad()
        Array.Clear(DX.KeyState, 0, DX.KeyState.Length)
    End Sub

    Shared Sub Hold(pKey As Integer, pHeld As Boolean)
        DX.KeyState(pKey) = If(pHeld, DTRUE, DFALSE)
    End Sub
End Class

Public Class GameTests : Inherits GameTest
    Function OnigiriCount() As Integer
        ' Probes every slot from 0 through OnigiriMax inclusive, so OnigiriMax is the last index
        ' rather than a count.
        Return Enumerable.Range(0, OnigiriMax() + 1).Count(Function(i) OnigiriExists(i))
    End Function

    <Fact>
    Sub PlayInitStartsARoundAfresh()
        For vLoop = 1 To 5
            ScoreAdd()
        Next
        OnigiriCreate()
        TargetErase()

        PlayInit()

        Assert.Equal(0, Score())
        Assert.Equal(50, Level())
        Assert.Equal(0, OnigiriCount())
        Assert.True(TargetExists())
    End Sub

    <Fact>
    Sub RiceBallsSpawnOnAnEdgeMoveAndLeave()
        OnigiriClear()
        OnigiriCreate()
        Dim vX = OnigiriX(0), vY = OnigiriY(0)
        ' A new rice ball starts on one edge of the playfield: x 80 or 528 at the sides, or y 0 or
        ' 448 at the top and bottom.
        Assert.True(vX = 80 Or vX = 528 Or vY = 0 Or vY = 448)

        OnigiriMain()
        ' One step moves it 3 pixels along a single axis, so the two offsets add up to 3.
        Assert.Equal(3, Math.Abs(OnigiriX(0) - vX) + Math.Abs(OnigiriY(0) - vY))

        For vLoop = 1 To 160
            OnigiriMain()
        Next
        Assert.Equal(0, OnigiriCount())
        Assert.Equal(0, OnigiriID())
    End Sub

    <Fact>
    Sub MoveClampsWithReviseAndFlagsOutWithout()
        Dim vTarget As New Target(520, 460)
        vTarget.Move(20, 20)
        Assert.Equal(528.0, vTarget.X)
        Assert.Equal(448.0, vTarget.Y)
        Assert.Equal(DFALSE, vTarget.Out)

        Dim vOnigiri As New Onigiri(80, 100, DIR_LEFT)
        vOnigiri.Move(-1, 0)
        Assert.Equal(79.0, vOnigiri.X)
        Assert.Equal(DTRUE, vOnigiri.Out)
    End Sub

    <Fact>
    Sub EveryFifthPointCutsTheSpawnIntervalDownToFive()
        ScoreReset()
        LevelReset()
        For vLoop = 1 To 4
            ScoreAdd()
        Next
        Assert.Equal(50, Level())
        ScoreAdd()
        ' Level drops by 5 at every fifth point, so 5 points give 45 and 50 points give 50 - 10 *
        ' 5 = 5.
        Assert.Equal(45, Level())
        For vLoop = 1 To 45
            ScoreAdd()
        Next
        Assert.Equal(5, Level())
    End Sub

    <Fact>
    Sub EscapeQuits()
        Assert.Equal(DFALSE, CheckQuit())
        Hold(DX.KEY_INPUT_ESCAPE, True)
        Assert.Equal(DTRUE, CheckQuit())
    End Sub
End Class
