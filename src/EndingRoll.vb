''' <summary>
''' Scrolls the staff roll upward, moving Label1 three pixels per timer tick.
''' </summary>
Public Class EndingRoll

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' スタッフロールを上へ送る
        Label1.Top -= 3
    End Sub

End Class
