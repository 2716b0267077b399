' Reads and writes notice-document list XML files kept per office number and billing month. The
' first FillBySearchKey overload reads every file matching a wildcard pattern in one office's
' folder. The second overload reads one file built from the office number and month, and Update
' writes or deletes that same office-and-month file. All three wrap file access in
' ConvertNameForXmlFile and RestoreNameForProgram, restoring in Finally. They call AcceptChanges
' afterwards so row states describe only changes since the last read or write.
Option Explicit On
Option Strict On

Imports TorneLix.TS.dstTransactionTableAdapters

Namespace dstTransactionTableAdapters
''' <summary>
''' 請求情報TableAdapterクラス
''' </summary>
''' <remarks></remarks>
<System.ComponentModel.ToolboxItem(True), _
  System.ComponentModel.DataObject(True)> _
Public Class clsT04TableAdapter
	Inherits clsTableAdapterBase

#Region " コンストラクタ "

  ''' ******************************************************************************
  ''' <summary>
  ''' デフォルトコンストラクタ
  ''' </summary>
  ''' <remarks></remarks>
  ''' ******************************************************************************
  Public Sub New()
		' Formatting with an asterisk turns the file-name format into a search pattern that
		' matches every month's file. The first FillBySearchKey overload passes this pattern to
		' gfnGetFiles.
		_fileNameFormat = String.Format(clsConstPath.GCstrTsuchiShoruiIchiranFileName, "*")
		' The folder format gets an asterisk in place of the office number. The methods themselves
		' build a concrete folder from the office number they are given.
		_folderPath = String.Format(clsConstPath.GCstrTsuchiShoruiIchiranFolder, "*")
		_dataSetName = "業務情報"
		_dataTableName = "通知書類一覧情報"
	End Sub

#End Region

