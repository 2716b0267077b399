Imports System.Xml

''' <summary>
''' XMLクラス
''' </summary>
''' <remarks></remarks>
Public NotInheritable Class clsXml
    Private Sub New()
    End Sub

    ''' <summary>
    ''' Both settings objects are shared by all callers. The getters reset their properties on each
    ''' call, but Schemas is set only by the DataTable overload. The parameterless reader getter
    ''' therefore returns whatever schema set was attached last.
    ''' </summary>
    Private Shared pXmlReaderSettings As New XmlReaderSettings
    Private Shared pXmlWriterSettings As New XmlWriterSettings
    ''' <summary>
    ''' XmlException発生時イベントハンドラ
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Delegate Sub XmlExceptionEventHandler(ByVal sender As Object, ByVal e As XmlErrorEventArgs)
    ''' <summary>
    ''' XmlException発生時イベント
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Event XmlException As XmlExceptionEventHandler

    ''' <summary>
    ''' XmlWriterSettingsの取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function gfnGetXmlWriterSettings() As XmlWriterSettings
        ' Output is indented UTF-8 without a byte-order mark, with an XML declaration. Newline
        ' characters that reading would normalize are written as character references.
        With pXmlWriterSettings
            .CheckCharacters = True
            .CloseOutput = True
            .ConformanceLevel = ConformanceLevel.Document
            .Indent = True
            .OmitXmlDeclaration = False
            .NewLineHandling = NewLineHandling.Entitize
            .Encoding = New System.Text.UTF8Encoding(False)
        End With
        Return pXmlWriterSettings
    End Function

    ''' <summary>
    ''' XmlReaderSettingsの取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function gfnGetXmlReaderSettings() As XmlReaderSettings
        ' Comments, processing instructions and insignificant whitespace are skipped, and schema
        ' validation is switched on. That validation relies on the Schemas that the DataTable
        ' overload attaches.
        With pXmlReaderSettings
            .CheckCharacters = True
            .CloseInput = True
            .ConformanceLevel = ConformanceLevel.Document
            .IgnoreComments = True
            .IgnoreProcessingInstructions = True
            .IgnoreWhitespace = True
            .ValidationType = ValidationType.Schema
        End With
        Return pXmlReaderSettings
    End Function

    ''' <summary>
    ''' XmlReaderSettingsの取得
    ''' </summary>
    ''' <param name="dataTable">出力データテーブル</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function gfnGetXmlReaderSettings(ByVal dataTable As DataTable) As XmlReaderSettings
        ' The schema comes from the table's parent DataSet, so the table must belong to a DataSet.
        ' Otherwise DataSet is Nothing and this line throws.
        Dim xsSchemes As New Xml.Schema.XmlSchemaSet()
        Dim xsSchema As Xml.Schema.XmlSchema = Nothing
        Using reader As New System.IO.StringReader(dataTable.DataSet.GetXmlSchema())
            ' Schema compile problems go to ShowCompileError, which rethrows them. A bad schema
            ' therefore surfaces as an exception from this method.
            xsSchema = Xml.Schema.XmlSchema.Read(reader, AddressOf ShowCompileError)
        End Using
        xsSchemes.Add(xsSchema)

        ' The base settings are refreshed first, and the new schema set then replaces any earlier
        ' one.
        pXmlReaderSettings = gfnGetXmlReaderSettings()
        pXmlReaderSettings.Schemas = xsSchemes
        Return pXmlReaderSettings
    End Function

    ''' <summary>
    ''' 暗号化されていないXMLファイル読込
    ''' </summary>
    ''' <param name="astrFilePath">ファイルパス</param>
    ''' <param name="aDataTable">データテーブルオブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function gfnReadXml(ByVal astrFilePath As String, ByVal aDataTable As DataTable) As DataTable
        Try
            ' The reader validates against the table's own schema while ReadXml loads rows into
            ' aDataTable.
            Using reader As XmlReader = XmlReader.Create(astrFilePath, gfnGetXmlReaderSettings(aDataTable))
                aDataTable.ReadXml(reader)
            End Using
        Catch ex As Exception
            ' Access denial and other failures are thrown as clsDataAccessException. XML and
            ' schema errors are raised as the XmlException event instead of being thrown, so the
            ' table is returned with whatever rows were loaded before the error.
            Select Case True
                Case TypeOf (ex) Is UnauthorizedAccessException
                    Throw New clsDataAccessException( _
                        clsMessage.gfnGetErrorMessage(ErrorMessage.E5208, aDataTable.TableName, _
                        clsFile.gfnGetParentFolderPath(astrFilePath)), ex)
                Case TypeOf (ex) Is Xml.XmlException OrElse _
                    TypeOf (ex) Is Xml.Schema.XmlSchemaException
                    RaiseEvent XmlException(astrFilePath, New XmlErrorEventArgs(aDataTable.TableName, _
                        astrFilePath, ex))
                Case Else
                    Throw New clsDataAccessException( _
                        clsMessage.gfnGetErrorMessage(ErrorMessage.E5203, aDataTable.TableName), ex)
            End Select
        End Try
        Return aDataTable
    End Function

    ''' <summary>
    ''' XMLファイル暗号化ファイル読み込み
    ''' </summary>
    ''' <param name="astrFilePath">ファイルパス</param>
    ''' <param name="aDataTable">データテーブルオブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function gfnReadXmlEnc(ByVal astrFilePath As String, ByVal aDataTable As DataTable) As DataTable
        Try
            'Rijndaelオブジェクトの作成
            Dim rijndael As New Security.Cryptography.RijndaelManaged()
            '共有鍵の設定
            Dim key As Byte() = System.Text.Encoding.UTF8.GetBytes(clsConstFile.GCstrEncPassword)
            '共通鍵とする文字列を、RijndaelのKeyプロパティとIVプロパティのサイズに変更
            rijndael.Key = ResizeBytesArray(key, rijndael.Key.Length)
            ' Key and IV are both derived from the same UTF-8 bytes, resized to each property's
            ' length. With the default RijndaelManaged sizes that is 32 bytes for Key and 16 for
            ' IV. The file must have been encrypted with the same derivation.
            rijndael.IV = ResizeBytesArray(key, rijndael.IV.Length)

            Using fs As New IO.FileStream(astrFilePath, IO.FileMode.Open, IO.FileAccess.Read)
                Dim decryptor As Security.Cryptography.ICryptoTransform = rijndael.CreateDecryptor()
                ' Decryption happens as the XmlReader pulls bytes. A wrong key or a damaged file
                ' shows up during ReadXml as a CryptographicException or an XML error.
                Using cs As New Security.Cryptography.CryptoStream(fs, decryptor, _
                    Security.Cryptography.CryptoStreamMode.Read)
                    Using reader As XmlReader = XmlReader.Create(cs, gfnGetXmlReaderSettings(aDataTable))
                        aDataTable.ReadXml(reader)
                    End Using
                End Using
            End Using
        Catch ex As Exception
            ' Handling matches the plain reader. A CryptographicException falls into the general
            ' E5203 case.
            Select Case True
                Case TypeOf (ex) Is UnauthorizedAccessException
                    Throw New clsDataAccessException( _
                        clsMessage.gfnGetErrorMessage(ErrorMessage.E5208, aDataTable.TableName, _
                        clsFile.gfnGetParentFolderPath(astrFilePath)), ex)
                Case TypeOf (ex) Is Xml.XmlException OrElse _
                    TypeOf (ex) Is Xml.Schema.XmlSchemaException
                    RaiseEvent XmlException(astrFilePath, New XmlErrorEventArgs(aDataTable.TableName, _
                        astrFilePath, ex))
                Case Else
                    Throw New clsDataAccessException( _
                        clsMessage.gfnGetErrorMessage(ErrorMessage.E5203, aDataTable.TableName), ex)
            End Select
        End Try
        Return aDataTable
    End Function

    ''' <summary>
    ''' XMLファイルへの書き込み
    ''' </summary>
    ''' <param name="astrFilePath">ファイルパス</param>
    ''' <param name="aDataTable">データテーブルオブジェクト</param>
    ''' <remarks></remarks>
    Public Shared Sub gsbWriteXml(ByVal astrFilePath As String, ByVal aDataTable As DataTable)
        ' Called before the Try block, so anything it throws is not wrapped as
        ' clsDataAccessException.
        clsFile.gsbCheckFreeSpace(Nothing, 0L)
        Try
            Dim strFolderPath As String = System.IO.Path.GetDirectoryName(astrFilePath)
            ' A missing folder is created. When the folder exists, an existing read-only or hidden
            ' file is reset to Normal so the writer can overwrite it.
            If clsFile.gfnFolderExists(strFolderPath, "情報") Then
                Dim fiFileInfo As New IO.FileInfo(astrFilePath)
                If fiFileInfo.Exists Then
                    ' Setting Normal clears every attribute, so a file that is both read-only and
                    ' hidden is fully reset through this first branch.
                    If (fiFileInfo.Attributes And IO.FileAttributes.ReadOnly) = IO.FileAttributes.ReadOnly Then
                        '読み取り専用のときは書込み可能に
                        fiFileInfo.Attributes = IO.FileAttributes.Normal
                    ElseIf (fiFileInfo.Attributes And IO.FileAttributes.Hidden) = IO.FileAttributes.Hidden Then
                        '隠しファイルのときは標準に
                        fiFileInfo.Attributes = IO.FileAttributes.Normal
                    End If
                End If
            Else
                '各システムの「情報」ディレクトリを作成
                clsFile.gsbCreateFolder(strFolderPath, "情報")
            End If
            ' The file is created or overwritten. The writer is disposed even when WriteXml fails.
            Using writer As XmlWriter = XmlWriter.Create(astrFilePath, gfnGetXmlWriterSettings)
                aDataTable.WriteXml(writer)
            End Using
        Catch ex As UnauthorizedAccessException '書込み不可
            ' Access denial gives E5209 with the parent folder, and every other failure gives
            ' E5204. Both keep the original as the inner exception.
            Throw New clsDataAccessException( _
                clsMessage.gfnGetErrorMessage(ErrorMessage.E5209, aDataTable.TableName, _
                clsFile.gfnGetParentFolderPath(astrFilePath)), ex)
        Catch ex As Exception
            Throw New clsDataAccessException( _
                clsMessage.gfnGetErrorMessage(ErrorMessage.E5204, aDataTable.TableName), ex)
        End Try
    End Sub

    ''' <summary>XMLファイル読込
    ''' </summary>
    ''' <param name="astrFilePath">ファイルパス</param>
    ''' <returns>プロパティ名(キー)とプロパティ値(バリュー)のコレクション</returns>
    ''' <remarks></remarks>
    Public Shared Function gfnReadXml(ByVal astrFilePath As String) As Dictionary(Of String, String)
        Dim aDictionary As New Dictionary(Of String, String)
        Try
            Using reader As XmlReader = XmlReader.Create(astrFilePath)
                Dim strKey As String = Nothing
                Dim strValue As String = Nothing
                ' The file is read as a flat list: each text node is paired with the most recent
                ' element name. Example: <a><b>1</b></a> gives b=1. Empty elements add nothing.
                While reader.Read
                    'ノードの読込
                    Select Case reader.NodeType
                        Case XmlNodeType.Element
                            '開始タグ
                            strKey = reader.LocalName
                        Case XmlNodeType.Text
                            'タグの値
                            strValue = reader.Value
                            ' Add throws on a repeated element name, which the handler reports as
                            ' E5203.
                            aDictionary.Add(strKey, strValue)
                    End Select
                End While
            End Using
        Catch ex As Exception
            Select Case True
                Case TypeOf (ex) Is UnauthorizedAccessException
                    Throw New clsDataAccessException( _
                        clsMessage.gfnGetErrorMessage(ErrorMessage.E5208, "ファイル", _
                        clsFile.gfnGetParentFolderPath(astrFilePath)), ex)
                ' As in the table readers, XML errors raise the event and the dictionary is
                ' returned with the pairs read so far.
                Case TypeOf (ex) Is Xml.XmlException OrElse _
                    TypeOf (ex) Is Xml.Schema.XmlSchemaException
                    RaiseEvent XmlException(astrFilePath, New XmlErrorEventArgs("ファイル", _
                        astrFilePath, ex))
                Case Else
                    Throw New clsDataAccessException( _
                        clsMessage.gfnGetErrorMessage(ErrorMessage.E5203, "ファイル"), ex)
            End Select
        End Try
        Return aDictionary
    End Function


    ''' <summary>
    ''' DataTableにコンパイルエラーを表示する
    ''' </summary>
    ''' <param name="sender">イベントの発生オブジェクト</param>
    ''' <param name="e">イベント引数</param>
    ''' <remarks>スキーマ内にエラーがある場合、Exception.Messageにスキーマ行目、列が表示される </remarks>
    Private Shared Sub ShowCompileError(ByVal sender As Object, ByVal e As System.Xml.Schema.ValidationEventArgs)
        ' Rethrowing stops XmlSchema.Read in gfnGetXmlReaderSettings at the first schema problem.
        Throw e.Exception
    End Sub

    ''' <summary>
    ''' バイト配列のサイズを変更する
    ''' </summary>
    ''' <param name="bytes">もとのバイト配列</param>
    ''' <param name="newSize">新しいバイト配列のサイズ</param>
    ''' <returns>長さがnewSizeのバイト配列</returns>
    Private Shared Function ResizeBytesArray(ByVal bytes As Byte(), ByVal newSize As Integer) As Byte()
        '新しいバイト配列を作成
        Dim newBytes(newSize - 1) As Byte
        ' Shorter input is copied and the remaining bytes stay zero. Example: 5 bytes into 16
        ' gives those 5 bytes followed by 11 zeros.
        If bytes.Length <= newSize Then
            '新しいバイト配列の方が大きい時は、長さが足りる限りコピー
            For i As Integer = 0 To bytes.Length - 1
                newBytes(i) = bytes(i)
            Next
        Else
            '新しいバイト配列の方が小さい時は、ループさせながら排他的論理和をとる
            Dim j As Integer = 0
            ' Longer input is folded by XOR, wrapping around the array. Example: 20 bytes into 16
            ' fills positions 0 to 15, then XORs bytes 16 to 19 into positions 0 to 3.
            For i As Integer = 0 To bytes.Length - 1
                newBytes(j) = newBytes(j) Xor bytes(i)
                j += 1
                If j >= newBytes.Length Then
                    j = 0
                End If
            Next
        End If
        Return newBytes
    End Function
End Class
