' Reads and writes the login management table as a single XML file at a fixed path through clsXml.
' Column names are switched to their XML form before each read or write and restored in a Finally,
' so the program names come back even when the file operation throws. Fill returns the row count,
' and Update returns 1 after a successful write.
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.OleDb

Namespace dstTransactionTableAdapters
    <System.ComponentModel.ToolboxItem(True),
     System.ComponentModel.DataObject(True)>
    Public Class clsT05TableAdapter
        Inherits clsTableAdapterBase

        Public Sub New()
            _fileNameFormat = clsConstPath.GCstrLoginKanriJohoFileName
            _folderPath = clsConstPath.GCstrLoginKanriJohoFolder
            _dataSetName = "業務情報"
            _dataTableName = "ログイン管理情報"
        End Sub

        Public Overridable Function Fill(ByVal dataTable As dstTransaction.T05DataTable) As Integer

            If ClearBeforeFill Then
                dataTable.Clear()
            End If

            Dim filePath As String = clsConstPath.GCstrLoginKanriJohoFile
            ' A missing file is not an error: the table stays as it is after the optional clear,
            ' and its current row count is returned.
            If Not clsFile.gfnFileExists(filePath, "情報") Then
            Else
                Try
                    ConvertNameForXmlFile(dataTable)
                    clsXml.gfnReadXml(filePath, dataTable)
                Finally
                    RestoreNameForProgram(dataTable)
                End Try
                dataTable.AcceptChanges()
            End If

            Return dataTable.Rows.Count
        End Function


        Public Overridable Function Update(ByVal dataTable As dstTransaction.T05DataTable) As Integer
            Dim rowsAffected As Integer = 0

            Try
                ConvertNameForXmlFile(dataTable)
                clsXml.gsbWriteXml(clsConstPath.GCstrLoginKanriJohoFile, dataTable)
                rowsAffected += 1
            Finally
                RestoreNameForProgram(dataTable)
            End Try

            ' This line runs only when the write succeeded, so a failed write leaves the rows'
            ' changes pending.
            dataTable.AcceptChanges()

            Return rowsAffected
        End Function
    End Class

End Namespace
