''' <summary>
''' IOの資産に関するクラス
''' </summary>
''' <remarks></remarks>
Public Class clsIoShisanRelational
    Inherits clsIoBase

    ''' <summary>
    ''' UpdateByShisanKubun assigns both instances the caller's folder on each call.
    ''' </summary>
    Private pclsIoShisan As clsIoShisan
    Private pclsIoTmpShisan As clsIoShisan
    ''' <summary>
    ''' 資産に関するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        pclsIoShisan = New clsIoShisan
        pclsIoTmpShisan = New clsIoShisan(True)
    End Sub


    ''' <summary>
    ''' ファイル更新
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub UpdateByShisanKubun(ByVal folderPath As String, ByVal shisanKubun As String,
                                   ByVal strShisanFileName As String, Optional shichosonBangou As String = Nothing,
                                   Optional ByVal shisanFileData() As Byte = Nothing)

        Dim renamed As Boolean = False
        Dim restoreFailed As Boolean = False
        ' ファイル名
        Dim shisanFileName As String
        Dim shisanPath As String
        Dim tmpShisanPath As String

        shisanFileName = strShisanFileName
        ' Both names come from patterns the constructors built with an empty folder, so they hold
        ' only file names. Rename and Update join them with the folderPath assigned just below.
        shisanPath = String.Format(pclsIoShisan.filePath, shisanFileName)
        tmpShisanPath = String.Format(pclsIoTmpShisan.filePath, shisanFileName)
        pclsIoShisan.folderPath = folderPath
        pclsIoTmpShisan.folderPath = folderPath

        ' The Finally deletes the temp copy on success and failure alike, unless restoring it failed,
        ' so after a successful write the old version is gone.
        Try

            ' ファイル名の変更
            If shisanFileData IsNot Nothing Then
                Try
                    ' Moving the current file aside keeps a copy to put back if the write fails.
                    pclsIoShisan.Rename(shisanPath, tmpShisanPath)
                    renamed = True

                Catch ex As Exception
                    ' When ignoreNotFound returns, the write goes ahead with no backup, so a later
                    ' failure has nothing to restore.
                    ignoreNotFound(ex)
                    ' 存在しなかっただけなので、renamedは更新せず、続行
                End Try
            End If

            ' With no data, the method does nothing except the Finally cleanup of any leftover
            ' temp file.
            If shisanFileData IsNot Nothing Then
                pclsIoShisan.Update(shisanFileName, shisanFileData)
            End If

        Catch ex As Exception
            ' 失敗時にファイル名を戻す
            Try
                If renamed Then
                    pclsIoShisan.Rename(tmpShisanPath, shisanPath)
                End If
            Catch ex2 As Exception
                ' Setting this keeps the temp file, which then holds the only copy of the old
                ' version. The original exception is still rethrown.
                restoreFailed = True
            End Try
            ' 例外そのままスロー
            Throw

        Finally
            ' 一時ファイルの削除
            If Not restoreFailed Then
                ' DeleteTmpFile swallows its own errors, so cleanup never masks the rethrown
                ' exception or fails a successful write.
                DeleteTmpFile(tmpShisanPath)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' 一時ファイルの削除
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub DeleteTmpFile(ByVal tmpShisanPath As String)
        Try

            pclsIoTmpShisan.DeleteByShisanKubun(tmpShisanPath)

        Catch ex As Exception
            ' 一時ファイルの削除失敗は無視

        End Try
    End Sub

End Class
