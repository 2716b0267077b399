' Shared file and folder operations that wrap System.IO calls so that their failures surface as
' clsDataAccessException, carrying a message from clsMessage.gfnGetErrorMessage.
' UnauthorizedAccessException gets its own code naming the parent folder from
' gfnGetParentFolderPath, while other exceptions get a general code naming the item. gsbCreateFile
' and gsbMoveFile first run gsbCheckFreeSpace, then use gfnFolderExists and gsbCreateFolder to
' make sure the target's parent folder exists, and they clear ReadOnly or Hidden on an existing
' target before writing. gsbMoveFile also removes an existing destination through gsbDeleteFile,
' and no state is kept between calls.
Option Strict On
Option Explicit On

Imports System.IO

Public NotInheritable Class clsFile

    ''' <summary>
    ''' The private constructor, together with NotInheritable, keeps the class from being
    ''' instantiated or derived; every member is Shared.
    ''' </summary>
    Private Sub New()
        MyBase.New()
    End Sub

#Region " パブリックメソッド "

    ''' <summary>
    ''' 引数で渡された値分の容量があるかどうかを判定するメソッド
    ''' </summary>
    ''' <param name="astrPath">ドライブのパス 引数なしの場合 データを格納している大元のフォルダのパス</param>
    ''' <param name="alngFreeSpaceBorder">容量境界値</param>
    ''' <remarks></remarks>
    Public Shared Sub gsbCheckFreeSpace(Optional ByVal astrPath As String = Nothing, _
                                   Optional ByVal alngFreeSpaceBorder As Long = 0)
        Dim strDrivePath As String = String.Empty

        ' The border is in bytes because it is compared with DriveInfo.AvailableFreeSpace. A
        ' passed 0 keeps this default of 1,000,000, and any other value, even a negative one,
        ' replaces it.
        Dim lngFreeSpaceBorder As Long = 1000000  'デフォルト

        If alngFreeSpaceBorder <> 0 Then
            lngFreeSpaceBorder = alngFreeSpaceBorder
        End If

        'ドライブのパスをあらかじめ取得する
        If Not String.IsNullOrEmpty(astrPath) Then
            ' GetPathRoot yields "C:\" for "C:\data\a.txt" but an empty string for a relative path
            ' such as "a.txt". That case and a thrown exception both fall back to the application
            ' directory's root below.
            Try
                ''ドライブパスが取得できない場合は例外が発生する
                strDrivePath = System.IO.Path.GetPathRoot(astrPath)
            Catch ex As Exception
                '取得できない場合は、アプリケーションのパスのルートを使用する
            End Try
        End If

        ''正しく取得できない場合や、引数なしの場合
        If String.IsNullOrEmpty(strDrivePath) Then
            ''アプリケーションのパス（アセンブリのパス）のルート
            strDrivePath = System.IO.Path.GetPathRoot(My.Application.Info.DirectoryPath)
        End If

        Dim dInfo As System.IO.DriveInfo
        ' If DriveInfo rejects the root, the method returns without any check instead of throwing.
        Try
            dInfo = New System.IO.DriveInfo(strDrivePath)
        Catch ex As Exception
            'パスが正しくない場合は、何もしない
            Return
        End Try

        ' A drive that is not ready fails the same way as one short of space. For example, with
        ' the default border, 800,000 free bytes is below 1,000,000 and throws.
        If dInfo.IsReady Then
            If dInfo.AvailableFreeSpace < lngFreeSpaceBorder Then
                Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5206), False)
            End If

        Else
            Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5206), False)
        End If

    End Sub

#End Region

