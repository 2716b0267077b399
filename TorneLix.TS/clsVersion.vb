''' <summary>
''' Reads the TS version string from a registry value through clsRegistry, returning an empty string
''' if the read throws; the private constructor leaves only shared use.
''' </summary>
Public NotInheritable Class clsVersion

    Private Sub New()
    End Sub

    Public Shared Function gfnGetTSVersion() As String

        Dim strVersionNo As String = String.Empty

        Try
            strVersionNo = clsRegistry.gfnGetValue("SOFTWARE\自立支援\取込送信V2", "Version")
        Catch ex As Exception
            strVersionNo = String.Empty
        End Try

        Return strVersionNo

    End Function

End Class
