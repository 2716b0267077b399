' Reports the processor architecture from environment variables, not from the registry.
' PROCESSOR_ARCHITEW6432 is set only for a 32-bit process on 64-bit Windows, so preferring it
' gives the system's architecture, e.g. "AMD64", even there. The result is Nothing when neither
' variable exists.
Option Explicit On
Public NotInheritable Class clsRegistry

#Region "定数"

    Public Const ValueNamePROCESSOR_ARCHITEW6432 As String = "PROCESSOR_ARCHITEW6432"
    Public Const ValueNamePROCESSOR_ARCHITECTURE As String = "PROCESSOR_ARCHITECTURE"

#End Region

    Private Sub New()
        MyBase.New()
    End Sub

#Region "パブリックメソッド"

    ''' <summary>64ビットフラグを返します。</summary>
    ''' <returns>64ビットフラグです。</returns>
    ''' <remarks></remarks>
    Public Shared Function gfnGetProcArc() As String
        Dim arc As String = String.Empty

        Dim procArc As String = System.Environment.GetEnvironmentVariable(ValueNamePROCESSOR_ARCHITECTURE)
        Dim procArcW6432 As String = System.Environment.GetEnvironmentVariable(ValueNamePROCESSOR_ARCHITEW6432)
        If (procArcW6432 IsNot Nothing) Then
            arc = procArcW6432
        Else
            arc = procArc
        End If

        Return arc
    End Function

#End Region

End Class