#Region "ファイル作成メソッド"

    ''' <summary>
    ''' ファイル作成メソッド
    ''' </summary>
    ''' <param name = "astrFilePath" >作成するファイルのパス</param>
    ''' <param name = "aByte" >ファイルに書きこむバイトセット</param>
    ''' <param name = "astrFileName" >作成するファイル名（エラー時にのみ使用）</param>
    ''' <remarks></remarks>
    Public Overloads Shared Sub gsbCreateFile(ByVal astrFilePath As String, _
                                              ByVal aByte() As Byte, _
                                              Optional ByVal astrFileName As String = "情報")

        'ディスクの容量の境界を超えるかどうかチェック処理
        gsbCheckFreeSpace()

        ' The free-space check just above runs outside this Try and with no path. It therefore
        ' tests the application directory's drive against the default border, and its exception
        ' reaches the caller unwrapped.
        Try
            '***** FileStream(Byte[]) の UnauthorizedAccessException と等価な処理 開始 *****
            '読み取り専用ファイルを上書きできないという仕様になっているため、既存の読み取り専用ファイルの
            '読み取り専用属性と非表示属性を解除する処理を追加。

            '親フォルダの状況を把握(フォルダの存在チェック処理)
            Dim astrParentFolderPath As String = System.IO.Path.GetDirectoryName(astrFilePath)
            ' Only when the parent folder already exists can the file itself exist, so the
            ' attribute check is skipped after a new folder is created.
            If gfnFolderExists(astrParentFolderPath, "情報") Then
                '親フォルダが存在する場合

                'ファイルの存在している場合の読み取り専用属性、非表示属性の変更を行う処理
                Dim fi As New FileInfo(astrFilePath)
                If fi.Exists Then
                    ' WriteAllBytes cannot overwrite a ReadOnly file, and opening a Hidden file in
                    ' the create mode it uses also raises UnauthorizedAccessException, so either
                    ' attribute is reset first. Assigning Normal replaces all attributes at once,
                    ' so the ReadOnly branch also clears Hidden and any others such as Archive.
                    If (fi.Attributes And FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then
                        fi.Attributes = FileAttributes.Normal
                    ElseIf (fi.Attributes And FileAttributes.Hidden) = FileAttributes.Hidden Then
                        fi.Attributes = FileAttributes.Normal
                    End If
                End If
            Else
                '親フォルダが存在しない場合

                'フォルダを作成
                gsbCreateFolder(astrParentFolderPath, "情報")
            End If

            'ファイル作成処理
            System.IO.File.WriteAllBytes(astrFilePath, aByte)

            '***** FileStream(Byte[]) の UnauthorizedAccessException と等価な処理 終了 *****
        Catch uae As UnauthorizedAccessException
            ' Exceptions from the helper calls above reach these handlers too, so their
            ' clsDataAccessException ends up wrapped inside a new one. Access denials name the
            ' target's parent folder; anything else names only astrFileName.
            Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5209, _
                                                                               astrFileName, _
                                                                               gfnGetParentFolderPath(astrFilePath) _
                                                                               ), uae)
        Catch e As Exception
            '# エラーメッセージの初期化
            Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5204, astrFileName), e)
        Finally
        End Try

    End Sub

#End Region

#Region "ファイル移動メソッド"

    ''' <summary>
    ''' ファイル移動メソッド
    ''' </summary>
    ''' <param name = "astrSrcFilePath" >移動元のフォルダパス</param>
    ''' <param name = "astrDstFilePath" >移動先のフォルダパス</param>
    ''' <param name = "astrSrcFileName" >コピー元のファイル名(エラー表示時に使用)</param>
    ''' <param name = "astrDstFileName" >コピー先のファイル名(エラー表示時に使用)</param>
    ''' <remarks></remarks>
    Public Overloads Shared Sub gsbMoveFile(ByVal astrSrcFilePath As String, _
                                            ByVal astrDstFilePath As String, _
                                            Optional ByVal astrSrcFileName As String = "情報", _
                                            Optional ByVal astrDstFileName As String = "情報", _
                                            Optional ByVal alngFreeSpaceBorder As Long = 0)

        '# 引数チェック
        If String.Equals(Path.GetFullPath(astrSrcFilePath), Path.GetFullPath(astrDstFilePath), StringComparison.OrdinalIgnoreCase) Then
            ' Thrown before the Try, so it reaches the caller unwrapped. Paths are compared in
            ' full and ignoring case, as Windows names files, so the same file spelled relative
            ' and absolute is refused too.
            Throw New System.ArgumentException
        End If

        '# 容量チェック
        gsbCheckFreeSpace(astrDstFilePath, alngFreeSpaceBorder)

        ' Stays False until the source has been read. The UnauthorizedAccessException handler uses
        ' it to tell a denied read of the source (E5208, source name and folder) from a denied
        ' write at the destination (E5209, destination name and folder).
        Dim bIsIOExceptionRaise As Boolean = False
        ' The free-space check above uses the destination's drive and the caller's border, and
        ' like the argument check it throws outside this Try.
        Try
            '親フォルダの状況を把握(フォルダの存在チェック処理)
            Dim astrParentFolderPath As String = System.IO.Path.GetDirectoryName(astrDstFilePath)
            If gfnFolderExists(astrParentFolderPath, "情報") Then
                '親フォルダが存在する場合

                'ファイルの存在している場合の読み取り専用属性、非表示属性の変更を行う処理
                Dim fi As New FileInfo(astrDstFilePath)
                ' An existing destination is unlocked and deleted first, because File.Move refuses
                ' to overwrite an existing file.
                If fi.Exists Then
                    If (fi.Attributes And FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then
                        fi.Attributes = FileAttributes.Normal
                    ElseIf (fi.Attributes And FileAttributes.Hidden) = FileAttributes.Hidden Then
                        fi.Attributes = FileAttributes.Normal
                    End If


                    'ファイルが存在する場合は削除
                    gsbDeleteFile(astrDstFilePath, "情報")
                End If
            Else
                '親フォルダが存在しない場合

                'フォルダを作成
                gsbCreateFolder(astrParentFolderPath, "情報")
            End If

            '移動元ファイルが読み取り可能か調べる
            System.IO.File.ReadAllText(astrSrcFilePath)

            ' Reaching here means the whole source was read as text only to probe read access; the
            ' content is discarded, and the read costs time and memory in proportion to the file
            ' size. A missing source fails in that read and gets the general E1112 message.
            bIsIOExceptionRaise = True

            'ファイルを移動
            System.IO.File.Move(astrSrcFilePath, astrDstFilePath)

            'ファイルの読み取り専用属性、非表示属性の強制解除
            Dim dstfi As New FileInfo(astrDstFilePath)
            ' File.Move keeps the source's attributes, so a ReadOnly or Hidden source would stay
            ' that way at the destination; this resets it to Normal.
            If (dstfi.Attributes And FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then
                dstfi.Attributes = FileAttributes.Normal
            ElseIf (dstfi.Attributes And FileAttributes.Hidden) = FileAttributes.Hidden Then
                dstfi.Attributes = FileAttributes.Normal
            End If

            ' Both timestamps are set to the local current time, so the moved file looks newly
            ' created rather than keeping the source's times.
            System.IO.File.SetCreationTime(astrDstFilePath, Now)
            System.IO.File.SetLastWriteTime(astrDstFilePath, Now)

        Catch aue As UnauthorizedAccessException

            If bIsIOExceptionRaise Then
                '移動先ファイルの書込み権限が無い場合
                Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5209, _
                                                    astrDstFileName, _
                                                    gfnGetParentFolderPath(astrDstFilePath)), aue)
            Else
                '移動元ファイルの読取り権限が無い場合
                Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5208, _
                                                    astrSrcFileName, _
                                                    gfnGetParentFolderPath(astrSrcFilePath)), aue)
            End If
        Catch e As Exception
            '# エラーメッセージの初期化
            Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E1112, _
                                   astrSrcFileName), e)
        Finally

        End Try

    End Sub

#End Region

#Region "ファイル削除メソッド"

    ''' <summary>
    ''' ファイルを削除するメソッド
    ''' </summary>
    ''' <param name = "astrFilePath" >削除するファイル名</param>
    ''' <param name = "astrFileName" >削除するファイル名（エラー時にのみ使用）</param>
    ''' <remarks></remarks>
    Public Overloads Shared Sub gsbDeleteFile(ByVal astrFilePath As String, _
                                              Optional ByVal astrFileName As String = "情報")

        Try
            Dim fi As New FileInfo(astrFilePath)

            ' A missing file is not an error: nothing happens and no exception is raised.
            If fi.Exists Then
                ' File.Delete throws UnauthorizedAccessException on a ReadOnly file, so attributes
                ' are reset before deleting. The Hidden branch leaves the same Normal state as the
                ' create and move methods.
                If (fi.Attributes And FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then
                    fi.Attributes = FileAttributes.Normal
                ElseIf (fi.Attributes And FileAttributes.Hidden) = FileAttributes.Hidden Then
                    fi.Attributes = FileAttributes.Normal
                End If

                'ファイル削除
                System.IO.File.Delete(astrFilePath)
            End If
        Catch uae As UnauthorizedAccessException
            ' Only access denials mention the parent folder; every other failure is reported with
            ' E5205 and the given name.
            Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage( _
                                                        ErrorMessage.E5210, _
                                                        astrFileName, _
                                                        gfnGetParentFolderPath(astrFilePath)), uae)
        Catch e As Exception
            '# エラーメッセージの初期化
            Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5205, astrFileName), e)
        Finally
        End Try

    End Sub

#End Region

#Region "フォルダ作成メソッド"

    ''' <summary>
    ''' フォルダ作成メソッド
    ''' </summary>
    ''' <param name = "astrFolderPath" ></param>
    ''' <param name = "astrFolderName" >作成するファイル名（エラー時にのみ使用）</param>
    ''' <remarks></remarks>
    Public Shared Sub gsbCreateFolder(ByVal astrFolderPath As String, _
                                      Optional ByVal astrFolderName As String = "情報")
        'クライアントフォルダ作成
        Try
            ' CreateDirectory also makes every missing folder on the path and does nothing when
            ' the folder already exists, so callers need not check first.
            My.Computer.FileSystem.CreateDirectory(astrFolderPath)
        Catch uae As System.UnauthorizedAccessException
            Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage( _
                                                                               ErrorMessage.E5209, _
                                                                               astrFolderName, _
                                                                               gfnGetParentFolderPath(astrFolderPath) _
                                                                               ), uae)
        Catch e As Exception
            '# エラーメッセージの初期化
            Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5204, astrFolderName), e)
        Finally
        End Try
    End Sub

#End Region

#Region "フォルダ内を検索してファイルパスの一覧を返すメソッド"

    ''' <summary>
    ''' フォルダ内を検索してファイルパスの一覧を返すメソッド
    ''' </summary>
    ''' <param name = "astrFolderPath" >フォルダパス</param>
    ''' <param name = "astrFileNameFormat" >ファイル名の検索条件、ワイルドカードが使用可能</param>
    ''' <param name = "astrFolderName" >フォルダの名称</param>
    ''' <remarks></remarks>
    Public Overloads Shared Function gfnGetFiles(ByVal astrFolderPath As String, _
                                                     ByVal astrFileNameFormat As String, _
                                                     Optional ByVal astrFolderName As String = "情報", _
                                                     Optional ByVal searchTopLevelOnly As Boolean = True) _
                                                     As System.Collections.Generic.IList(Of String)

        Dim colFilePath As System.Collections.Generic.IList(Of String) = Nothing
        Try
            ' A missing folder is not an error and yields an empty, writable List. An existing one
            ' yields the read-only collection from FileSystem.GetFiles, holding full paths, so
            ' callers must not add to or remove from it.
            If System.IO.Directory.Exists(astrFolderPath) Then
                ' The default True searches only the folder itself, while False includes every
                ' subfolder. The pattern accepts * and ? wildcards, e.g. "*.csv".
                If searchTopLevelOnly Then
                    colFilePath = My.Computer.FileSystem.GetFiles(astrFolderPath, _
                                                                  Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly, _
                                                                  astrFileNameFormat)
                Else
                    colFilePath = My.Computer.FileSystem.GetFiles(astrFolderPath, _
                                                          Microsoft.VisualBasic.FileIO.SearchOption.SearchAllSubDirectories, _
                                                          astrFileNameFormat)
                End If
            Else
                colFilePath = New List(Of String)
            End If

        Catch uae As UnauthorizedAccessException
            Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage( _
                                                                              ErrorMessage.E5208, _
                                                                              astrFolderName, _
                                                                              gfnGetParentFolderPath(astrFolderPath) _
                                                                              ), uae)
        Catch e As Exception
            '# エラーメッセージの初期化
            Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5205, astrFolderName), e)

        Finally
        End Try

        Return colFilePath

    End Function

