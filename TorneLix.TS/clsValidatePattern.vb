''' <summary>
''' Rejects record values that begin with "00" at a fixed set of column positions, reporting each as
''' a TS057 validation error. gsbValidatePattern passes the shared position table to the check loop.
''' The loop hands each offending column to the error builder, which uses the shared error
''' configuration and common helper to format the message and append it to the caller's list.
''' </summary>
Public Class clsValidatePattern

    Private Shared errorConfigList As New ErrorConfigList
    Private Shared validateCommon As New clsValidateCommon

    ''' <summary>
    ''' Each of these four positions is checked once per record, so one record yields at most four
    ''' errors.
    ''' </summary>
    Private Shared cpArrayNotStartsWith00() As ColumnPosition = New List(Of ColumnPosition) From {
        New ColumnPosition(JohoShubetsu.Meisaisho, "03", 8),
        New ColumnPosition(JohoShubetsu.Meisaisho, "05", 8),
        New ColumnPosition(JohoShubetsu.RiyoKeikakuTou, "02", 12),
        New ColumnPosition(JohoShubetsu.RiyoKeikakuTou, "03", 8)
    }.ToArray

    Public Shared Sub gsbValidatePattern(dataRecord() As String, validateErrorInfoList As List(Of ValidateErrorInfo))
        psbValidateNotStartsWith00(dataRecord, validateErrorInfoList, cpArrayNotStartsWith00)
    End Sub

    Private Shared Sub psbValidateNotStartsWith00(dataRecord() As String, validateErrorInfoList As List(Of ValidateErrorInfo), ParamArray cpArray() As ColumnPosition)
        For Each cp As ColumnPosition In cpArray
            Dim value As String = cp.GetValueFromRecordArray(dataRecord)
            ' A Nothing value is skipped; "0012" is reported, while "0102" or "0" is not.
            If value IsNot Nothing AndAlso value.StartsWith("00") Then
                psbAddErrorOfTS057(dataRecord, validateErrorInfoList, cp.columnIndex)
            End If
        Next
    End Sub

    Private Shared Sub psbAddErrorOfTS057(dataRecord() As String, validateErrorInfoList As List(Of ValidateErrorInfo),
                                          columnIndex As Integer)

        Dim errConfig As ErrorConfig = errorConfigList.TS057
        Dim columnName As String = validateCommon.gfnGetColumnName(dataRecord, columnIndex)
        ' The value is read straight from dataRecord by index, so columnIndex must lie within the
        ' record.
        Dim columnValue As String = dataRecord(columnIndex)
        Dim dicColNames As Dictionary(Of String, String) = New Dictionary(Of String, String)
        dicColNames.Add(columnName, columnValue)

        Dim errorInfo As String = validateCommon.gfnReplaceErrorInfoRowColumnValue(errConfig.ErrorInfo, dataRecord, columnIndex)
        Dim columnNames() As String = {columnName}
        validateCommon.gsbAddValidateErrorInfo(validateErrorInfoList, errConfig, errorInfo,
                                               dicColNames, dataRecord, columnNames, columnNames, Nothing, Nothing)
    End Sub

End Class
