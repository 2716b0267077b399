''' <summary>
''' Wraps the program's file and folder operations as shared methods and turns every I/O failure
''' into a clsDataAccessException. clsMessage builds its message from an error code, the caller's
''' display name and, for access-denied cases, the parent folder from gfnGetTSDataPath. Each write
''' or copy calls gsbCheckFreeSpace first. It then makes sure the target folder exists through
''' gfnFolderExists and gsbCreateFolder, and clears a read-only or hidden attribute on an existing
''' target before overwriting it. gsbCreateFileEnc and gfnReadBinaryFileEnc derive the same Rijndael
''' key and IV from one string through ResizeBytesArray, so a file written by the first is read back
''' by the second.
''' </summary>
Public NotInheritable Class clsFile


  Private Sub New()
    '新規インスタンス制御
  End Sub

  ''' <summary>
  ''' ディスクの空き容量が１MBよりも小さい場合例外をスローする。
  ''' </summary>
  ''' <remarks></remarks>
  Public Shared Sub gsbCheckFreeSpace()
    ' The drive checked is the one that holds the application folder, not the drive of the path
    ' being written, so a write to another drive is judged by the application drive's free space.
    Dim driveLetter As String = System.IO.Path.GetPathRoot(My.Application.Info.DirectoryPath)
    Dim drive As New System.IO.DriveInfo(driveLetter)
    If drive.IsReady Then
      ' The threshold is 1,000,000 bytes, slightly under 1,048,576. For example, 999,999 free
      ' bytes throws and 1,000,000 passes.
      If drive.AvailableFreeSpace < 1000000 Then
        Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5206), False)
      End If
    Else
      ' A drive that is not ready raises the same error as a full one, so callers cannot tell the
      ' two cases apart.
      Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5206), False)
    End If
  End Sub


  ''' <summary>
  ''' ファイル作成
  ''' </summary>
  ''' <param name="astrFilePath">新規作成するファイルのパス</param>
  ''' <param name="astrText">書き込む内容</param>
  ''' <param name="astrFileName">例外発生時に表示するメッセージに使用するファイル呼称</param>
  ''' <remarks></remarks>
  Public Shared Sub gsbCreateFile(ByVal astrFilePath As String, ByVal astrText As String, Optional ByVal astrFileName As String = "情報")
    ' This runs outside the Try, so a low-space exception reaches the caller as thrown rather than
    ' through the catch blocks below.
    gsbCheckFreeSpace()

    Try
      Dim astrDirectory As String = System.IO.Path.GetDirectoryName(astrFilePath)
      If gfnFolderExists(astrDirectory) Then
        Dim aFi As New System.IO.FileInfo(astrFilePath)
        If aFi.Exists Then
          ' Only one attribute is tested. A file that is both read-only and hidden takes this
          ' branch, and setting Normal clears both attributes anyway.
          If (aFi.Attributes And System.IO.FileAttributes.ReadOnly) = System.IO.FileAttributes.ReadOnly Then
            aFi.Attributes = System.IO.FileAttributes.Normal
          ElseIf (aFi.Attributes And System.IO.FileAttributes.Hidden) = System.IO.FileAttributes.Hidden Then
            aFi.Attributes = System.IO.FileAttributes.Normal
          End If
        End If
      Else
        ' CreateDirectory also builds any missing parent folders. Exceptions raised by
        ' gsbCreateFolder pass through this method's catch blocks as well.
        gsbCreateFolder(astrDirectory)
      End If

      ' WriteAllText replaces any existing content and encodes the text as Shift_JIS. Characters
      ' outside that code page are replaced by the encoder's fallback character.
      System.IO.File.WriteAllText(astrFilePath, astrText, System.Text.Encoding.GetEncoding("Shift_JIS"))
    Catch ex As System.UnauthorizedAccessException
      ' Access denied becomes E5209, with the target's parent folder as the message argument.
      Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5209, astrFileName, gfnGetTSDataPath(astrFilePath)), ex)
    Catch ex As Exception
      ' Every other failure, including a missing drive or an invalid path, becomes E5204 with only
      ' the display name.
      Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5204, astrFileName), ex)
    End Try
  End Sub

  ''' <summary>
  ''' バイナリファイル作成
  ''' </summary>
  ''' <param name="astrFilePath">新規作成するファイルのパス</param>
  ''' <param name="aByte">書き込む内容</param>
  ''' <param name="astrFileName">例外発生時に表示するメッセージに使用するファイル呼称</param>
  ''' <remarks></remarks>
  Public Shared Sub gsbCreateFile(ByVal astrFilePath As String, ByVal aByte() As Byte, Optional ByVal astrFileName As String = "情報")
    ' Follows the same sequence as the text overload. Only the final write differs.
    gsbCheckFreeSpace()

    Try
      Dim astrDirectory As String = System.IO.Path.GetDirectoryName(astrFilePath)
      If gfnFolderExists(astrDirectory) Then
        Dim aFi As New System.IO.FileInfo(astrFilePath)
        If aFi.Exists Then
          If (aFi.Attributes And System.IO.FileAttributes.ReadOnly) = System.IO.FileAttributes.ReadOnly Then
            aFi.Attributes = System.IO.FileAttributes.Normal
          ElseIf (aFi.Attributes And System.IO.FileAttributes.Hidden) = System.IO.FileAttributes.Hidden Then
            aFi.Attributes = System.IO.FileAttributes.Normal
          End If
        End If
      Else
        gsbCreateFolder(astrDirectory)
      End If
      ' WriteAllBytes creates or truncates the file and writes the array unchanged, with no
      ' encoding step.
      System.IO.File.WriteAllBytes(astrFilePath, aByte)
    Catch ex As System.UnauthorizedAccessException
      Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5209, astrFileName, gfnGetTSDataPath(astrFilePath)), ex)
    Catch ex As Exception
      Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5204, astrFileName), ex)
    End Try
  End Sub

  ''' <summary>
  ''' 暗号化バイナリファイル作成
  ''' </summary>
  ''' <param name="astrFilePath">新規作成するファイルのパス</param>
  ''' <param name="aByte">書き込む内容</param>
  ''' <param name="astrFileName">例外発生時に表示するメッセージに使用するファイル呼称</param>
  ''' <remarks></remarks>
  Public Shared Sub gsbCreateFileEnc(ByVal astrFilePath As String, ByVal aByte() As Byte, Optional ByVal astrFileName As String = "情報")
    gsbCheckFreeSpace()

    Try
      Dim astrDirectory As String = System.IO.Path.GetDirectoryName(astrFilePath)
      If gfnFolderExists(astrDirectory) Then
        Dim aFi As New System.IO.FileInfo(astrFilePath)
        If aFi.Exists Then
          If (aFi.Attributes And System.IO.FileAttributes.ReadOnly) = System.IO.FileAttributes.ReadOnly Then
            aFi.Attributes = System.IO.FileAttributes.Normal
          ElseIf (aFi.Attributes And System.IO.FileAttributes.Hidden) = System.IO.FileAttributes.Hidden Then
            aFi.Attributes = System.IO.FileAttributes.Normal
          End If
        End If
      Else
        gsbCreateFolder(astrDirectory)
      End If

      '対称暗号アルゴリズムを表すクラス
      'Rijndaelを共通鍵暗号
      Dim objRijndael As New System.Security.Cryptography.RijndaelManaged

      ' gfnReadBinaryFileEnc uses the same literal. If the two differ, files written here can no
      ' longer be decrypted there.
      Dim rgbKey As Byte() = System.Text.Encoding.UTF8.GetBytes("ENCRYPTION_KEY_PLACEHOLDER")

      'RijndaelManagedオブジェクトの共有キーと初期化ベクタを設定する
      objRijndael.Key = ResizeBytesArray(rgbKey, objRijndael.Key.Length)
      ' The IV is cut from the same key bytes. With the default 32-byte key and 16-byte IV,
      ' ResizeBytesArray folds the bytes separately into each size.
      objRijndael.IV = ResizeBytesArray(rgbKey, objRijndael.IV.Length)

      '書き込むファイル
      Using fs As New System.IO.FileStream(astrFilePath, IO.FileMode.Create, System.IO.FileAccess.Write)
        '暗号化する
        Using encStream As New System.Security.Cryptography.CryptoStream(fs, objRijndael.CreateEncryptor(), System.Security.Cryptography.CryptoStreamMode.Write)
          ' The CryptoStream writes the final padded block when it is disposed. The nested Using
          ' order disposes it before fs is closed, so that block reaches the file.
          encStream.Write(aByte, 0, aByte.Length)
        End Using
      End Using
    Catch ex As System.UnauthorizedAccessException
      Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5209, astrFileName, gfnGetTSDataPath(astrFilePath)), ex)
    Catch ex As Exception
      Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5204, astrFileName), ex)
    End Try
  End Sub

  ''' <summary>
  ''' ファイル読み込み
  ''' </summary>
  ''' <param name="astrFilePath">読み込むファイルのパス</param>
  ''' <param name="astrFileName">例外発生時に表示するメッセージに使用するファイル呼称</param>
  ''' <returns>ファイル内容</returns>
  ''' <remarks></remarks>
  Public Shared Function gfnReadFile(ByVal astrFilePath As String, Optional ByVal astrFileName As String = "情報") As String
    Dim blnAuthCheck As Boolean = False
    Dim strReturn As String = String.Empty

    Try
      strReturn = System.IO.File.ReadAllText(astrFilePath)
      blnAuthCheck = True
    Catch ex As System.UnauthorizedAccessException
      If Not blnAuthCheck Then
        ' This class uses E5208 for access denied while reading or checking, and E5209 while
        ' creating.
        Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5208, astrFileName, gfnGetTSDataPath(astrFilePath)), ex)
      End If
    Catch ex As Exception
      Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5204, astrFileName), ex)
    End Try
    Return strReturn
  End Function


  ''' <summary>
  ''' 複合化バイナリファイル読込み
  ''' </summary>
  ''' <param name="astrFilePath">暗号化されているファイルのパス</param>
  ''' <param name="astrFileName">例外発生時に表示するメッセージに使用するファイル呼称</param>
  ''' <returns>バイナリファイル内容</returns>
  ''' <remarks></remarks>
  Public Shared Function gfnReadBinaryFileEnc(ByVal astrFilePath As String, Optional ByVal astrFileName As String = "情報") As Byte()
    '暗号化されたデータの逆暗号化
    Dim byteReturn As Byte() = New Byte(10240) {}
    Dim blnAuthCheck As Boolean = False

    Try
      'RijndaelManaged オブジェクトを生成する
      Dim rijndael As New System.Security.Cryptography.RijndaelManaged
      Dim rgbKey As Byte() = System.Text.Encoding.UTF8.GetBytes("ENCRYPTION_KEY_PLACEHOLDER")
      'RijndaelManagedオブジェクトの共有キーと初期化ベクタを設定する
      rijndael.Key = ResizeBytesArray(rgbKey, rijndael.Key.Length)
      ' The key and IV must be derived exactly as in gsbCreateFileEnc. Otherwise decryption fails
      ' with a padding error, which is reported as E5204.
      rijndael.IV = ResizeBytesArray(rgbKey, rijndael.IV.Length)
      '読み込むファイル
      Using aFs As New System.IO.FileStream(astrFilePath, System.IO.FileMode.Open, System.IO.FileAccess.Read)
        'RijndaelManagedオブジェクトからICryptoTransformオブジェクトを作成
        Using DeStream As New System.Security.Cryptography.CryptoStream(aFs, rijndael.CreateDecryptor(), System.Security.Cryptography.CryptoStreamMode.Read)
          '復号した全バイトを書き出す（暗号文の長さはパディング分だけ長い）
          Using ms As New System.IO.MemoryStream
            ' Draining the decrypting stream strips the padding, so the result has the plaintext
            ' length rather than the file length. For example, 20 plaintext bytes are stored as 32
            ' bytes and returned as 20.
            DeStream.CopyTo(ms)
            ' Returning inside the Using blocks still disposes all three streams.
            Return ms.ToArray()
          End Using
        End Using
      End Using
    Catch ex As System.UnauthorizedAccessException
      If Not blnAuthCheck Then
        Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5208, astrFileName, gfnGetTSDataPath(astrFilePath)), ex)
      End If
    Catch ex As Exception
      Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5204, astrFileName), ex)
    End Try
    Return byteReturn
  End Function

  ''' <summary>
  ''' Fits a byte array to newSize. A shorter or equal input is copied to the front and the
  ''' remaining bytes stay zero. A longer input is folded in, with byte i XOR-ed into position i mod
  ''' newSize.
  ''' </summary>
  Private Shared Function ResizeBytesArray(ByVal bytes() As Byte, ByVal newSize As Integer) As Byte()
    ' The bounds 0 To newSize - 1 give exactly newSize zeroed elements. A newSize of 0 gives an
    ' empty array.
    Dim newBytes(0 To newSize - 1) As Byte
    If bytes.Length <= newSize Then
      For i As Integer = 0 To bytes.Length - 1
        newBytes(i) = bytes(i)
      Next i
    Else
      Dim n As Integer = 0
      ' For example, 40 bytes folded into 32 fill positions 0 to 31 with bytes 0 to 31, then XOR
      ' bytes 32 to 39 into positions 0 to 7.
      For i As Integer = 0 To bytes.Length - 1
        newBytes(n) = CByte(newBytes(n) Xor bytes(i))
        n += 1
        ' Wrapping n back to 0 lets an input of any length cycle over the output.
        If n >= newBytes.Length Then n = 0
      Next i
    End If
    ResizeBytesArray = newBytes
  End Function

  ''' <summary>
  ''' ファイルコピー
  ''' </summary>
  ''' <param name="astrSrcFilePath">コピー元ファイルのパス</param>
  ''' <param name="astrDistFilePath">コピー先ファイルのパス</param>
  ''' <param name="astrFileName">例外発生時に表示するメッセージに使用するファイル呼称</param>
  ''' <remarks></remarks>
  Public Shared Sub gsbCopyFile(ByVal astrSrcFilePath As String, ByVal astrDistFilePath As String, Optional ByVal astrFileName As String = "情報")
    gsbCheckFreeSpace()

    ' 読み込み専用属性を外す（読み込み専用はUAC以外で拒否してるためコピー先のみ）
    Dim blnDistAuthCheck As Boolean = False

    Try
      Dim astrDirectory As String = System.IO.Path.GetDirectoryName(astrDistFilePath)
      If gfnFolderExists(astrDirectory) Then
        Dim aFi As New System.IO.FileInfo(astrDistFilePath)
        If aFi.Exists Then
          If (aFi.Attributes And System.IO.FileAttributes.ReadOnly) = System.IO.FileAttributes.ReadOnly Then
            aFi.Attributes = System.IO.FileAttributes.Normal
          ElseIf (aFi.Attributes And System.IO.FileAttributes.Hidden) = System.IO.FileAttributes.Hidden Then
            aFi.Attributes = System.IO.FileAttributes.Normal
          End If
        End If
      Else
        gsbCreateFolder(astrDirectory)
      End If

      '読込
      System.IO.File.ReadAllText(astrSrcFilePath)

      ' This is set only after the source has been read successfully. An access-denied error
      ' before this point is reported against the source as E5208, and one after it against the
      ' destination as E5209.
      blnDistAuthCheck = True
      ' Overwrite is True, so an existing destination is replaced. Copy refuses to overwrite a
      ' read-only file, which is why that attribute was cleared above.
      System.IO.File.Copy(astrSrcFilePath, astrDistFilePath, True)

      ' 読み込み専用属性を外す
      Dim objFileInfo As New System.IO.FileInfo(astrDistFilePath)
      ' Copy carries the source's attributes over, so a read-only or hidden source would make the
      ' copy read-only or hidden again.
      If (objFileInfo.Attributes And System.IO.FileAttributes.ReadOnly) = System.IO.FileAttributes.ReadOnly Then
        objFileInfo.Attributes = System.IO.FileAttributes.Normal
      ElseIf (objFileInfo.Attributes And System.IO.FileAttributes.Hidden) = System.IO.FileAttributes.Hidden Then
        objFileInfo.Attributes = System.IO.FileAttributes.Normal
      End If

      ' Copy keeps the source's last-write time. Stamping both times with now makes the
      ' destination show when it was copied.
      System.IO.File.SetCreationTime(astrDistFilePath, Now)
      System.IO.File.SetLastWriteTime(astrDistFilePath, Now)

    Catch ex As System.UnauthorizedAccessException
      If blnDistAuthCheck Then
        Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5209, astrFileName, gfnGetTSDataPath(astrDistFilePath)), ex)
      Else
        Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5208, astrFileName, gfnGetTSDataPath(astrSrcFilePath)), ex)
      End If
    Catch ex As Exception
      Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5204, astrFileName), ex)
    End Try
  End Sub

  ''' <summary>
  ''' ファイル削除
  ''' </summary>
  ''' <param name="astrFilePath">削除するファイルのパス</param>
  ''' <param name="astrFileName">例外発生時に表示するメッセージに使用するファイル呼称</param>
  ''' <remarks></remarks>
  Public Shared Sub gsbDeleteFile(ByVal astrFilePath As String, Optional ByVal astrFileName As String = "情報")
    Try
      Dim aFi As New System.IO.FileInfo(astrFilePath)
      ' A missing file is not an error. The method simply returns.
      If aFi.Exists Then
        ' 読み込み専用属性を外す（読み込み専用はUAC以外で拒否してるため削除先のみ）
        If (aFi.Attributes And System.IO.FileAttributes.ReadOnly) = System.IO.FileAttributes.ReadOnly Then
          aFi.Attributes = System.IO.FileAttributes.Normal
        ElseIf (aFi.Attributes And System.IO.FileAttributes.Hidden) = System.IO.FileAttributes.Hidden Then
          aFi.Attributes = System.IO.FileAttributes.Normal
        End If

        ' Delete refuses a read-only file, which is why the attribute is cleared first.
        System.IO.File.Delete(astrFilePath)
      End If
    Catch ex As System.UnauthorizedAccessException
      ' Deletion failures use E5210 for access denied and E5205 for everything else.
      Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5210, astrFileName, gfnGetTSDataPath(astrFilePath)), ex)
    Catch ex As Exception
      Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5205, astrFileName), ex)
    End Try
  End Sub

  ''' <summary>
  ''' フォルダ作成
  ''' </summary>
  ''' <param name="astrFolderPath">新規作成するフォルダのパス</param>
  ''' <param name="astrFolderName">例外発生時に表示するメッセージに使用するフォルダ呼称</param>
  ''' <remarks></remarks>
  Public Shared Sub gsbCreateFolder(ByVal astrFolderPath As String, Optional ByVal astrFolderName As String = "情報")
    Try
      ' CreateDirectory does nothing if the folder already exists, and it creates any missing
      ' parent folders.
      My.Computer.FileSystem.CreateDirectory(astrFolderPath)
    Catch ex As System.UnauthorizedAccessException
      Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5209, astrFolderName, gfnGetTSDataPath(astrFolderPath)), ex)
    Catch ex As Exception
      Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5204, astrFolderName), ex)
    End Try
  End Sub

  ''' <summary>
  ''' フォルダおよびその配下のファイル削除
  ''' </summary>
  ''' <param name="astrFolderPath">削除するフォルダのパス</param>
  ''' <param name="astrFolderName">例外発生時に表示するメッセージに使用するフォルダ呼称</param>
  ''' <remarks></remarks>
  Public Shared Sub gsbDeleteFolder(ByVal astrFolderPath As String, Optional ByVal astrFolderName As String = "情報")
    Try
      ' With recursive set to True, all contents are removed. A missing folder throws
      ' DirectoryNotFoundException, which is reported as E5205.
      System.IO.Directory.Delete(astrFolderPath, True)
    Catch ex As System.UnauthorizedAccessException
      Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5210, astrFolderName, gfnGetTSDataPath(astrFolderPath)), ex)
    Catch ex As Exception
      Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5205, astrFolderName), ex)
    End Try
  End Sub

  ''' <summary>
  ''' フォルダ配下のファイルを取得
  ''' </summary>
  ''' <param name="astrFolderPath">検索対象のフォルダパス</param>
  ''' <param name="astrFileNameFormat">検索するファイル名のパターン</param>
  ''' <param name="astrFolderName">例外発生時に表示するメッセージに使用するフォルダ呼称</param>
  ''' <returns>該当ファイルの一覧</returns>
  ''' <remarks></remarks>
  Public Shared Function gfnGetFiles(ByVal astrFolderPath As String, ByVal astrFileNameFormat As String, Optional ByVal astrFolderName As String = "情報", Optional ByVal searchTopLevelOnly As Boolean = True) As IList(Of String)
    Dim objList As IList(Of String) = Nothing

    Try
      ' A missing folder gives an empty list instead of an error.
      If System.IO.Directory.Exists(astrFolderPath) Then
        If searchTopLevelOnly Then
          ' GetFiles returns a read-only collection of full paths that match the wildcard pattern,
          ' so callers cannot add to it.
          objList = My.Computer.FileSystem.GetFiles(astrFolderPath, Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly, astrFileNameFormat)
        Else
          objList = My.Computer.FileSystem.GetFiles(astrFolderPath, Microsoft.VisualBasic.FileIO.SearchOption.SearchAllSubDirectories, astrFileNameFormat)
        End If
      Else
        objList = New List(Of String)
      End If
    Catch ex As System.UnauthorizedAccessException
      Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5208, astrFolderName, gfnGetTSDataPath(astrFolderPath)), ex)
    Catch ex As Exception
      Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5205, astrFolderName), ex)
    End Try

    Return objList
  End Function

  ''' <summary>
  ''' ファイルの存在チェック
  ''' </summary>
  ''' <param name="astrFilePath">調査するファイルのパス</param>
  ''' <param name="astrFileName">例外発生時に表示するメッセージに使用するファイル呼称</param>
  ''' <returns>True:存在する/False:存在しない</returns>
  ''' <remarks></remarks>
  Public Shared Function gfnFileExists(ByVal astrFilePath As String, Optional ByVal astrFileName As String = "情報") As Boolean
    Dim blnReturn As Boolean = False

    Try
      ' File.Exists returns False for an invalid or inaccessible path instead of throwing.
      blnReturn = System.IO.File.Exists(astrFilePath)
    Catch ex As System.UnauthorizedAccessException
      Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5208, astrFileName, gfnGetTSDataPath(astrFilePath)), ex)
    Catch ex As Exception
      Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5205, astrFileName), ex)
    End Try
    Return blnReturn
  End Function

  ''' <summary>
  ''' フォルダの存在チェック
  ''' </summary>
  ''' <param name="astrFolderPath">調査するフォルダのパス</param>
  ''' <param name="astrFolderName">例外発生時に表示するメッセージに使用するフォルダ呼称</param>
  ''' <returns>True:存在する/False:存在しない</returns>
  ''' <remarks></remarks>
  Public Shared Function gfnFolderExists(ByVal astrFolderPath As String, Optional ByVal astrFolderName As String = "情報") As Boolean
    Dim blnReturn As Boolean = False

    Try
      blnReturn = System.IO.Directory.Exists(astrFolderPath)
    Catch ex As System.UnauthorizedAccessException
      Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5208, astrFolderName, gfnGetTSDataPath(astrFolderPath)), ex)
    Catch ex As Exception
      Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5205, astrFolderName), ex)
    End Try
    Return blnReturn
  End Function

  ''' <summary>
  ''' ファイル情報取得
  ''' </summary>
  ''' <param name="astrFilePath">ファイル詳細を取得するファイルのパス</param>
  ''' <param name="astrFileName">例外発生時に表示するメッセージに使用するファイル呼称</param>
  ''' <returns>ファイル情報</returns>
  ''' <remarks></remarks>
  Public Shared Function gfnGetFileInfo(ByVal astrFilePath As String, Optional ByVal astrFileName As String = "情報") As System.IO.FileInfo
    Dim objFileInfo As System.IO.FileInfo = Nothing
    Try
      ' GetFileInfo also returns an object for a file that does not exist. Its Exists property
      ' tells whether the file is there.
      objFileInfo = My.Computer.FileSystem.GetFileInfo(astrFilePath)
    Catch ex As System.UnauthorizedAccessException
      Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5208, astrFileName, gfnGetTSDataPath(astrFilePath)), ex)
    Catch ex As Exception
      Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5205, astrFileName), ex)
    End Try
    Return objFileInfo
  End Function

  ''' <summary>
  ''' 情報格納用フォルダパス取得
  ''' </summary>
  ''' <param name="astrPath">情報格納用フォルダのパス</param>
  ''' <returns>情報格納用フォルダのパス</returns>
  ''' <remarks></remarks>
  Public Shared Function gfnGetTSDataPath(ByVal astrPath As String) As String
    Dim strReturn As String = String.Empty
    strReturn = astrPath

    Try
      ' For C:\Data\a.txt this gives C:\Data. An empty or invalid path throws, and a root such as
      ' C:\ has no parent, so FullName throws. In both cases the input path is returned unchanged.
      strReturn = System.IO.Directory.GetParent(astrPath).FullName
    Catch ex As Exception
      ' pathが無いときのパス取得の例外が出るが何もしない
    End Try

    Return strReturn
  End Function

End Class
