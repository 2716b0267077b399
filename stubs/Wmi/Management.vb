' Stand-in for WMI (System.Management): Mono's System.Management throws NotImplementedException.
' Answers the Win32_OperatingSystem properties that the update checker reads (Version, CSDVersion,
' Caption) from the running OS through System.Environment. Built into TorneLix.SystemUpdate.
Namespace Global.System.Management

    Public Class ManagementClass
        Implements IDisposable

        Private ReadOnly pstrPath As String

        Public Sub New(ByVal path As String)
            pstrPath = path
        End Sub

        Public Function GetInstances() As ManagementObjectCollection
            ' Only Win32_OperatingSystem is answered, and from Environment.OSVersion rather than
            ' WMI, so Caption is the runtime's version string. The real class queries WMI for any
            ' class name.
            If Not pstrPath.Equals("Win32_OperatingSystem", StringComparison.OrdinalIgnoreCase) Then
                Throw New NotSupportedException(pstrPath)
            End If
            Dim os As OperatingSystem = Environment.OSVersion
            Dim values As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase) From {
                {"Version", os.Version.ToString(3)},
                {"CSDVersion", If(String.IsNullOrEmpty(os.ServicePack), Nothing, os.ServicePack)},
                {"Caption", os.VersionString}}
            Return New ManagementObjectCollection(New ManagementObject(values))
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class ManagementObjectCollection
        Implements IEnumerable, IDisposable

        Private ReadOnly pobjItems As ManagementObject()

        Friend Sub New(ParamArray items As ManagementObject())
            pobjItems = items
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return pobjItems.GetEnumerator()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class ManagementObject
        Private ReadOnly pdicValues As Dictionary(Of String, Object)

        Friend Sub New(ByVal values As Dictionary(Of String, Object))
            pdicValues = values
        End Sub

        Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
            Get
                Return pdicValues(propertyName)
            End Get
        End Property
    End Class

End Namespace
