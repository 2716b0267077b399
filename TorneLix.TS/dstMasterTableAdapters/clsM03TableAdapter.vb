Imports System.ComponentModel

Namespace dstMasterTableAdapters

    ''' <summary>
    '''処遇改善テーブルアダプタクラス
    ''' </summary>
    ''' <remarks>処遇改善情報ファイルへの読み書きを担当する</remarks>
    <ToolboxItem(True)>
    <DataObject(True)>
    Public Class clsM03TableAdapter
        Inherits clsTableAdapterBase

#Region " コンストラクタ "

        ''' <summary>
        ''' The pattern fills the file name format with "*" so any matching file is listed. The
        ''' folder constant is also a format string, which FillBySearchKey and DeleteBySearchKey
        ''' fill with an office number and service type.
        ''' </summary>
        Public Sub New()

            '定数設定
            _fileNameFormat = String.Format(clsConstPath.GCstrShoguKaizenFileName, "*")
            _folderPath = clsConstPath.GCstrShoguKaizenFolder
            _dataSetName = "保守情報"
            _dataTableName = "処遇改善情報"

        End Sub

#End Region

#Region " Fill "

        ''' <summary>
        ''' 処遇改善情報を取得するFillメソッドの自動生成メソッドと置き換え
        ''' </summary>
        ''' <param name="dataTable">取得した情報を格納するdataTable</param>
        ''' <remarks>処遇改善フォルダを再帰的に調べ、情報ファイルをすべて読込む</remarks>
        Public Overridable Overloads Function Fill(ByVal dataTable As dstMaster.M03DataTable) As Integer

            ' With ClearBeforeFill off, rows from files are added to the existing ones, and the
            ' returned count includes both.
            If ClearBeforeFill Then
                dataTable.Clear()
            End If

            ' Reading starts at the root folder. If the folder is missing, nothing is read,
            ' AcceptChanges is skipped and the current row count is returned. The listing here
            ' passes False as its last argument.
            Dim shoguKaizenRootFolder As String = clsConstPath.GCstrShoguKaizenRootFolder
            '処遇改善フォルダが存在すれば読み込む
            If clsFile.gfnFolderExists(shoguKaizenRootFolder, "情報") Then
                'フォルダ以下のファイル一覧取得
                Dim files As IList(Of String) = _
                clsFile.gfnGetFiles(shoguKaizenRootFolder, _
                                    _fileNameFormat, _
                                    _dataTableName, _
                                    False)

                ' The name conversion wraps all reads and is restored in Finally even if one file
                ' fails to read.
                Try
                    ConvertNameForXmlFile(dataTable)
                    For Each file As String In files
                        clsXml.gfnReadXml(file, dataTable)
                    Next
                Finally
                    RestoreNameForProgram(dataTable)
                End Try

                dataTable.AcceptChanges()
            End If

            Return dataTable.Rows.Count
        End Function

#End Region

#Region " FillByKey "

        ''' <summary>
        ''' Reads records for one office, optionally narrowed to one service type, by formatting the
        ''' folder constant with both values. The last argument to gfnGetFiles is True only when a
        ''' service type is given, so calling with just an office number passes False.
        ''' </summary>
        Public Overridable Overloads Function FillBySearchKey(ByVal dataTable As dstMaster.M03DataTable, _
                                            ByVal astrJigyoshoNo As String, _
                                            Optional ByVal astrServiceShurui As String = "") As Integer

            ' Nothing throws, while an empty office number skips all reading and returns the
            ' current row count.
            If astrJigyoshoNo Is Nothing Then
                Throw New ArgumentNullException("事業所番号は省略不可です。")
            End If

            If ClearBeforeFill Then
                dataTable.Clear()
            End If

            If String.Empty.Equals(astrJigyoshoNo) = False Then

                Dim shoguKaizenFolder As String = _
                String.Format(clsConstPath.GCstrShoguKaizenFolder, astrJigyoshoNo, astrServiceShurui)
                'ファイルが存在すれば読み込む
                If clsFile.gfnFolderExists(shoguKaizenFolder, "情報") Then
                    'フォルダ以下のファイル一覧取得
                    Dim files As IList(Of String) = _
                    clsFile.gfnGetFiles(shoguKaizenFolder, _
                                        _fileNameFormat, _
                                        _dataTableName, _
                                        Not String.IsNullOrEmpty(astrServiceShurui))
                    Try
                        ConvertNameForXmlFile(dataTable)
                        For Each file As String In files
                            clsXml.gfnReadXml(file, dataTable)
                        Next
                    Finally
                        RestoreNameForProgram(dataTable)
                    End Try
                    ' Marks the loaded rows Unchanged so a following Update writes only real
                    ' edits.
                    dataTable.AcceptChanges()
                End If
            End If

            Return dataTable.Rows.Count
        End Function

#End Region

#Region " DeleteBySearchKey "

        ''' <summary>
        ''' Removes the formatted folder for one office, passing an empty service type. Any
        ''' exception is caught and turned into False. True means the folder was deleted, did not
        ''' exist, or the office number was empty.
        ''' </summary>
        Public Overridable Function DeleteBySearchKey(ByVal astrJigyoshoNo As String) As Boolean

            If astrJigyoshoNo Is Nothing Then
                Throw New ArgumentNullException("事業所番号は省略不可です。")
            End If

            Try

                If String.Empty.Equals(astrJigyoshoNo) = False Then

                    Dim shoguKaizenFolder As String = _
                        String.Format(clsConstPath.GCstrShoguKaizenFolder, astrJigyoshoNo, "")
                    If clsFile.gfnFolderExists(shoguKaizenFolder, "情報") Then
                        'ディレクトリが存在すれば削除する
                        clsFile.gsbDeleteFolder(shoguKaizenFolder, Me._dataTableName)
                    End If
                End If

            Catch ex As Exception
                Return False
            End Try

            Return True
        End Function

