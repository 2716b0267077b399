''' <summary>
''' データ操作の共通処理
''' </summary>
Public Class clsDataCommon

    ''' <summary>
    ''' ユーザIDに紐づくトランザクションデータ（お知らせ、お知らせ画面管理、お知らせ認証、新着お知らせ、ログイン管理）を削除します。
    ''' </summary>
    ''' <param name="userId">ユーザID</param>
    Public Shared Sub deleteTransactionDataByUserId(ByVal userId As String)
        ' A null or empty ID returns before any table is touched, so nothing is deleted.
        If String.IsNullOrEmpty(userId) Then
            Return
        End If

        Call New dstTransactionTableAdapters.clsT02OshiraseTableAdapter().DeleteByUserId(userId)
        Call New dstTransactionTableAdapters.clsT02InfoTableAdapter().DeleteByUserId(userId)
        ' The user ID is passed as the key here.
        Call New dstTransactionTableAdapters.clsT03OshiraseTableAdapter().DeleteByKey(userId)
        Call New dstTransactionTableAdapters.clsT05TableAdapter().DeleteByUserId(userId)

        'お知らせ認証情報から該当ユーザの行を削除する
        Dim authAdapter As New dstTransactionTableAdapters.clsT02AuthTableAdapter
        Dim auth As New dstTransaction
        If authAdapter.Fill(auth.T02Auth) > 0 Then
            ' The whole auth table is loaded and filtered in memory; doubling single quotes keeps
            ' an ID containing an apostrophe inside one filter literal.
            For Each row As dstTransaction.T02AuthRow In auth.T02Auth.Select(auth.T02Auth.UserIdColumn.ColumnName & " = '" & userId.Replace("'", "''") & "'")
                row.Delete()
            Next
            ' Update is sent only when some row was marked deleted.
            If auth.T02Auth.GetChanges() IsNot Nothing Then
                authAdapter.Update(auth.T02Auth)
            End If
        End If
    End Sub

End Class
