Option Strict Off
Option Explicit On

Namespace dstSettingTableAdapters

    ''' <summary>
    ''' ネットワーク情報テーブルアダプタ等を定義します。
    ''' </summary>
    <Global.System.ComponentModel.ToolboxItem(True), _
     Global.System.ComponentModel.DataObject(True)> _
    Public Class clsNetworkInfoTableAdapter
        Inherits clsTableAdapterBase

        Public Sub New()
            MyBase.New()
            _fileNameFormat = clsConstPath.GCstrNetworkInfoFileName
            _folderPath = clsConstPath.GCstrSettingDataFolder
            _dataSetName = "設定情報"
            _dataTableName = "ネットワーク情報"
        End Sub

        ''' <summary>
        ''' dataTableにデータを読み込み、読み込んだレコード数を返します。
        ''' </summary>
        ''' <param name="dataTable">ネットワーク情報テーブル</param>
        ''' <returns>読み込んだレコード数を返します。</returns>
        <Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Fill, True)> _
        Public Overloads Overridable Function Fill(ByVal dataTable As dstSetting.NetworkInfoDataTable) As Integer

            If ClearBeforeFill Then
                dataTable.Clear()
            End If

            If clsFile.gfnFileExists(clsConstPath.GCstrNetworkInfoFile, "情報") Then
                Try
                    Me.ConvertNameForXmlFile(dataTable)
                    clsXml.gfnReadXmlEnc(clsConstPath.GCstrNetworkInfoFile, dataTable)
                Finally
                    Me.RestoreNameForProgram(dataTable)
                End Try
            End If

            Return dataTable.Rows.Count

        End Function

        ''' <summary>
        ''' NetworkInfo.xmlが存在するかどうか返します。
        ''' </summary>
        ''' <returns>True:存在する</returns>
        Public Function ExistsNetworkInfo() As Boolean
            Return clsFile.gfnFileExists(clsConstPath.GCstrNetworkInfoFile, "情報")
        End Function

    End Class

    ''' <summary>
    ''' パス情報テーブルアダプタ等を定義します。
    ''' </summary>
    <Global.System.ComponentModel.ToolboxItem(True), _
     Global.System.ComponentModel.DataObject(True)> _
    Public Class clsPathInfoTableAdapter
        Inherits clsTableAdapterBase

        Public Sub New()
            MyBase.New()
            _fileNameFormat = clsConstPath.GCstrPathInfoFileName
            _folderPath = clsConstPath.GCstrSettingDataFolder
            _dataSetName = "設定情報"
            _dataTableName = "パス情報"
        End Sub

        ''' <summary>
        ''' dataTableにデータを読み込み、読み込んだレコード数を返します。
        ''' </summary>
        ''' <param name="dataTable">パス情報テーブル</param>
        ''' <returns>読み込んだレコード数を返します。</returns>
        <Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Fill, True)> _
        Public Overloads Overridable Function Fill(ByVal dataTable As dstSetting.PathInfoDataTable) As Integer

            If ClearBeforeFill Then
                dataTable.Clear()
            End If

            If clsFile.gfnFileExists(clsConstPath.GCstrPathInfoFile, "情報") Then
                Try
                    Me.ConvertNameForXmlFile(dataTable)
                    clsXml.gfnReadXml(clsConstPath.GCstrPathInfoFile, dataTable)
                Finally
                    Me.RestoreNameForProgram(dataTable)
                End Try
            End If

            Return dataTable.Rows.Count

        End Function

        ''' <summary>
        ''' パス情報XmlにdataTableの情報を書き込みます。
        ''' </summary>
        ''' <param name="dataTable">パス情報テーブル</param>
        ''' <returns>書き込んだレコード数を返します。</returns>
        Public Overridable Overloads Function Update(ByVal dataTable As dstSetting.PathInfoDataTable) As Integer
            '更新したレコード数
            Dim intResult As Integer = 0

            Try
                Me.ConvertNameForXmlFile(dataTable)
                'パス情報Xmlに書き込む
                clsXml.gsbWriteXml(clsConstPath.GCstrPathInfoFile, dataTable)
                intResult += 1
            Finally
                Me.RestoreNameForProgram(dataTable)
            End Try
            dataTable.AcceptChanges()
            Return intResult

        End Function

    End Class


End Namespace
