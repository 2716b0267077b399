' Lists the keys of the per-office data files in a folder and checks whether a key's file exists.
' `Fill` chooses between two file-name patterns according to `enc`. It turns each file name into a
' key by stripping "M01_" and the ".xml" extension, and keeps only keys of the column's maximum
' length that pass `gfnChkJigyoshoNo`. `ExistsKeyData` builds its path only from the encrypted
' file-name format.
Namespace dstMasterTableAdapters

    ''' ----------------------------------------------------------------------------------------
    ''' <summary>
    ''' M01キー一覧
    ''' </summary>
    ''' <remarks></remarks>
    ''' ----------------------------------------------------------------------------------------
    <System.ComponentModel.ToolboxItem(True)> _
    <System.ComponentModel.DataObjectAttribute(True)> _
    Public Class clsM01KeyViewTableAdapter
        Inherits clsTableAdapterBase

        ''' ----------------------------------------------------------------------------------------
        ''' <summary>
        ''' データセットを取得します
        ''' </summary>
        ''' <param name="dataTable"></param>
        ''' <param name="enc">暗号化するかどうか</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' ----------------------------------------------------------------------------------------
        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Fill, True)> _
        Public Overloads Overridable Function Fill(ByVal dataTable As dstMaster.M01KeyViewDataTable, Optional ByVal enc As Boolean = True) As Integer
            ' With `ClearBeforeFill` False, new keys are added after existing rows, and the return
            ' value counts those existing rows too.
            If ClearBeforeFill = True Then
                dataTable.Clear()
            End If

            Dim fileNames As IList(Of String) = Nothing
            If enc = True Then
                fileNames = clsFile.gfnGetFiles(clsConstPath.GCstrJigyoshoFolder, String.Format(clsConstPath.GCstrJigyoshoFileNameEnc, "*"), "事業所情報", True)
            Else
                fileNames = clsFile.gfnGetFiles(clsConstPath.GCstrJigyoshoFolder, String.Format(clsConstPath.GCstrJigyoshoFileName, "*"), "事業所情報", True)
            End If
            For Each myPath In fileNames
                ' For example, "M01_1234.xml" gives "1234". Only these exact prefix and extension
                ' spellings are stripped.
                Dim fileName As String = clsFile.gfnGetFileInfo(myPath, "情報").Name.Replace("M01_", "").Replace(".xml", "").Replace(".XML", "")
                ' A key is skipped unless its length equals `JigyoshoNoColumn`'s `MaxLength` and
                ' it passes the validation check. For example, with a `MaxLength` of 4, "123" is
                ' dropped.
                If (Not fileName.Length = dataTable.JigyoshoNoColumn.MaxLength) OrElse (Not clsValidate.gfnChkJigyoshoNo(fileName) = True) Then
                    Continue For
                End If
                dataTable.AddM01KeyViewRow(fileName)
            Next

            Return dataTable.Count
        End Function

        ''' ----------------------------------------------------------------------------------------
        ''' <summary>
        ''' 指定されたキーのデータファイルが存在するか
        ''' </summary>
        ''' <param name="key">キー情報</param>
        ''' <returns>True:存在する</returns>
        ''' <remarks></remarks>
        ''' ----------------------------------------------------------------------------------------
        Public Overridable Function ExistsKeyData(key As String) As Boolean
            Return clsFile.gfnFileExists(String.Format(clsConstPath.GCstrJigyoshoFileEnc, key), "情報")
        End Function

    End Class

End Namespace
