' Bundles split records under a full key, its named key parts, and a value.
Imports System.Collections.Specialized

Public Class RecordGroup
    Public FullKey As String = String.Empty
    Public KeyCollection As New NameValueCollection()
    Public Value As String = String.Empty
    Public RecordList As New List(Of String())
End Class
