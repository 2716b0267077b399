Imports System.ComponentModel

Namespace dstMasterTableAdapters

    ''' <summary>
    '''事業所情報テーブルアダプタクラス
    ''' </summary>
    ''' <remarks>事業所情報情報ファイルへの読み書きを担当する</remarks>
    <ToolboxItem(True)>
    <DataObject(True)>
    Public Class clsM01TableAdapter
        Inherits clsTableAdapterBase

#Region " コンストラクタ "

        ''' <summary>
        ''' Sets the fields the inherited members use. The file name pattern fills the encrypted
        ''' name format with "*", so one pattern matches the file for every office number. Fill and
        ''' AllDelete list files with this pattern only when enc is True.
        ''' </summary>
        Public Sub New()

            '事業所情報情報操作向け定数設定
            _fileNameFormat = String.Format(clsConstPath.GCstrJigyoshoFileNameEnc, "*")
            _folderPath = clsConstPath.GCstrJigyoshoFolder

            _dataSetName = "保守情報"
            _dataTableName = "事業所情報"

        End Sub

#End Region

#Region " Fill "

        ''' <summary>
        ''' 事業所情報情報を取得するFillメソッドの自動生成メソッドと置き換え
        ''' </summary>
        ''' <param name="dataTable">取得した情報を格納するdataTable</param>
        ''' <remarks>事業所フォルダを再帰的に調べ、情報ファイルをすべて読込む</remarks>
        <DataObjectMethod(DataObjectMethodType.Fill, True)>
        Public Overridable Overloads Function Fill(ByVal dataTable As dstMaster.M01DataTable, Optional ByVal enc As Boolean = True) As Integer
            ' When ClearBeforeFill is off, the rows read here are added to those already in the
            ' table, so the returned count covers both old and new rows.
            If ClearBeforeFill Then
                dataTable.Clear()
            End If

            'フォルダ以下のファイル一覧取得
            Dim files As IList(Of String) = Nothing
            ' The enc flag picks both the name pattern here and the reader in the loop below. True
            ' lists encrypted-name files and reads them with gfnReadXmlEnc. False lists plain-name
            ' files and reads them with gfnReadXml.
            If enc Then
                files = clsFile.gfnGetFiles(Me._folderPath, Me._fileNameFormat, Me._dataTableName, True)
            Else
                files = clsFile.gfnGetFiles(Me._folderPath,
                String.Format(clsConstPath.GCstrJigyoshoFileName, "*"), Me._dataTableName, True)
            End If

            'ファイルを読み込む
            '--事業所
            Try
                ' ConvertNameForXmlFile runs before any read, and RestoreNameForProgram runs in
                ' the Finally block. That way the table gets its program-side naming back even
                ' when a file read throws.
                ConvertNameForXmlFile(dataTable)
                '事業所情報を読み込み
                For Each file As String In files
                    If enc Then
                        clsXml.gfnReadXmlEnc(file, dataTable)
                    Else
                        clsXml.gfnReadXml(file, dataTable)
                    End If
                Next
            Finally
                RestoreNameForProgram(dataTable)
            End Try

            ' Loaded rows are marked Unchanged, so a later Update finds no pending changes for
            ' them and does not write them back. If a read throws, this line is skipped.
            dataTable.AcceptChanges()
            Return dataTable.Rows.Count
        End Function

#End Region

#Region " AllDelete "

        ''' <summary>
        ''' Lists files the same way Fill does and deletes each one without touching any DataTable.
        ''' The return value is the number of files listed, each of which was passed to
        ''' gsbDeleteFile.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Delete, True)>
        Public Overridable Overloads Function AllDelete(Optional ByVal enc As Boolean = True) As Integer
            'フォルダ以下のファイル一覧取得
            Dim files As IList(Of String) = Nothing
            If enc Then
                files = clsFile.gfnGetFiles(Me._folderPath, Me._fileNameFormat, Me._dataTableName, True)
            Else
                files = clsFile.gfnGetFiles(Me._folderPath,
                String.Format(clsConstPath.GCstrJigyoshoFileName, "*"), Me._dataTableName, True)
            End If
            '削除する
            For Each file As String In files
                clsFile.gsbDeleteFile(file, "事業所情報")
            Next

            Return files.Count
        End Function

#End Region

