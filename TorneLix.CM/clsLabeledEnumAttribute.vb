Imports System.Reflection

''' <summary>
''' 列挙値に表示用ラベルを付与する属性
''' </summary>
''' <remarks></remarks>
<AttributeUsage(AttributeTargets.Field, AllowMultiple:=False)>
Public NotInheritable Class clsLabeledEnumAttribute
    Inherits Attribute

    ''' <summary>
    ''' Both labels are set once in the constructor and cannot change.
    ''' </summary>
    Public ReadOnly Property Label As String
    Public ReadOnly Property Label2 As String

    Public Sub New(ByVal label As String)
        ' The one-argument form leaves Label2 as an empty string.
        Me.New(label, "")
    End Sub

    Public Sub New(ByVal label As String, ByVal label2 As String)
        Me.Label = label
        Me.Label2 = label2
    End Sub

    ''' <summary>
    ''' 列挙値のラベルを取得する（ラベルが無い場合は空文字）
    ''' </summary>
    Public Shared Function GetLabel(ByVal value As [Enum]) As String
        ' Returns an empty string, not Nothing, when the value has no label.
        Dim attr As clsLabeledEnumAttribute = pfnGetAttribute(value)
        Return If(attr Is Nothing, "", attr.Label)
    End Function

    ''' <summary>
    ''' 列挙値の第2ラベルを取得する（ラベルが無い場合は空文字）
    ''' </summary>
    Public Shared Function GetLabel2(ByVal value As [Enum]) As String
        Dim attr As clsLabeledEnumAttribute = pfnGetAttribute(value)
        Return If(attr Is Nothing, "", attr.Label2)
    End Function

    Private Shared Function pfnGetAttribute(ByVal value As [Enum]) As clsLabeledEnumAttribute
        If value Is Nothing Then Return Nothing
        ' ToString gives the member name; an undefined number or a combination of flags gives text
        ' such as "3" or "A, B", which matches no field, so Nothing is returned.
        Dim field As FieldInfo = value.GetType().GetField(value.ToString())
        If field Is Nothing Then Return Nothing
        Dim attr As clsLabeledEnumAttribute = field.GetCustomAttribute(Of clsLabeledEnumAttribute)()
        ' 別名（同じ値の別メンバー）はラベルを持たないので、同じ値でラベルのあるメンバーを探す
        If attr Is Nothing Then
            ' Public static fields are the enum's members; the first labeled member whose value
            ' equals the given value is returned.
            For Each f As FieldInfo In value.GetType().GetFields(BindingFlags.Public Or BindingFlags.Static)
                attr = f.GetCustomAttribute(Of clsLabeledEnumAttribute)()
                ' Equals compares the boxed enum values, so this matches only members of the same
                ' enum type with the same underlying value.
                If attr IsNot Nothing AndAlso value.Equals(f.GetValue(Nothing)) Then Return attr
            Next
            ' Nothing here means no member with this value carries a label.
            Return Nothing
        End If
        Return attr
    End Function
End Class
