Option Explicit On
Option Strict On
Imports System.IO
Imports System.Security.Cryptography
Imports System.Xml
Imports System.Xml.Schema

''' <summary>
''' XML制御クラス
''' </summary>
Public NotInheritable Class clsXml
    ''' <summary>
    ''' XMLの読み込みに使用するXmlReaderSettingsオブジェクト
    ''' </summary>
    Private Shared pXmlReaderSettings As New XmlReaderSettings

    ''' <summary>
    ''' XMLの書き込みに使用するXmlWriterSettingsオブジェクト
    ''' </summary>
    Private Shared pXmlWriterSettings As New XmlWriterSettings

    ''' <summary>
    ''' XMLの読み込みエラーが発生した際の処理が定義されたイベント
    ''' </summary>
    Public Shared Event XmlException(ByVal sender As Object, ByVal e As XmlErrorEventArgs)

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' XmlWriterの設定を取得する関数
    ''' </summary>
    ''' <returns>XmlWriter設定オブジェクト</returns>
    Public Shared Function gfnGetXmlWriterSettings() As XmlWriterSettings

        ' Every call resets the same values on one shared XmlWriterSettings instance and returns
        ' that instance, so all writers in this class share it. A caller that alters the returned
        ' object changes it for everyone until the next call resets these properties.
        ' UTF8Encoding(False) writes no byte-order mark, and CloseOutput makes disposing the
        ' writer also close the stream it was created over.
        With pXmlWriterSettings
            ' 文字の正当性をチェックする
            .CheckCharacters = True
            ' すべてのクローズ メソッドを呼び出す
            .CloseOutput = True
            ' ドキュメントの整形式をチェックする
            .ConformanceLevel = ConformanceLevel.Document
            ' インデントの規則に従って要素とテキストを書式設定する
            .Indent = True
            ' xml:宣言を省略せずに出力
            .OmitXmlDeclaration = False
            ' 必要に応じて改行文字をエスケープする
            .NewLineHandling = NewLineHandling.Entitize
            ' 文字コードにUTF-8を使用する
            .Encoding = New System.Text.UTF8Encoding(False)
        End With

        Return pXmlWriterSettings

    End Function

    ''' <summary>
    ''' XmlReaderの設定を取得する関数
    ''' </summary>
    ''' <returns>XmlReader設定オブジェクト</returns>
    Public Shared Function gfnGetXmlReaderSettings() As XmlReaderSettings

        ' Only the listed properties of the shared reader settings are reset here. Schemas is not
        ' touched, so a schema set attached by the DataTable overload stays on the shared object
        ' for later callers of this overload. ValidationType.Schema makes the reader check content
        ' against whatever Schemas holds.
        With pXmlReaderSettings
            ' 文字の正当性をチェックする
            .CheckCharacters = True
            ' すべてのクローズ メソッドを呼び出す
            .CloseInput = True
            ' 文書の整形式をチェックする
            .ConformanceLevel = ConformanceLevel.Document
            ' コメントを無視する
            .IgnoreComments = True
            ' 処理命令を無視する
            .IgnoreProcessingInstructions = True
            ' 空白を無視する
            .IgnoreWhitespace = True
            ' XSDスキーマの検証を行う(スキーマ情報を必要としない場合はValidationType.Noneにする）
            .ValidationType = ValidationType.Schema
        End With

        Return pXmlReaderSettings

    End Function

    ''' <summary>
    ''' XmlReaderの設定を取得する関数
    ''' </summary>
    ''' <param name="dataTable">データテーブルオブジェクト</param>
    ''' <returns>XmlReader設定オブジェクト</returns>
    Public Shared Function gfnGetXmlReaderSettings(ByVal dataTable As DataTable) As XmlReaderSettings

        ' The schema is built from the XSD that the table's DataSet generates, so the table must
        ' belong to a DataSet; otherwise dataTable.DataSet is Nothing and the call fails before
        ' any file is opened. Any error or warning raised while reading the XSD reaches
        ' ShowCompileError, which rethrows it, so a bad schema surfaces as an exception from
        ' XmlSchema.Read.
        Dim schemaSet As New XmlSchemaSet
        Dim schema As XmlSchema = Nothing

        ' XML定義ファイル（XSD）の読み込み
        Using sr = New StringReader(dataTable.DataSet.GetXmlSchema())
            ' XSD定義の検証
            schema = XmlSchema.Read(sr, AddressOf ShowCompileError)
        End Using
        ' XSD定義の追加
        schemaSet.Add(schema)

        ' XmlReaderの設定を取得する
        pXmlReaderSettings = gfnGetXmlReaderSettings()
        ' XmlReaderの設定にXSD定義を追加する
        pXmlReaderSettings.Schemas = schemaSet

        ' A new XmlSchemaSet replaces the previous one on every call, so the returned settings
        ' validate only against this table's schema.
        Return pXmlReaderSettings
    End Function

    ''' <summary>
    ''' XMLファイル読込
    ''' </summary>
    ''' <param name="astrFilePath">XMLファイルの絶対パス</param>
    ''' <param name="aDataTable">データテーブル</param>
    ''' <returns>データテーブル</returns>
    Public Shared Function gfnReadXml(ByVal astrFilePath As String, ByVal aDataTable As DataTable) As DataTable
        ' The outcome is decided by the exception type. Access denial and any other failure are
        ' wrapped in clsDataAccessException and thrown. Malformed XML or a schema violation is
        ' reported only through the XmlException event, and the method still returns the table.
        Try
            'XMLファイルのストリームを開く
            Using reader As XmlReader = XmlReader.Create(astrFilePath, gfnGetXmlReaderSettings(aDataTable))
                'XMLファイルの読み込み
                aDataTable.ReadXml(reader)
            End Using
        Catch ex As Exception
            ' Access errors carry both the table name and the path converted by
            ' clsFile.gfnGetTSDataPath in message E5208.
            If TypeOf ex Is UnauthorizedAccessException Then
                '権限エラーの場合
                Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5208, New String() {aDataTable.TableName, clsFile.gfnGetTSDataPath(astrFilePath)}), ex)
            ElseIf TypeOf ex Is XmlException OrElse _
                   TypeOf ex Is XmlSchemaException Then
                'XMLのフォーマットエラーの場合
                RaiseEvent XmlException(astrFilePath, New XmlErrorEventArgs(aDataTable.TableName, astrFilePath, ex))
                ' Exit Try jumps to the Return below, so the caller receives whatever rows ReadXml
                ' loaded before the error. If no handler is attached to the event, nothing else
                ' signals the failure.
                Exit Try
            Else
                'その他の例外の場合
                Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5203, New String() {aDataTable.TableName}), ex)
            End If
        End Try

        Return aDataTable
    End Function

    ''' <summary>
    ''' 暗号化XMLファイル読込
    ''' </summary>
    ''' <param name="astrFilePath">XMLファイルの絶対パス</param>
    ''' <param name="aDataTable">データテーブル</param>
    ''' <returns>データテーブル</returns>
    Public Shared Function gfnReadXmlEnc(ByVal astrFilePath As String, ByVal aDataTable As DataTable) As DataTable
        ' Decryption must mirror gsbWriteXmlEnc step for step: the same password bytes, the same
        ' ResizeBytesArray derivation, and the default cipher mode and padding of RijndaelManaged.
        ' With anything else ReadXml receives unreadable bytes and fails, either as an XML format
        ' error or as a padding error in the E5203 branch.
        Try
            'XMLファイルを復号して読み込む

            'Rijndaelオブジェクトを作成
            Dim aRijndael As RijndaelManaged = New RijndaelManaged
            'パスワードから共有キーと初期化ベクタを作成
            Dim bKey As Byte() = System.Text.Encoding.UTF8.GetBytes("SKAUUIMRKTS")
            'キーとIVをセットする
            aRijndael.Key = ResizeBytesArray(bKey, aRijndael.Key.Length)
            ' Key and IV both start from the same password bytes and differ only in target length.
            ' The default Key is 32 bytes and the IV is 16, the block size, so each is resized
            ' separately by ResizeBytesArray.
            aRijndael.IV = ResizeBytesArray(bKey, aRijndael.IV.Length)

            'ファイルから読み込むためのFileStreamオブジェクトを作成する
            Using fs As New FileStream(astrFilePath, FileMode.Open, FileAccess.Read)
                'デクリプタオブジェクトの作成
                Dim decryptor As ICryptoTransform = aRijndael.CreateDecryptor()
                '復号化のためのCryptoStreamを作成する
                Using crypt As New CryptoStream(fs, decryptor, CryptoStreamMode.Read)
                    'XmlReaderFactoryを使用してXmlReaderを作成する
                    Using aReader As XmlReader = XmlReader.Create(crypt, gfnGetXmlReaderSettings(aDataTable))
                        'XMLファイルの読み込み
                        aDataTable.ReadXml(aReader)
                    End Using
                End Using
            End Using
        Catch ex As Exception
            If TypeOf ex Is UnauthorizedAccessException Then
                '権限エラーの場合
                Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5208, New String() {aDataTable.TableName, clsFile.gfnGetTSDataPath(astrFilePath)}), ex)
            ElseIf TypeOf ex Is XmlException OrElse _
                   TypeOf ex Is XmlSchemaException Then
                'XMLのフォーマットエラーの場合
                RaiseEvent XmlException(astrFilePath, New XmlErrorEventArgs(aDataTable.TableName, astrFilePath, ex))
                ' As in the unencrypted reader, the partly loaded table is returned after the
                ' event is raised.
                Exit Try
            Else
                'その他の例外の場合
                Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5203, New String() {aDataTable.TableName}), ex)
            End If
        End Try

        Return aDataTable
    End Function

    ''' <summary>
    ''' XMLファイル書込
    ''' </summary>
    ''' <param name="astrFilePath">XMLファイルの絶対パス</param>
    ''' <param name="aDataTable">データテーブル</param>
    Public Shared Sub gsbWriteXml(ByVal astrFilePath As String, ByVal aDataTable As DataTable)
        ' The free-space check runs outside the Try, so any exception it throws reaches the caller
        ' unwrapped rather than as clsDataAccessException.
        clsFile.gsbCheckFreeSpace()
        Try
            'ドライブ、ディレクトリ、パスから、
            'ファイル名と拡張子を除いた部分を返す
            Dim dir As String = Path.GetDirectoryName(astrFilePath)
            '同名フォルダが存在するか調べる
            If clsFile.gfnFolderExists(dir, "情報") = True Then
                ' 既にファイルが存在していれば、ReadOnly、Hiddenを解除する
                Dim fi As New FileInfo(astrFilePath)
                ' Clearing the attributes lets XmlWriter.Create overwrite the file. Windows
                ' refuses to overwrite a read-only or hidden file, which would surface as
                ' UnauthorizedAccessException and message E5209.
                If fi.Exists Then
                    ' Assigning FileAttributes.Normal clears every attribute at once. A file that
                    ' is both read-only and hidden is therefore fully reset by the first branch,
                    ' and the ElseIf is reached only for hidden files that are not read-only.
                    If (fi.Attributes And FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then
                        ' ReadOnlyの場合は解除
                        fi.Attributes = FileAttributes.Normal
                    ElseIf (fi.Attributes And FileAttributes.Hidden) = FileAttributes.Hidden Then
                        ' Hiddenの場合は解除
                        fi.Attributes = FileAttributes.Normal
                    End If
                End If
            Else
                'フォルダを作成
                clsFile.gsbCreateFolder(dir, "情報")
            End If

            'XmlWriterオブジェクトを作成する
            Using writer As XmlWriter = XmlWriter.Create(astrFilePath, gfnGetXmlWriterSettings())
                'XMLファイルへの書き込み
                aDataTable.WriteXml(writer)
            End Using

            '権限エラーの場合
        Catch ex As UnauthorizedAccessException
            ' This catch must stay before the general one. VB picks the first matching Catch, so
            ' moving it down would turn permission errors into the generic E5204 message.
            Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5209, New String() {aDataTable.TableName, clsFile.gfnGetTSDataPath(astrFilePath)}), ex)
            'その他の例外の場合
        Catch ex As Exception
            Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5204, New String() {aDataTable.TableName}), ex)
        End Try


    End Sub

    ''' <summary>
    ''' 暗号化XMLファイル書込
    ''' </summary>
    ''' <param name="astrFilePath">XMLファイルの絶対パス</param>
    ''' <param name="aDataTable">データテーブル</param>
    Public Shared Sub gsbWriteXmlEnc(ByVal astrFilePath As String, ByVal aDataTable As DataTable)
        ' Same free-space check and folder preparation as gsbWriteXml, done before the cipher is
        ' set up.
        clsFile.gsbCheckFreeSpace()
        ' Disposal order matters below. The XmlWriter is disposed first, and because CloseOutput
        ' is set it also closes the CryptoStream, which writes the final padded block before the
        ' FileStream closes. A file closed without that block cannot be decrypted.
        Try
            'XMLオブジェクトを暗号化してXMLファイルに書き込む
            'ドライブ、ディレクトリ、パスから、ファイル名と拡張子を除いた部分を返す
            Dim dir As String = Path.GetDirectoryName(astrFilePath)
            '同名フォルダが存在するか調べる
            If clsFile.gfnFolderExists(dir, "情報") = True Then
                ' 既にファイルが存在していれば、ReadOnly、Hiddenを解除する
                Dim fi As New FileInfo(astrFilePath)
                ' The attributes are reset as in gsbWriteXml, because FileMode.Create below would
                ' otherwise be refused for a read-only or hidden file.
                If fi.Exists Then
                    If (fi.Attributes And FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then
                        ' ReadOnlyの場合は解除
                        fi.Attributes = FileAttributes.Normal
                    ElseIf (fi.Attributes And FileAttributes.Hidden) = FileAttributes.Hidden Then
                        ' Hiddenの場合は解除
                        fi.Attributes = FileAttributes.Normal
                    End If
                End If
            Else
                'フォルダを作成
                clsFile.gsbCreateFolder(dir, "情報")
            End If

            'Rijndaelオブジェクトを作成する
            Dim aRijndael As RijndaelManaged = New RijndaelManaged
            'パスワードから共有キーと初期化ベクタを作成
            Dim bKey As Byte() = System.Text.Encoding.UTF8.GetBytes("SKAUUIMRKTS")
            'キーとIVをセットする
            aRijndael.Key = ResizeBytesArray(bKey, aRijndael.Key.Length)
            ' These two lines must stay identical to those in gfnReadXmlEnc, since the file can
            ' only be read back with the same Key and IV.
            aRijndael.IV = ResizeBytesArray(bKey, aRijndael.IV.Length)

            '書き込むファイルが既に存在している場合は、FileModeがCreateならば上書きされる
            Using fs As New FileStream(astrFilePath, FileMode.Create, FileAccess.Write)
                'エンクリプタオブジェクトの作成
                Dim encryptor As ICryptoTransform = aRijndael.CreateEncryptor()
                '暗号化するためのCryptoStreamを作成する
                Using crypt As New CryptoStream(fs, encryptor, CryptoStreamMode.Write)
                    'XmlWriterオブジェクトを作成する
                    Using writer As XmlWriter = XmlWriter.Create(crypt, gfnGetXmlWriterSettings())
                        'XMLファイルへの書き込み
                        aDataTable.WriteXml(writer)
                    End Using
                End Using
            End Using
        Catch ex As UnauthorizedAccessException
            '権限エラーの場合
            Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5209, New String() {aDataTable.TableName, clsFile.gfnGetTSDataPath(astrFilePath)}), ex)
        Catch ex As Exception
            '例外の場合
            Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5204, New String() {aDataTable.TableName}), ex)
        End Try
    End Sub

    ''' <summary>
    ''' XMLファイル書込
    ''' </summary>
    ''' <param name="astrFilePath">XMLファイルの絶対パス</param>
    ''' <param name="astrValue">XMLオブジェクト（文字列）</param>
    ''' <returns>成否</returns>
    Public Shared Function gfnWriteXml(ByVal astrFilePath As String, ByVal astrValue As String) _
    As Boolean

        ' This stays False until the file has been written. Every failure below throws, so the
        ' function returns True whenever it returns at all.
        Dim mblnIsSuccess As Boolean = False

        clsFile.gsbCheckFreeSpace()

        ' LoadXml runs before the file is opened. A string that is not well-formed XML therefore
        ' throws XmlException (E5211) before XmlWriter.Create, leaving any existing file content
        ' untouched.
        Try
            'ドライブ、ディレクトリ、パスから、
            'ファイル名と拡張子を除いた部分を返す
            Dim dir As String = Path.GetDirectoryName(astrFilePath)

            If clsFile.gfnFolderExists(dir, "情報") = True Then
                ' 既にファイルが存在していれば、ReadOnly、Hiddenを解除する
                Dim fi As New FileInfo(astrFilePath)
                If fi.Exists Then
                    If (fi.Attributes And FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then
                        ' ReadOnlyの場合は解除
                        fi.Attributes = FileAttributes.Normal
                    ElseIf (fi.Attributes And FileAttributes.Hidden) = FileAttributes.Hidden Then
                        ' Hiddenの場合は解除
                        fi.Attributes = FileAttributes.Normal
                    End If
                End If
            Else
                'フォルダを作成
                clsFile.gsbCreateFolder(dir, "情報")
            End If

            'XML文書オブジェクトを作成する
            Dim document As New XmlDocument

            'XMLのフォーマットを読み込む
            document.LoadXml(astrValue)

            'XmlWriterオブジェクトを作成しながらファイルを開く
            Using writer As XmlWriter = XmlWriter.Create(astrFilePath, gfnGetXmlWriterSettings())
                'XMLファイルへの書き込み
                document.Save(writer)
            End Using

            ' This is reached only after the Using block has disposed the writer, so the file is
            ' complete and closed when success is recorded.
            mblnIsSuccess = True

            '権限エラーの場合
        Catch ex As UnauthorizedAccessException
            ' There is no DataTable in this overload, so the message uses a fixed label in place
            ' of a table name.
            Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5209, New String() {"ファイル", clsFile.gfnGetTSDataPath(astrFilePath)}), ex)
        Catch ex As XmlException
            ' This catches parse errors from LoadXml. It must precede the general Exception catch,
            ' or such errors would get the E5204 message.
            Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5211, New String() {"文字列はXMLとして"}), ex)
            'その他の例外の場合
        Catch ex As Exception
            Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5204, New String() {"ファイル"}), ex)

        End Try


        Return mblnIsSuccess
    End Function

    ''' <summary>
    ''' XMLスキーマ検証時にエラーが発生した場合にエラーを表示するイベントハンドラ
    ''' </summary>
    ''' <param name="sender">イベントソースのオブジェクトを指す参照</param>
    ''' <param name="e">イベントを処理するために必要なデータをもつオブジェクト</param>
    Private Shared Sub ShowCompileError(ByVal sender As Object, ByVal e As ValidationEventArgs)

        '例外を発生
        Throw e.Exception

    End Sub

    ''' <summary>
    ''' XMLのエスケープ処理を行う関数（パス名なし）
    ''' </summary>
    ''' <param name="value">文字列</param>
    ''' <returns>エスケープ後文字列</returns>
    Public Shared Function gfnConvertEscapeString(ByVal value As String) As String
        ' "&" is replaced first so that the ampersands introduced by the later replacements are
        ' not escaped again. For example, "<" becomes "&lt;", whereas replacing "&" afterwards
        ' would turn it into "&amp;lt;". Only &, <, > and the double quote (Chr(34)) are
        ' converted.
        Try
            '最初に「&」を捜して置き換えればいい
            gfnConvertEscapeString = _
                value.Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;").Replace(Chr(34), "&quot;")
        Catch ex As Exception
            ' A value of Nothing makes Replace throw NullReferenceException, which lands here, so
            ' Nothing is returned unchanged.
            gfnConvertEscapeString = value
        End Try
    End Function

    ''' <summary>
    ''' XML読み込み処理（ファイル）
    ''' </summary>
    ''' <param name="astrFilePath">ファイルパス</param>
    ''' <returns>キーと値が格納されたDictionaryオブジェクト</returns>
    Public Shared Function gfnReadXml(ByVal astrFilePath As String) As Dictionary(Of String, String)
        ' The document is flattened into element-name/text pairs. Each text node is stored under
        ' the name of the element most recently opened, so for <a><b>1</b></a> the result holds
        ' only "b" with "1". Elements without text add nothing.
        Dim pXmlData As New Dictionary(Of String, String)

        '要素名、値を格納する変数
        Dim strKey As String = Nothing
        Dim strValue As String = Nothing

        ' No settings are passed, so this reader does no schema validation. Whitespace-only nodes
        ' arrive as Whitespace rather than Text and are skipped by the Select Case.
        Try
            'XMLファイルのストリームを開く
            Using reader As XmlReader = XmlReader.Create(astrFilePath)

                'XMLファイル全体を読み込む
                While reader.Read()
                    Select Case reader.NodeType
                        Case XmlNodeType.Element
                            '要素の場合、要素名を取得して変数に格納する
                            strKey = reader.LocalName
                        ' CDATA sections have their own node type and are not collected.
                        Case XmlNodeType.Text
                            '要素のテキストノードの場合
                            'テキスト（値）を変数に格納し、ディクショナリに値を格納する
                            strValue = reader.Value
                            ' Dictionary.Add throws ArgumentException when the same element name
                            ' carries text twice, for example two <item> elements. That exception
                            ' falls into the final Else branch and becomes E5203.
                            pXmlData.Add(strKey, strValue)
                    End Select
                End While
            End Using
        Catch ex As Exception
            If TypeOf ex Is UnauthorizedAccessException Then
                '権限エラーの場合
                Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5208, New String() {"ファイル", clsFile.gfnGetTSDataPath(astrFilePath)}), ex)
            ElseIf TypeOf ex Is XmlException OrElse _
                   TypeOf ex Is XmlSchemaException Then
                'XMLのフォーマットエラーの場合
                RaiseEvent XmlException(astrFilePath, New XmlErrorEventArgs("ファイル", astrFilePath, ex))
                ' As in the DataTable readers, the entries gathered before the error are returned.
                Exit Try
            Else
                'その他の例外の場合
                Throw New clsDataAccessException(clsMessage.gfnGetErrorMessage(ErrorMessage.E5203, New String() {"ファイル"}), ex)
            End If
        End Try

        Return pXmlData

    End Function

    ''' <summary>
    ''' byte配列の値を変更する関数
    ''' </summary>
    ''' <param name="bytes">変更するbyte配列</param>
    ''' <param name="newSize">変更後のbyte配列の長さ</param>
    ''' <returns>変更後のbyte配列</returns>
    Private Shared Function ResizeBytesArray(ByVal bytes As Byte(), ByVal newSize As Integer) As Byte()
        ' An upper bound of newSize - 1 gives exactly newSize bytes, all starting at zero.
        ' Positions not reached by the copy stay zero.
        Dim newBytes(newSize - 1) As Byte
        ' When the input is no longer than the target, it is copied as is. For example, 11 bytes
        ' into 16 fill positions 0 to 10, and positions 11 to 15 remain zero.
        If bytes.Length <= newSize Then
            'パスワードが新しい配列の長さより短い時は、そのままコピー
            For i As Integer = 0 To bytes.Length - 1
                newBytes(i) = bytes(i)
            Next
        Else
            'パスワードが新しい配列の長さより長い時は、
            '新しい配列の長さで割ったあまりの位置に、XORでコピー
            Dim pos As Integer = 0
            ' A longer input wraps around and folds in with XOR. For example, 20 bytes into 16
            ' fill positions 0 to 15 with bytes 0 to 15, then bytes 16 to 19 are XORed into
            ' positions 0 to 3. Every slot starts at zero, so the first pass is a plain copy.
            For i As Integer = 0 To bytes.Length - 1
                newBytes(pos) = newBytes(pos) Xor bytes(i)
                pos += 1
                ' pos returns to 0 when it reaches newBytes.Length, keeping it within 0 to newSize
                ' - 1.
                If newBytes.Length <= pos Then
                    pos = 0
                End If
            Next
        End If
        Return newBytes
    End Function

End Class ' clsXml
