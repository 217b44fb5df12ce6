''' <summary>
''' Title screen shown modally by Main that plays the theme while open. A click closes it and lets
''' the game start, while any other close ends the program.
''' </summary>
Public Class TitleForm

    Private CloseResponce As Boolean

    Private Sub TitleForm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Click
        CloseResponce = False
        StopMidi()
        Close()
    End Sub

    Private Sub TitleForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        If CloseResponce Then
            End
        End If
    End Sub

    Private Sub TitleForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CloseResponce = True
        PlayMidi("ZaddleTheme.mid")
    End Sub
End Class
