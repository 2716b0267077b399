' Shared form-name and version strings that error handling elsewhere passes to logging.
Imports System.Resources

Public Class clsCommonProperties

    Public Shared Property GPstrFrmName As String

    Public Shared Property GPstrAppVer As String

End Class
