' Loads and saves per-user notice data held as XML files. FillByUserId reads every file matching
' the user's formatted file name in the notice folder into the typed table. Update writes the
' table to one path formatted with the user ID, and DeleteByUserId removes that file. Each read
' and write sits between ConvertNameForXmlFile and RestoreNameForProgram, with the restore in a
' Finally block so the column names are put back even when the I/O throws. AcceptChanges then
' marks the rows unchanged.
Option Strict Off
Option Explicit On

Imports TorneLix.TS.dstTransactionTableAdapters

Namespace dstTransactionTableAdapters
''' <summary>
''' お知らせTableAdapterクラス
''' </summary>
''' <remarks></remarks>
<System.ComponentModel.ToolboxItem(True), _
	System.ComponentModel.DataObject(True)> _
Public Class clsT02OshiraseTableAdapter
	Inherits clsTableAdapterBase

#Region " コンストラクタ "

	''' ******************************************************************************
	''' <summary>
	''' デフォルトコンストラクタ
	''' </summary>
	''' <remarks></remarks>
	''' ******************************************************************************
	Public Sub New()
    ' The constructor only sets base-class fields. The methods build their own paths from
    ' clsConstPath, and of these fields only _dataTableName is passed on to the file helpers.
    _fileNameFormat = clsConstPath.GCstrOshiraseFileName
    _folderPath = clsConstPath.GCstrOshiraseFolder
		_dataSetName = "業務情報"
		_dataTableName = "お知らせ情報"
	End Sub

#End Region

#Region " 公開メソッド "

	''' ******************************************************************************
	''' <summary>
	''' ユーザごとのお知らせ情報を取得します。
	''' </summary>
	''' <param name="dataTable">T02Oshiraseデータテーブル</param>
	''' <param name="strUserId">ユーザID</param>
	''' <returns>取得件数</returns>
	''' <remarks></remarks>
	''' ******************************************************************************
	Public Overridable Overloads Function FillByUserId(ByVal dataTable As dstTransaction.T02OshiraseDataTable, ByVal strUserId As String) As Integer

		'前処理
		If strUserId Is Nothing Then Throw New ArgumentNullException("事業所番号は省略不可です。")
		' With ClearBeforeFill False, the file rows are added to whatever the table already holds,
		' and the count returned at the end includes those earlier rows.
		If Me.ClearBeforeFill Then dataTable.Clear()
		' An empty user ID is not an error: nothing is read and the current row count is returned.
		If Not (strUserId = String.Empty) Then
			'ユーザごとのお知らせ一覧ファイルの存在チェック
			Dim strFolderPath As String = clsConstPath.GCstrOshiraseFolder
			If clsFile.gfnFolderExists(strFolderPath, "情報") Then
        'ユーザごとのお知らせ情報Xmlファイルを読み込む
        Dim strOshiraseFileName As String = String.Format(clsConstPath.GCstrOshiraseFileName, strUserId)
        ' The user ID is substituted into the file-name format before searching, so only that
        ' user's files match. All matching files are read into the same table.
        Dim aryFiles As IList(Of String) = clsFile.gfnGetFiles(strFolderPath, strOshiraseFileName, _dataTableName, True)
				'xmlファイルの読み込み
				Try
					'Xml用のカラム名称に変換
					ConvertNameForXmlFile(dataTable)

					For Each strFilePath As String In aryFiles
						clsXml.gfnReadXmlEnc(strFilePath, dataTable)
					Next
				Finally
					'プログラム用のカラム名称に変換
					RestoreNameForProgram(dataTable)
				End Try
				dataTable.AcceptChanges()
			End If
		End If

		Return dataTable.Rows.Count
	End Function

  ''' <summary>
  ''' お知らせ情報を更新します。
  ''' </summary>
  ''' <param name="dataTable">T02Oshiraseデータテーブル</param>
  ''' <param name="userId">ユーザID</param>
  ''' <returns>更新件数</returns>
  ''' <remarks></remarks>
  Public Overridable Overloads Function Update(ByVal dataTable As dstTransaction.T02OshiraseDataTable, ByVal userId As String) As Integer
    Dim nReturnValue As Integer = 0
		Try
			'Xml用のカラム名称に変換
			ConvertNameForXmlFile(dataTable)
			'xmlファイルの更新
      clsXml.gsbWriteXmlEnc(String.Format(clsConstPath.GCstrOshiraseFile, userId), dataTable)
			' The result is 1 after a successful write. If the write throws, the exception
			' propagates after the names are restored, and AcceptChanges is skipped so pending row
			' states remain.
			nReturnValue += 1
		Finally
      'プログラム用のカラム名称に変換
      RestoreNameForProgram(dataTable)
    End Try
    dataTable.AcceptChanges()

    Return nReturnValue
	End Function

	''' ******************************************************************************
	''' <summary>
	''' 1ユーザのお知らせファイルを削除します。
	''' </summary>
	''' <param name="userId">ユーザID</param>
	''' <returns>処理成否</returns>
	''' <remarks></remarks>
	''' ******************************************************************************
	Public Overridable Overloads Function DeleteByUserId(ByVal userId As String) As Boolean

		If userId Is Nothing Then Throw New ArgumentNullException("ユーザIDは省略不可です。")
		Dim blnReturnValue As Boolean
		' Any exception from the existence check or the delete is caught and reported as False. An
		' empty ID and a missing file both count as success and return True.
		Try
			If Not String.Empty.Equals(userId) Then
        Dim filePath As String = String.Format(clsConstPath.GCstrOshiraseFile, userId)
        If clsFile.gfnFileExists(filePath, "情報") = True Then
          clsFile.gsbDeleteFile(filePath, _dataTableName)
        End If
      End If
			blnReturnValue = True
		Catch ex As Exception
			blnReturnValue = False
		End Try
		Return blnReturnValue
	End Function

#End Region

End Class
End Namespace
