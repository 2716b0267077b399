''' <summary>
''' Exception that can carry, besides its message, a form name string; only the two-argument
''' constructor sets it, so otherwise FormName stays Nothing until assigned through the property.
''' </summary>
Public Class clsOpenFormException
    Inherits System.Exception

    Private _formName As String  '例外を発生させた画面名

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal msg As String)
        MyBase.New(msg)
    End Sub

    Public Sub New(ByVal msg As String, ByVal aformName As String)
        MyBase.New(msg)

        Me._formName = aformName
    End Sub

    Public Property FormName() As String
        Get
            Return Me._formName
        End Get
        Set(ByVal value As String)
            Me._formName = value
        End Set
    End Property

End Class
