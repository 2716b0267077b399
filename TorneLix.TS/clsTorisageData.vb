' Carries a timestamp and one DataTable, SeikyuuJouhou, whose backing field starts as an empty
' table, so the getter returns a non-null value until it is replaced.
Imports System.Data

Public Class clsTorisageData

    ''' <summary>
    ''' 最終取得日時
    ''' </summary>
    Public Property SaishuShutokuNichiji As DateTime

    Private _seikyuJoho As DataTable

    ''' <summary>
    ''' 請求情報
    ''' </summary>
    Private _seikyuuJouhou As DataTable = New DataTable()
    Public Property SeikyuuJouhou() As DataTable
        Get
            Return _seikyuuJouhou
        End Get
        Set(ByVal value As DataTable)
            _seikyuuJouhou = value
        End Set
    End Property

End Class
