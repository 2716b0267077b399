' Carries a timestamp, an Integer TsushinKankaku and two DataTables, ShinchakuJoho and
' TaniSuuhyouKoushinJouhou. Both tables start as empty DataTables, so their getters return a
' usable table before anything is assigned. Each setter replaces the stored reference outright.
Imports System.Data

Public Class clsShinchakuJohoData

    ''' <summary>
    ''' 最終取得日時
    ''' </summary>
    Public Property SaishuShutokuNichiji As DateTime

    ''' <summary>
    ''' No range check is applied, and the value is 0 until a caller sets it.
    ''' </summary>
    Public Property TsushinKankaku As Integer

    ''' <summary>
    ''' 新着情報テーブル
    ''' </summary>
    Private _shinchakuJoho As DataTable = New DataTable()
    Public Property ShinchakuJoho() As DataTable
        Get
            Return _shinchakuJoho
        End Get
        Set(ByVal value As DataTable)
            _shinchakuJoho = value
        End Set
    End Property

    ''' <summary>
    ''' 単位数更新情報
    ''' </summary>
    Private _taniSuuhyouKoushinJouhou As DataTable = New DataTable()
    Public Property TaniSuuhyouKoushinJouhou() As DataTable
        Get
            Return _taniSuuhyouKoushinJouhou
        End Get
        Set(ByVal value As DataTable)
            _taniSuuhyouKoushinJouhou = value
        End Set
    End Property

End Class
