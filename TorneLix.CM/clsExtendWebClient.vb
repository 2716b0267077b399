''' <summary>
''' WebClient that aborts the request when no progress arrives within pintTimeOut milliseconds.
''' </summary>
Public Class clsExtendWebClient

    Inherits System.Net.WebClient

    '追加部分
    Private ReadOnly _ptimerTimeout As Timers.Timer
    Private ReadOnly Property ptimerTimeout() As Timers.Timer
        Get
            Return _ptimerTimeout
        End Get
    End Property

    Private _pHttpWebRequest As Net.HttpWebRequest
    Private Property pHttpWebRequest() As Net.HttpWebRequest
        Get
            Return _pHttpWebRequest
        End Get
        Set(ByVal Value As Net.HttpWebRequest)
            _pHttpWebRequest = Value
        End Set
    End Property

    Private _pintTimeOut As Integer
    Public Property pintTimeOut() As Integer
        Get
            Return _pintTimeOut
        End Get
        Set(ByVal Value As Integer)
            _pintTimeOut = Value
            ' Timers.Timer takes milliseconds and throws if the value is zero or negative, so set
            ' a positive value before downloading.
            ptimerTimeout.Interval = Value
        End Set
    End Property

    Private _pblnIsTimeout As Boolean
    Public Property pblnIsTimeout() As Boolean
        Get
            Return _pblnIsTimeout
        End Get
        Set(ByVal Value As Boolean)
            _pblnIsTimeout = Value
        End Set
    End Property
    ''' <summary>
    ''' Constructor
    ''' </summary>	
    ''' <remarks></remarks>	
    Public Sub New()

        'create timer
        _ptimerTimeout = New Timers.Timer
        'set the hander while time over
        AddHandler ptimerTimeout.Elapsed, AddressOf Me.doTimeout

        'set the Instance of this
        clsExtendWebClient.pclsExtendWebClient = Me

    End Sub
    ''' <summary>
    ''' set public Object
    ''' </summary>	
    ''' <remarks></remarks>	
    Private Shared pclsExtendWebClient As clsExtendWebClient
    ''' <summary>
    ''' Reset time calcualation after every action
    ''' </summary>	
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>	
    Private Sub clsExtendWebClient_DownloadProgressChanged(ByVal sender As Object, ByVal e As Net.DownloadProgressChangedEventArgs) Handles Me.DownloadProgressChanged
        ' Stopping and starting restarts the countdown, so the timeout measures idle time between
        ' progress events, not total download time.
        Me.ptimerTimeout.Stop()
        Me.ptimerTimeout.Start()
    End Sub
    ''' <summary>
    ''' Stop timer while complete downloading data
    ''' </summary>	
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>	
    Private Sub clsExtendWebClient_DownloadDataCompleted(ByVal sender As Object, ByVal e As System.Net.DownloadDataCompletedEventArgs) Handles Me.DownloadDataCompleted
        ' Stops the timer so it cannot fire once the data has arrived.
        Me.ptimerTimeout.Stop()
    End Sub
    ''' <summary>
    ''' Start download async
    ''' </summary>	
    ''' <param name="uri"></param>
    ''' <remarks></remarks>	
    Public Overloads Sub DownloadDataAsync(ByVal uri As Uri)
        ' The timer starts before the request so a server that never answers also times out.
        Me.ptimerTimeout.Start()
        MyBase.DownloadDataAsync(uri)
    End Sub
    ''' <summary>
    ''' Cancel async downloading data
    ''' </summary>	
    ''' <remarks></remarks>	
    Public Overloads Sub CancelAsync()
        ' The timer is stopped first so a user cancel is not also flagged as a timeout.
        ptimerTimeout.Stop()
        MyBase.CancelAsync()
    End Sub
    ''' <summary>
    ''' Do when time over
    ''' </summary>	
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>	
    Private Sub doTimeout(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs)
        'stop timer
        Me.ptimerTimeout.Stop()

        'call abort
        If Me.IsBusy Then
            ' Set before Abort so the completion that follows can be told apart from a user
            ' cancel.
            Me.pblnIsTimeout = True
            Me.pHttpWebRequest.Abort()
        End If
    End Sub
    ''' <summary>
    ''' get object to download data
    ''' </summary>	
    ''' <param name="address"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>	
    Protected Overrides Function GetWebRequest(ByVal address As System.Uri) As System.Net.WebRequest
        ' Kept so doTimeout can abort it; the cast throws for an address that does not yield an
        ' HttpWebRequest.
        Me.pHttpWebRequest = CType(MyBase.GetWebRequest(address), Net.HttpWebRequest)
        Return pHttpWebRequest
    End Function

End Class
