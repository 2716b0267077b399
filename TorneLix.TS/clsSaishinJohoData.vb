' Holds a timestamp and two DataTables, SeikyuuJouhou and TsuuchiBunshoJouhou. Each table's
' backing field starts as an empty DataTable, so a reader gets a non-null table until a setter
' replaces it. The setter stores whatever it receives, Nothing included.
Imports System.Data

Public Class clsSaishinJohoData

    ''' <summary>
    ''' 最終取得日時
    ''' </summary>
    Public Property SaishuShutokuNichiji As DateTime

    ''' <summary>
    ''' 請求情報
    ''' </summary>
    Private _seikyuuJouhou As DataTable = New DataTable()
    Public Property SeikyuuJouhou() As DataTable
        Get
            Return _seikyuuJouhou
        End Get
        Set(ByVal value As DataTable)
            ' The setter swaps the reference, so code still holding the previous table keeps
            ' seeing the old rows.
            _seikyuuJouhou = value
        End Set
    End Property

    ''' <summary>
    ''' 通知文書情報
    ''' </summary>
    Private _tsuuchiBunshoJouhou As DataTable = New DataTable()
    Public Property TsuuchiBunshoJouhou() As DataTable
        Get
            Return _tsuuchiBunshoJouhou
        End Get
        Set(ByVal value As DataTable)
            _tsuuchiBunshoJouhou = value
        End Set
    End Property

End Class
