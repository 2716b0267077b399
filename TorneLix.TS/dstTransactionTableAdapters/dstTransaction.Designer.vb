Namespace dstTransactionTableAdapters

    ''' <summary>
    ''' お知らせ－認証情報テーブルアダプタ等を定義します。
    ''' </summary>
    <Global.System.ComponentModel.ToolboxItem(True), _
     Global.System.ComponentModel.DataObject(True)> _
    Partial Public Class clsT02AuthTableAdapter
        Inherits clsTableAdapterBase

        Public Sub New()
            MyBase.New()
            _fileNameFormat = clsConstPath.GCstrOshiraseAuthFileName
            _folderPath = clsConstPath.GCstrOshiraseFolder
            _dataSetName = "業務情報"
            _dataTableName = "お知らせ情報認証情報"
        End Sub

        ''' <summary>
        ''' dataTableにデータを読み込み、読み込んだレコード数を返します。
        ''' </summary>
        ''' <param name="dataTable">お知らせ-認証情報テーブル</param>
        ''' <returns>読み込んだレコード数を返します。</returns>
        Public Overridable Overloads Function Fill(ByVal dataTable As dstTransaction.T02AuthDataTable) As Integer

            If ClearBeforeFill Then
                dataTable.Clear()
            End If

            Dim strXmlFileName As String = clsConstPath.GCstrOshiraseAuthFile

            If clsFile.gfnFileExists(strXmlFileName, "情報") Then
                Try
                    Me.ConvertNameForXmlFile(dataTable)
                    clsXml.gfnReadXmlEnc(strXmlFileName, dataTable)
                Finally
                    Me.RestoreNameForProgram(dataTable)
                End Try
                dataTable.AcceptChanges()
            End If

            Return dataTable.Rows.Count

        End Function

        ''' <summary>
        ''' お知らせ-認証情報XmlにdataTableの情報を書き込みます。
        ''' </summary>
        ''' <param name="dataTable">お知らせ-認証情報テーブル</param>
        ''' <returns>書き込んだレコード数を返します。</returns>
        Public Overridable Overloads Function Update(ByVal dataTable As dstTransaction.T02AuthDataTable) As Integer
            '更新したレコード数
            Dim intResult As Integer = 0

            Try
                Me.ConvertNameForXmlFile(dataTable)
                'お知らせ-認証情報Xmlに書き込む
                clsXml.gsbWriteXmlEnc(clsConstPath.GCstrOshiraseAuthFile, dataTable)
                intResult += 1
            Finally
                Me.RestoreNameForProgram(dataTable)
            End Try
            dataTable.AcceptChanges()

            Return intResult

        End Function

    End Class

    ''' <summary>
    ''' 送信履歴－情報テーブルアダプタ等を定義します。
    ''' </summary>
    <Global.System.ComponentModel.ToolboxItem(True), _
    Global.System.ComponentModel.DataObject(True)> _
    Partial Public Class clsT01InfoTableAdapter
        Inherits clsTableAdapterBase

        Public Sub New()
            MyBase.New()
            _fileNameFormat = clsConstPath.GCstrSoshinRirekiInfoFileName
            _folderPath = clsConstPath.GCstrSoshinRirekiFolder
            _dataSetName = "業務情報"
            _dataTableName = "送信履歴情報"
        End Sub

        ''' <summary>
        ''' dataTableにデータを読み込み、読み込んだレコード数を返します。
        ''' </summary>
        ''' <param name="dataTable">送信履歴－情報テーブル</param>
        ''' <returns>読み込んだレコード数を返します。</returns>
        Public Overridable Overloads Function Fill(ByVal dataTable As dstTransaction.T01InfoDataTable) As Integer

            If ClearBeforeFill Then
                dataTable.Clear()
            End If

            Dim strXmlFileName As String = clsConstPath.GCstrSoshinRirekiInfoFile

            If clsFile.gfnFileExists(strXmlFileName, "情報") Then
                Try
                    Me.ConvertNameForXmlFile(dataTable)
                    clsXml.gfnReadXml(strXmlFileName, dataTable)
                Finally
                    Me.RestoreNameForProgram(dataTable)
                End Try
                dataTable.AcceptChanges()
            End If

            Return dataTable.Rows.Count

        End Function

        ''' <summary>
        ''' 送信履歴－情報XmlにdataTableの情報を書き込みます。
        ''' </summary>
        ''' <param name="dataTable">送信履歴－情報テーブル</param>
        ''' <returns>書き込んだレコード数を返します。</returns>
        Public Overridable Overloads Function Update(ByVal dataTable As dstTransaction.T01InfoDataTable) As Integer
            '更新したレコード数
            Dim intResult As Integer = 0

            Try
                Me.ConvertNameForXmlFile(dataTable)
                '送信履歴－情報Xmlに書き込む
                clsXml.gsbWriteXml(clsConstPath.GCstrSoshinRirekiInfoFile, dataTable)
                intResult += 1
            Finally
                Me.RestoreNameForProgram(dataTable)
            End Try
            dataTable.AcceptChanges()

            Return intResult

        End Function

    End Class

    '*******************************************************************************
    '   処理名　：お知らせ画面管理情報テーブルアダプタ
    '   機能　　：お知らせ画面に関する
    '*******************************************************************************
    ''' <summary>
    ''' お知らせ画面に関する情報テーブルアダプタ等を定義します。
    ''' </summary>
    <Global.System.ComponentModel.ToolboxItem(True), _
    Global.System.ComponentModel.DataObject(True)> _
    Partial Public Class clsT02InfoTableAdapter
        Inherits clsTableAdapterBase

        Public Sub New()
            MyBase.New()
            _fileNameFormat = clsConstPath.GCstrOshiraseInfoFileName
            _folderPath = clsConstPath.GCstrOshiraseFolder
            _dataSetName = "業務情報"
            _dataTableName = "お知らせ情報画面管理情報"
        End Sub

        ''' <summary>
        ''' 事業所番号と一致する情報をdataTableに読み込み、
        ''' 読み込んだレコード数を返します。
        ''' </summary>
        ''' <param name="dataTable">検索キーと一致する、事業所情報テーブル</param>
        ''' <param name="strJigyoshoNo">検索キー（事業所番号）</param>
        ''' <returns>読み込んだレコード数を返します。</returns>
        Public Overridable Overloads Function FillByJigyoshoNo(ByVal dataTable As dstTransaction.T02InfoDataTable, ByVal strJigyoshoNo As String) As Integer

            If strJigyoshoNo Is Nothing Then
                Throw New System.ArgumentNullException("事業所番号は省略不可です。")
            End If

            If ClearBeforeFill Then
                dataTable.Clear()
            End If

            If Not String.Empty.Equals(strJigyoshoNo) Then
                Dim strFolder As String = clsConstPath.GCstrOshiraseFolder
                If clsFile.gfnFolderExists(strFolder, "情報") Then
                    Dim strFileNameJ As String = String.Format(clsConstPath.GCstrOshiraseInfoFileName, "HJ" & strJigyoshoNo & "*")
                    Dim strFileNameK As String = String.Format(clsConstPath.GCstrOshiraseInfoFileName, "HK" & strJigyoshoNo & "*")
                    Dim dataListJ As IList(Of String) = clsFile.gfnGetFiles(strFolder, strFileNameJ, _dataTableName, True)
                    Dim dataListK As IList(Of String) = clsFile.gfnGetFiles(strFolder, strFileNameK, _dataTableName, True)
                    Try
                        Me.ConvertNameForXmlFile(dataTable)

                        For Each strFile As String In dataListJ
                            clsXml.gfnReadXmlEnc(strFile, dataTable)
                        Next
                        For Each strFile As String In dataListK
                            clsXml.gfnReadXmlEnc(strFile, dataTable)
                        Next
                    Finally
                        Me.RestoreNameForProgram(dataTable)
                    End Try
                    dataTable.AcceptChanges()
                End If
            End If

            Return dataTable.Rows.Count

        End Function

        ''' <summary>
        ''' 代理人に一致する情報をdataTableに読み込み、
        ''' 読み込んだレコード数を返します。
        ''' </summary>
        ''' <param name="dataTable">検索キーと一致する、事業所情報テーブル</param>
        ''' <returns>読み込んだレコード数を返します。</returns>
        ''' <remarks>注意：特殊な仕様です。</remarks>
        Public Overridable Overloads Function FillByDairinin(ByVal dataTable As dstTransaction.T02InfoDataTable) As Integer

            If ClearBeforeFill Then
                dataTable.Clear()
            End If

            Dim strFolder As String = clsConstPath.GCstrOshiraseFolder
            If clsFile.gfnFolderExists(strFolder, "情報") Then
                Dim strFileName As String = String.Format(clsConstPath.GCstrOshiraseInfoFileName, "HD*")
                Dim dataList As IList(Of String) = clsFile.gfnGetFiles(strFolder, strFileName, _dataTableName, True)
                Try
                    Me.ConvertNameForXmlFile(dataTable)

                    For Each strFile As String In dataList
                        clsXml.gfnReadXmlEnc(strFile, dataTable)
                    Next
                Finally
                    Me.RestoreNameForProgram(dataTable)
                End Try
                dataTable.AcceptChanges()
            End If

            Return dataTable.Rows.Count

        End Function

        ''' <summary>
        ''' ユーザIDに一致する情報をdataTableに読み込み、
        ''' 読み込んだレコード数を返します。
        ''' </summary>
        ''' <param name="dataTable">検索キーと一致する、事業所情報テーブル</param>
        ''' <param name="userId">検索キー（ユーザID）</param>
        ''' <returns>読み込んだレコード数を返します。</returns>
        Public Overridable Overloads Function FillByUserId(ByVal dataTable As dstTransaction.T02InfoDataTable, ByVal userId As String) As Integer

            If userId Is Nothing Then
                Throw New System.ArgumentNullException("ユーザIDは省略不可です。")
            End If

            If ClearBeforeFill Then
                dataTable.Clear()
            End If

            If Not String.Empty.Equals(userId) Then
                Dim strFolder As String = clsConstPath.GCstrOshiraseFolder
                If clsFile.gfnFolderExists(strFolder, "情報") Then
                    Dim strFileName As String = String.Format(clsConstPath.GCstrOshiraseInfoFileName, userId)
                    Dim dataList As IList(Of String) = clsFile.gfnGetFiles(strFolder, strFileName, _dataTableName, True)
                    Try
                        Me.ConvertNameForXmlFile(dataTable)

                        For Each strFile As String In dataList
                            clsXml.gfnReadXmlEnc(strFile, dataTable)
                        Next
                    Finally
                        Me.RestoreNameForProgram(dataTable)
                    End Try
                    dataTable.AcceptChanges()
                End If
            End If

            Return dataTable.Rows.Count

        End Function

        ''' <summary>
        ''' お知らせ画面管理情報XmlにdataTableの情報を書き込みます。
        ''' </summary>
        ''' <param name="dataTable">お知らせ画面管理情報テーブル</param>
        ''' <returns>書き込んだレコード数を返します。</returns>
        Public Overridable Overloads Function Update(ByVal dataTable As dstTransaction.T02InfoDataTable, ByVal userId As String) As Integer

            Dim intResult As Integer = 0

            Try
                Me.ConvertNameForXmlFile(dataTable)
                Dim changedTable As System.Data.DataTable
                changedTable = dataTable.GetChanges(System.Data.DataRowState.Added + System.Data.DataRowState.Modified)
                If Not changedTable Is Nothing Then
                    Dim ds2 As New System.Data.DataSet
                    ds2.DataSetName = dataTable.DataSet.DataSetName
                    For Each changedRow As System.Data.DataRow In changedTable.Rows
                        ds2.Reset()
                        ds2.Merge(New System.Data.DataRow() {changedRow})
                        clsXml.gsbWriteXmlEnc(String.Format(clsConstPath.GCstrOshiraseInfoFile, userId), ds2.Tables(0))
                        intResult += 1
                    Next
                End If
                Dim deletedTable As System.Data.DataTable
                deletedTable = dataTable.GetChanges(System.Data.DataRowState.Deleted)
                If Not deletedTable Is Nothing Then
                    For Each deletedRow As System.Data.DataRow In deletedTable.Rows
                        Dim strUserId As String = deletedRow.Item(dataTable.UserIdColumn.ColumnName, System.Data.DataRowVersion.Original).ToString
                        clsFile.gsbDeleteFile(String.Format(clsConstPath.GCstrOshiraseInfoFile, strUserId), dataTable.TableName)
                        intResult += 1
                    Next
                End If
            Finally
                Me.RestoreNameForProgram(dataTable)
            End Try
            dataTable.AcceptChanges()

            Return intResult

        End Function
        '''------------------------------------------------------------------------------
        ''' <summary>
        '''     指定したユーザIDの情報を削除します。
        ''' </summary>
        ''' <param name="userId">検索キー（ユーザID）</param>
        ''' <returns>True：削除成功、False:削除失敗</returns>
        '''------------------------------------------------------------------------------
        Public Overridable Overloads Function DeleteByUserId(ByVal userId As String) As Boolean
            If userId Is Nothing Then
                Throw New System.ArgumentNullException("ユーザIDは省略不可です。")
            End If

            Dim rowsAffected As Boolean
            Try
                '検索キーが空でない場合
                If Not String.Empty.Equals(userId) Then
                    Dim strFileName As String = String.Format(clsConstPath.GCstrOshiraseInfoFile, userId)
                    If clsFile.gfnFileExists(strFileName, "情報") Then
                        clsFile.gsbDeleteFile(strFileName, Me._dataTableName)
                    End If
                End If
                rowsAffected = True
            Catch ex As System.Exception
                rowsAffected = False
            End Try
            Return rowsAffected
        End Function
        ''' <summary>
        ''' すべてのHDT02InfoFileNameテーブルを取得する
        ''' </summary>
        Public Function GetDairininUserIdListForT02InfoFileName() As List(Of String)
            Dim strFolder As String = clsConstPath.GCstrOshiraseFolder
            Dim strFileName As String = String.Format(clsConstPath.GCstrOshiraseInfoFileName, "HD*")
            Dim result As List(Of String) = New List(Of String)
            Dim fileList As IList(Of String)
            If clsFile.gfnFolderExists(strFolder, "情報") Then
                fileList = clsFile.gfnGetFiles(strFolder, strFileName, "情報", True)
                For Each file As String In fileList
                    Dim UserId As String
                    Dim pos As Integer = file.LastIndexOf("_")
                    UserId = file.Substring(pos + 1, 12)
                    result.Add(UserId)
                Next
            End If

            Return result
        End Function
    End Class

    '*******************************************************************************
    '   処理名　：単位数表マスタテーブルアダプタ
    '   機能　　：単位数表マスタに関する
    '*******************************************************************************
    ''' <summary>
    ''' 単位数表マスタテーブルアダプタ等を定義します。
    ''' </summary>
    <Global.System.ComponentModel.ToolboxItem(True), _
     Global.System.ComponentModel.DataObject(True)> _
    Partial Public Class clsT02TanisuTableAdapter
        Inherits clsTableAdapterBase

        Public Sub New()
            MyBase.New()
            _fileNameFormat = clsConstPath.GCstrTanisuFileName
            _folderPath = clsConstPath.GCstrOshiraseFolder
            _dataSetName = "業務情報"
            _dataTableName = "単位数表マスタ情報"
        End Sub

        ''' <summary>
        ''' dataTableにデータを読み込み、読み込んだレコード数を返します。
        ''' </summary>
        ''' <param name="dataTable">単位数表マスタテーブル</param>
        ''' <returns>読み込んだレコード数を返します。</returns>
        Public Overridable Overloads Function Fill(ByVal dataTable As dstTransaction.T02TanisuDataTable) As Integer

            If ClearBeforeFill Then
                dataTable.Clear()
            End If

            Dim strXmlFileName As String = clsConstPath.GCstrTanisuFile

            If clsFile.gfnFileExists(strXmlFileName, "情報") Then
                Try
                    Me.ConvertNameForXmlFile(dataTable)
                    clsXml.gfnReadXml(strXmlFileName, dataTable)
                Finally
                    Me.RestoreNameForProgram(dataTable)
                End Try
                dataTable.AcceptChanges()
            End If

            Return dataTable.Rows.Count

        End Function

        ''' <summary>
        ''' 単位数表マスタ情報XmlにdataTableの情報を書き込みます。
        ''' </summary>
        ''' <param name="dataTable">単位数表マスタテーブル</param>
        ''' <returns>書き込んだレコード数を返します。</returns>
        Public Overridable Overloads Function Update(ByVal dataTable As dstTransaction.T02TanisuDataTable) As Integer

            '更新したレコード数
            Dim intResult As Integer = 0

            Try
                Me.ConvertNameForXmlFile(dataTable)
                Dim changedTable As System.Data.DataTable
                changedTable = dataTable.GetChanges(System.Data.DataRowState.Added + System.Data.DataRowState.Modified)
                If Not changedTable Is Nothing Then
                    '単位数表マスタ情報Xmlに書き込む
                    clsXml.gsbWriteXml(clsConstPath.GCstrTanisuFile, dataTable)
                    intResult += 1
                End If

                Dim deletedTable As System.Data.DataTable
                deletedTable = dataTable.GetChanges(System.Data.DataRowState.Deleted)
                If Not deletedTable Is Nothing Then
                    If dataTable.Select().Length = 0 Then
                        clsFile.gsbDeleteFile(clsConstPath.GCstrTanisuFile, "情報")
                    Else
                        '単位数表マスタ情報Xmlに書き込む
                        clsXml.gsbWriteXml(clsConstPath.GCstrTanisuFile, dataTable)
                    End If
                End If
            Finally
                Me.RestoreNameForProgram(dataTable)
            End Try
            dataTable.AcceptChanges()

            Return intResult

        End Function

    End Class

    ''' <summary>
    ''' 新着お知らせ情報テーブルアダプタ等を定義します。
    ''' </summary>
    <Global.System.ComponentModel.ToolboxItem(True), _
     Global.System.ComponentModel.DataObject(True)> _
    Partial Public Class clsT03OshiraseTableAdapter
        Inherits clsTableAdapterBase

        Public Sub New()
            MyBase.New()
            _fileNameFormat = String.Format(clsConstPath.GCstrShinchakuOshiraseJohoFileName, "*")
            _folderPath = clsConstPath.GCstrShinchakuJohoFolder
            _dataSetName = "業務情報"
            _dataTableName = "新着お知らせ情報"
        End Sub

        ''' <summary>
        ''' 新着お知らせ情報を削除します。
        ''' </summary>
        ''' <param name="strUserId">ユーザID</param>
        ''' <returns>影響のあった行数</returns>
        <Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Delete, True)> _
        Public Overridable Overloads Function DeleteByKey(ByVal strUserId As String) As Integer
            '削除したレコード数
            Dim intResult As Integer = 0

            Dim filePathList As IList(Of String) = clsFile.gfnGetFiles(_folderPath, String.Format(clsConstPath.GCstrShinchakuOshiraseJohoFileName, strUserId), _dataTableName, True)
            For Each filePath As String In filePathList
                clsFile.gsbDeleteFile(filePath, "事業所情報")
            Next
            intResult = filePathList.Count

            Return intResult
        End Function

        ''' <summary>
        ''' ユーザIDに一致する情報をdataTableに読み込み、読み込んだレコード数を返します。
        ''' </summary>
        ''' <param name="dataTable">検索キーと一致する、新着お知らせ情報テーブル</param>
        ''' <param name="strUserId">検索キー（ユーザID）</param>
        ''' <returns>読み込んだレコード数を返します。</returns>
        <Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Fill, False)> _
        Public Overridable Overloads Function FillByUserId(ByVal dataTable As dstTransaction.T03OshiraseDataTable, ByVal strUserId As String) As Integer

            If strUserId Is Nothing Then
                Throw New System.ArgumentNullException("ユーザIDは省略不可です。")
            End If

            If ClearBeforeFill Then
                dataTable.Clear()
            End If

            If Not String.Empty.Equals(strUserId) Then
                Dim strFilePath As String = String.Format(clsConstPath.GCstrShinchakuOshiraseJohoFile, strUserId)

                If clsFile.gfnFileExists(strFilePath, "情報") Then
                    Try
                        Me.ConvertNameForXmlFile(dataTable)
                        clsXml.gfnReadXml(strFilePath, dataTable)
                    Finally
                        Me.RestoreNameForProgram(dataTable)
                    End Try
                    dataTable.AcceptChanges()
                End If
            End If

            Return dataTable.Rows.Count

        End Function

        ''' <summary>
        ''' 事業所番号に一致する情報をdataTableに読み込み、読み込んだレコード数を返します。
        ''' </summary>
        ''' <param name="dataTable">検索キーと一致する、新着お知らせ情報テーブル</param>
        ''' <param name="strJigyoshoNo">検索キー（事業所番号）</param>
        ''' <returns>読み込んだレコード数を返します。</returns>
        <Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Fill, False)> _
        Public Overridable Overloads Function FillByJigyoshoNo(ByVal dataTable As dstTransaction.T03OshiraseDataTable, ByVal strJigyoshoNo As String) As Integer

            If strJigyoshoNo Is Nothing Then
                Throw New System.ArgumentNullException("事業所番号は省略不可です。")
            End If

            If ClearBeforeFill Then
                dataTable.Clear()
            End If

            If Not String.Empty.Equals(strJigyoshoNo) Then
                Dim strFolder As String = clsConstPath.GCstrShinchakuJohoFolder
                If clsFile.gfnFolderExists(strFolder, "情報") Then
                    Dim strFileNameJ As String = String.Format(clsConstPath.GCstrShinchakuOshiraseJohoFileName, "HJ" & strJigyoshoNo & "*")
                    Dim strFileNameK As String = String.Format(clsConstPath.GCstrShinchakuOshiraseJohoFileName, "HK" & strJigyoshoNo & "*")
                    Dim dataListJ As IList(Of String) = clsFile.gfnGetFiles(strFolder, strFileNameJ, _dataTableName, True)
                    Dim dataListK As IList(Of String) = clsFile.gfnGetFiles(strFolder, strFileNameK, _dataTableName, True)
                    Try
                        Me.ConvertNameForXmlFile(dataTable)

                        For Each strFile As String In dataListJ
                            clsXml.gfnReadXml(strFile, dataTable)
                        Next
                        For Each strFile As String In dataListK
                            clsXml.gfnReadXml(strFile, dataTable)
                        Next
                    Finally
                        Me.RestoreNameForProgram(dataTable)
                    End Try
                    dataTable.AcceptChanges()
                End If
            End If

            Return dataTable.Rows.Count

        End Function

        ''' <summary>
        ''' 代理人に一致する情報をdataTableに読み込み、読み込んだレコード数を返します。
        ''' </summary>
        ''' <param name="dataTable">検索キーと一致する、代理人情報テーブル</param>
        ''' <returns>読み込んだレコード数を返します。</returns>
        ''' <remarks>注意：特殊な仕様です。</remarks>
        <Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Fill, False)> _
        Public Overridable Overloads Function FillByDairinin(ByVal dataTable As dstTransaction.T03OshiraseDataTable) As Integer

            If ClearBeforeFill Then
                dataTable.Clear()
            End If
            Dim strFolder As String = clsConstPath.GCstrShinchakuJohoFolder
            If clsFile.gfnFolderExists(strFolder, "情報") Then
                Dim strFileName As String = String.Format(clsConstPath.GCstrShinchakuOshiraseJohoFileName, "HD*")
                Dim dataList As IList(Of String) = clsFile.gfnGetFiles(strFolder, strFileName, _dataTableName, True)
                Try
                    Me.ConvertNameForXmlFile(dataTable)
                    For Each strFile As String In dataList
                        clsXml.gfnReadXml(strFile, dataTable)
                    Next
                Finally
                    Me.RestoreNameForProgram(dataTable)
                End Try
                dataTable.AcceptChanges()
            End If

            Return dataTable.Rows.Count
        End Function

        ''' <summary>
        ''' dataTableの情報を書き込みます。
        ''' </summary>
        ''' <param name="dataTable">新着お知らせテーブル</param>
        ''' <returns>書き込んだレコード数を返します。</returns>
        Public Overridable Overloads Function Update(ByVal dataTable As dstTransaction.T03OshiraseDataTable) As Integer
            Dim intOrdinalUserId As Integer = dataTable.UserIDColumn.Ordinal
            '更新したレコード数
            Dim intResult As Integer = 0

            Try
                Me.ConvertNameForXmlFile(dataTable)
                Dim changedTable As System.Data.DataTable
                changedTable = dataTable.GetChanges(System.Data.DataRowState.Added + System.Data.DataRowState.Modified)

                If Not changedTable Is Nothing Then
                    Dim ds2 As New System.Data.DataSet
                    ds2.DataSetName = dataTable.DataSet.DataSetName
                    For Each changedRow As System.Data.DataRow In changedTable.Rows
                        ds2.Reset()
                        ds2.Merge(New System.Data.DataRow() {changedRow})
                        clsXml.gsbWriteXml(String.Format(clsConstPath.GCstrShinchakuOshiraseJohoFile, changedRow(intOrdinalUserId)), ds2.Tables(0))
                        intResult += 1
                    Next
                End If

                Dim deletedTable As System.Data.DataTable
                deletedTable = dataTable.GetChanges(System.Data.DataRowState.Deleted)
                If Not deletedTable Is Nothing Then
                    For Each deletedRow As System.Data.DataRow In deletedTable.Rows
                        Dim strUserId As String = deletedRow.Item(dataTable.UserIDColumn.ColumnName, System.Data.DataRowVersion.Original).ToString
                        clsFile.gsbDeleteFile(String.Format(clsConstPath.GCstrShinchakuOshiraseJohoFile, strUserId), dataTable.TableName)
                        intResult += 1
                    Next
                End If
            Finally
                Me.RestoreNameForProgram(dataTable)
            End Try
            dataTable.AcceptChanges()

            Return intResult

        End Function

    End Class

    ''' <summary>
    ''' 送信履歴情報テーブルアダプタ等を定義します。
    ''' </summary>
    <Global.System.ComponentModel.ToolboxItem(True), _
     Global.System.ComponentModel.DataObject(True)> _
    Partial Public Class clsT01TableAdapter
        Inherits clsTableAdapterBase

        Public Sub New()
            MyBase.New()
            _fileNameFormat = String.Format(clsConstPath.GCstrSoshinRirekiFileName, "*")
            _folderPath = String.Format(clsConstPath.GCstrSoshinRirekiFolder, "*")
            _dataSetName = "業務情報"
            _dataTableName = "送信履歴情報"
        End Sub

        ''' <summary>
        ''' 事業所番号と一致する情報をdataTableに読み込み、読み込んだレコード数を返します。
        ''' </summary>
        ''' <param name="dataTable">検索キーと一致する、送信履歴情報テーブル</param>
        ''' <param name="astrJigyoshoNo">検索キー（事業所番号）</param>
        ''' <returns>読み込んだレコード数を返します。</returns>
        Public Overridable Overloads Function FillBySearchKey(ByVal dataTable As dstTransaction.T01DataTable, ByVal astrJigyoshoNo As String) As Integer

            If astrJigyoshoNo Is Nothing Then
                Throw New System.ArgumentNullException("事業所番号は省略不可です。")
            End If

            If ClearBeforeFill Then
                dataTable.Clear()
            End If

            If Not String.Empty.Equals(astrJigyoshoNo) Then

                ' 検索キーに一致する送信履歴情報の一覧を取得
                Dim strFolder As String
                strFolder = String.Format(clsConstPath.GCstrSoshinRirekiFolder, _
                                       astrJigyoshoNo)
                If clsFile.gfnFolderExists(strFolder, "情報") Then
                    Dim strFileList As IList(Of String) = clsFile.gfnGetFiles(strFolder, _fileNameFormat, _dataTableName, True)

                    ' T01_RESULT_*.xml を取得対象から除外
                    Dim strReturnList As New List(Of String)
                    For Each strFile As String In strFileList
                        If Not strFile.Contains("T01_RESULT_") Then
                            strReturnList.Add(strFile)
                        End If
                    Next
                    strFileList = strReturnList

                    Try
                        Me.ConvertNameForXmlFile(dataTable)

                        '検索キーに一致する送信履歴情報をテーブルに格納
                        For Each strFile As String In strFileList
                            clsXml.gfnReadXml(strFile, dataTable)
                        Next
                    Finally
                        Me.RestoreNameForProgram(dataTable)
                    End Try
                    dataTable.AcceptChanges()
                End If
            End If

            '戻り値
            Return dataTable.Rows.Count

        End Function

        ''' <summary>
        ''' 事業所番号に一致する送信履歴情報を削除します。
        ''' </summary>
        ''' <param name="astrJigyoshoNo">事業所番号</param>
        ''' <returns>True:成功, False:失敗</returns>
        Public Overridable Overloads Function DeleteBySearchKey(ByVal astrJigyoshoNo As String) As Boolean

            If astrJigyoshoNo Is Nothing Then
                Throw New System.ArgumentNullException("事業所番号は省略不可です。")
            End If

            '送信履歴情報を削除する
            Dim blnRowsAffected As Boolean
            Try
                '事業所番号が空でない場合
                If Not String.Empty.Equals(astrJigyoshoNo) Then
                    Dim strFolder As String = String.Format(clsConstPath.GCstrSoshinRirekiFolder, _
                                           astrJigyoshoNo)
                    ' Folder存在しない場合、TRUEを返す。
                    If clsFile.gfnFolderExists(strFolder, "情報") Then
                        clsFile.gsbDeleteFolder(strFolder, Me._dataTableName)
                    End If
                End If
                blnRowsAffected = True
            Catch ex As Exception
                blnRowsAffected = False
            End Try
            Return blnRowsAffected

        End Function

        ''' <summary>
        ''' dataTableの情報を書き込みます。
        ''' </summary>
        ''' <param name="dataTable">送信履歴テーブル</param>
        ''' <param name="appMode">アプリケーション動作モード（メンテナンス用etc）</param>
        ''' <returns>書き込んだレコード数を返します。</returns>
        Public Overridable Overloads Function Update(ByVal dataTable As dstTransaction.T01DataTable, Optional ByVal appMode As ApplicationMode = ApplicationMode.Maintenance) As Integer

            Dim intOrdinalJigyoshoNo As Integer = dataTable.JigyoshoNoColumn.Ordinal
            Dim intOrdinalSoshinNichiji As Integer = dataTable.SoshinNichijiColumn.Ordinal
            '更新したレコード数
            Dim intResult As Integer = 0

            Try
                Me.ConvertNameForXmlFile(dataTable)

                Dim addedTable As dstTransaction.T01DataTable

                '追加されたレコードを含むテーブルを取り出す
                addedTable = dataTable.GetChanges(System.Data.DataRowState.Added)
                If Not addedTable Is Nothing Then
                    Dim ds2 As New System.Data.DataSet
                    ds2.DataSetName = dataTable.DataSet.DataSetName
                    For Each addedRow As dstTransaction.T01Row In addedTable.Rows
                        'このテーブルに一致する行だけ選択てデータセットを実体化する
                        ds2.Reset()
                        ds2.Merge(New System.Data.DataRow() {addedRow})

                        'シリアル番号を含むファイルパス
                        Dim strFilePath As String = String.Format(clsConstPath.GCstrSoshinRirekiFile, _
                                                               addedRow(intOrdinalJigyoshoNo), _
                                                               addedRow(intOrdinalSoshinNichiji))

                        'フォルダがなければ作成する
                        Dim strFolder As String = System.IO.Path.GetDirectoryName(strFilePath)
                        If clsFile.gfnFolderExists(strFolder, "情報") Then
                            ' T01_RESULT_*.xml を取得対象から除外
                            Dim strList As IList(Of String) = clsFile.gfnGetFiles(strFolder, _fileNameFormat, _dataTableName, True)
                            Dim strReturnList As New List(Of String)
                            For Each strFile As String In strList
                                If Not strFile.Contains("T01_RESULT_") Then
                                    strReturnList.Add(strFile)
                                End If
                            Next
                            strList = strReturnList

                            ' アプリケーション動作モードが通常の場合
                            If appMode = ApplicationMode.Normal Then
                                ' 保存件数の限度を超えている場合
                                If 50 <= strList.Count Then
                                    Dim delList As New List(Of String)
                                    delList.AddRange(strList)
                                    For i As Integer = 0 To strList.Count - 50
                                        ' ファイルを削除
                                        clsFile.gsbDeleteFile(delList(i), "情報")
                                    Next
                                End If
                            End If
                        Else
                            'フォルダがないなら作成してあげる
                            clsFile.gsbCreateFolder(strFolder, dataTable.TableName)
                        End If

                        clsXml.gsbWriteXml(strFilePath, ds2.Tables(0))
                        intResult += 1
                    Next

                End If

                '編集されたレコードを含むテーブルを取り出す
                Dim changedTable As dstTransaction.T01DataTable
                changedTable = dataTable.GetChanges(System.Data.DataRowState.Modified)
                If Not changedTable Is Nothing Then
                    Dim ds2 As New System.Data.DataSet
                    ds2.DataSetName = dataTable.DataSet.DataSetName
                    For Each changedRow As dstTransaction.T01Row In changedTable.Rows
                        'このテーブルに一致する行だけ選択てデータセットを実体化する
                        ds2.Reset()
                        ds2.Merge(New System.Data.DataRow() {changedRow})
                        'XMLファイルに書き込む
                        clsXml.gsbWriteXml(String.Format(clsConstPath.GCstrSoshinRirekiFile, _
                                                               changedRow(intOrdinalJigyoshoNo), _
                                                               changedRow(intOrdinalSoshinNichiji)), _
                                                               ds2.Tables(0))
                        intResult += 1
                    Next
                End If

                Dim deletedTable As System.Data.DataTable
                deletedTable = dataTable.GetChanges(System.Data.DataRowState.Deleted)
                If Not deletedTable Is Nothing Then
                    For Each deletedRow As System.Data.DataRow In deletedTable.Rows
                        Dim strJigyoshoNo As String = deletedRow.Item(intOrdinalJigyoshoNo, System.Data.DataRowVersion.Original).ToString
                        clsFile.gsbDeleteFile(String.Format(clsConstPath.GCstrSoshinRirekiFile, _
                                                               strJigyoshoNo, _
                                                               deletedRow.Item(intOrdinalSoshinNichiji, System.Data.DataRowVersion.Original)), _
                                                               dataTable.TableName)
                        intResult += 1
                    Next
                End If
            Finally
                Me.RestoreNameForProgram(dataTable)
            End Try
            dataTable.AcceptChanges()

            Return intResult

        End Function

    End Class

End Namespace
