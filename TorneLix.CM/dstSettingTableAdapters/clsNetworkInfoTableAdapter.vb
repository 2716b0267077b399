' Fills the NetworkInfo table from the NetworkInfo file in the setting-data folder through
' clsXml.gfnReadXmlEnc. The paths and names come from clsConstPath and clsConstFile, and the
' inherited rename and restore calls wrap the read.
Namespace dstSettingTableAdapters
    
    '''<summary>
    '''NetworkInfo テーブルのアダプタークラスです。 
    '''</summary>
    <Global.System.ComponentModel.ToolboxItem(true),  _
     Global.System.ComponentModel.DataObjectAttribute(true)>  _
    Public Class clsNetworkInfoTableAdapter
        Inherits clsTableAdapterBase
        
        Public Sub New()
            MyBase.New
            Me._fileNameFormat = clsConstPath.GCstrNetworkInfoFileName
            Me._folderPath = clsConstPath.GCstrSettingDataFolder
            Me._dataSetName = clsConstFile.GCstrSettingDataRootName
            Me._dataTableName = clsConstFile.GCstrNetworkDataName
            Me._isSupportSoftware = clsConstPath.GCblnIsSupportSoftware
        End Sub
        
        '''<summary>
        '''NetworkInfo テーブルにファイルの内容を読み込みます。 
        '''</summary>
        <Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Fill, true)>  _
        Public Overridable Overloads Function Fill(ByVal dataTable As dstSetting.NetworkInfoDataTable) As Integer
            ' ClearBeforeFill is True by default, set in the base constructor, so old rows are
            ' removed before reading.
            If Me.ClearBeforeFill = True Then
                dataTable.Clear
            End If
            ' A missing file is not an error: the table is left alone and its row count is
            ' returned, for example 0 after a clear.
            If clsFile.gfnFileExists(clsConstPath.GCstrNetworkInfoFile, "情報") Then
                Try
                    ' Names are converted only when neither MVDATA nor TNDATA was found. The
                    ' Finally checks the same flag, so a restore runs only after a convert, and it
                    ' runs even if the read throws.
                    If clsConstPath.GCblnIsSupportSoftware = False Then Me.ConvertNameForXmlFile(dataTable)
                    clsXml.gfnReadXmlEnc(clsConstPath.GCstrNetworkInfoFile, dataTable)
                Finally
                    If clsConstPath.GCblnIsSupportSoftware = False Then Me.RestoreNameForProgram(dataTable)
                End Try
            End If
            Return dataTable.Rows.Count
        End Function

        Public Function ExistsNetworkInfo() As Boolean
            Return clsFile.gfnFileExists(clsConstPath.GCstrNetworkInfoFile, "情報")
        End Function
    End Class
    
End Namespace
