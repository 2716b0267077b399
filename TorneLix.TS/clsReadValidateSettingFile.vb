' Loads validation settings from XML files embedded as manifest resources in the executing
' assembly, and caches each loaded data set by file name. The constructor reads the file list,
' finds the row flagged as base and loads that base setting. Lookups by provided date then pick
' the file whose date range contains the date and load it into the shared dictionary on first use.
' The row helpers fetch typed rows from the chosen data set, and fall back to the base setting
' when no date is given or no range matches.
Imports System.IO

Public Class clsReadValidateSettingFile
    ''バリデート設定ファイル一覧を保持する変数
    Private settingFileListData As dstSettingFile
    ''共通　のデータセットを保持する変数
    Private baseValidateSettingData As dstValidate
    ''バリデート設定ファイル管理用のディクショナリー
    Private validateSettingDataDictionary As Generic.Dictionary(Of String, dstValidate)


    ''' <summary>
    ''' Must succeed before any other member is used, because every lookup reads the file list and
    ''' the dictionary that are filled here.
    ''' </summary>
    Public Sub New()
        settingFileListData = New dstSettingFile

        baseValidateSettingData = New dstValidate

        validateSettingDataDictionary = New Generic.Dictionary(Of String, dstValidate)

        ''ファイル一覧の読込み
        Call pfnResourceFileToDataSet("validateSettingFileList.xml", settingFileListData)

        ''基本設定ファイル名の取得
        Dim baseCol As String = settingFileListData.FileList.IsBaseFileColumn.ColumnName
        ' With no row flagged as base, baserow(0) throws. With several flagged rows, only the
        ' first returned row is used.
        Dim baserow() As DataRow = settingFileListData.FileList.Select(baseCol & " = " & Boolean.TrueString)
        Dim fileNameCol As String = settingFileListData.FileList.FileNameColumn.ColumnName
        Dim baseFileName As String = baserow(0).Item(fileNameCol).ToString

        ''基本設定の読込み
        Call pfnResourceFileToDataSet(baseFileName, baseValidateSettingData)
        ''ディクショナリに登録
        validateSettingDataDictionary.Add(baseFileName, baseValidateSettingData)


    End Sub

    ''' <summary>
    ''' Matches by substring against the full resource names, so a short name such as
    ''' "validateSettingFileList.xml" still finds the embedded resource whose name has a prefix in
    ''' front of it. When no resource matches, data is left untouched and no error is raised.
    ''' </summary>
    Public Sub pfnResourceFileToDataSet(ByVal fileName As String, ByVal data As DataSet)
        ''Resourceファイルの読込み
        Dim executingAsm As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
        Dim resourceNames As String() = executingAsm.GetManifestResourceNames()
        Dim matchedResourceName As String = String.Empty

        For Each resourceName As String In resourceNames
            ' No early exit, so if several resource names contain fileName, the last one in
            ' manifest order wins.
            If resourceName.Contains(fileName) Then
                matchedResourceName = resourceName
            End If
        Next

        If Not String.IsNullOrEmpty(matchedResourceName) Then
            Using setteingFileStream As Stream = executingAsm.GetManifestResourceStream(matchedResourceName)
                ' ReadXml adds rows into whatever the data set already holds rather than replacing
                ' it.
                data.ReadXml(setteingFileStream)
            End Using
        End If
    End Sub

    Public Function pfnGetSettingFileName(ByVal teikyouDate As String) As String
        Dim fromCol As String = settingFileListData.FileList.TeikyouDateFromColumn.ColumnName
        Dim toCol As String = settingFileListData.FileList.TeikyouDateToColumn.ColumnName
        ' Doubling single quotes keeps the value a single literal inside the DataTable filter
        ' expression.
        Dim safeDate As String = Replace(teikyouDate, "'", "''")
        ' Both bounds are inclusive: a date equal to the From or To value still matches.
        Dim select_word As String = fromCol & " <= '" & safeDate & "' AND '" & safeDate & "' <= " & toCol

        Dim rows() As DataRow = settingFileListData.FileList.Select(select_word)
        If rows Is Nothing OrElse rows.Length = 0 Then
            Return String.Empty
        End If

        Dim fileNameCol As String = settingFileListData.FileList.FileNameColumn.ColumnName

        ' If ranges overlap, only the first matching row's file is used.
        Return rows(0).Item(fileNameCol).ToString

    End Function

    ''' <summary>
    ''' Only Nothing selects the base setting directly; an empty string still goes through the date
    ''' lookup, and it reaches the base only if no range matches.
    ''' </summary>
    Public Function pfnGetValidateSetting(Optional ByVal teikyouDate As String = Nothing) As dstValidate
        Dim retData As dstValidate = Nothing
        If teikyouDate Is Nothing Then
            ''引数の提供日が存在しない場合は　基本設定を返す
            retData = baseValidateSettingData
        Else

            Dim fileName As String = pfnGetSettingFileName(teikyouDate)

            If String.IsNullOrEmpty(fileName) Then
                ''ファイルが存在しない場合は　基本設定を返す
                retData = baseValidateSettingData

            Else
                Dim dstSetting As dstValidate = Nothing
                If validateSettingDataDictionary.ContainsKey(fileName) Then
                    ''登録済みのデータを取得
                    dstSetting = validateSettingDataDictionary(fileName)
                Else
                    ''新規
                    dstSetting = New dstValidate
                    ' If no embedded resource contains fileName, an empty dstValidate is cached
                    ' and returned here instead of the base setting.
                    Me.pfnResourceFileToDataSet(fileName, dstSetting)
                    ' Caching means each file is read from resources at most once per instance.
                    validateSettingDataDictionary.Add(fileName, dstSetting)
                End If
                retData = dstSetting
            End If

        End If

        Return retData
    End Function
    ''' <summary>
    ''' 変更情報を取得します
    ''' </summary>
    ''' <param name="changeInfoNo">変更情報No</param>
    Public Function pfnGetChangeInfo(ByVal changeInfoNo As String, ByVal teikyouDate As String) As dstValidate.ChangeInfoRow
        Dim dst As dstValidate = pfnGetValidateSetting(teikyouDate)
        ' Typed FindBy methods return Nothing when no row has the key, so callers must check the
        ' result.
        Return dst.ChangeInfo.FindByChangeInfoId(changeInfoNo)
    End Function

    ''' <summary>
    ''' 事業所等情報を取得します
    ''' </summary>
    ''' <param name="changeInfoNo">変更情報No</param>
    ''' <param name="BusinessEstablishmentCode">事業所等コード</param>
    Public Function pfnGetBusinessEstablishmentInfo(ByVal changeInfoNo As String, ByVal BusinessEstablishmentCode As String, ByVal teikyouDate As String) As dstValidate.BusinessEstablishmentCodeRow

        Dim dst As dstValidate = pfnGetValidateSetting(teikyouDate)
        Return dst.BusinessEstablishmentCode.FindByChangeInfoIdBusinessEstablishmentCode(changeInfoNo, BusinessEstablishmentCode)
    End Function

    ''' <summary>
    ''' レコード情報（制御）を取得します
    ''' </summary>
    Public Function pfnGetControlRecordInfo() As dstValidate.RecordInfoRow
        Dim dst As dstValidate = pfnGetValidateSetting()
        ' Always reads the base setting, whatever provided date the data records use.
        Return dst.RecordInfo.FindByChangeInfoIdRecordType("Control", "01")
    End Function


    Public Function pfnGetDataRecordInfo(ByVal changeInfoNo As String, ByVal recordKindCode As String, ByVal teikyouDate As String) As dstValidate.RecordInfoRow
        Dim dst As dstValidate = pfnGetValidateSetting(teikyouDate)
        Return dst.RecordInfo.FindByChangeInfoIdRecordType(changeInfoNo, recordKindCode)
    End Function

    ''' <summary>
    ''' レコード情報（終了）を取得します
    ''' </summary>
    Public Function pfnGetEndRecordInfo() As dstValidate.RecordInfoRow
        Dim dst As dstValidate = pfnGetValidateSetting()
        ' Like the control record, the end record ignores the provided date and comes only from
        ' the base setting.
        Return dst.RecordInfo.FindByChangeInfoIdRecordType("End", "01")
    End Function

    ''' <summary>
    ''' Returns the live cache, so any changes a caller makes also affect later lookups.
    ''' </summary>
    Public Function pfnGetValidateSettingDataDictionary() As Generic.Dictionary(Of String, dstValidate)
        Return validateSettingDataDictionary
    End Function

    Public Function pfnGetSettingFileNameList(ByVal fromDate As String, ByVal toDate As String) As Generic.List(Of String)
        Dim fromCol As String = settingFileListData.FileList.TeikyouDateFromColumn.ColumnName
        Dim toCol As String = settingFileListData.FileList.TeikyouDateToColumn.ColumnName
        ' Unlike pfnGetSettingFileName, this selects only files whose whole range lies inside
        ' fromDate..toDate. A file whose range only partly overlaps is left out.
        Dim select_word As String = "'" & Replace(fromDate, "'", "''") & "' <= " & fromCol & " AND " & toCol & " <= '" & Replace(toDate, "'", "''") & "'"

        Dim rows() As DataRow = settingFileListData.FileList.Select(select_word)
        If rows Is Nothing OrElse rows.Length = 0 Then
            ' An empty list, never Nothing, when nothing matches.
            Return New Generic.List(Of String)
        End If

        Dim fileNameCol As String = settingFileListData.FileList.FileNameColumn.ColumnName
        Dim res As New Generic.List(Of String)
        For Each row As DataRow In rows
            Dim fileName As String = row.Item(fileNameCol).ToString
            res.Add(fileName)
        Next

        Return res

    End Function
End Class
