Option Strict Off
Option Explicit On

Namespace dstTanisuhyoMasterTableAdapters

    '''<summary>
    '''tani_cnt_hpshisetsu_kettei 表の TableAdapter。
    '''</summary>
    <Global.System.ComponentModel.DesignerCategoryAttribute("code")> _
    Partial Public Class tani_cnt_hpshisetsu_ketteiTableAdapter
        Inherits Global.System.ComponentModel.Component

        Private _adapter As Global.System.Data.OleDb.OleDbDataAdapter

        Private _connection As Global.System.Data.OleDb.OleDbConnection

        Private _commandCollection() As Global.System.Data.OleDb.OleDbCommand

        Private _clearBeforeFill As Boolean

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub New()
            MyBase.New()
            Me.ClearBeforeFill = True
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private ReadOnly Property Adapter() As Global.System.Data.OleDb.OleDbDataAdapter
            Get
                If (Me._adapter Is Nothing) Then
                    Me.InitAdapter()
                End If
                Return Me._adapter
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Friend ReadOnly Property Connection() As Global.System.Data.OleDb.OleDbConnection
            Get
                If (Me._connection Is Nothing) Then
                    Me.InitConnection()
                End If
                Return Me._connection
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected ReadOnly Property CommandCollection() As Global.System.Data.OleDb.OleDbCommand()
            Get
                If (Me._commandCollection Is Nothing) Then
                    Me.InitCommandCollection()
                End If
                Return Me._commandCollection
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property ClearBeforeFill() As Boolean
            Get
                Return Me._clearBeforeFill
            End Get
            Set(ByVal value As Boolean)
                Me._clearBeforeFill = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Sub InitAdapter()
            Me._adapter = New Global.System.Data.OleDb.OleDbDataAdapter()
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Sub InitConnection()
            Me._connection = New Global.System.Data.OleDb.OleDbConnection()
            Me._connection.ConnectionString = My.MySettings.Default.TanisuhyoMasterConnectionString
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Sub InitCommandCollection()
            Me._commandCollection = New Global.System.Data.OleDb.OleDbCommand(4) {}
            Me._commandCollection(0) = CreateCommand(Me.Connection, "SELECT COUNT(*) FROM tani_cnt_hpshisetsu_kettei WHERE (srv_kindcd = ?)", "srv_kindcd")
            Me._commandCollection(1) = CreateCommand(Me.Connection, "SELECT COUNT(*) FROM tani_cnt_hpshisetsu_kettei WHERE (srv_kindcd = ?) AND (tekiyo_str_ymd <= ?) AND (tekiyo_end_ymd IS NULL OR tekiyo_end_ymd = '' OR tekiyo_end_ymd >= ?)", "srv_kindcd", "tekiyo_str_ymd", "tekiyo_end_ymd")
            Me._commandCollection(2) = CreateCommand(Me.Connection, "SELECT COUNT(*) FROM tani_cnt_hpshisetsu_kettei WHERE (srv_kindcd = ?) AND (srv_komoku_cd = ?)", "srv_kindcd", "srv_komoku_cd")
            Me._commandCollection(3) = CreateCommand(Me.Connection, "SELECT srv_kindcd, srv_komoku_cd, rireki_no, tekiyo_str_ymd, tekiyo_end_ymd, santei_tani_kbn, shogukaizen_add_rate, shogukaizen_gensan_rate, shogukaizen_toku_add, shogukaizen_toku_add_rate, shogukaizen_add_tokubetsu_hantei, toku_shogukaizen_add_rate, baseup_add_rate FROM tani_cnt_hpshisetsu_kettei WHERE (srv_kindcd = ?) AND (tekiyo_str_ymd <= ?) AND (tekiyo_end_ymd IS NULL OR tekiyo_end_ymd = '' OR tekiyo_end_ymd >= ?) ORDER BY srv_kindcd, srv_komoku_cd, rireki_no DESC", "srv_kindcd", "tekiyo_str_ymd", "tekiyo_end_ymd")
            Me._commandCollection(4) = CreateCommand(Me.Connection, "SELECT srv_kindcd, srv_komoku_cd, rireki_no, tekiyo_str_ymd, tekiyo_end_ymd, santei_tani_kbn, shogukaizen_add_rate, shogukaizen_gensan_rate, shogukaizen_toku_add, shogukaizen_toku_add_rate, shogukaizen_add_tokubetsu_hantei, toku_shogukaizen_add_rate, baseup_add_rate FROM tani_cnt_hpshisetsu_kettei WHERE (srv_kindcd = ?) AND (srv_komoku_cd = ?) AND (tekiyo_str_ymd <= ?) AND (tekiyo_end_ymd IS NULL OR tekiyo_end_ymd = '' OR tekiyo_end_ymd >= ?) ORDER BY srv_kindcd, srv_komoku_cd, rireki_no DESC", "srv_kindcd", "srv_komoku_cd", "tekiyo_str_ymd", "tekiyo_end_ymd")
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overloads Overridable Function CountSrvKindCD(ByVal srv_kindcd As String) As Object
            Return ExecuteScalar(Me.CommandCollection(0), srv_kindcd)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overloads Overridable Function CountSrvKindCDYM(ByVal srv_kindcd As String, ByVal tekiyo_str_ymd As String, ByVal tekiyo_end_ymd As String) As Object
            Return ExecuteScalar(Me.CommandCollection(1), srv_kindcd, tekiyo_str_ymd, tekiyo_end_ymd)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overloads Overridable Function CountSrvKomokuCD(ByVal srv_kindcd As String, ByVal srv_komoku_cd As String) As Object
            Return ExecuteScalar(Me.CommandCollection(2), srv_kindcd, srv_komoku_cd)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overloads Overridable Function FillBySrvKindCDYM(ByVal dataTable As dstTanisuhyoMaster.tani_cnt_hpshisetsu_ketteiDataTable, ByVal srv_kindcd As String, ByVal tekiyo_str_ymd As String, ByVal tekiyo_end_ymd As String) As Integer
            Return FillTable(Me.Adapter, Me.CommandCollection(3), dataTable, Me.ClearBeforeFill, srv_kindcd, tekiyo_str_ymd, tekiyo_end_ymd)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overloads Overridable Function FillByCDYM(ByVal dataTable As dstTanisuhyoMaster.tani_cnt_hpshisetsu_ketteiDataTable, ByVal srv_kindcd As String, ByVal srv_komoku_cd As String, ByVal tekiyo_str_ymd As String, ByVal tekiyo_end_ymd As String) As Integer
            Return FillTable(Me.Adapter, Me.CommandCollection(4), dataTable, Me.ClearBeforeFill, srv_kindcd, srv_komoku_cd, tekiyo_str_ymd, tekiyo_end_ymd)
        End Function
    End Class
End Namespace
