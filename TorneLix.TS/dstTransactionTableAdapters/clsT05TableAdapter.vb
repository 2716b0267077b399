' Reads and writes the login management XML file at one fixed path. Fill and Update follow the
' same read or write, name-restore and AcceptChanges sequence as the other adapters.
' DeleteByUserId builds on both: it fills a fresh dataset, marks one user's rows as deleted and
' writes the whole table back through Update.
Option Strict On
Option Explicit On

Imports TorneLix.TS.dstTransactionTableAdapters

Namespace dstTransactionTableAdapters
''' <summary>
''' ログイン管理情報TableAdapterクラス
''' </summary>
''' <remarks></remarks>
<System.ComponentModel.ToolboxItem(True), _
  System.ComponentModel.DataObject(True)> _
Public Class clsT05TableAdapter
  Inherits clsTableAdapterBase

#Region " コンストラクタ "

  ''' ******************************************************************************
  ''' <summary>
  ''' デフォルトコンストラクタ
  ''' </summary>
  ''' <remarks></remarks>
  ''' ******************************************************************************
  Public Sub New()
    _fileNameFormat = clsConstPath.GCstrLoginKanriJohoFileName
    _folderPath = clsConstPath.GCstrLoginKanriJohoFolder
    _dataSetName = "業務情報"
    _dataTableName = "ログイン管理情報"
  End Sub

#End Region

#Region " 公開メソッド "

  ''' ******************************************************************************
  ''' <summary>
  ''' ログイン管理情報を取得します。
  ''' </summary>
  ''' <param name="dataTable">T05テーブル</param>
  ''' <returns>取得件数</returns>
  ''' <remarks></remarks>
  ''' ******************************************************************************
  Public Overridable Overloads Function Fill(ByVal dataTable As dstTransaction.T05DataTable) As Integer
    '前処理
    If Me.ClearBeforeFill Then dataTable.Clear()

    Dim filePath As String = clsConstPath.GCstrLoginKanriJohoFile
    ' A missing file leaves the table as is. DeleteByUserId relies on the resulting count of zero
    ' to skip its work.
    If clsFile.gfnFileExists(filePath, "情報") Then
			'xmlファイルの読み込み
			Try
				'Xml用のカラム名称に変換
				ConvertNameForXmlFile(dataTable)
				clsXml.gfnReadXml(filePath, dataTable)
			Finally
				'プログラム用のカラム名称に変換
				RestoreNameForProgram(dataTable)
			End Try

      dataTable.AcceptChanges()
    End If

    Return dataTable.Rows.Count
  End Function

  ''' ******************************************************************************
  ''' <summary>
  ''' ログイン管理情報を更新します。
  ''' </summary>
  ''' <param name="dataTable">T05テーブル</param>
  ''' <returns>更新件数</returns>
  ''' <remarks></remarks>
  ''' ******************************************************************************
  Public Overridable Overloads Function Update(ByVal dataTable As dstTransaction.T05DataTable) As Integer
    'ファイルの更新
    Dim nReturnValue As Integer = 0
		Try
			'Xml用のカラム名称に変換
			ConvertNameForXmlFile(dataTable)

			' The entire table, holding all users, is written to the one fixed file.
			clsXml.gsbWriteXml(clsConstPath.GCstrLoginKanriJohoFile, dataTable)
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
	''' 指定されたユーザIDに対応するレコードを削除します。
	''' ただしすべてのレコードが削除されていた場合にはファイルも削除します。
	''' </summary>
	''' <param name="userId">ユーザID</param>
	''' <returns>更新件数</returns>
	''' <remarks></remarks>
	''' ******************************************************************************
	Public Overridable Function DeleteByUserId(ByVal userId As String) As Integer

		If userId Is Nothing Then Throw New ArgumentNullException("ユーザIDは省略不可です。")
		Dim nReturnValue As Integer = 0
		If Not String.Empty.Equals(userId) Then
			' A new dataset is used, so the caller's tables are not touched and the rows come only
			' from the file.
			Dim dstTran As New dstTransaction
			If Me.Fill(dstTran.T05) > 0 Then
				Dim userIdName As String = dstTran.T05.UserIdColumn.ColumnName
				Dim rowCollection() As dstTransaction.T05Row = _
				 DirectCast(dstTran.T05.Select(userIdName & " = '" & userId.Replace("'", "''") & "'"), dstTransaction.T05Row())

				' Each matching row is marked Deleted and counted. The return value is the number
				' of rows removed, or 0 for an empty ID, a missing or empty file, or no match.
				For i As Integer = 0 To rowCollection.Length - 1
					Dim deletedRow As dstTransaction.T05Row = rowCollection(i)
					deletedRow.Delete()
					nReturnValue += 1
				Next
				' Update is called even when no row matched, which rewrites the file with the same
				' rows. Update's own return value is not used.
				Me.Update(dstTran.T05)
			End If
		End If
		Return nReturnValue
	End Function

#End Region

End Class
End Namespace
