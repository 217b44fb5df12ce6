' One test a job of shared/JOBS.md, run through Module1 and the forms' default instances as Main
' joins them, then the rules that those jobs rest on.
Public Class GameTests

    ''' <summary>
    ''' Reads the My.Forms default MainForm on every use instead of caching it, so a form closed by
    ''' one step is not assumed to be the one later steps see.
    ''' </summary>
    Private Shared ReadOnly Property Form As MainForm
        Get
            Return LegendOfZaddle.My.MyProject.Forms.MainForm
        End Get
    End Property

    <SetUp>
    Public Sub StartGame()
        ' Resets the module-level flags a previous test may have changed, then initialises and
        ' shows the main form, so every test begins in the first chapter with no attack, no
        ' pending ending and no vertical motion.
        Chapter = ChapterNum.BoukenStart
        AllDone = False
        AttackStatus = False
        ZadVectY = 0
        InitializeGame()
        Form.Show()
    End Sub

    <TearDown>
    Public Sub CloseGame()
        ' Closing after each test lets the next SetUp show a fresh form.
        Form.Close()
    End Sub

    ' Runs Game as Main does, clicking whatever a scene waits on (the battle takes the given
    ' answers, then magic), until done holds or a minute has passed.
    Private Shared Sub PlayUntil(ByVal done As Func(Of Boolean), ByVal ParamArray answers() As Button)
        ' The answers are clicked in order, one per battle prompt; once the queue is empty, magic
        ' is clicked. For example, four defend buttons give four defences and then a spell on the
        ' fifth prompt.
        Dim left As New Queue(Of Button)(answers)
        Dim watch = Stopwatch.StartNew()
        ' A WinForms timer fires on the UI thread, so its clicks land only while Game lets
        ' messages through; Using disposes it once Game returns.
        Using clicker As New Timer With {.Interval = 50}
            AddHandler clicker.Tick,
                Sub()
                    ' The battle prompt is checked first, so btnNext is clicked only when no
                    ' battle answer is waiting.
                    If Form.btnMahou.Visible Then
                        If left.Count > 0 Then left.Dequeue().PerformClick() Else Form.btnMahou.PerformClick()
                    ElseIf Form.btnNext.Visible Then
                        Form.btnNext.PerformClick()
                    End If
                    ' The callback ends the run by clearing Gaming, either when done holds or
                    ' after sixty seconds, so a stuck scene fails an assertion instead of hanging.
                    If done() OrElse watch.Elapsed.TotalSeconds > 60 Then Gaming = False
                End Sub
            clicker.Start()
            ' Gaming is set just before Game, so a false value left by an earlier run does not
            ' stop this one at once.
            Gaming = True
            Game()
        End Using
    End Sub

    ' Walks the hero from start into the trigger 4 pixels on and through its talk; returns the
    ' tunes named on the way.
    Private Shared Function Visit(ByVal start As Integer) As List(Of String)
        ' Tunes are collected on every tick, duplicates included, so a tune heard only during the
        ' talk is still caught.
        Dim tunes As New List(Of String)
        ZadX = start
        ZadVect = 1
        ' The walk counts as finished when the hero is back in the village eight pixels past
        ' start, for example ZadX 80 for Visit(72).
        PlayUntil(Function()
                      tunes.Add(MidiName)
                      Return ZadWhere = SceneEnum.Village And ZadX = start + 8
                  End Function)
        Return tunes
    End Function

    ' Raises a control's event as Windows would, through its protected On... method.
    Private Shared Sub Raise(ByVal target As Control, ByVal onEvent As String, ByVal e As EventArgs)
        ' The On... methods are protected, so they are found on Control with NonPublic and
        ' Instance flags and invoked with e as the only argument.
        GetType(Control).GetMethod(onEvent, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, New Object() {e})
    End Sub

    Private Shared Sub Press(ByVal key As Keys, ByVal down As Boolean)
        ' Keys are raised on the form itself, where the game reads them.
        Raise(Form, If(down, "OnKeyDown", "OnKeyUp"), New KeyEventArgs(key))
    End Sub

    <Test>
    Public Sub TitleClickStopsTheThemeAndGoesOn()
        Dim title = LegendOfZaddle.My.MyProject.Forms.TitleForm
        Dim themePlayed As Object = Nothing
        Using clicker As New Timer With {.Interval = 200}
            AddHandler clicker.Tick,
                Sub()
                    ' Runs while ShowDialog blocks: it records whether the theme is playing, then
                    ' clicks the title, which must end the dialog for the test to go on.
                    themePlayed = GetMidiMode()
                    Raise(title, "OnClick", EventArgs.Empty)
                End Sub
            clicker.Start()
            title.ShowDialog()
        End Using
        Assert.That(themePlayed, [Is].True)
        Assert.That(GetMidiMode(), [Is].False)
    End Sub

    <Test>
    Public Sub ArrowKeysWalkTheHeroAndReleaseStopsHim()
        ' InitializeGame is expected to leave the village map and zero gold on show.
        Assert.That(Form.BackgroundImage, [Is].SameAs(Form.picMAP1.Image))
        Assert.That(Form.Label3.Text, Does.Contain("Gold : 0Zp"))
        Press(Keys.Right, True)
        ' Holding Right, one step moves the hero from 4 to 8, and the sprite is drawn 110 pixels
        ' to the right of ZadX with one of the two walking frames.
        PlayUntil(Function() ZadX <> 4)
        Assert.That(ZadX, [Is].EqualTo(8))
        Assert.That(Form.picZaddle.Left, [Is].EqualTo(ZadX + 110))
        Assert.That(Form.picZaddle.Image, [Is].SameAs(Form.picZad1.Image).Or.SameAs(Form.picZad2.Image))
        Press(Keys.Right, False)
        Dim stoppedAt = ZadX
        Dim watch = Stopwatch.StartNew()
        ' After release, 1.2 seconds of play must leave the hero where he stopped.
        PlayUntil(Function() watch.ElapsedMilliseconds > 1200)
        Assert.That(ZadX, [Is].EqualTo(stoppedAt))

        ChangeBattleField()
        Press(Keys.Up, True)
        ' On the field, Up moves ZadY down; on release the hero must rest at exactly -2 with
        ' ZadVectY back to zero.
        PlayUntil(Function() ZadY <= -2)
        Press(Keys.Up, False)
        Assert.That(ZadY, [Is].EqualTo(-2))
        Assert.That(ZadVectY, [Is].EqualTo(0))
    End Sub

    <Test>
    Public Sub TheElderGivesGoldOnceAndMovesTheChapterOn()
        ' The talk plays soncho.mid, then the village march resumes, the chapter becomes KinkaGet
        ' and the label shows 1700 gold.
        Assert.That(Visit(72), Does.Contain("soncho.mid"))
        Assert.That(MidiName, [Is].EqualTo("ZaddleMarch.mid"))
        Assert.That(CType(Chapter, ChapterNum), [Is].EqualTo(ChapterNum.KinkaGet))
        Assert.That(Form.Label3.Text, Does.Contain("Gold : 1700Zp"))

        ' Gold shown is reset to zero, so a second visit that paid again would show up in the
        ' label.
        StatusWindow(0, "None", 0)
        Visit(72)
        Assert.That(CType(Chapter, ChapterNum), [Is].EqualTo(ChapterNum.KinkaGet))
        Assert.That(Form.Label3.Text, Does.Contain("Gold : 0Zp"))
    End Sub

    <Test>
    Public Sub TheShopSellsTheScrollOnlyAfterTheElder()
        ' Before the elder, the shop leaves the chapter and the items unchanged.
        Visit(164)
        Assert.That(CType(Chapter, ChapterNum), [Is].EqualTo(ChapterNum.BoukenStart))
        Assert.That(Form.Label3.Text, Does.Contain("Item : None"))

        Chapter = ChapterNum.KinkaGet
        ' With the chapter forced to KinkaGet, the sale goes through: Tiffle.mid plays, the
        ' chapter becomes MakimonoGet, gold reads 0 and the scroll is held.
        Assert.That(Visit(164), Does.Contain("Tiffle.mid"))
        Assert.That(CType(Chapter, ChapterNum), [Is].EqualTo(ChapterNum.MakimonoGet))
        Assert.That(Form.Label3.Text, Does.Contain("Gold : 0Zp").And.Contain("Item : Dragon Scroll"))
    End Sub

    <Test>
    Public Sub TheVillageEastEdgeLeadsToTheFieldAndBack()
        ' Walking east from 196 crosses to the field at ZadX 4 with the field map, a 300 ms timer
        ' and the field tune; walking back west restores 196, the village map, 500 ms and the
        ' march.
        ZadX = 196
        ZadVect = 1
        PlayUntil(Function() ZadWhere = SceneEnum.Field)
        Assert.That(ZadX, [Is].EqualTo(4))
        Assert.That(Form.BackgroundImage, [Is].SameAs(Form.picMAP2.Image))
        Assert.That(Form.Timer1.Interval, [Is].EqualTo(300))
        Assert.That(MidiName, [Is].EqualTo("syounouANC.mid"))

        ZadVect = -1
        PlayUntil(Function() ZadWhere = SceneEnum.Village)
        Assert.That(ZadX, [Is].EqualTo(196))
        Assert.That(Form.BackgroundImage, [Is].SameAs(Form.picMAP1.Image))
        Assert.That(Form.Timer1.Interval, [Is].EqualTo(500))
        Assert.That(MidiName, [Is].EqualTo("ZaddleMarch.mid"))
    End Sub

    <Test>
    Public Sub TheFieldLeadsBackOnlyNearRowZero()
        ChangeBattleField()
        ' At row 10 the hero may walk past the west edge to -8 and still be on the field.
        ZadY = 10
        ZadVect = -1
        PlayUntil(Function() ZadX <= -8)
        Assert.That(CType(ZadWhere, SceneEnum), [Is].EqualTo(SceneEnum.Field))
    End Sub

    <Test>
    Public Sub DefenceLetsTheDragonGatherStrengthAndMagicWins()
        Dim strength As New List(Of Integer)
        Chapter = ChapterNum.MakimonoGet
        ChangeBattleField()
        ZadX = 96
        ZadVect = 1
        Dim defend = Form.btnBougyo
        PlayUntil(Function()
                      ' DraExp is recorded once per distinct value at each battle prompt. Each
                      ' defence adds 150, and the value is held at 65535: 65450 + 150 = 65600 is
                      ' capped, so the fifth prompt reads 65535.
                      If Form.btnMahou.Visible AndAlso Not strength.Contains(DraExp) Then strength.Add(DraExp)
                      Return Chapter = ChapterNum.DragonKilled
                  End Function, defend, defend, defend, defend)
        Assert.That(strength, [Is].EqualTo({65000, 65150, 65300, 65450, 65535}))
        Assert.That(Form.Label3.Text, Does.Contain("Gold : 65535Zp").And.Contain("Experience : 65535"))
        Assert.That(CType(ZadWhere, SceneEnum), [Is].EqualTo(SceneEnum.Field))
        Assert.That(GetMidiMode(), [Is].True)
    End Sub

    <Test>
    Public Sub AfterTheDragonHepporianRunsAway()
        Dim met As Boolean
        Chapter = ChapterNum.DragonKilled
        ChangeBattleField()
        ZadX = 12
        ZadVect = 1
        PlayUntil(Function()
                      ' met is latched once Hepporian's picture is shown; the run ends only after
                      ' he has gone and the hero is on the field.
                      met = met Or (Form.picBox.Visible AndAlso Form.picBox.Image Is Form.picHeppo.Image)
                      Return met And ZadWhere = SceneEnum.Field
                  End Function)
        Assert.That(met, [Is].True)
        Assert.That(Form.picBox.Visible, [Is].False)
    End Sub

    <Test>
    Public Sub TheWestEdgeEndsTheGameOnlyAfterTheDragon()
        Dim watch = Stopwatch.StartNew()
        Chapter = ChapterNum.MakimonoGet
        ' With the scroll but no dragon, a second of play must not set AllDone.
        PlayUntil(Function() watch.ElapsedMilliseconds > 1000)
        Assert.That(AllDone, [Is].False)

        ' The main form is kept here because Ending must dispose it, and Form would hand back the
        ' default instance anew.
        Dim main = Form
        Chapter = ChapterNum.DragonKilled
        ZadX = 12
        ZadVect = -1
        ' done never holds, so the run ends when Game returns by itself or at the sixty-second
        ' cap.
        PlayUntil(Function() False)
        Assert.That(AllDone, [Is].True)
        Ending()
        Assert.That(main.IsDisposed, [Is].True)
        ' A finished Ending leaves the roll scrolled to at least -360 and almost faded out.
        Assert.That(LegendOfZaddle.My.MyProject.Forms.EndingRoll.Label1.Top, [Is].LessThanOrEqualTo(-360))
        Assert.That(LegendOfZaddle.My.MyProject.Forms.EndingRoll.Opacity, [Is].LessThan(0.05))
        LegendOfZaddle.My.MyProject.Forms.EndingRoll.Close()

        ' Closed while it scrolls, the staff roll no longer holds Ending in its wait.
        Using closer As New Timer With {.Interval = 300}
            AddHandler closer.Tick, Sub() LegendOfZaddle.My.MyProject.Forms.EndingRoll.Close()
            closer.Start()
            Ending()
        End Using
    End Sub

    <Test>
    Public Sub ClosingTheMainWindowStopsTheMusicAndTheGame()
        PlayUntil(Function()
                      ' done never holds, so only the close can end the run; it must do so without
                      ' setting AllDone and with the music stopped.
                      Form.Close()
                      Return False
                  End Function)
        Assert.That(AllDone, [Is].False)
        Assert.That(GetMidiMode(), [Is].False)

        ' Closed while the elder talks, the game ends too.
        InitializeGame()
        Form.Show()
        ZadX = 72
        ZadVect = 1
        PlayUntil(Function()
                      If Form.picBox.Visible Then Form.Close()
                      Return False
                  End Function)
        Assert.That(AllDone, [Is].False)
    End Sub

    <Test>
    Public Sub MidiTimerPlaysTheSceneTuneAgainOnceItStops()
        Assert.That(MidiName, [Is].EqualTo("ZaddleMarch.mid"))
        Assert.That(GetMidiMode(), [Is].True)
        ' Once the tune is stopped, continued play must start it again.
        StopMidi()
        Assert.That(GetMidiMode(), [Is].False)
        PlayUntil(Function() GetMidiMode())
        Assert.That(GetMidiMode(), [Is].True)
    End Sub

End Class
