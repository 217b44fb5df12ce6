''' <summary>
''' Turns arrow-key input and timer ticks into the character's movement and walking animation, and
''' turns button clicks into flags. The key handlers write direction values that Timer1_Tick reads
''' on each tick to move the position and pick a frame before calling ZadDraw. The buttons only set
''' NextStep and AttackStatus. MidiTimer repeats PlayLoopMidi, closing the form clears Gaming, and
''' disposing it stops the music.
''' </summary>
Public Class MainForm

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' Movement and animation run only in the Village and Field scenes, so the sprite stays
        ' still in any other scene.
        If Not (ZadWhere = SceneEnum.Village Or ZadWhere = SceneEnum.Field) Then Exit Sub

        ' The frame flag flips on every tick, so the two walking frames for each direction
        ' alternate. When ZadVect is 0, the current image is kept.
        ZadAnime = Not ZadAnime

        If ZadVect <> 0 Then
            If ZadAnime Then
                If ZadVect > 0 Then
                    picZaddle.Image = picZad1.Image
                Else
                    picZaddle.Image = picZad3.Image
                End If
            Else
                If ZadVect > 0 Then
                    picZaddle.Image = picZad2.Image
                Else
                    picZaddle.Image = picZad4.Image
                End If

            End If
        End If

        ' The horizontal step is 4 pixels per tick: a ZadVect of -1 changes X by -4.
        ZadX += ZadVect * 4

        ' Vertical movement applies only in the Field.
        If ZadWhere = SceneEnum.Field Then
            ZadY += ZadVectY
        End If
        ' While the character moves on either axis, each tick has about a 7% chance of setting
        ' HepTiming. Every other tick resets it to False.
        If (ZadVect <> 0 Or ZadVectY <> 0) And Rnd(1) < 0.07 Then
            HepTiming = True
        Else
            HepTiming = False
        End If
        ZadDraw()

    End Sub

    Private Sub MainForm_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        StopMidi()
    End Sub

    Private Sub MainForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Gaming = False

    End Sub

    Private Sub MainForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Key presses are ignored in the Soncho scene.
        If ZadWhere = SceneEnum.Soncho Then Exit Sub

        Select Case e.KeyCode
            Case Keys.Right
                ZadVect = 1
            Case Keys.Left
                ZadVect = -1
                ' In the Village, pressing Left first raises X to at least 4.
                If ZadWhere = SceneEnum.Village Then
                    If ZadX <= 4 Then
                        ZadX = 4
                    End If
                End If
            Case Keys.Up
                ZadVectY = -1
            Case Keys.Down
                ZadVectY = 1
        End Select

    End Sub

    Private Sub MainForm_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If ZadWhere = SceneEnum.Soncho Then Exit Sub
        ' Releasing any key stops both axes, even if another arrow key is still held.
        ZadVect = 0
        ZadVectY = 0

    End Sub

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        picBox.Left = 8
        picBox.Top = 24

    End Sub

    Private Sub MidiTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MidiTimer.Tick
        PlayLoopMidi()
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        NextStep = True
    End Sub

    ''' <summary>
    ''' Both Kougeki and Bougyo clear AttackStatus, and only Mahou sets it.
    ''' </summary>
    Private Sub btnKougeki_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKougeki.Click, btnBougyo.Click
        AttackStatus = False
        NextStep = True

    End Sub

    Private Sub btnMahou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMahou.Click
        AttackStatus = True
        NextStep = True

    End Sub

End Class
