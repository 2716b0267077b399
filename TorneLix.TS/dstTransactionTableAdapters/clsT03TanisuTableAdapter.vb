' Reads and writes the new unit-count table XML file at a fixed path in the new-information
' folder. Fill loads the file when it exists and Update overwrites it from the table. Both restore
' the column names in Finally and call AcceptChanges only after the file work completes.
Option Strict On
Option Explicit On

Imports TorneLix.TS.dstTransactionTableAdapters

Namespace dstTransactionTableAdapters
''' <summary>
''' 新着単位数情報TableAdapterクラス
''' </summary>
''' <remarks></remarks>
<System.ComponentModel.ToolboxItem(True), _
  System.ComponentModel.DataObject(True)> _
Public Class clsT03TanisuTableAdapter
	Inherits clsTableAdapterBase

#Region " コンストラクタ "

	''' ******************************************************************************
	''' <summary>
	''' デフォルトコンストラクタ
	''' </summary>
	''' <remarks>
	''' 各種変数の開始値を設定します。
	''' </remarks>
	''' ******************************************************************************
	Public Sub New()
		_fileNameFormat = clsConstPath.GCstrShinchakuTanisuFileName
		_folderPath = clsConstPath.GCstrShinchakuJohoFolder
		_dataSetName = "業務情報"
		_dataTableName = "新着単位数表マスタ情報"
	End Sub

#End Region

#Region " パブリックメソッド "

	''' ******************************************************************************
	''' <summary>
	''' 新着単位数情報を取得します。
	''' </summary>
	''' <param name="dataTable">T03Tanisuデータテーブル</param>
	''' <returns>取得件数</returns>
	''' <remarks>
	''' 新規の場合はDBにレコードは１件も存在しません。
	''' </remarks>
	''' ******************************************************************************
	Public Overridable Overloads Function Fill(ByVal dataTable As dstTransaction.T03TanisuDataTable) As Integer

		'前処理
		If Me.ClearBeforeFill Then dataTable.Clear()
		Dim filePath As String = clsConstPath.GCstrShinchakuTanisuFile
		' With no file present, the table is not read into, and the return is whatever rows it
		' already holds: zero when ClearBeforeFill is True.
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

			' Reached only when the read did not throw; it marks the loaded rows unchanged so
			' later edits show up as changes.
			dataTable.AcceptChanges()
		End If

		Return dataTable.Rows.Count
	End Function

	''' ******************************************************************************
	''' <summary>
	''' 新着単位数情報を更新します。
	''' </summary>
	''' <param name="dataTable">T03Tanisuデータテーブル</param>
	''' <returns>更新件数</returns>
	''' <remarks>
	''' </remarks>
	''' ******************************************************************************
	Public Overridable Overloads Function Update(ByVal dataTable As dstTransaction.T03TanisuDataTable) As Integer
		'ファイルの更新
		Dim nReturnValue As Integer = 0

		' The full table is written regardless of row states. The count becomes 1 only when the
		' write returns normally; otherwise the exception escapes after RestoreNameForProgram and
		' AcceptChanges is not called.
		Try
			'Xml用のカラム名称に変換
			ConvertNameForXmlFile(dataTable)

			'xmlファイルの書き込み
			clsXml.gsbWriteXml(clsConstPath.GCstrShinchakuTanisuFile, dataTable)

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
