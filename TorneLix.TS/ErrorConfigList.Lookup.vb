''' <summary>
''' エラー設定リスト
''' </summary>
Partial Public Class ErrorConfigList

    ''' <summary>
    ''' 埋め込みリソース ErrorConfigList.txt から読んだ設定（初回に一度だけ読む）。
    ''' 1行1件：キー、送信可否(0/1)、エラー内容、エラー情報、エラー情報一覧、対処方法（タブ区切り）
    ''' </summary>
    Private Shared _configLines As List(Of String())
    ''' <summary>
    ''' Guards the one-time load of _configLines, so concurrent constructors never read the resource
    ''' twice.
    ''' </summary>
    Private Shared ReadOnly _lock As New Object

    ''' <summary>
    ''' Each construction reads the embedded resource only if no earlier instance has done so, then
    ''' builds fresh ErrorConfig objects for this instance from the cached tab-split lines.
    ''' </summary>
    Public Sub New()
        SyncLock _lock
            If _configLines Is Nothing Then
                Dim lines As New List(Of String())
                Dim asm As System.Reflection.Assembly = GetType(ErrorConfigList).Assembly
                Using reader As New System.IO.StreamReader(asm.GetManifestResourceStream("ErrorConfigList.txt"), System.Text.Encoding.UTF8)
                    Do While reader.Peek() >= 0
                        Dim line As String = reader.ReadLine()
                        ' Blank lines are skipped; every other line must split into at least six
                        ' tab fields, because indexes 0 to 5 are read below.
                        If line.Length > 0 Then lines.Add(line.Split(ControlChars.Tab))
                    Loop
                End Using
                ' Published only after the whole resource is read, so the unlocked loop below sees
                ' a complete list.
                _configLines = lines
            End If
        End SyncLock
        _EAErrorConfigList = New List(Of ErrorConfig)
        For Each f As String() In _configLines
            ' ErrorCode is the key up to its first underscore, so key TS056_01 gives TS056;
            ' SoshinKa is True only when field 1 is exactly "1".
            Dim config As New ErrorConfig With {.ErrorCodeKey = f(0), .ErrorCode = f(0).Split("_"c)(0), .SoshinKa = (f(1) = "1"),
                .ErrorMessage = f(2), .ErrorInfo = f(3), .ErrorListInfo = f(4), .SupportInfo = f(5)}
            ' Stores the config in the public field whose name equals the key, which is how
            ' members such as TS051 and TS058_02 get their values.
            GetType(ErrorConfigList).GetField(f(0)).SetValue(Me, config)
            ' Only EA-prefixed keys are searchable through GetErrorConfig(String).
            If f(0).StartsWith("EA") Then _EAErrorConfigList.Add(config)
        Next
    End Sub

    ''' <summary>
    ''' EAエラー設定リスト
    ''' </summary>
    Public Property EAErrorConfigList As List(Of ErrorConfig)
        Get
            Return _EAErrorConfigList
        End Get
        Set(value As List(Of ErrorConfig))
            _EAErrorConfigList = value
        End Set
    End Property

    ''' <summary>
    ''' キー指定でエラー設定を取得します
    ''' </summary>
    ''' <param name="errorConfig">キー指定要素として設定されたErrorConfig</param>
    ''' <returns>エラー設定</returns>
    Public Function GetErrorConfig(errorConfig As ErrorConfig) As ErrorConfig
        Return errorConfig.ShallowCopy()
    End Function

    ''' <summary>
    ''' キー指定でエラー設定を取得します
    ''' </summary>
    ''' <param name="errorCode">エラーコード</param>
    ''' <returns>エラー設定</returns>
    Public Function GetErrorConfig(errorCode As String) As ErrorConfig
        Dim foundConfig As ErrorConfig
        ' An exact key match is tried first, then the first EA entry in file order whose ErrorCode
        ' equals the given code.
        foundConfig = EAErrorConfigList.Find(Function(e As ErrorConfig)
                                                 Return e.ErrorCodeKey = errorCode
                                             End Function)
        If foundConfig Is Nothing Then
            foundConfig = EAErrorConfigList.Find(Function(e As ErrorConfig)
                                                     Return e.ErrorCode = errorCode
                                                 End Function)
        End If

        Return foundConfig.ShallowCopy()
    End Function
End Class
