''' <summary>
''' Holds login credentials and a session timer. IsSessionTimeOut is True only once more than
''' TimeOutValue milliseconds have passed since the last StartSession; before the first StartSession
''' the elapsed time is 0, so it returns False.
''' </summary>
Public Class clsSessionData


    Public Property UserId As String
    Public Property Password As String
    Public Property TimeOutValue As Long = clsConstNetwork.GCintSessionTimeOutValue

    Private stopWatchForSession As New System.Diagnostics.Stopwatch


    Public Sub StartSession()

        stopWatchForSession.Reset()
        stopWatchForSession.Start()

    End Sub

    Public Function IsSessionTimeOut() As Boolean

        Return (stopWatchForSession.ElapsedMilliseconds > TimeOutValue)

    End Function


End Class