#End Region

#Region " Update "

        ''' <summary>
        ''' データテーブルに編集したデータをファイルに書込む
        ''' </summary>
        Public Overridable Overloads Function Update(ByVal dataTable As dstMaster.M03DataTable) As Integer

            ' Each record's file path is formatted from the office number, service type code and
            ' register date, so all three are needed to find a record's file.
            Dim jigyoshoNoColumn As Integer = dataTable.JigyoshoNoColumn.Ordinal
            Dim serviceShuruiColumn As Integer = dataTable.ServiceShuruiCodeColumn.Ordinal
            Dim registerColumn As Integer = dataTable.RegisterDateColumn.Ordinal

            Dim returnValue As Integer = 0

            '処遇改善マスターをファイルに書込み
            Try
                ConvertNameForXmlFile(dataTable)

                ' Added rows are handled apart from modified ones because their target folder may
                ' not exist yet and is created first.
                Dim editTable As dstMaster.M03DataTable = _
                DirectCast(dataTable.GetChanges(DataRowState.Added), dstMaster.M03DataTable)

                If editTable IsNot Nothing Then
                    Dim oneDataSet As New DataSet
                    oneDataSet.DataSetName = dataTable.DataSet.DataSetName
                    For Each editRow As DataRow In editTable.Rows
                        ' Reset plus Merge of a single row leaves Tables(0) holding only that row,
                        ' so each record gets its own file.
                        oneDataSet.Reset()
                        oneDataSet.Merge(New DataRow() {editRow})
                        Dim shoguKaizenFile As String = String.Format(clsConstPath.GCstrShoguKaizenFile, editRow(jigyoshoNoColumn), editRow(serviceShuruiColumn), editRow(registerColumn))
                        Dim ShoguKaizenFileFolder As String = System.IO.Path.GetDirectoryName(shoguKaizenFile)
                        If clsFile.gfnFolderExists(ShoguKaizenFileFolder, "情報") = False Then
                            clsFile.gsbCreateFolder(ShoguKaizenFileFolder, dataTable.TableName)
                        End If
                        clsXml.gsbWriteXml(shoguKaizenFile, oneDataSet.Tables(0))
                        returnValue = returnValue + 1
                    Next
                End If

                ' Modified rows are rewritten to the path built from their current values. This
                ' loop does not create any folder.
                editTable = DirectCast(dataTable.GetChanges(DataRowState.Modified), dstMaster.M03DataTable)
                If editTable IsNot Nothing Then
                    Dim oneDataSet As New DataSet
                    oneDataSet.DataSetName = dataTable.DataSet.DataSetName

                    For Each editRow As DataRow In editTable.Rows
                        oneDataSet.Reset()
                        oneDataSet.Merge(New DataRow() {editRow})
                        clsXml.gsbWriteXml(String.Format(clsConstPath.GCstrShoguKaizenFile, editRow(jigyoshoNoColumn), editRow(serviceShuruiColumn), editRow(registerColumn)), oneDataSet.Tables(0))
                        returnValue = returnValue + 1
                    Next
                End If

                editTable = DirectCast(dataTable.GetChanges(DataRowState.Deleted), dstMaster.M03DataTable)
                If editTable IsNot Nothing Then

                    For Each deleteRow As DataRow In editTable.Rows
                        ' All three path parts are read from the Original version, because a
                        ' deleted row's current values cannot be read.
                        Dim jigyoshoNo As String = deleteRow(jigyoshoNoColumn, DataRowVersion.Original).ToString
                        clsFile.gsbDeleteFile(String.Format(clsConstPath.GCstrShoguKaizenFile, jigyoshoNo, deleteRow(serviceShuruiColumn, DataRowVersion.Original), deleteRow(registerColumn, DataRowVersion.Original)), dataTable.TableName)
                        returnValue = returnValue + 1
                    Next
                End If
            Finally
                RestoreNameForProgram(dataTable)
            End Try

            ' Commits all changes only when every write and delete succeeded. The return value
            ' counts each file written or deleted.
            dataTable.AcceptChanges()
            Return returnValue
        End Function

#End Region

    End Class

End Namespace
