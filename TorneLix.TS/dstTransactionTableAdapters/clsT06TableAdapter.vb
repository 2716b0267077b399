' Reads and appends conversion-log XML files. Fill reads every file in the log folder that matches
' a two-wildcard pattern into one table. Update writes each newly added row to its own file, named
' from that row's conversion ID and a freshly stamped conversion date. Both wrap the file work in
' ConvertNameForXmlFile and RestoreNameForProgram, and AcceptChanges afterwards keeps rows that
' are already saved from being written again by a later Update.
Option Strict On
Option Explicit On

Imports TorneLix.TS.dstTransactionTableAdapters

Namespace dstTransactionTableAdapters
''' <summary>
''' コンバートログTableAdapterクラス
''' </summary>
''' <remarks></remarks>
<System.ComponentModel.ToolboxItem(True), _
  System.ComponentModel.DataObject(True)> _
Public Class clsT06TableAdapter
  Inherits clsTableAdapterBase

#Region " コンストラクタ "

  ''' ******************************************************************************
  ''' <summary>
  ''' デフォルトコンストラクタ
  ''' </summary>
  ''' <remarks></remarks>
  ''' ******************************************************************************
  Public Sub New()
    ' Both placeholders become asterisks, so the pattern matches log files for any conversion ID
    ' and date.
    _fileNameFormat = String.Format(clsConstPath.GCstrConvertLogFileName, "*", "*")
    _folderPath = clsConstPath.GCstrConvertLogFolder
    _dataSetName = "業務情報"
    _dataTableName = "コンバートログ情報"
  End Sub

#End Region

#Region " 公開メソッド "

  ''' ******************************************************************************
  ''' <summary>
  ''' コンバートログ情報を取得します。
  ''' フォルダパス内のすべてのファイルを取得します。
  ''' フォルダ構成や含まれるファイル群を熟知している訳ではないので
  '''   フォルダ内のすべてのファイルを大雑把に読み込む。
  ''' </summary>
  ''' <param name="dataTable">T06データテーブル</param>
  ''' <returns>取得件数</returns>
  ''' <remarks></remarks>
  ''' ******************************************************************************
  Public Overridable Overloads Function Fill(ByVal dataTable As dstTransaction.T06DataTable) As Integer
		'前処理
		If Me.ClearBeforeFill Then dataTable.Clear()

    ' All matching files are merged into the one table; with ClearBeforeFill True, the table ends
    ' up holding every log entry found.
    Dim filePathList As IList(Of String) = clsFile.gfnGetFiles(_folderPath, _
                                                               _fileNameFormat, _
                                                               _dataTableName, _
                                                               True)
		Try
			'Xml用のカラム名称に変換
			ConvertNameForXmlFile(dataTable)

			For Each filePath As String In filePathList
				clsXml.gfnReadXml(filePath, dataTable)
			Next
		Finally
			'プログラム用のカラム名称に変換
			RestoreNameForProgram(dataTable)
		End Try
		' Marks loaded rows unchanged, so Update, which writes only Added rows, does not rewrite
		' entries already on disk.
		dataTable.AcceptChanges()

    Return dataTable.Rows.Count
  End Function

  ''' <summary>
  ''' コンバートログ情報を更新します。
  ''' </summary>
  ''' <param name="dataTable">T06データテーブル</param>
  ''' <returns>更新件数</returns>
  ''' <remarks></remarks>
  Public Overridable Overloads Function Update(ByVal dataTable As dstTransaction.T06DataTable) As Integer
    '関連するカラムの位置を確認する
    Dim convertIdPosition As Integer = dataTable.ConvertIdColumn.Ordinal
    ' Ordinals do not change when columns are renamed, so these positions stay valid for indexing
    ' rows during the rename.
    Dim convertDatePosition As Integer = dataTable.ConvertDateColumn.Ordinal

    'ファイルの更新
    Dim nReturnValue As Integer = 0

		Try

			'Xml用のカラム名称に変換
			ConvertNameForXmlFile(dataTable)

      '追加内容のみ取得しファイルにコピー
      Dim targetTable As DataTable = dataTable.GetChanges(DataRowState.Added)
      ' GetChanges returns Nothing when no rows were added; otherwise it returns a copy, so the
      ' date stamped below goes into the copied rows.
      If targetTable IsNot Nothing Then

				'1件のみ含むデータセットを用意
				Dim targetDataSet As DataSet = New DataSet
				targetDataSet.DataSetName = dataTable.DataSet.DataSetName

        '1レコードのみのデータセットを作成して、ファイルに書き込み
        For Each aRow As DataRow In targetTable.Rows

          '新規変換日時(年月日時分秒のみ)をセット
          aRow(convertDatePosition) = Now.ToString("yyyyMMddHHmmss")

          'すべてのデータテーブルに妥協的に対応。既存データも含めコピーを先行している
          targetDataSet.Reset()
          ' Reset empties the dataset on each pass and Merge adds the single row together with its
          ' table schema, so Tables(0) holds exactly one row for each file written.
          targetDataSet.Merge(New DataRow() {aRow})

          'xmlファイルの書き込み
          clsXml.gsbWriteXml(String.Format(clsConstPath.GCstrConvertLogFile, _
                                           aRow(convertIdPosition), _
                                           aRow(convertDatePosition)), _
                             targetDataSet.Tables(0))
          nReturnValue += 1
        Next
      End If

      ' Adds one more after the loop, so the result is the number of added rows plus one: 2 added
      ' rows return 3, and none returns 1.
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
