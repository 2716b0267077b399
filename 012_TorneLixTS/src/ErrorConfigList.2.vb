''' <summary>
''' エラー設定リスト
''' </summary>
Partial Public Class ErrorConfigList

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
        ' Returns the argument's ShallowCopy; EAErrorConfigList is not consulted.
        Return errorConfig.ShallowCopy()
    End Function

    ''' <summary>
    ''' キー指定でエラー設定を取得します
    ''' </summary>
    ''' <param name="errorCode">エラーコード</param>
    ''' <returns>エラー設定</returns>
    Public Function GetErrorConfig(errorCode As String) As ErrorConfig
        Dim foundConfig As ErrorConfig
        ' ErrorCodeKey matches take precedence; ErrorCode is tried only when no key matches.
        foundConfig = EAErrorConfigList.Find(Function(e As ErrorConfig)
                                                 Return e.ErrorCodeKey = errorCode
                                             End Function)
        If foundConfig Is Nothing Then
            foundConfig = EAErrorConfigList.Find(Function(e As ErrorConfig)
                                                     Return e.ErrorCode = errorCode
                                                 End Function)
        End If

        ' Find yields Nothing when neither field matches, so the code passed must exist in the
        ' list.
        Return foundConfig.ShallowCopy()
    End Function
End Class
