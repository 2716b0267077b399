' Base component for table adapters whose data is kept as files in a folder rather than in a
' database. A subclass fills `_folderPath`, `_fileNameFormat`, `_dataSetName`, `_dataTableName`
' and `_columnNameList`. The base uses them to create the folder (`ValidatePath`) and to count
' matching files (`GetCount`). Around XML writing, `ConvertNameForXmlFile` renames a `DataTable`
' and its `DataSet` and columns to their file-side names. `RestoreNameForProgram` puts the
' program-side names back, so the two must be called as a pair, convert first.
Imports System.ComponentModel
Imports System.Xml.Serialization

''' -----------------------------------------------------------------------------------------
''' <summary>TableAdapterの基本クラス</summary>
''' <remarks></remarks>
''' -----------------------------------------------------------------------------------------
<ToolboxItem(False)>
<DataObjectAttribute(True)>
Public Class clsTableAdapterBase
    Inherits System.ComponentModel.Component

    ''' -----------------------------------------------------------------------------------------
    ''' <summary>Fill時に既存データクリアするかしないか、デフォルト、クリアする</summary>
    ''' <value></value>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------------------
    Private _clearBeforeFill As Boolean

    ''' -----------------------------------------------------------------------------------------
    ''' <summary>xml用にタグ名を変換したか</summary>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------------------
    Private hasTagName As Boolean = False

    ''' -----------------------------------------------------------------------------------------
    ''' <summary>xml用にタグ名を変換する前のデータセット名</summary>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------------------
    Private _dataSetNameBeforeConvert As String = String.Empty

    ''' -----------------------------------------------------------------------------------------
    ''' <summary>xml用にタグ名を変換する前のテーブル名</summary>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------------------
    Private _dataTableNameBeforeConvert As String = String.Empty

    ''' -----------------------------------------------------------------------------------------
    ''' <summary>xml用にタグ名を変換する前のカラム名リスト</summary>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------------------
    Private _columnNameListBeforeConvert As New List(Of String)

    ''' -----------------------------------------------------------------------------------------
    ''' <summary>データセット名</summary>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------------------
    Protected _dataSetName As String = String.Empty

    ''' -----------------------------------------------------------------------------------------
    ''' <summary>データテーブル名</summary>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------------------
    Protected _dataTableName As String = String.Empty

    ''' -----------------------------------------------------------------------------------------
    ''' <summary>カラム名リスト</summary>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------------------
    Protected _columnNameList As New List(Of String)

    ''' -----------------------------------------------------------------------------------------
    ''' <summary>保存先フォルダ名</summary>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------------------
    Protected _folderPath As String = String.Empty

    ''' -----------------------------------------------------------------------------------------
    ''' <summary>ファイル名フォーマット</summary>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------------------
    Protected _fileNameFormat As String = String.Empty

    ''' -----------------------------------------------------------------------------------------
    ''' <summary>フォルダ存在チェック</summary>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------------------
    Protected Overridable Sub ValidatePath()
        Dim folder As String = _folderPath.Replace("/*", "")
        ' The folder is created only when the existence check returns False.
        If clsFile.gfnFolderExists(folder, "情報") = False Then
            clsFile.gsbCreateFolder(folder, _dataTableName)
        End If
    End Sub

    ''' -----------------------------------------------------------------------------------------
    ''' <summary>xmlの命名規則に違反しているカラム名をキャプションに置き換えます</summary>
    ''' <param name="dataTable">対象のデータテーブル</param>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------------------
    Protected Sub ConvertNameForXmlFile(dataTable As DataTable)
        ' プログラム内で使うタグ名を保存する
        If Me.hasTagName = False Then
            Me._dataSetNameBeforeConvert = dataTable.DataSet.DataSetName
            Me._dataTableNameBeforeConvert = dataTable.TableName
            For Each col As DataColumn In dataTable.Columns
                Me._columnNameListBeforeConvert.Add(col.ColumnName)
            Next
            Me.hasTagName = True
        End If

        ' xml用に再設定
        dataTable.DataSet.DataSetName = _dataSetName
        ' Each column takes its `Caption` as the new name. Two columns with the same caption would
        ' clash when renamed.
        dataTable.TableName = _dataTableName
        For Each col As DataColumn In dataTable.Columns
            col.ColumnName = col.Caption
        Next
    End Sub

    ''' -----------------------------------------------------------------------------------------
    ''' <summary>プログラム中で使用している名前に戻す</summary>
    ''' <param name="dataTable">対象のデータテーブル</param>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------------------
    Protected Sub RestoreNameForProgram(dataTable As DataTable)
        ' Requires `ConvertNameForXmlFile` to have run first. Columns are restored by position, so
        ' the table must still have its columns in the captured order and at least that many of
        ' them.
        dataTable.DataSet.DataSetName = _dataSetNameBeforeConvert
        dataTable.TableName = _dataTableNameBeforeConvert
        For colIdx = 0 To Me._columnNameListBeforeConvert.Count - 1
            dataTable.Columns(colIdx).ColumnName = Me._columnNameListBeforeConvert(colIdx)
        Next
    End Sub

    Public Sub New()
        MyBase.New()
        ' The field defaults to False, so this line sets the documented default of clearing before
        ' a fill.
        Me.ClearBeforeFill = True
    End Sub

    Property ClearBeforeFill As Boolean
        Get
            Return _clearBeforeFill
        End Get
        Set(ByVal value As Boolean)
            _clearBeforeFill = value
        End Set
    End Property

    ''' -----------------------------------------------------------------------------------------
    ''' <summary>データの件数を返す</summary>
    ''' <returns>件数</returns>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------------------
    Public Overridable Function GetCount() As Integer
        ' Counts the entries `gfnGetFiles` returns for the folder and name format, for example one
        ' per data file, rather than rows inside any file.
        Return clsFile.gfnGetFiles(_folderPath, _fileNameFormat, _dataTableName, True).Count
    End Function

End Class
