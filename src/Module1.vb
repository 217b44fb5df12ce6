''' <summary>
''' Runs the whole adventure as polling loops on the UI thread. Main shows the title, resets state
''' and then spins Game, which watches the shared fields ZadX, ZadY and ZadWhere and hands control
''' to a scene routine when a trigger position is reached. Each scene routine shows a picture,
''' blocks in Speak or BatSpeak until NextStep is set, and then restores the village or field view.
''' Chapter records story progress from BoukenStart through KinkaGet and MakimonoGet to
''' DragonKilled, and it decides which dialogue runs and which field triggers fire. Music follows
''' ZadWhere through MusicLoop, and a run ends either with End or with Ending's staff roll.
''' </summary>
Module Module1

    ''' <summary>
    ''' ZadWhere holds one of these values. MusicLoop picks a tune for each one, while Game and
    ''' ZadDraw only tell Village apart from the rest.
    ''' </summary>
    Public Enum SceneEnum

        Village = 1
        Field = 2
        Soncho = 3
        Tiffle = 4
        DragonBattle = 5

    End Enum

    ''' <summary>
    ''' Chapter only moves forward through these values: SonchoMode sets KinkaGet, TiffleMode sets
    ''' MakimonoGet and LastDragonMode sets DragonKilled.
    ''' </summary>
    Public Enum ChapterNum

        BoukenStart = 1
        KinkaGet = 2
        MakimonoGet = 3
        DragonKilled = 4

    End Enum


    Public ZadAnime As Boolean
    Public Gaming As Boolean
    Public ZadX As Integer
    Public ZadY As Integer
    Public ZadMoney As Integer
    Public ZadExp As Integer
    Public ZadVect As Integer
    Public ZadWhere As Integer
    Public ZadVectY As Integer
    Public Chapter As Integer = ChapterNum.BoukenStart
    ''' <summary>
    ''' Handshake flag for Speak and BatSpeak, which set it False and then wait until something else
    ''' sets it True.
    ''' </summary>
    Public NextStep As Boolean
    ''' <summary>
    ''' LastDragonMode reads this after each BatSpeak wait, and True ends the battle loop.
    ''' </summary>
    Public AttackStatus As Boolean
    ''' <summary>
    ''' When this is True after the dragon is dead, Game runs HepporianMode once ZadX passes 10 on
    ''' the field, and then clears it.
    ''' </summary>
    Public HepTiming As Boolean
    ''' <summary>
    ''' The dragon's experience shown in battle, which grows by 150 for each round without an attack
    ''' and is capped at 65535.
    ''' </summary>
    Public DraExp As Integer
    ''' <summary>
    ''' Set only on a win, and Main uses it to choose Ending over an immediate End.
    ''' </summary>
    Public AllDone As Boolean

    Sub Main()

        ' ShowDialog blocks until the title closes, and TitleForm ends the program unless that
        ' close came from a click.
        TitleForm.ShowDialog()
        InitializeGame()
        MainForm.Show()
        ' Game returns only once Gaming is False, and in the code here only the win check clears
        ' it, which also sets AllDone.
        Game()

        ' Without a win, the music is closed and End stops the program at once, which skips the
        ' staff roll.
        If AllDone = False Then
            StopMidi()
            End
        End If

        Ending()

    End Sub

    Sub InitializeGame()

        ' Seeds Rnd from the system timer.
        Randomize()
        Gaming = True

        MainForm.BackgroundImage = MainForm.picMAP1.Image
        ' ZadX 4 falls inside Game's Case Is < 5, but that case only ends the game once Chapter is
        ' DragonKilled, so starting here does nothing.
        ZadX = 4
        ZadY = 0
        ZadVect = 0
        ZadWhere = SceneEnum.Village
        MusicLoop(SceneEnum.Village)
        ' StatusWindow replaces the whole status text, so this shows 0 gold, no item and 0
        ' experience.
        StatusWindow(0, "None", 0)
        DraExp = 65000

    End Sub

    Sub Game()

        ' DoEvents at the end of each pass lets input and timers change the state polled here, and
        ' any scene routine called here holds up the loop until its dialogue finishes.
        Do While Gaming = True

            If ZadWhere = SceneEnum.Village Then

                ' The triggers use exact equality, so ZadX must land precisely on 76, 168 or 200,
                ' and a step that jumps over one of these values never fires it.
                Select Case ZadX

                    ' Reaching the left edge ends the game only after the dragon is dead, and
                    ' before that a ZadX below 5 does nothing.
                    Case Is < 5
                        If Chapter = ChapterNum.DragonKilled Then
                            Gaming = False
                            AllDone = True
                        End If

                    Case 76
                        SonchoMode()

                    Case 168
                        TiffleMode()

                    Case 200
                        ChangeBattleField()

                End Select

            Else

                ' Leaving the field to the left returns to the village only while ZadY is between
                ' -9 and 9.
                If ZadX < 0 And Math.Abs(ZadY) < 10 Then
                    ChangeVillage()
                End If

                ' The dragon appears only while the scroll is held. LastDragonMode sets Chapter to
                ' DragonKilled, so ZadX staying at 100 afterwards never starts the battle again.
                If ZadX = 100 And Chapter = ChapterNum.MakimonoGet Then
                    LastDragonMode()
                End If

                ' HepTiming is cleared right after, so this encounter runs once for each time
                ' something else sets it True.
                If Chapter = ChapterNum.DragonKilled And HepTiming And ZadX > 10 Then
                    HepporianMode()
                    HepTiming = False
                End If

            End If

            Application.DoEvents()

        Loop

    End Sub

    ''' <summary>
    ''' Plays the chief's dialogue for the current Chapter and then restores the village view. In
    ''' BoukenStart it also pays 1700 gold and moves Chapter to KinkaGet, so later visits get only a
    ''' short line.
    ''' </summary>
    Sub SonchoMode()

        MainForm.picZaddle.Visible = False

        ' Moves the hero one ZadVect step past the trigger and clears ZadVect. For example, ZadX
        ' 76 with ZadVect 1 becomes 80, so Case 76 does not match again when Game resumes.
        ZadX += ZadVect * 4
        ZadVect = 0
        ZadWhere = SceneEnum.Soncho
        MusicLoop(SceneEnum.Soncho)

        MainForm.picBox.Image = MainForm.picSoncho.Image
        MainForm.picBox.Visible = True

        Select Case Chapter
            Case ChapterNum.BoukenStart
                Speak("ロドム村長", "勇者殿、よくぞ我がイダ・ケイミカ村へお越しくださった。" & vbNewLine & _
                    "若き勇者殿…、そうか、ザドル殿と申されるか。ザドル殿を見込んで、お願いがある。")
                Speak("ロドム村長", "実はこの村の東にある大きな草原には、古くから我が村民を脅かす竜が住み着いておる。")
                Speak("ロドム村長", "これまで幾人かがその竜に挑んだが、とてもかなう相手ではなかった。")
                Speak("ロドム村長", "ザドル殿、そなたの眼は輝いておる。わしにはわかる。ザドル殿であれば、きっと竜を見事しとめるであろうことが。")
                Speak("ロドム村長", "ザドル殿、少ないが、この老いぼれからの授け物じゃ。何かの足しになろう。")
                My.Computer.Audio.Play(IO.Path.Combine(My.Application.Info.DirectoryPath, "ZadFanf.wav"))
                StatusWindow(1700, "None", 0)
                Speak("", "ザドルは、金貨1700ゼップを受け取った。")
                Speak("ロドム村長", "頼みましたぞ。我が村を…救ってくだされ…。")
                Chapter = ChapterNum.KinkaGet
            Case ChapterNum.KinkaGet
                Speak("ロドム村長", "頼みましたぞ。我が村を…救ってくだされ…。")
            Case ChapterNum.MakimonoGet
                Speak("ロドム村長", "それは…竜の巻物！" & vbNewLine & _
                "その巻物を使いこなせる者は真の勇者と聞く。")
                Speak("ロドム村長", "今のザドル殿に使いこなせるじゃろうか…。" & vbNewLine & _
                    "いや、ザドル殿はわしが見込んだ若者。ぜひとも使いこなしてくだされ！")
            Case ChapterNum.DragonKilled
                Speak("ロドム村長", "ザドル殿、よくぞ村を救ってくださった。貴殿こそ、英雄の中の英雄じゃ。")
                Speak("ロドム村長", "竜はもはやこの世にはおらぬ。村民全員でこの幸せを祝うため、港の広場に宴の席を用意しましたじゃ。ザドル殿、共に喜びを分かちあいましょうぞ。")
        End Select

        MainForm.picZaddle.Visible = True
        ZadWhere = SceneEnum.Village
        MusicLoop(SceneEnum.Village)
        MainForm.picBox.Visible = False
        MainForm.Focus()

    End Sub

    Sub TiffleMode()

        MainForm.picZaddle.Visible = False

        ' Steps past the trigger in the same way as SonchoMode, so ZadX 168 with ZadVect -1
        ' becomes 164.
        ZadX += ZadVect * 4
        ZadVect = 0
        ZadWhere = SceneEnum.Tiffle
        MusicLoop(SceneEnum.Tiffle)

        MainForm.picBox.Image = MainForm.picTiffle.Image
        MainForm.picBox.Visible = True

        ' There is no BoukenStart case, so a visit before the chief shows the picture and returns
        ' at once, with no dialogue and no change to Chapter.
        Select Case Chapter
            Case ChapterNum.KinkaGet
                Speak("チフル", "あら、あなた、この辺では見ない顔ね。" & vbNewLine & _
                "私、魔法屋のチフル。この村では唯一の魔法屋を営んでいるのよ。")
                Speak("チフル", "え～っ、驚き！あなた、あの竜を倒しに行くの？")
                Speak("チフル", "それなら、竜の巻物を装備したほうがいいわ。この巻物は、強力な武器になるの。")
                Speak("チフル", "でも、この巻物を使いこなせる人は、この世にそう多くないと聞くわ。限られた勇者だけが、この巻物の力を活かせるの。")
                Speak("チフル", "あ、そうそう。この巻物、めったに手に入らない墨で書かれてるから、少し値が張るの。" & vbNewLine & _
                        "だけど今日は大サービス！1700ゼップで譲ってあげるわ。")
                My.Computer.Audio.Play(IO.Path.Combine(My.Application.Info.DirectoryPath, "ZadFanf.wav"))
                ' Gold is passed as 0 because the 1700 from the chief is all spent here, and
                ' StatusWindow takes totals rather than changes.
                StatusWindow(0, "Dragon Scroll", 0)
                Speak("", "ザドルは、金貨1700ゼップを渡し、竜の巻物を手に入れた。")
                Speak("チフル", "じゃぁ、がんばってね。また、会えるといいわね。")
                Chapter = ChapterNum.MakimonoGet
            Case ChapterNum.MakimonoGet
                Speak("チフル", "あら？どうしたの？まだ竜は倒してないんでしょ？もう疲れちゃった？" & vbNewLine & _
                    "でもあいにく、回復の魔法は売り切れてるのよ。")
                Speak("チフル", "じゃぁ、がんばってね。また、会えるといいわね。")
            Case ChapterNum.DragonKilled
                Speak("チフル", "竜を倒したんですって！？すごいじゃない！")
                Speak("チフル", "まぁ、私はさいしょから、見込みがあると思ってたけどね。")
        End Select

        MainForm.picZaddle.Visible = True
        ZadWhere = SceneEnum.Village
        MusicLoop(SceneEnum.Village)
        MainForm.picBox.Visible = False
        MainForm.Focus()

    End Sub

    ''' <summary>
    ''' AttackStatus is not set here, so the loop ends only when something sets it True during
    ''' BatSpeak's DoEvents wait, or when the main window closes.
    ''' </summary>
    Sub LastDragonMode()

        MainForm.picZaddle.Visible = False

        ZadVect = 0
        ZadWhere = SceneEnum.DragonBattle
        MusicLoop(SceneEnum.DragonBattle)

        MainForm.picBox.Image = MainForm.picDragost.Image
        MainForm.picBox.Visible = True
        Speak("", "ザドルの前に竜が立ちはだかった。" & vbNewLine & _
        "これが村長から聞く、村民を脅かせ続けた竜だ！")

        'DO-LOOP START
        Do
            ' Each round shows the three battle buttons and hides Next. BatSpeak leaves button
            ' visibility alone, so these are the controls on screen while it waits.
            MainForm.btnNext.Visible = False
            MainForm.btnBougyo.Visible = True
            MainForm.btnKougeki.Visible = True
            MainForm.btnMahou.Visible = True

            BatSpeak("ドラゴスト", "Status" & vbNewLine & _
            "Experience : " & DraExp & vbNewLine & _
            "ザドルの攻撃")

            ' A wait that ends without AttackStatus set counts as a lost round in which the dragon
            ' charges. Starting from 65000, the fourth such round gives 65600, which is clamped to
            ' 65535.
            If AttackStatus = False Then
                MainForm.btnNext.Visible = True
                MainForm.btnBougyo.Visible = False
                MainForm.btnKougeki.Visible = False
                MainForm.btnMahou.Visible = False

                DraExp += 150

                If DraExp > 65535 Then
                    DraExp = 65535
                End If

                BatSpeak("ドラゴスト", "ドラゴストは力をためている。")

            End If

        Loop Until AttackStatus = True Or Gaming = False
        'DO-LOOP FINISH

        MainForm.btnBougyo.Visible = False
        MainForm.btnKougeki.Visible = False
        MainForm.btnMahou.Visible = False

        Speak("", "ザドルは「竜の巻物」にある呪文を唱えた！")
        MusicLoop(SceneEnum.Field)
        MainForm.picBox.Visible = False
        ' After the win, the status shows 65535 gold and 65535 experience and replaces everything
        ' shown before.
        StatusWindow(65535, "None", 65535)
        MainForm.picZaddle.Visible = True

        ' エンディング開始
        StopMidi()
        ' PlayMidi plays DragonDest.mid once and leaves MidiName unchanged, so MidiName still
        ' holds the field tune that MusicLoop set just above.
        PlayMidi("DragonDest.mid")
        Speak("", "見事、ザドルは竜を倒し、村民を救った！")

        MainForm.btnNext.Visible = False

        ' The hero is back on the field, and Chapter DragonKilled now enables both the left-edge
        ' win in the village and the HepporianMode check in Game.
        ZadWhere = SceneEnum.Field
        ZadY = 0
        Chapter = ChapterNum.DragonKilled
        MainForm.Focus()

    End Sub

    ''' <summary>
    ''' A scripted encounter that needs only Next: it shows the picture, waits through two BatSpeak
    ''' messages and returns to the field, without changing the music or Chapter.
    ''' </summary>
    Sub HepporianMode()

        MainForm.picZaddle.Visible = False
        ZadVect = 0
        ZadY = 0
        ZadWhere = SceneEnum.DragonBattle

        MainForm.picBox.Image = MainForm.picHeppo.Image
        MainForm.picBox.Visible = True

        ' Next must be made visible here because BatSpeak leaves the buttons as they are.
        MainForm.btnNext.Visible = True
        BatSpeak("ヘッポリアン", "Status" & vbNewLine & _
            "Experience : 1")
        BatSpeak("ヘッポリアン", "ヘッポリアンは、ザドルのあまりの強そうな勇姿に恐れをなして逃げ出した。")
        MainForm.picBox.Visible = False

        MainForm.picZaddle.Visible = True
        MainForm.btnNext.Visible = False
        ZadWhere = SceneEnum.Field
        MainForm.Focus()

    End Sub

    ''' <summary>
    ''' In the village the sprite follows ZadX with an offset of 110, so ZadX 76 puts it at Left
    ''' 186, and everywhere else it is pinned at 150.
    ''' </summary>
    Sub ZadDraw()
        If ZadWhere = SceneEnum.Village Then
            MainForm.picZaddle.Left = ZadX + 110
        Else
            MainForm.picZaddle.Left = 150
        End If
    End Sub

    ''' <summary>
    ''' Scene takes SceneEnum values, and any other value keeps the previous MidiName. StopMidi must
    ''' come first because PlayLoopMidi only opens a file when nothing is playing; without it the
    ''' old tune would continue.
    ''' </summary>
    Sub MusicLoop(ByVal Scene As Integer)
        ' 音楽を繰り返し演奏する

        Select Case Scene
            Case SceneEnum.Village
                MidiName = "ZaddleMarch.mid"
            Case SceneEnum.Soncho
                MidiName = "soncho.mid"
            Case SceneEnum.Tiffle
                MidiName = "Tiffle.mid"
            Case SceneEnum.Field
                MidiName = "syounouANC.mid"
            Case SceneEnum.DragonBattle
                MidiName = "LastDragon.mid"
        End Select

        StopMidi()
        PlayLoopMidi()
        MainForm.MidiTimer.Enabled = True
    End Sub

    ''' <summary>
    ''' Enters the field at ZadX 4, just right of the ZadX &lt; 0 exit, and sets MainForm.Timer1 to
    ''' 300 ms and the background to picMAP2.
    ''' </summary>
    Sub ChangeBattleField()
        MainForm.Timer1.Interval = 300
        ZadX = 4
        ZadY = 0
        ZadVect = 0
        ZadWhere = SceneEnum.Field
        MusicLoop(SceneEnum.Field)
        MainForm.BackgroundImage = MainForm.picMAP2.Image
    End Sub

    Sub ChangeVillage()
        MainForm.Timer1.Interval = 500
        ' ZadX 196 places the hero just left of the Case 200 field entrance, so arriving here does
        ' not send the hero straight back out.
        ZadX = 196
        ZadY = 0
        ZadVect = 0
        ZadWhere = SceneEnum.Village
        MusicLoop(SceneEnum.Village)
        MainForm.BackgroundImage = MainForm.picMAP1.Image
    End Sub

    ''' <summary>
    ''' Blocks by pumping events until NextStep becomes True or the main window closes (Gaming
    ''' False). An empty Speaker clears the speaker label.
    ''' </summary>
    Sub Speak(ByVal Speaker As String, ByVal Message As String)

        If Speaker = "" Then
            MainForm.Label2.Text = ""
        Else
            MainForm.Label2.Text = "【" & Speaker & "】"
        End If

        MainForm.Label1.Text = Message
        MainForm.btnNext.Visible = True
        ' Cleared before waiting so that a True left over from an earlier click does not end this
        ' message at once.
        NextStep = False

        Do While NextStep = False And Gaming = True
            Application.DoEvents()
        Loop

        MainForm.btnNext.Visible = False

        MainForm.Label2.Text = ""
        MainForm.Label1.Text = ""

    End Sub

    ''' <summary>
    ''' Waits in the same way as Speak, but frames the speaker in 《《》》 and leaves btnNext visibility
    ''' to the caller, which lets LastDragonMode wait while only the battle buttons show.
    ''' </summary>
    Sub BatSpeak(ByVal Speaker As String, ByVal Message As String)
        If Speaker = "" Then
            MainForm.Label2.Text = ""
        Else
            MainForm.Label2.Text = "《《" & Speaker & "》》"
        End If

        MainForm.Label1.Text = Message
        NextStep = False

        Do While NextStep = False And Gaming = True
            Application.DoEvents()
        Loop

        MainForm.Label2.Text = ""
        MainForm.Label1.Text = ""
    End Sub

    Sub Ending()
        Dim Count As Integer

        ' 音楽停止
        StopMidi()
        MainForm.Close()
        ' エンディング画面表示
        ' 音楽開始
        EndingRoll.Timer1.Enabled = True
        EndingRoll.Timer1.Interval = 85
        PlayMidi("AfterDragost.mid")
        EndingRoll.Show()
        ' Waits until Label1 has scrolled above -360 pixels, or until the staff roll is closed.
        Do While EndingRoll.Label1.Top > -360 And EndingRoll.Visible
            Application.DoEvents()
        Loop

        EndingRoll.Timer1.Enabled = False

        ' Holds the last frame for about 2.5 s (25 × 100 ms) while still pumping events.
        For Count = 1 To 25
            System.Threading.Thread.Sleep(100)
            Application.DoEvents()
        Next

        ' Fades out over about 1 s, because dividing by 1.2 twenty times leaves 1/1.2^20, about
        ' 0.026 of the starting opacity.
        For Count = 1 To 20
            System.Threading.Thread.Sleep(50)
            EndingRoll.Opacity = EndingRoll.Opacity / 1.2
            Application.DoEvents()
        Next

    End Sub

    ''' <summary>
    ''' Rebuilds Label3 from scratch on each call. For example, (1700, "None", 0) gives Gold :
    ''' 1700Zp, Item : None and Experience : 0 on separate lines.
    ''' </summary>
    Sub StatusWindow(ByVal G As Integer, ByVal I As String, ByVal E As Integer)
        ' G= のこったゴールド
        ' I= アイテム
        ' E= 経験値
        MainForm.Label3.Text = "Status" & vbNewLine & "Gold : " & G & "Zp" & vbNewLine & "Item : " & I & vbNewLine & _
        "Experience : " & E
    End Sub


End Module
