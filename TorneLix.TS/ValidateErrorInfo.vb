''' <summary>
''' Pairs an error setting with the offending record and format-check details.
''' </summary>
Public Class ValidateErrorInfo
    Public errorInfo As New ErrorConfig()
    Public errorRecord As String()
    Public YoshikiCheckErrorInfo As New clsValidateFile.clsYoshikiCheckErrorInfo()
End Class
