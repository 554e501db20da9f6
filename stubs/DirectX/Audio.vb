' Stands in for Microsoft.DirectX.AudioVideoPlayback.Audio (Managed DirectX), which is Windows
' only. It plays no sound: Duration comes from the wave file (read with NAudio's WaveFileReader),
' Play, Pause and Stop keep the state, and CurrentPosition runs on the clock while playing.
Imports NAudio.Wave

Namespace Global.Microsoft.DirectX.AudioVideoPlayback

    Friend Class Audio

        Private ReadOnly mDuration As Double
        Private ReadOnly mClock As New Stopwatch()
        Private mStartPosition As Double
        Private mPlaying As Boolean
        Private mPaused As Boolean

        Public Sub New(ByVal fileName As String)
            Using reader As New WaveFileReader(fileName)
                mDuration = reader.TotalTime.TotalSeconds
            End Using
        End Sub

        ' Seconds.
        Public ReadOnly Property Duration() As Double
            Get
                Return mDuration
            End Get
        End Property

        ' Seconds from the start, at most Duration.
        Public Property CurrentPosition() As Double
            Get
                Return Math.Min(mStartPosition + mClock.Elapsed.TotalSeconds, mDuration)
            End Get
            Set(ByVal value As Double)
                mStartPosition = value
                If mClock.IsRunning Then
                    mClock.Restart()
                Else
                    mClock.Reset()
                End If
            End Set
        End Property

        Public ReadOnly Property Playing() As Boolean
            Get
                Return mPlaying
            End Get
        End Property

        Public ReadOnly Property Paused() As Boolean
            Get
                Return mPaused
            End Get
        End Property

        Public ReadOnly Property Stopped() As Boolean
            Get
                Return Not mPlaying And Not mPaused
            End Get
        End Property

        Public Sub Play()
            mClock.Start()
            mPlaying = True
            mPaused = False
        End Sub

        Public Sub Pause()
            mClock.Stop()
            mPlaying = False
            mPaused = True
        End Sub

        ' Stopping goes back to the start of the file.
        Public Sub [Stop]()
            mClock.Reset()
            mStartPosition = 0
            mPlaying = False
            mPaused = False
        End Sub

        ' The stand-in holds no file or device, so there is nothing more to release than Stop does.
        Public Sub Dispose()
            [Stop]()
        End Sub

    End Class

End Namespace