#End Region

#Region "ファイルの存在をチェックする"

    ''' <summary>
    ''' ファイルの存在をチェックする
    ''' </summary>
    ''' <param name = "astrFilePath" ></param>
    ''' <remarks></remarks>
    Public Overloads Shared Function gfnFileExists(ByVal astrFilePath As String, _
                                                    Optional ByVal astrFileName As String = "情報") As Boolean
        Dim bOK As Boolean = False

        Try
            ' File.Exists returns False rather than throwing for null, empty or invalid paths and
            ' when the caller lacks permission, so False does not prove the file is absent.
            bOK = System.IO.File.Exists(astrFilePath)
        Catch uae As UnauthorizedAccessException
            Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5208, _
                                                                           astrFileName, _
                                                                           gfnGetParentFolderPath(astrFilePath) _
                                                                           ), uae)
        Catch e As Exception
            '# エラーメッセージの初期化
            Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5205, astrFileName), e)
        Finally
        End Try

        Return bOK

    End Function

#End Region

#Region "フォルダの存在をチェックする"

    ''' <summary>
    ''' フォルダの存在をチェックする
    ''' </summary>
    ''' <param name = "astrFolderPath" ></param>
    ''' <remarks></remarks>
    Public Overloads Shared Function gfnFolderExists(ByVal astrFolderPath As String, _
                                                     Optional ByVal astrFolderName As String = "情報") As Boolean

        Dim bOK As Boolean = False

        Try
            ' Directory.Exists likewise answers False for bad paths or denied access, in which
            ' case gsbCreateFile and gsbMoveFile go on to create the folder.
            bOK = System.IO.Directory.Exists(astrFolderPath)
        Catch uae As UnauthorizedAccessException
            Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage( _
                                                                           ErrorMessage.E5208, _
                                                                           astrFolderName, _
                                                                           gfnGetParentFolderPath(astrFolderPath) _
                                                                           ), uae)
        Catch e As Exception
            '# エラーメッセージの初期化
            Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5205, astrFolderName), e)
        Finally
        End Try

        Return bOK

    End Function


    '
    ' 親ディレクトリのパスを文字列で取得する
    '
    Public Shared Function gfnGetParentFolderPath(ByVal astrPath As String) As String
        ' Starts as the input, so it is returned unchanged whenever no parent can be found.
        Dim strRet As String = astrPath

        Try
            ' For "C:\a\b.txt" this gives "C:\a", and a relative path is first resolved against
            ' the current directory. A root such as "C:\" has no parent, so GetParent gives
            ' Nothing, the FullName access throws and the original path is returned. Null or empty
            ' input is also returned as it is.
            strRet = System.IO.Directory.GetParent(astrPath).FullName
        Catch e As Exception
            '引数のパスから親フォルダが取得できない場合は何もしない
        End Try

        Return strRet

    End Function


#End Region

End Class
