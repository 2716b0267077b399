' Reads and writes the latest-version XML file at a fixed path in the new-information folder. Fill
' loads it when present and Update rewrites it from the whole table. Each wraps the I/O in
' ConvertNameForXmlFile and RestoreNameForProgram with the restore in Finally, then calls
' AcceptChanges on success.
Option Strict On
Option Explicit On

Imports TorneLix.TS.dstTransactionTableAdapters

Namespace dstTransactionTableAdapters
''' <summary>
''' 最新バージョンTableAdapterクラス
''' </summary>
''' <remarks></remarks>
<System.ComponentModel.ToolboxItem(True), _
  System.ComponentModel.DataObject(True)> _
Public Class clsT03VersionTableAdapter
  Inherits clsTableAdapterBase

#Region " コンストラクタ "

  ''' ******************************************************************************
  ''' <summary>
  ''' デフォルトコンストラクタ
  ''' </summary>
  ''' <remarks></remarks>
  ''' ******************************************************************************
  Public Sub New()
    _fileNameFormat = clsConstPath.GCstrNewVersionJohoFileName
    _folderPath = clsConstPath.GCstrShinchakuJohoFolder
    _dataSetName = "業務情報"
    _dataTableName = "最新バージョン情報"
  End Sub

#End Region

#Region " 公開メソッド "

	''' ******************************************************************************
	''' <summary>
	''' 最新バージョン情報を取得します。
	''' </summary>
	''' <param name="dataTable">T03Versionデータテーブル</param>
	''' <returns>取得件数</returns>
	''' <remarks>
	''' 新規の場合はDBにレコードは１件も存在しません。
	''' </remarks>
	''' ******************************************************************************
	Public Overridable Overloads Function Fill(ByVal dataTable As dstTransaction.T03VersionDataTable) As Integer

		'前処理
		If Me.ClearBeforeFill Then dataTable.Clear()
		Dim filePath As String = clsConstPath.GCstrNewVersionJohoFile
		' A missing file is treated as having no data: the table stays as it is and its row count
		' is returned.
		If clsFile.gfnFileExists(filePath, "情報") = True Then
			'xmlファイルの読み込み
			Try
				'Xml用のカラム名称に変換
				ConvertNameForXmlFile(dataTable)
				clsXml.gfnReadXml(filePath, dataTable)
			Finally
				'プログラム用のカラム名称に変換
				RestoreNameForProgram(dataTable)
			End Try

			' Sets the loaded rows to unchanged, so the table reflects the file as its baseline.
			dataTable.AcceptChanges()
		End If

		Return dataTable.Rows.Count
	End Function

	''' ******************************************************************************
	''' <summary>
	''' 最新バージョン情報を更新します。
	''' </summary>
	''' <param name="dataTable">T03Versionデータテーブル</param>
	''' <returns>更新件数</returns>
	''' <remarks>
	''' </remarks>
	''' ******************************************************************************
	Public Overridable Overloads Function Update(ByVal dataTable As dstTransaction.T03VersionDataTable) As Integer
		'ファイルの更新
		Dim nReturnValue As Integer = 0
		' Writes every row of the table to the fixed file. A successful write returns 1, while a
		' failure rethrows after the names are restored and leaves the row states untouched.
		Try
			'Xml用のカラム名称に変換
			ConvertNameForXmlFile(dataTable)

			'xmlファイルの書き込み
			clsXml.gsbWriteXml(clsConstPath.GCstrNewVersionJohoFile, dataTable)

			nReturnValue += 1
		Finally
			'プログラム用のカラム名称に変換
			RestoreNameForProgram(dataTable)

		End Try
		dataTable.AcceptChanges()

		Return nReturnValue
  End Function

#End Region

End Class
End Namespace
