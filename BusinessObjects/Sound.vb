''' <summary>
''' A wave file the screens play as scan feedback (for example \Windows\decode.wav).
''' </summary>
Public Class Sound

    Private mszFileName As String = ""

    Public Sub New(ByVal szFileName As String)
        mszFileName = szFileName
    End Sub

    ''' <summary>
    ''' Plays the file without waiting for it to end. A missing file or sound device plays nothing.
    ''' </summary>
    Public Sub Play()
        Try
            If Not IO.File.Exists(mszFileName) Then Exit Sub
            Using objPlayer As New Media.SoundPlayer(mszFileName)
                objPlayer.Play()
            End Using
        Catch ex As Exception
        End Try
    End Sub

End Class
