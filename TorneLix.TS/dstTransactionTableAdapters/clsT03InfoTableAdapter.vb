' Reads and writes the single new-information screen management XML file at a fixed path. Fill
' loads the file when it exists and Update overwrites the same file from the table. Both bracket
' the I/O with ConvertNameForXmlFile and RestoreNameForProgram, restoring in Finally, and call
' AcceptChanges only after the I/O succeeds.
Option Strict On
Option Explicit On

Imports TorneLix.TS.dstTransactionTableAdapters

Namespace dstTransactionTableAdapters
''' <summary>
''' 新着情報TableAdapterクラス
''' </summary>
''' <remarks></remarks>
<System.ComponentModel.ToolboxItem(True), _
  System.ComponentModel.DataObject(True)> _
Public Class clsT03InfoTableAdapter
  Inherits clsTableAdapterBase

#Region " コンストラクタ "

  ''' ******************************************************************************
  ''' <summary>
  ''' デフォルトコンストラクタ
  ''' </summary>
  ''' <remarks></remarks>
  ''' ******************************************************************************
  Public Sub New()
    _fileNameFormat = clsConstPath.GCstrShinchakuJohoGamenKanriJohoFileName
    _folderPath = clsConstPath.GCstrShinchakuJohoFolder
    _dataSetName = "業務情報"
    _dataTableName = "新着情報画面管理情報"
  End Sub

#End Region

#Region " 公開メソッド "

	''' ******************************************************************************
	''' <summary>
	''' 新着情報を取得します。
	''' </summary>
	''' <param name="dataTable">T03Infoデータテーブル</param>
	''' <returns>取得件数</returns>
	''' <remarks>
	''' 新規の場合はDBにレコードは１件も存在しません。
	''' </remarks>
	''' ******************************************************************************
	Public Overridable Overloads Function Fill(ByVal dataTable As dstTransaction.T03InfoDataTable) As Integer

		'前処理
		If Me.ClearBeforeFill Then dataTable.Clear()
		Dim filePath As String = clsConstPath.GCstrShinchakuJohoGamenKanriJohoFile
		' When there is no file yet, as on first use, the table is left untouched and its current
		' row count is returned, which is zero after a clear.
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

			' Marks rows read from the file as unchanged, so later edits can be told apart from
			' loaded data.
			dataTable.AcceptChanges()
		End If

		Return dataTable.Rows.Count
	End Function

	''' ******************************************************************************
	''' <summary>
	''' 新着情報を更新します。
	''' </summary>
	''' <param name="dataTable">T03Infoデータテーブル</param>
	''' <returns>更新件数</returns>
	''' <remarks>
	''' </remarks>
	''' ******************************************************************************
	Public Overridable Overloads Function Update(ByVal dataTable As dstTransaction.T03InfoDataTable) As Integer
		'ファイルの更新
		Dim nReturnValue As Integer = 0
		' The whole table is passed to the writer whatever its row states. The result is 1 after a
		' successful write; an exception propagates after the names are restored and skips
		' AcceptChanges.
		Try
			'Xml用のカラム名称に変換
			ConvertNameForXmlFile(dataTable)

			'xmlファイルの書き込み
			clsXml.gsbWriteXml(clsConstPath.GCstrShinchakuJohoGamenKanriJohoFile, dataTable)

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
