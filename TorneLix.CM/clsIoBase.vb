''' <summary>
''' Base for file-backed data classes. Subclasses set folderPath, fileName, filePath and dataName,
''' and Delete removes the file at filePath. The helpers expect an exception whose InnerException
''' holds the real cause. ignoreNotFound swallows it only for a missing file or directory and
''' rethrows otherwise, including when InnerException is Nothing; the ignoreNotFoundAndDataClear
''' overloads clear the data first. errHandlForReadDef also clears and ignores not-found errors. For
''' an XML, schema or cryptographic cause, it deletes the file, shows E1111 with dataName, logs and
''' returns normally. If any of those steps throws, or the cause is another type, the original
''' exception is rethrown.
''' </summary>
Public MustInherit Class clsIoBase

    Public folderPath As String
    Public fileName As String
    Public filePath As String
    Public dataName As String

    'T00_T99の設定情報・業務情報にかかわらずパスだけでデータを削除できる場合使用
    Public Overridable Sub Delete()
        clsFile.gsbDeleteFile(filePath, dataName)
    End Sub

    ''' <summary>
    ''' データをクリアし、ファイル未存在の例外は無視する
    ''' </summary>
    ''' <param name="ex"></param>
    ''' <param name="dataSet"></param>
    ''' <remarks></remarks>
    Protected Sub ignoreNotFoundAndDataClear(ByVal ex As Exception, ByVal dataSet As DataSet)
        dataSet.Clear()
        Me.ignoreNotFound(ex)
    End Sub

    Protected Sub ignoreNotFoundAndDataClear(ByVal ex As Exception, ByVal dataTable As DataTable)
        dataTable.Clear()
        Me.ignoreNotFound(ex)
    End Sub

    Protected Sub ignoreNotFound(ByVal ex As Exception)
        Dim innerException As Exception = ex.InnerException

        If Not (TypeOf (innerException) Is System.IO.FileNotFoundException OrElse _
                    TypeOf (innerException) Is System.IO.DirectoryNotFoundException) Then
            Throw ex
        End If
    End Sub

    ''' <summary>他のアプリを操作し強制終了されたデータに対する処理は以下対応を統一する</summary>
    ''' <param name="ex"></param>
    ''' <param name="dataTable"></param>
    ''' <remarks></remarks>
    Protected Sub errHandlForReadDef(ByVal ex As Exception, ByVal dataTable As DataTable, Optional ByVal dataName As String = "情報")
        '存在しない扱いにする
        Try
            dataTable.Clear()
            Me.ignoreNotFound(ex)
        Catch ex2 As Exception
            Dim cacheEx As Exception = ex.InnerException
            Select Case True
                Case TypeOf cacheEx Is System.Xml.XmlException, _
                    TypeOf cacheEx Is System.Xml.Schema.XmlSchemaException, _
                    TypeOf cacheEx Is System.Security.Cryptography.CryptographicException
                    '削除、メッセージ、ログ出力
                    Try
                        Me.Delete()
                        clsMessageBox.gfnShowErrorMessage(ErrorMessage.E1111, New String() {dataName})
                        clsError.gfnOutputLogStandard(clsCommonProperties.GPstrFrmName, clsCommonProperties.GPstrAppVer, ex, "")
                        Exit Sub
                    Catch ex3 As Exception
                    End Try
            End Select
            '例外がスローされた場合、上記以外なので例外スロー
            Throw ex
        End Try
    End Sub

End Class