#Region " FillByKey "

        ''' <summary>
        ''' 事業所情報情報を取得するFillメソッドの自動生成メソッドと置き換え
        ''' </summary>
        ''' <param name="dataTable">取得した情報を格納するdataTable</param>
        ''' <param name="JigyoshoNo">取得する事業所の事業所番号</param>
        ''' <remarks>取得する事業所の事業所番号に一致する情報ファイルから情報を読み込む</remarks>
        <DataObjectMethod(DataObjectMethodType.Fill, False)>
        Public Overridable Overloads Function FillByKey(ByVal dataTable As dstMaster.M01DataTable, _
                                            ByVal JigyoshoNo As String,
                                            Optional ByVal enc As Boolean = True) As Integer

            ' Nothing throws, but an empty string is allowed. It skips all reading and returns the
            ' current row count, which is 0 when ClearBeforeFill is on.
            If JigyoshoNo Is Nothing Then
                Throw New ArgumentNullException("事業所番号は省略不可です。")
            End If

            If ClearBeforeFill Then
                dataTable.Clear()
            End If

            If JigyoshoNo <> String.Empty Then
                Dim jigyoshoFile As String = String.Empty
                '事業所ファイルパス取得
                If enc Then
                    ' The path is built straight from the office number, so only that one file is
                    ' looked up and no folder scan is done.
                    jigyoshoFile = String.Format(clsConstPath.GCstrJigyoshoFileEnc, JigyoshoNo)
                Else
                    jigyoshoFile = String.Format(clsConstPath.GCstrJigyoshoFile, JigyoshoNo)
                End If

                '事業所ファイルが存在すれば読み込む
                If clsFile.gfnFileExists(jigyoshoFile, "情報") Then
                    ' This runs only when the file exists. If it is missing, the table stays as it
                    ' was after the optional clear and AcceptChanges is not called.
                    Try
                        ConvertNameForXmlFile(dataTable)
                        If enc Then
                            '事業所情報を読み込み
                            clsXml.gfnReadXmlEnc(jigyoshoFile, dataTable)
                        Else
                            '事業所情報を読み込み
                            clsXml.gfnReadXml(jigyoshoFile, dataTable)
                        End If
                    Finally
                        RestoreNameForProgram(dataTable)
                    End Try
                    dataTable.AcceptChanges()
                End If
            End If

            Return dataTable.Rows.Count
        End Function

#End Region

#Region " Update "

        ''' <summary>
        ''' データテーブルに編集したデータをファイルに書込む
        ''' </summary>
        Public Overridable Overloads Function Update(ByVal dataTable As dstMaster.M01DataTable, Optional ByVal enc As Boolean = True) As Integer

            ' GetChanges copies keep the column order of dataTable, so these ordinals index the
            ' copied rows below.
            Dim keyColumn As Integer = dataTable.JigyoshoNoColumn.Ordinal
            Dim registerColumn As Integer = dataTable.RegisterDateColumn.Ordinal
            Dim updateColumn As Integer = dataTable.UpdateDateColumn.Ordinal

            Dim returnValue As Integer = 0

            '事業所マスターをファイルに書込み
            Try
                ConvertNameForXmlFile(dataTable)

                ' GetChanges returns a copy holding only the added and modified rows, or Nothing
                ' if there are none. The timestamps below are set on these copied rows, which are
                ' the ones that get written.
                Dim editTable As DataTable = _
                dataTable.GetChanges(DataRowState.Added Or DataRowState.Modified)

                If editTable IsNot Nothing Then
                    Dim oneDataSet As New DataSet
                    oneDataSet.DataSetName = dataTable.DataSet.DataSetName
                    For Each editRow As DataRow In editTable.Rows

                        ' Added rows get RegisterDate and modified rows get UpdateDate. Both are
                        ' stored as text in "yyyy/MM/dd HH:mm:ss" format.
                        If editRow.RowState = DataRowState.Added Then
                            editRow(registerColumn) = Now.ToString("yyyy/MM/dd HH:mm:ss")
                        Else
                            editRow(updateColumn) = Now.ToString("yyyy/MM/dd HH:mm:ss")
                        End If

                        ' Reset empties oneDataSet on each pass. Merge with a one-element row
                        ' array then rebuilds a table holding only that row, so every office is
                        ' written to its own file named from its key.
                        oneDataSet.Reset()
                        oneDataSet.Merge(New DataRow() {editRow})

                        Dim jigyoshoFile As String = Nothing
                        If enc Then
                            jigyoshoFile = String.Format(clsConstPath.GCstrJigyoshoFileEnc, editRow(keyColumn))
                        Else
                            jigyoshoFile = String.Format(clsConstPath.GCstrJigyoshoFile, editRow(keyColumn))
                        End If
                        If enc Then
                            clsXml.gsbWriteXmlEnc(jigyoshoFile, oneDataSet.Tables(0))
                        Else
                            clsXml.gsbWriteXml(jigyoshoFile, oneDataSet.Tables(0))
                        End If

                        returnValue = returnValue + 1
                    Next
                End If

                editTable = dataTable.GetChanges(DataRowState.Deleted)
                If editTable IsNot Nothing Then
                    For Each deleteRow As DataRow In editTable.Rows
                        ' A deleted row's current values cannot be read, so the office number
                        ' comes from the Original version to locate the file to remove.
                        Dim ohkey As String = deleteRow(dataTable.JigyoshoNoColumn.ColumnName, DataRowVersion.Original).ToString
                        '削除
                        If enc Then
                            clsFile.gsbDeleteFile(String.Format(clsConstPath.GCstrJigyoshoFileEnc, ohkey), dataTable.TableName)
                        Else
                            clsFile.gsbDeleteFile(String.Format(clsConstPath.GCstrJigyoshoFile, ohkey), dataTable.TableName)
                        End If
                        ' The result counts files written plus files deleted. For example, 2 edits
                        ' and 1 deletion return 3.
                        returnValue = returnValue + 1
                    Next
                End If
            Finally
                RestoreNameForProgram(dataTable)
            End Try

            ' This runs only if every write and delete succeeded. If one throws, the changes stay
            ' pending so a later Update can retry them.
            dataTable.AcceptChanges()
            Return returnValue
        End Function

#End Region

    End Class

End Namespace
