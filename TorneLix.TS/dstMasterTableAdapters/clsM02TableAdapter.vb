Imports System.ComponentModel

Namespace dstMasterTableAdapters

    ''' <summary>
    '''代理人情報テーブルアダプタクラス
    ''' </summary>
    ''' <remarks>代理人情報情報ファイルへの読み書きを担当する</remarks>
    <ToolboxItem(True)>
    <DataObject(True)>
    Public Class clsM02TableAdapter
        Inherits clsTableAdapterBase

#Region " コンストラクタ "

        ''' <summary>
        ''' The name format is stored without String.Format, unlike the office adapter, because a
        ''' single fixed file holds all the agent information.
        ''' </summary>
        Public Sub New()

            '代理人情報情報操作向け定数設定
            'フォルダ名をセット
            _fileNameFormat = clsConstPath.GCstrDairininFileName
            _folderPath = clsConstPath.GCstrDairininFolder

            _dataSetName = "保守情報"
            _dataTableName = "代理人情報"
        End Sub

#End Region

#Region " FillByKey "

        ''' <summary>
        ''' 代理人情報情報を取得するFillメソッドの自動生成メソッドと置き換え
        ''' </summary>
        ''' <param name="dataTable">取得した情報を格納するdataTable</param>
        ''' <remarks>代理人フォルダから情報ファイルをすべて読込む</remarks>
        <DataObjectMethod(DataObjectMethodType.Fill, False)>
        Public Overridable Overloads Function FillByKey(ByVal dataTable As dstMaster.M02DataTable) As Integer
            ' Despite its name this method takes no key: it reads the one fixed file, if present,
            ' into the table.
            If ClearBeforeFill Then
                dataTable.Clear()
            End If

            Dim candidateDairininFile As String = clsConstPath.GCstrDairininFile
            '代理人ファイルが存在すれば読み込む
            If clsFile.gfnFileExists(candidateDairininFile, "情報") Then
                ' The name conversion is undone in Finally even if the read throws. AcceptChanges
                ' below then marks the loaded rows Unchanged so Update does not rewrite them.
                Try
                    ConvertNameForXmlFile(dataTable)
                    '代理人情報を読み込み
                    clsXml.gfnReadXml(candidateDairininFile, dataTable)
                Finally
                    RestoreNameForProgram(dataTable)
                End Try
                dataTable.AcceptChanges()
            End If

            Return dataTable.Rows.Count
        End Function

#End Region

#Region " Update "

        ''' <summary>
        ''' データテーブルに編集したデータをファイルに書込む
        ''' </summary>
        Public Overridable Overloads Function Update(ByVal dataTable As dstMaster.M02DataTable) As Integer
            Dim registerColumn As Integer = dataTable.RegisterDateColumn.Ordinal
            Dim updateColumn As Integer = dataTable.UpdateDateColumn.Ordinal
            Dim returnValue As Integer = 0
            '代理人マスターをファイルに書込み
            Try
                ConvertNameForXmlFile(dataTable)

                Dim editTable As DataTable = _
                dataTable.GetChanges(DataRowState.Added Or DataRowState.Modified)

                If editTable IsNot Nothing Then
                    ' Only the first added-or-modified row is taken. Added rows get RegisterDate
                    ' and others get UpdateDate, in "yyyy/MM/dd HH:mm:ss" format.
                    Dim editRow As DataRow = editTable.Rows(0)
                    If editRow.RowState = DataRowState.Added Then
                        editRow(registerColumn) = Now.ToString("yyyy/MM/dd HH:mm:ss")
                    Else
                        editRow(updateColumn) = Now.ToString("yyyy/MM/dd HH:mm:ss")
                    End If

                    ' The table is cleared and refilled with just that row, and the whole table is
                    ' then written to the fixed file. So the file holds one record.
                    dataTable.Clear()
                    dataTable.ImportRow(editRow)
                    clsXml.gsbWriteXml(clsConstPath.GCstrDairininFile, dataTable)
                    returnValue = returnValue + 1
                End If

                ' If any deleted row is found, the whole fixed file is removed, and this counts as
                ' one change no matter how many rows were deleted.
                editTable = dataTable.GetChanges(DataRowState.Deleted)
                If editTable IsNot Nothing Then
                    '削除
                    clsFile.gsbDeleteFile(clsConstPath.GCstrDairininFile, dataTable.TableName)
                    returnValue = returnValue + 1
                End If
            Finally
                RestoreNameForProgram(dataTable)
            End Try

            ' Commits the table state after a successful write or delete. If one throws, this line
            ' is skipped.
            dataTable.AcceptChanges()
            Return returnValue
        End Function

#End Region

    End Class

End Namespace
