' Keeps the file name and folder for either the main 資産 file or its temporary counterpart, and
' creates, deletes and renames files in that folder through clsFile. The constructor picks the
' name by tmpFlg and leaves the folder empty, so callers set folderPath afterwards. Update,
' DeleteByShisanKubun and Rename each join their names with folderPath as it stands at call time.
Imports System.IO

''' <summary>
''' IOの資産に関するクラス
''' </summary>
''' <remarks></remarks>
Partial Public Class clsIoShisan
    Inherits clsIoBase

    Public Sub New(Optional ByVal tmpFlg As Boolean = False)
        folderPath = ""
        If tmpFlg Then
            ' 一時フォルダの場合
            fileName = clsConstPath.GCstrTmpShisanFileName
            ' filePath is built from the empty folder, and clsIoShisanRelational later uses it as
            ' a String.Format pattern with the file name.
            filePath = Path.Combine(clsCMUtil.gfnEscapeForFormat(folderPath), fileName)
            dataName = "一時ファイル"
        Else
            ' 一時フォルダでない場合
            fileName = clsConstPath.GCstrShisanFileName
            filePath = Path.Combine(clsCMUtil.gfnEscapeForFormat(folderPath), fileName)
            dataName = "資産"
        End If
    End Sub

    ''' <summary>
    ''' ファイル作成
    ''' </summary>
    ''' <param name="shisanFileName"></param>
    ''' <param name="shisanFileData"></param>
    ''' <remarks></remarks>
    Public Sub Update(ByVal shisanFileName As String, ByVal shisanFileData() As Byte)
        Dim filePath As String = Path.Combine(folderPath, shisanFileName)
        Try
            clsFile.gsbCreateFile(filePath, shisanFileData, dataName)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' 削除
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub DeleteByShisanKubun(tmpShisanPath As String)
        Dim files As IList(Of String) = clsFile.gfnGetFiles(folderPath, tmpShisanPath, dataName, True)

        If files.Count > 0 Then
            Try
                ' Only the first match is deleted, and nothing happens when no file matches.
                clsFile.gsbDeleteFile(files(0), dataName)
            Catch ex As Exception
                Throw
            End Try
        End If
    End Sub

    ''' <summary>
    ''' ファイル名の変更
    ''' </summary>
    ''' <param name="beforeFileName">変更前ファイル名</param>
    ''' <param name="afterFileName">変更後ファイル名</param>
    Public Sub Rename(beforeFileName As String, afterFileName As String)
        Try
            ' Exceptions other than clsDataAccessException also propagate, since they are not
            ' caught here.
            Call clsFile.gsbMoveFile(System.IO.Path.Combine(folderPath, beforeFileName), System.IO.Path.Combine(folderPath, afterFileName), dataName, dataName, 100 * 1024 * 1024)
        Catch ex As clsDataAccessException
            Throw
        End Try
    End Sub

End Class
