''' <summary>
''' Wraps the Windows MCI string interface so that one MIDI file at a time plays under the alias
''' Midi. PlayMidi and PlayMidiPath close that alias and reopen it on a new file, and StopMidi
''' closes it. GetMidiMode reports whether it is playing, which PlayLoopMidi uses to restart
''' MidiName after it ends. NoMidiMode silences every play routine.
''' </summary>
Module MyMidi

    Public MidiName As String
    Public NoMidiMode As Boolean

    Private Declare Auto Function mciSendString Lib "winmm.dll" Alias "mciSendString" (ByVal command As String, ByVal buffer As String, ByVal bufferSize As Integer, ByVal hwndCallback As IntPtr) As Integer

    Function GetMidiLocate() As Integer
        ' MIDIの再生位置を返す
        Dim lpszStatus As String = Space$(256)
        Dim uLength As Integer = 512
        Dim hwndCallback As Integer
        Dim retValue As Integer
        hwndCallback = 0
        retValue = mciSendString("Status Midi position", lpszStatus, uLength, _
        hwndCallback)
        ' Val takes the number at the start of the reply, so the padding after it is ignored.
        Return Val(lpszStatus)
    End Function

    Function GetMidiMode()
        ' 再生中かどうかをかえしマス
        Dim lpszStatus As String = Space$(256)
        Dim uLength As Integer = 512
        Dim hwndCallback As Integer
        Dim retValue As Integer
        hwndCallback = 0

        retValue = mciSendString("Status Midi mode", lpszStatus, uLength, _
        hwndCallback)
        ' Only the first letter of the mode reply is checked, so any reply starting with P gives
        ' True. The result comes back as an Object holding a Boolean.
        If UCase(Left$(lpszStatus, 1)) = "P" Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Reopens MidiName only after playback has stopped, so calling this repeatedly loops the tune
    ''' without cutting it short.
    ''' </summary>
    Sub PlayLoopMidi()

        If NoMidiMode = True Then
            Exit Sub
        End If

        ' 再生中でない場合
        If Not GetMidiMode() Then
            PlayMidi(MidiName)
        End If

    End Sub

    Sub StopMidi()

        Dim ulengt As Integer
        Dim retVal As Integer
        Dim szstr As String
        Dim hwndcall As Integer

        szstr = Space$(256)
        ulengt = 1
        hwndcall = 0
        ' Closing frees the alias for the next open, and when nothing is open the call fails and
        ' its result is ignored.
        retVal = mciSendString("close Midi", szstr, ulengt, hwndcall)

    End Sub

    Sub PlayMidiPath(ByRef MF As String)
        ' MFで指定されたファイル名のMIDIを、フォルダ指定有りで再生する

        Dim ulengt As Integer
        Dim szstr As String
        Dim retVal As Integer
        Dim hwndcall As Integer
        Dim MidiF As String

        szstr = Space$(256)

        If NoMidiMode = True Then
            Exit Sub
        End If

        ulengt = 512
        hwndcall = 0
        ' The quotes keep a path with spaces together as one argument of the MCI command.
        MidiF = """" & MF & """"
        ' 前の演奏を停止
        StopMidi()
        ' MIDIを演奏
        retVal = mciSendString("open " & MidiF & " type sequencer alias Midi", szstr, ulengt, hwndcall)
        retVal = mciSendString("play Midi", szstr, ulengt, hwndcall)

    End Sub

    Sub PlayMidi(ByRef MF As String)
        ' MFで指定されたファイル名のMIDIを、デフォルトのフォルダから再生する

        Dim ulengt As Integer
        Dim szstr As String
        Dim retVal As Integer
        Dim hwndcall As Integer
        Dim MidiF As String

        szstr = Space$(256)

        If NoMidiMode = True Then
            Exit Sub
        End If

        ulengt = 512
        hwndcall = 0
        ' The tunes lie in the executable's folder, whatever the working directory is.
        MidiF = """" & My.Application.Info.DirectoryPath & "\" & MF & """"
        ' 前の演奏を停止
        StopMidi()
        ' MIDIを演奏
        retVal = mciSendString("open " & MidiF & " type sequencer alias Midi", szstr, ulengt, hwndcall)
        retVal = mciSendString("play Midi", szstr, ulengt, hwndcall)

    End Sub
End Module