#Region " 公開メソッド "

  ''' ******************************************************************************
  ''' <summary>
  ''' 通知書類一覧情報を取得します。
  ''' </summary>
  ''' <param name="dataTable">T04Tsuchiデータテーブル</param>
  ''' <param name="astrJigyoshoNo">事業所番号</param>
  ''' <returns>取得件数</returns>
  ''' <remarks>
  ''' 検索キーが複数のため同名の通知書類一覧情報がある場合にはすべて取得することとする
  ''' </remarks>
  ''' ******************************************************************************
  Public Overridable Overloads Function FillBySearchKey(ByVal dataTable As dstTransaction.T04TsuchiDataTable, _
                                            ByVal astrJigyoshoNo As String) As Integer

    '前処理
    If astrJigyoshoNo Is Nothing Then Throw New ArgumentNullException("事業所番号は省略不可です。")
    If Me.ClearBeforeFill Then dataTable.Clear()
    ' An empty office number is accepted; it just returns the current row count without reading
    ' anything.
    If Not String.Empty.Equals(astrJigyoshoNo) Then

      Dim folderPath As String = String.Format(clsConstPath.GCstrTsuchiShoruiIchiranFolder, astrJigyoshoNo)
      If clsFile.gfnFolderExists(folderPath, "情報") Then
        '該当するファイルをすべて取得する
        Dim filePathList As IList(Of String) = clsFile.gfnGetFiles(folderPath, _
                                                                   _fileNameFormat, _
                                                                   _dataTableName, _
                                                                   True)
        ' Every matching file in the office folder is read into the same table. With
        ' ClearBeforeFill True, the result is the rows of all that office's months together.
        Try
          'Xml用のカラム名称に変換
          ConvertNameForXmlFile(dataTable)

          'ファイル数だけループする
          For Each filePath As String In filePathList

            '指定されたフォルダに対応するパスのファイルを読み込んで、
            'データテーブルにマージする
            clsXml.gfnReadXml(filePath, dataTable)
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

  ''' ******************************************************************************
  ''' <summary>
  ''' 通知書類一覧情報を取得します。
  ''' </summary>
  ''' <param name="dataTable">T04Tsuchiデータテーブル</param>
  ''' <param name="astrJigyoshoNo">事業所番号</param>
  ''' <param name="astrSeikyuNengetsu">請求年月</param>
  ''' <returns>取得件数</returns>
  ''' <remarks></remarks>
  ''' ******************************************************************************
  Public Overridable Overloads Function FillBySearchKey(ByVal dataTable As dstTransaction.T04TsuchiDataTable, _
                                            ByVal astrJigyoshoNo As String, _
                                            ByVal astrSeikyuNengetsu As String) As Integer

    '前処理
    If astrJigyoshoNo Is Nothing Then Throw New ArgumentNullException("事業所番号は省略不可です。")
    If astrSeikyuNengetsu Is Nothing Then Throw New ArgumentNullException("請求年月は省略不可です。")
    If Me.ClearBeforeFill Then dataTable.Clear()
    ' Both keys must be non-empty; if either is empty, nothing is read and the existing row count
    ' is returned.
    If Not String.Empty.Equals(astrJigyoshoNo) AndAlso _
       Not String.Empty.Equals(astrSeikyuNengetsu) Then

      ' The office number fills the first placeholder and the billing month the second. Update
      ' builds the path the same way, so a table filled here is written back to the same file.
      Dim filePath As String = String.Format(clsConstPath.GCstrTsuchiShoruiIchiranFile, _
                                             astrJigyoshoNo, _
                                             astrSeikyuNengetsu)
      If clsFile.gfnFileExists(filePath, "情報") Then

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
		End If

		Return dataTable.Rows.Count
	End Function

  ''' ******************************************************************************
  ''' <summary>
  ''' 通知書類一覧情報を更新します。
  ''' </summary>
  ''' <param name="dataTable">T04Tsuchiデータテーブル</param>
  ''' <param name="strJigyoshoNo">事業所番号</param>
  ''' <param name="strSeikyuNengetsu">請求年月</param>
  ''' <returns>更新件数</returns>
  ''' <remarks>
  ''' すべてのレコードが削除されていた場合にはファイルを削除します。
  ''' </remarks>
  ''' ******************************************************************************
  Public Overridable Overloads Function Update(ByVal dataTable As dstTransaction.T04TsuchiDataTable, _
                                   ByVal strJigyoshoNo As String, _
                                   ByVal strSeikyuNengetsu As String) As Integer
    Dim nReturnValue As Integer = 0
    Try
      'Xml用のカラム名称に変換
      ConvertNameForXmlFile(dataTable)

      'xmlファイルの書き込み
      Dim filePath As String = String.Format(clsConstPath.GCstrTsuchiShoruiIchiranFile, _
                                             strJigyoshoNo, _
                                             strSeikyuNengetsu)

      ' Rows.Count still includes rows marked Deleted until AcceptChanges, so comparing it with
      ' the deleted-row count detects a table whose every row was deleted. With 3 rows all
      ' deleted, 3 = 3 and the file is removed; with 1 of 3 deleted, 3 ≠ 1 and the table is
      ' written. GetChanges returns Nothing when no row is deleted, which the IsNot Nothing test
      ' guards.
      If dataTable.Rows.Count = 0 OrElse _
        (dataTable.GetChanges(DataRowState.Deleted) IsNot Nothing AndAlso _
         dataTable.Rows.Count = dataTable.GetChanges(DataRowState.Deleted).Rows.Count) Then
        clsFile.gsbDeleteFile(filePath, _dataTableName)
      Else
        clsXml.gsbWriteXml(filePath, dataTable)
      End If
      ' The count is 1 for either outcome, delete or write.
      nReturnValue += 1
    Finally
      'プログラム用のカラム名称に変換
      RestoreNameForProgram(dataTable)
    End Try
    ' Runs only when no exception escaped. Afterwards the deleted rows are gone from the table and
    ' the rest are unchanged.
    dataTable.AcceptChanges()

    Return nReturnValue
  End Function

#End Region

End Class
End Namespace
