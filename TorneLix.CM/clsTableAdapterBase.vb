' Base component for table adapters that read data tables from files. A subclass constructor sets
' the folder, the file-name format, and the data set and table names. ConvertNameForXmlFile
' renames a DataTable, its DataSet and each column to those file-side names before reading.
' RestoreNameForProgram then puts back the names captured on the first conversion. The two calls
' are meant to be paired, convert then restore, with the restore in a Finally so it runs even when
' the read fails.
Imports System.Linq
Imports System.ComponentModel

''' <summary>
''' 全てのUIレイヤーのTableAdapterの派生元となるクラス
''' </summary>
''' <remarks></remarks>
<ToolboxItem(False), DataObject(True)> _
Public Class clsTableAdapterBase
    Inherits System.ComponentModel.Component

    Dim _clearBeforeFill As Boolean
    Public Property ClearBeforeFill() As Boolean
        Get
            Return _clearBeforeFill
        End Get
        Set(ByVal value As Boolean)
            _clearBeforeFill = value
        End Set
    End Property

    ''' <summary>
    ''' Original names are captured only once per adapter instance, so a restore always returns the
    ''' names of the first table that was converted.
    ''' </summary>
    Dim hasTagName As Boolean = False
    Dim _dataSetNameBeforeConvert As String = String.Empty
    Dim _dataTableNameBeforeConvert As String = String.Empty
    Dim _columnNameListBeforeConvert As List(Of String) = New List(Of String)

    Protected _dataSetName As String = String.Empty
    Protected _dataTableName As String = String.Empty

    Protected _columnNameList As List(Of String) = New List(Of String)

    Protected _folderPath As String = String.Empty
    Protected _fileNameFormat As String = String.Empty
    Protected _isSupportSoftware As Boolean = False

    Public Sub New()
        Me.ClearBeforeFill = True
    End Sub

    ''' <summary>
    ''' ファイルの保存先が存在することを確認する。なければ作成する
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overridable Sub ValidatePath()
        Dim folder As String = _folderPath.Replace("/*", "")
        If Not clsFile.gfnFolderExists(folder, "情報") Then
            clsFile.gsbCreateFolder(folder, _dataTableName)
        End If
    End Sub

    ''-------------------------------------------------------------------------
    '''<summary>フィールドに設定されているタグ名を保存した後、引数で渡された値をセットする</summary>
    ''-------------------------------------------------------------------------
    Protected Sub ConvertNameForXmlFile(ByVal dataTable As DataTable)
        'フォームに設定されているタグ名は一旦保存しておいて、定数クラスで定義されている名前に変換する
        If Not hasTagName Then
            ' The table must belong to a DataSet here, because its DataSet is dereferenced
            ' directly.
            _dataSetNameBeforeConvert = dataTable.DataSet.DataSetName
            _dataTableNameBeforeConvert = dataTable.TableName
            For Each column As DataColumn In dataTable.Columns
                _columnNameListBeforeConvert.Add(column.ColumnName)
            Next
            hasTagName = True
        End If
        ' Each column takes its Caption as its name. A column with no Caption set keeps its name,
        ' since DataColumn.Caption defaults to ColumnName.
        dataTable.DataSet.DataSetName = _dataSetName
        dataTable.TableName = _dataTableName
        For Each column As DataColumn In dataTable.Columns
            '他のユーザーも使うプロパティなのでキャプションが存在する前提
            column.ColumnName = column.Caption
        Next
    End Sub

    ''-------------------------------------------------------------------------
    '''<summary>フィールドに設定されているタグ名をフォームのタグ名に戻す</summary>
    ''-------------------------------------------------------------------------
    Protected Sub RestoreNameForProgram(ByVal dataTable As DataTable)
        dataTable.DataSet.DataSetName = _dataSetNameBeforeConvert
        dataTable.TableName = _dataTableNameBeforeConvert
        ' Restores by position, so the table's columns must be in the same order and count as when
        ' they were captured.
        For i As Integer = 0 To _columnNameListBeforeConvert.Count - 1
            dataTable.Columns(i).ColumnName = _columnNameListBeforeConvert(i)
        Next
    End Sub

    Public Overridable Function GetCount() As Integer
        ' Counts the files gfnGetFiles returns for the folder and file-name format, not the rows
        ' of any table.
        Return clsFile.gfnGetFiles(_folderPath, _fileNameFormat, _dataTableName, True).Count
    End Function

End Class
